' Moves the quotation, sales-order, delivery-challan and contract documents onto a new table
' layout. createNew_tableForOrders first renames eight existing header and line tables with an
' _old suffix. It then creates a new header table and line table for each document kind, but only
' when that kind's header table is missing. Only the quotation pair has its rows copied over from
' the _old tables, and the other new tables start empty. Existence is tested through obj.gettable,
' whose result is read back from obj.dt, while DDL runs through obj_new using the shared strSQL
' text. The renames must run first, because most new tables reuse the old names, and an existence
' check would otherwise find the old table and skip the create.
Imports System.Data.SqlClient

Partial Public Class UpdateClass2

    ''' <summary>
    ''' Every step is guarded by an existence test. Once a run has renamed all eight tables and
    ''' created all four header tables, a later call finds each guard satisfied and changes nothing.
    ''' A run that stops early is resumed by the next call at the first step whose guard still
    ''' fails.
    ''' </summary>
    Private Sub createNew_tableForOrders()
        ' All eight renames are skipped only when both Quotation_invoice_old and the new
        ' Quotation_invoice exist. INFORMATION_SCHEMA.COLUMNS has no rows for a missing table, so an
        ' empty result means the renames have not all run yet. The query matches the name in any schema.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Quotation_invoice_old' and exists (select 1 from INFORMATION_SCHEMA.COLUMNS where table_name = 'Quotation_invoice')")
        ' Work happens only in the Else branch, that is, when the query above returned no rows.
        If obj.dt.Rows.Count > 0 Then
        Else
            ' sp_rename keeps the table and its rows under the new name, which is how
            ' Quotation_invoice_old still holds the quotation headers that the copy further down
            ' reads. If the source is missing or the _old name is already taken, the IF makes the
            ' statement do nothing.
            strSQL = "IF OBJECT_ID('Quotation_invoice') IS NOT NULL AND OBJECT_ID('Quotation_invoice_old') IS NULL EXEC sp_rename 'Quotation_invoice', 'Quotation_invoice_old';" & vbCrLf
            obj_new.CommandText = strSQL
            Try
                ' Each rename runs only when the source exists and the target name is free.
                ' Any other error stops the method, so no new table is created until every
                ' rename has succeeded. obj_new must already hold an open connection;
                ' otherwise ExecuteNonQuery throws and the method stops here.
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
                Exit Sub
            End Try
            ' The line table is renamed right after its header table so the _old pair stays
            ' together; the quotation line copy below reads from quotation_transaction_old.
            strSQL = "IF OBJECT_ID('quotation_transaction') IS NOT NULL AND OBJECT_ID('quotation_transaction_old') IS NULL EXEC sp_rename 'quotation_transaction', 'quotation_transaction_old';" & vbCrLf
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
                Exit Sub
            End Try

            ' The sales-order pair is renamed like the quotation pair, but nothing later copies
            ' rows into the new Sales_order tables, so existing sales orders remain only in the
            ' _old tables.
            strSQL = "IF OBJECT_ID('Sales_order_invoice') IS NOT NULL AND OBJECT_ID('Sales_order_invoice_old') IS NULL EXEC sp_rename 'Sales_order_invoice', 'Sales_order_invoice_old';" & vbCrLf
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
                Exit Sub
            End Try
            strSQL = "IF OBJECT_ID('Sales_order_transaction') IS NOT NULL AND OBJECT_ID('Sales_order_transaction_old') IS NULL EXEC sp_rename 'Sales_order_transaction', 'Sales_order_transaction_old';" & vbCrLf
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
                Exit Sub
            End Try

            ' As with sales orders, delivery challan rows stay in the _old tables, and the new
            ' tables created below begin empty.
            strSQL = "IF OBJECT_ID('Delivery_Challan_invoice') IS NOT NULL AND OBJECT_ID('Delivery_Challan_invoice_old') IS NULL EXEC sp_rename 'Delivery_Challan_invoice', 'Delivery_Challan_invoice_old';" & vbCrLf
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
                Exit Sub
            End Try
            strSQL = "IF OBJECT_ID('Delivery_Challan_transaction') IS NOT NULL AND OBJECT_ID('Delivery_Challan_transaction_old') IS NULL EXEC sp_rename 'Delivery_Challan_transaction', 'Delivery_Challan_transaction_old';" & vbCrLf
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
                Exit Sub
            End Try

            ' No table named Client_contract_invoice or client_contract_invoice_transaction is
            ' created later in this method; the contract tables made at the end are named
            ' Contract_invoice and Contract_transaction, and their guard does not look at these
            ' names.
            strSQL = "IF OBJECT_ID('Client_contract_invoice') IS NOT NULL AND OBJECT_ID('Client_contract_invoice_old') IS NULL EXEC sp_rename 'Client_contract_invoice', 'Client_contract_invoice_old';" & vbCrLf
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
                Exit Sub
            End Try
            strSQL = "IF OBJECT_ID('client_contract_invoice_transaction') IS NOT NULL AND OBJECT_ID('client_contract_invoice_transaction_old') IS NULL EXEC sp_rename 'client_contract_invoice_transaction', 'client_contract_invoice_transaction_old';" & vbCrLf
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
                Exit Sub
            End Try
        End If

        ' The quotation block is gated on the header table alone. Once Quotation_invoice exists,
        ' neither table is created and no rows are copied, which keeps a rerun from inserting
        ' duplicate rows. If the header exists but quotation_transaction does not, this method
        ' never makes the line table.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Quotation_invoice'")
        If obj.dt.Rows.Count > 0 Then
        Else
            ' This header layout is shared by all four document kinds and is repeated for
            ' Sales_order_invoice, Delivery_Challan_invoice and Contract_invoice below. Id is an
            ' IDENTITY column with no primary key or index declared, and TEXTIMAGE_ON places the
            ' text and NVARCHAR(MAX) columns on the PRIMARY filegroup.
            strSQL = " CREATE TABLE [Quotation_invoice](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_no] [nvarchar](50) NULL,
	
	[invoice_type] [int] NULL,
	[client] [int] NULL,
	[walk_in_client] NVARCHAR(MAX),
	[date] [date] NULL,
	[time] [time](7) NULL,
	[taxable_amt] [decimal](18, 5) NULL,
	[nontaxable_amt] [decimal](18, 5) NULL,
		[sub_total] [decimal](18, 5) NULL,
	[discount] [decimal](18, 5) NULL,
[taxable_disc_amt] [decimal](18, 5) NULL,
	[gross_amt] [decimal](18, 5) NULL,
	[tax_amt] [decimal](18, 5) NULL,
	[net_amt] [decimal](18, 5) NULL,
	[Return_amt] [decimal](18, 5) NULL,
	[freight_amt] [decimal](18, 5) NULL,
	[discountFromNet] [decimal](18, 5) NULL,
	[rounding_off] [decimal](18, 5) NULL,
	[Net_payable] [decimal](18, 5) NULL,
	[Paid_amt] [decimal](18, 5) NULL,
	[Payment_type] [nvarchar](50) NULL,
	[Paid_amt1] [decimal](18, 5) NULL,
	[Payment_type2] [nvarchar](50) NULL,
	[Paid_amt2] [decimal](18, 5) NULL,
	[Bal_amt] [decimal](18, 5) NULL,
	[advance_amt] [decimal](18, 2) NULL,
	[client_balanace] [decimal](18, 2) NULL,
[originalInvoice_no] [nvarchar](50) NULL,
	[return_trx_no] [nvarchar](50) NULL,
	[quotation_no] [nvarchar](50) NULL,
	[contract_no] [nvarchar](50) NULL,
	[order_no] [nvarchar](50) NULL,
	[refer_no] [nvarchar](50) NULL,
	[dueOrderdate] [nvarchar](50) NULL,
	[amount_in_words] [nvarchar](300) NULL,
	[service_ticket_no] [nvarchar](50) NULL,
	[service_item_no] [nvarchar](50) NULL,
	[aditional_terms] [text] NULL,
	[Hijri_date] [nvarchar](50) NULL,
	[financial_year] [int] NULL,
	[username] [int] NULL,
    [entryDate] [datetime] NULL,
    [editDate] [datetime] NULL
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
            "
            obj_new.CommandText = strSQL
            Try

                ' An error from CREATE TABLE is caught and dropped, so the method carries on to
                ' the copy even when the table was not made; every create below follows the same
                ' pattern.
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' With no column list, the 45 values bind by position to every column after Id, which
            ' SQL Server fills itself. company, branch, invoice_type and financial_year are fixed
            ' at 1. For an old quotation with gross_amt 100, vat_amt 15 and net_amt 115, the new
            ' row gets 100 in taxable_amt, sub_total and gross_amt, tax_amt 15, 115 in net_amt and
            ' Net_payable, and 0 in Paid_amt and Bal_amt. Numbers sent to text columns are
            ' converted, so Payment_type holds '1' and return_trx_no '0'. entryDate and editDate
            ' both take the old date.
            obj.execon("
                 INSERT INTO [Quotation_invoice]
            SELECT 1
      ,1
      ,[Quotation_no]
      
      ,1
      ,[Cutomer]
      ,''
      ,[date]
      ,[time]
      ,[gross_amt]
	  ,0
      ,[gross_amt]
      ,[discount]
  ,0
      ,[gross_amt] 
      ,[vat_amt]
      ,[net_amt] 
      ,0
      ,0
      ,0
      ,0
      ,[net_amt] 
      ,0 
      ,1
      ,0 
      ,1
      ,0
     
      ,0
      ,0
      ,0
  ,''
    
      ,0 
      ,[quotation_no] 
      ,''
      ,''
      ,[refer_no] 
      ,''
      ,[amount_in_words] 
      ,''
      ,''
      ,''
      ,''
      ,1
     
      ,[username] 
      ,[date]
      ,[date]
    
  FROM [Quotation_invoice_old]  

            ")
            ' This line layout is shared by all four kinds and is repeated for
            ' Sales_order_transaction, Delivery_Challan_transaction and Contract_transaction. It
            ' has no identity or key, lines belong to a header only through a matching voucher_no,
            ' and barcode is the one NOT NULL column.
            strSQL = "CREATE TABLE [quotation_transaction](
	[voucher_no] [nvarchar](50) NULL,
	[barcode] [varchar](100) NOT NULL,
	[exp_date] [nvarchar](50) NULL,
	[batch_no] [nvarchar](500) NULL,
	[um] [nvarchar](50) NULL,
	[qty] [numeric](18, 3) NULL,
	[price] [decimal](18, 5) NULL,
	[disc_type] [varchar](50) NULL,
	[item_discount] [decimal](18, 2) NULL,
	[amount] [decimal](18, 5) NULL,
	[tax_percentage] [decimal](18, 2) NULL,
	[tax_amount] [decimal](18, 5) NULL,
	[Item_total] [decimal](18, 5) NULL,
	[warehouse] [int] NULL,
	[status] [nvarchar](20) NULL,
	[sl_no] [int] NULL,
	[financial_year] [int] NULL
) ON [PRIMARY]
            "
            obj_new.CommandText = strSQL
            Try

                ' An error creating quotation_transaction is likewise dropped, and the line copy
                ' below still runs against whatever table exists under that name.
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' This insert also binds by position, here 17 values. The old quotation_no goes into
            ' voucher_no, which matches the header's voucher_no, so each line stays tied to its
            ' quotation. vat_percetage and vat_amt map to tax_percentage and tax_amount. exp_date
            ' is blank, and warehouse, status, sl_no and financial_year are all set to 1. barcode
            ' is NOT NULL in the new table, so an old line with a null barcode is copied with an
            ' empty one; otherwise that line would fail the whole insert, and as the header copy
            ' above has made Quotation_invoice, no later run would copy the lines again.
            obj.execon("
                 INSERT INTO [quotation_transaction]
              SELECT 
  quotation_no
      ,ISNULL([barcode], '')
      ,''
      ,[batch_no]
      ,[um]
      ,[qty]
      ,[price]
      ,[disc_type]
      ,[item_discount]
      ,[amount]
    ,[vat_percetage]
      ,[vat_amt]
      ,[Item_total]
      ,1
      ,1
      ,1
    ,1
FROM [quotation_transaction_old]  

            ")
        End If

        ' Sales orders get only the empty pair of tables. As with quotations the check covers the
        ' header table alone, so Sales_order_transaction is created only in the same run that
        ' finds Sales_order_invoice missing.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_order_invoice'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = " CREATE TABLE [Sales_order_invoice](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_no] [nvarchar](50) NULL,
	
	[invoice_type] [int] NULL,
	[client] [int] NULL,
	[walk_in_client] NVARCHAR(MAX),
	[date] [date] NULL,
	[time] [time](7) NULL,
	[taxable_amt] [decimal](18, 5) NULL,
	[nontaxable_amt] [decimal](18, 5) NULL,
		[sub_total] [decimal](18, 5) NULL,
	[discount] [decimal](18, 5) NULL,
[taxable_disc_amt] [decimal](18, 5) NULL,
	[gross_amt] [decimal](18, 5) NULL,
	[tax_amt] [decimal](18, 5) NULL,
	[net_amt] [decimal](18, 5) NULL,
	[Return_amt] [decimal](18, 5) NULL,
	[freight_amt] [decimal](18, 5) NULL,
	[discountFromNet] [decimal](18, 5) NULL,
	[rounding_off] [decimal](18, 5) NULL,
	[Net_payable] [decimal](18, 5) NULL,
	[Paid_amt] [decimal](18, 5) NULL,
	[Payment_type] [nvarchar](50) NULL,
	[Paid_amt1] [decimal](18, 5) NULL,
	[Payment_type2] [nvarchar](50) NULL,
	[Paid_amt2] [decimal](18, 5) NULL,
	[Bal_amt] [decimal](18, 5) NULL,
	[advance_amt] [decimal](18, 2) NULL,
	[client_balanace] [decimal](18, 2) NULL,
[originalInvoice_no] [nvarchar](50) NULL,
	[return_trx_no] [nvarchar](50) NULL,
	[quotation_no] [nvarchar](50) NULL,
	[contract_no] [nvarchar](50) NULL,
	[order_no] [nvarchar](50) NULL,
	[refer_no] [nvarchar](50) NULL,
	[dueOrderdate] [nvarchar](50) NULL,
	[amount_in_words] [nvarchar](300) NULL,
	[service_ticket_no] [nvarchar](50) NULL,
	[service_item_no] [nvarchar](50) NULL,
	[aditional_terms] [text] NULL,
	[Hijri_date] [nvarchar](50) NULL,
	[financial_year] [int] NULL,
	[username] [int] NULL,
    [entryDate] [datetime] NULL,
    [editDate] [datetime] NULL
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
            "
            obj_new.CommandText = strSQL
            Try

                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' This table has the same columns and types as quotation_transaction. Because a failed
            ' header create is ignored, this line table is still attempted even when
            ' Sales_order_invoice was not made.
            strSQL = "CREATE TABLE [Sales_order_transaction](
	[voucher_no] [nvarchar](50) NULL,
	[barcode] [varchar](100) NOT NULL,
	[exp_date] [nvarchar](50) NULL,
	[batch_no] [nvarchar](500) NULL,
	[um] [nvarchar](50) NULL,
	[qty] [numeric](18, 3) NULL,
	[price] [decimal](18, 5) NULL,
	[disc_type] [varchar](50) NULL,
	[item_discount] [decimal](18, 2) NULL,
	[amount] [decimal](18, 5) NULL,
	[tax_percentage] [decimal](18, 2) NULL,
	[tax_amount] [decimal](18, 5) NULL,
	[Item_total] [decimal](18, 5) NULL,
	[warehouse] [int] NULL,
	[status] [nvarchar](20) NULL,
	[sl_no] [int] NULL,
	[financial_year] [int] NULL
) ON [PRIMARY]
            "
            obj_new.CommandText = strSQL
            Try

                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

        ' Delivery challans follow the sales-order pattern: two empty tables, created only while
        ' Delivery_Challan_invoice is missing.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Delivery_Challan_invoice'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = " CREATE TABLE [Delivery_Challan_invoice](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_no] [nvarchar](50) NULL,
	
	[invoice_type] [int] NULL,
	[client] [int] NULL,
	[walk_in_client] NVARCHAR(MAX),
	[date] [date] NULL,
	[time] [time](7) NULL,
	[taxable_amt] [decimal](18, 5) NULL,
	[nontaxable_amt] [decimal](18, 5) NULL,
		[sub_total] [decimal](18, 5) NULL,
	[discount] [decimal](18, 5) NULL,
[taxable_disc_amt] [decimal](18, 5) NULL,
	[gross_amt] [decimal](18, 5) NULL,
	[tax_amt] [decimal](18, 5) NULL,
	[net_amt] [decimal](18, 5) NULL,
	[Return_amt] [decimal](18, 5) NULL,
	[freight_amt] [decimal](18, 5) NULL,
	[discountFromNet] [decimal](18, 5) NULL,
	[rounding_off] [decimal](18, 5) NULL,
	[Net_payable] [decimal](18, 5) NULL,
	[Paid_amt] [decimal](18, 5) NULL,
	[Payment_type] [nvarchar](50) NULL,
	[Paid_amt1] [decimal](18, 5) NULL,
	[Payment_type2] [nvarchar](50) NULL,
	[Paid_amt2] [decimal](18, 5) NULL,
	[Bal_amt] [decimal](18, 5) NULL,
	[advance_amt] [decimal](18, 2) NULL,
	[client_balanace] [decimal](18, 2) NULL,
[originalInvoice_no] [nvarchar](50) NULL,
	[return_trx_no] [nvarchar](50) NULL,
	[quotation_no] [nvarchar](50) NULL,
	[contract_no] [nvarchar](50) NULL,
	[order_no] [nvarchar](50) NULL,
	[refer_no] [nvarchar](50) NULL,
	[dueOrderdate] [nvarchar](50) NULL,
	[amount_in_words] [nvarchar](300) NULL,
	[service_ticket_no] [nvarchar](50) NULL,
	[service_item_no] [nvarchar](50) NULL,
	[aditional_terms] [text] NULL,
	[Hijri_date] [nvarchar](50) NULL,
	[financial_year] [int] NULL,
	[username] [int] NULL,
    [entryDate] [datetime] NULL,
    [editDate] [datetime] NULL
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
            "
            obj_new.CommandText = strSQL
            Try

                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' Created after its header in the same guarded block; nothing is copied into it from
            ' Delivery_Challan_transaction_old.
            strSQL = "CREATE TABLE [Delivery_Challan_transaction](
	[voucher_no] [nvarchar](50) NULL,
	[barcode] [varchar](100) NOT NULL,
	[exp_date] [nvarchar](50) NULL,
	[batch_no] [nvarchar](500) NULL,
	[um] [nvarchar](50) NULL,
	[qty] [numeric](18, 3) NULL,
	[price] [decimal](18, 5) NULL,
	[disc_type] [varchar](50) NULL,
	[item_discount] [decimal](18, 2) NULL,
	[amount] [decimal](18, 5) NULL,
	[tax_percentage] [decimal](18, 2) NULL,
	[tax_amount] [decimal](18, 5) NULL,
	[Item_total] [decimal](18, 5) NULL,
	[warehouse] [int] NULL,
	[status] [nvarchar](20) NULL,
	[sl_no] [int] NULL,
	[financial_year] [int] NULL
) ON [PRIMARY]
            "
            obj_new.CommandText = strSQL
            Try

                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
        ' This guard tests Contract_invoice, a name that none of the renames above touches, so
        ' whether the contract tables get created does not depend on the Client_contract renames
        ' having moved anything.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Contract_invoice'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = " CREATE TABLE [Contract_invoice](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_no] [nvarchar](50) NULL,
	
	[invoice_type] [int] NULL,
	[client] [int] NULL,
	[walk_in_client] NVARCHAR(MAX),
	[date] [date] NULL,
	[time] [time](7) NULL,
	[taxable_amt] [decimal](18, 5) NULL,
	[nontaxable_amt] [decimal](18, 5) NULL,
		[sub_total] [decimal](18, 5) NULL,
	[discount] [decimal](18, 5) NULL,
[taxable_disc_amt] [decimal](18, 5) NULL,
	[gross_amt] [decimal](18, 5) NULL,
	[tax_amt] [decimal](18, 5) NULL,
	[net_amt] [decimal](18, 5) NULL,
	[Return_amt] [decimal](18, 5) NULL,
	[freight_amt] [decimal](18, 5) NULL,
	[discountFromNet] [decimal](18, 5) NULL,
	[rounding_off] [decimal](18, 5) NULL,
	[Net_payable] [decimal](18, 5) NULL,
	[Paid_amt] [decimal](18, 5) NULL,
	[Payment_type] [nvarchar](50) NULL,
	[Paid_amt1] [decimal](18, 5) NULL,
	[Payment_type2] [nvarchar](50) NULL,
	[Paid_amt2] [decimal](18, 5) NULL,
	[Bal_amt] [decimal](18, 5) NULL,
	[advance_amt] [decimal](18, 2) NULL,
	[client_balanace] [decimal](18, 2) NULL,
[originalInvoice_no] [nvarchar](50) NULL,
	[return_trx_no] [nvarchar](50) NULL,
	[quotation_no] [nvarchar](50) NULL,
	[contract_no] [nvarchar](50) NULL,
	[order_no] [nvarchar](50) NULL,
	[refer_no] [nvarchar](50) NULL,
	[dueOrderdate] [nvarchar](50) NULL,
	[amount_in_words] [nvarchar](300) NULL,
	[service_ticket_no] [nvarchar](50) NULL,
	[service_item_no] [nvarchar](50) NULL,
	[aditional_terms] [text] NULL,
	[Hijri_date] [nvarchar](50) NULL,
	[financial_year] [int] NULL,
	[username] [int] NULL,
    [entryDate] [datetime] NULL,
    [editDate] [datetime] NULL
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
            "
            obj_new.CommandText = strSQL
            Try

                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' The last line table is also left empty; Contract_transaction is created only
            ' alongside Contract_invoice.
            strSQL = "CREATE TABLE [Contract_transaction](
	[voucher_no] [nvarchar](50) NULL,
	[barcode] [varchar](100) NOT NULL,
	[exp_date] [nvarchar](50) NULL,
	[batch_no] [nvarchar](500) NULL,
	[um] [nvarchar](50) NULL,
	[qty] [numeric](18, 3) NULL,
	[price] [decimal](18, 5) NULL,
	[disc_type] [varchar](50) NULL,
	[item_discount] [decimal](18, 2) NULL,
	[amount] [decimal](18, 5) NULL,
	[tax_percentage] [decimal](18, 2) NULL,
	[tax_amount] [decimal](18, 5) NULL,
	[Item_total] [decimal](18, 5) NULL,
	[warehouse] [int] NULL,
	[status] [nvarchar](20) NULL,
	[sl_no] [int] NULL,
	[financial_year] [int] NULL
) ON [PRIMARY]
            "
            obj_new.CommandText = strSQL
            Try

                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

    End Sub


End Class
