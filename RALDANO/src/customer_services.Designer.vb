Partial Class customer_services
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(customer_services))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.item_no4_txt = New System.Windows.Forms.TextBox()
        Me.find_product_grid = New System.Windows.Forms.DataGridView()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.complaints4_rich = New System.Windows.Forms.RichTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.product_name1_txt = New System.Windows.Forms.TextBox()
        Me.brand1_txt = New System.Windows.Forms.TextBox()
        Me.category1_txt = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.tech_name_txt = New System.Windows.Forms.TextBox()
        Me.ticket_no1_txt = New System.Windows.Forms.TextBox()
        Me.job_done_txt = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.job_date = New System.Windows.Forms.DateTimePicker()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.sn1_txt = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.model1_txt = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.job_grid = New System.Windows.Forms.DataGridView()
        Me.job_no = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Job_done = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tech_comts = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.job_date1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.job_status = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tech_name6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.handover1_txt = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.tech_comts_rich = New System.Windows.Forms.RichTextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Job_no_txt = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.job_status_comb = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.tech_Data_grid = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.item_no4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.referance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Customer_comts = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Received_items = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Complaints = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Staff_comts = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.priority = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Status4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Assaigned = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.addbtn = New System.Windows.Forms.Button()
        Me.due_date3 = New System.Windows.Forms.CheckBox()
        Me.entry_date3 = New System.Windows.Forms.CheckBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.to_date3 = New System.Windows.Forms.DateTimePicker()
        Me.from_date3 = New System.Windows.Forms.DateTimePicker()
        Me.model3_txt = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.mob_no3_txt = New System.Windows.Forms.TextBox()
        Me.customer_name3_comb = New System.Windows.Forms.ComboBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.job_no5_txt = New System.Windows.Forms.TextBox()
        Me.item_no5_txt = New System.Windows.Forms.TextBox()
        Me.ticket_no6_txt = New System.Windows.Forms.TextBox()
        Me.accessories_comb = New System.Windows.Forms.ComboBox()
        Me.accessories_grid2 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn41 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn43 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn45 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn46 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn47 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn50 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn52 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn53 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn56 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn59 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn60 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tech_name5_txt = New System.Windows.Forms.TextBox()
        Me.stock_txt = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.ticket_no3 = New System.Windows.Forms.TextBox()
        Me.complaints3_comb = New System.Windows.Forms.ComboBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.brand_comb3 = New System.Windows.Forms.ComboBox()
        Me.product_name3_comb = New System.Windows.Forms.ComboBox()
        Me.status5_comb = New System.Windows.Forms.ComboBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.warranty5_date = New System.Windows.Forms.DateTimePicker()
        Me.warranty5_no_rad = New System.Windows.Forms.RadioButton()
        Me.warranty5_yes_rad = New System.Windows.Forms.RadioButton()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.price5_txt = New System.Windows.Forms.TextBox()
        Me.product_name5_txt = New System.Windows.Forms.TextBox()
        Me.brand5_txt = New System.Windows.Forms.TextBox()
        Me.catogory5_txt = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.sn5_txt = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.model5_txt = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.accessories_grid = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.item_no5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.job_no2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Acc_name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Price = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn48 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn49 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.entry_date6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tech_name5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.del5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.category_comb3 = New System.Windows.Forms.ComboBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.job_status3_comb = New System.Windows.Forms.ComboBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.sn3_txt = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.tech_name3_txt = New System.Windows.Forms.ComboBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.ticket_no4_txt = New System.Windows.Forms.TextBox()
        Me.job_done4_comb = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.brand4_comb = New System.Windows.Forms.ComboBox()
        Me.product_name4_comb = New System.Windows.Forms.ComboBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.tech_name4_txt = New System.Windows.Forms.ComboBox()
        Me.category4_comb = New System.Windows.Forms.ComboBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.job_status4_comb = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.sn4_txt = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.model4_txt = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.mobile4_txt = New System.Windows.Forms.TextBox()
        Me.customer4_comp = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.service_center_report_grig = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.due_on = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.technician = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.due_date_rad = New System.Windows.Forms.CheckBox()
        Me.job_date_rad = New System.Windows.Forms.CheckBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.job_date_to = New System.Windows.Forms.DateTimePicker()
        Me.job_date_from = New System.Windows.Forms.DateTimePicker()
        Me.hist4_btn = New System.Windows.Forms.Button()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.new_item_btn = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.invalid_number_labl = New System.Windows.Forms.Label()
        Me.Okbtnpanel = New System.Windows.Forms.Button()
        Me.Exitpanel = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Edittxt = New System.Windows.Forms.TextBox()
        Me.item_no_txt = New System.Windows.Forms.TextBox()
        Me.product_name_comp = New System.Windows.Forms.ComboBox()
        Me.staff_comts_rich = New System.Windows.Forms.RichTextBox()
        Me.status_comp = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.sn_txt = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.model_txt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.assigned_comp = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.estimated_amt_rxt = New System.Windows.Forms.TextBox()
        Me.Item_condition_comb = New System.Windows.Forms.ComboBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.received_items_comb = New System.Windows.Forms.ComboBox()
        Me.complaint_comb = New System.Windows.Forms.ComboBox()
        Me.received_items_rich = New System.Windows.Forms.RichTextBox()
        Me.complaint_rich_txt = New System.Windows.Forms.RichTextBox()
        Me.catogory_comp = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.priority_comp = New System.Windows.Forms.ComboBox()
        Me.customer_comts_rich = New System.Windows.Forms.RichTextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.received_by_comp = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.data_grid = New System.Windows.Forms.DataGridView()
        Me.Item_no = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.voucher_no1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.category = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Brand = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.product_name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.model = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.imei = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Duedate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.warranty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.warranty_end_date = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.priority1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.received_item1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.complaints1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tech_name1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.del = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.due_amt_txt = New System.Windows.Forms.Label()
        Me.inv_without_vat = New System.Windows.Forms.CheckBox()
        Me.billing_btn = New System.Windows.Forms.Button()
        Me.print_btn = New System.Windows.Forms.Button()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.SMScheck_box = New System.Windows.Forms.CheckBox()
        Me.save_pdf_check = New System.Windows.Forms.CheckBox()
        Me.Printcheck = New System.Windows.Forms.CheckBox()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.deletebtn = New System.Windows.Forms.Button()
        Me.clearbtn = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.add_btn1 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.received_add_btn = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.due_on_date = New System.Windows.Forms.DateTimePicker()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.new_customer_btn = New System.Windows.Forms.Button()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.advance_txt = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.place_txt = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.email_txt = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Mobile_notxt = New System.Windows.Forms.TextBox()
        Me.client_combobox = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.entry_date = New System.Windows.Forms.DateTimePicker()
        Me.refernotxt = New System.Windows.Forms.TextBox()
        Me.backbtn = New System.Windows.Forms.Button()
        Me.forwardbtn = New System.Windows.Forms.Button()
        Me.edit = New System.Windows.Forms.Button()
        Me.ticket_no_txt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.warranty_date = New System.Windows.Forms.DateTimePicker()
        Me.warranty_rad_no = New System.Windows.Forms.RadioButton()
        Me.warranty_rad_yes = New System.Windows.Forms.RadioButton()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.brand_comp = New System.Windows.Forms.ComboBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.entry5_date = New System.Windows.Forms.DateTimePicker()
        Me.voucher_no5_txt = New System.Windows.Forms.TextBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.add_btn5 = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.billing_status_comp = New System.Windows.Forms.ComboBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.print_rpt_btn = New System.Windows.Forms.Button()
        Me.front_desk_rpt_grig = New System.Windows.Forms.DataGridView()
        Me.entry_date5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.item_no2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn37 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn38 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn39 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.complaints3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn40 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.status3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bill_status = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn44 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mobile = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.hist_btn3 = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.shutdown_btn = New Guna.UI.WinForms.GunaButton()
        CType(Me.find_product_grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.job_grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tech_Data_grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        CType(Me.accessories_grid2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        CType(Me.accessories_grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.service_center_report_grig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.data_grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.front_desk_rpt_grig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'item_no4_txt
        '
        Me.item_no4_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.item_no4_txt, "item_no4_txt")
        Me.item_no4_txt.Name = "item_no4_txt"
        '
        'find_product_grid
        '
        Me.find_product_grid.AllowUserToAddRows = False
        Me.find_product_grid.AllowUserToDeleteRows = False
        Me.find_product_grid.AllowUserToResizeColumns = False
        Me.find_product_grid.AllowUserToResizeRows = False
        resources.ApplyResources(Me.find_product_grid, "find_product_grid")
        Me.find_product_grid.BackgroundColor = System.Drawing.Color.AntiqueWhite
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.find_product_grid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.find_product_grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.find_product_grid.DefaultCellStyle = DataGridViewCellStyle2
        Me.find_product_grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.find_product_grid.Name = "find_product_grid"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.find_product_grid.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.find_product_grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Label61
        '
        resources.ApplyResources(Me.Label61, "Label61")
        Me.Label61.ForeColor = System.Drawing.Color.Black
        Me.Label61.Name = "Label61"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.MintCream
        Me.TabPage2.Controls.Add(Me.item_no4_txt)
        Me.TabPage2.Controls.Add(Me.complaints4_rich)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.product_name1_txt)
        Me.TabPage2.Controls.Add(Me.brand1_txt)
        Me.TabPage2.Controls.Add(Me.category1_txt)
        Me.TabPage2.Controls.Add(Me.Label39)
        Me.TabPage2.Controls.Add(Me.tech_name_txt)
        Me.TabPage2.Controls.Add(Me.ticket_no1_txt)
        Me.TabPage2.Controls.Add(Me.job_done_txt)
        Me.TabPage2.Controls.Add(Me.Label38)
        Me.TabPage2.Controls.Add(Me.Label37)
        Me.TabPage2.Controls.Add(Me.job_date)
        Me.TabPage2.Controls.Add(Me.Label32)
        Me.TabPage2.Controls.Add(Me.Label33)
        Me.TabPage2.Controls.Add(Me.Label34)
        Me.TabPage2.Controls.Add(Me.sn1_txt)
        Me.TabPage2.Controls.Add(Me.Label35)
        Me.TabPage2.Controls.Add(Me.model1_txt)
        Me.TabPage2.Controls.Add(Me.Label36)
        Me.TabPage2.Controls.Add(Me.job_grid)
        Me.TabPage2.Controls.Add(Me.handover1_txt)
        Me.TabPage2.Controls.Add(Me.Label31)
        Me.TabPage2.Controls.Add(Me.tech_comts_rich)
        Me.TabPage2.Controls.Add(Me.Label30)
        Me.TabPage2.Controls.Add(Me.Job_no_txt)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.job_status_comb)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.tech_Data_grid)
        Me.TabPage2.Controls.Add(Me.addbtn)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        '
        'complaints4_rich
        '
        resources.ApplyResources(Me.complaints4_rich, "complaints4_rich")
        Me.complaints4_rich.BackColor = System.Drawing.Color.White
        Me.complaints4_rich.Name = "complaints4_rich"
        Me.complaints4_rich.ReadOnly = True
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Name = "Label18"
        '
        'product_name1_txt
        '
        Me.product_name1_txt.BackColor = System.Drawing.Color.White
        Me.product_name1_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.product_name1_txt, "product_name1_txt")
        Me.product_name1_txt.Name = "product_name1_txt"
        Me.product_name1_txt.ReadOnly = True
        '
        'brand1_txt
        '
        Me.brand1_txt.BackColor = System.Drawing.Color.White
        Me.brand1_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.brand1_txt, "brand1_txt")
        Me.brand1_txt.Name = "brand1_txt"
        Me.brand1_txt.ReadOnly = True
        '
        'category1_txt
        '
        Me.category1_txt.BackColor = System.Drawing.Color.White
        Me.category1_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.category1_txt, "category1_txt")
        Me.category1_txt.Name = "category1_txt"
        Me.category1_txt.ReadOnly = True
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Name = "Label39"
        '
        'tech_name_txt
        '
        resources.ApplyResources(Me.tech_name_txt, "tech_name_txt")
        Me.tech_name_txt.BackColor = System.Drawing.Color.White
        Me.tech_name_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tech_name_txt.Name = "tech_name_txt"
        Me.tech_name_txt.ReadOnly = True
        '
        'ticket_no1_txt
        '
        Me.ticket_no1_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ticket_no1_txt, "ticket_no1_txt")
        Me.ticket_no1_txt.Name = "ticket_no1_txt"
        '
        'job_done_txt
        '
        Me.job_done_txt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.job_done_txt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.job_done_txt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.job_done_txt.FormattingEnabled = True
        resources.ApplyResources(Me.job_done_txt, "job_done_txt")
        Me.job_done_txt.Name = "job_done_txt"
        '
        'Label38
        '
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Name = "Label38"
        '
        'Label37
        '
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Name = "Label37"
        '
        'job_date
        '
        resources.ApplyResources(Me.job_date, "job_date")
        Me.job_date.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.job_date.Name = "job_date"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Name = "Label32"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Name = "Label33"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Name = "Label34"
        '
        'sn1_txt
        '
        Me.sn1_txt.BackColor = System.Drawing.Color.White
        Me.sn1_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.sn1_txt, "sn1_txt")
        Me.sn1_txt.Name = "sn1_txt"
        Me.sn1_txt.ReadOnly = True
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Name = "Label35"
        '
        'model1_txt
        '
        Me.model1_txt.BackColor = System.Drawing.Color.White
        Me.model1_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.model1_txt, "model1_txt")
        Me.model1_txt.Name = "model1_txt"
        Me.model1_txt.ReadOnly = True
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Name = "Label36"
        '
        'job_grid
        '
        Me.job_grid.AllowUserToAddRows = False
        Me.job_grid.AllowUserToDeleteRows = False
        Me.job_grid.AllowUserToResizeColumns = False
        Me.job_grid.AllowUserToResizeRows = False
        resources.ApplyResources(Me.job_grid, "job_grid")
        Me.job_grid.BackgroundColor = System.Drawing.Color.AntiqueWhite
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.job_grid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.job_grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.job_grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.job_no, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.Job_done, Me.Tech_comts, Me.job_date1, Me.job_status, Me.tech_name6})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.job_grid.DefaultCellStyle = DataGridViewCellStyle5
        Me.job_grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.job_grid.Name = "job_grid"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.job_grid.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.job_grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'job_no
        '
        resources.ApplyResources(Me.job_no, "job_no")
        Me.job_no.Name = "job_no"
        '
        'DataGridViewTextBoxColumn10
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn10, "DataGridViewTextBoxColumn10")
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.DataGridViewTextBoxColumn13, "DataGridViewTextBoxColumn13")
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        '
        'DataGridViewTextBoxColumn15
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn15, "DataGridViewTextBoxColumn15")
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn16
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn16, "DataGridViewTextBoxColumn16")
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        '
        'DataGridViewTextBoxColumn17
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn17, "DataGridViewTextBoxColumn17")
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        '
        'DataGridViewTextBoxColumn18
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn18, "DataGridViewTextBoxColumn18")
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn18.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn19
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn19, "DataGridViewTextBoxColumn19")
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        '
        'Job_done
        '
        resources.ApplyResources(Me.Job_done, "Job_done")
        Me.Job_done.Name = "Job_done"
        '
        'Tech_comts
        '
        resources.ApplyResources(Me.Tech_comts, "Tech_comts")
        Me.Tech_comts.Name = "Tech_comts"
        '
        'job_date1
        '
        resources.ApplyResources(Me.job_date1, "job_date1")
        Me.job_date1.Name = "job_date1"
        '
        'job_status
        '
        resources.ApplyResources(Me.job_status, "job_status")
        Me.job_status.Name = "job_status"
        '
        'tech_name6
        '
        resources.ApplyResources(Me.tech_name6, "tech_name6")
        Me.tech_name6.Name = "tech_name6"
        '
        'handover1_txt
        '
        Me.handover1_txt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.handover1_txt.FormattingEnabled = True
        resources.ApplyResources(Me.handover1_txt, "handover1_txt")
        Me.handover1_txt.Name = "handover1_txt"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Name = "Label31"
        '
        'tech_comts_rich
        '
        resources.ApplyResources(Me.tech_comts_rich, "tech_comts_rich")
        Me.tech_comts_rich.Name = "tech_comts_rich"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Name = "Label30"
        '
        'Job_no_txt
        '
        Me.Job_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Job_no_txt, "Job_no_txt")
        Me.Job_no_txt.Name = "Job_no_txt"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Name = "Label21"
        '
        'job_status_comb
        '
        Me.job_status_comb.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.job_status_comb.FormattingEnabled = True
        resources.ApplyResources(Me.job_status_comb, "job_status_comb")
        Me.job_status_comb.Name = "job_status_comb"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Name = "Label19"
        '
        'tech_Data_grid
        '
        Me.tech_Data_grid.AllowUserToAddRows = False
        Me.tech_Data_grid.AllowUserToDeleteRows = False
        Me.tech_Data_grid.AllowUserToResizeColumns = False
        Me.tech_Data_grid.AllowUserToResizeRows = False
        resources.ApplyResources(Me.tech_Data_grid, "tech_Data_grid")
        Me.tech_Data_grid.BackgroundColor = System.Drawing.Color.AntiqueWhite
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tech_Data_grid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.tech_Data_grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.tech_Data_grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.item_no4, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.referance, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.Customer_comts, Me.Received_items, Me.Complaints, Me.Staff_comts, Me.priority, Me.Status4, Me.Assaigned})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tech_Data_grid.DefaultCellStyle = DataGridViewCellStyle8
        Me.tech_Data_grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.tech_Data_grid.Name = "tech_Data_grid"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.tech_Data_grid.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.tech_Data_grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'DataGridViewTextBoxColumn2
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'item_no4
        '
        resources.ApplyResources(Me.item_no4, "item_no4")
        Me.item_no4.Name = "item_no4"
        '
        'DataGridViewTextBoxColumn3
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'DataGridViewTextBoxColumn4
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn4, "DataGridViewTextBoxColumn4")
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'DataGridViewTextBoxColumn5
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn5, "DataGridViewTextBoxColumn5")
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn6
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn6, "DataGridViewTextBoxColumn6")
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        '
        'DataGridViewTextBoxColumn7
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn7, "DataGridViewTextBoxColumn7")
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        '
        'DataGridViewTextBoxColumn8
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn8, "DataGridViewTextBoxColumn8")
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn9
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn9, "DataGridViewTextBoxColumn9")
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        '
        'referance
        '
        resources.ApplyResources(Me.referance, "referance")
        Me.referance.Name = "referance"
        '
        'DataGridViewTextBoxColumn11
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn11, "DataGridViewTextBoxColumn11")
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn12
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn12, "DataGridViewTextBoxColumn12")
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        '
        'Customer_comts
        '
        resources.ApplyResources(Me.Customer_comts, "Customer_comts")
        Me.Customer_comts.Name = "Customer_comts"
        '
        'Received_items
        '
        resources.ApplyResources(Me.Received_items, "Received_items")
        Me.Received_items.Name = "Received_items"
        '
        'Complaints
        '
        resources.ApplyResources(Me.Complaints, "Complaints")
        Me.Complaints.Name = "Complaints"
        '
        'Staff_comts
        '
        resources.ApplyResources(Me.Staff_comts, "Staff_comts")
        Me.Staff_comts.Name = "Staff_comts"
        '
        'priority
        '
        resources.ApplyResources(Me.priority, "priority")
        Me.priority.Name = "priority"
        '
        'Status4
        '
        resources.ApplyResources(Me.Status4, "Status4")
        Me.Status4.Name = "Status4"
        '
        'Assaigned
        '
        resources.ApplyResources(Me.Assaigned, "Assaigned")
        Me.Assaigned.Name = "Assaigned"
        '
        'addbtn
        '
        resources.ApplyResources(Me.addbtn, "addbtn")
        Me.addbtn.Name = "addbtn"
        Me.addbtn.UseVisualStyleBackColor = True
        '
        'due_date3
        '
        resources.ApplyResources(Me.due_date3, "due_date3")
        Me.due_date3.Name = "due_date3"
        Me.due_date3.UseVisualStyleBackColor = True
        '
        'entry_date3
        '
        resources.ApplyResources(Me.entry_date3, "entry_date3")
        Me.entry_date3.Name = "entry_date3"
        Me.entry_date3.UseVisualStyleBackColor = True
        '
        'Label64
        '
        resources.ApplyResources(Me.Label64, "Label64")
        Me.Label64.ForeColor = System.Drawing.Color.Black
        Me.Label64.Name = "Label64"
        '
        'Label63
        '
        resources.ApplyResources(Me.Label63, "Label63")
        Me.Label63.ForeColor = System.Drawing.Color.Black
        Me.Label63.Name = "Label63"
        '
        'Label65
        '
        resources.ApplyResources(Me.Label65, "Label65")
        Me.Label65.ForeColor = System.Drawing.Color.Black
        Me.Label65.Name = "Label65"
        '
        'to_date3
        '
        resources.ApplyResources(Me.to_date3, "to_date3")
        Me.to_date3.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.to_date3.Name = "to_date3"
        '
        'from_date3
        '
        resources.ApplyResources(Me.from_date3, "from_date3")
        Me.from_date3.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.from_date3.Name = "from_date3"
        '
        'model3_txt
        '
        Me.model3_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.model3_txt, "model3_txt")
        Me.model3_txt.Name = "model3_txt"
        '
        'Label62
        '
        resources.ApplyResources(Me.Label62, "Label62")
        Me.Label62.ForeColor = System.Drawing.Color.Black
        Me.Label62.Name = "Label62"
        '
        'mob_no3_txt
        '
        resources.ApplyResources(Me.mob_no3_txt, "mob_no3_txt")
        Me.mob_no3_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mob_no3_txt.Name = "mob_no3_txt"
        '
        'customer_name3_comb
        '
        resources.ApplyResources(Me.customer_name3_comb, "customer_name3_comb")
        Me.customer_name3_comb.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.customer_name3_comb.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.customer_name3_comb.FormattingEnabled = True
        Me.customer_name3_comb.Name = "customer_name3_comb"
        Me.customer_name3_comb.Sorted = True
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.due_date3)
        Me.Panel7.Controls.Add(Me.entry_date3)
        Me.Panel7.Controls.Add(Me.Label64)
        Me.Panel7.Controls.Add(Me.Label65)
        Me.Panel7.Controls.Add(Me.to_date3)
        Me.Panel7.Controls.Add(Me.from_date3)
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Name = "Panel7"
        '
        'Label81
        '
        resources.ApplyResources(Me.Label81, "Label81")
        Me.Label81.ForeColor = System.Drawing.Color.Black
        Me.Label81.Name = "Label81"
        '
        'job_no5_txt
        '
        Me.job_no5_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.job_no5_txt, "job_no5_txt")
        Me.job_no5_txt.Name = "job_no5_txt"
        '
        'item_no5_txt
        '
        Me.item_no5_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.item_no5_txt, "item_no5_txt")
        Me.item_no5_txt.Name = "item_no5_txt"
        '
        'ticket_no6_txt
        '
        Me.ticket_no6_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ticket_no6_txt, "ticket_no6_txt")
        Me.ticket_no6_txt.Name = "ticket_no6_txt"
        '
        'accessories_comb
        '
        Me.accessories_comb.FormattingEnabled = True
        resources.ApplyResources(Me.accessories_comb, "accessories_comb")
        Me.accessories_comb.Name = "accessories_comb"
        '
        'accessories_grid2
        '
        Me.accessories_grid2.AllowUserToAddRows = False
        Me.accessories_grid2.AllowUserToDeleteRows = False
        Me.accessories_grid2.AllowUserToResizeColumns = False
        Me.accessories_grid2.AllowUserToResizeRows = False
        resources.ApplyResources(Me.accessories_grid2, "accessories_grid2")
        Me.accessories_grid2.BackgroundColor = System.Drawing.Color.AntiqueWhite
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.accessories_grid2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.accessories_grid2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.accessories_grid2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn33, Me.DataGridViewTextBoxColumn41, Me.DataGridViewTextBoxColumn43, Me.DataGridViewTextBoxColumn45, Me.DataGridViewTextBoxColumn46, Me.DataGridViewTextBoxColumn47, Me.DataGridViewTextBoxColumn50, Me.DataGridViewTextBoxColumn52, Me.DataGridViewTextBoxColumn53, Me.DataGridViewTextBoxColumn56, Me.DataGridViewTextBoxColumn59, Me.DataGridViewTextBoxColumn60})
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.accessories_grid2.DefaultCellStyle = DataGridViewCellStyle11
        Me.accessories_grid2.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.accessories_grid2.Name = "accessories_grid2"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.accessories_grid2.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.accessories_grid2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'DataGridViewTextBoxColumn1
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn33
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn33, "DataGridViewTextBoxColumn33")
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        '
        'DataGridViewTextBoxColumn41
        '
        Me.DataGridViewTextBoxColumn41.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.DataGridViewTextBoxColumn41, "DataGridViewTextBoxColumn41")
        Me.DataGridViewTextBoxColumn41.Name = "DataGridViewTextBoxColumn41"
        '
        'DataGridViewTextBoxColumn43
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn43, "DataGridViewTextBoxColumn43")
        Me.DataGridViewTextBoxColumn43.Name = "DataGridViewTextBoxColumn43"
        Me.DataGridViewTextBoxColumn43.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn43.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn45
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn45, "DataGridViewTextBoxColumn45")
        Me.DataGridViewTextBoxColumn45.Name = "DataGridViewTextBoxColumn45"
        '
        'DataGridViewTextBoxColumn46
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn46, "DataGridViewTextBoxColumn46")
        Me.DataGridViewTextBoxColumn46.Name = "DataGridViewTextBoxColumn46"
        '
        'DataGridViewTextBoxColumn47
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn47, "DataGridViewTextBoxColumn47")
        Me.DataGridViewTextBoxColumn47.Name = "DataGridViewTextBoxColumn47"
        Me.DataGridViewTextBoxColumn47.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn47.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn50
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn50, "DataGridViewTextBoxColumn50")
        Me.DataGridViewTextBoxColumn50.Name = "DataGridViewTextBoxColumn50"
        '
        'DataGridViewTextBoxColumn52
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn52, "DataGridViewTextBoxColumn52")
        Me.DataGridViewTextBoxColumn52.Name = "DataGridViewTextBoxColumn52"
        Me.DataGridViewTextBoxColumn52.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn52.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn53
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn53, "DataGridViewTextBoxColumn53")
        Me.DataGridViewTextBoxColumn53.Name = "DataGridViewTextBoxColumn53"
        '
        'DataGridViewTextBoxColumn56
        '
        Me.DataGridViewTextBoxColumn56.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.DataGridViewTextBoxColumn56, "DataGridViewTextBoxColumn56")
        Me.DataGridViewTextBoxColumn56.Name = "DataGridViewTextBoxColumn56"
        '
        'DataGridViewTextBoxColumn59
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn59, "DataGridViewTextBoxColumn59")
        Me.DataGridViewTextBoxColumn59.Name = "DataGridViewTextBoxColumn59"
        '
        'DataGridViewTextBoxColumn60
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn60, "DataGridViewTextBoxColumn60")
        Me.DataGridViewTextBoxColumn60.Name = "DataGridViewTextBoxColumn60"
        '
        'tech_name5_txt
        '
        Me.tech_name5_txt.BackColor = System.Drawing.Color.White
        Me.tech_name5_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.tech_name5_txt, "tech_name5_txt")
        Me.tech_name5_txt.Name = "tech_name5_txt"
        Me.tech_name5_txt.ReadOnly = True
        '
        'stock_txt
        '
        Me.stock_txt.BackColor = System.Drawing.Color.White
        Me.stock_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.stock_txt, "stock_txt")
        Me.stock_txt.Name = "stock_txt"
        Me.stock_txt.ReadOnly = True
        '
        'Label70
        '
        resources.ApplyResources(Me.Label70, "Label70")
        Me.Label70.ForeColor = System.Drawing.Color.Black
        Me.Label70.Name = "Label70"
        '
        'Label80
        '
        resources.ApplyResources(Me.Label80, "Label80")
        Me.Label80.ForeColor = System.Drawing.Color.Black
        Me.Label80.Name = "Label80"
        '
        'Label78
        '
        resources.ApplyResources(Me.Label78, "Label78")
        Me.Label78.ForeColor = System.Drawing.Color.Black
        Me.Label78.Name = "Label78"
        '
        'ticket_no3
        '
        Me.ticket_no3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ticket_no3, "ticket_no3")
        Me.ticket_no3.Name = "ticket_no3"
        '
        'complaints3_comb
        '
        Me.complaints3_comb.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.complaints3_comb.FormattingEnabled = True
        resources.ApplyResources(Me.complaints3_comb, "complaints3_comb")
        Me.complaints3_comb.Name = "complaints3_comb"
        '
        'Label54
        '
        resources.ApplyResources(Me.Label54, "Label54")
        Me.Label54.ForeColor = System.Drawing.Color.Black
        Me.Label54.Name = "Label54"
        '
        'brand_comb3
        '
        Me.brand_comb3.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.brand_comb3.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.brand_comb3.FormattingEnabled = True
        resources.ApplyResources(Me.brand_comb3, "brand_comb3")
        Me.brand_comb3.Name = "brand_comb3"
        '
        'product_name3_comb
        '
        Me.product_name3_comb.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.product_name3_comb.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.product_name3_comb.FormattingEnabled = True
        resources.ApplyResources(Me.product_name3_comb, "product_name3_comb")
        Me.product_name3_comb.Name = "product_name3_comb"
        '
        'status5_comb
        '
        Me.status5_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.status5_comb, "status5_comb")
        Me.status5_comb.FormattingEnabled = True
        Me.status5_comb.Name = "status5_comb"
        '
        'Label87
        '
        resources.ApplyResources(Me.Label87, "Label87")
        Me.Label87.ForeColor = System.Drawing.Color.Black
        Me.Label87.Name = "Label87"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.ForeColor = System.Drawing.Color.Black
        Me.Label53.Name = "Label53"
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.Label76)
        Me.Panel9.Controls.Add(Me.warranty5_date)
        Me.Panel9.Controls.Add(Me.warranty5_no_rad)
        Me.Panel9.Controls.Add(Me.warranty5_yes_rad)
        Me.Panel9.Controls.Add(Me.Label77)
        resources.ApplyResources(Me.Panel9, "Panel9")
        Me.Panel9.Name = "Panel9"
        '
        'Label76
        '
        resources.ApplyResources(Me.Label76, "Label76")
        Me.Label76.ForeColor = System.Drawing.Color.Black
        Me.Label76.Name = "Label76"
        '
        'warranty5_date
        '
        resources.ApplyResources(Me.warranty5_date, "warranty5_date")
        Me.warranty5_date.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.warranty5_date.Name = "warranty5_date"
        '
        'warranty5_no_rad
        '
        resources.ApplyResources(Me.warranty5_no_rad, "warranty5_no_rad")
        Me.warranty5_no_rad.Name = "warranty5_no_rad"
        Me.warranty5_no_rad.TabStop = True
        Me.warranty5_no_rad.UseVisualStyleBackColor = True
        '
        'warranty5_yes_rad
        '
        resources.ApplyResources(Me.warranty5_yes_rad, "warranty5_yes_rad")
        Me.warranty5_yes_rad.Name = "warranty5_yes_rad"
        Me.warranty5_yes_rad.TabStop = True
        Me.warranty5_yes_rad.UseVisualStyleBackColor = True
        '
        'Label77
        '
        resources.ApplyResources(Me.Label77, "Label77")
        Me.Label77.ForeColor = System.Drawing.Color.Black
        Me.Label77.Name = "Label77"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.ForeColor = System.Drawing.Color.Black
        Me.Label55.Name = "Label55"
        '
        'price5_txt
        '
        Me.price5_txt.BackColor = System.Drawing.Color.White
        Me.price5_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.price5_txt, "price5_txt")
        Me.price5_txt.Name = "price5_txt"
        Me.price5_txt.ReadOnly = True
        '
        'product_name5_txt
        '
        Me.product_name5_txt.BackColor = System.Drawing.Color.White
        Me.product_name5_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.product_name5_txt, "product_name5_txt")
        Me.product_name5_txt.Name = "product_name5_txt"
        Me.product_name5_txt.ReadOnly = True
        '
        'brand5_txt
        '
        Me.brand5_txt.BackColor = System.Drawing.Color.White
        Me.brand5_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.brand5_txt, "brand5_txt")
        Me.brand5_txt.Name = "brand5_txt"
        Me.brand5_txt.ReadOnly = True
        '
        'catogory5_txt
        '
        Me.catogory5_txt.BackColor = System.Drawing.Color.White
        Me.catogory5_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.catogory5_txt, "catogory5_txt")
        Me.catogory5_txt.Name = "catogory5_txt"
        Me.catogory5_txt.ReadOnly = True
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Name = "Label20"
        '
        'Label66
        '
        resources.ApplyResources(Me.Label66, "Label66")
        Me.Label66.ForeColor = System.Drawing.Color.Black
        Me.Label66.Name = "Label66"
        '
        'Label67
        '
        resources.ApplyResources(Me.Label67, "Label67")
        Me.Label67.ForeColor = System.Drawing.Color.Black
        Me.Label67.Name = "Label67"
        '
        'sn5_txt
        '
        Me.sn5_txt.BackColor = System.Drawing.Color.White
        Me.sn5_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.sn5_txt, "sn5_txt")
        Me.sn5_txt.Name = "sn5_txt"
        Me.sn5_txt.ReadOnly = True
        '
        'Label68
        '
        resources.ApplyResources(Me.Label68, "Label68")
        Me.Label68.ForeColor = System.Drawing.Color.Black
        Me.Label68.Name = "Label68"
        '
        'model5_txt
        '
        Me.model5_txt.BackColor = System.Drawing.Color.White
        Me.model5_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.model5_txt, "model5_txt")
        Me.model5_txt.Name = "model5_txt"
        Me.model5_txt.ReadOnly = True
        '
        'Label69
        '
        resources.ApplyResources(Me.Label69, "Label69")
        Me.Label69.ForeColor = System.Drawing.Color.Black
        Me.Label69.Name = "Label69"
        '
        'accessories_grid
        '
        Me.accessories_grid.AllowUserToAddRows = False
        Me.accessories_grid.AllowUserToDeleteRows = False
        Me.accessories_grid.AllowUserToResizeColumns = False
        Me.accessories_grid.AllowUserToResizeRows = False
        resources.ApplyResources(Me.accessories_grid, "accessories_grid")
        Me.accessories_grid.BackgroundColor = System.Drawing.Color.AntiqueWhite
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.accessories_grid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.accessories_grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.accessories_grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn28, Me.item_no5, Me.job_no2, Me.Acc_name, Me.Price, Me.DataGridViewTextBoxColumn48, Me.DataGridViewTextBoxColumn49, Me.entry_date6, Me.tech_name5, Me.del5})
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.accessories_grid.DefaultCellStyle = DataGridViewCellStyle14
        Me.accessories_grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.accessories_grid.Name = "accessories_grid"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.accessories_grid.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.accessories_grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'DataGridViewTextBoxColumn28
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn28, "DataGridViewTextBoxColumn28")
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        '
        'item_no5
        '
        resources.ApplyResources(Me.item_no5, "item_no5")
        Me.item_no5.Name = "item_no5"
        '
        'job_no2
        '
        resources.ApplyResources(Me.job_no2, "job_no2")
        Me.job_no2.Name = "job_no2"
        '
        'Acc_name
        '
        Me.Acc_name.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.Acc_name, "Acc_name")
        Me.Acc_name.Name = "Acc_name"
        '
        'Price
        '
        resources.ApplyResources(Me.Price, "Price")
        Me.Price.Name = "Price"
        '
        'DataGridViewTextBoxColumn48
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn48, "DataGridViewTextBoxColumn48")
        Me.DataGridViewTextBoxColumn48.Name = "DataGridViewTextBoxColumn48"
        '
        'DataGridViewTextBoxColumn49
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn49, "DataGridViewTextBoxColumn49")
        Me.DataGridViewTextBoxColumn49.Name = "DataGridViewTextBoxColumn49"
        '
        'entry_date6
        '
        resources.ApplyResources(Me.entry_date6, "entry_date6")
        Me.entry_date6.Name = "entry_date6"
        '
        'tech_name5
        '
        resources.ApplyResources(Me.tech_name5, "tech_name5")
        Me.tech_name5.Name = "tech_name5"
        '
        'del5
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.Color.Red
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.Color.Red
        Me.del5.DefaultCellStyle = DataGridViewCellStyle16
        resources.ApplyResources(Me.del5, "del5")
        Me.del5.Name = "del5"
        '
        'category_comb3
        '
        Me.category_comb3.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.category_comb3.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.category_comb3.FormattingEnabled = True
        resources.ApplyResources(Me.category_comb3, "category_comb3")
        Me.category_comb3.Name = "category_comb3"
        '
        'Label56
        '
        resources.ApplyResources(Me.Label56, "Label56")
        Me.Label56.ForeColor = System.Drawing.Color.Black
        Me.Label56.Name = "Label56"
        '
        'job_status3_comb
        '
        Me.job_status3_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.job_status3_comb.FormattingEnabled = True
        resources.ApplyResources(Me.job_status3_comb, "job_status3_comb")
        Me.job_status3_comb.Name = "job_status3_comb"
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.ForeColor = System.Drawing.Color.Black
        Me.Label57.Name = "Label57"
        '
        'Label58
        '
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.ForeColor = System.Drawing.Color.Black
        Me.Label58.Name = "Label58"
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.ForeColor = System.Drawing.Color.Black
        Me.Label59.Name = "Label59"
        '
        'sn3_txt
        '
        Me.sn3_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.sn3_txt, "sn3_txt")
        Me.sn3_txt.Name = "sn3_txt"
        '
        'Label60
        '
        resources.ApplyResources(Me.Label60, "Label60")
        Me.Label60.ForeColor = System.Drawing.Color.Black
        Me.Label60.Name = "Label60"
        '
        'tech_name3_txt
        '
        resources.ApplyResources(Me.tech_name3_txt, "tech_name3_txt")
        Me.tech_name3_txt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.tech_name3_txt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.tech_name3_txt.FormattingEnabled = True
        Me.tech_name3_txt.Name = "tech_name3_txt"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Honeydew
        Me.TabPage3.Controls.Add(Me.Label46)
        Me.TabPage3.Controls.Add(Me.ticket_no4_txt)
        Me.TabPage3.Controls.Add(Me.job_done4_comb)
        Me.TabPage3.Controls.Add(Me.Label42)
        Me.TabPage3.Controls.Add(Me.brand4_comb)
        Me.TabPage3.Controls.Add(Me.product_name4_comb)
        Me.TabPage3.Controls.Add(Me.Label43)
        Me.TabPage3.Controls.Add(Me.tech_name4_txt)
        Me.TabPage3.Controls.Add(Me.category4_comb)
        Me.TabPage3.Controls.Add(Me.Label44)
        Me.TabPage3.Controls.Add(Me.job_status4_comb)
        Me.TabPage3.Controls.Add(Me.Label45)
        Me.TabPage3.Controls.Add(Me.Label47)
        Me.TabPage3.Controls.Add(Me.Label48)
        Me.TabPage3.Controls.Add(Me.sn4_txt)
        Me.TabPage3.Controls.Add(Me.Label49)
        Me.TabPage3.Controls.Add(Me.model4_txt)
        Me.TabPage3.Controls.Add(Me.Label50)
        Me.TabPage3.Controls.Add(Me.Label41)
        Me.TabPage3.Controls.Add(Me.mobile4_txt)
        Me.TabPage3.Controls.Add(Me.customer4_comp)
        Me.TabPage3.Controls.Add(Me.Label40)
        Me.TabPage3.Controls.Add(Me.service_center_report_grig)
        Me.TabPage3.Controls.Add(Me.Panel6)
        Me.TabPage3.Controls.Add(Me.hist4_btn)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        '
        'Label46
        '
        resources.ApplyResources(Me.Label46, "Label46")
        Me.Label46.ForeColor = System.Drawing.Color.Black
        Me.Label46.Name = "Label46"
        '
        'ticket_no4_txt
        '
        Me.ticket_no4_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ticket_no4_txt, "ticket_no4_txt")
        Me.ticket_no4_txt.Name = "ticket_no4_txt"
        '
        'job_done4_comb
        '
        Me.job_done4_comb.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.job_done4_comb.FormattingEnabled = True
        resources.ApplyResources(Me.job_done4_comb, "job_done4_comb")
        Me.job_done4_comb.Name = "job_done4_comb"
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.ForeColor = System.Drawing.Color.Black
        Me.Label42.Name = "Label42"
        '
        'brand4_comb
        '
        Me.brand4_comb.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.brand4_comb.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.brand4_comb.FormattingEnabled = True
        resources.ApplyResources(Me.brand4_comb, "brand4_comb")
        Me.brand4_comb.Name = "brand4_comb"
        '
        'product_name4_comb
        '
        Me.product_name4_comb.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.product_name4_comb.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.product_name4_comb.FormattingEnabled = True
        resources.ApplyResources(Me.product_name4_comb, "product_name4_comb")
        Me.product_name4_comb.Name = "product_name4_comb"
        '
        'Label43
        '
        resources.ApplyResources(Me.Label43, "Label43")
        Me.Label43.ForeColor = System.Drawing.Color.Black
        Me.Label43.Name = "Label43"
        '
        'tech_name4_txt
        '
        resources.ApplyResources(Me.tech_name4_txt, "tech_name4_txt")
        Me.tech_name4_txt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.tech_name4_txt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.tech_name4_txt.FormattingEnabled = True
        Me.tech_name4_txt.Name = "tech_name4_txt"
        '
        'category4_comb
        '
        Me.category4_comb.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.category4_comb.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.category4_comb.FormattingEnabled = True
        resources.ApplyResources(Me.category4_comb, "category4_comb")
        Me.category4_comb.Name = "category4_comb"
        '
        'Label44
        '
        resources.ApplyResources(Me.Label44, "Label44")
        Me.Label44.ForeColor = System.Drawing.Color.Black
        Me.Label44.Name = "Label44"
        '
        'job_status4_comb
        '
        Me.job_status4_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.job_status4_comb.FormattingEnabled = True
        resources.ApplyResources(Me.job_status4_comb, "job_status4_comb")
        Me.job_status4_comb.Name = "job_status4_comb"
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.ForeColor = System.Drawing.Color.Black
        Me.Label45.Name = "Label45"
        '
        'Label47
        '
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.ForeColor = System.Drawing.Color.Black
        Me.Label47.Name = "Label47"
        '
        'Label48
        '
        resources.ApplyResources(Me.Label48, "Label48")
        Me.Label48.ForeColor = System.Drawing.Color.Black
        Me.Label48.Name = "Label48"
        '
        'sn4_txt
        '
        Me.sn4_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.sn4_txt, "sn4_txt")
        Me.sn4_txt.Name = "sn4_txt"
        '
        'Label49
        '
        resources.ApplyResources(Me.Label49, "Label49")
        Me.Label49.ForeColor = System.Drawing.Color.Black
        Me.Label49.Name = "Label49"
        '
        'model4_txt
        '
        Me.model4_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.model4_txt, "model4_txt")
        Me.model4_txt.Name = "model4_txt"
        '
        'Label50
        '
        resources.ApplyResources(Me.Label50, "Label50")
        Me.Label50.ForeColor = System.Drawing.Color.Black
        Me.Label50.Name = "Label50"
        '
        'Label41
        '
        resources.ApplyResources(Me.Label41, "Label41")
        Me.Label41.ForeColor = System.Drawing.Color.Black
        Me.Label41.Name = "Label41"
        '
        'mobile4_txt
        '
        resources.ApplyResources(Me.mobile4_txt, "mobile4_txt")
        Me.mobile4_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mobile4_txt.Name = "mobile4_txt"
        '
        'customer4_comp
        '
        resources.ApplyResources(Me.customer4_comp, "customer4_comp")
        Me.customer4_comp.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.customer4_comp.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.customer4_comp.FormattingEnabled = True
        Me.customer4_comp.Name = "customer4_comp"
        Me.customer4_comp.Sorted = True
        '
        'Label40
        '
        resources.ApplyResources(Me.Label40, "Label40")
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Name = "Label40"
        '
        'service_center_report_grig
        '
        Me.service_center_report_grig.AllowUserToAddRows = False
        Me.service_center_report_grig.AllowUserToDeleteRows = False
        Me.service_center_report_grig.AllowUserToResizeColumns = False
        Me.service_center_report_grig.AllowUserToResizeRows = False
        resources.ApplyResources(Me.service_center_report_grig, "service_center_report_grig")
        Me.service_center_report_grig.BackgroundColor = System.Drawing.Color.AntiqueWhite
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.service_center_report_grig.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.service_center_report_grig.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.service_center_report_grig.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn29, Me.due_on, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.technician, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn30, Me.DataGridViewTextBoxColumn21})
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.service_center_report_grig.DefaultCellStyle = DataGridViewCellStyle18
        Me.service_center_report_grig.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.service_center_report_grig.Name = "service_center_report_grig"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.service_center_report_grig.RowHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.service_center_report_grig.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'DataGridViewTextBoxColumn29
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn29, "DataGridViewTextBoxColumn29")
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        '
        'due_on
        '
        resources.ApplyResources(Me.due_on, "due_on")
        Me.due_on.Name = "due_on"
        '
        'DataGridViewTextBoxColumn14
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn14, "DataGridViewTextBoxColumn14")
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        '
        'DataGridViewTextBoxColumn20
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn20, "DataGridViewTextBoxColumn20")
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        '
        'DataGridViewTextBoxColumn22
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn22, "DataGridViewTextBoxColumn22")
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn22.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn23
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn23, "DataGridViewTextBoxColumn23")
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        '
        'DataGridViewTextBoxColumn24
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn24, "DataGridViewTextBoxColumn24")
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        '
        'DataGridViewTextBoxColumn25
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn25, "DataGridViewTextBoxColumn25")
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn25.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn26
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn26, "DataGridViewTextBoxColumn26")
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        '
        'technician
        '
        resources.ApplyResources(Me.technician, "technician")
        Me.technician.Name = "technician"
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.DataGridViewTextBoxColumn27, "DataGridViewTextBoxColumn27")
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        '
        'DataGridViewTextBoxColumn30
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn30, "DataGridViewTextBoxColumn30")
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        '
        'DataGridViewTextBoxColumn21
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn21, "DataGridViewTextBoxColumn21")
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.due_date_rad)
        Me.Panel6.Controls.Add(Me.job_date_rad)
        Me.Panel6.Controls.Add(Me.Label52)
        Me.Panel6.Controls.Add(Me.Label51)
        Me.Panel6.Controls.Add(Me.job_date_to)
        Me.Panel6.Controls.Add(Me.job_date_from)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'due_date_rad
        '
        resources.ApplyResources(Me.due_date_rad, "due_date_rad")
        Me.due_date_rad.Name = "due_date_rad"
        Me.due_date_rad.UseVisualStyleBackColor = True
        '
        'job_date_rad
        '
        resources.ApplyResources(Me.job_date_rad, "job_date_rad")
        Me.job_date_rad.Name = "job_date_rad"
        Me.job_date_rad.UseVisualStyleBackColor = True
        '
        'Label52
        '
        resources.ApplyResources(Me.Label52, "Label52")
        Me.Label52.ForeColor = System.Drawing.Color.Black
        Me.Label52.Name = "Label52"
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.ForeColor = System.Drawing.Color.Black
        Me.Label51.Name = "Label51"
        '
        'job_date_to
        '
        resources.ApplyResources(Me.job_date_to, "job_date_to")
        Me.job_date_to.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.job_date_to.Name = "job_date_to"
        '
        'job_date_from
        '
        resources.ApplyResources(Me.job_date_from, "job_date_from")
        Me.job_date_from.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.job_date_from.Name = "job_date_from"
        '
        'hist4_btn
        '
        resources.ApplyResources(Me.hist4_btn, "hist4_btn")
        Me.hist4_btn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.hist4_btn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.hist4_btn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.hist4_btn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.hist4_btn.ForeColor = System.Drawing.Color.Black
        Me.hist4_btn.Name = "hist4_btn"
        Me.hist4_btn.UseVisualStyleBackColor = False
        '
        'Label74
        '
        resources.ApplyResources(Me.Label74, "Label74")
        Me.Label74.ForeColor = System.Drawing.Color.Black
        Me.Label74.Name = "Label74"
        '
        'new_item_btn
        '
        Me.new_item_btn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.new_item_btn, "new_item_btn")
        Me.new_item_btn.Name = "new_item_btn"
        Me.new_item_btn.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel5.Controls.Add(Me.invalid_number_labl)
        Me.Panel5.Controls.Add(Me.Okbtnpanel)
        Me.Panel5.Controls.Add(Me.Exitpanel)
        Me.Panel5.Controls.Add(Me.Label29)
        Me.Panel5.Controls.Add(Me.Edittxt)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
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
        Me.Okbtnpanel.Name = "Okbtnpanel"
        Me.Okbtnpanel.UseVisualStyleBackColor = False
        '
        'Exitpanel
        '
        Me.Exitpanel.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.Exitpanel, "Exitpanel")
        Me.Exitpanel.Name = "Exitpanel"
        Me.Exitpanel.UseVisualStyleBackColor = False
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'Edittxt
        '
        resources.ApplyResources(Me.Edittxt, "Edittxt")
        Me.Edittxt.Name = "Edittxt"
        '
        'item_no_txt
        '
        resources.ApplyResources(Me.item_no_txt, "item_no_txt")
        Me.item_no_txt.Name = "item_no_txt"
        '
        'product_name_comp
        '
        Me.product_name_comp.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.product_name_comp.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.product_name_comp.FormattingEnabled = True
        resources.ApplyResources(Me.product_name_comp, "product_name_comp")
        Me.product_name_comp.Name = "product_name_comp"
        '
        'staff_comts_rich
        '
        resources.ApplyResources(Me.staff_comts_rich, "staff_comts_rich")
        Me.staff_comts_rich.Name = "staff_comts_rich"
        '
        'status_comp
        '
        Me.status_comp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.status_comp.FormattingEnabled = True
        resources.ApplyResources(Me.status_comp, "status_comp")
        Me.status_comp.Name = "status_comp"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Name = "Label15"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Name = "Label14"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Name = "Label8"
        '
        'sn_txt
        '
        Me.sn_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.sn_txt, "sn_txt")
        Me.sn_txt.Name = "sn_txt"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'model_txt
        '
        Me.model_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.model_txt, "model_txt")
        Me.model_txt.Name = "model_txt"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'Label79
        '
        resources.ApplyResources(Me.Label79, "Label79")
        Me.Label79.ForeColor = System.Drawing.Color.Black
        Me.Label79.Name = "Label79"
        '
        'assigned_comp
        '
        Me.assigned_comp.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.assigned_comp.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.assigned_comp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.assigned_comp.FormattingEnabled = True
        resources.ApplyResources(Me.assigned_comp, "assigned_comp")
        Me.assigned_comp.Name = "assigned_comp"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Name = "Label12"
        '
        'estimated_amt_rxt
        '
        Me.estimated_amt_rxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.estimated_amt_rxt, "estimated_amt_rxt")
        Me.estimated_amt_rxt.Name = "estimated_amt_rxt"
        '
        'Item_condition_comb
        '
        Me.Item_condition_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Item_condition_comb.FormattingEnabled = True
        Me.Item_condition_comb.Items.AddRange(New Object() {resources.GetString("Item_condition_comb.Items"), resources.GetString("Item_condition_comb.Items1")})
        resources.ApplyResources(Me.Item_condition_comb, "Item_condition_comb")
        Me.Item_condition_comb.Name = "Item_condition_comb"
        '
        'Label88
        '
        resources.ApplyResources(Me.Label88, "Label88")
        Me.Label88.ForeColor = System.Drawing.Color.Black
        Me.Label88.Name = "Label88"
        '
        'received_items_comb
        '
        Me.received_items_comb.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.received_items_comb.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.received_items_comb.BackColor = System.Drawing.Color.White
        Me.received_items_comb.FormattingEnabled = True
        resources.ApplyResources(Me.received_items_comb, "received_items_comb")
        Me.received_items_comb.Name = "received_items_comb"
        '
        'complaint_comb
        '
        resources.ApplyResources(Me.complaint_comb, "complaint_comb")
        Me.complaint_comb.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.complaint_comb.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.complaint_comb.FormattingEnabled = True
        Me.complaint_comb.Name = "complaint_comb"
        '
        'received_items_rich
        '
        resources.ApplyResources(Me.received_items_rich, "received_items_rich")
        Me.received_items_rich.Name = "received_items_rich"
        '
        'complaint_rich_txt
        '
        resources.ApplyResources(Me.complaint_rich_txt, "complaint_rich_txt")
        Me.complaint_rich_txt.Name = "complaint_rich_txt"
        '
        'catogory_comp
        '
        Me.catogory_comp.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.catogory_comp.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.catogory_comp.FormattingEnabled = True
        resources.ApplyResources(Me.catogory_comp, "catogory_comp")
        Me.catogory_comp.Name = "catogory_comp"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Name = "Label17"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Name = "Label7"
        '
        'priority_comp
        '
        Me.priority_comp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.priority_comp.FormattingEnabled = True
        Me.priority_comp.Items.AddRange(New Object() {resources.GetString("priority_comp.Items"), resources.GetString("priority_comp.Items1"), resources.GetString("priority_comp.Items2")})
        resources.ApplyResources(Me.priority_comp, "priority_comp")
        Me.priority_comp.Name = "priority_comp"
        '
        'customer_comts_rich
        '
        resources.ApplyResources(Me.customer_comts_rich, "customer_comts_rich")
        Me.customer_comts_rich.Name = "customer_comts_rich"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Name = "Label23"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.assigned_comp)
        Me.GroupBox2.Controls.Add(Me.received_by_comp)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label10)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'received_by_comp
        '
        Me.received_by_comp.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.received_by_comp.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.received_by_comp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.received_by_comp.FormattingEnabled = True
        resources.ApplyResources(Me.received_by_comp, "received_by_comp")
        Me.received_by_comp.Name = "received_by_comp"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Name = "Label16"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Name = "Label10"
        '
        'DataGridView2
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridView2.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        resources.ApplyResources(Me.DataGridView2, "DataGridView2")
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.RowHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'data_grid
        '
        Me.data_grid.AllowUserToAddRows = False
        Me.data_grid.AllowUserToDeleteRows = False
        Me.data_grid.AllowUserToResizeColumns = False
        Me.data_grid.AllowUserToResizeRows = False
        resources.ApplyResources(Me.data_grid, "data_grid")
        Me.data_grid.BackgroundColor = System.Drawing.Color.AntiqueWhite
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.data_grid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.data_grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.data_grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Item_no, Me.voucher_no1, Me.category, Me.Brand, Me.product_name, Me.model, Me.imei, Me.Duedate, Me.Status, Me.warranty, Me.warranty_end_date, Me.priority1, Me.received_item1, Me.complaints1, Me.tech_name1, Me.del})
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle24.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.data_grid.DefaultCellStyle = DataGridViewCellStyle24
        Me.data_grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.data_grid.Name = "data_grid"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle25.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.data_grid.RowHeadersDefaultCellStyle = DataGridViewCellStyle25
        Me.data_grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Item_no
        '
        resources.ApplyResources(Me.Item_no, "Item_no")
        Me.Item_no.Name = "Item_no"
        '
        'voucher_no1
        '
        resources.ApplyResources(Me.voucher_no1, "voucher_no1")
        Me.voucher_no1.Name = "voucher_no1"
        '
        'category
        '
        resources.ApplyResources(Me.category, "category")
        Me.category.Name = "category"
        Me.category.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.category.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Brand
        '
        resources.ApplyResources(Me.Brand, "Brand")
        Me.Brand.Name = "Brand"
        '
        'product_name
        '
        resources.ApplyResources(Me.product_name, "product_name")
        Me.product_name.Name = "product_name"
        '
        'model
        '
        resources.ApplyResources(Me.model, "model")
        Me.model.Name = "model"
        Me.model.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.model.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'imei
        '
        resources.ApplyResources(Me.imei, "imei")
        Me.imei.Name = "imei"
        '
        'Duedate
        '
        resources.ApplyResources(Me.Duedate, "Duedate")
        Me.Duedate.Name = "Duedate"
        '
        'Status
        '
        resources.ApplyResources(Me.Status, "Status")
        Me.Status.Name = "Status"
        Me.Status.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Status.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'warranty
        '
        resources.ApplyResources(Me.warranty, "warranty")
        Me.warranty.Name = "warranty"
        '
        'warranty_end_date
        '
        resources.ApplyResources(Me.warranty_end_date, "warranty_end_date")
        Me.warranty_end_date.Name = "warranty_end_date"
        '
        'priority1
        '
        resources.ApplyResources(Me.priority1, "priority1")
        Me.priority1.Name = "priority1"
        '
        'received_item1
        '
        resources.ApplyResources(Me.received_item1, "received_item1")
        Me.received_item1.Name = "received_item1"
        '
        'complaints1
        '
        Me.complaints1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.complaints1, "complaints1")
        Me.complaints1.Name = "complaints1"
        '
        'tech_name1
        '
        resources.ApplyResources(Me.tech_name1, "tech_name1")
        Me.tech_name1.Name = "tech_name1"
        '
        'del
        '
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle26.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.Color.Red
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.Color.Red
        Me.del.DefaultCellStyle = DataGridViewCellStyle26
        resources.ApplyResources(Me.del, "del")
        Me.del.Name = "del"
        '
        'Label72
        '
        resources.ApplyResources(Me.Label72, "Label72")
        Me.Label72.Name = "Label72"
        '
        'due_amt_txt
        '
        resources.ApplyResources(Me.due_amt_txt, "due_amt_txt")
        Me.due_amt_txt.Name = "due_amt_txt"
        '
        'inv_without_vat
        '
        resources.ApplyResources(Me.inv_without_vat, "inv_without_vat")
        Me.inv_without_vat.Name = "inv_without_vat"
        Me.inv_without_vat.UseVisualStyleBackColor = True
        '
        'billing_btn
        '
        Me.billing_btn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.billing_btn, "billing_btn")
        Me.billing_btn.Name = "billing_btn"
        Me.billing_btn.UseVisualStyleBackColor = False
        '
        'print_btn
        '
        Me.print_btn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.print_btn, "print_btn")
        Me.print_btn.Name = "print_btn"
        Me.print_btn.UseVisualStyleBackColor = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.MintCream
        Me.TabPage1.Controls.Add(Me.Panel5)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.data_grid)
        Me.TabPage1.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label72)
        Me.GroupBox1.Controls.Add(Me.due_amt_txt)
        Me.GroupBox1.Controls.Add(Me.inv_without_vat)
        Me.GroupBox1.Controls.Add(Me.billing_btn)
        Me.GroupBox1.Controls.Add(Me.print_btn)
        Me.GroupBox1.Controls.Add(Me.SMScheck_box)
        Me.GroupBox1.Controls.Add(Me.save_pdf_check)
        Me.GroupBox1.Controls.Add(Me.Printcheck)
        Me.GroupBox1.Controls.Add(Me.exitbtn)
        Me.GroupBox1.Controls.Add(Me.deletebtn)
        Me.GroupBox1.Controls.Add(Me.clearbtn)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'SMScheck_box
        '
        resources.ApplyResources(Me.SMScheck_box, "SMScheck_box")
        Me.SMScheck_box.Name = "SMScheck_box"
        Me.SMScheck_box.UseVisualStyleBackColor = True
        '
        'save_pdf_check
        '
        resources.ApplyResources(Me.save_pdf_check, "save_pdf_check")
        Me.save_pdf_check.Name = "save_pdf_check"
        Me.save_pdf_check.UseVisualStyleBackColor = True
        '
        'Printcheck
        '
        resources.ApplyResources(Me.Printcheck, "Printcheck")
        Me.Printcheck.Name = "Printcheck"
        Me.Printcheck.UseVisualStyleBackColor = True
        '
        'exitbtn
        '
        Me.exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.UseVisualStyleBackColor = False
        '
        'deletebtn
        '
        Me.deletebtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.deletebtn, "deletebtn")
        Me.deletebtn.Name = "deletebtn"
        Me.deletebtn.UseVisualStyleBackColor = False
        '
        'clearbtn
        '
        Me.clearbtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.clearbtn, "clearbtn")
        Me.clearbtn.Name = "clearbtn"
        Me.clearbtn.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.MintCream
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.DataGridView2)
        Me.Panel2.Controls.Add(Me.new_item_btn)
        Me.Panel2.Controls.Add(Me.item_no_txt)
        Me.Panel2.Controls.Add(Me.product_name_comp)
        Me.Panel2.Controls.Add(Me.staff_comts_rich)
        Me.Panel2.Controls.Add(Me.status_comp)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.sn_txt)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.model_txt)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label79)
        Me.Panel2.Controls.Add(Me.estimated_amt_rxt)
        Me.Panel2.Controls.Add(Me.Item_condition_comb)
        Me.Panel2.Controls.Add(Me.Label88)
        Me.Panel2.Controls.Add(Me.received_items_comb)
        Me.Panel2.Controls.Add(Me.complaint_comb)
        Me.Panel2.Controls.Add(Me.add_btn1)
        Me.Panel2.Controls.Add(Me.received_items_rich)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.complaint_rich_txt)
        Me.Panel2.Controls.Add(Me.received_add_btn)
        Me.Panel2.Controls.Add(Me.catogory_comp)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.priority_comp)
        Me.Panel2.Controls.Add(Me.customer_comts_rich)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.due_on_date)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.entry_date)
        Me.Panel2.Controls.Add(Me.refernotxt)
        Me.Panel2.Controls.Add(Me.backbtn)
        Me.Panel2.Controls.Add(Me.forwardbtn)
        Me.Panel2.Controls.Add(Me.edit)
        Me.Panel2.Controls.Add(Me.ticket_no_txt)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.brand_comp)
        Me.Panel2.Name = "Panel2"
        '
        'add_btn1
        '
        resources.ApplyResources(Me.add_btn1, "add_btn1")
        Me.add_btn1.Name = "add_btn1"
        Me.add_btn1.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'received_add_btn
        '
        resources.ApplyResources(Me.received_add_btn, "received_add_btn")
        Me.received_add_btn.Name = "received_add_btn"
        Me.received_add_btn.UseVisualStyleBackColor = True
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Name = "Label13"
        '
        'due_on_date
        '
        Me.due_on_date.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.due_on_date, "due_on_date")
        Me.due_on_date.Name = "due_on_date"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Name = "Label11"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.new_customer_btn)
        Me.Panel1.Controls.Add(Me.Label71)
        Me.Panel1.Controls.Add(Me.advance_txt)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.place_txt)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.email_txt)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.Mobile_notxt)
        Me.Panel1.Controls.Add(Me.client_combobox)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Name = "Panel1"
        '
        'new_customer_btn
        '
        resources.ApplyResources(Me.new_customer_btn, "new_customer_btn")
        Me.new_customer_btn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.new_customer_btn.Image = My.Resources.Resources.add5
        Me.new_customer_btn.Name = "new_customer_btn"
        Me.new_customer_btn.UseVisualStyleBackColor = False
        '
        'Label71
        '
        resources.ApplyResources(Me.Label71, "Label71")
        Me.Label71.ForeColor = System.Drawing.Color.Black
        Me.Label71.Name = "Label71"
        '
        'advance_txt
        '
        resources.ApplyResources(Me.advance_txt, "advance_txt")
        Me.advance_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.advance_txt.Name = "advance_txt"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Name = "Label26"
        '
        'place_txt
        '
        resources.ApplyResources(Me.place_txt, "place_txt")
        Me.place_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.place_txt.Name = "place_txt"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Name = "Label25"
        '
        'email_txt
        '
        resources.ApplyResources(Me.email_txt, "email_txt")
        Me.email_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.email_txt.Name = "email_txt"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Name = "Label22"
        '
        'Mobile_notxt
        '
        resources.ApplyResources(Me.Mobile_notxt, "Mobile_notxt")
        Me.Mobile_notxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Mobile_notxt.Name = "Mobile_notxt"
        '
        'client_combobox
        '
        resources.ApplyResources(Me.client_combobox, "client_combobox")
        Me.client_combobox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.client_combobox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.client_combobox.FormattingEnabled = True
        Me.client_combobox.Name = "client_combobox"
        Me.client_combobox.Sorted = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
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
        'entry_date
        '
        resources.ApplyResources(Me.entry_date, "entry_date")
        Me.entry_date.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.entry_date.Name = "entry_date"
        '
        'refernotxt
        '
        Me.refernotxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.refernotxt, "refernotxt")
        Me.refernotxt.Name = "refernotxt"
        '
        'backbtn
        '
        Me.backbtn.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.backbtn, "backbtn")
        Me.backbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.backbtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.backbtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.backbtn.Name = "backbtn"
        Me.backbtn.UseVisualStyleBackColor = False
        '
        'forwardbtn
        '
        Me.forwardbtn.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.forwardbtn, "forwardbtn")
        Me.forwardbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.forwardbtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.forwardbtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.forwardbtn.Name = "forwardbtn"
        Me.forwardbtn.UseVisualStyleBackColor = False
        '
        'edit
        '
        Me.edit.BackColor = System.Drawing.Color.DarkGray
        resources.ApplyResources(Me.edit, "edit")
        Me.edit.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.edit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.edit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.edit.Name = "edit"
        Me.edit.UseVisualStyleBackColor = False
        '
        'ticket_no_txt
        '
        Me.ticket_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ticket_no_txt, "ticket_no_txt")
        Me.ticket_no_txt.Name = "ticket_no_txt"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Label28)
        Me.Panel3.Controls.Add(Me.warranty_date)
        Me.Panel3.Controls.Add(Me.warranty_rad_no)
        Me.Panel3.Controls.Add(Me.warranty_rad_yes)
        Me.Panel3.Controls.Add(Me.Label24)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Name = "Label28"
        '
        'warranty_date
        '
        resources.ApplyResources(Me.warranty_date, "warranty_date")
        Me.warranty_date.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.warranty_date.Name = "warranty_date"
        '
        'warranty_rad_no
        '
        resources.ApplyResources(Me.warranty_rad_no, "warranty_rad_no")
        Me.warranty_rad_no.Name = "warranty_rad_no"
        Me.warranty_rad_no.TabStop = True
        Me.warranty_rad_no.UseVisualStyleBackColor = True
        '
        'warranty_rad_yes
        '
        resources.ApplyResources(Me.warranty_rad_yes, "warranty_rad_yes")
        Me.warranty_rad_yes.Name = "warranty_rad_yes"
        Me.warranty_rad_yes.TabStop = True
        Me.warranty_rad_yes.UseVisualStyleBackColor = True
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Name = "Label24"
        '
        'brand_comp
        '
        Me.brand_comp.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.brand_comp.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.brand_comp.FormattingEnabled = True
        resources.ApplyResources(Me.brand_comp, "brand_comp")
        Me.brand_comp.Name = "brand_comp"
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.MintCream
        Me.TabPage5.Controls.Add(Me.find_product_grid)
        Me.TabPage5.Controls.Add(Me.Label81)
        Me.TabPage5.Controls.Add(Me.stock_txt)
        Me.TabPage5.Controls.Add(Me.Label70)
        Me.TabPage5.Controls.Add(Me.tech_name5_txt)
        Me.TabPage5.Controls.Add(Me.job_no5_txt)
        Me.TabPage5.Controls.Add(Me.item_no5_txt)
        Me.TabPage5.Controls.Add(Me.ticket_no6_txt)
        Me.TabPage5.Controls.Add(Me.accessories_comb)
        Me.TabPage5.Controls.Add(Me.accessories_grid2)
        Me.TabPage5.Controls.Add(Me.Label80)
        Me.TabPage5.Controls.Add(Me.price5_txt)
        Me.TabPage5.Controls.Add(Me.product_name5_txt)
        Me.TabPage5.Controls.Add(Me.brand5_txt)
        Me.TabPage5.Controls.Add(Me.catogory5_txt)
        Me.TabPage5.Controls.Add(Me.Label20)
        Me.TabPage5.Controls.Add(Me.Label66)
        Me.TabPage5.Controls.Add(Me.Label67)
        Me.TabPage5.Controls.Add(Me.sn5_txt)
        Me.TabPage5.Controls.Add(Me.Label68)
        Me.TabPage5.Controls.Add(Me.model5_txt)
        Me.TabPage5.Controls.Add(Me.Label69)
        Me.TabPage5.Controls.Add(Me.accessories_grid)
        Me.TabPage5.Controls.Add(Me.Label78)
        Me.TabPage5.Controls.Add(Me.Panel9)
        Me.TabPage5.Controls.Add(Me.status5_comb)
        Me.TabPage5.Controls.Add(Me.Label87)
        Me.TabPage5.Controls.Add(Me.Label74)
        Me.TabPage5.Controls.Add(Me.entry5_date)
        Me.TabPage5.Controls.Add(Me.voucher_no5_txt)
        Me.TabPage5.Controls.Add(Me.Label75)
        Me.TabPage5.Controls.Add(Me.add_btn5)
        resources.ApplyResources(Me.TabPage5, "TabPage5")
        Me.TabPage5.Name = "TabPage5"
        '
        'entry5_date
        '
        Me.entry5_date.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.entry5_date, "entry5_date")
        Me.entry5_date.Name = "entry5_date"
        '
        'voucher_no5_txt
        '
        Me.voucher_no5_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.voucher_no5_txt, "voucher_no5_txt")
        Me.voucher_no5_txt.Name = "voucher_no5_txt"
        '
        'Label75
        '
        resources.ApplyResources(Me.Label75, "Label75")
        Me.Label75.ForeColor = System.Drawing.Color.Black
        Me.Label75.Name = "Label75"
        '
        'add_btn5
        '
        resources.ApplyResources(Me.add_btn5, "add_btn5")
        Me.add_btn5.Name = "add_btn5"
        Me.add_btn5.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.Honeydew
        Me.TabPage4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage4.Controls.Add(Me.billing_status_comp)
        Me.TabPage4.Controls.Add(Me.Label73)
        Me.TabPage4.Controls.Add(Me.print_rpt_btn)
        Me.TabPage4.Controls.Add(Me.front_desk_rpt_grig)
        Me.TabPage4.Controls.Add(Me.Label53)
        Me.TabPage4.Controls.Add(Me.ticket_no3)
        Me.TabPage4.Controls.Add(Me.complaints3_comb)
        Me.TabPage4.Controls.Add(Me.Label54)
        Me.TabPage4.Controls.Add(Me.brand_comb3)
        Me.TabPage4.Controls.Add(Me.product_name3_comb)
        Me.TabPage4.Controls.Add(Me.Label55)
        Me.TabPage4.Controls.Add(Me.tech_name3_txt)
        Me.TabPage4.Controls.Add(Me.category_comb3)
        Me.TabPage4.Controls.Add(Me.Label56)
        Me.TabPage4.Controls.Add(Me.job_status3_comb)
        Me.TabPage4.Controls.Add(Me.Label57)
        Me.TabPage4.Controls.Add(Me.Label58)
        Me.TabPage4.Controls.Add(Me.Label59)
        Me.TabPage4.Controls.Add(Me.sn3_txt)
        Me.TabPage4.Controls.Add(Me.Label60)
        Me.TabPage4.Controls.Add(Me.model3_txt)
        Me.TabPage4.Controls.Add(Me.Label61)
        Me.TabPage4.Controls.Add(Me.Label62)
        Me.TabPage4.Controls.Add(Me.mob_no3_txt)
        Me.TabPage4.Controls.Add(Me.customer_name3_comb)
        Me.TabPage4.Controls.Add(Me.Label63)
        Me.TabPage4.Controls.Add(Me.Panel7)
        Me.TabPage4.Controls.Add(Me.hist_btn3)
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        '
        'billing_status_comp
        '
        resources.ApplyResources(Me.billing_status_comp, "billing_status_comp")
        Me.billing_status_comp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.billing_status_comp.FormattingEnabled = True
        Me.billing_status_comp.Items.AddRange(New Object() {resources.GetString("billing_status_comp.Items"), resources.GetString("billing_status_comp.Items1"), resources.GetString("billing_status_comp.Items2")})
        Me.billing_status_comp.Name = "billing_status_comp"
        '
        'Label73
        '
        resources.ApplyResources(Me.Label73, "Label73")
        Me.Label73.ForeColor = System.Drawing.Color.Black
        Me.Label73.Name = "Label73"
        '
        'print_rpt_btn
        '
        resources.ApplyResources(Me.print_rpt_btn, "print_rpt_btn")
        Me.print_rpt_btn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.print_rpt_btn.Name = "print_rpt_btn"
        Me.print_rpt_btn.UseVisualStyleBackColor = False
        '
        'front_desk_rpt_grig
        '
        Me.front_desk_rpt_grig.AllowUserToAddRows = False
        Me.front_desk_rpt_grig.AllowUserToDeleteRows = False
        Me.front_desk_rpt_grig.AllowUserToResizeColumns = False
        Me.front_desk_rpt_grig.AllowUserToResizeRows = False
        resources.ApplyResources(Me.front_desk_rpt_grig, "front_desk_rpt_grig")
        Me.front_desk_rpt_grig.BackgroundColor = System.Drawing.Color.AntiqueWhite
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.front_desk_rpt_grig.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle27
        Me.front_desk_rpt_grig.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.front_desk_rpt_grig.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.entry_date5, Me.DataGridViewTextBoxColumn32, Me.DataGridViewTextBoxColumn34, Me.item_no2, Me.DataGridViewTextBoxColumn35, Me.DataGridViewTextBoxColumn36, Me.DataGridViewTextBoxColumn37, Me.DataGridViewTextBoxColumn38, Me.DataGridViewTextBoxColumn39, Me.complaints3, Me.DataGridViewTextBoxColumn40, Me.status3, Me.bill_status, Me.DataGridViewTextBoxColumn44, Me.mobile, Me.Column1})
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle28.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle28.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle28.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle28.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle28.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.front_desk_rpt_grig.DefaultCellStyle = DataGridViewCellStyle28
        Me.front_desk_rpt_grig.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.front_desk_rpt_grig.Name = "front_desk_rpt_grig"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle29.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle29.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.front_desk_rpt_grig.RowHeadersDefaultCellStyle = DataGridViewCellStyle29
        Me.front_desk_rpt_grig.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'entry_date5
        '
        resources.ApplyResources(Me.entry_date5, "entry_date5")
        Me.entry_date5.Name = "entry_date5"
        '
        'DataGridViewTextBoxColumn32
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn32, "DataGridViewTextBoxColumn32")
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        '
        'DataGridViewTextBoxColumn34
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn34, "DataGridViewTextBoxColumn34")
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        '
        'item_no2
        '
        resources.ApplyResources(Me.item_no2, "item_no2")
        Me.item_no2.Name = "item_no2"
        '
        'DataGridViewTextBoxColumn35
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn35, "DataGridViewTextBoxColumn35")
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        Me.DataGridViewTextBoxColumn35.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn35.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn36
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn36, "DataGridViewTextBoxColumn36")
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        '
        'DataGridViewTextBoxColumn37
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn37, "DataGridViewTextBoxColumn37")
        Me.DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        '
        'DataGridViewTextBoxColumn38
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn38, "DataGridViewTextBoxColumn38")
        Me.DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        Me.DataGridViewTextBoxColumn38.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn38.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn39
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn39, "DataGridViewTextBoxColumn39")
        Me.DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39"
        '
        'complaints3
        '
        Me.complaints3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.complaints3, "complaints3")
        Me.complaints3.Name = "complaints3"
        '
        'DataGridViewTextBoxColumn40
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn40, "DataGridViewTextBoxColumn40")
        Me.DataGridViewTextBoxColumn40.Name = "DataGridViewTextBoxColumn40"
        '
        'status3
        '
        resources.ApplyResources(Me.status3, "status3")
        Me.status3.Name = "status3"
        '
        'bill_status
        '
        resources.ApplyResources(Me.bill_status, "bill_status")
        Me.bill_status.Name = "bill_status"
        '
        'DataGridViewTextBoxColumn44
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn44, "DataGridViewTextBoxColumn44")
        Me.DataGridViewTextBoxColumn44.Name = "DataGridViewTextBoxColumn44"
        '
        'mobile
        '
        resources.ApplyResources(Me.mobile, "mobile")
        Me.mobile.Name = "mobile"
        '
        'Column1
        '
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        '
        'hist_btn3
        '
        resources.ApplyResources(Me.hist_btn3, "hist_btn3")
        Me.hist_btn3.BackColor = System.Drawing.Color.DarkTurquoise
        Me.hist_btn3.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.hist_btn3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.hist_btn3.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.hist_btn3.ForeColor = System.Drawing.Color.Black
        Me.hist_btn3.Name = "hist_btn3"
        Me.hist_btn3.UseVisualStyleBackColor = False
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.BackColor = System.Drawing.Color.MediumTurquoise
        Me.Label27.Name = "Label27"
        '
        'shutdown_btn
        '
        resources.ApplyResources(Me.shutdown_btn, "shutdown_btn")
        Me.shutdown_btn.AnimationHoverSpeed = 0.07!
        Me.shutdown_btn.AnimationSpeed = 0.03!
        Me.shutdown_btn.BackColor = System.Drawing.Color.Transparent
        Me.shutdown_btn.BaseColor = System.Drawing.Color.Transparent
        Me.shutdown_btn.BorderColor = System.Drawing.Color.Black
        Me.shutdown_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.shutdown_btn.FocusedColor = System.Drawing.Color.Empty
        Me.shutdown_btn.ForeColor = System.Drawing.Color.White
        Me.shutdown_btn.Image = My.Resources.Resources.shutdown1
        Me.shutdown_btn.ImageAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.shutdown_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.shutdown_btn.Name = "shutdown_btn"
        Me.shutdown_btn.OnHoverBaseColor = System.Drawing.Color.Transparent
        Me.shutdown_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.shutdown_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.shutdown_btn.OnHoverImage = Nothing
        Me.shutdown_btn.OnPressedColor = System.Drawing.Color.Black
        Me.shutdown_btn.Radius = 20
        '
        'customer_services
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.shutdown_btn)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label27)
        Me.Name = "customer_services"
        CType(Me.find_product_grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.job_grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tech_Data_grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.accessories_grid2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.accessories_grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.service_center_report_grig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.data_grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.front_desk_rpt_grig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
