' Migrates the sales part of a SQL Server database to a newer schema. It moves the old sales
' invoice and return tables aside under an _old suffix and cleans their amounts, then builds new
' tables with extra columns, copies rows across, and renames, adds or drops columns on the
' line-item and QR code tables. Each routine first probes INFORMATION_SCHEMA.COLUMNS through
' obj.gettable and reads obj.dt, so once its change is in place a later run returns early. Schema
' statements go through strSQL and the command in obj_new, each inside an empty Catch so that one
' failure does not stop the rest, while data statements go through obj.execon.
' createNew_tableForsales reads the _old tables that vouchertable_rename produces and only
' proceeds when Sales_invoice has no columns, so the rename must run first.
Imports System.Data.SqlClient
Partial Public Class UpdateClass2
    ''' <summary>
    ''' Builds the new invoice, return and audit tables and fills the invoice and return ones from
    ''' their _old copies; nothing here drops the _old tables, so they remain after the copy.
    ''' </summary>
    Private Sub createNew_tableForsales()
        ' The probe matches on table name alone, so any Sales_invoice with at least one column, in
        ' any schema, ends the method; once vouchertable_rename has moved it to Sales_invoice_old,
        ' the work below goes ahead.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_invoice'")
        If obj.dt.Rows.Count > 0 Then
            Exit Sub
        End If
        ' Id is an IDENTITY column, which is why the positional INSERT below supplies one value
        ' fewer than the table has columns: SQL Server fills Id itself and the 47 selected values
        ' line up with the remaining columns in declared order.
        strSQL = " CREATE TABLE [Sales_invoice](" &
"[Id] [int] IDENTITY(1,1) NOT NULL, " &
"	[company] [int] NULL, " &
"	[branch] [int] NULL, " &
"	[voucher_no] [nvarchar](50) NULL, " &
"	 " &
"	[invoice_type] [int] NULL, " &
"	[client] [int] NULL, " &
"	[walk_in_client] NVARCHAR(MAX), " &
"	[date] [date] NULL, " &
"	[time] [time](7) NULL, " &
"	[taxable_amt] [decimal](18, 5) NULL, " &
"	[nontaxable_amt] [decimal](18, 5) NULL, " &
"		[sub_total] [decimal](18, 5) NULL, " &
"	[discount] [decimal](18, 5) NULL, " &
        "[taxable_disc_amt] [decimal](18, 5) NULL, " &
"	[gross_amt] [decimal](18, 5) NULL, " &
"	[tax_amt] [decimal](18, 5) NULL, " &
"	[net_amt] [decimal](18, 5) NULL, " &
"	[Return_amt] [decimal](18, 5) NULL, " &
"	[freight_amt] [decimal](18, 5) NULL, " &
"	[discountFromNet] [decimal](18, 5) NULL, " &
"	[rounding_off] [decimal](18, 5) NULL, " &
"	[Net_payable] [decimal](18, 5) NULL, " &
"	[Paid_amt] [decimal](18, 5) NULL, " &
"	[Payment_type] [nvarchar](50) NULL, " &
"	[Paid_amt1] [decimal](18, 5) NULL, " &
"	[Payment_type2] [nvarchar](50) NULL, " &
"	[Paid_amt2] [decimal](18, 5) NULL, " &
"	[Bal_amt] [decimal](18, 5) NULL, " &
    "	[amount_received] [decimal](18, 2) NULL, " &
    "	[change_return] [decimal](18, 2) NULL, " &
    "	[advance_amt] [decimal](18, 2) NULL, " &
    "	[client_balanace] [decimal](18, 2) NULL, " &
    "[originalInvoice_no] [nvarchar](50) NULL," &
    "	[return_trx_no] [nvarchar](50) NULL, " &
"	[quotation_no] [nvarchar](50) NULL, " &
"	[contract_no] [nvarchar](50) NULL, " &
"	[order_no] [nvarchar](50) NULL, " &
"	[refer_no] [nvarchar](50) NULL, " &
"	[dueOrderdate] [nvarchar](50) NULL, " &
"	[amount_in_words] [nvarchar](300) NULL, " &
"	[service_ticket_no] [nvarchar](50) NULL, " &
"	[service_item_no] [nvarchar](50) NULL, " &
"	[aditional_terms] [text] NULL, " &
"	[Hijri_date] [nvarchar](50) NULL, " &
"	[financial_year] [int] NULL, " &
"	[username] [int] NULL, " &
"	[entryDate] [datetime] NULL, " &
"	[editDate] [datetime] NULL" &
" ) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "
        obj_new.CommandText = strSQL
        ' An empty Catch swallows the error when the table cannot be created, for example because
        ' it already exists, and execution moves on to the copy.
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' The copy names no target columns, so each selected value must keep the position of its
        ' column in the CREATE above, and adding or reordering a column in either place shifts
        ' every value after it. company, branch and financial_year become 1, sub_total is rebuilt
        ' as taxable plus nontaxable (100 + 20 gives 120), gross_amt becomes old gross minus
        ' discount (120 - 10 gives 110), Paid_amt is copied into Paid_amt1 too, and entryDate and
        ' editDate both take the old date.
        obj.execon("
                 INSERT INTO [Sales_invoice]              SELECT 1       ,1       ,[invoice_no]      
                 ,[invoice_type]       ,[Cutomer]       ,''       ,[date]       ,[time]       ,[taxable_amt]   
            ,[nontaxable_amt]            ,([taxable_amt]+ [nontaxable_amt]  )      ,[discount]  ,[taxable_disc_amt]       ,([gross_amt]-[discount] )          ,[vat_amt]
             ,[net_amt]       ,[Return_amt]       ,[freight_amt]       ,0       ,[rounding_off]   
            ,[Net_payable]       ,[Paid_amt]       ,[Payment_type]       ,[Paid_amt]       ,1       ,0    
            ,[Bal_amt]       ,0       ,0       ,[advance_amt]       ,0  ,''     ,[return_trx_no]       ,[quotation_no]       ,''       ,''       ,[refer_no]  
            ,''       ,[amount_in_words]       ,''       ,''       ,''       ,[Hijri_date]       ,1    
            ,[username]       ,[date]       ,[date]    FROM [Sales_invoice_old]   
            ")

        ' Same columns as Sales_invoice except amount_received and change_return, and it is left
        ' empty: no rows are copied into it here.
        strSQL = " CREATE TABLE [Sales_invoice_temp](" &
        " [Id] [int] IDENTITY(1,1) NOT NULL," &
        "		[company] [int] NULL, " &
        "	[branch] [int] NULL, " &
        "	[voucher_no] [nvarchar](50) NULL, " &
        "	 " &
        "	[invoice_type] [int] NULL, " &
        "	[client] [int] NULL, " &
        "	[walk_in_client]  NVARCHAR(MAX), " &
        "	[date] [date] NULL, " &
        "	[time] [time](7) NULL, " &
        "	[taxable_amt] [decimal](18, 5) NULL, " &
        "	[nontaxable_amt] [decimal](18, 5) NULL, " &
        "	 " &
        "	[sub_total] [decimal](18, 5) NULL, " &
        "	[discount] [decimal](18, 5) NULL," &
        "[taxable_disc_amt] [decimal](18, 5) NULL,  " &
        "	[gross_amt] [decimal](18, 5) NULL, " &
        "	[tax_amt] [decimal](18, 5) NULL, " &
        "	[net_amt] [decimal](18, 5) NULL, " &
        "	[Return_amt] [decimal](18, 5) NULL, " &
        "	[freight_amt] [decimal](18, 5) NULL, " &
        "	[discountFromNet] [decimal](18, 5) NULL, " &
        "	[rounding_off] [decimal](18, 5) NULL, " &
        "	[Net_payable] [decimal](18, 5) NULL, " &
        "	[Paid_amt] [decimal](18, 5) NULL, " &
        "	[Payment_type] [nvarchar](50) NULL, " &
        "	[Paid_amt1] [decimal](18, 5) NULL, " &
        "	[Payment_type2] [nvarchar](50) NULL, " &
        "	[Paid_amt2] [decimal](18, 5) NULL, " &
        "	[Bal_amt] [decimal](18, 5) NULL, " &
        "	[advance_amt] [decimal](18, 2) NULL, " &
        "	[client_balanace] [decimal](18, 2) NULL, " &
        "[originalInvoice_no] [nvarchar](50) NULL," &
        "	[return_trx_no] [nvarchar](50) NULL, " &
        "	[quotation_no] [nvarchar](50) NULL, " &
        "	[contract_no] [nvarchar](50) NULL, " &
        "	[order_no] [nvarchar](50) NULL, " &
        "	[refer_no] [nvarchar](50) NULL, " &
        "	[dueOrderdate] [nvarchar](50) NULL, " &
        "	[amount_in_words] [nvarchar](300) NULL, " &
        "	[service_ticket_no] [nvarchar](50) NULL, " &
        "	[service_item_no] [nvarchar](50) NULL, " &
        "	[aditional_terms] [text] NULL, " &
        "	[Hijri_date] [nvarchar](50) NULL, " &
        "	[financial_year] [int] NULL, " &
        "	[username] [int] NULL, " &
        "	[entryDate] [datetime] NULL, " &
        "	[editDate] [datetime] NULL" &
        " ) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Has no Id column, and edited_no is its only NOT NULL column, so any insert into this
        ' table must supply it; like the temp table it is created empty.
        strSQL = " CREATE TABLE [Edited_Sales_invoice]( " &
        "	[company] [int] NULL, " &
        "	[branch] [int] NULL, " &
        "	[voucher_no] [nvarchar](50) NULL, " &
        "	 " &
        "	[invoice_type] [int] NULL, " &
        "	[client] [int] NULL, " &
        "	[walk_in_client] NVARCHAR(MAX), " &
        "	[date] [date] NULL, " &
        "	[time] [time](7) NULL, " &
        "	[taxable_amt] [decimal](18, 5) NULL, " &
        "	[nontaxable_amt] [decimal](18, 5) NULL, " &
        "		[sub_total] [decimal](18, 5) NULL, " &
        "	[discount] [decimal](18, 5) NULL," &
        "[taxable_disc_amt] [decimal](18, 5) NULL,  " &
        "	[gross_amt] [decimal](18, 5) NULL, " &
        "	[tax_amt] [decimal](18, 5) NULL, " &
        "	[net_amt] [decimal](18, 5) NULL, " &
        "	[Return_amt] [decimal](18, 5) NULL, " &
        "	[freight_amt] [decimal](18, 5) NULL, " &
        "	[discountFromNet] [decimal](18, 5) NULL, " &
        "	[rounding_off] [decimal](18, 5) NULL, " &
        "	[Net_payable] [decimal](18, 5) NULL, " &
        "	[Paid_amt] [decimal](18, 5) NULL, " &
        "	[Payment_type] [nvarchar](50) NULL, " &
        "	[Paid_amt1] [decimal](18, 5) NULL, " &
        "	[Payment_type2] [nvarchar](50) NULL, " &
        "	[Paid_amt2] [decimal](18, 5) NULL, " &
        "	[Bal_amt] [decimal](18, 5) NULL, " &
        "	[advance_amt] [decimal](18, 2) NULL, " &
        "	[client_balanace] [decimal](18, 2) NULL, " &
        "[originalInvoice_no] [nvarchar](50) NULL," &
        "	[return_trx_no] [nvarchar](50) NULL, " &
        "	[quotation_no] [nvarchar](50) NULL, " &
        "	[contract_no] [nvarchar](50) NULL, " &
        "	[order_no] [nvarchar](50) NULL, " &
        "	[refer_no] [nvarchar](50) NULL, " &
        "	[dueOrderdate] [nvarchar](50) NULL, " &
        "	[amount_in_words] [nvarchar](300) NULL, " &
        "	[service_ticket_no] [nvarchar](50) NULL, " &
        "	[service_item_no] [nvarchar](50) NULL, " &
        "	[aditional_terms] [text] NULL, " &
        "	[Hijri_date] [nvarchar](50) NULL, " &
        "	[financial_year] [int] NULL, " &
        "	[username] [int] NULL, " &
        "	[entryDate] [datetime] NULL, " &
        "	[editDate] [datetime] NULL, " &
        "[edited_no] [int] NOT NULL," &
        "[edited_user] [nvarchar](150) NULL" &
        " ) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Matches Edited_Sales_invoice's columns except that deleted_user replaces edited_no and
        ' edited_user, so every column here accepts NULL.
        strSQL = " CREATE TABLE [deleted_Sales_invoice]( " &
        "	[company] [int] NULL, " &
        "	[branch] [int] NULL, " &
        "	[voucher_no] [nvarchar](50) NULL, " &
        "	 " &
        "	[invoice_type] [int] NULL, " &
        "	[client] [int] NULL, " &
        "	[walk_in_client]  NVARCHAR(MAX), " &
        "	[date] [date] NULL, " &
        "	[time] [time](7) NULL, " &
        "	[taxable_amt] [decimal](18, 5) NULL, " &
        "	[nontaxable_amt] [decimal](18, 5) NULL, " &
        " 	[sub_total] [decimal](18, 5) NULL, " &
        "	[discount] [decimal](18, 5) NULL," &
        "[taxable_disc_amt] [decimal](18, 5) NULL,  " &
        "	[gross_amt] [decimal](18, 5) NULL, " &
        "	[tax_amt] [decimal](18, 5) NULL, " &
        "	[net_amt] [decimal](18, 5) NULL, " &
        "	[Return_amt] [decimal](18, 5) NULL, " &
        "	[freight_amt] [decimal](18, 5) NULL, " &
        "	[discountFromNet] [decimal](18, 5) NULL, " &
        "	[rounding_off] [decimal](18, 5) NULL, " &
        "	[Net_payable] [decimal](18, 5) NULL, " &
        "	[Paid_amt] [decimal](18, 5) NULL, " &
        "	[Payment_type] [nvarchar](50) NULL, " &
        "	[Paid_amt1] [decimal](18, 5) NULL, " &
        "	[Payment_type2] [nvarchar](50) NULL, " &
        "	[Paid_amt2] [decimal](18, 5) NULL, " &
        "	[Bal_amt] [decimal](18, 5) NULL, " &
        "	[advance_amt] [decimal](18, 2) NULL, " &
        "	[client_balanace] [decimal](18, 2) NULL, " &
        "[originalInvoice_no] [nvarchar](50) NULL," &
        "	[return_trx_no] [nvarchar](50) NULL, " &
        "	[quotation_no] [nvarchar](50) NULL, " &
        "	[contract_no] [nvarchar](50) NULL, " &
        "	[order_no] [nvarchar](50) NULL, " &
        "	[refer_no] [nvarchar](50) NULL, " &
        "	[dueOrderdate] [nvarchar](50) NULL, " &
        "	[amount_in_words] [nvarchar](300) NULL, " &
        "	[service_ticket_no] [nvarchar](50) NULL, " &
        "	[service_item_no] [nvarchar](50) NULL, " &
        "	[aditional_terms] [text] NULL, " &
        "	[Hijri_date] [nvarchar](50) NULL, " &
        "	[financial_year] [int] NULL, " &
        "	[username] [int] NULL, " &
        "	[entryDate] [datetime] NULL, " &
        "	[editDate] [datetime] NULL," &
        "[deleted_user] [nvarchar](150) NULL" &
        " ) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Same column list and order as Sales_invoice, including the IDENTITY Id, so the two
        ' positional copies below line up the same way the invoice copy does.
        strSQL = " CREATE TABLE [Sales_Return](" &
       " [Id] [int] IDENTITY(1,1) NOT NULL," &
       "	[company] [int] NULL, " &
        "	[branch] [int] NULL, " &
        "	[voucher_no] [nvarchar](50) NULL, " &
        "	 " &
        "	[invoice_type] [int] NULL, " &
        "	[client] [int] NULL, " &
        "	[walk_in_client]  NVARCHAR(MAX), " &
        "	[date] [date] NULL, " &
        "	[time] [time](7) NULL, " &
        "	[taxable_amt] [decimal](18, 5) NULL, " &
        "	[nontaxable_amt] [decimal](18, 5) NULL, " &
        "		[sub_total] [decimal](18, 5) NULL, " &
        "	[discount] [decimal](18, 5) NULL, " &
        "[taxable_disc_amt] [decimal](18, 5) NULL, " &
        "	[gross_amt] [decimal](18, 5) NULL, " &
        "	[tax_amt] [decimal](18, 5) NULL, " &
        "	[net_amt] [decimal](18, 5) NULL, " &
        "	[Return_amt] [decimal](18, 5) NULL, " &
        "	[freight_amt] [decimal](18, 5) NULL, " &
        "	[discountFromNet] [decimal](18, 5) NULL, " &
        "	[rounding_off] [decimal](18, 5) NULL, " &
        "	[Net_payable] [decimal](18, 5) NULL, " &
        "	[Paid_amt] [decimal](18, 5) NULL, " &
        "	[Payment_type] [nvarchar](50) NULL, " &
        "	[Paid_amt1] [decimal](18, 5) NULL, " &
        "	[Payment_type2] [nvarchar](50) NULL, " &
        "	[Paid_amt2] [decimal](18, 5) NULL, " &
        "	[Bal_amt] [decimal](18, 5) NULL, " &
        "	[amount_received] [decimal](18, 2) NULL, " &
        "	[change_return] [decimal](18, 2) NULL, " &
        "	[advance_amt] [decimal](18, 2) NULL, " &
        "	[client_balanace] [decimal](18, 2) NULL, " &
        "[originalInvoice_no] [nvarchar](50) NULL," &
        "	[return_trx_no] [nvarchar](50) NULL, " &
        "	[quotation_no] [nvarchar](50) NULL, " &
        "	[contract_no] [nvarchar](50) NULL, " &
        "	[order_no] [nvarchar](50) NULL, " &
        "	[refer_no] [nvarchar](50) NULL, " &
        "	[dueOrderdate] [nvarchar](50) NULL, " &
        "	[amount_in_words] [nvarchar](300) NULL, " &
        "	[service_ticket_no] [nvarchar](50) NULL, " &
        "	[service_item_no] [nvarchar](50) NULL, " &
        "	[aditional_terms] [text] NULL, " &
        "	[Hijri_date] [nvarchar](50) NULL, " &
        "	[financial_year] [int] NULL, " &
        "	[username] [int] NULL, " &
        "	[entryDate] [datetime] NULL, " &
        "	[editDate] [datetime] NULL" &
        " ) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try


        ' Line-level return detail. barcode is the only NOT NULL column, so the copy below gives
        ' an old line without a barcode an empty one.
        strSQL = "CREATE TABLE [Sales_transaction_return](" &
        "[voucher_no] [nvarchar](50) NULL," &
        "	[barcode] [varchar](100) NOT NULL," &
        "	[exp_date] [nvarchar](50) NULL," &
        "	[batch_no] [nvarchar](500) NULL," &
        "	[um] [nvarchar](50) NULL," &
        "	[qty] [numeric](18, 3) NULL," &
        "	[price] [decimal](18, 5) NULL," &
        "	[disc_type] [varchar](50) NULL," &
        "	[item_discount] [decimal](18, 2) NULL," &
        "	[amount] [decimal](18, 5) NULL," &
        "	[tax_percentage] [decimal](18, 2) NULL," &
        "	[tax_amount] [decimal](18, 5) NULL," &
        "	[Item_total] [decimal](18, 5) NULL," &
        "	[warehouse] [int] NULL," &
        "	[status] [nvarchar](20) NULL," &
        "	[sl_no] [int] NULL," &
        "	[financial_year] [int] NULL" &
        ") ON [PRIMARY]"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' Return rows are split by invoice_type. For type 1 the whole net_amt is treated as
        ' settled: Net_payable, Paid_amt and Paid_amt1 all take net_amt, Payment_type is 1 and
        ' Bal_amt is 0, so a return with net 50 lands as paid 50 and balance 0. Return_amt,
        ' freight, rounding and the other balance fields are zeroed and the text references
        ' blanked, keeping only refer_no and Hijri_date.
        obj.execon("
                 INSERT INTO [Sales_Return]
            	          SELECT  1  ,1 ,[trx_no] ,[invoice_type] ,[Cutomer],'',[date] ,[time] ,[taxable_amt] ,[nontaxable_amt] ,([taxable_amt]+[nontaxable_amt])
                    ,[discount],[taxable_disc_amt] ,([gross_amt]-[discount] )    ,[Vat_amt],[net_amt] ,0  ,0   ,0  ,0   ,[net_amt]   ,[net_amt] ,1  ,[net_amt] ,'' ,0 ,0 ,0 ,0 ,0 ,0    ,''   ,'' ,'' ,'' ,'' ,[refer_no] ,'',''
                    ,''   ,''     ,'' ,[Hijri_date] ,1     ,[username],[date]  ,[date]  FROM [Sales_Return_old]   where invoice_type=1
                                ")
        ' For type 2 the same mapping leaves the return unpaid: Paid_amt and Paid_amt1 are 0 and
        ' Bal_amt carries net_amt, so a net of 50 lands as paid 0 and balance 50. Rows whose
        ' invoice_type is any other value, or NULL, are copied by neither statement.
        obj.execon("
                 INSERT INTO [Sales_Return]
            	                 SELECT  1  ,1 ,[trx_no] ,[invoice_type] ,[Cutomer],'',[date] ,[time] ,[taxable_amt] ,[nontaxable_amt] ,([taxable_amt]+[nontaxable_amt])
                ,[discount],[taxable_disc_amt] ,([gross_amt]-[discount] )    ,[Vat_amt],[net_amt] ,0  ,0   ,0  ,0   ,[net_amt]   ,0 ,1  ,0 ,'' ,0 ,[net_amt] ,0 ,0 ,0 ,0    ,''   ,'' ,'' ,'' ,'' ,[refer_no] ,'',''
                ,''   ,''     ,'' ,[Hijri_date] ,1     ,[username],[date]  ,[date]  FROM [Sales_Return_old]   where invoice_type=2
                                                ")

        ' Maps old line items positionally: Trx_no becomes voucher_no, exp_date is blanked,
        ' vat_percetage feeds tax_percentage, and sl_no and financial_year are both set to 1 for
        ' every line.
        obj.execon("
                 INSERT INTO [Sales_transaction_return]
                      SELECT  [Trx_no]   ,ISNULL([barcode], '')  ,''  ,[batch_no]  ,[um]    ,[qty] ,[price]  ,[disc_type] ,[item_discount] ,[amount]
                  ,[vat_percetage]   ,[tax_amount]   ,[Item_total]   ,[warehouse]  ,[status]    ,1    ,1
              FROM [Sales_transaction_return_old]   
            ")
    End Sub
    ''' <summary>
    ''' Moves the six sales tables to names ending in _old, then repairs out-of-range amounts in
    ''' Sales_invoice_old ahead of the copy done by createNew_tableForsales. The probe on
    ''' Sales_invoice_old makes this a one-time step: once that table exists, nothing here runs
    ''' again.
    ''' </summary>
    Private Sub vouchertable_rename()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_invoice_old'")
        If obj.dt.Rows.Count > 0 Then
            Exit Sub
        End If
        ' Each sp_rename sits in its own empty Catch, so a rename that fails, such as one for a
        ' table that does not exist, is skipped silently while the others proceed.
        strSQL = "EXEC sp_rename 'Sales_invoice', 'Sales_invoice_old';
"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' Sales_invoice_temp, Edited_Sales_invoice and deleted_Sales_invoice are moved aside too,
        ' but createNew_tableForsales recreates them empty and copies nothing from their _old
        ' versions.
        strSQL = "EXEC sp_rename 'Sales_invoice_temp', 'Sales_invoice_temp_old';
"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        strSQL = "EXEC sp_rename 'Edited_Sales_invoice', 'Edited_Sales_invoice_old';
"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        strSQL = "EXEC sp_rename 'deleted_Sales_invoice', 'deleted_Sales_invoice_old';
"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        strSQL = "EXEC sp_rename 'Sales_Return', 'Sales_Return_old';
"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        strSQL = "EXEC sp_rename 'Sales_transaction_return', 'Sales_transaction_return_old';
"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' The Paid_amt fixes come before the Paid_amt = 0 test further down, so a row whose
        ' Paid_amt has just become a nonzero net_amt is not given a full balance. Here any
        ' Paid_amt above 9999999 is replaced by the row's net_amt.
        obj.execon("UPDATE [Sales_invoice_old] " &
        "  SET  [Paid_amt] = [net_amt]" &
        " WHERE [Paid_amt] > 9999999")
        ' Rows with Cutomer 1, and in the next statement rows of invoice_type 1, are also treated
        ' as fully paid; a row with net 80 and Paid_amt 0 ends with Paid_amt 80, so the balance
        ' step below no longer matches it.
        obj.execon("UPDATE [Sales_invoice_old] " &
        "  SET  [Paid_amt] = [net_amt]" &
        " WHERE [Cutomer] =1")
        obj.execon("UPDATE [Sales_invoice_old] " &
        "  SET  [Paid_amt] = [net_amt]" &
        " WHERE invoice_type = 1")

        ' Same cap for Net_payable: any value above 9999999 falls back to net_amt.
        obj.execon("UPDATE [Sales_invoice_old] " &
        "  SET   [Net_payable]=[net_amt]" &
        " WHERE [Net_payable] > 9999999 ")

        ' This and the next statement reset to 0 any Bal_amt outside the range from -99999 to
        ' 9999999; the bounds differ on each side.
        obj.execon("UPDATE [Sales_invoice_old] " &
        " SET  [Bal_amt] = 0 WHERE [Bal_amt] > 9999999 ")

        obj.execon("UPDATE [Sales_invoice_old] " &
        " SET  [Bal_amt] = 0 WHERE [Bal_amt] < -99999 ")

        ' Rows still unpaid after the fixes above get their whole net_amt as balance, overriding
        ' the zeroing just done, so an unpaid row with Bal_amt 12000000 and net 300 ends at 300.
        obj.execon("UPDATE [Sales_invoice_old] " &
        "  SET  [Bal_amt] = [net_amt]" &
        " WHERE [Paid_amt] =0")

        ' Any Vat_amt above 99999 is recomputed as 15 percent of Gross_amt, for example 200 gives
        ' 30; createNew_tableForsales copies vat_amt into tax_amt, so the new table receives these
        ' repaired values.
        obj.execon("UPDATE [Sales_invoice_old] " &
        "  SET  [Vat_amt] = [Gross_amt]*15/100" &
        " WHERE  Vat_amt>99999")

    End Sub

    ''' <summary>
    ''' Adds an int financial_year column to Sales_transaction, Sales_transaction_temp and
    ''' Edited_Sales_transaction and stamps every existing row with 1. Only Sales_transaction is
    ''' probed, so if it already has the column none of the three tables is touched.
    ''' </summary>
    Private Sub NewColumnAdd()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_transaction' and COLUMN_NAME ='financial_year'")
        If obj.dt.Rows.Count > 0 Then
            Exit Sub
        End If
        strSQL = "ALTER TABLE Sales_transaction ADD [financial_year] [int] NULL "
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' SQL Server converts the string '1' to int when storing it, giving every existing row the
        ' same financial_year value that the copies in createNew_tableForsales write.
        obj.execon("update Sales_transaction set [financial_year] = '1' ")

        ' The same two steps repeat for the temp and edited tables; a failed ALTER on either is
        ' swallowed, but the update that follows it still runs through obj.execon.
        strSQL = "ALTER TABLE Sales_transaction_temp ADD [financial_year] [int] NULL "
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        obj.execon("update Sales_transaction_temp set [financial_year] = '1' ")
        strSQL = "ALTER TABLE Edited_Sales_transaction ADD [financial_year] [int] NULL "
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        obj.execon("update Edited_Sales_transaction set [financial_year] = '1' ")
    End Sub
    ''' <summary>
    ''' Guards Sales_transaction_column_rename: when Sales_transaction already has voucher_no, all
    ''' the renames are taken as done and skipped, whatever the state of the other tables in that
    ''' list.
    ''' </summary>
    Private Sub vouchers_column_rename()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_transaction' and COLUMN_NAME ='voucher_no'")
        If obj.dt.Rows.Count > 0 Then
            Exit Sub
        End If
        Sales_transaction_column_rename()
    End Sub
    ''' <summary>
    ''' Renames invoice_no to voucher_no and vat_percetage to tax_percentage on Sales_transaction
    ''' and its temp, edited and deleted copies, and moves the QR code tables onto voucher_no as
    ''' well. It has no guard of its own, so calling it directly repeats every rename; a column
    ''' already renamed makes that sp_rename fail into its empty Catch.
    ''' </summary>
    Private Sub Sales_transaction_column_rename()
        ' With 'COLUMN', sp_rename takes the table-qualified old name and the bare new name, so
        ' the new name must not repeat the table prefix.
        strSQL = "EXEC sp_rename 'Sales_transaction.invoice_no', 'voucher_no', 'COLUMN'"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        strSQL = "EXEC sp_rename 'Sales_transaction.vat_percetage', 'tax_percentage', 'COLUMN'"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try


        ' Inv_QR_code and Inv_QR_code_temp only have invoice_no renamed; no tax percentage column
        ' is renamed on them here.
        strSQL = "EXEC sp_rename 'Inv_QR_code.invoice_no', 'voucher_no', 'COLUMN'"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try


        strSQL = "EXEC sp_rename 'Sales_transaction_temp.invoice_no', 'voucher_no', 'COLUMN'"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        strSQL = "EXEC sp_rename 'Sales_transaction_temp.vat_percetage', 'tax_percentage', 'COLUMN'"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        strSQL = "EXEC sp_rename 'Inv_QR_code_temp.invoice_no', 'voucher_no', 'COLUMN'"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        'Edited_Sales_transaction
        strSQL = "EXEC sp_rename 'Edited_Sales_transaction.invoice_no', 'voucher_no', 'COLUMN'"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        strSQL = "EXEC sp_rename 'Edited_Sales_transaction.vat_percetage', 'tax_percentage', 'COLUMN'"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        'deleted_Sales_transaction
        strSQL = "EXEC sp_rename 'deleted_Sales_transaction.invoice_no', 'voucher_no', 'COLUMN'"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        strSQL = "EXEC sp_rename 'deleted_Sales_transaction.vat_percetage', 'tax_percentage', 'COLUMN'"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' The return QR table is renamed from trx_no rather than invoice_no, matching the Trx_no
        ' to voucher_no mapping used for return lines in createNew_tableForsales.
        strSQL = "EXEC sp_rename 'Inv_return_QR_code.trx_no', 'voucher_no', 'COLUMN'"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Drops bank_holder_code and bank_ref_no from Sales_invoice and Sales_Return when the probe
    ''' finds bank_holder_code on Sales_invoice; the Sales_invoice built by createNew_tableForsales
    ''' has neither column, so on that table the probe finds nothing and the method does nothing.
    ''' </summary>
    Private Sub remove_bank_holder_codecolumns()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_invoice' and COLUMN_NAME ='bank_holder_code'")
        If obj.dt.Rows.Count > 0 Then

            ' Both columns are dropped in one ALTER, so SQL Server rejects the whole statement if
            ' either is missing, and the empty Catch then leaves both in place.
            strSQL = "ALTER TABLE Sales_invoice DROP COLUMN bank_holder_code, bank_ref_no;"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            ' Sales_Return is not probed itself: its drop is attempted whenever Sales_invoice had
            ' the column, and it fails silently if Sales_Return lacks either one.
            strSQL = "ALTER TABLE Sales_Return DROP COLUMN bank_holder_code, bank_ref_no;"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

        End If
    End Sub
End Class
