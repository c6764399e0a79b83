<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Pdf_Purchase_invoice_Form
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
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblExtractionStatus = New System.Windows.Forms.Label()
        Me.lblPdfFile = New System.Windows.Forms.Label()
        Me.txtPdfPath = New System.Windows.Forms.TextBox()
        Me.btnBrowsePdf = New System.Windows.Forms.Button()
        Me.btnParsePdf = New System.Windows.Forms.Button()
        Me.openPdfDialog = New System.Windows.Forms.OpenFileDialog()
        Me.saveCsvDialog = New System.Windows.Forms.SaveFileDialog()
        Me.grpInvoiceHeader = New System.Windows.Forms.GroupBox()
        Me.lblSupplierName = New System.Windows.Forms.Label()
        Me.txtSupplierName = New System.Windows.Forms.TextBox()
        Me.lblMatchedSupplier = New System.Windows.Forms.Label()
        Me.cmbMatchedSupplier = New System.Windows.Forms.ComboBox()
        Me.lblSupplierVat = New System.Windows.Forms.Label()
        Me.txtSupplierVat = New System.Windows.Forms.TextBox()
        Me.lblInvoiceNo = New System.Windows.Forms.Label()
        Me.txtInvoiceNo = New System.Windows.Forms.TextBox()
        Me.lblInvoiceDate = New System.Windows.Forms.Label()
        Me.dtpInvoiceDate = New System.Windows.Forms.DateTimePicker()
        Me.lblPaymentType = New System.Windows.Forms.Label()
        Me.cmbPaymentType = New System.Windows.Forms.ComboBox()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabItems = New System.Windows.Forms.TabPage()
        Me.pnlGridTools = New System.Windows.Forms.Panel()
        Me.btnAddRow = New System.Windows.Forms.Button()
        Me.btnDeleteRow = New System.Windows.Forms.Button()
        Me.btnMatchProducts = New System.Windows.Forms.Button()
        Me.btnRecalculate = New System.Windows.Forms.Button()
        Me.lblItemMatchInfo = New System.Windows.Forms.Label()
        Me.dgvItems = New System.Windows.Forms.DataGridView()
        Me.colLineNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colItemCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUnit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colQty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUnitPrice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVatRate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVatAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLineTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMatchedBarcode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMatchedProduct = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMatchStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabRawText = New System.Windows.Forms.TabPage()
        Me.pnlRawTools = New System.Windows.Forms.Panel()
        Me.lblRawHint = New System.Windows.Forms.Label()
        Me.btnParseFromText = New System.Windows.Forms.Button()
        Me.txtRawText = New System.Windows.Forms.TextBox()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.lblSubtotal = New System.Windows.Forms.Label()
        Me.txtSubtotal = New System.Windows.Forms.TextBox()
        Me.lblVatTotal = New System.Windows.Forms.Label()
        Me.txtVatTotal = New System.Windows.Forms.TextBox()
        Me.lblGrandTotal = New System.Windows.Forms.Label()
        Me.txtGrandTotal = New System.Windows.Forms.TextBox()
        Me.btnExportCsv = New System.Windows.Forms.Button()
        Me.btnSendToPurchase = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlTop.SuspendLayout()
        Me.grpInvoiceHeader.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tabItems.SuspendLayout()
        Me.pnlGridTools.SuspendLayout()
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabRawText.SuspendLayout()
        Me.pnlRawTools.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Controls.Add(Me.lblExtractionStatus)
        Me.pnlTop.Controls.Add(Me.lblPdfFile)
        Me.pnlTop.Controls.Add(Me.txtPdfPath)
        Me.pnlTop.Controls.Add(Me.btnBrowsePdf)
        Me.pnlTop.Controls.Add(Me.btnParsePdf)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1120, 86)
        Me.pnlTop.TabIndex = 0
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Segoe UI", 13.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(16, 10)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(262, 25)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "PDF Purchase Invoice Import"
        '
        'lblExtractionStatus
        '
        Me.lblExtractionStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExtractionStatus.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.lblExtractionStatus.ForeColor = System.Drawing.Color.LightSkyBlue
        Me.lblExtractionStatus.Location = New System.Drawing.Point(680, 14)
        Me.lblExtractionStatus.Name = "lblExtractionStatus"
        Me.lblExtractionStatus.Size = New System.Drawing.Size(420, 20)
        Me.lblExtractionStatus.TabIndex = 1
        Me.lblExtractionStatus.Text = "Select a supplier PDF invoice to extract items"
        Me.lblExtractionStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPdfFile
        '
        Me.lblPdfFile.AutoSize = True
        Me.lblPdfFile.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Regular)
        Me.lblPdfFile.ForeColor = System.Drawing.Color.White
        Me.lblPdfFile.Location = New System.Drawing.Point(16, 48)
        Me.lblPdfFile.Name = "lblPdfFile"
        Me.lblPdfFile.Size = New System.Drawing.Size(60, 17)
        Me.lblPdfFile.TabIndex = 2
        Me.lblPdfFile.Text = "PDF File:"
        '
        'txtPdfPath
        '
        Me.txtPdfPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPdfPath.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.txtPdfPath.Location = New System.Drawing.Point(84, 45)
        Me.txtPdfPath.Name = "txtPdfPath"
        Me.txtPdfPath.ReadOnly = True
        Me.txtPdfPath.Size = New System.Drawing.Size(786, 24)
        Me.txtPdfPath.TabIndex = 3
        '
        'btnBrowsePdf
        '
        Me.btnBrowsePdf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowsePdf.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnBrowsePdf.FlatAppearance.BorderSize = 0
        Me.btnBrowsePdf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowsePdf.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnBrowsePdf.ForeColor = System.Drawing.Color.White
        Me.btnBrowsePdf.Location = New System.Drawing.Point(880, 43)
        Me.btnBrowsePdf.Name = "btnBrowsePdf"
        Me.btnBrowsePdf.Size = New System.Drawing.Size(112, 28)
        Me.btnBrowsePdf.TabIndex = 4
        Me.btnBrowsePdf.Text = "Browse PDF..."
        Me.btnBrowsePdf.UseVisualStyleBackColor = False
        '
        'btnParsePdf
        '
        Me.btnParsePdf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnParsePdf.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.btnParsePdf.FlatAppearance.BorderSize = 0
        Me.btnParsePdf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnParsePdf.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnParsePdf.ForeColor = System.Drawing.Color.White
        Me.btnParsePdf.Location = New System.Drawing.Point(1000, 43)
        Me.btnParsePdf.Name = "btnParsePdf"
        Me.btnParsePdf.Size = New System.Drawing.Size(102, 28)
        Me.btnParsePdf.TabIndex = 5
        Me.btnParsePdf.Text = "Parse PDF"
        Me.btnParsePdf.UseVisualStyleBackColor = False
        '
        'openPdfDialog
        '
        Me.openPdfDialog.Filter = "PDF Files (*.pdf)|*.pdf|All Files (*.*)|*.*"
        Me.openPdfDialog.Title = "Select Purchase Invoice PDF"
        '
        'saveCsvDialog
        '
        Me.saveCsvDialog.Filter = "CSV Files (*.csv)|*.csv"
        Me.saveCsvDialog.Title = "Export Parsed Purchase Invoice"
        '
        'grpInvoiceHeader
        '
        Me.grpInvoiceHeader.BackColor = System.Drawing.Color.White
        Me.grpInvoiceHeader.Controls.Add(Me.lblSupplierName)
        Me.grpInvoiceHeader.Controls.Add(Me.txtSupplierName)
        Me.grpInvoiceHeader.Controls.Add(Me.lblMatchedSupplier)
        Me.grpInvoiceHeader.Controls.Add(Me.cmbMatchedSupplier)
        Me.grpInvoiceHeader.Controls.Add(Me.lblSupplierVat)
        Me.grpInvoiceHeader.Controls.Add(Me.txtSupplierVat)
        Me.grpInvoiceHeader.Controls.Add(Me.lblInvoiceNo)
        Me.grpInvoiceHeader.Controls.Add(Me.txtInvoiceNo)
        Me.grpInvoiceHeader.Controls.Add(Me.lblInvoiceDate)
        Me.grpInvoiceHeader.Controls.Add(Me.dtpInvoiceDate)
        Me.grpInvoiceHeader.Controls.Add(Me.lblPaymentType)
        Me.grpInvoiceHeader.Controls.Add(Me.cmbPaymentType)
        Me.grpInvoiceHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpInvoiceHeader.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grpInvoiceHeader.Location = New System.Drawing.Point(0, 86)
        Me.grpInvoiceHeader.Name = "grpInvoiceHeader"
        Me.grpInvoiceHeader.Padding = New System.Windows.Forms.Padding(12)
        Me.grpInvoiceHeader.Size = New System.Drawing.Size(1120, 96)
        Me.grpInvoiceHeader.TabIndex = 1
        Me.grpInvoiceHeader.TabStop = False
        Me.grpInvoiceHeader.Text = "Invoice Header Details"
        '
        'lblSupplierName
        '
        Me.lblSupplierName.AutoSize = True
        Me.lblSupplierName.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblSupplierName.Location = New System.Drawing.Point(16, 26)
        Me.lblSupplierName.Name = "lblSupplierName"
        Me.lblSupplierName.Size = New System.Drawing.Size(92, 15)
        Me.lblSupplierName.TabIndex = 0
        Me.lblSupplierName.Text = "PDF Supplier:"
        '
        'txtSupplierName
        '
        Me.txtSupplierName.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtSupplierName.Location = New System.Drawing.Point(114, 23)
        Me.txtSupplierName.Name = "txtSupplierName"
        Me.txtSupplierName.Size = New System.Drawing.Size(260, 23)
        Me.txtSupplierName.TabIndex = 1
        '
        'lblMatchedSupplier
        '
        Me.lblMatchedSupplier.AutoSize = True
        Me.lblMatchedSupplier.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblMatchedSupplier.Location = New System.Drawing.Point(16, 58)
        Me.lblMatchedSupplier.Name = "lblMatchedSupplier"
        Me.lblMatchedSupplier.Size = New System.Drawing.Size(92, 15)
        Me.lblMatchedSupplier.TabIndex = 2
        Me.lblMatchedSupplier.Text = "ERP Supplier:"
        '
        'cmbMatchedSupplier
        '
        Me.cmbMatchedSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.cmbMatchedSupplier.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cmbMatchedSupplier.FormattingEnabled = True
        Me.cmbMatchedSupplier.Location = New System.Drawing.Point(114, 55)
        Me.cmbMatchedSupplier.Name = "cmbMatchedSupplier"
        Me.cmbMatchedSupplier.Size = New System.Drawing.Size(260, 23)
        Me.cmbMatchedSupplier.TabIndex = 3
        '
        'lblSupplierVat
        '
        Me.lblSupplierVat.AutoSize = True
        Me.lblSupplierVat.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblSupplierVat.Location = New System.Drawing.Point(398, 26)
        Me.lblSupplierVat.Name = "lblSupplierVat"
        Me.lblSupplierVat.Size = New System.Drawing.Size(88, 15)
        Me.lblSupplierVat.TabIndex = 4
        Me.lblSupplierVat.Text = "Supplier VAT:"
        '
        'txtSupplierVat
        '
        Me.txtSupplierVat.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtSupplierVat.Location = New System.Drawing.Point(492, 23)
        Me.txtSupplierVat.Name = "txtSupplierVat"
        Me.txtSupplierVat.Size = New System.Drawing.Size(200, 23)
        Me.txtSupplierVat.TabIndex = 5
        '
        'lblInvoiceNo
        '
        Me.lblInvoiceNo.AutoSize = True
        Me.lblInvoiceNo.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblInvoiceNo.Location = New System.Drawing.Point(398, 58)
        Me.lblInvoiceNo.Name = "lblInvoiceNo"
        Me.lblInvoiceNo.Size = New System.Drawing.Size(75, 15)
        Me.lblInvoiceNo.TabIndex = 6
        Me.lblInvoiceNo.Text = "Invoice No:"
        '
        'txtInvoiceNo
        '
        Me.txtInvoiceNo.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtInvoiceNo.Location = New System.Drawing.Point(492, 55)
        Me.txtInvoiceNo.Name = "txtInvoiceNo"
        Me.txtInvoiceNo.Size = New System.Drawing.Size(200, 23)
        Me.txtInvoiceNo.TabIndex = 7
        '
        'lblInvoiceDate
        '
        Me.lblInvoiceDate.AutoSize = True
        Me.lblInvoiceDate.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblInvoiceDate.Location = New System.Drawing.Point(718, 26)
        Me.lblInvoiceDate.Name = "lblInvoiceDate"
        Me.lblInvoiceDate.Size = New System.Drawing.Size(82, 15)
        Me.lblInvoiceDate.TabIndex = 8
        Me.lblInvoiceDate.Text = "Invoice Date:"
        '
        'dtpInvoiceDate
        '
        Me.dtpInvoiceDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpInvoiceDate.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.dtpInvoiceDate.Location = New System.Drawing.Point(812, 22)
        Me.dtpInvoiceDate.Name = "dtpInvoiceDate"
        Me.dtpInvoiceDate.Size = New System.Drawing.Size(150, 23)
        Me.dtpInvoiceDate.TabIndex = 9
        '
        'lblPaymentType
        '
        Me.lblPaymentType.AutoSize = True
        Me.lblPaymentType.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblPaymentType.Location = New System.Drawing.Point(718, 58)
        Me.lblPaymentType.Name = "lblPaymentType"
        Me.lblPaymentType.Size = New System.Drawing.Size(88, 15)
        Me.lblPaymentType.TabIndex = 10
        Me.lblPaymentType.Text = "Payment Type:"
        '
        'cmbPaymentType
        '
        Me.cmbPaymentType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaymentType.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cmbPaymentType.FormattingEnabled = True
        Me.cmbPaymentType.Items.AddRange(New Object() {"Credit", "Cash", "Bank"})
        Me.cmbPaymentType.Location = New System.Drawing.Point(812, 55)
        Me.cmbPaymentType.Name = "cmbPaymentType"
        Me.cmbPaymentType.Size = New System.Drawing.Size(150, 23)
        Me.cmbPaymentType.TabIndex = 11
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabItems)
        Me.tabMain.Controls.Add(Me.tabRawText)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.tabMain.Location = New System.Drawing.Point(0, 182)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(1120, 444)
        Me.tabMain.TabIndex = 2
        '
        'tabItems
        '
        Me.tabItems.Controls.Add(Me.dgvItems)
        Me.tabItems.Controls.Add(Me.pnlGridTools)
        Me.tabItems.Location = New System.Drawing.Point(4, 26)
        Me.tabItems.Name = "tabItems"
        Me.tabItems.Padding = New System.Windows.Forms.Padding(6)
        Me.tabItems.Size = New System.Drawing.Size(1112, 414)
        Me.tabItems.TabIndex = 0
        Me.tabItems.Text = "Parsed Line Items"
        Me.tabItems.UseVisualStyleBackColor = True
        '
        'pnlGridTools
        '
        Me.pnlGridTools.Controls.Add(Me.btnAddRow)
        Me.pnlGridTools.Controls.Add(Me.btnDeleteRow)
        Me.pnlGridTools.Controls.Add(Me.btnMatchProducts)
        Me.pnlGridTools.Controls.Add(Me.btnRecalculate)
        Me.pnlGridTools.Controls.Add(Me.lblItemMatchInfo)
        Me.pnlGridTools.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlGridTools.Location = New System.Drawing.Point(6, 6)
        Me.pnlGridTools.Name = "pnlGridTools"
        Me.pnlGridTools.Size = New System.Drawing.Size(1100, 38)
        Me.pnlGridTools.TabIndex = 0
        '
        'btnAddRow
        '
        Me.btnAddRow.Location = New System.Drawing.Point(4, 5)
        Me.btnAddRow.Name = "btnAddRow"
        Me.btnAddRow.Size = New System.Drawing.Size(90, 28)
        Me.btnAddRow.TabIndex = 0
        Me.btnAddRow.Text = "+ Add Row"
        Me.btnAddRow.UseVisualStyleBackColor = True
        '
        'btnDeleteRow
        '
        Me.btnDeleteRow.Location = New System.Drawing.Point(100, 5)
        Me.btnDeleteRow.Name = "btnDeleteRow"
        Me.btnDeleteRow.Size = New System.Drawing.Size(96, 28)
        Me.btnDeleteRow.TabIndex = 1
        Me.btnDeleteRow.Text = "Remove Row"
        Me.btnDeleteRow.UseVisualStyleBackColor = True
        '
        'btnMatchProducts
        '
        Me.btnMatchProducts.BackColor = System.Drawing.Color.FromArgb(CType(CType(23, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(184, Byte), Integer))
        Me.btnMatchProducts.FlatAppearance.BorderSize = 0
        Me.btnMatchProducts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMatchProducts.ForeColor = System.Drawing.Color.White
        Me.btnMatchProducts.Location = New System.Drawing.Point(206, 5)
        Me.btnMatchProducts.Name = "btnMatchProducts"
        Me.btnMatchProducts.Size = New System.Drawing.Size(148, 28)
        Me.btnMatchProducts.TabIndex = 2
        Me.btnMatchProducts.Text = "Match ERP Products"
        Me.btnMatchProducts.UseVisualStyleBackColor = False
        '
        'btnRecalculate
        '
        Me.btnRecalculate.Location = New System.Drawing.Point(362, 5)
        Me.btnRecalculate.Name = "btnRecalculate"
        Me.btnRecalculate.Size = New System.Drawing.Size(102, 28)
        Me.btnRecalculate.TabIndex = 3
        Me.btnRecalculate.Text = "Recalculate"
        Me.btnRecalculate.UseVisualStyleBackColor = True
        '
        'lblItemMatchInfo
        '
        Me.lblItemMatchInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemMatchInfo.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblItemMatchInfo.ForeColor = System.Drawing.Color.DimGray
        Me.lblItemMatchInfo.Location = New System.Drawing.Point(560, 9)
        Me.lblItemMatchInfo.Name = "lblItemMatchInfo"
        Me.lblItemMatchInfo.Size = New System.Drawing.Size(530, 20)
        Me.lblItemMatchInfo.TabIndex = 4
        Me.lblItemMatchInfo.Text = "0 items loaded"
        Me.lblItemMatchInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgvItems
        '
        Me.dgvItems.AllowUserToAddRows = False
        Me.dgvItems.BackgroundColor = System.Drawing.Color.White
        Me.dgvItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvItems.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colLineNo, Me.colItemCode, Me.colDescription, Me.colUnit, Me.colQty, Me.colUnitPrice, Me.colVatRate, Me.colVatAmount, Me.colLineTotal, Me.colMatchedBarcode, Me.colMatchedProduct, Me.colMatchStatus})
        Me.dgvItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvItems.Location = New System.Drawing.Point(6, 44)
        Me.dgvItems.Name = "dgvItems"
        Me.dgvItems.RowHeadersWidth = 30
        Me.dgvItems.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvItems.Size = New System.Drawing.Size(1100, 364)
        Me.dgvItems.TabIndex = 1
        '
        'colLineNo
        '
        Me.colLineNo.HeaderText = "#"
        Me.colLineNo.Name = "colLineNo"
        Me.colLineNo.Width = 40
        '
        'colItemCode
        '
        Me.colItemCode.HeaderText = "PDF Code"
        Me.colItemCode.Name = "colItemCode"
        Me.colItemCode.Width = 100
        '
        'colDescription
        '
        Me.colDescription.HeaderText = "Description"
        Me.colDescription.Name = "colDescription"
        Me.colDescription.Width = 220
        '
        'colUnit
        '
        Me.colUnit.HeaderText = "Unit"
        Me.colUnit.Name = "colUnit"
        Me.colUnit.Width = 60
        '
        'colQty
        '
        Me.colQty.HeaderText = "Qty"
        Me.colQty.Name = "colQty"
        Me.colQty.Width = 65
        '
        'colUnitPrice
        '
        Me.colUnitPrice.HeaderText = "Unit Price"
        Me.colUnitPrice.Name = "colUnitPrice"
        Me.colUnitPrice.Width = 85
        '
        'colVatRate
        '
        Me.colVatRate.HeaderText = "VAT %"
        Me.colVatRate.Name = "colVatRate"
        Me.colVatRate.Width = 60
        '
        'colVatAmount
        '
        Me.colVatAmount.HeaderText = "VAT Amt"
        Me.colVatAmount.Name = "colVatAmount"
        Me.colVatAmount.Width = 80
        '
        'colLineTotal
        '
        Me.colLineTotal.HeaderText = "Total"
        Me.colLineTotal.Name = "colLineTotal"
        Me.colLineTotal.Width = 90
        '
        'colMatchedBarcode
        '
        Me.colMatchedBarcode.HeaderText = "ERP Barcode"
        Me.colMatchedBarcode.Name = "colMatchedBarcode"
        Me.colMatchedBarcode.Width = 100
        '
        'colMatchedProduct
        '
        Me.colMatchedProduct.HeaderText = "ERP Product"
        Me.colMatchedProduct.Name = "colMatchedProduct"
        Me.colMatchedProduct.Width = 150
        '
        'colMatchStatus
        '
        Me.colMatchStatus.HeaderText = "Status"
        Me.colMatchStatus.Name = "colMatchStatus"
        Me.colMatchStatus.ReadOnly = True
        Me.colMatchStatus.Width = 80
        '
        'tabRawText
        '
        Me.tabRawText.Controls.Add(Me.txtRawText)
        Me.tabRawText.Controls.Add(Me.pnlRawTools)
        Me.tabRawText.Location = New System.Drawing.Point(4, 26)
        Me.tabRawText.Name = "tabRawText"
        Me.tabRawText.Padding = New System.Windows.Forms.Padding(6)
        Me.tabRawText.Size = New System.Drawing.Size(1112, 414)
        Me.tabRawText.TabIndex = 1
        Me.tabRawText.Text = "Extracted Raw Text / OCR Paste"
        Me.tabRawText.UseVisualStyleBackColor = True
        '
        'pnlRawTools
        '
        Me.pnlRawTools.Controls.Add(Me.lblRawHint)
        Me.pnlRawTools.Controls.Add(Me.btnParseFromText)
        Me.pnlRawTools.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRawTools.Location = New System.Drawing.Point(6, 6)
        Me.pnlRawTools.Name = "pnlRawTools"
        Me.pnlRawTools.Size = New System.Drawing.Size(1100, 38)
        Me.pnlRawTools.TabIndex = 0
        '
        'lblRawHint
        '
        Me.lblRawHint.AutoSize = True
        Me.lblRawHint.ForeColor = System.Drawing.Color.DimGray
        Me.lblRawHint.Location = New System.Drawing.Point(4, 10)
        Me.lblRawHint.Name = "lblRawHint"
        Me.lblRawHint.Size = New System.Drawing.Size(446, 17)
        Me.lblRawHint.TabIndex = 0
        Me.lblRawHint.Text = "For scanned PDFs, paste OCR text below and click 'Parse Text Above'."
        '
        'btnParseFromText
        '
        Me.btnParseFromText.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnParseFromText.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.btnParseFromText.FlatAppearance.BorderSize = 0
        Me.btnParseFromText.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnParseFromText.ForeColor = System.Drawing.Color.White
        Me.btnParseFromText.Location = New System.Drawing.Point(946, 5)
        Me.btnParseFromText.Name = "btnParseFromText"
        Me.btnParseFromText.Size = New System.Drawing.Size(148, 28)
        Me.btnParseFromText.TabIndex = 1
        Me.btnParseFromText.Text = "Parse Text Above"
        Me.btnParseFromText.UseVisualStyleBackColor = False
        '
        'txtRawText
        '
        Me.txtRawText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRawText.Font = New System.Drawing.Font("Consolas", 9.5!)
        Me.txtRawText.Location = New System.Drawing.Point(6, 44)
        Me.txtRawText.Multiline = True
        Me.txtRawText.Name = "txtRawText"
        Me.txtRawText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtRawText.Size = New System.Drawing.Size(1100, 364)
        Me.txtRawText.TabIndex = 1
        Me.txtRawText.WordWrap = False
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.pnlBottom.Controls.Add(Me.lblSubtotal)
        Me.pnlBottom.Controls.Add(Me.txtSubtotal)
        Me.pnlBottom.Controls.Add(Me.lblVatTotal)
        Me.pnlBottom.Controls.Add(Me.txtVatTotal)
        Me.pnlBottom.Controls.Add(Me.lblGrandTotal)
        Me.pnlBottom.Controls.Add(Me.txtGrandTotal)
        Me.pnlBottom.Controls.Add(Me.btnExportCsv)
        Me.pnlBottom.Controls.Add(Me.btnSendToPurchase)
        Me.pnlBottom.Controls.Add(Me.btnClear)
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 626)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(1120, 74)
        Me.pnlBottom.TabIndex = 3
        '
        'lblSubtotal
        '
        Me.lblSubtotal.AutoSize = True
        Me.lblSubtotal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSubtotal.Location = New System.Drawing.Point(16, 12)
        Me.lblSubtotal.Name = "lblSubtotal"
        Me.lblSubtotal.Size = New System.Drawing.Size(58, 15)
        Me.lblSubtotal.TabIndex = 0
        Me.lblSubtotal.Text = "Subtotal:"
        '
        'txtSubtotal
        '
        Me.txtSubtotal.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtSubtotal.Location = New System.Drawing.Point(16, 31)
        Me.txtSubtotal.Name = "txtSubtotal"
        Me.txtSubtotal.ReadOnly = True
        Me.txtSubtotal.Size = New System.Drawing.Size(120, 25)
        Me.txtSubtotal.TabIndex = 1
        Me.txtSubtotal.Text = "0.00"
        Me.txtSubtotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVatTotal
        '
        Me.lblVatTotal.AutoSize = True
        Me.lblVatTotal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblVatTotal.Location = New System.Drawing.Point(150, 12)
        Me.lblVatTotal.Name = "lblVatTotal"
        Me.lblVatTotal.Size = New System.Drawing.Size(65, 15)
        Me.lblVatTotal.TabIndex = 2
        Me.lblVatTotal.Text = "VAT Total:"
        '
        'txtVatTotal
        '
        Me.txtVatTotal.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtVatTotal.Location = New System.Drawing.Point(150, 31)
        Me.txtVatTotal.Name = "txtVatTotal"
        Me.txtVatTotal.ReadOnly = True
        Me.txtVatTotal.Size = New System.Drawing.Size(120, 25)
        Me.txtVatTotal.TabIndex = 3
        Me.txtVatTotal.Text = "0.00"
        Me.txtVatTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGrandTotal
        '
        Me.lblGrandTotal.AutoSize = True
        Me.lblGrandTotal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblGrandTotal.Location = New System.Drawing.Point(284, 12)
        Me.lblGrandTotal.Name = "lblGrandTotal"
        Me.lblGrandTotal.Size = New System.Drawing.Size(78, 15)
        Me.lblGrandTotal.TabIndex = 4
        Me.lblGrandTotal.Text = "Grand Total:"
        '
        'txtGrandTotal
        '
        Me.txtGrandTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.txtGrandTotal.Font = New System.Drawing.Font("Segoe UI", 10.5!, System.Drawing.FontStyle.Bold)
        Me.txtGrandTotal.ForeColor = System.Drawing.Color.DarkGreen
        Me.txtGrandTotal.Location = New System.Drawing.Point(284, 30)
        Me.txtGrandTotal.Name = "txtGrandTotal"
        Me.txtGrandTotal.ReadOnly = True
        Me.txtGrandTotal.Size = New System.Drawing.Size(140, 26)
        Me.txtGrandTotal.TabIndex = 5
        Me.txtGrandTotal.Text = "0.00"
        Me.txtGrandTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnExportCsv
        '
        Me.btnExportCsv.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExportCsv.BackColor = System.Drawing.Color.FromArgb(CType(CType(108, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btnExportCsv.FlatAppearance.BorderSize = 0
        Me.btnExportCsv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExportCsv.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnExportCsv.ForeColor = System.Drawing.Color.White
        Me.btnExportCsv.Location = New System.Drawing.Point(626, 20)
        Me.btnExportCsv.Name = "btnExportCsv"
        Me.btnExportCsv.Size = New System.Drawing.Size(110, 36)
        Me.btnExportCsv.TabIndex = 6
        Me.btnExportCsv.Text = "Export CSV"
        Me.btnExportCsv.UseVisualStyleBackColor = False
        '
        'btnSendToPurchase
        '
        Me.btnSendToPurchase.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSendToPurchase.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.btnSendToPurchase.FlatAppearance.BorderSize = 0
        Me.btnSendToPurchase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSendToPurchase.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.btnSendToPurchase.ForeColor = System.Drawing.Color.White
        Me.btnSendToPurchase.Location = New System.Drawing.Point(744, 20)
        Me.btnSendToPurchase.Name = "btnSendToPurchase"
        Me.btnSendToPurchase.Size = New System.Drawing.Size(196, 36)
        Me.btnSendToPurchase.TabIndex = 7
        Me.btnSendToPurchase.Text = "Open Purchase Invoice"
        Me.btnSendToPurchase.UseVisualStyleBackColor = False
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClear.Location = New System.Drawing.Point(948, 20)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(76, 36)
        Me.btnClear.TabIndex = 8
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(1030, 20)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(76, 36)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Pdf_Purchase_invoice_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1120, 700)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.grpInvoiceHeader)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlBottom)
        Me.MinimumSize = New System.Drawing.Size(960, 600)
        Me.Name = "Pdf_Purchase_invoice_Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PDF Purchase Invoice Import"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.grpInvoiceHeader.ResumeLayout(False)
        Me.grpInvoiceHeader.PerformLayout()
        Me.tabMain.ResumeLayout(False)
        Me.tabItems.ResumeLayout(False)
        Me.pnlGridTools.ResumeLayout(False)
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabRawText.ResumeLayout(False)
        Me.tabRawText.PerformLayout()
        Me.pnlRawTools.ResumeLayout(False)
        Me.pnlRawTools.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlTop As Panel
    Friend WithEvents lblTitle As Label
    Friend WithEvents lblExtractionStatus As Label
    Friend WithEvents lblPdfFile As Label
    Friend WithEvents txtPdfPath As TextBox
    Friend WithEvents btnBrowsePdf As Button
    Friend WithEvents btnParsePdf As Button
    Friend WithEvents openPdfDialog As OpenFileDialog
    Friend WithEvents saveCsvDialog As SaveFileDialog
    Friend WithEvents grpInvoiceHeader As GroupBox
    Friend WithEvents lblSupplierName As Label
    Friend WithEvents txtSupplierName As TextBox
    Friend WithEvents lblMatchedSupplier As Label
    Friend WithEvents cmbMatchedSupplier As ComboBox
    Friend WithEvents lblSupplierVat As Label
    Friend WithEvents txtSupplierVat As TextBox
    Friend WithEvents lblInvoiceNo As Label
    Friend WithEvents txtInvoiceNo As TextBox
    Friend WithEvents lblInvoiceDate As Label
    Friend WithEvents dtpInvoiceDate As DateTimePicker
    Friend WithEvents lblPaymentType As Label
    Friend WithEvents cmbPaymentType As ComboBox
    Friend WithEvents tabMain As TabControl
    Friend WithEvents tabItems As TabPage
    Friend WithEvents pnlGridTools As Panel
    Friend WithEvents btnAddRow As Button
    Friend WithEvents btnDeleteRow As Button
    Friend WithEvents btnMatchProducts As Button
    Friend WithEvents btnRecalculate As Button
    Friend WithEvents lblItemMatchInfo As Label
    Friend WithEvents dgvItems As DataGridView
    Friend WithEvents colLineNo As DataGridViewTextBoxColumn
    Friend WithEvents colItemCode As DataGridViewTextBoxColumn
    Friend WithEvents colDescription As DataGridViewTextBoxColumn
    Friend WithEvents colUnit As DataGridViewTextBoxColumn
    Friend WithEvents colQty As DataGridViewTextBoxColumn
    Friend WithEvents colUnitPrice As DataGridViewTextBoxColumn
    Friend WithEvents colVatRate As DataGridViewTextBoxColumn
    Friend WithEvents colVatAmount As DataGridViewTextBoxColumn
    Friend WithEvents colLineTotal As DataGridViewTextBoxColumn
    Friend WithEvents colMatchedBarcode As DataGridViewTextBoxColumn
    Friend WithEvents colMatchedProduct As DataGridViewTextBoxColumn
    Friend WithEvents colMatchStatus As DataGridViewTextBoxColumn
    Friend WithEvents tabRawText As TabPage
    Friend WithEvents pnlRawTools As Panel
    Friend WithEvents lblRawHint As Label
    Friend WithEvents btnParseFromText As Button
    Friend WithEvents txtRawText As TextBox
    Friend WithEvents pnlBottom As Panel
    Friend WithEvents lblSubtotal As Label
    Friend WithEvents txtSubtotal As TextBox
    Friend WithEvents lblVatTotal As Label
    Friend WithEvents txtVatTotal As TextBox
    Friend WithEvents lblGrandTotal As Label
    Friend WithEvents txtGrandTotal As TextBox
    Friend WithEvents btnExportCsv As Button
    Friend WithEvents btnSendToPurchase As Button
    Friend WithEvents btnClear As Button
    Friend WithEvents btnClose As Button
End Class
