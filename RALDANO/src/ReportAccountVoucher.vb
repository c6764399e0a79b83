' Builds and shows a Crystal Reports listing of receipt, payment or expense vouchers, chosen by
' the caller through ParentVoucher before the form loads. On load the form caches session values
' from Class_sharedData. It then fills the user, cash/bank and party or expense ledger combos with
' queries run through a Class1 instance, reading each result from its dt table. The search button
' turns the date range, company, branch, financial year, radio choice and any combo selections
' into a Crystal selection formula on the viewer of the form named report. reportshow then loads
' the matching summary or detail .rpt file in Arabic or English and shows it. Every handler
' reports failures in a message box instead of throwing.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports MessagingToolkit.QRCode
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Management
Imports Newtonsoft.Json
Imports Guna.UI.WinForms
Imports System.Data.SqlTypes

Imports CrystalDecisions.Windows.Forms
Imports System.Data.SqlClient


Public Class ReportAccountVoucher
    ''' <summary>
    ''' Query helper reused for every lookup in the form; each combo is bound to obj.dt directly
    ''' after its own gettable call, before the next query runs.
    ''' </summary>
    Dim obj As New Class1
    Private UserId As String
    Private username As String
    Private language As String
    Private MainFormShared As Form
    ''' <summary>
    ''' CompanyId and BranchId are kept as strings and pass through Val when written into the
    ''' formula, so an empty or non-numeric value becomes 0.
    ''' </summary>
    Private CompanyId As String
    Private BranchId As String
    ''' <summary>
    ''' Must be set to Receipt, Payment or Expenses before the form loads. It picks the labels, the
    ''' ledger group listed, the voucher table in the formula and the .rpt file.
    ''' </summary>
    Public ParentVoucher As String

    Public Sub New()
        InitializeComponent()
        ' Copies session values in the constructor, so they are present even if
        ' GetCompanyBranchFilter is called before Load.
        InitializeSharedData()
    End Sub

    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    ''' <summary>
    ''' Read from Class_db_selection on every access rather than cached. No means the formula
    ''' filters by both company and branch; any other value filters by company only.
    ''' </summary>
    ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Returns the company/branch SQL condition appended to each lookup query, with tableAlias
    ''' qualifying the columns when the query joins tables, as with a in the ledger queries. If
    ''' CompanyId is still empty, the cached session fields are refreshed before the work is
    ''' delegated to Class_db_selection.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Ensure we're using the latest values
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If

        ' Delegate to the shared function
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    ''' <summary>
    ''' Applies the shared report theme to both buttons and the form; Load calls it after the header
    ''' text is set.
    ''' </summary>
    Private Sub themes()
        'Style report form buttons
        ClassThemeManager.StyleReportFormGunaButtons(searchBtn, "display")
        ClassThemeManager.StyleReportFormGunaButtons(exitBtn, "exit")

        ClassThemeManager.StyleReportForm(Me, Headerlabel)
    End Sub
    ''' <summary>
    ''' Re-reads the session values at load time, so values changed since the constructor ran are
    ''' the ones used.
    ''' </summary>
    Private Sub ReportAccountVoucher_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Re-initialize shared data
            InitializeSharedData()
            ClassFormControls.ApplyDateFormat(fromdate, "date")
            ClassFormControls.ApplyDateFormat(todate, "date")

            Dim voucher As String = ""
            ' The localized voucher label becomes the radio text and, in Arabic, part of the
            ' header; any other ParentVoucher value leaves the label empty.
            If ParentVoucher = "Receipt" Then
                voucher = "سند قبض"
            ElseIf ParentVoucher = "Payment" Then
                voucher = "سند صرف"
            ElseIf ParentVoucher = "Expenses" Then
                voucher = "نفقات"
            End If
            onlyVoucherRad.Text = voucher

            If language = "AR" Then
                Headerlabel.Text = voucher & " تقرير"
            Else
                Headerlabel.Text = ParentVoucher & " Report"
            End If
            themes()
            ' Lists active users of the current company/branch; GROUP BY collapses repeated
            ' usernames into one entry.
            obj.gettable("select [Username] FROM [user_master] where status='Yes' and " & GetCompanyBranchFilter() & " GROUP BY Username ")
            obj.cmd.Parameters.Clear()

            username_txt.DataSource = obj.dt
            username_txt.DisplayMember = "Username"
            username_txt.ValueMember = "Username"
            ' No user is preselected, so the combo text stays empty and searchBtn_Click adds no
            ' user filter unless one is picked.
            username_txt.SelectedIndex = -1

            If language = "AR" Then

                ' Cash/bank ledgers are listed by ledger_name even in Arabic, matching the
                ' ledger_name lookup of the payment ledger id in searchBtn_Click.
                obj.gettable("SELECT [ledger_name] FROM [account_ledger]A inner join [account_group]B on a.parent_group=b.id where (account_group_name='Cash In Hand' or account_group_name='Bank Accounts') and " & GetCompanyBranchFilter("a"))
                obj.cmd.Parameters.Clear()

                payment_type.DataSource = obj.dt
                payment_type.DisplayMember = "ledger_name"
                payment_type.ValueMember = "ledger_name"
                payment_type.SelectedIndex = -1

                If ParentVoucher = "Receipt" Then
                    onlyVoucherRad.Text = "سند قبض"
                    ' Party ledgers come from Sundry Debtors for receipts, Sundry Creditors for
                    ' payments and Indirect Expenses for expenses. In Arabic the ledger_name_ar
                    ' column is bound, matching the Arabic branch of the ledger filter in
                    ' searchBtn_Click.
                    obj.gettable("SELECT [ledger_name_ar] FROM [account_ledger]A inner join [account_group]B on a.parent_group=b.id where account_group_name='Sundry Debtors' and " & GetCompanyBranchFilter("a"))
                ElseIf ParentVoucher = "Payment" Then
                    onlyVoucherRad.Text = "سند صرف"
                    obj.gettable("SELECT [ledger_name_ar] FROM [account_ledger]A inner join [account_group]B on a.parent_group=b.id where account_group_name='Sundry Creditors' and " & GetCompanyBranchFilter("a"))
                ElseIf ParentVoucher = "Expenses" Then
                    onlyVoucherRad.Text = "نفقات"
                    obj.gettable("SELECT [ledger_name_ar] FROM [account_ledger]A inner join [account_group]B on a.parent_group=b.id where account_group_name='Indirect Expenses' and " & GetCompanyBranchFilter("a"))
                End If
                obj.cmd.Parameters.Clear()

                ledgercombobox.DataSource = obj.dt
                ledgercombobox.DisplayMember = "ledger_name_ar"
                ledgercombobox.ValueMember = "ledger_name_ar"
                ledgercombobox.SelectedIndex = -1

            Else
                obj.gettable("SELECT [ledger_name] FROM [account_ledger]A inner join [account_group]B on a.parent_group=b.id where (account_group_name='Cash In Hand' or account_group_name='Bank Accounts') and " & GetCompanyBranchFilter("a"))
                obj.cmd.Parameters.Clear()

                payment_type.DataSource = obj.dt
                payment_type.DisplayMember = "ledger_name"
                payment_type.ValueMember = "ledger_name"
                payment_type.SelectedIndex = -1

                If ParentVoucher = "Receipt" Then
                    onlyVoucherRad.Text = "Only Receipt"
                    obj.gettable("SELECT [ledger_name] FROM [account_ledger]A inner join [account_group]B on a.parent_group=b.id where account_group_name='Sundry Debtors' and " & GetCompanyBranchFilter("a"))
                ElseIf ParentVoucher = "Payment" Then
                    onlyVoucherRad.Text = "Only Payment"
                    obj.gettable("SELECT [ledger_name] FROM [account_ledger]A inner join [account_group]B on a.parent_group=b.id where account_group_name='Sundry Creditors' and " & GetCompanyBranchFilter("a"))
                ElseIf ParentVoucher = "Expenses" Then
                    onlyVoucherRad.Text = "Only Expenses"
                    obj.gettable("SELECT [ledger_name] FROM [account_ledger]A inner join [account_group]B on a.parent_group=b.id where account_group_name='Indirect Expenses' and " & GetCompanyBranchFilter("a"))
                End If
                obj.cmd.Parameters.Clear()
                ledgercombobox.DataSource = obj.dt
                ledgercombobox.DisplayMember = "ledger_name"
                ledgercombobox.ValueMember = "ledger_name"
                ledgercombobox.SelectedIndex = -1

            End If

        Catch ex As Exception
            ' A failure here is shown to the user, and every combo not yet bound stays empty.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    Private Sub searchBtn_Click(sender As Object, e As EventArgs) Handles searchBtn.Click
        Try
            Dim crystalformula As String = ""
            ' Both bounds are inclusive: the formula compares with >= and <= on Date(), which
            ' drops any time part of the stored voucher date.
            Dim crystalFromDate As String = ClassFormControls.FormatCrystalReportsDate(fromdate.Value)
            Dim crystalToDate As String = ClassFormControls.FormatCrystalReportsDate(todate.Value)
            ' Val turns a missing or non-numeric financial year into 0, which skips the year
            ' filter below.
            Dim finance_year As Integer = Val(Class_sharedData.financialYear)

            If ParentVoucher = "Receipt" Then
                ' With DataSharing No, CompanyId 3, BranchId 1 and year 2, this branch yields the
                ' date range followed by {receipt_voucher.company} = 3 and
                ' {receipt_voucher.branch} = 1 and {receipt_voucher.financial_year} = 2.
                crystalformula = "Date({receipt_voucher.date}) >= Date(" & crystalFromDate & ") and Date({receipt_voucher.date}) <= Date(" & crystalToDate & ")"
                If DataSharing = "No" Then
                    crystalformula &= " and {receipt_voucher.company} = " & Val(CompanyId) & " and {receipt_voucher.branch} = " & Val(BranchId)
                Else
                    crystalformula &= " and {receipt_voucher.company} = " & Val(CompanyId)
                End If
                If finance_year > 0 Then
                    crystalformula &= " and {receipt_voucher.financial_year} = " & finance_year
                End If
                ' Summary keeps only credit rows of receipts, while the only-voucher choice keeps
                ' rows with a non-empty voucher number. With neither checked, every row in range
                ' stays.
                If sumryradbtn.Checked = True Then
                    crystalformula &= " and {receipt_voucher.accountsMode}='Cr'"
                ElseIf onlyVoucherRad.Checked = True Then
                    crystalformula &= " and {receipt_voucher.voucher_no}<>''"
                End If

            ElseIf ParentVoucher = "Payment" Then

                ' Payments and expenses share payments_voucher, and their summary keeps debit
                ' rows.
                crystalformula = "Date({payments_voucher.date}) >= Date(" & crystalFromDate & ") and Date({payments_voucher.date}) <= Date(" & crystalToDate & ")"
                If DataSharing = "No" Then
                    crystalformula &= " and {payments_voucher.company} = " & Val(CompanyId) & " and {payments_voucher.branch} = " & Val(BranchId)
                Else
                    crystalformula &= " and {payments_voucher.company} = " & Val(CompanyId)
                End If
                If finance_year > 0 Then
                    crystalformula &= " and {payments_voucher.financial_year} = " & finance_year
                End If
                If sumryradbtn.Checked = True Then
                    crystalformula &= " and {payments_voucher.accountsMode}='Dr'"
                ElseIf onlyVoucherRad.Checked = True Then
                    crystalformula &= " and {payments_voucher.voucher_no}<>''"
                End If
                ' Excluding the Indirect Expenses group separates payments from expenses, which
                ' keep only that group.
                crystalformula &= " and {account_group.account_group_name}<>'Indirect Expenses'"

            ElseIf ParentVoucher = "Expenses" Then
                crystalformula = "Date({payments_voucher.date}) >= Date(" & crystalFromDate & ") and Date({payments_voucher.date}) <= Date(" & crystalToDate & ")"
                If DataSharing = "No" Then
                    crystalformula &= " and {payments_voucher.company} = " & Val(CompanyId) & " and {payments_voucher.branch} = " & Val(BranchId)
                Else
                    crystalformula &= " and {payments_voucher.company} = " & Val(CompanyId)
                End If
                If finance_year > 0 Then
                    crystalformula &= " and {payments_voucher.financial_year} = " & finance_year
                End If
                If sumryradbtn.Checked = True Then
                    crystalformula &= " and {payments_voucher.accountsMode}='Dr'"
                ElseIf onlyVoucherRad.Checked = True Then
                    crystalformula &= " and {payments_voucher.voucher_no}<>''"
                End If
                ' Expenses keep only rows whose account group is Indirect Expenses, the complement
                ' of the Payment filter above.
                crystalformula &= " and {account_group.account_group_name}='Indirect Expenses'"

            End If
            ' Compares the column Load bound for the current language. Single quotes are doubled,
            ' so a name like O'Neil becomes 'O''Neil' inside the formula string.
            If ledgercombobox.Text <> "" Then
                If language = "AR" Then
                    crystalformula = crystalformula & " and {account_ledger.ledger_name_ar} = '" & ledgercombobox.Text.Replace("'", "''") & "' "
                Else
                    crystalformula = crystalformula & " and {account_ledger.ledger_name} = '" & ledgercombobox.Text.Replace("'", "''") & "' "
                End If
            End If
            ' The cash or bank ledger is the opposite ledger of the party and expense rows, so it is
            ' matched by its id against the voucher's opposit_ledger_name. It is looked up by
            ' ledger_name, which the payment type combo lists in both languages.
            If payment_type.Text <> "" Then
                ' Cleared first so no parameter left from an earlier query is sent with this one.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@paymentLedger", payment_type.Text)
                obj.gettable("SELECT [id] FROM [account_ledger] WHERE [ledger_name] = @paymentLedger and " & GetCompanyBranchFilter(""))
                obj.cmd.Parameters.Clear()
                ' A name with no matching ledger gives id 0, which still goes into the formula, so
                ' only rows whose opposite ledger id is 0 would match.
                Dim paymentLedgerId As Integer = If(obj.dt.Rows.Count > 0, CInt(obj.dt.Rows(0)(0)), 0)
                If language = "AR" Then
                    ' Receipts keep the opposite ledger on receipt_voucher, while payments and
                    ' expenses keep it on payments_voucher. Both language branches build the same
                    ' clause.
                    crystalformula = crystalformula & " and {" & If(ParentVoucher = "Receipt", "receipt_voucher", "payments_voucher") & ".opposit_ledger_name} = " & paymentLedgerId & " "
                Else
                    crystalformula = crystalformula & " and {" & If(ParentVoucher = "Receipt", "receipt_voucher", "payments_voucher") & ".opposit_ledger_name} = " & paymentLedgerId & " "
                End If
            End If
            If username_txt.Text <> "" Then
                ' Uses the same quote doubling as the ledger filter.
                crystalformula = crystalformula & " and {user_master.Username} = '" & username_txt.Text.Replace("'", "''") & "' "
            End If

            ' The formula is set on the viewer itself, and reportshow then gives that viewer a new
            ' report source.
            report.CrystalReportViewer1.SelectionFormula = crystalformula

            reportshow()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Picks the .rpt by voucher kind, summary radio and language from the reports folder beside
    ''' the executable. Payment and Expenses share the payment files and differ only by the
    ''' selection formula.
    ''' </summary>
    Private Sub reportshow()

        Try
            Dim cryRpt As New ReportDocument
            If ParentVoucher = "Receipt" Then
                If sumryradbtn.Checked = True Then
                    If language = "AR" Then
                        cryRpt.Load(Application.StartupPath & "\reports\receiptsummaryreport_ar.rpt")
                    Else
                        cryRpt.Load(Application.StartupPath & "\reports\ReceiptSummaryReport_EN.rpt")
                    End If
                Else
                    If language = "AR" Then
                        cryRpt.Load(Application.StartupPath & "\reports\ReceiptDetailReport_ar.rpt")
                    Else
                        cryRpt.Load(Application.StartupPath & "\reports\ReceiptDetailReport_EN.rpt")
                    End If
                End If
            ElseIf ParentVoucher = "Payment" Or ParentVoucher = "Expenses" Then
                If sumryradbtn.Checked = True Then
                    If language = "AR" Then
                        cryRpt.Load(Application.StartupPath & "\reports\Paymentsummaryreport_ar.rpt")
                    Else
                        cryRpt.Load(Application.StartupPath & "\reports\PaymentSummaryReport_EN.rpt")
                    End If
                Else
                    If language = "AR" Then
                        cryRpt.Load(Application.StartupPath & "\reports\PaymentDetailReport_ar.rpt")
                    Else
                        cryRpt.Load(Application.StartupPath & "\reports\PaymentDetailReport_EN.rpt")
                    End If
                End If
            End If
            ' Applies the database logon to the loaded report and closes whatever the viewer
            ' showed before, ahead of setting parameters and the new source.
            ClassCrystalReport.ApplyReportLogon(cryRpt)
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)

            ' Passes the pickers' display text, so the report shows dates in the format
            ' ApplyDateFormat set during Load.
            cryRpt.SetParameterValue("fromdate", fromdate.Text)
            cryRpt.SetParameterValue("todate", todate.Text)

            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = cryRpt
            report.CrystalReportViewer1.Visible = True
            ' Drill-down is switched off before the report form is shown.
            report.CrystalReportViewer1.EnableDrillDown = False
            report.Show()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub

    Private Sub exitBtn_Click(sender As Object, e As EventArgs) Handles exitBtn.Click
        ' Closes only this filter form; the report form opened by reportshow is a separate form.
        Me.Close()
    End Sub



End Class
