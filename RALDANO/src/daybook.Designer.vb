<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class daybook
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(daybook))
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.productDataGrid = New Guna.UI.WinForms.GunaDataGridView()
        Me.todate1 = New System.Windows.Forms.DateTimePicker()
        Me.exit_btn = New Guna.UI.WinForms.GunaButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.fromdate1 = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cashinhand_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.cashinhand_label = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.user_comp = New System.Windows.Forms.ComboBox()
        Me.totime_picker = New System.Windows.Forms.DateTimePicker()
        Me.fromtime_picker = New System.Windows.Forms.DateTimePicker()
        Me.receipt_rad = New Guna.UI.WinForms.GunaRadioButton()
        Me.A4_rad = New Guna.UI.WinForms.GunaRadioButton()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.cashinbanklabel = New System.Windows.Forms.Label()
        Me.BankAccountstxt = New Guna.UI.WinForms.GunaTextBox()
        Me.printBtn = New Guna.UI.WinForms.GunaButton()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.report2_rad = New Guna.UI.WinForms.GunaRadioButton()
        Me.PrintDocument3 = New System.Drawing.Printing.PrintDocument()
        Me.findbtnNew = New Guna.UI.WinForms.GunaButton()
        Me.online_label = New System.Windows.Forms.Label()
        Me.CredittotalTxt = New Guna.UI.WinForms.GunaTextBox()
        Me.report3_rad = New Guna.UI.WinForms.GunaRadioButton()
        Me.GunaGradientPanel1 = New Guna.UI.WinForms.GunaGradientPanel()
        Me.GunaButton2 = New Guna.UI.WinForms.GunaButton()
        Me.printSubBtn = New Guna.UI.WinForms.GunaButton()
        Me.report1_rad = New Guna.UI.WinForms.GunaRadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.totalAmountTxt = New Guna.UI.WinForms.GunaTextBox()
        CType(Me.productDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GunaGradientPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'productDataGrid
        '
        resources.ApplyResources(Me.productDataGrid, "productDataGrid")
        Me.productDataGrid.AllowUserToAddRows = False
        Me.productDataGrid.AllowUserToDeleteRows = False
        Me.productDataGrid.AllowUserToResizeColumns = False
        Me.productDataGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Black
        Me.productDataGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        Me.productDataGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.productDataGrid.BackgroundColor = System.Drawing.Color.White
        Me.productDataGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.productDataGrid.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.productDataGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.DodgerBlue
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.DodgerBlue
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.productDataGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.productDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.productDataGrid.DefaultCellStyle = DataGridViewCellStyle10
        Me.productDataGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.productDataGrid.EnableHeadersVisualStyles = False
        Me.productDataGrid.GridColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.productDataGrid.MultiSelect = False
        Me.productDataGrid.Name = "productDataGrid"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.DodgerBlue
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.productDataGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.productDataGrid.RowHeadersVisible = False
        Me.productDataGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.productDataGrid.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.productDataGrid.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Black
        Me.productDataGrid.RowTemplate.Height = 40
        Me.productDataGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.productDataGrid.Theme = Guna.UI.WinForms.GunaDataGridViewPresetThemes.Default
        Me.productDataGrid.ThemeStyle.AlternatingRowsStyle.BackColor = System.Drawing.Color.White
        Me.productDataGrid.ThemeStyle.AlternatingRowsStyle.Font = Nothing
        Me.productDataGrid.ThemeStyle.AlternatingRowsStyle.ForeColor = System.Drawing.Color.Black
        Me.productDataGrid.ThemeStyle.AlternatingRowsStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.productDataGrid.ThemeStyle.AlternatingRowsStyle.SelectionForeColor = System.Drawing.Color.Black
        Me.productDataGrid.ThemeStyle.BackColor = System.Drawing.Color.White
        Me.productDataGrid.ThemeStyle.GridColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.productDataGrid.ThemeStyle.HeaderStyle.BackColor = System.Drawing.Color.DodgerBlue
        Me.productDataGrid.ThemeStyle.HeaderStyle.BorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.productDataGrid.ThemeStyle.HeaderStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.productDataGrid.ThemeStyle.HeaderStyle.ForeColor = System.Drawing.Color.White
        Me.productDataGrid.ThemeStyle.HeaderStyle.HeaightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.productDataGrid.ThemeStyle.HeaderStyle.Height = 40
        Me.productDataGrid.ThemeStyle.ReadOnly = False
        Me.productDataGrid.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.productDataGrid.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.productDataGrid.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.productDataGrid.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.Black
        Me.productDataGrid.ThemeStyle.RowsStyle.Height = 40
        Me.productDataGrid.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.productDataGrid.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        '
        'todate1
        '
        resources.ApplyResources(Me.todate1, "todate1")
        Me.todate1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.todate1.Name = "todate1"
        '
        'exit_btn
        '
        resources.ApplyResources(Me.exit_btn, "exit_btn")
        Me.exit_btn.AnimationHoverSpeed = 0.07!
        Me.exit_btn.AnimationSpeed = 0.03!
        Me.exit_btn.BackColor = System.Drawing.Color.Transparent
        Me.exit_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exit_btn.BorderColor = System.Drawing.Color.Black
        Me.exit_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.exit_btn.FocusedColor = System.Drawing.Color.Empty
        Me.exit_btn.ForeColor = System.Drawing.Color.White
        Me.exit_btn.Image = Nothing
        Me.exit_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.exit_btn.Name = "exit_btn"
        Me.exit_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exit_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.exit_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.exit_btn.OnHoverImage = Nothing
        Me.exit_btn.OnPressedColor = System.Drawing.Color.Black
        Me.exit_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'fromdate1
        '
        resources.ApplyResources(Me.fromdate1, "fromdate1")
        Me.fromdate1.Checked = False
        Me.fromdate1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.fromdate1.Name = "fromdate1"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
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
        Me.cashinhand_txt.Name = "cashinhand_txt"
        Me.cashinhand_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.cashinhand_txt.ReadOnly = True
        Me.cashinhand_txt.SelectedText = ""
        Me.cashinhand_txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cashinhand_label
        '
        resources.ApplyResources(Me.cashinhand_label, "cashinhand_label")
        Me.cashinhand_label.BackColor = System.Drawing.Color.Transparent
        Me.cashinhand_label.ForeColor = System.Drawing.Color.Black
        Me.cashinhand_label.Name = "cashinhand_label"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'user_comp
        '
        resources.ApplyResources(Me.user_comp, "user_comp")
        Me.user_comp.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.user_comp.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.user_comp.FormattingEnabled = True
        Me.user_comp.Name = "user_comp"
        '
        'totime_picker
        '
        resources.ApplyResources(Me.totime_picker, "totime_picker")
        Me.totime_picker.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.totime_picker.Name = "totime_picker"
        '
        'fromtime_picker
        '
        resources.ApplyResources(Me.fromtime_picker, "fromtime_picker")
        Me.fromtime_picker.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.fromtime_picker.Name = "fromtime_picker"
        '
        'receipt_rad
        '
        resources.ApplyResources(Me.receipt_rad, "receipt_rad")
        Me.receipt_rad.BackColor = System.Drawing.Color.Transparent
        Me.receipt_rad.BaseColor = System.Drawing.SystemColors.Control
        Me.receipt_rad.Checked = True
        Me.receipt_rad.CheckedOffColor = System.Drawing.Color.Gray
        Me.receipt_rad.CheckedOnColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.receipt_rad.FillColor = System.Drawing.Color.White
        Me.receipt_rad.ForeColor = System.Drawing.Color.White
        Me.receipt_rad.Name = "receipt_rad"
        '
        'A4_rad
        '
        resources.ApplyResources(Me.A4_rad, "A4_rad")
        Me.A4_rad.BackColor = System.Drawing.Color.Transparent
        Me.A4_rad.BaseColor = System.Drawing.SystemColors.Control
        Me.A4_rad.CheckedOffColor = System.Drawing.Color.Gray
        Me.A4_rad.CheckedOnColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.A4_rad.FillColor = System.Drawing.Color.White
        Me.A4_rad.ForeColor = System.Drawing.Color.White
        Me.A4_rad.Name = "A4_rad"
        '
        'PrintPreviewDialog1
        '
        resources.ApplyResources(Me.PrintPreviewDialog1, "PrintPreviewDialog1")
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        '
        'PrintDocument1
        '
        '
        'PrintDocument2
        '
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
        Me.BankAccountstxt.Name = "BankAccountstxt"
        Me.BankAccountstxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.BankAccountstxt.ReadOnly = True
        Me.BankAccountstxt.SelectedText = ""
        Me.BankAccountstxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'printBtn
        '
        resources.ApplyResources(Me.printBtn, "printBtn")
        Me.printBtn.AnimationHoverSpeed = 0.07!
        Me.printBtn.AnimationSpeed = 0.03!
        Me.printBtn.BackColor = System.Drawing.Color.Transparent
        Me.printBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.printBtn.BorderColor = System.Drawing.Color.Black
        Me.printBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.printBtn.FocusedColor = System.Drawing.Color.Empty
        Me.printBtn.ForeColor = System.Drawing.Color.White
        Me.printBtn.Image = Nothing
        Me.printBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.printBtn.Name = "printBtn"
        Me.printBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.printBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.printBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.printBtn.OnHoverImage = Nothing
        Me.printBtn.OnPressedColor = System.Drawing.Color.Black
        Me.printBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Headerlabel
        '
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Headerlabel.ForeColor = System.Drawing.Color.White
        Me.Headerlabel.Name = "Headerlabel"
        '
        'report2_rad
        '
        resources.ApplyResources(Me.report2_rad, "report2_rad")
        Me.report2_rad.BackColor = System.Drawing.Color.Transparent
        Me.report2_rad.BaseColor = System.Drawing.Color.White
        Me.report2_rad.CheckedOffColor = System.Drawing.Color.Gray
        Me.report2_rad.CheckedOnColor = System.Drawing.Color.RoyalBlue
        Me.report2_rad.FillColor = System.Drawing.Color.Black
        Me.report2_rad.ForeColor = System.Drawing.Color.Black
        Me.report2_rad.Name = "report2_rad"
        '
        'PrintDocument3
        '
        '
        'findbtnNew
        '
        resources.ApplyResources(Me.findbtnNew, "findbtnNew")
        Me.findbtnNew.AnimationHoverSpeed = 0.07!
        Me.findbtnNew.AnimationSpeed = 0.03!
        Me.findbtnNew.BackColor = System.Drawing.Color.Transparent
        Me.findbtnNew.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.findbtnNew.BorderColor = System.Drawing.Color.Black
        Me.findbtnNew.DialogResult = System.Windows.Forms.DialogResult.None
        Me.findbtnNew.FocusedColor = System.Drawing.Color.Empty
        Me.findbtnNew.ForeColor = System.Drawing.Color.White
        Me.findbtnNew.Image = Nothing
        Me.findbtnNew.ImageSize = New System.Drawing.Size(20, 20)
        Me.findbtnNew.Name = "findbtnNew"
        Me.findbtnNew.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.findbtnNew.OnHoverBorderColor = System.Drawing.Color.Black
        Me.findbtnNew.OnHoverForeColor = System.Drawing.Color.White
        Me.findbtnNew.OnHoverImage = Nothing
        Me.findbtnNew.OnPressedColor = System.Drawing.Color.Black
        Me.findbtnNew.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'online_label
        '
        resources.ApplyResources(Me.online_label, "online_label")
        Me.online_label.BackColor = System.Drawing.Color.Transparent
        Me.online_label.ForeColor = System.Drawing.Color.Black
        Me.online_label.Name = "online_label"
        '
        'CredittotalTxt
        '
        resources.ApplyResources(Me.CredittotalTxt, "CredittotalTxt")
        Me.CredittotalTxt.BaseColor = System.Drawing.Color.White
        Me.CredittotalTxt.BorderColor = System.Drawing.Color.Silver
        Me.CredittotalTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CredittotalTxt.FocusedBaseColor = System.Drawing.Color.White
        Me.CredittotalTxt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CredittotalTxt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.CredittotalTxt.Name = "CredittotalTxt"
        Me.CredittotalTxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.CredittotalTxt.ReadOnly = True
        Me.CredittotalTxt.SelectedText = ""
        Me.CredittotalTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'report3_rad
        '
        resources.ApplyResources(Me.report3_rad, "report3_rad")
        Me.report3_rad.BackColor = System.Drawing.Color.Transparent
        Me.report3_rad.BaseColor = System.Drawing.Color.White
        Me.report3_rad.CheckedOffColor = System.Drawing.Color.Gray
        Me.report3_rad.CheckedOnColor = System.Drawing.Color.RoyalBlue
        Me.report3_rad.FillColor = System.Drawing.Color.Black
        Me.report3_rad.ForeColor = System.Drawing.Color.Black
        Me.report3_rad.Name = "report3_rad"
        '
        'GunaGradientPanel1
        '
        resources.ApplyResources(Me.GunaGradientPanel1, "GunaGradientPanel1")
        Me.GunaGradientPanel1.BackColor = System.Drawing.Color.Transparent
        Me.GunaGradientPanel1.Controls.Add(Me.GunaButton2)
        Me.GunaGradientPanel1.Controls.Add(Me.printSubBtn)
        Me.GunaGradientPanel1.Controls.Add(Me.receipt_rad)
        Me.GunaGradientPanel1.Controls.Add(Me.A4_rad)
        Me.GunaGradientPanel1.GradientColor1 = System.Drawing.Color.Blue
        Me.GunaGradientPanel1.GradientColor2 = System.Drawing.Color.DarkBlue
        Me.GunaGradientPanel1.GradientColor3 = System.Drawing.Color.Blue
        Me.GunaGradientPanel1.GradientColor4 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GunaGradientPanel1.Name = "GunaGradientPanel1"
        '
        'GunaButton2
        '
        resources.ApplyResources(Me.GunaButton2, "GunaButton2")
        Me.GunaButton2.AnimationHoverSpeed = 0.07!
        Me.GunaButton2.AnimationSpeed = 0.03!
        Me.GunaButton2.BackColor = System.Drawing.Color.Transparent
        Me.GunaButton2.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GunaButton2.BorderColor = System.Drawing.Color.Black
        Me.GunaButton2.DialogResult = System.Windows.Forms.DialogResult.None
        Me.GunaButton2.FocusedColor = System.Drawing.Color.Empty
        Me.GunaButton2.ForeColor = System.Drawing.Color.White
        Me.GunaButton2.Image = Nothing
        Me.GunaButton2.ImageSize = New System.Drawing.Size(20, 20)
        Me.GunaButton2.Name = "GunaButton2"
        Me.GunaButton2.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GunaButton2.OnHoverBorderColor = System.Drawing.Color.Black
        Me.GunaButton2.OnHoverForeColor = System.Drawing.Color.White
        Me.GunaButton2.OnHoverImage = Nothing
        Me.GunaButton2.OnPressedColor = System.Drawing.Color.Black
        Me.GunaButton2.Radius = 15
        Me.GunaButton2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'printSubBtn
        '
        resources.ApplyResources(Me.printSubBtn, "printSubBtn")
        Me.printSubBtn.AnimationHoverSpeed = 0.07!
        Me.printSubBtn.AnimationSpeed = 0.03!
        Me.printSubBtn.BackColor = System.Drawing.Color.Transparent
        Me.printSubBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.printSubBtn.BorderColor = System.Drawing.Color.Black
        Me.printSubBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.printSubBtn.FocusedColor = System.Drawing.Color.Empty
        Me.printSubBtn.ForeColor = System.Drawing.Color.White
        Me.printSubBtn.Image = Nothing
        Me.printSubBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.printSubBtn.Name = "printSubBtn"
        Me.printSubBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.printSubBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.printSubBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.printSubBtn.OnHoverImage = Nothing
        Me.printSubBtn.OnPressedColor = System.Drawing.Color.Black
        Me.printSubBtn.Radius = 15
        Me.printSubBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'report1_rad
        '
        resources.ApplyResources(Me.report1_rad, "report1_rad")
        Me.report1_rad.BackColor = System.Drawing.Color.Transparent
        Me.report1_rad.BaseColor = System.Drawing.Color.White
        Me.report1_rad.Checked = True
        Me.report1_rad.CheckedOffColor = System.Drawing.Color.Gray
        Me.report1_rad.CheckedOnColor = System.Drawing.Color.RoyalBlue
        Me.report1_rad.FillColor = System.Drawing.Color.Black
        Me.report1_rad.ForeColor = System.Drawing.Color.Black
        Me.report1_rad.Name = "report1_rad"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'totalAmountTxt
        '
        resources.ApplyResources(Me.totalAmountTxt, "totalAmountTxt")
        Me.totalAmountTxt.BaseColor = System.Drawing.Color.White
        Me.totalAmountTxt.BorderColor = System.Drawing.Color.Silver
        Me.totalAmountTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.totalAmountTxt.FocusedBaseColor = System.Drawing.Color.White
        Me.totalAmountTxt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalAmountTxt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.totalAmountTxt.Name = "totalAmountTxt"
        Me.totalAmountTxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.totalAmountTxt.ReadOnly = True
        Me.totalAmountTxt.SelectedText = ""
        Me.totalAmountTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'daybook
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.totalAmountTxt)
        Me.Controls.Add(Me.report1_rad)
        Me.Controls.Add(Me.GunaGradientPanel1)
        Me.Controls.Add(Me.report3_rad)
        Me.Controls.Add(Me.online_label)
        Me.Controls.Add(Me.CredittotalTxt)
        Me.Controls.Add(Me.findbtnNew)
        Me.Controls.Add(Me.report2_rad)
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.printBtn)
        Me.Controls.Add(Me.cashinbanklabel)
        Me.Controls.Add(Me.BankAccountstxt)
        Me.Controls.Add(Me.totime_picker)
        Me.Controls.Add(Me.fromtime_picker)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.user_comp)
        Me.Controls.Add(Me.cashinhand_label)
        Me.Controls.Add(Me.cashinhand_txt)
        Me.Controls.Add(Me.todate1)
        Me.Controls.Add(Me.exit_btn)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.fromdate1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.productDataGrid)
        Me.Name = "daybook"
        CType(Me.productDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GunaGradientPanel1.ResumeLayout(False)
        Me.GunaGradientPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents productDataGrid As Guna.UI.WinForms.GunaDataGridView
    Friend WithEvents todate1 As DateTimePicker
    Friend WithEvents exit_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Label6 As Label
    Friend WithEvents fromdate1 As DateTimePicker
    Friend WithEvents Label5 As Label
    Friend WithEvents cashinhand_txt As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents cashinhand_label As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents user_comp As ComboBox
    Friend WithEvents totime_picker As DateTimePicker
    Friend WithEvents fromtime_picker As DateTimePicker
    Friend WithEvents A4_rad As Guna.UI.WinForms.GunaRadioButton
    Friend WithEvents receipt_rad As Guna.UI.WinForms.GunaRadioButton
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog
    Friend WithEvents PrintDocument1 As Printing.PrintDocument
    Friend WithEvents PrintDocument2 As Printing.PrintDocument
    Friend WithEvents cashinbanklabel As Label
    Friend WithEvents BankAccountstxt As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents printBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Headerlabel As Label
    Friend WithEvents report2_rad As Guna.UI.WinForms.GunaRadioButton
    Friend WithEvents PrintDocument3 As Printing.PrintDocument
    Friend WithEvents findbtnNew As Guna.UI.WinForms.GunaButton
    Friend WithEvents online_label As Label
    Friend WithEvents CredittotalTxt As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents report3_rad As Guna.UI.WinForms.GunaRadioButton
    Friend WithEvents GunaGradientPanel1 As Guna.UI.WinForms.GunaGradientPanel
    Friend WithEvents GunaButton2 As Guna.UI.WinForms.GunaButton
    Friend WithEvents printSubBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents report1_rad As Guna.UI.WinForms.GunaRadioButton
    Friend WithEvents Label1 As Label
    Friend WithEvents totalAmountTxt As Guna.UI.WinForms.GunaTextBox
End Class
