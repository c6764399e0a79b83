' Runs a checkout dialog that splits a voucher's net payable amount across payment types, writes
' one payment line per paid type to the voucher's payment table, and then calls the owner form's
' save2. On load it picks the SQL Server or PostgreSQL path, fills the grid with active payment
' types, and resolves the payment table name. It then restores the saved lines if they add up to
' the net payable, and otherwise preloads a default type. Clicking a panel (cash, card, credit,
' online, split) rewrites the amount column. GetCurrentSelectedMethod reads the mode back from
' those amounts, and that mode drives highlighting and whether the grid can be edited.
' CalculateCheckout keeps the paid, balance and cash totals in step, and save relies on them, so
' callers must set voucher_no, client_ledger_id and formName before the form loads.
Imports Npgsql
Imports Guna

Public Class Checkout
    ''' <summary>
    ''' Late-bound database helper, assigned in Checkout_Load before any query runs; its gettable,
    ''' dt, cmd and execon members are resolved at run time, and every query in this class shares
    ''' its dt and cmd.
    ''' </summary>
    Dim obj As Object
    Dim obj_sqlExpress As New Class1
    Dim obj_postgres As New Class_postgresqlConnection
    Dim UserId As String
    Dim UserName As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String
    ''' <summary>
    ''' Voucher kind passed to ClassTableNameData to find the payment table; it also decides whether
    ''' the card default applies in SetDefaultCash (only for "Sales Invoice").
    ''' </summary>
    Dim Parent_Voucher As String
    ''' <summary>
    ''' Key for every read, delete and insert of payment lines; save may replace it with a newly
    ''' allocated number before save_payments runs.
    ''' </summary>
    Public voucher_no As String = ""
    ''' <summary>
    ''' Ledger whose account group decides whether Credit payment types are offered at all.
    ''' </summary>
    Public client_ledger_id As String = ""
    ''' <summary>
    ''' Written as voucher_type_id on the SQL Server insert only.
    ''' </summary>
    Public voucherId As String = ""
    ''' <summary>
    ''' Filled by tableName_fetch during load and placed straight into SQL as a table name;
    ''' PostgreSQL queries use it lowercased in the public schema.
    ''' </summary>
    Dim paymentTableName As String
    Dim journalentry As New ClassJournalEntries
    ''' <summary>
    ''' Sum of amounts on cash rows, rebuilt by CalculateCheckout and CellValidating; change return
    ''' is always measured against it.
    ''' </summary>
    Dim cashTotal As Decimal = 0D
    ''' <summary>
    ''' Non-credit and credit sums from the last CalculateCheckout; save publishes them as the paid
    ''' and balance amounts. Example: net 150 with cash 100 and credit 50 gives 100 here and 50
    ''' below.
    ''' </summary>
    Dim totalPaidExceptCredit As Decimal = 0D
    Dim totalBalanceOnlyCredit As Decimal = 0D
    ''' <summary>
    ''' Re-entrancy guard so a double click on Save cannot write the payment lines twice.
    ''' </summary>
    Dim isSavingPayment As Boolean = False
    Public formName As String
    ''' <summary>
    ''' Name matched, case-insensitively, against a row's display name or its tag to find the
    ''' "online" row. GetCurrentSelectedMethod and the online branch of SelectPaymentMethodType trim
    ''' it directly, so it is expected to be a non-null string.
    ''' </summary>
    Public defaultPaymentTypeName As String = ""
    Public isOnlineOrder As Boolean = False
    ''' <summary>
    ''' Preferred caption for the online panel; ArrangePaymentMethodPanel falls back to
    ''' defaultPaymentTypeName when this is blank.
    ''' </summary>
    Public onlineButtonText As String = ""
    ''' <summary>
    ''' Last panel the user clicked ("cash", "card", "credit", "online", "split" or ""). It keeps
    ''' split mode and grid editing alive even when the typed amounts happen to look like a single
    ''' method, for example one row holding the full amount after Split was chosen.
    ''' </summary>
    Private lastSelectedMethod As String = ""

    Public ReadOnly Property DataSharing() As String
        Get
            ' Passes the selection class's value through unchanged.
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Returns a SQL predicate from Class_db_selection that callers append after "and"; tableAlias
    ''' is passed through so the filter can qualify columns of an aliased table.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Ensure shared data is initialized
        If String.IsNullOrEmpty(CompanyId) Then
            ' Fills the local session fields if Load has not run yet; the filter text itself comes
            ' from Class_db_selection, not from these fields.
            InitializeSharedData()
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Copies session values into fields. CompanyId and BranchId feed the PostgreSQL insert, and
    ''' language selects the display column and names.
    ''' </summary>
    Private Sub InitializeSharedData()
        Me.UserId = Class_sharedData.UserId
        Me.UserName = Class_sharedData.Username
        Me.language = Class_sharedData.Language
        Me.MainFormShared = Class_sharedData.MainForm
        Me.CompanyId = Class_sharedData.company_id
        Me.BranchId = Class_sharedData.branch_id

    End Sub

    ''' <summary>
    ''' Steps run in a fixed order: the grid must hold payment types before
    ''' ArrangePaymentMethodPanel checks for credit rows, and tableName_fetch must run before the
    ''' SUM query and LoadOldPaymentData use paymentTableName.
    ''' </summary>
    Private Sub Checkout_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None

        InitializeSharedData()

        ' Petrol forms fix the parent voucher kind themselves; every other caller relies on the
        ' value in Class_sharedData.
        If formName = "PetrolFuelSale" Then
            Parent_Voucher = "Sales Invoice"
        ElseIf formName = "PetrolFuelPurchase" Then
            Parent_Voucher = "Purchase Invoice"
        Else
            Parent_Voucher = Class_sharedData.ParentVoucher
        End If

        ' The same default-versus-selected server comparison is repeated throughout the class to
        ' choose the SQL dialect.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj = obj_sqlExpress
        Else
            obj = obj_postgres
        End If

        themes()

        ApplyFormTheme()

        LoadPaymentTypes()

        ArrangePaymentMethodPanel()

        tableName_fetch(Parent_Voucher)

        ' ============================================================
        ' Total of the payment lines already saved for this voucher
        ' ============================================================
        Dim grandTotalAmount As Decimal = 0D

        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            ' SUM returns one row holding NULL when the voucher has no lines, and the IsDBNull
            ' check below turns that into a total of 0.
            obj.gettable($"SELECT SUM(amount) FROM [{paymentTableName}] WHERE voucher_no='{SqlTextLiteral(voucher_no)}' and " + Me.GetCompanyBranchFilter())
        Else
            obj.gettable($"SELECT SUM(amount) FROM public.{paymentTableName.ToLower()} WHERE voucher_no='{SqlTextLiteral(voucher_no)}' and " + Me.GetCompanyBranchFilter())
        End If

        If obj.dt.Rows.Count > 0 AndAlso Not IsDBNull(obj.dt.Rows(0)(0)) Then
            ' Val reads the leading numeric part of the text and returns a Double, which is then
            ' narrowed to Decimal.
            grandTotalAmount = Val(obj.dt.Rows(0)(0).ToString())
        End If

        ' The net payable is always re-read from the label text, and Val yields 0 for non-numeric
        ' text. Saved lines are reused only when both totals agree to two decimals: saved 100.004
        ' against net 100.00 reloads, while saved 80 against net 100 falls back to defaults.
        Dim netPayableAmount As Decimal = Val(checkout_net_payable_lbl.Text)

        ' ============================================================
        ' Reload the old payment records if they match the net payable
        ' ============================================================
        If grandTotalAmount > 0 AndAlso Math.Round(grandTotalAmount, 2) = Math.Round(netPayableAmount, 2) Then
            ' We found existing valid paid lines in database
            LoadOldPaymentData()
        Else
            ' No old lines found, initialize with default Cash
            SetDefaultCash()
        End If

        ' Runs after the amounts are placed so that the inferred mode, highlight and grid
        ' read-only state match them.
        HighlightActivePaymentMethodPanel()
    End Sub

    ''' <summary>
    ''' Asks ClassTableNameData for the tables of this voucher kind and keeps only the payment
    ''' table; it is public so that an owner can resolve the table before calling save_payments.
    ''' </summary>
    Public Sub tableName_fetch(ByVal Parent_Voucher As String)
        Dim tableNames As New ClassTableNameData()
        tableNames.TableName(Parent_Voucher)
        paymentTableName = tableNames.paymentTable

    End Sub

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a '...' literal, so O'Neil becomes
    ''' O''Neil; Nothing becomes an empty string.
    ''' </summary>
    Private Function SqlTextLiteral(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

    Private Sub themes()
        ClassThemeManager.StyleGunaButton(checkout_save_btn, "primary")
        ClassThemeManager.StyleGunaButton(checkout_exit_btn, "exit")
        ' The grid style is applied again at the end of ApplyFormTheme.
        ClassThemeManager.StyleCheckoutGrid(paymenttypeGrid)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch. Column 0 holds the type id, column 1 the display name and
    ''' column 2 the amount (starting at 0), and each row's Tag holds payment_type_name for keyword
    ''' matching.
    ''' </summary>
    Private Sub LoadPaymentTypes()
        paymenttypeGrid.Rows.Clear()

        ' ============================================================
        ' Determine the account group of the client ledger
        ' ============================================================
        Dim primaryPaymentTypeEn As String = ""

        ' On SQL Server the ledger id is quoted as text and the join uses parent_group; when no
        ' row comes back, primaryPaymentTypeEn stays empty and Credit is filtered out.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj.gettable($"SELECT B.[account_group_name] 
                       FROM [account_ledger] A 
                       INNER JOIN [account_group] B ON A.parent_group = B.id 
                       WHERE A.[Id] = '{SqlTextLiteral(client_ledger_id)}' 
                       AND " & Me.GetCompanyBranchFilter("a"))

            ' Capture the lookup rule from the database
            If obj.dt.Rows.Count > 0 Then primaryPaymentTypeEn = obj.dt.Rows(0)(0).ToString()

            ' If the group is missing/blank or cash, Credit is left out
            If String.IsNullOrEmpty(primaryPaymentTypeEn) OrElse primaryPaymentTypeEn = "Cash In Hand" Then
                ' On SQL Server, Credit is excluded by an exact name match only, whereas the
                ' PostgreSQL branch excludes any English name containing "credit" in any letter
                ' case.
                obj.gettable("SELECT id, payment_type_name, payment_type_name_ar     FROM payment_type   WHERE status = 1 AND payment_type_name <> 'Credit' and " & Me.GetCompanyBranchFilter(""))
            Else
                ' Otherwise all active payment types are loaded
                obj.gettable("SELECT id, payment_type_name, payment_type_name_ar FROM payment_type  WHERE status = 1 and " & Me.GetCompanyBranchFilter(""))
            End If
        Else
            ' The PostgreSQL lookup runs only for a positive numeric ledger id; otherwise the
            ' group stays empty and credit-like types are dropped.
            If Not String.IsNullOrEmpty(client_ledger_id) AndAlso IsNumeric(client_ledger_id) AndAlso Val(client_ledger_id) > 0 Then
                obj.gettable($"SELECT B.account_group_name 
                               FROM public.account_ledger A 
                               INNER JOIN public.account_group B ON A.parent_group_id = B.id 
                               WHERE A.id = {Val(client_ledger_id)} 
                               AND " & Me.GetCompanyBranchFilter("A"))
                If obj.dt.Rows.Count > 0 Then primaryPaymentTypeEn = obj.dt.Rows(0)(0).ToString()
            End If

            ' For Arabic, the display column becomes the Arabic name, or the English name when the
            ' Arabic one is NULL or empty. Aliasing both columns gives the row loop below the same
            ' column names as the SQL Server query.
            Dim langCol As String = If(language = "AR",
                                   "COALESCE(NULLIF(""Payment_type_ar"", ''), ""Payment_type_en"")",
                                   """Payment_type_en""")

            ' Same exact filter rule applied to PostgreSQL
            Dim filterCredit As String = If(String.IsNullOrEmpty(primaryPaymentTypeEn) OrElse primaryPaymentTypeEn = "Cash In Hand",
                                        " AND ""Payment_type_en"" NOT ILIKE '%Credit%'",
                                        "")

            ' PostgreSQL reads payment_type_master with a boolean status and orders by id; the SQL
            ' Server query sets no order, so row order there is whatever the server returns.
            obj.gettable($"SELECT id, {langCol} AS payment_type_name, ""Payment_type_ar"" AS payment_type_name_ar 
                           FROM public.payment_type_master 
                           WHERE status = TRUE 
                           AND " + Me.GetCompanyBranchFilter() + $" 
                           {filterCredit} 
                           ORDER BY id ASC")
        End If

        If obj.dt.Rows.Count > 0 Then
            For Each row As DataRow In obj.dt.Rows
                Dim methodId As String = row("id").ToString()
                Dim typeName As String
                ' An Arabic row with a blank Arabic name shows the English name, so column 1 is
                ' never blank when either name exists.
                If language = "AR" Then
                    typeName = row("payment_type_name_ar").ToString()
                    If String.IsNullOrWhiteSpace(typeName) Then
                        typeName = row("payment_type_name").ToString()
                    End If
                Else
                    typeName = row("payment_type_name").ToString()
                End If

                ' Rows.Add returns the new row index, which is used to attach the tag to the row
                ' just added.
                Dim rIndex As Integer = paymenttypeGrid.Rows.Add(methodId, typeName, 0D)
                ' On PostgreSQL with language AR, payment_type_name already carries the
                ' Arabic-or-English text, so the tag can be Arabic there; this is why the
                ' Is*Payment checks also test Arabic keywords.
                paymenttypeGrid.Rows(rIndex).Tag = row("payment_type_name").ToString() ' English name kept hidden in memory
            Next
        End If
    End Sub

    ''' <summary>
    ''' Normalises text for keyword matching: it lowercases, drops the tatweel, folds alef variants
    ''' into one letter, strips short-vowel and similar marks, and trims, so that differently
    ''' written spellings still match the same keyword.
    ''' </summary>
    Private Function CleanArabicText(ByVal text As String) As String
        If String.IsNullOrEmpty(text) Then Return ""
        Dim cleaned As String = text.ToLower()
        ' Normalize tatweel and invisible marks
        cleaned = cleaned.Replace("ـ", "")
        ' Normalize Alef variations
        cleaned = cleaned.Replace("أ", "ا").Replace("إ", "ا").Replace("آ", "ا").Replace("ٱ", "ا")
        ' Strip common Arabic diacritics (Fatha, Damma, Kasra, Fathatan, etc.)
        Dim diacritics() As Char = {"ً"c, "ٌ"c, "ٍ"c, "َ"c, "ُ"c, "ِ"c, "ّ"c, "ْ"c, "ٰ"c}
        For Each d As Char In diacritics
            cleaned = cleaned.Replace(d.ToString(), "")
        Next
        Return cleaned.Trim()
    End Function

    ''' <summary>
    ''' The tag is tested first and the visible name second, and a match on either counts; new or
    ''' missing rows are never cash.
    ''' </summary>
    Private Function IsCashRow(ByVal row As DataGridViewRow) As Boolean
        If row Is Nothing OrElse row.IsNewRow Then Return False
        If row.Tag IsNot Nothing AndAlso IsCashPayment(row.Tag.ToString()) Then Return True
        Dim n As String = If(row.Cells(1).Value IsNot Nothing, row.Cells(1).Value.ToString(), "")
        Return IsCashPayment(n)
    End Function

    ''' <summary>
    ''' Same two-source test for card keywords. The categories overlap: "Credit Card" passes both
    ''' IsCardRow and IsCreditRow, and "Bank Account" matches card via "bank" and credit via
    ''' "account".
    ''' </summary>
    Private Function IsCardRow(ByVal row As DataGridViewRow) As Boolean
        If row Is Nothing OrElse row.IsNewRow Then Return False
        If row.Tag IsNot Nothing AndAlso IsCardPayment(row.Tag.ToString()) Then Return True
        Dim n As String = If(row.Cells(1).Value IsNot Nothing, row.Cells(1).Value.ToString(), "")
        Return IsCardPayment(n)
    End Function

    ''' <summary>
    ''' Credit test used both for totals (credit amounts go to the balance side) and for deciding
    ''' whether the credit panel is shown.
    ''' </summary>
    Private Function IsCreditRow(ByVal row As DataGridViewRow) As Boolean
        If row Is Nothing OrElse row.IsNewRow Then Return False
        If row.Tag IsNot Nothing AndAlso IsCreditPayment(row.Tag.ToString()) Then Return True
        Dim n As String = If(row.Cells(1).Value IsNot Nothing, row.Cells(1).Value.ToString(), "")
        Return IsCreditPayment(n)
    End Function

    Private Function IsCashPayment(ByVal typeName As String) As Boolean
        If String.IsNullOrEmpty(typeName) Then Return False
        Dim lowerName As String = typeName.ToLower()
        Dim cleaned As String = CleanArabicText(typeName)
        ' English keywords are matched as lowercase substrings of the raw text, and Arabic
        ' keywords against the normalised text, so "Cash on Delivery" counts as cash.
        Return lowerName.Contains("cash") OrElse cleaned.Contains("نقد") OrElse cleaned.Contains("كاش")
    End Function

    Private Function IsCardPayment(ByVal typeName As String) As Boolean
        If String.IsNullOrEmpty(typeName) Then Return False
        Dim lowerName As String = typeName.ToLower()
        Dim cleaned As String = CleanArabicText(typeName)
        ' Any name containing card, debit or bank (or the listed Arabic stems) counts as card.
        Return lowerName.Contains("card") OrElse lowerName.Contains("debit") OrElse lowerName.Contains("bank") _
            OrElse cleaned.Contains("بطاق") OrElse cleaned.Contains("شبك") OrElse cleaned.Contains("مدى") OrElse cleaned.Contains("بنك")
    End Function

    Private Function IsCreditPayment(ByVal typeName As String) As Boolean
        If String.IsNullOrEmpty(typeName) Then Return False
        Dim lowerName As String = typeName.ToLower()
        Dim cleaned As String = CleanArabicText(typeName)
        ' "account" also counts as credit, so a type such as "On Account" lands in
        ' totalBalanceOnlyCredit.
        Return lowerName.Contains("credit") OrElse lowerName.Contains("account") OrElse cleaned.Contains("اجل") OrElse cleaned.Contains("دين") OrElse cleaned.Contains("ذمم")
    End Function

    ''' <summary>
    ''' Each designer control is null-checked before styling, so a control removed from the form
    ''' does not stop the load.
    ''' </summary>
    Private Sub ApplyFormTheme()
        Me.BackColor = Color.FromArgb(248, 250, 252) ' Very light slate background

        ' Style the teal primary bar at top
        If Panel1 IsNot Nothing Then Panel1.BackColor = Color.FromArgb(13, 148, 136) ' Teal-600

        ' Style the sub-label on the teal bar
        If GunaLabel1 IsNot Nothing Then
            GunaLabel1.ForeColor = Color.FromArgb(204, 251, 241) ' Teal-100
            GunaLabel1.Font = New Font("Segoe UI", 11, FontStyle.Bold)
        End If

        ' Net payable amount (biggest label on top bar)
        If checkout_net_payable_lbl IsNot Nothing Then
            checkout_net_payable_lbl.ForeColor = Color.White
            checkout_net_payable_lbl.Font = New Font("Segoe UI", 18, FontStyle.Bold)
        End If

        ' Style all white-background section labels
        For Each lbl In {GunaLabel2, GunaLabel3, GunaLabel4, GunaLabel5, GunaLabel6}
            ' Only labels that exist are styled; the array may hold Nothing entries.
            If lbl IsNot Nothing Then
                lbl.ForeColor = Color.FromArgb(51, 65, 85) ' Slate-700
                lbl.Font = New Font("Segoe UI", 10, FontStyle.Bold)
            End If
        Next

        ' Style value display fields
        StyleTextBox(PaidTxt, Color.FromArgb(240, 253, 244), Color.FromArgb(21, 128, 61), HorizontalAlignment.Right) ' Greenish
        StyleTextBox(balance_txt, Color.FromArgb(254, 242, 242), Color.FromArgb(185, 28, 28), HorizontalAlignment.Right) ' Reddish balance
        StyleTextBox(amtReceived_txt, Color.White, Color.FromArgb(15, 23, 42), HorizontalAlignment.Right)
        StyleTextBox(changeReturn_txt, Color.FromArgb(239, 246, 255), Color.FromArgb(29, 78, 216), HorizontalAlignment.Right) ' Blueish return
        StyleTextBox(panel_ref_no_txt, Color.White, Color.FromArgb(51, 65, 85), HorizontalAlignment.Left)

        ClassThemeManager.StyleCheckoutGrid(paymenttypeGrid)
    End Sub

    ''' <summary>
    ''' Does nothing for a missing text box; otherwise applies the colours, bold font, alignment and
    ''' single border.
    ''' </summary>
    Private Sub StyleTextBox(tb As TextBox, bg As Color, fg As Color, align As HorizontalAlignment)
        If tb Is Nothing Then Return
        tb.BackColor = bg
        tb.ForeColor = fg
        tb.Font = New Font("Segoe UI", 12, FontStyle.Bold)
        tb.TextAlign = align
        tb.BorderStyle = BorderStyle.FixedSingle
    End Sub

    ''' <summary>
    ''' Resets the three running totals and sums column 2. Credit rows feed the balance total and
    ''' all other rows the paid total, while cash rows also feed cashTotal. Example: net 150, cash
    ''' 100 and card 30 give paid 130, balance 20 and received 100.00. An overpayment would make the
    ''' balance negative, but CellValidating blocks that for typed amounts.
    ''' </summary>
    Private Sub CalculateCheckout()
        Dim netPayableAmount As Decimal = Val(checkout_net_payable_lbl.Text)
        Dim totalPaid As Decimal = 0D
        cashTotal = 0D
        totalPaidExceptCredit = 0D
        totalBalanceOnlyCredit = 0D

        For Each rowItem As DataGridViewRow In paymenttypeGrid.Rows
            If rowItem.IsNewRow Then Continue For

            Dim amountTyped As Decimal = 0D

            If rowItem.Cells(2).Value IsNot Nothing AndAlso rowItem.Cells(2).Value.ToString().Trim() <> "" Then
                amountTyped = Val(rowItem.Cells(2).Value)
            Else
                ' Blank amount cells are written back as 0 so later loops and saves see a number.
                rowItem.Cells(2).Value = 0
            End If

            totalPaid += amountTyped

            If IsCashRow(rowItem) Then cashTotal += amountTyped

            If IsCreditRow(rowItem) Then
                totalBalanceOnlyCredit += amountTyped
            Else
                totalPaidExceptCredit += amountTyped
            End If
        Next

        PaidTxt.Text = totalPaid.ToString("0.00")
        ' Writing this text fires amtReceived_txt_TextChanged, which sets change to 0 against the
        ' new cashTotal; restored or user-typed tendered amounts must therefore be set after this
        ' call.
        amtReceived_txt.Text = cashTotal.ToString("0.00")

        Dim balance As Decimal = netPayableAmount - totalPaid
        ' A positive balance blocks save; zero or negative passes.
        balance_txt.Text = balance.ToString("0.00")
        HighlightActivePaymentMethodPanel()

    End Sub

    Private Sub amtReceived_txt_TextChanged(sender As Object, e As EventArgs) Handles amtReceived_txt.TextChanged
        ' Change is the tendered amount minus the cash portion; for example, 200 tendered against
        ' 185.50 cash shows 14.5. It goes negative when too little is tendered, and the text is
        ' not formatted to two decimals.
        changeReturn_txt.Text = Val(amtReceived_txt.Text) - cashTotal
    End Sub

    ''' <summary>
    ''' Chooses the first amount layout in this order: the row named by defaultPaymentTypeName, then
    ''' the first card row when the card default setting is "Yes" on a sales invoice, then the first
    ''' cash row, and finally the grid's first row.
    ''' </summary>
    Private Sub SetDefaultCash()
        Dim netPayableAmount As Decimal = Val(checkout_net_payable_lbl.Text)

        ' ============================================================
        ' Use defaultPaymentTypeName if explicitly passed (online orders)
        ' ============================================================
        If Not String.IsNullOrWhiteSpace(defaultPaymentTypeName) Then
            Dim preferName As String = defaultPaymentTypeName.Trim()
            Dim foundRow As DataGridViewRow = Nothing

            For Each rowItem As DataGridViewRow In paymenttypeGrid.Rows
                If rowItem.IsNewRow Then Continue For
                Dim cellName As String = If(rowItem.Cells(1).Value IsNot Nothing, rowItem.Cells(1).Value.ToString().Trim(), "")
                Dim tagName As String = If(rowItem.Tag IsNot Nothing, rowItem.Tag.ToString().Trim(), "")
                ' Matching is on the display name or the tag, ignoring case, and the first match
                ' wins.
                If cellName.Equals(preferName, StringComparison.OrdinalIgnoreCase) OrElse
                   tagName.Equals(preferName, StringComparison.OrdinalIgnoreCase) Then
                    foundRow = rowItem
                    Exit For
                End If
            Next

            If foundRow IsNot Nothing Then
                For Each rowItem As DataGridViewRow In paymenttypeGrid.Rows
                    If rowItem.IsNewRow Then Continue For
                    ' The named row receives the whole net payable and every other row is zeroed.
                    rowItem.Cells(2).Value = If(rowItem Is foundRow, netPayableAmount, 0D)
                Next

                cashTotal = 0D
                amtReceived_txt.Text = "0.00"
                ' Marks the online mode as chosen so later clicks and highlighting start from it.
                lastSelectedMethod = "online"
                CalculateCheckout()
                Exit Sub
            End If
        End If

        ' Fallback: Cash/Card based on settings
        Dim shouldUseCard As Boolean = (Class_column_visibility.DefaultPaymnetByCard_Status = "Yes" AndAlso Parent_Voucher = "Sales Invoice")
        ' Shared by the card and cash branches, so only the first matching row receives the
        ' amount.
        Dim cashAssigned As Boolean = False

        For Each rowItem As DataGridViewRow In paymenttypeGrid.Rows
            If rowItem.IsNewRow Then Continue For

            If shouldUseCard Then
                ' In card mode cash is left at zero, because no cash is tendered.
                If IsCardRow(rowItem) AndAlso Not cashAssigned Then
                    rowItem.Cells(2).Value = netPayableAmount
                    cashTotal = 0
                    cashAssigned = True
                Else
                    rowItem.Cells(2).Value = 0
                End If
            Else
                If IsCashRow(rowItem) AndAlso Not cashAssigned Then
                    rowItem.Cells(2).Value = netPayableAmount
                    cashTotal = netPayableAmount
                    amtReceived_txt.Text = netPayableAmount.ToString("0.00")
                    cashAssigned = True
                Else
                    rowItem.Cells(2).Value = 0
                End If
            End If
        Next

        ' When no row matched the chosen category, the full amount goes to the first row whatever
        ' its type.
        If Not cashAssigned AndAlso paymenttypeGrid.Rows.Count > 0 Then
            paymenttypeGrid.Rows(0).Cells(2).Value = netPayableAmount
            If Not shouldUseCard Then
                cashTotal = netPayableAmount
                amtReceived_txt.Text = netPayableAmount.ToString("0.00")
            End If
        End If

        ' Recomputes totals from the grid, which overwrites the received amount with the cash sum
        ' actually in the grid.
        CalculateCheckout()
    End Sub

    ''' <summary>
    ''' Puts saved amounts back into the grid by type id. SQL Server rows hold no received or change
    ''' values, so those come from ClassVoucherSharedData. PostgreSQL rows carry them per line, and
    ''' the last non-zero value read wins.
    ''' </summary>
    Private Sub LoadOldPaymentData()
        ' paymentTableName is already fetched by tableName_fetch()

        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj.gettable($"SELECT payment_type_id, amount FROM [{paymentTableName}] WHERE voucher_no='{SqlTextLiteral(voucher_no)}' and " + Me.GetCompanyBranchFilter())
        Else
            obj.gettable($"SELECT payment_type_id, amount, amount_received, change_return FROM public.{paymentTableName.ToLower()} WHERE voucher_no='{SqlTextLiteral(voucher_no)}' and " + Me.GetCompanyBranchFilter())
        End If

        If obj.dt.Rows.Count > 0 Then
            ' We start old state loads
            Dim oldReceived As Decimal = 0D
            Dim oldReturn As Decimal = 0D
            Dim hasOldData As Boolean = False

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' The shared values are whatever the previous save in this session published; they
                ' are used only on the SQL Server path.
                If ClassVoucherSharedData.shared_amount_received > 0 Or ClassVoucherSharedData.shared_change_return <> 0 Then
                    oldReceived = ClassVoucherSharedData.shared_amount_received
                    oldReturn = ClassVoucherSharedData.shared_change_return
                    hasOldData = True
                End If
            End If

            For Each savedRow As DataRow In obj.dt.Rows
                Dim paymentTypeId As String = savedRow("payment_type_id").ToString()
                Dim savedAmt As Decimal = Val(savedRow("amount").ToString())

                ' Capture amount_received and change_return from DB for all payment types
                If savedRow.Table.Columns.Contains("amount_received") AndAlso Not IsDBNull(savedRow("amount_received")) Then
                    Dim dbReceived As Decimal = Val(savedRow("amount_received").ToString())
                    If dbReceived > 0 Then
                        oldReceived = dbReceived
                        hasOldData = True
                    End If
                End If
                If savedRow.Table.Columns.Contains("change_return") AndAlso Not IsDBNull(savedRow("change_return")) Then
                    Dim dbReturn As Decimal = Val(savedRow("change_return").ToString())
                    If dbReturn <> 0 Then
                        oldReturn = dbReturn
                        hasOldData = True
                    End If
                End If

                ' The saved type id is matched against the column 0 text. A saved type that is no
                ' longer in the grid (inactive or filtered out) is skipped, so the grid total can
                ' fall short of the saved total.
                For Each editRow As DataGridViewRow In paymenttypeGrid.Rows
                    If editRow.IsNewRow Then Continue For
                    If editRow.Cells(0).Value.ToString() = paymentTypeId Then
                        editRow.Cells(2).Value = savedAmt
                        Exit For
                    End If
                Next
            Next

            ' Totals are recomputed first because CalculateCheckout overwrites the received field;
            ' the restored values are written afterwards so they survive.
            CalculateCheckout()

            If hasOldData Then
                ' Setting the received text fires TextChanged and recomputes change, so the stored
                ' change is written on the next line to replace it.
                amtReceived_txt.Text = oldReceived.ToString("0.00")
                changeReturn_txt.Text = oldReturn.ToString("0.00")
            End If
        Else
            ' With no saved rows, the grid keeps the zeros set by LoadPaymentTypes.
            CalculateCheckout()
        End If
    End Sub

    Private Sub checkout_exit_btn_Click(sender As Object, e As EventArgs) Handles checkout_exit_btn.Click
        Me.Close()
    End Sub

    Private Sub checkout_save_btn_Click(sender As Object, e As EventArgs) Handles checkout_save_btn.Click
        ' The guard and the disabled button are both reset in Finally, whether save succeeds,
        ' fails or closes the form.
        If isSavingPayment Then Exit Sub
        isSavingPayment = True
        checkout_save_btn.Enabled = False
        Try
            save()
        Catch ex As Exception
            ' E.g. no voucher number could be allocated: nothing is saved and the checkout stays open.
            MessageBox.Show(ex.Message, "Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            isSavingPayment = False
            checkout_save_btn.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Replaces all payment lines for voucher_no by deleting them and inserting one row per grid
    ''' row with an amount above zero. The SQL Server rows also store tax percentages derived from
    ''' the owner form's VAT and net amount.
    ''' </summary>
    Public Sub save_payments()

        ' The command object is shared, so parameters left over from earlier commands are cleared
        ' before the delete binds @voucher_no.
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@voucher_no", voucher_no)
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj.execon("delete [" & paymentTableName & "] WHERE voucher_no=@voucher_no and " + Me.GetCompanyBranchFilter(""))
        Else
            obj.execon("DELETE FROM public." & paymentTableName.ToLower() & " WHERE voucher_no=@voucher_no and " + Me.GetCompanyBranchFilter(""))
        End If

        ' The percentages stay 0 when the owner is missing or of another type, when the subtotal
        ' is not positive, or when the calculation below throws.
        Dim cgst As Decimal = 0
        Dim sgst As Decimal = 0
        Dim igst As Decimal = 0
        Dim cess As Decimal = 0

        Try

            Dim netAmount As Decimal = 0
            Dim vatAmount As Decimal = 0
            Dim sgstAmount As Decimal = 0
            Dim igstAmount As Decimal = 0
            Dim cessAmount As Decimal = 0

            Dim isFSM As Boolean = False

            ' ⭐ Get NetAmount from Owner - determine form type FIRST
            Dim hasOwner As Boolean = (Me.Owner IsNot Nothing)

            ' The owner's concrete type decides which of its controls hold the VAT and net
            ' amounts; an owner of any other type leaves both at zero.
            If hasOwner Then
                ' Check which form type by class Type, NOT by Objectname
                If TypeOf Me.Owner Is sales_invoice_POS Then
                    ' Sales Invoice POS Form
                    Dim ownerForm As sales_invoice_POS = DirectCast(Me.Owner, sales_invoice_POS)
                    vatAmount = Val(ownerForm.vattext.Text)
                    netAmount = Val(ownerForm.Netamttxt.Text)
                    isFSM = True

                ElseIf TypeOf Me.Owner Is voucherForm Then
                    ' Sales Invoice Normal Form
                    Dim ownerForm As voucherForm = DirectCast(Me.Owner, voucherForm)
                    vatAmount = Val(ownerForm.vattext.Text)
                    netAmount = Val(ownerForm.Netamttxt.Text)
                    isFSM = True

                ElseIf TypeOf Me.Owner Is foodCourt Then
                    ' FSM Table Order / foodCourt Form
                    Dim fm As foodCourt = DirectCast(Me.Owner, foodCourt)
                    vatAmount = Val(fm.vattext.Text)
                    netAmount = Val(fm.net_amt_label.Text)
                    isFSM = True

                ElseIf TypeOf Me.Owner Is PetrolStation_FuelSaleForm Then
                    ' PetrolStation Fuel Sale Form
                    Dim fsm As PetrolStation_FuelSaleForm = DirectCast(Me.Owner, PetrolStation_FuelSaleForm)
                    vatAmount = Val(fsm.vat_lbl.Text)
                    netAmount = Val(fsm.netAmttxt.Text)
                    isFSM = True

                ElseIf TypeOf Me.Owner Is PetrolStation_FuelPurchaseForm Then
                    ' PetrolStation Fuel Purchase Form
                    Dim fpm As PetrolStation_FuelPurchaseForm = DirectCast(Me.Owner, PetrolStation_FuelPurchaseForm)
                    vatAmount = Val(fpm.vatAmttxt.Text)
                    netAmount = Val(fpm.netAmttxt.Text)
                    isFSM = True

                End If
            End If

            ' ⭐ Calculate totals
            Dim totalGstAmount As Decimal = vatAmount + sgstAmount + igstAmount + cessAmount
            ' The subtotal is the net amount without tax. Only vatAmount is ever filled, so it
            ' alone contributes to the tax total.
            Dim subtotal As Decimal = netAmount - totalGstAmount

            ' Percentages stored with the payment rows
            If subtotal > 0 Then

                ' Example: net 115 with VAT 15 gives subtotal 100, so this is 15 and the other
                ' three stay 0. Math.Round on a Decimal defaults to banker's rounding, so 12.5
                ' becomes 12.
                cgst = Math.Round((vatAmount / subtotal) * 100, 0)
                sgst = Math.Round((sgstAmount / subtotal) * 100, 0)
                igst = Math.Round((igstAmount / subtotal) * 100, 0)
                cess = Math.Round((cessAmount / subtotal) * 100, 0)

            End If

        Catch ex As Exception

        End Try

        ' ⭐ Insert payment rows
        For Each rowItem As DataGridViewRow In paymenttypeGrid.Rows

            ' The blank entry row is skipped.
            If Not rowItem.IsNewRow Then

                Dim methodId As String = rowItem.Cells(0).Value.ToString()
                Dim amountTyped As Decimal = 0

                If rowItem.Cells(2).Value IsNot Nothing AndAlso rowItem.Cells(2).Value.ToString().Trim() <> "" Then
                    amountTyped = Val(rowItem.Cells(2).Value)
                End If

                ' Rows at zero are not stored, so a reload shows 0 for them simply because no line
                ' exists.
                If amountTyped > 0 Then

                    Dim received As Decimal = 0
                    Dim returned As Decimal = 0

                    ' Only cash rows carry the tendered and change values; if two cash rows have
                    ' amounts, both get the same full values.
                    Dim isCash As Boolean = IsCashRow(rowItem)
                    If isCash Then
                        received = Val(amtReceived_txt.Text)
                        returned = Val(changeReturn_txt.Text)
                    Else
                        received = 0
                        returned = 0
                    End If

                    ' The two dialects store different columns. SQL Server keeps tax percentages
                    ' and voucher_type_id, while PostgreSQL keeps amount_received and
                    ' change_return, which is why LoadOldPaymentData reads them differently.
                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                        ' SQL Server
                        obj.cmd.Parameters.Clear()
                        ' SQL Server binds the session values as they are; the PostgreSQL branch
                        ' below passes numeric values produced by Val.
                        obj.cmd.Parameters.AddWithValue("@company", Class_sharedData.company_id)
                        obj.cmd.Parameters.AddWithValue("@branch", Class_sharedData.branch_id)
                        obj.cmd.Parameters.AddWithValue("@voucher_no", voucher_no)
                        obj.cmd.Parameters.AddWithValue("@payment_type_id", methodId)
                        obj.cmd.Parameters.AddWithValue("@amount", amountTyped)
                        obj.cmd.Parameters.AddWithValue("@vat_cgst_percentage", cgst)
                        obj.cmd.Parameters.AddWithValue("@sgst_percentage", sgst)
                        obj.cmd.Parameters.AddWithValue("@igst_percentage", igst)
                        obj.cmd.Parameters.AddWithValue("@cess_percentage", cess)
                        obj.cmd.Parameters.AddWithValue("@voucher_type_id", voucherId)

                        obj.execon($"
                    INSERT INTO [{paymentTableName}]
                    (company,branch,voucher_no, payment_type_id, amount, vat_cgst_percentage, sgst_percentage, igst_percentage, cess_percentage, voucher_type_id)
                    VALUES
                    (@company,@branch,@voucher_no, @payment_type_id, @amount, @vat_cgst_percentage, @sgst_percentage, @igst_percentage, @cess_percentage, @voucher_type_id)
                ")
                    Else

                        obj.cmd.Parameters.Clear()
                        obj.cmd.Parameters.AddWithValue("@company", Val(CompanyId))
                        obj.cmd.Parameters.AddWithValue("@branch", Val(BranchId))
                        obj.cmd.Parameters.AddWithValue("@voucher_no", voucher_no)
                        ' Val turns the type id text into a Double for the PostgreSQL integer
                        ' column.
                        obj.cmd.Parameters.AddWithValue("@payment_type_id", Val(methodId))
                        obj.cmd.Parameters.AddWithValue("@amount", amountTyped)
                        obj.cmd.Parameters.AddWithValue("@amount_received", received)
                        obj.cmd.Parameters.AddWithValue("@change_return", returned)
                        obj.execon($"
                    INSERT INTO public.{paymentTableName.ToLower()}
                    (company, branch, voucher_no, payment_type_id, amount, amount_received, change_return)
                    VALUES
                    (@company, @branch, @voucher_no, @payment_type_id, @amount, @amount_received, @change_return)
                ")
                    End If
                End If

            End If
        Next

    End Sub

    Private Sub paymenttypeGrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles paymenttypeGrid.CellContentClick

    End Sub

    ''' <summary>
    ''' Editing starts only in split mode, whether that mode is inferred from the amounts or was the
    ''' last panel clicked; in every other mode the amounts are set only by the panels.
    ''' </summary>
    Private Sub paymenttypeGrid_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles paymenttypeGrid.CellBeginEdit
        Dim selectedMethod As String = GetCurrentSelectedMethod()
        If selectedMethod <> "split" AndAlso lastSelectedMethod <> "split" Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Checks the pending value of the amount column before it is committed. The total uses the
    ''' typed text for this row and the stored values for the others. Example: net 100, another row
    ''' at 60 and a typed 50 gives 110, which is rejected and keeps the cell in edit; a typed 40
    ''' passes. Text that does not parse counts as 0.
    ''' </summary>
    Private Sub paymenttypeGrid_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles paymenttypeGrid.CellValidating
        If e.ColumnIndex <> 2 Then Exit Sub

        Dim netPayableAmount As Decimal = Val(checkout_net_payable_lbl.Text)

        ' ⭐ Get the typed amount for THIS row
        Dim typedAmount As Decimal = 0D
        Decimal.TryParse(e.FormattedValue.ToString(), typedAmount)

        ' ⭐ Calculate REAL total from ALL rows INCLUDING the row being edited
        Dim realTotal As Decimal = 0D
        ' cashTotal is rebuilt here so the received field reflects the pending amount before
        ' CellEndEdit recalculates.
        cashTotal = 0D

        For Each r As DataGridViewRow In paymenttypeGrid.Rows
            If Not r.IsNewRow Then
                Dim rowAmount As Decimal = 0D
                ' Every data row is expected to have a name in column 1.
                Dim methodName As String = r.Cells(1).Value.ToString().ToLower()

                ' ⭐ IMPORTANT: Use TYPED amount for current row, not stored value
                If r.Index = e.RowIndex Then
                    ' Current row being edited - use typed amount
                    rowAmount = typedAmount
                Else
                    ' Other rows - use stored value
                    Decimal.TryParse(Convert.ToString(r.Cells(2).Value), rowAmount)
                End If

                realTotal += rowAmount

                If IsCashRow(r) Then
                    cashTotal += rowAmount
                End If
            End If
        Next

        ' ⭐ Check if total exceeds net payable
        If realTotal > netPayableAmount Then
            MessageBox.Show("Total payment cannot exceed Net Payable", "Validation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Cancelling keeps the focus in the cell until an amount that fits is entered.
            e.Cancel = True
        Else
            ' This assignment fires TextChanged, so change is recomputed against the new cash sum.
            amtReceived_txt.Text = cashTotal.ToString("0.00")
        End If
    End Sub

    ''' <summary>
    ''' After a commit, a number typed into any column ends up in the amount column. If that column
    ''' is not the amount column, it is cleared afterwards. A non-numeric entry in the amount
    ''' column, or an empty amount, becomes 0, and then all totals are recomputed.
    ''' </summary>
    Private Sub paymenttypeGrid_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles paymenttypeGrid.CellEndEdit

        Dim row As Object = paymenttypeGrid.Rows(e.RowIndex)
        Dim typedStr As String = ""
        If row.Cells(e.ColumnIndex).Value IsNot Nothing Then
            typedStr = row.Cells(e.ColumnIndex).Value.ToString().Trim()
        End If

        Dim typedNumeric As Decimal = 0D
        If Decimal.TryParse(typedStr, typedNumeric) Then
            ' ⭐ Store the typed amount in the amount column (index 2)
            row.Cells(2).Value = typedNumeric

            If e.ColumnIndex <> 2 Then
                ' ⭐ Clear the edited cell when it is not the amount column
                row.Cells(e.ColumnIndex).Value = Nothing
            End If
        Else
            If e.ColumnIndex = 2 Then row.Cells(2).Value = 0D
        End If

        ' Wipe empty text fields back to zero
        If row.Cells(2).Value Is Nothing OrElse row.Cells(2).Value.ToString().Trim() = "" Then
            row.Cells(2).Value = 0D
        End If

        CalculateCheckout()
    End Sub

    Private Sub paymenttypeGrid_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles paymenttypeGrid.EditingControlShowing
        ' The grid reuses one editing TextBox across cells, so the key filter is removed before it
        ' is added again to keep it attached only once.
        If paymenttypeGrid.CurrentCell.ColumnIndex = 2 Then
            Dim textBox As TextBox = TryCast(e.Control, TextBox)
            If textBox IsNot Nothing Then
                RemoveHandler textBox.KeyPress, AddressOf OnlyNumeric_KeyPress
                AddHandler textBox.KeyPress, AddressOf OnlyNumeric_KeyPress
                ' Selecting the whole text lets a new amount replace the old one without deleting
                ' it first.
                textBox.SelectAll()
            End If
        End If
    End Sub

    Private Sub OnlyNumeric_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Digits, dots and control keys such as Backspace are allowed, so a minus sign cannot be
        ' typed. More than one dot is not blocked here, and such text parses to 0 in
        ' CellValidating.
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "." Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter commits the current edit and moves to the amount cell of the next row, or to Save from
    ''' the last data row.
    ''' </summary>
    Private Sub paymenttypeGrid_KeyDown(sender As Object, e As KeyEventArgs) Handles paymenttypeGrid.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True

            If paymenttypeGrid.CurrentCell Is Nothing Then Return

            Dim currentRowIndex As Integer = paymenttypeGrid.CurrentCell.RowIndex
            ' Example: four payment rows plus the add-row give Count 5, so the last data row is 3
            ' and Enter on row 3 focuses Save.
            Dim lastDataRowIndex As Integer = paymenttypeGrid.Rows.Count - 1

            ' Adjust if last row is the "AllowUserToAddRows" blank row
            If paymenttypeGrid.AllowUserToAddRows Then
                lastDataRowIndex -= 1
            End If

            ' Use BeginInvoke to queue actions and prevent re-entrancy during event processing
            Me.BeginInvoke(CType(
                Sub()
                    Me.paymenttypeGrid.EndEdit()

                    If currentRowIndex >= lastDataRowIndex Then
                        Me.checkout_save_btn.Focus()
                    Else
                        ' ⭐ Target column 2 (Amount) for the next row
                        Me.paymenttypeGrid.CurrentCell = Me.paymenttypeGrid.Rows(currentRowIndex + 1).Cells(2)
                    End If
                End Sub, Action)
            )
        End If
    End Sub

    ''' <summary>
    ''' Refuses to save when anything is left unpaid. It then publishes the totals, allocates the
    ''' voucher number if needed, writes the payment lines, and calls the owner's save2 before
    ''' closing; an exception at any step leaves the form open through the click handler.
    ''' </summary>
    Private Sub save()

        ' Example: net 100 with 90 entered leaves a balance of 10, so the message shows and
        ' nothing is written.
        If Val(balance_txt.Text) > 0 Then
            MessageBox.Show(Class_MessageHelper.balanceMessage, "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The SQL Server path of LoadOldPaymentData reads the received and change values published
        ' here back in the same session.
        ClassVoucherSharedData.shared_paidAmount = totalPaidExceptCredit
        ClassVoucherSharedData.shared_BalanceAmount = totalBalanceOnlyCredit
        ClassVoucherSharedData.shared_reference_no = panel_ref_no_txt.Text
        ClassVoucherSharedData.shared_amount_received = Val(amtReceived_txt.Text)
        ClassVoucherSharedData.shared_change_return = Val(changeReturn_txt.Text)

        ' A new number is allocated only when the owner's Editing_Label is hidden; when editing,
        ' the existing voucher_no is kept so that save_payments replaces that voucher's old lines.
        ' If the owner is not of the expected type, the project's default form instance is used
        ' instead.
        If formName = "NormalInvoice" Then
            ' Normal flow
            Dim frm As voucherForm = TryCast(Me.Owner, voucherForm)
            If frm Is Nothing Then frm = My.Forms.voucherForm
            If frm IsNot Nothing Then
                If Not frm.Editing_Label.Visible Then voucher_no = frm.AllocateNextVoucherNumber()
            End If
        ElseIf formName = "POS_Invoice" Then
            Dim frm As sales_invoice_POS = TryCast(Me.Owner, sales_invoice_POS)
            If frm Is Nothing Then frm = My.Forms.sales_invoice_POS
            If frm IsNot Nothing Then
                If Not frm.Editing_Label.Visible Then voucher_no = frm.AllocateNextVoucherNumber()
            End If
        ElseIf formName = "foodcourt" Then
            Dim frm As foodCourt = TryCast(Me.Owner, foodCourt)
            If frm Is Nothing Then frm = My.Forms.foodCourt
            If frm IsNot Nothing Then
                If Not frm.Editing_Label.Visible Then voucher_no = frm.AllocateNextVoucherNumber()
            End If

        ElseIf formName = "PetrolFuelSale" Then

            ' Petrol forms supply the number from their voucher text box and have no
            ' default-instance fallback.
            Dim frm As PetrolStation_FuelSaleForm = TryCast(Me.Owner, PetrolStation_FuelSaleForm)
            If frm IsNot Nothing Then
                voucher_no = frm.voucherNotxt.Text.Trim()
            End If

        ElseIf formName = "PetrolFuelPurchase" Then
            Dim frm As PetrolStation_FuelPurchaseForm = TryCast(Me.Owner, PetrolStation_FuelPurchaseForm)
            If frm IsNot Nothing Then
                voucher_no = frm.voucherNotxt.Text.Trim()
            End If
        End If

        ' Payment lines are written before the owner's save2 runs, using the voucher number
        ' settled above.
        save_payments()

        ' The same formName dispatch picks which owner's save2 runs; an unmatched formName skips
        ' this step, and the form still closes.
        If formName = "NormalInvoice" Then
            Dim frm As voucherForm = TryCast(Me.Owner, voucherForm)
            If frm IsNot Nothing Then
                frm.save2()
            Else
                My.Forms.voucherForm.save2()
            End If
        ElseIf formName = "foodcourt" Then
            Dim frm As foodCourt = TryCast(Me.Owner, foodCourt)
            If frm IsNot Nothing Then
                frm.save2()
            Else
                My.Forms.foodCourt.save2()
            End If
        ElseIf formName = "POS_Invoice" Then
            Dim frm As sales_invoice_POS = TryCast(Me.Owner, sales_invoice_POS)
            If frm IsNot Nothing Then
                frm.save2()
            Else
                My.Forms.sales_invoice_POS.save2()
            End If
        ElseIf formName = "PetrolFuelSale" Then
            Dim frm As PetrolStation_FuelSaleForm = TryCast(Me.Owner, PetrolStation_FuelSaleForm)
            If frm IsNot Nothing Then
                frm.save2()
            End If
        ElseIf formName = "PetrolFuelPurchase" Then
            Dim frm As PetrolStation_FuelPurchaseForm = TryCast(Me.Owner, PetrolStation_FuelPurchaseForm)
            If frm IsNot Nothing Then
                frm.save2()
            End If

        End If

        ' Reached only when both writes finish without an exception.
        Me.Close()


    End Sub

    ' ============================================================
    ' AUTO-ARRANGE payment method panels to fill FlowLayoutPanel width
    ' ============================================================
    Private Sub ArrangePaymentMethodPanel()
        ' Lays the method panels out in one unwrapped, unscrolled row. The credit panel is shown
        ' only when the grid has a credit row, which requires LoadPaymentTypes to have run, and
        ' the online panel only when isOnlineOrder is set.
        If paymentMethodPanel_1 Is Nothing Then Return

        paymentMethodPanel_1.WrapContents = False
        paymentMethodPanel_1.AutoScroll = False
        paymentMethodPanel_1.FlowDirection = FlowDirection.LeftToRight

        ' Hide Credit Panel if it is not in paymenttypeGrid payment methods list
        Dim hasCredit As Boolean = False
        For Each r As DataGridViewRow In paymenttypeGrid.Rows
            ' The add-row and rows without a name are skipped, because the credit test needs a
            ' name.
            If r.IsNewRow OrElse r.Cells(1).Value Is Nothing Then Continue For
            If IsCreditRow(r) Then
                hasCredit = True
                Exit For
            End If
        Next
        If creditPanel_1 IsNot Nothing Then
            creditPanel_1.Visible = hasCredit
        End If

        ' Toggle the online panel based on isOnlineOrder
        If onlinePayment_panel_1 IsNot Nothing Then
            onlinePayment_panel_1.Visible = isOnlineOrder
            If isOnlineOrder AndAlso online_payment_label_1 IsNot Nothing Then
                ' The caption prefers onlineButtonText, and is left unchanged when both texts are
                ' blank.
                Dim nameToShow As String = If(Not String.IsNullOrWhiteSpace(onlineButtonText), onlineButtonText, defaultPaymentTypeName)
                If Not String.IsNullOrWhiteSpace(nameToShow) Then
                    online_payment_label_1.Text = nameToShow
                End If
            End If
        End If

        ' Lists the five panels for sizing and styling only; their on-screen order comes from the
        ' flow panel's own control order.
        Dim allPanels As Panel() = {cashPanel_1, cardPanel_1, creditPanel_1, onlinePayment_panel_1, split_Panel_1}

        ' Count visible panels
        Dim visibleCount As Integer = 0
        For Each p In allPanels
            If p IsNot Nothing AndAlso p.Visible Then
                visibleCount += 1
            End If
        Next
        ' Kept at least 1 so the width division below never divides by zero.
        If visibleCount = 0 Then visibleCount = 1

        ' Get available width from FlowLayoutPanel
        Dim availableWidth As Integer = paymentMethodPanel_1.ClientSize.Width - paymentMethodPanel_1.Padding.Left - paymentMethodPanel_1.Padding.Right

        ' Gap between panels
        Dim gap As Integer = 10

        ' Each panel width = (available - gaps) / count
        Dim panelWidth As Integer = Math.Max(90, (availableWidth - (gap * (visibleCount - 1))) \ visibleCount)

        ' Height
        Dim panelHeight As Integer = paymentMethodPanel_1.ClientSize.Height - paymentMethodPanel_1.Padding.Top - paymentMethodPanel_1.Padding.Bottom
        ' Falls back to 85 when the flow panel has no usable height yet.
        If panelHeight <= 0 Then panelHeight = 85

        ' Apply size to all panels
        For Each p As Panel In allPanels
            If p Is Nothing OrElse Not p.Visible Then Continue For
            p.Size = New Size(panelWidth, panelHeight)
            p.Margin = New Padding(0, 0, gap, 0)
            p.Cursor = Cursors.Hand
            p.BorderStyle = BorderStyle.FixedSingle
            p.BackColor = Color.White
            ' These runtime handlers fire alongside the Handles-based *_click_handler methods
            ' below, and both routes set the same mode.
            AttachPanelClickEvents(p)
        Next

        ' Adjust inner layout for card inside each panel
        ArrangeCardInnerControls(cashPanel_1, cash_picture_1, cash_label_1)
        ArrangeCardInnerControls(cardPanel_1, card_picture_1, card_label_1)
        ArrangeCardInnerControls(creditPanel_1, credit_picture_1, credit_label_1)
        ArrangeCardInnerControls(onlinePayment_panel_1, online_payment_picture_1, online_payment_label_1)
        ArrangeCardInnerControls(split_Panel_1, split_picture_1, split_Label_1)

        ' Highlight the initially selected method
        HighlightActivePaymentMethodPanel()
    End Sub

    ''' <summary>
    ''' Docks the caption to the bottom at a fixed 26-pixel height and lets the picture button fill
    ''' the rest; SuspendLayout batches the changes into one layout pass.
    ''' </summary>
    Private Sub ArrangeCardInnerControls(p As Panel, btn As Guna.UI.WinForms.GunaButton, lbl As Label)
        If p Is Nothing Then Return
        p.SuspendLayout()

        If lbl IsNot Nothing Then
            lbl.AutoSize = False
            lbl.Dock = DockStyle.Bottom
            lbl.Height = 26
            lbl.TextAlign = ContentAlignment.MiddleCenter
            lbl.Cursor = Cursors.Hand
        End If

        If btn IsNot Nothing Then
            btn.Dock = DockStyle.Fill
            btn.Cursor = Cursors.Hand
        End If

        p.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Removing each handler before adding it keeps exactly one subscription per event, even if
    ''' layout runs again. Direct children get the same handlers so that clicking the icon or
    ''' caption acts like clicking the panel.
    ''' </summary>
    Private Sub AttachPanelClickEvents(p As Panel)
        If p Is Nothing Then Return
        RemoveHandler p.Click, AddressOf PaymentMethodPanel_Click
        AddHandler p.Click, AddressOf PaymentMethodPanel_Click
        RemoveHandler p.MouseEnter, AddressOf PaymentMethodPanel_MouseEnter
        AddHandler p.MouseEnter, AddressOf PaymentMethodPanel_MouseEnter
        RemoveHandler p.MouseLeave, AddressOf PaymentMethodPanel_MouseLeave
        AddHandler p.MouseLeave, AddressOf PaymentMethodPanel_MouseLeave

        For Each ctrl As Control In p.Controls
            RemoveHandler ctrl.Click, AddressOf PaymentMethodPanel_Click
            AddHandler ctrl.Click, AddressOf PaymentMethodPanel_Click
            RemoveHandler ctrl.MouseEnter, AddressOf PaymentMethodPanel_MouseEnter
            AddHandler ctrl.MouseEnter, AddressOf PaymentMethodPanel_MouseEnter
            RemoveHandler ctrl.MouseLeave, AddressOf PaymentMethodPanel_MouseLeave
            AddHandler ctrl.MouseLeave, AddressOf PaymentMethodPanel_MouseLeave
        Next
    End Sub

    ''' <summary>
    ''' A hover on a child control is mapped to its parent panel; only unselected panels get the
    ''' hover tint, so the selected highlight is never overwritten.
    ''' </summary>
    Private Sub PaymentMethodPanel_MouseEnter(sender As Object, e As EventArgs)
        Dim ctrl = TryCast(sender, Control)
        If ctrl Is Nothing Then Return
        Dim p As Panel = TryCast(ctrl, Panel)
        If p Is Nothing AndAlso ctrl.Parent IsNot Nothing Then
            p = TryCast(ctrl.Parent, Panel)
        End If
        If p Is Nothing Then Return

        Dim selectedMethod As String = GetCurrentSelectedMethod()
        Dim isSelected As Boolean = IsPanelSelected(p, selectedMethod)
        If Not isSelected Then
            p.BackColor = Color.FromArgb(241, 245, 249) ' Light slate hover
        End If
    End Sub

    ''' <summary>
    ''' Leaving restores white only for unselected panels, matching the rule in MouseEnter.
    ''' </summary>
    Private Sub PaymentMethodPanel_MouseLeave(sender As Object, e As EventArgs)
        Dim ctrl = TryCast(sender, Control)
        If ctrl Is Nothing Then Return
        Dim p As Panel = TryCast(ctrl, Panel)
        If p Is Nothing AndAlso ctrl.Parent IsNot Nothing Then
            p = TryCast(ctrl.Parent, Panel)
        End If
        If p Is Nothing Then Return

        Dim selectedMethod As String = GetCurrentSelectedMethod()
        Dim isSelected As Boolean = IsPanelSelected(p, selectedMethod)
        If Not isSelected Then
            p.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' A click on a panel or its child is resolved to a mode. The split panel is also recognised by
    ''' its name, ignoring case. The last clicked method is stored before the amounts are rewritten,
    ''' so split stays editable.
    ''' </summary>
    Private Sub PaymentMethodPanel_Click(sender As Object, e As EventArgs)
        Dim ctrl = TryCast(sender, Control)
        If ctrl Is Nothing Then Return

        Dim p As Panel = TryCast(ctrl, Panel)
        If p Is Nothing Then
            p = TryCast(ctrl.Parent, Panel)
        End If
        If p Is Nothing Then Return

        If p Is cashPanel_1 OrElse ctrl Is cash_picture_1 OrElse ctrl Is cash_label_1 Then
            lastSelectedMethod = "cash"
            SelectPaymentMethodType("cash")
        ElseIf p Is cardPanel_1 OrElse ctrl Is card_picture_1 OrElse ctrl Is card_label_1 Then
            lastSelectedMethod = "card"
            SelectPaymentMethodType("card")
        ElseIf p Is creditPanel_1 OrElse ctrl Is credit_picture_1 OrElse ctrl Is credit_label_1 Then
            lastSelectedMethod = "credit"
            SelectPaymentMethodType("credit")
        ElseIf p Is onlinePayment_panel_1 OrElse ctrl Is online_payment_picture_1 OrElse ctrl Is online_payment_label_1 Then
            lastSelectedMethod = "online"
            SelectPaymentMethodType("online")
        ElseIf p Is split_Panel_1 OrElse p.Name.Equals("split_panel_1", StringComparison.OrdinalIgnoreCase) OrElse
                ctrl Is split_picture_1 OrElse ctrl Is split_Label_1 Then
            lastSelectedMethod = "split"
            SelectPaymentMethodType("split")
        End If

        HighlightActivePaymentMethodPanel()
    End Sub

    ''' <summary>
    ''' In cash, card or credit mode, the full net payable goes to the first row of that category
    ''' and all other rows are zeroed. Split zeroes every row so the user types the amounts. Only
    ''' cash falls back to row 0; card, credit or online with no matching row leave everything at 0,
    ''' so the balance equals net and save refuses.
    ''' </summary>
    Private Sub SelectPaymentMethodType(methodType As String)
        Dim netPayableAmount As Decimal = Val(checkout_net_payable_lbl.Text)
        Dim onePaymentAssigned As Boolean = False

        For Each row As DataGridViewRow In paymenttypeGrid.Rows
            If row.IsNewRow Then Continue For
            Select Case methodType
                Case "cash"
                    If IsCashRow(row) AndAlso Not onePaymentAssigned Then
                        row.Cells(2).Value = netPayableAmount
                        onePaymentAssigned = True
                    Else
                        row.Cells(2).Value = 0
                    End If
                Case "card"
                    If IsCardRow(row) AndAlso Not onePaymentAssigned Then
                        row.Cells(2).Value = netPayableAmount
                        onePaymentAssigned = True
                    Else
                        row.Cells(2).Value = 0
                    End If
                Case "credit"
                    If IsCreditRow(row) AndAlso Not onePaymentAssigned Then
                        row.Cells(2).Value = netPayableAmount
                        onePaymentAssigned = True
                    Else
                        row.Cells(2).Value = 0
                    End If
                Case "online"
                    ' Find the online payment method row based on defaultPaymentTypeName
                    Dim targetMethodName As String = defaultPaymentTypeName.Trim()
                    Dim rowName As String = If(row.Cells(1).Value IsNot Nothing, row.Cells(1).Value.ToString().Trim(), "")
                    Dim tagName As String = If(row.Tag IsNot Nothing, row.Tag.ToString().Trim(), "")

                    If Not String.IsNullOrEmpty(targetMethodName) AndAlso (rowName.Equals(targetMethodName, StringComparison.OrdinalIgnoreCase) OrElse tagName.Equals(targetMethodName, StringComparison.OrdinalIgnoreCase)) Then
                        If Not onePaymentAssigned Then
                            row.Cells(2).Value = netPayableAmount
                            onePaymentAssigned = True
                        Else
                            row.Cells(2).Value = 0
                        End If
                    Else
                        row.Cells(2).Value = 0
                    End If
                Case "split"
                    row.Cells(2).Value = 0D
            End Select
        Next

        ' Example: with no cash-like type loaded, choosing cash puts the full amount on whatever
        ' type is in row 0.
        If methodType = "cash" AndAlso Not onePaymentAssigned AndAlso paymenttypeGrid.Rows.Count > 0 Then
            paymenttypeGrid.Rows(0).Cells(2).Value = netPayableAmount
        End If

        CalculateCheckout()
    End Sub

    ''' <summary>
    ''' Makes the grid and the amount column editable only in split mode, and styles each visible
    ''' panel as selected or unselected using the mode inferred from the current amounts.
    ''' </summary>
    Private Sub HighlightActivePaymentMethodPanel()
        Dim allPanels As Panel() = {cashPanel_1, cardPanel_1, creditPanel_1, onlinePayment_panel_1, split_Panel_1}
        Dim selectedMethod As String = GetCurrentSelectedMethod()
        Dim isSplit As Boolean = (selectedMethod = "split" OrElse lastSelectedMethod = "split")

        ' Enable grid input editing for split
        paymenttypeGrid.ReadOnly = Not isSplit
        ' Guards against a grid with fewer than three columns before touching the amount column.
        If paymenttypeGrid.Columns.Count > 2 Then
            paymenttypeGrid.Columns(2).ReadOnly = Not isSplit
        End If

        For Each p As Panel In allPanels
            If p Is Nothing OrElse Not p.Visible Then Continue For

            Dim isSelected As Boolean = IsPanelSelected(p, selectedMethod)
            Dim lbl As Label = GetPanelLabel(p)

            If isSelected Then
                p.BackColor = Color.FromArgb(239, 246, 255) ' Very light blue highlight
                p.BorderStyle = BorderStyle.Fixed3D
                If lbl IsNot Nothing Then
                    lbl.ForeColor = Color.FromArgb(29, 78, 216) ' Strong blue-700 text
                    lbl.Font = New Font("Segoe UI", 10, FontStyle.Bold)
                End If
            Else
                p.BackColor = Color.White
                p.BorderStyle = BorderStyle.FixedSingle
                If lbl IsNot Nothing Then
                    lbl.ForeColor = Color.FromArgb(51, 65, 85) ' Slate-700 text
                    lbl.Font = New Font("Segoe UI", 9.5, FontStyle.Regular)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Maps each panel to its mode name; the split panel is also matched by name, ignoring case,
    ''' and any other panel is never selected.
    ''' </summary>
    Private Function IsPanelSelected(p As Panel, selectedMethod As String) As Boolean
        If p Is Nothing Then Return False
        If p Is cashPanel_1 Then Return selectedMethod = "cash"
        If p Is cardPanel_1 Then Return selectedMethod = "card"
        If p Is creditPanel_1 Then Return selectedMethod = "credit"
        If p Is onlinePayment_panel_1 Then Return selectedMethod = "online"
        If p Is split_Panel_1 OrElse p.Name.Equals("split_panel_1", StringComparison.OrdinalIgnoreCase) Then Return selectedMethod = "split"
        Return False
    End Function

    ''' <summary>
    ''' Returns the caption label for a panel so highlighting can restyle it; unknown panels get
    ''' Nothing and are styled without a label.
    ''' </summary>
    Private Function GetPanelLabel(p As Panel) As Label
        If p Is Nothing Then Return Nothing
        If p Is cashPanel_1 Then Return cash_label_1
        If p Is cardPanel_1 Then Return card_label_1
        If p Is creditPanel_1 Then Return credit_label_1
        If p Is onlinePayment_panel_1 Then Return online_payment_label_1
        If p Is split_Panel_1 OrElse p.Name.Equals("split_panel_1", StringComparison.OrdinalIgnoreCase) Then Return split_Label_1
        Return Nothing
    End Function

    ''' <summary>
    ''' Infers the mode from the amounts. More than one paid row means split. A single category
    ''' whose paid amount equals the net payable to two decimals gives that category, checked in the
    ''' order online, cash, card, credit. Any other positive total means split. With nothing paid,
    ''' the result is split only if Split was the last panel clicked; otherwise it is empty.
    ''' </summary>
    Private Function GetCurrentSelectedMethod() As String
        Dim netPayableAmount As Decimal = Val(checkout_net_payable_lbl.Text)
        Dim cashAmt As Decimal = 0D
        Dim cardAmt As Decimal = 0D
        Dim creditAmt As Decimal = 0D
        Dim onlinePaymentAmt As Decimal = 0D
        Dim totalTyped As Decimal = 0D
        Dim nonEmptyRows As Integer = 0

        Dim targetMethodName As String = defaultPaymentTypeName.Trim()

        For Each rowItem As DataGridViewRow In paymenttypeGrid.Rows
            If rowItem.IsNewRow Then Continue For

            Dim cellName As String = If(rowItem.Cells(1).Value IsNot Nothing, rowItem.Cells(1).Value.ToString().Trim(), "")
            Dim tagName As String = If(rowItem.Tag IsNot Nothing, rowItem.Tag.ToString().Trim(), "")

            Dim valNum As Decimal = Val(rowItem.Cells(2).Value)
            If valNum > 0 Then
                nonEmptyRows += 1
                totalTyped += valNum

                ' Check if this is the online payment row
                If Not String.IsNullOrEmpty(targetMethodName) AndAlso
                   (cellName.Equals(targetMethodName, StringComparison.OrdinalIgnoreCase) OrElse tagName.Equals(targetMethodName, StringComparison.OrdinalIgnoreCase)) Then
                    onlinePaymentAmt += valNum
                Else
                    If IsCashRow(rowItem) Then cashAmt += valNum
                    If IsCardRow(rowItem) Then cardAmt += valNum
                    If IsCreditRow(rowItem) Then creditAmt += valNum
                End If
            End If
        Next

        ' Example: cash 60 and card 40 give two paid rows, so the mode is split.
        If nonEmptyRows > 1 Then Return "split"
        If Math.Round(onlinePaymentAmt, 2) = Math.Round(netPayableAmount, 2) AndAlso onlinePaymentAmt > 0 Then Return "online"
        If Math.Round(cashAmt, 2) = Math.Round(netPayableAmount, 2) AndAlso cashAmt > 0 Then Return "cash"
        ' A "Credit Card" row holding the full amount adds to both card and credit, and card is
        ' tested first, so it reads as card.
        If Math.Round(cardAmt, 2) = Math.Round(netPayableAmount, 2) AndAlso cardAmt > 0 Then Return "card"
        If Math.Round(creditAmt, 2) = Math.Round(netPayableAmount, 2) AndAlso creditAmt > 0 Then Return "credit"
        ' Example: net 100 with a single cash row at 60 is partial, so it reads as split.
        If totalTyped > 0 Then Return "split"
        If lastSelectedMethod = "split" Then Return "split"
        Return ""
    End Function

    ''' <summary>
    ''' The Handles-based route for the cash panel and its children, doing the same as
    ''' PaymentMethodPanel_Click for cash.
    ''' </summary>
    Private Sub cash_click_handler(sender As Object, e As EventArgs) Handles cashPanel_1.Click, cash_picture_1.Click, cash_label_1.Click
        lastSelectedMethod = "cash"
        SelectPaymentMethodType("cash")
        HighlightActivePaymentMethodPanel()
    End Sub

    Private Sub card_click_handler(sender As Object, e As EventArgs) Handles cardPanel_1.Click, card_picture_1.Click, card_label_1.Click
        lastSelectedMethod = "card"
        SelectPaymentMethodType("card")
        HighlightActivePaymentMethodPanel()
    End Sub

    Private Sub credit_click_handler(sender As Object, e As EventArgs) Handles creditPanel_1.Click, credit_picture_1.Click, credit_label_1.Click
        lastSelectedMethod = "credit"
        SelectPaymentMethodType("credit")
        HighlightActivePaymentMethodPanel()
    End Sub

    Private Sub online_click_handler(sender As Object, e As EventArgs) Handles onlinePayment_panel_1.Click, online_payment_picture_1.Click, online_payment_label_1.Click
        lastSelectedMethod = "online"
        SelectPaymentMethodType("online")
        HighlightActivePaymentMethodPanel()
    End Sub

    ''' <summary>
    ''' Choosing split zeroes every amount and unlocks the grid so the user can enter each amount.
    ''' </summary>
    Private Sub split_click_handler(sender As Object, e As EventArgs) Handles split_Panel_1.Click, split_picture_1.Click, split_Label_1.Click
        lastSelectedMethod = "split"
        SelectPaymentMethodType("split")
        HighlightActivePaymentMethodPanel()

    End Sub

    Private Sub creditPanel_1_Paint(sender As Object, e As PaintEventArgs) Handles creditPanel_1.Paint

    End Sub
End Class
