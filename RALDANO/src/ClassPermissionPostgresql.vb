' Works out a permission level for the current user on a named screen from the PostgreSQL auth
' tables, then enables, disables, shows or hides controls on several application forms based on
' that level. GetPermission is the core: it normalises the screen name, checks a cached superuser
' flag, otherwise queries the group and direct permissions, and ranks the codenames it gets back
' into one of five levels. Results go into a shared, process-wide cache keyed by user id and
' screen name, so every instance and every form shares them. The Apply*Permissions methods call
' GetPermission once per screen and only change controls the form actually holds. User, company
' and branch ids are copied from Class_sharedData when an instance is built and copied again
' whenever the company id is found empty.
Imports Npgsql

Public Class ClassPermissionPostgresql
    ' ── DataSharing helper (mirrors ClassPermission) ───────────────────────
    Public ReadOnly Property DataSharing As String
        Get
            ' Read straight through from Class_db_selection on every access, so this instance
            ' keeps no copy that could go stale.
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' The filter text itself comes from Class_db_selection for the given alias. This instance's
    ''' own ids are only refreshed on the way and are not passed into that call.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional ByVal tableAlias As String = "") As String
        ' An empty CompanyId means the shared session data was not ready when this instance was
        ' built, so it is copied again before the filter is requested.
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Copies the session ids at the moment of the call. A later change in Class_sharedData is not
    ''' seen until this runs again, either from the constructor or from the empty-CompanyId checks
    ''' in GetCompanyBranchFilter and GetPermission.
    ''' </summary>
    Public Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    ''' <summary>
    ''' Every query in this class goes through this one connection wrapper and its single command
    ''' object, so parameters have to be cleared before each query is built.
    ''' </summary>
    Private ReadOnly obj As Class_postgresqlConnection
    ''' <summary>
    ''' Per-instance copies of the session ids. Only UserId feeds the permission lookup. CompanyId
    ''' is used just to detect that the copy has not been made yet.
    ''' </summary>
    Private UserId, CompanyId, BranchId As String

    ' Static cache: key = userId:screen, value = permission string.
    Private Shared ReadOnly _permCache As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    ' Cache the is_superuser flag per userId to avoid a DB hit on every permission check
    Private Shared _cachedSuperUser As Boolean? = Nothing
    ''' <summary>
    ''' Pairs with _cachedSuperUser as a single slot. The flag counts only while this id equals the
    ''' current user id, and a different user overwrites both values, so switching users back and
    ''' forth re-queries each time.
    ''' </summary>
    Private Shared _cachedUserId As String = ""

    ''' <summary>
    ''' Builds the connection wrapper before taking the session ids, so GetPermission can query as
    ''' soon as construction finishes.
    ''' </summary>
    Public Sub New()
        obj = New Class_postgresqlConnection()
        InitializeSharedData()
    End Sub

    ' Map UI screen name to the codename prefix used in the permission tables
    ' e.g. "Sales Invoice" -> "sales_invoice" -> "sales_invoice"
    Private Function MapScreenToModel(ByVal screenName As String) As String
        ' Normalisation example: "  Sales Invoice POS " trims to "Sales Invoice POS", lowers to
        ' "sales invoice pos", and becomes "sales_invoice_pos" once spaces are underscores. The
        ' Case list below sends that to "sales_invoice".
        Dim name As String = screenName.Trim().ToLower().Replace(" ", "_")
        ' Matching is on the whole normalised string, so a double space, as in "Sales  Order",
        ' gives "sales__order" and falls through to Case Else.
        Select Case name
            Case "unit_master", "unit" : Return "unit_master"
            Case "category_master", "category" : Return "category_master"
            Case "sub_category_master", "sub_category", "sub_category_form" : Return "sub_category_master"
            Case "brand_master", "brand", "brandform" : Return "brand_master"
            Case "product_master", "item_master", "product" : Return "product_master"
            Case "account_group" : Return "account_group"
            Case "ledger_account", "account_ledger" : Return "account_ledger"
            Case "customer_master", "customer" : Return "customer_master"
            Case "supplier_master", "supplier" : Return "supplier_master"
            Case "bank_account", "bank_account_master" : Return "bank_account_master"
            Case "tax", "tax_master", "vat_master" : Return "tax_master"
            Case "discount_master", "discount" : Return "discount_master"
            Case "store_master", "warehouse_master", "store" : Return "store_master"
            Case "location_master", "location" : Return "location_master"
            Case "branch_profile", "branch" : Return "branch_profile"
            Case "sales_invoice", "sales", "sales_invoice_pos", "pos_sales" : Return "sales_invoice"
            Case "sales_order" : Return "sales_order"
            Case "sales_return", "credit_note" : Return "sales_return"
            Case "purchase_invoice", "purchase" : Return "purchase_invoice"
            Case "purchase_order" : Return "purchase_order"
            ' The mapped value has no underscores, so only codenames whose model part is exactly
            ' "debitnoteinvoice" match through @model.
            Case "debit_note" : Return "debitnoteinvoice"
            ' "payment" and "payment_voucher" both map to "payments_voucher", with the extra s,
            ' and that value is what is matched against the codename's model part in the query.
            Case "payment", "payment_voucher" : Return "payments_voucher"
            Case "receipt", "receipt_voucher" : Return "receipt_voucher"
            Case "contra", "contra_voucher" : Return "contra_voucher"
            Case "journal", "journal_voucher" : Return "journal_voucher"
            ' The query also matches the unmapped screen name, so for "Quotation" a codename model
            ' part of either "estimate_invoice" or "quotation" counts.
            Case "estimate", "quotation" : Return "estimate_invoice"
            Case "delivery_challan" : Return "delivery_challan_invoice"
            Case "opening_stock" : Return "opening_stock_invoice"
            Case "damage_invoice" : Return "damage_invoice"
            Case "stock_adjustment" : Return "stock_adjust_invoice"
            Case "store_transfer" : Return "store_transfer"
            Case "city_master", "city" : Return "city_master"
            Case "state_master", "state" : Return "state_master"
            ' Unlisted names come back as the normalised name itself, so model and screenClean are
            ' the same string. For example, "Credit Note POS" gives "credit_note_pos" for both.
            Case Else : Return name
        End Select
    End Function

    ' Returns the permission level for the given screenName.
    ' - Checks superuser flag first (cached per userId)
    ' - Then checks user/group permissions for the specific screen
    ' Results are cached in _permCache so subsequent calls are instant.
    Public Function GetPermission(ByVal screenName As String) As String
        ' A blank screen name is denied before the cache or the database is touched, so nothing is
        ' stored for it.
        If String.IsNullOrWhiteSpace(screenName) Then Return "deny"
        ' Same lazy refresh as in GetCompanyBranchFilter, so an instance built before login can
        ' still find the user.
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()

        ' Falls back to the live shared user id when this instance's copy is empty.
        Dim currentUserId As String = If(String.IsNullOrEmpty(UserId), Class_sharedData.UserId.ToString(), UserId)
        ' The username falls back to the id string, so the username branch of the queries always
        ' receives a non-empty value whenever there is an id.
        Dim username As String = If(String.IsNullOrEmpty(Class_sharedData.Username), currentUserId, Class_sharedData.Username)
        ' With neither id nor username there is no user to look up. The result is deny and is not
        ' cached.
        If String.IsNullOrEmpty(currentUserId) AndAlso String.IsNullOrEmpty(username) Then Return "deny"

        ' The key is the user id plus the trimmed screen name as given, for example "7:Sales
        ' Order". The dictionary compares case-insensitively, so "7:sales order" hits the same
        ' entry, while the spacing inside the name still matters.
        Dim cacheKey As String = currentUserId & ":" & screenName.Trim()

        ' Return from cache if already resolved this session
        SyncLock _permCache
            ' Hits return the stored level without any database work. This class never removes
            ' entries, so a change made in the permission tables is not seen by later calls for a
            ' key that is already stored.
            If _permCache.ContainsKey(cacheKey) Then
                Return _permCache(cacheKey)
            End If
        End SyncLock

        ' Deny is the starting value, so any path that finds no rights ends up denied.
        Dim myPermission As String = "deny"

        ' Any exception from either query is caught below and turns into deny.
        Try
            ' ── Step 1: Superuser check (cached per userId) ──
            Dim isSuperUser As Boolean = False
            ' The stored flag is reused only when it was produced for this same user id. Otherwise
            ' the user table is queried.
            If _cachedUserId = currentUserId AndAlso _cachedSuperUser.HasValue Then
                isSuperUser = _cachedSuperUser.Value
            Else
                Dim userCmdText As String
                ' Val reads leading digits and CInt converts them, so "5" gives 5 and a
                ' non-numeric id such as "admin" gives 0, which selects the username-only query.
                Dim userIntId As Integer = CInt(Val(currentUserId))
                ' Clears parameters left on the shared command by an earlier query, so the names
                ' added next are not duplicated.
                obj.cmd.Parameters.Clear()
                ' A positive numeric id lets a row match on either the id or the username,
                ' case-insensitively. LIMIT 1 keeps only one row if both match different users.
                If userIntId > 0 Then
                    userCmdText = "SELECT is_superuser FROM users_customuser WHERE id = @userIntId OR LOWER(username) = LOWER(@username) LIMIT 1"
                    obj.cmd.Parameters.AddWithValue("@userIntId", userIntId)
                Else
                    ' With no usable numeric id, only the case-insensitive username can identify
                    ' the row.
                    userCmdText = "SELECT is_superuser FROM users_customuser WHERE LOWER(username) = LOWER(@username) LIMIT 1"
                End If
                ' Added for both query forms, because each of them references @username.
                obj.cmd.Parameters.AddWithValue("@username", If(String.IsNullOrEmpty(username), "", username))
                ' Through the same connection wrapper, the command text and the parameters just
                ' added produce a table of result rows.
                Dim userDt = obj.gettable(userCmdText)
                ' A missing user or a NULL flag leaves isSuperUser False, so the screen-specific
                ' check decides.
                If userDt.Rows.Count > 0 AndAlso Not IsDBNull(userDt.Rows(0)("is_superuser")) Then
                    isSuperUser = Convert.ToBoolean(userDt.Rows(0)("is_superuser"))
                End If
                ' The flag is stored even when it is False, so a non-superuser is not looked up
                ' again while the user id stays the same.
                _cachedUserId = currentUserId
                _cachedSuperUser = isSuperUser
            End If

            ' A superuser gets the top level for every screen without the second query.
            If isSuperUser Then
                myPermission = "full permission"
                ' Written under the lock because the dictionary is shared across all instances.
                SyncLock _permCache : _permCache(cacheKey) = myPermission : End SyncLock
                Return myPermission
            End If

            ' ── Step 2: Screen-specific permission check ──
            Dim model As String = MapScreenToModel(screenName)
            ' Uses the same normalisation as MapScreenToModel, without the mapping, so the query
            ' can match either the mapped model or the raw screen name.
            Dim screenClean As String = screenName.Trim().ToLower().Replace(" ", "_")

            ' This is the union of rights granted through the user's groups and rights granted to
            ' the user directly, with duplicates removed. A permission matches when its codename,
            ' without the add_, change_, delete_ or view_ prefix, equals the mapped model or the
            ' normalised screen name, or when its name, without the leading "can <action> " and
            ' with spaces as underscores, equals the normalised screen name. The match is exact,
            ' so for "Sales Order" only codenames such as add_sales_order and change_sales_order
            ' match.
            Dim permCmdText As String = "
                SELECT DISTINCT LOWER(P.codename) AS codename
                FROM auth_permission P
                INNER JOIN auth_group_permissions GP ON P.id = GP.permission_id
                INNER JOIN users_customuser_groups UCG ON GP.group_id = UCG.group_id
                INNER JOIN users_customuser U ON UCG.customuser_id = U.id
                WHERE (U.id = @userIntId OR LOWER(U.username) = LOWER(@username))
                  AND (
                      REGEXP_REPLACE(LOWER(P.codename), '^(add|change|delete|view)_', '') IN (@model, @screenClean)
                      OR REPLACE(REGEXP_REPLACE(LOWER(P.name), '^can [a-z]+ ', ''), ' ', '_') = @screenClean
                  )
                UNION
                SELECT DISTINCT LOWER(P.codename) AS codename
                FROM auth_permission P
                INNER JOIN users_customuser_user_permissions UUP ON P.id = UUP.permission_id
                INNER JOIN users_customuser U ON UUP.customuser_id = U.id
                WHERE (U.id = @userIntId OR LOWER(U.username) = LOWER(@username))
                  AND (
                      REGEXP_REPLACE(LOWER(P.codename), '^(add|change|delete|view)_', '') IN (@model, @screenClean)
                      OR REPLACE(REGEXP_REPLACE(LOWER(P.name), '^can [a-z]+ ', ''), ' ', '_') = @screenClean
                  )"

            ' The superuser query's parameters are cleared so this query receives exactly the four
            ' it references.
            obj.cmd.Parameters.Clear()
            ' The id goes in as the numeric result of Val, so a non-numeric id becomes 0 here too,
            ' and only the username comparison can then identify the user.
            obj.cmd.Parameters.AddWithValue("@userIntId", Val(currentUserId))
            obj.cmd.Parameters.AddWithValue("@username", If(String.IsNullOrEmpty(username), "", username))
            obj.cmd.Parameters.AddWithValue("@model", model)
            ' Also compared against the permission name with its "can <action> " prefix removed
            ' and spaces turned into underscores. For example, a name "Can add sales order"
            ' becomes "sales_order".
            obj.cmd.Parameters.AddWithValue("@screenClean", screenClean)

            ' Each returned row is one distinct lower-cased codename from either the group path or
            ' the direct path.
            Dim permDt = obj.gettable(permCmdText)

            ' Every codename returned counts toward the one result for this screen.
            If permDt.Rows.Count > 0 Then
                ' Each flag records whether any returned codename carries that action prefix.
                ' Together they feed the ranking below.
                Dim hasDelete As Boolean = False
                Dim hasChange As Boolean = False
                Dim hasAdd As Boolean = False
                Dim hasView As Boolean = False

                For Each row As DataRow In permDt.Rows
                    ' Lower-cased again even though the query already lowers it, so the prefix
                    ' tests below are case-insensitive either way.
                    Dim codename As String = row("codename").ToString().ToLower()
                    If codename.StartsWith("delete_") Then hasDelete = True
                    If codename.StartsWith("change_") Then hasChange = True
                    If codename.StartsWith("add_") Then hasAdd = True
                    If codename.StartsWith("view_") Then hasView = True
                Next

                ' Ranking from the flags: delete plus change gives full permission; change alone
                ' gives modify; otherwise add, then view. For example, {view_sales_order,
                ' add_sales_order} gives "add", and {delete_sales_order, view_sales_order} gives
                ' "read", because delete without change does not reach full.
                If hasDelete AndAlso hasChange Then
                    myPermission = "full permission"
                ElseIf hasChange Then
                    myPermission = "modify"
                ElseIf hasAdd Then
                    myPermission = "add"
                ElseIf hasView Then
                    myPermission = "read"
                Else
                    ' Reached only when rows matched on the name comparison and none of their
                    ' codenames starts with one of the four action prefixes.
                    myPermission = "deny"
                End If
            Else
                ' No matching rows at all is the same as no rights.
                myPermission = "deny"
            End If

        Catch ex As Exception
            ' The failure result returns before the cache write, so the next call for this key
            ' queries again instead of keeping a stored deny.
            myPermission = "deny"
            Return myPermission
        End Try

        ' Store result in cache
        SyncLock _permCache
            ' Only the screen-specific result reaches this line. It is stored for later calls, and
            ' the superuser path has already returned.
            _permCache(cacheKey) = myPermission
        End SyncLock

        ' The result is always one of deny, read, add, modify or full permission.
        Return myPermission
    End Function

    ' Extension method-like helper to apply permissions to a form
    Public Sub ApplyParentForm3Permissions(ByVal form As ParentForm3)
        ' Only a deny disables anything here. Read, add, modify and full leave each button as it
        ' already is, and nothing is re-enabled.
        If form Is Nothing Then Return
        ' Sales: hide sale button if denied
        Dim perm As String

        ' Sales
        perm = GetPermission("Sales")
        ' "Sales" is a separate cache entry from "Sales Invoice". Its screen name "sales" is also
        ' matched exactly against codenames, so the result can differ from the Sales Invoice
        ' check.
        If perm = "deny" Then
            ' Each control is checked for Nothing before use, so a form variant without the
            ' control is skipped.
            If form.saleButton IsNot Nothing Then form.saleButton.Enabled = False
        End If

        ' Payment
        perm = GetPermission("Payment")
        ' "Payment" maps to the payments_voucher model, the same cache entry and result as the
        ' Payment check on the other forms.
        If perm = "deny" Then
            If form.accountVoucherBtn IsNot Nothing Then form.accountVoucherBtn.Enabled = False
        End If

        ' Item Master
        perm = GetPermission("Item Master")
        ' "Item Master" maps to product_master but is cached under its own key, and its name
        ' comparison uses "item_master", so it can differ from the Product Master check.
        If perm = "deny" Then
            If form.InventoryMainBtn IsNot Nothing Then form.InventoryMainBtn.Enabled = False
        End If

        ' Customer
        perm = GetPermission("Customer")
        ' "Customer" maps to customer_master like "Customer Master", but with a different
        ' screenClean, so only the codename model part is guaranteed to match the same way.
        If perm = "deny" Then
            If form.masterMainBtn IsNot Nothing Then form.masterMainBtn.Enabled = False
        End If

        ' Reports
        perm = GetPermission("Reports")
        ' "Reports", "Settings" and "Zatca Invoice Upload" are not in the mapping list, so their
        ' codenames must end in the normalised screen name itself, for example reports or
        ' zatca_invoice_upload.
        If perm = "deny" Then
            If form.ReportsMainBtn IsNot Nothing Then form.ReportsMainBtn.Enabled = False
        End If

        ' Settings
        perm = GetPermission("Settings")
        If perm = "deny" Then
            If form.settings_mainBtn IsNot Nothing Then form.settings_mainBtn.Enabled = False
        End If

        'Zatca invoice upload
        perm = GetPermission("Zatca Invoice Upload")
        If perm = "deny" Then
            If form.zatcaMainBtn IsNot Nothing Then form.zatcaMainBtn.Enabled = False
        End If

    End Sub


    Public Sub ApplyParentForm1Permissions(ByVal form As parentForm1)
        ' Unlike the ParentForm3 version, read also disables controls here, so a button stays
        ' usable only with add, modify or full permission on its screen.
        If form Is Nothing Then Return


        Dim perm As String

        ' ---  Financial Report ---
        perm = GetPermission("Financial Report")
        ' This block also changes the profit controls on voucherForm's default form instance, not
        ' only on the form passed in. That is why ApplyVoucherFormPermissions exists to apply the
        ' same rule to a given voucherForm.
        If perm = "deny" OrElse perm = "read" Then
            If form.finiancialFlow2panel IsNot Nothing Then form.finiancialFlow2panel.Enabled = False
            ' These two lines have no Nothing check, unlike the form controls above them.
            voucherForm.ProfitBtn.Visible = False
            voucherForm.profitTxt.Visible = False
        ElseIf perm = "full permission" OrElse perm = "full" Then
            voucherForm.ProfitBtn.Visible = True
            voucherForm.profitTxt.Visible = True
        End If

        ' --- Reports ---
        perm = GetPermission("Reports")
        ' Each block below follows the same pattern: one GetPermission call, then disabling the
        ' form's controls for that screen on deny or read. The cache makes repeated screen names
        ' across these methods cost nothing after the first call.
        If perm = "deny" OrElse perm = "read" Then
            If form.transactionReportFlowpanel IsNot Nothing Then form.transactionReportFlowpanel.Enabled = False
        End If

        ' --- Utilities ---
        perm = GetPermission("Utilities")
        If perm = "deny" OrElse perm = "read" Then
            If form.UtilitielsFlowLayoutPanel IsNot Nothing Then form.UtilitielsFlowLayoutPanel.Enabled = False
        End If

        ' --- Zatca Invoice Upload ---
        perm = GetPermission("Zatca Invoice Upload")
        ' Both the submission button and its report are tied to one screen permission.
        If perm = "deny" OrElse perm = "read" Then
            If form.zatcainvoicesubmissionbtn IsNot Nothing Then form.zatcainvoicesubmissionbtn.Enabled = False
            If form.submittion_rpt_btn IsNot Nothing Then form.submittion_rpt_btn.Enabled = False
        End If

        ' --- Settings ---
        perm = GetPermission("Settings")
        If perm = "deny" OrElse perm = "read" Then
            If form.SettingsFlowLayoutPanel IsNot Nothing Then form.SettingsFlowLayoutPanel.Enabled = False
        End If

        ' --- Payment ---
        perm = GetPermission("Payment")
        ' Voucher and report buttons for a screen share the same result, so the report is disabled
        ' together with the entry screen.
        If perm = "deny" OrElse perm = "read" Then
            If form.paymentVoucherBtn IsNot Nothing Then form.paymentVoucherBtn.Enabled = False
            If form.payment_report_btn IsNot Nothing Then form.payment_report_btn.Enabled = False
        End If

        ' --- Receipt ---
        perm = GetPermission("Receipt")
        If perm = "deny" OrElse perm = "read" Then
            If form.receiptVoucherBtn IsNot Nothing Then form.receiptVoucherBtn.Enabled = False
            If form.receipt_report_btn IsNot Nothing Then form.receipt_report_btn.Enabled = False
        End If

        ' --- Contra ---
        perm = GetPermission("Contra")
        If perm = "deny" OrElse perm = "read" Then
            If form.contraVoucherBtn IsNot Nothing Then form.contraVoucherBtn.Enabled = False
        End If

        ' --- Journal ---
        perm = GetPermission("Journal")
        If perm = "deny" OrElse perm = "read" Then
            If form.journalVoucherBtn IsNot Nothing Then form.journalVoucherBtn.Enabled = False
        End If

        ' --- Expenses ---
        perm = GetPermission("Expenses")
        If perm = "deny" OrElse perm = "read" Then
            If form.expenseVoucherBtn IsNot Nothing Then form.expenseVoucherBtn.Enabled = False
            If form.expensesmasterbtn IsNot Nothing Then form.expensesmasterbtn.Enabled = False
        End If

        ' --- Quotation ---
        perm = GetPermission("Quotation")
        ' "Quotation" resolves through the estimate_invoice model, as traced in MapScreenToModel.
        If perm = "deny" OrElse perm = "read" Then
            If form.quotationBtn IsNot Nothing Then form.quotationBtn.Enabled = False
            If form.Quotationrptbtn IsNot Nothing Then form.Quotationrptbtn.Enabled = False
        End If

        ' --- Contract ---
        perm = GetPermission("Contract")
        If perm = "deny" OrElse perm = "read" Then
            If form.contractBtn IsNot Nothing Then form.contractBtn.Enabled = False
            If form.contractrptbtn IsNot Nothing Then form.contractrptbtn.Enabled = False
        End If

        ' --- Opening Stock ---
        perm = GetPermission("Opening Stock")
        If perm = "deny" OrElse perm = "read" Then
            If form.openingstockbtn IsNot Nothing Then form.openingstockbtn.Enabled = False
            If form.openingstockrptbtn IsNot Nothing Then form.openingstockrptbtn.Enabled = False
        End If

        ' --- Stock Adjustment ---
        perm = GetPermission("Stock Adjustment")
        If perm = "deny" OrElse perm = "read" Then
            If form.stockadjustmentbtn IsNot Nothing Then form.stockadjustmentbtn.Enabled = False
        End If

        ' --- Product Master ---
        perm = GetPermission("Product Master")
        ' Read or deny disables the product screen, its report and bulk update together.
        If perm = "deny" OrElse perm = "read" Then
            If form.productmasterbtn IsNot Nothing Then form.productmasterbtn.Enabled = False
            If form.masterrptBtn IsNot Nothing Then form.masterrptBtn.Enabled = False
            If form.ProductBulkUpdationBtn IsNot Nothing Then form.ProductBulkUpdationBtn.Enabled = False
        ElseIf perm = "modify" OrElse perm = "full permission" Then
            If form.ProductBulkUpdationBtn IsNot Nothing Then form.ProductBulkUpdationBtn.Enabled = True
        End If

        ' --- Category ---
        perm = GetPermission("Category Master")
        If perm = "deny" OrElse perm = "read" Then
            If form.categorymasterbtn IsNot Nothing Then form.categorymasterbtn.Enabled = False
            If form.category_rpt_btn IsNot Nothing Then form.category_rpt_btn.Enabled = False
        End If

        ' --- Unit Master ---
        perm = GetPermission("Unit Master")
        If perm = "deny" OrElse perm = "read" Then
            If form.unitmasterbtn IsNot Nothing Then form.unitmasterbtn.Enabled = False
        End If

        ' --- Barcode Merge ---
        perm = GetPermission("Barcode Merge")
        If perm = "deny" OrElse perm = "read" Then
            If form.barcodemergebtn IsNot Nothing Then form.barcodemergebtn.Enabled = False
        End If

        ' --- Base Unit Change ---
        perm = GetPermission("Base Unit Change")
        If perm = "deny" OrElse perm = "read" Then
            If form.skutoupcconverterbtn IsNot Nothing Then form.skutoupcconverterbtn.Enabled = False
        End If

        ' --- Tax ---
        perm = GetPermission("Tax")
        If perm = "deny" OrElse perm = "read" Then
            If form.tax_masterBtm IsNot Nothing Then form.tax_masterBtm.Enabled = False
        End If

        ' --- Payment Type ---
        perm = GetPermission("Payment Type")
        If perm = "deny" OrElse perm = "read" Then
            If form.PaymentMasterNtn IsNot Nothing Then form.PaymentMasterNtn.Enabled = False
        End If

        ' --- Sales Invoice POS ---
        perm = GetPermission("Sales Invoice POS")
        ' "Sales Invoice POS" maps to sales_invoice, but it is cached separately and has
        ' screenClean "sales_invoice_pos", so its result can differ from the Sales Invoice check.
        If perm = "deny" OrElse perm = "read" Then
            If form.SalesPOSbtn IsNot Nothing Then form.SalesPOSbtn.Enabled = False
        End If

        ' --- Sales Invoice ---
        perm = GetPermission("Sales Invoice")
        If perm = "deny" OrElse perm = "read" Then
            If form.saleButton IsNot Nothing Then form.saleButton.Enabled = False
        End If

        ' Credit Note - POS
        perm = GetPermission("Credit Note POS")
        ' "Credit Note POS" is not in the mapping list, so only credit_note_pos codenames or names
        ' match, not the sales_return ones used by "Credit Note".
        If perm = "deny" OrElse perm = "read" Then
            If form.sales_returnPOSmainBtn IsNot Nothing Then form.sales_returnPOSmainBtn.Enabled = False

        End If

        ' Credit Note
        perm = GetPermission("Credit Note")
        If perm = "deny" OrElse perm = "read" Then
            If form.SalesReturnBtn IsNot Nothing Then form.SalesReturnBtn.Enabled = False

        End If

        ' --- Sales Order ---
        perm = GetPermission("Sales Order")
        If perm = "deny" OrElse perm = "read" Then
            If form.salesOrderBtn IsNot Nothing Then form.salesOrderBtn.Enabled = False
            If form.salesorderrptbtn IsNot Nothing Then form.salesorderrptbtn.Enabled = False
        End If

        ' --- Delivery Challan ---
        perm = GetPermission("Delivery Challan")
        If perm = "deny" OrElse perm = "read" Then
            If form.deliveryChallanBtn IsNot Nothing Then form.deliveryChallanBtn.Enabled = False
            If form.deliverychallanrptbtn IsNot Nothing Then form.deliverychallanrptbtn.Enabled = False
        End If

        ' --- Purchase Invoice ---
        perm = GetPermission("Purchase Invoice")
        If perm = "deny" OrElse perm = "read" Then
            If form.purchaseBtn IsNot Nothing Then form.purchaseBtn.Enabled = False
        End If

        ' --- Debit Note ---
        perm = GetPermission("Debit Note")
        ' "Debit Note" maps to debitnoteinvoice, as explained in MapScreenToModel.
        If perm = "deny" OrElse perm = "read" Then
            If form.purchasereturnBtn IsNot Nothing Then form.purchasereturnBtn.Enabled = False
        End If

        ' --- Customer Master ---
        perm = GetPermission("Customer Master")
        If perm = "deny" OrElse perm = "read" Then
            If form.customermasterbtn IsNot Nothing Then form.customermasterbtn.Enabled = False
            If form.customerrpt_btn IsNot Nothing Then form.customerrpt_btn.Enabled = False
        End If

        ' --- Supplier Master ---
        perm = GetPermission("Supplier Master")
        If perm = "deny" OrElse perm = "read" Then
            If form.suppliermasterbtn IsNot Nothing Then form.suppliermasterbtn.Enabled = False
            If form.supplier_detailsBtn IsNot Nothing Then form.supplier_detailsBtn.Enabled = False
        End If

        ' --- Nature of Account ---
        perm = GetPermission("Nature of Account")
        If perm = "deny" OrElse perm = "read" Then
            If form.natureofaccountsbtn IsNot Nothing Then form.natureofaccountsbtn.Enabled = False
        End If

        ' --- Account Group ---
        perm = GetPermission("Account Group")
        If perm = "deny" OrElse perm = "read" Then
            If form.accountgroupbtn IsNot Nothing Then form.accountgroupbtn.Enabled = False
        End If

        ' --- State Master ---
        perm = GetPermission("State Master")
        If perm = "deny" OrElse perm = "read" Then
            If form.statemasterbtn IsNot Nothing Then form.statemasterbtn.Enabled = False
        End If

        ' --- City Master ---
        perm = GetPermission("City Master")
        If perm = "deny" OrElse perm = "read" Then
            If form.citymasterbtn IsNot Nothing Then form.citymasterbtn.Enabled = False
        End If

        ' --- Ledger Account ---
        perm = GetPermission("Ledger Account")
        If perm = "deny" OrElse perm = "read" Then
            If form.ledgeraccountbtn IsNot Nothing Then form.ledgeraccountbtn.Enabled = False
        End If

        ' --- User Master ---
        perm = GetPermission("User Master")
        If perm = "deny" OrElse perm = "read" Then
            If form.usermangementbtn IsNot Nothing Then form.usermangementbtn.Enabled = False
        End If

        ' --- Security Master ---
        perm = GetPermission("Security Master")
        If perm = "deny" OrElse perm = "read" Then
            If form.usersecuritybtn IsNot Nothing Then form.usersecuritybtn.Enabled = False
        End If

        ' --- Cash And Bank ---
        perm = GetPermission("Cash And Bank")
        If perm = "deny" OrElse perm = "read" Then
            If form.bankmasterbtn IsNot Nothing Then form.bankmasterbtn.Enabled = False
        End If

        ' --- Sales Report ---
        perm = GetPermission("Sales Report")
        If perm = "deny" OrElse perm = "read" Then
            If form.salesrptbtn IsNot Nothing Then form.salesrptbtn.Enabled = False
            If form.salesreturnrptbtn IsNot Nothing Then form.salesreturnrptbtn.Enabled = False
        End If

        ' --- Purchase Report ---
        perm = GetPermission("Purchase Report")
        If perm = "deny" OrElse perm = "read" Then
            If form.purchaserptbtn IsNot Nothing Then form.purchaserptbtn.Enabled = False
            If form.purchasereturnrptbtn IsNot Nothing Then form.purchasereturnrptbtn.Enabled = False
        End If

        ' --- Purchase Order ---
        perm = GetPermission("Purchase Order")
        If perm = "deny" OrElse perm = "read" Then
            If form.purchaseorderbtn IsNot Nothing Then form.purchaseorderbtn.Enabled = False
            If form.purchaseorderrptbtn IsNot Nothing Then form.purchaseorderrptbtn.Enabled = False
        End If

        ' --- Damaged Item ---
        perm = GetPermission("Damage")
        ' "Damage" is not in the mapping list (only "damage_invoice" is), so the codename model
        ' part must be exactly "damage".
        If perm = "deny" OrElse perm = "read" Then
            If form.damageditembtn IsNot Nothing Then form.damageditembtn.Enabled = False
            If form.damagerptbtn IsNot Nothing Then form.damagerptbtn.Enabled = False
        End If

        ' --- Product Location Finder ---
        perm = GetPermission("Product Location Finder")
        If perm = "deny" OrElse perm = "read" Then
            If form.productlocationfinderbtn IsNot Nothing Then form.productlocationfinderbtn.Enabled = False
        End If

        ' --- Daybook ---
        perm = GetPermission("Daybook")
        If perm = "deny" OrElse perm = "read" Then
            If form.daybookbtn IsNot Nothing Then form.daybookbtn.Enabled = False
        End If

        ' --- Vat Status ---
        perm = GetPermission("Vat Status")
        If perm = "deny" OrElse perm = "read" Then
            If form.taxreportbtn IsNot Nothing Then form.taxreportbtn.Enabled = False
        End If

        ' --- Stock Status ---
        perm = GetPermission("Stock Status")
        If perm = "deny" OrElse perm = "read" Then
            If form.stockbtn IsNot Nothing Then form.stockbtn.Enabled = False
            If form.stockRpt_btn IsNot Nothing Then form.stockRpt_btn.Enabled = False
        End If

        ' --- Duty Schedule ---
        perm = GetPermission("Duty Schedule")
        If perm = "deny" OrElse perm = "read" Then
            If form.dutyschedulebtn IsNot Nothing Then form.dutyschedulebtn.Enabled = False
        End If

        ' --- Price Check ---
        perm = GetPermission("Price Check")
        ' Only the default voucherForm instance's button is changed here, with no Nothing check.
        If perm = "deny" OrElse perm = "read" Then
            voucherForm.priceCheckBtn.Enabled = False
        End If

    End Sub

    ' Apply Inventory Management form permissions
    Public Sub ApplyInventoryManagementPermissions(ByVal form As inventory_management)
        ' Same deny-or-read rule as ApplyParentForm1Permissions, applied to this form's menu items
        ' and toolstrip buttons.
        If form Is Nothing Then Return


        Dim perm As String

        ' --- Financial Report ---
        perm = GetPermission("Financial Report")
        ' Every financial report menu item is tied to this one screen. VatReportToolStripMenuItem
        ' is also disabled by the Vat Status check further down, so a deny or read result from
        ' either one disables it.
        If perm = "deny" OrElse perm = "read" Then
            If form.VatReportToolStripMenuItem IsNot Nothing Then form.VatReportToolStripMenuItem.Enabled = False
            If form.TransactionReportToolStripMenuItem IsNot Nothing Then form.TransactionReportToolStripMenuItem.Enabled = False
            If form.ProfitReportToolStripMenuItem IsNot Nothing Then form.ProfitReportToolStripMenuItem.Enabled = False
            If form.DueReportToolStripMenuItem IsNot Nothing Then form.DueReportToolStripMenuItem.Enabled = False
            If form.LedgerReportToolStripMenuItem IsNot Nothing Then form.LedgerReportToolStripMenuItem.Enabled = False
            If form.TrialBalanceReportToolStripMenuItem IsNot Nothing Then form.TrialBalanceReportToolStripMenuItem.Enabled = False
            If form.TradingPLAccountReportToolStripMenuItem IsNot Nothing Then form.TradingPLAccountReportToolStripMenuItem.Enabled = False
            ' Same effect on the default voucherForm instance as in ApplyParentForm1Permissions,
            ' so whichever of the two methods runs last decides the profit controls' visibility.
            voucherForm.ProfitBtn.Visible = False
            voucherForm.profitTxt.Visible = False
        ElseIf perm = "full permission" OrElse perm = "full" Then
            voucherForm.ProfitBtn.Visible = True
            voucherForm.profitTxt.Visible = True
        End If

        ' --- Reports ---
        perm = GetPermission("Reports")
        If perm = "deny" OrElse perm = "read" Then
            If form.DeletedInvoiceToolStripMenuItem IsNot Nothing Then form.DeletedInvoiceToolStripMenuItem.Enabled = False
            ' PurchaseDetailsToolStripMenuItem is also disabled under Purchase Invoice and
            ' Purchase Report. These checks only ever disable it, so their order does not matter.
            If form.PurchaseDetailsToolStripMenuItem IsNot Nothing Then form.PurchaseDetailsToolStripMenuItem.Enabled = False
            If form.ProductMasterToolStripMenuItem1 IsNot Nothing Then form.ProductMasterToolStripMenuItem1.Enabled = False
            If form.PurchaseReturnToolStripMenuItem IsNot Nothing Then form.PurchaseReturnToolStripMenuItem.Enabled = False
            If form.TransactionHistoryToolStripMenuItem IsNot Nothing Then form.TransactionHistoryToolStripMenuItem.Enabled = False
        End If

        ' --- Utilities ---
        perm = GetPermission("Utilities")
        If perm = "deny" OrElse perm = "read" Then
            If form.DateClosingToolStripMenuItem IsNot Nothing Then form.DateClosingToolStripMenuItem.Enabled = False
            If form.AccountsLockToolStripMenuItem IsNot Nothing Then form.AccountsLockToolStripMenuItem.Enabled = False
            If form.BillEntryToolStripMenuItem IsNot Nothing Then form.BillEntryToolStripMenuItem.Enabled = False
        End If

        ' --- Zatca Invoice Upload ---
        perm = GetPermission("Zatca Invoice Upload")
        If perm = "deny" OrElse perm = "read" Then
            If form.ZatcaInvoiceSubmissionToolStripMenuItem IsNot Nothing Then form.ZatcaInvoiceSubmissionToolStripMenuItem.Enabled = False
            If form.ZatcaReportToolStripMenuItem IsNot Nothing Then form.ZatcaReportToolStripMenuItem.Enabled = False
            If form.invoiceSubmissionBtn IsNot Nothing Then form.invoiceSubmissionBtn.Enabled = False
        End If

        ' --- Settings ---
        perm = GetPermission("Settings")
        If perm = "deny" OrElse perm = "read" Then
            If form.SettingsToolStripMenuItem1 IsNot Nothing Then form.SettingsToolStripMenuItem1.Enabled = False
        End If

        ' --- Payment ---
        perm = GetPermission("Payment")
        If perm = "deny" OrElse perm = "read" Then
            If form.PaymentVoucherToolStripMenuItem IsNot Nothing Then form.PaymentVoucherToolStripMenuItem.Enabled = False
            If form.PaymentReportToolStripMenuItem IsNot Nothing Then form.PaymentReportToolStripMenuItem.Enabled = False
        End If

        ' --- Receipt ---
        perm = GetPermission("Receipt")
        If perm = "deny" OrElse perm = "read" Then
            If form.ReceiptVoucherToolStripMenuItem IsNot Nothing Then form.ReceiptVoucherToolStripMenuItem.Enabled = False
            If form.ReceiptReportToolStripMenuItem IsNot Nothing Then form.ReceiptReportToolStripMenuItem.Enabled = False
        End If

        ' --- Contra ---
        perm = GetPermission("Contra")
        If perm = "deny" OrElse perm = "read" Then
            If form.ContraVoucherToolStripMenuItem IsNot Nothing Then form.ContraVoucherToolStripMenuItem.Enabled = False
        End If

        ' --- Journal ---
        perm = GetPermission("Journal")
        If perm = "deny" OrElse perm = "read" Then
            If form.JournalVoucherToolStripMenuItem IsNot Nothing Then form.JournalVoucherToolStripMenuItem.Enabled = False
        End If

        ' --- Expenses ---
        perm = GetPermission("Expenses")
        If perm = "deny" OrElse perm = "read" Then
            If form.ExpenseVoucherToolStripMenuItem IsNot Nothing Then form.ExpenseVoucherToolStripMenuItem.Enabled = False
            If form.ExpensesReportToolStripMenuItem IsNot Nothing Then form.ExpensesReportToolStripMenuItem.Enabled = False
        End If

        ' --- Quotation ---
        perm = GetPermission("Quotation")
        If perm = "deny" OrElse perm = "read" Then
            ' ToolStripSeparator12 is disabled along with the quotation items.
            If form.ToolStripButton12 IsNot Nothing Then form.ToolStripButton12.Enabled = False
            If form.QuotationToolStripMenuItem1 IsNot Nothing Then form.QuotationToolStripMenuItem1.Enabled = False
            If form.ToolStripSeparator12 IsNot Nothing Then form.ToolStripSeparator12.Enabled = False
        End If

        ' --- Contract ---
        perm = GetPermission("Contract")
        If perm = "deny" OrElse perm = "read" Then
            If form.ContractInvoiceToolStripMenuItem IsNot Nothing Then form.ContractInvoiceToolStripMenuItem.Enabled = False
        End If

        ' --- Opening Stock ---
        perm = GetPermission("Opening Stock")
        If perm = "deny" OrElse perm = "read" Then
            If form.StockMaintainToolStripMenuItem IsNot Nothing Then form.StockMaintainToolStripMenuItem.Enabled = False
            If form.ToolStripButton16 IsNot Nothing Then form.ToolStripButton16.Enabled = False
        End If

        ' --- Stock Adjustment ---
        perm = GetPermission("Stock Adjustment")
        If perm = "deny" OrElse perm = "read" Then
            If form.StockAdjustmentToolStripMenuItem IsNot Nothing Then form.StockAdjustmentToolStripMenuItem.Enabled = False
        End If

        ' --- Product Master ---
        perm = GetPermission("Product Master")
        If perm = "deny" OrElse perm = "read" Then
            ' The expiry alert and its separator are disabled along with the product items on deny
            ' or read.
            If form.product_m_btn IsNot Nothing Then form.product_m_btn.Enabled = False
            If form.expirealertmainBtn IsNot Nothing Then form.expirealertmainBtn.Enabled = False
            If form.ToolStripSeparator4 IsNot Nothing Then form.ToolStripSeparator4.Enabled = False
            If form.ProductBulkUpdationToolStripMenuItem IsNot Nothing Then form.ProductBulkUpdationToolStripMenuItem.Enabled = False
        ElseIf perm = "modify" OrElse perm = "full permission" Then
            ' On modify or full, the expiry alert and its separator are re-enabled only when the
            ' shared shop type is exactly "Super Market". Any other type leaves them as they were.
            If Class_sharedData.Shoptype = "Super Market" Then
                If form.expirealertmainBtn IsNot Nothing Then form.expirealertmainBtn.Enabled = True
                If form.ToolStripSeparator4 IsNot Nothing Then form.ToolStripSeparator4.Enabled = True
            End If
            ' Bulk update is re-enabled on modify or full regardless of shop type. An add result
            ' leaves it unchanged.
            If form.ProductBulkUpdationToolStripMenuItem IsNot Nothing Then form.ProductBulkUpdationToolStripMenuItem.Enabled = True
        End If

        ' --- Category Master ---
        perm = GetPermission("Category Master")
        If perm = "deny" OrElse perm = "read" Then
            If form.CategoryToolStripMenuItem1 IsNot Nothing Then form.CategoryToolStripMenuItem1.Enabled = False
            If form.category_m_btn IsNot Nothing Then form.category_m_btn.Enabled = False
        End If

        ' --- Unit Master ---
        perm = GetPermission("Unit Master")
        If perm = "deny" OrElse perm = "read" Then
            If form.UnitToolStripMenuItem IsNot Nothing Then form.UnitToolStripMenuItem.Enabled = False
        End If

        ' --- Barcode Merge ---
        perm = GetPermission("Barcode Merge")
        If perm = "deny" OrElse perm = "read" Then
            If form.BarcodeMergeToolStripMenuItem IsNot Nothing Then form.BarcodeMergeToolStripMenuItem.Enabled = False
        End If

        ' --- Base Unit Change ---
        perm = GetPermission("Base Unit Change")
        If perm = "deny" OrElse perm = "read" Then
            If form.BaseUnitChangeToolStripMenuItem IsNot Nothing Then form.BaseUnitChangeToolStripMenuItem.Enabled = False
        End If

        ' --- Sales Invoice POS ---
        perm = GetPermission("Sales Invoice POS")
        If perm = "deny" OrElse perm = "read" Then
            If form.SalesInvoicePOSToolStripMenuItem IsNot Nothing Then form.SalesInvoicePOSToolStripMenuItem.Enabled = False
        End If

        ' --- Sales Invoice ---
        perm = GetPermission("Sales Invoice")
        If perm = "deny" OrElse perm = "read" Then
            ' SalesDetailsToolStripMenuItem is disabled here and again under Sales Report. Denying
            ' either screen is enough to disable it.
            If form.SalesInvoiceToolStripMenuItem IsNot Nothing Then form.SalesInvoiceToolStripMenuItem.Enabled = False
            If form.ToolStripButton2 IsNot Nothing Then form.ToolStripButton2.Enabled = False
            If form.SalesDetailsToolStripMenuItem IsNot Nothing Then form.SalesDetailsToolStripMenuItem.Enabled = False

        End If

        ' --- Credit Note ---
        perm = GetPermission("Credit Note")
        ' The Credit Note check disables the items named here, which differ from those in the
        ' Debit Note block below.
        If perm = "deny" OrElse perm = "read" Then
            If form.PurchaseInvoiceToolStripMenuItem IsNot Nothing Then form.PurchaseInvoiceToolStripMenuItem.Enabled = False
            If form.ToolStripButton11 IsNot Nothing Then form.ToolStripButton11.Enabled = False
        End If

        ' --- Sales Order ---
        perm = GetPermission("Sales Order")
        If perm = "deny" OrElse perm = "read" Then
            If form.SalesOrderToolStripMenuItem IsNot Nothing Then form.SalesOrderToolStripMenuItem.Enabled = False
        End If

        ' --- Delivery Challan ---
        perm = GetPermission("Delivery Challan")
        If perm = "deny" OrElse perm = "read" Then
            If form.DeliveryNoteToolStripMenuItem IsNot Nothing Then form.DeliveryNoteToolStripMenuItem.Enabled = False
            If form.DeliveryChallanReportToolStripMenuItem IsNot Nothing Then form.DeliveryChallanReportToolStripMenuItem.Enabled = False
        End If

        ' --- Purchase Invoice ---
        perm = GetPermission("Purchase Invoice")
        If perm = "deny" OrElse perm = "read" Then
            If form.PurchaseInvoiceToolStripMenuItem2 IsNot Nothing Then form.PurchaseInvoiceToolStripMenuItem2.Enabled = False
            If form.ToolStripButton1 IsNot Nothing Then form.ToolStripButton1.Enabled = False
            ' Disabled together with the purchase invoice items here, and also by the Reports and
            ' Purchase Report checks.
            If form.PurchaseDetailsToolStripMenuItem IsNot Nothing Then form.PurchaseDetailsToolStripMenuItem.Enabled = False

        End If

        ' --- Debit Note ---
        perm = GetPermission("Debit Note")
        If perm = "deny" OrElse perm = "read" Then
            If form.PurchaseToolStripMenuItem IsNot Nothing Then form.PurchaseToolStripMenuItem.Enabled = False
            If form.ToolStripButton9 IsNot Nothing Then form.ToolStripButton9.Enabled = False
        End If

        ' --- Customer Master ---
        perm = GetPermission("Customer Master")
        If perm = "deny" OrElse perm = "read" Then
            If form.CustomerToolStripMenuItem IsNot Nothing Then form.CustomerToolStripMenuItem.Enabled = False
            If form.CustomerMasterToolStripMenuItem IsNot Nothing Then form.CustomerMasterToolStripMenuItem.Enabled = False
            If form.customerMasterBtn IsNot Nothing Then form.customerMasterBtn.Enabled = False
        End If

        ' --- Supplier Master ---
        perm = GetPermission("Supplier Master")
        If perm = "deny" OrElse perm = "read" Then
            If form.SupplierToolStripMenuItem IsNot Nothing Then form.SupplierToolStripMenuItem.Enabled = False
            If form.SupplierMasterToolStripMenuItem IsNot Nothing Then form.SupplierMasterToolStripMenuItem.Enabled = False
            If form.supplier_m_btn IsNot Nothing Then form.supplier_m_btn.Enabled = False
            If form.ClientsMergeToolStripMenuItem IsNot Nothing Then form.ClientsMergeToolStripMenuItem.Enabled = False
        End If

        ' --- Nature of Account ---
        perm = GetPermission("Nature of Account")
        If perm = "deny" OrElse perm = "read" Then
            If form.NatureOfAccountsToolStripMenuItem IsNot Nothing Then form.NatureOfAccountsToolStripMenuItem.Enabled = False
        End If

        ' --- Account Group ---
        perm = GetPermission("Account Group")
        If perm = "deny" OrElse perm = "read" Then
            If form.AccountGroupToolStripMenuItem IsNot Nothing Then form.AccountGroupToolStripMenuItem.Enabled = False
        End If

        ' --- State Master ---
        perm = GetPermission("State Master")
        If perm = "deny" OrElse perm = "read" Then
            If form.StateMasterToolStripMenuItem IsNot Nothing Then form.StateMasterToolStripMenuItem.Enabled = False
        End If

        ' --- City Master ---
        perm = GetPermission("City Master")
        If perm = "deny" OrElse perm = "read" Then
            If form.CityMasterToolStripMenuItem IsNot Nothing Then form.CityMasterToolStripMenuItem.Enabled = False
        End If

        ' --- Ledger Account ---
        perm = GetPermission("Ledger Account")
        If perm = "deny" OrElse perm = "read" Then
            If form.AccountLedgerToolStripMenuItem IsNot Nothing Then form.AccountLedgerToolStripMenuItem.Enabled = False
        End If

        ' --- User Master ---
        perm = GetPermission("User Master")
        If perm = "deny" OrElse perm = "read" Then
            If form.UserMasterToolStripMenuItem1 IsNot Nothing Then form.UserMasterToolStripMenuItem1.Enabled = False
            If form.UserManagementToolStripMenuItem1 IsNot Nothing Then form.UserManagementToolStripMenuItem1.Enabled = False
        End If

        ' --- Security Master ---
        perm = GetPermission("Security Master")
        If perm = "deny" OrElse perm = "read" Then
            If form.UserPermisionToolStripMenuItem IsNot Nothing Then form.UserPermisionToolStripMenuItem.Enabled = False
        End If

        ' --- Warehouse Master ---
        perm = GetPermission("Warehouse Master")
        If perm = "deny" OrElse perm = "read" Then
            If form.WarehouseToolStripMenuItem IsNot Nothing Then form.WarehouseToolStripMenuItem.Enabled = False
        End If

        ' --- Discount Master ---
        perm = GetPermission("Discount Master")
        If perm = "deny" OrElse perm = "read" Then
            If form.DiscountMasterToolStripMenuItem IsNot Nothing Then form.DiscountMasterToolStripMenuItem.Enabled = False
        End If

        ' --- Purchase Order ---
        perm = GetPermission("Purchase Order")
        If perm = "deny" OrElse perm = "read" Then
            If form.PurchaseOrderToolStripMenuItem IsNot Nothing Then form.PurchaseOrderToolStripMenuItem.Enabled = False
            If form.PurchaseOrderToolStripMenuItem1 IsNot Nothing Then form.PurchaseOrderToolStripMenuItem1.Enabled = False
        End If

        ' --- Damaged Item ---
        perm = GetPermission("Damage")
        If perm = "deny" OrElse perm = "read" Then
            If form.DamageToolStripMenuItem1 IsNot Nothing Then form.DamageToolStripMenuItem1.Enabled = False
            If form.ToolStripButton15 IsNot Nothing Then form.ToolStripButton15.Enabled = False
        End If

        ' --- Company Profile ---
        perm = GetPermission("Company Profile")
        If perm = "deny" OrElse perm = "read" Then
            If form.CompanyProfileToolStripMenuItem IsNot Nothing Then form.CompanyProfileToolStripMenuItem.Enabled = False
        End If

        ' --- Sales Report ---
        perm = GetPermission("Sales Report")
        If perm = "deny" OrElse perm = "read" Then
            ' This item was already disabled if Sales Invoice was denied or read-only. This check
            ' can only disable it further, never restore it.
            If form.SalesDetailsToolStripMenuItem IsNot Nothing Then form.SalesDetailsToolStripMenuItem.Enabled = False
        End If

        ' --- Purchase Report ---
        perm = GetPermission("Purchase Report")
        If perm = "deny" OrElse perm = "read" Then
            ' Same as the Sales Report case: three separate checks can disable this item, and none
            ' of them re-enables it.
            If form.PurchaseDetailsToolStripMenuItem IsNot Nothing Then form.PurchaseDetailsToolStripMenuItem.Enabled = False
        End If

        ' --- Daybook ---
        perm = GetPermission("Daybook")
        If perm = "deny" OrElse perm = "read" Then
            If form.DayBookToolStripMenuItem1 IsNot Nothing Then form.DayBookToolStripMenuItem1.Enabled = False
        End If

        ' --- Vat Status ---
        perm = GetPermission("Vat Status")
        If perm = "deny" OrElse perm = "read" Then
            ' The second of the two checks that can disable the VAT report item. The other is
            ' Financial Report at the top of this method.
            If form.VatReportToolStripMenuItem IsNot Nothing Then form.VatReportToolStripMenuItem.Enabled = False
            If form.ToolStripButton7 IsNot Nothing Then form.ToolStripButton7.Enabled = False
        End If

        ' --- Stock Status ---
        perm = GetPermission("Stock Status")
        If perm = "deny" OrElse perm = "read" Then
            If form.ToolStripButton5 IsNot Nothing Then form.ToolStripButton5.Enabled = False
            If form.ItemStockToolStripMenuItem IsNot Nothing Then form.ItemStockToolStripMenuItem.Enabled = False
            If form.StockDetailsToolStripMenuItem IsNot Nothing Then form.StockDetailsToolStripMenuItem.Enabled = False

        End If

        ' --- Duty Schedule ---
        perm = GetPermission("Duty Schedule")
        If perm = "deny" OrElse perm = "read" Then
            If form.UserDutyScheduleToolStripMenuItem IsNot Nothing Then form.UserDutyScheduleToolStripMenuItem.Enabled = False
        End If

        ' --- Price Check ---
        perm = GetPermission("Price Check")
        If perm = "deny" OrElse perm = "read" Then
            If form.pricecheckIcon IsNot Nothing Then form.pricecheckIcon.Enabled = False
            ' Changes the default voucherForm instance's button as well as this form's icon, with
            ' no Nothing check on the former.
            voucherForm.priceCheckBtn.Enabled = False
        End If

    End Sub

    Public Sub ApplyVoucherFormPermissions(ByVal form As voucherForm)
        If form Is Nothing Then Return

        ' Only the Financial Report level is used. It comes from the shared cache whenever any
        ' other Apply method has already asked for it for this user.
        Dim perm As String = GetPermission("Financial Report")

        ' Only the top level shows the profit controls. Deny, read, add and modify all hide them
        ' on the form passed in.
        If perm = "full permission" OrElse perm = "full" Then
            form.ProfitBtn.Visible = True
            form.profitTxt.Visible = True
        Else
            form.ProfitBtn.Visible = False
            form.profitTxt.Visible = False
        End If
    End Sub

End Class
