''' <summary>
''' Keeps a list of contact numbers, each with a type (Home, Work, Fax, Mobile or a custom name
''' typed by the user), and shows them in a list box as "Type - Number". Add and Edit hide the list
''' and its buttons and show an entry panel. Update writes the panel back into the shared
''' mListBoxValues collection, while Cancel just restores the list. CurrentItem, set from the list
''' selection, tells AddOrEditClicked and Update whether they work on a new entry (-1) or an
''' existing one. Callers load and read the numbers as a two-column string array (column 0 the type,
''' column 1 the number), and DataChanged is raised only after Update and Delete.
''' </summary>
Public Class ContactNumbers
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Holds one list row: the number, its type, and the text the list box both displays and uses
    ''' as its value.
    ''' </summary>
    Private Class ListBoxValue
        Private mContactNumber As String
        Private mNumberType As String
        Private mListEntry As String
        Public Sub New(ByVal aContactNumber As String, ByVal aNumberType As String, ByVal aListEntry As String)
            mContactNumber = aContactNumber
            mNumberType = aNumberType
            mListEntry = aListEntry
        End Sub
        Public Property ContactNumber() As String
            Get
                Return mContactNumber
            End Get
            Set(ByVal Value As String)
                mContactNumber = Value
            End Set
        End Property
        Public Property NumberType() As String
            Get
                Return mNumberType
            End Get
            Set(ByVal Value As String)
                mNumberType = Value
            End Set
        End Property
        Public Property ListEntry() As String
            Get
                Return mListEntry
            End Get
            Set(ByVal Value As String)
                mListEntry = Value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Typed list behind the list box; RefreshListBox binds the list box to it directly, so its
    ''' order is the display order.
    ''' </summary>
    Private Class ListBoxValues
        Inherits CollectionBase
        Public Sub New()
            MyBase.new()
        End Sub
        Public Sub Add(ByVal aListBoxValue As ListBoxValue)
            List.Add(aListBoxValue)
        End Sub
        Public Sub Remove(ByVal index As Integer)
            ' An index outside 0 to Count - 1 shows a message and leaves the list unchanged
            ' instead of throwing.
            If index > Count - 1 Or index < 0 Then
                MsgBox("Can't remove this ListBoxValues item " & CStr(index) & " count " & CStr(Count))
            Else
                List.RemoveAt(index)
            End If

        End Sub
        Default Public ReadOnly Property Item(ByVal index As Integer) As ListBoxValue
            Get
                Return CType(List(index), ListBoxValue)
            End Get
        End Property

    End Class
    Public Event DataChanged()
    ''' <summary>
    ''' Index of the entry being edited, or -1 while adding a new one; also kept in step with the
    ''' list selection.
    ''' </summary>
    Private CurrentItem As Integer
    ''' <summary>
    ''' Replaced by a new collection on fill, clear and delete, so RefreshListBox must run after
    ''' each replacement to rebind the list box.
    ''' </summary>
    Private mListBoxValues As New ListBoxValues
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.Height = 128
        Me.Width = 468
        Me.txtNumberOther.Text = ""
        Me.txtNumber.Text = ""
        ' Work is the default type offered for an entry.
        Me.radioWork.Checked = True
        ' The entry panel starts hidden and is placed at 8,8 so it appears at the control's top
        ' left when Add or Edit shows it.
        With Me.PanelNumbers
            .Visible = False
            .Top = 8
            .Left = 8
        End With


    End Sub

    Private Sub radio_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioWork.CheckedChanged, radioHome.CheckedChanged, radioOther.CheckedChanged, radioMobile.CheckedChanged, radioFax.CheckedChanged
        ' Only the Other choice takes a typed name, so the name box is enabled only while Other is
        ' checked; all five radios share this handler.
        Me.txtNumberOther.Enabled = Me.radioOther.Checked
    End Sub
    Private Sub btnNumberAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumberAdd.Click
        ' -1 marks a new entry, so AddOrEditClicked clears the number box and Update appends
        ' without removing anything.
        CurrentItem = -1
        AddOrEditClicked()
    End Sub
    Private Sub btnNumberEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumberEdit.Click
        ' Needs a selected item; lstNumbers_SelectedIndexChanged disables Edit when the selection
        ' is -1.
        CurrentItem = Me.lstNumbers.SelectedIndex
        ' Maps the stored type back to a radio. Any name other than the four fixed ones is a
        ' custom type, e.g. 'Mobile 2' checks Other and puts 'Mobile 2' in the name box.
        Select Case Me.mListBoxValues(CurrentItem).NumberType
            Case "Home"
                Me.radioHome.Checked = True
            Case "Work"
                Me.radioWork.Checked = True
            Case "Fax"
                Me.radioFax.Checked = True
            Case "Mobile"
                Me.radioMobile.Checked = True
            Case Else
                Me.radioOther.Checked = True
                Me.txtNumberOther.Text = Me.mListBoxValues(CurrentItem).NumberType
                Me.txtNumberOther.Enabled = True
        End Select
        AddOrEditClicked()
    End Sub
    ''' <summary>
    ''' Shared by Add and Edit: fills the number box from CurrentItem and swaps the list view for
    ''' the entry panel until Update or Cancel swaps it back.
    ''' </summary>
    Private Sub AddOrEditClicked()
        If CurrentItem < 0 Then
            Me.txtNumber.Text = ""
        Else
            Me.txtNumber.Text = Me.mListBoxValues(CurrentItem).ContactNumber
        End If
        Me.PanelNumbers.Visible = True
        Me.lstNumbers.Visible = False
        Me.btnNumberAdd.Visible = False
        Me.btnNumberEdit.Visible = False
        Me.btnNumberDelete.Visible = False
    End Sub
    Private Sub btnNumberCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumberCancel.Click
        ' Discards the panel contents; the collection and CurrentItem are left as they were.
        Me.PanelNumbers.Visible = False
        Me.lstNumbers.Visible = True
        Me.btnNumberAdd.Visible = True
        Me.btnNumberEdit.Visible = True
        Me.btnNumberDelete.Visible = True
    End Sub
    Private Sub btnNumberUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumberUpdate.Click
        ' Both checks exit before any change, so a rejected Update keeps the panel open with its
        ' input.
        If Me.txtNumber.Text = "" Then
            Dim lButtons As System.Windows.Forms.MessageBoxButtons
            lButtons = Windows.Forms.MessageBoxButtons.OK
            System.Windows.Forms.MessageBox.Show("Please enter a contact number!", "Error", lButtons, Windows.Forms.MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Me.radioOther.Checked And Me.txtNumberOther.Text = "" Then
            Dim lButtons As System.Windows.Forms.MessageBoxButtons
            lButtons = Windows.Forms.MessageBoxButtons.OK
            System.Windows.Forms.MessageBox.Show("Before saving number '" & txtNumber.Text & "', please enter a name for the number, i.e. 'Mobile 2' etc.", "Error", lButtons, Windows.Forms.MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim lNumberType As String
        lNumberType = CurrentNumberType()
        ' An edit is a remove plus an append, so the edited entry moves to the end: editing item 0
        ' of 3 removes it and re-adds it as item 2.
        If CurrentItem >= 0 Then
            '  Remove the item before adding updated.
            Me.mListBoxValues.Remove(CurrentItem)
        End If
        ' The display text is type, dash, number, e.g. 'Home - 12345'.
        Dim lListBoxValue As New ListBoxValue(txtNumber.Text, lNumberType, lNumberType & " - " & txtNumber.Text)
        Me.mListBoxValues.Add(lListBoxValue)
        RefreshListBox()
        ' Count - 1 is the entry just appended, whether new or edited, so it becomes the
        ' selection.
        Me.lstNumbers.SelectedIndex = Me.mListBoxValues.Count - 1
        Me.PanelNumbers.Visible = False
        Me.lstNumbers.Visible = True
        Me.btnNumberAdd.Visible = True
        Me.btnNumberEdit.Visible = True
        Me.btnNumberDelete.Visible = True
        RaiseEvent DataChanged()
    End Sub
    ''' <summary>
    ''' Checks the radios in a fixed order. With none of the four fixed types checked, it returns
    ''' the Other name, which Update has already required to be non-empty when Other is checked.
    ''' </summary>
    Private Function CurrentNumberType() As String
        If Me.radioHome.Checked Then Return "Home"
        If Me.radioWork.Checked Then Return "Work"
        If Me.radioFax.Checked Then Return "Fax"
        If Me.radioMobile.Checked Then Return "Mobile"
        Return Me.txtNumberOther.Text
    End Function
    Private Sub lstNumbers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstNumbers.SelectedIndexChanged
        ' Edit and Delete need a selected item, so both follow whether the index is 0 or more.
        Me.btnNumberEdit.Enabled = Me.lstNumbers.SelectedIndex >= 0
        Me.btnNumberDelete.Enabled = Me.btnNumberEdit.Enabled
        Me.CurrentItem = Me.lstNumbers.SelectedIndex
    End Sub

    ''' <summary>
    ''' Rebuilds the collection from a two-dimensional array, one row per entry. An array with zero
    ''' rows gives an empty list, and no DataChanged is raised.
    ''' </summary>
    Private Sub FillListBox(ByVal aEntries As Array)
        mListBoxValues = New ListBoxValues
        Dim intLoopCtr As Integer
        For intLoopCtr = 0 To aEntries.GetLength(0) - 1
            Dim lContactNumber As String
            ' Column 0 holds the type and column 1 the number, the same layout
            ' getContactNumsArray returns.
            lContactNumber = aEntries(intLoopCtr, 1)
            Dim lNumberType As String
            lNumberType = aEntries(intLoopCtr, 0)
            Dim lListEntry As String
            lListEntry = aEntries(intLoopCtr, 0) & " - " & aEntries(intLoopCtr, 1)
            Dim lListBoxValue As New ListBoxValue(lContactNumber, lNumberType, lListEntry)
            mListBoxValues.Add(lListBoxValue)
        Next

        RefreshListBox()
    End Sub

    Private Sub btnNumberDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumberDelete.Click
        ' Copies every row except the selected one into a two-column array one row shorter, then
        ' rebuilds the collection from it. With 3 items and item 1 selected, lMaxIndex is 2, the
        ' array has rows 0 to 1, and it receives items 0 and 2.
        Dim lMaxIndex As Integer, lMaxCounter As Integer
        lMaxIndex = Me.lstNumbers.Items.Count - 1
        lMaxCounter = 0
        Dim lvAllEntries(lMaxIndex - 1, 1) As String
        Dim intLoopCtr As Integer
        ' With a single item, lMaxIndex is 0, the array has no rows and the copy is skipped, so
        ' the list ends empty.
        If lMaxIndex > 0 Then
            lMaxCounter = 0
            For intLoopCtr = 0 To lMaxIndex
                If intLoopCtr <> Me.lstNumbers.SelectedIndex Then
                    lvAllEntries(lMaxCounter, 0) = mListBoxValues(intLoopCtr).NumberType
                    lvAllEntries(lMaxCounter, 1) = mListBoxValues(intLoopCtr).ContactNumber
                    lMaxCounter += 1
                End If
            Next
        End If
        mListBoxValues = New ListBoxValues
        For intLoopCtr = 0 To lvAllEntries.GetLength(0) - 1
            Dim lListBoxValue As New ListBoxValue(lvAllEntries(intLoopCtr, 1), lvAllEntries(intLoopCtr, 0), lvAllEntries(intLoopCtr, 0) & " - " & lvAllEntries(intLoopCtr, 1))
            Me.mListBoxValues.Add(lListBoxValue)
        Next
        RefreshListBox()
        RaiseEvent DataChanged()
    End Sub

    ''' <summary>
    ''' Empties the list without raising DataChanged.
    ''' </summary>
    Public Sub ClearAllNumbers()
        mListBoxValues = New ListBoxValues
        RefreshListBox()
    End Sub

    ''' <summary>
    ''' Clearing DataSource first forces a full rebind, so the list box rereads the collection after
    ''' entries were added, removed or the collection was replaced. ListEntry serves as both shown
    ''' text and value.
    ''' </summary>
    Private Sub RefreshListBox()
        With Me.lstNumbers
            .DataSource = Nothing
            .DataSource = Me.mListBoxValues
            .DisplayMember = "ListEntry"
            .ValueMember = "ListEntry"
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' Returns the entries in display order as rows of type and number, the layout FillListBox
    ''' reads. The row count comes from the list box items, which match the collection after
    ''' RefreshListBox; with no items, the array has zero rows.
    ''' </summary>
    Public Function getContactNumsArray() As Array
        Dim intLoopCtr, lListBoxCount As Integer
        lListBoxCount = Me.lstNumbers.Items.Count
        Dim lvAllEntries(lListBoxCount - 1, 1) As String
        For intLoopCtr = 0 To lListBoxCount - 1
            lvAllEntries(intLoopCtr, 0) = Me.mListBoxValues(intLoopCtr).NumberType()
            lvAllEntries(intLoopCtr, 1) = Me.mListBoxValues(intLoopCtr).ContactNumber()
        Next
        Return lvAllEntries
    End Function

    ''' <summary>
    ''' Replaces any current entries with the given rows, without raising DataChanged.
    ''' </summary>
    Public Sub ClearAndFillBox(ByVal ContactNumArray As Array)
        FillListBox(ContactNumArray)
    End Sub

End Class
