<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class voucherReportForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(voucherReportForm))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.detailradbtn_3 = New System.Windows.Forms.RadioButton()
        Me.exitBtn = New Guna.UI.WinForms.GunaButton()
        Me.searchBtn = New Guna.UI.WinForms.GunaButton()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.paytypecomb = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.username_txt = New System.Windows.Forms.ComboBox()
        Me.Category = New System.Windows.Forms.ComboBox()
        Me.barcodetxt = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.productnametxt = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.detailradbtn_2 = New System.Windows.Forms.RadioButton()
        Me.invnotxt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.From = New System.Windows.Forms.Label()
        Me.fromdate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.todate = New System.Windows.Forms.DateTimePicker()
        Me.ledger_name_txt = New System.Windows.Forms.TextBox()
        Me.ledgerIdtxt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.itemgrid = New Guna.UI.WinForms.GunaDataGridView()
        Me.detailradbtn_4 = New System.Windows.Forms.RadioButton()
        Me.detailradbtn_1 = New System.Windows.Forms.RadioButton()
        Me.detailradbtn_5 = New System.Windows.Forms.RadioButton()
        Me.Panel9.SuspendLayout()
        CType(Me.itemgrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'detailradbtn_3
        '
        resources.ApplyResources(Me.detailradbtn_3, "detailradbtn_3")
        Me.detailradbtn_3.Name = "detailradbtn_3"
        Me.detailradbtn_3.TabStop = True
        Me.detailradbtn_3.UseVisualStyleBackColor = True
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
        'Headerlabel
        '
        Me.Headerlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.ForeColor = System.Drawing.Color.White
        Me.Headerlabel.Name = "Headerlabel"
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.exitBtn)
        Me.Panel9.Controls.Add(Me.searchBtn)
        resources.ApplyResources(Me.Panel9, "Panel9")
        Me.Panel9.Name = "Panel9"
        '
        'paytypecomb
        '
        resources.ApplyResources(Me.paytypecomb, "paytypecomb")
        Me.paytypecomb.FormattingEnabled = True
        Me.paytypecomb.Name = "paytypecomb"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'username_txt
        '
        Me.username_txt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.username_txt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.username_txt.FormattingEnabled = True
        resources.ApplyResources(Me.username_txt, "username_txt")
        Me.username_txt.Name = "username_txt"
        '
        'Category
        '
        Me.Category.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Category.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        resources.ApplyResources(Me.Category, "Category")
        Me.Category.FormattingEnabled = True
        Me.Category.Name = "Category"
        '
        'barcodetxt
        '
        Me.barcodetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.barcodetxt, "barcodetxt")
        Me.barcodetxt.Name = "barcodetxt"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'productnametxt
        '
        Me.productnametxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.productnametxt, "productnametxt")
        Me.productnametxt.Name = "productnametxt"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'detailradbtn_2
        '
        resources.ApplyResources(Me.detailradbtn_2, "detailradbtn_2")
        Me.detailradbtn_2.Name = "detailradbtn_2"
        Me.detailradbtn_2.TabStop = True
        Me.detailradbtn_2.UseVisualStyleBackColor = True
        '
        'invnotxt
        '
        Me.invnotxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.invnotxt, "invnotxt")
        Me.invnotxt.Name = "invnotxt"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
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
        Me.fromdate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        resources.ApplyResources(Me.fromdate, "fromdate")
        Me.fromdate.Name = "fromdate"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'todate
        '
        Me.todate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        resources.ApplyResources(Me.todate, "todate")
        Me.todate.Name = "todate"
        '
        'ledger_name_txt
        '
        Me.ledger_name_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ledger_name_txt, "ledger_name_txt")
        Me.ledger_name_txt.Name = "ledger_name_txt"
        '
        'ledgerIdtxt
        '
        Me.ledgerIdtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ledgerIdtxt, "ledgerIdtxt")
        Me.ledgerIdtxt.Name = "ledgerIdtxt"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'itemgrid
        '
        Me.itemgrid.AllowUserToAddRows = False
        Me.itemgrid.AllowUserToDeleteRows = False
        Me.itemgrid.AllowUserToResizeColumns = False
        Me.itemgrid.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        Me.itemgrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.itemgrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.itemgrid.BackgroundColor = System.Drawing.Color.White
        Me.itemgrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.itemgrid.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.itemgrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.itemgrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.itemgrid, "itemgrid")
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.itemgrid.DefaultCellStyle = DataGridViewCellStyle6
        Me.itemgrid.EnableHeadersVisualStyles = False
        Me.itemgrid.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.itemgrid.Name = "itemgrid"
        Me.itemgrid.ReadOnly = True
        Me.itemgrid.RowHeadersVisible = False
        Me.itemgrid.RowTemplate.Height = 35
        Me.itemgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.itemgrid.Theme = CType(0, Guna.UI.WinForms.GunaDataGridViewPresetThemes)
        Me.itemgrid.ThemeStyle.AlternatingRowsStyle.BackColor = System.Drawing.Color.White
        Me.itemgrid.ThemeStyle.AlternatingRowsStyle.Font = Nothing
        Me.itemgrid.ThemeStyle.AlternatingRowsStyle.ForeColor = System.Drawing.Color.Empty
        Me.itemgrid.ThemeStyle.AlternatingRowsStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.itemgrid.ThemeStyle.AlternatingRowsStyle.SelectionForeColor = System.Drawing.Color.Empty
        Me.itemgrid.ThemeStyle.BackColor = System.Drawing.Color.White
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
        'detailradbtn_4
        '
        resources.ApplyResources(Me.detailradbtn_4, "detailradbtn_4")
        Me.detailradbtn_4.Name = "detailradbtn_4"
        Me.detailradbtn_4.TabStop = True
        Me.detailradbtn_4.UseVisualStyleBackColor = True
        '
        'detailradbtn_1
        '
        resources.ApplyResources(Me.detailradbtn_1, "detailradbtn_1")
        Me.detailradbtn_1.Name = "detailradbtn_1"
        Me.detailradbtn_1.TabStop = True
        Me.detailradbtn_1.UseVisualStyleBackColor = True
        '
        'detailradbtn_5
        '
        resources.ApplyResources(Me.detailradbtn_5, "detailradbtn_5")
        Me.detailradbtn_5.Name = "detailradbtn_5"
        Me.detailradbtn_5.TabStop = True
        Me.detailradbtn_5.UseVisualStyleBackColor = True
        '
        'voucherReportForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.detailradbtn_5)
        Me.Controls.Add(Me.detailradbtn_4)
        Me.Controls.Add(Me.itemgrid)
        Me.Controls.Add(Me.ledger_name_txt)
        Me.Controls.Add(Me.ledgerIdtxt)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.detailradbtn_3)
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.paytypecomb)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.username_txt)
        Me.Controls.Add(Me.Category)
        Me.Controls.Add(Me.barcodetxt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.productnametxt)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.detailradbtn_2)
        Me.Controls.Add(Me.detailradbtn_1)
        Me.Controls.Add(Me.invnotxt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.From)
        Me.Controls.Add(Me.fromdate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.todate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "voucherReportForm"
        Me.Panel9.ResumeLayout(False)
        CType(Me.itemgrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents detailradbtn_3 As RadioButton
    Friend WithEvents exitBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents searchBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Headerlabel As Label
    Friend WithEvents Panel9 As Panel
    Friend WithEvents paytypecomb As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents username_txt As ComboBox
    Friend WithEvents Category As ComboBox
    Friend WithEvents barcodetxt As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents productnametxt As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents detailradbtn_2 As RadioButton
    Friend WithEvents invnotxt As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents From As Label
    Friend WithEvents fromdate As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents todate As DateTimePicker
    Friend WithEvents ledger_name_txt As TextBox
    Friend WithEvents ledgerIdtxt As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents itemgrid As Guna.UI.WinForms.GunaDataGridView
    Friend WithEvents detailradbtn_4 As RadioButton
    Friend WithEvents detailradbtn_1 As RadioButton
    Friend WithEvents detailradbtn_5 As RadioButton
End Class
