' Collects filters (date range, invoice number, user, payment type, customer, item group, item)
' for a food-court voucher report and sends them either to ClassPrintFoodcourtReport or to a
' Crystal Reports document. Load reads session values, builds the header from voucher_type_master,
' applies the "Sales Report" permission and fills the combos in the session language. Each mode
' radio button calls ClearAndEnableFields and then disables the filters that mode does not use. On
' search, every mode except summary_A4_rad goes straight to reportshow and the printer class. The
' A4 summary first builds a Crystal selection formula on the shared viewer. The item and customer
' combos keep itemidTxt and ledgerIdtxt in step, and those id boxes, not the combo text, drive the
' item and customer filters.
Imports System.Globalization
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Text.RegularExpressions
Imports System.Drawing.Printing

Public Class foudcourt_voucher_reports
    ''' <summary>
    ''' Shared by the Load queries and LoadPermission; each combo is bound to obj.dt immediately
    ''' after its own gettable call.
    ''' </summary>
    Private obj As New Class1
    Dim ar_cultur As New CultureInfo("ar-sa")
    Dim en_cultur As New CultureInfo("en-gb")
    ''' <summary>
    ''' Session copies filled by InitializeSharedData; methods that need them re-read the session
    ''' when CompanyId is still empty.
    ''' </summary>
    Dim UserId As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String
    ''' <summary>
    ''' Holds the "Sales Report" permission text, empty until LoadPermission runs;
    ''' ClearAndEnableFields reads it to decide whether username_txt may be enabled.
    ''' </summary>
    Dim userPermission As String = ""

    ''' <summary>
    ''' Set by the caller before the form loads; it selects the header row, filters the A4 formula
    ''' and goes to the printer. Nothing is treated as an empty string wherever it is used.
    ''' </summary>
    Public report_VoucherName As String

    ''' <summary>
    ''' Reading the session here, before Load, lets public members such as GetCompanyBranchFilter
    ''' work even if they are called before the form is shown.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Initialize shared data
        InitializeSharedData()
    End Sub
    ''''''''''''''''''''''''''''''for company''''''''''''''''''''''''''''''''''

    Public ReadOnly Property DataSharing() As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Returns the condition text that the queries append after "where" or "and"; tableAlias
    ''' qualifies its columns, as "A" does for account_ledger in the customer query.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub
    ''' <summary>
    ''' Only "full permission" falls through to load the user list. "deny" and "read" disable
    ''' searchBtn and pin username_txt to the current user; "modify" and any other value return with
    ''' the user combo unfilled.
    ''' </summary>
    Private Sub LoadPermission()
        Dim cls As New ClassPermission()
        userPermission = cls.GetPermission("Sales Report")

        Select Case userPermission
            Case "deny", "read"
                searchBtn.Enabled = False
                username_txt.Text = username
                username_txt.Enabled = False
                Return
            Case "modify"
                Return
            ' Empty on purpose: leaves the Select so the user list below is loaded.
            Case "full permission"
            Case Else
                Return
        End Select

        ' GROUP BY yields one row per active username within the company and branch filter.
        obj.gettable("select [Username]  FROM [user_master] where status='Yes' and " & GetCompanyBranchFilter("") & " GROUP BY Username ")
        obj.cmd.Parameters.Clear()
        username_txt.DataSource = obj.dt
        username_txt.DisplayMember = "Username"
        username_txt.ValueMember = "Username"
        ' No user is preselected, so searchBtn_Click adds no username condition until one is
        ' chosen.
        username_txt.SelectedIndex = -1

    End Sub
    Private Sub themes()

        ClassThemeManager.StyleReportFormButtons(searchBtn, "display")
        ClassThemeManager.StyleReportFormButtons(exitbtn, "exit")

        ClassThemeManager.StyleReportForm(Me, Headerlabel)


    End Sub
    ''' <summary>
    ''' Order matters: session values first, then the header, then permission (so username_txt is
    ''' locked before any mode handler runs), then language, mode and combo lists.
    ''' </summary>
    Private Sub foudcourt_voucher_reports_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Initialize shared data
            InitializeSharedData()
            ClassFormControls.ApplyDateFormat(fromdate, "date")
            ClassFormControls.ApplyDateFormat(todate, "date")

            themes()

            ' Single quotes in the voucher name are doubled, and the N prefix keeps Arabic text
            ' intact. If no row matches, Headerlabel keeps its designer text.
            obj.gettable("Select  [voucher_name],[voucher_name_ar]   FROM [voucher_type_master] where voucher_name= N'" & If(report_VoucherName, "").Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))

            If obj.dt.Rows.Count > 0 Then

                If language = "AR" Then
                    ' Item(1) is voucher_name_ar and Item(0) is voucher_name, in the order the
                    ' query selects them.
                    Headerlabel.Text = obj.dt.Rows(0).Item(1).ToString() + " تقرير "
                Else
                    Headerlabel.Text = obj.dt.Rows(0).Item(0).ToString() + " Report "
                End If

            End If

            ' Runs before the default mode is checked. ClearAndEnableFields keeps username_txt
            ' disabled for "deny" and "read", so the read-only lock set here survives mode changes.
            LoadPermission()

            lang_selection()


            ' Setting Checked raises sumryradbtn_CheckedChanged when the value changes, which
            ' clears the filters and disables the group and item combos for the default summary
            ' mode.
            sumryradbtn.Checked = True

            If language = "AR" Then

                ' Sorting by length first puts shorter names ahead, e.g. "B2" (length 2) before
                ' "A10" (length 3).
                obj.gettable("  SELECT [Group_name_ar]   FROM [Item_group_master] where " & GetCompanyBranchFilter("") & " ORDER BY LEN([Group_name_ar]),[Group_name_ar]")
                obj.cmd.Parameters.Clear()
                ' The value is the group name itself because both report paths filter on the group
                ' name, not an id.
                foodtypecomp.DataSource = obj.dt
                foodtypecomp.DisplayMember = "Group_name_ar"
                foodtypecomp.ValueMember = "Group_name_ar"
                foodtypecomp.SelectedIndex = -1


                ' ValueMember is Id so that Foodtxt_SelectedIndexChanged can copy the item id into
                ' itemidTxt.
                obj.gettable("SELECT [Id], [item_name_AR] FROM [item_master] where " & GetCompanyBranchFilter("") & " ORDER BY [item_name_AR]")
                obj.cmd.Parameters.Clear
                Foodtxt.DataSource = obj.dt
                Foodtxt.DisplayMember = "item_name_AR"
                Foodtxt.ValueMember = "Id"
                Foodtxt.SelectedIndex = -1


                ' Lists only customer ledgers whose parent group is 'Sundry Debtors'; the "A"
                ' alias qualifies the company filter to account_ledger in the join.
                obj.gettable("SELECT a.[id], [ledger_name_ar] FROM [account_ledger] A inner join [account_group] B on A.parent_group=B.id where " & GetCompanyBranchFilter("A") & " and account_group_name='Sundry Debtors' ORDER BY [ledger_name_ar]")
                obj.cmd.Parameters.Clear()
                ledger_name_txt.DataSource = obj.dt
                ledger_name_txt.DisplayMember = "ledger_name_ar"
                ledger_name_txt.ValueMember = "id"
                ledger_name_txt.SelectedIndex = -1


            Else

                obj.gettable("  SELECT [Group_name_en]   FROM [Item_group_master] where " & GetCompanyBranchFilter("") & " ORDER BY LEN([Group_name_en]),[Group_name_en]")
                obj.cmd.Parameters.Clear()
                foodtypecomp.DataSource = obj.dt
                foodtypecomp.DisplayMember = "Group_name_en"
                foodtypecomp.ValueMember = "Group_name_en"
                foodtypecomp.SelectedIndex = -1


                obj.gettable("SELECT [Id], [item_name_en] FROM [item_master] where " & GetCompanyBranchFilter("") & " ORDER BY [item_name_en]")
                obj.cmd.Parameters.Clear()
                Foodtxt.DataSource = obj.dt
                Foodtxt.DisplayMember = "item_name_en"
                Foodtxt.ValueMember = "Id"
                Foodtxt.SelectedIndex = -1


                obj.gettable("SELECT a.[id], [ledger_name] FROM [account_ledger] A inner join [account_group] B on A.parent_group=B.id where " & GetCompanyBranchFilter("A") & " and account_group_name='Sundry Debtors' ORDER BY [ledger_name]")
                obj.cmd.Parameters.Clear()
                ledger_name_txt.DataSource = obj.dt
                ledger_name_txt.DisplayMember = "ledger_name"
                ledger_name_txt.ValueMember = "id"
                ledger_name_txt.SelectedIndex = -1

            End If


            ' GROUP BY removes duplicate payment type names; the name is used as the filter value
            ' in both languages.
            obj.gettable("select [payment_type_name]  FROM [payment_type] where " & GetCompanyBranchFilter("") & " GROUP BY payment_type_name ")
            obj.cmd.Parameters.Clear
            paytypecomb.DataSource = obj.dt
            paytypecomb.DisplayMember = "payment_type_name"
            paytypecomb.ValueMember = "payment_type_name"
            paytypecomb.SelectedIndex = -1


        Catch ex As Exception
            ' A failure anywhere in Load is reported once; combos bound before the failing query
            ' stay filled.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub


    Private Sub lang_selection()

        If language = "AR" Then
            languageAR()
        Else
            languageEN()
        End If
    End Sub

    ''' <summary>
    ''' Sets the UI culture to "EN" and the keyboard to the first installed input language; if none
    ''' is installed, the index throws and the message box reports it.
    ''' </summary>
    Public Sub languageEN()
        Try
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("EN")
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(0)

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Uses the second installed input language; with only one installed, index 1 throws and the
    ''' error is shown instead of switching.
    ''' </summary>
    Public Sub languageAR()
        Try
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("AR")
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(1)

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub


    ''' <summary>
    ''' Two paths: the A4 summary loads a Crystal .rpt into the shared report viewer, and every
    ''' other mode hands the filters to ClassPrintFoodcourtReport and returns.
    ''' </summary>
    Public Sub reportshow()
        Try
            ' Initialize shared data
            If String.IsNullOrEmpty(CompanyId) Then
                InitializeSharedData()
            End If
            ' Passes the hidden ids for customer and item (ledgerIdtxt, itemidTxt), while the
            ' other filters go as trimmed combo or box text. Empty text means no filter value.
            If Not summary_A4_rad.Checked Then
                Dim pdfReportPrinter As New ClassPrintFoodcourtReport With {
                    .OwnerForm = Me,
                    .CompanyId = CompanyId,
                    .BranchId = BranchId,
                    .Language = language,
                    .VoucherName = report_VoucherName,
                    .ReportTitle = Headerlabel.Text,
                    .FromDate = fromdate.Value.Date,
                    .ToDate = todate.Value.Date,
                    .FromDateText = fromdate.Text,
                    .ToDateText = todate.Text,
                    .InvoiceNo = invnotxt.Text.Trim(),
                    .UsernameFilter = username_txt.Text.Trim(),
                    .PaymentType = paytypecomb.Text.Trim(),
                    .ClientId = ledgerIdtxt.Text.Trim(),
                    .GroupName = foodtypecomp.Text.Trim(),
                    .ItemId = itemidTxt.Text.Trim()
                }

                ' Set mode based on radio button selection
                If sumryradbtn.Checked Then
                    pdfReportPrinter.Mode = ClassPrintFoodcourtReport.ReportType.InvoiceSummary
                ElseIf detail_1_rad.Checked Then
                    pdfReportPrinter.Mode = ClassPrintFoodcourtReport.ReportType.InvoiceDetails
                ElseIf detail_2_rad.Checked Then
                    pdfReportPrinter.Mode = ClassPrintFoodcourtReport.ReportType.ItemSummary
                ElseIf GroupWiseRpt_Rad.Checked Then
                    pdfReportPrinter.Mode = ClassPrintFoodcourtReport.ReportType.GroupSummary
                End If


                ' Generate and show report
                pdfReportPrinter.Print(True)

                ' Returning here keeps the printer path from also loading a Crystal report.
                Return

            End If
            ' The .rpt file is chosen by language from the reports folder under the application
            ' startup path.
            Dim crReport = New ReportDocument()
            If language = "AR" Then


                If summary_A4_rad.Checked Then
                    crReport.Load(System.Windows.Forms.Application.StartupPath & "\reports\Invoice_details_Ar_1.rpt")
                End If
            Else
                If summary_A4_rad.Checked Then
                    crReport.Load(System.Windows.Forms.Application.StartupPath & "\reports\Invoice_details_EN_1.rpt")
                End If
            End If
            ' Logon is applied and any report already in the viewer is closed before the new
            ' document's parameters are set.
            ClassCrystalReport.ApplyReportLogon(crReport)

            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            ' Parameters get the date pickers' displayed text; the row filtering itself comes from
            ' the SelectionFormula that searchBtn_Click placed on the viewer.
            crReport.SetParameterValue("fromdate", fromdate.Text)
            crReport.SetParameterValue("todate", todate.Text)
            If summary_A4_rad.Checked Then
                crReport.SetParameterValue("Parent_Voucher", Headerlabel.Text)
            End If

            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = crReport

            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.EnableDrillDown = False ' Disable drill down functionality

            ' The shared report form shows the viewer with the new document; drill-down is turned
            ' off.
            report.Show()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")

        End Try

    End Sub

    ''' <summary>
    ''' Re-applies the session language when the form closes, so culture and keyboard follow the
    ''' session language again.
    ''' </summary>
    Private Sub foudcourt_voucher_reports_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        lang_selection()
    End Sub


    Private Sub searchBtn_Click(sender As Object, e As EventArgs) Handles searchBtn.Click
        Try
            ' Initialize shared data
            If String.IsNullOrEmpty(CompanyId) Then
                InitializeSharedData()
            End If
            ' Non-A4 modes need no Crystal formula because reportshow sends their filters to the
            ' printer class.
            If Not summary_A4_rad.Checked Then
                reportshow()
                Return
            End If

            '------------------------------------------------------------

            Dim fromDateStr As String = ClassFormControls.FormatCrystalReportsDate(fromdate.Value)
            Dim toDateStr As String = ClassFormControls.FormatCrystalReportsDate(todate.Value)
            Dim selectionFormula As String
            selectionFormula = "Date({voucher_invoice_view.date}) >= Date(" & fromDateStr & ") and Date({voucher_invoice_view.date}) <= Date(" & toDateStr & ")"

            ' With DataSharing "No" the formula also filters by branch; otherwise only by company.
            ' Val turns non-numeric text into 0, e.g. CompanyId "3" with BranchId "" gives company
            ' = 3 and branch = 0.
            If DataSharing = "No" Then
                selectionFormula = selectionFormula & " and {voucher_invoice_view.company} = " & Val(CompanyId) & "  and {voucher_invoice_view.branch} = " & Val(BranchId) & " and  {voucher_invoice_view.voucherName} = '" & If(report_VoucherName, "").Replace("'", "''") & "'"
            Else
                selectionFormula = selectionFormula & " and {voucher_invoice_view.company} = " & Val(CompanyId) & " and  {voucher_invoice_view.voucherName} = '" & If(report_VoucherName, "").Replace("'", "''") & "'"
            End If


            ' Each non-empty filter appends one "and" clause, with single quotes doubled inside
            ' the quoted value.
            If invnotxt.Text <> "" Then
                selectionFormula = selectionFormula & " and {voucher_invoice_view.voucher_no} = '" & invnotxt.Text.Replace("'", "''") & "' "
            End If

            If username_txt.Text <> "" Then
                selectionFormula = selectionFormula & " and {user_master.Username} = '" & username_txt.Text.Replace("'", "''") & "' "
            End If

            If paytypecomb.Text <> "" Then
                If language = "AR" Then
                    selectionFormula = selectionFormula & " and {voucher_payment_details.payment_type_name} = '" & paytypecomb.Text.Replace("'", "''") & "' "
                Else
                    selectionFormula = selectionFormula & " and {voucher_payment_details.payment_type_name} = '" & paytypecomb.Text.Replace("'", "''") & "' "
                End If
            End If



            ' The customer condition is added only when ledgerIdtxt holds a number, so customer
            ' text that never resolved to an id adds nothing.
            If IsNumeric(ledgerIdtxt.Text) Then
                selectionFormula = selectionFormula & " AND {voucher_invoice_view.client} = " & CInt(ledgerIdtxt.Text)
            End If

            ' Compares against the Arabic or English group name column, matching the language the
            ' combo was filled in.
            If foodtypecomp.Text <> "" Then
                If language = "AR" Then
                    selectionFormula = selectionFormula & " and {Item_group_master.Group_name_ar} = '" & foodtypecomp.Text.Replace("'", "''") & "' "
                Else
                    selectionFormula = selectionFormula & " and {Item_group_master.Group_name_en} = '" & foodtypecomp.Text.Replace("'", "''") & "' "

                End If
            End If

            ' itemidTxt is filled from item_master Id by the item combo handlers; a value CInt
            ' cannot convert throws and is reported by the Catch below.
            If itemidTxt.Text <> "" Then
                selectionFormula = selectionFormula & " and {item_master.Id} =" & CInt(itemidTxt.Text)
            End If


            ' The formula is put on the viewer before reportshow loads and attaches the document.
            report.CrystalReportViewer1.SelectionFormula = selectionFormula

            reportshow()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")

        End Try


    End Sub


    ''' <summary>
    ''' Closing raises FormClosed, which restores the session language settings.
    ''' </summary>
    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()

    End Sub


    ''' <summary>
    ''' Keeps itemidTxt equal to the chosen item's Id. A list selection gives the Id directly. Typed
    ''' text is looked up by exact name, and the first row wins. Nothing found, a blank combo or any
    ''' error clears the id.
    ''' </summary>
    Private Sub Foodtxt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Foodtxt.SelectedIndexChanged
        Try
            ' Handle item selection from combo box
            If Foodtxt.SelectedIndex >= 0 AndAlso Foodtxt.SelectedValue IsNot Nothing Then
                ' Get ID from SelectedValue (which contains the Id from ValueMember)
                If TypeOf Foodtxt.SelectedValue Is DataRowView Then
                    Dim rowView As DataRowView = CType(Foodtxt.SelectedValue, DataRowView)
                    itemidTxt.Text = rowView("Id").ToString()
                Else
                    ' If SelectedValue is directly the Id
                    itemidTxt.Text = Foodtxt.SelectedValue.ToString()
                End If
            ElseIf Not String.IsNullOrEmpty(Foodtxt.Text) Then
                ' If text is entered manually (typed), try to find the ID
                Dim cls As New Class1
                ' The name column matches the language used to fill Foodtxt, so typed names are
                ' compared in the same language.
                Dim itemNameColumn As String = If(language = "AR", "item_name_AR", "item_name_en")
                cls.gettable("SELECT [Id] FROM [item_master] WHERE " & itemNameColumn & " = N'" & Foodtxt.Text.Trim().Replace("'", "''") & "' AND " & GetCompanyBranchFilter(""))

                If cls.dt.Rows.Count > 0 Then
                    itemidTxt.Text = cls.dt.Rows(0)("Id").ToString()
                Else
                    ' If item name not found, clear ID
                    itemidTxt.Text = ""
                End If
            Else
                ' Clear if nothing is selected or entered
                itemidTxt.Text = ""
            End If
        Catch ex As Exception
            itemidTxt.Text = ""
        End Try
    End Sub


    ''' <summary>
    ''' Same logic as the item combo, filling ledgerIdtxt. The typed-name lookup searches
    ''' account_ledger under the company filter without the 'Sundry Debtors' restriction the list
    ''' uses.
    ''' </summary>
    Private Sub ledger_name_txt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ledger_name_txt.SelectedIndexChanged
        Try
            ' Handle ledger selection from combo box
            If ledger_name_txt.SelectedIndex >= 0 AndAlso ledger_name_txt.SelectedValue IsNot Nothing Then
                ' Get ID from SelectedValue (which contains the id from ValueMember)
                If TypeOf ledger_name_txt.SelectedValue Is DataRowView Then
                    Dim rowView As DataRowView = CType(ledger_name_txt.SelectedValue, DataRowView)
                    ledgerIdtxt.Text = rowView("id").ToString()
                Else
                    ' If SelectedValue is directly the Id
                    ledgerIdtxt.Text = ledger_name_txt.SelectedValue.ToString()
                End If
            ElseIf Not String.IsNullOrEmpty(ledger_name_txt.Text) Then
                ' If text is entered manually (typed), try to find the ID
                Dim cls As New Class1
                Dim ledgerNameColumn As String = If(language = "AR", "ledger_name_ar", "ledger_name")
                cls.gettable("SELECT [id] FROM [account_ledger] WHERE " & ledgerNameColumn & " = N'" & ledger_name_txt.Text.Trim().Replace("'", "''") & "' AND " & GetCompanyBranchFilter(""))

                If cls.dt.Rows.Count > 0 Then
                    ledgerIdtxt.Text = cls.dt.Rows(0)("id").ToString()
                Else
                    ' If ledger name not found, clear ID
                    ledgerIdtxt.Text = ""
                End If
            Else
                ' Clear if nothing is selected or entered
                ledgerIdtxt.Text = ""
            End If
        Catch ex As Exception
            ledgerIdtxt.Text = ""
        End Try

    End Sub


    ''' <summary>
    ''' Only blank text clears the id here; non-blank typed text is resolved when
    ''' SelectedIndexChanged fires.
    ''' </summary>
    Private Sub Foodtxt_TextChanged(sender As Object, e As EventArgs) Handles Foodtxt.TextChanged
        ' This event handles when user types directly in the combo box
        If String.IsNullOrWhiteSpace(Foodtxt.Text) Then
            itemidTxt.Text = ""
        End If
    End Sub

    Private Sub ledger_name_txt_TextChanged(sender As Object, e As EventArgs) Handles ledger_name_txt.TextChanged
        ' This event handles when user types directly in the combo box
        If String.IsNullOrWhiteSpace(ledger_name_txt.Text) Then
            ledgerIdtxt.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Invoice detail mode: every filter stays usable, including the customer selection.
    ''' </summary>
    Private Sub detail_1_rad_CheckedChanged(sender As Object, e As EventArgs) Handles detail_1_rad.CheckedChanged
        If detail_1_rad.Checked Then
            ' Clear and enable necessary fields for detail view
            ClearAndEnableFields()
            ledgerIdtxt.Enabled = True
            ledger_name_txt.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Same filter layout as the invoice detail mode.
    ''' </summary>
    Private Sub detail_2_rad_CheckedChanged(sender As Object, e As EventArgs) Handles detail_2_rad.CheckedChanged
        If detail_2_rad.Checked Then
            ' Clear fields related to detail_2
            ClearAndEnableFields()
            ledgerIdtxt.Enabled = True
            ledger_name_txt.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Summary mode: item group and item filters are disabled after the reset.
    ''' </summary>
    Private Sub sumryradbtn_CheckedChanged(sender As Object, e As EventArgs) Handles sumryradbtn.CheckedChanged

        If sumryradbtn.Checked Then
            ' Clear fields related to sumryradbtn
            ClearAndEnableFields()
            foodtypecomp.Enabled = False
            Foodtxt.Enabled = False


        End If
    End Sub

    ''' <summary>
    ''' A4 summary: item group and item are disabled, so its selection formula gets no group or item
    ''' condition unless set earlier.
    ''' </summary>
    Private Sub summary_A4_rad_CheckedChanged(sender As Object, e As EventArgs) Handles summary_A4_rad.CheckedChanged
        If summary_A4_rad.Checked Then
            ' Clear fields related to summary_A4_rad
            ClearAndEnableFields()
            foodtypecomp.Enabled = False
            Foodtxt.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' This re-enables every filter control, and username_txt unless the
    ''' permission is "deny" or "read". Each mode
    ''' handler then disables what it does not use. The customer combo keeps its text while
    ''' ledgerIdtxt is cleared, so no customer filter applies until a customer is picked again.
    ''' </summary>
    Private Sub ClearAndEnableFields()
        ' Clears ID fields
        ledgerIdtxt.Clear()
        itemidTxt.Clear()

        ' Resets combo boxes
        Foodtxt.SelectedIndex = -1
        foodtypecomp.SelectedIndex = -1
        ' invnotxt and username_txt keep their text; only the combos listed here and the two id
        ' boxes are reset.
        paytypecomb.SelectedIndex = -1

        ' Enables all relevant controls
        foodtypecomp.Enabled = True
        Foodtxt.Enabled = True
        invnotxt.Enabled = True
        paytypecomb.Enabled = True
        ledger_name_txt.Enabled = True
        username_txt.Enabled = (userPermission <> "deny" AndAlso userPermission <> "read")
    End Sub


    ''' <summary>
    ''' Group summary leaves only dates and item group active. Disabled controls keep their text,
    ''' and reportshow reads Text regardless of Enabled.
    ''' </summary>
    Private Sub GroupWiseRpt_Rad_CheckedChanged(sender As Object, e As EventArgs) Handles GroupWiseRpt_Rad.CheckedChanged
        If GroupWiseRpt_Rad.Checked Then
            ' Clear fields related to GroupWiseRpt_Rad
            ClearAndEnableFields()
            invnotxt.Enabled = False
            paytypecomb.Enabled = False
            username_txt.Enabled = False
            ledger_name_txt.Enabled = False
            Foodtxt.Enabled = False
            foodtypecomp.Enabled = True

        End If

    End Sub

End Class
