' Handles keyboard navigation and the tax-inclusive service amount on the travel sale form.
' Pressing Enter in each entry field moves focus along a fixed chain: from the destination through
' ticket, reference, flight, class and baggage to the airline amounts and then the service amount.
' A separate hop goes from whatsapp_no to passenger_email_id. A check box chooses whether the
' service amount is typed directly or derived, on every key release, from an amount that includes
' tax. Closing the form shows the parent menu panel again.
Imports System.Data.OleDb
Imports MessagingToolkit.QRCode.Codec
Imports MessagingToolkit.QRCode.Codec.Data
Imports MessagingToolkit.QRCode.Codec.Reader
Imports Npgsql
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports MessagingToolkit.QRCode
Imports MessagingToolkit.QRCode.Codec.Util
Imports MessagingToolkit.QRCode.Helper

Partial Public Class sales_travel_service
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter moves focus instead of being handled by the control. Each handler below names the next
    ''' field, so adding a field to the chain means changing the target of the handler before it.
    ''' </summary>
    Private Sub travel_to_comb_KeyDown(sender As Object, e As KeyEventArgs) Handles travel_to_comb.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = ticket_no_txt
        End If
    End Sub

    Private Sub ticket_no_txt_TextChanged(sender As Object, e As EventArgs) Handles ticket_no_txt.TextChanged

    End Sub

    Private Sub ticket_no_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles ticket_no_txt.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = ref_no_txt
        End If
    End Sub

    Private Sub ref_no_txt_TextChanged(sender As Object, e As EventArgs) Handles ref_no_txt.TextChanged

    End Sub

    Private Sub ref_no_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles ref_no_txt.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = flight_no_txt
        End If
    End Sub

    Private Sub flight_no_txt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles flight_no_txt.SelectedIndexChanged

    End Sub

    Private Sub flight_no_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles flight_no_txt.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = class_txt
        End If
    End Sub

    Private Sub class_txt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles class_txt.SelectedIndexChanged

    End Sub

    Private Sub class_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles class_txt.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = baggage_txt
        End If
    End Sub

    Private Sub baggage_txt_TextChanged(sender As Object, e As EventArgs) Handles baggage_txt.TextChanged

    End Sub

    Private Sub baggage_txt_KeyDown(sender As Object, e As KeyEventArgs) Handles baggage_txt.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = airline_gross_amt
        End If
    End Sub

    Private Sub airline_gross_amt_KeyDown(sender As Object, e As KeyEventArgs) Handles airline_gross_amt.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = airlines_tax_amt
        End If
    End Sub

    ''' <summary>
    ''' The chain ends at service_amt_txt whatever the state of incl_sale_price_check.
    ''' </summary>
    Private Sub airlines_tax_amt_KeyDown(sender As Object, e As KeyEventArgs) Handles airlines_tax_amt.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = service_amt_txt
        End If
    End Sub

    Private Sub whatsapp_no_TextChanged(sender As Object, e As EventArgs) Handles whatsapp_no.TextChanged

    End Sub

    Private Sub whatsapp_no_KeyDown(sender As Object, e As KeyEventArgs) Handles whatsapp_no.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = passenger_email_id
        End If
    End Sub

    Private Sub airlines_net_amt_TextChanged(sender As Object, e As EventArgs) Handles airlines_net_amt.TextChanged

    End Sub

    ''' <summary>
    ''' Only one of the two service amount boxes is editable at a time. Both are cleared on every
    ''' toggle, so a value from one mode is not carried into the other, and focus moves to the box
    ''' that now takes input.
    ''' </summary>
    Private Sub incl_sale_price_check_CheckedChanged(sender As Object, e As EventArgs) Handles incl_sale_price_check.CheckedChanged
        If incl_sale_price_check.Checked = True Then
            service_amt_incl_tax_txt.Enabled = True
            service_amt_txt.Enabled = False
            Me.ActiveControl = service_amt_incl_tax_txt
            service_amt_incl_tax_txt.Text = ""
            service_amt_txt.Text = ""
        Else
            service_amt_incl_tax_txt.Enabled = False
            service_amt_txt.Enabled = True
            Me.ActiveControl = service_amt_txt
            service_amt_incl_tax_txt.Text = ""
            service_amt_txt.Text = ""

        End If
    End Sub

    Private Sub service_amt_incl_tax_txt_TextChanged(sender As Object, e As EventArgs) Handles service_amt_incl_tax_txt.TextChanged

    End Sub

    ''' <summary>
    ''' This runs on KeyUp, after the key has changed the text, so each keystroke recomputes
    ''' service_amt_txt from the whole current entry.
    ''' </summary>
    Private Sub service_amt_incl_tax_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles service_amt_incl_tax_txt.KeyUp
        Try
            Dim serv_rate As Double = 0

            ' An emptied box yields 0 rather than leaving the previous derived value in place.
            If service_amt_incl_tax_txt.Text = "" Then
                service_amt_txt.Text = "0"
            Else
                ' The amount is multiplied by 100 and divided by 115; for 230 this gives 23000 /
                ' 115 = 200, shown as 200.000. Val reads only the leading numeric part, so 12abc
                ' counts as 12 and text that does not start with a number counts as 0.
                serv_rate = (Val(service_amt_incl_tax_txt.Text) * 100) / 115
                service_amt_txt.Text = Format(serv_rate, "0.000")
            End If

        Catch ex As Exception
            ' Any failure in the conversion or formatting is shown in a message box instead of
            ' leaving the key event.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub sales_travel_service_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' This makes the menu panel of parentForm_travels visible again once this form has closed.
        parentForm_travels.MenuPanel.Visible = True
    End Sub

    Private Sub Exitpanel_Click(sender As Object, e As EventArgs) Handles Exitpanel.Click
        ' Only searchPanel is hidden; the form itself stays open.
        searchPanel.Visible = False
    End Sub
End Class
