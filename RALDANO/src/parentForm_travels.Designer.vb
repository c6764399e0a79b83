<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class parentForm_travels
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(parentForm_travels))
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.GunaLabel2 = New Guna.UI.WinForms.GunaLabel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.parentclosebtn = New Guna.UI.WinForms.GunaButton()
        Me.minimize_btn = New Guna.UI.WinForms.GunaButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.username_label = New Guna.UI.WinForms.GunaLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CompanyDetails_label = New Guna.UI.WinForms.GunaLabel()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.color_tool_strip = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.GreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YellowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripStatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.server_name_tool_strip = New System.Windows.Forms.ToolStripStatusLabel()
        Me.vat_status_tool_strip = New System.Windows.Forms.ToolStripStatusLabel()
        Me.culture_toolstrip = New System.Windows.Forms.ToolStripStatusLabel()
        Me.shotcuts_toolstrip = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuPanel = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.saleButton = New Guna.UI.WinForms.GunaButton()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel9 = New System.Windows.Forms.FlowLayoutPanel()
        Me.paymentVoucherBtn = New Guna.UI.WinForms.GunaButton()
        Me.receiptVoucherBtn = New Guna.UI.WinForms.GunaButton()
        Me.contraVoucherBtn = New Guna.UI.WinForms.GunaButton()
        Me.journalVoucherBtn = New Guna.UI.WinForms.GunaButton()
        Me.expenseVoucherBtn = New Guna.UI.WinForms.GunaButton()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.customermasterbtn = New Guna.UI.WinForms.GunaButton()
        Me.suppliermasterbtn = New Guna.UI.WinForms.GunaButton()
        Me.bankmasterbtn = New Guna.UI.WinForms.GunaButton()
        Me.expensesmasterbtn = New Guna.UI.WinForms.GunaButton()
        Me.statemasterbtn = New Guna.UI.WinForms.GunaButton()
        Me.citymasterbtn = New Guna.UI.WinForms.GunaButton()
        Me.natureofaccountsbtn = New Guna.UI.WinForms.GunaButton()
        Me.accountgroupbtn = New Guna.UI.WinForms.GunaButton()
        Me.ledgeraccountbtn = New Guna.UI.WinForms.GunaButton()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel12 = New System.Windows.Forms.FlowLayoutPanel()
        Me.salesBtn = New Guna.UI.WinForms.GunaButton()
        Me.receipt_report_btn = New Guna.UI.WinForms.GunaButton()
        Me.payment_report_btn = New Guna.UI.WinForms.GunaButton()
        Me.expenses_report_btn = New Guna.UI.WinForms.GunaButton()
        Me.taxreportbtn = New Guna.UI.WinForms.GunaButton()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel7 = New System.Windows.Forms.FlowLayoutPanel()
        Me.usermangementbtn = New Guna.UI.WinForms.GunaButton()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel8 = New System.Windows.Forms.FlowLayoutPanel()
        Me.CompanyProfileBtn = New Guna.UI.WinForms.GunaButton()
        Me.settingsbtn = New Guna.UI.WinForms.GunaButton()
        Me.updateBtn = New Guna.UI.WinForms.GunaButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.MenuPanel.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.FlowLayoutPanel9.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.FlowLayoutPanel12.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.FlowLayoutPanel7.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.FlowLayoutPanel8.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Panel6, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel5, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel4, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.GunaLabel2)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'GunaLabel2
        '
        resources.ApplyResources(Me.GunaLabel2, "GunaLabel2")
        Me.GunaLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.GunaLabel2.Name = "GunaLabel2"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.PictureBox1)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.RALDANO_IT_Final_Font
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.parentclosebtn)
        Me.Panel4.Controls.Add(Me.minimize_btn)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'parentclosebtn
        '
        resources.ApplyResources(Me.parentclosebtn, "parentclosebtn")
        Me.parentclosebtn.AnimationHoverSpeed = 0.07!
        Me.parentclosebtn.AnimationSpeed = 0.03!
        Me.parentclosebtn.BackColor = System.Drawing.Color.Black
        Me.parentclosebtn.BaseColor = System.Drawing.Color.WhiteSmoke
        Me.parentclosebtn.BorderColor = System.Drawing.Color.Black
        Me.parentclosebtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.parentclosebtn.FocusedColor = System.Drawing.Color.Empty
        Me.parentclosebtn.ForeColor = System.Drawing.Color.Black
        Me.parentclosebtn.Image = My.Resources.Resources.icons8_delete_16
        Me.parentclosebtn.ImageAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.parentclosebtn.ImageSize = New System.Drawing.Size(15, 15)
        Me.parentclosebtn.Name = "parentclosebtn"
        Me.parentclosebtn.OnHoverBaseColor = System.Drawing.Color.Silver
        Me.parentclosebtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.parentclosebtn.OnHoverForeColor = System.Drawing.Color.White
        Me.parentclosebtn.OnHoverImage = Nothing
        Me.parentclosebtn.OnPressedColor = System.Drawing.Color.Black
        '
        'minimize_btn
        '
        resources.ApplyResources(Me.minimize_btn, "minimize_btn")
        Me.minimize_btn.AnimationHoverSpeed = 0.07!
        Me.minimize_btn.AnimationSpeed = 0.03!
        Me.minimize_btn.BaseColor = System.Drawing.Color.WhiteSmoke
        Me.minimize_btn.BorderColor = System.Drawing.Color.Black
        Me.minimize_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.minimize_btn.FocusedColor = System.Drawing.Color.Empty
        Me.minimize_btn.ForeColor = System.Drawing.Color.Black
        Me.minimize_btn.Image = My.Resources.Resources.icons8_subtract_16
        Me.minimize_btn.ImageAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.minimize_btn.ImageSize = New System.Drawing.Size(16, 16)
        Me.minimize_btn.Name = "minimize_btn"
        Me.minimize_btn.OnHoverBaseColor = System.Drawing.Color.Silver
        Me.minimize_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.minimize_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.minimize_btn.OnHoverImage = Nothing
        Me.minimize_btn.OnPressedColor = System.Drawing.Color.Black
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.username_label)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'username_label
        '
        resources.ApplyResources(Me.username_label, "username_label")
        Me.username_label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.username_label.Name = "username_label"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.CompanyDetails_label)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'CompanyDetails_label
        '
        resources.ApplyResources(Me.CompanyDetails_label, "CompanyDetails_label")
        Me.CompanyDetails_label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CompanyDetails_label.Name = "CompanyDetails_label"
        '
        'StatusStrip
        '
        Me.StatusStrip.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.StatusStrip, "StatusStrip")
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel4, Me.ToolStripStatusLabel5, Me.color_tool_strip, Me.ToolStripDropDownButton1, Me.ToolStripStatusLabel6, Me.ToolStripStatusLabel7, Me.server_name_tool_strip, Me.vat_status_tool_strip, Me.culture_toolstrip, Me.shotcuts_toolstrip})
        Me.StatusStrip.Name = "StatusStrip"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        '
        'ToolStripStatusLabel2
        '
        resources.ApplyResources(Me.ToolStripStatusLabel2, "ToolStripStatusLabel2")
        Me.ToolStripStatusLabel2.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        '
        'ToolStripStatusLabel3
        '
        resources.ApplyResources(Me.ToolStripStatusLabel3, "ToolStripStatusLabel3")
        Me.ToolStripStatusLabel3.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        '
        'ToolStripStatusLabel4
        '
        resources.ApplyResources(Me.ToolStripStatusLabel4, "ToolStripStatusLabel4")
        Me.ToolStripStatusLabel4.ForeColor = System.Drawing.Color.Black
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        '
        'ToolStripStatusLabel5
        '
        resources.ApplyResources(Me.ToolStripStatusLabel5, "ToolStripStatusLabel5")
        Me.ToolStripStatusLabel5.ForeColor = System.Drawing.Color.Black
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        '
        'color_tool_strip
        '
        resources.ApplyResources(Me.color_tool_strip, "color_tool_strip")
        Me.color_tool_strip.ForeColor = System.Drawing.Color.Black
        Me.color_tool_strip.Name = "color_tool_strip"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GreenToolStripMenuItem, Me.YellowToolStripMenuItem, Me.BlueToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.color
        resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        'GreenToolStripMenuItem
        '
        Me.GreenToolStripMenuItem.Name = "GreenToolStripMenuItem"
        resources.ApplyResources(Me.GreenToolStripMenuItem, "GreenToolStripMenuItem")
        '
        'YellowToolStripMenuItem
        '
        Me.YellowToolStripMenuItem.Name = "YellowToolStripMenuItem"
        resources.ApplyResources(Me.YellowToolStripMenuItem, "YellowToolStripMenuItem")
        '
        'BlueToolStripMenuItem
        '
        Me.BlueToolStripMenuItem.Name = "BlueToolStripMenuItem"
        resources.ApplyResources(Me.BlueToolStripMenuItem, "BlueToolStripMenuItem")
        '
        'ToolStripStatusLabel6
        '
        Me.ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        resources.ApplyResources(Me.ToolStripStatusLabel6, "ToolStripStatusLabel6")
        '
        'ToolStripStatusLabel7
        '
        Me.ToolStripStatusLabel7.Name = "ToolStripStatusLabel7"
        resources.ApplyResources(Me.ToolStripStatusLabel7, "ToolStripStatusLabel7")
        '
        'server_name_tool_strip
        '
        Me.server_name_tool_strip.Name = "server_name_tool_strip"
        resources.ApplyResources(Me.server_name_tool_strip, "server_name_tool_strip")
        '
        'vat_status_tool_strip
        '
        Me.vat_status_tool_strip.Name = "vat_status_tool_strip"
        resources.ApplyResources(Me.vat_status_tool_strip, "vat_status_tool_strip")
        '
        'culture_toolstrip
        '
        Me.culture_toolstrip.Name = "culture_toolstrip"
        resources.ApplyResources(Me.culture_toolstrip, "culture_toolstrip")
        '
        'shotcuts_toolstrip
        '
        resources.ApplyResources(Me.shotcuts_toolstrip, "shotcuts_toolstrip")
        Me.shotcuts_toolstrip.ForeColor = System.Drawing.Color.Black
        Me.shotcuts_toolstrip.Name = "shotcuts_toolstrip"
        '
        'MenuPanel
        '
        Me.MenuPanel.Controls.Add(Me.TabControl1)
        resources.ApplyResources(Me.MenuPanel, "MenuPanel")
        Me.MenuPanel.Name = "MenuPanel"
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage11)
        Me.TabControl1.Controls.Add(Me.TabPage12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.FlowLayoutPanel4)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.Controls.Add(Me.saleButton)
        resources.ApplyResources(Me.FlowLayoutPanel4, "FlowLayoutPanel4")
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        '
        'saleButton
        '
        Me.saleButton.AnimationHoverSpeed = 0.07!
        Me.saleButton.AnimationSpeed = 0.03!
        Me.saleButton.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.saleButton.BorderColor = System.Drawing.Color.Black
        Me.saleButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.saleButton.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.saleButton, "saleButton")
        Me.saleButton.ForeColor = System.Drawing.Color.White
        Me.saleButton.Image = My.Resources.Resources.icons8_travel_agency_64
        Me.saleButton.ImageSize = New System.Drawing.Size(30, 30)
        Me.saleButton.Name = "saleButton"
        Me.saleButton.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.saleButton.OnHoverBorderColor = System.Drawing.Color.Black
        Me.saleButton.OnHoverForeColor = System.Drawing.Color.White
        Me.saleButton.OnHoverImage = Nothing
        Me.saleButton.OnPressedColor = System.Drawing.Color.Black
        Me.saleButton.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.FlowLayoutPanel9)
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel9
        '
        Me.FlowLayoutPanel9.Controls.Add(Me.paymentVoucherBtn)
        Me.FlowLayoutPanel9.Controls.Add(Me.receiptVoucherBtn)
        Me.FlowLayoutPanel9.Controls.Add(Me.contraVoucherBtn)
        Me.FlowLayoutPanel9.Controls.Add(Me.journalVoucherBtn)
        Me.FlowLayoutPanel9.Controls.Add(Me.expenseVoucherBtn)
        resources.ApplyResources(Me.FlowLayoutPanel9, "FlowLayoutPanel9")
        Me.FlowLayoutPanel9.Name = "FlowLayoutPanel9"
        '
        'paymentVoucherBtn
        '
        Me.paymentVoucherBtn.AnimationHoverSpeed = 0.07!
        Me.paymentVoucherBtn.AnimationSpeed = 0.03!
        Me.paymentVoucherBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.paymentVoucherBtn.BorderColor = System.Drawing.Color.Black
        Me.paymentVoucherBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.paymentVoucherBtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.paymentVoucherBtn, "paymentVoucherBtn")
        Me.paymentVoucherBtn.ForeColor = System.Drawing.Color.White
        Me.paymentVoucherBtn.Image = My.Resources.Resources.send_money_3344953
        Me.paymentVoucherBtn.ImageSize = New System.Drawing.Size(30, 30)
        Me.paymentVoucherBtn.Name = "paymentVoucherBtn"
        Me.paymentVoucherBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.paymentVoucherBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.paymentVoucherBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.paymentVoucherBtn.OnHoverImage = Nothing
        Me.paymentVoucherBtn.OnPressedColor = System.Drawing.Color.Black
        Me.paymentVoucherBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'receiptVoucherBtn
        '
        Me.receiptVoucherBtn.AnimationHoverSpeed = 0.07!
        Me.receiptVoucherBtn.AnimationSpeed = 0.03!
        Me.receiptVoucherBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.receiptVoucherBtn.BorderColor = System.Drawing.Color.Black
        Me.receiptVoucherBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.receiptVoucherBtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.receiptVoucherBtn, "receiptVoucherBtn")
        Me.receiptVoucherBtn.ForeColor = System.Drawing.Color.White
        Me.receiptVoucherBtn.Image = My.Resources.Resources.money_18199777
        Me.receiptVoucherBtn.ImageSize = New System.Drawing.Size(30, 30)
        Me.receiptVoucherBtn.Name = "receiptVoucherBtn"
        Me.receiptVoucherBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.receiptVoucherBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.receiptVoucherBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.receiptVoucherBtn.OnHoverImage = Nothing
        Me.receiptVoucherBtn.OnPressedColor = System.Drawing.Color.Black
        Me.receiptVoucherBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'contraVoucherBtn
        '
        Me.contraVoucherBtn.AnimationHoverSpeed = 0.07!
        Me.contraVoucherBtn.AnimationSpeed = 0.03!
        Me.contraVoucherBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.contraVoucherBtn.BorderColor = System.Drawing.Color.Black
        Me.contraVoucherBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.contraVoucherBtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.contraVoucherBtn, "contraVoucherBtn")
        Me.contraVoucherBtn.ForeColor = System.Drawing.Color.White
        Me.contraVoucherBtn.Image = My.Resources.Resources.coupon_1306479
        Me.contraVoucherBtn.ImageSize = New System.Drawing.Size(30, 30)
        Me.contraVoucherBtn.Name = "contraVoucherBtn"
        Me.contraVoucherBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.contraVoucherBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.contraVoucherBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.contraVoucherBtn.OnHoverImage = Nothing
        Me.contraVoucherBtn.OnPressedColor = System.Drawing.Color.Black
        Me.contraVoucherBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'journalVoucherBtn
        '
        Me.journalVoucherBtn.AnimationHoverSpeed = 0.07!
        Me.journalVoucherBtn.AnimationSpeed = 0.03!
        Me.journalVoucherBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.journalVoucherBtn.BorderColor = System.Drawing.Color.Black
        Me.journalVoucherBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.journalVoucherBtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.journalVoucherBtn, "journalVoucherBtn")
        Me.journalVoucherBtn.ForeColor = System.Drawing.Color.White
        Me.journalVoucherBtn.Image = My.Resources.Resources.paper_bag
        Me.journalVoucherBtn.ImageSize = New System.Drawing.Size(30, 30)
        Me.journalVoucherBtn.Name = "journalVoucherBtn"
        Me.journalVoucherBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.journalVoucherBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.journalVoucherBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.journalVoucherBtn.OnHoverImage = Nothing
        Me.journalVoucherBtn.OnPressedColor = System.Drawing.Color.Black
        Me.journalVoucherBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'expenseVoucherBtn
        '
        Me.expenseVoucherBtn.AnimationHoverSpeed = 0.07!
        Me.expenseVoucherBtn.AnimationSpeed = 0.03!
        Me.expenseVoucherBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.expenseVoucherBtn.BorderColor = System.Drawing.Color.Black
        Me.expenseVoucherBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.expenseVoucherBtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.expenseVoucherBtn, "expenseVoucherBtn")
        Me.expenseVoucherBtn.ForeColor = System.Drawing.Color.White
        Me.expenseVoucherBtn.Image = My.Resources.Resources.calculation_12692339
        Me.expenseVoucherBtn.ImageSize = New System.Drawing.Size(30, 30)
        Me.expenseVoucherBtn.Name = "expenseVoucherBtn"
        Me.expenseVoucherBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.expenseVoucherBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.expenseVoucherBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.expenseVoucherBtn.OnHoverImage = Nothing
        Me.expenseVoucherBtn.OnPressedColor = System.Drawing.Color.Black
        Me.expenseVoucherBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.FlowLayoutPanel2)
        resources.ApplyResources(Me.TabPage5, "TabPage5")
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.customermasterbtn)
        Me.FlowLayoutPanel2.Controls.Add(Me.suppliermasterbtn)
        Me.FlowLayoutPanel2.Controls.Add(Me.bankmasterbtn)
        Me.FlowLayoutPanel2.Controls.Add(Me.expensesmasterbtn)
        Me.FlowLayoutPanel2.Controls.Add(Me.statemasterbtn)
        Me.FlowLayoutPanel2.Controls.Add(Me.citymasterbtn)
        Me.FlowLayoutPanel2.Controls.Add(Me.natureofaccountsbtn)
        Me.FlowLayoutPanel2.Controls.Add(Me.accountgroupbtn)
        Me.FlowLayoutPanel2.Controls.Add(Me.ledgeraccountbtn)
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'customermasterbtn
        '
        Me.customermasterbtn.AnimationHoverSpeed = 0.07!
        Me.customermasterbtn.AnimationSpeed = 0.03!
        Me.customermasterbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.customermasterbtn.BorderColor = System.Drawing.Color.Black
        Me.customermasterbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.customermasterbtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.customermasterbtn, "customermasterbtn")
        Me.customermasterbtn.ForeColor = System.Drawing.Color.White
        Me.customermasterbtn.Image = My.Resources.Resources.add_friend_10948130
        Me.customermasterbtn.ImageSize = New System.Drawing.Size(30, 30)
        Me.customermasterbtn.Name = "customermasterbtn"
        Me.customermasterbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.customermasterbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.customermasterbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.customermasterbtn.OnHoverImage = Nothing
        Me.customermasterbtn.OnPressedColor = System.Drawing.Color.Black
        Me.customermasterbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'suppliermasterbtn
        '
        Me.suppliermasterbtn.AnimationHoverSpeed = 0.07!
        Me.suppliermasterbtn.AnimationSpeed = 0.03!
        Me.suppliermasterbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.suppliermasterbtn.BorderColor = System.Drawing.Color.Black
        Me.suppliermasterbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.suppliermasterbtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.suppliermasterbtn, "suppliermasterbtn")
        Me.suppliermasterbtn.ForeColor = System.Drawing.Color.White
        Me.suppliermasterbtn.Image = My.Resources.Resources.supplier_12112148
        Me.suppliermasterbtn.ImageSize = New System.Drawing.Size(30, 30)
        Me.suppliermasterbtn.Name = "suppliermasterbtn"
        Me.suppliermasterbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.suppliermasterbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.suppliermasterbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.suppliermasterbtn.OnHoverImage = Nothing
        Me.suppliermasterbtn.OnPressedColor = System.Drawing.Color.Black
        Me.suppliermasterbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'bankmasterbtn
        '
        Me.bankmasterbtn.AnimationHoverSpeed = 0.07!
        Me.bankmasterbtn.AnimationSpeed = 0.03!
        Me.bankmasterbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bankmasterbtn.BorderColor = System.Drawing.Color.Black
        Me.bankmasterbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.bankmasterbtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.bankmasterbtn, "bankmasterbtn")
        Me.bankmasterbtn.ForeColor = System.Drawing.Color.White
        Me.bankmasterbtn.Image = My.Resources.Resources.account
        Me.bankmasterbtn.ImageSize = New System.Drawing.Size(30, 30)
        Me.bankmasterbtn.Name = "bankmasterbtn"
        Me.bankmasterbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bankmasterbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.bankmasterbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.bankmasterbtn.OnHoverImage = Nothing
        Me.bankmasterbtn.OnPressedColor = System.Drawing.Color.Black
        Me.bankmasterbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'expensesmasterbtn
        '
        Me.expensesmasterbtn.AnimationHoverSpeed = 0.07!
        Me.expensesmasterbtn.AnimationSpeed = 0.03!
        Me.expensesmasterbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.expensesmasterbtn.BorderColor = System.Drawing.Color.Black
        Me.expensesmasterbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.expensesmasterbtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.expensesmasterbtn, "expensesmasterbtn")
        Me.expensesmasterbtn.ForeColor = System.Drawing.Color.White
        Me.expensesmasterbtn.Image = Nothing
        Me.expensesmasterbtn.ImageSize = New System.Drawing.Size(40, 40)
        Me.expensesmasterbtn.Name = "expensesmasterbtn"
        Me.expensesmasterbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.expensesmasterbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.expensesmasterbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.expensesmasterbtn.OnHoverImage = Nothing
        Me.expensesmasterbtn.OnPressedColor = System.Drawing.Color.Black
        Me.expensesmasterbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'statemasterbtn
        '
        Me.statemasterbtn.AnimationHoverSpeed = 0.07!
        Me.statemasterbtn.AnimationSpeed = 0.03!
        Me.statemasterbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.statemasterbtn.BorderColor = System.Drawing.Color.Black
        Me.statemasterbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.statemasterbtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.statemasterbtn, "statemasterbtn")
        Me.statemasterbtn.ForeColor = System.Drawing.Color.White
        Me.statemasterbtn.Image = Nothing
        Me.statemasterbtn.ImageSize = New System.Drawing.Size(40, 40)
        Me.statemasterbtn.Name = "statemasterbtn"
        Me.statemasterbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.statemasterbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.statemasterbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.statemasterbtn.OnHoverImage = Nothing
        Me.statemasterbtn.OnPressedColor = System.Drawing.Color.Black
        Me.statemasterbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'citymasterbtn
        '
        Me.citymasterbtn.AnimationHoverSpeed = 0.07!
        Me.citymasterbtn.AnimationSpeed = 0.03!
        Me.citymasterbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.citymasterbtn.BorderColor = System.Drawing.Color.Black
        Me.citymasterbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.citymasterbtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.citymasterbtn, "citymasterbtn")
        Me.citymasterbtn.ForeColor = System.Drawing.Color.White
        Me.citymasterbtn.Image = Nothing
        Me.citymasterbtn.ImageSize = New System.Drawing.Size(40, 40)
        Me.citymasterbtn.Name = "citymasterbtn"
        Me.citymasterbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.citymasterbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.citymasterbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.citymasterbtn.OnHoverImage = Nothing
        Me.citymasterbtn.OnPressedColor = System.Drawing.Color.Black
        Me.citymasterbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'natureofaccountsbtn
        '
        Me.natureofaccountsbtn.AnimationHoverSpeed = 0.07!
        Me.natureofaccountsbtn.AnimationSpeed = 0.03!
        Me.natureofaccountsbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.natureofaccountsbtn.BorderColor = System.Drawing.Color.Black
        Me.natureofaccountsbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.natureofaccountsbtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.natureofaccountsbtn, "natureofaccountsbtn")
        Me.natureofaccountsbtn.ForeColor = System.Drawing.Color.White
        Me.natureofaccountsbtn.Image = Nothing
        Me.natureofaccountsbtn.ImageSize = New System.Drawing.Size(40, 40)
        Me.natureofaccountsbtn.Name = "natureofaccountsbtn"
        Me.natureofaccountsbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.natureofaccountsbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.natureofaccountsbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.natureofaccountsbtn.OnHoverImage = Nothing
        Me.natureofaccountsbtn.OnPressedColor = System.Drawing.Color.Black
        Me.natureofaccountsbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'accountgroupbtn
        '
        Me.accountgroupbtn.AnimationHoverSpeed = 0.07!
        Me.accountgroupbtn.AnimationSpeed = 0.03!
        Me.accountgroupbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.accountgroupbtn.BorderColor = System.Drawing.Color.Black
        Me.accountgroupbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.accountgroupbtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.accountgroupbtn, "accountgroupbtn")
        Me.accountgroupbtn.ForeColor = System.Drawing.Color.White
        Me.accountgroupbtn.Image = Nothing
        Me.accountgroupbtn.ImageSize = New System.Drawing.Size(40, 40)
        Me.accountgroupbtn.Name = "accountgroupbtn"
        Me.accountgroupbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.accountgroupbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.accountgroupbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.accountgroupbtn.OnHoverImage = Nothing
        Me.accountgroupbtn.OnPressedColor = System.Drawing.Color.Black
        Me.accountgroupbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ledgeraccountbtn
        '
        Me.ledgeraccountbtn.AnimationHoverSpeed = 0.07!
        Me.ledgeraccountbtn.AnimationSpeed = 0.03!
        Me.ledgeraccountbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ledgeraccountbtn.BorderColor = System.Drawing.Color.Black
        Me.ledgeraccountbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.ledgeraccountbtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ledgeraccountbtn, "ledgeraccountbtn")
        Me.ledgeraccountbtn.ForeColor = System.Drawing.Color.White
        Me.ledgeraccountbtn.Image = Nothing
        Me.ledgeraccountbtn.ImageSize = New System.Drawing.Size(40, 40)
        Me.ledgeraccountbtn.Name = "ledgeraccountbtn"
        Me.ledgeraccountbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ledgeraccountbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.ledgeraccountbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.ledgeraccountbtn.OnHoverImage = Nothing
        Me.ledgeraccountbtn.OnPressedColor = System.Drawing.Color.Black
        Me.ledgeraccountbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.FlowLayoutPanel12)
        resources.ApplyResources(Me.TabPage9, "TabPage9")
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel12
        '
        Me.FlowLayoutPanel12.Controls.Add(Me.salesBtn)
        Me.FlowLayoutPanel12.Controls.Add(Me.receipt_report_btn)
        Me.FlowLayoutPanel12.Controls.Add(Me.payment_report_btn)
        Me.FlowLayoutPanel12.Controls.Add(Me.expenses_report_btn)
        Me.FlowLayoutPanel12.Controls.Add(Me.taxreportbtn)
        resources.ApplyResources(Me.FlowLayoutPanel12, "FlowLayoutPanel12")
        Me.FlowLayoutPanel12.Name = "FlowLayoutPanel12"
        '
        'salesBtn
        '
        Me.salesBtn.AnimationHoverSpeed = 0.07!
        Me.salesBtn.AnimationSpeed = 0.03!
        Me.salesBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.salesBtn.BorderColor = System.Drawing.Color.Black
        Me.salesBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.salesBtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.salesBtn, "salesBtn")
        Me.salesBtn.ForeColor = System.Drawing.Color.White
        Me.salesBtn.Image = Nothing
        Me.salesBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.salesBtn.Name = "salesBtn"
        Me.salesBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.salesBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.salesBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.salesBtn.OnHoverImage = Nothing
        Me.salesBtn.OnPressedColor = System.Drawing.Color.Black
        Me.salesBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'receipt_report_btn
        '
        Me.receipt_report_btn.AnimationHoverSpeed = 0.07!
        Me.receipt_report_btn.AnimationSpeed = 0.03!
        Me.receipt_report_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.receipt_report_btn.BorderColor = System.Drawing.Color.Black
        Me.receipt_report_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.receipt_report_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.receipt_report_btn, "receipt_report_btn")
        Me.receipt_report_btn.ForeColor = System.Drawing.Color.White
        Me.receipt_report_btn.Image = Nothing
        Me.receipt_report_btn.ImageSize = New System.Drawing.Size(40, 40)
        Me.receipt_report_btn.Name = "receipt_report_btn"
        Me.receipt_report_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.receipt_report_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.receipt_report_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.receipt_report_btn.OnHoverImage = Nothing
        Me.receipt_report_btn.OnPressedColor = System.Drawing.Color.Black
        Me.receipt_report_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'payment_report_btn
        '
        Me.payment_report_btn.AnimationHoverSpeed = 0.07!
        Me.payment_report_btn.AnimationSpeed = 0.03!
        Me.payment_report_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.payment_report_btn.BorderColor = System.Drawing.Color.Black
        Me.payment_report_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.payment_report_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.payment_report_btn, "payment_report_btn")
        Me.payment_report_btn.ForeColor = System.Drawing.Color.White
        Me.payment_report_btn.Image = Nothing
        Me.payment_report_btn.ImageSize = New System.Drawing.Size(40, 40)
        Me.payment_report_btn.Name = "payment_report_btn"
        Me.payment_report_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.payment_report_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.payment_report_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.payment_report_btn.OnHoverImage = Nothing
        Me.payment_report_btn.OnPressedColor = System.Drawing.Color.Black
        Me.payment_report_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'expenses_report_btn
        '
        Me.expenses_report_btn.AnimationHoverSpeed = 0.07!
        Me.expenses_report_btn.AnimationSpeed = 0.03!
        Me.expenses_report_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.expenses_report_btn.BorderColor = System.Drawing.Color.Black
        Me.expenses_report_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.expenses_report_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.expenses_report_btn, "expenses_report_btn")
        Me.expenses_report_btn.ForeColor = System.Drawing.Color.White
        Me.expenses_report_btn.Image = Nothing
        Me.expenses_report_btn.ImageSize = New System.Drawing.Size(40, 40)
        Me.expenses_report_btn.Name = "expenses_report_btn"
        Me.expenses_report_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.expenses_report_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.expenses_report_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.expenses_report_btn.OnHoverImage = Nothing
        Me.expenses_report_btn.OnPressedColor = System.Drawing.Color.Black
        Me.expenses_report_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'taxreportbtn
        '
        Me.taxreportbtn.AnimationHoverSpeed = 0.07!
        Me.taxreportbtn.AnimationSpeed = 0.03!
        Me.taxreportbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.taxreportbtn.BorderColor = System.Drawing.Color.Black
        Me.taxreportbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.taxreportbtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.taxreportbtn, "taxreportbtn")
        Me.taxreportbtn.ForeColor = System.Drawing.Color.White
        Me.taxreportbtn.Image = Nothing
        Me.taxreportbtn.ImageSize = New System.Drawing.Size(40, 40)
        Me.taxreportbtn.Name = "taxreportbtn"
        Me.taxreportbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.taxreportbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.taxreportbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.taxreportbtn.OnHoverImage = Nothing
        Me.taxreportbtn.OnPressedColor = System.Drawing.Color.Black
        Me.taxreportbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.FlowLayoutPanel7)
        resources.ApplyResources(Me.TabPage11, "TabPage11")
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel7
        '
        Me.FlowLayoutPanel7.Controls.Add(Me.usermangementbtn)
        resources.ApplyResources(Me.FlowLayoutPanel7, "FlowLayoutPanel7")
        Me.FlowLayoutPanel7.Name = "FlowLayoutPanel7"
        '
        'usermangementbtn
        '
        Me.usermangementbtn.AnimationHoverSpeed = 0.07!
        Me.usermangementbtn.AnimationSpeed = 0.03!
        Me.usermangementbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.usermangementbtn.BorderColor = System.Drawing.Color.Black
        Me.usermangementbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.usermangementbtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.usermangementbtn, "usermangementbtn")
        Me.usermangementbtn.ForeColor = System.Drawing.Color.White
        Me.usermangementbtn.Image = Nothing
        Me.usermangementbtn.ImageSize = New System.Drawing.Size(40, 40)
        Me.usermangementbtn.Name = "usermangementbtn"
        Me.usermangementbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.usermangementbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.usermangementbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.usermangementbtn.OnHoverImage = Nothing
        Me.usermangementbtn.OnPressedColor = System.Drawing.Color.Black
        Me.usermangementbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.FlowLayoutPanel8)
        resources.ApplyResources(Me.TabPage12, "TabPage12")
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel8
        '
        Me.FlowLayoutPanel8.Controls.Add(Me.CompanyProfileBtn)
        Me.FlowLayoutPanel8.Controls.Add(Me.settingsbtn)
        Me.FlowLayoutPanel8.Controls.Add(Me.updateBtn)
        resources.ApplyResources(Me.FlowLayoutPanel8, "FlowLayoutPanel8")
        Me.FlowLayoutPanel8.Name = "FlowLayoutPanel8"
        '
        'CompanyProfileBtn
        '
        Me.CompanyProfileBtn.AnimationHoverSpeed = 0.07!
        Me.CompanyProfileBtn.AnimationSpeed = 0.03!
        Me.CompanyProfileBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CompanyProfileBtn.BorderColor = System.Drawing.Color.Black
        Me.CompanyProfileBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.CompanyProfileBtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.CompanyProfileBtn, "CompanyProfileBtn")
        Me.CompanyProfileBtn.ForeColor = System.Drawing.Color.White
        Me.CompanyProfileBtn.Image = Nothing
        Me.CompanyProfileBtn.ImageSize = New System.Drawing.Size(40, 40)
        Me.CompanyProfileBtn.Name = "CompanyProfileBtn"
        Me.CompanyProfileBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CompanyProfileBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.CompanyProfileBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.CompanyProfileBtn.OnHoverImage = Nothing
        Me.CompanyProfileBtn.OnPressedColor = System.Drawing.Color.Black
        Me.CompanyProfileBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'settingsbtn
        '
        Me.settingsbtn.AnimationHoverSpeed = 0.07!
        Me.settingsbtn.AnimationSpeed = 0.03!
        Me.settingsbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.settingsbtn.BorderColor = System.Drawing.Color.Black
        Me.settingsbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.settingsbtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.settingsbtn, "settingsbtn")
        Me.settingsbtn.ForeColor = System.Drawing.Color.White
        Me.settingsbtn.Image = Nothing
        Me.settingsbtn.ImageSize = New System.Drawing.Size(40, 40)
        Me.settingsbtn.Name = "settingsbtn"
        Me.settingsbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.settingsbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.settingsbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.settingsbtn.OnHoverImage = Nothing
        Me.settingsbtn.OnPressedColor = System.Drawing.Color.Black
        Me.settingsbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'updateBtn
        '
        Me.updateBtn.AnimationHoverSpeed = 0.07!
        Me.updateBtn.AnimationSpeed = 0.03!
        Me.updateBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.updateBtn.BorderColor = System.Drawing.Color.Black
        Me.updateBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.updateBtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.updateBtn, "updateBtn")
        Me.updateBtn.ForeColor = System.Drawing.Color.White
        Me.updateBtn.Image = Nothing
        Me.updateBtn.ImageSize = New System.Drawing.Size(40, 40)
        Me.updateBtn.Name = "updateBtn"
        Me.updateBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.updateBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.updateBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.updateBtn.OnHoverImage = Nothing
        Me.updateBtn.OnPressedColor = System.Drawing.Color.Black
        Me.updateBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'parentForm_travels
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.MenuPanel)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.IsMdiContainer = True
        Me.Name = "parentForm_travels"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.MenuPanel.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.FlowLayoutPanel9.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.FlowLayoutPanel12.ResumeLayout(False)
        Me.TabPage11.ResumeLayout(False)
        Me.FlowLayoutPanel7.ResumeLayout(False)
        Me.TabPage12.ResumeLayout(False)
        Me.FlowLayoutPanel8.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents GunaLabel2 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Panel4 As Panel
    Friend WithEvents parentclosebtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents minimize_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Panel3 As Panel
    Friend WithEvents username_label As Guna.UI.WinForms.GunaLabel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents CompanyDetails_label As Guna.UI.WinForms.GunaLabel
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel5 As ToolStripStatusLabel
    Friend WithEvents color_tool_strip As ToolStripStatusLabel
    Friend WithEvents ToolStripDropDownButton1 As ToolStripDropDownButton
    Friend WithEvents GreenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents YellowToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BlueToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel6 As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel7 As ToolStripStatusLabel
    Friend WithEvents server_name_tool_strip As ToolStripStatusLabel
    Friend WithEvents vat_status_tool_strip As ToolStripStatusLabel
    Friend WithEvents culture_toolstrip As ToolStripStatusLabel
    Friend WithEvents shotcuts_toolstrip As ToolStripStatusLabel
    Friend WithEvents MenuPanel As Panel
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents FlowLayoutPanel4 As FlowLayoutPanel
    Friend WithEvents saleButton As Guna.UI.WinForms.GunaButton
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents FlowLayoutPanel9 As FlowLayoutPanel
    Friend WithEvents paymentVoucherBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents receiptVoucherBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents contraVoucherBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents journalVoucherBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents expenseVoucherBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents customermasterbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents suppliermasterbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents bankmasterbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents expensesmasterbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents statemasterbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents citymasterbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents natureofaccountsbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents accountgroupbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents ledgeraccountbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents TabPage9 As TabPage
    Friend WithEvents FlowLayoutPanel12 As FlowLayoutPanel
    Friend WithEvents receipt_report_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents payment_report_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents expenses_report_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents TabPage11 As TabPage
    Friend WithEvents FlowLayoutPanel7 As FlowLayoutPanel
    Friend WithEvents usermangementbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents TabPage12 As TabPage
    Friend WithEvents FlowLayoutPanel8 As FlowLayoutPanel
    Friend WithEvents CompanyProfileBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents settingsbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents updateBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents salesBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents taxreportbtn As Guna.UI.WinForms.GunaButton
End Class
