Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Web.UI
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Guna.UI.WinForms
Imports System.Security.Cryptography.X509Certificates
Imports BarcodeLib
Imports MessagingToolkit.Barcode
Imports MessagingToolkit.Drawing
Imports MessagingToolkit.QRCode.Codec
Imports System.Web.UI.WebControls
Imports System.Globalization.CultureInfo
Imports Newtonsoft.Json
Imports System.Web
Imports System.Security.Cryptography

Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Totals the voucher grid into subtotal, per-tax amounts and net, then rounds the payable
    ''' amount and keeps the Arabic amount-in-words and the paid balance in step with it, and loads
    ''' one product row for a scanned barcode or item. netamount fills the summary text boxes;
    ''' writing Netamttxt fires round_off through its TextChanged handler, which sets net_amt_label
    ''' and then amountinarabic. Freight and return boxes also rerun round_off, and the balance is
    ''' read from net_amt_label. data_fetch_barcode and openbarcode leave their result in obj.dt,
    ''' which is emptied when a stock check rejects the item. Handlers gated on isLoadingData stay
    ''' idle while that flag is set, so totals are not recomputed while a voucher is being filled.
    ''' </summary>
    Sub netamount()

        Dim count_qty As Double
        Dim count_lines As Decimal
        Dim total, sales_price, discount, qty As Decimal
        Dim disc_type As String
        Dim taxable_total_val As Decimal = 0
        Dim nontaxable_total_val As Decimal = 0

        Dim cgstval As Decimal = 0
        Dim sgstval As Decimal = 0
        Dim igstval As Decimal = 0
        Dim cessval As Decimal = 0

        ' Each row adds its after-discount, before-tax amount to the taxable or non-taxable total
        ' and its four taxes to running sums; the boxes are written only after the loop.
        For i As Integer = 0 To DataGridView1.RowCount - 1

            qty = Val(DataGridView1.Item("Qty", i).Value)
            sales_price = Val(DataGridView1.Item("Price", i).Value)
            disc_type = Convert.ToString(DataGridView1.Item("disctype", i).Value)
            discount = Val(DataGridView1.Item("Discount", i).Value)

            Dim disc_amt As Decimal = 0
            ' A "%" discount is a percentage of the line value, e.g. qty 2, price 50, discount 10
            ' gives 10.00; any other type is taken as a flat amount for the whole line.
            If disc_type = "%" Then
                disc_amt = (qty * sales_price * discount) / 100
            Else
                disc_amt = discount
            End If

            Dim net_amt As Decimal
            net_amt = Val(qty * sales_price) - disc_amt

            Dim cgst_rate As Decimal = Val(DataGridView1.Item("vat_cgst_rate", i).Value)
            Dim sgst_rate As Decimal = Val(DataGridView1.Item("sgst_rate", i).Value)
            Dim igst_rate As Decimal = Val(DataGridView1.Item("igstrate", i).Value)
            Dim cess_rate As Decimal = Val(DataGridView1.Item("cessRate", i).Value)

            ''inc or ex calculation
            If inclusiveTaxPrice_checkbox.Checked Then
                Dim total_tax_rate As Decimal = cgst_rate + sgst_rate + igst_rate + cess_rate
                Dim measure As Decimal = 1 + (total_tax_rate / 100)
                Dim amt_before_tax As Decimal = net_amt / measure
                cgstval += (amt_before_tax * cgst_rate) / 100
                sgstval += (amt_before_tax * sgst_rate) / 100
                igstval += (amt_before_tax * igst_rate) / 100
                cessval += (amt_before_tax * cess_rate) / 100
                net_amt = amt_before_tax
            Else
                ' Exclusive prices already are before tax, so the tax is charged on top: a 200
                ' line at CGST 9 adds 18.00.
                cgstval += (net_amt * cgst_rate) / 100
                sgstval += (net_amt * sgst_rate) / 100
                igstval += (net_amt * igst_rate) / 100
                cessval += (net_amt * cess_rate) / 100
            End If


            ''Adding Taxable Data Into getter
            If cgst_rate > 0 Then
                taxable_total_val = taxable_total_val + net_amt
            ElseIf cgst_rate = 0 Then
                nontaxable_total_val = nontaxable_total_val + net_amt
            End If

            total = total + DataGridView1.Item("Qty", i).Value

            count_qty = total
            If Not DataGridView1.Item("Barcode", i).Value = "" Then
                count_lines = count_lines + 1
            End If

        Next
        ''added taxable non taxable data
        Me.taxable_total_val = taxable_total_val
        Me.nontaxable_total_val = nontaxable_total_val

        Dim subtotal As Double
        ' The sum is formatted with DecimalPoint and read back, so subtotal is already rounded to
        ' the display precision.
        subtotal = Format(Val(taxable_total_val + nontaxable_total_val), DecimalPoint)

        SubTotal_txt.Text = Format(Val(subtotal), DecimalPoint)
        gross_amt_2.Text = Format(Val(subtotal), DecimalPoint)
        item_count.Text = count_qty
        total_item.Text = DataGridView1.RowCount - 1

        ' vattext holds the VAT/CGST part only: the other three taxes have boxes (and saved
        ' columns) of their own, and the net amount takes all four.
        Dim tax_share As Decimal = 1
        ' With no promotion both discount boxes are reset to zero and CGST is shown unscaled;
        ' tax_share stays 1 for the other three taxes.
        If Not Val(promotions) > 0 Then
            disc_from_gross_txt.Text = "0.00"
            disc_from_net_txt.Text = "0.00"
            vattext.Text = Format(Val(cgstval), DecimalPoint)
        Else
            ' The promotion is a percentage of the subtotal: subtotal 200 at 10 gives a 20
            ' discount, gross 180, and a tax_share of 0.9 that turns CGST 18.00 into 16.20.
            disc_from_gross_txt.Text = (Val(SubTotal_txt.Text) * promotions) / 100
            gross_amt_2.Text = Format(Val(subtotal) - Val(disc_from_gross_txt.Text), DecimalPoint)
            ' The promotion takes the same percentage off every line before tax, so the tax of
            ' each line, at its own rate, shrinks by that percentage too.
            tax_share = (100 - promotions) / 100
            vat1 = cgstval * tax_share
            vattext.Text = Format(Val(vat1), DecimalPoint)
        End If
        SgstTotalAmountTxt.Text = Format(sgstval * tax_share, DecimalPoint)
        IgstTotalAmountTxt.Text = Format(igstval * tax_share, DecimalPoint)
        CessTotalAmountTxt.Text = Format(cessval * tax_share, DecimalPoint)

        ' The net is built from the formatted box values, so each part is rounded to DecimalPoint
        ' before being added.
        Netamttxt.Text = Format(Val(gross_amt_2.Text) + Val(vattext.Text) + Val(SgstTotalAmountTxt.Text) + Val(IgstTotalAmountTxt.Text) + Val(CessTotalAmountTxt.Text), DecimalPoint)

        ' Runs last so the extra panel copies the values just written.
        addionalSummaryPanelValues()

    End Sub

    ''' <summary>
    ''' Mirrors the subtotal, VAT and net onto voucherSummaryPanelForm, only for sales invoices when
    ''' the additional summary panel setting is "Yes".
    ''' </summary>
    Private Sub addionalSummaryPanelValues()
        If Parent_Voucher = "Sales Invoice" Then
            If Class_column_visibility.AdditionalSummaryPanel = "Yes" Then
                voucherSummaryPanelForm.addional_Panel_sutotal_txt.Text = Format(Val(SubTotal_txt.Text), DecimalPoint)
                ' The discount box is copied only while it lacks focus, so a value the user is
                ' typing there is not overwritten by a recalculation.
                If voucherSummaryPanelForm.addional_disc_from_net_txt Is Nothing OrElse voucherSummaryPanelForm.addional_disc_from_net_txt.Focused = False Then
                    voucherSummaryPanelForm.addional_disc_from_net_txt.Text = Format(Val(disc_from_net_txt.Text), DecimalPoint)
                End If

                voucherSummaryPanelForm.addional_Panel_vattext.Text = Format(Val(vattext.Text), DecimalPoint)
                voucherSummaryPanelForm.total_label.Text = Format(Val(Netamttxt.Text), DecimalPoint)
            End If
        End If
    End Sub
    ''' <summary>
    ''' With a promotion the whole gross discount is returned; without one it is split by the
    ''' taxable share: discount 30, taxable 200, non-taxable 100 gives 30 / 300 × 200 = 20. A zero
    ''' total returns 0 instead of dividing by zero.
    ''' </summary>
    Private Function GetTaxableDiscountAmount() As Decimal
        If Val(promotions) > 0 Then
            Return Val(disc_from_gross_txt.Text)
        Else
            Dim totalSales As Decimal = taxable_total_val + nontaxable_total_val
            If totalSales > 0 Then
                Return Val(disc_from_gross_txt.Text) / totalSales * taxable_total_val
            Else
                Return 0
            End If
        End If
    End Function


    ''' <summary>
    ''' Nothing is stored unless batch_no1 is set; otherwise the current row's cells 0, 3, 4 and 5
    ''' go in with pc_name as parameters.
    ''' </summary>
    Private Sub temp_data()
        If batch_no1 = "" Then
            Return
        End If


        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@pc_name", pc_name)
        obj.cmd.Parameters.AddWithValue("@cell0", Convert.ToString(DataGridView1.CurrentRow.Cells(0).Value))
        obj.cmd.Parameters.AddWithValue("@cell3", Convert.ToString(DataGridView1.CurrentRow.Cells(3).Value))
        obj.cmd.Parameters.AddWithValue("@cell4", Convert.ToString(DataGridView1.CurrentRow.Cells(4).Value))
        obj.cmd.Parameters.AddWithValue("@cell5", Convert.ToString(DataGridView1.CurrentRow.Cells(5).Value))

        ' The insert names no columns, so the five values must match the Item_temp_data table's
        ' columns in number and order.
        obj.execon("insert into [Item_temp_data]  values (@pc_name,@cell0,@cell3,@cell4,@cell5)")
    End Sub
    ''' <summary>
    ''' Any change to the net, including the one netamount writes, recalculates the rounding and the
    ''' words; errors are shown rather than raised.
    ''' </summary>
    Private Sub Netamttxt_TextChanged(sender As Object, e As EventArgs) Handles Netamttxt.TextChanged

        If isLoadingData Then Exit Sub

        Try

            round_off()

        Catch myerror As Exception
            MsgBox("Error: " & myerror.Source & ": " & myerror.Message, , "Connection Error !!")
        End Try

    End Sub

    Private Sub round_off()
        ' Rounding applies to the net plus freight less returns, e.g. 120 + 5 − 1.63 = 123.37.
        Dim actual_net_amt As Decimal = Val(Netamttxt.Text) + Val(freight_amt_txt.Text) - Val(return_amt.Text)

        If rounding_methed = "Ceiling & Floor (1)" Then
            ' Decimal Math.Round rounds to the nearest whole unit, sending an exact half to the
            ' even neighbour: 123.37 gives 123.00 with a round-off of −0.37, and 122.50 gives 122.
            Dim sp_amt As Decimal = Math.Round(actual_net_amt)
            Dim net_round As Decimal = sp_amt - actual_net_amt
            Round_off_txt.Text = Format(net_round, DecimalPoint)
            net_amt_label.Text = Format(actual_net_amt + net_round, DecimalPoint)
        ElseIf rounding_methed = "Ceiling & Floor (.25)" Then
            ' Scaling by 4 rounds to the nearest quarter: 123.37 × 4 = 493.48 rounds to 493,
            ' giving 123.25 and a round-off of −0.12.
            net_amt_label.Text = Format(Math.Round(actual_net_amt * 4, 0) / 4, DecimalPoint)
            Round_off_txt.Text = Format(Val(net_amt_label.Text) - Val(actual_net_amt), DecimalPoint)
        ElseIf rounding_methed = "Floor (.25)" Then
            ' Fix drops the fraction, which rounds positive amounts down and negative ones toward
            ' zero: 493.48 becomes 493, giving 123.25.
            net_amt_label.Text = Format((Fix(actual_net_amt * 4) / 4), DecimalPoint)
            Round_off_txt.Text = Format(Val(net_amt_label.Text) - Val(actual_net_amt), DecimalPoint)
        ElseIf rounding_methed = "Ceiling & Floor (.50)" Then
            ' Halves work the same way: 123.37 × 2 = 246.74 rounds to 247, giving 123.50 and a
            ' round-off of +0.13.
            net_amt_label.Text = Format(Math.Round(actual_net_amt * 2, 0) / 2, DecimalPoint)
            Round_off_txt.Text = Format(Val(net_amt_label.Text) - Val(actual_net_amt), DecimalPoint)
        ElseIf rounding_methed = "Floor (.50)" Then
            ' 246.74 truncates to 246, giving 123.00 and a round-off of −0.37.
            net_amt_label.Text = Format((Fix(actual_net_amt * 2) / 2), DecimalPoint)
            Round_off_txt.Text = Format(Val(net_amt_label.Text) - Val(actual_net_amt), DecimalPoint)
        Else
            ' Any other method keeps whatever round-off is already in Round_off_txt and adds it to
            ' the amount.
            Dim net_roundoff As Decimal = Val(Round_off_txt.Text)
            net_amt_label.Text = Format(actual_net_amt + net_roundoff, DecimalPoint)
        End If

        ' Runs after net_amt_label is final, since the words are made from that label.
        amount_words_arabic()

    End Sub

    Private Sub amount_words_arabic()
        Try

            ' The amount goes in with the first entry of currencies; any failure leaves
            ' amountinarabic empty instead of stopping the recalculation.
            Dim num2arabic As New ToWord(CDec(Val(net_amt_label.Text)), currencies(0))

            amountinarabic = num2arabic.ConvertToArabic()

        Catch myerror As Exception

            amountinarabic = String.Empty

        End Try
    End Sub

    Private Sub return_amt_TextChanged(sender As Object, e As EventArgs) Handles return_amt.TextChanged

        If isLoadingData Then Exit Sub

        round_off()
    End Sub

    Private Sub freight_amt_txt_TextChanged(sender As Object, e As EventArgs) Handles freight_amt_txt.TextChanged


    End Sub

    Private Sub freight_amt_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles freight_amt_txt.KeyUp


        ' Each key released in the freight box reruns the rounding; this path is not gated by
        ' isLoadingData.
        round_off()


    End Sub

    Private Sub Paidtxt_TextChanged(sender As Object, e As EventArgs) Handles Paidtxt.TextChanged

        If isLoadingData Then Exit Sub

        Try

            ' A blank paid amount clears the balance; text that is not a number makes CDbl throw,
            ' and the error is shown in a message box.
            If Paidtxt.Text = "" Then
                balancetxt.Text = ""
            Else
                ' Balance is the rounded net label less the amount paid, so overpayment gives a
                ' negative balance.
                balancetxt.Text = CDbl(String.Format("{0:n2}", net_amt_label.Text)) - CDbl(Paidtxt.Text)
            End If

        Catch myerror As Exception
            MsgBox("Error: " & myerror.Source & ": " & myerror.Message, , "Connection Error !!")
        End Try

    End Sub


    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click

        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills obj.dt with at most one product row for product_itemId, or for barcode_number when no
    ''' item id is set, and sets isStockRejected when the stock check fails.
    ''' </summary>
    Private Sub data_fetch_barcode()
        isStockRejected = False
        ' The last-price path applies only to sales invoices for a named, non-cash client with an
        ' id, and only when the last-sales-price setting is "Yes".
        If Class_column_visibility.Product_Last_SalesPrice_For_Customer_status = "Yes" And Parent_Voucher = "Sales Invoice" And client_combobox.Text <> "Cash A/c" And clientIdTxt.Text <> "" Then

            ' Both branches take the price from the client's most recent sale of the item, newest
            ' by date then Id; the default server uses TOP 1 and bracketed names, the other server
            ' LIMIT 1.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                If Not product_itemId Is Nothing AndAlso product_itemId <> "" Then
                    ' Single quotes are doubled before the values are spliced into the SQL text,
                    ' so a quote in an id or barcode stays inside its string literal.
                    obj.gettable("SELECT TOP 1 a.[barcode] ,a.[product_name_EN] ,a.[product_name_AR],a.[exp_date],a.[batch_no] ,a.[unit] ,a.[cost] ,B.[price] as [sale_price]  ,a.[wholesale_price]  ,a.[discount] ,a.[disc_type]  ,a.[tax_status],a.[vat_cgst_rate] ,a.[sgst_rate] ,a.[igst_rate] ,a.[cess_rate],a.[status] ,A.[warehouse],a.[category_en],a.[category_ar],A.[itemId] ,A.[size],A.[color],a.ProductId,a.item_type  FROM [product_master_quick_search] A inner join [Sales_transaction] B on a.itemId=b.itemId inner join sales_invoice c on b.voucher_no=c.voucher_no   where a.itemId =  '" + product_itemId.Replace("'", "''") + "' and c.[client]=  '" + clientIdTxt.Text.Replace("'", "''") + "'  and  " + GetCompanyBranchFilter("a") + " order by c.[date] desc, c.[Id] desc ")
                Else
                    obj.gettable("SELECT TOP 1 a.[barcode] ,a.[product_name_EN] ,a.[product_name_AR],a.[exp_date],a.[batch_no] ,a.[unit] ,a.[cost] ,B.[price] as [sale_price]  ,a.[wholesale_price]  ,a.[discount] ,a.[disc_type]  ,a.[tax_status],a.[vat_cgst_rate] ,a.[sgst_rate] ,a.[igst_rate] ,a.[cess_rate],a.[status] ,A.[warehouse],a.[category_en],a.[category_ar],A.[itemId] ,A.[size],A.[color],a.ProductId,a.item_type  FROM [product_master_quick_search] A inner join [Sales_transaction] B on a.itemId=b.itemId inner join sales_invoice c on b.voucher_no=c.voucher_no   where a.barcode =  '" + Replace(barcode_number, "'", "''") + "' and c.[client]=  '" + clientIdTxt.Text.Replace("'", "''") + "'  and  " + GetCompanyBranchFilter("a") + " order by c.[date] desc, c.[Id] desc ")
                End If
            Else
                If Not product_itemId Is Nothing AndAlso product_itemId <> "" Then
                    obj.gettable("SELECT a.barcode, a.product_name_EN, a.product_name_AR, a.exp_date, a.batch_no, a.unit, a.cost, b.price as sale_price, a.wholesale_price, a.discount, a.disc_type, a.tax_status, a.vat_cgst_rate, a.sgst_rate, a.igst_rate, a.cess_rate, a.status, a.warehouse, a.category_en, a.category_ar, a.itemId, a.size, a.color, a.ProductId, a.item_type FROM product_master_quick_search a INNER JOIN sales_transaction b on a.itemId = b.barcode_id INNER JOIN sales_invoice c on b.voucher_no = c.voucher_no WHERE a.itemId = '" + product_itemId.Replace("'", "''") + "' AND c.client = '" + clientIdTxt.Text.Replace("'", "''") + "' AND " + GetCompanyBranchFilter("a") + " ORDER BY c.date DESC, c.id DESC LIMIT 1")

                Else
                    obj.gettable("SELECT a.barcode, a.product_name_EN, a.product_name_AR, a.exp_date, a.batch_no, a.unit, a.cost, b.price as sale_price, a.wholesale_price, a.discount, a.disc_type, a.tax_status, a.vat_cgst_rate, a.sgst_rate, a.igst_rate, a.cess_rate, a.status, a.warehouse, a.category_en, a.category_ar, a.itemId, a.size, a.color, a.ProductId, a.item_type FROM product_master_quick_search a INNER JOIN sales_transaction b on a.itemId = b.barcode_id INNER JOIN sales_invoice c on b.voucher_no = c.voucher_no WHERE a.barcode = '" + barcode_number.Replace("'", "''") + "' AND c.client = '" + clientIdTxt.Text.Replace("'", "''") + "' AND " + GetCompanyBranchFilter("a") + " ORDER BY c.date DESC, c.id DESC LIMIT 1")
                End If
            End If
            ' When the client has never bought the item, the product master is read instead, with
            ' its own sale price.
            If obj.dt.Rows.Count = 0 Then
                openbarcode()
            End If
        Else
            openbarcode()

        End If
        If obj.dt.Rows.Count > 0 Then
            ' The stock check runs only when stock keeping is on and only for Sales Invoice, Debit
            ' Note or Damage vouchers.
            If stock_keeping = "Yes" AndAlso (Parent_Voucher = "Sales Invoice" OrElse Parent_Voucher = "Debit Note" OrElse Parent_Voucher = "Damage") Then

                ' A result without an item_type column counts as non-service, so it is still
                ' checked.
                Dim itemType As String = If(obj.dt.Columns.Contains("item_type"), obj.dt.Rows(0)("item_type").ToString(), "")

                If Not itemType.Equals("service", StringComparison.OrdinalIgnoreCase) Then
                    Dim itemId As String = obj.dt.Rows(0)("itemId").ToString()
                    Dim barcode As String = obj.dt.Rows(0)("barcode").ToString()

                    ' Checked with quantity 0 and both barcode and item id from the fetched row,
                    ' not from the scanned input.
                    Dim stockAvailable As Boolean = Balancestock_func(barcode, 0, itemId)

                    If Not stockAvailable Then
                        isStockRejected = True
                        ' Emptying obj.dt makes the fetch look like no match, while
                        ' isStockRejected tells the caller why.
                        obj.dt.Clear()
                    End If
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Reads the product master directly with no row limit, so one barcode or item id may return
    ''' several rows; the branch filter gets no table alias because the query has a single table.
    ''' </summary>
    Private Sub openbarcode()

        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            If Not product_itemId Is Nothing AndAlso product_itemId <> "" Then
                obj.gettable("SELECT  [barcode] ,[product_name_EN] ,[product_name_AR],[exp_date],[batch_no] ,[unit] ,[cost] ,[sale_price]  ,[wholesale_price]  ,[discount] ,[disc_type]  ,[tax_status],[vat_cgst_rate] ,[sgst_rate] ,[igst_rate] ,[cess_rate],[status] , warehouse,[category_en],[category_ar],[itemId] ,[size],[color],ProductId,item_type    FROM [product_master_quick_search]  where  [itemId] =  '" + product_itemId.Replace("'", "''") + "' and  " + GetCompanyBranchFilter("") + " ")
            Else
                obj.gettable("SELECT  [barcode] ,[product_name_EN] ,[product_name_AR],[exp_date],[batch_no] ,[unit] ,[cost] ,[sale_price]  ,[wholesale_price]  ,[discount] ,[disc_type]  ,[tax_status],[vat_cgst_rate] ,[sgst_rate] ,[igst_rate] ,[cess_rate],[status] , warehouse,[category_en],[category_ar],[itemId] ,[size],[color],ProductId,item_type    FROM [product_master_quick_search]  where barcode =  '" + Replace(barcode_number, "'", "''") + "' and  " + GetCompanyBranchFilter("") + " ")
            End If

        Else
            If Not product_itemId Is Nothing AndAlso product_itemId <> "" Then

                obj.gettable("SELECT barcode, product_name_EN, product_name_AR, exp_date, batch_no, unit, cost, sale_price, wholesale_price, discount, disc_type, tax_status, vat_cgst_rate, sgst_rate, igst_rate, cess_rate, status, warehouse, category_en, category_ar, itemId, size, color, ProductId, item_type FROM product_master_quick_search WHERE itemId = '" + product_itemId.Replace("'", "''") + "' and " + GetCompanyBranchFilter(""))
            Else

                obj.gettable("SELECT barcode, product_name_EN, product_name_AR, exp_date, batch_no, unit, cost, sale_price, wholesale_price, discount, disc_type, tax_status, vat_cgst_rate, sgst_rate, igst_rate, cess_rate, status, warehouse, category_en, category_ar, itemId, size, color, ProductId, item_type FROM product_master_quick_search WHERE barcode = '" + barcode_number.Replace("'", "''") + "' and " + GetCompanyBranchFilter(""))
            End If
        End If


    End Sub


End Class
