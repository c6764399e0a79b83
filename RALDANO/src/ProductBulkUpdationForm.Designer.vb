<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductBulkUpdationForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProductBulkUpdationForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GunaLabel12 = New Guna.UI.WinForms.GunaLabel()
        Me.category_comp = New Guna.UI2.WinForms.Guna2ComboBox()
        Me.GunaLabel5 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel15 = New Guna.UI.WinForms.GunaLabel()
        Me.searchbtn = New Guna.UI.WinForms.GunaButton()
        Me.exitbtn = New Guna.UI.WinForms.GunaButton()
        Me.productNameTxt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.BarcodeTxt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.records_Gridview = New System.Windows.Forms.DataGridView()
        Me.inclusiveTaxPrice_checkbox = New System.Windows.Forms.CheckBox()
        Me.ApplyAllBtn = New Guna.UI.WinForms.GunaButton()
        Me.product_grid = New Guna.UI.WinForms.GunaDataGridView()
        Me.Panel1.SuspendLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.product_grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Headerlabel
        '
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Headerlabel.Name = "Headerlabel"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.GunaLabel12)
        Me.Panel1.Controls.Add(Me.category_comp)
        Me.Panel1.Controls.Add(Me.GunaLabel5)
        Me.Panel1.Controls.Add(Me.GunaLabel15)
        Me.Panel1.Controls.Add(Me.searchbtn)
        Me.Panel1.Controls.Add(Me.exitbtn)
        Me.Panel1.Controls.Add(Me.productNameTxt)
        Me.Panel1.Controls.Add(Me.BarcodeTxt)
        Me.Panel1.Name = "Panel1"
        '
        'GunaLabel12
        '
        resources.ApplyResources(Me.GunaLabel12, "GunaLabel12")
        Me.GunaLabel12.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel12.Name = "GunaLabel12"
        '
        'category_comp
        '
        resources.ApplyResources(Me.category_comp, "category_comp")
        Me.category_comp.BackColor = System.Drawing.Color.Transparent
        Me.category_comp.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.category_comp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.category_comp.FocusedColor = System.Drawing.Color.Empty
        Me.category_comp.FocusedState.Parent = Me.category_comp
        Me.category_comp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(68, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.category_comp.FormattingEnabled = True
        Me.category_comp.HoverState.Parent = Me.category_comp
        Me.category_comp.ItemsAppearance.Parent = Me.category_comp
        Me.category_comp.Name = "category_comp"
        Me.category_comp.ShadowDecoration.Parent = Me.category_comp
        '
        'GunaLabel5
        '
        resources.ApplyResources(Me.GunaLabel5, "GunaLabel5")
        Me.GunaLabel5.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel5.Name = "GunaLabel5"
        '
        'GunaLabel15
        '
        resources.ApplyResources(Me.GunaLabel15, "GunaLabel15")
        Me.GunaLabel15.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel15.Name = "GunaLabel15"
        '
        'searchbtn
        '
        resources.ApplyResources(Me.searchbtn, "searchbtn")
        Me.searchbtn.AnimationHoverSpeed = 0.07!
        Me.searchbtn.AnimationSpeed = 0.03!
        Me.searchbtn.BackColor = System.Drawing.Color.Transparent
        Me.searchbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.searchbtn.BorderColor = System.Drawing.Color.Black
        Me.searchbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.searchbtn.FocusedColor = System.Drawing.Color.Empty
        Me.searchbtn.ForeColor = System.Drawing.Color.White
        Me.searchbtn.Image = Nothing
        Me.searchbtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.searchbtn.Name = "searchbtn"
        Me.searchbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.searchbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.searchbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.searchbtn.OnHoverImage = Nothing
        Me.searchbtn.OnPressedColor = System.Drawing.Color.Black
        Me.searchbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'exitbtn
        '
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.AnimationHoverSpeed = 0.07!
        Me.exitbtn.AnimationSpeed = 0.03!
        Me.exitbtn.BackColor = System.Drawing.Color.Transparent
        Me.exitbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exitbtn.BorderColor = System.Drawing.Color.Black
        Me.exitbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.exitbtn.FocusedColor = System.Drawing.Color.Empty
        Me.exitbtn.ForeColor = System.Drawing.Color.White
        Me.exitbtn.Image = Nothing
        Me.exitbtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exitbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.exitbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.exitbtn.OnHoverImage = Nothing
        Me.exitbtn.OnPressedColor = System.Drawing.Color.Black
        Me.exitbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'productNameTxt
        '
        resources.ApplyResources(Me.productNameTxt, "productNameTxt")
        Me.productNameTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.productNameTxt.DefaultText = ""
        Me.productNameTxt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.productNameTxt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.productNameTxt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.productNameTxt.DisabledState.Parent = Me.productNameTxt
        Me.productNameTxt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.productNameTxt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.productNameTxt.FocusedState.Parent = Me.productNameTxt
        Me.productNameTxt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.productNameTxt.HoverState.Parent = Me.productNameTxt
        Me.productNameTxt.Name = "productNameTxt"
        Me.productNameTxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.productNameTxt.PlaceholderText = ""
        Me.productNameTxt.SelectedText = ""
        Me.productNameTxt.ShadowDecoration.Parent = Me.productNameTxt
        '
        'BarcodeTxt
        '
        resources.ApplyResources(Me.BarcodeTxt, "BarcodeTxt")
        Me.BarcodeTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BarcodeTxt.DefaultText = ""
        Me.BarcodeTxt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.BarcodeTxt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.BarcodeTxt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.BarcodeTxt.DisabledState.Parent = Me.BarcodeTxt
        Me.BarcodeTxt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.BarcodeTxt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BarcodeTxt.FocusedState.Parent = Me.BarcodeTxt
        Me.BarcodeTxt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BarcodeTxt.HoverState.Parent = Me.BarcodeTxt
        Me.BarcodeTxt.Name = "BarcodeTxt"
        Me.BarcodeTxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.BarcodeTxt.PlaceholderText = ""
        Me.BarcodeTxt.SelectedText = ""
        Me.BarcodeTxt.ShadowDecoration.Parent = Me.BarcodeTxt
        '
        'records_Gridview
        '
        resources.ApplyResources(Me.records_Gridview, "records_Gridview")
        Me.records_Gridview.AllowUserToAddRows = False
        Me.records_Gridview.AllowUserToDeleteRows = False
        Me.records_Gridview.AllowUserToResizeColumns = False
        Me.records_Gridview.AllowUserToResizeRows = False
        Me.records_Gridview.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.DarkSlateGray
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.records_Gridview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.records_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.records_Gridview.DefaultCellStyle = DataGridViewCellStyle2
        Me.records_Gridview.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.records_Gridview.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'inclusiveTaxPrice_checkbox
        '
        resources.ApplyResources(Me.inclusiveTaxPrice_checkbox, "inclusiveTaxPrice_checkbox")
        Me.inclusiveTaxPrice_checkbox.Name = "inclusiveTaxPrice_checkbox"
        Me.inclusiveTaxPrice_checkbox.UseVisualStyleBackColor = True
        '
        'ApplyAllBtn
        '
        resources.ApplyResources(Me.ApplyAllBtn, "ApplyAllBtn")
        Me.ApplyAllBtn.AnimationHoverSpeed = 0.07!
        Me.ApplyAllBtn.AnimationSpeed = 0.03!
        Me.ApplyAllBtn.BackColor = System.Drawing.Color.Transparent
        Me.ApplyAllBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ApplyAllBtn.BorderColor = System.Drawing.Color.Black
        Me.ApplyAllBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.ApplyAllBtn.FocusedColor = System.Drawing.Color.Empty
        Me.ApplyAllBtn.ForeColor = System.Drawing.Color.White
        Me.ApplyAllBtn.Image = Nothing
        Me.ApplyAllBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.ApplyAllBtn.Name = "ApplyAllBtn"
        Me.ApplyAllBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ApplyAllBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.ApplyAllBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.ApplyAllBtn.OnHoverImage = Nothing
        Me.ApplyAllBtn.OnPressedColor = System.Drawing.Color.Black
        Me.ApplyAllBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'product_grid
        '
        resources.ApplyResources(Me.product_grid, "product_grid")
        Me.product_grid.AllowUserToAddRows = False
        Me.product_grid.AllowUserToDeleteRows = False
        Me.product_grid.AllowUserToResizeColumns = False
        Me.product_grid.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        Me.product_grid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.product_grid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.product_grid.BackgroundColor = System.Drawing.Color.White
        Me.product_grid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.product_grid.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.product_grid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.product_grid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.product_grid.DefaultCellStyle = DataGridViewCellStyle6
        Me.product_grid.EnableHeadersVisualStyles = False
        Me.product_grid.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.product_grid.Name = "product_grid"
        Me.product_grid.ReadOnly = True
        Me.product_grid.RowHeadersVisible = False
        Me.product_grid.RowTemplate.Height = 35
        Me.product_grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.product_grid.Theme = CType(0, Guna.UI.WinForms.GunaDataGridViewPresetThemes)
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
        'ProductBulkUpdationForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.product_grid)
        Me.Controls.Add(Me.inclusiveTaxPrice_checkbox)
        Me.Controls.Add(Me.ApplyAllBtn)
        Me.Controls.Add(Me.records_Gridview)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Headerlabel)
        Me.Name = "ProductBulkUpdationForm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.product_grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Headerlabel As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents GunaLabel12 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents category_comp As Guna.UI2.WinForms.Guna2ComboBox
    Friend WithEvents GunaLabel5 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel15 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents searchbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents exitbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents productNameTxt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents BarcodeTxt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents records_Gridview As DataGridView
    Friend WithEvents inclusiveTaxPrice_checkbox As CheckBox
    Friend WithEvents ApplyAllBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents product_grid As Guna.UI.WinForms.GunaDataGridView
End Class
