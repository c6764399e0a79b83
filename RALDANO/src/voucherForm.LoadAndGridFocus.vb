' Prepares the voucher entry form when it opens and puts keyboard focus where the next product
' will be entered. The load handler copies session values from Class_sharedData and picks the
' database helper: the SQL Server helper when the default server is selected, otherwise the
' PostgreSQL one. It then reads the voucher type's caption, prefix and starting number, and sets
' control visibility and date rules by voucher type and shop type. The shared obj field must be
' assigned before any query runs through it. Focus is never set directly: grid_focus posts
' safe_grid_focus to the message queue, which then focuses either the barcode box or an editable
' cell of the grid.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports Npgsql
Imports System.Data.OleDb


Partial Public Class voucherForm
    Inherits Form

    ''' <summary>
    ''' Step order matters here. obj is assigned before the voucher_type_master query uses it, and
    ''' ParentGroup is set before tableName_fetch and field_Name_fetch run. Exceptions in the
    ''' earlier Try blocks are swallowed silently, while any failure in the final block shows a
    ''' message box and skips the rest of that block.
    ''' </summary>
    Private Sub voucherForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The button's original back color is captured before UpdateNotesButtonColor runs.
            If NotesBtn IsNot Nothing Then notesBtnDefaultBackColor = NotesBtn.BackColor
            UpdateNotesButtonColor()
        Catch
        End Try

        ' A failure while creating the voucher tables is ignored, and loading continues.
        Try
            Dim [myclass] As New UpdateClass6_create_table
            [myclass].CreateVoucherTables()
        Catch
        End Try

        Parent_Voucher = Class_sharedData.ParentVoucher

        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        financial_Year = Class_sharedData.financialYear

        Try
            ' Read only on the default server. The query has no company/branch filter and takes
            ' the first row; a NULL value or no rows leaves windows_display_language unchanged.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                Dim dbSettings As New Class1
                dbSettings.gettable("SELECT windows_display_language FROM [settings]")
                If dbSettings.dt IsNot Nothing AndAlso dbSettings.dt.Rows.Count > 0 AndAlso Not IsDBNull(dbSettings.dt.Rows(0)(0)) Then
                    windows_display_language = dbSettings.dt.Rows(0)(0).ToString()
                End If
            End If
        Catch ex As Exception
        End Try

        ' A helper that already exists in obj_sqlExpress or obj_postgres is reused rather than
        ' recreated.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            If obj_sqlExpress Is Nothing Then obj_sqlExpress = New Class1
            obj = obj_sqlExpress
        Else
            If obj_postgres Is Nothing Then obj_postgres = New Class_postgresqlConnection
            obj = obj_postgres
        End If

        ClassFormControls.ApplyDateFormat(entrydate, "date")
        ClassFormControls.ApplyDateFormat(orderDatePicker, "date")
        ClassFormControls.ApplyDateFormat(expiry_datetPicker, "date")
        ClassFormControls.ApplyDateFormat(warrantyDatePicker, "date")

        ' Load payment terms combo
        LoadPaymentTermsCombo()

        ' Called directly with Nothing arguments so that its logic runs once for the initial entry
        ' date.
        entrydate_ValueChanged(Nothing, Nothing)

        Try
            If PaymentTypes_richText IsNot Nothing Then
                PaymentTypes_richText.ReadOnly = True
                If language = "AR" Then
                    PaymentTypes_richText.RightToLeft = RightToLeft.Yes
                Else
                    PaymentTypes_richText.RightToLeft = RightToLeft.No
                End If
            End If
        Catch ex As Exception
            ' Ignore if property is not available
        End Try

        VoucherCaptionLabel.Text = Parent_Voucher

        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            ' Single quotes in Parent_Voucher are doubled so a name such as "Buyer's Note" stays
            ' inside the SQL string literal.
            obj.gettable("Select id,[voucher_name_ar],[voucher_prefix],[voucher_no_start] FROM [voucher_type_master] where voucher_name= N'" & Parent_Voucher.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " ")
        Else
            obj.gettable("SELECT id, voucher_name_ar, voucher_prefix, voucher_no_start FROM public.voucher_type_master WHERE voucher_name = '" & Parent_Voucher.Replace("'", "''") & "' AND " & GetCompanyBranchFilter(""))
        End If

        ' When no voucher type row matches, voucherId, INV_ABR and new_number keep whatever values
        ' they held before.
        If ((obj.dt).Rows.Count > 0) Then
            voucherId = (obj.dt).Rows(0)("id").ToString()
            If language = "AR" Then
                If Not IsDBNull((obj.dt).Rows(0)("voucher_name_ar")) Then
                    VoucherCaptionLabel.Text = (obj.dt).Rows(0)("voucher_name_ar").ToString()
                End If
            End If


            INV_ABR = If(IsDBNull((obj.dt).Rows(0)("voucher_prefix")), "", (obj.dt).Rows(0)("voucher_prefix").ToString())
            ' Val parses the leading number. Example: voucher_no_start 100 gives new_number 101;
            ' NULL or non-numeric text gives 0 + 1 = 1.
            new_number = Val(If(IsDBNull((obj.dt).Rows(0)("voucher_no_start")), "0", (obj.dt).Rows(0)("voucher_no_start").ToString())) + 1
        End If

        Try

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                ' computertype falls back to "Desktop" when there is no row, the value is NULL,
                ' the query throws, or PostgreSQL is selected.
                obj.gettable("SELECT Computer_type FROM [Computer_settings] " &
                             "where system_name ='" & SystemInformation.ComputerName.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " ")

                If ((obj.dt).Rows.Count > 0) AndAlso (Not IsDBNull((obj.dt).Rows(0)(0))) Then
                    computertype = (obj.dt).Rows(0)(0).ToString
                Else
                    computertype = "Desktop"
                End If

            Else

                computertype = "Desktop"
            End If

        Catch ex As Exception
            computertype = "Desktop"
        End Try


        '=====================fields hide and show in form ===============================
        fieldsVisible()

        ' Only Sales Invoice gets the summary flow table layout.
        If Parent_Voucher = "Sales Invoice" Then
            summaryflowTable()
        End If

        ' POS machines lose the history, hold and recall buttons.
        If computertype = "POS" Then
            history_btn.Visible = False
            holdbtn.Visible = False
            recallbtn.Visible = False

        End If
        addional_column()

        zatcaStatusLabel.Visible = False
        zatcaStatusCodeLabel.Visible = False


        ' Vouchers listed in parentVouchers_for_Sundry_Creditors use the creditor group; every
        ' other voucher type uses Sundry Debtors.
        If Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(Parent_Voucher) Then
            ParentGroup = "Sundry Creditors"
        Else
            ParentGroup = "Sundry Debtors"
        End If
        '=============== dynamic Table  name fetching =====================
        tableName_fetch()
        '=============== dynamic field name fetching =====================
        field_Name_fetch()

        summary_panel.SendToBack()

        ' Return lookup is offered only for Credit Note. Order fetch is offered for Sales and
        ' Purchase Invoice, and delete is hidden for Sales Invoice and Credit Note.
        If (Parent_Voucher = "Credit Note") Then
            returnVoucherFindBtn.Visible = True
        Else
            returnVoucherFindBtn.Visible = False
        End If
        If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Purchase Invoice" Then
            orderfetchBtn.Visible = True
        Else
            orderfetchBtn.Visible = False
        End If
        If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
            deletebtn.Visible = False
        Else
            deletebtn.Visible = True
        End If
        Try

            currencies.Add(New CurrencyInfo(CurrencyInfo.Currencies.SaudiArabia))
            Limilabs.Licensing.LicenseHelper.UseMachineKeyStore(True)
            sms_settings()
            LoadPermission()
            pc_name = SystemInformation.ComputerName
            lang_selection()
            settings()
            ' The discount type column offers exactly two choices, "Fixed" and "%".
            Dim disctype As DataGridViewComboBoxColumn = DataGridView1.Columns("disctype")
            With disctype
                Dim item As Object
                item = "Fixed"
                .Items.Add(item)
                item = "%"
                .Items.Add(item)
                ' These two calls sit inside the With block but do not use the disctype column.
                printer_settings()
                printing_preferances()
            End With
            voucherEdit = "False"
            retail_rad.Checked = True

            item_count.Text = "0"
            disc_from_gross_txt.Enabled = True
            disc_from_net_txt.Enabled = True
            userlabel.Text = UserName
            screen_license()
            grid_settings()
            columnVisibility.column_visibility()
            company_details()
            FormLoadClass.LoadPriceType()
            zatcaIntegrationsData()
            voucherSettingsData()
            product_tableLayout()
            column_visibility_status()
            If Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(Parent_Voucher) Then
                wholesale_rad.Visible = False
            End If
            ' For Sales Invoice and Credit Note, ZATCA integration status "1" always locks the
            ' date and time. Otherwise the settings flag decides: "1" sets today and locks, "0"
            ' unlocks, and "2" sets daily_closing_date but leaves the enabled state as it was. Any
            ' other value changes nothing.
            If (Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note") Then
                If ZatcaIntegrationStatus = "1" Then
                    entrydate.Enabled = False
                    entryTime.Enabled = False
                Else
                    If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                        Try

                            obj.gettable("select   [sales_date_system_date],[daily_closing_date] FROM [settings] where  " & GetCompanyBranchFilter("") & " ")

                            If (obj.dt).Rows.Count > 0 Then
                                If (obj.dt).Rows(0)(0).ToString = "1" Then
                                    entrydate.Value = System.DateTime.Now()
                                    entrydate.Enabled = False
                                    entryTime.Enabled = False
                                ElseIf (obj.dt).Rows(0)(0).ToString = "0" Then
                                    entrydate.Enabled = True
                                    entryTime.Enabled = True
                                ElseIf (obj.dt).Rows(0)(0).ToString = "2" Then
                                    ' CDate parses the text form of daily_closing_date using the
                                    ' current culture.
                                    entrydate.Value = CDate((obj.dt).Rows(0)(1).ToString)
                                End If

                            End If
                        Catch ex As Exception
                        End Try

                    Else
                        entrydate.Enabled = True
                        entryTime.Enabled = True


                    End If
                End If
            Else
                entrydate.Enabled = True
                entryTime.Enabled = True
            End If
            ' Invoice type codes for ZATCA: 388 for Sales Invoice, 381 for Credit Note, 383 for
            ' Debit Note. Other voucher types keep the previous invzatcacode.
            If Parent_Voucher = "Sales Invoice" Then
                invzatcacode = "388"
            ElseIf Parent_Voucher = "Credit Note" Then
                invzatcacode = "381"
            ElseIf Parent_Voucher = "Debit Note" Then
                invzatcacode = "383"
            End If

            ' clear and newnumber run before grid_focus. Because grid_focus only queues the focus
            ' call, the focus lands after the rest of this block finishes.
            clear()
            newnumber()

            grid_focus()

            invoiceprint.invoicePrintingFields(Parent_Voucher)

            theme_color()

            ' The inclusive tax checkbox mirrors ClassFormLoad.price_type, which is set by the
            ' price type loading earlier in this block.
            If (ClassFormLoad.price_type = "inclusive") Then
                inclusiveTaxPrice_checkbox.Checked = True
            Else
                inclusiveTaxPrice_checkbox.Checked = False
            End If

            ' The service charge checkbox visibility is set only for Sales Invoice; other voucher
            ' types keep its designer setting.
            If Parent_Voucher = "Sales Invoice" Then
                If (Class_column_visibility.serviceCharge_status = "Yes") Then
                    ServiceChargeStatus_checkBox.Visible = True
                Else
                    ServiceChargeStatus_checkBox.Visible = False
                End If
            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try

    End Sub
    ''' <summary>
    ''' Only ever shows the vehicle and service fields, for Sales Invoice or Credit Note in Workshop
    ''' or Spare Parts shops; it never hides them.
    ''' </summary>
    Private Sub fieldsVisible()

        If Parent_Voucher = "Sales Invoice" Or Parent_Voucher = "Credit Note" Then
            If Class_sharedData.Shoptype = "Workshop" Or Class_sharedData.Shoptype = "Spare Parts" Then
                vehicleLabel.Visible = True
                VehicleNumber_txt.Visible = True
                Label32.Visible = True
                odometer_reading_txt.Visible = True
                Label33.Visible = True
                next_change_km_txt.Visible = True
                Label38.Visible = True
                next_change_date_TimePicker.Visible = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only the default SQL Server path reads the date; on PostgreSQL nothing changes.
    ''' submitstart_status is only ever set to True here. If the stored date is NULL, the comparison
    ''' uses whatever submitStartDate already held.
    ''' </summary>
    Private Sub get_zatcasettings()

        Try

            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("select [submitStartDate]   FROM [zatca_settings] where  " & GetCompanyBranchFilter("") & " ")

                If (obj.dt).Rows.Count > 0 Then
                    If Not IsDBNull((obj.dt).Rows(0)(0)) Then

                        submitStartDate = Convert.ToDateTime((obj.dt).Rows(0)(0).ToString)
                    End If

                    If DateTime.Now >= submitStartDate Then
                        submitstart_status = True
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs from the message queue through grid_focus. In TextBox and FullTextBox search modes the
    ''' barcode box gets focus with its text selected; in every other mode the grid is put into edit
    ''' mode. Any exception in the grid path is swallowed.
    ''' </summary>
    Public Sub safe_grid_focus()


        If productSearchBy = "TextBox" Or productSearchBy = "FullTextBox" Then
            ' barcode mode



            Me.ActiveControl = barcode_txt
            barcode_txt.Focus()
            barcode_txt.SelectAll()
        Else

            Try

                DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect

                '=======ensuring barcode column is editable==========
                If DataGridView1.Columns.Contains("barcode") Then
                    ' The barcode column and column 1 are made editable so the column search below
                    ' can find an editable target.
                    DataGridView1.Columns("barcode").ReadOnly = False
                End If
                '=====if product column exists in column ,gives edit ability
                If DataGridView1.Columns.Count > 1 Then
                    DataGridView1.Columns(1).ReadOnly = False
                End If
                ' Guarantees at least one row so that a target cell exists.
                If DataGridView1.Rows.Count = 0 Then
                    DataGridView1.Rows.Add()
                End If


                ' Finding the focus row
                Dim focusRow As Integer
                ' NewRowIndex is -1 when the grid does not allow adding rows; the last existing
                ' row is used instead.
                If DataGridView1.NewRowIndex >= 0 Then
                    focusRow = DataGridView1.NewRowIndex
                Else

                    focusRow = DataGridView1.Rows.Count - 1
                End If


                ' Finding the focus column
                Dim focusColumn As Integer = 0
                ' Picks the first visible, editable column. If none qualifies, column 0 is used.
                For colIndex As Integer = 0 To DataGridView1.Columns.Count - 1
                    If DataGridView1.Columns(colIndex).Visible = True AndAlso Not DataGridView1.Columns(colIndex).ReadOnly Then
                        focusColumn = colIndex
                        Exit For
                    End If
                Next colIndex

                ' Set focus to the DataGridView
                Me.ActiveControl = DataGridView1
                DataGridView1.Select()
                DataGridView1.Focus()

                If focusRow >= 0 AndAlso focusRow < DataGridView1.Rows.Count Then

                    ' Set the current cell and begin edit
                    DataGridView1.CurrentCell = DataGridView1.Item(focusColumn, focusRow)

                    If focusRow < DataGridView1.RowCount Then
                        ' Scrolls so that the row above the target stays visible. Example:
                        ' focusRow 5 shows row 4 first; focusRow 0 gives Math.Max(0, -1) = 0.
                        DataGridView1.FirstDisplayedScrollingRowIndex = Math.Max(0, focusRow - 1)
                    End If

                    ' BeginEdit(True) selects the cell's existing text. Focusing the editing
                    ' control then sends the next keystrokes into the cell.
                    DataGridView1.BeginEdit(True)
                    If DataGridView1.EditingControl IsNot Nothing Then
                        DataGridView1.EditingControl.Focus()
                    End If

                End If
            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' BeginInvoke needs a window handle, so the call returns quietly if the form is disposed or
    ''' has no handle yet. Posting the call defers focus until the current message, such as Load,
    ''' has finished.
    ''' </summary>
    Public Sub grid_focus()

        Try
            If Me.IsDisposed OrElse Not Me.IsHandleCreated Then Exit Sub

            Me.BeginInvoke(New MethodInvoker(AddressOf safe_grid_focus))

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same deferred focus, exposed for the client details form to call.
    ''' </summary>
    Public Sub grid_focus_from_client_details_form()
        grid_focus()
    End Sub

End Class
