''' <summary>
''' Forwards each public call to one shared UpdateClass6_create_table_postgresql instance by calling
''' the method of the same name on it, and catches and discards any exception that call raises. No
''' method here depends on another, so callers may invoke them in any order. Each one returns
''' normally whether or not the forwarded work succeeded, so success or failure cannot be learned
''' through this class.
''' </summary>
Public Class UpdatePosgresql


    ''' <summary>
    ''' Created together with this object and reused by every method below, so any state it keeps
    ''' carries over between calls on the same UpdatePosgresql instance.
    ''' </summary>
    Private ReadOnly Updation6_pg As New UpdateClass6_create_table_postgresql

    Public Sub Table_Updation_postgresql()

        Try


            ' If this call throws, the empty Catch ends only this call, possibly part way through
            ' its work, and the caller carries on as though it had finished.
            Updation6_pg.Table_Updation6_postgresql()


        Catch ex As Exception

        End Try

    End Sub


    Public Sub product_master_quick_search()

        Try


            Updation6_pg.product_master_quick_search()


        Catch ex As Exception

        End Try

    End Sub

    Public Sub STOCK()
        Try


            Updation6_pg.STOCK()


        Catch ex As Exception

        End Try
    End Sub

    Public Sub stock_rpt()
        Try

            ' As in the other methods, nothing is logged or rethrown here, so a caller cannot tell
            ' a completed call from one that failed.
            Updation6_pg.stock_rpt()


        Catch ex As Exception

        End Try
    End Sub


    Public Sub profit()
        Try


            Updation6_pg.profit()


        Catch ex As Exception

        End Try

    End Sub

    Public Sub Client_ledger_account()
        Try


            Updation6_pg.Client_ledger_account()


        Catch ex As Exception

        End Try

    End Sub
    Public Sub account_group_view()
        Try


            Updation6_pg.account_group_view()


        Catch ex As Exception

        End Try

    End Sub

    Public Sub account_ledger_view()
        Try


            Updation6_pg.account_ledger_view()


        Catch ex As Exception

        End Try

    End Sub

    Public Sub bankDetail_view()
        Try


            Updation6_pg.bankDetail_view()


        Catch ex As Exception

        End Try

    End Sub

    Public Sub client_details_view()
        Try


            Updation6_pg.client_details_view()


        Catch ex As Exception

        End Try

    End Sub

    Public Sub Company_details_view()
        Try


            Updation6_pg.Company_details_view()


        Catch ex As Exception

        End Try

    End Sub
    Public Sub day_book()
        Try


            Updation6_pg.day_book()


        Catch ex As Exception

        End Try

    End Sub
    Public Sub journal_entry_master_view()
        Try


            Updation6_pg.journal_entry_master_view()


        Catch ex As Exception

        End Try

    End Sub

    Public Sub journal_entry_view()
        Try


            Updation6_pg.journal_entry_view()


        Catch ex As Exception

        End Try

    End Sub

    Public Sub tax_reports()
        Try


            Updation6_pg.tax_reports()


        Catch ex As Exception

        End Try

    End Sub

    Public Sub TrialBalance_view()
        Try


            Updation6_pg.TrialBalance_view()


        Catch ex As Exception

        End Try

    End Sub
    Public Sub voucher_invoice_view()
        Try


            Updation6_pg.voucher_invoice_view()


        Catch ex As Exception

        End Try

    End Sub

    Public Sub voucher_payment_details()
        Try


            Updation6_pg.voucher_payment_details()


        Catch ex As Exception

        End Try

    End Sub

    Public Sub voucher_QRcode_view()
        Try


            Updation6_pg.voucher_QRcode_view()


        Catch ex As Exception

        End Try

    End Sub
    Public Sub voucher_transaction_view()
        Try


            Updation6_pg.voucher_transaction_view()


        Catch ex As Exception

        End Try

    End Sub

    Public Sub voucherSettings_setup()
        Try


            Updation6_pg.voucherSettings_setup()


        Catch ex As Exception

        End Try

    End Sub

    Public Sub extended_tables_setup()
        Try


            ' The same swallowing applies here, so a caller running several of these methods in
            ' sequence always moves on to the next one, even after a failure.
            Updation6_pg.extended_tables_setup()


        Catch ex As Exception

        End Try

    End Sub
End Class
