Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.Globalization
Imports System.Threading
Imports System.Net.Sockets
Imports System.Web
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Data.OleDb
Imports System.IO


''' <summary>
''' Authenticates a user against SQL Server or PostgreSQL, whichever the shared default_Db_server
''' and selected_Db_server values select. login_Load prepares the form's appearance and the username
''' box. SignIn checks the credentials and fills the shared session values: Username, UserId,
''' company_id, branch_id and company_country. It then opens the main form chosen by shop type and
''' theme, and hides this one.
''' </summary>
Public Class login

    ' BCrypt native API declarations for PBKDF2 verification
    <DllImport("bcrypt.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Private Shared Function BCryptOpenAlgorithmProvider(ByRef phAlgorithm As IntPtr,
                                                        pszAlgId As String,
                                                        pszImplementation As String,
                                                        dwFlags As UInteger) As Integer
    End Function

    ''' <summary>
    ''' Releases a handle returned by BCryptOpenAlgorithmProvider; VerifyDjangoPBKDF2Password calls
    ''' it straight after derivation, whatever the derivation status was.
    ''' </summary>
    <DllImport("bcrypt.dll", SetLastError:=True)>
    Private Shared Function BCryptCloseAlgorithmProvider(hAlgorithm As IntPtr, dwFlags As UInteger) As Integer
    End Function

    ''' <summary>
    ''' Writes cbDerivedKey bytes into pbDerivedKey using the HMAC provider hPrf as the pseudorandom
    ''' function; a return value of 0 means success.
    ''' </summary>
    <DllImport("bcrypt.dll", SetLastError:=True)>
    Private Shared Function BCryptDeriveKeyPBKDF2(hPrf As IntPtr,
                                                  pbPassword As Byte(),
                                                  cbPassword As Integer,
                                                  pbSalt As Byte(),
                                                  cbSalt As Integer,
                                                  cIterations As ULong,
                                                  pbDerivedKey As Byte(),
                                                  cbDerivedKey As Integer,
                                                  dwFlags As UInteger) As Integer
    End Function
    ''' <summary>
    ''' Opening the SHA256 provider with this flag makes it an HMAC provider, which
    ''' BCryptDeriveKeyPBKDF2 requires for hPrf.
    ''' </summary>
    Const BCRYPT_ALG_HANDLE_HMAC_FLAG As UInteger = &H8

    ' Password verification is expensive - cache successful results with a static dictionary
    Private Shared ReadOnly _passwordVerificationCache As New Concurrent.ConcurrentDictionary(Of String, Boolean)()
    ''' <summary>
    ''' Set in login_Load to obj_sqlExpress or obj_postgres. Because it is typed Object, gettable,
    ''' dt and cmd are bound late, so both connection classes must expose those members.
    ''' </summary>
    Dim obj As Object
    Dim obj_sqlExpress As New Class1
    Dim obj_postgres As New Class_postgresqlConnection
    ''' <summary>
    ''' Used in SignIn on the SQL Server path to run the duty-shift check when a shiftSchedule table
    ''' exists.
    ''' </summary>
    Dim duty As New Class_dutyshift
    ''' <summary>
    ''' Holds the on-screen keyboard process so keyboardBtn_Click starts a new one only when none is
    ''' running.
    ''' </summary>
    Dim oskProcess As System.Diagnostics.Process
    ''' <summary>
    ''' When the license manager reports the "loginScreen" check as expired, the username box is
    ''' disabled and the register button appears, leaving Registration as the way forward.
    ''' </summary>
    Private Sub registration_data()

        Dim check As Boolean
        Dim myobj As New ClassLicenseManager
        check = myobj.CheckExpired("loginScreen")
        If check = True Then
            usernametxt1.Enabled = False
            register_btn.Visible = True
        Else
        End If
    End Sub

    ''' <summary>
    ''' Reads the baseboard serial number through late-bound WMI; on any error it shows the message
    ''' and returns an empty string.
    ''' </summary>
    Public Function GetMotherBoardSerialNumber() As String
        Dim functionReturnValue As String
        functionReturnValue = String.Empty

        Try
            Dim oMoBoard = GetObject("winmgmts:{impersonationLevel=impersonate}").InstancesOf("Win32_BaseBoard")
            Dim oMo
            ' Each instance overwrites the result, so with several baseboards the last one wins;
            ' with none the empty string stays.
            For Each oMo In oMoBoard
                functionReturnValue = oMo.SerialNumber
            Next
        Catch ex As Exception
            functionReturnValue = String.Empty
            MsgBox(ex.Message)
        End Try

        Return functionReturnValue
    End Function
    Dim scAutoComplete As AutoCompleteStringCollection = New AutoCompleteStringCollection()
    Dim date1 As Date = New Date()
    Dim p As New Integer
    Dim product As String
    Public U_name As String
    Public user_id As String
    ''' <summary>
    ''' Read from settings on the SQL Server path and forced to "English" on PostgreSQL;
    ''' arabic_language and english_language use it to choose which installed input language index
    ''' to activate.
    ''' </summary>
    Dim windows_display_language As String

    Public motherboard_SL_str As String
    Public strReturn As String = String.Empty

    ''' <summary>
    ''' Left unset, or holding "theme1", it sends theme_selection to its final branch; "theme2" to
    ''' "theme4" pick other main forms for ordinary shop types.
    ''' </summary>
    Public theme_mode As String
    Dim shop_type_str As String
    Public beep_sounds_str As String
    Dim ArabicInput As InputLanguage
    Dim EnglishInput As InputLanguage
    ''' <summary>
    ''' Loads per-machine theme and sound, the interface language, and the username list on SQL
    ''' Server. On PostgreSQL it applies fixed defaults and starts a one-time background view update
    ''' instead.
    ''' </summary>
    Private Sub login_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' Equal values select the SQL Server path; any other selection is treated as
            ' PostgreSQL.
            If default_Db_server = selected_Db_server Then
                obj = obj_sqlExpress
                updateForm.new_table_updation(False)

                registration_data()
                Try
                    ' Checks that the Themes column exists before selecting it. If the column is
                    ' missing, neither value is assigned here, and theme_mode stays unset.
                    obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'Computer_settings' and COLUMN_NAME ='Themes'")
                    If (obj.dt.Rows.Count > 0) Then
                        ' Keyed by computer name, so each workstation keeps its own theme and beep
                        ' setting.
                        obj.gettable("select [Themes],beep_sound FROM [Computer_settings] where system_name ='" + System.Windows.Forms.SystemInformation.ComputerName + "'")
                        If (obj.dt.Rows.Count > 0) Then
                            ' DBNull.Value.ToString is an empty string, so both a NULL and an
                            ' empty Themes value fall back to theme1 with no beep.
                            If (obj.dt.Rows(0)(0).ToString <> DBNull.Value.ToString) Then
                                theme_mode = obj.dt.Rows(0)(0).ToString
                                beep_sounds_str = obj.dt.Rows(0)(1).ToString
                            Else
                                theme_mode = "theme1"
                                beep_sounds_str = "no"
                            End If
                        Else
                            theme_mode = "theme1"
                            beep_sounds_str = "no"
                        End If
                    End If
                Catch ex As Exception
                    theme_mode = "theme1"
                    beep_sounds_str = "no"
                End Try

                Try



                    ' Only the first settings row is read; column 0 is the stored UI language and
                    ' column 1 the Windows display language.
                    obj.gettable("select [Language],windows_display_language FROM [settings]")
                    If (obj.dt.Rows.Count > 0) Then
                        windows_display_language = obj.dt.Rows(0)(1).ToString

                        ' Only the stored value "عربى" selects the Arabic interface; any other
                        ' value falls to English.
                        If (obj.dt.Rows(0)(0).ToString = "عربى") Then
                            langcomb.Text = "عربى"
                            UsernameLabel.Visible = False
                            PasswordLabel.Visible = False

                            OK.Text = "دخول"
                            Cancel.Text = "إلغاء"
                            Label1.Text = "اللغات"
                            arabic_language()
                            ' Right-to-left layout for both entry boxes, matching the Arabic
                            ' labels shown instead of the English ones.
                            usernametxt1.RightToLeft = RightToLeft.Yes
                            PasswordText.RightToLeft = RightToLeft.Yes
                        Else
                            langcomb.Text = "English"
                            ar_user_lab.Visible = False
                            ar_pass_lab.Visible = False

                            OK.Text = "Ok"
                            Cancel.Text = "Exit"

                            Label1.Visible = False
                            english_language()
                        End If
                    End If

                Catch ex As Exception
                    ' Any failure while reading the language settings leaves the form in English.
                    langcomb.Text = "English"
                    english_language()

                End Try








                ' Lists only users whose status is 'Yes', sorted, as the combo box source.
                obj.gettable("SELECT [Username] FROM [user_master] WHERE status='Yes' ORDER BY [Username]")
                ' The command on obj is shared between queries; clearing here leaves no stale
                ' parameters for the next statement.
                obj.cmd.Parameters.Clear()

                ' Suggestions come from the bound list items, so typing completes to an active
                ' username.
                usernametxt1.DropDownStyle = ComboBoxStyle.DropDown
                usernametxt1.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                usernametxt1.AutoCompleteSource = AutoCompleteSource.ListItems


                usernametxt1.DataSource = obj.dt
                usernametxt1.DisplayMember = "Username"
                usernametxt1.ValueMember = "Username"

                ' Binding a DataSource selects the first row by default; -1 clears that so no user
                ' is preselected.
                usernametxt1.SelectedIndex = -1
                ActiveControl = usernametxt1

                motherboard_SL_str = strReturn

            Else

                ' On PostgreSQL there is no per-machine settings read, so theme and sound are
                ' fixed defaults.
                obj = obj_postgres
                ' Set default theme and sound to avoid database dependency
                theme_mode = "theme1"
                beep_sounds_str = "no"

                ' Update PostgreSQL views in background without blocking
                ' Only run this once per application session
                If Not _isPostgresViewsUpdated Then
                    ' The shared flag is set before the task starts, so reopening the form in the
                    ' same process never queues a second update. Nothing waits on the task and its
                    ' errors are swallowed, so sign-in can run before it finishes.
                    _isPostgresViewsUpdated = True
                    Task.Run(Sub()
                                 Try
                                     ' Create an instance of UpdatePosgresql
                                     Dim tcm As New UpdatePosgresql()
                                     ' Call the Table_Updation_postgresql procedure
                                     tcm.Table_Updation_postgresql()
                                 Catch ex As Exception
                                     ' Silent error - don't block user experience
                                 End Try
                             End Sub)
                End If

                ' Clear existing data and prepare for autocomplete
                usernametxt1.DataSource = Nothing
                ' Without a bound list the box becomes a plain text entry; SignIn matches the
                ' typed name case-insensitively on this path.
                usernametxt1.Items.Clear()
                usernametxt1.AutoCompleteMode = AutoCompleteMode.None
                usernametxt1.AutoCompleteSource = AutoCompleteSource.None
                usernametxt1.DropDownStyle = ComboBoxStyle.Simple
                usernametxt1.Text = ""
                ' Set default language
                windows_display_language = "English"
                langcomb.Text = "English"
                english_language()

                ' Set focus
                ActiveControl = usernametxt1
            End If
        Catch ex As Exception
            ' Any failure in either path is reported as a connection error, and the form stays
            ' open.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try



    End Sub



    Dim days As Integer
    Dim alert_days As Integer
    Public product_master_f2 As String
    Public purchase_invoice_f4 As String
    Public stock_f10 As String

    Private Sub usernametxt_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            ActiveControl = PasswordText
        End If

    End Sub
    Private Sub usernametxt_KeyPress(sender As Object, e As KeyPressEventArgs)


    End Sub
    Private Sub usernametxt_TextChanged(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Enter (character 13) in the password box submits the same way as the OK button.
    ''' </summary>
    Private Sub PasswordText_KeyPress(sender As Object, e As KeyPressEventArgs) Handles PasswordText.KeyPress
        Try
            If (Asc(e.KeyChar) = 13) Then
                ' the duty-shift check runs in SignIn() once the user's company and branch are known
                SignIn()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Private Sub PasswordText_TextChanged(sender As Object, e As EventArgs) Handles PasswordText.TextChanged

    End Sub
    ''' <summary>
    ''' Shared, so it persists across instances of this form for the whole process.
    ''' </summary>
    Private Shared _isPostgresViewsUpdated As Boolean = False

    ''' <summary>
    ''' Set by FinancialYearSelectionBtn_Click; while it is empty, SignIn on SQL Server uses the
    ''' latest current financial year instead.
    ''' </summary>
    Private _selectedFinancialYearId As String = ""


    ''' <summary>
    ''' Handles the fixed superadmin and support accounts first, then branches by database. In each
    ''' branch it validates the password, fills the session values, loads the country, language and
    ''' shortcuts, and shows the main form. Every early exit still reaches Finally.
    ''' </summary>
    Private Sub SignIn()
        Try
            ' The wait cursor and disabled OK button stop double submission; Finally restores
            ' both, including after each Exit Sub inside this Try.
            Cursor.Current = Cursors.WaitCursor
            OK.Enabled = False

            ' Check for superadmin first (common for both databases)
            If usernametxt1.Text = "superadmin" AndAlso PasswordText.Text = "<SUPERADMIN_PASSWORD>" Then
                ' Opens updateForm and inventory_management directly, bypassing theme_selection,
                ' so this form is not hidden.
                SuperUsername = "superadmin"
                updateForm.Show()
                inventory_management.Show()
                inventory_management.ToolStripStatusLabel3.Text = "superadmin"
                inventory_management.TransactionDeleteToolStripMenuItem.Visible = True
                Exit Sub
            ElseIf usernametxt1.Text = "support" AndAlso ClassDatabaseCredentials.SupportPassword <> "" AndAlso PasswordText.Text = ClassDatabaseCredentials.SupportPassword Then
                ShopTypeForm.Show()
                Exit Sub
            End If

            ' For SQL Server
            If default_Db_server = selected_Db_server Then
                ' Settings retrieval for SQL Server
                Try
                    ' The first settings row supplies shop type, server name, VAT type, client
                    ' data and stock keeping values to shared state; later steps such as
                    ' theme_selection and SetupLanguageAndShortcuts read Shoptype.
                    obj.gettable("select [shop_type],server_name,Vat_apply_type,Clients_data,Stock_keeping FROM [settings]")
                    If obj.dt.Rows.Count > 0 Then
                        Shoptype = obj.dt.Rows(0)(0).ToString
                        Class_sharedData.Servername = obj.dt.Rows(0)(1).ToString
                        Taxtype = obj.dt.Rows(0)(2).ToString
                        Clients_data = obj.dt.Rows(0)(3).ToString
                        Stock_keeping = obj.dt.Rows(0)(4).ToString
                    End If

                    ' Get financial year
                    If Not String.IsNullOrEmpty(_selectedFinancialYearId) Then
                        ' Use the manually selected financial year
                        financialYear = _selectedFinancialYearId
                    Else
                        ' Fall back to default if no selection was made
                        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'FinancialYear'")
                        ' The FinancialYear table is queried only if it exists. Among rows with
                        ' current_year = 1 the highest id wins, e.g. ids 3 and 5 give 5; with no
                        ' such row, financialYear keeps its previous value.
                        If obj.dt.Rows.Count > 0 Then
                            obj.gettable("select TOP 1 [id] FROM [FinancialYear] WHERE [current_year] = 1 ORDER BY [id] DESC")
                            If obj.dt.Rows.Count > 0 Then
                                financialYear = obj.dt.Rows(0)(0).ToString
                            End If
                        End If
                    End If

                    ' Check computer type for SQL Server
                    obj.cmd.Parameters.Clear()
                    ' Parameterised lookup by computer name; a "POS" machine gets an 8-point
                    ' shortcut toolbar font.
                    obj.cmd.Parameters.AddWithValue("@system_name", System.Windows.Forms.SystemInformation.ComputerName)
                    obj.gettable("SELECT Computer_type FROM [Computer_settings] where system_name =@system_name")
                    obj.cmd.Parameters.Clear()
                    If obj.dt.Rows.Count > 0 Then
                        If obj.dt.Rows(0)(0).ToString = "POS" Then
                            inventory_management.shotcuts_toolstrip.Font = New Font("Segoe UI", 8, FontStyle.Regular)
                        End If
                    End If
                Catch ex As Exception
                    ' Settings could not be loaded - stop the login
                    MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
                    ' A settings failure ends sign-in before any credential check.
                    Exit Sub
                End Try

                ' Check user credentials with a single query with OR condition
                Dim Encrypt_String As String = ClassPasswordEncrypt.Encrypt(PasswordText.Text.Trim)
                ' Matches the username and either the typed password with a case-sensitive
                ' collation or ClassPasswordEncrypt's form of the trimmed password. Single quotes
                ' are doubled so they stay inside the N'' literals. Only the first matching row is
                ' used.
                obj.gettable("select [Username],image,[userID],[company],[branch] from [user_master] where Username =N'" & usernametxt1.Text.Replace("'", "''") & "' and (Password collate latin1_general_cs_as =N'" & PasswordText.Text.Replace("'", "''") & "' or Password =N'" & Encrypt_String.Replace("'", "''") & "')")

                If obj.dt.Rows.Count > 0 Then
                    ' CInt throws on an empty or non-numeric id, company or branch; the outer
                    ' Catch then reports it, and no main form opens.
                    user_id = obj.dt.Rows(0)(2).ToString
                    U_name = obj.dt.Rows(0)(0).ToString
                    Username = obj.dt.Rows(0)(0).ToString
                    UserId = CInt(obj.dt.Rows(0)(2).ToString)
                    company_id = CInt(obj.dt.Rows(0)(3).ToString)
                    branch_id = CInt(obj.dt.Rows(0)(4).ToString)

                    ' A NULL image gives an empty string and is skipped; a failed image decode is
                    ' ignored, so login continues without a profile picture.
                    If obj.dt.Rows(0)(1).ToString <> "" Then
                        Try
                            Dim ImageBytes() As Byte = obj.dt.Rows(0)(1)
                            Dim ms As New IO.MemoryStream(ImageBytes)
                            userprofilePic = System.Drawing.Image.FromStream(ms)
                        Catch ex As Exception
                            ' Silent error - don't block login for image loading issues
                        End Try
                    End If

                    ' Duty-shift check, now that the user's company and branch are set
                    obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name = 'shiftSchedule'")
                    ' The shift check runs only when a shiftSchedule table exists. A False result
                    ' from dutyshift ends sign-in, after the session ids have already been set.
                    If obj.dt.Rows.Count > 0 AndAlso Not duty.dutyshift(usernametxt1.Text, langcomb.Text) Then Exit Sub

                    ' Load company country
                    LoadCompanyCountry()
                    SetupLanguageAndShortcuts()
                    theme_selection()
                Else
                    ' No row means either the username or the password did not match; the message
                    ' does not say which.
                    ShowInvalidCredentialsMessage()
                End If

            Else
                ' PostgreSQL authentication with cache for verified passwords
                Dim isPasswordValid As Boolean = False
                Dim dt As System.Data.DataTable = Nothing

                Try
                    obj.cmd.Parameters.Clear()

                    ' Use LIMIT 1 to stop after finding the first match
                    Dim userQuery As String = "SELECT u.id, u.username, u.password, u.company_name_id, u.branch_name_id, u.is_superuser, u.is_active, c.country AS company_country FROM public.users_customuser u LEFT JOIN public.company_profile cp ON cp.id = u.company_name_id LEFT JOIN public.country_master c ON c.id = cp.country_id WHERE (u.username = @username OR LOWER(u.username) = LOWER(@username)) AND u.is_active = true LIMIT 1"
                    ' The trimmed name is matched exactly or case-insensitively, among active
                    ' users only, and LIMIT 1 returns at most one row.
                    obj.cmd.Parameters.AddWithValue("@username", usernametxt1.Text.Trim())

                    ' Here the DataTable returned by gettable is used directly, while the SQL
                    ' Server path reads obj.dt.
                    dt = obj.gettable(userQuery)

                    If dt.Rows.Count > 0 Then
                        Dim storedPasswordHash As String = dt.Rows(0)("password").ToString()
                        Dim enteredPassword As String = PasswordText.Text.Trim()

                        ' Check cache first (cache key is a SHA-256 digest of storedHash + enteredPassword)
                        Dim cacheKey As String = ComputePasswordCacheKey(storedPasswordHash, enteredPassword)
                        ' Only True is ever stored in the cache, so a failed attempt is always
                        ' verified again.
                        Dim cachedResult As Boolean = False
                        ' Django hashes skip the plain and encrypted comparison and go straight to
                        ' PBKDF2.
                        Dim isDjangoHash As Boolean = storedPasswordHash.StartsWith("pbkdf2_sha256$")

                        ' Checks run from cheapest to dearest: cache hit, direct equality, then
                        ' PBKDF2. Because the cache key includes the stored hash, changing a
                        ' user's password changes the key, and older entries stop matching. A
                        ' non-Django hash that fails direct equality is rejected at once by
                        ' VerifyDjangoPBKDF2Password's prefix check.
                        If _passwordVerificationCache.TryGetValue(cacheKey, cachedResult) AndAlso cachedResult Then
                            ' Use cached result
                            isPasswordValid = True
                        ElseIf Not isDjangoHash AndAlso (storedPasswordHash = enteredPassword OrElse storedPasswordHash = ClassPasswordEncrypt.Encrypt(enteredPassword)) Then
                            ' Direct match (plain text or encryption) - fastest path
                            _passwordVerificationCache(cacheKey) = True
                            isPasswordValid = True
                        ElseIf VerifyDjangoPBKDF2Password(enteredPassword, storedPasswordHash) Then
                            ' Expensive Django PBKDF2 verification succeeded
                            _passwordVerificationCache(cacheKey) = True
                            isPasswordValid = True
                        End If

                        ' CInt on a NULL company or branch id throws; the inner Catch reports it
                        ' and exits before any form opens.
                        If isPasswordValid Then
                            ' Login successful, retrieve user details and company country
                            user_id = dt.Rows(0)("id").ToString()
                            U_name = dt.Rows(0)("username").ToString()
                            Username = dt.Rows(0)("username").ToString()
                            UserId = CInt(dt.Rows(0)("id").ToString())
                            company_id = CInt(dt.Rows(0)("company_name_id").ToString())
                            branch_id = CInt(dt.Rows(0)("branch_name_id").ToString())

                            ' Store company country from the already fetched data
                            If dt.Columns.Contains("company_country") AndAlso Not IsDBNull(dt.Rows(0)("company_country")) Then
                                company_country = dt.Rows(0)("company_country").ToString()
                            End If
                        End If
                    End If
                Catch ex As Exception
                    ' Report the error and stop the login
                    MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
                    ' Query or conversion failures end sign-in; Finally still restores the cursor
                    ' and button.
                    Exit Sub
                End Try

                ' Process login result
                If isPasswordValid Then
                    ' Load language and shortcuts if not already loaded
                    LoadCompanyCountry()
                    ' Same closing sequence as the SQL Server path: language and shortcuts first,
                    ' then the main form.
                    SetupLanguageAndShortcuts()
                    theme_selection()
                Else
                    ShowInvalidCredentialsMessage()
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        Finally
            ' Runs on success, failure and every early exit alike.
            Cursor.Current = Cursors.Default
            OK.Enabled = True
        End Try
    End Sub
    ' Helper Function: Fetches and Sets the Company Country only if not already loaded
    Private Sub LoadCompanyCountry()
        ' Any failure leaves company_country unchanged, because the country is optional for
        ' sign-in.
        Try
            ' Only Fetch if not already set
            If Not String.IsNullOrEmpty(Class_sharedData.company_country) Then Return

            If default_Db_server = selected_Db_server Then
                ' Looks up the country name through the company's country id; company_id is
                ' compared as a quoted string.
                obj.gettable("SELECT B.country FROM [company_profile] A INNER JOIN [CountryMaster] B ON A.country = B.id WHERE A.id = '" & company_id.ToString & "'")
                If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
                    company_country = obj.dt.Rows(0)(0).ToString()
                End If
            Else
                ' Safe integer conversion for PostgreSQL
                Dim companyIdForQuery As Integer = 1 ' Default fallback
                ' Integer.TryParse sets its output to 0 on failure, so the default of 1 survives
                ' only when company_id is empty: "12" gives 12, "" gives 1, and "x" gives 0.
                If Not String.IsNullOrEmpty(company_id) Then
                    Integer.TryParse(company_id, companyIdForQuery)
                End If

                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@companyId", companyIdForQuery)

                ' LIMIT 1 keeps only the first joined row; a NULL country leaves company_country
                ' as it was.
                Dim dt As System.Data.DataTable = obj.gettable("SELECT B.country FROM public.company_profile A INNER JOIN public.country_master B ON A.country_id = B.id WHERE A.id = @companyId LIMIT 1")
                If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)(0)) Then
                    company_country = dt.Rows(0)(0).ToString()
                End If
            End If
        Catch ex As Exception
            ' Silent failure - country is optional
        End Try
    End Sub

    ' Helper Function: Applies Language and Sets Shortcuts
    Private Sub SetupLanguageAndShortcuts()
        ' Sets the thread UI culture, the input language and the shared Language code for the
        ' chosen language. The input language index comes from the combo box alone: 1 for Arabic,
        ' 0 for English. With only one installed input language, index 1 throws, and SignIn's
        ' outer Catch reports it.
        If langcomb.Text = "عربى" Then
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("AR")
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(1)
            Language = "AR"

            ' Restaurant and Coffee Shop shortcut bars leave out F9 and F12; every other shop type
            ' lists them.
            If Shoptype = "Restaurant" OrElse Shoptype = "Coffee Shop" Then
                shortcuts = " F1 : مبيعات | F2 : المنتج الرئيسي | F3 : بحث | F4 : شراء | F5 : تحديث | F6 : تعليق | F7 : استرجاع | F8 : حفظ | F10 : المخزون | F11 : إعادة الطباعة "
            Else
                shortcuts = " F1 : مبيعات | F2 : المنتج الرئيسي | F3 : بحث | F4 : شراء | F5 : تحديث | F6 : تعليق | F7 : استرجاع | F8 : حفظ | F9 : السعر شامل الضريبة | F10 : المخزون | F11 : إعادة الطباعة | F12 : سعر التكلفة "
            End If
        Else
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("EN")
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(0)
            Language = "EN"

            If Shoptype = "Restaurant" OrElse Shoptype = "Coffee Shop" Then
                shortcuts = " F1 : Sales | F2 : Product Master | F3 : Search | F4 : Purchase | F5 : Refresh | F6 : Hold | F7 : Recall | F8 : Save | F10 : Stock | F11 : RePrint "
            Else
                shortcuts = " F1 : Sales | F2 : Product Master | F3 : Search | F4 : Purchase | F5 : Refresh | F6 : Hold | F7 : Recall | F8 : Save | F9 : Rate Inclusive Tax | F10 : Stock | F11 : RePrint | F12 : Cost "
            End If
        End If
    End Sub

    ' Display invalid credentials message based on selected language with focus on password
    Private Sub ShowInvalidCredentialsMessage()
        ' Only the exact text "English" gives English wording; any other combo box value shows
        ' Arabic.
        If langcomb.Text = "English" Then
            MessageBox.Show("Invalid Username or Password..!!", "Login Failed", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            MessageBox.Show("اسم المستخدم أو كلمة المرور غير صحيحة..!!", "فشل تسجيل الدخول", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' Focus and selection go to the password, so typing again replaces the wrong entry.
        PasswordText.Focus()
        PasswordText.SelectAll()
    End Sub

    ''' <summary>
    ''' Shop type takes precedence over theme. For other shop types, theme2 maps to parentForm1,
    ''' theme3 to ParentForm3 and theme4 to ParentForm2; any other value, including theme1 or none,
    ''' maps to inventory_management. MainForm is assigned before the chosen form is shown.
    ''' </summary>
    Private Sub theme_selection()
        If Shoptype = "Restaurant" Or Shoptype = "Coffee Shop" Then
            MainForm = parentForm1_POS
            parentForm1_POS.Show()
        ElseIf Shoptype = "Travels" Then
            MainForm = parentForm_travels
            parentForm_travels.Show()
        ElseIf Shoptype = "Petrol Station" Then
            MainForm = ParentForm_PetrolStation
            ParentForm_PetrolStation.Show()
        Else
            If theme_mode = "theme2" Then
                MainForm = parentForm1
                parentForm1.Show()
            ElseIf theme_mode = "theme3" Then
                MainForm = ParentForm3
                ParentForm3.Show()
            ElseIf theme_mode = "theme4" Then
                MainForm = ParentForm2
                ParentForm2.Show()
            Else
                MainForm = inventory_management
                inventory_management.Show()
            End If
        End If
        ' The form is hidden rather than closed, so its public fields such as U_name and user_id
        ' stay readable.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Hashes the UTF-8 bytes of storedHash, a "|" separator and the entered password with SHA-256,
    ''' then encodes them in Base64. A 32-byte digest always gives a 44-character key, so no
    ''' password text is kept as a key.
    ''' </summary>
    Private Shared Function ComputePasswordCacheKey(storedHash As String, enteredPassword As String) As String
        Using sha As SHA256 = SHA256.Create()
            Return Convert.ToBase64String(sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(storedHash & "|" & enteredPassword)))
        End Using
    End Function

    ''' <summary>
    ''' Parses "pbkdf2_sha256$iterations$salt$hash" and derives 32 bytes with PBKDF2-HMAC-SHA256.
    ''' The Base64 result must equal the stored hash. Native bcrypt.dll is tried first, with
    ''' Rfc2898DeriveBytes as the managed fallback. Any parse or derivation exception returns False.
    ''' </summary>
    Public Shared Function VerifyDjangoPBKDF2Password(plainPassword As String, djangoHash As String) As Boolean
        Try
            ' Django-style PBKDF2 verification
            ' Format: pbkdf2_sha256$<iterations>$<salt>$<base64_hash>
            If String.IsNullOrEmpty(djangoHash) OrElse Not djangoHash.StartsWith("pbkdf2_sha256$") Then
                Return False
            End If

            Dim parts As String() = djangoHash.Split("$"c)
            ' Exactly four parts are required: "pbkdf2_sha256$1000$abc$QUJD" splits into the
            ' prefix, 1000, abc and QUJD. A salt containing "$" would add a part and be rejected.
            If parts.Length <> 4 Then
                Return False
            End If

            ' A non-numeric iteration count throws, and the outer Catch returns False.
            Dim iterations As Integer = Convert.ToInt32(parts(1))
            Dim saltStr As String = parts(2)
            Dim expectedHash As String = parts(3)

            ' Convert salt to bytes (Django uses the salt string directly as UTF-8 bytes)
            Dim saltBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(saltStr)

            ' Convert password to bytes
            Dim passwordBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(plainPassword)

            ' Use native Windows BCrypt API first
            Try
                Dim hAlgo As IntPtr = IntPtr.Zero
                Dim status = BCryptOpenAlgorithmProvider(hAlgo, "SHA256", Nothing, BCRYPT_ALG_HANDLE_HMAC_FLAG)

                If status = 0 Then ' STATUS_SUCCESS
                    ' 32 bytes is the SHA-256 output size; its Base64 form is 44 characters,
                    ' matching Django's stored hash length.
                    Dim derivedKey(31) As Byte
                    Dim keyStatus = BCryptDeriveKeyPBKDF2(hAlgo, passwordBytes, passwordBytes.Length, saltBytes, saltBytes.Length, CULng(iterations), derivedKey, derivedKey.Length, 0)
                    ' Closed before the status check, so the handle is released whether derivation
                    ' succeeded or failed.
                    BCryptCloseAlgorithmProvider(hAlgo, 0)

                    ' A nonzero status from opening or deriving falls through to the managed path
                    ' instead of returning False.
                    If keyStatus = 0 Then
                        Dim computedHash As String = Convert.ToBase64String(derivedKey)
                        ' Ordinal string comparison of the two Base64 texts.
                        Return computedHash = expectedHash
                    End If
                End If
            Catch
                ' Fall back to managed code if native call fails
            End Try

            ' Managed code Fallback
            Using pbkdf2 As New Rfc2898DeriveBytes(
                passwordBytes,
                saltBytes,
                iterations,
                HashAlgorithmName.SHA256
            )
                ' Same algorithm, salt, iterations and length as the native call, so both paths
                ' give the same bytes.
                Dim computedHashBytes As Byte() = pbkdf2.GetBytes(32)
                Dim computedHash As String = Convert.ToBase64String(computedHashBytes)
                Return computedHash = expectedHash
            End Using

        Catch

            Return False

        End Try

    End Function


    Private Sub usernametxt1_GotFocus(sender As Object, e As EventArgs) Handles usernametxt1.GotFocus

        ' On SQL Server, an empty username list shows the sql_start button; on PostgreSQL the box
        ' is free text, so the button stays hidden.
        If default_Db_server = selected_Db_server Then

            If usernametxt1.Items.Count = 0 Then
                sql_start.Visible = True
            Else

                sql_start.Visible = False
            End If
        Else
            sql_start.Visible = False
        End If

    End Sub

    Private Sub usernametxt1_KeyDown(sender As Object, e As KeyEventArgs) Handles usernametxt1.KeyDown
        If e.KeyCode = Keys.Enter Then

            ' Suppressing the key press stops the Enter from reaching the combo box and playing
            ' the system beep.
            e.SuppressKeyPress = True 'disable sound
            PasswordText.Focus()
        End If
    End Sub

    Private Sub register_btn_Click(sender As Object, e As EventArgs) Handles register_btn.Click
        Registration.Show()
    End Sub

    ''' <summary>
    ''' Runs a batch file from a fixed folder with the "runas" verb, which prompts for elevation.
    ''' Verb takes effect only with UseShellExecute set to True. A declined prompt or a missing file
    ''' raises an exception, which appears in the message box.
    ''' </summary>
    Private Sub sql_start_Click(sender As Object, e As EventArgs) Handles sql_start.Click
        Try
            Dim psi As New ProcessStartInfo
            psi.UseShellExecute = True
            psi.WorkingDirectory = "D:\backup"
            psi.FileName = "sql_start.bat"
            psi.Verb = "runas"
            Process.Start(psi)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub usernametxt1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles usernametxt1.SelectedIndexChanged

    End Sub

    Private Sub OK_Click(sender As Object, e As EventArgs) Handles OK.Click
        Try
            ' the duty-shift check (SQL Server only) runs in SignIn() once the user's company and branch are known
            SignIn()
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Swaps the visible label set, captions and password box direction to match the chosen
    ''' language. Values other than the two listed change nothing, and the username box keeps its
    ''' current direction.
    ''' </summary>
    Private Sub langcomb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles langcomb.SelectedIndexChanged
        Try
            If langcomb.Text = "عربى" Then


                UsernameLabel.Visible = False
                PasswordLabel.Visible = False
                ar_user_lab.Visible = True
                ar_pass_lab.Visible = True

                Label2.Visible = False
                Label1.Visible = True

                '---------------------------------------------
                Label1.Text = "اللغات"
                OK.Text = "دخول"
                Cancel.Text = "إلغاء"
                '---------------------------------

                arabic_language()
                PasswordText.RightToLeft = RightToLeft.Yes


            ElseIf langcomb.Text = "English" Then
                UsernameLabel.Visible = True
                PasswordLabel.Visible = True
                ar_user_lab.Visible = False
                ar_pass_lab.Visible = False


                Label1.Visible = False
                Label2.Visible = True

                '---------------------------------------------

                OK.Text = "Ok"
                ' The caption here is "Cancel", while login_Load sets "Exit"; the button closes
                ' the form either way.
                Cancel.Text = "Cancel"
                '---------------------------------

                english_language()
                PasswordText.RightToLeft = RightToLeft.No
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' The culture is always Arabic. Input language index 0 is used when the Windows display
    ''' language is stored as "عربى", otherwise index 1. With a single installed layout, index 1
    ''' throws, which the calling handlers catch.
    ''' </summary>
    Public Sub arabic_language()

        If windows_display_language = "عربى" Then
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("AR")
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(0)

        Else
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("AR")
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(1)
        End If

    End Sub
    ''' <summary>
    ''' Mirrors arabic_language: English culture, with index 0 when the Windows display language is
    ''' "English", otherwise index 1.
    ''' </summary>
    Public Sub english_language()
        If windows_display_language = "English" Then
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("EN")
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(0)
        Else
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("EN")
            InputLanguage.CurrentInputLanguage = InputLanguage.InstalledInputLanguages(1)
        End If

    End Sub

    Private Sub keyboardBtn_Click(sender As Object, e As EventArgs) Handles keyboardBtn.Click
        ' Handles the Click event of the PictureBox control
        If oskProcess Is Nothing OrElse oskProcess.HasExited Then
            ' Close releases the old Process object's resources before a new keyboard process is
            ' tracked.
            If oskProcess IsNot Nothing AndAlso oskProcess.HasExited Then
                oskProcess.Close() ' Dispose the old process
            End If
            oskProcess = Process.Start("osk")
        End If
    End Sub

    Private Sub expire_lbl_Click(sender As Object, e As EventArgs) Handles expire_lbl.Click

    End Sub

    ''' <summary>
    ''' Opens the year picker preselected with this form's choice, or failing that the shared one.
    ''' An OK with a non-empty id stores it both locally for SignIn and in shared data. The button
    ''' caption changes only when the dialog supplies a label.
    ''' </summary>
    Private Sub FinancialYearSelectionBtn_Click(sender As Object, e As EventArgs) Handles FinancialYearSelectionBtn.Click
        Try
            Using yearForm As New FinancialYearSelectionForm()
                yearForm.IsArabic = (langcomb.Text = "عربى")
                ' Pre-select currently remembered year (so returning to login keeps the choice)
                If Not String.IsNullOrEmpty(_selectedFinancialYearId) Then
                    yearForm.SelectedFinancialYearId = _selectedFinancialYearId
                ElseIf Not String.IsNullOrEmpty(Class_sharedData.financialYear) Then
                    yearForm.SelectedFinancialYearId = Class_sharedData.financialYear
                End If

                If yearForm.ShowDialog(Me) = DialogResult.OK AndAlso Not String.IsNullOrEmpty(yearForm.SelectedFinancialYearId) Then
                    _selectedFinancialYearId = yearForm.SelectedFinancialYearId
                    Class_sharedData.financialYear = yearForm.SelectedFinancialYearId
                    If Not String.IsNullOrEmpty(yearForm.SelectedFinancialYearLabel) Then
                        ' The caption prefix follows the current language choice, "السنة: " for
                        ' Arabic and "FY: " otherwise.
                        FinancialYearSelectionBtn.Text = If(langcomb.Text = "عربى",
                                                            "السنة: " & yearForm.SelectedFinancialYearLabel,
                                                            "FY: " & yearForm.SelectedFinancialYearLabel)
                    End If
                End If
            End Using
        Catch ex As Exception
            MsgBox("Error: " & ex.Message, , "Financial Year Selection")
        End Try
    End Sub
End Class
