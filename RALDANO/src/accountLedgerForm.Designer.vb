<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class accountLedgerForm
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
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.fieldsPanel = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ledger_name_txt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ledger_name_ar_txt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.alias_txt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.parentGroupCombo = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tax_no_txt = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cr_no_txt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.license_no_txt = New System.Windows.Forms.TextBox()
        Me.statuscheckbox = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lan_no_txt = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.mob_no_txt = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.email_txt = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.countryCombo = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.stateCombo = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cityCombo = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.district_txt = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.district_ar_txt = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.street_txt = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.street_ar_txt = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.add_street_txt = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.add_street_ar_txt = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.building_no_txt = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.plot_txt = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.subdivision_txt = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.pincode_txt = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.bank_name_txt = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.bank_ac_no_txt = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.ac_holder_txt = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.iban_txt = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.bank_branch_txt = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.swift_txt = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.clearbtn = New System.Windows.Forms.Button()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.fieldsPanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Headerlabel
        '
        Me.Headerlabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Headerlabel.BackColor = System.Drawing.Color.MediumTurquoise
        Me.Headerlabel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Headerlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Headerlabel.Location = New System.Drawing.Point(0, 0)
        Me.Headerlabel.Name = "Headerlabel"
        Me.Headerlabel.Size = New System.Drawing.Size(984, 30)
        Me.Headerlabel.TabIndex = 0
        Me.Headerlabel.Text = "Ledger Account"
        '
        'fieldsPanel
        '
        Me.fieldsPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fieldsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.fieldsPanel.AutoScroll = True
        Me.fieldsPanel.Controls.Add(Me.Label1)
        Me.fieldsPanel.Controls.Add(Me.ledger_name_txt)
        Me.fieldsPanel.Controls.Add(Me.Label2)
        Me.fieldsPanel.Controls.Add(Me.ledger_name_ar_txt)
        Me.fieldsPanel.Controls.Add(Me.Label3)
        Me.fieldsPanel.Controls.Add(Me.alias_txt)
        Me.fieldsPanel.Controls.Add(Me.Label4)
        Me.fieldsPanel.Controls.Add(Me.parentGroupCombo)
        Me.fieldsPanel.Controls.Add(Me.Label5)
        Me.fieldsPanel.Controls.Add(Me.tax_no_txt)
        Me.fieldsPanel.Controls.Add(Me.Label6)
        Me.fieldsPanel.Controls.Add(Me.cr_no_txt)
        Me.fieldsPanel.Controls.Add(Me.Label7)
        Me.fieldsPanel.Controls.Add(Me.license_no_txt)
        Me.fieldsPanel.Controls.Add(Me.statuscheckbox)
        Me.fieldsPanel.Controls.Add(Me.Label8)
        Me.fieldsPanel.Controls.Add(Me.lan_no_txt)
        Me.fieldsPanel.Controls.Add(Me.Label9)
        Me.fieldsPanel.Controls.Add(Me.mob_no_txt)
        Me.fieldsPanel.Controls.Add(Me.Label10)
        Me.fieldsPanel.Controls.Add(Me.email_txt)
        Me.fieldsPanel.Controls.Add(Me.Label11)
        Me.fieldsPanel.Controls.Add(Me.countryCombo)
        Me.fieldsPanel.Controls.Add(Me.Label12)
        Me.fieldsPanel.Controls.Add(Me.stateCombo)
        Me.fieldsPanel.Controls.Add(Me.Label13)
        Me.fieldsPanel.Controls.Add(Me.cityCombo)
        Me.fieldsPanel.Controls.Add(Me.Label14)
        Me.fieldsPanel.Controls.Add(Me.district_txt)
        Me.fieldsPanel.Controls.Add(Me.Label15)
        Me.fieldsPanel.Controls.Add(Me.district_ar_txt)
        Me.fieldsPanel.Controls.Add(Me.Label16)
        Me.fieldsPanel.Controls.Add(Me.street_txt)
        Me.fieldsPanel.Controls.Add(Me.Label17)
        Me.fieldsPanel.Controls.Add(Me.street_ar_txt)
        Me.fieldsPanel.Controls.Add(Me.Label18)
        Me.fieldsPanel.Controls.Add(Me.add_street_txt)
        Me.fieldsPanel.Controls.Add(Me.Label19)
        Me.fieldsPanel.Controls.Add(Me.add_street_ar_txt)
        Me.fieldsPanel.Controls.Add(Me.Label20)
        Me.fieldsPanel.Controls.Add(Me.building_no_txt)
        Me.fieldsPanel.Controls.Add(Me.Label21)
        Me.fieldsPanel.Controls.Add(Me.plot_txt)
        Me.fieldsPanel.Controls.Add(Me.Label22)
        Me.fieldsPanel.Controls.Add(Me.subdivision_txt)
        Me.fieldsPanel.Controls.Add(Me.Label23)
        Me.fieldsPanel.Controls.Add(Me.pincode_txt)
        Me.fieldsPanel.Controls.Add(Me.Label24)
        Me.fieldsPanel.Controls.Add(Me.bank_name_txt)
        Me.fieldsPanel.Controls.Add(Me.Label25)
        Me.fieldsPanel.Controls.Add(Me.bank_ac_no_txt)
        Me.fieldsPanel.Controls.Add(Me.Label26)
        Me.fieldsPanel.Controls.Add(Me.ac_holder_txt)
        Me.fieldsPanel.Controls.Add(Me.Label27)
        Me.fieldsPanel.Controls.Add(Me.iban_txt)
        Me.fieldsPanel.Controls.Add(Me.Label28)
        Me.fieldsPanel.Controls.Add(Me.bank_branch_txt)
        Me.fieldsPanel.Controls.Add(Me.Label29)
        Me.fieldsPanel.Controls.Add(Me.swift_txt)
        Me.fieldsPanel.Location = New System.Drawing.Point(0, 32)
        Me.fieldsPanel.Name = "fieldsPanel"
        Me.fieldsPanel.Size = New System.Drawing.Size(984, 220)
        Me.fieldsPanel.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Ledger Name"
        '
        'ledger_name_txt
        '
        Me.ledger_name_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ledger_name_txt.Location = New System.Drawing.Point(100, 6)
        Me.ledger_name_txt.Name = "ledger_name_txt"
        Me.ledger_name_txt.Size = New System.Drawing.Size(145, 20)
        Me.ledger_name_txt.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Name (Arabic)"
        '
        'ledger_name_ar_txt
        '
        Me.ledger_name_ar_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ledger_name_ar_txt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ledger_name_ar_txt.Location = New System.Drawing.Point(100, 32)
        Me.ledger_name_ar_txt.Name = "ledger_name_ar_txt"
        Me.ledger_name_ar_txt.Size = New System.Drawing.Size(145, 20)
        Me.ledger_name_ar_txt.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Alias"
        '
        'alias_txt
        '
        Me.alias_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.alias_txt.Location = New System.Drawing.Point(100, 58)
        Me.alias_txt.Name = "alias_txt"
        Me.alias_txt.Size = New System.Drawing.Size(145, 20)
        Me.alias_txt.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Parent Group"
        '
        'parentGroupCombo
        '
        Me.parentGroupCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.parentGroupCombo.FormattingEnabled = True
        Me.parentGroupCombo.Location = New System.Drawing.Point(100, 84)
        Me.parentGroupCombo.Name = "parentGroupCombo"
        Me.parentGroupCombo.Size = New System.Drawing.Size(145, 21)
        Me.parentGroupCombo.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 113)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Tax No"
        '
        'tax_no_txt
        '
        Me.tax_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tax_no_txt.Location = New System.Drawing.Point(100, 110)
        Me.tax_no_txt.Name = "tax_no_txt"
        Me.tax_no_txt.Size = New System.Drawing.Size(145, 20)
        Me.tax_no_txt.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 139)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "CR No"
        '
        'cr_no_txt
        '
        Me.cr_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cr_no_txt.Location = New System.Drawing.Point(100, 136)
        Me.cr_no_txt.Name = "cr_no_txt"
        Me.cr_no_txt.Size = New System.Drawing.Size(145, 20)
        Me.cr_no_txt.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 165)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "License No"
        '
        'license_no_txt
        '
        Me.license_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.license_no_txt.Location = New System.Drawing.Point(100, 162)
        Me.license_no_txt.Name = "license_no_txt"
        Me.license_no_txt.Size = New System.Drawing.Size(145, 20)
        Me.license_no_txt.TabIndex = 15
        '
        'statuscheckbox
        '
        Me.statuscheckbox.AutoSize = True
        Me.statuscheckbox.Checked = True
        Me.statuscheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.statuscheckbox.Location = New System.Drawing.Point(100, 190)
        Me.statuscheckbox.Name = "statuscheckbox"
        Me.statuscheckbox.Size = New System.Drawing.Size(80, 17)
        Me.statuscheckbox.TabIndex = 16
        Me.statuscheckbox.Text = "Active"
        Me.statuscheckbox.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(250, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Landline"
        '
        'lan_no_txt
        '
        Me.lan_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lan_no_txt.Location = New System.Drawing.Point(345, 6)
        Me.lan_no_txt.Name = "lan_no_txt"
        Me.lan_no_txt.Size = New System.Drawing.Size(145, 20)
        Me.lan_no_txt.TabIndex = 18
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(250, 35)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 13)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Mobile"
        '
        'mob_no_txt
        '
        Me.mob_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mob_no_txt.Location = New System.Drawing.Point(345, 32)
        Me.mob_no_txt.Name = "mob_no_txt"
        Me.mob_no_txt.Size = New System.Drawing.Size(145, 20)
        Me.mob_no_txt.TabIndex = 20
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(250, 61)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(90, 13)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Email"
        '
        'email_txt
        '
        Me.email_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.email_txt.Location = New System.Drawing.Point(345, 58)
        Me.email_txt.Name = "email_txt"
        Me.email_txt.Size = New System.Drawing.Size(145, 20)
        Me.email_txt.TabIndex = 22
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(250, 87)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(90, 13)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Country"
        '
        'countryCombo
        '
        Me.countryCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.countryCombo.FormattingEnabled = True
        Me.countryCombo.Location = New System.Drawing.Point(345, 84)
        Me.countryCombo.Name = "countryCombo"
        Me.countryCombo.Size = New System.Drawing.Size(145, 21)
        Me.countryCombo.TabIndex = 24
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(250, 113)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(90, 13)
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "Province"
        '
        'stateCombo
        '
        Me.stateCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.stateCombo.FormattingEnabled = True
        Me.stateCombo.Location = New System.Drawing.Point(345, 110)
        Me.stateCombo.Name = "stateCombo"
        Me.stateCombo.Size = New System.Drawing.Size(145, 21)
        Me.stateCombo.TabIndex = 26
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(250, 139)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(90, 13)
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "City"
        '
        'cityCombo
        '
        Me.cityCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cityCombo.FormattingEnabled = True
        Me.cityCombo.Location = New System.Drawing.Point(345, 136)
        Me.cityCombo.Name = "cityCombo"
        Me.cityCombo.Size = New System.Drawing.Size(145, 21)
        Me.cityCombo.TabIndex = 28
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(250, 165)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(90, 13)
        Me.Label14.TabIndex = 29
        Me.Label14.Text = "District"
        '
        'district_txt
        '
        Me.district_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.district_txt.Location = New System.Drawing.Point(345, 162)
        Me.district_txt.Name = "district_txt"
        Me.district_txt.Size = New System.Drawing.Size(145, 20)
        Me.district_txt.TabIndex = 30
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(250, 191)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(90, 13)
        Me.Label15.TabIndex = 31
        Me.Label15.Text = "District (Ar)"
        '
        'district_ar_txt
        '
        Me.district_ar_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.district_ar_txt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.district_ar_txt.Location = New System.Drawing.Point(345, 188)
        Me.district_ar_txt.Name = "district_ar_txt"
        Me.district_ar_txt.Size = New System.Drawing.Size(145, 20)
        Me.district_ar_txt.TabIndex = 32
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(495, 9)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(90, 13)
        Me.Label16.TabIndex = 33
        Me.Label16.Text = "Street"
        '
        'street_txt
        '
        Me.street_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.street_txt.Location = New System.Drawing.Point(590, 6)
        Me.street_txt.Name = "street_txt"
        Me.street_txt.Size = New System.Drawing.Size(145, 20)
        Me.street_txt.TabIndex = 34
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(495, 35)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(90, 13)
        Me.Label17.TabIndex = 35
        Me.Label17.Text = "Street (Ar)"
        '
        'street_ar_txt
        '
        Me.street_ar_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.street_ar_txt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.street_ar_txt.Location = New System.Drawing.Point(590, 32)
        Me.street_ar_txt.Name = "street_ar_txt"
        Me.street_ar_txt.Size = New System.Drawing.Size(145, 20)
        Me.street_ar_txt.TabIndex = 36
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(495, 61)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(90, 13)
        Me.Label18.TabIndex = 37
        Me.Label18.Text = "Addl. Street"
        '
        'add_street_txt
        '
        Me.add_street_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.add_street_txt.Location = New System.Drawing.Point(590, 58)
        Me.add_street_txt.Name = "add_street_txt"
        Me.add_street_txt.Size = New System.Drawing.Size(145, 20)
        Me.add_street_txt.TabIndex = 38
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(495, 87)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(90, 13)
        Me.Label19.TabIndex = 39
        Me.Label19.Text = "Addl. St. (Ar)"
        '
        'add_street_ar_txt
        '
        Me.add_street_ar_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.add_street_ar_txt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.add_street_ar_txt.Location = New System.Drawing.Point(590, 84)
        Me.add_street_ar_txt.Name = "add_street_ar_txt"
        Me.add_street_ar_txt.Size = New System.Drawing.Size(145, 20)
        Me.add_street_ar_txt.TabIndex = 40
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(495, 113)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(90, 13)
        Me.Label20.TabIndex = 41
        Me.Label20.Text = "Building No"
        '
        'building_no_txt
        '
        Me.building_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.building_no_txt.Location = New System.Drawing.Point(590, 110)
        Me.building_no_txt.Name = "building_no_txt"
        Me.building_no_txt.Size = New System.Drawing.Size(145, 20)
        Me.building_no_txt.TabIndex = 42
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(495, 139)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(90, 13)
        Me.Label21.TabIndex = 43
        Me.Label21.Text = "Plot Ident."
        '
        'plot_txt
        '
        Me.plot_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plot_txt.Location = New System.Drawing.Point(590, 136)
        Me.plot_txt.Name = "plot_txt"
        Me.plot_txt.Size = New System.Drawing.Size(145, 20)
        Me.plot_txt.TabIndex = 44
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(495, 165)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(90, 13)
        Me.Label22.TabIndex = 45
        Me.Label22.Text = "Sub Division"
        '
        'subdivision_txt
        '
        Me.subdivision_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.subdivision_txt.Location = New System.Drawing.Point(590, 162)
        Me.subdivision_txt.Name = "subdivision_txt"
        Me.subdivision_txt.Size = New System.Drawing.Size(145, 20)
        Me.subdivision_txt.TabIndex = 46
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(495, 191)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(90, 13)
        Me.Label23.TabIndex = 47
        Me.Label23.Text = "Postal Code"
        '
        'pincode_txt
        '
        Me.pincode_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pincode_txt.Location = New System.Drawing.Point(590, 188)
        Me.pincode_txt.Name = "pincode_txt"
        Me.pincode_txt.Size = New System.Drawing.Size(145, 20)
        Me.pincode_txt.TabIndex = 48
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(740, 9)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(90, 13)
        Me.Label24.TabIndex = 49
        Me.Label24.Text = "Bank Name"
        '
        'bank_name_txt
        '
        Me.bank_name_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.bank_name_txt.Location = New System.Drawing.Point(835, 6)
        Me.bank_name_txt.Name = "bank_name_txt"
        Me.bank_name_txt.Size = New System.Drawing.Size(145, 20)
        Me.bank_name_txt.TabIndex = 50
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(740, 35)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(90, 13)
        Me.Label25.TabIndex = 51
        Me.Label25.Text = "Account No"
        '
        'bank_ac_no_txt
        '
        Me.bank_ac_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.bank_ac_no_txt.Location = New System.Drawing.Point(835, 32)
        Me.bank_ac_no_txt.Name = "bank_ac_no_txt"
        Me.bank_ac_no_txt.Size = New System.Drawing.Size(145, 20)
        Me.bank_ac_no_txt.TabIndex = 52
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(740, 61)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(90, 13)
        Me.Label26.TabIndex = 53
        Me.Label26.Text = "A/c Holder"
        '
        'ac_holder_txt
        '
        Me.ac_holder_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ac_holder_txt.Location = New System.Drawing.Point(835, 58)
        Me.ac_holder_txt.Name = "ac_holder_txt"
        Me.ac_holder_txt.Size = New System.Drawing.Size(145, 20)
        Me.ac_holder_txt.TabIndex = 54
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(740, 87)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(90, 13)
        Me.Label27.TabIndex = 55
        Me.Label27.Text = "IBAN"
        '
        'iban_txt
        '
        Me.iban_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iban_txt.Location = New System.Drawing.Point(835, 84)
        Me.iban_txt.Name = "iban_txt"
        Me.iban_txt.Size = New System.Drawing.Size(145, 20)
        Me.iban_txt.TabIndex = 56
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(740, 113)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(90, 13)
        Me.Label28.TabIndex = 57
        Me.Label28.Text = "Bank Branch"
        '
        'bank_branch_txt
        '
        Me.bank_branch_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.bank_branch_txt.Location = New System.Drawing.Point(835, 110)
        Me.bank_branch_txt.Name = "bank_branch_txt"
        Me.bank_branch_txt.Size = New System.Drawing.Size(145, 20)
        Me.bank_branch_txt.TabIndex = 58
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(740, 139)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(90, 13)
        Me.Label29.TabIndex = 59
        Me.Label29.Text = "SWIFT/BIC"
        '
        'swift_txt
        '
        Me.swift_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.swift_txt.Location = New System.Drawing.Point(835, 136)
        Me.swift_txt.Name = "swift_txt"
        Me.swift_txt.Size = New System.Drawing.Size(145, 20)
        Me.swift_txt.TabIndex = 60
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.savebtn)
        Me.Panel1.Controls.Add(Me.clearbtn)
        Me.Panel1.Controls.Add(Me.exitbtn)
        Me.Panel1.Location = New System.Drawing.Point(0, 254)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(984, 46)
        Me.Panel1.TabIndex = 61
        '
        'savebtn
        '
        Me.savebtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.savebtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.savebtn.Location = New System.Drawing.Point(10, 6)
        Me.savebtn.Name = "savebtn"
        Me.savebtn.Size = New System.Drawing.Size(120, 32)
        Me.savebtn.TabIndex = 62
        Me.savebtn.Text = "Save"
        Me.savebtn.UseVisualStyleBackColor = False
        '
        'clearbtn
        '
        Me.clearbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.clearbtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.clearbtn.Location = New System.Drawing.Point(140, 6)
        Me.clearbtn.Name = "clearbtn"
        Me.clearbtn.Size = New System.Drawing.Size(120, 32)
        Me.clearbtn.TabIndex = 63
        Me.clearbtn.Text = "Clear"
        Me.clearbtn.UseVisualStyleBackColor = False
        '
        'exitbtn
        '
        Me.exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.exitbtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.exitbtn.Location = New System.Drawing.Point(270, 6)
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.Size = New System.Drawing.Size(120, 32)
        Me.exitbtn.TabIndex = 64
        Me.exitbtn.Text = "Exit"
        Me.exitbtn.UseVisualStyleBackColor = False
        '
        'accountLedgerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 300)
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.fieldsPanel)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "accountLedgerForm"
        Me.Text = "Ledger Account"
        Me.fieldsPanel.ResumeLayout(False)
        Me.fieldsPanel.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Headerlabel As System.Windows.Forms.Label
    Friend WithEvents fieldsPanel As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ledger_name_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ledger_name_ar_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents alias_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents parentGroupCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tax_no_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cr_no_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents license_no_txt As System.Windows.Forms.TextBox
    Friend WithEvents statuscheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lan_no_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents mob_no_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents email_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents countryCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents stateCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cityCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents district_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents district_ar_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents street_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents street_ar_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents add_street_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents add_street_ar_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents building_no_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents plot_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents subdivision_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents pincode_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents bank_name_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents bank_ac_no_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents ac_holder_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents iban_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents bank_branch_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents swift_txt As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents savebtn As System.Windows.Forms.Button
    Friend WithEvents clearbtn As System.Windows.Forms.Button
    Friend WithEvents exitbtn As System.Windows.Forms.Button
End Class
