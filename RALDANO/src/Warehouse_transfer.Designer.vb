<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Warehouse_transfer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Warehouse_transfer))
        Me.item_count = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.branch_comp = New System.Windows.Forms.ComboBox()
        Me.form_btn = New System.Windows.Forms.Button()
        Me.history_btn = New System.Windows.Forms.Button()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.DataGridView4 = New System.Windows.Forms.DataGridView()
        Me.trx_no = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.date1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.From = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Branch = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Customer1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Barcode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Description1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Qty1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Received_by_comp = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.customercombo = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Okbtnpanel = New System.Windows.Forms.Button()
        Me.Exitpanel = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Edittxt = New System.Windows.Forms.TextBox()
        Me.edit = New System.Windows.Forms.Button()
        Me.from_warehouse = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.stock_available_txt1 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.descrtxt = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.umcombo = New System.Windows.Forms.ComboBox()
        Me.Batchnocombo = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.qtytxt = New System.Windows.Forms.TextBox()
        Me.Barcodetxt = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.code = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.batch_no = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Qty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.entrydate = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.refernotxt = New System.Windows.Forms.TextBox()
        Me.Trxnotxt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.to_warehouse = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.old_bill_btn = New System.Windows.Forms.Button()
        Me.save_pdf_check = New System.Windows.Forms.CheckBox()
        Me.Printcheck = New System.Windows.Forms.CheckBox()
        Me.deletebtn = New System.Windows.Forms.Button()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.clearbtn = New System.Windows.Forms.Button()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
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
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.branch_comp)
        Me.Panel1.Controls.Add(Me.form_btn)
        Me.Panel1.Controls.Add(Me.history_btn)
        Me.Panel1.Controls.Add(Me.Label41)
        Me.Panel1.Controls.Add(Me.Panel6)
        Me.Panel1.Controls.Add(Me.Received_by_comp)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.customercombo)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.edit)
        Me.Panel1.Controls.Add(Me.from_warehouse)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.stock_available_txt1)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.descrtxt)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.umcombo)
        Me.Panel1.Controls.Add(Me.Batchnocombo)
        Me.Panel1.Controls.Add(Me.Label12)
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
        Me.Panel1.Controls.Add(Me.Trxnotxt)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Panel4)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'branch_comp
        '
        Me.branch_comp.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.branch_comp.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.branch_comp.FormattingEnabled = True
        resources.ApplyResources(Me.branch_comp, "branch_comp")
        Me.branch_comp.Name = "branch_comp"
        '
        'form_btn
        '
        resources.ApplyResources(Me.form_btn, "form_btn")
        Me.form_btn.Name = "form_btn"
        Me.form_btn.UseVisualStyleBackColor = True
        '
        'history_btn
        '
        resources.ApplyResources(Me.history_btn, "history_btn")
        Me.history_btn.Image = My.Resources.Resources.history_1
        Me.history_btn.Name = "history_btn"
        Me.history_btn.UseVisualStyleBackColor = True
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.ForeColor = System.Drawing.Color.Black
        Me.Label41.Name = "Label41"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Button1)
        Me.Panel6.Controls.Add(Me.DataGridView4)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'DataGridView4
        '
        Me.DataGridView4.AllowUserToAddRows = False
        Me.DataGridView4.AllowUserToDeleteRows = False
        Me.DataGridView4.AllowUserToResizeColumns = False
        Me.DataGridView4.AllowUserToResizeRows = False
        Me.DataGridView4.BackgroundColor = System.Drawing.SystemColors.ActiveCaption
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.trx_no, Me.date1, Me.From, Me.Branch, Me.Customer1, Me.Barcode, Me.Description1, Me.Qty1})
        Me.DataGridView4.GridColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.DataGridView4, "DataGridView4")
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.ReadOnly = True
        Me.DataGridView4.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'trx_no
        '
        resources.ApplyResources(Me.trx_no, "trx_no")
        Me.trx_no.Name = "trx_no"
        Me.trx_no.ReadOnly = True
        '
        'date1
        '
        resources.ApplyResources(Me.date1, "date1")
        Me.date1.Name = "date1"
        Me.date1.ReadOnly = True
        '
        'From
        '
        resources.ApplyResources(Me.From, "From")
        Me.From.Name = "From"
        Me.From.ReadOnly = True
        '
        'Branch
        '
        resources.ApplyResources(Me.Branch, "Branch")
        Me.Branch.Name = "Branch"
        Me.Branch.ReadOnly = True
        '
        'Customer1
        '
        resources.ApplyResources(Me.Customer1, "Customer1")
        Me.Customer1.Name = "Customer1"
        Me.Customer1.ReadOnly = True
        '
        'Barcode
        '
        resources.ApplyResources(Me.Barcode, "Barcode")
        Me.Barcode.Name = "Barcode"
        Me.Barcode.ReadOnly = True
        '
        'Description1
        '
        resources.ApplyResources(Me.Description1, "Description1")
        Me.Description1.Name = "Description1"
        Me.Description1.ReadOnly = True
        '
        'Qty1
        '
        resources.ApplyResources(Me.Qty1, "Qty1")
        Me.Qty1.Name = "Qty1"
        Me.Qty1.ReadOnly = True
        '
        'Received_by_comp
        '
        Me.Received_by_comp.FormattingEnabled = True
        resources.ApplyResources(Me.Received_by_comp, "Received_by_comp")
        Me.Received_by_comp.Name = "Received_by_comp"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'customercombo
        '
        resources.ApplyResources(Me.customercombo, "customercombo")
        Me.customercombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.customercombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.customercombo.FormattingEnabled = True
        Me.customercombo.Name = "customercombo"
        Me.customercombo.Sorted = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.Okbtnpanel)
        Me.Panel3.Controls.Add(Me.Exitpanel)
        Me.Panel3.Controls.Add(Me.Label18)
        Me.Panel3.Controls.Add(Me.Edittxt)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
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
        'edit
        '
        Me.edit.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.edit, "edit")
        Me.edit.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.edit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.edit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.edit.Image = My.Resources.Resources.search_icon__1_
        Me.edit.Name = "edit"
        Me.edit.UseVisualStyleBackColor = False
        '
        'from_warehouse
        '
        Me.from_warehouse.FormattingEnabled = True
        resources.ApplyResources(Me.from_warehouse, "from_warehouse")
        Me.from_warehouse.Name = "from_warehouse"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'stock_available_txt1
        '
        Me.stock_available_txt1.BackColor = System.Drawing.Color.White
        Me.stock_available_txt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.stock_available_txt1, "stock_available_txt1")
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
        Me.descrtxt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.descrtxt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.descrtxt.FormattingEnabled = True
        resources.ApplyResources(Me.descrtxt, "descrtxt")
        Me.descrtxt.Name = "descrtxt"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'umcombo
        '
        Me.umcombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.umcombo, "umcombo")
        Me.umcombo.FormattingEnabled = True
        Me.umcombo.Name = "umcombo"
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
        'qtytxt
        '
        Me.qtytxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.qtytxt, "qtytxt")
        Me.qtytxt.Name = "qtytxt"
        '
        'Barcodetxt
        '
        Me.Barcodetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Barcodetxt, "Barcodetxt")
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
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.SlateGray
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.code, Me.Description, Me.batch_no, Me.UM, Me.Qty})
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        '
        'code
        '
        resources.ApplyResources(Me.code, "code")
        Me.code.Name = "code"
        '
        'Description
        '
        resources.ApplyResources(Me.Description, "Description")
        Me.Description.Name = "Description"
        '
        'batch_no
        '
        resources.ApplyResources(Me.batch_no, "batch_no")
        Me.batch_no.Name = "batch_no"
        '
        'UM
        '
        resources.ApplyResources(Me.UM, "UM")
        Me.UM.Name = "UM"
        Me.UM.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.UM.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Qty
        '
        resources.ApplyResources(Me.Qty, "Qty")
        Me.Qty.Name = "Qty"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'entrydate
        '
        Me.entrydate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.entrydate, "entrydate")
        Me.entrydate.Name = "entrydate"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'refernotxt
        '
        Me.refernotxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.refernotxt, "refernotxt")
        Me.refernotxt.Name = "refernotxt"
        '
        'Trxnotxt
        '
        Me.Trxnotxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Trxnotxt, "Trxnotxt")
        Me.Trxnotxt.Name = "Trxnotxt"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.to_warehouse)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'to_warehouse
        '
        Me.to_warehouse.FormattingEnabled = True
        resources.ApplyResources(Me.to_warehouse, "to_warehouse")
        Me.to_warehouse.Name = "to_warehouse"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.old_bill_btn)
        Me.GroupBox1.Controls.Add(Me.save_pdf_check)
        Me.GroupBox1.Controls.Add(Me.Printcheck)
        Me.GroupBox1.Controls.Add(Me.deletebtn)
        Me.GroupBox1.Controls.Add(Me.exitbtn)
        Me.GroupBox1.Controls.Add(Me.clearbtn)
        Me.GroupBox1.Controls.Add(Me.savebtn)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'old_bill_btn
        '
        Me.old_bill_btn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.old_bill_btn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.old_bill_btn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.old_bill_btn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        resources.ApplyResources(Me.old_bill_btn, "old_bill_btn")
        Me.old_bill_btn.ForeColor = System.Drawing.Color.Black
        Me.old_bill_btn.Image = My.Resources.Resources.history_1
        Me.old_bill_btn.Name = "old_bill_btn"
        Me.old_bill_btn.UseVisualStyleBackColor = False
        '
        'save_pdf_check
        '
        resources.ApplyResources(Me.save_pdf_check, "save_pdf_check")
        Me.save_pdf_check.Name = "save_pdf_check"
        Me.save_pdf_check.UseVisualStyleBackColor = True
        '
        'Printcheck
        '
        resources.ApplyResources(Me.Printcheck, "Printcheck")
        Me.Printcheck.Name = "Printcheck"
        Me.Printcheck.UseVisualStyleBackColor = True
        '
        'deletebtn
        '
        Me.deletebtn.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.deletebtn, "deletebtn")
        Me.deletebtn.Image = My.Resources.Resources.delete1
        Me.deletebtn.Name = "deletebtn"
        Me.deletebtn.UseVisualStyleBackColor = False
        '
        'exitbtn
        '
        Me.exitbtn.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.Image = My.Resources.Resources.Users_Exit_icon
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.UseVisualStyleBackColor = False
        '
        'clearbtn
        '
        Me.clearbtn.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.clearbtn, "clearbtn")
        Me.clearbtn.Image = My.Resources.Resources.Refresh1
        Me.clearbtn.Name = "clearbtn"
        Me.clearbtn.UseVisualStyleBackColor = False
        '
        'savebtn
        '
        Me.savebtn.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.savebtn, "savebtn")
        Me.savebtn.Image = My.Resources.Resources.save1
        Me.savebtn.Name = "savebtn"
        Me.savebtn.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Warehouse_transfer
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.Name = "Warehouse_transfer"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents item_count As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents stock_available_txt1 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents descrtxt As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents umcombo As System.Windows.Forms.ComboBox
    Friend WithEvents Batchnocombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents qtytxt As System.Windows.Forms.TextBox
    Friend WithEvents Barcodetxt As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents entrydate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents refernotxt As System.Windows.Forms.TextBox
    Friend WithEvents Trxnotxt As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents deletebtn As System.Windows.Forms.Button
    Friend WithEvents exitbtn As System.Windows.Forms.Button
    Friend WithEvents clearbtn As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents savebtn As System.Windows.Forms.Button
    Friend WithEvents to_warehouse As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents from_warehouse As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents branch_comp As System.Windows.Forms.ComboBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Printcheck As System.Windows.Forms.CheckBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Okbtnpanel As System.Windows.Forms.Button
    Friend WithEvents Exitpanel As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Edittxt As System.Windows.Forms.TextBox
    Friend WithEvents edit As System.Windows.Forms.Button
    Friend WithEvents save_pdf_check As System.Windows.Forms.CheckBox
    Friend WithEvents Received_by_comp As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents customercombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents history_btn As System.Windows.Forms.Button
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView
    Friend WithEvents code As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents batch_no As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Qty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents trx_no As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents date1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents From As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Branch As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Customer1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Barcode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Description1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Qty1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents form_btn As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents old_bill_btn As System.Windows.Forms.Button
End Class
