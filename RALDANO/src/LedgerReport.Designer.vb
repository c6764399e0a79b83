<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LedgerReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LedgerReport))
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.exitBtn = New Guna.UI.WinForms.GunaButton()
        Me.searchBtn = New Guna.UI.WinForms.GunaButton()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.username_combobox = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.vouchertypeCombo = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.From = New System.Windows.Forms.Label()
        Me.fromdate = New System.Windows.Forms.DateTimePicker()
        Me.todate = New System.Windows.Forms.DateTimePicker()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.format1_comb = New System.Windows.Forms.RadioButton()
        Me.format2_comb = New System.Windows.Forms.RadioButton()
        Me.format3_comb = New System.Windows.Forms.RadioButton()
        Me.ledgerIdtxt = New System.Windows.Forms.TextBox()
        Me.ledger_name_txt = New System.Windows.Forms.TextBox()
        Me.itemgrid = New Guna.UI.WinForms.GunaDataGridView()
        Me.Panel9.SuspendLayout()
        CType(Me.itemgrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel9
        '
        resources.ApplyResources(Me.Panel9, "Panel9")
        Me.Panel9.Controls.Add(Me.exitBtn)
        Me.Panel9.Controls.Add(Me.searchBtn)
        Me.Panel9.Name = "Panel9"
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
        'searchBtn
        '
        resources.ApplyResources(Me.searchBtn, "searchBtn")
        Me.searchBtn.AnimationHoverSpeed = 0.07!
        Me.searchBtn.AnimationSpeed = 0.03!
        Me.searchBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.searchBtn.BorderColor = System.Drawing.Color.Black
        Me.searchBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.searchBtn.FocusedColor = System.Drawing.Color.Empty
        Me.searchBtn.ForeColor = System.Drawing.Color.White
        Me.searchBtn.Image = Nothing
        Me.searchBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.searchBtn.Name = "searchBtn"
        Me.searchBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.searchBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.searchBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.searchBtn.OnHoverImage = Nothing
        Me.searchBtn.OnPressedColor = System.Drawing.Color.Black
        Me.searchBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PrintPreviewDialog1
        '
        resources.ApplyResources(Me.PrintPreviewDialog1, "PrintPreviewDialog1")
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        '
        'username_combobox
        '
        resources.ApplyResources(Me.username_combobox, "username_combobox")
        Me.username_combobox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.username_combobox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.username_combobox.FormattingEnabled = True
        Me.username_combobox.Name = "username_combobox"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'vouchertypeCombo
        '
        resources.ApplyResources(Me.vouchertypeCombo, "vouchertypeCombo")
        Me.vouchertypeCombo.FormattingEnabled = True
        Me.vouchertypeCombo.Name = "vouchertypeCombo"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'From
        '
        resources.ApplyResources(Me.From, "From")
        Me.From.ForeColor = System.Drawing.Color.Black
        Me.From.Name = "From"
        '
        'fromdate
        '
        resources.ApplyResources(Me.fromdate, "fromdate")
        Me.fromdate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.fromdate.Name = "fromdate"
        '
        'todate
        '
        resources.ApplyResources(Me.todate, "todate")
        Me.todate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.todate.Name = "todate"
        '
        'Headerlabel
        '
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Headerlabel.ForeColor = System.Drawing.Color.White
        Me.Headerlabel.Name = "Headerlabel"
        '
        'format1_comb
        '
        resources.ApplyResources(Me.format1_comb, "format1_comb")
        Me.format1_comb.Checked = True
        Me.format1_comb.Name = "format1_comb"
        Me.format1_comb.TabStop = True
        Me.format1_comb.UseVisualStyleBackColor = True
        '
        'format2_comb
        '
        resources.ApplyResources(Me.format2_comb, "format2_comb")
        Me.format2_comb.Name = "format2_comb"
        Me.format2_comb.UseVisualStyleBackColor = True
        '
        'format3_comb
        '
        resources.ApplyResources(Me.format3_comb, "format3_comb")
        Me.format3_comb.Name = "format3_comb"
        Me.format3_comb.UseVisualStyleBackColor = True
        '
        'ledgerIdtxt
        '
        resources.ApplyResources(Me.ledgerIdtxt, "ledgerIdtxt")
        Me.ledgerIdtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ledgerIdtxt.Name = "ledgerIdtxt"
        '
        'ledger_name_txt
        '
        resources.ApplyResources(Me.ledger_name_txt, "ledger_name_txt")
        Me.ledger_name_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ledger_name_txt.Name = "ledger_name_txt"
        '
        'itemgrid
        '
        resources.ApplyResources(Me.itemgrid, "itemgrid")
        Me.itemgrid.AllowUserToAddRows = False
        Me.itemgrid.AllowUserToDeleteRows = False
        Me.itemgrid.AllowUserToResizeColumns = False
        Me.itemgrid.AllowUserToResizeRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        Me.itemgrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.itemgrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.itemgrid.BackgroundColor = System.Drawing.Color.Silver
        Me.itemgrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.itemgrid.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.itemgrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.itemgrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.itemgrid.DefaultCellStyle = DataGridViewCellStyle9
        Me.itemgrid.EnableHeadersVisualStyles = False
        Me.itemgrid.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.itemgrid.Name = "itemgrid"
        Me.itemgrid.ReadOnly = True
        Me.itemgrid.RowHeadersVisible = False
        Me.itemgrid.RowTemplate.Height = 35
        Me.itemgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.itemgrid.Theme = Guna.UI.WinForms.GunaDataGridViewPresetThemes.Guna
        Me.itemgrid.ThemeStyle.AlternatingRowsStyle.BackColor = System.Drawing.Color.White
        Me.itemgrid.ThemeStyle.AlternatingRowsStyle.Font = Nothing
        Me.itemgrid.ThemeStyle.AlternatingRowsStyle.ForeColor = System.Drawing.Color.Empty
        Me.itemgrid.ThemeStyle.AlternatingRowsStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.itemgrid.ThemeStyle.AlternatingRowsStyle.SelectionForeColor = System.Drawing.Color.Empty
        Me.itemgrid.ThemeStyle.BackColor = System.Drawing.Color.Silver
        Me.itemgrid.ThemeStyle.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.itemgrid.ThemeStyle.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.itemgrid.ThemeStyle.HeaderStyle.BorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.itemgrid.ThemeStyle.HeaderStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.itemgrid.ThemeStyle.HeaderStyle.ForeColor = System.Drawing.Color.White
        Me.itemgrid.ThemeStyle.HeaderStyle.HeaightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        Me.itemgrid.ThemeStyle.HeaderStyle.Height = 30
        Me.itemgrid.ThemeStyle.ReadOnly = True
        Me.itemgrid.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.itemgrid.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.itemgrid.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.itemgrid.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.itemgrid.ThemeStyle.RowsStyle.Height = 35
        Me.itemgrid.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.itemgrid.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        '
        'LedgerReport
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.itemgrid)
        Me.Controls.Add(Me.ledger_name_txt)
        Me.Controls.Add(Me.ledgerIdtxt)
        Me.Controls.Add(Me.format3_comb)
        Me.Controls.Add(Me.format2_comb)
        Me.Controls.Add(Me.format1_comb)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.username_combobox)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.vouchertypeCombo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.From)
        Me.Controls.Add(Me.fromdate)
        Me.Controls.Add(Me.todate)
        Me.Controls.Add(Me.Headerlabel)
        Me.Name = "LedgerReport"
        Me.Panel9.ResumeLayout(False)
        CType(Me.itemgrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel9 As Panel
    Friend WithEvents exitBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents searchBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents PrintDocument1 As Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog
    Friend WithEvents username_combobox As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents vouchertypeCombo As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents From As Label
    Friend WithEvents fromdate As DateTimePicker
    Friend WithEvents todate As DateTimePicker
    Friend WithEvents Headerlabel As Label
    Friend WithEvents format1_comb As RadioButton
    Friend WithEvents format2_comb As RadioButton
    Friend WithEvents format3_comb As RadioButton
    Friend WithEvents ledgerIdtxt As TextBox
    Friend WithEvents ledger_name_txt As TextBox
    Friend WithEvents itemgrid As Guna.UI.WinForms.GunaDataGridView
End Class
