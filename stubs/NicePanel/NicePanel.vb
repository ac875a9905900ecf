' Stand-in for PureComponents.NicePanel, a third-party control that can't be had here: a panel that
' draws its header and footer bands with their texts and holds its child controls between them.
' Only the members that the forms set are here; the style values are kept, the colours and fonts of
' the header and footer styles are used for drawing.
Namespace NicePanel

    Public Enum ImageClipArt
        None
        UserComputer
        Lock1
    End Enum

    Public Enum ContainerImageSize
        Small
    End Enum

    Public Enum BorderStyle
        Flat
    End Enum

    Public Enum CaptionAlign
        Center
    End Enum

    Public Enum FillStyle
        FullRounded
        HorizontalFade
        VerticalFade
    End Enum

    Public Enum Shape
        Rectangle
    End Enum

    Public Enum PanelHeaderSize
        Small
        Normal
    End Enum

    Public Class ContainerImage
        Public Property Alignment As ContentAlignment
        Public Property ClipArt As ImageClipArt
        Public Property Image As Image
        Public Property Size As ContainerImageSize
        Public Property Transparency As Integer
    End Class

    Public Class HeaderImage
        Public Property ClipArt As ImageClipArt
        Public Property Image As Image
    End Class

    Public Class ContainerStyle
        Public Property BackColor As Color = SystemColors.Control
        Public Property BaseColor As Color
        Public Property BorderColor As Color
        Public Property BorderStyle As BorderStyle
        Public Property CaptionAlign As CaptionAlign
        Public Property FadeColor As Color
        Public Property FillStyle As FillStyle
        Public Property FlashItemBackColor As Color
        Public Property FocusItemBackColor As Color
        Public Property Font As Font = Control.DefaultFont
        Public Property ForeColor As Color = SystemColors.ControlText
        Public Property Shape As Shape
    End Class

    Public Class PanelHeaderStyle
        Public Property BackColor As Color = SystemColors.ActiveCaption
        Public Property ButtonColor As Color
        Public Property FadeColor As Color
        Public Property FillStyle As FillStyle
        Public Property FlashBackColor As Color
        Public Property FlashFadeColor As Color
        Public Property FlashForeColor As Color
        Public Property Font As Font = Control.DefaultFont
        Public Property ForeColor As Color = SystemColors.ActiveCaptionText
        Public Property Size As PanelHeaderSize

        ''' <summary>The height of the band: 20 pixels for Small, 26 for Normal.</summary>
        Friend ReadOnly Property Height As Integer
            Get
                Return If(Size = PanelHeaderSize.Small, 20, 26)
            End Get
        End Property
    End Class

    Public Class PanelStyle
        Public Property ContainerStyle As New ContainerStyle
        Public Property HeaderStyle As New PanelHeaderStyle
        Public Property FooterStyle As New PanelHeaderStyle With {.Size = PanelHeaderSize.Small}
    End Class

    Public Class NicePanel
        Inherits Panel

        Private _style As New PanelStyle

        Public Property HeaderText As String = ""
        Public Property FooterText As String = ""
        Public Property HeaderImage As HeaderImage
        Public Property FooterImage As HeaderImage
        Public Property ContainerImage As ContainerImage
        Public Property IsExpanded As Boolean = True
        Public Property OriginalFooterVisible As Boolean = True
        Public Property OriginalHeight As Integer

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Property Style As PanelStyle
            Get
                Return _style
            End Get
            Set(ByVal value As PanelStyle)
                _style = value
                PerformLayout()
                Invalidate()
            End Set
        End Property

        ''' <summary>Child controls are laid out between the header and the footer.</summary>
        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Dim footer As Integer = If(OriginalFooterVisible, _style.FooterStyle.Height, 0)
                Return New Rectangle(0, _style.HeaderStyle.Height, Width, Math.Max(0, Height - _style.HeaderStyle.Height - footer))
            End Get
        End Property

        ''' <summary>
        ''' Paints only flat fills in the back colours and the band texts; the fade and rounded fill
        ''' styles, fade colours, border, shape, button colour and the header, footer and container
        ''' images that the styles and properties hold are not drawn, where the real panel draws
        ''' them.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using back As New SolidBrush(_style.ContainerStyle.BackColor)
                e.Graphics.FillRectangle(back, DisplayRectangle)
            End Using
            DrawBand(e.Graphics, _style.HeaderStyle, HeaderText, 0)
            If OriginalFooterVisible Then DrawBand(e.Graphics, _style.FooterStyle, FooterText, Height - _style.FooterStyle.Height)
        End Sub

        Private Sub DrawBand(ByVal g As Graphics, ByVal bandStyle As PanelHeaderStyle, ByVal text As String, ByVal top As Integer)
            Dim band As New Rectangle(0, top, Width, bandStyle.Height)
            Using back As New SolidBrush(bandStyle.BackColor)
                g.FillRectangle(back, band)
            End Using
            TextRenderer.DrawText(g, text, bandStyle.Font, band, bandStyle.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
        End Sub

    End Class

End Namespace
