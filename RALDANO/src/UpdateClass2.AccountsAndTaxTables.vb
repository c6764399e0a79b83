' Schema-upgrade steps that each query INFORMATION_SCHEMA.COLUMNS through obj.gettable, then read
' obj.dt to decide whether to create, alter, seed or drop. In each block, the calls on Updation6
' come before the calls on Updation7. Ad hoc DDL is put in the shared strSQL field, copied to
' obj_new.CommandText and executed, and its exceptions are swallowed so that one failed statement
' does not stop the rest. Follow-up updates go through obj.execon. Most steps test a single marker
' table or column, so once that marker exists the rest of its block is never retried.
Imports BarcodeLib
Imports System.Data.SqlClient
Imports System.Data.Sql
Partial Public Class UpdateClass2
    Private Sub createFinancialYear()
        ' INFORMATION_SCHEMA returns one row per column of FinancialYear, so any row means the
        ' table exists. Zero rows leads to creation and seeding.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'FinancialYear'")
        If obj.dt.Rows.Count > 0 Then
        Else
            Updation6.FinancialYear()
            Updation7.FinancialYear_Data_insert()
        End If

    End Sub
    Private Sub accounts_table()
        ' Only nature_of_group is tested. If it exists, the other three tables are not checked.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'nature_of_group'")
        If obj.dt.Rows.Count > 0 Then
        Else
            ' The four Updation6 calls run first, then the matching Updation7 calls in the same
            ' sequence.
            Updation6.nature_of_group()
            Updation6.account_group()
            Updation6.account_ledger()
            Updation6.voucher_type_master()
            Updation7.nature_of_group_Data_insert()
            Updation7.account_group_Data_insert()
            Updation7.account_ledger_Data_insert()
            Updation7.voucher_type_master_Data_insert()
        End If
    End Sub
    Private Sub alterUsermaster()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'user_master' and COLUMN_NAME ='company'")
        If obj.dt.Rows.Count > 0 Then
        Else

            ' Both columns are added in one statement. The vbTab is only whitespace inside the SQL
            ' text.
            strSQL = "ALTER TABLE user_master ADD  " & vbTab & "[company] [int] NULL," & vbTab & "[branch] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' This runs whether or not the ALTER above raised an error, setting company 1 and
            ' branch 1 on every existing user row.
            obj.execon("update user_master set [company] = '1',[branch] = '1' ")
        End If
    End Sub
    Private Sub taxExemptionTable()
        ' The whole block, including the vat_master, Category_master, Product_master and QR-code
        ' alters, depends on tax_Exemption being absent.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'tax_Exemption'")
        If obj.dt.Rows.Count > 0 Then
        Else
            Updation6.tax_Exemption()
            strSQL = "ALTER TABLE vat_master ADD  [taxCategoryCode] [nvarchar](50) NULL,[status] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' The comparison is against string literals. A rate of '0.00' gets 'E' and '15.00'
            ' gets 'S', while any other percentage keeps a NULL code.
            obj.execon("update vat_master set [taxCategoryCode] = 'E' where vat_percentage='0.00' ")
            obj.execon("update vat_master set [taxCategoryCode] = 'S' where vat_percentage='15.00' ")
            ' Unlike the two updates above, this sets status 1 on every vat_master row, not only
            ' the matched rates.
            obj.execon("update vat_master set [status] = '1' ")

            strSQL = "ALTER TABLE Category_master ADD  [Tax_percentage]  [int] NULL, [status] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' Every existing category gets Tax_percentage 3, whatever it held before.
            obj.execon("update Category_master set [Tax_percentage] = '3' ")
            obj.execon("update Category_master set [status] = '1' ")

            ' No backfill follows, so taxExemption stays NULL on existing products.
            strSQL = "ALTER TABLE Product_master ADD [taxExemption] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            strSQL = "ALTER TABLE Inv_QR_code ADD  [QRCode_base64] [text] NULL"

            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            strSQL = "ALTER TABLE Inv_QR_code_temp ADD  [QRCode_base64] [text] NULL"

            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            strSQL = "ALTER TABLE Inv_return_QR_code ADD [inv_barcode] [image] NULL,  [QRCode_base64] [text] NULL"

            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' These run after all the alters, and only in this same first-time branch.
            Updation6.pihTable()
            Updation6.reportingClearanceTable()
        End If
    End Sub
    Private Sub createZatcaintegrationTable()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'zatcaIntegration'")
        If obj.dt.Rows.Count > 0 Then
        Else
            ' zatcaIntegration is the sole marker; zatca_settings is only reached when that table
            ' is missing.
            Updation6.zatcaIntegration()
            Updation6.zatca_settings()
        End If
    End Sub
    Private Sub company_info_address_columns()
        ' The country column stands as the marker for all twelve address columns and for the
        ' rename below.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'company_info' and COLUMN_NAME ='country'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "ALTER TABLE company_info ADD [country] [int] NULL,[state] [int] NULL, [cityName] [int] NULL,[StreetName] [nvarchar](100) NULL,[Additional_StreetName] [nvarchar](100) NULL," & _
            "[building_no] [nvarchar](100) NULL,[PlotIdentification] [nvarchar](100) NULL,[CitySubdivisionName] [nvarchar](100) NULL,[pincode] [nvarchar](100) NULL,[district] [nvarchar](100) NULL,[license_no] [nvarchar](100) NULL,[email] [nvarchar](100) NULL "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' If Vat_no was already renamed, sp_rename raises an error, which is swallowed here.
            strSQL = "EXEC sp_rename 'company_info.Vat_no', 'tax_no', 'COLUMN'"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub drop_obsolete_columns()

        ' The test is inverted here: the drop runs only while the column is present, so repeated
        ' runs do nothing once it is gone.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Sales_Return' and COLUMN_NAME ='old_balance'")
        If obj.dt.Rows.Count = 0 Then
        Else
            strSQL = "ALTER TABLE Sales_Return DROP COLUMN [old_balance]"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
        ' Each column is checked and dropped inside its own Try, so a failure on one column does
        ' not stop the others.
        Dim purchaseInvoiceColumnsToDrop As String() = {"bank_holder_code", "bank_ref_no", "supp_purch_date", "old_balance"}

        ' Loop through each column and drop it if it exists
        For Each column As String In purchaseInvoiceColumnsToDrop
            Try
                ' Check if the column exists
                obj.gettable($"SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE table_name = 'purchase_invoice' AND COLUMN_NAME = '{column}'")

                ' Execute drop column command if the column exists
                If obj.dt.Rows.Count > 0 Then
                    ' The column name comes from the fixed array above and is used in both the
                    ' lookup and the DROP.
                    strSQL = $"ALTER TABLE purchase_invoice DROP COLUMN [{column}]"
                    obj_new.CommandText = strSQL
                    obj_new.ExecuteNonQuery()
                End If
            Catch ex As Exception
            End Try
        Next
        ' This follows the same per-column pattern for purchase_return, without supp_purch_date.
        Dim purchaseReturnColumnsToDrop As String() = {"bank_holder_code", "bank_ref_no", "old_balance"}

        ' Loop through each column and drop it if it exists
        For Each column As String In purchaseReturnColumnsToDrop
            Try
                ' Check if the column exists
                obj.gettable($"SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE table_name = 'purchase_return' AND COLUMN_NAME = '{column}'")

                ' Execute drop column command if the column exists
                If obj.dt.Rows.Count > 0 Then
                    strSQL = $"ALTER TABLE purchase_return DROP COLUMN [{column}]"
                    obj_new.CommandText = strSQL
                    obj_new.ExecuteNonQuery()
                End If
            Catch ex As Exception
            End Try
        Next
        ' As with Sales_Return, the drop of notes runs only while the column still exists.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Quotation_invoice' and COLUMN_NAME ='notes'")
        If obj.dt.Rows.Count = 0 Then
        Else
            strSQL = "ALTER TABLE Quotation_invoice DROP COLUMN [notes]"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

    End Sub
    Private Sub createCountrytableandState()
        ' CountryMaster marks all three tables. City gets no Updation7 insert here, only country
        ' and state.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'CountryMaster'")
        If obj.dt.Rows.Count > 0 Then
        Else
            Updation6.CountryMaster()
            Updation6.stateMaster()
            Updation6.cityMaster()
            Updation7.country_Data_insert()
            Updation7.state_Data_insert()
        End If
    End Sub
    Private Sub themeUpdate()
        ' These run unconditionally on every call. Both 'Advanced' and 'Standard' become 'theme1',
        ' and other values are left alone.
        obj.execon("update Computer_settings set [Themes] = 'theme1' where  Themes= 'Advanced' ")
        obj.execon("update Computer_settings set [Themes] = 'theme1' where  Themes= 'Standard' ")
    End Sub
    Private Sub printing_table()
        ' When the table is absent, it is created with two line-cutoff columns and then seeded
        ' with one row.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'printing_preferances'")
        If obj.dt.Rows.Count > 0 Then
        Else
            strSQL = "CREATE TABLE [printing_preferances](" & vbTab & "[linecutoff_en] [nvarchar](50) NULL,[linecutoff_ar] [nvarchar](50) NULL)"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' The INSERT has no column list, so it relies on the table having exactly these two
            ' columns in this order.
            obj.execon("INSERT INTO [printing_preferances]    VALUES  ('Single Line','Single Line')")
        End If

        ' headerLabel presence triggers a drop of four columns in one statement. If any of them is
        ' missing, the statement errors, the error is swallowed, and all four columns remain.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'printing_preferances' and COLUMN_NAME ='headerLabel'")
        If obj.dt.Rows.Count > 0 Then
            'alter
            strSQL = "ALTER TABLE printing_preferances DROP COLUMN [disc_amt] ,[vat_amt] ,[desc_printing_type],headerLabel"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub
End Class
