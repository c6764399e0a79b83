<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Barcode_print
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Barcode_print))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.stock_lbl = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.expire_date_check = New System.Windows.Forms.CheckBox()
        Me.price_with_vat = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pricecombo = New System.Windows.Forms.CheckBox()
        Me.barcprntbtn = New System.Windows.Forms.Button()
        Me.ExpiryDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ProductionDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.copycounttxt = New System.Windows.Forms.TextBox()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.cboSize = New System.Windows.Forms.ComboBox()
        Me.cboLength = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.txtInput = New System.Windows.Forms.TextBox()
        Me.picBarcode = New System.Windows.Forms.PictureBox()
        Me.records_Gridview = New Guna.UI.WinForms.GunaDataGridView()
        Me.Barcode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.price_inc_vat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.previewbtn = New Guna.UI.WinForms.GunaButton()
        Me.barcodeTxt = New System.Windows.Forms.TextBox()
        Me.productnameTxt = New System.Windows.Forms.TextBox()
        Me.categcombo = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.product_grid = New Guna.UI.WinForms.GunaDataGridView()
        Me.GroupBox1.SuspendLayout()
        CType(Me.picBarcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.product_grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.stock_lbl)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.expire_date_check)
        Me.GroupBox1.Controls.Add(Me.price_with_vat)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.pricecombo)
        Me.GroupBox1.Controls.Add(Me.barcprntbtn)
        Me.GroupBox1.Controls.Add(Me.ExpiryDatePicker)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.ProductionDatePicker)
        Me.GroupBox1.Controls.Add(Me.copycounttxt)
        Me.GroupBox1.Controls.Add(Me.exitbtn)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'stock_lbl
        '
        resources.ApplyResources(Me.stock_lbl, "stock_lbl")
        Me.stock_lbl.Name = "stock_lbl"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'expire_date_check
        '
        resources.ApplyResources(Me.expire_date_check, "expire_date_check")
        Me.expire_date_check.Name = "expire_date_check"
        Me.expire_date_check.UseVisualStyleBackColor = True
        '
        'price_with_vat
        '
        resources.ApplyResources(Me.price_with_vat, "price_with_vat")
        Me.price_with_vat.Name = "price_with_vat"
        Me.price_with_vat.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'pricecombo
        '
        resources.ApplyResources(Me.pricecombo, "pricecombo")
        Me.pricecombo.Name = "pricecombo"
        Me.pricecombo.UseVisualStyleBackColor = True
        '
        'barcprntbtn
        '
        resources.ApplyResources(Me.barcprntbtn, "barcprntbtn")
        Me.barcprntbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.barcprntbtn.Image = My.Resources.Resources.Barcode_icon
        Me.barcprntbtn.Name = "barcprntbtn"
        Me.barcprntbtn.UseVisualStyleBackColor = False
        '
        'ExpiryDatePicker
        '
        resources.ApplyResources(Me.ExpiryDatePicker, "ExpiryDatePicker")
        Me.ExpiryDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.ExpiryDatePicker.Name = "ExpiryDatePicker"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'ProductionDatePicker
        '
        resources.ApplyResources(Me.ProductionDatePicker, "ProductionDatePicker")
        Me.ProductionDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.ProductionDatePicker.Name = "ProductionDatePicker"
        '
        'copycounttxt
        '
        resources.ApplyResources(Me.copycounttxt, "copycounttxt")
        Me.copycounttxt.Name = "copycounttxt"
        '
        'exitbtn
        '
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.exitbtn.Image = My.Resources.Resources.Users_Exit_icon
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.UseVisualStyleBackColor = False
        '
        'cboSize
        '
        resources.ApplyResources(Me.cboSize, "cboSize")
        Me.cboSize.FormattingEnabled = True
        Me.cboSize.Name = "cboSize"
        '
        'cboLength
        '
        resources.ApplyResources(Me.cboLength, "cboLength")
        Me.cboLength.FormattingEnabled = True
        Me.cboLength.Name = "cboLength"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'txtInput
        '
        resources.ApplyResources(Me.txtInput, "txtInput")
        Me.txtInput.Name = "txtInput"
        '
        'picBarcode
        '
        resources.ApplyResources(Me.picBarcode, "picBarcode")
        Me.picBarcode.Name = "picBarcode"
        Me.picBarcode.TabStop = False
        '
        'records_Gridview
        '
        resources.ApplyResources(Me.records_Gridview, "records_Gridview")
        Me.records_Gridview.AllowUserToAddRows = False
        Me.records_Gridview.AllowUserToDeleteRows = False
        Me.records_Gridview.AllowUserToResizeColumns = False
        Me.records_Gridview.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        Me.records_Gridview.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.records_Gridview.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.records_Gridview.BackgroundColor = System.Drawing.Color.White
        Me.records_Gridview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.records_Gridview.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.records_Gridview.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.records_Gridview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.records_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.records_Gridview.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Barcode, Me.Column1, Me.Column2, Me.Column3, Me.price_inc_vat})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.records_Gridview.DefaultCellStyle = DataGridViewCellStyle6
        Me.records_Gridview.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.records_Gridview.EnableHeadersVisualStyles = False
        Me.records_Gridview.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.MultiSelect = False
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.RowHeadersVisible = False
        Me.records_Gridview.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.records_Gridview.RowTemplate.Height = 40
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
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
        Me.records_Gridview.ThemeStyle.HeaderStyle.Height = 40
        Me.records_Gridview.ThemeStyle.ReadOnly = False
        Me.records_Gridview.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.records_Gridview.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.records_Gridview.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.records_Gridview.ThemeStyle.RowsStyle.Height = 40
        Me.records_Gridview.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        '
        'Barcode
        '
        Me.Barcode.FillWeight = 119.2625!
        resources.ApplyResources(Me.Barcode, "Barcode")
        Me.Barcode.Name = "Barcode"
        '
        'Column1
        '
        Me.Column1.FillWeight = 123.3688!
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Column2
        '
        Me.Column2.FillWeight = 129.6447!
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.FillWeight = 76.96254!
        resources.ApplyResources(Me.Column3, "Column3")
        Me.Column3.Name = "Column3"
        '
        'price_inc_vat
        '
        Me.price_inc_vat.FillWeight = 50.76142!
        resources.ApplyResources(Me.price_inc_vat, "price_inc_vat")
        Me.price_inc_vat.Name = "price_inc_vat"
        '
        'previewbtn
        '
        resources.ApplyResources(Me.previewbtn, "previewbtn")
        Me.previewbtn.AnimationHoverSpeed = 0.07!
        Me.previewbtn.AnimationSpeed = 0.03!
        Me.previewbtn.BackColor = System.Drawing.Color.Transparent
        Me.previewbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.previewbtn.BorderColor = System.Drawing.Color.Black
        Me.previewbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.previewbtn.FocusedColor = System.Drawing.Color.Empty
        Me.previewbtn.ForeColor = System.Drawing.Color.White
        Me.previewbtn.Image = Nothing
        Me.previewbtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.previewbtn.Name = "previewbtn"
        Me.previewbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.previewbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.previewbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.previewbtn.OnHoverImage = Nothing
        Me.previewbtn.OnPressedColor = System.Drawing.Color.Black
        Me.previewbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'barcodeTxt
        '
        resources.ApplyResources(Me.barcodeTxt, "barcodeTxt")
        Me.barcodeTxt.Name = "barcodeTxt"
        '
        'productnameTxt
        '
        resources.ApplyResources(Me.productnameTxt, "productnameTxt")
        Me.productnameTxt.Name = "productnameTxt"
        '
        'categcombo
        '
        resources.ApplyResources(Me.categcombo, "categcombo")
        Me.categcombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.categcombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.categcombo.FormattingEnabled = True
        Me.categcombo.Name = "categcombo"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Name = "Label8"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'product_grid
        '
        resources.ApplyResources(Me.product_grid, "product_grid")
        Me.product_grid.AllowUserToAddRows = False
        Me.product_grid.AllowUserToDeleteRows = False
        Me.product_grid.AllowUserToResizeColumns = False
        Me.product_grid.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        Me.product_grid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.product_grid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.product_grid.BackgroundColor = System.Drawing.Color.White
        Me.product_grid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.product_grid.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.product_grid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.product_grid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.product_grid.DefaultCellStyle = DataGridViewCellStyle3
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
        'Barcode_print
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Controls.Add(Me.product_grid)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.categcombo)
        Me.Controls.Add(Me.productnameTxt)
        Me.Controls.Add(Me.barcodeTxt)
        Me.Controls.Add(Me.previewbtn)
        Me.Controls.Add(Me.records_Gridview)
        Me.Controls.Add(Me.txtInput)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.picBarcode)
        Me.Controls.Add(Me.cboSize)
        Me.Controls.Add(Me.cboLength)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Barcode_print"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.picBarcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.product_grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents exitbtn As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents copycounttxt As System.Windows.Forms.TextBox
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents barcprntbtn As System.Windows.Forms.Button
    Friend WithEvents pricecombo As System.Windows.Forms.CheckBox
    Friend WithEvents cboSize As System.Windows.Forms.ComboBox
    Friend WithEvents cboLength As System.Windows.Forms.ComboBox
    Friend WithEvents picBarcode As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents txtInput As System.Windows.Forms.TextBox
    Friend WithEvents price_with_vat As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ExpiryDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ProductionDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents expire_date_check As System.Windows.Forms.CheckBox
    Friend WithEvents records_Gridview As Guna.UI.WinForms.GunaDataGridView
    Friend WithEvents previewbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Barcode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents price_inc_vat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stock_lbl As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents barcodeTxt As System.Windows.Forms.TextBox
    Friend WithEvents productnameTxt As System.Windows.Forms.TextBox
    Friend WithEvents categcombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents product_grid As Guna.UI.WinForms.GunaDataGridView
End Class
