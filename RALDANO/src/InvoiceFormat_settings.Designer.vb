<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class InvoiceFormat_settings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InvoiceFormat_settings))
        Me.saveBtn = New Guna.UI.WinForms.GunaButton()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.exitBtn = New Guna.UI.WinForms.GunaButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.records_Gridview = New System.Windows.Forms.DataGridView()
        Me.Fields = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.No = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Yes = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.voucherType_combo = New Guna.UI.WinForms.GunaComboBox()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ResetFontSettings = New System.Windows.Forms.Button()
        Me.InvoiceFontSettingsGrid = New System.Windows.Forms.DataGridView()
        Me.Panel7.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.InvoiceFontSettingsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'saveBtn
        '
        resources.ApplyResources(Me.saveBtn, "saveBtn")
        Me.saveBtn.AnimationHoverSpeed = 0.07!
        Me.saveBtn.AnimationSpeed = 0.03!
        Me.saveBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.saveBtn.BorderColor = System.Drawing.Color.Black
        Me.saveBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.saveBtn.FocusedColor = System.Drawing.Color.Empty
        Me.saveBtn.ForeColor = System.Drawing.Color.White
        Me.saveBtn.Image = Nothing
        Me.saveBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.saveBtn.Name = "saveBtn"
        Me.saveBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.saveBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.saveBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.saveBtn.OnHoverImage = Nothing
        Me.saveBtn.OnPressedColor = System.Drawing.Color.Black
        Me.saveBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.exitBtn)
        Me.Panel7.Controls.Add(Me.saveBtn)
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Name = "Panel7"
        '
        'exitBtn
        '
        resources.ApplyResources(Me.exitBtn, "exitBtn")
        Me.exitBtn.AnimationHoverSpeed = 0.07!
        Me.exitBtn.AnimationSpeed = 0.03!
        Me.exitBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exitBtn.BorderColor = System.Drawing.Color.Black
        Me.exitBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.exitBtn.FocusedColor = System.Drawing.Color.Empty
        Me.exitBtn.ForeColor = System.Drawing.Color.White
        Me.exitBtn.Image = Nothing
        Me.exitBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.exitBtn.Name = "exitBtn"
        Me.exitBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exitBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.exitBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.exitBtn.OnHoverImage = Nothing
        Me.exitBtn.OnPressedColor = System.Drawing.Color.Black
        Me.exitBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.records_Gridview)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'records_Gridview
        '
        Me.records_Gridview.AllowUserToAddRows = False
        resources.ApplyResources(Me.records_Gridview, "records_Gridview")
        Me.records_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.records_Gridview.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Fields, Me.No, Me.Yes})
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Fields
        '
        resources.ApplyResources(Me.Fields, "Fields")
        Me.Fields.Name = "Fields"
        Me.Fields.ReadOnly = True
        '
        'No
        '
        resources.ApplyResources(Me.No, "No")
        Me.No.Name = "No"
        '
        'Yes
        '
        resources.ApplyResources(Me.Yes, "Yes")
        Me.Yes.Name = "Yes"
        '
        'voucherType_combo
        '
        resources.ApplyResources(Me.voucherType_combo, "voucherType_combo")
        Me.voucherType_combo.BackColor = System.Drawing.Color.Transparent
        Me.voucherType_combo.BaseColor = System.Drawing.Color.White
        Me.voucherType_combo.BorderColor = System.Drawing.Color.Silver
        Me.voucherType_combo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.voucherType_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.voucherType_combo.FocusedColor = System.Drawing.Color.Empty
        Me.voucherType_combo.ForeColor = System.Drawing.Color.Black
        Me.voucherType_combo.FormattingEnabled = True
        Me.voucherType_combo.Name = "voucherType_combo"
        Me.voucherType_combo.OnHoverItemBaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.voucherType_combo.OnHoverItemForeColor = System.Drawing.Color.White
        '
        'Headerlabel
        '
        Me.Headerlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.ForeColor = System.Drawing.Color.White
        Me.Headerlabel.Name = "Headerlabel"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ResetFontSettings)
        Me.TabPage2.Controls.Add(Me.InvoiceFontSettingsGrid)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ResetFontSettings
        '
        Me.ResetFontSettings.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.ResetFontSettings, "ResetFontSettings")
        Me.ResetFontSettings.Name = "ResetFontSettings"
        Me.ResetFontSettings.UseVisualStyleBackColor = False
        '
        'InvoiceFontSettingsGrid
        '
        Me.InvoiceFontSettingsGrid.AllowUserToDeleteRows = False
        Me.InvoiceFontSettingsGrid.AllowUserToResizeColumns = False
        Me.InvoiceFontSettingsGrid.AllowUserToResizeRows = False
        resources.ApplyResources(Me.InvoiceFontSettingsGrid, "InvoiceFontSettingsGrid")
        Me.InvoiceFontSettingsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.InvoiceFontSettingsGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.InvoiceFontSettingsGrid.EnableHeadersVisualStyles = False
        Me.InvoiceFontSettingsGrid.MultiSelect = False
        Me.InvoiceFontSettingsGrid.Name = "InvoiceFontSettingsGrid"
        Me.InvoiceFontSettingsGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        '
        'InvoiceFormat_settings
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.voucherType_combo)
        Me.Controls.Add(Me.Panel7)
        Me.Name = "InvoiceFormat_settings"
        Me.Panel7.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.InvoiceFontSettingsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents saveBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Panel7 As Panel
    Friend WithEvents exitBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents records_Gridview As DataGridView
    Friend WithEvents voucherType_combo As Guna.UI.WinForms.GunaComboBox
    Friend WithEvents Fields As DataGridViewTextBoxColumn
    Friend WithEvents No As DataGridViewCheckBoxColumn
    Friend WithEvents Yes As DataGridViewCheckBoxColumn
    Friend WithEvents Headerlabel As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents ResetFontSettings As Button
    Friend WithEvents InvoiceFontSettingsGrid As DataGridView
End Class
