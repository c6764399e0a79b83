<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class StockDetailsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StockDetailsForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.StockTxt = New System.Windows.Forms.TextBox()
        Me.nameARtxt = New System.Windows.Forms.TextBox()
        Me.product_name_label_ar = New System.Windows.Forms.Label()
        Me.productcode_label = New System.Windows.Forms.Label()
        Me.productCodetxt = New System.Windows.Forms.TextBox()
        Me.product_name_label_en = New System.Windows.Forms.Label()
        Me.nameENtxt = New System.Windows.Forms.TextBox()
        Me.productid_label = New System.Windows.Forms.Label()
        Me.productIdtxt = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ItemStockGrid = New System.Windows.Forms.DataGridView()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.ItemStockGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Headerlabel
        '
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.BackColor = System.Drawing.Color.MediumTurquoise
        Me.Headerlabel.Name = "Headerlabel"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.StockTxt)
        Me.Panel2.Controls.Add(Me.nameARtxt)
        Me.Panel2.Controls.Add(Me.product_name_label_ar)
        Me.Panel2.Controls.Add(Me.productcode_label)
        Me.Panel2.Controls.Add(Me.productCodetxt)
        Me.Panel2.Controls.Add(Me.product_name_label_en)
        Me.Panel2.Controls.Add(Me.nameENtxt)
        Me.Panel2.Controls.Add(Me.productid_label)
        Me.Panel2.Controls.Add(Me.productIdtxt)
        Me.Panel2.Name = "Panel2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'StockTxt
        '
        resources.ApplyResources(Me.StockTxt, "StockTxt")
        Me.StockTxt.BackColor = System.Drawing.Color.White
        Me.StockTxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StockTxt.Name = "StockTxt"
        Me.StockTxt.ReadOnly = True
        '
        'nameARtxt
        '
        resources.ApplyResources(Me.nameARtxt, "nameARtxt")
        Me.nameARtxt.BackColor = System.Drawing.Color.White
        Me.nameARtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nameARtxt.Name = "nameARtxt"
        Me.nameARtxt.ReadOnly = True
        '
        'product_name_label_ar
        '
        resources.ApplyResources(Me.product_name_label_ar, "product_name_label_ar")
        Me.product_name_label_ar.Name = "product_name_label_ar"
        '
        'productcode_label
        '
        resources.ApplyResources(Me.productcode_label, "productcode_label")
        Me.productcode_label.Name = "productcode_label"
        '
        'productCodetxt
        '
        resources.ApplyResources(Me.productCodetxt, "productCodetxt")
        Me.productCodetxt.BackColor = System.Drawing.Color.White
        Me.productCodetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.productCodetxt.Name = "productCodetxt"
        Me.productCodetxt.ReadOnly = True
        '
        'product_name_label_en
        '
        resources.ApplyResources(Me.product_name_label_en, "product_name_label_en")
        Me.product_name_label_en.Name = "product_name_label_en"
        '
        'nameENtxt
        '
        resources.ApplyResources(Me.nameENtxt, "nameENtxt")
        Me.nameENtxt.BackColor = System.Drawing.Color.White
        Me.nameENtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nameENtxt.Name = "nameENtxt"
        Me.nameENtxt.ReadOnly = True
        '
        'productid_label
        '
        resources.ApplyResources(Me.productid_label, "productid_label")
        Me.productid_label.Name = "productid_label"
        '
        'productIdtxt
        '
        resources.ApplyResources(Me.productIdtxt, "productIdtxt")
        Me.productIdtxt.BackColor = System.Drawing.Color.White
        Me.productIdtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.productIdtxt.Name = "productIdtxt"
        Me.productIdtxt.ReadOnly = True
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Controls.Add(Me.ItemStockGrid)
        Me.Panel3.Name = "Panel3"
        '
        'ItemStockGrid
        '
        resources.ApplyResources(Me.ItemStockGrid, "ItemStockGrid")
        Me.ItemStockGrid.AllowUserToAddRows = False
        Me.ItemStockGrid.AllowUserToDeleteRows = False
        Me.ItemStockGrid.AllowUserToResizeColumns = False
        Me.ItemStockGrid.AllowUserToResizeRows = False
        Me.ItemStockGrid.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.DarkSlateGray
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ItemStockGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.ItemStockGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ItemStockGrid.DefaultCellStyle = DataGridViewCellStyle2
        Me.ItemStockGrid.Name = "ItemStockGrid"
        Me.ItemStockGrid.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ItemStockGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.ItemStockGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'StockDetailsForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Headerlabel)
        Me.Name = "StockDetailsForm"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        CType(Me.ItemStockGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Headerlabel As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents nameARtxt As TextBox
    Friend WithEvents product_name_label_ar As Label
    Friend WithEvents productcode_label As Label
    Friend WithEvents productCodetxt As TextBox
    Friend WithEvents product_name_label_en As Label
    Friend WithEvents nameENtxt As TextBox
    Friend WithEvents productid_label As Label
    Friend WithEvents productIdtxt As TextBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents ItemStockGrid As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents StockTxt As TextBox
End Class
