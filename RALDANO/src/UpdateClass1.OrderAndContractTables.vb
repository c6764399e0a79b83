' Brings a SQL Server database up to the table and column layout the program expects, one piece at
' a time. Each private method queries INFORMATION_SCHEMA through obj.gettable for a single marker
' table or column and reads the result from obj.dt. If the marker is missing, it runs CREATE TABLE
' or ALTER TABLE statements through obj_new.CommandText, ignores any errors, and sometimes fills
' the new columns through obj.execon. The methods reuse the class-level strSQL and obj_new, so
' each one sets CommandText just before it executes. Because only the marker is tested, a database
' that was changed only partly earlier is not completed later.
Imports System.Data.SqlClient
Partial Public Class UpdateClass1



    ''' <summary>
    ''' Adds current_bal and the other columns of the layout below to customer_advance, or creates
    ''' the table, when current_bal is absent. Only that one column is
    ''' checked, so a table that has current_bal but differs elsewhere is left as it is.
    ''' </summary>
    Private Sub customer_advance_table()
        ' The query filters only on table and column name, not on schema, so a current_bal column
        ' on a table of this name in any schema of the database counts as present.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'customer_advance' and COLUMN_NAME ='current_bal'")
        ' Any row means the column exists and nothing is done. This is what lets the method run on
        ' every start without touching a table that is already up to date.
        If obj.dt.Rows.Count > 0 Then

        Else
            ' When current_bal is missing, the columns of the layout below that the older table
            ' lacks are added to it, so any rows it holds are kept. Each ALTER error is ignored so
            ' that a column already there, or a database without this table, still reaches the CREATE.
            For Each col As String In {"[Payment_type] [nvarchar](50)", "[online_trx_no] [nvarchar](100)", "[bank_name] [nvarchar](100)",
                    "[chq_no] [nvarchar](100)", "[chq_date] [smalldatetime]", "[Description] [nvarchar](200)", "[ref_no] [nvarchar](200)",
                    "[current_bal] [decimal](18, 2)", "[currency] [nvarchar](50)", "[disc_amt] [decimal](18, 2)", "[new_bal] [decimal](18, 2)",
                    "[hijri_date] [nvarchar](50)", "[bank_holder_code] [nvarchar](20)", "[inv_no] [nvarchar](20)"}
                ' Each column goes in its own statement so that one failure does not stop the
                ' rest. For example, an older table that already has bank_name but lacks
                ' current_bal and inv_no throws on the bank_name ALTER; that error is ignored, and
                ' the loop still adds current_bal and inv_no.
                obj_new.CommandText = "ALTER TABLE customer_advance ADD  " & col & " NULL"
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            Next
            ' This CREATE only succeeds when no customer_advance table exists yet. If the loop
            ' above has just altered an existing table, the statement fails on the name clash, and
            ' the swallowed error leaves the altered table in place. trx_no and advance_mode are
            ' the only NOT NULL columns, so every insert into a new table must supply both.
            strSQL = "CREATE TABLE [customer_advance]( " &
                                   "	[trx_no] [int] NOT NULL, " &
                                   "	[date] [smalldatetime] NULL, " &
                                   "	[customer_id] [int] NULL, " &
                                   "	[Payment_type] [nvarchar](50) NULL, " &
                                   "	[online_trx_no] [nvarchar](100) NULL, " &
                                   "	[bank_name] [nvarchar](100) NULL, " &
                                   "	[chq_no] [nvarchar](100) NULL, " &
                                   "	[chq_date] [smalldatetime] NULL, " &
                                   "	[Description] [nvarchar](200) NULL, " &
                                   "	[ref_no] [nvarchar](200) NULL, " &
                                   "	[current_bal] [decimal](18, 2) NULL, " &
                                    "	[currency] [nvarchar](50) NULL, " &
                                    "	[advance_amt] [float] NULL, " &
                                   "	[disc_amt] [decimal](18, 2) NULL, " &
                                   "	[new_bal] [decimal](18, 2) NULL, " &
                                   "	 [advance_mode] [nvarchar](20) NOT NULL, " &
                                   "	[username] [nvarchar](100) NULL, " &
                                   "	[hijri_date] [nvarchar](50) NULL, " &
                                   "	[bank_holder_code] [nvarchar](20) NULL, " &
                                   "	[inv_no] [nvarchar](20) NULL)"
            obj_new.CommandText = strSQL
            Try

                obj_new.ExecuteNonQuery()

            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Adds vat_amt to quotation_transaction and fills it in, gated on vat_amt being absent, so the
    ''' fill runs only once per database.
    ''' </summary>
    Private Sub quatation_table()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'quotation_transaction' and COLUMN_NAME ='vat_amt'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' Five decimal places, matching the precision of the tax columns in the sales-order
            ' and contract line tables.
            strSQL = "ALTER TABLE quotation_transaction ADD  [vat_amt] [decimal](18, 5) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception

            End Try
            ' Fills the column for every existing row. For example, amount 200 with vat_percetage
            ' 15 gives 200*15/100 = 30. A NULL amount or percentage yields NULL. Because the fill
            ' sits in the missing-column branch, later runs never overwrite values stored
            ' afterwards. It is issued whether or not the ALTER above succeeded.
            obj.execon("update quotation_transaction set [vat_amt] = [amount]*[vat_percetage]/100  ")
        End If

    End Sub

    ''' <summary>
    ''' Only footer_contract is checked. footer_quotation and the Sales_invoice column are attempted
    ''' in the same branch, so a database that has footer_contract but lacks the other two gets
    ''' neither.
    ''' </summary>
    Private Sub footer_table()
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'footer_contract'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' Ten nullable text lines per row. No key is declared, so the database does not stop
            ' two rows for the same branch.
            strSQL = "CREATE TABLE [footer_contract]( " &
               "	[branch] [int] NULL, " &
               "	[line1] [nvarchar](500) NULL, " &
               "	[line2] [nvarchar](500) NULL, " &
               "	[line3] [nvarchar](500) NULL, " &
               "	[line4] [nvarchar](500) NULL, " &
               "	[line5] [nvarchar](500) NULL, " &
               "	[line6] [nvarchar](500) NULL, " &
               "	[line7] [nvarchar](500) NULL, " &
               "	[line8] [nvarchar](500) NULL, " &
               "	[line9] [nvarchar](500) NULL, " &
               "	[line10] [nvarchar](500) NULL" &
               " )    "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' Seeds one row for branch 1 with all lines NULL. SQL Server converts the quoted '1'
            ' to int implicitly. This runs through obj.execon rather than obj_new.
            obj.execon("INSERT INTO [footer_contract]  ([branch])  VALUES  ('1')")


            ' Same layout as footer_contract, so code that reads the footer lines can treat both
            ' tables alike.
            strSQL = "CREATE TABLE [footer_quotation]( " &
               "	[branch] [int] NULL, " &
               "	[line1] [nvarchar](500) NULL, " &
               "	[line2] [nvarchar](500) NULL, " &
               "	[line3] [nvarchar](500) NULL, " &
               "	[line4] [nvarchar](500) NULL, " &
               "	[line5] [nvarchar](500) NULL, " &
               "	[line6] [nvarchar](500) NULL, " &
               "	[line7] [nvarchar](500) NULL, " &
               "	[line8] [nvarchar](500) NULL, " &
               "	[line9] [nvarchar](500) NULL, " &
               "	[line10] [nvarchar](500) NULL" &
               " )    "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' Seeds branch 1 for the quotation footer in the same way, whether or not the CREATE
            ' above succeeded.
            obj.execon("INSERT INTO [footer_quotation]  ([branch])  VALUES  ('1')")

            ' Adds a quotation_no column to Sales_invoice. Any error, such as the column already
            ' existing, is ignored.
            strSQL = "ALTER TABLE Sales_invoice ADD  [quotation_no] [nvarchar](30) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Creates a header table and a line table linked by contract_no. Only the header's presence is
    ''' checked, so the line table is created only in the same run as the header.
    ''' </summary>
    Private Sub contract_table()
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'Client_contract_invoice'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' Most amounts use decimal(18,5). discount, rounding_off, freight_amt and customer_bal
            ' keep only two places, and advance_amt is float, so a value copied into those columns
            ' is rounded or stored approximately.
            strSQL = " CREATE TABLE [Client_contract_invoice]( " &
                "	[contract_no] [int] NOT NULL, " &
                "	[Quotation_no] [nvarchar](100) NULL, " &
                "	[Customer] [int] NULL, " &
                "	[date] [datetime] NULL, " &
                "	[time] [nvarchar](15) NULL, " &
                "	[discount] [decimal](18, 2) NULL, " &
                "	[gross_amt] [decimal](18, 5) NULL, " &
                "	[Vat_amt] [decimal](18, 5) NULL, " &
                "	[net_amt] [decimal](18, 5) NULL, " &
                "	[username] [int] NULL, " &
                "	[Hijri_date] [nvarchar](50) NULL, " &
                "	[rounding_off] [decimal](18, 2) NULL, " &
                "	[Net_payable] [decimal](18, 5) NULL, " &
                "	[taxable_amt] [decimal](18, 5) NULL, " &
                "	[nontaxable_amt] [decimal](18, 5) NULL, " &
                "	[taxable_disc_amt] [decimal](18, 5) NULL, " &
                "	[freight_amt] [decimal](18, 2) NULL, " &
                "	[advance_amt] [float] NULL, " &
                "	[customer_bal] [decimal](18, 2) NULL, " &
                "	[contract_type] [nvarchar](100) NULL" &
                " )"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try


            ' Lines join to the header by contract_no. No primary or foreign key is declared, so
            ' the database rejects neither duplicate lines nor lines without a header. barcode
            ' must be given on every line.
            strSQL = "CREATE TABLE [client_contract_invoice_transaction]( " &
               "	[contract_no] [int] NOT NULL, " &
               "	[barcode] [varchar](100) NOT NULL, " &
               "	[exp_date] [nvarchar](50) NULL, " &
               "	[batch_no] [nvarchar](500) NULL, " &
               "	[um] [nvarchar](50) NULL, " &
               "	[qty] [numeric](18, 3) NULL, " &
               "	[price] [decimal](18, 5) NULL, " &
               "	[disc_type] [varchar](50) NULL, " &
               "	[item_discount] [decimal](18, 2) NULL, " &
               "	[amount] [decimal](18, 5) NULL, " &
               "	[vat_percetage] [decimal](18, 2) NULL, " &
               "	[tax_amount] [decimal](18, 5) NULL, " &
               "	[Item_total] [decimal](18, 5) NULL, " &
               "	[warehouse] [int] NULL, " &
               "	[status] [nvarchar](20) NULL" &
               " )    "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

        End If

    End Sub
    ''' <summary>
    ''' Creates the purchase order header and line pair, gated only on the header table. Every
    ''' amount here has two decimal places, unlike the five used in the sales-order and contract
    ''' tables.
    ''' </summary>
    Private Sub purchase_order_table()
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'purchase_order_invoice'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = " CREATE TABLE [purchase_order_invoice]( " &
                "	[order_no] [int] NOT NULL, " &
                "	[refer_no] [nvarchar](50) NULL, " &
                "	[supplier] [int] NULL, " &
                "	[date] [datetime] NULL, " &
                "	[time] [nvarchar](50) NULL, " &
                "	[discount] [decimal](18, 2) NULL, " &
                "	[Gross_amt] [decimal](18, 2) NULL, " &
                "	[Vat_amt] [decimal](18, 2) NULL, " &
                "	[net_amt] [decimal](18, 2) NULL, " &
                "	[username] [int] NULL, " &
                "	[hijri_date] [nvarchar](50) NULL, " &
                "	[taxable_amt] [decimal](18, 2) NULL, " &
                "	[nontaxable_amt] [decimal](18, 2) NULL, " &
                "	[taxable_disc_amt] [decimal](18, 2) NULL, " &
                "	[freight_amt] [decimal](18, 2) NULL, " &
                "	[Net_payable] [decimal](18, 2) NULL" &
                " )  "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try


            ' The unit column here is named oum, whereas the other line tables use um. This table
            ' also has no exp_date, disc_type, item_discount or warehouse columns, so code shared
            ' with the sales lines cannot assume those columns.
            strSQL = "CREATE TABLE [purchase_order_transaction]( " &
                "	[order_no] [int] NOT NULL, " &
                "	[barcode] [varchar](100) NOT NULL, " &
                "	[batch_no] [nvarchar](500) NULL, " &
                "	[oum] [nvarchar](50) NULL, " &
                "	[qty] [numeric](18, 2) NULL, " &
                "	[price] [decimal](18, 2) NULL, " &
                "	[amount] [decimal](18, 2) NULL, " &
                "	[vat_percetage] [numeric](18, 2) NULL, " &
                "	[tax_amount] [decimal](18, 2) NULL, " &
                "	[Item_total] [decimal](18, 2) NULL, " &
                "	[status] [nvarchar](20) NULL" &
                " )   "

            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Builds the sales order header and lines the same way as the contract tables, gated only on
    ''' Sales_order_invoice.
    ''' </summary>
    Private Sub sales_order_table()
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'Sales_order_invoice'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' Same columns as Client_contract_invoice, except that the key is sales_order_no,
            ' refer_no replaces Quotation_no, and there is no contract_type.
            strSQL = "  CREATE TABLE [Sales_order_invoice]( " &
              "	[sales_order_no] [int] NOT NULL, " &
              "	[refer_no] [nvarchar](100) NULL, " &
              "	[Customer] [int] NULL, " &
              "	[date] [datetime] NULL, " &
              "	[time] [nvarchar](15) NULL, " &
              "	[discount] [decimal](18, 2) NULL, " &
              "	[gross_amt] [decimal](18, 5) NULL, " &
              "	[Vat_amt] [decimal](18, 5) NULL, " &
              "	[net_amt] [decimal](18, 5) NULL, " &
              "	[username] [int] NULL, " &
              "	[Hijri_date] [nvarchar](50) NULL, " &
              "	[rounding_off] [decimal](18, 2) NULL, " &
              "	[Net_payable] [decimal](18, 5) NULL, " &
              "	[taxable_amt] [decimal](18, 5) NULL, " &
              "	[nontaxable_amt] [decimal](18, 5) NULL, " &
              "	[taxable_disc_amt] [decimal](18, 5) NULL, " &
              "	[freight_amt] [decimal](18, 2) NULL, " &
              "	[advance_amt] [float] NULL, " &
              "	[customer_bal] [decimal](18, 2) NULL" &
              " )"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try


            ' Column for column the same as client_contract_invoice_transaction apart from the key
            ' name, so the line-handling logic can map onto either table.
            strSQL = "CREATE TABLE [Sales_order_transaction]( " &
                "	[sales_order_no] [int] NOT NULL, " &
                "	[barcode] [varchar](100) NOT NULL, " &
                "	[exp_date] [nvarchar](50) NULL, " &
                "	[batch_no] [nvarchar](500) NULL, " &
                "	[um] [nvarchar](50) NULL, " &
                "	[qty] [numeric](18, 3) NULL, " &
                "	[price] [decimal](18, 5) NULL, " &
                "	[disc_type] [varchar](50) NULL, " &
                "	[item_discount] [decimal](18, 2) NULL, " &
                "	[amount] [decimal](18, 5) NULL, " &
                "	[vat_percetage] [decimal](18, 2) NULL, " &
                "	[tax_amount] [decimal](18, 5) NULL, " &
                "	[Item_total] [decimal](18, 5) NULL, " &
                "	[warehouse] [int] NULL, " &
                "	[status] [nvarchar](20) NULL" &
                " )   "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' aditional_Printer_type is the marker. Both columns are added in a single ALTER statement, so
    ''' they are added together or not at all.
    ''' </summary>
    Private Sub Computer_settings_additional_printer_columns()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Computer_settings' and COLUMN_NAME ='aditional_Printer_type'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE Computer_settings ADD  [aditional_Printer_type] [nvarchar](30) NULL, [aditional_Printer] [nvarchar](200) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Creates the ticket sale table and passenger_master together, both gated on
    ''' sales_travel_agency alone.
    ''' </summary>
    Private Sub sales_travel_agency_table()
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'sales_travel_agency'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' Bill_no, airlines_id, customer_id, Passenger_id and user_id are NOT NULL, so every
            ' insert must supply all five. issuing_date is datetime, but departure and arrival
            ' dates and times are free text, which the database neither checks nor sorts as dates.
            strSQL = "   CREATE TABLE [sales_travel_agency]( " &
                                      "	[Bill_no] [int] NOT NULL, " &
                                      "	[date] [datetime] NULL, " &
                                      "	[hijri_date] [nvarchar](150) NULL, " &
                                      "	[time] [nvarchar](50) NULL, " &
                                      "	[airlines_id] [int] NOT NULL, " &
                                      "	[agent_no] [nvarchar](50) NULL, " &
                                      "	[issuing_date] [datetime] NULL, " &
                                      "	[travel_from] [nvarchar](150) NULL, " &
                                      "	[travel_to] [nvarchar](150) NULL, " &
                                      "	[ticket_no] [nvarchar](150) NULL, " &
                                      "	[referance_no] [nvarchar](150) NULL, " &
                                      "	[flight_no] [nvarchar](150) NULL, " &
                                      "	[class] [nvarchar](150) NULL, " &
                                      "	[departure_date] [nvarchar](150) NULL, " &
                                      "	[departure_time] [nvarchar](150) NULL, " &
                                      "	[arrival_date] [nvarchar](150) NULL, " &
                                      "	[arrival_time] [nvarchar](150) NULL, " &
                                      "	[baggage] [nvarchar](150) NULL, " &
                                      "	[customer_id] [int] NOT NULL, " &
                                      "	[Passenger_id] [int] NOT NULL, " &
                                      "	[airline_gross_amt] [decimal](18, 5) NULL, " &
                                      "	[airline_tax_amt] [decimal](18, 5) NULL, " &
                                      "	[airline_net_amt] [decimal](18, 5) NULL, " &
                                      "	[from_bank_holder_code] [nvarchar](20) NULL, " &
                                      "	[from_bank_ref_no] [nvarchar](50) NULL, " &
                                      "	[service_charge_amt] [decimal](18, 5) NULL, " &
                                      "	[sale_gross_amt] [decimal](18, 5) NULL, " &
                                      "	[sale_vat_amt] [decimal](18, 5) NULL, " &
                                      "	[sale_net_amt] [decimal](18, 5) NULL, " &
                                      "	[to_bank_holder_code] [nvarchar](20) NULL, " &
                                      "	[to_bank_ref_no] [nvarchar](50) NULL, " &
                                      "	[user_id] [int] NOT NULL, " &
                                      "	[passport_no] [nvarchar](150) NULL, " &
                                      "	[national_id] [nvarchar](150) NULL, " &
                                      "		[ticket_type] [nvarchar](150) NULL" &
                                      " ) "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            ' passenger_id is the value that sales_travel_agency.Passenger_id points to, though no
            ' foreign key enforces this. entry_date is stored as text.
            strSQL = "   CREATE TABLE [passenger_master]( " &
                                      "	[passenger_id] [int] NOT NULL, " &
                                      "	[passenger_name_EN] [nvarchar](100) NULL, " &
                                      "	[passenger_name_AR] [nvarchar](100) NULL, " &
                                      "	[address] [nvarchar](100) NULL, " &
                                      "	[local_mobile] [nvarchar](100) NULL, " &
                                      "	[home_mobile] [nvarchar](100) NULL, " &
                                      "	[whatsapp_no] [nvarchar](100) NULL, " &
                                      "	[email_id] [nvarchar](100) NULL, " &
                                      "	[entry_date] [nvarchar](30) NULL" &
                                      " )   "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Beep_sound is the marker for the pair of columns added in the single statement below.
    ''' </summary>
    Private Sub Computer_settings_beep_sound_themes_columns()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Computer_settings' and COLUMN_NAME ='Beep_sound'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE Computer_settings ADD  [Beep_sound] [nvarchar](30) NULL, [Themes] [nvarchar](50) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception

            End Try
            ' Gives every row that already exists a value. The columns have no DEFAULT constraint,
            ' so rows inserted later hold NULL unless the inserting code sets them.
            obj.execon("update Computer_settings set [Beep_sound] = 'No'  ")
            obj.execon("update Computer_settings set [Themes] = 'Standard'  ")
        End If

    End Sub


    ''' <summary>
    ''' Unlike the other header and line pairs, each delivery challan table is checked separately. A
    ''' missing line table is therefore created even when the header table already exists.
    ''' </summary>
    Private Sub delivery_note_create()
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'Delivery_Challan_invoice'")
        If obj.dt.Rows.Count > 0 Then

        Else

            ' time(0) stores the time of day to whole seconds. trnasfer_mode must be referenced
            ' exactly as spelled here.
            strSQL = " CREATE TABLE [Delivery_Challan_invoice]( " &
                "	[Doc_no] [int] NOT NULL, " &
                "	[supply_type] [nvarchar](100) NULL, " &
                "	[sub_type] [nvarchar](100) NULL, " &
                "	[doc_type] [nvarchar](100) NULL, " &
                "	[Entry_date] [datetime] NULL, " &
                "	[time] [time](0) NULL, " &
                "	[customer] [int] NULL, " &
                "	[refer_no] [nvarchar](100) NULL, " &
                "	[trnasfer_mode] [nvarchar](100) NULL, " &
             "	[distance] [nvarchar](100) NULL, " &
            "	[trans_name] [nvarchar](100) NULL, " &
                "	[trans_id] [nvarchar](100) NULL, " &
                "	[trans_doc_no] [nvarchar](100) NULL, " &
                "	[trans_date] [datetime] NULL, " &
                "	[vehicle_no] [nvarchar](100) NULL, " &
                "	[vehicle_type] [nvarchar](100) NULL, " &
                "	[discount] [decimal](18, 2) NULL, " &
                "	[gross_amt] [decimal](18, 2) NULL, " &
                "	[vat_amt] [decimal](18, 2) NULL, " &
                "	[net_amt] [decimal](18, 2) NULL, " &
                "	[taxable_amt] [decimal](18, 2) NULL, " &
                "	[nontaxable_amt] [decimal](18, 2) NULL, " &
                "	[taxable_disc_amt] [decimal](18, 2) NULL, " &
                "	[username] [int] NULL, " &
                "	[company_code] [int] NULL" &
                " )"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'Delivery_Challan_transaction'")
        If obj.dt.Rows.Count > 0 Then

        Else


            ' exp_date here is datetime, not text as in the sales line tables, and the tax column
            ' is named vat_amount rather than tax_amount. Code moving rows between these tables
            ' has to account for both differences.
            strSQL = "   CREATE TABLE [Delivery_Challan_transaction]( " &
            "	[Doc_no] [int] NOT NULL, " &
            "	[barcode] [varchar](100) NOT NULL, " &
            "	[exp_date] [datetime] NULL, " &
            "	[batch_no] [varchar](100) NULL, " &
            "	[um] [varchar](50) NULL, " &
              "	[qty] [numeric](18, 2) NULL, " &
            "	[price] [decimal](18, 2) NULL, " &
            "	[disc_type] [varchar](50) NULL, " &
            "	[item_discount] [decimal](18, 2) NULL, " &
            "	[amount] [decimal](18, 2) NULL, " &
            "	[vat_percetage] [decimal](18, 2) NULL, " &
            "	[vat_amount] [decimal](18, 2) NULL, " &
            "	[Item_total] [decimal](18, 2) NULL" &
            " )"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' supp_purch_date is nvarchar(30), so the database stores any text in it without checking that
    ''' it is a date.
    ''' </summary>
    Private Sub supplier_purchase_date_add()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'purchase_invoice' and COLUMN_NAME ='supp_purch_date'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE purchase_invoice ADD  [supp_purch_date] [nvarchar](30) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' default_price_type is the marker. It and save_button_type are added in one statement.
    ''' </summary>
    Private Sub settings_default_price_type()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'settings' and COLUMN_NAME ='default_price_type'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE settings ADD  [default_price_type] [nvarchar](20) NULL, [save_button_type] [nvarchar](20) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception

            End Try
            ' Seeds every existing settings row with these two literals, stored exactly as
            ' spelled. Code comparing against them must match the spelling.
            obj.execon("update settings set [default_price_type] = 'Exclusive'")
            obj.execon("update settings set [save_button_type] = 'seperate'")
        End If
    End Sub


    ''' <summary>
    ''' Purchase_no is the marker for all four added columns and for the type change that follows.
    ''' </summary>
    Private Sub bill_entry_data()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'bill_entry' and COLUMN_NAME ='Purchase_no'")
        If obj.dt.Rows.Count > 0 Then

        Else
            ' A single statement, so if any of the four columns already exists, none of them is
            ' added.
            strSQL = "ALTER TABLE bill_entry ADD  [Purchase_no] [nvarchar](10) NULL,disc_amt decimal(18, 2)  NULL,vat_amt decimal(18, 2)  NULL,net_amt decimal(18, 2)  NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception

            End Try
            ' SQL Server converts the existing supplier_name values to int. If any value cannot
            ' convert, for example 'ABC', the statement fails and the column keeps its old type.
            ' Because this step is inside the Purchase_no branch, it is never retried once
            ' Purchase_no exists.
            strSQL = "ALTER TABLE bill_entry ALTER COLUMN supplier_name [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()

            Catch ex As Exception

            End Try
        End If

    End Sub


End Class
