Imports Guna.UI.WinForms
Partial Class counterOpeningBalance
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(counterOpeningBalance))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.user_comp = New System.Windows.Forms.ComboBox()
        Me.datelabel = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel10 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel12 = New Guna.UI.WinForms.GunaLabel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.closeregisterBtn = New Guna.UI.WinForms.GunaButton()
        Me.exit_btn = New Guna.UI.WinForms.GunaButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GunaLabel15 = New Guna.UI.WinForms.GunaLabel()
        Me.totalsalesAmount = New Guna.UI2.WinForms.Guna2TextBox()
        Me.totalOnlineAmount = New Guna.UI2.WinForms.Guna2TextBox()
        Me.GunaLabel13 = New Guna.UI.WinForms.GunaLabel()
        Me.numberofsalesreturnlabel = New Guna.UI.WinForms.GunaLabel()
        Me.closingBalanceAmount = New System.Windows.Forms.TextBox()
        Me.GunaLabel16 = New Guna.UI.WinForms.GunaLabel()
        Me.openingBalanceAmount = New System.Windows.Forms.TextBox()
        Me.numberofsaleslabel = New Guna.UI.WinForms.GunaLabel()
        Me.differenceAmount = New Guna.UI2.WinForms.Guna2TextBox()
        Me.GunaLabel14 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel9 = New Guna.UI.WinForms.GunaLabel()
        Me.totalAmount = New Guna.UI2.WinForms.Guna2TextBox()
        Me.totalsalesReturnAmount = New Guna.UI2.WinForms.Guna2TextBox()
        Me.totalCashAmount = New Guna.UI2.WinForms.Guna2TextBox()
        Me.totalcardAmount = New Guna.UI2.WinForms.Guna2TextBox()
        Me.totalCreditAmount = New Guna.UI2.WinForms.Guna2TextBox()
        Me.cashInCounter = New Guna.UI2.WinForms.Guna2TextBox()
        Me.GunaLabel8 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel3 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel7 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel6 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel5 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel4 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel2 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel1 = New Guna.UI.WinForms.GunaLabel()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.saveOpeningBalanceBtn = New Guna.UI.WinForms.GunaButton()
        Me.exit1_btn = New Guna.UI.WinForms.GunaButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.openingDatepicker = New System.Windows.Forms.DateTimePicker()
        Me.GunaLabel11 = New Guna.UI.WinForms.GunaLabel()
        Me.openingAmount = New System.Windows.Forms.TextBox()
        Me.GunaLabel20 = New Guna.UI.WinForms.GunaLabel()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.todate = New System.Windows.Forms.DateTimePicker()
        Me.fromdate = New System.Windows.Forms.DateTimePicker()
        Me.printall = New Guna.UI.WinForms.GunaButton()
        Me.displaybtn = New Guna.UI.WinForms.GunaButton()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.recordGrid = New Guna.UI.WinForms.GunaDataGridView()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.company = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.branch = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.openingDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.openingbalance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.closingBalance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.totalCashSales = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.totalBankSales = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.totalonlinesales = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.totalCreditSales = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.totalSales = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.totalcashSalesReturn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Defference = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.editbtn = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Printbtn = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Panel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.recordGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Headerlabel
        '
        Me.Headerlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.ForeColor = System.Drawing.Color.White
        Me.Headerlabel.Name = "Headerlabel"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.user_comp)
        Me.Panel2.Controls.Add(Me.datelabel)
        Me.Panel2.Controls.Add(Me.GunaLabel10)
        Me.Panel2.Controls.Add(Me.GunaLabel12)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'user_comp
        '
        Me.user_comp.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.user_comp.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.user_comp.FormattingEnabled = True
        resources.ApplyResources(Me.user_comp, "user_comp")
        Me.user_comp.Name = "user_comp"
        '
        'datelabel
        '
        resources.ApplyResources(Me.datelabel, "datelabel")
        Me.datelabel.ForeColor = System.Drawing.Color.Black
        Me.datelabel.Name = "datelabel"
        '
        'GunaLabel10
        '
        resources.ApplyResources(Me.GunaLabel10, "GunaLabel10")
        Me.GunaLabel10.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel10.Name = "GunaLabel10"
        '
        'GunaLabel12
        '
        resources.ApplyResources(Me.GunaLabel12, "GunaLabel12")
        Me.GunaLabel12.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel12.Name = "GunaLabel12"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel8)
        Me.TabPage1.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.closeregisterBtn)
        Me.Panel8.Controls.Add(Me.exit_btn)
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.Name = "Panel8"
        '
        'closeregisterBtn
        '
        resources.ApplyResources(Me.closeregisterBtn, "closeregisterBtn")
        Me.closeregisterBtn.AnimationHoverSpeed = 0.07!
        Me.closeregisterBtn.AnimationSpeed = 0.03!
        Me.closeregisterBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.closeregisterBtn.BorderColor = System.Drawing.Color.Black
        Me.closeregisterBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.closeregisterBtn.FocusedColor = System.Drawing.Color.Empty
        Me.closeregisterBtn.ForeColor = System.Drawing.Color.White
        Me.closeregisterBtn.Image = Nothing
        Me.closeregisterBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.closeregisterBtn.Name = "closeregisterBtn"
        Me.closeregisterBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.closeregisterBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.closeregisterBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.closeregisterBtn.OnHoverImage = Nothing
        Me.closeregisterBtn.OnPressedColor = System.Drawing.Color.Black
        Me.closeregisterBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'exit_btn
        '
        resources.ApplyResources(Me.exit_btn, "exit_btn")
        Me.exit_btn.AnimationHoverSpeed = 0.07!
        Me.exit_btn.AnimationSpeed = 0.03!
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
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.GunaLabel15)
        Me.Panel1.Controls.Add(Me.totalsalesAmount)
        Me.Panel1.Controls.Add(Me.totalOnlineAmount)
        Me.Panel1.Controls.Add(Me.GunaLabel13)
        Me.Panel1.Controls.Add(Me.numberofsalesreturnlabel)
        Me.Panel1.Controls.Add(Me.closingBalanceAmount)
        Me.Panel1.Controls.Add(Me.GunaLabel16)
        Me.Panel1.Controls.Add(Me.openingBalanceAmount)
        Me.Panel1.Controls.Add(Me.numberofsaleslabel)
        Me.Panel1.Controls.Add(Me.differenceAmount)
        Me.Panel1.Controls.Add(Me.GunaLabel14)
        Me.Panel1.Controls.Add(Me.GunaLabel9)
        Me.Panel1.Controls.Add(Me.totalAmount)
        Me.Panel1.Controls.Add(Me.totalsalesReturnAmount)
        Me.Panel1.Controls.Add(Me.totalCashAmount)
        Me.Panel1.Controls.Add(Me.totalcardAmount)
        Me.Panel1.Controls.Add(Me.totalCreditAmount)
        Me.Panel1.Controls.Add(Me.cashInCounter)
        Me.Panel1.Controls.Add(Me.GunaLabel8)
        Me.Panel1.Controls.Add(Me.GunaLabel3)
        Me.Panel1.Controls.Add(Me.GunaLabel7)
        Me.Panel1.Controls.Add(Me.GunaLabel6)
        Me.Panel1.Controls.Add(Me.GunaLabel5)
        Me.Panel1.Controls.Add(Me.GunaLabel4)
        Me.Panel1.Controls.Add(Me.GunaLabel2)
        Me.Panel1.Controls.Add(Me.GunaLabel1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'GunaLabel15
        '
        resources.ApplyResources(Me.GunaLabel15, "GunaLabel15")
        Me.GunaLabel15.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel15.Name = "GunaLabel15"
        '
        'totalsalesAmount
        '
        Me.totalsalesAmount.BorderColor = System.Drawing.Color.Black
        Me.totalsalesAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.totalsalesAmount.DefaultText = ""
        Me.totalsalesAmount.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.totalsalesAmount.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.totalsalesAmount.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.totalsalesAmount.DisabledState.Parent = Me.totalsalesAmount
        Me.totalsalesAmount.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.totalsalesAmount.FillColor = System.Drawing.Color.CornflowerBlue
        Me.totalsalesAmount.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalsalesAmount.FocusedState.Parent = Me.totalsalesAmount
        resources.ApplyResources(Me.totalsalesAmount, "totalsalesAmount")
        Me.totalsalesAmount.ForeColor = System.Drawing.Color.Black
        Me.totalsalesAmount.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalsalesAmount.HoverState.Parent = Me.totalsalesAmount
        Me.totalsalesAmount.Name = "totalsalesAmount"
        Me.totalsalesAmount.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.totalsalesAmount.PlaceholderText = ""
        Me.totalsalesAmount.ReadOnly = True
        Me.totalsalesAmount.SelectedText = ""
        Me.totalsalesAmount.ShadowDecoration.Parent = Me.totalsalesAmount
        '
        'totalOnlineAmount
        '
        Me.totalOnlineAmount.BorderColor = System.Drawing.Color.Black
        Me.totalOnlineAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.totalOnlineAmount.DefaultText = ""
        Me.totalOnlineAmount.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.totalOnlineAmount.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.totalOnlineAmount.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.totalOnlineAmount.DisabledState.Parent = Me.totalOnlineAmount
        Me.totalOnlineAmount.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.totalOnlineAmount.FillColor = System.Drawing.Color.CornflowerBlue
        Me.totalOnlineAmount.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalOnlineAmount.FocusedState.Parent = Me.totalOnlineAmount
        resources.ApplyResources(Me.totalOnlineAmount, "totalOnlineAmount")
        Me.totalOnlineAmount.ForeColor = System.Drawing.Color.Black
        Me.totalOnlineAmount.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalOnlineAmount.HoverState.Parent = Me.totalOnlineAmount
        Me.totalOnlineAmount.Name = "totalOnlineAmount"
        Me.totalOnlineAmount.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.totalOnlineAmount.PlaceholderText = ""
        Me.totalOnlineAmount.ReadOnly = True
        Me.totalOnlineAmount.SelectedText = ""
        Me.totalOnlineAmount.ShadowDecoration.Parent = Me.totalOnlineAmount
        '
        'GunaLabel13
        '
        resources.ApplyResources(Me.GunaLabel13, "GunaLabel13")
        Me.GunaLabel13.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel13.Name = "GunaLabel13"
        '
        'numberofsalesreturnlabel
        '
        resources.ApplyResources(Me.numberofsalesreturnlabel, "numberofsalesreturnlabel")
        Me.numberofsalesreturnlabel.ForeColor = System.Drawing.Color.Black
        Me.numberofsalesreturnlabel.Name = "numberofsalesreturnlabel"
        '
        'closingBalanceAmount
        '
        Me.closingBalanceAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.closingBalanceAmount, "closingBalanceAmount")
        Me.closingBalanceAmount.Name = "closingBalanceAmount"
        '
        'GunaLabel16
        '
        resources.ApplyResources(Me.GunaLabel16, "GunaLabel16")
        Me.GunaLabel16.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel16.Name = "GunaLabel16"
        '
        'openingBalanceAmount
        '
        Me.openingBalanceAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.openingBalanceAmount, "openingBalanceAmount")
        Me.openingBalanceAmount.Name = "openingBalanceAmount"
        '
        'numberofsaleslabel
        '
        resources.ApplyResources(Me.numberofsaleslabel, "numberofsaleslabel")
        Me.numberofsaleslabel.ForeColor = System.Drawing.Color.Black
        Me.numberofsaleslabel.Name = "numberofsaleslabel"
        '
        'differenceAmount
        '
        Me.differenceAmount.BorderColor = System.Drawing.Color.Black
        Me.differenceAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.differenceAmount.DefaultText = ""
        Me.differenceAmount.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.differenceAmount.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.differenceAmount.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.differenceAmount.DisabledState.Parent = Me.differenceAmount
        Me.differenceAmount.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.differenceAmount.FillColor = System.Drawing.Color.CornflowerBlue
        Me.differenceAmount.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.differenceAmount.FocusedState.Parent = Me.differenceAmount
        resources.ApplyResources(Me.differenceAmount, "differenceAmount")
        Me.differenceAmount.ForeColor = System.Drawing.Color.Black
        Me.differenceAmount.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.differenceAmount.HoverState.Parent = Me.differenceAmount
        Me.differenceAmount.Name = "differenceAmount"
        Me.differenceAmount.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.differenceAmount.PlaceholderText = ""
        Me.differenceAmount.ReadOnly = True
        Me.differenceAmount.SelectedText = ""
        Me.differenceAmount.ShadowDecoration.Parent = Me.differenceAmount
        '
        'GunaLabel14
        '
        resources.ApplyResources(Me.GunaLabel14, "GunaLabel14")
        Me.GunaLabel14.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel14.Name = "GunaLabel14"
        '
        'GunaLabel9
        '
        resources.ApplyResources(Me.GunaLabel9, "GunaLabel9")
        Me.GunaLabel9.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel9.Name = "GunaLabel9"
        '
        'totalAmount
        '
        Me.totalAmount.BorderColor = System.Drawing.Color.Black
        Me.totalAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.totalAmount.DefaultText = ""
        Me.totalAmount.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.totalAmount.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.totalAmount.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.totalAmount.DisabledState.Parent = Me.totalAmount
        Me.totalAmount.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.totalAmount.FillColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalAmount.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalAmount.FocusedState.Parent = Me.totalAmount
        resources.ApplyResources(Me.totalAmount, "totalAmount")
        Me.totalAmount.ForeColor = System.Drawing.Color.Black
        Me.totalAmount.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalAmount.HoverState.Parent = Me.totalAmount
        Me.totalAmount.Name = "totalAmount"
        Me.totalAmount.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.totalAmount.PlaceholderText = ""
        Me.totalAmount.ReadOnly = True
        Me.totalAmount.SelectedText = ""
        Me.totalAmount.ShadowDecoration.Parent = Me.totalAmount
        '
        'totalsalesReturnAmount
        '
        Me.totalsalesReturnAmount.BorderColor = System.Drawing.Color.Black
        Me.totalsalesReturnAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.totalsalesReturnAmount.DefaultText = ""
        Me.totalsalesReturnAmount.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.totalsalesReturnAmount.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.totalsalesReturnAmount.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.totalsalesReturnAmount.DisabledState.Parent = Me.totalsalesReturnAmount
        Me.totalsalesReturnAmount.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.totalsalesReturnAmount.FillColor = System.Drawing.Color.CornflowerBlue
        Me.totalsalesReturnAmount.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalsalesReturnAmount.FocusedState.Parent = Me.totalsalesReturnAmount
        resources.ApplyResources(Me.totalsalesReturnAmount, "totalsalesReturnAmount")
        Me.totalsalesReturnAmount.ForeColor = System.Drawing.Color.Black
        Me.totalsalesReturnAmount.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalsalesReturnAmount.HoverState.Parent = Me.totalsalesReturnAmount
        Me.totalsalesReturnAmount.Name = "totalsalesReturnAmount"
        Me.totalsalesReturnAmount.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.totalsalesReturnAmount.PlaceholderText = ""
        Me.totalsalesReturnAmount.ReadOnly = True
        Me.totalsalesReturnAmount.SelectedText = ""
        Me.totalsalesReturnAmount.ShadowDecoration.Parent = Me.totalsalesReturnAmount
        '
        'totalCashAmount
        '
        Me.totalCashAmount.BorderColor = System.Drawing.Color.Black
        Me.totalCashAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.totalCashAmount.DefaultText = ""
        Me.totalCashAmount.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.totalCashAmount.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.totalCashAmount.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.totalCashAmount.DisabledState.Parent = Me.totalCashAmount
        Me.totalCashAmount.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.totalCashAmount.FillColor = System.Drawing.Color.CornflowerBlue
        Me.totalCashAmount.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalCashAmount.FocusedState.Parent = Me.totalCashAmount
        resources.ApplyResources(Me.totalCashAmount, "totalCashAmount")
        Me.totalCashAmount.ForeColor = System.Drawing.Color.Black
        Me.totalCashAmount.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalCashAmount.HoverState.Parent = Me.totalCashAmount
        Me.totalCashAmount.Name = "totalCashAmount"
        Me.totalCashAmount.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.totalCashAmount.PlaceholderText = ""
        Me.totalCashAmount.ReadOnly = True
        Me.totalCashAmount.SelectedText = ""
        Me.totalCashAmount.ShadowDecoration.Parent = Me.totalCashAmount
        '
        'totalcardAmount
        '
        Me.totalcardAmount.BorderColor = System.Drawing.Color.Black
        Me.totalcardAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.totalcardAmount.DefaultText = ""
        Me.totalcardAmount.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.totalcardAmount.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.totalcardAmount.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.totalcardAmount.DisabledState.Parent = Me.totalcardAmount
        Me.totalcardAmount.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.totalcardAmount.FillColor = System.Drawing.Color.CornflowerBlue
        Me.totalcardAmount.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalcardAmount.FocusedState.Parent = Me.totalcardAmount
        resources.ApplyResources(Me.totalcardAmount, "totalcardAmount")
        Me.totalcardAmount.ForeColor = System.Drawing.Color.Black
        Me.totalcardAmount.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalcardAmount.HoverState.Parent = Me.totalcardAmount
        Me.totalcardAmount.Name = "totalcardAmount"
        Me.totalcardAmount.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.totalcardAmount.PlaceholderText = ""
        Me.totalcardAmount.ReadOnly = True
        Me.totalcardAmount.SelectedText = ""
        Me.totalcardAmount.ShadowDecoration.Parent = Me.totalcardAmount
        '
        'totalCreditAmount
        '
        Me.totalCreditAmount.BorderColor = System.Drawing.Color.Black
        Me.totalCreditAmount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.totalCreditAmount.DefaultText = ""
        Me.totalCreditAmount.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.totalCreditAmount.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.totalCreditAmount.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.totalCreditAmount.DisabledState.Parent = Me.totalCreditAmount
        Me.totalCreditAmount.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.totalCreditAmount.FillColor = System.Drawing.Color.CornflowerBlue
        Me.totalCreditAmount.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalCreditAmount.FocusedState.Parent = Me.totalCreditAmount
        resources.ApplyResources(Me.totalCreditAmount, "totalCreditAmount")
        Me.totalCreditAmount.ForeColor = System.Drawing.Color.Black
        Me.totalCreditAmount.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalCreditAmount.HoverState.Parent = Me.totalCreditAmount
        Me.totalCreditAmount.Name = "totalCreditAmount"
        Me.totalCreditAmount.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.totalCreditAmount.PlaceholderText = ""
        Me.totalCreditAmount.ReadOnly = True
        Me.totalCreditAmount.SelectedText = ""
        Me.totalCreditAmount.ShadowDecoration.Parent = Me.totalCreditAmount
        '
        'cashInCounter
        '
        Me.cashInCounter.BorderColor = System.Drawing.Color.Black
        Me.cashInCounter.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cashInCounter.DefaultText = ""
        Me.cashInCounter.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.cashInCounter.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.cashInCounter.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.cashInCounter.DisabledState.Parent = Me.cashInCounter
        Me.cashInCounter.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.cashInCounter.FillColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cashInCounter.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cashInCounter.FocusedState.Parent = Me.cashInCounter
        resources.ApplyResources(Me.cashInCounter, "cashInCounter")
        Me.cashInCounter.ForeColor = System.Drawing.Color.Black
        Me.cashInCounter.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cashInCounter.HoverState.Parent = Me.cashInCounter
        Me.cashInCounter.Name = "cashInCounter"
        Me.cashInCounter.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.cashInCounter.PlaceholderText = ""
        Me.cashInCounter.ReadOnly = True
        Me.cashInCounter.SelectedText = ""
        Me.cashInCounter.ShadowDecoration.Parent = Me.cashInCounter
        '
        'GunaLabel8
        '
        resources.ApplyResources(Me.GunaLabel8, "GunaLabel8")
        Me.GunaLabel8.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel8.Name = "GunaLabel8"
        '
        'GunaLabel3
        '
        resources.ApplyResources(Me.GunaLabel3, "GunaLabel3")
        Me.GunaLabel3.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel3.Name = "GunaLabel3"
        '
        'GunaLabel7
        '
        resources.ApplyResources(Me.GunaLabel7, "GunaLabel7")
        Me.GunaLabel7.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel7.Name = "GunaLabel7"
        '
        'GunaLabel6
        '
        resources.ApplyResources(Me.GunaLabel6, "GunaLabel6")
        Me.GunaLabel6.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel6.Name = "GunaLabel6"
        '
        'GunaLabel5
        '
        resources.ApplyResources(Me.GunaLabel5, "GunaLabel5")
        Me.GunaLabel5.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel5.Name = "GunaLabel5"
        '
        'GunaLabel4
        '
        resources.ApplyResources(Me.GunaLabel4, "GunaLabel4")
        Me.GunaLabel4.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel4.Name = "GunaLabel4"
        '
        'GunaLabel2
        '
        resources.ApplyResources(Me.GunaLabel2, "GunaLabel2")
        Me.GunaLabel2.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel2.Name = "GunaLabel2"
        '
        'GunaLabel1
        '
        resources.ApplyResources(Me.GunaLabel1, "GunaLabel1")
        Me.GunaLabel1.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel1.Name = "GunaLabel1"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel4)
        Me.TabPage2.Controls.Add(Me.Panel3)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.saveOpeningBalanceBtn)
        Me.Panel4.Controls.Add(Me.exit1_btn)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'saveOpeningBalanceBtn
        '
        resources.ApplyResources(Me.saveOpeningBalanceBtn, "saveOpeningBalanceBtn")
        Me.saveOpeningBalanceBtn.AnimationHoverSpeed = 0.07!
        Me.saveOpeningBalanceBtn.AnimationSpeed = 0.03!
        Me.saveOpeningBalanceBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.saveOpeningBalanceBtn.BorderColor = System.Drawing.Color.Black
        Me.saveOpeningBalanceBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.saveOpeningBalanceBtn.FocusedColor = System.Drawing.Color.Empty
        Me.saveOpeningBalanceBtn.ForeColor = System.Drawing.Color.White
        Me.saveOpeningBalanceBtn.Image = Nothing
        Me.saveOpeningBalanceBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.saveOpeningBalanceBtn.Name = "saveOpeningBalanceBtn"
        Me.saveOpeningBalanceBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.saveOpeningBalanceBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.saveOpeningBalanceBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.saveOpeningBalanceBtn.OnHoverImage = Nothing
        Me.saveOpeningBalanceBtn.OnPressedColor = System.Drawing.Color.Black
        Me.saveOpeningBalanceBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'exit1_btn
        '
        resources.ApplyResources(Me.exit1_btn, "exit1_btn")
        Me.exit1_btn.AnimationHoverSpeed = 0.07!
        Me.exit1_btn.AnimationSpeed = 0.03!
        Me.exit1_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exit1_btn.BorderColor = System.Drawing.Color.Black
        Me.exit1_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.exit1_btn.FocusedColor = System.Drawing.Color.Empty
        Me.exit1_btn.ForeColor = System.Drawing.Color.White
        Me.exit1_btn.Image = Nothing
        Me.exit1_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.exit1_btn.Name = "exit1_btn"
        Me.exit1_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exit1_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.exit1_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.exit1_btn.OnHoverImage = Nothing
        Me.exit1_btn.OnPressedColor = System.Drawing.Color.Black
        Me.exit1_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.openingDatepicker)
        Me.Panel3.Controls.Add(Me.GunaLabel11)
        Me.Panel3.Controls.Add(Me.openingAmount)
        Me.Panel3.Controls.Add(Me.GunaLabel20)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'openingDatepicker
        '
        resources.ApplyResources(Me.openingDatepicker, "openingDatepicker")
        Me.openingDatepicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.openingDatepicker.Name = "openingDatepicker"
        '
        'GunaLabel11
        '
        resources.ApplyResources(Me.GunaLabel11, "GunaLabel11")
        Me.GunaLabel11.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel11.Name = "GunaLabel11"
        '
        'openingAmount
        '
        Me.openingAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.openingAmount, "openingAmount")
        Me.openingAmount.Name = "openingAmount"
        '
        'GunaLabel20
        '
        resources.ApplyResources(Me.GunaLabel20, "GunaLabel20")
        Me.GunaLabel20.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel20.Name = "GunaLabel20"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Controls.Add(Me.Label3)
        Me.TabPage3.Controls.Add(Me.todate)
        Me.TabPage3.Controls.Add(Me.fromdate)
        Me.TabPage3.Controls.Add(Me.printall)
        Me.TabPage3.Controls.Add(Me.displaybtn)
        Me.TabPage3.Controls.Add(Me.Panel5)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'todate
        '
        Me.todate.Checked = False
        Me.todate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.todate, "todate")
        Me.todate.Name = "todate"
        Me.todate.ShowCheckBox = True
        '
        'fromdate
        '
        Me.fromdate.Checked = False
        Me.fromdate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.fromdate, "fromdate")
        Me.fromdate.Name = "fromdate"
        Me.fromdate.ShowCheckBox = True
        '
        'printall
        '
        resources.ApplyResources(Me.printall, "printall")
        Me.printall.AnimationHoverSpeed = 0.07!
        Me.printall.AnimationSpeed = 0.03!
        Me.printall.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.printall.BorderColor = System.Drawing.Color.Black
        Me.printall.DialogResult = System.Windows.Forms.DialogResult.None
        Me.printall.FocusedColor = System.Drawing.Color.Empty
        Me.printall.ForeColor = System.Drawing.Color.White
        Me.printall.Image = Nothing
        Me.printall.ImageSize = New System.Drawing.Size(20, 20)
        Me.printall.Name = "printall"
        Me.printall.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.printall.OnHoverBorderColor = System.Drawing.Color.Black
        Me.printall.OnHoverForeColor = System.Drawing.Color.White
        Me.printall.OnHoverImage = Nothing
        Me.printall.OnPressedColor = System.Drawing.Color.Black
        Me.printall.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'displaybtn
        '
        resources.ApplyResources(Me.displaybtn, "displaybtn")
        Me.displaybtn.AnimationHoverSpeed = 0.07!
        Me.displaybtn.AnimationSpeed = 0.03!
        Me.displaybtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.displaybtn.BorderColor = System.Drawing.Color.Black
        Me.displaybtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.displaybtn.FocusedColor = System.Drawing.Color.Empty
        Me.displaybtn.ForeColor = System.Drawing.Color.White
        Me.displaybtn.Image = Nothing
        Me.displaybtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.displaybtn.Name = "displaybtn"
        Me.displaybtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.displaybtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.displaybtn.OnHoverForeColor = System.Drawing.Color.White
        Me.displaybtn.OnHoverImage = Nothing
        Me.displaybtn.OnPressedColor = System.Drawing.Color.Black
        Me.displaybtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel5
        '
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Controls.Add(Me.recordGrid)
        Me.Panel5.Name = "Panel5"
        '
        'recordGrid
        '
        Me.recordGrid.AllowUserToAddRows = False
        Me.recordGrid.AllowUserToDeleteRows = False
        Me.recordGrid.AllowUserToResizeColumns = False
        Me.recordGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        Me.recordGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.recordGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.recordGrid.BackgroundColor = System.Drawing.Color.White
        Me.recordGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.recordGrid.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.recordGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.recordGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.recordGrid, "recordGrid")
        Me.recordGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.recordGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.id, Me.company, Me.branch, Me.openingDate, Me.openingbalance, Me.closingBalance, Me.totalCashSales, Me.totalBankSales, Me.totalonlinesales, Me.totalCreditSales, Me.totalSales, Me.totalcashSalesReturn, Me.Total, Me.Defference, Me.editbtn, Me.Printbtn})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.recordGrid.DefaultCellStyle = DataGridViewCellStyle6
        Me.recordGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.recordGrid.EnableHeadersVisualStyles = False
        Me.recordGrid.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.recordGrid.MultiSelect = False
        Me.recordGrid.Name = "recordGrid"
        Me.recordGrid.RowHeadersVisible = False
        Me.recordGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.recordGrid.RowTemplate.Height = 30
        Me.recordGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.recordGrid.Theme = Guna.UI.WinForms.GunaDataGridViewPresetThemes.Guna
        Me.recordGrid.ThemeStyle.AlternatingRowsStyle.BackColor = System.Drawing.Color.White
        Me.recordGrid.ThemeStyle.AlternatingRowsStyle.Font = Nothing
        Me.recordGrid.ThemeStyle.AlternatingRowsStyle.ForeColor = System.Drawing.Color.Empty
        Me.recordGrid.ThemeStyle.AlternatingRowsStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.recordGrid.ThemeStyle.AlternatingRowsStyle.SelectionForeColor = System.Drawing.Color.Empty
        Me.recordGrid.ThemeStyle.BackColor = System.Drawing.Color.White
        Me.recordGrid.ThemeStyle.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.recordGrid.ThemeStyle.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.recordGrid.ThemeStyle.HeaderStyle.BorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.recordGrid.ThemeStyle.HeaderStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.recordGrid.ThemeStyle.HeaderStyle.ForeColor = System.Drawing.Color.White
        Me.recordGrid.ThemeStyle.HeaderStyle.HeaightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.recordGrid.ThemeStyle.HeaderStyle.Height = 40
        Me.recordGrid.ThemeStyle.ReadOnly = False
        Me.recordGrid.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.recordGrid.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.recordGrid.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.recordGrid.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.Black
        Me.recordGrid.ThemeStyle.RowsStyle.Height = 30
        Me.recordGrid.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.recordGrid.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.DataGridViewImageColumn1, "DataGridViewImageColumn1")
        Me.DataGridViewImageColumn1.Image = My.Resources.Resources.edit3
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'DataGridViewImageColumn2
        '
        Me.DataGridViewImageColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.DataGridViewImageColumn2, "DataGridViewImageColumn2")
        Me.DataGridViewImageColumn2.Image = My.Resources.Resources.printing_17869517
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'id
        '
        resources.ApplyResources(Me.id, "id")
        Me.id.Name = "id"
        '
        'company
        '
        resources.ApplyResources(Me.company, "company")
        Me.company.Name = "company"
        '
        'branch
        '
        resources.ApplyResources(Me.branch, "branch")
        Me.branch.Name = "branch"
        '
        'openingDate
        '
        resources.ApplyResources(Me.openingDate, "openingDate")
        Me.openingDate.Name = "openingDate"
        '
        'openingbalance
        '
        resources.ApplyResources(Me.openingbalance, "openingbalance")
        Me.openingbalance.Name = "openingbalance"
        '
        'closingBalance
        '
        resources.ApplyResources(Me.closingBalance, "closingBalance")
        Me.closingBalance.Name = "closingBalance"
        '
        'totalCashSales
        '
        resources.ApplyResources(Me.totalCashSales, "totalCashSales")
        Me.totalCashSales.Name = "totalCashSales"
        '
        'totalBankSales
        '
        resources.ApplyResources(Me.totalBankSales, "totalBankSales")
        Me.totalBankSales.Name = "totalBankSales"
        '
        'totalonlinesales
        '
        resources.ApplyResources(Me.totalonlinesales, "totalonlinesales")
        Me.totalonlinesales.Name = "totalonlinesales"
        '
        'totalCreditSales
        '
        resources.ApplyResources(Me.totalCreditSales, "totalCreditSales")
        Me.totalCreditSales.Name = "totalCreditSales"
        '
        'totalSales
        '
        resources.ApplyResources(Me.totalSales, "totalSales")
        Me.totalSales.Name = "totalSales"
        '
        'totalcashSalesReturn
        '
        resources.ApplyResources(Me.totalcashSalesReturn, "totalcashSalesReturn")
        Me.totalcashSalesReturn.Name = "totalcashSalesReturn"
        '
        'Total
        '
        resources.ApplyResources(Me.Total, "Total")
        Me.Total.Name = "Total"
        '
        'Defference
        '
        resources.ApplyResources(Me.Defference, "Defference")
        Me.Defference.Name = "Defference"
        '
        'editbtn
        '
        Me.editbtn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.editbtn, "editbtn")
        Me.editbtn.Image = My.Resources.Resources.edit3
        Me.editbtn.Name = "editbtn"
        Me.editbtn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Printbtn
        '
        Me.Printbtn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Printbtn, "Printbtn")
        Me.Printbtn.Image = My.Resources.Resources.printing_17869517
        Me.Printbtn.Name = "Printbtn"
        Me.Printbtn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'counterOpeningBalance
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Headerlabel)
        Me.Name = "counterOpeningBalance"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        CType(Me.recordGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
