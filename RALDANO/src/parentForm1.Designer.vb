Partial Class parentForm1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(parentForm1))
        ToolTip = New ToolTip(components)
        TabControl1 = New TabControl()
        TabPage1 = New TabPage()
        FlowLayoutPanel4 = New FlowLayoutPanel()
        saleButton = New Guna.UI.WinForms.GunaButton()
        SalesReturnBtn = New Guna.UI.WinForms.GunaButton()
        SalesPOSbtn = New Guna.UI.WinForms.GunaButton()
        sales_returnPOSmainBtn = New Guna.UI.WinForms.GunaButton()
        quotationBtn = New Guna.UI.WinForms.GunaButton()
        salesOrderBtn = New Guna.UI.WinForms.GunaButton()
        contractBtn = New Guna.UI.WinForms.GunaButton()
        deliveryChallanBtn = New Guna.UI.WinForms.GunaButton()
        dashboard_Btn = New Guna.UI.WinForms.GunaButton()
        TabPage2 = New TabPage()
        FlowLayoutPanel3 = New FlowLayoutPanel()
        purchaseBtn = New Guna.UI.WinForms.GunaButton()
        purchasereturnBtn = New Guna.UI.WinForms.GunaButton()
        purchaseorderbtn = New Guna.UI.WinForms.GunaButton()
        TabPage3 = New TabPage()
        FlowLayoutPanel11 = New FlowLayoutPanel()
        damageditembtn = New Guna.UI.WinForms.GunaButton()
        openingstockbtn = New Guna.UI.WinForms.GunaButton()
        stockadjustmentbtn = New Guna.UI.WinForms.GunaButton()
        TabPage4 = New TabPage()
        FlowLayoutPanel9 = New FlowLayoutPanel()
        paymentVoucherBtn = New Guna.UI.WinForms.GunaButton()
        receiptVoucherBtn = New Guna.UI.WinForms.GunaButton()
        contraVoucherBtn = New Guna.UI.WinForms.GunaButton()
        journalVoucherBtn = New Guna.UI.WinForms.GunaButton()
        expenseVoucherBtn = New Guna.UI.WinForms.GunaButton()
        TabPage5 = New TabPage()
        FlowLayoutPanel2 = New FlowLayoutPanel()
        customermasterbtn = New Guna.UI.WinForms.GunaButton()
        suppliermasterbtn = New Guna.UI.WinForms.GunaButton()
        bankmasterbtn = New Guna.UI.WinForms.GunaButton()
        expensesmasterbtn = New Guna.UI.WinForms.GunaButton()
        statemasterbtn = New Guna.UI.WinForms.GunaButton()
        citymasterbtn = New Guna.UI.WinForms.GunaButton()
        natureofaccountsbtn = New Guna.UI.WinForms.GunaButton()
        accountgroupbtn = New Guna.UI.WinForms.GunaButton()
        ledgeraccountbtn = New Guna.UI.WinForms.GunaButton()
        tax_masterBtm = New Guna.UI.WinForms.GunaButton()
        PaymentMasterNtn = New Guna.UI.WinForms.GunaButton()
        PaymentTermsBtn = New Guna.UI.WinForms.GunaButton()
        TabPage6 = New TabPage()
        FlowLayoutPanel1 = New FlowLayoutPanel()
        productmasterbtn = New Guna.UI.WinForms.GunaButton()
        categorymasterbtn = New Guna.UI.WinForms.GunaButton()
        SubCategyBtn = New Guna.UI.WinForms.GunaButton()
        brandMasterBtn = New Guna.UI.WinForms.GunaButton()
        unitmasterbtn = New Guna.UI.WinForms.GunaButton()
        ProductBulkUpdationBtn = New Guna.UI.WinForms.GunaButton()
        TabPage7 = New TabPage()
        UtilitielsFlowLayoutPanel = New FlowLayoutPanel()
        barcodeprintbtn = New Guna.UI.WinForms.GunaButton()
        skutoupcconverterbtn = New Guna.UI.WinForms.GunaButton()
        barcodemergebtn = New Guna.UI.WinForms.GunaButton()
        productlocationfinderbtn = New Guna.UI.WinForms.GunaButton()
        ClientsMergeBtn = New Guna.UI.WinForms.GunaButton()
        TabPage8 = New TabPage()
        transactionReportFlowpanel = New FlowLayoutPanel()
        salesrptbtn = New Guna.UI.WinForms.GunaButton()
        salesreturnrptbtn = New Guna.UI.WinForms.GunaButton()
        purchaserptbtn = New Guna.UI.WinForms.GunaButton()
        purchasereturnrptbtn = New Guna.UI.WinForms.GunaButton()
        salesorderrptbtn = New Guna.UI.WinForms.GunaButton()
        purchaseorderrptbtn = New Guna.UI.WinForms.GunaButton()
        Quotationrptbtn = New Guna.UI.WinForms.GunaButton()
        contractrptbtn = New Guna.UI.WinForms.GunaButton()
        deliverychallanrptbtn = New Guna.UI.WinForms.GunaButton()
        damagerptbtn = New Guna.UI.WinForms.GunaButton()
        openingstockrptbtn = New Guna.UI.WinForms.GunaButton()
        TabPage14 = New TabPage()
        MasterFlowLayoutPanel = New FlowLayoutPanel()
        masterrptBtn = New Guna.UI.WinForms.GunaButton()
        category_rpt_btn = New Guna.UI.WinForms.GunaButton()
        customerrpt_btn = New Guna.UI.WinForms.GunaButton()
        supplier_detailsBtn = New Guna.UI.WinForms.GunaButton()
        TabPage9 = New TabPage()
        finiancialFlow2panel = New FlowLayoutPanel()
        daybookbtn = New Guna.UI.WinForms.GunaButton()
        counterregisterBtn = New Guna.UI.WinForms.GunaButton()
        proft_rpt_btn = New Guna.UI.WinForms.GunaButton()
        TransactionReport_btn = New Guna.UI.WinForms.GunaButton()
        payment_report_btn = New Guna.UI.WinForms.GunaButton()
        receipt_report_btn = New Guna.UI.WinForms.GunaButton()
        expenses_report_btn = New Guna.UI.WinForms.GunaButton()
        taxreportbtn = New Guna.UI.WinForms.GunaButton()
        customerstatementBtn = New Guna.UI.WinForms.GunaButton()
        duereportBtn = New Guna.UI.WinForms.GunaButton()
        ledgerReportBtn = New Guna.UI.WinForms.GunaButton()
        TrialBalanceRpt_btn = New Guna.UI.WinForms.GunaButton()
        TradingBtn = New Guna.UI.WinForms.GunaButton()
        IncAndExpBtn = New Guna.UI.WinForms.GunaButton()
        CashFlowBtn = New Guna.UI.WinForms.GunaButton()
        BalanceSheetBtn = New Guna.UI.WinForms.GunaButton()
        TabPage10 = New TabPage()
        FlowLayoutPanel6 = New FlowLayoutPanel()
        stockbtn = New Guna.UI.WinForms.GunaButton()
        stockRpt_btn = New Guna.UI.WinForms.GunaButton()
        expireMainBtn = New Guna.UI.WinForms.GunaButton()
        TabPage11 = New TabPage()
        FlowLayoutPanel7 = New FlowLayoutPanel()
        usermangementbtn = New Guna.UI.WinForms.GunaButton()
        usersecuritybtn = New Guna.UI.WinForms.GunaButton()
        dutyschedulebtn = New Guna.UI.WinForms.GunaButton()
        TabPage13 = New TabPage()
        FlowLayoutPanel13 = New FlowLayoutPanel()
        zatcainvoicesubmissionbtn = New Guna.UI.WinForms.GunaButton()
        submittion_rpt_btn = New Guna.UI.WinForms.GunaButton()
        TabPage12 = New TabPage()
        SettingsFlowLayoutPanel = New FlowLayoutPanel()
        CompanyProfileBtn = New Guna.UI.WinForms.GunaButton()
        zatcasettingsbtn = New Guna.UI.WinForms.GunaButton()
        vouchersettingsbtn = New Guna.UI.WinForms.GunaButton()
        TermsAndConditionsBtn = New Guna.UI.WinForms.GunaButton()
        invoiceFormatBtn = New Guna.UI.WinForms.GunaButton()
        settingsbtn = New Guna.UI.WinForms.GunaButton()
        updateBtn = New Guna.UI.WinForms.GunaButton()
        TabPage15 = New TabPage()
        FlowLayoutPanel15 = New FlowLayoutPanel()
        vehicleBtn = New Guna.UI.WinForms.GunaButton()
        TabPage16 = New TabPage()
        FlowLayoutPanel16 = New FlowLayoutPanel()
        seviceBtn = New Guna.UI.WinForms.GunaButton()
        ComplaintMasterBtn = New Guna.UI.WinForms.GunaButton()
        TabPage17 = New TabPage()
        FlowLayoutPanel5 = New FlowLayoutPanel()
        PayrollProcessing_btn = New Guna.UI.WinForms.GunaButton()
        Employee_Salary_btn = New Guna.UI.WinForms.GunaButton()
        LoansandAdvances_btn = New Guna.UI.WinForms.GunaButton()
        Employees_btn = New Guna.UI.WinForms.GunaButton()
        Attendance_btn = New Guna.UI.WinForms.GunaButton()
        LeaveApplications_btn = New Guna.UI.WinForms.GunaButton()
        LeaveType_btn = New Guna.UI.WinForms.GunaButton()
        Department_btn = New Guna.UI.WinForms.GunaButton()
        Designation_btn = New Guna.UI.WinForms.GunaButton()
        WorkingLocation_btn = New Guna.UI.WinForms.GunaButton()
        DocumentsRecords_btn = New Guna.UI.WinForms.GunaButton()
        StatusStrip = New StatusStrip()
        ToolStripStatusLabel1 = New ToolStripStatusLabel()
        ToolStripStatusLabel2 = New ToolStripStatusLabel()
        ToolStripStatusLabel3 = New ToolStripStatusLabel()
        ToolStripStatusLabel4 = New ToolStripStatusLabel()
        ToolStripStatusLabel5 = New ToolStripStatusLabel()
        color_tool_strip = New ToolStripStatusLabel()
        ToolStripDropDownButton1 = New ToolStripDropDownButton()
        GreenToolStripMenuItem = New ToolStripMenuItem()
        YellowToolStripMenuItem = New ToolStripMenuItem()
        BlueToolStripMenuItem = New ToolStripMenuItem()
        ToolStripStatusLabel6 = New ToolStripStatusLabel()
        ToolStripStatusLabel7 = New ToolStripStatusLabel()
        server_name_tool_strip = New ToolStripStatusLabel()
        vat_status_tool_strip = New ToolStripStatusLabel()
        culture_toolstrip = New ToolStripStatusLabel()
        shotcuts_toolstrip = New ToolStripStatusLabel()
        GunaLinePanel1 = New Guna.UI.WinForms.GunaLinePanel()
        TableLayoutPanel1 = New TableLayoutPanel()
        Panel6 = New Panel()
        GunaLabel2 = New Guna.UI.WinForms.GunaLabel()
        Panel5 = New Panel()
        PictureBox1 = New PictureBox()
        Panel4 = New Panel()
        minimize_btn = New Guna.UI.WinForms.GunaButton()
        parentclosebtn = New Guna.UI.WinForms.GunaButton()
        Panel3 = New Panel()
        username_label = New Guna.UI.WinForms.GunaLabel()
        Panel2 = New Panel()
        CompanyDetails_label = New Guna.UI.WinForms.GunaLabel()
        MenuPanel = New Panel()
        TabControl1.SuspendLayout()
        TabPage1.SuspendLayout()
        FlowLayoutPanel4.SuspendLayout()
        TabPage2.SuspendLayout()
        FlowLayoutPanel3.SuspendLayout()
        TabPage3.SuspendLayout()
        FlowLayoutPanel11.SuspendLayout()
        TabPage4.SuspendLayout()
        FlowLayoutPanel9.SuspendLayout()
        TabPage5.SuspendLayout()
        FlowLayoutPanel2.SuspendLayout()
        TabPage6.SuspendLayout()
        FlowLayoutPanel1.SuspendLayout()
        TabPage7.SuspendLayout()
        UtilitielsFlowLayoutPanel.SuspendLayout()
        TabPage8.SuspendLayout()
        transactionReportFlowpanel.SuspendLayout()
        TabPage14.SuspendLayout()
        MasterFlowLayoutPanel.SuspendLayout()
        TabPage9.SuspendLayout()
        finiancialFlow2panel.SuspendLayout()
        TabPage10.SuspendLayout()
        FlowLayoutPanel6.SuspendLayout()
        TabPage11.SuspendLayout()
        FlowLayoutPanel7.SuspendLayout()
        TabPage13.SuspendLayout()
        FlowLayoutPanel13.SuspendLayout()
        TabPage12.SuspendLayout()
        SettingsFlowLayoutPanel.SuspendLayout()
        TabPage15.SuspendLayout()
        FlowLayoutPanel15.SuspendLayout()
        TabPage16.SuspendLayout()
        FlowLayoutPanel16.SuspendLayout()
        TabPage17.SuspendLayout()
        FlowLayoutPanel5.SuspendLayout()
        StatusStrip.SuspendLayout()
        GunaLinePanel1.SuspendLayout()
        TableLayoutPanel1.SuspendLayout()
        Panel6.SuspendLayout()
        Panel5.SuspendLayout()
        CType(PictureBox1, ComponentModel.ISupportInitialize).BeginInit()
        Panel4.SuspendLayout()
        Panel3.SuspendLayout()
        Panel2.SuspendLayout()
        MenuPanel.SuspendLayout()
        SuspendLayout()
        ' 
        ' TabControl1
        ' 
        resources.ApplyResources(TabControl1, "TabControl1")
        TabControl1.Controls.Add(TabPage1)
        TabControl1.Controls.Add(TabPage2)
        TabControl1.Controls.Add(TabPage3)
        TabControl1.Controls.Add(TabPage4)
        TabControl1.Controls.Add(TabPage5)
        TabControl1.Controls.Add(TabPage6)
        TabControl1.Controls.Add(TabPage7)
        TabControl1.Controls.Add(TabPage8)
        TabControl1.Controls.Add(TabPage14)
        TabControl1.Controls.Add(TabPage9)
        TabControl1.Controls.Add(TabPage10)
        TabControl1.Controls.Add(TabPage11)
        TabControl1.Controls.Add(TabPage13)
        TabControl1.Controls.Add(TabPage12)
        TabControl1.Controls.Add(TabPage15)
        TabControl1.Controls.Add(TabPage16)
        TabControl1.Controls.Add(TabPage17)
        TabControl1.Name = "TabControl1"
        TabControl1.SelectedIndex = 0
        ToolTip.SetToolTip(TabControl1, resources.GetString("TabControl1.ToolTip"))
        ' 
        ' TabPage1
        ' 
        resources.ApplyResources(TabPage1, "TabPage1")
        TabPage1.BackColor = SystemColors.Control
        TabPage1.Controls.Add(FlowLayoutPanel4)
        TabPage1.Name = "TabPage1"
        ToolTip.SetToolTip(TabPage1, resources.GetString("TabPage1.ToolTip"))
        ' 
        ' FlowLayoutPanel4
        ' 
        resources.ApplyResources(FlowLayoutPanel4, "FlowLayoutPanel4")
        FlowLayoutPanel4.Controls.Add(saleButton)
        FlowLayoutPanel4.Controls.Add(SalesReturnBtn)
        FlowLayoutPanel4.Controls.Add(SalesPOSbtn)
        FlowLayoutPanel4.Controls.Add(sales_returnPOSmainBtn)
        FlowLayoutPanel4.Controls.Add(quotationBtn)
        FlowLayoutPanel4.Controls.Add(salesOrderBtn)
        FlowLayoutPanel4.Controls.Add(contractBtn)
        FlowLayoutPanel4.Controls.Add(deliveryChallanBtn)
        FlowLayoutPanel4.Controls.Add(dashboard_Btn)
        FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        ToolTip.SetToolTip(FlowLayoutPanel4, resources.GetString("FlowLayoutPanel4.ToolTip"))
        ' 
        ' saleButton
        ' 
        resources.ApplyResources(saleButton, "saleButton")
        saleButton.AnimationHoverSpeed = 0.07F
        saleButton.AnimationSpeed = 0.03F
        saleButton.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        saleButton.BorderColor = Color.Black
        saleButton.DialogResult = DialogResult.None
        saleButton.FocusedColor = Color.Empty
        saleButton.ForeColor = Color.White
        saleButton.Image = CType(resources.GetObject("saleButton.Image"), Image)
        saleButton.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        saleButton.Name = "saleButton"
        saleButton.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        saleButton.OnHoverBorderColor = Color.Black
        saleButton.OnHoverForeColor = Color.White
        saleButton.OnHoverImage = Nothing
        saleButton.OnPressedColor = Color.Black
        saleButton.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(saleButton, resources.GetString("saleButton.ToolTip"))
        ' 
        ' SalesReturnBtn
        ' 
        resources.ApplyResources(SalesReturnBtn, "SalesReturnBtn")
        SalesReturnBtn.AnimationHoverSpeed = 0.07F
        SalesReturnBtn.AnimationSpeed = 0.03F
        SalesReturnBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        SalesReturnBtn.BorderColor = Color.Black
        SalesReturnBtn.DialogResult = DialogResult.None
        SalesReturnBtn.FocusedColor = Color.Empty
        SalesReturnBtn.ForeColor = Color.White
        SalesReturnBtn.Image = CType(resources.GetObject("SalesReturnBtn.Image"), Image)
        SalesReturnBtn.ImageSize = New Size(30, 30)
        SalesReturnBtn.Name = "SalesReturnBtn"
        SalesReturnBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        SalesReturnBtn.OnHoverBorderColor = Color.Black
        SalesReturnBtn.OnHoverForeColor = Color.White
        SalesReturnBtn.OnHoverImage = Nothing
        SalesReturnBtn.OnPressedColor = Color.Black
        SalesReturnBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(SalesReturnBtn, resources.GetString("SalesReturnBtn.ToolTip"))
        ' 
        ' SalesPOSbtn
        ' 
        resources.ApplyResources(SalesPOSbtn, "SalesPOSbtn")
        SalesPOSbtn.AnimationHoverSpeed = 0.07F
        SalesPOSbtn.AnimationSpeed = 0.03F
        SalesPOSbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        SalesPOSbtn.BorderColor = Color.Black
        SalesPOSbtn.DialogResult = DialogResult.None
        SalesPOSbtn.FocusedColor = Color.Empty
        SalesPOSbtn.ForeColor = Color.White
        SalesPOSbtn.Image = My.Resources.Resources.images_removebg_preview
        SalesPOSbtn.ImageSize = New Size(30, 30)
        SalesPOSbtn.Name = "SalesPOSbtn"
        SalesPOSbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        SalesPOSbtn.OnHoverBorderColor = Color.Black
        SalesPOSbtn.OnHoverForeColor = Color.White
        SalesPOSbtn.OnHoverImage = Nothing
        SalesPOSbtn.OnPressedColor = Color.Black
        SalesPOSbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(SalesPOSbtn, resources.GetString("SalesPOSbtn.ToolTip"))
        ' 
        ' sales_returnPOSmainBtn
        ' 
        resources.ApplyResources(sales_returnPOSmainBtn, "sales_returnPOSmainBtn")
        sales_returnPOSmainBtn.AnimationHoverSpeed = 0.07F
        sales_returnPOSmainBtn.AnimationSpeed = 0.03F
        sales_returnPOSmainBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        sales_returnPOSmainBtn.BorderColor = Color.Black
        sales_returnPOSmainBtn.DialogResult = DialogResult.None
        sales_returnPOSmainBtn.FocusedColor = Color.Empty
        sales_returnPOSmainBtn.ForeColor = Color.White
        sales_returnPOSmainBtn.Image = CType(resources.GetObject("sales_returnPOSmainBtn.Image"), Image)
        sales_returnPOSmainBtn.ImageSize = New Size(30, 30)
        sales_returnPOSmainBtn.Name = "sales_returnPOSmainBtn"
        sales_returnPOSmainBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        sales_returnPOSmainBtn.OnHoverBorderColor = Color.Black
        sales_returnPOSmainBtn.OnHoverForeColor = Color.White
        sales_returnPOSmainBtn.OnHoverImage = Nothing
        sales_returnPOSmainBtn.OnPressedColor = Color.Black
        sales_returnPOSmainBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(sales_returnPOSmainBtn, resources.GetString("sales_returnPOSmainBtn.ToolTip"))
        ' 
        ' quotationBtn
        ' 
        resources.ApplyResources(quotationBtn, "quotationBtn")
        quotationBtn.AnimationHoverSpeed = 0.07F
        quotationBtn.AnimationSpeed = 0.03F
        quotationBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        quotationBtn.BorderColor = Color.Black
        quotationBtn.DialogResult = DialogResult.None
        quotationBtn.FocusedColor = Color.Empty
        quotationBtn.ForeColor = Color.White
        quotationBtn.Image = My.Resources.Resources.bingo_5721262__1_
        quotationBtn.ImageSize = New Size(30, 30)
        quotationBtn.Name = "quotationBtn"
        quotationBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        quotationBtn.OnHoverBorderColor = Color.Black
        quotationBtn.OnHoverForeColor = Color.White
        quotationBtn.OnHoverImage = Nothing
        quotationBtn.OnPressedColor = Color.Black
        quotationBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(quotationBtn, resources.GetString("quotationBtn.ToolTip"))
        ' 
        ' salesOrderBtn
        ' 
        resources.ApplyResources(salesOrderBtn, "salesOrderBtn")
        salesOrderBtn.AnimationHoverSpeed = 0.07F
        salesOrderBtn.AnimationSpeed = 0.03F
        salesOrderBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        salesOrderBtn.BorderColor = Color.Black
        salesOrderBtn.DialogResult = DialogResult.None
        salesOrderBtn.FocusedColor = Color.Empty
        salesOrderBtn.ForeColor = Color.White
        salesOrderBtn.Image = My.Resources.Resources.shopping_list_7960061
        salesOrderBtn.ImageSize = New Size(30, 30)
        salesOrderBtn.Name = "salesOrderBtn"
        salesOrderBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        salesOrderBtn.OnHoverBorderColor = Color.Black
        salesOrderBtn.OnHoverForeColor = Color.White
        salesOrderBtn.OnHoverImage = Nothing
        salesOrderBtn.OnPressedColor = Color.Black
        salesOrderBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(salesOrderBtn, resources.GetString("salesOrderBtn.ToolTip"))
        ' 
        ' contractBtn
        ' 
        resources.ApplyResources(contractBtn, "contractBtn")
        contractBtn.AnimationHoverSpeed = 0.07F
        contractBtn.AnimationSpeed = 0.03F
        contractBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        contractBtn.BorderColor = Color.Black
        contractBtn.DialogResult = DialogResult.None
        contractBtn.FocusedColor = Color.Empty
        contractBtn.ForeColor = Color.White
        contractBtn.Image = My.Resources.Resources.job_12343448
        contractBtn.ImageSize = New Size(30, 30)
        contractBtn.Name = "contractBtn"
        contractBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        contractBtn.OnHoverBorderColor = Color.Black
        contractBtn.OnHoverForeColor = Color.White
        contractBtn.OnHoverImage = Nothing
        contractBtn.OnPressedColor = Color.Black
        contractBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(contractBtn, resources.GetString("contractBtn.ToolTip"))
        ' 
        ' deliveryChallanBtn
        ' 
        resources.ApplyResources(deliveryChallanBtn, "deliveryChallanBtn")
        deliveryChallanBtn.AnimationHoverSpeed = 0.07F
        deliveryChallanBtn.AnimationSpeed = 0.03F
        deliveryChallanBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        deliveryChallanBtn.BorderColor = Color.Black
        deliveryChallanBtn.DialogResult = DialogResult.None
        deliveryChallanBtn.FocusedColor = Color.Empty
        deliveryChallanBtn.ForeColor = Color.White
        deliveryChallanBtn.Image = My.Resources.Resources.delivery_truck_4720073
        deliveryChallanBtn.ImageSize = New Size(30, 30)
        deliveryChallanBtn.Name = "deliveryChallanBtn"
        deliveryChallanBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        deliveryChallanBtn.OnHoverBorderColor = Color.Black
        deliveryChallanBtn.OnHoverForeColor = Color.White
        deliveryChallanBtn.OnHoverImage = Nothing
        deliveryChallanBtn.OnPressedColor = Color.Black
        deliveryChallanBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(deliveryChallanBtn, resources.GetString("deliveryChallanBtn.ToolTip"))
        ' 
        ' dashboard_Btn
        ' 
        resources.ApplyResources(dashboard_Btn, "dashboard_Btn")
        dashboard_Btn.AnimationHoverSpeed = 0.07F
        dashboard_Btn.AnimationSpeed = 0.03F
        dashboard_Btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        dashboard_Btn.BorderColor = Color.Black
        dashboard_Btn.DialogResult = DialogResult.None
        dashboard_Btn.FocusedColor = Color.Empty
        dashboard_Btn.ForeColor = Color.White
        dashboard_Btn.Image = My.Resources.Resources.Dashboard
        dashboard_Btn.ImageSize = New Size(30, 30)
        dashboard_Btn.Name = "dashboard_Btn"
        dashboard_Btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        dashboard_Btn.OnHoverBorderColor = Color.Black
        dashboard_Btn.OnHoverForeColor = Color.White
        dashboard_Btn.OnHoverImage = Nothing
        dashboard_Btn.OnPressedColor = Color.Black
        dashboard_Btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(dashboard_Btn, resources.GetString("dashboard_Btn.ToolTip"))
        ' 
        ' TabPage2
        ' 
        resources.ApplyResources(TabPage2, "TabPage2")
        TabPage2.Controls.Add(FlowLayoutPanel3)
        TabPage2.Name = "TabPage2"
        ToolTip.SetToolTip(TabPage2, resources.GetString("TabPage2.ToolTip"))
        TabPage2.UseVisualStyleBackColor = True
        ' 
        ' FlowLayoutPanel3
        ' 
        resources.ApplyResources(FlowLayoutPanel3, "FlowLayoutPanel3")
        FlowLayoutPanel3.Controls.Add(purchaseBtn)
        FlowLayoutPanel3.Controls.Add(purchasereturnBtn)
        FlowLayoutPanel3.Controls.Add(purchaseorderbtn)
        FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        ToolTip.SetToolTip(FlowLayoutPanel3, resources.GetString("FlowLayoutPanel3.ToolTip"))
        ' 
        ' purchaseBtn
        ' 
        resources.ApplyResources(purchaseBtn, "purchaseBtn")
        purchaseBtn.AnimationHoverSpeed = 0.07F
        purchaseBtn.AnimationSpeed = 0.03F
        purchaseBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        purchaseBtn.BorderColor = Color.Black
        purchaseBtn.DialogResult = DialogResult.None
        purchaseBtn.FocusedColor = Color.Empty
        purchaseBtn.ForeColor = Color.White
        purchaseBtn.Image = My.Resources.Resources.icons8_purchase_32
        purchaseBtn.ImageSize = New Size(30, 30)
        purchaseBtn.Name = "purchaseBtn"
        purchaseBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        purchaseBtn.OnHoverBorderColor = Color.Black
        purchaseBtn.OnHoverForeColor = Color.White
        purchaseBtn.OnHoverImage = Nothing
        purchaseBtn.OnPressedColor = Color.Black
        purchaseBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(purchaseBtn, resources.GetString("purchaseBtn.ToolTip"))
        ' 
        ' purchasereturnBtn
        ' 
        resources.ApplyResources(purchasereturnBtn, "purchasereturnBtn")
        purchasereturnBtn.AnimationHoverSpeed = 0.07F
        purchasereturnBtn.AnimationSpeed = 0.03F
        purchasereturnBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        purchasereturnBtn.BorderColor = Color.Black
        purchasereturnBtn.DialogResult = DialogResult.None
        purchasereturnBtn.FocusedColor = Color.Empty
        purchasereturnBtn.ForeColor = Color.White
        purchasereturnBtn.Image = My.Resources.Resources.icons8_return_purchase_32
        purchasereturnBtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        purchasereturnBtn.Name = "purchasereturnBtn"
        purchasereturnBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        purchasereturnBtn.OnHoverBorderColor = Color.Black
        purchasereturnBtn.OnHoverForeColor = Color.White
        purchasereturnBtn.OnHoverImage = Nothing
        purchasereturnBtn.OnPressedColor = Color.Black
        purchasereturnBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(purchasereturnBtn, resources.GetString("purchasereturnBtn.ToolTip"))
        ' 
        ' purchaseorderbtn
        ' 
        resources.ApplyResources(purchaseorderbtn, "purchaseorderbtn")
        purchaseorderbtn.AnimationHoverSpeed = 0.07F
        purchaseorderbtn.AnimationSpeed = 0.03F
        purchaseorderbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        purchaseorderbtn.BorderColor = Color.Black
        purchaseorderbtn.DialogResult = DialogResult.None
        purchaseorderbtn.FocusedColor = Color.Empty
        purchaseorderbtn.ForeColor = Color.White
        purchaseorderbtn.Image = My.Resources.Resources.shopping_list_7960061
        purchaseorderbtn.ImageSize = New Size(30, 30)
        purchaseorderbtn.Name = "purchaseorderbtn"
        purchaseorderbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        purchaseorderbtn.OnHoverBorderColor = Color.Black
        purchaseorderbtn.OnHoverForeColor = Color.White
        purchaseorderbtn.OnHoverImage = Nothing
        purchaseorderbtn.OnPressedColor = Color.Black
        purchaseorderbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(purchaseorderbtn, resources.GetString("purchaseorderbtn.ToolTip"))
        ' 
        ' TabPage3
        ' 
        resources.ApplyResources(TabPage3, "TabPage3")
        TabPage3.Controls.Add(FlowLayoutPanel11)
        TabPage3.Name = "TabPage3"
        ToolTip.SetToolTip(TabPage3, resources.GetString("TabPage3.ToolTip"))
        TabPage3.UseVisualStyleBackColor = True
        ' 
        ' FlowLayoutPanel11
        ' 
        resources.ApplyResources(FlowLayoutPanel11, "FlowLayoutPanel11")
        FlowLayoutPanel11.Controls.Add(damageditembtn)
        FlowLayoutPanel11.Controls.Add(openingstockbtn)
        FlowLayoutPanel11.Controls.Add(stockadjustmentbtn)
        FlowLayoutPanel11.Name = "FlowLayoutPanel11"
        ToolTip.SetToolTip(FlowLayoutPanel11, resources.GetString("FlowLayoutPanel11.ToolTip"))
        ' 
        ' damageditembtn
        ' 
        resources.ApplyResources(damageditembtn, "damageditembtn")
        damageditembtn.AnimationHoverSpeed = 0.07F
        damageditembtn.AnimationSpeed = 0.03F
        damageditembtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        damageditembtn.BorderColor = Color.Black
        damageditembtn.DialogResult = DialogResult.None
        damageditembtn.FocusedColor = Color.Empty
        damageditembtn.ForeColor = Color.White
        damageditembtn.Image = My.Resources.Resources.icons8_used_product_32
        damageditembtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        damageditembtn.Name = "damageditembtn"
        damageditembtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        damageditembtn.OnHoverBorderColor = Color.Black
        damageditembtn.OnHoverForeColor = Color.White
        damageditembtn.OnHoverImage = Nothing
        damageditembtn.OnPressedColor = Color.Black
        damageditembtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(damageditembtn, resources.GetString("damageditembtn.ToolTip"))
        ' 
        ' openingstockbtn
        ' 
        resources.ApplyResources(openingstockbtn, "openingstockbtn")
        openingstockbtn.AnimationHoverSpeed = 0.07F
        openingstockbtn.AnimationSpeed = 0.03F
        openingstockbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        openingstockbtn.BorderColor = Color.Black
        openingstockbtn.DialogResult = DialogResult.None
        openingstockbtn.FocusedColor = Color.Empty
        openingstockbtn.ForeColor = Color.White
        openingstockbtn.Image = My.Resources.Resources.icons8_new_product_32
        openingstockbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        openingstockbtn.Name = "openingstockbtn"
        openingstockbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        openingstockbtn.OnHoverBorderColor = Color.Black
        openingstockbtn.OnHoverForeColor = Color.White
        openingstockbtn.OnHoverImage = Nothing
        openingstockbtn.OnPressedColor = Color.Black
        openingstockbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(openingstockbtn, resources.GetString("openingstockbtn.ToolTip"))
        ' 
        ' stockadjustmentbtn
        ' 
        resources.ApplyResources(stockadjustmentbtn, "stockadjustmentbtn")
        stockadjustmentbtn.AnimationHoverSpeed = 0.07F
        stockadjustmentbtn.AnimationSpeed = 0.03F
        stockadjustmentbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        stockadjustmentbtn.BorderColor = Color.Black
        stockadjustmentbtn.DialogResult = DialogResult.None
        stockadjustmentbtn.FocusedColor = Color.Empty
        stockadjustmentbtn.ForeColor = Color.White
        stockadjustmentbtn.Image = Nothing
        stockadjustmentbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        stockadjustmentbtn.Name = "stockadjustmentbtn"
        stockadjustmentbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        stockadjustmentbtn.OnHoverBorderColor = Color.Black
        stockadjustmentbtn.OnHoverForeColor = Color.White
        stockadjustmentbtn.OnHoverImage = Nothing
        stockadjustmentbtn.OnPressedColor = Color.Black
        stockadjustmentbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(stockadjustmentbtn, resources.GetString("stockadjustmentbtn.ToolTip"))
        ' 
        ' TabPage4
        ' 
        resources.ApplyResources(TabPage4, "TabPage4")
        TabPage4.Controls.Add(FlowLayoutPanel9)
        TabPage4.Name = "TabPage4"
        ToolTip.SetToolTip(TabPage4, resources.GetString("TabPage4.ToolTip"))
        TabPage4.UseVisualStyleBackColor = True
        ' 
        ' FlowLayoutPanel9
        ' 
        resources.ApplyResources(FlowLayoutPanel9, "FlowLayoutPanel9")
        FlowLayoutPanel9.Controls.Add(paymentVoucherBtn)
        FlowLayoutPanel9.Controls.Add(receiptVoucherBtn)
        FlowLayoutPanel9.Controls.Add(contraVoucherBtn)
        FlowLayoutPanel9.Controls.Add(journalVoucherBtn)
        FlowLayoutPanel9.Controls.Add(expenseVoucherBtn)
        FlowLayoutPanel9.Name = "FlowLayoutPanel9"
        ToolTip.SetToolTip(FlowLayoutPanel9, resources.GetString("FlowLayoutPanel9.ToolTip"))
        ' 
        ' paymentVoucherBtn
        ' 
        resources.ApplyResources(paymentVoucherBtn, "paymentVoucherBtn")
        paymentVoucherBtn.AnimationHoverSpeed = 0.07F
        paymentVoucherBtn.AnimationSpeed = 0.03F
        paymentVoucherBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        paymentVoucherBtn.BorderColor = Color.Black
        paymentVoucherBtn.DialogResult = DialogResult.None
        paymentVoucherBtn.FocusedColor = Color.Empty
        paymentVoucherBtn.ForeColor = Color.White
        paymentVoucherBtn.Image = My.Resources.Resources.send_money_3344953
        paymentVoucherBtn.ImageSize = New Size(30, 30)
        paymentVoucherBtn.Name = "paymentVoucherBtn"
        paymentVoucherBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        paymentVoucherBtn.OnHoverBorderColor = Color.Black
        paymentVoucherBtn.OnHoverForeColor = Color.White
        paymentVoucherBtn.OnHoverImage = Nothing
        paymentVoucherBtn.OnPressedColor = Color.Black
        paymentVoucherBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(paymentVoucherBtn, resources.GetString("paymentVoucherBtn.ToolTip"))
        ' 
        ' receiptVoucherBtn
        ' 
        resources.ApplyResources(receiptVoucherBtn, "receiptVoucherBtn")
        receiptVoucherBtn.AnimationHoverSpeed = 0.07F
        receiptVoucherBtn.AnimationSpeed = 0.03F
        receiptVoucherBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        receiptVoucherBtn.BorderColor = Color.Black
        receiptVoucherBtn.DialogResult = DialogResult.None
        receiptVoucherBtn.FocusedColor = Color.Empty
        receiptVoucherBtn.ForeColor = Color.White
        receiptVoucherBtn.Image = My.Resources.Resources.money_18199777
        receiptVoucherBtn.ImageSize = New Size(30, 30)
        receiptVoucherBtn.Name = "receiptVoucherBtn"
        receiptVoucherBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        receiptVoucherBtn.OnHoverBorderColor = Color.Black
        receiptVoucherBtn.OnHoverForeColor = Color.White
        receiptVoucherBtn.OnHoverImage = Nothing
        receiptVoucherBtn.OnPressedColor = Color.Black
        receiptVoucherBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(receiptVoucherBtn, resources.GetString("receiptVoucherBtn.ToolTip"))
        ' 
        ' contraVoucherBtn
        ' 
        resources.ApplyResources(contraVoucherBtn, "contraVoucherBtn")
        contraVoucherBtn.AnimationHoverSpeed = 0.07F
        contraVoucherBtn.AnimationSpeed = 0.03F
        contraVoucherBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        contraVoucherBtn.BorderColor = Color.Black
        contraVoucherBtn.DialogResult = DialogResult.None
        contraVoucherBtn.FocusedColor = Color.Empty
        contraVoucherBtn.ForeColor = Color.White
        contraVoucherBtn.Image = My.Resources.Resources.coupon_1306479
        contraVoucherBtn.ImageSize = New Size(30, 30)
        contraVoucherBtn.Name = "contraVoucherBtn"
        contraVoucherBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        contraVoucherBtn.OnHoverBorderColor = Color.Black
        contraVoucherBtn.OnHoverForeColor = Color.White
        contraVoucherBtn.OnHoverImage = Nothing
        contraVoucherBtn.OnPressedColor = Color.Black
        contraVoucherBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(contraVoucherBtn, resources.GetString("contraVoucherBtn.ToolTip"))
        ' 
        ' journalVoucherBtn
        ' 
        resources.ApplyResources(journalVoucherBtn, "journalVoucherBtn")
        journalVoucherBtn.AnimationHoverSpeed = 0.07F
        journalVoucherBtn.AnimationSpeed = 0.03F
        journalVoucherBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        journalVoucherBtn.BorderColor = Color.Black
        journalVoucherBtn.DialogResult = DialogResult.None
        journalVoucherBtn.FocusedColor = Color.Empty
        journalVoucherBtn.ForeColor = Color.White
        journalVoucherBtn.Image = My.Resources.Resources.paper_bag
        journalVoucherBtn.ImageSize = New Size(30, 30)
        journalVoucherBtn.Name = "journalVoucherBtn"
        journalVoucherBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        journalVoucherBtn.OnHoverBorderColor = Color.Black
        journalVoucherBtn.OnHoverForeColor = Color.White
        journalVoucherBtn.OnHoverImage = Nothing
        journalVoucherBtn.OnPressedColor = Color.Black
        journalVoucherBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(journalVoucherBtn, resources.GetString("journalVoucherBtn.ToolTip"))
        ' 
        ' expenseVoucherBtn
        ' 
        resources.ApplyResources(expenseVoucherBtn, "expenseVoucherBtn")
        expenseVoucherBtn.AnimationHoverSpeed = 0.07F
        expenseVoucherBtn.AnimationSpeed = 0.03F
        expenseVoucherBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        expenseVoucherBtn.BorderColor = Color.Black
        expenseVoucherBtn.DialogResult = DialogResult.None
        expenseVoucherBtn.FocusedColor = Color.Empty
        expenseVoucherBtn.ForeColor = Color.White
        expenseVoucherBtn.Image = My.Resources.Resources.calculation_12692339
        expenseVoucherBtn.ImageSize = New Size(30, 30)
        expenseVoucherBtn.Name = "expenseVoucherBtn"
        expenseVoucherBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        expenseVoucherBtn.OnHoverBorderColor = Color.Black
        expenseVoucherBtn.OnHoverForeColor = Color.White
        expenseVoucherBtn.OnHoverImage = Nothing
        expenseVoucherBtn.OnPressedColor = Color.Black
        expenseVoucherBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(expenseVoucherBtn, resources.GetString("expenseVoucherBtn.ToolTip"))
        ' 
        ' TabPage5
        ' 
        resources.ApplyResources(TabPage5, "TabPage5")
        TabPage5.Controls.Add(FlowLayoutPanel2)
        TabPage5.Name = "TabPage5"
        ToolTip.SetToolTip(TabPage5, resources.GetString("TabPage5.ToolTip"))
        TabPage5.UseVisualStyleBackColor = True
        ' 
        ' FlowLayoutPanel2
        ' 
        resources.ApplyResources(FlowLayoutPanel2, "FlowLayoutPanel2")
        FlowLayoutPanel2.Controls.Add(customermasterbtn)
        FlowLayoutPanel2.Controls.Add(suppliermasterbtn)
        FlowLayoutPanel2.Controls.Add(bankmasterbtn)
        FlowLayoutPanel2.Controls.Add(expensesmasterbtn)
        FlowLayoutPanel2.Controls.Add(statemasterbtn)
        FlowLayoutPanel2.Controls.Add(citymasterbtn)
        FlowLayoutPanel2.Controls.Add(natureofaccountsbtn)
        FlowLayoutPanel2.Controls.Add(accountgroupbtn)
        FlowLayoutPanel2.Controls.Add(ledgeraccountbtn)
        FlowLayoutPanel2.Controls.Add(tax_masterBtm)
        FlowLayoutPanel2.Controls.Add(PaymentMasterNtn)
        FlowLayoutPanel2.Controls.Add(PaymentTermsBtn)
        FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        ToolTip.SetToolTip(FlowLayoutPanel2, resources.GetString("FlowLayoutPanel2.ToolTip"))
        ' 
        ' customermasterbtn
        ' 
        resources.ApplyResources(customermasterbtn, "customermasterbtn")
        customermasterbtn.AnimationHoverSpeed = 0.07F
        customermasterbtn.AnimationSpeed = 0.03F
        customermasterbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        customermasterbtn.BorderColor = Color.Black
        customermasterbtn.DialogResult = DialogResult.None
        customermasterbtn.FocusedColor = Color.Empty
        customermasterbtn.ForeColor = Color.White
        customermasterbtn.Image = My.Resources.Resources.add_friend_10948130
        customermasterbtn.ImageSize = New Size(30, 30)
        customermasterbtn.Name = "customermasterbtn"
        customermasterbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        customermasterbtn.OnHoverBorderColor = Color.Black
        customermasterbtn.OnHoverForeColor = Color.White
        customermasterbtn.OnHoverImage = Nothing
        customermasterbtn.OnPressedColor = Color.Black
        customermasterbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(customermasterbtn, resources.GetString("customermasterbtn.ToolTip"))
        ' 
        ' suppliermasterbtn
        ' 
        resources.ApplyResources(suppliermasterbtn, "suppliermasterbtn")
        suppliermasterbtn.AnimationHoverSpeed = 0.07F
        suppliermasterbtn.AnimationSpeed = 0.03F
        suppliermasterbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        suppliermasterbtn.BorderColor = Color.Black
        suppliermasterbtn.DialogResult = DialogResult.None
        suppliermasterbtn.FocusedColor = Color.Empty
        suppliermasterbtn.ForeColor = Color.White
        suppliermasterbtn.Image = My.Resources.Resources.supplier_12112148
        suppliermasterbtn.ImageSize = New Size(30, 30)
        suppliermasterbtn.Name = "suppliermasterbtn"
        suppliermasterbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        suppliermasterbtn.OnHoverBorderColor = Color.Black
        suppliermasterbtn.OnHoverForeColor = Color.White
        suppliermasterbtn.OnHoverImage = Nothing
        suppliermasterbtn.OnPressedColor = Color.Black
        suppliermasterbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(suppliermasterbtn, resources.GetString("suppliermasterbtn.ToolTip"))
        ' 
        ' bankmasterbtn
        ' 
        resources.ApplyResources(bankmasterbtn, "bankmasterbtn")
        bankmasterbtn.AnimationHoverSpeed = 0.07F
        bankmasterbtn.AnimationSpeed = 0.03F
        bankmasterbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        bankmasterbtn.BorderColor = Color.Black
        bankmasterbtn.DialogResult = DialogResult.None
        bankmasterbtn.FocusedColor = Color.Empty
        bankmasterbtn.ForeColor = Color.White
        bankmasterbtn.Image = My.Resources.Resources.account
        bankmasterbtn.ImageSize = New Size(30, 30)
        bankmasterbtn.Name = "bankmasterbtn"
        bankmasterbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        bankmasterbtn.OnHoverBorderColor = Color.Black
        bankmasterbtn.OnHoverForeColor = Color.White
        bankmasterbtn.OnHoverImage = Nothing
        bankmasterbtn.OnPressedColor = Color.Black
        bankmasterbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(bankmasterbtn, resources.GetString("bankmasterbtn.ToolTip"))
        ' 
        ' expensesmasterbtn
        ' 
        resources.ApplyResources(expensesmasterbtn, "expensesmasterbtn")
        expensesmasterbtn.AnimationHoverSpeed = 0.07F
        expensesmasterbtn.AnimationSpeed = 0.03F
        expensesmasterbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        expensesmasterbtn.BorderColor = Color.Black
        expensesmasterbtn.DialogResult = DialogResult.None
        expensesmasterbtn.FocusedColor = Color.Empty
        expensesmasterbtn.ForeColor = Color.White
        expensesmasterbtn.Image = Nothing
        expensesmasterbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        expensesmasterbtn.Name = "expensesmasterbtn"
        expensesmasterbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        expensesmasterbtn.OnHoverBorderColor = Color.Black
        expensesmasterbtn.OnHoverForeColor = Color.White
        expensesmasterbtn.OnHoverImage = Nothing
        expensesmasterbtn.OnPressedColor = Color.Black
        expensesmasterbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(expensesmasterbtn, resources.GetString("expensesmasterbtn.ToolTip"))
        ' 
        ' statemasterbtn
        ' 
        resources.ApplyResources(statemasterbtn, "statemasterbtn")
        statemasterbtn.AnimationHoverSpeed = 0.07F
        statemasterbtn.AnimationSpeed = 0.03F
        statemasterbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        statemasterbtn.BorderColor = Color.Black
        statemasterbtn.DialogResult = DialogResult.None
        statemasterbtn.FocusedColor = Color.Empty
        statemasterbtn.ForeColor = Color.White
        statemasterbtn.Image = Nothing
        statemasterbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        statemasterbtn.Name = "statemasterbtn"
        statemasterbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        statemasterbtn.OnHoverBorderColor = Color.Black
        statemasterbtn.OnHoverForeColor = Color.White
        statemasterbtn.OnHoverImage = Nothing
        statemasterbtn.OnPressedColor = Color.Black
        statemasterbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(statemasterbtn, resources.GetString("statemasterbtn.ToolTip"))
        ' 
        ' citymasterbtn
        ' 
        resources.ApplyResources(citymasterbtn, "citymasterbtn")
        citymasterbtn.AnimationHoverSpeed = 0.07F
        citymasterbtn.AnimationSpeed = 0.03F
        citymasterbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        citymasterbtn.BorderColor = Color.Black
        citymasterbtn.DialogResult = DialogResult.None
        citymasterbtn.FocusedColor = Color.Empty
        citymasterbtn.ForeColor = Color.White
        citymasterbtn.Image = Nothing
        citymasterbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        citymasterbtn.Name = "citymasterbtn"
        citymasterbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        citymasterbtn.OnHoverBorderColor = Color.Black
        citymasterbtn.OnHoverForeColor = Color.White
        citymasterbtn.OnHoverImage = Nothing
        citymasterbtn.OnPressedColor = Color.Black
        citymasterbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(citymasterbtn, resources.GetString("citymasterbtn.ToolTip"))
        ' 
        ' natureofaccountsbtn
        ' 
        resources.ApplyResources(natureofaccountsbtn, "natureofaccountsbtn")
        natureofaccountsbtn.AnimationHoverSpeed = 0.07F
        natureofaccountsbtn.AnimationSpeed = 0.03F
        natureofaccountsbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        natureofaccountsbtn.BorderColor = Color.Black
        natureofaccountsbtn.DialogResult = DialogResult.None
        natureofaccountsbtn.FocusedColor = Color.Empty
        natureofaccountsbtn.ForeColor = Color.White
        natureofaccountsbtn.Image = Nothing
        natureofaccountsbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        natureofaccountsbtn.Name = "natureofaccountsbtn"
        natureofaccountsbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        natureofaccountsbtn.OnHoverBorderColor = Color.Black
        natureofaccountsbtn.OnHoverForeColor = Color.White
        natureofaccountsbtn.OnHoverImage = Nothing
        natureofaccountsbtn.OnPressedColor = Color.Black
        natureofaccountsbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(natureofaccountsbtn, resources.GetString("natureofaccountsbtn.ToolTip"))
        ' 
        ' accountgroupbtn
        ' 
        resources.ApplyResources(accountgroupbtn, "accountgroupbtn")
        accountgroupbtn.AnimationHoverSpeed = 0.07F
        accountgroupbtn.AnimationSpeed = 0.03F
        accountgroupbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        accountgroupbtn.BorderColor = Color.Black
        accountgroupbtn.DialogResult = DialogResult.None
        accountgroupbtn.FocusedColor = Color.Empty
        accountgroupbtn.ForeColor = Color.White
        accountgroupbtn.Image = Nothing
        accountgroupbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        accountgroupbtn.Name = "accountgroupbtn"
        accountgroupbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        accountgroupbtn.OnHoverBorderColor = Color.Black
        accountgroupbtn.OnHoverForeColor = Color.White
        accountgroupbtn.OnHoverImage = Nothing
        accountgroupbtn.OnPressedColor = Color.Black
        accountgroupbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(accountgroupbtn, resources.GetString("accountgroupbtn.ToolTip"))
        ' 
        ' ledgeraccountbtn
        ' 
        resources.ApplyResources(ledgeraccountbtn, "ledgeraccountbtn")
        ledgeraccountbtn.AnimationHoverSpeed = 0.07F
        ledgeraccountbtn.AnimationSpeed = 0.03F
        ledgeraccountbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        ledgeraccountbtn.BorderColor = Color.Black
        ledgeraccountbtn.DialogResult = DialogResult.None
        ledgeraccountbtn.FocusedColor = Color.Empty
        ledgeraccountbtn.ForeColor = Color.White
        ledgeraccountbtn.Image = Nothing
        ledgeraccountbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        ledgeraccountbtn.Name = "ledgeraccountbtn"
        ledgeraccountbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        ledgeraccountbtn.OnHoverBorderColor = Color.Black
        ledgeraccountbtn.OnHoverForeColor = Color.White
        ledgeraccountbtn.OnHoverImage = Nothing
        ledgeraccountbtn.OnPressedColor = Color.Black
        ledgeraccountbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(ledgeraccountbtn, resources.GetString("ledgeraccountbtn.ToolTip"))
        ' 
        ' tax_masterBtm
        ' 
        resources.ApplyResources(tax_masterBtm, "tax_masterBtm")
        tax_masterBtm.AnimationHoverSpeed = 0.07F
        tax_masterBtm.AnimationSpeed = 0.03F
        tax_masterBtm.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        tax_masterBtm.BorderColor = Color.Black
        tax_masterBtm.DialogResult = DialogResult.None
        tax_masterBtm.FocusedColor = Color.Empty
        tax_masterBtm.ForeColor = Color.White
        tax_masterBtm.Image = Nothing
        tax_masterBtm.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        tax_masterBtm.Name = "tax_masterBtm"
        tax_masterBtm.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        tax_masterBtm.OnHoverBorderColor = Color.Black
        tax_masterBtm.OnHoverForeColor = Color.White
        tax_masterBtm.OnHoverImage = Nothing
        tax_masterBtm.OnPressedColor = Color.Black
        tax_masterBtm.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(tax_masterBtm, resources.GetString("tax_masterBtm.ToolTip"))
        ' 
        ' PaymentMasterNtn
        ' 
        resources.ApplyResources(PaymentMasterNtn, "PaymentMasterNtn")
        PaymentMasterNtn.AnimationHoverSpeed = 0.07F
        PaymentMasterNtn.AnimationSpeed = 0.03F
        PaymentMasterNtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        PaymentMasterNtn.BorderColor = Color.Black
        PaymentMasterNtn.DialogResult = DialogResult.None
        PaymentMasterNtn.FocusedColor = Color.Empty
        PaymentMasterNtn.ForeColor = Color.White
        PaymentMasterNtn.Image = Nothing
        PaymentMasterNtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        PaymentMasterNtn.Name = "PaymentMasterNtn"
        PaymentMasterNtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        PaymentMasterNtn.OnHoverBorderColor = Color.Black
        PaymentMasterNtn.OnHoverForeColor = Color.White
        PaymentMasterNtn.OnHoverImage = Nothing
        PaymentMasterNtn.OnPressedColor = Color.Black
        PaymentMasterNtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(PaymentMasterNtn, resources.GetString("PaymentMasterNtn.ToolTip"))
        ' 
        ' PaymentTermsBtn
        ' 
        resources.ApplyResources(PaymentTermsBtn, "PaymentTermsBtn")
        PaymentTermsBtn.AnimationHoverSpeed = 0.07F
        PaymentTermsBtn.AnimationSpeed = 0.03F
        PaymentTermsBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        PaymentTermsBtn.BorderColor = Color.Black
        PaymentTermsBtn.DialogResult = DialogResult.None
        PaymentTermsBtn.FocusedColor = Color.Empty
        PaymentTermsBtn.ForeColor = Color.White
        PaymentTermsBtn.Image = Nothing
        PaymentTermsBtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        PaymentTermsBtn.Name = "PaymentTermsBtn"
        PaymentTermsBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        PaymentTermsBtn.OnHoverBorderColor = Color.Black
        PaymentTermsBtn.OnHoverForeColor = Color.White
        PaymentTermsBtn.OnHoverImage = Nothing
        PaymentTermsBtn.OnPressedColor = Color.Black
        PaymentTermsBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(PaymentTermsBtn, resources.GetString("PaymentTermsBtn.ToolTip"))
        ' 
        ' TabPage6
        ' 
        resources.ApplyResources(TabPage6, "TabPage6")
        TabPage6.Controls.Add(FlowLayoutPanel1)
        TabPage6.Name = "TabPage6"
        ToolTip.SetToolTip(TabPage6, resources.GetString("TabPage6.ToolTip"))
        TabPage6.UseVisualStyleBackColor = True
        ' 
        ' FlowLayoutPanel1
        ' 
        resources.ApplyResources(FlowLayoutPanel1, "FlowLayoutPanel1")
        FlowLayoutPanel1.Controls.Add(productmasterbtn)
        FlowLayoutPanel1.Controls.Add(categorymasterbtn)
        FlowLayoutPanel1.Controls.Add(SubCategyBtn)
        FlowLayoutPanel1.Controls.Add(brandMasterBtn)
        FlowLayoutPanel1.Controls.Add(unitmasterbtn)
        FlowLayoutPanel1.Controls.Add(ProductBulkUpdationBtn)
        FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        ToolTip.SetToolTip(FlowLayoutPanel1, resources.GetString("FlowLayoutPanel1.ToolTip"))
        ' 
        ' productmasterbtn
        ' 
        resources.ApplyResources(productmasterbtn, "productmasterbtn")
        productmasterbtn.AnimationHoverSpeed = 0.07F
        productmasterbtn.AnimationSpeed = 0.03F
        productmasterbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        productmasterbtn.BorderColor = Color.Black
        productmasterbtn.DialogResult = DialogResult.None
        productmasterbtn.FocusedColor = Color.Empty
        productmasterbtn.ForeColor = Color.White
        productmasterbtn.Image = Nothing
        productmasterbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        productmasterbtn.Name = "productmasterbtn"
        productmasterbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        productmasterbtn.OnHoverBorderColor = Color.Black
        productmasterbtn.OnHoverForeColor = Color.White
        productmasterbtn.OnHoverImage = Nothing
        productmasterbtn.OnPressedColor = Color.Black
        productmasterbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(productmasterbtn, resources.GetString("productmasterbtn.ToolTip"))
        ' 
        ' categorymasterbtn
        ' 
        resources.ApplyResources(categorymasterbtn, "categorymasterbtn")
        categorymasterbtn.AnimationHoverSpeed = 0.07F
        categorymasterbtn.AnimationSpeed = 0.03F
        categorymasterbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        categorymasterbtn.BorderColor = Color.Black
        categorymasterbtn.DialogResult = DialogResult.None
        categorymasterbtn.FocusedColor = Color.Empty
        categorymasterbtn.ForeColor = Color.White
        categorymasterbtn.Image = Nothing
        categorymasterbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        categorymasterbtn.Name = "categorymasterbtn"
        categorymasterbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        categorymasterbtn.OnHoverBorderColor = Color.Black
        categorymasterbtn.OnHoverForeColor = Color.White
        categorymasterbtn.OnHoverImage = Nothing
        categorymasterbtn.OnPressedColor = Color.Black
        categorymasterbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(categorymasterbtn, resources.GetString("categorymasterbtn.ToolTip"))
        ' 
        ' SubCategyBtn
        ' 
        resources.ApplyResources(SubCategyBtn, "SubCategyBtn")
        SubCategyBtn.AnimationHoverSpeed = 0.07F
        SubCategyBtn.AnimationSpeed = 0.03F
        SubCategyBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        SubCategyBtn.BorderColor = Color.Black
        SubCategyBtn.DialogResult = DialogResult.None
        SubCategyBtn.FocusedColor = Color.Empty
        SubCategyBtn.ForeColor = Color.White
        SubCategyBtn.Image = Nothing
        SubCategyBtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        SubCategyBtn.Name = "SubCategyBtn"
        SubCategyBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        SubCategyBtn.OnHoverBorderColor = Color.Black
        SubCategyBtn.OnHoverForeColor = Color.White
        SubCategyBtn.OnHoverImage = Nothing
        SubCategyBtn.OnPressedColor = Color.Black
        SubCategyBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(SubCategyBtn, resources.GetString("SubCategyBtn.ToolTip"))
        ' 
        ' brandMasterBtn
        ' 
        resources.ApplyResources(brandMasterBtn, "brandMasterBtn")
        brandMasterBtn.AnimationHoverSpeed = 0.07F
        brandMasterBtn.AnimationSpeed = 0.03F
        brandMasterBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        brandMasterBtn.BorderColor = Color.Black
        brandMasterBtn.DialogResult = DialogResult.None
        brandMasterBtn.FocusedColor = Color.Empty
        brandMasterBtn.ForeColor = Color.White
        brandMasterBtn.Image = Nothing
        brandMasterBtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        brandMasterBtn.Name = "brandMasterBtn"
        brandMasterBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        brandMasterBtn.OnHoverBorderColor = Color.Black
        brandMasterBtn.OnHoverForeColor = Color.White
        brandMasterBtn.OnHoverImage = Nothing
        brandMasterBtn.OnPressedColor = Color.Black
        brandMasterBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(brandMasterBtn, resources.GetString("brandMasterBtn.ToolTip"))
        ' 
        ' unitmasterbtn
        ' 
        resources.ApplyResources(unitmasterbtn, "unitmasterbtn")
        unitmasterbtn.AnimationHoverSpeed = 0.07F
        unitmasterbtn.AnimationSpeed = 0.03F
        unitmasterbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        unitmasterbtn.BorderColor = Color.Black
        unitmasterbtn.DialogResult = DialogResult.None
        unitmasterbtn.FocusedColor = Color.Empty
        unitmasterbtn.ForeColor = Color.White
        unitmasterbtn.Image = Nothing
        unitmasterbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        unitmasterbtn.Name = "unitmasterbtn"
        unitmasterbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        unitmasterbtn.OnHoverBorderColor = Color.Black
        unitmasterbtn.OnHoverForeColor = Color.White
        unitmasterbtn.OnHoverImage = Nothing
        unitmasterbtn.OnPressedColor = Color.Black
        unitmasterbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(unitmasterbtn, resources.GetString("unitmasterbtn.ToolTip"))
        ' 
        ' ProductBulkUpdationBtn
        ' 
        resources.ApplyResources(ProductBulkUpdationBtn, "ProductBulkUpdationBtn")
        ProductBulkUpdationBtn.AnimationHoverSpeed = 0.07F
        ProductBulkUpdationBtn.AnimationSpeed = 0.03F
        ProductBulkUpdationBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        ProductBulkUpdationBtn.BorderColor = Color.Black
        ProductBulkUpdationBtn.DialogResult = DialogResult.None
        ProductBulkUpdationBtn.FocusedColor = Color.Empty
        ProductBulkUpdationBtn.ForeColor = Color.White
        ProductBulkUpdationBtn.Image = Nothing
        ProductBulkUpdationBtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        ProductBulkUpdationBtn.Name = "ProductBulkUpdationBtn"
        ProductBulkUpdationBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        ProductBulkUpdationBtn.OnHoverBorderColor = Color.Black
        ProductBulkUpdationBtn.OnHoverForeColor = Color.White
        ProductBulkUpdationBtn.OnHoverImage = Nothing
        ProductBulkUpdationBtn.OnPressedColor = Color.Black
        ProductBulkUpdationBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(ProductBulkUpdationBtn, resources.GetString("ProductBulkUpdationBtn.ToolTip"))
        ' 
        ' TabPage7
        ' 
        resources.ApplyResources(TabPage7, "TabPage7")
        TabPage7.Controls.Add(UtilitielsFlowLayoutPanel)
        TabPage7.Name = "TabPage7"
        ToolTip.SetToolTip(TabPage7, resources.GetString("TabPage7.ToolTip"))
        TabPage7.UseVisualStyleBackColor = True
        ' 
        ' UtilitielsFlowLayoutPanel
        ' 
        resources.ApplyResources(UtilitielsFlowLayoutPanel, "UtilitielsFlowLayoutPanel")
        UtilitielsFlowLayoutPanel.Controls.Add(barcodeprintbtn)
        UtilitielsFlowLayoutPanel.Controls.Add(skutoupcconverterbtn)
        UtilitielsFlowLayoutPanel.Controls.Add(barcodemergebtn)
        UtilitielsFlowLayoutPanel.Controls.Add(productlocationfinderbtn)
        UtilitielsFlowLayoutPanel.Controls.Add(ClientsMergeBtn)
        UtilitielsFlowLayoutPanel.Name = "UtilitielsFlowLayoutPanel"
        ToolTip.SetToolTip(UtilitielsFlowLayoutPanel, resources.GetString("UtilitielsFlowLayoutPanel.ToolTip"))
        ' 
        ' barcodeprintbtn
        ' 
        resources.ApplyResources(barcodeprintbtn, "barcodeprintbtn")
        barcodeprintbtn.AnimationHoverSpeed = 0.07F
        barcodeprintbtn.AnimationSpeed = 0.03F
        barcodeprintbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        barcodeprintbtn.BorderColor = Color.Black
        barcodeprintbtn.DialogResult = DialogResult.None
        barcodeprintbtn.FocusedColor = Color.Empty
        barcodeprintbtn.ForeColor = Color.White
        barcodeprintbtn.Image = My.Resources.Resources.icons8_barcode_scanner_32
        barcodeprintbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        barcodeprintbtn.Name = "barcodeprintbtn"
        barcodeprintbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        barcodeprintbtn.OnHoverBorderColor = Color.Black
        barcodeprintbtn.OnHoverForeColor = Color.White
        barcodeprintbtn.OnHoverImage = Nothing
        barcodeprintbtn.OnPressedColor = Color.Black
        barcodeprintbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(barcodeprintbtn, resources.GetString("barcodeprintbtn.ToolTip"))
        ' 
        ' skutoupcconverterbtn
        ' 
        resources.ApplyResources(skutoupcconverterbtn, "skutoupcconverterbtn")
        skutoupcconverterbtn.AnimationHoverSpeed = 0.07F
        skutoupcconverterbtn.AnimationSpeed = 0.03F
        skutoupcconverterbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        skutoupcconverterbtn.BorderColor = Color.Black
        skutoupcconverterbtn.DialogResult = DialogResult.None
        skutoupcconverterbtn.FocusedColor = Color.Empty
        skutoupcconverterbtn.ForeColor = Color.White
        skutoupcconverterbtn.Image = Nothing
        skutoupcconverterbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        skutoupcconverterbtn.Name = "skutoupcconverterbtn"
        skutoupcconverterbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        skutoupcconverterbtn.OnHoverBorderColor = Color.Black
        skutoupcconverterbtn.OnHoverForeColor = Color.White
        skutoupcconverterbtn.OnHoverImage = Nothing
        skutoupcconverterbtn.OnPressedColor = Color.Black
        skutoupcconverterbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(skutoupcconverterbtn, resources.GetString("skutoupcconverterbtn.ToolTip"))
        ' 
        ' barcodemergebtn
        ' 
        resources.ApplyResources(barcodemergebtn, "barcodemergebtn")
        barcodemergebtn.AnimationHoverSpeed = 0.07F
        barcodemergebtn.AnimationSpeed = 0.03F
        barcodemergebtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        barcodemergebtn.BorderColor = Color.Black
        barcodemergebtn.DialogResult = DialogResult.None
        barcodemergebtn.FocusedColor = Color.Empty
        barcodemergebtn.ForeColor = Color.White
        barcodemergebtn.Image = Nothing
        barcodemergebtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        barcodemergebtn.Name = "barcodemergebtn"
        barcodemergebtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        barcodemergebtn.OnHoverBorderColor = Color.Black
        barcodemergebtn.OnHoverForeColor = Color.White
        barcodemergebtn.OnHoverImage = Nothing
        barcodemergebtn.OnPressedColor = Color.Black
        barcodemergebtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(barcodemergebtn, resources.GetString("barcodemergebtn.ToolTip"))
        ' 
        ' productlocationfinderbtn
        ' 
        resources.ApplyResources(productlocationfinderbtn, "productlocationfinderbtn")
        productlocationfinderbtn.AnimationHoverSpeed = 0.07F
        productlocationfinderbtn.AnimationSpeed = 0.03F
        productlocationfinderbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        productlocationfinderbtn.BorderColor = Color.Black
        productlocationfinderbtn.DialogResult = DialogResult.None
        productlocationfinderbtn.FocusedColor = Color.Empty
        productlocationfinderbtn.ForeColor = Color.White
        productlocationfinderbtn.Image = Nothing
        productlocationfinderbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        productlocationfinderbtn.Name = "productlocationfinderbtn"
        productlocationfinderbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        productlocationfinderbtn.OnHoverBorderColor = Color.Black
        productlocationfinderbtn.OnHoverForeColor = Color.White
        productlocationfinderbtn.OnHoverImage = Nothing
        productlocationfinderbtn.OnPressedColor = Color.Black
        productlocationfinderbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(productlocationfinderbtn, resources.GetString("productlocationfinderbtn.ToolTip"))
        ' 
        ' ClientsMergeBtn
        ' 
        resources.ApplyResources(ClientsMergeBtn, "ClientsMergeBtn")
        ClientsMergeBtn.AnimationHoverSpeed = 0.07F
        ClientsMergeBtn.AnimationSpeed = 0.03F
        ClientsMergeBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        ClientsMergeBtn.BorderColor = Color.Black
        ClientsMergeBtn.DialogResult = DialogResult.None
        ClientsMergeBtn.FocusedColor = Color.Empty
        ClientsMergeBtn.ForeColor = Color.White
        ClientsMergeBtn.Image = Nothing
        ClientsMergeBtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        ClientsMergeBtn.Name = "ClientsMergeBtn"
        ClientsMergeBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        ClientsMergeBtn.OnHoverBorderColor = Color.Black
        ClientsMergeBtn.OnHoverForeColor = Color.White
        ClientsMergeBtn.OnHoverImage = Nothing
        ClientsMergeBtn.OnPressedColor = Color.Black
        ClientsMergeBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(ClientsMergeBtn, resources.GetString("ClientsMergeBtn.ToolTip"))
        ' 
        ' TabPage8
        ' 
        resources.ApplyResources(TabPage8, "TabPage8")
        TabPage8.Controls.Add(transactionReportFlowpanel)
        TabPage8.Name = "TabPage8"
        ToolTip.SetToolTip(TabPage8, resources.GetString("TabPage8.ToolTip"))
        TabPage8.UseVisualStyleBackColor = True
        ' 
        ' transactionReportFlowpanel
        ' 
        resources.ApplyResources(transactionReportFlowpanel, "transactionReportFlowpanel")
        transactionReportFlowpanel.Controls.Add(salesrptbtn)
        transactionReportFlowpanel.Controls.Add(salesreturnrptbtn)
        transactionReportFlowpanel.Controls.Add(purchaserptbtn)
        transactionReportFlowpanel.Controls.Add(purchasereturnrptbtn)
        transactionReportFlowpanel.Controls.Add(salesorderrptbtn)
        transactionReportFlowpanel.Controls.Add(purchaseorderrptbtn)
        transactionReportFlowpanel.Controls.Add(Quotationrptbtn)
        transactionReportFlowpanel.Controls.Add(contractrptbtn)
        transactionReportFlowpanel.Controls.Add(deliverychallanrptbtn)
        transactionReportFlowpanel.Controls.Add(damagerptbtn)
        transactionReportFlowpanel.Controls.Add(openingstockrptbtn)
        transactionReportFlowpanel.Name = "transactionReportFlowpanel"
        ToolTip.SetToolTip(transactionReportFlowpanel, resources.GetString("transactionReportFlowpanel.ToolTip"))
        ' 
        ' salesrptbtn
        ' 
        resources.ApplyResources(salesrptbtn, "salesrptbtn")
        salesrptbtn.AnimationHoverSpeed = 0.07F
        salesrptbtn.AnimationSpeed = 0.03F
        salesrptbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        salesrptbtn.BorderColor = Color.Black
        salesrptbtn.DialogResult = DialogResult.None
        salesrptbtn.FocusedColor = Color.Empty
        salesrptbtn.ForeColor = Color.White
        salesrptbtn.Image = Nothing
        salesrptbtn.ImageSize = New Size(20, 20)
        salesrptbtn.Name = "salesrptbtn"
        salesrptbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        salesrptbtn.OnHoverBorderColor = Color.Black
        salesrptbtn.OnHoverForeColor = Color.White
        salesrptbtn.OnHoverImage = Nothing
        salesrptbtn.OnPressedColor = Color.Black
        salesrptbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(salesrptbtn, resources.GetString("salesrptbtn.ToolTip"))
        ' 
        ' salesreturnrptbtn
        ' 
        resources.ApplyResources(salesreturnrptbtn, "salesreturnrptbtn")
        salesreturnrptbtn.AnimationHoverSpeed = 0.07F
        salesreturnrptbtn.AnimationSpeed = 0.03F
        salesreturnrptbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        salesreturnrptbtn.BorderColor = Color.Black
        salesreturnrptbtn.DialogResult = DialogResult.None
        salesreturnrptbtn.FocusedColor = Color.Empty
        salesreturnrptbtn.ForeColor = Color.White
        salesreturnrptbtn.Image = Nothing
        salesreturnrptbtn.ImageSize = New Size(20, 20)
        salesreturnrptbtn.Name = "salesreturnrptbtn"
        salesreturnrptbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        salesreturnrptbtn.OnHoverBorderColor = Color.Black
        salesreturnrptbtn.OnHoverForeColor = Color.White
        salesreturnrptbtn.OnHoverImage = Nothing
        salesreturnrptbtn.OnPressedColor = Color.Black
        salesreturnrptbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(salesreturnrptbtn, resources.GetString("salesreturnrptbtn.ToolTip"))
        ' 
        ' purchaserptbtn
        ' 
        resources.ApplyResources(purchaserptbtn, "purchaserptbtn")
        purchaserptbtn.AnimationHoverSpeed = 0.07F
        purchaserptbtn.AnimationSpeed = 0.03F
        purchaserptbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        purchaserptbtn.BorderColor = Color.Black
        purchaserptbtn.DialogResult = DialogResult.None
        purchaserptbtn.FocusedColor = Color.Empty
        purchaserptbtn.ForeColor = Color.White
        purchaserptbtn.Image = Nothing
        purchaserptbtn.ImageSize = New Size(20, 20)
        purchaserptbtn.Name = "purchaserptbtn"
        purchaserptbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        purchaserptbtn.OnHoverBorderColor = Color.Black
        purchaserptbtn.OnHoverForeColor = Color.White
        purchaserptbtn.OnHoverImage = Nothing
        purchaserptbtn.OnPressedColor = Color.Black
        purchaserptbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(purchaserptbtn, resources.GetString("purchaserptbtn.ToolTip"))
        ' 
        ' purchasereturnrptbtn
        ' 
        resources.ApplyResources(purchasereturnrptbtn, "purchasereturnrptbtn")
        purchasereturnrptbtn.AnimationHoverSpeed = 0.07F
        purchasereturnrptbtn.AnimationSpeed = 0.03F
        purchasereturnrptbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        purchasereturnrptbtn.BorderColor = Color.Black
        purchasereturnrptbtn.DialogResult = DialogResult.None
        purchasereturnrptbtn.FocusedColor = Color.Empty
        purchasereturnrptbtn.ForeColor = Color.White
        purchasereturnrptbtn.Image = Nothing
        purchasereturnrptbtn.ImageSize = New Size(20, 20)
        purchasereturnrptbtn.Name = "purchasereturnrptbtn"
        purchasereturnrptbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        purchasereturnrptbtn.OnHoverBorderColor = Color.Black
        purchasereturnrptbtn.OnHoverForeColor = Color.White
        purchasereturnrptbtn.OnHoverImage = Nothing
        purchasereturnrptbtn.OnPressedColor = Color.Black
        purchasereturnrptbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(purchasereturnrptbtn, resources.GetString("purchasereturnrptbtn.ToolTip"))
        ' 
        ' salesorderrptbtn
        ' 
        resources.ApplyResources(salesorderrptbtn, "salesorderrptbtn")
        salesorderrptbtn.AnimationHoverSpeed = 0.07F
        salesorderrptbtn.AnimationSpeed = 0.03F
        salesorderrptbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        salesorderrptbtn.BorderColor = Color.Black
        salesorderrptbtn.DialogResult = DialogResult.None
        salesorderrptbtn.FocusedColor = Color.Empty
        salesorderrptbtn.ForeColor = Color.White
        salesorderrptbtn.Image = Nothing
        salesorderrptbtn.ImageSize = New Size(20, 20)
        salesorderrptbtn.Name = "salesorderrptbtn"
        salesorderrptbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        salesorderrptbtn.OnHoverBorderColor = Color.Black
        salesorderrptbtn.OnHoverForeColor = Color.White
        salesorderrptbtn.OnHoverImage = Nothing
        salesorderrptbtn.OnPressedColor = Color.Black
        salesorderrptbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(salesorderrptbtn, resources.GetString("salesorderrptbtn.ToolTip"))
        ' 
        ' purchaseorderrptbtn
        ' 
        resources.ApplyResources(purchaseorderrptbtn, "purchaseorderrptbtn")
        purchaseorderrptbtn.AnimationHoverSpeed = 0.07F
        purchaseorderrptbtn.AnimationSpeed = 0.03F
        purchaseorderrptbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        purchaseorderrptbtn.BorderColor = Color.Black
        purchaseorderrptbtn.DialogResult = DialogResult.None
        purchaseorderrptbtn.FocusedColor = Color.Empty
        purchaseorderrptbtn.ForeColor = Color.White
        purchaseorderrptbtn.Image = Nothing
        purchaseorderrptbtn.ImageSize = New Size(20, 20)
        purchaseorderrptbtn.Name = "purchaseorderrptbtn"
        purchaseorderrptbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        purchaseorderrptbtn.OnHoverBorderColor = Color.Black
        purchaseorderrptbtn.OnHoverForeColor = Color.White
        purchaseorderrptbtn.OnHoverImage = Nothing
        purchaseorderrptbtn.OnPressedColor = Color.Black
        purchaseorderrptbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(purchaseorderrptbtn, resources.GetString("purchaseorderrptbtn.ToolTip"))
        ' 
        ' Quotationrptbtn
        ' 
        resources.ApplyResources(Quotationrptbtn, "Quotationrptbtn")
        Quotationrptbtn.AnimationHoverSpeed = 0.07F
        Quotationrptbtn.AnimationSpeed = 0.03F
        Quotationrptbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        Quotationrptbtn.BorderColor = Color.Black
        Quotationrptbtn.DialogResult = DialogResult.None
        Quotationrptbtn.FocusedColor = Color.Empty
        Quotationrptbtn.ForeColor = Color.White
        Quotationrptbtn.Image = Nothing
        Quotationrptbtn.ImageSize = New Size(20, 20)
        Quotationrptbtn.Name = "Quotationrptbtn"
        Quotationrptbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        Quotationrptbtn.OnHoverBorderColor = Color.Black
        Quotationrptbtn.OnHoverForeColor = Color.White
        Quotationrptbtn.OnHoverImage = Nothing
        Quotationrptbtn.OnPressedColor = Color.Black
        Quotationrptbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(Quotationrptbtn, resources.GetString("Quotationrptbtn.ToolTip"))
        ' 
        ' contractrptbtn
        ' 
        resources.ApplyResources(contractrptbtn, "contractrptbtn")
        contractrptbtn.AnimationHoverSpeed = 0.07F
        contractrptbtn.AnimationSpeed = 0.03F
        contractrptbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        contractrptbtn.BorderColor = Color.Black
        contractrptbtn.DialogResult = DialogResult.None
        contractrptbtn.FocusedColor = Color.Empty
        contractrptbtn.ForeColor = Color.White
        contractrptbtn.Image = Nothing
        contractrptbtn.ImageSize = New Size(20, 20)
        contractrptbtn.Name = "contractrptbtn"
        contractrptbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        contractrptbtn.OnHoverBorderColor = Color.Black
        contractrptbtn.OnHoverForeColor = Color.White
        contractrptbtn.OnHoverImage = Nothing
        contractrptbtn.OnPressedColor = Color.Black
        contractrptbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(contractrptbtn, resources.GetString("contractrptbtn.ToolTip"))
        ' 
        ' deliverychallanrptbtn
        ' 
        resources.ApplyResources(deliverychallanrptbtn, "deliverychallanrptbtn")
        deliverychallanrptbtn.AnimationHoverSpeed = 0.07F
        deliverychallanrptbtn.AnimationSpeed = 0.03F
        deliverychallanrptbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        deliverychallanrptbtn.BorderColor = Color.Black
        deliverychallanrptbtn.DialogResult = DialogResult.None
        deliverychallanrptbtn.FocusedColor = Color.Empty
        deliverychallanrptbtn.ForeColor = Color.White
        deliverychallanrptbtn.Image = Nothing
        deliverychallanrptbtn.ImageSize = New Size(20, 20)
        deliverychallanrptbtn.Name = "deliverychallanrptbtn"
        deliverychallanrptbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        deliverychallanrptbtn.OnHoverBorderColor = Color.Black
        deliverychallanrptbtn.OnHoverForeColor = Color.White
        deliverychallanrptbtn.OnHoverImage = Nothing
        deliverychallanrptbtn.OnPressedColor = Color.Black
        deliverychallanrptbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(deliverychallanrptbtn, resources.GetString("deliverychallanrptbtn.ToolTip"))
        ' 
        ' damagerptbtn
        ' 
        resources.ApplyResources(damagerptbtn, "damagerptbtn")
        damagerptbtn.AnimationHoverSpeed = 0.07F
        damagerptbtn.AnimationSpeed = 0.03F
        damagerptbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        damagerptbtn.BorderColor = Color.Black
        damagerptbtn.DialogResult = DialogResult.None
        damagerptbtn.FocusedColor = Color.Empty
        damagerptbtn.ForeColor = Color.White
        damagerptbtn.Image = Nothing
        damagerptbtn.ImageSize = New Size(20, 20)
        damagerptbtn.Name = "damagerptbtn"
        damagerptbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        damagerptbtn.OnHoverBorderColor = Color.Black
        damagerptbtn.OnHoverForeColor = Color.White
        damagerptbtn.OnHoverImage = Nothing
        damagerptbtn.OnPressedColor = Color.Black
        damagerptbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(damagerptbtn, resources.GetString("damagerptbtn.ToolTip"))
        ' 
        ' openingstockrptbtn
        ' 
        resources.ApplyResources(openingstockrptbtn, "openingstockrptbtn")
        openingstockrptbtn.AnimationHoverSpeed = 0.07F
        openingstockrptbtn.AnimationSpeed = 0.03F
        openingstockrptbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        openingstockrptbtn.BorderColor = Color.Black
        openingstockrptbtn.DialogResult = DialogResult.None
        openingstockrptbtn.FocusedColor = Color.Empty
        openingstockrptbtn.ForeColor = Color.White
        openingstockrptbtn.Image = Nothing
        openingstockrptbtn.ImageSize = New Size(20, 20)
        openingstockrptbtn.Name = "openingstockrptbtn"
        openingstockrptbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        openingstockrptbtn.OnHoverBorderColor = Color.Black
        openingstockrptbtn.OnHoverForeColor = Color.White
        openingstockrptbtn.OnHoverImage = Nothing
        openingstockrptbtn.OnPressedColor = Color.Black
        openingstockrptbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(openingstockrptbtn, resources.GetString("openingstockrptbtn.ToolTip"))
        ' 
        ' TabPage14
        ' 
        resources.ApplyResources(TabPage14, "TabPage14")
        TabPage14.Controls.Add(MasterFlowLayoutPanel)
        TabPage14.Name = "TabPage14"
        ToolTip.SetToolTip(TabPage14, resources.GetString("TabPage14.ToolTip"))
        TabPage14.UseVisualStyleBackColor = True
        ' 
        ' MasterFlowLayoutPanel
        ' 
        resources.ApplyResources(MasterFlowLayoutPanel, "MasterFlowLayoutPanel")
        MasterFlowLayoutPanel.Controls.Add(masterrptBtn)
        MasterFlowLayoutPanel.Controls.Add(category_rpt_btn)
        MasterFlowLayoutPanel.Controls.Add(customerrpt_btn)
        MasterFlowLayoutPanel.Controls.Add(supplier_detailsBtn)
        MasterFlowLayoutPanel.Name = "MasterFlowLayoutPanel"
        ToolTip.SetToolTip(MasterFlowLayoutPanel, resources.GetString("MasterFlowLayoutPanel.ToolTip"))
        ' 
        ' masterrptBtn
        ' 
        resources.ApplyResources(masterrptBtn, "masterrptBtn")
        masterrptBtn.AnimationHoverSpeed = 0.07F
        masterrptBtn.AnimationSpeed = 0.03F
        masterrptBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        masterrptBtn.BorderColor = Color.Black
        masterrptBtn.DialogResult = DialogResult.None
        masterrptBtn.FocusedColor = Color.Empty
        masterrptBtn.ForeColor = Color.White
        masterrptBtn.Image = Nothing
        masterrptBtn.ImageSize = New Size(20, 20)
        masterrptBtn.Name = "masterrptBtn"
        masterrptBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        masterrptBtn.OnHoverBorderColor = Color.Black
        masterrptBtn.OnHoverForeColor = Color.White
        masterrptBtn.OnHoverImage = Nothing
        masterrptBtn.OnPressedColor = Color.Black
        masterrptBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(masterrptBtn, resources.GetString("masterrptBtn.ToolTip"))
        ' 
        ' category_rpt_btn
        ' 
        resources.ApplyResources(category_rpt_btn, "category_rpt_btn")
        category_rpt_btn.AnimationHoverSpeed = 0.07F
        category_rpt_btn.AnimationSpeed = 0.03F
        category_rpt_btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        category_rpt_btn.BorderColor = Color.Black
        category_rpt_btn.DialogResult = DialogResult.None
        category_rpt_btn.FocusedColor = Color.Empty
        category_rpt_btn.ForeColor = Color.White
        category_rpt_btn.Image = Nothing
        category_rpt_btn.ImageSize = New Size(20, 20)
        category_rpt_btn.Name = "category_rpt_btn"
        category_rpt_btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        category_rpt_btn.OnHoverBorderColor = Color.Black
        category_rpt_btn.OnHoverForeColor = Color.White
        category_rpt_btn.OnHoverImage = Nothing
        category_rpt_btn.OnPressedColor = Color.Black
        category_rpt_btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(category_rpt_btn, resources.GetString("category_rpt_btn.ToolTip"))
        ' 
        ' customerrpt_btn
        ' 
        resources.ApplyResources(customerrpt_btn, "customerrpt_btn")
        customerrpt_btn.AnimationHoverSpeed = 0.07F
        customerrpt_btn.AnimationSpeed = 0.03F
        customerrpt_btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        customerrpt_btn.BorderColor = Color.Black
        customerrpt_btn.DialogResult = DialogResult.None
        customerrpt_btn.FocusedColor = Color.Empty
        customerrpt_btn.ForeColor = Color.White
        customerrpt_btn.Image = Nothing
        customerrpt_btn.ImageSize = New Size(20, 20)
        customerrpt_btn.Name = "customerrpt_btn"
        customerrpt_btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        customerrpt_btn.OnHoverBorderColor = Color.Black
        customerrpt_btn.OnHoverForeColor = Color.White
        customerrpt_btn.OnHoverImage = Nothing
        customerrpt_btn.OnPressedColor = Color.Black
        customerrpt_btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(customerrpt_btn, resources.GetString("customerrpt_btn.ToolTip"))
        ' 
        ' supplier_detailsBtn
        ' 
        resources.ApplyResources(supplier_detailsBtn, "supplier_detailsBtn")
        supplier_detailsBtn.AnimationHoverSpeed = 0.07F
        supplier_detailsBtn.AnimationSpeed = 0.03F
        supplier_detailsBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        supplier_detailsBtn.BorderColor = Color.Black
        supplier_detailsBtn.DialogResult = DialogResult.None
        supplier_detailsBtn.FocusedColor = Color.Empty
        supplier_detailsBtn.ForeColor = Color.White
        supplier_detailsBtn.Image = Nothing
        supplier_detailsBtn.ImageSize = New Size(20, 20)
        supplier_detailsBtn.Name = "supplier_detailsBtn"
        supplier_detailsBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        supplier_detailsBtn.OnHoverBorderColor = Color.Black
        supplier_detailsBtn.OnHoverForeColor = Color.White
        supplier_detailsBtn.OnHoverImage = Nothing
        supplier_detailsBtn.OnPressedColor = Color.Black
        supplier_detailsBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(supplier_detailsBtn, resources.GetString("supplier_detailsBtn.ToolTip"))
        ' 
        ' TabPage9
        ' 
        resources.ApplyResources(TabPage9, "TabPage9")
        TabPage9.Controls.Add(finiancialFlow2panel)
        TabPage9.Name = "TabPage9"
        ToolTip.SetToolTip(TabPage9, resources.GetString("TabPage9.ToolTip"))
        TabPage9.UseVisualStyleBackColor = True
        ' 
        ' finiancialFlow2panel
        ' 
        resources.ApplyResources(finiancialFlow2panel, "finiancialFlow2panel")
        finiancialFlow2panel.Controls.Add(daybookbtn)
        finiancialFlow2panel.Controls.Add(counterregisterBtn)
        finiancialFlow2panel.Controls.Add(proft_rpt_btn)
        finiancialFlow2panel.Controls.Add(TransactionReport_btn)
        finiancialFlow2panel.Controls.Add(payment_report_btn)
        finiancialFlow2panel.Controls.Add(receipt_report_btn)
        finiancialFlow2panel.Controls.Add(expenses_report_btn)
        finiancialFlow2panel.Controls.Add(taxreportbtn)
        finiancialFlow2panel.Controls.Add(customerstatementBtn)
        finiancialFlow2panel.Controls.Add(duereportBtn)
        finiancialFlow2panel.Controls.Add(ledgerReportBtn)
        finiancialFlow2panel.Controls.Add(TrialBalanceRpt_btn)
        finiancialFlow2panel.Controls.Add(TradingBtn)
        finiancialFlow2panel.Controls.Add(IncAndExpBtn)
        finiancialFlow2panel.Controls.Add(CashFlowBtn)
        finiancialFlow2panel.Controls.Add(BalanceSheetBtn)
        finiancialFlow2panel.Name = "finiancialFlow2panel"
        ToolTip.SetToolTip(finiancialFlow2panel, resources.GetString("finiancialFlow2panel.ToolTip"))
        ' 
        ' daybookbtn
        ' 
        resources.ApplyResources(daybookbtn, "daybookbtn")
        daybookbtn.AnimationHoverSpeed = 0.07F
        daybookbtn.AnimationSpeed = 0.03F
        daybookbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        daybookbtn.BorderColor = Color.Black
        daybookbtn.DialogResult = DialogResult.None
        daybookbtn.FocusedColor = Color.Empty
        daybookbtn.ForeColor = Color.White
        daybookbtn.Image = Nothing
        daybookbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        daybookbtn.Name = "daybookbtn"
        daybookbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        daybookbtn.OnHoverBorderColor = Color.Black
        daybookbtn.OnHoverForeColor = Color.White
        daybookbtn.OnHoverImage = Nothing
        daybookbtn.OnPressedColor = Color.Black
        daybookbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(daybookbtn, resources.GetString("daybookbtn.ToolTip"))
        ' 
        ' counterregisterBtn
        ' 
        resources.ApplyResources(counterregisterBtn, "counterregisterBtn")
        counterregisterBtn.AnimationHoverSpeed = 0.07F
        counterregisterBtn.AnimationSpeed = 0.03F
        counterregisterBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        counterregisterBtn.BorderColor = Color.Black
        counterregisterBtn.DialogResult = DialogResult.None
        counterregisterBtn.FocusedColor = Color.Empty
        counterregisterBtn.ForeColor = Color.White
        counterregisterBtn.Image = Nothing
        counterregisterBtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        counterregisterBtn.Name = "counterregisterBtn"
        counterregisterBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        counterregisterBtn.OnHoverBorderColor = Color.Black
        counterregisterBtn.OnHoverForeColor = Color.White
        counterregisterBtn.OnHoverImage = Nothing
        counterregisterBtn.OnPressedColor = Color.Black
        counterregisterBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(counterregisterBtn, resources.GetString("counterregisterBtn.ToolTip"))
        ' 
        ' proft_rpt_btn
        ' 
        resources.ApplyResources(proft_rpt_btn, "proft_rpt_btn")
        proft_rpt_btn.AnimationHoverSpeed = 0.07F
        proft_rpt_btn.AnimationSpeed = 0.03F
        proft_rpt_btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        proft_rpt_btn.BorderColor = Color.Black
        proft_rpt_btn.DialogResult = DialogResult.None
        proft_rpt_btn.FocusedColor = Color.Empty
        proft_rpt_btn.ForeColor = Color.White
        proft_rpt_btn.Image = Nothing
        proft_rpt_btn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        proft_rpt_btn.Name = "proft_rpt_btn"
        proft_rpt_btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        proft_rpt_btn.OnHoverBorderColor = Color.Black
        proft_rpt_btn.OnHoverForeColor = Color.White
        proft_rpt_btn.OnHoverImage = Nothing
        proft_rpt_btn.OnPressedColor = Color.Black
        proft_rpt_btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(proft_rpt_btn, resources.GetString("proft_rpt_btn.ToolTip"))
        ' 
        ' TransactionReport_btn
        ' 
        resources.ApplyResources(TransactionReport_btn, "TransactionReport_btn")
        TransactionReport_btn.AnimationHoverSpeed = 0.07F
        TransactionReport_btn.AnimationSpeed = 0.03F
        TransactionReport_btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        TransactionReport_btn.BorderColor = Color.Black
        TransactionReport_btn.DialogResult = DialogResult.None
        TransactionReport_btn.FocusedColor = Color.Empty
        TransactionReport_btn.ForeColor = Color.White
        TransactionReport_btn.Image = Nothing
        TransactionReport_btn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        TransactionReport_btn.Name = "TransactionReport_btn"
        TransactionReport_btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        TransactionReport_btn.OnHoverBorderColor = Color.Black
        TransactionReport_btn.OnHoverForeColor = Color.White
        TransactionReport_btn.OnHoverImage = Nothing
        TransactionReport_btn.OnPressedColor = Color.Black
        TransactionReport_btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(TransactionReport_btn, resources.GetString("TransactionReport_btn.ToolTip"))
        ' 
        ' payment_report_btn
        ' 
        resources.ApplyResources(payment_report_btn, "payment_report_btn")
        payment_report_btn.AnimationHoverSpeed = 0.07F
        payment_report_btn.AnimationSpeed = 0.03F
        payment_report_btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        payment_report_btn.BorderColor = Color.Black
        payment_report_btn.DialogResult = DialogResult.None
        payment_report_btn.FocusedColor = Color.Empty
        payment_report_btn.ForeColor = Color.White
        payment_report_btn.Image = Nothing
        payment_report_btn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        payment_report_btn.Name = "payment_report_btn"
        payment_report_btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        payment_report_btn.OnHoverBorderColor = Color.Black
        payment_report_btn.OnHoverForeColor = Color.White
        payment_report_btn.OnHoverImage = Nothing
        payment_report_btn.OnPressedColor = Color.Black
        payment_report_btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(payment_report_btn, resources.GetString("payment_report_btn.ToolTip"))
        ' 
        ' receipt_report_btn
        ' 
        resources.ApplyResources(receipt_report_btn, "receipt_report_btn")
        receipt_report_btn.AnimationHoverSpeed = 0.07F
        receipt_report_btn.AnimationSpeed = 0.03F
        receipt_report_btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        receipt_report_btn.BorderColor = Color.Black
        receipt_report_btn.DialogResult = DialogResult.None
        receipt_report_btn.FocusedColor = Color.Empty
        receipt_report_btn.ForeColor = Color.White
        receipt_report_btn.Image = Nothing
        receipt_report_btn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        receipt_report_btn.Name = "receipt_report_btn"
        receipt_report_btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        receipt_report_btn.OnHoverBorderColor = Color.Black
        receipt_report_btn.OnHoverForeColor = Color.White
        receipt_report_btn.OnHoverImage = Nothing
        receipt_report_btn.OnPressedColor = Color.Black
        receipt_report_btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(receipt_report_btn, resources.GetString("receipt_report_btn.ToolTip"))
        ' 
        ' expenses_report_btn
        ' 
        resources.ApplyResources(expenses_report_btn, "expenses_report_btn")
        expenses_report_btn.AnimationHoverSpeed = 0.07F
        expenses_report_btn.AnimationSpeed = 0.03F
        expenses_report_btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        expenses_report_btn.BorderColor = Color.Black
        expenses_report_btn.DialogResult = DialogResult.None
        expenses_report_btn.FocusedColor = Color.Empty
        expenses_report_btn.ForeColor = Color.White
        expenses_report_btn.Image = Nothing
        expenses_report_btn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        expenses_report_btn.Name = "expenses_report_btn"
        expenses_report_btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        expenses_report_btn.OnHoverBorderColor = Color.Black
        expenses_report_btn.OnHoverForeColor = Color.White
        expenses_report_btn.OnHoverImage = Nothing
        expenses_report_btn.OnPressedColor = Color.Black
        expenses_report_btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(expenses_report_btn, resources.GetString("expenses_report_btn.ToolTip"))
        ' 
        ' taxreportbtn
        ' 
        resources.ApplyResources(taxreportbtn, "taxreportbtn")
        taxreportbtn.AnimationHoverSpeed = 0.07F
        taxreportbtn.AnimationSpeed = 0.03F
        taxreportbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        taxreportbtn.BorderColor = Color.Black
        taxreportbtn.DialogResult = DialogResult.None
        taxreportbtn.FocusedColor = Color.Empty
        taxreportbtn.ForeColor = Color.White
        taxreportbtn.Image = Nothing
        taxreportbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        taxreportbtn.Name = "taxreportbtn"
        taxreportbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        taxreportbtn.OnHoverBorderColor = Color.Black
        taxreportbtn.OnHoverForeColor = Color.White
        taxreportbtn.OnHoverImage = Nothing
        taxreportbtn.OnPressedColor = Color.Black
        taxreportbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(taxreportbtn, resources.GetString("taxreportbtn.ToolTip"))
        ' 
        ' customerstatementBtn
        ' 
        resources.ApplyResources(customerstatementBtn, "customerstatementBtn")
        customerstatementBtn.AnimationHoverSpeed = 0.07F
        customerstatementBtn.AnimationSpeed = 0.03F
        customerstatementBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        customerstatementBtn.BorderColor = Color.Black
        customerstatementBtn.DialogResult = DialogResult.None
        customerstatementBtn.FocusedColor = Color.Empty
        customerstatementBtn.ForeColor = Color.White
        customerstatementBtn.Image = Nothing
        customerstatementBtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        customerstatementBtn.Name = "customerstatementBtn"
        customerstatementBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        customerstatementBtn.OnHoverBorderColor = Color.Black
        customerstatementBtn.OnHoverForeColor = Color.White
        customerstatementBtn.OnHoverImage = Nothing
        customerstatementBtn.OnPressedColor = Color.Black
        customerstatementBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(customerstatementBtn, resources.GetString("customerstatementBtn.ToolTip"))
        ' 
        ' duereportBtn
        ' 
        resources.ApplyResources(duereportBtn, "duereportBtn")
        duereportBtn.AnimationHoverSpeed = 0.07F
        duereportBtn.AnimationSpeed = 0.03F
        duereportBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        duereportBtn.BorderColor = Color.Black
        duereportBtn.DialogResult = DialogResult.None
        duereportBtn.FocusedColor = Color.Empty
        duereportBtn.ForeColor = Color.White
        duereportBtn.Image = Nothing
        duereportBtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        duereportBtn.Name = "duereportBtn"
        duereportBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        duereportBtn.OnHoverBorderColor = Color.Black
        duereportBtn.OnHoverForeColor = Color.White
        duereportBtn.OnHoverImage = Nothing
        duereportBtn.OnPressedColor = Color.Black
        duereportBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(duereportBtn, resources.GetString("duereportBtn.ToolTip"))
        ' 
        ' ledgerReportBtn
        ' 
        resources.ApplyResources(ledgerReportBtn, "ledgerReportBtn")
        ledgerReportBtn.AnimationHoverSpeed = 0.07F
        ledgerReportBtn.AnimationSpeed = 0.03F
        ledgerReportBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        ledgerReportBtn.BorderColor = Color.Black
        ledgerReportBtn.DialogResult = DialogResult.None
        ledgerReportBtn.FocusedColor = Color.Empty
        ledgerReportBtn.ForeColor = Color.White
        ledgerReportBtn.Image = Nothing
        ledgerReportBtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        ledgerReportBtn.Name = "ledgerReportBtn"
        ledgerReportBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        ledgerReportBtn.OnHoverBorderColor = Color.Black
        ledgerReportBtn.OnHoverForeColor = Color.White
        ledgerReportBtn.OnHoverImage = Nothing
        ledgerReportBtn.OnPressedColor = Color.Black
        ledgerReportBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(ledgerReportBtn, resources.GetString("ledgerReportBtn.ToolTip"))
        ' 
        ' TrialBalanceRpt_btn
        ' 
        resources.ApplyResources(TrialBalanceRpt_btn, "TrialBalanceRpt_btn")
        TrialBalanceRpt_btn.AnimationHoverSpeed = 0.07F
        TrialBalanceRpt_btn.AnimationSpeed = 0.03F
        TrialBalanceRpt_btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        TrialBalanceRpt_btn.BorderColor = Color.Black
        TrialBalanceRpt_btn.DialogResult = DialogResult.None
        TrialBalanceRpt_btn.FocusedColor = Color.Empty
        TrialBalanceRpt_btn.ForeColor = Color.White
        TrialBalanceRpt_btn.Image = Nothing
        TrialBalanceRpt_btn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        TrialBalanceRpt_btn.Name = "TrialBalanceRpt_btn"
        TrialBalanceRpt_btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        TrialBalanceRpt_btn.OnHoverBorderColor = Color.Black
        TrialBalanceRpt_btn.OnHoverForeColor = Color.White
        TrialBalanceRpt_btn.OnHoverImage = Nothing
        TrialBalanceRpt_btn.OnPressedColor = Color.Black
        TrialBalanceRpt_btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(TrialBalanceRpt_btn, resources.GetString("TrialBalanceRpt_btn.ToolTip"))
        ' 
        ' TradingBtn
        ' 
        resources.ApplyResources(TradingBtn, "TradingBtn")
        TradingBtn.AnimationHoverSpeed = 0.07F
        TradingBtn.AnimationSpeed = 0.03F
        TradingBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        TradingBtn.BorderColor = Color.Black
        TradingBtn.DialogResult = DialogResult.None
        TradingBtn.FocusedColor = Color.Empty
        TradingBtn.ForeColor = Color.White
        TradingBtn.Image = Nothing
        TradingBtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        TradingBtn.Name = "TradingBtn"
        TradingBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        TradingBtn.OnHoverBorderColor = Color.Black
        TradingBtn.OnHoverForeColor = Color.White
        TradingBtn.OnHoverImage = Nothing
        TradingBtn.OnPressedColor = Color.Black
        TradingBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(TradingBtn, resources.GetString("TradingBtn.ToolTip"))
        ' 
        ' IncAndExpBtn
        ' 
        resources.ApplyResources(IncAndExpBtn, "IncAndExpBtn")
        IncAndExpBtn.AnimationHoverSpeed = 0.07F
        IncAndExpBtn.AnimationSpeed = 0.03F
        IncAndExpBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        IncAndExpBtn.BorderColor = Color.Black
        IncAndExpBtn.DialogResult = DialogResult.None
        IncAndExpBtn.FocusedColor = Color.Empty
        IncAndExpBtn.ForeColor = Color.White
        IncAndExpBtn.Image = Nothing
        IncAndExpBtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        IncAndExpBtn.Name = "IncAndExpBtn"
        IncAndExpBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        IncAndExpBtn.OnHoverBorderColor = Color.Black
        IncAndExpBtn.OnHoverForeColor = Color.White
        IncAndExpBtn.OnHoverImage = Nothing
        IncAndExpBtn.OnPressedColor = Color.Black
        IncAndExpBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(IncAndExpBtn, resources.GetString("IncAndExpBtn.ToolTip"))
        ' 
        ' CashFlowBtn
        ' 
        resources.ApplyResources(CashFlowBtn, "CashFlowBtn")
        CashFlowBtn.AnimationHoverSpeed = 0.07F
        CashFlowBtn.AnimationSpeed = 0.03F
        CashFlowBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        CashFlowBtn.BorderColor = Color.Black
        CashFlowBtn.DialogResult = DialogResult.None
        CashFlowBtn.FocusedColor = Color.Empty
        CashFlowBtn.ForeColor = Color.White
        CashFlowBtn.Image = Nothing
        CashFlowBtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        CashFlowBtn.Name = "CashFlowBtn"
        CashFlowBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        CashFlowBtn.OnHoverBorderColor = Color.Black
        CashFlowBtn.OnHoverForeColor = Color.White
        CashFlowBtn.OnHoverImage = Nothing
        CashFlowBtn.OnPressedColor = Color.Black
        CashFlowBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(CashFlowBtn, resources.GetString("CashFlowBtn.ToolTip"))
        ' 
        ' BalanceSheetBtn
        ' 
        resources.ApplyResources(BalanceSheetBtn, "BalanceSheetBtn")
        BalanceSheetBtn.AnimationHoverSpeed = 0.07F
        BalanceSheetBtn.AnimationSpeed = 0.03F
        BalanceSheetBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        BalanceSheetBtn.BorderColor = Color.Black
        BalanceSheetBtn.DialogResult = DialogResult.None
        BalanceSheetBtn.FocusedColor = Color.Empty
        BalanceSheetBtn.ForeColor = Color.White
        BalanceSheetBtn.Image = Nothing
        BalanceSheetBtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        BalanceSheetBtn.Name = "BalanceSheetBtn"
        BalanceSheetBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        BalanceSheetBtn.OnHoverBorderColor = Color.Black
        BalanceSheetBtn.OnHoverForeColor = Color.White
        BalanceSheetBtn.OnHoverImage = Nothing
        BalanceSheetBtn.OnPressedColor = Color.Black
        BalanceSheetBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(BalanceSheetBtn, resources.GetString("BalanceSheetBtn.ToolTip"))
        ' 
        ' TabPage10
        ' 
        resources.ApplyResources(TabPage10, "TabPage10")
        TabPage10.Controls.Add(FlowLayoutPanel6)
        TabPage10.Name = "TabPage10"
        ToolTip.SetToolTip(TabPage10, resources.GetString("TabPage10.ToolTip"))
        TabPage10.UseVisualStyleBackColor = True
        ' 
        ' FlowLayoutPanel6
        ' 
        resources.ApplyResources(FlowLayoutPanel6, "FlowLayoutPanel6")
        FlowLayoutPanel6.Controls.Add(stockbtn)
        FlowLayoutPanel6.Controls.Add(stockRpt_btn)
        FlowLayoutPanel6.Controls.Add(expireMainBtn)
        FlowLayoutPanel6.Name = "FlowLayoutPanel6"
        ToolTip.SetToolTip(FlowLayoutPanel6, resources.GetString("FlowLayoutPanel6.ToolTip"))
        ' 
        ' stockbtn
        ' 
        resources.ApplyResources(stockbtn, "stockbtn")
        stockbtn.AnimationHoverSpeed = 0.07F
        stockbtn.AnimationSpeed = 0.03F
        stockbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        stockbtn.BorderColor = Color.Black
        stockbtn.DialogResult = DialogResult.None
        stockbtn.FocusedColor = Color.Empty
        stockbtn.ForeColor = Color.White
        stockbtn.Image = My.Resources.Resources.icons8_stock_32
        stockbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        stockbtn.Name = "stockbtn"
        stockbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        stockbtn.OnHoverBorderColor = Color.Black
        stockbtn.OnHoverForeColor = Color.White
        stockbtn.OnHoverImage = Nothing
        stockbtn.OnPressedColor = Color.Black
        stockbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(stockbtn, resources.GetString("stockbtn.ToolTip"))
        ' 
        ' stockRpt_btn
        ' 
        resources.ApplyResources(stockRpt_btn, "stockRpt_btn")
        stockRpt_btn.AnimationHoverSpeed = 0.07F
        stockRpt_btn.AnimationSpeed = 0.03F
        stockRpt_btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        stockRpt_btn.BorderColor = Color.Black
        stockRpt_btn.DialogResult = DialogResult.None
        stockRpt_btn.FocusedColor = Color.Empty
        stockRpt_btn.ForeColor = Color.White
        stockRpt_btn.Image = My.Resources.Resources.icons8_stock_32
        stockRpt_btn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        stockRpt_btn.Name = "stockRpt_btn"
        stockRpt_btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        stockRpt_btn.OnHoverBorderColor = Color.Black
        stockRpt_btn.OnHoverForeColor = Color.White
        stockRpt_btn.OnHoverImage = Nothing
        stockRpt_btn.OnPressedColor = Color.Black
        stockRpt_btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(stockRpt_btn, resources.GetString("stockRpt_btn.ToolTip"))
        ' 
        ' expireMainBtn
        ' 
        resources.ApplyResources(expireMainBtn, "expireMainBtn")
        expireMainBtn.AnimationHoverSpeed = 0.07F
        expireMainBtn.AnimationSpeed = 0.03F
        expireMainBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        expireMainBtn.BorderColor = Color.Black
        expireMainBtn.DialogResult = DialogResult.None
        expireMainBtn.FocusedColor = Color.Empty
        expireMainBtn.ForeColor = Color.White
        expireMainBtn.Image = Nothing
        expireMainBtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        expireMainBtn.Name = "expireMainBtn"
        expireMainBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        expireMainBtn.OnHoverBorderColor = Color.Black
        expireMainBtn.OnHoverForeColor = Color.White
        expireMainBtn.OnHoverImage = Nothing
        expireMainBtn.OnPressedColor = Color.Black
        expireMainBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(expireMainBtn, resources.GetString("expireMainBtn.ToolTip"))
        ' 
        ' TabPage11
        ' 
        resources.ApplyResources(TabPage11, "TabPage11")
        TabPage11.Controls.Add(FlowLayoutPanel7)
        TabPage11.Name = "TabPage11"
        ToolTip.SetToolTip(TabPage11, resources.GetString("TabPage11.ToolTip"))
        TabPage11.UseVisualStyleBackColor = True
        ' 
        ' FlowLayoutPanel7
        ' 
        resources.ApplyResources(FlowLayoutPanel7, "FlowLayoutPanel7")
        FlowLayoutPanel7.Controls.Add(usermangementbtn)
        FlowLayoutPanel7.Controls.Add(usersecuritybtn)
        FlowLayoutPanel7.Controls.Add(dutyschedulebtn)
        FlowLayoutPanel7.Name = "FlowLayoutPanel7"
        ToolTip.SetToolTip(FlowLayoutPanel7, resources.GetString("FlowLayoutPanel7.ToolTip"))
        ' 
        ' usermangementbtn
        ' 
        resources.ApplyResources(usermangementbtn, "usermangementbtn")
        usermangementbtn.AnimationHoverSpeed = 0.07F
        usermangementbtn.AnimationSpeed = 0.03F
        usermangementbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        usermangementbtn.BorderColor = Color.Black
        usermangementbtn.DialogResult = DialogResult.None
        usermangementbtn.FocusedColor = Color.Empty
        usermangementbtn.ForeColor = Color.White
        usermangementbtn.Image = Nothing
        usermangementbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        usermangementbtn.Name = "usermangementbtn"
        usermangementbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        usermangementbtn.OnHoverBorderColor = Color.Black
        usermangementbtn.OnHoverForeColor = Color.White
        usermangementbtn.OnHoverImage = Nothing
        usermangementbtn.OnPressedColor = Color.Black
        usermangementbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(usermangementbtn, resources.GetString("usermangementbtn.ToolTip"))
        ' 
        ' usersecuritybtn
        ' 
        resources.ApplyResources(usersecuritybtn, "usersecuritybtn")
        usersecuritybtn.AnimationHoverSpeed = 0.07F
        usersecuritybtn.AnimationSpeed = 0.03F
        usersecuritybtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        usersecuritybtn.BorderColor = Color.Black
        usersecuritybtn.DialogResult = DialogResult.None
        usersecuritybtn.FocusedColor = Color.Empty
        usersecuritybtn.ForeColor = Color.White
        usersecuritybtn.Image = Nothing
        usersecuritybtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        usersecuritybtn.Name = "usersecuritybtn"
        usersecuritybtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        usersecuritybtn.OnHoverBorderColor = Color.Black
        usersecuritybtn.OnHoverForeColor = Color.White
        usersecuritybtn.OnHoverImage = Nothing
        usersecuritybtn.OnPressedColor = Color.Black
        usersecuritybtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(usersecuritybtn, resources.GetString("usersecuritybtn.ToolTip"))
        ' 
        ' dutyschedulebtn
        ' 
        resources.ApplyResources(dutyschedulebtn, "dutyschedulebtn")
        dutyschedulebtn.AnimationHoverSpeed = 0.07F
        dutyschedulebtn.AnimationSpeed = 0.03F
        dutyschedulebtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        dutyschedulebtn.BorderColor = Color.Black
        dutyschedulebtn.DialogResult = DialogResult.None
        dutyschedulebtn.FocusedColor = Color.Empty
        dutyschedulebtn.ForeColor = Color.White
        dutyschedulebtn.Image = Nothing
        dutyschedulebtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        dutyschedulebtn.Name = "dutyschedulebtn"
        dutyschedulebtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        dutyschedulebtn.OnHoverBorderColor = Color.Black
        dutyschedulebtn.OnHoverForeColor = Color.White
        dutyschedulebtn.OnHoverImage = Nothing
        dutyschedulebtn.OnPressedColor = Color.Black
        dutyschedulebtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(dutyschedulebtn, resources.GetString("dutyschedulebtn.ToolTip"))
        ' 
        ' TabPage13
        ' 
        resources.ApplyResources(TabPage13, "TabPage13")
        TabPage13.Controls.Add(FlowLayoutPanel13)
        TabPage13.Name = "TabPage13"
        ToolTip.SetToolTip(TabPage13, resources.GetString("TabPage13.ToolTip"))
        TabPage13.UseVisualStyleBackColor = True
        ' 
        ' FlowLayoutPanel13
        ' 
        resources.ApplyResources(FlowLayoutPanel13, "FlowLayoutPanel13")
        FlowLayoutPanel13.Controls.Add(zatcainvoicesubmissionbtn)
        FlowLayoutPanel13.Controls.Add(submittion_rpt_btn)
        FlowLayoutPanel13.Name = "FlowLayoutPanel13"
        ToolTip.SetToolTip(FlowLayoutPanel13, resources.GetString("FlowLayoutPanel13.ToolTip"))
        ' 
        ' zatcainvoicesubmissionbtn
        ' 
        resources.ApplyResources(zatcainvoicesubmissionbtn, "zatcainvoicesubmissionbtn")
        zatcainvoicesubmissionbtn.AnimationHoverSpeed = 0.07F
        zatcainvoicesubmissionbtn.AnimationSpeed = 0.03F
        zatcainvoicesubmissionbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        zatcainvoicesubmissionbtn.BorderColor = Color.Black
        zatcainvoicesubmissionbtn.DialogResult = DialogResult.None
        zatcainvoicesubmissionbtn.FocusedColor = Color.Empty
        zatcainvoicesubmissionbtn.ForeColor = Color.White
        zatcainvoicesubmissionbtn.Image = Nothing
        zatcainvoicesubmissionbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        zatcainvoicesubmissionbtn.Name = "zatcainvoicesubmissionbtn"
        zatcainvoicesubmissionbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        zatcainvoicesubmissionbtn.OnHoverBorderColor = Color.Black
        zatcainvoicesubmissionbtn.OnHoverForeColor = Color.White
        zatcainvoicesubmissionbtn.OnHoverImage = Nothing
        zatcainvoicesubmissionbtn.OnPressedColor = Color.Black
        zatcainvoicesubmissionbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(zatcainvoicesubmissionbtn, resources.GetString("zatcainvoicesubmissionbtn.ToolTip"))
        ' 
        ' submittion_rpt_btn
        ' 
        resources.ApplyResources(submittion_rpt_btn, "submittion_rpt_btn")
        submittion_rpt_btn.AnimationHoverSpeed = 0.07F
        submittion_rpt_btn.AnimationSpeed = 0.03F
        submittion_rpt_btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        submittion_rpt_btn.BorderColor = Color.Black
        submittion_rpt_btn.DialogResult = DialogResult.None
        submittion_rpt_btn.FocusedColor = Color.Empty
        submittion_rpt_btn.ForeColor = Color.White
        submittion_rpt_btn.Image = Nothing
        submittion_rpt_btn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        submittion_rpt_btn.Name = "submittion_rpt_btn"
        submittion_rpt_btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        submittion_rpt_btn.OnHoverBorderColor = Color.Black
        submittion_rpt_btn.OnHoverForeColor = Color.White
        submittion_rpt_btn.OnHoverImage = Nothing
        submittion_rpt_btn.OnPressedColor = Color.Black
        submittion_rpt_btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(submittion_rpt_btn, resources.GetString("submittion_rpt_btn.ToolTip"))
        ' 
        ' TabPage12
        ' 
        resources.ApplyResources(TabPage12, "TabPage12")
        TabPage12.Controls.Add(SettingsFlowLayoutPanel)
        TabPage12.Name = "TabPage12"
        ToolTip.SetToolTip(TabPage12, resources.GetString("TabPage12.ToolTip"))
        TabPage12.UseVisualStyleBackColor = True
        ' 
        ' SettingsFlowLayoutPanel
        ' 
        resources.ApplyResources(SettingsFlowLayoutPanel, "SettingsFlowLayoutPanel")
        SettingsFlowLayoutPanel.Controls.Add(CompanyProfileBtn)
        SettingsFlowLayoutPanel.Controls.Add(zatcasettingsbtn)
        SettingsFlowLayoutPanel.Controls.Add(vouchersettingsbtn)
        SettingsFlowLayoutPanel.Controls.Add(TermsAndConditionsBtn)
        SettingsFlowLayoutPanel.Controls.Add(invoiceFormatBtn)
        SettingsFlowLayoutPanel.Controls.Add(settingsbtn)
        SettingsFlowLayoutPanel.Controls.Add(updateBtn)
        SettingsFlowLayoutPanel.Name = "SettingsFlowLayoutPanel"
        ToolTip.SetToolTip(SettingsFlowLayoutPanel, resources.GetString("SettingsFlowLayoutPanel.ToolTip"))
        ' 
        ' CompanyProfileBtn
        ' 
        resources.ApplyResources(CompanyProfileBtn, "CompanyProfileBtn")
        CompanyProfileBtn.AnimationHoverSpeed = 0.07F
        CompanyProfileBtn.AnimationSpeed = 0.03F
        CompanyProfileBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        CompanyProfileBtn.BorderColor = Color.Black
        CompanyProfileBtn.DialogResult = DialogResult.None
        CompanyProfileBtn.FocusedColor = Color.Empty
        CompanyProfileBtn.ForeColor = Color.White
        CompanyProfileBtn.Image = Nothing
        CompanyProfileBtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        CompanyProfileBtn.Name = "CompanyProfileBtn"
        CompanyProfileBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        CompanyProfileBtn.OnHoverBorderColor = Color.Black
        CompanyProfileBtn.OnHoverForeColor = Color.White
        CompanyProfileBtn.OnHoverImage = Nothing
        CompanyProfileBtn.OnPressedColor = Color.Black
        CompanyProfileBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(CompanyProfileBtn, resources.GetString("CompanyProfileBtn.ToolTip"))
        ' 
        ' zatcasettingsbtn
        ' 
        resources.ApplyResources(zatcasettingsbtn, "zatcasettingsbtn")
        zatcasettingsbtn.AnimationHoverSpeed = 0.07F
        zatcasettingsbtn.AnimationSpeed = 0.03F
        zatcasettingsbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        zatcasettingsbtn.BorderColor = Color.Black
        zatcasettingsbtn.DialogResult = DialogResult.None
        zatcasettingsbtn.FocusedColor = Color.Empty
        zatcasettingsbtn.ForeColor = Color.White
        zatcasettingsbtn.Image = Nothing
        zatcasettingsbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        zatcasettingsbtn.Name = "zatcasettingsbtn"
        zatcasettingsbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        zatcasettingsbtn.OnHoverBorderColor = Color.Black
        zatcasettingsbtn.OnHoverForeColor = Color.White
        zatcasettingsbtn.OnHoverImage = Nothing
        zatcasettingsbtn.OnPressedColor = Color.Black
        zatcasettingsbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(zatcasettingsbtn, resources.GetString("zatcasettingsbtn.ToolTip"))
        ' 
        ' vouchersettingsbtn
        ' 
        resources.ApplyResources(vouchersettingsbtn, "vouchersettingsbtn")
        vouchersettingsbtn.AnimationHoverSpeed = 0.07F
        vouchersettingsbtn.AnimationSpeed = 0.03F
        vouchersettingsbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        vouchersettingsbtn.BorderColor = Color.Black
        vouchersettingsbtn.DialogResult = DialogResult.None
        vouchersettingsbtn.FocusedColor = Color.Empty
        vouchersettingsbtn.ForeColor = Color.White
        vouchersettingsbtn.Image = Nothing
        vouchersettingsbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        vouchersettingsbtn.Name = "vouchersettingsbtn"
        vouchersettingsbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        vouchersettingsbtn.OnHoverBorderColor = Color.Black
        vouchersettingsbtn.OnHoverForeColor = Color.White
        vouchersettingsbtn.OnHoverImage = Nothing
        vouchersettingsbtn.OnPressedColor = Color.Black
        vouchersettingsbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(vouchersettingsbtn, resources.GetString("vouchersettingsbtn.ToolTip"))
        ' 
        ' TermsAndConditionsBtn
        ' 
        resources.ApplyResources(TermsAndConditionsBtn, "TermsAndConditionsBtn")
        TermsAndConditionsBtn.AnimationHoverSpeed = 0.07F
        TermsAndConditionsBtn.AnimationSpeed = 0.03F
        TermsAndConditionsBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        TermsAndConditionsBtn.BorderColor = Color.Black
        TermsAndConditionsBtn.DialogResult = DialogResult.None
        TermsAndConditionsBtn.FocusedColor = Color.Empty
        TermsAndConditionsBtn.ForeColor = Color.White
        TermsAndConditionsBtn.Image = Nothing
        TermsAndConditionsBtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        TermsAndConditionsBtn.Name = "TermsAndConditionsBtn"
        TermsAndConditionsBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        TermsAndConditionsBtn.OnHoverBorderColor = Color.Black
        TermsAndConditionsBtn.OnHoverForeColor = Color.White
        TermsAndConditionsBtn.OnHoverImage = Nothing
        TermsAndConditionsBtn.OnPressedColor = Color.Black
        TermsAndConditionsBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(TermsAndConditionsBtn, resources.GetString("TermsAndConditionsBtn.ToolTip"))
        ' 
        ' invoiceFormatBtn
        ' 
        resources.ApplyResources(invoiceFormatBtn, "invoiceFormatBtn")
        invoiceFormatBtn.AnimationHoverSpeed = 0.07F
        invoiceFormatBtn.AnimationSpeed = 0.03F
        invoiceFormatBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        invoiceFormatBtn.BorderColor = Color.Black
        invoiceFormatBtn.DialogResult = DialogResult.None
        invoiceFormatBtn.FocusedColor = Color.Empty
        invoiceFormatBtn.ForeColor = Color.White
        invoiceFormatBtn.Image = Nothing
        invoiceFormatBtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        invoiceFormatBtn.Name = "invoiceFormatBtn"
        invoiceFormatBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        invoiceFormatBtn.OnHoverBorderColor = Color.Black
        invoiceFormatBtn.OnHoverForeColor = Color.White
        invoiceFormatBtn.OnHoverImage = Nothing
        invoiceFormatBtn.OnPressedColor = Color.Black
        invoiceFormatBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(invoiceFormatBtn, resources.GetString("invoiceFormatBtn.ToolTip"))
        ' 
        ' settingsbtn
        ' 
        resources.ApplyResources(settingsbtn, "settingsbtn")
        settingsbtn.AnimationHoverSpeed = 0.07F
        settingsbtn.AnimationSpeed = 0.03F
        settingsbtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        settingsbtn.BorderColor = Color.Black
        settingsbtn.DialogResult = DialogResult.None
        settingsbtn.FocusedColor = Color.Empty
        settingsbtn.ForeColor = Color.White
        settingsbtn.Image = Nothing
        settingsbtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        settingsbtn.Name = "settingsbtn"
        settingsbtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        settingsbtn.OnHoverBorderColor = Color.Black
        settingsbtn.OnHoverForeColor = Color.White
        settingsbtn.OnHoverImage = Nothing
        settingsbtn.OnPressedColor = Color.Black
        settingsbtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(settingsbtn, resources.GetString("settingsbtn.ToolTip"))
        ' 
        ' updateBtn
        ' 
        resources.ApplyResources(updateBtn, "updateBtn")
        updateBtn.AnimationHoverSpeed = 0.07F
        updateBtn.AnimationSpeed = 0.03F
        updateBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        updateBtn.BorderColor = Color.Black
        updateBtn.DialogResult = DialogResult.None
        updateBtn.FocusedColor = Color.Empty
        updateBtn.ForeColor = Color.White
        updateBtn.Image = Nothing
        updateBtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        updateBtn.Name = "updateBtn"
        updateBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        updateBtn.OnHoverBorderColor = Color.Black
        updateBtn.OnHoverForeColor = Color.White
        updateBtn.OnHoverImage = Nothing
        updateBtn.OnPressedColor = Color.Black
        updateBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(updateBtn, resources.GetString("updateBtn.ToolTip"))
        ' 
        ' TabPage15
        ' 
        resources.ApplyResources(TabPage15, "TabPage15")
        TabPage15.Controls.Add(FlowLayoutPanel15)
        TabPage15.Name = "TabPage15"
        ToolTip.SetToolTip(TabPage15, resources.GetString("TabPage15.ToolTip"))
        TabPage15.UseVisualStyleBackColor = True
        ' 
        ' FlowLayoutPanel15
        ' 
        resources.ApplyResources(FlowLayoutPanel15, "FlowLayoutPanel15")
        FlowLayoutPanel15.Controls.Add(vehicleBtn)
        FlowLayoutPanel15.Name = "FlowLayoutPanel15"
        ToolTip.SetToolTip(FlowLayoutPanel15, resources.GetString("FlowLayoutPanel15.ToolTip"))
        ' 
        ' vehicleBtn
        ' 
        resources.ApplyResources(vehicleBtn, "vehicleBtn")
        vehicleBtn.AnimationHoverSpeed = 0.07F
        vehicleBtn.AnimationSpeed = 0.03F
        vehicleBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        vehicleBtn.BorderColor = Color.Black
        vehicleBtn.DialogResult = DialogResult.None
        vehicleBtn.FocusedColor = Color.Empty
        vehicleBtn.ForeColor = Color.White
        vehicleBtn.Image = My.Resources.Resources.Cemagraphics_Classic_Cars_Vw_beetle_512
        vehicleBtn.ImageSize = New Size(30, 30)
        vehicleBtn.Name = "vehicleBtn"
        vehicleBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        vehicleBtn.OnHoverBorderColor = Color.Black
        vehicleBtn.OnHoverForeColor = Color.White
        vehicleBtn.OnHoverImage = Nothing
        vehicleBtn.OnPressedColor = Color.Black
        vehicleBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(vehicleBtn, resources.GetString("vehicleBtn.ToolTip"))
        ' 
        ' TabPage16
        ' 
        resources.ApplyResources(TabPage16, "TabPage16")
        TabPage16.Controls.Add(FlowLayoutPanel16)
        TabPage16.Name = "TabPage16"
        ToolTip.SetToolTip(TabPage16, resources.GetString("TabPage16.ToolTip"))
        TabPage16.UseVisualStyleBackColor = True
        ' 
        ' FlowLayoutPanel16
        ' 
        resources.ApplyResources(FlowLayoutPanel16, "FlowLayoutPanel16")
        FlowLayoutPanel16.Controls.Add(seviceBtn)
        FlowLayoutPanel16.Controls.Add(ComplaintMasterBtn)
        FlowLayoutPanel16.Name = "FlowLayoutPanel16"
        ToolTip.SetToolTip(FlowLayoutPanel16, resources.GetString("FlowLayoutPanel16.ToolTip"))
        ' 
        ' seviceBtn
        ' 
        resources.ApplyResources(seviceBtn, "seviceBtn")
        seviceBtn.AnimationHoverSpeed = 0.07F
        seviceBtn.AnimationSpeed = 0.03F
        seviceBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        seviceBtn.BorderColor = Color.Black
        seviceBtn.DialogResult = DialogResult.None
        seviceBtn.FocusedColor = Color.Empty
        seviceBtn.ForeColor = Color.White
        seviceBtn.Image = My.Resources.Resources.icons8_service_64
        seviceBtn.ImageSize = New Size(30, 30)
        seviceBtn.Name = "seviceBtn"
        seviceBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        seviceBtn.OnHoverBorderColor = Color.Black
        seviceBtn.OnHoverForeColor = Color.White
        seviceBtn.OnHoverImage = Nothing
        seviceBtn.OnPressedColor = Color.Black
        seviceBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(seviceBtn, resources.GetString("seviceBtn.ToolTip"))
        ' 
        ' ComplaintMasterBtn
        ' 
        resources.ApplyResources(ComplaintMasterBtn, "ComplaintMasterBtn")
        ComplaintMasterBtn.AnimationHoverSpeed = 0.07F
        ComplaintMasterBtn.AnimationSpeed = 0.03F
        ComplaintMasterBtn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        ComplaintMasterBtn.BorderColor = Color.Black
        ComplaintMasterBtn.DialogResult = DialogResult.None
        ComplaintMasterBtn.FocusedColor = Color.Empty
        ComplaintMasterBtn.ForeColor = Color.White
        ComplaintMasterBtn.Image = Nothing
        ComplaintMasterBtn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        ComplaintMasterBtn.Name = "ComplaintMasterBtn"
        ComplaintMasterBtn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        ComplaintMasterBtn.OnHoverBorderColor = Color.Black
        ComplaintMasterBtn.OnHoverForeColor = Color.White
        ComplaintMasterBtn.OnHoverImage = Nothing
        ComplaintMasterBtn.OnPressedColor = Color.Black
        ComplaintMasterBtn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(ComplaintMasterBtn, resources.GetString("ComplaintMasterBtn.ToolTip"))
        ' 
        ' TabPage17
        ' 
        resources.ApplyResources(TabPage17, "TabPage17")
        TabPage17.Controls.Add(FlowLayoutPanel5)
        TabPage17.Name = "TabPage17"
        ToolTip.SetToolTip(TabPage17, resources.GetString("TabPage17.ToolTip"))
        TabPage17.UseVisualStyleBackColor = True
        ' 
        ' FlowLayoutPanel5
        ' 
        resources.ApplyResources(FlowLayoutPanel5, "FlowLayoutPanel5")
        FlowLayoutPanel5.Controls.Add(PayrollProcessing_btn)
        FlowLayoutPanel5.Controls.Add(Employee_Salary_btn)
        FlowLayoutPanel5.Controls.Add(LoansandAdvances_btn)
        FlowLayoutPanel5.Controls.Add(Employees_btn)
        FlowLayoutPanel5.Controls.Add(Attendance_btn)
        FlowLayoutPanel5.Controls.Add(LeaveApplications_btn)
        FlowLayoutPanel5.Controls.Add(LeaveType_btn)
        FlowLayoutPanel5.Controls.Add(Department_btn)
        FlowLayoutPanel5.Controls.Add(Designation_btn)
        FlowLayoutPanel5.Controls.Add(WorkingLocation_btn)
        FlowLayoutPanel5.Controls.Add(DocumentsRecords_btn)
        FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        ToolTip.SetToolTip(FlowLayoutPanel5, resources.GetString("FlowLayoutPanel5.ToolTip"))
        ' 
        ' PayrollProcessing_btn
        ' 
        resources.ApplyResources(PayrollProcessing_btn, "PayrollProcessing_btn")
        PayrollProcessing_btn.AnimationHoverSpeed = 0.07F
        PayrollProcessing_btn.AnimationSpeed = 0.03F
        PayrollProcessing_btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        PayrollProcessing_btn.BorderColor = Color.Black
        PayrollProcessing_btn.DialogResult = DialogResult.None
        PayrollProcessing_btn.FocusedColor = Color.Empty
        PayrollProcessing_btn.ForeColor = Color.White
        PayrollProcessing_btn.Image = Nothing
        PayrollProcessing_btn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        PayrollProcessing_btn.Name = "PayrollProcessing_btn"
        PayrollProcessing_btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        PayrollProcessing_btn.OnHoverBorderColor = Color.Black
        PayrollProcessing_btn.OnHoverForeColor = Color.White
        PayrollProcessing_btn.OnHoverImage = Nothing
        PayrollProcessing_btn.OnPressedColor = Color.Black
        PayrollProcessing_btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(PayrollProcessing_btn, resources.GetString("PayrollProcessing_btn.ToolTip"))
        ' 
        ' Employee_Salary_btn
        ' 
        resources.ApplyResources(Employee_Salary_btn, "Employee_Salary_btn")
        Employee_Salary_btn.AnimationHoverSpeed = 0.07F
        Employee_Salary_btn.AnimationSpeed = 0.03F
        Employee_Salary_btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        Employee_Salary_btn.BorderColor = Color.Black
        Employee_Salary_btn.DialogResult = DialogResult.None
        Employee_Salary_btn.FocusedColor = Color.Empty
        Employee_Salary_btn.ForeColor = Color.White
        Employee_Salary_btn.Image = Nothing
        Employee_Salary_btn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        Employee_Salary_btn.Name = "Employee_Salary_btn"
        Employee_Salary_btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        Employee_Salary_btn.OnHoverBorderColor = Color.Black
        Employee_Salary_btn.OnHoverForeColor = Color.White
        Employee_Salary_btn.OnHoverImage = Nothing
        Employee_Salary_btn.OnPressedColor = Color.Black
        Employee_Salary_btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(Employee_Salary_btn, resources.GetString("Employee_Salary_btn.ToolTip"))
        ' 
        ' LoansandAdvances_btn
        ' 
        resources.ApplyResources(LoansandAdvances_btn, "LoansandAdvances_btn")
        LoansandAdvances_btn.AnimationHoverSpeed = 0.07F
        LoansandAdvances_btn.AnimationSpeed = 0.03F
        LoansandAdvances_btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        LoansandAdvances_btn.BorderColor = Color.Black
        LoansandAdvances_btn.DialogResult = DialogResult.None
        LoansandAdvances_btn.FocusedColor = Color.Empty
        LoansandAdvances_btn.ForeColor = Color.White
        LoansandAdvances_btn.Image = Nothing
        LoansandAdvances_btn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        LoansandAdvances_btn.Name = "LoansandAdvances_btn"
        LoansandAdvances_btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        LoansandAdvances_btn.OnHoverBorderColor = Color.Black
        LoansandAdvances_btn.OnHoverForeColor = Color.White
        LoansandAdvances_btn.OnHoverImage = Nothing
        LoansandAdvances_btn.OnPressedColor = Color.Black
        LoansandAdvances_btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(LoansandAdvances_btn, resources.GetString("LoansandAdvances_btn.ToolTip"))
        ' 
        ' Employees_btn
        ' 
        resources.ApplyResources(Employees_btn, "Employees_btn")
        Employees_btn.AnimationHoverSpeed = 0.07F
        Employees_btn.AnimationSpeed = 0.03F
        Employees_btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        Employees_btn.BorderColor = Color.Black
        Employees_btn.DialogResult = DialogResult.None
        Employees_btn.FocusedColor = Color.Empty
        Employees_btn.ForeColor = Color.White
        Employees_btn.Image = Nothing
        Employees_btn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        Employees_btn.Name = "Employees_btn"
        Employees_btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        Employees_btn.OnHoverBorderColor = Color.Black
        Employees_btn.OnHoverForeColor = Color.White
        Employees_btn.OnHoverImage = Nothing
        Employees_btn.OnPressedColor = Color.Black
        Employees_btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(Employees_btn, resources.GetString("Employees_btn.ToolTip"))
        ' 
        ' Attendance_btn
        ' 
        resources.ApplyResources(Attendance_btn, "Attendance_btn")
        Attendance_btn.AnimationHoverSpeed = 0.07F
        Attendance_btn.AnimationSpeed = 0.03F
        Attendance_btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        Attendance_btn.BorderColor = Color.Black
        Attendance_btn.DialogResult = DialogResult.None
        Attendance_btn.FocusedColor = Color.Empty
        Attendance_btn.ForeColor = Color.White
        Attendance_btn.Image = Nothing
        Attendance_btn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        Attendance_btn.Name = "Attendance_btn"
        Attendance_btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        Attendance_btn.OnHoverBorderColor = Color.Black
        Attendance_btn.OnHoverForeColor = Color.White
        Attendance_btn.OnHoverImage = Nothing
        Attendance_btn.OnPressedColor = Color.Black
        Attendance_btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(Attendance_btn, resources.GetString("Attendance_btn.ToolTip"))
        ' 
        ' LeaveApplications_btn
        ' 
        resources.ApplyResources(LeaveApplications_btn, "LeaveApplications_btn")
        LeaveApplications_btn.AnimationHoverSpeed = 0.07F
        LeaveApplications_btn.AnimationSpeed = 0.03F
        LeaveApplications_btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        LeaveApplications_btn.BorderColor = Color.Black
        LeaveApplications_btn.DialogResult = DialogResult.None
        LeaveApplications_btn.FocusedColor = Color.Empty
        LeaveApplications_btn.ForeColor = Color.White
        LeaveApplications_btn.Image = Nothing
        LeaveApplications_btn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        LeaveApplications_btn.Name = "LeaveApplications_btn"
        LeaveApplications_btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        LeaveApplications_btn.OnHoverBorderColor = Color.Black
        LeaveApplications_btn.OnHoverForeColor = Color.White
        LeaveApplications_btn.OnHoverImage = Nothing
        LeaveApplications_btn.OnPressedColor = Color.Black
        LeaveApplications_btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(LeaveApplications_btn, resources.GetString("LeaveApplications_btn.ToolTip"))
        ' 
        ' LeaveType_btn
        ' 
        resources.ApplyResources(LeaveType_btn, "LeaveType_btn")
        LeaveType_btn.AnimationHoverSpeed = 0.07F
        LeaveType_btn.AnimationSpeed = 0.03F
        LeaveType_btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        LeaveType_btn.BorderColor = Color.Black
        LeaveType_btn.DialogResult = DialogResult.None
        LeaveType_btn.FocusedColor = Color.Empty
        LeaveType_btn.ForeColor = Color.White
        LeaveType_btn.Image = Nothing
        LeaveType_btn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        LeaveType_btn.Name = "LeaveType_btn"
        LeaveType_btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        LeaveType_btn.OnHoverBorderColor = Color.Black
        LeaveType_btn.OnHoverForeColor = Color.White
        LeaveType_btn.OnHoverImage = Nothing
        LeaveType_btn.OnPressedColor = Color.Black
        LeaveType_btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(LeaveType_btn, resources.GetString("LeaveType_btn.ToolTip"))
        ' 
        ' Department_btn
        ' 
        resources.ApplyResources(Department_btn, "Department_btn")
        Department_btn.AnimationHoverSpeed = 0.07F
        Department_btn.AnimationSpeed = 0.03F
        Department_btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        Department_btn.BorderColor = Color.Black
        Department_btn.DialogResult = DialogResult.None
        Department_btn.FocusedColor = Color.Empty
        Department_btn.ForeColor = Color.White
        Department_btn.Image = Nothing
        Department_btn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        Department_btn.Name = "Department_btn"
        Department_btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        Department_btn.OnHoverBorderColor = Color.Black
        Department_btn.OnHoverForeColor = Color.White
        Department_btn.OnHoverImage = Nothing
        Department_btn.OnPressedColor = Color.Black
        Department_btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(Department_btn, resources.GetString("Department_btn.ToolTip"))
        ' 
        ' Designation_btn
        ' 
        resources.ApplyResources(Designation_btn, "Designation_btn")
        Designation_btn.AnimationHoverSpeed = 0.07F
        Designation_btn.AnimationSpeed = 0.03F
        Designation_btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        Designation_btn.BorderColor = Color.Black
        Designation_btn.DialogResult = DialogResult.None
        Designation_btn.FocusedColor = Color.Empty
        Designation_btn.ForeColor = Color.White
        Designation_btn.Image = Nothing
        Designation_btn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        Designation_btn.Name = "Designation_btn"
        Designation_btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        Designation_btn.OnHoverBorderColor = Color.Black
        Designation_btn.OnHoverForeColor = Color.White
        Designation_btn.OnHoverImage = Nothing
        Designation_btn.OnPressedColor = Color.Black
        Designation_btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(Designation_btn, resources.GetString("Designation_btn.ToolTip"))
        ' 
        ' WorkingLocation_btn
        ' 
        resources.ApplyResources(WorkingLocation_btn, "WorkingLocation_btn")
        WorkingLocation_btn.AnimationHoverSpeed = 0.07F
        WorkingLocation_btn.AnimationSpeed = 0.03F
        WorkingLocation_btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        WorkingLocation_btn.BorderColor = Color.Black
        WorkingLocation_btn.DialogResult = DialogResult.None
        WorkingLocation_btn.FocusedColor = Color.Empty
        WorkingLocation_btn.ForeColor = Color.White
        WorkingLocation_btn.Image = Nothing
        WorkingLocation_btn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        WorkingLocation_btn.Name = "WorkingLocation_btn"
        WorkingLocation_btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        WorkingLocation_btn.OnHoverBorderColor = Color.Black
        WorkingLocation_btn.OnHoverForeColor = Color.White
        WorkingLocation_btn.OnHoverImage = Nothing
        WorkingLocation_btn.OnPressedColor = Color.Black
        WorkingLocation_btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(WorkingLocation_btn, resources.GetString("WorkingLocation_btn.ToolTip"))
        ' 
        ' DocumentsRecords_btn
        ' 
        resources.ApplyResources(DocumentsRecords_btn, "DocumentsRecords_btn")
        DocumentsRecords_btn.AnimationHoverSpeed = 0.07F
        DocumentsRecords_btn.AnimationSpeed = 0.03F
        DocumentsRecords_btn.BaseColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        DocumentsRecords_btn.BorderColor = Color.Black
        DocumentsRecords_btn.DialogResult = DialogResult.None
        DocumentsRecords_btn.FocusedColor = Color.Empty
        DocumentsRecords_btn.ForeColor = Color.White
        DocumentsRecords_btn.Image = Nothing
        DocumentsRecords_btn.ImageSize = New Size(FinancialBtnMaxHeight, FinancialBtnMaxHeight)
        DocumentsRecords_btn.Name = "DocumentsRecords_btn"
        DocumentsRecords_btn.OnHoverBaseColor = Color.FromArgb(CByte(151), CByte(143), CByte(255))
        DocumentsRecords_btn.OnHoverBorderColor = Color.Black
        DocumentsRecords_btn.OnHoverForeColor = Color.White
        DocumentsRecords_btn.OnHoverImage = Nothing
        DocumentsRecords_btn.OnPressedColor = Color.Black
        DocumentsRecords_btn.TextAlign = HorizontalAlignment.Right
        ToolTip.SetToolTip(DocumentsRecords_btn, resources.GetString("DocumentsRecords_btn.ToolTip"))
        ' 
        ' StatusStrip
        ' 
        resources.ApplyResources(StatusStrip, "StatusStrip")
        StatusStrip.BackColor = Color.White
        StatusStrip.Items.AddRange(New ToolStripItem() {ToolStripStatusLabel1, ToolStripStatusLabel2, ToolStripStatusLabel3, ToolStripStatusLabel4, ToolStripStatusLabel5, color_tool_strip, ToolStripDropDownButton1, ToolStripStatusLabel6, ToolStripStatusLabel7, server_name_tool_strip, vat_status_tool_strip, culture_toolstrip, shotcuts_toolstrip})
        StatusStrip.Name = "StatusStrip"
        ToolTip.SetToolTip(StatusStrip, resources.GetString("StatusStrip.ToolTip"))
        ' 
        ' ToolStripStatusLabel1
        ' 
        resources.ApplyResources(ToolStripStatusLabel1, "ToolStripStatusLabel1")
        ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        ' 
        ' ToolStripStatusLabel2
        ' 
        resources.ApplyResources(ToolStripStatusLabel2, "ToolStripStatusLabel2")
        ToolStripStatusLabel2.ForeColor = Color.White
        ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        ' 
        ' ToolStripStatusLabel3
        ' 
        resources.ApplyResources(ToolStripStatusLabel3, "ToolStripStatusLabel3")
        ToolStripStatusLabel3.ForeColor = Color.White
        ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        ' 
        ' ToolStripStatusLabel4
        ' 
        resources.ApplyResources(ToolStripStatusLabel4, "ToolStripStatusLabel4")
        ToolStripStatusLabel4.ForeColor = Color.Black
        ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        ' 
        ' ToolStripStatusLabel5
        ' 
        resources.ApplyResources(ToolStripStatusLabel5, "ToolStripStatusLabel5")
        ToolStripStatusLabel5.ForeColor = Color.Black
        ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        ' 
        ' color_tool_strip
        ' 
        resources.ApplyResources(color_tool_strip, "color_tool_strip")
        color_tool_strip.ForeColor = Color.Black
        color_tool_strip.Name = "color_tool_strip"
        ' 
        ' ToolStripDropDownButton1
        ' 
        resources.ApplyResources(ToolStripDropDownButton1, "ToolStripDropDownButton1")
        ToolStripDropDownButton1.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripDropDownButton1.DropDownItems.AddRange(New ToolStripItem() {GreenToolStripMenuItem, YellowToolStripMenuItem, BlueToolStripMenuItem})
        ToolStripDropDownButton1.Image = My.Resources.Resources.color
        ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        ' 
        ' GreenToolStripMenuItem
        ' 
        resources.ApplyResources(GreenToolStripMenuItem, "GreenToolStripMenuItem")
        GreenToolStripMenuItem.Name = "GreenToolStripMenuItem"
        ' 
        ' YellowToolStripMenuItem
        ' 
        resources.ApplyResources(YellowToolStripMenuItem, "YellowToolStripMenuItem")
        YellowToolStripMenuItem.Name = "YellowToolStripMenuItem"
        ' 
        ' BlueToolStripMenuItem
        ' 
        resources.ApplyResources(BlueToolStripMenuItem, "BlueToolStripMenuItem")
        BlueToolStripMenuItem.Name = "BlueToolStripMenuItem"
        ' 
        ' ToolStripStatusLabel6
        ' 
        resources.ApplyResources(ToolStripStatusLabel6, "ToolStripStatusLabel6")
        ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        ' 
        ' ToolStripStatusLabel7
        ' 
        resources.ApplyResources(ToolStripStatusLabel7, "ToolStripStatusLabel7")
        ToolStripStatusLabel7.Name = "ToolStripStatusLabel7"
        ' 
        ' server_name_tool_strip
        ' 
        resources.ApplyResources(server_name_tool_strip, "server_name_tool_strip")
        server_name_tool_strip.Name = "server_name_tool_strip"
        ' 
        ' vat_status_tool_strip
        ' 
        resources.ApplyResources(vat_status_tool_strip, "vat_status_tool_strip")
        vat_status_tool_strip.Name = "vat_status_tool_strip"
        ' 
        ' culture_toolstrip
        ' 
        resources.ApplyResources(culture_toolstrip, "culture_toolstrip")
        culture_toolstrip.Name = "culture_toolstrip"
        ' 
        ' shotcuts_toolstrip
        ' 
        resources.ApplyResources(shotcuts_toolstrip, "shotcuts_toolstrip")
        shotcuts_toolstrip.ForeColor = Color.Black
        shotcuts_toolstrip.Name = "shotcuts_toolstrip"
        ' 
        ' GunaLinePanel1
        ' 
        resources.ApplyResources(GunaLinePanel1, "GunaLinePanel1")
        GunaLinePanel1.BackColor = Color.WhiteSmoke
        GunaLinePanel1.Controls.Add(TableLayoutPanel1)
        GunaLinePanel1.ForeColor = Color.Black
        GunaLinePanel1.LineColor = Color.Black
        GunaLinePanel1.LineStyle = BorderStyle.None
        GunaLinePanel1.LineTop = 1
        GunaLinePanel1.Name = "GunaLinePanel1"
        ToolTip.SetToolTip(GunaLinePanel1, resources.GetString("GunaLinePanel1.ToolTip"))
        ' 
        ' TableLayoutPanel1
        ' 
        resources.ApplyResources(TableLayoutPanel1, "TableLayoutPanel1")
        TableLayoutPanel1.Controls.Add(Panel6, 0, 0)
        TableLayoutPanel1.Controls.Add(Panel5, 0, 0)
        TableLayoutPanel1.Controls.Add(Panel4, 3, 0)
        TableLayoutPanel1.Controls.Add(Panel3, 2, 0)
        TableLayoutPanel1.Controls.Add(Panel2, 1, 0)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        ToolTip.SetToolTip(TableLayoutPanel1, resources.GetString("TableLayoutPanel1.ToolTip"))
        ' 
        ' Panel6
        ' 
        resources.ApplyResources(Panel6, "Panel6")
        Panel6.Controls.Add(GunaLabel2)
        Panel6.Name = "Panel6"
        ToolTip.SetToolTip(Panel6, resources.GetString("Panel6.ToolTip"))
        ' 
        ' GunaLabel2
        ' 
        resources.ApplyResources(GunaLabel2, "GunaLabel2")
        GunaLabel2.ForeColor = Color.FromArgb(CByte(55), CByte(65), CByte(73))
        GunaLabel2.Name = "GunaLabel2"
        ToolTip.SetToolTip(GunaLabel2, resources.GetString("GunaLabel2.ToolTip"))
        ' 
        ' Panel5
        ' 
        resources.ApplyResources(Panel5, "Panel5")
        Panel5.Controls.Add(PictureBox1)
        Panel5.Name = "Panel5"
        ToolTip.SetToolTip(Panel5, resources.GetString("Panel5.ToolTip"))
        ' 
        ' PictureBox1
        ' 
        resources.ApplyResources(PictureBox1, "PictureBox1")
        PictureBox1.Image = My.Resources.Resources.RALDANO_IT_Final_Font
        PictureBox1.Name = "PictureBox1"
        PictureBox1.TabStop = False
        ToolTip.SetToolTip(PictureBox1, resources.GetString("PictureBox1.ToolTip"))
        ' 
        ' Panel4
        ' 
        resources.ApplyResources(Panel4, "Panel4")
        Panel4.Controls.Add(minimize_btn)
        Panel4.Controls.Add(parentclosebtn)
        Panel4.Name = "Panel4"
        ToolTip.SetToolTip(Panel4, resources.GetString("Panel4.ToolTip"))
        ' 
        ' minimize_btn
        ' 
        resources.ApplyResources(minimize_btn, "minimize_btn")
        minimize_btn.AnimationHoverSpeed = 0.07F
        minimize_btn.AnimationSpeed = 0.03F
        minimize_btn.BaseColor = Color.Transparent
        minimize_btn.BorderColor = Color.Black
        minimize_btn.DialogResult = DialogResult.None
        minimize_btn.FocusedColor = Color.Empty
        minimize_btn.ForeColor = Color.Black
        minimize_btn.Image = My.Resources.Resources.icons8_subtract_16
        minimize_btn.ImageAlign = HorizontalAlignment.Center
        minimize_btn.ImageSize = New Size(16, 16)
        minimize_btn.Name = "minimize_btn"
        minimize_btn.OnHoverBaseColor = Color.Silver
        minimize_btn.OnHoverBorderColor = Color.Black
        minimize_btn.OnHoverForeColor = Color.White
        minimize_btn.OnHoverImage = Nothing
        minimize_btn.OnPressedColor = Color.Black
        ToolTip.SetToolTip(minimize_btn, resources.GetString("minimize_btn.ToolTip"))
        ' 
        ' parentclosebtn
        ' 
        resources.ApplyResources(parentclosebtn, "parentclosebtn")
        parentclosebtn.AnimationHoverSpeed = 0.07F
        parentclosebtn.AnimationSpeed = 0.03F
        parentclosebtn.BackColor = Color.Transparent
        parentclosebtn.BaseColor = Color.Transparent
        parentclosebtn.BorderColor = Color.Black
        parentclosebtn.DialogResult = DialogResult.None
        parentclosebtn.FocusedColor = Color.Empty
        parentclosebtn.ForeColor = Color.Black
        parentclosebtn.Image = My.Resources.Resources.icons8_delete_16
        parentclosebtn.ImageAlign = HorizontalAlignment.Center
        parentclosebtn.ImageSize = New Size(15, 15)
        parentclosebtn.Name = "parentclosebtn"
        parentclosebtn.OnHoverBaseColor = Color.Silver
        parentclosebtn.OnHoverBorderColor = Color.Black
        parentclosebtn.OnHoverForeColor = Color.White
        parentclosebtn.OnHoverImage = Nothing
        parentclosebtn.OnPressedColor = Color.Black
        ToolTip.SetToolTip(parentclosebtn, resources.GetString("parentclosebtn.ToolTip"))
        ' 
        ' Panel3
        ' 
        resources.ApplyResources(Panel3, "Panel3")
        Panel3.Controls.Add(username_label)
        Panel3.Name = "Panel3"
        ToolTip.SetToolTip(Panel3, resources.GetString("Panel3.ToolTip"))
        ' 
        ' username_label
        ' 
        resources.ApplyResources(username_label, "username_label")
        username_label.ForeColor = Color.FromArgb(CByte(55), CByte(65), CByte(73))
        username_label.Name = "username_label"
        ToolTip.SetToolTip(username_label, resources.GetString("username_label.ToolTip"))
        ' 
        ' Panel2
        ' 
        resources.ApplyResources(Panel2, "Panel2")
        Panel2.Controls.Add(CompanyDetails_label)
        Panel2.Name = "Panel2"
        ToolTip.SetToolTip(Panel2, resources.GetString("Panel2.ToolTip"))
        ' 
        ' CompanyDetails_label
        ' 
        resources.ApplyResources(CompanyDetails_label, "CompanyDetails_label")
        CompanyDetails_label.ForeColor = Color.FromArgb(CByte(100), CByte(88), CByte(255))
        CompanyDetails_label.Name = "CompanyDetails_label"
        ToolTip.SetToolTip(CompanyDetails_label, resources.GetString("CompanyDetails_label.ToolTip"))
        ' 
        ' MenuPanel
        ' 
        resources.ApplyResources(MenuPanel, "MenuPanel")
        MenuPanel.Controls.Add(TabControl1)
        MenuPanel.Name = "MenuPanel"
        ToolTip.SetToolTip(MenuPanel, resources.GetString("MenuPanel.ToolTip"))
        ' 
        ' parentForm1
        ' 
        resources.ApplyResources(Me, "$this")
        AutoScaleMode = AutoScaleMode.Font
        AutoValidate = AutoValidate.EnablePreventFocusChange
        BackColor = SystemColors.ActiveCaption
        Controls.Add(MenuPanel)
        Controls.Add(GunaLinePanel1)
        Controls.Add(StatusStrip)
        FormBorderStyle = FormBorderStyle.FixedSingle
        IsMdiContainer = True
        Name = "parentForm1"
        ToolTip.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        WindowState = FormWindowState.Maximized
        TabControl1.ResumeLayout(False)
        TabPage1.ResumeLayout(False)
        FlowLayoutPanel4.ResumeLayout(False)
        TabPage2.ResumeLayout(False)
        FlowLayoutPanel3.ResumeLayout(False)
        TabPage3.ResumeLayout(False)
        FlowLayoutPanel11.ResumeLayout(False)
        TabPage4.ResumeLayout(False)
        FlowLayoutPanel9.ResumeLayout(False)
        TabPage5.ResumeLayout(False)
        FlowLayoutPanel2.ResumeLayout(False)
        TabPage6.ResumeLayout(False)
        FlowLayoutPanel1.ResumeLayout(False)
        TabPage7.ResumeLayout(False)
        UtilitielsFlowLayoutPanel.ResumeLayout(False)
        TabPage8.ResumeLayout(False)
        transactionReportFlowpanel.ResumeLayout(False)
        TabPage14.ResumeLayout(False)
        MasterFlowLayoutPanel.ResumeLayout(False)
        TabPage9.ResumeLayout(False)
        finiancialFlow2panel.ResumeLayout(False)
        TabPage10.ResumeLayout(False)
        FlowLayoutPanel6.ResumeLayout(False)
        TabPage11.ResumeLayout(False)
        FlowLayoutPanel7.ResumeLayout(False)
        TabPage13.ResumeLayout(False)
        FlowLayoutPanel13.ResumeLayout(False)
        TabPage12.ResumeLayout(False)
        SettingsFlowLayoutPanel.ResumeLayout(False)
        TabPage15.ResumeLayout(False)
        FlowLayoutPanel15.ResumeLayout(False)
        TabPage16.ResumeLayout(False)
        FlowLayoutPanel16.ResumeLayout(False)
        TabPage17.ResumeLayout(False)
        FlowLayoutPanel5.ResumeLayout(False)
        StatusStrip.ResumeLayout(False)
        StatusStrip.PerformLayout()
        GunaLinePanel1.ResumeLayout(False)
        TableLayoutPanel1.ResumeLayout(False)
        Panel6.ResumeLayout(False)
        Panel5.ResumeLayout(False)
        CType(PictureBox1, ComponentModel.ISupportInitialize).EndInit()
        Panel4.ResumeLayout(False)
        Panel3.ResumeLayout(False)
        Panel2.ResumeLayout(False)
        MenuPanel.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
