' Prepares the point-of-sale voucher form when it loads. It copies session values from shared
' data, reads the voucher record, licence and settings rows from the database, lays out the number
' pad and the main table columns, applies the user's permission, and colours the form by voucher
' kind. The Load handler runs every step in a fixed order. Parent_Voucher is read from shared data
' early in that sequence, and most later helpers branch on its exact text, so steps that depend on
' it must stay after it is set.
Imports System.Data.SqlClient
Imports BarcodeLib.Barcode
Imports System.Web
Imports Guna.UI.WinForms
Imports RALDANO.Connection
Imports Npgsql

Partial Public Class sales_invoice_POS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read-only pass-through of Class_db_selection.DataSharing; the form keeps no copy of it.
    ''' </summary>
    Public ReadOnly Property DataSharing() As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property
    ''' <summary>
    ''' Copies the current user, language, main form, company, branch and financial year from
    ''' Class_sharedData into form fields; Load calls it, and GetCompanyBranchFilter calls it
    ''' lazily.
    ''' </summary>
    Private Sub InitializeSharedData()
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        financial_Year = Class_sharedData.financialYear
    End Sub

    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' An empty CompanyId means the fields were never filled, so they are loaded first; the
        ' filter text itself comes from Class_db_selection, with tableAlias passed through
        ' unchanged.
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Needs Parent_Voucher to be set, because permission is looked up per voucher; Load calls this
    ''' only after assigning it.
    ''' </summary>
    Private Sub LoadPermission()

        Dim classPermission As New ClassPermission()
        userPermission = classPermission.GetPermission(Parent_Voucher)
        ' Matches are exact and case-sensitive: "deny" and "read" disable all seven action
        ' buttons, "modify" disables only history, and "full permission" only records the
        ' permission text; any other value leaves the buttons as they are.
        Select Case userPermission
            Case "deny", "read"
                ' Disable or hide controls as necessary
                savebtn.Enabled = False
                holdbtn.Enabled = False
                recallbtn.Enabled = False
                edit.Enabled = False
                backbtn.Enabled = False
                forwardbtn.Enabled = False
                historybtn.Enabled = False

                Return
            Case "modify"
                historybtn.Enabled = False
            Case "full permission"
                permission = "Full Permission"
        End Select

    End Sub


    Private Sub sales_invoice_POS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any failure while moving the panels is swallowed, so the main setup in the next Try
        ' still runs.
        Try
            ' The default colour is captured before UpdateNotesButtonColor can change the button,
            ' so it can be restored later.
            If NotesBtn IsNot Nothing Then notesBtnDefaultBackColor = NotesBtn.BackColor
            UpdateNotesButtonColor()
            ' The panel is taken out of its designer container and added to the form itself, then
            ' hidden until needed; the search panel below gets the same treatment.
            If NotesPanel IsNot Nothing Then
                If NotesPanel.Parent IsNot Me Then
                    If NotesPanel.Parent IsNot Nothing Then
                        NotesPanel.Parent.Controls.Remove(NotesPanel)
                    End If
                    Me.Controls.Add(NotesPanel)
                End If
                NotesPanel.Visible = False
            End If
            If VoucherSerachPanel IsNot Nothing Then
                If VoucherSerachPanel.Parent IsNot Me Then
                    If VoucherSerachPanel.Parent IsNot Nothing Then
                        VoucherSerachPanel.Parent.Controls.Remove(VoucherSerachPanel)
                    End If
                    Me.Controls.Add(VoucherSerachPanel)
                End If
                VoucherSerachPanel.Visible = False
            End If
        Catch
        End Try
        ' Any exception here stops all remaining setup steps and shows only a message box, so the
        ' form may be left partly initialised.
        Try
            ' Runs before any other setup; it exits quietly if the pad panel has no size yet.
            ResizeNumberPad()
            Parent_Voucher = Class_sharedData.ParentVoucher ' shared data

            InitializeSharedData()
            ClassFormControls.ApplyDateFormat(entrydate, "date")
            columnVisibility.column_visibility()
            column_visibility_status()
            VoucherCaptionLabel.Text = Parent_Voucher
            ' Single quotes in the voucher name are doubled to keep the SQL literal intact; when
            ' no row matches, voucherId and the English caption stay unchanged.
            obj.gettable("Select id, [voucher_name_ar] FROM [voucher_type_master] where voucher_name= N'" + Replace(Parent_Voucher, "'", "''") + "' and " + GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                voucherId = obj.dt.Rows(0).Item("id").ToString()
                If language = "AR" Then
                    VoucherCaptionLabel.Text = obj.dt.Rows(0).Item("voucher_name_ar").ToString()
                End If
            End If
            ' A missing licence row is treated as "0".
            obj.gettable("SELECT [license] FROM [screen_license] where screen_name ='min_sell_price_alert'")
            If obj.dt.Rows.Count > 0 Then
                min_sell_price_alert = obj.dt.Rows(0).Item(0).ToString()
            Else
                min_sell_price_alert = "0"
            End If
            Dim screen_width As Integer = Screen.PrimaryScreen.Bounds.Width
            ' On a primary screen narrower than 1300 pixels, product search is hidden and the
            ' product panel shrinks to 300 by 40.
            If screen_width < 1300 Then
                productsearchLabel.Visible = False
                productSearchTxt.Visible = False
                productPanel.Size = New System.Drawing.Size(300, 40)
            End If


            ' Vouchers in the creditor list use "Sundry Creditors"; every other voucher falls back
            ' to "Sundry Debtors".
            If Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(Parent_Voucher) Then
                ParentGroup = "Sundry Creditors"
            Else
                ParentGroup = "Sundry Debtors"
            End If
            tableName_fetch()
            buttonSize()
            mainflowTable_size()
            CreateDynamicButton()


            ' If there is no settings row for this company and branch, stock_keeping_str and
            ' vat_status_str keep their previous values.
            obj.gettable("SELECT stock_keeping, Vat_apply_type FROM [settings] where " + GetCompanyBranchFilter(""))
            If obj.dt.Rows.Count > 0 Then
                stock_keeping_str = obj.dt.Rows(0).Item(0).ToString()
                vat_status_str = obj.dt.Rows(0).Item(1).ToString()
            End If

            Timer1.Start()
            LoadPermission()
            pc_name = System.Windows.Forms.SystemInformation.ComputerName

            If Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(Parent_Voucher) Then
                wholesale_rad.Visible = False
            End If
            ' Entry date and time are locked only for Sales Invoice and Credit Note; every other
            ' voucher can edit them.
            If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
                entrydate.Enabled = False
                entryTime.Enabled = False
            Else
                entrydate.Enabled = True
                entryTime.Enabled = True
            End If
            ' Voucher names outside these three leave invzatcacode at its previous value.
            If Parent_Voucher = "Sales Invoice" Then
                invzatcacode = "388"
            ElseIf Parent_Voucher = "Credit Note" Then
                invzatcacode = "381"
            ElseIf Parent_Voucher = "Debit Note" Then
                invzatcacode = "383"
            End If
            printer_settings() ' Print shortcut manage FUNCTION
            printing_preferances()
            Editing_Label.Visible = False
            item_count.Text = "0"
            newnumber()
            userlabel = UserName
            disc_from_gross_txt.Enabled = True
            disc_from_net_txt.Enabled = True
            panel_size_str = ItemFlowLayoutPanel.Size.Width

            settings() 'CALLING A FUNCTION 
            ' The two discount types are appended to the combo column each time the form loads.
            Dim DISCtypeCol = CType(DataGridView1.Columns("disctype"), DataGridViewComboBoxColumn)
            DISCtypeCol.Items.Add("Fixed")
            DISCtypeCol.Items.Add("%")
            ' The original-invoice lookup is shown only for Credit Note and is never hidden here
            ' for other vouchers.
            If Parent_Voucher = "Credit Note" Then
                origin_invoice_no.Visible = True
                origin_voucher_label.Visible = True
                returnVoucherFindBtn.Visible = True
            End If
            clear()

            company_details()
            Me.ActiveControl = value_txt
            zatcaStatusLabel.Visible = False
            zatcaStatusCodeLabel.Visible = False
            zatcaIntegrationsData()
            voucherSettingsData()
            fieldsVisible()
            theme_color()
            invoiceprint.invoicePrintingFields(Parent_Voucher)
            FormLoadClass.LoadPriceType()
            ' After LoadPriceType, the checkbox is ticked only when price_type is exactly
            ' "inclusive".
            If ClassFormLoad.price_type = "inclusive" Then
                inclusiveTaxPrice_checkbox.Checked = True
            Else
                inclusiveTaxPrice_checkbox.Checked = False
            End If
        Catch ex As Exception
            MsgBox($"Error: {ex.Source}: {ex.Message}", vbOKOnly, "Connection Error !!")
        End Try


    End Sub
    ''' <summary>
    ''' Puts value_txt across the top of the pad and arranges 15 buttons in a 3 by 5 grid below it.
    ''' Example with a 400x250 client area: the box is 394 wide and ends at 38, so startY=41,
    ''' availH=206, availW=394, btnH=66 and btnW=76. The last column gets 394-4*79=78 and the last
    ''' row gets 206-2*69=68, so integer-division leftovers go to the final column and row and the
    ''' grid fills the panel exactly.
    ''' </summary>
    Private Sub ResizeNumberPad()
        Try
            If NumberPadPanel Is Nothing OrElse NumberPadPanel.ClientRectangle.Width <= 0 OrElse NumberPadPanel.ClientRectangle.Height <= 0 Then Exit Sub

            ' marginV is the outer edge margin; marginH is the gap between buttons and below the
            ' text box.
            Dim marginH As Integer = 3
            Dim marginV As Integer = 3
            If value_txt IsNot Nothing Then
                value_txt.Left = marginV
                value_txt.Top = marginV
                value_txt.Width = NumberPadPanel.ClientRectangle.Width - (marginV * 2)
                value_txt.Height = 35
            End If
            Dim startY As Integer = If(value_txt IsNot Nothing, value_txt.Bottom + marginH, marginV)
            Dim availH As Integer = NumberPadPanel.ClientRectangle.Height - startY - marginV
            Dim availW As Integer = NumberPadPanel.ClientRectangle.Width - (marginV * 2)

            ' Stops when the text box leaves no room for buttons, so no size is ever zero or
            ' negative.
            If availH <= 0 OrElse availW <= 0 Then Exit Sub

            Dim rows As Integer = 3
            Dim cols As Integer = 5
            Dim btnH As Integer = (availH - (marginH * (rows - 1))) \ rows
            Dim btnW As Integer = (availW - (marginH * (cols - 1))) \ cols
            Dim btns(2, 4) As Control
            btns(0, 0) = No_6_btn
            btns(0, 1) = No_7_btn
            btns(0, 2) = No_8_btn
            btns(0, 3) = No_9_btn
            btns(0, 4) = amt_mode_btn
            btns(1, 0) = No_2_btn
            btns(1, 1) = No_3_btn
            btns(1, 2) = No_4_btn
            btns(1, 3) = No_5_btn
            btns(1, 4) = priceBtn
            btns(2, 0) = No_back_btn
            btns(2, 1) = No_point_btn
            btns(2, 2) = No_0_btn
            btns(2, 3) = No_1_btn
            btns(2, 4) = qty_mode_btn
            For row As Integer = 0 To rows - 1
                For col As Integer = 0 To cols - 1
                    Dim openBtn As Control = btns(row, col)
                    ' Unassigned grid slots are skipped, not laid out.
                    If openBtn Is Nothing Then Continue For
                    openBtn.Left = marginV + (col * (btnW + marginH))
                    openBtn.Top = startY + (row * (btnH + marginH))
                    Dim w As Integer = If(col = cols - 1, availW - (col * (btnW + marginH)), btnW)
                    Dim h As Integer = If(row = rows - 1, availH - (row * (btnH + marginH)), btnH)
                    openBtn.Size = New System.Drawing.Size(w, h)
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Column 0 width is Group_width plus 10, or 100 when Val gives zero or less (non-numeric text
    ''' gives 0). Column 3 is fixed at 120, and column 2 takes itemGrid_hieght.
    ''' </summary>
    Private Sub mainflowTable_size()
        mainTableLayoutPanel1.ColumnStyles(0).SizeType = SizeType.Absolute
        If Val(Group_width) > 0 Then
            mainTableLayoutPanel1.ColumnStyles(0).Width = Val(Group_width) + 10
        Else
            mainTableLayoutPanel1.ColumnStyles(0).Width = 100
        End If

        mainTableLayoutPanel1.ColumnStyles(3).SizeType = SizeType.Absolute
        mainTableLayoutPanel1.ColumnStyles(3).Width = 120

        mainTableLayoutPanel1.ColumnStyles(2).SizeType = SizeType.Absolute
        mainTableLayoutPanel1.ColumnStyles(2).Width = itemGrid_hieght
    End Sub
    ''' <summary>
    ''' A numberPad_Status of exactly "No" hides the pad and collapses its column to zero width so
    ''' column 1 fills 100%; any other value shows the pad with a 50/50 split. Column styles are
    ''' changed only when at least two exist.
    ''' </summary>
    Private Sub column_visibility_status()
        If Class_column_visibility.numberPad_Status = "No" Then
            NumberPadPanel.Visible = False
            If TableLayoutPanel3 IsNot Nothing AndAlso TableLayoutPanel3.ColumnStyles.Count >= 2 Then
                TableLayoutPanel3.ColumnStyles(0).SizeType = SizeType.Absolute
                TableLayoutPanel3.ColumnStyles(0).Width = 0
                TableLayoutPanel3.ColumnStyles(1).SizeType = SizeType.Percent
                TableLayoutPanel3.ColumnStyles(1).Width = 100
            End If
        Else
            NumberPadPanel.Visible = True
            If TableLayoutPanel3 IsNot Nothing AndAlso TableLayoutPanel3.ColumnStyles.Count >= 2 Then
                TableLayoutPanel3.ColumnStyles(0).SizeType = SizeType.Percent
                TableLayoutPanel3.ColumnStyles(0).Width = 50
                TableLayoutPanel3.ColumnStyles(1).SizeType = SizeType.Percent
                TableLayoutPanel3.ColumnStyles(1).Width = 50
            End If
        End If

    End Sub
    ''' <summary>
    ''' Picks one of three palettes by voucher name, with anything other than Sales Invoice or
    ''' Credit Note using the third. The save button keeps the same fixed colours in every palette,
    ''' and the exit button is styled separately by ClassThemeManager.
    ''' </summary>
    Private Sub theme_color()
        Dim voucherBackColor As Color
        Dim primaryButtonColor As Color
        Dim primaryButtonForeColor As Color
        Dim labelBackColor As Color
        Dim labelForeColor As Color
        If Parent_Voucher = "Sales Invoice" Then
            voucherBackColor = System.Drawing.Color.FromArgb(226, 232, 240)
            primaryButtonColor = System.Drawing.Color.FromArgb(30, 58, 138)
            primaryButtonForeColor = System.Drawing.Color.White
            labelBackColor = System.Drawing.Color.FromArgb(30, 58, 138)
            labelForeColor = System.Drawing.Color.White
        ElseIf Parent_Voucher = "Credit Note" Then
            voucherBackColor = System.Drawing.Color.FromArgb(226, 232, 240)
            primaryButtonColor = System.Drawing.Color.FromArgb(0, 128, 128)
            primaryButtonForeColor = System.Drawing.Color.Black
            labelBackColor = System.Drawing.Color.FromArgb(0, 128, 128)
            labelForeColor = System.Drawing.Color.White
        Else
            voucherBackColor = System.Drawing.Color.AliceBlue
            primaryButtonColor = System.Drawing.Color.MediumTurquoise
            primaryButtonForeColor = System.Drawing.Color.Black
            labelBackColor = System.Drawing.Color.MediumTurquoise
            labelForeColor = System.Drawing.Color.Black
        End If
        VoucherCaptionLabel.BackColor = labelBackColor
        VoucherCaptionLabel.ForeColor = labelForeColor
        retail_rad.BackColor = labelBackColor
        wholesale_rad.BackColor = labelBackColor
        Editing_Label.BackColor = labelBackColor
        inclusiveTaxPrice_checkbox.BackColor = labelBackColor
        holdbtn.BaseColor = primaryButtonColor
        holdbtn.ForeColor = primaryButtonForeColor
        recallbtn.BaseColor = primaryButtonColor
        recallbtn.ForeColor = primaryButtonForeColor
        savebtn.BackColor = Color.FromArgb(100, 88, 255)
        savebtn.ForeColor = Color.White
        historybtn.BaseColor = primaryButtonColor
        historybtn.ForeColor = primaryButtonForeColor
        refresh_btn.BaseColor = primaryButtonColor
        refresh_btn.ForeColor = primaryButtonForeColor
        ClassThemeManager.StyleGunaButton(exit_btn, "exit")


        With DataGridView1
            .BackgroundColor = Color.White
            .BorderStyle = BorderStyle.None
            .RowHeadersVisible = False ' hide first left side black column
            .GridColor = Color.LightGray
            .EnableHeadersVisualStyles = False
            .ColumnHeadersDefaultCellStyle.BackColor = labelBackColor ' Set the header background color
            .ColumnHeadersDefaultCellStyle.ForeColor = labelForeColor      ' Set the header text color
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .ColumnHeadersHeight = 30
            .RowTemplate.Height = 30
            .DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(204, 236, 230) 'Teal selection (Excel style)
            .DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Black  ' Dark text stays visible
            .AlternatingRowsDefaultCellStyle.BackColor = Color.WhiteSmoke
        End With

    End Sub
    ''' <summary>
    ''' Vehicle fields are only ever shown here, for Workshop or Spare Parts shops; for other shop
    ''' types their designer visibility stays as it is.
    ''' </summary>
    Private Sub fieldsVisible()
        If Class_sharedData.Shoptype = "Workshop" Or Class_sharedData.Shoptype = "Spare Parts" Then
            vehicleLabel.Visible = True
            VehicleNumber_txt.Visible = True
        End If
    End Sub
End Class
