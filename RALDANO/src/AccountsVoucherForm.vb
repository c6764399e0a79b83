Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Imports System.Drawing
''' <summary>
''' Every lookup, insert and delete in this form appends the condition from GetCompanyBranchFilter,
''' so the rows it reads and writes are limited to the company and branch scope held in
''' Class_sharedData.
''' </summary>
Public Class AccountsVoucherForm

    ''' <summary>
    ''' Query helper shared by almost every method: after gettable the result is read from obj.dt,
    ''' so a method must take what it needs from dt before it runs another query. Parameterized
    ''' calls clear obj.cmd.Parameters first so that names added by an earlier query do not carry
    ''' over.
    ''' </summary>
    Private obj As New Class1
    ''' <summary>
    ''' Voucher number prefix read from voucher_prefix by newnumber. When it is empty, voucher
    ''' numbers are plain integers and the back and forward buttons take their second branch, which
    ''' does arithmetic on the whole text.
    ''' </summary>
    Private INV_ABR As String
    ''' <summary>
    ''' Holds the numeric part left after the prefix is stripped; it is a String, so the comparisons
    ''' and the +1 and -1 steps in the navigation buttons rely on implicit numeric conversion of its
    ''' text.
    ''' </summary>
    Private inv_number_part As String
    ''' <summary>
    ''' Next number computed by newnumber as voucher_no_start + 1; updateInv_no writes it back as
    ''' the new voucher_no_start, so the following newnumber yields the number after it.
    ''' </summary>
    Private new_number As Integer
    ''' <summary>
    ''' Voucher number getData loads; the navigation buttons and edit set it before calling getData,
    ''' and when it is empty getData falls back to the number in vouchernotxt.
    ''' </summary>
    Public voucherNoToLoad As String
    ''' <summary>
    ''' Voucher type name that selects every branch in this form; it is compared against the exact
    ''' literals "Receipt", "Payment", "Expenses", "Contra" and "Journal", and any other name falls
    ''' into the final Else branches, which behave like Journal for amounts.
    ''' </summary>
    Private Parent_Voucher As String
    ''' <summary>
    ''' Id of the voucher_type_master row for Parent_Voucher, filled at load and used as the
    ''' voucher_type filter when saving and reloading. It stays Nothing when no row matches; the
    ''' save handler then passes an empty string instead.
    ''' </summary>
    Private parentvoucherId As String
    ''' <summary>
    ''' User, language, main form and company and branch ids are copied from Class_sharedData by
    ''' InitializeSharedData; language = "AR" switches captions, messages and combo display columns
    ''' to Arabic.
    ''' </summary>
    Private UserId As String
    Private UserName As String
    Private language As String
    ''' <summary>
    ''' Used as the MDI parent when account_LedgerForm_open shows the ledger form inside the main
    ''' window.
    ''' </summary>
    Private MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String
    ''' <summary>
    ''' addGridHeader calls add_buttons on this object and then sizes columns named "btn" and
    ''' "delBtn", so the grid's edit and delete handling depends on those two columns existing after
    ''' that call.
    ''' </summary>
    Private buttonsClass As New Class_buttons
    ''' <summary>
    ''' Name of the voucher table that holds saved lines, set by tableName_fetch; it is placed in
    ''' brackets inside the save and reload queries, so it must be set before either runs.
    ''' </summary>
    Private InvoiceTableName As String
    ''' <summary>
    ''' Scratch values of the back and forward buttons: the current voucher text, the prefix to
    ''' strip and the text left after stripping it.
    ''' </summary>
    Private stringToCleanUp As String
    Private characterToRemove As String
    Private cleanNumber As String

    ''' <summary>
    ''' Account group of the currently chosen ledger: fieldNames sets a default by voucher type, and
    ''' the ledger selection handlers overwrite it with the chosen ledger's group before the balance
    ''' colour is picked from it.
    ''' </summary>
    Private ParentGroup As String = ""

    ' Permission of the current user for this voucher type
    Private userPermission As String = ""
    ' Prevents circular amount/total calculations
    Private isCalculating As Boolean = False

    ' Printer settings of this computer
    Private printerType As String = ""
    ''' <summary>
    ''' A4PrinterName is the additional printer when one is configured, otherwise the receipt
    ''' printer when the printer type is A4; it stays empty in other cases and Print then leaves the
    ''' document's printer unchanged.
    ''' </summary>
    Private A4PrinterName As String = ""
    Private ReceiptPrinterName As String = ""
    Private additionalprinterName As String = ""

    ''' <summary>
    ''' Passes through the data sharing mode kept by Class_db_selection; this form reads nothing
    ''' from it directly.
    ''' </summary>
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Gets the company and branch filter SQL condition based on DATA_SHARING mode.
    ''' Wrapper around Class_db_selection.GetCompanyBranchFilter for easy access in forms.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Ensure shared data is initialized
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()

        ' The alias is placed in front of the filtered columns, so callers pass "a" when the query
        ' names its main table A and an empty string for single-table queries.
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Called first by the load handler and again by GetCompanyBranchFilter whenever CompanyId is
    ''' still empty, so the filter also works if a query runs before the form has loaded.
    ''' </summary>
    Private Sub InitializeSharedData()
        ' Initialize shared data
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub

    ''' <summary>
    ''' Applies the shared theme to the three main buttons, the grid and the form caption; it only
    ''' styles controls and does not depend on the voucher type.
    ''' </summary>
    Private Sub themes()
        ClassThemeManager.StyleGunaButton(save_btn, "primary")
        ClassThemeManager.StyleGunaButton(clearBtn, "info")
        ClassThemeManager.StyleGunaButton(exit_btn, "exit")
        ClassThemeManager.StyleGrid(records_Gridview)
        ClassThemeManager.StyleForm(Me, VoucherCaptionLabel)
    End Sub

    ''' <summary>
    ''' Reads the current user's permission for this voucher type and enables saving only for
    ''' "modify" and "full permission"; any other value leaves save_btn as it was. The same
    ''' userPermission value is checked later when grid rows are edited (modify or full) or deleted
    ''' (full only).
    ''' </summary>
    Private Sub LoadPermission()
        Dim permObj As New ClassPermission
        userPermission = permObj.GetPermission(Parent_Voucher)

        Select Case userPermission
            Case "deny", "read"
                save_btn.Enabled = False
            Case "modify"
                save_btn.Enabled = True
            Case "full permission"
                save_btn.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' The order matters: shared data must be loaded before language is tested, Parent_Voucher must
    ''' be set before permission, voucher lookups, captions and layout, and clear runs before
    ''' newnumber so the fresh number is not wiped by the reset.
    ''' </summary>
    Private Sub AccountsVoucherForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Initialize shared data first
        InitializeSharedData()
        themes()
        Parent_Voucher = Class_sharedData.AccountParentVoucher
        ClassFormControls.ApplyDateFormat(entrydate, "date")

        LoadPermission()

        ' Column order of this query is id, English name, Arabic name; the caption picks column 2
        ' for Arabic and column 1 otherwise, and the id becomes parentvoucherId.
        obj.gettable("Select id,voucher_name, [voucher_name_ar]   FROM [voucher_type_master] where voucher_name= N'" & Parent_Voucher & "' and " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            parentvoucherId = obj.dt.Rows(0)(0).ToString()
            If language = "AR" Then
                VoucherCaptionLabel.Text = obj.dt.Rows(0)(2).ToString()
            Else
                VoucherCaptionLabel.Text = obj.dt.Rows(0)(1).ToString()
            End If
        Else
            ' With no matching voucher type row the raw type name is shown and parentvoucherId
            ' stays unset, so saves and reloads then filter on an empty voucher type.
            VoucherCaptionLabel.Text = Parent_Voucher
        End If

        ' The payment mode combo is filled before the ledger combo; each call binds its combo to
        ' the current obj.dt and then sets SelectedIndex to -1 so nothing starts selected.
        paymentType_list()
        LedgerData()

        LoadTaxList()
        clear()
        ' newnumber expects a voucher_type_master row for Parent_Voucher, because it reads Rows(0)
        ' without a count check.
        newnumber()
        layoutColums()
        ' Call fieldNames after setting Parent_Voucher to ensure correct labels
        fieldNames()
        ' Sets InvoiceTableName, which both the save handler and getData put into their queries.
        tableName_fetch()
        printer_settings()
        ' Gives the preview dialog a callback that prints whatever document the dialog currently
        ' shows, so printing from the preview uses the same document that Print assigned.
        ClassFormControls.HookMonoPreviewPrint(PrintPreviewDialog1, Sub() PrintPreviewDialog1.Document.Print())
    End Sub

    Private Sub tableName_fetch()
        Dim read As New ClassTableNameData
        read.AccountsTableName(Parent_Voucher)
        InvoiceTableName = read.AccountVoucherTableName
    End Sub
    ''' <summary>
    ''' Hides one of the two total rows by giving it zero height: Receipt and Contra keep only the
    ''' credit total, Payment and Expenses only the debit total, and Journal shows both. The
    ''' RowCount and ColumnCount checks keep the style indexes in range.
    ''' </summary>
    Private Sub layoutColums()
        If Parent_Voucher = "Receipt" Or Parent_Voucher = "Contra" Then
            'hide the debit total row
            If summaryLayout.RowCount > 0 Then
                summaryLayout.RowStyles(0).SizeType = SizeType.Absolute
                summaryLayout.RowStyles(0).Height = 0
            End If
        ElseIf Parent_Voucher = "Payment" Or Parent_Voucher = "Expenses" Then
            'hide the credit total row
            If summaryLayout.RowCount > 1 Then
                summaryLayout.RowStyles(1).SizeType = SizeType.Absolute
                summaryLayout.RowStyles(1).Height = 0
            End If
        End If
        ' Tax rate, tax amount and total inputs are only for Expenses; for other types their
        ' labels and panels are hidden and columns 5 and 6 of the entry layout shrink to zero
        ' width.
        If Parent_Voucher <> "Expenses" Then
            Label3.Visible = False
            Panel53.Visible = False
            Label8.Visible = False
            Panel13.Visible = False

            If ProductTableLayoutPanel2.ColumnCount > 6 Then
                ' Set the desired width for columns 5 and 6 when they are hidden
                ProductTableLayoutPanel2.ColumnStyles(5).SizeType = SizeType.Absolute
                ProductTableLayoutPanel2.ColumnStyles(5).Width = 0
                ProductTableLayoutPanel2.ColumnStyles(6).SizeType = SizeType.Absolute
                ProductTableLayoutPanel2.ColumnStyles(6).Width = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets the two combo captions with the side each one posts to, and a default ParentGroup:
    ''' Receipt uses Sundry Debtors, Payment uses Sundry Creditors, Expenses uses Indirect Expenses,
    ''' and Contra and Journal leave it empty until a ledger is chosen. The mode label always names
    ''' the opposite side of the ledger label, matching the columns addGridHeader builds.
    ''' </summary>
    Private Sub fieldNames()
        If Parent_Voucher = "Receipt" Then
            If language = "AR" Then
                PaymenttypeMode_label.Text = "وضع الاستلام (Dr)"
                ledgerName_Label.Text = "اسم دفتر الأستاذ (Cr)"
            Else
                PaymenttypeMode_label.Text = "Receipt Mode (Dr)"
                ledgerName_Label.Text = "Ledger Name (Cr)"
            End If
            ParentGroup = "Sundry Debtors"

        ElseIf Parent_Voucher = "Payment" Or Parent_Voucher = "Expenses" Then
            If language = "AR" Then
                PaymenttypeMode_label.Text = "طريقة الدفع (Cr)"
                ledgerName_Label.Text = "اسم دفتر الأستاذ (Dr)"
            Else
                PaymenttypeMode_label.Text = "Payments Mode (Cr)"
                ledgerName_Label.Text = "Ledger Name (Dr)"
            End If
            If Parent_Voucher = "Expenses" Then
                ParentGroup = "Indirect Expenses"
            Else
                ParentGroup = "Sundry Creditors"
            End If
        ElseIf Parent_Voucher = "Contra" Then
            If language = "AR" Then
                PaymenttypeMode_label.Text = "اسم الدفتر (Dr)"
                ledgerName_Label.Text = "اسم دفتر الأستاذ (Cr)"
            Else
                PaymenttypeMode_label.Text = "Ledger Name (Dr)"
                ledgerName_Label.Text = "Ledger Name (Cr)"
            End If
        ElseIf Parent_Voucher = "Journal" Then
            If language = "AR" Then
                PaymenttypeMode_label.Text = "اسم الدفتر (Cr)"
                ledgerName_Label.Text = "اسم دفتر الأستاذ (Dr)"
            Else
                PaymenttypeMode_label.Text = "Ledger Name (Cr)"
                ledgerName_Label.Text = "Ledger Name (Dr)"
            End If

        End If
        ArrangeLedgerHeaderAlignment()
    End Sub

    ''' <summary>
    ''' Places the ledger caption and the balance label at opposite ends of the header and mirrors
    ''' them for Arabic or right-to-left forms. The 31-pixel padding on the balance side is applied
    ''' in both layouts.
    ''' </summary>
    Private Sub ArrangeLedgerHeaderAlignment()
        Dim isArabic As Boolean = (language = "AR") OrElse (Me.RightToLeft = RightToLeft.Yes)
        ledgerName_Label.AutoSize = True
        ledgerBalanceLabel.AutoSize = True
        If isArabic Then
            ledgerName_Label.Dock = DockStyle.Right
            ledgerName_Label.TextAlign = ContentAlignment.MiddleRight
            ledgerName_Label.Padding = New Padding(0, 0, 3, 0)
            ledgerBalanceLabel.Dock = DockStyle.Left
            ledgerBalanceLabel.TextAlign = ContentAlignment.MiddleLeft
            ledgerBalanceLabel.Padding = New Padding(31, 0, 0, 0)
        Else
            ledgerName_Label.Dock = DockStyle.Left
            ledgerName_Label.TextAlign = ContentAlignment.MiddleLeft
            ledgerName_Label.Padding = New Padding(7, 0, 0, 0)
            ledgerBalanceLabel.Dock = DockStyle.Right
            ledgerBalanceLabel.TextAlign = ContentAlignment.MiddleRight
            ledgerBalanceLabel.Padding = New Padding(0, 0, 31, 0)
        End If
    End Sub

    ''' <summary>
    ''' Resets the grid rows (the columns are kept) and every entry field, and starts Timer1 again
    ''' so entryTime follows the clock after getData stopped it. Writing amountTxt, the tax combo
    ''' and totalTxt fires their TextChanged handlers, so amount and total are recalculated from
    ''' each other while the reset runs; the voucher number is left for newnumber.
    ''' </summary>
    Private Sub clear()
        records_Gridview.Rows.Clear()
        ledgerIdtxt.Text = ""
        ledgerListcombo.Text = ""
        ledgerBalanceLabel.Text = "0.00"

        ' Reset the payment type
        paymentTypeCombo.Text = ""

        paymentModeBalance.Text = "0.00"
        amountTxt.Text = "0"
        notesTxt.Text = ""
        againstVoucherNumberTxt.Text = ""

        narrationTxt.Text = ""

        debitTotalAmttxt.Text = "0.00"
        creditTotalAmttxt.Text = "0.00"

        ' Reset Tax percentage and Total
        vat_cgst_percentage_txt.SelectedIndex = -1
        vat_cgst_percentage_txt.Text = ""
        totalTxt.Text = "0.00"

        Timer1.Start()

    End Sub


    ''' <summary>
    ''' Builds the next voucher number from the prefix and the stored counter; for example, prefix
    ''' "RV" with voucher_no_start "41" gives Val 41 + 1 = 42 and the text "RV42". A non-numeric
    ''' counter reads as 0 through Val, giving number 1.
    ''' </summary>
    Sub newnumber()
        obj.gettable("SELECT  [voucher_prefix], [voucher_no_start] FROM [voucher_type_master] where voucher_name  = N'" & Parent_Voucher & "' and " & GetCompanyBranchFilter(""))
        INV_ABR = obj.dt.Rows(0)(0).ToString()
        vouchernotxt.Text = ""
        new_number = CInt(Val(obj.dt.Rows(0)(1).ToString()) + 1)

        vouchernotxt.Text = INV_ABR & new_number
    End Sub

    ''' <summary>
    ''' Stores new_number as the counter, so after a save the next newnumber call shows the
    ''' following number; the save handler calls it only for vouchers that were not already stored.
    ''' </summary>
    Private Sub updateInv_no()
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@inv_no1", new_number)
        obj.execon("update [voucher_type_master] set [voucher_no_start] = @inv_no1 where voucher_name  = N'" & Parent_Voucher & "' and " & GetCompanyBranchFilter(""))
    End Sub

    ''' <summary>
    ''' Fills the payment mode combo. For Journal it lists every active ledger with a group tag in
    ''' the display text, cash and bank ledgers first, then debtors, creditors and the rest. Every
    ''' other type lists only Cash In Hand and Bank Accounts ledgers, sorted by name in the display
    ''' language.
    ''' </summary>
    Private Sub paymentType_list()
        Dim isArabic As Boolean = (language = "AR")
        Dim companyFilter As String = GetCompanyBranchFilter("a")

        If Parent_Voucher = "Journal" Then
            ' For Journal: Add group suffix in parentheses for better identification
            Dim read As String = "SELECT A.id, A.[ledger_name], A.[ledger_name_ar], B.[account_group_name], B.[account_group_name_ar],  " &
                                 "CASE " &
                                 "  WHEN B.[account_group_name] = 'Sundry Debtors' THEN ISNULL(NULLIF(A.[ledger_name_ar], ''), A.[ledger_name]) + N' (عميل)' " &
                                 "  WHEN B.[account_group_name] = 'Sundry Creditors' THEN ISNULL(NULLIF(A.[ledger_name_ar], ''), A.[ledger_name]) + N' (مورد)' " &
                                 "  WHEN B.[account_group_name] IN ('Cash In Hand', 'Bank Accounts') THEN ISNULL(NULLIF(A.[ledger_name_ar], ''), A.[ledger_name]) " &
                                 "  ELSE ISNULL(NULLIF(A.[ledger_name_ar], ''), A.[ledger_name]) + ' (' + ISNULL(B.[account_group_name_ar], B.[account_group_name]) + ')' " &
                                 "END AS [display_name_ar], " &
                                 "  CASE " &
                                 "  WHEN B.[account_group_name] = 'Sundry Debtors' THEN A.[ledger_name] + ' (Customer)' " &
                                 "  WHEN B.[account_group_name] = 'Sundry Creditors' THEN A.[ledger_name] + ' (Supplier)' " &
                                 "  WHEN B.[account_group_name] IN ('Cash In Hand', 'Bank Accounts') THEN A.[ledger_name] " &
                                 "  ELSE A.[ledger_name] + ' (' + B.[account_group_name] + ')' " &
                                 "END AS [display_name] " &
                                 "FROM [account_ledger] A " &
                                 "INNER JOIN [account_group] B ON A.[parent_group] = B.id " &
                                 "WHERE A.status = 1 AND " & companyFilter & " ORDER BY  " &
                                 "  CASE " &
                                 "  WHEN B.[account_group_name] IN ('Cash In Hand', 'Bank Accounts') THEN 1 " &
                                 "  WHEN B.[account_group_name] = 'Sundry Debtors' THEN 2 " &
                                 "  WHEN B.[account_group_name] = 'Sundry Creditors' THEN 3 " &
                                 "  ELSE 4 " &
                                 "END, " &
                                 If(isArabic, "ISNULL(NULLIF(A.[ledger_name_ar], ''), A.[ledger_name]) ASC", "A.[ledger_name] ASC")
            obj.gettable(read)
        Else
            Dim read As String = "SELECT A.id, A.[ledger_name], A.[ledger_name_ar], B.[account_group_name], B.[account_group_name_ar],  " &
                                 "ISNULL(NULLIF(A.[ledger_name_ar], ''), A.[ledger_name]) AS [display_name_ar], " &
                                 "A.[ledger_name] AS [display_name] " &
                                 "FROM [account_ledger] A " &
                                 "INNER JOIN [account_group] B ON A.[parent_group] = B.id " &
                                 "WHERE A.status = 1 AND " & companyFilter & "  AND B.[account_group_name] IN ('Cash In Hand', 'Bank Accounts') ORDER BY " &
                                 If(isArabic, "ISNULL(NULLIF(A.[ledger_name_ar], ''), A.[ledger_name]) ASC", "A.[ledger_name] ASC")
            obj.gettable(read)
        End If

        ' DisplayMember and ValueMember are set before DataSource so the combo shows the right
        ' column from the start; setting SelectedIndex to -1 fires SelectedValueChanged, which
        ' resets the mode balance to 0.00.
        paymentTypeCombo.DisplayMember = If(isArabic, "display_name_ar", "display_name")
        paymentTypeCombo.ValueMember = "id"
        paymentTypeCombo.DataSource = obj.dt
        paymentTypeCombo.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Fills the ledger combo with active ledgers whose group suits the voucher type. Receipt and
    ''' Payment list debtors and creditors, with debtors first for Receipt and creditors first for
    ''' Payment. Expenses lists direct and indirect expense ledgers, Contra lists cash and bank
    ''' ledgers, and Journal gets all groups ordered debtors, creditors, cash and bank, then the
    ''' rest. The display text is the same tagged name built in paymentType_list for Journal.
    ''' </summary>
    Private Sub LedgerData()
        Dim isArabic As Boolean = (language = "AR")
        Dim companyFilter As String = GetCompanyBranchFilter("a")
        Dim read As String = "SELECT A.id, A.[ledger_name], A.[ledger_name_ar], B.[account_group_name], B.[account_group_name_ar],  " &
                             "CASE " &
                             "  WHEN B.[account_group_name] = 'Sundry Debtors' THEN ISNULL(NULLIF(A.[ledger_name_ar], ''), A.[ledger_name]) + N' (عميل)' " &
                             "  WHEN B.[account_group_name] = 'Sundry Creditors' THEN ISNULL(NULLIF(A.[ledger_name_ar], ''), A.[ledger_name]) + N' (مورد)' " &
                             "  WHEN B.[account_group_name] IN ('Cash In Hand', 'Bank Accounts') THEN ISNULL(NULLIF(A.[ledger_name_ar], ''), A.[ledger_name]) " &
                             "  ELSE ISNULL(NULLIF(A.[ledger_name_ar], ''), A.[ledger_name]) + ' (' + ISNULL(B.[account_group_name_ar], B.[account_group_name]) + ')' " &
                             "END AS [display_name_ar], " &
                             "CASE " &
                             "  WHEN B.[account_group_name] = 'Sundry Debtors' THEN A.[ledger_name] + ' (Customer)' " &
                             "  WHEN B.[account_group_name] = 'Sundry Creditors' THEN A.[ledger_name] + ' (Supplier)' " &
                             "  WHEN B.[account_group_name] IN ('Cash In Hand', 'Bank Accounts') THEN A.[ledger_name] " &
                             "  ELSE A.[ledger_name] + ' (' + B.[account_group_name] + ')' " &
                             "END AS [display_name] " &
                             "FROM [account_ledger] A " &
                             "INNER JOIN [account_group] B ON A.[parent_group] = B.id " &
                             "WHERE A.status = 1 AND " & companyFilter & " "

        ' Despite its name, whereClause ends up holding the whole query, including the group
        ' filter and the ORDER BY.
        Dim whereClause As String = ""
        Dim orderByClause As String = If(isArabic, "ISNULL(NULLIF(A.[ledger_name_ar], ''), A.[ledger_name])", "A.[ledger_name]")

        If Parent_Voucher = "Receipt" Then
            whereClause = read & " " &
                          " AND B.[account_group_name] IN ('Sundry Debtors', 'Sundry Creditors') " &
                          "ORDER BY CASE WHEN B.[account_group_name] = 'Sundry Debtors' THEN 1 ELSE 2 END, " & orderByClause & " ASC"
        ElseIf Parent_Voucher = "Payment" Then
            whereClause = read & " " &
                          " AND B.[account_group_name] IN ('Sundry Creditors', 'Sundry Debtors') " &
                          "ORDER BY CASE WHEN B.[account_group_name] = 'Sundry Creditors' THEN 1 ELSE 2 END, " & orderByClause & " ASC"
        ElseIf Parent_Voucher = "Expenses" Then
            whereClause = read & " " &
                          " AND B.[account_group_name] IN ('Indirect Expenses', 'Direct Expenses') " &
                          "ORDER BY " & orderByClause & " ASC"
        ElseIf Parent_Voucher = "Contra" Then
            whereClause = read & " " &
                          " AND B.[account_group_name] IN ('Cash In Hand', 'Bank Accounts') " &
                          "ORDER BY " & orderByClause & " ASC"
        Else
            ' Reached by Journal and by any other type name, with no group filter at all.
            whereClause = read & "ORDER BY  " &
                          "  CASE " &
                          "  WHEN B.[account_group_name] = 'Sundry Debtors' THEN 1 " &
                          "  WHEN B.[account_group_name] = 'Sundry Creditors' THEN 2 " &
                          "  WHEN B.[account_group_name] IN ('Cash In Hand', 'Bank Accounts') THEN 3 " &
                          "  ELSE 4 " &
                          "END, " & orderByClause & " ASC"
        End If

        obj.gettable(whereClause)
        ledgerListcombo.DisplayMember = If(isArabic, "display_name_ar", "display_name")
        ledgerListcombo.ValueMember = "id"
        ledgerListcombo.DataSource = obj.dt
        ledgerListcombo.SelectedIndex = -1
    End Sub
    Private Sub ledgerListtxt_TextChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Validates the entry fields and appends one line to the grid. Payment mode and ledger must be
    ''' non-blank, the amount must parse as a Double, the ledger must resolve to a positive id, and
    ''' the ledger must not already be in the grid. Any failure shows a message and returns without
    ''' changing the grid; on success the totals are refreshed and the entry fields are cleared for
    ''' the next line.
    ''' </summary>
    Private Sub add_to_grid()
        Dim amount As Double

        ' Validation: Check if Payment Type is empty
        If String.IsNullOrWhiteSpace(paymentTypeCombo.Text) Then
            MessageBox.Show(If(language = "AR", "لا يمكن أن يكون نوع الدفع فارغًا", "Payment Type cannot be blank."), "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            paymentTypeCombo.Focus()
            Return
        End If

        ' Validation: Check if Ledger Name is empty
        If String.IsNullOrWhiteSpace(ledgerListcombo.Text) Then
            MessageBox.Show(If(language = "AR", "لا يمكن أن يكون اسم الدفتر فارغًا", "Ledger Name cannot be blank."), "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ledgerListcombo.Focus()
            Return
        End If

        ' Validation: Check if amountTxt is valid
        If Not Double.TryParse(amountTxt.Text, amount) Then
            MessageBox.Show("Invalid amount entered.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            amountTxt.Focus()
            Exit Sub
        End If

        ' Builds the columns on first use, because the positional Rows.Add below and netamount
        ' both need the named columns to exist.
        addGridHeader()

        Dim debitAmount As Decimal
        Dim creditamount As Decimal

        ' Receipt and Contra put the amount in the credit column; Payment, Expenses and any other
        ' type, Journal included, put it in the debit column. insertdata later reads this choice
        ' back to decide Dr and Cr.
        If Parent_Voucher = "Receipt" Or Parent_Voucher = "Contra" Then

            debitAmount = 0
            creditamount = amount
        ElseIf Parent_Voucher = "Payment" Or Parent_Voucher = "Expenses" Then
            debitAmount = amount
            creditamount = 0
        Else
            debitAmount = amount
            creditamount = 0
        End If

        ' Determine VAT/CGST values (only for Expenses)
        Dim taxRate As Decimal = If(Parent_Voucher = "Expenses", Val(vat_cgst_percentage_txt.Text), 0)
        Dim taxAmount As Decimal = If(Parent_Voucher = "Expenses", Math.Round(amount * taxRate / 100, 2), 0)
        ' The row total is taken from totalTxt, which the two calculation methods keep in step
        ' with amount and rate; only when it reads 0 is it rebuilt as amount + tax, for example
        ' 100 + 15 = 115.
        Dim rowTotal As Decimal = If(Parent_Voucher = "Expenses", Val(totalTxt.Text), 0)

        ' If row total is 0 for Expenses, calculate it as amount + tax
        If Parent_Voucher = "Expenses" AndAlso rowTotal = 0 Then
            rowTotal = amount + taxAmount
        End If

        ' Get ledger ID from the combobox
        Dim oppositeledgerId As Integer = 0

        ' First try to get ID from SelectedItem (DataRowView)
        If TypeOf ledgerListcombo.SelectedItem Is DataRowView Then
            Dim selectedRow As DataRowView = CType(ledgerListcombo.SelectedItem, DataRowView)
            oppositeledgerId = CInt(Val(selectedRow("id").ToString()))
            ' If SelectedItem failed, try SelectedValue (this might give text instead of ID)
        ElseIf ledgerListcombo.SelectedValue IsNot Nothing AndAlso Val(ledgerListcombo.SelectedValue.ToString()) > 0 Then
            oppositeledgerId = CInt(Val(ledgerListcombo.SelectedValue.ToString()))
        ElseIf Val(ledgerIdtxt.Text) > 0 Then
            oppositeledgerId = CInt(Val(ledgerIdtxt.Text))
        End If

        ' Validate opposite ledger ID
        If oppositeledgerId <= 0 Then
            If language = "AR" Then
                MessageBox.Show("لم يتم العثور على اسم الدفتر في قاعدة البيانات", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Ledger name not found in the database!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ledgerListcombo.Focus()
            Exit Sub
        End If

        ' Check if the row with the same oppositeledgerId already exists in the grid
        For Each row As DataGridViewRow In records_Gridview.Rows
            If row.Cells(0).Value IsNot Nothing AndAlso row.Cells(0).Value.ToString() = oppositeledgerId.ToString() Then
                Dim message As String = If(language = "AR", "لقد تمت إضافة اسم الدفتر هذا بالفعل.", "This ledger is already added.")
                MessageBox.Show(message, If(language = "AR", "إدخال مكرر", "Duplicate Entry"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub ' Exit the function if the ledger is already added
            End If
        Next

        ' Get payment type ID from the combobox
        Dim oppositepaymenttypeId As Integer = 0
        ' First try to get ID from SelectedItem (DataRowView)
        If TypeOf paymentTypeCombo.SelectedItem Is DataRowView Then
            Dim selectedRow As DataRowView = CType(paymentTypeCombo.SelectedItem, DataRowView)
            oppositepaymenttypeId = CInt(Val(selectedRow("id").ToString()))
            ' If SelectedItem failed, try SelectedValue (this might give text instead of ID)
        ElseIf paymentTypeCombo.SelectedValue IsNot Nothing AndAlso Val(paymentTypeCombo.SelectedValue.ToString()) > 0 Then
            oppositepaymenttypeId = CInt(Val(paymentTypeCombo.SelectedValue.ToString()))
        Else
            ' SelectedValue failed too, so try to look up by text in the database
            Dim readOppositeLedger As String = "SELECT TOP 1 id FROM [account_ledger] WHERE " & GetCompanyBranchFilter("") & " AND (ledger_name = @oppsiteledgerName OR ledger_name_ar = @oppsiteledgerName)"
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@oppsiteledgerName", paymentTypeCombo.Text)
            obj.gettable(readOppositeLedger)
            If obj.dt.Rows.Count > 0 Then
                oppositepaymenttypeId = CInt(Val(obj.dt.Rows(0)("id").ToString()))
            End If
        End If

        ' If all validations pass, add the record to the grid
        records_Gridview.Rows.Add(oppositeledgerId.ToString(), oppositepaymenttypeId.ToString(),
                         ledgerListcombo.Text, paymentTypeCombo.Text,
                         againstVoucherNumberTxt.Text, notesTxt.Text, Format(debitAmount, "0.00"), Format(creditamount, "0.00"), Format(taxRate, "0.00"), Format(taxAmount, "0.00"), Format(rowTotal, "0.00"))

        ' Totals are recomputed from every grid row rather than adjusted, so the same call also
        ' works after edits and deletes.
        netamount()

        ' Clearing the selections fires the combos' SelectedValueChanged handlers, which also
        ' reset the balance labels and ledgerIdtxt.
        ledgerIdtxt.Text = ""
        ledgerListcombo.SelectedIndex = -1
        ledgerListcombo.Text = ""
        ledgerBalanceLabel.Text = "0.00"

        ' Clear the amount and payment type fields after adding to the grid
        paymentTypeCombo.SelectedIndex = -1
        paymentTypeCombo.Text = ""
        paymentModeBalance.Text = "0.00"
        amountTxt.Text = "0"

        vat_cgst_percentage_txt.SelectedIndex = -1
        vat_cgst_percentage_txt.Text = ""
        totalTxt.Text = "0.00"
        notesTxt.Text = ""
        againstVoucherNumberTxt.Text = ""

        ledgerListcombo.Focus()
    End Sub

    ''' <summary>
    ''' Sums every grid row into the two totals. For Expenses the debit total adds the total column
    ''' (amount plus tax) instead of debitamount, so rows of 100 at 15% and 50 at 0% give 115 + 50 =
    ''' 165.00; the credit total always adds creditamount.
    ''' </summary>
    Sub netamount()
        Dim debitAmount As Double = 0
        Dim creditAmount As Double = 0

        For C As Integer = 0 To records_Gridview.RowCount - 1

            ' Columns.Contains keeps the Expenses branch from reading a missing column when the
            ' grid has no header yet.
            If Parent_Voucher = "Expenses" AndAlso records_Gridview.Columns.Contains("total") Then
                debitAmount += Val(records_Gridview.Rows(C).Cells("total").Value)
            Else
                debitAmount += Val(records_Gridview.Rows(C).Cells("debitamount").Value)
            End If
            creditAmount += Val(records_Gridview.Rows(C).Cells("creditamount").Value)
        Next

        debitTotalAmttxt.Text = Format(Val(debitAmount), "0.00")
        creditTotalAmttxt.Text = Format(Val(creditAmount), "0.00")
    End Sub

    ''' <summary>
    ''' Builds the grid columns only while the grid has none, so the captions chosen from the
    ''' language and voucher type at the first call stay fixed for the life of the form. Column "id"
    ''' holds the row's ledger id and "oppositeLedgerId" holds the payment mode ledger id; both are
    ''' hidden but are read by position in insertdata and the edit handler.
    ''' </summary>
    Private Sub addGridHeader()
        ' Check if the columns have already been added
        If records_Gridview.ColumnCount = 0 Then
            ' Add columns to the grid
            records_Gridview.Columns.Add("id", "id")
            records_Gridview.Columns("id").Visible = False
            records_Gridview.Columns.Add("oppositeLedgerId", "oppositeLedgerId")
            records_Gridview.Columns("oppositeLedgerId").Visible = False

            If language = "AR" Then
                If Parent_Voucher = "Receipt" Then
                    records_Gridview.Columns.Add("ledger_name", "اسم دفتر الأستاذ (Cr)")
                    records_Gridview.Columns.Add("opossite_ledger_name", "وضع الاستلام (Dr)")
                ElseIf Parent_Voucher = "Contra" Then
                    records_Gridview.Columns.Add("ledger_name", "اسم دفتر الأستاذ (Cr)")
                    records_Gridview.Columns.Add("opossite_ledger_name", "اسم الدفتر (Dr)")
                ElseIf Parent_Voucher = "Payment" Or Parent_Voucher = "Expenses" Then
                    records_Gridview.Columns.Add("ledger_name", "اسم دفتر الأستاذ (Dr)")
                    records_Gridview.Columns.Add("opossite_ledger_name", "طريقة الدفع (Cr)")
                ElseIf Parent_Voucher = "Journal" Then
                    records_Gridview.Columns.Add("ledger_name", "اسم دفتر الأستاذ (Dr)")
                    records_Gridview.Columns.Add("opossite_ledger_name", "اسم الدفتر (Cr)")
                End If
                ' Both amount columns share one caption; the visibility rules below leave only one
                ' of them visible for Receipt, Contra, Payment and Expenses.
                records_Gridview.Columns.Add("voucher_number", "ضد القسيمة")
                records_Gridview.Columns.Add("notes", "ملحوظات")
                records_Gridview.Columns.Add("debitamount", "مبلغ")
                records_Gridview.Columns.Add("creditamount", "مبلغ")
                records_Gridview.Columns.Add("vat_cgst_percentage", "نسبة الضريبة %")
                records_Gridview.Columns.Add("vat_cgst_amt", "مبلغ الضريبة")
                records_Gridview.Columns.Add("total", "الإجمالي")


            Else
                If Parent_Voucher = "Receipt" Then
                    records_Gridview.Columns.Add("ledger_name", "Ledger Name(Cr)")
                    records_Gridview.Columns.Add("opossite_ledger_name", "Receipt Mode (Dr)")
                ElseIf Parent_Voucher = "Contra" Then
                    records_Gridview.Columns.Add("ledger_name", "Ledger Name (Cr)")
                    records_Gridview.Columns.Add("opossite_ledger_name", "Ledger Name (Dr)")
                ElseIf Parent_Voucher = "Payment" Or Parent_Voucher = "Expenses" Then
                    records_Gridview.Columns.Add("ledger_name", "Ledger Name (Dr)")
                    records_Gridview.Columns.Add("opossite_ledger_name", "Payments Mode (Cr)")
                ElseIf Parent_Voucher = "Journal" Then
                    records_Gridview.Columns.Add("ledger_name", "Ledger Name (Dr)")
                    records_Gridview.Columns.Add("opossite_ledger_name", "Ledger Name (Cr)")
                End If
                records_Gridview.Columns.Add("voucher_number", "Against Voucher")
                records_Gridview.Columns.Add("notes", "Notes")
                records_Gridview.Columns.Add("debitamount", "Amount")
                records_Gridview.Columns.Add("creditamount", "Amount")
                records_Gridview.Columns.Add("vat_cgst_percentage", "Tax %")
                records_Gridview.Columns.Add("vat_cgst_amt", "Tax Amount")
                records_Gridview.Columns.Add("total", "Total")
            End If

            ' Journal and any other type keep both amount columns visible, matching the two total
            ' rows layoutColums leaves in place.
            If Parent_Voucher = "Receipt" Or Parent_Voucher = "Contra" Then
                records_Gridview.Columns("debitamount").Visible = False
            ElseIf Parent_Voucher = "Payment" Or Parent_Voucher = "Expenses" Then
                records_Gridview.Columns("creditamount").Visible = False

            End If

            ' Tax columns stay in the grid for every type so the positional row layout never
            ' changes; they are only hidden when the type is not Expenses.
            If Parent_Voucher <> "Expenses" Then
                records_Gridview.Columns("vat_cgst_percentage").Visible = False
                records_Gridview.Columns("vat_cgst_amt").Visible = False
                records_Gridview.Columns("total").Visible = False
            End If


            records_Gridview.Columns("ledger_name").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            records_Gridview.Columns("ledger_name").FillWeight = 150

            records_Gridview.Columns("opossite_ledger_name").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            records_Gridview.Columns("opossite_ledger_name").FillWeight = 130

            records_Gridview.Columns("voucher_number").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            records_Gridview.Columns("voucher_number").FillWeight = 100

            records_Gridview.Columns("notes").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            records_Gridview.Columns("notes").FillWeight = 120

            records_Gridview.Columns("debitamount").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            records_Gridview.Columns("debitamount").FillWeight = 90
            records_Gridview.Columns("debitamount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            records_Gridview.Columns("creditamount").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            records_Gridview.Columns("creditamount").FillWeight = 90
            records_Gridview.Columns("creditamount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            records_Gridview.Columns("vat_cgst_percentage").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            records_Gridview.Columns("vat_cgst_percentage").FillWeight = 70
            records_Gridview.Columns("vat_cgst_percentage").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            records_Gridview.Columns("vat_cgst_amt").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            records_Gridview.Columns("vat_cgst_amt").FillWeight = 80
            records_Gridview.Columns("vat_cgst_amt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            records_Gridview.Columns("total").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            records_Gridview.Columns("total").FillWeight = 90
            records_Gridview.Columns("total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' The edit and delete button columns are appended after the data columns, so they do
            ' not shift the positional indexes used elsewhere.
            buttonsClass.add_buttons(records_Gridview)

            ' Set AutoSizeColumnsMode to Fill
            records_Gridview.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

            ' Adjust button column properties
            records_Gridview.Columns("btn").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            records_Gridview.Columns("btn").Width = 70

            records_Gridview.Columns("delBtn").AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            records_Gridview.Columns("delBtn").Width = 70

        End If
    End Sub

    ''' <summary>
    ''' Needs at least one grid row and an OK on the confirmation. When the shown voucher number
    ''' already exists for this voucher type, its stored rows are deleted from the voucher table and
    ''' from journal_entry so the lines can be rewritten. Otherwise a fresh number is taken and the
    ''' counter is advanced. Then the lines are written, the voucher is printed, the detail form is
    ''' refreshed, and the form is reset with the next number.
    ''' </summary>
    Private Sub save_btn_Click(sender As Object, e As EventArgs) Handles save_btn.Click
        If records_Gridview.Rows.Count = 0 Then
            If language = "AR" Then
                MessageBox.Show("لا يمكن الحفظ بدون دفتر الأستاذ", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Cannot Save without ledger", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If
        Dim msg As Integer = MsgBox(Class_MessageHelper.SaveMessage, MsgBoxStyle.OkCancel)
        If msg = vbOK Then
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@voucherNo", vouchernotxt.Text)
            obj.cmd.Parameters.AddWithValue("@voucherType", If(parentvoucherId, ""))
            ' The existence check uses the number currently shown, so a voucher loaded with
            ' getData or the navigation buttons is replaced in place instead of being saved under
            ' a new number.
            obj.gettable("SELECT voucher_no FROM [" & InvoiceTableName & "] WHERE voucher_no=@voucherNo and voucher_type =@voucherType and " & GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@voucherNo", vouchernotxt.Text)
                obj.cmd.Parameters.AddWithValue("@voucherType", If(parentvoucherId, ""))
                obj.execon("delete [" & InvoiceTableName & "] WHERE voucher_no=@voucherNo and voucher_type =@voucherType and " & GetCompanyBranchFilter(""))
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@voucherNo", vouchernotxt.Text)
                obj.cmd.Parameters.AddWithValue("@voucherType", If(parentvoucherId, ""))
                obj.execon("delete [journal_entry] WHERE voucher_no=@voucherNo and voucher_type =@voucherType and " & GetCompanyBranchFilter(""))
            Else
                ' For a new voucher the number is read again from the counter at save time and
                ' overwrites vouchernotxt, and updateInv_no then stores it, so insertdata uses
                ' this number rather than the one shown at load.
                newnumber()
                updateInv_no()
            End If

            ' Printing follows the insert, and both print handlers receive vouchernotxt.Text,
            ' which still holds the saved number until clear and newnumber run.
            insertdata()
            Print()

            ' Notify voucher details form for update
            AccountsVoucherDetailForm.datafetch()

            ' clear does not touch vouchernotxt; the newnumber call after it shows the number the
            ' next voucher will get.
            clear()
            newnumber()
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Writes each grid line as a pair of journal entries through ClassJournalEntries: a 'sub'
    ''' entry for the row ledger (first cell) and a 'main' entry for the payment mode ledger (second
    ''' cell), both under the shown voucher number, date, time and narration. getData later reads
    ''' back only the 'sub' entries, which is why each line reloads exactly once.
    ''' </summary>
    Private Sub insertdata()
        Dim narrationstr As String = ""
        Dim voucher_str As String = vouchernotxt.Text
        Dim voucher_type As String = Parent_Voucher
        Dim voucherDate As Date = entrydate.Value
        Dim vouchertime As Date = entryTime.Value
        Dim ledgerName As String
        Dim accountsModeDr As String
        Dim opositLedgerName As String
        Dim opositMode As String = ""
        Dim notes As String
        Dim opositnotesstr As String
        Dim accountsMode As String
        Dim amount As Decimal
        Dim opositAmount As Decimal
        Dim entryLedgerName As String
        Dim entryOpositLedgerName As String
        Dim entryAmount As Decimal
        Dim entryOpositAmount As Decimal
        Dim BatchNo As Integer
        Dim ledgerType As String


        narrationstr = narrationTxt.Text

        ' Batch number is fixed at 1 for every entry of the voucher and is also sent as text
        ' through BatchNo_str.
        BatchNo = 1

        ' Fetch parentvoucherId based on the voucher_name = Parent_Voucher
        Dim sqlFetchVoucherType As String = "SELECT [id] FROM [voucher_type_master] where [voucher_name] =" & "N'" & Parent_Voucher & "' and " & GetCompanyBranchFilter("")
        obj.gettable(sqlFetchVoucherType)

        Dim parentvoucherId As String = ""
        If obj.dt.Rows.Count > 0 Then
            parentvoucherId = obj.dt.Rows(0)("id").ToString()
        End If

        ' The constant 1 is sent as the voucher type id argument of every entry.
        Dim voucher_type_Id As Integer = 1
        Dim BatchNo_str As String = CStr(1)

        Dim i As Integer

        Dim JEtb As New ClassJournalEntries

        For i = 0 To records_Gridview.RowCount - 1
            'Skip rows without a ledger
            If (records_Gridview.Item(0, i).Value <> "") Then
                ledgerName = records_Gridview.Item(0, i).Value
                opositLedgerName = records_Gridview.Item(1, i).Value
                ' The first two cells hold ledger ids as text, so the ledger and opposite ledger
                ' values passed on are ids, not display names.
                amount = Val(records_Gridview.Rows(i).Cells("debitamount").Value)
                opositAmount = Val(records_Gridview.Rows(i).Cells("creditamount").Value)
                Dim vat_cgst_rate As Decimal = If(Parent_Voucher = "Expenses", Val(records_Gridview.Rows(i).Cells("vat_cgst_percentage").Value), 0)
                Dim vat_cgst_amount As Decimal = If(Parent_Voucher = "Expenses", Val(records_Gridview.Rows(i).Cells("vat_cgst_amt").Value), 0)
                Dim row_total As Decimal = If(Parent_Voucher = "Expenses", Val(records_Gridview.Rows(i).Cells("total").Value), 0)
                opositnotesstr = records_Gridview.Rows(i).Cells("notes").Value

                ' A positive debit means the row ledger is debited and the mode ledger credited;
                ' otherwise the sides swap. For a Receipt line of 500, debit is 0 and credit 500,
                ' so the 'sub' entry goes out as Cr with amounts 0 and 500 and the 'main' entry as
                ' Dr with amounts 500 and 0.
                If Val(records_Gridview.Rows(i).Cells("debitamount").Value) > 0 Then
                    'row ledger is debited, opposite ledger credited
                    accountsModeDr = "Dr"
                    opositMode = "Cr"
                Else
                    accountsModeDr = "Cr"
                    opositMode = "Dr"
                End If

                ' Entry for the ledger of this row
                accountsMode = accountsModeDr
                entryLedgerName = ledgerName
                entryOpositLedgerName = opositLedgerName
                entryAmount = amount
                entryOpositAmount = opositAmount
                BatchNo = 1
                notes = opositnotesstr
                ledgerType = "sub"
                JEtb.JournalEntryFromAccountVoucher(voucher_str, voucherDate, vouchertime, narrationstr, notes, accountsMode, entryLedgerName, entryOpositLedgerName, entryAmount, entryOpositAmount, CStr(BatchNo), voucher_type, "Multi Entry", CStr(voucher_type_Id), ledgerType, parentvoucherId, Parent_Voucher, BatchNo_str, vat_cgst_rate, vat_cgst_amount, row_total, False)

                ' Counter entry for the opposite ledger
                accountsMode = opositMode
                entryLedgerName = opositLedgerName
                entryOpositLedgerName = ledgerName
                entryAmount = opositAmount
                entryOpositAmount = amount
                BatchNo = 1
                notes = opositnotesstr
                ledgerType = "main"
                JEtb.JournalEntryFromAccountVoucher(voucher_str, voucherDate, vouchertime, narrationstr, notes, accountsMode, entryLedgerName, entryOpositLedgerName, entryAmount, entryOpositAmount, CStr(BatchNo), voucher_type, "Multi Entry", CStr(voucher_type_Id), ledgerType, parentvoucherId, Parent_Voucher, BatchNo_str, vat_cgst_rate, vat_cgst_amount, row_total, False)

                'Save Tax Entries
                If vat_cgst_amount > 0 Then
                    ' Arguments are positional: the type name goes to the parameter voucher_str,
                    ' parentvoucherId to voucher_type and BatchNo_str to paymenttype. The method
                    ' forwards them in the same argument slots insertdata uses for its own
                    ' entries.
                    save_tax_journal_entry_for_voucher(voucher_str, voucherDate, vouchertime, narrationstr, notes, notes, accountsModeDr, opositLedgerName, vat_cgst_amount, voucher_type, BatchNo, parentvoucherId, Parent_Voucher, BatchNo_str)
                End If

            End If
        Next

    End Sub

    ' Looks up a ledger id by its name
    Private Function get_ledger_Id(targetLedgerName As String) As String
        ' Find the ledger id by English or Arabic name
        Dim read1 As New Class1
        ' Returns the ledger id as text, not a name. It returns an empty string when no ledger
        ' matches, so the callers' IsNullOrEmpty checks skip the tax entries.
        read1.gettable("SELECT [id] FROM [account_ledger] WHERE ([ledger_name] = " & "N'" & targetLedgerName & "' OR [ledger_name_ar] = N'" & targetLedgerName & "') and " & GetCompanyBranchFilter(""))

        ' Only the first matching row is used, so when several ledgers share the name the row
        ' order of the query decides which id is returned.
        If read1.dt.Rows.Count > 0 AndAlso Not IsDBNull(read1.dt.Rows(0)(0)) Then
            Return read1.dt.Rows(0)("id").ToString()
        End If

        Return ""
    End Function

    ''' <summary>
    ''' this function separate the tax entry from the main entry and save in journal_entry
    ''' </summary>
    Public Sub save_tax_journal_entry_for_voucher(voucher_no As String, voucherDate As Date, vouchertime As Date,
                                                  narrationstr As String, notes_str As String, opositnotes_str As String, accountsModeDr As String,
                                                  opositLedgerName As String, vat_cgst_amt As Decimal, voucher_str As String, BatchNo As Integer,
                                                  voucher_type As String, Parent_Voucher As String, paymenttype As String)

        ' Save tax journal entries if vat_cgst_amt > 0
        If Val(vat_cgst_amt) > 0 Then
            ' Posts tax as a separate balanced pair of entries. A row ledger that was debited
            ' debits the ledger named "Input Tax" and credits the payment mode ledger; otherwise
            ' "Output Tax" is credited and the mode ledger debited. For example, an Expenses line
            ' of 100 at 15% is a debit row, so Input Tax is debited 15 and the mode ledger
            ' credited 15. When the tax ledger name is not found, both entries of the pair are
            ' skipped.
            Dim taxJEtb As New ClassJournalEntries
            Dim taxLedgerId As String

            If accountsModeDr = "Dr" Then
                ' Debit the tax ledger, credit the opposite ledger
                taxLedgerId = get_ledger_Id("Input Tax")

                ' The final True argument marks these as tax entries, unlike the False that
                ' insertdata passes for the line entries.
                If Not String.IsNullOrEmpty(taxLedgerId) Then
                    ' Debit entry for tax
                    taxJEtb.JournalEntryFromAccountVoucher(voucher_no, voucherDate, vouchertime, narrationstr, notes_str, "Dr", taxLedgerId, opositLedgerName, vat_cgst_amt, 0, BatchNo.ToString(), voucher_str, "Multi Entry", "1", "main", voucher_type, Parent_Voucher, paymenttype, 0, 0, 0, True)
                    ' Credit entry for opposite ledger
                    taxJEtb.JournalEntryFromAccountVoucher(voucher_no, voucherDate, vouchertime, narrationstr, opositnotes_str, "Cr", opositLedgerName, taxLedgerId, 0, vat_cgst_amt, BatchNo.ToString(), voucher_str, "Multi Entry", "1", "sub", voucher_type, Parent_Voucher, paymenttype, 0, 0, 0, True)
                End If
            Else
                ' Credit the tax ledger, debit the opposite ledger
                taxLedgerId = get_ledger_Id("Output Tax")

                If Not String.IsNullOrEmpty(taxLedgerId) Then
                    ' Debit entry for opposite ledger
                    taxJEtb.JournalEntryFromAccountVoucher(voucher_no, voucherDate, vouchertime, narrationstr, opositnotes_str, "Dr", opositLedgerName, taxLedgerId, vat_cgst_amt, 0, BatchNo.ToString(), voucher_str, "Multi Entry", "1", "main", voucher_type, Parent_Voucher, paymenttype, 0, 0, 0, True)
                    ' Credit entry for tax
                    taxJEtb.JournalEntryFromAccountVoucher(voucher_no, voucherDate, vouchertime, narrationstr, notes_str, "Cr", taxLedgerId, opositLedgerName, 0, vat_cgst_amt, BatchNo.ToString(), voucher_str, "Multi Entry", "1", "sub", voucher_type, Parent_Voucher, paymenttype, 0, 0, 0, True)
                End If
            End If
        End If
    End Sub

    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Binds the tax combo to tax_master, lowest rate first, with the percentage as both display
    ''' and value, so the combo text is the number that Val reads in the calculations. With no rows,
    ''' or any exception, the combo stays unbound and accepts typed rates only.
    ''' </summary>
    Private Sub LoadTaxList()
        Try
            ' Load tax rates from tax_master table
            obj.gettable("SELECT id, [tax_name], [tax_percentage] FROM [tax_master] WHERE " & GetCompanyBranchFilter("") & " ORDER BY [tax_percentage] ASC")
            If obj.dt.Rows.Count > 0 Then
                vat_cgst_percentage_txt.DataSource = obj.dt
                vat_cgst_percentage_txt.DisplayMember = "tax_percentage"
                vat_cgst_percentage_txt.ValueMember = "tax_percentage"
                vat_cgst_percentage_txt.SelectedIndex = -1
            End If
        Catch ex As Exception
            ' Ignore errors while loading the tax list
        End Try
    End Sub

    ''' <summary>
    ''' Sets the total to amount plus tax; for example, amount 200 at 5 gives 200 + 200 * 5 / 100 =
    ''' 210.00. Writing totalTxt fires CalculateAmountFromTotal, which returns at once because
    ''' isCalculating is already set; without the flag the two methods would keep rewriting each
    ''' other.
    ''' </summary>
    Private Sub CalculateTotalFromAmount()
        ' Only calculate if we're not already calculating
        If isCalculating Then Return

        ' Set flag to prevent recursive calls
        isCalculating = True

        Try
            Dim amount As Decimal = Val(amountTxt.Text)
            Dim taxPercentage As Decimal = Val(vat_cgst_percentage_txt.Text)
            Dim total As Decimal = amount + (amount * taxPercentage / 100)
            totalTxt.Text = Format(total, "0.00")
        Catch ex As Exception
            ' Ignore calculation errors
        Finally
            ' Reset flag in finally block to ensure it's reset even if an error occurs
            isCalculating = False
        End Try
    End Sub

    ''' <summary>
    ''' Works back from the total to the net amount: 210 at 5 gives 210 / 1.05 = 200.00. Rounding to
    ''' two places can leave the pair slightly apart; for example, total 100 at 15 gives 86.956...,
    ''' shown as 86.96, and the total stays 100 because the flag blocks recalculating it. With no
    ''' rate the amount equals the total.
    ''' </summary>
    Private Sub CalculateAmountFromTotal()
        ' Only calculate if we're not already calculating
        If isCalculating Then Return

        ' Set flag to prevent recursive calls
        isCalculating = True

        Try
            Dim total As Decimal = Val(totalTxt.Text)
            Dim taxPercentage As Decimal = Val(vat_cgst_percentage_txt.Text)
            Dim amount As Decimal

            If taxPercentage > 0 Then
                amount = total / (1 + taxPercentage / 100)
            Else
                amount = total
            End If

            amountTxt.Text = Format(amount, "0.00")
        Catch ex As Exception
            ' Ignore calculation errors
        Finally
            ' Reset flag in finally block to ensure it's reset even if an error occurs
            isCalculating = False
        End Try
    End Sub

    ''' <summary>
    ''' Amount edits, rate changes and total edits each recalculate the other side; all three paths
    ''' are guarded by isCalculating, so one edit produces one recalculation.
    ''' </summary>
    Private Sub amountTxt_TextChanged(sender As Object, e As EventArgs) Handles amountTxt.TextChanged
        ' Recalculate the total when the amount changes
        CalculateTotalFromAmount()
    End Sub

    Private Sub vat_cgst_percentage_txt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles vat_cgst_percentage_txt.SelectedIndexChanged
        CalculateTotalFromAmount()
    End Sub

    Private Sub vat_cgst_percentage_txt_TextChanged(sender As Object, e As EventArgs) Handles vat_cgst_percentage_txt.TextChanged
        CalculateTotalFromAmount()
    End Sub

    Private Sub totalTxt_TextChanged(sender As Object, e As EventArgs) Handles totalTxt.TextChanged
        CalculateAmountFromTotal()
    End Sub

    ''' <summary>
    ''' Filters typed characters to digits, one decimal point, a minus sign and control keys, and
    ''' treats Enter (character 13, a control key, so it passes the filter) as a request to add the
    ''' line. Pasted text is not filtered here; add_to_grid's TryParse rejects anything that does
    ''' not parse.
    ''' </summary>
    Private Sub amountTxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles amountTxt.KeyPress
        ' Allow only numbers, decimal point, control keys, and minus sign for negative values
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "."c AndAlso e.KeyChar <> "-"c Then
            e.Handled = True
        End If

        ' Allow only one decimal point
        If e.KeyChar = "."c AndAlso TryCast(sender, TextBox).Text.IndexOf("."c) > -1 Then
            e.Handled = True
        End If

        ' Check if Enter key was pressed
        If Asc(e.KeyChar) = 13 Then
            ' Call the function to add to grid
            add_to_grid()
        End If
    End Sub
    ''' <summary>
    ''' Shows the ledger form as a child of the main form, sized to this form's client area less a
    ''' 5-pixel left offset and 15 and 50 pixels of width and height, with its group combo disabled.
    ''' </summary>
    Sub account_LedgerForm_open()

        accountLedgerForm.WindowState = FormWindowState.Normal
        accountLedgerForm.StartPosition = FormStartPosition.Manual

        ' Get the client rectangle of the parent form
        Dim parentClientRect As Rectangle = Me.ClientRectangle

        ' Size the child form to match the client area of the parent form, but with fixed margins
        accountLedgerForm.SetBounds(parentClientRect.Left + 5, parentClientRect.Top, parentClientRect.Width - 15, parentClientRect.Height - 50)

        accountLedgerForm.MdiParent = MainFormShared
        accountLedgerForm.Dock = DockStyle.Fill ' Optional: Dock the child form to fill the parent
        accountLedgerForm.Show()

        accountLedgerForm.parentGroupCombo.Enabled = False


    End Sub
    ''' <summary>
    ''' Opens the ledger form modally with a starting group matching the voucher type (Journal gets
    ''' an empty group) and then reloads the ledger combo, so a ledger created there can be picked
    ''' at once. The local ParentGroup hides the field of the same name, so the field is not
    ''' changed.
    ''' </summary>
    Private Sub ledger_addBtn_Click(sender As Object, e As EventArgs) Handles ledger_addBtn.Click
        ' Set the ParentGroup based on Parent_Voucher
        Dim ParentGroup As String = ""
        If Parent_Voucher = "Receipt" Then
            ParentGroup = "Sundry Debtors"
        ElseIf Parent_Voucher = "Payment" Then
            ParentGroup = "Sundry Creditors"
        ElseIf Parent_Voucher = "Expenses" Then
            ParentGroup = "Indirect Expenses"
        ElseIf Parent_Voucher = "Contra" Then
            ParentGroup = "Bank Accounts"
        End If

        ' Pass the ParentGroup to the account ledger form
        accountLedgerForm.ledgerGroup_String = ParentGroup
        ' Enable the parent group combo box
        accountLedgerForm.parentGroupCombo.Enabled = True
        accountLedgerForm.Owner = Me
        accountLedgerForm.ShowDialog()

        ' Refresh the list of ledgers
        LedgerData()
    End Sub


    ''' <summary>
    ''' Steps to the previous voucher number and loads it. With a prefix, every occurrence of the
    ''' prefix is removed from the text and the rest is used as a number: "RV42" becomes 41 and
    ''' "RV41" is loaded. At 0 or below nothing happens. Without a prefix the whole text is treated
    ''' as the number.
    ''' </summary>
    Private Sub backbtn_Click(sender As Object, e As EventArgs) Handles backbtn.Click
        If INV_ABR <> "" Then
            stringToCleanUp = vouchernotxt.Text
            characterToRemove = INV_ABR
            cleanNumber = Replace(stringToCleanUp, characterToRemove, "")
            inv_number_part = cleanNumber
            If inv_number_part <= 0 Then
            Else
                inv_number_part = inv_number_part - 1
                vouchernotxt.Text = INV_ABR & inv_number_part
                voucherNoToLoad = vouchernotxt.Text
                getData()
            End If
        Else
            vouchernotxt.Text = Val(vouchernotxt.Text) - 1
            voucherNoToLoad = vouchernotxt.Text
            getData()
        End If
    End Sub
    ''' <summary>
    ''' Loads whatever voucher number is currently typed in vouchernotxt.
    ''' </summary>
    Public Sub edit()
        voucherNoToLoad = vouchernotxt.Text
        getData()

    End Sub


    ''' <summary>
    ''' Retrieves voucher master data and populates the corresponding voucher detail grid.
    ''' </summary>
    Public Sub getData()
        ' Reads the voucher header and its lines for voucherNoToLoad and this voucher type and
        ' rebuilds the grid. When no line rows exist the form is cleared, which also empties the
        ' grid; any exception is reported in a message box and leaves the form as it stood.
        Try
            ' When voucherNoToLoad is empty, the number currently shown in vouchernotxt is loaded instead.
            If String.IsNullOrEmpty(voucherNoToLoad) Then
                voucherNoToLoad = vouchernotxt.Text.Trim()
            End If
            If String.IsNullOrEmpty(voucherNoToLoad) Then
                Exit Sub
            End If
            ' The clock timer is stopped so the loaded voucher time is not overwritten on the next
            ' tick; clear starts it again.
            Timer1.Stop()

            ' Clear past records in the grid
            records_Gridview.Rows.Clear()

            ' Load master voucher info (Date, Time, Narration)
            obj.gettable($"
                     SELECT TOP 1 a.[voucher_no], a.[date], a.[time], c.[ledger_name], c.[ledger_name_ar], a.[narration] 
                     FROM [{InvoiceTableName}] A 
                     LEFT OUTER JOIN [account_ledger] c ON a.opposit_ledger_name = c.id
                     WHERE {GetCompanyBranchFilter("a")} 
                       AND a.voucher_no = '{voucherNoToLoad.Replace("'", "''")}' 
                       AND a.voucher_type = '{parentvoucherId}' ")


            ' Populate the master voucher details
            If obj.dt.Rows.Count > 0 Then
                ' Header values come from the first matching row; when none exists the date, time
                ' and narration keep their previous values.
                Dim row = obj.dt.Rows(0)
                vouchernotxt.Text = row("voucher_no").ToString()

                ' The date is set only when it is not null, while the time is parsed from its
                ' text, so a row with no time raises an exception and goes to the catch block.
                If row("date") IsNot DBNull.Value Then entrydate.Value = row("date")
                entryTime.Value = DateTime.Parse(row("time").ToString())
                narrationTxt.Text = row("narration").ToString()
            End If

            ' Load linked ledger entries
            obj.gettable($"
                     SELECT b.id AS ledger_id, b.[ledger_name], b.ledger_name_ar, 
                            bg.[account_group_name] AS ledger_group, bg.[account_group_name_ar] AS ledger_group_ar,
                            c.id AS opposit_ledger_id, c.[ledger_name] AS opposit_ledger_name, c.ledger_name_ar AS opposit_ledger_name_ar,    
                            A.[debit_amount], A.[credit_amount],
                            ISNULL(A.[vat_cgst_rate], 0) AS vat_cgst_rate,
                            ISNULL(A.[vat_cgst_amount], 0) AS vat_cgst_amount,
                            ISNULL(A.[total], 0) AS total,
                            A.[notes],
                            ISNULL(A.[entry_from_no], '') AS against_voucher  
                     FROM [{InvoiceTableName}] A 
                     LEFT OUTER JOIN [account_ledger] B ON a.ledger_name = b.id
                     LEFT OUTER JOIN [account_group] bg ON b.parent_group = bg.id
                     LEFT OUTER JOIN [account_ledger] c ON a.opposit_ledger_name = c.id
                     WHERE {GetCompanyBranchFilter("a")} 
                       AND a.ledgerType = 'sub' 
                       AND a.voucher_no = '{voucherNoToLoad.Replace("'", "''")}' 
                       AND a.voucher_type = '{parentvoucherId}'
                     ORDER BY A.id ASC")

            ' Lines come only from 'sub' rows, the entries insertdata writes for the row ledger,
            ' ordered by their id so they return in the order they were saved.
            If obj.dt.Rows.Count > 0 Then
                addGridHeader()

                For i As Integer = 0 To obj.dt.Rows.Count - 1
                    Dim r = obj.dt.Rows(i)

                    ' The ledger ids go into the first two cells, matching what add_to_grid
                    ' stores, so the duplicate check, the edit handler and insertdata work the
                    ' same on loaded lines.
                    Dim ledger_id As String = r("ledger_id").ToString()
                    Dim opposit_ledger_id As String = r("opposit_ledger_id").ToString()

                    ' Get the ledger group
                    Dim ledger_group As String = If(r("ledger_group") IsNot DBNull.Value, r("ledger_group").ToString(), "")

                    ' Append (Customer) or (Supplier) based on the language setting
                    Dim groupSuffix As String = ""
                    ' Only debtor and creditor ledgers get a tag here; ledgers of other groups are
                    ' shown with no group tag, while LedgerData's display text adds one.
                    If ledger_group = "Sundry Debtors" Then
                        groupSuffix = If(language = "AR", " (عميل)", " (Customer)")
                    ElseIf ledger_group = "Sundry Creditors" Then
                        groupSuffix = If(language = "AR", " (مورد)", " (Supplier)")
                    End If

                    Dim ledger_name As String = If(language = "AR",
                        If(Not IsDBNull(r("ledger_name_ar")) AndAlso Not String.IsNullOrWhiteSpace(r("ledger_name_ar").ToString()), r("ledger_name_ar").ToString(), r("ledger_name").ToString()) & groupSuffix,
                        r("ledger_name").ToString() & groupSuffix)
                    Dim opposit_ledger_name As String = If(language = "AR",
                        If(Not IsDBNull(r("opposit_ledger_name_ar")) AndAlso Not String.IsNullOrWhiteSpace(r("opposit_ledger_name_ar").ToString()), r("opposit_ledger_name_ar").ToString(), r("opposit_ledger_name").ToString()),
                        r("opposit_ledger_name").ToString())
                    ' Amounts go through Val on their text, so a null amount reads as 0 and the
                    ' totals below still add up.
                    Dim debit As Decimal = Val(r("debit_amount").ToString())
                    Dim credit As Decimal = Val(r("credit_amount").ToString())
                    Dim taxRate As Decimal = Val(r("vat_cgst_rate").ToString())
                    Dim taxAmt As Decimal = Val(r("vat_cgst_amount").ToString())
                    Dim total As Decimal = Val(r("total").ToString())
                    Dim notes As String = r("notes").ToString()
                    Dim againstVoucher As String = r("against_voucher").ToString()

                    ' Add row to grid
                    records_Gridview.Rows.Add(
                    ledger_id,
                    opposit_ledger_id,
                    ledger_name,
                    opposit_ledger_name,
                    againstVoucher,
                    notes,
                    Format(debit, "0.00"),
                    Format(credit, "0.00"),
                    Format(taxRate, "0.00"),
                    Format(taxAmt, "0.00"),
                    Format(total, "0.00")
                )

                Next

                ' Update total sums
                netamount()
            Else
                ' If no data, clear fields
                clear()
            End If

        Catch ex As Exception
            ' Errors from either query or from filling the grid all end here.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the stored counter and moves to the next number only while the current number does not
    ''' exceed it. With counter 41, "RV41" steps to "RV42", the number a new voucher would get;
    ''' getData finds nothing and clears the form but keeps the number, and from "RV42" the button
    ''' does nothing.
    ''' </summary>
    Private Sub forwardbtn_Click(sender As Object, e As EventArgs) Handles forwardbtn.Click
        Try
            obj.gettable("SELECT voucher_no_start  FROM [voucher_type_master] where [voucher_name]= N'" & Parent_Voucher & "' and " & GetCompanyBranchFilter(""))

            If INV_ABR <> "" Then
                stringToCleanUp = vouchernotxt.Text
                characterToRemove = INV_ABR
                cleanNumber = Replace(stringToCleanUp, characterToRemove, "")
                inv_number_part = cleanNumber
                ' inv_number_part is text and the counter is a database value, so this comparison
                ' depends on implicit conversion between them.
                If inv_number_part > obj.dt.Rows(0)(0) Then
                Else
                    inv_number_part = cleanNumber + 1
                    vouchernotxt.Text = INV_ABR & inv_number_part
                    voucherNoToLoad = vouchernotxt.Text
                    getData()
                End If
            Else


                ' Without a prefix the whole text is compared with the counter and increased
                ' through Val.
                If vouchernotxt.Text > obj.dt.Rows(0)(0) Then
                Else
                    vouchernotxt.Text = Val(vouchernotxt.Text) + 1
                    voucherNoToLoad = vouchernotxt.Text
                    getData()
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the entry time on the current clock while Timer1 runs; getData stops it and clear
    ''' starts it again.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        entryTime.Value = DateTime.Now
    End Sub
    ''' <summary>
    ''' Page layout for the full-page document is left to VoucherReceiptPrint and is given the
    ''' voucher type and the voucher number shown on screen.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        VoucherReceiptPrint.PrintInvoice(e, Parent_Voucher, vouchernotxt.Text)
    End Sub

    ''' <summary>
    ''' Reads this computer's printer row, matched by machine name, and decides which print
    ''' checkboxes show. An A4 type shows only the A4 box; another type shows the receipt box and
    ''' adds the A4 box when an additional printer is named. With no row both boxes are hidden, and
    ''' any exception leaves the earlier settings in place.
    ''' </summary>
    Private Sub printer_settings()
        Try
            obj.gettable("select [receipt_printer1], [Printer_type], [aditional_Printer] from [printer_settings] where system_name ='" & SystemInformation.ComputerName & "' and " & GetCompanyBranchFilter(""))

            If obj.dt.Rows.Count > 0 Then
                Dim row As DataRow = obj.dt.Rows(0)

                printerType = row("Printer_type").ToString()
                ReceiptPrinterName = row("receipt_printer1").ToString()
                additionalprinterName = row("aditional_Printer").ToString()


                If Not String.IsNullOrEmpty(additionalprinterName) Then
                    A4PrinterName = additionalprinterName
                ElseIf printerType = "A4" Then
                    A4PrinterName = ReceiptPrinterName
                End If

                If printerType = "A4" Then
                    ReceiptPrintCheckBox.Checked = False
                    A4Printcheck.Visible = True
                    ReceiptPrintCheckBox.Visible = False
                Else
                    A4Printcheck.Checked = False
                    ReceiptPrintCheckBox.Visible = True
                    If Not String.IsNullOrEmpty(additionalprinterName) Then
                        A4Printcheck.Visible = True
                    Else
                        A4Printcheck.Visible = False
                    End If

                End If
            Else
                ReceiptPrintCheckBox.Visible = False
                A4Printcheck.Visible = False
            End If

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Prints once per save in priority order: the A4 box prints the full-page document directly,
    ''' the receipt box prints the thermal receipt directly, and the preview box opens a maximised
    ''' preview. With none checked nothing is printed. A printer name is applied only when one is
    ''' known; otherwise the document's own printer setting is used.
    ''' </summary>
    Public Sub Print()
        Try
            If A4Printcheck.Checked Then
                ' If A4 Printcheck is checked, print directly
                If Not String.IsNullOrEmpty(A4PrinterName) Then
                    PrintDocument1.PrinterSettings.PrinterName = A4PrinterName
                End If
                PrintDocument1.Print()
            ElseIf ReceiptPrintCheckBox.Checked Then
                ' If Receipt Printcheck is checked, print directly
                If Not String.IsNullOrEmpty(ReceiptPrinterName) Then
                    ReceiptPrinterDocument.PrinterSettings.PrinterName = ReceiptPrinterName
                End If
                ReceiptPrinterDocument.Print()
            ElseIf printDisplaycheck.Checked Then
                ' If Print Display checkbox is checked, show the print Display dialog
                If A4Printcheck.Checked OrElse (printerType = "A4" AndAlso Not ReceiptPrintCheckBox.Checked) Then
                    ' In this branch neither the A4 box nor the receipt box is checked, so the
                    ' choice reduces to whether the printer type is "A4".
                    PrintPreviewDialog1.Document = PrintDocument1
                Else
                    PrintPreviewDialog1.Document = ReceiptPrinterDocument
                End If
                PrintPreviewDialog1.WindowState = FormWindowState.Maximized
                PrintPreviewDialog1.ShowDialog()
            End If
        Catch ex As Exception
            MessageBox.Show("Printing Error: " & ex.Message, "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' The three print checkboxes act as a set where checking one clears the other two; unchecking
    ''' one leaves all three clear, and then Print does nothing.
    ''' </summary>
    Private Sub printDisplaycheck_CheckedChanged(sender As Object, e As EventArgs) Handles printDisplaycheck.CheckedChanged
        If printDisplaycheck.Checked = True Then
            A4Printcheck.Checked = False
            ReceiptPrintCheckBox.Checked = False
        End If

    End Sub

    Private Sub paymentTypeCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles paymentTypeCombo.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Shows the balance of the chosen payment mode ledger, in red when negative and green
    ''' otherwise. The id comes from the bound row, then a numeric SelectedValue, then an exact name
    ''' lookup; with no id or no selection the balance reads 0.00. It also fires while the combo is
    ''' being bound and cleared, which is why an index of -1 is handled first.
    ''' </summary>
    Private Sub paymentTypeCombo_SelectedValueChanged(sender As Object, e As EventArgs) Handles paymentTypeCombo.SelectedValueChanged
        Try
            ' Check if an item is actually selected in the ComboBox.
            If paymentTypeCombo.SelectedIndex = -1 Then
                ' No item is selected, so reset the balance label.
                paymentModeBalance.Text = "0.00"
                Return
            End If

            ' Get the ID of the selected payment type from the ComboBox.
            Dim paymenttypeId As String = ""

            ' First try to get ID from SelectedItem (DataRowView) - more reliable approach
            If TypeOf paymentTypeCombo.SelectedItem Is DataRowView Then
                Dim selectedRow As DataRowView = CType(paymentTypeCombo.SelectedItem, DataRowView)
                paymenttypeId = selectedRow("id").ToString()
                ' If SelectedItem failed, try SelectedValue (this might give text instead of ID)
            ElseIf paymentTypeCombo.SelectedValue IsNot Nothing AndAlso Val(paymentTypeCombo.SelectedValue.ToString()) > 0 Then
                paymenttypeId = paymentTypeCombo.SelectedValue.ToString()
            End If
            ' If both failed, try to look up the ID by name from combo text
            If String.IsNullOrEmpty(paymenttypeId) AndAlso Not String.IsNullOrWhiteSpace(paymentTypeCombo.Text) Then
                Dim readLedger As String = "SELECT TOP 1 id FROM [account_ledger] WHERE " & GetCompanyBranchFilter("") & " AND (ledger_name = @ledgerName OR ledger_name_ar = @ledgerName)"
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@ledgerName", paymentTypeCombo.Text)
                obj.gettable(readLedger)
                If obj.dt.Rows.Count > 0 Then
                    paymenttypeId = obj.dt.Rows(0)(0).ToString()
                End If
            End If

            ' If we have a valid ID, get the ledger balance.
            If Not String.IsNullOrEmpty(paymenttypeId) Then
                Dim ledgerBalanceClass As New ClassLedgerBalance()
                ledgerBalanceClass.getLedgerBalance(paymenttypeId)
                paymentModeBalance.Text = ledgerBalanceClass.ledgerBalance

                ' Change the text color based on the balance (positive/negative).
                If Val(paymentModeBalance.Text) < 0 Then
                    paymentModeBalance.ForeColor = Color.Red
                Else
                    paymentModeBalance.ForeColor = Color.Green
                End If
            Else
                ' If we can't determine the ID, reset the balance label.
                paymentModeBalance.Text = "0.00"
            End If

        Catch ex As Exception
            MsgBox($"Error retrieving ledger balance: {ex.Message}", MsgBoxStyle.Critical, "Error")
        End Try
    End Sub
    ''' <summary>
    ''' Widens the drop list to the widest item text plus 16 pixels and the scrollbar width when the
    ''' list scrolls, limited to between the combo width and 450 pixels. For example, a combo of 200
    ''' pixels with a longest item of 380 gets 380, and one of 520 is capped at 450.
    ''' </summary>
    Private Sub ledgerListcombo_DropDown(sender As Object, e As EventArgs) Handles ledgerListcombo.DropDown
        Try
            ' Calculate the item width to expand dropdown list width automatically.
            Dim dropWidth As Integer = ledgerListcombo.Width
            Dim verticalScrollBarWidth As Integer = If(ledgerListcombo.Items.Count > ledgerListcombo.MaxDropDownItems, SystemInformation.VerticalScrollBarWidth, 0)
            For Each item As Object In ledgerListcombo.Items
                Dim itemText As String = ledgerListcombo.GetItemText(item)
                Dim textWidth As Integer = TextRenderer.MeasureText(itemText, ledgerListcombo.Font).Width + verticalScrollBarWidth + 16
                If textWidth > dropWidth Then dropWidth = textWidth
            Next
            ' Set a reasonable minimum and maximum width for the dropdown (at least as wide as the combo, up to a max for large lists)
            ledgerListcombo.DropDownWidth = Math.Min(Math.Max(dropWidth, ledgerListcombo.Width), 450)

            ' Special handling for Arabic/RightToLeft dropdowns: align right edge of drop list to control's right
            If language = "AR" OrElse Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes Then
                ' For Arabic or right-to-left forms the list is moved after the drop-down has
                ' opened, so that its right edge lines up with the combo's right edge. It is never
                ' pushed past the left edge of the screen's working area; any failure leaves the
                ' list where Windows placed it.
                Me.BeginInvoke(New MethodInvoker(Sub()
                                                     Try
                                                         Dim cbi As New COMBOBOXINFO()
                                                         cbi.cbSize = Marshal.SizeOf(cbi)
                                                         If GetComboBoxInfo(ledgerListcombo.Handle, cbi) AndAlso cbi.hwndList <> IntPtr.Zero Then
                                                             Dim parentRect As RECT
                                                             Dim listRect As RECT
                                                             If GetWindowRect(ledgerListcombo.Handle, parentRect) AndAlso GetWindowRect(cbi.hwndList, listRect) Then
                                                                 Dim newWidth As Integer = listRect.Right - listRect.Left
                                                                 Dim newHeight As Integer = listRect.Bottom - listRect.Top
                                                                 Dim screenBounds = Screen.FromControl(ledgerListcombo).WorkingArea
                                                                 Dim alignedLeft = parentRect.Right - newWidth
                                                                 If alignedLeft < screenBounds.Left Then alignedLeft = screenBounds.Left
                                                                 SetWindowPos(cbi.hwndList, IntPtr.Zero, alignedLeft, listRect.Top, newWidth, newHeight, SWP_NOZORDER Or SWP_NOACTIVATE)
                                                             End If
                                                         End If
                                                     Catch
                                                     End Try
                                                 End Sub))
            End If
        Catch
        End Try
    End Sub

    ' Constants for SetWindowPos flags
    Private Const SWP_NOZORDER As UInteger = &H4
    ''' <summary>
    ''' Win32 SetWindowPos flags: SWP_NOZORDER keeps the list's stacking order and SWP_NOACTIVATE
    ''' moves it without activating it.
    ''' </summary>
    Private Const SWP_NOACTIVATE As UInteger = &H10

    ''' <summary>
    ''' Sequential layout with fields in the Win32 COMBOBOXINFO order; cbSize must be set to the
    ''' structure's size before GetComboBoxInfo is called, as the drop-down handler does.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Private Structure COMBOBOXINFO
        Public cbSize As Integer
        Public rcItem As RECT
        Public rcButton As RECT
        Public stateButton As Integer
        Public hwndCombo As IntPtr
        Public hwndEdit As IntPtr
        Public hwndList As IntPtr
    End Structure

    ''' <summary>
    ''' Screen coordinates as filled by GetWindowRect; width and height are Right minus Left and
    ''' Bottom minus Top.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Private Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

    ''' <summary>
    ''' Win32 calls used only by the right-to-left drop-down alignment.
    ''' </summary>
    <DllImport("user32.dll", SetLastError:=True)>
    Private Shared Function GetComboBoxInfo(ByVal hwnd As IntPtr, ByRef pcbi As COMBOBOXINFO) As Boolean
    End Function

    <DllImport("user32.dll", SetLastError:=True)>
    Private Shared Function GetWindowRect(ByVal hwnd As IntPtr, ByRef lpRect As RECT) As Boolean
    End Function

    <DllImport("user32.dll", SetLastError:=True)>
    Private Shared Function SetWindowPos(ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal uFlags As UInteger) As Boolean
    End Function

    Private Sub ledgerListcombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ledgerListcombo.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Resolves the chosen ledger's id and group and shows its balance. The id and group come from
    ''' the bound row, else a numeric SelectedValue (which gives no group), else an exact name
    ''' lookup. For Receipt the lookup prefers a debtor and for Payment a creditor when names repeat
    ''' across groups. ledgerIdtxt is updated to the id, and ParentGroup changes only when a group
    ''' was found.
    ''' </summary>
    Private Sub ledgerListcombo_SelectedValueChanged(sender As Object, e As EventArgs) Handles ledgerListcombo.SelectedValueChanged

        ' Handle ledger balance calculation
        Try
            ' Check if an item is actually selected in the ComboBox
            If ledgerListcombo.SelectedIndex = -1 Then
                ' No item is selected, reset balance display
                ledgerIdtxt.Text = ""
                ledgerBalanceLabel.Text = "0.00"
                Return
            End If

            ' Get the ID of the selected ledger from the ComboBox
            Dim ledgerId As String = ""
            Dim accountGroupName As String = ""

            ' First try to get ID and group from SelectedItem (DataRowView) - more reliable approach
            If TypeOf ledgerListcombo.SelectedItem Is DataRowView Then
                Dim selectedRow As DataRowView = CType(ledgerListcombo.SelectedItem, DataRowView)
                ledgerId = selectedRow("id").ToString()
                accountGroupName = selectedRow("account_group_name").ToString()
                ' If SelectedItem failed, try SelectedValue (this might give text instead of ID)
            ElseIf ledgerListcombo.SelectedValue IsNot Nothing AndAlso Val(ledgerListcombo.SelectedValue.ToString()) > 0 Then
                ledgerId = ledgerListcombo.SelectedValue.ToString()
            End If

            ' If both failed, try to look up the ID by name from combo text
            If String.IsNullOrEmpty(ledgerId) AndAlso Not String.IsNullOrWhiteSpace(ledgerListcombo.Text) Then
                ' Try to find the ID from the database using the text
                Dim readLedger As String = "SELECT TOP 1 A.id, B.account_group_name FROM [account_ledger] A INNER JOIN [account_group] B ON A.parent_group = B.id WHERE " & GetCompanyBranchFilter("a") & " AND (A.ledger_name = @ledgerName OR A.ledger_name_ar = @ledgerName)"
                ' Prefer sundry debtors for receipts and sundry creditors for payments
                If Parent_Voucher = "Receipt" Then
                    readLedger &= " ORDER BY CASE WHEN B.account_group_name = 'Sundry Debtors' THEN 1 ELSE 2 END"
                ElseIf Parent_Voucher = "Payment" Then
                    readLedger &= " ORDER BY CASE WHEN B.account_group_name = 'Sundry Creditors' THEN 1 ELSE 2 END"
                End If
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@ledgerName", ledgerListcombo.Text)
                obj.gettable(readLedger)
                If obj.dt.Rows.Count > 0 Then
                    ledgerId = obj.dt.Rows(0)("id").ToString()
                    accountGroupName = obj.dt.Rows(0)("account_group_name").ToString()
                End If
            End If

            ' Update the ledgerIdtxt with the found ledger ID for consistency
            ledgerIdtxt.Text = ledgerId
            ' When no group is found, ParentGroup keeps its earlier value, so the colour rule
            ' below uses the previous ledger's group or the default from fieldNames.
            If Not String.IsNullOrEmpty(accountGroupName) Then
                ParentGroup = accountGroupName
            End If
            ' If we have a valid ID, get the ledger balance
            If Not String.IsNullOrEmpty(ledgerId) Then
                ' Groups listed in Class_sharedData.ledger_for_debit show negative balances in red
                ' and zero or positive ones in green; every other group uses the reverse. For
                ' example, a creditor balance of -250 appears green when Sundry Creditors is not
                ' in that list.
                Dim ledgerBalanceClass As New ClassLedgerBalance
                ledgerBalanceClass.getLedgerBalance(ledgerId)
                ledgerBalanceLabel.Text = ledgerBalanceClass.ledgerBalance

                ' Set the balance color based on ledger type
                Dim negativeColor As Color
                Dim positiveColor As Color

                ' Color depends on whether the ledger group is a debit-type group
                If Class_sharedData.ledger_for_debit.Contains(ParentGroup) Then
                    ' For debit-type ledgers: a negative balance is shown in red, a positive one in green
                    negativeColor = Color.Red
                    positiveColor = Color.Green
                Else
                    ' For credit-type ledgers: a negative balance is shown in green, a positive one in red
                    negativeColor = Color.Green
                    positiveColor = Color.Red
                End If

                ' Apply the appropriate color based on the balance
                If Val(ledgerBalanceLabel.Text) < 0 Then
                    ledgerBalanceLabel.ForeColor = negativeColor
                Else
                    ledgerBalanceLabel.ForeColor = positiveColor
                End If
            Else
                ' If we can't determine the ID, reset the balance label
                ledgerBalanceLabel.Text = "0.00"
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub ledgerIdtxt_TextChanged(sender As Object, e As EventArgs) Handles ledgerIdtxt.TextChanged

    End Sub

    ''' <summary>
    ''' On Enter, looks up the typed id within the company filter and selects that ledger in the
    ''' combo. When the combo does not contain it, the ledger list is reloaded and the selection
    ''' tried once more. Because LedgerData keeps its group filter, a ledger outside the voucher
    ''' type's groups stays unselected. Any exception is ignored.
    ''' </summary>
    Private Sub ledgerIdtxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ledgerIdtxt.KeyPress
        ' Check if the Enter key was pressed
        If Asc(e.KeyChar) = 13 Then
            ' Handle ledger selection by ID
            Try
                ' Read the ID from the ledgerIdtxt text box
                Dim ledgerId As Integer = CInt(Val(ledgerIdtxt.Text))
                If ledgerId > 0 Then
                    ' Look for the ledger ID in the ledgers

                    Dim command As String = "SELECT A.id, A.[ledger_name], A.[ledger_name_ar], B.[account_group_name] " &
                                           "FROM [account_ledger] A " &
                                           "INNER JOIN [account_group] B ON A.[parent_group] = B.id " &
                                           "WHERE " & GetCompanyBranchFilter("a") & " AND A.id = " & ledgerId.ToString()

                    ' Execute the command and add data to the DataTable
                    obj.gettable(command)
                    If obj.dt.Rows.Count > 0 Then
                        ' If the ledger is found, remember its group
                        ParentGroup = obj.dt.Rows(0)("account_group_name").ToString()
                        ' Set it as the selected value

                        ledgerListcombo.SelectedValue = ledgerId

                        ' Force a refresh of the ComboBox selection in case SelectedValueChanged doesn't trigger
                        If ledgerListcombo.SelectedIndex = -1 Then
                            LedgerData()
                            ledgerListcombo.SelectedValue = ledgerId
                        End If
                    End If

                End If
            Catch ex As Exception
                ' Silent exception handling
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Starts a new voucher: all fields and grid rows are reset and the next number from the
    ''' counter is shown.
    ''' </summary>
    Private Sub clearBtn_Click(sender As Object, e As EventArgs) Handles clearBtn.Click
        clear()
        newnumber()
    End Sub

    ''' <summary>
    ''' Handles the edit and delete buttons in the grid. Edit needs "modify" or "full permission".
    ''' It copies the row back into the entry fields and removes it, so adding it again through
    ''' add_to_grid replaces the line and passes the duplicate check. Delete needs "full permission"
    ''' and removes the row. Both recompute the totals.
    ''' </summary>
    Private Sub records_Gridview_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles records_Gridview.CellContentClick
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub ' Header clicked or invalid index

        ' Check if the clicked column is the edit button column
        If records_Gridview.Columns(e.ColumnIndex).Name = "btn" Then
            If userPermission = "modify" Or userPermission = "full permission" Then

                Try
                    ' The first column holds the ledger id
                    Dim selectedledgerId As Integer = CInt(Val(records_Gridview.Rows(e.RowIndex).Cells(0).Value.ToString()))

                    ' Set DataGridView values to the form fields
                    ledgerIdtxt.Text = selectedledgerId.ToString()
                    ' Instead of setting SelectedIndex, use SelectedValue for more reliability
                    ledgerListcombo.SelectedValue = selectedledgerId
                    If ledgerListcombo.SelectedIndex = -1 Then
                        ' If index is still -1, manually set the text
                        ledgerListcombo.Text = records_Gridview.Rows(e.RowIndex).Cells(2).Value.ToString()
                    End If

                    ' Get the payment type ID and select it in the payment type combobox
                    Dim paymenttypeId As Integer = CInt(Val(records_Gridview.Rows(e.RowIndex).Cells(1).Value.ToString()))

                    ' Set the SelectedValue on the ComboBox
                    paymentTypeCombo.SelectedValue = paymenttypeId
                    ' Check if the ComboBox has a valid selection
                    If paymentTypeCombo.SelectedIndex = -1 Then
                        paymentTypeCombo.Text = records_Gridview.Rows(e.RowIndex).Cells(3).Value.ToString() ' Fallback to setting the text
                    End If

                    againstVoucherNumberTxt.Text = records_Gridview.Rows(e.RowIndex).Cells("voucher_number").Value.ToString()
                    notesTxt.Text = records_Gridview.Rows(e.RowIndex).Cells("notes").Value.ToString()
                    ' The amount is taken from the same column add_to_grid filled for this voucher
                    ' type: credit for Receipt and Contra, debit for all others.
                    If Parent_Voucher = "Receipt" Or Parent_Voucher = "Contra" Then
                        amountTxt.Text = records_Gridview.Rows(e.RowIndex).Cells("creditamount").Value.ToString()
                    ElseIf Parent_Voucher = "Payment" Or Parent_Voucher = "Expenses" Then
                        amountTxt.Text = records_Gridview.Rows(e.RowIndex).Cells("debitamount").Value.ToString()
                    Else
                        amountTxt.Text = records_Gridview.Rows(e.RowIndex).Cells("debitamount").Value.ToString()
                    End If

                    ' Restore VAT/CGST percentage and total for Expenses form (amount is already set above)
                    If Parent_Voucher = "Expenses" Then
                        ' Setting the rate first recalculates the total from the restored amount,
                        ' and setting the total last works the amount back from it. For example,
                        ' 100 at 15 with total 115 ends as amount 100.00 and total 115.00.
                        vat_cgst_percentage_txt.Text = records_Gridview.Rows(e.RowIndex).Cells("vat_cgst_percentage").Value.ToString()
                        totalTxt.Text = records_Gridview.Rows(e.RowIndex).Cells("total").Value.ToString()
                    End If

                    ' Remove the row from the grid
                    records_Gridview.Rows.Remove(records_Gridview.CurrentRow)

                    netamount() ' Update net amount

                Catch ex As Exception
                    MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Else
                ' Permission denied - show an error message
                MessageBox.Show(Class_MessageHelper.EditNotAllowdMessage)
            End If

        ElseIf records_Gridview.Columns(e.ColumnIndex).Name = "delBtn" Then
            ' Handle delete button click
            ' Check if user has permission to delete (only full permission can delete)
            If userPermission <> "full permission" Then
                MessageBox.Show(Class_MessageHelper.DeleteNotAllowdMessage)
                Exit Sub
            End If

            Try
                ' Remove the row from the grid
                records_Gridview.Rows.Remove(records_Gridview.CurrentRow)
                netamount() ' Update net amount
            Catch ex As Exception
                MessageBox.Show($"Error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub


    Private Sub addbtn_Click(sender As Object, e As EventArgs) Handles addbtn.Click
        add_to_grid()
    End Sub

    ''' <summary>
    ''' Checking the receipt box clears the A4 and preview boxes, so Print has a single choice to
    ''' act on.
    ''' </summary>
    Private Sub ReceiptPrintCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ReceiptPrintCheckBox.CheckedChanged
        If ReceiptPrintCheckBox.Checked = True Then
            A4Printcheck.Checked = False
            printDisplaycheck.Checked = False

        End If
    End Sub

    ''' <summary>
    ''' Checking the A4 box clears the receipt and preview boxes, so Print has a single choice to
    ''' act on.
    ''' </summary>
    Private Sub A4Printcheck_CheckedChanged(sender As Object, e As EventArgs) Handles A4Printcheck.CheckedChanged
        If A4Printcheck.Checked = True Then
            ReceiptPrintCheckBox.Checked = False
            printDisplaycheck.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' The thermal receipt layout is left to VoucherReceiptPrint and is given the voucher type and
    ''' the voucher number shown on screen.
    ''' </summary>
    Private Sub ReceiptPrinterDocument_PrintPage(sender As Object, e As PrintPageEventArgs) Handles ReceiptPrinterDocument.PrintPage
        VoucherReceiptPrint.PrintThermalReceipt(e, Parent_Voucher, vouchernotxt.Text)
    End Sub
End Class
