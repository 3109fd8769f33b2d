Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading
Imports TheMoneyProgram

''' <summary>
''' Runs the tests on one thread, where the program's windows live, with the main window shown, and
''' works the windows as a user does.
''' </summary>
Public Class UI

    Private Shared ReadOnly mQueue As New BlockingCollection(Of Action)

    Shared Sub New()
        Dim lThread As New Thread(Sub()
                                      For Each lAction As Action In mQueue.GetConsumingEnumerable()
                                          lAction()
                                      Next
                                  End Sub)
        lThread.IsBackground = True
        lThread.SetApartmentState(ApartmentState.STA)
        lThread.Start()
    End Sub

    Public Shared Sub Run(ByVal aTest As Action)
        Dim lError As Exception = Nothing
        Dim lDone As New ManualResetEventSlim
        mQueue.Add(Sub()
                       Try
                           If Not MainForm.Visible Then MainForm.Show()
                           aTest()
                       Catch ex As Exception
                           lError = ex
                       Finally
                           lDone.Set()
                       End Try
                   End Sub)
        If Not lDone.Wait(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("The test did not end: a window waits for an answer.")
        If lError IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(lError).Throw()
    End Sub

    ''' <summary>
    ''' Closes the page shown, discarding its changes, and opens the current file again, as after
    ''' Exit and a new start.
    ''' </summary>
    Public Shared Sub Reopen()
        If MainForm.ActiveMdiChild IsNot Nothing Then Answer(Sub() MainForm.ActiveMdiChild.Close(), DialogResult.No)
        Assert.Equal("", MainForm.OpenMoneyFile(GlobalObj.MainApp.CurrentFileName, ""))
    End Sub

    ''' <summary>
    ''' A new copy of the example file, open, with no page shown.
    ''' </summary>
    Public Shared Sub OpenExample()
        If MainForm.ActiveMdiChild IsNot Nothing Then Answer(Sub() MainForm.ActiveMdiChild.Close(), DialogResult.No)
        GlobalObj.MainApp.ExampleFilenameAndPath = FileTests.NewFileName()
        Assert.Equal("", MainForm.CreateExampleFile())
    End Sub

    ''' <summary>
    ''' A new copy of the example file, open, with the page named shown in the main window.
    ''' </summary>
    Public Shared Function OpenExampleWithPage(ByVal aFormName As String) As Form
        OpenExample()
        Return OpenPage(aFormName)
    End Function

    ''' <summary>
    ''' Shows the page named in the main window, as its menu entry does, once it has loaded.
    ''' </summary>
    Public Shared Function OpenPage(ByVal aFormName As String, Optional ByVal aDate As Date = Nothing) As Form
        MainForm.OpenChildForm(aFormName, False, aDate)
        Application.DoEvents()
        Return MainForm.ActiveMdiChild
    End Function

    ''' <summary>
    ''' Runs aAction; each modal window that it opens is handed to aHandler once, after the
    ''' window shows, to read and answer. A window whose handler fails is closed, and the failure
    ''' thrown when aAction ends.
    ''' </summary>
    Public Shared Sub WithModal(ByVal aAction As Action, ByVal aHandler As Action(Of Form))
        Dim lSeen As New List(Of Form)
        Dim lError As Exception = Nothing
        Using lTimer As New System.Windows.Forms.Timer With {.Interval = 50}
            AddHandler lTimer.Tick, Sub()
                                        For Each lForm As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                            If lForm.Modal AndAlso lForm.Visible AndAlso Not lSeen.Contains(lForm) Then
                                                lSeen.Add(lForm)
                                                lForm.BeginInvoke(Sub()
                                                                      Try
                                                                          aHandler(lForm)
                                                                      Catch ex As Exception
                                                                          lError = If(lError, ex)
                                                                          lForm.Close()
                                                                      End Try
                                                                  End Sub)
                                            End If
                                        Next
                                    End Sub
            lTimer.Start()
            aAction()
        End Using
        If lError IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(lError).Throw()
    End Sub

    ''' <summary>
    ''' As WithModal, but each message box is answered with OK, and its text added to aMessages.
    ''' </summary>
    Public Shared Sub WithModal(ByVal aAction As Action, ByVal aHandler As Action(Of Form), ByVal aMessages As List(Of String))
        WithModal(aAction, Sub(aForm)
                               If aForm.GetType().Name <> "MessageBoxForm" Then
                                   aHandler(aForm)
                                   Return
                               End If
                               aMessages.Add(MessageText(aForm))
                               aForm.DialogResult = DialogResult.OK
                           End Sub)
    End Sub

    Public Shared Sub Pick(ByVal aCombo As ComboBox, ByVal aText As String)
        aCombo.SelectedIndex = aCombo.FindStringExact(aText)
    End Sub

    ''' <summary>
    ''' Runs aAction once the window that is closing now has closed, as a user's next click does.
    ''' </summary>
    Public Shared Sub Later(ByVal aAction As Action)
        Dim lTimer As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler lTimer.Tick, Sub()
                                    lTimer.Dispose()
                                    aAction()
                                End Sub
        lTimer.Start()
    End Sub

    ''' <summary>
    ''' Runs aAction, answers its message boxes in turn with aAnswers, and returns their texts.
    ''' </summary>
    Public Shared Function Answer(ByVal aAction As Action, ByVal ParamArray aAnswers() As DialogResult) As List(Of String)
        Dim lTexts As New List(Of String)
        WithModal(aAction, Sub(aForm)
                               lTexts.Add(MessageText(aForm))
                               aForm.DialogResult = aAnswers(lTexts.Count - 1)
                           End Sub)
        Return lTexts
    End Function

    Public Shared Function MessageText(ByVal aMessageBox As Form) As String
        Return CStr(aMessageBox.GetType().GetProperty("UIAMessage", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(aMessageBox, Nothing))
    End Function

    ''' <summary>
    ''' Calls a control's protected event method, such as OnMouseUp, as the window system does.
    ''' </summary>
    Public Shared Sub Raise(ByVal aControl As Control, ByVal aMethod As String, ByVal aArgs As EventArgs)
        aControl.GetType().GetMethod(aMethod, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {aArgs.GetType()}, Nothing).Invoke(aControl, New Object() {aArgs})
    End Sub

    ''' <summary>
    ''' Presses a key on a control that has the focus, as the window system hands it on before the
    ''' control itself sees it.
    ''' </summary>
    Public Shared Sub PressKey(ByVal aControl As Control, ByVal aKey As Keys)
        aControl.PreProcessMessage(Message.Create(aControl.Handle, &H100, New IntPtr(aKey), IntPtr.Zero))
    End Sub

    ''' <summary>
    ''' Puts the mouse over a cell of the grid and clicks there.
    ''' </summary>
    Public Shared Sub ClickCell(ByVal aGrid As DataGrid, ByVal aRow As Integer, ByVal aColumn As Integer)
        If aRow < aGrid.BindingContext(aGrid.DataSource, aGrid.DataMember).Count Then aGrid.CurrentRowIndex = aRow
        Application.DoEvents()
        Dim lCell As Rectangle = aGrid.GetCellBounds(aRow, aColumn)
        Dim lPoint As New Point(lCell.X + lCell.Width \ 2, lCell.Y + lCell.Height \ 2)
        Cursor.Position = aGrid.PointToScreen(lPoint)
        Application.DoEvents()
        Raise(aGrid, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, lPoint.X, lPoint.Y, 0))
        Raise(aGrid, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, lPoint.X, lPoint.Y, 0))
    End Sub

End Class
