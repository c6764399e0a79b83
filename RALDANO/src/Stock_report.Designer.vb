<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Stock_report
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Stock_report))
        Me.productnametxt = New System.Windows.Forms.TextBox()
        Me.productcodetxt = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.exitBtn = New System.Windows.Forms.Button()
        Me.searchBtn = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.category = New System.Windows.Forms.ComboBox()
        Me.warehouse = New System.Windows.Forms.ComboBox()
        Me.all_button = New System.Windows.Forms.RadioButton()
        Me.warehouse_button = New System.Windows.Forms.RadioButton()
        Me.below_min_qty_check = New System.Windows.Forms.CheckBox()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'productnametxt
        '
        Me.productnametxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.productnametxt, "productnametxt")
        Me.productnametxt.Name = "productnametxt"
        '
        'productcodetxt
        '
        Me.productcodetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.productcodetxt, "productcodetxt")
        Me.productcodetxt.Name = "productcodetxt"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.exitBtn)
        Me.GroupBox2.Controls.Add(Me.searchBtn)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'exitBtn
        '
        Me.exitBtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.exitBtn, "exitBtn")
        Me.exitBtn.Name = "exitBtn"
        Me.exitBtn.UseVisualStyleBackColor = False
        '
        'searchBtn
        '
        Me.searchBtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.searchBtn, "searchBtn")
        Me.searchBtn.Name = "searchBtn"
        Me.searchBtn.UseVisualStyleBackColor = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'category
        '
        Me.category.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.category.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.category.FormattingEnabled = True
        resources.ApplyResources(Me.category, "category")
        Me.category.Name = "category"
        '
        'warehouse
        '
        Me.warehouse.FormattingEnabled = True
        resources.ApplyResources(Me.warehouse, "warehouse")
        Me.warehouse.Name = "warehouse"
        '
        'all_button
        '
        resources.ApplyResources(Me.all_button, "all_button")
        Me.all_button.ForeColor = System.Drawing.Color.Black
        Me.all_button.Name = "all_button"
        Me.all_button.TabStop = True
        Me.all_button.UseVisualStyleBackColor = True
        '
        'warehouse_button
        '
        resources.ApplyResources(Me.warehouse_button, "warehouse_button")
        Me.warehouse_button.ForeColor = System.Drawing.Color.Black
        Me.warehouse_button.Name = "warehouse_button"
        Me.warehouse_button.TabStop = True
        Me.warehouse_button.UseVisualStyleBackColor = True
        '
        'below_min_qty_check
        '
        resources.ApplyResources(Me.below_min_qty_check, "below_min_qty_check")
        Me.below_min_qty_check.ForeColor = System.Drawing.Color.Black
        Me.below_min_qty_check.Name = "below_min_qty_check"
        Me.below_min_qty_check.UseVisualStyleBackColor = True
        '
        'Headerlabel
        '
        Me.Headerlabel.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.Name = "Headerlabel"
        '
        'Stock_report
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.below_min_qty_check)
        Me.Controls.Add(Me.warehouse_button)
        Me.Controls.Add(Me.all_button)
        Me.Controls.Add(Me.warehouse)
        Me.Controls.Add(Me.category)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.productnametxt)
        Me.Controls.Add(Me.productcodetxt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Stock_report"
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents productnametxt As TextBox
    Friend WithEvents productcodetxt As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents exitBtn As Button
    Friend WithEvents searchBtn As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents category As ComboBox
    Friend WithEvents warehouse As ComboBox
    Friend WithEvents all_button As RadioButton
    Friend WithEvents warehouse_button As RadioButton
    Friend WithEvents below_min_qty_check As CheckBox
    Friend WithEvents Headerlabel As Label
End Class
