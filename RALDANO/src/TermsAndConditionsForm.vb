''' <summary>
''' Lets the user keep up to ten lines of terms-and-conditions text for each voucher type, per
''' company and branch, in a TermsAndConditions table. The Load handler picks the database object
''' (SQL Express class or PostgreSQL class) into obj, makes sure the SQL Server table exists, fills
''' the voucher combo in the current language, localizes the form and applies the theme. Choosing a
''' voucher maps its display text to an English key and loads the matching row into the ten text
''' boxes. Save checks for an existing row under that key, then updates it or inserts a new one,
''' binding every value as a parameter on obj.cmd. Every query runs through obj, so Load must run
''' before any other database method.
''' </summary>
Public Class TermsAndConditionsForm
    ''' <summary>
    ''' Late-bound holder for whichever database object Load picks; every query goes through its
    ''' cmd, gettable, dt and execon members.
    ''' </summary>
    Dim obj As Object
    ReadOnly obj_sqlExpress As New Class1
    ReadOnly obj_postgres As New Class_postgresqlConnection
    Dim UserId As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form

    ' Company/Branch values
    Private CompanyId As String
    ''' <summary>
    ''' Copied from Class_sharedData as strings; the save and load paths turn non-numeric values
    ''' into 1 before using them as integers.
    ''' </summary>
    Private BranchId As String

    ''' <summary>
    ''' Passes straight through to Class_db_selection and keeps no value on the form.
    ''' </summary>
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' If CompanyId is still empty, re-reads the shared data first. The filter text itself comes
    ''' from Class_db_selection, and callers append it directly after "AND".
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' The constructor takes a first copy of the shared values, so the fields are set even before
    ''' Load runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeSharedData()
    End Sub

    ''' <summary>
    ''' Takes a snapshot of the session values from Class_sharedData; later changes there reach this
    ''' form only when this runs again or Load re-reads them.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        ' Initialize shared company/branch data
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    Private Sub TermsAndConditionsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Re-reads the shared values at load time, because the constructor's copy may have been
        ' taken earlier than this.
        Try
            ' Refresh shared values
            UserId = Class_sharedData.UserId
            username = Class_sharedData.Username
            language = Class_sharedData.Language
            MainFormShared = Class_sharedData.MainForm
            ' Refresh shared company/branch data
            CompanyId = Class_sharedData.company_id
            BranchId = Class_sharedData.branch_id

            ' Set database object based on current settings
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' When the default server matches the selected server, the SQL Express object is
                ' used; any other selection uses the PostgreSQL object.
                obj = obj_sqlExpress
            Else
                obj = obj_postgres
            End If

            ' The order matters: the table has to exist and the combo has to be filled before the
            ' first selection below loads data, and LocalizeForm sets labels that themes then
            ' styles.
            EnableControls()
            EnsureTableExists()
            voucherTypes() ' Populate form-specific voucher types
            LocalizeForm()
            themes() ' Apply theme styling
            ' Set initial selection to first item
            If voucherType_combo.Items.Count > 0 Then
                ' Setting the index raises SelectedIndexChanged, so the first voucher type's saved
                ' lines load straight away.
                voucherType_combo.SelectedIndex = 0
            End If
        Catch ex As Exception
            ' Any failure during load is shown in English only, whatever the language setting.
            MessageBox.Show("Error loading form: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Turns on the combo and all ten line boxes. Nothing else in this form turns them off.
    ''' </summary>
    Private Sub EnableControls()
        voucherType_combo.Enabled = True
        line_txt1.Enabled = True
        line_txt2.Enabled = True
        line_txt3.Enabled = True
        line_txt4.Enabled = True
        line_txt5.Enabled = True
        line_txt6.Enabled = True
        line_txt7.Enabled = True
        line_txt8.Enabled = True
        line_txt9.Enabled = True
        line_txt10.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs the create script only on the SQL Server path; on the PostgreSQL path nothing is
    ''' created here.
    ''' </summary>
    Private Sub EnsureTableExists()
        Try
            ' The script checks INFORMATION_SCHEMA before creating the table, so running it on
            ' every load or save does no harm once the table exists.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                Dim createTableQuery As String = "
                    IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_SCHEMA = 'dbo' AND TABLE_NAME = 'TermsAndConditions')
                    BEGIN
                        CREATE TABLE [dbo].[TermsAndConditions](
                            [company] [int] NULL,
                            [branch] [int] NULL,
                            [voucher_type] [nvarchar](50) NULL,
                            [line1] [nvarchar](150) NULL,
                            [line2] [nvarchar](150) NULL,
                            [line3] [nvarchar](150) NULL,
                            [line4] [nvarchar](150) NULL,
                            [line5] [nvarchar](150) NULL,
                            [line6] [nvarchar](150) NULL,
                            [line7] [nvarchar](150) NULL,
                            [line8] [nvarchar](150) NULL,
                            [line9] [nvarchar](150) NULL,
                            [line10] [nvarchar](150) NULL,
                            [date] [date] NULL,
                            [edit_date] [date] NULL,
                            [username] [int] NULL
                        ) ON [PRIMARY]
                    END
                "
                ' Any exception from execon is caught and discarded, so a failed create shows no
                ' message here.
                obj.execon(createTableQuery)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clears the list before adding, so calling this again does not add duplicates.
    ''' </summary>
    Private Sub voucherTypes()
        ' Clear existing items
        voucherType_combo.Items.Clear()

        ' Add voucher types
        If Class_sharedData.Shoptype = "Restaurant" Or Class_sharedData.Shoptype = "Coffee Shop" Then
            ' Restaurant and Coffee Shop types get only the sales invoice entry. For example, a
            ' Restaurant in English shows just "Sales Invoice".
            If language = "AR" Then
                voucherType_combo.Items.Add("فاتورة المبيعات")
            Else
                voucherType_combo.Items.Add("Sales Invoice")
            End If
        Else
            ' Every other shop type gets twelve entries. The Arabic and English lists are in the
            ' same order, so the same index means the same voucher in either language.
            If language = "AR" Then
                voucherType_combo.Items.Add("فاتورة المبيعات")
                voucherType_combo.Items.Add("عرض سعر")
                voucherType_combo.Items.Add("عقد")
                voucherType_combo.Items.Add("فاتورة المشتريات")
                voucherType_combo.Items.Add("مرتجع مبيعات")
                voucherType_combo.Items.Add("إشعار مدين")
                voucherType_combo.Items.Add("التالف")
                voucherType_combo.Items.Add("سند التسليم")
                voucherType_combo.Items.Add("المخزون الأولي")
                voucherType_combo.Items.Add("طلب شراء")
                voucherType_combo.Items.Add("طلب مبيعات")
                voucherType_combo.Items.Add("إشعار مدين للمبيعات")
            Else
                voucherType_combo.Items.Add("Sales Invoice")
                voucherType_combo.Items.Add("Quotation")
                voucherType_combo.Items.Add("Contract")
                voucherType_combo.Items.Add("Purchase Invoice")
                voucherType_combo.Items.Add("Credit Note")
                voucherType_combo.Items.Add("Debit Note")
                voucherType_combo.Items.Add("Damage")
                voucherType_combo.Items.Add("Delivery Challan")
                voucherType_combo.Items.Add("Opening Stock")
                voucherType_combo.Items.Add("Purchase Order")
                voucherType_combo.Items.Add("Sales Order")
                voucherType_combo.Items.Add("Debit Note Sales")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns the combo's display text into the English key stored in voucher_type, so rows saved
    ''' under the Arabic UI are found again under the English UI.
    ''' </summary>
    Private Function GetEnglishVoucherName() As String
        ' Returns an empty string only when nothing is selected and no text is typed; callers
        ' treat an empty string as "no voucher chosen".
        If voucherType_combo.SelectedItem Is Nothing AndAlso String.IsNullOrEmpty(voucherType_combo.Text) Then
            Return ""
        End If

        ' Text that only has extra spaces around it still matches a case below, because it is
        ' trimmed first.
        Dim selectedText As String = voucherType_combo.Text.Trim()

        ' Map Arabic and English display names to the English key
        Select Case selectedText
            Case "فاتورة المبيعات", "Sales Invoice"
                Return "Sales Invoice"
            Case "عرض سعر", "Quotation"
                Return "Quotation"
            Case "عقد", "Contract"
                Return "Contract"
            Case "فاتورة المشتريات", "Purchase Invoice"
                Return "Purchase Invoice"
            Case "مرتجع مبيعات", "Credit Note"
                Return "Credit Note"
            Case "إشعار مدين", "Debit Note"
                Return "Debit Note"
            Case "التالف", "Damage"
                Return "Damage"
            Case "سند التسليم", "Delivery Challan"
                Return "Delivery Challan"
            Case "المخزون الأولي", "Opening Stock"
                Return "Opening Stock"
            Case "طلب شراء", "Purchase Order"
                Return "Purchase Order"
            Case "طلب مبيعات", "Sales Order"
                Return "Sales Order"
            Case "إشعار مدين للمبيعات", "Debit Note Sales"
                Return "Debit Note Sales"
            Case Else
                ' Text that matches no case is returned as it stands (trimmed), so typed text
                ' becomes its own voucher key.
                Return selectedText
        End Select
    End Function

    ''' <summary>
    ''' Empties all ten boxes, so a voucher with no saved row shows blank lines.
    ''' </summary>
    Private Sub ClearLines()
        line_txt1.Clear()
        line_txt2.Clear()
        line_txt3.Clear()
        line_txt4.Clear()
        line_txt5.Clear()
        line_txt6.Clear()
        line_txt7.Clear()
        line_txt8.Clear()
        line_txt9.Clear()
        line_txt10.Clear()
    End Sub

    ''' <summary>
    ''' Used when the selection changes: it looks up the single row for voucherName and fills the
    ''' ten boxes from it.
    ''' </summary>
    Private Sub LoadTermsAndConditions(voucherName As String)
        ' The boxes are cleared before the lookup, so an empty key, a missing row or a failed
        ' query never leaves the previous voucher's text in place.
        ClearLines()

        If String.IsNullOrEmpty(voucherName) Then
            Return
        End If

        Try
            ' Non-numeric IDs become 1. For example, CompanyId "3" gives 3, while "" or "abc"
            ' gives 1.
            Dim company As Integer = If(IsNumeric(CompanyId), CInt(CompanyId), 1)
            Dim branch As Integer = If(IsNumeric(BranchId), CInt(BranchId), 1)

            ' obj.cmd is shared by every query, so old parameters are removed before this query
            ' binds its own.
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@voucher_type", voucherName)
            obj.cmd.Parameters.AddWithValue("@company", company)
            obj.cmd.Parameters.AddWithValue("@branch", branch)

            Dim sql As String = ""
            ' SQL Server uses bracketed names; PostgreSQL uses the lower-case
            ' public.termsandconditions.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                sql = "SELECT [line1], [line2], [line3], [line4], [line5], [line6], [line7], [line8], [line9], [line10] FROM [TermsAndConditions] WHERE [voucher_type] = @voucher_type AND " & GetCompanyBranchFilter()
            Else
                sql = "SELECT line1, line2, line3, line4, line5, line6, line7, line8, line9, line10 FROM public.termsandconditions WHERE voucher_type = @voucher_type AND " & GetCompanyBranchFilter()
            End If

            obj.gettable(sql)
            ' Only the first returned row is read. If no row comes back, the boxes stay empty.
            If obj.dt.Rows.Count > 0 Then
                Dim row As DataRow = obj.dt.Rows(0)
                ' A DBNull column becomes an empty string, so a NULL line shows as a blank box.
                line_txt1.Text = If(row("line1") IsNot DBNull.Value, row("line1").ToString(), "")
                line_txt2.Text = If(row("line2") IsNot DBNull.Value, row("line2").ToString(), "")
                line_txt3.Text = If(row("line3") IsNot DBNull.Value, row("line3").ToString(), "")
                line_txt4.Text = If(row("line4") IsNot DBNull.Value, row("line4").ToString(), "")
                line_txt5.Text = If(row("line5") IsNot DBNull.Value, row("line5").ToString(), "")
                line_txt6.Text = If(row("line6") IsNot DBNull.Value, row("line6").ToString(), "")
                line_txt7.Text = If(row("line7") IsNot DBNull.Value, row("line7").ToString(), "")
                line_txt8.Text = If(row("line8") IsNot DBNull.Value, row("line8").ToString(), "")
                line_txt9.Text = If(row("line9") IsNot DBNull.Value, row("line9").ToString(), "")
                line_txt10.Text = If(row("line10") IsNot DBNull.Value, row("line10").ToString(), "")
            End If
        Catch ex As Exception
            MessageBox.Show("Error loading terms and conditions: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Gives Save the "primary" style and Exit the "exit" style, then styles the whole form,
    ''' passing Label47.
    ''' </summary>
    Private Sub themes()
        ClassThemeManager.StyleButton(savebtn, "primary")
        ClassThemeManager.StyleButton(exitbtn, "exit")
        ClassThemeManager.StyleForm(Me, Label47)
    End Sub

    ''' <summary>
    ''' Any language other than "AR" gets the English texts. The label numbers are not in line
    ''' order, so each label is matched to its line here by hand.
    ''' </summary>
    Private Sub LocalizeForm()
        If language = "AR" Then
            Label47.Text = "الشروط والأحكام"
            Label1.Text = "نوع السند"
            Label24.Text = "السطر 1"
            Label25.Text = "السطر 2"
            Label27.Text = "السطر 3"
            Label26.Text = "السطر 4"
            Label33.Text = "السطر 5"
            Label32.Text = "السطر 6"
            Label29.Text = "السطر 7"
            Label28.Text = "السطر 8"
            Label35.Text = "السطر 9"
            Label34.Text = "السطر 10"
            savebtn.Text = "حفظ"
            exitbtn.Text = "خروج"
            Me.Text = "الشروط والأحكام"
        Else
            Label47.Text = "Terms and Conditions"
            Label1.Text = "Voucher Name"
            Label24.Text = "Line 1"
            Label25.Text = "Line 2"
            Label27.Text = "Line 3"
            Label26.Text = "Line 4"
            Label33.Text = "Line 5"
            Label32.Text = "Line 6"
            Label29.Text = "Line 7"
            Label28.Text = "Line 8"
            Label35.Text = "Line 9"
            Label34.Text = "Line 10"
            savebtn.Text = "Save"
            exitbtn.Text = "Exit"
            Me.Text = "Terms and Conditions"
        End If
    End Sub

    ''' <summary>
    ''' Each selection change reloads the boxes, so unsaved edits for the previous voucher are
    ''' dropped.
    ''' </summary>
    Private Sub voucherType_combo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles voucherType_combo.SelectedIndexChanged
        Dim voucherName As String = GetEnglishVoucherName()
        LoadTermsAndConditions(voucherName)
    End Sub

    ''' <summary>
    ''' Saves the ten trimmed lines under the English key of the selected voucher, updating the row
    ''' if one exists and inserting one if not.
    ''' </summary>
    Private Sub savebtn_Click(sender As Object, e As EventArgs) Handles savebtn.Click
        Dim voucherName As String = GetEnglishVoucherName()

        ' An empty key means no voucher is chosen, so the user is warned and nothing is written.
        If String.IsNullOrEmpty(voucherName) Then
            If language = "AR" Then
                MessageBox.Show("يرجى اختيار نوع السند", "تنبيه", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Please select a voucher type", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            Return
        End If

        ' Nothing is written unless the user presses OK in the confirm box.
        If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel, "Confirm") = MsgBoxResult.Ok Then
            Try
                ' Repeats the table check, so the SQL Server table exists even if it was dropped
                ' after load.
                EnsureTableExists()

                ' Get company/branch IDs
                Dim company As Integer = If(IsNumeric(CompanyId), CInt(CompanyId), 1)
                ' Company, branch and user each fall back to 1 when their shared string is not
                ' numeric.
                Dim branch As Integer = If(IsNumeric(BranchId), CInt(BranchId), 1)
                Dim user As Integer = If(IsNumeric(UserId), CInt(UserId), 1)

                ' The existence check binds the same three values as LoadTermsAndConditions, so
                ' both look up the same row.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@voucher_type", voucherName)
                obj.cmd.Parameters.AddWithValue("@company", company)
                obj.cmd.Parameters.AddWithValue("@branch", branch)

                ' Check if record exists
                Dim recordExists As Boolean
                Dim sql As String = ""
                If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                    sql = "SELECT [voucher_type] FROM [TermsAndConditions] WHERE [voucher_type] = @voucher_type AND " & GetCompanyBranchFilter()
                Else
                    sql = "SELECT voucher_type FROM public.termsandconditions WHERE voucher_type = @voucher_type AND " & GetCompanyBranchFilter()
                End If

                ' The check only cares whether a row comes back; the returned value itself is not
                ' used.
                obj.gettable(sql)
                recordExists = obj.dt.Rows.Count > 0

                ' The parameters are cleared and all bound again, because the same shared command
                ' now runs the UPDATE or INSERT.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@company", company)
                obj.cmd.Parameters.AddWithValue("@branch", branch)
                obj.cmd.Parameters.AddWithValue("@voucher_type", voucherName)
                obj.cmd.Parameters.AddWithValue("@line1", line_txt1.Text.Trim())
                obj.cmd.Parameters.AddWithValue("@line2", line_txt2.Text.Trim())
                obj.cmd.Parameters.AddWithValue("@line3", line_txt3.Text.Trim())
                obj.cmd.Parameters.AddWithValue("@line4", line_txt4.Text.Trim())
                obj.cmd.Parameters.AddWithValue("@line5", line_txt5.Text.Trim())
                obj.cmd.Parameters.AddWithValue("@line6", line_txt6.Text.Trim())
                obj.cmd.Parameters.AddWithValue("@line7", line_txt7.Text.Trim())
                obj.cmd.Parameters.AddWithValue("@line8", line_txt8.Text.Trim())
                obj.cmd.Parameters.AddWithValue("@line9", line_txt9.Text.Trim())
                obj.cmd.Parameters.AddWithValue("@line10", line_txt10.Text.Trim())
                obj.cmd.Parameters.AddWithValue("@username", user)

                ' An existing row gets edit_date and username updated, and its date column is left
                ' as it was.
                If recordExists Then
                    ' Update existing record
                    obj.cmd.Parameters.AddWithValue("@edit_date", Date.Now.Date)
                    ' Date.Now.Date drops the time of day, so only today's date is stored.
                    Dim sql1 As String = ""
                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                        sql1 = "UPDATE [TermsAndConditions] SET [line1] = @line1, [line2] = @line2, [line3] = @line3, [line4] = @line4, [line5] = @line5, [line6] = @line6, [line7] = @line7, [line8] = @line8, [line9] = @line9, [line10] = @line10, [edit_date] = @edit_date, [username] = @username WHERE [voucher_type] = @voucher_type AND " & GetCompanyBranchFilter()
                    Else
                        sql1 = "UPDATE public.""TermsAndConditions"" SET line1 = @line1, line2 = @line2, line3 = @line3, line4 = @line4, line5 = @line5, line6 = @line6, line7 = @line7, line8 = @line8, line9 = @line9, line10 = @line10, edit_date = @edit_date, username = @username WHERE voucher_type = @voucher_type AND " & GetCompanyBranchFilter()
                    End If
                    ' The update uses the same voucher key and company/branch filter as the
                    ' existence check, so it changes the row that was found.
                    obj.execon(sql1)
                Else
                    ' Insert new record
                    obj.cmd.Parameters.AddWithValue("@date", Date.Now.Date)
                    ' A new row gets today's date in both date and edit_date.
                    obj.cmd.Parameters.AddWithValue("@edit_date", Date.Now.Date)
                    Dim sql1 As String = ""
                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                        sql1 = "INSERT INTO [TermsAndConditions] ([company], [branch], [voucher_type], [line1], [line2], [line3], [line4], [line5], [line6], [line7], [line8], [line9], [line10], [date], [edit_date], [username]) VALUES (@company, @branch, @voucher_type, @line1, @line2, @line3, @line4, @line5, @line6, @line7, @line8, @line9, @line10, @date, @edit_date, @username)"
                    Else
                        ' The PostgreSQL insert reuses @company, @branch and @username for
                        ' company_name_id, branch_name_id and username_id, so each pair gets the
                        ' same value.
                        sql1 = "INSERT INTO public.""TermsAndConditions"" (company, branch, voucher_type, line1, line2, line3, line4, line5, line6, line7, line8, line9, line10, date, edit_date, username, company_name_id, branch_name_id, username_id) VALUES (@company, @branch, @voucher_type, @line1, @line2, @line3, @line4, @line5, @line6, @line7, @line8, @line9, @line10, @date, @edit_date, @username, @company, @branch, @username)"
                    End If
                    obj.execon(sql1)
                End If

                ' The success message appears only once execon has returned without throwing.
                If language = "AR" Then
                    MessageBox.Show("تم حفظ الشروط والأحكام بنجاح", "نجاح", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Terms and conditions saved successfully", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Catch ex As Exception
                ' An error from the check, update or insert is caught here and shown in English.
                MessageBox.Show("Error saving terms and conditions: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Closing the form raises FormClosed, which shows the main button panel again.
    ''' </summary>
    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub

    Private Sub TermsAndConditionsForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Makes mainBtn_panel on the ParentForm1_POS instance visible again whenever this form
        ' closes, whether through Exit or any other way.
        My.Forms.ParentForm1_POS.mainBtn_panel.Visible = True
    End Sub
End Class
