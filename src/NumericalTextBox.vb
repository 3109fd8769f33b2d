Option Strict On
Option Explicit On 
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class NumericalTextBox
    Inherits System.Windows.Forms.TextBox

    Private mMinValue As Long = 0
    Private mMaxValue As Long = Long.MaxValue
    Private TextBeforeKeyPress As String = ""

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Val reads only the leading number and gives 0 for empty text. An out-of-range value, pasted
    ''' text included, reverts to the text saved at the last key press. A value below the minimum
    ''' counts only once it has as many characters as the minimum, so that it can be typed digit by
    ''' digit.
    ''' </summary>
    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        If (Val(Text) < mMinValue And Text.Length >= CStr(mMinValue).Length) Or Val(Text) > mMaxValue Then
            Text = TextBeforeKeyPress
        End If
        MyBase.OnTextChanged(e)
    End Sub

    Public Sub onKeyPress(ByVal o As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        TextBeforeKeyPress = Text
        ' Only digits, dots and control keys get through; a second dot is not blocked, and Val
        ' stops reading at it.
        If Not Char.IsDigit(e.KeyChar) And Not e.KeyChar = "." And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        ' At MaxLength any typed character clears the box first, so the key starts a new value.
        If Not Char.IsControl(e.KeyChar) AndAlso Text.Length = MaxLength Then Text = String.Empty
    End Sub

    <Browsable(True)> Property MinValue() As Long
        Get
            Return mMinValue
        End Get
        Set(ByVal Value As Long)
            ' A negative minimum is raised to 0.
            mMinValue = Math.Max(0, Value)
        End Set
    End Property

    <Browsable(True)> Property MaxValue() As Long
        Get
            Return mMaxValue
        End Get
        Set(ByVal Value As Long)
            ' The maximum is never below the current minimum, so set MinValue first.
            mMaxValue = Math.Max(mMinValue, Value)
        End Set
    End Property


End Class
