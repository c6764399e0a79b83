' Loads per-company and per-branch settings into form-level fields, builds cart lines for drinks,
' and styles the order-screen buttons. It also sets the save button to Save or Print mode, keeps
' the token counter in step with the working day, and proposes the next invoice number. Every SQL
' Server query runs through obj.gettable, and its rows are read back from obj.dt. Each new query
' replaces obj.dt, so every read has to follow its own query directly. Where Class_db_selection
' reports a non-default server, a Class_postgresqlConnection runs the same lookup against
' lowercase public-schema tables, and some methods copy its dt into obj.dt so that one block of
' reading code serves both databases. Several loaders call InitializeSharedData first whenever
' CompanyId is empty, so the company/branch filter is built from a loaded company.
Imports System.Drawing.Drawing2D
Imports System.Security.Cryptography
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports MessagingToolkit
Imports MessagingToolkit.QRCode.Codec
Imports MessagingToolkit.QRCode.Codec.Data
Imports MessagingToolkit.QRCode.Codec.Util
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Security.AccessControl
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Linq.Expressions
Imports RALDANO.Models.Company
Imports CrystalDecisions.ReportSource
Imports Guna.UI.WinForms

Partial Public Class foodCourt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the drink named by drink_name_str, works out item_tax from the vat_status mode, and
    ''' then either adds a cart line or merges into one. It redraws the cart and hides
    ''' GunaElipsePanel1 afterwards. The lookup has to return a row, because Rows(0) on an empty
    ''' result throws.
    ''' </summary>
    Private Sub drink_insert_grig()
        obj.cmd.Parameters.Clear()
        ' The row indexes used below depend on this column order: 0 name_en, 1 price, 2 name_ar, 3
        ' tax_percentage, 4 code. Doubling single quotes keeps a name such as O'Neil inside the
        ' literal.
        obj.gettable("SELECT [name_en],[price],name_ar,[tax_percentage],code  FROM [drinks] where [name_en]  =N'" & Replace(drink_name_str, "'", "''") & "' ")
        Dim itemName As String = obj.dt.Rows(0)(0).ToString
        If vat_status.Text = "Item" Then
            ' Tax is added on top of the price, so tax = price × rate / 100. For example, 10.00 at
            ' 15% gives 1.50.
            item_tax = (Val(CDbl(obj.dt.Rows(0)(1).ToString) * Val(obj.dt.Rows(0)(3).ToString) / 100)).ToString("0.00")
        ElseIf vat_status.Text = "item_incl_tax" Then
            ' The tax is already inside the price, so the tax share is price × rate / (rate +
            ' 100). For example, 11.50 at 15% gives 172.5 / 115 = 1.50.
            item_tax = (((Val(CDbl(obj.dt.Rows(0)(1).ToString) * Val(obj.dt.Rows(0)(3).ToString)))) / (Val(CDbl(obj.dt.Rows(0)(3).ToString) + 100))).ToString("0.00")
        Else
            ' Any other vat_status text charges no tax on the item.
            item_tax = 0
        End If

        Dim price As Decimal
        ' The price is rounded to two decimals as text and then converted back to Decimal, so
        ' "5.499" becomes 5.50.
        price = Val(obj.dt.Rows(0)(1).ToString).ToString("0.00")

        ' Merge or add to cart
        Dim existingItem = CartList.FirstOrDefault(Function(x) x.ItemName = itemName AndAlso String.IsNullOrEmpty(x.ModifierGroupId))
        ' Only a cart line whose ModifierGroupId is Nothing or empty absorbs another unit; lines with a
        ' modifier group stay separate. Subtotal is recomputed from the unit price, e.g. 3 × 5.50
        ' = 16.50.
        If existingItem IsNot Nothing Then
            existingItem.Quantity += 1
            existingItem.Subtotal = (existingItem.UnitPrice * existingItem.Quantity).ToString("0.00")
        Else
            Dim newItem As New CartItem()
            newItem.ItemName = itemName
            newItem.Quantity = 1
            newItem.UnitPrice = price
            newItem.BaseUnitPrice = price
            newItem.Subtotal = price
            ' The item code, not the name, becomes the cart line's identifier.
            newItem.ItemId = obj.dt.Rows(0)(4).ToString ' Use item code
            newItem.TaxPercentage = Val(obj.dt.Rows(0)(3).ToString)
            newItem.UnitName = ""
            ' An empty ModifierGroupId lets a later tap of the same drink merge into this line.
            newItem.ModifierGroupId = "" ' Ensure empty
            CartList.Add(newItem)
            ' Only a new line moves the selection; a merged unit leaves selectedCartIdx where it
            ' was.
            selectedCartIdx = CartList.Count - 1
        End If

        ' Update cart UI
        UpdateCartUI()
        GunaElipsePanel1.Visible = False
    End Sub

    ''' <summary>
    ''' Reads the productSearchBy mode set for the current Parent_Voucher type. Any exception inside
    ''' the Try leaves productSearchBy as it was.
    ''' </summary>
    Private Sub voucherSettingsData()
        Try

            If String.IsNullOrEmpty(CompanyId) Then
                InitializeSharedData()
            End If
            ' When the default and selected servers match, the SQL Server tables are queried;
            ' otherwise the PostgreSQL schema is used.
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then

                obj.gettable(" 
                    SELECT [productSearchBy]FROM [voucherSettings] A 
                                INNER JOIN [voucher_type_master] B ON A.[voucherType] = B.id 
                                WHERE B.[voucher_name] = '" & Replace(Parent_Voucher, "'", "''") & "' and " & GetCompanyBranchFilter("a") & " ")
                ' On SQL Server a missing row leaves productSearchBy unchanged, while the
                ' PostgreSQL branch falls back to "TextBox".
                If obj.dt.Rows.Count > 0 Then
                    productSearchBy = obj.dt.Rows(0)(0).ToString
                End If
            Else
                Dim pg_obj As New Class_postgresqlConnection
                pg_obj.gettable(" 
                    SELECT A.productSearchBy FROM public.vouchersettings A 
                    INNER JOIN public.voucher_type_master B ON A.voucherType = B.id 
                    WHERE B.voucher_name = '" & Replace(Parent_Voucher, "'", "''") & "' and " & GetCompanyBranchFilter(""))
                If pg_obj.dt.Rows.Count > 0 Then
                    productSearchBy = pg_obj.dt.Rows(0)(0).ToString
                Else
                    productSearchBy = "TextBox"
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides the number pad and resizes the two columns of TableLayoutPanel3 to match.
    ''' "No" gives column 0 zero width and column 1 the full 100%; any other value splits them
    ''' 50/50. The guard makes sure column styles 0 and 1 exist before they are indexed.
    ''' </summary>
    Private Sub column_visibility_status()
        If Class_column_visibility.numberPad_Status = "No" Then
            NumberPadPanel.Visible = False
            If TableLayoutPanel3 IsNot Nothing AndAlso Not TableLayoutPanel3.ColumnStyles.Count < 2 Then
                TableLayoutPanel3.ColumnStyles(0).SizeType = SizeType.Absolute
                TableLayoutPanel3.ColumnStyles(0).Width = 0
                TableLayoutPanel3.ColumnStyles(1).SizeType = SizeType.Percent
                TableLayoutPanel3.ColumnStyles(1).Width = 100
            End If

        Else
            NumberPadPanel.Visible = True
            If TableLayoutPanel3 IsNot Nothing AndAlso Not TableLayoutPanel3.ColumnStyles.Count < 2 Then
                TableLayoutPanel3.ColumnStyles(0).SizeType = SizeType.Percent
                TableLayoutPanel3.ColumnStyles(0).Width = 50
                TableLayoutPanel3.ColumnStyles(1).SizeType = SizeType.Percent
                TableLayoutPanel3.ColumnStyles(1).Width = 50
            End If


        End If
    End Sub

    ''' <summary>
    ''' Loads the look of three button kinds from buttonSize: group buttons, item buttons and the
    ''' item grid. For the group and item rows, the columns are read by position from SELECT *: 1
    ''' height, 2 width, 3 radius, 4 back color, 5 font color, 6 font name, 7 font size, 8 font
    ''' style. A missing row keeps every earlier value for that kind.
    ''' </summary>
    Private Sub buttonSize()
        obj.gettable("select * FROM [buttonSize] where buttonType='group' and " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            Group_hieght = obj.dt.Rows(0)(1).ToString
            Group_width = obj.dt.Rows(0)(2).ToString
            Group_radius = obj.dt.Rows(0)(3).ToString
            Dim Group_backcolor_str As String = obj.dt.Rows(0)(4).ToString
            Dim Group_fontcolor_str As String = obj.dt.Rows(0)(5).ToString
            Group_fontName = obj.dt.Rows(0)(6).ToString
            Group_fontsize = obj.dt.Rows(0)(7).ToString
            Try
                ' The parse ignores case and accepts combined flags such as "Bold, Italic". Text
                ' that fails to parse keeps the previous style.
                Group_font_style = DirectCast([Enum].Parse(GetType(FontStyle), obj.dt.Rows(0)(8).ToString, True), FontStyle)
            Catch ex As Exception

            End Try

            Try
                ' Color.FromName returns a color whose ARGB is 0 for an unrecognised name, so the
                ' check falls through to "R,G,B" text. For example, "255,128,0" becomes orange.
                Group_backcolor = Color.FromName(Group_backcolor_str)
                If Group_backcolor.ToArgb() = Color.Empty.ToArgb() Then
                    ' Assuming Group_backcolor is in "R,G,B" format
                    Dim rgbParts = Group_backcolor_str.Split(","c)
                    ' A value without exactly three parts keeps the zero-ARGB color from FromName.
                    ' A non-numeric part makes CInt throw, which selects LightGray.
                    If rgbParts.Length = 3 Then
                        Group_backcolor = Color.FromArgb(CInt(rgbParts(0)), CInt(rgbParts(1)), CInt(rgbParts(2)))
                    End If
                End If
            Catch ex As Exception
                Group_backcolor = Color.LightGray ' Use a default color if parsing fails
            End Try

            Try
                ' The font color follows the same name-then-RGB rules, and also falls back to
                ' LightGray.
                Group_fontcolor = Color.FromName(Group_fontcolor_str)
                If Group_fontcolor.ToArgb() = Color.Empty.ToArgb() Then
                    ' Assuming Group_fontcolor is in "R,G,B" format
                    Dim rgbParts = Group_fontcolor_str.Split(","c)
                    If rgbParts.Length = 3 Then
                        Group_fontcolor = Color.FromArgb(CInt(rgbParts(0)), CInt(rgbParts(1)), CInt(rgbParts(2)))
                    End If
                End If
            Catch ex As Exception
                Group_fontcolor = Color.LightGray ' Use a default color if parsing fails
            End Try


        End If
        ' Item buttons are parsed exactly as the group row above, into the item_* fields.
        obj.gettable("select * FROM [buttonSize] where buttonType='item' and " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            item_hieght = obj.dt.Rows(0)(1).ToString
            item_width = obj.dt.Rows(0)(2).ToString
            item_radius = obj.dt.Rows(0)(3).ToString
            Dim item_backcolor_str As String = obj.dt.Rows(0)(4).ToString
            Dim item_fontcolor_str As String = obj.dt.Rows(0)(5).ToString
            item_fontName = obj.dt.Rows(0)(6).ToString
            item_fontsize = obj.dt.Rows(0)(7).ToString
            Try
                item_font_style = DirectCast([Enum].Parse(GetType(FontStyle), obj.dt.Rows(0)(8).ToString, True), FontStyle)
            Catch ex As Exception

            End Try
            Try
                item_backcolor = Color.FromName(item_backcolor_str)
                If item_backcolor.ToArgb() = Color.Empty.ToArgb() Then
                    ' Assuming item_backcolor is in "R,G,B" format
                    Dim rgbParts = item_backcolor_str.Split(","c)
                    If rgbParts.Length = 3 Then
                        item_backcolor = Color.FromArgb(CInt(rgbParts(0)), CInt(rgbParts(1)), CInt(rgbParts(2)))
                    End If
                End If
            Catch ex As Exception
                item_backcolor = Color.LightGray ' Use a default color if parsing fails
            End Try

            Try
                item_fontcolor = Color.FromName(item_fontcolor_str)
                If item_fontcolor.ToArgb() = Color.Empty.ToArgb() Then
                    ' Assuming item_fontcolor is in "R,G,B" format
                    Dim rgbParts = item_fontcolor_str.Split(","c)
                    If rgbParts.Length = 3 Then
                        item_fontcolor = Color.FromArgb(CInt(rgbParts(0)), CInt(rgbParts(1)), CInt(rgbParts(2)))
                    End If
                End If
            Catch ex As Exception
                item_fontcolor = Color.LightGray ' Use a default color if parsing fails
            End Try
        End If
        ' Only the width column of the itemGrid row is read, and it is stored as itemGrid_hieght.
        ' The value is 600 when there is no row.
        obj.gettable("select width FROM [buttonSize] where buttonType='itemGrid' and " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            itemGrid_hieght = obj.dt.Rows(0)(0).ToString

        Else
            itemGrid_hieght = 600
        End If

    End Sub

    ''' <summary>
    ''' The language setting "AR" picks the Arabic text; the dialog title stays in English either
    ''' way.
    ''' </summary>
    Private Sub ShowValidationMessage(englishMessage As String, arabicMessage As String)
        If language = "AR" Then
            MessageBox.Show(arabicMessage, "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            MessageBox.Show(englishMessage, "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Maps the voucher type to its invoice, transaction, QR and edit tables. Any other
    ''' Parent_Voucher leaves the previously set table names in place.
    ''' </summary>
    Sub tableName_fetch()
        Select Case Parent_Voucher
            Case "Sales Invoice"
                InvoiceTableName = "Sales_invoice"
                TransactionTableName = "sales_transaction"
                InvoiceQRTableName = "inv_QR_code"
                InvoiceEditTableName = "edited_sales_invoice"
                TransactionEditTableName = "edited_sales_transaction"
            Case "Credit Note"
                InvoiceTableName = "Sales_Return"
                TransactionTableName = "Sales_transaction_return"
                InvoiceQRTableName = "Inv_return_QR_code"
                InvoiceEditTableName = "edited_sales_return"
                TransactionEditTableName = "edited_sales_transaction_return"
        End Select
    End Sub

    ''' <summary>
    ''' Load must run before any property is read. The values are copied into form fields for later
    ''' use, and the logo is shown at once.
    ''' </summary>
    Private Sub company_details()
        ' Initialize the ClassCompanyDetails instance
        Dim companyDetails As New ClassCompanyDetails()

        ' Load the company details for the given CompanyId
        companyDetails.Load(CompanyId)

        ' Assign values from the ClassCompanyDetails to shared variables
        company_name_str = companyDetails.CompanyName
        company_name_str_en = companyDetails.CompanyNameEN
        company_name_str_ar = companyDetails.CompanyNameAR
        shop_type_EN = companyDetails.GeneralEN
        shop_type_AR = companyDetails.GeneralAR
        country_name_en = companyDetails.Country
        country_name_ar = companyDetails.CountryAR
        state_name_en = companyDetails.StateName
        state_name_ar = companyDetails.StateNameAR
        cityName = companyDetails.CityName
        cityName_ar = companyDetails.CityNameAR
        district = companyDetails.District
        district_ar = companyDetails.DistrictAR
        streenName = companyDetails.StreetName
        streenName_ar = companyDetails.StreetNameAR
        ad_streenName = companyDetails.AdditionalStreetName
        ad_streenName_ar = companyDetails.AdditionalStreetNameAR
        vat_no_str = companyDetails.TaxNo
        CR_No = companyDetails.CRNo
        licenseNo = companyDetails.LicenseNo
        lan_No = companyDetails.LandLineNo
        mobile_No = companyDetails.MobileNo
        logo.Image = companyDetails.Logo
    End Sub


    ''' <summary>
    ''' Decides whether the loaded invoice can still be edited (Save) or is locked (Print). For a
    ''' Sales Invoice it first checks Sales_Return for returns against the number in invoicenotxt,
    ''' and shows the return voucher and amount in the notification. Only the first return row is
    ''' compared. The invoice counts as fully returned when Val of the return amount equals the net
    ''' amount, so 115 and "115.00" match.
    ''' </summary>
    Private Sub savebuttonVisible()
        Dim return_status As String = ""
        If Parent_Voucher = "Sales Invoice" Then
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("SELECT originalInvoice_no, [voucher_no] ,[net_amt] FROM [Sales_Return]  WHERE  originalInvoice_no ='" & invoicenotxt.Text.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " ")
            Else
                Dim pg_obj As New Class_postgresqlConnection
                pg_obj.gettable("SELECT ""originalInvoice_no"", voucher_no, net_amt FROM public.sales_return WHERE ""originalInvoice_no"" = '" & invoicenotxt.Text.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                ' Copying the PostgreSQL result into obj.dt lets the check below serve both
                ' databases.
                obj.dt = pg_obj.dt
            End If

            If obj.dt.Rows.Count > 0 Then
                notification.Show()
                notification.Label2.Text = obj.dt.Rows(0)(1).ToString
                notification.Label3.Text = obj.dt.Rows(0)(2).ToString
                If Val(notification.Label3.Text) = Val(net_amt_label.Text) Then
                    return_status = "Returned"
                    If language = "AR" Then
                        notification.Label1.Text = "تم إرجاع الفاتورة"
                    Else
                        notification.Label1.Text = "Invoice Returned"
                    End If
                Else
                    If language = "AR" Then
                        notification.Label1.Text = "تم إرجاع الفاتورة جزئياً"
                    Else
                        notification.Label1.Text = "Invoice Partially Returned"
                    End If
                End If
            Else
                ' With no return on record, any open notification is closed.
                notification.Close()
            End If
        End If

        ' On SQL Server the entry is locked when any of these holds: a ZATCA clearance row exists
        ' for this voucher, its accounting voucher is closed, or it was fully returned. On
        ' PostgreSQL only the full-return test applies.
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj.gettable("SELECT  [voucher_no] ,[clearanceStatus] FROM [reportingClearanceTable]  WHERE  voucher_no ='" & invoicenotxt.Text.Replace("'", "''") & "' and invoicezatcacode ='" & invzatcacode & "' and " & GetCompanyBranchFilter("") & " ")
            If obj.dt.Rows.Count > 0 Then
                lockEntryForPrint()
            Else
                obj.gettable("SELECT   [accountStatus] FROM [transactionVoucher]  WHERE  voucher_no ='" & invoicenotxt.Text.Replace("'", "''") & "' and voucher_type='" & voucherId & "' and [accountStatus]='close' and " & GetCompanyBranchFilter("") & " ")
                If obj.dt.Rows.Count > 0 Then
                    lockEntryForPrint()
                Else
                    If return_status = "Returned" Then
                        lockEntryForPrint()
                    Else
                        resetFields()
                    End If

                End If
            End If
        Else

            If return_status = "Returned" Then
                lockEntryForPrint()
            Else
                resetFields()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Leaves the entry read-only and turns the save button into a Print button. resetFields below
    ''' undoes each change.
    ''' </summary>
    Private Sub lockEntryForPrint()
        disc_from_net_txt.Enabled = False
        disc_from_gross_txt.Enabled = False
        client_combobox.Enabled = False
        clientSearchbtn.Enabled = False
        client_ledger_radio_button.Enabled = False
        walk_in_client_radio_button.Enabled = False
        savebtn.Image = My.Resources.printer
        If language = "AR" Then
            savebtn.Text = "مطبعة"
        Else
            savebtn.Text = "Print"
        End If
    End Sub
    ''' <summary>
    ''' The client combobox and client search button are re-enabled only when the client-ledger
    ''' option is checked. A walk-in client keeps them disabled.
    ''' </summary>
    Private Sub resetFields()
        disc_from_net_txt.Enabled = True
        disc_from_gross_txt.Enabled = True
        If client_ledger_radio_button.Checked = True Then
            clientSearchbtn.Enabled = True
            client_combobox.Enabled = True
        Else
            clientSearchbtn.Enabled = False
            client_combobox.Enabled = False
        End If

        client_ledger_radio_button.Enabled = True
        walk_in_client_radio_button.Enabled = True
        savebtn.Image = My.Resources.save10
        If language = "AR" Then
            savebtn.Text = "حفظ"
        Else
            savebtn.Text = "Save"
        End If
    End Sub

    ''' <summary>
    ''' Sets submitstart_status to True once the current time reaches submitStartDate. This method
    ''' never sets the flag back to False.
    ''' </summary>
    Private Sub get_zatcasettings()

        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If

        obj.gettable("select [submitStartDate]   FROM [zatca_settings] where " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            ' A NULL start date keeps whatever submitStartDate already held, and the comparison
            ' below still uses that value.
            If Not IsDBNull(obj.dt.Rows(0)(0)) Then
                submitStartDate = Convert.ToDateTime(obj.dt.Rows(0)(0).ToString)
            End If
            Dim currentDate As Date

            currentDate = Date.Now

            If currentDate < submitStartDate Then
            Else
                submitstart_status = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Reads the ZATCA integration status and type, then the invoice submit type. A missing row in
    ''' either table leaves the matching fields unchanged.
    ''' </summary>
    Private Sub zatcaIntegrationsData()
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        obj.gettable("Select  [integrationstatus]  ,[integrationType]  FROM [zatcaIntegration] where " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            ZatcaIntegrationStatus = obj.dt.Rows(0)(0).ToString
            ZatcaIntegrationType = obj.dt.Rows(0)(1).ToString
        End If

        obj.gettable("Select  [submittype]    FROM [zatca_settings] where " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            invoiceSubmitType = obj.dt.Rows(0)(0).ToString
        End If
    End Sub

    Sub sent_data_to_display_board()

    End Sub

    ''' <summary>
    ''' Keeps token_master aligned with the working day. After duty_end it stamps today's date, and
    ''' it resets token_no to default_token_no when the token date is later than the last report
    ''' date. work_schedule and token_master must each return a row, or Rows(0) throws.
    ''' </summary>
    Private Sub token_date_update()
        Dim current_time As Date
        current_time = Nothing

        current_time = Date.Now.ToString
        obj.gettable("SELECT duty_end FROM [work_schedule] where " & GetCompanyBranchFilter(""))

        Dim endhour As String
        ' The code assumes duty_end renders as "HH:mm…". Hours come from characters 0–1 and
        ' minutes from characters 3–4.
        endhour = (CDbl(obj.dt.Rows(0)(0).ToString.Substring(0, 2)) + 0).ToString

        Dim endminuts As String
        endminuts = (obj.dt.Rows(0)(0).ToString.Substring(3, 2))

        Dim endtime As Integer
        ' The times are joined into an HHmm integer for comparison. For example, "09" becomes 9,
        ' which with "05" gives 905, and 23:30 gives 2330.
        endtime = CInt(endhour & endminuts)

        Dim crrhour As String
        crrhour = (Date.Now.ToString("HH:mm:ss.000")).Substring(0, 2)

        Dim crrminuts As String
        crrminuts = (Date.Now.ToString("HH:mm:ss.000")).Substring(3, 2)

        Dim crrtime As Integer
        ' The current time is built the same way. At 23:45 this gives 2345, which is at or past
        ' 2330.
        crrtime = CInt(crrhour & crrminuts)

        obj.cmd.Parameters.Clear()

        ' The date is only stamped once the current time is at or past the end of duty.
        If crrtime >= endtime Then
            obj.cmd.Parameters.AddWithValue("@token_date", Date.Now.ToString("yyyy/MM/dd"))
            obj.execon("update [token_master] set date = @token_date  where " & GetCompanyBranchFilter(""))
        Else

        End If
        ' A NULL report_date or an empty table leaves lastReportDate at its default Date value.
        Dim lastReportDate As Date
        ' Latest report date by id across the whole table, with no company or branch filter. When
        ' it is NULL or there is no row, lastReportDate keeps its default Date value.
        obj.gettable("SELECT TOP (1) report_date FROM Sales_invoice_FoodCourt_ExtraFields ORDER BY id DESC; ")
        If obj.dt.Rows.Count > 0 Then
            If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then


            Else
                ' The text is converted back to a Date, so the parse follows the current culture.
                lastReportDate = obj.dt.Rows(0)(0).ToString
            End If

        End If

        obj.gettable("SELECT   date,default_token_no FROM [token_master] where " & GetCompanyBranchFilter(""))

        Dim tokenDate As Date
        Dim token As Integer
        ' A NULL token date only sets tokenDate to now; the token counter is left as it is.
        If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
            tokenDate = Date.Now.ToString
        Else

            tokenDate = obj.dt.Rows(0)(0).ToString
            token = obj.dt.Rows(0)(1).ToString

            ' A token date equal to or earlier than lastReportDate leaves token_no untouched.
            If tokenDate > lastReportDate Then
                obj.cmd.Parameters.Clear()
                obj.cmd.Parameters.AddWithValue("@token", token)
                obj.execon("update [token_master] set token_no = @token  where " & GetCompanyBranchFilter(""))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the first column of the first return_password row in password_str. With no row, the
    ''' earlier value stays.
    ''' </summary>
    Private Sub password_data()

        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        obj.gettable("select * FROM [return_password] where " & GetCompanyBranchFilter(""))
        If obj.dt.Rows.Count > 0 Then
            password_str = obj.dt.Rows(0)(0).ToString
        End If
    End Sub

    Private Sub get_promotions()

    End Sub

    Private Sub editing_block()

    End Sub

    Private Sub editing_unlock()

    End Sub


    ''' <summary>
    ''' Restores the configured group colors when a button loses focus, skipping any color that is
    ''' Color.Empty. The border goes back to the same light gray that StyleSingleButtonUniformNoIcon
    ''' sets.
    ''' </summary>
    Private Sub DynamicButton_LostFocus(sender As Object, e As EventArgs)
        Dim clickedButton As Guna.UI.WinForms.GunaButton = DirectCast(sender, Guna.UI.WinForms.GunaButton)

        If Group_backcolor <> Color.Empty Then
            clickedButton.BaseColor = Group_backcolor
        End If
        If Group_fontcolor <> Color.Empty Then
            clickedButton.ForeColor = Group_fontcolor
        End If
        clickedButton.BorderColor = Color.FromArgb(230, 230, 230)



    End Sub
    ' FlowLayoutPanel styling method: colorful and formal
    Private Sub StyleFlowLayoutButtons(panel As FlowLayoutPanel)
        ' Get all GunaButtons in the panel
        Dim gunaButtons As New List(Of Guna.UI.WinForms.GunaButton)()
        For Each ctrl As Control In panel.Controls
            If TypeOf ctrl Is Guna.UI.WinForms.GunaButton Then
                gunaButtons.Add(DirectCast(ctrl, Guna.UI.WinForms.GunaButton))
            End If
        Next

        ' A panel with no GunaButton controls is left untouched.
        If gunaButtons.Count = 0 Then Exit Sub

        ' Calculate uniform button width - slightly narrower
        Dim buttonWidth As Integer = panel.Width - 5 ' Reduced margin
        ' Panel width minus 5, with small results raised to 80. A 60-pixel panel gives 55, which
        ' becomes 80; a 75-pixel panel gives 70, which is kept.
        If buttonWidth < 70 Then buttonWidth = 80 ' Smaller minimum width

        ' Colorful palette for buttons
        Dim colorful As New List(Of Color) From {
            Color.FromArgb(0, 210, 180), ' teal-green
            Color.FromArgb(255, 78, 80), ' red
            Color.FromArgb(0, 122, 255), ' blue
            Color.FromArgb(255, 126, 0), ' orange
            Color.FromArgb(127, 0, 255), ' purple
            Color.FromArgb(0, 150, 136), ' teal
            Color.FromArgb(63, 81, 181), ' indigo
            Color.FromArgb(233, 30, 99), ' pink
            Color.FromArgb(120, 144, 156), ' slate
            Color.FromArgb(5, 117, 230)  ' Add a fallback/default
        }
        ' This one Font instance is shared by every button in the panel.
        Dim formalFont As New Font("Segoe UI", 10, FontStyle.Bold) ' Smaller bold font

        For i = 0 To gunaButtons.Count - 1
            Dim btn As Guna.UI.WinForms.GunaButton = gunaButtons(i)
            ' The palette cycles by index. With ten colors, the eleventh button (i = 10) reuses
            ' the first color. The Tag holds the color given to the button.
            Dim btnColor = colorful(i Mod colorful.Count)
            btn.Tag = btnColor
            ' Always set image to Nothing for programmatically created buttons
            StyleSingleButtonUniformNoIcon(btn, btn.Text, btnColor, buttonWidth, formalFont, 60) ' Smaller height
        Next
    End Sub

    ' Formal style button with text only
    Private Sub StyleSingleButtonUniformNoIcon(btn As Guna.UI.WinForms.GunaButton, text As String, btnColor As Color, targetWidth As Integer, buttonFont As Font, Optional targetHeight As Integer = 60)
        ' Gives the button a white face with colored text, which inverts on hover to a colored
        ' fill with white text. Group_radius comes from buttonSize, so buttonSize must run first
        ' for the configured radius to apply.
        btn.BaseColor = Color.White
        btn.Radius = Group_radius
        btn.BorderSize = 1 ' Only a slight border
        btn.BorderColor = Color.FromArgb(230, 230, 230)
        btn.Cursor = Cursors.Hand

        ' Ensure all buttons have the same height - use larger of target or current
        Dim finalHeight As Integer = If(btn.Height > targetHeight, btn.Height, targetHeight)
        ' Set explicit size for uniform button dimensions 
        btn.Size = New Size(targetWidth, finalHeight)

        btn.OnHoverBaseColor = btnColor
        btn.OnHoverBorderColor = btnColor
        btn.OnHoverForeColor = Color.White
        ' The pressed shade is derived from the button's own palette color.
        btn.OnPressedColor = GetPressedColor(btnColor)
        btn.Text = text.Trim()
        btn.TextAlign = HorizontalAlignment.Center ' Center the text
        btn.Font = buttonFont
        btn.ForeColor = btnColor ' Formal: use color for text, not white
        btn.Image = Nothing ' Always set image to Nothing for programmatically created buttons
    End Sub

    ' Helper to get a slightly darker color for pressed state
    Private Function GetPressedColor(baseColor As Color) As Color
        ' Each channel is scaled by 0.8 and rounded by CInt, so (255, 78, 80) becomes (204, 62,
        ' 64). The result is fully opaque whatever the alpha of the input.
        Dim r = Math.Max(0, CInt(baseColor.R * 0.8))
        Dim g = Math.Max(0, CInt(baseColor.G * 0.8))
        Dim b = Math.Max(0, CInt(baseColor.B * 0.8))
        Return Color.FromArgb(r, g, b)
    End Function


    ''' <summary>
    ''' Proposes the next invoice number as voucher_prefix followed by voucher_no_start + 1. For
    ''' example, "INV" with a start of 99 gives "INV100". A NULL prefix is treated as empty, and a
    ''' NULL start gives 1.
    ''' </summary>
    Sub newnumber()
        If String.IsNullOrEmpty(CompanyId) Then
            InitializeSharedData()
        End If
        ' Handle NULL or invalid values for voucher_prefix and voucher_no_start
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            obj.gettable("SELECT [voucher_prefix], [voucher_no_start] FROM [voucher_type_master] where " & GetCompanyBranchFilter("") & " and voucher_name = N'" & Replace(Parent_Voucher, "'", "''") & "' ")
        Else
            Dim pg_obj As New Class_postgresqlConnection
            pg_obj.gettable("SELECT voucher_prefix, voucher_no_start FROM public.voucher_type_master WHERE " & GetCompanyBranchFilter("") & " and voucher_name = '" & Parent_Voucher.Replace("'", "''") & "'")
            ' The PostgreSQL rows are copied into obj.dt so the code below reads them the same
            ' way.
            obj.dt = pg_obj.dt
        End If
        If obj.dt.Rows.Count > 0 Then

            ' Handle NULL or invalid voucher_prefix
            INV_ABR = If(IsDBNull(obj.dt.Rows(0)(0)), "", obj.dt.Rows(0)(0).ToString())

            invoicenotxt.Text = ""

            ' Handle NULL or invalid voucher_no_start
            new_number = CInt(Val(If(IsDBNull(obj.dt.Rows(0)(1)), "0", obj.dt.Rows(0)(1).ToString())) + 1)
            invoicenotxt.Text = INV_ABR & new_number
        Else
            ' When the voucher type has no row, the number is plain 1 with no prefix, and
            ' new_number and INV_ABR are left unchanged.
            invoicenotxt.Text = 1

        End If

    End Sub

End Class
