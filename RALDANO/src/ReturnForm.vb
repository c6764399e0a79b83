' Shows the lines of one sold invoice, given by origin_voucherNo, so that items can be returned,
' and pushes the chosen items into a credit note on another form. Load reads the decimal setting
' and fills client autocomplete, then data() fetches the invoice's client, its sold lines with
' quantities already returned, the invoice totals and the return status. Clicking "+" on a row
' checks the remaining quantity, which is sales minus returns in the database. It then adds or
' increments one unit on voucherForm's grid, or on sales_invoice_POS's grid when formName is
' "POS_Invoice", and updates that form's totals, discount, client and original invoice number. The
' add-all button instead asks the target form to fetch the whole invoice as a return and closes
' this form. The client id and name boxes keep each other in sync through lookups guarded by
' isUpdatingClient.
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Data.OleDb

Public Class ReturnForm

    ''' <summary>
    ''' Most queries run through this one instance, and the code reads each result from obj.dt right
    ''' after gettable, so a result must be used before the next query on obj. The load steps in
    ''' data() read obj.dt in turn: first the grid loop, then sales_return_total_amt, then
    ''' returnstatus.
    ''' </summary>
    Dim obj As New Class1

    ''' <summary>
    ''' Both must be set before the form loads, because Load and data() read them at once: every
    ''' query filters on origin_voucherNo, and formName "POS_Invoice" selects the POS tables and the
    ''' POS target form.
    ''' </summary>
    Public origin_voucherNo, formName As String
    ''' <summary>
    ''' Running total of the prorated invoice discount handed to the credit note. It only grows (+=)
    ''' with each "+" click that takes the prorating branch, and nothing in this form resets it.
    ''' </summary>
    Dim discountotal As Decimal
    ' Shared/Global Variables
    Private DecimalPoint As String
    ''' <summary>
    ''' Stays 0 when no settings row is found, which selects the two-decimal format.
    ''' </summary>
    Private default_decimal_numbers As Integer
    Private UserId As String
    Private UserName As String
    Private CompanyId As String
    Private BranchId As String
    Private MainFormShared As Form
    Private language As String
    ''' <summary>
    ''' When True, the grid shows prices, discounts and amounts grossed up by the summed tax rates,
    ''' and the credit-note code treats amounts as tax-inclusive.
    ''' </summary>
    Public inclusiveTaxPrice As Boolean

    ' Gets DataSharing from Class_db_selection
    Public ReadOnly Property DataSharing() As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Shared data is copied here so that GetCompanyBranchFilter already has its fields before Load
    ''' runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeSharedData()
    End Sub

    ''' <summary>
    ''' Copies session values from Class_sharedData into fields. It is called from the constructor,
    ''' from Load and lazily from GetCompanyBranchFilter, so it must stay free of side effects
    ''' beyond these assignments.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm


        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id

    End Sub

    ' Get company branch filter from Class_db_selection
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Re-reads shared data when CompanyId is still empty; the returned clause itself is built
        ' by Class_db_selection from the alias alone.
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        ' The alias lets the clause qualify columns inside joins, as in
        ' GetCompanyBranchFilter("a") and GetCompanyBranchFilter("c") below.
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ' Doubles single quotes so a value can be placed inside a quoted SQL literal
    Private Function SqlText(value As Object) As String
        ' Nothing and DBNull both yield "", giving the literal ''. For example, O'Neil becomes
        ' O''Neil, which stays one literal inside the quotes.
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return value.ToString().Replace("'", "''")
    End Function

    ''' <summary>
    ''' The order matters: shared data is refreshed before the settings query builds its filter, and
    ''' DecimalPoint must be set before data() formats any value.
    ''' </summary>
    Private Sub ReturnForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        InitializeSharedData()
        ' Only the first row of the result is used.
        obj.gettable("SELECT [default_decimal_point] FROM [settings] where " + GetCompanyBranchFilter())
        If obj.dt.Rows.Count > 0 Then

            ' The text is converted to Integer by implicit conversion, so a stored 3 selects three
            ' decimals.
            default_decimal_numbers = obj.dt.Rows(0)(0).ToString()

        End If
        ' Any other value, including 0 when no setting was read, gives two decimals.
        If default_decimal_numbers = 3 Then


            DecimalPoint = "0.000"
        Else
            DecimalPoint = "0.00"
        End If

        ' Load clients for autocomplete
        LoadClientAutoComplete()

        data()
    End Sub

    ''' <summary>
    ''' Rebuilds the return grid from the database for origin_voucherNo, then loads totals and
    ''' return status. It runs from Load.
    ''' </summary>
    Sub data()
        ' The grid is cleared first so that a second call does not duplicate rows.
        DataGridView2.Rows.Clear()

        Try
            ' POS invoices keep their header in Sales_invoice_pos and others in Sales_invoice;
            ' only this client lookup switches tables.
            Dim invoicetable As String = If(formName = "POS_Invoice", "Sales_invoice_pos", "Sales_invoice")

            Dim clientFetch As New Class1
            ' There are two SQL dialects: on the default server names are bracketed, otherwise
            ' they are qualified with schema public and unbracketed. The same switch appears in
            ' the client lookups below.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then


                clientFetch.gettable("SELECT [client], [walk_in_client] FROM [" + invoicetable + "] WHERE [voucher_no] = '" + SqlText(origin_voucherNo) + "' AND " + GetCompanyBranchFilter())

            Else

                clientFetch.gettable("SELECT client, walk_in_client FROM public." + invoicetable + " WHERE voucher_no = '" + SqlText(origin_voucherNo) + "' AND " + GetCompanyBranchFilter())

            End If


            ' Only the first matching header row is used. An empty result, or any error inside
            ' this Try, leaves the client boxes as they were and the grid still loads.
            If clientFetch.dt.Rows.Count > 0 Then


                ' A null client gives "" here, since DBNull.ToString() is empty, so the id box is
                ' left untouched.
                Dim clientId As String = clientFetch.dt.Rows(0)("client").ToString()
                If Not String.IsNullOrEmpty(clientId) Then
                    ' Setting the text fires clientidTxt_TextChanged, which looks up the ledger
                    ' name into client_name_txt. The walk-in check below therefore sees that
                    ' looked-up name.
                    clientidTxt.Text = clientId
                End If


                ' The walk-in name replaces the name only when no name was found or the name is
                ' the cash account "Cash A/c".
                If String.IsNullOrEmpty(client_name_txt.Text) OrElse client_name_txt.Text = "Cash A/c" Then

                    If Not IsDBNull(clientFetch.dt.Rows(0)("walk_in_client")) Then

                        Dim walkinClient As String = clientFetch.dt.Rows(0)("walk_in_client").ToString()
                        If Not String.IsNullOrWhiteSpace(walkinClient) Then
                            client_name_txt.Text = walkinClient
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

        ' Joins the product master to the invoice's sale lines and left-joins, per item, the
        ' quantity summed over all returns whose originalInvoice_no is this invoice. Items never
        ' returned get a null return_qty, which Val("") turns into 0 below.
        obj.gettable("

                SELECT  
       A.[barcode], A.[product_name_EN],a.[product_name_AR], B.[batch_no],B.[um],B.[qty],B.[price],B.[disc_type] ,B.[item_discount],B.[amount],b.[vat_cgst_rate],ISNULL(B.[sgst_rate],0) AS sgst_rate,ISNULL(B.[igst_rate],0) AS igst_rate,ISNULL(B.[cess_rate],0) AS cess_rate,b.[vat_cgst_amount],b.Item_total,b.warehouse,
      SR.[qty] AS return_qty,B.itemId
   FROM [product_master_quick_search] AS A
   INNER JOIN [Sales_transaction] AS B
       ON A.itemId = B.itemId
   LEFT OUTER JOIN (
       SELECT 
           E.itemId,
           SUM(E.qty) AS qty,
           D.[originalInvoice_no]
       FROM [Sales_Return] AS D
       INNER JOIN [Sales_transaction_return] AS E 
           ON D.voucher_no = E.voucher_no
       GROUP BY E.itemId, D.[originalInvoice_no]
   ) AS SR 
       ON B.voucher_no = SR. [originalInvoice_no] 
       AND B.itemId = SR.itemId

                where B.voucher_no ='" & SqlText(origin_voucherNo) & "' and " + GetCompanyBranchFilter("a"))


        ' With no lines, the panel, totals and return status are not touched.
        If obj.dt.Rows.Count > 0 Then

            Panel3.Visible = True

            If DataGridView2.Columns.Contains("Add") Then
                DataGridView2.Columns("Add").Width = 50
            End If


            ' Each sale line becomes one grid row. Rows for the same item stay separate here, but
            ' the return query joins them all to the same summed returned quantity.
            For Each row As DataRow In obj.dt.Rows

                Dim product_name As String
                ' The product name follows the session language, with English used for anything
                ' other than "AR".
                If language = "AR" Then
                    product_name = row("product_name_AR").ToString()
                Else
                    product_name = row("product_name_EN").ToString()
                End If
                ' Val parses the leading numeric part of the text, so a null or empty value
                ' becomes 0.
                Dim itemIdValue As Decimal = Val(row("itemid").ToString())
                Dim barcode As String = row("barcode").ToString()
                Dim batch As String = row("batch_no").ToString()
                Dim um As String = row("um").ToString()
                Dim qty As String = row("qty").ToString()
                Dim price As Decimal = Val(row("price").ToString())
                Dim discount As Decimal = Val(row("item_discount").ToString())
                Dim amount_without_vat As Decimal = Val(row("amount").ToString())
                Dim vat As Decimal = Val(row("vat_cgst_rate").ToString())
                ' The tax rates default to 0 when the column is missing from the result.
                Dim gstRate As Decimal = If(obj.dt.Columns.Contains("sgst_rate"), Val(row("sgst_rate").ToString()), 0)
                Dim igstRate As Decimal = If(obj.dt.Columns.Contains("igst_rate"), Val(row("igst_rate").ToString()), 0)
                Dim cessRate As Decimal = If(obj.dt.Columns.Contains("cess_rate"), Val(row("cess_rate").ToString()), 0)

                ' The display values start as the stored figures and change below only for "%"
                ' discounts or tax-inclusive pricing.
                Dim displayPrice As Decimal = price
                Dim displayDiscount As Decimal = discount
                Dim displayAmount As Decimal = amount_without_vat

                ' For "%" lines the stored item_discount is an amount and is turned back into a
                ' percent of qty × price. For example, qty 2, price 40 and discount 8 give a gross
                ' of 80 and a display of 10.00.
                If row("disc_type").ToString() = "%" Then
                    Dim grossAmount As Decimal = Val(row("qty").ToString()) * Convert.ToDouble(price)
                    ' A zero gross is shown as a 0 discount instead of being divided by.
                    If grossAmount > 0 Then
                        displayDiscount = Format((discount / grossAmount) * 100, DecimalPoint)
                    Else
                        displayDiscount = 0
                    End If

                Else
                    ' A fixed discount is grossed up by the total rate when prices include tax.
                    ' For example, 10 at a total of 5% shows as 10.50.
                    If inclusiveTaxPrice Then
                        Dim totalGstForDisc As Decimal = vat + gstRate + igstRate + cessRate
                        If totalGstForDisc > 0 Then

                            displayDiscount = Format(discount * (1 + (totalGstForDisc / 100)), DecimalPoint)
                        End If
                    End If

                End If

                ' Price and amount are grossed up the same way. At 18%, a price of 100 becomes
                ' 118.00 and an amount of 200 becomes 236.00. Assigning Format's string back to a
                ' Decimal keeps the value rounded to the DecimalPoint places.
                If inclusiveTaxPrice Then
                    Dim totalGstRate As Decimal = vat + gstRate + igstRate + cessRate
                    If totalGstRate > 0 Then
                        displayPrice = Format(price * (1 + (totalGstRate / 100)), DecimalPoint)
                        displayAmount = Format(amount_without_vat * (1 + (totalGstRate / 100)), DecimalPoint)
                    End If
                End If


                Dim rate As String = Format(displayPrice, "") ' Price Inc Tax
                Dim disctype As String = row("disc_type").ToString()
                Dim discamount As String = Format(displayDiscount, "") ' Discount Inc Tax
                Dim Amount As String = Format(displayAmount, DecimalPoint) ' Amount Inc Tax
                Dim vat_per As String = row("vat_cgst_rate").ToString()
                Dim vat_amt As String = Format(Val(row("vat_cgst_amount").ToString()), DecimalPoint)
                Dim total As String = Format(Val(row("Item_total").ToString()), DecimalPoint) ' Item Total with Tax
                Dim warehouse As String = row("warehouse").ToString()
                ' The quantity already credited by earlier returns. The "+" handler compares the
                ' sold qty in cell 4 against this cell 13.
                Dim returnedqty As Decimal = Val(row("return_qty").ToString())


                ' The order of these values is a contract. Other methods read cells by index: 0
                ' barcode, 4 sold qty, 5 rate, 6 disc type, 7 discount, 9 vat rate, 12 warehouse,
                ' 13 returned qty, 14 the "+" button and 15 itemId. The hidden sgst_rate, igst_rate
                ' and cess_rate columns follow and are read by name.
                DataGridView2.Rows.Add(barcode, product_name, batch, um, qty, rate, disctype, discamount, Amount, vat_per, vat_amt, total, warehouse, returnedqty, "+", itemIdValue, gstRate, igstRate, cessRate)


            Next

            ' These run in this order because grid_size needs the columns filled, and returnstatus
            ' compares against grid_net_tot_txt, which sales_return_total_amt fills first.
            grid_size()
            sales_return_total_amt()
            returnstatus()

        End If

    End Sub

    ''' <summary>
    ''' Loads the invoice header totals into the four total boxes. It reads Sales_invoice for either
    ''' formName, and these boxes later drive the discount proration and the return status.
    ''' </summary>
    Private Sub sales_return_total_amt()


        obj.gettable("SELECT [sub_total], [discount], [vat_cgst_amount], [net_amt] FROM [Sales_invoice] where voucher_no ='" & SqlText(origin_voucherNo) & "' and " + GetCompanyBranchFilter())

        If obj.dt.Rows.Count > 0 Then

            ' The columns are read by ordinal in the SELECT order: sub_total, discount,
            ' vat_cgst_amount, net_amt.
            grid_gross_tot_txt.Text = Format(Val(obj.dt.Rows(0)(0).ToString()), DecimalPoint)
            grid_disc_tot_txt.Text = Format(Val(obj.dt.Rows(0)(1).ToString()), DecimalPoint)
            grid_vat_tot_txt.Text = Format(Val(obj.dt.Rows(0)(2).ToString()), DecimalPoint)
            grid_net_tot_txt.Text = Format(Val(obj.dt.Rows(0)(3).ToString()), DecimalPoint)

        End If

    End Sub
    ''' <summary>
    ''' Shows whether the invoice has been returned fully or partly and locks the controls to match.
    ''' With no earlier return, the label is hidden and no control is disabled.
    ''' </summary>
    Private Sub returnstatus()

        obj.gettable("SELECT [net_amt] FROM [Sales_return] where originalInvoice_no ='" & SqlText(origin_voucherNo) & "' and " + GetCompanyBranchFilter())

        If obj.dt.Rows.Count > 0 Then

            ' Any existing return disables add_all_btn below, in both the full and the partial
            ' branch.
            ret_status.Visible = True

            ' The net amounts of all the invoice's returns are summed. Rounding happens before the
            ' compare. For example, 99.996 with "0.00" becomes 100.00 and counts as fully returned
            ' against a net of 100.00.
            Dim return_amt As Decimal = Format(Val(obj.dt.Compute("SUM(net_amt)", "").ToString()), DecimalPoint)
            ' Fully returned means the summed return net is at least the invoice net. In that case
            ' the whole grid is disabled so that no "+" can be clicked; a partial return leaves
            ' the per-item "+" usable.
            If return_amt >= Val(grid_net_tot_txt.Text) Then
                If language = "AR" Then

                    ret_status.Text = "تم إرجاعه بالكامل"
                Else


                    ret_status.Text = "Fully Returned"
                End If
                add_all_btn.Enabled = False
                DataGridView2.Enabled = False

            Else
                If language = "AR" Then

                    ret_status.Text = "تم إرجاعه جزئيًا"
                Else
                    ret_status.Text = "Partially Returned"
                End If

                add_all_btn.Enabled = False
            End If
        Else
            ret_status.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Sets fixed widths by column index, which follows the Rows.Add order in data(). Column 12
    ''' (warehouse) and columns 15 onward keep their designer widths.
    ''' </summary>
    Private Sub grid_size()

        Dim column0 As DataGridViewColumn = DataGridView2.Columns(0)
        Dim column1 As DataGridViewColumn = DataGridView2.Columns(1)
        Dim column2 As DataGridViewColumn = DataGridView2.Columns(2)
        Dim column3 As DataGridViewColumn = DataGridView2.Columns(3)
        Dim column4 As DataGridViewColumn = DataGridView2.Columns(4)
        Dim column5 As DataGridViewColumn = DataGridView2.Columns(5)
        Dim column6 As DataGridViewColumn = DataGridView2.Columns(6)
        Dim column7 As DataGridViewColumn = DataGridView2.Columns(7)
        Dim column8 As DataGridViewColumn = DataGridView2.Columns(8)
        Dim column9 As DataGridViewColumn = DataGridView2.Columns(9)
        Dim column10 As DataGridViewColumn = DataGridView2.Columns(10)
        Dim column11 As DataGridViewColumn = DataGridView2.Columns(11)

        Dim column13 As DataGridViewColumn = DataGridView2.Columns(13)
        Dim column14 As DataGridViewColumn = DataGridView2.Columns(14)

        column0.Width = 100
        column1.Width = 150
        column2.Width = 60
        column3.Width = 40
        column4.Width = 50
        column5.Width = 70
        column6.Width = 30
        column7.Width = 40
        column8.Width = 70
        column9.Width = 70
        column10.Width = 70
        column11.Width = 70
        column13.Width = 60
        column14.Width = 70

    End Sub

    ''' <summary>
    ''' Only column 14, the "+" button, does anything. Every click adds at most one unit of the
    ''' current row to the credit note.
    ''' </summary>
    Private Sub DataGridView2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick

        If e.ColumnIndex = 14 Then


            ' A Nothing value compares equal to "" under VB rules, so rows without a barcode are
            ' ignored.
            If DataGridView2.CurrentRow.Cells(0).Value <> "" Then


                ' The sold qty (cell 4) must exceed the returned qty (cell 13): 5 sold and 5
                ' returned gives "Qty Exceeded". Units already on the credit note are checked
                ' later, inside the insert methods.
                If DataGridView2.CurrentRow.Cells(4).Value > DataGridView2.CurrentRow.Cells(13).Value Then

                    If formName = "POS_Invoice" Then


                        insert_to_Credit_note_POS()

                    Else
                        insert_to_Credit_note_normal()

                    End If


                Else


                    If language = "AR" Then
                        MessageBox.Show("الكمية تجاوزت             !!")

                    Else
                        MessageBox.Show("Qty Exceeded")

                    End If

                    Exit Sub
                End If

            End If
        End If


    End Sub

    ''' <summary>
    ''' Adds one unit of the current row to voucherForm.DataGridView1, or increments the item's
    ''' existing row, within the remaining returnable quantity. It then refreshes the note's totals,
    ''' discount, client and origin.
    ''' </summary>
    Private Sub insert_to_Credit_note_normal()
        Try


            ' Check fro return quantity

            Dim isItemAdded As Boolean = False
            ' After the scan below, this holds the quantity the note would have after this click
            ' (1 + what is already there); 0 means the item is not on the note yet.
            Dim totalreturned_qty As Decimal = 0


            ' Takes the union of sold qty from every invoice line and returned qty from every
            ' return line, keyed by its original invoice, both filtered by company and branch on
            ' alias c. It then keeps only this invoice and barcode. Column 0 is sold minus
            ' returned: 5 sold with 2 returned gives 3.
            obj.gettable("select SUM(sales)-SUM([return_qty]),barcode,voucher_no 
            FROM (select qty as sales,0 as return_qty,D.barcode,a.voucher_no from sales_transaction A  
            inner join sales_invoice C on a.voucher_no=c.voucher_no 
            inner join product_master_quick_search D on A.itemid=D.itemid
            where " + GetCompanyBranchFilter("c") + " 
            union all select 0 as sales,qty as return_qty,D.barcode,c.originalInvoice_no from sales_transaction_return A  
            inner join sales_return C on a.voucher_no=c.voucher_no 
            inner join product_master_quick_search D on A.itemid=D.itemid
            where " + GetCompanyBranchFilter("c") + ") as abcd    
            where voucher_no= '" + SqlText(origin_voucherNo) + "' and  barcode= '" + SqlText(DataGridView2.CurrentRow.Cells(0).Value) + "' group by barcode,voucher_no ")

            Dim uniqueitem_qty As Decimal
            Dim newQty As Decimal
            ' With no row, uniqueitem_qty and newQty keep their default 0.
            If obj.dt.Rows.Count > 0 Then
                uniqueitem_qty = Val(obj.dt.Rows(0)(0).ToString())
                newQty = 1

                ' Matches by itemId. If several rows match, the last one sets totalreturned_qty.
                For Each row As DataGridViewRow In voucherForm.DataGridView1.Rows
                    If row.Cells("itemId").Value IsNot Nothing AndAlso row.Cells("itemId").Value.ToString() = DataGridView2.CurrentRow.Cells("itemId").Value.ToString() Then
                        isItemAdded = True
                        totalreturned_qty = 1 + Val(row.Cells("Qty").Value)
                    End If
                Next

            Else

            End If

            ' An item not yet on the note asks for one unit.
            If totalreturned_qty = 0 Then
                totalreturned_qty = Val(1) * newQty
            End If

            ' With 3 remaining and 2 already on the note, 3 ≥ 3 passes; with 3 on the note, 4 > 3
            ' gives "Qty Exceeded".
            If Val(uniqueitem_qty) >= totalreturned_qty Then
                Dim qty As Decimal


                ' Will loop again and manipulate like adding up quantity etc.....

                For Each row As DataGridViewRow In voucherForm.DataGridView1.Rows
                    ' The second pass does the actual increment on every note row with the same
                    ' itemId.
                    If row.Cells("itemId").Value IsNot Nothing AndAlso row.Cells("itemId").Value.ToString() = DataGridView2.CurrentRow.Cells("itemId").Value.ToString() Then
                        isItemAdded = True

                        ' A second cap, the sold qty of this invoice line, applies besides the
                        ' database remainder checked above.
                        If Val(row.Cells("Qty").Value) < Val(DataGridView2.CurrentRow.Cells(4).Value) Then
                            qty = Val(row.Cells("Qty").Value) + 1
                            row.Cells("Qty").Value = qty
                            Dim price As Decimal = Convert.ToDecimal(row.Cells("Price").Value)
                            Dim disctype As String = row.Cells("disctype").Value.ToString()
                            Dim itemDisc As Decimal = Val(row.Cells("Discount").Value)
                            ' A fixed Discount cell holds the whole row's discount, so it grows by
                            ' one unit's share of the sold line's discount, as the new row took it.
                            If disctype <> "%" Then
                                ' For example, a sold line with discount 20 on 4 units adds 5 to
                                ' the row's Discount on each click.
                                itemDisc += DataGridView2.CurrentRow.Cells(7).Value / DataGridView2.CurrentRow.Cells(4).Value
                                row.Cells("Discount").Value = Format(itemDisc, "")
                            End If

                            Dim amt As Decimal
                            ' The row amount is recomputed from scratch. For example, qty 2, price
                            ' 50 and discount 10 give 90. For "%" rows the Discount cell is used
                            ' as it stands.
                            amt = (qty * price) - itemDisc
                            row.Cells("Amount").Value = Format(Val(amt), DecimalPoint)

                            Dim vat_per As Decimal = Val(row.Cells("vat_cgst_rate").Value)
                            Dim sgst As Decimal = Val(row.Cells("sgst_rate").Value)
                            Dim igst As Decimal = Val(row.Cells("igstrate").Value)
                            Dim cess As Decimal = Val(row.Cells("cessRate").Value)

                            Dim totalGstRate As Decimal = vat_per + sgst + igst + cess

                            ' Either the note's checkbox or this form's flag switches to inclusive
                            ' math. Each tax is then extracted as amt × rate / (100 + total rate),
                            ' so 118 with 18% VAT alone gives 18.00, and Item_total stays 118.
                            If voucherForm.inclusiveTaxPrice_checkbox.Checked OrElse inclusiveTaxPrice Then

                                Dim cgstAmt As Decimal = If(totalGstRate > 0, (amt * vat_per) / (100 + totalGstRate), 0D)
                                Dim sgstAmt As Decimal = If(totalGstRate > 0, (amt * sgst) / (100 + totalGstRate), 0D)
                                Dim igstAmt As Decimal = If(totalGstRate > 0, (amt * igst) / (100 + totalGstRate), 0D)
                                Dim cessAmt As Decimal = If(totalGstRate > 0, (amt * cess) / (100 + totalGstRate), 0D)

                                row.Cells("vat_cgst_amount").Value = Format(Val(cgstAmt), DecimalPoint)
                                row.Cells("sgstAmt").Value = Format(Val(sgstAmt), DecimalPoint)
                                row.Cells("IgstAmt").Value = Format(Val(igstAmt), DecimalPoint)
                                row.Cells("cessAmt").Value = Format(Val(cessAmt), DecimalPoint)

                                row.Cells("Item_total").Value = Format(amt, DecimalPoint)

                            Else

                                ' Exclusive math adds each tax on top: amt 100 with 5% VAT and 5%
                                ' SGST gives 5 + 5, so Item_total is 110.
                                Dim cgstAmt As Decimal = (amt * vat_per) / 100D
                                Dim sgstAmt As Decimal = (amt * sgst) / 100D
                                Dim igstAmt As Decimal = (amt * igst) / 100D
                                Dim cessAmt As Decimal = (amt * cess) / 100D

                                row.Cells("vat_cgst_amount").Value = Format(Val(cgstAmt), DecimalPoint)
                                row.Cells("sgstAmt").Value = Format(Val(sgstAmt), DecimalPoint)
                                row.Cells("IgstAmt").Value = Format(Val(igstAmt), DecimalPoint)
                                row.Cells("cessAmt").Value = Format(Val(cessAmt), DecimalPoint)


                                Dim grandTotal As Decimal = amt + cgstAmt + sgstAmt + igstAmt + cessAmt
                                row.Cells("Item_total").Value = Format(grandTotal, DecimalPoint)
                            End If

                        Else
                            If language = "AR" Then
                                MessageBox.Show("الكمية تجاوزت             !!")

                            Else
                                MessageBox.Show("Qty Exceeded")

                            End If
                        End If
                    End If
                Next

                ' An item found on the note was handled by the loop above. Otherwise a new row is
                ' appended, which also covers an empty note grid.
                If voucherForm.DataGridView1.Rows.Count > 0 AndAlso isItemAdded Then

                Else

                    Dim amount_before_vat As Decimal
                    Dim total As Decimal
                    Dim item_discount As Decimal
                    ' Starts from the displayed rate in cell 5, which is already grossed up when
                    ' inclusiveTaxPrice is set.
                    amount_before_vat = DataGridView2.CurrentRow.Cells(5).Value

                    ' "%": the per-unit discount is rate × percent / 100, so 200 at 10 gives 20,
                    ' and total keeps the percent itself. Fixed: the per-unit share is the line
                    ' discount over the sold qty, so 30 over 3 gives 10.
                    If DataGridView2.CurrentRow.Cells(6).Value = "%" Then
                        item_discount = Val(DataGridView2.CurrentRow.Cells(5).Value * DataGridView2.CurrentRow.Cells(7).Value / 100) * 1
                        total = DataGridView2.CurrentRow.Cells(7).Value
                    Else
                        total = DataGridView2.CurrentRow.Cells(7).Value / DataGridView2.CurrentRow.Cells(4).Value
                        item_discount = total
                    End If

                    ' The net unit amount, for example 200 − 20 = 180.
                    amount_before_vat = amount_before_vat - item_discount

                    Dim vat_per As Decimal = Val(DataGridView2.CurrentRow.Cells(9).Value)
                    Dim sgstRate As Decimal = If(DataGridView2.Columns.Contains("sgst_rate"), Val(DataGridView2.CurrentRow.Cells("sgst_rate").Value), 0)
                    Dim igstRate As Decimal = If(DataGridView2.Columns.Contains("igst_rate"), Val(DataGridView2.CurrentRow.Cells("igst_rate").Value), 0)
                    Dim cessRate_val As Decimal = If(DataGridView2.Columns.Contains("cess_rate"), Val(DataGridView2.CurrentRow.Cells("cess_rate").Value), 0)

                    Dim totalRate As Decimal = vat_per + sgstRate + igstRate + cessRate_val

                    Dim total_vat_amount As Decimal
                    Dim total_amount As Decimal
                    If voucherForm.inclusiveTaxPrice_checkbox.Checked OrElse inclusiveTaxPrice Then
                        ' Only the VAT part is extracted, over a divisor that includes all the
                        ' rates: 180 with 9% VAT and 9% SGST gives 180 × 9 / 118 ≈ 13.73, and the
                        ' total stays 180.
                        total_vat_amount = If(totalRate > 0, (amount_before_vat * vat_per) / (100 + totalRate), 0D)
                        total_amount = amount_before_vat

                    Else

                        ' Exclusive: only vat_per is added, so 180 at 5% gives 9 and a total of
                        ' 189.
                        total_vat_amount = (amount_before_vat * vat_per) / 100
                        total_amount = amount_before_vat + total_vat_amount
                    End If

                    ' Positions in Rows.Add below must follow voucherForm.DataGridView1's column
                    ' order: the barcode goes first and the item id into its itemId column.
                    Dim itemIdValue As String = DataGridView2.CurrentRow.Cells("itemId").Value.ToString()
                    Dim itemBarcode As String = DataGridView2.CurrentRow.Cells(0).Value.ToString()
                    Dim Product_name As String = DataGridView2.CurrentRow.Cells(1).Value.ToString()
                    Dim product_name_AR As String = "" ' Assuming not present in this grid
                    Dim Expirydate As String = DataGridView2.CurrentRow.Cells(2).Value.ToString()
                    Dim category As String = "" ' Assuming not present in this grid
                    Dim brand As String = "" ' Assuming not present in this grid
                    Dim um As String = DataGridView2.CurrentRow.Cells(3).Value.ToString()
                    Dim qty_val As Decimal = Val(DataGridView2.CurrentRow.Cells(5).Value)
                    Dim price As String = DataGridView2.CurrentRow.Cells(6).Value.ToString()
                    Dim itemdiscount As Decimal = total
                    Dim warehouse As String = DataGridView2.CurrentRow.Cells(12).Value.ToString()
                    Dim addition_field As String = ""
                    ' The row count before the add, stored in the new row's index slot.
                    Dim rowIndex As Integer = voucherForm.DataGridView1.Rows.Count

                    ' The cells are: quantity 1, then qty_val (the rate from cell 5), price (the
                    ' disc type from cell 6), the discount, the net amount and VAT. The SGST, IGST
                    ' and cess rates follow with amounts of 0, then the total, itemId, warehouse,
                    ' an empty field, rowIndex and "X".
                    voucherForm.DataGridView1.Rows.Add(
                    itemBarcode,
                    Product_name,
                    product_name_AR,
                    Expirydate,
                    category,
                    brand,
                    um,
                    1,
                    Format(qty_val, ""),
                    price,
                    Format(itemdiscount, ""),
                    Format(Val(amount_before_vat), DecimalPoint),
                    vat_per,
                    Format(Val(total_vat_amount), DecimalPoint),
                    sgstRate,
                    0,
                    igstRate,
                    0,
                    cessRate_val,
                    0,
                    Format(Val(total_amount), DecimalPoint),
                    itemIdValue,
                    warehouse,
                    addition_field, rowIndex, "X")

                End If

                ' netamount runs first, so SubTotal_txt is current for the compare below.
                voucherForm.netamount()
                ' When the note's subtotal equals this invoice's gross, the invoice discount is
                ' copied whole. Otherwise it is prorated per click as discount / gross × rate:
                ' gross 1000, discount 50 and rate 200 add 10, so two clicks give 20.000.
                If Val(grid_gross_tot_txt.Text) = Val(voucherForm.SubTotal_txt.Text) Then

                    voucherForm.disc_from_gross_txt.Text = Val(grid_disc_tot_txt.Text)
                Else
                    discountotal += (Val(grid_disc_tot_txt.Text) / Val(grid_gross_tot_txt.Text)) * DataGridView2.CurrentRow.Cells(5).Value
                    voucherForm.disc_from_gross_txt.Text = Format(Val(discountotal), "0.000")
                End If
                ' The item count is the note grid's row count.
                voucherForm.item_count.Text = voucherForm.DataGridView1.RowCount

                ' Populate client from the return form
                If Not String.IsNullOrEmpty(client_name_txt.Text) Then

                    ' The client name is copied, and SelectedValue is set only when the combo box
                    ' is data-bound.
                    voucherForm.client_combobox.Text = client_name_txt.Text

                    If voucherForm.client_combobox.DataSource IsNot Nothing Then
                        voucherForm.client_combobox.SelectedValue = client_name_txt.Text
                    End If
                End If

                ' Also set the ID
                If Not String.IsNullOrEmpty(clientidTxt.Text) Then
                    voucherForm.clientIdTxt.Text = clientidTxt.Text
                End If

                If Not String.IsNullOrEmpty(origin_voucherNo) Then
                    ' Records which invoice this credit note returns.
                    voucherForm.origin_invoice_no.Text = origin_voucherNo
                End If

            Else

                If language = "AR" Then
                    MessageBox.Show("الكمية تجاوزت             !!")

                Else
                    MessageBox.Show("Qty Exceeded")

                End If
            End If

        Catch ex As Exception
            ' Any exception is reported in a message box. Changes already written to the note grid
            ' before the failure stay.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try

    End Sub

    ''' <summary>
    ''' The POS counterpart of insert_to_Credit_note_normal, working on sales_invoice_POS. The first
    ''' scan matches by barcode and warehouse, the increment matches by barcode alone, and the row's
    ''' Amount grows by one unit instead of being recomputed.
    ''' </summary>
    Private Sub insert_to_Credit_note_POS()
        Try

            ' Check fro return quantity

            Dim isItemAdded As Boolean = False

            Dim totalreturned_qty As Decimal = 0



            ' This is the same sold-minus-returned query as in the normal path, with the barcode
            ' taken from cell 0.
            obj.gettable("select SUM(sales)-SUM([return_qty]),barcode,voucher_no FROM (select qty as sales,0 as return_qty,D.barcode,a.voucher_no from sales_transaction A inner join sales_invoice C on a.voucher_no=c.voucher_no inner join product_master_quick_search D on A.itemid=D.itemid where " + GetCompanyBranchFilter("c") + " union all select 0 as sales,qty as return_qty,D.barcode,c.originalInvoice_no from sales_transaction_return A inner join sales_return C on a.voucher_no=c.voucher_no inner join product_master_quick_search D on A.itemid=D.itemid where " + GetCompanyBranchFilter("c") + ") as abcd where voucher_no= '" + SqlText(origin_voucherNo) + "' and barcode= '" + SqlText(DataGridView2.CurrentRow.Cells(0).Value) + "' group by barcode,voucher_no ")

            Dim uniqueitem_qty As Decimal
            Dim newQty As Decimal
            If obj.dt.Rows.Count > 0 Then
                uniqueitem_qty = Val(obj.dt.Rows(0)(0).ToString())
                newQty = 1

                For Each row As DataGridViewRow In sales_invoice_POS.DataGridView1.Rows
                    ' Both the barcode and the warehouse (cell 12) must match for the item to
                    ' count as already on the note.
                    If row.Cells("barcode").Value IsNot Nothing AndAlso row.Cells("barcode").Value.ToString() = DataGridView2.CurrentRow.Cells(0).Value.ToString() AndAlso row.Cells("warehouse").Value IsNot Nothing AndAlso row.Cells("warehouse").Value.ToString() = DataGridView2.CurrentRow.Cells(12).Value.ToString() Then
                        isItemAdded = True
                        totalreturned_qty = 1 + Val(row.Cells("Qty").Value)
                    End If
                Next

            Else

            End If

            If totalreturned_qty = 0 Then
                totalreturned_qty = Val(1) * newQty
            End If

            If Val(uniqueitem_qty) >= totalreturned_qty Then
                Dim item_discount As Decimal
                Dim total_item_discount As Decimal
                Dim amount_before_vat As Decimal
                Dim vat_amt As Decimal

                For Each row As DataGridViewRow In sales_invoice_POS.DataGridView1.Rows
                    ' This pass matches on barcode only, so rows for another warehouse are also
                    ' incremented.
                    If row.Cells("barcode").Value IsNot Nothing AndAlso row.Cells("barcode").Value.ToString() = DataGridView2.CurrentRow.Cells(0).Value.ToString() Then
                        isItemAdded = True

                        If Val(row.Cells("Qty").Value) < Val(DataGridView2.CurrentRow.Cells(4).Value) Then
                            row.Cells("Qty").Value = Val(row.Cells("Qty").Value) + 1
                            ' The per-unit net amount starts from the displayed rate in cell 5.
                            amount_before_vat = DataGridView2.CurrentRow.Cells(5).Value

                            If DataGridView2.CurrentRow.Cells(6).Value = "%" Then
                                item_discount = Val(DataGridView2.CurrentRow.Cells(5).Value * DataGridView2.CurrentRow.Cells(7).Value / 100) * 1
                                total_item_discount = DataGridView2.CurrentRow.Cells(7).Value
                            Else
                                total_item_discount = DataGridView2.CurrentRow.Cells(7).Value / DataGridView2.CurrentRow.Cells(4).Value
                                item_discount = total_item_discount
                                ' A fixed discount grows by one unit's share, rounded to three
                                ' decimals. A "%" discount leaves the cell unchanged.
                                row.Cells("Discount").Value = Format(Val(row.Cells("Discount").Value) + total_item_discount, "0.000")
                            End If

                            amount_before_vat = amount_before_vat - item_discount
                            ' Amount is accumulated: 90 plus a unit net of 45 gives 135.000.
                            row.Cells("Amount").Value = Format(Val(row.Cells("Amount").Value) + amount_before_vat, "0.000")

                            ' With tax_status "Item_Incl_tax", VAT is extracted from Amount using
                            ' the VAT rate alone (118 at 18% gives 18.000) and Item_total equals
                            ' Amount. Otherwise VAT is added on top.
                            If sales_invoice_POS.tax_status = "Item_Incl_tax" Then
                                row.Cells("vat_cgst_amount").Value = Format(Val(row.Cells("Amount").Value) * Val(row.Cells("vat_cgst_rate").Value) / (100 + Val(row.Cells("vat_cgst_rate").Value)), "0.000")
                                row.Cells("Item_total").Value = Format(Val(row.Cells("Amount").Value), "0.00")
                            Else
                                vat_amt = Val(row.Cells("Amount").Value) * Val(row.Cells("vat_cgst_rate").Value) / 100
                                row.Cells("vat_cgst_amount").Value = vat_amt
                                row.Cells("Item_total").Value = Format(Val(row.Cells("Amount").Value + row.Cells("vat_cgst_amount").Value), "0.00")
                            End If

                        Else
                            If language = "AR" Then
                                MessageBox.Show("الكمية تجاوزت             !!")

                            Else
                                MessageBox.Show("Qty Exceeded")

                            End If
                        End If
                    End If
                Next

                If sales_invoice_POS.DataGridView1.Rows.Count > 0 AndAlso isItemAdded Then

                Else
                    ' The new-row path uses the same per-unit figures, since the item was not
                    ' found on the POS grid.
                    amount_before_vat = DataGridView2.CurrentRow.Cells(5).Value

                    If DataGridView2.CurrentRow.Cells(6).Value = "%" Then
                        item_discount = Val(DataGridView2.CurrentRow.Cells(5).Value * DataGridView2.CurrentRow.Cells(7).Value / 100) * 1
                        total_item_discount = DataGridView2.CurrentRow.Cells(7).Value
                    Else
                        total_item_discount = DataGridView2.CurrentRow.Cells(7).Value / DataGridView2.CurrentRow.Cells(4).Value
                        item_discount = total_item_discount
                    End If

                    amount_before_vat = amount_before_vat - item_discount

                    If sales_invoice_POS.tax_status = "Item_Incl_tax" Then

                        ' Assigning Format's string to the Decimal keeps VAT rounded to three
                        ' decimals, while the total is rounded to two.
                        vat_amt = Format(Val(amount_before_vat) * Val(DataGridView2.CurrentRow.Cells(9).Value) / (100 + Val(DataGridView2.CurrentRow.Cells(9).Value)), "0.000")
                        Dim total As Decimal = Format(Val(amount_before_vat), "0.00")
                        ' The POS row layout mirrors the normal one but adds the product name
                        ' again, the row count and "X", plus a trailing copy of the cell 5 rate.
                        ' The SGST, IGST and cess rates are read by column name with 0 amounts.
                        sales_invoice_POS.DataGridView1.Rows.Add(DataGridView2.CurrentRow.Cells(0).Value, DataGridView2.CurrentRow.Cells(1).Value, "", DataGridView2.CurrentRow.Cells(2).Value, "", "", DataGridView2.CurrentRow.Cells(3).Value, 1, DataGridView2.CurrentRow.Cells(5).Value, DataGridView2.CurrentRow.Cells(6).Value, total_item_discount, amount_before_vat, DataGridView2.CurrentRow.Cells(9).Value, vat_amt, DataGridView2.CurrentRow.Cells("sgst_rate").Value, 0, DataGridView2.CurrentRow.Cells("igst_rate").Value, 0, DataGridView2.CurrentRow.Cells("cess_rate").Value, 0, total, DataGridView2.CurrentRow.Cells(15).Value, DataGridView2.CurrentRow.Cells(12).Value, DataGridView2.CurrentRow.Cells(1).Value, sales_invoice_POS.DataGridView1.Rows.Count, "X", DataGridView2.CurrentRow.Cells(5).Value)

                    Else
                        vat_amt = Val(amount_before_vat) * Val(DataGridView2.CurrentRow.Cells(9).Value) / 100
                        Dim total As Decimal = Format(Val(amount_before_vat + vat_amt), "0.00")
                        sales_invoice_POS.DataGridView1.Rows.Add(DataGridView2.CurrentRow.Cells(0).Value, DataGridView2.CurrentRow.Cells(1).Value, "", DataGridView2.CurrentRow.Cells(2).Value, "", "", DataGridView2.CurrentRow.Cells(3).Value, 1, DataGridView2.CurrentRow.Cells(5).Value, DataGridView2.CurrentRow.Cells(6).Value, total_item_discount, amount_before_vat, DataGridView2.CurrentRow.Cells(9).Value, vat_amt, DataGridView2.CurrentRow.Cells("sgst_rate").Value, 0, DataGridView2.CurrentRow.Cells("igst_rate").Value, 0, DataGridView2.CurrentRow.Cells("cess_rate").Value, 0, total, DataGridView2.CurrentRow.Cells(15).Value, DataGridView2.CurrentRow.Cells(12).Value, DataGridView2.CurrentRow.Cells(1).Value, sales_invoice_POS.DataGridView1.Rows.Count, "X", DataGridView2.CurrentRow.Cells(5).Value)
                    End If
                End If

                ' The POS note is recomputed before its subtotal is compared, and the discount is
                ' prorated exactly as in the normal path. Unlike that path, no client is copied
                ' here.
                sales_invoice_POS.netamount()
                If Val(grid_gross_tot_txt.Text) = Val(sales_invoice_POS.SubTotal_txt.Text) Then

                    sales_invoice_POS.disc_from_gross_txt.Text = Val(grid_disc_tot_txt.Text)
                Else
                    discountotal += (Val(grid_disc_tot_txt.Text) / Val(grid_gross_tot_txt.Text)) * DataGridView2.CurrentRow.Cells(5).Value
                    sales_invoice_POS.disc_from_gross_txt.Text = Format(Val(discountotal), "0.000")

                End If
                sales_invoice_POS.item_count.Text = sales_invoice_POS.DataGridView1.RowCount
                If Not String.IsNullOrEmpty(origin_voucherNo) Then
                    sales_invoice_POS.origin_invoice_no.Text = origin_voucherNo
                End If

            Else

                If language = "AR" Then
                    MessageBox.Show("الكمية تجاوزت             !!")

                Else
                    MessageBox.Show("Qty Exceeded")

                End If
            End If


        Catch ex As Exception
            ' Errors are reported the same way as in the normal path, and any grid edits made so
            ' far stay.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try

    End Sub


    '--------------------Only Return Form-------------------------


    Private Sub insertDatatocreditNote()
        ' Sets Order_Parent_voucher to "Sales Return" before DATA_FETCH("return", …) loads the
        ' invoice into the target form, then stamps the origin number and closes this form. The
        ' POS and normal branches differ only in the target form.
        If formName = "POS_Invoice" Then

            Dim originVoucherNo As String
            originVoucherNo = origin_voucherNo
            sales_invoice_POS.Order_Parent_voucher = "Sales Return"
            sales_invoice_POS.DATA_FETCH("return", originVoucherNo)
            sales_invoice_POS.origin_invoice_no.Text = originVoucherNo

            Me.Close()

        Else


            Dim originVoucherNo As String
            originVoucherNo = origin_voucherNo
            voucherForm.Order_Parent_voucher = "Sales Return"
            voucherForm.DATA_FETCH("return", originVoucherNo)
            voucherForm.origin_invoice_no.Text = originVoucherNo
            Me.Close()

        End If


    End Sub
    ''' <summary>
    ''' returnstatus disables this button once any return exists for the invoice.
    ''' </summary>
    Private Sub add_all_btn_Click(sender As Object, e As EventArgs) Handles add_all_btn.Click



        insertDatatocreditNote()

    End Sub

    ''' <summary>
    ''' Closes the form without further changes; rows already pushed to the target grid stay there.
    ''' </summary>
    Private Sub OK_Click(sender As Object, e As EventArgs) Handles OK.Click

        Me.Close()

    End Sub

    ' Client autocomplete related methods
    Private Sub LoadClientAutoComplete()
        ' Load all clients for autocomplete
        Try
            ' Fills client_name_txt's suggestions with ledger names whose status is 1, in the
            ' dialect of the selected server. Any failure is swallowed, leaving the box without
            ' suggestions.
            Dim query As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then

                query = "SELECT [ledger_name], [ledger_name_ar] FROM [account_ledger] WHERE status = 1 AND " + GetCompanyBranchFilter()
            Else
                query = "SELECT ledger_name, ledger_name_ar FROM public.account_ledger WHERE status = 1 AND " + GetCompanyBranchFilter()
            End If

            ' A local Class1 shadows the field obj, so this lookup does not replace the field's
            ' dt.
            Dim obj As New Class1
            obj.gettable(query)

            ' Create autocomplete source collection
            Dim acsc As New AutoCompleteStringCollection()

            ' Add both English and Arabic client names to the autocomplete source
            For Each row As System.Data.DataRow In obj.dt.Rows

                ' Add Arabic name if available and language is AR
                If language = "AR" AndAlso
                   Not IsDBNull(row("ledger_name_ar")) AndAlso
                   Not String.IsNullOrWhiteSpace(row("ledger_name_ar").ToString()) Then
                    ' With "AR", the Arabic name is added before the English one, so typing either
                    ' name finds a match. Duplicate names are not removed.
                    acsc.Add(row("ledger_name_ar").ToString())
                End If

                ' Always add English name as well
                If Not IsDBNull(row("ledger_name")) AndAlso
                   Not String.IsNullOrWhiteSpace(row("ledger_name").ToString()) Then
                    acsc.Add(row("ledger_name").ToString())
                End If
            Next

            ' Set the autocomplete source
            client_name_txt.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            ' CustomSource makes the box suggest only from the collection built above.
            client_name_txt.AutoCompleteSource = AutoCompleteSource.CustomSource
            client_name_txt.AutoCompleteCustomSource = acsc

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Set while one client handler writes the other box, so that the other TextChanged returns at
    ''' once instead of looking the client up again and writing back.
    ''' </summary>
    Private isUpdatingClient As Boolean = False

    ''' <summary>
    ''' Resolves a typed or loaded client id to its ledger name in the session language. data() also
    ''' triggers it when it sets the invoice's client id.
    ''' </summary>
    Private Sub clientidTxt_TextChanged(sender As Object, e As EventArgs) Handles clientidTxt.TextChanged
        ' Prevent recursive updates
        If isUpdatingClient Then Exit Sub

        Try
            Dim clientId As String = clientidTxt.Text.Trim()

            ' Clear name if ID is empty
            If String.IsNullOrEmpty(clientId) Then
                isUpdatingClient = True
                client_name_txt.Text = ""
                isUpdatingClient = False
                Exit Sub
            End If

            ' Lookup client by ID
            Dim query As String
            ' On the default server the id is quoted with its quotes doubled; otherwise it goes
            ' through Val, so "12a" becomes 12.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                query = "SELECT [ledger_name], [ledger_name_ar] FROM [account_ledger] WHERE status = 1 AND id = '" + clientId.Replace("'", "''") + "' AND " + GetCompanyBranchFilter()
            Else
                query = "SELECT ledger_name, ledger_name_ar FROM public.account_ledger WHERE status = 1 AND id = '" + Val(clientId).ToString() + "' AND " + GetCompanyBranchFilter()
            End If

            Dim obj As New Class1
            obj.gettable(query)

            ' Set the name based on ID and current language
            isUpdatingClient = True
            ' The flag wraps the write into client_name_txt and is also cleared in Catch, so a
            ' failed query cannot leave both handlers muted.
            If obj.dt.Rows.Count > 0 Then
                ' Show name in current language
                If language = "AR" AndAlso
                   Not IsDBNull(obj.dt.Rows(0)("ledger_name_ar")) AndAlso
                   Not String.IsNullOrEmpty(obj.dt.Rows(0)("ledger_name_ar").ToString()) Then
                    ' The Arabic name is used only when the language is "AR" and the name is
                    ' non-empty; otherwise the English ledger_name is shown.
                    client_name_txt.Text = obj.dt.Rows(0)("ledger_name_ar").ToString()
                Else
                    client_name_txt.Text = obj.dt.Rows(0)("ledger_name").ToString()
                End If
            Else
                ' An unknown id clears the name.
                client_name_txt.Text = ""
            End If
            isUpdatingClient = False

        Catch ex As Exception
            isUpdatingClient = False
        End Try
    End Sub

    ''' <summary>
    ''' Resolves a typed or picked client name, English or Arabic, back to its ledger id.
    ''' </summary>
    Private Sub client_name_txt_TextChanged(sender As Object, e As EventArgs) Handles client_name_txt.TextChanged
        ' Prevent recursive updates
        If isUpdatingClient Then Exit Sub

        Try
            Dim clientName As String = client_name_txt.Text.Trim()

            ' Clear the ID field if name is empty
            If String.IsNullOrEmpty(clientName) Then
                isUpdatingClient = True
                clientidTxt.Text = ""
                isUpdatingClient = False
                Exit Sub
            End If

            ' Lookup client by name
            Dim query As String
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' The N prefix marks Unicode literals on the default server so that Arabic names
                ' compare correctly.
                query = "SELECT [id] FROM [account_ledger] WHERE status = 1 AND ([ledger_name] = N'" + clientName.Replace("'", "''") + "' OR [ledger_name_ar] = N'" + clientName.Replace("'", "''") + "') AND " + GetCompanyBranchFilter()
            Else
                query = "SELECT id FROM public.account_ledger WHERE status = 1 AND (ledger_name = '" + clientName.Replace("'", "''") + "' OR ledger_name_ar = '" + clientName.Replace("'", "''") + "') AND " + GetCompanyBranchFilter()
            End If

            Dim obj As New Class1
            obj.gettable(query)

            ' Set the ID if client is found
            isUpdatingClient = True
            ' The first matching ledger's id is used. Unlike the id handler, an unknown name
            ' leaves the id box unchanged.
            If obj.dt.Rows.Count > 0 Then
                clientidTxt.Text = obj.dt.Rows(0)("id").ToString()
            End If
            isUpdatingClient = False

        Catch ex As Exception
            isUpdatingClient = False
        End Try
    End Sub

    ''' <summary>
    ''' Only digits and control keys such as Backspace reach the id box from the keyboard.
    ''' </summary>
    Private Sub clientidTxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles clientidTxt.KeyPress
        ' Allow only numbers
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub


End Class
