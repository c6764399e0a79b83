' Supports the voucher form's header and entry area: it places the date and user labels in the
' top-right corner, switches the client section between a ledger account and a walk-in client, and
' opens the ledger dialog or the voucher search panel. It also turns Enter or Down in the
' description box into a product pick from the product grid. The two client radio handlers share
' the same controls, so each one sets enabled and read-only states that the other changes. A
' product pick writes barcode_number, product_itemId and product_ProductId before
' getProductDetails is called.
Imports MessagingToolkit.QRCode.Codec
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form


    Public Sub ArrangeTopRightLabels()
        Try
            ' Apply styling
            hijriDateLabel.BackColor = grid_headercolor
            hijriDateLabel.ForeColor = Grid_header_font_color
            userlabel.BackColor = grid_headercolor
            userlabel.ForeColor = Grid_header_font_color

            ' Position hijriDateLabel at top-right
            hijriDateLabel.Top = 5
            ' Left is measured from the client width to keep a 15px right margin; for example, a
            ' width of 1000 and a 200px label give Left 785.
            hijriDateLabel.Left = Me.ClientSize.Width - hijriDateLabel.Width - 15
            hijriDateLabel.BringToFront()

            ' Position userlabel to left of hijriDateLabel with spacing
            userlabel.Top = 5
            ' This depends on hijriDateLabel's Left, so that label must be placed first; with Left
            ' 785 and a 120px user label, Left becomes 645.
            userlabel.Left = hijriDateLabel.Left - userlabel.Width - 20 ' 20px spacing
            userlabel.BringToFront()

        Catch ex As Exception
            ' Silent fail to prevent UI disruption
        End Try
    End Sub

    Private Sub new_customer_btn_Click(sender As Object, e As EventArgs) Handles new_customer_btn.Click
        Dim ledgerString As String
        ' Voucher types listed as creditor parents create the new account under Sundry Creditors,
        ' and every other type uses Sundry Debtors.
        If Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(Parent_Voucher) Then
            ledgerString = "Sundry Creditors"
        Else
            ledgerString = "Sundry Debtors"
        End If
        accountLedgerForm.ledgerGroup_String = ledgerString
        ' The group follows from the voucher type, so the parent group combo is locked before the
        ' dialog opens.
        accountLedgerForm.parentGroupCombo.Enabled = False
        accountLedgerForm.Owner = Me
        accountLedgerForm.ShowDialog()

        ' ShowDialog blocks until the ledger dialog closes, so focus returns to the grid only
        ' afterwards.
        grid_focus()


    End Sub


    'Search Panel
    Private Sub edit_Click(sender As Object, e As EventArgs) Handles edit.Click
        VoucherSerachPanel.BringToFront()
        VoucherSerachPanel.Visible = True
        ' displayPanel records which panel is currently shown.
        displayPanel = VoucherSerachPanel
        With CObj(displayPanel.Parent)
            ' Integer division centres the panel in its parent; a parent 800 wide with a 400 wide
            ' panel gives Left 200.
            displayPanel.Left = (.ClientSize.Width - displayPanel.Width) \ 2
            displayPanel.Top = (.ClientSize.Height - displayPanel.Height) \ 2
        End With

        Edittxt.Text = ""
        Edittxt.Focus()

    End Sub

    Private Sub client_ledger_radio_button_CheckedChanged(sender As Object, e As EventArgs) Handles client_ledger_radio_button.CheckedChanged
        If client_ledger_radio_button.Checked Then
            client_combobox.Enabled = True
            clientIdTxt.ReadOnly = False
            ClientDetails.ReadOnly = True
            ClientDetails.Text = ""
            clientSearchbtn.Enabled = True
            new_customer_btn.Enabled = True
        Else
            client_combobox.Enabled = False
            clientIdTxt.ReadOnly = True
            ClientDetails.ReadOnly = False
            clientSearchbtn.Enabled = False
            new_customer_btn.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck, so this clears the client fields whenever
    ''' the walk-in option changes state.
    ''' </summary>
    Private Sub walk_in_client_radio_button_CheckedChanged(sender As Object, e As EventArgs) Handles walk_in_client_radio_button.CheckedChanged
        clientIdTxt.ReadOnly = True
        ClientDetails.ReadOnly = False
        ClientDetails.Focus()
        client_combobox.SelectedIndex = -1
        client_combobox.Text = ""
        client_combobox.Enabled = False

        clientIdTxt.Text = ""
        ClientDetails.Text = ""
        clientSearchbtn.Enabled = False
    End Sub

    Private Sub descrtxt_KeyDown(sender As Object, e As KeyEventArgs) Handles descrtxt.KeyDown
        Try
            ' Down moves into the suggestion grid only when it is visible and has rows.
            If e.KeyCode = Keys.Down Then
                If product_grid.Visible AndAlso product_grid.Rows.Count > 0 Then
                    product_grid.Focus()
                End If
            End If
            ' Handle Enter key
            If e.KeyCode = Keys.Enter Then
                If product_grid.Visible AndAlso product_grid.Rows.Count > 0 Then
                    ' With no current row, the first row is taken, and null cells become empty
                    ' strings.
                    If product_grid.CurrentRow IsNot Nothing Then
                        barcode_number = If(product_grid.CurrentRow.Cells("barcode").Value IsNot Nothing, product_grid.CurrentRow.Cells("barcode").Value.ToString(), "")
                        product_itemId = If(product_grid.CurrentRow.Cells("itemId").Value IsNot Nothing, product_grid.CurrentRow.Cells("itemId").Value.ToString(), "")
                        product_ProductId = If(product_grid.CurrentRow.Cells("ProductId").Value IsNot Nothing, product_grid.CurrentRow.Cells("ProductId").Value.ToString(), "")
                    Else
                        barcode_number = If(product_grid.Rows(0).Cells("barcode").Value IsNot Nothing, product_grid.Rows(0).Cells("barcode").Value.ToString(), "")
                        product_itemId = If(product_grid.Rows(0).Cells("itemId").Value IsNot Nothing, product_grid.Rows(0).Cells("itemId").Value.ToString(), "")
                        product_ProductId = If(product_grid.Rows(0).Cells("ProductId").Value IsNot Nothing, product_grid.Rows(0).Cells("ProductId").Value.ToString(), "")
                    End If

                    ' FullTextBox mode keeps the typed text and moves on to quantity, while the
                    ' other mode clears the box so the next entry can be typed.
                    If productSearchBy = "FullTextBox" Then
                        getProductDetails()
                        qtytxt.Focus()
                    Else
                        descrtxt.Text = ""
                        getProductDetails()
                        descrtxt.Focus()
                    End If

                    ' These stop the Enter key from also reaching the text box.
                    e.SuppressKeyPress = True
                    e.Handled = True
                    product_grid.Visible = False
                Else
                    ' With no grid shown, Enter only moves focus in FullTextBox mode, and Purchase
                    ' Invoice, Opening Stock and Quotation vouchers go to the category combo first
                    ' when it is enabled.
                    If productSearchBy = "FullTextBox" Then
                        If Parent_Voucher = "Purchase Invoice" Or Parent_Voucher = "Opening Stock" Or Parent_Voucher = "Quotation" Then
                            If categcombo.Enabled = True Then
                                categcombo.Focus()
                            Else
                                qtytxt.Focus()
                            End If
                        Else
                            qtytxt.Focus()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub


End Class
