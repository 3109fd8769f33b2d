''' <summary>
''' The main window: its File menu opens the data files, and each page of the program is shown
''' inside it, one at a time, through OpenChildForm. The constructor does no database work.
''' </summary>
Public Class frmMain

    Private mCurrentPage As Form

#Region " Form "
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With New RegistryValues(GlobalObj.MainApp.Title, False)
            Me.SetBounds(.MainWinX, .MainWinY, .MainWinWidth, .MainWinHeight)
        End With
        UpdateFileState()
    End Sub

    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If Me.WindowState <> FormWindowState.Normal Then Return
        Dim lRegistryValues As New RegistryValues(GlobalObj.MainApp.Title, False)
        With lRegistryValues
            .MainWinX = Me.Left
            .MainWinY = Me.Top
            .MainWinWidth = Me.Width
            .MainWinHeight = Me.Height
            .SaveAllValues()
        End With
    End Sub

    ''' <summary>
    ''' The title, the recent files and the menus that need an open file follow the current file.
    ''' </summary>
    Private Sub UpdateFileState()
        Dim lRegistryValues As New RegistryValues(GlobalObj.MainApp.Title, False)
        Dim lFileOpen As Boolean = (GlobalObj.MainApp.CurrentFileName <> "")

        Me.Text = GlobalObj.MainApp.Title
        If lFileOpen Then Me.Text &= " - " & GlobalObj.MainApp.CurrentFileName
        mnuView.Enabled = lFileOpen
        mnuImportQIF.Enabled = lFileOpen
        mnuSetPassword.Enabled = lFileOpen
        mnuRemovePassword.Enabled = lFileOpen

        For Each lItem As ToolStripMenuItem In New ToolStripMenuItem() {mnuRecentFile0, mnuRecentFile1, mnuRecentFile2, mnuRecentFile3}
            lItem.Text = "&" & (lItem.Tag + 1) & " " & lRegistryValues.RecentFileTrimmed(lItem.Tag)
            lItem.Visible = (lRegistryValues.RecentFile(lItem.Tag) <> "")
        Next
    End Sub

    Private Sub ShowMessage(ByVal aMessage As String)
        If aMessage <> "" Then MessageBox.Show(aMessage, GlobalObj.MainApp.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub
#End Region

#Region " Pages "
    ''' <summary>
    ''' Closes the page being shown, then shows the named page maximised in this window. Nothing
    ''' changes when the page being shown cancels its closing.
    ''' </summary>
    Public Sub OpenChildForm(ByVal aFormName As String, ByVal aBoolean As Boolean, ByVal aDate As Date)
        If Not ClosePage() Then Return

        Select Case aFormName
            Case "frmTrans" : mCurrentPage = New frmTrans(0)
            Case "Banks", "Categories", "Accounts", "CatGroups" : mCurrentPage = New frmInput1([Enum].Parse(GetType(frmInput1.FormType), aFormName))
            Case "frmRegularTrans" : mCurrentPage = New frmRegularTrans(aDate)
            Case "frmCalendar" : mCurrentPage = New frmCalendar()
            Case "frmBalance" : mCurrentPage = New frmBalance()
            Case "frmReports" : mCurrentPage = New frmReports()
        End Select

        ' Under Mono a page would share this window's bindings, and keep a closed page's lists.
        mCurrentPage.BindingContext = New BindingContext
        mCurrentPage.Tag = aFormName
        mCurrentPage.MdiParent = Me
        mCurrentPage.WindowState = FormWindowState.Maximized
        mCurrentPage.Show()
    End Sub

    Private Sub mnuView_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuView.DropDownItemClicked
        OpenChildForm(e.ClickedItem.Tag, False, Nothing)
    End Sub

    ''' <summary>
    ''' False when the page being shown cancels its closing.
    ''' </summary>
    Private Function ClosePage() As Boolean
        If IsNothing(mCurrentPage) OrElse mCurrentPage.IsDisposed Then Return True
        mCurrentPage.Close()
        If Not mCurrentPage.IsDisposed Then Return False
        lblCurrentPage.Text = ""
        Return True
    End Function
#End Region

#Region " File menu "
    Private Sub mnuNewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewFile.Click
        Using lDialog As New SaveFileDialog
            lDialog.Filter = GlobalObj.MainApp.Title & " files (*." & GlobalObj.MainApp.FileExt & ")|*." & GlobalObj.MainApp.FileExt
            lDialog.DefaultExt = GlobalObj.MainApp.FileExt
            lDialog.OverwritePrompt = False
            lDialog.RestoreDirectory = True
            If lDialog.ShowDialog(Me) = DialogResult.OK AndAlso ClosePage() Then ShowMessage(NewMoneyFile(lDialog.FileName))
        End Using
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        Using lDialog As New OpenFileDialog
            lDialog.Filter = GlobalObj.MainApp.Title & " files (*." & GlobalObj.MainApp.FileExt & ")|*." & GlobalObj.MainApp.FileExt & "|All files (*.*)|*.*"
            lDialog.RestoreDirectory = True
            If lDialog.ShowDialog(Me) = DialogResult.OK Then OpenFileAskingPassword(lDialog.FileName)
        End Using
    End Sub

    Private Sub mnuRecentFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecentFile0.Click, mnuRecentFile1.Click, mnuRecentFile2.Click, mnuRecentFile3.Click
        OpenFileAskingPassword(New RegistryValues(GlobalObj.MainApp.Title, False).RecentFile(CType(sender, ToolStripMenuItem).Tag))
    End Sub

    Private Sub mnuOpenExample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenExample.Click
        If IO.File.Exists(GlobalObj.MainApp.ExampleFilenameAndPath) Then
            OpenFileAskingPassword(GlobalObj.MainApp.ExampleFilenameAndPath)
        ElseIf ClosePage() Then
            ShowMessage(CreateExampleFile())
        End If
    End Sub

    Private Sub OpenFileAskingPassword(ByVal aFileName As String)
        Dim lPassword As String = ""

        If Not ClosePage() Then Return
        If IO.File.Exists(aFileName) AndAlso New DatabaseCreate().DatabaseIsPasswordProtected(aFileName) Then
            lPassword = InputBox("Please enter the password of " & aFileName, GlobalObj.MainApp.Title)
            If lPassword = "" Then Return
        End If
        ShowMessage(OpenMoneyFile(aFileName, lPassword))
    End Sub

    ''' <summary>
    ''' Makes a new blank file and opens it. Returns "" when it is open, else the reason why not.
    ''' </summary>
    Public Function NewMoneyFile(ByVal aFileName As String) As String
        If Not CreateNewBlankDatabase(aFileName) Then Return aFileName & " could not be created."
        Return OpenMoneyFile(aFileName, "")
    End Function

    ''' <summary>
    ''' The example data keeps its own IDs, which the collections do not count from, so the filled
    ''' file is loaded again before anything is added to it.
    ''' </summary>
    Public Function CreateExampleFile() As String
        Dim lFileName As String = GlobalObj.MainApp.ExampleFilenameAndPath
        Dim lMessage As String = NewMoneyFile(lFileName)
        If lMessage <> "" Then Return lMessage
        FillCurrentFileWithExampleData()
        Return OpenMoneyFile(lFileName, "")
    End Function

    ''' <summary>
    ''' Makes aFileName the current file and loads all its data. Returns "" when it is open, else
    ''' the reason why not; the file open before stays open then.
    ''' </summary>
    Public Function OpenMoneyFile(ByVal aFileName As String, ByVal aPassword As String) As String
        Dim lDatabase As New DatabaseCreate
        Dim lPreviousPassword As String = GlobalObj.MainApp.CurrentFilePassword

        If lDatabase.DatabaseIsPasswordProtected(aFileName) AndAlso Not lDatabase.CorrrectPassword(aFileName, aPassword) Then
            Return "The password is not correct, or " & aFileName & " is not a " & GlobalObj.MainApp.Title & " file."
        End If
        ' clsFile reads the file with the current file's password.
        GlobalObj.MainApp.CurrentFilePassword = aPassword
        If Not New clsFile(aFileName).ValidMoneyFile Then
            GlobalObj.MainApp.CurrentFilePassword = lPreviousPassword
            Return aFileName & " is not a " & GlobalObj.MainApp.Title & " file."
        End If

        GlobalObj = New GlobalObject()
        CheckPasswordAndKey()
        GlobalObj.MainApp.CurrentFileName = aFileName
        GlobalObj.MainApp.CurrentFilePassword = aPassword
        GlobalObj.LoadFromDatabase(aFileName)
        NewFirstRecentFile(aFileName)
        UpdateFileState()
        Return ""
    End Function

    Private Sub mnuImportQIF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportQIF.Click
        If Not ClosePage() Then Return
        Using lImport As New frmQIF
            lImport.ShowDialog(Me)
        End Using
    End Sub

    Private Sub mnuSetPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetPassword.Click
        Dim lPassword As String = InputBox("Please enter a new password of " & GlobalObj.MainApp.MinPasswordLength & " to " & _
            GlobalObj.MainApp.MaxPasswordLength & " characters for " & GlobalObj.MainApp.CurrentFileName & ".", GlobalObj.MainApp.Title)
        If lPassword <> "" Then ShowMessage(SetFilePassword(lPassword))
    End Sub

    Private Sub mnuRemovePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemovePassword.Click
        ShowMessage(RemoveFilePassword())
    End Sub

    ''' <summary>
    ''' Sets or changes the current file's password. Returns "" when it is set, else the reason why
    ''' not.
    ''' </summary>
    Public Function SetFilePassword(ByVal aPassword As String) As String
        With GlobalObj.MainApp
            If aPassword.Length < .MinPasswordLength Or aPassword.Length > .MaxPasswordLength Then
                Return "The password must be " & .MinPasswordLength & " to " & .MaxPasswordLength & " characters long."
            End If
            If Not CBool(New DatabaseCreate().AlterDatabasePassword(.CurrentFileName, .CurrentFilePassword, aPassword)) Then
                Return "The password of " & .CurrentFileName & " could not be set."
            End If
            .CurrentFilePassword = aPassword
        End With
        Return ""
    End Function

    Public Function RemoveFilePassword() As String
        With GlobalObj.MainApp
            If Not New DatabaseCreate().RemoveDatabasePassword(.CurrentFileName, .CurrentFilePassword) Then
                Return "The password of " & .CurrentFileName & " could not be removed."
            End If
            .CurrentFilePassword = ""
        End With
        Return ""
    End Function

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub
#End Region

    ''' <summary>
    ''' The scheme is kept in the registry under the names that MainApp reads, and used by the pages
    ''' opened after it; the page being shown is shown again in it.
    ''' </summary>
    Private Sub mnuColourScheme_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuColourScheme.DropDownItemClicked
        Dim lRegistryValues As New RegistryValues(GlobalObj.MainApp.Title, False)
        lRegistryValues.ColourScheme = e.ClickedItem.Text
        lRegistryValues.SaveAllValues()
        GlobalObj.MainApp.CurrentColorScheme = New MainApp().CurrentColorScheme
        If Not IsNothing(mCurrentPage) AndAlso Not mCurrentPage.IsDisposed Then OpenChildForm(mCurrentPage.Tag, False, Nothing)
    End Sub

End Class
