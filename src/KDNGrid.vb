Namespace KnowDotNet.KDNGrid

    ''' <summary>
    ''' Helpers that give a DataGrid a table style of its own. A column style's mapping name may be
    ''' the DataTable column's name in any case.
    ''' </summary>
    Public Class CGrid

        Public Shared Function GetTableStyle(ByVal aDataTable As DataTable) As DataGridTableStyle
            Dim lTableStyle As New DataGridTableStyle
            lTableStyle.MappingName = aDataTable.TableName
            Return lTableStyle
        End Function

        Public Shared Sub AddColumn(ByVal aTableStyle As DataGridTableStyle, ByVal aColumnStyle As DataGridColumnStyle)
            aTableStyle.GridColumnStyles.Add(aColumnStyle)
        End Sub

        ''' <summary>
        ''' Binds the grid to the table itself, shown through its DefaultView, under the table style
        ''' given.
        ''' </summary>
        Public Shared Sub SetGridStyle(ByVal aDataGrid As DataGrid, ByVal aDataTable As DataTable, ByVal aTableStyle As DataGridTableStyle)
            aDataGrid.TableStyles.Clear()
            aDataGrid.TableStyles.Add(aTableStyle)
            aDataGrid.DataSource = aDataTable
        End Sub

        ''' <summary>
        ''' The grid shows no row for a new entry.
        ''' </summary>
        Public Shared Sub DisableAddNew(ByVal aDataGrid As DataGrid, ByVal aForm As Form)
            Dim lCurrencyManager As CurrencyManager = CType(aForm.BindingContext(aDataGrid.DataSource, aDataGrid.DataMember), CurrencyManager)
            CType(lCurrencyManager.List, DataView).AllowNew = False
        End Sub

        ''' <summary>
        ''' Returns the index of the row under the mouse, or -1 when the mouse is not over a row of
        ''' aDataTable; aColumnName is then the name of the DataTable column under the mouse and
        ''' aValue its value in that row.
        ''' </summary>
        Public Shared Function GetClickedCellAndRow(ByVal aDataTable As DataTable, ByVal aDataGrid As DataGrid, ByRef aColumnName As String, ByRef aValue As Object, ByVal aSelectRow As Boolean) As Integer
            Dim lHit As DataGrid.HitTestInfo = aDataGrid.HitTest(aDataGrid.PointToClient(Control.MousePosition))

            aColumnName = ""
            aValue = Nothing
            If lHit.Type <> DataGrid.HitTestType.Cell OrElse lHit.Row >= aDataTable.Rows.Count Then Return -1

            aColumnName = aDataTable.Columns(aDataGrid.TableStyles(0).GridColumnStyles(lHit.Column).MappingName).ColumnName
            aValue = aDataTable.DefaultView(lHit.Row)(aColumnName)
            If aSelectRow Then aDataGrid.Select(lHit.Row)
            Return lHit.Row
        End Function

    End Class

    Public Class CGridTextBoxStyle
        Inherits DataGridTextBoxColumn

        Public Sub New(ByVal aMappingName As String, ByVal aWidth As Integer, ByVal aAlignment As HorizontalAlignment, ByVal aReadOnly As Boolean, _
                       ByVal aHeaderText As String, ByVal aNullText As String, ByVal aFormat As String)
            MyBase.New()
            MappingName = aMappingName
            Width = aWidth
            Alignment = aAlignment
            [ReadOnly] = aReadOnly
            HeaderText = aHeaderText
            NullText = aNullText
            Format = aFormat
        End Sub

    End Class

    Public Class CGridCheckBoxStyle
        Inherits DataGridBoolColumn

        Public Sub New(ByVal aMappingName As String, ByVal aWidth As Integer, ByVal aAlignment As HorizontalAlignment, ByVal aReadOnly As Boolean, _
                       ByVal aHeaderText As String, ByVal aNullText As String, ByVal aAllowNull As Boolean, ByVal aTrueValue As Object, _
                       ByVal aFalseValue As Object, ByVal aNullValue As Object)
            MyBase.New()
            MappingName = aMappingName
            Width = aWidth
            Alignment = aAlignment
            [ReadOnly] = aReadOnly
            HeaderText = aHeaderText
            NullText = aNullText
            AllowNull = aAllowNull
            TrueValue = aTrueValue
            FalseValue = aFalseValue
            NullValue = aNullValue
        End Sub

        ''' <summary>
        ''' Mono's grid aborts the edit of its current cell when it loses the focus, even when it has
        ''' no rows; a check box cell then looks for a row that is not there.
        ''' </summary>
        Protected Overrides Sub Abort(ByVal aRowNum As Integer)
            With DataGridTableStyle.DataGrid
                If aRowNum < .BindingContext(.DataSource, .DataMember).Count Then MyBase.Abort(aRowNum)
            End With
        End Sub

    End Class

    ''' <summary>
    ''' A text column whose cells are edited with a combo box of the items given.
    ''' </summary>
    Public Class CGridComboBoxStyle
        Inherits DataGridTextBoxColumn

        Private WithEvents mComboBox As New ComboBox

        Public Sub New(ByVal aMappingName As String, ByVal aWidth As Integer, ByVal aAlignment As HorizontalAlignment, _
                       ByVal aHeaderText As String, ByVal aNullText As String, ByVal aItems() As String, ByVal aComboBoxStyle As ComboBoxStyle)
            MyBase.New()
            MappingName = aMappingName
            Width = aWidth
            Alignment = aAlignment
            HeaderText = aHeaderText
            NullText = aNullText
            If Not IsNothing(aItems) Then mComboBox.Items.AddRange(aItems)
            mComboBox.DropDownStyle = aComboBoxStyle
            mComboBox.Visible = False
        End Sub

        Protected Overloads Overrides Sub Edit(ByVal aSource As CurrencyManager, ByVal aRowNum As Integer, ByVal aBounds As Rectangle, ByVal aReadOnly As Boolean, _
                                               ByVal aInstantText As String, ByVal aCellIsVisible As Boolean)
            MyBase.Edit(aSource, aRowNum, aBounds, aReadOnly, aInstantText, aCellIsVisible)
            If aReadOnly OrElse Not aCellIsVisible Then Return

            mComboBox.Parent = TextBox.Parent
            mComboBox.Bounds = aBounds
            mComboBox.SelectedIndex = mComboBox.FindStringExact(TextBox.Text)
            TextBox.Visible = False
            mComboBox.Visible = True
            mComboBox.BringToFront()
            mComboBox.Focus()
        End Sub

        Protected Overrides Function Commit(ByVal aSource As CurrencyManager, ByVal aRowNum As Integer) As Boolean
            If mComboBox.Visible Then
                mComboBox.Visible = False
                If mComboBox.SelectedIndex >= 0 Then
                    ' Mono's grid adds the row for a new entry only when its current cell moves.
                    If aRowNum = aSource.Count Then aSource.AddNew()
                    TextBox.Text = mComboBox.Text
                    SetColumnValueAtRow(aSource, aRowNum, mComboBox.Text)
                End If
            End If
            Return MyBase.Commit(aSource, aRowNum)
        End Function

        Private Sub mComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles mComboBox.SelectionChangeCommitted
            ColumnStartedEditing(mComboBox)
        End Sub

    End Class

End Namespace
