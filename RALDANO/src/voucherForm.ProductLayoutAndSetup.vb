' Sets up the voucher form for the current voucher kind: it sizes the product entry strip and
' header strip, picks English or Arabic captions, and hides item-grid columns according to saved
' settings. It also copies company details, table names and ZATCA settings into form fields.
' Almost every branch keys off Parent_Voucher and language. Shared settings also feed in:
' Class_sharedData.Shoptype, computertype, productSearchBy and the Class_column_visibility flags.
' column_visibility_status should run after product_tableLayout. product_tableLayout assigns
' widths to product-strip columns 3 and 10–12, and that would undo the zero widths
' column_visibility_status gives them.
Imports System.Security.Cryptography
Imports System.Web.UI
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Button
Imports Barcode.Code128
Imports ChilkatDotNet47
Imports CrystalDecisions.Shared.Json
Imports Guna.UI2
Imports Newtonsoft.Json
Imports RALDANO.FastReport

Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Three layouts are chosen by productSearchBy: "Grid", "FullTextBox", and a fallback for any
    ''' other value. The header strip is then sized the same way in all three, and narrowed further
    ''' per voucher kind.
    ''' </summary>
    Private Sub product_tableLayout()

        ' Grid mode collapses column 0 and columns 2–13 to zero absolute width, so column 1 is the
        ' only product-strip column left showing.
        If productSearchBy = "Grid" Then
            ProductTableLayoutPanel2.ColumnStyles(0).SizeType = SizeType.Absolute
            ProductTableLayoutPanel2.ColumnStyles(0).Width = 0

            For i As Integer = 2 To 13
                ProductTableLayoutPanel2.ColumnStyles(i).SizeType = SizeType.Absolute
                ProductTableLayoutPanel2.ColumnStyles(i).Width = 0
            Next
            ProductTableLayoutPanel2.ColumnStyles(1).SizeType = SizeType.Percent
            ProductTableLayoutPanel2.ColumnStyles(1).Width = 50

        ElseIf productSearchBy = "FullTextBox" Then
            ProductTableLayoutPanel2.ColumnStyles(0).SizeType = SizeType.Absolute
            ProductTableLayoutPanel2.ColumnStyles(0).Width = 150

            ProductTableLayoutPanel2.ColumnStyles(1).SizeType = SizeType.Percent
            ProductTableLayoutPanel2.ColumnStyles(1).Width = 30

            ProductTableLayoutPanel2.ColumnStyles(2).SizeType = SizeType.Absolute
            ProductTableLayoutPanel2.ColumnStyles(2).Width = 0

            ProductTableLayoutPanel2.ColumnStyles(3).SizeType = SizeType.Absolute
            ProductTableLayoutPanel2.ColumnStyles(3).Width = 0

            ProductTableLayoutPanel2.ColumnStyles(4).SizeType = SizeType.Percent
            ProductTableLayoutPanel2.ColumnStyles(4).Width = 7

            ProductTableLayoutPanel2.ColumnStyles(5).SizeType = SizeType.Percent
            ProductTableLayoutPanel2.ColumnStyles(5).Width = 7

            ProductTableLayoutPanel2.ColumnStyles(6).SizeType = SizeType.Percent
            ProductTableLayoutPanel2.ColumnStyles(6).Width = 7

            ProductTableLayoutPanel2.ColumnStyles(7).SizeType = SizeType.Absolute
            ProductTableLayoutPanel2.ColumnStyles(7).Width = 0

            ProductTableLayoutPanel2.ColumnStyles(8).SizeType = SizeType.Percent
            ProductTableLayoutPanel2.ColumnStyles(8).Width = 7

            ProductTableLayoutPanel2.ColumnStyles(9).SizeType = SizeType.Percent
            ProductTableLayoutPanel2.ColumnStyles(9).Width = 7

            ProductTableLayoutPanel2.ColumnStyles(10).SizeType = SizeType.Percent
            ProductTableLayoutPanel2.ColumnStyles(10).Width = 7

            ProductTableLayoutPanel2.ColumnStyles(11).SizeType = SizeType.Percent
            ProductTableLayoutPanel2.ColumnStyles(11).Width = 7

            ProductTableLayoutPanel2.ColumnStyles(12).SizeType = SizeType.Percent
            ProductTableLayoutPanel2.ColumnStyles(12).Width = 7

            ProductTableLayoutPanel2.ColumnStyles(13).SizeType = SizeType.Absolute
            ProductTableLayoutPanel2.ColumnStyles(13).Width = 50


            Header_TableLayoutPanel1.ColumnStyles(0).SizeType = SizeType.Absolute
            Header_TableLayoutPanel1.ColumnStyles(0).Width = 180


            ' Purchase Invoice and Opening Stock reveal columns 2, 3 and 7 at 10% and widen
            ' columns 6 and 8 from 7% to 10%. This raises the percent total to 122. Quotation
            ' reveals only column 2. Both cases show autoBarcodeCheck; other voucher kinds leave
            ' its visibility unchanged.
            If Parent_Voucher = "Purchase Invoice" Or Parent_Voucher = "Opening Stock" Then
                autoBarcodeCheck.Visible = True
                ProductTableLayoutPanel2.ColumnStyles(2).SizeType = SizeType.Percent
                ProductTableLayoutPanel2.ColumnStyles(2).Width = 10

                ProductTableLayoutPanel2.ColumnStyles(3).SizeType = SizeType.Percent
                ProductTableLayoutPanel2.ColumnStyles(3).Width = 10

                ProductTableLayoutPanel2.ColumnStyles(6).SizeType = SizeType.Percent
                ProductTableLayoutPanel2.ColumnStyles(6).Width = 10

                ProductTableLayoutPanel2.ColumnStyles(7).SizeType = SizeType.Percent
                ProductTableLayoutPanel2.ColumnStyles(7).Width = 10

                ProductTableLayoutPanel2.ColumnStyles(8).SizeType = SizeType.Percent
                ProductTableLayoutPanel2.ColumnStyles(8).Width = 10
                Header_TableLayoutPanel1.ColumnStyles(0).SizeType = SizeType.Absolute
                Header_TableLayoutPanel1.ColumnStyles(0).Width = 160

            ElseIf Parent_Voucher = "Quotation" Then
                autoBarcodeCheck.Visible = True
                ProductTableLayoutPanel2.ColumnStyles(2).SizeType = SizeType.Percent
                ProductTableLayoutPanel2.ColumnStyles(2).Width = 10


            End If
        Else
            ' Any other productSearchBy value hides columns 2–13 and gives columns 0 and 1 equal
            ' 50% shares.
            For i As Integer = 2 To 13
                ProductTableLayoutPanel2.ColumnStyles(i).SizeType = SizeType.Absolute
                ProductTableLayoutPanel2.ColumnStyles(i).Width = 0
            Next
            ProductTableLayoutPanel2.ColumnStyles(0).SizeType = SizeType.Percent
            ProductTableLayoutPanel2.ColumnStyles(0).Width = 50

            ProductTableLayoutPanel2.ColumnStyles(1).SizeType = SizeType.Percent
            ProductTableLayoutPanel2.ColumnStyles(1).Width = 50

        End If

        ' These header widths apply in every mode. Column 0 therefore ends at 170 px, whatever
        ' width the branches above assigned to it.
        Header_TableLayoutPanel1.ColumnStyles(0).SizeType = SizeType.Absolute
        Header_TableLayoutPanel1.ColumnStyles(0).Width = 170

        Header_TableLayoutPanel1.ColumnStyles(1).SizeType = SizeType.Percent
        Header_TableLayoutPanel1.ColumnStyles(1).Width = 60

        Header_TableLayoutPanel1.ColumnStyles(2).SizeType = SizeType.Percent
        Header_TableLayoutPanel1.ColumnStyles(2).Width = 40

        Header_TableLayoutPanel1.ColumnStyles(3).SizeType = SizeType.Absolute
        Header_TableLayoutPanel1.ColumnStyles(3).Width = 115

        Header_TableLayoutPanel1.ColumnStyles(4).SizeType = SizeType.Absolute
        Header_TableLayoutPanel1.ColumnStyles(4).Width = 110

        ' Header column 5 is 135 px only for the "ERP" shop type. The voucher-kind and POS rules
        ' below can still collapse it.
        If Class_sharedData.Shoptype = "ERP" Then
            Header_TableLayoutPanel1.ColumnStyles(5).SizeType = SizeType.Absolute
            Header_TableLayoutPanel1.ColumnStyles(5).Width = 135

        Else
            Header_TableLayoutPanel1.ColumnStyles(5).SizeType = SizeType.Absolute
            Header_TableLayoutPanel1.ColumnStyles(5).Width = 0
        End If

        Header_TableLayoutPanel1.ColumnStyles(6).SizeType = SizeType.Absolute
        Header_TableLayoutPanel1.ColumnStyles(6).Width = 145

        Header_TableLayoutPanel1.ColumnStyles(7).SizeType = SizeType.Absolute
        Header_TableLayoutPanel1.ColumnStyles(7).Width = 145

        Header_TableLayoutPanel1.ColumnStyles(8).SizeType = SizeType.Absolute
        Header_TableLayoutPanel1.ColumnStyles(8).Width = 215

        ' The caption of order_date_label follows the voucher kind, in Arabic when language is
        ' "AR". Credit Note shares "Reference Date" with the purchase-side vouchers. Any voucher
        ' kind not listed falls back to "Due Date", like Sales Invoice.
        Select Case Parent_Voucher
            Case "Sales Invoice"
                If language = "AR" Then
                    order_date_label.Text = "تاريخ الاستحقاق"

                Else
                    order_date_label.Text = "Due Date"

                End If
            Case "Purchase Invoice", "Debit Note", "Damage", "Opening Stock"
                If language = "AR" Then
                    order_date_label.Text = "تاريخ المرجع"

                Else
                    order_date_label.Text = "Reference Date"

                End If
            Case "Quotation"
                If language = "AR" Then
                    order_date_label.Text = "صلاحية تصل إلى"

                Else
                    order_date_label.Text = "Validity Upto"

                End If

            Case "Sales Order"
                If language = "AR" Then
                    order_date_label.Text = "التاريخ المتوقع"

                Else
                    order_date_label.Text = "Expected Date"

                End If

            Case "Purchase Order"
                If language = "AR" Then
                    order_date_label.Text = "تاريخ التسليم"

                Else
                    order_date_label.Text = "Delivery Date"

                End If

            Case "Contract"
                If language = "AR" Then
                    order_date_label.Text = "تاريخ الانتهاء"

                Else
                    order_date_label.Text = "Expiry Date"

                End If

            Case "Delivery Challan"
                If language = "AR" Then
                    order_date_label.Text = "تاريخ التسليم"

                Else
                    order_date_label.Text = "Delivery Date"

                End If
            Case "Credit Note"
                If language = "AR" Then
                    order_date_label.Text = "تاريخ المرجع"

                Else
                    order_date_label.Text = "Reference Date"

                End If


            Case Else
                If language = "AR" Then
                    order_date_label.Text = "تاريخ الاستحقاق"

                Else
                    order_date_label.Text = "Due Date"

                End If
        End Select

        ' Credit Note points back to a sales invoice and Debit Note to a purchase invoice. Every
        ' other kind, Sales Invoice included, gets the "Original Inv No" caption.
        Select Case Parent_Voucher
            Case "Credit Note"
                If language = "AR" Then
                    returnvoucher_label.Text = "رقم فاتورة المبيعات"
                Else
                    returnvoucher_label.Text = "Sales Inv No"
                End If
            Case "Debit Note"
                If language = "AR" Then
                    returnvoucher_label.Text = "رقم فاتورة المشتريات"
                Else
                    returnvoucher_label.Text = "Purchase Inv No"
                End If
            Case "Sales Invoice"
                If language = "AR" Then
                    returnvoucher_label.Text = "رقم الفاتورة الأصلية"

                Else
                    returnvoucher_label.Text = "Original Inv No"

                End If
            Case Else
                If language = "AR" Then
                    returnvoucher_label.Text = "رقم الفاتورة الأصلية"

                Else
                    returnvoucher_label.Text = "Original Inv No"
                End If
        End Select

        ' With the negations removed, this condition is true when Parent_Voucher is in
        ' parentVouchers_for_Sundry_Creditors, is "Damage", or is "Opening Stock". For example,
        ' Opening Stock hides the walk-in option even if the list lacks it, while Sales Invoice
        ' shows it unless the list contains it.
        If Not (Class_sharedData.parentVouchers_for_Sundry_Creditors.Contains(Parent_Voucher) = False AndAlso Not Parent_Voucher = "Damage") OrElse Parent_Voucher = "Opening Stock" Then
            walk_in_client_radio_button.Visible = False

        Else
            walk_in_client_radio_button.Visible = True
        End If

        If Not (Parent_Voucher <> "Quotation" AndAlso Parent_Voucher <> "Purchase Order" AndAlso Parent_Voucher <> "Credit Note" AndAlso Parent_Voucher <> "Debit Note" AndAlso Parent_Voucher <> "Damage") OrElse Parent_Voucher = "Opening Stock" Then
            Header_TableLayoutPanel1.ColumnStyles(3).Width = 0

        End If
        ' Damage and Opening Stock also drop header column 4, after it was set to 110 px above.
        If Parent_Voucher = "Damage" OrElse Parent_Voucher = "Opening Stock" Then
            Header_TableLayoutPanel1.ColumnStyles(4).Width = 0

        End If
        ' Column 5 is zeroed for Credit Note, Debit Note, Damage, Opening Stock and Delivery
        ' Challan. This applies even for ERP shops that got 135 px above.
        If Not (Parent_Voucher <> "Credit Note" AndAlso Parent_Voucher <> "Debit Note" AndAlso Parent_Voucher <> "Damage" AndAlso Parent_Voucher <> "Opening Stock") OrElse Parent_Voucher = "Delivery Challan" Then
            Header_TableLayoutPanel1.ColumnStyles(5).Width = 0
        End If
        If Parent_Voucher = "Damage" OrElse Parent_Voucher = "Opening Stock" Then
            Header_TableLayoutPanel1.ColumnStyles(6).Width = 0

        End If
        ' Only Credit Note and Debit Note keep header column 7. Every other voucher kind collapses
        ' it.
        If Parent_Voucher <> "Credit Note" AndAlso Parent_Voucher <> "Debit Note" Then
            Header_TableLayoutPanel1.ColumnStyles(7).Width = 0

        End If

        ' Summary column 2 is collapsed unconditionally in every layout.
        Summary_TableLayoutPanel3.ColumnStyles(2).SizeType = SizeType.Absolute
        Summary_TableLayoutPanel3.ColumnStyles(2).Width = 0


        ' On a POS computer, header columns 3 and 5 are removed, and column 6 is removed too
        ' unless the voucher is a Purchase Invoice. This block only ever sets widths to zero, so
        ' it can hide columns the rules above left visible but can never restore one they hid.
        If computertype = "POS" Then
            Header_TableLayoutPanel1.ColumnStyles(3).SizeType = SizeType.Absolute
            Header_TableLayoutPanel1.ColumnStyles(3).Width = 0
            Header_TableLayoutPanel1.ColumnStyles(5).SizeType = SizeType.Absolute
            Header_TableLayoutPanel1.ColumnStyles(5).Width = 0
            If Parent_Voucher <> "Purchase Invoice" Then
                Header_TableLayoutPanel1.ColumnStyles(6).Width = 0

            End If
        End If

        ' The price caption reads "Purchase Price" on the two stock-in vouchers and plain "Price"
        ' everywhere else, localized by language.
        If Parent_Voucher = "Purchase Invoice" Or Parent_Voucher = "Opening Stock" Then

            If language = "AR" Then
                pricelabel.Text = "سعر الشراء"
            Else
                pricelabel.Text = "Purchase Price"
            End If

        Else
            If language = "AR" Then
                pricelabel.Text = "السعر"
            Else
                pricelabel.Text = "Price"
            End If
        End If


    End Sub
    ''' <summary>
    ''' Nothing is read unless the default database server is the selected one. Otherwise the ZATCA
    ''' fields keep whatever values they already had. Both queries reuse obj.dt, so the first result
    ''' must be copied out before the second gettable call replaces it. Only the first row of each
    ''' result is used. An empty result leaves the matching fields unchanged. Any exception is shown
    ''' in a message box and then swallowed, so values read before the failure remain set.
    ''' </summary>
    Private Sub zatcaIntegrationsData()
        Try
            If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
                obj.gettable("Select  [integrationstatus]  ,[integrationType]  FROM [zatcaIntegration] where  " & GetCompanyBranchFilter("") & " ")
                If obj.dt.Rows.Count() > 0 Then
                    ZatcaIntegrationStatus = obj.dt.Rows(0)(0).ToString
                    ZatcaIntegrationType = obj.dt.Rows(0)(1).ToString

                End If
                obj.gettable("Select  [submittype]    FROM [zatca_settings] where  " & GetCompanyBranchFilter("") & " ")
                If obj.dt.Rows.Count() > 0 Then
                    invoiceSubmitType = obj.dt.Rows(0)(0).ToString
                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' ClassTableNameData resolves every table name from Parent_Voucher, so Parent_Voucher must be
    ''' set before this is called. The ten resolved names are then copied into the form's own
    ''' fields.
    ''' </summary>
    Public Sub tableName_fetch()
        Dim class_table_name As New ClassTableNameData

        class_table_name.TableName(Parent_Voucher)
        InvoiceTableName = class_table_name.InvoiceTable
        TransactionTableName = class_table_name.TransactionTable
        paymentTableName = class_table_name.paymentTable
        InvoiceQRTableName = class_table_name.InvoiceQRTable
        InvoiceEditTableName = class_table_name.InvoiceEditTable
        TransactionEditTableName = class_table_name.TransactionEditTable
        InvoiceTempTableName = class_table_name.InvoiceTempTable
        TransactionTempTableName = class_table_name.TransactionTempTable
        InvoiceQRTempTableName = class_table_name.InvoiceQRTempTable
        vehicleTransTableName = class_table_name.vehicleTransaction
    End Sub
    ''' <summary>
    ''' Class_fieldName supplies both captions for the voucher kind. The Arabic one is used only
    ''' when language is exactly "AR"; any other value gets English.
    ''' </summary>
    Public Sub field_Name_fetch()

        Dim filed_name As New Class_fieldName

        filed_name.voucher_filedName(Parent_Voucher)
        If language = "AR" Then

            voucher_label.Text = filed_name.voucher_label_name_ar
        Else
            voucher_label.Text = filed_name.voucher_label_name_en
        End If

    End Sub
    ''' <summary>
    ''' CInt raises an exception if CompanyId cannot be converted. With no Try block here, that
    ''' exception reaches the caller before any field is assigned. After a successful Load, the
    ''' company's names, address parts, registration numbers and phone numbers are copied into form
    ''' fields for both languages.
    ''' </summary>
    Private Sub company_details()

        Dim class_company_data As New ClassCompanyDetails
        class_company_data.Load(CInt(CompanyId))
        company_name_str = class_company_data.CompanyName
        company_name_str_en = class_company_data.CompanyNameEN
        company_name_str_ar = class_company_data.CompanyNameAR
        shop_type_EN = class_company_data.GeneralEN
        shop_type_AR = class_company_data.GeneralAR
        country_name_en = class_company_data.Country
        country_name_ar = class_company_data.CountryAR
        state_name_en = class_company_data.StateName
        state_name_ar = class_company_data.StateNameAR
        cityName = class_company_data.CityName
        cityName_ar = class_company_data.CityNameAR
        district = class_company_data.District
        district_ar = class_company_data.DistrictAR
        streenName = class_company_data.StreetName
        streenName_ar = class_company_data.StreetNameAR
        ad_streenName = class_company_data.AdditionalStreetName
        ad_streenName_ar = class_company_data.AdditionalStreetNameAR
        vat_no_str = class_company_data.TaxNo
        CR_No = class_company_data.CRNo
        licenseNo = class_company_data.LicenseNo
        lan_No = class_company_data.LandLineNo
        mobile_No = class_company_data.MobileNo
        ' The logo control shows whatever image the loader exposes as Logo.
        logo.Image = class_company_data.Logo
    End Sub
    ''' <summary>
    ''' Each Class_column_visibility flag is compared with the exact strings "No" or "Yes". A value
    ''' that matches neither leaves the grid column and related controls as they were.
    ''' </summary>
    Private Sub column_visibility_status()
        ' A hidden batch column also hides the serial-number button. When the column is shown, the
        ' button becomes visible only for Mobile Shop, Electronics and Spare Parts. For any other
        ' shop type the button keeps its current visibility.
        If Class_column_visibility.Batch_No_column_type_str = "No" Then
            DataGridView1.Columns("Batch_No").Visible = False
            Serial_no_btn.Visible = False

        Else
            If Class_sharedData.Shoptype = "Mobile Shop" Or Class_sharedData.Shoptype = "Electronics" Or Class_sharedData.Shoptype = "Spare Parts" Then
                Serial_no_btn.Visible = True

            End If
        End If
        ' Hiding expiry dates also hides the warranty button and collapses product-strip column 3.
        ' This undoes the 10% that product_tableLayout gives that column on Purchase Invoice and
        ' Opening Stock.
        If Class_column_visibility.Expiry_Date_column_type_str = "No" Then
            DataGridView1.Columns("Expiry_Date").Visible = False
            warrantyBtn.Visible = False
            ProductTableLayoutPanel2.ColumnStyles(3).SizeType = SizeType.Absolute
            ProductTableLayoutPanel2.ColumnStyles(3).Width = 0

        Else
            If Class_sharedData.Shoptype = "Mobile Shop" Or Class_sharedData.Shoptype = "Electronics" Or Class_sharedData.Shoptype = "Spare Parts" Then
                warrantyBtn.Visible = True

            End If
        End If
        ' Discount type and discount amount are hidden together, so neither column appears without
        ' the other.
        If Class_column_visibility.disc_col_str = "No" Then
            DataGridView1.Columns("disctype").Visible = False
            DataGridView1.Columns("Discount").Visible = False
        End If
        ' Only the rate columns are hidden here. The matching tax amount columns stay visible
        ' unless the item-total flag below is also "No".
        If Class_column_visibility.taxPercentagecolumn = "No" Then
            DataGridView1.Columns("vat_cgst_rate").Visible = False
            DataGridView1.Columns("sgst_rate").Visible = False
            DataGridView1.Columns("igstrate").Visible = False
            DataGridView1.Columns("cessRate").Visible = False
        End If
        ' Turning off item totals hides every tax rate and tax amount column as well as
        ' Item_total. It also hides the three summary label, panel and text box groups, and
        ' collapses product-strip columns 10–12. It therefore covers everything the tax percentage
        ' flag hides and more.
        If Class_column_visibility.ItemTotal_column_status = "No" Then
            DataGridView1.Columns("vat_cgst_rate").Visible = False
            DataGridView1.Columns("vat_cgst_amount").Visible = False
            DataGridView1.Columns("sgst_rate").Visible = False
            DataGridView1.Columns("sgstAmt").Visible = False

            DataGridView1.Columns("igstrate").Visible = False
            DataGridView1.Columns("IgstAmt").Visible = False
            DataGridView1.Columns("cessRate").Visible = False
            DataGridView1.Columns("cessAmt").Visible = False

            DataGridView1.Columns("Item_total").Visible = False
            Label28.Visible = False
            Panel50.Visible = False
            vattxt.Visible = False
            Label29.Visible = False
            Panel51.Visible = False
            tax_amt_txt.Visible = False

            Label31.Visible = False
            Panel52.Visible = False
            itmtottxt.Visible = False

            ProductTableLayoutPanel2.ColumnStyles(10).SizeType = SizeType.Absolute
            ProductTableLayoutPanel2.ColumnStyles(10).Width = 0
            ProductTableLayoutPanel2.ColumnStyles(11).SizeType = SizeType.Absolute
            ProductTableLayoutPanel2.ColumnStyles(11).Width = 0
            ProductTableLayoutPanel2.ColumnStyles(12).SizeType = SizeType.Absolute
            ProductTableLayoutPanel2.ColumnStyles(12).Width = 0

        End If
        ' Only one of the two client radio buttons is checked, decided by the default walk-in
        ' client setting. A value other than "Yes" selects the client ledger option.
        If Class_column_visibility.Defaultwalkinclinet_Status = "Yes" Then

            walk_in_client_radio_button.Checked = True

        Else
            client_ledger_radio_button.Checked = True

        End If

        ' The vertical position of SubTotal_txt is recorded as it stands when this method runs.
        ' Layout changes made after this call are not reflected in the stored value.
        taxable_total_position_y = SubTotal_txt.Location.Y

        ' Purchase Invoice and Opening Stock show the salesPrice column alongside the purchase
        ' price. For other voucher kinds this method leaves that column's visibility unchanged.
        If Parent_Voucher = "Purchase Invoice" Or Parent_Voucher = "Opening Stock" Then
            DataGridView1.Columns("salesPrice").Visible = True
        End If
        ' StockShowInItemSearch is reset on every call and is True only when the setting is
        ' exactly "Yes".
        If Class_column_visibility.StockShowInItemSearch_status = "Yes" Then
            StockShowInItemSearch = True

        Else
            StockShowInItemSearch = False
        End If

    End Sub

End Class
