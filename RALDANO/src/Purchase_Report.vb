Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports System.Globalization
Imports System.Threading
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Collects purchase-report filters, turns them into a Crystal Reports selection formula on the
''' shared report viewer, and then loads one of several .rpt layouts picked by language, VAT mode
''' and report style.
''' </summary>
Public Class Purchase_Report
    ''' <summary>
    ''' Every lookup in this form goes through this one helper and reads its rows from obj.dt
    ''' straight after the gettable call, so each query must be bound to its control before the next
    ''' query runs.
    ''' </summary>
    Dim obj As New Class1
    Dim UserId As String
    Dim username As String
    ''' <summary>
    ''' Only the exact value "AR" selects Arabic columns and layouts; any other value, including
    ''' empty, falls through to the English branches.
    ''' </summary>
    Dim language As String
    Dim MainFormShared As Form

    Dim CompanyId As String
    Dim BranchId As String

    ''' <summary>
    ''' Filled by LoadPermission with one of "deny", "read", "modify" or "full permission"; any
    ''' other value leaves searchBtn as the designer set it.
    ''' </summary>
    Dim userPermission As String = ""

    ''' <summary>
    ''' Expects searchBtn_Click to have already put the selection formula on
    ''' report.CrystalReportViewer1, because this method only picks the layout, sets parameters and
    ''' shows the viewer.
    ''' </summary>
    Public Sub reportshow()

        Try
            Dim cryRpt = New ReportDocument
            If language = "AR" Then
                ' vat_status holds the settings value read in the Load handler; in item-inclusive
                ' mode only the summary and first detail options have a layout to load.
                If vat_status.Text = "Item_Incl_tax" Then
                    If sumryradbtn.Checked = True Then
                        cryRpt.Load(Application.StartupPath() & "\reports\purchase_invoice_summary_AR_item_incl_tax.rpt")
                    ElseIf detailradbtn_1.Checked = True Then
                        cryRpt.Load(Application.StartupPath() & "\reports\purchase_invoice_details_AR_item_incl_tax.rpt")

                    End If
                Else
                    If sumryradbtn.Checked = True Then
                        cryRpt.Load(Application.StartupPath() & "\reports\purchase_invoice_summary_AR.rpt")
                    ElseIf detailradbtn_1.Checked = True Then
                        cryRpt.Load(Application.StartupPath() & "\reports\purchase_invoice_details_AR.rpt")
                    ElseIf detailradbtn_2.Checked = True Then
                        cryRpt.Load(Application.StartupPath() & "\reports\purchase_invoice_details_Item_wise_AR.rpt")
                    End If
                End If

            Else
                If vat_status.Text = "Item_Incl_tax" Then
                    If sumryradbtn.Checked = True Then
                        cryRpt.Load(Application.StartupPath() & "\reports\purchase_invoice_summary_EN_item_incl_tax.rpt")
                    ElseIf detailradbtn_1.Checked = True Then
                        cryRpt.Load(Application.StartupPath() & "\reports\purchase_invoice_details_EN_item_incl_tax.rpt")
                    End If
                Else


                    If sumryradbtn.Checked = True Then
                        cryRpt.Load(Application.StartupPath() & "\reports\purchase_invoice_summary_EN.rpt")
                    ElseIf detailradbtn_1.Checked = True Then
                        cryRpt.Load(Application.StartupPath() & "\reports\purchase_invoice_details_EN.rpt")
                    ElseIf detailradbtn_2.Checked = True Then
                        cryRpt.Load(Application.StartupPath() & "\reports\purchase_invoice_details_Item_wise_EN.rpt")
                    End If

                End If
            End If

            ' Logon is applied right after loading the .rpt and before any parameter is set.
            Call ClassCrystalReport.ApplyReportLogon(cryRpt)

            ' Closes whatever report the shared viewer is showing before the new document is
            ' attached.
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)

            ' The dates go in as the picker's display text for the report to print; the rows
            ' themselves are filtered by the selection formula.
            cryRpt.SetParameterValue("fromdate", fromdate.Text)
            cryRpt.SetParameterValue("todate", todate.Text)
            ' The culture parameter follows the same "AR" test as the layout choice, so the layout
            ' and its culture always agree.
            If language = "AR" Then
                cryRpt.SetParameterValue("culture", "ar")

            Else
                cryRpt.SetParameterValue("culture", "en")
            End If


            report.CrystalReportViewer1.RefreshReport()

            ' Attaching the source is the step that puts the newly loaded layout and its
            ' parameters on the viewer.
            report.CrystalReportViewer1.ReportSource = cryRpt


            report.CrystalReportViewer1.Visible = True

            report.CrystalReportViewer1.EnableDrillDown = False
            report.Show()


        Catch ex As Exception
            ' Any failure from loading, logon or parameters ends here, and the viewer keeps
            ' whatever state it reached.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, 0, "Connection Error !!")
        End Try

        Exit Sub
    End Sub


    ''' <summary>
    ''' Runs lang_selection again on close, so the UI culture and keyboard follow the main form's
    ''' status label.
    ''' </summary>
    Private Sub Purchase_Report_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        lang_selection()

    End Sub

    Private Sub themes()

        ClassThemeManager.StyleReportFormGunaButtons(searchBtn, "display")
        ClassThemeManager.StyleReportFormGunaButtons(exitBtn, "exit")

        ClassThemeManager.StyleReportForm(Me, Headerlabel)
    End Sub

    ''' <summary>
    ''' Only "full permission" fills the username list; for the other cases username_txt gets no
    ''' data source, so the user filter is empty unless text is typed in.
    ''' </summary>
    Private Sub LoadPermission()
        ' Load user permission for "Purchase Report" screen
        Dim permissionManager As New ClassPermission()

        userPermission = permissionManager.GetPermission("Purchase Report")

        ' Apply permission to user controls on the screen
        Select Case userPermission
            Case "deny", "read"

                searchBtn.Enabled = False


            Case "modify"

                searchBtn.Enabled = True


            Case "full permission"
                searchBtn.Enabled = True

                ' GROUP BY gives one row per active username in the current company and branch,
                ' even if that name appears more than once.
                obj.gettable("select [Username]  FROM [user_master] where status='Yes' and company  ='" & CompanyId & "' and  branch  ='" & BranchId & "'  GROUP BY Username ")
                obj.cmd.Parameters.Clear()
                Me.username_txt.DataSource = obj.dt
                Me.username_txt.DisplayMember = "Username"
                Me.username_txt.ValueMember = "Username"
                ' No user is preselected, so searchBtn_Click sees empty text and adds no user
                ' filter.
                username_txt.SelectedIndex = -1

        End Select
    End Sub

    Private Sub Purchase_Report_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' The shared values are copied first, because LoadPermission and every query below
            ' build their filters from CompanyId and BranchId.
            UserId = Class_sharedData.UserId
            username = Class_sharedData.Username
            language = Class_sharedData.Language
            MainFormShared = Class_sharedData.MainForm
            CompanyId = Class_sharedData.company_id
            BranchId = Class_sharedData.branch_id

            ClassFormControls.ApplyDateFormat(Me.fromdate, "date")
            ClassFormControls.ApplyDateFormat(Me.todate, "date")

            themes()
            LoadPermission()

            lang_selection()
            ' Summary is the default style, so reportshow always has a checked option on first
            ' search.
            sumryradbtn.Checked = True

            ' Both language columns are fetched, but only one is bound; searchBtn_Click maps that
            ' display text back to a numeric type.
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

            If language = "AR" Then
                ' Ordering by length and then by name puts shorter names first, e.g. "Tea" (3)
                ' comes before "Apples" (6).
                obj.gettable("SELECT category_nameAR   FROM Category_master where company  ='" & CompanyId & "' and  branch  ='" & BranchId & "'  ORDER BY LEN([category_nameAR]),[category_nameAR]")
                obj.cmd.Parameters.Clear()

                Category.DataSource = obj.dt
                Category.DisplayMember = "category_nameAR"
                Category.ValueMember = "category_nameAR"

                Category.SelectedIndex = -1

                ' Lists only ledgers whose parent group is named 'Sundry Creditors', in the
                ' current company and branch.
                obj.gettable("SELECT [ledger_name_ar] FROM [account_ledger]A inner join [account_group]B on a.parent_group=b.id where account_group_name='Sundry Creditors' and a.company  ='" & CompanyId & "' and  a.branch  ='" & BranchId & "'")
                obj.cmd.Parameters.Clear()

                client_combo.DataSource = obj.dt
                client_combo.DisplayMember = "ledger_name_ar"
                client_combo.ValueMember = "ledger_name_ar"

                client_combo.SelectedIndex = -1
            Else
                obj.gettable("SELECT category_nameEN    FROM Category_master where company  ='" & CompanyId & "' and  branch  ='" & BranchId & "' ORDER BY LEN([category_nameEN]),[category_nameEN]")
                obj.cmd.Parameters.Clear()

                Category.DataSource = obj.dt
                Category.DisplayMember = "category_nameEN"
                Category.ValueMember = "category_nameEN"

                Category.SelectedIndex = -1

                obj.gettable("SELECT [ledger_name] FROM [account_ledger]A inner join [account_group]B on a.parent_group=b.id where account_group_name='Sundry Creditors'  and a.company  ='" & CompanyId & "' and  a.branch  ='" & BranchId & "'")
                obj.cmd.Parameters.Clear()

                client_combo.DataSource = obj.dt
                client_combo.DisplayMember = "ledger_name"
                client_combo.ValueMember = "ledger_name"

                client_combo.SelectedIndex = -1
            End If



            ' Takes the first column of the first settings row; with no row, vat_status keeps its
            ' designer text, and reportshow uses the Item_Incl_tax layouts only when that text
            ' matches exactly.
            obj.gettable("select [Vat_apply_type] FROM [settings] where company  ='" & CompanyId & "' and  branch  ='" & BranchId & "' ")
            If obj.dt.Rows.Count > 0 Then
                vat_status.Text = obj.dt.Rows(0)(0).ToString
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, 0, "Connection Error !!")
        End Try
        Exit Sub

    End Sub

    ''' <summary>
    ''' On Enter, looks up the product for the typed barcode and shows its name; with no match,
    ''' productnametxt keeps its old text.
    ''' </summary>
    Private Sub barcodetxt_KeyDown(sender As Object, e As KeyEventArgs) Handles barcodetxt.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then
                ' Clearing first stops parameters left by an earlier query from going with this
                ' one; clearing afterwards leaves the shared command empty for the next caller.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@barcode", barcodetxt.Text)
                obj.gettable(" SELECT  [product_name_EN] ,[product_name_AR] FROM Product_master A inner join [product_items] B on a.[ProductId]=b.[ProductId]  WHERE  barcode=@barcode  and a.company  ='" & CompanyId & "' and  a.branch  ='" & BranchId & "'")
                obj.cmd.Parameters.Clear()
                If obj.dt.Rows.Count > 0 Then
                    If language = "AR" Then
                        ' Column 1 is product_name_AR and column 0 is product_name_EN, following
                        ' the SELECT order.
                        productnametxt.Text = obj.dt.Rows(0)(1).ToString
                    Else
                        productnametxt.Text = obj.dt.Rows(0)(0).ToString
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, 0, "Connection Error !!")
        End Try
        Exit Sub
    End Sub

    Private Sub barcodetxt_TextChanged(sender As Object, e As EventArgs) Handles barcodetxt.TextChanged

    End Sub

    Private Sub sumryradbtn_CheckedChanged(sender As Object, e As EventArgs) Handles sumryradbtn.CheckedChanged

    End Sub
    ''' <summary>
    ''' Reads the main form's status label, not the language field, so it reflects the main form's
    ''' current setting.
    ''' </summary>
    Private Sub lang_selection()

        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
            languageAR()
        Else
            languageEN()
        End If

    End Sub

    Sub languageEN()

        Try
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("EN")
            ' Index 0 and index 1 in the installed list are used for English and Arabic; with only
            ' one input language installed, the Arabic branch throws and its catch shows the
            ' message.
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(0)


        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, 0, "Connection Error !!")
        End Try
        Exit Sub
    End Sub

    Sub languageAR()

        Try


            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("AR")

            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(1)

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, 0, "Connection Error !!")
        End Try
        Exit Sub
    End Sub
    Private Sub exitBtn_Click(sender As Object, e As EventArgs) Handles exitBtn.Click

        Close()
    End Sub

    ''' <summary>
    ''' Builds the selection formula from the filters, stores it on the shared viewer, then calls
    ''' reportshow to load and display the layout.
    ''' </summary>
    Private Sub searchBtn_Click(sender As Object, e As EventArgs) Handles searchBtn.Click
        Try

            Dim inv_type As String
            ' Matches English or Arabic display text, e.g. "Credit" gives 2, "Partially Paid"
            ' gives 3, and any other text gives 1; when the combo is empty the value goes unused,
            ' because that filter is skipped.
            If invtypecombo.Text = "Credit" Or invtypecombo.Text = "اجـــل" Then
                inv_type = 2
            ElseIf invtypecombo.Text = "Partially Paid" Or invtypecombo.Text = "المدفوعة جزئيا" Then
                inv_type = 3
            Else
                inv_type = 1
            End If

            Dim FormattedFromDate = ClassFormControls.FormatCrystalReportsDate(fromdate.Value)
            Dim FormattedtoDate = ClassFormControls.FormatCrystalReportsDate(todate.Value)

            ' With company 5 and branch 2, the result reads like Date({purchase_invoice.date}) >=
            ' Date(from) and ... and {purchase_invoice.company} = 5 and {purchase_invoice.branch}
            ' = 2, with company and branch written unquoted.
            Dim selection_formula = "Date({purchase_invoice.date}) >= Date(" & FormattedFromDate & ") and Date({purchase_invoice.date}) <= Date(" & FormattedtoDate & ")"
            selection_formula = selection_formula & " and {purchase_invoice.company} = " & CompanyId & "  and {purchase_invoice.branch} = " & BranchId & " "
            ' Each optional filter is appended only when its control's text is non-empty, so blank
            ' fields widen the report.
            If voucher_no_txt.Text <> "" Then
                selection_formula = selection_formula & " and {purchase_invoice.voucher_no} = '" & voucher_no_txt.Text & "' "
            End If
            If invtypecombo.Text <> "" Then
                selection_formula = selection_formula & " and {purchase_invoice.invoice_type} = " & inv_type & " "
            End If
            If username_txt.Text <> "" Then
                selection_formula = selection_formula & " and {user_master.Username} = '" & username_txt.Text & "' "
            End If


            If client_combo.Text <> "" Then
                If language = "AR" Then
                    selection_formula = selection_formula & " and {account_ledger.ledger_name_ar} = '" & client_combo.Text & "' "
                Else
                    selection_formula = selection_formula & " and {account_ledger.ledger_name} = '" & client_combo.Text & "' "
                End If

            End If

            If paytypecomb.Text <> "" Then

                selection_formula = selection_formula & " and {purchase_invoice.Payment_type} = '" & paytypecomb.Text & "' "

            End If
            ' Category and barcode filters apply only to the item-wise layout, whose fields
            ' include Category_master and product_master_quick_search.
            If detailradbtn_2.Checked = True Then

                If Category.Text <> "" Then

                    If language = "AR" Then
                        selection_formula = selection_formula & " and {Category_master.category_nameAR} = '" & Category.Text & "' "
                    Else
                        selection_formula = selection_formula & " and {Category_master.category_nameEN} = '" & Category.Text & "' "

                    End If
                End If

                If barcodetxt.Text <> "" Then
                    selection_formula = selection_formula & " and {product_master_quick_search.barcode} = '" & barcodetxt.Text & "' "


                End If
            End If
            ' Must be set before reportshow, which does not touch the formula.
            report.CrystalReportViewer1.SelectionFormula = selection_formula

            reportshow()

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, 0, "Connection Error !!")
        End Try
        Exit Sub
    End Sub

    ''' <summary>
    ''' Leaving item-wise mode clears and disables the item filters, so no stale barcode or category
    ''' remains once that mode is left.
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
End Class
