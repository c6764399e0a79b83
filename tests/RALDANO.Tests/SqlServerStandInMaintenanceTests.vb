' The two maintenance screens against the SQL Server stand-in: the reset screen (transaction_delete), whose
' Inv_QR_code step is a BEGIN TRY TRUNCATE ... END TRY BEGIN CATCH DELETE ... END CATCH batch, and the
' backup screen, whose BACKUP DATABASE ... TO DISK writes the backup file.
Public Class SqlServerStandInMaintenanceTests

    ''' <summary>
    ''' A nested search that throws unless exactly one control has the name.
    ''' </summary>
    Private Shared Function Field(Of T As Control)(f As Form, name As String) As T
        Return CType(f.Controls.Find(name, True).Single(), T)
    End Function

    Private Shared Function Count(table As String) As Integer
        Return CInt(Scalar("SELECT COUNT(*) FROM [" & table & "]"))
    End Function

    <Fact>
    Public Sub ResetScreenEmptiesTheSalesTables()
        UseTestDatabase()
        Class_sharedData.company_id = 1
        Class_sharedData.branch_id = 1
        Class_sharedData.Language = "EN"
        ' One invoice and its QR row share voucher RESET-1, so both tables hold data before the
        ' reset. execon returns "1" for the single inserted row.
        Dim obj As New Class1
        obj.cmd.Parameters.AddWithValue("@date", Date.Today)
        Assert.Equal("1", obj.execon("INSERT INTO [Sales_invoice] ([company], [branch], [voucher_no], [date], [net_amt]) VALUES (1, 1, 'RESET-1', @date, 5)"))
        ' The command is reused, so @date is cleared before the second insert, which takes no
        ' parameters.
        obj.cmd.Parameters.Clear()
        Assert.Equal("1", obj.execon("INSERT INTO [Inv_QR_code] ([company], [branch], [voucher_no], [serial_no]) VALUES (1, 1, 'RESET-1', '1')"))

        Dim f As New transaction_delete()
        Dim captions As New List(Of String)
        Try
            ' Message boxes are answered OK and their captions recorded for the asserts below.
            Using AnswerMessageBoxes(captions, DialogResult.OK)
                f.Show()
                ' Only the sales group is ticked, and Inv_QR_code must empty along with
                ' Sales_invoice.
                Field(Of CheckBox)(f, "sales_check").Checked = True
                Field(Of Button)(f, "deletebtn").PerformClick()
            End Using
            ' The captions form the failure message, so a failed step's error text shows in the
            ' test output.
            Assert.True(captions.Any(Function(c) c.StartsWith("Success: ")), String.Join(" | ", captions))
            Assert.Equal(0, Count("Inv_QR_code"))
            Assert.Equal(0, Count("Sales_invoice"))
        Finally
            DisposeScreen(f)
        End Try
    End Sub

    <Fact>
    Public Sub BackupScreenWritesTheBackupFile()
        UseTestDatabase()
        Class_sharedData.Language = "EN"
        ' A fresh folder named with a GUID, so no earlier backup file can be counted.
        Dim folder = Path.Combine(Path.GetTempPath(), "raldano-backup-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim f As New backup()
        Dim captions As New List(Of String)
        Try
            Using AnswerMessageBoxes(captions, DialogResult.Yes)
                f.Show()
                Field(Of TextBox)(f, "location_txt").Text = folder
                Field(Of Button)(f, "backup_btn").PerformClick()
            End Using
            ' The file name begins with the test database's name and a dash. Exactly one such file
            ' must be written, and its full path must appear in the success message.
            Dim files = Directory.GetFiles(folder, SqlStandIn.TestDatabase & "-*.bak")
            Assert.True(files.Length = 1, String.Join(" | ", captions))
            Assert.Contains(captions, Function(c) c.StartsWith("Backup: Database Backup Created Successfully:") AndAlso c.Contains(files(0)))
            ' a PostgreSQL custom-format archive of the database
            Dim head(4) As Byte
            Using s = File.OpenRead(files(0))
                s.Read(head, 0, 5)
            End Using
            Assert.Equal("PGDMP", Text.Encoding.ASCII.GetString(head))
        Finally
            DisposeScreen(f)
            ' The folder is deleted recursively, backup file included, even when an assert fails.
            Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>
    ''' An empty database of this name through the stand-in, for an upgrade step run on old-layout
    ''' tables (Table_Updation2 runs only on databases older than the create code).
    ''' </summary>
    Private Shared Sub UseOldDatabase(name As String)
        ' DROP and CREATE run while connected to the test database, because SQL Server refuses to
        ' drop a database that a connection is using. Only afterwards does DatabaseName name the
        ' new database, so later connections made from the credentials open it.
        UseTestDatabase()
        ' pooled connections of an earlier run would hold the old database open
        SqlClient.SqlConnection.ClearAllPools()
        ' IF EXISTS keeps the first run, when the database is absent, from failing. Each run then
        ' starts from an empty database.
        Exec("DROP DATABASE IF EXISTS [" & name & "]")
        Exec("CREATE DATABASE [" & name & "]")
        ClassDatabaseCredentials.DatabaseName = name
    End Sub

    ''' <summary>One private step of an upgrade class, on the open command its Table_Updation gives it.</summary>
    Private Shared Sub RunStep(updater As Object, stepName As String)
        ' Private instance members only, so reflection reaches the updater's connection field
        ' objCon and its command field obj_new.
        Const Flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Dim con = CType(updater.GetType().GetField("objCon", Flags).GetValue(updater), SqlClient.SqlConnection)
        ' The connection is opened and a new command on it is stored in obj_new before the step
        ' runs, then closed once the step returns. An exception from the step arrives wrapped in
        ' TargetInvocationException.
        con.Open()
        updater.GetType().GetField("obj_new", Flags).SetValue(updater, con.CreateCommand())
        updater.GetType().GetMethod(stepName, Flags).Invoke(updater, Nothing)
        con.Close()
    End Sub

    <Fact>
    Public Sub UpgradeCopiesOldSalesAndPurchaseInvoicesIntoTheNewTables()
        UseOldDatabase("inventory_tests_upgrade")
        Try
            ' The old layouts name the invoice number invoice_no, trx_no or purchase_no. After the
            ' steps, each row is found by voucher_no in the new tables.
            Exec("CREATE TABLE [Sales_invoice_old]([invoice_no] nvarchar(50), [invoice_type] int, [Cutomer] int, [date] date, [time] time, [taxable_amt] decimal(18,2), [nontaxable_amt] decimal(18,2), [discount] decimal(18,2), [taxable_disc_amt] decimal(18,2), [gross_amt] decimal(18,2), [vat_amt] decimal(18,2), [net_amt] decimal(18,2), [Return_amt] decimal(18,2), [freight_amt] decimal(18,2), [rounding_off] decimal(18,2), [Net_payable] decimal(18,2), [Paid_amt] decimal(18,2), [Payment_type] nvarchar(50), [Bal_amt] decimal(18,2), [advance_amt] decimal(18,2), [return_trx_no] nvarchar(50), [quotation_no] nvarchar(50), [refer_no] nvarchar(50), [amount_in_words] nvarchar(300), [Hijri_date] nvarchar(50), [username] int)")
            Exec("INSERT INTO [Sales_invoice_old] VALUES ('S1', 1, 4, '2024-01-02', '10:00', 100, 0, 0, 0, 100, 15, 115, 0, 0, 0, 115, 115, 'Cash', 0, 0, '', '', 'REF-S1', '', '', 3)")
            Exec("CREATE TABLE [Sales_Return_old]([trx_no] nvarchar(50), [invoice_type] int, [Cutomer] int, [date] date, [time] time, [taxable_amt] decimal(18,2), [nontaxable_amt] decimal(18,2), [discount] decimal(18,2), [taxable_disc_amt] decimal(18,2), [gross_amt] decimal(18,2), [Vat_amt] decimal(18,2), [net_amt] decimal(18,2), [refer_no] nvarchar(50), [Hijri_date] nvarchar(50), [username] int)")
            Exec("INSERT INTO [Sales_Return_old] VALUES ('R1', 2, 4, '2024-01-02', '10:00', 100, 0, 0, 0, 100, 15, 115, 'REF-R1', '', 3)")
            Exec("CREATE TABLE [purchase_invoice]([purchase_no] nvarchar(50), [invoice_type] int, [supplier] int, [date] date, [time] time, [taxable_amt] decimal(18,2), [nontaxable_amt] decimal(18,2), [discount] decimal(18,2), [taxable_disc_amt] decimal(18,2), [gross_amt] decimal(18,2), [Vat_amt] decimal(18,2), [net_amt] decimal(18,2), [freight_amt] decimal(18,2), [rounding_off] decimal(18,2), [Net_payable] decimal(18,2), [Paid_amt] decimal(18,2), [Payment_type] nvarchar(50), [Bal_amt] decimal(18,2), [refer_no] nvarchar(50), [supp_purch_date] nvarchar(50), [Hijri_date] nvarchar(50), [username] int)")
            Exec("INSERT INTO [purchase_invoice] VALUES ('P1', 2, 4, '2024-01-02', '10:00', 100, 0, 0, 0, 100, 15, 115, 0, 0, 115, 0, 'Cash', 115, 'REF-P1', '', '', 3)")
            Exec("CREATE TABLE [purchase_return]([trx_no] nvarchar(50), [invoice_type] int, [supplier] int, [date] date, [time] time, [gross_amt] decimal(18,2), [discount] decimal(18,2), [vat_amt] decimal(18,2), [net_amt] decimal(18,2), [refer_no] nvarchar(50), [username] int)")
            Exec("INSERT INTO [purchase_return] VALUES ('PR1', 1, 4, '2024-01-02', '10:00', 100, 0, 15, 115, 'REF-PR1', 3)")

            Dim updater As New UpdateClass2
            ' Sales first, then purchases; each step copies rows from its old tables into the new
            ' ones.
            RunStep(updater, "createNew_tableForsales")
            RunStep(updater, "createNew_tableForPurchase")

            Assert.Equal("REF-S1", Scalar("SELECT [refer_no] FROM [Sales_invoice] WHERE [voucher_no] = 'S1'"))
            ' The old return row had no Bal_amt column; the 115 here equals its net_amt of 115.
            Assert.Equal(115D, CDec(Scalar("SELECT [Bal_amt] FROM [Sales_Return] WHERE [voucher_no] = 'R1'")))
            Assert.Equal("REF-P1", Scalar("SELECT [refer_no] FROM [purchase_invoice] WHERE [voucher_no] = 'P1'"))
            ' The old purchase return had no Paid_amt column; the 115 here equals its net_amt of
            ' 115.
            Assert.Equal(115D, CDec(Scalar("SELECT [Paid_amt] FROM [purchase_return] WHERE [voucher_no] = 'PR1'")))
        Finally
            ' This runs even after a failure, so later tests go back to the shared test database.
            UseTestDatabase()
        End Try
    End Sub

    <Fact>
    Public Sub UpgradeCopiesOldQuotationLinesWithTheirQuotations()
        UseOldDatabase("inventory_tests_upgrade")
        Try
            Exec("CREATE TABLE [Quotation_invoice]([Quotation_no] nvarchar(50), [Cutomer] int, [date] date, [time] time, [gross_amt] decimal(18,2), [discount] decimal(18,2), [vat_amt] decimal(18,2), [net_amt] decimal(18,2), [refer_no] nvarchar(50), [amount_in_words] nvarchar(300), [username] int)")
            Exec("INSERT INTO [Quotation_invoice] VALUES ('Q1', 4, '2024-01-02', '10:00', 100, 0, 15, 115, 'REF-Q1', '', 3)")
            Exec("CREATE TABLE [quotation_transaction]([quotation_no] nvarchar(50), [barcode] varchar(100), [exp_date] nvarchar(50), [batch_no] nvarchar(500), [um] nvarchar(50), [qty] numeric(18,3), [price] decimal(18,5), [disc_type] varchar(50), [item_discount] decimal(18,2), [amount] decimal(18,5), [vat_percetage] decimal(18,2), [vat_amt] decimal(18,5), [Item_total] decimal(18,5))")
            ' a line with a product and a line without a barcode
            Exec("INSERT INTO [quotation_transaction] VALUES ('Q1', 'QT1', '', '', 'PCS', 1, 60, '', 0, 60, 15, 9, 69), ('Q1', NULL, '', '', 'PCS', 1, 40, '', 0, 40, 15, 6, 46)")

            RunStep(New UpdateClass2, "createNew_tableForOrders")

            Assert.Equal("REF-Q1", Scalar("SELECT [refer_no] FROM [Quotation_invoice] WHERE [voucher_no] = 'Q1'"))
            ' The two lines total 69 + 46 = 115. The sum is 115 only if the line with a NULL
            ' barcode is copied too; with the product line alone it would be 69.
            Assert.Equal(115D, CDec(Scalar("SELECT SUM([Item_total]) FROM [quotation_transaction] WHERE [voucher_no] = 'Q1'")))
        Finally
            UseTestDatabase()
        End Try
    End Sub

    <Fact>
    Public Sub UpgradeMapsEachTravelSaleClientToItsOwnLedgerOnce()
        UseOldDatabase("inventory_tests_upgrade")
        Try
            Exec("CREATE TABLE [account_ledger]([id] int, [ledger_name] nvarchar(50))")
            Exec("CREATE TABLE [customer_master]([Customer_id] int, [customer_name_EN] nvarchar(50))")
            Exec("CREATE TABLE [sales_travel_agency]([Bill_no] int NOT NULL, [airlines_id] int NOT NULL, [customer_id] int NOT NULL)")
            ' the Cash A/c ledger has id 5, and customer 5 (Bob) has the ledger 9
            Exec("INSERT INTO [account_ledger] VALUES (5, N'Cash A/c'), (9, N'Bob')")
            Exec("INSERT INTO [customer_master] VALUES (5, N'Bob')")
            Exec("INSERT INTO [sales_travel_agency] VALUES (1, 1, 1), (2, 5, 5)")

            ' Bill 1 (ids 1 and 1) is the cash sale and must end as 5,5, the Cash A/c ledger. Bill
            ' 2's customer 5 is Bob, whose ledger is 9, so it ends as 9,9. Had bill 1's new 5 been
            ' mapped again as a customer, it too would read 9,9.
            RunStep(New UpdateClass2, "travelSales_billNumber_column_alter")

            ' the cash sale goes to the Cash A/c ledger, Bob's sale to his ledger
            Assert.Equal("5,5", String.Join(",", Scalar("SELECT [airlines_id] FROM [sales_travel_agency] WHERE [Bill_no] = 1"), Scalar("SELECT [customer_id] FROM [sales_travel_agency] WHERE [Bill_no] = 1")))
            Assert.Equal("9,9", String.Join(",", Scalar("SELECT [airlines_id] FROM [sales_travel_agency] WHERE [Bill_no] = 2"), Scalar("SELECT [customer_id] FROM [sales_travel_agency] WHERE [Bill_no] = 2")))
        Finally
            UseTestDatabase()
        End Try
    End Sub
End Class
