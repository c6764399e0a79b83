Imports System.Drawing.Printing
Imports Guna.UI2.WinForms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.IO.Ports
Imports System.Management
Imports System.Globalization
Imports MessagingToolkit.QRCode.Codec
Imports MessagingToolkit.QRCode.Codec.Data
Imports Newtonsoft.Json
Imports System.Web
Imports System.Resources
Imports SKY.savedMessageBox
Imports System.Media

Partial Public Class foodCourt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fields are set before InitializeComponent so that designer-wired event handlers never see
    ''' null helpers or empty state. selectedCartIdx starts at -1, the same value DATA_FETCH
    ''' produces for an empty cart, which means no cart row is selected. voucherId starts as "0" and
    ''' becomes the default voucher type filter in DATA_FETCH's invoice and transaction queries. The
    ''' checkout_ and paid/received fields start at zero so a new sale shows no carried-over
    ''' payment.
    ''' </summary>
    Public Sub New()
        obj = New Class1()
        obj_postgres = New Class_postgresqlConnection()
        isVoucherNumberAllocated = False
        isSaving = False
        columnVisibility = New Class_column_visibility()
        FormLoadClass = New ClassFormLoad()
        invoiceprint = New ClassInvoicePrintFields()
        ParentGroup = ""
        user_permission = ""
        onlinePriceColumn_str = ""
        InvoiceTypeCaption = ""
        tot_qty_str = 0
        productSearchBy = "TextBox"
        editing_Number = 0
        voucherId = "0"
        sf = New System.Drawing.StringFormat()
        ar_cultur = New CultureInfo("ar-sa")
        en_cultur = New CultureInfo("en-gb")
        _PrintFrom = ""
        pbQrCodeImg = New PictureBox()
        bill_printing_mode = ""
        journalentry = New ClassJournalEntries()
        buttonsClass = New Class_buttons()
        ClassDelete = New ClassDeleteRecords()
        id_number = ""
        logo = New PictureBox()
        checkout_PaidAmount = 0
        checkout_BalanceAmount = 0
        checkout_refer_no = ""
        checkout_payment_type_1 = ""
        checkout_Paid_amt = 0
        checkout_Paid_amt_1 = 0
        checkout_Payment_type_2 = ""
        checkout_Paid_amt_2 = 0
        checkout_Bal_amt = 0
        checkout_amount_received = 0
        checkout_change_return = 0
        taxable_total_str = 0
        nontaxable_total_str = 0
        disc_total_str = CStr(0)
        Barcode_pic = New PictureBox()
        invzatcacode = ""
        tax_id = ""
        ZatcaIntegrationStatus = ""
        ZatcaIntegrationType = ""
        zatcafunctionXmlCreation = New ZatcaXmlcreation()
        Group_font_style = FontStyle.Regular
        item_font_style = FontStyle.Regular
        boldFont = New System.Drawing.Font("Arial", 12.0F, FontStyle.Bold)
        arabicFont = New System.Drawing.Font("Arial", 12.0F, FontStyle.Bold)
        brush = New SolidBrush(Color.Black)
        pageWidth = 297
        rightAlign = New System.Drawing.StringFormat()
        stringFormat = New System.Drawing.StringFormat()
        paid1method = ""
        paid1Value = 0
        paid2method = ""
        paid2Value = 0
        receivedValue = 0
        balanceValue = 0
        reference_no = ""
        userPermission = ""
        selectedCartIdx = -1
        isCalculatingTxt = False
        currentVariantPopup = Nothing
        currentVariantOverlay = Nothing
        currentVariantFilter = Nothing
        notesBtnDefaultBackColor = Color.FromArgb(100, 88, 255)

        InitializeComponent()
        ' InitializeSharedData runs after InitializeComponent because it may touch controls that
        ' only exist once the designer code has built them.
        InitializeSharedData()
        ' Only value_txt is hooked here. Any other textbox that should become the target of
        ' GetTargetTextBox must be attached to TxtLostFocus the same way.
        AddHandler value_txt.LostFocus, AddressOf TxtLostFocus
        ' With an empty Text and ControlBox off, WinForms draws no caption bar, so the form has no
        ' title or close buttons of its own.
        Text = String.Empty
        ControlBox = False
        Me.DoubleBuffered = True
        ' Limiting maximized bounds to the primary screen's working area keeps the maximized form
        ' from covering the taskbar.
        MaximizedBounds = Screen.PrimaryScreen.WorkingArea
    End Sub

    ''' <summary>
    ''' Records the textbox that most recently lost focus, so a later on-screen keypad click can
    ''' still reach it after the button itself takes focus. DirectCast throws if the sender is not a
    ''' GunaTextBox, so only such controls may be attached.
    ''' </summary>
    Private Sub TxtLostFocus(sender As Object, e As EventArgs)
        lastTextBox = DirectCast(sender, Guna.UI.WinForms.GunaTextBox)
    End Sub
    ''' <summary>
    ''' Returns the remembered textbox. If no attached textbox has lost focus yet, it falls back to
    ''' value_txt, so callers never receive Nothing.
    ''' </summary>
    Private Function GetTargetTextBox() As Guna.UI.WinForms.GunaTextBox
        If lastTextBox IsNot Nothing Then
            Return lastTextBox
        Else
            Return value_txt ' Default textbox
        End If
    End Function
    ''' <summary>
    ''' Writes the drawer control sequence to a file with file number 1, then runs the shell print
    ''' command to send that file to LPT1. The command runs asynchronously, so the method returns
    ''' before printing finishes.
    ''' </summary>
    Private Sub OpenCashDrawer2()
        Dim PrinterHandle As Integer
        PrinterHandle = FreeFile()
        FileOpen(1, "D:\software\escapes.txt", OpenMode.Output)

        ' use ESC + char(112) + values together to open the drawer
        PrintLine(1, Chr(27) + Chr(112) + Chr(0) + Chr(25) + Chr(250))

        FileClose(1)
        Shell("print /d:lpt1 D:\software\escapes.txt", AppWinStyle.NormalFocus)
    End Sub
    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached to a control with AddHandler.
    ''' </summary>
    Private Sub DrawerBtn_Click(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Opens the held-invoice picker modally. formName is set first so the dialog knows which
    ''' screen called it, and Owner lets the dialog reach this form while it is open.
    ''' </summary>
    Private Sub recallbtn_Click(sender As Object, e As EventArgs) Handles recallbtn.Click
        Try

            holded_sales_invoice.formName = "FoodCourt_Invoice"
            holded_sales_invoice.Owner = Me
            holded_sales_invoice.ShowDialog()


        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Loads a voucher into the cart. "KOT Recall" rebuilds the cart from every open kitchen order
    ''' on a table. "Edit" reloads an existing invoice under its own number. Any other mode copies
    ''' an invoice's lines under a freshly allocated number. Either way CartList is emptied,
    ''' refilled, and UpdateCartUI is called once at the end.
    ''' </summary>
    Sub DATA_FETCH(ByVal DataFetchMode As String, ByVal voucherNumber As String)
        Try
            Dim serveType As String = ""
            ' The recall path stops Timer1 and takes a new voucher number before filling the cart,
            ' so the recalled orders are billed as a new invoice.
            If (DataFetchMode = "KOT Recall") Then
                Timer1.Stop()
                newnumber()
                CartList.Clear() ' Clear existing cart before recall

                ' Extract Table No from voucherNumber (usually starts with digits)
                Dim t_no As Integer = 0
                ' The first run of digits in voucherNumber is taken as the table number. For
                ' example, "T12-B" gives 12. If no digits are found, t_no stays 0.
                Dim matches As Object = Regex.Matches(voucherNumber, "\d+")
                If matches.Count > 0 Then Integer.TryParse(matches(0).Value, t_no)
                Dim tableName As String = t_no.ToString()
                Dim tableCheck = New Class1()
                ' When the table exists, tableName becomes the number plus the stored name. For
                ' example, table 12 named Terrace gives "12 - Terrace".
                tableCheck.gettable("SELECT [table_name] FROM [table_master] WHERE [table_no] = " & t_no & " AND " & GetCompanyBranchFilter(""))
                If tableCheck.dt.Rows.Count > 0 Then
                    tableName = t_no & " - " & tableCheck.dt.Rows(0)("table_name").ToString().Trim()
                End If

                table_no_lable.Text = t_no.ToString()

                ' FILTER: Check if there are NO corresponding Sales for ALL relevant KOTs
                Dim tblcheck As New Class1
                ' Picks the table's kitchen orders that no sales invoice has claimed yet. order_no
                ' holds a comma-separated list, so both it and the voucher number are wrapped in
                ' commas before the LIKE. For example, ",K5,K10," matches "%,K10,%" but not
                ' "%,K1,%", so K1 is not mistaken for K10.
                tblcheck.gettable("SELECT A.[voucher_no], A.[client], A.[walk_in_client] FROM [KOT_invoice] A INNER JOIN [KOT_ExtraFields] B ON A.[voucher_no] = B.[voucher_no] AND A.[company] = B.[company] AND A.[branch] = B.[branch] WHERE B.[table_no] = " & t_no & " AND NOT EXISTS (SELECT 1 FROM [Sales_invoice] S WHERE (',' + S.[order_no] + ',' LIKE '%,' + A.[voucher_no] + ',%') AND " & GetCompanyBranchFilter("S") & ") AND " & GetCompanyBranchFilter("A"))

                If tblcheck.dt.Rows.Count > 0 Then
                    table_no_lable.Text = t_no.ToString()
                    ' Token, report date and serve type come from the first open order only. Later
                    ' orders on the same table contribute their lines but not their header fields.
                    Dim first_voucher_no As String = tblcheck.dt.Rows(0)("voucher_no").ToString()

                    ' Fetch metadata from the first record
                    Dim kotExtraFields As New Class1
                    kotExtraFields.gettable("SELECT [token_no], [serve_type], [report_date], [table_no] FROM [KOT_ExtraFields] WHERE voucher_no='" & first_voucher_no & "' and " & GetCompanyBranchFilter(""))
                    If kotExtraFields.dt.Rows.Count > 0 Then
                        table_no_lable.Text = t_no.ToString()
                        token_no.Text = kotExtraFields.dt.Rows(0)("token_no").ToString
                        report_date.Value = kotExtraFields.dt.Rows(0)("report_date").ToString
                        serveType = kotExtraFields.dt.Rows(0)("serve_type").ToString
                    End If

                    ' The client is taken from the first open order. Nothing is set when the
                    ' client id is empty or has no ledger row, so client_combobox keeps its
                    ' current text.
                    Dim clientid As String = tblcheck.dt.Rows(0)("client").ToString()

                    If Not String.IsNullOrEmpty(clientid) Then
                        Dim clientLedger As New Class1
                        clientLedger.gettable("SELECT ledger_name, ledger_name_ar FROM [account_ledger] WHERE id='" & clientid & "'")
                        If clientLedger.dt.Rows.Count > 0 Then
                            If language = "AR" Then
                                client_combobox.Text = clientLedger.dt.Rows(0)("ledger_name_ar").ToString()
                            Else
                                client_combobox.Text = clientLedger.dt.Rows(0)("ledger_name").ToString()
                            End If
                        End If
                    End If

                    ' Collect all voucher numbers for Sales Invoice record (stored in order_no_v)
                    Dim allVouchers As New List(Of String)
                    For v_index As Integer = 0 To tblcheck.dt.Rows.Count - 1
                        allVouchers.Add(tblcheck.dt.Rows(v_index)("voucher_no").ToString())
                    Next
                    ' order_no_v keeps every recalled order number, for example "K5,K7". This is
                    ' the list the query above searches for in Sales_invoice.order_no.
                    order_no_v = String.Join(",", allVouchers)

                    ' Show the label if records found
                    order_edit_labl.Visible = True
                    For Each v_no As String In allVouchers
                        Dim tbl As New Class1
                        ' Each order's lines are joined to item_menu and item_master to get the
                        ' variation and both language names. A line whose item has no menu or
                        ' master row is dropped by the inner joins.
                        tbl.gettable("SELECT a.[Id], a.[voucher_no], a.[itemid], a.[qty], a.[price], a.[vat_cgst_rate], a.[um], b.[variation], c.[item_name_EN], c.[item_name_AR] FROM [KOT_transaction] A INNER JOIN [item_menu] B ON a.itemid = b.itemid INNER JOIN [item_master] c ON b.[parrent_item] = c.id WHERE a.voucher_no='" & v_no & "' and " & GetCompanyBranchFilter("b"))

                        If tbl.dt.Rows.Count > 0 Then
                            For i_index As Integer = 0 To tbl.dt.Rows.Count - 1

                                Dim recallednewCart As New CartItem()
                                Dim recalledItemName As String = If(language = "AR", tbl.dt.Rows(i_index)("item_name_AR").ToString(), tbl.dt.Rows(i_index)("item_name_EN").ToString())
                                Dim variation As String = If(tbl.dt.Columns.Contains("variation") AndAlso Not IsDBNull(tbl.dt.Rows(i_index)("variation")), tbl.dt.Rows(i_index)("variation").ToString().Trim(), "")

                                Dim recalledFinalName = recalledItemName
                                ' The variation is appended unless it is empty, "0", or already
                                ' part of the name. For example, "Burger" with "Large" becomes
                                ' "Burger (Large)", but "Large Fries" with "Large" stays
                                ' unchanged.
                                If Not String.IsNullOrEmpty(variation) AndAlso variation <> "0" AndAlso Not recalledItemName.Contains(variation) Then
                                    recalledFinalName = recalledItemName & " (" & variation & ")"
                                End If

                                recallednewCart.ItemName = recalledFinalName
                                recallednewCart.Quantity = Val(tbl.dt.Rows(i_index)("qty").ToString())
                                ' Stored prices exclude tax, so the cart price is grossed up and
                                ' rounded to two places. For example, price 10 at 15% gives 11.50.
                                recallednewCart.UnitPrice = Format((Val(tbl.dt.Rows(i_index)("price").ToString()) * (1 + (Val(tbl.dt.Rows(i_index)("vat_cgst_rate").ToString()) / 100))), "0.00")
                                ' Subtotal is quantity times the tax-inclusive price. For example,
                                ' 2 × 11.50 = 23.00.
                                recallednewCart.Subtotal = recallednewCart.Quantity * recallednewCart.UnitPrice
                                recallednewCart.ItemId = tbl.dt.Rows(i_index)("itemid").ToString()
                                recallednewCart.TaxPercentage = Val(tbl.dt.Rows(i_index)("vat_cgst_rate").ToString())
                                recallednewCart.UnitName = tbl.dt.Rows(i_index)("um").ToString()

                                ' Fetch modifiers for this transaction (from kot_transaction_modifier)
                                Dim modt As New Class1
                                ' The line's Id links it to its modifier rows. Val returns 0 for a
                                ' non-numeric Id, so such a line finds no modifiers.
                                Dim transactionId As Integer = Val(tbl.dt.Rows(i_index)("Id").ToString())
                                modt.gettable("SELECT T.modifier, M.modifier_name, T.price FROM [KOT_transaction_modifier] T INNER JOIN [Item_modifier_master] M ON T.modifier = M.id WHERE T.transactionId=" & transactionId & " AND " & GetCompanyBranchFilter("T"))
                                If modt.dt.Rows.Count > 0 Then
                                    For mIndex As Integer = 0 To modt.dt.Rows.Count - 1
                                        Dim modItem As New ModifierItem()
                                        modItem.ModifierId = Val(modt.dt.Rows(mIndex)("modifier").ToString())
                                        modItem.ModifierName = modt.dt.Rows(mIndex)("modifier_name").ToString()
                                        modItem.Price = Val(modt.dt.Rows(mIndex)("price").ToString())
                                        recallednewCart.Modifiers.Add(modItem)
                                    Next
                                End If
                                ' BaseUnitPrice is the tax-inclusive price minus the modifier
                                ' prices. For example, 11.50 with modifiers of 1.00 and 0.50 gives
                                ' 10.00.
                                Dim totalModifiers As Decimal = recallednewCart.Modifiers.Sum(Function(m) m.Price)
                                recallednewCart.BaseUnitPrice = recallednewCart.UnitPrice - totalModifiers
                                ' Fetch Modifier Group ID for this item
                                Dim modGroupId As New Class1
                                ' The item's modifier group is kept on the cart line. If the
                                ' item_master row is missing or the value is NULL, the group is an
                                ' empty string rather than Nothing.
                                modGroupId.gettable("SELECT modifier FROM [item_master] WHERE id = '" & recallednewCart.ItemId & "' AND " & GetCompanyBranchFilter(""))
                                If modGroupId.dt.Rows.Count > 0 AndAlso Not modGroupId.dt.Rows(0)("modifier") Is DBNull.Value Then
                                    recallednewCart.ModifierGroupId = modGroupId.dt.Rows(0)("modifier").ToString().Trim()
                                Else
                                    recallednewCart.ModifierGroupId = ""
                                End If

                                ' Subtotal is set again after the modifiers are read, but the
                                ' inputs are unchanged, so it equals the earlier value.
                                recallednewCart.Subtotal = recallednewCart.Quantity * recallednewCart.UnitPrice

                                CartList.Add(recallednewCart)

                            Next
                        End If
                    Next

                End If

                ' Selects the last recalled line. When no open orders were found the cart is
                ' empty, so this is -1, the same "nothing selected" value the constructor uses.
                selectedCartIdx = CartList.Count - 1
                UpdateCartUI() ' One single call
                kot_btn.BackColor = System.Drawing.Color.SkyBlue

                ' serveType is empty when no order was found or the first order has no
                ' extra-fields row.
                ApplySavedServeType(serveType)

            Else
                ' Edit keeps the existing voucher number and only stops Timer1. Any other mode
                ' allocates a new number, and "Hold Invoice" switches both table names to the held
                ' tables for the queries below.
                If DataFetchMode = "Edit" Then
                    Timer1.Stop()
                Else
                    newnumber()
                    If Order_Parent_voucher = "Hold Invoice" Then
                        InvoiceTableName = "holded_invoice"
                        TransactionTableName = "holded_transaction"
                    End If
                End If

                Dim parentcaption As String = Parent_Voucher
                If Order_Parent_voucher = "Hold Invoice" Then
                    parentcaption = Parent_Voucher
                ElseIf DataFetchMode = "Edit" Then
                    parentcaption = Parent_Voucher
                End If
                ' The voucher type filter defaults to the form's current voucherId unless the
                ' lookup below finds a different one.
                Dim targetVoucherTypeId As String = voucherId ' Use current voucherId

                ' Resolve voucher type ID for the specific parentcaption
                If parentcaption <> Parent_Voucher Then
                    Dim voucherTypeLookup As New Class1
                    ' The caption is sent as a Unicode literal with apostrophes doubled so names
                    ' containing quotes still match.
                    voucherTypeLookup.gettable("SELECT id FROM [voucher_type_master] WHERE voucher_name = N'" & parentcaption.Replace("'", "''") & "' AND " & GetCompanyBranchFilter(""))
                    If voucherTypeLookup.dt IsNot Nothing AndAlso voucherTypeLookup.dt.Rows.Count > 0 Then
                        targetVoucherTypeId = voucherTypeLookup.dt.Rows(0)("id").ToString()
                    End If
                End If

                CartList.Clear()
                ' Clear existing cart before fetch.

                obj.gettable(String.Format("SELECT a.[voucher_no], a.[invoice_type], b.[ledger_name], a.[date], a.[time], a.[discount], a.[gross_amt], a.[vat_cgst_amount], a.[net_amt], a.[username], a.[Paid_amt], a.[Bal_amt], a.[amount_received], a.[change_return], b.[ledger_name_ar], a.[refer_no], a.[narration] FROM [{0}] A INNER JOIN [account_ledger] B ON A.client=B.id where a.[voucher_no]='", InvoiceTableName) & Replace(voucherNumber, "'", "''") & "' and (a.[voucher_type_id] = '" & targetVoucherTypeId & "' or a.[voucher_type_id] IS NULL) and " & GetCompanyBranchFilter("a") & " ")
                If obj.dt.Rows.Count > 0 Then
                    Dim invoiceRow As DataRow = obj.dt.Rows(0)
                    ' The number, date and time are copied only in Edit mode. Other modes keep the
                    ' new number from newnumber so the loaded lines become a new document.
                    If DataFetchMode = "Edit" Then
                        invoicenotxt.Text = invoiceRow("voucher_no").ToString()
                        entrydate.Value = invoiceRow("date")
                        entryTime.Text = invoiceRow("time").ToString()
                    End If
                    ' A NULL narration clears the notes box. UpdateNotesButtonColor then runs, so
                    ' the notes button reflects whether notes are present.
                    If obj.dt.Columns.Contains("narration") AndAlso Not IsDBNull(invoiceRow("narration")) Then
                        notes_richtext.Text = invoiceRow("narration").ToString()
                    Else
                        notes_richtext.Text = ""
                    End If
                    UpdateNotesButtonColor()
                    gross_amt.Text = Format(Val(obj.dt.Rows(0)("gross_amt").ToString()), "0.00")


                    ' These defaults apply when the extra-fields row is missing: token "1",
                    ' today's date and no table. Token and report date are written to the form
                    ' only for Sales Invoice. For other vouchers those controls keep their current
                    ' values.
                    Dim tokenno As String = "1"
                    Dim reportdate As String = Date.Now.ToString("yyyy-MM-dd")
                    Dim tblno As String = ""
                    Dim discount_by_point As String = "0"
                    Dim inv_point As String = ""
                    If Parent_Voucher = "Sales Invoice" Then
                        Dim invoiceExtraFields As New Class1
                        invoiceExtraFields.gettable("SELECT [token_no], [serve_type], [report_date], [table_no], [discount_by_point], [inv_point] FROM [Sales_invoice_FoodCourt_ExtraFields] WHERE voucher_no='" & Replace(voucherNumber, "'", "''") & "' and " & GetCompanyBranchFilter(""))
                        If invoiceExtraFields.dt.Rows.Count > 0 Then
                            tokenno = invoiceExtraFields.dt.Rows(0)("token_no").ToString
                            serveType = invoiceExtraFields.dt.Rows(0)("serve_type").ToString
                            reportdate = invoiceExtraFields.dt.Rows(0)("report_date").ToString
                            tblno = invoiceExtraFields.dt.Rows(0)("table_no").ToString
                            discount_by_point = invoiceExtraFields.dt.Rows(0)("discount_by_point").ToString
                            inv_point = invoiceExtraFields.dt.Rows(0)("inv_point").ToString
                        End If
                        token_no.Text = tokenno
                        report_date.Value = reportdate
                    End If

                    ' The header amounts are converted straight from their text. A value that is
                    ' not numeric throws, and the Catch at the end reports it.
                    Dim net_amnt As Decimal = obj.dt.Rows(0)("net_amt").ToString()
                    net_amt_label.Text = Format(net_amnt, "0.00")
                    ' Bal_amt and Paid_amt are rounded to two places through Format and held for
                    ' the checkout screen.
                    balanceValue = Format(Val(obj.dt.Rows(0)("Bal_amt").ToString()), "0.00")
                    receivedValue = Format(Val(obj.dt.Rows(0)("Paid_amt").ToString()), "0.00")
                    reference_no = obj.dt.Rows(0)("refer_no").ToString()

                    ' Load amount_received and change_return from database for display in checkout
                    If invoiceRow.Table.Columns.Contains("amount_received") AndAlso Not IsDBNull(invoiceRow("amount_received")) Then
                        checkout_amount_received = Val(invoiceRow("amount_received").ToString())
                    Else
                        checkout_amount_received = 0
                    End If
                    If invoiceRow.Table.Columns.Contains("change_return") AndAlso Not IsDBNull(invoiceRow("change_return")) Then
                        checkout_change_return = Val(invoiceRow("change_return").ToString())
                    Else
                        checkout_change_return = 0
                    End If

                    ' Also update shared session variables for other products/usage
                    ClassVoucherSharedData.shared_paidAmount = Val(invoiceRow("Paid_amt").ToString())
                    ClassVoucherSharedData.shared_BalanceAmount = Val(invoiceRow("Bal_amt").ToString())
                    ClassVoucherSharedData.shared_amount_received = checkout_amount_received
                    ClassVoucherSharedData.shared_change_return = checkout_change_return

                    Dim vat_cgst_amountgross As Decimal = obj.dt.Rows(0)("vat_cgst_amount").ToString()
                    Dim discount_amnt As Decimal = obj.dt.Rows(0)("discount").ToString()
                    Dim name_custom As String

                    If language = "AR" Then
                        name_custom = obj.dt.Rows(0)("ledger_name_ar").ToString()
                    Else
                        name_custom = obj.dt.Rows(0)("ledger_name").ToString()
                    End If

                    ' tblno is empty for vouchers other than Sales Invoice, so the table label is
                    ' blanked for them.
                    table_no_lable.Text = tblno
                    vattext.Text = Format((vat_cgst_amountgross), "0.00")
                    client_combobox.Text = name_custom

                    ' Loads the invoice lines from the current transaction table with the same
                    ' voucher type rule as the header. The lines are then rebuilt exactly like the
                    ' recalled kitchen-order lines.
                    obj.gettable(String.Format("
                    SELECT a.[Id], a.[voucher_no], a.[itemid], a.[qty], a.[price], a.[vat_cgst_rate], a.[um], b.[variation], c.[item_name_EN], c.[item_name_AR] 
                    FROM [{0}] A 
                    INNER JOIN [item_menu] B ON a.itemid = b.itemid
                    INNER JOIN [item_master] c ON b.[parrent_item] = c.id
                    where a.voucher_no='", TransactionTableName) & Replace(voucherNumber, "'", "''") & "' and (a.[voucher_type_id] = '" & targetVoucherTypeId & "' or a.[voucher_type_id] IS NULL) and " & GetCompanyBranchFilter("b") & " ")

                    If obj.dt.Rows.Count > 0 Then

                        For i As Integer = 0 To obj.dt.Rows.Count - 1

                            Dim newCartItem As New CartItem()
                            Dim itemName As String = If(language = "AR", obj.dt.Rows(i)("item_name_AR").ToString(), obj.dt.Rows(i)("item_name_EN").ToString())
                            Dim variation As String = If(obj.dt.Columns.Contains("variation") AndAlso Not IsDBNull(obj.dt.Rows(i)("variation")), obj.dt.Rows(i)("variation").ToString().Trim(), "")

                            ' Check if variation is valid AND not already in the name
                            Dim finalName = itemName
                            If Not String.IsNullOrEmpty(variation) AndAlso variation <> "0" AndAlso Not itemName.Contains(variation) Then
                                finalName = itemName & " (" & variation & ")"
                            End If

                            newCartItem.ItemName = finalName
                            newCartItem.Quantity = Val(obj.dt.Rows(i)("qty").ToString())
                            ' The price is grossed up by its tax rate and rounded. For example, 20
                            ' at 15% gives 23.00, and 3 units give a subtotal of 69.00.
                            newCartItem.UnitPrice = Format((Val(obj.dt.Rows(i)("price").ToString()) * (1 + (Val(obj.dt.Rows(i)("vat_cgst_rate").ToString()) / 100))), "0.00")
                            newCartItem.Subtotal = newCartItem.Quantity * newCartItem.UnitPrice
                            newCartItem.ItemId = obj.dt.Rows(i)("itemid").ToString()
                            ' UnitPrice already calculated above includes tax

                            newCartItem.TaxPercentage = Val(obj.dt.Rows(i)("vat_cgst_rate").ToString())
                            newCartItem.UnitName = obj.dt.Rows(i)("um").ToString()

                            ' Fetch modifiers for this transaction
                            Dim modt As New Class1
                            ' Picks the modifier table for the voucher. Hold Invoice is checked
                            ' last, so it wins even over Credit Note.
                            Dim modTransTable As String = "Sales_transaction_modifier"
                            If Parent_Voucher = "Credit Note" Then modTransTable = "Sales_return_transaction_modifier"
                            If Order_Parent_voucher = "Hold Invoice" Then modTransTable = "hold_transaction_modifier"
                            Dim transactionId As Integer = Val(obj.dt.Rows(i)("Id").ToString())
                            modt.gettable("SELECT T.modifier, M.modifier_name, T.price FROM [" & modTransTable & "] T INNER JOIN [Item_modifier_master] M ON T.modifier = M.id WHERE T.transactionId=" & transactionId & " AND " & GetCompanyBranchFilter("T"))
                            If modt.dt.Rows.Count > 0 Then
                                For mIndex As Integer = 0 To modt.dt.Rows.Count - 1
                                    Dim modItem As New ModifierItem()
                                    modItem.ModifierId = Val(modt.dt.Rows(mIndex)("modifier").ToString())
                                    modItem.ModifierName = modt.dt.Rows(mIndex)("modifier_name").ToString()
                                    modItem.Price = Val(modt.dt.Rows(mIndex)("price").ToString())
                                    newCartItem.Modifiers.Add(modItem)
                                Next
                            End If
                            Dim totalModifiers As Decimal = newCartItem.Modifiers.Sum(Function(m) m.Price)
                            ' Modifier prices are subtracted from the tax-inclusive price, as in
                            ' the recall path.
                            newCartItem.BaseUnitPrice = newCartItem.UnitPrice - totalModifiers
                            ' Fetch Modifier Group ID for this item
                            Dim modGroupId As New Class1
                            modGroupId.gettable("SELECT modifier FROM [item_master] WHERE id = '" & newCartItem.ItemId & "' AND " & GetCompanyBranchFilter(""))
                            If modGroupId.dt.Rows.Count > 0 AndAlso Not modGroupId.dt.Rows(0)("modifier") Is DBNull.Value Then
                                newCartItem.ModifierGroupId = modGroupId.dt.Rows(0)("modifier").ToString().Trim()
                            Else
                                newCartItem.ModifierGroupId = ""
                            End If

                            newCartItem.Subtotal = newCartItem.Quantity * newCartItem.UnitPrice

                            ' Add directly to our global CartList
                            CartList.Add(newCartItem)

                        Next


                    End If
                    ' Set selection to last item and update UI
                    selectedCartIdx = CartList.Count - 1
                    UpdateCartUI()
                    If DataFetchMode = "Edit" Then

                        Editing_Label.Visible = True
                    End If
                    ' The stored discount is shown with two decimals.
                    disc_from_gross_txt.Text = Format(Val(discount_amnt), "0.00")
                    VoucherSerachPanel.Visible = False


                    If user_permission = "full permission" Then

                    Else
                        If Len(password_str) > 0 Then

                        End If
                    End If

                    ' The save buttons are set up only for Sales Invoice and Credit Note.
                    If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                        savebuttonVisible()

                    End If

                    ' serveType stays empty for vouchers other than Sales Invoice, because only
                    ' that case reads the extra-fields row.
                    ApplySavedServeType(serveType)
                Else
                    Editing_Label.Visible = False
                    clear()
                End If

                ' tableName_fetch runs in both outcomes of the invoice lookup, but not on the
                ' kitchen-order recall path.
                tableName_fetch()
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, "Connection Error !!")
        End Try
    End Sub

    Private Sub plusBtn_Click(sender As Object, e As EventArgs)


    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only when attached with AddHandler. It passes the click
    ''' straight to item_minus.
    ''' </summary>
    Private Sub minusBtn_Click(sender As Object, e As EventArgs)
        item_minus()
    End Sub
    Private Sub item_minus()

    End Sub
End Class
