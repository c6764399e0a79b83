<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ParentForm1_POS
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ParentForm1_POS))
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
        Me.mainBtn_panel = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.saleButton = New Guna.UI.WinForms.GunaButton()
        Me.SalesReturnBtn = New Guna.UI.WinForms.GunaButton()
        Me.purchaseBtn = New Guna.UI.WinForms.GunaButton()
        Me.purchasereturnBtn = New Guna.UI.WinForms.GunaButton()
        Me.masterMainBtn = New Guna.UI.WinForms.GunaButton()
        Me.itemMaserMainBtn = New Guna.UI.WinForms.GunaButton()
        Me.AccountsMainBtn = New Guna.UI.WinForms.GunaButton()
        Me.ReportsMainBtn = New Guna.UI.WinForms.GunaButton()
        Me.settings_mainBtn = New Guna.UI.WinForms.GunaButton()
        Me.zatcaMainBtn = New Guna.UI.WinForms.GunaButton()
        Me.PayrollandHR_btn = New Guna.UI.WinForms.GunaButton()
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
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.mainBtn_panel.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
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
        'mainBtn_panel
        '
        Me.mainBtn_panel.Controls.Add(Me.FlowLayoutPanel4)
        resources.ApplyResources(Me.mainBtn_panel, "mainBtn_panel")
        Me.mainBtn_panel.Name = "mainBtn_panel"
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.Controls.Add(Me.saleButton)
        Me.FlowLayoutPanel4.Controls.Add(Me.SalesReturnBtn)
        Me.FlowLayoutPanel4.Controls.Add(Me.purchaseBtn)
        Me.FlowLayoutPanel4.Controls.Add(Me.purchasereturnBtn)
        Me.FlowLayoutPanel4.Controls.Add(Me.masterMainBtn)
        Me.FlowLayoutPanel4.Controls.Add(Me.itemMaserMainBtn)
        Me.FlowLayoutPanel4.Controls.Add(Me.AccountsMainBtn)
        Me.FlowLayoutPanel4.Controls.Add(Me.ReportsMainBtn)
        Me.FlowLayoutPanel4.Controls.Add(Me.PayrollandHR_btn)
        Me.FlowLayoutPanel4.Controls.Add(Me.zatcaMainBtn)
        Me.FlowLayoutPanel4.Controls.Add(Me.settings_mainBtn)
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
        Me.saleButton.Image = Nothing
        Me.saleButton.ImageSize = New System.Drawing.Size(40, 40)
        Me.saleButton.Name = "saleButton"
        Me.saleButton.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.saleButton.OnHoverBorderColor = System.Drawing.Color.Black
        Me.saleButton.OnHoverForeColor = System.Drawing.Color.White
        Me.saleButton.OnHoverImage = Nothing
        Me.saleButton.OnPressedColor = System.Drawing.Color.Black
        Me.saleButton.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SalesReturnBtn
        '
        Me.SalesReturnBtn.AnimationHoverSpeed = 0.07!
        Me.SalesReturnBtn.AnimationSpeed = 0.03!
        Me.SalesReturnBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SalesReturnBtn.BorderColor = System.Drawing.Color.Black
        Me.SalesReturnBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.SalesReturnBtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.SalesReturnBtn, "SalesReturnBtn")
        Me.SalesReturnBtn.ForeColor = System.Drawing.Color.White
        Me.SalesReturnBtn.Image = Nothing
        Me.SalesReturnBtn.ImageSize = New System.Drawing.Size(30, 30)
        Me.SalesReturnBtn.Name = "SalesReturnBtn"
        Me.SalesReturnBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SalesReturnBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.SalesReturnBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.SalesReturnBtn.OnHoverImage = Nothing
        Me.SalesReturnBtn.OnPressedColor = System.Drawing.Color.Black
        Me.SalesReturnBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'purchaseBtn
        '
        Me.purchaseBtn.AnimationHoverSpeed = 0.07!
        Me.purchaseBtn.AnimationSpeed = 0.03!
        Me.purchaseBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.purchaseBtn.BorderColor = System.Drawing.Color.Black
        Me.purchaseBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.purchaseBtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.purchaseBtn, "purchaseBtn")
        Me.purchaseBtn.ForeColor = System.Drawing.Color.White
        Me.purchaseBtn.Image = Nothing
        Me.purchaseBtn.ImageSize = New System.Drawing.Size(30, 30)
        Me.purchaseBtn.Name = "purchaseBtn"
        Me.purchaseBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.purchaseBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.purchaseBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.purchaseBtn.OnHoverImage = Nothing
        Me.purchaseBtn.OnPressedColor = System.Drawing.Color.Black
        Me.purchaseBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'purchasereturnBtn
        '
        Me.purchasereturnBtn.AnimationHoverSpeed = 0.07!
        Me.purchasereturnBtn.AnimationSpeed = 0.03!
        Me.purchasereturnBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.purchasereturnBtn.BorderColor = System.Drawing.Color.Black
        Me.purchasereturnBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.purchasereturnBtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.purchasereturnBtn, "purchasereturnBtn")
        Me.purchasereturnBtn.ForeColor = System.Drawing.Color.White
        Me.purchasereturnBtn.Image = Nothing
        Me.purchasereturnBtn.ImageSize = New System.Drawing.Size(40, 40)
        Me.purchasereturnBtn.Name = "purchasereturnBtn"
        Me.purchasereturnBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.purchasereturnBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.purchasereturnBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.purchasereturnBtn.OnHoverImage = Nothing
        Me.purchasereturnBtn.OnPressedColor = System.Drawing.Color.Black
        Me.purchasereturnBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'masterMainBtn
        '
        Me.masterMainBtn.AnimationHoverSpeed = 0.07!
        Me.masterMainBtn.AnimationSpeed = 0.03!
        Me.masterMainBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.masterMainBtn.BorderColor = System.Drawing.Color.Black
        Me.masterMainBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.masterMainBtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.masterMainBtn, "masterMainBtn")
        Me.masterMainBtn.ForeColor = System.Drawing.Color.White
        Me.masterMainBtn.Image = Nothing
        Me.masterMainBtn.ImageSize = New System.Drawing.Size(40, 40)
        Me.masterMainBtn.Name = "masterMainBtn"
        Me.masterMainBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.masterMainBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.masterMainBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.masterMainBtn.OnHoverImage = Nothing
        Me.masterMainBtn.OnPressedColor = System.Drawing.Color.Black
        Me.masterMainBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'itemMaserMainBtn
        '
        Me.itemMaserMainBtn.AnimationHoverSpeed = 0.07!
        Me.itemMaserMainBtn.AnimationSpeed = 0.03!
        Me.itemMaserMainBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.itemMaserMainBtn.BorderColor = System.Drawing.Color.Black
        Me.itemMaserMainBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.itemMaserMainBtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.itemMaserMainBtn, "itemMaserMainBtn")
        Me.itemMaserMainBtn.ForeColor = System.Drawing.Color.White
        Me.itemMaserMainBtn.Image = Nothing
        Me.itemMaserMainBtn.ImageSize = New System.Drawing.Size(40, 40)
        Me.itemMaserMainBtn.Name = "itemMaserMainBtn"
        Me.itemMaserMainBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.itemMaserMainBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.itemMaserMainBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.itemMaserMainBtn.OnHoverImage = Nothing
        Me.itemMaserMainBtn.OnPressedColor = System.Drawing.Color.Black
        Me.itemMaserMainBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AccountsMainBtn
        '
        Me.AccountsMainBtn.AnimationHoverSpeed = 0.07!
        Me.AccountsMainBtn.AnimationSpeed = 0.03!
        Me.AccountsMainBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AccountsMainBtn.BorderColor = System.Drawing.Color.Black
        Me.AccountsMainBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.AccountsMainBtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.AccountsMainBtn, "AccountsMainBtn")
        Me.AccountsMainBtn.ForeColor = System.Drawing.Color.White
        Me.AccountsMainBtn.Image = Nothing
        Me.AccountsMainBtn.ImageSize = New System.Drawing.Size(40, 40)
        Me.AccountsMainBtn.Name = "AccountsMainBtn"
        Me.AccountsMainBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AccountsMainBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.AccountsMainBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.AccountsMainBtn.OnHoverImage = Nothing
        Me.AccountsMainBtn.OnPressedColor = System.Drawing.Color.Black
        Me.AccountsMainBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ReportsMainBtn
        '
        Me.ReportsMainBtn.AnimationHoverSpeed = 0.07!
        Me.ReportsMainBtn.AnimationSpeed = 0.03!
        Me.ReportsMainBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ReportsMainBtn.BorderColor = System.Drawing.Color.Black
        Me.ReportsMainBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.ReportsMainBtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.ReportsMainBtn, "ReportsMainBtn")
        Me.ReportsMainBtn.ForeColor = System.Drawing.Color.White
        Me.ReportsMainBtn.Image = Nothing
        Me.ReportsMainBtn.ImageSize = New System.Drawing.Size(40, 40)
        Me.ReportsMainBtn.Name = "ReportsMainBtn"
        Me.ReportsMainBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ReportsMainBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.ReportsMainBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.ReportsMainBtn.OnHoverImage = Nothing
        Me.ReportsMainBtn.OnPressedColor = System.Drawing.Color.Black
        Me.ReportsMainBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'settings_mainBtn
        '
        Me.settings_mainBtn.AnimationHoverSpeed = 0.07!
        Me.settings_mainBtn.AnimationSpeed = 0.03!
        Me.settings_mainBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.settings_mainBtn.BorderColor = System.Drawing.Color.Black
        Me.settings_mainBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.settings_mainBtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.settings_mainBtn, "settings_mainBtn")
        Me.settings_mainBtn.ForeColor = System.Drawing.Color.White
        Me.settings_mainBtn.Image = Nothing
        Me.settings_mainBtn.ImageSize = New System.Drawing.Size(40, 40)
        Me.settings_mainBtn.Name = "settings_mainBtn"
        Me.settings_mainBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.settings_mainBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.settings_mainBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.settings_mainBtn.OnHoverImage = Nothing
        Me.settings_mainBtn.OnPressedColor = System.Drawing.Color.Black
        Me.settings_mainBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'zatcaMainBtn
        '
        Me.zatcaMainBtn.AnimationHoverSpeed = 0.07!
        Me.zatcaMainBtn.AnimationSpeed = 0.03!
        Me.zatcaMainBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.zatcaMainBtn.BorderColor = System.Drawing.Color.Black
        Me.zatcaMainBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.zatcaMainBtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.zatcaMainBtn, "zatcaMainBtn")
        Me.zatcaMainBtn.ForeColor = System.Drawing.Color.White
        Me.zatcaMainBtn.Image = Nothing
        Me.zatcaMainBtn.ImageSize = New System.Drawing.Size(40, 40)
        Me.zatcaMainBtn.Name = "zatcaMainBtn"
        Me.zatcaMainBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.zatcaMainBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.zatcaMainBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.zatcaMainBtn.OnHoverImage = Nothing
        Me.zatcaMainBtn.OnPressedColor = System.Drawing.Color.Black
        Me.zatcaMainBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PayrollandHR_btn
        '
        Me.PayrollandHR_btn.AnimationHoverSpeed = 0.07!
        Me.PayrollandHR_btn.AnimationSpeed = 0.03!
        Me.PayrollandHR_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PayrollandHR_btn.BorderColor = System.Drawing.Color.Black
        Me.PayrollandHR_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.PayrollandHR_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.PayrollandHR_btn, "PayrollandHR_btn")
        Me.PayrollandHR_btn.ForeColor = System.Drawing.Color.White
        Me.PayrollandHR_btn.Image = Nothing
        Me.PayrollandHR_btn.ImageSize = New System.Drawing.Size(40, 40)
        Me.PayrollandHR_btn.Name = "PayrollandHR_btn"
        Me.PayrollandHR_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PayrollandHR_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.PayrollandHR_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.PayrollandHR_btn.OnHoverImage = Nothing
        Me.PayrollandHR_btn.OnPressedColor = System.Drawing.Color.Black
        Me.PayrollandHR_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'ParentForm1_POS
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.mainBtn_panel)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.IsMdiContainer = True
        Me.Name = "ParentForm1_POS"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.mainBtn_panel.ResumeLayout(False)
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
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
    Friend WithEvents mainBtn_panel As Panel
    Friend WithEvents FlowLayoutPanel4 As FlowLayoutPanel
    Friend WithEvents saleButton As Guna.UI.WinForms.GunaButton
    Friend WithEvents SalesReturnBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents purchaseBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents purchasereturnBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents masterMainBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents AccountsMainBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents ReportsMainBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents itemMaserMainBtn As Guna.UI.WinForms.GunaButton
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
    Friend WithEvents settings_mainBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents zatcaMainBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents PayrollandHR_btn As Guna.UI.WinForms.GunaButton
End Class
