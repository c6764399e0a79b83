<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PriceCheckForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PriceCheckForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.purchase_price_check = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.productNameTxt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.barcodeTxt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.idnumbertxt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.mobile_no_txt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.license_no_txt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.clientnameTxt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.cr_no_txt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.tax_no_txt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GunaLabel4 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel2 = New Guna.UI.WinForms.GunaLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.searchbtn = New Guna.UI.WinForms.GunaButton()
        Me.exitbtn = New Guna.UI.WinForms.GunaButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GunaLabel1 = New Guna.UI.WinForms.GunaLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.PriceDataGrid = New Guna.UI.WinForms.GunaDataGridView()
        Me.sales_priceCheck = New System.Windows.Forms.RadioButton()
        Me.product_master_rad = New System.Windows.Forms.RadioButton()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.PriceDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.ForeColor = System.Drawing.Color.White
        Me.Label47.Name = "Label47"
        '
        'purchase_price_check
        '
        resources.ApplyResources(Me.purchase_price_check, "purchase_price_check")
        Me.purchase_price_check.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.purchase_price_check.ForeColor = System.Drawing.Color.White
        Me.purchase_price_check.Name = "purchase_price_check"
        Me.purchase_price_check.UseVisualStyleBackColor = False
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
        Me.TableLayoutPanel1.Controls.Add(Me.productNameTxt, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.barcodeTxt, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.idnumbertxt, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.mobile_no_txt, 7, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.license_no_txt, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.clientnameTxt, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cr_no_txt, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tax_no_txt, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GunaLabel4, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GunaLabel2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 8, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GunaLabel1, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'productNameTxt
        '
        Me.productNameTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.productNameTxt.DefaultText = ""
        Me.productNameTxt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.productNameTxt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.productNameTxt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.productNameTxt.DisabledState.Parent = Me.productNameTxt
        Me.productNameTxt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        resources.ApplyResources(Me.productNameTxt, "productNameTxt")
        Me.productNameTxt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.productNameTxt.FocusedState.Parent = Me.productNameTxt
        Me.productNameTxt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.productNameTxt.HoverState.Parent = Me.productNameTxt
        Me.productNameTxt.Name = "productNameTxt"
        Me.productNameTxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.productNameTxt.PlaceholderText = ""
        Me.productNameTxt.SelectedText = ""
        Me.productNameTxt.ShadowDecoration.Parent = Me.productNameTxt
        '
        'barcodeTxt
        '
        Me.barcodeTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.barcodeTxt.DefaultText = ""
        Me.barcodeTxt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.barcodeTxt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.barcodeTxt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.barcodeTxt.DisabledState.Parent = Me.barcodeTxt
        Me.barcodeTxt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        resources.ApplyResources(Me.barcodeTxt, "barcodeTxt")
        Me.barcodeTxt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.barcodeTxt.FocusedState.Parent = Me.barcodeTxt
        Me.barcodeTxt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.barcodeTxt.HoverState.Parent = Me.barcodeTxt
        Me.barcodeTxt.Name = "barcodeTxt"
        Me.barcodeTxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.barcodeTxt.PlaceholderText = ""
        Me.barcodeTxt.SelectedText = ""
        Me.barcodeTxt.ShadowDecoration.Parent = Me.barcodeTxt
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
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
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.searchbtn)
        Me.Panel2.Controls.Add(Me.exitbtn)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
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
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
        '
        'Panel6
        '
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.PriceDataGrid)
        Me.Panel6.Name = "Panel6"
        '
        'PriceDataGrid
        '
        Me.PriceDataGrid.AllowUserToAddRows = False
        Me.PriceDataGrid.AllowUserToDeleteRows = False
        Me.PriceDataGrid.AllowUserToResizeColumns = False
        Me.PriceDataGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.PriceDataGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.PriceDataGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.PriceDataGrid.BackgroundColor = System.Drawing.Color.White
        Me.PriceDataGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.PriceDataGrid.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.PriceDataGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PriceDataGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.PriceDataGrid, "PriceDataGrid")
        Me.PriceDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PriceDataGrid.DefaultCellStyle = DataGridViewCellStyle3
        Me.PriceDataGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.PriceDataGrid.EnableHeadersVisualStyles = False
        Me.PriceDataGrid.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PriceDataGrid.MultiSelect = False
        Me.PriceDataGrid.Name = "PriceDataGrid"
        Me.PriceDataGrid.RowHeadersVisible = False
        Me.PriceDataGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.PriceDataGrid.RowTemplate.Height = 30
        Me.PriceDataGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PriceDataGrid.Theme = Guna.UI.WinForms.GunaDataGridViewPresetThemes.Guna
        Me.PriceDataGrid.ThemeStyle.AlternatingRowsStyle.BackColor = System.Drawing.Color.White
        Me.PriceDataGrid.ThemeStyle.AlternatingRowsStyle.Font = Nothing
        Me.PriceDataGrid.ThemeStyle.AlternatingRowsStyle.ForeColor = System.Drawing.Color.Empty
        Me.PriceDataGrid.ThemeStyle.AlternatingRowsStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.PriceDataGrid.ThemeStyle.AlternatingRowsStyle.SelectionForeColor = System.Drawing.Color.Empty
        Me.PriceDataGrid.ThemeStyle.BackColor = System.Drawing.Color.White
        Me.PriceDataGrid.ThemeStyle.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PriceDataGrid.ThemeStyle.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PriceDataGrid.ThemeStyle.HeaderStyle.BorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.PriceDataGrid.ThemeStyle.HeaderStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.PriceDataGrid.ThemeStyle.HeaderStyle.ForeColor = System.Drawing.Color.White
        Me.PriceDataGrid.ThemeStyle.HeaderStyle.HeaightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.PriceDataGrid.ThemeStyle.HeaderStyle.Height = 40
        Me.PriceDataGrid.ThemeStyle.ReadOnly = False
        Me.PriceDataGrid.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.PriceDataGrid.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.PriceDataGrid.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.PriceDataGrid.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.Black
        Me.PriceDataGrid.ThemeStyle.RowsStyle.Height = 30
        Me.PriceDataGrid.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PriceDataGrid.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        '
        'sales_priceCheck
        '
        resources.ApplyResources(Me.sales_priceCheck, "sales_priceCheck")
        Me.sales_priceCheck.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.sales_priceCheck.ForeColor = System.Drawing.Color.White
        Me.sales_priceCheck.Name = "sales_priceCheck"
        Me.sales_priceCheck.UseVisualStyleBackColor = False
        '
        'product_master_rad
        '
        resources.ApplyResources(Me.product_master_rad, "product_master_rad")
        Me.product_master_rad.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.product_master_rad.ForeColor = System.Drawing.Color.White
        Me.product_master_rad.Name = "product_master_rad"
        Me.product_master_rad.UseVisualStyleBackColor = False
        '
        'PriceCheckForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.product_master_rad)
        Me.Controls.Add(Me.sales_priceCheck)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.purchase_price_check)
        Me.Controls.Add(Me.Label47)
        Me.Name = "PriceCheckForm"
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.PriceDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label47 As Label
    Friend WithEvents purchase_price_check As RadioButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents idnumbertxt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents mobile_no_txt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents license_no_txt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents clientnameTxt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents cr_no_txt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents tax_no_txt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents GunaLabel4 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel2 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents searchbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents exitbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Label1 As Label
    Friend WithEvents GunaLabel1 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents PriceDataGrid As Guna.UI.WinForms.GunaDataGridView
    Friend WithEvents productNameTxt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents barcodeTxt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents sales_priceCheck As RadioButton
    Friend WithEvents product_master_rad As RadioButton
End Class
