Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


''' <summary>
''' Collects filters for a purchase-return report, turns them into a Crystal Reports selection
''' formula and opens a Crystal report in the shared report viewer. Load copies session values from
''' Class_sharedData, then applies the theme, permission and language, and fills the lookup combos
''' with queries limited to the current company and branch. The Search button builds the formula,
''' stores it on the viewer's SelectionFormula and then calls reportshow. reportshow loads an .rpt
''' file picked by language, VAT mode and report-type radio button, sets the date and culture
''' parameters and shows the report form. Every query goes through the one obj helper, so each
''' lookup binds obj.dt right after its own gettable call.
''' </summary>
Public Class Purchase_return_rpt
    ''' <summary>
    ''' Shared query helper; its dt holds the result of the most recent gettable call, so no two
    ''' lookups can be read at the same time.
    ''' </summary>
    Dim obj As New Class1
    Dim UserId As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form
    ''' <summary>
    ''' CompanyId and BranchId are set in Load and used in every SQL query and in the selection
    ''' formula, where they are inserted without quotes.
    ''' </summary>
    Dim CompanyId As String
    Dim BranchId As String
    ''' <summary>
    ''' Stays empty until LoadPermission runs.
    ''' </summary>
    Dim userPermission As String = ""

    ''' <summary>
    ''' Repeats the lang_selection check, so on close the thread culture and input language follow
    ''' the main window's status label again.
    ''' </summary>
    Private Sub Purchase_return_rpt_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
            languageAR()
        Else
            languageEN()
        End If
    End Sub

    ' Apply theme functions
    Private Sub themes()
        ClassThemeManager.StyleReportFormGunaButtons(searchBtn, "display")
        ClassThemeManager.StyleReportFormGunaButtons(exitBtn, "exit")
        ClassThemeManager.StyleReportForm(Me, Headerlabel)
    End Sub

    ''' <summary>
    ''' Only "full permission" fills the user filter list; any other value leaves it unbound, so no
    ''' user can be picked and no user clause is added.
    ''' </summary>
    Private Sub LoadPermission()
        Dim clsObj As New ClassPermission
        userPermission = clsObj.GetPermission("Purchase Report")

        Select Case userPermission
            ' Any value not listed here, including an empty result, leaves searchBtn as the
            ' designer set it.
            Case "deny", "read"
                searchBtn.Enabled = False
            Case "modify"
                searchBtn.Enabled = True
            Case "full permission"
                searchBtn.Enabled = True
                ' GROUP BY returns each active username once, even if it appears in several rows.
                obj.gettable("select [Username]  FROM [user_master] where status='Yes' and company  ='" & CompanyId & "' and  branch  ='" & BranchId & "'  GROUP BY Username ")
                obj.cmd.Parameters.Clear()
                username_txt.DataSource = obj.dt
                username_txt.DisplayMember = "Username"
                username_txt.ValueMember = "Username"
                ' Starts with nothing selected, so searchBtn adds no user filter until one is
                ' chosen.
                username_txt.SelectedIndex = -1
        End Select
    End Sub

    Private Sub Purchase_return_rpt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id

        ClassFormControls.ApplyDateFormat(fromdate, "date")
        ClassFormControls.ApplyDateFormat(todate, "date")

        themes()
        ' Must run after CompanyId and BranchId are filled above, because the user query is scoped
        ' by them.
        LoadPermission()
        lang_selection()
        ' Summary is the default report type; the detail-only filters stay as the designer set
        ' them until detailradbtn_2 changes.
        sumryradbtn.Checked = True

        ' The combo shows the column for the current language; searchBtn maps the shown text to an
        ' invoice type number.
        obj.gettable("select invoice_type_EN,invoice_type_ar FROM [invoice_type] ")
        obj.cmd.Parameters.Clear()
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

        ' The column bound here must match the language-specific formula field searchBtn uses for
        ' the same language value.
        If language = "AR" Then


            obj.gettable("SELECT category_nameAR   FROM Category_master where  company  ='" & CompanyId & "' and  branch  ='" & BranchId & "' ORDER BY LEN([category_nameAR]),[category_nameAR]")
            obj.cmd.Parameters.Clear()
            Category.DataSource = obj.dt
            Category.DisplayMember = "category_nameAR"
            Category.ValueMember = "category_nameAR"
            Category.SelectedIndex = -1


            ' Only ledgers under the 'Sundry Creditors' group are listed, so the supplier filter
            ' offers creditor accounts only.
            obj.gettable("SELECT [ledger_name_ar] FROM [account_ledger]A inner join [account_group]B on a.parent_group=b.id where account_group_name='Sundry Creditors'  and a.company  ='" & CompanyId & "' and  a.branch  ='" & BranchId & "'")

            obj.cmd.Parameters.Clear()
            client_combo.DataSource = obj.dt
            client_combo.DisplayMember = "ledger_name_ar"
            client_combo.ValueMember = "ledger_name_ar"
            client_combo.SelectedIndex = -1
        Else

            obj.gettable("SELECT category_nameEN    FROM Category_master  where  company  ='" & CompanyId & "' and  branch  ='" & BranchId & "' ORDER BY LEN([category_nameEN]),[category_nameEN]")
            obj.cmd.Parameters.Clear()
            Category.DataSource = obj.dt
            Category.DisplayMember = "category_nameEN"
            Category.ValueMember = "category_nameEN"
            Category.SelectedIndex = -1


            obj.gettable("SELECT [ledger_name] FROM [account_ledger]A inner join [account_group]B on a.parent_group=b.id where account_group_name='Sundry Creditors'  and a.company  ='" & CompanyId & "' and  a.branch  ='" & BranchId & "' ")
            obj.cmd.Parameters.Clear()
            client_combo.DataSource = obj.dt
            client_combo.DisplayMember = "ledger_name"
            client_combo.ValueMember = "ledger_name"
            client_combo.SelectedIndex = -1
        End If
        ' Only the first settings row is used; if none exist, vat_status keeps its designer text,
        ' and reportshow compares that text to "Item_Incl_tax".
        obj.gettable("select [Vat_apply_type] FROM [settings]  where  company  ='" & CompanyId & "' and  branch  ='" & BranchId & "'")
        If obj.dt.Rows.Count > 0 Then
            vat_status.Text = obj.dt.Rows(0)(0).ToString
        End If
    End Sub

    ''' <summary>
    ''' Reads the main window's status label rather than the language field loaded from
    ''' Class_sharedData.
    ''' </summary>
    Private Sub lang_selection()
        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
            languageAR()
        Else
            languageEN()
        End If
    End Sub

    Public Sub languageEN()
        Try
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("EN")
            ' Index 0 is the first installed input language; any failure here is caught and shown
            ' in a message box.
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(0)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    Public Sub languageAR()
        Try
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("AR")
            ' Index 1 needs at least two installed input languages; with fewer, the exception is
            ' caught and shown.
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(1)
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Expects searchBtn to have set the viewer's SelectionFormula first; the report file is taken
    ''' from the reports folder under the application startup path.
    ''' </summary>
    Sub reportshow()
        Dim rptDoc As ReportDocument = New ReportDocument
        Try
            If language = "AR" Then
                If vat_status.Text = "Item_Incl_tax" Then
                Else
                    ' The checked radio button picks the layout: summary, detail, or item-wise
                    ' detail.
                    If sumryradbtn.Checked = True Then
                        rptDoc.Load(Application.StartupPath & "\reports\purchase_return_summary_AR.rpt")
                    ElseIf detailradbtn_1.Checked Then
                        rptDoc.Load(Application.StartupPath & "\reports\purchase_return_details_EN.rpt")

                    ElseIf detailradbtn_2.Checked Then
                        rptDoc.Load(Application.StartupPath & "\reports\purchase_return_details_Item_wise_EN.rpt")
                    End If

                End If

            Else
                If vat_status.Text = "Item_Incl_tax" Then

                Else
                    If sumryradbtn.Checked = True Then
                        rptDoc.Load(Application.StartupPath & "\reports\purchase_return_summary_EN.rpt")
                    ElseIf detailradbtn_1.Checked Then
                        rptDoc.Load(Application.StartupPath & "\reports\purchase_return_details_EN.rpt")

                    ElseIf detailradbtn_2.Checked Then
                        rptDoc.Load(Application.StartupPath & "\reports\purchase_return_details_Item_wise_EN.rpt")
                    End If
                End If
            End If
            ' Log-on info goes onto the new document, and any report already shown in the viewer
            ' is closed before the new one is assigned.
            ClassCrystalReport.ApplyReportLogon(rptDoc)
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            ' The date parameters get the pickers' display text, while the formula uses their
            ' Value formatted by FormatCrystalReportsDate.
            rptDoc.SetParameterValue("fromdate", fromdate.Text)
            rptDoc.SetParameterValue("todate", todate.Text)
            If language = "AR" Then
                rptDoc.SetParameterValue("culture", "ar")
            Else
                rptDoc.SetParameterValue("culture", "en")
            End If
            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = rptDoc
            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.EnableDrillDown = False
            report.Show()
        Catch ex As Exception
            ' On failure the new document is released unless the viewer already shows it.
            ClassCrystalReport.CloseUnlessShown(report.CrystalReportViewer1, rptDoc)
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub sumryradbtn_CheckedChanged(sender As Object, e As EventArgs) Handles sumryradbtn.CheckedChanged

    End Sub

    Private Sub exitBtn_Click(sender As Object, e As EventArgs) Handles exitBtn.Click
        Me.Close()
    End Sub

    Private Sub searchBtn_Click(sender As Object, e As EventArgs) Handles searchBtn.Click
        Dim inv_type As String
        ' "Credit" or its Arabic label gives 2, "Partially Paid" or its Arabic label gives 3, and
        ' any other text gives 1. Because of the check below, an empty combo adds no invoice-type
        ' clause at all.
        If invtypecombo.Text = "Credit" Or invtypecombo.Text = "اجـــل" Then
            inv_type = 2
        ElseIf invtypecombo.Text = "Partially Paid" Or invtypecombo.Text = "المدفوعة جزئيا" Then
            inv_type = 3
        Else : inv_type = 1
        End If

        Dim FromDateStr As String = ClassFormControls.FormatCrystalReportsDate(fromdate.Value)
        Dim ToDateStr As String = ClassFormControls.FormatCrystalReportsDate(todate.Value)
        ' Both ends are inclusive and compare only the date part, so a return at 23:59 on the
        ' to-date is still included.
        Dim WHEREClause As String = "Date({purchase_return.date}) >= Date(" & FromDateStr & ") and Date({purchase_return.date}) <= Date(" & ToDateStr & ")"

        WHEREClause += " and {purchase_return.company} = " & CompanyId & "  and {purchase_return.branch} = " & BranchId & " "

        If voucher_no_txt.Text <> "" Then
            ' Doubling single quotes keeps a typed apostrophe inside the quoted formula literal;
            ' for example, O'Neil becomes 'O''Neil'.
            WHEREClause &= " and {purchase_return.voucher_no} = '" & voucher_no_txt.Text.Replace("'", "''") & "' "
        End If
        If invtypecombo.Text <> "" Then
            ' For example, "Credit" appends " and {purchase_return.invoice_type} = 2 ", with the
            ' String inv_type holding "2".
            WHEREClause &= " and {purchase_return.invoice_type} = " & inv_type & " "
        End If
        If username_txt.Text <> "" Then
            WHEREClause &= " and {user_master.Username} = '" & username_txt.Text.Replace("'", "''") & "' "
        End If

        If client_combo.Text <> "" Then
            If language = "AR" Then
                WHEREClause &= " and {account_ledger.ledger_name_ar} = '" & client_combo.Text.Replace("'", "''") & "' "
            Else
                WHEREClause &= " and {account_ledger.ledger_name} = '" & client_combo.Text.Replace("'", "''") & "' "
            End If
        End If
        If paytypecomb.Text <> "" Then
            WHEREClause &= " and {purchase_return.Payment_type} = '" & paytypecomb.Text.Replace("'", "''") & "' "
        End If

        ' Category and barcode filters are applied only for the item-wise detail layout, the only
        ' mode in which these controls are enabled.
        If detailradbtn_2.Checked Then

            If Category.Text <> "" Then
                If language = "AR" Then
                    WHEREClause &= " and {Category_master.category_nameAR} = '" & Category.Text.Replace("'", "''") & "' "
                Else
                    WHEREClause &= " and {Category_master.category_nameEN} = '" & Category.Text.Replace("'", "''") & "' "
                End If
            End If

            If barcodetxt.Text <> "" Then
                WHEREClause &= " and {product_master_quick_search.barcode} = '" & barcodetxt.Text.Replace("'", "''") & "' "
            End If
        End If

        ' The formula is stored on the viewer, and reportshow relies on it being there when it
        ' shows the new document.
        report.CrystalReportViewer1.SelectionFormula = WHEREClause
        reportshow()
    End Sub

    Private Sub detailradbtn_2_CheckedChanged(sender As Object, e As EventArgs) Handles detailradbtn_2.CheckedChanged
        If detailradbtn_2.Checked = True Then
            barcodetxt.Enabled = True
            productnametxt.Enabled = True
            Category.Enabled = True
        Else
            ' Leaving item-wise mode clears these fields, so old values cannot show later when the
            ' mode is turned back on.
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

            If e.KeyCode = Keys.Enter Then
                ' Enter looks up the barcode; column 0 is the English name and column 1 the Arabic
                ' name. If no row is found, the product name is left unchanged.
                obj.gettable(" SELECT  [product_name_EN] ,[product_name_AR] FROM Product_master A inner join [product_items] B on a.[ProductId]=b.[ProductId]  WHERE  barcode='" & barcodetxt.Text.Replace("'", "''") & "'  and a.company  ='" & CompanyId & "' and  a.branch  ='" & BranchId & "'")

                If obj.dt.Rows.Count > 0 Then
                    If language = "AR" Then

                        productnametxt.Text = obj.dt.Rows(0).Item(1).ToString
                    Else
                        productnametxt.Text = obj.dt.Rows(0).Item(0).ToString
                    End If
                End If

            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub
End Class
