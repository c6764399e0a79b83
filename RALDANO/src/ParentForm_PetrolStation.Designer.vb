<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParentForm_PetrolStation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ParentForm_PetrolStation))
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.GunaLinePanel3 = New Guna.UI.WinForms.GunaLinePanel()
        Me.PriceChange_addition_btn = New Guna.UI.WinForms.GunaButton()
        Me.stock_addition_btn = New Guna.UI.WinForms.GunaButton()
        Me.GunaLabel1 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLinePanel4 = New Guna.UI.WinForms.GunaLinePanel()
        Me.menu_bar_btn = New Guna.UI.WinForms.GunaButton()
        Me.username_lbl = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLinePanel5 = New Guna.UI.WinForms.GunaLinePanel()
        Me.user_image_pic_box = New Guna.UI.WinForms.GunaCirclePictureBox()
        Me.sales_invoice_addition_btn = New Guna.UI.WinForms.GunaButton()
        Me.MainPanel = New Guna.UI.WinForms.GunaPanel()
        Me.usermangement_btn = New Guna.UI.WinForms.GunaButton()
        Me.PayrollandHR_btn = New Guna.UI.WinForms.GunaButton()
        Me.financial_reports_btn = New Guna.UI.WinForms.GunaButton()
        Me.reports_main_btn = New Guna.UI.WinForms.GunaButton()
        Me.Master_menu_btn = New Guna.UI.WinForms.GunaButton()
        Me.Fuel_master_main_btn = New Guna.UI.WinForms.GunaButton()
        Me.voucherentrybtn = New Guna.UI.WinForms.GunaButton()
        Me.purchase_main_btn = New Guna.UI.WinForms.GunaButton()
        Me.sales_main_btn = New Guna.UI.WinForms.GunaButton()
        Me.dashboard_btn = New Guna.UI.WinForms.GunaButton()
        Me.Settings_main_btn = New Guna.UI.WinForms.GunaButton()
        Me.StatusStrip.SuspendLayout()
        Me.GunaLinePanel3.SuspendLayout()
        Me.GunaLinePanel4.SuspendLayout()
        Me.GunaLinePanel5.SuspendLayout()
        CType(Me.user_image_pic_box, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 674)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(1420, 22)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(39, 17)
        Me.ToolStripStatusLabel.Text = "Status"
        '
        'GunaLinePanel3
        '
        Me.GunaLinePanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.GunaLinePanel3.Controls.Add(Me.PriceChange_addition_btn)
        Me.GunaLinePanel3.Controls.Add(Me.stock_addition_btn)
        Me.GunaLinePanel3.Controls.Add(Me.GunaLabel1)
        Me.GunaLinePanel3.Controls.Add(Me.GunaLinePanel4)
        Me.GunaLinePanel3.Controls.Add(Me.GunaLinePanel5)
        Me.GunaLinePanel3.Controls.Add(Me.sales_invoice_addition_btn)
        Me.GunaLinePanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GunaLinePanel3.LineColor = System.Drawing.Color.Black
        Me.GunaLinePanel3.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.GunaLinePanel3.Location = New System.Drawing.Point(0, 0)
        Me.GunaLinePanel3.Name = "GunaLinePanel3"
        Me.GunaLinePanel3.Size = New System.Drawing.Size(1420, 68)
        Me.GunaLinePanel3.TabIndex = 155
        '
        'PriceChange_addition_btn
        '
        Me.PriceChange_addition_btn.AnimationHoverSpeed = 0.07!
        Me.PriceChange_addition_btn.AnimationSpeed = 0.03!
        Me.PriceChange_addition_btn.BackColor = System.Drawing.Color.Transparent
        Me.PriceChange_addition_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.PriceChange_addition_btn.BorderColor = System.Drawing.Color.White
        Me.PriceChange_addition_btn.BorderSize = 1
        Me.PriceChange_addition_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.PriceChange_addition_btn.FocusedColor = System.Drawing.Color.Empty
        Me.PriceChange_addition_btn.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.PriceChange_addition_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.PriceChange_addition_btn.Image = Global.RALDANO.My.Resources.Resources.product_master1
        Me.PriceChange_addition_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.PriceChange_addition_btn.Location = New System.Drawing.Point(347, 22)
        Me.PriceChange_addition_btn.Name = "PriceChange_addition_btn"
        Me.PriceChange_addition_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.PriceChange_addition_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.PriceChange_addition_btn.OnHoverForeColor = System.Drawing.Color.Black
        Me.PriceChange_addition_btn.OnHoverImage = Global.RALDANO.My.Resources.Resources.product_master2
        Me.PriceChange_addition_btn.OnPressedColor = System.Drawing.Color.Black
        Me.PriceChange_addition_btn.Radius = 16
        Me.PriceChange_addition_btn.Size = New System.Drawing.Size(135, 36)
        Me.PriceChange_addition_btn.TabIndex = 29
        Me.PriceChange_addition_btn.Text = "Price Change"
        '
        'stock_addition_btn
        '
        Me.stock_addition_btn.AnimationHoverSpeed = 0.07!
        Me.stock_addition_btn.AnimationSpeed = 0.03!
        Me.stock_addition_btn.BackColor = System.Drawing.Color.Transparent
        Me.stock_addition_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.stock_addition_btn.BorderColor = System.Drawing.Color.White
        Me.stock_addition_btn.BorderSize = 1
        Me.stock_addition_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.stock_addition_btn.FocusedColor = System.Drawing.Color.Empty
        Me.stock_addition_btn.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.stock_addition_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.stock_addition_btn.Image = Global.RALDANO.My.Resources.Resources.stock1
        Me.stock_addition_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.stock_addition_btn.Location = New System.Drawing.Point(488, 22)
        Me.stock_addition_btn.Name = "stock_addition_btn"
        Me.stock_addition_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.stock_addition_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.stock_addition_btn.OnHoverForeColor = System.Drawing.Color.Black
        Me.stock_addition_btn.OnHoverImage = Global.RALDANO.My.Resources.Resources.stock2
        Me.stock_addition_btn.OnPressedColor = System.Drawing.Color.Black
        Me.stock_addition_btn.Radius = 16
        Me.stock_addition_btn.Size = New System.Drawing.Size(135, 36)
        Me.stock_addition_btn.TabIndex = 28
        Me.stock_addition_btn.Text = "Stock"
        '
        'GunaLabel1
        '
        Me.GunaLabel1.AutoSize = True
        Me.GunaLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.GunaLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GunaLabel1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.GunaLabel1.Location = New System.Drawing.Point(184, 7)
        Me.GunaLabel1.Name = "GunaLabel1"
        Me.GunaLabel1.Size = New System.Drawing.Size(67, 15)
        Me.GunaLabel1.TabIndex = 27
        Me.GunaLabel1.Text = "Expire Alert"
        Me.GunaLabel1.Visible = False
        '
        'GunaLinePanel4
        '
        Me.GunaLinePanel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.GunaLinePanel4.Controls.Add(Me.menu_bar_btn)
        Me.GunaLinePanel4.Controls.Add(Me.username_lbl)
        Me.GunaLinePanel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.GunaLinePanel4.LineColor = System.Drawing.Color.Black
        Me.GunaLinePanel4.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.GunaLinePanel4.Location = New System.Drawing.Point(73, 0)
        Me.GunaLinePanel4.Name = "GunaLinePanel4"
        Me.GunaLinePanel4.Size = New System.Drawing.Size(92, 68)
        Me.GunaLinePanel4.TabIndex = 14
        '
        'menu_bar_btn
        '
        Me.menu_bar_btn.AnimationHoverSpeed = 0.07!
        Me.menu_bar_btn.AnimationSpeed = 0.03!
        Me.menu_bar_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.menu_bar_btn.BorderColor = System.Drawing.Color.Black
        Me.menu_bar_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.menu_bar_btn.FocusedColor = System.Drawing.Color.Empty
        Me.menu_bar_btn.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.menu_bar_btn.ForeColor = System.Drawing.Color.White
        Me.menu_bar_btn.Image = Global.RALDANO.My.Resources.Resources.menu_bar1
        Me.menu_bar_btn.ImageAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.menu_bar_btn.ImageSize = New System.Drawing.Size(32, 32)
        Me.menu_bar_btn.Location = New System.Drawing.Point(51, 7)
        Me.menu_bar_btn.Name = "menu_bar_btn"
        Me.menu_bar_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.menu_bar_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.menu_bar_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.menu_bar_btn.OnHoverImage = Global.RALDANO.My.Resources.Resources.menu_bar2
        Me.menu_bar_btn.OnPressedColor = System.Drawing.Color.Black
        Me.menu_bar_btn.Size = New System.Drawing.Size(38, 37)
        Me.menu_bar_btn.TabIndex = 2
        '
        'username_lbl
        '
        Me.username_lbl.AutoSize = True
        Me.username_lbl.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.username_lbl.ForeColor = System.Drawing.Color.White
        Me.username_lbl.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.username_lbl.Location = New System.Drawing.Point(6, 47)
        Me.username_lbl.Name = "username_lbl"
        Me.username_lbl.Size = New System.Drawing.Size(69, 15)
        Me.username_lbl.TabIndex = 1
        Me.username_lbl.Text = "GunaLabel1"
        '
        'GunaLinePanel5
        '
        Me.GunaLinePanel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.GunaLinePanel5.Controls.Add(Me.user_image_pic_box)
        Me.GunaLinePanel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.GunaLinePanel5.LineColor = System.Drawing.Color.Black
        Me.GunaLinePanel5.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.GunaLinePanel5.Location = New System.Drawing.Point(0, 0)
        Me.GunaLinePanel5.Name = "GunaLinePanel5"
        Me.GunaLinePanel5.Size = New System.Drawing.Size(73, 68)
        Me.GunaLinePanel5.TabIndex = 15
        '
        'user_image_pic_box
        '
        Me.user_image_pic_box.BaseColor = System.Drawing.Color.White
        Me.user_image_pic_box.Image = Global.RALDANO.My.Resources.Resources.user_photo
        Me.user_image_pic_box.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.user_image_pic_box.Location = New System.Drawing.Point(3, 0)
        Me.user_image_pic_box.Name = "user_image_pic_box"
        Me.user_image_pic_box.Size = New System.Drawing.Size(66, 60)
        Me.user_image_pic_box.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.user_image_pic_box.TabIndex = 28
        Me.user_image_pic_box.TabStop = False
        Me.user_image_pic_box.UseTransfarantBackground = False
        '
        'sales_invoice_addition_btn
        '
        Me.sales_invoice_addition_btn.AnimationHoverSpeed = 0.07!
        Me.sales_invoice_addition_btn.AnimationSpeed = 0.03!
        Me.sales_invoice_addition_btn.BackColor = System.Drawing.Color.Transparent
        Me.sales_invoice_addition_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.sales_invoice_addition_btn.BorderColor = System.Drawing.Color.White
        Me.sales_invoice_addition_btn.BorderSize = 1
        Me.sales_invoice_addition_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.sales_invoice_addition_btn.FocusedColor = System.Drawing.Color.Empty
        Me.sales_invoice_addition_btn.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.sales_invoice_addition_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.sales_invoice_addition_btn.Image = Global.RALDANO.My.Resources.Resources.sales1
        Me.sales_invoice_addition_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.sales_invoice_addition_btn.Location = New System.Drawing.Point(206, 22)
        Me.sales_invoice_addition_btn.Name = "sales_invoice_addition_btn"
        Me.sales_invoice_addition_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.sales_invoice_addition_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.sales_invoice_addition_btn.OnHoverForeColor = System.Drawing.Color.Black
        Me.sales_invoice_addition_btn.OnHoverImage = Global.RALDANO.My.Resources.Resources.sales2
        Me.sales_invoice_addition_btn.OnPressedColor = System.Drawing.Color.Black
        Me.sales_invoice_addition_btn.Radius = 16
        Me.sales_invoice_addition_btn.Size = New System.Drawing.Size(135, 36)
        Me.sales_invoice_addition_btn.TabIndex = 26
        Me.sales_invoice_addition_btn.Text = "Sales"
        '
        'MainPanel
        '
        Me.MainPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.MainPanel.Controls.Add(Me.Settings_main_btn)
        Me.MainPanel.Controls.Add(Me.usermangement_btn)
        Me.MainPanel.Controls.Add(Me.PayrollandHR_btn)
        Me.MainPanel.Controls.Add(Me.financial_reports_btn)
        Me.MainPanel.Controls.Add(Me.reports_main_btn)
        Me.MainPanel.Controls.Add(Me.Master_menu_btn)
        Me.MainPanel.Controls.Add(Me.Fuel_master_main_btn)
        Me.MainPanel.Controls.Add(Me.voucherentrybtn)
        Me.MainPanel.Controls.Add(Me.purchase_main_btn)
        Me.MainPanel.Controls.Add(Me.sales_main_btn)
        Me.MainPanel.Controls.Add(Me.dashboard_btn)
        Me.MainPanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.MainPanel.Location = New System.Drawing.Point(0, 68)
        Me.MainPanel.Name = "MainPanel"
        Me.MainPanel.Size = New System.Drawing.Size(210, 606)
        Me.MainPanel.TabIndex = 160
        '
        'usermangement_btn
        '
        Me.usermangement_btn.Animated = True
        Me.usermangement_btn.AnimationHoverSpeed = 0.5!
        Me.usermangement_btn.AnimationSpeed = 0.5!
        Me.usermangement_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.usermangement_btn.BorderColor = System.Drawing.Color.Black
        Me.usermangement_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.usermangement_btn.Dock = System.Windows.Forms.DockStyle.Top
        Me.usermangement_btn.FocusedColor = System.Drawing.Color.Empty
        Me.usermangement_btn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.usermangement_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.usermangement_btn.Image = Global.RALDANO.My.Resources.Resources.user_master1
        Me.usermangement_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.usermangement_btn.Location = New System.Drawing.Point(0, 324)
        Me.usermangement_btn.Name = "usermangement_btn"
        Me.usermangement_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.usermangement_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.usermangement_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.usermangement_btn.OnHoverImage = Nothing
        Me.usermangement_btn.OnPressedColor = System.Drawing.Color.Black
        Me.usermangement_btn.Size = New System.Drawing.Size(210, 35)
        Me.usermangement_btn.TabIndex = 98
        Me.usermangement_btn.Text = "User Management"
        '
        'PayrollandHR_btn
        '
        Me.PayrollandHR_btn.Animated = True
        Me.PayrollandHR_btn.AnimationHoverSpeed = 0.5!
        Me.PayrollandHR_btn.AnimationSpeed = 0.5!
        Me.PayrollandHR_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.PayrollandHR_btn.BorderColor = System.Drawing.Color.Black
        Me.PayrollandHR_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.PayrollandHR_btn.Dock = System.Windows.Forms.DockStyle.Top
        Me.PayrollandHR_btn.FocusedColor = System.Drawing.Color.Empty
        Me.PayrollandHR_btn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.PayrollandHR_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.PayrollandHR_btn.Image = Nothing
        Me.PayrollandHR_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.PayrollandHR_btn.Location = New System.Drawing.Point(0, 289)
        Me.PayrollandHR_btn.Name = "PayrollandHR_btn"
        Me.PayrollandHR_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.PayrollandHR_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.PayrollandHR_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.PayrollandHR_btn.OnHoverImage = Nothing
        Me.PayrollandHR_btn.OnPressedColor = System.Drawing.Color.Black
        Me.PayrollandHR_btn.Size = New System.Drawing.Size(210, 35)
        Me.PayrollandHR_btn.TabIndex = 97
        Me.PayrollandHR_btn.Text = "Payroll & HR"
        Me.PayrollandHR_btn.TextOffsetX = 30
        '
        'financial_reports_btn
        '
        Me.financial_reports_btn.Animated = True
        Me.financial_reports_btn.AnimationHoverSpeed = 0.5!
        Me.financial_reports_btn.AnimationSpeed = 0.5!
        Me.financial_reports_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.financial_reports_btn.BorderColor = System.Drawing.Color.Black
        Me.financial_reports_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.financial_reports_btn.Dock = System.Windows.Forms.DockStyle.Top
        Me.financial_reports_btn.FocusedColor = System.Drawing.Color.Empty
        Me.financial_reports_btn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.financial_reports_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.financial_reports_btn.Image = Global.RALDANO.My.Resources.Resources.reports1
        Me.financial_reports_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.financial_reports_btn.Location = New System.Drawing.Point(0, 254)
        Me.financial_reports_btn.Name = "financial_reports_btn"
        Me.financial_reports_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.financial_reports_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.financial_reports_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.financial_reports_btn.OnHoverImage = Global.RALDANO.My.Resources.Resources.report2
        Me.financial_reports_btn.OnPressedColor = System.Drawing.Color.Black
        Me.financial_reports_btn.Size = New System.Drawing.Size(210, 35)
        Me.financial_reports_btn.TabIndex = 96
        Me.financial_reports_btn.Text = "Financial Reports"
        '
        'reports_main_btn
        '
        Me.reports_main_btn.Animated = True
        Me.reports_main_btn.AnimationHoverSpeed = 0.5!
        Me.reports_main_btn.AnimationSpeed = 0.5!
        Me.reports_main_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.reports_main_btn.BorderColor = System.Drawing.Color.Black
        Me.reports_main_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.reports_main_btn.Dock = System.Windows.Forms.DockStyle.Top
        Me.reports_main_btn.FocusedColor = System.Drawing.Color.Empty
        Me.reports_main_btn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.reports_main_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.reports_main_btn.Image = Global.RALDANO.My.Resources.Resources.reports1
        Me.reports_main_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.reports_main_btn.Location = New System.Drawing.Point(0, 219)
        Me.reports_main_btn.Name = "reports_main_btn"
        Me.reports_main_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.reports_main_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.reports_main_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.reports_main_btn.OnHoverImage = Global.RALDANO.My.Resources.Resources.report2
        Me.reports_main_btn.OnPressedColor = System.Drawing.Color.Black
        Me.reports_main_btn.Size = New System.Drawing.Size(210, 35)
        Me.reports_main_btn.TabIndex = 95
        Me.reports_main_btn.Text = "Reports"
        '
        'Master_menu_btn
        '
        Me.Master_menu_btn.Animated = True
        Me.Master_menu_btn.AnimationHoverSpeed = 0.5!
        Me.Master_menu_btn.AnimationSpeed = 0.5!
        Me.Master_menu_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.Master_menu_btn.BorderColor = System.Drawing.Color.Black
        Me.Master_menu_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Master_menu_btn.Dock = System.Windows.Forms.DockStyle.Top
        Me.Master_menu_btn.FocusedColor = System.Drawing.Color.Empty
        Me.Master_menu_btn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Master_menu_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Master_menu_btn.Image = Global.RALDANO.My.Resources.Resources.master1
        Me.Master_menu_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.Master_menu_btn.Location = New System.Drawing.Point(0, 185)
        Me.Master_menu_btn.Name = "Master_menu_btn"
        Me.Master_menu_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.Master_menu_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.Master_menu_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.Master_menu_btn.OnHoverImage = Global.RALDANO.My.Resources.Resources.master2
        Me.Master_menu_btn.OnPressedColor = System.Drawing.Color.Black
        Me.Master_menu_btn.Size = New System.Drawing.Size(210, 34)
        Me.Master_menu_btn.TabIndex = 94
        Me.Master_menu_btn.Text = "Master"
        '
        'Fuel_master_main_btn
        '
        Me.Fuel_master_main_btn.Animated = True
        Me.Fuel_master_main_btn.AnimationHoverSpeed = 0.5!
        Me.Fuel_master_main_btn.AnimationSpeed = 0.5!
        Me.Fuel_master_main_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.Fuel_master_main_btn.BorderColor = System.Drawing.Color.Black
        Me.Fuel_master_main_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Fuel_master_main_btn.Dock = System.Windows.Forms.DockStyle.Top
        Me.Fuel_master_main_btn.FocusedColor = System.Drawing.Color.Empty
        Me.Fuel_master_main_btn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Fuel_master_main_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Fuel_master_main_btn.Image = Global.RALDANO.My.Resources.Resources.master1
        Me.Fuel_master_main_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.Fuel_master_main_btn.Location = New System.Drawing.Point(0, 151)
        Me.Fuel_master_main_btn.Name = "Fuel_master_main_btn"
        Me.Fuel_master_main_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.Fuel_master_main_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.Fuel_master_main_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.Fuel_master_main_btn.OnHoverImage = Global.RALDANO.My.Resources.Resources.master2
        Me.Fuel_master_main_btn.OnPressedColor = System.Drawing.Color.Black
        Me.Fuel_master_main_btn.Size = New System.Drawing.Size(210, 34)
        Me.Fuel_master_main_btn.TabIndex = 64
        Me.Fuel_master_main_btn.Text = "Fuel Master"
        '
        'voucherentrybtn
        '
        Me.voucherentrybtn.Animated = True
        Me.voucherentrybtn.AnimationHoverSpeed = 0.5!
        Me.voucherentrybtn.AnimationSpeed = 0.5!
        Me.voucherentrybtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.voucherentrybtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.voucherentrybtn.BorderColor = System.Drawing.Color.Black
        Me.voucherentrybtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.voucherentrybtn.Dock = System.Windows.Forms.DockStyle.Top
        Me.voucherentrybtn.FocusedColor = System.Drawing.Color.Empty
        Me.voucherentrybtn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.voucherentrybtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.voucherentrybtn.Image = Global.RALDANO.My.Resources.Resources.purchase1
        Me.voucherentrybtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.voucherentrybtn.Location = New System.Drawing.Point(0, 111)
        Me.voucherentrybtn.Name = "voucherentrybtn"
        Me.voucherentrybtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.voucherentrybtn.OnHoverBorderColor = System.Drawing.Color.Red
        Me.voucherentrybtn.OnHoverForeColor = System.Drawing.Color.White
        Me.voucherentrybtn.OnHoverImage = Global.RALDANO.My.Resources.Resources.purchase2
        Me.voucherentrybtn.OnPressedColor = System.Drawing.Color.Black
        Me.voucherentrybtn.Size = New System.Drawing.Size(210, 40)
        Me.voucherentrybtn.TabIndex = 63
        Me.voucherentrybtn.Text = "Voucher Entry"
        '
        'purchase_main_btn
        '
        Me.purchase_main_btn.Animated = True
        Me.purchase_main_btn.AnimationHoverSpeed = 0.5!
        Me.purchase_main_btn.AnimationSpeed = 0.5!
        Me.purchase_main_btn.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.purchase_main_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.purchase_main_btn.BorderColor = System.Drawing.Color.Black
        Me.purchase_main_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.purchase_main_btn.Dock = System.Windows.Forms.DockStyle.Top
        Me.purchase_main_btn.FocusedColor = System.Drawing.Color.Empty
        Me.purchase_main_btn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.purchase_main_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.purchase_main_btn.Image = Global.RALDANO.My.Resources.Resources.purchase1
        Me.purchase_main_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.purchase_main_btn.Location = New System.Drawing.Point(0, 71)
        Me.purchase_main_btn.Name = "purchase_main_btn"
        Me.purchase_main_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.purchase_main_btn.OnHoverBorderColor = System.Drawing.Color.Red
        Me.purchase_main_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.purchase_main_btn.OnHoverImage = Global.RALDANO.My.Resources.Resources.purchase2
        Me.purchase_main_btn.OnPressedColor = System.Drawing.Color.Black
        Me.purchase_main_btn.Size = New System.Drawing.Size(210, 40)
        Me.purchase_main_btn.TabIndex = 61
        Me.purchase_main_btn.Text = "Purchase"
        '
        'sales_main_btn
        '
        Me.sales_main_btn.Animated = True
        Me.sales_main_btn.AnimationHoverSpeed = 0.5!
        Me.sales_main_btn.AnimationSpeed = 0.5!
        Me.sales_main_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.sales_main_btn.BorderColor = System.Drawing.Color.Black
        Me.sales_main_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.sales_main_btn.Dock = System.Windows.Forms.DockStyle.Top
        Me.sales_main_btn.FocusedColor = System.Drawing.Color.Empty
        Me.sales_main_btn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.sales_main_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.sales_main_btn.Image = Global.RALDANO.My.Resources.Resources.sales1
        Me.sales_main_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.sales_main_btn.Location = New System.Drawing.Point(0, 33)
        Me.sales_main_btn.Name = "sales_main_btn"
        Me.sales_main_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.sales_main_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.sales_main_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.sales_main_btn.OnHoverImage = Global.RALDANO.My.Resources.Resources.sales2
        Me.sales_main_btn.OnPressedColor = System.Drawing.Color.Black
        Me.sales_main_btn.Size = New System.Drawing.Size(210, 38)
        Me.sales_main_btn.TabIndex = 60
        Me.sales_main_btn.Text = "Sales"
        '
        'dashboard_btn
        '
        Me.dashboard_btn.Animated = True
        Me.dashboard_btn.AnimationHoverSpeed = 0.5!
        Me.dashboard_btn.AnimationSpeed = 0.5!
        Me.dashboard_btn.BackColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.dashboard_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.dashboard_btn.BorderColor = System.Drawing.Color.Black
        Me.dashboard_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.dashboard_btn.Dock = System.Windows.Forms.DockStyle.Top
        Me.dashboard_btn.FocusedColor = System.Drawing.Color.Empty
        Me.dashboard_btn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.dashboard_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.dashboard_btn.Image = Global.RALDANO.My.Resources.Resources.dashboard1
        Me.dashboard_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.dashboard_btn.Location = New System.Drawing.Point(0, 0)
        Me.dashboard_btn.Name = "dashboard_btn"
        Me.dashboard_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.dashboard_btn.OnHoverBorderColor = System.Drawing.Color.Red
        Me.dashboard_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.dashboard_btn.OnHoverImage = Global.RALDANO.My.Resources.Resources.dashboard2
        Me.dashboard_btn.OnPressedColor = System.Drawing.Color.Black
        Me.dashboard_btn.Size = New System.Drawing.Size(210, 33)
        Me.dashboard_btn.TabIndex = 2
        Me.dashboard_btn.Text = "Dashboard"
        '
        'Settings_main_btn
        '
        Me.Settings_main_btn.Animated = True
        Me.Settings_main_btn.AnimationHoverSpeed = 0.5!
        Me.Settings_main_btn.AnimationSpeed = 0.5!
        Me.Settings_main_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.Settings_main_btn.BorderColor = System.Drawing.Color.Black
        Me.Settings_main_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Settings_main_btn.Dock = System.Windows.Forms.DockStyle.Top
        Me.Settings_main_btn.FocusedColor = System.Drawing.Color.Empty
        Me.Settings_main_btn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Settings_main_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Settings_main_btn.Image = Global.RALDANO.My.Resources.Resources.settings1
        Me.Settings_main_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.Settings_main_btn.Location = New System.Drawing.Point(0, 359)
        Me.Settings_main_btn.Name = "Settings_main_btn"
        Me.Settings_main_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.Settings_main_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.Settings_main_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.Settings_main_btn.OnHoverImage = Global.RALDANO.My.Resources.Resources.settings2
        Me.Settings_main_btn.OnPressedColor = System.Drawing.Color.Black
        Me.Settings_main_btn.Size = New System.Drawing.Size(210, 40)
        Me.Settings_main_btn.TabIndex = 99
        Me.Settings_main_btn.Text = "Settings"
        '
        'ParentForm_PetrolStation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1420, 696)
        Me.Controls.Add(Me.MainPanel)
        Me.Controls.Add(Me.GunaLinePanel3)
        Me.Controls.Add(Me.StatusStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "ParentForm_PetrolStation"
        Me.Text = "ParentForm_PetrolStation"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.GunaLinePanel3.ResumeLayout(False)
        Me.GunaLinePanel3.PerformLayout()
        Me.GunaLinePanel4.ResumeLayout(False)
        Me.GunaLinePanel4.PerformLayout()
        Me.GunaLinePanel5.ResumeLayout(False)
        CType(Me.user_image_pic_box, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip As ToolTip
    Friend WithEvents ToolStripStatusLabel As ToolStripStatusLabel
    Friend WithEvents StatusStrip As StatusStrip
    Friend WithEvents GunaLinePanel3 As Guna.UI.WinForms.GunaLinePanel
    Friend WithEvents PriceChange_addition_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents stock_addition_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents GunaLabel1 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLinePanel4 As Guna.UI.WinForms.GunaLinePanel
    Friend WithEvents menu_bar_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents username_lbl As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLinePanel5 As Guna.UI.WinForms.GunaLinePanel
    Friend WithEvents user_image_pic_box As Guna.UI.WinForms.GunaCirclePictureBox
    Friend WithEvents sales_invoice_addition_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents MainPanel As Guna.UI.WinForms.GunaPanel
    Friend WithEvents Fuel_master_main_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents voucherentrybtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents purchase_main_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents sales_main_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents dashboard_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Master_menu_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents reports_main_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents financial_reports_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents PayrollandHR_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents usermangement_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Settings_main_btn As Guna.UI.WinForms.GunaButton
End Class
