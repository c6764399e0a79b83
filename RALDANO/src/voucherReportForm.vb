' Collects filters for one voucher type's invoice report, turns them into a Crystal Reports
' selection formula, and opens one of five report layouts in the shared report viewer. Load copies
' session values from Class_sharedData, sets the header from voucher_type_master, applies the
' permission and fills the combo lists in the session language. The ledger filter has two paths:
' typing a name lists matches in itemgrid, and picking a row fills ledgerIdtxt; pressing Enter in
' ledgerIdtxt looks the name up by id. The radio buttons choose the layout and which filter fields
' are enabled. searchBtn builds the formula, then reportshow loads the matching .rpt file.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Public Class voucherReportForm
    ''' <summary>
    ''' Every query in the form goes through this one object, and each caller reads obj.dt straight
    ''' after gettable. A result must therefore be used or bound before the next gettable call.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Must be set by the caller before the form loads. It drives the header query, whether layout
    ''' 5 is offered, the voucherName term of the formula, and the choice between creditor and
    ''' debtor ledgers.
    ''' </summary>
    Public report_VoucherName As String
    Private UserId As String
    Private username As String
    Private language As String
    Private MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String
    ''' <summary>
    ''' Starts empty, and no Case in LoadPermission matches an empty value, so nothing is changed
    ''' until a permission is read.
    ''' </summary>
    Private userPermission As String = ""
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Returns a condition that callers append after WHERE or AND. tableAlias is passed when the
    ''' query joins tables, as "A" or "a" below.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function
    ''' <summary>
    ''' Session values are copied first because every later step reads language, CompanyId or
    ''' BranchId. Checking detailradbtn_1 at the end raises its CheckedChanged when it was not
    ''' already checked, which clears and enables the ledger-only fields.
    ''' </summary>
    Private Sub voucherReportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id

        ClassFormControls.ApplyDateFormat(fromdate, "date")
        ClassFormControls.ApplyDateFormat(todate, "date")
        ' Only this voucher name shows the fifth layout; for every other name detailradbtn_5 keeps
        ' the visibility set in the designer.
        If (report_VoucherName = "Purchase Invoice") Then
            detailradbtn_5.Visible = True
        End If
        ' Column 0 is the English name and column 1 the Arabic name. For "Purchase Invoice" in
        ' English the header becomes "Purchase Invoice Report". With no matching row the header
        ' keeps its designer text, and reportshow later passes that text as Parent_Voucher.
        obj.gettable("Select  [voucher_name],[voucher_name_ar]   FROM [voucher_type_master] where voucher_name= N'" & report_VoucherName & "' and " & GetCompanyBranchFilter("") & " ")
        If obj.dt.Rows.Count > 0 Then
            If language = "AR" Then
                Headerlabel.Text = obj.dt.Rows(0)(1).ToString & " تقرير "
            Else
                Headerlabel.Text = obj.dt.Rows(0)(0).ToString & " Report "
            End If

        End If

        LoadPermission()
        themes()
        masterData()
        lang_selection()
        Category.Text = ""
        detailradbtn_1.Checked = True
    End Sub

    Private Sub LoadPermission()

        Dim permclass As New ClassPermission
        ' The permission is looked up under "Sales Report" whatever report_VoucherName is.
        userPermission = permclass.GetPermission("Sales Report")

        ' Apply permission restrictions
        Select Case userPermission
            ' deny and read disable searching. modify enables it but leaves username_txt without a
            ' list. "full permission" fills the user list and leaves searchBtn as the designer set
            ' it. Any other value changes nothing.
            Case "deny", "read"

                searchBtn.Enabled = False


            Case "modify"

                searchBtn.Enabled = True


            Case "full permission"

                ' GROUP BY returns each active username once, even if it appears on several rows.
                obj.gettable("select [Username]  FROM [user_master] where status='Yes' and " & GetCompanyBranchFilter("") & " GROUP BY Username ")
                obj.cmd.Parameters.Clear()

                username_txt.DataSource = obj.dt
                username_txt.DisplayMember = "Username"
                username_txt.ValueMember = "Username"
                ' With no item selected username_txt.Text stays empty, so searchBtn adds no user
                ' term until one is picked.
                username_txt.SelectedIndex = -1

        End Select

    End Sub


    ''' <summary>
    ''' Sets the UI culture and switches the keyboard to the first installed input language.
    ''' languageAR uses index 1, so with only one input language installed the index fails, and the
    ''' Catch shows the message box instead.
    ''' </summary>
    Sub languageEN()
        Try
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("EN")
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(0)

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub
    Sub languageAR()
        Try
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("AR")

            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(1)

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub
    Private Sub themes()

        ClassThemeManager.StyleReportFormGunaButtons(searchBtn, "display")
        ClassThemeManager.StyleReportFormGunaButtons(exitBtn, "exit")
        ClassThemeManager.StyleReportForm(Me, Headerlabel)

    End Sub
    ''' <summary>
    ''' Binds the category and payment type lists to the columns of the session language. The
    ''' DisplayMember and ValueMember names must match the selected column names exactly. Sorting by
    ''' LEN first puts shorter names ahead: "Tea" (3) comes before "Coffee" (6), and names of equal
    ''' length sort alphabetically.
    ''' </summary>
    Private Sub masterData()
        If (language = "AR") Then
            obj.gettable("SELECT category_nameAR   FROM Category_master where " & GetCompanyBranchFilter("") & " ORDER BY LEN([category_nameAR]),[category_nameAR]")
            obj.cmd.Parameters.Clear()
            Category.DataSource = obj.dt
            Category.DisplayMember = "category_nameAR"
            Category.ValueMember = "category_nameAR"
            Category.SelectedIndex = -1
            ' GROUP BY removes duplicate payment type names, so each one appears once in the list.
            obj.gettable("SELECT [payment_type_name_ar] FROM [payment_type] where  " & GetCompanyBranchFilter("") & " group by payment_type_name_ar ")
            obj.cmd.Parameters.Clear()
            paytypecomb.DataSource = obj.dt
            paytypecomb.DisplayMember = "payment_type_name_ar"
            paytypecomb.ValueMember = "payment_type_name_ar"
            paytypecomb.SelectedIndex = -1
        Else
            obj.gettable("SELECT category_nameEN    FROM Category_master where " & GetCompanyBranchFilter("") & " ORDER BY LEN([category_nameEN]),[category_nameEN]")

            obj.cmd.Parameters.Clear()
            Category.DataSource = obj.dt
            Category.DisplayMember = "category_nameEN"
            Category.ValueMember = "category_nameEN"
            Category.SelectedIndex = -1
            obj.gettable("SELECT [payment_type_name]  FROM [payment_type] where  " & GetCompanyBranchFilter("") & " group by payment_type_name ")
            obj.cmd.Parameters.Clear()
            paytypecomb.DataSource = obj.dt
            paytypecomb.DisplayMember = "payment_type_name"
            paytypecomb.ValueMember = "payment_type_name"
            paytypecomb.SelectedIndex = -1

        End If
        ' Only the first settings row is checked. When shop_type is "Others", Label7 reads "Sales
        ' Man"; otherwise it keeps its designer text.
        obj.gettable("select [shop_type] FROM [settings] where " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = "Others" Then
                Label7.Text = "Sales Man"
            Else

            End If
        End If

    End Sub


    ''' <summary>
    ''' Reapplies the culture and input language of the session language when this form closes.
    ''' </summary>
    Private Sub voucherReportForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        lang_selection()
    End Sub

    Private Sub lang_selection()
        If (language = "AR") Then
            Call languageAR()
        Else
            Call languageEN()
        End If
    End Sub

    ''' <summary>
    ''' Builds the Crystal selection formula from the filled fields and hands it to the viewer
    ''' before reportshow runs. Date() on both sides drops the time, so the range includes both end
    ''' days.
    ''' </summary>
    Private Sub searchBtn_Click(sender As Object, e As EventArgs) Handles searchBtn.Click

        Try


            Dim fromDateStr As String = ClassFormControls.FormatCrystalReportsDate(fromdate.Value)
            Dim toDateStr As String = ClassFormControls.FormatCrystalReportsDate(todate.Value)

            Dim selection As String = "Date({voucher_invoice_view.date}) >= Date(" & fromDateStr & ") and Date({voucher_invoice_view.date}) <= Date(" & toDateStr & ")"


            ' CompanyId and BranchId are inserted unquoted, as numbers. For company 1, branch 2
            ' and "Sales Invoice" the text reads "{voucher_invoice_view.company} = 1 and
            ' {voucher_invoice_view.branch} = 2 and {voucher_invoice_view.voucherName} = 'Sales
            ' Invoice'".
            selection = selection & " and {voucher_invoice_view.company} = " & CompanyId & "  and {voucher_invoice_view.branch} = " & BranchId & " and  {voucher_invoice_view.voucherName} = " & FormulaString(report_VoucherName)

            ' Val gives 0 for empty or non-numeric text, so the year term is then left out.
            Dim FYear As Integer = Val(Class_sharedData.financialYear)
            If FYear > 0 Then
                selection = selection & " and {voucher_invoice_view.financial_year} = " & FYear
            End If

            ' Each optional term is added only when its field has text. Fields cleared by
            ' ClearAndDisableFields therefore add nothing, while username_txt and invnotxt are
            ' never cleared by the layout buttons.
            If (invnotxt.Text <> "") Then
                selection = selection & " And {voucher_invoice_view.voucher_no} = " & FormulaString(invnotxt.Text) & " "
            End If
            If (username_txt.Text <> "") Then
                selection = selection & " and {user_master.Username} = " & FormulaString(username_txt.Text) & " "
            End If
            If (Category.Text <> "") Then
                ' The column follows the session language so that it matches the names masterData
                ' loaded into the list.
                If (language = "AR") Then
                    selection = selection & " and {Category_master.category_nameAR} = " & FormulaString(Category.Text) & " "
                Else
                    selection = selection & " and {Category_master.category_nameEN} = " & FormulaString(Category.Text) & " "
                End If

            End If
            If (paytypecomb.Text <> "") Then
                If (language = "AR") Then
                    selection = selection & " and {voucher_payment_details.payment_type_name_ar} = " & FormulaString(paytypecomb.Text) & " "
                Else
                    selection = selection & " and {voucher_payment_details.payment_type_name} = " & FormulaString(paytypecomb.Text) & " "
                End If

            End If
            ' The ledger id is compared as a number, unquoted; text that is not numeric leaves the
            ' client term out.
            If IsNumeric(ledgerIdtxt.Text) Then
                selection = selection & " AND {voucher_invoice_view.client} = " & CInt(ledgerIdtxt.Text)
            End If

            If (barcodetxt.Text <> "") Then
                selection = selection & " and {product_master_quick_search.barcode} = " & FormulaString(barcodetxt.Text) & " "
            End If

            report.CrystalReportViewer1.SelectionFormula = selection

            reportshow()


        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Wraps the text in single quotes and doubles any quote inside it, so O'Brien becomes
    ''' 'O''Brien'. A Nothing value becomes ''.
    ''' </summary>
    Private Shared Function FormulaString(value As String) As String
        Return "'" & If(value, "").Replace("'", "''") & "'"
    End Function
    ''' <summary>
    ''' Picks Invoice_details_{Ar|EN}_{n}.rpt from the reports folder, using the language and the
    ''' checked radio button n. It then logs on, sets the parameters and shows the document in the
    ''' report form's viewer.
    ''' </summary>
    Sub reportshow()
        'show report
        Try

            Dim cryRpt As New ReportDocument


            If (language = "AR") Then
                If (detailradbtn_1.Checked = True) Then
                    cryRpt.Load(Application.StartupPath & "\reports\Invoice_details_Ar_1.rpt")

                ElseIf (detailradbtn_2.Checked = True) Then
                    cryRpt.Load(Application.StartupPath & "\reports\Invoice_details_Ar_2.rpt")
                ElseIf (detailradbtn_3.Checked = True) Then
                    cryRpt.Load(Application.StartupPath & "\reports\Invoice_details_Ar_3.rpt")
                ElseIf (detailradbtn_4.Checked = True) Then
                    cryRpt.Load(Application.StartupPath & "\reports\Invoice_details_Ar_4.rpt")
                ElseIf (detailradbtn_5.Checked = True) Then
                    cryRpt.Load(Application.StartupPath & "\reports\Invoice_details_Ar_5.rpt")
                End If
            Else
                If (detailradbtn_1.Checked = True) Then
                    cryRpt.Load(Application.StartupPath & "\reports\Invoice_details_EN_1.rpt")

                ElseIf (detailradbtn_2.Checked = True) Then
                    cryRpt.Load(Application.StartupPath & "\reports\Invoice_details_EN_2.rpt")
                ElseIf (detailradbtn_3.Checked = True) Then
                    cryRpt.Load(Application.StartupPath & "\reports\Invoice_details_EN_3.rpt")
                ElseIf (detailradbtn_4.Checked = True) Then
                    cryRpt.Load(Application.StartupPath & "\reports\Invoice_details_EN_4.rpt")
                ElseIf (detailradbtn_5.Checked = True) Then
                    cryRpt.Load(Application.StartupPath & "\reports\Invoice_details_EN_5.rpt")
                End If
            End If

            ' Logon details are applied to the new document, and the document already shown in the
            ' viewer is closed before the new one is assigned.
            ClassCrystalReport.ApplyReportLogon(cryRpt)

            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)


            ' The date parameters take the pickers' display text, while the formula uses their
            ' values. tax_mode is always "All_Inv".
            cryRpt.SetParameterValue("fromdate", fromdate.Text)
            cryRpt.SetParameterValue("todate", todate.Text)
            cryRpt.SetParameterValue("tax_mode", "All_Inv")


            If (language = "AR") Then
                cryRpt.SetParameterValue("culture", "ar")
            Else
                cryRpt.SetParameterValue("culture", "en")
            End If
            ' Parent_Voucher receives the header built in Load, for example "Purchase Invoice
            ' Report".
            cryRpt.SetParameterValue("Parent_Voucher", Headerlabel.Text)

            report.CrystalReportViewer1.RefreshReport()
            report.CrystalReportViewer1.ReportSource = cryRpt
            report.CrystalReportViewer1.Visible = True
            report.CrystalReportViewer1.EnableDrillDown = False
            ' The report form is shown without blocking this form, so filters can be changed and
            ' searched again.
            report.Show()

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try

    End Sub

    Private Sub barcodetxt_TextChanged(sender As Object, e As EventArgs) Handles barcodetxt.TextChanged

    End Sub

    Private Sub barcodetxt_KeyDown(sender As Object, e As KeyEventArgs) Handles barcodetxt.KeyDown
        Try


            ' Enter looks up the product for the typed barcode and takes the name from the first
            ' row, in the session language. If there is no match, productnametxt keeps its
            ' previous text.
            If e.KeyCode = Keys.Enter Then
                obj.gettable(" SELECT  [product_name_EN] ,[product_name_AR] FROM Product_master A inner join [product_items] B on a.[ProductId]=b.[ProductId]  WHERE  barcode='" & barcodetxt.Text.Replace("'", "''") & "'  and " & GetCompanyBranchFilter("a") & " ")

                If obj.dt.Rows.Count > 0 Then
                    If language = "AR" Then
                        productnametxt.Text = obj.dt.Rows(0)(1).ToString
                    Else
                        productnametxt.Text = obj.dt.Rows(0)(0).ToString
                    End If

                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")


        End Try
    End Sub

    Private Sub exitBtn_Click(sender As Object, e As EventArgs) Handles exitBtn.Click
        Me.Close()
    End Sub

    Private Sub ledger_name_txt_TextChanged(sender As Object, e As EventArgs) Handles ledger_name_txt.TextChanged

    End Sub

    Private Sub ledger_name_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles ledger_name_txt.KeyDown
        Try


            ' Down arrow moves focus into the suggestion grid so a ledger can be picked with the
            ' keyboard.
            If e.KeyCode = Keys.Down Then
                itemgrid.Focus()
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")

        End Try
    End Sub

    ''' <summary>
    ''' Each key release runs a new search. Clearing the box hides the grid and unbinds it.
    ''' </summary>
    Private Sub ledger_name_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles ledger_name_txt.KeyUp
        If ledger_name_txt.Text = "" Then
            itemgrid.Visible = False
            itemgrid.DataSource = Nothing
        Else

            getproductsearch()


        End If
    End Sub

    ''' <summary>
    ''' Lists up to 100 active ledgers whose name contains the typed text anywhere; "ali" becomes
    ''' LIKE N'%ali%'. Ledgers are limited to Sundry Creditors when report_VoucherName is in
    ''' parentVouchers_for_Sundry_Creditors, and to Sundry Debtors otherwise. The OR lets 'Cash A/c'
    ''' through in either case.
    ''' </summary>
    Private Sub getproductsearch()
        Dim sql As String = ""

        ' Trimmed, with single quotes doubled, before it goes into the LIKE pattern.
        Dim searchText As String = ledger_name_txt.Text.Trim().Replace("'", "''")
        Dim condition As String = "LIKE N'%" & searchText & "%'"

        Dim ledgerName As String
        If language = "AR" Then
            ledgerName = "ledger_name_ar"
        Else
            ledgerName = "ledger_name"
        End If

        Dim groupName As String
        If Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(report_VoucherName) Then
            groupName = "Sundry Creditors"
        Else
            groupName = "Sundry Debtors"
        End If

        sql = "
                SELECT TOP 100
                    A.id,
                    A." & ledgerName & "
                FROM [account_ledger] A
                INNER JOIN [account_group] B
                    ON A.parent_group = B.Id
                WHERE
                    " & GetCompanyBranchFilter("A") & "
                    AND A.status = '1'
                    AND " & ledgerName & " " & condition & "
                    AND (
                            B.account_group_name = '" & groupName & "'
                            OR A.ledger_name = 'Cash A/c'
                        )
                GROUP BY
                    A.id,
                    A." & ledgerName & "
                ORDER BY
                    A." & ledgerName & " ASC"

        obj.gettable(sql)

        ' The grid is added to the form once and placed at a fixed position and size. Column 0 is
        ' the id and column 1 the name, in the order of the SELECT, which the pick handlers rely
        ' on.
        If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 AndAlso obj.dt.Columns.Count > 0 Then
            If Not Me.Controls.Contains(itemgrid) Then
                Me.Controls.Add(itemgrid)
            End If

            ' Populate grid
            With itemgrid
                .DataSource = obj.dt
                .Location = New Point(20, 250)
                .Size = New Size(800, 250)
                .Visible = True
                .BringToFront()
                .ReadOnly = True
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .MultiSelect = False
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                .ColumnHeadersDefaultCellStyle.BackColor = Color.DarkBlue
                .ColumnHeadersDefaultCellStyle.ForeColor = Color.White
                .ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Bold)
                .GridColor = Color.DarkGray
                .BackgroundColor = Color.LightGray
                .DefaultCellStyle.BackColor = Color.WhiteSmoke
                .DefaultCellStyle.SelectionBackColor = Color.LightBlue
                If language = "AR" Then
                    .Columns(0).HeaderText = "رقم الحساب"
                    .Columns(1).HeaderText = "اسم دفتر الأستاذ"
                Else
                    .Columns(0).HeaderText = "Ledger ID"
                    .Columns(1).HeaderText = "Ledger Name"
                End If

                ' The id column is kept at 50 pixels while the name column fills the remaining
                ' width.
                .Columns(0).Width = 50
                .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None

            End With
        Else
            ' No match hides the grid and unbinds it, so no stale rows stay visible.
            itemgrid.Visible = False
            itemgrid.DataSource = Nothing

        End If

    End Sub


    Private Sub itemgrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles itemgrid.CellContentClick

    End Sub

    Private Sub itemgrid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles itemgrid.CellDoubleClick
        ' Row index -1 is the header row and is ignored. Setting ledger_name_txt.Text does not
        ' raise KeyUp, so no new search starts.
        If e.RowIndex >= 0 Then
            ledgerIdtxt.Text = itemgrid.Rows(e.RowIndex).Cells(0).Value.ToString()
            ledger_name_txt.Text = itemgrid.Rows(e.RowIndex).Cells(1).Value.ToString()
            ledgerIdtxt.Focus()
            itemgrid.Visible = False
        End If
    End Sub

    Private Sub itemgrid_KeyDown(sender As Object, e As KeyEventArgs) Handles itemgrid.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                ' Enter takes the current row, as a double-click does. SuppressKeyPress stops the
                ' grid from also moving to the next row. Escape only hides the grid.
                If itemgrid.CurrentRow IsNot Nothing Then
                    ledgerIdtxt.Text = itemgrid.CurrentRow.Cells(0).Value.ToString()
                    ledger_name_txt.Text = itemgrid.CurrentRow.Cells(1).Value.ToString()
                    ledgerIdtxt.Focus()
                    itemgrid.Visible = False
                    e.SuppressKeyPress = True
                    e.Handled = True
                End If

            ElseIf e.KeyCode = Keys.Escape Then
                itemgrid.Visible = False
                e.SuppressKeyPress = True
                e.Handled = True
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")

        End Try
    End Sub
    ''' <summary>
    ''' Clears every layout-specific filter and disables it; each radio handler then re-enables the
    ''' subset its layout uses.
    ''' </summary>
    Private Sub ClearAndDisableFields()
        ledgerIdtxt.Clear()
        ledger_name_txt.Clear()
        barcodetxt.Clear()
        productnametxt.Clear()
        Category.SelectedIndex = -1
        paytypecomb.SelectedIndex = -1

        ledgerIdtxt.Enabled = False
        ledger_name_txt.Enabled = False
        paytypecomb.Enabled = False
        Category.Enabled = False
        barcodetxt.Enabled = False
        productnametxt.Enabled = False
    End Sub

    ''' <summary>
    ''' Layout 4 filters by ledger and payment type.
    ''' </summary>
    Private Sub detailradbtn_4_CheckedChanged(sender As Object, e As EventArgs) Handles detailradbtn_4.CheckedChanged

        If detailradbtn_4.Checked Then
            ClearAndDisableFields()
            ledgerIdtxt.Enabled = True
            ledger_name_txt.Enabled = True
            paytypecomb.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Layout 3 filters by product barcode, product name and category.
    ''' </summary>
    Private Sub detailradbtn_3_CheckedChanged(sender As Object, e As EventArgs) Handles detailradbtn_3.CheckedChanged

        If detailradbtn_3.Checked Then
            ClearAndDisableFields()
            barcodetxt.Enabled = True
            productnametxt.Enabled = True
            Category.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Layouts 2 and 1 filter by ledger only. detailradbtn_5 has no handler here, so choosing it
    ''' keeps the fields of the layout chosen before.
    ''' </summary>
    Private Sub detailradbtn_2_CheckedChanged(sender As Object, e As EventArgs) Handles detailradbtn_2.CheckedChanged

        If detailradbtn_2.Checked Then
            ClearAndDisableFields()
            ledgerIdtxt.Enabled = True
            ledger_name_txt.Enabled = True
        End If
    End Sub

    Private Sub detailradbtn_1_CheckedChanged(sender As Object, e As EventArgs) Handles detailradbtn_1.CheckedChanged

        If detailradbtn_1.Checked Then
            ClearAndDisableFields()
            ledgerIdtxt.Enabled = True
            ledger_name_txt.Enabled = True

        End If

    End Sub

    Private Sub ledgerIdtxt_TextChanged(sender As Object, e As EventArgs) Handles ledgerIdtxt.TextChanged

    End Sub

    ''' <summary>
    ''' Enter resolves the typed id to a ledger name within the same creditor or debtor group; an id
    ''' that does not match clears the name. Afterwards, only digits and control keys such as
    ''' Backspace reach the box.
    ''' </summary>
    Private Sub ledgerIdtxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ledgerIdtxt.KeyPress
        If Asc(e.KeyChar) = 13 Then

            Dim groupName As String
            If Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(report_VoucherName) Then
                groupName = "Sundry Creditors"
            Else
                groupName = "Sundry Debtors"
            End If
            obj.gettable("SELECT   [ledger_name]  ,[ledger_name_ar] FROM [account_ledger] A inner join [account_group] B on A.[parent_group]=b.id   where a.status=1 and a.id = '" & ledgerIdtxt.Text.Replace("'", "''") & "' and [account_group_name] = '" & groupName & "' and  " & GetCompanyBranchFilter("a") & " ")


            If obj.dt.Rows.Count > 0 Then
                If language = "AR" Then
                    ledger_name_txt.Text = obj.dt.Rows(0)(1).ToString
                Else
                    ledger_name_txt.Text = obj.dt.Rows(0)(0).ToString
                End If
            Else
                ledger_name_txt.Text = ""
            End If

        End If
        ' Allow only numbers, 
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
End Class
