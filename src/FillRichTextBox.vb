' Writes text into a RichTextBoxPrint by replacing its current selection, so successive AddText
' and AddNewLines calls insert at the caret in the order they are made. CurrentRichTextBox must be
' set before any other member is used. The font methods pass their settings to the box's selection
' methods and return nothing.
Option Explicit On 

Public Class FillRichTextBox

    Private mCurrentRichTextBox As RichTextBoxPrint

    Public Property CurrentRichTextBox() As RichTextBoxPrint
        Get
            Return mCurrentRichTextBox
        End Get
        Set(ByVal Value As RichTextBoxPrint)
            mCurrentRichTextBox = Value
        End Set
    End Property

    Public Function SetCurrentFont(ByVal aFontName As String)
        mCurrentRichTextBox.SetSelectionFont(aFontName)
    End Function

    Public Function SetCurrentFontSize(ByVal aFontSize As Integer)
        mCurrentRichTextBox.SetSelectionFont(CStr(aFontSize))
    End Function

    Public Function SetCurrentFontStyle(ByVal aBoldOn As Boolean, ByVal aItalicOn As Boolean, ByVal aUnderlineOn As Boolean)
        With mCurrentRichTextBox
            .SetSelectionBold(aBoldOn)
            .SetSelectionItalic(aItalicOn)
            .SetSelectionUnderlined(aUnderlineOn)
        End With
    End Function

    Public Sub AddText(ByVal aText As String, Optional ByVal aIncludeNewLine As Boolean = True)
        ' A line break is added by default; pass False to continue on the same line.
        mCurrentRichTextBox.SelectedText = aText & IIf(aIncludeNewLine = True, vbCrLf, "")
    End Sub

    Public Sub AddNewLines(Optional ByVal aNumNewLines As Integer = 1)
        Dim n As Integer

        ' A count of zero or less inserts nothing.
        For n = 1 To aNumNewLines
            mCurrentRichTextBox.SelectedText = vbCrLf
        Next
    End Sub

End Class
