''' <summary>
''' Holds one set of interface styling values as public, changeable fields: a grid row height in
''' pixels, plus colours for the form background and text, grid header, alternating, default and
''' selected rows, captions, buttons and the form border. Each new instance starts with these
''' defaults.
''' </summary>
Public Class ClassColorTheme
    Public grid_row_height As Integer = 30
    Public form__back_color As Color = Color.MintCream
    Public form_font_color As Color = Color.Black
    Public grid_header_back_color As Color = Color.LightSeaGreen
    Public grid_header_font_color As Color = Color.Black
    Public grid_alter_back_color As Color = Color.White
    Public grid_alter_font_color As Color = Color.Black
    Public grid_default_back_color As Color = Color.WhiteSmoke
    Public grid_default_font_color As Color = Color.Black
    Public grid_sel_back_color As Color = Color.DodgerBlue
    Public caption_back_color As Color = Color.MediumTurquoise
    Public caption_font_color As Color = Color.AliceBlue
    Public button_color As Color = Color.DarkTurquoise
    Public button_font_color As Color = Color.Black
    Public form_border_color As Color = Color.MintCream
    Public form_border_font_color As Color = Color.MintCream
End Class
