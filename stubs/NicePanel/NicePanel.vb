' Stand-in for the PureComponents NicePanel control: a container panel painted with the
' gradient and border of its ContainerStyle. Header and footer settings are kept as set.
Imports System.Drawing.Drawing2D

Namespace PureComponents.NicePanel

    Public Enum ImageClipArt
        None
        Blank
        BlueOrb
        Custom
        File_Open
        Gradient5
        Identification
        Key
        NI
        NoArt
        P2
        SecurityLock
        User
        Window_Document
    End Enum

    Public Enum ContainerImageSize
        Normal
        Custom
        Fit
        Original
        Small
    End Enum

    Public Enum BorderStyle
        None
        FixedSingle
        Rectangle
        RoundedFlat
        [Single]
        Solid
    End Enum

    Public Enum CaptionAlign
        Left
        Bottom
        Center
        Near
    End Enum

    Public Enum FillStyle
        Solid
        BottomToTop
        Centered
        DiagonalBackward
        DiagonalForward
        Fill
        ForwardDiagonal
        Gradient
        GradientDown
        GradientRight
        Gradient_Center
        Horizontal
        HorizontalFading
        HorizontalGradient
        HorizontallyRaised
        LightUpwardDiagonal
        Shade_Vertical
        TopToBottom
        Vertical
        VerticalFade
        VerticalFading
        VerticalGradient
        VerticallyRaised
    End Enum

    Public Enum Shape
        [Default]
        Distort
        Rectangle
        Rectangular
        RoundBorder
        RoundRect
        Square
    End Enum

    Public Enum PanelHeaderSize
        Normal
        Custom
        Large
        Medium
        Small
        Standard
    End Enum

    Public Class HeaderImage
        Public Property ClipArt As ImageClipArt
        Public Property Image As Image
    End Class

    Public Class ContainerImage
        Public Property Alignment As ContentAlignment
        Public Property ClipArt As ImageClipArt
        Public Property Image As Image
        Public Property Size As ContainerImageSize
        Public Property Transparency As Integer
    End Class

    Public Class ContainerStyle
        Public Property BackColor As Color = SystemColors.Control
        Public Property BaseColor As Color
        Public Property BorderColor As Color = SystemColors.ControlDark
        Public Property BorderStyle As BorderStyle
        Public Property CaptionAlign As CaptionAlign
        Public Property FadeColor As Color = SystemColors.Control
        Public Property FillStyle As FillStyle
        Public Property FlashItemBackColor As Color
        Public Property FocusItemBackColor As Color
        Public Property Font As Font
        Public Property ForeColor As Color
        Public Property Shape As Shape
    End Class

    Public Class PanelHeaderStyle
        Public Property BackColor As Color
        Public Property ButtonColor As Color
        Public Property FadeColor As Color
        Public Property FillStyle As FillStyle
        Public Property FlashBackColor As Color
        Public Property FlashFadeColor As Color
        Public Property FlashForeColor As Color
        Public Property Font As Font
        Public Property ForeColor As Color
        Public Property Size As PanelHeaderSize
    End Class

    Public Class PanelStyle
        Public Property ContainerStyle As New ContainerStyle
        Public Property FooterStyle As New PanelHeaderStyle
        Public Property HeaderStyle As New PanelHeaderStyle
    End Class

    ''' <summary>
    ''' Unlike the PureComponents control, which draws its header and footer bars with their text
    ''' and images, this stub paints none of HeaderText, FooterText, HeaderImage, FooterImage or
    ''' ContainerImage. It only fills the background and draws the border from Style.ContainerStyle,
    ''' and settings such as IsExpanded and Resizable are kept without any effect.
    ''' </summary>
    Public Class NicePanel
        Inherits Panel

        Public Property ContainerImage As New ContainerImage
        Public Property FooterImage As New HeaderImage
        Public Property HeaderImage As New HeaderImage
        Public Property FooterText As String = ""
        Public Property HeaderText As String = ""
        Public Property FooterVisible As Boolean
        Public Property HeaderVisible As Boolean
        Public Property OriginalFooterVisible As Boolean
        Public Property OriginalHeight As Integer
        Public Property IsExpanded As Boolean = True
        Public Property Resizable As Boolean
        Public Property Style As New PanelStyle

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        ' Fills the panel from BackColor to FadeColor (solid for the Solid and Fill styles) and
        ' draws the border unless BorderStyle is None.
        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            Dim cs As ContainerStyle = Style.ContainerStyle
            Dim area As Rectangle = ClientRectangle
            If area.Width <= 0 OrElse area.Height <= 0 Then Return
            If cs.FillStyle = FillStyle.Solid OrElse cs.FillStyle = FillStyle.Fill Then
                Using b As New SolidBrush(cs.BackColor)
                    e.Graphics.FillRectangle(b, area)
                End Using
            Else
                Using b As New LinearGradientBrush(area, cs.BackColor, cs.FadeColor, FillAngle(cs.FillStyle))
                    e.Graphics.FillRectangle(b, area)
                End Using
            End If
            If cs.BorderStyle <> PureComponents.NicePanel.BorderStyle.None Then
                Using p As New Pen(cs.BorderColor)
                    e.Graphics.DrawRectangle(p, 0, 0, area.Width - 1, area.Height - 1)
                End Using
            End If
        End Sub

        Private Shared Function FillAngle(ByVal style As FillStyle) As Single
            Select Case style
                Case FillStyle.Horizontal, FillStyle.HorizontalFading, FillStyle.HorizontalGradient, FillStyle.HorizontallyRaised, FillStyle.GradientRight
                    Return 0
                Case FillStyle.DiagonalForward, FillStyle.ForwardDiagonal, FillStyle.LightUpwardDiagonal
                    Return 45
                Case FillStyle.DiagonalBackward
                    Return 135
                Case FillStyle.BottomToTop
                    Return 270
                Case Else
                    Return 90
            End Select
        End Function

    End Class

End Namespace
