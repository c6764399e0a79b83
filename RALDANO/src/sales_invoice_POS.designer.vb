Partial Class sales_invoice_POS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sales_invoice_POS))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GunaLinePanel4 = New Guna.UI.WinForms.GunaLinePanel()
        Me.NotesBtn = New System.Windows.Forms.Button()
        Me.printDisplaycheck = New System.Windows.Forms.CheckBox()
        Me.save_pdf_check = New System.Windows.Forms.CheckBox()
        Me.vehicleLabel = New System.Windows.Forms.Label()
        Me.VehicleNumber_txt = New System.Windows.Forms.TextBox()
        Me.returnVoucherFindBtn = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.minus_btn = New Guna.UI.WinForms.GunaButton()
        Me.add_btn = New Guna.UI.WinForms.GunaButton()
        Me.historybtn = New Guna.UI.WinForms.GunaButton()
        Me.exit_btn = New Guna.UI.WinForms.GunaButton()
        Me.refresh_btn = New Guna.UI.WinForms.GunaButton()
        Me.recallbtn = New Guna.UI.WinForms.GunaButton()
        Me.holdbtn = New Guna.UI.WinForms.GunaButton()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.paytypecomb = New System.Windows.Forms.ComboBox()
        Me.A4_check = New System.Windows.Forms.CheckBox()
        Me.Printcheck = New System.Windows.Forms.CheckBox()
        Me.origin_invoice_no = New System.Windows.Forms.TextBox()
        Me.origin_voucher_label = New System.Windows.Forms.Label()
        Me.Editing_Label = New System.Windows.Forms.Label()
        Me.GunaLinePanel1 = New Guna.UI.WinForms.GunaLinePanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.walk_in_client_radio_button = New System.Windows.Forms.RadioButton()
        Me.client_ledger_radio_button = New System.Windows.Forms.RadioButton()
        Me.invoicenotxt = New System.Windows.Forms.Label()
        Me.clientSearchbtn = New System.Windows.Forms.Button()
        Me.new_customer_btn = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ClientDetails = New System.Windows.Forms.RichTextBox()
        Me.client_combobox = New System.Windows.Forms.ComboBox()
        Me.edit = New System.Windows.Forms.Button()
        Me.client_balance_txt = New System.Windows.Forms.Label()
        Me.forwardbtn = New System.Windows.Forms.Button()
        Me.backbtn = New System.Windows.Forms.Button()
        Me.entryTime = New System.Windows.Forms.DateTimePicker()
        Me.entrydate = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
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
        Me.VoucherSerachPanel = New System.Windows.Forms.Panel()
        Me.invalid_number_labl = New System.Windows.Forms.Label()
        Me.Okbtnpanel = New System.Windows.Forms.Button()
        Me.Exitpanel = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Edittxt = New System.Windows.Forms.TextBox()
        Me.SubTotal_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.gross_amt_2 = New Guna.UI.WinForms.GunaTextBox()
        Me.vattext = New Guna.UI.WinForms.GunaTextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GunaLinePanel5 = New Guna.UI.WinForms.GunaLinePanel()
        Me.item_count = New System.Windows.Forms.Label()
        Me.total_item = New System.Windows.Forms.Label()
        Me.Netamttxt = New System.Windows.Forms.Label()
        Me.totalitemLable = New System.Windows.Forms.Label()
        Me.totalqtyLable = New System.Windows.Forms.Label()
        Me.disc_from_gross_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.disc_from_net_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Barcode_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.barcode_label = New System.Windows.Forms.Label()
        Me.NumberPadPanel = New Guna.UI.WinForms.GunaLinePanel()
        Me.priceBtn = New Guna.UI.WinForms.GunaButton()
        Me.ItemFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.No_2_btn = New Guna.UI.WinForms.GunaButton()
        Me.No_back_btn = New Guna.UI.WinForms.GunaButton()
        Me.No_point_btn = New Guna.UI.WinForms.GunaButton()
        Me.amt_mode_btn = New Guna.UI.WinForms.GunaButton()
        Me.qty_mode_btn = New Guna.UI.WinForms.GunaButton()
        Me.value_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.No_9_btn = New Guna.UI.WinForms.GunaButton()
        Me.No_8_btn = New Guna.UI.WinForms.GunaButton()
        Me.No_7_btn = New Guna.UI.WinForms.GunaButton()
        Me.No_6_btn = New Guna.UI.WinForms.GunaButton()
        Me.No_5_btn = New Guna.UI.WinForms.GunaButton()
        Me.No_4_btn = New Guna.UI.WinForms.GunaButton()
        Me.No_3_btn = New Guna.UI.WinForms.GunaButton()
        Me.No_1_btn = New Guna.UI.WinForms.GunaButton()
        Me.No_0_btn = New Guna.UI.WinForms.GunaButton()
        Me.Ksa_Sample_1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.zatcaStatusCodeLabel = New System.Windows.Forms.Label()
        Me.zatcaStatusLabel = New System.Windows.Forms.Label()
        Me.VoucherCaptionLabel = New System.Windows.Forms.Label()
        Me.wholesale_rad = New System.Windows.Forms.RadioButton()
        Me.retail_rad = New System.Windows.Forms.RadioButton()
        Me.productsearchLabel = New System.Windows.Forms.Label()
        Me.productSearchTxt = New Guna.UI.WinForms.GunaTextBox()
        Me.GroupFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.GunaLinePanel3 = New Guna.UI.WinForms.GunaLinePanel()
        Me.NotesPanel = New System.Windows.Forms.Panel()
        Me.NotesLabl = New System.Windows.Forms.Label()
        Me.Notescancelbtn = New Guna.UI.WinForms.GunaButton()
        Me.NotesOkbtn = New Guna.UI.WinForms.GunaButton()
        Me.notes_richtext = New System.Windows.Forms.RichTextBox()
        Me.mainTableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.productPanel = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.inclusiveTaxPrice_checkbox = New System.Windows.Forms.CheckBox()
        Me.GunaLinePanel4.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.GunaLinePanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.VoucherSerachPanel.SuspendLayout()
        Me.GunaLinePanel5.SuspendLayout()
        Me.NumberPadPanel.SuspendLayout()
        Me.NotesPanel.SuspendLayout()
        Me.mainTableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.productPanel.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GunaLinePanel4
        '
        resources.ApplyResources(Me.GunaLinePanel4, "GunaLinePanel4")
        Me.GunaLinePanel4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GunaLinePanel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GunaLinePanel4.Controls.Add(Me.NotesBtn)
        Me.GunaLinePanel4.Controls.Add(Me.printDisplaycheck)
        Me.GunaLinePanel4.Controls.Add(Me.save_pdf_check)
        Me.GunaLinePanel4.Controls.Add(Me.vehicleLabel)
        Me.GunaLinePanel4.Controls.Add(Me.VehicleNumber_txt)
        Me.GunaLinePanel4.Controls.Add(Me.returnVoucherFindBtn)
        Me.GunaLinePanel4.Controls.Add(Me.FlowLayoutPanel1)
        Me.GunaLinePanel4.Controls.Add(Me.paytypecomb)
        Me.GunaLinePanel4.Controls.Add(Me.A4_check)
        Me.GunaLinePanel4.Controls.Add(Me.Printcheck)
        Me.GunaLinePanel4.Controls.Add(Me.origin_invoice_no)
        Me.GunaLinePanel4.Controls.Add(Me.origin_voucher_label)
        Me.GunaLinePanel4.LineColor = System.Drawing.Color.Black
        Me.GunaLinePanel4.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.GunaLinePanel4.Name = "GunaLinePanel4"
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
        'printDisplaycheck
        '
        resources.ApplyResources(Me.printDisplaycheck, "printDisplaycheck")
        Me.printDisplaycheck.Name = "printDisplaycheck"
        Me.printDisplaycheck.UseVisualStyleBackColor = True
        '
        'save_pdf_check
        '
        resources.ApplyResources(Me.save_pdf_check, "save_pdf_check")
        Me.save_pdf_check.Name = "save_pdf_check"
        Me.save_pdf_check.UseVisualStyleBackColor = True
        '
        'vehicleLabel
        '
        resources.ApplyResources(Me.vehicleLabel, "vehicleLabel")
        Me.vehicleLabel.Name = "vehicleLabel"
        '
        'VehicleNumber_txt
        '
        resources.ApplyResources(Me.VehicleNumber_txt, "VehicleNumber_txt")
        Me.VehicleNumber_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.VehicleNumber_txt.Name = "VehicleNumber_txt"
        '
        'returnVoucherFindBtn
        '
        resources.ApplyResources(Me.returnVoucherFindBtn, "returnVoucherFindBtn")
        Me.returnVoucherFindBtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.returnVoucherFindBtn.Image = My.Resources.Resources.search
        Me.returnVoucherFindBtn.Name = "returnVoucherFindBtn"
        Me.returnVoucherFindBtn.UseVisualStyleBackColor = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.minus_btn)
        Me.FlowLayoutPanel1.Controls.Add(Me.add_btn)
        Me.FlowLayoutPanel1.Controls.Add(Me.historybtn)
        Me.FlowLayoutPanel1.Controls.Add(Me.exit_btn)
        Me.FlowLayoutPanel1.Controls.Add(Me.refresh_btn)
        Me.FlowLayoutPanel1.Controls.Add(Me.recallbtn)
        Me.FlowLayoutPanel1.Controls.Add(Me.holdbtn)
        Me.FlowLayoutPanel1.Controls.Add(Me.savebtn)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'minus_btn
        '
        Me.minus_btn.AnimationHoverSpeed = 0.07!
        Me.minus_btn.AnimationSpeed = 0.03!
        Me.minus_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.minus_btn.BorderColor = System.Drawing.Color.Black
        Me.minus_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.minus_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.minus_btn, "minus_btn")
        Me.minus_btn.ForeColor = System.Drawing.Color.White
        Me.minus_btn.Image = Nothing
        Me.minus_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.minus_btn.Name = "minus_btn"
        Me.minus_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.minus_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.minus_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.minus_btn.OnHoverImage = Nothing
        Me.minus_btn.OnPressedColor = System.Drawing.Color.Black
        Me.minus_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'add_btn
        '
        Me.add_btn.AnimationHoverSpeed = 0.07!
        Me.add_btn.AnimationSpeed = 0.03!
        Me.add_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.add_btn.BorderColor = System.Drawing.Color.Black
        Me.add_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.add_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.add_btn, "add_btn")
        Me.add_btn.ForeColor = System.Drawing.Color.White
        Me.add_btn.Image = Nothing
        Me.add_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.add_btn.Name = "add_btn"
        Me.add_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.add_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.add_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.add_btn.OnHoverImage = Nothing
        Me.add_btn.OnPressedColor = System.Drawing.Color.Black
        Me.add_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'historybtn
        '
        Me.historybtn.AnimationHoverSpeed = 0.07!
        Me.historybtn.AnimationSpeed = 0.03!
        Me.historybtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.historybtn.BorderColor = System.Drawing.Color.Black
        Me.historybtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.historybtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.historybtn, "historybtn")
        Me.historybtn.ForeColor = System.Drawing.Color.White
        Me.historybtn.Image = My.Resources.Resources.history_1
        Me.historybtn.ImageSize = New System.Drawing.Size(30, 30)
        Me.historybtn.Name = "historybtn"
        Me.historybtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.historybtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.historybtn.OnHoverForeColor = System.Drawing.Color.White
        Me.historybtn.OnHoverImage = Nothing
        Me.historybtn.OnPressedColor = System.Drawing.Color.Black
        Me.historybtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'exit_btn
        '
        Me.exit_btn.AnimationHoverSpeed = 0.07!
        Me.exit_btn.AnimationSpeed = 0.03!
        Me.exit_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exit_btn.BorderColor = System.Drawing.Color.Black
        Me.exit_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.exit_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.exit_btn, "exit_btn")
        Me.exit_btn.ForeColor = System.Drawing.Color.White
        Me.exit_btn.Image = Nothing
        Me.exit_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.exit_btn.Name = "exit_btn"
        Me.exit_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exit_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.exit_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.exit_btn.OnHoverImage = Nothing
        Me.exit_btn.OnPressedColor = System.Drawing.Color.Black
        Me.exit_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'refresh_btn
        '
        Me.refresh_btn.AnimationHoverSpeed = 0.07!
        Me.refresh_btn.AnimationSpeed = 0.03!
        Me.refresh_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.refresh_btn.BorderColor = System.Drawing.Color.Black
        Me.refresh_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.refresh_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.refresh_btn, "refresh_btn")
        Me.refresh_btn.ForeColor = System.Drawing.Color.White
        Me.refresh_btn.Image = Nothing
        Me.refresh_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.refresh_btn.Name = "refresh_btn"
        Me.refresh_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.refresh_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.refresh_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.refresh_btn.OnHoverImage = Nothing
        Me.refresh_btn.OnPressedColor = System.Drawing.Color.Black
        Me.refresh_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'recallbtn
        '
        Me.recallbtn.AnimationHoverSpeed = 0.07!
        Me.recallbtn.AnimationSpeed = 0.03!
        Me.recallbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.recallbtn.BorderColor = System.Drawing.Color.Black
        Me.recallbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.recallbtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.recallbtn, "recallbtn")
        Me.recallbtn.ForeColor = System.Drawing.Color.White
        Me.recallbtn.Image = Nothing
        Me.recallbtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.recallbtn.Name = "recallbtn"
        Me.recallbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.recallbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.recallbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.recallbtn.OnHoverImage = Nothing
        Me.recallbtn.OnPressedColor = System.Drawing.Color.Black
        Me.recallbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'holdbtn
        '
        Me.holdbtn.AnimationHoverSpeed = 0.07!
        Me.holdbtn.AnimationSpeed = 0.03!
        Me.holdbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.holdbtn.BorderColor = System.Drawing.Color.Black
        Me.holdbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.holdbtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.holdbtn, "holdbtn")
        Me.holdbtn.ForeColor = System.Drawing.Color.White
        Me.holdbtn.Image = Nothing
        Me.holdbtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.holdbtn.Name = "holdbtn"
        Me.holdbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.holdbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.holdbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.holdbtn.OnHoverImage = Nothing
        Me.holdbtn.OnPressedColor = System.Drawing.Color.Black
        Me.holdbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'savebtn
        '
        Me.savebtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.savebtn, "savebtn")
        Me.savebtn.ForeColor = System.Drawing.Color.White
        Me.savebtn.Image = My.Resources.Resources.save10
        Me.savebtn.Name = "savebtn"
        Me.savebtn.UseVisualStyleBackColor = False
        '
        'paytypecomb
        '
        resources.ApplyResources(Me.paytypecomb, "paytypecomb")
        Me.paytypecomb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.paytypecomb.FormattingEnabled = True
        Me.paytypecomb.Name = "paytypecomb"
        '
        'A4_check
        '
        resources.ApplyResources(Me.A4_check, "A4_check")
        Me.A4_check.Name = "A4_check"
        Me.A4_check.UseVisualStyleBackColor = True
        '
        'Printcheck
        '
        resources.ApplyResources(Me.Printcheck, "Printcheck")
        Me.Printcheck.Name = "Printcheck"
        Me.Printcheck.UseVisualStyleBackColor = True
        '
        'origin_invoice_no
        '
        resources.ApplyResources(Me.origin_invoice_no, "origin_invoice_no")
        Me.origin_invoice_no.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.origin_invoice_no.Name = "origin_invoice_no"
        '
        'origin_voucher_label
        '
        resources.ApplyResources(Me.origin_voucher_label, "origin_voucher_label")
        Me.origin_voucher_label.ForeColor = System.Drawing.Color.Black
        Me.origin_voucher_label.Name = "origin_voucher_label"
        '
        'Editing_Label
        '
        resources.ApplyResources(Me.Editing_Label, "Editing_Label")
        Me.Editing_Label.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Editing_Label.ForeColor = System.Drawing.Color.Navy
        Me.Editing_Label.Name = "Editing_Label"
        '
        'GunaLinePanel1
        '
        resources.ApplyResources(Me.GunaLinePanel1, "GunaLinePanel1")
        Me.GunaLinePanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GunaLinePanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.GunaLinePanel1.LineColor = System.Drawing.Color.Black
        Me.GunaLinePanel1.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.GunaLinePanel1.Name = "GunaLinePanel1"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.walk_in_client_radio_button)
        Me.Panel1.Controls.Add(Me.client_ledger_radio_button)
        Me.Panel1.Controls.Add(Me.invoicenotxt)
        Me.Panel1.Controls.Add(Me.clientSearchbtn)
        Me.Panel1.Controls.Add(Me.new_customer_btn)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.ClientDetails)
        Me.Panel1.Controls.Add(Me.client_combobox)
        Me.Panel1.Controls.Add(Me.edit)
        Me.Panel1.Controls.Add(Me.client_balance_txt)
        Me.Panel1.Controls.Add(Me.forwardbtn)
        Me.Panel1.Controls.Add(Me.backbtn)
        Me.Panel1.Controls.Add(Me.entryTime)
        Me.Panel1.Controls.Add(Me.entrydate)
        Me.Panel1.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'walk_in_client_radio_button
        '
        resources.ApplyResources(Me.walk_in_client_radio_button, "walk_in_client_radio_button")
        Me.walk_in_client_radio_button.BackColor = System.Drawing.Color.Transparent
        Me.walk_in_client_radio_button.ForeColor = System.Drawing.Color.Black
        Me.walk_in_client_radio_button.Name = "walk_in_client_radio_button"
        Me.walk_in_client_radio_button.UseVisualStyleBackColor = False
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
        'invoicenotxt
        '
        resources.ApplyResources(Me.invoicenotxt, "invoicenotxt")
        Me.invoicenotxt.ForeColor = System.Drawing.Color.Black
        Me.invoicenotxt.Name = "invoicenotxt"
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
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'ClientDetails
        '
        resources.ApplyResources(Me.ClientDetails, "ClientDetails")
        Me.ClientDetails.BackColor = System.Drawing.Color.White
        Me.ClientDetails.Name = "ClientDetails"
        '
        'client_combobox
        '
        resources.ApplyResources(Me.client_combobox, "client_combobox")
        Me.client_combobox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.client_combobox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.client_combobox.FormattingEnabled = True
        Me.client_combobox.Name = "client_combobox"
        Me.client_combobox.Sorted = True
        '
        'edit
        '
        Me.edit.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.edit, "edit")
        Me.edit.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.edit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.edit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.edit.Image = My.Resources.Resources.search_icon__1_
        Me.edit.Name = "edit"
        Me.edit.UseVisualStyleBackColor = False
        '
        'client_balance_txt
        '
        resources.ApplyResources(Me.client_balance_txt, "client_balance_txt")
        Me.client_balance_txt.Name = "client_balance_txt"
        '
        'forwardbtn
        '
        Me.forwardbtn.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.forwardbtn, "forwardbtn")
        Me.forwardbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.forwardbtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.forwardbtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.forwardbtn.Image = My.Resources.Resources.right_arrow
        Me.forwardbtn.Name = "forwardbtn"
        Me.forwardbtn.UseVisualStyleBackColor = False
        '
        'backbtn
        '
        Me.backbtn.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.backbtn, "backbtn")
        Me.backbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.backbtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.backbtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.backbtn.Image = My.Resources.Resources.left_arrow
        Me.backbtn.Name = "backbtn"
        Me.backbtn.UseVisualStyleBackColor = False
        '
        'entryTime
        '
        resources.ApplyResources(Me.entryTime, "entryTime")
        Me.entryTime.Checked = False
        Me.entryTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.entryTime.Name = "entryTime"
        Me.entryTime.ShowUpDown = True
        '
        'entrydate
        '
        resources.ApplyResources(Me.entrydate, "entrydate")
        Me.entrydate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.entrydate.Name = "entrydate"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.DataGridView1)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Azure
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.CornflowerBlue
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Barcode, Me.Description, Me.Expiry_Date, Me.Batch_No, Me.sizeCombo, Me.colorCombo, Me.Unit, Me.Qty, Me.Price, Me.disctype, Me.Discount, Me.Amount, Me.vat_cgst_rate, Me.vat_cgst_amount, Me.sgst_rate, Me.sgstAmt, Me.igstrate, Me.IgstAmt, Me.cessRate, Me.cessAmt, Me.Item_total, Me.itemId, Me.warehouse, Me.product_name2, Me.sl, Me.del_btn, Me.salesPrice, Me.productId})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.DataGridView1.GridColor = System.Drawing.Color.LightSteelBlue
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        '
        'Barcode
        '
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Barcode.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.Barcode, "Barcode")
        Me.Barcode.Name = "Barcode"
        '
        'Description
        '
        Me.Description.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Description.DefaultCellStyle = DataGridViewCellStyle6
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
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Unit.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.Unit, "Unit")
        Me.Unit.Name = "Unit"
        Me.Unit.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Qty
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Qty.DefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.Qty, "Qty")
        Me.Qty.MaxInputLength = 10
        Me.Qty.Name = "Qty"
        Me.Qty.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Price
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Price.DefaultCellStyle = DataGridViewCellStyle9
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
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Discount.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(Me.Discount, "Discount")
        Me.Discount.MaxInputLength = 9
        Me.Discount.Name = "Discount"
        Me.Discount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Amount
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Amount.DefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.Amount, "Amount")
        Me.Amount.Name = "Amount"
        Me.Amount.ReadOnly = True
        Me.Amount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'vat_cgst_rate
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vat_cgst_rate.DefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(Me.vat_cgst_rate, "vat_cgst_rate")
        Me.vat_cgst_rate.Name = "vat_cgst_rate"
        Me.vat_cgst_rate.ReadOnly = True
        Me.vat_cgst_rate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'vat_cgst_amount
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vat_cgst_amount.DefaultCellStyle = DataGridViewCellStyle13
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
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Item_total.DefaultCellStyle = DataGridViewCellStyle14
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
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.Red
        DataGridViewCellStyle15.NullValue = "X"
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.Color.Black
        Me.del_btn.DefaultCellStyle = DataGridViewCellStyle15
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
        'SubTotal_txt
        '
        resources.ApplyResources(Me.SubTotal_txt, "SubTotal_txt")
        Me.SubTotal_txt.BackColor = System.Drawing.Color.Transparent
        Me.SubTotal_txt.BaseColor = System.Drawing.Color.White
        Me.SubTotal_txt.BorderColor = System.Drawing.Color.Silver
        Me.SubTotal_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SubTotal_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.SubTotal_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SubTotal_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.SubTotal_txt.Name = "SubTotal_txt"
        Me.SubTotal_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.SubTotal_txt.ReadOnly = True
        Me.SubTotal_txt.SelectedText = ""
        Me.SubTotal_txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'gross_amt_2
        '
        resources.ApplyResources(Me.gross_amt_2, "gross_amt_2")
        Me.gross_amt_2.BackColor = System.Drawing.Color.Transparent
        Me.gross_amt_2.BaseColor = System.Drawing.Color.White
        Me.gross_amt_2.BorderColor = System.Drawing.Color.Silver
        Me.gross_amt_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.gross_amt_2.FocusedBaseColor = System.Drawing.Color.White
        Me.gross_amt_2.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gross_amt_2.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.gross_amt_2.Name = "gross_amt_2"
        Me.gross_amt_2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.gross_amt_2.ReadOnly = True
        Me.gross_amt_2.SelectedText = ""
        Me.gross_amt_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'vattext
        '
        resources.ApplyResources(Me.vattext, "vattext")
        Me.vattext.BackColor = System.Drawing.Color.Transparent
        Me.vattext.BaseColor = System.Drawing.Color.White
        Me.vattext.BorderColor = System.Drawing.Color.Silver
        Me.vattext.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.vattext.FocusedBaseColor = System.Drawing.Color.White
        Me.vattext.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.vattext.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.vattext.Name = "vattext"
        Me.vattext.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.vattext.ReadOnly = True
        Me.vattext.SelectedText = ""
        Me.vattext.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Name = "Label15"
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
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Name = "Label16"
        '
        'GunaLinePanel5
        '
        Me.GunaLinePanel5.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.GunaLinePanel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GunaLinePanel5.Controls.Add(Me.item_count)
        Me.GunaLinePanel5.Controls.Add(Me.total_item)
        Me.GunaLinePanel5.Controls.Add(Me.Netamttxt)
        Me.GunaLinePanel5.Controls.Add(Me.totalitemLable)
        Me.GunaLinePanel5.Controls.Add(Me.totalqtyLable)
        Me.GunaLinePanel5.Controls.Add(Me.Label39)
        Me.GunaLinePanel5.Controls.Add(Me.disc_from_gross_txt)
        Me.GunaLinePanel5.Controls.Add(Me.Label30)
        Me.GunaLinePanel5.Controls.Add(Me.vattext)
        Me.GunaLinePanel5.Controls.Add(Me.SubTotal_txt)
        Me.GunaLinePanel5.Controls.Add(Me.Label15)
        Me.GunaLinePanel5.Controls.Add(Me.Label16)
        Me.GunaLinePanel5.Controls.Add(Me.gross_amt_2)
        Me.GunaLinePanel5.Controls.Add(Me.disc_from_net_txt)
        Me.GunaLinePanel5.Controls.Add(Me.Label49)
        resources.ApplyResources(Me.GunaLinePanel5, "GunaLinePanel5")
        Me.GunaLinePanel5.LineColor = System.Drawing.Color.Black
        Me.GunaLinePanel5.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.GunaLinePanel5.Name = "GunaLinePanel5"
        '
        'item_count
        '
        resources.ApplyResources(Me.item_count, "item_count")
        Me.item_count.BackColor = System.Drawing.Color.Transparent
        Me.item_count.ForeColor = System.Drawing.Color.Black
        Me.item_count.Name = "item_count"
        '
        'total_item
        '
        resources.ApplyResources(Me.total_item, "total_item")
        Me.total_item.BackColor = System.Drawing.Color.Transparent
        Me.total_item.ForeColor = System.Drawing.Color.Black
        Me.total_item.Name = "total_item"
        '
        'Netamttxt
        '
        resources.ApplyResources(Me.Netamttxt, "Netamttxt")
        Me.Netamttxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Netamttxt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Netamttxt.ForeColor = System.Drawing.Color.Yellow
        Me.Netamttxt.Name = "Netamttxt"
        '
        'totalitemLable
        '
        resources.ApplyResources(Me.totalitemLable, "totalitemLable")
        Me.totalitemLable.BackColor = System.Drawing.Color.Transparent
        Me.totalitemLable.ForeColor = System.Drawing.Color.Black
        Me.totalitemLable.Name = "totalitemLable"
        '
        'totalqtyLable
        '
        resources.ApplyResources(Me.totalqtyLable, "totalqtyLable")
        Me.totalqtyLable.BackColor = System.Drawing.Color.Transparent
        Me.totalqtyLable.ForeColor = System.Drawing.Color.Black
        Me.totalqtyLable.Name = "totalqtyLable"
        '
        'disc_from_gross_txt
        '
        resources.ApplyResources(Me.disc_from_gross_txt, "disc_from_gross_txt")
        Me.disc_from_gross_txt.BackColor = System.Drawing.Color.Transparent
        Me.disc_from_gross_txt.BaseColor = System.Drawing.Color.White
        Me.disc_from_gross_txt.BorderColor = System.Drawing.Color.Silver
        Me.disc_from_gross_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.disc_from_gross_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.disc_from_gross_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.disc_from_gross_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.disc_from_gross_txt.Name = "disc_from_gross_txt"
        Me.disc_from_gross_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.disc_from_gross_txt.SelectedText = ""
        Me.disc_from_gross_txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'disc_from_net_txt
        '
        resources.ApplyResources(Me.disc_from_net_txt, "disc_from_net_txt")
        Me.disc_from_net_txt.BackColor = System.Drawing.Color.Transparent
        Me.disc_from_net_txt.BaseColor = System.Drawing.Color.White
        Me.disc_from_net_txt.BorderColor = System.Drawing.Color.Silver
        Me.disc_from_net_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.disc_from_net_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.disc_from_net_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.disc_from_net_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.disc_from_net_txt.Name = "disc_from_net_txt"
        Me.disc_from_net_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.disc_from_net_txt.SelectedText = ""
        Me.disc_from_net_txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.ForeColor = System.Drawing.Color.Black
        Me.Label49.Name = "Label49"
        '
        'Barcode_txt
        '
        Me.Barcode_txt.BackColor = System.Drawing.Color.Transparent
        Me.Barcode_txt.BaseColor = System.Drawing.Color.White
        Me.Barcode_txt.BorderColor = System.Drawing.Color.Silver
        Me.Barcode_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Barcode_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.Barcode_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Barcode_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Barcode_txt, "Barcode_txt")
        Me.Barcode_txt.Name = "Barcode_txt"
        Me.Barcode_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.Barcode_txt.Radius = 5
        Me.Barcode_txt.SelectedText = ""
        '
        'barcode_label
        '
        resources.ApplyResources(Me.barcode_label, "barcode_label")
        Me.barcode_label.Name = "barcode_label"
        '
        'NumberPadPanel
        '
        Me.NumberPadPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.NumberPadPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumberPadPanel.Controls.Add(Me.priceBtn)
        Me.NumberPadPanel.Controls.Add(Me.ItemFlowLayoutPanel)
        Me.NumberPadPanel.Controls.Add(Me.No_2_btn)
        Me.NumberPadPanel.Controls.Add(Me.No_back_btn)
        Me.NumberPadPanel.Controls.Add(Me.No_point_btn)
        Me.NumberPadPanel.Controls.Add(Me.amt_mode_btn)
        Me.NumberPadPanel.Controls.Add(Me.qty_mode_btn)
        Me.NumberPadPanel.Controls.Add(Me.value_txt)
        Me.NumberPadPanel.Controls.Add(Me.No_9_btn)
        Me.NumberPadPanel.Controls.Add(Me.No_8_btn)
        Me.NumberPadPanel.Controls.Add(Me.No_7_btn)
        Me.NumberPadPanel.Controls.Add(Me.No_6_btn)
        Me.NumberPadPanel.Controls.Add(Me.No_5_btn)
        Me.NumberPadPanel.Controls.Add(Me.No_4_btn)
        Me.NumberPadPanel.Controls.Add(Me.No_3_btn)
        Me.NumberPadPanel.Controls.Add(Me.No_1_btn)
        Me.NumberPadPanel.Controls.Add(Me.No_0_btn)
        resources.ApplyResources(Me.NumberPadPanel, "NumberPadPanel")
        Me.NumberPadPanel.LineColor = System.Drawing.Color.Black
        Me.NumberPadPanel.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.NumberPadPanel.Name = "NumberPadPanel"
        '
        'priceBtn
        '
        Me.priceBtn.AnimationHoverSpeed = 0.07!
        Me.priceBtn.AnimationSpeed = 0.03!
        Me.priceBtn.BaseColor = System.Drawing.Color.CornflowerBlue
        Me.priceBtn.BorderColor = System.Drawing.Color.Black
        Me.priceBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.priceBtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.priceBtn, "priceBtn")
        Me.priceBtn.ForeColor = System.Drawing.Color.White
        Me.priceBtn.Image = Nothing
        Me.priceBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.priceBtn.Name = "priceBtn"
        Me.priceBtn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.priceBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.priceBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.priceBtn.OnHoverImage = Nothing
        Me.priceBtn.OnPressedColor = System.Drawing.Color.Black
        Me.priceBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ItemFlowLayoutPanel
        '
        resources.ApplyResources(Me.ItemFlowLayoutPanel, "ItemFlowLayoutPanel")
        Me.ItemFlowLayoutPanel.Name = "ItemFlowLayoutPanel"
        '
        'No_2_btn
        '
        Me.No_2_btn.AnimationHoverSpeed = 0.07!
        Me.No_2_btn.AnimationSpeed = 0.03!
        Me.No_2_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_2_btn.BorderColor = System.Drawing.Color.Black
        Me.No_2_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_2_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_2_btn, "No_2_btn")
        Me.No_2_btn.ForeColor = System.Drawing.Color.White
        Me.No_2_btn.Image = Nothing
        Me.No_2_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_2_btn.Name = "No_2_btn"
        Me.No_2_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_2_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_2_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_2_btn.OnHoverImage = Nothing
        Me.No_2_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_2_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_back_btn
        '
        Me.No_back_btn.AnimationHoverSpeed = 0.07!
        Me.No_back_btn.AnimationSpeed = 0.03!
        Me.No_back_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_back_btn.BorderColor = System.Drawing.Color.Black
        Me.No_back_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_back_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_back_btn, "No_back_btn")
        Me.No_back_btn.ForeColor = System.Drawing.Color.White
        Me.No_back_btn.Image = Nothing
        Me.No_back_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_back_btn.Name = "No_back_btn"
        Me.No_back_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_back_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_back_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_back_btn.OnHoverImage = Nothing
        Me.No_back_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_back_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_point_btn
        '
        Me.No_point_btn.AnimationHoverSpeed = 0.07!
        Me.No_point_btn.AnimationSpeed = 0.03!
        Me.No_point_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_point_btn.BorderColor = System.Drawing.Color.Black
        Me.No_point_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_point_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_point_btn, "No_point_btn")
        Me.No_point_btn.ForeColor = System.Drawing.Color.White
        Me.No_point_btn.Image = Nothing
        Me.No_point_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_point_btn.Name = "No_point_btn"
        Me.No_point_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_point_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_point_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_point_btn.OnHoverImage = Nothing
        Me.No_point_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_point_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'amt_mode_btn
        '
        Me.amt_mode_btn.AnimationHoverSpeed = 0.07!
        Me.amt_mode_btn.AnimationSpeed = 0.03!
        Me.amt_mode_btn.BaseColor = System.Drawing.Color.CornflowerBlue
        Me.amt_mode_btn.BorderColor = System.Drawing.Color.Black
        Me.amt_mode_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.amt_mode_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.amt_mode_btn, "amt_mode_btn")
        Me.amt_mode_btn.ForeColor = System.Drawing.Color.White
        Me.amt_mode_btn.Image = Nothing
        Me.amt_mode_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.amt_mode_btn.Name = "amt_mode_btn"
        Me.amt_mode_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.amt_mode_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.amt_mode_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.amt_mode_btn.OnHoverImage = Nothing
        Me.amt_mode_btn.OnPressedColor = System.Drawing.Color.Black
        Me.amt_mode_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'qty_mode_btn
        '
        Me.qty_mode_btn.AnimationHoverSpeed = 0.07!
        Me.qty_mode_btn.AnimationSpeed = 0.03!
        Me.qty_mode_btn.BaseColor = System.Drawing.Color.CornflowerBlue
        Me.qty_mode_btn.BorderColor = System.Drawing.Color.Black
        Me.qty_mode_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.qty_mode_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.qty_mode_btn, "qty_mode_btn")
        Me.qty_mode_btn.ForeColor = System.Drawing.Color.White
        Me.qty_mode_btn.Image = Nothing
        Me.qty_mode_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.qty_mode_btn.Name = "qty_mode_btn"
        Me.qty_mode_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.qty_mode_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.qty_mode_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.qty_mode_btn.OnHoverImage = Nothing
        Me.qty_mode_btn.OnPressedColor = System.Drawing.Color.Black
        Me.qty_mode_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'value_txt
        '
        Me.value_txt.BackColor = System.Drawing.Color.Transparent
        Me.value_txt.BaseColor = System.Drawing.Color.White
        Me.value_txt.BorderColor = System.Drawing.Color.Silver
        Me.value_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.value_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.value_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.value_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.value_txt, "value_txt")
        Me.value_txt.Name = "value_txt"
        Me.value_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.value_txt.SelectedText = ""
        Me.value_txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_9_btn
        '
        Me.No_9_btn.AnimationHoverSpeed = 0.07!
        Me.No_9_btn.AnimationSpeed = 0.03!
        Me.No_9_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_9_btn.BorderColor = System.Drawing.Color.Black
        Me.No_9_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_9_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_9_btn, "No_9_btn")
        Me.No_9_btn.ForeColor = System.Drawing.Color.White
        Me.No_9_btn.Image = Nothing
        Me.No_9_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_9_btn.Name = "No_9_btn"
        Me.No_9_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_9_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_9_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_9_btn.OnHoverImage = Nothing
        Me.No_9_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_9_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_8_btn
        '
        Me.No_8_btn.AnimationHoverSpeed = 0.07!
        Me.No_8_btn.AnimationSpeed = 0.03!
        Me.No_8_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_8_btn.BorderColor = System.Drawing.Color.Black
        Me.No_8_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_8_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_8_btn, "No_8_btn")
        Me.No_8_btn.ForeColor = System.Drawing.Color.White
        Me.No_8_btn.Image = Nothing
        Me.No_8_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_8_btn.Name = "No_8_btn"
        Me.No_8_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_8_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_8_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_8_btn.OnHoverImage = Nothing
        Me.No_8_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_8_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_7_btn
        '
        Me.No_7_btn.AnimationHoverSpeed = 0.07!
        Me.No_7_btn.AnimationSpeed = 0.03!
        Me.No_7_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_7_btn.BorderColor = System.Drawing.Color.Black
        Me.No_7_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_7_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_7_btn, "No_7_btn")
        Me.No_7_btn.ForeColor = System.Drawing.Color.White
        Me.No_7_btn.Image = Nothing
        Me.No_7_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_7_btn.Name = "No_7_btn"
        Me.No_7_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_7_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_7_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_7_btn.OnHoverImage = Nothing
        Me.No_7_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_7_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_6_btn
        '
        Me.No_6_btn.AnimationHoverSpeed = 0.07!
        Me.No_6_btn.AnimationSpeed = 0.03!
        Me.No_6_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_6_btn.BorderColor = System.Drawing.Color.Black
        Me.No_6_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_6_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_6_btn, "No_6_btn")
        Me.No_6_btn.ForeColor = System.Drawing.Color.White
        Me.No_6_btn.Image = Nothing
        Me.No_6_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_6_btn.Name = "No_6_btn"
        Me.No_6_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_6_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_6_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_6_btn.OnHoverImage = Nothing
        Me.No_6_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_6_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_5_btn
        '
        Me.No_5_btn.AnimationHoverSpeed = 0.07!
        Me.No_5_btn.AnimationSpeed = 0.03!
        Me.No_5_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_5_btn.BorderColor = System.Drawing.Color.Black
        Me.No_5_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_5_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_5_btn, "No_5_btn")
        Me.No_5_btn.ForeColor = System.Drawing.Color.White
        Me.No_5_btn.Image = Nothing
        Me.No_5_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_5_btn.Name = "No_5_btn"
        Me.No_5_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_5_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_5_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_5_btn.OnHoverImage = Nothing
        Me.No_5_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_5_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_4_btn
        '
        Me.No_4_btn.AnimationHoverSpeed = 0.07!
        Me.No_4_btn.AnimationSpeed = 0.03!
        Me.No_4_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_4_btn.BorderColor = System.Drawing.Color.Black
        Me.No_4_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_4_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_4_btn, "No_4_btn")
        Me.No_4_btn.ForeColor = System.Drawing.Color.White
        Me.No_4_btn.Image = Nothing
        Me.No_4_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_4_btn.Name = "No_4_btn"
        Me.No_4_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_4_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_4_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_4_btn.OnHoverImage = Nothing
        Me.No_4_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_4_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_3_btn
        '
        Me.No_3_btn.AnimationHoverSpeed = 0.07!
        Me.No_3_btn.AnimationSpeed = 0.03!
        Me.No_3_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_3_btn.BorderColor = System.Drawing.Color.Black
        Me.No_3_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_3_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_3_btn, "No_3_btn")
        Me.No_3_btn.ForeColor = System.Drawing.Color.White
        Me.No_3_btn.Image = Nothing
        Me.No_3_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_3_btn.Name = "No_3_btn"
        Me.No_3_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_3_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_3_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_3_btn.OnHoverImage = Nothing
        Me.No_3_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_3_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_1_btn
        '
        Me.No_1_btn.AnimationHoverSpeed = 0.07!
        Me.No_1_btn.AnimationSpeed = 0.03!
        Me.No_1_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_1_btn.BorderColor = System.Drawing.Color.Black
        Me.No_1_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_1_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_1_btn, "No_1_btn")
        Me.No_1_btn.ForeColor = System.Drawing.Color.White
        Me.No_1_btn.Image = Nothing
        Me.No_1_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_1_btn.Name = "No_1_btn"
        Me.No_1_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_1_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_1_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_1_btn.OnHoverImage = Nothing
        Me.No_1_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_1_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_0_btn
        '
        Me.No_0_btn.AnimationHoverSpeed = 0.07!
        Me.No_0_btn.AnimationSpeed = 0.03!
        Me.No_0_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_0_btn.BorderColor = System.Drawing.Color.Black
        Me.No_0_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_0_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_0_btn, "No_0_btn")
        Me.No_0_btn.ForeColor = System.Drawing.Color.White
        Me.No_0_btn.Image = Nothing
        Me.No_0_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_0_btn.Name = "No_0_btn"
        Me.No_0_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_0_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_0_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_0_btn.OnHoverImage = Nothing
        Me.No_0_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_0_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Ksa_Sample_1
        '
        '
        'PrintDocument1
        '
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
        'VoucherCaptionLabel
        '
        Me.VoucherCaptionLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.VoucherCaptionLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.VoucherCaptionLabel, "VoucherCaptionLabel")
        Me.VoucherCaptionLabel.ForeColor = System.Drawing.Color.AliceBlue
        Me.VoucherCaptionLabel.Name = "VoucherCaptionLabel"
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
        'productsearchLabel
        '
        resources.ApplyResources(Me.productsearchLabel, "productsearchLabel")
        Me.productsearchLabel.Name = "productsearchLabel"
        '
        'productSearchTxt
        '
        resources.ApplyResources(Me.productSearchTxt, "productSearchTxt")
        Me.productSearchTxt.BackColor = System.Drawing.Color.Transparent
        Me.productSearchTxt.BaseColor = System.Drawing.Color.White
        Me.productSearchTxt.BorderColor = System.Drawing.Color.Silver
        Me.productSearchTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.productSearchTxt.FocusedBaseColor = System.Drawing.Color.White
        Me.productSearchTxt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.productSearchTxt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.productSearchTxt.Name = "productSearchTxt"
        Me.productSearchTxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.productSearchTxt.Radius = 5
        Me.productSearchTxt.SelectedText = ""
        '
        'GroupFlowLayoutPanel
        '
        resources.ApplyResources(Me.GroupFlowLayoutPanel, "GroupFlowLayoutPanel")
        Me.GroupFlowLayoutPanel.Name = "GroupFlowLayoutPanel"
        '
        'GunaLinePanel3
        '
        resources.ApplyResources(Me.GunaLinePanel3, "GunaLinePanel3")
        Me.GunaLinePanel3.BackColor = System.Drawing.Color.Transparent
        Me.GunaLinePanel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GunaLinePanel3.LineColor = System.Drawing.Color.Transparent
        Me.GunaLinePanel3.LineRight = 1
        Me.GunaLinePanel3.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.GunaLinePanel3.Name = "GunaLinePanel3"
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
        'mainTableLayoutPanel1
        '
        resources.ApplyResources(Me.mainTableLayoutPanel1, "mainTableLayoutPanel1")
        Me.mainTableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 0)
        Me.mainTableLayoutPanel1.Controls.Add(Me.GroupFlowLayoutPanel, 0, 0)
        Me.mainTableLayoutPanel1.Controls.Add(Me.GunaLinePanel1, 2, 0)
        Me.mainTableLayoutPanel1.Controls.Add(Me.GunaLinePanel4, 3, 0)
        Me.mainTableLayoutPanel1.Name = "mainTableLayoutPanel1"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.Controls.Add(Me.GunaLinePanel3, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.productPanel, 0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'productPanel
        '
        Me.productPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.productPanel.Controls.Add(Me.TableLayoutPanel5)
        resources.ApplyResources(Me.productPanel, "productPanel")
        Me.productPanel.Name = "productPanel"
        '
        'TableLayoutPanel5
        '
        resources.ApplyResources(Me.TableLayoutPanel5, "TableLayoutPanel5")
        Me.TableLayoutPanel5.Controls.Add(Me.Panel4, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Panel3, 0, 0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.productSearchTxt)
        Me.Panel4.Controls.Add(Me.productsearchLabel)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Barcode_txt)
        Me.Panel3.Controls.Add(Me.barcode_label)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.NumberPadPanel, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.GunaLinePanel5, 1, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'inclusiveTaxPrice_checkbox
        '
        resources.ApplyResources(Me.inclusiveTaxPrice_checkbox, "inclusiveTaxPrice_checkbox")
        Me.inclusiveTaxPrice_checkbox.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.inclusiveTaxPrice_checkbox.ForeColor = System.Drawing.Color.AliceBlue
        Me.inclusiveTaxPrice_checkbox.Name = "inclusiveTaxPrice_checkbox"
        Me.inclusiveTaxPrice_checkbox.UseVisualStyleBackColor = False
        '
        'sales_invoice_POS
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.NotesPanel)
        Me.Controls.Add(Me.VoucherSerachPanel)
        Me.Controls.Add(Me.inclusiveTaxPrice_checkbox)
        Me.Controls.Add(Me.Editing_Label)
        Me.Controls.Add(Me.mainTableLayoutPanel1)
        Me.Controls.Add(Me.wholesale_rad)
        Me.Controls.Add(Me.retail_rad)
        Me.Controls.Add(Me.zatcaStatusCodeLabel)
        Me.Controls.Add(Me.zatcaStatusLabel)
        Me.Controls.Add(Me.VoucherCaptionLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "sales_invoice_POS"
        Me.GunaLinePanel4.ResumeLayout(False)
        Me.GunaLinePanel4.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.GunaLinePanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.VoucherSerachPanel.ResumeLayout(False)
        Me.VoucherSerachPanel.PerformLayout()
        Me.GunaLinePanel5.ResumeLayout(False)
        Me.NumberPadPanel.ResumeLayout(False)
        Me.NotesPanel.ResumeLayout(False)
        Me.NotesPanel.PerformLayout()
        Me.mainTableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.productPanel.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
