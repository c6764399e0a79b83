<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PetrolStation_FuelTypeForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PetrolStation_FuelTypeForm))
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblFuelCode = New System.Windows.Forms.Label()
        Me.fuelCodetxt = New System.Windows.Forms.TextBox()
        Me.lblFuelName = New System.Windows.Forms.Label()
        Me.fuelNametxt = New System.Windows.Forms.TextBox()
        Me.lblFuelGrade = New System.Windows.Forms.Label()
        Me.fuelGradetxt = New System.Windows.Forms.TextBox()
        Me.lblUnitPrice = New System.Windows.Forms.Label()
        Me.unitPricetxt = New System.Windows.Forms.TextBox()
        Me.lblCostPrice = New System.Windows.Forms.Label()
        Me.costPricetxt = New System.Windows.Forms.TextBox()
        Me.lblVatCgst = New System.Windows.Forms.Label()
        Me.vat_cgst_comp = New System.Windows.Forms.ComboBox()
        Me.lblVatPct = New System.Windows.Forms.Label()
        Me.vat_cgstPercentage = New System.Windows.Forms.TextBox()
        Me.lblSgst = New System.Windows.Forms.Label()
        Me.sgstcombo = New System.Windows.Forms.ComboBox()
        Me.lblSgstPct = New System.Windows.Forms.Label()
        Me.sgstPercentage = New System.Windows.Forms.TextBox()
        Me.lblIgst = New System.Windows.Forms.Label()
        Me.Igstcombo = New System.Windows.Forms.ComboBox()
        Me.lblIgstPct = New System.Windows.Forms.Label()
        Me.IgstPercentage = New System.Windows.Forms.TextBox()
        Me.lblCess = New System.Windows.Forms.Label()
        Me.cesscombo = New System.Windows.Forms.ComboBox()
        Me.lblCessPct = New System.Windows.Forms.Label()
        Me.cessPercentage = New System.Windows.Forms.TextBox()
        Me.statuscheckbox = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.clearbtn = New System.Windows.Forms.Button()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.records_Gridview = New Guna.UI.WinForms.GunaDataGridView()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Headerlabel
        '
        Me.Headerlabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.Headerlabel.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Headerlabel.Location = New System.Drawing.Point(0, 0)
        Me.Headerlabel.Name = "Headerlabel"
        Me.Headerlabel.Size = New System.Drawing.Size(884, 42)
        Me.Headerlabel.TabIndex = 0
        Me.Headerlabel.Text = "Fuel Type Master"
        Me.Headerlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblFuelCode)
        Me.Panel1.Controls.Add(Me.fuelCodetxt)
        Me.Panel1.Controls.Add(Me.lblFuelName)
        Me.Panel1.Controls.Add(Me.fuelNametxt)
        Me.Panel1.Controls.Add(Me.lblFuelGrade)
        Me.Panel1.Controls.Add(Me.fuelGradetxt)
        Me.Panel1.Controls.Add(Me.lblUnitPrice)
        Me.Panel1.Controls.Add(Me.unitPricetxt)
        Me.Panel1.Controls.Add(Me.lblCostPrice)
        Me.Panel1.Controls.Add(Me.costPricetxt)
        Me.Panel1.Controls.Add(Me.lblVatCgst)
        Me.Panel1.Controls.Add(Me.vat_cgst_comp)
        Me.Panel1.Controls.Add(Me.lblVatPct)
        Me.Panel1.Controls.Add(Me.vat_cgstPercentage)
        Me.Panel1.Controls.Add(Me.lblSgst)
        Me.Panel1.Controls.Add(Me.sgstcombo)
        Me.Panel1.Controls.Add(Me.lblSgstPct)
        Me.Panel1.Controls.Add(Me.sgstPercentage)
        Me.Panel1.Controls.Add(Me.lblIgst)
        Me.Panel1.Controls.Add(Me.Igstcombo)
        Me.Panel1.Controls.Add(Me.lblIgstPct)
        Me.Panel1.Controls.Add(Me.IgstPercentage)
        Me.Panel1.Controls.Add(Me.lblCess)
        Me.Panel1.Controls.Add(Me.cesscombo)
        Me.Panel1.Controls.Add(Me.lblCessPct)
        Me.Panel1.Controls.Add(Me.cessPercentage)
        Me.Panel1.Controls.Add(Me.statuscheckbox)
        Me.Panel1.Location = New System.Drawing.Point(12, 52)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(860, 178)
        Me.Panel1.TabIndex = 1
        '
        'lblFuelCode
        '
        Me.lblFuelCode.AutoSize = True
        Me.lblFuelCode.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFuelCode.Location = New System.Drawing.Point(14, 16)
        Me.lblFuelCode.Name = "lblFuelCode"
        Me.lblFuelCode.Size = New System.Drawing.Size(61, 15)
        Me.lblFuelCode.TabIndex = 0
        Me.lblFuelCode.Text = "Fuel Code"
        '
        'fuelCodetxt
        '
        Me.fuelCodetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.fuelCodetxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.fuelCodetxt.Location = New System.Drawing.Point(108, 13)
        Me.fuelCodetxt.MaxLength = 20
        Me.fuelCodetxt.Name = "fuelCodetxt"
        Me.fuelCodetxt.Size = New System.Drawing.Size(150, 24)
        Me.fuelCodetxt.TabIndex = 1
        '
        'lblFuelName
        '
        Me.lblFuelName.AutoSize = True
        Me.lblFuelName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFuelName.Location = New System.Drawing.Point(278, 16)
        Me.lblFuelName.Name = "lblFuelName"
        Me.lblFuelName.Size = New System.Drawing.Size(66, 15)
        Me.lblFuelName.TabIndex = 2
        Me.lblFuelName.Text = "Fuel Name"
        '
        'fuelNametxt
        '
        Me.fuelNametxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.fuelNametxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.fuelNametxt.Location = New System.Drawing.Point(368, 13)
        Me.fuelNametxt.MaxLength = 60
        Me.fuelNametxt.Name = "fuelNametxt"
        Me.fuelNametxt.Size = New System.Drawing.Size(220, 24)
        Me.fuelNametxt.TabIndex = 3
        '
        'lblFuelGrade
        '
        Me.lblFuelGrade.AutoSize = True
        Me.lblFuelGrade.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFuelGrade.Location = New System.Drawing.Point(608, 16)
        Me.lblFuelGrade.Name = "lblFuelGrade"
        Me.lblFuelGrade.Size = New System.Drawing.Size(67, 15)
        Me.lblFuelGrade.TabIndex = 4
        Me.lblFuelGrade.Text = "Fuel Grade"
        '
        'fuelGradetxt
        '
        Me.fuelGradetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.fuelGradetxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.fuelGradetxt.Location = New System.Drawing.Point(696, 13)
        Me.fuelGradetxt.MaxLength = 30
        Me.fuelGradetxt.Name = "fuelGradetxt"
        Me.fuelGradetxt.Size = New System.Drawing.Size(148, 24)
        Me.fuelGradetxt.TabIndex = 5
        '
        'lblUnitPrice
        '
        Me.lblUnitPrice.AutoSize = True
        Me.lblUnitPrice.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblUnitPrice.Location = New System.Drawing.Point(14, 54)
        Me.lblUnitPrice.Name = "lblUnitPrice"
        Me.lblUnitPrice.Size = New System.Drawing.Size(62, 15)
        Me.lblUnitPrice.TabIndex = 6
        Me.lblUnitPrice.Text = "Unit Price"
        '
        'unitPricetxt
        '
        Me.unitPricetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.unitPricetxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.unitPricetxt.Location = New System.Drawing.Point(108, 51)
        Me.unitPricetxt.Name = "unitPricetxt"
        Me.unitPricetxt.Size = New System.Drawing.Size(150, 24)
        Me.unitPricetxt.TabIndex = 7
        Me.unitPricetxt.Text = "0.000"
        Me.unitPricetxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCostPrice
        '
        Me.lblCostPrice.AutoSize = True
        Me.lblCostPrice.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblCostPrice.Location = New System.Drawing.Point(278, 54)
        Me.lblCostPrice.Name = "lblCostPrice"
        Me.lblCostPrice.Size = New System.Drawing.Size(62, 15)
        Me.lblCostPrice.TabIndex = 8
        Me.lblCostPrice.Text = "Cost Price"
        '
        'costPricetxt
        '
        Me.costPricetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.costPricetxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.costPricetxt.Location = New System.Drawing.Point(368, 51)
        Me.costPricetxt.Name = "costPricetxt"
        Me.costPricetxt.Size = New System.Drawing.Size(150, 24)
        Me.costPricetxt.TabIndex = 9
        Me.costPricetxt.Text = "0.000"
        Me.costPricetxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVatCgst
        '
        Me.lblVatCgst.AutoSize = True
        Me.lblVatCgst.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblVatCgst.Location = New System.Drawing.Point(14, 94)
        Me.lblVatCgst.Name = "lblVatCgst"
        Me.lblVatCgst.Size = New System.Drawing.Size(28, 15)
        Me.lblVatCgst.TabIndex = 11
        Me.lblVatCgst.Text = "VAT"
        '
        'vat_cgst_comp
        '
        Me.vat_cgst_comp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.vat_cgst_comp.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.vat_cgst_comp.FormattingEnabled = True
        Me.vat_cgst_comp.Location = New System.Drawing.Point(108, 90)
        Me.vat_cgst_comp.Name = "vat_cgst_comp"
        Me.vat_cgst_comp.Size = New System.Drawing.Size(150, 25)
        Me.vat_cgst_comp.TabIndex = 12
        '
        'lblVatPct
        '
        Me.lblVatPct.AutoSize = True
        Me.lblVatPct.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblVatPct.Location = New System.Drawing.Point(264, 94)
        Me.lblVatPct.Name = "lblVatPct"
        Me.lblVatPct.Size = New System.Drawing.Size(17, 15)
        Me.lblVatPct.TabIndex = 13
        Me.lblVatPct.Text = "%"
        '
        'vat_cgstPercentage
        '
        Me.vat_cgstPercentage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.vat_cgstPercentage.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.vat_cgstPercentage.Location = New System.Drawing.Point(290, 90)
        Me.vat_cgstPercentage.Name = "vat_cgstPercentage"
        Me.vat_cgstPercentage.ReadOnly = True
        Me.vat_cgstPercentage.Size = New System.Drawing.Size(70, 24)
        Me.vat_cgstPercentage.TabIndex = 14
        Me.vat_cgstPercentage.TabStop = False
        Me.vat_cgstPercentage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSgst
        '
        Me.lblSgst.AutoSize = True
        Me.lblSgst.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSgst.Location = New System.Drawing.Point(420, 94)
        Me.lblSgst.Name = "lblSgst"
        Me.lblSgst.Size = New System.Drawing.Size(37, 15)
        Me.lblSgst.TabIndex = 15
        Me.lblSgst.Text = "SGST"
        '
        'sgstcombo
        '
        Me.sgstcombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.sgstcombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.sgstcombo.FormattingEnabled = True
        Me.sgstcombo.Location = New System.Drawing.Point(490, 90)
        Me.sgstcombo.Name = "sgstcombo"
        Me.sgstcombo.Size = New System.Drawing.Size(150, 25)
        Me.sgstcombo.TabIndex = 16
        '
        'lblSgstPct
        '
        Me.lblSgstPct.AutoSize = True
        Me.lblSgstPct.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSgstPct.Location = New System.Drawing.Point(646, 94)
        Me.lblSgstPct.Name = "lblSgstPct"
        Me.lblSgstPct.Size = New System.Drawing.Size(17, 15)
        Me.lblSgstPct.TabIndex = 17
        Me.lblSgstPct.Text = "%"
        '
        'sgstPercentage
        '
        Me.sgstPercentage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sgstPercentage.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.sgstPercentage.Location = New System.Drawing.Point(672, 90)
        Me.sgstPercentage.Name = "sgstPercentage"
        Me.sgstPercentage.ReadOnly = True
        Me.sgstPercentage.Size = New System.Drawing.Size(70, 24)
        Me.sgstPercentage.TabIndex = 18
        Me.sgstPercentage.TabStop = False
        Me.sgstPercentage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblIgst
        '
        Me.lblIgst.AutoSize = True
        Me.lblIgst.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblIgst.Location = New System.Drawing.Point(14, 134)
        Me.lblIgst.Name = "lblIgst"
        Me.lblIgst.Size = New System.Drawing.Size(34, 15)
        Me.lblIgst.TabIndex = 19
        Me.lblIgst.Text = "IGST"
        '
        'Igstcombo
        '
        Me.Igstcombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Igstcombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.Igstcombo.FormattingEnabled = True
        Me.Igstcombo.Location = New System.Drawing.Point(108, 130)
        Me.Igstcombo.Name = "Igstcombo"
        Me.Igstcombo.Size = New System.Drawing.Size(150, 25)
        Me.Igstcombo.TabIndex = 20
        '
        'lblIgstPct
        '
        Me.lblIgstPct.AutoSize = True
        Me.lblIgstPct.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblIgstPct.Location = New System.Drawing.Point(264, 134)
        Me.lblIgstPct.Name = "lblIgstPct"
        Me.lblIgstPct.Size = New System.Drawing.Size(17, 15)
        Me.lblIgstPct.TabIndex = 21
        Me.lblIgstPct.Text = "%"
        '
        'IgstPercentage
        '
        Me.IgstPercentage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IgstPercentage.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.IgstPercentage.Location = New System.Drawing.Point(290, 130)
        Me.IgstPercentage.Name = "IgstPercentage"
        Me.IgstPercentage.ReadOnly = True
        Me.IgstPercentage.Size = New System.Drawing.Size(70, 24)
        Me.IgstPercentage.TabIndex = 22
        Me.IgstPercentage.TabStop = False
        Me.IgstPercentage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCess
        '
        Me.lblCess.AutoSize = True
        Me.lblCess.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblCess.Location = New System.Drawing.Point(420, 134)
        Me.lblCess.Name = "lblCess"
        Me.lblCess.Size = New System.Drawing.Size(34, 15)
        Me.lblCess.TabIndex = 23
        Me.lblCess.Text = "CESS"
        '
        'cesscombo
        '
        Me.cesscombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cesscombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.cesscombo.FormattingEnabled = True
        Me.cesscombo.Location = New System.Drawing.Point(490, 130)
        Me.cesscombo.Name = "cesscombo"
        Me.cesscombo.Size = New System.Drawing.Size(150, 25)
        Me.cesscombo.TabIndex = 24
        '
        'lblCessPct
        '
        Me.lblCessPct.AutoSize = True
        Me.lblCessPct.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblCessPct.Location = New System.Drawing.Point(646, 134)
        Me.lblCessPct.Name = "lblCessPct"
        Me.lblCessPct.Size = New System.Drawing.Size(17, 15)
        Me.lblCessPct.TabIndex = 25
        Me.lblCessPct.Text = "%"
        '
        'cessPercentage
        '
        Me.cessPercentage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cessPercentage.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.cessPercentage.Location = New System.Drawing.Point(672, 130)
        Me.cessPercentage.Name = "cessPercentage"
        Me.cessPercentage.ReadOnly = True
        Me.cessPercentage.Size = New System.Drawing.Size(70, 24)
        Me.cessPercentage.TabIndex = 26
        Me.cessPercentage.TabStop = False
        Me.cessPercentage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'statuscheckbox
        '
        Me.statuscheckbox.AutoSize = True
        Me.statuscheckbox.Checked = True
        Me.statuscheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.statuscheckbox.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.statuscheckbox.Location = New System.Drawing.Point(608, 53)
        Me.statuscheckbox.Name = "statuscheckbox"
        Me.statuscheckbox.Size = New System.Drawing.Size(62, 19)
        Me.statuscheckbox.TabIndex = 10
        Me.statuscheckbox.Text = "Active"
        Me.statuscheckbox.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.savebtn)
        Me.GroupBox1.Controls.Add(Me.clearbtn)
        Me.GroupBox1.Controls.Add(Me.exitbtn)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 236)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(860, 56)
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
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.records_Gridview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.records_Gridview.ColumnHeadersHeight = 32
        Me.records_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.records_Gridview.DefaultCellStyle = DataGridViewCellStyle3
        Me.records_Gridview.EnableHeadersVisualStyles = False
        Me.records_Gridview.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.Location = New System.Drawing.Point(12, 300)
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.ReadOnly = True
        Me.records_Gridview.RowHeadersVisible = False
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.records_Gridview.Size = New System.Drawing.Size(860, 228)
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
        'PetrolStation_FuelTypeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 540)
        Me.Controls.Add(Me.records_Gridview)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Headerlabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PetrolStation_FuelTypeForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fuel Type Master"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Headerlabel As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblFuelCode As Label
    Friend WithEvents fuelCodetxt As TextBox
    Friend WithEvents lblFuelName As Label
    Friend WithEvents fuelNametxt As TextBox
    Friend WithEvents lblFuelGrade As Label
    Friend WithEvents fuelGradetxt As TextBox
    Friend WithEvents lblUnitPrice As Label
    Friend WithEvents unitPricetxt As TextBox
    Friend WithEvents lblCostPrice As Label
    Friend WithEvents costPricetxt As TextBox
    Friend WithEvents lblVatCgst As Label
    Friend WithEvents vat_cgst_comp As ComboBox
    Friend WithEvents lblVatPct As Label
    Friend WithEvents vat_cgstPercentage As TextBox
    Friend WithEvents lblSgst As Label
    Friend WithEvents sgstcombo As ComboBox
    Friend WithEvents lblSgstPct As Label
    Friend WithEvents sgstPercentage As TextBox
    Friend WithEvents lblIgst As Label
    Friend WithEvents Igstcombo As ComboBox
    Friend WithEvents lblIgstPct As Label
    Friend WithEvents IgstPercentage As TextBox
    Friend WithEvents lblCess As Label
    Friend WithEvents cesscombo As ComboBox
    Friend WithEvents lblCessPct As Label
    Friend WithEvents cessPercentage As TextBox
    Friend WithEvents statuscheckbox As CheckBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents savebtn As Button
    Friend WithEvents clearbtn As Button
    Friend WithEvents exitbtn As Button
    Friend WithEvents records_Gridview As Guna.UI.WinForms.GunaDataGridView
End Class
