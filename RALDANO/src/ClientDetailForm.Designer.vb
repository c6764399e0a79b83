<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ClientDetailForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ClientDetailForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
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
        Me.GunaLabel1 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel2 = New Guna.UI.WinForms.GunaLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.statusCombo = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.newbtn = New Guna.UI.WinForms.GunaButton()
        Me.searchbtn = New Guna.UI.WinForms.GunaButton()
        Me.exitbtn = New Guna.UI.WinForms.GunaButton()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.vehicle_panel = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.vehicleNumber_txt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.istimara_txt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.GunaLabel6 = New Guna.UI.WinForms.GunaLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.clientDataGrid = New Guna.UI.WinForms.GunaDataGridView()
        Me.id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.company = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.branch = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClientName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TaxNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CRNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LicenseNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MobileNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Province = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CityName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.recordType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.status = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vehicleNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Istimara = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btn = New System.Windows.Forms.DataGridViewImageColumn()
        Me.delBtn = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.vehicle_panel.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.clientDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.idnumbertxt, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.mobile_no_txt, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.license_no_txt, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.clientnameTxt, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cr_no_txt, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tax_no_txt, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GunaLabel4, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GunaLabel1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GunaLabel2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 7, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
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
        resources.ApplyResources(Me.idnumbertxt, "idnumbertxt")
        Me.idnumbertxt.BorderColor = System.Drawing.Color.Black
        Me.idnumbertxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.idnumbertxt.DefaultText = ""
        Me.idnumbertxt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.idnumbertxt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.idnumbertxt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.idnumbertxt.DisabledState.Parent = Me.idnumbertxt
        Me.idnumbertxt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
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
        resources.ApplyResources(Me.mobile_no_txt, "mobile_no_txt")
        Me.mobile_no_txt.BorderColor = System.Drawing.Color.Black
        Me.mobile_no_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.mobile_no_txt.DefaultText = ""
        Me.mobile_no_txt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.mobile_no_txt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.mobile_no_txt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.mobile_no_txt.DisabledState.Parent = Me.mobile_no_txt
        Me.mobile_no_txt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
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
        resources.ApplyResources(Me.license_no_txt, "license_no_txt")
        Me.license_no_txt.BorderColor = System.Drawing.Color.Black
        Me.license_no_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.license_no_txt.DefaultText = ""
        Me.license_no_txt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.license_no_txt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.license_no_txt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.license_no_txt.DisabledState.Parent = Me.license_no_txt
        Me.license_no_txt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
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
        resources.ApplyResources(Me.clientnameTxt, "clientnameTxt")
        Me.clientnameTxt.BorderColor = System.Drawing.Color.Black
        Me.clientnameTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.clientnameTxt.DefaultText = ""
        Me.clientnameTxt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.clientnameTxt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.clientnameTxt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.clientnameTxt.DisabledState.Parent = Me.clientnameTxt
        Me.clientnameTxt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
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
        resources.ApplyResources(Me.cr_no_txt, "cr_no_txt")
        Me.cr_no_txt.BorderColor = System.Drawing.Color.Black
        Me.cr_no_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cr_no_txt.DefaultText = ""
        Me.cr_no_txt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.cr_no_txt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.cr_no_txt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.cr_no_txt.DisabledState.Parent = Me.cr_no_txt
        Me.cr_no_txt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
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
        resources.ApplyResources(Me.tax_no_txt, "tax_no_txt")
        Me.tax_no_txt.BorderColor = System.Drawing.Color.Black
        Me.tax_no_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tax_no_txt.DefaultText = ""
        Me.tax_no_txt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.tax_no_txt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.tax_no_txt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.tax_no_txt.DisabledState.Parent = Me.tax_no_txt
        Me.tax_no_txt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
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
        'GunaLabel1
        '
        resources.ApplyResources(Me.GunaLabel1, "GunaLabel1")
        Me.GunaLabel1.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel1.Name = "GunaLabel1"
        '
        'GunaLabel2
        '
        resources.ApplyResources(Me.GunaLabel2, "GunaLabel2")
        Me.GunaLabel2.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel2.Name = "GunaLabel2"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.statusCombo)
        Me.Panel2.Name = "Panel2"
        '
        'statusCombo
        '
        resources.ApplyResources(Me.statusCombo, "statusCombo")
        Me.statusCombo.FormattingEnabled = True
        Me.statusCombo.Items.AddRange(New Object() {resources.GetString("statusCombo.Items"), resources.GetString("statusCombo.Items1"), resources.GetString("statusCombo.Items2")})
        Me.statusCombo.Name = "statusCombo"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Controls.Add(Me.newbtn)
        Me.Panel3.Controls.Add(Me.searchbtn)
        Me.Panel3.Controls.Add(Me.exitbtn)
        Me.Panel3.Name = "Panel3"
        '
        'newbtn
        '
        resources.ApplyResources(Me.newbtn, "newbtn")
        Me.newbtn.AnimationHoverSpeed = 0.07!
        Me.newbtn.AnimationSpeed = 0.03!
        Me.newbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.newbtn.BorderColor = System.Drawing.Color.Black
        Me.newbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.newbtn.FocusedColor = System.Drawing.Color.Empty
        Me.newbtn.ForeColor = System.Drawing.Color.White
        Me.newbtn.Image = Nothing
        Me.newbtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.newbtn.Name = "newbtn"
        Me.newbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.newbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.newbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.newbtn.OnHoverImage = Nothing
        Me.newbtn.OnPressedColor = System.Drawing.Color.Black
        Me.newbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'Headerlabel
        '
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Headerlabel.ForeColor = System.Drawing.Color.White
        Me.Headerlabel.Name = "Headerlabel"
        '
        'vehicle_panel
        '
        resources.ApplyResources(Me.vehicle_panel, "vehicle_panel")
        Me.vehicle_panel.Controls.Add(Me.TableLayoutPanel2)
        Me.vehicle_panel.Name = "vehicle_panel"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.vehicleNumber_txt, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.istimara_txt, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.GunaLabel6, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'vehicleNumber_txt
        '
        resources.ApplyResources(Me.vehicleNumber_txt, "vehicleNumber_txt")
        Me.vehicleNumber_txt.BorderColor = System.Drawing.Color.Black
        Me.vehicleNumber_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.vehicleNumber_txt.DefaultText = ""
        Me.vehicleNumber_txt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.vehicleNumber_txt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.vehicleNumber_txt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.vehicleNumber_txt.DisabledState.Parent = Me.vehicleNumber_txt
        Me.vehicleNumber_txt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.vehicleNumber_txt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.vehicleNumber_txt.FocusedState.Parent = Me.vehicleNumber_txt
        Me.vehicleNumber_txt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.vehicleNumber_txt.HoverState.Parent = Me.vehicleNumber_txt
        Me.vehicleNumber_txt.Name = "vehicleNumber_txt"
        Me.vehicleNumber_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.vehicleNumber_txt.PlaceholderText = ""
        Me.vehicleNumber_txt.SelectedText = ""
        Me.vehicleNumber_txt.ShadowDecoration.Parent = Me.vehicleNumber_txt
        '
        'istimara_txt
        '
        resources.ApplyResources(Me.istimara_txt, "istimara_txt")
        Me.istimara_txt.BorderColor = System.Drawing.Color.Black
        Me.istimara_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.istimara_txt.DefaultText = ""
        Me.istimara_txt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.istimara_txt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.istimara_txt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.istimara_txt.DisabledState.Parent = Me.istimara_txt
        Me.istimara_txt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.istimara_txt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.istimara_txt.FocusedState.Parent = Me.istimara_txt
        Me.istimara_txt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.istimara_txt.HoverState.Parent = Me.istimara_txt
        Me.istimara_txt.Name = "istimara_txt"
        Me.istimara_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.istimara_txt.PlaceholderText = ""
        Me.istimara_txt.SelectedText = ""
        Me.istimara_txt.ShadowDecoration.Parent = Me.istimara_txt
        '
        'GunaLabel6
        '
        resources.ApplyResources(Me.GunaLabel6, "GunaLabel6")
        Me.GunaLabel6.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel6.Name = "GunaLabel6"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'Panel6
        '
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.clientDataGrid)
        Me.Panel6.Name = "Panel6"
        '
        'clientDataGrid
        '
        resources.ApplyResources(Me.clientDataGrid, "clientDataGrid")
        Me.clientDataGrid.AllowUserToAddRows = False
        Me.clientDataGrid.AllowUserToDeleteRows = False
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
        Me.clientDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.clientDataGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.id, Me.company, Me.branch, Me.ClientName, Me.TaxNumber, Me.CRNumber, Me.LicenseNumber, Me.MobileNumber, Me.Province, Me.CityName, Me.GroupName, Me.recordType, Me.status, Me.vehicleNumber, Me.Istimara, Me.btn, Me.delBtn})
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
        'id
        '
        Me.id.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.id.FillWeight = 3.596619!
        resources.ApplyResources(Me.id, "id")
        Me.id.Name = "id"
        '
        'company
        '
        Me.company.FillWeight = 82.78861!
        resources.ApplyResources(Me.company, "company")
        Me.company.Name = "company"
        '
        'branch
        '
        Me.branch.FillWeight = 82.78861!
        resources.ApplyResources(Me.branch, "branch")
        Me.branch.Name = "branch"
        '
        'ClientName
        '
        Me.ClientName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ClientName.FillWeight = 0.8631885!
        resources.ApplyResources(Me.ClientName, "ClientName")
        Me.ClientName.Name = "ClientName"
        '
        'TaxNumber
        '
        Me.TaxNumber.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.TaxNumber.FillWeight = 24.26519!
        resources.ApplyResources(Me.TaxNumber, "TaxNumber")
        Me.TaxNumber.Name = "TaxNumber"
        '
        'CRNumber
        '
        Me.CRNumber.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.CRNumber.FillWeight = 96.03133!
        resources.ApplyResources(Me.CRNumber, "CRNumber")
        Me.CRNumber.Name = "CRNumber"
        '
        'LicenseNumber
        '
        Me.LicenseNumber.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.LicenseNumber.FillWeight = 387.8803!
        resources.ApplyResources(Me.LicenseNumber, "LicenseNumber")
        Me.LicenseNumber.Name = "LicenseNumber"
        '
        'MobileNumber
        '
        Me.MobileNumber.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.MobileNumber.FillWeight = 0.8631885!
        resources.ApplyResources(Me.MobileNumber, "MobileNumber")
        Me.MobileNumber.Name = "MobileNumber"
        '
        'Province
        '
        Me.Province.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Province.FillWeight = 0.8631885!
        resources.ApplyResources(Me.Province, "Province")
        Me.Province.Name = "Province"
        '
        'CityName
        '
        Me.CityName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.CityName.FillWeight = 82.78861!
        resources.ApplyResources(Me.CityName, "CityName")
        Me.CityName.Name = "CityName"
        '
        'GroupName
        '
        Me.GroupName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.GroupName.FillWeight = 82.78861!
        resources.ApplyResources(Me.GroupName, "GroupName")
        Me.GroupName.Name = "GroupName"
        '
        'recordType
        '
        Me.recordType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.recordType.FillWeight = 88.75667!
        resources.ApplyResources(Me.recordType, "recordType")
        Me.recordType.Name = "recordType"
        '
        'status
        '
        Me.status.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.status.FillWeight = 88.75667!
        resources.ApplyResources(Me.status, "status")
        Me.status.Name = "status"
        '
        'vehicleNumber
        '
        Me.vehicleNumber.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.vehicleNumber, "vehicleNumber")
        Me.vehicleNumber.Name = "vehicleNumber"
        '
        'Istimara
        '
        Me.Istimara.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        resources.ApplyResources(Me.Istimara, "Istimara")
        Me.Istimara.Name = "Istimara"
        '
        'btn
        '
        Me.btn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.btn.FillWeight = 88.75667!
        resources.ApplyResources(Me.btn, "btn")
        Me.btn.Image = My.Resources.Resources.edit3
        Me.btn.Name = "btn"
        '
        'delBtn
        '
        Me.delBtn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.delBtn.FillWeight = 198.8874!
        resources.ApplyResources(Me.delBtn, "delBtn")
        Me.delBtn.Image = My.Resources.Resources.delete2
        Me.delBtn.Name = "delBtn"
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.DataGridViewImageColumn1.FillWeight = 88.75667!
        resources.ApplyResources(Me.DataGridViewImageColumn1, "DataGridViewImageColumn1")
        Me.DataGridViewImageColumn1.Image = My.Resources.Resources.edit1
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        '
        'DataGridViewImageColumn2
        '
        Me.DataGridViewImageColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.DataGridViewImageColumn2.FillWeight = 198.8874!
        resources.ApplyResources(Me.DataGridViewImageColumn2, "DataGridViewImageColumn2")
        Me.DataGridViewImageColumn2.Image = My.Resources.Resources.delete2
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        '
        'ClientDetailForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.vehicle_panel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Headerlabel)
        Me.Name = "ClientDetailForm"
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.vehicle_panel.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        CType(Me.clientDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents mobile_no_txt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents license_no_txt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents clientnameTxt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents cr_no_txt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents tax_no_txt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents GunaLabel4 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel1 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel2 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents idnumbertxt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents DataGridViewImageColumn1 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn2 As DataGridViewImageColumn
    Friend WithEvents Headerlabel As Label
    Friend WithEvents vehicle_panel As Panel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents vehicleNumber_txt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents istimara_txt As Guna.UI2.WinForms.Guna2TextBox
    Friend WithEvents GunaLabel6 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents Label4 As Label
    Friend WithEvents Panel6 As Panel
    Friend WithEvents clientDataGrid As Guna.UI.WinForms.GunaDataGridView
    Friend WithEvents id As DataGridViewTextBoxColumn
    Friend WithEvents company As DataGridViewTextBoxColumn
    Friend WithEvents branch As DataGridViewTextBoxColumn
    Friend WithEvents ClientName As DataGridViewTextBoxColumn
    Friend WithEvents TaxNumber As DataGridViewTextBoxColumn
    Friend WithEvents CRNumber As DataGridViewTextBoxColumn
    Friend WithEvents LicenseNumber As DataGridViewTextBoxColumn
    Friend WithEvents MobileNumber As DataGridViewTextBoxColumn
    Friend WithEvents Province As DataGridViewTextBoxColumn
    Friend WithEvents CityName As DataGridViewTextBoxColumn
    Friend WithEvents GroupName As DataGridViewTextBoxColumn
    Friend WithEvents recordType As DataGridViewTextBoxColumn
    Friend WithEvents status As DataGridViewTextBoxColumn
    Friend WithEvents vehicleNumber As DataGridViewTextBoxColumn
    Friend WithEvents Istimara As DataGridViewTextBoxColumn
    Friend WithEvents btn As DataGridViewImageColumn
    Friend WithEvents delBtn As DataGridViewImageColumn
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents statusCombo As ComboBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents newbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents searchbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents exitbtn As Guna.UI.WinForms.GunaButton
End Class
