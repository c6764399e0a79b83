Partial Class Settings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Settings))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.EXITBTN = New System.Windows.Forms.Button()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.Beep_sound_yes_radio = New System.Windows.Forms.RadioButton()
        Me.Beep_sound_no_radio = New System.Windows.Forms.RadioButton()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.rounding_off = New System.Windows.Forms.ComboBox()
        Me.desktop_radio = New System.Windows.Forms.RadioButton()
        Me.pos_radio = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.windows_language_comp = New System.Windows.Forms.ComboBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.country = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.item_Inclusive_tax = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.langcomb = New System.Windows.Forms.ComboBox()
        Me.shoptypecomp = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.none_vat_comp = New System.Windows.Forms.RadioButton()
        Me.Inv_Inclusive_tax = New System.Windows.Forms.RadioButton()
        Me.vat_inv_comb = New System.Windows.Forms.RadioButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.vat_item_comb = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.default_purch_inv_type = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.p_system_date_rad = New System.Windows.Forms.RadioButton()
        Me.p_manual_date_rad = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.closing_month = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.S_Manual_Date_Closing = New System.Windows.Forms.RadioButton()
        Me.s_manual_date_rad = New System.Windows.Forms.RadioButton()
        Me.s_system_date_rad = New System.Windows.Forms.RadioButton()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.cloud_Database = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.read_price_rad = New System.Windows.Forms.RadioButton()
        Me.read_weight_rad = New System.Windows.Forms.RadioButton()
        Me.led_display_comp = New System.Windows.Forms.CheckBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.cash_drawer_comp = New System.Windows.Forms.CheckBox()
        Me.weighing_comp = New System.Windows.Forms.CheckBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.unlock_btn = New System.Windows.Forms.Button()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.defaultdecimalpoint_combo = New System.Windows.Forms.ComboBox()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.same_btn_rad = New System.Windows.Forms.RadioButton()
        Me.seperate_btn_rad = New System.Windows.Forms.RadioButton()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.default_vat_group = New System.Windows.Forms.GroupBox()
        Me.exclusive_vat_rad = New System.Windows.Forms.RadioButton()
        Me.inclusive_vat_rad = New System.Windows.Forms.RadioButton()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Clients_seperate_rad = New System.Windows.Forms.RadioButton()
        Me.Clients_all_rad = New System.Windows.Forms.RadioButton()
        Me.alert_appear = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Item_expire_days = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.taxnamecomp = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.return_pass_txt = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.temp_table = New System.Windows.Forms.CheckBox()
        Me.auto_batch_no = New System.Windows.Forms.CheckBox()
        Me.ac_keeping_check = New System.Windows.Forms.CheckBox()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.avg_purchase_screen = New System.Windows.Forms.CheckBox()
        Me.Stock_qty_radio = New System.Windows.Forms.RadioButton()
        Me.p_qty_radio = New System.Windows.Forms.RadioButton()
        Me.None_radio = New System.Windows.Forms.RadioButton()
        Me.expire_check = New System.Windows.Forms.CheckBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Stock_taking_none = New System.Windows.Forms.RadioButton()
        Me.batch_no_wise = New System.Windows.Forms.RadioButton()
        Me.first_in_first_out = New System.Windows.Forms.RadioButton()
        Me.Edit_all_inv = New System.Windows.Forms.CheckBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.stock_status_open = New System.Windows.Forms.RadioButton()
        Me.stock_status_all = New System.Windows.Forms.RadioButton()
        Me.Min_Sell_Price_Alert_check = New System.Windows.Forms.CheckBox()
        Me.Stock_keeping_check = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.sales_return_hours = New System.Windows.Forms.TextBox()
        Me.mini_stock_alert_check = New System.Windows.Forms.CheckBox()
        Me.return_date = New System.Windows.Forms.CheckBox()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.purchase_msg_txt = New System.Windows.Forms.TextBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.default_sending_desable = New System.Windows.Forms.RadioButton()
        Me.default_sending_enable = New System.Windows.Forms.RadioButton()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.sms_service_desable = New System.Windows.Forms.RadioButton()
        Me.sms_service_enable = New System.Windows.Forms.RadioButton()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.default_msg_txt3 = New System.Windows.Forms.TextBox()
        Me.default_msg_txt2 = New System.Windows.Forms.TextBox()
        Me.default_msg_txt1 = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Senderidtxt = New System.Windows.Forms.TextBox()
        Me.APIkeytxt = New System.Windows.Forms.TextBox()
        Me.APIUrltxt = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Mobileno_txt = New System.Windows.Forms.TextBox()
        Me.sales_msg_txt = New System.Windows.Forms.TextBox()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.DataGridView4 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.ColorTheme5 = New System.Windows.Forms.RadioButton()
        Me.ColorTheme4 = New System.Windows.Forms.RadioButton()
        Me.ColorTheme3 = New System.Windows.Forms.RadioButton()
        Me.ColorTheme2 = New System.Windows.Forms.RadioButton()
        Me.ColorTheme1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.theme4_rad = New System.Windows.Forms.RadioButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.theme3_rad = New System.Windows.Forms.RadioButton()
        Me.theme1_rad = New System.Windows.Forms.RadioButton()
        Me.theme2_rad = New System.Windows.Forms.RadioButton()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.addPrinterPanel = New System.Windows.Forms.Panel()
        Me.aditional_printer_comb = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.restaurant_printerSettings_panel = New System.Windows.Forms.GroupBox()
        Me.invoiceFormatPrinter2_combo = New System.Windows.Forms.ComboBox()
        Me.invoiceFormatPrinter3_combo = New System.Windows.Forms.ComboBox()
        Me.invoiceFormatPrinter4_combo = New System.Windows.Forms.ComboBox()
        Me.invoiceFormatPrinter5_combo = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.printing_mode_comb = New Guna.UI.WinForms.GunaComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.receiptptr5 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.receiptptr4 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.receiptptr3 = New System.Windows.Forms.ComboBox()
        Me.receiptptr2 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.erp_printerSettings_panel = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.PrintOffRad = New System.Windows.Forms.RadioButton()
        Me.PrintOnRad = New System.Windows.Forms.RadioButton()
        Me.invoiceFormatPrinter1_combo = New System.Windows.Forms.ComboBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.printing_copy_comb = New System.Windows.Forms.ComboBox()
        Me.receiptptr1 = New System.Windows.Forms.ComboBox()
        Me.printertypepanel = New System.Windows.Forms.GroupBox()
        Me.Receipt_50mm_rad = New System.Windows.Forms.RadioButton()
        Me.recieptprtrradi = New System.Windows.Forms.RadioButton()
        Me.A4prtrradi = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.barcodeptr = New System.Windows.Forms.ComboBox()
        Me.barcodelabel = New System.Windows.Forms.Label()
        Me.SambleBarcodeNumberTxt = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.rightRad = New System.Windows.Forms.RadioButton()
        Me.centerRad = New System.Windows.Forms.RadioButton()
        Me.leftRad = New System.Windows.Forms.RadioButton()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.barcodefont_combo = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.comp_lang_en_rad = New System.Windows.Forms.RadioButton()
        Me.comp_lang_ar_rad = New System.Windows.Forms.RadioButton()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.comp_name_length_txt = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lebel_size_comb = New System.Windows.Forms.ComboBox()
        Me.barcode_sample = New System.Windows.Forms.PictureBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.pagefooter_line2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pagefooter_line3 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.pagefooter_line1 = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.gratitude_message_en_txt = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.gratitude_message_ar_txt = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.ItemGridWidthTxt = New System.Windows.Forms.TextBox()
        Me.itemFontStyle_combo = New System.Windows.Forms.ComboBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.itemFontColorCombo = New System.Windows.Forms.ComboBox()
        Me.itemBackColorCombo = New System.Windows.Forms.ComboBox()
        Me.itemfontListCombo = New System.Windows.Forms.ComboBox()
        Me.i_fontSize = New System.Windows.Forms.TextBox()
        Me.i_radius = New System.Windows.Forms.TextBox()
        Me.i_width = New System.Windows.Forms.TextBox()
        Me.i_hieght = New System.Windows.Forms.TextBox()
        Me.groupFontStyle_combo = New System.Windows.Forms.ComboBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.groupFontColorCombo = New System.Windows.Forms.ComboBox()
        Me.groupBackColorCombo = New System.Windows.Forms.ComboBox()
        Me.GroupfontListCombo = New System.Windows.Forms.ComboBox()
        Me.g_fontSize = New System.Windows.Forms.TextBox()
        Me.g_radius = New System.Windows.Forms.TextBox()
        Me.g_width = New System.Windows.Forms.TextBox()
        Me.g_hieght = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.clientsSaveBtn = New System.Windows.Forms.Button()
        Me.RecordGrid = New System.Windows.Forms.DataGridView()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.GroupBox3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.default_vat_group.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage12.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage13.SuspendLayout()
        Me.addPrinterPanel.SuspendLayout()
        Me.restaurant_printerSettings_panel.SuspendLayout()
        Me.erp_printerSettings_panel.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.printertypepanel.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.barcode_sample, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        CType(Me.RecordGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'GroupBox3
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.EXITBTN)
        Me.GroupBox3.Controls.Add(Me.savebtn)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        'EXITBTN
        Me.EXITBTN.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.EXITBTN, "EXITBTN")
        Me.EXITBTN.Name = "EXITBTN"
        Me.EXITBTN.UseVisualStyleBackColor = False
        'savebtn
        Me.savebtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.savebtn, "savebtn")
        Me.savebtn.Name = "savebtn"
        Me.savebtn.UseVisualStyleBackColor = False
        'TabControl1
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage12)
        Me.TabControl1.Controls.Add(Me.TabPage13)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage14)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        'TabPage2
        Me.TabPage2.BackColor = System.Drawing.Color.MintCream
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Controls.Add(Me.GroupBox20)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.rounding_off)
        Me.TabPage2.Controls.Add(Me.desktop_radio)
        Me.TabPage2.Controls.Add(Me.pos_radio)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Name = "TabPage2"
        'GroupBox20
        Me.GroupBox20.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox20.Controls.Add(Me.Beep_sound_yes_radio)
        Me.GroupBox20.Controls.Add(Me.Beep_sound_no_radio)
        Me.GroupBox20.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.GroupBox20, "GroupBox20")
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.TabStop = False
        'Beep_sound_yes_radio
        resources.ApplyResources(Me.Beep_sound_yes_radio, "Beep_sound_yes_radio")
        Me.Beep_sound_yes_radio.ForeColor = System.Drawing.Color.Black
        Me.Beep_sound_yes_radio.Name = "Beep_sound_yes_radio"
        Me.Beep_sound_yes_radio.TabStop = True
        Me.Beep_sound_yes_radio.UseVisualStyleBackColor = True
        'Beep_sound_no_radio
        resources.ApplyResources(Me.Beep_sound_no_radio, "Beep_sound_no_radio")
        Me.Beep_sound_no_radio.ForeColor = System.Drawing.Color.Black
        Me.Beep_sound_no_radio.Name = "Beep_sound_no_radio"
        Me.Beep_sound_no_radio.TabStop = True
        Me.Beep_sound_no_radio.UseVisualStyleBackColor = True
        'Label23
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        'rounding_off
        Me.rounding_off.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.rounding_off.FormattingEnabled = True
        Me.rounding_off.Items.AddRange(New Object() {resources.GetString("rounding_off.Items"), resources.GetString("rounding_off.Items1"), resources.GetString("rounding_off.Items2"), resources.GetString("rounding_off.Items3"), resources.GetString("rounding_off.Items4"), resources.GetString("rounding_off.Items5")})
        resources.ApplyResources(Me.rounding_off, "rounding_off")
        Me.rounding_off.Name = "rounding_off"
        'desktop_radio
        resources.ApplyResources(Me.desktop_radio, "desktop_radio")
        Me.desktop_radio.ForeColor = System.Drawing.Color.Black
        Me.desktop_radio.Name = "desktop_radio"
        Me.desktop_radio.UseVisualStyleBackColor = True
        'pos_radio
        resources.ApplyResources(Me.pos_radio, "pos_radio")
        Me.pos_radio.Checked = True
        Me.pos_radio.ForeColor = System.Drawing.Color.Black
        Me.pos_radio.Name = "pos_radio"
        Me.pos_radio.TabStop = True
        Me.pos_radio.UseVisualStyleBackColor = True
        'GroupBox6
        Me.GroupBox6.Controls.Add(Me.windows_language_comp)
        Me.GroupBox6.Controls.Add(Me.Label72)
        Me.GroupBox6.Controls.Add(Me.country)
        Me.GroupBox6.Controls.Add(Me.Label21)
        Me.GroupBox6.Controls.Add(Me.item_Inclusive_tax)
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.langcomb)
        Me.GroupBox6.Controls.Add(Me.shoptypecomp)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.none_vat_comp)
        Me.GroupBox6.Controls.Add(Me.Inv_Inclusive_tax)
        Me.GroupBox6.Controls.Add(Me.vat_inv_comb)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.vat_item_comb)
        Me.GroupBox6.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        'windows_language_comp
        Me.windows_language_comp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.windows_language_comp.FormattingEnabled = True
        Me.windows_language_comp.Items.AddRange(New Object() {resources.GetString("windows_language_comp.Items"), resources.GetString("windows_language_comp.Items1")})
        resources.ApplyResources(Me.windows_language_comp, "windows_language_comp")
        Me.windows_language_comp.Name = "windows_language_comp"
        'Label72
        resources.ApplyResources(Me.Label72, "Label72")
        Me.Label72.Name = "Label72"
        'country
        Me.country.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.country.FormattingEnabled = True
        Me.country.Items.AddRange(New Object() {resources.GetString("country.Items"), resources.GetString("country.Items1")})
        resources.ApplyResources(Me.country, "country")
        Me.country.Name = "country"
        'Label21
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        'item_Inclusive_tax
        resources.ApplyResources(Me.item_Inclusive_tax, "item_Inclusive_tax")
        Me.item_Inclusive_tax.Name = "item_Inclusive_tax"
        Me.item_Inclusive_tax.TabStop = True
        Me.item_Inclusive_tax.UseVisualStyleBackColor = True
        'Label11
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        'langcomb
        Me.langcomb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.langcomb.FormattingEnabled = True
        Me.langcomb.Items.AddRange(New Object() {resources.GetString("langcomb.Items"), resources.GetString("langcomb.Items1")})
        resources.ApplyResources(Me.langcomb, "langcomb")
        Me.langcomb.Name = "langcomb"
        'shoptypecomp
        Me.shoptypecomp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.shoptypecomp.FormattingEnabled = True
        Me.shoptypecomp.Items.AddRange(New Object() {resources.GetString("shoptypecomp.Items"), resources.GetString("shoptypecomp.Items1"), resources.GetString("shoptypecomp.Items2"), resources.GetString("shoptypecomp.Items3"), resources.GetString("shoptypecomp.Items4"), resources.GetString("shoptypecomp.Items5"), resources.GetString("shoptypecomp.Items6"), resources.GetString("shoptypecomp.Items7"), resources.GetString("shoptypecomp.Items8"), resources.GetString("shoptypecomp.Items9"), resources.GetString("shoptypecomp.Items10"), resources.GetString("shoptypecomp.Items11"), resources.GetString("shoptypecomp.Items12"), resources.GetString("shoptypecomp.Items13"), resources.GetString("shoptypecomp.Items14"), resources.GetString("shoptypecomp.Items15"), resources.GetString("shoptypecomp.Items16")})
        resources.ApplyResources(Me.shoptypecomp, "shoptypecomp")
        Me.shoptypecomp.Name = "shoptypecomp"
        'Label18
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        'none_vat_comp
        resources.ApplyResources(Me.none_vat_comp, "none_vat_comp")
        Me.none_vat_comp.Name = "none_vat_comp"
        Me.none_vat_comp.TabStop = True
        Me.none_vat_comp.UseVisualStyleBackColor = True
        'Inv_Inclusive_tax
        resources.ApplyResources(Me.Inv_Inclusive_tax, "Inv_Inclusive_tax")
        Me.Inv_Inclusive_tax.Name = "Inv_Inclusive_tax"
        Me.Inv_Inclusive_tax.TabStop = True
        Me.Inv_Inclusive_tax.UseVisualStyleBackColor = True
        'vat_inv_comb
        resources.ApplyResources(Me.vat_inv_comb, "vat_inv_comb")
        Me.vat_inv_comb.Name = "vat_inv_comb"
        Me.vat_inv_comb.TabStop = True
        Me.vat_inv_comb.UseVisualStyleBackColor = True
        'Label15
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        'vat_item_comb
        resources.ApplyResources(Me.vat_item_comb, "vat_item_comb")
        Me.vat_item_comb.Name = "vat_item_comb"
        Me.vat_item_comb.TabStop = True
        Me.vat_item_comb.UseVisualStyleBackColor = True
        'GroupBox4
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.default_purch_inv_type)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.p_system_date_rad)
        Me.GroupBox4.Controls.Add(Me.p_manual_date_rad)
        Me.GroupBox4.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        'default_purch_inv_type
        Me.default_purch_inv_type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.default_purch_inv_type.ForeColor = System.Drawing.Color.Black
        Me.default_purch_inv_type.FormattingEnabled = True
        Me.default_purch_inv_type.Items.AddRange(New Object() {resources.GetString("default_purch_inv_type.Items"), resources.GetString("default_purch_inv_type.Items1")})
        resources.ApplyResources(Me.default_purch_inv_type, "default_purch_inv_type")
        Me.default_purch_inv_type.Name = "default_purch_inv_type"
        'Label22
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Name = "Label22"
        'p_system_date_rad
        resources.ApplyResources(Me.p_system_date_rad, "p_system_date_rad")
        Me.p_system_date_rad.ForeColor = System.Drawing.Color.Black
        Me.p_system_date_rad.Name = "p_system_date_rad"
        Me.p_system_date_rad.TabStop = True
        Me.p_system_date_rad.UseVisualStyleBackColor = True
        'p_manual_date_rad
        resources.ApplyResources(Me.p_manual_date_rad, "p_manual_date_rad")
        Me.p_manual_date_rad.ForeColor = System.Drawing.Color.Black
        Me.p_manual_date_rad.Name = "p_manual_date_rad"
        Me.p_manual_date_rad.TabStop = True
        Me.p_manual_date_rad.UseVisualStyleBackColor = True
        'GroupBox2
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.closing_month)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        'closing_month
        Me.closing_month.FormattingEnabled = True
        Me.closing_month.Items.AddRange(New Object() {resources.GetString("closing_month.Items"), resources.GetString("closing_month.Items1"), resources.GetString("closing_month.Items2"), resources.GetString("closing_month.Items3"), resources.GetString("closing_month.Items4"), resources.GetString("closing_month.Items5"), resources.GetString("closing_month.Items6"), resources.GetString("closing_month.Items7"), resources.GetString("closing_month.Items8"), resources.GetString("closing_month.Items9"), resources.GetString("closing_month.Items10"), resources.GetString("closing_month.Items11")})
        resources.ApplyResources(Me.closing_month, "closing_month")
        Me.closing_month.Name = "closing_month"
        'GroupBox1
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.S_Manual_Date_Closing)
        Me.GroupBox1.Controls.Add(Me.s_manual_date_rad)
        Me.GroupBox1.Controls.Add(Me.s_system_date_rad)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        'S_Manual_Date_Closing
        resources.ApplyResources(Me.S_Manual_Date_Closing, "S_Manual_Date_Closing")
        Me.S_Manual_Date_Closing.ForeColor = System.Drawing.Color.Black
        Me.S_Manual_Date_Closing.Name = "S_Manual_Date_Closing"
        Me.S_Manual_Date_Closing.TabStop = True
        Me.S_Manual_Date_Closing.UseVisualStyleBackColor = True
        's_manual_date_rad
        resources.ApplyResources(Me.s_manual_date_rad, "s_manual_date_rad")
        Me.s_manual_date_rad.ForeColor = System.Drawing.Color.Black
        Me.s_manual_date_rad.Name = "s_manual_date_rad"
        Me.s_manual_date_rad.TabStop = True
        Me.s_manual_date_rad.UseVisualStyleBackColor = True
        's_system_date_rad
        resources.ApplyResources(Me.s_system_date_rad, "s_system_date_rad")
        Me.s_system_date_rad.ForeColor = System.Drawing.Color.Black
        Me.s_system_date_rad.Name = "s_system_date_rad"
        Me.s_system_date_rad.TabStop = True
        Me.s_system_date_rad.UseVisualStyleBackColor = True
        'TabPage3
        Me.TabPage3.BackColor = System.Drawing.Color.MintCream
        Me.TabPage3.Controls.Add(Me.cloud_Database)
        Me.TabPage3.Controls.Add(Me.GroupBox8)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        'cloud_Database
        resources.ApplyResources(Me.cloud_Database, "cloud_Database")
        Me.cloud_Database.ForeColor = System.Drawing.Color.Black
        Me.cloud_Database.Name = "cloud_Database"
        Me.cloud_Database.UseVisualStyleBackColor = True
        'GroupBox8
        Me.GroupBox8.Controls.Add(Me.PictureBox3)
        Me.GroupBox8.Controls.Add(Me.read_price_rad)
        Me.GroupBox8.Controls.Add(Me.read_weight_rad)
        Me.GroupBox8.Controls.Add(Me.led_display_comp)
        Me.GroupBox8.Controls.Add(Me.PictureBox2)
        Me.GroupBox8.Controls.Add(Me.cash_drawer_comp)
        Me.GroupBox8.Controls.Add(Me.weighing_comp)
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        'PictureBox3
        Me.PictureBox3.Image = My.Resources.Resources.Untitled_1
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        'read_price_rad
        resources.ApplyResources(Me.read_price_rad, "read_price_rad")
        Me.read_price_rad.Name = "read_price_rad"
        Me.read_price_rad.TabStop = True
        Me.read_price_rad.UseVisualStyleBackColor = True
        'read_weight_rad
        resources.ApplyResources(Me.read_weight_rad, "read_weight_rad")
        Me.read_weight_rad.Name = "read_weight_rad"
        Me.read_weight_rad.TabStop = True
        Me.read_weight_rad.UseVisualStyleBackColor = True
        'led_display_comp
        resources.ApplyResources(Me.led_display_comp, "led_display_comp")
        Me.led_display_comp.Name = "led_display_comp"
        Me.led_display_comp.UseVisualStyleBackColor = True
        'PictureBox2
        Me.PictureBox2.Image = My.Resources.Resources.WEIGHING_BILLIN
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        'cash_drawer_comp
        resources.ApplyResources(Me.cash_drawer_comp, "cash_drawer_comp")
        Me.cash_drawer_comp.ForeColor = System.Drawing.Color.Black
        Me.cash_drawer_comp.Name = "cash_drawer_comp"
        Me.cash_drawer_comp.UseVisualStyleBackColor = True
        'weighing_comp
        resources.ApplyResources(Me.weighing_comp, "weighing_comp")
        Me.weighing_comp.ForeColor = System.Drawing.Color.Black
        Me.weighing_comp.Name = "weighing_comp"
        Me.weighing_comp.UseVisualStyleBackColor = True
        'TabPage5
        Me.TabPage5.BackColor = System.Drawing.Color.MintCream
        Me.TabPage5.Controls.Add(Me.Label30)
        Me.TabPage5.Controls.Add(Me.DateTimePicker1)
        Me.TabPage5.Controls.Add(Me.unlock_btn)
        resources.ApplyResources(Me.TabPage5, "TabPage5")
        Me.TabPage5.Name = "TabPage5"
        'Label30
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        'DateTimePicker1
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.DateTimePicker1, "DateTimePicker1")
        Me.DateTimePicker1.Name = "DateTimePicker1"
        'unlock_btn
        resources.ApplyResources(Me.unlock_btn, "unlock_btn")
        Me.unlock_btn.Name = "unlock_btn"
        Me.unlock_btn.UseVisualStyleBackColor = True
        'TabPage6
        Me.TabPage6.BackColor = System.Drawing.Color.MintCream
        Me.TabPage6.Controls.Add(Me.GroupBox12)
        Me.TabPage6.Controls.Add(Me.Button2)
        Me.TabPage6.Controls.Add(Me.GroupBox9)
        resources.ApplyResources(Me.TabPage6, "TabPage6")
        Me.TabPage6.Name = "TabPage6"
        'GroupBox12
        Me.GroupBox12.Controls.Add(Me.defaultdecimalpoint_combo)
        Me.GroupBox12.Controls.Add(Me.GroupBox18)
        Me.GroupBox12.Controls.Add(Me.Label90)
        Me.GroupBox12.Controls.Add(Me.default_vat_group)
        Me.GroupBox12.Controls.Add(Me.GroupBox17)
        Me.GroupBox12.Controls.Add(Me.alert_appear)
        Me.GroupBox12.Controls.Add(Me.Label17)
        Me.GroupBox12.Controls.Add(Me.Item_expire_days)
        Me.GroupBox12.Controls.Add(Me.Label16)
        Me.GroupBox12.Controls.Add(Me.taxnamecomp)
        Me.GroupBox12.Controls.Add(Me.Label20)
        resources.ApplyResources(Me.GroupBox12, "GroupBox12")
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.TabStop = False
        'defaultdecimalpoint_combo
        Me.defaultdecimalpoint_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.defaultdecimalpoint_combo.FormattingEnabled = True
        Me.defaultdecimalpoint_combo.Items.AddRange(New Object() {resources.GetString("defaultdecimalpoint_combo.Items"), resources.GetString("defaultdecimalpoint_combo.Items1")})
        resources.ApplyResources(Me.defaultdecimalpoint_combo, "defaultdecimalpoint_combo")
        Me.defaultdecimalpoint_combo.Name = "defaultdecimalpoint_combo"
        'GroupBox18
        Me.GroupBox18.Controls.Add(Me.same_btn_rad)
        Me.GroupBox18.Controls.Add(Me.seperate_btn_rad)
        resources.ApplyResources(Me.GroupBox18, "GroupBox18")
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.TabStop = False
        'same_btn_rad
        resources.ApplyResources(Me.same_btn_rad, "same_btn_rad")
        Me.same_btn_rad.Checked = True
        Me.same_btn_rad.Name = "same_btn_rad"
        Me.same_btn_rad.TabStop = True
        Me.same_btn_rad.UseVisualStyleBackColor = True
        'seperate_btn_rad
        resources.ApplyResources(Me.seperate_btn_rad, "seperate_btn_rad")
        Me.seperate_btn_rad.Name = "seperate_btn_rad"
        Me.seperate_btn_rad.UseVisualStyleBackColor = True
        'Label90
        resources.ApplyResources(Me.Label90, "Label90")
        Me.Label90.Name = "Label90"
        'default_vat_group
        Me.default_vat_group.Controls.Add(Me.exclusive_vat_rad)
        Me.default_vat_group.Controls.Add(Me.inclusive_vat_rad)
        resources.ApplyResources(Me.default_vat_group, "default_vat_group")
        Me.default_vat_group.Name = "default_vat_group"
        Me.default_vat_group.TabStop = False
        'exclusive_vat_rad
        resources.ApplyResources(Me.exclusive_vat_rad, "exclusive_vat_rad")
        Me.exclusive_vat_rad.Checked = True
        Me.exclusive_vat_rad.Name = "exclusive_vat_rad"
        Me.exclusive_vat_rad.TabStop = True
        Me.exclusive_vat_rad.UseVisualStyleBackColor = True
        'inclusive_vat_rad
        resources.ApplyResources(Me.inclusive_vat_rad, "inclusive_vat_rad")
        Me.inclusive_vat_rad.Name = "inclusive_vat_rad"
        Me.inclusive_vat_rad.UseVisualStyleBackColor = True
        'GroupBox17
        Me.GroupBox17.Controls.Add(Me.Clients_seperate_rad)
        Me.GroupBox17.Controls.Add(Me.Clients_all_rad)
        resources.ApplyResources(Me.GroupBox17, "GroupBox17")
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.TabStop = False
        'Clients_seperate_rad
        resources.ApplyResources(Me.Clients_seperate_rad, "Clients_seperate_rad")
        Me.Clients_seperate_rad.Name = "Clients_seperate_rad"
        Me.Clients_seperate_rad.TabStop = True
        Me.Clients_seperate_rad.UseVisualStyleBackColor = True
        'Clients_all_rad
        resources.ApplyResources(Me.Clients_all_rad, "Clients_all_rad")
        Me.Clients_all_rad.Name = "Clients_all_rad"
        Me.Clients_all_rad.TabStop = True
        Me.Clients_all_rad.UseVisualStyleBackColor = True
        'alert_appear
        Me.alert_appear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.alert_appear.ForeColor = System.Drawing.Color.Black
        Me.alert_appear.FormattingEnabled = True
        Me.alert_appear.Items.AddRange(New Object() {resources.GetString("alert_appear.Items"), resources.GetString("alert_appear.Items1")})
        resources.ApplyResources(Me.alert_appear, "alert_appear")
        Me.alert_appear.Name = "alert_appear"
        'Label17
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Name = "Label17"
        'Item_expire_days
        Me.Item_expire_days.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Item_expire_days, "Item_expire_days")
        Me.Item_expire_days.Name = "Item_expire_days"
        'Label16
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Name = "Label16"
        'taxnamecomp
        Me.taxnamecomp.FormattingEnabled = True
        resources.ApplyResources(Me.taxnamecomp, "taxnamecomp")
        Me.taxnamecomp.Name = "taxnamecomp"
        'Label20
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        'Button2
        Me.Button2.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = False
        'GroupBox9
        Me.GroupBox9.Controls.Add(Me.return_pass_txt)
        Me.GroupBox9.Controls.Add(Me.Label61)
        Me.GroupBox9.Controls.Add(Me.temp_table)
        Me.GroupBox9.Controls.Add(Me.auto_batch_no)
        Me.GroupBox9.Controls.Add(Me.ac_keeping_check)
        Me.GroupBox9.Controls.Add(Me.GroupBox16)
        Me.GroupBox9.Controls.Add(Me.expire_check)
        Me.GroupBox9.Controls.Add(Me.GroupBox11)
        Me.GroupBox9.Controls.Add(Me.Edit_all_inv)
        Me.GroupBox9.Controls.Add(Me.GroupBox10)
        Me.GroupBox9.Controls.Add(Me.Min_Sell_Price_Alert_check)
        Me.GroupBox9.Controls.Add(Me.Stock_keeping_check)
        Me.GroupBox9.Controls.Add(Me.Label19)
        Me.GroupBox9.Controls.Add(Me.sales_return_hours)
        Me.GroupBox9.Controls.Add(Me.mini_stock_alert_check)
        Me.GroupBox9.Controls.Add(Me.return_date)
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabStop = False
        'return_pass_txt
        Me.return_pass_txt.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.return_pass_txt, "return_pass_txt")
        Me.return_pass_txt.Name = "return_pass_txt"
        'Label61
        resources.ApplyResources(Me.Label61, "Label61")
        Me.Label61.ForeColor = System.Drawing.Color.Black
        Me.Label61.Name = "Label61"
        'temp_table
        resources.ApplyResources(Me.temp_table, "temp_table")
        Me.temp_table.Name = "temp_table"
        Me.temp_table.UseVisualStyleBackColor = True
        'auto_batch_no
        resources.ApplyResources(Me.auto_batch_no, "auto_batch_no")
        Me.auto_batch_no.ForeColor = System.Drawing.Color.Black
        Me.auto_batch_no.Name = "auto_batch_no"
        Me.auto_batch_no.UseVisualStyleBackColor = True
        'ac_keeping_check
        resources.ApplyResources(Me.ac_keeping_check, "ac_keeping_check")
        Me.ac_keeping_check.Name = "ac_keeping_check"
        Me.ac_keeping_check.UseVisualStyleBackColor = True
        'GroupBox16
        Me.GroupBox16.Controls.Add(Me.avg_purchase_screen)
        Me.GroupBox16.Controls.Add(Me.Stock_qty_radio)
        Me.GroupBox16.Controls.Add(Me.p_qty_radio)
        Me.GroupBox16.Controls.Add(Me.None_radio)
        resources.ApplyResources(Me.GroupBox16, "GroupBox16")
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.TabStop = False
        'avg_purchase_screen
        resources.ApplyResources(Me.avg_purchase_screen, "avg_purchase_screen")
        Me.avg_purchase_screen.Name = "avg_purchase_screen"
        Me.avg_purchase_screen.UseVisualStyleBackColor = True
        'Stock_qty_radio
        resources.ApplyResources(Me.Stock_qty_radio, "Stock_qty_radio")
        Me.Stock_qty_radio.Name = "Stock_qty_radio"
        Me.Stock_qty_radio.TabStop = True
        Me.Stock_qty_radio.UseVisualStyleBackColor = True
        'p_qty_radio
        resources.ApplyResources(Me.p_qty_radio, "p_qty_radio")
        Me.p_qty_radio.Name = "p_qty_radio"
        Me.p_qty_radio.TabStop = True
        Me.p_qty_radio.UseVisualStyleBackColor = True
        'None_radio
        resources.ApplyResources(Me.None_radio, "None_radio")
        Me.None_radio.Name = "None_radio"
        Me.None_radio.TabStop = True
        Me.None_radio.UseVisualStyleBackColor = True
        'expire_check
        resources.ApplyResources(Me.expire_check, "expire_check")
        Me.expire_check.Name = "expire_check"
        Me.expire_check.UseVisualStyleBackColor = True
        'GroupBox11
        Me.GroupBox11.Controls.Add(Me.Stock_taking_none)
        Me.GroupBox11.Controls.Add(Me.batch_no_wise)
        Me.GroupBox11.Controls.Add(Me.first_in_first_out)
        resources.ApplyResources(Me.GroupBox11, "GroupBox11")
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.TabStop = False
        'Stock_taking_none
        resources.ApplyResources(Me.Stock_taking_none, "Stock_taking_none")
        Me.Stock_taking_none.Name = "Stock_taking_none"
        Me.Stock_taking_none.TabStop = True
        Me.Stock_taking_none.UseVisualStyleBackColor = True
        'batch_no_wise
        resources.ApplyResources(Me.batch_no_wise, "batch_no_wise")
        Me.batch_no_wise.Name = "batch_no_wise"
        Me.batch_no_wise.TabStop = True
        Me.batch_no_wise.UseVisualStyleBackColor = True
        'first_in_first_out
        resources.ApplyResources(Me.first_in_first_out, "first_in_first_out")
        Me.first_in_first_out.Name = "first_in_first_out"
        Me.first_in_first_out.TabStop = True
        Me.first_in_first_out.UseVisualStyleBackColor = True
        'Edit_all_inv
        resources.ApplyResources(Me.Edit_all_inv, "Edit_all_inv")
        Me.Edit_all_inv.Name = "Edit_all_inv"
        Me.Edit_all_inv.UseVisualStyleBackColor = True
        'GroupBox10
        Me.GroupBox10.Controls.Add(Me.stock_status_open)
        Me.GroupBox10.Controls.Add(Me.stock_status_all)
        resources.ApplyResources(Me.GroupBox10, "GroupBox10")
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.TabStop = False
        'stock_status_open
        resources.ApplyResources(Me.stock_status_open, "stock_status_open")
        Me.stock_status_open.Name = "stock_status_open"
        Me.stock_status_open.TabStop = True
        Me.stock_status_open.UseVisualStyleBackColor = True
        'stock_status_all
        resources.ApplyResources(Me.stock_status_all, "stock_status_all")
        Me.stock_status_all.Name = "stock_status_all"
        Me.stock_status_all.TabStop = True
        Me.stock_status_all.UseVisualStyleBackColor = True
        'Min_Sell_Price_Alert_check
        resources.ApplyResources(Me.Min_Sell_Price_Alert_check, "Min_Sell_Price_Alert_check")
        Me.Min_Sell_Price_Alert_check.Name = "Min_Sell_Price_Alert_check"
        Me.Min_Sell_Price_Alert_check.UseVisualStyleBackColor = True
        'Stock_keeping_check
        resources.ApplyResources(Me.Stock_keeping_check, "Stock_keeping_check")
        Me.Stock_keeping_check.Name = "Stock_keeping_check"
        Me.Stock_keeping_check.UseVisualStyleBackColor = True
        'Label19
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        'sales_return_hours
        resources.ApplyResources(Me.sales_return_hours, "sales_return_hours")
        Me.sales_return_hours.Name = "sales_return_hours"
        'mini_stock_alert_check
        resources.ApplyResources(Me.mini_stock_alert_check, "mini_stock_alert_check")
        Me.mini_stock_alert_check.Name = "mini_stock_alert_check"
        Me.mini_stock_alert_check.UseVisualStyleBackColor = True
        'return_date
        resources.ApplyResources(Me.return_date, "return_date")
        Me.return_date.Name = "return_date"
        Me.return_date.UseVisualStyleBackColor = True
        'TabPage8
        Me.TabPage8.BackColor = System.Drawing.Color.MintCream
        Me.TabPage8.Controls.Add(Me.Label45)
        Me.TabPage8.Controls.Add(Me.Label42)
        Me.TabPage8.Controls.Add(Me.Label44)
        Me.TabPage8.Controls.Add(Me.purchase_msg_txt)
        Me.TabPage8.Controls.Add(Me.GroupBox14)
        Me.TabPage8.Controls.Add(Me.GroupBox13)
        Me.TabPage8.Controls.Add(Me.Label41)
        Me.TabPage8.Controls.Add(Me.Label40)
        Me.TabPage8.Controls.Add(Me.default_msg_txt3)
        Me.TabPage8.Controls.Add(Me.default_msg_txt2)
        Me.TabPage8.Controls.Add(Me.default_msg_txt1)
        Me.TabPage8.Controls.Add(Me.Label39)
        Me.TabPage8.Controls.Add(Me.Senderidtxt)
        Me.TabPage8.Controls.Add(Me.APIkeytxt)
        Me.TabPage8.Controls.Add(Me.APIUrltxt)
        Me.TabPage8.Controls.Add(Me.Label38)
        Me.TabPage8.Controls.Add(Me.Label37)
        Me.TabPage8.Controls.Add(Me.Label36)
        Me.TabPage8.Controls.Add(Me.GroupBox15)
        resources.ApplyResources(Me.TabPage8, "TabPage8")
        Me.TabPage8.Name = "TabPage8"
        'Label45
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        'Label42
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        'Label44
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.Name = "Label44"
        'purchase_msg_txt
        Me.purchase_msg_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.purchase_msg_txt, "purchase_msg_txt")
        Me.purchase_msg_txt.Name = "purchase_msg_txt"
        'GroupBox14
        Me.GroupBox14.Controls.Add(Me.default_sending_desable)
        Me.GroupBox14.Controls.Add(Me.default_sending_enable)
        resources.ApplyResources(Me.GroupBox14, "GroupBox14")
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.TabStop = False
        'default_sending_desable
        resources.ApplyResources(Me.default_sending_desable, "default_sending_desable")
        Me.default_sending_desable.Name = "default_sending_desable"
        Me.default_sending_desable.TabStop = True
        Me.default_sending_desable.UseVisualStyleBackColor = True
        'default_sending_enable
        resources.ApplyResources(Me.default_sending_enable, "default_sending_enable")
        Me.default_sending_enable.Name = "default_sending_enable"
        Me.default_sending_enable.TabStop = True
        Me.default_sending_enable.UseVisualStyleBackColor = True
        'GroupBox13
        Me.GroupBox13.Controls.Add(Me.sms_service_desable)
        Me.GroupBox13.Controls.Add(Me.sms_service_enable)
        resources.ApplyResources(Me.GroupBox13, "GroupBox13")
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.TabStop = False
        'sms_service_desable
        resources.ApplyResources(Me.sms_service_desable, "sms_service_desable")
        Me.sms_service_desable.Name = "sms_service_desable"
        Me.sms_service_desable.TabStop = True
        Me.sms_service_desable.UseVisualStyleBackColor = True
        'sms_service_enable
        resources.ApplyResources(Me.sms_service_enable, "sms_service_enable")
        Me.sms_service_enable.Name = "sms_service_enable"
        Me.sms_service_enable.TabStop = True
        Me.sms_service_enable.UseVisualStyleBackColor = True
        'Label41
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.Name = "Label41"
        'Label40
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.Name = "Label40"
        'default_msg_txt3
        Me.default_msg_txt3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.default_msg_txt3, "default_msg_txt3")
        Me.default_msg_txt3.Name = "default_msg_txt3"
        'default_msg_txt2
        Me.default_msg_txt2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.default_msg_txt2, "default_msg_txt2")
        Me.default_msg_txt2.Name = "default_msg_txt2"
        'default_msg_txt1
        Me.default_msg_txt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.default_msg_txt1, "default_msg_txt1")
        Me.default_msg_txt1.Name = "default_msg_txt1"
        'Label39
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        'Senderidtxt
        Me.Senderidtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Senderidtxt, "Senderidtxt")
        Me.Senderidtxt.Name = "Senderidtxt"
        'APIkeytxt
        Me.APIkeytxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.APIkeytxt, "APIkeytxt")
        Me.APIkeytxt.Name = "APIkeytxt"
        'APIUrltxt
        Me.APIUrltxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.APIUrltxt, "APIUrltxt")
        Me.APIUrltxt.Name = "APIUrltxt"
        'Label38
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        'Label37
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        'Label36
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        'GroupBox15
        Me.GroupBox15.Controls.Add(Me.Label46)
        Me.GroupBox15.Controls.Add(Me.Label43)
        Me.GroupBox15.Controls.Add(Me.Mobileno_txt)
        Me.GroupBox15.Controls.Add(Me.sales_msg_txt)
        resources.ApplyResources(Me.GroupBox15, "GroupBox15")
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.TabStop = False
        'Label46
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.Name = "Label46"
        'Label43
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.Name = "Label43"
        'Mobileno_txt
        Me.Mobileno_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Mobileno_txt, "Mobileno_txt")
        Me.Mobileno_txt.Name = "Mobileno_txt"
        'sales_msg_txt
        Me.sales_msg_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.sales_msg_txt, "sales_msg_txt")
        Me.sales_msg_txt.Name = "sales_msg_txt"
        'TabPage9
        Me.TabPage9.Controls.Add(Me.DataGridView4)
        resources.ApplyResources(Me.TabPage9, "TabPage9")
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.UseVisualStyleBackColor = True
        'DataGridView4
        Me.DataGridView4.AllowUserToAddRows = False
        Me.DataGridView4.AllowUserToDeleteRows = False
        Me.DataGridView4.AllowUserToResizeColumns = False
        Me.DataGridView4.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.GradientInactiveCaption
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridView4.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.DataGridView4, "DataGridView4")
        Me.DataGridView4.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView4.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        Me.DataGridView4.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView4.GridColor = System.Drawing.Color.WhiteSmoke
        Me.DataGridView4.MultiSelect = False
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.RowHeadersVisible = False
        Me.DataGridView4.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.GradientInactiveCaption
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridView4.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView4.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'Column1
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        'Column2
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.Name = "Column2"
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        'Column3
        resources.ApplyResources(Me.Column3, "Column3")
        Me.Column3.Name = "Column3"
        Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        'TabPage12
        Me.TabPage12.Controls.Add(Me.GroupBox19)
        Me.TabPage12.Controls.Add(Me.GroupBox22)
        resources.ApplyResources(Me.TabPage12, "TabPage12")
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.UseVisualStyleBackColor = True
        'GroupBox19
        Me.GroupBox19.Controls.Add(Me.ColorTheme5)
        Me.GroupBox19.Controls.Add(Me.ColorTheme4)
        Me.GroupBox19.Controls.Add(Me.ColorTheme3)
        Me.GroupBox19.Controls.Add(Me.ColorTheme2)
        Me.GroupBox19.Controls.Add(Me.ColorTheme1)
        resources.ApplyResources(Me.GroupBox19, "GroupBox19")
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.TabStop = False
        'ColorTheme5
        resources.ApplyResources(Me.ColorTheme5, "ColorTheme5")
        Me.ColorTheme5.ForeColor = System.Drawing.Color.Black
        Me.ColorTheme5.Name = "ColorTheme5"
        Me.ColorTheme5.TabStop = True
        Me.ColorTheme5.UseVisualStyleBackColor = True
        'ColorTheme4
        resources.ApplyResources(Me.ColorTheme4, "ColorTheme4")
        Me.ColorTheme4.ForeColor = System.Drawing.Color.Black
        Me.ColorTheme4.Name = "ColorTheme4"
        Me.ColorTheme4.TabStop = True
        Me.ColorTheme4.UseVisualStyleBackColor = True
        'ColorTheme3
        resources.ApplyResources(Me.ColorTheme3, "ColorTheme3")
        Me.ColorTheme3.ForeColor = System.Drawing.Color.Black
        Me.ColorTheme3.Name = "ColorTheme3"
        Me.ColorTheme3.TabStop = True
        Me.ColorTheme3.UseVisualStyleBackColor = True
        'ColorTheme2
        resources.ApplyResources(Me.ColorTheme2, "ColorTheme2")
        Me.ColorTheme2.ForeColor = System.Drawing.Color.Black
        Me.ColorTheme2.Name = "ColorTheme2"
        Me.ColorTheme2.TabStop = True
        Me.ColorTheme2.UseVisualStyleBackColor = True
        'ColorTheme1
        resources.ApplyResources(Me.ColorTheme1, "ColorTheme1")
        Me.ColorTheme1.ForeColor = System.Drawing.Color.Black
        Me.ColorTheme1.Name = "ColorTheme1"
        Me.ColorTheme1.TabStop = True
        Me.ColorTheme1.UseVisualStyleBackColor = True
        'GroupBox22
        Me.GroupBox22.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox22.Controls.Add(Me.theme4_rad)
        Me.GroupBox22.Controls.Add(Me.PictureBox1)
        Me.GroupBox22.Controls.Add(Me.PictureBox6)
        Me.GroupBox22.Controls.Add(Me.PictureBox5)
        Me.GroupBox22.Controls.Add(Me.PictureBox4)
        Me.GroupBox22.Controls.Add(Me.theme3_rad)
        Me.GroupBox22.Controls.Add(Me.theme1_rad)
        Me.GroupBox22.Controls.Add(Me.theme2_rad)
        Me.GroupBox22.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.GroupBox22, "GroupBox22")
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.TabStop = False
        'theme4_rad
        resources.ApplyResources(Me.theme4_rad, "theme4_rad")
        Me.theme4_rad.ForeColor = System.Drawing.Color.Black
        Me.theme4_rad.Name = "theme4_rad"
        Me.theme4_rad.TabStop = True
        Me.theme4_rad.UseVisualStyleBackColor = True
        'PictureBox1
        Me.PictureBox1.Image = My.Resources.Resources.theme4
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        'PictureBox6
        resources.ApplyResources(Me.PictureBox6, "PictureBox6")
        Me.PictureBox6.Image = My.Resources.Resources.theme3
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.TabStop = False
        'PictureBox5
        Me.PictureBox5.Image = My.Resources.Resources.theme31
        resources.ApplyResources(Me.PictureBox5, "PictureBox5")
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.TabStop = False
        'PictureBox4
        resources.ApplyResources(Me.PictureBox4, "PictureBox4")
        Me.PictureBox4.Image = My.Resources.Resources.theme12
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.TabStop = False
        'theme3_rad
        resources.ApplyResources(Me.theme3_rad, "theme3_rad")
        Me.theme3_rad.ForeColor = System.Drawing.Color.Black
        Me.theme3_rad.Name = "theme3_rad"
        Me.theme3_rad.TabStop = True
        Me.theme3_rad.UseVisualStyleBackColor = True
        'theme1_rad
        resources.ApplyResources(Me.theme1_rad, "theme1_rad")
        Me.theme1_rad.ForeColor = System.Drawing.Color.Black
        Me.theme1_rad.Name = "theme1_rad"
        Me.theme1_rad.TabStop = True
        Me.theme1_rad.UseVisualStyleBackColor = True
        'theme2_rad
        resources.ApplyResources(Me.theme2_rad, "theme2_rad")
        Me.theme2_rad.ForeColor = System.Drawing.Color.Black
        Me.theme2_rad.Name = "theme2_rad"
        Me.theme2_rad.TabStop = True
        Me.theme2_rad.UseVisualStyleBackColor = True
        'TabPage13
        Me.TabPage13.Controls.Add(Me.addPrinterPanel)
        Me.TabPage13.Controls.Add(Me.restaurant_printerSettings_panel)
        Me.TabPage13.Controls.Add(Me.erp_printerSettings_panel)
        resources.ApplyResources(Me.TabPage13, "TabPage13")
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.UseVisualStyleBackColor = True
        'addPrinterPanel
        Me.addPrinterPanel.Controls.Add(Me.aditional_printer_comb)
        Me.addPrinterPanel.Controls.Add(Me.Label9)
        resources.ApplyResources(Me.addPrinterPanel, "addPrinterPanel")
        Me.addPrinterPanel.Name = "addPrinterPanel"
        'aditional_printer_comb
        Me.aditional_printer_comb.FormattingEnabled = True
        resources.ApplyResources(Me.aditional_printer_comb, "aditional_printer_comb")
        Me.aditional_printer_comb.Name = "aditional_printer_comb"
        'Label9
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        'restaurant_printerSettings_panel
        Me.restaurant_printerSettings_panel.Controls.Add(Me.invoiceFormatPrinter2_combo)
        Me.restaurant_printerSettings_panel.Controls.Add(Me.invoiceFormatPrinter3_combo)
        Me.restaurant_printerSettings_panel.Controls.Add(Me.invoiceFormatPrinter4_combo)
        Me.restaurant_printerSettings_panel.Controls.Add(Me.invoiceFormatPrinter5_combo)
        Me.restaurant_printerSettings_panel.Controls.Add(Me.Label6)
        Me.restaurant_printerSettings_panel.Controls.Add(Me.printing_mode_comb)
        Me.restaurant_printerSettings_panel.Controls.Add(Me.Label3)
        Me.restaurant_printerSettings_panel.Controls.Add(Me.receiptptr5)
        Me.restaurant_printerSettings_panel.Controls.Add(Me.Label4)
        Me.restaurant_printerSettings_panel.Controls.Add(Me.receiptptr4)
        Me.restaurant_printerSettings_panel.Controls.Add(Me.Label5)
        Me.restaurant_printerSettings_panel.Controls.Add(Me.receiptptr3)
        Me.restaurant_printerSettings_panel.Controls.Add(Me.receiptptr2)
        Me.restaurant_printerSettings_panel.Controls.Add(Me.Label12)
        Me.restaurant_printerSettings_panel.Controls.Add(Me.Label13)
        Me.restaurant_printerSettings_panel.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.restaurant_printerSettings_panel, "restaurant_printerSettings_panel")
        Me.restaurant_printerSettings_panel.Name = "restaurant_printerSettings_panel"
        Me.restaurant_printerSettings_panel.TabStop = False
        'invoiceFormatPrinter2_combo
        Me.invoiceFormatPrinter2_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.invoiceFormatPrinter2_combo.FormattingEnabled = True
        resources.ApplyResources(Me.invoiceFormatPrinter2_combo, "invoiceFormatPrinter2_combo")
        Me.invoiceFormatPrinter2_combo.Name = "invoiceFormatPrinter2_combo"
        'invoiceFormatPrinter3_combo
        Me.invoiceFormatPrinter3_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.invoiceFormatPrinter3_combo.FormattingEnabled = True
        resources.ApplyResources(Me.invoiceFormatPrinter3_combo, "invoiceFormatPrinter3_combo")
        Me.invoiceFormatPrinter3_combo.Name = "invoiceFormatPrinter3_combo"
        'invoiceFormatPrinter4_combo
        Me.invoiceFormatPrinter4_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.invoiceFormatPrinter4_combo.FormattingEnabled = True
        resources.ApplyResources(Me.invoiceFormatPrinter4_combo, "invoiceFormatPrinter4_combo")
        Me.invoiceFormatPrinter4_combo.Name = "invoiceFormatPrinter4_combo"
        'invoiceFormatPrinter5_combo
        Me.invoiceFormatPrinter5_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.invoiceFormatPrinter5_combo.FormattingEnabled = True
        resources.ApplyResources(Me.invoiceFormatPrinter5_combo, "invoiceFormatPrinter5_combo")
        Me.invoiceFormatPrinter5_combo.Name = "invoiceFormatPrinter5_combo"
        'Label6
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        'printing_mode_comb
        Me.printing_mode_comb.BackColor = System.Drawing.Color.Transparent
        Me.printing_mode_comb.BaseColor = System.Drawing.Color.White
        Me.printing_mode_comb.BorderColor = System.Drawing.Color.Silver
        Me.printing_mode_comb.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.printing_mode_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.printing_mode_comb.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.printing_mode_comb, "printing_mode_comb")
        Me.printing_mode_comb.ForeColor = System.Drawing.Color.Black
        Me.printing_mode_comb.FormattingEnabled = True
        Me.printing_mode_comb.Items.AddRange(New Object() {resources.GetString("printing_mode_comb.Items"), resources.GetString("printing_mode_comb.Items1")})
        Me.printing_mode_comb.Name = "printing_mode_comb"
        Me.printing_mode_comb.OnHoverItemBaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.printing_mode_comb.OnHoverItemForeColor = System.Drawing.Color.White
        'Label3
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        'receiptptr5
        Me.receiptptr5.FormattingEnabled = True
        resources.ApplyResources(Me.receiptptr5, "receiptptr5")
        Me.receiptptr5.Name = "receiptptr5"
        'Label4
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        'receiptptr4
        Me.receiptptr4.FormattingEnabled = True
        resources.ApplyResources(Me.receiptptr4, "receiptptr4")
        Me.receiptptr4.Name = "receiptptr4"
        'Label5
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        'receiptptr3
        Me.receiptptr3.FormattingEnabled = True
        resources.ApplyResources(Me.receiptptr3, "receiptptr3")
        Me.receiptptr3.Name = "receiptptr3"
        'receiptptr2
        Me.receiptptr2.FormattingEnabled = True
        resources.ApplyResources(Me.receiptptr2, "receiptptr2")
        Me.receiptptr2.Name = "receiptptr2"
        'Label12
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        'Label13
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        'erp_printerSettings_panel
        Me.erp_printerSettings_panel.Controls.Add(Me.GroupBox5)
        Me.erp_printerSettings_panel.Controls.Add(Me.invoiceFormatPrinter1_combo)
        Me.erp_printerSettings_panel.Controls.Add(Me.Label71)
        Me.erp_printerSettings_panel.Controls.Add(Me.Label50)
        Me.erp_printerSettings_panel.Controls.Add(Me.printing_copy_comb)
        Me.erp_printerSettings_panel.Controls.Add(Me.receiptptr1)
        Me.erp_printerSettings_panel.Controls.Add(Me.printertypepanel)
        Me.erp_printerSettings_panel.Controls.Add(Me.Label7)
        resources.ApplyResources(Me.erp_printerSettings_panel, "erp_printerSettings_panel")
        Me.erp_printerSettings_panel.Name = "erp_printerSettings_panel"
        Me.erp_printerSettings_panel.TabStop = False
        'GroupBox5
        Me.GroupBox5.Controls.Add(Me.PrintOffRad)
        Me.GroupBox5.Controls.Add(Me.PrintOnRad)
        Me.GroupBox5.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        'PrintOffRad
        resources.ApplyResources(Me.PrintOffRad, "PrintOffRad")
        Me.PrintOffRad.ForeColor = System.Drawing.Color.Black
        Me.PrintOffRad.Name = "PrintOffRad"
        Me.PrintOffRad.TabStop = True
        Me.PrintOffRad.UseVisualStyleBackColor = True
        'PrintOnRad
        resources.ApplyResources(Me.PrintOnRad, "PrintOnRad")
        Me.PrintOnRad.Checked = True
        Me.PrintOnRad.ForeColor = System.Drawing.Color.Black
        Me.PrintOnRad.Name = "PrintOnRad"
        Me.PrintOnRad.TabStop = True
        Me.PrintOnRad.UseVisualStyleBackColor = True
        'invoiceFormatPrinter1_combo
        Me.invoiceFormatPrinter1_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.invoiceFormatPrinter1_combo.FormattingEnabled = True
        resources.ApplyResources(Me.invoiceFormatPrinter1_combo, "invoiceFormatPrinter1_combo")
        Me.invoiceFormatPrinter1_combo.Name = "invoiceFormatPrinter1_combo"
        'Label71
        resources.ApplyResources(Me.Label71, "Label71")
        Me.Label71.Name = "Label71"
        'Label50
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.Name = "Label50"
        'printing_copy_comb
        Me.printing_copy_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.printing_copy_comb.FormattingEnabled = True
        Me.printing_copy_comb.Items.AddRange(New Object() {resources.GetString("printing_copy_comb.Items"), resources.GetString("printing_copy_comb.Items1")})
        resources.ApplyResources(Me.printing_copy_comb, "printing_copy_comb")
        Me.printing_copy_comb.Name = "printing_copy_comb"
        'receiptptr1
        Me.receiptptr1.FormattingEnabled = True
        resources.ApplyResources(Me.receiptptr1, "receiptptr1")
        Me.receiptptr1.Name = "receiptptr1"
        'printertypepanel
        Me.printertypepanel.Controls.Add(Me.Receipt_50mm_rad)
        Me.printertypepanel.Controls.Add(Me.recieptprtrradi)
        Me.printertypepanel.Controls.Add(Me.A4prtrradi)
        Me.printertypepanel.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.printertypepanel, "printertypepanel")
        Me.printertypepanel.Name = "printertypepanel"
        Me.printertypepanel.TabStop = False
        'Receipt_50mm_rad
        resources.ApplyResources(Me.Receipt_50mm_rad, "Receipt_50mm_rad")
        Me.Receipt_50mm_rad.ForeColor = System.Drawing.Color.Black
        Me.Receipt_50mm_rad.Name = "Receipt_50mm_rad"
        Me.Receipt_50mm_rad.TabStop = True
        Me.Receipt_50mm_rad.UseVisualStyleBackColor = True
        'recieptprtrradi
        resources.ApplyResources(Me.recieptprtrradi, "recieptprtrradi")
        Me.recieptprtrradi.ForeColor = System.Drawing.Color.Black
        Me.recieptprtrradi.Name = "recieptprtrradi"
        Me.recieptprtrradi.TabStop = True
        Me.recieptprtrradi.UseVisualStyleBackColor = True
        'A4prtrradi
        resources.ApplyResources(Me.A4prtrradi, "A4prtrradi")
        Me.A4prtrradi.ForeColor = System.Drawing.Color.Black
        Me.A4prtrradi.Name = "A4prtrradi"
        Me.A4prtrradi.TabStop = True
        Me.A4prtrradi.UseVisualStyleBackColor = True
        'Label7
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        'TabPage4
        Me.TabPage4.BackColor = System.Drawing.Color.MintCream
        Me.TabPage4.Controls.Add(Me.Panel5)
        Me.TabPage4.Controls.Add(Me.SambleBarcodeNumberTxt)
        Me.TabPage4.Controls.Add(Me.Label92)
        Me.TabPage4.Controls.Add(Me.Panel3)
        Me.TabPage4.Controls.Add(Me.Label91)
        Me.TabPage4.Controls.Add(Me.barcodefont_combo)
        Me.TabPage4.Controls.Add(Me.Panel1)
        Me.TabPage4.Controls.Add(Me.Label49)
        Me.TabPage4.Controls.Add(Me.comp_name_length_txt)
        Me.TabPage4.Controls.Add(Me.Label48)
        Me.TabPage4.Controls.Add(Me.Label31)
        Me.TabPage4.Controls.Add(Me.lebel_size_comb)
        Me.TabPage4.Controls.Add(Me.barcode_sample)
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        'Panel5
        Me.Panel5.Controls.Add(Me.barcodeptr)
        Me.Panel5.Controls.Add(Me.barcodelabel)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        'barcodeptr
        Me.barcodeptr.FormattingEnabled = True
        resources.ApplyResources(Me.barcodeptr, "barcodeptr")
        Me.barcodeptr.Name = "barcodeptr"
        'barcodelabel
        resources.ApplyResources(Me.barcodelabel, "barcodelabel")
        Me.barcodelabel.Name = "barcodelabel"
        'SambleBarcodeNumberTxt
        resources.ApplyResources(Me.SambleBarcodeNumberTxt, "SambleBarcodeNumberTxt")
        Me.SambleBarcodeNumberTxt.Name = "SambleBarcodeNumberTxt"
        'Label92
        resources.ApplyResources(Me.Label92, "Label92")
        Me.Label92.Name = "Label92"
        'Panel3
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.rightRad)
        Me.Panel3.Controls.Add(Me.centerRad)
        Me.Panel3.Controls.Add(Me.leftRad)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        'rightRad
        resources.ApplyResources(Me.rightRad, "rightRad")
        Me.rightRad.Name = "rightRad"
        Me.rightRad.UseVisualStyleBackColor = True
        'centerRad
        resources.ApplyResources(Me.centerRad, "centerRad")
        Me.centerRad.Name = "centerRad"
        Me.centerRad.UseVisualStyleBackColor = True
        'leftRad
        resources.ApplyResources(Me.leftRad, "leftRad")
        Me.leftRad.Name = "leftRad"
        Me.leftRad.UseVisualStyleBackColor = True
        'Label91
        resources.ApplyResources(Me.Label91, "Label91")
        Me.Label91.Name = "Label91"
        'barcodefont_combo
        Me.barcodefont_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.barcodefont_combo.FormattingEnabled = True
        resources.ApplyResources(Me.barcodefont_combo, "barcodefont_combo")
        Me.barcodefont_combo.Name = "barcodefont_combo"
        'Panel1
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.comp_lang_en_rad)
        Me.Panel1.Controls.Add(Me.comp_lang_ar_rad)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        'comp_lang_en_rad
        resources.ApplyResources(Me.comp_lang_en_rad, "comp_lang_en_rad")
        Me.comp_lang_en_rad.Name = "comp_lang_en_rad"
        Me.comp_lang_en_rad.TabStop = True
        Me.comp_lang_en_rad.UseVisualStyleBackColor = True
        'comp_lang_ar_rad
        resources.ApplyResources(Me.comp_lang_ar_rad, "comp_lang_ar_rad")
        Me.comp_lang_ar_rad.Name = "comp_lang_ar_rad"
        Me.comp_lang_ar_rad.TabStop = True
        Me.comp_lang_ar_rad.UseVisualStyleBackColor = True
        'Label49
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.Name = "Label49"
        'comp_name_length_txt
        resources.ApplyResources(Me.comp_name_length_txt, "comp_name_length_txt")
        Me.comp_name_length_txt.Name = "comp_name_length_txt"
        'Label48
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.Name = "Label48"
        'Label31
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        'lebel_size_comb
        Me.lebel_size_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lebel_size_comb.FormattingEnabled = True
        Me.lebel_size_comb.Items.AddRange(New Object() {resources.GetString("lebel_size_comb.Items"), resources.GetString("lebel_size_comb.Items1"), resources.GetString("lebel_size_comb.Items2"), resources.GetString("lebel_size_comb.Items3"), resources.GetString("lebel_size_comb.Items4"), resources.GetString("lebel_size_comb.Items5")})
        resources.ApplyResources(Me.lebel_size_comb, "lebel_size_comb")
        Me.lebel_size_comb.Name = "lebel_size_comb"
        'barcode_sample
        resources.ApplyResources(Me.barcode_sample, "barcode_sample")
        Me.barcode_sample.Name = "barcode_sample"
        Me.barcode_sample.TabStop = False
        'TabPage1
        Me.TabPage1.Controls.Add(Me.GroupBox21)
        Me.TabPage1.Controls.Add(Me.GroupBox7)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        'GroupBox21
        Me.GroupBox21.Controls.Add(Me.pagefooter_line2)
        Me.GroupBox21.Controls.Add(Me.Label2)
        Me.GroupBox21.Controls.Add(Me.pagefooter_line3)
        Me.GroupBox21.Controls.Add(Me.Label1)
        Me.GroupBox21.Controls.Add(Me.Label89)
        Me.GroupBox21.Controls.Add(Me.pagefooter_line1)
        resources.ApplyResources(Me.GroupBox21, "GroupBox21")
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.TabStop = False
        'pagefooter_line2
        Me.pagefooter_line2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pagefooter_line2.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.pagefooter_line2, "pagefooter_line2")
        Me.pagefooter_line2.Name = "pagefooter_line2"
        'Label2
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        'pagefooter_line3
        Me.pagefooter_line3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pagefooter_line3.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.pagefooter_line3, "pagefooter_line3")
        Me.pagefooter_line3.Name = "pagefooter_line3"
        'Label1
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        'Label89
        resources.ApplyResources(Me.Label89, "Label89")
        Me.Label89.ForeColor = System.Drawing.Color.Black
        Me.Label89.Name = "Label89"
        'pagefooter_line1
        Me.pagefooter_line1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pagefooter_line1.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.pagefooter_line1, "pagefooter_line1")
        Me.pagefooter_line1.Name = "pagefooter_line1"
        'GroupBox7
        Me.GroupBox7.Controls.Add(Me.gratitude_message_en_txt)
        Me.GroupBox7.Controls.Add(Me.Label10)
        Me.GroupBox7.Controls.Add(Me.gratitude_message_ar_txt)
        Me.GroupBox7.Controls.Add(Me.Label8)
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        'gratitude_message_en_txt
        Me.gratitude_message_en_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gratitude_message_en_txt.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.gratitude_message_en_txt, "gratitude_message_en_txt")
        Me.gratitude_message_en_txt.Name = "gratitude_message_en_txt"
        'Label10
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Name = "Label10"
        'gratitude_message_ar_txt
        Me.gratitude_message_ar_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gratitude_message_ar_txt.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.gratitude_message_ar_txt, "gratitude_message_ar_txt")
        Me.gratitude_message_ar_txt.Name = "gratitude_message_ar_txt"
        'Label8
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Name = "Label8"
        'TabPage14
        Me.TabPage14.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me.TabPage14, "TabPage14")
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.UseVisualStyleBackColor = True
        'Panel2
        Me.Panel2.Controls.Add(Me.Label93)
        Me.Panel2.Controls.Add(Me.ItemGridWidthTxt)
        Me.Panel2.Controls.Add(Me.itemFontStyle_combo)
        Me.Panel2.Controls.Add(Me.Label76)
        Me.Panel2.Controls.Add(Me.Label82)
        Me.Panel2.Controls.Add(Me.Label83)
        Me.Panel2.Controls.Add(Me.Label84)
        Me.Panel2.Controls.Add(Me.Label85)
        Me.Panel2.Controls.Add(Me.Label86)
        Me.Panel2.Controls.Add(Me.Label87)
        Me.Panel2.Controls.Add(Me.Label88)
        Me.Panel2.Controls.Add(Me.itemFontColorCombo)
        Me.Panel2.Controls.Add(Me.itemBackColorCombo)
        Me.Panel2.Controls.Add(Me.itemfontListCombo)
        Me.Panel2.Controls.Add(Me.i_fontSize)
        Me.Panel2.Controls.Add(Me.i_radius)
        Me.Panel2.Controls.Add(Me.i_width)
        Me.Panel2.Controls.Add(Me.i_hieght)
        Me.Panel2.Controls.Add(Me.groupFontStyle_combo)
        Me.Panel2.Controls.Add(Me.Label81)
        Me.Panel2.Controls.Add(Me.Label80)
        Me.Panel2.Controls.Add(Me.Label79)
        Me.Panel2.Controls.Add(Me.Label78)
        Me.Panel2.Controls.Add(Me.Label77)
        Me.Panel2.Controls.Add(Me.Label74)
        Me.Panel2.Controls.Add(Me.Label73)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.groupFontColorCombo)
        Me.Panel2.Controls.Add(Me.groupBackColorCombo)
        Me.Panel2.Controls.Add(Me.GroupfontListCombo)
        Me.Panel2.Controls.Add(Me.g_fontSize)
        Me.Panel2.Controls.Add(Me.g_radius)
        Me.Panel2.Controls.Add(Me.g_width)
        Me.Panel2.Controls.Add(Me.g_hieght)
        Me.Panel2.Controls.Add(Me.Button3)
        Me.Panel2.Controls.Add(Me.Button1)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        'Label93
        resources.ApplyResources(Me.Label93, "Label93")
        Me.Label93.Name = "Label93"
        'ItemGridWidthTxt
        resources.ApplyResources(Me.ItemGridWidthTxt, "ItemGridWidthTxt")
        Me.ItemGridWidthTxt.Name = "ItemGridWidthTxt"
        'itemFontStyle_combo
        Me.itemFontStyle_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.itemFontStyle_combo.FormattingEnabled = True
        resources.ApplyResources(Me.itemFontStyle_combo, "itemFontStyle_combo")
        Me.itemFontStyle_combo.Name = "itemFontStyle_combo"
        'Label76
        resources.ApplyResources(Me.Label76, "Label76")
        Me.Label76.Name = "Label76"
        'Label82
        resources.ApplyResources(Me.Label82, "Label82")
        Me.Label82.Name = "Label82"
        'Label83
        resources.ApplyResources(Me.Label83, "Label83")
        Me.Label83.Name = "Label83"
        'Label84
        resources.ApplyResources(Me.Label84, "Label84")
        Me.Label84.Name = "Label84"
        'Label85
        resources.ApplyResources(Me.Label85, "Label85")
        Me.Label85.Name = "Label85"
        'Label86
        resources.ApplyResources(Me.Label86, "Label86")
        Me.Label86.Name = "Label86"
        'Label87
        resources.ApplyResources(Me.Label87, "Label87")
        Me.Label87.Name = "Label87"
        'Label88
        resources.ApplyResources(Me.Label88, "Label88")
        Me.Label88.Name = "Label88"
        'itemFontColorCombo
        Me.itemFontColorCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.itemFontColorCombo.FormattingEnabled = True
        resources.ApplyResources(Me.itemFontColorCombo, "itemFontColorCombo")
        Me.itemFontColorCombo.Name = "itemFontColorCombo"
        'itemBackColorCombo
        Me.itemBackColorCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.itemBackColorCombo.FormattingEnabled = True
        resources.ApplyResources(Me.itemBackColorCombo, "itemBackColorCombo")
        Me.itemBackColorCombo.Name = "itemBackColorCombo"
        'itemfontListCombo
        Me.itemfontListCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.itemfontListCombo.FormattingEnabled = True
        resources.ApplyResources(Me.itemfontListCombo, "itemfontListCombo")
        Me.itemfontListCombo.Name = "itemfontListCombo"
        'i_fontSize
        resources.ApplyResources(Me.i_fontSize, "i_fontSize")
        Me.i_fontSize.Name = "i_fontSize"
        'i_radius
        resources.ApplyResources(Me.i_radius, "i_radius")
        Me.i_radius.Name = "i_radius"
        'i_width
        resources.ApplyResources(Me.i_width, "i_width")
        Me.i_width.Name = "i_width"
        'i_hieght
        resources.ApplyResources(Me.i_hieght, "i_hieght")
        Me.i_hieght.Name = "i_hieght"
        'groupFontStyle_combo
        Me.groupFontStyle_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.groupFontStyle_combo.FormattingEnabled = True
        resources.ApplyResources(Me.groupFontStyle_combo, "groupFontStyle_combo")
        Me.groupFontStyle_combo.Name = "groupFontStyle_combo"
        'Label81
        resources.ApplyResources(Me.Label81, "Label81")
        Me.Label81.Name = "Label81"
        'Label80
        resources.ApplyResources(Me.Label80, "Label80")
        Me.Label80.Name = "Label80"
        'Label79
        resources.ApplyResources(Me.Label79, "Label79")
        Me.Label79.Name = "Label79"
        'Label78
        resources.ApplyResources(Me.Label78, "Label78")
        Me.Label78.Name = "Label78"
        'Label77
        resources.ApplyResources(Me.Label77, "Label77")
        Me.Label77.Name = "Label77"
        'Label74
        resources.ApplyResources(Me.Label74, "Label74")
        Me.Label74.Name = "Label74"
        'Label73
        resources.ApplyResources(Me.Label73, "Label73")
        Me.Label73.Name = "Label73"
        'Label14
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        'groupFontColorCombo
        Me.groupFontColorCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.groupFontColorCombo.FormattingEnabled = True
        resources.ApplyResources(Me.groupFontColorCombo, "groupFontColorCombo")
        Me.groupFontColorCombo.Name = "groupFontColorCombo"
        'groupBackColorCombo
        Me.groupBackColorCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.groupBackColorCombo.FormattingEnabled = True
        resources.ApplyResources(Me.groupBackColorCombo, "groupBackColorCombo")
        Me.groupBackColorCombo.Name = "groupBackColorCombo"
        'GroupfontListCombo
        Me.GroupfontListCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GroupfontListCombo.FormattingEnabled = True
        resources.ApplyResources(Me.GroupfontListCombo, "GroupfontListCombo")
        Me.GroupfontListCombo.Name = "GroupfontListCombo"
        'g_fontSize
        resources.ApplyResources(Me.g_fontSize, "g_fontSize")
        Me.g_fontSize.Name = "g_fontSize"
        'g_radius
        resources.ApplyResources(Me.g_radius, "g_radius")
        Me.g_radius.Name = "g_radius"
        'g_width
        resources.ApplyResources(Me.g_width, "g_width")
        Me.g_width.Name = "g_width"
        'g_hieght
        resources.ApplyResources(Me.g_hieght, "g_hieght")
        Me.g_hieght.Name = "g_hieght"
        'Button3
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        'Button1
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        'TabPage7
        Me.TabPage7.Controls.Add(Me.clientsSaveBtn)
        Me.TabPage7.Controls.Add(Me.RecordGrid)
        resources.ApplyResources(Me.TabPage7, "TabPage7")
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.UseVisualStyleBackColor = True
        'clientsSaveBtn
        Me.clientsSaveBtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.clientsSaveBtn, "clientsSaveBtn")
        Me.clientsSaveBtn.Name = "clientsSaveBtn"
        Me.clientsSaveBtn.UseVisualStyleBackColor = False
        'RecordGrid
        Me.RecordGrid.AllowUserToDeleteRows = False
        Me.RecordGrid.AllowUserToResizeColumns = False
        Me.RecordGrid.AllowUserToResizeRows = False
        resources.ApplyResources(Me.RecordGrid, "RecordGrid")
        Me.RecordGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.RecordGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.RecordGrid.EnableHeadersVisualStyles = False
        Me.RecordGrid.MultiSelect = False
        Me.RecordGrid.Name = "RecordGrid"
        Me.RecordGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        'Headerlabel
        Me.Headerlabel.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.Name = "Headerlabel"
        'Settings
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Settings"
        Me.GroupBox3.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.default_vat_group.ResumeLayout(False)
        Me.default_vat_group.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage12.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage13.ResumeLayout(False)
        Me.addPrinterPanel.ResumeLayout(False)
        Me.addPrinterPanel.PerformLayout()
        Me.restaurant_printerSettings_panel.ResumeLayout(False)
        Me.restaurant_printerSettings_panel.PerformLayout()
        Me.erp_printerSettings_panel.ResumeLayout(False)
        Me.erp_printerSettings_panel.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.printertypepanel.ResumeLayout(False)
        Me.printertypepanel.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.barcode_sample, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabPage14.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        CType(Me.RecordGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
