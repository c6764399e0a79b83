<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Vat_calc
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Vat_calc))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.printbtn = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.net_purchase = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.net_sales = New System.Windows.Forms.TextBox()
        Me.total_sales_tax = New System.Windows.Forms.TextBox()
        Me.total_purch_tax = New System.Windows.Forms.TextBox()
        Me.total_tax_payable = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.purch_return_vat_txt = New System.Windows.Forms.TextBox()
        Me.purch_vat_txt = New System.Windows.Forms.TextBox()
        Me.sales_return_vat_txt = New System.Windows.Forms.TextBox()
        Me.sales_vat_txt = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.total_purch_vat_txt = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.total_sales_vat_txt = New System.Windows.Forms.TextBox()
        Me.purch_return_amt_txt = New System.Windows.Forms.TextBox()
        Me.sales_return_amt_txt = New System.Windows.Forms.TextBox()
        Me.sales_amt_txt = New System.Windows.Forms.TextBox()
        Me.searchBtn = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.sammary_btn = New System.Windows.Forms.Button()
        Me.details_print = New System.Windows.Forms.Button()
        Me.sales_rad = New System.Windows.Forms.RadioButton()
        Me.purchase_rad = New System.Windows.Forms.RadioButton()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GunaDataGridView1 = New Guna.UI.WinForms.GunaDataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.From = New System.Windows.Forms.Label()
        Me.fromdate1 = New System.Windows.Forms.DateTimePicker()
        Me.todate1 = New System.Windows.Forms.DateTimePicker()
        Me.english_comp = New System.Windows.Forms.RadioButton()
        Me.arabic_comp = New System.Windows.Forms.RadioButton()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.A4_rad = New System.Windows.Forms.RadioButton()
        Me.receipt_rad = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.purch_amt_txt = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.GunaDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.MintCream
        Me.TabPage1.Controls.Add(Me.printbtn)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.net_purchase)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.net_sales)
        Me.TabPage1.Controls.Add(Me.total_sales_tax)
        Me.TabPage1.Controls.Add(Me.total_purch_tax)
        Me.TabPage1.Controls.Add(Me.total_tax_payable)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.purch_return_vat_txt)
        Me.TabPage1.Controls.Add(Me.purch_vat_txt)
        Me.TabPage1.Controls.Add(Me.sales_return_vat_txt)
        Me.TabPage1.Controls.Add(Me.sales_vat_txt)
        Me.TabPage1.Controls.Add(Me.purch_amt_txt)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.total_purch_vat_txt)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.total_sales_vat_txt)
        Me.TabPage1.Controls.Add(Me.purch_return_amt_txt)
        Me.TabPage1.Controls.Add(Me.sales_return_amt_txt)
        Me.TabPage1.Controls.Add(Me.sales_amt_txt)
        Me.TabPage1.Controls.Add(Me.searchBtn)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'printbtn
        '
        Me.printbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.printbtn.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.printbtn, "printbtn")
        Me.printbtn.Name = "printbtn"
        Me.printbtn.UseVisualStyleBackColor = False
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'net_purchase
        '
        Me.net_purchase.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.net_purchase, "net_purchase")
        Me.net_purchase.Name = "net_purchase"
        Me.net_purchase.ReadOnly = True
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'net_sales
        '
        Me.net_sales.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.net_sales, "net_sales")
        Me.net_sales.Name = "net_sales"
        Me.net_sales.ReadOnly = True
        '
        'total_sales_tax
        '
        Me.total_sales_tax.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.total_sales_tax, "total_sales_tax")
        Me.total_sales_tax.Name = "total_sales_tax"
        Me.total_sales_tax.ReadOnly = True
        '
        'total_purch_tax
        '
        Me.total_purch_tax.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.total_purch_tax, "total_purch_tax")
        Me.total_purch_tax.Name = "total_purch_tax"
        Me.total_purch_tax.ReadOnly = True
        '
        'total_tax_payable
        '
        Me.total_tax_payable.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.total_tax_payable, "total_tax_payable")
        Me.total_tax_payable.Name = "total_tax_payable"
        Me.total_tax_payable.ReadOnly = True
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'purch_return_vat_txt
        '
        Me.purch_return_vat_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.purch_return_vat_txt, "purch_return_vat_txt")
        Me.purch_return_vat_txt.Name = "purch_return_vat_txt"
        Me.purch_return_vat_txt.ReadOnly = True
        '
        'purch_vat_txt
        '
        Me.purch_vat_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.purch_vat_txt, "purch_vat_txt")
        Me.purch_vat_txt.Name = "purch_vat_txt"
        Me.purch_vat_txt.ReadOnly = True
        '
        'sales_return_vat_txt
        '
        Me.sales_return_vat_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.sales_return_vat_txt, "sales_return_vat_txt")
        Me.sales_return_vat_txt.Name = "sales_return_vat_txt"
        Me.sales_return_vat_txt.ReadOnly = True
        '
        'sales_vat_txt
        '
        Me.sales_vat_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.sales_vat_txt, "sales_vat_txt")
        Me.sales_vat_txt.Name = "sales_vat_txt"
        Me.sales_vat_txt.ReadOnly = True
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'total_purch_vat_txt
        '
        Me.total_purch_vat_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.total_purch_vat_txt, "total_purch_vat_txt")
        Me.total_purch_vat_txt.Name = "total_purch_vat_txt"
        Me.total_purch_vat_txt.ReadOnly = True
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'total_sales_vat_txt
        '
        Me.total_sales_vat_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.total_sales_vat_txt, "total_sales_vat_txt")
        Me.total_sales_vat_txt.Name = "total_sales_vat_txt"
        Me.total_sales_vat_txt.ReadOnly = True
        '
        'purch_return_amt_txt
        '
        Me.purch_return_amt_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.purch_return_amt_txt, "purch_return_amt_txt")
        Me.purch_return_amt_txt.Name = "purch_return_amt_txt"
        Me.purch_return_amt_txt.ReadOnly = True
        '
        'sales_return_amt_txt
        '
        Me.sales_return_amt_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.sales_return_amt_txt, "sales_return_amt_txt")
        Me.sales_return_amt_txt.Name = "sales_return_amt_txt"
        Me.sales_return_amt_txt.ReadOnly = True
        '
        'sales_amt_txt
        '
        Me.sales_amt_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.sales_amt_txt, "sales_amt_txt")
        Me.sales_amt_txt.Name = "sales_amt_txt"
        Me.sales_amt_txt.ReadOnly = True
        '
        'searchBtn
        '
        Me.searchBtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.searchBtn.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.searchBtn, "searchBtn")
        Me.searchBtn.Name = "searchBtn"
        Me.searchBtn.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'GroupBox4
        '
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.MintCream
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.sales_rad)
        Me.TabPage2.Controls.Add(Me.purchase_rad)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.sammary_btn)
        Me.GroupBox1.Controls.Add(Me.details_print)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'sammary_btn
        '
        Me.sammary_btn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.sammary_btn, "sammary_btn")
        Me.sammary_btn.Name = "sammary_btn"
        Me.sammary_btn.UseVisualStyleBackColor = False
        '
        'details_print
        '
        Me.details_print.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.details_print, "details_print")
        Me.details_print.Name = "details_print"
        Me.details_print.UseVisualStyleBackColor = False
        '
        'sales_rad
        '
        resources.ApplyResources(Me.sales_rad, "sales_rad")
        Me.sales_rad.Name = "sales_rad"
        Me.sales_rad.TabStop = True
        Me.sales_rad.UseVisualStyleBackColor = True
        '
        'purchase_rad
        '
        resources.ApplyResources(Me.purchase_rad, "purchase_rad")
        Me.purchase_rad.Name = "purchase_rad"
        Me.purchase_rad.TabStop = True
        Me.purchase_rad.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GunaDataGridView1)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GunaDataGridView1
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.GunaDataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.GunaDataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.GunaDataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.GunaDataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GunaDataGridView1.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.GunaDataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GunaDataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.GunaDataGridView1, "GunaDataGridView1")
        Me.GunaDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GunaDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GunaDataGridView1.DefaultCellStyle = DataGridViewCellStyle3
        Me.GunaDataGridView1.EnableHeadersVisualStyles = False
        Me.GunaDataGridView1.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GunaDataGridView1.Name = "GunaDataGridView1"
        Me.GunaDataGridView1.ReadOnly = True
        Me.GunaDataGridView1.RowHeadersVisible = False
        Me.GunaDataGridView1.RowTemplate.Height = 30
        Me.GunaDataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GunaDataGridView1.Theme = Guna.UI.WinForms.GunaDataGridViewPresetThemes.Guna
        Me.GunaDataGridView1.ThemeStyle.AlternatingRowsStyle.BackColor = System.Drawing.Color.White
        Me.GunaDataGridView1.ThemeStyle.AlternatingRowsStyle.Font = Nothing
        Me.GunaDataGridView1.ThemeStyle.AlternatingRowsStyle.ForeColor = System.Drawing.Color.Empty
        Me.GunaDataGridView1.ThemeStyle.AlternatingRowsStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.GunaDataGridView1.ThemeStyle.AlternatingRowsStyle.SelectionForeColor = System.Drawing.Color.Empty
        Me.GunaDataGridView1.ThemeStyle.BackColor = System.Drawing.Color.White
        Me.GunaDataGridView1.ThemeStyle.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GunaDataGridView1.ThemeStyle.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GunaDataGridView1.ThemeStyle.HeaderStyle.BorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.GunaDataGridView1.ThemeStyle.HeaderStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GunaDataGridView1.ThemeStyle.HeaderStyle.ForeColor = System.Drawing.Color.White
        Me.GunaDataGridView1.ThemeStyle.HeaderStyle.HeaightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GunaDataGridView1.ThemeStyle.HeaderStyle.Height = 30
        Me.GunaDataGridView1.ThemeStyle.ReadOnly = True
        Me.GunaDataGridView1.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.GunaDataGridView1.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.GunaDataGridView1.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GunaDataGridView1.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.GunaDataGridView1.ThemeStyle.RowsStyle.Height = 30
        Me.GunaDataGridView1.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GunaDataGridView1.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        '
        'Column1
        '
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column2
        '
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Column3
        '
        resources.ApplyResources(Me.Column3, "Column3")
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'Column4
        '
        resources.ApplyResources(Me.Column4, "Column4")
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'Column5
        '
        resources.ApplyResources(Me.Column5, "Column5")
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        '
        'Column6
        '
        resources.ApplyResources(Me.Column6, "Column6")
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        '
        'Column7
        '
        resources.ApplyResources(Me.Column7, "Column7")
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Name = "Label18"
        '
        'From
        '
        resources.ApplyResources(Me.From, "From")
        Me.From.ForeColor = System.Drawing.Color.Black
        Me.From.Name = "From"
        '
        'fromdate1
        '
        Me.fromdate1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.fromdate1, "fromdate1")
        Me.fromdate1.Name = "fromdate1"
        '
        'todate1
        '
        Me.todate1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.todate1, "todate1")
        Me.todate1.Name = "todate1"
        '
        'english_comp
        '
        resources.ApplyResources(Me.english_comp, "english_comp")
        Me.english_comp.Name = "english_comp"
        Me.english_comp.UseVisualStyleBackColor = True
        '
        'arabic_comp
        '
        resources.ApplyResources(Me.arabic_comp, "arabic_comp")
        Me.arabic_comp.Checked = True
        Me.arabic_comp.Name = "arabic_comp"
        Me.arabic_comp.TabStop = True
        Me.arabic_comp.UseVisualStyleBackColor = True
        '
        'Headerlabel
        '
        Me.Headerlabel.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.Name = "Headerlabel"
        '
        'PrintPreviewDialog1
        '
        resources.ApplyResources(Me.PrintPreviewDialog1, "PrintPreviewDialog1")
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.A4_rad)
        Me.Panel1.Controls.Add(Me.receipt_rad)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'A4_rad
        '
        resources.ApplyResources(Me.A4_rad, "A4_rad")
        Me.A4_rad.Name = "A4_rad"
        Me.A4_rad.UseVisualStyleBackColor = True
        '
        'receipt_rad
        '
        resources.ApplyResources(Me.receipt_rad, "receipt_rad")
        Me.receipt_rad.Checked = True
        Me.receipt_rad.Name = "receipt_rad"
        Me.receipt_rad.TabStop = True
        Me.receipt_rad.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.arabic_comp)
        Me.Panel2.Controls.Add(Me.english_comp)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'purch_amt_txt
        '
        Me.purch_amt_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.purch_amt_txt, "purch_amt_txt")
        Me.purch_amt_txt.Name = "purch_amt_txt"
        Me.purch_amt_txt.ReadOnly = True
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Vat_calc
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.todate1)
        Me.Controls.Add(Me.fromdate1)
        Me.Controls.Add(Me.From)
        Me.Controls.Add(Me.Label18)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Vat_calc"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.GunaDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents searchBtn As Button
    Friend WithEvents Label18 As Label
    Friend WithEvents From As Label
    Friend WithEvents fromdate1 As DateTimePicker
    Friend WithEvents todate1 As DateTimePicker
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents total_purch_vat_txt As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents total_sales_vat_txt As TextBox
    Friend WithEvents purch_return_amt_txt As TextBox
    Friend WithEvents sales_return_amt_txt As TextBox
    Friend WithEvents sales_amt_txt As TextBox
    Friend WithEvents purch_return_vat_txt As TextBox
    Friend WithEvents purch_vat_txt As TextBox
    Friend WithEvents sales_return_vat_txt As TextBox
    Friend WithEvents sales_vat_txt As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents total_sales_tax As TextBox
    Friend WithEvents total_purch_tax As TextBox
    Friend WithEvents total_tax_payable As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents english_comp As RadioButton
    Friend WithEvents arabic_comp As RadioButton
    Friend WithEvents Label19 As Label
    Friend WithEvents net_purchase As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents net_sales As TextBox
    Friend WithEvents details_print As Button
    Friend WithEvents purchase_rad As RadioButton
    Friend WithEvents sales_rad As RadioButton
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents sammary_btn As Button
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Headerlabel As Label
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents GunaDataGridView1 As Guna.UI.WinForms.GunaDataGridView
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
    Friend WithEvents Column7 As DataGridViewTextBoxColumn
    Friend WithEvents PrintDocument1 As Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog
    Friend WithEvents printbtn As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents A4_rad As RadioButton
    Friend WithEvents receipt_rad As RadioButton
    Friend WithEvents Label12 As Label
    Friend WithEvents purch_amt_txt As TextBox
End Class
