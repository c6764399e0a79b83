<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CompanyProfile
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CompanyProfile))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.EXITBTN = New System.Windows.Forms.Button()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.general_AR = New System.Windows.Forms.TextBox()
        Me.general_EN = New System.Windows.Forms.TextBox()
        Me.DistrictAr = New System.Windows.Forms.TextBox()
        Me.vatnotxt = New System.Windows.Forms.TextBox()
        Me.Mobilenotxt = New System.Windows.Forms.TextBox()
        Me.Lan_notxt = New System.Windows.Forms.TextBox()
        Me.CRNotxt = New System.Windows.Forms.TextBox()
        Me.DistrictEn = New System.Windows.Forms.TextBox()
        Me.comptxtAR = New System.Windows.Forms.TextBox()
        Me.comptxtEN = New System.Windows.Forms.TextBox()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.BackColor = System.Drawing.Color.MintCream
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Name = "TabPage1"
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.EXITBTN)
        Me.GroupBox3.Controls.Add(Me.savebtn)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'EXITBTN
        '
        resources.ApplyResources(Me.EXITBTN, "EXITBTN")
        Me.EXITBTN.BackColor = System.Drawing.Color.DarkTurquoise
        Me.EXITBTN.Name = "EXITBTN"
        Me.EXITBTN.UseVisualStyleBackColor = False
        '
        'savebtn
        '
        resources.ApplyResources(Me.savebtn, "savebtn")
        Me.savebtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.savebtn.Name = "savebtn"
        Me.savebtn.UseVisualStyleBackColor = False
        '
        'GroupBox5
        '
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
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
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.general_AR)
        Me.GroupBox5.Controls.Add(Me.general_EN)
        Me.GroupBox5.Controls.Add(Me.DistrictAr)
        Me.GroupBox5.Controls.Add(Me.vatnotxt)
        Me.GroupBox5.Controls.Add(Me.Mobilenotxt)
        Me.GroupBox5.Controls.Add(Me.Lan_notxt)
        Me.GroupBox5.Controls.Add(Me.CRNotxt)
        Me.GroupBox5.Controls.Add(Me.DistrictEn)
        Me.GroupBox5.Controls.Add(Me.comptxtAR)
        Me.GroupBox5.Controls.Add(Me.comptxtEN)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Name = "Label8"
        '
        'Additional_StreetNameArtxt
        '
        resources.ApplyResources(Me.Additional_StreetNameArtxt, "Additional_StreetNameArtxt")
        Me.Additional_StreetNameArtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Additional_StreetNameArtxt.Name = "Additional_StreetNameArtxt"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Name = "Label7"
        '
        'StreetNameArtxt
        '
        resources.ApplyResources(Me.StreetNameArtxt, "StreetNameArtxt")
        Me.StreetNameArtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StreetNameArtxt.Name = "StreetNameArtxt"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'browsebtn
        '
        resources.ApplyResources(Me.browsebtn, "browsebtn")
        Me.browsebtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.browsebtn.Name = "browsebtn"
        Me.browsebtn.UseVisualStyleBackColor = False
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.BackColor = System.Drawing.Color.DarkTurquoise
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'cityname
        '
        resources.ApplyResources(Me.cityname, "cityname")
        Me.cityname.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cityname.FormattingEnabled = True
        Me.cityname.Name = "cityname"
        '
        'Label83
        '
        resources.ApplyResources(Me.Label83, "Label83")
        Me.Label83.ForeColor = System.Drawing.Color.Black
        Me.Label83.Name = "Label83"
        '
        'Additional_StreetNameEntxt
        '
        resources.ApplyResources(Me.Additional_StreetNameEntxt, "Additional_StreetNameEntxt")
        Me.Additional_StreetNameEntxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Additional_StreetNameEntxt.Name = "Additional_StreetNameEntxt"
        '
        'statecomp
        '
        resources.ApplyResources(Me.statecomp, "statecomp")
        Me.statecomp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.statecomp.FormattingEnabled = True
        Me.statecomp.Name = "statecomp"
        '
        'countrycomp
        '
        resources.ApplyResources(Me.countrycomp, "countrycomp")
        Me.countrycomp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.countrycomp.FormattingEnabled = True
        Me.countrycomp.Name = "countrycomp"
        '
        'Label81
        '
        resources.ApplyResources(Me.Label81, "Label81")
        Me.Label81.ForeColor = System.Drawing.Color.Black
        Me.Label81.Name = "Label81"
        '
        'emailtxt
        '
        resources.ApplyResources(Me.emailtxt, "emailtxt")
        Me.emailtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.emailtxt.Name = "emailtxt"
        '
        'Label79
        '
        resources.ApplyResources(Me.Label79, "Label79")
        Me.Label79.ForeColor = System.Drawing.Color.Black
        Me.Label79.Name = "Label79"
        '
        'Label80
        '
        resources.ApplyResources(Me.Label80, "Label80")
        Me.Label80.ForeColor = System.Drawing.Color.Black
        Me.Label80.Name = "Label80"
        '
        'license_notxt
        '
        resources.ApplyResources(Me.license_notxt, "license_notxt")
        Me.license_notxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.license_notxt.Name = "license_notxt"
        '
        'pincodetxt
        '
        resources.ApplyResources(Me.pincodetxt, "pincodetxt")
        Me.pincodetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pincodetxt.Name = "pincodetxt"
        '
        'Label77
        '
        resources.ApplyResources(Me.Label77, "Label77")
        Me.Label77.ForeColor = System.Drawing.Color.Black
        Me.Label77.Name = "Label77"
        '
        'Label78
        '
        resources.ApplyResources(Me.Label78, "Label78")
        Me.Label78.ForeColor = System.Drawing.Color.Black
        Me.Label78.Name = "Label78"
        '
        'building_notxt
        '
        resources.ApplyResources(Me.building_notxt, "building_notxt")
        Me.building_notxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.building_notxt.Name = "building_notxt"
        '
        'StreetNameEntxt
        '
        resources.ApplyResources(Me.StreetNameEntxt, "StreetNameEntxt")
        Me.StreetNameEntxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StreetNameEntxt.Name = "StreetNameEntxt"
        '
        'Label75
        '
        resources.ApplyResources(Me.Label75, "Label75")
        Me.Label75.ForeColor = System.Drawing.Color.Black
        Me.Label75.Name = "Label75"
        '
        'Label76
        '
        resources.ApplyResources(Me.Label76, "Label76")
        Me.Label76.ForeColor = System.Drawing.Color.Black
        Me.Label76.Name = "Label76"
        '
        'PlotIdentificationtxt
        '
        resources.ApplyResources(Me.PlotIdentificationtxt, "PlotIdentificationtxt")
        Me.PlotIdentificationtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PlotIdentificationtxt.Name = "PlotIdentificationtxt"
        '
        'Label73
        '
        resources.ApplyResources(Me.Label73, "Label73")
        Me.Label73.ForeColor = System.Drawing.Color.Black
        Me.Label73.Name = "Label73"
        '
        'Label74
        '
        resources.ApplyResources(Me.Label74, "Label74")
        Me.Label74.ForeColor = System.Drawing.Color.Black
        Me.Label74.Name = "Label74"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Name = "Label14"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Name = "Label13"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Name = "Label12"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Name = "Label10"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'general_AR
        '
        resources.ApplyResources(Me.general_AR, "general_AR")
        Me.general_AR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.general_AR.Name = "general_AR"
        '
        'general_EN
        '
        resources.ApplyResources(Me.general_EN, "general_EN")
        Me.general_EN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.general_EN.Name = "general_EN"
        '
        'DistrictAr
        '
        resources.ApplyResources(Me.DistrictAr, "DistrictAr")
        Me.DistrictAr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DistrictAr.Name = "DistrictAr"
        '
        'vatnotxt
        '
        resources.ApplyResources(Me.vatnotxt, "vatnotxt")
        Me.vatnotxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.vatnotxt.Name = "vatnotxt"
        '
        'Mobilenotxt
        '
        resources.ApplyResources(Me.Mobilenotxt, "Mobilenotxt")
        Me.Mobilenotxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Mobilenotxt.Name = "Mobilenotxt"
        '
        'Lan_notxt
        '
        resources.ApplyResources(Me.Lan_notxt, "Lan_notxt")
        Me.Lan_notxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lan_notxt.Name = "Lan_notxt"
        '
        'CRNotxt
        '
        resources.ApplyResources(Me.CRNotxt, "CRNotxt")
        Me.CRNotxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CRNotxt.Name = "CRNotxt"
        '
        'DistrictEn
        '
        resources.ApplyResources(Me.DistrictEn, "DistrictEn")
        Me.DistrictEn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DistrictEn.Name = "DistrictEn"
        '
        'comptxtAR
        '
        resources.ApplyResources(Me.comptxtAR, "comptxtAR")
        Me.comptxtAR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.comptxtAR.Name = "comptxtAR"
        '
        'comptxtEN
        '
        resources.ApplyResources(Me.comptxtEN, "comptxtEN")
        Me.comptxtEN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.comptxtEN.Name = "comptxtEN"
        '
        'Headerlabel
        '
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Headerlabel.ForeColor = System.Drawing.Color.White
        Me.Headerlabel.Name = "Headerlabel"
        '
        'CompanyProfile
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "CompanyProfile"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents GroupBox5 As GroupBox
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
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents general_AR As TextBox
    Friend WithEvents general_EN As TextBox
    Friend WithEvents DistrictAr As TextBox
    Friend WithEvents vatnotxt As TextBox
    Friend WithEvents Mobilenotxt As TextBox
    Friend WithEvents Lan_notxt As TextBox
    Friend WithEvents CRNotxt As TextBox
    Friend WithEvents DistrictEn As TextBox
    Friend WithEvents comptxtAR As TextBox
    Friend WithEvents comptxtEN As TextBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents EXITBTN As Button
    Friend WithEvents savebtn As Button
    Friend WithEvents Headerlabel As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents browsebtn As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label7 As Label
    Friend WithEvents StreetNameArtxt As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Additional_StreetNameArtxt As TextBox
End Class
