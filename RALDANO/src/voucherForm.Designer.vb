Partial Class voucherForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(voucherForm))
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.VoucherCaptionLabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.aditional_barcode_panel = New System.Windows.Forms.Panel()
        Me.ProductTableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.categcombo = New System.Windows.Forms.ComboBox()
        Me.Panel25 = New System.Windows.Forms.Panel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.endSearchRad = New System.Windows.Forms.RadioButton()
        Me.contentSearchRad = New System.Windows.Forms.RadioButton()
        Me.startSearchRad = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.salesPriceTxt = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel53 = New System.Windows.Forms.Panel()
        Me.Panel37 = New System.Windows.Forms.Panel()
        Me.addbtn = New System.Windows.Forms.Button()
        Me.Panel52 = New System.Windows.Forms.Panel()
        Me.itmtottxt = New System.Windows.Forms.TextBox()
        Me.Panel51 = New System.Windows.Forms.Panel()
        Me.tax_amt_txt = New System.Windows.Forms.TextBox()
        Me.Panel50 = New System.Windows.Forms.Panel()
        Me.vattxt = New System.Windows.Forms.TextBox()
        Me.Panel48 = New System.Windows.Forms.Panel()
        Me.item_net_amt = New System.Windows.Forms.TextBox()
        Me.Panel47 = New System.Windows.Forms.Panel()
        Me.discTypeCombo = New Guna.UI.WinForms.GunaComboBox()
        Me.item_disc_amt = New System.Windows.Forms.TextBox()
        Me.Panel45 = New System.Windows.Forms.Panel()
        Me.pricetxt = New System.Windows.Forms.TextBox()
        Me.Panel44 = New System.Windows.Forms.Panel()
        Me.qtytxt = New System.Windows.Forms.TextBox()
        Me.Panel43 = New System.Windows.Forms.Panel()
        Me.umcombo = New Guna.UI.WinForms.GunaComboBox()
        Me.Panel41 = New System.Windows.Forms.Panel()
        Me.expiry_datetPicker = New System.Windows.Forms.DateTimePicker()
        Me.Panel39 = New System.Windows.Forms.Panel()
        Me.product_addBtn = New System.Windows.Forms.Button()
        Me.descrtxt = New System.Windows.Forms.TextBox()
        Me.Panel38 = New System.Windows.Forms.Panel()
        Me.barcode_txt = New System.Windows.Forms.TextBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.autoBarcodeCheck = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.pricelabel = New System.Windows.Forms.Label()
        Me.Panel23 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Header_TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PaymentTermsCombo = New System.Windows.Forms.ComboBox()
        Me.Panel24 = New System.Windows.Forms.Panel()
        Me.orderDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.order_date_label = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.returnVoucherFindBtn = New System.Windows.Forms.Button()
        Me.origin_invoice_no = New System.Windows.Forms.TextBox()
        Me.returnvoucher_label = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ClientDetails = New System.Windows.Forms.RichTextBox()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.clientIdTxt = New System.Windows.Forms.TextBox()
        Me.client_combobox = New System.Windows.Forms.ComboBox()
        Me.walk_in_client_radio_button = New System.Windows.Forms.RadioButton()
        Me.client_balance_txt = New System.Windows.Forms.Label()
        Me.client_ledger_radio_button = New System.Windows.Forms.RadioButton()
        Me.clientSearchbtn = New System.Windows.Forms.Button()
        Me.new_customer_btn = New System.Windows.Forms.Button()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.refernotxt = New System.Windows.Forms.TextBox()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.entrydate = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.entryTime = New System.Windows.Forms.DateTimePicker()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.orderfetchBtn = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.order_no_txt = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.invoicenotxt = New System.Windows.Forms.Label()
        Me.edit = New System.Windows.Forms.Button()
        Me.backbtn = New System.Windows.Forms.Button()
        Me.forwardbtn = New System.Windows.Forms.Button()
        Me.voucher_label = New System.Windows.Forms.Label()
        Me.SalesPanel = New System.Windows.Forms.Panel()
        Me.NotesPanel = New System.Windows.Forms.Panel()
        Me.NotesLabl = New System.Windows.Forms.Label()
        Me.Notescancelbtn = New Guna.UI.WinForms.GunaButton()
        Me.NotesOkbtn = New Guna.UI.WinForms.GunaButton()
        Me.notes_richtext = New System.Windows.Forms.RichTextBox()
        Me.pricechange_panel = New Guna.UI.WinForms.GunaLinePanel()
        Me.cancelBtn_inclusivePanel = New Guna.UI.WinForms.GunaButton()
        Me.incl_price_ok_btn = New Guna.UI.WinForms.GunaButton()
        Me.inclusive_price_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.warrantyPanel = New System.Windows.Forms.Panel()
        Me.warrantyCanelBtn = New Guna.UI.WinForms.GunaButton()
        Me.warrantyOkBtn = New Guna.UI.WinForms.GunaButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.warrantyDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.SerialPanel = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.serialNumbercancelbtn = New Guna.UI.WinForms.GunaButton()
        Me.serialNumberOkbtn = New Guna.UI.WinForms.GunaButton()
        Me.serialNumbersRichtext = New System.Windows.Forms.RichTextBox()
        Me.product_grid = New Guna.UI.WinForms.GunaDataGridView()
        Me.VoucherSerachPanel = New System.Windows.Forms.Panel()
        Me.invalid_number_labl = New System.Windows.Forms.Label()
        Me.Okbtnpanel = New System.Windows.Forms.Button()
        Me.Exitpanel = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Edittxt = New System.Windows.Forms.TextBox()
        Me.additional_barcode_panel = New System.Windows.Forms.Panel()
        Me.non_barcode_incl_price_check = New System.Windows.Forms.CheckBox()
        Me.additionalBarcodePanelExit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.price_non_barcode_txt = New System.Windows.Forms.TextBox()
        Me.qty_non_borcode_txt = New System.Windows.Forms.TextBox()
        Me.itemdetailGrid = New Guna.UI.WinForms.GunaDataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.brcode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Btch_no = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Expirydate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stock1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Barcode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Expiry_Date = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Batch_No = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sizeCombo = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.colorCombo = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Unit = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Qty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Price = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.disctype = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Discount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Amount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vat_cgst_rate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vat_cgst_amount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sgst_rate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sgstAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.igstrate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IgstAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cessRate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cessAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Item_total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.itemId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.warehouse = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.product_name2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.del_btn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.salesPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.productId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.zatcaStatusCodeLabel = New System.Windows.Forms.Label()
        Me.zatcaStatusLabel = New System.Windows.Forms.Label()
        Me.summary_panel = New System.Windows.Forms.Panel()
        Me.Summary_TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.gross_amt_2 = New System.Windows.Forms.TextBox()
        Me.Netamttxt = New System.Windows.Forms.TextBox()
        Me.vattext = New System.Windows.Forms.TextBox()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.SubTotal_txt = New System.Windows.Forms.TextBox()
        Me.disc_from_net_txt = New System.Windows.Forms.TextBox()
        Me.disc_from_gross_txt = New System.Windows.Forms.TextBox()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.balancetxt = New System.Windows.Forms.TextBox()
        Me.Paidtxt = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Round_off_txt = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.return_amt = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.freight_amt_txt = New System.Windows.Forms.TextBox()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.CessTotalAmountTxt = New System.Windows.Forms.TextBox()
        Me.IgstTotalAmountTxt = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.SgstTotalAmountTxt = New System.Windows.Forms.TextBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.printDisplaycheck = New System.Windows.Forms.CheckBox()
        Me.A4_check = New System.Windows.Forms.CheckBox()
        Me.other_payment_check = New System.Windows.Forms.CheckBox()
        Me.SMScheck_box = New System.Windows.Forms.CheckBox()
        Me.save_pdf_check = New System.Windows.Forms.CheckBox()
        Me.Printcheck = New System.Windows.Forms.CheckBox()
        Me.ServiceChargeStatus_checkBox = New System.Windows.Forms.CheckBox()
        Me.netamtPanel = New System.Windows.Forms.Panel()
        Me.net_amt_label = New System.Windows.Forms.Label()
        Me.buttonsFlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.deletebtn = New System.Windows.Forms.Button()
        Me.Search_btn = New System.Windows.Forms.Button()
        Me.history_btn = New System.Windows.Forms.Button()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.Clearbtn = New System.Windows.Forms.Button()
        Me.holdbtn = New System.Windows.Forms.Button()
        Me.recallbtn = New System.Windows.Forms.Button()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.NotesBtn = New System.Windows.Forms.Button()
        Me.PaymentTypes_richText = New System.Windows.Forms.RichTextBox()
        Me.clientStatementBtn = New System.Windows.Forms.Button()
        Me.ProfitBtn = New System.Windows.Forms.Button()
        Me.profitTxt = New System.Windows.Forms.TextBox()
        Me.next_change_date_TimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.next_change_km_txt = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.odometer_reading_txt = New System.Windows.Forms.TextBox()
        Me.ButtonViewBtn = New System.Windows.Forms.Button()
        Me.warrantyBtn = New System.Windows.Forms.Button()
        Me.vehicleLabel = New System.Windows.Forms.Label()
        Me.VehicleNumber_txt = New System.Windows.Forms.TextBox()
        Me.costBtn = New System.Windows.Forms.Button()
        Me.costTxt = New System.Windows.Forms.TextBox()
        Me.priceCheckBtn = New System.Windows.Forms.Button()
        Me.stock_btn = New System.Windows.Forms.Button()
        Me.Serial_no_btn = New System.Windows.Forms.Button()
        Me.item_count = New System.Windows.Forms.TextBox()
        Me.total_item = New System.Windows.Forms.TextBox()
        Me.stock_counttxt = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.wholesale_rad = New System.Windows.Forms.RadioButton()
        Me.retail_rad = New System.Windows.Forms.RadioButton()
        Me.below_min_qty = New System.Windows.Forms.Label()
        Me.userlabel = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Editing_Label = New System.Windows.Forms.Label()
        Me.Ksa_Sample_1 = New System.Drawing.Printing.PrintDocument()
        Me.inclusiveTaxPrice_checkbox = New System.Windows.Forms.CheckBox()
        Me.hijriDateLabel = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.aditional_barcode_panel.SuspendLayout()
        Me.ProductTableLayoutPanel2.SuspendLayout()
        Me.Panel25.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel53.SuspendLayout()
        Me.Panel37.SuspendLayout()
        Me.Panel52.SuspendLayout()
        Me.Panel51.SuspendLayout()
        Me.Panel50.SuspendLayout()
        Me.Panel48.SuspendLayout()
        Me.Panel47.SuspendLayout()
        Me.Panel45.SuspendLayout()
        Me.Panel44.SuspendLayout()
        Me.Panel43.SuspendLayout()
        Me.Panel41.SuspendLayout()
        Me.Panel39.SuspendLayout()
        Me.Panel38.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel21.SuspendLayout()
        Me.Panel23.SuspendLayout()
        Me.Header_TableLayoutPanel1.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.Panel24.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SalesPanel.SuspendLayout()
        Me.NotesPanel.SuspendLayout()
        CType(Me.pricechange_panel, System.Windows.Forms.Control).SuspendLayout()
        Me.warrantyPanel.SuspendLayout()
        Me.SerialPanel.SuspendLayout()
        CType(Me.product_grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.VoucherSerachPanel.SuspendLayout()
        Me.additional_barcode_panel.SuspendLayout()
        CType(Me.itemdetailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.summary_panel.SuspendLayout()
        Me.Summary_TableLayoutPanel3.SuspendLayout()
        Me.Panel19.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel22.SuspendLayout()
        Me.netamtPanel.SuspendLayout()
        Me.buttonsFlowLayoutPanel1.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'VoucherCaptionLabel
        '
        resources.ApplyResources(Me.VoucherCaptionLabel, "VoucherCaptionLabel")
        Me.VoucherCaptionLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.VoucherCaptionLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.VoucherCaptionLabel.ForeColor = System.Drawing.Color.AliceBlue
        Me.VoucherCaptionLabel.Name = "VoucherCaptionLabel"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.aditional_barcode_panel)
        Me.Panel1.Controls.Add(Me.Header_TableLayoutPanel1)
        Me.Panel1.Name = "Panel1"
        '
        'aditional_barcode_panel
        '
        Me.aditional_barcode_panel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.aditional_barcode_panel.Controls.Add(Me.ProductTableLayoutPanel2)
        resources.ApplyResources(Me.aditional_barcode_panel, "aditional_barcode_panel")
        Me.aditional_barcode_panel.Name = "aditional_barcode_panel"
        '
        'ProductTableLayoutPanel2
        '
        resources.ApplyResources(Me.ProductTableLayoutPanel2, "ProductTableLayoutPanel2")
        Me.ProductTableLayoutPanel2.Controls.Add(Me.categcombo, 2, 1)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel25, 1, 0)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Label2, 2, 0)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel6, 7, 1)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Label31, 12, 0)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Label29, 11, 0)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Label28, 10, 0)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Label26, 9, 0)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Label25, 8, 0)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Label16, 4, 0)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Label14, 3, 0)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel53, 13, 1)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel52, 12, 1)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel51, 11, 1)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel50, 10, 1)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel48, 9, 1)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel47, 8, 1)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel45, 6, 1)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel44, 5, 1)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel43, 4, 1)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel41, 3, 1)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel39, 1, 1)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel38, 0, 1)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel8, 0, 0)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel21, 6, 0)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel23, 7, 0)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Label19, 5, 0)
        Me.ProductTableLayoutPanel2.Name = "ProductTableLayoutPanel2"
        '
        'categcombo
        '
        resources.ApplyResources(Me.categcombo, "categcombo")
        Me.categcombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.categcombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.categcombo.FormattingEnabled = True
        Me.categcombo.Name = "categcombo"
        '
        'Panel25
        '
        Me.Panel25.Controls.Add(Me.Label27)
        Me.Panel25.Controls.Add(Me.endSearchRad)
        Me.Panel25.Controls.Add(Me.contentSearchRad)
        Me.Panel25.Controls.Add(Me.startSearchRad)
        Me.Panel25.Controls.Add(Me.Label8)
        resources.ApplyResources(Me.Panel25, "Panel25")
        Me.Panel25.Name = "Panel25"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Name = "Label27"
        '
        'endSearchRad
        '
        resources.ApplyResources(Me.endSearchRad, "endSearchRad")
        Me.endSearchRad.BackColor = System.Drawing.Color.Transparent
        Me.endSearchRad.ForeColor = System.Drawing.Color.Black
        Me.endSearchRad.Name = "endSearchRad"
        Me.endSearchRad.UseVisualStyleBackColor = False
        '
        'contentSearchRad
        '
        resources.ApplyResources(Me.contentSearchRad, "contentSearchRad")
        Me.contentSearchRad.BackColor = System.Drawing.Color.Transparent
        Me.contentSearchRad.Checked = True
        Me.contentSearchRad.ForeColor = System.Drawing.Color.Black
        Me.contentSearchRad.Name = "contentSearchRad"
        Me.contentSearchRad.TabStop = True
        Me.contentSearchRad.UseVisualStyleBackColor = False
        '
        'startSearchRad
        '
        resources.ApplyResources(Me.startSearchRad, "startSearchRad")
        Me.startSearchRad.BackColor = System.Drawing.Color.Transparent
        Me.startSearchRad.ForeColor = System.Drawing.Color.Black
        Me.startSearchRad.Name = "startSearchRad"
        Me.startSearchRad.UseVisualStyleBackColor = False
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Name = "Label8"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.salesPriceTxt)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'salesPriceTxt
        '
        resources.ApplyResources(Me.salesPriceTxt, "salesPriceTxt")
        Me.salesPriceTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.salesPriceTxt.Name = "salesPriceTxt"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Name = "Label31"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Name = "Label29"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Name = "Label28"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Name = "Label26"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Name = "Label25"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Name = "Label16"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Name = "Label14"
        '
        'Panel53
        '
        Me.Panel53.Controls.Add(Me.Panel37)
        resources.ApplyResources(Me.Panel53, "Panel53")
        Me.Panel53.Name = "Panel53"
        '
        'Panel37
        '
        Me.Panel37.Controls.Add(Me.addbtn)
        resources.ApplyResources(Me.Panel37, "Panel37")
        Me.Panel37.Name = "Panel37"
        '
        'addbtn
        '
        resources.ApplyResources(Me.addbtn, "addbtn")
        Me.addbtn.Image = My.Resources.Resources.add3
        Me.addbtn.Name = "addbtn"
        Me.addbtn.UseVisualStyleBackColor = True
        '
        'Panel52
        '
        Me.Panel52.Controls.Add(Me.itmtottxt)
        resources.ApplyResources(Me.Panel52, "Panel52")
        Me.Panel52.Name = "Panel52"
        '
        'itmtottxt
        '
        Me.itmtottxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.itmtottxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.itmtottxt, "itmtottxt")
        Me.itmtottxt.Name = "itmtottxt"
        '
        'Panel51
        '
        Me.Panel51.Controls.Add(Me.tax_amt_txt)
        resources.ApplyResources(Me.Panel51, "Panel51")
        Me.Panel51.Name = "Panel51"
        '
        'tax_amt_txt
        '
        Me.tax_amt_txt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tax_amt_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.tax_amt_txt, "tax_amt_txt")
        Me.tax_amt_txt.Name = "tax_amt_txt"
        Me.tax_amt_txt.ReadOnly = True
        '
        'Panel50
        '
        Me.Panel50.Controls.Add(Me.vattxt)
        resources.ApplyResources(Me.Panel50, "Panel50")
        Me.Panel50.Name = "Panel50"
        '
        'vattxt
        '
        Me.vattxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.vattxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.vattxt, "vattxt")
        Me.vattxt.Name = "vattxt"
        Me.vattxt.ReadOnly = True
        '
        'Panel48
        '
        Me.Panel48.Controls.Add(Me.item_net_amt)
        resources.ApplyResources(Me.Panel48, "Panel48")
        Me.Panel48.Name = "Panel48"
        '
        'item_net_amt
        '
        Me.item_net_amt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.item_net_amt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.item_net_amt, "item_net_amt")
        Me.item_net_amt.Name = "item_net_amt"
        Me.item_net_amt.ReadOnly = True
        '
        'Panel47
        '
        Me.Panel47.Controls.Add(Me.discTypeCombo)
        Me.Panel47.Controls.Add(Me.item_disc_amt)
        resources.ApplyResources(Me.Panel47, "Panel47")
        Me.Panel47.Name = "Panel47"
        '
        'discTypeCombo
        '
        resources.ApplyResources(Me.discTypeCombo, "discTypeCombo")
        Me.discTypeCombo.BackColor = System.Drawing.Color.Transparent
        Me.discTypeCombo.BaseColor = System.Drawing.Color.White
        Me.discTypeCombo.BorderColor = System.Drawing.Color.Silver
        Me.discTypeCombo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.discTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.discTypeCombo.FocusedColor = System.Drawing.Color.Empty
        Me.discTypeCombo.ForeColor = System.Drawing.Color.Black
        Me.discTypeCombo.FormattingEnabled = True
        Me.discTypeCombo.Items.AddRange(New Object() {resources.GetString("discTypeCombo.Items"), resources.GetString("discTypeCombo.Items1")})
        Me.discTypeCombo.Name = "discTypeCombo"
        Me.discTypeCombo.OnHoverItemBaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.discTypeCombo.OnHoverItemForeColor = System.Drawing.Color.White
        '
        'item_disc_amt
        '
        resources.ApplyResources(Me.item_disc_amt, "item_disc_amt")
        Me.item_disc_amt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.item_disc_amt.Name = "item_disc_amt"
        '
        'Panel45
        '
        Me.Panel45.Controls.Add(Me.pricetxt)
        resources.ApplyResources(Me.Panel45, "Panel45")
        Me.Panel45.Name = "Panel45"
        '
        'pricetxt
        '
        resources.ApplyResources(Me.pricetxt, "pricetxt")
        Me.pricetxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pricetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pricetxt.Name = "pricetxt"
        '
        'Panel44
        '
        Me.Panel44.Controls.Add(Me.qtytxt)
        resources.ApplyResources(Me.Panel44, "Panel44")
        Me.Panel44.Name = "Panel44"
        '
        'qtytxt
        '
        Me.qtytxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.qtytxt, "qtytxt")
        Me.qtytxt.Name = "qtytxt"
        '
        'Panel43
        '
        Me.Panel43.Controls.Add(Me.umcombo)
        resources.ApplyResources(Me.Panel43, "Panel43")
        Me.Panel43.Name = "Panel43"
        '
        'umcombo
        '
        Me.umcombo.BackColor = System.Drawing.Color.Transparent
        Me.umcombo.BaseColor = System.Drawing.Color.White
        Me.umcombo.BorderColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.umcombo, "umcombo")
        Me.umcombo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.umcombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.umcombo.FocusedColor = System.Drawing.Color.Empty
        Me.umcombo.ForeColor = System.Drawing.Color.Black
        Me.umcombo.FormattingEnabled = True
        Me.umcombo.Name = "umcombo"
        Me.umcombo.OnHoverItemBaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.umcombo.OnHoverItemForeColor = System.Drawing.Color.White
        '
        'Panel41
        '
        Me.Panel41.Controls.Add(Me.expiry_datetPicker)
        resources.ApplyResources(Me.Panel41, "Panel41")
        Me.Panel41.Name = "Panel41"
        '
        'expiry_datetPicker
        '
        resources.ApplyResources(Me.expiry_datetPicker, "expiry_datetPicker")
        Me.expiry_datetPicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.expiry_datetPicker.Name = "expiry_datetPicker"
        '
        'Panel39
        '
        Me.Panel39.Controls.Add(Me.product_addBtn)
        Me.Panel39.Controls.Add(Me.descrtxt)
        resources.ApplyResources(Me.Panel39, "Panel39")
        Me.Panel39.Name = "Panel39"
        '
        'product_addBtn
        '
        resources.ApplyResources(Me.product_addBtn, "product_addBtn")
        Me.product_addBtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.product_addBtn.Image = My.Resources.Resources.add5
        Me.product_addBtn.Name = "product_addBtn"
        Me.product_addBtn.UseVisualStyleBackColor = False
        '
        'descrtxt
        '
        resources.ApplyResources(Me.descrtxt, "descrtxt")
        Me.descrtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.descrtxt.Name = "descrtxt"
        '
        'Panel38
        '
        Me.Panel38.Controls.Add(Me.barcode_txt)
        resources.ApplyResources(Me.Panel38, "Panel38")
        Me.Panel38.Name = "Panel38"
        '
        'barcode_txt
        '
        Me.barcode_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.barcode_txt, "barcode_txt")
        Me.barcode_txt.Name = "barcode_txt"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.autoBarcodeCheck)
        Me.Panel8.Controls.Add(Me.Label7)
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.Name = "Panel8"
        '
        'autoBarcodeCheck
        '
        resources.ApplyResources(Me.autoBarcodeCheck, "autoBarcodeCheck")
        Me.autoBarcodeCheck.Name = "autoBarcodeCheck"
        Me.autoBarcodeCheck.UseVisualStyleBackColor = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Name = "Label7"
        '
        'Panel21
        '
        Me.Panel21.Controls.Add(Me.pricelabel)
        resources.ApplyResources(Me.Panel21, "Panel21")
        Me.Panel21.Name = "Panel21"
        '
        'pricelabel
        '
        resources.ApplyResources(Me.pricelabel, "pricelabel")
        Me.pricelabel.ForeColor = System.Drawing.Color.Black
        Me.pricelabel.Name = "pricelabel"
        '
        'Panel23
        '
        Me.Panel23.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.Panel23, "Panel23")
        Me.Panel23.Name = "Panel23"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Name = "Label19"
        '
        'Header_TableLayoutPanel1
        '
        resources.ApplyResources(Me.Header_TableLayoutPanel1, "Header_TableLayoutPanel1")
        Me.Header_TableLayoutPanel1.Controls.Add(Me.Panel17, 5, 0)
        Me.Header_TableLayoutPanel1.Controls.Add(Me.Panel24, 6, 0)
        Me.Header_TableLayoutPanel1.Controls.Add(Me.Panel10, 7, 0)
        Me.Header_TableLayoutPanel1.Controls.Add(Me.Panel5, 2, 0)
        Me.Header_TableLayoutPanel1.Controls.Add(Me.Panel20, 1, 0)
        Me.Header_TableLayoutPanel1.Controls.Add(Me.Panel12, 4, 0)
        Me.Header_TableLayoutPanel1.Controls.Add(Me.Panel11, 8, 0)
        Me.Header_TableLayoutPanel1.Controls.Add(Me.Panel3, 3, 0)
        Me.Header_TableLayoutPanel1.Controls.Add(Me.Panel4, 0, 0)
        Me.Header_TableLayoutPanel1.Name = "Header_TableLayoutPanel1"
        '
        'Panel17
        '
        Me.Panel17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel17.Controls.Add(Me.Label13)
        Me.Panel17.Controls.Add(Me.PaymentTermsCombo)
        resources.ApplyResources(Me.Panel17, "Panel17")
        Me.Panel17.Name = "Panel17"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Name = "Label13"
        '
        'PaymentTermsCombo
        '
        resources.ApplyResources(Me.PaymentTermsCombo, "PaymentTermsCombo")
        Me.PaymentTermsCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.PaymentTermsCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.PaymentTermsCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PaymentTermsCombo.FormattingEnabled = True
        Me.PaymentTermsCombo.Name = "PaymentTermsCombo"
        '
        'Panel24
        '
        Me.Panel24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel24.Controls.Add(Me.orderDatePicker)
        Me.Panel24.Controls.Add(Me.order_date_label)
        resources.ApplyResources(Me.Panel24, "Panel24")
        Me.Panel24.Name = "Panel24"
        '
        'orderDatePicker
        '
        resources.ApplyResources(Me.orderDatePicker, "orderDatePicker")
        Me.orderDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.orderDatePicker.Name = "orderDatePicker"
        Me.orderDatePicker.ShowCheckBox = True
        '
        'order_date_label
        '
        resources.ApplyResources(Me.order_date_label, "order_date_label")
        Me.order_date_label.ForeColor = System.Drawing.Color.Black
        Me.order_date_label.Name = "order_date_label"
        '
        'Panel10
        '
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel10.Controls.Add(Me.returnVoucherFindBtn)
        Me.Panel10.Controls.Add(Me.origin_invoice_no)
        Me.Panel10.Controls.Add(Me.returnvoucher_label)
        resources.ApplyResources(Me.Panel10, "Panel10")
        Me.Panel10.Name = "Panel10"
        '
        'returnVoucherFindBtn
        '
        resources.ApplyResources(Me.returnVoucherFindBtn, "returnVoucherFindBtn")
        Me.returnVoucherFindBtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.returnVoucherFindBtn.Image = My.Resources.Resources.search
        Me.returnVoucherFindBtn.Name = "returnVoucherFindBtn"
        Me.returnVoucherFindBtn.UseVisualStyleBackColor = False
        '
        'origin_invoice_no
        '
        resources.ApplyResources(Me.origin_invoice_no, "origin_invoice_no")
        Me.origin_invoice_no.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.origin_invoice_no.Name = "origin_invoice_no"
        '
        'returnvoucher_label
        '
        resources.ApplyResources(Me.returnvoucher_label, "returnvoucher_label")
        Me.returnvoucher_label.ForeColor = System.Drawing.Color.Black
        Me.returnvoucher_label.Name = "returnvoucher_label"
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.ClientDetails)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'ClientDetails
        '
        Me.ClientDetails.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ClientDetails, "ClientDetails")
        Me.ClientDetails.Name = "ClientDetails"
        Me.ClientDetails.ReadOnly = True
        '
        'Panel20
        '
        Me.Panel20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel20.Controls.Add(Me.clientIdTxt)
        Me.Panel20.Controls.Add(Me.client_combobox)
        Me.Panel20.Controls.Add(Me.walk_in_client_radio_button)
        Me.Panel20.Controls.Add(Me.client_balance_txt)
        Me.Panel20.Controls.Add(Me.client_ledger_radio_button)
        Me.Panel20.Controls.Add(Me.clientSearchbtn)
        Me.Panel20.Controls.Add(Me.new_customer_btn)
        resources.ApplyResources(Me.Panel20, "Panel20")
        Me.Panel20.Name = "Panel20"
        '
        'clientIdTxt
        '
        resources.ApplyResources(Me.clientIdTxt, "clientIdTxt")
        Me.clientIdTxt.Name = "clientIdTxt"
        '
        'client_combobox
        '
        resources.ApplyResources(Me.client_combobox, "client_combobox")
        Me.client_combobox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.client_combobox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.client_combobox.DropDownWidth = 300
        Me.client_combobox.FormattingEnabled = True
        Me.client_combobox.Name = "client_combobox"
        '
        'walk_in_client_radio_button
        '
        resources.ApplyResources(Me.walk_in_client_radio_button, "walk_in_client_radio_button")
        Me.walk_in_client_radio_button.BackColor = System.Drawing.Color.Transparent
        Me.walk_in_client_radio_button.ForeColor = System.Drawing.Color.Black
        Me.walk_in_client_radio_button.Name = "walk_in_client_radio_button"
        Me.walk_in_client_radio_button.UseVisualStyleBackColor = False
        '
        'client_balance_txt
        '
        resources.ApplyResources(Me.client_balance_txt, "client_balance_txt")
        Me.client_balance_txt.Name = "client_balance_txt"
        '
        'client_ledger_radio_button
        '
        resources.ApplyResources(Me.client_ledger_radio_button, "client_ledger_radio_button")
        Me.client_ledger_radio_button.BackColor = System.Drawing.Color.Transparent
        Me.client_ledger_radio_button.Checked = True
        Me.client_ledger_radio_button.ForeColor = System.Drawing.Color.Black
        Me.client_ledger_radio_button.Name = "client_ledger_radio_button"
        Me.client_ledger_radio_button.TabStop = True
        Me.client_ledger_radio_button.UseVisualStyleBackColor = False
        '
        'clientSearchbtn
        '
        resources.ApplyResources(Me.clientSearchbtn, "clientSearchbtn")
        Me.clientSearchbtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.clientSearchbtn.Image = My.Resources.Resources.search
        Me.clientSearchbtn.Name = "clientSearchbtn"
        Me.clientSearchbtn.UseVisualStyleBackColor = False
        '
        'new_customer_btn
        '
        resources.ApplyResources(Me.new_customer_btn, "new_customer_btn")
        Me.new_customer_btn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.new_customer_btn.Image = My.Resources.Resources.add5
        Me.new_customer_btn.Name = "new_customer_btn"
        Me.new_customer_btn.UseVisualStyleBackColor = False
        '
        'Panel12
        '
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel12.Controls.Add(Me.Label5)
        Me.Panel12.Controls.Add(Me.refernotxt)
        resources.ApplyResources(Me.Panel12, "Panel12")
        Me.Panel12.Name = "Panel12"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'refernotxt
        '
        resources.ApplyResources(Me.refernotxt, "refernotxt")
        Me.refernotxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.refernotxt.Name = "refernotxt"
        '
        'Panel11
        '
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel11.Controls.Add(Me.entrydate)
        Me.Panel11.Controls.Add(Me.Label4)
        Me.Panel11.Controls.Add(Me.Label35)
        Me.Panel11.Controls.Add(Me.entryTime)
        resources.ApplyResources(Me.Panel11, "Panel11")
        Me.Panel11.Name = "Panel11"
        '
        'entrydate
        '
        resources.ApplyResources(Me.entrydate, "entrydate")
        Me.entrydate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.entrydate.Name = "entrydate"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Name = "Label35"
        '
        'entryTime
        '
        resources.ApplyResources(Me.entryTime, "entryTime")
        Me.entryTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.entryTime.Name = "entryTime"
        Me.entryTime.ShowUpDown = True
        Me.entryTime.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.orderfetchBtn)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.order_no_txt)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'orderfetchBtn
        '
        resources.ApplyResources(Me.orderfetchBtn, "orderfetchBtn")
        Me.orderfetchBtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.orderfetchBtn.Image = My.Resources.Resources.search
        Me.orderfetchBtn.Name = "orderfetchBtn"
        Me.orderfetchBtn.UseVisualStyleBackColor = False
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Name = "Label9"
        '
        'order_no_txt
        '
        Me.order_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.order_no_txt, "order_no_txt")
        Me.order_no_txt.Name = "order_no_txt"
        Me.order_no_txt.ReadOnly = True
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.invoicenotxt)
        Me.Panel4.Controls.Add(Me.edit)
        Me.Panel4.Controls.Add(Me.backbtn)
        Me.Panel4.Controls.Add(Me.forwardbtn)
        Me.Panel4.Controls.Add(Me.voucher_label)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'invoicenotxt
        '
        resources.ApplyResources(Me.invoicenotxt, "invoicenotxt")
        Me.invoicenotxt.ForeColor = System.Drawing.Color.Black
        Me.invoicenotxt.Name = "invoicenotxt"
        '
        'edit
        '
        resources.ApplyResources(Me.edit, "edit")
        Me.edit.BackColor = System.Drawing.Color.Transparent
        Me.edit.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.edit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.edit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.edit.Image = My.Resources.Resources.search_icon__1_
        Me.edit.Name = "edit"
        Me.edit.UseVisualStyleBackColor = False
        '
        'backbtn
        '
        resources.ApplyResources(Me.backbtn, "backbtn")
        Me.backbtn.BackColor = System.Drawing.Color.Transparent
        Me.backbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.backbtn.Image = My.Resources.Resources.left_arrow
        Me.backbtn.Name = "backbtn"
        Me.backbtn.UseVisualStyleBackColor = False
        '
        'forwardbtn
        '
        resources.ApplyResources(Me.forwardbtn, "forwardbtn")
        Me.forwardbtn.BackColor = System.Drawing.Color.Transparent
        Me.forwardbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.forwardbtn.Image = My.Resources.Resources.right_arrow
        Me.forwardbtn.Name = "forwardbtn"
        Me.forwardbtn.UseVisualStyleBackColor = False
        '
        'voucher_label
        '
        resources.ApplyResources(Me.voucher_label, "voucher_label")
        Me.voucher_label.ForeColor = System.Drawing.Color.Black
        Me.voucher_label.Name = "voucher_label"
        '
        'SalesPanel
        '
        resources.ApplyResources(Me.SalesPanel, "SalesPanel")
        Me.SalesPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SalesPanel.Controls.Add(Me.NotesPanel)
        Me.SalesPanel.Controls.Add(Me.pricechange_panel)
        Me.SalesPanel.Controls.Add(Me.warrantyPanel)
        Me.SalesPanel.Controls.Add(Me.SerialPanel)
        Me.SalesPanel.Controls.Add(Me.product_grid)
        Me.SalesPanel.Controls.Add(Me.VoucherSerachPanel)
        Me.SalesPanel.Controls.Add(Me.additional_barcode_panel)
        Me.SalesPanel.Controls.Add(Me.itemdetailGrid)
        Me.SalesPanel.Controls.Add(Me.Panel2)
        Me.SalesPanel.Controls.Add(Me.DataGridView1)
        Me.SalesPanel.Name = "SalesPanel"
        '
        'NotesPanel
        '
        Me.NotesPanel.Controls.Add(Me.NotesLabl)
        Me.NotesPanel.Controls.Add(Me.Notescancelbtn)
        Me.NotesPanel.Controls.Add(Me.NotesOkbtn)
        Me.NotesPanel.Controls.Add(Me.notes_richtext)
        resources.ApplyResources(Me.NotesPanel, "NotesPanel")
        Me.NotesPanel.Name = "NotesPanel"
        '
        'NotesLabl
        '
        resources.ApplyResources(Me.NotesLabl, "NotesLabl")
        Me.NotesLabl.Name = "NotesLabl"
        '
        'Notescancelbtn
        '
        resources.ApplyResources(Me.Notescancelbtn, "Notescancelbtn")
        Me.Notescancelbtn.AnimationHoverSpeed = 0.07!
        Me.Notescancelbtn.AnimationSpeed = 0.03!
        Me.Notescancelbtn.BackColor = System.Drawing.Color.Transparent
        Me.Notescancelbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Notescancelbtn.BorderColor = System.Drawing.Color.Black
        Me.Notescancelbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Notescancelbtn.FocusedColor = System.Drawing.Color.Empty
        Me.Notescancelbtn.ForeColor = System.Drawing.Color.White
        Me.Notescancelbtn.Image = Nothing
        Me.Notescancelbtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.Notescancelbtn.Name = "Notescancelbtn"
        Me.Notescancelbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Notescancelbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.Notescancelbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.Notescancelbtn.OnHoverImage = Nothing
        Me.Notescancelbtn.OnPressedColor = System.Drawing.Color.Black
        Me.Notescancelbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NotesOkbtn
        '
        resources.ApplyResources(Me.NotesOkbtn, "NotesOkbtn")
        Me.NotesOkbtn.AnimationHoverSpeed = 0.07!
        Me.NotesOkbtn.AnimationSpeed = 0.03!
        Me.NotesOkbtn.BackColor = System.Drawing.Color.Transparent
        Me.NotesOkbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.NotesOkbtn.BorderColor = System.Drawing.Color.Black
        Me.NotesOkbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.NotesOkbtn.FocusedColor = System.Drawing.Color.Empty
        Me.NotesOkbtn.ForeColor = System.Drawing.Color.White
        Me.NotesOkbtn.Image = Nothing
        Me.NotesOkbtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.NotesOkbtn.Name = "NotesOkbtn"
        Me.NotesOkbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.NotesOkbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.NotesOkbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.NotesOkbtn.OnHoverImage = Nothing
        Me.NotesOkbtn.OnPressedColor = System.Drawing.Color.Black
        Me.NotesOkbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'notes_richtext
        '
        Me.notes_richtext.BackColor = System.Drawing.Color.LightCyan
        resources.ApplyResources(Me.notes_richtext, "notes_richtext")
        Me.notes_richtext.Name = "notes_richtext"
        '
        'pricechange_panel
        '
        Me.pricechange_panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.pricechange_panel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        CType(Me.pricechange_panel, System.Windows.Forms.Control).Controls.Add(Me.cancelBtn_inclusivePanel)
        CType(Me.pricechange_panel, System.Windows.Forms.Control).Controls.Add(Me.incl_price_ok_btn)
        CType(Me.pricechange_panel, System.Windows.Forms.Control).Controls.Add(Me.inclusive_price_txt)
        Me.pricechange_panel.LineColor = System.Drawing.Color.IndianRed
        Me.pricechange_panel.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.pricechange_panel.LineTop = 3
        resources.ApplyResources(Me.pricechange_panel, "pricechange_panel")
        CType(Me.pricechange_panel, System.Windows.Forms.Control).Name = "pricechange_panel"
        '
        'cancelBtn_inclusivePanel
        '
        resources.ApplyResources(Me.cancelBtn_inclusivePanel, "cancelBtn_inclusivePanel")
        Me.cancelBtn_inclusivePanel.AnimationHoverSpeed = 0.07!
        Me.cancelBtn_inclusivePanel.AnimationSpeed = 0.03!
        Me.cancelBtn_inclusivePanel.BackColor = System.Drawing.Color.Transparent
        Me.cancelBtn_inclusivePanel.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cancelBtn_inclusivePanel.BorderColor = System.Drawing.Color.Black
        Me.cancelBtn_inclusivePanel.DialogResult = System.Windows.Forms.DialogResult.None
        Me.cancelBtn_inclusivePanel.FocusedColor = System.Drawing.Color.Empty
        Me.cancelBtn_inclusivePanel.ForeColor = System.Drawing.Color.White
        Me.cancelBtn_inclusivePanel.Image = Nothing
        Me.cancelBtn_inclusivePanel.ImageSize = New System.Drawing.Size(20, 20)
        Me.cancelBtn_inclusivePanel.Name = "cancelBtn_inclusivePanel"
        Me.cancelBtn_inclusivePanel.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cancelBtn_inclusivePanel.OnHoverBorderColor = System.Drawing.Color.Black
        Me.cancelBtn_inclusivePanel.OnHoverForeColor = System.Drawing.Color.White
        Me.cancelBtn_inclusivePanel.OnHoverImage = Nothing
        Me.cancelBtn_inclusivePanel.OnPressedColor = System.Drawing.Color.Black
        Me.cancelBtn_inclusivePanel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'incl_price_ok_btn
        '
        resources.ApplyResources(Me.incl_price_ok_btn, "incl_price_ok_btn")
        Me.incl_price_ok_btn.AnimationHoverSpeed = 0.07!
        Me.incl_price_ok_btn.AnimationSpeed = 0.03!
        Me.incl_price_ok_btn.BackColor = System.Drawing.Color.Transparent
        Me.incl_price_ok_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.incl_price_ok_btn.BorderColor = System.Drawing.Color.Black
        Me.incl_price_ok_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.incl_price_ok_btn.FocusedColor = System.Drawing.Color.Empty
        Me.incl_price_ok_btn.ForeColor = System.Drawing.Color.White
        Me.incl_price_ok_btn.Image = Nothing
        Me.incl_price_ok_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.incl_price_ok_btn.Name = "incl_price_ok_btn"
        Me.incl_price_ok_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.incl_price_ok_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.incl_price_ok_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.incl_price_ok_btn.OnHoverImage = Nothing
        Me.incl_price_ok_btn.OnPressedColor = System.Drawing.Color.Black
        Me.incl_price_ok_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'inclusive_price_txt
        '
        Me.inclusive_price_txt.BackColor = System.Drawing.Color.Transparent
        Me.inclusive_price_txt.BaseColor = System.Drawing.Color.White
        Me.inclusive_price_txt.BorderColor = System.Drawing.Color.Silver
        Me.inclusive_price_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.inclusive_price_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.inclusive_price_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.inclusive_price_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.inclusive_price_txt, "inclusive_price_txt")
        Me.inclusive_price_txt.Name = "inclusive_price_txt"
        Me.inclusive_price_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.inclusive_price_txt.SelectedText = ""
        '
        'warrantyPanel
        '
        Me.warrantyPanel.Controls.Add(Me.warrantyCanelBtn)
        Me.warrantyPanel.Controls.Add(Me.warrantyOkBtn)
        Me.warrantyPanel.Controls.Add(Me.Label15)
        Me.warrantyPanel.Controls.Add(Me.warrantyDatePicker)
        resources.ApplyResources(Me.warrantyPanel, "warrantyPanel")
        Me.warrantyPanel.Name = "warrantyPanel"
        '
        'warrantyCanelBtn
        '
        resources.ApplyResources(Me.warrantyCanelBtn, "warrantyCanelBtn")
        Me.warrantyCanelBtn.AnimationHoverSpeed = 0.07!
        Me.warrantyCanelBtn.AnimationSpeed = 0.03!
        Me.warrantyCanelBtn.BackColor = System.Drawing.Color.Transparent
        Me.warrantyCanelBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.warrantyCanelBtn.BorderColor = System.Drawing.Color.Black
        Me.warrantyCanelBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.warrantyCanelBtn.FocusedColor = System.Drawing.Color.Empty
        Me.warrantyCanelBtn.ForeColor = System.Drawing.Color.White
        Me.warrantyCanelBtn.Image = Nothing
        Me.warrantyCanelBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.warrantyCanelBtn.Name = "warrantyCanelBtn"
        Me.warrantyCanelBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.warrantyCanelBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.warrantyCanelBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.warrantyCanelBtn.OnHoverImage = Nothing
        Me.warrantyCanelBtn.OnPressedColor = System.Drawing.Color.Black
        Me.warrantyCanelBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'warrantyOkBtn
        '
        resources.ApplyResources(Me.warrantyOkBtn, "warrantyOkBtn")
        Me.warrantyOkBtn.AnimationHoverSpeed = 0.07!
        Me.warrantyOkBtn.AnimationSpeed = 0.03!
        Me.warrantyOkBtn.BackColor = System.Drawing.Color.Transparent
        Me.warrantyOkBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.warrantyOkBtn.BorderColor = System.Drawing.Color.Black
        Me.warrantyOkBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.warrantyOkBtn.FocusedColor = System.Drawing.Color.Empty
        Me.warrantyOkBtn.ForeColor = System.Drawing.Color.White
        Me.warrantyOkBtn.Image = Nothing
        Me.warrantyOkBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.warrantyOkBtn.Name = "warrantyOkBtn"
        Me.warrantyOkBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.warrantyOkBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.warrantyOkBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.warrantyOkBtn.OnHoverImage = Nothing
        Me.warrantyOkBtn.OnPressedColor = System.Drawing.Color.Black
        Me.warrantyOkBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'warrantyDatePicker
        '
        resources.ApplyResources(Me.warrantyDatePicker, "warrantyDatePicker")
        Me.warrantyDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.warrantyDatePicker.Name = "warrantyDatePicker"
        '
        'SerialPanel
        '
        Me.SerialPanel.Controls.Add(Me.Label21)
        Me.SerialPanel.Controls.Add(Me.serialNumbercancelbtn)
        Me.SerialPanel.Controls.Add(Me.serialNumberOkbtn)
        Me.SerialPanel.Controls.Add(Me.serialNumbersRichtext)
        resources.ApplyResources(Me.SerialPanel, "SerialPanel")
        Me.SerialPanel.Name = "SerialPanel"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'serialNumbercancelbtn
        '
        resources.ApplyResources(Me.serialNumbercancelbtn, "serialNumbercancelbtn")
        Me.serialNumbercancelbtn.AnimationHoverSpeed = 0.07!
        Me.serialNumbercancelbtn.AnimationSpeed = 0.03!
        Me.serialNumbercancelbtn.BackColor = System.Drawing.Color.Transparent
        Me.serialNumbercancelbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.serialNumbercancelbtn.BorderColor = System.Drawing.Color.Black
        Me.serialNumbercancelbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.serialNumbercancelbtn.FocusedColor = System.Drawing.Color.Empty
        Me.serialNumbercancelbtn.ForeColor = System.Drawing.Color.White
        Me.serialNumbercancelbtn.Image = Nothing
        Me.serialNumbercancelbtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.serialNumbercancelbtn.Name = "serialNumbercancelbtn"
        Me.serialNumbercancelbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.serialNumbercancelbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.serialNumbercancelbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.serialNumbercancelbtn.OnHoverImage = Nothing
        Me.serialNumbercancelbtn.OnPressedColor = System.Drawing.Color.Black
        Me.serialNumbercancelbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'serialNumberOkbtn
        '
        resources.ApplyResources(Me.serialNumberOkbtn, "serialNumberOkbtn")
        Me.serialNumberOkbtn.AnimationHoverSpeed = 0.07!
        Me.serialNumberOkbtn.AnimationSpeed = 0.03!
        Me.serialNumberOkbtn.BackColor = System.Drawing.Color.Transparent
        Me.serialNumberOkbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.serialNumberOkbtn.BorderColor = System.Drawing.Color.Black
        Me.serialNumberOkbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.serialNumberOkbtn.FocusedColor = System.Drawing.Color.Empty
        Me.serialNumberOkbtn.ForeColor = System.Drawing.Color.White
        Me.serialNumberOkbtn.Image = Nothing
        Me.serialNumberOkbtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.serialNumberOkbtn.Name = "serialNumberOkbtn"
        Me.serialNumberOkbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.serialNumberOkbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.serialNumberOkbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.serialNumberOkbtn.OnHoverImage = Nothing
        Me.serialNumberOkbtn.OnPressedColor = System.Drawing.Color.Black
        Me.serialNumberOkbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'serialNumbersRichtext
        '
        Me.serialNumbersRichtext.BackColor = System.Drawing.Color.LightCyan
        resources.ApplyResources(Me.serialNumbersRichtext, "serialNumbersRichtext")
        Me.serialNumbersRichtext.Name = "serialNumbersRichtext"
        '
        'product_grid
        '
        Me.product_grid.AllowUserToAddRows = False
        Me.product_grid.AllowUserToDeleteRows = False
        Me.product_grid.AllowUserToResizeColumns = False
        Me.product_grid.AllowUserToResizeRows = False
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.White
        Me.product_grid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.product_grid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.product_grid.BackgroundColor = System.Drawing.Color.White
        Me.product_grid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.product_grid.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.product_grid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.product_grid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.product_grid, "product_grid")
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.product_grid.DefaultCellStyle = DataGridViewCellStyle1
        Me.product_grid.EnableHeadersVisualStyles = False
        Me.product_grid.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.product_grid.Name = "product_grid"
        Me.product_grid.ReadOnly = True
        Me.product_grid.RowHeadersVisible = False
        Me.product_grid.RowTemplate.Height = 35
        Me.product_grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.product_grid.Theme = Guna.UI.WinForms.GunaDataGridViewPresetThemes.Guna
        Me.product_grid.ThemeStyle.AlternatingRowsStyle.BackColor = System.Drawing.Color.White
        Me.product_grid.ThemeStyle.AlternatingRowsStyle.Font = Nothing
        Me.product_grid.ThemeStyle.AlternatingRowsStyle.ForeColor = System.Drawing.Color.Empty
        Me.product_grid.ThemeStyle.AlternatingRowsStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.product_grid.ThemeStyle.AlternatingRowsStyle.SelectionForeColor = System.Drawing.Color.Empty
        Me.product_grid.ThemeStyle.BackColor = System.Drawing.Color.White
        Me.product_grid.ThemeStyle.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.product_grid.ThemeStyle.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.product_grid.ThemeStyle.HeaderStyle.BorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.product_grid.ThemeStyle.HeaderStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.product_grid.ThemeStyle.HeaderStyle.ForeColor = System.Drawing.Color.White
        Me.product_grid.ThemeStyle.HeaderStyle.HeaightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        Me.product_grid.ThemeStyle.HeaderStyle.Height = 30
        Me.product_grid.ThemeStyle.ReadOnly = True
        Me.product_grid.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.product_grid.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.product_grid.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.product_grid.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.product_grid.ThemeStyle.RowsStyle.Height = 35
        Me.product_grid.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.product_grid.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        '
        'VoucherSerachPanel
        '
        Me.VoucherSerachPanel.BackColor = System.Drawing.Color.Transparent
        Me.VoucherSerachPanel.Controls.Add(Me.invalid_number_labl)
        Me.VoucherSerachPanel.Controls.Add(Me.Okbtnpanel)
        Me.VoucherSerachPanel.Controls.Add(Me.Exitpanel)
        Me.VoucherSerachPanel.Controls.Add(Me.Label18)
        Me.VoucherSerachPanel.Controls.Add(Me.Edittxt)
        resources.ApplyResources(Me.VoucherSerachPanel, "VoucherSerachPanel")
        Me.VoucherSerachPanel.Name = "VoucherSerachPanel"
        '
        'invalid_number_labl
        '
        resources.ApplyResources(Me.invalid_number_labl, "invalid_number_labl")
        Me.invalid_number_labl.ForeColor = System.Drawing.Color.Maroon
        Me.invalid_number_labl.Name = "invalid_number_labl"
        '
        'Okbtnpanel
        '
        Me.Okbtnpanel.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.Okbtnpanel, "Okbtnpanel")
        Me.Okbtnpanel.Image = My.Resources.Resources.search_icon__1_
        Me.Okbtnpanel.Name = "Okbtnpanel"
        Me.Okbtnpanel.UseVisualStyleBackColor = False
        '
        'Exitpanel
        '
        Me.Exitpanel.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.Exitpanel, "Exitpanel")
        Me.Exitpanel.Image = My.Resources.Resources.Users_Exit_icon
        Me.Exitpanel.Name = "Exitpanel"
        Me.Exitpanel.UseVisualStyleBackColor = False
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Edittxt
        '
        resources.ApplyResources(Me.Edittxt, "Edittxt")
        Me.Edittxt.Name = "Edittxt"
        '
        'additional_barcode_panel
        '
        Me.additional_barcode_panel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.additional_barcode_panel.Controls.Add(Me.non_barcode_incl_price_check)
        Me.additional_barcode_panel.Controls.Add(Me.additionalBarcodePanelExit)
        Me.additional_barcode_panel.Controls.Add(Me.Label1)
        Me.additional_barcode_panel.Controls.Add(Me.Label3)
        Me.additional_barcode_panel.Controls.Add(Me.price_non_barcode_txt)
        Me.additional_barcode_panel.Controls.Add(Me.qty_non_borcode_txt)
        resources.ApplyResources(Me.additional_barcode_panel, "additional_barcode_panel")
        Me.additional_barcode_panel.Name = "additional_barcode_panel"
        '
        'non_barcode_incl_price_check
        '
        resources.ApplyResources(Me.non_barcode_incl_price_check, "non_barcode_incl_price_check")
        Me.non_barcode_incl_price_check.Name = "non_barcode_incl_price_check"
        Me.non_barcode_incl_price_check.UseVisualStyleBackColor = True
        '
        'additionalBarcodePanelExit
        '
        resources.ApplyResources(Me.additionalBarcodePanelExit, "additionalBarcodePanelExit")
        Me.additionalBarcodePanelExit.Name = "additionalBarcodePanelExit"
        Me.additionalBarcodePanelExit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'price_non_barcode_txt
        '
        resources.ApplyResources(Me.price_non_barcode_txt, "price_non_barcode_txt")
        Me.price_non_barcode_txt.Name = "price_non_barcode_txt"
        '
        'qty_non_borcode_txt
        '
        resources.ApplyResources(Me.qty_non_borcode_txt, "qty_non_borcode_txt")
        Me.qty_non_borcode_txt.Name = "qty_non_borcode_txt"
        '
        'itemdetailGrid
        '
        Me.itemdetailGrid.AllowUserToAddRows = False
        Me.itemdetailGrid.AllowUserToResizeColumns = False
        Me.itemdetailGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.White
        Me.itemdetailGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.itemdetailGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.itemdetailGrid.BackgroundColor = System.Drawing.Color.White
        Me.itemdetailGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.itemdetailGrid.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.itemdetailGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.itemdetailGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(Me.itemdetailGrid, "itemdetailGrid")
        Me.itemdetailGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.itemdetailGrid.DefaultCellStyle = DataGridViewCellStyle13
        Me.itemdetailGrid.EnableHeadersVisualStyles = False
        Me.itemdetailGrid.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.itemdetailGrid.Name = "itemdetailGrid"
        Me.itemdetailGrid.ReadOnly = True
        Me.itemdetailGrid.RowHeadersVisible = False
        Me.itemdetailGrid.RowTemplate.Height = 30
        Me.itemdetailGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.itemdetailGrid.Theme = Guna.UI.WinForms.GunaDataGridViewPresetThemes.Guna
        Me.itemdetailGrid.ThemeStyle.AlternatingRowsStyle.BackColor = System.Drawing.Color.White
        Me.itemdetailGrid.ThemeStyle.AlternatingRowsStyle.Font = Nothing
        Me.itemdetailGrid.ThemeStyle.AlternatingRowsStyle.ForeColor = System.Drawing.Color.Empty
        Me.itemdetailGrid.ThemeStyle.AlternatingRowsStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.itemdetailGrid.ThemeStyle.AlternatingRowsStyle.SelectionForeColor = System.Drawing.Color.Empty
        Me.itemdetailGrid.ThemeStyle.BackColor = System.Drawing.Color.White
        Me.itemdetailGrid.ThemeStyle.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.itemdetailGrid.ThemeStyle.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.itemdetailGrid.ThemeStyle.HeaderStyle.BorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.itemdetailGrid.ThemeStyle.HeaderStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.itemdetailGrid.ThemeStyle.HeaderStyle.ForeColor = System.Drawing.Color.White
        Me.itemdetailGrid.ThemeStyle.HeaderStyle.HeaightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.itemdetailGrid.ThemeStyle.HeaderStyle.Height = 30
        Me.itemdetailGrid.ThemeStyle.ReadOnly = True
        Me.itemdetailGrid.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.itemdetailGrid.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.itemdetailGrid.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.itemdetailGrid.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.itemdetailGrid.ThemeStyle.RowsStyle.Height = 30
        Me.itemdetailGrid.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.itemdetailGrid.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.DataGridView3)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'DataGridView3
        '
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.AllowUserToDeleteRows = False
        Me.DataGridView3.AllowUserToResizeColumns = False
        Me.DataGridView3.AllowUserToResizeRows = False
        Me.DataGridView3.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView3.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.brcode, Me.Btch_no, Me.Expirydate, Me.Stock1})
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView3.DefaultCellStyle = DataGridViewCellStyle16
        resources.ApplyResources(Me.DataGridView3, "DataGridView3")
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.ReadOnly = True
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView3.RowHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridView3.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'brcode
        '
        resources.ApplyResources(Me.brcode, "brcode")
        Me.brcode.Name = "brcode"
        Me.brcode.ReadOnly = True
        '
        'Btch_no
        '
        Me.Btch_no.FillWeight = 84.72262!
        resources.ApplyResources(Me.Btch_no, "Btch_no")
        Me.Btch_no.Name = "Btch_no"
        Me.Btch_no.ReadOnly = True
        '
        'Expirydate
        '
        Me.Expirydate.FillWeight = 123.9068!
        resources.ApplyResources(Me.Expirydate, "Expirydate")
        Me.Expirydate.Name = "Expirydate"
        Me.Expirydate.ReadOnly = True
        '
        'Stock1
        '
        Me.Stock1.FillWeight = 91.37056!
        resources.ApplyResources(Me.Stock1, "Stock1")
        Me.Stock1.Name = "Stock1"
        Me.Stock1.ReadOnly = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.Azure
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.Black
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.CornflowerBlue
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle19
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Barcode, Me.Description, Me.Expiry_Date, Me.Batch_No, Me.sizeCombo, Me.colorCombo, Me.Unit, Me.Qty, Me.Price, Me.disctype, Me.Discount, Me.Amount, Me.vat_cgst_rate, Me.vat_cgst_amount, Me.sgst_rate, Me.sgstAmt, Me.igstrate, Me.IgstAmt, Me.cessRate, Me.cessAmt, Me.Item_total, Me.itemId, Me.warehouse, Me.product_name2, Me.sl, Me.del_btn, Me.salesPrice, Me.productId})
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.DataGridView1.GridColor = System.Drawing.Color.LightSteelBlue
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        '
        'Barcode
        '
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Barcode.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.Barcode, "Barcode")
        Me.Barcode.Name = "Barcode"
        '
        'Description
        '
        Me.Description.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Description.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.Description, "Description")
        Me.Description.Name = "Description"
        Me.Description.ReadOnly = True
        '
        'Expiry_Date
        '
        resources.ApplyResources(Me.Expiry_Date, "Expiry_Date")
        Me.Expiry_Date.Name = "Expiry_Date"
        Me.Expiry_Date.ReadOnly = True
        Me.Expiry_Date.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Batch_No
        '
        resources.ApplyResources(Me.Batch_No, "Batch_No")
        Me.Batch_No.Name = "Batch_No"
        Me.Batch_No.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Batch_No.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'sizeCombo
        '
        resources.ApplyResources(Me.sizeCombo, "sizeCombo")
        Me.sizeCombo.Name = "sizeCombo"
        '
        'colorCombo
        '
        resources.ApplyResources(Me.colorCombo, "colorCombo")
        Me.colorCombo.Name = "colorCombo"
        '
        'Unit
        '
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Unit.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.Unit, "Unit")
        Me.Unit.Name = "Unit"
        Me.Unit.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Qty
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Qty.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.Qty, "Qty")
        Me.Qty.MaxInputLength = 10
        Me.Qty.Name = "Qty"
        Me.Qty.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Price
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Price.DefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.Price, "Price")
        Me.Price.MaxInputLength = 10
        Me.Price.Name = "Price"
        Me.Price.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'disctype
        '
        Me.disctype.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        resources.ApplyResources(Me.disctype, "disctype")
        Me.disctype.Name = "disctype"
        Me.disctype.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Discount
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Discount.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.Discount, "Discount")
        Me.Discount.MaxInputLength = 9
        Me.Discount.Name = "Discount"
        Me.Discount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Amount
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Amount.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.Amount, "Amount")
        Me.Amount.Name = "Amount"
        Me.Amount.ReadOnly = True
        Me.Amount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'vat_cgst_rate
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vat_cgst_rate.DefaultCellStyle = DataGridViewCellStyle14
        resources.ApplyResources(Me.vat_cgst_rate, "vat_cgst_rate")
        Me.vat_cgst_rate.Name = "vat_cgst_rate"
        Me.vat_cgst_rate.ReadOnly = True
        Me.vat_cgst_rate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'vat_cgst_amount
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vat_cgst_amount.DefaultCellStyle = DataGridViewCellStyle23
        resources.ApplyResources(Me.vat_cgst_amount, "vat_cgst_amount")
        Me.vat_cgst_amount.Name = "vat_cgst_amount"
        Me.vat_cgst_amount.ReadOnly = True
        Me.vat_cgst_amount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'sgst_rate
        '
        resources.ApplyResources(Me.sgst_rate, "sgst_rate")
        Me.sgst_rate.Name = "sgst_rate"
        Me.sgst_rate.ReadOnly = True
        '
        'sgstAmt
        '
        resources.ApplyResources(Me.sgstAmt, "sgstAmt")
        Me.sgstAmt.Name = "sgstAmt"
        Me.sgstAmt.ReadOnly = True
        '
        'igstrate
        '
        resources.ApplyResources(Me.igstrate, "igstrate")
        Me.igstrate.Name = "igstrate"
        Me.igstrate.ReadOnly = True
        '
        'IgstAmt
        '
        resources.ApplyResources(Me.IgstAmt, "IgstAmt")
        Me.IgstAmt.Name = "IgstAmt"
        Me.IgstAmt.ReadOnly = True
        '
        'cessRate
        '
        resources.ApplyResources(Me.cessRate, "cessRate")
        Me.cessRate.Name = "cessRate"
        Me.cessRate.ReadOnly = True
        '
        'cessAmt
        '
        resources.ApplyResources(Me.cessAmt, "cessAmt")
        Me.cessAmt.Name = "cessAmt"
        Me.cessAmt.ReadOnly = True
        '
        'Item_total
        '
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item_total.DefaultCellStyle = DataGridViewCellStyle24
        resources.ApplyResources(Me.Item_total, "Item_total")
        Me.Item_total.Name = "Item_total"
        Me.Item_total.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'itemId
        '
        resources.ApplyResources(Me.itemId, "itemId")
        Me.itemId.Name = "itemId"
        Me.itemId.ReadOnly = True
        '
        'warehouse
        '
        resources.ApplyResources(Me.warehouse, "warehouse")
        Me.warehouse.Name = "warehouse"
        Me.warehouse.ReadOnly = True
        '
        'product_name2
        '
        resources.ApplyResources(Me.product_name2, "product_name2")
        Me.product_name2.Name = "product_name2"
        Me.product_name2.ReadOnly = True
        '
        'sl
        '
        Me.sl.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.sl, "sl")
        Me.sl.Name = "sl"
        Me.sl.ReadOnly = True
        Me.sl.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'del_btn
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle22.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.Color.Red
        DataGridViewCellStyle22.NullValue = "X"
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.Color.Black
        Me.del_btn.DefaultCellStyle = DataGridViewCellStyle22
        Me.del_btn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        resources.ApplyResources(Me.del_btn, "del_btn")
        Me.del_btn.Name = "del_btn"
        '
        'salesPrice
        '
        resources.ApplyResources(Me.salesPrice, "salesPrice")
        Me.salesPrice.Name = "salesPrice"
        Me.salesPrice.ReadOnly = True
        '
        'productId
        '
        resources.ApplyResources(Me.productId, "productId")
        Me.productId.Name = "productId"
        Me.productId.ReadOnly = True
        '
        'zatcaStatusCodeLabel
        '
        resources.ApplyResources(Me.zatcaStatusCodeLabel, "zatcaStatusCodeLabel")
        Me.zatcaStatusCodeLabel.BackColor = System.Drawing.Color.Green
        Me.zatcaStatusCodeLabel.ForeColor = System.Drawing.Color.White
        Me.zatcaStatusCodeLabel.Name = "zatcaStatusCodeLabel"
        '
        'zatcaStatusLabel
        '
        resources.ApplyResources(Me.zatcaStatusLabel, "zatcaStatusLabel")
        Me.zatcaStatusLabel.BackColor = System.Drawing.Color.Green
        Me.zatcaStatusLabel.ForeColor = System.Drawing.Color.White
        Me.zatcaStatusLabel.Name = "zatcaStatusLabel"
        '
        'summary_panel
        '
        resources.ApplyResources(Me.summary_panel, "summary_panel")
        Me.summary_panel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.summary_panel.Controls.Add(Me.Summary_TableLayoutPanel3)
        Me.summary_panel.Name = "summary_panel"
        '
        'Summary_TableLayoutPanel3
        '
        resources.ApplyResources(Me.Summary_TableLayoutPanel3, "Summary_TableLayoutPanel3")
        Me.Summary_TableLayoutPanel3.Controls.Add(Me.Panel19, 0, 0)
        Me.Summary_TableLayoutPanel3.Controls.Add(Me.Panel18, 0, 0)
        Me.Summary_TableLayoutPanel3.Controls.Add(Me.Panel16, 3, 0)
        Me.Summary_TableLayoutPanel3.Controls.Add(Me.Panel15, 2, 0)
        Me.Summary_TableLayoutPanel3.Controls.Add(Me.Panel14, 1, 0)
        Me.Summary_TableLayoutPanel3.Name = "Summary_TableLayoutPanel3"
        '
        'Panel19
        '
        Me.Panel19.Controls.Add(Me.Label39)
        Me.Panel19.Controls.Add(Me.Label30)
        Me.Panel19.Controls.Add(Me.Label11)
        Me.Panel19.Controls.Add(Me.gross_amt_2)
        Me.Panel19.Controls.Add(Me.Netamttxt)
        Me.Panel19.Controls.Add(Me.vattext)
        resources.ApplyResources(Me.Panel19, "Panel19")
        Me.Panel19.Name = "Panel19"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Name = "Label39"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Name = "Label30"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Name = "Label11"
        '
        'gross_amt_2
        '
        resources.ApplyResources(Me.gross_amt_2, "gross_amt_2")
        Me.gross_amt_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gross_amt_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gross_amt_2.Name = "gross_amt_2"
        Me.gross_amt_2.ReadOnly = True
        '
        'Netamttxt
        '
        resources.ApplyResources(Me.Netamttxt, "Netamttxt")
        Me.Netamttxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Netamttxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Netamttxt.Name = "Netamttxt"
        Me.Netamttxt.ReadOnly = True
        '
        'vattext
        '
        resources.ApplyResources(Me.vattext, "vattext")
        Me.vattext.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.vattext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.vattext.Name = "vattext"
        Me.vattext.ReadOnly = True
        '
        'Panel18
        '
        Me.Panel18.Controls.Add(Me.Label10)
        Me.Panel18.Controls.Add(Me.Label22)
        Me.Panel18.Controls.Add(Me.Label49)
        Me.Panel18.Controls.Add(Me.SubTotal_txt)
        Me.Panel18.Controls.Add(Me.disc_from_net_txt)
        Me.Panel18.Controls.Add(Me.disc_from_gross_txt)
        resources.ApplyResources(Me.Panel18, "Panel18")
        Me.Panel18.Name = "Panel18"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Name = "Label10"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Name = "Label22"
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.ForeColor = System.Drawing.Color.Black
        Me.Label49.Name = "Label49"
        '
        'SubTotal_txt
        '
        resources.ApplyResources(Me.SubTotal_txt, "SubTotal_txt")
        Me.SubTotal_txt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SubTotal_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SubTotal_txt.Name = "SubTotal_txt"
        Me.SubTotal_txt.ReadOnly = True
        '
        'disc_from_net_txt
        '
        resources.ApplyResources(Me.disc_from_net_txt, "disc_from_net_txt")
        Me.disc_from_net_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.disc_from_net_txt.Name = "disc_from_net_txt"
        '
        'disc_from_gross_txt
        '
        resources.ApplyResources(Me.disc_from_gross_txt, "disc_from_gross_txt")
        Me.disc_from_gross_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.disc_from_gross_txt.Name = "disc_from_gross_txt"
        '
        'Panel16
        '
        Me.Panel16.Controls.Add(Me.balancetxt)
        Me.Panel16.Controls.Add(Me.Paidtxt)
        Me.Panel16.Controls.Add(Me.Label23)
        Me.Panel16.Controls.Add(Me.Label24)
        resources.ApplyResources(Me.Panel16, "Panel16")
        Me.Panel16.Name = "Panel16"
        '
        'balancetxt
        '
        resources.ApplyResources(Me.balancetxt, "balancetxt")
        Me.balancetxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.balancetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.balancetxt.Name = "balancetxt"
        Me.balancetxt.ReadOnly = True
        '
        'Paidtxt
        '
        resources.ApplyResources(Me.Paidtxt, "Paidtxt")
        Me.Paidtxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Paidtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Paidtxt.Name = "Paidtxt"
        Me.Paidtxt.ReadOnly = True
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Name = "Label23"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Name = "Label24"
        '
        'Panel15
        '
        Me.Panel15.Controls.Add(Me.Label44)
        Me.Panel15.Controls.Add(Me.Round_off_txt)
        Me.Panel15.Controls.Add(Me.Label37)
        Me.Panel15.Controls.Add(Me.return_amt)
        Me.Panel15.Controls.Add(Me.Label51)
        Me.Panel15.Controls.Add(Me.freight_amt_txt)
        resources.ApplyResources(Me.Panel15, "Panel15")
        Me.Panel15.Name = "Panel15"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.ForeColor = System.Drawing.Color.Black
        Me.Label44.Name = "Label44"
        '
        'Round_off_txt
        '
        resources.ApplyResources(Me.Round_off_txt, "Round_off_txt")
        Me.Round_off_txt.BackColor = System.Drawing.Color.White
        Me.Round_off_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Round_off_txt.Name = "Round_off_txt"
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Name = "Label37"
        '
        'return_amt
        '
        resources.ApplyResources(Me.return_amt, "return_amt")
        Me.return_amt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.return_amt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.return_amt.Name = "return_amt"
        Me.return_amt.ReadOnly = True
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.ForeColor = System.Drawing.Color.Black
        Me.Label51.Name = "Label51"
        '
        'freight_amt_txt
        '
        resources.ApplyResources(Me.freight_amt_txt, "freight_amt_txt")
        Me.freight_amt_txt.BackColor = System.Drawing.Color.White
        Me.freight_amt_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.freight_amt_txt.Name = "freight_amt_txt"
        '
        'Panel14
        '
        Me.Panel14.Controls.Add(Me.Label53)
        Me.Panel14.Controls.Add(Me.Label54)
        Me.Panel14.Controls.Add(Me.CessTotalAmountTxt)
        Me.Panel14.Controls.Add(Me.IgstTotalAmountTxt)
        Me.Panel14.Controls.Add(Me.Label12)
        Me.Panel14.Controls.Add(Me.SgstTotalAmountTxt)
        resources.ApplyResources(Me.Panel14, "Panel14")
        Me.Panel14.Name = "Panel14"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.ForeColor = System.Drawing.Color.Black
        Me.Label53.Name = "Label53"
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.ForeColor = System.Drawing.Color.Black
        Me.Label54.Name = "Label54"
        '
        'CessTotalAmountTxt
        '
        resources.ApplyResources(Me.CessTotalAmountTxt, "CessTotalAmountTxt")
        Me.CessTotalAmountTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CessTotalAmountTxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CessTotalAmountTxt.Name = "CessTotalAmountTxt"
        Me.CessTotalAmountTxt.ReadOnly = True
        '
        'IgstTotalAmountTxt
        '
        resources.ApplyResources(Me.IgstTotalAmountTxt, "IgstTotalAmountTxt")
        Me.IgstTotalAmountTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.IgstTotalAmountTxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IgstTotalAmountTxt.Name = "IgstTotalAmountTxt"
        Me.IgstTotalAmountTxt.ReadOnly = True
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Name = "Label12"
        '
        'SgstTotalAmountTxt
        '
        resources.ApplyResources(Me.SgstTotalAmountTxt, "SgstTotalAmountTxt")
        Me.SgstTotalAmountTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SgstTotalAmountTxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SgstTotalAmountTxt.Name = "SgstTotalAmountTxt"
        Me.SgstTotalAmountTxt.ReadOnly = True
        '
        'Panel9
        '
        resources.ApplyResources(Me.Panel9, "Panel9")
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.Panel22)
        Me.Panel9.Controls.Add(Me.netamtPanel)
        Me.Panel9.Controls.Add(Me.buttonsFlowLayoutPanel1)
        Me.Panel9.Name = "Panel9"
        '
        'Panel22
        '
        Me.Panel22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel22.Controls.Add(Me.printDisplaycheck)
        Me.Panel22.Controls.Add(Me.A4_check)
        Me.Panel22.Controls.Add(Me.other_payment_check)
        Me.Panel22.Controls.Add(Me.SMScheck_box)
        Me.Panel22.Controls.Add(Me.save_pdf_check)
        Me.Panel22.Controls.Add(Me.Printcheck)
        Me.Panel22.Controls.Add(Me.ServiceChargeStatus_checkBox)
        resources.ApplyResources(Me.Panel22, "Panel22")
        Me.Panel22.Name = "Panel22"
        '
        'printDisplaycheck
        '
        resources.ApplyResources(Me.printDisplaycheck, "printDisplaycheck")
        Me.printDisplaycheck.Name = "printDisplaycheck"
        Me.printDisplaycheck.UseVisualStyleBackColor = True
        '
        'A4_check
        '
        resources.ApplyResources(Me.A4_check, "A4_check")
        Me.A4_check.Name = "A4_check"
        Me.A4_check.UseVisualStyleBackColor = True
        '
        'other_payment_check
        '
        resources.ApplyResources(Me.other_payment_check, "other_payment_check")
        Me.other_payment_check.Name = "other_payment_check"
        Me.other_payment_check.UseVisualStyleBackColor = True
        '
        'SMScheck_box
        '
        resources.ApplyResources(Me.SMScheck_box, "SMScheck_box")
        Me.SMScheck_box.Name = "SMScheck_box"
        Me.SMScheck_box.UseVisualStyleBackColor = True
        '
        'save_pdf_check
        '
        resources.ApplyResources(Me.save_pdf_check, "save_pdf_check")
        Me.save_pdf_check.Name = "save_pdf_check"
        Me.save_pdf_check.UseVisualStyleBackColor = True
        '
        'Printcheck
        '
        resources.ApplyResources(Me.Printcheck, "Printcheck")
        Me.Printcheck.Name = "Printcheck"
        Me.Printcheck.UseVisualStyleBackColor = True
        '
        'ServiceChargeStatus_checkBox
        '
        resources.ApplyResources(Me.ServiceChargeStatus_checkBox, "ServiceChargeStatus_checkBox")
        Me.ServiceChargeStatus_checkBox.Name = "ServiceChargeStatus_checkBox"
        Me.ServiceChargeStatus_checkBox.UseVisualStyleBackColor = True
        '
        'netamtPanel
        '
        Me.netamtPanel.Controls.Add(Me.net_amt_label)
        resources.ApplyResources(Me.netamtPanel, "netamtPanel")
        Me.netamtPanel.Name = "netamtPanel"
        '
        'net_amt_label
        '
        Me.net_amt_label.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.net_amt_label, "net_amt_label")
        Me.net_amt_label.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.net_amt_label.ForeColor = System.Drawing.Color.Yellow
        Me.net_amt_label.Name = "net_amt_label"
        '
        'buttonsFlowLayoutPanel1
        '
        Me.buttonsFlowLayoutPanel1.Controls.Add(Me.deletebtn)
        Me.buttonsFlowLayoutPanel1.Controls.Add(Me.Search_btn)
        Me.buttonsFlowLayoutPanel1.Controls.Add(Me.history_btn)
        Me.buttonsFlowLayoutPanel1.Controls.Add(Me.exitbtn)
        Me.buttonsFlowLayoutPanel1.Controls.Add(Me.Clearbtn)
        Me.buttonsFlowLayoutPanel1.Controls.Add(Me.holdbtn)
        Me.buttonsFlowLayoutPanel1.Controls.Add(Me.recallbtn)
        Me.buttonsFlowLayoutPanel1.Controls.Add(Me.savebtn)
        resources.ApplyResources(Me.buttonsFlowLayoutPanel1, "buttonsFlowLayoutPanel1")
        Me.buttonsFlowLayoutPanel1.Name = "buttonsFlowLayoutPanel1"
        '
        'deletebtn
        '
        Me.deletebtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.deletebtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.deletebtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.deletebtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        resources.ApplyResources(Me.deletebtn, "deletebtn")
        Me.deletebtn.ForeColor = System.Drawing.Color.White
        Me.deletebtn.Image = My.Resources.Resources.delete1
        Me.deletebtn.Name = "deletebtn"
        Me.deletebtn.UseVisualStyleBackColor = False
        '
        'Search_btn
        '
        Me.Search_btn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Search_btn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Search_btn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Search_btn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        resources.ApplyResources(Me.Search_btn, "Search_btn")
        Me.Search_btn.ForeColor = System.Drawing.Color.White
        Me.Search_btn.Image = My.Resources.Resources.search_icon
        Me.Search_btn.Name = "Search_btn"
        Me.Search_btn.UseVisualStyleBackColor = False
        '
        'history_btn
        '
        Me.history_btn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.history_btn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.history_btn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.history_btn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        resources.ApplyResources(Me.history_btn, "history_btn")
        Me.history_btn.ForeColor = System.Drawing.Color.White
        Me.history_btn.Image = My.Resources.Resources.history_1
        Me.history_btn.Name = "history_btn"
        Me.history_btn.UseVisualStyleBackColor = False
        '
        'exitbtn
        '
        Me.exitbtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exitbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.exitbtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.exitbtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.ForeColor = System.Drawing.Color.White
        Me.exitbtn.Image = My.Resources.Resources.Users_Exit_icon
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.UseVisualStyleBackColor = False
        '
        'Clearbtn
        '
        Me.Clearbtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Clearbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Clearbtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Clearbtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        resources.ApplyResources(Me.Clearbtn, "Clearbtn")
        Me.Clearbtn.ForeColor = System.Drawing.Color.White
        Me.Clearbtn.Image = My.Resources.Resources.Refresh1
        Me.Clearbtn.Name = "Clearbtn"
        Me.Clearbtn.UseVisualStyleBackColor = False
        '
        'holdbtn
        '
        Me.holdbtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.holdbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.holdbtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.holdbtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        resources.ApplyResources(Me.holdbtn, "holdbtn")
        Me.holdbtn.ForeColor = System.Drawing.Color.White
        Me.holdbtn.Image = My.Resources.Resources.hold
        Me.holdbtn.Name = "holdbtn"
        Me.holdbtn.UseVisualStyleBackColor = False
        '
        'recallbtn
        '
        Me.recallbtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.recallbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.recallbtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.recallbtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        resources.ApplyResources(Me.recallbtn, "recallbtn")
        Me.recallbtn.ForeColor = System.Drawing.Color.White
        Me.recallbtn.Name = "recallbtn"
        Me.recallbtn.UseVisualStyleBackColor = False
        '
        'savebtn
        '
        Me.savebtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.savebtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.savebtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.savebtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        resources.ApplyResources(Me.savebtn, "savebtn")
        Me.savebtn.ForeColor = System.Drawing.Color.White
        Me.savebtn.Image = My.Resources.Resources.save10
        Me.savebtn.Name = "savebtn"
        Me.savebtn.UseVisualStyleBackColor = False
        '
        'Panel7
        '
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.NotesBtn)
        Me.Panel7.Controls.Add(Me.PaymentTypes_richText)
        Me.Panel7.Controls.Add(Me.clientStatementBtn)
        Me.Panel7.Controls.Add(Me.ProfitBtn)
        Me.Panel7.Controls.Add(Me.profitTxt)
        Me.Panel7.Controls.Add(Me.next_change_date_TimePicker)
        Me.Panel7.Controls.Add(Me.Label38)
        Me.Panel7.Controls.Add(Me.Label33)
        Me.Panel7.Controls.Add(Me.next_change_km_txt)
        Me.Panel7.Controls.Add(Me.Label32)
        Me.Panel7.Controls.Add(Me.odometer_reading_txt)
        Me.Panel7.Controls.Add(Me.ButtonViewBtn)
        Me.Panel7.Controls.Add(Me.warrantyBtn)
        Me.Panel7.Controls.Add(Me.vehicleLabel)
        Me.Panel7.Controls.Add(Me.VehicleNumber_txt)
        Me.Panel7.Controls.Add(Me.costBtn)
        Me.Panel7.Controls.Add(Me.costTxt)
        Me.Panel7.Controls.Add(Me.priceCheckBtn)
        Me.Panel7.Controls.Add(Me.stock_btn)
        Me.Panel7.Controls.Add(Me.Serial_no_btn)
        Me.Panel7.Controls.Add(Me.item_count)
        Me.Panel7.Controls.Add(Me.total_item)
        Me.Panel7.Controls.Add(Me.stock_counttxt)
        Me.Panel7.Controls.Add(Me.Label34)
        Me.Panel7.Controls.Add(Me.Label17)
        Me.Panel7.Name = "Panel7"
        '
        'NotesBtn
        '
        resources.ApplyResources(Me.NotesBtn, "NotesBtn")
        Me.NotesBtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.NotesBtn.FlatAppearance.BorderColor = System.Drawing.Color.MediumTurquoise
        Me.NotesBtn.FlatAppearance.BorderSize = 0
        Me.NotesBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NotesBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.NotesBtn.ForeColor = System.Drawing.Color.White
        Me.NotesBtn.Name = "NotesBtn"
        Me.NotesBtn.UseVisualStyleBackColor = False
        '
        'PaymentTypes_richText
        '
        resources.ApplyResources(Me.PaymentTypes_richText, "PaymentTypes_richText")
        Me.PaymentTypes_richText.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PaymentTypes_richText.Name = "PaymentTypes_richText"
        '
        'clientStatementBtn
        '
        resources.ApplyResources(Me.clientStatementBtn, "clientStatementBtn")
        Me.clientStatementBtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.clientStatementBtn.FlatAppearance.BorderColor = System.Drawing.Color.MediumTurquoise
        Me.clientStatementBtn.FlatAppearance.BorderSize = 0
        Me.clientStatementBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.clientStatementBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.clientStatementBtn.ForeColor = System.Drawing.Color.Black
        Me.clientStatementBtn.Name = "clientStatementBtn"
        Me.clientStatementBtn.UseVisualStyleBackColor = False
        '
        'ProfitBtn
        '
        resources.ApplyResources(Me.ProfitBtn, "ProfitBtn")
        Me.ProfitBtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.ProfitBtn.FlatAppearance.BorderColor = System.Drawing.Color.MediumTurquoise
        Me.ProfitBtn.FlatAppearance.BorderSize = 0
        Me.ProfitBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProfitBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.ProfitBtn.ForeColor = System.Drawing.Color.Black
        Me.ProfitBtn.Name = "ProfitBtn"
        Me.ProfitBtn.UseVisualStyleBackColor = False
        '
        'profitTxt
        '
        resources.ApplyResources(Me.profitTxt, "profitTxt")
        Me.profitTxt.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.profitTxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.profitTxt.Name = "profitTxt"
        Me.profitTxt.ReadOnly = True
        '
        'next_change_date_TimePicker
        '
        resources.ApplyResources(Me.next_change_date_TimePicker, "next_change_date_TimePicker")
        Me.next_change_date_TimePicker.Checked = False
        Me.next_change_date_TimePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.next_change_date_TimePicker.Name = "next_change_date_TimePicker"
        Me.next_change_date_TimePicker.ShowCheckBox = True
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'next_change_km_txt
        '
        Me.next_change_km_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.next_change_km_txt, "next_change_km_txt")
        Me.next_change_km_txt.Name = "next_change_km_txt"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'odometer_reading_txt
        '
        Me.odometer_reading_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.odometer_reading_txt, "odometer_reading_txt")
        Me.odometer_reading_txt.Name = "odometer_reading_txt"
        '
        'ButtonViewBtn
        '
        resources.ApplyResources(Me.ButtonViewBtn, "ButtonViewBtn")
        Me.ButtonViewBtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.ButtonViewBtn.FlatAppearance.BorderColor = System.Drawing.Color.MediumTurquoise
        Me.ButtonViewBtn.FlatAppearance.BorderSize = 0
        Me.ButtonViewBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonViewBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.ButtonViewBtn.ForeColor = System.Drawing.Color.Black
        Me.ButtonViewBtn.Name = "ButtonViewBtn"
        Me.ButtonViewBtn.UseVisualStyleBackColor = False
        '
        'warrantyBtn
        '
        resources.ApplyResources(Me.warrantyBtn, "warrantyBtn")
        Me.warrantyBtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.warrantyBtn.FlatAppearance.BorderColor = System.Drawing.Color.MediumTurquoise
        Me.warrantyBtn.FlatAppearance.BorderSize = 0
        Me.warrantyBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.warrantyBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.warrantyBtn.ForeColor = System.Drawing.Color.Black
        Me.warrantyBtn.Image = My.Resources.Resources.ribbon
        Me.warrantyBtn.Name = "warrantyBtn"
        Me.warrantyBtn.UseVisualStyleBackColor = False
        '
        'vehicleLabel
        '
        resources.ApplyResources(Me.vehicleLabel, "vehicleLabel")
        Me.vehicleLabel.Name = "vehicleLabel"
        '
        'VehicleNumber_txt
        '
        Me.VehicleNumber_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.VehicleNumber_txt, "VehicleNumber_txt")
        Me.VehicleNumber_txt.Name = "VehicleNumber_txt"
        '
        'costBtn
        '
        resources.ApplyResources(Me.costBtn, "costBtn")
        Me.costBtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.costBtn.FlatAppearance.BorderColor = System.Drawing.Color.MediumTurquoise
        Me.costBtn.FlatAppearance.BorderSize = 0
        Me.costBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.costBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.costBtn.ForeColor = System.Drawing.Color.Black
        Me.costBtn.Name = "costBtn"
        Me.costBtn.UseVisualStyleBackColor = False
        '
        'costTxt
        '
        resources.ApplyResources(Me.costTxt, "costTxt")
        Me.costTxt.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.costTxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.costTxt.Name = "costTxt"
        Me.costTxt.ReadOnly = True
        '
        'priceCheckBtn
        '
        resources.ApplyResources(Me.priceCheckBtn, "priceCheckBtn")
        Me.priceCheckBtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.priceCheckBtn.FlatAppearance.BorderColor = System.Drawing.Color.MediumTurquoise
        Me.priceCheckBtn.FlatAppearance.BorderSize = 0
        Me.priceCheckBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.priceCheckBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.priceCheckBtn.ForeColor = System.Drawing.Color.Black
        Me.priceCheckBtn.Name = "priceCheckBtn"
        Me.priceCheckBtn.UseVisualStyleBackColor = False
        '
        'stock_btn
        '
        resources.ApplyResources(Me.stock_btn, "stock_btn")
        Me.stock_btn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.stock_btn.FlatAppearance.BorderColor = System.Drawing.Color.MediumTurquoise
        Me.stock_btn.FlatAppearance.BorderSize = 0
        Me.stock_btn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.stock_btn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.stock_btn.ForeColor = System.Drawing.Color.Black
        Me.stock_btn.Name = "stock_btn"
        Me.stock_btn.UseVisualStyleBackColor = False
        '
        'Serial_no_btn
        '
        resources.ApplyResources(Me.Serial_no_btn, "Serial_no_btn")
        Me.Serial_no_btn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Serial_no_btn.FlatAppearance.BorderColor = System.Drawing.Color.MediumTurquoise
        Me.Serial_no_btn.FlatAppearance.BorderSize = 0
        Me.Serial_no_btn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Serial_no_btn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Serial_no_btn.ForeColor = System.Drawing.Color.Black
        Me.Serial_no_btn.Image = My.Resources.Resources.batch_processing__1_
        Me.Serial_no_btn.Name = "Serial_no_btn"
        Me.Serial_no_btn.UseVisualStyleBackColor = False
        '
        'item_count
        '
        resources.ApplyResources(Me.item_count, "item_count")
        Me.item_count.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.item_count.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.item_count.Name = "item_count"
        Me.item_count.ReadOnly = True
        '
        'total_item
        '
        resources.ApplyResources(Me.total_item, "total_item")
        Me.total_item.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.total_item.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.total_item.Name = "total_item"
        Me.total_item.ReadOnly = True
        '
        'stock_counttxt
        '
        resources.ApplyResources(Me.stock_counttxt, "stock_counttxt")
        Me.stock_counttxt.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.stock_counttxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.stock_counttxt.Name = "stock_counttxt"
        Me.stock_counttxt.ReadOnly = True
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Name = "Label34"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Name = "Label17"
        '
        'wholesale_rad
        '
        resources.ApplyResources(Me.wholesale_rad, "wholesale_rad")
        Me.wholesale_rad.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.wholesale_rad.ForeColor = System.Drawing.Color.AliceBlue
        Me.wholesale_rad.Name = "wholesale_rad"
        Me.wholesale_rad.TabStop = True
        Me.wholesale_rad.UseVisualStyleBackColor = False
        '
        'retail_rad
        '
        resources.ApplyResources(Me.retail_rad, "retail_rad")
        Me.retail_rad.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.retail_rad.Checked = True
        Me.retail_rad.ForeColor = System.Drawing.Color.AliceBlue
        Me.retail_rad.Name = "retail_rad"
        Me.retail_rad.TabStop = True
        Me.retail_rad.UseVisualStyleBackColor = False
        '
        'below_min_qty
        '
        resources.ApplyResources(Me.below_min_qty, "below_min_qty")
        Me.below_min_qty.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.below_min_qty.ForeColor = System.Drawing.Color.Yellow
        Me.below_min_qty.Name = "below_min_qty"
        '
        'userlabel
        '
        resources.ApplyResources(Me.userlabel, "userlabel")
        Me.userlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.userlabel.ForeColor = System.Drawing.Color.AliceBlue
        Me.userlabel.Name = "userlabel"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label36.ForeColor = System.Drawing.Color.Yellow
        Me.Label36.Name = "Label36"
        '
        'Editing_Label
        '
        resources.ApplyResources(Me.Editing_Label, "Editing_Label")
        Me.Editing_Label.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Editing_Label.ForeColor = System.Drawing.Color.Navy
        Me.Editing_Label.Name = "Editing_Label"
        '
        'inclusiveTaxPrice_checkbox
        '
        resources.ApplyResources(Me.inclusiveTaxPrice_checkbox, "inclusiveTaxPrice_checkbox")
        Me.inclusiveTaxPrice_checkbox.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.inclusiveTaxPrice_checkbox.ForeColor = System.Drawing.Color.AliceBlue
        Me.inclusiveTaxPrice_checkbox.Name = "inclusiveTaxPrice_checkbox"
        Me.inclusiveTaxPrice_checkbox.UseVisualStyleBackColor = False
        '
        'hijriDateLabel
        '
        resources.ApplyResources(Me.hijriDateLabel, "hijriDateLabel")
        Me.hijriDateLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.hijriDateLabel.ForeColor = System.Drawing.Color.AliceBlue
        Me.hijriDateLabel.Name = "hijriDateLabel"
        '
        'voucherForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.Controls.Add(Me.hijriDateLabel)
        Me.Controls.Add(Me.inclusiveTaxPrice_checkbox)
        Me.Controls.Add(Me.zatcaStatusCodeLabel)
        Me.Controls.Add(Me.Editing_Label)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.userlabel)
        Me.Controls.Add(Me.zatcaStatusLabel)
        Me.Controls.Add(Me.below_min_qty)
        Me.Controls.Add(Me.wholesale_rad)
        Me.Controls.Add(Me.retail_rad)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.summary_panel)
        Me.Controls.Add(Me.SalesPanel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.VoucherCaptionLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "voucherForm"
        Me.Panel1.ResumeLayout(False)
        Me.aditional_barcode_panel.ResumeLayout(False)
        Me.ProductTableLayoutPanel2.ResumeLayout(False)
        Me.ProductTableLayoutPanel2.PerformLayout()
        Me.Panel25.ResumeLayout(False)
        Me.Panel25.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel53.ResumeLayout(False)
        Me.Panel37.ResumeLayout(False)
        Me.Panel52.ResumeLayout(False)
        Me.Panel52.PerformLayout()
        Me.Panel51.ResumeLayout(False)
        Me.Panel51.PerformLayout()
        Me.Panel50.ResumeLayout(False)
        Me.Panel50.PerformLayout()
        Me.Panel48.ResumeLayout(False)
        Me.Panel48.PerformLayout()
        Me.Panel47.ResumeLayout(False)
        Me.Panel47.PerformLayout()
        Me.Panel45.ResumeLayout(False)
        Me.Panel45.PerformLayout()
        Me.Panel44.ResumeLayout(False)
        Me.Panel44.PerformLayout()
        Me.Panel43.ResumeLayout(False)
        Me.Panel41.ResumeLayout(False)
        Me.Panel39.ResumeLayout(False)
        Me.Panel39.PerformLayout()
        Me.Panel38.ResumeLayout(False)
        Me.Panel38.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel21.ResumeLayout(False)
        Me.Panel21.PerformLayout()
        Me.Panel23.ResumeLayout(False)
        Me.Panel23.PerformLayout()
        Me.Header_TableLayoutPanel1.ResumeLayout(False)
        Me.Panel17.ResumeLayout(False)
        Me.Panel17.PerformLayout()
        Me.Panel24.ResumeLayout(False)
        Me.Panel24.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel20.ResumeLayout(False)
        Me.Panel20.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.SalesPanel.ResumeLayout(False)
        Me.NotesPanel.ResumeLayout(False)
        Me.NotesPanel.PerformLayout()
        CType(Me.pricechange_panel, System.Windows.Forms.Control).ResumeLayout(False)
        Me.warrantyPanel.ResumeLayout(False)
        Me.warrantyPanel.PerformLayout()
        Me.SerialPanel.ResumeLayout(False)
        Me.SerialPanel.PerformLayout()
        CType(Me.product_grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.VoucherSerachPanel.ResumeLayout(False)
        Me.VoucherSerachPanel.PerformLayout()
        Me.additional_barcode_panel.ResumeLayout(False)
        Me.additional_barcode_panel.PerformLayout()
        CType(Me.itemdetailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.summary_panel.ResumeLayout(False)
        Me.Summary_TableLayoutPanel3.ResumeLayout(False)
        Me.Panel19.ResumeLayout(False)
        Me.Panel19.PerformLayout()
        Me.Panel18.ResumeLayout(False)
        Me.Panel18.PerformLayout()
        Me.Panel16.ResumeLayout(False)
        Me.Panel16.PerformLayout()
        Me.Panel15.ResumeLayout(False)
        Me.Panel15.PerformLayout()
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel22.ResumeLayout(False)
        Me.Panel22.PerformLayout()
        Me.netamtPanel.ResumeLayout(False)
        Me.buttonsFlowLayoutPanel1.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
