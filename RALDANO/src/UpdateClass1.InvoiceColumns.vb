' Brings an existing SQL Server database up to the columns, types and lookup table the invoice
' code expects, with each private routine handling one schema change. Each routine first asks
' INFORMATION_SCHEMA.COLUMNS about a single marker column through obj.gettable, then reads the
' result from obj.dt. It acts only when that column is absent or has the wrong type. Every DDL
' statement is placed in the shared strSQL field and run through obj_new, each in its own Try with
' an empty Catch, so one failed statement does not stop the statements after it. Because of the
' marker test, a routine does nothing once its marker change has been applied, so it can run
' repeatedly.
Imports System.Data.SqlClient
Partial Public Class UpdateClass1


    ''' <summary>
    ''' Only Supplier_Master is checked. If Supplier_Master already has time, none of the other five
    ''' tables is touched, even when some of them still lack the column.
    ''' </summary>
    Private Sub inv_time_col()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Supplier_Master' and COLUMN_NAME ='time'")
        If obj.dt.Rows.Count > 0 Then

        Else

            strSQL = "ALTER TABLE Supplier_Master ADD  [time] [nvarchar](30) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            strSQL = "ALTER TABLE customer_master ADD  [time] [nvarchar](30) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            strSQL = "ALTER TABLE Payment_master ADD  [time] [nvarchar](30) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            strSQL = "ALTER TABLE Cash_collection ADD  [time] [nvarchar](30) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' Unlike the other tables, Sales_invoice gets ALTER COLUMN rather than ADD, so this
            ' only changes the type of a time column that already exists. If the column is absent,
            ' the error is swallowed by the empty Catch.
            strSQL = "ALTER TABLE Sales_invoice ALTER COLUMN time [nvarchar](30) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            strSQL = "ALTER TABLE expense_entry ADD  [time] [nvarchar](30) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If

    End Sub
    ''' <summary>
    ''' The marker is purchase_invoice.old_balance. Once it exists, the rename and the two
    ''' return-table additions below are skipped on later runs.
    ''' </summary>
    Private Sub inv_old_balance()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'purchase_invoice' and COLUMN_NAME ='old_balance'")
        If obj.dt.Rows.Count > 0 Then

        Else

            strSQL = "ALTER TABLE purchase_invoice ADD  [old_balance]  [decimal](18, 2) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' Sales_invoice keeps its existing balance data by renaming customer_bal through
            ' sp_rename, rather than adding an empty column as the other three tables do.
            strSQL = "sp_rename 'Sales_invoice.customer_bal', 'old_balance'"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try


            strSQL = "ALTER TABLE purchase_return ADD  [old_balance]  [decimal](18, 2) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            strSQL = "ALTER TABLE Sales_Return ADD  [old_balance]  [decimal](18, 2) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Converts a text invoice_type on purchase_return to int. Nothing happens when the column is
    ''' missing (zero rows) or is already reported as int.
    ''' </summary>
    Private Sub invoice_type_purchase_return()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'purchase_return' and COLUMN_NAME ='invoice_type'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0).Item(0).ToString = "int" Then

            Else

                ' The text values must become numbers before the ALTER below, because SQL Server
                ' cannot convert 'Cash' or 'Credit' to int. Any other non-numeric text left in the
                ' column makes the ALTER fail silently, leaving the column as text.
                obj.execon("update purchase_return set [invoice_type] = 1 where invoice_type='Cash'  ")
                obj.execon("update purchase_return set [invoice_type] = 2 where invoice_type='Credit'  ")


                strSQL = "ALTER TABLE purchase_return ALTER COLUMN invoice_type [int] NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same Cash→1, Credit→2 conversion as the purchase_return routine, this time to
    ''' Sales_Return.
    ''' </summary>
    Private Sub invoice_type_sales_return()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_Return' and COLUMN_NAME ='invoice_type'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0).Item(0).ToString = "int" Then

            Else

                obj.execon("update Sales_Return set [invoice_type] = 1 where invoice_type='Cash'  ")
                obj.execon("update Sales_Return set [invoice_type] = 2 where invoice_type='Credit'  ")

                strSQL = "ALTER TABLE Sales_Return ALTER COLUMN invoice_type [int] NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End If
        End If

    End Sub
    ''' <summary>
    ''' Only purchase_invoice's column type is tested. deleted_purchase_invoice is converted in the
    ''' same pass, so both tables end up using the same numeric codes.
    ''' </summary>
    Private Sub invoice_type_purchase()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'purchase_invoice' and COLUMN_NAME ='invoice_type'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0).Item(0).ToString = "int" Then

            Else

                obj.execon("update purchase_invoice set [invoice_type] = 1 where invoice_type='Cash'  ")
                obj.execon("update purchase_invoice set [invoice_type] = 2 where invoice_type='Credit'  ")
                obj.execon("update deleted_purchase_invoice set [invoice_type] = 1 where invoice_type='Cash'  ")
                obj.execon("update deleted_purchase_invoice set [invoice_type] = 2 where invoice_type='Credit'  ")


                strSQL = "ALTER TABLE purchase_invoice ALTER COLUMN invoice_type [int] NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                strSQL = "ALTER TABLE deleted_purchase_invoice ALTER COLUMN invoice_type [int] NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            End If
        End If

    End Sub
    ''' <summary>
    ''' Sales_invoice decides whether all three sales tables are converted. The deleted and edited
    ''' copies are updated and altered together with it, so their codes stay consistent.
    ''' </summary>
    Private Sub invoice_type_sales()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_invoice' and COLUMN_NAME ='invoice_type'")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0).Item(0).ToString = "int" Then

            Else

                ' Codes 1 and 2 line up with the ids that invoice_type_table produces on a new
                ' table, where IDENTITY(1,1) gives the first inserted row (Cash) id 1 and the
                ' second (Credit) id 2.
                obj.execon("update Sales_invoice set [invoice_type] = 1 where invoice_type='Cash'  ")
                obj.execon("update Sales_invoice set [invoice_type] = 2 where invoice_type='Credit'  ")

                obj.execon("update deleted_Sales_invoice set [invoice_type] = 1 where invoice_type='Cash'  ")
                obj.execon("update deleted_Sales_invoice set [invoice_type] = 2 where invoice_type='Credit'  ")

                obj.execon("update Edited_Sales_invoice set [invoice_type] = 1 where invoice_type='Cash'  ")
                obj.execon("update Edited_Sales_invoice set [invoice_type] = 2 where invoice_type='Credit'  ")

                strSQL = "ALTER TABLE Sales_invoice ALTER COLUMN invoice_type [int] NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                strSQL = "ALTER TABLE deleted_Sales_invoice ALTER COLUMN invoice_type [int] NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                strSQL = "ALTER TABLE Edited_Sales_invoice ALTER COLUMN invoice_type [int] NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End If
        End If

    End Sub
    ''' <summary>
    ''' The probe has no COLUMN_NAME filter, so any column of a table named invoice_type counts as a
    ''' row. This makes the check a test for whether the table exists.
    ''' </summary>
    Private Sub invoice_type_table()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'invoice_type'")
        If obj.dt.Rows.Count > 0 Then

        Else


            strSQL = "CREATE TABLE [invoice_type]( [id] [int] IDENTITY(1,1) NOT NULL," & vbTab & "[invoice_type_EN] [nvarchar](50) NULL," & vbTab & "[invoice_type_AR] [nvarchar](50) NULL,PRIMARY KEY CLUSTERED ([id] ASC)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY])"

            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' The inserts name no columns, so the identity id is generated automatically. The two
            ' values fill invoice_type_EN and invoice_type_AR in order, with the N prefix keeping
            ' the Arabic text as Unicode. These inserts run even if the CREATE above failed.
            obj.execon("INSERT INTO [invoice_type]    VALUES  ('Cash'  ,N'نقـــداَ')")
            obj.execon("INSERT INTO [invoice_type]    VALUES  ('Credit'  ,N'اجـــل')")

        End If

    End Sub
    ''' <summary>
    ''' Two properties are read, data_type in Item(0) and character_maximum_length in Item(1). A
    ''' column is skipped only when both match. For example, nvarchar(30) or int is altered to
    ''' nvarchar(50), while nvarchar(50) is left alone.
    ''' </summary>
    Private Sub hold_invoice_type()
        obj.gettable("select data_type, character_maximum_length from INFORMATION_SCHEMA.COLUMNS where table_name  = 'holded_Sales_invoice' and COLUMN_NAME ='invoice_type'")
        If obj.dt.Rows.Count > 0 Then
            ' character_maximum_length comes back as a number, so it is compared through ToString
            ' against the text "50".
            If obj.dt.Rows(0).Item(0).ToString = "nvarchar" AndAlso obj.dt.Rows(0).Item(1).ToString = "50" Then

            Else



                strSQL = "ALTER TABLE holded_Sales_invoice ALTER COLUMN invoice_type [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            End If
        End If


    End Sub
    ''' <summary>
    ''' Adds a 300-character notes column to Quotation_invoice the first time the routine runs.
    ''' Later runs find the column and do nothing.
    ''' </summary>
    Private Sub quata_notes()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Quotation_invoice' and COLUMN_NAME ='notes'")
        If obj.dt.Rows.Count > 0 Then

        Else

            strSQL = "ALTER TABLE Quotation_invoice ADD  [notes]  [nvarchar](300) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' After the column is added, it is filled with a default so that existing rows do not keep
    ''' NULL.
    ''' </summary>
    Private Sub computer_settings_inv_model_col()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Computer_settings' and COLUMN_NAME ='invoice_model'")
        If obj.dt.Rows.Count > 0 Then

        Else


            strSQL = "ALTER TABLE Computer_settings ADD  [invoice_model] [nvarchar](50) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            ' With no WHERE clause, every existing Computer_settings row is set to 'Sample 1'.
            ' This runs only on the pass that found the column missing.
            obj.execon("update Computer_settings set [invoice_model] = 'Sample 1' ")
        End If


    End Sub
    ''' <summary>
    ''' Sales_transaction.sl_no is the sole marker. The quotation, purchase and held-sales
    ''' transaction tables receive sl_no only on the same run that adds it to Sales_transaction.
    ''' </summary>
    Private Sub SL_column()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_transaction' and COLUMN_NAME ='sl_no'")
        If obj.dt.Rows.Count > 0 Then

        Else


            ' The column is added as a nullable int, so rows that already exist have no sl_no
            ' value until other code sets one.
            strSQL = "ALTER TABLE Sales_transaction ADD  [sl_no] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            strSQL = "ALTER TABLE quotation_transaction ADD  [sl_no] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            strSQL = "ALTER TABLE purchase_transaction ADD  [sl_no] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            strSQL = "ALTER TABLE holded_Sales_transaction ADD  [sl_no] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

        End If


    End Sub
    ''' <summary>
    ''' purchase_invoice.branch is the marker. purchase_return receives its branch column only on
    ''' the run that adds the column to purchase_invoice.
    ''' </summary>
    Private Sub branch_column()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'purchase_invoice' and COLUMN_NAME ='branch'")

        If obj.dt.Rows.Count > 0 Then

        Else


            strSQL = "ALTER TABLE purchase_invoice ADD  [branch] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            ' The purchase_return column uses the same nullable int type as the purchase_invoice
            ' column above, so branch values can be copied between the two tables without
            ' conversion.
            strSQL = "ALTER TABLE purchase_return ADD  [branch] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception
            End Try


        End If


    End Sub

End Class
