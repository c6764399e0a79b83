''' <summary>
''' Picks a four-colour theme once per process and applies it, along with fixed styles, to WinForms
''' and Guna controls. The shared constructor runs before any shared member is first used. It copies
''' the user, company and branch ids, then reads this computer's ColorTheme row under the
''' company/branch filter, but only when the selected database server is the default one. It maps
''' that row to the four Theme colours. ApplyTheme and ApplyThemeToAllForms later read those colours
''' while walking control trees. The Style methods set fixed colours and fonts and never read the
''' theme.
''' </summary>
Public Class ClassThemeManager
    ''' <summary>
    ''' The four theme colours are set only in the shared constructor, and every path through it
    ''' assigns all four, including the exception path.
    ''' </summary>
    Public Shared ThemeButtonBackColor As Color
    Public Shared ThemeButtonFontColor As Color
    Public Shared ThemePanelColor As Color
    Public Shared ThemeTabPageColor As Color
    Public Shared Property UserId As String = ""
    Public Shared Property CompanyId As String = ""
    Public Shared Property BranchId As String = ""
    Public Shared ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' When CompanyId is still empty, the ids are refreshed first. The result is whatever
    ''' Class_db_selection builds for the alias; the ids stored here are not passed to it.
    ''' </summary>
    Public Shared Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If

        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Copies the current values, so later changes in Class_sharedData show up here only after this
    ''' runs again.
    ''' </summary>
    Public Shared Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub
    Public Sub New()
        InitializeSharedData()
    End Sub
    ''' <summary>
    ''' Runs once, so the theme is fixed for the life of the process. The ids are loaded first so
    ''' the filter used in the query has them.
    ''' </summary>
    Shared Sub New()
        Try
            InitializeSharedData()
            ' On any server other than the default, no query is made and the fixed
            ' CornflowerBlue/White/LightSteelBlue set is used.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                Dim cls As New Class1
                ' Each single quote in the computer name is doubled so the name stays inside the
                ' quoted SQL literal, e.g. LAB'01 becomes LAB''01. The filter text follows AND.
                cls.gettable("SELECT [ColorTheme] FROM [Computer_settings] WHERE system_name ='" & SystemInformation.ComputerName.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))

                If cls.dt.Rows.Count > 0 Then
                    ' Only the first column of the first row is read, so any extra matching rows
                    ' are ignored. For example, 'ColorTheme3' gives DimGray buttons, White text,
                    ' Gray panels and LightGray tab pages.
                    Select Case cls.dt.Rows(0)(0).ToString()
                        Case "ColorTheme2"
                            ThemeButtonBackColor = Color.Teal
                            ThemeButtonFontColor = Color.White
                            ThemePanelColor = Color.LightCyan
                            ThemeTabPageColor = Color.Azure
                        Case "ColorTheme3"
                            ThemeButtonBackColor = Color.DimGray
                            ThemeButtonFontColor = Color.White
                            ThemePanelColor = Color.Gray
                            ThemeTabPageColor = Color.LightGray
                        Case "ColorTheme4"
                            ThemeButtonBackColor = Color.MediumSlateBlue
                            ThemeButtonFontColor = Color.LightSteelBlue
                            ThemePanelColor = Color.LightSteelBlue
                            ThemeTabPageColor = Color.SkyBlue
                        Case "ColorTheme5"
                            ThemeButtonBackColor = Color.OrangeRed
                            ThemeButtonFontColor = Color.LightSteelBlue
                            ThemePanelColor = Color.Moccasin
                            ThemeTabPageColor = Color.PeachPuff
                        Case Else
                            ThemeButtonBackColor = Color.CornflowerBlue
                            ThemeButtonFontColor = Color.Black
                            ThemePanelColor = Color.AliceBlue
                            ThemeTabPageColor = Color.AliceBlue
                    End Select
                Else
                    ThemeButtonBackColor = Color.CornflowerBlue
                    ThemeButtonFontColor = Color.Black
                    ThemePanelColor = Color.AliceBlue
                    ThemeTabPageColor = Color.AliceBlue
                End If
            Else
                ' Unlike the no-row default, which uses Black text and AliceBlue, this set uses
                ' White button text and LightSteelBlue backgrounds.
                ThemeButtonBackColor = Color.CornflowerBlue
                ThemeButtonFontColor = Color.White
                ThemePanelColor = Color.LightSteelBlue
                ThemeTabPageColor = Color.LightSteelBlue
            End If

        Catch ex As Exception
            ' A failure during the lookup leaves the same colours as the non-default-server path.
            ' Without this catch, the shared constructor would throw and the class could not be
            ' initialized.
            ThemeButtonBackColor = Color.CornflowerBlue
            ThemeButtonFontColor = Color.White
            ThemePanelColor = Color.LightSteelBlue
            ThemeTabPageColor = Color.LightSteelBlue
        End Try
    End Sub

    ''' <summary>
    ''' Guna buttons with these exact, case-sensitive names get ThemePanelColor as their base
    ''' instead of the button colour, so their base matches the panel colour ApplyTheme sets.
    ''' </summary>
    Public Shared ReadOnly PanelColorButtonNames As New List(Of String) From {
        "minimize_btn", "parentclosebtn"
    }
    ''' <summary>
    ''' Walks the control tree depth first. Guna buttons, Panels and TabControl pages are coloured,
    ''' then every control that has children is visited in turn. Only the button colours come from
    ''' the arguments; the panel and tab-page colours come from the shared theme fields.
    ''' </summary>
    Public Shared Sub ApplyTheme(parent As Control, buttonBackColor As Color, buttonFontColor As Color)
        For Each ctrl As Control In parent.Controls
            If TypeOf ctrl Is Guna.UI.WinForms.GunaButton Then
                Dim btn = DirectCast(ctrl, Guna.UI.WinForms.GunaButton)
                If PanelColorButtonNames.Contains(btn.Name) Then
                    btn.BaseColor = ThemePanelColor
                Else
                    btn.BaseColor = buttonBackColor
                End If
                ' The font colour goes to every Guna button, including those given the panel base
                ' colour.
                btn.ForeColor = buttonFontColor
            End If

            If TypeOf ctrl Is Panel Then
                ctrl.BackColor = ThemePanelColor
            End If

            If TypeOf ctrl Is TabControl Then
                Dim tabCtrl = DirectCast(ctrl, TabControl)
                For Each tp As TabPage In tabCtrl.TabPages
                    tp.BackColor = ThemeTabPageColor
                Next
            End If

            If ctrl.HasChildren Then
                ApplyTheme(ctrl, buttonBackColor, buttonFontColor)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Only forms open at the moment of the call are themed; a form opened later needs its own
    ''' ApplyTheme call.
    ''' </summary>
    Public Shared Sub ApplyThemeToAllForms()
        For Each frm As Form In Application.OpenForms
            ApplyTheme(frm, ThemeButtonBackColor, ThemeButtonFontColor)
        Next
    End Sub
    ''' <summary>
    ''' Fixed styling that does not depend on the theme. StyleReportForm differs only in the form
    ''' background.
    ''' </summary>
    Public Shared Sub StyleForm(frm As Form, headerlbl As Label)
        frm.BackColor = Color.FromArgb(245, 245, 245)
        headerlbl.BackColor = Color.FromArgb(0, 128, 128)
        headerlbl.ForeColor = Color.White
        headerlbl.Font = New Font("Segoe UI", 10, FontStyle.Bold)
    End Sub

    ''' <summary>
    ''' With visual styles enabled, WinForms ignores the header colours, so
    ''' EnableHeadersVisualStyles is turned off for the header colours below to take effect.
    ''' </summary>
    Public Shared Sub StyleGrid(grid As DataGridView)
        grid.BackgroundColor = Color.White
        grid.BorderStyle = BorderStyle.None
        grid.RowHeadersVisible = False
        grid.GridColor = Color.LightGray
        grid.EnableHeadersVisualStyles = False

        grid.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(13, 148, 136)
        grid.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
        grid.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grid.ColumnHeadersHeight = 35

        grid.DefaultCellStyle.SelectionBackColor = Color.FromArgb(204, 236, 230)
        grid.DefaultCellStyle.SelectionForeColor = Color.Black
        grid.AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke
    End Sub

    ''' <summary>
    ''' Styles the grid for larger text: 11pt bold headers and 14pt cells, with 40px header and row
    ''' heights. RowTemplate.Height affects only rows created after this call, so the grid should be
    ''' styled before it is filled.
    ''' </summary>
    Public Shared Sub StyleCheckoutGrid(grid As DataGridView)
        With grid
            .BackgroundColor = Color.White
            .BorderStyle = BorderStyle.None
            .RowHeadersVisible = False
            .GridColor = Color.FromArgb(235, 235, 235)
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
        End With

        ' Headers
        grid.EnableHeadersVisualStyles = False
        grid.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.None

        grid.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(20, 83, 90)
        grid.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
        grid.ColumnHeadersDefaultCellStyle.Font = New Font("Segoe UI", 11, FontStyle.Bold)
        grid.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grid.ColumnHeadersHeight = 40

        ' Cells - larger font
        grid.DefaultCellStyle.BackColor = Color.White
        grid.DefaultCellStyle.ForeColor = Color.FromArgb(30, 30, 30)
        grid.DefaultCellStyle.Font = New Font("Segoe UI", 14, FontStyle.Regular) ' bigger font
        grid.DefaultCellStyle.SelectionBackColor = Color.FromArgb(204, 236, 230)
        grid.DefaultCellStyle.SelectionForeColor = Color.Black
        grid.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' Increase row height to suit bigger text
        grid.RowTemplate.Height = 40

        ' Horizontal cell borders only and alternate row colors
        grid.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(248, 250, 250)
        grid.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal

        ' Force selection style to match normal style
        grid.ColumnHeadersDefaultCellStyle.SelectionBackColor = grid.ColumnHeadersDefaultCellStyle.BackColor
        grid.ColumnHeadersDefaultCellStyle.SelectionForeColor = grid.ColumnHeadersDefaultCellStyle.ForeColor

    End Sub

    ''' <summary>
    ''' A flat style with a zero border lets BackColor fill the button. Purpose is lower-cased, so
    ''' 'Warning' matches 'warning', and Nothing fails on ToLower. Unknown values, including
    ''' 'print', give Gray.
    ''' </summary>
    Public Shared Sub StyleButton(btn As Button, Optional purpose As String = "primary")
        btn.FlatStyle = FlatStyle.Flat
        btn.FlatAppearance.BorderSize = 0
        btn.ForeColor = Color.White
        btn.Font = New Font("Segoe UI", 9, FontStyle.Bold)
        btn.Cursor = Cursors.Hand

        Select Case purpose.ToLower()
            Case "primary"
                btn.BackColor = Color.FromArgb(33, 150, 243)   ' Blue
            Case "secondary"
                btn.BackColor = Color.FromArgb(92, 107, 192)   ' Indigo
            Case "warning"
                btn.BackColor = Color.FromArgb(244, 67, 54)    ' Red
            Case "success"
                btn.BackColor = Color.FromArgb(76, 175, 80)    ' Green
            Case "info"
                btn.BackColor = Color.FromArgb(0, 188, 212)    ' Cyan
            Case "exit"
                btn.BackColor = Color.FromArgb(121, 85, 72)    ' Brown (for Exit)
            Case Else
                btn.BackColor = Color.Gray                     ' Default
        End Select
    End Sub
    ''' <summary>
    ''' Same palette as StyleButton, but set through the Guna BaseColor, and with an added 'print'
    ''' case.
    ''' </summary>
    Public Shared Sub StyleGunaButton(btn As Guna.UI.WinForms.GunaButton, Optional purpose As String = "primary")
        btn.ForeColor = Color.White
        btn.Font = New Font("Segoe UI", 9, FontStyle.Bold)
        btn.Cursor = Cursors.Hand

        Select Case purpose.ToLower()
            Case "primary"
                btn.BaseColor = Color.FromArgb(33, 150, 243)   ' Blue
            Case "secondary"
                btn.BaseColor = Color.FromArgb(92, 107, 192)   ' Indigo
            Case "warning"
                btn.BaseColor = Color.FromArgb(244, 67, 54)    ' Red
            Case "success"
                btn.BaseColor = Color.FromArgb(76, 175, 80)    ' Green
            Case "info"
                btn.BaseColor = Color.FromArgb(0, 188, 212)    ' Cyan
            Case "print"
                btn.BaseColor = Color.FromArgb(30, 144, 255)   ' Dodger Blue (for Print)
            Case "exit"
                btn.BaseColor = Color.FromArgb(121, 85, 72)    ' Brown (for Exit)
            Case Else
                btn.BaseColor = Color.Gray                     ' Default
        End Select
    End Sub
    ''' <summary>
    ''' Only 'display' and 'exit' are recognised, so the default 'primary' falls to Gray. The hover
    ''' base is a darker shade for the two named cases but DarkGray for the rest.
    ''' </summary>
    Public Shared Sub StyleReportFormGunaButtons(btn As Guna.UI.WinForms.GunaButton, Optional purpose As String = "primary")
        btn.ForeColor = Color.White
        btn.Font = New Font("Segoe UI", 9, FontStyle.Bold)
        btn.Cursor = Cursors.Hand

        Select Case purpose.ToLower()
            Case "display"
                btn.BaseColor = Color.FromArgb(0, 180, 180)
                btn.OnHoverBaseColor = Color.FromArgb(0, 153, 153)
                btn.OnHoverForeColor = Color.White

            Case "exit"
                btn.BaseColor = Color.FromArgb(85, 85, 85)
                btn.OnHoverBaseColor = Color.FromArgb(70, 70, 70)
                btn.OnHoverForeColor = Color.White

            Case Else
                btn.BaseColor = Color.Gray
                btn.OnHoverBaseColor = Color.DarkGray
                btn.OnHoverForeColor = Color.White

        End Select
    End Sub

    ''' <summary>
    ''' ForeColor ends up White on every path, so the per-case assignments repeat the earlier one.
    ''' The default 'primary' is not a case and gives Gray.
    ''' </summary>
    Public Shared Sub StyleReportFormButtons(btn As Button, Optional purpose As String = "primary")
        btn.ForeColor = Color.White
        btn.Font = New Font("Segoe UI", 9, FontStyle.Bold)
        btn.Cursor = Cursors.Hand

        Select Case purpose.ToLower()
            Case "display"
                btn.BackColor = Color.FromArgb(0, 180, 180)
                btn.ForeColor = Color.White

            Case "print"
                btn.BackColor = Color.FromArgb(30, 144, 255)
                btn.ForeColor = Color.White

            Case "exit"
                btn.BackColor = Color.FromArgb(85, 85, 85)
                btn.ForeColor = Color.White

            Case Else
                btn.BackColor = Color.Gray
                btn.ForeColor = Color.White
        End Select
    End Sub

    Public Shared Sub StyleReportForm(frm As Form, headerlbl As Label)
        frm.BackColor = Color.FromArgb(240, 245, 250)
        headerlbl.BackColor = Color.FromArgb(0, 128, 128)
        headerlbl.ForeColor = Color.White
        headerlbl.Font = New Font("Segoe UI", 10, FontStyle.Bold)
    End Sub
End Class
