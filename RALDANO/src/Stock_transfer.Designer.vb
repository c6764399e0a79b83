<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Stock_transfer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Stock_transfer))
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.vat_status = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.vattottxt = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.itmtottxt = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.vattxt = New System.Windows.Forms.TextBox()
        Me.descrtxt = New System.Windows.Forms.ComboBox()
        Me.invoicetypecobo = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.categcombo = New System.Windows.Forms.ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Okbtnpanel = New System.Windows.Forms.Button()
        Me.Exitpanel = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Edittxt = New System.Windows.Forms.TextBox()
        Me.sellpricetxt = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.transfer_button = New System.Windows.Forms.Button()
        Me.deletebtn = New System.Windows.Forms.Button()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.clearbtn = New System.Windows.Forms.Button()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.item_count = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Netamttxt = New System.Windows.Forms.TextBox()
        Me.Discounttxt = New System.Windows.Forms.TextBox()
        Me.gross_amttxt = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.umcombo = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.userlabel = New System.Windows.Forms.Label()
        Me.Batchnocombo = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.refernotxt = New System.Windows.Forms.TextBox()
        Me.transfer_no_txt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.amttxt = New System.Windows.Forms.TextBox()
        Me.pricetxt = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.server_name_txt = New System.Windows.Forms.TextBox()
        Me.arabic_product = New System.Windows.Forms.TextBox()
        Me.branch_comp = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.stock_available_txt = New System.Windows.Forms.TextBox()
        Me.backbtn = New System.Windows.Forms.Button()
        Me.forwardbtn = New System.Windows.Forms.Button()
        Me.Editbtn = New System.Windows.Forms.Button()
        Me.expiry_datetPicker = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.transfer_date = New System.Windows.Forms.DateTimePicker()
        Me.qtytxt = New System.Windows.Forms.TextBox()
        Me.barcodetxt = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Barcode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Category = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Expiry_Date = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Batch_No = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Qty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Price = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sell_price = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Amount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Itmtot = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.description_ar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.del_btn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.suppliercombo = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'vat_status
        '
        resources.ApplyResources(Me.vat_status, "vat_status")
        Me.vat_status.Name = "vat_status"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'vattottxt
        '
        Me.vattottxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.vattottxt, "vattottxt")
        Me.vattottxt.Name = "vattottxt"
        Me.vattottxt.ReadOnly = True
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'itmtottxt
        '
        Me.itmtottxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.itmtottxt, "itmtottxt")
        Me.itmtottxt.Name = "itmtottxt"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'vattxt
        '
        Me.vattxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.vattxt, "vattxt")
        Me.vattxt.Name = "vattxt"
        Me.vattxt.ReadOnly = True
        '
        'descrtxt
        '
        Me.descrtxt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.descrtxt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        resources.ApplyResources(Me.descrtxt, "descrtxt")
        Me.descrtxt.FormattingEnabled = True
        Me.descrtxt.Name = "descrtxt"
        Me.descrtxt.Sorted = True
        '
        'invoicetypecobo
        '
        Me.invoicetypecobo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.invoicetypecobo.FormattingEnabled = True
        Me.invoicetypecobo.Items.AddRange(New Object() {resources.GetString("invoicetypecobo.Items"), resources.GetString("invoicetypecobo.Items1")})
        resources.ApplyResources(Me.invoicetypecobo, "invoicetypecobo")
        Me.invoicetypecobo.Name = "invoicetypecobo"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.ForeColor = System.Drawing.Color.Navy
        Me.Label15.Name = "Label15"
        '
        'categcombo
        '
        Me.categcombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.categcombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.categcombo.FormattingEnabled = True
        resources.ApplyResources(Me.categcombo, "categcombo")
        Me.categcombo.Name = "categcombo"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Silver
        Me.Panel2.Controls.Add(Me.Okbtnpanel)
        Me.Panel2.Controls.Add(Me.Exitpanel)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.Edittxt)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Okbtnpanel
        '
        Me.Okbtnpanel.Image = My.Resources.Resources.search_icon__1_
        resources.ApplyResources(Me.Okbtnpanel, "Okbtnpanel")
        Me.Okbtnpanel.Name = "Okbtnpanel"
        Me.Okbtnpanel.UseVisualStyleBackColor = True
        '
        'Exitpanel
        '
        Me.Exitpanel.Image = My.Resources.Resources.Users_Exit_icon
        resources.ApplyResources(Me.Exitpanel, "Exitpanel")
        Me.Exitpanel.Name = "Exitpanel"
        Me.Exitpanel.UseVisualStyleBackColor = True
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Edittxt
        '
        resources.ApplyResources(Me.Edittxt, "Edittxt")
        Me.Edittxt.Name = "Edittxt"
        '
        'sellpricetxt
        '
        Me.sellpricetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.sellpricetxt, "sellpricetxt")
        Me.sellpricetxt.Name = "sellpricetxt"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label20.Name = "Label20"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.transfer_button)
        Me.GroupBox1.Controls.Add(Me.deletebtn)
        Me.GroupBox1.Controls.Add(Me.exitbtn)
        Me.GroupBox1.Controls.Add(Me.clearbtn)
        Me.GroupBox1.Controls.Add(Me.savebtn)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'transfer_button
        '
        resources.ApplyResources(Me.transfer_button, "transfer_button")
        Me.transfer_button.Name = "transfer_button"
        Me.transfer_button.UseVisualStyleBackColor = True
        '
        'deletebtn
        '
        resources.ApplyResources(Me.deletebtn, "deletebtn")
        Me.deletebtn.Image = My.Resources.Resources.delete1
        Me.deletebtn.Name = "deletebtn"
        Me.deletebtn.UseVisualStyleBackColor = True
        '
        'exitbtn
        '
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.Image = My.Resources.Resources.Users_Exit_icon
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.UseVisualStyleBackColor = True
        '
        'clearbtn
        '
        resources.ApplyResources(Me.clearbtn, "clearbtn")
        Me.clearbtn.Image = My.Resources.Resources.Refresh1
        Me.clearbtn.Name = "clearbtn"
        Me.clearbtn.UseVisualStyleBackColor = True
        '
        'savebtn
        '
        resources.ApplyResources(Me.savebtn, "savebtn")
        Me.savebtn.Image = My.Resources.Resources.save1
        Me.savebtn.Name = "savebtn"
        Me.savebtn.UseVisualStyleBackColor = True
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'item_count
        '
        Me.item_count.BackColor = System.Drawing.SystemColors.Control
        Me.item_count.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.item_count, "item_count")
        Me.item_count.ForeColor = System.Drawing.Color.DarkRed
        Me.item_count.Name = "item_count"
        Me.item_count.ReadOnly = True
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Netamttxt
        '
        Me.Netamttxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Netamttxt, "Netamttxt")
        Me.Netamttxt.Name = "Netamttxt"
        Me.Netamttxt.ReadOnly = True
        '
        'Discounttxt
        '
        Me.Discounttxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Discounttxt, "Discounttxt")
        Me.Discounttxt.Name = "Discounttxt"
        '
        'gross_amttxt
        '
        Me.gross_amttxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.gross_amttxt, "gross_amttxt")
        Me.gross_amttxt.Name = "gross_amttxt"
        Me.gross_amttxt.ReadOnly = True
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'umcombo
        '
        Me.umcombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.umcombo.FormattingEnabled = True
        Me.umcombo.Items.AddRange(New Object() {resources.GetString("umcombo.Items"), resources.GetString("umcombo.Items1"), resources.GetString("umcombo.Items2"), resources.GetString("umcombo.Items3"), resources.GetString("umcombo.Items4"), resources.GetString("umcombo.Items5"), resources.GetString("umcombo.Items6")})
        resources.ApplyResources(Me.umcombo, "umcombo")
        Me.umcombo.Name = "umcombo"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'userlabel
        '
        resources.ApplyResources(Me.userlabel, "userlabel")
        Me.userlabel.Name = "userlabel"
        '
        'Batchnocombo
        '
        Me.Batchnocombo.FormattingEnabled = True
        resources.ApplyResources(Me.Batchnocombo, "Batchnocombo")
        Me.Batchnocombo.Name = "Batchnocombo"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'refernotxt
        '
        Me.refernotxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.refernotxt, "refernotxt")
        Me.refernotxt.Name = "refernotxt"
        '
        'transfer_no_txt
        '
        Me.transfer_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.transfer_no_txt, "transfer_no_txt")
        Me.transfer_no_txt.Name = "transfer_no_txt"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'amttxt
        '
        Me.amttxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.amttxt, "amttxt")
        Me.amttxt.Name = "amttxt"
        Me.amttxt.ReadOnly = True
        '
        'pricetxt
        '
        Me.pricetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.pricetxt, "pricetxt")
        Me.pricetxt.Name = "pricetxt"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.server_name_txt)
        Me.Panel1.Controls.Add(Me.arabic_product)
        Me.Panel1.Controls.Add(Me.branch_comp)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Controls.Add(Me.stock_available_txt)
        Me.Panel1.Controls.Add(Me.vat_status)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.vattottxt)
        Me.Panel1.Controls.Add(Me.backbtn)
        Me.Panel1.Controls.Add(Me.forwardbtn)
        Me.Panel1.Controls.Add(Me.descrtxt)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Editbtn)
        Me.Panel1.Controls.Add(Me.item_count)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Netamttxt)
        Me.Panel1.Controls.Add(Me.Discounttxt)
        Me.Panel1.Controls.Add(Me.gross_amttxt)
        Me.Panel1.Controls.Add(Me.expiry_datetPicker)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.umcombo)
        Me.Panel1.Controls.Add(Me.Batchnocombo)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.transfer_date)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.refernotxt)
        Me.Panel1.Controls.Add(Me.transfer_no_txt)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.qtytxt)
        Me.Panel1.Controls.Add(Me.barcodetxt)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.DataGridView1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'server_name_txt
        '
        resources.ApplyResources(Me.server_name_txt, "server_name_txt")
        Me.server_name_txt.Name = "server_name_txt"
        '
        'arabic_product
        '
        Me.arabic_product.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.arabic_product, "arabic_product")
        Me.arabic_product.Name = "arabic_product"
        '
        'branch_comp
        '
        Me.branch_comp.FormattingEnabled = True
        resources.ApplyResources(Me.branch_comp, "branch_comp")
        Me.branch_comp.Name = "branch_comp"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'stock_available_txt
        '
        Me.stock_available_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.stock_available_txt, "stock_available_txt")
        Me.stock_available_txt.Name = "stock_available_txt"
        '
        'backbtn
        '
        resources.ApplyResources(Me.backbtn, "backbtn")
        Me.backbtn.Image = My.Resources.Resources.Back
        Me.backbtn.Name = "backbtn"
        Me.backbtn.UseVisualStyleBackColor = True
        '
        'forwardbtn
        '
        resources.ApplyResources(Me.forwardbtn, "forwardbtn")
        Me.forwardbtn.Image = My.Resources.Resources.Next__1_
        Me.forwardbtn.Name = "forwardbtn"
        Me.forwardbtn.UseVisualStyleBackColor = True
        '
        'Editbtn
        '
        resources.ApplyResources(Me.Editbtn, "Editbtn")
        Me.Editbtn.Image = My.Resources.Resources.search_icon__1_
        Me.Editbtn.Name = "Editbtn"
        Me.Editbtn.UseVisualStyleBackColor = True
        '
        'expiry_datetPicker
        '
        Me.expiry_datetPicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.expiry_datetPicker, "expiry_datetPicker")
        Me.expiry_datetPicker.Name = "expiry_datetPicker"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'transfer_date
        '
        resources.ApplyResources(Me.transfer_date, "transfer_date")
        Me.transfer_date.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.transfer_date.Name = "transfer_date"
        '
        'qtytxt
        '
        Me.qtytxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.qtytxt, "qtytxt")
        Me.qtytxt.Name = "qtytxt"
        '
        'barcodetxt
        '
        Me.barcodetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.barcodetxt, "barcodetxt")
        Me.barcodetxt.Name = "barcodetxt"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.SlateGray
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Barcode, Me.Category, Me.Description, Me.Expiry_Date, Me.Batch_No, Me.UM, Me.Qty, Me.Price, Me.sell_price, Me.Amount, Me.tax, Me.Itmtot, Me.description_ar, Me.del_btn})
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridView1.Name = "DataGridView1"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Barcode
        '
        resources.ApplyResources(Me.Barcode, "Barcode")
        Me.Barcode.Name = "Barcode"
        Me.Barcode.ReadOnly = True
        '
        'Category
        '
        resources.ApplyResources(Me.Category, "Category")
        Me.Category.Name = "Category"
        '
        'Description
        '
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Description.DefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(Me.Description, "Description")
        Me.Description.Name = "Description"
        Me.Description.ReadOnly = True
        '
        'Expiry_Date
        '
        resources.ApplyResources(Me.Expiry_Date, "Expiry_Date")
        Me.Expiry_Date.Name = "Expiry_Date"
        Me.Expiry_Date.ReadOnly = True
        '
        'Batch_No
        '
        resources.ApplyResources(Me.Batch_No, "Batch_No")
        Me.Batch_No.Name = "Batch_No"
        Me.Batch_No.ReadOnly = True
        '
        'UM
        '
        resources.ApplyResources(Me.UM, "UM")
        Me.UM.Name = "UM"
        Me.UM.ReadOnly = True
        '
        'Qty
        '
        resources.ApplyResources(Me.Qty, "Qty")
        Me.Qty.Name = "Qty"
        Me.Qty.ReadOnly = True
        '
        'Price
        '
        resources.ApplyResources(Me.Price, "Price")
        Me.Price.Name = "Price"
        Me.Price.ReadOnly = True
        '
        'sell_price
        '
        resources.ApplyResources(Me.sell_price, "sell_price")
        Me.sell_price.Name = "sell_price"
        '
        'Amount
        '
        resources.ApplyResources(Me.Amount, "Amount")
        Me.Amount.Name = "Amount"
        Me.Amount.ReadOnly = True
        '
        'tax
        '
        resources.ApplyResources(Me.tax, "tax")
        Me.tax.Name = "tax"
        '
        'Itmtot
        '
        resources.ApplyResources(Me.Itmtot, "Itmtot")
        Me.Itmtot.Name = "Itmtot"
        '
        'description_ar
        '
        resources.ApplyResources(Me.description_ar, "description_ar")
        Me.description_ar.Name = "description_ar"
        '
        'del_btn
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Red
        DataGridViewCellStyle12.NullValue = "X"
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.Black
        Me.del_btn.DefaultCellStyle = DataGridViewCellStyle12
        Me.del_btn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        resources.ApplyResources(Me.del_btn, "del_btn")
        Me.del_btn.Name = "del_btn"
        Me.del_btn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.del_btn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'suppliercombo
        '
        Me.suppliercombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.suppliercombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.suppliercombo.FormattingEnabled = True
        resources.ApplyResources(Me.suppliercombo, "suppliercombo")
        Me.suppliercombo.Name = "suppliercombo"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Stock_transfer
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Controls.Add(Me.invoicetypecobo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.userlabel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.pricetxt)
        Me.Controls.Add(Me.itmtottxt)
        Me.Controls.Add(Me.categcombo)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.vattxt)
        Me.Controls.Add(Me.amttxt)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.sellpricetxt)
        Me.Controls.Add(Me.suppliercombo)
        Me.Controls.Add(Me.Label3)
        Me.Name = "Stock_transfer"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents vat_status As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents vattottxt As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents itmtottxt As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents vattxt As System.Windows.Forms.TextBox
    Friend WithEvents backbtn As System.Windows.Forms.Button
    Friend WithEvents forwardbtn As System.Windows.Forms.Button
    Friend WithEvents descrtxt As System.Windows.Forms.ComboBox
    Friend WithEvents invoicetypecobo As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents categcombo As System.Windows.Forms.ComboBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Okbtnpanel As System.Windows.Forms.Button
    Friend WithEvents Exitpanel As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Edittxt As System.Windows.Forms.TextBox
    Friend WithEvents Editbtn As System.Windows.Forms.Button
    Friend WithEvents sellpricetxt As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents deletebtn As System.Windows.Forms.Button
    Friend WithEvents exitbtn As System.Windows.Forms.Button
    Friend WithEvents clearbtn As System.Windows.Forms.Button
    Friend WithEvents savebtn As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents item_count As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Netamttxt As System.Windows.Forms.TextBox
    Friend WithEvents Discounttxt As System.Windows.Forms.TextBox
    Friend WithEvents gross_amttxt As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents umcombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents userlabel As System.Windows.Forms.Label
    Friend WithEvents Batchnocombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents refernotxt As System.Windows.Forms.TextBox
    Friend WithEvents transfer_no_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents amttxt As System.Windows.Forms.TextBox
    Friend WithEvents pricetxt As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents expiry_datetPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents transfer_date As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents qtytxt As System.Windows.Forms.TextBox
    Friend WithEvents barcodetxt As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents suppliercombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents stock_available_txt As System.Windows.Forms.TextBox
    Friend WithEvents branch_comp As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents transfer_button As System.Windows.Forms.Button
    Friend WithEvents arabic_product As System.Windows.Forms.TextBox
    Friend WithEvents Barcode As DataGridViewTextBoxColumn
    Friend WithEvents Category As DataGridViewTextBoxColumn
    Friend WithEvents Description As DataGridViewTextBoxColumn
    Friend WithEvents Expiry_Date As DataGridViewTextBoxColumn
    Friend WithEvents Batch_No As DataGridViewTextBoxColumn
    Friend WithEvents UM As DataGridViewTextBoxColumn
    Friend WithEvents Qty As DataGridViewTextBoxColumn
    Friend WithEvents Price As DataGridViewTextBoxColumn
    Friend WithEvents sell_price As DataGridViewTextBoxColumn
    Friend WithEvents Amount As DataGridViewTextBoxColumn
    Friend WithEvents tax As DataGridViewTextBoxColumn
    Friend WithEvents Itmtot As DataGridViewTextBoxColumn
    Friend WithEvents description_ar As DataGridViewTextBoxColumn
    Friend WithEvents del_btn As DataGridViewButtonColumn
    Friend WithEvents server_name_txt As TextBox
End Class
