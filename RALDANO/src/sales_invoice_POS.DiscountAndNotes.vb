' Recalculates the invoice's discounted pre-tax amount, tax amount and net total whenever the
' gross-discount box changes. It walks the item grid, limits that box to digits and one decimal
' point, and works out the taxable share of the gross discount. It also runs the notes pop-up
' panel. The recalculation depends on the form-level flags isLoadingData and isCalculatingTxt and
' on the DecimalPoint format string. The notes button colour follows whether notes_richtext holds
' any non-blank text, and it is refreshed on every edit and on OK.
Imports Guna.UI.WinForms

Partial Public Class sales_invoice_POS
    Inherits System.Windows.Forms.Form

    Private Sub disc_from_gross_txt_TextChanged(sender As Object, e As EventArgs) Handles disc_from_gross_txt.TextChanged
        ' Skips the recalculation while the form is loading data. isCalculatingTxt blocks a nested
        ' run while this handler writes other text boxes, and the Finally block clears it even
        ' after an error.
        If isLoadingData Then Return
        If isCalculatingTxt Then Return
        isCalculatingTxt = True
        Try
            ' Val returns 0 for empty or non-numeric text, so a cleared box still passes this test
            ' and recalculates with no discount.
            If Val(disc_from_gross_txt.Text) >= 0.0 Then
                Dim totalNetOfVAT As Decimal = 0.0
                Dim totalTaxableAmount As Decimal = 0.0
                Dim totalVAT As Decimal = 0.0
                Dim totalCgstAmount As Decimal = 0.0
                Dim totalSgstAmount As Decimal = 0.0
                Dim totalCessAmount As Decimal = 0.0
                Dim cgst_amt_2 As Decimal = 0.0
                Dim sgst_amt_2 As Decimal = 0.0
                Dim cess_amt_2 As Decimal = 0.0
                Dim row As Integer
                For row = 0 To DataGridView1.RowCount - 1
                    ' Rows with no barcode, such as the grid's blank entry row, add nothing to the
                    ' totals.
                    If Convert.ToString(DataGridView1.Item("Barcode", row).Value) = "" Then
                        Continue For
                    End If
                    Dim itemQty As Decimal = Val(DataGridView1.Item("Qty", row).Value)
                    Dim itemPrice As Decimal = Val(DataGridView1.Item("Price", row).Value)
                    Dim discountType As String = Convert.ToString(DataGridView1.Item("disctype", row).Value)
                    Dim xdisc As Decimal = Val(DataGridView1.Item("Discount", row).Value)
                    ' A "%" discount is a share of the line amount: qty 2 at price 50 with 10
                    ' gives 10. Any other type uses the number as a flat amount.
                    Dim disc As Decimal = If(discountType = "%", (itemQty * itemPrice * xdisc) / 100, xdisc)
                    Dim net As Decimal = Val((itemQty * itemPrice)) - disc
                    Dim vat_rate As Decimal = Val(DataGridView1.Item("vat_cgst_rate", row).Value)
                    Dim cgst_rate As Decimal = Val(DataGridView1.Item("sgst_rate", row).Value)
                    Dim igstrate As Decimal = Val(DataGridView1.Item("igstrate", row).Value)
                    Dim cessRate As Decimal = Val(DataGridView1.Item("cessRate", row).Value)
                    Dim vat As Decimal = 0.0
                    Dim cgst As Decimal = 0.0
                    Dim igst As Decimal = 0.0
                    Dim cess As Decimal = 0.0
                    ' With inclusive prices, net already contains tax, so the base is backed out:
                    ' net 118 with rates summing to 18 gives a taxable base of 100 and VAT at 18%
                    ' of 18. In both branches totalNetOfVAT ends up as the pre-tax base and
                    ' totalTaxableAmount as the tax-inclusive total.
                    If inclusiveTaxPrice_checkbox.Checked Then
                        Dim totalTaxRate As Decimal = vat_rate + cgst_rate + igstrate + cessRate
                        Dim taxable As Decimal = net / (1 + (totalTaxRate / 100))
                        vat = (taxable * vat_rate) / 100
                        cgst = (taxable * cgst_rate) / 100
                        igst = (taxable * igstrate) / 100
                        cess = (taxable * cessRate) / 100
                        totalNetOfVAT += taxable
                        totalVAT += vat
                        totalCgstAmount += cgst
                        totalSgstAmount += igst
                        totalCessAmount += cess
                        totalTaxableAmount += net
                    Else
                        vat = (net * vat_rate) / 100
                        cgst = (net * cgst_rate) / 100
                        igst = (net * igstrate) / 100
                        cess = (net * cessRate) / 100
                        totalNetOfVAT += net
                        totalVAT += vat
                        totalCgstAmount += cgst
                        totalSgstAmount += igst
                        totalCessAmount += cess
                        totalTaxableAmount += net + vat + cgst + igst + cess
                    End If
                Next
                ' A zero or empty subtotal skips all discount maths and zeroes the displayed
                ' figures.
                If Val(SubTotal_txt.Text) > 0.0 Then
                    ' When the user is typing in the net-discount box, the gross discount comes
                    ' off the pre-tax base and the net discount comes off the tax-inclusive total.
                    ' The gap between the two results is then split across the tax types by each
                    ' one's share of total tax.
                    If disc_from_net_txt.Focused Then
                        Dim netDiscount As Decimal = Val(disc_from_net_txt.Text)
                        Dim grossDiscount As Decimal = Val(disc_from_gross_txt.Text)
                        gross_amt_2.Text = Format(totalNetOfVAT - grossDiscount, DecimalPoint)
                        Netamttxt.Text = Format(totalTaxableAmount - netDiscount, DecimalPoint)
                        ' Reads back the formatted text, so the split works on the values rounded
                        ' by DecimalPoint.
                        Dim discountToAllocate As Decimal = Val(Netamttxt.Text) - Val(gross_amt_2.Text)
                        Dim totalTaxes As Decimal = totalVAT + totalCgstAmount + totalSgstAmount + totalCessAmount
                        Dim discountForVAT As Decimal = 0.0
                        Dim discountForCGST As Decimal = 0.0
                        Dim discountForSGST As Decimal = 0.0
                        Dim discountForCess As Decimal = 0.0
                        ' With no tax at all the shares stay 0, which also avoids dividing by
                        ' zero.
                        If totalTaxes > 0 Then
                            discountForVAT = discountToAllocate * (totalVAT / totalTaxes)
                            discountForCGST = discountToAllocate * (totalCgstAmount / totalTaxes)
                            discountForSGST = discountToAllocate * (totalSgstAmount / totalTaxes)
                            discountForCess = discountToAllocate * (totalCessAmount / totalTaxes)
                        End If
                        vattext.Text = Format(discountForVAT, DecimalPoint)
                        cgst_amt_2 = discountForCGST
                        sgst_amt_2 = discountForSGST
                        cess_amt_2 = discountForCess
                    Else
                        Dim xdiscount As Decimal = Val(disc_from_gross_txt.Text)
                        ' Each tax is scaled by the fraction of the base left after the discount.
                        ' For example, base 100 with discount 10 gives a ratio of 0.9, so VAT of
                        ' 18 becomes 16.2 and the net total becomes 90 + 16.2 = 106.2.
                        Dim xRatio As Decimal = 1 - (xdiscount / totalNetOfVAT)
                        gross_amt_2.Text = Format(totalNetOfVAT - xdiscount, DecimalPoint)
                        Dim xdiscountedVAT As Decimal = totalVAT * xRatio
                        Dim xdiscountedCGST As Decimal = totalCgstAmount * xRatio
                        Dim xdiscountedSGST As Decimal = totalSgstAmount * xRatio
                        Dim xdiscountedCess As Decimal = totalCessAmount * xRatio

                        vattext.Text = Format(xdiscountedVAT, DecimalPoint)
                        cgst_amt_2 = xdiscountedCGST
                        sgst_amt_2 = xdiscountedSGST
                        cess_amt_2 = xdiscountedCess

                        Netamttxt.Text = Format(Val(gross_amt_2.Text) + xdiscountedVAT + cgst_amt_2 + sgst_amt_2 + cess_amt_2, DecimalPoint)
                    End If
                Else
                    ' These cleared values are what the user sees whenever the subtotal is not
                    ' positive.
                    gross_amt_2.Text = "0.00"
                    Netamttxt.Text = "0.00"
                    vattext.Text = "0.00"
                    cgst_amt_2 = Nothing
                    sgst_amt_2 = Nothing
                    cess_amt_2 = Nothing
                End If
            End If
        Catch ex As Exception
            ' Errors are reported to the user and not rethrown, so typing can continue.
            MsgBox("Error in disc_from_gross_txt_TextChanged: " & ex.Message, MsgBoxStyle.Critical)
        Finally
            isCalculatingTxt = False
        End Try
    End Sub

    Private Sub disc_from_gross_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles disc_from_gross_txt.KeyPress
        ' Allow control characters (like Backspace)
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "."c Then
            ' Marking the key as handled drops it. Only control keys, digits and '.' reach the
            ' box, so a minus sign can never be typed.
            e.Handled = True
        End If

        ' Allow only one decimal point
        If e.KeyChar = "."c AndAlso disc_from_gross_txt.Text.IndexOf("."c) > -1 Then
            ' A second '.' is dropped once the text already contains one.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' With an active promotion the whole gross discount counts as taxable. Otherwise it is
    ''' pro-rated by the taxable share of sales: taxable 300, non-taxable 100 and discount 40 give
    ''' 40 / 400 × 300 = 30. A zero sales total returns 0.
    ''' </summary>
    Public Function GetTaxableDiscountAmount() As Decimal
        If Val(promotions) > 0 Then
            Return Val(disc_from_gross_txt.Text)
        End If

        ' Calculate total sales amount
        Dim totalSalesAmount As Decimal = taxable_total_str + nontaxable_total_str

        ' Calculate discount proportion over taxable amount
        Return If(totalSalesAmount > 0, CDec(Val(disc_from_gross_txt.Text) / totalSalesAmount * taxable_total_str), 0)
    End Function

    Private Sub NumberPadPanel_Paint(sender As Object, e As PaintEventArgs) Handles NumberPadPanel.Paint
    End Sub

    ''' <summary>
    ''' Re-runs the number-pad layout whenever the panel's size changes.
    ''' </summary>
    Private Sub NumberPadPanel_SizeChanged(sender As Object, e As EventArgs) Handles NumberPadPanel.SizeChanged
        ResizeNumberPad()
    End Sub


    ''' <summary>
    ''' A control can have only one parent, so the panel is detached from any other host before this
    ''' form adds it. After that the same fixed size, style and layout are applied on every open.
    ''' </summary>
    Private Sub NotesBtn_Click(sender As Object, e As EventArgs) Handles NotesBtn.Click
        Try
            ' Check if NotesPanel is already displayed on this form
            If NotesPanel.Parent Is Nothing OrElse NotesPanel.Parent IsNot Me Then

                ' Remove NotesPanel from its previous parent (if any)
                If NotesPanel.Parent IsNot Nothing Then
                    NotesPanel.Parent.Controls.Remove(NotesPanel)
                End If

                ' Add NotesPanel to the current form
                Me.Controls.Add(NotesPanel)
            End If

            ' Set size and style for NotesPanel
            NotesPanel.Size = New Drawing.Size(250, 200)
            NotesPanel.BackColor = Color.WhiteSmoke
            NotesPanel.BorderStyle = BorderStyle.FixedSingle

            ' Set size and style for the notes_richtext
            notes_richtext.Size = New Drawing.Size(240, 125)

            ' Set size and location for the buttons
            NotesOkbtn.Location = New Point(10, 160)
            ' The buttons sit at y 160, below the 125-high text box, and together they span 240
            ' pixels inside the 250-wide panel.
            NotesOkbtn.Size = New Size(110, 30)
            Notescancelbtn.Location = New Point(130, 160)
            Notescancelbtn.Size = New Size(110, 30)

            ' Make sure the NotesPanel is visible
            NotesPanel.Visible = True

            ' Bring NotesPanel to the front
            NotesPanel.BringToFront()

            ' Center the panel inside the parent control
            displayPanel = NotesPanel
            ' Falls back to the form itself if the panel somehow has no parent.
            Dim parentControl = If(displayPanel.Parent, Me)
            If parentControl IsNot Nothing Then
                ' Integer division centres the panel: a client area of 800×600 with the 250×200
                ' panel gives left 275 and top 200.
                displayPanel.Left = (parentControl.ClientSize.Width - displayPanel.Width) \ 2
                displayPanel.Top = (parentControl.ClientSize.Height - displayPanel.Height) \ 2
            End If

            ' Focus on the richtext box for note input
            notes_richtext.Focus()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub


    ''' <summary>
    ''' OK only hides the panel. The note stays in notes_richtext and the button colour is refreshed
    ''' to match it.
    ''' </summary>
    Private Sub NotesOkbtn_Click(sender As Object, e As EventArgs) Handles NotesOkbtn.Click
        ' Hide the NotesPanel and update button color based on note presence
        NotesPanel.Visible = False
        UpdateNotesButtonColor()

    End Sub

    ''' <summary>
    ''' Shows red with white text while the notes hold non-blank text, and restores
    ''' notesBtnDefaultBackColor otherwise. Any exception is swallowed, so a colour update never
    ''' interrupts typing.
    ''' </summary>
    Private Sub UpdateNotesButtonColor()
        Try
            If NotesBtn IsNot Nothing Then
                If Not String.IsNullOrWhiteSpace(notes_richtext.Text) Then
                    NotesBtn.BackColor = Color.Red
                    NotesBtn.ForeColor = Color.White
                Else
                    NotesBtn.BackColor = notesBtnDefaultBackColor
                    NotesBtn.ForeColor = Color.White
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub notes_richtext_TextChanged(sender As Object, e As EventArgs) Handles notes_richtext.TextChanged
        ' Update the NotesBtn appearance based on the presence of text
        UpdateNotesButtonColor()
    End Sub

    ''' <summary>
    ''' Cancel also just hides the panel. Text already typed is not cleared, so it remains in
    ''' notes_richtext.
    ''' </summary>
    Private Sub Notescancelbtn_Click(sender As Object, e As EventArgs) Handles Notescancelbtn.Click
        NotesPanel.Visible = False

    End Sub

End Class
