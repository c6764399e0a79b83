' Stand-in for Guna.UI2.WinForms Guna2TextBox, Guna2ComboBox, Guna2ProgressBar and Guna.UI2.WinForms.Suite.PictureBox
' (Guna UI v2): WinForms controls with the fill / border / hover / focused / disabled colours, placeholder text and
' state objects the screens set.
Namespace Guna.UI2.WinForms

    ''' <summary>Colours a control takes in one state (hovered, focused, disabled).</summary>
    Public Class Guna2State
        Public Property Parent As Control
        Public Property BorderColor As Color = Color.Empty
        Public Property FillColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property PlaceholderForeColor As Color = Color.Empty
    End Class

    ''' <summary>Decoration settings (shadow, item list look) tied to their control.</summary>
    Public Class Guna2Decoration
        Public Property Parent As Control
    End Class

    ''' <summary>TextBox filled with FillColor and outlined on its parent with BorderColor (HoverState /
    ''' FocusedState / DisabledState colours in those states); PlaceholderText is shown while it is empty.</summary>
    Public Class Guna2TextBox
        Inherits TextBox

        Private _fillColor As Color = Color.White
        Private _normalFore As Color
        Private _placeholderText As String = ""
        Private ReadOnly _outline As ParentOutline

        Public Sub New()
            BorderStyle = BorderStyle.None
            MyBase.BackColor = _fillColor
            _outline = New ParentOutline(Me, AddressOf CurrentBorder, Function() 0)
        End Sub

        Public Property BorderColor As Color = Color.FromArgb(213, 218, 223)
        Public ReadOnly Property DisabledState As New Guna2State()
        Public ReadOnly Property HoverState As New Guna2State()
        Public ReadOnly Property FocusedState As New Guna2State()
        Public ReadOnly Property ShadowDecoration As New Guna2Decoration()

        ''' <summary>The text the box starts with.</summary>
        Public Property DefaultText As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property

        Public Property PlaceholderText As String
            Get
                Return _placeholderText
            End Get
            Set(value As String)
                _placeholderText = If(value, "")
                Invalidate()
            End Set
        End Property

        Public Property FillColor As Color
            Get
                Return _fillColor
            End Get
            Set(value As Color)
                _fillColor = value
                ApplyColors()
            End Set
        End Property

        ''' <summary>A TextBox cannot show a transparent colour, so that one is kept out.</summary>
        Public Overrides Property BackColor As Color
            Get
                Return MyBase.BackColor
            End Get
            Set(value As Color)
                If value.A = 255 Then MyBase.BackColor = value
            End Set
        End Property

        Private Shared Function Pick(state As Color, normal As Color) As Color
            Return If(state.IsEmpty OrElse state.A = 0, normal, state)
        End Function

        Private Sub ApplyColors()
            Dim fill = If(Enabled, _fillColor, Pick(DisabledState.FillColor, _fillColor))
            If fill.A = 255 Then MyBase.BackColor = fill
            Invalidate()
        End Sub

        ''' <summary>After the box paints itself, an empty box gets its PlaceholderText drawn over it (never put into Text).</summary>
        Protected Overrides Sub WndProc(ByRef m As Message)
            MyBase.WndProc(m)
            If m.Msg <> &HF OrElse TextLength > 0 OrElse _placeholderText = "" OrElse Not IsHandleCreated Then Return
            Using g = CreateGraphics(), fb As New SolidBrush(If(Enabled, Color.Gray, Pick(DisabledState.PlaceholderForeColor, Color.Gray))),
                  sf As New StringFormat() With {.LineAlignment = StringAlignment.Center, .FormatFlags = StringFormatFlags.NoWrap}
                sf.Alignment = If(TextAlign = HorizontalAlignment.Right, StringAlignment.Far,
                               If(TextAlign = HorizontalAlignment.Center, StringAlignment.Center, StringAlignment.Near))
                g.DrawString(_placeholderText, Font, fb, New RectangleF(2, 0, ClientSize.Width - 4, ClientSize.Height), sf)
            End Using
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            If TextLength <= 1 Then Invalidate()
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            If Enabled Then
                If Not _normalFore.IsEmpty Then ForeColor = _normalFore
            Else
                _normalFore = ForeColor
                If Not DisabledState.ForeColor.IsEmpty Then ForeColor = DisabledState.ForeColor
            End If
            ApplyColors()
            MyBase.OnEnabledChanged(e)
        End Sub

        Private Function CurrentBorder() As Color
            If Not Enabled Then Return Pick(DisabledState.BorderColor, BorderColor)
            If Focused Then Return Pick(FocusedState.BorderColor, BorderColor)
            If ClientRectangle.Contains(PointToClient(Cursor.Position)) Then Return Pick(HoverState.BorderColor, BorderColor)
            Return BorderColor
        End Function
    End Class

    ''' <summary>ComboBox that draws its own items (selected item in the highlight colours).</summary>
    Public Class Guna2ComboBox
        Inherits ComboBox

        Public Property FocusedColor As Color = Color.Empty
        Public ReadOnly Property FocusedState As New Guna2State()
        Public ReadOnly Property HoverState As New Guna2State()
        Public ReadOnly Property ItemsAppearance As New Guna2Decoration()
        Public ReadOnly Property ShadowDecoration As New Guna2Decoration()

        ''' <summary>A ComboBox cannot show a transparent colour, so that one is kept out.</summary>
        Public Overrides Property BackColor As Color
            Get
                Return MyBase.BackColor
            End Get
            Set(value As Color)
                If value.A = 255 Then MyBase.BackColor = value
            End Set
        End Property

        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index >= 0 Then
                Dim sf As New StringFormat() With {.LineAlignment = StringAlignment.Center}
                Using fb As New SolidBrush(e.ForeColor)
                    e.Graphics.DrawString(GetItemText(Items(e.Index)), Font, fb, e.Bounds, sf)
                End Using
            End If
            MyBase.OnDrawItem(e)
        End Sub
    End Class

    ''' <summary>ProgressBar; the gradient direction and text rendering hint are kept.</summary>
    Public Class Guna2ProgressBar
        Inherits ProgressBar

        Public Property GradientMode As LinearGradientMode = LinearGradientMode.Horizontal
        Public Property TextRenderingHint As System.Drawing.Text.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
        Public ReadOnly Property ShadowDecoration As New Guna2Decoration()
    End Class

End Namespace

Namespace Guna.UI2.WinForms.Suite

    Public Class PictureBox
        Inherits System.Windows.Forms.PictureBox
    End Class

End Namespace
