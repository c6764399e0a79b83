<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class late_billing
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(late_billing))
        Me.customercombo = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.invoice_no = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.inv_date = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gross_amt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.discount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vat_amt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.net_amt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.barcode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Product_name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.expire = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.batch_no = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.um = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.qty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Price = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.disc_type = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.item_disc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.item_total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.warehouse = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.search_btn = New System.Windows.Forms.Button()
        Me.confirm_comp = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.From = New System.Windows.Forms.Label()
        Me.fromdate1 = New System.Windows.Forms.DateTimePicker()
        Me.todate1 = New System.Windows.Forms.DateTimePicker()
        Me.gross_amt_txt = New System.Windows.Forms.TextBox()
        Me.disc_txt = New System.Windows.Forms.TextBox()
        Me.vat_txt = New System.Windows.Forms.TextBox()
        Me.net_amt_txt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Closed_invoice = New System.Windows.Forms.CheckBox()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'customercombo
        '
        Me.customercombo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.customercombo.FormattingEnabled = True
        Me.customercombo.Items.AddRange(New Object() {"", "Customer", "Ref.No"})
        Me.customercombo.Location = New System.Drawing.Point(12, 35)
        Me.customercombo.Name = "customercombo"
        Me.customercombo.Size = New System.Drawing.Size(143, 23)
        Me.customercombo.TabIndex = 164
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(9, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(110, 15)
        Me.Label7.TabIndex = 163
        Me.Label7.Text = "Customer Name"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.Wheat
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.invoice_no, Me.inv_date, Me.gross_amt, Me.discount, Me.vat_amt, Me.net_amt, Me.Status})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.InactiveCaption
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.Location = New System.Drawing.Point(12, 62)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(912, 233)
        Me.DataGridView1.TabIndex = 162
        '
        'invoice_no
        '
        Me.invoice_no.HeaderText = "Invoice No"
        Me.invoice_no.Name = "invoice_no"
        '
        'inv_date
        '
        Me.inv_date.HeaderText = "Date"
        Me.inv_date.Name = "inv_date"
        '
        'gross_amt
        '
        Me.gross_amt.HeaderText = "Gross Amount"
        Me.gross_amt.Name = "gross_amt"
        '
        'discount
        '
        Me.discount.HeaderText = "Discount"
        Me.discount.Name = "discount"
        '
        'vat_amt
        '
        Me.vat_amt.HeaderText = "Vat Amount"
        Me.vat_amt.Name = "vat_amt"
        '
        'net_amt
        '
        Me.net_amt.HeaderText = "Net Amount"
        Me.net_amt.Name = "net_amt"
        '
        'Status
        '
        Me.Status.HeaderText = "Status"
        Me.Status.Name = "Status"
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToResizeColumns = False
        Me.DataGridView2.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridView2.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView2.BackgroundColor = System.Drawing.SystemColors.ActiveCaption
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.barcode, Me.Product_name, Me.expire, Me.batch_no, Me.um, Me.qty, Me.Price, Me.disc_type, Me.item_disc, Me.total, Me.vat, Me.item_total, Me.warehouse})
        Me.DataGridView2.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView2.Location = New System.Drawing.Point(12, 367)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.Size = New System.Drawing.Size(912, 233)
        Me.DataGridView2.TabIndex = 165
        '
        'barcode
        '
        Me.barcode.HeaderText = "Barcode"
        Me.barcode.Name = "barcode"
        '
        'Product_name
        '
        Me.Product_name.HeaderText = "Product Name"
        Me.Product_name.Name = "Product_name"
        Me.Product_name.Width = 175
        '
        'expire
        '
        Me.expire.HeaderText = "Expire"
        Me.expire.Name = "expire"
        Me.expire.Visible = False
        '
        'batch_no
        '
        Me.batch_no.HeaderText = "Batch_no"
        Me.batch_no.Name = "batch_no"
        Me.batch_no.Width = 75
        '
        'um
        '
        Me.um.HeaderText = "UM"
        Me.um.Name = "um"
        Me.um.Width = 65
        '
        'qty
        '
        Me.qty.HeaderText = "QTY"
        Me.qty.Name = "qty"
        Me.qty.Width = 75
        '
        'Price
        '
        Me.Price.HeaderText = "Price"
        Me.Price.Name = "Price"
        Me.Price.Width = 80
        '
        'disc_type
        '
        Me.disc_type.HeaderText = "Disc Type"
        Me.disc_type.Name = "disc_type"
        Me.disc_type.Visible = False
        Me.disc_type.Width = 50
        '
        'item_disc
        '
        Me.item_disc.HeaderText = "Discount"
        Me.item_disc.Name = "item_disc"
        Me.item_disc.Width = 50
        '
        'total
        '
        Me.total.HeaderText = "Total"
        Me.total.Name = "total"
        Me.total.Width = 80
        '
        'vat
        '
        Me.vat.HeaderText = "VAT"
        Me.vat.Name = "vat"
        Me.vat.Width = 50
        '
        'item_total
        '
        Me.item_total.HeaderText = "Item Total"
        Me.item_total.Name = "item_total"
        '
        'warehouse
        '
        Me.warehouse.HeaderText = "warehouse"
        Me.warehouse.Name = "warehouse"
        Me.warehouse.Visible = False
        Me.warehouse.Width = 65
        '
        'search_btn
        '
        Me.search_btn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.search_btn.Location = New System.Drawing.Point(474, 18)
        Me.search_btn.Name = "search_btn"
        Me.search_btn.Size = New System.Drawing.Size(75, 39)
        Me.search_btn.TabIndex = 166
        Me.search_btn.Text = "Search"
        Me.search_btn.UseVisualStyleBackColor = True
        '
        'confirm_comp
        '
        Me.confirm_comp.Location = New System.Drawing.Point(739, 18)
        Me.confirm_comp.Name = "confirm_comp"
        Me.confirm_comp.Size = New System.Drawing.Size(75, 37)
        Me.confirm_comp.TabIndex = 167
        Me.confirm_comp.Text = "Confirm"
        Me.confirm_comp.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(333, 39)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(23, 15)
        Me.Label18.TabIndex = 171
        Me.Label18.Text = "To"
        '
        'From
        '
        Me.From.AutoSize = True
        Me.From.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.From.ForeColor = System.Drawing.Color.Black
        Me.From.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.From.Location = New System.Drawing.Point(161, 37)
        Me.From.Name = "From"
        Me.From.Size = New System.Drawing.Size(40, 15)
        Me.From.TabIndex = 170
        Me.From.Text = "From"
        '
        'fromdate1
        '
        Me.fromdate1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fromdate1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.fromdate1.Location = New System.Drawing.Point(207, 36)
        Me.fromdate1.Name = "fromdate1"
        Me.fromdate1.Size = New System.Drawing.Size(94, 21)
        Me.fromdate1.TabIndex = 168
        '
        'todate1
        '
        Me.todate1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.todate1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.todate1.Location = New System.Drawing.Point(359, 36)
        Me.todate1.Name = "todate1"
        Me.todate1.Size = New System.Drawing.Size(94, 21)
        Me.todate1.TabIndex = 169
        '
        'gross_amt_txt
        '
        Me.gross_amt_txt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gross_amt_txt.Location = New System.Drawing.Point(263, 326)
        Me.gross_amt_txt.Name = "gross_amt_txt"
        Me.gross_amt_txt.Size = New System.Drawing.Size(93, 20)
        Me.gross_amt_txt.TabIndex = 172
        '
        'disc_txt
        '
        Me.disc_txt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.disc_txt.Location = New System.Drawing.Point(362, 326)
        Me.disc_txt.Name = "disc_txt"
        Me.disc_txt.Size = New System.Drawing.Size(91, 20)
        Me.disc_txt.TabIndex = 173
        '
        'vat_txt
        '
        Me.vat_txt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vat_txt.Location = New System.Drawing.Point(459, 326)
        Me.vat_txt.Name = "vat_txt"
        Me.vat_txt.Size = New System.Drawing.Size(90, 20)
        Me.vat_txt.TabIndex = 174
        '
        'net_amt_txt
        '
        Me.net_amt_txt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.net_amt_txt.Location = New System.Drawing.Point(555, 326)
        Me.net_amt_txt.Name = "net_amt_txt"
        Me.net_amt_txt.Size = New System.Drawing.Size(91, 20)
        Me.net_amt_txt.TabIndex = 175
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(260, 307)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 176
        Me.Label1.Text = "Gross Amount"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(359, 307)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 177
        Me.Label2.Text = "Discount"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(456, 307)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 13)
        Me.Label3.TabIndex = 178
        Me.Label3.Text = "VAT"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(552, 307)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 13)
        Me.Label4.TabIndex = 179
        Me.Label4.Text = "Net Amount"
        '
        'Closed_invoice
        '
        Me.Closed_invoice.AutoSize = True
        Me.Closed_invoice.Location = New System.Drawing.Point(588, 29)
        Me.Closed_invoice.Name = "Closed_invoice"
        Me.Closed_invoice.Size = New System.Drawing.Size(96, 17)
        Me.Closed_invoice.TabIndex = 180
        Me.Closed_invoice.Text = "Closed Invoice"
        Me.Closed_invoice.UseVisualStyleBackColor = True
        '
        'late_billing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.ClientSize = New System.Drawing.Size(936, 612)
        Me.Controls.Add(Me.Closed_invoice)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.net_amt_txt)
        Me.Controls.Add(Me.vat_txt)
        Me.Controls.Add(Me.disc_txt)
        Me.Controls.Add(Me.gross_amt_txt)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.From)
        Me.Controls.Add(Me.fromdate1)
        Me.Controls.Add(Me.todate1)
        Me.Controls.Add(Me.confirm_comp)
        Me.Controls.Add(Me.search_btn)
        Me.Controls.Add(Me.DataGridView2)
        Me.Controls.Add(Me.customercombo)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.DataGridView1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "late_billing"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "late_billing"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents customercombo As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents search_btn As Button
    Friend WithEvents confirm_comp As Button
    Friend WithEvents Label18 As Label
    Friend WithEvents From As Label
    Friend WithEvents fromdate1 As DateTimePicker
    Friend WithEvents todate1 As DateTimePicker
    Friend WithEvents gross_amt_txt As TextBox
    Friend WithEvents disc_txt As TextBox
    Friend WithEvents vat_txt As TextBox
    Friend WithEvents net_amt_txt As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents invoice_no As DataGridViewTextBoxColumn
    Friend WithEvents inv_date As DataGridViewTextBoxColumn
    Friend WithEvents gross_amt As DataGridViewTextBoxColumn
    Friend WithEvents discount As DataGridViewTextBoxColumn
    Friend WithEvents vat_amt As DataGridViewTextBoxColumn
    Friend WithEvents net_amt As DataGridViewTextBoxColumn
    Friend WithEvents Status As DataGridViewTextBoxColumn
    Friend WithEvents barcode As DataGridViewTextBoxColumn
    Friend WithEvents Product_name As DataGridViewTextBoxColumn
    Friend WithEvents expire As DataGridViewTextBoxColumn
    Friend WithEvents batch_no As DataGridViewTextBoxColumn
    Friend WithEvents um As DataGridViewTextBoxColumn
    Friend WithEvents qty As DataGridViewTextBoxColumn
    Friend WithEvents Price As DataGridViewTextBoxColumn
    Friend WithEvents disc_type As DataGridViewTextBoxColumn
    Friend WithEvents item_disc As DataGridViewTextBoxColumn
    Friend WithEvents total As DataGridViewTextBoxColumn
    Friend WithEvents vat As DataGridViewTextBoxColumn
    Friend WithEvents item_total As DataGridViewTextBoxColumn
    Friend WithEvents warehouse As DataGridViewTextBoxColumn
    Friend WithEvents Closed_invoice As CheckBox
End Class
