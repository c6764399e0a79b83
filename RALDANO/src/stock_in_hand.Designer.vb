<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class stock_in_hand
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(stock_in_hand))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.searchcombo = New System.Windows.Forms.ComboBox()
        Me.searchtxt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.searchbtn = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.clearbtn = New System.Windows.Forms.Button()
        Me.searchcomp = New System.Windows.Forms.ComboBox()
        Me.barcode_comp = New System.Windows.Forms.RadioButton()
        Me.Product_comp = New System.Windows.Forms.RadioButton()
        Me.Category_comp = New System.Windows.Forms.RadioButton()
        Me.Warehouse_comp = New System.Windows.Forms.RadioButton()
        Me.Label47 = New System.Windows.Forms.Label()
        CType(Me.DataGridView1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.GroupBox1.SuspendLayout
        Me.SuspendLayout
        '
        'searchcombo
        '
        Me.searchcombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.searchcombo, "searchcombo")
        Me.searchcombo.FormattingEnabled = true
        Me.searchcombo.Items.AddRange(New Object() {resources.GetString("searchcombo.Items"), resources.GetString("searchcombo.Items1"), resources.GetString("searchcombo.Items2"), resources.GetString("searchcombo.Items3"), resources.GetString("searchcombo.Items4")})
        Me.searchcombo.Name = "searchcombo"
        '
        'searchtxt
        '
        Me.searchtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.searchtxt, "searchtxt")
        Me.searchtxt.Name = "searchtxt"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Name = "Label7"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = false
        Me.DataGridView1.AllowUserToDeleteRows = false
        Me.DataGridView1.AllowUserToResizeColumns = false
        Me.DataGridView1.AllowUserToResizeRows = false
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.DarkSlateGray
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(192,Byte),Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = true
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'searchbtn
        '
        Me.searchbtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.searchbtn, "searchbtn")
        Me.searchbtn.Name = "searchbtn"
        Me.searchbtn.UseVisualStyleBackColor = false
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.clearbtn)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = false
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = false
        '
        'clearbtn
        '
        Me.clearbtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.clearbtn, "clearbtn")
        Me.clearbtn.Name = "clearbtn"
        Me.clearbtn.UseVisualStyleBackColor = false
        '
        'searchcomp
        '
        Me.searchcomp.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.searchcomp.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        resources.ApplyResources(Me.searchcomp, "searchcomp")
        Me.searchcomp.FormattingEnabled = true
        Me.searchcomp.Name = "searchcomp"
        '
        'barcode_comp
        '
        resources.ApplyResources(Me.barcode_comp, "barcode_comp")
        Me.barcode_comp.ForeColor = System.Drawing.Color.Black
        Me.barcode_comp.Name = "barcode_comp"
        Me.barcode_comp.TabStop = true
        Me.barcode_comp.UseVisualStyleBackColor = true
        '
        'Product_comp
        '
        resources.ApplyResources(Me.Product_comp, "Product_comp")
        Me.Product_comp.ForeColor = System.Drawing.Color.Black
        Me.Product_comp.Name = "Product_comp"
        Me.Product_comp.TabStop = true
        Me.Product_comp.UseVisualStyleBackColor = true
        '
        'Category_comp
        '
        resources.ApplyResources(Me.Category_comp, "Category_comp")
        Me.Category_comp.ForeColor = System.Drawing.Color.Black
        Me.Category_comp.Name = "Category_comp"
        Me.Category_comp.TabStop = true
        Me.Category_comp.UseVisualStyleBackColor = true
        '
        'Warehouse_comp
        '
        resources.ApplyResources(Me.Warehouse_comp, "Warehouse_comp")
        Me.Warehouse_comp.ForeColor = System.Drawing.Color.Black
        Me.Warehouse_comp.Name = "Warehouse_comp"
        Me.Warehouse_comp.TabStop = true
        Me.Warehouse_comp.UseVisualStyleBackColor = true
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'stock_in_hand
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.Label47)
        Me.Controls.Add(Me.Warehouse_comp)
        Me.Controls.Add(Me.Category_comp)
        Me.Controls.Add(Me.Product_comp)
        Me.Controls.Add(Me.barcode_comp)
        Me.Controls.Add(Me.searchcomp)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.searchbtn)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.searchcombo)
        Me.Controls.Add(Me.searchtxt)
        Me.Controls.Add(Me.Label7)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = false
        Me.Name = "stock_in_hand"
        CType(Me.DataGridView1,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBox1.ResumeLayout(false)
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents searchcombo As System.Windows.Forms.ComboBox
    Friend WithEvents searchtxt As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents searchbtn As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents clearbtn As System.Windows.Forms.Button
    Friend WithEvents searchcomp As System.Windows.Forms.ComboBox
    Friend WithEvents barcode_comp As System.Windows.Forms.RadioButton
    Friend WithEvents Product_comp As System.Windows.Forms.RadioButton
    Friend WithEvents Category_comp As System.Windows.Forms.RadioButton
    Friend WithEvents Warehouse_comp As System.Windows.Forms.RadioButton
    Friend WithEvents Label47 As System.Windows.Forms.Label
End Class
