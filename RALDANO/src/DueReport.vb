' Builds a customer or supplier due-balance summary as a Crystal report and opens it in a
' maximized viewer form. Session values such as user, language, company and branch are copied into
' fields on construction and on load, and are reloaded again if the company is still empty. The
' search button drives summary_reportshow, which picks the debtor or creditor ledger and loads the
' Arabic or English .rpt. It then either passes the filters as report parameters or fills the
' report from the sp_client_due_list result. Optional parameters go through
' SetReportParamIfExists, so reports that lack them still run, and the permission lookup decides
' whether searching is enabled.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Guna.UI2.AnimatorNS
Imports Npgsql

Public Class DueReport
    Private UserId As String
    Private UserName As String
    Private language As String
    Dim MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Reloads shared data first if CompanyId is still empty, then delegates to Class_db_selection,
    ''' which receives only the alias and none of this form's fields.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub


    Public Sub New()
        InitializeComponent()
        InitializeSharedData()
    End Sub
    Private Sub exitBtn_Click(sender As Object, e As EventArgs) Handles exitBtn.Click
        Me.Close()
    End Sub

    Private Sub searchBtn_Click(sender As Object, e As EventArgs) Handles searchBtn.Click
        summary_reportshow()
    End Sub

    Sub summary_reportshow()
        Try
            ' Ensure shared data is initialized
            If String.IsNullOrEmpty(CompanyId) Then
                InitializeSharedData()
            End If

            Dim cls As New Class1

            ' Update sp if missing/outdated so it accepts @financialYear (avoids "no parameter named")
            Try
                ' Reads the procedure's definition text. A missing procedure gives no usable def,
                ' and a definition that lacks @financialYear counts as outdated; either case
                ' rebuilds it through UpdateClass9StoreProceedures.
                Dim chk = cls.gettable("SELECT OBJECT_DEFINITION(OBJECT_ID(N'[dbo].[sp_client_due_list]')) AS def")
                If Not (chk IsNot Nothing AndAlso chk.Rows.Count > 0 AndAlso Not IsDBNull(chk.Rows(0)("def"))) OrElse chk.Rows(0)("def").ToString().IndexOf("@financialYear", StringComparison.OrdinalIgnoreCase) < 0 Then
                    Dim updater As New UpdateClass9StoreProceedures()
                    updater.sp_client_due_list()
                End If
            Catch
                ' Ignore check errors; run reports as-is
            End Try

            'determine voucher mode
            Dim ledger_mode As String
            If customerRad.Checked = True Then
                ledger_mode = "Sundry Debtors"
            Else
                ledger_mode = "Sundry Creditors"
            End If


            ' Determine op
            Dim onlyPendingBool As Boolean = PendingClientsRad.Checked
            ' The stored-procedure path always sends this integer form, while the report-parameter
            ' path chooses bool or int by the parameter's declared type.
            Dim onlyPendingInt As Integer = If(onlyPendingBool, 1, 0)
            ' Val returns 0 for empty or non-numeric text, so a blank financial year gives 0,
            ' which the stored-procedure path sends as NULL.
            Dim financialYearInt As Integer = Val(Class_sharedData.financialYear)
            Dim companyInt As Integer = Val(CompanyId)
            ' Branch filtering applies only when DataSharing is exactly "No". For example,
            ' BranchId "3" with sharing "Yes" gives 0, which the stored-procedure path turns into
            ' NULL so no single branch is selected.
            Dim branchInt As Integer = If(DataSharing = "No", Val(BranchId), 0)
            Dim report As New CrystalDecisions.CrystalReports.Engine.ReportDocument()

            If language = "AR" Then
                report.Load(Application.StartupPath & "\reports\client_statement_summary_report_ar.rpt")
            Else
                report.Load(Application.StartupPath & "\reports\client_statement_summary_report_en.rpt")
            End If
            ' Applies database logon details to the loaded report before any parameters or data
            ' are attached to it.
            ClassCrystalReport.ApplyReportLogon(report)

            'If report has @company parameter, use legacy sp_client_due_list. Otherwise use store proc for dataset
            Dim rptHasCompany As Boolean = False
            ' A @company parameter marks an .rpt that queries the database itself; without it, the
            ' rows must be supplied from the stored procedure's result.
            For Each param As ParameterFieldDefinition In report.DataDefinition.ParameterFields
                If String.Equals(param.Name, "@company", StringComparison.OrdinalIgnoreCase) Then
                    rptHasCompany = True
                    Exit For
                End If
            Next

            If rptHasCompany Then
                SetReportParamIfExists(report, "@company", companyInt)
                SetReportParamIfExists(report, "@branch", branchInt)
                SetReportParamIfExists(report, "@ledger_mode", ledger_mode)

                ' Set ShowPending parameter
                For Each param As ParameterFieldDefinition In report.DataDefinition.ParameterFields
                    ' The value follows the report's declared type: a boolean parameter gets True
                    ' or False, and any other type gets 1 or 0.
                    If String.Equals(param.Name, "@onlyPending", StringComparison.OrdinalIgnoreCase) Then
                        If param.ValueType = FieldValueType.BooleanField Then
                            report.SetParameterValue(param.Name, onlyPendingBool)
                        Else
                            report.SetParameterValue(param.Name, onlyPendingInt)
                        End If
                        Exit For
                    End If
                Next

                SetReportParamIfExists(report, "@financialYear", financialYearInt)


            Else
                ' RPT has no @company parameter — generate a dataset using store proc
                cls.cmd.Parameters.Clear()
                cls.cmd.CommandType = CommandType.StoredProcedure
                cls.cmd.CommandText = "sp_client_due_list"
                cls.cmd.Parameters.AddWithValue("@company", companyInt)
                ' A zero branch or year is sent as DBNull, so the procedure receives NULL for that
                ' filter rather than 0.
                cls.cmd.Parameters.AddWithValue("@branch", If(branchInt > 0, branchInt, DBNull.Value))
                cls.cmd.Parameters.AddWithValue("@ledger_mode", ledger_mode)
                cls.cmd.Parameters.AddWithValue("@onlyPending", onlyPendingInt) ' set it as integer
                cls.cmd.Parameters.AddWithValue("@financialYear", If(financialYearInt > 0, financialYearInt, DBNull.Value))

                ' Execute stored procedure
                cls.gettablestore("sp_client_due_list")

                'add datatable output of stored procderue as dataset table
                Dim ds As DataTable = If(cls.dt IsNot Nothing, cls.dt, New DataTable("client_due_list"))
                ClassCrystalReport.BindStoredProcTableDataSource(report, "client_due_list", ds)
            End If

            ' Header and voucher_mode are set after either data path and are skipped without error
            ' in reports that do not declare them.
            If customerRad.Checked = True Then
                SetReportParamIfExists(report, "header", "Customer Account Statement Summary/ ملخص كشف حساب العميل")
                SetReportParamIfExists(report, "voucher_mode", "Sundry Debtors")
            Else
                SetReportParamIfExists(report, "header", "Supplier Account Statement Summary/ ملخص كشف حساب المورد")
                SetReportParamIfExists(report, "voucher_mode", "Sundry Creditors")
            End If

            ' Clear any previous report source to dispose it
            Dim report_show As New report
            ' A new viewer form is created on every search, and its selection formula is cleared
            ' so no record filter limits the bound report.
            report_show.CrystalReportViewer1.ReportSource = Nothing

            report_show.CrystalReportViewer1.SelectionFormula = ""

            ' Assign the report source to a local report object
            report_show.CrystalReportViewer1.ReportSource = report

            ' Show the report
            report_show.CrystalReportViewer1.Visible = True
            report_show.WindowState = FormWindowState.Maximized
            report_show.Show()
            report_show.BringToFront()

        Catch ex As Exception
            ' Any exception from the stored procedure, report loading, parameters or display ends
            ' up here and is shown in a message box.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub

    ' Safe parameter setter: only set when report contains a parameter with matching name (case-insensitive)
    Private Sub SetReportParamIfExists(ByVal doc As ReportDocument, ByVal paramName As String, ByVal value As Object)
        ' Sets the value under the report's own spelling of the name. A Nothing value is sent as
        ' an empty string, an unmatched name does nothing, and any exception is swallowed.
        Try
            If doc Is Nothing OrElse doc.DataDefinition Is Nothing OrElse doc.DataDefinition.ParameterFields Is Nothing Then Exit Sub
            For Each pdef As ParameterFieldDefinition In doc.DataDefinition.ParameterFields
                If String.Equals(pdef.Name, paramName, StringComparison.OrdinalIgnoreCase) Then
                    doc.SetParameterValue(pdef.Name, If(value, ""))
                    Exit Sub
                End If
            Next
        Catch
            ' silently ignore any parameter related errors
        End Try
    End Sub

    Private Sub themes()
        ClassThemeManager.StyleReportFormGunaButtons(searchBtn, "display")
        ClassThemeManager.StyleReportFormGunaButtons(exitBtn, "exit")
        ClassThemeManager.StyleReportForm(Me, Headerlabel)
    End Sub
    Private userPermission As String = ""

    ''' <summary>
    ''' Only the listed permission strings change the search button; any other returned value leaves
    ''' its current enabled state untouched.
    ''' </summary>
    Private Sub LoadPermission()
        Dim cls As New ClassPermission()
        userPermission = cls.GetPermission("Financial Report")

        Select Case userPermission
            Case "deny", "read"
                searchBtn.Enabled = False
            Case "modify"
                searchBtn.Enabled = True
            Case "full permission"
                searchBtn.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Reloads shared data, applies theme styling, and then applies permissions, so the permission
    ''' check sets the search button's final enabled state.
    ''' </summary>
    Private Sub DueReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitializeSharedData()
        themes()
        LoadPermission()
    End Sub
End Class
