' Builds the grid of sub-menu buttons on the main MDI host form and opens work forms inside its
' MDI workspace. PopulateSubPanel turns a keyed title dictionary into GunaButtons. Each English
' title goes through MapTitleToPermissionScreen to get the screen name that
' ClassPermission.GetPermission checks. The opener methods first hide that sub-panel and make the
' form an MDI container where needed. They then size the child with GetMdiWorkspaceBounds before
' attaching it as an MDI child and showing it.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Guna.UI.WinForms
Partial Public Class ParentForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Matching is trimmed and case-insensitive, so " sales report " maps to "Sales Invoice".
    ''' Report titles map to the screen of their entry form, so both share one permission. An
    ''' unmatched title is returned exactly as passed, untrimmed and in its original case.
    ''' </summary>
    Private Function MapTitleToPermissionScreen(titleEn As String) As String
        Select Case titleEn.Trim().ToUpper()
            Case "SALES INVOICE", "SALES REPORT" : Return "Sales Invoice"
            Case "SALES RETURN", "SALES RETURN REPORT" : Return "Credit Note"
            Case "SALES POS" : Return "Sales Invoice"
            Case "SALES RETURN POS" : Return "Credit Note"
            Case "QUOTATION", "QUOTATION REPORT" : Return "Quotation"
            Case "SALES ORDER", "SALES ORDER REPORT" : Return "Sales Order"
            Case "CONTRACT", "CONTRACT REPORT" : Return "Contract"
            Case "DELIVERY CHALLAN", "DELIVERY CHALLAN REPORT" : Return "Delivery Challan"
            Case "PURCHASE INVOICE", "PURCHASE REPORT" : Return "Purchase Invoice"
            Case "PURCHASE RETURN", "PURCHASE RETURN REPORT" : Return "Debit Note"
            Case "PURCHASE ORDER", "PURCHASE ORDER REPORT" : Return "Purchase Order"
            Case "DAMAGED ITEMS", "DAMAGE REPORT" : Return "Damage"
            Case "OPENING STOCK", "OPENING STOCK REPORT" : Return "Opening Stock"
            Case "STOCK ADJUSTMENT" : Return "Stock Adjustment"
            Case "PAYMENT VOUCHER", "PAYMENT REPORT" : Return "Payment"
            Case "RECEIPT VOUCHER", "RECEIPT REPORT" : Return "Receipt"
            Case "CONTRA VOUCHER" : Return "Contra"
            Case "JOURNAL VOUCHER" : Return "Journal"
            Case "EXPENSE VOUCHER", "EXPENSES REPORT" : Return "Expenses"
            Case "PRODUCT MASTER", "PRODUCT REPORT", "PRODUCT BULK UPDATION" : Return "Item Master"
            Case "CATEGORY MASTER", "CATEGORY REPORT" : Return "Category Master"
            Case "SUB CATEGORY" : Return "Sub Category"
            Case "BRAND MASTER" : Return "Brand Master"
            Case "UNIT MASTER" : Return "Unit Master"
            Case "CUSTOMER", "CUSTOMER DETAILS" : Return "Customer"
            Case "SUPPLIER", "SUPPLIER DETAILS" : Return "Supplier"
            Case "BANK" : Return "Bank"
            Case "EXPENSES MASTER" : Return "Expenses Master"
            Case "STATE" : Return "State"
            Case "CITY" : Return "City"
            Case "ACCOUNT GROUP" : Return "Account Group"
            Case "LEDGER ACCOUNT", "LEDGER REPORT" : Return "Ledger Account"
            Case "TAX MASTER", "TAX REPORT", "VAT REPORT" : Return "Tax Master"
            Case "PAYMENT TYPE" : Return "Payment Type"
            Case "PAYMENT TERMS" : Return "Payment Terms"
            Case "USER MANAGEMENT" : Return "User Management"
            Case "USER SECURITY" : Return "User Security"
            Case "DUTY SCHEDULE" : Return "Duty Schedule"
            Case "BARCODE PRINT" : Return "Barcode Print"
            Case "BARCODE MERGE" : Return "Barcode Merge"
            Case "CLIENTS MERGE" : Return "Client Merge"
            Case "DAYBOOK" : Return "Daybook"
            Case "STOCK REPORT", "ITEM STOCK STATUS" : Return "Stock Status"
            Case "EXPIRY REPORT" : Return "Expiry Report"
            Case "TERMS AND CONDITIONS", "TERMS & CONDITIONS" : Return "Terms And Conditions"
            ' Both spellings of the P & L title are listed because WinForms control text writes a
            ' literal ampersand as "&&", so a title copied from a label can carry the doubled
            ' form.
            Case "TRIAL BALANCE", "TRADING, P & L ACCOUNT REPORT", "TRADING, P && L ACCOUNT REPORT", "INCOME AND EXPENDITURE", "CASH FLOW REPORT", "BALANCE SHEET" : Return "Financial Report"
            Case Else : Return titleEn
        End Select
    End Function
    ''' <summary>
    ''' The titles keys must run "btn1" to "btnN", where N is titles.Count; a gap throws
    ''' KeyNotFoundException. In each array, element 0 is the English title and element 1 is shown
    ''' when language is "AR". An empty colors array makes the Mod divide by zero.
    ''' </summary>
    Private Sub PopulateSubPanel(titles As Dictionary(Of String, String()), colors As Color(), clickHandler As Action(Of Integer))
        EnsureSubBtnPanel()

        ' Layout is suspended while the old buttons are cleared and all new ones are added, so the
        ' panel reflows once at ResumeLayout.
        subBtnPanelLayoutPanel.SuspendLayout()
        subBtnPanelLayoutPanel.Controls.Clear()
        ' With RightToLeft on, the left-to-right flow is mirrored, so in Arabic button 1 sits at
        ' the right edge.
        subBtnPanelLayoutPanel.RightToLeft = If(language = "AR", RightToLeft.Yes, RightToLeft.No)
        subBtnPanelLayoutPanel.FlowDirection = FlowDirection.LeftToRight
        subBtnPanelLayoutPanel.WrapContents = True
        subBtnPanelLayoutPanel.AutoScroll = True
        subBtnPanelLayoutPanel.Padding = New Padding(24, 18, 24, 18)

        Dim cp As New ClassPermission()
        For i As Integer = 1 To titles.Count
            Dim key As String = "btn" & i
            Dim base As String = titles(key)(0)
            Dim display As String = If(language = "AR", titles(key)(1), base)
            ' Colors cycle: with three colors, button 4 gets colors(0) again.
            Dim c As Color = colors((i - 1) Mod colors.Length)

            ' ✅ PERMISSION MAP
            Dim screenName As String = MapTitleToPermissionScreen(base)
            ' The permission lookup always uses the English title, whatever language is on screen.
            Dim perm As String = cp.GetPermission(screenName)

            Dim b = New Guna.UI.WinForms.GunaButton() With {
            .Name = "subBtn_" & i,
            .Text = display
        }
            StyleSingleButtonUniform(b, display, c, 235, New Font("Segoe UI", 9.75, FontStyle.Bold), 42, 74)

            ' Only the exact string "deny" disables a button; any other result, including an empty
            ' one, leaves it clickable.
            If perm = "deny" Then
                b.Enabled = False
            End If

            subBtnPanelLayoutPanel.Controls.Add(b)

            ' The copy gives each lambda its own index. Capturing the loop variable would hand
            ' every handler the value the loop ended on.
            Dim idx As Integer = i
            AddHandler b.Click, Sub() clickHandler(idx)
        Next

        subBtnPanelLayoutPanel.ResumeLayout(True)
        ' Index 0 puts the panel on top of the form's z-order, so it covers the MDI area while
        ' visible.
        Controls.SetChildIndex(subBtnPanelLayoutPanel, 0)
        subBtnPanelLayoutPanel.Visible = True
        subBtnPanelLayoutPanel.BringToFront()
    End Sub

    Private Sub HideSubPanel()
        ' The guard lets this run before EnsureSubBtnPanel has ever created the panel.
        If subBtnPanelLayoutPanel IsNot Nothing Then subBtnPanelLayoutPanel.Visible = False
    End Sub
    ''' <summary>
    ''' Once the form is an MDI container, the bounds come from the MdiClient: a 1200x700 client
    ''' gives 1190x690 at (4,4). Otherwise they are estimated from the primary screen. For example,
    ''' a 1920x1040 working area with a visible 250-wide MainPanel and headers of 34+58+22 gives
    ''' 1654x910. Both paths floor the size at 800x500.
    ''' </summary>
    Private Function GetMdiWorkspaceBounds() As Rectangle
        For Each ctrl As Control In Me.Controls
            If TypeOf ctrl Is MdiClient Then
                Return New Rectangle(4, 4, Math.Max(800, ctrl.ClientSize.Width - 10), Math.Max(500, ctrl.ClientSize.Height - 10))
            End If
        Next

        Dim leftOffset As Integer =
        If(MainPanel IsNot Nothing AndAlso MainPanel.Visible,
           MainPanel.Width, 0)

        Dim topOffset As Integer = If(TableLayoutPanel1 IsNot Nothing, TableLayoutPanel1.Height, 34) +
                               If(GunaLinePanel3 IsNot Nothing, GunaLinePanel3.Height, 58) +
                               If(StatusStrip IsNot Nothing, StatusStrip.Height, 22)

        Dim wa As Rectangle = Screen.PrimaryScreen.WorkingArea
        Return New Rectangle(4, 4, Math.Max(800, wa.Width - leftOffset - 16), Math.Max(500, wa.Height - topOffset - 16))
    End Function

    ''' <summary>
    ''' Every other MDI child except a DashBoard is closed, so at most one work form stays open
    ''' beside the dashboard.
    ''' </summary>
    Public Sub formOpen(ByVal formName As Form)
        HideSubPanel()

        ' This is set before the bounds are computed, so GetMdiWorkspaceBounds can find the
        ' MdiClient rather than fall back to the screen estimate.
        If Not Me.IsMdiContainer Then Me.IsMdiContainer = True

        For Each childForm As Form In Me.MdiChildren
            If Not TypeOf childForm Is DashBoard AndAlso childForm IsNot formName Then childForm.Close()
        Next

        With formName
            .WindowState = FormWindowState.Normal
            .StartPosition = FormStartPosition.Manual
        End With

        Dim bounds As Rectangle = GetMdiWorkspaceBounds()
        formName.SetBounds(bounds.X, bounds.Y, bounds.Width, bounds.Height)

        formName.MdiParent = Me
        formName.Show()
        formName.BringToFront()
    End Sub

    Public Sub Voucherform_open()
        HideSubPanel()
        MainPanel.Visible = False

        If Not Me.IsMdiContainer Then Me.IsMdiContainer = True

        ' An existing, undisposed voucherForm is closed and disposed before the reference is
        ' positioned and attached below.
        If voucherForm IsNot Nothing AndAlso Not voucherForm.IsDisposed Then
            voucherForm.Close()
            voucherForm.Dispose()
        End If
        With voucherForm
            .WindowState = FormWindowState.Normal
            .StartPosition = FormStartPosition.Manual
        End With
        Dim bounds As Rectangle = GetMdiWorkspaceBounds()
        voucherForm.SetBounds(bounds.X, bounds.Y, bounds.Width, bounds.Height)
        ' Only the MdiParent assignment is guarded. If it raises ArgumentException, a message is
        ' shown and the form is never shown.
        Try
            voucherForm.MdiParent = Me
        Catch ex As ArgumentException
            MessageBox.Show("Error setting MdiParent: " & ex.Message)
            Return
        End Try
        voucherForm.Show()
        voucherForm.BringToFront()
    End Sub
    ''' <summary>
    ''' This follows the same close, position and attach steps as Voucherform_open, but ends without
    ''' BringToFront.
    ''' </summary>
    Public Sub sales_POS_form_open()
        HideSubPanel()
        MainPanel.Visible = False
        If Not Me.IsMdiContainer Then Me.IsMdiContainer = True
        If sales_invoice_POS IsNot Nothing Then
            If Not sales_invoice_POS.IsDisposed Then
                sales_invoice_POS.Close()
                sales_invoice_POS.Dispose()
            End If
        End If

        With sales_invoice_POS
            .WindowState = FormWindowState.Normal
            .StartPosition = FormStartPosition.Manual
        End With
        Dim bounds As Rectangle = GetMdiWorkspaceBounds()
        sales_invoice_POS.SetBounds(bounds.X, bounds.Y, bounds.Width, bounds.Height)

        Try
            sales_invoice_POS.MdiParent = Me
        Catch ex As ArgumentException
            MessageBox.Show("Error setting MdiParent: " & ex.Message)
            Return
        End Try
        sales_invoice_POS.Show()
    End Sub
    Public Sub accountVoucherform_open()
        HideSubPanel()
        ' The form is closed before reconfiguring, so the Show below starts it again with the new
        ' border and bounds.
        AccountsVoucherDetailForm.Close()
        AccountsVoucherDetailForm.FormBorderStyle = FormBorderStyle.None

        Dim cs = Screen.FromControl(AccountsVoucherDetailForm)
        ' The size is capped to the working area of the screen the form is on, so the SetBounds
        ' below cannot grow it past that screen.
        AccountsVoucherDetailForm.MaximumSize = cs.WorkingArea.Size

        AccountsVoucherDetailForm.WindowState = FormWindowState.Normal
        AccountsVoucherDetailForm.StartPosition = FormStartPosition.Manual

        Dim bounds As Rectangle = GetMdiWorkspaceBounds()
        AccountsVoucherDetailForm.SetBounds(bounds.X, bounds.Y, bounds.Width, bounds.Height)

        AccountsVoucherDetailForm.MdiParent = Me
        AccountsVoucherDetailForm.Show()
        AccountsVoucherDetailForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Unlike the other openers, this keeps the form's own size and position and closes no other
    ''' child.
    ''' </summary>
    Private Sub showMdiForm(frm As Form)
        HideSubPanel()
        frm.MdiParent = Me
        frm.Show()
        frm.BringToFront()
    End Sub

    Private Sub voucherreportformOpen(ByVal VoucherName As String)
        HideSubPanel()
        ' The voucher name is set after the close and before Show, so each open carries the name
        ' passed in this call.
        voucherReportForm.Close()
        voucherReportForm.MdiParent = Me
        voucherReportForm.report_VoucherName = VoucherName
        voucherReportForm.Show()
        voucherReportForm.BringToFront()
    End Sub
End Class
