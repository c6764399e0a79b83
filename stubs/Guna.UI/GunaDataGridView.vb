' Stand-in for Guna.UI.WinForms.GunaDataGridView (Guna UI v1): a DataGridView with a preset Theme and a
' ThemeStyle object tree whose values are the grid's own header / row / alternating-row styles, heights and colours
' (column headers drawn in the theme colours, so the system header look is off).
Namespace Guna.UI.WinForms

    ''' <summary>
    ''' This stub has only two presets, while the Guna enum offers many named colour themes, so code
    ''' that uses another preset name will not compile against it.
    ''' </summary>
    Public Enum GunaDataGridViewPresetThemes
        [Default] = 0
        Guna = 1
    End Enum

    Public Class GunaDataGridView
        Inherits DataGridView

        Private _theme As GunaDataGridViewPresetThemes = GunaDataGridViewPresetThemes.Default

        Public Sub New()
            ThemeStyle = New GunaDataGridViewThemeStyle(Me)
            EnableHeadersVisualStyles = False
        End Sub

        Public ReadOnly Property ThemeStyle As GunaDataGridViewThemeStyle

        ''' <summary>Setting a preset fills ThemeStyle with that preset's colours.</summary>
        Public Property Theme As GunaDataGridViewPresetThemes
            Get
                Return _theme
            End Get
            Set(value As GunaDataGridViewPresetThemes)
                _theme = value
                If value = GunaDataGridViewPresetThemes.Guna Then
                    Preset(Color.White, Color.FromArgb(231, 229, 255), Color.FromArgb(100, 88, 255), Color.White, Color.White,
                           Color.FromArgb(71, 69, 94), Color.FromArgb(231, 229, 255), Color.FromArgb(71, 69, 94))
                Else
                    Preset(SystemColors.AppWorkspace, SystemColors.ControlDark, SystemColors.Control, SystemColors.WindowText,
                           SystemColors.Window, SystemColors.ControlText, SystemColors.Highlight, SystemColors.HighlightText)
                End If
            End Set
        End Property

        Private Sub Preset(back As Color, lines As Color, head As Color, headFore As Color, row As Color, rowFore As Color, sel As Color, selFore As Color)
            ThemeStyle.BackColor = back
            ThemeStyle.GridColor = lines
            ThemeStyle.HeaderStyle.BackColor = head
            ThemeStyle.HeaderStyle.ForeColor = headFore
            ThemeStyle.RowsStyle.BackColor = row
            ThemeStyle.RowsStyle.ForeColor = rowFore
            ThemeStyle.RowsStyle.SelectionBackColor = sel
            ThemeStyle.RowsStyle.SelectionForeColor = selFore
            ThemeStyle.AlternatingRowsStyle.BackColor = row
        End Sub
    End Class

    ''' <summary>The grid's look as one object: every value is read from and written to the grid itself.</summary>
    Public Class GunaDataGridViewThemeStyle
        Private ReadOnly _grid As DataGridView

        Friend Sub New(grid As DataGridView)
            _grid = grid
        End Sub

        ''' <summary>The grid's column-header style (installed as ColumnHeadersDefaultCellStyle when first used).</summary>
        Public ReadOnly Property HeaderStyle As GunaDataGridViewHeaderStyle
            Get
                Dim s = TryCast(_grid.ColumnHeadersDefaultCellStyle, GunaDataGridViewHeaderStyle)
                If s Is Nothing Then
                    s = New GunaDataGridViewHeaderStyle(_grid.ColumnHeadersDefaultCellStyle) With {.Grid = _grid}
                    _grid.ColumnHeadersDefaultCellStyle = s
                End If
                Return s
            End Get
        End Property

        ''' <summary>The grid's row style (installed as DefaultCellStyle when first used).</summary>
        Public ReadOnly Property RowsStyle As GunaDataGridViewRowsStyle
            Get
                Dim s = TryCast(_grid.DefaultCellStyle, GunaDataGridViewRowsStyle)
                If s Is Nothing Then
                    s = New GunaDataGridViewRowsStyle(_grid.DefaultCellStyle) With {.Grid = _grid}
                    _grid.DefaultCellStyle = s
                End If
                Return s
            End Get
        End Property

        Public ReadOnly Property AlternatingRowsStyle As DataGridViewCellStyle
            Get
                Return _grid.AlternatingRowsDefaultCellStyle
            End Get
        End Property

        Public Property BackColor As Color
            Get
                Return _grid.BackgroundColor
            End Get
            Set(value As Color)
                _grid.BackgroundColor = value
            End Set
        End Property

        Public Property GridColor As Color
            Get
                Return _grid.GridColor
            End Get
            Set(value As Color)
                _grid.GridColor = value
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return _grid.ReadOnly
            End Get
            Set(value As Boolean)
                _grid.ReadOnly = value
            End Set
        End Property
    End Class

    Public Class GunaDataGridViewHeaderStyle
        Inherits DataGridViewCellStyle
        Friend Grid As DataGridView

        Friend Sub New(copyOf As DataGridViewCellStyle)
            MyBase.New(copyOf)
        End Sub

        Public Property Height As Integer
            Get
                Return Grid.ColumnHeadersHeight
            End Get
            Set(value As Integer)
                Grid.ColumnHeadersHeight = Math.Max(4, value)
            End Set
        End Property

        Public Property BorderStyle As DataGridViewHeaderBorderStyle
            Get
                Return Grid.ColumnHeadersBorderStyle
            End Get
            Set(value As DataGridViewHeaderBorderStyle)
                Grid.ColumnHeadersBorderStyle = value
            End Set
        End Property

        Public Property HeaightSizeMode As DataGridViewColumnHeadersHeightSizeMode
            Get
                Return Grid.ColumnHeadersHeightSizeMode
            End Get
            Set(value As DataGridViewColumnHeadersHeightSizeMode)
                Grid.ColumnHeadersHeightSizeMode = value
            End Set
        End Property
    End Class

    Public Class GunaDataGridViewRowsStyle
        Inherits DataGridViewCellStyle
        Friend Grid As DataGridView

        Friend Sub New(copyOf As DataGridViewCellStyle)
            MyBase.New(copyOf)
        End Sub

        Public Property Height As Integer
            Get
                Return Grid.RowTemplate.Height
            End Get
            Set(value As Integer)
                Grid.RowTemplate.Height = value
                For Each row As DataGridViewRow In Grid.Rows
                    row.Height = value
                Next
            End Set
        End Property

        Public Property BorderStyle As DataGridViewCellBorderStyle
            Get
                Return Grid.CellBorderStyle
            End Get
            Set(value As DataGridViewCellBorderStyle)
                Grid.CellBorderStyle = value
            End Set
        End Property
    End Class

End Namespace
