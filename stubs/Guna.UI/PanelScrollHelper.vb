' Stand-in for Guna.UI.Lib.ScrollBar.PanelScrollHelper (Guna UI v1): puts a GunaVScrollBar on the right edge of a
' panel and scrolls the panel's child controls up and down with it (and with the mouse wheel).
Imports Guna.UI.WinForms

Namespace Guna.UI.Lib.ScrollBar

    Public Class PanelScrollHelper
        Private ReadOnly _panel As Panel
        Private ReadOnly _bar As GunaVScrollBar
        Private ReadOnly _autoHide As Boolean
        Private _offset As Integer
        Private _moving As Boolean

        ''' <param name="autoHide">hide the bar while everything fits in the panel</param>
        Public Sub New(panel As Panel, scrollBar As GunaVScrollBar, autoHide As Boolean)
            _panel = panel
            _bar = scrollBar
            _autoHide = autoHide
            _bar.Dock = DockStyle.Right
            _bar.SmallChange = 20
            If _bar.Parent IsNot _panel Then _panel.Controls.Add(_bar)
            AddHandler _bar.ValueChanged, Sub() ScrollTo(_bar.Value)
            AddHandler _panel.ControlAdded, AddressOf ChildAdded
            AddHandler _panel.ControlRemoved, Sub() UpdateScrollBar()
            AddHandler _panel.Resize, Sub() UpdateScrollBar()
            AddHandler _panel.MouseWheel, Sub(s, e) _bar.Value = Math.Max(0, Math.Min(MaxValue(), _bar.Value - e.Delta \ 120 * _bar.SmallChange))
            UpdateScrollBar()
        End Sub

        Private Function MaxValue() As Integer
            Return Math.Max(0, _bar.Maximum - _bar.LargeChange + 1)
        End Function

        Private Sub ChildAdded(sender As Object, e As ControlEventArgs)
            ' A child placed at content coordinates is shown shifted by the current scroll offset.
            If e.Control IsNot _bar AndAlso Not _moving Then e.Control.Top -= _offset
            UpdateScrollBar()
        End Sub

        Private Sub ScrollTo(value As Integer)
            Dim delta = value - _offset
            If delta = 0 Then Return
            _moving = True
            _panel.SuspendLayout()
            For Each c As Control In _panel.Controls
                If c IsNot _bar Then c.Top -= delta
            Next
            _panel.ResumeLayout()
            _moving = False
            _offset = value
            _panel.Invalidate()
        End Sub

        ''' <summary>Fits the bar's range to the height of the panel's content.</summary>
        Public Sub UpdateScrollBar()
            Dim content = 0
            For Each c As Control In _panel.Controls
                If c IsNot _bar Then content = Math.Max(content, c.Bottom + _offset)
            Next
            Dim view = Math.Max(1, _panel.ClientSize.Height)
            If content <= view Then
                ScrollTo(0)
                _bar.Value = 0
                _bar.Visible = Not _autoHide
                _bar.Enabled = False
                Return
            End If
            _bar.Minimum = 0
            _bar.Maximum = content + 10
            _bar.LargeChange = view
            _bar.Enabled = True
            _bar.Visible = True
            If _bar.Value > MaxValue() Then _bar.Value = MaxValue()
            _bar.BringToFront()
        End Sub
    End Class

End Namespace
