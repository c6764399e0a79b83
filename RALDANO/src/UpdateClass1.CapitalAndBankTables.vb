' Brings a SQL Server database up to a set of ledger, service-desk, bank and invoice tables and
' columns by creating missing tables, adding missing columns and retyping expiry-date columns.
' Each step first asks INFORMATION_SCHEMA whether the table or column exists through obj.gettable
' and reads how many rows came back. Only when nothing is found does it build the shared strSQL,
' copy it into obj_new.CommandText and run ExecuteNonQuery inside a Try whose Catch discards any
' error. Calling the methods again therefore skips whatever is already found. Some column
' additions are followed by obj.execon UPDATEs that fill the new columns on older rows, so those
' must come after their ALTER.
Imports System.Data.SqlClient

Partial Public Class UpdateClass1

    ''' <summary>
    ''' Creates up to seven tables for owner capital, partner capital, partner agreements and
    ''' partner profit, each checked and created on its own, so one failing CREATE does not stop the
    ''' tables after it.
    ''' </summary>
    Private Sub capital_account_table()
        ' TABLE_NAME is matched without a schema filter, so a same-named table or view in any
        ' schema counts as present and creation is skipped.
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'capital_ledger'")
        ' The empty Then branch is what makes the step re-runnable: a found table leads straight
        ' to the next check, and CREATE TABLE is only tried when the lookup returned zero rows.
        If obj.dt.Rows.Count > 0 Then
        Else
            ' ----------------- Started capital account ledger for user to user  -------------

            strSQL = "CREATE TABLE [capital_ledger](" &
                     "[voucher_no] [nvarchar](10) NULL,	" &
                     "[name] [nvarchar](50) NULL,	" &
                     "[address] [nvarchar](100) NULL,	" &
                     "[mobile_no] [nvarchar](15) NULL,	" &
                     "[investment_amt] [decimal](18, 2) NULL,	" &
                     "[withdrawal_amt] [decimal](18, 2) NULL,	" &
                     "[profit_type] [nvarchar](10) NULL,	" &
                     "[profit] [nvarchar](50) NULL,	" &
                     "[photo] [image] NULL,	" &
                     "[username] [nvarchar](50) NULL)"
            ' CommandText must be reassigned before every ExecuteNonQuery; without it the command
            ' would re-run whatever statement the previous step left in it.
            obj_new.CommandText = strSQL
            Try
                ' Any error here, such as the table being created meanwhile or missing rights, is
                ' dropped by the empty Catch and the method carries on with the next table.
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' ----------------- capital account ledger for user to user start log -------------
        End If

        ' Same ten columns, in the same order and with the same types, as capital_ledger, so a row
        ' can be copied across column for column.
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'capital_ledger_log'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "CREATE TABLE [capital_ledger_log](" &
                     "[voucher_no] [nvarchar](10) NULL,	" &
                     "[name] [nvarchar](50) NULL,	" &
                     "[address] [nvarchar](100) NULL,	" &
                     "[mobile_no] [nvarchar](15) NULL,	" &
                     "[investment_amt] [decimal](18, 2) NULL,	" &
                     "[withdrawal_amt] [decimal](18, 2) NULL,	" &
                     "[profit_type] [nvarchar](10) NULL,	" &
                     "[profit] [nvarchar](50) NULL,	" &
                     "[photo] [image] NULL,	" &
                     "[username] [nvarchar](50) NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If


        'creaing table for capital ledger
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'Partners_capital_ledger'")
        If obj.dt.Rows.Count > 0 Then
        Else
            ' Partner rows add partner_type, partner_id, main_partner_name and two datetime
            ' columns to the capital_ledger layout; profit_calc stays text, so no arithmetic is
            ' done on it in SQL without a cast.
            strSQL = "CREATE TABLE [Partners_capital_ledger](" & _
                              "	[voucher_no] [nvarchar](10) NULL," & _
                              "	[partner_type] [nvarchar](50) NULL," & _
                              "	[partner_id] [nvarchar](50) NULL," & _
                              "	[partner_name] [nvarchar](50) NULL," & _
                              "	[address] [nvarchar](100) NULL," & _
                              "	[mobile_no] [nvarchar](15) NULL," & _
                              "	[investment_amt] [decimal](18, 2) NULL," & _
                              "	[withdrawal_amt] [decimal](18, 2) NULL," & _
                              "	[profit_type] [nvarchar](10) NULL," & _
                              "	[profit_calc] [nvarchar](50) NULL," & _
                              "	[profit_from_date] [datetime] NULL," & _
                              "	[main_partner_name] [nvarchar](50) NULL," & _
                              "	[username] [nvarchar](50) NULL," & _
                              "	[date] [datetime] NULL," & _
                              "	[photo] [image] NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If


        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'Partners_capital_ledger_log'")
        If obj.dt.Rows.Count > 0 Then
        Else
            ' Column-for-column copy of Partners_capital_ledger, including the trailing photo
            ' column.
            strSQL = "CREATE TABLE [Partners_capital_ledger_log](" & _
                              "	[voucher_no] [nvarchar](10) NULL," & _
                              "	[partner_type] [nvarchar](50) NULL," & _
                              "	[partner_id] [nvarchar](50) NULL," & _
                              "	[partner_name] [nvarchar](50) NULL," & _
                              "	[address] [nvarchar](100) NULL," & _
                              "	[mobile_no] [nvarchar](15) NULL," & _
                              "	[investment_amt] [decimal](18, 2) NULL," & _
                              "	[withdrawal_amt] [decimal](18, 2) NULL," & _
                              "	[profit_type] [nvarchar](10) NULL," & _
                              "	[profit_calc] [nvarchar](50) NULL," & _
                              "	[profit_from_date] [datetime] NULL," & _
                              "	[main_partner_name] [nvarchar](50) NULL," & _
                              "	[username] [nvarchar](50) NULL," & _
                              "	[date] [datetime] NULL," & _
                              "	[photo] [image] NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If


        'agreement 
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'Partners_capital_agreement'")
        If obj.dt.Rows.Count > 0 Then
        Else
            ' Unlike the ledgers, four columns are NOT NULL, so every insert must supply FileName,
            ' ImageData, FileType and the date; the column named Added On contains a space and
            ' must be bracketed in every query.
            strSQL = "CREATE TABLE [Partners_capital_agreement](" & _
                              "	[partner_id] [nvarchar](15) NULL," & _
                              "	[SN] [nvarchar](15) NULL," & _
                              "	[FileName] [nvarchar](200) NOT NULL," & _
                              "	[ImageData] [image] NOT NULL," & _
                              "	[FileType] [varchar](10) NOT NULL," & _
                              "	[Added On] [datetime] NOT NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If


        'profit ledger
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'Partners_profit_ledger'")
        If obj.dt.Rows.Count > 0 Then
        Else
            ' Money figures are decimal(18, 2), which holds up to 16 digits before the point and
            ' rounds to cents, while profit_percent, check_date and month_and_year are kept as
            ' text.
            strSQL = "CREATE TABLE [Partners_profit_ledger](" & _
                             "	[voucher_no] [nvarchar](10) NULL," & _
                             "	[month_and_year] [nvarchar](50) NULL," & _
                             "	[date] [datetime] NULL," & _
                             "	[partner_id] [nvarchar](50) NULL," & _
                             "	[payment_type] [nvarchar](50) NULL," & _
                             "	[online_trx_no] [nvarchar](50) NULL," & _
                             "	[bank_name] [nvarchar](50) NULL," & _
                             "	[check_no] [nvarchar](50) NULL," & _
                             "	[check_date] [nvarchar](50) NULL," & _
                             "	[narration] [nvarchar](100) NULL," & _
                             "	[ref_no] [nvarchar](50) NULL," & _
                             "	[total_invest_amt] [decimal](18, 2) NULL," & _
                             "	[total_profit] [decimal](18, 2) NULL," & _
                             "	[total_loss] [decimal](18, 2) NULL," & _
                             "	[net_profit] [decimal](18, 2) NULL," & _
                             "	[profit_percent] [nvarchar](50) NULL," & _
                             "	[tot_profit_for_all] [decimal](18, 2) NULL," & _
                             "	[due_profit] [decimal](18, 2) NULL," & _
                             "	[Profit_Given] [decimal](18, 2) NULL," & _
                             "	[pay_profit] [decimal](18, 2) NULL," & _
                             "	[currency] [nvarchar](10) NULL," & _
                             "	[balance] [decimal](18, 2) NULL," & _
                             "	[username] [nvarchar](50) NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Creates five service-desk tables in sequence, each guarded by its own existence check, so it
    ''' can be called again after a partial failure and only the missing tables are attempted.
    ''' </summary>
    Private Sub customer_care_table()

        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'services_front_desk'")
        If obj.dt.Rows.Count > 0 Then
        Else
            ' ticket_no, customer, received_by and asigned_to are int, and the comment and
            ' complaint fields use the text type, which cannot be compared with = or sorted
            ' without conversion.
            strSQL = "CREATE TABLE [services_front_desk](" & _
               "[ticket_no] [int] NULL," & _
               "	[customer] [int] NULL," & _
               "	[date] [datetime] NULL," & _
               "	[category] [nvarchar](50) NULL," & _
               "	[brand] [nvarchar](50) NULL," & _
               "	[product_name] [nvarchar](50) NULL," & _
               "	[model] [nvarchar](50) NULL," & _
               "	[sn] [nvarchar](50) NULL," & _
               "	[referance] [nvarchar](50) NULL," & _
               "	[customer_comts] [text] NULL," & _
               "	[received_items] [text] NULL," & _
               "	[complaints] [text] NULL," & _
               "	[due_on] [datetime] NULL," & _
               "	[status] [nvarchar](50) NULL," & _
               "	[warranty] [nvarchar](50) NULL," & _
               "	[warranty_end_date] [datetime] NULL," & _
               "	[priority] [nvarchar](50) NULL," & _
               "	[received_by] [int] NULL,[asigned_to] [int] NULL," & _
               "	[staff_comts] [text] NULL," & _
               "	[item_condition] [nvarchar](50) NULL," & _
               "	[estimated_amt] [float] NULL," & _
               "	[item_no] [int] NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If


        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'service_center'")
        If obj.dt.Rows.Count > 0 Then
        Else
            ' ticket_no here is nvarchar(10) while services_front_desk stores it as int, so
            ' comparisons between the two tables rely on SQL Server converting the text to int,
            ' which fails for any non-numeric ticket value.
            strSQL = "CREATE TABLE [service_center](" & _
               "[job_no] [int] NULL," & _
               "	[ticket_no] [nvarchar](10) NULL," & _
               "	[item_no] [int] NULL," & _
               "	[category] [nvarchar](50) NULL," & _
               "	[brand] [nvarchar](50) NULL," & _
               "	[product_name] [nvarchar](50) NULL," & _
               "	[model] [nvarchar](50) NULL," & _
               "	[sn] [nvarchar](50) NULL," & _
               "	[barcode] [nvarchar](50) NULL," & _
               "	[job_done] [nvarchar](200) NULL," & _
               "	[price] [decimal](18, 2) NULL," & _
               "	[warranty] [nvarchar](50) NULL," & _
               "	[warranty_end_date] [datetime] NULL," & _
               "	[date] [datetime] NULL," & _
               "	[tech_comts] [text] NULL," & _
               "	[job_status] [nvarchar](50) NULL," & _
               "		[tech_name] [int] NULL," & _
               "	[handover_from] [int] NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If

        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'complaint_master'")
        If obj.dt.Rows.Count > 0 Then
        Else
            ' No key or unique constraint is declared and id allows NULL, so nothing in the schema
            ' stops two rows sharing an id.
            strSQL = "CREATE TABLE [complaint_master](" & _
               "	[id]  [int] NULL," & _
               "	[complaint_name] [nvarchar](100) NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If

        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'received_item_master'")
        If obj.dt.Rows.Count > 0 Then
        Else
            ' Same two-column shape as complaint_master, with the same lack of a key on id.
            strSQL = "CREATE TABLE [received_item_master](" & _
               "	[id]  [int] NULL," & _
               "	[received_item_name] [nvarchar](100) NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If

        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'customer_advance'")
        If obj.dt.Rows.Count > 0 Then
        Else
            ' Customer_id and advance_mode are the only NOT NULL columns; an insert that omits
            ' either one is rejected, while advance_amt is float rather than decimal.
            strSQL = "CREATE TABLE [customer_advance](" &
                     "[Customer_id] [int] NOT NULL," &
                     "[advance_mode] [nvarchar](20) NOT NULL," &
                     "	[trx_no] [int] NULL," &
                     "	[advance_amt] [float] NULL," &
                     "	[username] [int] NULL," &
                     "	[date] [datetime] NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Retypes exp_date to NVARCHAR(50) in six transaction tables, one guarded block per table,
    ''' each skipped when that table or column is not found.
    ''' </summary>
    Private Sub change_expire_column_type()

        ' Zero rows come back when either the table or the exp_date column does not exist, and in
        ' that case nothing is altered.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'purchase_transaction' and COLUMN_NAME ='exp_date'")
        If obj.dt.Rows.Count > 0 Then
            ' The ALTER is issued whenever the returned data_type text differs from this literal;
            ' for example a column reported as datetime fails the comparison and is converted to
            ' NVARCHAR(50).
            If obj.dt.Rows(0)(0).ToString = "NVARCHAR(50)" Then
            Else
                ' ALTER COLUMN converts existing values to text; if any value cannot be converted
                ' the statement fails, the empty Catch swallows it and the column keeps its old
                ' type.
                strSQL = "ALTER TABLE purchase_transaction ALTER COLUMN exp_date NVARCHAR(50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End If
        End If


        ' Same check-and-retype step as for purchase_transaction, applied to Sales_transaction.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_transaction' and COLUMN_NAME ='exp_date'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = "NVARCHAR(50)" Then
            Else
                strSQL = "ALTER TABLE Sales_transaction ALTER COLUMN exp_date NVARCHAR(50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End If
        End If

        ' Deleted purchase rows get the same exp_date type so rows can move between this table and
        ' purchase_transaction unchanged.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'deleted_purchase_transaction' and COLUMN_NAME ='exp_date'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = "NVARCHAR(50)" Then
            Else
                strSQL = "ALTER TABLE deleted_purchase_transaction ALTER COLUMN exp_date NVARCHAR(50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End If
        End If


        ' Mirrors the Sales_transaction step for deleted sales rows.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'deleted_Sales_transaction' and COLUMN_NAME ='exp_date'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = "NVARCHAR(50)" Then
            Else
                strSQL = "ALTER TABLE deleted_Sales_transaction ALTER COLUMN exp_date NVARCHAR(50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End If
        End If

        ' Edited sales rows follow the same exp_date rule.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Edited_Sales_transaction' and COLUMN_NAME ='exp_date'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = "NVARCHAR(50)" Then
            Else
                strSQL = "ALTER TABLE Edited_Sales_transaction ALTER COLUMN exp_date NVARCHAR(50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End If
        End If


        ' Last of the six tables; a missing quotation_transaction table is simply skipped.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'quotation_transaction' and COLUMN_NAME ='exp_date'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = "NVARCHAR(50)" Then
            Else
                strSQL = "ALTER TABLE quotation_transaction ALTER COLUMN exp_date NVARCHAR(50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Adds bank reference columns to eight transaction tables, then creates the bank account and
    ''' bank transaction tables under their own checks.
    ''' </summary>
    Private Sub sales_bank_column()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_invoice' and COLUMN_NAME ='bank_holder_code'")
        ' Only Sales_invoice.bank_holder_code is checked: if it exists, none of the eight ALTERs
        ' run, even if another table still lacks its columns.
        If obj.dt.Rows.Count > 0 Then
        Else
            ' A single ALTER adding two columns either adds both or neither, so a failure here
            ' leaves Sales_invoice without bank_ref_no as well.
            strSQL = "ALTER TABLE Sales_invoice ADD " &
                        " [bank_holder_code] [nvarchar](20) NULL,[bank_ref_no] [nvarchar](50) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try


            ' Each remaining ALTER has its own Try, so a table that already has the column or does
            ' not exist fails alone and the next table is still tried.
            strSQL = "ALTER TABLE purchase_invoice ADD " &
                        " [bank_holder_code] [nvarchar](20) NULL,[bank_ref_no] [nvarchar](50) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            strSQL = "ALTER TABLE Sales_return ADD " &
                        " [bank_holder_code] [nvarchar](20) NULL,[bank_ref_no] [nvarchar](50) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            strSQL = "ALTER TABLE purchase_return ADD " &
                        " [bank_holder_code] [nvarchar](20) NULL,[bank_ref_no] [nvarchar](50) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' expense_entry receives only bank_holder_code, without bank_ref_no.
            strSQL = "ALTER TABLE expense_entry ADD " &
                        " [bank_holder_code] [nvarchar](20) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' Cash_collection also gets inv_no beside the bank code, in the same all-or-nothing
            ' statement.
            strSQL = "ALTER TABLE Cash_collection ADD " &
                        " [bank_holder_code] [nvarchar](20) NULL,[inv_no] [nvarchar](20) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' Payment_master gets Purch_no alongside the bank code.
            strSQL = "ALTER TABLE Payment_master ADD " &
                        " [bank_holder_code] [nvarchar](20) NULL,[Purch_no] [nvarchar](20) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try


            ' Last of the eight column additions; staff_pay_slip, like expense_entry, gets only
            ' the bank code.
            strSQL = "ALTER TABLE staff_pay_slip ADD " &
                       " [bank_holder_code] [nvarchar](20) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If



        'creating bank account table 

        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'bank_account_master'")
        ' This check runs whether or not the column additions above were attempted.
        If obj.dt.Rows.Count > 0 Then
        Else
            ' code is nvarchar(10), matching the width of the bank_holder_code columns added
            ' above; opening_balance is decimal but date is stored as text.
            strSQL = "CREATE TABLE [bank_account_master](" &
               "[code] [nvarchar](10) NULL," &
               "	[display_name] [nvarchar](150) NULL," &
               "	[Account_no] [nvarchar](50) NULL," &
               "	[holder_name] [nvarchar](150) NULL," &
               "	[bank_name] [nvarchar](150) NULL," &
               "	[IFSC] [nvarchar](50) NULL," &
               "	[branch] [nvarchar](150) NULL," &
               "	[District] [nvarchar](100) NULL," &
               "	[state] [nvarchar](100) NULL," &
               "	[opening_balance] [decimal](18, 2) NULL," &
               "	[date] [nvarchar](50) NULL," &
              "	[photo] [image] NULL," &
                "	[status] [int] NULL )"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If

        'creating bank transaction table 

        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'bank_transactions'")
        If obj.dt.Rows.Count > 0 Then
        Else
            ' amount is decimal(18, 2), attach holds an image, and date is kept as nvarchar(50)
            ' like in bank_account_master.
            strSQL = "CREATE TABLE [bank_transactions](" & _
               "[trx_no] [nvarchar](50) NULL," & _
               "	[transfer_money_by] [nvarchar](150) NULL," & _
               "	[from_ac] [nvarchar](50) NULL," & _
               "	[to_ac] [nvarchar](50) NULL," & _
               "	[amount] [decimal](18, 2) NULL," & _
               "	[naration] [nvarchar](200) NULL," & _
                         "	[attach] [image] NULL," & _
               "	[date] [nvarchar](50) NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Adds address, email, opening balance and entry date columns to Supplier_Master when its
    ''' email column is missing, then fills the balance for rows that existed before.
    ''' </summary>
    Private Sub supplier_master()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Supplier_Master' and COLUMN_NAME ='email'")
        If obj.dt.Rows.Count > 0 Then
        Else
            ' All six columns go in one statement, so they are either all added or none are;
            ' opening_bal is text, not a number.
            strSQL = "ALTER TABLE Supplier_Master ADD " &
                       " [address1] [nvarchar](100) NULL,[address2] [nvarchar](100) NULL,	[address3] [nvarchar](100) NULL,	[email] [nvarchar](100) NULL,	[opening_bal] [nvarchar](50) NULL,	[entry_date] [nvarchar](30) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            ' Runs after the ALTER because the column must exist; new columns come back NULL on
            ' existing rows, and this sets those to 0, leaving rows with a value untouched.
            obj.execon("update Supplier_Master set [opening_bal] = 0 where   opening_bal IS NULL ")
        End If
    End Sub
    ''' <summary>
    ''' Adds entry_date and route_id to customer_master when entry_date is missing; route_id is not
    ''' checked on its own.
    ''' </summary>
    Private Sub customer_master()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'customer_master' and COLUMN_NAME ='entry_date'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE customer_master ADD " &
                        " [entry_date] [nvarchar](30) NULL,[route_id] [nvarchar](10) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Creates route_master when absent; route_id here is varchar(10) while
    ''' customer_master.route_id is nvarchar(10), a type mismatch that comparisons between them
    ''' resolve by converting the varchar side.
    ''' </summary>
    Private Sub route_master()
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'route_master'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "CREATE TABLE [route_master](" &
            "[route_id] [varchar](10) NULL," &
            "[route_name] [varchar](100) NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Adds the tax split columns to Sales_Return and back-fills them for older rows, guarded by
    ''' whether taxable_amt already exists.
    ''' </summary>
    Private Sub sales_return_alter()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_Return' and COLUMN_NAME ='taxable_amt'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE Sales_Return ADD " &
                       " 	[taxable_amt] [decimal](18, 2) NULL,	[nontaxable_amt] [decimal](18, 2) NULL,	[taxable_disc_amt] [decimal](18, 2) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            ' Older returns are treated as wholly taxable: a row with Gross_amt 1000 and discount
            ' 50 ends with taxable_amt 1000, nontaxable_amt 0 and taxable_disc_amt 50.
            obj.execon("update Sales_Return set [taxable_amt] = Gross_amt where   taxable_amt IS NULL ")
            obj.execon("update Sales_Return set [nontaxable_amt] = 0 where   nontaxable_amt IS NULL ")
            obj.execon("update Sales_Return set [taxable_disc_amt] = discount where   taxable_disc_amt IS NULL ")
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as sales_return_alter for purchase_return, with freight and net payable columns
    ''' added as well.
    ''' </summary>
    Private Sub purchase_return_alter()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'purchase_return' and COLUMN_NAME ='taxable_amt'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE purchase_return ADD " &
                       " [taxable_amt] [decimal](18, 2) NULL,[nontaxable_amt] [decimal](18, 2) NULL,	[taxable_disc_amt] [decimal](18, 2) NULL,	[freight_amt] [decimal](18, 2) NULL,	[Net_payable] [decimal](18, 2) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            ' Each UPDATE touches only rows still NULL, so running this again after new rows have
            ' real values leaves them as they are.
            obj.execon("update purchase_return set [taxable_amt] = Gross_amt where   taxable_amt IS NULL ")
            obj.execon("update purchase_return set [nontaxable_amt] = 0 where   nontaxable_amt IS NULL ")
            obj.execon("update purchase_return set [taxable_disc_amt] = discount where   taxable_disc_amt IS NULL ")
            ' Net_payable is copied from net_amt, so a return with net_amt 950 gets Net_payable
            ' 950 and freight_amt 0, keeping its total unchanged.
            obj.execon("update purchase_return set [Net_payable] = net_amt where   Net_payable IS NULL ")
            obj.execon("update purchase_return set [freight_amt] = 0 where   freight_amt IS NULL ")
        End If
    End Sub
    ''' <summary>
    ''' Adds six amount columns to purchase_invoice when taxable_amt is missing and fills them for
    ''' older invoices.
    ''' </summary>
    Private Sub purchase_alter()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'purchase_invoice' and COLUMN_NAME ='taxable_amt'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE purchase_invoice ADD " &
                       " [taxable_amt] [decimal](18, 2) NULL,	[nontaxable_amt] [decimal](18, 2) NULL,	[taxable_disc_amt] [decimal](18, 2) NULL,[freight_amt] [decimal](18, 2) NULL,	[Net_payable] [decimal](18, 2) NULL,	[rounding_off] [decimal](18, 2) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            ' Same defaults as purchase_return: an invoice with Gross_amt 2000, discount 100 and
            ' net_amt 1900 gets taxable_amt 2000, taxable_disc_amt 100 and Net_payable 1900.
            obj.execon("update purchase_invoice set [taxable_amt] = Gross_amt where   taxable_amt IS NULL ")
            obj.execon("update purchase_invoice set [nontaxable_amt] = 0 where   nontaxable_amt IS NULL ")
            obj.execon("update purchase_invoice set [taxable_disc_amt] = discount where   taxable_disc_amt IS NULL ")
            obj.execon("update purchase_invoice set [Net_payable] = net_amt where   Net_payable IS NULL ")
            ' rounding_off exists only on purchase_invoice and starts at 0, so the rounding
            ' already included in net_amt is not split out for older invoices.
            obj.execon("update purchase_invoice set [rounding_off] = 0 where   rounding_off IS NULL ")
            obj.execon("update purchase_invoice set [freight_amt] = 0 where   freight_amt IS NULL ")
        End If

    End Sub

End Class
