' Part of the Guna UI v1 / v2 stand-ins (compiled into both Guna.UI and Guna.UI2): paints a text box's fill and
' border colour on its parent, just around the box, because a TextBox cannot paint its own border colour;
' and the rounded-rectangle shape they use.
Namespace Guna

    Friend Module Shapes
        ''' <summary>Rectangle outline with rounded corners (plain rectangle when radius is 0).</summary>
        Friend Function RoundRect(r As Rectangle, radius As Integer) As GraphicsPath
            Dim p As New GraphicsPath()
            Dim d = Math.Min(radius * 2, Math.Min(r.Width, r.Height))
            If d <= 1 Then
                p.AddRectangle(r)
                Return p
            End If
            p.AddArc(r.X, r.Y, d, d, 180, 90)
            p.AddArc(r.Right - d, r.Y, d, d, 270, 90)
            p.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
            p.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
            p.CloseFigure()
            Return p
        End Function
    End Module

    Friend Class ParentOutline
        Private ReadOnly _box As Control
        Private ReadOnly _border As Func(Of Color)
        Private ReadOnly _radius As Func(Of Integer)
        Private _parent As Control

        Friend Sub New(box As Control, border As Func(Of Color), radius As Func(Of Integer))
            _box = box
            _border = border
            _radius = radius
            AddHandler box.ParentChanged, AddressOf Attach
            AddHandler box.Move, Sub() _parent?.Invalidate()
            AddHandler box.Resize, Sub() _parent?.Invalidate()
            AddHandler box.VisibleChanged, Sub() _parent?.Invalidate()
            AddHandler box.Enter, AddressOf Redraw
            AddHandler box.Leave, AddressOf Redraw
            AddHandler box.MouseEnter, AddressOf Redraw
            AddHandler box.MouseLeave, AddressOf Redraw
            AddHandler box.EnabledChanged, AddressOf Redraw
            AddHandler box.BackColorChanged, AddressOf Redraw
        End Sub

        Friend Sub Redraw()
            _parent?.Invalidate(Rectangle.Inflate(_box.Bounds, 4, 4))
        End Sub

        Private Sub Attach()
            If _parent IsNot Nothing Then RemoveHandler _parent.Paint, AddressOf Paint
            _parent = _box.Parent
            If _parent IsNot Nothing Then AddHandler _parent.Paint, AddressOf Paint
        End Sub

        Private Sub Paint(sender As Object, e As PaintEventArgs)
            If Not _box.Visible Then Return
            Dim r = Rectangle.Inflate(_box.Bounds, 3, 3)
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            Using path = RoundRect(r, _radius()), b As New SolidBrush(_box.BackColor), p As New Pen(_border())
                e.Graphics.FillPath(b, path)
                e.Graphics.DrawPath(p, path)
            End Using
        End Sub
    End Class

End Namespace
