Partial Class ParentForm2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ParentForm2))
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
        Me.GunaLinePanel3 = New Guna.UI.WinForms.GunaLinePanel()
        Me.GunaButton3 = New Guna.UI.WinForms.GunaButton()
        Me.quotation_main_btn = New Guna.UI.WinForms.GunaButton()
        Me.sales_return_addition_btn = New Guna.UI.WinForms.GunaButton()
        Me.purchase_return_addtion_btn = New Guna.UI.WinForms.GunaButton()
        Me.product_master_addition_btn = New Guna.UI.WinForms.GunaButton()
        Me.stock_addition_btn = New Guna.UI.WinForms.GunaButton()
        Me.GunaLabel1 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLinePanel4 = New Guna.UI.WinForms.GunaLinePanel()
        Me.menu_bar_btn = New Guna.UI.WinForms.GunaButton()
        Me.username_lbl = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLinePanel5 = New Guna.UI.WinForms.GunaLinePanel()
        Me.user_image_pic_box = New Guna.UI.WinForms.GunaCirclePictureBox()
        Me.sales_invoice_addition_btn = New Guna.UI.WinForms.GunaButton()
        Me.purchase_invoice_addition_btn = New Guna.UI.WinForms.GunaButton()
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
        Me.MainPanel = New Guna.UI.WinForms.GunaPanel()
        Me.about_us_main_btn = New Guna.UI.WinForms.GunaButton()
        Me.Settings_main_btn = New Guna.UI.WinForms.GunaButton()
        Me.GunaButton10 = New Guna.UI.WinForms.GunaButton()
        Me.PayrollandHR_btn = New Guna.UI.WinForms.GunaButton()
        Me.GunaButton9 = New Guna.UI.WinForms.GunaButton()
        Me.financial_reports_btn = New Guna.UI.WinForms.GunaButton()
        Me.reports_main_btn = New Guna.UI.WinForms.GunaButton()
        Me.master_report_btn = New Guna.UI.WinForms.GunaButton()
        Me.inventory_reports_btn = New Guna.UI.WinForms.GunaButton()
        Me.utilities_main_btn = New Guna.UI.WinForms.GunaButton()
        Me.inventory_btn = New Guna.UI.WinForms.GunaButton()
        Me.master_main_btn = New Guna.UI.WinForms.GunaButton()
        Me.voucherentrybtn = New Guna.UI.WinForms.GunaButton()
        Me.othervoucherbtn = New Guna.UI.WinForms.GunaButton()
        Me.purchase_main_btn = New Guna.UI.WinForms.GunaButton()
        Me.sales_main_btn = New Guna.UI.WinForms.GunaButton()
        Me.dashboard_btn = New Guna.UI.WinForms.GunaButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GunaLinePanel3.SuspendLayout()
        Me.GunaLinePanel4.SuspendLayout()
        Me.GunaLinePanel5.SuspendLayout()
        CType(Me.user_image_pic_box, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip.SuspendLayout()
        Me.MainPanel.SuspendLayout()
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
        'GunaLinePanel3
        '
        Me.GunaLinePanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.GunaLinePanel3.Controls.Add(Me.GunaButton3)
        Me.GunaLinePanel3.Controls.Add(Me.quotation_main_btn)
        Me.GunaLinePanel3.Controls.Add(Me.sales_return_addition_btn)
        Me.GunaLinePanel3.Controls.Add(Me.purchase_return_addtion_btn)
        Me.GunaLinePanel3.Controls.Add(Me.product_master_addition_btn)
        Me.GunaLinePanel3.Controls.Add(Me.stock_addition_btn)
        Me.GunaLinePanel3.Controls.Add(Me.GunaLabel1)
        Me.GunaLinePanel3.Controls.Add(Me.GunaLinePanel4)
        Me.GunaLinePanel3.Controls.Add(Me.GunaLinePanel5)
        Me.GunaLinePanel3.Controls.Add(Me.sales_invoice_addition_btn)
        Me.GunaLinePanel3.Controls.Add(Me.purchase_invoice_addition_btn)
        resources.ApplyResources(Me.GunaLinePanel3, "GunaLinePanel3")
        Me.GunaLinePanel3.LineColor = System.Drawing.Color.Black
        Me.GunaLinePanel3.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.GunaLinePanel3.Name = "GunaLinePanel3"
        '
        'GunaButton3
        '
        Me.GunaButton3.AnimationHoverSpeed = 0.07!
        Me.GunaButton3.AnimationSpeed = 0.03!
        Me.GunaButton3.BackColor = System.Drawing.Color.Transparent
        Me.GunaButton3.BaseColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.GunaButton3.BorderColor = System.Drawing.Color.White
        Me.GunaButton3.BorderSize = 1
        Me.GunaButton3.DialogResult = System.Windows.Forms.DialogResult.None
        Me.GunaButton3.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.GunaButton3, "GunaButton3")
        Me.GunaButton3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.GunaButton3.Image = Nothing
        Me.GunaButton3.ImageSize = New System.Drawing.Size(20, 20)
        Me.GunaButton3.Name = "GunaButton3"
        Me.GunaButton3.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.GunaButton3.OnHoverBorderColor = System.Drawing.Color.Black
        Me.GunaButton3.OnHoverForeColor = System.Drawing.Color.Black
        Me.GunaButton3.OnHoverImage = Nothing
        Me.GunaButton3.OnPressedColor = System.Drawing.Color.Black
        Me.GunaButton3.Radius = 16
        '
        'quotation_main_btn
        '
        Me.quotation_main_btn.AnimationHoverSpeed = 0.07!
        Me.quotation_main_btn.AnimationSpeed = 0.03!
        Me.quotation_main_btn.BackColor = System.Drawing.Color.Transparent
        Me.quotation_main_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.quotation_main_btn.BorderColor = System.Drawing.Color.White
        Me.quotation_main_btn.BorderSize = 1
        Me.quotation_main_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.quotation_main_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.quotation_main_btn, "quotation_main_btn")
        Me.quotation_main_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.quotation_main_btn.Image = My.Resources.Resources.quotation1
        Me.quotation_main_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.quotation_main_btn.Name = "quotation_main_btn"
        Me.quotation_main_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.quotation_main_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.quotation_main_btn.OnHoverForeColor = System.Drawing.Color.Black
        Me.quotation_main_btn.OnHoverImage = My.Resources.Resources.quotation2
        Me.quotation_main_btn.OnPressedColor = System.Drawing.Color.Black
        Me.quotation_main_btn.Radius = 16
        '
        'sales_return_addition_btn
        '
        Me.sales_return_addition_btn.AnimationHoverSpeed = 0.07!
        Me.sales_return_addition_btn.AnimationSpeed = 0.03!
        Me.sales_return_addition_btn.BackColor = System.Drawing.Color.Transparent
        Me.sales_return_addition_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.sales_return_addition_btn.BorderColor = System.Drawing.Color.White
        Me.sales_return_addition_btn.BorderSize = 1
        Me.sales_return_addition_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.sales_return_addition_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.sales_return_addition_btn, "sales_return_addition_btn")
        Me.sales_return_addition_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.sales_return_addition_btn.Image = My.Resources.Resources.sales_return1
        Me.sales_return_addition_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.sales_return_addition_btn.Name = "sales_return_addition_btn"
        Me.sales_return_addition_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.sales_return_addition_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.sales_return_addition_btn.OnHoverForeColor = System.Drawing.Color.Black
        Me.sales_return_addition_btn.OnHoverImage = My.Resources.Resources.sales_return2
        Me.sales_return_addition_btn.OnPressedColor = System.Drawing.Color.Black
        Me.sales_return_addition_btn.Radius = 16
        '
        'purchase_return_addtion_btn
        '
        Me.purchase_return_addtion_btn.AnimationHoverSpeed = 0.07!
        Me.purchase_return_addtion_btn.AnimationSpeed = 0.03!
        Me.purchase_return_addtion_btn.BackColor = System.Drawing.Color.Transparent
        Me.purchase_return_addtion_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.purchase_return_addtion_btn.BorderColor = System.Drawing.Color.White
        Me.purchase_return_addtion_btn.BorderSize = 1
        Me.purchase_return_addtion_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.purchase_return_addtion_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.purchase_return_addtion_btn, "purchase_return_addtion_btn")
        Me.purchase_return_addtion_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.purchase_return_addtion_btn.Image = My.Resources.Resources.purchase_return1
        Me.purchase_return_addtion_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.purchase_return_addtion_btn.Name = "purchase_return_addtion_btn"
        Me.purchase_return_addtion_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.purchase_return_addtion_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.purchase_return_addtion_btn.OnHoverForeColor = System.Drawing.Color.Black
        Me.purchase_return_addtion_btn.OnHoverImage = My.Resources.Resources.purchase_return2
        Me.purchase_return_addtion_btn.OnPressedColor = System.Drawing.Color.Black
        Me.purchase_return_addtion_btn.Radius = 16
        '
        'product_master_addition_btn
        '
        Me.product_master_addition_btn.AnimationHoverSpeed = 0.07!
        Me.product_master_addition_btn.AnimationSpeed = 0.03!
        Me.product_master_addition_btn.BackColor = System.Drawing.Color.Transparent
        Me.product_master_addition_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.product_master_addition_btn.BorderColor = System.Drawing.Color.White
        Me.product_master_addition_btn.BorderSize = 1
        Me.product_master_addition_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.product_master_addition_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.product_master_addition_btn, "product_master_addition_btn")
        Me.product_master_addition_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.product_master_addition_btn.Image = My.Resources.Resources.product_master1
        Me.product_master_addition_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.product_master_addition_btn.Name = "product_master_addition_btn"
        Me.product_master_addition_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.product_master_addition_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.product_master_addition_btn.OnHoverForeColor = System.Drawing.Color.Black
        Me.product_master_addition_btn.OnHoverImage = My.Resources.Resources.product_master2
        Me.product_master_addition_btn.OnPressedColor = System.Drawing.Color.Black
        Me.product_master_addition_btn.Radius = 16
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
        resources.ApplyResources(Me.stock_addition_btn, "stock_addition_btn")
        Me.stock_addition_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.stock_addition_btn.Image = My.Resources.Resources.stock1
        Me.stock_addition_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.stock_addition_btn.Name = "stock_addition_btn"
        Me.stock_addition_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.stock_addition_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.stock_addition_btn.OnHoverForeColor = System.Drawing.Color.Black
        Me.stock_addition_btn.OnHoverImage = My.Resources.Resources.stock2
        Me.stock_addition_btn.OnPressedColor = System.Drawing.Color.Black
        Me.stock_addition_btn.Radius = 16
        '
        'GunaLabel1
        '
        resources.ApplyResources(Me.GunaLabel1, "GunaLabel1")
        Me.GunaLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GunaLabel1.Name = "GunaLabel1"
        '
        'GunaLinePanel4
        '
        Me.GunaLinePanel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.GunaLinePanel4.Controls.Add(Me.menu_bar_btn)
        Me.GunaLinePanel4.Controls.Add(Me.username_lbl)
        resources.ApplyResources(Me.GunaLinePanel4, "GunaLinePanel4")
        Me.GunaLinePanel4.LineColor = System.Drawing.Color.Black
        Me.GunaLinePanel4.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.GunaLinePanel4.Name = "GunaLinePanel4"
        '
        'menu_bar_btn
        '
        Me.menu_bar_btn.AnimationHoverSpeed = 0.07!
        Me.menu_bar_btn.AnimationSpeed = 0.03!
        Me.menu_bar_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.menu_bar_btn.BorderColor = System.Drawing.Color.Black
        Me.menu_bar_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.menu_bar_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.menu_bar_btn, "menu_bar_btn")
        Me.menu_bar_btn.ForeColor = System.Drawing.Color.White
        Me.menu_bar_btn.Image = My.Resources.Resources.menu_bar1
        Me.menu_bar_btn.ImageAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.menu_bar_btn.ImageSize = New System.Drawing.Size(32, 32)
        Me.menu_bar_btn.Name = "menu_bar_btn"
        Me.menu_bar_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.menu_bar_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.menu_bar_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.menu_bar_btn.OnHoverImage = My.Resources.Resources.menu_bar2
        Me.menu_bar_btn.OnPressedColor = System.Drawing.Color.Black
        '
        'username_lbl
        '
        resources.ApplyResources(Me.username_lbl, "username_lbl")
        Me.username_lbl.ForeColor = System.Drawing.Color.White
        Me.username_lbl.Name = "username_lbl"
        '
        'GunaLinePanel5
        '
        Me.GunaLinePanel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.GunaLinePanel5.Controls.Add(Me.user_image_pic_box)
        resources.ApplyResources(Me.GunaLinePanel5, "GunaLinePanel5")
        Me.GunaLinePanel5.LineColor = System.Drawing.Color.Black
        Me.GunaLinePanel5.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.GunaLinePanel5.Name = "GunaLinePanel5"
        '
        'user_image_pic_box
        '
        Me.user_image_pic_box.BaseColor = System.Drawing.Color.White
        Me.user_image_pic_box.Image = My.Resources.Resources.user_photo
        resources.ApplyResources(Me.user_image_pic_box, "user_image_pic_box")
        Me.user_image_pic_box.Name = "user_image_pic_box"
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
        resources.ApplyResources(Me.sales_invoice_addition_btn, "sales_invoice_addition_btn")
        Me.sales_invoice_addition_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.sales_invoice_addition_btn.Image = My.Resources.Resources.sales1
        Me.sales_invoice_addition_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.sales_invoice_addition_btn.Name = "sales_invoice_addition_btn"
        Me.sales_invoice_addition_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.sales_invoice_addition_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.sales_invoice_addition_btn.OnHoverForeColor = System.Drawing.Color.Black
        Me.sales_invoice_addition_btn.OnHoverImage = My.Resources.Resources.sales2
        Me.sales_invoice_addition_btn.OnPressedColor = System.Drawing.Color.Black
        Me.sales_invoice_addition_btn.Radius = 16
        '
        'purchase_invoice_addition_btn
        '
        Me.purchase_invoice_addition_btn.AnimationHoverSpeed = 0.07!
        Me.purchase_invoice_addition_btn.AnimationSpeed = 0.03!
        Me.purchase_invoice_addition_btn.BackColor = System.Drawing.Color.Transparent
        Me.purchase_invoice_addition_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.purchase_invoice_addition_btn.BorderColor = System.Drawing.Color.White
        Me.purchase_invoice_addition_btn.BorderSize = 1
        Me.purchase_invoice_addition_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.purchase_invoice_addition_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.purchase_invoice_addition_btn, "purchase_invoice_addition_btn")
        Me.purchase_invoice_addition_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.purchase_invoice_addition_btn.Image = My.Resources.Resources.purchase1
        Me.purchase_invoice_addition_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.purchase_invoice_addition_btn.Name = "purchase_invoice_addition_btn"
        Me.purchase_invoice_addition_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.purchase_invoice_addition_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.purchase_invoice_addition_btn.OnHoverForeColor = System.Drawing.Color.Black
        Me.purchase_invoice_addition_btn.OnHoverImage = My.Resources.Resources.purchase2
        Me.purchase_invoice_addition_btn.OnPressedColor = System.Drawing.Color.Black
        Me.purchase_invoice_addition_btn.Radius = 16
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
        'MainPanel
        '
        Me.MainPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.MainPanel.Controls.Add(Me.about_us_main_btn)
        Me.MainPanel.Controls.Add(Me.Settings_main_btn)
        Me.MainPanel.Controls.Add(Me.GunaButton10)
        Me.MainPanel.Controls.Add(Me.PayrollandHR_btn)
        Me.MainPanel.Controls.Add(Me.GunaButton9)
        Me.MainPanel.Controls.Add(Me.financial_reports_btn)
        Me.MainPanel.Controls.Add(Me.reports_main_btn)
        Me.MainPanel.Controls.Add(Me.master_report_btn)
        Me.MainPanel.Controls.Add(Me.inventory_reports_btn)
        Me.MainPanel.Controls.Add(Me.utilities_main_btn)
        Me.MainPanel.Controls.Add(Me.inventory_btn)
        Me.MainPanel.Controls.Add(Me.master_main_btn)
        Me.MainPanel.Controls.Add(Me.voucherentrybtn)
        Me.MainPanel.Controls.Add(Me.othervoucherbtn)
        Me.MainPanel.Controls.Add(Me.purchase_main_btn)
        Me.MainPanel.Controls.Add(Me.sales_main_btn)
        Me.MainPanel.Controls.Add(Me.dashboard_btn)
        resources.ApplyResources(Me.MainPanel, "MainPanel")
        Me.MainPanel.Name = "MainPanel"
        '
        'about_us_main_btn
        '
        Me.about_us_main_btn.Animated = True
        Me.about_us_main_btn.AnimationHoverSpeed = 0.5!
        Me.about_us_main_btn.AnimationSpeed = 0.5!
        Me.about_us_main_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.about_us_main_btn.BorderColor = System.Drawing.Color.Black
        Me.about_us_main_btn.DialogResult = System.Windows.Forms.DialogResult.None
        resources.ApplyResources(Me.about_us_main_btn, "about_us_main_btn")
        Me.about_us_main_btn.FocusedColor = System.Drawing.Color.Empty
        Me.about_us_main_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.about_us_main_btn.Image = Nothing
        Me.about_us_main_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.about_us_main_btn.Name = "about_us_main_btn"
        Me.about_us_main_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.about_us_main_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.about_us_main_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.about_us_main_btn.OnHoverImage = Nothing
        Me.about_us_main_btn.OnPressedColor = System.Drawing.Color.Black
        Me.about_us_main_btn.TextOffsetX = 30
        '
        'Settings_main_btn
        '
        Me.Settings_main_btn.Animated = True
        Me.Settings_main_btn.AnimationHoverSpeed = 0.5!
        Me.Settings_main_btn.AnimationSpeed = 0.5!
        Me.Settings_main_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.Settings_main_btn.BorderColor = System.Drawing.Color.Black
        Me.Settings_main_btn.DialogResult = System.Windows.Forms.DialogResult.None
        resources.ApplyResources(Me.Settings_main_btn, "Settings_main_btn")
        Me.Settings_main_btn.FocusedColor = System.Drawing.Color.Empty
        Me.Settings_main_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Settings_main_btn.Image = My.Resources.Resources.settings1
        Me.Settings_main_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.Settings_main_btn.Name = "Settings_main_btn"
        Me.Settings_main_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.Settings_main_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.Settings_main_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.Settings_main_btn.OnHoverImage = My.Resources.Resources.settings2
        Me.Settings_main_btn.OnPressedColor = System.Drawing.Color.Black
        '
        'GunaButton10
        '
        Me.GunaButton10.Animated = True
        Me.GunaButton10.AnimationHoverSpeed = 0.5!
        Me.GunaButton10.AnimationSpeed = 0.5!
        Me.GunaButton10.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.GunaButton10.BorderColor = System.Drawing.Color.Black
        Me.GunaButton10.DialogResult = System.Windows.Forms.DialogResult.None
        resources.ApplyResources(Me.GunaButton10, "GunaButton10")
        Me.GunaButton10.FocusedColor = System.Drawing.Color.Empty
        Me.GunaButton10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.GunaButton10.Image = Nothing
        Me.GunaButton10.ImageSize = New System.Drawing.Size(20, 20)
        Me.GunaButton10.Name = "GunaButton10"
        Me.GunaButton10.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.GunaButton10.OnHoverBorderColor = System.Drawing.Color.Black
        Me.GunaButton10.OnHoverForeColor = System.Drawing.Color.White
        Me.GunaButton10.OnHoverImage = Nothing
        Me.GunaButton10.OnPressedColor = System.Drawing.Color.Black
        Me.GunaButton10.TextOffsetX = 30
        '
        'PayrollandHR_btn
        '
        Me.PayrollandHR_btn.Animated = True
        Me.PayrollandHR_btn.AnimationHoverSpeed = 0.5!
        Me.PayrollandHR_btn.AnimationSpeed = 0.5!
        Me.PayrollandHR_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.PayrollandHR_btn.BorderColor = System.Drawing.Color.Black
        Me.PayrollandHR_btn.DialogResult = System.Windows.Forms.DialogResult.None
        resources.ApplyResources(Me.PayrollandHR_btn, "PayrollandHR_btn")
        Me.PayrollandHR_btn.FocusedColor = System.Drawing.Color.Empty
        Me.PayrollandHR_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.PayrollandHR_btn.Image = Nothing
        Me.PayrollandHR_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.PayrollandHR_btn.Name = "PayrollandHR_btn"
        Me.PayrollandHR_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.PayrollandHR_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.PayrollandHR_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.PayrollandHR_btn.OnHoverImage = Nothing
        Me.PayrollandHR_btn.OnPressedColor = System.Drawing.Color.Black
        Me.PayrollandHR_btn.TextOffsetX = 30
        '
        'GunaButton9
        '
        Me.GunaButton9.Animated = True
        Me.GunaButton9.AnimationHoverSpeed = 0.5!
        Me.GunaButton9.AnimationSpeed = 0.5!
        Me.GunaButton9.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.GunaButton9.BorderColor = System.Drawing.Color.Black
        Me.GunaButton9.DialogResult = System.Windows.Forms.DialogResult.None
        resources.ApplyResources(Me.GunaButton9, "GunaButton9")
        Me.GunaButton9.FocusedColor = System.Drawing.Color.Empty
        Me.GunaButton9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.GunaButton9.Image = My.Resources.Resources.user_master1
        Me.GunaButton9.ImageSize = New System.Drawing.Size(20, 20)
        Me.GunaButton9.Name = "GunaButton9"
        Me.GunaButton9.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.GunaButton9.OnHoverBorderColor = System.Drawing.Color.Black
        Me.GunaButton9.OnHoverForeColor = System.Drawing.Color.White
        Me.GunaButton9.OnHoverImage = Nothing
        Me.GunaButton9.OnPressedColor = System.Drawing.Color.Black
        '
        'financial_reports_btn
        '
        Me.financial_reports_btn.Animated = True
        Me.financial_reports_btn.AnimationHoverSpeed = 0.5!
        Me.financial_reports_btn.AnimationSpeed = 0.5!
        Me.financial_reports_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.financial_reports_btn.BorderColor = System.Drawing.Color.Black
        Me.financial_reports_btn.DialogResult = System.Windows.Forms.DialogResult.None
        resources.ApplyResources(Me.financial_reports_btn, "financial_reports_btn")
        Me.financial_reports_btn.FocusedColor = System.Drawing.Color.Empty
        Me.financial_reports_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.financial_reports_btn.Image = My.Resources.Resources.reports1
        Me.financial_reports_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.financial_reports_btn.Name = "financial_reports_btn"
        Me.financial_reports_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.financial_reports_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.financial_reports_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.financial_reports_btn.OnHoverImage = My.Resources.Resources.report2
        Me.financial_reports_btn.OnPressedColor = System.Drawing.Color.Black
        '
        'reports_main_btn
        '
        Me.reports_main_btn.Animated = True
        Me.reports_main_btn.AnimationHoverSpeed = 0.5!
        Me.reports_main_btn.AnimationSpeed = 0.5!
        Me.reports_main_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.reports_main_btn.BorderColor = System.Drawing.Color.Black
        Me.reports_main_btn.DialogResult = System.Windows.Forms.DialogResult.None
        resources.ApplyResources(Me.reports_main_btn, "reports_main_btn")
        Me.reports_main_btn.FocusedColor = System.Drawing.Color.Empty
        Me.reports_main_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.reports_main_btn.Image = My.Resources.Resources.reports1
        Me.reports_main_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.reports_main_btn.Name = "reports_main_btn"
        Me.reports_main_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.reports_main_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.reports_main_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.reports_main_btn.OnHoverImage = My.Resources.Resources.report2
        Me.reports_main_btn.OnPressedColor = System.Drawing.Color.Black
        '
        'master_report_btn
        '
        Me.master_report_btn.Animated = True
        Me.master_report_btn.AnimationHoverSpeed = 0.5!
        Me.master_report_btn.AnimationSpeed = 0.5!
        Me.master_report_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.master_report_btn.BorderColor = System.Drawing.Color.Black
        Me.master_report_btn.DialogResult = System.Windows.Forms.DialogResult.None
        resources.ApplyResources(Me.master_report_btn, "master_report_btn")
        Me.master_report_btn.FocusedColor = System.Drawing.Color.Empty
        Me.master_report_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.master_report_btn.Image = My.Resources.Resources.reports1
        Me.master_report_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.master_report_btn.Name = "master_report_btn"
        Me.master_report_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.master_report_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.master_report_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.master_report_btn.OnHoverImage = My.Resources.Resources.report2
        Me.master_report_btn.OnPressedColor = System.Drawing.Color.Black
        '
        'inventory_reports_btn
        '
        Me.inventory_reports_btn.Animated = True
        Me.inventory_reports_btn.AnimationHoverSpeed = 0.5!
        Me.inventory_reports_btn.AnimationSpeed = 0.5!
        Me.inventory_reports_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.inventory_reports_btn.BorderColor = System.Drawing.Color.Black
        Me.inventory_reports_btn.DialogResult = System.Windows.Forms.DialogResult.None
        resources.ApplyResources(Me.inventory_reports_btn, "inventory_reports_btn")
        Me.inventory_reports_btn.FocusedColor = System.Drawing.Color.Empty
        Me.inventory_reports_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.inventory_reports_btn.Image = My.Resources.Resources.reports1
        Me.inventory_reports_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.inventory_reports_btn.Name = "inventory_reports_btn"
        Me.inventory_reports_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.inventory_reports_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.inventory_reports_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.inventory_reports_btn.OnHoverImage = My.Resources.Resources.report2
        Me.inventory_reports_btn.OnPressedColor = System.Drawing.Color.Black
        '
        'utilities_main_btn
        '
        Me.utilities_main_btn.Animated = True
        Me.utilities_main_btn.AnimationHoverSpeed = 0.5!
        Me.utilities_main_btn.AnimationSpeed = 0.5!
        Me.utilities_main_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.utilities_main_btn.BorderColor = System.Drawing.Color.Black
        Me.utilities_main_btn.DialogResult = System.Windows.Forms.DialogResult.None
        resources.ApplyResources(Me.utilities_main_btn, "utilities_main_btn")
        Me.utilities_main_btn.FocusedColor = System.Drawing.Color.Empty
        Me.utilities_main_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.utilities_main_btn.Image = My.Resources.Resources.utilities1
        Me.utilities_main_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.utilities_main_btn.Name = "utilities_main_btn"
        Me.utilities_main_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.utilities_main_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.utilities_main_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.utilities_main_btn.OnHoverImage = My.Resources.Resources.utilities2
        Me.utilities_main_btn.OnPressedColor = System.Drawing.Color.Black
        '
        'inventory_btn
        '
        Me.inventory_btn.Animated = True
        Me.inventory_btn.AnimationHoverSpeed = 0.5!
        Me.inventory_btn.AnimationSpeed = 0.5!
        Me.inventory_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.inventory_btn.BorderColor = System.Drawing.Color.Black
        Me.inventory_btn.DialogResult = System.Windows.Forms.DialogResult.None
        resources.ApplyResources(Me.inventory_btn, "inventory_btn")
        Me.inventory_btn.FocusedColor = System.Drawing.Color.Empty
        Me.inventory_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.inventory_btn.Image = My.Resources.Resources.master1
        Me.inventory_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.inventory_btn.Name = "inventory_btn"
        Me.inventory_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.inventory_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.inventory_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.inventory_btn.OnHoverImage = My.Resources.Resources.master2
        Me.inventory_btn.OnPressedColor = System.Drawing.Color.Black
        '
        'master_main_btn
        '
        Me.master_main_btn.Animated = True
        Me.master_main_btn.AnimationHoverSpeed = 0.5!
        Me.master_main_btn.AnimationSpeed = 0.5!
        Me.master_main_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.master_main_btn.BorderColor = System.Drawing.Color.Black
        Me.master_main_btn.DialogResult = System.Windows.Forms.DialogResult.None
        resources.ApplyResources(Me.master_main_btn, "master_main_btn")
        Me.master_main_btn.FocusedColor = System.Drawing.Color.Empty
        Me.master_main_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.master_main_btn.Image = My.Resources.Resources.master1
        Me.master_main_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.master_main_btn.Name = "master_main_btn"
        Me.master_main_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.master_main_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.master_main_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.master_main_btn.OnHoverImage = My.Resources.Resources.master2
        Me.master_main_btn.OnPressedColor = System.Drawing.Color.Black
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
        resources.ApplyResources(Me.voucherentrybtn, "voucherentrybtn")
        Me.voucherentrybtn.FocusedColor = System.Drawing.Color.Empty
        Me.voucherentrybtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.voucherentrybtn.Image = My.Resources.Resources.purchase1
        Me.voucherentrybtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.voucherentrybtn.Name = "voucherentrybtn"
        Me.voucherentrybtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.voucherentrybtn.OnHoverBorderColor = System.Drawing.Color.Red
        Me.voucherentrybtn.OnHoverForeColor = System.Drawing.Color.White
        Me.voucherentrybtn.OnHoverImage = My.Resources.Resources.purchase2
        Me.voucherentrybtn.OnPressedColor = System.Drawing.Color.Black
        '
        'othervoucherbtn
        '
        Me.othervoucherbtn.Animated = True
        Me.othervoucherbtn.AnimationHoverSpeed = 0.5!
        Me.othervoucherbtn.AnimationSpeed = 0.5!
        Me.othervoucherbtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.othervoucherbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.othervoucherbtn.BorderColor = System.Drawing.Color.Black
        Me.othervoucherbtn.DialogResult = System.Windows.Forms.DialogResult.None
        resources.ApplyResources(Me.othervoucherbtn, "othervoucherbtn")
        Me.othervoucherbtn.FocusedColor = System.Drawing.Color.Empty
        Me.othervoucherbtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.othervoucherbtn.Image = My.Resources.Resources.purchase1
        Me.othervoucherbtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.othervoucherbtn.Name = "othervoucherbtn"
        Me.othervoucherbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.othervoucherbtn.OnHoverBorderColor = System.Drawing.Color.Red
        Me.othervoucherbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.othervoucherbtn.OnHoverImage = My.Resources.Resources.purchase2
        Me.othervoucherbtn.OnPressedColor = System.Drawing.Color.Black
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
        resources.ApplyResources(Me.purchase_main_btn, "purchase_main_btn")
        Me.purchase_main_btn.FocusedColor = System.Drawing.Color.Empty
        Me.purchase_main_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.purchase_main_btn.Image = My.Resources.Resources.purchase1
        Me.purchase_main_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.purchase_main_btn.Name = "purchase_main_btn"
        Me.purchase_main_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.purchase_main_btn.OnHoverBorderColor = System.Drawing.Color.Red
        Me.purchase_main_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.purchase_main_btn.OnHoverImage = My.Resources.Resources.purchase2
        Me.purchase_main_btn.OnPressedColor = System.Drawing.Color.Black
        '
        'sales_main_btn
        '
        Me.sales_main_btn.Animated = True
        Me.sales_main_btn.AnimationHoverSpeed = 0.5!
        Me.sales_main_btn.AnimationSpeed = 0.5!
        Me.sales_main_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.sales_main_btn.BorderColor = System.Drawing.Color.Black
        Me.sales_main_btn.DialogResult = System.Windows.Forms.DialogResult.None
        resources.ApplyResources(Me.sales_main_btn, "sales_main_btn")
        Me.sales_main_btn.FocusedColor = System.Drawing.Color.Empty
        Me.sales_main_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.sales_main_btn.Image = My.Resources.Resources.sales1
        Me.sales_main_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.sales_main_btn.Name = "sales_main_btn"
        Me.sales_main_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.sales_main_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.sales_main_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.sales_main_btn.OnHoverImage = My.Resources.Resources.sales2
        Me.sales_main_btn.OnPressedColor = System.Drawing.Color.Black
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
        resources.ApplyResources(Me.dashboard_btn, "dashboard_btn")
        Me.dashboard_btn.FocusedColor = System.Drawing.Color.Empty
        Me.dashboard_btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.dashboard_btn.Image = My.Resources.Resources.dashboard1
        Me.dashboard_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.dashboard_btn.Name = "dashboard_btn"
        Me.dashboard_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.dashboard_btn.OnHoverBorderColor = System.Drawing.Color.Red
        Me.dashboard_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.dashboard_btn.OnHoverImage = My.Resources.Resources.dashboard2
        Me.dashboard_btn.OnPressedColor = System.Drawing.Color.Black
        '
        'ParentForm2
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.Controls.Add(Me.MainPanel)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.GunaLinePanel3)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.IsMdiContainer = True
        Me.Name = "ParentForm2"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GunaLinePanel3.ResumeLayout(False)
        Me.GunaLinePanel3.PerformLayout()
        Me.GunaLinePanel4.ResumeLayout(False)
        Me.GunaLinePanel4.PerformLayout()
        Me.GunaLinePanel5.ResumeLayout(False)
        CType(Me.user_image_pic_box, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.MainPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
