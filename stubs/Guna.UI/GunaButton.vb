' Stand-in for Guna.UI.WinForms.GunaButton (Guna UI v1): a Button painted with base, border, hover,
' pressed and focus colours, a rounded outline and a sized image; plus the colour helpers the other v1 stand-ins share.
Namespace Guna.UI.WinForms

    Friend Module GunaDraw
        ''' <summary>The first opaque background colour from the control up through its parents
        ''' (a rounded panel parent counts with its BaseColor).</summary>
        Friend Function SolidBack(c As Control) As Color
            While c IsNot Nothing
                If c.BackColor.A = 255 Then Return c.BackColor
                Dim ep = TryCast(c.Parent, GunaElipsePanel)
                If ep IsNot Nothing AndAlso ep.BaseColor.A = 255 Then Return ep.BaseColor
                c = c.Parent
            End While
            Return SystemColors.Control
        End Function

        Friend Function Usable(c As Color) As Boolean
            Return Not c.IsEmpty AndAlso c.A > 0
        End Function
    End Module

    Public Class GunaButton
        Inherits Button

        Private _baseColor As Color = Color.FromArgb(100, 88, 255)
        Private _borderColor As Color = Color.Black
        Private _borderSize As Integer
        Private _radius As Integer
        Private _textAlign As HorizontalAlignment = HorizontalAlignment.Left
        Private _imageAlign As HorizontalAlignment = HorizontalAlignment.Left
        Private _imageSize As New Size(20, 20)
        Private _hover, _pressed As Boolean

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
            ForeColor = Color.White
        End Sub

        Public Property OnHoverBaseColor As Color = Color.FromArgb(151, 143, 255)
        Public Property OnHoverForeColor As Color = Color.White
        Public Property OnHoverBorderColor As Color = Color.Black
        Public Property OnHoverImage As Image
        Public Property OnPressedColor As Color = Color.Black
        Public Property FocusedColor As Color = Color.Empty
        ''' <summary>
        ''' Animated and both speeds are stored but never read here. Hover, pressed and focus
        ''' colours switch at once on repaint, unlike Guna UI, which fades between them when
        ''' Animated is set.
        ''' </summary>
        Public Property Animated As Boolean
        Public Property AnimationSpeed As Single = 0.03F
        Public Property AnimationHoverSpeed As Single = 0.07F
        Public Property TextOffsetX As Integer
        Public Property ImageOffsetX As Integer

        Public Property BaseColor As Color
            Get
                Return _baseColor
            End Get
            Set(value As Color)
                _baseColor = value
                Invalidate()
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(value As Color)
                _borderColor = value
                Invalidate()
            End Set
        End Property

        Public Property BorderSize As Integer
            Get
                Return _borderSize
            End Get
            Set(value As Integer)
                _borderSize = value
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

        Public Property ImageSize As Size
            Get
                Return _imageSize
            End Get
            Set(value As Size)
                _imageSize = value
                Invalidate()
            End Set
        End Property

        Public Shadows Property TextAlign As HorizontalAlignment
            Get
                Return _textAlign
            End Get
            Set(value As HorizontalAlignment)
                _textAlign = value
                Invalidate()
            End Set
        End Property

        Public Shadows Property ImageAlign As HorizontalAlignment
            Get
                Return _imageAlign
            End Get
            Set(value As HorizontalAlignment)
                _imageAlign = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            _hover = True
            Invalidate()
            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            _hover = False
            _pressed = False
            Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If e.Button = MouseButtons.Left Then _pressed = True : Invalidate()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            _pressed = False
            Invalidate()
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics
            g.Clear(SolidBack(Me))
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim fill = _baseColor, fore = ForeColor, border = _borderColor
            Dim img = Image
            If Not Enabled Then
                fill = ControlPaint.Light(fill) : fore = SystemColors.GrayText
            ElseIf _pressed AndAlso Usable(OnPressedColor) Then
                fill = OnPressedColor
            ElseIf _hover Then
                fill = OnHoverBaseColor : fore = OnHoverForeColor : border = OnHoverBorderColor
                If OnHoverImage IsNot Nothing Then img = OnHoverImage
            ElseIf Focused AndAlso Usable(FocusedColor) Then
                fill = FocusedColor
            End If
            Dim r As New Rectangle(0, 0, Width - 1, Height - 1)
            Using path = RoundRect(r, _radius), b As New SolidBrush(fill)
                g.FillPath(b, path)
                If _borderSize > 0 Then
                    Using p As New Pen(border, _borderSize)
                        g.DrawPath(p, path)
                    End Using
                End If
            End Using
            ' Image and text laid out on one line, left / centre / right as aligned.
            Dim pad = 10, gap = 5
            Dim ts = g.MeasureString(Text, Font)
            Dim iw = If(img Is Nothing, 0, _imageSize.Width)
            Dim ix As Integer
            Select Case _imageAlign
                Case HorizontalAlignment.Right : ix = Width - pad - iw
                Case HorizontalAlignment.Center : ix = CInt((Width - iw - If(Text = "", 0, ts.Width + gap)) / 2)
                Case Else : ix = pad
            End Select
            ix += ImageOffsetX
            If img IsNot Nothing Then g.DrawImage(img, New Rectangle(ix, (Height - _imageSize.Height) \ 2, iw, _imageSize.Height))
            Dim textLeft = pad, textRight = Width - pad
            If img IsNot Nothing Then
                If _imageAlign = HorizontalAlignment.Right Then textRight = ix - gap Else textLeft = ix + iw + gap
            End If
            Dim tr As New RectangleF(textLeft + TextOffsetX, 0, Math.Max(1, textRight - textLeft), Height)
            Using sf As New StringFormat() With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter},
                  fb As New SolidBrush(fore)
                sf.Alignment = If(_textAlign = HorizontalAlignment.Center, StringAlignment.Center,
                               If(_textAlign = HorizontalAlignment.Right, StringAlignment.Far, StringAlignment.Near))
                g.DrawString(Text, Font, fb, tr, sf)
            End Using
        End Sub
    End Class

End Namespace
