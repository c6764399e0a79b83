' Allocates sequential invoice numbers, resets the point-of-sale form between invoices, loads the
' client ledger list and parks unfinished invoices in holded_invoice. AllocateNextVoucherNumber
' takes one of two paths: a single locked batch on SQL Server, or a BEGIN/SELECT FOR UPDATE, a
' collision loop and an UPDATE...COMMIT on PostgreSQL. Both paths store the reserved number in
' INV_ABR, new_number, VoucherNo, invoicenotxt and isVoucherNumberAllocated, and clear() resets
' that flag. The hold flow runs holdbtn_Click, then hold1 (confirm and number), then hold (insert
' and Save_Transaction). hold reports failure to hold1 only through lastHoldFailed, and newnumber
' runs after the hold flow either way.
Partial Public Class sales_invoice_POS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' hold swallows its own exceptions, so this flag is hold1's only signal of failure; hold sets
    ''' it False on entry and True in its Catch.
    ''' </summary>
    Private lastHoldFailed As Boolean = False


#Region "Generate Next Sequential Invoice Voucher Number"
    ''' <summary>
    ''' Reserves the next invoice number for Parent_Voucher and shows it on invoicenotxt. It also
    ''' sets VoucherNo, INV_ABR and new_number, and sets isVoucherNumberAllocated to True. Any
    ''' exception clears the flag and is rethrown; see the Catch.
    ''' </summary>
    Public Function AllocateNextVoucherNumber() As String

        Try
            ' Ensure table name is available; otherwise resolve dynamically
            Dim tblName As String = InvoiceTableName
            ' Both branches use the resolved name for the collision check, so an empty
            ' InvoiceTableName is resolved from Parent_Voucher first.
            If String.IsNullOrEmpty(tblName) Then
                Dim classnew As New ClassTableNameData
                classnew.TableName(Parent_Voucher)
                tblName = classnew.InvoiceTable
            End If

            ' Equal default and selected servers select the SQL Server batch; anything else uses
            ' the PostgreSQL statements.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' Read the prefix and counter under UPDLOCK/HOLDLOCK, walk forward
                ' past numbers already used in the invoice table, and store the
                ' reserved number back in one transaction.
                Dim allocateSql As String =
                    "
SET NOCOUNT ON;
SET XACT_ABORT ON;
BEGIN TRANSACTION;

DECLARE @prefix NVARCHAR(100) = N'';
DECLARE @currStart INT = 0;

SELECT @prefix = COALESCE([voucher_prefix], N''),
       @currStart = COALESCE([voucher_no_start], 0)
FROM [voucher_type_master] WITH (UPDLOCK, HOLDLOCK)
WHERE " + GetCompanyBranchFilter("") + " AND [voucher_name] = @voucher_name;

DECLARE @nextNo INT = @currStart + 1;
DECLARE @candNo NVARCHAR(100) = @prefix + CAST(@nextNo AS NVARCHAR(50));

WHILE EXISTS (SELECT 1 FROM [" + tblName + "] WITH (UPDLOCK, HOLDLOCK)
              WHERE [voucher_no] = @candNo AND ((" + GetCompanyBranchFilter("") + ") OR [company] IS NULL))
BEGIN
    SET @nextNo = @nextNo + 1;
    SET @candNo = @prefix + CAST(@nextNo AS NVARCHAR(50));
END;

UPDATE [voucher_type_master]
SET [voucher_no_start] = @nextNo
WHERE " + GetCompanyBranchFilter("") + " AND [voucher_name] = @voucher_name;

COMMIT TRANSACTION;

SELECT @prefix AS voucher_prefix, @nextNo AS voucher_no_start, @candNo AS full_voucher_no;
"

                ' The batch reads, probes and updates in one round trip inside its own
                ' transaction, and it binds the three parameters the batch may reference.
                Dim allocateCmd As New SqlClient.SqlCommand(allocateSql, obj.getconn())

                allocateCmd.Parameters.AddWithValue("@company", CompanyId)
                allocateCmd.Parameters.AddWithValue("@branch", BranchId)
                allocateCmd.Parameters.AddWithValue("@voucher_name", Parent_Voucher)

                Dim allocateAdapter As New SqlClient.SqlDataAdapter(allocateCmd)
                Dim allocateTable As New DataTable
                ' Fill takes the first result set returned; with NOCOUNT on and the earlier SELECT
                ' only assigning variables, that is the final SELECT of prefix, counter and full
                ' number.
                allocateAdapter.Fill(allocateTable)

                ' Example: prefix "INV" and voucher_no_start 41 give candidate INV42; if INV42
                ' already exists the loop moves to INV43, the counter is stored as 43 and INV43 is
                ' returned. With no master row, @prefix stays '' and @currStart 0, so "1" is
                ' returned and the UPDATE changes nothing.
                If allocateTable.Rows.Count > 0 Then
                    Dim row As DataRow = allocateTable.Rows(0)
                    INV_ABR = If(IsDBNull(row("voucher_prefix")), "", row("voucher_prefix").ToString())
                    ' new_number is the number the downstream insert will
                    ' use; the counter has already been advanced to it
                    ' inside the allocate transaction.
                    new_number = CInt(Val(If(IsDBNull(row("voucher_no_start")), "0", row("voucher_no_start").ToString())))
                    Dim fullVoucherNo As String = If(IsDBNull(row("full_voucher_no")), "", row("full_voucher_no").ToString())
                    If String.IsNullOrEmpty(fullVoucherNo) Then
                        ' Defensive fallback; should never happen.
                        fullVoucherNo = INV_ABR & new_number
                    End If

                    ' The label, VoucherNo and the flag are set together, so later code can rely
                    ' on all three matching.
                    invoicenotxt.Text = fullVoucherNo
                    VoucherNo = fullVoucherNo
                    isVoucherNumberAllocated = True

                    Return fullVoucherNo
                End If
            Else
                ' Read next voucher_no_start to allocate
                If obj_postgres Is Nothing Then obj_postgres = New Class_postgresqlConnection

                ' The BEGIN sent here stays open through the collision queries and is closed by
                ' the COMMIT appended to the UPDATE further down.
                Dim allocateSqlPg As String = "
BEGIN;
SELECT voucher_prefix, COALESCE(voucher_no_start, 0) AS voucher_no_start
FROM public.voucher_type_master
WHERE " + GetCompanyBranchFilter("") + " AND voucher_name = '" & Parent_Voucher.Replace("'", "''") & "'
FOR UPDATE;
"

                Dim dtNext As DataTable = obj_postgres.gettable(allocateSqlPg)
                Dim currPrefixPg As String = ""
                Dim currStartPg As Long = 0

                ' With no matching master row the prefix stays "" and the start stays 0, so the
                ' first candidate is "1".
                If dtNext IsNot Nothing AndAlso dtNext.Rows.Count > 0 Then
                    currPrefixPg = If(IsDBNull(dtNext.Rows(0).Item(0)), "", dtNext.Rows(0).Item(0).ToString())
                    currStartPg = Convert.ToInt64(If(IsDBNull(dtNext.Rows(0).Item(1)), 0, dtNext.Rows(0).Item(1)))
                End If

                Dim nextNoPg As Long = currStartPg + 1
                Dim candidatePg As String = currPrefixPg & nextNoPg

                ' Check collision in the invoice table and advance if needed.
                Dim tablePgLower As String = tblName.ToLower()
                ' Runs one query per candidate until a number is free. The table name is
                ' lowercased for the public schema, and unlike the SQL Server batch, the check
                ' counts only rows that pass the company/branch filter, not rows whose company is
                ' NULL.
                While True
                    Dim checkSql As String = "SELECT 1 FROM public." & tablePgLower & " WHERE voucher_no = '" & candidatePg.Replace("'", "''") & "' AND " + GetCompanyBranchFilter("") + " LIMIT 1"
                    Dim dt As DataTable = obj_postgres.gettable(checkSql)
                    If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                        nextNoPg = nextNoPg + 1
                        candidatePg = currPrefixPg & nextNoPg
                    Else
                        Exit While
                    End If
                End While

                ' Stores the number actually chosen, not currStartPg + 1, and the trailing COMMIT
                ' ends the transaction begun with the FOR UPDATE read.
                obj_postgres.execon("UPDATE public.voucher_type_master SET voucher_no_start = " & nextNoPg.ToString() & " WHERE " + GetCompanyBranchFilter("") + " AND voucher_name = '" & Parent_Voucher.Replace("'", "''") & "'; COMMIT;")

                INV_ABR = currPrefixPg
                ' CInt throws OverflowException above Int32.MaxValue, and the Catch below handles
                ' it like any other failure.
                new_number = CInt(nextNoPg)
                invoicenotxt.Text = candidatePg
                VoucherNo = candidatePg
                isVoucherNumberAllocated = True
                Return candidatePg
            End If

        Catch ex As Exception
            ' Keeps whatever number the label already holds. newnumber() runs only when the label
            ' is empty, and the flag is cleared either way before the exception is rethrown.
            If String.IsNullOrEmpty(invoicenotxt.Text) Then
                newnumber()
            End If
            VoucherNo = invoicenotxt.Text
            isVoucherNumberAllocated = False
            ' Callers receive the original exception and must handle it themselves; the flag is
            ' already False when they do.
            Throw
        End Try

        ' Reached only when the SQL Server batch returns no rows, so the label text is returned
        ' and the flag keeps its previous value.
        Return invoicenotxt.Text
    End Function

    ''' <summary>
    ''' Writes new_number back as the counter. The parameters on the shared obj.cmd are cleared
    ''' first so values left by earlier commands do not ride along. After AllocateNextVoucherNumber
    ''' has run, this rewrites the value the allocation already stored.
    ''' </summary>
    Private Sub updateInv_no()
        obj.cmd.Parameters.Clear()
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj.cmd.Parameters.AddWithValue("@inv_no1", new_number)
            obj.execon("update [voucher_type_master] set [voucher_no_start] = @inv_no1 where " + GetCompanyBranchFilter("") + " and voucher_name = N'" & Replace(Parent_Voucher, "'", "''") & "' ")
        Else
            obj.execon("UPDATE public.voucher_type_master SET voucher_no_start = " & new_number & " WHERE " + GetCompanyBranchFilter("") + " and voucher_name = '" & Parent_Voucher.Replace("'", "''") & "'")
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Re-enables the inputs that editing or saving may have locked. The client search controls
    ''' follow the radio buttons: they are enabled only for a ledger client and stay off for a
    ''' walk-in.
    ''' </summary>
    Private Sub resetFields()
        DataGridView1.Enabled = True
        Barcode_txt.Enabled = True
        disc_from_net_txt.Enabled = True
        disc_from_gross_txt.Enabled = True
        If client_ledger_radio_button.Checked Then
            clientSearchbtn.Enabled = True
            client_combobox.Enabled = True
        Else
            clientSearchbtn.Enabled = False
            client_combobox.Enabled = False
        End If
        client_ledger_radio_button.Enabled = True
        walk_in_client_radio_button.Enabled = True
        savebtn.Image = My.Resources.save10
        If language = "AR" Then
            savebtn.Text = "حفظ (F8)"
        Else
            savebtn.Text = "Save (F8)"
        End If
    End Sub
    ''' <summary>
    ''' Errors are shown in a message box, not rethrown, so callers such as refresh_btn_Click and
    ''' hold1 continue afterwards.
    ''' </summary>
    Public Sub clear()
        Try
            notes_richtext.Text = ""
            UpdateNotesButtonColor()

            ' Cleared so the next save allocates a fresh number instead of reusing the previous
            ' invoice's one.
            isVoucherNumberAllocated = False

            Class_clearText.ClearTextBoxes(Me)
            ' Runs after the text boxes are cleared, so the table names for Parent_Voucher are
            ' fetched again for the next invoice.
            tableName_fetch()

            resetFields()

            Timer1.Start()
            editing_unlock()
            savebtn.Enabled = True
            paytypecomb.Text = ""
            disc_from_gross_txt.Text = "0.00"
            taxable_total_str = "0.00"
            nontaxable_total_str = "0.00"
            SubTotal_txt.Text = "0.00"
            Netamttxt.Text = "0.00"
            total_tax_amt_str = 0
            vattext.Text = "0.00"
            gross_amt_2.Text = "0.00"
            item_count.Text = "0"
            total_item.Text = "0"
            Editing_Label.Visible = False
            ' The form-local checkout totals here and the ClassVoucherSharedData copies below are
            ' reset together, so neither set can carry amounts from the previous invoice.
            checkout_Paid_amt = 0
            checkout_Bal_amt = 0
            checkout_refer_no = ""
            checkout_amount_received = 0
            checkout_change_return = 0

            ClassVoucherSharedData.shared_paidAmount = 0
            ClassVoucherSharedData.shared_BalanceAmount = 0
            ClassVoucherSharedData.shared_reference_no = ""
            ClassVoucherSharedData.shared_amount_received = 0
            ClassVoucherSharedData.shared_change_return = 0

            disc_from_net_txt.Text = ""
            ' The client list is reloaded on every clear, so ledgers added since the last invoice
            ' appear.
            clientData()
            userlabel = UserName
            DataGridView1.Rows.Clear()
            client_balance_txt.Text = "0"
            client_balance_txt.ForeColor = Color.Black
            pbQrCodeImg.Image = Nothing
            savebtn.Visible = True
            get_zatcasettings()
            denyForCreditNote()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source + ": " + ex.Message, , "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Reads the first row's start date. This method only ever sets submitstart_status to True,
    ''' never back to False. If the column is NULL, submitStartDate keeps its previous value and the
    ''' comparison uses that. Example: a start date tomorrow leaves the status as it was.
    ''' </summary>
    Private Sub get_zatcasettings()
        obj.gettable("select [submitStartDate] FROM [zatca_settings] where " + GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            If Not IsDBNull(obj.dt.Rows(0).Item(0)) Then
                submitStartDate = Convert.ToDateTime(obj.dt.Rows(0).Item(0).ToString())
            End If
            If Now >= submitStartDate Then
                submitstart_status = True
            End If

        End If
    End Sub
    ''' <summary>
    ''' The handler is detached while DataSource and SelectedIndex = -1 are set, so rebinding does
    ''' not fire client_combobox_SelectedValueChanged. It is reattached at the end.
    ''' </summary>
    Public Sub clientData()
        RemoveHandler client_combobox.SelectedValueChanged, AddressOf client_combobox_SelectedValueChanged
        If language = "AR" Then
            ' Vouchers listed in parentVouchers_for_Sundry_Creditors list supplier ledgers, all
            ' others list debtor ledgers. The Cash A/c ledger is included either way, and GROUP BY
            ' collapses duplicate names. language only picks the name column.
            If Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(Parent_Voucher) Then
                obj.gettable("SELECT   [ledger_name_ar] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and (B.[account_group_name]='Sundry Creditors' or ledger_name like'Cash A/c') and " + GetCompanyBranchFilter("a") + " group by [ledger_name_ar]")
                obj.cmd.Parameters.Clear()
                client_combobox.DataSource = obj.dt
                client_combobox.DisplayMember = "ledger_name_ar"
                client_combobox.ValueMember = "ledger_name_ar"
                client_combobox.SelectedIndex = -1
            Else
                obj.gettable("SELECT   [ledger_name_ar] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and (B.[account_group_name]='Sundry Debtors' or ledger_name like'Cash A/c') and " + GetCompanyBranchFilter("a") + " group by [ledger_name_ar]")
                obj.cmd.Parameters.Clear()
                client_combobox.DataSource = obj.dt
                client_combobox.DisplayMember = "ledger_name_ar"
                client_combobox.ValueMember = "ledger_name_ar"
                client_combobox.SelectedIndex = -1
            End If


        Else
            If Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(Parent_Voucher) Then
                obj.gettable("SELECT   [ledger_name] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and (B.[account_group_name]='Sundry Creditors' or ledger_name like'Cash A/c') and " + GetCompanyBranchFilter("a") + " group by [ledger_name]")
                obj.cmd.Parameters.Clear()
                client_combobox.DataSource = obj.dt
                client_combobox.DisplayMember = "ledger_name"
                client_combobox.ValueMember = "ledger_name"
                client_combobox.SelectedIndex = -1
            Else
                obj.gettable("SELECT   [ledger_name] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where status='1' and (B.[account_group_name]='Sundry Debtors' or ledger_name like'Cash A/c') and " + GetCompanyBranchFilter("a") + " group by [ledger_name]")
                obj.cmd.Parameters.Clear()
                client_combobox.DataSource = obj.dt
                client_combobox.DisplayMember = "ledger_name"
                client_combobox.ValueMember = "ledger_name"
                client_combobox.SelectedIndex = -1
            End If


        End If


        AddHandler client_combobox.SelectedValueChanged, AddressOf client_combobox_SelectedValueChanged
    End Sub

    ''' <summary>
    ''' clear() runs before newnumber(), so the new number is written into a form that has already
    ''' been emptied.
    ''' </summary>
    Private Sub refresh_btn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles refresh_btn.Click
        clear()
        newnumber()
    End Sub

    ''' <summary>
    ''' The check uses the item_count label, not the grid row count. newnumber() runs after hold1
    ''' even when the user cancels or the hold fails.
    ''' </summary>
    Private Sub holdbtn_Click(sender As Object, e As EventArgs) Handles holdbtn.Click
        Try

            If item_count.Text = "0" Then
                ShowValidationMessage("There is no Items", "لا يوجد أي عناصر")
                Exit Sub
            End If
            hold1()
            newnumber()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source + ": " + ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Held invoices get their own numbers: one more than the largest numeric voucher_no in
    ''' holded_invoice for this voucherId. Example: a maximum of 7 gives "8", and no rows or NULL
    ''' gives "1". The cast needs every matching voucher_no to be numeric, otherwise the query
    ''' throws into the Catch below.
    ''' </summary>
    Public Sub hold1()
        Try

            If DataGridView1.Rows.Count > 0 Then


                Dim msgContent As String
                If language = "AR" Then
                    msgContent = "هل تريد عقد هذه الفاتورة"
                Else
                    msgContent = "Do you want Hold"
                End If

                ' Cancel leaves the grid, the label and the allocated invoice number unchanged.
                Dim CheckMessage As MsgBoxResult = MsgBox(msgContent, MsgBoxStyle.OkCancel)
                If CheckMessage = MsgBoxResult.Ok Then
                    obj.gettable("SELECT max(cast([voucher_no] as INT)) FROM holded_invoice where " + GetCompanyBranchFilter("") + " and [voucher_type_id] ='" & Replace(voucherId, "'", "''") & "'")
                    If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0).Item(0)) Then
                        ' This overwrites any allocated invoice number on the label with the hold
                        ' number, which hold then uses as a fallback ID.
                        invoicenotxt.Text = (CInt(obj.dt.Rows(0).Item(0)) + 1).ToString
                    Else
                        invoicenotxt.Text = "1"
                    End If
                    hold()
                    ' clear() runs only after the user confirms and hold() has succeeded.
                    If Not lastHoldFailed Then
                        clear()
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source + ": " + ex.Message, , "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' The insert uses the @ parameters on the shared obj.cmd, and insertParameters runs first to
    ''' fill them. Failures end in a message box and lastHoldFailed, never in an exception to the
    ''' caller.
    ''' </summary>
    Public Sub hold()
        lastHoldFailed = False
        Try
            insertParameters()
            obj.cmd.Connection = obj.getconn()
            obj.cmd.CommandType = CommandType.Text
            obj.cmd.CommandText = "insert into [holded_invoice] (
                [company]   ,[branch]   ,[voucher_no]   ,[invoice_type]   ,[client]   ,[walk_in_client]   ,[date]   ,[time]   ,
                [taxable_amt]   ,[nontaxable_amt]   ,[sub_total]   ,[discount]   ,[taxable_disc_amt]   ,[gross_amt] ,[vat_cgst_amount],[sgst_amount] ,[igst_amount],[cess_amount],
                [net_amt]   ,[Return_amt]   ,[freight_amt]   ,[discountFromNet]   ,[rounding_off]   ,[Net_payable]   ,[Paid_amt]  
                ,[Bal_amt]   ,[advance_amt]   ,[client_balanace]   ,
                [originalInvoice_no]   ,[return_trx_no]   ,[quotation_no]   ,[contract_no]   ,[order_no]   ,[refer_no]   ,[dueOrderdate]   ,
                [amount_in_words]   ,[service_ticket_no]   ,[service_item_no]   ,[aditional_terms]   ,[Hijri_date]   ,[financial_year]   ,
                [username]   ,[entryDate]   ,[editDate] ,[voucher_type_id] ,[narration]


                ) values (
                @company  ,@branch  ,@voucher_no  ,@invoice_type  ,@client  ,@walk_in_client  ,@date  ,@time  ,@taxable_amt  ,@nontaxable_amt  ,
                @sub_total  ,@discount  ,@taxable_disc_amt  ,@gross_amt  ,@vat_cgst_amount,@sgst_amount,@igst_amount,@cess_amount  ,@net_amt  ,@Return_amt  ,@freight_amt  ,@discountFromNet  ,
                @rounding_off  ,@Net_payable  ,@Paid_amt  ,@Bal_amt  ,@advance_amt  ,
                @client_balanace  ,@originalInvoice_no  ,@return_trx_no  ,@quotation_no  ,@contract_no  ,@order_no  ,@refer_no  ,@dueOrderdate  ,
                @amount_in_words  ,@service_ticket_no  ,@service_item_no  ,@aditional_terms  ,@Hijri_date  ,@financial_year  ,@username  ,
                @entryDate  ,@editDate,@voucher_type_id ,@narration ); SELECT SCOPE_IDENTITY();"

            Dim heldVoucherID As String = Nothing

            ' SCOPE_IDENTITY returns the identity of the row just inserted. If it comes back NULL,
            ' the hold number on the label is passed on instead.
            Dim idObj As Object = obj.cmd.ExecuteScalar()
            If idObj IsNot Nothing AndAlso Not IsDBNull(idObj) Then
                heldVoucherID = idObj.ToString()
            Else
                heldVoucherID = invoicenotxt.Text
            End If

            ' The connection is closed before Save_Transaction only when no transaction is
            ' attached to obj.cmd; the Finally repeats this check for the exception path.
            If obj.cmd.Transaction Is Nothing AndAlso obj.con IsNot Nothing AndAlso obj.con.State = ConnectionState.Open Then
                obj.con.Close()
            End If


            ' Save_Transaction receives "holdBtn" and the held row's ID.
            Save_Transaction("holdBtn", heldVoucherID)

        Catch ex As Exception
            ' Setting the flag here stops hold1 from calling clear(), so the user keeps the
            ' unsaved invoice on screen.
            lastHoldFailed = True
            MsgBox("Error: " & ex.Source + ": " + ex.Message, , "Connection Error !!")
        Finally
            If obj.cmd.Transaction Is Nothing AndAlso obj.con IsNot Nothing AndAlso obj.con.State = ConnectionState.Open Then
                obj.con.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The language setting picks which text is shown; the caption and the warning icon are the
    ''' same in both languages.
    ''' </summary>
    Private Sub ShowValidationMessage(ByVal englishMessage As String, ByVal arabicMessage As String)
        If language = "AR" Then
            MessageBox.Show(arabicMessage, "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            MessageBox.Show(englishMessage, "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

End Class
