' Seeds a SQL Server database with the starting rows an install needs (chart of accounts, voucher
' types, regions, license, printing, security and general settings) and backfills a few rows into
' databases that already hold data. Table_Updation7 is the entry point: it opens the class's own
' connection, copies session values from Class_sharedData, calls each seeding method in a fixed
' order, then closes that connection. Most methods probe a table through obj.gettable and write
' through obj.execon only when the probe finds nothing, so a rerun leaves seeded tables alone.
' Several methods look up Ids written by earlier ones, so the call order matters.
Imports System.Data.SqlClient

''' <summary>
''' One Class1 instance carries every probe and write; a second SqlConnection plus obj_new exist
''' beside it, and in this class obj_new runs only the column drop in voucherSettings_Data_insert.
''' </summary>
Public Class UpdateClass7_insertData
    ''' <summary>
    ''' Every method reads obj.dt directly after its own gettable call and before the next one, so
    ''' moving a lookup between another lookup and its Rows check changes which result is tested.
    ''' </summary>
    Dim obj As New Class1
    ''' <summary>
    ''' Built from obj's connection string when the instance is created; Table_Updation7 sets it to
    ''' Nothing at the end, and InitializeConnection rebuilds it on the next run.
    ''' </summary>
    Dim objCon As New System.Data.SqlClient.SqlConnection(obj.con.ConnectionString)
    ''' <summary>
    ''' Bound to objCon by InitializeConnection. voucherSettings_Data_insert assigns its CommandText
    ''' outside any Try, so that method needs InitializeConnection to have run first or the
    ''' assignment fails on Nothing.
    ''' </summary>
    Public obj_new As SqlCommand
    Dim strSQL As String
    ''' <summary>
    ''' Filled from Class_sharedData at the start of Table_Updation7, except shop_type;
    ''' InvoiceSettings_Data_insert declares a local of the same name and reads
    ''' Class_sharedData.Shoptype itself, so this field is not what it uses.
    ''' </summary>
    Dim shop_type, UserId, username, language, CompanyId, BranchId As String
    Dim MainFormShared As Form

    ''' <summary>
    ''' Brings objCon and obj_new to a usable state and can be called more than once: it recreates
    ''' the connection only after Table_Updation7 has dropped it, opens it only when it is not
    ''' already open, and reuses an existing command by repointing it instead of creating a second
    ''' one.
    ''' </summary>
    Public Sub InitializeConnection()
        ' Ensure connection is initialized if null
        If objCon Is Nothing Then
            ' obj is rebuilt as well when missing, because the connection string for the new
            ' SqlConnection is read from it.
            If obj Is Nothing Then obj = New Class1
            objCon = New SqlConnection(obj.con.ConnectionString)
        End If

        ' Skipping Open on an already open connection matters, since SqlConnection.Open throws
        ' InvalidOperationException when the connection is not closed.
        If objCon.State <> ConnectionState.Open Then objCon.Open()
        If obj_new Is Nothing Then
            obj_new = objCon.CreateCommand()
        Else
            ' A command left from an earlier run still points at the connection that run closed
            ' and discarded, so it is rebound to the new objCon here.
            obj_new.Connection = objCon
        End If
    End Sub
    ''' <summary>
    ''' Runs one full seeding pass. Order dependencies: nature_of_group, then account_group, then
    ''' account_ledger, whose Cash A/c and Bank ledgers payment_type_Data_insert looks up later;
    ''' voucher_type_master before voucherSettings, invoicePrintFields and invoice_Font_Settings,
    ''' which read its Ids; branch_profile and company_profile before invoice_Font_Settings, which
    ''' pairs their rows. Nothing here catches exceptions, so one escaping a seeding method stops
    ''' the rest of the list and the Close at the end is not reached.
    ''' </summary>
    Public Sub Table_Updation7()
        ' Must come first, because voucherSettings_Data_insert runs its ALTER through obj_new,
        ' which this call creates and binds to an open connection.
        InitializeConnection()
        UserId = Class_sharedData.UserId
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id

        ' Accounting chain: each of these three reads Ids the one before it wrote, matched by
        ' English name, so renaming a nature or group in one method breaks the lookups in the
        ' next.
        nature_of_group_Data_insert()
        account_group_Data_insert()
        account_ledger_Data_insert()
        ' voucher_type_master is filled before anything that resolves voucher names to Ids,
        ' including the voucherSettings rows and the KOT handling in the print-field seeding.
        voucher_type_master_Data_insert()
        country_Data_insert()
        state_Data_insert()
        FinancialYear_Data_insert()
        voucherSettings_Data_insert()
        branchLicense_Data_insert()
        accounts_type_master_Data_insert()
        barcode_settings_Data_insert()
        barcodeNumberSettings_Data_insert()
        ' branch_profile and company_profile both need a row before
        ' invoice_Font_Settings_Data_insert runs, since its SQL pairs every company row with every
        ' branch row to decide which font rows to create.
        branch_profile_Data_insert()
        buttonSize_Data_insert()
        Category_master_Data_insert()
        cityMaster_Data_insert()
        company_profile_Data_insert()
        Computer_settings_Data_insert()
        coulmn_visible_master_Data_insert()
        device_settings_Data_insert()
        invoice_type_Data_insert()
        invoicePrintFields_Data_insert()
        invoice_Font_Settings_Data_insert()
        InvoiceSettings_Data_insert()
        pagefooter_Data_insert()
        ' payment_type_Data_insert links its Cash and Debit Card rows to the Cash A/c and Bank
        ' ledgers created by account_ledger_Data_insert higher in this list; run before it, those
        ' links would be written as NULL.
        payment_type_Data_insert()
        payment_terms_Data_insert()
        printer_settings_Data_insert()
        printing_preferances_Data_insert()
        promotions_Data_insert()
        screen_license_Data_insert()
        security_master_Data_insert()
        settings_Data_insert()
        tax_master_Data_insert()
        TermsAndConditions_Data_insert()
        token_master_Data_insert()
        unit_master_Data_insert()
        user_master_Data_insert()
        warehouse_master_Data_insert()
        work_schedule_Data_insert()
        ' Closing and clearing objCon here is what makes InitializeConnection build a fresh
        ' connection on the next call.
        objCon.Close()
        objCon = Nothing
    End Sub

    ''' <summary>
    ''' Creates the four top natures of account when no 'Liabilities' row exists. Liabilities is
    ''' written last, so if a run stops after some of the inserts, the next run still finds no
    ''' Liabilities and inserts all four again, duplicating any that were already written.
    ''' </summary>
    Public Sub nature_of_group_Data_insert()
        ' Two separate Now calls, so editeddate and curDate can differ by the time between them;
        ' the same pair is built the same way in most methods below.
        Dim editeddate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
        Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
        obj.gettable("SELECT [Id]  FROM [nature_of_group] where natureOfGroup_name ='Liabilities'")
        If obj.dt.Rows.Count = 0 Then
            obj.execon($"
                INSERT INTO [nature_of_group] 
                ([company], [natureOfGroup_name], [natureOfGroup_name_Ar], [recordType], [username], [editeddate], [date])
                VALUES ('1', 'Assets', N'الاصول', 'initial', '1', '{editeddate}', '{curDate}')
            ")

            obj.execon($"
                INSERT INTO [nature_of_group] 
                ([company], [natureOfGroup_name], [natureOfGroup_name_Ar], [recordType], [username], [editeddate], [date])
                VALUES ('1', 'Expenses', N'نفقات', 'initial', '1', '{editeddate}', '{curDate}')
            ")
            obj.execon($"
                INSERT INTO [nature_of_group] 
                ([company], [natureOfGroup_name], [natureOfGroup_name_Ar], [recordType], [username], [editeddate], [date])
                VALUES ('1', 'Incomes', N'الدخل', 'initial', '1', '{editeddate}', '{curDate}')
            ")
            obj.execon($"
                INSERT INTO [nature_of_group] 
                ([company], [natureOfGroup_name], [natureOfGroup_name_Ar], [recordType], [username], [editeddate], [date])
                VALUES ('1', 'Liabilities', N'الإلتزامات', 'initial', '1', '{editeddate}', '{curDate}')
            ")
        End If

    End Sub
    ''' <summary>
    ''' Builds a two-level group tree when no 'Current Assets' group exists: eleven top groups, each
    ''' tied to a nature Id fetched by name, then sub-groups whose parent_group holds the Id of
    ''' Current Assets or Current Liabilities, then a stamp of recordType, username and dates.
    ''' Example: if the Assets nature has Id 1, Current Assets and Fixed Assets both get nature 1,
    ''' and Cash In Hand gets nature 1 plus parent_group set to whatever Id Current Assets received.
    ''' </summary>
    Public Sub account_group_Data_insert()
        ' Each nature Id keeps its starting value when its lookup finds no row, and the group
        ' inserts below still run with that value.
        Dim Assets_nature As String = ""
        Dim Expenses_nature As String = ""
        Dim Incomes_nature As String = ""
        Dim Liabilities_nature As String = ""
        Dim editeddate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
        Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
        obj.gettable("SELECT [Id] FROM [account_group] where account_group_name ='Current Assets'")
        If obj.dt.Rows.Count = 0 Then
            ' Looked up by the English names nature_of_group_Data_insert wrote, not by position,
            ' so the Ids can be any values the table assigned.
            obj.gettable("SELECT [Id] FROM [nature_of_group] WHERE [natureOfGroup_name] = N'Assets'")
            If obj.dt.Rows.Count > 0 Then Assets_nature = obj.dt.Rows(0)(0).ToString()

            obj.gettable("SELECT [Id] FROM [nature_of_group] WHERE [natureOfGroup_name] = N'Expenses'")
            If obj.dt.Rows.Count > 0 Then Expenses_nature = obj.dt.Rows(0)(0).ToString()

            obj.gettable("SELECT [Id] FROM [nature_of_group] WHERE [natureOfGroup_name] = N'Incomes'")
            If obj.dt.Rows.Count > 0 Then Incomes_nature = obj.dt.Rows(0)(0).ToString()

            obj.gettable("SELECT [Id] FROM [nature_of_group] WHERE [natureOfGroup_name] = N'Liabilities'")
            If obj.dt.Rows.Count > 0 Then Liabilities_nature = obj.dt.Rows(0)(0).ToString()

            ' Top-level inserts in order: two asset groups, three expense groups, three income
            ' groups and three liability groups, none with a parent_group.
            obj.execon($"
                INSERT INTO [account_group] 
                ([company],[nature_of_group],[account_group_name],[account_group_name_ar] )
                VALUES ('1','{Assets_nature}', 'Current Assets', N'الموجودات المتداولة')
            ")
            obj.execon($"
                INSERT INTO [account_group] 
                 ([company],[nature_of_group],[account_group_name],[account_group_name_ar] )
                VALUES ('1','{Assets_nature}', 'Fixed Assets', N'الموجودات الثابته')
            ")
            obj.execon($"
                INSERT INTO [account_group] 
                 ([company],[nature_of_group],[account_group_name],[account_group_name_ar] )
                VALUES ('1','{Expenses_nature}', 'Direct Expenses', N'النفقات المباشرة')
            ")
            obj.execon($"
                INSERT INTO [account_group] 
                 ([company],[nature_of_group],[account_group_name],[account_group_name_ar] )
                VALUES ('1','{Expenses_nature}', 'Indirect Expenses', N'النفقات غير المباشرة')
            ")
            obj.execon($"
                INSERT INTO [account_group] 
                 ([company],[nature_of_group],[account_group_name],[account_group_name_ar] )
                VALUES ('1','{Expenses_nature}', 'Purchase Accounts', N'شراء الحسابات')
            ")
            obj.execon($"
                INSERT INTO [account_group] 
                 ([company],[nature_of_group],[account_group_name],[account_group_name_ar] )
                VALUES ('1','{Incomes_nature}', 'Direct Incomes', N'الدخل المباشر')
            ")
            obj.execon($"
                INSERT INTO [account_group] 
                 ([company],[nature_of_group],[account_group_name],[account_group_name_ar] )
                VALUES ('1','{Incomes_nature}', 'Indirect Incomes', N'الدخل غير المباشر')
            ")
            obj.execon($"
                INSERT INTO [account_group] 
                 ([company],[nature_of_group],[account_group_name],[account_group_name_ar] )
                VALUES ('1','{Incomes_nature}', 'Sales Accounts', N'حسابات المبيعات')
            ")
            obj.execon($"
                INSERT INTO [account_group] 
                 ([company],[nature_of_group],[account_group_name],[account_group_name_ar] )
                VALUES ('1','{Liabilities_nature}', 'Capital A/c', N'رأس المال')
            ")
            obj.execon($"
                INSERT INTO [account_group] 
                 ([company],[nature_of_group],[account_group_name],[account_group_name_ar] )
                VALUES ('1','{Liabilities_nature}', 'Current Liabilities', N'المطلوبات المتداولة')
            ")
            obj.execon($"
                INSERT INTO [account_group] 
                 ([company],[nature_of_group],[account_group_name],[account_group_name_ar] )
                VALUES ('1','{Liabilities_nature}', 'Profit and Loss Account', N'حساب الأرباح والخسائر')
            ")
            ' Fetch parent ID for "Current Assets"
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] = N'Current Assets'")
            ' Sub-groups are written only when this parent lookup finds a row; the parent is the
            ' group inserted a few lines above, so these inserts must stay after the top-level
            ' ones.
            If obj.dt.Rows.Count > 0 Then
                Dim AssetsParent_ID As String = obj.dt.Rows(0)(0).ToString()
                obj.execon($"
                        INSERT INTO [account_group] ([company],[nature_of_group],[parent_group],[account_group_name],[account_group_name_ar] )
                        VALUES ('1','{Assets_nature}','{AssetsParent_ID}', 'Cash In Hand', N'نقد بالصندوق' )")
                obj.execon($"
                        INSERT INTO [account_group] ([company],[nature_of_group],[parent_group],[account_group_name],[account_group_name_ar] )
                        VALUES ('1','{Assets_nature}','{AssetsParent_ID}', 'Bank Accounts', N'حسابات بنكية' )")
                obj.execon($"
                        INSERT INTO [account_group] ([company],[nature_of_group],[parent_group],[account_group_name],[account_group_name_ar] )
                        VALUES ('1','{Assets_nature}','{AssetsParent_ID}', 'Stock In Hand', N'المخزون في متناول اليد' )")
                obj.execon($"
                        INSERT INTO [account_group] ([company],[nature_of_group],[parent_group],[account_group_name],[account_group_name_ar] )
                        VALUES ('1','{Assets_nature}','{AssetsParent_ID}', 'Sundry Debtors', N'المدينون المتنوعون' )")
                obj.execon($"
                        INSERT INTO [account_group] ([company],[nature_of_group],[parent_group],[account_group_name],[account_group_name_ar] )
                        VALUES ('1','{Assets_nature}','{AssetsParent_ID}', 'Deposit & Advance', N'الإيداع والدفعة المقدمة' )")
            End If

            ' Fetch parent ID for "Current Liabilities"
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] = N'Current Liabilities'")
            ' Same pattern for the three liability sub-groups under Current Liabilities; Duties &
            ' Taxes created here is the parent account_ledger_Data_insert uses for the tax
            ' ledgers.
            If obj.dt.Rows.Count > 0 Then
                Dim liabilitiesParent_ID As String = obj.dt.Rows(0)(0).ToString()
                obj.execon($"
                        INSERT INTO [account_group] ([company],[nature_of_group],[parent_group],[account_group_name],[account_group_name_ar] )
                        VALUES ('1','{Liabilities_nature}','{liabilitiesParent_ID}', 'Sundry Creditors', N'دائنين متنوعين' )")
                obj.execon($"
                        INSERT INTO [account_group] ([company],[nature_of_group],[parent_group],[account_group_name],[account_group_name_ar] )
                        VALUES ('1','{Liabilities_nature}','{liabilitiesParent_ID}', 'Provisions', N'الأحكام' )")
                obj.execon($"
                        INSERT INTO [account_group] ([company],[nature_of_group],[parent_group],[account_group_name],[account_group_name_ar] )
                        VALUES ('1','{Liabilities_nature}','{liabilitiesParent_ID}', 'Duties & Taxes', N'الرسوم والضرائب' )")

            End If
            ' Cleared first so that no parameter left on obj.cmd by an earlier method sits
            ' alongside the four added for this UPDATE.
            obj.cmd.Parameters.Clear()

            obj.cmd.Parameters.AddWithValue("@recordType", "initial")
            obj.cmd.Parameters.AddWithValue("@username", "1")
            obj.cmd.Parameters.AddWithValue("@editeddate", editeddate)
            obj.cmd.Parameters.AddWithValue("@date", curDate)

            ' No WHERE clause: the stamp applies to every row in account_group, including rows
            ' that existed before this run, and sets each row's date to this run's time.
            obj.execon($"update [account_group]  set 
            [recordType]=@recordType
             ,[username]=@username
               ,[editeddate]=@editeddate
               , [date] = @date
               
            ")

        End If

    End Sub
    ''' <summary>
    ''' Seeds the default ledgers under their groups when no 'Sales' ledger exists, each parent
    ''' found by group name, then stamps every ledger row. The four blocks after the guard run on
    ''' every call and add Round Off, Salary, Salary Payable and Employee Loan &amp; Advance when
    ''' missing, so a database that already passed the guard still gets them; on a fresh seed they
    ''' find the rows just inserted and do nothing.
    ''' </summary>
    Public Sub account_ledger_Data_insert()
        Dim editeddate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
        Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)

        obj.gettable("SELECT [Id]  FROM [account_ledger] where ledger_name ='Sales'")
        If obj.dt.Rows.Count = 0 Then

            ' Capital under "Capital A/c"
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] = N'Capital A/c'")
            ' A group missing by name skips its ledgers without any error or substitute parent;
            ' the same holds for every lookup block in this branch.
            If obj.dt.Rows.Count > 0 Then
                Dim ID As String = obj.dt.Rows(0)(0).ToString()

                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Capital', N'عاصمة' )")

            End If
            ' The seven expense ledgers share one parent Id, looked up once; Round Off and Salary
            ' here are the same names the backfill blocks below check for.
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] = N'Indirect Expenses'")
            If obj.dt.Rows.Count > 0 Then
                Dim ID As String = obj.dt.Rows(0)(0).ToString()
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Discount Allowed', N'الخصم المسموح به' )")
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Goods Damage', N'تلف البضائع' )")
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Salary', N'راتب' )")
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Round Off', N'حساب التدوير' )")
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Office Rent', N'إيجار المكتب' )")
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Office Stationery', N'أدوات مكتبية' )")
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Electricity', N'كهرباء' )")
            End If

            ' Salary Payable under "Current Liabilities"
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] = N'Current Liabilities'")
            If obj.dt.Rows.Count > 0 Then
                Dim ID As String = obj.dt.Rows(0)(0).ToString()
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Salary Payable', N'الراتب المستحق' )")
            End If

            ' Indirect Incomes
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] = N'Indirect Incomes'")
            If obj.dt.Rows.Count > 0 Then
                Dim ID As String = obj.dt.Rows(0)(0).ToString()
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Discount Received', N'تم الحصول على الخصم' )")
            End If

            ' Tax ledgers under "Duties & Taxes"
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] = N'Duties & Taxes'")
            ' Both tax ledgers hang off the Duties & Taxes sub-group, which exists only if
            ' account_group_Data_insert found Current Liabilities when it ran.
            If obj.dt.Rows.Count > 0 Then
                Dim dutyTaxesId As String = obj.dt.Rows(0)(0).ToString()
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{dutyTaxesId}', 'Input Tax', N'ضريبة المدخلات' )")
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{dutyTaxesId}', 'Output Tax', N'ضريبة الانتاج' )")
            End If

            ' Cash A/c under "Cash In Hand"
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] = N'Cash In Hand'")
            If obj.dt.Rows.Count > 0 Then
                Dim ID As String = obj.dt.Rows(0)(0).ToString()
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Cash A/c', N'حساب نقدي' )")
            End If
            ' profit & Loss A/c under "Profit and Loss Account"
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] = N'Profit and Loss Account'")
            If obj.dt.Rows.Count > 0 Then
                Dim ID As String = obj.dt.Rows(0)(0).ToString()
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Profit and Loss Account', N'حساب الأرباح والخسائر' )")
            End If
            ' Stock In Hand ledgers
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] = N'Stock In Hand'")
            If obj.dt.Rows.Count > 0 Then
                Dim ID As String = obj.dt.Rows(0)(0).ToString()
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Opening Stock', N'افتتاح المخزون' )")
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Closing Stock', N'المخزون الختامي' )")
            End If

            ' Purchase and Purchase Return ledgers
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] = N'Purchase Accounts'")
            If obj.dt.Rows.Count > 0 Then
                Dim ID As String = obj.dt.Rows(0)(0).ToString()
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Purchase', N'المشتريات' )")
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Purchase Return', N'مرتجع المشتريات' )")
            End If

            ' Direct Expenses ledgers
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] = N'Direct Expenses'")
            If obj.dt.Rows.Count > 0 Then
                Dim ID As String = obj.dt.Rows(0)(0).ToString()
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Carriage Inwards', N'النقل إلى الداخل' )")
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Freight', N'الشحن' )")
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Wages', N'أجور' )")
            End If

            ' Sales and Sales Return ledgers
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] = N'Sales Accounts'")
            If obj.dt.Rows.Count > 0 Then
                Dim ID As String = obj.dt.Rows(0)(0).ToString()
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Sales', N'المبيعات' )")
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Sales Return', N'مرتجع مبيعات' )")
            End If

            ' Bank ledger
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] = N'Bank Accounts'")
            If obj.dt.Rows.Count > 0 Then
                Dim ID As String = obj.dt.Rows(0)(0).ToString()
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Bank', N'بنك' )")
            End If


            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] = N'Deposit & Advance'")
            If obj.dt.Rows.Count > 0 Then
                Dim ID As String = obj.dt.Rows(0)(0).ToString()
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar] )
                        VALUES ('1','1','{ID}', 'Employee Loan & Advance', N'سلف وقروض الموظفين' )")
            End If


            ' Same blanket stamp as in account_group_Data_insert, with status also forced to 1 on
            ' every ledger row, old or new.
            obj.cmd.Parameters.Clear()

            obj.cmd.Parameters.AddWithValue("@recordType", "initial")
            obj.cmd.Parameters.AddWithValue("@username", "1")
            obj.cmd.Parameters.AddWithValue("@editeddate", editeddate)
            obj.cmd.Parameters.AddWithValue("@date", curDate)

            obj.execon($"update [account_ledger]  set 
            [recordType]=@recordType
             ,[username]=@username
               ,[editeddate]=@editeddate
               , [date] = @date
                , [status] = 1
            ")

        End If
        ' The backfill inserts write recordType, username, dates and status themselves, because
        ' the blanket UPDATE above runs only inside the fresh-seed branch.
        obj.gettable("SELECT [Id] FROM [account_ledger] WHERE [ledger_name] = N'Round Off'")
        If obj.dt.Rows.Count = 0 Then
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] = N'Indirect Expenses'")
            If obj.dt.Rows.Count > 0 Then
                Dim ID As String = obj.dt.Rows(0)(0).ToString()
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar],[recordType],[username],[editeddate],[date],[status] )
                        VALUES ('1','1','{ID}', 'Round Off', N'حساب التدوير', 'initial', 1, '{editeddate}', '{curDate}', 1 )")
            End If
        End If


        ' Salary is placed under Indirect Expenses, where the fresh seed also puts it, so a
        ' backfilled chart matches a freshly seeded one.
        obj.gettable("SELECT [Id] FROM [account_ledger] WHERE [ledger_name] = N'Salary'")
        If obj.dt.Rows.Count = 0 Then
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] = N'Indirect Expenses'")
            If obj.dt.Rows.Count > 0 Then
                Dim ID As String = obj.dt.Rows(0)(0).ToString()
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar],[recordType],[username],[editeddate],[date],[status] )
                        VALUES ('1','1','{ID}', 'Salary', N'راتب', 'initial', 1, '{editeddate}', '{curDate}', 1 )")
            End If
        End If


        obj.gettable("SELECT [Id] FROM [account_ledger] WHERE [ledger_name] = N'Salary Payable'")
        If obj.dt.Rows.Count = 0 Then
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] = N'Current Liabilities'")
            If obj.dt.Rows.Count > 0 Then
                Dim ID As String = obj.dt.Rows(0)(0).ToString()
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar],[recordType],[username],[editeddate],[date],[status] )
                        VALUES ('1','1','{ID}', 'Salary Payable', N'الراتب المستحق', 'initial', 1, '{editeddate}', '{curDate}', 1 )")
            End If
        End If


        obj.gettable("SELECT [Id] FROM [account_ledger] WHERE [ledger_name] = N'Employee Loan & Advance'")
        If obj.dt.Rows.Count = 0 Then
            ' The CASE sorts Deposit & Advance to 0 and Current Assets to 1, so row 0 is Deposit &
            ' Advance when it exists and Current Assets otherwise, letting the ledger be added to
            ' a chart that lacks the sub-group.
            obj.gettable("SELECT [Id] FROM [account_group] WHERE [account_group_name] IN (N'Deposit & Advance', N'Current Assets') ORDER BY CASE WHEN [account_group_name] = N'Deposit & Advance' THEN 0 ELSE 1 END")
            If obj.dt.Rows.Count > 0 Then
                Dim ID As String = obj.dt.Rows(0)(0).ToString()
                obj.execon($"
                        INSERT INTO [account_ledger] ([company],[branch],[parent_group] ,[ledger_name] ,[ledger_name_ar],[recordType],[username],[editeddate],[date],[status] )
                        VALUES ('1','1','{ID}', 'Employee Loan & Advance', N'سلف وقروض الموظفين', 'initial', 1, '{editeddate}', '{curDate}', 1 )")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Seeds voucher types when no 'Purchase Invoice' exists: twenty named types, a Debit Note
    ''' Sales type whose voucher_model is Debit Note's Id, a blanket stamp, then repoints Expenses
    ''' to Payment and adds Opening Balance and Payroll. All of it sits inside the one guard, so a
    ''' database that already has a Purchase Invoice voucher gets none of these steps, including the
    ''' Expenses repoint and the Payroll check.
    ''' </summary>
    Public Sub voucher_type_master_Data_insert()
        Dim editeddate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
        Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
        obj.gettable("SELECT [Id]  FROM [voucher_type_master] where voucher_name ='Purchase Invoice'")
        If obj.dt.Rows.Count = 0 Then
            obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1', 'Purchase Invoice', N'فاتورة المشتريات')")
            obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1', 'Sales Invoice', N'فاتورة المبيعات')")
            obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1', 'Credit Note', N'مرتجع مبيعات')")
            obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1', 'Debit Note', N'مرتجع المشتريات')")
            obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1', 'Contra', N'تحويل المال')")
            obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1', 'Journal', N'سند قيد')")
            obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1', 'Payment', N'سند صرف')")
            obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1', 'Receipt', N'سند قبض')")
            ' Expenses is the only one of the twenty given a voucher_model at insert; the block
            ' after the stamp replaces that value with Payment's Id.
            obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_model],[voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1','7', 'Expenses', N'نفقات')")
            obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1', 'Contract', N'عقد')")
            obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1', 'Damage', N'التالف')")
            obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1', 'Delivery Challan', N'سند التسليم')")
            obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1', 'Quotation', N'عرض سعر')")
            obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1', 'Goods Receive', N'البضائع المستلمة')")
            obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1', 'Goods Transfer', N'البضائع المرسلة')")
            obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1', 'Opening Stock', N'افتتاح المخزون')")
            obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1', 'Purchase Order', N'طلبات الشراء')")
            obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1', 'Sales Order', N'طلب المبيعات')")
            obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1', 'Stock Adjustment', N'تعديل المخزون')")
            obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1', 'Store Transfer', N'تحويل البضائع الى المستودعات')")
            ' Debit Note Sales takes Debit Note's Id as its voucher_model, so it has to be
            ' inserted after Debit Note.
            obj.gettable("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'Debit Note'")
            If obj.dt.Rows.Count > 0 Then
                Dim ID As String = obj.dt.Rows(0)(0).ToString()
                obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_model],[voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1','{ID}', 'Debit Note Sales', N'مبيعات سندات الخصم')")
            End If
            obj.cmd.Parameters.Clear()

            obj.cmd.Parameters.AddWithValue("@recordType", "initial")
            obj.cmd.Parameters.AddWithValue("@username", "1")
            obj.cmd.Parameters.AddWithValue("@editeddate", editeddate)
            obj.cmd.Parameters.AddWithValue("@date", curDate)

            ' Stamps every voucher type row, setting voucher_no_start to 0 and status to 1;
            ' Opening Balance and Payroll are inserted after this runs, so their own inserts carry
            ' those values.
            obj.execon($"update [voucher_type_master]  set 
                [voucher_no_start]=0
            ,[recordType]=@recordType
             ,[username]=@username
               ,[editeddate]=@editeddate
               , [date] = @date
                , [status] = 1
            ")
            obj.gettable("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'Expenses'")
            ' On a fresh seed Expenses was inserted above, so this branch runs; the Else insert
            ' applies only when no Expenses row is found at this point.
            If obj.dt.Rows.Count > 0 Then
                ' Update existing Expenses voucher's voucher_model to match Payment Id dynamically
                Dim paymentVoucherModelId As String = ""
                obj.gettable("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'Payment'")
                If obj.dt.Rows.Count > 0 Then
                    paymentVoucherModelId = obj.dt.Rows(0)(0).ToString()
                End If

                ' Matched by voucher_name alone, so every row named Expenses gets Payment's Id as
                ' its voucher_model.
                obj.execon($"UPDATE [voucher_type_master] SET [voucher_model] = '{paymentVoucherModelId}' WHERE [voucher_name] = 'Expenses'")
            Else
                obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_model],[voucher_no_start] ,[recordType] ,[username] ,[editeddate] ,[date] ,[status], [voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1','7','0','initial','1', '{editeddate}', '{curDate}','1', 'Expenses', N'نفقات')")
            End If

            obj.gettable("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'Opening Balance'")
            ' The Then branch is empty on purpose in effect: an existing Opening Balance row is
            ' left exactly as it is.
            If obj.dt.Rows.Count > 0 Then
            Else
                obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_no_start] ,[recordType] ,[username] ,[editeddate] ,[date] ,[status], [voucher_name] ,[voucher_name_ar] )
                        VALUES ('1','1','0','initial','1', '{editeddate}', '{curDate}','1', 'Opening Balance', N'الرصيد الافتتاحي')")
            End If

            ' Either the English or the Arabic name counts as present, so a row stored under
            ' either one blocks a second Payroll insert.
            obj.gettable("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'Payroll' OR [voucher_name] = N'رواتب'")
            If obj.dt.Rows.Count = 0 Then
                Dim paymentVoucherModelId As String = ""
                obj.gettable("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'Payment'")
                If obj.dt.Rows.Count > 0 Then
                    paymentVoucherModelId = obj.dt.Rows(0)(0).ToString()
                End If
                ' Payroll reuses Payment's Id as voucher_model, as Expenses does, and is the only
                ' type seeded with a voucher_prefix, PAY-.
                obj.execon($"
                        INSERT INTO [voucher_type_master] ([company],[branch],[voucher_model],[voucher_prefix],[voucher_no_start],[recordType],[username],[editeddate],[date],[status],[voucher_name],[voucher_name_ar])
                        VALUES ('1','1','{paymentVoucherModelId}','PAY-','0','initial','1','{editeddate}','{curDate}','1','Payroll',N'رواتب')")
            End If
        End If
    End Sub
    ''' <summary>
    ''' The insert has no column list, so its two values must line up with CountryMaster's own
    ''' column order; Saudi Arabia is also the Country text the settings row uses.
    ''' </summary>
    Public Sub country_Data_insert()
        obj.gettable("SELECT [Id]  FROM [dbo].[CountryMaster] where country ='Saudi Arabia'")
        If obj.dt.Rows.Count = 0 Then
            obj.execon($"INSERT INTO [CountryMaster]    VALUES  ('Saudi Arabia', N'المملكة العربية السعودية')")
        End If
    End Sub
    ''' <summary>
    ''' Adds thirteen regions when Riyadh is absent; each insert gives five values with no column
    ''' list, so they depend on stateMaster's column order.
    ''' </summary>
    Public Sub state_Data_insert()
        obj.gettable("SELECT [Id]  FROM [dbo].[stateMaster] where stateName ='Riyadh'")
        If obj.dt.Rows.Count = 0 Then
            obj.execon($"INSERT INTO [stateMaster]    VALUES  ('Riyadh',N'الرياض', '', 1,1)")
            obj.execon($"INSERT INTO [stateMaster]    VALUES  ('Makkah',N'مكة المكرمة','', 1,1)")
            obj.execon($"INSERT INTO [stateMaster]    VALUES  ('Al-Madinah',N'المدينة المنورة','',1,1)")
            obj.execon($"INSERT INTO [stateMaster]    VALUES  ('Al-Qaseem',N'منطقة القصيم','',1,1)")
            obj.execon($"INSERT INTO [stateMaster]    VALUES  ('Eastern Region',N'المنطقة الشرقية','', 1,1)")
            obj.execon($"INSERT INTO [stateMaster]    VALUES  ('Aseer',N'منطقة عسير','', 1,1)")
            obj.execon($"INSERT INTO [stateMaster]    VALUES  ('Tabouk',N'منطقة تبوك', '',1,1)")
            obj.execon($"INSERT INTO [stateMaster]    VALUES  ('Hayel',N'منطقة حائل', '',1,1)")
            obj.execon($"INSERT INTO [stateMaster]    VALUES  ('Northern Border',N'منطقة الحدود الشمالية','', 1,1)")
            obj.execon($"INSERT INTO [stateMaster]    VALUES  ('Jazan',N'منطقة جازان','', 1,1)")
            obj.execon($"INSERT INTO [stateMaster]    VALUES  ('Najran',N'منطقة نجران','', 1,1)")
            obj.execon($"INSERT INTO [stateMaster]    VALUES  ('Al-Jouf',N'منطقة الجوف', '',1,1)")
            obj.execon($"INSERT INTO [stateMaster]    VALUES  ('Al-Baha',N'منطقة الباحة','',1,1)")
        End If
    End Sub
    ''' <summary>
    ''' Adds the calendar year of the run as the current financial year when no row has current_year
    ''' = '1'. Example: any run during a given year writes start as that year's first of January and
    ''' end as its thirty-first of December, both in yyyy-MM-dd, while entrydate and edit_date take
    ''' the full timestamp from FormatDbDateTime.
    ''' </summary>
    Public Sub FinancialYear_Data_insert()
        obj.gettable("SELECT [Id]  FROM [dbo].[FinancialYear] where current_year ='1'")
        If obj.dt.Rows.Count = 0 Then

            Dim start_date As String
            Dim end_date As String
            Dim entrydate As String

            Dim currentYear As DateTime = DateTime.Now
            Dim firstDayOfYear As New DateTime(currentYear.Year, 1, 1)
            start_date = firstDayOfYear.ToString("yyyy-MM-dd")

            currentYear = DateTime.Now
            Dim lastDayOfYear As New DateTime(currentYear.Year, 12, 31)
            end_date = lastDayOfYear.ToString("yyyy-MM-dd")

            entrydate = ClassFormControls.FormatDbDateTime(DateTime.Now)
            obj.execon($"
                INSERT INTO [FinancialYear] 
                ( [company] ,[branch] ,[start_date] ,[end_date],[entrydate],[edit_date] ,[username] ,[current_year])
                VALUES ('1', '1','{start_date}', '{end_date}','{entrydate}','{entrydate}',1,1)
            ")
        End If
    End Sub
    ''' <summary>
    ''' When voucherSettings is empty, writes one row per voucher type for eleven types found by
    ''' name: Sales Invoice and Credit Note search products with 'TextBox', the other nine with
    ''' 'FullTextBox'. voucher_type starts as "0" and is overwritten only when a lookup finds a row,
    ''' so a type missing from voucher_type_master reuses the Id from the previous successful
    ''' lookup.
    ''' </summary>
    Public Sub voucherSettings_Data_insert()
        obj.gettable("SELECT [Id]  FROM [dbo].[voucherSettings]")
        If obj.dt.Rows.Count = 0 Then
            Dim voucher_type As String = 0
            obj.gettable("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'Sales Invoice'")
            If obj.dt.Rows.Count > 0 Then
                voucher_type = obj.dt.Rows(0)(0).ToString()
            End If
            ' The Id is spliced in unquoted, so it lands as a numeric literal in the VALUES list.
            obj.execon($" INSERT INTO [voucherSettings] (
        [company] ,[branch] ,[voucherType] ,[productSearchBy]  ,[username]
        )
        values(
        1,1,{voucher_type},'TextBox',1
        ) ")

            obj.gettable("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'Credit Note'")
            If obj.dt.Rows.Count > 0 Then
                voucher_type = obj.dt.Rows(0)(0).ToString()
            End If
            obj.execon($" INSERT INTO [voucherSettings] (
        [company] ,[branch] ,[voucherType] ,[productSearchBy]   ,[username]
        )
        values(
        1,1,{voucher_type},'TextBox',1
        ) ")

            obj.gettable("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'Purchase Invoice'")
            If obj.dt.Rows.Count > 0 Then
                voucher_type = obj.dt.Rows(0)(0).ToString()
            End If
            obj.execon($" INSERT INTO [voucherSettings] (
        [company] ,[branch] ,[voucherType] ,[productSearchBy]    ,[username]
        )
        values(
        1,1,{voucher_type},'FullTextBox',1
        ) ")

            obj.gettable("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'Debit Note'")
            If obj.dt.Rows.Count > 0 Then
                voucher_type = obj.dt.Rows(0)(0).ToString()
            End If
            obj.execon($" INSERT INTO [voucherSettings] (
        [company] ,[branch] ,[voucherType] ,[productSearchBy]   ,[username]
        )
        values(
        1,1,{voucher_type},'FullTextBox',1
        ) ")

            obj.gettable("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'Purchase Order'")
            If obj.dt.Rows.Count > 0 Then
                voucher_type = obj.dt.Rows(0)(0).ToString()
            End If
            obj.execon($" INSERT INTO [voucherSettings] (
        [company] ,[branch] ,[voucherType] ,[productSearchBy]    ,[username]
        )
        values(
        1,1,{voucher_type},'FullTextBox',1
        ) ")

            obj.gettable("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'Sales Order'")
            If obj.dt.Rows.Count > 0 Then
                voucher_type = obj.dt.Rows(0)(0).ToString()
            End If
            obj.execon($" INSERT INTO [voucherSettings] (
        [company] ,[branch] ,[voucherType] ,[productSearchBy]   ,[username]
        )
        values(
        1,1,{voucher_type},'FullTextBox',1
        ) ")

            obj.gettable("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'Delivery Challan'")
            If obj.dt.Rows.Count > 0 Then
                voucher_type = obj.dt.Rows(0)(0).ToString()
            End If
            obj.execon($" INSERT INTO [voucherSettings] (
        [company] ,[branch] ,[voucherType] ,[productSearchBy]   ,[username]
        )
        values(
        1,1,{voucher_type},'FullTextBox',1
        ) ")

            obj.gettable("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'Quotation'")
            If obj.dt.Rows.Count > 0 Then
                voucher_type = obj.dt.Rows(0)(0).ToString()
            End If
            obj.execon($" INSERT INTO [voucherSettings] (
        [company] ,[branch] ,[voucherType] ,[productSearchBy]    ,[username]
        )
        values(
        1,1,{voucher_type},'FullTextBox',1
        ) ")

            obj.gettable("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'Opening Stock'")
            If obj.dt.Rows.Count > 0 Then
                voucher_type = obj.dt.Rows(0)(0).ToString()
            End If
            obj.execon($" INSERT INTO [voucherSettings] (
        [company] ,[branch] ,[voucherType] ,[productSearchBy]    ,[username]
        )
        values(
        1,1,{voucher_type},'FullTextBox',1
        ) ")

            obj.gettable("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'Damage'")
            If obj.dt.Rows.Count > 0 Then
                voucher_type = obj.dt.Rows(0)(0).ToString()
            End If
            obj.execon($" INSERT INTO [voucherSettings] (
        [company] ,[branch] ,[voucherType] ,[productSearchBy]    ,[username]
        )
        values(
        1,1,{voucher_type},'FullTextBox',1
        ) ")

            obj.gettable("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = N'Contract'")
            If obj.dt.Rows.Count > 0 Then
                voucher_type = obj.dt.Rows(0)(0).ToString()
            End If
            obj.execon($" INSERT INTO [voucherSettings] (
        [company] ,[branch] ,[voucherType] ,[productSearchBy]   ,[username]
        )
        values(
        1,1,{voucher_type},'FullTextBox',1
        ) ")

            ' Drops logoInInvoice only while INFORMATION_SCHEMA still lists it. The ALTER runs on
            ' obj_new over objCon rather than through obj, and any error it raises is swallowed by
            ' the empty Catch. It sits inside the empty-table guard, so a database whose
            ' voucherSettings already has rows never reaches it.
            obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'voucherSettings' and COLUMN_NAME ='logoInInvoice'")
            If obj.dt.Rows.Count > 0 Then
                strSQL = "ALTER TABLE voucherSettings DROP COLUMN logoInInvoice;"
                obj_new.CommandText = strSQL
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    '=========================================================================================================================================
    Public Sub branchLicense_Data_insert()
        ' Creates a ten-day starting license when branchLicense is empty: start is today and end
        ' is today plus 10 days, both as yyyy-MM-dd. Example: a run on the 25th of a 30-day month
        ' ends on the 5th of the next month. license stores what ClassLicenseManager.Encrypt
        ' returns for the end-date string, mb_sl stores GetMotherboardSerial's result, and every
        ' variable value goes in through parameters.
        obj.gettable("SELECT [Id]  FROM [dbo].[branchLicense] ")
        If obj.dt.Rows.Count = 0 Then

            Dim startDate As Date = Date.Today
            Dim endDate As Date = Date.Today.AddDays(CInt(10))
            Dim start_date As String = startDate.ToString("yyyy-MM-dd")
            Dim end_date As String = endDate.ToString("yyyy-MM-dd")
            Dim editDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)

            Dim mb_sl As String = ClassLicenseManager.GetMotherboardSerial()
            Dim encry_info As String = ClassLicenseManager.Encrypt(end_date)

            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@start_date", start_date)
            obj.cmd.Parameters.AddWithValue("@end_date", end_date)
            ' validity is the string "10" and is not derived from the AddDays argument above, so
            ' the two must be changed together.
            obj.cmd.Parameters.AddWithValue("@validity", "10")
            obj.cmd.Parameters.AddWithValue("@license", encry_info)
            obj.cmd.Parameters.AddWithValue("@editDate", editDate)
            obj.cmd.Parameters.AddWithValue("@Date", start_date)
            obj.cmd.Parameters.AddWithValue("@mb_sl", mb_sl)

            ' The placeholders here take the values just added to obj.cmd; branch_name,
            ' company_name, status, username and SoftwareId are literal numbers in the statement.
            obj.execon("
                INSERT INTO [branchLicense] 
                ([start_date], [end_date], [branch_name], [company_name], [status], [validity], [license], [username], [editDate], [Date], [SoftwareId], [mb_sl])
                VALUES 
                (@start_date, @end_date, 1, 1, 1, @validity, @license, 1, @editDate, @Date, 0, @mb_sl)
            ")
        End If


    End Sub


    ''' <summary>
    ''' One row with no column list, so its three values follow the table's column order.
    ''' </summary>
    Public Sub accounts_type_master_Data_insert()
        obj.gettable("SELECT [Id]  FROM [dbo].[accounts_type_master] ")
        If obj.dt.Rows.Count = 0 Then
            obj.execon($"INSERT INTO [accounts_type_master]    VALUES  ('1','Main Accounts',N'الحسابات الرئيسية')")
        End If
    End Sub
    ''' <summary>
    ''' Six label elements for the one default label size, each with English and Arabic positions
    ''' and font sizes. As in several methods below, the date column receives edit_date and
    ''' edit_date receives curDate, both from Now.
    ''' </summary>
    Public Sub barcode_settings_Data_insert()
        obj.gettable("SELECT [fields] FROM [dbo].[barcode_settings]")
        If obj.dt.Rows.Count = 0 Then
            Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            Dim edit_date As String = ClassFormControls.FormatDbDateTime(DateTime.Now)

            obj.execon($"
                INSERT INTO [barcode_settings] 
                ([fields], [english_location], [arabic_location], [english_fonts], [arabic_fonts], [lebel_size], [company], [branch], [date], [edit_date], [username]) 
                VALUES 
                (N'barcode', 1.00, 1.00, 0.00, 0.00, N'25 Hight x 50 Width', 1, 1, '{edit_date}', '{curDate}', 1),
                (N'barcode number', 60.00, 60.00, 7.00, 7.00, N'25 Hight x 50 Width', 1, 1, '{edit_date}', '{curDate}', 1),
                (N'company name', 8.00, 8.00, 7.00, 10.00, N'25 Hight x 50 Width', 1, 1, '{edit_date}', '{curDate}', 1),
                (N'Expire_date', 85.00, 85.00, 6.00, 6.00, N'25 Hight x 50 Width', 1, 1, '{edit_date}', '{curDate}', 1),
                (N'price', 18.00, 22.00, 10.00, 10.00, N'25 Hight x 50 Width', 1, 1, '{edit_date}', '{curDate}', 1),
                (N'product name', 73.00, 73.00, 6.00, 9.00, N'25 Hight x 50 Width', 1, 1, '{edit_date}', '{curDate}', 1)
            ")
        End If
    End Sub
    ''' <summary>
    ''' Barcode numbering starts at 1000, and the two date columns take fixed literals instead of
    ''' the run time.
    ''' </summary>
    Public Sub barcodeNumberSettings_Data_insert()
        obj.gettable("SELECT [barcodeNumberStart] FROM [dbo].[barcodeNumberSettings]")
        If obj.dt.Rows.Count = 0 Then
            obj.execon("INSERT INTO [barcodeNumberSettings] ([company], [branch], [barcodeAbbreviation], [barcodeNumberStart], [date], [edit_date], [username]) VALUES (1, 1, '', 1000, '1900-01-01', '1900-01-01', 1)")
        End If
    End Sub
    ''' <summary>
    ''' Uses the same country, state and cityName numbers as company_profile_Data_insert; those are
    ''' literals, not looked up from the region tables.
    ''' </summary>
    Public Sub branch_profile_Data_insert()
        obj.gettable("SELECT [Id] FROM [dbo].[branch_profile]")
        If obj.dt.Rows.Count = 0 Then
            obj.execon("INSERT INTO [branch_profile] ([branch_name_EN], [branch_name_AR], [company_name], [General_EN], [General_AR], [country], [state], [cityName]) VALUES (N'Branch 1', N'Branch 1', 1, '', '', 1, 9, 1)")
        End If
    End Sub
    ''' <summary>
    ''' Three button styles; itemGrid sets only width 600 and leaves every other style column NULL.
    ''' </summary>
    Public Sub buttonSize_Data_insert()
        obj.gettable("SELECT [buttonType] FROM [dbo].[buttonSize]")
        If obj.dt.Rows.Count = 0 Then
            Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            Dim edit_date As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            obj.execon($"
                INSERT INTO [buttonSize] 
                ([buttonType], [hieght], [width], [radius], [backcolor], [fontcolor], [font], [fontsize], [font_style], [company], [branch], [date], [edit_date], [username]) 
                VALUES 
                (N'group', 40.00, 105.00, 0.00, N'Black', N'Yellow', N'Arial', N'12', N'Bold', 1, 1, '{edit_date}', '{curDate}', 1),
                (N'item', 90.00, 90.00, 10.00, N'Black', N'Yellow', N'Arial', N'12', N'Bold', 1, 1, '{edit_date}', '{curDate}', 1),
                (N'itemGrid', NULL, 600.00, NULL, NULL, NULL, NULL, NULL, NULL, 1, 1, '{edit_date}', '{curDate}', 1)
            ")
        End If
    End Sub
    ''' <summary>
    ''' A single GENERAL category with an explicit id of 1 and fixed tax id numbers.
    ''' </summary>
    Public Sub Category_master_Data_insert()
        obj.gettable("SELECT [id] FROM [dbo].[Category_master]")
        If obj.dt.Rows.Count = 0 Then
            Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            Dim edit_date As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            obj.execon($"INSERT INTO [Category_master] ([id], [company], [branch], [category_nameEN], [category_nameAR], [vat_cgst_tax_id], [sgst_tax_id], [igst_tax_id], [cess_tax_id], [status], [username], [editeddate], [date]) VALUES (1, 1, 1, N'GENERAL', N'عادة', 3, 1, 1, 1, 1, 1, '{curDate}', '{edit_date}')")
        End If
    End Sub
    ''' <summary>
    ''' City state values are literal numbers rather than lookups into stateMaster, so they rely on
    ''' the Ids stateMaster assigned.
    ''' </summary>
    Public Sub cityMaster_Data_insert()
        obj.gettable("SELECT [ID] FROM [dbo].[cityMaster]")
        If obj.dt.Rows.Count = 0 Then
            obj.execon("
                INSERT INTO [cityMaster] ([cityName], [cityName_ar], [state], [company]) 
                VALUES 
                (N'ARAR', N'عرعر', 9, 1),
                (N'Riyadh', N'الرياض', 1, 1),
                (N'Jeddah', N'جدة', 2, 1),
                (N'Dammam', N'الدمام', 5, 1)
            ")
        End If
    End Sub
    ''' <summary>
    ''' Company row id 1 with blank names and the same region numbers as the branch row.
    ''' </summary>
    Public Sub company_profile_Data_insert()
        obj.gettable("SELECT [id] FROM [dbo].[company_profile]")
        If obj.dt.Rows.Count = 0 Then
            obj.execon("INSERT INTO [company_profile] ([id], [company_name_EN], [company_name_AR], [General_EN], [General_AR], [country], [state], [cityName]) VALUES (1, '', '', '', '', 1, 9, 1)")
        End If
    End Sub
    ''' <summary>
    ''' Records the name of the machine running this pass; because the guard checks for any row, a
    ''' second computer running it later adds nothing.
    ''' </summary>
    Public Sub Computer_settings_Data_insert()
        obj.gettable("SELECT [system_name] FROM [dbo].[Computer_settings]")
        If obj.dt.Rows.Count = 0 Then
            Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            Dim edit_date As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            Dim computer_name As String = Environment.MachineName
            obj.execon($"INSERT INTO [Computer_settings] ([system_name], [Computer_type], [Beep_sound], [Themes], [ColorTheme], [company], [branch], [date], [edit_date], [username]) 
            VALUES 
            ('{computer_name}', N'Desktop', N'No', N'theme1', N'ColorTheme1', 1, 1, '{edit_date}', '{curDate}', 1)")
        End If
    End Sub
    ''' <summary>
    ''' Twenty-six display options, each 'Yes' or 'No'; any existing row blocks the whole batch, so
    ''' an option added to this list never reaches a database that already has some.
    ''' </summary>
    Public Sub coulmn_visible_master_Data_insert()
        obj.gettable("SELECT [column_name] FROM [dbo].[coulmn_visible_master]")
        If obj.dt.Rows.Count = 0 Then
            Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            Dim edit_date As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            obj.execon($"
                INSERT INTO [coulmn_visible_master] ([column_name], [visible_Status], [company], [branch], [date], [edit_date], [username]) 
                VALUES 
                ('Freight Amount', 'No', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Route Wise', 'No', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Discount', 'No', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Item Total', 'Yes', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Auto Refresh', 'Yes', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Number Pad', 'Yes', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Default Walk in client', 'Yes', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Additional Summary Panel', 'Yes', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Tool Bar', 'Yes', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Net Payable Refresh', 'Yes', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Check Client Balance', 'No', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Enter Key Sound', 'Yes', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Barcode 1 Panel', 'No', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Tax % Column', 'No', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Show Purchase Price in item search in Sales', 'No', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Product Last Sales Price For Customer', 'No', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Category', 'No', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Batch No', 'No', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Expiry Date', 'No', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Edited Reports', 'Yes', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Deleted Reports', 'Yes', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Sales Advanced Total', 'No', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Default Paymnet By Card', 'No', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Stock Depend On Opening Stock And Purchases', 'No', 1, 1, '{edit_date}', '{curDate}', 1),
                ('Stock Show in Item Search', 'No', 1, 1, '{edit_date}', '{curDate}', 1),
                ('service charge status', 'No', 1, 1, '{edit_date}', '{curDate}', 1)
            ")
        End If
    End Sub
    ''' <summary>
    ''' One device row for POS with both cash drawer and LED display off.
    ''' </summary>
    Public Sub device_settings_Data_insert()
        obj.gettable("SELECT [system_name] FROM [dbo].[device_settings]")
        If obj.dt.Rows.Count = 0 Then
            obj.execon("INSERT INTO [device_settings] ([system_name], [cash_drawer], [LED_display]) VALUES (N'POS', N'No', N'No')")
        End If
    End Sub

    ''' <summary>
    ''' Runs on every call with no outer guard; each statement guards itself in SQL. It copies
    ''' footer lines from up to three older tables, when they exist, into TermsAndConditions under
    ''' the matching voucher type, one row per source row whose branch has no row for that type yet,
    ''' a NULL branch counting as 1. It then adds a blank ten-line row for each of twelve types
    ''' still lacking any row. Example: if invoice_footer holds only branch 2, Sales Invoice gets
    ''' that row and the default pass adds nothing for Sales Invoice, since its check ignores
    ''' branch.
    ''' </summary>
    Public Sub TermsAndConditions_Data_insert()
        Dim editeddate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
        Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)

        ' Migrate from invoice_footer (old table uses 'branch' column)
        obj.execon("
            IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'invoice_footer')
            BEGIN
                INSERT INTO [dbo].[TermsAndConditions] ([company], [branch], [voucher_type], [line1], [line2], [line3], [line4], [line5], [line6], [line7], [line8], [line9], [line10], [date], [edit_date], [username])
                SELECT 1, ISNULL([branch], 1), 'Sales Invoice', [line1], [line2], [line3], [line4], [line5], [line6], [line7], [line8], [line9], [line10], [date], [edit_date], [username]
                FROM [dbo].[invoice_footer] F
                WHERE NOT EXISTS (SELECT 1 FROM [dbo].[TermsAndConditions] T WHERE T.[voucher_type] = 'Sales Invoice' AND ISNULL(T.[branch], 1) = ISNULL(F.[branch], 1))
            END
        ")

        ' Migrate from footer_quotation
        obj.execon("
            IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'footer_quotation')
            BEGIN
                INSERT INTO [dbo].[TermsAndConditions] ([company], [branch], [voucher_type], [line1], [line2], [line3], [line4], [line5], [line6], [line7], [line8], [line9], [line10], [date], [edit_date], [username])
                SELECT 1, ISNULL([branch], 1), 'Quotation', [line1], [line2], [line3], [line4], [line5], [line6], [line7], [line8], [line9], [line10], [date], [edit_date], [username]
                FROM [dbo].[footer_quotation] F
                WHERE NOT EXISTS (SELECT 1 FROM [dbo].[TermsAndConditions] T WHERE T.[voucher_type] = 'Quotation' AND ISNULL(T.[branch], 1) = ISNULL(F.[branch], 1))
            END
        ")

        ' Migrate from footer_contract
        obj.execon("
            IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'footer_contract')
            BEGIN
                INSERT INTO [dbo].[TermsAndConditions] ([company], [branch], [voucher_type], [line1], [line2], [line3], [line4], [line5], [line6], [line7], [line8], [line9], [line10], [date], [edit_date], [username])
                SELECT 1, ISNULL([branch], 1), 'Contract', [line1], [line2], [line3], [line4], [line5], [line6], [line7], [line8], [line9], [line10], [date], [edit_date], [username]
                FROM [dbo].[footer_contract] F
                WHERE NOT EXISTS (SELECT 1 FROM [dbo].[TermsAndConditions] T WHERE T.[voucher_type] = 'Contract' AND ISNULL(T.[branch], 1) = ISNULL(F.[branch], 1))
            END
        ")

        ' Insert defaults for all other voucher types
        Dim types() As String = {"Sales Invoice", "Quotation", "Contract", "Purchase Invoice", "Credit Note", "Debit Note", "Damage", "Delivery Challan", "Opening Stock", "Purchase Order", "Sales Order", "Debit Note Sales"}
        ' Each type is its own batch with its own IF NOT EXISTS, so a rerun inserts nothing for a
        ' type that already has a row on any branch.
        For Each vType In types
            obj.execon($"
                IF NOT EXISTS (SELECT 1 FROM [dbo].[TermsAndConditions] WHERE [voucher_type] = '{vType}')
                BEGIN
                    INSERT INTO [dbo].[TermsAndConditions] ([company], [branch], [voucher_type], [line1], [line2], [line3], [line4], [line5], [line6], [line7], [line8], [line9], [line10], [date], [edit_date], [username])
                    VALUES (1, 1, '{vType}', '', '', '', '', '', '', '', '', '', '', '{curDate}', '{editeddate}', 1)
                END
            ")
        Next
    End Sub


    ''' <summary>
    ''' Three invoice payment kinds, each with English and Arabic labels.
    ''' </summary>
    Public Sub invoice_type_Data_insert()
        obj.gettable("SELECT [id] FROM [dbo].[invoice_type]")
        If obj.dt.Rows.Count = 0 Then
            obj.execon("
                INSERT INTO [invoice_type] ([invoice_type_EN], [invoice_type_AR]) 
                VALUES 
                (N'Cash', N'نقـــداَ'),
                (N'Credit', N'اجـــل'),
                (N'Partially Paid', N'المدفوعة جزئيا')
            ")
        End If
    End Sub
    ''' <summary>
    ''' Registers 42 print options; each InsertInvoiceField call adds its option for every voucher
    ''' id that lacks it, so new options reach existing databases without a table-wide guard. Only
    ''' Client Format 1 and Header Format 1 default to 'Yes'.
    ''' </summary>
    Public Sub invoicePrintFields_Data_insert()
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'invoicePrintFields'")
        InsertInvoiceField("Amount In Words", "المبلغ بالكلمات", "No")
        InsertInvoiceField("Signature Place", "مكان التوقيع", "No")
        InsertInvoiceField("Bank Details", "تفاصيل البنك", "No")
        InsertInvoiceField("Bank Details With Sign Place", "تفاصيل الحساب المصرفي ومكان التوقيع", "No")
        InsertInvoiceField("Address Details", "تفاصيل العنوان", "No")
        InsertInvoiceField("Discount Column", "عمود الخصم", "No")
        InsertInvoiceField("Tax Column", "عمود الضرائب", "No")
        InsertInvoiceField("Item Print Both Name", "طباعة العنصر كلا الاسمين", "No")
        InsertInvoiceField("Logo in Invoice", "الشعار في الفاتورة", "No")
        InsertInvoiceField("License No", "رقم الرخصة", "No")
        InsertInvoiceField("Mobile No Company", "رقم جوال الشركة", "No")
        InsertInvoiceField("Mobile No Sales Man", "رقم جوال الموظف", "No")
        InsertInvoiceField("Telephone No", "رقم الهاتف", "No")
        InsertInvoiceField("Business Type", "نوع العمل", "No")
        InsertInvoiceField("Country Name", "اسم الدولة", "No")
        InsertInvoiceField("Province Name", "اسم المقاطعة", "No")
        InsertInvoiceField("City Name", "اسم المدينة", "No")
        InsertInvoiceField("District", "حي", "No")
        InsertInvoiceField("Street Name", "اسم الشارع", "No")
        InsertInvoiceField("Additional StreetName", "اسم الشارع الإضافي", "No")
        InsertInvoiceField("Both Header Label", "كلا عنواني التسمية", "No")
        InsertInvoiceField("Warranty Date", "تاريخ الضمان", "No")
        InsertInvoiceField("Item SL No", "رقم SL", "No")
        InsertInvoiceField("Row Line", "خط الصف", "No")
        InsertInvoiceField("Price With Tax", "السعر مع الضريبة", "No")
        InsertInvoiceField("Previous Balance", "الرصيد السابق", "No")
        InsertInvoiceField("Footer On Top", "التذييل في الأعلى", "No")
        InsertInvoiceField("Terms and Conditions 1", "الشروط والأحكام 1", "No")
        InsertInvoiceField("Terms and Conditions 2", "2 الشروط والأحكام", "No")
        InsertInvoiceField("Client Format 1", "تنسيق العميل 1", "Yes")
        InsertInvoiceField("Client Format 2", "تنسيق العميل 2", "No")
        InsertInvoiceField("Client Format 3", "تنسيق العميل 3", "No")
        InsertInvoiceField("Client Format 4", "تنسيق العميل 4", "No")
        InsertInvoiceField("Client Format 5", "تنسيق العميل 5", "No")
        InsertInvoiceField("Client Format 6", "تنسيق العميل 6", "No")
        InsertInvoiceField("Header Format 1", "تنسيق رأس الشركة 1", "Yes")
        InsertInvoiceField("Header Format 2", "تنسيق رأس الشركة 2", "No")
        InsertInvoiceField("Header Format 3", "تنسيق رأس الشركة 3", "No")
        InsertInvoiceField("Header Format 4", "تنسيق رأس الشركة 4", "No")
        InsertInvoiceField("Header Format 5", "تنسيق رأس الشركة 5", "No")
        InsertInvoiceField("Header Format 6", "تنسيق رأس الشركة 6", "No")
        InsertInvoiceField("Header Format With Letterhead", "ترويسة الفاتورة باستخدام النموذج الرسمي للشركة", "No")

    End Sub
    ''' <summary>
    ''' Adds one print option for eleven fixed voucher ids plus the KOT voucher's Id. Each call
    ''' first makes sure a KOT voucher type exists, then reads its Id; if that step throws, the
    ''' Catch leaves the list at the eleven fixed ids and the inserts still run. Per id, the insert
    ''' is skipped when a row with the same fields_en and voucher_name exists. Example: a first call
    ''' where KOT's Id is 24 makes 12 inserts; a repeat call makes none.
    ''' </summary>
    Private Sub InsertInvoiceField(fields_en As String, fields_ar As String, require As String)
        Dim voucherNames As New List(Of Integer) From {1, 2, 3, 4, 10, 11, 12, 13, 16, 17, 18}
        Try
            ' Repeated on all 42 calls from invoicePrintFields_Data_insert; after the first, the
            ' IF NOT EXISTS finds the KOT row and inserts nothing.
            obj.execon("IF NOT EXISTS (SELECT 1 FROM [voucher_type_master] WHERE [voucher_name] = 'KOT' OR [voucher_name_ar] = 'KOT') BEGIN     INSERT INTO [voucher_type_master] ([company],[branch],[voucher_name],[voucher_name_ar],[voucher_no_start],[recordType],[username],[editeddate],[date],[status])     VALUES ('1','1','KOT',N'KOT','0','initial','1',GETDATE(),GETDATE(),'1') END")
            obj.gettable("SELECT [Id] FROM [voucher_type_master] WHERE [voucher_name] = 'KOT' OR [voucher_name_ar] = 'KOT'")
            If obj.dt IsNot Nothing AndAlso obj.dt.Rows.Count > 0 Then
                ' Val turns a non-numeric value into 0, which the > 0 test drops; Contains stops
                ' the KOT Id being added twice when it equals one of the fixed ids.
                Dim kotId As Integer = Val(obj.dt.Rows(0)(0).ToString())
                If kotId > 0 AndAlso Not voucherNames.Contains(kotId) Then
                    voucherNames.Add(kotId)
                End If
            End If
        Catch
        End Try
        ' Each voucher id gets its own batch, so one failing insert stops this loop without
        ' undoing rows already written for earlier ids.
        For Each vid As Integer In voucherNames
            ' Single quotes in both texts are doubled so they stay inside the string literals, and
            ' the Arabic text carries the N prefix so it is stored as Unicode.
            obj.execon("
                IF NOT EXISTS
                (
                    SELECT 1
                    FROM invoicePrintFields
                    WHERE fields_en = '" & fields_en.Replace("'", "''") & "' AND voucher_name = " & vid & "
                )
                BEGIN
                    INSERT INTO [invoicePrintFields] 
                    ([company], [branch], [voucher_name], [fields_en], [fields_ar], [require], [username])  
                    VALUES  
                    (1, 1, " & vid & ", '" & fields_en.Replace("'", "''") & "', N'" & fields_ar.Replace("'", "''") & "', '" & require & "', 1)
                END")
        Next
    End Sub
    ''' <summary>
    ''' Writes the thank-you messages, picking the text by shop type. With recordType "Manually"
    ''' (any letter case) it inserts a row or overwrites the messages on every row. Otherwise it
    ''' inserts when the table is empty and, when not, updates only rows whose recordType is NULL or
    ''' 'initial', so rows saved under another recordType keep their wording. Example: a Coffee Shop
    ''' with the default argument gets 'Enjoy your meal'; a row marked 'Manually' stays unchanged.
    ''' </summary>
    Public Sub InvoiceSettings_Data_insert(Optional ByVal recordType As String = "initial")
        Try
            ' Returns quietly when the table is absent, so the rest of the seeding pass continues.
            obj.gettable("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_NAME = 'InvoiceSettings'")
            If obj.dt Is Nothing OrElse obj.dt.Rows.Count = 0 Then
                Return ' Table doesn't exist, skip insert
            End If

            ' A local variable, so this method reads the shop type from Class_sharedData directly
            ' and leaves the class field of the same name alone.
            Dim shop_type As String = ""
            shop_type = Class_sharedData.Shoptype
            Dim gratitude_message_en As String = "Thank you for shopping with us"
            Dim gratitude_message_ar As String = "شكرا لتسوقكم"

            ' Set default messages based on shop type
            If shop_type = "Restaurant" OrElse shop_type = "Coffee Shop" Then
                gratitude_message_ar = "عافيه عليكم"
                gratitude_message_en = "Enjoy your meal"
            End If

            ' The three parameters serve both SQL branches below; in the default branch the UPDATE
            ' writes the literal 'initial' and only the INSERT uses @recordType.
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@gratitude_message_en", gratitude_message_en)
            obj.cmd.Parameters.AddWithValue("@gratitude_message_ar", gratitude_message_ar)
            obj.cmd.Parameters.AddWithValue("@recordType", recordType)

            ' Handle override case (recordType="Manually")
            If String.Equals(recordType, "Manually", StringComparison.OrdinalIgnoreCase) Then
                ' Insert a record, or overwrite the existing one
                obj.execon("
                    IF NOT EXISTS (SELECT 1 FROM [dbo].[InvoiceSettings])
                    BEGIN
                        INSERT INTO [dbo].[InvoiceSettings] 
                        ([company], [branch], [gratitude_message_en], [gratitude_message_ar], [recordType], [username], [editeddate], [date])
                        VALUES 
                        (1, 1, @gratitude_message_en, @gratitude_message_ar, @recordType, 1, GETDATE(), GETDATE())
                    END
                    ELSE
                    BEGIN
                        UPDATE [dbo].[InvoiceSettings] 
                        SET [gratitude_message_en] = @gratitude_message_en,
                            [gratitude_message_ar] = @gratitude_message_ar,
                            [recordType] = @recordType
                    END")
            Else
                ' Regular app update - only insert if not exists, don't overwrite manually edited data
                obj.execon("
                    IF NOT EXISTS (SELECT 1 FROM [dbo].[InvoiceSettings])
                    BEGIN
                        INSERT INTO [dbo].[InvoiceSettings] 
                        ([company], [branch], [gratitude_message_en], [gratitude_message_ar], [recordType], [username], [editeddate], [date])
                        VALUES 
                        (1, 1, @gratitude_message_en, @gratitude_message_ar, @recordType, 1, GETDATE(), GETDATE())
                    END
                    ELSE
                    BEGIN
                        UPDATE [dbo].[InvoiceSettings] 
                        SET [gratitude_message_en] = @gratitude_message_en,
                            [gratitude_message_ar] = @gratitude_message_ar,
                            [recordType] = 'initial'
                        WHERE [recordType] IS NULL OR [recordType] = 'initial'
                    END")
            End If
        Catch ex As Exception
            ' Handle any errors gracefully - table might not exist yet
        End Try
    End Sub
    ''' <summary>
    ''' Fills invoice_Font_Settings in one SQL batch with default fonts for every company-branch
    ''' pair, voucher id and field name that has no row yet. It returns early when
    ''' INFORMATION_SCHEMA lists no columns for the table, and the empty Catch swallows any error so
    ''' the pass moves on.
    ''' </summary>
    Public Sub invoice_Font_Settings_Data_insert()
        Try
            obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'invoice_Font_Settings'")
            If obj.dt Is Nothing OrElse obj.dt.Rows.Count = 0 Then
                Return
            End If

            ' Fourteen fields, each with font, size, style, fore color and back color; columns 0
            ' to 5 map in that order onto the @defaults table in the SQL below.
            Dim defaultFonts(,) As String = {
                {"Company Name", "Arial", "14", "Bold", "Black", "Transparent"},
                {"Header / Title", "Arial", "12", "Bold", "Black", "Transparent"},
                {"Invoice No", "Arial", "10", "Bold", "Black", "Transparent"},
                {"Date & Time", "Arial", "10", "Regular", "Black", "Transparent"},
                {"Customer Name", "Arial", "10", "Regular", "Black", "Transparent"},
                {"Table / Waiter", "Arial", "10", "Regular", "Black", "Transparent"},
                {"Item Header", "Arial", "10", "Bold", "Black", "Transparent"},
                {"Item Details", "Arial", "10", "Regular", "Black", "Transparent"},
                {"Total Amount", "Arial", "11", "Bold", "Black", "Transparent"},
                {"VAT / Tax", "Arial", "10", "Regular", "Black", "Transparent"},
                {"Net Amount", "Arial", "12", "Bold", "Black", "Transparent"},
                {"Amount In Words", "Arial", "9", "Regular", "Black", "Transparent"},
                {"Footer Note", "Arial", "8", "Regular", "Black", "Transparent"},
                {"Gratitude Message", "Arial", "10", "Regular", "Black", "Transparent"}
            }
            Dim defaultValues As New List(Of String)
            ' Builds one VALUES tuple per row; for the first row this gives (N'Company Name',
            ' N'Arial', 14, N'Bold', N'Black', N'Transparent'), the size left unquoted so it goes
            ' into the INT column as a number.
            For i As Integer = 0 To defaultFonts.GetLength(0) - 1
                defaultValues.Add(String.Format("(N'{0}', N'{1}', {2}, N'{3}', N'{4}', N'{5}')",
                                                defaultFonts(i, 0).Replace("'", "''"),
                                                defaultFonts(i, 1).Replace("'", "''"),
                                                defaultFonts(i, 2),
                                                defaultFonts(i, 3).Replace("'", "''"),
                                                defaultFonts(i, 4).Replace("'", "''"),
                                                defaultFonts(i, 5).Replace("'", "''")))
            Next

            ' @cb takes every company_profile by branch_profile pair when both tables exist, adds
            ' pairs already used in invoice_Font_Settings, and falls back to (1, 1) when still
            ' empty. @vouchers holds NULL, eleven fixed ids and every positive voucher_type_master
            ' Id not already listed. The insert is the product of the three table variables,
            ' filtered by NOT EXISTS, where a NULL voucher_name matches only a NULL vId. Example:
            ' one pair, no Ids beyond the eleven and an empty target give 1 x 12 x 14 = 168 rows;
            ' a rerun gives 0.
            Dim sql As String = "
                DECLARE @cb TABLE ([company] INT, [branch] INT);
                IF OBJECT_ID('company_profile', 'U') IS NOT NULL AND OBJECT_ID('branch_profile', 'U') IS NOT NULL
                BEGIN
                    INSERT INTO @cb ([company], [branch])
                    SELECT c.[Id], b.[Id]
                    FROM [company_profile] c
                    CROSS JOIN [branch_profile] b;
                END
                INSERT INTO @cb ([company], [branch])
                SELECT DISTINCT [company], [branch]
                FROM [invoice_Font_Settings] s
                WHERE s.[company] IS NOT NULL AND s.[branch] IS NOT NULL
                  AND NOT EXISTS (SELECT 1 FROM @cb t WHERE t.[company] = s.[company] AND t.[branch] = s.[branch]);
                IF NOT EXISTS (SELECT 1 FROM @cb)
                    INSERT INTO @cb ([company], [branch]) VALUES (1, 1);

                DECLARE @vouchers TABLE ([vId] INT NULL);
                INSERT INTO @vouchers ([vId]) VALUES (NULL), (1), (2), (3), (4), (10), (11), (12), (13), (16), (17), (18);
                IF OBJECT_ID('voucher_type_master', 'U') IS NOT NULL
                BEGIN
                    INSERT INTO @vouchers ([vId])
                    SELECT DISTINCT [Id]
                    FROM [voucher_type_master] m
                    WHERE m.[Id] > 0 AND NOT EXISTS (SELECT 1 FROM @vouchers v WHERE v.[vId] = m.[Id]);
                END

                DECLARE @defaults TABLE (
                    [field_name] NVARCHAR(100),
                    [font] NVARCHAR(100),
                    [fontSize] INT,
                    [fontStyle] NVARCHAR(50),
                    [fontColor] NVARCHAR(50),
                    [BackColor] NVARCHAR(50)
                );
                INSERT INTO @defaults ([field_name], [font], [fontSize], [fontStyle], [fontColor], [BackColor])
                VALUES " & String.Join(", ", defaultValues) & ";

                INSERT INTO [invoice_Font_Settings]
                    ([company], [branch], [voucher_name], [field_name], [font], [fontSize], [fontStyle], [fontColor], [BackColor], [username], [editeddate], [date])
                SELECT
                    cb.[company], cb.[branch], v.[vId], d.[field_name], d.[font], d.[fontSize], d.[fontStyle], d.[fontColor], d.[BackColor], 1, GETDATE(), GETDATE()
                FROM @cb cb
                CROSS JOIN @vouchers v
                CROSS JOIN @defaults d
                WHERE NOT EXISTS (
                    SELECT 1 FROM [invoice_Font_Settings] e
                    WHERE e.[company] = cb.[company]
                      AND e.[branch] = cb.[branch]
                      AND e.[field_name] = d.[field_name]
                      AND ((e.[voucher_name] IS NULL AND v.[vId] IS NULL) OR e.[voucher_name] = v.[vId])
                );
            "
            ' The whole script goes through execon as one batch, so the table variables exist only
            ' for this call and nothing of them remains afterwards.
            obj.execon(sql)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' One page footer row with three blank lines.
    ''' </summary>
    Public Sub pagefooter_Data_insert()
        obj.gettable("SELECT [id] FROM [dbo].[pagefooter]")
        If obj.dt.Rows.Count = 0 Then
            Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            Dim edit_date As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            obj.execon($"INSERT INTO [pagefooter] ([company], [branch], [pagefooterLine1], [pagefooterLine2], [username], [pagefooterLine3], [date], [edit_date]) VALUES (1, 1, '', '', 1, '', '{edit_date}', '{curDate}')")
        End If
    End Sub
    ''' <summary>
    ''' Adds Cash, Debit Card and Credit payment types when the table is empty, linking the first
    ''' two to ledgers found by name.
    ''' </summary>
    Public Sub payment_type_Data_insert()
        obj.gettable("SELECT [id] FROM [dbo].[payment_type]")
        If obj.dt.Rows.Count = 0 Then
            Dim editeddate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)

            ' Starts as the text NULL and is spliced unquoted, so a missing ledger writes SQL NULL
            ' into ledger_name; the Credit row always gets NULL.
            Dim cashId As String = "NULL"
            obj.gettable("SELECT TOP 1 [Id] FROM [account_ledger] WHERE [ledger_name] = N'Cash A/c'")
            If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
                cashId = obj.dt.Rows(0)(0).ToString()
            End If

            Dim bankId As String = "NULL"
            obj.gettable("SELECT TOP 1 [Id] FROM [account_ledger] WHERE [ledger_name] = N'Bank'")
            If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
                bankId = obj.dt.Rows(0)(0).ToString()
            End If

            obj.execon($"
                INSERT INTO [payment_type] ([company], [branch], [payment_type_name], [ledger_name], [payment_type_name_ar], [recordType], [status], [date], [edit_date], [username]) 
                VALUES 
                (1, 1, N'Cash', {cashId}, N'نقـــداَ', N'initial', 1, '{curDate}', '{editeddate}', 1),
                (1, 1, N'Debit Card', {bankId}, N'بطاقة', N'initial', 1, '{curDate}', '{editeddate}', 1),
                (1, 1, N'Credit', NULL, N'دائن', N'initial', 1, '{curDate}', '{editeddate}', 1)
            ")
        End If
    End Sub
    ''' <summary>
    ''' Eight payment terms; credit_days is 0 for Cash and Due on Receipt and matches the day count
    ''' in the name for the six Net terms.
    ''' </summary>
    Public Sub payment_terms_Data_insert()
        obj.gettable("SELECT [id] FROM [dbo].[payment_terms]")
        If obj.dt.Rows.Count = 0 Then
            Dim editeddate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            obj.execon($"
                INSERT INTO [payment_terms] ([company], [branch], [payment_terms_en], [payment_terms_ar], [credit_days], [recordType], [status], [date], [edit_date], [username]) 
                VALUES 
                (1, 1, N'Cash', N'نقدي', 0, N'initial', 1, '{curDate}', '{editeddate}', 1),
                (1, 1, N'Due on Receipt', N'عند الاستلام', 0, N'initial', 1, '{curDate}', '{editeddate}', 1),
                (1, 1, N'Net 7 Days', N'7 أيام', 7, N'initial', 1, '{curDate}', '{editeddate}', 1),
                (1, 1, N'Net 15 Days', N'15 يوم', 15, N'initial', 1, '{curDate}', '{editeddate}', 1),
                (1, 1, N'Net 30 Days', N'30 يوم', 30, N'initial', 1, '{curDate}', '{editeddate}', 1),
                (1, 1, N'Net 45 Days', N'45 يوم', 45, N'initial', 1, '{curDate}', '{editeddate}', 1),
                (1, 1, N'Net 60 Days', N'60 يوم', 60, N'initial', 1, '{curDate}', '{editeddate}', 1),
                (1, 1, N'Net 90 Days', N'90 يوم', 90, N'initial', 1, '{curDate}', '{editeddate}', 1)
            ")
        End If
    End Sub
    ''' <summary>
    ''' One POS printer row with five printer and format slots; only the first receipt printer and
    ''' the barcode printer are named, and the rest stay blank or NULL.
    ''' </summary>
    Public Sub printer_settings_Data_insert()
        obj.gettable("SELECT [system_name] FROM [dbo].[printer_settings]")
        If obj.dt.Rows.Count = 0 Then
            Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            Dim edit_date As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            obj.execon($"
                INSERT INTO [printer_settings] 
                ([company], [branch], [system_name], [receipt_printer1], [invoice_format1], [receipt_printer2], [invoice_format2], [receipt_printer3], [invoice_format3], [receipt_printer4], [invoice_format4], [receipt_printer5], [invoice_format5], [barcode_printer], [barcode_format], [aditional_Printer], [aditional_Printer_invoice_format], [Printer_type], [printing_copy], [Printing_mode], [default_print_mode], [date], [edit_date], [username]) 
                VALUES 
                (1, 1, N'POS', N'POS-80C', '', '', '', '', '', '', '', '', '', N'OneNote', NULL, '', NULL, N'Receipt 80mm', N'1', '', N'On', '{edit_date}', '{curDate}', 1)
            ")
        End If
    End Sub
    ''' <summary>
    ''' Single line-cutoff preference, the same text in both languages.
    ''' </summary>
    Public Sub printing_preferances_Data_insert()
        obj.gettable("SELECT [linecutoff_en] FROM [dbo].[printing_preferances]")
        If obj.dt.Rows.Count = 0 Then
            Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            Dim edit_date As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            obj.execon($"INSERT INTO [printing_preferances] ([linecutoff_en], [linecutoff_ar], [company], [branch], [date], [edit_date], [username]) VALUES (N'Single Line', N'Single Line', 1, 1, '{edit_date}', '{curDate}', 1)")
        End If
    End Sub
    ''' <summary>
    ''' A single promotions row at 0 percent.
    ''' </summary>
    Public Sub promotions_Data_insert()
        obj.gettable("SELECT [promotions_percentage] FROM [dbo].[promotions]")
        If obj.dt.Rows.Count = 0 Then
            obj.execon("INSERT INTO [promotions] ([promotions_percentage]) VALUES (0)")
        End If
    End Sub
    ''' <summary>
    ''' Twelve feature switches; only expire_date_printing and quotation are enabled.
    ''' </summary>
    Public Sub screen_license_Data_insert()
        obj.gettable("SELECT [screen_name] FROM [dbo].[screen_license]")
        If obj.dt.Rows.Count = 0 Then
            obj.execon("
                INSERT INTO [screen_license] ([screen_name], [license]) 
                VALUES 
                (N'aditional_search', 0),
                (N'avg_price_in_purchase_inv', 0),
                (N'expire_check', 0),
                (N'expire_date_printing', 1),
                (N'item_image', 0),
                (N'late_billing', 0),
                (N'min_sell_price_alert', 0),
                (N'multi_accounts', 0),
                (N'multi_warehouse', 0),
                (N'profit_taking', 0),
                (N'Project_item', 0),
                (N'quotation', 1)
            ")
        End If
    End Sub
    ''' <summary>
    ''' On an empty table, writes permissions for every screen in three groups; on a table with
    ''' rows, only adds Payment Terms and Dashboard when no row for that screen exists in any group.
    ''' </summary>
    Public Sub security_master_Data_insert()
        obj.gettable("SELECT [screen_name] FROM [dbo].[security_master]")
        If obj.dt.Rows.Count = 0 Then
            Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            Dim edit_date As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            Dim screens() As String = {
            "Supplier Master", "Warehouse Master", "Branch Master", "Discount Master", "User Master",
            "Security Master", "Location Master", "Route Master", "Settings", "Daybook", "Vat Status",
            "Cash And Bank", "Payroll", "Nature of Account", "Account Group", "Ledger Account", "Company Profile",
            "Zatca Invoice Upload", "Financial Report", "Sales Report", "Purchase Report", "Master", "Utilities",
            "Stock Status", "Tax", "Reports", "Windows", "Purchase Invoice", "Debit Note", "Sales Invoice",
            "Sales Invoice POS", "Credit Note POS", "Credit Note", "Opening Stock", "Damage", "Purchase Order",
            "Sales Order", "Quotation", "Delivery Challan", "Contract", "Payment", "Receipt", "Contra",
            "Journal", "Goods Transfer", "Transaction History", "Stock Adjustment", "Date Closing",
            "Barcode Merge", "Accounts Lock", "Product Location Finder", "Product Master", "Category Master",
            "Unit Master", "Customer Master", "Tools", "Expenses", "Base Unit Change", "State Master",
            "City Master", "Payment Type", "Payment Terms", "Duty Schedule", "Price Check", "Dashboard"
        }

            ' Three rows per screen: Administrator always gets Full Permission; Standard gets
            ' Read, except Modify for Sales Invoice and Full Permission for Dashboard; Local gets
            ' Deny, except Full Permission for Sales Invoice. With 65 screens that makes 195 rows.
            For Each screen In screens
                obj.execon($"INSERT INTO [security_master] ([screen_name], [permision], [group_name], [company], [branch], [date], [edit_date], [username]) VALUES (N'{screen.Replace("'", "''")}', N'Full Permission', N'Administrator', 1, 1, '{edit_date}', '{curDate}', 1)")
                Dim permission As String = "Read"
                If screen = "Sales Invoice" Then
                    permission = "Modify"
                ElseIf screen = "Dashboard" Then
                    permission = "Full Permission"
                End If

                obj.execon($"INSERT INTO [security_master] ([screen_name], [permision], [group_name], [company], [branch], [date], [edit_date], [username]) VALUES (N'{screen.Replace("'", "''")}', N'{permission}', N'Standard', 1, 1, '{edit_date}', '{curDate}', 1)")
                ' Sales Invoice is the one screen where Local is granted more than Standard.
                Dim deny_perm As String = "Deny"
                If screen = "Sales Invoice" Then
                    deny_perm = "Full Permission"
                End If
                obj.execon($"INSERT INTO [security_master] ([screen_name], [permision], [group_name], [company], [branch], [date], [edit_date], [username]) VALUES (N'{screen.Replace("'", "''")}', N'{deny_perm}', N'Local', 1, 1, '{edit_date}', '{curDate}', 1)")
            Next
        Else
            ' Add screens missing from existing databases
            obj.gettable("SELECT [screen_name] FROM [dbo].[security_master] WHERE [screen_name] = 'Payment Terms'")
            ' Gives Payment Terms the same three rows the fresh seed would, and is skipped when
            ' that screen has a row in any group.
            If obj.dt.Rows.Count = 0 Then
                Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
                Dim edit_date As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
                obj.execon($"INSERT INTO [security_master] ([screen_name], [permision], [group_name], [company], [branch], [date], [edit_date], [username]) VALUES (N'Payment Terms', N'Full Permission', N'Administrator', 1, 1, '{edit_date}', '{curDate}', 1)")
                obj.execon($"INSERT INTO [security_master] ([screen_name], [permision], [group_name], [company], [branch], [date], [edit_date], [username]) VALUES (N'Payment Terms', N'Read', N'Standard', 1, 1, '{edit_date}', '{curDate}', 1)")
                obj.execon($"INSERT INTO [security_master] ([screen_name], [permision], [group_name], [company], [branch], [date], [edit_date], [username]) VALUES (N'Payment Terms', N'Deny', N'Local', 1, 1, '{edit_date}', '{curDate}', 1)")
            End If

            ' Checked separately from Payment Terms, so either screen can be added without the
            ' other.
            obj.gettable("SELECT [screen_name] FROM [dbo].[security_master] WHERE [screen_name] = 'Dashboard'")
            If obj.dt.Rows.Count = 0 Then
                Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
                Dim edit_date As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
                ' The Dashboard rows added here match the fresh seed: Full Permission for
                ' Administrator and Standard, Deny for Local.
                obj.execon($"INSERT INTO [security_master] ([screen_name], [permision], [group_name], [company], [branch], [date], [edit_date], [username]) VALUES (N'Dashboard', N'Full Permission', N'Administrator', 1, 1, '{edit_date}', '{curDate}', 1)")
                obj.execon($"INSERT INTO [security_master] ([screen_name], [permision], [group_name], [company], [branch], [date], [edit_date], [username]) VALUES (N'Dashboard', N'Full Permission', N'Standard', 1, 1, '{edit_date}', '{curDate}', 1)")
                obj.execon($"INSERT INTO [security_master] ([screen_name], [permision], [group_name], [company], [branch], [date], [edit_date], [username]) VALUES (N'Dashboard', N'Deny', N'Local', 1, 1, '{edit_date}', '{curDate}', 1)")
            End If
        End If
    End Sub
    ''' <summary>
    ''' One general settings row; the column list and VALUES list are matched by position, so a new
    ''' column needs its value at the same position. default_Tax_percentage uses the same text as a
    ''' tax_master row name, and Country the same text as the CountryMaster row.
    ''' </summary>
    Public Sub settings_Data_insert()
        obj.gettable("SELECT [closing_month] FROM [dbo].[settings]")
        If obj.dt.Rows.Count = 0 Then
            Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            Dim edit_date As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            obj.execon($"
                INSERT INTO [settings] 
                ([closing_month], [sales_date_system_date], [purchase_date_system_date], [daily_closing_date], [username], [shop_type], [Vat_apply_type], [exipre_calc_duration], [alert_appear], [language], [Weighing_Machine], [Weighing_Read_type], [Auto_batch_no], [Cloud_database], [accounts_lock_date], [server_name], [Stock_keeping], [multi_branch], [avg_cost_price], [multi_accounts], [Min_qty_alert], [sales_return_duration], [Opening_date], [Stock_display], [edit_all_inv], [VPN_IP], [stock_taking], [default_Tax_percentage], [default_purch_inv_type], [Country], [Rounding_off], [company_name_length], [company_name_Language], [Clients_data], [default_price_type], [save_button_type], [accounts_type], [accounts_keeping_status], [product_printing], [sales_temp_table], [windows_display_language], [promotions], [default_decimal_point], [company], [branch], [date], [edit_date]) 
                VALUES 
                (12, 1, 1, '2018-02-01 15:49:00', N'admin', N'Super Market', N'Item', 150, N'No', N'English', N'No', N'Weight', N'No', N'No', '2017-08-29 10:14:00', N'POS', N'No', N'No', N'by_Purchase_qty', N'No', N'No', 0, '2024-09-20', N'All', N'Yes', NULL, N'None', N'Tax 15 %', N'Cash', N'Saudi Arabia', N'None', N'31', N'English', N'Seperate', N'inclusive', N'seperate', N'Simple', N'No', N'Both', N'No', N'English', 0, 2, 1, 1, '{edit_date}', '{curDate}')
            ")
        End If
    End Sub
    ''' <summary>
    ''' Explicit ids 1 and 3 for the two tax rates; their names are the text other seeded rows refer
    ''' to.
    ''' </summary>
    Public Sub tax_master_Data_insert()
        obj.gettable("SELECT [id] FROM [dbo].[tax_master]")
        If obj.dt.Rows.Count = 0 Then
            Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            Dim edit_date As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            obj.execon($"
                INSERT INTO [tax_master] ([id], [company], [branch], [tax_name], [tax_percentage], [taxCategoryCode], [status], [username], [editeddate], [date]) 
                VALUES 
                (1, 1, 1, N'Tax 0 %', 0.00, N'O', 1, 1, '{curDate}', '{edit_date}'),
                (3, 1, 1, N'Tax 15 %', 15.00, N'S', 1, 1, '{curDate}', '{edit_date}')
            ")
        End If
    End Sub
    ''' <summary>
    ''' Token numbering starts at 0 with a fixed date value; only edit_date takes the run time.
    ''' </summary>
    Public Sub token_master_Data_insert()
        obj.gettable("SELECT [token_no] FROM [dbo].[token_master]")
        If obj.dt.Rows.Count = 0 Then
            Dim edit_date As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            obj.execon($"INSERT INTO [token_master] ([token_no], [date], [default_token_no], [company], [branch], [edit_date], [username]) VALUES (0, '2025-06-23 00:00:00', 0, 1, 1, '{edit_date}', 1)")
        End If
    End Sub
    ''' <summary>
    ''' Two units with explicit ids 1 and 2, each with the same Arabic name in both name columns.
    ''' </summary>
    Public Sub unit_master_Data_insert()
        obj.gettable("SELECT [id] FROM [dbo].[unit_master]")
        If obj.dt.Rows.Count = 0 Then
            Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            Dim edit_date As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            obj.execon($"
                INSERT INTO [unit_master] ([id], [company], [branch], [Unit_name_EN], [Unit_name_AR], [status], [date], [edit_date], [username]) 
                VALUES 
                (1, 1, 1, N'حبة', N'حبة', 1, '{edit_date}', '{curDate}', 1),
                (2, 1, 1, N'كرتون', N'كرتون', 1, '{edit_date}', '{curDate}', 1)
            ")
        End If
    End Sub
    ''' <summary>
    ''' Creates user 1, admin, in the Administrator group that security_master_Data_insert grants
    ''' Full Permission on every seeded screen, with warehouse 1, the ID
    ''' warehouse_master_Data_insert gives its single row.
    ''' </summary>
    Public Sub user_master_Data_insert()
        obj.gettable("SELECT [userID] FROM [dbo].[user_master]")
        If obj.dt.Rows.Count = 0 Then
            Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            Dim edit_date As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            obj.execon($"INSERT INTO [user_master] ([userID], [Username], [Password], [group_name], [status], [warehouse], [image], [user_type], [company], [branch], [date], [edit_date], [mobileNo], [email]) VALUES (1, N'admin', '', N'Administrator', N'Yes', 1, NULL, N'1', 1, 1, '{edit_date}', '{curDate}', N'', N'')")
        End If
    End Sub
    ''' <summary>
    ''' One warehouse with explicit ID 1, blank location and zero phone numbers.
    ''' </summary>
    Public Sub warehouse_master_Data_insert()
        obj.gettable("SELECT [ID] FROM [dbo].[warehouse_master]")
        If obj.dt.Rows.Count = 0 Then
            Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            Dim edit_date As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            obj.execon($"INSERT INTO [warehouse_master] ([ID], [warehouseEN], [warehouseAR], [location], [telno], [mobilno], [status], [company], [branch], [date], [edit_date], [username]) VALUES (1, N'shop', N'محل', '', 0, 0, 1, 1, 1, '{edit_date}', '{curDate}', 1)")
        End If
    End Sub
    ''' <summary>
    ''' One work schedule covering the full day, from 00:00:00 to 23:59:59.
    ''' </summary>
    Public Sub work_schedule_Data_insert()
        obj.gettable("SELECT [duty_start] FROM [dbo].[work_schedule]")
        If obj.dt.Rows.Count = 0 Then
            Dim curDate As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            Dim edit_date As String = ClassFormControls.FormatDbDateTime(DateTime.Now)
            obj.execon($"INSERT INTO [work_schedule] ([duty_start], [duty_end], [company], [branch], [date], [edit_date], [username]) VALUES (N'00:00:00', N'23:59:59', 1, 1, '{edit_date}', '{curDate}', 1)")
        End If
    End Sub

End Class
