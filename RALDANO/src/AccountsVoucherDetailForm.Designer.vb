<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccountsVoucherDetailForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AccountsVoucherDetailForm))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.VoucherCaptionLabel = New System.Windows.Forms.Label()
        Me.exitbtn = New Guna.UI.WinForms.GunaButton()
        Me.new_btn = New Guna.UI.WinForms.GunaButton()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.cashinbanklabel = New System.Windows.Forms.Label()
        Me.BankAccountstxt = New Guna.UI.WinForms.GunaTextBox()
        Me.cashinhand_label = New System.Windows.Forms.Label()
        Me.cashinhand_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Total_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.records_Gridview = New Guna.UI.WinForms.GunaDataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.All_rad = New Guna.UI.WinForms.GunaRadioButton()
        Me.OnlySameVoucher_rad = New Guna.UI.WinForms.GunaRadioButton()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.todate = New System.Windows.Forms.DateTimePicker()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.fromdate = New System.Windows.Forms.DateTimePicker()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.voucherTxt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.client_combobox = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.searchbtn = New Guna.UI.WinForms.GunaButton()
        Me.Panel6.SuspendLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'VoucherCaptionLabel
        '
        resources.ApplyResources(Me.VoucherCaptionLabel, "VoucherCaptionLabel")
        Me.VoucherCaptionLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.VoucherCaptionLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.VoucherCaptionLabel.ForeColor = System.Drawing.Color.AliceBlue
        Me.VoucherCaptionLabel.Name = "VoucherCaptionLabel"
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
        'new_btn
        '
        resources.ApplyResources(Me.new_btn, "new_btn")
        Me.new_btn.AnimationHoverSpeed = 0.07!
        Me.new_btn.AnimationSpeed = 0.03!
        Me.new_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.new_btn.BorderColor = System.Drawing.Color.Black
        Me.new_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.new_btn.FocusedColor = System.Drawing.Color.Empty
        Me.new_btn.ForeColor = System.Drawing.Color.White
        Me.new_btn.Image = Nothing
        Me.new_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.new_btn.Name = "new_btn"
        Me.new_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.new_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.new_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.new_btn.OnHoverImage = Nothing
        Me.new_btn.OnPressedColor = System.Drawing.Color.Black
        Me.new_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel6
        '
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.cashinbanklabel)
        Me.Panel6.Controls.Add(Me.BankAccountstxt)
        Me.Panel6.Controls.Add(Me.cashinhand_label)
        Me.Panel6.Controls.Add(Me.cashinhand_txt)
        Me.Panel6.Controls.Add(Me.Label2)
        Me.Panel6.Controls.Add(Me.Total_txt)
        Me.Panel6.Controls.Add(Me.records_Gridview)
        Me.Panel6.Name = "Panel6"
        '
        'cashinbanklabel
        '
        resources.ApplyResources(Me.cashinbanklabel, "cashinbanklabel")
        Me.cashinbanklabel.BackColor = System.Drawing.Color.Transparent
        Me.cashinbanklabel.ForeColor = System.Drawing.Color.Black
        Me.cashinbanklabel.Name = "cashinbanklabel"
        '
        'BankAccountstxt
        '
        resources.ApplyResources(Me.BankAccountstxt, "BankAccountstxt")
        Me.BankAccountstxt.BaseColor = System.Drawing.Color.White
        Me.BankAccountstxt.BorderColor = System.Drawing.Color.Silver
        Me.BankAccountstxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BankAccountstxt.FocusedBaseColor = System.Drawing.Color.White
        Me.BankAccountstxt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BankAccountstxt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.BankAccountstxt.ForeColor = System.Drawing.Color.Black
        Me.BankAccountstxt.Name = "BankAccountstxt"
        Me.BankAccountstxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.BankAccountstxt.ReadOnly = True
        Me.BankAccountstxt.SelectedText = ""
        Me.BankAccountstxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cashinhand_label
        '
        resources.ApplyResources(Me.cashinhand_label, "cashinhand_label")
        Me.cashinhand_label.BackColor = System.Drawing.Color.Transparent
        Me.cashinhand_label.ForeColor = System.Drawing.Color.Black
        Me.cashinhand_label.Name = "cashinhand_label"
        '
        'cashinhand_txt
        '
        resources.ApplyResources(Me.cashinhand_txt, "cashinhand_txt")
        Me.cashinhand_txt.BaseColor = System.Drawing.Color.White
        Me.cashinhand_txt.BorderColor = System.Drawing.Color.Silver
        Me.cashinhand_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cashinhand_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.cashinhand_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cashinhand_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.cashinhand_txt.ForeColor = System.Drawing.Color.Black
        Me.cashinhand_txt.Name = "cashinhand_txt"
        Me.cashinhand_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.cashinhand_txt.ReadOnly = True
        Me.cashinhand_txt.SelectedText = ""
        Me.cashinhand_txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'Total_txt
        '
        resources.ApplyResources(Me.Total_txt, "Total_txt")
        Me.Total_txt.BaseColor = System.Drawing.Color.White
        Me.Total_txt.BorderColor = System.Drawing.Color.Silver
        Me.Total_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Total_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.Total_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Total_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.Total_txt.ForeColor = System.Drawing.Color.Black
        Me.Total_txt.Name = "Total_txt"
        Me.Total_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.Total_txt.ReadOnly = True
        Me.Total_txt.SelectedText = ""
        Me.Total_txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'records_Gridview
        '
        resources.ApplyResources(Me.records_Gridview, "records_Gridview")
        Me.records_Gridview.AllowUserToAddRows = False
        Me.records_Gridview.AllowUserToDeleteRows = False
        Me.records_Gridview.AllowUserToResizeColumns = False
        Me.records_Gridview.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        Me.records_Gridview.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.records_Gridview.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.records_Gridview.BackgroundColor = System.Drawing.Color.White
        Me.records_Gridview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.records_Gridview.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.records_Gridview.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.records_Gridview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.records_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.records_Gridview.DefaultCellStyle = DataGridViewCellStyle6
        Me.records_Gridview.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.records_Gridview.EnableHeadersVisualStyles = False
        Me.records_Gridview.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.MultiSelect = False
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.RowHeadersVisible = False
        Me.records_Gridview.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.records_Gridview.RowTemplate.Height = 30
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.records_Gridview.Theme = Guna.UI.WinForms.GunaDataGridViewPresetThemes.Guna
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.BackColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.Font = Nothing
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.ForeColor = System.Drawing.Color.Empty
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.SelectionForeColor = System.Drawing.Color.Empty
        Me.records_Gridview.ThemeStyle.BackColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.ThemeStyle.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.ThemeStyle.HeaderStyle.BorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.records_Gridview.ThemeStyle.HeaderStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.records_Gridview.ThemeStyle.HeaderStyle.ForeColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.HeaderStyle.HeaightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.records_Gridview.ThemeStyle.HeaderStyle.Height = 40
        Me.records_Gridview.ThemeStyle.ReadOnly = False
        Me.records_Gridview.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.records_Gridview.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.records_Gridview.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.Black
        Me.records_Gridview.ThemeStyle.RowsStyle.Height = 30
        Me.records_Gridview.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Name = "Panel1"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel11, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel8, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel4, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel10, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel9, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 5, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Panel11
        '
        resources.ApplyResources(Me.Panel11, "Panel11")
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel11.Controls.Add(Me.All_rad)
        Me.Panel11.Controls.Add(Me.OnlySameVoucher_rad)
        Me.Panel11.Name = "Panel11"
        '
        'All_rad
        '
        resources.ApplyResources(Me.All_rad, "All_rad")
        Me.All_rad.BackColor = System.Drawing.Color.Transparent
        Me.All_rad.BaseColor = System.Drawing.SystemColors.Control
        Me.All_rad.Checked = True
        Me.All_rad.CheckedOffColor = System.Drawing.Color.Gray
        Me.All_rad.CheckedOnColor = System.Drawing.Color.White
        Me.All_rad.FillColor = System.Drawing.Color.Black
        Me.All_rad.ForeColor = System.Drawing.Color.Black
        Me.All_rad.Name = "All_rad"
        '
        'OnlySameVoucher_rad
        '
        resources.ApplyResources(Me.OnlySameVoucher_rad, "OnlySameVoucher_rad")
        Me.OnlySameVoucher_rad.BackColor = System.Drawing.Color.Transparent
        Me.OnlySameVoucher_rad.BaseColor = System.Drawing.SystemColors.Control
        Me.OnlySameVoucher_rad.CheckedOffColor = System.Drawing.Color.Gray
        Me.OnlySameVoucher_rad.CheckedOnColor = System.Drawing.Color.White
        Me.OnlySameVoucher_rad.FillColor = System.Drawing.Color.Black
        Me.OnlySameVoucher_rad.ForeColor = System.Drawing.Color.Black
        Me.OnlySameVoucher_rad.Name = "OnlySameVoucher_rad"
        '
        'Panel8
        '
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.todate)
        Me.Panel8.Name = "Panel8"
        '
        'todate
        '
        resources.ApplyResources(Me.todate, "todate")
        Me.todate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.todate.Name = "todate"
        '
        'Panel4
        '
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.fromdate)
        Me.Panel4.Name = "Panel4"
        '
        'fromdate
        '
        resources.ApplyResources(Me.fromdate, "fromdate")
        Me.fromdate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.fromdate.Name = "fromdate"
        '
        'Panel10
        '
        resources.ApplyResources(Me.Panel10, "Panel10")
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel10.Controls.Add(Me.voucherTxt)
        Me.Panel10.Name = "Panel10"
        '
        'voucherTxt
        '
        resources.ApplyResources(Me.voucherTxt, "voucherTxt")
        Me.voucherTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.voucherTxt.DefaultText = ""
        Me.voucherTxt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.voucherTxt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.voucherTxt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.voucherTxt.DisabledState.Parent = Me.voucherTxt
        Me.voucherTxt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.voucherTxt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.voucherTxt.FocusedState.Parent = Me.voucherTxt
        Me.voucherTxt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.voucherTxt.HoverState.Parent = Me.voucherTxt
        Me.voucherTxt.Name = "voucherTxt"
        Me.voucherTxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.voucherTxt.PlaceholderText = ""
        Me.voucherTxt.SelectedText = ""
        Me.voucherTxt.ShadowDecoration.Parent = Me.voucherTxt
        '
        'Panel9
        '
        resources.ApplyResources(Me.Panel9, "Panel9")
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.client_combobox)
        Me.Panel9.Name = "Panel9"
        '
        'client_combobox
        '
        resources.ApplyResources(Me.client_combobox, "client_combobox")
        Me.client_combobox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.client_combobox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.client_combobox.DropDownWidth = 300
        Me.client_combobox.FormattingEnabled = True
        Me.client_combobox.Name = "client_combobox"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.searchbtn)
        Me.Panel2.Controls.Add(Me.exitbtn)
        Me.Panel2.Controls.Add(Me.new_btn)
        Me.Panel2.Name = "Panel2"
        '
        'searchbtn
        '
        resources.ApplyResources(Me.searchbtn, "searchbtn")
        Me.searchbtn.AnimationHoverSpeed = 0.07!
        Me.searchbtn.AnimationSpeed = 0.03!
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
        'AccountsVoucherDetailForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.VoucherCaptionLabel)
        Me.Name = "AccountsVoucherDetailForm"
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents VoucherCaptionLabel As Label
    Friend WithEvents exitbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents new_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Panel6 As Panel
    Friend WithEvents records_Gridview As Guna.UI.WinForms.GunaDataGridView
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents searchbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel10 As Panel
    Friend WithEvents voucherTxt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents Panel9 As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Panel11 As Panel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents todate As DateTimePicker
    Friend WithEvents Panel4 As Panel
    Friend WithEvents fromdate As DateTimePicker
    Friend WithEvents client_combobox As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Total_txt As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents All_rad As Guna.UI.WinForms.GunaRadioButton
    Friend WithEvents OnlySameVoucher_rad As Guna.UI.WinForms.GunaRadioButton
    Friend WithEvents cashinbanklabel As Label
    Friend WithEvents BankAccountstxt As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents cashinhand_label As Label
    Friend WithEvents cashinhand_txt As Guna.UI.WinForms.GunaTextBox
End Class
