' Allocates, saves and prints vouchers for the food court sales form, using SQL Server when the
' selected server is the default one and PostgreSQL otherwise. save2 is the entry point. For an
' edited voucher it rewrites the voucher under its existing number. For a new voucher with a
' positive quantity it reserves a number through AllocateNextVoucherNumber, then saves, prints and
' advances the token counter. The isVoucherNumberAllocated flag ties these steps together: a
' successful allocation sets it and clear resets it, so each sale reserves its own number.
' Printing goes to the form's print documents through print and ksa_Print_sample_1, or to Crystal
' Reports files through the reportshow methods, with receipt printer 1 taking customer copies and
' printers 2 to 5 taking kitchen copies.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO
Imports System.Web
Imports Chilkat
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Guna.UI2.WinForms
Imports MessagingToolkit.QRCode.Codec
Imports Newtonsoft.Json
Imports Npgsql
Imports RALDANO.Class_db_selection
Partial Public Class foodCourt
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Shared by every foodCourt instance rather than held per form. save2 reads it to decide
    ''' whether hold modifier rows are deleted when an edited voucher is rewritten, and clear resets
    ''' it to "Sales Invoice" after each sale.
    ''' </summary>
    Public Shared Order_Parent_voucher As String

    ' Allocates the next voucher number atomically.
    ' Returns the full voucher number (not just suffix) so callers can use it directly
    ' without reassembling from INV_ABR + number.
    Public Function AllocateNextVoucherNumber() As String
        Try
            ' Uses the form's invoice table name when it is already set; otherwise it looks the
            ' name up from the current parent voucher, because the collision check below needs a
            ' concrete table.
            Dim tableName As String = InvoiceTableName
            If String.IsNullOrEmpty(tableName) Then
                Dim tableData As New ClassTableNameData()
                tableData.TableName(Parent_Voucher)
                tableName = tableData.InvoiceTable
            End If

            ' SQL Server path: the counter read, the number probe and the counter update all run
            ' in one server-side batch inside a single transaction.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' SET XACT_ABORT ON rolls the transaction back on any runtime error. UPDLOCK with
                ' HOLDLOCK on the master row makes a concurrent allocation for the same voucher
                ' name wait until this one commits. The WHILE loop skips numbers already in the
                ' invoice table and also counts rows with a NULL company as taken. Example: prefix
                ' INV and voucher_no_start 41 give INV42; if INV42 and INV43 exist, 44 is stored
                ' and INV44 returned. SET NOCOUNT ON keeps row-count messages away from the
                ' adapter, so it reads the final SELECT.
                Dim sql As String = vbCrLf &
                    "SET NOCOUNT ON;" & vbCrLf &
                    "SET XACT_ABORT ON;" & vbCrLf &
                    "BEGIN TRANSACTION;" & vbCrLf &
                    vbCrLf &
                    "DECLARE @prefix NVARCHAR(100) = N'';" & vbCrLf &
                    "DECLARE @currStart INT = 0;" & vbCrLf &
                    vbCrLf &
                    "SELECT @prefix = COALESCE([voucher_prefix], N'')," & vbCrLf &
                    "       @currStart = COALESCE([voucher_no_start], 0)" & vbCrLf &
                    "FROM [voucher_type_master] WITH (UPDLOCK, HOLDLOCK)" & vbCrLf &
                    "WHERE " & GetCompanyBranchFilter("") & " AND [voucher_name] = @voucher_name;" & vbCrLf &
                    vbCrLf &
                    "DECLARE @nextNo INT = @currStart + 1;" & vbCrLf &
                    "DECLARE @candNo NVARCHAR(100) = @prefix + CAST(@nextNo AS NVARCHAR(50));" & vbCrLf &
                    vbCrLf &
                    "WHILE EXISTS (SELECT 1 FROM [" & tableName & "] WITH (UPDLOCK, HOLDLOCK)" & vbCrLf &
                    "              WHERE [voucher_no] = @candNo AND ((" & GetCompanyBranchFilter("") & ") OR [company] IS NULL))" & vbCrLf &
                    "BEGIN" & vbCrLf &
                    "    SET @nextNo = @nextNo + 1;" & vbCrLf &
                    "    SET @candNo = @prefix + CAST(@nextNo AS NVARCHAR(50));" & vbCrLf &
                    "END;" & vbCrLf &
                    vbCrLf &
                    "UPDATE [voucher_type_master]" & vbCrLf &
                    "SET [voucher_no_start] = @nextNo" & vbCrLf &
                    "WHERE " & GetCompanyBranchFilter("") & " AND [voucher_name] = @voucher_name;" & vbCrLf &
                    vbCrLf &
                    "COMMIT TRANSACTION;" & vbCrLf &
                    vbCrLf &
                    "SELECT @prefix AS voucher_prefix, @nextNo AS voucher_no_start, @candNo AS full_voucher_no;" & vbCrLf

                ' @company and @branch are bound alongside @voucher_name, which the batch uses in
                ' both the master lookup and the counter update.
                Dim cmd As New SqlCommand(sql, obj.getconn())
                cmd.Parameters.AddWithValue("@company", CompanyId)
                cmd.Parameters.AddWithValue("@branch", BranchId)
                cmd.Parameters.AddWithValue("@voucher_name", Parent_Voucher)
                Dim adapter As New SqlDataAdapter(cmd)
                Dim resultTable As New DataTable()
                adapter.Fill(resultTable)

                ' If the batch returns no row, the flag is left unchanged and execution falls
                ' through to return whatever the number box already holds.
                If resultTable.Rows.Count > 0 Then
                    Dim row As DataRow = resultTable.Rows(0)
                    ' The prefix and the numeric counter are kept in form fields along with the
                    ' full number, so that later code such as updateInv_no can write new_number
                    ' back.
                    INV_ABR = If(IsDBNull(row("voucher_prefix")), "", row("voucher_prefix").ToString())
                    ' Val turns non-numeric text into 0 instead of throwing.
                    new_number = CInt(Val(If(IsDBNull(row("voucher_no_start")), "0", row("voucher_no_start").ToString())))
                    Dim fullNo As String = If(IsDBNull(row("full_voucher_no")), "", row("full_voucher_no").ToString())
                    ' If the batch returned no full number, this rebuilds it from the prefix and
                    ' the counter.
                    If String.IsNullOrEmpty(fullNo) Then fullNo = INV_ABR & CStr(new_number)
                    invoicenotxt.Text = fullNo
                    VoucherNo = fullNo
                    ' Marks the number as reserved so that save2 does not allocate a second number
                    ' for the same sale.
                    isVoucherNumberAllocated = True
                    Return fullNo
                End If
            Else
                ' PostgreSQL path: the connection object is created on first use.
                If obj_postgres Is Nothing Then obj_postgres = New Class_postgresqlConnection()

                ' Opens a transaction with BEGIN and locks the master row with FOR UPDATE; the
                ' matching COMMIT is appended to the counter update below. Single quotes in the
                ' voucher name are doubled to keep the literal intact.
                Dim lockSql As String = vbCrLf &
                    "BEGIN;" & vbCrLf &
                    "SELECT voucher_prefix, COALESCE(voucher_no_start, 0) AS voucher_no_start" & vbCrLf &
                    "FROM public.voucher_type_master" & vbCrLf &
                    "WHERE " & GetCompanyBranchFilter("") & " AND voucher_name = '" & Parent_Voucher.Replace("'", "''") & "'" & vbCrLf &
                    "FOR UPDATE;" & vbCrLf
                Dim lockTable As DataTable = obj_postgres.gettable(lockSql)

                Dim prefix As String = ""
                Dim currentStart As Long = 0
                ' If the master row is missing or its values are NULL, the prefix stays empty and
                ' the counter stays at 0, so the first number issued is 1.
                If lockTable IsNot Nothing AndAlso lockTable.Rows.Count > 0 Then
                    prefix = If(IsDBNull(lockTable.Rows(0)(0)), "", lockTable.Rows(0)(0).ToString())
                    ' Convert.ToInt64 accepts whichever numeric type the driver returns for the
                    ' column.
                    currentStart = Convert.ToInt64(If(IsDBNull(lockTable.Rows(0)(1)), 0, lockTable.Rows(0)(1)))
                End If

                Dim nextNo As Long = currentStart + 1
                Dim candidate As String = prefix & CStr(nextNo)

                ' Sends one query per candidate and increments until no invoice row for this
                ' company and branch uses it. Example: an empty prefix with counter 9 and an
                ' existing voucher 10 gives candidate 11.
                Do
                    Dim existsTable As DataTable = obj_postgres.gettable("SELECT 1 FROM public." & tableName.ToLower() & " WHERE voucher_no = '" & candidate.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("") & " LIMIT 1")
                    If existsTable IsNot Nothing AndAlso existsTable.Rows.Count > 0 Then
                        nextNo += 1
                        candidate = prefix & CStr(nextNo)
                    Else
                        Exit Do
                    End If
                Loop

                ' Stores the number actually issued rather than currentStart + 1, so the next
                ' allocation starts past any numbers the loop skipped.
                obj_postgres.execon("UPDATE public.voucher_type_master SET voucher_no_start = " & CStr(nextNo) & " WHERE " & GetCompanyBranchFilter("") & " AND voucher_name = '" & Parent_Voucher.Replace("'", "''") & "'; COMMIT;")

                INV_ABR = prefix
                ' CInt throws if the counter exceeds the Int32 range, and the Catch below then
                ' rethrows.
                new_number = CInt(nextNo)
                invoicenotxt.Text = candidate
                VoucherNo = candidate
                isVoucherNumberAllocated = True
                Return candidate
            End If
        Catch ex As Exception
            ' On any failure, newnumber() runs when the box is blank. The flag stays False and the
            ' error is passed on, so save2 does not save under a number that was not allocated.
            If String.IsNullOrEmpty(invoicenotxt.Text) Then newnumber()
            VoucherNo = invoicenotxt.Text
            isVoucherNumberAllocated = False
            Throw
        End Try
        ' Reached only when the SQL Server batch returns no row.
        Return invoicenotxt.Text
    End Function

    ''' <summary>
    ''' Writes new_number back as the voucher type's counter, without the row lock or collision loop
    ''' that AllocateNextVoucherNumber uses. obj.cmd is reused by other methods here, so leftover
    ''' parameters are cleared first.
    ''' </summary>
    Private Sub updateInv_no()
        obj.cmd.Parameters.Clear()
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj.cmd.Parameters.AddWithValue("@inv_no1", new_number)
            obj.execon("update [voucher_type_master] set [voucher_no_start] = @inv_no1 where " & GetCompanyBranchFilter("") & " and voucher_name  = N'" & Replace(Parent_Voucher, "'", "''") & "'   ")
        Else
            If obj_postgres Is Nothing Then obj_postgres = New Class_postgresqlConnection()
            obj_postgres.execon("UPDATE public.voucher_type_master SET voucher_no_start = " & CStr(new_number) & " WHERE " & GetCompanyBranchFilter("") & " and voucher_name = '" & Parent_Voucher.Replace("'", "''") & "'")
        End If
    End Sub

    ''' <summary>
    ''' Resets the form for the next sale: UI state, the cart, the checkout totals and their copies
    ''' in ClassVoucherSharedData. An exception stops the remaining resets and is shown in a message
    ''' box instead of being passed to the caller.
    ''' </summary>
    Public Sub clear()
        Try
            notes_richtext.Text = ""
            UpdateNotesButtonColor()
            ' Clearing the flag forces save2 to reserve a new number for the next sale instead of
            ' reusing the last one.
            isVoucherNumberAllocated = False
            resetFields()
            Timer1.Start()
            editing_unlock()
            Delivery_btn.BackColor = Color.Blue
            Delivery_btn.ForeColor = Color.White
            Parcel_btn.BackColor = Color.Blue
            Parcel_btn.ForeColor = Color.White
            ' Dine-in gets colours distinct from the delivery and parcel buttons, which are all
            ' set back to blue and white.
            dine_in_btn.BackColor = Color.Red
            dine_in_btn.ForeColor = Color.Yellow
            ResetOnlineSelection()
            If Not String.IsNullOrEmpty(A) Then sub_button()
            entrydate.Value = Today
            table_no_lable.Text = "0"
            total_item.Text = "0"
            tot_qty_lbl.Text = "0"
            order_edit_labl.Visible = False
            order_no_v = CStr(0)
            clientData()
            ' Only Sales Invoice vouchers get a token preview.
            If Parent_Voucher = "Sales Invoice" Then new_token()
            get_zatcasettings()
            Editing_Label.Visible = False
            Order_Parent_voucher = "Sales Invoice"
            tableName_fetch()
            CartList.Clear()
            UpdateCartUI()
            ' Checkout values are zeroed both on the form and in ClassVoucherSharedData, because
            ' each holds its own copy and an unreset copy would keep the last sale's amounts.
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
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the customer or supplier list into client_combobox. Arabic mode reads ledger_name_ar
    ''' instead of ledger_name. Vouchers in parentVouchers_for_Sundry_Creditors list Sundry
    ''' Creditors ledgers and all other vouchers list Sundry Debtors, and ledgers named like Cash
    ''' A/c appear in both lists. GROUP BY removes duplicate names, and SelectedIndex -1 leaves
    ''' nothing selected after binding.
    ''' </summary>
    Public Sub clientData()
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        If language = "AR" Then
            If Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(Parent_Voucher) Then
                obj.gettable("SELECT   [ledger_name_ar] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where " & GetCompanyBranchFilter("a") & " and status='1' and (B.[account_group_name]='Sundry Creditors'  or ledger_name like'Cash A/c') group by [ledger_name_ar]")
                obj.cmd.Parameters.Clear()
                client_combobox.DataSource = obj.dt
                client_combobox.DisplayMember = "ledger_name_ar"
                client_combobox.ValueMember = "ledger_name_ar"
                client_combobox.SelectedIndex = -1
            Else
                obj.gettable("SELECT   [ledger_name_ar] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where " & GetCompanyBranchFilter("a") & " and status='1' and (B.[account_group_name]='Sundry Debtors'  or ledger_name like'Cash A/c') group by [ledger_name_ar]")
                obj.cmd.Parameters.Clear()
                client_combobox.DataSource = obj.dt
                client_combobox.DisplayMember = "ledger_name_ar"
                client_combobox.ValueMember = "ledger_name_ar"
                client_combobox.SelectedIndex = -1
            End If
        Else
            If Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(Parent_Voucher) Then
                obj.gettable("SELECT   [ledger_name] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where " & GetCompanyBranchFilter("a") & " and status='1' and (B.[account_group_name]='Sundry Creditors'  or ledger_name like'Cash A/c') group by [ledger_name]")
                obj.cmd.Parameters.Clear()
                client_combobox.DataSource = obj.dt
                client_combobox.DisplayMember = "ledger_name"
                client_combobox.ValueMember = "ledger_name"
                client_combobox.SelectedIndex = -1
            Else
                obj.gettable("SELECT   [ledger_name] FROM [account_ledger] A inner join [account_group]B on A.parent_group=B.Id where " & GetCompanyBranchFilter("a") & " and status='1' and (B.[account_group_name]='Sundry Debtors'  or ledger_name like'Cash A/c') group by [ledger_name]")
                obj.cmd.Parameters.Clear()
                client_combobox.DataSource = obj.dt
                client_combobox.DisplayMember = "ledger_name"
                client_combobox.ValueMember = "ledger_name"
                client_combobox.SelectedIndex = -1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the token shown on screen as the current token, reads it back and displays the next
    ''' one. Example: token_no shows 17, 17 is stored, and the box then shows 18. A NULL stored
    ''' value restarts the display at 1.
    ''' </summary>
    Private Sub token()
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@token", token_no.Text)
        obj.execon("update [token_master] set token_no = @token  where " & GetCompanyBranchFilter(""))
        obj.gettable("SELECT [token_no] FROM [token_master] where " & GetCompanyBranchFilter(""))
        If obj.dt.Rows(0)(0).ToString() = DBNull.Value.ToString() Then
            token_no.Text = CStr(1)
        Else
            token_no.Text = CStr(CDbl(obj.dt.Rows(0)(0).ToString()) + 1)
        End If
    End Sub

    ''' <summary>
    ''' Preview only: it shows the stored token + 1 without writing anything, so repeated calls do
    ''' not advance the counter. It reads the first row returned for the current company and branch.
    ''' </summary>
    Private Sub new_token()
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        obj.gettable("SELECT [token_no] FROM [token_master] where " & GetCompanyBranchFilter(""))
        If obj.dt.Rows(0)(0).ToString() = DBNull.Value.ToString() Then
            token_no.Text = CStr(1)
        Else
            token_no.Text = CStr(CDbl(obj.dt.Rows(0)(0).ToString()) + 1)
        End If
    End Sub

    ''' <summary>
    ''' Saves the current voucher, prints it and resets the form. Exceptions are reported in a
    ''' message box and not rethrown, so a failed number allocation ends this save before save()
    ''' runs.
    ''' </summary>
    Public Sub save2()
        Try
            If invoicenotxt.Text = "" Then
                MessageBox.Show("Bill No Missing..!!")
                Return
            End If

            ' Edit path: existing rows under the same number are deleted and save() then runs with
            ' that number still in the box, so the edited voucher is saved back under its original
            ' number.
            If Editing_Label.Visible Then
                obj.gettable(String.Format("SELECT voucher_no FROM [{0}] WHERE voucher_no='", InvoiceTableName) & Replace(invoicenotxt.Text, "'", "''") & "' and " & GetCompanyBranchFilter("") & " ")
                If obj.dt.Rows.Count > 0 Then
                    ' Line rows are removed before the header row. The QR table is cleared only
                    ' when one is configured, and hold modifiers only when the voucher came from
                    ' Hold Invoice.
                    obj.execon(String.Format("delete [{0}] WHERE voucher_no='", TransactionTableName) & Replace(invoicenotxt.Text, "'", "''") & "' and " & GetCompanyBranchFilter("") & " ")
                    obj.execon(String.Format("delete [{0}] WHERE voucher_no='", InvoiceTableName) & Replace(invoicenotxt.Text, "'", "''") & "' and " & GetCompanyBranchFilter("") & " ")
                    If InvoiceQRTableName <> "" Then obj.execon(String.Format("delete [{0}]  WHERE voucher_no='", InvoiceQRTableName) & Replace(invoicenotxt.Text, "'", "''") & "' and " & GetCompanyBranchFilter("") & " ")
                    If Order_Parent_voucher = "Hold Invoice" Then obj.execon("delete from [hold_transaction_modifier] where voucher_no='" & Replace(invoicenotxt.Text, "'", "''") & "' and " & GetCompanyBranchFilter(""))
                End If
                save()
                ' Editing_Label is still visible at this point, so this print sends no kitchen
                ' copies.
                print("saveBtn")
                clear()
                ' After clear, a new number is shown for the next sale; the edit path neither
                ' updates the token date nor writes the token.
                newnumber()
                If Parent_Voucher = "Sales Invoice" Then new_token()
            ElseIf Not Editing_Label.Visible Then
                ' A new voucher is saved only when the total quantity is above zero. With zero
                ' nothing happens and no message appears. CDbl throws on non-numeric label text,
                ' and the Catch reports it.
                If CDbl(tot_qty_lbl.Text) > 0 Then
                    ' The number is reserved only once. If save or print fails, clear does not run
                    ' and the flag stays set, so a retry reuses the same number.
                    If Not isVoucherNumberAllocated Then AllocateNextVoucherNumber()
                    If Parent_Voucher = "Sales Invoice" Then
                        ' When the KOT button is SkyBlue the token steps are skipped. Otherwise
                        ' the token date is updated and the next token previewed before saving,
                        ' and token() stores it after printing.
                        If kot_btn.BackColor = Color.SkyBlue Then
                        Else
                            token_date_update()
                            new_token()
                        End If
                    End If
                    ' Save and print must run before clear, which empties the cart and resets the
                    ' item and quantity labels that printing reads.
                    save()
                    print("saveBtn")
                    If Parent_Voucher = "Sales Invoice" Then
                        If kot_btn.BackColor = Color.SkyBlue Then
                        Else
                            token()
                        End If
                    End If
                    clear()
                    newnumber()
                End If
            End If

            If SMScheck_box.Checked Then SendSMS()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Public Sub SendSMS()
    End Sub

    ''' <summary>
    ''' Returns the body of a GET response as text. It returns an empty string if the request or the
    ''' read fails, because exceptions are swallowed.
    ''' </summary>
    Public Function MakeWebRequestGET(url As String) As String
        Dim result As String = ""
        Try
            Dim request As System.Net.WebRequest = System.Net.WebRequest.Create(url)
            Dim response As System.Net.WebResponse = request.GetResponse()
            Dim reader As New StreamReader(response.GetResponseStream())
            result = reader.ReadToEnd()
            reader.Close()
        Catch ex As Exception
        Finally
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Only when Printcheck is ticked, the country is not India and printing_type is not "report"
    ''' does this reach the print documents.
    ''' </summary>
    Private Sub print(mode As String)
        If Printcheck.Checked Then
            If country_str = "India" Then
            Else
                If printing_type = "report" Then
                Else
                    ' The item count takes the item label's value; the quantity total takes the
                    ' quantity label's value.
                    total_items_count = total_item.Text
                    qty_total = tot_qty_lbl.Text
                    ksa_Print_sample_1(mode)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends the print documents to the configured printers; an empty printer name skips that
    ''' printer. Kitchen copies go to printers 2 to 5 only for Sales Invoice vouchers that are not
    ''' being edited. Printer errors show a warning and are not rethrown, so save2 still goes on to
    ''' clear the form.
    ''' </summary>
    Private Sub ksa_Print_sample_1(mode As String)
        Try
            _PrintFrom = mode
            If mode = "saveBtn" Then
                If Len(reciept_ptr1_str) > 0 Then
                    Ksa_Sample_1.PrinterSettings.PrinterName = reciept_ptr1_str
                    Ksa_Sample_1.Print()
                End If
            End If

            If Parent_Voucher = "Sales Invoice" Then
                If mode = "saveBtn" Then
                    ' Example: printing_copy "2" on a Sales Invoice prints two customer copies;
                    ' any other value, or any other voucher type, prints one.
                    If Val(printing_copy) = 2 Then
                        If Len(reciept_ptr1_str) > 0 Then
                            Ksa_Sample_1.PrinterSettings.PrinterName = reciept_ptr1_str
                            Ksa_Sample_1.Print()
                        End If
                    End If
                End If

                If Editing_Label.Visible Then
                Else
                    If Len(reciept_ptr2_str) > 0 Then
                        ' The same kitchen document is reused for each printer, with its printer
                        ' name changed before each Print call.
                        Ksa_kitchen_sample_1.PrinterSettings.PrinterName = reciept_ptr2_str
                        Ksa_kitchen_sample_1.Print()
                    End If
                    If Len(reciept_ptr3_str) > 0 Then
                        Ksa_kitchen_sample_1.PrinterSettings.PrinterName = reciept_ptr3_str
                        Ksa_kitchen_sample_1.Print()
                    End If
                    If Len(reciept_ptr4_str) > 0 Then
                        Ksa_kitchen_sample_1.PrinterSettings.PrinterName = reciept_ptr4_str
                        Ksa_kitchen_sample_1.Print()
                    End If
                    If Len(reciept_ptr5_str) > 0 Then
                        Ksa_kitchen_sample_1.PrinterSettings.PrinterName = reciept_ptr5_str
                        Ksa_kitchen_sample_1.Print()
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Printer Error: " & ex.Message, MsgBoxStyle.Exclamation, "Printing Warning")
        End Try
    End Sub

    ''' <summary>
    ''' Picks the invoice report file by language and vat_status (Item, Inv, item_incl_tax or None)
    ''' and shows it in the report form's viewer. When a receipt printer 1 name is set, it also
    ''' prints one collated copy of all pages there.
    ''' </summary>
    Public Sub reportshow()
        Dim report As ReportDocument
        Try
            report = New ReportDocument()
            If language = "AR" Then
                If vat_status.Text = "Item" Then
                    report.Load(Application.StartupPath & "\reports\Invoice_AR_Item_vat.rpt")
                ElseIf vat_status.Text = "Inv" Then
                    report.Load(Application.StartupPath & "\reports\Invoice_AR_Inv_vat.rpt")
                ElseIf vat_status.Text = "item_incl_tax" Then
                    report.Load(Application.StartupPath & "\reports\Invoice_EN_Item_incl_vat.rpt")
                ElseIf vat_status.Text = "None" Then
                    report.Load(Application.StartupPath & "\reports\Invoice_AR.rpt")
                End If
            Else
                If vat_status.Text = "Item" Then
                    report.Load(Application.StartupPath & "\reports\Invoice_EN_Item_vat.rpt")
                ElseIf vat_status.Text = "Inv" Then
                    report.Load(Application.StartupPath & "\reports\Invoice_EN_Inv_vat.rpt")
                ElseIf vat_status.Text = "item_incl_tax" Then
                    report.Load(Application.StartupPath & "\reports\Invoice_EN_Item_incl_vat.rpt")
                ElseIf vat_status.Text = "None" Then
                    report.Load(Application.StartupPath & "\reports\Invoice_EN.rpt")
                End If
            End If
            ClassCrystalReport.ApplyReportLogon(report)
            My.Forms.report.CrystalReportViewer1.ReportSource = report
            My.Forms.report.CrystalReportViewer1.Visible = True
            My.Forms.report.CrystalReportViewer1.RefreshReport()
            If Len(reciept_ptr1_str) > 0 Then
                report.PrintOptions.PrinterName = reciept_ptr1_str
                report.PrintToPrinter(1, Convert.ToBoolean(1), 0, 0)
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Kitchen variant: loads the Arabic or English kitchen report and prints it to printer 2 when
    ''' a name is set.
    ''' </summary>
    Public Sub reportshow_Printer2()
        Dim report As ReportDocument
        Try
            report = New ReportDocument()
            If language = "AR" Then
                report.Load(Application.StartupPath & "\reports\Invoice_AR_kitchen.rpt")
            Else
                report.Load(Application.StartupPath & "\reports\Invoice_EN_kitchen.rpt")
            End If
            ClassCrystalReport.ApplyReportLogon(report)
            My.Forms.report.CrystalReportViewer1.ReportSource = report
            My.Forms.report.CrystalReportViewer1.Visible = True
            My.Forms.report.CrystalReportViewer1.RefreshReport()
            If Len(reciept_ptr2_str) > 0 Then
                report.PrintOptions.PrinterName = reciept_ptr2_str
                report.PrintToPrinter(1, Convert.ToBoolean(1), 0, 0)
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Works like reportshow but loads reports from the fixed C:\software\reports folder and has no
    ''' item_incl_tax case. It prints to printer 1 whenever Printcheck is ticked, rather than when a
    ''' printer name is set.
    ''' </summary>
    Public Sub reportshow1()
        Dim report As ReportDocument
        Try
            report = New ReportDocument()
            If language = "AR" Then
                If vat_status.Text = "Item" Then
                    report.Load("C:\software\reports\Invoice_AR_Item_vat.rpt")
                ElseIf vat_status.Text = "Inv" Then
                    report.Load("C:\software\reports\Invoice_AR_Inv_vat.rpt")
                ElseIf vat_status.Text = "None" Then
                    report.Load("C:\software\reports\Invoice_AR.rpt")
                End If
            Else
                If vat_status.Text = "Item" Then
                    report.Load("C:\software\reports\Invoice_EN_Item_vat.rpt")
                ElseIf vat_status.Text = "Inv" Then
                    report.Load("C:\software\reports\Invoice_EN_Inv_vat.rpt")
                ElseIf vat_status.Text = "None" Then
                    report.Load("C:\software\reports\Invoice_EN.rpt")
                End If
            End If
            ClassCrystalReport.ApplyReportLogon(report)
            My.Forms.report.CrystalReportViewer1.ReportSource = report
            My.Forms.report.CrystalReportViewer1.Visible = True
            My.Forms.report.CrystalReportViewer1.RefreshReport()
            If Printcheck.Checked Then
                report.PrintOptions.PrinterName = reciept_ptr1_str
                report.PrintToPrinter(1, Convert.ToBoolean(1), 0, 0)
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

End Class
