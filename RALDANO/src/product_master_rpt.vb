Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Product list report: the products of a category, or of all, with barcode, names, unit and sale
''' price; Print hands the listed rows to the report viewer as the product_master_proc table.
''' </summary>
Public Class product_master_rpt
    ''' <summary>
    ''' Every query here uses SQL Server bracket syntax, and datafetch keeps reusing obj.cmd and
    ''' obj.dt, the table that printbtn_Click hands to the report.
    ''' </summary>
    Dim obj As New Class1
    Dim language As String

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' The returned filter is placed straight after WHERE, so a leading AND is never expected.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub themes()
        ClassThemeManager.StyleReportFormButtons(previewbtn, "display")
        ClassThemeManager.StyleReportFormButtons(printbtn, "print")
        ClassThemeManager.StyleReportFormButtons(exitbtn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleReportForm(Me, Headerlabel)
    End Sub

    ''' <summary>
    ''' Arabic labels are set only when the language is "AR"; otherwise the designer texts stay, and
    ''' any failure during loading is reported as a connection error.
    ''' </summary>
    Private Sub product_master_rpt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            language = Class_sharedData.Language
            If language = "AR" Then
                Headerlabel.Text = "قائمة المنتجات"
                Label1.Text = "الفئة"
                Label2.Text = "الباركود / الاسم"
                previewbtn.Text = "عرض"
                printbtn.Text = "طباعة"
                exitbtn.Text = "خروج"
            End If
            themes()
            ' Id 0 stands for all categories.
            Dim categories As DataTable = obj.gettable("SELECT id, category_nameEN, category_nameAR FROM [Category_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY category_nameEN")
            ' The "All" row is added only when the query returned an id column, and it goes in at
            ' index 0 so SelectedIndex 0 selects it.
            If categories.Columns.Contains("id") Then
                Dim allRow As DataRow = categories.NewRow()
                allRow("id") = 0
                allRow("category_nameEN") = "All"
                allRow("category_nameAR") = "الكل"
                categories.Rows.InsertAt(allRow, 0)
            End If
            categoryCombo.DataSource = categories
            categoryCombo.DisplayMember = If(language = "AR", "category_nameAR", "category_nameEN")
            categoryCombo.ValueMember = "id"
            If categoryCombo.Items.Count > 0 Then categoryCombo.SelectedIndex = 0
            ' The combo is bound and set to its first item first, so the first fetch sees value 0
            ' and lists every category.
            datafetch()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub datafetch()
        ' obj.cmd is shared, so parameters from the previous fetch are dropped; otherwise
        ' @category or @search would be added a second time.
        obj.cmd.Parameters.Clear()
        Dim qr As String = "SELECT B.[barcode] AS [Barcode], B.[product_name_EN] AS [Product name], B.[product_name_AR] AS [Product name AR], " &
                           If(language = "AR", "B.[category_ar]", "B.[category_en]") & " AS [Category], B.[unit] AS [Unit], B.[sale_price] AS [Sale Price] " &
                           "FROM [product_master_quick_search] B WHERE " & GetCompanyBranchFilter("B")
        ' Val turns the selected id into a number, so 0 for "All" adds no filter, while for
        ' example 12 adds B.[category] = 12.
        If categoryCombo.SelectedValue IsNot Nothing AndAlso Val(categoryCombo.SelectedValue.ToString()) > 0 Then
            obj.cmd.Parameters.AddWithValue("@category", Val(categoryCombo.SelectedValue.ToString()))
            qr &= " AND B.[category] = @category"
        End If
        If search_txt.Text.Trim() <> "" Then
            ' The trimmed text is wrapped in wildcards, so "ab" becomes "%ab%" and matches
            ' anywhere in the barcode or in either name.
            obj.cmd.Parameters.AddWithValue("@search", "%" & search_txt.Text.Trim() & "%")
            qr &= " AND (B.[barcode] LIKE @search OR B.[product_name_EN] LIKE @search OR B.[product_name_AR] LIKE @search)"
        End If
        obj.gettable(qr & " ORDER BY B.[barcode]")
        ' The table name must match the "product_master_proc" name that the print path binds in
        ' the report.
        obj.dt.TableName = "product_master_proc"
        records_Gridview.DataSource = obj.dt
        ' Grid columns are generated from the query aliases, so widths are set by alias, and only
        ' when that column exists.
        If records_Gridview.Columns.Contains("Product name") Then records_Gridview.Columns("Product name").Width = 250
        If records_Gridview.Columns.Contains("Product name AR") Then records_Gridview.Columns("Product name AR").Width = 250
    End Sub

    Private Sub previewbtn_Click(sender As Object, e As EventArgs) Handles previewbtn.Click
        datafetch()
    End Sub

    Private Sub printbtn_Click(sender As Object, e As EventArgs) Handles printbtn.Click
        Try
            ' The data is fetched again so the report follows the current filters even if Preview
            ' was not pressed.
            datafetch()
            Dim cryRpt As New ReportDocument
            cryRpt.Load(Application.StartupPath & "\reports\Product_master.rpt")
            ClassCrystalReport.ApplyReportLogon(cryRpt)
            ClassCrystalReport.BindStoredProcTableDataSource(cryRpt, "product_master_proc", obj.dt)
            ' Any report already shown in the viewer is closed before the new source is assigned.
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            report.CrystalReportViewer1.ReportSource = cryRpt
            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.RefreshReport()
            report.Show()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub search_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles search_txt.KeyDown
        If e.KeyCode = Keys.Enter Then datafetch()
    End Sub

    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub
End Class
