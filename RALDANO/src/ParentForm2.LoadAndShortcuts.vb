' Builds the main shell window after login and wires its keyboard shortcuts. The constructor and
' Load handler copy session values from Class_sharedData into this form's fields. main_data then
' fills the labels and status strip, runs the company and settings queries, applies column and
' button visibility, and finally LoadPermission disables sidebar buttons. Load then arranges the
' layout and opens the dashboard only if the permission pass left dashboard_btn enabled.
' ProcessCmdKey opens vouchers and forms from function keys, each gated by a permission value.
' Closing asks for confirmation and then ends the whole process.
Imports System.Drawing.Drawing2D
Imports Newtonsoft
Imports Npgsql
Imports NpgsqlTypes
Imports NpgsqlTypes.NpgsqlDbType
Imports Guna.UI2.WinForms.Suite
Imports Guna.UI.WinForms

Partial Public Class ParentForm2
    Inherits Form

    ''' <summary>
    ''' main_data reads the result of each gettable call from obj.dt before it issues the next
    ''' query.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Its column_visibility is invoked once, near the end of main_data, before permissions are
    ''' applied.
    ''' </summary>
    Dim columnVisibility As New Class_column_visibility()
    Dim MainButtonVisibility As New ClassMainButtonVisibilit()

    ' Shared data adapted for multi-tenant

    ' Company and branch of the current session

    Public ReadOnly Property DataSharing() As String
        Get
            ' Passes through the Class_db_selection value on every read; nothing is cached on the
            ' form.
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ' Common filter for queries based on company/branch
    Public Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
        ' Ensure shared data is initialized
        If String.IsNullOrEmpty(CompanyId) Then
            ' CompanyId is empty only until InitializeSharedData has run, or if the session's
            ' company_id converts to an empty string, so the filter can be requested even before
            ' Load.
            InitializeSharedData()
        End If
        ' Use the helper (checks by User/Company/Branch based on settings)
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function



    ''' <summary>
    ''' Copies the current session values into this form's fields. It is called from the
    ''' constructor, Load, main_data and lazily from GetCompanyBranchFilter, so repeat calls just
    ''' re-read whatever Class_sharedData holds at that moment.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = CStr(Class_sharedData.UserId)
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm

        ' Set the company and branch variables
        CompanyId = CStr(Class_sharedData.company_id)
        BranchId = CStr(Class_sharedData.branch_id)
    End Sub


    ''<----------Main Btn Interface------------------------>

    Private ReadOnly DefaultCardColors As Color() = {
           Color.FromArgb(0, 210, 180),
           Color.FromArgb(5, 117, 230),
           Color.FromArgb(127, 0, 255),
           Color.FromArgb(255, 126, 0),
           Color.FromArgb(233, 30, 99),
           Color.FromArgb(255, 78, 80),
           Color.FromArgb(0, 150, 136),
           Color.FromArgb(63, 81, 181),
           Color.FromArgb(16, 185, 129),
           Color.FromArgb(245, 158, 11),
           Color.FromArgb(120, 144, 156)
       }
    ''<----------End Main Btn Interface---------------------->

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeSharedData()
        ' With no caption text and no control box, the title bar offers no system buttons;
        ' minimize_btn and parentclosebtn stand in for them.
        Me.Text = String.Empty
        Me.ControlBox = False
        Me.DoubleBuffered = True    ' VERY IMPORTANT
        ' Maximizing then fills only the primary screen's working area, which leaves the taskbar
        ' uncovered. The bounds are captured once, at construction.
        Me.MaximizedBounds = Screen.PrimaryScreen.WorkingArea
    End Sub


    Private Sub ParentForm2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitializeSharedData()

        ' The panel must exist before ShowDashboard or the Escape shortcut tries to hide it.
        EnsureSubBtnPanel()
        main_data()
        ' The login form is hidden rather than closed, so its instance stays alive; ProcessCmdKey
        ' later reads its permission fields.
        login.Hide()

        ArrangeParentForm2Layout()

        HighlightSidebarButton(dashboard_btn)

        ' LoadPermission, run inside main_data, may already have disabled and hidden
        ' dashboard_btn; in that case no dashboard opens at startup.
        If dashboard_btn.Enabled Then
            ShowDashboard()
        End If
    End Sub

    ''' <summary>
    ''' Creates the panel lazily and recreates it if it was disposed, so callers can rely on a live
    ''' instance.
    ''' </summary>
    Private Sub EnsureSubBtnPanel()
        If subBtnPanelLayoutPanel Is Nothing OrElse subBtnPanelLayoutPanel.IsDisposed Then
            subBtnPanelLayoutPanel = New FlowLayoutPanel() With {
            .Name = "subBtnPanelLayoutPanel",
            .Dock = DockStyle.Fill,
            .BackColor = Color.FromArgb(241, 245, 249),
                .Padding = New Padding(24, 18, 24, 18),
                .FlowDirection = FlowDirection.LeftToRight,
                .AutoScroll = True,
                .WrapContents = True,
                .Visible = False
            }

            Me.Controls.Add(subBtnPanelLayoutPanel)
            ' Child index 0 puts the panel at the front of the z-order and docks it last, so its
            ' Fill takes whatever space the other docked controls leave.
            Me.Controls.SetChildIndex(subBtnPanelLayoutPanel, 0)
        End If
    End Sub

    ''' <summary>
    ''' The sub-button panel is hidden and the sidebar restored before the dashboard is shown inside
    ''' this form.
    ''' </summary>
    Public Sub ShowDashboard()
        HideSubPanel()

        If MainPanel IsNot Nothing AndAlso Not MainPanel.Visible Then
            MainPanel.Visible = True
        End If

        DashBoard.ShowInParent(Me)
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        HighlightSidebarButton(dashboard_btn)
        ShowDashboard()
    End Sub

    Private Sub dashboard_btn_Click(sender As Object, e As EventArgs) Handles dashboard_btn.Click
        HighlightSidebarButton(dashboard_btn)
        ShowDashboard()
        ' Only the sidebar button refreshes the dashboard data; the logo click in
        ' PictureBox1_Click just shows it.
        DashBoard.RefreshDashboardData(False)
    End Sub

    Private Sub menu_bar_btn_Click(sender As Object, e As EventArgs) Handles menu_bar_btn.Click
        If MainPanel Is Nothing Then
            Return
        End If

        ' Toggles the sidebar. The width left for the dashboard changes, which is why its KPI
        ' cards are re-arranged.
        MainPanel.Visible = Not MainPanel.Visible

        ' Checks the My.Forms backing field first, so merely referencing DashBoard here never
        ' creates a new default instance.
        If My.Forms.m_DashBoard IsNot Nothing AndAlso
       Not DashBoard.IsDisposed AndAlso
       DashBoard.Visible Then
            DashBoard.ArrangeKpiCards()
        End If
    End Sub

    Private Sub minimize_btn_Click(sender As Object, e As EventArgs) Handles minimize_btn.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub parentclosebtn_Click(sender As Object, e As EventArgs) Handles parentclosebtn.Click
        Me.Close()
    End Sub

    Private Sub ParentForm2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' The language comes from the session or from the status strip
            Dim message As String
            ' Arabic is chosen if either the session language or the status-strip label says "AR".
            If language = "AR" OrElse ToolStripStatusLabel5.Text = "AR" Then
                message = "هل أنت متأكد من أنك تريد الإغلاق؟" ' Arabic text for "Are you sure you want to close?"
            Else
                message = "Are you sure you want to close?" ' Default to English
            End If

            ' Display confirmation message based on the language
            If MessageBox.Show(message, "Confirm Close", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                e.Cancel = False 'do nothing
            Else
                e.Cancel = True
            End If
        Catch ex As Exception
            ' On an error the handler leaves Cancel as it was, so the close goes ahead.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' End terminates the whole application, including the hidden login form.
    ''' </summary>
    Private Sub ParentForm2_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        End
    End Sub

    ''' <summary>
    ''' ProcessCmdKey sees keys before the focused control, so these shortcuts work from any child
    ''' form. Any handled function key returns True even when permission blocks it. For example, F4
    ''' with purchase_invoice_f4 = "Read" opens nothing, and the key still goes no further.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Try
            Select Case keyData
                Case Keys.F1
                    ' F1 asks ClassPermission, while F4, F10 and F2 read values cached on the
                    ' login form. ParentVoucher is set before Voucherform_open so the shared state
                    ' says which voucher to open.
                    If New ClassPermission().GetPermission("Sales Invoice") <> "deny" Then
                        Class_sharedData.ParentVoucher = "Sales Invoice"
                        Voucherform_open()
                    End If

                Case Keys.F4
                    If login.purchase_invoice_f4 <> "Deny" AndAlso login.purchase_invoice_f4 <> "Read" Then
                        Class_sharedData.ParentVoucher = "Purchase Invoice"
                        Voucherform_open()
                    End If

                Case Keys.F10
                    If login.stock_f10 <> "Deny" AndAlso login.stock_f10 <> "Read" Then
                        showMdiForm(stock_movement)
                    End If

                Case Keys.F2
                    If login.product_master_f2 <> "Deny" AndAlso login.product_master_f2 <> "Read" Then
                        showMdiForm(Product_Master)
                    End If

                Case Keys.Escape
                    If subBtnPanelLayoutPanel IsNot Nothing AndAlso subBtnPanelLayoutPanel.Visible Then
                        HideSubPanel()
                        Return True
                    End If
                    ' When the panel is not showing, Escape passes through to the base handling,
                    ' so child forms still receive it.
                    Return MyBase.ProcessCmdKey(msg, keyData)

                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select

            Return True
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message,, "Connection Error !!")
            ' After an error the key is reported as unhandled.
            Return False
        End Try
    End Function

    Private Sub main_data()
        Try
            ' Ensure shared data is initialized
            InitializeSharedData()

            ' Use shared data directly
            ToolStripStatusLabel3.Text = Class_sharedData.Username
            username_label.Text = Class_sharedData.Username
            username_lbl.Text = Class_sharedData.Username

            If Class_sharedData.userprofilePic IsNot Nothing Then
                user_image_pic_box.Image = Class_sharedData.userprofilePic
            End If

            ToolStripStatusLabel5.Text = Class_sharedData.Language
            ' The status strip shows the raw session value, which may be empty, while the language
            ' field falls back to "EN" for the Arabic checks.
            language = If(String.IsNullOrEmpty(Class_sharedData.Language), "EN", Class_sharedData.Language)

            If Not String.IsNullOrEmpty(Class_sharedData.shortcuts) Then shotcuts_toolstrip.Text = Class_sharedData.shortcuts.ToUpper

            company_id = CStr(Class_sharedData.company_id)
            user_id = CStr(Class_sharedData.UserId)
            ' The save and delete message texts are cached in form fields for later use.
            save_msg = Class_MessageHelper.SaveMessage
            del_msg = Class_MessageHelper.DeleteMessage
            shop_type_str = Class_sharedData.Shoptype

            server_name_tool_strip.Text = Class_sharedData.Servername
            vat_status_tool_strip.Text = Class_sharedData.Taxtype
            P_vat_status_str = Class_sharedData.Taxtype
            clients_data_str = Class_sharedData.Clients_data

            ' Update license\expiry info
            ClassLicenseManager.UpdateStatusStripExpiry(ToolStripStatusLabel7)

            ' Only the caption labels are fixed text; their neighbouring labels were filled with
            ' values above.
            ToolStripStatusLabel2.Text = "User :"
            ToolStripStatusLabel4.Text = "   Language :"
            color_tool_strip.Text = "   Color :"
            ToolStripStatusLabel6.Text = "   Server Name : "

            ' Localized culture string
            culture_toolstrip.Text = Threading.Thread.CurrentThread.CurrentCulture.TwoLetterISOLanguageName

            ' Load company details
            obj.gettable("SELECT [company_name_EN],[company_name_AR],[tax_no] FROM [company_profile] WHERE [id] = N'" + Replace(company_id, "'", "''") + "'")
            If obj.dt.Rows.Count > 0 Then
                ' The column indexes follow the SELECT order: 0 is the English name, 1 the Arabic
                ' name, 2 tax_no. With English name "X" and tax_no "300" the label reads "X |
                ' 300". An empty tax_no adds nothing.
                Dim tax_no As String = If(obj.dt.Rows(0)(2).ToString <> "", " | " & obj.dt.Rows(0)(2).ToString, "")
                If language = "AR" Then
                    CompanyDetails_label.Text = obj.dt.Rows(0)(1).ToString & tax_no
                Else
                    CompanyDetails_label.Text = obj.dt.Rows(0)(0).ToString & tax_no
                End If
            End If

            ' The settings row is chosen through the same company/branch filter the other screens
            ' use. Only the first row's alert_appear is read, and "Yes" opens expire_alert as an
            ' MDI child.
            obj.gettable("SELECT [alert_appear] FROM [settings] WHERE " + GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                If obj.dt.Rows(0)(0).ToString = "Yes" Then
                    expire_alert.MdiParent = Me
                    expire_alert.Show()
                End If

            End If

            ' Optional visual layout tweaks
            For Each ctrl As Control In Me.Controls
                Try
                    ' DirectCast throws InvalidCastException for every non-MdiClient control, and
                    ' that exception is caught. As a result only the MDI client gets the same
                    ' background color as the sub-button panel.
                    Dim mdiClient As MdiClient = DirectCast(ctrl, MdiClient)
                    mdiClient.BackColor = Color.FromArgb(241, 245, 249)
                Catch ex As InvalidCastException
                    ' Ignore non-MdiClient controls
                End Try
            Next

            columnVisibility.column_visibility()
            MainButtonVisibility.mainButton_visibility()

            ' Permissions are applied after the two visibility passes. Because LoadPermission only
            ' ever disables, a denial always wins over what those passes set.
            LoadPermission()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' The dashboard uses the strictest rule: its trimmed, lower-cased permission must be "full
    ''' permission" or "full", or the button is disabled and hidden. Every other button is only
    ''' disabled, and only when GetPermission returns exactly "deny". Any failure leaves the rest of
    ''' the buttons as they were.
    ''' </summary>
    Private Sub LoadPermission()

        Try
            Dim permission As New ClassPermission()

            ' =========================
            ' Dashboard
            ' =========================
            Dim dashboardPermission As String = permission.GetPermission("Dashboard").Trim().ToLower()
            ' " Full " becomes "full" and keeps the dashboard. "read" hides it.
            If dashboardPermission <> "full permission" AndAlso dashboardPermission <> "full" Then
                dashboard_btn.Enabled = False
                dashboard_btn.Visible = False
            End If

            ' =========================
            ' Sales Invoice
            ' =========================
            If permission.GetPermission("Sales Invoice") = "deny" Then
                sales_invoice_addition_btn.Enabled = False
            End If

            ' =========================
            ' Credit Note
            ' =========================
            If permission.GetPermission("Credit Note") = "deny" Then
                sales_return_addition_btn.Enabled = False
            End If

            ' =========================
            ' Purchase Invoice
            ' =========================
            If permission.GetPermission("Purchase Invoice") = "deny" Then
                purchase_invoice_addition_btn.Enabled = False
            End If

            ' =========================
            ' Debit Note
            ' =========================
            If permission.GetPermission("Debit Note") = "deny" Then
                purchase_return_addtion_btn.Enabled = False
            End If

            ' =========================
            ' Stock Status
            ' =========================
            If permission.GetPermission("Stock Status") = "deny" Then
                stock_addition_btn.Enabled = False
            End If

            ' =========================
            ' Product Master
            ' =========================
            If permission.GetPermission("Item Master") = "deny" AndAlso permission.GetPermission("Product Master") = "deny" Then
                product_master_addition_btn.Enabled = False
            End If

            ' =========================
            ' Quotation & Contract
            ' =========================
            If permission.GetPermission("Quotation") = "deny" Then
                quotation_main_btn.Enabled = False
            End If

            If permission.GetPermission("Contract") = "deny" Then
                GunaButton3.Enabled = False
            End If

            ' Each paired check disables its main button only when both related permissions are
            ' denied.
            If permission.GetPermission("Sales") = "deny" AndAlso permission.GetPermission("Sales Invoice") = "deny" Then
                sales_main_btn.Enabled = False
            End If

            If permission.GetPermission("Purchase Invoice") = "deny" AndAlso permission.GetPermission("Debit Note") = "deny" Then
                purchase_main_btn.Enabled = False
            End If

            If permission.GetPermission("Payment") = "deny" AndAlso permission.GetPermission("Receipt") = "deny" Then
                voucherentrybtn.Enabled = False
            End If

            If permission.GetPermission("Customer") = "deny" AndAlso permission.GetPermission("Customer Master") = "deny" Then
                master_main_btn.Enabled = False
            End If

            If permission.GetPermission("Item Master") = "deny" AndAlso permission.GetPermission("Product Master") = "deny" Then
                inventory_btn.Enabled = False
            End If

            If permission.GetPermission("Utilities") = "deny" Then
                utilities_main_btn.Enabled = False
            End If

            ' =========================
            ' Reports
            ' =========================
            If permission.GetPermission("Reports") = "deny" Then
                ' A single Reports denial disables three buttons, while financial reports have
                ' their own separate permission.
                reports_main_btn.Enabled = False
                inventory_reports_btn.Enabled = False
                master_report_btn.Enabled = False
            End If

            If permission.GetPermission("Financial Report") = "deny" Then
                financial_reports_btn.Enabled = False
            End If

            ' =========================
            ' User Management
            ' =========================
            If permission.GetPermission("User Management") = "deny" AndAlso permission.GetPermission("User Master") = "deny" Then
                ' Disabled only when both the "User Management" and "User Master" permissions are
                ' denied.
                GunaButton9.Enabled = False
            End If

            ' =========================
            ' Zatca Invoice Upload
            ' =========================
            If permission.GetPermission("Zatca Invoice Upload") = "deny" Then
                GunaButton10.Enabled = False
            End If

            If permission.GetPermission("Settings") = "deny" Then
                Settings_main_btn.Enabled = False
            End If

        Catch
            ' silent
        End Try

    End Sub

End Class
