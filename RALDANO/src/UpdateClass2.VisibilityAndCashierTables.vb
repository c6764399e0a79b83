' Brings the database up to the tables and seed rows the rest of UpdateClass2 relies on, each
' routine first asking INFORMATION_SCHEMA whether a table exists and then either topping it up or
' creating it. Lookups go through obj.gettable and are judged by the row count left in obj.dt,
' single statements go through obj.execon, and DDL text is built in the shared strSQL field and
' run on the obj_new command inside a Try whose errors are discarded. Each routine stands alone,
' and none reads the results of another.
Imports System.Data.SqlClient
Partial Public Class UpdateClass2

    ''' <summary>
    ''' Seeds the visibility settings table with one name/status row per setting, checking name by
    ''' name when the table exists so that no setting already present is inserted twice.
    ''' </summary>
    Private Sub column_visible_master()
        ' Any returned row means the table exists; an empty result sends control to the Else
        ' branch that creates it.
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'coulmn_visible_master'")
        If obj.dt.Rows.Count > 0 Then


            ' Each block looks up one setting by its exact name and inserts it with its default
            ' only when no row matched. The INSERT gives no column list, so the values depend on
            ' the table keeping column_name first and visible_Status second.
            obj.gettable("SELECT *  FROM coulmn_visible_master where column_name='Discount' ")
            If obj.dt.Rows.Count > 0 Then
            Else
                obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Discount'  ,'Yes')")

            End If

            obj.gettable("SELECT *  FROM coulmn_visible_master where column_name='Item Total' ")
            If obj.dt.Rows.Count > 0 Then
            Else
                obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Item Total'  ,'Yes')")
            End If
            obj.gettable("SELECT *  FROM coulmn_visible_master where column_name='Auto Refresh' ")
            If obj.dt.Rows.Count > 0 Then
            Else
                obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Auto Refresh'  ,'Yes')")

            End If
            obj.gettable("SELECT *  FROM coulmn_visible_master where column_name='Number Pad' ")
            If obj.dt.Rows.Count > 0 Then
            Else
                obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Number Pad'  ,'Yes')")

            End If
            obj.gettable("SELECT *  FROM coulmn_visible_master where column_name='Default Paymnet By Card' ")
            If obj.dt.Rows.Count > 0 Then
            Else
                ' Unlike most settings here, this one and a few others default to 'No'; the same
                ' default is repeated in the create branch below, so the two must agree.
                obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Default Paymnet By Card'  ,'No')")

            End If
            obj.gettable("SELECT *  FROM coulmn_visible_master where column_name='Default Walk in client' ")
            If obj.dt.Rows.Count > 0 Then
            Else
                obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Default Walk in client'  ,'Yes')")

            End If
            obj.gettable("SELECT *  FROM coulmn_visible_master where column_name='Additional Summary Panel' ")
            If obj.dt.Rows.Count > 0 Then
            Else
                obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Additional Summary Panel'  ,'No')")

            End If
            obj.gettable("SELECT *  FROM coulmn_visible_master where column_name='Tool Bar' ")
            If obj.dt.Rows.Count > 0 Then
            Else
                obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Tool Bar'  ,'Yes')")

            End If
            obj.gettable("SELECT *  FROM coulmn_visible_master where column_name='Net Payable Refresh' ")
            If obj.dt.Rows.Count > 0 Then
            Else
                obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Net Payable Refresh'  ,'Yes')")

            End If
            obj.gettable("SELECT *  FROM coulmn_visible_master where column_name='Check Client Balance' ")
            If obj.dt.Rows.Count > 0 Then
            Else
                obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Check Client Balance'  ,'No')")

            End If
            obj.gettable("SELECT *  FROM coulmn_visible_master where column_name='Enter Key Sound' ")
            If obj.dt.Rows.Count > 0 Then
            Else
                obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Enter Key Sound'  ,'Yes')")

            End If
            obj.gettable("SELECT *  FROM coulmn_visible_master where column_name='Barcode 1 Panel' ")
            If obj.dt.Rows.Count > 0 Then
            Else
                obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Barcode 1 Panel'  ,'Yes')")

            End If
            obj.gettable("SELECT *  FROM coulmn_visible_master where column_name='Tax % Column' ")
            If obj.dt.Rows.Count > 0 Then
            Else
                obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Tax % Column'  ,'No')")
            End If
            obj.gettable("SELECT *  FROM coulmn_visible_master where column_name='Rate Inclusive Tax In POS' ")
            If obj.dt.Rows.Count > 0 Then
            Else
                obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Rate Inclusive Tax In POS'  ,'Yes')")
            End If
            obj.gettable("SELECT *  FROM coulmn_visible_master where column_name='Show Purchase Price in item search in Sales' ")
            If obj.dt.Rows.Count > 0 Then
            Else
                obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Show Purchase Price in item search in Sales'  ,'No')")
            End If
            obj.gettable("SELECT *  FROM coulmn_visible_master where column_name='Product Last Sales Price For Customer' ")
            If obj.dt.Rows.Count > 0 Then
            Else
                obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Product Last Sales Price For Customer'  ,'No')")
            End If
            ' Last of the top-up checks. A new setting must be added both here, for databases that
            ' already have the table, and in the create branch, for databases that do not.
            obj.gettable("SELECT *  FROM coulmn_visible_master where column_name='Stock Show in Item Search' ")
            If obj.dt.Rows.Count > 0 Then
            Else
                obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Stock Show in Item Search'  ,'No')")
            End If


        Else
            ' Both columns are nullable varchar, and there is no key or unique constraint, so
            ' nothing in the database stops duplicate names; only the checks above do.
            strSQL = "CREATE TABLE [coulmn_visible_master](" & _
       "[column_name] [varchar](100) NULL," & _
        "[visible_Status] [varchar](10) NULL)"
            obj_new.CommandText = strSQL
            ' A failed CREATE is ignored, and the inserts below still run whether or not the table
            ' was created.
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' These first settings are written only when the table is created; the top-up branch
            ' above never checks them, so a database that already has the table but lacks one of
            ' them does not get it here.
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Sale Panel'  ,'Yes')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Frieght Amount'  ,'No')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Route Wise'  ,'Yes')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Barcode'  ,'Yes')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Category'  ,'Yes')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Batch No'  ,'Yes')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Expiry Date'  ,'Yes')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Additional Barcode'  ,'No')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Edited Reports'  ,'Yes')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Deleted Reports'  ,'Yes')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Sales Advanced Total'  ,'No')")
            ' From here on the list matches, name for name and default for default, the settings
            ' the top-up branch checks, so a new table ends up in the same state as an old one
            ' that has been topped up.
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Discount'  ,'Yes')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Item Total'  ,'Yes')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Auto Refresh'  ,'Yes')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Number Pad'  ,'Yes')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Default Paymnet By Card'  ,'No')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Default Walk in client'  ,'Yes')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Additional Summary Panel'  ,'No')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Tool Bar'  ,'Yes')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Net Payable Refresh'  ,'Yes')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Check Client Balance'  ,'No')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Enter Key Sound'  ,'Yes')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Barcode 1 Panel'  ,'Yes')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Tax % Column'  ,'No')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Rate Inclusive Tax In POS'  ,'Yes')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Show Purchase Price in item search in Sales'  ,'No')")

            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Product Last Sales Price For Customer'  ,'No')")
            obj.execon("INSERT INTO [coulmn_visible_master]    VALUES  ('Stock Show in Item Search'  ,'No')")


        End If
    End Sub

    ''' <summary>
    ''' Ensures three tables exist, adding two amount columns to cashier_register when that table is
    ''' already there. Each table is handled independently, so a failure on one does not stop the
    ''' others.
    ''' </summary>
    Private Sub transactionvoucherTable()
        ' Any column row for the table name counts as the table existing; the columns themselves
        ' are not compared, so an older layout is left as it is.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'transactionVoucher'")
        If obj.dt.Rows.Count > 0 Then


        Else

            ' The line breaks and tabs added with vbCrLf and vbTab only format the text and do not
            ' change the statement.
            strSQL = vbCrLf & "                CREATE TABLE [transactionVoucher](" & _
                "[Id] [int] IDENTITY(1,1) NOT NULL," & _
                "[company] [int] NULL," & _
                vbTab & "[branch] [int] NULL," & _
                vbTab & "[voucher_no] [nvarchar](50) NULL," & _
                vbTab & "[username] [int] NULL," & _
                vbTab & "[entryDate] [datetime] NULL," & _
                vbTab & "[voucher_type] [int] NULL," & _
                vbTab & "[accountStatus] [nvarchar](50) NULL," & _
                "[accountCloseDate] [datetime] NULL) ON [PRIMARY]" & vbCrLf & _
                "                "
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
        ' Here an existing table is not skipped: it goes through the ALTER below, while a missing
        ' one is created with the new columns already in place.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'cashier_register'")
        If obj.dt.Rows.Count > 0 Then
            ' Both columns go in one ALTER statement. Once they exist, re-running this raises an
            ' error, which the Catch swallows.
            strSQL = "ALTER TABLE cashier_register ADD " & _
               "[total_online_sales] [decimal](18, 2) NULL," & _
               vbTab & "[total_sales] [decimal](18, 2) NULL" & vbTab

            obj_new.CommandText = strSQL
            Try
                ' The zero-fill runs only when the ALTER succeeded, because an exception skips the
                ' rest of the Try. So on a later run, with the columns present, existing totals
                ' are not reset to 0.
                obj_new.ExecuteNonQuery()
                ' Rows already in the table get 0 in place of NULL in the new columns; the string
                ' '0' is converted to the decimal type by SQL Server.
                obj.execon("update [cashier_register] set  [total_online_sales] = '0',total_sales='0' ")
            Catch ex As Exception

            End Try
        Else

            ' A freshly created table already has total_online_sales and total_sales, so it never
            ' goes through the ALTER or the zero-fill and new rows start as NULL unless the
            ' inserting code sets them.
            strSQL = vbCrLf & vbCrLf & "             CREATE TABLE [cashier_register](" & _
                vbTab & "[Id] [int] IDENTITY(1,1) NOT NULL," & _
                vbTab & "[company] [int] NULL," & _
                vbTab & "[branch] [int] NULL," & _
                vbTab & "[openingDate] [date] NULL," & _
    "[openingTime] [time](7) NULL," & _
         "[openingDateHijri] [date] NULL," & _
                vbTab & "[openingBalance] [decimal](18, 2) NULL," & _
                vbTab & "[closingDate] [date] NULL," & _
    "[closingTime] [time](7) NULL," & _
         "[closingDateHijri] [date] NULL," & _
                vbTab & "[closingBalance] [decimal](18, 2) NULL," & _
                vbTab & "[cash_in_counter] [decimal](18, 2) NULL," & vbCrLf & _
                vbTab & "[total_cash_sales] [decimal](18, 2) NULL," & _
                vbTab & "[total_bank_sales] [decimal](18, 2) NULL," & vbCrLf & _
                vbTab & "[total_online_sales] [decimal](18, 2) NULL," & _
                vbTab & vbCrLf & _
                vbTab & vbTab & "[total_credit_sales] [decimal](18, 2) NULL," & _
                vbTab & vbTab & "[total_sales] [decimal](18, 2) NULL," & _
        "[total_cash_sales_return] [decimal](18, 2) NULL," & vbCrLf & _
                vbTab & "[totalAmount] [decimal](18, 2) NULL," & _
                vbTab & "[differenceAmount] [decimal](18, 2) NULL," & _
                "[numberofsalesInvoice] [nvarchar](100) NULL," & _
                "[numberofsalesReturnInvoice] [nvarchar](100) NULL," & _
                vbTab & "[username] [int] NULL," & _
                vbTab & "[entryDate] [datetime] NULL) ON [PRIMARY]" & vbCrLf & _
                "                " & vbCrLf

            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
        ' Same existence test as above; an existing shiftSchedule is left untouched.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'shiftSchedule'")
        If obj.dt.Rows.Count > 0 Then


        Else

            strSQL = vbCrLf & "                CREATE TABLE [shiftSchedule](" & _
                "[Id] [int] IDENTITY(1,1) NOT NULL," & _
                vbTab & "[company] [int] NULL," & _
                vbTab & "[branch] [int] NULL," & _
                vbTab & "[username] [int] NULL," & _
                vbTab & "[daysEn] [nvarchar](100) NULL," & _
                vbTab & "[daysAr] [nvarchar](100) NULL," & _
                vbTab & "[shiftFromTime] [time](7) NULL," & _
                vbTab & "[shiftToTime] [time](7) NULL," & _
                vbTab & "[edited_username] [int] NULL," & _
                vbTab & "[entryDate] [datetime] NULL," & _
               "[Aftershiftprohibited] [nvarchar](100) NULL) ON [PRIMARY]" & vbCrLf

            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Trims footer_quotation and footer_contract to at most one row per branch. Both deletes run
    ''' only when footer_contract exists; footer_quotation's own existence is not checked.
    ''' </summary>
    Private Sub footer_record_delete()
        obj.gettable("SELECT *  FROM INFORMATION_SCHEMA.TABLES T WHERE T.TABLE_NAME = 'footer_contract'")
        If obj.dt.Rows.Count > 0 Then
            ' ROW_NUMBER numbers the rows within each branch and deleting from the CTE removes the
            ' matching base rows. For example, three rows for branch 1 get rn 1, 2, 3, and the
            ' rows numbered 2 and 3 are deleted. ORDER BY (SELECT NULL) gives no defined order, so
            ' which row survives is not fixed. Rows with a NULL branch fall into one partition and
            ' are trimmed to one as well.
            obj.execon(vbCrLf & _
                "                      WITH CTE AS (" & vbCrLf & _
                "                        SELECT *," & vbCrLf & _
                "                               ROW_NUMBER() OVER (PARTITION BY branch ORDER BY (SELECT NULL)) AS rn" & vbCrLf & _
                "                        FROM footer_quotation" & vbCrLf & _
                "  " & vbCrLf & _
                "                    )" & vbCrLf & _
                "                    DELETE FROM CTE WHERE rn > 1;" & vbCrLf & _
                "                    ")
            ' Same trim applied to footer_contract, so each branch keeps a single footer row there
            ' too; with no duplicates present, nothing is deleted.
            obj.execon(vbCrLf & _
                "                      WITH CTE AS (" & vbCrLf & _
                "                        SELECT *," & vbCrLf & _
                "                               ROW_NUMBER() OVER (PARTITION BY branch ORDER BY (SELECT NULL)) AS rn" & vbCrLf & _
                "                        FROM footer_contract" & vbCrLf & _
                "  " & vbCrLf & _
                "                    )" & vbCrLf & _
                "                    DELETE FROM CTE WHERE rn > 1;" & vbCrLf & _
                "                    ")
        End If
    End Sub
End Class
