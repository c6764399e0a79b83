' Windows form that filters and shows a travel-agency sales Crystal report. On load it copies
' session values from shared data, formats the two date pickers and fills the customer and
' supplier combo boxes from ledger queries. The preview button builds a record selection formula
' from the date range and any chosen ledger names, then reportshow loads the report file, applies
' logon and date parameters and hands it to the viewer on the report form. In Arabic mode the
' combos display Arabic names but hold English names as values, which LedgerFilterName reads back
' for the formula.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Globalization

Public Class sales_report_travels
    ''' <summary>
    ''' Both combo loaders call gettable on this one object and bind its dt, so each load works on
    ''' whatever that call last filled.
    ''' </summary>
    Dim obj As New Class1
    '// Data Sharing Variables
    Dim UserId As String
    Dim UserName As String
    Dim CompanyId As String
    Dim BranchId As String
    Dim language As String
    Dim MainFormShared As Form

    ' Table-aware COMPANY & BRANCH filter
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    Private Sub previewbtn_Click(sender As Object, e As EventArgs) Handles previewbtn.Click
        Try
            'these code for filter from daily report


            Dim fromDateText As String = ClassFormControls.FormatDisplayDate(fromdate.Value)
            Dim toDateText As String = ClassFormControls.FormatDisplayDate(todate.Value)

            ' When both a supplier and a customer are chosen, both names filter the records.
            If suppliercombo.Text = "" And customercombo.Text = "" Then

                ' With no ledger chosen, only the date range filters, and both ends are inclusive.
                report.CrystalReportViewer1.SelectionFormula = " {sales_travel_agency.date} >= DateValue('" & fromDateText & "') and {sales_travel_agency.date} <= DateValue('" & toDateText & "')"
            ElseIf suppliercombo.Text <> "" And customercombo.Text = "" Then
                ' The supplier name is matched against the account_ledger_view field, while the
                ' customer name is matched against the account_ledger field.
                report.CrystalReportViewer1.SelectionFormula = "{account_ledger_view.ledger_name}='" & Replace(LedgerFilterName(suppliercombo), "'", "''") & "'" & " " & " and {sales_travel_agency.date} >= DateValue('" & fromDateText & "') and {sales_travel_agency.date} <= DateValue('" & toDateText & "')"

            ElseIf suppliercombo.Text = "" And customercombo.Text <> "" Then
                report.CrystalReportViewer1.SelectionFormula = "{account_ledger.ledger_name}='" & Replace(LedgerFilterName(customercombo), "'", "''") & "'" & " and {sales_travel_agency.date} >= DateValue('" & fromDateText & "') and {sales_travel_agency.date} <= DateValue('" & toDateText & "')"
            Else
                report.CrystalReportViewer1.SelectionFormula = "{account_ledger_view.ledger_name}='" & Replace(LedgerFilterName(suppliercombo), "'", "''") & "' and {account_ledger.ledger_name}='" & Replace(LedgerFilterName(customercombo), "'", "''") & "' and {sales_travel_agency.date} >= DateValue('" & fromDateText & "') and {sales_travel_agency.date} <= DateValue('" & toDateText & "')"
            End If
            ' The formula is set on the viewer before reportshow gives it a new ReportSource.
            reportshow()

        Catch ex As Exception

            MsgBox("Error: " + ex.Source + ": " + ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' The English ledger name behind an Arabic list entry; the report compares English names.
    ''' </summary>
    Private Function LedgerFilterName(combo As ComboBox) As String
        ' In Arabic mode SelectedValue is the English ledger_name bound in the loaders. If the
        ' typed text matches no list entry, SelectedValue is Nothing and the displayed text is
        ' used as it stands.
        If language = "AR" AndAlso combo.SelectedValue IsNot Nothing Then
            Return combo.SelectedValue.ToString()
        End If
        Return combo.Text
    End Function

    Sub reportshow()
        Try

            Dim cryRpt1 As New ReportDocument
            ' Both branches load the same report file, so the language setting does not change
            ' which report opens.
            If language = "AR" Then
                cryRpt1.Load(Application.StartupPath & "\reports\sales_EN_Travel_service.rpt")
            Else
                cryRpt1.Load(Application.StartupPath & "\reports\sales_EN_Travel_service.rpt")
            End If


            'choose the path of report
            ClassCrystalReport.ApplyReportLogon(cryRpt1)
            ' Any report already shown in the viewer is closed before a new document replaces it.
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            'here pass parameter from form to crystal report

            cryRpt1.SetParameterValue("fromdate", fromdate.Text)
            cryRpt1.SetParameterValue("todate", todate.Text)
            'here execute report in crystal report viewr
            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = cryRpt1
            report.CrystalReportViewer1.Visible = True
            report.Show()

        Catch ex As Exception
            MsgBox("Error: " + ex.Source + ": " + ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub


    Private Sub sales_report_travels_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '// Load Shared Data
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm

        ' The date format is applied before the combos load, so the pickers are set before either
        ' preview path can read them.
        ClassFormControls.ApplyDateFormat(fromdate, "date")
        ClassFormControls.ApplyDateFormat(todate, "date")
        customerData()
        supplierData()
    End Sub
    Public Sub customerData()

        If language = "AR" Then

            ' In SQL, AND binds tighter than OR, so Cash A/c rows are returned whatever their
            ' status or group. GROUP BY removes duplicate names that the join produces.
            obj.gettable("SELECT   [ledger_name_ar], [ledger_name] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and B.[account_group_name]='Sundry Debtors'  or ledger_name like'Cash A/c' group by [ledger_name_ar], [ledger_name]")
            obj.cmd.Parameters.Clear()
            customercombo.DataSource = obj.dt
            customercombo.DisplayMember = "ledger_name_ar"
            customercombo.ValueMember = "ledger_name"
            ' Index -1 leaves the combo blank, so a preview with no pick applies no customer
            ' filter.
            customercombo.SelectedIndex = -1
        Else

            obj.gettable("SELECT   [ledger_name] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and B.[account_group_name]='Sundry Debtors'  or ledger_name like'Cash A/c' group by [ledger_name]")
            obj.cmd.Parameters.Clear()
            customercombo.DataSource = obj.dt
            customercombo.DisplayMember = "ledger_name"
            customercombo.ValueMember = "ledger_name"
            customercombo.SelectedIndex = -1
        End If

    End Sub
    Public Sub supplierData()


        If language = "AR" Then

            ' This is the same query shape as the customer list, but for Sundry Creditors, and
            ' Cash A/c is again included through the OR.
            obj.gettable("SELECT   [ledger_name_ar], [ledger_name] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and B.[account_group_name]='Sundry Creditors'  or ledger_name like'Cash A/c' group by [ledger_name_ar], [ledger_name]")
            obj.cmd.Parameters.Clear()
            suppliercombo.DataSource = obj.dt
            suppliercombo.DisplayMember = "ledger_name_ar"
            suppliercombo.ValueMember = "ledger_name"
            ' A blank supplier combo means the preview adds no supplier condition.
            suppliercombo.SelectedIndex = -1
        Else

            obj.gettable("SELECT   [ledger_name] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and B.[account_group_name]='Sundry Creditors'  or ledger_name like'Cash A/c' group by [ledger_name]")
            obj.cmd.Parameters.Clear()
            suppliercombo.DataSource = obj.dt
            suppliercombo.DisplayMember = "ledger_name"
            suppliercombo.ValueMember = "ledger_name"
            suppliercombo.SelectedIndex = -1
        End If


    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click

        ' Closing the form leaves any report already shown on the report form open.
        Me.Close()


    End Sub

End Class
