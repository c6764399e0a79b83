''' <summary>
''' A form for reviewing late-billing sales invoices. On load it fills a customer combo with names
''' in the language shown by a status label. Leaving the combo turns the typed or picked name into a
''' customer id held in a field. The search button uses the date pickers, the Closed checkbox and
''' that id to list invoice headers with totals in the first grid and summed item lines in the
''' second. Clicking an invoice row replaces the second grid with that invoice's own lines. Every
''' query goes through the one shared obj, so each call replaces the previous parameters' use and
''' result table.
''' </summary>
Public Class late_billing
    ''' <summary>
    ''' Shared query helper: each handler puts parameters on obj.cmd, calls gettable, then reads
    ''' obj.dt, so a later call replaces the table an earlier one filled.
    ''' </summary>
    Dim obj As New Class1
    Dim p As Integer
    ''' <summary>
    ''' Set only by the combo's LostFocus handler and left Nothing until then; search sends "" for
    ''' Nothing.
    ''' </summary>
    Dim customer_id As String
    Private Sub late_billing_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' "AR" picks the Arabic name column and any other label text falls to English; grouping by
        ' name gives one entry per customer that has late-billing invoices.
        If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
            obj.gettable("SELECT customer_name_AR   FROM [Sales_late_billing] A inner join customer_master B on a.Cutomer=b.Customer_id group by b.customer_name_AR")
            obj.cmd.Parameters.Clear()
            customercombo.DataSource = obj.dt
            customercombo.DisplayMember = "customer_name_AR"
            customercombo.ValueMember = "customer_name_AR"
            ' Index -1 leaves the combo blank, so a first search runs without the customer filter.
            customercombo.SelectedIndex = -1
        Else
            obj.gettable("SELECT customer_name_EN   FROM [Sales_late_billing] A inner join customer_master B on a.Cutomer=b.Customer_id group by b.customer_name_EN")
            obj.cmd.Parameters.Clear()
            customercombo.DataSource = obj.dt
            customercombo.DisplayMember = "customer_name_EN"
            customercombo.ValueMember = "customer_name_EN"
            customercombo.SelectedIndex = -1
        End If
    End Sub
    Private Sub search_btn_Click(sender As Object, e As EventArgs) Handles search_btn.Click
        ' All three parameters are added again below, so leftovers from an earlier query must go
        ' first or a duplicate name would reach the command.
        obj.cmd.Parameters.Clear()
        DataGridView1.Rows.Clear()
        DataGridView2.Rows.Clear()
        Dim fromDate As Date
        Dim toDate As Date
        Dim dis As Double
        Dim vat As Double
        Dim gross As Double
        Dim net As Double
        Dim fd As Date = fromdate1.Value
        fd = fd.Date
        ' The start is cut to midnight so invoices at any time on the first day pass
        ' [date]>=@fromDate; the end value keeps its time part.
        fromDate = Trim(fd.ToString)
        Dim td As Date = todate1.Value
        toDate = td.ToString
        obj.cmd.Parameters.AddWithValue("@fromDate", (fromDate))
        obj.cmd.Parameters.AddWithValue("@toDate", (toDate))
        ' Added for every branch, including those whose SQL has no @customerId.
        obj.cmd.Parameters.AddWithValue("@customerId", If(customer_id, ""))
        ' Four variants: the checkbox chooses Closed or Pending, and blank combo text drops the
        ' customer filter even if customer_id still holds an earlier id.
        If Closed_invoice.Checked = True Then
            If customercombo.Text = "" Then
                obj.gettable("select invoice_no,[date] ,[gross_amt],[discount],[Vat_amt],[net_amt],[Status] FROM [Sales_late_billing]  where [date]>=@fromDate and [date]<= @toDate and  status='Closed'")
            Else
                obj.gettable("select invoice_no,[date] ,[gross_amt],[discount],[Vat_amt],[net_amt],[Status] FROM [Sales_late_billing]  where [date]>=@fromDate and [date]<= @toDate and  Cutomer=@customerId and  status='Closed'")
            End If

        Else
            If customercombo.Text = "" Then
                obj.gettable("select invoice_no,[date] ,[gross_amt],[discount],[Vat_amt],[net_amt],[Status] FROM [Sales_late_billing]  where [date]>=@fromDate and [date]<= @toDate and  status='Pending'")
            Else
                obj.gettable("select invoice_no,[date] ,[gross_amt],[discount],[Vat_amt],[net_amt],[Status] FROM [Sales_late_billing]  where [date]>=@fromDate and [date]<= @toDate and  Cutomer=@customerId and  status='Pending'")
            End If

        End If
        ' Seven columns copied as strings in the SELECT's order, so grid column indexes 2 to 5
        ' line up with gross, discount, VAT and net.
        For p = 0 To obj.dt.Rows.Count - 1 Step 1
            DataGridView1.Rows.Add(obj.dt.Rows(p).Item(0).ToString, obj.dt.Rows(p).Item(1).ToString, obj.dt.Rows(p).Item(2).ToString, obj.dt.Rows(p).Item(3).ToString, obj.dt.Rows(p).Item(4).ToString, obj.dt.Rows(p).Item(5).ToString, obj.dt.Rows(p).Item(6).ToString)
        Next
        gross = 0.0
        dis = 0.0
        vat = 0.0
        net = 0.0
        ' Totals are read back from the grid's string cells and converted by VB to Double; for
        ' example cells "100.5" and "20" give gross 120.5, shown as "120.50".
        For r As Integer = 0 To DataGridView1.Rows.Count - 1 Step 1

            gross += (DataGridView1.Rows.Item(r).Cells(2).Value)
            dis += (DataGridView1.Rows.Item(r).Cells(3).Value)
            vat += (DataGridView1.Rows.Item(r).Cells(4).Value)
            net += (DataGridView1.Rows.Item(r).Cells(5).Value)
        Next
        gross_amt_txt.Text = Format(gross, "0.00")
        disc_txt.Text = Format(dis, "0.00")
        vat_txt.Text = Format(vat, "0.00")
        net_amt_txt.Text = Format(net, "0.00")
        ' Reuses the same parameters and the same status and customer choice, but sums qty,
        ' discounts, amounts and item totals per product, batch, expiry, unit, price, discount
        ' type, VAT rate and warehouse, so the second grid starts with combined lines across all
        ' matched invoices.
        If Closed_invoice.Checked = True Then
            If customercombo.Text = "" Then
                obj.gettable("SELECT A.[barcode],c.product_name_EN ,A.[exp_date],A.[batch_no],[um],sum([qty]),[price] ,[disc_type],sum([item_discount]),sum([amount]),[vat_percetage],sum([Item_total]),a.warehouse   FROM [Sales_late_billing_transaction] A inner join Sales_late_billing B on A.invoice_no=b.Invoice_no    inner join product_master_view_all C on A.barcode=c.barcode and A.warehouse=c.warehouse   where b.[date]>=@fromDate and b.[date]<= @toDate and  b.status='Closed' group by A.[barcode],A.[exp_date] ,A.[batch_no] ,A.[um] ,A.[price],A.[disc_type] ,A.[vat_percetage],c.product_name_EN,a.warehouse  ")
            Else
                obj.gettable("SELECT A.[barcode],c.product_name_EN ,A.[exp_date],A.[batch_no],[um],sum([qty]),[price] ,[disc_type],sum([item_discount]),sum([amount]),[vat_percetage],sum([Item_total]),a.warehouse   FROM [Sales_late_billing_transaction] A inner join Sales_late_billing B on A.invoice_no=b.Invoice_no    inner join product_master_view_all C on A.barcode=c.barcode and A.warehouse=c.warehouse   where b.[date]>=@fromDate and b.[date]<= @toDate and  B.Cutomer=@customerId and  b.status='Closed'  group by A.[barcode],A.[exp_date] ,A.[batch_no] ,A.[um] ,A.[price],A.[disc_type] ,A.[vat_percetage],c.product_name_EN,a.warehouse  ")
            End If
        Else
            If customercombo.Text = "" Then
                obj.gettable("SELECT A.[barcode],c.product_name_EN ,A.[exp_date],A.[batch_no],[um],sum([qty]),[price] ,[disc_type],sum([item_discount]),sum([amount]),[vat_percetage],sum([Item_total]),a.warehouse   FROM [Sales_late_billing_transaction] A inner join Sales_late_billing B on A.invoice_no=b.Invoice_no    inner join product_master_view_all C on A.barcode=c.barcode and A.warehouse=c.warehouse   where b.[date]>=@fromDate and b.[date]<= @toDate and  b.status='Pending' group by A.[barcode],A.[exp_date] ,A.[batch_no] ,A.[um] ,A.[price],A.[disc_type] ,A.[vat_percetage],c.product_name_EN,a.warehouse  ")
            Else
                obj.gettable("SELECT A.[barcode],c.product_name_EN ,A.[exp_date],A.[batch_no],[um],sum([qty]),[price] ,[disc_type],sum([item_discount]),sum([amount]),[vat_percetage],sum([Item_total]),a.warehouse   FROM [Sales_late_billing_transaction] A inner join Sales_late_billing B on A.invoice_no=b.Invoice_no    inner join product_master_view_all C on A.barcode=c.barcode and A.warehouse=c.warehouse   where b.[date]>=@fromDate and b.[date]<= @toDate and  B.Cutomer=@customerId and  b.status='Pending'  group by A.[barcode],A.[exp_date] ,A.[batch_no] ,A.[um] ,A.[price],A.[disc_type] ,A.[vat_percetage],c.product_name_EN,a.warehouse  ")
            End If
        End If
        If obj.dt.Rows.Count > 0 Then
            For p = 0 To obj.dt.Rows.Count - 1 Step 1
                ' Thirteen columns in the SELECT's order; the summed columns arrive unnamed but
                ' are read by position.
                DataGridView2.Rows.Add(obj.dt.Rows(p).Item(0).ToString, obj.dt.Rows(p).Item(1).ToString, obj.dt.Rows(p).Item(2).ToString, obj.dt.Rows(p).Item(3).ToString, obj.dt.Rows(p).Item(4).ToString, obj.dt.Rows(p).Item(5).ToString, obj.dt.Rows(p).Item(6).ToString, obj.dt.Rows(p).Item(7).ToString, obj.dt.Rows(p).Item(8).ToString, obj.dt.Rows(p).Item(9).ToString, obj.dt.Rows(p).Item(10).ToString, obj.dt.Rows(p).Item(11).ToString, obj.dt.Rows(p).Item(12).ToString)
            Next
        End If

    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Header clicks give -1, which has no row to read.
        Dim rowindex As Integer = e.RowIndex 'Gets the index of the 
        'selected Rows Cell
        If rowindex < 0 Then Exit Sub
        Dim rowitem As DataGridViewRow = DataGridView1.Rows(rowindex)
        DataGridView2.Rows.Clear()
        ' Cleared so only @invoiceNo is on the command; the invoice number comes from column 0 of
        ' the clicked row.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@invoiceNo", rowitem.Cells(0).Value.ToString)
        ' Same columns as the summary queries but not summed, so there is one grid row per
        ' transaction line of the chosen invoice regardless of the date range or status.
        obj.gettable("SELECT A.[barcode],c.product_name_EN ,A.[exp_date],A.[batch_no],[um],[qty],[price] ,[disc_type],[item_discount],[amount],[vat_percetage],[Item_total],a.warehouse   FROM [Sales_late_billing_transaction] A inner join Sales_late_billing B on A.invoice_no=b.Invoice_no    inner join product_master_view_all C on A.barcode=c.barcode and A.warehouse=c.warehouse   where A.invoice_no = @invoiceNo")
        If obj.dt.Rows.Count > 0 Then
            ' Only cleared when rows came back; with no rows, @invoiceNo stays on obj.cmd until
            ' the next handler clears it.
            obj.cmd.Parameters.Clear()
            For p = 0 To obj.dt.Rows.Count - 1 Step 1
                DataGridView2.Rows.Add(obj.dt.Rows(p).Item(0).ToString, obj.dt.Rows(p).Item(1).ToString, obj.dt.Rows(p).Item(2).ToString, obj.dt.Rows(p).Item(3).ToString, obj.dt.Rows(p).Item(4).ToString, obj.dt.Rows(p).Item(5).ToString, obj.dt.Rows(p).Item(6).ToString, obj.dt.Rows(p).Item(7).ToString, obj.dt.Rows(p).Item(8).ToString, obj.dt.Rows(p).Item(9).ToString, obj.dt.Rows(p).Item(10).ToString, obj.dt.Rows(p).Item(11).ToString, obj.dt.Rows(p).Item(12).ToString)
            Next
        End If
    End Sub
    Private Sub confirm_comp_Click(sender As Object, e As EventArgs) Handles confirm_comp.Click
        Try


        Catch ex As Exception
            ' Any exception from the block is shown with its source and message.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub customercombo_LostFocus(sender As Object, e As EventArgs) Handles customercombo.LostFocus
        ' Blank text leaves customer_id as it was from any earlier pick.
        If customercombo.Text = "" Then

        Else
            ' The lookup column follows the same language label as the load handler, so the name
            ' must match the language the combo was filled in.
            If inventory_management.ToolStripStatusLabel5.Text = "AR" Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@customerName", customercombo.Text)
                ' The match is on the exact name; if several customers share it, the first
                ' returned row supplies the id.
                obj.gettable("SELECT Customer_id   FROM customer_master where customer_name_AR=@customerName")
                If obj.dt.Rows.Count > 0 Then
                    customer_id = obj.dt.Rows(0).Item(0).ToString
                Else
                    ' No match stores 0, converted to the string "0", which a filtered search then
                    ' passes as @customerId.
                    customer_id = 0
                End If
            Else
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@customerName", customercombo.Text)
                ' The same lookup against the English name column, with the same first-row and
                ' no-match handling.
                obj.gettable("SELECT Customer_id   FROM customer_master where customer_name_EN=@customerName")
                If obj.dt.Rows.Count > 0 Then
                    customer_id = obj.dt.Rows(0).Item(0).ToString
                Else
                    customer_id = 0
                End If
            End If
        End If
    End Sub

    Private Sub customercombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles customercombo.SelectedIndexChanged

    End Sub
End Class
