Partial Class PetrolStation_FuelPurchaseForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PetrolStation_FuelPurchaseForm))
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblVoucherNo = New System.Windows.Forms.Label()
        Me.voucherNotxt = New System.Windows.Forms.TextBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.purchaseDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.lblSupplier = New System.Windows.Forms.Label()
        Me.supplierCombo = New System.Windows.Forms.ComboBox()
        Me.supplierSearchbtn = New System.Windows.Forms.Button()
        Me.new_supplier_btn = New System.Windows.Forms.Button()
        Me.lblTank = New System.Windows.Forms.Label()
        Me.tankCombo = New System.Windows.Forms.ComboBox()
        Me.lblSupplierInv = New System.Windows.Forms.Label()
        Me.supplierInvtxt = New System.Windows.Forms.TextBox()
        Me.lblDeliveryNote = New System.Windows.Forms.Label()
        Me.deliveryNotetxt = New System.Windows.Forms.TextBox()
        Me.lblVehicleNo = New System.Windows.Forms.Label()
        Me.vehicleNotxt = New System.Windows.Forms.TextBox()
        Me.lblDriverName = New System.Windows.Forms.Label()
        Me.driverNametxt = New System.Windows.Forms.TextBox()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.qtytxt = New System.Windows.Forms.TextBox()
        Me.lblUnitCost = New System.Windows.Forms.Label()
        Me.unitCosttxt = New System.Windows.Forms.TextBox()
        Me.lblSubTotal = New System.Windows.Forms.Label()
        Me.subTotaltxt = New System.Windows.Forms.TextBox()
        Me.lblDiscount = New System.Windows.Forms.Label()
        Me.discTypeCombo = New System.Windows.Forms.ComboBox()
        Me.discounttxt = New System.Windows.Forms.TextBox()
        Me.lblGrossAmt = New System.Windows.Forms.Label()
        Me.grossAmttxt = New System.Windows.Forms.TextBox()
        Me.lblVatTax = New System.Windows.Forms.Label()
        Me.vatAmttxt = New System.Windows.Forms.TextBox()
        Me.lblSgst = New System.Windows.Forms.Label()
        Me.sgstAmttxt = New System.Windows.Forms.TextBox()
        Me.lblIgst = New System.Windows.Forms.Label()
        Me.igstAmttxt = New System.Windows.Forms.TextBox()
        Me.lblCess = New System.Windows.Forms.Label()
        Me.cessAmttxt = New System.Windows.Forms.TextBox()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.notestxt = New System.Windows.Forms.TextBox()
        Me.lblNetAmt = New System.Windows.Forms.Label()
        Me.netAmttxt = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.clearbtn = New System.Windows.Forms.Button()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.records_Gridview = New Guna.UI.WinForms.GunaDataGridView()
        Me.VoucherSerachPanel = New System.Windows.Forms.Panel()
        Me.invalid_number_labl = New System.Windows.Forms.Label()
        Me.Okbtnpanel = New System.Windows.Forms.Button()
        Me.Exitpanel = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Edittxt = New System.Windows.Forms.TextBox()
        Me.edit = New System.Windows.Forms.Button()
        Me.backbtn = New System.Windows.Forms.Button()
        Me.forwardbtn = New System.Windows.Forms.Button()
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
        Me.Headerlabel.Size = New System.Drawing.Size(960, 42)
        Me.Headerlabel.TabIndex = 0
        Me.Headerlabel.Text = "Fuel Purchase"
        Me.Headerlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.edit)
        Me.Panel1.Controls.Add(Me.backbtn)
        Me.Panel1.Controls.Add(Me.forwardbtn)
        Me.Panel1.Controls.Add(Me.lblVoucherNo)
        Me.Panel1.Controls.Add(Me.voucherNotxt)
        Me.Panel1.Controls.Add(Me.lblDate)
        Me.Panel1.Controls.Add(Me.purchaseDatePicker)
        Me.Panel1.Controls.Add(Me.lblSupplier)
        Me.Panel1.Controls.Add(Me.supplierCombo)
        Me.Panel1.Controls.Add(Me.supplierSearchbtn)
        Me.Panel1.Controls.Add(Me.new_supplier_btn)
        Me.Panel1.Controls.Add(Me.lblTank)
        Me.Panel1.Controls.Add(Me.tankCombo)
        Me.Panel1.Controls.Add(Me.lblSupplierInv)
        Me.Panel1.Controls.Add(Me.supplierInvtxt)
        Me.Panel1.Controls.Add(Me.lblDeliveryNote)
        Me.Panel1.Controls.Add(Me.deliveryNotetxt)
        Me.Panel1.Controls.Add(Me.lblVehicleNo)
        Me.Panel1.Controls.Add(Me.vehicleNotxt)
        Me.Panel1.Controls.Add(Me.lblDriverName)
        Me.Panel1.Controls.Add(Me.driverNametxt)
        Me.Panel1.Controls.Add(Me.lblQty)
        Me.Panel1.Controls.Add(Me.qtytxt)
        Me.Panel1.Controls.Add(Me.lblUnitCost)
        Me.Panel1.Controls.Add(Me.unitCosttxt)
        Me.Panel1.Controls.Add(Me.lblSubTotal)
        Me.Panel1.Controls.Add(Me.subTotaltxt)
        Me.Panel1.Controls.Add(Me.lblDiscount)
        Me.Panel1.Controls.Add(Me.discTypeCombo)
        Me.Panel1.Controls.Add(Me.discounttxt)
        Me.Panel1.Controls.Add(Me.lblGrossAmt)
        Me.Panel1.Controls.Add(Me.grossAmttxt)
        Me.Panel1.Controls.Add(Me.lblVatTax)
        Me.Panel1.Controls.Add(Me.vatAmttxt)
        Me.Panel1.Controls.Add(Me.lblSgst)
        Me.Panel1.Controls.Add(Me.sgstAmttxt)
        Me.Panel1.Controls.Add(Me.lblIgst)
        Me.Panel1.Controls.Add(Me.igstAmttxt)
        Me.Panel1.Controls.Add(Me.lblCess)
        Me.Panel1.Controls.Add(Me.cessAmttxt)
        Me.Panel1.Controls.Add(Me.lblNotes)
        Me.Panel1.Controls.Add(Me.notestxt)
        Me.Panel1.Controls.Add(Me.lblNetAmt)
        Me.Panel1.Controls.Add(Me.netAmttxt)
        Me.Panel1.Location = New System.Drawing.Point(12, 52)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(936, 214)
        Me.Panel1.TabIndex = 1
        '
        'lblVoucherNo
        '
        Me.lblVoucherNo.AutoSize = True
        Me.lblVoucherNo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblVoucherNo.Location = New System.Drawing.Point(14, 16)
        Me.lblVoucherNo.Name = "lblVoucherNo"
        Me.lblVoucherNo.Size = New System.Drawing.Size(72, 15)
        Me.lblVoucherNo.TabIndex = 0
        Me.lblVoucherNo.Text = "Voucher No"
        '
        'voucherNotxt
        '
        Me.voucherNotxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.voucherNotxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.voucherNotxt.Location = New System.Drawing.Point(108, 13)
        Me.voucherNotxt.MaxLength = 50
        Me.voucherNotxt.Name = "voucherNotxt"
        Me.voucherNotxt.Size = New System.Drawing.Size(65, 24)
        Me.voucherNotxt.TabIndex = 1
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblDate.Location = New System.Drawing.Point(234, 16)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(34, 15)
        Me.lblDate.TabIndex = 2
        Me.lblDate.Text = "Date"
        '
        'purchaseDatePicker
        '
        Me.purchaseDatePicker.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.purchaseDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.purchaseDatePicker.Location = New System.Drawing.Point(278, 13)
        Me.purchaseDatePicker.Name = "purchaseDatePicker"
        Me.purchaseDatePicker.Size = New System.Drawing.Size(115, 24)
        Me.purchaseDatePicker.TabIndex = 3
        '
        'lblSupplier
        '
        Me.lblSupplier.AutoSize = True
        Me.lblSupplier.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSupplier.Location = New System.Drawing.Point(404, 16)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(53, 15)
        Me.lblSupplier.TabIndex = 4
        Me.lblSupplier.Text = "Supplier"
        '
        'supplierCombo
        '
        Me.supplierCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.supplierCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.supplierCombo.DropDownWidth = 300
        Me.supplierCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.supplierCombo.FormattingEnabled = True
        Me.supplierCombo.Location = New System.Drawing.Point(466, 13)
        Me.supplierCombo.Name = "supplierCombo"
        Me.supplierCombo.Size = New System.Drawing.Size(155, 25)
        Me.supplierCombo.TabIndex = 5
        '
        'supplierSearchbtn
        '
        Me.supplierSearchbtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.supplierSearchbtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.supplierSearchbtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!)
        Me.supplierSearchbtn.Image = Global.RALDANO.My.Resources.Resources.search
        Me.supplierSearchbtn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.supplierSearchbtn.Location = New System.Drawing.Point(625, 13)
        Me.supplierSearchbtn.Name = "supplierSearchbtn"
        Me.supplierSearchbtn.Size = New System.Drawing.Size(25, 25)
        Me.supplierSearchbtn.TabIndex = 197
        Me.supplierSearchbtn.UseVisualStyleBackColor = False
        '
        'new_supplier_btn
        '
        Me.new_supplier_btn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.new_supplier_btn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.new_supplier_btn.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!)
        Me.new_supplier_btn.Image = Global.RALDANO.My.Resources.Resources.add5
        Me.new_supplier_btn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.new_supplier_btn.Location = New System.Drawing.Point(654, 13)
        Me.new_supplier_btn.Name = "new_supplier_btn"
        Me.new_supplier_btn.Size = New System.Drawing.Size(25, 25)
        Me.new_supplier_btn.TabIndex = 196
        Me.new_supplier_btn.UseVisualStyleBackColor = False
        '
        'lblTank
        '
        Me.lblTank.AutoSize = True
        Me.lblTank.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTank.Location = New System.Drawing.Point(688, 16)
        Me.lblTank.Name = "lblTank"
        Me.lblTank.Size = New System.Drawing.Size(33, 15)
        Me.lblTank.TabIndex = 6
        Me.lblTank.Text = "Tank"
        '
        'tankCombo
        '
        Me.tankCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tankCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.tankCombo.FormattingEnabled = True
        Me.tankCombo.Location = New System.Drawing.Point(740, 13)
        Me.tankCombo.Name = "tankCombo"
        Me.tankCombo.Size = New System.Drawing.Size(180, 25)
        Me.tankCombo.TabIndex = 7
        '
        'lblSupplierInv
        '
        Me.lblSupplierInv.AutoSize = True
        Me.lblSupplierInv.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSupplierInv.Location = New System.Drawing.Point(14, 54)
        Me.lblSupplierInv.Name = "lblSupplierInv"
        Me.lblSupplierInv.Size = New System.Drawing.Size(84, 15)
        Me.lblSupplierInv.TabIndex = 8
        Me.lblSupplierInv.Text = "Supplier Inv #"
        '
        'supplierInvtxt
        '
        Me.supplierInvtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.supplierInvtxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.supplierInvtxt.Location = New System.Drawing.Point(108, 51)
        Me.supplierInvtxt.MaxLength = 50
        Me.supplierInvtxt.Name = "supplierInvtxt"
        Me.supplierInvtxt.Size = New System.Drawing.Size(115, 24)
        Me.supplierInvtxt.TabIndex = 9
        '
        'lblDeliveryNote
        '
        Me.lblDeliveryNote.AutoSize = True
        Me.lblDeliveryNote.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblDeliveryNote.Location = New System.Drawing.Point(234, 54)
        Me.lblDeliveryNote.Name = "lblDeliveryNote"
        Me.lblDeliveryNote.Size = New System.Drawing.Size(85, 15)
        Me.lblDeliveryNote.TabIndex = 10
        Me.lblDeliveryNote.Text = "Delivery Note"
        '
        'deliveryNotetxt
        '
        Me.deliveryNotetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.deliveryNotetxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.deliveryNotetxt.Location = New System.Drawing.Point(328, 51)
        Me.deliveryNotetxt.MaxLength = 50
        Me.deliveryNotetxt.Name = "deliveryNotetxt"
        Me.deliveryNotetxt.Size = New System.Drawing.Size(115, 24)
        Me.deliveryNotetxt.TabIndex = 11
        '
        'lblVehicleNo
        '
        Me.lblVehicleNo.AutoSize = True
        Me.lblVehicleNo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblVehicleNo.Location = New System.Drawing.Point(454, 54)
        Me.lblVehicleNo.Name = "lblVehicleNo"
        Me.lblVehicleNo.Size = New System.Drawing.Size(66, 15)
        Me.lblVehicleNo.TabIndex = 12
        Me.lblVehicleNo.Text = "Vehicle No"
        '
        'vehicleNotxt
        '
        Me.vehicleNotxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.vehicleNotxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.vehicleNotxt.Location = New System.Drawing.Point(532, 51)
        Me.vehicleNotxt.MaxLength = 30
        Me.vehicleNotxt.Name = "vehicleNotxt"
        Me.vehicleNotxt.Size = New System.Drawing.Size(115, 24)
        Me.vehicleNotxt.TabIndex = 13
        '
        'lblDriverName
        '
        Me.lblDriverName.AutoSize = True
        Me.lblDriverName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblDriverName.Location = New System.Drawing.Point(658, 54)
        Me.lblDriverName.Name = "lblDriverName"
        Me.lblDriverName.Size = New System.Drawing.Size(79, 15)
        Me.lblDriverName.TabIndex = 14
        Me.lblDriverName.Text = "Driver Name"
        '
        'driverNametxt
        '
        Me.driverNametxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.driverNametxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.driverNametxt.Location = New System.Drawing.Point(740, 51)
        Me.driverNametxt.MaxLength = 100
        Me.driverNametxt.Name = "driverNametxt"
        Me.driverNametxt.Size = New System.Drawing.Size(180, 24)
        Me.driverNametxt.TabIndex = 15
        '
        'lblQty
        '
        Me.lblQty.AutoSize = True
        Me.lblQty.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblQty.Location = New System.Drawing.Point(14, 92)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(44, 15)
        Me.lblQty.TabIndex = 16
        Me.lblQty.Text = "Qty (L)"
        '
        'qtytxt
        '
        Me.qtytxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.qtytxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.qtytxt.Location = New System.Drawing.Point(108, 89)
        Me.qtytxt.Name = "qtytxt"
        Me.qtytxt.Size = New System.Drawing.Size(115, 24)
        Me.qtytxt.TabIndex = 17
        Me.qtytxt.Text = "0.00"
        Me.qtytxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblUnitCost
        '
        Me.lblUnitCost.AutoSize = True
        Me.lblUnitCost.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblUnitCost.Location = New System.Drawing.Point(234, 92)
        Me.lblUnitCost.Name = "lblUnitCost"
        Me.lblUnitCost.Size = New System.Drawing.Size(58, 15)
        Me.lblUnitCost.TabIndex = 18
        Me.lblUnitCost.Text = "Unit Cost"
        '
        'unitCosttxt
        '
        Me.unitCosttxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.unitCosttxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.unitCosttxt.Location = New System.Drawing.Point(328, 89)
        Me.unitCosttxt.Name = "unitCosttxt"
        Me.unitCosttxt.Size = New System.Drawing.Size(115, 24)
        Me.unitCosttxt.TabIndex = 19
        Me.unitCosttxt.Text = "0.000"
        Me.unitCosttxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSubTotal
        '
        Me.lblSubTotal.AutoSize = True
        Me.lblSubTotal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSubTotal.Location = New System.Drawing.Point(454, 92)
        Me.lblSubTotal.Name = "lblSubTotal"
        Me.lblSubTotal.Size = New System.Drawing.Size(58, 15)
        Me.lblSubTotal.TabIndex = 20
        Me.lblSubTotal.Text = "Sub Total"
        '
        'subTotaltxt
        '
        Me.subTotaltxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.subTotaltxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.subTotaltxt.Location = New System.Drawing.Point(532, 89)
        Me.subTotaltxt.Name = "subTotaltxt"
        Me.subTotaltxt.ReadOnly = True
        Me.subTotaltxt.Size = New System.Drawing.Size(115, 24)
        Me.subTotaltxt.TabIndex = 21
        Me.subTotaltxt.TabStop = False
        Me.subTotaltxt.Text = "0.00"
        Me.subTotaltxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDiscount
        '
        Me.lblDiscount.AutoSize = True
        Me.lblDiscount.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblDiscount.Location = New System.Drawing.Point(658, 92)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Size = New System.Drawing.Size(56, 15)
        Me.lblDiscount.TabIndex = 22
        Me.lblDiscount.Text = "Discount"
        '
        'discTypeCombo
        '
        Me.discTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.discTypeCombo.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.discTypeCombo.FormattingEnabled = True
        Me.discTypeCombo.Items.AddRange(New Object() {"Fixed", "%"})
        Me.discTypeCombo.Location = New System.Drawing.Point(740, 89)
        Me.discTypeCombo.Name = "discTypeCombo"
        Me.discTypeCombo.Size = New System.Drawing.Size(65, 23)
        Me.discTypeCombo.TabIndex = 23
        '
        'discounttxt
        '
        Me.discounttxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.discounttxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.discounttxt.Location = New System.Drawing.Point(810, 89)
        Me.discounttxt.Name = "discounttxt"
        Me.discounttxt.Size = New System.Drawing.Size(110, 24)
        Me.discounttxt.TabIndex = 24
        Me.discounttxt.Text = "0.00"
        Me.discounttxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGrossAmt
        '
        Me.lblGrossAmt.AutoSize = True
        Me.lblGrossAmt.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblGrossAmt.Location = New System.Drawing.Point(14, 130)
        Me.lblGrossAmt.Name = "lblGrossAmt"
        Me.lblGrossAmt.Size = New System.Drawing.Size(65, 15)
        Me.lblGrossAmt.TabIndex = 25
        Me.lblGrossAmt.Text = "Gross Amt"
        '
        'grossAmttxt
        '
        Me.grossAmttxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grossAmttxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.grossAmttxt.Location = New System.Drawing.Point(108, 127)
        Me.grossAmttxt.Name = "grossAmttxt"
        Me.grossAmttxt.ReadOnly = True
        Me.grossAmttxt.Size = New System.Drawing.Size(115, 24)
        Me.grossAmttxt.TabIndex = 26
        Me.grossAmttxt.TabStop = False
        Me.grossAmttxt.Text = "0.00"
        Me.grossAmttxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVatTax
        '
        Me.lblVatTax.AutoSize = True
        Me.lblVatTax.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblVatTax.Location = New System.Drawing.Point(234, 130)
        Me.lblVatTax.Name = "lblVatTax"
        Me.lblVatTax.Size = New System.Drawing.Size(28, 15)
        Me.lblVatTax.TabIndex = 27
        Me.lblVatTax.Text = "VAT"
        '
        'vatAmttxt
        '
        Me.vatAmttxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.vatAmttxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.vatAmttxt.Location = New System.Drawing.Point(328, 127)
        Me.vatAmttxt.Name = "vatAmttxt"
        Me.vatAmttxt.ReadOnly = True
        Me.vatAmttxt.Size = New System.Drawing.Size(115, 24)
        Me.vatAmttxt.TabIndex = 28
        Me.vatAmttxt.TabStop = False
        Me.vatAmttxt.Text = "0.00"
        Me.vatAmttxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSgst
        '
        Me.lblSgst.AutoSize = True
        Me.lblSgst.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSgst.Location = New System.Drawing.Point(454, 130)
        Me.lblSgst.Name = "lblSgst"
        Me.lblSgst.Size = New System.Drawing.Size(37, 15)
        Me.lblSgst.TabIndex = 29
        Me.lblSgst.Text = "SGST"
        '
        'sgstAmttxt
        '
        Me.sgstAmttxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sgstAmttxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.sgstAmttxt.Location = New System.Drawing.Point(502, 127)
        Me.sgstAmttxt.Name = "sgstAmttxt"
        Me.sgstAmttxt.ReadOnly = True
        Me.sgstAmttxt.Size = New System.Drawing.Size(80, 24)
        Me.sgstAmttxt.TabIndex = 30
        Me.sgstAmttxt.TabStop = False
        Me.sgstAmttxt.Text = "0.00"
        Me.sgstAmttxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblIgst
        '
        Me.lblIgst.AutoSize = True
        Me.lblIgst.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblIgst.Location = New System.Drawing.Point(592, 130)
        Me.lblIgst.Name = "lblIgst"
        Me.lblIgst.Size = New System.Drawing.Size(34, 15)
        Me.lblIgst.TabIndex = 31
        Me.lblIgst.Text = "IGST"
        '
        'igstAmttxt
        '
        Me.igstAmttxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.igstAmttxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.igstAmttxt.Location = New System.Drawing.Point(634, 127)
        Me.igstAmttxt.Name = "igstAmttxt"
        Me.igstAmttxt.ReadOnly = True
        Me.igstAmttxt.Size = New System.Drawing.Size(80, 24)
        Me.igstAmttxt.TabIndex = 32
        Me.igstAmttxt.TabStop = False
        Me.igstAmttxt.Text = "0.00"
        Me.igstAmttxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCess
        '
        Me.lblCess.AutoSize = True
        Me.lblCess.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblCess.Location = New System.Drawing.Point(726, 130)
        Me.lblCess.Name = "lblCess"
        Me.lblCess.Size = New System.Drawing.Size(34, 15)
        Me.lblCess.TabIndex = 33
        Me.lblCess.Text = "CESS"
        '
        'cessAmttxt
        '
        Me.cessAmttxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cessAmttxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.cessAmttxt.Location = New System.Drawing.Point(774, 127)
        Me.cessAmttxt.Name = "cessAmttxt"
        Me.cessAmttxt.ReadOnly = True
        Me.cessAmttxt.Size = New System.Drawing.Size(80, 24)
        Me.cessAmttxt.TabIndex = 34
        Me.cessAmttxt.TabStop = False
        Me.cessAmttxt.Text = "0.00"
        Me.cessAmttxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNotes
        '
        Me.lblNotes.AutoSize = True
        Me.lblNotes.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblNotes.Location = New System.Drawing.Point(14, 170)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(40, 15)
        Me.lblNotes.TabIndex = 35
        Me.lblNotes.Text = "Notes"
        '
        'notestxt
        '
        Me.notestxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.notestxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.notestxt.Location = New System.Drawing.Point(108, 167)
        Me.notestxt.MaxLength = 250
        Me.notestxt.Name = "notestxt"
        Me.notestxt.Size = New System.Drawing.Size(539, 24)
        Me.notestxt.TabIndex = 36
        '
        'lblNetAmt
        '
        Me.lblNetAmt.AutoSize = True
        Me.lblNetAmt.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.lblNetAmt.Location = New System.Drawing.Point(658, 170)
        Me.lblNetAmt.Name = "lblNetAmt"
        Me.lblNetAmt.Size = New System.Drawing.Size(84, 17)
        Me.lblNetAmt.TabIndex = 37
        Me.lblNetAmt.Text = "Net Amount"
        '
        'netAmttxt
        '
        Me.netAmttxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.netAmttxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.netAmttxt.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.netAmttxt.Location = New System.Drawing.Point(740, 166)
        Me.netAmttxt.Name = "netAmttxt"
        Me.netAmttxt.ReadOnly = True
        Me.netAmttxt.Size = New System.Drawing.Size(180, 25)
        Me.netAmttxt.TabIndex = 38
        Me.netAmttxt.TabStop = False
        Me.netAmttxt.Text = "0.00"
        Me.netAmttxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.savebtn)
        Me.GroupBox1.Controls.Add(Me.clearbtn)
        Me.GroupBox1.Controls.Add(Me.exitbtn)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 272)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(936, 56)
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
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.records_Gridview.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.records_Gridview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.records_Gridview.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.records_Gridview.BackgroundColor = System.Drawing.Color.White
        Me.records_Gridview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.records_Gridview.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.records_Gridview.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.records_Gridview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.records_Gridview.ColumnHeadersHeight = 32
        Me.records_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.records_Gridview.DefaultCellStyle = DataGridViewCellStyle3
        Me.records_Gridview.EnableHeadersVisualStyles = False
        Me.records_Gridview.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.Location = New System.Drawing.Point(12, 336)
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.ReadOnly = True
        Me.records_Gridview.RowHeadersVisible = False
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.records_Gridview.Size = New System.Drawing.Size(936, 232)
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
        Me.VoucherSerachPanel.Location = New System.Drawing.Point(358, 350)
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
        'Okbtnpanel
        '
        Me.Okbtnpanel.BackColor = System.Drawing.Color.DarkTurquoise
        Me.Okbtnpanel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Okbtnpanel.Image = Global.RALDANO.My.Resources.Resources.search_icon__1_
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
        Me.Exitpanel.Image = Global.RALDANO.My.Resources.Resources.Users_Exit_icon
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
        'edit
        '
        Me.edit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.edit.BackColor = System.Drawing.Color.Transparent
        Me.edit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.edit.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.edit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.edit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.edit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.edit.Image = Global.RALDANO.My.Resources.Resources.search_icon__1_
        Me.edit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.edit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.edit.Location = New System.Drawing.Point(202, 0)
        Me.edit.Name = "edit"
        Me.edit.Size = New System.Drawing.Size(27, 20)
        Me.edit.TabIndex = 82
        Me.edit.UseVisualStyleBackColor = False
        '
        'backbtn
        '
        Me.backbtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.backbtn.BackColor = System.Drawing.Color.Transparent
        Me.backbtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.backbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.backbtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.backbtn.Image = Global.RALDANO.My.Resources.Resources.left_arrow
        Me.backbtn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.backbtn.Location = New System.Drawing.Point(179, 16)
        Me.backbtn.Name = "backbtn"
        Me.backbtn.Size = New System.Drawing.Size(26, 21)
        Me.backbtn.TabIndex = 81
        Me.backbtn.UseVisualStyleBackColor = False
        '
        'forwardbtn
        '
        Me.forwardbtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.forwardbtn.BackColor = System.Drawing.Color.Transparent
        Me.forwardbtn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.forwardbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.forwardbtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.forwardbtn.Image = Global.RALDANO.My.Resources.Resources.right_arrow
        Me.forwardbtn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.forwardbtn.Location = New System.Drawing.Point(204, 16)
        Me.forwardbtn.Name = "forwardbtn"
        Me.forwardbtn.Size = New System.Drawing.Size(26, 22)
        Me.forwardbtn.TabIndex = 80
        Me.forwardbtn.UseVisualStyleBackColor = False
        '
        'PetrolStation_FuelPurchaseForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(960, 580)
        Me.Controls.Add(Me.VoucherSerachPanel)
        Me.Controls.Add(Me.records_Gridview)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Headerlabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PetrolStation_FuelPurchaseForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fuel Purchase"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.VoucherSerachPanel.ResumeLayout(False)
        Me.VoucherSerachPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
