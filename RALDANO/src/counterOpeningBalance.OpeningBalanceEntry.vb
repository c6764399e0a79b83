' Records a cashier's opening balance for a date and keeps the counter's balance fields in step as
' amounts change. The save handler checks the register table in a fixed order: first for a closed
' entry, then for any entry on that date. It then updates the existing entry or inserts a new one.
' All its queries share the parameters on obj.cmd. The text-changed handlers derive the closing,
' cash and difference figures from the opening and total amounts, and the key-press handlers
' restrict typed input to one decimal number.
Imports System.Data.SqlClient
Imports System.Globalization

Partial Public Class counterOpeningBalance
    Inherits System.Windows.Forms.Form

    Private Sub saveOpeningBalanceBtn_Click(sender As Object, e As EventArgs) Handles saveOpeningBalanceBtn.Click
        Try
            ' Ensure shared data is loaded (self-sufficient loading)
            If String.IsNullOrEmpty(CompanyId) Then
                InitializeSharedData()
            End If

            ' Only an empty box is rejected here; the key-press filter limits what can be typed,
            ' and the amount is later passed to the database as text.
            If openingAmount.Text = "" Then
                If language = "AR" Then
                    Windows.Forms.MessageBox.Show("أدخل مبلغ الرصيد الافتتاحي الصحيح")
                Else
                    Windows.Forms.MessageBox.Show("Enter a valid opening balance amount..!!")
                End If
                openingAmount.Focus()
                Exit Sub
            End If



            '----------------  update  -----------
            If (Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server) Then

                ' Parameters are cleared once and then built up: both lookups and the update reuse
                ' the four shared values, and the save steps add further ones.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                obj.cmd.Parameters.AddWithValue("@openingdate", openingDatepicker.Value.ToString("yyyy-MM-dd"))
                obj.cmd.Parameters.AddWithValue("@cashier", UserId)

                ' A row on this date for this cashier with a closing date set means the day is
                ' closed, so saving stops before any change.
                obj.gettable("SELECT openingDate FROM [cashier_register] WHERE openingDate=@openingdate and closingDate is not NULL and username=@cashier and " & GetCompanyBranchFilter(""))
                If obj.dt.Rows.Count > 0 Then
                    If language = "AR" Then
                        Windows.Forms.MessageBox.Show("هذا التاريخ مغلق بالفعل", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        Windows.Forms.MessageBox.Show("This Date Already Closed.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    Exit Sub
                End If
                ' Any remaining row for the date is still open, so the balance is updated rather
                ' than inserted again.
                obj.gettable("SELECT openingDate FROM [cashier_register] WHERE openingDate=@openingdate and username=@cashier and " & GetCompanyBranchFilter(""))
                If obj.dt.Rows.Count > 0 Then
                    If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        obj.cmd.Parameters.AddWithValue("@opeingBalance", openingAmount.Text)
                        ' The closingBalance IS NULL condition keeps the update from touching a
                        ' row that already has a closing balance.
                        obj.execon("update cashier_register set [openingBalance] =  @opeingBalance where openingDate=@openingdate And [closingBalance] is NULL and username=@cashier and " & GetCompanyBranchFilter(""))
                    End If
                Else
                    If MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                        obj.cmd.Parameters.AddWithValue("@openingtime", DateTime.Now.ToString("HH:mm:ss"))
                        ' The stored hijri date comes from the same picker value, formatted with
                        ' ar_cultur instead of the invariant form used for openingDate.
                        hijri_date = openingDatepicker.Value.ToString("yyyy/MM/dd", ar_cultur)
                        obj.cmd.Parameters.AddWithValue("@hijri_date", hijri_date)
                        obj.cmd.Parameters.AddWithValue("@opeingBalance", openingAmount.Text)
                        obj.cmd.Parameters.AddWithValue("@username", UserId)
                        obj.cmd.Parameters.AddWithValue("@entryDate", DateTime.Now.ToString("yyyy-MM-dd"))
                        ' Add financial_year parameter
                        Dim financialYear = CInt(Val(Class_sharedData.financialYear))
                        obj.cmd.Parameters.AddWithValue("@financial_year", If(financialYear > 0, CType(financialYear, Object), DBNull.Value))
                        obj.execon("insert into [cashier_register] ([company]   ,[branch] ,[openingDate]  ,[openingTime],[openingDateHijri],[openingBalance],[username]   ,[entryDate], [financial_year])values ( @company,@branch,@openingdate,@openingtime,@hijri_date,@opeingBalance,@username,@entryDate,@financial_year)")

                    End If
                End If

            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Maps each digit to its Eastern Arabic form by writing its value into the second byte of a
    ''' two-byte UTF-8 sequence and decoding it. For example, '7' gives &amp;HA0 + 7 = &amp;HA7, and
    ''' D9 A7 decodes to U+0667. Characters that are not digits are copied unchanged.
    ''' </summary>
    Public Function TranslateNumerals(ByVal sIn As String) As String
        Dim utf8 As New System.Text.UTF8Encoding()
        Dim dec As System.Text.Decoder = utf8.GetDecoder()
        ' The buffer holds two chars, but each two-byte sequence decodes to one, so only ch(0) is
        ' read.
        Dim ch As Char() = New Char(1) {}
        Dim res As String
        'UTF-8 encoding of Eastern Arabic numerals starts with bytes D9 A0:
        Dim b As Byte() = New Byte() {&HD9, &HA0}
        Dim Outp As New System.Text.StringBuilder()

        For Each c As Char In sIn.ToCharArray
            If Char.IsDigit(c) Then
                b(1) = CByte(&HA0 + Char.GetNumericValue(c))
                dec.GetChars(b, 0, 2, ch, 0)
                Outp.Append(ch(0))
            Else
                Outp.Append(c)
            End If
        Next

        res = Outp.ToString
        Return (res)
    End Function

    Private Sub openingBalanceAmount_TextChanged(sender As Object, e As EventArgs) Handles openingBalanceAmount.TextChanged

        ' Closing = opening + total, and cash = closing − opening. With opening 100 and total
        ' 250.5, closing is 350.50, cash is 250.50 and difference is 0.00.
        closingBalanceAmount.Text = Format(Val(openingBalanceAmount.Text) + Val(totalAmount.Text), "0.00")
        cashInCounter.Text = Format(Val(closingBalanceAmount.Text) - Val(openingBalanceAmount.Text), "0.00")
        ' The difference is refreshed only for a positive total; otherwise it keeps its previous
        ' text.
        If Val(totalAmount.Text) > 0 Then
            differenceAmount.Text = Format(Val(cashInCounter.Text) - Val(totalAmount.Text), "0.00")
        End If

    End Sub

    Private Sub openingBalanceAmount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles openingBalanceAmount.KeyPress
        ' Control keys such as Backspace pass, so editing still works; any other non-digit except
        ' '.' is dropped.
        If (Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ".") Then
            e.Handled = True
        End If

        ' only allow one decimal point
        If (e.KeyChar = "." AndAlso CType(sender, TextBox).Text.IndexOf("."c) > -1) Then
            e.Handled = True
        End If
    End Sub

    Private Sub openingAmount_TextChanged(sender As Object, e As EventArgs) Handles openingAmount.TextChanged

    End Sub

    Private Sub closingBalanceAmount_TextChanged(sender As Object, e As EventArgs) Handles closingBalanceAmount.TextChanged


        ' This also runs when the opening handler writes closingBalanceAmount, so the same figures
        ' are recomputed a second time.
        cashInCounter.Text = Format(Val(closingBalanceAmount.Text) - Val(openingBalanceAmount.Text), "0.00")
        If Val(totalAmount.Text) > 0 Then
            differenceAmount.Text = Format(Val(cashInCounter.Text) - Val(totalAmount.Text), "0.00")
        End If

    End Sub

    Private Sub closingBalanceAmount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles closingBalanceAmount.KeyPress
        If (Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ".") Then
            e.Handled = True
        End If

        ' only allow one decimal point
        If (e.KeyChar = "." AndAlso CType(sender, TextBox).Text.IndexOf("."c) > -1) Then
            e.Handled = True
        End If
    End Sub

    Private Sub openingAmount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles openingAmount.KeyPress
        If (Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ".") Then
            e.Handled = True
        End If

        ' only allow one decimal point
        If (e.KeyChar = "." AndAlso CType(sender, TextBox).Text.IndexOf("."c) > -1) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Resetting the text fires openingBalanceAmount_TextChanged, which recalculates the dependent
    ''' fields.
    ''' </summary>
    Private Sub clear()
        openingBalanceAmount.Text = "0.00"

    End Sub

    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub
End Class
