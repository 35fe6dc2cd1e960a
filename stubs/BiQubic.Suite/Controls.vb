' Stand-in for the maker's suite library: the two controls that Fragger's main form places,
' with the members its designer sets, written from that designer code.
Namespace Controls
''' <summary>
''' A header panel: a three-colour gradient with an image, a bold title and a body text.
''' </summary>
Public Class GradientPanel
    Inherits Panel

    Public Enum BorderFlags
        None
    End Enum

    Public Enum GradientStyle
        SimpleGradient
    End Enum

    Public Property Title As String = ""
    Public Property Body As String = ""
    Public Property TitleFont As Font = New Font("Arial", 11.25!, FontStyle.Bold)
    Public Property TextColor As Color = Color.Black
    Public Property TitleBodyOffsetX As Integer
    Public Property TitleBodyOffsetY As Integer
    Public Property Image As Image
    Public Property ImageOffsetX As Integer
    Public Property ImageOffsetY As Integer
    Public Property LeftColor As Color = SystemColors.Control
    Public Property MiddleColor As Color = SystemColors.AppWorkspace
    Public Property RightColor As Color = SystemColors.Control
    Public Property GradientDirection As LinearGradientMode = LinearGradientMode.Horizontal
    Public Property DisplayBottomBorder As Boolean
    Public Property BorderColor As Color = Color.Black
    Public Property BorderHighlight As Color
    Public Property BorderLowlight As Color
    Public Shadows Property BorderStyle As BorderFlags
    Public Property PanelStyle As GradientStyle
    Public Property Text3D As Boolean
    Public Property TextString As String = ""
    Public Property HorizontalAlignment As StringAlignment
    Public Property VerticalAlignment As StringAlignment
    Public Property TextRenderingHint As System.Drawing.Text.TextRenderingHint

    Public Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        If Width > 0 AndAlso Height > 0 Then
            Using brush As New LinearGradientBrush(ClientRectangle, LeftColor, RightColor, GradientDirection)
                Dim blend As New ColorBlend(3)
                blend.Colors = New Color() {LeftColor, MiddleColor, RightColor}
                blend.Positions = New Single() {0, 0.5!, 1}
                brush.InterpolationColors = blend
                g.FillRectangle(brush, ClientRectangle)
            End Using
        End If
        If Image IsNot Nothing Then g.DrawImage(Image, ImageOffsetX, ImageOffsetY, Image.Width, Image.Height)

        g.TextRenderingHint = TextRenderingHint
        Dim textArea As New RectangleF(TitleBodyOffsetX, TitleBodyOffsetY, Width - TitleBodyOffsetX - 4, Height - TitleBodyOffsetY)
        Using brush As New SolidBrush(TextColor)
            g.DrawString(Title, TitleFont, brush, textArea)
            Dim titleHeight As Single = g.MeasureString(Title, TitleFont).Height
            textArea.Y += titleHeight
            textArea.Height -= titleHeight
            g.DrawString(Body, Font, brush, textArea)
        End Using

        If DisplayBottomBorder Then
            Using pen As New Pen(BorderColor)
                g.DrawLine(pen, 0, Height - 1, Width, Height - 1)
            End Using
        End If
        MyBase.OnPaint(e)
    End Sub
End Class

''' <summary>
''' A two-tone etched line through the middle of the control, along its longer side.
''' </summary>
Public Class Seperator
    Inherits Control

    Public Enum AlignmentFlag
        Forward
        Reverse
    End Enum

    Public Enum StyleFlag
        ToneAlternate
    End Enum

    Public Property Alignment As AlignmentFlag
    Public Property SeperatorStyle As StyleFlag
    Public Property TextString As String

    Public Sub New()
        SetStyle(ControlStyles.ResizeRedraw, True)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If Width >= Height Then
            Dim y As Integer = Height \ 2 - 1
            e.Graphics.DrawLine(SystemPens.ControlDark, 0, y, Width, y)
            e.Graphics.DrawLine(SystemPens.ControlLightLight, 0, y + 1, Width, y + 1)
        Else
            Dim x As Integer = Width \ 2 - 1
            e.Graphics.DrawLine(SystemPens.ControlDark, x, 0, x, Height)
            e.Graphics.DrawLine(SystemPens.ControlLightLight, x + 1, 0, x + 1, Height)
        End If
        MyBase.OnPaint(e)
    End Sub
End Class
End Namespace
