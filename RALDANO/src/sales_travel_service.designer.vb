Partial Class sales_travel_service
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sales_travel_service))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.caption_label = New System.Windows.Forms.Label()
        Me.total_net_amt = New System.Windows.Forms.Label()
        Me.total_vat_amt = New System.Windows.Forms.TextBox()
        Me.to_bank_ref_no_txt = New System.Windows.Forms.TextBox()
        Me.tot_gross_amt = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.to_display_name_comp = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.deletebtn = New System.Windows.Forms.Button()
        Me.save_pdf_check = New System.Windows.Forms.CheckBox()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.Clearbtn = New System.Windows.Forms.Button()
        Me.Printcheck = New System.Windows.Forms.CheckBox()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.invoicenotxt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.salesdate = New System.Windows.Forms.DateTimePicker()
        Me.GunaLinePanel4 = New Guna.UI.WinForms.GunaLinePanel()
        Me.int_radio_btn = New Guna.UI.WinForms.GunaRadioButton()
        Me.hijri_date_txt = New System.Windows.Forms.TextBox()
        Me.domestic_radio_btn = New Guna.UI.WinForms.GunaRadioButton()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.TimePicker = New System.Windows.Forms.DateTimePicker()
        Me.edit = New System.Windows.Forms.Button()
        Me.forwardbtn = New System.Windows.Forms.Button()
        Me.backbtn = New System.Windows.Forms.Button()
        Me.searchPanel = New System.Windows.Forms.Panel()
        Me.invalid_number_labl = New System.Windows.Forms.Label()
        Me.Okbtnpanel = New System.Windows.Forms.Button()
        Me.Exitpanel = New System.Windows.Forms.Button()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Edittxt = New System.Windows.Forms.TextBox()
        Me.GunaGroupBox1 = New Guna.UI.WinForms.GunaGroupBox()
        Me.GunaLinePanel3 = New Guna.UI.WinForms.GunaLinePanel()
        Me.Agent_no_txt = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Supp_tel_no_txt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.sup_vat_no_txt = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.suppliercombo = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.new_supplier_btn = New System.Windows.Forms.Button()
        Me.flight_no_txt = New System.Windows.Forms.ComboBox()
        Me.baggage_txt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ref_no_txt = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.arival_time = New System.Windows.Forms.DateTimePicker()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.issuing_date_picker = New System.Windows.Forms.DateTimePicker()
        Me.arival_date = New System.Windows.Forms.DateTimePicker()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.departure_time = New System.Windows.Forms.DateTimePicker()
        Me.ticket_no_txt = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.travel_to_comb = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.travel_from_comb = New System.Windows.Forms.ComboBox()
        Me.class_txt = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.departure_date = New System.Windows.Forms.DateTimePicker()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.from_bank_ref_no_txt = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.from_display_name_comp = New System.Windows.Forms.ComboBox()
        Me.airline_gross_amt = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.GunaGroupBox2 = New Guna.UI.WinForms.GunaGroupBox()
        Me.GunaLinePanel1 = New Guna.UI.WinForms.GunaLinePanel()
        Me.whatsapp_no = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.passenger_email_id = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Passport_no = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.national_id = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Home_mobile_no_txt = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Local_mobile_no = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Passenger_name_txt = New System.Windows.Forms.ComboBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.email_txt = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.customer_vat_no_txt = New System.Windows.Forms.TextBox()
        Me.mobile_txt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.customercombo = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.DataGridView1 = New Guna.UI.WinForms.GunaDataGridView()
        Me.Airline = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Passenger = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Travelfrom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.travelto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ticket = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Referance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Gross = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Vat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Net = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.vat_amt_txt = New System.Windows.Forms.TextBox()
        Me.gross_amt = New System.Windows.Forms.TextBox()
        Me.net_amt_txt = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.airlines_tax_amt = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.service_amt_txt = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.GunaGroupBox5 = New Guna.UI.WinForms.GunaGroupBox()
        Me.airlines_net_amt = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.GunaGroupBox6 = New Guna.UI.WinForms.GunaGroupBox()
        Me.service_amt_incl_tax_txt = New System.Windows.Forms.TextBox()
        Me.incl_sale_price_check = New System.Windows.Forms.CheckBox()
        Me.save_btn = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.userlabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GunaLinePanel4.SuspendLayout()
        Me.searchPanel.SuspendLayout()
        Me.GunaGroupBox1.SuspendLayout()
        Me.GunaLinePanel3.SuspendLayout()
        Me.GunaGroupBox2.SuspendLayout()
        Me.GunaLinePanel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GunaGroupBox5.SuspendLayout()
        Me.GunaGroupBox6.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'caption_label
        '
        Me.caption_label.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.caption_label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.caption_label, "caption_label")
        Me.caption_label.ForeColor = System.Drawing.Color.AliceBlue
        Me.caption_label.Name = "caption_label"
        '
        'total_net_amt
        '
        resources.ApplyResources(Me.total_net_amt, "total_net_amt")
        Me.total_net_amt.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.total_net_amt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.total_net_amt.ForeColor = System.Drawing.Color.Yellow
        Me.total_net_amt.Name = "total_net_amt"
        '
        'total_vat_amt
        '
        resources.ApplyResources(Me.total_vat_amt, "total_vat_amt")
        Me.total_vat_amt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.total_vat_amt.Name = "total_vat_amt"
        '
        'to_bank_ref_no_txt
        '
        resources.ApplyResources(Me.to_bank_ref_no_txt, "to_bank_ref_no_txt")
        Me.to_bank_ref_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.to_bank_ref_no_txt.Name = "to_bank_ref_no_txt"
        '
        'tot_gross_amt
        '
        resources.ApplyResources(Me.tot_gross_amt, "tot_gross_amt")
        Me.tot_gross_amt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tot_gross_amt.Name = "tot_gross_amt"
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.ForeColor = System.Drawing.Color.Black
        Me.Label57.Name = "Label57"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Name = "Label26"
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.Name = "Label52"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Name = "Label33"
        '
        'to_display_name_comp
        '
        resources.ApplyResources(Me.to_display_name_comp, "to_display_name_comp")
        Me.to_display_name_comp.FormattingEnabled = True
        Me.to_display_name_comp.Name = "to_display_name_comp"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Name = "Label36"
        '
        'deletebtn
        '
        Me.deletebtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.deletebtn, "deletebtn")
        Me.deletebtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.deletebtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.deletebtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.deletebtn.ForeColor = System.Drawing.Color.Black
        Me.deletebtn.Image = My.Resources.Resources.delete1
        Me.deletebtn.Name = "deletebtn"
        Me.deletebtn.UseVisualStyleBackColor = False
        '
        'save_pdf_check
        '
        resources.ApplyResources(Me.save_pdf_check, "save_pdf_check")
        Me.save_pdf_check.Name = "save_pdf_check"
        Me.save_pdf_check.UseVisualStyleBackColor = True
        '
        'exitbtn
        '
        Me.exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.exitbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.exitbtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.exitbtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.ForeColor = System.Drawing.Color.Black
        Me.exitbtn.Image = My.Resources.Resources.Users_Exit_icon
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.UseVisualStyleBackColor = False
        '
        'Clearbtn
        '
        Me.Clearbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.Clearbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Clearbtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Clearbtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        resources.ApplyResources(Me.Clearbtn, "Clearbtn")
        Me.Clearbtn.ForeColor = System.Drawing.Color.Black
        Me.Clearbtn.Image = My.Resources.Resources.Refresh1
        Me.Clearbtn.Name = "Clearbtn"
        Me.Clearbtn.UseVisualStyleBackColor = False
        '
        'Printcheck
        '
        resources.ApplyResources(Me.Printcheck, "Printcheck")
        Me.Printcheck.Checked = True
        Me.Printcheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Printcheck.Name = "Printcheck"
        Me.Printcheck.UseVisualStyleBackColor = True
        '
        'savebtn
        '
        Me.savebtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.savebtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.savebtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.savebtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        resources.ApplyResources(Me.savebtn, "savebtn")
        Me.savebtn.ForeColor = System.Drawing.Color.Black
        Me.savebtn.Name = "savebtn"
        Me.savebtn.UseVisualStyleBackColor = False
        '
        'invoicenotxt
        '
        Me.invoicenotxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.invoicenotxt, "invoicenotxt")
        Me.invoicenotxt.Name = "invoicenotxt"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Name = "Label21"
        '
        'salesdate
        '
        resources.ApplyResources(Me.salesdate, "salesdate")
        Me.salesdate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.salesdate.Name = "salesdate"
        '
        'GunaLinePanel4
        '
        Me.GunaLinePanel4.BackColor = System.Drawing.Color.MintCream
        Me.GunaLinePanel4.Controls.Add(Me.int_radio_btn)
        Me.GunaLinePanel4.Controls.Add(Me.hijri_date_txt)
        Me.GunaLinePanel4.Controls.Add(Me.domestic_radio_btn)
        Me.GunaLinePanel4.Controls.Add(Me.Label42)
        Me.GunaLinePanel4.Controls.Add(Me.TimePicker)
        Me.GunaLinePanel4.Controls.Add(Me.salesdate)
        Me.GunaLinePanel4.Controls.Add(Me.Label21)
        Me.GunaLinePanel4.Controls.Add(Me.Label2)
        Me.GunaLinePanel4.Controls.Add(Me.edit)
        Me.GunaLinePanel4.Controls.Add(Me.forwardbtn)
        Me.GunaLinePanel4.Controls.Add(Me.invoicenotxt)
        Me.GunaLinePanel4.Controls.Add(Me.backbtn)
        resources.ApplyResources(Me.GunaLinePanel4, "GunaLinePanel4")
        Me.GunaLinePanel4.LineBottom = 1
        Me.GunaLinePanel4.LineColor = System.Drawing.Color.IndianRed
        Me.GunaLinePanel4.LineLeft = 1
        Me.GunaLinePanel4.LineRight = 1
        Me.GunaLinePanel4.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.GunaLinePanel4.LineTop = 1
        Me.GunaLinePanel4.Name = "GunaLinePanel4"
        '
        'int_radio_btn
        '
        Me.int_radio_btn.BackColor = System.Drawing.Color.Transparent
        Me.int_radio_btn.BaseColor = System.Drawing.SystemColors.Control
        Me.int_radio_btn.CheckedOffColor = System.Drawing.Color.Gray
        Me.int_radio_btn.CheckedOnColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.int_radio_btn.FillColor = System.Drawing.Color.White
        resources.ApplyResources(Me.int_radio_btn, "int_radio_btn")
        Me.int_radio_btn.ForeColor = System.Drawing.Color.Black
        Me.int_radio_btn.Name = "int_radio_btn"
        '
        'hijri_date_txt
        '
        resources.ApplyResources(Me.hijri_date_txt, "hijri_date_txt")
        Me.hijri_date_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hijri_date_txt.Name = "hijri_date_txt"
        Me.hijri_date_txt.ReadOnly = True
        '
        'domestic_radio_btn
        '
        Me.domestic_radio_btn.BackColor = System.Drawing.Color.Transparent
        Me.domestic_radio_btn.BaseColor = System.Drawing.SystemColors.Control
        Me.domestic_radio_btn.CheckedOffColor = System.Drawing.Color.Gray
        Me.domestic_radio_btn.CheckedOnColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.domestic_radio_btn.FillColor = System.Drawing.Color.White
        resources.ApplyResources(Me.domestic_radio_btn, "domestic_radio_btn")
        Me.domestic_radio_btn.ForeColor = System.Drawing.Color.Black
        Me.domestic_radio_btn.Name = "domestic_radio_btn"
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.ForeColor = System.Drawing.Color.Black
        Me.Label42.Name = "Label42"
        '
        'TimePicker
        '
        resources.ApplyResources(Me.TimePicker, "TimePicker")
        Me.TimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.TimePicker.Name = "TimePicker"
        '
        'edit
        '
        Me.edit.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.edit, "edit")
        Me.edit.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.edit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.edit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.edit.Image = My.Resources.Resources.search
        Me.edit.Name = "edit"
        Me.edit.UseVisualStyleBackColor = False
        '
        'forwardbtn
        '
        Me.forwardbtn.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.forwardbtn, "forwardbtn")
        Me.forwardbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.forwardbtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.forwardbtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.forwardbtn.Image = My.Resources.Resources.right_arrow
        Me.forwardbtn.Name = "forwardbtn"
        Me.forwardbtn.UseVisualStyleBackColor = False
        '
        'backbtn
        '
        Me.backbtn.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.backbtn, "backbtn")
        Me.backbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.backbtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.backbtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.backbtn.Image = My.Resources.Resources.left_arrow
        Me.backbtn.Name = "backbtn"
        Me.backbtn.UseVisualStyleBackColor = False
        '
        'searchPanel
        '
        Me.searchPanel.BackColor = System.Drawing.Color.Transparent
        Me.searchPanel.Controls.Add(Me.invalid_number_labl)
        Me.searchPanel.Controls.Add(Me.Okbtnpanel)
        Me.searchPanel.Controls.Add(Me.Exitpanel)
        Me.searchPanel.Controls.Add(Me.Label37)
        Me.searchPanel.Controls.Add(Me.Edittxt)
        resources.ApplyResources(Me.searchPanel, "searchPanel")
        Me.searchPanel.Name = "searchPanel"
        '
        'invalid_number_labl
        '
        resources.ApplyResources(Me.invalid_number_labl, "invalid_number_labl")
        Me.invalid_number_labl.ForeColor = System.Drawing.Color.Maroon
        Me.invalid_number_labl.Name = "invalid_number_labl"
        '
        'Okbtnpanel
        '
        Me.Okbtnpanel.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.Okbtnpanel, "Okbtnpanel")
        Me.Okbtnpanel.Image = My.Resources.Resources.search_icon__1_
        Me.Okbtnpanel.Name = "Okbtnpanel"
        Me.Okbtnpanel.UseVisualStyleBackColor = False
        '
        'Exitpanel
        '
        Me.Exitpanel.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.Exitpanel, "Exitpanel")
        Me.Exitpanel.Image = My.Resources.Resources.Users_Exit_icon
        Me.Exitpanel.Name = "Exitpanel"
        Me.Exitpanel.UseVisualStyleBackColor = False
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'Edittxt
        '
        resources.ApplyResources(Me.Edittxt, "Edittxt")
        Me.Edittxt.Name = "Edittxt"
        '
        'GunaGroupBox1
        '
        Me.GunaGroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GunaGroupBox1.BaseColor = System.Drawing.Color.White
        Me.GunaGroupBox1.BorderColor = System.Drawing.Color.Gainsboro
        Me.GunaGroupBox1.Controls.Add(Me.GunaLinePanel3)
        resources.ApplyResources(Me.GunaGroupBox1, "GunaGroupBox1")
        Me.GunaGroupBox1.ForeColor = System.Drawing.Color.White
        Me.GunaGroupBox1.LineColor = System.Drawing.Color.DodgerBlue
        Me.GunaGroupBox1.LineTop = 25
        Me.GunaGroupBox1.Name = "GunaGroupBox1"
        Me.GunaGroupBox1.Radius = 20
        Me.GunaGroupBox1.TextLocation = New System.Drawing.Point(600, 8)
        '
        'GunaLinePanel3
        '
        resources.ApplyResources(Me.GunaLinePanel3, "GunaLinePanel3")
        Me.GunaLinePanel3.BackColor = System.Drawing.Color.White
        Me.GunaLinePanel3.Controls.Add(Me.Agent_no_txt)
        Me.GunaLinePanel3.Controls.Add(Me.Label14)
        Me.GunaLinePanel3.Controls.Add(Me.Supp_tel_no_txt)
        Me.GunaLinePanel3.Controls.Add(Me.Label1)
        Me.GunaLinePanel3.Controls.Add(Me.sup_vat_no_txt)
        Me.GunaLinePanel3.Controls.Add(Me.Label34)
        Me.GunaLinePanel3.Controls.Add(Me.suppliercombo)
        Me.GunaLinePanel3.Controls.Add(Me.Label3)
        Me.GunaLinePanel3.Controls.Add(Me.new_supplier_btn)
        Me.GunaLinePanel3.LineBottom = 1
        Me.GunaLinePanel3.LineColor = System.Drawing.Color.Black
        Me.GunaLinePanel3.LineLeft = 1
        Me.GunaLinePanel3.LineRight = 1
        Me.GunaLinePanel3.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.GunaLinePanel3.LineTop = 1
        Me.GunaLinePanel3.Name = "GunaLinePanel3"
        '
        'Agent_no_txt
        '
        resources.ApplyResources(Me.Agent_no_txt, "Agent_no_txt")
        Me.Agent_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Agent_no_txt.Name = "Agent_no_txt"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Name = "Label14"
        '
        'Supp_tel_no_txt
        '
        resources.ApplyResources(Me.Supp_tel_no_txt, "Supp_tel_no_txt")
        Me.Supp_tel_no_txt.BackColor = System.Drawing.Color.White
        Me.Supp_tel_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Supp_tel_no_txt.Name = "Supp_tel_no_txt"
        Me.Supp_tel_no_txt.ReadOnly = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'sup_vat_no_txt
        '
        resources.ApplyResources(Me.sup_vat_no_txt, "sup_vat_no_txt")
        Me.sup_vat_no_txt.BackColor = System.Drawing.Color.White
        Me.sup_vat_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sup_vat_no_txt.Name = "sup_vat_no_txt"
        Me.sup_vat_no_txt.ReadOnly = True
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Name = "Label34"
        '
        'suppliercombo
        '
        resources.ApplyResources(Me.suppliercombo, "suppliercombo")
        Me.suppliercombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.suppliercombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.suppliercombo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.suppliercombo.FormattingEnabled = True
        Me.suppliercombo.Name = "suppliercombo"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
        '
        'new_supplier_btn
        '
        resources.ApplyResources(Me.new_supplier_btn, "new_supplier_btn")
        Me.new_supplier_btn.Image = My.Resources.Resources.add_small
        Me.new_supplier_btn.Name = "new_supplier_btn"
        Me.new_supplier_btn.UseVisualStyleBackColor = True
        '
        'flight_no_txt
        '
        Me.flight_no_txt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.flight_no_txt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.flight_no_txt.FormattingEnabled = True
        resources.ApplyResources(Me.flight_no_txt, "flight_no_txt")
        Me.flight_no_txt.Name = "flight_no_txt"
        '
        'baggage_txt
        '
        Me.baggage_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.baggage_txt, "baggage_txt")
        Me.baggage_txt.Name = "baggage_txt"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Name = "Label16"
        '
        'ref_no_txt
        '
        Me.ref_no_txt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ref_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ref_no_txt, "ref_no_txt")
        Me.ref_no_txt.Name = "ref_no_txt"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Name = "Label11"
        '
        'arival_time
        '
        Me.arival_time.Format = System.Windows.Forms.DateTimePickerFormat.Time
        resources.ApplyResources(Me.arival_time, "arival_time")
        Me.arival_time.Name = "arival_time"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Name = "Label38"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Name = "Label18"
        '
        'issuing_date_picker
        '
        Me.issuing_date_picker.Checked = False
        Me.issuing_date_picker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.issuing_date_picker, "issuing_date_picker")
        Me.issuing_date_picker.Name = "issuing_date_picker"
        '
        'arival_date
        '
        Me.arival_date.Checked = False
        Me.arival_date.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.arival_date, "arival_date")
        Me.arival_date.Name = "arival_date"
        Me.arival_date.ShowCheckBox = True
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Name = "Label35"
        '
        'departure_time
        '
        Me.departure_time.Format = System.Windows.Forms.DateTimePickerFormat.Time
        resources.ApplyResources(Me.departure_time, "departure_time")
        Me.departure_time.Name = "departure_time"
        '
        'ticket_no_txt
        '
        Me.ticket_no_txt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ticket_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ticket_no_txt, "ticket_no_txt")
        Me.ticket_no_txt.Name = "ticket_no_txt"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Name = "Label20"
        '
        'travel_to_comb
        '
        Me.travel_to_comb.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.travel_to_comb.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.travel_to_comb.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.travel_to_comb.FormattingEnabled = True
        resources.ApplyResources(Me.travel_to_comb, "travel_to_comb")
        Me.travel_to_comb.Name = "travel_to_comb"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Name = "Label13"
        '
        'travel_from_comb
        '
        Me.travel_from_comb.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.travel_from_comb.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.travel_from_comb.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.travel_from_comb.FormattingEnabled = True
        resources.ApplyResources(Me.travel_from_comb, "travel_from_comb")
        Me.travel_from_comb.Name = "travel_from_comb"
        '
        'class_txt
        '
        Me.class_txt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.class_txt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.class_txt.FormattingEnabled = True
        resources.ApplyResources(Me.class_txt, "class_txt")
        Me.class_txt.Name = "class_txt"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Name = "Label17"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Name = "Label12"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Name = "Label19"
        '
        'departure_date
        '
        Me.departure_date.Checked = False
        Me.departure_date.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.departure_date, "departure_date")
        Me.departure_date.Name = "departure_date"
        Me.departure_date.ShowCheckBox = True
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Name = "Label28"
        '
        'from_bank_ref_no_txt
        '
        Me.from_bank_ref_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.from_bank_ref_no_txt, "from_bank_ref_no_txt")
        Me.from_bank_ref_no_txt.Name = "from_bank_ref_no_txt"
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Name = "Label27"
        '
        'from_display_name_comp
        '
        resources.ApplyResources(Me.from_display_name_comp, "from_display_name_comp")
        Me.from_display_name_comp.FormattingEnabled = True
        Me.from_display_name_comp.Name = "from_display_name_comp"
        '
        'airline_gross_amt
        '
        Me.airline_gross_amt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.airline_gross_amt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.airline_gross_amt, "airline_gross_amt")
        Me.airline_gross_amt.Name = "airline_gross_amt"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Name = "Label29"
        '
        'GunaGroupBox2
        '
        Me.GunaGroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GunaGroupBox2.BaseColor = System.Drawing.Color.White
        Me.GunaGroupBox2.BorderColor = System.Drawing.Color.Gainsboro
        Me.GunaGroupBox2.Controls.Add(Me.GunaLinePanel1)
        resources.ApplyResources(Me.GunaGroupBox2, "GunaGroupBox2")
        Me.GunaGroupBox2.ForeColor = System.Drawing.Color.White
        Me.GunaGroupBox2.LineColor = System.Drawing.Color.DodgerBlue
        Me.GunaGroupBox2.LineTop = 25
        Me.GunaGroupBox2.Name = "GunaGroupBox2"
        Me.GunaGroupBox2.Radius = 20
        Me.GunaGroupBox2.TextLocation = New System.Drawing.Point(600, 8)
        '
        'GunaLinePanel1
        '
        resources.ApplyResources(Me.GunaLinePanel1, "GunaLinePanel1")
        Me.GunaLinePanel1.BackColor = System.Drawing.Color.White
        Me.GunaLinePanel1.Controls.Add(Me.flight_no_txt)
        Me.GunaLinePanel1.Controls.Add(Me.whatsapp_no)
        Me.GunaLinePanel1.Controls.Add(Me.baggage_txt)
        Me.GunaLinePanel1.Controls.Add(Me.Label41)
        Me.GunaLinePanel1.Controls.Add(Me.Label4)
        Me.GunaLinePanel1.Controls.Add(Me.passenger_email_id)
        Me.GunaLinePanel1.Controls.Add(Me.Label16)
        Me.GunaLinePanel1.Controls.Add(Me.Label43)
        Me.GunaLinePanel1.Controls.Add(Me.ref_no_txt)
        Me.GunaLinePanel1.Controls.Add(Me.Passport_no)
        Me.GunaLinePanel1.Controls.Add(Me.Label11)
        Me.GunaLinePanel1.Controls.Add(Me.Label44)
        Me.GunaLinePanel1.Controls.Add(Me.arival_time)
        Me.GunaLinePanel1.Controls.Add(Me.national_id)
        Me.GunaLinePanel1.Controls.Add(Me.Label38)
        Me.GunaLinePanel1.Controls.Add(Me.Label45)
        Me.GunaLinePanel1.Controls.Add(Me.Label18)
        Me.GunaLinePanel1.Controls.Add(Me.Home_mobile_no_txt)
        Me.GunaLinePanel1.Controls.Add(Me.issuing_date_picker)
        Me.GunaLinePanel1.Controls.Add(Me.Label46)
        Me.GunaLinePanel1.Controls.Add(Me.arival_date)
        Me.GunaLinePanel1.Controls.Add(Me.Local_mobile_no)
        Me.GunaLinePanel1.Controls.Add(Me.Label35)
        Me.GunaLinePanel1.Controls.Add(Me.Label47)
        Me.GunaLinePanel1.Controls.Add(Me.departure_time)
        Me.GunaLinePanel1.Controls.Add(Me.Passenger_name_txt)
        Me.GunaLinePanel1.Controls.Add(Me.ticket_no_txt)
        Me.GunaLinePanel1.Controls.Add(Me.Label49)
        Me.GunaLinePanel1.Controls.Add(Me.Label5)
        Me.GunaLinePanel1.Controls.Add(Me.email_txt)
        Me.GunaLinePanel1.Controls.Add(Me.Label20)
        Me.GunaLinePanel1.Controls.Add(Me.Label23)
        Me.GunaLinePanel1.Controls.Add(Me.travel_to_comb)
        Me.GunaLinePanel1.Controls.Add(Me.customer_vat_no_txt)
        Me.GunaLinePanel1.Controls.Add(Me.Label13)
        Me.GunaLinePanel1.Controls.Add(Me.mobile_txt)
        Me.GunaLinePanel1.Controls.Add(Me.travel_from_comb)
        Me.GunaLinePanel1.Controls.Add(Me.Label7)
        Me.GunaLinePanel1.Controls.Add(Me.class_txt)
        Me.GunaLinePanel1.Controls.Add(Me.Label8)
        Me.GunaLinePanel1.Controls.Add(Me.Label17)
        Me.GunaLinePanel1.Controls.Add(Me.customercombo)
        Me.GunaLinePanel1.Controls.Add(Me.Label12)
        Me.GunaLinePanel1.Controls.Add(Me.Label19)
        Me.GunaLinePanel1.Controls.Add(Me.Label9)
        Me.GunaLinePanel1.Controls.Add(Me.departure_date)
        Me.GunaLinePanel1.Controls.Add(Me.Button1)
        Me.GunaLinePanel1.LineBottom = 1
        Me.GunaLinePanel1.LineColor = System.Drawing.Color.Black
        Me.GunaLinePanel1.LineLeft = 1
        Me.GunaLinePanel1.LineRight = 1
        Me.GunaLinePanel1.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.GunaLinePanel1.LineTop = 1
        Me.GunaLinePanel1.Name = "GunaLinePanel1"
        '
        'whatsapp_no
        '
        resources.ApplyResources(Me.whatsapp_no, "whatsapp_no")
        Me.whatsapp_no.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.whatsapp_no.Name = "whatsapp_no"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.ForeColor = System.Drawing.Color.Black
        Me.Label41.Name = "Label41"
        '
        'passenger_email_id
        '
        resources.ApplyResources(Me.passenger_email_id, "passenger_email_id")
        Me.passenger_email_id.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.passenger_email_id.Name = "passenger_email_id"
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.ForeColor = System.Drawing.Color.Black
        Me.Label43.Name = "Label43"
        '
        'Passport_no
        '
        resources.ApplyResources(Me.Passport_no, "Passport_no")
        Me.Passport_no.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Passport_no.Name = "Passport_no"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.ForeColor = System.Drawing.Color.Black
        Me.Label44.Name = "Label44"
        '
        'national_id
        '
        resources.ApplyResources(Me.national_id, "national_id")
        Me.national_id.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.national_id.Name = "national_id"
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.ForeColor = System.Drawing.Color.Black
        Me.Label45.Name = "Label45"
        '
        'Home_mobile_no_txt
        '
        resources.ApplyResources(Me.Home_mobile_no_txt, "Home_mobile_no_txt")
        Me.Home_mobile_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Home_mobile_no_txt.Name = "Home_mobile_no_txt"
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.ForeColor = System.Drawing.Color.Black
        Me.Label46.Name = "Label46"
        '
        'Local_mobile_no
        '
        resources.ApplyResources(Me.Local_mobile_no, "Local_mobile_no")
        Me.Local_mobile_no.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Local_mobile_no.Name = "Local_mobile_no"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.ForeColor = System.Drawing.Color.Black
        Me.Label47.Name = "Label47"
        '
        'Passenger_name_txt
        '
        resources.ApplyResources(Me.Passenger_name_txt, "Passenger_name_txt")
        Me.Passenger_name_txt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Passenger_name_txt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.Passenger_name_txt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Passenger_name_txt.FormattingEnabled = True
        Me.Passenger_name_txt.Name = "Passenger_name_txt"
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.ForeColor = System.Drawing.Color.Black
        Me.Label49.Name = "Label49"
        '
        'email_txt
        '
        resources.ApplyResources(Me.email_txt, "email_txt")
        Me.email_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.email_txt.Name = "email_txt"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Name = "Label23"
        '
        'customer_vat_no_txt
        '
        resources.ApplyResources(Me.customer_vat_no_txt, "customer_vat_no_txt")
        Me.customer_vat_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.customer_vat_no_txt.Name = "customer_vat_no_txt"
        '
        'mobile_txt
        '
        resources.ApplyResources(Me.mobile_txt, "mobile_txt")
        Me.mobile_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mobile_txt.Name = "mobile_txt"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Name = "Label8"
        '
        'customercombo
        '
        resources.ApplyResources(Me.customercombo, "customercombo")
        Me.customercombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.customercombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.customercombo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.customercombo.FormattingEnabled = True
        Me.customercombo.Name = "customercombo"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Name = "Label9"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Image = My.Resources.Resources.add_small
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView1.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.DodgerBlue
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.DodgerBlue
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Airline, Me.Passenger, Me.Travelfrom, Me.travelto, Me.Ticket, Me.Referance, Me.Gross, Me.Vat, Me.Net, Me.Column1})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView1.EnableHeadersVisualStyles = False
        Me.DataGridView1.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.DodgerBlue
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridView1.RowTemplate.Height = 40
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Theme = Guna.UI.WinForms.GunaDataGridViewPresetThemes.Default
        Me.DataGridView1.ThemeStyle.AlternatingRowsStyle.BackColor = System.Drawing.Color.White
        Me.DataGridView1.ThemeStyle.AlternatingRowsStyle.Font = Nothing
        Me.DataGridView1.ThemeStyle.AlternatingRowsStyle.ForeColor = System.Drawing.Color.Empty
        Me.DataGridView1.ThemeStyle.AlternatingRowsStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.DataGridView1.ThemeStyle.AlternatingRowsStyle.SelectionForeColor = System.Drawing.Color.Empty
        Me.DataGridView1.ThemeStyle.BackColor = System.Drawing.Color.White
        Me.DataGridView1.ThemeStyle.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGridView1.ThemeStyle.HeaderStyle.BackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridView1.ThemeStyle.HeaderStyle.BorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridView1.ThemeStyle.HeaderStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridView1.ThemeStyle.HeaderStyle.ForeColor = System.Drawing.Color.White
        Me.DataGridView1.ThemeStyle.HeaderStyle.HeaightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.ThemeStyle.HeaderStyle.Height = 25
        Me.DataGridView1.ThemeStyle.ReadOnly = False
        Me.DataGridView1.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.DataGridView1.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.DataGridView1.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridView1.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.DataGridView1.ThemeStyle.RowsStyle.Height = 40
        Me.DataGridView1.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGridView1.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        '
        'Airline
        '
        resources.ApplyResources(Me.Airline, "Airline")
        Me.Airline.Name = "Airline"
        '
        'Passenger
        '
        resources.ApplyResources(Me.Passenger, "Passenger")
        Me.Passenger.Name = "Passenger"
        '
        'Travelfrom
        '
        resources.ApplyResources(Me.Travelfrom, "Travelfrom")
        Me.Travelfrom.Name = "Travelfrom"
        '
        'travelto
        '
        resources.ApplyResources(Me.travelto, "travelto")
        Me.travelto.Name = "travelto"
        '
        'Ticket
        '
        resources.ApplyResources(Me.Ticket, "Ticket")
        Me.Ticket.Name = "Ticket"
        '
        'Referance
        '
        resources.ApplyResources(Me.Referance, "Referance")
        Me.Referance.Name = "Referance"
        '
        'Gross
        '
        resources.ApplyResources(Me.Gross, "Gross")
        Me.Gross.Name = "Gross"
        '
        'Vat
        '
        resources.ApplyResources(Me.Vat, "Vat")
        Me.Vat.Name = "Vat"
        '
        'Net
        '
        resources.ApplyResources(Me.Net, "Net")
        Me.Net.Name = "Net"
        '
        'Column1
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Red
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        '
        'vat_amt_txt
        '
        resources.ApplyResources(Me.vat_amt_txt, "vat_amt_txt")
        Me.vat_amt_txt.BackColor = System.Drawing.Color.White
        Me.vat_amt_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.vat_amt_txt.Name = "vat_amt_txt"
        Me.vat_amt_txt.ReadOnly = True
        '
        'gross_amt
        '
        resources.ApplyResources(Me.gross_amt, "gross_amt")
        Me.gross_amt.BackColor = System.Drawing.Color.White
        Me.gross_amt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gross_amt.Name = "gross_amt"
        Me.gross_amt.ReadOnly = True
        '
        'net_amt_txt
        '
        resources.ApplyResources(Me.net_amt_txt, "net_amt_txt")
        Me.net_amt_txt.BackColor = System.Drawing.Color.White
        Me.net_amt_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.net_amt_txt.Name = "net_amt_txt"
        Me.net_amt_txt.ReadOnly = True
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Name = "Label30"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Name = "Label31"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Name = "Label32"
        '
        'airlines_tax_amt
        '
        Me.airlines_tax_amt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.airlines_tax_amt, "airlines_tax_amt")
        Me.airlines_tax_amt.Name = "airlines_tax_amt"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Name = "Label15"
        '
        'service_amt_txt
        '
        Me.service_amt_txt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.service_amt_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.service_amt_txt, "service_amt_txt")
        Me.service_amt_txt.Name = "service_amt_txt"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Name = "Label39"
        '
        'GunaGroupBox5
        '
        resources.ApplyResources(Me.GunaGroupBox5, "GunaGroupBox5")
        Me.GunaGroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GunaGroupBox5.BaseColor = System.Drawing.Color.White
        Me.GunaGroupBox5.BorderColor = System.Drawing.Color.Gainsboro
        Me.GunaGroupBox5.Controls.Add(Me.from_bank_ref_no_txt)
        Me.GunaGroupBox5.Controls.Add(Me.Label27)
        Me.GunaGroupBox5.Controls.Add(Me.Label28)
        Me.GunaGroupBox5.Controls.Add(Me.airlines_net_amt)
        Me.GunaGroupBox5.Controls.Add(Me.Label40)
        Me.GunaGroupBox5.Controls.Add(Me.airline_gross_amt)
        Me.GunaGroupBox5.Controls.Add(Me.from_display_name_comp)
        Me.GunaGroupBox5.Controls.Add(Me.Label29)
        Me.GunaGroupBox5.Controls.Add(Me.airlines_tax_amt)
        Me.GunaGroupBox5.Controls.Add(Me.Label15)
        Me.GunaGroupBox5.ForeColor = System.Drawing.Color.White
        Me.GunaGroupBox5.LineColor = System.Drawing.Color.DodgerBlue
        Me.GunaGroupBox5.LineTop = 25
        Me.GunaGroupBox5.Name = "GunaGroupBox5"
        Me.GunaGroupBox5.Radius = 20
        Me.GunaGroupBox5.TextLocation = New System.Drawing.Point(300, 8)
        '
        'airlines_net_amt
        '
        Me.airlines_net_amt.BackColor = System.Drawing.Color.White
        Me.airlines_net_amt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.airlines_net_amt, "airlines_net_amt")
        Me.airlines_net_amt.Name = "airlines_net_amt"
        Me.airlines_net_amt.ReadOnly = True
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Name = "Label40"
        '
        'GunaGroupBox6
        '
        resources.ApplyResources(Me.GunaGroupBox6, "GunaGroupBox6")
        Me.GunaGroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GunaGroupBox6.BaseColor = System.Drawing.Color.White
        Me.GunaGroupBox6.BorderColor = System.Drawing.Color.Gainsboro
        Me.GunaGroupBox6.Controls.Add(Me.service_amt_incl_tax_txt)
        Me.GunaGroupBox6.Controls.Add(Me.incl_sale_price_check)
        Me.GunaGroupBox6.Controls.Add(Me.save_btn)
        Me.GunaGroupBox6.Controls.Add(Me.service_amt_txt)
        Me.GunaGroupBox6.Controls.Add(Me.net_amt_txt)
        Me.GunaGroupBox6.Controls.Add(Me.Label39)
        Me.GunaGroupBox6.Controls.Add(Me.Label32)
        Me.GunaGroupBox6.Controls.Add(Me.Label31)
        Me.GunaGroupBox6.Controls.Add(Me.vat_amt_txt)
        Me.GunaGroupBox6.Controls.Add(Me.Label30)
        Me.GunaGroupBox6.Controls.Add(Me.gross_amt)
        Me.GunaGroupBox6.ForeColor = System.Drawing.Color.White
        Me.GunaGroupBox6.LineColor = System.Drawing.Color.DodgerBlue
        Me.GunaGroupBox6.LineTop = 25
        Me.GunaGroupBox6.Name = "GunaGroupBox6"
        Me.GunaGroupBox6.Radius = 20
        Me.GunaGroupBox6.TextLocation = New System.Drawing.Point(300, 8)
        '
        'service_amt_incl_tax_txt
        '
        Me.service_amt_incl_tax_txt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.service_amt_incl_tax_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.service_amt_incl_tax_txt, "service_amt_incl_tax_txt")
        Me.service_amt_incl_tax_txt.Name = "service_amt_incl_tax_txt"
        '
        'incl_sale_price_check
        '
        resources.ApplyResources(Me.incl_sale_price_check, "incl_sale_price_check")
        Me.incl_sale_price_check.ForeColor = System.Drawing.Color.Black
        Me.incl_sale_price_check.Name = "incl_sale_price_check"
        Me.incl_sale_price_check.UseVisualStyleBackColor = True
        '
        'save_btn
        '
        resources.ApplyResources(Me.save_btn, "save_btn")
        Me.save_btn.Image = My.Resources.Resources.add3
        Me.save_btn.Name = "save_btn"
        Me.save_btn.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.GunaGroupBox6, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GunaGroupBox5, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'userlabel
        '
        resources.ApplyResources(Me.userlabel, "userlabel")
        Me.userlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.userlabel.ForeColor = System.Drawing.Color.AliceBlue
        Me.userlabel.Name = "userlabel"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.total_net_amt)
        Me.Panel1.Controls.Add(Me.total_vat_amt)
        Me.Panel1.Controls.Add(Me.savebtn)
        Me.Panel1.Controls.Add(Me.to_bank_ref_no_txt)
        Me.Panel1.Controls.Add(Me.Printcheck)
        Me.Panel1.Controls.Add(Me.tot_gross_amt)
        Me.Panel1.Controls.Add(Me.Clearbtn)
        Me.Panel1.Controls.Add(Me.Label57)
        Me.Panel1.Controls.Add(Me.exitbtn)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.save_pdf_check)
        Me.Panel1.Controls.Add(Me.Label52)
        Me.Panel1.Controls.Add(Me.deletebtn)
        Me.Panel1.Controls.Add(Me.Label33)
        Me.Panel1.Controls.Add(Me.Label36)
        Me.Panel1.Controls.Add(Me.to_display_name_comp)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'sales_travel_service
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.userlabel)
        Me.Controls.Add(Me.searchPanel)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.GunaGroupBox2)
        Me.Controls.Add(Me.GunaGroupBox1)
        Me.Controls.Add(Me.GunaLinePanel4)
        Me.Controls.Add(Me.caption_label)
        Me.Name = "sales_travel_service"
        Me.GunaLinePanel4.ResumeLayout(False)
        Me.GunaLinePanel4.PerformLayout()
        Me.searchPanel.ResumeLayout(False)
        Me.searchPanel.PerformLayout()
        Me.GunaGroupBox1.ResumeLayout(False)
        Me.GunaLinePanel3.ResumeLayout(False)
        Me.GunaLinePanel3.PerformLayout()
        Me.GunaGroupBox2.ResumeLayout(False)
        Me.GunaLinePanel1.ResumeLayout(False)
        Me.GunaLinePanel1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GunaGroupBox5.ResumeLayout(False)
        Me.GunaGroupBox5.PerformLayout()
        Me.GunaGroupBox6.ResumeLayout(False)
        Me.GunaGroupBox6.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
