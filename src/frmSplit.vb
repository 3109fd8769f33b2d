' Edits how one transaction's amount is split across category entries. The constructor keeps the
' transaction. Load applies the colour scheme, builds a three-column string table (filled from
' existing splits when the transaction has an ID), binds its default view to the grid and shows a
' running total. Clicks, cell moves, Amount keystrokes and removals recompute that total into
' mInputTotalAmount, which the closing handler compares with the transaction amount. Only the OK
' button sets CheckBeforeClosing, so only that path checks the entries, rewrites the transaction's
' splits and raises ValueUpdated.
Imports System.Data.OleDb
Imports TheMoneyProgram.KnowDotNet.KDNGrid
Imports System
Imports System.ComponentModel


Public Class frmSplit

    ''' <summary>
    ''' The transaction passed in is held in mTrans, and Load reads its Amount, AccountID and
    ''' TransactionID, so it must not be Nothing by the time the form is shown.
    ''' </summary>
    Public Sub New(ByVal aTrans As Transaction)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mTrans = aTrans

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private WithEvents dataTable As System.Data.DataTable
    Private WithEvents comboControl As System.Windows.Forms.ComboBox
    Private WithEvents dtp As New DateTimePicker
    ''' <summary>
    ''' Raised from the closing handler with the transaction after its splits were rewritten or
    ''' removed, and only when the user did not cancel the close.
    ''' </summary>
    Public Event ValueUpdated(ByVal sender As Object, ByVal e As ValueUpdatedEventArgs)
    Private CurrentTableStyle As Byte = 1
    Private hitTestGrid As System.Windows.Forms.DataGrid.HitTestInfo
    Private WithEvents chk As New CheckBox
    Private WithEvents datagridtextBox As System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' Passed to ResizeDataGridColumns every time the grid is sized, and used once on load to pull
    ''' the total label left by the same width.
    ''' </summary>
    Private Const SCROLLWIDTH As Integer = 21
    ''' <summary>
    ''' Sum of the Amount column as of the last UpdateTotalAndLabel call. MouseUp and the closing
    ''' handler read it without recomputing, which is why btnOK recomputes it just before closing.
    ''' </summary>
    Private mInputTotalAmount As Decimal
    Private mTrans As Transaction
    ''' <summary>
    ''' Row under the last mouse click as reported by CGrid, with -1 when no data row was hit.
    ''' btnRemove deletes this row.
    ''' </summary>
    Private ClickedRowIndex As Integer = -1
    Private ClickedColumnName As String = ""
    ''' <summary>
    ''' True only between the OK click and the close. It stops Cancel or a window-close from running
    ''' the split checks.
    ''' </summary>
    Private CheckBeforeClosing As Boolean = False
    Private dt As DataTable
    ''' <summary>
    ''' Default view of dt. The grid, the total and the closing handler all count rows through it,
    ''' so deleted rows drop out everywhere at once.
    ''' </summary>
    Private dv As DataView

    Private Sub frmSplit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'no need to set default button here as its whatever is in the grid (when press enter in grid it goes to the first cell) 

        'The color scheme...
        With GlobalObj.MainApp
            Me.BackColor = .SchemeColor(.CurrentColorScheme, MoneyColor.MainBackground)
            DataGrid1.BackColor = .SchemeColor(.CurrentColorScheme, MoneyColor.MainBackground)
            DataGrid1.BackgroundColor = .SchemeColor(.CurrentColorScheme, MoneyColor.MainBackground)
            DataGrid1.ParentRowsBackColor = .SchemeColor(.CurrentColorScheme, MoneyColor.MainBackground)
            DataGrid1.HeaderBackColor = .SchemeColor(.CurrentColorScheme, MoneyColor.MainBackground)
            DataGrid1.GridLineColor = .SchemeColor(.CurrentColorScheme, MoneyColor.MainBackground)
        End With

        'hack because grid takes up full width of form so we shrink it, but the text style column should not be shrunk (at the moment)
        lblTotalAmount.Left -= SCROLLWIDTH
        ' The amount is shown with two decimals, e.g. 12.5 appears as "(Total Amount is 12.50)".
        lblTitle.Text &= " (Total Amount is " & Format(mTrans.Amount, "0.00") & ")"
        ' The grid must be loaded before the columns are sized and the total is computed, since
        ' both read the bound table.
        LoadGrid(mTrans.AccountID)
        ResizeDataGridColumns(DataGrid1, SCROLLWIDTH)
        UpdateTotalAndLabel()
    End Sub

    Private Sub LoadGrid(ByVal aAccountID As Integer)
        Dim lstCategories() As String = Nothing

        ' Copies each category title into the array used as the Category drop-down list. With no
        ' categories the array stays Nothing.
        With GlobalObj.Categories
            If .Count > 0 Then
                ReDim lstCategories(.Count - 1)
                Dim mCount As Integer = 0
                For mCount = 0 To .Count - 1
                    lstCategories(mCount) = .Item(mCount).Title
                Next

            End If
        End With

        'The data source...
        dt = New DataTable("Table1")

        ' All three columns hold strings, Amount included, so every total parses the text with Val
        ' instead of reading a number.
        With dt.Columns
            .Add(New DataColumn("Category", GetType(String)))
            .Add(New DataColumn("Comment", GetType(String)))
            .Add(New DataColumn("Amount", GetType(String)))
        End With

        'load the data source if there is an actual transaction being edited (i.e ID>0)
        If mTrans.TransactionID > 0 Then
            ' For a stored transaction (ID greater than 0), the empty table is handed to
            ' CreateSplitDataSource and replaced by what it returns. The account and transaction
            ' are looked up by their IDs formatted as string keys. A new transaction keeps the
            ' empty table.
            dt = GlobalObj.Accounts.Item(Format(aAccountID, "")).Transaction(Format(mTrans.TransactionID, "")).CreateSplitDataSource(dt)
        End If

        dv = dt.DefaultView

        DataGrid1.DataSource = dv

        '!CGrid Code...get table style 
        Dim TableStyle As DataGridTableStyle = CGrid.GetTableStyle(dt)

        'add first column
        Dim ColumnStyle As DataGridColumnStyle

        ' DropDownList style limits the Category cell to the loaded titles, so closing can map
        ' each non-null value back to an ID with getCategoryID.
        ColumnStyle = New CGridComboBoxStyle("Category", 80, HorizontalAlignment.Center, "Category", String.Empty, lstCategories, ComboBoxStyle.DropDownList)
        CGrid.AddColumn(TableStyle, ColumnStyle)


        ColumnStyle = New CGridTextBoxStyle("Comment", 100, HorizontalAlignment.Left, False, "Comment", String.Empty, "")
        CGrid.AddColumn(TableStyle, ColumnStyle)

        ColumnStyle = New CGridTextBoxStyle("AMOUNT", 80, HorizontalAlignment.Right, False, "Amount.", String.Empty, "")
        CGrid.AddColumn(TableStyle, ColumnStyle)

        With TableStyle
            .AlternatingBackColor = GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.Grid1)
            .BackColor = GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.Grid2)
            .HeaderBackColor = GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.MainBackground)
            .SelectionBackColor = GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.GridSelectedBack)
            .SelectionForeColor = GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.GridSelectedFore)
            .ForeColor = Color.Black
            .GridLineColor = Color.Black
            .HeaderForeColor = Color.Black
            .RowHeadersVisible = False
            ' Sorting is off, so view order stays the order in which rows were loaded or added,
            ' and that is the order the splits are written back.
            .AllowSorting = False
            .ReadOnly = False
        End With


        CGrid.SetGridStyle(DataGrid1, dt, TableStyle)
        DataGrid1.CaptionVisible = False
        AddHandler dt.RowChanging, AddressOf DataGrid_Row_Changing
        AddHandler dt.ColumnChanging, AddressOf DataGrid_Col_Changing
    End Sub

    Private Sub DataGrid1_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        ResizeDataGridColumns(DataGrid1, SCROLLWIDTH)
    End Sub

    Private Sub DataGrid_Row_Changing(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)

    End Sub

    Private Sub DataGrid_Col_Changing(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

    End Sub

    ''' <summary>
    ''' Reset to zero and rebuilt from every visible row. Val takes the leading number of the text,
    ''' so "10", "2.5abc" and "x" add 10, 2.5 and 0. A row whose value makes Val throw is skipped by
    ''' the empty Catch. With the first two rows the label reads "Total: 12.50".
    ''' </summary>
    Private Sub UpdateTotalAndLabel()
        dv = dt.DefaultView
        mInputTotalAmount = CDec(0)
        Dim x As Integer

        For x = 0 To dv.Count - 1
            Try
                mInputTotalAmount += Val(dv.Item(x).Item(2))
            Catch ex As Exception

            End Try
        Next

        lblTotalAmount.Text = "Total: " & Format(mInputTotalAmount, "0.00")
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Set before Close so the closing handler runs its checks instead of returning straight
        ' away.
        CheckBeforeClosing = True
        UpdateTotalAndLabel()
        Me.Close()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            ' When ClickedRowIndex is -1 or past the last row, Delete throws, the Catch swallows
            ' it and no row is removed.
            dv.Item(Me.ClickedRowIndex).Delete()
        Catch ex As System.Exception

        End Try

        UpdateTotalAndLabel()
    End Sub
    Private Sub DataGrid1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGrid1.MouseUp
        'if transaction was selected with + or right click (which selects the transaction under cursor)  
        Dim ID As Object = Nothing
        Me.ClickedRowIndex = CGrid.GetClickedCellAndRow(CType(DataGrid1.DataSource, DataTable), DataGrid1, Me.ClickedColumnName, ID, False)

        'if just added the last (blank) row then set the remaining amount automatically 
        If (Me.ClickedRowIndex = -1) AndAlso dv.Count > 0 AndAlso (dv.Item(dv.Count - 1).Item(2) Is System.DBNull.Value) Then
            ' Fills the new row's empty Amount with what remains. For a 100.00 transaction with
            ' 60.00 already entered, the row gets 40. EndEdit commits the value, and the hit test
            ' is repeated so ClickedRowIndex points at the committed row.
            dv.Item(dv.Count - 1).Item(2) = mTrans.Amount - mInputTotalAmount
            dv.Item(dv.Count - 1).EndEdit()
            DataGrid1.Refresh()
            Me.ClickedRowIndex = CGrid.GetClickedCellAndRow(CType(DataGrid1.DataSource, DataTable), DataGrid1, Me.ClickedColumnName, ID, False)
        End If

        Dim tStyle As DataGridTableStyle
        Dim colStyle As New DataGridTextBoxColumn
        Try
            tStyle = DataGrid1.TableStyles("Table1")
            colStyle = CType(tStyle.GridColumnStyles(DataGrid1.CurrentCell.ColumnNumber), DataGridTextBoxColumn)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub frmSplit_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim mTotalSplits As Integer
        Dim SplitLeft As Boolean = False
        Dim dataOK As Boolean = True

        If CheckBeforeClosing = False Then
            Exit Sub
        End If

        ' Counted from the view so rows deleted with Remove are excluded.
        mTotalSplits = dv.Count

        'if more than one split entry then check that the total split amount matches transaction amount
        Select Case mTotalSplits
            Case 0
                ' No entries left means the transaction keeps no splits at all.
                mTrans.RemoveAllSplits()

            Case 1
                If MessageBox.Show("Split transactions must have more than one split entry!" & vbCrLf & vbCrLf & _
                    "Click OK to ignore the split information and revert back to the normal transaction, or Cancel to correct", _
                    "One Entry", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then
                    ' Cancelling the close and clearing DialogResult keeps the form open for
                    ' correction.
                    e.Cancel = True
                    Me.DialogResult = DialogResult.None
                    dataOK = False
                Else
                    mTrans.RemoveAllSplits()
                End If
            Case Else
                'if split total <> transaction amount 
                If mInputTotalAmount <> mTrans.Amount Then
                    Dim FMessage As New frmMessage("Invalid Total", _
                                "The split amounts you've entered do not match the total already entered. You can either: " & vbCrLf & vbCrLf & _
                                "1. Change the transaction total to " & Format(mInputTotalAmount, "0.00") & " (the total of all the splits you've entered)," & vbCrLf & vbCrLf & _
                                "2. Balance the 2 totals by automatically adding a new uncategorised split entry with amount " & _
                                Format(mTrans.Amount - mInputTotalAmount, "0.00") & _
                                ", or" & vbCrLf & vbCrLf & _
                                "3. Correct this now", _
                                "1. Change Transaction Total", DialogResult.Yes, "2. Auto Add Split Entry", DialogResult.No, "3. Cancel", DialogResult.Cancel, 275, ContentAlignment.TopLeft)

                    Dim Result As DialogResult = FMessage.ShowDialog
                    If Result = DialogResult.Cancel Then
                        e.Cancel = True
                        Me.DialogResult = DialogResult.None
                        dataOK = False
                    End If

                    If Result = DialogResult.No Then  'they want it balanced automatically
                        SplitLeft = True
                    End If
                End If

                'if haven't clicked cancel then insert all the rows back in
                If dataOK = True Then
                    'remove all old splits 
                    mTrans.RemoveAllSplits()
                    'add back all the new rows
                    Dim mCount As Integer
                    Dim mCategoryID As Integer
                    Dim mComment As String
                    Dim mAmount As Decimal
                    ' Each row becomes one split. A null category becomes ID 0, a null comment
                    ' becomes "", and a null amount becomes 0. Other amounts go through Val, so
                    ' "7.25abc" is saved as 7.25.
                    For mCount = 0 To mTotalSplits - 1
                        'cat 
                        If dv.Item(mCount).Item(0) Is System.DBNull.Value Then
                            mCategoryID = 0
                        Else
                            mCategoryID = GlobalObj.Categories.getCategoryID(CStr(dv.Item(mCount).Item(0)))
                        End If

                        'comment
                        If dv.Item(mCount).Item(1) Is System.DBNull.Value Then
                            mComment = ""
                        Else
                            mComment = CStr(dv.Item(mCount).Item(1))
                        End If

                        If dv.Item(mCount).Item(2) Is System.DBNull.Value Then
                            mAmount = 0
                        Else
                            mAmount = Val(dv.Item(mCount).Item(2))
                        End If
                        mTrans.AddSplit(mCategoryID, mAmount, mComment)
                    Next

                    'if they clicked auto add the split then add that in as well 
                    If SplitLeft = True Then
                        ' The balancing entry gets category 0 and the gap amount: for a 100.00
                        ' transaction whose splits total 85.00, it adds 15.00.
                        mTrans.AddSplit(0, mTrans.Amount - mInputTotalAmount, "Automatically created split entry")
                    End If
                End If
        End Select


        ' dataOK stays True for zero entries, for an accepted single entry and for any accepted
        ' mismatch choice, so listeners hear about every change that reached the transaction.
        If dataOK = True Then
            Dim data As New ValueUpdatedEventArgs(mTrans)
            RaiseEvent ValueUpdated(Me, data)
        End If
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cleared so the closing handler exits at once and the transaction's splits are left
        ' untouched.
        CheckBeforeClosing = False
        Me.Close()
    End Sub

    Private Sub DataGrid1_CellKeyPressed(ByVal keyData As System.Windows.Forms.Keys) Handles DataGrid1.CellKeyPressed
        ' ClickedColumnName is set by the last mouse click, so keystrokes recompute the total only
        ' while the Amount column was the one clicked.
        If ClickedColumnName = "Amount" Then
            UpdateTotalAndLabel()
        End If
    End Sub

    ''' <summary>
    ''' Moving to another cell commits the edit to the table, so recomputing here picks up the new
    ''' value.
    ''' </summary>
    Private Sub DataGrid1_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.CurrentCellChanged
        UpdateTotalAndLabel()
    End Sub

    ''' <summary>
    ''' Keeps the column widths fitted to the grid, less the scrollbar allowance, whenever the form
    ''' resizes it.
    ''' </summary>
    Private Sub DataGrid1_Resize1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGrid1.Resize
        ResizeDataGridColumns(DataGrid1, SCROLLWIDTH)
    End Sub

End Class
