Public Class day_book_rpt
    Dim obj As New Class1
    Dim ar_cultur As New System.Globalization.CultureInfo("ar-sa")
    Dim en_cultur As New System.Globalization.CultureInfo("en-gb")
    ''' <summary>
    ''' Chooses a report file from the checked layout button, the language label and vat_status,
    ''' then logs the report on, closes whatever the viewer shows, sets parameters and displays it.
    ''' It runs from Display_btn_Click, which sets the viewer's SelectionFormula first, so the row
    ''' filter comes from there and the parameters below feed only the report.
    ''' </summary>
    Public Sub reportshow()
        Try
            Dim rptDoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            ' If none of the three buttons is checked, no file is loaded. The load handler checks
            ' RadioButton1, so a layout is normally chosen.
            If (RadioButton1.Checked = True) Then
                If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                    rptDoc.Load(Application.StartupPath & "\reports\Day_Book_AR.rpt")
                Else
                    rptDoc.Load(Application.StartupPath & "\reports\Day_Book_EN.rpt")
                End If
            ElseIf (RadioButton2.Checked = True) Then
                If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                    rptDoc.Load(Application.StartupPath & "\reports\Day_Book_A4_AR.rpt")
                Else
                    rptDoc.Load(Application.StartupPath & "\reports\Day_Book_A4_EN.rpt")
                End If
            ElseIf (detail_radio.Checked = True) Then
                If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                    ' Only the exact value "Item_Incl_tax" picks the tax-inclusive layout. If the
                    ' settings table had no row, vat_status stays Nothing and the plain item
                    ' layout is used.
                    If vat_status = "Item_Incl_tax" Then
                        rptDoc.Load(Application.StartupPath + "\reports\sales_invoice_details_AR_item_incl_tax.rpt")
                    Else
                        rptDoc.Load(Application.StartupPath + "\reports\sales_invoice_details_AR_item.rpt")
                    End If
                Else
                    If vat_status = "Item_Incl_tax" Then
                        rptDoc.Load(Application.StartupPath + "\reports\sales_invoice_details_EN_item_incl_tax.rpt")
                    Else
                        rptDoc.Load(Application.StartupPath + "\reports\sales_invoice_details_EN_item.rpt")
                    End If

                End If
            End If
            ' Logon is applied to the new document, and the report the viewer currently holds is
            ' closed before the parameters are set and the source is replaced.
            ClassCrystalReport.ApplyReportLogon(rptDoc)
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            ' Dates go in as the pickers' display text. The actual date and time filtering is done
            ' by the SelectionFormula.
            rptDoc.SetParameterValue("fromdate", fromdate.Text)
            rptDoc.SetParameterValue("todate", todate.Text)
            ' Detail layouts get a fixed tax_mode of "All_Inv" and no time or user parameters. Day
            ' book layouts get the time range and the user label instead.
            If detail_radio.Checked = True Then
                rptDoc.SetParameterValue("tax_mode", "All_Inv")
                If inventory_management.culture_toolstrip.Text = "ar" Then
                    rptDoc.SetParameterValue("culture", "ar")
                Else
                    rptDoc.SetParameterValue("culture", "en")
                End If
            Else
                rptDoc.SetParameterValue("from_time", fromtime_picker.Text)
                rptDoc.SetParameterValue("to_time", totime_picker.Text)
                ' An empty username matches the formula branch that has no user filter, so the
                ' report is labelled "All Users".
                If username.Text = "" Then
                    rptDoc.SetParameterValue("user", "All Users")
                Else
                    rptDoc.SetParameterValue("user", username.Text)
                End If
                If inventory_management.culture_toolstrip.Text = "ar" Then
                    rptDoc.SetParameterValue("culture", "ar")
                Else
                    rptDoc.SetParameterValue("culture", "en")
                End If
            End If
            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = rptDoc
            report.CrystalReportViewer1.Visible = True
            report.Show()
        Catch ex As Exception
            ' Any failure while loading, logging on or setting parameters lands here, and the
            ' report form is not shown.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Holds the first row's Vat_apply_type from settings, read at form load. Only reportshow reads
    ''' it, to choose the detail layout.
    ''' </summary>
    Private vat_status As String
    Private Sub day_book_rpt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        obj.gettable("select   [Vat_apply_type] FROM [settings]")
        If obj.dt.Rows.Count > 0 Then
            vat_status = obj.dt.Rows(0)(0).ToString
        End If


        ClassFormControls.ApplyDateFormat(fromdate, "date")
        ClassFormControls.ApplyDateFormat(todate, "date")

        ' Both time pickers are 24-hour spinners with defaults of 00:00:00 and 23:59:59, so an
        ' untouched range covers whole days, from the start of fromdate to the end of todate.
        fromtime_picker.CustomFormat = "HH:mm:ss"
        fromtime_picker.Format = DateTimePickerFormat.Custom
        fromtime_picker.ShowUpDown = True
        fromtime_picker.Text = "00:00:00"

        totime_picker.CustomFormat = "HH:mm:ss"
        totime_picker.Format = DateTimePickerFormat.Custom
        totime_picker.ShowUpDown = True
        totime_picker.Text = "23:59:59"
        ' Reads the permission that the logged-in user's group has for this screen. The username
        ' is escaped with QuoteLiteral.
        obj.gettable("SELECT  a.[permision]   FROM [security_master]A inner join [user_master] B on a.group_name =b.[group_name] where b.Username= N'" & QuoteLiteral(inventory_management.ToolStripStatusLabel3.Text) & "' and a.[screen_name]='day_book_rpt'")
        If obj.dt.Rows.Count > 0 Then
            ' "deny" disables Display and locks the user to the current login. "read" locks the
            ' user but still allows display. "modify" changes nothing. "full permission" lists
            ' active users. When no permission row exists, the form is left as designed.
            If obj.dt.Rows(0)(0).ToString = "deny" Then
                Display_btn.Enabled = False
                username.Text = inventory_management.ToolStripStatusLabel3.Text
                username.Enabled = False

            ElseIf obj.dt.Rows(0)(0).ToString = "read" Then
                username.Text = inventory_management.ToolStripStatusLabel3.Text
                username.Enabled = False
            ElseIf obj.dt.Rows(0)(0).ToString = "modify" Then
            ElseIf obj.dt.Rows(0)(0).ToString = "full permission" Then
                ' GROUP BY leaves one entry per username, even when user_master repeats a name.
                obj.gettable("select [Username]  FROM [user_master] where status='Yes' GROUP BY Username ")
                obj.cmd.Parameters.Clear()
                username.DataSource = obj.dt
                username.DisplayMember = "Username"
                username.ValueMember = "Username"
                ' With no selection, Text is empty, which the click handler and reportshow treat
                ' as all users.
                username.SelectedIndex = -1
            End If
        Else
        End If
        RadioButton1.Checked = True
    End Sub

    Private Sub Display_btn_Click(sender As Object, e As EventArgs) Handles Display_btn.Click
        ' Joins the date from one picker with the time from another, separated by a space. For
        ' example, fromdate with the default 00:00:00 marks the start of that day. Both bounds are
        ' inclusive in the formulas below.
        Dim fromdate_db As String = ClassFormControls.FormatDisplayDate(fromdate.Value) & " " & ClassFormControls.FormatDbTime(fromtime_picker.Value)
        Dim todate_db As String = ClassFormControls.FormatDisplayDate(todate.Value) & " " & ClassFormControls.FormatDbTime(totime_picker.Value)
        ' Detail layouts filter on Sales_invoice.date and user_master.Username. Day book layouts
        ' filter on day_book.date and day_book.username.
        If detail_radio.Checked = True Then
            If username.Text = "" Then
                report.CrystalReportViewer1.SelectionFormula = " {Sales_invoice.date} >= DatetimeValue('" & fromdate_db & "') and {Sales_invoice.date}  <=  DatetimeValue('" & todate_db & "')"
            Else
                report.CrystalReportViewer1.SelectionFormula = "{user_master.Username}='" & QuoteLiteral(username.Text) & "'and  {Sales_invoice.date} >=  DatetimeValue('" & fromdate_db & "') and {Sales_invoice.date}  <=  DatetimeValue('" & todate_db & "')"
            End If
        Else
            If username.Text = "" Then
                report.CrystalReportViewer1.SelectionFormula = "{day_book.date} >= DatetimeValue('" & fromdate_db & "')  and {day_book.date} <= DatetimeValue('" & todate_db & "') "
            Else
                report.CrystalReportViewer1.SelectionFormula = "{day_book.username}='" & QuoteLiteral(username.Text) & "' and {day_book.date} >= DatetimeValue('" & fromdate_db & "')  and {day_book.date} <= DatetimeValue('" & todate_db & "') "
            End If
        End If
        reportshow()
    End Sub


    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Doubles single quotes so the value stays inside a quoted literal in both the SQL and the
    ''' report formulas. For example, O'Neil becomes O''Neil, and Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function QuoteLiteral(value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function


End Class
