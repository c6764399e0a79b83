' Moves the purchase tables of an existing SQL Server database to a new shared invoice layout. On
' a database without purchase_invoice_old, the purchase, purchase-return and purchase-order tables
' are first renamed with an _old suffix. The header rows of purchase_invoice_old are then
' corrected in place on every call. Each new table family is created only when its own header
' table is missing, and invoices and returns are then copied over by column position from their
' _old tables. Existence checks and copies go through obj, while renames and CREATE TABLE
' statements go through obj_new with strSQL, and their errors are caught and dropped so later
' steps still run.
Imports System.Data.SqlClient

Partial Public Class UpdateClass2

    ''' <summary>
    ''' The order of steps matters because the new tables reuse the old names. Renames must run
    ''' before the creates, and the corrections to purchase_invoice_old must run before the copy
    ''' that reads from it. The existence checks made through obj decide which statements obj_new
    ''' runs.
    ''' </summary>
    Private Sub createNew_tableForPurchase()

        ' A table counts as present when INFORMATION_SCHEMA.COLUMNS returns at least one row for
        ' its name, read from obj.dt right after the call. Once purchase_invoice_old exists the
        ' renaming counts as done, so the block below runs at most once per database.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'purchase_invoice_old'")
        ' The Then branch is empty, so only the Else does work, when no purchase_invoice_old
        ' exists yet.
        If obj.dt.Rows.Count > 0 Then
        Else


            'purchase_old 
            strSQL = "EXEC sp_rename 'purchase_invoice', 'purchase_invoice_old';" & vbCrLf
            ' Each statement has its own Try, so a failed rename is dropped silently and the next
            ' rename is still attempted. A table that is missing in this database is one such
            ' case.
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' The line table is renamed together with its header, so both _old tables are in place
            ' as sources for the copies further down.
            strSQL = "EXEC sp_rename 'purchase_transaction', 'purchase_transaction_old';" & vbCrLf
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            'deleted purchase
            strSQL = "EXEC sp_rename 'deleted_purchase_invoice', 'deleted_purchase_invoice_old';" & vbCrLf
            ' Renaming the deleted tables frees their names for the empty deleted_purchase tables
            ' that are created further down without any existence check.
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            strSQL = "EXEC sp_rename 'deleted_purchase_transaction', 'deleted_purchase_transaction_old';" & vbCrLf
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            'purchase_return_old 
            strSQL = "EXEC sp_rename 'purchase_return', 'purchase_return_old';" & vbCrLf
            ' After this rename the existence check on purchase_return below finds nothing, so the
            ' new return tables are created and filled from these _old tables.
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try


            strSQL = "EXEC sp_rename 'purchase_transaction_return', 'purchase_transaction_return_old';" & vbCrLf
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            'purchase_return_QR_code old
            strSQL = "EXEC sp_rename 'purchase_return_QR_code.trx_no', 'voucher_no', 'COLUMN'"
            ' purchase_return_QR_code keeps its name and is changed in place: its trx_no column
            ' becomes voucher_no, the key name used by the new tables. Like the renames, this runs
            ' only on the call that creates purchase_invoice_old.
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' Both added columns are nullable, so existing QR rows stay valid. If either column
            ' already exists, the whole ALTER fails and the error is dropped.
            strSQL = "ALTER TABLE purchase_return_QR_code ADD [inv_barcode] [image] NULL,  [QRCode_base64] [text] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            'purchase order
            strSQL = "EXEC sp_rename 'purchase_order_invoice', 'purchase_order_invoice_old';" & vbCrLf
            ' The order tables are renamed here, but nothing in this method copies from
            ' purchase_order_invoice_old or purchase_order_transaction_old, so the new order
            ' tables start empty.
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            strSQL = "EXEC sp_rename 'purchase_order_transaction', 'purchase_order_transaction_old';" & vbCrLf
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If
#Region "errror on reversing data"

        ' These corrections run on every call, not only the first, and before the copy into
        ' purchase_invoice, so copied rows carry the corrected amounts. The first three statements
        ' set Paid_amt to net_amt for oversized values, for supplier 0 and for invoice_type 1.
        obj.execon("UPDATE [purchase_invoice_old]   SET  [Paid_amt] = [net_amt] WHERE [Paid_amt] > 9999999")
        obj.execon("UPDATE [purchase_invoice_old]   SET  [Paid_amt] = [net_amt] WHERE [supplier] =0")
        obj.execon("UPDATE [purchase_invoice_old]   SET  [Paid_amt] = [net_amt] WHERE invoice_type = 1")


        ' Net_payable above 9999999 is replaced by net_amt before it is copied into the new
        ' Net_payable column.
        obj.execon("UPDATE [purchase_invoice_old]   SET   [Net_payable]=[net_amt] WHERE [Net_payable] > 9999999 ")


        ' Balances above 9999999 or below -99999 are reset to 0. The Paid_amt = 0 rule below may
        ' then overwrite them again with net_amt.
        obj.execon("UPDATE [purchase_invoice_old]  SET  [Bal_amt] = 0 WHERE [Bal_amt] > 9999999 ")
        obj.execon("UPDATE [purchase_invoice_old]  SET  [Bal_amt] = 0 WHERE [Bal_amt] < -99999 ")
        ' This must run after the Paid_amt updates, so only rows still at Paid_amt 0 get Bal_amt =
        ' net_amt. Example: a row with supplier 0, Paid_amt 0 and net_amt 500 first gets Paid_amt
        ' 500 from the supplier update above. It is then skipped here and keeps its Bal_amt.
        obj.execon("UPDATE [purchase_invoice_old]   SET  [Bal_amt] = [net_amt] WHERE [Paid_amt] =0")
        ' Oversized VAT is recomputed as 15 percent of Gross_amt, so a Gross_amt of 1000 gives a
        ' Vat_amt of 150. This value becomes tax_amt in the new table.
        obj.execon("UPDATE [purchase_invoice_old]   SET  [Vat_amt] = [Gross_amt]*15/100 WHERE  Vat_amt>99999")

#End Region

        'purchase new
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'purchase_invoice'")
        ' purchase_invoice is missing either because it was just renamed or because it never
        ' existed. When it already exists, neither the create nor the copy runs, so invoices are
        ' not copied twice.
        If obj.dt.Rows.Count > 0 Then
        Else
            ' The return header uses this same layout. The deleted and order header tables keep
            ' the same column order but leave out amount_received and change_return. Amounts are
            ' decimal(18,5), except the cash-handling and balance columns, which are (18,2).
            strSQL = " CREATE TABLE [purchase_invoice](" &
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
"[originalInvoice_no] [nvarchar](50) NULL,	[return_trx_no] [nvarchar](50) NULL, " &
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
"	[editDate] [datetime] NULL " &
") ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            ' The INSERT has no column list, so values go by position into the 47 non-identity
            ' columns, and IDENTITY fills Id. sub_total is taxable_amt + nontaxable_amt (800 + 200
            ' gives 1000), and gross_amt is the old gross_amt minus discount (1000 - 50 gives
            ' 950). supplier becomes client, purchase_no becomes voucher_no and supp_purch_date
            ' becomes dueOrderdate. Paid_amt is also written to Paid_amt1. company, branch and
            ' financial_year are 1, and date fills both entryDate and editDate. Any change to the
            ' column order above must be mirrored here.
            obj.execon("
                 INSERT INTO [purchase_invoice]           SELECT      1   ,1   ,purchase_no      ,[invoice_type]   ,[supplier]   ,''
                  ,[date]   ,[time]   ,[taxable_amt]    ,[nontaxable_amt]      ,([taxable_amt]+ [nontaxable_amt]  )   ,[discount]
                  ,[taxable_disc_amt]  ,([gross_amt]-[discount] )    ,[Vat_amt]
                  ,[net_amt]   ,0  ,[freight_amt]      ,0    ,[rounding_off]  ,[Net_payable]      ,[Paid_amt]   ,[Payment_type]   ,[Paid_amt]   ,''
                  ,0   ,[Bal_amt]   ,0      ,0      ,0      ,0      ,''    ,''   ,''   ,''   ,''   ,[refer_no]   ,[supp_purch_date]      ,''   ,''   ,''   ,''   ,[Hijri_date]  ,1
                  ,[username]   ,[date]   ,[date]FROM [purchase_invoice_old]  
            ")



            ' The line layout has no identity column and links to its header only through
            ' voucher_no. barcode is its only NOT NULL column. The deleted, return and order line
            ' tables repeat this layout exactly.
            strSQL = "CREATE TABLE [purchase_transaction]([voucher_no] [nvarchar](50) NULL," &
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
            ' The values line up with the 17 columns of purchase_transaction in order. oum feeds
            ' um, the old discount feeds item_discount, disc_type is fixed to 'SR' and
            ' financial_year to 1. barcode is NOT NULL, so an old row with a null barcode is
            ' copied with an empty one; otherwise SQL Server would reject the whole INSERT ...
            ' SELECT, and as purchase_invoice now exists, no later run would copy the lines again.
            obj.execon("
                 INSERT INTO [purchase_transaction]
                   SELECT  [Purchase_no]  ,ISNULL([barcode], '') ,[exp_date]      ,[batch_no] ,[oum]  ,[qty]  ,[price]  ,'SR'
                  ,[discount]  ,[amount]  ,[vat_percetage]     ,[tax_amount]  ,[Item_total]   ,[warehouse]  ,[status]  ,[sl_no]  ,1
              FROM [purchase_transaction_old]  
            ")
        End If

        '*****deleted purchase new
        strSQL = " CREATE TABLE [deleted_purchase_invoice](" &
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
"	[advance_amt] [decimal](18, 2) NULL, " &
"	[client_balanace] [decimal](18, 2) NULL, " &
"[originalInvoice_no] [nvarchar](50) NULL,	[return_trx_no] [nvarchar](50) NULL, " &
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
"	[editDate] [datetime] NULL " &
") ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "
        ' On later calls this CREATE fails because the table exists, and the dropped error leaves
        ' the existing deleted rows untouched. That is why it needs no existence check.
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try


        strSQL = "CREATE TABLE [deleted_purchase_transaction]([voucher_no] [nvarchar](50) NULL," &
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
        ' Like the deleted header, this table is attempted on every call, and an "already exists"
        ' error is dropped.
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        'purchase_return_new
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'purchase_return'")
        ' The return tables are checked on their own, so they can be created and filled even when
        ' purchase_invoice already existed.
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = " CREATE TABLE [purchase_return](" &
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
"[originalInvoice_no] [nvarchar](50) NULL,	[return_trx_no] [nvarchar](50) NULL, " &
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
"	[editDate] [datetime] NULL " &
") ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            ' Only invoice_type 1 rows are copied here, with Paid_amt = net_amt and Bal_amt 0. The
            ' old table provides a single gross_amt, which fills both taxable_amt and sub_total
            ' while nontaxable_amt is 0. The new gross_amt is gross_amt minus discount.
            ' Payment_type and Payment_type2 get 1, return_trx_no gets 0 and Hijri_date is empty.
            obj.execon("
                 INSERT INTO [purchase_return]            SELECT 1       ,1       ,trx_no      
                 ,[invoice_type]        ,[supplier]       ,''       ,[date]       ,[time]       ,[gross_amt]  
            ,0            ,[gross_amt]      ,[discount]  ,0       ,([gross_amt]-[discount] )        ,[vat_amt]
             ,[net_amt]       ,0     ,0       ,0       ,0  
            ,[net_amt]       ,[net_amt]         ,1       ,0       ,1       ,0    
            ,0       ,0       ,0       ,0       ,0  ,''     ,0       ,''       ,''       ,''       ,[refer_no]  
            ,''       ,''       ,''       ,''       ,''       ,''       ,1    
            ,[username]       ,[date]       ,[date]   FROM [purchase_return_old]  where [invoice_type] =1  
            ")
            ' The mapping is the same for invoice_type 2 rows, except that Paid_amt is 0 and
            ' Bal_amt = net_amt. A return with net_amt 115 is copied with Paid_amt 0 and Bal_amt
            ' 115, where a type 1 return gets 115 and 0. Rows with any other invoice_type match
            ' neither statement and are not copied.
            obj.execon("
                 INSERT INTO [purchase_return]             SELECT 1       ,1       ,trx_no      
                 ,[invoice_type]        ,[supplier]       ,''       ,[date]       ,[time]       ,[gross_amt]  
            ,0            ,[gross_amt]      ,[discount]  ,0       ,([gross_amt]-[discount] )        ,[vat_amt]
             ,[net_amt]       ,0      ,0       ,0       ,0  
            ,[net_amt]       ,0       ,1       ,0       ,1       ,0    
            ,[net_amt]       ,0       ,0       ,0       ,0  ,''     ,0       ,''       ,''       ,''       ,[refer_no]  
            ,''       ,''       ,''       ,''       ,''       ,''       ,1    
            ,[username]       ,[date]       ,[date]   FROM [purchase_return_old]  where [invoice_type] =2  
            ")


            ' This is the same 17-column line layout as purchase_transaction, so the copy below
            ' fills it by position.
            strSQL = "CREATE TABLE [purchase_transaction_return]([voucher_no] [nvarchar](50) NULL," &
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
            ' exp_date is left empty and item_discount is 0. warehouse, status, sl_no and
            ' financial_year are set to 1 for every copied line. barcode is NOT NULL, so an old
            ' line with a null barcode is copied with an empty one; otherwise it would fail the
            ' whole insert, and as purchase_return now exists, no later run would copy the lines.
            obj.execon("
                 INSERT INTO [purchase_transaction_return]
                                                            SELECT  [trx_no]   ,ISNULL([barcode], '')  ,''  ,[batch_no]  ,[um]    ,[qty] ,[price]  ,'SR' ,0 ,[amount]
    ,[vat_percetage]   ,[tax_amount]   ,[Item_total]   ,1  ,1    ,1    ,1
FROM [purchase_transaction_return_old]  
            ")

        End If
        'purchase order new
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'purchase_order_invoice'")
        ' The order header is checked on its own. When it is missing, both order tables are
        ' created empty.
        If obj.dt.Rows.Count > 0 Then
        Else
            ' Like the deleted header, this layout leaves out amount_received and change_return.
            strSQL = " CREATE TABLE [purchase_order_invoice](" &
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
"	[advance_amt] [decimal](18, 2) NULL, " &
"	[client_balanace] [decimal](18, 2) NULL, " &
"[originalInvoice_no] [nvarchar](50) NULL,	[return_trx_no] [nvarchar](50) NULL, " &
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
"	[editDate] [datetime] NULL " &
") ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' This table is created in the same branch as its header, so both order tables are
            ' attempted on the call that finds purchase_order_invoice missing.
            strSQL = "CREATE TABLE [purchase_order_transaction]([voucher_no] [nvarchar](50) NULL," &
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
        End If

    End Sub

End Class
