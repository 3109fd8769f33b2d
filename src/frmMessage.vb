''' <summary>
''' A message with up to three buttons. ShowDialog returns the result given for the button
''' pressed; a button with no text is not shown.
''' </summary>
Public Class frmMessage

    Private Const MARGIN As Integer = 12

    ''' <summary>
    ''' aButtonWidth is the width of each button; the text above them takes the width of the row of
    ''' buttons, aligned as aTextAlign.
    ''' </summary>
    Public Sub New(ByVal aTitle As String, ByVal aText As String, _
                   ByVal aButton1Text As String, ByVal aButton1Result As DialogResult, _
                   ByVal aButton2Text As String, ByVal aButton2Result As DialogResult, _
                   ByVal aButton3Text As String, ByVal aButton3Result As DialogResult, _
                   ByVal aButtonWidth As Integer, ByVal aTextAlign As ContentAlignment)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Dim lLeft As Integer = MARGIN
        Dim lButtons() As Button = {btnButton1, btnButton2, btnButton3}
        Dim lTexts() As String = {aButton1Text, aButton2Text, aButton3Text}
        Dim lResults() As DialogResult = {aButton1Result, aButton2Result, aButton3Result}

        Me.Text = aTitle
        For i As Integer = 0 To 2
            With lButtons(i)
                .Text = lTexts(i)
                .DialogResult = lResults(i)
                .Visible = (lTexts(i) <> "")
                .Width = aButtonWidth
                .Left = lLeft
                If lTexts(i) <> "" Then lLeft += aButtonWidth + MARGIN
            End With
        Next

        With lblMessage
            .Text = aText
            .TextAlign = aTextAlign
            .Width = Math.Max(lLeft - 2 * MARGIN, 200)
            .Height = TextRenderer.MeasureText(aText, .Font, New Size(.Width, 0), TextFormatFlags.WordBreak).Height + MARGIN
        End With
        For Each lButton As Button In lButtons
            lButton.Top = lblMessage.Bottom + MARGIN
        Next
        Me.ClientSize = New Size(lblMessage.Width + 2 * MARGIN, btnButton1.Bottom + MARGIN)
    End Sub

End Class
