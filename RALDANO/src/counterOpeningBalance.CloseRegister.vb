' Closes the cashier's counter register for the date chosen in the opening date picker when the
' close button is clicked. It first checks that totals are present. It then binds every displayed
' total as a parameter on the shared command and looks up cashier_register for that date and user.
' If the row is already closed, it stops. If an open row exists, it updates it; otherwise it
' inserts a full row. Both saving paths then mark this user's open transactionVoucher rows as
' closed, reset the amounts and print.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports Guna.UI2.WinForms

Partial Public Class counterOpeningBalance
    Inherits System.Windows.Forms.Form


    Private Sub closeregisterBtn_Click(sender As Object, e As EventArgs) Handles closeregisterBtn.Click
        Try
            Dim counterOpeningMessage As String
            ' Check if shared data is initialized
            If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()

            ' The message is chosen before any checks because both confirmation prompts below
            ' reuse it.
            If language = "AR" Then
                counterOpeningMessage = "هل تريد إغلاق سجل العداد؟"
            Else
                counterOpeningMessage = "Do you want close Counter register"
            End If
            ' An empty totalAmount text counts as no records loaded, so nothing is saved and focus
            ' returns to that box.
            If totalAmount.Text = "" Then
                If language = "AR" Then
                    MessageBox.Show("لا يوجد سجلات")
                Else
                    MessageBox.Show("There is no Records..!!")
                End If
                totalAmount.Focus()
                Exit Sub
            ElseIf Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' obj.cmd is shared, so its parameters are cleared first to keep leftovers from
                ' earlier queries from clashing with the names added here.
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@company", CompanyId)
                obj.cmd.Parameters.AddWithValue("@branch", BranchId)
                obj.cmd.Parameters.AddWithValue("@openingdate", openingDatepicker.Value.ToString("yyyy-MM-dd"))
                ' The opening time is the current time and is used only by the insert path; the
                ' update leaves an existing openingTime as it is.
                obj.cmd.Parameters.AddWithValue("@openingtime", Date.Now.ToString("HH:mm:ss"))
                obj.cmd.Parameters.AddWithValue("@closingdate", Date.Now.ToString("yyyy-MM-dd"))
                obj.cmd.Parameters.AddWithValue("@closingtime", Date.Now.ToString("HH:mm:ss"))
                ' Amounts are bound as the controls' text, so any conversion to the column types
                ' is left to the database.
                obj.cmd.Parameters.AddWithValue("@opeingBalance", openingAmount.Text)
                obj.cmd.Parameters.AddWithValue("@closingBalance", closingBalanceAmount.Text)
                obj.cmd.Parameters.AddWithValue("@cashinCounter", cashInCounter.Text)
                obj.cmd.Parameters.AddWithValue("@totalcashSales", totalCashAmount.Text)
                obj.cmd.Parameters.AddWithValue("@totalBankSales", totalcardAmount.Text)
                obj.cmd.Parameters.AddWithValue("@totalonlineSales", totalOnlineAmount.Text)
                obj.cmd.Parameters.AddWithValue("@totalCreditSales", totalCreditAmount.Text)
                obj.cmd.Parameters.AddWithValue("@totalSales", totalsalesAmount.Text)
                obj.cmd.Parameters.AddWithValue("@totalcashsalesReturn", totalsalesReturnAmount.Text)
                obj.cmd.Parameters.AddWithValue("@totalamount", totalAmount.Text)
                obj.cmd.Parameters.AddWithValue("@differenceAmount", differenceAmount.Text)
                obj.cmd.Parameters.AddWithValue("@username", UserId)
                obj.cmd.Parameters.AddWithValue("@entryDate", DateTime.Now.ToString("yyyy-MM-dd"))
                ' hijri_date is reused: it is formatted with ar_cultur and bound for the opening
                ' date, then overwritten for the closing date, so each value must be bound before
                ' the next assignment.
                hijri_date = openingDatepicker.Value.ToString("yyyy/MM/dd", ar_cultur)
                obj.cmd.Parameters.AddWithValue("@opening_hijri_date", hijri_date)
                hijri_date = Date.Now.ToString("yyyy/MM/dd", ar_cultur)
                obj.cmd.Parameters.AddWithValue("@closing_hijri_date", hijri_date)
                obj.cmd.Parameters.AddWithValue("@numberofsalesinvoice", numberofsaleslabel.Text)
                obj.cmd.Parameters.AddWithValue("@numberofsalesreturninvoice", numberofsalesreturnlabel.Text)

                ' Bound here so that either voucher update can set accountStatus to the literal
                ' "close".
                obj.cmd.Parameters.AddWithValue("@close", "close")
                ' A row for the same date and user that already has a closingDate means the
                ' register was closed before, so the save is refused.
                obj.gettable("SELECT openingDate FROM [cashier_register] WHERE openingDate=@openingdate and closingDate is not NULL and username= @username and " & GetCompanyBranchFilter(""))
                If obj.dt.Rows.Count > 0 Then
                    If language = "AR" Then
                        MessageBox.Show("هذا التاريخ مغلق بالفعل", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("This Date Already Closed.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    Exit Sub
                End If
                ' With the closed case ruled out, any row found here was opened but not closed and
                ' is updated; no row leads to a fresh insert.
                obj.gettable("SELECT openingDate FROM [cashier_register] WHERE openingDate=@openingdate and username= @username and " & GetCompanyBranchFilter(""))
                If obj.dt.Rows.Count > 0 Then
                    If MsgBox(counterOpeningMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        ' The update touches only rows whose closingBalance is NULL, so a register
                        ' whose closing balance was already written is not overwritten.
                        obj.execon("update cashier_register set 
                                    [openingBalance] =  @opeingBalance 
                                      ,[closingDate]= @closingdate
                                      ,[closingTime]= @closingtime
                                      ,[closingDateHijri]= @closing_hijri_date
                                      ,[closingBalance]= @closingBalance
                                      ,[cash_in_counter]= @cashinCounter
                                      ,[total_cash_sales]= @totalcashSales
                                      ,[total_bank_sales]= @totalBankSales
                                        ,[total_online_sales]=@totalonlineSales
                                      ,[total_credit_sales]= @totalCreditSales
                                        ,[total_sales]=@totalSales
                                      ,[total_cash_sales_return]= @totalcashsalesReturn
                                      ,[totalAmount]= @totalamount
                                      ,[differenceAmount]= @differenceAmount
                                     ,[numberofsalesInvoice]= @numberofsalesinvoice
                                     ,[numberofsalesReturnInvoice]= @numberofsalesreturninvoice
                                      ,[entryDate]= @entryDate
                                    where openingDate=@openingdate 
                                    And [closingBalance] is NULL 
                                    and username= @username
                                    and " & GetCompanyBranchFilter("") & "
                                    ")
                        ' Every voucher with a NULL status for this user and company/branch is
                        ' closed, whatever its date, and stamped with today's entry date.
                        obj.execon("update transactionVoucher set 
                                    [accountStatus] =  @close
                                    , [accountCloseDate]= @entryDate
                                    where [accountStatus] is NULL 
                                    and username= @username
                                    and " & GetCompanyBranchFilter("") & "
                                    ")
                        ' Clearing and printing happen only after the user confirms and both
                        ' updates have run.
                        amountsetzero()
                        print_doc()
                    End If
                Else
                    If MsgBox(counterOpeningMessage, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        ' Val gives 0 for text that is not numeric, and a result of 0 or less is
                        ' stored as a database NULL.
                        Dim financialYears As Integer = CInt(Val(Class_sharedData.financialYear))
                        ' This parameter is added only on the insert path because the update does
                        ' not use it; the clear at the start of the next click removes it.
                        obj.cmd.Parameters.AddWithValue("@financial_year", If(financialYears <= 0, DBNull.Value, CType(financialYears, Object)))
                        ' The insert writes both the opening and closing fields in one row for a
                        ' date that was never opened.
                        obj.execon("insert into [cashier_register] (
                             [company]  ,[branch] ,[openingDate]  ,[openingTime]  ,[openingDateHijri]  ,[openingBalance]
                                  ,[closingDate]  ,[closingTime]  ,[closingDateHijri]  ,[closingBalance]      ,[cash_in_counter]   ,[total_cash_sales]
                                  ,[total_bank_sales],[total_online_sales]    ,[total_credit_sales]  ,[total_sales]  ,[total_cash_sales_return]      ,[totalAmount]    ,[differenceAmount]
                                   ,[numberofsalesInvoice]   ,[numberofsalesReturnInvoice],[username]      ,[entryDate], [financial_year]
                                    )values ( 
                                    @company,@branch,@openingdate,@openingtime,@opening_hijri_date,@opeingBalance,@closingdate,@closingtime, @closing_hijri_date,@closingBalance
                                    ,@cashinCounter,@totalcashSales,@totalBankSales,@totalonlineSales,@totalCreditSales,@totalSales, @totalcashsalesReturn,@totalamount,@differenceAmount,@numberofsalesinvoice,@numberofsalesreturninvoice,@username,@entryDate,@financial_year)")
                        ' This is the same voucher close as the update path, so both paths leave
                        ' no open vouchers for this user.
                        obj.execon("update transactionVoucher set 
                                    [accountStatus] =  @close
                                    , [accountCloseDate]= @entryDate
                                    where [accountStatus] is NULL 
                                    and username= @username
                                    and " & GetCompanyBranchFilter("") & "
                                    ")
                        ' The amounts are reset and the document printed only after the insert and
                        ' the voucher update.
                        amountsetzero()
                        print_doc()
                    End If
                End If
            Else
            End If
        Catch ex As Exception
            ' Any exception from parameter binding or the queries is shown with its source and
            ' message instead of being raised further.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
End Class
