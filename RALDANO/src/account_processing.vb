''' <summary>
''' Copies corrected amounts from the account_process staging tables into Sales_invoice and
''' purchase_invoice, but only for invoices whose gross amount differs between the two. The click
''' handler runs two passes in a fixed order, sales first and then purchases. Each pass fills obj.dt
''' through gettable, loops over its rows with the shared field p, loads that row's values into the
''' parameters of obj.cmd, and runs one update per column through execon. A single completion
''' message follows both passes.
''' </summary>
Public Class account_processing
    Dim obj As New Class1
    Dim p As Integer

    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()

    End Sub

    Private Sub process_btn_Click(sender As Object, e As EventArgs) Handles process_btn.Click
        ' Close is disabled so the form cannot be shut mid-run, and it is re-enabled only after
        ' both passes and the message.
        exit_btn.Enabled = False

        ' The join returns only invoices present in both tables whose gross_amt differs; e.g.
        ' staging gross 500 against stored 480 is selected, while equal gross amounts are skipped
        ' even if other columns differ.
        obj.gettable("select a.invoice_no,a.gross_amt,a.discount,a.vat,a.net_amt,a.paid,a.balance from account_process_sales_invoice a inner join Sales_invoice b on a.invoice_no=b.Invoice_no and a.gross_amt<>b.gross_amt ")
        If obj.dt.Rows.Count > 0 Then
            For p = 0 To obj.dt.Rows.Count - 1
                ' The command's parameters are reused by every update below, so they are cleared
                ' first and each row's values replace the previous row's.
                obj.cmd.Parameters.Clear()

                obj.cmd.Parameters.AddWithValue("@invoice_no", obj.dt.Rows(p).Item(0).ToString)
                obj.cmd.Parameters.AddWithValue("@gross_amt", obj.dt.Rows(p).Item(1).ToString)
                obj.cmd.Parameters.AddWithValue("@discount", obj.dt.Rows(p).Item(2).ToString)
                obj.cmd.Parameters.AddWithValue("@vat", obj.dt.Rows(p).Item(3).ToString)
                obj.cmd.Parameters.AddWithValue("@net_amt", obj.dt.Rows(p).Item(4).ToString)
                ' Paid and balance are taken from the selected row for every corrected sales invoice.
                obj.cmd.Parameters.AddWithValue("@paid", obj.dt.Rows(p).Item(5).ToString)
                obj.cmd.Parameters.AddWithValue("@balance", obj.dt.Rows(p).Item(6).ToString)
                ' Each statement sets one column and is keyed on @invoice_no, so all six use the
                ' same parameter set.
                obj.execon("update Sales_invoice set gross_amt = @gross_amt where [Invoice_no]=  @invoice_no")
                obj.execon("update Sales_invoice set discount = @discount where [Invoice_no]=  @invoice_no")
                obj.execon("update Sales_invoice set Vat_amt = @vat where [Invoice_no]=  @invoice_no")
                obj.execon("update Sales_invoice set net_amt = @net_amt where [Invoice_no]=  @invoice_no")
                obj.execon("update Sales_invoice set Paid_amt = @paid where [Invoice_no]=  @invoice_no")
                obj.execon("update Sales_invoice set Bal_amt = @balance where [Invoice_no]=  @invoice_no")
            Next

        Else

        End If

        ' Same mismatch rule for purchases, but only gross, VAT and net amounts are copied back.
        obj.gettable("SELECT a.Purchase_no, a.gross_amt, a.vat, a.net_amt FROM account_process_purchase_invoice AS a INNER JOIN purchase_invoice AS b ON a.Purchase_no = b.Purchase_no AND a.gross_amt <> b.gross_amt")
        If obj.dt.Rows.Count > 0 Then
            For p = 0 To obj.dt.Rows.Count - 1
                ' The collection still holds the sales parameters or the previous purchase row's
                ' values, so it is cleared before adding.
                obj.cmd.Parameters.Clear()

                obj.cmd.Parameters.AddWithValue("@Purchase_no", obj.dt.Rows(p).Item(0).ToString)
                obj.cmd.Parameters.AddWithValue("@gross_amt", obj.dt.Rows(p).Item(1).ToString)
                obj.cmd.Parameters.AddWithValue("@vat", obj.dt.Rows(p).Item(2).ToString)
                obj.cmd.Parameters.AddWithValue("@net_amt", obj.dt.Rows(p).Item(3).ToString)
                obj.execon("update purchase_invoice set gross_amt = @gross_amt where [Purchase_no]=  @Purchase_no")
                obj.execon("update purchase_invoice set Vat_amt = @vat where [Purchase_no]=  @Purchase_no")
                obj.execon("update purchase_invoice set net_amt = @net_amt where [Purchase_no]=  @Purchase_no")
            Next

        Else

        End If
        ' Shown even when neither query returned rows.
        MsgBox("منجز")
        exit_btn.Enabled = True
    End Sub

    Private Sub account_processing_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
