Imports System.Drawing.Printing

''' <summary>
''' A RichTextBox that sets the style of its selection, or of the text typed next, and prints its
''' text page by page, each line in the font of its first character.
''' </summary>
Public Class RichTextBoxPrint
    Inherits System.Windows.Forms.RichTextBox

    Private Const TAB_WIDTH As Single = 50

#Region " Selection style "
    ''' <summary>
    ''' aFont is a font name, or a size in points written as a number.
    ''' </summary>
    Public Sub SetSelectionFont(ByVal aFont As String)
        Dim lFont As Font = If(SelectionFont, Font)
        If IsNumeric(aFont) Then
            SelectionFont = New Font(lFont.FontFamily, CSng(aFont), lFont.Style)
        Else
            SelectionFont = New Font(aFont, lFont.Size, lFont.Style)
        End If
    End Sub

    Public Sub SetSelectionBold(ByVal aBold As Boolean)
        SetSelectionStyle(FontStyle.Bold, aBold)
    End Sub

    Public Sub SetSelectionItalic(ByVal aItalic As Boolean)
        SetSelectionStyle(FontStyle.Italic, aItalic)
    End Sub

    Public Sub SetSelectionUnderlined(ByVal aUnderlined As Boolean)
        SetSelectionStyle(FontStyle.Underline, aUnderlined)
    End Sub

    Private Sub SetSelectionStyle(ByVal aStyle As FontStyle, ByVal aOn As Boolean)
        Dim lFont As Font = If(SelectionFont, Font)
        If aOn Then
            SelectionFont = New Font(lFont, lFont.Style Or aStyle)
        Else
            SelectionFont = New Font(lFont, lFont.Style And Not aStyle)
        End If
    End Sub
#End Region

#Region " Printing "
    ''' <summary>
    ''' Draws the whole lines from aCharFrom up to aCharTo that fit inside the page's margins, or
    ''' only measures them when aMeasureOnly is True. Returns the index of the first character not
    ''' printed.
    ''' </summary>
    Public Function FormatRange(ByVal aMeasureOnly As Boolean, ByVal e As PrintPageEventArgs, ByVal aCharFrom As Integer, ByVal aCharTo As Integer) As Integer
        Dim lSelectionStart As Integer = SelectionStart
        Dim lSelectionLength As Integer = SelectionLength
        Dim lTop As Single = e.MarginBounds.Top
        Dim lNext As Integer = aCharFrom
        Dim lText As String = Text

        Using lFormat As New StringFormat
            lFormat.SetTabStops(0, New Single() {TAB_WIDTH})
            Do While lNext < aCharTo
                Dim lEnd As Integer = lText.IndexOf(vbLf, lNext)
                If lEnd < 0 OrElse lEnd >= aCharTo Then lEnd = aCharTo
                Dim lLine As String = lText.Substring(lNext, lEnd - lNext).TrimEnd(ControlChars.Cr)

                [Select](lNext, 1)
                Dim lFont As Font = If(SelectionFont, Font)
                Dim lHeight As Single = lFont.GetHeight(e.Graphics)
                ' A page takes at least one line, so a line taller than the page still prints.
                If lTop + lHeight > e.MarginBounds.Bottom AndAlso lTop > e.MarginBounds.Top Then Exit Do
                If Not aMeasureOnly Then
                    e.Graphics.DrawString(lLine, lFont, Brushes.Black, New RectangleF(e.MarginBounds.Left, lTop, e.MarginBounds.Width, lHeight), lFormat)
                End If
                lTop += lHeight
                lNext = lEnd + 1
            Loop
        End Using

        [Select](lSelectionStart, lSelectionLength)
        Return Math.Min(lNext, aCharTo)
    End Function

    ''' <summary>
    ''' Ends a print job. FormatRange keeps nothing between pages, so there is nothing to free.
    ''' </summary>
    Public Sub FormatRangeDone()
    End Sub
#End Region

End Class
