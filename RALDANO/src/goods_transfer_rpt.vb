' Builds a filter for the goods transfer report from two date pickers and three optional combo
' boxes, then loads the report and shows it. On load, the combos are filled from the warehouse,
' active branch and customer tables. They show Arabic or English names according to the status-bar
' language flag, but in every case the English column is bound as the value. Clicking preview
' first writes a selection formula onto the shared report viewer and only then calls reportshow,
' which loads the report file into that same viewer.
Imports System.Globalization
Public Class goods_transfer_rpt

    Dim obj As New Class1
    Dim ar_cultur As New CultureInfo("ar-sa")
    Dim en_cultur As New CultureInfo("en-gb")

    ''' <summary>
    ''' Doubles each single quote so a name can sit inside a quoted formula literal; for example
    ''' O'Neil becomes O''Neil, and the literal does not end at the apostrophe.
    ''' </summary>
    Private Function FormulaText(value As String) As String
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns the English name behind the chosen item, or the typed text when nothing is chosen.
    ''' </summary>
    Private Function FilterValue(box As ComboBox) As String
        ' Load sets SelectedIndex to -1, so SelectedValue stays Nothing until the user picks a
        ' row; a picked row yields the English column in both language modes.
        If box.SelectedValue IsNot Nothing Then Return box.SelectedValue.ToString()
        Return box.Text
    End Function

    Private Sub Priviewbtn_Click(sender As Object, e As EventArgs) Handles Priviewbtn.Click
        ' Both dates pass through the shared display formatter and are parsed back by DateValue
        ' inside the formula, and the range includes both end dates.
        Dim s_fromdate As String = ClassFormControls.FormatDisplayDate(fromdate.Value)
        Dim s_todate As String = ClassFormControls.FormatDisplayDate(todate.Value)

        ' Each of the eight empty or filled combinations of the three combos has its own branch,
        ' so exactly one runs. Emptiness is judged by Text, and each filled combo adds an equality
        ' test on its English field, joined by "and" to the date range. For example, a filled
        ' warehouse and customer with an empty branch takes the branch testing From Warehouse EN
        ' and customer_name_EN only.
        If from_warehouse.Text = "" And branch_comp.Text = "" And customercombo.Text = "" Then
            report.CrystalReportViewer1.SelectionFormula = " {goods_transfer.date} >= DateValue('" & s_fromdate & "') and {goods_transfer.date} <= DateValue('" & s_todate & "')"
        ElseIf from_warehouse.Text <> "" And branch_comp.Text = "" And customercombo.Text = "" Then
            report.CrystalReportViewer1.SelectionFormula = "{goods_transfer.From Warehouse EN}='" & FormulaText(FilterValue(from_warehouse)) & "' and  {goods_transfer.date} >= DateValue('" & s_fromdate & "') and {goods_transfer.date} <= DateValue('" & s_todate & "')"
        ElseIf from_warehouse.Text = "" And branch_comp.Text <> "" And customercombo.Text = "" Then
            report.CrystalReportViewer1.SelectionFormula = "{goods_transfer.To branch EN}='" & FormulaText(FilterValue(branch_comp)) & "' and  {goods_transfer.date} >= DateValue('" & s_fromdate & "') and {goods_transfer.date} <= DateValue('" & s_todate & "')"
        ElseIf from_warehouse.Text = "" And branch_comp.Text = "" And customercombo.Text <> "" Then
            report.CrystalReportViewer1.SelectionFormula = "{goods_transfer.customer_name_EN}='" & FormulaText(FilterValue(customercombo)) & "' and  {goods_transfer.date} >= DateValue('" & s_fromdate & "') and {goods_transfer.date} <= DateValue('" & s_todate & "')"

        ElseIf from_warehouse.Text <> "" And branch_comp.Text <> "" And customercombo.Text = "" Then
            report.CrystalReportViewer1.SelectionFormula = "{goods_transfer.From Warehouse EN}='" & FormulaText(FilterValue(from_warehouse)) & "' and {goods_transfer.To branch EN}='" & FormulaText(FilterValue(branch_comp)) & "' and  {goods_transfer.date} >= DateValue('" & s_fromdate & "') and {goods_transfer.date} <= DateValue('" & s_todate & "')"
        ElseIf from_warehouse.Text <> "" And branch_comp.Text <> "" And customercombo.Text <> "" Then
            report.CrystalReportViewer1.SelectionFormula = "{goods_transfer.From Warehouse EN}='" & FormulaText(FilterValue(from_warehouse)) & "' and {goods_transfer.To branch EN}='" & FormulaText(FilterValue(branch_comp)) & "' and {goods_transfer.customer_name_EN}='" & FormulaText(FilterValue(customercombo)) & "' and {goods_transfer.date} >= DateValue('" & s_fromdate & "') and {goods_transfer.date} <= DateValue('" & s_todate & "')"
        ElseIf from_warehouse.Text <> "" And branch_comp.Text = "" And customercombo.Text <> "" Then
            report.CrystalReportViewer1.SelectionFormula = "{goods_transfer.From Warehouse EN}='" & FormulaText(FilterValue(from_warehouse)) & "' and {goods_transfer.customer_name_EN}='" & FormulaText(FilterValue(customercombo)) & "' and  {goods_transfer.date} >= DateValue('" & s_fromdate & "') and {goods_transfer.date} <= DateValue('" & s_todate & "')"
        ElseIf from_warehouse.Text = "" And branch_comp.Text <> "" And customercombo.Text <> "" Then
            report.CrystalReportViewer1.SelectionFormula = " {goods_transfer.To branch EN}='" & FormulaText(FilterValue(branch_comp)) & "' and {goods_transfer.customer_name_EN}='" & FormulaText(FilterValue(customercombo)) & "' and  {goods_transfer.date} >= DateValue('" & s_fromdate & "') and {goods_transfer.date} <= DateValue('" & s_todate & "')"
        End If


        ' reportshow does not change SelectionFormula, so the formula just set is still on the
        ' viewer when it refreshes.
        reportshow()

    End Sub

    Private Sub goods_transfer_rpt_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        ' The status-bar label carries the UI language. With AR, each query fetches the Arabic
        ' display column and the English value column; otherwise the single English column serves
        ' as both.
        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then

            ' obj is reused for all three queries, and each combo is bound to obj.dt straight
            ' after its own gettable call, before the next query runs.
            obj.gettable("select warehouseAR, warehouseEN FROM [warehouse_master] order by id desc ")
            from_warehouse.DataSource = obj.dt
            from_warehouse.DisplayMember = "warehouseAR"
            from_warehouse.ValueMember = "warehouseEN"
            ' SelectedIndex -1 leaves the box blank, so its Text is empty and it adds no filter
            ' until the user chooses or types a name.
            from_warehouse.SelectedIndex = -1


            obj.gettable("select branch_name_ar, branch_name_en FROM [branch_master] where Status='Yes' order by id asc ")
            branch_comp.DataSource = obj.dt
            branch_comp.DisplayMember = "branch_name_ar"
            branch_comp.ValueMember = "branch_name_en"
            branch_comp.SelectedIndex = -1

            obj.gettable("select customer_name_AR, customer_name_EN FROM [customer_master]")
            obj.cmd.Parameters.Clear()
            customercombo.DataSource = obj.dt
            customercombo.DisplayMember = "customer_name_AR"
            customercombo.ValueMember = "customer_name_EN"
            customercombo.SelectedIndex = -1
        Else

            obj.gettable("select warehouseEN FROM [warehouse_master] order by id desc")
            from_warehouse.DataSource = obj.dt
            from_warehouse.DisplayMember = "warehouseEN"
            from_warehouse.ValueMember = "warehouseEN"
            from_warehouse.SelectedIndex = -1


            obj.gettable("select branch_name_en FROM [branch_master] where Status='Yes' order by id asc")
            branch_comp.DataSource = obj.dt
            branch_comp.DisplayMember = "branch_name_en"
            branch_comp.ValueMember = "branch_name_en"
            branch_comp.SelectedIndex = -1

            obj.gettable("select customer_name_EN FROM [customer_master]")
            obj.cmd.Parameters.Clear()
            customercombo.DataSource = obj.dt
            customercombo.DisplayMember = "customer_name_EN"
            customercombo.ValueMember = "customer_name_EN"
            customercombo.SelectedIndex = -1


        End If

    End Sub

    Public Sub reportshow()
        Try
            Dim mrd As New CrystalDecisions.CrystalReports.Engine.ReportDocument

            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                mrd.Load(Application.StartupPath & "\reports\Goods_transfer.rpt")
            Else
                mrd.Load(Application.StartupPath & "\reports\Goods_transfer.rpt")
            End If

            ' Logon details are applied to the freshly loaded document before the viewer receives
            ' it, and the viewer's current report is passed to CloseShownReport before
            ' ReportSource is replaced.
            ClassCrystalReport.ApplyReportLogon(mrd)

            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            report.CrystalReportViewer1.ReportSource = mrd

            report.CrystalReportViewer1.Visible = True
            ' Refreshing after the new source is assigned runs the report with the selection
            ' formula set in the preview handler.
            report.CrystalReportViewer1.RefreshReport()
            report.Show()

        Catch ex As Exception
            ' A failure in loading, logon or display ends up here, and it is only reported in a
            ' message box that shows the exception source and message.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Closes this filter form only; reportshow is not called from here.
        Me.Close()
    End Sub
End Class
