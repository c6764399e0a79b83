' Upgrades a SQL Server database's schema and data through private steps of a partial class. The
' steps share the obj helper (gettable fills obj.dt, and execon runs SQL using obj.cmd
' parameters), the obj_new command and the strSQL field. Each step either checks
' INFORMATION_SCHEMA first or runs its DDL with exceptions caught and ignored, so running a step
' again changes nothing. The travel-sales step rewrites customer ids to account_ledger ids in two
' columns: it first negates each new value, then flips all negatives back to positive.
Imports System.Data.SqlClient

Partial Public Class UpdateClass2
    ''' <summary>
    ''' Widens Bill_no if needed, then remaps airlines_id and customer_id in sales_travel_agency
    ''' from customer ids to ledger ids.
    ''' </summary>
    Private Sub travelSales_billNumber_column_alter()
        obj.gettable("select data_type, character_maximum_length from INFORMATION_SCHEMA.COLUMNS where table_name  = 'sales_travel_agency' and COLUMN_NAME ='Bill_no'")
        If obj.dt.Rows.Count > 0 Then
            Dim type As String = obj.dt.Rows(0)(0).ToString()
            Dim maxLen As Integer = 0
            ' If character_maximum_length is NULL, as it is for non-character types, TryParse
            ' leaves maxLen at 0, so the column falls through to the ALTER.
            Integer.TryParse(obj.dt.Rows(0)(1).ToString(), maxLen)
            ' nvarchar(max) reports -1 and nvarchar(80) reports 80, so both are skipped.
            ' nvarchar(30) is altered, and so is varchar(100), because its type name differs.
            If type = "nvarchar" AndAlso (maxLen = -1 OrElse maxLen >= 50) Then
            Else
                strSQL = "ALTER TABLE sales_travel_agency ALTER COLUMN Bill_no [nvarchar](50) NULL"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End If
        End If

        ' Id 1 is mapped to the Cash A/c ledger before the general loop runs.
        obj.gettable("select  id from [account_ledger] where ledger_name = N'Cash A/c' ")
        If obj.dt.Rows.Count > 0 Then
            obj.cmd.Parameters.AddWithValue("@travelclient", obj.dt.Rows(0)(0).ToString())
            ' Remapped ids are held as negative values until all remapping is done, so no row is mapped twice.
            obj.execon("update [sales_travel_agency]  set   [airlines_id]=0 - @travelclient where airlines_id=1 ")
        End If


        'find travel client
        obj.gettable("SELECT DISTINCT airlines_id FROM [sales_travel_agency] WHERE airlines_id <> 10 AND airlines_id > 0")
        ' Skips 10 and any non-positive value, so rows already negated by the Cash A/c step are
        ' left out of the loop.
        If obj.dt.Rows.Count > 0 Then
            For Each r As DataRow In obj.dt.Rows
                Dim customerId As String = r(0).ToString()
                ' Matches the customer's English name to a ledger name. A customer with no
                ' matching ledger keeps its old positive id.
                obj.gettable("SELECT id FROM [customer_master] A 
                      INNER JOIN [account_ledger] B 
                      ON A.customer_name_EN = B.ledger_name 
                      WHERE Customer_id = '" & customerId & "'")
                If obj.dt.Rows.Count > 0 Then
                    Dim customer_ledgerId As String = obj.dt.Rows(0)(0).ToString()
                    obj.cmd.Parameters.Clear() ' Clear previous parameters
                    obj.cmd.Parameters.AddWithValue("@tracelnewclient", customer_ledgerId)
                    obj.cmd.Parameters.AddWithValue("@tracelclient_current", customerId)
                    ' Example: customer 5 maps to ledger 7 and customer 7 maps to ledger 9. Row 5
                    ' becomes -7, so the later iteration for 7 (WHERE airlines_id = 7) does not
                    ' rewrite it a second time.
                    obj.execon("UPDATE [sales_travel_agency] 
                        SET [airlines_id] = 0 - @tracelnewclient 
                        WHERE airlines_id = @tracelclient_current")
                End If
            Next
        End If

        ' Makes every negative id positive, so -7 becomes 7. Any value that was negative before
        ' this method ran is flipped as well.
        obj.execon("update [sales_travel_agency]  set   [airlines_id]=0 - [airlines_id] where airlines_id<0 ")

        'end travel client

        'strat travel customer
        obj.gettable("select  id from [account_ledger] where ledger_name = N'Cash A/c' ")
        ' Uses the same negate-then-restore scheme as airlines_id, now applied to customer_id,
        ' starting with id 1 mapped to Cash A/c.
        If obj.dt.Rows.Count > 0 Then
            obj.cmd.Parameters.AddWithValue("@travelcustomer", obj.dt.Rows(0)(0).ToString())
            obj.execon("update [sales_travel_agency]  set   [customer_id]=0 - @travelcustomer where customer_id=1 ")
        End If

        ' Uses the same filter as the airlines_id pass. Ids negated just above are left out.
        obj.gettable("SELECT DISTINCT customer_id FROM [sales_travel_agency] WHERE customer_id <> 10 AND customer_id > 0")
        If obj.dt.Rows.Count > 0 Then
            For Each r As DataRow In obj.dt.Rows
                Dim customerId As String = r(0).ToString()
                obj.gettable("SELECT id FROM [customer_master] A 
                      INNER JOIN [account_ledger] B 
                      ON A.customer_name_EN = B.ledger_name 
                      WHERE Customer_id = '" & customerId & "'")
                If obj.dt.Rows.Count > 0 Then
                    Dim customer_ledgerId As String = obj.dt.Rows(0)(0).ToString()
                    obj.cmd.Parameters.Clear() ' Clear previous parameters
                    obj.cmd.Parameters.AddWithValue("@tracelnewcustomer", customer_ledgerId)
                    obj.cmd.Parameters.AddWithValue("@tracelcustomer_current", customerId)
                    obj.execon("UPDATE [sales_travel_agency] 
                        SET [customer_id] = 0 - @tracelnewcustomer 
                        WHERE customer_id = @tracelcustomer_current")
                End If
            Next
        End If

        ' Completes the customer_id remap by turning the negated ledger ids positive.
        obj.execon("update [sales_travel_agency]  set   [customer_id]=0 - [customer_id] where customer_id<0 ")

    End Sub
    ''' <summary>
    ''' CREATE VIEW fails when the view already exists. The error is ignored, so a repeat run keeps
    ''' the existing definition instead of replacing it.
    ''' </summary>
    Private Sub createLedgerAccountView()
        strSQL = "CREATE VIEW [account_ledger_view]AS SELECT Id, company, branch, ledger_name, ledger_name_ar, alias, parent_group, tax_no, cr_no, license_no, Lan_no, Mob_no, country, state, cityName, StreetName, Additional_StreetName, building_no, PlotIdentification, 
                         CitySubdivisionName, pincode, district, email, back_ac_number, bank_ac_holder_name, bank_name, ibanNumber, bank_branch, recordType, username, editeddate, date, status
FROM            account_ledger"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' Lists only top-level groups, meaning rows whose parent_group is NULL.
        strSQL = "CREATE VIEW [account_group_view]
AS
SELECT        Id, company, account_group_name, account_group_name_ar, alias, parent_group, nature_of_group, recordType, username, editeddate, date
FROM            account_group
WHERE        (parent_group IS NULL)"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub productExpireTable()
        ' Any column row for the table proves it exists, so one returned row is enough to skip
        ' creation.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Product_expire_records'")
        If obj.dt.Rows.Count > 0 Then
            Return
        End If
        strSQL = "
CREATE TABLE [Product_expire_records](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[barcode] [nvarchar](100) NOT NULL,
	[expiredate] [date] NULL,
	[remindDays] [int] NULL,
	[Qty] [int] NULL,
	[Notes] [nvarchar](100) NULL,
	[username] [int] NULL,
	[entrydate] [datetime] NULL
) ON [PRIMARY]
"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' If any item_id is NULL or cannot convert to INT, the ALTER fails. The error is ignored and
    ''' the column keeps its previous type.
    ''' </summary>
    Private Sub change_item_id_column()
        'Sales_transaction_pos 
        strSQL = "
ALTER TABLE [Sales_transaction_pos]
ALTER COLUMN [item_id] INT NOT NULL;
"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try


        'Sales_transaction_return_pos 
        strSQL = "
ALTER TABLE [Sales_transaction_return_pos]
ALTER COLUMN [item_id] INT NOT NULL;
"
        ' The return table gets the same change on its own. A failure here does not undo the
        ' change to Sales_transaction_pos.
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Moves products and stock transactions to warehouse 1. Rows whose warehouse is NULL are not
    ''' updated, because NULL &lt;&gt; 1 is not true.
    ''' </summary>
    Private Sub updateWarehouse()
        obj.execon("update [Product_master]  set   warehouse='1' where [warehouse]<>1  ")

        obj.execon("update [sales_transaction]  set   warehouse='1' where [warehouse]<>1  ")
        obj.execon("update [Sales_transaction_return]  set   warehouse='1' where [warehouse]<>1  ")

        obj.execon("update [purchase_transaction]  set   warehouse='1' where [warehouse]<>1  ")
        obj.execon("update [purchase_transaction_return]  set   warehouse='1' where [warehouse]<>1  ")
        obj.execon("update [opening_stock_transaction]  set   warehouse='1' where [warehouse]<>1  ")
        obj.execon("update [damage_transaction]  set   warehouse='1' where [warehouse]<>1  ")
    End Sub
    Private Sub table_vehicleMaster()
        ' The check looks only at vehicle_master. If that table is missing, both transaction
        ' tables are also attempted, and any that already exists fails silently.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'vehicle_master'")
        If obj.dt.Rows.Count > 0 Then
            Return
        End If

        strSQL = "
CREATE TABLE [vehicle_master](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[vehicleNumber] [nvarchar](50) NULL,
	[Istimara] [nvarchar](50) NULL,
	[client_id] [int] NULL,
	[image] [image] NULL,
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
        ' Each row links a voucher_no to a vehicleId from vehicle_master.
        strSQL = "
CREATE TABLE [vehicle_sales_transaction](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[voucher_no] [nvarchar](50) NULL,
	[vehicleId] [int] NULL,
	[username] [int] NULL,
	[date] [datetime] NULL,
	[status] [int] NULL
) ON [PRIMARY]
"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' This has the same columns as vehicle_sales_transaction, kept in a separate table for
        ' return vouchers.
        strSQL = "
CREATE TABLE [vehicle_sales_Return_transaction](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[voucher_no] [nvarchar](50) NULL,
	[vehicleId] [int] NULL,
	[username] [int] NULL,
	[date] [datetime] NULL,
	[status] [int] NULL
) ON [PRIMARY]
"
        obj_new.CommandText = strSQL
        Try
            obj_new.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub


End Class
