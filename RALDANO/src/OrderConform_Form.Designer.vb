<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OrderConform_Form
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OrderConform_Form))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.quotation_rad = New System.Windows.Forms.RadioButton()
        Me.contractRad = New System.Windows.Forms.RadioButton()
        Me.deliveryChallanRad = New System.Windows.Forms.RadioButton()
        Me.SalesOrderRad = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PurchaseOrderRad = New System.Windows.Forms.RadioButton()
        Me.GunaPanel3 = New Guna.UI.WinForms.GunaPanel()
        Me.checkout_cance_btn = New Guna.UI.WinForms.GunaButton()
        Me.order_confirn_btn = New Guna.UI.WinForms.GunaButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GunaLabel5 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel2 = New Guna.UI.WinForms.GunaLabel()
        Me.idnumbertxt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.mobile_no_txt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.license_no_txt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.clientnameTxt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.cr_no_txt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.tax_no_txt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GunaLabel3 = New Guna.UI.WinForms.GunaLabel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GunaButton1 = New Guna.UI.WinForms.GunaButton()
        Me.searchbtn = New Guna.UI.WinForms.GunaButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GunaLabel1 = New Guna.UI.WinForms.GunaLabel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.clientDataGrid = New Guna.UI.WinForms.GunaDataGridView()
        Me.ordernumberTxt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.GunaLabel4 = New Guna.UI.WinForms.GunaLabel()
        Me.Panel1.SuspendLayout()
        Me.GunaPanel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.clientDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.ForeColor = System.Drawing.Color.White
        Me.Label47.Name = "Label47"
        '
        'quotation_rad
        '
        resources.ApplyResources(Me.quotation_rad, "quotation_rad")
        Me.quotation_rad.BackColor = System.Drawing.Color.AliceBlue
        Me.quotation_rad.Checked = True
        Me.quotation_rad.ForeColor = System.Drawing.Color.Black
        Me.quotation_rad.Name = "quotation_rad"
        Me.quotation_rad.TabStop = True
        Me.quotation_rad.UseVisualStyleBackColor = False
        '
        'contractRad
        '
        resources.ApplyResources(Me.contractRad, "contractRad")
        Me.contractRad.BackColor = System.Drawing.Color.AliceBlue
        Me.contractRad.ForeColor = System.Drawing.Color.Black
        Me.contractRad.Name = "contractRad"
        Me.contractRad.UseVisualStyleBackColor = False
        '
        'deliveryChallanRad
        '
        resources.ApplyResources(Me.deliveryChallanRad, "deliveryChallanRad")
        Me.deliveryChallanRad.BackColor = System.Drawing.Color.AliceBlue
        Me.deliveryChallanRad.ForeColor = System.Drawing.Color.Black
        Me.deliveryChallanRad.Name = "deliveryChallanRad"
        Me.deliveryChallanRad.UseVisualStyleBackColor = False
        '
        'SalesOrderRad
        '
        resources.ApplyResources(Me.SalesOrderRad, "SalesOrderRad")
        Me.SalesOrderRad.BackColor = System.Drawing.Color.AliceBlue
        Me.SalesOrderRad.ForeColor = System.Drawing.Color.Black
        Me.SalesOrderRad.Name = "SalesOrderRad"
        Me.SalesOrderRad.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PurchaseOrderRad)
        Me.Panel1.Controls.Add(Me.SalesOrderRad)
        Me.Panel1.Controls.Add(Me.quotation_rad)
        Me.Panel1.Controls.Add(Me.contractRad)
        Me.Panel1.Controls.Add(Me.deliveryChallanRad)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'PurchaseOrderRad
        '
        resources.ApplyResources(Me.PurchaseOrderRad, "PurchaseOrderRad")
        Me.PurchaseOrderRad.BackColor = System.Drawing.Color.AliceBlue
        Me.PurchaseOrderRad.ForeColor = System.Drawing.Color.Black
        Me.PurchaseOrderRad.Name = "PurchaseOrderRad"
        Me.PurchaseOrderRad.UseVisualStyleBackColor = False
        '
        'GunaPanel3
        '
        Me.GunaPanel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GunaPanel3.Controls.Add(Me.checkout_cance_btn)
        Me.GunaPanel3.Controls.Add(Me.order_confirn_btn)
        resources.ApplyResources(Me.GunaPanel3, "GunaPanel3")
        Me.GunaPanel3.Name = "GunaPanel3"
        '
        'checkout_cance_btn
        '
        Me.checkout_cance_btn.AnimationHoverSpeed = 0.07!
        Me.checkout_cance_btn.AnimationSpeed = 0.03!
        resources.ApplyResources(Me.checkout_cance_btn, "checkout_cance_btn")
        Me.checkout_cance_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.checkout_cance_btn.BorderColor = System.Drawing.Color.Black
        Me.checkout_cance_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.checkout_cance_btn.FocusedColor = System.Drawing.Color.Empty
        Me.checkout_cance_btn.ForeColor = System.Drawing.Color.White
        Me.checkout_cance_btn.Image = My.Resources.Resources.CANCEL
        Me.checkout_cance_btn.ImageSize = New System.Drawing.Size(30, 30)
        Me.checkout_cance_btn.Name = "checkout_cance_btn"
        Me.checkout_cance_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.checkout_cance_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.checkout_cance_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.checkout_cance_btn.OnHoverImage = Nothing
        Me.checkout_cance_btn.OnPressedColor = System.Drawing.Color.Lime
        Me.checkout_cance_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'order_confirn_btn
        '
        Me.order_confirn_btn.AnimationHoverSpeed = 0.07!
        Me.order_confirn_btn.AnimationSpeed = 0.03!
        resources.ApplyResources(Me.order_confirn_btn, "order_confirn_btn")
        Me.order_confirn_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.order_confirn_btn.BorderColor = System.Drawing.Color.Black
        Me.order_confirn_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.order_confirn_btn.FocusedColor = System.Drawing.Color.Empty
        Me.order_confirn_btn.ForeColor = System.Drawing.Color.White
        Me.order_confirn_btn.Image = My.Resources.Resources.save10
        Me.order_confirn_btn.ImageSize = New System.Drawing.Size(30, 30)
        Me.order_confirn_btn.Name = "order_confirn_btn"
        Me.order_confirn_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.order_confirn_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.order_confirn_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.order_confirn_btn.OnHoverImage = Nothing
        Me.order_confirn_btn.OnPressedColor = System.Drawing.Color.Lime
        Me.order_confirn_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.GunaLabel5, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GunaLabel2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.idnumbertxt, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.mobile_no_txt, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.license_no_txt, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.clientnameTxt, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cr_no_txt, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tax_no_txt, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GunaLabel3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 7, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GunaLabel1, 4, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'GunaLabel5
        '
        resources.ApplyResources(Me.GunaLabel5, "GunaLabel5")
        Me.GunaLabel5.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel5.Name = "GunaLabel5"
        '
        'GunaLabel2
        '
        resources.ApplyResources(Me.GunaLabel2, "GunaLabel2")
        Me.GunaLabel2.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel2.Name = "GunaLabel2"
        '
        'idnumbertxt
        '
        Me.idnumbertxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.idnumbertxt.DefaultText = ""
        Me.idnumbertxt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.idnumbertxt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.idnumbertxt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.idnumbertxt.DisabledState.Parent = Me.idnumbertxt
        Me.idnumbertxt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        resources.ApplyResources(Me.idnumbertxt, "idnumbertxt")
        Me.idnumbertxt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.idnumbertxt.FocusedState.Parent = Me.idnumbertxt
        Me.idnumbertxt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.idnumbertxt.HoverState.Parent = Me.idnumbertxt
        Me.idnumbertxt.Name = "idnumbertxt"
        Me.idnumbertxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.idnumbertxt.PlaceholderText = ""
        Me.idnumbertxt.SelectedText = ""
        Me.idnumbertxt.ShadowDecoration.Parent = Me.idnumbertxt
        '
        'mobile_no_txt
        '
        Me.mobile_no_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.mobile_no_txt.DefaultText = ""
        Me.mobile_no_txt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.mobile_no_txt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.mobile_no_txt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.mobile_no_txt.DisabledState.Parent = Me.mobile_no_txt
        Me.mobile_no_txt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        resources.ApplyResources(Me.mobile_no_txt, "mobile_no_txt")
        Me.mobile_no_txt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mobile_no_txt.FocusedState.Parent = Me.mobile_no_txt
        Me.mobile_no_txt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mobile_no_txt.HoverState.Parent = Me.mobile_no_txt
        Me.mobile_no_txt.Name = "mobile_no_txt"
        Me.mobile_no_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.mobile_no_txt.PlaceholderText = ""
        Me.mobile_no_txt.SelectedText = ""
        Me.mobile_no_txt.ShadowDecoration.Parent = Me.mobile_no_txt
        '
        'license_no_txt
        '
        Me.license_no_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.license_no_txt.DefaultText = ""
        Me.license_no_txt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.license_no_txt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.license_no_txt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.license_no_txt.DisabledState.Parent = Me.license_no_txt
        Me.license_no_txt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        resources.ApplyResources(Me.license_no_txt, "license_no_txt")
        Me.license_no_txt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.license_no_txt.FocusedState.Parent = Me.license_no_txt
        Me.license_no_txt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.license_no_txt.HoverState.Parent = Me.license_no_txt
        Me.license_no_txt.Name = "license_no_txt"
        Me.license_no_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.license_no_txt.PlaceholderText = ""
        Me.license_no_txt.SelectedText = ""
        Me.license_no_txt.ShadowDecoration.Parent = Me.license_no_txt
        '
        'clientnameTxt
        '
        Me.clientnameTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.clientnameTxt.DefaultText = ""
        Me.clientnameTxt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.clientnameTxt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.clientnameTxt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.clientnameTxt.DisabledState.Parent = Me.clientnameTxt
        Me.clientnameTxt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        resources.ApplyResources(Me.clientnameTxt, "clientnameTxt")
        Me.clientnameTxt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.clientnameTxt.FocusedState.Parent = Me.clientnameTxt
        Me.clientnameTxt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.clientnameTxt.HoverState.Parent = Me.clientnameTxt
        Me.clientnameTxt.Name = "clientnameTxt"
        Me.clientnameTxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.clientnameTxt.PlaceholderText = ""
        Me.clientnameTxt.SelectedText = ""
        Me.clientnameTxt.ShadowDecoration.Parent = Me.clientnameTxt
        '
        'cr_no_txt
        '
        Me.cr_no_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cr_no_txt.DefaultText = ""
        Me.cr_no_txt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.cr_no_txt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.cr_no_txt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.cr_no_txt.DisabledState.Parent = Me.cr_no_txt
        Me.cr_no_txt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        resources.ApplyResources(Me.cr_no_txt, "cr_no_txt")
        Me.cr_no_txt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cr_no_txt.FocusedState.Parent = Me.cr_no_txt
        Me.cr_no_txt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cr_no_txt.HoverState.Parent = Me.cr_no_txt
        Me.cr_no_txt.Name = "cr_no_txt"
        Me.cr_no_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.cr_no_txt.PlaceholderText = ""
        Me.cr_no_txt.SelectedText = ""
        Me.cr_no_txt.ShadowDecoration.Parent = Me.cr_no_txt
        '
        'tax_no_txt
        '
        Me.tax_no_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tax_no_txt.DefaultText = ""
        Me.tax_no_txt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.tax_no_txt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.tax_no_txt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.tax_no_txt.DisabledState.Parent = Me.tax_no_txt
        Me.tax_no_txt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        resources.ApplyResources(Me.tax_no_txt, "tax_no_txt")
        Me.tax_no_txt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tax_no_txt.FocusedState.Parent = Me.tax_no_txt
        Me.tax_no_txt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tax_no_txt.HoverState.Parent = Me.tax_no_txt
        Me.tax_no_txt.Name = "tax_no_txt"
        Me.tax_no_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.tax_no_txt.PlaceholderText = ""
        Me.tax_no_txt.SelectedText = ""
        Me.tax_no_txt.ShadowDecoration.Parent = Me.tax_no_txt
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'GunaLabel3
        '
        resources.ApplyResources(Me.GunaLabel3, "GunaLabel3")
        Me.GunaLabel3.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel3.Name = "GunaLabel3"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GunaButton1)
        Me.Panel3.Controls.Add(Me.searchbtn)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'GunaButton1
        '
        resources.ApplyResources(Me.GunaButton1, "GunaButton1")
        Me.GunaButton1.AnimationHoverSpeed = 0.07!
        Me.GunaButton1.AnimationSpeed = 0.03!
        Me.GunaButton1.BackColor = System.Drawing.Color.Transparent
        Me.GunaButton1.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GunaButton1.BorderColor = System.Drawing.Color.Black
        Me.GunaButton1.DialogResult = System.Windows.Forms.DialogResult.None
        Me.GunaButton1.FocusedColor = System.Drawing.Color.Empty
        Me.GunaButton1.ForeColor = System.Drawing.Color.White
        Me.GunaButton1.Image = Nothing
        Me.GunaButton1.ImageSize = New System.Drawing.Size(20, 20)
        Me.GunaButton1.Name = "GunaButton1"
        Me.GunaButton1.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GunaButton1.OnHoverBorderColor = System.Drawing.Color.Black
        Me.GunaButton1.OnHoverForeColor = System.Drawing.Color.White
        Me.GunaButton1.OnHoverImage = Nothing
        Me.GunaButton1.OnPressedColor = System.Drawing.Color.Black
        Me.GunaButton1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'searchbtn
        '
        resources.ApplyResources(Me.searchbtn, "searchbtn")
        Me.searchbtn.AnimationHoverSpeed = 0.07!
        Me.searchbtn.AnimationSpeed = 0.03!
        Me.searchbtn.BackColor = System.Drawing.Color.Transparent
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
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'GunaLabel1
        '
        resources.ApplyResources(Me.GunaLabel1, "GunaLabel1")
        Me.GunaLabel1.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel1.Name = "GunaLabel1"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.clientDataGrid)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'clientDataGrid
        '
        Me.clientDataGrid.AllowUserToAddRows = False
        Me.clientDataGrid.AllowUserToDeleteRows = False
        Me.clientDataGrid.AllowUserToResizeColumns = False
        Me.clientDataGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.clientDataGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.clientDataGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.clientDataGrid.BackgroundColor = System.Drawing.Color.White
        Me.clientDataGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.clientDataGrid.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.clientDataGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clientDataGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.clientDataGrid, "clientDataGrid")
        Me.clientDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.clientDataGrid.DefaultCellStyle = DataGridViewCellStyle3
        Me.clientDataGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.clientDataGrid.EnableHeadersVisualStyles = False
        Me.clientDataGrid.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.clientDataGrid.MultiSelect = False
        Me.clientDataGrid.Name = "clientDataGrid"
        Me.clientDataGrid.RowHeadersVisible = False
        Me.clientDataGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.clientDataGrid.RowTemplate.Height = 30
        Me.clientDataGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.clientDataGrid.Theme = Guna.UI.WinForms.GunaDataGridViewPresetThemes.Guna
        Me.clientDataGrid.ThemeStyle.AlternatingRowsStyle.BackColor = System.Drawing.Color.White
        Me.clientDataGrid.ThemeStyle.AlternatingRowsStyle.Font = Nothing
        Me.clientDataGrid.ThemeStyle.AlternatingRowsStyle.ForeColor = System.Drawing.Color.Empty
        Me.clientDataGrid.ThemeStyle.AlternatingRowsStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.clientDataGrid.ThemeStyle.AlternatingRowsStyle.SelectionForeColor = System.Drawing.Color.Empty
        Me.clientDataGrid.ThemeStyle.BackColor = System.Drawing.Color.White
        Me.clientDataGrid.ThemeStyle.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.clientDataGrid.ThemeStyle.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.clientDataGrid.ThemeStyle.HeaderStyle.BorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.clientDataGrid.ThemeStyle.HeaderStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.clientDataGrid.ThemeStyle.HeaderStyle.ForeColor = System.Drawing.Color.White
        Me.clientDataGrid.ThemeStyle.HeaderStyle.HeaightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.clientDataGrid.ThemeStyle.HeaderStyle.Height = 40
        Me.clientDataGrid.ThemeStyle.ReadOnly = False
        Me.clientDataGrid.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.clientDataGrid.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.clientDataGrid.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.clientDataGrid.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.Black
        Me.clientDataGrid.ThemeStyle.RowsStyle.Height = 30
        Me.clientDataGrid.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.clientDataGrid.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        '
        'ordernumberTxt
        '
        Me.ordernumberTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ordernumberTxt.DefaultText = ""
        Me.ordernumberTxt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.ordernumberTxt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.ordernumberTxt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.ordernumberTxt.DisabledState.Parent = Me.ordernumberTxt
        Me.ordernumberTxt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.ordernumberTxt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ordernumberTxt.FocusedState.Parent = Me.ordernumberTxt
        resources.ApplyResources(Me.ordernumberTxt, "ordernumberTxt")
        Me.ordernumberTxt.ForeColor = System.Drawing.Color.Black
        Me.ordernumberTxt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ordernumberTxt.HoverState.Parent = Me.ordernumberTxt
        Me.ordernumberTxt.Name = "ordernumberTxt"
        Me.ordernumberTxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ordernumberTxt.PlaceholderText = ""
        Me.ordernumberTxt.SelectedText = ""
        Me.ordernumberTxt.ShadowDecoration.Parent = Me.ordernumberTxt
        '
        'GunaLabel4
        '
        resources.ApplyResources(Me.GunaLabel4, "GunaLabel4")
        Me.GunaLabel4.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel4.Name = "GunaLabel4"
        '
        'OrderConform_Form
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.Controls.Add(Me.GunaLabel4)
        Me.Controls.Add(Me.ordernumberTxt)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.GunaPanel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label47)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "OrderConform_Form"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GunaPanel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.clientDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label47 As Label
    Friend WithEvents quotation_rad As RadioButton
    Friend WithEvents contractRad As RadioButton
    Friend WithEvents deliveryChallanRad As RadioButton
    Friend WithEvents SalesOrderRad As RadioButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents GunaPanel3 As Guna.UI.WinForms.GunaPanel
    Friend WithEvents checkout_cance_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents order_confirn_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Panel2 As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents GunaLabel5 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel2 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents idnumbertxt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents mobile_no_txt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents license_no_txt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents clientnameTxt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents cr_no_txt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents tax_no_txt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents GunaLabel3 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents GunaLabel1 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents searchbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents GunaButton1 As Guna.UI.WinForms.GunaButton
    Friend WithEvents Panel4 As Panel
    Friend WithEvents clientDataGrid As Guna.UI.WinForms.GunaDataGridView
    Friend WithEvents ordernumberTxt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents GunaLabel4 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents PurchaseOrderRad As RadioButton
End Class
