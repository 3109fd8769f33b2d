' STAND-IN: PureComponents NicePanel, a bought control that cannot be had here. A Panel with the
' members that the program's forms use: it draws its header and footer bars with their text, and
' fills itself with the colours of its style. It collapses to its header when IsExpanded is False.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace PureComponents.NicePanel

    Public Enum BorderStyle
        None
        Flat3D
        Raised3D
    End Enum

    Public Enum CaptionAlign
        Left
        Center
    End Enum

    Public Enum ContainerImageSize
        [Default]
        Small
        Custom
        Inherit
    End Enum

    Public Enum FillStyle
        Solid
        Gradient
        GradientHorizontal
        GradientVertical
        HorizontalGradient
        Horizontalgrad
        VerticalHgrad
        ForwardDiagonal
        DiagonalForward
        BackgoundGradient
        BackgroundGradientInversed
    End Enum

    Public Enum ImageClipArt
        None
        [Default]
        Adressbook
        Chart
        CitrusLeatherSmall16bit
        Document
        Piechart
        ReversePin
        Settings32x32
        Systeminformation
    End Enum

    ''' <summary>
    ''' The height of a header or footer bar, in pixels.
    ''' </summary>
    Public Enum PanelHeaderSize
        [Default] = 20
        Small = 16
        Medium = 20
        Large = 24
        Header = 24
        Footer = 16
    End Enum

    Public Enum Shape
        Rectangle
        RoundedCorners
        RoundedRectangle
    End Enum

    Public Class ContainerImage
        Public Property Alignment() As ContentAlignment
        Public Property ClipArt() As ImageClipArt
        Public Property Image() As Image
        Public Property Size() As ContainerImageSize
        Public Property Transparency() As Integer
    End Class

    Public Class HeaderImage
        Public Property ClipArt() As ImageClipArt
        Public Property Image() As Image
    End Class

    Public Class ContainerStyle
        Public Property BackColor() As Color = SystemColors.Control
        Public Property BaseColor() As Color = Color.Transparent
        Public Property BorderColor() As Color = Color.Black
        Public Property BorderStyle() As BorderStyle = BorderStyle.Flat3D
        Public Property CaptionAlign() As CaptionAlign
        Public Property FadeColor() As Color = SystemColors.Control
        Public Property FillStyle() As FillStyle
        Public Property FlashItemBackColor() As Color
        Public Property FocusItemBackColor() As Color
        Public Property Font() As Font
        Public Property ForeColor() As Color = Color.Black
        Public Property Shape() As Shape
    End Class

    Public Class PanelHeaderStyle
        Public Property BackColor() As Color = SystemColors.ActiveCaption
        Public Property ButtonColor() As Color
        Public Property FadeColor() As Color = SystemColors.ActiveCaption
        Public Property FillStyle() As FillStyle
        Public Property FlashBackColor() As Color
        Public Property FlashFadeColor() As Color
        Public Property FlashForeColor() As Color
        Public Property Font() As Font
        Public Property ForeColor() As Color = SystemColors.ActiveCaptionText
        Public Property Size() As PanelHeaderSize = PanelHeaderSize.Default
    End Class

    Public Class PanelStyle
        Public Property ContainerStyle() As New ContainerStyle
        Public Property HeaderStyle() As New PanelHeaderStyle
        Public Property FooterStyle() As New PanelHeaderStyle
    End Class

    Public Class NicePanel
        Inherits Panel

        Private mStyle As New PanelStyle
        Private mHeaderText As String = ""
        Private mFooterText As String = ""
        Private mHeaderVisible As Boolean = True
        Private mFooterVisible As Boolean = True
        Private mIsExpanded As Boolean = True
        Private mExpandedHeight As Integer

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public Property Style() As PanelStyle
            Get
                Return mStyle
            End Get
            Set(ByVal Value As PanelStyle)
                mStyle = Value
                Invalidate()
            End Set
        End Property

        Public Property HeaderText() As String
            Get
                Return mHeaderText
            End Get
            Set(ByVal Value As String)
                mHeaderText = Value
                Invalidate()
            End Set
        End Property

        Public Property FooterText() As String
            Get
                Return mFooterText
            End Get
            Set(ByVal Value As String)
                mFooterText = Value
                Invalidate()
            End Set
        End Property

        Public Property HeaderVisible() As Boolean
            Get
                Return mHeaderVisible
            End Get
            Set(ByVal Value As Boolean)
                mHeaderVisible = Value
                Invalidate()
            End Set
        End Property

        Public Property FooterVisible() As Boolean
            Get
                Return mFooterVisible
            End Get
            Set(ByVal Value As Boolean)
                mFooterVisible = Value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' False collapses the panel to its header bar; True gives it back its height.
        ''' </summary>
        Public Property IsExpanded() As Boolean
            Get
                Return mIsExpanded
            End Get
            Set(ByVal Value As Boolean)
                If Value = mIsExpanded Then Return
                mIsExpanded = Value
                If Value Then
                    Height = mExpandedHeight
                Else
                    mExpandedHeight = Height
                    Height = BarHeight(mStyle.HeaderStyle)
                End If
            End Set
        End Property

        ''' <summary>
        ''' These properties only store their values: nothing in this stub reads them, so header and
        ''' footer images, the container image, the collapse and context-menu buttons and resizing
        ''' draw or do nothing here.
        ''' </summary>
        Public Property HeaderImage() As HeaderImage
        Public Property FooterImage() As HeaderImage
        Public Property ContainerImage() As ContainerImage
        Public Property CollapseButton() As Boolean
        Public Property ContextMenuButton() As Boolean
        Public Property OriginalFooterVisible() As Boolean
        Public Property OriginalHeight() As Integer
        Public Property Resizable() As Boolean
        Public Property ShowChildFocus() As Boolean

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim lContainer As ContainerStyle = mStyle.ContainerStyle
            FillArea(e.Graphics, ClientRectangle, lContainer.BackColor, lContainer.FadeColor, lContainer.FillStyle)
            If mHeaderVisible Then
                DrawBar(e.Graphics, mStyle.HeaderStyle, mHeaderText, 0)
            End If
            If mFooterVisible AndAlso mIsExpanded Then
                DrawBar(e.Graphics, mStyle.FooterStyle, mFooterText, ClientSize.Height - BarHeight(mStyle.FooterStyle))
            End If
            ' Every border style other than None, Raised3D included, gives the same one-pixel line
            ' in BorderColor, and the container's Shape is never read, so corners are always
            ' square in this stub.
            If lContainer.BorderStyle <> BorderStyle.None Then
                Using lPen As New Pen(lContainer.BorderColor)
                    e.Graphics.DrawRectangle(lPen, 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
                End Using
            End If
            MyBase.OnPaint(e)
        End Sub

        Private Sub DrawBar(ByVal aGraphics As Graphics, ByVal aStyle As PanelHeaderStyle, ByVal aText As String, ByVal aTop As Integer)
            Dim lBar As New Rectangle(0, aTop, ClientSize.Width, BarHeight(aStyle))
            FillArea(aGraphics, lBar, aStyle.BackColor, aStyle.FadeColor, aStyle.FillStyle)
            Dim lFlags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis
            If mStyle.ContainerStyle.CaptionAlign = CaptionAlign.Center Then lFlags = lFlags Or TextFormatFlags.HorizontalCenter
            TextRenderer.DrawText(aGraphics, aText, If(aStyle.Font, Font), lBar, aStyle.ForeColor, lFlags)
        End Sub

        Private Shared Function BarHeight(ByVal aStyle As PanelHeaderStyle) As Integer
            Return CInt(aStyle.Size)
        End Function

        Private Shared Sub FillArea(ByVal aGraphics As Graphics, ByVal aArea As Rectangle, ByVal aBackColor As Color, ByVal aFadeColor As Color, ByVal aFillStyle As FillStyle)
            If aArea.Width <= 0 OrElse aArea.Height <= 0 Then Return
            If aFillStyle = FillStyle.Solid Then
                Using lBrush As New SolidBrush(aBackColor)
                    aGraphics.FillRectangle(lBrush, aArea)
                End Using
            Else
                Dim lMode As LinearGradientMode = LinearGradientMode.Vertical
                ' Fill styles not named below, such as the background gradients and VerticalHgrad,
                ' fall back to a vertical gradient from the back colour to the fade colour.
                Select Case aFillStyle
                    Case FillStyle.GradientHorizontal, FillStyle.HorizontalGradient, FillStyle.Horizontalgrad
                        lMode = LinearGradientMode.Horizontal
                    Case FillStyle.ForwardDiagonal, FillStyle.DiagonalForward
                        lMode = LinearGradientMode.ForwardDiagonal
                End Select
                Using lBrush As New LinearGradientBrush(aArea, aBackColor, aFadeColor, lMode)
                    aGraphics.FillRectangle(lBrush, aArea)
                End Using
            End If
        End Sub

    End Class

End Namespace
