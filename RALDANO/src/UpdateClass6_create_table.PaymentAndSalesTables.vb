' Brings a database up to the schema the program expects by creating payment, sales, receipt,
' license and lookup tables that are absent. Every method follows one pattern: it asks
' INFORMATION_SCHEMA.COLUMNS for the columns of one table name through obj.gettable and reads the
' row count from obj.dt. Only when that count is zero does it put a CREATE TABLE script into
' strSQL and run it through obj_new. The methods share obj.dt, strSQL and obj_new.CommandText, and
' each overwrites what the last one left, so they are meant to run one at a time. No created table
' declares a foreign key, so the methods need no order among themselves, and rerunning any of them
' on an up-to-date database changes nothing.
Imports System.Data.SqlClient

Partial Public Class UpdateClass6_create_table

    ''' <summary>
    ''' Creates the per-voucher payment split for purchases, with one row per payment type holding
    ''' an amount and tax percentages. id is IDENTITY(1,1), so the first row gets 1 and the next 2,
    ''' and callers never supply it. The same eleven-column layout is written out again in three
    ''' other payment_detail methods below, so keeping them alike means editing all four.
    ''' </summary>
    Public Sub Purchase_payment_detail()
        ' The lookup returns one row per column of any table with this name. The filter names no
        ' schema, so a same-named table outside dbo also counts as present and stops the create.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Purchase_payment_detail'")

        ' Zero rows means the table is absent. Any positive count, for example 11 for an existing
        ' Purchase_payment_detail, falls into the empty branch and leaves the table as it is.
        ' Columns added to the script below therefore never reach databases that already have the
        ' table.
        If obj.dt.Rows.Count > 0 Then

        Else
            ' amount is decimal(18,2), which allows up to 16 digits before the point and two
            ' after. The percentage columns are decimal(18,5), so they hold values such as
            ' 15.00000 or 2.50000, with up to 13 integer digits.
            strSQL = "
CREATE TABLE [dbo].[Purchase_payment_detail](
	[id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_no] [nvarchar](50) NULL,
	[payment_type_id] [int] NULL,
	[amount] [decimal](18, 2) NULL,
	[vat_cgst_percentage] [decimal](18, 5) NULL,
	[sgst_percentage] [decimal](18, 5) NULL,
	[igst_percentage] [decimal](18, 5) NULL,
	[cess_percentage] [decimal](18, 5) NULL,
	[voucher_type_id] [int] NULL
) ON [PRIMARY]
                         "
            ' The statement runs through obj_new rather than obj, so obj_new must already be able
            ' to run ExecuteNonQuery against the same database the lookup read.
            obj_new.CommandText = strSQL
            Try
                ' Any exception from the create is caught and dropped, so a failure shows no
                ' message. Because the table then still has no columns, the next run of this
                ' method tries the create again.
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same layout as Purchase_payment_detail, for purchase return vouchers; only the table name
    ''' differs.
    ''' </summary>
    Public Sub Purchase_Return_payment_detail()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Purchase_Return_payment_detail'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[Purchase_Return_payment_detail](
	[id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_no] [nvarchar](50) NULL,
	[payment_type_id] [int] NULL,
	[amount] [decimal](18, 2) NULL,
	[vat_cgst_percentage] [decimal](18, 5) NULL,
	[sgst_percentage] [decimal](18, 5) NULL,
	[igst_percentage] [decimal](18, 5) NULL,
	[cess_percentage] [decimal](18, 5) NULL,
	[voucher_type_id] [int] NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Stores QR code and barcode images per voucher. QR_code and inv_barcode are image columns and
    ''' QRCode_base64 is text, which is why the script adds TEXTIMAGE_ON [PRIMARY] to place that
    ''' large-object data on the PRIMARY filegroup. No key is declared, so several rows may share
    ''' one voucher.
    ''' </summary>
    Public Sub purchase_return_QR_code()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'purchase_return_QR_code'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[purchase_return_QR_code](
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_type_id] [int] NULL,
	[voucher_no] [nvarchar](50) NULL,
	[QR_code] [image] NULL,
	[serial_no] [nvarchar](100) NULL,
	[inv_barcode] [image] NULL,
	[QRCode_base64] [text] NULL
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Holds up to ten images for a quotation, in the column image and in image1 through image9. An
    ''' eleventh image would need a new column. With no key, several rows may share a quotation_no.
    ''' </summary>
    Public Sub quotation_images()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'quotation_images'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[quotation_images](
	[quotation_no] [nvarchar](50) NULL,
	[image] [image] NULL,
	[image1] [image] NULL,
	[image2] [image] NULL,
	[image3] [image] NULL,
	[image4] [image] NULL,
	[image5] [image] NULL,
	[image6] [image] NULL,
	[image7] [image] NULL,
	[image8] [image] NULL,
	[image9] [image] NULL
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Creates the receipt voucher table, which stores the ledger and the opposite ledger as int
    ''' ids and keeps separate debit and credit amounts.
    ''' </summary>
    Public Sub receipt_voucher()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'receipt_voucher'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' debit_amount and credit_amount are decimal(16,7), which leaves 9 digits before the
            ' point, so their largest value is 999,999,999.9999999. That is smaller than the range
            ' of the decimal(18,5) tax and total columns further down, which allow 13 integer
            ' digits. With 34 columns, an existing table makes the lookup return 34 rows.
            strSQL = "
CREATE TABLE [dbo].[receipt_voucher](
	[id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_no] [nvarchar](200) NULL,
	[date] [date] NULL,
	[time] [time](7) NULL,
	[ledger_name] [int] NULL,
	[opposit_ledger_name] [int] NULL,
	[accountsMode] [nvarchar](250) NULL,
	[accountBatchNo] [nvarchar](250) NULL,
	[debit_amount] [decimal](16, 7) NULL,
	[credit_amount] [decimal](16, 7) NULL,
	[voucher_type] [int] NULL,
	[entry_from] [int] NULL,
	[entry_from_no] [nvarchar](50) NULL,
	[ledgerType] [nvarchar](50) NULL,
	[financial_year] [int] NULL,
	[narration] [nvarchar](200) NULL,
	[notes] [nvarchar](200) NULL,
	[referance_no] [nvarchar](250) NULL,
	[entry_type] [nvarchar](250) NULL,
	[sl_no] [int] NULL,
	[username] [int] NULL,
	[entryDate] [datetime] NULL,
	[edit_date] [datetime] NULL,
	[vat_cgst_rate] [decimal](18, 5) NULL,
	[vat_cgst_amount] [decimal](18, 5) NULL,
	[sgst_rate] [decimal](18, 5) NULL,
	[sgst_amount] [decimal](18, 5) NULL,
	[igst_rate] [decimal](18, 5) NULL,
	[igst_amount] [decimal](18, 5) NULL,
	[cess_rate] [decimal](18, 5) NULL,
	[cess_amount] [decimal](18, 5) NULL,
	[total] [decimal](18, 5) NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' A plain id and name lookup. id is a nullable int with no IDENTITY and no key, so callers
    ''' must choose ids themselves, and duplicates are accepted.
    ''' </summary>
    Public Sub received_item_master()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'received_item_master'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[received_item_master](
	[id] [int] NULL,
	[received_item_name] [nvarchar](100) NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Registration is keyed on Reg_no. The clustered primary key keeps that column NOT NULL and
    ''' unique, and with IGNORE_DUP_KEY = OFF an insert of an existing Reg_no is rejected with a
    ''' duplicate-key error rather than skipped.
    ''' </summary>
    Public Sub Registration()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Registration'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[Registration](
	[Reg_no] [nvarchar](50) NOT NULL,
	[MB_Serial_No] [nvarchar](100) NULL,
 CONSTRAINT [PK_Registration] PRIMARY KEY CLUSTERED 
(
	[Reg_no] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Keeps invoice XML together with the reply status and text; clearancexml, responseCode and
    ''' responseText are text columns, hence TEXTIMAGE_ON. editeddate is stored as nvarchar(100)
    ''' rather than a date type, so it sorts and compares as text, while date is a real datetime.
    ''' </summary>
    Public Sub reportingClearanceTable()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'reportingClearanceTable'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[reportingClearanceTable](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[invoiceType] [nvarchar](100) NULL,
	[invoiceTypeid] [nvarchar](100) NULL,
	[invoicezatcacode] [nvarchar](100) NULL,
	[voucher_no] [nvarchar](100) NULL,
	[clearancexml] [text] NULL,
	[clearancexmlDate] [datetime] NULL,
	[status] [nvarchar](100) NULL,
	[clearanceStatus] [nvarchar](100) NULL,
	[responseCode] [text] NULL,
	[responseText] [text] NULL,
	[username] [int] NULL,
	[editeddate] [nvarchar](100) NULL,
	[date] [datetime] NULL
) ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Stores a password with company, branch and audit columns. With no key, several rows may
    ''' exist for the same company and branch.
    ''' </summary>
    Public Sub return_password()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'return_password'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[return_password](
	[password] [nvarchar](50) NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[date] [date] NULL,
	[edit_date] [date] NULL,
	[username] [int] NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Every setting column here is nvarchar(20), including the ones that look numeric, so readers
    ''' must convert text such as '100' into numbers. Under default settings, a value longer than 20
    ''' characters is rejected on insert.
    ''' </summary>
    Public Sub reward_point_master()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'reward_point_master'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[reward_point_master](
	[point_type] [nvarchar](20) NULL,
	[payment_above] [nvarchar](20) NULL,
	[point_take] [nvarchar](20) NULL,
	[point_conv] [nvarchar](20) NULL,
	[rate_of_point] [nvarchar](20) NULL,
	[minimum_point] [nvarchar](20) NULL,
	[maximum_point] [nvarchar](20) NULL,
	[discount_apply_after] [nvarchar](20) NULL,
	[expire_after] [nvarchar](20) NULL,
	[notifiation_sent] [nvarchar](20) NULL,
	[status] [nvarchar](20) NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' route_id is varchar(10), so an id like 'R001' fits but anything past ten characters does
    ''' not. route_id and route_name are non-Unicode varchar, unlike most text columns in this file.
    ''' </summary>
    Public Sub route_master()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'route_master'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[route_master](
	[route_id] [varchar](10) NULL,
	[route_name] [varchar](100) NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[date] [date] NULL,
	[edit_date] [date] NULL,
	[username] [int] NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Adds food-court fields to a sales invoice. The only link to the invoice is the company,
    ''' branch and voucher_no values, since no foreign key is declared. Id is IDENTITY(1,1) but is
    ''' not part of any key.
    ''' </summary>
    Public Sub Sales_invoice_FoodCourt_ExtraFields()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_invoice_FoodCourt_ExtraFields'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[Sales_invoice_FoodCourt_ExtraFields](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_no] [nvarchar](50) NULL,
	[table_no] [int] NULL,
	[token_no] [int] NULL,
	[serve_type] [nvarchar](50) NULL,
	[report_date] [datetime] NULL,
	[discount_by_point] [nvarchar](20) NULL,
	[inv_point] [nvarchar](20) NULL,
	[financial_year] [int] NULL,
	[username] [int] NULL,
	[entryDate] [datetime] NULL,
	[editDate] [datetime] NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Invoice_no is the clustered primary key and is an int the caller supplies, not an IDENTITY,
    ''' so each new late-billing invoice needs a number that is not yet used.
    ''' </summary>
    Public Sub Sales_late_billing()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_late_billing'")

        If obj.dt.Rows.Count > 0 Then

        Else
            ' time(0) keeps no fractional seconds, unlike the time(7) column in receipt_voucher,
            ' which stores fractions down to 100 nanoseconds.
            strSQL = "
CREATE TABLE [dbo].[Sales_late_billing](
	[Invoice_no] [int] NOT NULL,
	[invoice_type] [varchar](50) NULL,
	[refer_no] [varchar](100) NULL,
	[Cutomer] [int] NULL,
	[date] [datetime] NULL,
	[time] [time](0) NULL,
	[discount] [decimal](18, 2) NULL,
	[gross_amt] [decimal](18, 2) NULL,
	[Vat_amt] [decimal](18, 2) NULL,
	[net_amt] [decimal](18, 2) NULL,
	[username] [int] NULL,
	[Paid_amt] [decimal](18, 2) NULL,
	[Bal_amt] [decimal](18, 2) NULL,
	[Payment_type] [varchar](25) NULL,
	[Status] [varchar](25) NULL,
 CONSTRAINT [PK_Sales_late_billing] PRIMARY KEY CLUSTERED 
(
	[Invoice_no] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Line items for Sales_late_billing. The composite key (invoice_no, barcode) allows one row
    ''' per barcode per invoice, so inserting barcode X a second time on invoice 5 fails on the key.
    ''' qty is numeric(18,3), which allows fractional quantities such as 1.250.
    ''' </summary>
    Public Sub Sales_late_billing_transaction()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_late_billing_transaction'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[Sales_late_billing_transaction](
	[invoice_no] [int] NOT NULL,
	[barcode] [varchar](100) NOT NULL,
	[exp_date] [datetime] NULL,
	[batch_no] [varchar](100) NULL,
	[um] [nvarchar](50) NULL,
	[qty] [numeric](18, 3) NULL,
	[price] [decimal](18, 2) NULL,
	[disc_type] [varchar](50) NULL,
	[item_discount] [decimal](18, 2) NULL,
	[amount] [decimal](18, 2) NULL,
	[vat_percetage] [decimal](18, 2) NULL,
	[Item_total] [decimal](18, 2) NULL,
	[warehouse] [int] NULL,
 CONSTRAINT [PK_Sales_late_billing_transaction] PRIMARY KEY CLUSTERED 
(
	[invoice_no] ASC,
	[barcode] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same layout as Purchase_payment_detail, for sales vouchers.
    ''' </summary>
    Public Sub Sales_payment_detail()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_payment_detail'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[Sales_payment_detail](
	[id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_no] [nvarchar](50) NULL,
	[payment_type_id] [int] NULL,
	[amount] [decimal](18, 2) NULL,
	[vat_cgst_percentage] [decimal](18, 5) NULL,
	[sgst_percentage] [decimal](18, 5) NULL,
	[igst_percentage] [decimal](18, 5) NULL,
	[cess_percentage] [decimal](18, 5) NULL,
	[voucher_type_id] [int] NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same layout as Purchase_payment_detail, for sales return vouchers.
    ''' </summary>
    Public Sub Sales_Return_payment_detail()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_Return_payment_detail'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[Sales_Return_payment_detail](
	[id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_no] [nvarchar](50) NULL,
	[payment_type_id] [int] NULL,
	[amount] [decimal](18, 2) NULL,
	[vat_cgst_percentage] [decimal](18, 5) NULL,
	[sgst_percentage] [decimal](18, 5) NULL,
	[igst_percentage] [decimal](18, 5) NULL,
	[cess_percentage] [decimal](18, 5) NULL,
	[voucher_type_id] [int] NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Holds modifier rows for sales return lines, with transactionId, modifier and price on each
    ''' row. This layout matches Sales_transaction_modifier column for column, so a change to one
    ''' usually belongs in both.
    ''' </summary>
    Public Sub Sales_return_transaction_modifier()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_return_transaction_modifier'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[Sales_return_transaction_modifier](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_no] [nvarchar](50) NULL,
	[transactionId] [int] NULL,
	[variation] [nvarchar](200) NULL,
	[modifier] [int] NULL,
	[price] [decimal](18, 5) NULL,
	[username] [int] NULL,
	[editeddate] [datetime] NULL,
	[date] [datetime] NULL,
	[status] [int] NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same twelve columns as Sales_return_transaction_modifier, used for sales lines.
    ''' </summary>
    Public Sub Sales_transaction_modifier()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_transaction_modifier'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[Sales_transaction_modifier](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_no] [nvarchar](50) NULL,
	[transactionId] [int] NULL,
	[variation] [nvarchar](200) NULL,
	[modifier] [int] NULL,
	[price] [decimal](18, 5) NULL,
	[username] [int] NULL,
	[editeddate] [datetime] NULL,
	[date] [datetime] NULL,
	[status] [int] NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Four columns are NOT NULL: airlines_id, customer_id, Passenger_id and user_id, so an insert
    ''' that leaves any of them out fails. Bill_no may be null and has no key. The departure and
    ''' arrival dates and times are nvarchar(150), so they are stored as entered text rather than
    ''' checked dates.
    ''' </summary>
    Public Sub sales_travel_agency()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'sales_travel_agency'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[sales_travel_agency](
	[Bill_no] [nvarchar](50) NULL,
	[date] [datetime] NULL,
	[hijri_date] [nvarchar](150) NULL,
	[time] [nvarchar](50) NULL,
	[airlines_id] [int] NOT NULL,
	[agent_no] [nvarchar](50) NULL,
	[issuing_date] [datetime] NULL,
	[travel_from] [nvarchar](150) NULL,
	[travel_to] [nvarchar](150) NULL,
	[ticket_no] [nvarchar](150) NULL,
	[referance_no] [nvarchar](150) NULL,
	[flight_no] [nvarchar](150) NULL,
	[class] [nvarchar](150) NULL,
	[departure_date] [nvarchar](150) NULL,
	[departure_time] [nvarchar](150) NULL,
	[arrival_date] [nvarchar](150) NULL,
	[arrival_time] [nvarchar](150) NULL,
	[baggage] [nvarchar](150) NULL,
	[customer_id] [int] NOT NULL,
	[Passenger_id] [int] NOT NULL,
	[airline_gross_amt] [decimal](18, 5) NULL,
	[airline_tax_amt] [decimal](18, 5) NULL,
	[airline_net_amt] [decimal](18, 5) NULL,
	[from_bank_holder_code] [nvarchar](20) NULL,
	[from_bank_ref_no] [nvarchar](50) NULL,
	[service_charge_amt] [decimal](18, 5) NULL,
	[sale_gross_amt] [decimal](18, 5) NULL,
	[sale_vat_amt] [decimal](18, 5) NULL,
	[sale_net_amt] [decimal](18, 5) NULL,
	[to_bank_holder_code] [nvarchar](20) NULL,
	[to_bank_ref_no] [nvarchar](50) NULL,
	[user_id] [int] NOT NULL,
	[passport_no] [nvarchar](150) NULL,
	[national_id] [nvarchar](150) NULL,
	[ticket_type] [nvarchar](150) NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' screen_name is the primary key, so each screen has at most one license row, and a second
    ''' insert for the same name fails.
    ''' </summary>
    Public Sub screen_license()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'screen_license'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[screen_license](
	[screen_name] [nvarchar](50) NOT NULL,
	[license] [int] NULL,
 CONSTRAINT [PK_screen_license] PRIMARY KEY CLUSTERED 
(
	[screen_name] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' screen_name and permision are NOT NULL but form no key, so the same screen and permission
    ''' pair can appear more than once, for example with different group_name values.
    ''' </summary>
    Public Sub security_master()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'security_master'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[security_master](
	[screen_name] [nvarchar](50) NOT NULL,
	[permision] [nvarchar](50) NOT NULL,
	[group_name] [nvarchar](50) NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[date] [date] NULL,
	[edit_date] [date] NULL,
	[username] [int] NULL
) ON [PRIMARY]
                         "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Job records for service work. job_no is a nullable int with no key and no IDENTITY, so
    ''' numbering and uniqueness are left to the code that inserts rows. ticket_no is nvarchar(10),
    ''' so under default settings a longer ticket is rejected.
    ''' </summary>
    Public Sub service_center()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'service_center'")

        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[service_center](
	[job_no] [int] NULL,
	[ticket_no] [nvarchar](10) NULL,
	[item_no] [int] NULL,
	[category] [nvarchar](50) NULL,
	[brand] [nvarchar](50) NULL,
	[product_name] [nvarchar](50) NULL,
	[model] [nvarchar](50) NULL,
	[sn] [nvarchar](50) NULL,
	[barcode] [nvarchar](50) NULL,
	[job_done] [nvarchar](200) NULL,
	[price] [decimal](18, 2) NULL,
	[warranty] [nvarchar](50) NULL,
	[warranty_end_date] [datetime] NULL,
	[date] [datetime] NULL,
	[tech_comts] [nvarchar](500) NULL,
	[job_status] [nvarchar](50) NULL,
	[tech_name] [int] NULL,
	[handover_from] [int] NULL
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
