' Migrates held sales invoices and opening stock from an older table layout to a newer
' header-and-lines layout, and creates the damage tables alongside. Each method first renames an
' old-layout table to a name ending in _old, testing for a column only the old layout has. It then
' checks whether the current name exists and, if not, creates the new header and line tables and
' copies the _old rows into them. Existence is judged by obj.gettable filling obj.dt with the
' table's INFORMATION_SCHEMA.COLUMNS rows; DDL goes through obj_new with the class field strSQL,
' and the copies through obj.execon. The rename must come before the existence check, because the
' freed name is what triggers creation and copying; on a second run both blocks are skipped.
Imports System.Data.SqlClient

Partial Public Class UpdateClass2

    ''' <summary>
    ''' Moves held sales invoices from the old layout keyed by hold_no into holded_Sales_invoice and
    ''' holded_Sales_transaction, which key on voucher_no and carry the columns of a full sales
    ''' invoice. Nothing is deleted: the old rows stay in the _old tables after the copy.
    ''' </summary>
    Private Sub createNew_tableForholdInvoice()
        ' A table exists here when it has at least one row in INFORMATION_SCHEMA.COLUMNS, matched
        ' by name without a schema. If holded_Sales_invoice_old exists, the rename has already
        ' run, so it is not tried again.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'holded_Sales_invoice_old'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' COL_LENGTH returns NULL when the table or the column is absent. So the rename
            ' happens only while holded_Sales_invoice still has the old hold_no column; a table
            ' already in the new layout, or none at all, is left alone.
            strSQL = "IF COL_LENGTH('holded_Sales_invoice', 'hold_no') IS NOT NULL EXEC sp_rename 'holded_Sales_invoice', 'holded_Sales_invoice_old';" + vbCrLf

            ' Any failure is caught and ignored, so the rename of the lines table below is
            ' attempted whatever happens here.
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' The lines table is tested on its own hold_no column, not on whether the header was
            ' renamed, so each rename depends only on its own table.
            strSQL = "IF COL_LENGTH('holded_Sales_transaction', 'hold_no') IS NOT NULL EXEC sp_rename 'holded_Sales_transaction', 'holded_Sales_transaction_old';" + vbCrLf
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

        End If

        ' After a successful rename this finds nothing and the create-and-copy branch runs. On
        ' later runs the new table exists and the whole branch is skipped, so the copy happens
        ' once.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'holded_Sales_invoice'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' Id is an identity column and is filled by the server. A failed CREATE is swallowed,
            ' and the inserts below still run.
            strSQL = "CREATE TABLE [holded_Sales_invoice](" _
                & "[Id] [int] IDENTITY(1,1) NOT NULL, " _
                & "	[company] [int] NULL, " _
                & "	[branch] [int] NULL, " _
                & "	[voucher_no] [nvarchar](50) NULL, " _
                & "	 " _
                & "	[client] [int] NULL, " _
                & "	[walk_in_client] NVARCHAR(MAX), " _
                & "	[date] [date] NULL, " _
                & "	[time] [time](7) NULL, " _
                & "	[taxable_amt] [decimal](18, 5) NULL, " _
                & "	[nontaxable_amt] [decimal](18, 5) NULL, " _
                & "		[sub_total] [decimal](18, 5) NULL, " _
                & "	[discount] [decimal](18, 5) NULL, " _
                & "[taxable_disc_amt] [decimal](18, 5) NULL, " _
                & "	[gross_amt] [decimal](18, 5) NULL, " _
                & "	[tax_amt] [decimal](18, 5) NULL, " _
                & "	[net_amt] [decimal](18, 5) NULL, " _
                & "	[Return_amt] [decimal](18, 5) NULL, " _
                & "	[freight_amt] [decimal](18, 5) NULL, " _
                & "	[discountFromNet] [decimal](18, 5) NULL, " _
                & "	[rounding_off] [decimal](18, 5) NULL, " _
                & "	[Net_payable] [decimal](18, 5) NULL, " _
                & "	 " _
                & " [originalInvoice_no] [nvarchar](50) NULL," _
                & "	[return_trx_no] [nvarchar](50) NULL, " _
                & "	[quotation_no] [nvarchar](50) NULL, " _
                & "	[contract_no] [nvarchar](50) NULL, " _
                & "	[order_no] [nvarchar](50) NULL, " _
                & "	[refer_no] [nvarchar](50) NULL, " _
                & "	[dueOrderdate] [nvarchar](50) NULL, " _
                & "	 " _
                & "	[service_ticket_no] [nvarchar](50) NULL, " _
                & "	[service_item_no] [nvarchar](50) NULL, " _
                & "	[aditional_terms] [text] NULL, " _
                & "	[username] [int] NULL, " _
                & "	[voucher_type] [nvarchar](50) NULL) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "

            ' obj_new is reused for every DDL statement in this class file; only its CommandText
            ' changes between calls.
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' No key or index ties lines to headers. The link is voucher_no, which both copies
            ' fill from the old hold_no.
            strSQL = "CREATE TABLE [holded_Sales_transaction](" _
                    & "[voucher_no] [nvarchar](50) NULL," _
                    & "	[barcode] [varchar](100) NOT NULL," _
                    & "	[exp_date] [nvarchar](50) NULL," _
                    & "	[batch_no] [nvarchar](500) NULL," _
                    & "	[um] [nvarchar](50) NULL," _
                    & "	[qty] [numeric](18, 3) NULL," _
                    & "	[price] [decimal](18, 5) NULL," _
                    & "	[disc_type] [varchar](50) NULL," _
                    & "	[item_discount] [decimal](18, 2) NULL," _
                    & "	[amount] [decimal](18, 5) NULL," _
                    & "	[tax_percentage] [decimal](18, 2) NULL," _
                    & "	[tax_amount] [decimal](18, 5) NULL," _
                    & "	[Item_total] [decimal](18, 5) NULL," _
                    & "	[warehouse] [int] NULL," _
                    & "	[sl_no] [int] NULL" _
                    & ") ON [PRIMARY]"


            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' Maps old header columns onto the new ones. Company and branch become 1, voucher_no
            ' takes hold_no, and time is the server's current time, not the old row's. sub_total
            ' takes the old gross_amt, gross_amt becomes gross minus discount, tax_amt takes
            ' Vat_amt, and Net_payable repeats net_amt. For example, gross 100, discount 10, Vat
            ' 13.5 and net 103.5 give sub_total 100, gross_amt 90, tax_amt 13.5, and net_amt and
            ' Net_payable 103.5. Return, freight, net discount and rounding start at 0,
            ' voucher_type is 'Sales Invoice', and client and the reference numbers stay NULL.
            obj.execon("
                INSERT INTO [holded_Sales_invoice] " _
                        & " ([company] " _
                    & " ,[branch] " _
                    & " ,[voucher_no]" _
                    & "                      ,[date]  " _
                    & "  ,[time]" _
                    & "  ,[taxable_amt]" _
                    & "  ,[nontaxable_amt]" _
                    & "  ,[sub_total]" _
                    & "  ,[discount]" _
                    & "  ,[taxable_disc_amt]" _
                    & "  ,[gross_amt]" _
                    & "  ,[tax_amt]" _
                    & "                   ,[net_amt]" _
                    & "   ,[Return_amt] " _
                    & " ,[freight_amt]" _
                    & "  ,[discountFromNet]  " _
                    & "  ,[rounding_off]" _
                    & " ,[Net_payable] " _
                    & " ,[username] " _
                    & " ,[voucher_type]" _
                    & "  )
                     SELECT " _
                    & "  1 " _
                    & " ,1 " _
                    & " ,[hold_no]" _
                    & "                      ,[date]  ,CONVERT(TIME, GETDATE())" _
                    & "  ,[taxable_amt] " _
                    & " ,[nontaxable_amt] " _
                    & " ,[gross_amt] " _
                    & " ,[discount] " _
                    & " ,[taxable_disc_amt] " _
                    & " ,([gross_amt]-[discount])  " _
                    & "  ,[Vat_amt]" _
                    & "                   ,[net_amt] " _
                    & "    ,0 " _
                    & "  ,0" _
                    & "  ,0 " _
                    & " ,0 " _
                    & " ,[net_amt] " _
                    & " ,[username]" _
                    & ",'Sales Invoice' " _
                    & "  FROM [holded_Sales_invoice_old]    
            ")


            ' There is no column list, so the values go in by position into the 15 columns created
            ' above. Adding, dropping or reordering a column there breaks this copy. Every line
            ' gets a tax percentage of 15.00 and warehouse 1, whatever the old row held. barcode is
            ' NOT NULL here, so an old line without one is copied with an empty barcode; otherwise
            ' it would fail the whole insert, and as holded_Sales_invoice now exists, no later run
            ' would copy the lines again.
            obj.execon("
                 INSERT INTO [holded_Sales_transaction]
                    SELECT " _
                    & " [hold_no] " _
                    & " ,ISNULL([barcode], '') " _
                    & " ,[exp_date] " _
                    & " ,[batch_no] " _
                    & " ,[um] " _
                    & " ,[qty]" _
                    & "  ,[price] " _
                    & " ,[disc_type]" _
                    & "  ,[item_discount]
      ,[amount]   " _
                    & " ,'15.00' " _
                    & " ,[tax_amount]" _
                    & "  ,[Item_total] " _
                    & " ,1 " _
                    & " ,[sl_no] FROM [holded_Sales_transaction_old]
            ")
        End If

    End Sub


    ''' <summary>
    ''' Uses the same rename-then-create steps for opening stock, with the damage tables created
    ''' alongside. The old opening_stock holds one row per item under a Transaction_no; the new
    ''' layout splits this into one header per voucher plus its lines. The damage tables start
    ''' empty, since nothing is copied into them here.
    ''' </summary>
    Private Sub createNew_tableForDamage()


        ' If opening_stock_old exists, both renames below have already been tried on an earlier
        ' run.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'opening_stock_old'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' opening_stock is renamed only while it still has the old Transaction_no column.
            strSQL = "IF COL_LENGTH('opening_stock', 'Transaction_no') IS NOT NULL EXEC sp_rename 'opening_stock', 'opening_stock_old';" + vbCrLf

            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try


            ' The test is on opening_stock_old, not on Damage_Items. So Damage_Items is set aside
            ' only when the opening-stock rename above succeeded; if that rename is skipped or
            ' fails, Damage_Items keeps its name.
            strSQL = "IF COL_LENGTH('opening_stock_old', 'Transaction_no') IS NOT NULL EXEC sp_rename 'Damage_Items', 'Damage_Items_old';" + vbCrLf
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

        End If


        ' damage_invoice is created only when it is missing; its creation does not depend on the
        ' renames above.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'damage_invoice'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' This header definition and the line definition below repeat those of opening_stock
            ' and opening_stock_transaction column for column, so a change to one pair is not
            ' carried over to the other.
            strSQL = " CREATE TABLE [damage_invoice](" _
                   & "[Id] [int] IDENTITY(1,1) NOT NULL, " _
                    & "	[company] [int] NULL, " _
                    & "	[branch] [int] NULL, " _
                    & "	[voucher_no] [nvarchar](50) NULL, " _
                    & "	 " _
                    & "	[invoice_type] [int] NULL, " _
                    & "	[client] [int] NULL, " _
                    & "	[walk_in_client] NVARCHAR(MAX), " _
                    & "	[date] [date] NULL, " _
                    & "	[time] [time](7) NULL, " _
                    & "	[taxable_amt] [decimal](18, 5) NULL, " _
                    & "	[nontaxable_amt] [decimal](18, 5) NULL, " _
                    & "		[sub_total] [decimal](18, 5) NULL, " _
                    & "	[discount] [decimal](18, 5) NULL, " _
                    & "[taxable_disc_amt] [decimal](18, 5) NULL, " _
                    & "	[gross_amt] [decimal](18, 5) NULL, " _
                    & "	[tax_amt] [decimal](18, 5) NULL, " _
                    & "	[net_amt] [decimal](18, 5) NULL, " _
                    & "	[Return_amt] [decimal](18, 5) NULL, " _
                    & "	[freight_amt] [decimal](18, 5) NULL, " _
                    & "	[discountFromNet] [decimal](18, 5) NULL, " _
                    & "	[rounding_off] [decimal](18, 5) NULL, " _
                    & "	[Net_payable] [decimal](18, 5) NULL, " _
                    & "	[Paid_amt] [decimal](18, 5) NULL, " _
                    & "	[Payment_type] [nvarchar](50) NULL, " _
                    & "	[Paid_amt1] [decimal](18, 5) NULL, " _
                    & "	[Payment_type2] [nvarchar](50) NULL, " _
                    & "	[Paid_amt2] [decimal](18, 5) NULL, " _
                    & "	[Bal_amt] [decimal](18, 5) NULL, " _
                    & "	[advance_amt] [decimal](18, 2) NULL, " _
                    & "	[client_balanace] [decimal](18, 2) NULL, " _
                    & " [originalInvoice_no] [nvarchar](50) NULL," _
                    & "	[return_trx_no] [nvarchar](50) NULL, " _
                    & "	[quotation_no] [nvarchar](50) NULL, " _
                    & "	[contract_no] [nvarchar](50) NULL, " _
                    & "	[order_no] [nvarchar](50) NULL, " _
                    & "	[refer_no] [nvarchar](50) NULL, " _
                    & "	[dueOrderdate] [nvarchar](50) NULL, " _
                    & "	[amount_in_words] [nvarchar](300) NULL, " _
                    & "	[service_ticket_no] [nvarchar](50) NULL, " _
                    & "	[service_item_no] [nvarchar](50) NULL, " _
                    & "	[aditional_terms] [text] NULL, " _
                    & "	[Hijri_date] [nvarchar](50) NULL, " _
                    & "	[financial_year] [int] NULL, " _
                    & "	[username] [int] NULL, " _
                    & "	[entryDate] [datetime] NULL, " _
                    & "	[editDate] [datetime] NULL " _
                    & ") ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "

            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try


            ' Lines link to damage_invoice only through voucher_no; there is no key between the
            ' two tables.
            strSQL = "CREATE TABLE [damage_transaction](" _
                    & "[voucher_no] [nvarchar](50) NULL," _
                    & "	[barcode] [varchar](100) NOT NULL," _
                    & "	[exp_date] [nvarchar](50) NULL," _
                    & "	[batch_no] [nvarchar](500) NULL," _
                    & "	[um] [nvarchar](50) NULL," _
                    & "	[qty] [numeric](18, 3) NULL," _
                    & "	[price] [decimal](18, 5) NULL," _
                    & "	[disc_type] [varchar](50) NULL," _
                    & "	[item_discount] [decimal](18, 2) NULL," _
                    & "	[amount] [decimal](18, 5) NULL," _
                    & "	[tax_percentage] [decimal](18, 2) NULL," _
                    & "	[tax_amount] [decimal](18, 5) NULL," _
                    & "	[Item_total] [decimal](18, 5) NULL," _
                    & "	[warehouse] [int] NULL," _
                    & "	[status] [nvarchar](20) NULL," _
                    & "	[sl_no] [int] NULL," _
                    & "	[financial_year] [int] NULL" _
                    & ") ON [PRIMARY]"


            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try


        End If

        ' After a successful rename this check finds nothing, which leads to creation and the
        ' one-time copy from opening_stock_old.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'opening_stock'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' The copy below inserts with no column list, filling the 45 columns after Id by
            ' position; SQL Server skips the identity column. Its value order must therefore match
            ' this definition exactly.
            strSQL = " CREATE TABLE [opening_stock](" _
                   & "[Id] [int] IDENTITY(1,1) NOT NULL, " _
                    & "	[company] [int] NULL, " _
                    & "	[branch] [int] NULL, " _
                    & "	[voucher_no] [nvarchar](50) NULL, " _
                    & "	 " _
                    & "	[invoice_type] [int] NULL, " _
                    & "	[client] [int] NULL, " _
                    & "	[walk_in_client] NVARCHAR(MAX), " _
                    & "	[date] [date] NULL, " _
                    & "	[time] [time](7) NULL, " _
                    & "	[taxable_amt] [decimal](18, 5) NULL, " _
                    & "	[nontaxable_amt] [decimal](18, 5) NULL, " _
                    & "		[sub_total] [decimal](18, 5) NULL, " _
                    & "	[discount] [decimal](18, 5) NULL, " _
                    & "[taxable_disc_amt] [decimal](18, 5) NULL, " _
                    & "	[gross_amt] [decimal](18, 5) NULL, " _
                    & "	[tax_amt] [decimal](18, 5) NULL, " _
                    & "	[net_amt] [decimal](18, 5) NULL, " _
                    & "	[Return_amt] [decimal](18, 5) NULL, " _
                    & "	[freight_amt] [decimal](18, 5) NULL, " _
                    & "	[discountFromNet] [decimal](18, 5) NULL, " _
                    & "	[rounding_off] [decimal](18, 5) NULL, " _
                    & "	[Net_payable] [decimal](18, 5) NULL, " _
                    & "	[Paid_amt] [decimal](18, 5) NULL, " _
                    & "	[Payment_type] [nvarchar](50) NULL, " _
                    & "	[Paid_amt1] [decimal](18, 5) NULL, " _
                    & "	[Payment_type2] [nvarchar](50) NULL, " _
                    & "	[Paid_amt2] [decimal](18, 5) NULL, " _
                    & "	[Bal_amt] [decimal](18, 5) NULL, " _
                    & "	[advance_amt] [decimal](18, 2) NULL, " _
                    & "	[client_balanace] [decimal](18, 2) NULL, " _
                    & " [originalInvoice_no] [nvarchar](50) NULL," _
                    & "	[return_trx_no] [nvarchar](50) NULL, " _
                    & "	[quotation_no] [nvarchar](50) NULL, " _
                    & "	[contract_no] [nvarchar](50) NULL, " _
                    & "	[order_no] [nvarchar](50) NULL, " _
                    & "	[refer_no] [nvarchar](50) NULL, " _
                    & "	[dueOrderdate] [nvarchar](50) NULL, " _
                    & "	[amount_in_words] [nvarchar](300) NULL, " _
                    & "	[service_ticket_no] [nvarchar](50) NULL, " _
                    & "	[service_item_no] [nvarchar](50) NULL, " _
                    & "	[aditional_terms] [text] NULL, " _
                    & "	[Hijri_date] [nvarchar](50) NULL, " _
                    & "	[financial_year] [int] NULL, " _
                    & "	[username] [int] NULL, " _
                    & "	[entryDate] [datetime] NULL, " _
                    & "	[editDate] [datetime] NULL " _
                    & ") ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "

            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try


            ' Compared with holded_Sales_transaction, this table adds status and financial_year,
            ' giving 17 columns, which the positional line copy below relies on.
            strSQL = "CREATE TABLE [opening_stock_transaction](" _
                    & "[voucher_no] [nvarchar](50) NULL," _
                    & "	[barcode] [varchar](100) NOT NULL," _
                    & "	[exp_date] [nvarchar](50) NULL," _
                    & "	[batch_no] [nvarchar](500) NULL," _
                    & "	[um] [nvarchar](50) NULL," _
                    & "	[qty] [numeric](18, 3) NULL," _
                    & "	[price] [decimal](18, 5) NULL," _
                    & "	[disc_type] [varchar](50) NULL," _
                    & "	[item_discount] [decimal](18, 2) NULL," _
                    & "	[amount] [decimal](18, 5) NULL," _
                    & "	[tax_percentage] [decimal](18, 2) NULL," _
                    & "	[tax_amount] [decimal](18, 5) NULL," _
                    & "	[Item_total] [decimal](18, 5) NULL," _
                    & "	[warehouse] [int] NULL," _
                    & "	[status] [nvarchar](20) NULL," _
                    & "	[sl_no] [int] NULL," _
                    & "	[financial_year] [int] NULL" _
                    & ") ON [PRIMARY]"


            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' Each Transaction_no becomes one header. The sum of the old amounts fills
            ' taxable_amt, sub_total, gross_amt, net_amt and Net_payable, while nontaxable,
            ' discount and tax stay 0. For example, three old rows of 10, 20 and 30 give 60 in
            ' each of those five columns. date, entryDate and editDate take the largest [year] in
            ' the group, time the largest time, and username the largest username. company,
            ' branch, invoice_type, both payment types and financial_year are 1; the rest are 0 or
            ' empty strings, and '' becomes 0 in the int client column.
            obj.execon("
                 INSERT INTO [opening_stock] " _
           & "           SELECT 1 " _
           & "      ,1 " _
           & "      ,[Transaction_no] " _
           & "      " _
           & "      ,1 " _
           & "      ,'' " _
           & "      ,''" _
           & "      ,max([year]) " _
           & "      ,max([time] ) " _
           & "        ,sum([amount]) " _
           & " " _
           & "      ,0 " _
           & "                 ,sum([amount])" _
           & "    ,0" _
           & "  ,0 " _
           & "           ,sum([amount])  " _
           & "           ,0" _
           & "                  ,sum([amount])  " _
           & "     ,0  ,0   " _
           & "    ,0       ,0 " _
           & "            ,sum([amount])" _
           & "       ,0" _
           & "     ,1" _
           & "       ,0       ,1 " _
           & "      ,0    " _
           & "        ,0  ,0" _
           & "        ,0  ,''" _
           & "     ,0       ,''       ,''       ,''       ,0 " _
           & "            ,''       ,''       ,''       ,''       ,''" _
           & "       ,''    " _
           & "       ,1    " _
           & "        ,max([username])" _
           & "       ,max([year] )" _
           & "        ,max([year])     FROM [opening_stock_old] group by [Transaction_no]   
            ")

            ' This copy is also positional, against the 17 columns of opening_stock_transaction.
            ' Each old row becomes one line, tied to its header by voucher_no = Transaction_no.
            ' disc_type is 'SR', the discount is 0, and warehouse, status, sl_no and
            ' financial_year are all 1. barcode is NOT NULL in the new table, so an old row
            ' without a barcode is copied with an empty one; otherwise it would fail the whole
            ' statement, and as opening_stock now exists, no later run would copy the lines again.
            obj.execon("
                 INSERT INTO [opening_stock_transaction]
                      " _
                   & "   SELECT " _
                   & " [Transaction_no]  " _
                   & " ,ISNULL([barcode], '') " _
                   & " ,'' " _
                   & " ,[batch_no] " _
                   & " ,[um]  " _
                   & "  ,[opening_Qty]" _
                   & "  ,[price] " _
                    & " ,'SR'" _
                   & "  ,0" _
                   & "  ,[amount]  " _
                   & "  ,[vat_percetage]  " _
                   & "  ,[tax_amount]  " _
                   & "  ,[Item_total]  " _
                   & "  ,1 " _
                   & "  ,1    " _
                   & "  ,1 " _
                   & "   ,1 " _
                   & "              FROM [opening_stock_old]  
                           ")
        End If

    End Sub


End Class
