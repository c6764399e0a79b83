Partial Class PetrolStation_FuelSaleForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(PetrolStation_FuelSaleForm))
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.VehicleNo_txt = New System.Windows.Forms.TextBox()
        Me.lblVoucherNo = New System.Windows.Forms.Label()
        Me.voucherNotxt = New System.Windows.Forms.TextBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.saleDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.lblNozzle = New System.Windows.Forms.Label()
        Me.nozzleCombo = New System.Windows.Forms.ComboBox()
        Me.lblClient = New System.Windows.Forms.Label()
        Me.clientCombo = New System.Windows.Forms.ComboBox()
        Me.lblPump = New System.Windows.Forms.Label()
        Me.pumpCombo = New System.Windows.Forms.ComboBox()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.qtytxt = New System.Windows.Forms.TextBox()
        Me.lblNetAmt = New System.Windows.Forms.Label()
        Me.netAmttxt = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.clearbtn = New System.Windows.Forms.Button()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.records_Gridview = New Guna.UI.WinForms.GunaDataGridView()
        Me.VoucherSerachPanel = New System.Windows.Forms.Panel()
        Me.invalid_number_labl = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Edittxt = New System.Windows.Forms.TextBox()
        Me.total_lbl = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.ltr_lbl = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.vat_lbl = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.amt_lbl = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.unitPricetxt = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.oil_type_lbl = New System.Windows.Forms.Label()
        Me.FuelTypePanel = New System.Windows.Forms.Panel()
        Me.Okbtnpanel = New System.Windows.Forms.Button()
        Me.Exitpanel = New System.Windows.Forms.Button()
        Me.clientSearchbtn = New System.Windows.Forms.Button()
        Me.new_customer_btn = New System.Windows.Forms.Button()
        Me.edit = New System.Windows.Forms.Button()
        Me.backbtn = New System.Windows.Forms.Button()
        Me.forwardbtn = New System.Windows.Forms.Button()
        Me.Printcheck = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.VoucherSerachPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Headerlabel
        '
        Me.Headerlabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.Headerlabel.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Headerlabel.Location = New System.Drawing.Point(0, 0)
        Me.Headerlabel.Name = "Headerlabel"
        Me.Headerlabel.Size = New System.Drawing.Size(1253, 42)
        Me.Headerlabel.TabIndex = 0
        Me.Headerlabel.Text = "Fuel Sale"
        Me.Headerlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.clientSearchbtn)
        Me.Panel1.Controls.Add(Me.new_customer_btn)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.VehicleNo_txt)
        Me.Panel1.Controls.Add(Me.edit)
        Me.Panel1.Controls.Add(Me.backbtn)
        Me.Panel1.Controls.Add(Me.forwardbtn)
        Me.Panel1.Controls.Add(Me.lblVoucherNo)
        Me.Panel1.Controls.Add(Me.voucherNotxt)
        Me.Panel1.Controls.Add(Me.lblDate)
        Me.Panel1.Controls.Add(Me.saleDatePicker)
        Me.Panel1.Controls.Add(Me.lblNozzle)
        Me.Panel1.Controls.Add(Me.nozzleCombo)
        Me.Panel1.Controls.Add(Me.lblClient)
        Me.Panel1.Controls.Add(Me.clientCombo)
        Me.Panel1.Controls.Add(Me.lblPump)
        Me.Panel1.Controls.Add(Me.pumpCombo)
        Me.Panel1.Controls.Add(Me.lblQty)
        Me.Panel1.Controls.Add(Me.qtytxt)
        Me.Panel1.Controls.Add(Me.lblNetAmt)
        Me.Panel1.Controls.Add(Me.netAmttxt)
        Me.Panel1.Location = New System.Drawing.Point(13, 143)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(923, 96)
        Me.Panel1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(562, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 15)
        Me.Label1.TabIndex = 80
        Me.Label1.Text = "Vehicle No"
        '
        'VehicleNo_txt
        '
        Me.VehicleNo_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.VehicleNo_txt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.VehicleNo_txt.Location = New System.Drawing.Point(634, 10)
        Me.VehicleNo_txt.Name = "VehicleNo_txt"
        Me.VehicleNo_txt.Size = New System.Drawing.Size(107, 24)
        Me.VehicleNo_txt.TabIndex = 81
        Me.VehicleNo_txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVoucherNo
        '
        Me.lblVoucherNo.AutoSize = True
        Me.lblVoucherNo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblVoucherNo.Location = New System.Drawing.Point(14, 11)
        Me.lblVoucherNo.Name = "lblVoucherNo"
        Me.lblVoucherNo.Size = New System.Drawing.Size(72, 15)
        Me.lblVoucherNo.TabIndex = 0
        Me.lblVoucherNo.Text = "Voucher No"
        '
        'voucherNotxt
        '
        Me.voucherNotxt.BackColor = System.Drawing.Color.White
        Me.voucherNotxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.voucherNotxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.voucherNotxt.Location = New System.Drawing.Point(100, 8)
        Me.voucherNotxt.MaxLength = 50
        Me.voucherNotxt.Name = "voucherNotxt"
        Me.voucherNotxt.ReadOnly = True
        Me.voucherNotxt.Size = New System.Drawing.Size(70, 24)
        Me.voucherNotxt.TabIndex = 1
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblDate.Location = New System.Drawing.Point(744, 16)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(34, 15)
        Me.lblDate.TabIndex = 2
        Me.lblDate.Text = "Date"
        '
        'saleDatePicker
        '
        Me.saleDatePicker.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.saleDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.saleDatePicker.Location = New System.Drawing.Point(788, 13)
        Me.saleDatePicker.Name = "saleDatePicker"
        Me.saleDatePicker.Size = New System.Drawing.Size(120, 24)
        Me.saleDatePicker.TabIndex = 3
        '
        'lblNozzle
        '
        Me.lblNozzle.AutoSize = True
        Me.lblNozzle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblNozzle.Location = New System.Drawing.Point(245, 60)
        Me.lblNozzle.Name = "lblNozzle"
        Me.lblNozzle.Size = New System.Drawing.Size(45, 15)
        Me.lblNozzle.TabIndex = 4
        Me.lblNozzle.Text = "Nozzle"
        '
        'nozzleCombo
        '
        Me.nozzleCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.nozzleCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.nozzleCombo.FormattingEnabled = True
        Me.nozzleCombo.Location = New System.Drawing.Point(304, 54)
        Me.nozzleCombo.Name = "nozzleCombo"
        Me.nozzleCombo.Size = New System.Drawing.Size(105, 25)
        Me.nozzleCombo.TabIndex = 5
        '
        'lblClient
        '
        Me.lblClient.AutoSize = True
        Me.lblClient.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblClient.Location = New System.Drawing.Point(250, 11)
        Me.lblClient.Name = "lblClient"
        Me.lblClient.Size = New System.Drawing.Size(39, 15)
        Me.lblClient.TabIndex = 6
        Me.lblClient.Text = "Client"
        '
        'clientCombo
        '
        Me.clientCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.clientCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.clientCombo.DropDownWidth = 300
        Me.clientCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.clientCombo.FormattingEnabled = True
        Me.clientCombo.Location = New System.Drawing.Point(304, 8)
        Me.clientCombo.Name = "clientCombo"
        Me.clientCombo.Size = New System.Drawing.Size(188, 25)
        Me.clientCombo.TabIndex = 7
        '
        'lblPump
        '
        Me.lblPump.AutoSize = True
        Me.lblPump.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblPump.Location = New System.Drawing.Point(14, 60)
        Me.lblPump.Name = "lblPump"
        Me.lblPump.Size = New System.Drawing.Size(39, 15)
        Me.lblPump.TabIndex = 8
        Me.lblPump.Text = "Pump"
        '
        'pumpCombo
        '
        Me.pumpCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pumpCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.pumpCombo.FormattingEnabled = True
        Me.pumpCombo.Location = New System.Drawing.Point(100, 54)
        Me.pumpCombo.Name = "pumpCombo"
        Me.pumpCombo.Size = New System.Drawing.Size(113, 25)
        Me.pumpCombo.TabIndex = 9
        '
        'lblQty
        '
        Me.lblQty.AutoSize = True
        Me.lblQty.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblQty.Location = New System.Drawing.Point(448, 60)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(38, 15)
        Me.lblQty.TabIndex = 12
        Me.lblQty.Text = "Liters"
        '
        'qtytxt
        '
        Me.qtytxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.qtytxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.qtytxt.Location = New System.Drawing.Point(509, 56)
        Me.qtytxt.Name = "qtytxt"
        Me.qtytxt.Size = New System.Drawing.Size(107, 24)
        Me.qtytxt.TabIndex = 13
        Me.qtytxt.Text = "0.000"
        Me.qtytxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNetAmt
        '
        Me.lblNetAmt.AutoSize = True
        Me.lblNetAmt.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.lblNetAmt.Location = New System.Drawing.Point(694, 63)
        Me.lblNetAmt.Name = "lblNetAmt"
        Me.lblNetAmt.Size = New System.Drawing.Size(84, 17)
        Me.lblNetAmt.TabIndex = 31
        Me.lblNetAmt.Text = "Net Amount"
        '
        'netAmttxt
        '
        Me.netAmttxt.BackColor = System.Drawing.Color.White
        Me.netAmttxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.netAmttxt.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.netAmttxt.Location = New System.Drawing.Point(788, 55)
        Me.netAmttxt.Name = "netAmttxt"
        Me.netAmttxt.Size = New System.Drawing.Size(120, 25)
        Me.netAmttxt.TabIndex = 32
        Me.netAmttxt.Text = "0.00"
        Me.netAmttxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Printcheck)
        Me.GroupBox1.Controls.Add(Me.savebtn)
        Me.GroupBox1.Controls.Add(Me.clearbtn)
        Me.GroupBox1.Controls.Add(Me.exitbtn)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 246)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(923, 56)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'savebtn
        '
        Me.savebtn.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.savebtn.Location = New System.Drawing.Point(14, 14)
        Me.savebtn.Name = "savebtn"
        Me.savebtn.Size = New System.Drawing.Size(110, 32)
        Me.savebtn.TabIndex = 0
        Me.savebtn.Text = "Save"
        Me.savebtn.UseVisualStyleBackColor = True
        '
        'clearbtn
        '
        Me.clearbtn.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.clearbtn.Location = New System.Drawing.Point(134, 14)
        Me.clearbtn.Name = "clearbtn"
        Me.clearbtn.Size = New System.Drawing.Size(110, 32)
        Me.clearbtn.TabIndex = 1
        Me.clearbtn.Text = "Clear"
        Me.clearbtn.UseVisualStyleBackColor = True
        '
        'exitbtn
        '
        Me.exitbtn.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.exitbtn.Location = New System.Drawing.Point(254, 14)
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.Size = New System.Drawing.Size(110, 32)
        Me.exitbtn.TabIndex = 2
        Me.exitbtn.Text = "Close"
        Me.exitbtn.UseVisualStyleBackColor = True
        '
        'records_Gridview
        '
        Me.records_Gridview.AllowUserToAddRows = False
        Me.records_Gridview.AllowUserToDeleteRows = False
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.White
        Me.records_Gridview.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle14
        Me.records_Gridview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.records_Gridview.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.records_Gridview.BackgroundColor = System.Drawing.Color.White
        Me.records_Gridview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.records_Gridview.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.records_Gridview.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.records_Gridview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.records_Gridview.ColumnHeadersHeight = 32
        Me.records_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.records_Gridview.DefaultCellStyle = DataGridViewCellStyle16
        Me.records_Gridview.EnableHeadersVisualStyles = False
        Me.records_Gridview.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.Location = New System.Drawing.Point(12, 308)
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.ReadOnly = True
        Me.records_Gridview.RowHeadersVisible = False
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.records_Gridview.Size = New System.Drawing.Size(923, 240)
        Me.records_Gridview.TabIndex = 3
        Me.records_Gridview.Theme = Guna.UI.WinForms.GunaDataGridViewPresetThemes.Guna
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.BackColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.Font = Nothing
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.ForeColor = System.Drawing.Color.Empty
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.SelectionForeColor = System.Drawing.Color.Empty
        Me.records_Gridview.ThemeStyle.BackColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.ThemeStyle.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.ThemeStyle.HeaderStyle.BorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.records_Gridview.ThemeStyle.HeaderStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.records_Gridview.ThemeStyle.HeaderStyle.ForeColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.HeaderStyle.HeaightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.records_Gridview.ThemeStyle.HeaderStyle.Height = 32
        Me.records_Gridview.ThemeStyle.ReadOnly = True
        Me.records_Gridview.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.records_Gridview.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.records_Gridview.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.records_Gridview.ThemeStyle.RowsStyle.Height = 22
        Me.records_Gridview.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        '
        'VoucherSerachPanel
        '
        Me.VoucherSerachPanel.BackColor = System.Drawing.Color.Transparent
        Me.VoucherSerachPanel.Controls.Add(Me.invalid_number_labl)
        Me.VoucherSerachPanel.Controls.Add(Me.Okbtnpanel)
        Me.VoucherSerachPanel.Controls.Add(Me.Exitpanel)
        Me.VoucherSerachPanel.Controls.Add(Me.Label18)
        Me.VoucherSerachPanel.Controls.Add(Me.Edittxt)
        Me.VoucherSerachPanel.Location = New System.Drawing.Point(361, 338)
        Me.VoucherSerachPanel.Name = "VoucherSerachPanel"
        Me.VoucherSerachPanel.Size = New System.Drawing.Size(258, 149)
        Me.VoucherSerachPanel.TabIndex = 213
        Me.VoucherSerachPanel.Visible = False
        '
        'invalid_number_labl
        '
        Me.invalid_number_labl.AutoSize = True
        Me.invalid_number_labl.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.invalid_number_labl.ForeColor = System.Drawing.Color.Maroon
        Me.invalid_number_labl.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.invalid_number_labl.Location = New System.Drawing.Point(123, 16)
        Me.invalid_number_labl.Name = "invalid_number_labl"
        Me.invalid_number_labl.Size = New System.Drawing.Size(93, 13)
        Me.invalid_number_labl.TabIndex = 4
        Me.invalid_number_labl.Text = "Invalid Number"
        Me.invalid_number_labl.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(19, 23)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(57, 16)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "Bill No."
        '
        'Edittxt
        '
        Me.Edittxt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Edittxt.Location = New System.Drawing.Point(19, 42)
        Me.Edittxt.Name = "Edittxt"
        Me.Edittxt.Size = New System.Drawing.Size(194, 26)
        Me.Edittxt.TabIndex = 0
        '
        'total_lbl
        '
        Me.total_lbl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.total_lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.total_lbl.ForeColor = System.Drawing.Color.Black
        Me.total_lbl.Location = New System.Drawing.Point(1051, 330)
        Me.total_lbl.Name = "total_lbl"
        Me.total_lbl.Size = New System.Drawing.Size(202, 31)
        Me.total_lbl.TabIndex = 224
        Me.total_lbl.Text = "0.000"
        Me.total_lbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(954, 345)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(63, 13)
        Me.Label29.TabIndex = 223
        Me.Label29.Text = "Net Amount"
        '
        'ltr_lbl
        '
        Me.ltr_lbl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ltr_lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ltr_lbl.ForeColor = System.Drawing.Color.Black
        Me.ltr_lbl.Location = New System.Drawing.Point(1051, 199)
        Me.ltr_lbl.Name = "ltr_lbl"
        Me.ltr_lbl.Size = New System.Drawing.Size(202, 31)
        Me.ltr_lbl.TabIndex = 222
        Me.ltr_lbl.Text = "0.000"
        Me.ltr_lbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(954, 217)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(27, 13)
        Me.Label25.TabIndex = 221
        Me.Label25.Text = "Litre"
        '
        'vat_lbl
        '
        Me.vat_lbl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vat_lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vat_lbl.ForeColor = System.Drawing.Color.Black
        Me.vat_lbl.Location = New System.Drawing.Point(1051, 288)
        Me.vat_lbl.Name = "vat_lbl"
        Me.vat_lbl.Size = New System.Drawing.Size(202, 31)
        Me.vat_lbl.TabIndex = 220
        Me.vat_lbl.Text = "0.000"
        Me.vat_lbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(954, 306)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(62, 13)
        Me.Label26.TabIndex = 219
        Me.Label26.Text = "Vat Amount"
        '
        'amt_lbl
        '
        Me.amt_lbl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.amt_lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amt_lbl.ForeColor = System.Drawing.Color.Black
        Me.amt_lbl.Location = New System.Drawing.Point(1051, 242)
        Me.amt_lbl.Name = "amt_lbl"
        Me.amt_lbl.Size = New System.Drawing.Size(202, 31)
        Me.amt_lbl.TabIndex = 218
        Me.amt_lbl.Text = "0.000"
        Me.amt_lbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(954, 260)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(43, 13)
        Me.Label14.TabIndex = 217
        Me.Label14.Text = "Amount"
        '
        'unitPricetxt
        '
        Me.unitPricetxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.unitPricetxt.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.unitPricetxt.ForeColor = System.Drawing.Color.Black
        Me.unitPricetxt.Location = New System.Drawing.Point(1059, 157)
        Me.unitPricetxt.Name = "unitPricetxt"
        Me.unitPricetxt.Size = New System.Drawing.Size(194, 31)
        Me.unitPricetxt.TabIndex = 216
        Me.unitPricetxt.Text = "0.000"
        Me.unitPricetxt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(954, 172)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(94, 13)
        Me.Label12.TabIndex = 215
        Me.Label12.Text = "Fuel Rate with Vat"
        '
        'oil_type_lbl
        '
        Me.oil_type_lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 50.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.oil_type_lbl.ForeColor = System.Drawing.Color.IndianRed
        Me.oil_type_lbl.Location = New System.Drawing.Point(954, 54)
        Me.oil_type_lbl.Name = "oil_type_lbl"
        Me.oil_type_lbl.Size = New System.Drawing.Size(299, 76)
        Me.oil_type_lbl.TabIndex = 214
        Me.oil_type_lbl.Text = "FUEL"
        Me.oil_type_lbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FuelTypePanel
        '
        Me.FuelTypePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FuelTypePanel.Location = New System.Drawing.Point(13, 45)
        Me.FuelTypePanel.Name = "FuelTypePanel"
        Me.FuelTypePanel.Size = New System.Drawing.Size(920, 89)
        Me.FuelTypePanel.TabIndex = 227
        '
        'Okbtnpanel
        '
        Me.Okbtnpanel.BackColor = System.Drawing.Color.DarkTurquoise
        Me.Okbtnpanel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Okbtnpanel.Image = My.Resources.Resources.search_icon__1_
        Me.Okbtnpanel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Okbtnpanel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Okbtnpanel.Location = New System.Drawing.Point(19, 75)
        Me.Okbtnpanel.Name = "Okbtnpanel"
        Me.Okbtnpanel.Size = New System.Drawing.Size(78, 29)
        Me.Okbtnpanel.TabIndex = 3
        Me.Okbtnpanel.Text = "Search"
        Me.Okbtnpanel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Okbtnpanel.UseVisualStyleBackColor = False
        '
        'Exitpanel
        '
        Me.Exitpanel.BackColor = System.Drawing.Color.DarkTurquoise
        Me.Exitpanel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Exitpanel.Image = My.Resources.Resources.Users_Exit_icon
        Me.Exitpanel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Exitpanel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Exitpanel.Location = New System.Drawing.Point(139, 74)
        Me.Exitpanel.Name = "Exitpanel"
        Me.Exitpanel.Size = New System.Drawing.Size(76, 29)
        Me.Exitpanel.TabIndex = 2
        Me.Exitpanel.Text = "Exit"
        Me.Exitpanel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Exitpanel.UseVisualStyleBackColor = False
        '
        'clientSearchbtn
        '
        Me.clientSearchbtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.clientSearchbtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.clientSearchbtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.clientSearchbtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!)
        Me.clientSearchbtn.Image = My.Resources.Resources.search
        Me.clientSearchbtn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.clientSearchbtn.Location = New System.Drawing.Point(500, 8)
        Me.clientSearchbtn.Name = "clientSearchbtn"
        Me.clientSearchbtn.Size = New System.Drawing.Size(25, 25)
        Me.clientSearchbtn.TabIndex = 197
        Me.clientSearchbtn.UseVisualStyleBackColor = False
        '
        'new_customer_btn
        '
        Me.new_customer_btn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.new_customer_btn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.new_customer_btn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.new_customer_btn.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!)
        Me.new_customer_btn.Image = My.Resources.Resources.add5
        Me.new_customer_btn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.new_customer_btn.Location = New System.Drawing.Point(531, 8)
        Me.new_customer_btn.Name = "new_customer_btn"
        Me.new_customer_btn.Size = New System.Drawing.Size(25, 25)
        Me.new_customer_btn.TabIndex = 196
        Me.new_customer_btn.UseVisualStyleBackColor = False
        '
        'edit
        '
        Me.edit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.edit.BackColor = System.Drawing.Color.Transparent
        Me.edit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.edit.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.edit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.edit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.edit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.edit.Image = My.Resources.Resources.search_icon__1_
        Me.edit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.edit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.edit.Location = New System.Drawing.Point(200, -4)
        Me.edit.Name = "edit"
        Me.edit.Size = New System.Drawing.Size(27, 20)
        Me.edit.TabIndex = 79
        Me.edit.UseVisualStyleBackColor = False
        '
        'backbtn
        '
        Me.backbtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.backbtn.BackColor = System.Drawing.Color.Transparent
        Me.backbtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.backbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.backbtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.backbtn.Image = My.Resources.Resources.left_arrow
        Me.backbtn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.backbtn.Location = New System.Drawing.Point(177, 12)
        Me.backbtn.Name = "backbtn"
        Me.backbtn.Size = New System.Drawing.Size(26, 21)
        Me.backbtn.TabIndex = 78
        Me.backbtn.UseVisualStyleBackColor = False
        '
        'forwardbtn
        '
        Me.forwardbtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.forwardbtn.BackColor = System.Drawing.Color.Transparent
        Me.forwardbtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.forwardbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.forwardbtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.forwardbtn.Image = My.Resources.Resources.right_arrow
        Me.forwardbtn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.forwardbtn.Location = New System.Drawing.Point(202, 12)
        Me.forwardbtn.Name = "forwardbtn"
        Me.forwardbtn.Size = New System.Drawing.Size(26, 22)
        Me.forwardbtn.TabIndex = 77
        Me.forwardbtn.UseVisualStyleBackColor = False
        '
        'Printcheck
        '
        Me.Printcheck.AutoSize = True
        Me.Printcheck.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Printcheck.Location = New System.Drawing.Point(441, 29)
        Me.Printcheck.Name = "Printcheck"
        Me.Printcheck.Size = New System.Drawing.Size(47, 17)
        Me.Printcheck.TabIndex = 214
        Me.Printcheck.Text = "Print"
        Me.Printcheck.UseVisualStyleBackColor = True
        '
        'PetrolStation_FuelSaleForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1253, 560)
        Me.Controls.Add(Me.FuelTypePanel)
        Me.Controls.Add(Me.total_lbl)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.ltr_lbl)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.vat_lbl)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.amt_lbl)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.unitPricetxt)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.oil_type_lbl)
        Me.Controls.Add(Me.VoucherSerachPanel)
        Me.Controls.Add(Me.records_Gridview)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Headerlabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PetrolStation_FuelSaleForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fuel Sale"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.VoucherSerachPanel.ResumeLayout(False)
        Me.VoucherSerachPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
