' Sets up the customer services form when it loads and paints its panels and grids in the shared
' theme colors. The Load handler applies the colors first and copies the session's user, company,
' branch and language from Class_sharedData. It then fills the status combo boxes with English or
' Arabic labels and runs a chain of queries through obj, reading each result from obj.dt straight
' after the call: the user's permission for this screen, SMS settings, this computer's receipt
' printer, shop type, the next ticket number and the active user list. The two public members pass
' data-sharing and company/branch filter lookups through to Class_db_selection.
Imports System.Linq.Expressions
Imports System.Collections.Generic

Partial Public Class customer_services
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is cached on the form, so each read returns whatever Class_db_selection holds at
    ''' that moment.
    ''' </summary>
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property
    ''' <summary>
    ''' The alias is passed on unchanged and defaults to an empty string when the caller omits it.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    ''' <summary>
    ''' Colors are applied before anything else, and the status combos are filled before their Text
    ''' is set further down, so the form's steps keep this order.
    ''' </summary>
    Private Sub customer_services_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        colors()

        ' Session values are copied into the form here at load time.
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        language = Class_sharedData.Language
        msg_str = Class_MessageHelper.SaveMessage
        ' Only the exact value "AR" selects the Arabic labels, and any other language value gets
        ' the English ones.
        If language = "AR" Then
            received_str = "تلقى"
            progress_in_str = "في تَقَدم"
            pending_str = "ريثما"
            cancelled_str = "ألغيت"
            failed_str = "باءت بالفشل"
            completed_str = "منجز"
            delivered_str = "تم التوصيل"
            handover_str = "سلمت"
        Else
            received_str = "Received"
            progress_in_str = "In Progress"
            pending_str = "Pending"
            cancelled_str = "Canceled"
            failed_str = "Failed"
            completed_str = "Completed"
            delivered_str = "Delivered"
            handover_str = "Hand over"
        End If
        ' status_comp and status5_comb get the same seven statuses in the same order, with
        ' received at index 0, delivered last and no hand-over entry.
        status_comp.Items.Add(received_str)
        status_comp.Items.Add(progress_in_str)
        status_comp.Items.Add(pending_str)
        status_comp.Items.Add(cancelled_str)
        status_comp.Items.Add(failed_str)
        status_comp.Items.Add(completed_str)
        status_comp.Items.Add(delivered_str)

        status5_comb.Items.Add(received_str)
        status5_comb.Items.Add(progress_in_str)
        status5_comb.Items.Add(pending_str)
        status5_comb.Items.Add(cancelled_str)
        status5_comb.Items.Add(failed_str)
        status5_comb.Items.Add(completed_str)
        status5_comb.Items.Add(delivered_str)

        ' The leading blank item shifts every status down by one, so received sits at index 1 here
        ' and in job_status4_comb, unlike status_comp.
        job_status3_comb.Items.Add("")
        job_status3_comb.Items.Add(received_str)
        job_status3_comb.Items.Add(progress_in_str)
        job_status3_comb.Items.Add(pending_str)
        job_status3_comb.Items.Add(cancelled_str)
        job_status3_comb.Items.Add(failed_str)
        job_status3_comb.Items.Add(completed_str)
        job_status3_comb.Items.Add(delivered_str)

        ' Only this combo lists handover_str, and it leaves out both received and delivered.
        job_status_comb.Items.Add(progress_in_str)
        job_status_comb.Items.Add(pending_str)
        job_status_comb.Items.Add(cancelled_str)
        job_status_comb.Items.Add(failed_str)
        job_status_comb.Items.Add(completed_str)
        job_status_comb.Items.Add(handover_str)

        job_status4_comb.Items.Add("")
        job_status4_comb.Items.Add(received_str)
        job_status4_comb.Items.Add(progress_in_str)
        job_status4_comb.Items.Add(pending_str)
        job_status4_comb.Items.Add(cancelled_str)
        job_status4_comb.Items.Add(failed_str)
        job_status4_comb.Items.Add(completed_str)
        job_status4_comb.Items.Add(delivered_str)


        ' The permission comes from the security group joined to this user, and single quotes in
        ' the user id are doubled before being placed in the SQL text.
        obj.gettable("SELECT  a.[permision]   FROM [security_master]A inner join [user_master] B on a.group_name =b.[group_name] where b.userID= N'" + Replace(UserId, "'", "''") + "' and a.[screen_name]='customer_services'")
        If obj.dt.Rows.Count > 0 Then
            ' "deny" and "read" disable the same three controls, "modify" disables only
            ' received_by_comp, and "full permission", any other value or no row at all leaves
            ' every control enabled.
            If obj.dt.Rows(0)(0).ToString = "deny" Then

                deletebtn.Enabled = False
                job_date.Enabled = False
                received_by_comp.Enabled = False


            ElseIf obj.dt.Rows(0)(0).ToString = "read" Then
                job_date.Enabled = False
                deletebtn.Enabled = False
                received_by_comp.Enabled = False

            ElseIf obj.dt.Rows(0)(0).ToString = "modify" Then

                received_by_comp.Enabled = False
            ElseIf obj.dt.Rows(0)(0).ToString = "full permission" Then
            End If

        Else


        End If
        ' The SMS settings are read by column position, so a change to the column order of
        ' sms_settings changes what each field receives.
        obj.gettable("select * FROM [sms_settings]")
        If obj.dt.Rows.Count > 0 Then
            url = obj.dt.Rows(0)(0).ToString()
            apikey = obj.dt.Rows(0)(1).ToString()
            msg1 = obj.dt.Rows(0)(3).ToString()
            msg2 = obj.dt.Rows(0)(4).ToString()

            sendername = obj.dt.Rows(0)(2).ToString
            ' The cell text is compared with the integer 1, which makes VB convert the text to a
            ' number, so "1" ticks the box. Column 9 is checked afterwards and overrides this: if
            ' it is not 1, the box ends up disabled and unchecked whatever column 10 held.
            If obj.dt.Rows(0)(10).ToString() = 1 Then
                SMScheck_box.Checked = True
            Else
                SMScheck_box.Checked = False
            End If
            If obj.dt.Rows(0)(9).ToString() = 1 Then

                SMScheck_box.Enabled = True
            Else
                SMScheck_box.Enabled = False
                SMScheck_box.Checked = False
            End If
        Else


            ' With no settings row, SMS stays switched off and cannot be turned on from this form.
            SMScheck_box.Enabled = False

            SMScheck_box.Checked = False
        End If
        ' The printer is looked up by this machine's name, so each workstation has its own row. An
        ' empty value unticks Printcheck, while no row leaves Printcheck and reciept_ptrtxt
        ' untouched.
        obj.gettable("select  reciept_printer from [Computer_settings] where system_name = N'" & Replace(System.Windows.Forms.SystemInformation.ComputerName, "'", "''") & "'")

        If obj.dt.Rows.Count > 0 Then

            If obj.dt.Rows(0)(0).ToString = "" Then
                Printcheck.Checked = False
            Else

                reciept_ptrtxt = obj.dt.Rows(0)(0).ToString

                Printcheck.Checked = True
            End If


        Else
        End If


        ' front_desk keeps tabs 1, 4 and 5, service_center keeps tabs 2 and 3, and any other value
        ' keeps all of them.
        If window_permit = "front_desk" Then
            TabControl1.TabPages.Remove(TabPage3)
            TabControl1.TabPages.Remove(TabPage2)
        ElseIf window_permit = "service_center" Then
            TabControl1.TabPages.Remove(TabPage1)
            TabControl1.TabPages.Remove(TabPage4)
            TabControl1.TabPages.Remove(TabPage5)
        End If
        ' The text matches an item that was already added, so the combo selects that entry. It
        ' would not if this ran before the Items.Add calls.
        status_comp.Text = received_str
        job_status_comb.Text = progress_in_str
        obj.gettable("select  shop_type from [settings]")
        ' The header renames use fixed column indexes, so reordering a grid's columns in the
        ' designer would retitle the wrong column.
        If obj.dt.Rows(0)(0).ToString = "Jewellery" Then
            Label24.Text = "Guarantee"
            Label28.Text = "Guarantee End Date"
            Label8.Text = "SN"

            data_grid.Columns(6).HeaderText = "SN"
            tech_Data_grid.Columns(8).HeaderText = "SN"

            job_grid.Columns(7).HeaderText = "SN"

            Label34.Text = "SN"
            Label48.Text = "SN"

            service_center_report_grig.Columns(7).HeaderText = "SN"
            front_desk_rpt_grig.Columns(8).HeaderText = "SN"
            Label59.Text = "SN"

            accessories_grid2.Columns(7).HeaderText = "SN"
            Label67.Text = "SN"


            Label77.Text = "Guarantee"
            Label76.Text = "Guarantee End Date"
        Else
            ' Shops that are not Jewellery relabel the other field and column 9 of tech_Data_grid
            ' as Password instead.
            Label5.Text = "Password"
            tech_Data_grid.Columns(9).HeaderText = "Password"

        End If
        ' On an empty table MAX returns NULL, which the comparison catches, so the first ticket is
        ' 1. Otherwise the text is added to 1 numerically, so a maximum of 41 gives 42.
        obj.gettable("SELECT MAX(ticket_no) FROM services_front_desk")
        If obj.dt.Rows(0)(0).ToString() = DBNull.Value.ToString() Then

            ticket_no_txt.Text = 1
        Else
            ticket_no_txt.Text = obj.dt.Rows(0)(0).ToString() + 1

        End If
        ' clear runs after the ticket number is set, and focus then goes to the client box.
        clear()
        client_combobox.Focus()

        obj.gettable("SELECT  [Username]  FROM [user_master] where status='" & "Yes" & "'  group by Username order by Username asc")

        obj.cmd.Parameters.Clear()
        ' SelectedIndex -1 removes the automatic first-row selection before Text is set to
        ' whatever inventory_management.ToolStripStatusLabel3 shows.
        received_by_comp.DataSource = obj.dt
        received_by_comp.DisplayMember = "Username"
        received_by_comp.ValueMember = "Username"
        received_by_comp.SelectedIndex = -1
        received_by_comp.Text = inventory_management.ToolStripStatusLabel3.Text


        ' The same active-user query runs again to bind handover1_txt, which is left with no
        ' selection.
        obj.gettable("SELECT  [Username]  FROM [user_master] where status='" & "Yes" & "'  group by Username order by Username asc")

        obj.cmd.Parameters.Clear()
        handover1_txt.DataSource = obj.dt
        handover1_txt.DisplayMember = "Username"
        handover1_txt.ValueMember = "Username"
        handover1_txt.SelectedIndex = -1

        ' clientData runs last, after every combo has been filled and bound.
        clientData()


    End Sub
#Region "Properties"
    ''' <summary>
    ''' Each grid gets the same seven style settings from inventory_management, and the panel and
    ''' group box share the form background color.
    ''' </summary>
    Private Sub colors()
        Panel1.BackColor = inventory_management.form__back_color
        GroupBox1.BackColor = inventory_management.form__back_color


        data_grid.ColumnHeadersDefaultCellStyle.BackColor = inventory_management.grid_header_back_color
        data_grid.ColumnHeadersDefaultCellStyle.ForeColor = inventory_management.grid_header_font_color
        ' Without switching off header visual styles, the header colors set above would not show
        ' while visual styles are active.
        data_grid.EnableHeadersVisualStyles = False
        data_grid.AlternatingRowsDefaultCellStyle.BackColor = inventory_management.grid_alter_back_color
        data_grid.AlternatingRowsDefaultCellStyle.ForeColor = inventory_management.grid_alter_font_color
        data_grid.DefaultCellStyle.BackColor = inventory_management.grid_default_back_color
        data_grid.DefaultCellStyle.ForeColor = inventory_management.grid_default_font_color

        front_desk_rpt_grig.ColumnHeadersDefaultCellStyle.BackColor = inventory_management.grid_header_back_color
        front_desk_rpt_grig.ColumnHeadersDefaultCellStyle.ForeColor = inventory_management.grid_header_font_color
        front_desk_rpt_grig.EnableHeadersVisualStyles = False
        front_desk_rpt_grig.AlternatingRowsDefaultCellStyle.BackColor = inventory_management.grid_alter_back_color
        front_desk_rpt_grig.AlternatingRowsDefaultCellStyle.ForeColor = inventory_management.grid_alter_font_color
        front_desk_rpt_grig.DefaultCellStyle.BackColor = inventory_management.grid_default_back_color
        front_desk_rpt_grig.DefaultCellStyle.ForeColor = inventory_management.grid_default_font_color

        tech_Data_grid.ColumnHeadersDefaultCellStyle.BackColor = inventory_management.grid_header_back_color
        tech_Data_grid.ColumnHeadersDefaultCellStyle.ForeColor = inventory_management.grid_header_font_color
        tech_Data_grid.EnableHeadersVisualStyles = False
        tech_Data_grid.AlternatingRowsDefaultCellStyle.BackColor = inventory_management.grid_alter_back_color
        tech_Data_grid.AlternatingRowsDefaultCellStyle.ForeColor = inventory_management.grid_alter_font_color
        tech_Data_grid.DefaultCellStyle.BackColor = inventory_management.grid_default_back_color
        tech_Data_grid.DefaultCellStyle.ForeColor = inventory_management.grid_default_font_color

        job_grid.ColumnHeadersDefaultCellStyle.BackColor = inventory_management.grid_header_back_color
        job_grid.ColumnHeadersDefaultCellStyle.ForeColor = inventory_management.grid_header_font_color
        job_grid.EnableHeadersVisualStyles = False
        job_grid.AlternatingRowsDefaultCellStyle.BackColor = inventory_management.grid_alter_back_color
        job_grid.AlternatingRowsDefaultCellStyle.ForeColor = inventory_management.grid_alter_font_color
        job_grid.DefaultCellStyle.BackColor = inventory_management.grid_default_back_color
        job_grid.DefaultCellStyle.ForeColor = inventory_management.grid_default_font_color


        service_center_report_grig.ColumnHeadersDefaultCellStyle.BackColor = inventory_management.grid_header_back_color
        service_center_report_grig.ColumnHeadersDefaultCellStyle.ForeColor = inventory_management.grid_header_font_color
        service_center_report_grig.EnableHeadersVisualStyles = False
        service_center_report_grig.AlternatingRowsDefaultCellStyle.BackColor = inventory_management.grid_alter_back_color
        service_center_report_grig.AlternatingRowsDefaultCellStyle.ForeColor = inventory_management.grid_alter_font_color
        service_center_report_grig.DefaultCellStyle.BackColor = inventory_management.grid_default_back_color
        service_center_report_grig.DefaultCellStyle.ForeColor = inventory_management.grid_default_font_color

        accessories_grid2.ColumnHeadersDefaultCellStyle.BackColor = inventory_management.grid_header_back_color
        accessories_grid2.ColumnHeadersDefaultCellStyle.ForeColor = inventory_management.grid_header_font_color
        accessories_grid2.EnableHeadersVisualStyles = False
        accessories_grid2.AlternatingRowsDefaultCellStyle.BackColor = inventory_management.grid_alter_back_color
        accessories_grid2.AlternatingRowsDefaultCellStyle.ForeColor = inventory_management.grid_alter_font_color
        accessories_grid2.DefaultCellStyle.BackColor = inventory_management.grid_default_back_color
        accessories_grid2.DefaultCellStyle.ForeColor = inventory_management.grid_default_font_color

        ' accessories_grid is styled here but is not part of the Jewellery header renames in the
        ' Load handler.
        accessories_grid.ColumnHeadersDefaultCellStyle.BackColor = inventory_management.grid_header_back_color
        accessories_grid.ColumnHeadersDefaultCellStyle.ForeColor = inventory_management.grid_header_font_color
        accessories_grid.EnableHeadersVisualStyles = False
        accessories_grid.AlternatingRowsDefaultCellStyle.BackColor = inventory_management.grid_alter_back_color
        accessories_grid.AlternatingRowsDefaultCellStyle.ForeColor = inventory_management.grid_alter_font_color
        accessories_grid.DefaultCellStyle.BackColor = inventory_management.grid_default_back_color
        accessories_grid.DefaultCellStyle.ForeColor = inventory_management.grid_default_font_color


    End Sub

#End Region
End Class
