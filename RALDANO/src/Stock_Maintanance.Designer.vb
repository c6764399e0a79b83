<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Stock_Maintanance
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Stock_Maintanance))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.invoicenotxt = New System.Windows.Forms.Label()
        Me.backbtn = New System.Windows.Forms.Button()
        Me.forwardbtn = New System.Windows.Forms.Button()
        Me.addbtn = New System.Windows.Forms.Button()
        Me.warehouse_comp = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.stock_available_txt1 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.descrtxt = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.umcombo = New System.Windows.Forms.ComboBox()
        Me.qtytxt = New System.Windows.Forms.TextBox()
        Me.Barcodetxt = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.barcode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Unit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Qty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sizeCombo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colorCombo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.warehouse = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ItemId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.del_btn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.item_count = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.entrydate = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.refernotxt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.deletebtn = New System.Windows.Forms.Button()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.clearbtn = New System.Windows.Forms.Button()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.invoicenotxt)
        Me.Panel1.Controls.Add(Me.backbtn)
        Me.Panel1.Controls.Add(Me.forwardbtn)
        Me.Panel1.Controls.Add(Me.addbtn)
        Me.Panel1.Controls.Add(Me.warehouse_comp)
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Controls.Add(Me.stock_available_txt1)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.descrtxt)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.umcombo)
        Me.Panel1.Controls.Add(Me.qtytxt)
        Me.Panel1.Controls.Add(Me.Barcodetxt)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.DataGridView1)
        Me.Panel1.Controls.Add(Me.item_count)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.entrydate)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.refernotxt)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Name = "Panel1"
        '
        'invoicenotxt
        '
        resources.ApplyResources(Me.invoicenotxt, "invoicenotxt")
        Me.invoicenotxt.ForeColor = System.Drawing.Color.Black
        Me.invoicenotxt.Name = "invoicenotxt"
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
        'addbtn
        '
        resources.ApplyResources(Me.addbtn, "addbtn")
        Me.addbtn.Image = My.Resources.Resources.add3
        Me.addbtn.Name = "addbtn"
        Me.addbtn.UseVisualStyleBackColor = True
        '
        'warehouse_comp
        '
        resources.ApplyResources(Me.warehouse_comp, "warehouse_comp")
        Me.warehouse_comp.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.warehouse_comp.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.warehouse_comp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.warehouse_comp.FormattingEnabled = True
        Me.warehouse_comp.Name = "warehouse_comp"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'stock_available_txt1
        '
        resources.ApplyResources(Me.stock_available_txt1, "stock_available_txt1")
        Me.stock_available_txt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.stock_available_txt1.Name = "stock_available_txt1"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'descrtxt
        '
        resources.ApplyResources(Me.descrtxt, "descrtxt")
        Me.descrtxt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.descrtxt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.descrtxt.FormattingEnabled = True
        Me.descrtxt.Name = "descrtxt"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'umcombo
        '
        resources.ApplyResources(Me.umcombo, "umcombo")
        Me.umcombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.umcombo.FormattingEnabled = True
        Me.umcombo.Name = "umcombo"
        '
        'qtytxt
        '
        resources.ApplyResources(Me.qtytxt, "qtytxt")
        Me.qtytxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.qtytxt.Name = "qtytxt"
        '
        'Barcodetxt
        '
        resources.ApplyResources(Me.Barcodetxt, "Barcodetxt")
        Me.Barcodetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Barcodetxt.Name = "Barcodetxt"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'DataGridView1
        '
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.SlateGray
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.barcode, Me.Description, Me.Unit, Me.Qty, Me.sizeCombo, Me.colorCombo, Me.warehouse, Me.ItemId, Me.ProductId, Me.sl, Me.del_btn})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.Name = "DataGridView1"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        '
        'barcode
        '
        resources.ApplyResources(Me.barcode, "barcode")
        Me.barcode.Name = "barcode"
        Me.barcode.ReadOnly = True
        '
        'Description
        '
        resources.ApplyResources(Me.Description, "Description")
        Me.Description.Name = "Description"
        Me.Description.ReadOnly = True
        '
        'Unit
        '
        resources.ApplyResources(Me.Unit, "Unit")
        Me.Unit.Name = "Unit"
        Me.Unit.ReadOnly = True
        Me.Unit.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Unit.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Qty
        '
        resources.ApplyResources(Me.Qty, "Qty")
        Me.Qty.Name = "Qty"
        '
        'sizeCombo
        '
        resources.ApplyResources(Me.sizeCombo, "sizeCombo")
        Me.sizeCombo.Name = "sizeCombo"
        Me.sizeCombo.ReadOnly = True
        '
        'colorCombo
        '
        resources.ApplyResources(Me.colorCombo, "colorCombo")
        Me.colorCombo.Name = "colorCombo"
        Me.colorCombo.ReadOnly = True
        '
        'warehouse
        '
        resources.ApplyResources(Me.warehouse, "warehouse")
        Me.warehouse.Name = "warehouse"
        Me.warehouse.ReadOnly = True
        '
        'ItemId
        '
        resources.ApplyResources(Me.ItemId, "ItemId")
        Me.ItemId.Name = "ItemId"
        Me.ItemId.ReadOnly = True
        '
        'ProductId
        '
        resources.ApplyResources(Me.ProductId, "ProductId")
        Me.ProductId.Name = "ProductId"
        Me.ProductId.ReadOnly = True
        '
        'sl
        '
        resources.ApplyResources(Me.sl, "sl")
        Me.sl.Name = "sl"
        Me.sl.ReadOnly = True
        '
        'del_btn
        '
        resources.ApplyResources(Me.del_btn, "del_btn")
        Me.del_btn.Name = "del_btn"
        Me.del_btn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.del_btn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'item_count
        '
        resources.ApplyResources(Me.item_count, "item_count")
        Me.item_count.BackColor = System.Drawing.SystemColors.Control
        Me.item_count.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.item_count.ForeColor = System.Drawing.Color.DarkRed
        Me.item_count.Name = "item_count"
        Me.item_count.ReadOnly = True
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'entrydate
        '
        resources.ApplyResources(Me.entrydate, "entrydate")
        Me.entrydate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.entrydate.Name = "entrydate"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'refernotxt
        '
        resources.ApplyResources(Me.refernotxt, "refernotxt")
        Me.refernotxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.refernotxt.Name = "refernotxt"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.ForeColor = System.Drawing.Color.Navy
        Me.Label36.Name = "Label36"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.deletebtn)
        Me.GroupBox1.Controls.Add(Me.exitbtn)
        Me.GroupBox1.Controls.Add(Me.clearbtn)
        Me.GroupBox1.Controls.Add(Me.savebtn)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'deletebtn
        '
        resources.ApplyResources(Me.deletebtn, "deletebtn")
        Me.deletebtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.deletebtn.Image = My.Resources.Resources.delete1
        Me.deletebtn.Name = "deletebtn"
        Me.deletebtn.UseVisualStyleBackColor = False
        '
        'exitbtn
        '
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.exitbtn.Image = My.Resources.Resources.Users_Exit_icon
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.UseVisualStyleBackColor = False
        '
        'clearbtn
        '
        resources.ApplyResources(Me.clearbtn, "clearbtn")
        Me.clearbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.clearbtn.Image = My.Resources.Resources.Refresh1
        Me.clearbtn.Name = "clearbtn"
        Me.clearbtn.UseVisualStyleBackColor = False
        '
        'savebtn
        '
        resources.ApplyResources(Me.savebtn, "savebtn")
        Me.savebtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.savebtn.Image = My.Resources.Resources.save1
        Me.savebtn.Name = "savebtn"
        Me.savebtn.UseVisualStyleBackColor = False
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.BackColor = System.Drawing.Color.MediumTurquoise
        Me.Label47.Name = "Label47"
        '
        'Stock_Maintanance
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.Label47)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label36)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Stock_Maintanance"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents item_count As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents entrydate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents refernotxt As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents clearbtn As System.Windows.Forms.Button
    Friend WithEvents savebtn As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents deletebtn As System.Windows.Forms.Button
    Friend WithEvents exitbtn As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents descrtxt As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents umcombo As System.Windows.Forms.ComboBox
    Friend WithEvents qtytxt As System.Windows.Forms.TextBox
    Friend WithEvents Barcodetxt As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents stock_available_txt1 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents warehouse_comp As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents addbtn As System.Windows.Forms.Button
    Friend WithEvents backbtn As System.Windows.Forms.Button
    Friend WithEvents forwardbtn As System.Windows.Forms.Button
    Friend WithEvents invoicenotxt As System.Windows.Forms.Label
    Friend WithEvents barcode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Unit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Qty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sizeCombo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colorCombo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents warehouse As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ItemId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents del_btn As System.Windows.Forms.DataGridViewButtonColumn
End Class
