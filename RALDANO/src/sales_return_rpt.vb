' Lets a user filter sales returns and view them in a Crystal Reports viewer. On load the form
' copies the session values from Class_sharedData, applies the user's Sales Report permission, and
' fills the invoice type, category, customer and payment pickers in the session language. Clicking
' search turns the filled fields into a Crystal selection formula on the shared report viewer. It
' then calls reportshow, which loads a layout file, passes the date and culture parameters and
' shows the viewer. Database reads go through obj, and each result is read from obj.dt straight
' after its gettable call.
Imports System.Globalization
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class Sales_return_rpt
    '// INITIALIZATION ///
    Dim obj As New Class1
    ''' <summary>
    ''' Session values copied in the Load handler; the queries and the selection formula scope every
    ''' lookup to CompanyId and BranchId.
    ''' </summary>
    Private UserId As String
    Private username As String
    Private language As String
    Dim MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String
    ''' <summary>
    ''' Holds the text returned for "Sales Report"; only the four cases in LoadPermission change the
    ''' form.
    ''' </summary>
    Private userPermission As String = ""
    '/// Branch ID END ///
    Public Sub reportshow()
        Try
            Dim ReportDoc As New ReportDocument

            If language = "AR" Then
                If vat_status.Text = "Item_Incl_tax" Then

                Else

                    If sumryradbtn.Checked = True Then
                        ReportDoc.Load(Application.StartupPath & "\reports\sales_return_summary_AR.rpt")
                    ElseIf detailradbtn_1.Checked = True Then
                        ReportDoc.Load(Application.StartupPath & "\reports\sales_return_details_EN.rpt")
                    ElseIf detailradbtn_2.Checked = True Then
                        ReportDoc.Load(Application.StartupPath & "\reports\sales_return_details_Item_wise_EN.rpt")
                    End If

                End If
            Else

                If vat_status.Text = "Item_Incl_tax" Then

                Else

                    If sumryradbtn.Checked = True Then
                        ReportDoc.Load(Application.StartupPath & "\reports\sales_return_summary_EN.rpt")
                    ElseIf detailradbtn_1.Checked = True Then
                        ReportDoc.Load(Application.StartupPath & "\reports\sales_return_details_EN.rpt")
                    ElseIf detailradbtn_2.Checked = True Then
                        ReportDoc.Load(Application.StartupPath & "\reports\sales_return_details_Item_wise_EN.rpt")
                    End If

                End If

            End If

            ClassCrystalReport.ApplyReportLogon(ReportDoc)
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)

            ' The date parameters take the pickers' display text, while the row filter built in
            ' searchBtn_Click uses their Value.
            ReportDoc.SetParameterValue("fromdate", (fromdate.Text))
            ReportDoc.SetParameterValue("todate", (todate.Text))

            ' Passes "ar" or "en" so the report can format for the session language.
            If language = "AR" Then
                ReportDoc.SetParameterValue("culture", "ar")

            Else

                ReportDoc.SetParameterValue("culture", "en")
            End If

            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = ReportDoc
            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.EnableDrillDown = False
            report.Show()
        Catch ex As Exception
            MsgBox("Error: " + ex.Source + ": " + ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub


    ''' <summary>
    ''' Runs lang_selection again on close, which reapplies the session UI culture and input
    ''' language to the thread.
    ''' </summary>
    Private Sub Sales_return_rpt_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        lang_selection()

    End Sub
    Private Sub themes()
        ClassThemeManager.StyleReportFormGunaButtons(searchBtn, "display")
        ClassThemeManager.StyleReportFormGunaButtons(exitBtn, "exit")
        ClassThemeManager.StyleReportForm(Me, Headerlabel)
    End Sub

    ''' <summary>
    ''' "deny" and "read" disable searching and "modify" enables it. "full permission" leaves the
    ''' button as designed but fills the user list so the report can be filtered by user. Any other
    ''' value leaves the form unchanged.
    ''' </summary>
    Private Sub LoadPermission()
        Dim ClassPermission As New ClassPermission

        userPermission = ClassPermission.GetPermission("Sales Report")

        Select Case userPermission
            Case "deny", "read"
                searchBtn.Enabled = False
            Case "modify"
                searchBtn.Enabled = True
            Case "full permission"
                ' Lists active users of the current company and branch, grouped so each name
                ' appears once.
                obj.gettable("select [Username]  FROM [user_master] where status='Yes' and company  ='" + CompanyId + "' and  branch  ='" + BranchId + "' GROUP BY Username ")
                obj.cmd.Parameters.Clear()
                username_txt.DataSource = (obj.dt)
                username_txt.DisplayMember = "Username"
                username_txt.ValueMember = "Username"
                ' Index -1 leaves the box empty, so no user filter is added until one is picked.
                username_txt.SelectedIndex = -1
            Case Else
                Exit Sub
        End Select

    End Sub

    Private Sub Sales_return_rpt_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' These must be copied first, because LoadPermission and the lookups below build their
        ' queries from CompanyId and BranchId.
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id

        ClassFormControls.ApplyDateFormat(fromdate, "date")
        ClassFormControls.ApplyDateFormat(todate, "date")

        Call LoadPermission()
        themes()
        lang_selection()

        ' Takes the first column of the first settings row for this company and branch. With no
        ' row, vat_status keeps its designer text.
        obj.gettable("select  [Vat_apply_type] FROM [settings] where company  ='" + CompanyId + "' and  branch  ='" + BranchId + "'")
        If obj.dt.Rows.Count > 0 Then
            vat_status.Text = obj.dt.Rows(0)(0).ToString()


        End If

        Category.Text = ""
        sumryradbtn.Checked = True

        ' Invoice types are not scoped by company or branch. The column bound below matches the
        ' session language, so its text can be compared with both spellings in searchBtn_Click.
        obj.gettable("select invoice_type_EN,invoice_type_ar FROM [invoice_type] ")
        obj.cmd.Parameters.Clear()
        invtypecombo.DataSource = (obj.dt)
        If language = "AR" Then

            invtypecombo.DisplayMember = "invoice_type_ar"
            invtypecombo.ValueMember = "invoice_type_ar"
            invtypecombo.SelectedIndex = -1
        Else
            invtypecombo.DisplayMember = "invoice_type_EN"
            invtypecombo.ValueMember = "invoice_type_EN"
            invtypecombo.SelectedIndex = -1
        End If

        If language = "AR" Then

            ' Ordering by length first puts shorter names ahead, so "A2" comes before "A10" where
            ' plain text order would reverse them.
            obj.gettable("SELECT category_nameAR   FROM Category_master where company  ='" + CompanyId + "' and  branch  ='" + BranchId + "' ORDER BY LEN([category_nameAR]),[category_nameAR]")
            obj.cmd.Parameters.Clear()
            Category.DataSource = (obj.dt)
            Category.DisplayMember = "category_nameAR"
            Category.ValueMember = "category_nameAR"
            Category.SelectedIndex = -1


            ' Customers are ledgers whose parent group is named Sundry Debtors, restricted to the
            ' current company and branch.
            obj.gettable("SELECT [ledger_name_ar] FROM [account_ledger]A inner join [account_group]B on a.parent_group=b.id where account_group_name='Sundry Debtors'  and a.company  ='" + CompanyId + "' and  a.branch  ='" + BranchId + "' ")
            obj.cmd.Parameters.Clear()
            customercomp.DataSource = (obj.dt)
            customercomp.DisplayMember = "ledger_name_ar"
            customercomp.ValueMember = "ledger_name_ar"
            customercomp.SelectedIndex = -1



        Else

            obj.gettable("SELECT category_nameEN    FROM Category_master where company  ='" + CompanyId + "' and  branch  ='" + BranchId + "' ORDER BY LEN([category_nameEN]),[category_nameEN]")
            obj.cmd.Parameters.Clear()
            Category.DataSource = (obj.dt)
            Category.DisplayMember = "category_nameEN"
            Category.ValueMember = "category_nameEN"
            Category.SelectedIndex = -1
            obj.gettable("SELECT [ledger_name] FROM [account_ledger]A inner join [account_group]B on a.parent_group=b.id where account_group_name='Sundry Debtors'  and a.company  ='" + CompanyId + "' and  a.branch  ='" + BranchId + "'  ")
            obj.cmd.Parameters.Clear()
            customercomp.DataSource = (obj.dt)
            customercomp.DisplayMember = "ledger_name"
            customercomp.ValueMember = "ledger_name"
            customercomp.SelectedIndex = -1


        End If

        ' A fixed list. The chosen text is compared directly with Sales_Return.Payment_type, so
        ' these strings must match the stored values.
        paytypecomb.Items.Clear()
        paytypecomb.Items.Add("Cash")
        paytypecomb.Items.Add("Debit Card")
        paytypecomb.Items.Add("Cheque")
        paytypecomb.Items.Add("Net Bank")
        paytypecomb.Items.Add("Tabby")
        paytypecomb.Items.Add("Tamara")
        paytypecomb.Text = ""
    End Sub
    Private Sub lang_selection()
        Try
            If language = "AR" Then
                languageAR()

            Else
                languageEN()

            End If

        Catch ex As Exception
            MsgBox("Error: " + ex.Source + ": " + ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub
    Public Sub languageEN()
        Try
            Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("EN")
            ' Index 0 of the installed input languages is used for English and index 1 for Arabic.
            ' If fewer layouts are installed, the exception is caught and shown as a message box.
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(0)
        Catch ex As Exception
            MsgBox("Error: " + ex.Source + ": " + ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub
    Public Sub languageAR()
        Try
            Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("AR")
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(1)
        Catch ex As Exception
            MsgBox("Error: " + ex.Source + ": " + ex.Message, vbOKOnly, "Connection Error !!")
        End Try

    End Sub

    Private Sub warehouse_comp_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub sumryradbtn_CheckedChanged(sender As Object, e As EventArgs) Handles sumryradbtn.CheckedChanged

    End Sub

    Private Sub exitBtn_Click(sender As Object, e As EventArgs) Handles exitBtn.Click
        Me.Close()
    End Sub

    Private Sub searchBtn_Click(sender As Object, e As EventArgs) Handles searchBtn.Click
        Try
            Dim invtype As String
            ' Maps the picked invoice type text in either language to its stored code: Credit
            ' gives 2, Partially Paid gives 3, anything else gives 1. Picking "Credit" adds the
            ' clause {Sales_Return.invoice_type} = 2. The String variable receives the number's
            ' text, and it is inserted unquoted.
            If invtypecombo.Text = "Credit" Or invtypecombo.Text = "اجـــل" Then
                invtype = 2
            ElseIf invtypecombo.Text = "Partially Paid" Or invtypecombo.Text = "المدفوعة جزئيا" Then
                invtype = 3
            Else
                invtype = 1
            End If
            Dim fDate As String = ClassFormControls.FormatCrystalReportsDate(fromdate.Value)
            Dim tDate As String = ClassFormControls.FormatCrystalReportsDate(todate.Value)
            ' Both sides are cut to the date, so the range includes both end days whatever the
            ' time. For example, a return at 18:00 on the end date still matches.
            Dim selectionFormula As String = "Date({Sales_Return.date}) >= Date(" & fDate & ") and Date({Sales_Return.date}) <= Date(" & tDate & ")"
            ' The company and branch ids are inserted without quotes, so the formula compares them
            ' as numbers.
            selectionFormula = selectionFormula & " and {Sales_Return.company} = " & CompanyId & "  and {Sales_Return.branch} = " & BranchId & " "
            If invnotxt.Text <> "" Then
                ' Single quotes are doubled to stay inside the quoted Crystal string. An entry A'B
                ' becomes 'A''B'.
                selectionFormula = selectionFormula & " and {Sales_Return.voucher_no} = '" & invnotxt.Text.Replace("'", "''") & "' "
            End If
            If invtypecombo.Text <> "" Then
                selectionFormula = selectionFormula & " and {Sales_Return.invoice_type} = " & invtype & " "
            End If
            If username_txt.Text <> "" Then
                selectionFormula = selectionFormula & " and {user_master.Username} = '" & username_txt.Text.Replace("'", "''") & "' "
            End If
            If customercomp.Text <> "" Then
                ' The customer column follows the language, because the list shows ledger_name_ar
                ' or ledger_name.
                If language = "AR" Then
                    selectionFormula = selectionFormula & " and {account_ledger.ledger_name_ar} = '" & customercomp.Text.Replace("'", "''") & "' "

                Else
                    selectionFormula = selectionFormula & " and {account_ledger.ledger_name} = '" & customercomp.Text.Replace("'", "''") & "' "

                End If
            End If
            If paytypecomb.Text <> "" Then
                selectionFormula = selectionFormula & " and {Sales_Return.Payment_type} = '" & paytypecomb.Text.Replace("'", "''") & "' "

            End If
            ' Category and barcode filters are added only for the item-wise layout, because they
            ' reference item-level tables in that report.
            If detailradbtn_2.Checked = True Then
                If Category.Text <> "" Then
                    If language = "AR" Then
                        selectionFormula = selectionFormula & " and {Category_master.category_nameAR} = '" & Category.Text.Replace("'", "''") & "' "

                    Else
                        selectionFormula = selectionFormula & " and {Category_master.category_nameEN} = '" & Category.Text.Replace("'", "''") & "' "

                    End If
                End If

                If barcodetxt.Text <> "" Then
                    selectionFormula = selectionFormula & " and {product_master_quick_search.barcode} = '" & barcodetxt.Text.Replace("'", "''") & "' "

                End If
            End If
            ' The filter is placed on the viewer before reportshow assigns the new document as its
            ' source.
            report.CrystalReportViewer1.SelectionFormula = selectionFormula


            reportshow()

        Catch ex As Exception
            MsgBox("Error: " + ex.Source + ": " + ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Leaving item-wise mode clears and disables the item fields, so no leftover category or
    ''' barcode remains when the mode is chosen again.
    ''' </summary>
    Private Sub detailradbtn_2_CheckedChanged(sender As Object, e As EventArgs) Handles detailradbtn_2.CheckedChanged
        If detailradbtn_2.Checked = True Then
            barcodetxt.Enabled = True
            productnametxt.Enabled = True
            Category.Enabled = True
        Else
            barcodetxt.Text = ""
            productnametxt.Text = ""
            Category.Text = ""

            barcodetxt.Enabled = False
            productnametxt.Enabled = False
            Category.Enabled = False

        End If
    End Sub

    Private Sub barcodetxt_TextChanged(sender As Object, e As EventArgs) Handles barcodetxt.TextChanged

    End Sub

    Private Sub barcodetxt_KeyDown(sender As Object, e As KeyEventArgs) Handles barcodetxt.KeyDown
        Try

            ' Enter looks up the product for the typed barcode in this company and branch and
            ' shows its name for the session language. Column 1 holds the Arabic name and column 0
            ' the English name. When nothing matches, the previous name stays. The shown name is
            ' not used as a filter.
            If e.KeyCode = Keys.Enter Then
                obj.gettable("" + " SELECT  [product_name_EN] ,[product_name_AR] FROM Product_master A inner join [product_items] B on a.[ProductId]=b.[ProductId]  WHERE  barcode='" + barcodetxt.Text.Replace("'", "''") + "'  and a.company  ='" + CompanyId + "' and  a.branch  ='" + BranchId + "' ")
                If obj.dt.Rows.Count > 0 Then
                    If language = "AR" Then
                        productnametxt.Text = obj.dt.Rows(0)(1).ToString()
                    Else
                        productnametxt.Text = obj.dt.Rows(0)(0).ToString()
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " + ex.Source + ": " + ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

End Class
