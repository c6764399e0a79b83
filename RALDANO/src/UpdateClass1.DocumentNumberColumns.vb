' Brings an existing database schema up to the shape the program expects by checking
' INFORMATION_SCHEMA.COLUMNS and then issuing ALTER TABLE statements. Each check goes through
' obj.gettable, and its result is read back from obj.dt. Each change is written into the shared
' strSQL field, copied to obj_new.CommandText and run with ExecuteNonQuery, so obj_new must
' already be tied to an open connection. Every statement sits in its own empty Try/Catch, so a
' failing step is silently dropped and the next one still runs. The type or presence of one column
' in a lead table decides whether a whole group of related tables is changed, and only
' alter_customer_service_table runs with no check at all.
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Data.OleDb


Partial Public Class UpdateClass1

    ''' <summary>
    ''' Converts document-number and party-id columns to nullable nvarchar(50), group by group. For
    ''' each group one lead column is looked up. If no row comes back, because the table or column
    ''' is missing, that group is skipped. Otherwise the group runs unless data_type reads exactly
    ''' the text nvarchar(50). Groups are independent: a failure in one does not stop the next,
    ''' because every error is caught and ignored.
    ''' </summary>
    Private Sub invoice_no_column_alter()


        ' Lead check for the sales group: the type of Sales_invoice.Invoice_no decides whether the
        ' sales invoice, transaction, edited and deleted tables are all altered together.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_invoice' and COLUMN_NAME ='Invoice_no'")
        If obj.dt.Rows.Count > 0 Then
            ' Literal string compare; the empty Then branch means a match does nothing, and every
            ' other value falls through to Else.
            If obj.dt.Rows(0).Item(0).ToString = "nvarchar(50)" Then
            Else
                ' The primary key has to go first because SQL Server refuses to alter a column
                ' that a primary key uses, and making that column NULL would also conflict with
                ' the key. If this drop fails, for example because the constraint has another
                ' name, the next ALTER on Invoice_no fails too and is swallowed.
                strSQL = "ALTER TABLE Sales_invoice DROP CONSTRAINT [PK_Sales_invoice];"
                obj_new.CommandText = strSQL
                Try
                    ' A failed drop is ignored, so when the key does not exist the method moves
                    ' straight on to the column change.
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                ' Converting to text keeps existing values, so an int 1005 becomes '1005'. A
                ' stored value longer than 50 characters would make SQL Server reject the whole
                ' statement.
                strSQL = "ALTER TABLE Sales_invoice ALTER COLUMN Invoice_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                ' Cutomer is the column name as it exists in the table; the customer reference is
                ' converted along with the invoice number.
                strSQL = "ALTER TABLE Sales_invoice ALTER COLUMN Cutomer [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                ' The child and history tables get no constraint drop, so their ALTER only
                ' succeeds where Invoice_no is not part of a key in that table.
                strSQL = "ALTER TABLE Sales_transaction ALTER COLUMN Invoice_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE Edited_Sales_invoice ALTER COLUMN Invoice_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE Edited_Sales_transaction ALTER COLUMN invoice_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                strSQL = "ALTER TABLE deleted_Sales_invoice ALTER COLUMN Invoice_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE deleted_Sales_transaction ALTER COLUMN invoice_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

            End If
        End If
        ' Purchase group: purchase_invoice.purchase_no governs the purchase invoice, purchase
        ' transaction and deleted purchase tables.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'purchase_invoice' and COLUMN_NAME ='purchase_no'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0).Item(0).ToString = "nvarchar(50)" Then
            Else
                strSQL = "ALTER TABLE purchase_invoice DROP CONSTRAINT [PK_purchase_invoice];"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                strSQL = "ALTER TABLE purchase_invoice ALTER COLUMN purchase_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE purchase_invoice ALTER COLUMN supplier [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                strSQL = "ALTER TABLE purchase_transaction ALTER COLUMN purchase_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                ' deleted_purchase_invoice has its own key dropped before its columns change,
                ' unlike the deleted sales tables in the first group.
                strSQL = "ALTER TABLE deleted_purchase_invoice DROP CONSTRAINT [PK_deleted_purchase_invoice];"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE deleted_purchase_invoice ALTER COLUMN purchase_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE deleted_purchase_invoice ALTER COLUMN supplier [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                strSQL = "ALTER TABLE deleted_purchase_transaction ALTER COLUMN Purchase_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

            End If
        End If
        ' Purchase return group, keyed on purchase_return.trx_no; purchase_no here gets the same
        ' type that purchase_invoice.purchase_no receives in the purchase group.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'purchase_return' and COLUMN_NAME ='trx_no'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0).Item(0).ToString = "nvarchar(50)" Then
            Else
                strSQL = "ALTER TABLE purchase_return DROP CONSTRAINT [PK_purchase_return];"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                strSQL = "ALTER TABLE purchase_return ALTER COLUMN trx_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE purchase_return ALTER COLUMN supplier [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE purchase_return ALTER COLUMN purchase_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE purchase_transaction_return ALTER COLUMN trx_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

            End If
        End If
        ' Sales return group; Invoice_no on Sales_Return is converted so that it matches the type
        ' given to Sales_invoice.Invoice_no in the first group.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_Return' and COLUMN_NAME ='trx_no'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0).Item(0).ToString = "nvarchar(50)" Then
            Else
                strSQL = "ALTER TABLE Sales_Return DROP CONSTRAINT [PK_Sales_Return];"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                strSQL = "ALTER TABLE Sales_Return ALTER COLUMN trx_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE Sales_Return ALTER COLUMN Cutomer [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE Sales_Return ALTER COLUMN Invoice_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE Sales_transaction_return ALTER COLUMN Trx_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

            End If
        End If
        ' Cash collection: the receipt number and customer_id change together, and customer_id
        ' gets the same type that customer_master.Customer_id is given further down.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Cash_collection' and COLUMN_NAME ='trxno'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0).Item(0).ToString = "nvarchar(50)" Then
            Else
                strSQL = "ALTER TABLE Cash_collection DROP CONSTRAINT [PK_Cash_collection];"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                strSQL = "ALTER TABLE Cash_collection ALTER COLUMN trxno [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE Cash_collection ALTER COLUMN customer_id [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

            End If
        End If
        ' No constraint is dropped for customer_advance or the two expense tables, so these ALTERs
        ' rely on the columns not being part of a primary key.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'customer_advance' and COLUMN_NAME ='trx_no'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0).Item(0).ToString = "nvarchar(50)" Then
            Else
                strSQL = "ALTER TABLE customer_advance ALTER COLUMN trx_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE customer_advance ALTER COLUMN customer_id [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End If
        End If
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'expense_advance_entry' and COLUMN_NAME ='trx_no'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0).Item(0).ToString = "nvarchar(50)" Then
            Else
                strSQL = "ALTER TABLE expense_advance_entry ALTER COLUMN trx_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

            End If
        End If
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'expense_entry' and COLUMN_NAME ='trxno'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0).Item(0).ToString = "nvarchar(50)" Then
            Else
                strSQL = "ALTER TABLE expense_entry ALTER COLUMN trxno [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

            End If
        End If
        ' Supplier payments: trxno and supplier_id are converted, with the key dropped first for
        ' the same reason as in the sales group.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Payment_master' and COLUMN_NAME ='trxno'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0).Item(0).ToString = "nvarchar(50)" Then
            Else
                strSQL = "ALTER TABLE Payment_master DROP CONSTRAINT [PK_Payment_master];"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                strSQL = "ALTER TABLE Payment_master ALTER COLUMN trxno [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                strSQL = "ALTER TABLE Payment_master ALTER COLUMN supplier_id [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

            End If
        End If
        ' Master tables: converting customer_master.Customer_id and Supplier_Master.ID gives the
        ' party ids the same nvarchar(50) type as the customer and supplier columns in the
        ' document tables above.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'customer_master' and COLUMN_NAME ='Customer_id'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0).Item(0).ToString = "nvarchar(50)" Then
            Else
                strSQL = "ALTER TABLE customer_master DROP CONSTRAINT [PK_customer_master];"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                strSQL = "ALTER TABLE customer_master ALTER COLUMN Customer_id [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

            End If
        End If
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Supplier_Master' and COLUMN_NAME ='ID'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0).Item(0).ToString = "nvarchar(50)" Then
            Else
                strSQL = "ALTER TABLE Supplier_Master DROP CONSTRAINT [PK_Supplier_Master];"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                strSQL = "ALTER TABLE Supplier_Master ALTER COLUMN ID [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

            End If
        End If
        ' Inv_QR_code.invoice_no alone decides whether Inv_return_QR_code.trx_no is also
        ' converted; the return table is never checked on its own.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Inv_QR_code' and COLUMN_NAME ='invoice_no'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0).Item(0).ToString = "nvarchar(50)" Then


            Else
                strSQL = "ALTER TABLE Inv_QR_code ALTER COLUMN invoice_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                strSQL = "ALTER TABLE Inv_return_QR_code ALTER COLUMN trx_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Adds a nullable nvarchar(300) amount_in_words column to six document tables. Only
    ''' Sales_invoice is checked. If its column exists, nothing else is touched. If it is missing,
    ''' all six ADDs are tried, and any table that already has the column, or does not exist, fails
    ''' quietly.
    ''' </summary>
    Private Sub amount_in_words_arabic_field()

        ' Zero rows here means the column is absent, which is the only case in which this method
        ' does any work.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_invoice' and COLUMN_NAME ='amount_in_words'")
        If obj.dt.Rows.Count > 0 Then
        Else
            ' Adding a NULL column needs no default value, so existing rows simply hold NULL in
            ' it.
            strSQL = "ALTER TABLE Sales_invoice ADD  [amount_in_words] [nvarchar](300) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            strSQL = "ALTER TABLE Quotation_invoice ADD  [amount_in_words] [nvarchar](300) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            strSQL = "ALTER TABLE Client_contract_invoice ADD  [amount_in_words] [nvarchar](300) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            strSQL = "ALTER TABLE Cash_collection ADD  [amount_in_words] [nvarchar](300) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            strSQL = "ALTER TABLE expense_entry ADD  [amount_in_words] [nvarchar](300) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            strSQL = "ALTER TABLE customer_advance ADD  [amount_in_words] [nvarchar](300) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Adds a nullable nvarchar(100) location column to customer_master; when the lookup returns a
    ''' row, the method does nothing.
    ''' </summary>
    Private Sub customer_table_add_location()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'customer_master' and COLUMN_NAME ='location'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE customer_master ADD  [location] [nvarchar](100) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sets five free-text columns to nvarchar(500) on every call, with no check first. Re-running
    ''' is harmless because altering a column to the type it already has succeeds without change. If
    ''' a column holds text longer than 500 characters, SQL Server rejects that statement and the
    ''' error is swallowed.
    ''' </summary>
    Private Sub alter_customer_service_table()
        strSQL = "ALTER TABLE services_front_desk ALTER COLUMN customer_comts [nvarchar](500) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        strSQL = "ALTER TABLE services_front_desk ALTER COLUMN received_items [nvarchar](500) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        strSQL = "ALTER TABLE services_front_desk ALTER COLUMN complaints [nvarchar](500) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        strSQL = "ALTER TABLE services_front_desk ALTER COLUMN staff_comts [nvarchar](500) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' The last change targets service_center, not services_front_desk like the four before it.
        strSQL = "ALTER TABLE service_center ALTER COLUMN tech_comts [nvarchar](500) NULL"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
End Class
