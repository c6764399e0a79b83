' Stand-in for Guna.UI.WinForms GunaPanel, GunaLinePanel, GunaElipsePanel, GunaGradientPanel, GunaGroupBox,
' GunaLabel, GunaPictureBox, GunaCirclePictureBox and GunaVScrollBar (Guna UI v1): the WinForms containers,
' label, picture boxes and scroll bar with the edge lines, rounded fills, gradients and header band the screens set.
Namespace Guna.UI.WinForms

    Public Class GunaLabel
        Inherits Label
    End Class

    Public Class GunaVScrollBar
        Inherits VScrollBar
    End Class

    Public Class GunaPanel
        Inherits Panel

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        End Sub
    End Class

    ''' <summary>Panel with solid lines of LineColor along the edges, LineLeft/Top/Right/Bottom pixels wide.</summary>
    Public Class GunaLinePanel
        Inherits GunaPanel

        Public Property LineColor As Color = Color.Black
        Public Property LineStyle As BorderStyle = BorderStyle.None
        Public Property LineLeft As Integer
        Public Property LineTop As Integer
        Public Property LineRight As Integer
        Public Property LineBottom As Integer

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not Usable(LineColor) Then Return
            Dim w = ClientSize.Width, h = ClientSize.Height
            Using b As New SolidBrush(LineColor)
                If LineLeft > 0 Then e.Graphics.FillRectangle(b, 0, 0, LineLeft, h)
                If LineTop > 0 Then e.Graphics.FillRectangle(b, 0, 0, w, LineTop)
                If LineRight > 0 Then e.Graphics.FillRectangle(b, w - LineRight, 0, LineRight, h)
                If LineBottom > 0 Then e.Graphics.FillRectangle(b, 0, h - LineBottom, w, LineBottom)
            End Using
        End Sub
    End Class

    ''' <summary>Panel whose body is a BaseColor fill with corners rounded by Radius.</summary>
    Public Class GunaElipsePanel
        Inherits GunaPanel

        Private _baseColor As Color = Color.White
        Private _radius As Integer = 10

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Property BaseColor As Color
            Get
                Return _baseColor
            End Get
            Set(value As Color)
                _baseColor = value
                Invalidate()
            End Set
        End Property

        Public Property Radius As Integer
            Get
                Return _radius
            End Get
            Set(value As Integer)
                _radius = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            MyBase.OnPaintBackground(e)
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            Using path = RoundRect(New Rectangle(0, 0, Width - 1, Height - 1), _radius), b As New SolidBrush(_baseColor)
                e.Graphics.FillPath(b, path)
            End Using
        End Sub
    End Class

    ''' <summary>Panel painted with a diagonal gradient through GradientColor1..4.</summary>
    Public Class GunaGradientPanel
        Inherits GunaPanel

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property GradientColor1 As Color = Color.White
        Public Property GradientColor2 As Color = Color.White
        Public Property GradientColor3 As Color = Color.White
        Public Property GradientColor4 As Color = Color.White

        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            MyBase.OnPaintBackground(e)
            If Width < 1 OrElse Height < 1 Then Return
            Using b As New LinearGradientBrush(ClientRectangle, GradientColor1, GradientColor4, 45.0F)
                b.InterpolationColors = New ColorBlend() With {
                    .Colors = {GradientColor1, GradientColor2, GradientColor3, GradientColor4},
                    .Positions = {0.0F, 1 / 3.0F, 2 / 3.0F, 1.0F}}
                e.Graphics.FillRectangle(b, ClientRectangle)
            End Using
        End Sub
    End Class

    ''' <summary>Rounded BaseColor box with a BorderColor outline, a LineColor header band LineTop pixels high
    ''' and its Text drawn at TextLocation.</summary>
    Public Class GunaGroupBox
        Inherits GunaElipsePanel

        Public Property BorderColor As Color = Color.Gainsboro
        Public Property LineColor As Color = Color.Gainsboro
        Public Property LineTop As Integer = 25
        Public Property TextLocation As New Point(10, 8)

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            Invalidate()
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            MyBase.OnPaintBackground(e)
            Dim g = e.Graphics
            Using path = RoundRect(New Rectangle(0, 0, Width - 1, Height - 1), Radius)
                If LineTop > 0 AndAlso Usable(LineColor) Then
                    Dim clip = g.Clip
                    g.SetClip(path, CombineMode.Intersect)
                    Using b As New SolidBrush(LineColor)
                        g.FillRectangle(b, 0, 0, Width, LineTop)
                    End Using
                    g.Clip = clip
                End If
                Using p As New Pen(BorderColor)
                    g.DrawPath(p, path)
                End Using
            End Using
            Using fb As New SolidBrush(ForeColor)
                g.DrawString(Text, Font, fb, TextLocation)
            End Using
        End Sub
    End Class

    ''' <summary>PictureBox on a BaseColor background.</summary>
    Public Class GunaPictureBox
        Inherits PictureBox

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public Property BaseColor As Color
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property
    End Class

    ''' <summary>PictureBox cut to a circle, on BaseColor.</summary>
    Public Class GunaCirclePictureBox
        Inherits GunaPictureBox

        ''' <summary>
        ''' This flag is stored but never read in this stub: the circular Region is applied on every
        ''' resize whatever it holds, unlike the Guna control, where it changes how the background
        ''' outside the circle is drawn.
        ''' </summary>
        Public Property UseTransfarantBackground As Boolean

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            Using p As New GraphicsPath()
                p.AddEllipse(0, 0, Math.Max(1, Width), Math.Max(1, Height))
                Region = New Region(p)
            End Using
            MyBase.OnSizeChanged(e)
        End Sub
    End Class

End Namespace
