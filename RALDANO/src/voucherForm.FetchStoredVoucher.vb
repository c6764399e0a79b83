' Loads one stored voucher into the sales form, either to edit it in place or to copy a voucher of
' another kind (quotation, order, challan, contract, held or sales invoice) into a fresh voucher.
' DATA_FETCH works out which invoice and transaction tables to read and which voucher type id to
' match, then reads the header row, the item rows and some optional extras in that order. The
' header and item queries run against one of two database back ends, chosen by comparing
' default_Db_server with selected_Db_server. Each back end has its own SQL, which returns the same
' column names, so the later reading code is shared. Header values go to text boxes and to
' form-level and shared fields, items go into DataGridView1, and summary, client, toolbar and
' focus state are then set from them.
Imports RALDANO.ClassCalculation
Imports RALDANO.ClassDBCreation
Imports RALDANO.[Shared]
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.ComponentModel

Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DataFetchMode "Edit" opens the voucher itself under its own number, and any other value
    ''' copies it into a new voucher; "Hold" also marks the grid for focus. voucherNumber is the
    ''' stored voucher_no to read. Every quote in it is doubled before it is placed in the SQL. Any
    ''' exception ends the load with a message box, and isLoadingData is still reset.
    ''' </summary>
    Sub DATA_FETCH(ByVal DataFetchMode As String, ByVal voucherNumber As String)
        Try
            ' The form is cleared before the flag is raised, so the old contents are gone before
            ' any new value is written.
            clear()
            isLoadingData = True
            ' Stays True in Edit mode, and also when Order_Parent_voucher matches none of the copy
            ' sources below. Only then are payment type details loaded at the end.
            Dim isSalesOrder As Boolean = True
            ' In Edit mode the table names are not touched here, so InvoiceTableName and
            ' TransactionTableName must already point at this voucher's own tables.
            If DataFetchMode = "Edit" Then
                Timer1.Stop()
            Else
                ' When copying, newnumber runs first and the source tables are then chosen from
                ' Order_Parent_voucher. A "Sales Return" reads from the sales invoice tables
                ' because a return is built from an existing sale.
                newnumber()
                If Order_Parent_voucher = "Quotation" Then
                    InvoiceTableName = "Quotation_invoice"
                    TransactionTableName = "quotation_transaction"
                    isSalesOrder = False
                ElseIf Order_Parent_voucher = "Sales Return" Then
                    InvoiceTableName = "sales_invoice"
                    TransactionTableName = "sales_transaction"
                    isSalesOrder = False
                ElseIf Order_Parent_voucher = "Hold Invoice" Then
                    InvoiceTableName = "holded_invoice"
                    TransactionTableName = "holded_transaction"
                    isSalesOrder = False
                ElseIf Order_Parent_voucher = "contract" Then
                    InvoiceTableName = "Contract_invoice"
                    TransactionTableName = "Contract_transaction"
                    isSalesOrder = False
                ElseIf Order_Parent_voucher = "deliveryChallan" Then
                    InvoiceTableName = "Delivery_Challan_invoice"
                    TransactionTableName = "Delivery_Challan_transaction"
                    isSalesOrder = False
                ElseIf Order_Parent_voucher = "SalesOrder" Then
                    InvoiceTableName = "Sales_order_invoice"
                    TransactionTableName = "Sales_order_transaction"
                    isSalesOrder = False
                ElseIf Order_Parent_voucher = "PurchaseOrder" Then
                    InvoiceTableName = "purchase_order_invoice"
                    TransactionTableName = "purchase_order_transaction"
                    isSalesOrder = False
                End If
            End If
            ' search_param is the voucher type name whose id is used to match voucher_type_id in
            ' both queries. It starts as the form's own type and is replaced by the source type
            ' name when copying, so "SalesOrder" becomes "Sales Order". Hold Invoice and Edit keep
            ' the form's own type.
            Dim search_param As String = Parent_Voucher
            If Order_Parent_voucher = "Quotation" Then
                search_param = "Quotation"
            ElseIf Order_Parent_voucher = "Sales Return" Then
                search_param = "Sales Invoice"
            ElseIf Order_Parent_voucher = "contract" Then
                search_param = "Contract"
            ElseIf Order_Parent_voucher = "deliveryChallan" Then
                search_param = "Delivery Challan"
            ElseIf Order_Parent_voucher = "SalesOrder" Then
                search_param = "Sales Order"
            ElseIf Order_Parent_voucher = "PurchaseOrder" Then
                search_param = "Purchase Order"
            ElseIf Order_Parent_voucher = "Hold Invoice" Then
                search_param = Parent_Voucher
            ElseIf DataFetchMode = "Edit" Then
                search_param = Parent_Voucher
            End If

            ' Get the correct voucher_type_id for the search parameter
            Dim Search_voucher_Id As String = voucherId
            ' The id is looked up only when the type name differs from the form's own. If the
            ' lookup finds no row, Search_voucher_Id keeps voucherId and the queries then match
            ' this form's type.
            If search_param <> Parent_Voucher Then
                Dim vtidData As New Class1
                vtidData.gettable("SELECT id FROM [voucher_type_master] WHERE voucher_name = N'" + search_param.Replace("'", "''") + "' AND " + GetCompanyBranchFilter(""))
                If vtidData.dt IsNot Nothing AndAlso vtidData.dt.Rows.Count > 0 Then
                    Search_voucher_Id = vtidData.dt.Rows(0)("id").ToString()
                End If
            End If
            'Header Data
            DataGridView1.Rows.Clear()
            ' Both branches return the same column names. The second branch puts constants such as
            ' 0 for advance_amt, CURRENT_DATE for dueOrderdate and NULL for paymentTerms in place
            ' of columns it does not have. It also leaves out amount_received, change_return and
            ' narration, which is why those three are checked with Columns.Contains further down.
            If default_Db_server = selected_Db_server Then
                ' The inner joins to user_master and invoice_type mean a header with no matching
                ' user or invoice type returns no row, and the form is then cleared. Rows whose
                ' voucher_type_id is NULL are accepted alongside the matching type.
                obj.gettable(String.Format("
                   SELECT A.[voucher_no], A.[client],
                     e.invoice_type_EN  , e.invoice_type_ar  ,  B.[ledger_name] , B.[ledger_name_ar] ,A.[walk_in_client],A.[date], A.[time],A.[taxable_amt]
                          ,A.[nontaxable_amt] ,A.[sub_total] ,A.[discount],A.[taxable_disc_amt] ,A.[gross_amt]
                          ,A.[vat_cgst_amount],A.[sgst_amount] ,A.[igst_amount],A.[cess_amount]  ,A.[net_amt] ,A.[Return_amt] ,A.[freight_amt],A.[discountFromNet] ,A.[rounding_off]
                          ,A.[Net_payable] ,A.[Paid_amt],A.[Bal_amt], A.[amount_received], A.[change_return]
                          ,A.[advance_amt],A.[client_balanace] ,A.[originalInvoice_no],A.[return_trx_no],A.[quotation_no]
                          ,A.[contract_no],A.[order_no],A.[refer_no], D.[username],[dueOrderdate],account_group_name, A.[aditional_terms], A.[paymentTerms], A.[narration] 
                     FROM [{0}] A   full outer JOIN [account_ledger] B  ON A.[client]=B.[id]  
                       inner join  [user_master] D on a.username =D.userID  
                       INNER JOIN [invoice_type] e  ON a.invoice_type = e.ID 
                     	left outer join [account_group] F on b.parent_group=f.Id 
                    WHERE voucher_no is not null  and voucher_no ='", InvoiceTableName) & voucherNumber.Replace("'", "''") & "' and (A.[voucher_type_id] = '" & Search_voucher_Id & "' or A.[voucher_type_id] IS NULL) and  " & GetCompanyBranchFilter("a") & " ")
            Else
                ' Table names are lower-cased and quoted identifiers keep their mixed case for the
                ' PostgreSQL-style schema. Every join here is a LEFT JOIN, so a missing ledger,
                ' user or group leaves those columns empty but still returns the header.
                obj.gettable(String.Format("
                   SELECT A.voucher_no, A.client_id AS client,
                     '' AS invoice_type_EN, '' AS invoice_type_ar, B.ledger_name, B.ledger_name_ar, A.walkin_client AS walk_in_client, A.date, A.time, A.taxable_amt,
                     A.nontaxable_amt, A.sub_total, A.discount, A.taxable_disc_amt, A.gross_amt,
                     A.vat_cgst_amount, A.sgst_amount, A.""IGST_amt"" AS igst_amount, A.""CESS_amt"" AS cess_amount, A.net_amt, A.""Return_amt"", A.freight_amt, A.""discountFromNet"", A.rounding_off,
                     A.net_payable AS ""Net_payable"", A.paid_amt AS ""Paid_amt"", A.""Bal_amt"",
                     0 AS advance_amt, 0 AS client_balanace, A.""originalInvoice_no"", '' AS return_trx_no, '' AS quotation_no,
                     '' AS contract_no, '' AS order_no, '' AS refer_no, D.username, CURRENT_DATE AS dueOrderdate, F.account_group_name, '' AS aditional_terms, NULL AS paymentTerms
                   FROM public.{0} A
                   LEFT JOIN public.account_ledger B ON A.client_id = B.id
                   LEFT JOIN public.users_customuser D ON A.username_id = D.id
                   LEFT JOIN public.account_group F ON B.parent_group_id = F.id
                   WHERE A.voucher_no = '", InvoiceTableName.ToLower()) & voucherNumber.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("A"))
            End If
            ' Only the first header row is read; a voucher number that matches several rows uses
            ' whichever row comes back first.
            If obj.dt.Rows.Count > 0 Then
                Dim dataHeader As DataRow = obj.dt.Rows(0)
                ' Number, date and time come from the stored row only in Edit mode. A copied
                ' voucher keeps the new number and the date and time the form already shows.
                If DataFetchMode = "Edit" Then
                    invoicenotxt.Text = dataHeader("voucher_no").ToString
                    entrydate.Value = CDate(dataHeader("date"))
                    entryTime.Value = DateTime.Parse(dataHeader("time").ToString)
                End If
                ' Val turns a NULL or non-numeric column into 0, so a missing amount shows as zero
                ' formatted to DecimalPoint rather than raising an error.
                taxable_total_val = Val(dataHeader("taxable_amt").ToString)
                nontaxable_total_val = Val(dataHeader("nontaxable_amt").ToString)
                SubTotal_txt.Text = Format(Val(dataHeader("sub_total").ToString), DecimalPoint)
                tot_disc = Format(Val(dataHeader("discount").ToString), DecimalPoint)
                Dim disc_net_val As Decimal = Val(dataHeader("discountFromNet").ToString)
                ' A zero or negative discount from net leaves the box blank instead of showing
                ' 0.00.
                If disc_net_val > 0 Then
                    disc_from_net_txt.Text = Format(disc_net_val, DecimalPoint)
                Else
                    disc_from_net_txt.Text = ""
                End If
                gross_amt_2.Text = Format(Val(dataHeader("gross_amt").ToString), DecimalPoint)
                vattext.Text = Format(Val(dataHeader("vat_cgst_amount").ToString), DecimalPoint)
                SgstTotalAmountTxt.Text = Format(Val(dataHeader("sgst_amount").ToString), DecimalPoint)
                IgstTotalAmountTxt.Text = Format(Val(dataHeader("igst_amount").ToString), DecimalPoint)
                CessTotalAmountTxt.Text = Format(Val(dataHeader("cess_amount").ToString), DecimalPoint)
                Netamttxt.Text = Format(Val(dataHeader("net_amt").ToString), DecimalPoint)
                return_amt.Text = Format(Val(dataHeader("Return_amt").ToString), DecimalPoint)
                freight_amt_txt.Text = Format(Val(dataHeader("freight_amt").ToString), DecimalPoint)
                Round_off_txt.Text = Format(Val(dataHeader("rounding_off").ToString), DecimalPoint)
                net_amt_label.Text = Format(Val(dataHeader("Net_payable").ToString), DecimalPoint)
                Paidtxt.Text = Format(Val(dataHeader("Paid_amt").ToString), DecimalPoint)
                balancetxt.Text = Format(Val(dataHeader("Bal_amt").ToString), DecimalPoint)
                ' Restore checkout payment amounts from database
                If dataHeader.Table.Columns.Contains("amount_received") AndAlso Not IsDBNull(dataHeader("amount_received")) Then
                    checkout_amount_received = Val(dataHeader("amount_received").ToString)
                Else
                    checkout_amount_received = 0
                End If
                If dataHeader.Table.Columns.Contains("change_return") AndAlso Not IsDBNull(dataHeader("change_return")) Then
                    checkout_change_return = Val(dataHeader("change_return").ToString)
                Else
                    checkout_change_return = 0
                End If
                ' Store in shared variables for next checkout to reuse
                shared_paidAmount = Val(dataHeader("Paid_amt").ToString)
                shared_BalanceAmount = Val(dataHeader("Bal_amt").ToString)
                shared_amount_received = checkout_amount_received
                shared_change_return = checkout_change_return
                If DataFetchMode = "Edit" Then
                    ' Sales Invoice and Credit Note store their link in originalInvoice_no, and
                    ' other voucher types in return_trx_no.
                    If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                        origin_invoice_no.Text = dataHeader("originalInvoice_no").ToString
                    Else
                        origin_invoice_no.Text = dataHeader("return_trx_no").ToString
                    End If
                    ' The three checks run in order and each non-empty value overwrites the one
                    ' before. With quotation Q1, contract C1 and order O1 all set, order_no_txt
                    ' ends up showing O1.
                    If dataHeader("quotation_no").ToString <> "" Then
                        order_no_txt.Text = dataHeader("quotation_no").ToString
                    End If
                    If dataHeader("contract_no").ToString <> "" Then
                        order_no_txt.Text = dataHeader("contract_no").ToString
                    End If
                    If dataHeader("order_no").ToString <> "" Then
                        order_no_txt.Text = dataHeader("order_no").ToString
                    End If
                    refernotxt.Text = dataHeader("refer_no").ToString
                    ' Load payment terms if available
                    If obj.dt.Columns.Contains("paymentTerms") AndAlso Not IsDBNull(dataHeader("paymentTerms")) AndAlso IsNumeric(dataHeader("paymentTerms")) Then
                        PaymentTermsCombo.SelectedValue = Convert.ToInt32(dataHeader("paymentTerms"))
                    Else
                        PaymentTermsCombo.SelectedIndex = -1
                    End If
                    ' Load due order date if available
                    If Not IsDBNull(dataHeader("dueOrderdate")) AndAlso dataHeader("dueOrderdate").ToString() <> "" Then
                        orderDatePicker.Value = CDate(dataHeader("dueOrderdate"))
                        orderDatePicker.Checked = True
                    Else
                        orderDatePicker.Value = Date.Today
                        orderDatePicker.Checked = False
                    End If
                    ' Load Notes if available
                    If obj.dt.Columns.Contains("narration") AndAlso Not IsDBNull(dataHeader("narration")) Then
                        notes_richtext.Text = dataHeader("narration").ToString()
                    Else
                        notes_richtext.Text = ""
                    End If
                    ' Called after notes_richtext is set so the button reflects the notes just
                    ' loaded.
                    UpdateNotesButtonColor()
                Else
                    ' When copying, the source voucher's number is kept as the reference: a
                    ' quotation goes into order_no_txt and a sales invoice into origin_invoice_no.
                    If Order_Parent_voucher = "Quotation" Then
                        order_no_txt.Text = dataHeader("voucher_no").ToString
                    ElseIf Order_Parent_voucher = "Sales Invoice" Then
                        origin_invoice_no.Text = dataHeader("voucher_no").ToString
                    End If
                    If Order_Parent_voucher = "Sales Return" Then
                        ' For a return built from a sale, the sale's number is used as the
                        ' original invoice if nothing has filled the box yet.
                        If String.IsNullOrEmpty(origin_invoice_no.Text) Then
                            origin_invoice_no.Text = voucherNumber
                        End If
                    End If
                End If
                userlabel.Text = dataHeader("username").ToString
                ' The client name, walk-in name, balance and group name are copied into locals
                ' here because obj.dt is replaced by the item query below and later reused for the
                ' vehicle query.
                Dim client_lg As String
                ' The Arabic ledger name is used only when the language is AR and the name is
                ' present; otherwise the English name is shown.
                If language = "AR" AndAlso Not IsDBNull(dataHeader("ledger_name_ar")) _
                   AndAlso Not String.IsNullOrEmpty(dataHeader("ledger_name_ar").ToString) Then
                    client_lg = dataHeader("ledger_name_ar").ToString
                Else
                    client_lg = dataHeader("ledger_name").ToString
                End If
                Dim walkin_nm As String = dataHeader("walk_in_client").ToString
                Dim client_balanace As String = dataHeader("client_balanace").ToString
                Dim group_name_of_client As String = dataHeader("account_group_name").ToString
                If obj.dt.Columns.Contains("client") AndAlso Not IsDBNull(dataHeader("client")) Then
                    clientIdTxt.Text = dataHeader("client").ToString
                End If
                client_balance_txt.Text = client_balanace
                'Sales Data Grid View
                If default_Db_server = selected_Db_server Then
                    ' Item rows are ordered by sl_no. The LEFT JOIN with COALESCE keeps an item
                    ' whose product is missing from the search table, giving it an empty barcode
                    ' and name and ProductId 0. salePrice_with_tax adds the VAT rate to the
                    ' current sale price: 100 at 15 percent gives "115.00".
                    obj.gettable(String.Format("
                        SELECT A.[voucher_no], COALESCE(B.[barcode], '') AS barcode, COALESCE(B.[product_name_EN], '') AS product_name_EN, A.exp_date, A.[batch_no], A.[um], A.[qty], A.[price], A.[disc_type], 
                        A.[item_discount], A.[amount],
                        A.[vat_cgst_rate], A.[vat_cgst_amount], A.[sgst_rate], A.[sgst_amount], A.[igst_rate], A.[igst_amount], A.[cess_rate], A.[cess_amount],
                        A.[Item_total], COALESCE(B.[product_name_AR], '') AS product_name_AR, FORMAT((COALESCE(B.[sale_price], 0) + (COALESCE(B.[sale_price], 0) * A.[vat_cgst_rate] / 100)), 'F2', 'en-US') AS salePrice_with_tax, A.[size], A.[color], A.[itemid], A.[warehouse], A.[status], A.[sl_no], COALESCE(B.ProductId, 0) AS ProductId 
                        FROM [{0}] A LEFT JOIN product_master_quick_search B ON A.[itemid] = B.[itemid] AND ", TransactionTableName) & GetCompanyBranchFilter("b") & " 
                        WHERE A.[voucher_no] = '" & voucherNumber.Replace("'", "''") & "' AND (A.[voucher_type_id] = '" & Search_voucher_Id & "' OR A.[voucher_type_id] IS NULL) AND " & GetCompanyBranchFilter("a") & " ORDER BY A.[sl_no] ASC")
                Else
                    ' Here inner joins drop any line whose product item or product is missing, and
                    ' the rows are linked to the header through voucher_no_id. salePrice_with_tax
                    ' is the plain sale price with no tax added, and exp_date, size and color are
                    ' always empty.
                    obj.gettable(String.Format("
                        SELECT A.voucher_no_id, PI.barcode, PM.product_name AS ""product_name_EN"", '' AS exp_date, A.batch_no, A.um, A.qty, A.price, A.disc_type,
                        A.item_discount, A.total AS amount,
                        A.vat_cgst_percentage AS vat_cgst_rate, A.vat_cgst_amount, A.sgst_percentage AS sgst_rate, A.sgst_amount,
                        A.""IGST_percentage"" AS igst_rate, A.""IGST_amt"" AS igst_amount, A.""CESS_percentage"" AS cess_rate, A.""CESS_amt"" AS cess_amount,
                        A.""Item_total"", PM.product_name_ar AS ""product_name_AR"", TO_CHAR(PI.sale_price, 'FM999999990.00') AS salePrice_with_tax, '' AS size, '' AS color, PI.id AS itemid, SM.store_name_en AS warehouse, A.status, A.id AS sl_no, PM.id AS ""ProductId""
                        FROM public.{0} A
                        INNER JOIN public.{1} INV ON A.voucher_no_id = INV.id
                        INNER JOIN public.product_items PI ON A.barcode_id = PI.id
                        INNER JOIN public.product_master PM ON PI.product_name_id = PM.id
                        LEFT JOIN public.store_master SM ON A.store_id = SM.id
                        WHERE INV.voucher_no = '", TransactionTableName.ToLower(), InvoiceTableName.ToLower()) & voucherNumber.Replace("'", "''") & "' AND " & GetCompanyBranchFilter("INV") & " ORDER BY A.id ASC")
                End If
                Dim data_code_count As Decimal = 0
                Dim item_count_value As Decimal = 0
                Dim total_item_count As Decimal = 0
                If obj.dt.Rows.Count > 0 Then
                    ' Only the first item row's status decides whether the "Close" label is shown.
                    If obj.dt.Rows(0)("status").ToString = "Close" Then
                        Label36.Visible = True
                        Label36.Text = obj.dt.Rows(0)("status").ToString
                    Else
                        Label36.Visible = False
                        Label36.Text = ""
                    End If
                    ' cl1 is typed as Object so that either back end's class can be used, and its
                    ' gettable and dt are resolved at run time. It is reused for every row's unit
                    ' lookup.
                    Dim cl1 As Object
                    If default_Db_server <> selected_Db_server Then
                        cl1 = New Class_postgresqlConnection
                    Else
                        cl1 = New Class1
                    End If
                    Dim lastRowIndex As Integer = obj.dt.Rows.Count - 1
                    ' Each item row is turned into one grid row, and the values are converted for
                    ' display when the form uses tax-inclusive prices.
                    For i As Integer = 0 To lastRowIndex Step 1
                        Dim dataTransRowData As DataRow = obj.dt.Rows(i)
                        Dim bar_code_txt As String = dataTransRowData("barcode").ToString
                        Dim descrip_txt As String
                        Dim product_name_other_language As String
                        ' The description column shows the product name in the UI language, and
                        ' the other language's name goes into its own column.
                        If language = "AR" Then
                            descrip_txt = dataTransRowData("product_name_AR").ToString
                            product_name_other_language = dataTransRowData("product_name_EN").ToString
                        Else
                            descrip_txt = dataTransRowData("product_name_EN").ToString
                            product_name_other_language = dataTransRowData("product_name_AR").ToString
                        End If
                        Dim expiryDateString As String = ""
                        ' The expiry value is formatted through FormatDate when it is a date or
                        ' can be parsed as one. The checks run in order: a real DateTime, then the
                        ' listed exact formats, then DefaultCulture, then the current culture. If
                        ' none succeeds, the raw text is shown as stored.
                        If dataTransRowData("exp_date") IsNot DBNull.Value AndAlso Not String.IsNullOrWhiteSpace(dataTransRowData("exp_date").ToString()) Then
                            Dim rawExp As String = dataTransRowData("exp_date").ToString().Trim()
                            Dim validExpFormats() As String = {"dd/MM/yyyy", "yyyy-MM-dd", "dd/MM/yyyy", "dd-MM-yyyy", "yyyy/MM/dd", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd hh:mm:ss tt", "d/M/yyyy"}
                            Dim expDateValue As Date
                            If TypeOf dataTransRowData("exp_date") Is DateTime Then
                                expiryDateString = FormatDate(DirectCast(dataTransRowData("exp_date"), DateTime))
                            ElseIf Date.TryParseExact(rawExp, validExpFormats, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, expDateValue) Then
                                expiryDateString = FormatDate(expDateValue)
                            ElseIf Date.TryParse(rawExp, DefaultCulture, System.Globalization.DateTimeStyles.None, expDateValue) Then
                                expiryDateString = FormatDate(expDateValue)
                            ElseIf Date.TryParse(rawExp, expDateValue) Then
                                expiryDateString = FormatDate(expDateValue)
                            Else
                                expiryDateString = rawExp
                            End If
                        End If
                        Dim batch_no As String = dataTransRowData("batch_no").ToString
                        Dim um As String = dataTransRowData("um").ToString
                        Dim qty As Decimal = Val(dataTransRowData("qty").ToString)
                        Dim price As Decimal = Val(dataTransRowData("price").ToString)
                        Dim disc_type As String = dataTransRowData("disc_type").ToString
                        Dim item_disc As Decimal = Val(dataTransRowData("item_discount").ToString)
                        Dim grid_amt As Decimal = Val(dataTransRowData("amount").ToString)
                        Dim vat_rate As Decimal = Val(dataTransRowData("vat_cgst_rate").ToString)
                        Dim vat_amount As Decimal = Val(dataTransRowData("vat_cgst_amount").ToString)
                        Dim sgst_rate As Decimal = Val(dataTransRowData("sgst_rate").ToString)
                        Dim sgst_amount As Decimal = Val(dataTransRowData("sgst_amount").ToString)
                        Dim igst_rate As Decimal = Val(dataTransRowData("igst_rate").ToString)
                        Dim igst_amount As Decimal = Val(dataTransRowData("igst_amount").ToString)
                        Dim cess_rate As Decimal = Val(dataTransRowData("cess_rate").ToString)
                        Dim cess_amount As Decimal = Val(dataTransRowData("cess_amount").ToString)
                        Dim total_with_vat As Decimal = Val(dataTransRowData("Item_total").ToString)
                        Dim salePrice_with_tax As Decimal = Val(dataTransRowData("salePrice_with_tax").ToString)
                        Dim size As String = dataTransRowData("size").ToString
                        Dim color As String = dataTransRowData("color").ToString
                        Dim itemid As String = dataTransRowData("itemid").ToString
                        Dim warehouse As String = dataTransRowData("warehouse").ToString
                        Dim status As String = dataTransRowData("status").ToString
                        Dim product_id As String = dataTransRowData("ProductId").ToString
                        'Add Sno to Enable toolbar for selected row
                        Dim Sno As Integer = Val(dataTransRowData("sl_no").ToString)
                        Dim u_price As Decimal = price
                        Dim u_item_discount As Decimal = item_disc
                        Dim u_amount As Decimal = grid_amt
                        ' The stored discount is an amount. For "%" lines it is turned back into a
                        ' percentage of qty times price: qty 2, price 50 and a discount of 10 give
                        ' 10 / 100 * 100 = 10. A zero line total gives a 0 percent discount
                        ' instead of dividing by zero.
                        If disc_type = "%" Then
                            Dim orig_total As Decimal = qty * price
                            If orig_total > 0 Then
                                u_item_discount = Format((item_disc / orig_total) * 100, DecimalPoint)
                            Else
                                u_item_discount = 0
                            End If
                        Else
                            ' An amount discount is grossed up by the combined tax rate when
                            ' prices include tax: a discount of 10 with VAT 15 becomes 11.50.
                            ' Percentage discounts are left unchanged, since a rate does not
                            ' change with tax.
                            If inclusiveTaxPrice_checkbox.Checked = True Then
                                Dim total_tax_rate As Decimal = vat_rate + sgst_rate + igst_rate + cess_rate
                                If total_tax_rate > 0 Then
                                    u_item_discount = Format(item_disc * (1 + (total_tax_rate / 100)), DecimalPoint)
                                End If
                            End If
                        End If
                        ' Price and amount are stored before tax, so tax-inclusive display adds
                        ' all four rates together: a price of 100 with VAT 15 and no other tax
                        ' shows as 115. With a combined rate of zero the stored values are shown
                        ' unchanged.
                        If inclusiveTaxPrice_checkbox.Checked = True Then
                            Dim total_tax_rate As Decimal = vat_rate + sgst_rate + igst_rate + cess_rate
                            If total_tax_rate > 0 Then
                                u_price = Format(price * (1 + (total_tax_rate / 100)), DecimalPoint)
                                u_amount = Format(grid_amt * (1 + (total_tax_rate / 100)), DecimalPoint)
                            End If
                        End If
                        'Add Sno to Enable toolbar for selected row
                        Dim rowIndex As Integer = DataGridView1.Rows.Add(bar_code_txt, descrip_txt, expiryDateString,
                                                                            batch_no, _
                                                                         size, _
                                                                         color, _
                                                                         um, _
                                                                        qty, u_price, disc_type, u_item_discount, _
                                                                        Format(u_amount, DecimalPoint), _
                                                                        vat_rate, Format(vat_amount, DecimalPoint), _
                                                                        sgst_rate, Format(sgst_amount, DecimalPoint), _
                                                                        igst_rate, Format(igst_amount, DecimalPoint), _
                                                                        cess_rate, Format(cess_amount, DecimalPoint), _
                                                                        Format(Val(total_with_vat), DecimalPoint), itemid, warehouse, _
                                                                        product_name_other_language, Sno, "X", salePrice_with_tax, product_id) 'Add Sno to Enable toolbar for selected row
                        'Update Units dropdown for this row (current unit + group units)
                        Dim unitCell As DataGridViewComboBoxCell = CType(DataGridView1.Rows(rowIndex).Cells("Unit"), DataGridViewComboBoxCell)
                        ' A combo cell only accepts a value found in its Items, so the list is
                        ' built first, from every distinct non-empty unit of the same ProductId.
                        ' The row's own unit is added if the group does not list it, and only then
                        ' is the value set.
                        If unitCell IsNot Nothing Then
                            unitCell.Items.Clear()
                            'Load all units of the selected Group as choices
                            If default_Db_server = selected_Db_server Then
                                cl1.gettable("SELECT [unit] FROM [product_master_quick_search] where ProductId= '" + product_id + "' and  " & GetCompanyBranchFilter("") & " ")
                            Else
                                cl1.gettable("SELECT unit FROM product_master_quick_search WHERE ProductId = '" + product_id + "' and " & GetCompanyBranchFilter(""))
                            End If
                            For Each dr As DataRow In cl1.dt.Rows
                                Dim gunit As String = dr("unit").ToString
                                If Not String.IsNullOrEmpty(gunit) AndAlso Not unitCell.Items.Contains(gunit) Then
                                    unitCell.Items.Add(gunit)
                                End If
                            Next
                            If Not String.IsNullOrEmpty(um) AndAlso Not unitCell.Items.Contains(um) Then
                                unitCell.Items.Add(um)
                            End If
                            unitCell.Value = um
                        End If
                    Next
                End If
                ' The loop stops at RowCount - 2, so the grid's last row is never counted or
                ' locked. With a single row the loop body does not run.
                If DataFetchMode = "Edit" Then Editing_Label.Visible = True
                For s_total As Integer = 0 To DataGridView1.RowCount - 2 Step 1
                    ' item_count totals the quantities, while total_item counts rows with a
                    ' barcode. For rows with quantities 2 and 3 where only one has a barcode,
                    ' item_count is 5 and total_item is 1.
                    data_code_count += DataGridView1.Rows(s_total).Cells("Qty").Value
                    item_count_value = data_code_count
                    Dim grd_cell1 As String = System.Convert.ToString(DataGridView1.Rows(s_total).Cells("Barcode").Value)
                    If grd_cell1 = "" Then
                    Else
                        total_item_count += 1
                    End If
                    ' Any permission other than "Full Permission" locks each loaded row's main
                    ' cells along with the date, original invoice and freight. If no row was
                    ' loaded the loop does not run and nothing is locked.
                    If permission = "Full Permission" Then

                    Else
                        DataGridView1.Rows(s_total).Cells("Barcode").ReadOnly = True
                        DataGridView1.Rows(s_total).Cells("Description").ReadOnly = True
                        DataGridView1.Rows(s_total).Cells("Qty").ReadOnly = True
                        DataGridView1.Rows(s_total).Cells("Price").ReadOnly = True
                        DataGridView1.Rows(s_total).Cells("Discount").ReadOnly = True
                        DataGridView1.Rows(s_total).Cells("del_btn").ReadOnly = True
                        entrydate.Enabled = False
                        origin_invoice_no.ReadOnly = True
                        freight_amt_txt.ReadOnly = True
                    End If
                Next
                Me.item_count.Text = item_count_value
                total_item.Text = total_item_count
                ' tot_disc was loaded from the header as a formatted string and is shown here as
                ' the discount from gross.
                disc_from_gross_txt.Text = tot_disc
                VoucherSerachPanel.Visible = False
                addionalSummaryPanelValues()
                ' Vehicle details are loaded only for workshop or spare parts shops, only on Sales
                ' Invoice or Credit Note, and only on the first back end. When no vehicle row is
                ' found the vehicle fields are cleared.
                If Shoptype = "Workshop" Or Shoptype = "Spare Parts" Then
                    If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                        If default_Db_server = selected_Db_server Then
                            obj.gettable(String.Format("SELECT   [vehicleNumber], [odometer_reading], [next_change_km], [next_change_date] FROM [{0}] A inner join [vehicle_master] B on A.[vehicleId]=b.id where  voucher_no='", vehicleTransTableName) & voucherNumber.Replace("'", "''") & "' and " & GetCompanyBranchFilter("b"))
                            If obj.dt.Rows.Count > 0 Then
                                VehicleNumber_txt.Text = obj.dt.Rows(0).Item("vehicleNumber").ToString
                                odometer_reading_txt.Text = obj.dt.Rows(0).Item("odometer_reading").ToString
                                next_change_km_txt.Text = obj.dt.Rows(0).Item("next_change_km").ToString
                                ' The next change date picker is ticked only when a date is
                                ' stored, so an empty date is not saved back as a real one.
                                If Not IsDBNull(obj.dt.Rows(0).Item("next_change_date")) AndAlso Not String.IsNullOrEmpty(obj.dt.Rows(0).Item("next_change_date").ToString()) Then
                                    next_change_date_TimePicker.Value = Convert.ToDateTime(obj.dt.Rows(0).Item("next_change_date"))
                                    next_change_date_TimePicker.Checked = True
                                Else
                                    next_change_date_TimePicker.Checked = False
                                End If
                            Else
                                VehicleNumber_txt.Text = ""
                                odometer_reading_txt.Text = ""
                                next_change_km_txt.Text = ""
                                next_change_date_TimePicker.Checked = False
                            End If
                        End If
                    End If
                End If
                ' Load Service Charge Status from database
                If Parent_Voucher = "Sales Invoice" Then
                    If default_Db_server = selected_Db_server Then
                        ' SQL Server - Load Service Charge Status
                        Try
                            Dim scsData As New Class1
                            scsData.gettable("SELECT TOP 1 [Service_Charge_Status] FROM [invoice_additional_Data] WHERE [voucher_no] = '" & voucherNumber.Replace("'", "''") & "' AND " & GetCompanyBranchFilter(""))
                            If scsData.dt IsNot Nothing AndAlso scsData.dt.Rows.Count > 0 AndAlso Not IsDBNull(scsData.dt.Rows(0).Item(0)) Then
                                Dim scsValue As Integer = Val(scsData.dt.Rows(0).Item(0).ToString)
                                ServiceChargeStatus_checkBox.Checked = (scsValue = 1)
                            Else
                                ServiceChargeStatus_checkBox.Checked = False
                            End If
                        Catch
                            ' Ignore errors when loading service charge status
                        End Try
                    End If
                End If

                ' The save button state is refreshed only for these two voucher types, after the
                ' items and totals are in place.
                If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                    savebuttonVisible()
                End If
                ' Clients in the "Cash In Hand" group are treated as walk-ins, and the walk-in
                ' name is shown in the editable ClientDetails box. Any other group selects the
                ' ledger option and shows the ledger name.
                If group_name_of_client = "Cash In Hand" Then
                    walk_in_client_radio_button.Checked = True
                    ClientDetails.ReadOnly = False
                    ClientDetails.Text = walkin_nm
                Else
                    client_ledger_radio_button.Checked = True
                    ClientDetails.ReadOnly = True
                    client_combobox.Text = client_lg
                End If
                'This enables New Customer toolbar
                If client_ledger_radio_button.Enabled = True Then
                    If group_name_of_client = "Cash In Hand" Then
                        new_customer_btn.Enabled = False
                        clientSearchbtn.Enabled = False
                        client_combobox.Enabled = False
                        clientIdTxt.ReadOnly = True
                    Else
                        new_customer_btn.Enabled = True
                        clientSearchbtn.Enabled = True
                        client_combobox.Enabled = True
                        clientIdTxt.ReadOnly = False
                    End If
                Else
                    new_customer_btn.Enabled = False
                    clientSearchbtn.Enabled = False
                    client_combobox.Enabled = False
                    'Always Disable ClientId textbox if toolbar disabled
                    clientIdTxt.ReadOnly = True
                End If
                ' Set focus mode
                If DataFetchMode = "Hold" Then
                    focusGridOnNextActivate = True
                End If
                ' Payment types are loaded only when the voucher is opened in Edit mode or copied
                ' from an unlisted source. Copies from a quotation, order, challan, contract, held
                ' or returned sale skip them.
                If isSalesOrder = True Then
                    LoadPaymentTypesDetails(voucherNumber)
                End If
                grid_focus()
                denyForCreditNote()
            Else
                ' When no header row is found, the closed label is hidden and the form is cleared
                ' again, so no partial data is left behind.
                Label36.Visible = False
                clear()
            End If
            ' Runs whether or not a header was found, after all header-dependent state has been
            ' set.
            tableName_fetch()
        Catch ex As Exception
            ' Every exception, not only connection failures, is reported under the same
            ' "Connection Error" title, with its source and message.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        Finally
            ' Reset in Finally so the flag never stays set after an error or an early failure.
            isLoadingData = False
        End Try
    End Sub
End Class
