<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class search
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(search))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Exit_btn = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataGridView2 = New Guna.UI.WinForms.GunaDataGridView()
        Me.filter_txt = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.endSearchRad = New System.Windows.Forms.RadioButton()
        Me.contentSearchRad = New System.Windows.Forms.RadioButton()
        Me.startSearchRad = New System.Windows.Forms.RadioButton()
        Me.form_auto_close_checkbox = New System.Windows.Forms.CheckBox()
        Me.inclusiveTaxPrice_checkbox = New System.Windows.Forms.CheckBox()
        Me.OnlyStockItems_checkbox = New System.Windows.Forms.CheckBox()
        Me.OnlyBelowStockItems_checkBox = New System.Windows.Forms.CheckBox()
        Me.subCategorycomboBox = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.categcombo = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Exit_btn)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Exit_btn
        '
        Me.Exit_btn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.Exit_btn, "Exit_btn")
        Me.Exit_btn.Name = "Exit_btn"
        Me.Exit_btn.UseVisualStyleBackColor = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToResizeColumns = False
        Me.DataGridView2.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.DataGridView2.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView2.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView2.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.DataGridView2.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.DataGridView2, "DataGridView2")
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView2.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView2.EnableHeadersVisualStyles = False
        Me.DataGridView2.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridView2.RowTemplate.Height = 30
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView2.Theme = CType(0, Guna.UI.WinForms.GunaDataGridViewPresetThemes)
        Me.DataGridView2.ThemeStyle.AlternatingRowsStyle.BackColor = System.Drawing.Color.White
        Me.DataGridView2.ThemeStyle.AlternatingRowsStyle.Font = Nothing
        Me.DataGridView2.ThemeStyle.AlternatingRowsStyle.ForeColor = System.Drawing.Color.Empty
        Me.DataGridView2.ThemeStyle.AlternatingRowsStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.DataGridView2.ThemeStyle.AlternatingRowsStyle.SelectionForeColor = System.Drawing.Color.Empty
        Me.DataGridView2.ThemeStyle.BackColor = System.Drawing.Color.White
        Me.DataGridView2.ThemeStyle.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGridView2.ThemeStyle.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGridView2.ThemeStyle.HeaderStyle.BorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridView2.ThemeStyle.HeaderStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.DataGridView2.ThemeStyle.HeaderStyle.ForeColor = System.Drawing.Color.White
        Me.DataGridView2.ThemeStyle.HeaderStyle.HeaightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView2.ThemeStyle.HeaderStyle.Height = 60
        Me.DataGridView2.ThemeStyle.ReadOnly = False
        Me.DataGridView2.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.DataGridView2.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.DataGridView2.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.DataGridView2.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.DataGridView2.ThemeStyle.RowsStyle.Height = 30
        Me.DataGridView2.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGridView2.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        '
        'filter_txt
        '
        resources.ApplyResources(Me.filter_txt, "filter_txt")
        Me.filter_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.filter_txt.Name = "filter_txt"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.BackColor = System.Drawing.Color.MediumTurquoise
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Name = "Label27"
        '
        'endSearchRad
        '
        resources.ApplyResources(Me.endSearchRad, "endSearchRad")
        Me.endSearchRad.BackColor = System.Drawing.Color.MediumTurquoise
        Me.endSearchRad.ForeColor = System.Drawing.Color.Black
        Me.endSearchRad.Name = "endSearchRad"
        Me.endSearchRad.UseVisualStyleBackColor = False
        '
        'contentSearchRad
        '
        resources.ApplyResources(Me.contentSearchRad, "contentSearchRad")
        Me.contentSearchRad.BackColor = System.Drawing.Color.MediumTurquoise
        Me.contentSearchRad.Checked = True
        Me.contentSearchRad.ForeColor = System.Drawing.Color.Black
        Me.contentSearchRad.Name = "contentSearchRad"
        Me.contentSearchRad.TabStop = True
        Me.contentSearchRad.UseVisualStyleBackColor = False
        '
        'startSearchRad
        '
        resources.ApplyResources(Me.startSearchRad, "startSearchRad")
        Me.startSearchRad.BackColor = System.Drawing.Color.MediumTurquoise
        Me.startSearchRad.ForeColor = System.Drawing.Color.Black
        Me.startSearchRad.Name = "startSearchRad"
        Me.startSearchRad.UseVisualStyleBackColor = False
        '
        'form_auto_close_checkbox
        '
        resources.ApplyResources(Me.form_auto_close_checkbox, "form_auto_close_checkbox")
        Me.form_auto_close_checkbox.BackColor = System.Drawing.Color.MediumTurquoise
        Me.form_auto_close_checkbox.Checked = True
        Me.form_auto_close_checkbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.form_auto_close_checkbox.Name = "form_auto_close_checkbox"
        Me.form_auto_close_checkbox.UseVisualStyleBackColor = False
        '
        'inclusiveTaxPrice_checkbox
        '
        resources.ApplyResources(Me.inclusiveTaxPrice_checkbox, "inclusiveTaxPrice_checkbox")
        Me.inclusiveTaxPrice_checkbox.BackColor = System.Drawing.Color.MediumTurquoise
        Me.inclusiveTaxPrice_checkbox.Name = "inclusiveTaxPrice_checkbox"
        Me.inclusiveTaxPrice_checkbox.UseVisualStyleBackColor = False
        '
        'OnlyStockItems_checkbox
        '
        resources.ApplyResources(Me.OnlyStockItems_checkbox, "OnlyStockItems_checkbox")
        Me.OnlyStockItems_checkbox.BackColor = System.Drawing.Color.Transparent
        Me.OnlyStockItems_checkbox.Name = "OnlyStockItems_checkbox"
        Me.OnlyStockItems_checkbox.UseVisualStyleBackColor = False
        '
        'OnlyBelowStockItems_checkBox
        '
        resources.ApplyResources(Me.OnlyBelowStockItems_checkBox, "OnlyBelowStockItems_checkBox")
        Me.OnlyBelowStockItems_checkBox.BackColor = System.Drawing.Color.Transparent
        Me.OnlyBelowStockItems_checkBox.Name = "OnlyBelowStockItems_checkBox"
        Me.OnlyBelowStockItems_checkBox.UseVisualStyleBackColor = False
        '
        'subCategorycomboBox
        '
        Me.subCategorycomboBox.BackColor = System.Drawing.Color.White
        Me.subCategorycomboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.subCategorycomboBox.FormattingEnabled = True
        resources.ApplyResources(Me.subCategorycomboBox, "subCategorycomboBox")
        Me.subCategorycomboBox.Name = "subCategorycomboBox"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'categcombo
        '
        Me.categcombo.BackColor = System.Drawing.Color.White
        Me.categcombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.categcombo.FormattingEnabled = True
        resources.ApplyResources(Me.categcombo, "categcombo")
        Me.categcombo.Name = "categcombo"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'search
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.Controls.Add(Me.categcombo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.subCategorycomboBox)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.OnlyBelowStockItems_checkBox)
        Me.Controls.Add(Me.OnlyStockItems_checkbox)
        Me.Controls.Add(Me.inclusiveTaxPrice_checkbox)
        Me.Controls.Add(Me.form_auto_close_checkbox)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.endSearchRad)
        Me.Controls.Add(Me.contentSearchRad)
        Me.Controls.Add(Me.startSearchRad)
        Me.Controls.Add(Me.filter_txt)
        Me.Controls.Add(Me.DataGridView2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "search"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Exit_btn As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents DataGridView2 As Guna.UI.WinForms.GunaDataGridView
    Friend WithEvents filter_txt As TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents endSearchRad As RadioButton
    Friend WithEvents contentSearchRad As RadioButton
    Friend WithEvents startSearchRad As RadioButton
    Friend WithEvents form_auto_close_checkbox As CheckBox
    Friend WithEvents inclusiveTaxPrice_checkbox As CheckBox
    Friend WithEvents OnlyStockItems_checkbox As CheckBox
    Friend WithEvents OnlyBelowStockItems_checkBox As CheckBox
    Friend WithEvents subCategorycomboBox As ComboBox
    Friend WithEvents Label18 As Label
    Friend WithEvents categcombo As ComboBox
    Friend WithEvents Label5 As Label
End Class
