' Builds a sales invoice report from the filters on this form and shows it in the viewer on the
' shared report form. On load, the form copies the session's user, language, company and branch
' from Class_sharedData, applies permissions and theme, and fills its combo boxes from the
' database, using the Arabic or the English columns depending on the language. searchBtn_Click
' turns the non-empty filters into a Crystal selection formula, sets it on the viewer and then
' calls reportshow. reportshow loads one of three layouts for that language, sets its parameters
' and shows the report form. Load must run before a search, because the language it reads picks
' both the columns and the .rpt files.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Runtime.CompilerServices


Public Class Sales_report
    ''' <summary>
    ''' Every database lookup in this form goes through this one helper, and each caller reads
    ''' obj.dt straight after its own gettable call.
    ''' </summary>
    Dim obj As New Class1
    Public Parent_Voucher As String

    Dim UserId, username, language As String
    Dim MainFormShared As Form
    Dim CompanyId, BranchId As String
    ''' <summary>
    ''' Holds the permission text returned for "Sales Report" and stays empty until LoadPermission
    ''' runs.
    ''' </summary>
    Dim userPermission As String = ""
    ''' <summary>
    ''' The layout comes from the language and from the first checked radio button, in the order
    ''' summary, details, item-wise. Load checks the summary button, so one layout is normally
    ''' chosen.
    ''' </summary>
    Sub reportshow()
        Try
            Dim cryRpt As New ReportDocument

            If language = "AR" Then
                If (sumryradbtn.Checked = True) Then
                    cryRpt.Load(Application.StartupPath & "\reports\sales_invoice_summary_AR.rpt")
                ElseIf (detailradbtn_1.Checked = True) Then
                    cryRpt.Load(Application.StartupPath & "\reports\sales_invoice_details_AR.rpt")
                ElseIf (detailradbtn_2.Checked = True) Then
                    cryRpt.Load(Application.StartupPath & "\reports\sales_invoice_details_Item_wise_AR.rpt")
                End If
            Else
                If (sumryradbtn.Checked = True) Then
                    cryRpt.Load(Application.StartupPath & "\reports\Invoice_summary_EN.rpt")
                ElseIf (detailradbtn_1.Checked = True) Then
                    cryRpt.Load(Application.StartupPath & "\reports\sales_invoice_details_EN.rpt")
                ElseIf (detailradbtn_2.Checked = True) Then
                    cryRpt.Load(Application.StartupPath & "\reports\sales_invoice_details_Item_wise_EN.rpt")
                End If
            End If

            ClassCrystalReport.ApplyReportLogon(cryRpt)

            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            ' These parameters take the pickers' displayed text, while the date range in the
            ' selection formula uses the separately formatted picker values. tax_mode is always
            ' "All_Inv".
            cryRpt.SetParameterValue("fromdate", fromdate.Text)
            cryRpt.SetParameterValue("todate", todate.Text)
            cryRpt.SetParameterValue("tax_mode", "All_Inv")
            ' The culture and Parent_Voucher parameters follow the same language test as the
            ' layout choice, so Arabic layouts get "ar" and the Arabic voucher name.
            If language = "AR" Then
                cryRpt.SetParameterValue("culture", "ar")
            Else

                cryRpt.SetParameterValue("culture", "en")
            End If
            If language = "AR" Then
                cryRpt.SetParameterValue("Parent_Voucher", "فاتورة المبيعات")
            Else
                cryRpt.SetParameterValue("Parent_Voucher", "Sales Invoice")
            End If
            ' The viewer's SelectionFormula was already set by searchBtn_Click, so this method
            ' depends on being called after that assignment.
            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = cryRpt
            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.EnableDrillDown = False
            report.Show()
        Catch ex As Exception
            ' Any failure while loading, logging on or setting parameters ends here, before
            ' report.Show is reached.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Any language value other than "AR", including an empty one, falls to English.
    ''' </summary>
    Private Sub lang_selection()

        If language = "AR" Then
            languageAR()
        Else
            languageEN()
        End If
    End Sub

    ''' <summary>
    ''' Reapplies the session language's UI culture and input language when the form closes, the
    ''' same call Load makes.
    ''' </summary>
    Private Sub Sales_report_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        lang_selection()

    End Sub
    Public Sub languageEN()
        Try
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("EN")
            ' Index 0 of the installed input languages is used for English and index 1 for Arabic.
            ' With fewer than two installed, languageAR's index throws and the catch shows the
            ' message.
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(0)


        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Public Sub languageAR()
        'ترجمة الى اللغة العربية

        Try
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("AR")

            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(1)

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Private Sub themes()
        ClassThemeManager.StyleReportFormGunaButtons(searchBtn, "display")
        ClassThemeManager.StyleReportFormGunaButtons(exitBtn, "exit")
        ClassThemeManager.StyleReportForm(Me, Headerlabel)
    End Sub
    ''' <summary>
    ''' "deny" and "read" disable search, and "modify" enables it. "full permission" leaves the
    ''' button as designed and also fills the username list. Any other text changes nothing, so the
    ''' username combo stays unbound and only filters on typed text.
    ''' </summary>
    Private Sub LoadPermission()
        Dim permObj As New ClassPermission()
        userPermission = permObj.GetPermission("Sales Report")

        Select Case userPermission
            Case "deny", "read"
                searchBtn.Enabled = False
            Case "modify"
                searchBtn.Enabled = True

            Case "full permission"   ' Full permission
                ' GROUP BY gives one row per user name among active users of this company and
                ' branch.
                obj.gettable("select [Username]  FROM [user_master] where status='Yes' and company  ='" & CompanyId & "' and  branch  ='" & BranchId & "' GROUP BY Username ")
                obj.cmd.Parameters.Clear()
                username_txt.DataSource = obj.dt
                username_txt.DisplayMember = "Username"
                username_txt.ValueMember = "Username"
                ' A selected index of -1 leaves the combo blank, so the username filter stays off
                ' until a name is picked.
                username_txt.SelectedIndex = -1


        End Select
    End Sub
    ''' <summary>
    ''' The session values are copied first because LoadPermission and the queries below need
    ''' CompanyId and BranchId, and lang_selection needs language.
    ''' </summary>
    Private Sub Sales_report_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Parent_Voucher = "Stock Adjustment"
            UserId = Class_sharedData.UserId
            username = Class_sharedData.Username
            language = Class_sharedData.Language
            MainFormShared = Class_sharedData.MainForm
            CompanyId = Class_sharedData.company_id
            BranchId = Class_sharedData.branch_id


            ClassFormControls.ApplyDateFormat(fromdate, "date")
            ClassFormControls.ApplyDateFormat(todate, "date")
            LoadPermission()
            themes()
            lang_selection()
            Category.Text = ""

            sumryradbtn.Checked = True
            ' invoice_type
            obj.gettable("select invoice_type_EN,invoice_type_ar FROM [invoice_type] ")
            obj.cmd.Parameters.Clear()
            ' Both name columns are loaded, but display and value use the one for the session
            ' language. invtypecombo.Text is therefore the Arabic or English name that the search
            ' code compares against.
            invtypecombo.DataSource = obj.dt
            If language = "AR" Then
                invtypecombo.DisplayMember = "invoice_type_ar"
                invtypecombo.ValueMember = "invoice_type_ar"
                invtypecombo.SelectedIndex = -1

            Else
                invtypecombo.DisplayMember = "invoice_type_EN"
                invtypecombo.ValueMember = "invoice_type_EN"
                invtypecombo.SelectedIndex = -1
            End If


            ' Category 
            If language = "AR" Then

                ' Sorting by length, then by name, puts shorter names first. For example, "Cat2"
                ' (length 4) comes before "Cat10" (length 5), even though a plain text sort would
                ' reverse them.
                obj.gettable("SELECT category_nameAR   FROM Category_master where company  ='" & CompanyId & "' and  branch  ='" & BranchId & "' ORDER BY LEN([category_nameAR]),[category_nameAR]")
                obj.cmd.Parameters.Clear()
                Category.DataSource = obj.dt
                Category.DisplayMember = "category_nameAR"
                Category.ValueMember = "category_nameAR"
                Category.SelectedIndex = -1
            Else
                obj.gettable("SELECT category_nameEN    FROM Category_master where company  ='" & CompanyId & "' and  branch  ='" & BranchId & "' ORDER BY LEN([category_nameEN]),[category_nameEN]")
                obj.cmd.Parameters.Clear()
                Category.DataSource = obj.dt
                Category.DisplayMember = "category_nameEN"
                Category.ValueMember = "category_nameEN"
                Category.SelectedIndex = -1
            End If

            ' customer company

            If language = "AR" Then

                ' Customers are ledgers whose parent group is named 'Sundry Debtors', limited by
                ' the ledger's own company and branch.
                obj.gettable("SELECT [ledger_name_ar] FROM [account_ledger]A inner join [account_group]B on a.parent_group=b.id where account_group_name='Sundry Debtors'  and a.company  ='" & CompanyId & "' and  a.branch  ='" & BranchId & "'  ")
                obj.cmd.Parameters.Clear()
                customercomp.DataSource = obj.dt
                customercomp.DisplayMember = "ledger_name_ar"
                customercomp.ValueMember = "ledger_name_ar"
                customercomp.SelectedIndex = -1
            Else

                obj.gettable("SELECT [ledger_name] FROM [account_ledger]A inner join [account_group]B on a.parent_group=b.id where account_group_name='Sundry Debtors'  and a.company  ='" & CompanyId & "' and  a.branch  ='" & BranchId & "'  ")
                obj.cmd.Parameters.Clear()
                customercomp.DataSource = obj.dt
                customercomp.DisplayMember = "ledger_name"
                customercomp.ValueMember = "ledger_name"
                customercomp.SelectedIndex = -1
            End If


            ' Payment Type

            If language = "AR" Then

                ' GROUP BY gives one row per distinct payment type name, even if several rows
                ' share it.
                obj.gettable("SELECT [payment_type_name_ar] FROM [payment_type] where  company  ='" & CompanyId & "' and  branch  ='" & BranchId & "' group by payment_type_name_ar ")
                obj.cmd.Parameters.Clear()
                paytypecomb.DataSource = obj.dt
                paytypecomb.DisplayMember = "payment_type_name_ar"
                paytypecomb.ValueMember = "payment_type_name_ar"
                paytypecomb.SelectedIndex = -1

            Else

                obj.gettable("SELECT [payment_type_name]  FROM [payment_type] where  company  ='" & CompanyId & "' and  branch  ='" & BranchId & "' group by payment_type_name ")
                obj.cmd.Parameters.Clear()
                paytypecomb.DataSource = obj.dt
                paytypecomb.DisplayMember = "payment_type_name"
                paytypecomb.ValueMember = "payment_type_name"
                paytypecomb.SelectedIndex = -1
            End If

            'shop type 
            obj.gettable("select [shop_type] FROM [settings] where company  ='" & CompanyId & "' and  branch  ='" & BranchId & "'")
            ' Only the first settings row is checked. If it is "Others" the label reads "Sales
            ' Man", otherwise the label keeps its designed text.
            If obj.dt.Rows.Count > 0 Then

                If obj.dt.Rows(0)(0).ToString = "Others" Then

                    Label7.Text = "Sales Man"
                End If
            End If



        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub


    Private Sub sumryradbtn_CheckedChanged(sender As Object, e As EventArgs) Handles sumryradbtn.CheckedChanged

    End Sub

    ''' <summary>
    ''' Pressing Enter in the invoice number box moves focus to the category combo.
    ''' </summary>
    Private Sub invnotxt_KeyDown(sender As Object, e As KeyEventArgs) Handles invnotxt.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = Category
        End If

    End Sub

    Private Sub invnotxt_TextChanged(sender As Object, e As EventArgs) Handles invnotxt.TextChanged

    End Sub

    ''' <summary>
    ''' This handler and username_KeyDown have no Handles clause, so they run only if attached to a
    ''' KeyDown event at runtime.
    ''' </summary>
    Private Sub customerid_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = username_txt
        End If
    End Sub

    Private Sub username_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = barcodetxt
        End If

    End Sub

    Private Sub barcodetxt_KeyDown(sender As Object, e As KeyEventArgs) Handles barcodetxt.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Quotes in the barcode are doubled before the lookup. Column 0 of the first
                ' matching row is the English product name and column 1 the Arabic one. If nothing
                ' matches, productnametxt keeps its previous text.
                obj.gettable(" SELECT  [product_name_EN] ,[product_name_AR] FROM Product_master A inner join [product_items] B on a.[ProductId]=b.[ProductId]  WHERE  barcode='" & barcodetxt.Text.Replace("'", "''") & "'  and a.company  ='" & CompanyId & "' and  a.branch  ='" & BranchId & "' ")

                If obj.dt.Rows.Count > 0 Then
                    If language = "AR" Then
                        productnametxt.Text = obj.dt.Rows(0)(1).ToString
                    Else
                        productnametxt.Text = obj.dt.Rows(0)(0).ToString
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Private Sub invtypecombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles invtypecombo.SelectedIndexChanged
        ' Only the credit invoice type, in either language, disables the payment type combo. Every
        ' other value enables it.
        If invtypecombo.Text = "Credit" Or invtypecombo.Text = "اجـــل" Then
            paytypecomb.Enabled = False
        Else
            paytypecomb.Enabled = True
        End If
    End Sub

    Private Sub searchBtn_Click(sender As Object, e As EventArgs) Handles searchBtn.Click
        Try
            Dim invtype As String
            ' Credit in either language maps to 2 and Partially Paid to 3. Any other non-empty
            ' text, including typed text, maps to 1. The Integer becomes the string "2", "3" or
            ' "1" and is appended unquoted to the formula below.
            If (invtypecombo.Text = "Credit" Or invtypecombo.Text = "اجـــل") Then
                invtype = 2
            ElseIf invtypecombo.Text = "Partially Paid" Or invtypecombo.Text = "المدفوعة جزئيا" Then
                invtype = 3
            Else
                invtype = 1
            End If

            ' Both bounds go through Crystal's Date() on each side, so the time of day is dropped.
            ' A range of the 1st to the 5th therefore still includes an invoice at 23:00 on the
            ' 5th.
            Dim dtTimeFrom As String = ClassFormControls.FormatCrystalReportsDate(fromdate.Value)
            Dim dtTimeTo As String = ClassFormControls.FormatCrystalReportsDate(todate.Value)
            Dim str As String

            str = "Date({voucher_invoice_view.date}) >= Date(" + dtTimeFrom + ") and Date({voucher_invoice_view.date}) <= Date(" + dtTimeTo + ")"
            ' CompanyId and BranchId go in without quotes, so the formula compares them as
            ' numbers. The voucher name is always limited to 'Sales Invoice'.
            str = str + " and {voucher_invoice_view.company} = " & CompanyId & "  and {voucher_invoice_view.branch} = " & BranchId & " and  {voucher_invoice_view.voucherName} = 'Sales Invoice'"
            ' Each filter is added only when its text is non-empty, and an empty box means no
            ' restriction. Doubling quotes keeps a typed value inside its literal, so O'Neil
            ' becomes 'O''Neil'.
            If invnotxt.Text <> "" Then
                str = str + " And {voucher_invoice_view.voucher_no} = '" + invnotxt.Text.Replace("'", "''") + "' "
            End If
            If invtypecombo.Text <> "" Then
                str = str + " and {voucher_invoice_view.invoice_type} = " + invtype + " "
            End If

            If username_txt.Text <> "" Then
                str = str + " and {user_master.Username} = '" + username_txt.Text.Replace("'", "''") + "' "
            End If
            If customercomp.Text <> "" Then
                ' The ledger column matches the language whose names filled the combo, so the
                ' chosen text compares against the same column.
                If language = "AR" Then
                    str = str + " and {account_ledger.ledger_name_ar} = '" + customercomp.Text.Replace("'", "''") + "' "
                Else
                    str = str + " and {account_ledger.ledger_name} = '" + customercomp.Text.Replace("'", "''") + "' "
                End If

            End If
            ' A credit invoice type disables the payment type combo, and then it filters nothing.
            If paytypecomb.Enabled And paytypecomb.Text <> "" Then
                If language = "AR" Then
                    str = str + " and {voucher_payment_details.payment_type_name_ar} = '" + paytypecomb.Text.Replace("'", "''") + "' "
                Else
                    str = str + " and {voucher_payment_details.payment_type_name} = '" + paytypecomb.Text.Replace("'", "''") + "' "
                End If
            End If
            ' Category and barcode are filtered only for the item-wise layout. When that button is
            ' unchecked, detailradbtn_2_CheckedChanged clears and disables these controls.
            If detailradbtn_2.Checked = True Then
                If Category.Text <> "" Then
                    If language = "AR" Then
                        str = str + " and {Category_master.category_nameAR} = '" + Category.Text.Replace("'", "''") + "' "

                    Else
                        str = str + " and {Category_master.category_nameEN} = '" + Category.Text.Replace("'", "''") + "' "

                    End If
                End If
                If barcodetxt.Text <> "" Then
                    str = str + " and {product_master_quick_search.barcode} = '" + barcodetxt.Text.Replace("'", "''") + "' "
                End If

            End If

            ' The formula must be on the viewer before reportshow assigns the new ReportSource.
            report.CrystalReportViewer1.SelectionFormula = str
            reportshow()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub


    ''' <summary>
    ''' Leaving the item-wise layout clears the barcode, product and category boxes, so no old item
    ''' filter stays visible or usable.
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


    Private Sub exitBtn_Click(sender As Object, e As EventArgs) Handles exitBtn.Click
        ' Closing raises FormClosed, which reapplies the session language through lang_selection.
        Call Me.Close()
    End Sub

    Private Sub barcodetxt_TextChanged(sender As Object, e As EventArgs) Handles barcodetxt.TextChanged

    End Sub

    Private Sub detailradbtn_1_CheckedChanged(sender As Object, e As EventArgs) Handles detailradbtn_1.CheckedChanged

    End Sub
End Class
