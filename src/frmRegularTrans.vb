' Lists scheduled transaction series in a grid and lets the user tick rows, add or edit a series,
' delete a series or a single occurrence, and enter ticked occurrences as real transactions. Each
' action that changes data reloads the grid through LoadGrid, refits the columns and calls
' CheckButtonStatus, because the buttons depend on the tick count in the freshly built view. Row
' data is read by DefaultView index, so the sort set in LoadGrid decides which row each index
' means. Tick state lives in the view's Select column; mouse clicks change it and the button
' handlers read it back.
Imports TheMoneyProgram.KnowDotNet.KDNGrid
Public Class frmRegularTrans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed to CreateTransListDataSource on every LoadGrid; nothing in this form changes it from
    ''' 1.
    ''' </summary>
    Private CurrentTableStyle As Byte = 1
    Private WithEvents datagridtextBox As DataGridTextBoxColumn
    Private WithEvents dataTable As DataTable
    Private WithEvents comboControl As ComboBox
    Private WithEvents dtp As New DateTimePicker()
    Private WithEvents chk As New CheckBox()
    Private hitTestGrid As DataGrid.HitTestInfo
    ''' <summary>
    ''' -1 means there is no anchor row. It is overwritten on every mouse-up, even when the click
    ''' misses a row.
    ''' </summary>
    Private PreviouslyClickedRow As Integer = -1        'Used for ctrl click selection

    ''' <summary>
    ''' Passed to CreateTransListDataSource. The constructor value reaches only the first LoadGrid,
    ''' because the Load handler resets it to 1 Jan 1900 afterwards.
    ''' </summary>
    Private AutoCheckDate As Date = DateSerial(1900, 1, 1)

    Private Const SCROLLWIDTH As Integer = 21

    Public Sub New(Optional ByVal aAutoCheckDate As Date = #1/1/1900#)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        AutoCheckDate = aAutoCheckDate
    End Sub

    Private Sub frmRegularTrans_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.btnDeleteAll.Visible = GlobalObj.MainApp.ProgrammerMode

        'Set fonts and colours here
        With GlobalObj.MainApp
            Me.BackColor = .SchemeColor(.CurrentColorScheme, MoneyColor.MainBackground)
            ColourPanel(Me.NicePanel1)
            Me.NicePanel1.Style.ContainerStyle.BaseColor = .SchemeColor(.CurrentColorScheme, MoneyColor.ContainerBack)
        End With
        MainForm.lblCurrentPage.Text = "Scheduled Transactions"

        Call LoadGrid()


        ' Reset after the first load, so every later reload (new, edit, delete, enter) passes the
        ' 1900 default instead of the date given to the constructor.
        AutoCheckDate = DateSerial(1900, 1, 1)

        ResizeDataGridColumns(Me.DataGrid1, SCROLLWIDTH)
        Call CheckButtonStatus()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        Dim dr As DialogResult
        ' Series ID 0 is passed here, where btnEdit passes the current row's series ID.
        Dim cFrm As New frmRegularEntry(0)

        dr = cFrm.ShowDialog
        If dr = DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            'Update the grid
            Call LoadGrid()
            ResizeDataGridColumns(Me.DataGrid1, SCROLLWIDTH)
            Call CheckButtonStatus()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub DataGrid1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGrid1.MouseUp
        Dim sCurCell As String
        Dim iRow As Integer
        Dim i As Integer

        ' A return of -1 means no data row was hit. Nothing is then toggled, but the anchor below
        ' is still set to -1.
        iRow = CGrid.GetClickedCellAndRow(CType(DataGrid1.DataSource, DataTable), DataGrid1, sCurCell, Nothing, False)
        If iRow > -1 Then
            ' ModifierKeys must equal Control exactly, so Ctrl+Shift falls through to the
            ' plain-click branch and clears all ticks.
            If Control.ModifierKeys = Keys.Control Then
                'Control key pressed
                If PreviouslyClickedRow >= 0 And PreviouslyClickedRow <> iRow Then
                    'Select all the rows between the previously clicked row and the clicked row
                    Dim iStart As Integer
                    Dim iFinish As Integer

                    ' The loop covers the rows between the anchor and the clicked row but not the
                    ' clicked row itself. Example: anchor 2, click 5 ticks 2 to 4; anchor 5, click
                    ' 2 ticks 3 to 5. The clicked row is handled by the toggle below.
                    If PreviouslyClickedRow < iRow Then
                        iStart = PreviouslyClickedRow
                        iFinish = iRow - 1
                    Else
                        iStart = iRow + 1
                        iFinish = PreviouslyClickedRow
                    End If

                    For i = iStart To iFinish
                        CType(DataGrid1.DataSource, DataTable).DefaultView(i)("Select") = True
                    Next

                End If
            ElseIf Control.ModifierKeys = Keys.Shift Then
                'Shift key pressed
            Else
                ' A plain click clears every tick first, so the toggle below always leaves just
                ' the clicked row ticked.
                For i = 0 To CType(DataGrid1.DataSource, DataTable).DefaultView.Count - 1
                    CType(DataGrid1.DataSource, DataTable).DefaultView(i)("Select") = False
                Next
            End If

            ' Toggles rather than sets. A Ctrl-click on an already ticked row with no range
            ' therefore unticks it, and the range loop skips this row so it is not set and then
            ' flipped back off.
            CType(DataGrid1.DataSource, DataTable).DefaultView(iRow)("Select") = Not CType(DataGrid1.DataSource, DataTable).DefaultView(iRow)("Select")
            DataGrid1.Select(iRow)
        End If

        ' The row just clicked becomes the anchor for the next Ctrl-click range.
        PreviouslyClickedRow = iRow

        ' Recounted after every click, because the Enter, Edit and Delete buttons depend on how
        ' many rows are ticked.
        Call CheckButtonStatus()
    End Sub

    Private Sub DataGrid1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Resize
        ' Column widths are refitted to the new grid width, leaving SCROLLWIDTH for the scroll
        ' bar.
        ResizeDataGridColumns(Me.DataGrid1, SCROLLWIDTH)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim blnDeleteSeries As Boolean = False
        Dim blnDeleteIndex As Boolean = False

        'See if it is part of a series or not
        If Me.getRowIndID(Me.DataGrid1.CurrentRowIndex) > 0 Then
            'Part of series
            Dim frm As frmMessage
            Dim dr As DialogResult
            frm = New frmMessage("Delete", _
            "Do you want to delete the whole series or just this single scheduled transaction?", _
            "Series", DialogResult.Yes, _
            "Single", DialogResult.No, _
            "Cancel", DialogResult.Cancel, _
            134, ContentAlignment.MiddleCenter)

            dr = frm.ShowDialog()

            ' Series maps to Yes and Single to No. Cancel leaves both flags false, so nothing is
            ' removed or reloaded.
            Select Case dr
                Case DialogResult.Yes
                    blnDeleteSeries = True
                Case DialogResult.No
                    blnDeleteIndex = True
            End Select
        Else
            ' An IndID of 0 or less takes this branch, where the only choice offered is deleting
            ' the whole series.
            If MessageBox.Show("Are you sure you want to delete this series of scheduled transactions?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                blnDeleteSeries = True
            End If
        End If

        If blnDeleteIndex Then
            ' Both collections are keyed by IDs formatted as strings. The occurrence is removed by
            ' its IndID from its series' ExceptionsCollection, and then the whole series set is
            ' written back to the database.
            GlobalObj.RegularTransSeries.Item(Format$(Me.getRowSeriesID(Me.DataGrid1.CurrentRowIndex))).ExceptionsCollection.Remove(Format(Me.getRowIndID(Me.DataGrid1.CurrentRowIndex)))
            GlobalObj.RegularTransSeries.DumpDataToDatabase("")
        ElseIf blnDeleteSeries Then
            'Remove the series
            GlobalObj.RegularTransSeries.Remove(Format(Me.getRowSeriesID(Me.DataGrid1.CurrentRowIndex)))
        End If


        ' The grid is rebuilt only if something was removed; a cancelled dialog leaves it as it
        ' was.
        If blnDeleteIndex Or blnDeleteSeries Then
            Me.Cursor = Cursors.WaitCursor
            Call LoadGrid()
            ResizeDataGridColumns(Me.DataGrid1, SCROLLWIDTH)
            Call CheckButtonStatus()
            Me.Cursor = Cursors.Default
        End If

    End Sub

    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click

        Dim ct As Transaction   'as current transactions
        Dim dr As DialogResult
        Dim frmEnterTrans As System.Windows.Forms.Form
        Dim i As Integer
        Dim blnUpdateData As Boolean = False

        ' Walks the view in sorted order and opens one modal frmTrans per ticked row. The grid is
        ' reloaded only after the loop, so the indexes keep pointing at the same rows throughout.
        For i = 0 To CType(DataGrid1.DataSource, DataTable).DefaultView.Count - 1
            If getRowSelect(i) Then
                ' The new transaction takes its account, date, category and comment from the
                ' hidden columns. The amount goes through Val, which reads the leading number, so
                ' "12.50" gives 12.5 and non-numeric text gives 0.
                With CType(DataGrid1.DataSource, DataTable).DefaultView(i)
                    'We must first create a new transaction from the selected
                    'scheduled transaction.
                    'Amount stored in grid
                    ct = New Transaction(CType(.Item("Hidden_AccountID"), Integer), 0, CType(.Item("FutureDate"), Date), CDec(Val(.Item("Amount"))), _
                    CType(.Item("Hidden_Comment"), String), "", 0, 0, _
                    CType(.Item("Hidden_CategoryID"), Integer), 0)

                    'Then launch the transaction screen with this transaction
                    frmEnterTrans = New frmTrans(CType(.Item("Hidden_AccountID"), Integer), ct)
                    dr = frmEnterTrans.ShowDialog()
                    ' Only an OK result moves the series' last calculated date to this
                    ' occurrence's date. That change is saved before the next ticked row is
                    ' handled.
                    If dr = DialogResult.OK Then
                        'Move the next transaction along
                        GlobalObj.RegularTransSeries.Item(Format$(.Item("Hidden_SeriesID"))).UpdateLastCalcDate(DateValue(CType(.Item("FutureDate"), String)))
                        GlobalObj.RegularTransSeries.DumpDataToDatabase("")
                        blnUpdateData = True
                    End If
                End With
            End If
        Next i


        ' One reload covers all rows entered in the loop.
        If blnUpdateData Then
            'Need to update the index
            Me.Cursor = Cursors.WaitCursor
            Call LoadGrid()
            ResizeDataGridColumns(Me.DataGrid1, SCROLLWIDTH)
            Call CheckButtonStatus()
            Me.Cursor = Cursors.Default
        End If

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim dr As DialogResult
        ' Acts on the grid's current row, which CheckButtonStatus sets to the one ticked row; the
        ' button is enabled only when exactly one row is ticked.
        Dim cFrm As New frmRegularEntry(Me.getRowSeriesID(Me.DataGrid1.CurrentRowIndex))

        dr = cFrm.ShowDialog
        If dr = DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            'Update the grid
            Call LoadGrid()
            ResizeDataGridColumns(Me.DataGrid1, SCROLLWIDTH)
            Call CheckButtonStatus()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btnDeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAll.Click
        If MessageBox.Show("Delete all scheduled transactions?", "Delete All", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Dim i As Integer
            Dim iMax As Integer = GlobalObj.RegularTransSeries.Count - 1
            ' From the last down, as each removal moves the series after it up one place.
            For i = iMax To 0 Step -1
                ' Removes by position, whereas the other deletes remove by the string ID key.
                GlobalObj.RegularTransSeries.Remove(i)
            Next
            ' The view is rebuilt from the now-empty series collection.
            Call LoadGrid()
        End If
    End Sub

    'Load datagrid with data and set up the style
    Private Sub LoadGrid()
        ' The data table is built from the series collection using CurrentTableStyle and
        ' AutoCheckDate.
        Dim dt As DataTable = GlobalObj.RegularTransSeries.CreateTransListDataSource(CurrentTableStyle, AutoCheckDate)
        Dim ts As DataGridTableStyle
        Dim dg As DataGridColumnStyle

        Dim dv As DataView = dt.DefaultView
        ' Sorted by date, then by series for occurrences on the same date. Every row index the
        ' handlers use refers to this order.
        dv.Sort = "FutureDate,Hidden_SeriesID"
        DataGrid1.DataSource = dv

        'Get tablestyle
        ts = CGrid.GetTableStyle(dt)

        ' The editable tick-box column that all row selection reads and writes.
        dg = New CGridCheckBoxStyle("SELECT", 60, HorizontalAlignment.Center, False, "Select", "", False, True, False, "")
        CGrid.AddColumn(ts, dg)

        dg = New CGridTextBoxStyle("FUTUREDATE", 80, HorizontalAlignment.Center, True, "Date", String.Empty, "")
        CGrid.AddColumn(ts, dg)

        dg = New CGridTextBoxStyle("Account", 80, HorizontalAlignment.Left, True, "Account", String.Empty, "")
        CGrid.AddColumn(ts, dg)

        dg = New CGridTextBoxStyle("Category", 80, HorizontalAlignment.Left, True, "Category", String.Empty, "")
        CGrid.AddColumn(ts, dg)

        dg = New CGridTextBoxStyle("FREQUENCY", 90, HorizontalAlignment.Left, True, "Frequency", String.Empty, "")
        CGrid.AddColumn(ts, dg)

        dg = New CGridTextBoxStyle("AMOUNT", 80, HorizontalAlignment.Right, True, "Amount.", String.Empty, "")
        CGrid.AddColumn(ts, dg)

        ' Zero-width columns keep the IDs and comment in each row for getRowSeriesID, getRowIndID
        ' and btnEnter without showing them.
        dg = New CGridTextBoxStyle("Hidden_SeriesID", 0, HorizontalAlignment.Left, True, "", String.Empty, "")
        CGrid.AddColumn(ts, dg)

        dg = New CGridTextBoxStyle("Hidden_IndID", 0, HorizontalAlignment.Left, True, "", String.Empty, "")
        CGrid.AddColumn(ts, dg)

        dg = New CGridTextBoxStyle("Hidden_AccountID", 0, HorizontalAlignment.Left, True, "", String.Empty, "")
        CGrid.AddColumn(ts, dg)

        dg = New CGridTextBoxStyle("Hidden_CategoryID", 0, HorizontalAlignment.Left, True, "", String.Empty, "")
        CGrid.AddColumn(ts, dg)

        dg = New CGridTextBoxStyle("Hidden_Comment", 0, HorizontalAlignment.Left, True, "", String.Empty, "")
        CGrid.AddColumn(ts, dg)

        With ts
            .AlternatingBackColor = GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.Grid1)
            .BackColor = GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.Grid2)
            .HeaderBackColor = GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.ContainerBack)
            .SelectionBackColor = GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.GridSelectedBack)
            .SelectionForeColor = GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.GridSelectedFore)
            .RowHeadersVisible = False
            ' Header-click sorting is off, so rows stay in the order set on the view above.
            .AllowSorting = False
            ' Assigned after the ContainerBack header colour above, so HeaderFade is the header
            ' colour that takes effect.
            .HeaderBackColor = GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.HeaderFade)
            .HeaderForeColor = Color.White
        End With

        CGrid.SetGridStyle(DataGrid1, dt, ts)
        ' The grid offers no new-row line; series are added only through btnNew.
        CGrid.DisableAddNew(DataGrid1, Me)
        DataGrid1.CaptionVisible = False

    End Sub

    ''' <summary>
    ''' Reads by DefaultView index, which is the sorted position the grid shows. The same holds for
    ''' the two helpers below.
    ''' </summary>
    Private Function getRowSeriesID(ByVal iRow As Integer) As Integer
        Return CType(CType(Me.DataGrid1.DataSource, DataTable).DefaultView(iRow)("Hidden_SeriesID"), Integer)
    End Function

    Private Function getRowIndID(ByVal iRow As Integer) As Integer
        Return CType(CType(Me.DataGrid1.DataSource, DataTable).DefaultView(iRow)("Hidden_IndID"), Integer)
    End Function

    Private Function getRowSelect(ByVal iRow As Integer) As Boolean
        Return CType(CType(Me.DataGrid1.DataSource, DataTable).DefaultView(iRow)("Select"), Boolean)
    End Function

    Private Sub CheckButtonStatus()
        Dim i As Integer
        Dim iItemsSelected As Integer = 0
        Dim iTickedRow As Integer

        Try
            ' Counts the ticks and remembers the last ticked row. If counting throws, the buttons
            ' are set from the count reached so far.
            For i = 0 To CType(Me.DataGrid1.DataSource, DataTable).DefaultView.Count - 1
                If Me.getRowSelect(i) Then
                    iItemsSelected += 1
                    iTickedRow = i
                End If
            Next
        Catch
        End Try
        ' Edit and Delete act on the current row, so a single tick makes its row the current one.
        If iItemsSelected = 1 Then Me.DataGrid1.CurrentRowIndex = iTickedRow

        ' Example: two ticked rows enable only Enter, one ticked row enables all three buttons,
        ' and none disables all three.
        Me.btnEnter.Enabled = (iItemsSelected > 0)
        Me.btnDelete.Enabled = (iItemsSelected = 1)
        Me.btnEdit.Enabled = (iItemsSelected = 1)

    End Sub

    Private Sub PositionGrid(ByVal aSeriesID As Integer, ByVal aIndID As Integer)
        'Position the grid on the supplied series/index row
        Dim i As Integer
        ' Walks the table's Rows, selecting each row whose series and index IDs both match and
        ' unselecting the rest. A matching row also becomes the current row.
        Dim iCount As Integer = CType(Me.DataGrid1.DataSource, DataTable).Rows.Count
        For i = 0 To iCount - 1
            If Val(CType(Me.DataGrid1.DataSource, DataTable).Rows(i)("Hidden_SeriesID")) = aSeriesID And _
            Val(CType(Me.DataGrid1.DataSource, DataTable).Rows(i)("Hidden_IndID")) = aIndID Then
                Me.DataGrid1.Select(i)
                Me.DataGrid1.CurrentRowIndex = i
            Else
                Me.DataGrid1.UnSelect(i)
            End If
        Next

    End Sub

    Private Sub form_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Any restore or minimise is undone at once, so the form stays maximized.
        If Me.WindowState <> FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub

End Class
