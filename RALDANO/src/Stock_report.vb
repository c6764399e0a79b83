''' <summary>
''' Stock report screen: on load it copies session values from Class_sharedData, applies theme and
''' column visibility, checks the user's permission for the 'stock_rpt' screen, and fills the
''' category and warehouse lists in the chosen language. Pressing Enter in the barcode box fills the
''' product name from the quick-search table. The search button turns the filled fields and
''' checkboxes into one Crystal selection formula and stores it on the shared report viewer.
''' reportshow then copies that formula into a freshly loaded language-specific report and shows it.
''' The language field set at load decides column names, report file and keyboard layout throughout.
''' </summary>
Public Class Stock_report
    ''' <summary>
    ''' Shared query helper: each result is read from obj.dt right after its gettable call, and
    ''' obj.cmd parameters are cleared between queries so parameters added for one query do not
    ''' carry into the next.
    ''' </summary>
    Dim obj As New Class1
    Private columnVisibility As New Class_column_visibility()

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Passes the alias straight through; every call in this form passes an empty alias.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub lang_selection()
        ' Any value other than "AR", including an empty one, falls to English.
        If language = "AR" Then

            languageAR()
        Else

            languageEN()
        End If
    End Sub
    ''' <summary>
    ''' Re-applies the culture and keyboard layout for the stored language when the form closes.
    ''' </summary>
    Private Sub Stock_report_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        lang_selection()


    End Sub
    Private Sub themes()
        ClassThemeManager.StyleReportFormButtons(searchBtn, "display")
        ClassThemeManager.StyleReportFormButtons(exitBtn, "exit")
        ClassThemeManager.StyleReportForm(Me, Headerlabel)
    End Sub
    Dim stock_display As String
    Private Sub Stock_report_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Session values are copied first because the language field drives the later steps of
            ' the load.
            UserId = Class_sharedData.UserId
            username = Class_sharedData.Username
            language = Class_sharedData.Language
            MainFormShared = Class_sharedData.MainForm
            CompanyId = Class_sharedData.company_id
            BranchId = Class_sharedData.branch_id

            ' Runs before any search reads Class_column_visibility's shared status.
            columnVisibility.column_visibility()

            themes()


            ' Looks up the permission for this screen of the user shown in the main form's status
            ' label, with quotes in the name doubled. Only "deny" changes anything, disabling the
            ' search button; other values or no row leave it enabled.
            obj.gettable("SELECT  a.[permision]   FROM [security_master]A inner join [user_master] B on a.group_name =b.[group_name] where b.Username= N'" & inventory_management.ToolStripStatusLabel3.Text.Replace("'", "''") & "' and a.[screen_name]='stock_rpt'")
            If obj.dt.Rows.Count > 0 Then

                If obj.dt.Rows(0)(0).ToString = "deny" Then
                    searchBtn.Enabled = False

                ElseIf obj.dt.Rows(0)(0).ToString = "read" Then

                ElseIf obj.dt.Rows(0)(0).ToString = "modify" Then

                ElseIf obj.dt.Rows(0)(0).ToString = "full permission" Then

                End If

            Else

            End If

            obj.gettable("SELECT Stock_display FROM [settings] where " & GetCompanyBranchFilter(""))
            ' Reads the first settings row directly, so an empty result raises an error that the
            ' Catch reports, and the rest of the load is skipped.
            If obj.dt.Rows(0)(0).ToString = "Open" Then
                stock_display = "Open"
            End If
            all_button.Checked = True

            lang_selection()
            Me.ActiveControl = productcodetxt
            productcodetxt.AutoCompleteMode = AutoCompleteMode.Suggest
            productcodetxt.AutoCompleteSource = AutoCompleteSource.CustomSource

            ''''''''''category load''''''''
            If language = "AR" Then
                ' Ordering by length, then by name, puts shorter names first, e.g. "Oil" (3
                ' characters) before "Apple juice" (11), although alphabetical order alone would
                ' put it after.
                obj.gettable("select category_nameAR FROM [Category_master] where " & GetCompanyBranchFilter("") & " ORDER BY LEN([category_nameAR]),[category_nameAR]")

                obj.cmd.Parameters.Clear()
                category.DataSource = obj.dt
                category.DisplayMember = "category_nameAR"
                category.ValueMember = "category_nameAR"
                ' With nothing selected, Text stays empty, so the search adds no category
                ' condition until the user picks one.
                category.SelectedIndex = -1


                obj.gettable("select warehouseAR FROM [warehouse_master] where " & GetCompanyBranchFilter(""))

                obj.cmd.Parameters.Clear()
                warehouse.DataSource = obj.dt
                warehouse.DisplayMember = "warehouseAR"
                warehouse.ValueMember = "warehouseAR"
                warehouse.SelectedIndex = -1

            Else
                obj.gettable("select category_nameEN FROM [Category_master] where " & GetCompanyBranchFilter("") & " ORDER BY LEN([category_nameEN]),[category_nameEN]")

                obj.cmd.Parameters.Clear()
                category.DataSource = obj.dt
                category.DisplayMember = "category_nameEN"
                category.ValueMember = "category_nameEN"
                category.SelectedIndex = -1

                obj.gettable("select warehouseEN FROM [warehouse_master] where " & GetCompanyBranchFilter(""))

                obj.cmd.Parameters.Clear()
                warehouse.DataSource = obj.dt
                warehouse.DisplayMember = "warehouseEN"
                warehouse.ValueMember = "warehouseEN"
                warehouse.SelectedIndex = -1

            End If

        Catch ex As Exception
            ' Any failure during load lands here, and the remaining setup steps after the failing
            ' one do not run.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")

        End Try
    End Sub
    Sub reportshow()

        Try

            ' A new document is built on each call, so every search shows a freshly loaded report.
            Dim rptDoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument

            If language = "AR" Then
                rptDoc.Load(System.Windows.Forms.Application.StartupPath() & "\reports\stock_AR.rpt")

            Else
                rptDoc.Load(System.Windows.Forms.Application.StartupPath() & "\reports\stock_EN.rpt")
            End If

            ' Logon is applied before the selection formula is set and before the viewer gets the
            ' document.
            ClassCrystalReport.ApplyReportLogon(rptDoc)

            ' Preserve formula set by caller (do not reset here)
            If Not String.IsNullOrEmpty(report.CrystalReportViewer1.SelectionFormula) Then
                ' Copied only when non-empty, so an empty formula leaves the report file's own
                ' saved selection in place.
                rptDoc.RecordSelectionFormula = report.CrystalReportViewer1.SelectionFormula
            End If

            ' Called while the viewer still holds its previous source, before the new document
            ' replaces it.
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1, rptDoc)
            report.CrystalReportViewer1.ReportSource = rptDoc

            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.EnableDrillDown = False
            report.Show()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")

        End Try

    End Sub
    Private Sub productcodetxt_KeyDown(sender As Object, e As KeyEventArgs) Handles productcodetxt.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The barcode lookup is scoped by the company/branch filter; column 0 holds the
                ' English name and column 1 the Arabic one. No match leaves the name box
                ' unchanged.
                obj.gettable("SELECT  [product_name_EN] ,[product_name_AR] FROM [product_master_quick_search] WHERE barcode='" & productcodetxt.Text.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                If obj.dt.Rows.Count > 0 Then
                    If language = "AR" Then
                        productnametxt.Text = obj.dt.Rows(0)(1).ToString
                    Else
                        productnametxt.Text = obj.dt.Rows(0)(0).ToString
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")

        End Try
    End Sub
    Sub languageEN()

        Try
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("EN")
            ' English uses the first installed input language.
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(0)

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub
    Sub languageAR()


        Try
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("AR")
            ' Arabic takes index 1, so with fewer than two installed input languages this throws
            ' and the Catch shows the message.
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(1)

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub
    Private Sub productcodetxt_TextChanged(sender As Object, e As EventArgs) Handles productcodetxt.TextChanged

    End Sub
    Private Sub exitBtn_Click(sender As Object, e As EventArgs) Handles exitBtn.Click
        Me.Close()

    End Sub
    ''' <summary>
    ''' Filled from Class_sharedData in Load; language selects columns, report files and keyboard
    ''' layout.
    ''' </summary>
    Dim UserId, username, language, CompanyId, BranchId As String
    Dim MainFormShared As Form
    Private Sub all_button_CheckedChanged(sender As Object, e As EventArgs) Handles all_button.CheckedChanged
    End Sub

    Private Sub warehouse_button_CheckedChanged(sender As Object, e As EventArgs) Handles warehouse_button.CheckedChanged
    End Sub

    Private Sub searchBtn_Click(sender As Object, e As EventArgs) Handles searchBtn.Click
        Try
            ' The status counts as on only when it is "Yes" or "True"; any other value skips the
            ' opening/purchase condition.
            Dim stockDependsOnOpeningStockAndPurchases As Boolean = (Class_column_visibility.StockDependOnOpeningStockAndPurchases_status = "Yes" OrElse
                                                                     Class_column_visibility.StockDependOnOpeningStockAndPurchases_status = "True")

            ' Build combined report formula (all conditions joined with AND)
            Dim conditions As New List(Of String)
            ' Example: barcode A1' with English category Tools gives {stock_rpt.barcode}='A1'''
            ' AND {stock_rpt.category_en}='Tools'.
            If productcodetxt.Text.Trim() <> "" Then
                conditions.Add("{stock_rpt.barcode}='" & productcodetxt.Text.Trim().Replace("'", "''") & "'")
            End If

            If category.Text.Trim() <> "" Then
                If language = "AR" Then
                    conditions.Add("{stock_rpt.category_ar}='" & category.Text.Trim().Replace("'", "''") & "'")
                Else
                    conditions.Add("{stock_rpt.category_en}='" & category.Text.Trim().Replace("'", "''") & "'")
                End If
            End If

            ' Applies only with the warehouse option checked and a name chosen. The name is
            ' matched against both language columns and the first ID found is used. With no match
            ' no condition is added, so all warehouses appear.
            If warehouse_button.Checked AndAlso warehouse.Text.Trim() <> "" Then
                ' The report keeps each item's warehouse by its ID, so the chosen name is looked up.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@warehouse", warehouse.Text.Trim())
                obj.gettable("SELECT [ID] FROM [warehouse_master] WHERE ([warehouseEN] = @warehouse OR [warehouseAR] = @warehouse) AND " & GetCompanyBranchFilter(""))
                obj.cmd.Parameters.Clear()
                If obj.dt.Rows.Count > 0 Then conditions.Add("{stock_rpt.warehouse}=" & obj.dt.Rows(0)(0).ToString())
            End If

            If below_min_qty_check.Checked Then
                ' Keeps only items with a positive minimum that stock has reached: min 5 with
                ' total 5 is included, while a min of 0 or null is excluded.
                conditions.Add("((not isnull({stock_rpt.min_stock}) and {stock_rpt.min_stock} > 0) and {stock_rpt.TotalStock} <= {stock_rpt.min_stock})")
            End If

            If stockDependsOnOpeningStockAndPurchases Then
                ' Keeps items with a positive opening quantity or a positive purchase quantity;
                ' items with both null or zero are dropped.
                conditions.Add("((not isnull({stock_rpt.OpeningQty}) and {stock_rpt.OpeningQty} > 0) or (not isnull({stock_rpt.PurchaseQty}) and {stock_rpt.PurchaseQty} > 0))")
            End If

            Dim combinedFormula As String = ""
            ' An empty list gives an empty formula, which reportshow then does not copy into the
            ' report.
            If conditions.Count > 0 Then combinedFormula = String.Join(" AND ", conditions)

            ' Set formula on the viewer (fresh for this call)
            report.CrystalReportViewer1.SelectionFormula = combinedFormula

            reportshow()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub



    Private Sub productnametxt_TextChanged(sender As Object, e As EventArgs) Handles productnametxt.TextChanged

    End Sub
End Class
