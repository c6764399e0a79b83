' Stand-in for Guna.UI.WinForms.GunaTextBox, GunaComboBox and GunaRadioButton (Guna UI v1): the WinForms
' input controls coloured from the base / border / focus / hover-item / checked colours the screens set.
Namespace Guna.UI.WinForms

    ''' <summary>TextBox filled with BaseColor (FocusedBaseColor / FocusedForeColor while focused) and
    ''' outlined on its parent with BorderColor (FocusedBorderColor while focused).</summary>
    Public Class GunaTextBox
        Inherits TextBox

        Private _baseColor As Color = Color.White
        Private _normalFore As Color
        Private ReadOnly _outline As ParentOutline

        Public Sub New()
            BorderStyle = BorderStyle.None
            MyBase.BackColor = _baseColor
            _outline = New ParentOutline(Me, Function() If(Focused, FocusedBorderColor, BorderColor), Function() Radius)
        End Sub

        Public Property BorderColor As Color = Color.Silver
        Public Property Radius As Integer
        Public Property FocusedBaseColor As Color = Color.White
        Public Property FocusedBorderColor As Color = Color.FromArgb(100, 88, 255)
        Public Property FocusedForeColor As Color = SystemColors.ControlText

        Public Property BaseColor As Color
            Get
                Return _baseColor
            End Get
            Set(value As Color)
                _baseColor = value
                If Not Focused AndAlso Usable(value) Then MyBase.BackColor = value
            End Set
        End Property

        ''' <summary>The area behind the box; a TextBox cannot show a transparent colour, so that one is kept out.</summary>
        Public Overrides Property BackColor As Color
            Get
                Return MyBase.BackColor
            End Get
            Set(value As Color)
                If value.A = 255 Then MyBase.BackColor = value
            End Set
        End Property

        Protected Overrides Sub OnEnter(e As EventArgs)
            _normalFore = ForeColor
            If Usable(FocusedBaseColor) Then MyBase.BackColor = FocusedBaseColor
            If Not FocusedForeColor.IsEmpty Then ForeColor = FocusedForeColor
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            If Usable(_baseColor) Then MyBase.BackColor = _baseColor
            If Not _normalFore.IsEmpty Then ForeColor = _normalFore
            MyBase.OnLeave(e)
        End Sub
    End Class

    ''' <summary>ComboBox with BaseColor / BorderColor and its own item drawing: the item under the mouse
    ''' (the selected one in the list) in OnHoverItemBaseColor / OnHoverItemForeColor.</summary>
    Public Class GunaComboBox
        Inherits ComboBox

        Private _baseColor As Color = Color.White

        ''' <summary>
        ''' BorderColor is stored but never painted in this stub, so the box keeps the standard
        ''' ComboBox frame, unlike the Guna control, which draws its outline in this colour.
        ''' </summary>
        Public Property BorderColor As Color = Color.Silver
        Public Property FocusedColor As Color = Color.Empty
        Public Property OnHoverItemBaseColor As Color = Color.FromArgb(100, 88, 255)
        Public Property OnHoverItemForeColor As Color = Color.White

        Public Property BaseColor As Color
            Get
                Return _baseColor
            End Get
            Set(value As Color)
                _baseColor = value
                If Usable(value) Then MyBase.BackColor = value
            End Set
        End Property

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
            Dim hot = (e.State And DrawItemState.Selected) = DrawItemState.Selected AndAlso
                      (e.State And DrawItemState.ComboBoxEdit) <> DrawItemState.ComboBoxEdit
            Dim back = If(hot, OnHoverItemBaseColor, If(Focused AndAlso Usable(FocusedColor), FocusedColor, _baseColor))
            If Not Usable(back) Then back = SystemColors.Window
            Using b As New SolidBrush(back)
                e.Graphics.FillRectangle(b, e.Bounds)
            End Using
            If e.Index >= 0 Then
                Dim sf As New StringFormat() With {.LineAlignment = StringAlignment.Center}
                Using fb As New SolidBrush(If(hot, OnHoverItemForeColor, ForeColor))
                    e.Graphics.DrawString(GetItemText(Items(e.Index)), Font, fb, e.Bounds, sf)
                End Using
            End If
            MyBase.OnDrawItem(e)
        End Sub
    End Class

    ''' <summary>RadioButton drawn as a round mark: ring in CheckedOnColor / CheckedOffColor, inside BaseColor,
    ''' or FillColor with a CheckedOnColor dot when checked.</summary>
    Public Class GunaRadioButton
        Inherits RadioButton

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public Property BaseColor As Color = Color.White
        Public Property CheckedOffColor As Color = Color.Gray
        Public Property CheckedOnColor As Color = Color.FromArgb(100, 88, 255)
        Public Property FillColor As Color = Color.White

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics
            g.Clear(SolidBack(Me))
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim d = Math.Min(16, Height - 2)
            Dim rtl = RightToLeft = RightToLeft.Yes
            Dim mark As New Rectangle(If(rtl, Width - d - 2, 1), (Height - d) \ 2, d, d)
            Using b As New SolidBrush(If(Checked, FillColor, BaseColor)),
                  p As New Pen(If(Checked, CheckedOnColor, CheckedOffColor), 2)
                g.FillEllipse(b, mark)
                g.DrawEllipse(p, mark)
            End Using
            If Checked Then
                Using b As New SolidBrush(CheckedOnColor)
                    g.FillEllipse(b, Rectangle.Inflate(mark, -d \ 4, -d \ 4))
                End Using
            End If
            Dim tr As New RectangleF(If(rtl, 0, d + 6), 0, Math.Max(1, Width - d - 6), Height)
            Using sf As New StringFormat() With {.LineAlignment = StringAlignment.Center,
                                                 .Alignment = If(rtl, StringAlignment.Far, StringAlignment.Near)},
                  fb As New SolidBrush(If(Enabled, ForeColor, SystemColors.GrayText))
                g.DrawString(Text, Font, fb, tr, sf)
            End Using
        End Sub
    End Class

End Namespace
