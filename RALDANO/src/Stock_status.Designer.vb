<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Stock_status
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Stock_status))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Exitbtn = New System.Windows.Forms.Button()
        Me.searchbtn = New System.Windows.Forms.Button()
        Me.stockGrid = New System.Windows.Forms.DataGridView()
        Me.productid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Barcode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Product_name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Category = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.opening_stock = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Purchase = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Purchase_Return = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Sales = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Sales_return = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.damage = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stock_adjust = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stock = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Min_stock_col = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Max_stock_col = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stockvalue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.view = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.BarcodeTxt = New System.Windows.Forms.TextBox()
        Me.ProductNameTxt = New System.Windows.Forms.TextBox()
        Me.category_comp = New System.Windows.Forms.ComboBox()
        Me.GunaLabel15 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel1 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel2 = New Guna.UI.WinForms.GunaLabel()
        Me.product_grid = New Guna.UI.WinForms.GunaDataGridView()
        Me.GunaLabel3 = New Guna.UI.WinForms.GunaLabel()
        Me.SubCategory_combo = New System.Windows.Forms.ComboBox()
        Me.BelowMinQty_checkbox = New System.Windows.Forms.CheckBox()
        Me.AboveMaxQty_checkbox = New System.Windows.Forms.CheckBox()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TotalStockValue_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.TotalItems_txt = New Guna.UI.WinForms.GunaTextBox()
        CType(Me.stockGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.product_grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel10.SuspendLayout()
        Me.SuspendLayout()
        '
        'Exitbtn
        '
        resources.ApplyResources(Me.Exitbtn, "Exitbtn")
        Me.Exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.Exitbtn.Name = "Exitbtn"
        Me.Exitbtn.UseVisualStyleBackColor = False
        '
        'searchbtn
        '
        resources.ApplyResources(Me.searchbtn, "searchbtn")
        Me.searchbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.searchbtn.Name = "searchbtn"
        Me.searchbtn.UseVisualStyleBackColor = False
        '
        'stockGrid
        '
        resources.ApplyResources(Me.stockGrid, "stockGrid")
        Me.stockGrid.AllowUserToAddRows = False
        Me.stockGrid.AllowUserToDeleteRows = False
        Me.stockGrid.AllowUserToResizeColumns = False
        Me.stockGrid.AllowUserToResizeRows = False
        Me.stockGrid.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.DarkSlateGray
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.stockGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.stockGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.stockGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.productid, Me.Barcode, Me.Product_name, Me.Category, Me.UM, Me.opening_stock, Me.Purchase, Me.Purchase_Return, Me.Sales, Me.Sales_return, Me.damage, Me.Stock_adjust, Me.Stock, Me.Min_stock_col, Me.Max_stock_col, Me.Stockvalue, Me.view})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.stockGrid.DefaultCellStyle = DataGridViewCellStyle2
        Me.stockGrid.Name = "stockGrid"
        Me.stockGrid.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.stockGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.stockGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'productid
        '
        resources.ApplyResources(Me.productid, "productid")
        Me.productid.Name = "productid"
        Me.productid.ReadOnly = True
        '
        'Barcode
        '
        resources.ApplyResources(Me.Barcode, "Barcode")
        Me.Barcode.Name = "Barcode"
        Me.Barcode.ReadOnly = True
        '
        'Product_name
        '
        Me.Product_name.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.Product_name, "Product_name")
        Me.Product_name.Name = "Product_name"
        Me.Product_name.ReadOnly = True
        '
        'Category
        '
        resources.ApplyResources(Me.Category, "Category")
        Me.Category.Name = "Category"
        Me.Category.ReadOnly = True
        '
        'UM
        '
        resources.ApplyResources(Me.UM, "UM")
        Me.UM.Name = "UM"
        Me.UM.ReadOnly = True
        '
        'opening_stock
        '
        resources.ApplyResources(Me.opening_stock, "opening_stock")
        Me.opening_stock.Name = "opening_stock"
        Me.opening_stock.ReadOnly = True
        '
        'Purchase
        '
        resources.ApplyResources(Me.Purchase, "Purchase")
        Me.Purchase.Name = "Purchase"
        Me.Purchase.ReadOnly = True
        '
        'Purchase_Return
        '
        resources.ApplyResources(Me.Purchase_Return, "Purchase_Return")
        Me.Purchase_Return.Name = "Purchase_Return"
        Me.Purchase_Return.ReadOnly = True
        '
        'Sales
        '
        resources.ApplyResources(Me.Sales, "Sales")
        Me.Sales.Name = "Sales"
        Me.Sales.ReadOnly = True
        '
        'Sales_return
        '
        resources.ApplyResources(Me.Sales_return, "Sales_return")
        Me.Sales_return.Name = "Sales_return"
        Me.Sales_return.ReadOnly = True
        '
        'damage
        '
        resources.ApplyResources(Me.damage, "damage")
        Me.damage.Name = "damage"
        Me.damage.ReadOnly = True
        '
        'Stock_adjust
        '
        resources.ApplyResources(Me.Stock_adjust, "Stock_adjust")
        Me.Stock_adjust.Name = "Stock_adjust"
        Me.Stock_adjust.ReadOnly = True
        '
        'Stock
        '
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.Gold
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.Gold
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.Stock.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.Stock, "Stock")
        Me.Stock.Name = "Stock"
        Me.Stock.ReadOnly = True
        '
        'Min_stock_col
        '
        resources.ApplyResources(Me.Min_stock_col, "Min_stock_col")
        Me.Min_stock_col.Name = "Min_stock_col"
        Me.Min_stock_col.ReadOnly = True
        '
        'Max_stock_col
        '
        resources.ApplyResources(Me.Max_stock_col, "Max_stock_col")
        Me.Max_stock_col.Name = "Max_stock_col"
        Me.Max_stock_col.ReadOnly = True
        '
        'Stockvalue
        '
        resources.ApplyResources(Me.Stockvalue, "Stockvalue")
        Me.Stockvalue.Name = "Stockvalue"
        Me.Stockvalue.ReadOnly = True
        '
        'view
        '
        resources.ApplyResources(Me.view, "view")
        Me.view.Image = My.Resources.Resources.view_1
        Me.view.Name = "view"
        Me.view.ReadOnly = True
        Me.view.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Headerlabel
        '
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.BackColor = System.Drawing.Color.MediumTurquoise
        Me.Headerlabel.Name = "Headerlabel"
        '
        'DataGridViewImageColumn1
        '
        resources.ApplyResources(Me.DataGridViewImageColumn1, "DataGridViewImageColumn1")
        Me.DataGridViewImageColumn1.Image = My.Resources.Resources.view
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'BarcodeTxt
        '
        resources.ApplyResources(Me.BarcodeTxt, "BarcodeTxt")
        Me.BarcodeTxt.Name = "BarcodeTxt"
        '
        'ProductNameTxt
        '
        resources.ApplyResources(Me.ProductNameTxt, "ProductNameTxt")
        Me.ProductNameTxt.Name = "ProductNameTxt"
        '
        'category_comp
        '
        resources.ApplyResources(Me.category_comp, "category_comp")
        Me.category_comp.FormattingEnabled = True
        Me.category_comp.Name = "category_comp"
        '
        'GunaLabel15
        '
        resources.ApplyResources(Me.GunaLabel15, "GunaLabel15")
        Me.GunaLabel15.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel15.Name = "GunaLabel15"
        '
        'GunaLabel1
        '
        resources.ApplyResources(Me.GunaLabel1, "GunaLabel1")
        Me.GunaLabel1.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel1.Name = "GunaLabel1"
        '
        'GunaLabel2
        '
        resources.ApplyResources(Me.GunaLabel2, "GunaLabel2")
        Me.GunaLabel2.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel2.Name = "GunaLabel2"
        '
        'product_grid
        '
        resources.ApplyResources(Me.product_grid, "product_grid")
        Me.product_grid.AllowUserToAddRows = False
        Me.product_grid.AllowUserToDeleteRows = False
        Me.product_grid.AllowUserToResizeColumns = False
        Me.product_grid.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        Me.product_grid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.product_grid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.product_grid.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.product_grid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.product_grid.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.product_grid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[None]
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.product_grid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.product_grid.DefaultCellStyle = DataGridViewCellStyle7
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
        Me.product_grid.ThemeStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.product_grid.ThemeStyle.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.product_grid.ThemeStyle.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.product_grid.ThemeStyle.HeaderStyle.BorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[None]
        Me.product_grid.ThemeStyle.HeaderStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.product_grid.ThemeStyle.HeaderStyle.ForeColor = System.Drawing.Color.White
        Me.product_grid.ThemeStyle.HeaderStyle.HeaightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        Me.product_grid.ThemeStyle.HeaderStyle.Height = 30
        Me.product_grid.ThemeStyle.ReadOnly = True
        Me.product_grid.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.product_grid.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.product_grid.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.product_grid.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.White
        Me.product_grid.ThemeStyle.RowsStyle.Height = 35
        Me.product_grid.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.product_grid.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        '
        'GunaLabel3
        '
        resources.ApplyResources(Me.GunaLabel3, "GunaLabel3")
        Me.GunaLabel3.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel3.Name = "GunaLabel3"
        '
        'SubCategory_combo
        '
        resources.ApplyResources(Me.SubCategory_combo, "SubCategory_combo")
        Me.SubCategory_combo.FormattingEnabled = True
        Me.SubCategory_combo.Name = "SubCategory_combo"
        '
        'BelowMinQty_checkbox
        '
        resources.ApplyResources(Me.BelowMinQty_checkbox, "BelowMinQty_checkbox")
        Me.BelowMinQty_checkbox.Name = "BelowMinQty_checkbox"
        Me.BelowMinQty_checkbox.UseVisualStyleBackColor = True
        '
        'AboveMaxQty_checkbox
        '
        resources.ApplyResources(Me.AboveMaxQty_checkbox, "AboveMaxQty_checkbox")
        Me.AboveMaxQty_checkbox.Name = "AboveMaxQty_checkbox"
        Me.AboveMaxQty_checkbox.UseVisualStyleBackColor = True
        '
        'Panel10
        '
        resources.ApplyResources(Me.Panel10, "Panel10")
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel10.Controls.Add(Me.Label5)
        Me.Panel10.Controls.Add(Me.Label6)
        Me.Panel10.Controls.Add(Me.TotalStockValue_txt)
        Me.Panel10.Controls.Add(Me.TotalItems_txt)
        Me.Panel10.Name = "Panel10"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'TotalStockValue_txt
        '
        resources.ApplyResources(Me.TotalStockValue_txt, "TotalStockValue_txt")
        Me.TotalStockValue_txt.BaseColor = System.Drawing.Color.White
        Me.TotalStockValue_txt.BorderColor = System.Drawing.Color.Silver
        Me.TotalStockValue_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TotalStockValue_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.TotalStockValue_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TotalStockValue_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.TotalStockValue_txt.ForeColor = System.Drawing.Color.Black
        Me.TotalStockValue_txt.Name = "TotalStockValue_txt"
        Me.TotalStockValue_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.TotalStockValue_txt.ReadOnly = True
        Me.TotalStockValue_txt.SelectedText = ""
        Me.TotalStockValue_txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TotalItems_txt
        '
        resources.ApplyResources(Me.TotalItems_txt, "TotalItems_txt")
        Me.TotalItems_txt.BaseColor = System.Drawing.Color.White
        Me.TotalItems_txt.BorderColor = System.Drawing.Color.Silver
        Me.TotalItems_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TotalItems_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.TotalItems_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TotalItems_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.TotalItems_txt.ForeColor = System.Drawing.Color.Black
        Me.TotalItems_txt.Name = "TotalItems_txt"
        Me.TotalItems_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.TotalItems_txt.ReadOnly = True
        Me.TotalItems_txt.SelectedText = ""
        Me.TotalItems_txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Stock_status
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.AboveMaxQty_checkbox)
        Me.Controls.Add(Me.BelowMinQty_checkbox)
        Me.Controls.Add(Me.GunaLabel3)
        Me.Controls.Add(Me.SubCategory_combo)
        Me.Controls.Add(Me.product_grid)
        Me.Controls.Add(Me.GunaLabel2)
        Me.Controls.Add(Me.GunaLabel1)
        Me.Controls.Add(Me.GunaLabel15)
        Me.Controls.Add(Me.category_comp)
        Me.Controls.Add(Me.ProductNameTxt)
        Me.Controls.Add(Me.BarcodeTxt)
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.Exitbtn)
        Me.Controls.Add(Me.searchbtn)
        Me.Controls.Add(Me.stockGrid)
        Me.Name = "Stock_status"
        CType(Me.stockGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.product_grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Exitbtn As Button
    Friend WithEvents searchbtn As Button
    Friend WithEvents stockGrid As DataGridView
    Friend WithEvents Headerlabel As Label
    Friend WithEvents DataGridViewImageColumn1 As DataGridViewImageColumn
    Friend WithEvents BarcodeTxt As TextBox
    Friend WithEvents ProductNameTxt As TextBox
    Friend WithEvents category_comp As ComboBox
    Friend WithEvents GunaLabel15 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel1 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel2 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents product_grid As Guna.UI.WinForms.GunaDataGridView
    Friend WithEvents productid As DataGridViewTextBoxColumn
    Friend WithEvents Barcode As DataGridViewTextBoxColumn
    Friend WithEvents Product_name As DataGridViewTextBoxColumn
    Friend WithEvents Category As DataGridViewTextBoxColumn
    Friend WithEvents UM As DataGridViewTextBoxColumn
    Friend WithEvents opening_stock As DataGridViewTextBoxColumn
    Friend WithEvents Purchase As DataGridViewTextBoxColumn
    Friend WithEvents Purchase_Return As DataGridViewTextBoxColumn
    Friend WithEvents Sales As DataGridViewTextBoxColumn
    Friend WithEvents Sales_return As DataGridViewTextBoxColumn
    Friend WithEvents damage As DataGridViewTextBoxColumn
    Friend WithEvents Stock_adjust As DataGridViewTextBoxColumn
    Friend WithEvents Stock As DataGridViewTextBoxColumn
    Friend WithEvents Min_stock_col As DataGridViewTextBoxColumn
    Friend WithEvents Max_stock_col As DataGridViewTextBoxColumn
    Friend WithEvents Stockvalue As DataGridViewTextBoxColumn
    Friend WithEvents view As DataGridViewImageColumn
    Friend WithEvents GunaLabel3 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents SubCategory_combo As ComboBox
    Friend WithEvents BelowMinQty_checkbox As CheckBox
    Friend WithEvents AboveMaxQty_checkbox As CheckBox
    Friend WithEvents Panel10 As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents TotalStockValue_txt As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents TotalItems_txt As Guna.UI.WinForms.GunaTextBox
End Class
