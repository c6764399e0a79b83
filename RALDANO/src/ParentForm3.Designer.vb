<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParentForm3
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ParentForm3))
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.shotcuts_toolstrip = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.CaptionPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.GunaLabel2 = New Guna.UI.WinForms.GunaLabel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.minimize_btn = New Guna.UI.WinForms.GunaButton()
        Me.parentclosebtn = New Guna.UI.WinForms.GunaButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.username_label = New Guna.UI.WinForms.GunaLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CompanyDetails_label = New Guna.UI.WinForms.GunaLabel()
        Me.SlideBarPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.saleButton = New Guna.UI.WinForms.GunaButton()
        Me.accountVoucherBtn = New Guna.UI.WinForms.GunaButton()
        Me.masterMainBtn = New Guna.UI.WinForms.GunaButton()
        Me.InventoryMainBtn = New Guna.UI.WinForms.GunaButton()
        Me.ReportsMainBtn = New Guna.UI.WinForms.GunaButton()
        Me.settings_mainBtn = New Guna.UI.WinForms.GunaButton()
        Me.zatcaMainBtn = New Guna.UI.WinForms.GunaButton()
        Me.dashboard_Btn = New Guna.UI.WinForms.GunaButton()
        Me.PayrollandHR_Btn = New Guna.UI.WinForms.GunaButton()
        Me.subBtnPanelLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.StatusStrip.SuspendLayout()
        Me.CaptionPanel.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SlideBarPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.shotcuts_toolstrip})
        resources.ApplyResources(Me.StatusStrip, "StatusStrip")
        Me.StatusStrip.Name = "StatusStrip"
        '
        'shotcuts_toolstrip
        '
        Me.shotcuts_toolstrip.Name = "shotcuts_toolstrip"
        resources.ApplyResources(Me.shotcuts_toolstrip, "shotcuts_toolstrip")
        '
        'CaptionPanel
        '
        resources.ApplyResources(Me.CaptionPanel, "CaptionPanel")
        Me.CaptionPanel.Controls.Add(Me.Panel6, 0, 0)
        Me.CaptionPanel.Controls.Add(Me.Panel5, 0, 0)
        Me.CaptionPanel.Controls.Add(Me.Panel4, 3, 0)
        Me.CaptionPanel.Controls.Add(Me.Panel3, 2, 0)
        Me.CaptionPanel.Controls.Add(Me.Panel2, 1, 0)
        Me.CaptionPanel.Name = "CaptionPanel"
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
        Me.Panel4.Controls.Add(Me.minimize_btn)
        Me.Panel4.Controls.Add(Me.parentclosebtn)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'minimize_btn
        '
        Me.minimize_btn.AnimationHoverSpeed = 0.07!
        Me.minimize_btn.AnimationSpeed = 0.03!
        Me.minimize_btn.BaseColor = System.Drawing.Color.Transparent
        Me.minimize_btn.BorderColor = System.Drawing.Color.Black
        Me.minimize_btn.DialogResult = System.Windows.Forms.DialogResult.None
        resources.ApplyResources(Me.minimize_btn, "minimize_btn")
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
        'parentclosebtn
        '
        Me.parentclosebtn.AnimationHoverSpeed = 0.07!
        Me.parentclosebtn.AnimationSpeed = 0.03!
        Me.parentclosebtn.BackColor = System.Drawing.Color.Transparent
        Me.parentclosebtn.BaseColor = System.Drawing.Color.Transparent
        Me.parentclosebtn.BorderColor = System.Drawing.Color.Black
        Me.parentclosebtn.DialogResult = System.Windows.Forms.DialogResult.None
        resources.ApplyResources(Me.parentclosebtn, "parentclosebtn")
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
        'SlideBarPanel
        '
        Me.SlideBarPanel.Controls.Add(Me.saleButton)
        Me.SlideBarPanel.Controls.Add(Me.accountVoucherBtn)
        Me.SlideBarPanel.Controls.Add(Me.masterMainBtn)
        Me.SlideBarPanel.Controls.Add(Me.InventoryMainBtn)
        Me.SlideBarPanel.Controls.Add(Me.ReportsMainBtn)
        Me.SlideBarPanel.Controls.Add(Me.PayrollandHR_Btn)
        Me.SlideBarPanel.Controls.Add(Me.zatcaMainBtn)
        Me.SlideBarPanel.Controls.Add(Me.settings_mainBtn)
        Me.SlideBarPanel.Controls.Add(Me.dashboard_Btn)
        resources.ApplyResources(Me.SlideBarPanel, "SlideBarPanel")
        Me.SlideBarPanel.Name = "SlideBarPanel"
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
        'accountVoucherBtn
        '
        Me.accountVoucherBtn.AnimationHoverSpeed = 0.07!
        Me.accountVoucherBtn.AnimationSpeed = 0.03!
        Me.accountVoucherBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.accountVoucherBtn.BorderColor = System.Drawing.Color.Black
        Me.accountVoucherBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.accountVoucherBtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.accountVoucherBtn, "accountVoucherBtn")
        Me.accountVoucherBtn.ForeColor = System.Drawing.Color.White
        Me.accountVoucherBtn.Image = Nothing
        Me.accountVoucherBtn.ImageSize = New System.Drawing.Size(40, 40)
        Me.accountVoucherBtn.Name = "accountVoucherBtn"
        Me.accountVoucherBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.accountVoucherBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.accountVoucherBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.accountVoucherBtn.OnHoverImage = Nothing
        Me.accountVoucherBtn.OnPressedColor = System.Drawing.Color.Black
        Me.accountVoucherBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'InventoryMainBtn
        '
        Me.InventoryMainBtn.AnimationHoverSpeed = 0.07!
        Me.InventoryMainBtn.AnimationSpeed = 0.03!
        Me.InventoryMainBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.InventoryMainBtn.BorderColor = System.Drawing.Color.Black
        Me.InventoryMainBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.InventoryMainBtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.InventoryMainBtn, "InventoryMainBtn")
        Me.InventoryMainBtn.ForeColor = System.Drawing.Color.White
        Me.InventoryMainBtn.Image = Nothing
        Me.InventoryMainBtn.ImageSize = New System.Drawing.Size(40, 40)
        Me.InventoryMainBtn.Name = "InventoryMainBtn"
        Me.InventoryMainBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.InventoryMainBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.InventoryMainBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.InventoryMainBtn.OnHoverImage = Nothing
        Me.InventoryMainBtn.OnPressedColor = System.Drawing.Color.Black
        Me.InventoryMainBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'dashboard_Btn
        '
        Me.dashboard_Btn.AnimationHoverSpeed = 0.07!
        Me.dashboard_Btn.AnimationSpeed = 0.03!
        Me.dashboard_Btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dashboard_Btn.BorderColor = System.Drawing.Color.Black
        Me.dashboard_Btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.dashboard_Btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.dashboard_Btn, "dashboard_Btn")
        Me.dashboard_Btn.ForeColor = System.Drawing.Color.White
        Me.dashboard_Btn.Image = My.Resources.Resources.Dashboard
        Me.dashboard_Btn.ImageSize = New System.Drawing.Size(30, 30)
        Me.dashboard_Btn.Name = "dashboard_Btn"
        Me.dashboard_Btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dashboard_Btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.dashboard_Btn.OnHoverForeColor = System.Drawing.Color.White
        Me.dashboard_Btn.OnHoverImage = Nothing
        Me.dashboard_Btn.OnPressedColor = System.Drawing.Color.Black
        Me.dashboard_Btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PayrollandHR_Btn
        '
        Me.PayrollandHR_Btn.AnimationHoverSpeed = 0.07!
        Me.PayrollandHR_Btn.AnimationSpeed = 0.03!
        Me.PayrollandHR_Btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PayrollandHR_Btn.BorderColor = System.Drawing.Color.Black
        Me.PayrollandHR_Btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.PayrollandHR_Btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.PayrollandHR_Btn, "PayrollandHR_Btn")
        Me.PayrollandHR_Btn.ForeColor = System.Drawing.Color.White
        Me.PayrollandHR_Btn.Image = Nothing
        Me.PayrollandHR_Btn.ImageSize = New System.Drawing.Size(40, 40)
        Me.PayrollandHR_Btn.Name = "PayrollandHR_Btn"
        Me.PayrollandHR_Btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PayrollandHR_Btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.PayrollandHR_Btn.OnHoverForeColor = System.Drawing.Color.White
        Me.PayrollandHR_Btn.OnHoverImage = Nothing
        Me.PayrollandHR_Btn.OnPressedColor = System.Drawing.Color.Black
        Me.PayrollandHR_Btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'subBtnPanelLayoutPanel
        '
        resources.ApplyResources(Me.subBtnPanelLayoutPanel, "subBtnPanelLayoutPanel")
        Me.subBtnPanelLayoutPanel.Name = "subBtnPanelLayoutPanel"
        '
        'ParentForm3
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.subBtnPanelLayoutPanel)
        Me.Controls.Add(Me.SlideBarPanel)
        Me.Controls.Add(Me.CaptionPanel)
        Me.Controls.Add(Me.StatusStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.IsMdiContainer = True
        Me.Name = "ParentForm3"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.CaptionPanel.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.SlideBarPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip As ToolTip
    Friend WithEvents StatusStrip As StatusStrip
    Friend WithEvents CaptionPanel As TableLayoutPanel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents GunaLabel2 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Panel4 As Panel
    Friend WithEvents minimize_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents parentclosebtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Panel3 As Panel
    Friend WithEvents username_label As Guna.UI.WinForms.GunaLabel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents CompanyDetails_label As Guna.UI.WinForms.GunaLabel
    Friend WithEvents SlideBarPanel As FlowLayoutPanel
    Friend WithEvents saleButton As Guna.UI.WinForms.GunaButton
    Friend WithEvents masterMainBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents ReportsMainBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents settings_mainBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents zatcaMainBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents accountVoucherBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents InventoryMainBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents subBtnPanelLayoutPanel As FlowLayoutPanel
    Friend WithEvents shotcuts_toolstrip As ToolStripStatusLabel
    Friend WithEvents dashboard_Btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents PayrollandHR_Btn As Guna.UI.WinForms.GunaButton

End Class
