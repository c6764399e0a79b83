' Sets up a voucher screen against either SQL Server or PostgreSQL, choosing the branch by
' comparing Class_db_selection.default_Db_server with selected_Db_server. The per-voucher settings
' set the product entry mode and grid layout. newnumber shows a preview number from
' voucher_type_master, and updateInv_no writes new_number back to it. AllocateNextVoucherNumber
' claims a number inside a transaction just before saving and sets VoucherNo and
' isVoucherNumberAllocated. Most methods share the obj helper and its dt result table, so each
' query's rows must be read before the next query runs; the rest switch culture and keyboard, and
' load SMS and print settings.
Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form

    Private Sub voucherSettingsData()
        Try
            ' Looks up productSearchBy for the current Parent_Voucher through its voucher type.
            ' Errors are swallowed, so the layout step below still runs with whatever value
            ' productSearchBy already held.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("
                    SELECT [productSearchBy] FROM [voucherSettings] A 
                                INNER JOIN [voucher_type_master] B ON A.[voucherType] = B.id 
                                WHERE B.[voucher_name] = '" & Parent_Voucher.Replace("'", "''") & "' and  " & GetCompanyBranchFilter("a") & " ")
                If obj.dt.Rows.Count > 0 Then
                    productSearchBy = obj.dt.Rows(0)(0).ToString()
                End If
            Else

                Dim objdb As Class_postgresqlConnection = New Class_postgresqlConnection
                objdb.gettable("
                    SELECT A.productSearchBy FROM public.vouchersettings A 
                    INNER JOIN public.voucher_type_master B ON A.voucherType = B.id 
                    WHERE B.voucher_name = '" & Parent_Voucher.Replace("'", "''") & "' and " & GetCompanyBranchFilter("A"))


                ' Only the PostgreSQL path falls back to "TextBox" when no settings row exists; on
                ' SQL Server a missing row leaves the previous value in place.
                If objdb.dt.Rows.Count > 0 Then
                    productSearchBy = objdb.dt.Rows(0)(0).ToString()
                Else
                    productSearchBy = "TextBox"
                End If

            End If
        Catch ex As Exception

        End Try

        ' Text-box modes scan or type into barcode_txt, so the grid only lists rows: whole-row
        ' selection and read-only barcode and name columns.
        If productSearchBy = "TextBox" Or productSearchBy = "FullTextBox" Then
            Me.ActiveControl = barcode_txt
            DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' Grid height is measured from taxable_total_position_y, so it is 35 pixels shorter
            ' here than in the in-grid entry mode below.
            DataGridView1.Size = New Size(DataGridView1.Width, taxable_total_position_y - 95)
            DataGridView1.Columns("Barcode").ReadOnly = True
            DataGridView1.Columns(1).ReadOnly = True 'product name column is readonly
        Else

            ' Any other mode types products straight into the grid, so barcode and name cells
            ' become editable and the Search button is shown.
            DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
            DataGridView1.Columns("Barcode").ReadOnly = False
            DataGridView1.Columns(1).ReadOnly = False 't the product name column is read only false
            ' The grid's left edge moves with the language, so the Arabic layout starts further
            ' right.
            If language = "AR" Then
                DataGridView1.Location = New Point(113, 56)
            Else
                DataGridView1.Location = New Point(8, 57)
            End If
            DataGridView1.Size = New Size(DataGridView1.Width, taxable_total_position_y - 60)
            Search_btn.Visible = True
            Me.ActiveControl = DataGridView1


            If DataGridView1.Rows.Count > 0 Then
                ' Puts the caret in the first cell so typing starts at once; BeginEdit(True)
                ' selects the cell's existing text.
                DataGridView1.CurrentCell = DataGridView1(0, 0)
                DataGridView1.BeginEdit(True)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Preview only: reads prefix and last used number without a lock and does not reserve
    ''' anything. Example: prefix "INV" and voucher_no_start 41 give new_number 42 and "INV42".
    ''' </summary>
    Public Sub newnumber()
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj.gettable("SELECT [voucher_prefix], [voucher_no_start] FROM [voucher_type_master] where " & GetCompanyBranchFilter("") & " and voucher_name = N'" & Parent_Voucher.Replace("'", "''") & "' ")

        Else
            obj.gettable("SELECT voucher_prefix, voucher_no_start FROM public.voucher_type_master WHERE " & GetCompanyBranchFilter("") & " and voucher_name = '" & Parent_Voucher.Replace("'", "''") & "'")

        End If

        ' With no matching voucher type the box shows a bare "1", and INV_ABR and new_number keep
        ' their earlier values.
        If obj.dt.Rows.Count > 0 Then


            INV_ABR = If(IsDBNull(obj.dt.Rows(0)(0)), "", obj.dt.Rows(0)(0).ToString())


            invoicenotxt.Text = ""

            ' A NULL start counts as 0, so the first number is 1.
            new_number = Val(If(IsDBNull(obj.dt.Rows(0)(1)), "0", obj.dt.Rows(0)(1).ToString())) + 1
            invoicenotxt.Text = INV_ABR & new_number
        Else
            invoicenotxt.Text = "1"
        End If
    End Sub

    ''' <summary>
    ''' Atomically reads and increments the voucher number, returns the full voucher number.
    ''' Call this immediately before saving a new record to prevent duplicate numbers.
    ''' </summary>
    Public Function AllocateNextVoucherNumber() As String
        Try

            ' When InvoiceTableName is empty, the table to check for used numbers is derived from
            ' Parent_Voucher through ClassTableNameData.
            Dim targetTable As String = InvoiceTableName
            If String.IsNullOrEmpty(targetTable) Then
                Dim td As New ClassTableNameData()
                td.TableName(Parent_Voucher)
                targetTable = td.InvoiceTable
            End If

            ' The SQL Server script holds UPDLOCK/HOLDLOCK on the voucher type row until commit,
            ' so a concurrent allocation waits and then reads the advanced counter. XACT_ABORT
            ' rolls the whole batch back on any error. The loop skips numbers already in the
            ' target table; for example, start 10 with "S11" present yields "S12" and stores 12.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' MSSQL: use a TRANSACTION with UPDLOCK and a retry loop to guarantee uniqueness
                Dim lockSql As String =
                "
SET NOCOUNT ON;
SET XACT_ABORT ON;
BEGIN TRANSACTION;

DECLARE @prefix NVARCHAR(100) = N'';
DECLARE @currStart INT = 0;

SELECT @prefix = COALESCE([voucher_prefix], N''),
       @currStart = COALESCE([voucher_no_start], 0)
FROM [voucher_type_master] WITH (UPDLOCK, HOLDLOCK)
WHERE " & GetCompanyBranchFilter("") & " AND [voucher_name] = @voucher_name;

DECLARE @nextNo INT = @currStart + 1;
DECLARE @candNo NVARCHAR(100) = @prefix + CAST(@nextNo AS NVARCHAR(50));

WHILE EXISTS (SELECT 1 FROM [" & targetTable & "] WITH (UPDLOCK, HOLDLOCK)
              WHERE [voucher_no] = @candNo AND ((" & GetCompanyBranchFilter("") & ") OR [company] IS NULL))
BEGIN
    SET @nextNo = @nextNo + 1;
    SET @candNo = @prefix + CAST(@nextNo AS NVARCHAR(50));
END;

UPDATE [voucher_type_master]
SET [voucher_no_start] = @nextNo
WHERE " & GetCompanyBranchFilter("") & " AND [voucher_name] = @voucher_name;

COMMIT TRANSACTION;

SELECT @prefix AS voucher_prefix, @nextNo AS voucher_no_start, @candNo AS full_voucher_no;
"
                ' The company and branch values are bound as @company and @branch next to
                ' @voucher_name, which the script uses.
                Dim lockCmd = New SqlClient.SqlCommand(lockSql, obj.getconn)
                lockCmd.Parameters.AddWithValue("@company", CompanyId)
                lockCmd.Parameters.AddWithValue("@branch", BranchId)
                lockCmd.Parameters.AddWithValue("@voucher_name", Parent_Voucher)
                Dim lockAdapter = New SqlClient.SqlDataAdapter(lockCmd)
                Dim lockDt As New DataTable()
                ' Only the final SELECT returns rows; the variable assignments above produce none.
                lockAdapter.Fill(lockDt)

                If lockDt.Rows.Count > 0 Then
                    Dim r = lockDt.Rows(0)
                    INV_ABR = If(IsDBNull(r("voucher_prefix")), "", r("voucher_prefix").ToString())
                    new_number = Val(If(IsDBNull(r("voucher_no_start")), "0", r("voucher_no_start").ToString()))
                    Dim allocatedNo As String = If(IsDBNull(r("full_voucher_no")), "", r("full_voucher_no").ToString())
                    ' Rebuilds the number from prefix and counter if the script returned no full
                    ' number.
                    If String.IsNullOrEmpty(allocatedNo) Then allocatedNo = INV_ABR & new_number
                    invoicenotxt.Text = allocatedNo
                    VoucherNo = allocatedNo
                    isVoucherNumberAllocated = True
                    Return allocatedNo
                End If

            Else
                ' PostgreSQL: simpler pattern using BEGIN/COMMIT and a check for existing generated voucher_no
                Dim pscmd As String =
                "
BEGIN;
SELECT voucher_prefix, COALESCE(voucher_no_start, 0) AS voucher_no_start
FROM public.voucher_type_master
WHERE company_name_id = " & Val(CompanyId) & " AND branch_name_id = " & Val(BranchId) & " AND voucher_name = '" & Parent_Voucher.Replace("'", "''") & "'
FOR UPDATE;
"


                ' PostgreSQL does the same steps in separate calls: read with FOR UPDATE, probe
                ' the target table, then update and COMMIT. Company and branch are matched by
                ' numeric id through Val.
                Dim dt As DataTable = obj_postgres.gettable(pscmd)

                Dim prefix As String = ""
                Dim startNo As Long = 0

                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    prefix = If(IsDBNull(dt.Rows(0)(0)), "", dt.Rows(0)(0).ToString())
                    startNo = Convert.ToInt64(If(IsDBNull(dt.Rows(0)(1)), 0, dt.Rows(0)(1)))
                End If

                Dim nextNo As Long = startNo + 1
                Dim candNo As String = prefix & nextNo

                ' Ensure candidate does not exist
                While True
                    ' Unlike the SQL Server loop, rows with a NULL company are not checked here.
                    Dim exists As DataTable = obj_postgres.gettable("SELECT 1 FROM public." & targetTable.ToLower() & " WHERE voucher_no = '" & candNo.Replace("'", "''") & "' AND company_name_id = " & Val(CompanyId) & " AND branch_name_id = " & Val(BranchId) & " LIMIT 1")
                    If exists IsNot Nothing AndAlso exists.Rows.Count > 0 Then
                        nextNo = nextNo + 1
                        candNo = prefix & nextNo
                    Else
                        Exit While
                    End If
                End While

                ' Stores the number actually used, not start + 1, so skipped numbers are never
                ' offered again.
                obj_postgres.execon("UPDATE public.voucher_type_master SET voucher_no_start = " & nextNo & " WHERE company_name_id = " & Val(CompanyId) & " AND branch_name_id = " & Val(BranchId) & " AND voucher_name = '" & Parent_Voucher.Replace("'", "''") & "'; COMMIT;")

                INV_ABR = prefix
                new_number = nextNo
                invoicenotxt.Text = candNo
                VoucherNo = candNo
                isVoucherNumberAllocated = True
                Return candNo
            End If

        Catch ex As Exception
            ' On any failure the screen keeps or regains the preview number, but it is not marked as
            ' allocated and the error is passed on. That number comes from a plain read with no lock.
            If String.IsNullOrEmpty(invoicenotxt.Text) Then newnumber()
            VoucherNo = invoicenotxt.Text
            isVoucherNumberAllocated = False
            Throw
        End Try
        ' Reached only when the SQL Server script returns no row; the preview text is returned and
        ' isVoucherNumberAllocated is left as it was.
        Return invoicenotxt.Text
    End Function


    Private Sub updateInv_no()
        ' obj.cmd is shared, so earlier parameters are cleared before @inv_no1 is added.
        obj.cmd.Parameters.Clear()

        ' Persists new_number as the new counter. After newnumber this moves voucher_no_start to
        ' the number just shown; SQL Server binds it as a parameter, PostgreSQL puts it in the
        ' text.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj.cmd.Parameters.AddWithValue("@inv_no1", new_number)

            obj.execon("update [voucher_type_master] set [voucher_no_start] = @inv_no1 where " & GetCompanyBranchFilter("") & " and voucher_name = N'" & Parent_Voucher.Replace("'", "''") & "' ")
        Else
            obj.execon("UPDATE public.voucher_type_master SET voucher_no_start = " & new_number & " WHERE " & GetCompanyBranchFilter("") & " and voucher_name = '" & Parent_Voucher.Replace("'", "''") & "'")
        End If
    End Sub


    Private Sub lang_selection()
        ' An empty form language falls back to the shared setting; any value other than "AR" gives
        ' the English setup.
        If String.IsNullOrEmpty(language) Then
            language = Class_sharedData.Language
        End If
        If language = "AR" Then
            arabic_language()
        Else
            english_language()
        End If
    End Sub
    Public Sub arabic_language()
        Try
            ' Set Thread's UI Culture to Arabic
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("AR")

            ' Optional: Try to set InputLanguage to Arabic Keyboard
            For Each lang As InputLanguage In InputLanguage.InstalledInputLanguages
                ' The first installed keyboard whose culture name starts with "ar" wins, and the
                ' positional fallback below is skipped.
                If lang.Culture.Name.StartsWith("ar", StringComparison.OrdinalIgnoreCase) Then
                    InputLanguage.CurrentInputLanguage = lang
                    Return
                End If
            Next

            ' Without such a keyboard, the first installed language is used when
            ' windows_display_language matches this value; otherwise the second is used, or the
            ' first if only one exists. Failures are ignored.
            If windows_display_language = "عربى" Then
                If InputLanguage.InstalledInputLanguages.Count > 0 Then
                    InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages.Item(0) ' First language
                End If
            Else

                If InputLanguage.InstalledInputLanguages.Count > 1 Then
                    InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages.Item(1) ' Second language
                ElseIf InputLanguage.InstalledInputLanguages.Count > 0 Then
                    InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages.Item(0) ' First language
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub
    Public Sub english_language()
        Try
            ' Set Thread's UI Culture to English
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("EN")

            ' Optional: Try to set InputLanguage to English Keyboard
            For Each lang As InputLanguage In InputLanguage.InstalledInputLanguages
                ' Mirrors the Arabic case: an "en" keyboard is chosen if installed, otherwise the
                ' position is picked from windows_display_language.
                If lang.Culture.Name.StartsWith("en", StringComparison.OrdinalIgnoreCase) Then
                    InputLanguage.CurrentInputLanguage = lang
                    Return
                End If
            Next
            If windows_display_language = "English" Then
                If InputLanguage.InstalledInputLanguages.Count > 0 Then
                    InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages.Item(0) ' First language
                End If
            Else
                If InputLanguage.InstalledInputLanguages.Count > 1 Then
                    InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages.Item(1) ' Second language
                ElseIf InputLanguage.InstalledInputLanguages.Count > 0 Then
                    InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages.Item(0) ' First language
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub
    Private Sub sms_settings()
        Try
            ' Settings are read by column position: 0 URL, 1 API key, 2 sender, 3 and 4 messages,
            ' 9 enabled flag, 10 default-checked flag.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("select * FROM [sms_settings]")
                If obj.dt.Rows.Count > 0 Then
                    url = obj.dt.Rows(0)(0).ToString() 'url
                    apikey = obj.dt.Rows(0)(1).ToString()
                    msg1 = obj.dt.Rows(0)(3).ToString()
                    msg2 = obj.dt.Rows(0)(4).ToString()
                    sendername = obj.dt.Rows(0)(2).ToString

                    If obj.dt.Rows(0)(10).ToString() = "1" Then
                        SMScheck_box.Checked = True
                    Else
                        SMScheck_box.Checked = False
                    End If
                    ' A disabled flag overrides the checked flag, so the box is never left checked
                    ' while disabled.
                    If obj.dt.Rows(0)(9).ToString() = "1" Then
                        SMScheck_box.Enabled = True
                    Else
                        SMScheck_box.Enabled = False
                        SMScheck_box.Checked = False
                    End If
                Else
                    SMScheck_box.Enabled = False
                    SMScheck_box.Checked = False
                End If
            Else

                ' SMS is only configured on SQL Server; PostgreSQL, a missing row or any error
                ' leaves the box disabled and unchecked.
                SMScheck_box.Enabled = False
                SMScheck_box.Checked = False
            End If
        Catch ex As Exception
            SMScheck_box.Enabled = False
            SMScheck_box.Checked = False
        End Try
    End Sub

    Private Sub printing_preferances()
        Try
            ' Line cut-off values load only on SQL Server; elsewhere, or when no row matches,
            ' line_cuttoff_en and line_cuttoff_ar keep their prior values.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("SELECT  [linecutoff_en],[linecutoff_ar]  FROM [printing_preferances] where  " & GetCompanyBranchFilter("") & " ")
                If obj.dt.Rows.Count > 0 Then
                    line_cuttoff_en = obj.dt.Rows(0)(0).ToString
                    line_cuttoff_ar = obj.dt.Rows(0)(1).ToString
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
