<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BranchProfileForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BranchProfileForm))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.comptxtEN = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BranchtxtAR = New System.Windows.Forms.TextBox()
        Me.BranchTxtEN = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Additional_StreetNameArtxt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.StreetNameArtxt = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.browsebtn = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cityname = New System.Windows.Forms.ComboBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Additional_StreetNameEntxt = New System.Windows.Forms.TextBox()
        Me.statecomp = New System.Windows.Forms.ComboBox()
        Me.countrycomp = New System.Windows.Forms.ComboBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.emailtxt = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.license_notxt = New System.Windows.Forms.TextBox()
        Me.pincodetxt = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.building_notxt = New System.Windows.Forms.TextBox()
        Me.StreetNameEntxt = New System.Windows.Forms.TextBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.PlotIdentificationtxt = New System.Windows.Forms.TextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.general_AR = New System.Windows.Forms.TextBox()
        Me.general_EN = New System.Windows.Forms.TextBox()
        Me.DistrictAr = New System.Windows.Forms.TextBox()
        Me.vatnotxt = New System.Windows.Forms.TextBox()
        Me.Mobilenotxt = New System.Windows.Forms.TextBox()
        Me.Lan_notxt = New System.Windows.Forms.TextBox()
        Me.CRNotxt = New System.Windows.Forms.TextBox()
        Me.DistrictEn = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.EXITBTN = New System.Windows.Forms.Button()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(4, 26)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1019, 516)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.MintCream
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1011, 490)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Branch Detail"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.comptxtEN)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.BranchtxtAR)
        Me.GroupBox5.Controls.Add(Me.BranchTxtEN)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.Additional_StreetNameArtxt)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.StreetNameArtxt)
        Me.GroupBox5.Controls.Add(Me.PictureBox1)
        Me.GroupBox5.Controls.Add(Me.browsebtn)
        Me.GroupBox5.Controls.Add(Me.Button1)
        Me.GroupBox5.Controls.Add(Me.cityname)
        Me.GroupBox5.Controls.Add(Me.Label83)
        Me.GroupBox5.Controls.Add(Me.Additional_StreetNameEntxt)
        Me.GroupBox5.Controls.Add(Me.statecomp)
        Me.GroupBox5.Controls.Add(Me.countrycomp)
        Me.GroupBox5.Controls.Add(Me.Label81)
        Me.GroupBox5.Controls.Add(Me.emailtxt)
        Me.GroupBox5.Controls.Add(Me.Label79)
        Me.GroupBox5.Controls.Add(Me.Label80)
        Me.GroupBox5.Controls.Add(Me.license_notxt)
        Me.GroupBox5.Controls.Add(Me.pincodetxt)
        Me.GroupBox5.Controls.Add(Me.Label77)
        Me.GroupBox5.Controls.Add(Me.Label78)
        Me.GroupBox5.Controls.Add(Me.building_notxt)
        Me.GroupBox5.Controls.Add(Me.StreetNameEntxt)
        Me.GroupBox5.Controls.Add(Me.Label75)
        Me.GroupBox5.Controls.Add(Me.Label76)
        Me.GroupBox5.Controls.Add(Me.PlotIdentificationtxt)
        Me.GroupBox5.Controls.Add(Me.Label73)
        Me.GroupBox5.Controls.Add(Me.Label74)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.general_AR)
        Me.GroupBox5.Controls.Add(Me.general_EN)
        Me.GroupBox5.Controls.Add(Me.DistrictAr)
        Me.GroupBox5.Controls.Add(Me.vatnotxt)
        Me.GroupBox5.Controls.Add(Me.Mobilenotxt)
        Me.GroupBox5.Controls.Add(Me.Lan_notxt)
        Me.GroupBox5.Controls.Add(Me.CRNotxt)
        Me.GroupBox5.Controls.Add(Me.DistrictEn)
        Me.GroupBox5.Location = New System.Drawing.Point(3, -4)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(1005, 453)
        Me.GroupBox5.TabIndex = 24
        Me.GroupBox5.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(3, 17)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 13)
        Me.Label9.TabIndex = 55
        Me.Label9.Text = "Company Name"
        '
        'comptxtEN
        '
        Me.comptxtEN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.comptxtEN.Location = New System.Drawing.Point(141, 13)
        Me.comptxtEN.MaxLength = 100
        Me.comptxtEN.Name = "comptxtEN"
        Me.comptxtEN.Size = New System.Drawing.Size(250, 20)
        Me.comptxtEN.TabIndex = 56
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(415, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 13)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "Branch Name (AR)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(3, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 13)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "Branch Name (EN)"
        '
        'BranchtxtAR
        '
        Me.BranchtxtAR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BranchtxtAR.Location = New System.Drawing.Point(546, 40)
        Me.BranchtxtAR.MaxLength = 100
        Me.BranchtxtAR.Name = "BranchtxtAR"
        Me.BranchtxtAR.Size = New System.Drawing.Size(250, 20)
        Me.BranchtxtAR.TabIndex = 54
        '
        'BranchTxtEN
        '
        Me.BranchTxtEN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BranchTxtEN.Location = New System.Drawing.Point(141, 40)
        Me.BranchTxtEN.MaxLength = 100
        Me.BranchTxtEN.Name = "BranchTxtEN"
        Me.BranchTxtEN.Size = New System.Drawing.Size(250, 20)
        Me.BranchTxtEN.TabIndex = 52
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(416, 262)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(131, 13)
        Me.Label8.TabIndex = 49
        Me.Label8.Text = "Additional StreetName (Ar)"
        '
        'Additional_StreetNameArtxt
        '
        Me.Additional_StreetNameArtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Additional_StreetNameArtxt.Location = New System.Drawing.Point(547, 255)
        Me.Additional_StreetNameArtxt.Name = "Additional_StreetNameArtxt"
        Me.Additional_StreetNameArtxt.Size = New System.Drawing.Size(250, 20)
        Me.Additional_StreetNameArtxt.TabIndex = 50
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(416, 225)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 13)
        Me.Label7.TabIndex = 47
        Me.Label7.Text = "Street Name (Ar)"
        '
        'StreetNameArtxt
        '
        Me.StreetNameArtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StreetNameArtxt.Location = New System.Drawing.Point(547, 218)
        Me.StreetNameArtxt.Name = "StreetNameArtxt"
        Me.StreetNameArtxt.Size = New System.Drawing.Size(250, 20)
        Me.StreetNameArtxt.TabIndex = 48
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(816, 14)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(180, 181)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 46
        Me.PictureBox1.TabStop = False
        '
        'browsebtn
        '
        Me.browsebtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.browsebtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.browsebtn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.browsebtn.Location = New System.Drawing.Point(816, 205)
        Me.browsebtn.Name = "browsebtn"
        Me.browsebtn.Size = New System.Drawing.Size(75, 30)
        Me.browsebtn.TabIndex = 25
        Me.browsebtn.Text = "Browse"
        Me.browsebtn.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.DarkTurquoise
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(921, 205)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 30)
        Me.Button1.TabIndex = 26
        Me.Button1.Text = "Clear"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'cityname
        '
        Me.cityname.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cityname.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cityname.FormattingEnabled = True
        Me.cityname.Location = New System.Drawing.Point(141, 143)
        Me.cityname.Name = "cityname"
        Me.cityname.Size = New System.Drawing.Size(251, 21)
        Me.cityname.TabIndex = 45
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.ForeColor = System.Drawing.Color.Black
        Me.Label83.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label83.Location = New System.Drawing.Point(4, 262)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(134, 13)
        Me.Label83.TabIndex = 42
        Me.Label83.Text = "Additional StreetName (En)"
        '
        'Additional_StreetNameEntxt
        '
        Me.Additional_StreetNameEntxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Additional_StreetNameEntxt.Location = New System.Drawing.Point(141, 255)
        Me.Additional_StreetNameEntxt.Name = "Additional_StreetNameEntxt"
        Me.Additional_StreetNameEntxt.Size = New System.Drawing.Size(250, 20)
        Me.Additional_StreetNameEntxt.TabIndex = 43
        '
        'statecomp
        '
        Me.statecomp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.statecomp.FormattingEnabled = True
        Me.statecomp.Location = New System.Drawing.Point(547, 108)
        Me.statecomp.Name = "statecomp"
        Me.statecomp.Size = New System.Drawing.Size(250, 21)
        Me.statecomp.TabIndex = 39
        '
        'countrycomp
        '
        Me.countrycomp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.countrycomp.FormattingEnabled = True
        Me.countrycomp.Location = New System.Drawing.Point(142, 105)
        Me.countrycomp.Name = "countrycomp"
        Me.countrycomp.Size = New System.Drawing.Size(250, 21)
        Me.countrycomp.TabIndex = 38
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.ForeColor = System.Drawing.Color.Black
        Me.Label81.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label81.Location = New System.Drawing.Point(416, 430)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(32, 13)
        Me.Label81.TabIndex = 36
        Me.Label81.Text = "Email"
        '
        'emailtxt
        '
        Me.emailtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.emailtxt.Location = New System.Drawing.Point(547, 423)
        Me.emailtxt.Name = "emailtxt"
        Me.emailtxt.Size = New System.Drawing.Size(250, 20)
        Me.emailtxt.TabIndex = 37
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.ForeColor = System.Drawing.Color.Black
        Me.Label79.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label79.Location = New System.Drawing.Point(416, 336)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(61, 13)
        Me.Label79.TabIndex = 34
        Me.Label79.Text = "License No"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.ForeColor = System.Drawing.Color.Black
        Me.Label80.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label80.Location = New System.Drawing.Point(4, 338)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(64, 13)
        Me.Label80.TabIndex = 32
        Me.Label80.Text = "Postal Code"
        '
        'license_notxt
        '
        Me.license_notxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.license_notxt.Location = New System.Drawing.Point(547, 331)
        Me.license_notxt.Name = "license_notxt"
        Me.license_notxt.Size = New System.Drawing.Size(250, 20)
        Me.license_notxt.TabIndex = 35
        '
        'pincodetxt
        '
        Me.pincodetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pincodetxt.Location = New System.Drawing.Point(142, 329)
        Me.pincodetxt.Name = "pincodetxt"
        Me.pincodetxt.Size = New System.Drawing.Size(250, 20)
        Me.pincodetxt.TabIndex = 33
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.ForeColor = System.Drawing.Color.Black
        Me.Label77.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label77.Location = New System.Drawing.Point(4, 296)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(61, 13)
        Me.Label77.TabIndex = 30
        Me.Label77.Text = "Building No"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.ForeColor = System.Drawing.Color.Black
        Me.Label78.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label78.Location = New System.Drawing.Point(4, 225)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(88, 13)
        Me.Label78.TabIndex = 28
        Me.Label78.Text = "Street Name (En)"
        '
        'building_notxt
        '
        Me.building_notxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.building_notxt.Location = New System.Drawing.Point(142, 290)
        Me.building_notxt.Name = "building_notxt"
        Me.building_notxt.Size = New System.Drawing.Size(250, 20)
        Me.building_notxt.TabIndex = 31
        '
        'StreetNameEntxt
        '
        Me.StreetNameEntxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StreetNameEntxt.Location = New System.Drawing.Point(142, 218)
        Me.StreetNameEntxt.Name = "StreetNameEntxt"
        Me.StreetNameEntxt.Size = New System.Drawing.Size(250, 20)
        Me.StreetNameEntxt.TabIndex = 29
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.ForeColor = System.Drawing.Color.Black
        Me.Label75.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label75.Location = New System.Drawing.Point(416, 296)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(75, 13)
        Me.Label75.TabIndex = 26
        Me.Label75.Text = "Secondary No"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.ForeColor = System.Drawing.Color.Black
        Me.Label76.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label76.Location = New System.Drawing.Point(416, 116)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(79, 13)
        Me.Label76.TabIndex = 24
        Me.Label76.Text = "Province/State"
        '
        'PlotIdentificationtxt
        '
        Me.PlotIdentificationtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PlotIdentificationtxt.Location = New System.Drawing.Point(547, 289)
        Me.PlotIdentificationtxt.Name = "PlotIdentificationtxt"
        Me.PlotIdentificationtxt.Size = New System.Drawing.Size(250, 20)
        Me.PlotIdentificationtxt.TabIndex = 27
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.ForeColor = System.Drawing.Color.Black
        Me.Label73.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label73.Location = New System.Drawing.Point(6, 151)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(55, 13)
        Me.Label73.TabIndex = 22
        Me.Label73.Text = "City Name"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.ForeColor = System.Drawing.Color.Black
        Me.Label74.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label74.Location = New System.Drawing.Point(6, 113)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(43, 13)
        Me.Label74.TabIndex = 20
        Me.Label74.Text = "Country"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(416, 75)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(83, 13)
        Me.Label14.TabIndex = 18
        Me.Label14.Text = "Shop Type (AR)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(4, 75)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(83, 13)
        Me.Label13.TabIndex = 16
        Me.Label13.Text = "Shop Type (EN)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(416, 191)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(58, 13)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "District (Ar)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(6, 377)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 13)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Vat No."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(267, 407)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Mobile No."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(139, 407)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Lan No."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(416, 377)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "CR No."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(6, 191)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "District (En)"
        '
        'general_AR
        '
        Me.general_AR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.general_AR.Location = New System.Drawing.Point(547, 68)
        Me.general_AR.Name = "general_AR"
        Me.general_AR.Size = New System.Drawing.Size(250, 20)
        Me.general_AR.TabIndex = 19
        '
        'general_EN
        '
        Me.general_EN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.general_EN.Location = New System.Drawing.Point(142, 68)
        Me.general_EN.Name = "general_EN"
        Me.general_EN.Size = New System.Drawing.Size(250, 20)
        Me.general_EN.TabIndex = 17
        '
        'DistrictAr
        '
        Me.DistrictAr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DistrictAr.Location = New System.Drawing.Point(547, 184)
        Me.DistrictAr.Name = "DistrictAr"
        Me.DistrictAr.Size = New System.Drawing.Size(250, 20)
        Me.DistrictAr.TabIndex = 15
        '
        'vatnotxt
        '
        Me.vatnotxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.vatnotxt.Location = New System.Drawing.Point(142, 370)
        Me.vatnotxt.Name = "vatnotxt"
        Me.vatnotxt.Size = New System.Drawing.Size(250, 20)
        Me.vatnotxt.TabIndex = 13
        '
        'Mobilenotxt
        '
        Me.Mobilenotxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Mobilenotxt.Location = New System.Drawing.Point(270, 423)
        Me.Mobilenotxt.Name = "Mobilenotxt"
        Me.Mobilenotxt.Size = New System.Drawing.Size(122, 20)
        Me.Mobilenotxt.TabIndex = 11
        '
        'Lan_notxt
        '
        Me.Lan_notxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lan_notxt.Location = New System.Drawing.Point(141, 423)
        Me.Lan_notxt.Name = "Lan_notxt"
        Me.Lan_notxt.Size = New System.Drawing.Size(123, 20)
        Me.Lan_notxt.TabIndex = 10
        '
        'CRNotxt
        '
        Me.CRNotxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CRNotxt.Location = New System.Drawing.Point(547, 370)
        Me.CRNotxt.Name = "CRNotxt"
        Me.CRNotxt.Size = New System.Drawing.Size(250, 20)
        Me.CRNotxt.TabIndex = 7
        '
        'DistrictEn
        '
        Me.DistrictEn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DistrictEn.Location = New System.Drawing.Point(142, 184)
        Me.DistrictEn.Name = "DistrictEn"
        Me.DistrictEn.Size = New System.Drawing.Size(250, 20)
        Me.DistrictEn.TabIndex = 6
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.EXITBTN)
        Me.GroupBox3.Controls.Add(Me.savebtn)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 445)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(803, 45)
        Me.GroupBox3.TabIndex = 23
        Me.GroupBox3.TabStop = False
        '
        'EXITBTN
        '
        Me.EXITBTN.BackColor = System.Drawing.Color.DarkTurquoise
        Me.EXITBTN.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.EXITBTN.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.EXITBTN.Location = New System.Drawing.Point(495, 10)
        Me.EXITBTN.Name = "EXITBTN"
        Me.EXITBTN.Size = New System.Drawing.Size(75, 30)
        Me.EXITBTN.TabIndex = 1
        Me.EXITBTN.Text = "Exit"
        Me.EXITBTN.UseVisualStyleBackColor = False
        '
        'savebtn
        '
        Me.savebtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.savebtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.savebtn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.savebtn.Location = New System.Drawing.Point(303, 10)
        Me.savebtn.Name = "savebtn"
        Me.savebtn.Size = New System.Drawing.Size(75, 30)
        Me.savebtn.TabIndex = 0
        Me.savebtn.Text = "Save"
        Me.savebtn.UseVisualStyleBackColor = False
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label47.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label47.Font = New System.Drawing.Font("Courier New", 14.25!)
        Me.Label47.ForeColor = System.Drawing.Color.White
        Me.Label47.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label47.Location = New System.Drawing.Point(0, 0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(1023, 23)
        Me.Label47.TabIndex = 174
        Me.Label47.Text = "Branch Profile"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BranchProfileForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1023, 546)
        Me.Controls.Add(Me.Label47)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BranchProfileForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BranchProfileForm"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents EXITBTN As Button
    Friend WithEvents savebtn As Button
    Friend WithEvents Label47 As Label
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Additional_StreetNameArtxt As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents StreetNameArtxt As TextBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents browsebtn As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents cityname As ComboBox
    Friend WithEvents Label83 As Label
    Friend WithEvents Additional_StreetNameEntxt As TextBox
    Friend WithEvents statecomp As ComboBox
    Friend WithEvents countrycomp As ComboBox
    Friend WithEvents Label81 As Label
    Friend WithEvents emailtxt As TextBox
    Friend WithEvents Label79 As Label
    Friend WithEvents Label80 As Label
    Friend WithEvents license_notxt As TextBox
    Friend WithEvents pincodetxt As TextBox
    Friend WithEvents Label77 As Label
    Friend WithEvents Label78 As Label
    Friend WithEvents building_notxt As TextBox
    Friend WithEvents StreetNameEntxt As TextBox
    Friend WithEvents Label75 As Label
    Friend WithEvents Label76 As Label
    Friend WithEvents PlotIdentificationtxt As TextBox
    Friend WithEvents Label73 As Label
    Friend WithEvents Label74 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents general_AR As TextBox
    Friend WithEvents general_EN As TextBox
    Friend WithEvents DistrictAr As TextBox
    Friend WithEvents vatnotxt As TextBox
    Friend WithEvents Mobilenotxt As TextBox
    Friend WithEvents Lan_notxt As TextBox
    Friend WithEvents CRNotxt As TextBox
    Friend WithEvents DistrictEn As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents BranchtxtAR As TextBox
    Friend WithEvents BranchTxtEN As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents comptxtEN As TextBox
End Class
