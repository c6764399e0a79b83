Partial Class inventory_management
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(inventory_management))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.close_btn = New System.Windows.Forms.Button()
        Me.DayBookToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.expire_lbl = New System.Windows.Forms.Label()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.color_tool_strip = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.GreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YellowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripStatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.server_name_tool_strip = New System.Windows.Forms.ToolStripStatusLabel()
        Me.vat_status_tool_strip = New System.Windows.Forms.ToolStripStatusLabel()
        Me.culture_toolstrip = New System.Windows.Forms.ToolStripStatusLabel()
        Me.shotcuts_toolstrip = New System.Windows.Forms.ToolStripStatusLabel()
        Me.alert_panel = New System.Windows.Forms.Panel()
        Me.net_lbl = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.alert_image = New Guna.UI.WinForms.GunaCirclePictureBox()
        Me.trx_lbl = New System.Windows.Forms.Label()
        Me.rtn_lbl = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.GunaLabel2 = New Guna.UI.WinForms.GunaLabel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.parentclosebtn = New Guna.UI.WinForms.GunaButton()
        Me.minimize_btn = New Guna.UI.WinForms.GunaButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.username_label = New Guna.UI.WinForms.GunaLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CompanyDetails_label = New Guna.UI.WinForms.GunaLabel()
        Me.GunaElipsePanel1 = New Guna.UI.WinForms.GunaElipsePanel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.InvoiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesInvoiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesInvoicePOSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseInvoiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuotationToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoodsTransferToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransactionHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContractInvoiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeliveryNoteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseInvoiceToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseInvoiceToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VoucherEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PaymentVoucherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReceiptVoucherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContraVoucherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JournalVoucherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpenseVoucherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StockMaintainToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StockAdjustmentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DateClosingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FinancialYearClosingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DamageToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BarcodeMergeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BaseUnitChangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccountsLockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StockTransferToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BillEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransactionDeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProductLocationFinderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClientsMergeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomerMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupplierMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BankAccountToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpensesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiscountMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccountTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjectItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LocationMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RouteMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StateMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CityMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TaxPercentageMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PaymentTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PaymentTermsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NatureOfAccountsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccountGroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccountLedgerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VoucherTypeMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccountsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DayBookToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VATToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupplierPaymentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpenseEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebtorsAccountsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProfitTakingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccountProcessingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StockAccountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CapitalACToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProfitForCapitalAcToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CapitalAcLedgerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CashBankToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BankTransactionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CashInHandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BankAccountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncomeAndExpenditureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProfitLossAccountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PayrollToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PaySlipToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StaffMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DocumentRecordToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BalanceSheetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InventoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProductMasterToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CategoryToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubCategoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrandMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProductBulkUpdationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PayrollHRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PayrollProcessingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmployeeSalaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoansAdvancesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmployeesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AttendanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LeaveApplicationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LeaveTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DepartmentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DesignationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WorkingLocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DocumentsRecordsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FinacialReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DayBookToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CounterRegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReceiptReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PaymentReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpensesReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransactionReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProfitReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DueReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LedgerReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClientStatementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrialBalanceReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TradingPLAccountReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncomeAndExpenditureToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CashFlowReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BalanceSheetToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VatReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StockDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesReturnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseReturnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProductMasterToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CategoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WarehouseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupplierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserMasterToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ItemExpireDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncomeAndExpenditureReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StockMovementDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeletedInvoiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeletesSalesInvoiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeletedPurchaseInvoiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditedSalesInvoiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DayWiseDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoodsTransferDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpeningStockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DamageItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuotationReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContractReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeliveryChallanReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesOrderToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseOrderToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpireDateReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StockStatusToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ItemStockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ItemExpireStockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ItemHistoryToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZatcaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZatcaInvoiceSubmissionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZatcaReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZatcaSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VoucherSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompanyProfileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InvoicePrintFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserManagementToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserPermisionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserDutyScheduleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TermsAndConditionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BranchProfileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutUsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton15 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton13 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton16 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton17 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton18 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.expirealertmainBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.invoiceSubmissionBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.pricecheckIcon = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.dashboardTooltipbtn = New System.Windows.Forms.ToolStripButton()
        Me.masterFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.product_m_btn = New System.Windows.Forms.Button()
        Me.category_m_btn = New System.Windows.Forms.Button()
        Me.supplier_m_btn = New System.Windows.Forms.Button()
        Me.customerMasterBtn = New System.Windows.Forms.Button()
        Me.menubarPanel = New System.Windows.Forms.Panel()
        Me.updationbtn = New System.Windows.Forms.Button()
        Me.PDFPurchaseInvoiceImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip.SuspendLayout()
        Me.alert_panel.SuspendLayout()
        CType(Me.alert_image, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GunaElipsePanel1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.masterFlowLayoutPanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.menubarPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'close_btn
        '
        resources.ApplyResources(Me.close_btn, "close_btn")
        Me.close_btn.Name = "close_btn"
        Me.close_btn.UseVisualStyleBackColor = True
        '
        'DayBookToolStripMenuItem1
        '
        Me.DayBookToolStripMenuItem1.Name = "DayBookToolStripMenuItem1"
        resources.ApplyResources(Me.DayBookToolStripMenuItem1, "DayBookToolStripMenuItem1")
        '
        'expire_lbl
        '
        Me.expire_lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.expire_lbl, "expire_lbl")
        Me.expire_lbl.ForeColor = System.Drawing.Color.Yellow
        Me.expire_lbl.Name = "expire_lbl"
        '
        'StatusStrip
        '
        Me.StatusStrip.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.StatusStrip, "StatusStrip")
        Me.StatusStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel4, Me.ToolStripStatusLabel5, Me.color_tool_strip, Me.ToolStripDropDownButton1, Me.ToolStripStatusLabel6, Me.ToolStripStatusLabel7, Me.server_name_tool_strip, Me.vat_status_tool_strip, Me.culture_toolstrip, Me.shotcuts_toolstrip})
        Me.StatusStrip.Name = "StatusStrip"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        '
        'ToolStripStatusLabel2
        '
        resources.ApplyResources(Me.ToolStripStatusLabel2, "ToolStripStatusLabel2")
        Me.ToolStripStatusLabel2.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        '
        'ToolStripStatusLabel3
        '
        resources.ApplyResources(Me.ToolStripStatusLabel3, "ToolStripStatusLabel3")
        Me.ToolStripStatusLabel3.ForeColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        '
        'ToolStripStatusLabel4
        '
        resources.ApplyResources(Me.ToolStripStatusLabel4, "ToolStripStatusLabel4")
        Me.ToolStripStatusLabel4.ForeColor = System.Drawing.Color.Black
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        '
        'ToolStripStatusLabel5
        '
        resources.ApplyResources(Me.ToolStripStatusLabel5, "ToolStripStatusLabel5")
        Me.ToolStripStatusLabel5.ForeColor = System.Drawing.Color.Black
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        '
        'color_tool_strip
        '
        resources.ApplyResources(Me.color_tool_strip, "color_tool_strip")
        Me.color_tool_strip.ForeColor = System.Drawing.Color.Black
        Me.color_tool_strip.Name = "color_tool_strip"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GreenToolStripMenuItem, Me.YellowToolStripMenuItem, Me.BlueToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.color
        resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        'GreenToolStripMenuItem
        '
        Me.GreenToolStripMenuItem.Name = "GreenToolStripMenuItem"
        resources.ApplyResources(Me.GreenToolStripMenuItem, "GreenToolStripMenuItem")
        '
        'YellowToolStripMenuItem
        '
        Me.YellowToolStripMenuItem.Name = "YellowToolStripMenuItem"
        resources.ApplyResources(Me.YellowToolStripMenuItem, "YellowToolStripMenuItem")
        '
        'BlueToolStripMenuItem
        '
        Me.BlueToolStripMenuItem.Name = "BlueToolStripMenuItem"
        resources.ApplyResources(Me.BlueToolStripMenuItem, "BlueToolStripMenuItem")
        '
        'ToolStripStatusLabel6
        '
        Me.ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        resources.ApplyResources(Me.ToolStripStatusLabel6, "ToolStripStatusLabel6")
        '
        'ToolStripStatusLabel7
        '
        Me.ToolStripStatusLabel7.Name = "ToolStripStatusLabel7"
        resources.ApplyResources(Me.ToolStripStatusLabel7, "ToolStripStatusLabel7")
        '
        'server_name_tool_strip
        '
        Me.server_name_tool_strip.Name = "server_name_tool_strip"
        resources.ApplyResources(Me.server_name_tool_strip, "server_name_tool_strip")
        '
        'vat_status_tool_strip
        '
        Me.vat_status_tool_strip.Name = "vat_status_tool_strip"
        resources.ApplyResources(Me.vat_status_tool_strip, "vat_status_tool_strip")
        '
        'culture_toolstrip
        '
        Me.culture_toolstrip.Name = "culture_toolstrip"
        resources.ApplyResources(Me.culture_toolstrip, "culture_toolstrip")
        '
        'shotcuts_toolstrip
        '
        resources.ApplyResources(Me.shotcuts_toolstrip, "shotcuts_toolstrip")
        Me.shotcuts_toolstrip.ForeColor = System.Drawing.Color.Black
        Me.shotcuts_toolstrip.Name = "shotcuts_toolstrip"
        '
        'alert_panel
        '
        Me.alert_panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.alert_panel.Controls.Add(Me.net_lbl)
        Me.alert_panel.Controls.Add(Me.Label10)
        Me.alert_panel.Controls.Add(Me.Label11)
        Me.alert_panel.Controls.Add(Me.alert_image)
        Me.alert_panel.Controls.Add(Me.trx_lbl)
        Me.alert_panel.Controls.Add(Me.rtn_lbl)
        resources.ApplyResources(Me.alert_panel, "alert_panel")
        Me.alert_panel.Name = "alert_panel"
        '
        'net_lbl
        '
        resources.ApplyResources(Me.net_lbl, "net_lbl")
        Me.net_lbl.Name = "net_lbl"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'alert_image
        '
        Me.alert_image.BaseColor = System.Drawing.Color.White
        Me.alert_image.Image = My.Resources.Resources.alert
        resources.ApplyResources(Me.alert_image, "alert_image")
        Me.alert_image.Name = "alert_image"
        Me.alert_image.TabStop = False
        Me.alert_image.UseTransfarantBackground = False
        '
        'trx_lbl
        '
        resources.ApplyResources(Me.trx_lbl, "trx_lbl")
        Me.trx_lbl.Name = "trx_lbl"
        '
        'rtn_lbl
        '
        resources.ApplyResources(Me.rtn_lbl, "rtn_lbl")
        Me.rtn_lbl.ForeColor = System.Drawing.Color.Teal
        Me.rtn_lbl.Name = "rtn_lbl"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Panel6, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel5, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel4, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.GunaLabel2)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'GunaLabel2
        '
        resources.ApplyResources(Me.GunaLabel2, "GunaLabel2")
        Me.GunaLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.GunaLabel2.Name = "GunaLabel2"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.PictureBox1)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.RALDANO_IT_Final_Font
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.parentclosebtn)
        Me.Panel4.Controls.Add(Me.minimize_btn)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'parentclosebtn
        '
        resources.ApplyResources(Me.parentclosebtn, "parentclosebtn")
        Me.parentclosebtn.AnimationHoverSpeed = 0.07!
        Me.parentclosebtn.AnimationSpeed = 0.03!
        Me.parentclosebtn.BackColor = System.Drawing.Color.Black
        Me.parentclosebtn.BaseColor = System.Drawing.Color.WhiteSmoke
        Me.parentclosebtn.BorderColor = System.Drawing.Color.Black
        Me.parentclosebtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.parentclosebtn.FocusedColor = System.Drawing.Color.Empty
        Me.parentclosebtn.ForeColor = System.Drawing.Color.Black
        Me.parentclosebtn.Image = My.Resources.Resources.icons8_delete_16
        Me.parentclosebtn.ImageAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.parentclosebtn.ImageSize = New System.Drawing.Size(15, 15)
        Me.parentclosebtn.Name = "parentclosebtn"
        Me.parentclosebtn.OnHoverBaseColor = System.Drawing.Color.Silver
        Me.parentclosebtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.parentclosebtn.OnHoverForeColor = System.Drawing.Color.White
        Me.parentclosebtn.OnHoverImage = Nothing
        Me.parentclosebtn.OnPressedColor = System.Drawing.Color.Black
        '
        'minimize_btn
        '
        resources.ApplyResources(Me.minimize_btn, "minimize_btn")
        Me.minimize_btn.AnimationHoverSpeed = 0.07!
        Me.minimize_btn.AnimationSpeed = 0.03!
        Me.minimize_btn.BaseColor = System.Drawing.Color.WhiteSmoke
        Me.minimize_btn.BorderColor = System.Drawing.Color.Black
        Me.minimize_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.minimize_btn.FocusedColor = System.Drawing.Color.Empty
        Me.minimize_btn.ForeColor = System.Drawing.Color.Black
        Me.minimize_btn.Image = My.Resources.Resources.icons8_subtract_16
        Me.minimize_btn.ImageAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.minimize_btn.ImageSize = New System.Drawing.Size(16, 16)
        Me.minimize_btn.Name = "minimize_btn"
        Me.minimize_btn.OnHoverBaseColor = System.Drawing.Color.Silver
        Me.minimize_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.minimize_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.minimize_btn.OnHoverImage = Nothing
        Me.minimize_btn.OnPressedColor = System.Drawing.Color.Black
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.username_label)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'username_label
        '
        resources.ApplyResources(Me.username_label, "username_label")
        Me.username_label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(73, Byte), Integer))
        Me.username_label.Name = "username_label"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.CompanyDetails_label)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'CompanyDetails_label
        '
        resources.ApplyResources(Me.CompanyDetails_label, "CompanyDetails_label")
        Me.CompanyDetails_label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CompanyDetails_label.Name = "CompanyDetails_label"
        '
        'GunaElipsePanel1
        '
        Me.GunaElipsePanel1.BackColor = System.Drawing.Color.Transparent
        Me.GunaElipsePanel1.BaseColor = System.Drawing.Color.White
        Me.GunaElipsePanel1.Controls.Add(Me.MenuStrip1)
        Me.GunaElipsePanel1.Controls.Add(Me.ToolStrip1)
        resources.ApplyResources(Me.GunaElipsePanel1, "GunaElipsePanel1")
        Me.GunaElipsePanel1.Name = "GunaElipsePanel1"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.Black
        Me.MenuStrip1.BackgroundImage = My.Resources.Resources.menu_strip
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InvoiceToolStripMenuItem, Me.PurchaseInvoiceToolStripMenuItem1, Me.VoucherEntryToolStripMenuItem, Me.TToolStripMenuItem, Me.MasterToolStripMenuItem, Me.AccountsToolStripMenuItem, Me.InventoryToolStripMenuItem, Me.PayrollHRToolStripMenuItem, Me.FinacialReportsToolStripMenuItem, Me.ReportsToolStripMenuItem, Me.StockStatusToolStripMenuItem1, Me.ZatcaToolStripMenuItem, Me.SettingsToolStripMenuItem1, Me.WindowsToolStripMenuItem})
        Me.MenuStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        '
        'InvoiceToolStripMenuItem
        '
        Me.InvoiceToolStripMenuItem.BackColor = System.Drawing.Color.Transparent
        Me.InvoiceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalesInvoiceToolStripMenuItem, Me.SalesInvoicePOSToolStripMenuItem, Me.PurchaseInvoiceToolStripMenuItem, Me.QuotationToolStripMenuItem1, Me.GoodsTransferToolStripMenuItem, Me.TransactionHistoryToolStripMenuItem, Me.SalesOrderToolStripMenuItem, Me.ContractInvoiceToolStripMenuItem, Me.DeliveryNoteToolStripMenuItem})
        Me.InvoiceToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.InvoiceToolStripMenuItem.Name = "InvoiceToolStripMenuItem"
        resources.ApplyResources(Me.InvoiceToolStripMenuItem, "InvoiceToolStripMenuItem")
        '
        'SalesInvoiceToolStripMenuItem
        '
        Me.SalesInvoiceToolStripMenuItem.Name = "SalesInvoiceToolStripMenuItem"
        resources.ApplyResources(Me.SalesInvoiceToolStripMenuItem, "SalesInvoiceToolStripMenuItem")
        '
        'SalesInvoicePOSToolStripMenuItem
        '
        Me.SalesInvoicePOSToolStripMenuItem.Name = "SalesInvoicePOSToolStripMenuItem"
        resources.ApplyResources(Me.SalesInvoicePOSToolStripMenuItem, "SalesInvoicePOSToolStripMenuItem")
        '
        'PurchaseInvoiceToolStripMenuItem
        '
        Me.PurchaseInvoiceToolStripMenuItem.Name = "PurchaseInvoiceToolStripMenuItem"
        resources.ApplyResources(Me.PurchaseInvoiceToolStripMenuItem, "PurchaseInvoiceToolStripMenuItem")
        '
        'QuotationToolStripMenuItem1
        '
        Me.QuotationToolStripMenuItem1.Name = "QuotationToolStripMenuItem1"
        resources.ApplyResources(Me.QuotationToolStripMenuItem1, "QuotationToolStripMenuItem1")
        '
        'GoodsTransferToolStripMenuItem
        '
        Me.GoodsTransferToolStripMenuItem.Name = "GoodsTransferToolStripMenuItem"
        resources.ApplyResources(Me.GoodsTransferToolStripMenuItem, "GoodsTransferToolStripMenuItem")
        '
        'TransactionHistoryToolStripMenuItem
        '
        Me.TransactionHistoryToolStripMenuItem.Name = "TransactionHistoryToolStripMenuItem"
        resources.ApplyResources(Me.TransactionHistoryToolStripMenuItem, "TransactionHistoryToolStripMenuItem")
        '
        'SalesOrderToolStripMenuItem
        '
        Me.SalesOrderToolStripMenuItem.Name = "SalesOrderToolStripMenuItem"
        resources.ApplyResources(Me.SalesOrderToolStripMenuItem, "SalesOrderToolStripMenuItem")
        '
        'ContractInvoiceToolStripMenuItem
        '
        Me.ContractInvoiceToolStripMenuItem.Name = "ContractInvoiceToolStripMenuItem"
        resources.ApplyResources(Me.ContractInvoiceToolStripMenuItem, "ContractInvoiceToolStripMenuItem")
        '
        'DeliveryNoteToolStripMenuItem
        '
        Me.DeliveryNoteToolStripMenuItem.Name = "DeliveryNoteToolStripMenuItem"
        resources.ApplyResources(Me.DeliveryNoteToolStripMenuItem, "DeliveryNoteToolStripMenuItem")
        '
        'PurchaseInvoiceToolStripMenuItem1
        '
        Me.PurchaseInvoiceToolStripMenuItem1.BackColor = System.Drawing.Color.Transparent
        Me.PurchaseInvoiceToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PurchaseInvoiceToolStripMenuItem2, Me.PurchaseToolStripMenuItem, Me.PurchaseOrderToolStripMenuItem, Me.PDFPurchaseInvoiceImportToolStripMenuItem})
        Me.PurchaseInvoiceToolStripMenuItem1.ForeColor = System.Drawing.Color.White
        Me.PurchaseInvoiceToolStripMenuItem1.Name = "PurchaseInvoiceToolStripMenuItem1"
        resources.ApplyResources(Me.PurchaseInvoiceToolStripMenuItem1, "PurchaseInvoiceToolStripMenuItem1")
        '
        'PurchaseInvoiceToolStripMenuItem2
        '
        Me.PurchaseInvoiceToolStripMenuItem2.BackColor = System.Drawing.SystemColors.Control
        Me.PurchaseInvoiceToolStripMenuItem2.Name = "PurchaseInvoiceToolStripMenuItem2"
        resources.ApplyResources(Me.PurchaseInvoiceToolStripMenuItem2, "PurchaseInvoiceToolStripMenuItem2")
        '
        'PurchaseToolStripMenuItem
        '
        Me.PurchaseToolStripMenuItem.Name = "PurchaseToolStripMenuItem"
        resources.ApplyResources(Me.PurchaseToolStripMenuItem, "PurchaseToolStripMenuItem")
        '
        'PurchaseOrderToolStripMenuItem
        '
        Me.PurchaseOrderToolStripMenuItem.Name = "PurchaseOrderToolStripMenuItem"
        resources.ApplyResources(Me.PurchaseOrderToolStripMenuItem, "PurchaseOrderToolStripMenuItem")
        '
        'VoucherEntryToolStripMenuItem
        '
        Me.VoucherEntryToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PaymentVoucherToolStripMenuItem, Me.ReceiptVoucherToolStripMenuItem, Me.ContraVoucherToolStripMenuItem, Me.JournalVoucherToolStripMenuItem, Me.ExpenseVoucherToolStripMenuItem})
        Me.VoucherEntryToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.VoucherEntryToolStripMenuItem.Name = "VoucherEntryToolStripMenuItem"
        resources.ApplyResources(Me.VoucherEntryToolStripMenuItem, "VoucherEntryToolStripMenuItem")
        '
        'PaymentVoucherToolStripMenuItem
        '
        Me.PaymentVoucherToolStripMenuItem.Name = "PaymentVoucherToolStripMenuItem"
        resources.ApplyResources(Me.PaymentVoucherToolStripMenuItem, "PaymentVoucherToolStripMenuItem")
        '
        'ReceiptVoucherToolStripMenuItem
        '
        Me.ReceiptVoucherToolStripMenuItem.Name = "ReceiptVoucherToolStripMenuItem"
        resources.ApplyResources(Me.ReceiptVoucherToolStripMenuItem, "ReceiptVoucherToolStripMenuItem")
        '
        'ContraVoucherToolStripMenuItem
        '
        Me.ContraVoucherToolStripMenuItem.Name = "ContraVoucherToolStripMenuItem"
        resources.ApplyResources(Me.ContraVoucherToolStripMenuItem, "ContraVoucherToolStripMenuItem")
        '
        'JournalVoucherToolStripMenuItem
        '
        Me.JournalVoucherToolStripMenuItem.Name = "JournalVoucherToolStripMenuItem"
        resources.ApplyResources(Me.JournalVoucherToolStripMenuItem, "JournalVoucherToolStripMenuItem")
        '
        'ExpenseVoucherToolStripMenuItem
        '
        Me.ExpenseVoucherToolStripMenuItem.Name = "ExpenseVoucherToolStripMenuItem"
        resources.ApplyResources(Me.ExpenseVoucherToolStripMenuItem, "ExpenseVoucherToolStripMenuItem")
        '
        'TToolStripMenuItem
        '
        Me.TToolStripMenuItem.BackColor = System.Drawing.Color.Transparent
        Me.TToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StockMaintainToolStripMenuItem, Me.StockAdjustmentToolStripMenuItem, Me.DateClosingToolStripMenuItem, Me.FinancialYearClosingToolStripMenuItem, Me.DamageToolStripMenuItem1, Me.BarcodeMergeToolStripMenuItem, Me.BaseUnitChangeToolStripMenuItem, Me.AccountsLockToolStripMenuItem, Me.StockTransferToolStripMenuItem, Me.BillEntryToolStripMenuItem, Me.TransactionDeleteToolStripMenuItem, Me.ProductLocationFinderToolStripMenuItem, Me.ClientsMergeToolStripMenuItem})
        Me.TToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.TToolStripMenuItem.Name = "TToolStripMenuItem"
        resources.ApplyResources(Me.TToolStripMenuItem, "TToolStripMenuItem")
        '
        'StockMaintainToolStripMenuItem
        '
        Me.StockMaintainToolStripMenuItem.Name = "StockMaintainToolStripMenuItem"
        resources.ApplyResources(Me.StockMaintainToolStripMenuItem, "StockMaintainToolStripMenuItem")
        '
        'StockAdjustmentToolStripMenuItem
        '
        Me.StockAdjustmentToolStripMenuItem.Name = "StockAdjustmentToolStripMenuItem"
        resources.ApplyResources(Me.StockAdjustmentToolStripMenuItem, "StockAdjustmentToolStripMenuItem")
        '
        'DateClosingToolStripMenuItem
        '
        Me.DateClosingToolStripMenuItem.Name = "DateClosingToolStripMenuItem"
        resources.ApplyResources(Me.DateClosingToolStripMenuItem, "DateClosingToolStripMenuItem")
        '
        'FinancialYearClosingToolStripMenuItem
        '
        Me.FinancialYearClosingToolStripMenuItem.Name = "FinancialYearClosingToolStripMenuItem"
        resources.ApplyResources(Me.FinancialYearClosingToolStripMenuItem, "FinancialYearClosingToolStripMenuItem")
        '
        'DamageToolStripMenuItem1
        '
        Me.DamageToolStripMenuItem1.Name = "DamageToolStripMenuItem1"
        resources.ApplyResources(Me.DamageToolStripMenuItem1, "DamageToolStripMenuItem1")
        '
        'BarcodeMergeToolStripMenuItem
        '
        Me.BarcodeMergeToolStripMenuItem.Name = "BarcodeMergeToolStripMenuItem"
        resources.ApplyResources(Me.BarcodeMergeToolStripMenuItem, "BarcodeMergeToolStripMenuItem")
        '
        'BaseUnitChangeToolStripMenuItem
        '
        Me.BaseUnitChangeToolStripMenuItem.Name = "BaseUnitChangeToolStripMenuItem"
        resources.ApplyResources(Me.BaseUnitChangeToolStripMenuItem, "BaseUnitChangeToolStripMenuItem")
        '
        'AccountsLockToolStripMenuItem
        '
        Me.AccountsLockToolStripMenuItem.Name = "AccountsLockToolStripMenuItem"
        resources.ApplyResources(Me.AccountsLockToolStripMenuItem, "AccountsLockToolStripMenuItem")
        '
        'StockTransferToolStripMenuItem
        '
        Me.StockTransferToolStripMenuItem.Name = "StockTransferToolStripMenuItem"
        resources.ApplyResources(Me.StockTransferToolStripMenuItem, "StockTransferToolStripMenuItem")
        '
        'BillEntryToolStripMenuItem
        '
        Me.BillEntryToolStripMenuItem.Name = "BillEntryToolStripMenuItem"
        resources.ApplyResources(Me.BillEntryToolStripMenuItem, "BillEntryToolStripMenuItem")
        '
        'TransactionDeleteToolStripMenuItem
        '
        Me.TransactionDeleteToolStripMenuItem.Name = "TransactionDeleteToolStripMenuItem"
        resources.ApplyResources(Me.TransactionDeleteToolStripMenuItem, "TransactionDeleteToolStripMenuItem")
        '
        'ProductLocationFinderToolStripMenuItem
        '
        Me.ProductLocationFinderToolStripMenuItem.Name = "ProductLocationFinderToolStripMenuItem"
        resources.ApplyResources(Me.ProductLocationFinderToolStripMenuItem, "ProductLocationFinderToolStripMenuItem")
        '
        'ClientsMergeToolStripMenuItem
        '
        Me.ClientsMergeToolStripMenuItem.Name = "ClientsMergeToolStripMenuItem"
        resources.ApplyResources(Me.ClientsMergeToolStripMenuItem, "ClientsMergeToolStripMenuItem")
        '
        'MasterToolStripMenuItem
        '
        Me.MasterToolStripMenuItem.BackColor = System.Drawing.Color.Transparent
        Me.MasterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CustomerMasterToolStripMenuItem, Me.SupplierMasterToolStripMenuItem, Me.BankAccountToolStripMenuItem1, Me.ExpensesToolStripMenuItem, Me.DiscountMasterToolStripMenuItem, Me.AccountTypeToolStripMenuItem, Me.ProjectItemsToolStripMenuItem, Me.LocationMasterToolStripMenuItem, Me.RouteMasterToolStripMenuItem, Me.StateMasterToolStripMenuItem, Me.CityMasterToolStripMenuItem, Me.TaxPercentageMasterToolStripMenuItem, Me.PaymentTypeToolStripMenuItem, Me.PaymentTermsToolStripMenuItem, Me.NatureOfAccountsToolStripMenuItem, Me.AccountGroupToolStripMenuItem, Me.AccountLedgerToolStripMenuItem, Me.VoucherTypeMasterToolStripMenuItem})
        resources.ApplyResources(Me.MasterToolStripMenuItem, "MasterToolStripMenuItem")
        Me.MasterToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.MasterToolStripMenuItem.Name = "MasterToolStripMenuItem"
        '
        'CustomerMasterToolStripMenuItem
        '
        Me.CustomerMasterToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.CustomerMasterToolStripMenuItem.Name = "CustomerMasterToolStripMenuItem"
        resources.ApplyResources(Me.CustomerMasterToolStripMenuItem, "CustomerMasterToolStripMenuItem")
        '
        'SupplierMasterToolStripMenuItem
        '
        Me.SupplierMasterToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.SupplierMasterToolStripMenuItem.Name = "SupplierMasterToolStripMenuItem"
        resources.ApplyResources(Me.SupplierMasterToolStripMenuItem, "SupplierMasterToolStripMenuItem")
        '
        'BankAccountToolStripMenuItem1
        '
        Me.BankAccountToolStripMenuItem1.Name = "BankAccountToolStripMenuItem1"
        resources.ApplyResources(Me.BankAccountToolStripMenuItem1, "BankAccountToolStripMenuItem1")
        '
        'ExpensesToolStripMenuItem
        '
        Me.ExpensesToolStripMenuItem.Name = "ExpensesToolStripMenuItem"
        resources.ApplyResources(Me.ExpensesToolStripMenuItem, "ExpensesToolStripMenuItem")
        '
        'DiscountMasterToolStripMenuItem
        '
        Me.DiscountMasterToolStripMenuItem.Name = "DiscountMasterToolStripMenuItem"
        resources.ApplyResources(Me.DiscountMasterToolStripMenuItem, "DiscountMasterToolStripMenuItem")
        '
        'AccountTypeToolStripMenuItem
        '
        Me.AccountTypeToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.AccountTypeToolStripMenuItem.Name = "AccountTypeToolStripMenuItem"
        resources.ApplyResources(Me.AccountTypeToolStripMenuItem, "AccountTypeToolStripMenuItem")
        '
        'ProjectItemsToolStripMenuItem
        '
        Me.ProjectItemsToolStripMenuItem.Name = "ProjectItemsToolStripMenuItem"
        resources.ApplyResources(Me.ProjectItemsToolStripMenuItem, "ProjectItemsToolStripMenuItem")
        '
        'LocationMasterToolStripMenuItem
        '
        Me.LocationMasterToolStripMenuItem.Name = "LocationMasterToolStripMenuItem"
        resources.ApplyResources(Me.LocationMasterToolStripMenuItem, "LocationMasterToolStripMenuItem")
        '
        'RouteMasterToolStripMenuItem
        '
        Me.RouteMasterToolStripMenuItem.Name = "RouteMasterToolStripMenuItem"
        resources.ApplyResources(Me.RouteMasterToolStripMenuItem, "RouteMasterToolStripMenuItem")
        '
        'StateMasterToolStripMenuItem
        '
        Me.StateMasterToolStripMenuItem.Name = "StateMasterToolStripMenuItem"
        resources.ApplyResources(Me.StateMasterToolStripMenuItem, "StateMasterToolStripMenuItem")
        '
        'CityMasterToolStripMenuItem
        '
        Me.CityMasterToolStripMenuItem.Name = "CityMasterToolStripMenuItem"
        resources.ApplyResources(Me.CityMasterToolStripMenuItem, "CityMasterToolStripMenuItem")
        '
        'TaxPercentageMasterToolStripMenuItem
        '
        Me.TaxPercentageMasterToolStripMenuItem.Name = "TaxPercentageMasterToolStripMenuItem"
        resources.ApplyResources(Me.TaxPercentageMasterToolStripMenuItem, "TaxPercentageMasterToolStripMenuItem")
        '
        'PaymentTypeToolStripMenuItem
        '
        Me.PaymentTypeToolStripMenuItem.Name = "PaymentTypeToolStripMenuItem"
        resources.ApplyResources(Me.PaymentTypeToolStripMenuItem, "PaymentTypeToolStripMenuItem")
        '
        'PaymentTermsToolStripMenuItem
        '
        Me.PaymentTermsToolStripMenuItem.Name = "PaymentTermsToolStripMenuItem"
        resources.ApplyResources(Me.PaymentTermsToolStripMenuItem, "PaymentTermsToolStripMenuItem")
        '
        'NatureOfAccountsToolStripMenuItem
        '
        Me.NatureOfAccountsToolStripMenuItem.Name = "NatureOfAccountsToolStripMenuItem"
        resources.ApplyResources(Me.NatureOfAccountsToolStripMenuItem, "NatureOfAccountsToolStripMenuItem")
        '
        'AccountGroupToolStripMenuItem
        '
        Me.AccountGroupToolStripMenuItem.Name = "AccountGroupToolStripMenuItem"
        resources.ApplyResources(Me.AccountGroupToolStripMenuItem, "AccountGroupToolStripMenuItem")
        '
        'AccountLedgerToolStripMenuItem
        '
        Me.AccountLedgerToolStripMenuItem.Name = "AccountLedgerToolStripMenuItem"
        resources.ApplyResources(Me.AccountLedgerToolStripMenuItem, "AccountLedgerToolStripMenuItem")
        '
        'VoucherTypeMasterToolStripMenuItem
        '
        Me.VoucherTypeMasterToolStripMenuItem.Name = "VoucherTypeMasterToolStripMenuItem"
        resources.ApplyResources(Me.VoucherTypeMasterToolStripMenuItem, "VoucherTypeMasterToolStripMenuItem")
        '
        'AccountsToolStripMenuItem
        '
        Me.AccountsToolStripMenuItem.BackColor = System.Drawing.Color.Transparent
        Me.AccountsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DayBookToolStripMenuItem2, Me.VATToolStripMenuItem1, Me.SupplierPaymentsToolStripMenuItem, Me.ExpenseEntryToolStripMenuItem, Me.DebtorsAccountsToolStripMenuItem, Me.ProfitTakingToolStripMenuItem, Me.AccountProcessingToolStripMenuItem, Me.StockAccountToolStripMenuItem, Me.CapitalACToolStripMenuItem, Me.CashBankToolStripMenuItem, Me.IncomeAndExpenditureToolStripMenuItem, Me.ProfitLossAccountToolStripMenuItem, Me.PayrollToolStripMenuItem, Me.BalanceSheetToolStripMenuItem})
        Me.AccountsToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.AccountsToolStripMenuItem.Name = "AccountsToolStripMenuItem"
        resources.ApplyResources(Me.AccountsToolStripMenuItem, "AccountsToolStripMenuItem")
        '
        'DayBookToolStripMenuItem2
        '
        Me.DayBookToolStripMenuItem2.Name = "DayBookToolStripMenuItem2"
        resources.ApplyResources(Me.DayBookToolStripMenuItem2, "DayBookToolStripMenuItem2")
        '
        'VATToolStripMenuItem1
        '
        Me.VATToolStripMenuItem1.Name = "VATToolStripMenuItem1"
        resources.ApplyResources(Me.VATToolStripMenuItem1, "VATToolStripMenuItem1")
        '
        'SupplierPaymentsToolStripMenuItem
        '
        Me.SupplierPaymentsToolStripMenuItem.Name = "SupplierPaymentsToolStripMenuItem"
        resources.ApplyResources(Me.SupplierPaymentsToolStripMenuItem, "SupplierPaymentsToolStripMenuItem")
        '
        'ExpenseEntryToolStripMenuItem
        '
        Me.ExpenseEntryToolStripMenuItem.Name = "ExpenseEntryToolStripMenuItem"
        resources.ApplyResources(Me.ExpenseEntryToolStripMenuItem, "ExpenseEntryToolStripMenuItem")
        '
        'DebtorsAccountsToolStripMenuItem
        '
        Me.DebtorsAccountsToolStripMenuItem.Name = "DebtorsAccountsToolStripMenuItem"
        resources.ApplyResources(Me.DebtorsAccountsToolStripMenuItem, "DebtorsAccountsToolStripMenuItem")
        '
        'ProfitTakingToolStripMenuItem
        '
        Me.ProfitTakingToolStripMenuItem.Name = "ProfitTakingToolStripMenuItem"
        resources.ApplyResources(Me.ProfitTakingToolStripMenuItem, "ProfitTakingToolStripMenuItem")
        '
        'AccountProcessingToolStripMenuItem
        '
        Me.AccountProcessingToolStripMenuItem.Name = "AccountProcessingToolStripMenuItem"
        resources.ApplyResources(Me.AccountProcessingToolStripMenuItem, "AccountProcessingToolStripMenuItem")
        '
        'StockAccountToolStripMenuItem
        '
        Me.StockAccountToolStripMenuItem.Name = "StockAccountToolStripMenuItem"
        resources.ApplyResources(Me.StockAccountToolStripMenuItem, "StockAccountToolStripMenuItem")
        '
        'CapitalACToolStripMenuItem
        '
        Me.CapitalACToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProfitForCapitalAcToolStripMenuItem, Me.CapitalAcLedgerToolStripMenuItem})
        Me.CapitalACToolStripMenuItem.Name = "CapitalACToolStripMenuItem"
        resources.ApplyResources(Me.CapitalACToolStripMenuItem, "CapitalACToolStripMenuItem")
        '
        'ProfitForCapitalAcToolStripMenuItem
        '
        Me.ProfitForCapitalAcToolStripMenuItem.Name = "ProfitForCapitalAcToolStripMenuItem"
        resources.ApplyResources(Me.ProfitForCapitalAcToolStripMenuItem, "ProfitForCapitalAcToolStripMenuItem")
        '
        'CapitalAcLedgerToolStripMenuItem
        '
        Me.CapitalAcLedgerToolStripMenuItem.Name = "CapitalAcLedgerToolStripMenuItem"
        resources.ApplyResources(Me.CapitalAcLedgerToolStripMenuItem, "CapitalAcLedgerToolStripMenuItem")
        '
        'CashBankToolStripMenuItem
        '
        Me.CashBankToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BankTransactionsToolStripMenuItem, Me.CashInHandToolStripMenuItem, Me.BankAccountToolStripMenuItem})
        Me.CashBankToolStripMenuItem.Name = "CashBankToolStripMenuItem"
        resources.ApplyResources(Me.CashBankToolStripMenuItem, "CashBankToolStripMenuItem")
        '
        'BankTransactionsToolStripMenuItem
        '
        Me.BankTransactionsToolStripMenuItem.Name = "BankTransactionsToolStripMenuItem"
        resources.ApplyResources(Me.BankTransactionsToolStripMenuItem, "BankTransactionsToolStripMenuItem")
        '
        'CashInHandToolStripMenuItem
        '
        Me.CashInHandToolStripMenuItem.Name = "CashInHandToolStripMenuItem"
        resources.ApplyResources(Me.CashInHandToolStripMenuItem, "CashInHandToolStripMenuItem")
        '
        'BankAccountToolStripMenuItem
        '
        Me.BankAccountToolStripMenuItem.Name = "BankAccountToolStripMenuItem"
        resources.ApplyResources(Me.BankAccountToolStripMenuItem, "BankAccountToolStripMenuItem")
        '
        'IncomeAndExpenditureToolStripMenuItem
        '
        Me.IncomeAndExpenditureToolStripMenuItem.Name = "IncomeAndExpenditureToolStripMenuItem"
        resources.ApplyResources(Me.IncomeAndExpenditureToolStripMenuItem, "IncomeAndExpenditureToolStripMenuItem")
        '
        'ProfitLossAccountToolStripMenuItem
        '
        Me.ProfitLossAccountToolStripMenuItem.Name = "ProfitLossAccountToolStripMenuItem"
        resources.ApplyResources(Me.ProfitLossAccountToolStripMenuItem, "ProfitLossAccountToolStripMenuItem")
        '
        'PayrollToolStripMenuItem
        '
        Me.PayrollToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PaySlipToolStripMenuItem, Me.StaffMasterToolStripMenuItem, Me.DocumentRecordToolStripMenuItem1})
        Me.PayrollToolStripMenuItem.Name = "PayrollToolStripMenuItem"
        resources.ApplyResources(Me.PayrollToolStripMenuItem, "PayrollToolStripMenuItem")
        '
        'PaySlipToolStripMenuItem
        '
        Me.PaySlipToolStripMenuItem.Name = "PaySlipToolStripMenuItem"
        resources.ApplyResources(Me.PaySlipToolStripMenuItem, "PaySlipToolStripMenuItem")
        '
        'StaffMasterToolStripMenuItem
        '
        Me.StaffMasterToolStripMenuItem.Name = "StaffMasterToolStripMenuItem"
        resources.ApplyResources(Me.StaffMasterToolStripMenuItem, "StaffMasterToolStripMenuItem")
        '
        'DocumentRecordToolStripMenuItem1
        '
        Me.DocumentRecordToolStripMenuItem1.Name = "DocumentRecordToolStripMenuItem1"
        resources.ApplyResources(Me.DocumentRecordToolStripMenuItem1, "DocumentRecordToolStripMenuItem1")
        '
        'BalanceSheetToolStripMenuItem
        '
        Me.BalanceSheetToolStripMenuItem.Name = "BalanceSheetToolStripMenuItem"
        resources.ApplyResources(Me.BalanceSheetToolStripMenuItem, "BalanceSheetToolStripMenuItem")
        '
        'InventoryToolStripMenuItem
        '
        Me.InventoryToolStripMenuItem.BackColor = System.Drawing.Color.Transparent
        Me.InventoryToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProductMasterToolStripMenuItem2, Me.CategoryToolStripMenuItem1, Me.SubCategoryToolStripMenuItem, Me.BrandMasterToolStripMenuItem, Me.UnitToolStripMenuItem, Me.StoreToolStripMenuItem, Me.ProductBulkUpdationToolStripMenuItem})
        Me.InventoryToolStripMenuItem.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.InventoryToolStripMenuItem, "InventoryToolStripMenuItem")
        Me.InventoryToolStripMenuItem.Name = "InventoryToolStripMenuItem"
        '
        'ProductMasterToolStripMenuItem2
        '
        Me.ProductMasterToolStripMenuItem2.Name = "ProductMasterToolStripMenuItem2"
        resources.ApplyResources(Me.ProductMasterToolStripMenuItem2, "ProductMasterToolStripMenuItem2")
        '
        'CategoryToolStripMenuItem1
        '
        Me.CategoryToolStripMenuItem1.Name = "CategoryToolStripMenuItem1"
        resources.ApplyResources(Me.CategoryToolStripMenuItem1, "CategoryToolStripMenuItem1")
        '
        'SubCategoryToolStripMenuItem
        '
        Me.SubCategoryToolStripMenuItem.Name = "SubCategoryToolStripMenuItem"
        resources.ApplyResources(Me.SubCategoryToolStripMenuItem, "SubCategoryToolStripMenuItem")
        '
        'BrandMasterToolStripMenuItem
        '
        Me.BrandMasterToolStripMenuItem.Name = "BrandMasterToolStripMenuItem"
        resources.ApplyResources(Me.BrandMasterToolStripMenuItem, "BrandMasterToolStripMenuItem")
        '
        'UnitToolStripMenuItem
        '
        Me.UnitToolStripMenuItem.Name = "UnitToolStripMenuItem"
        resources.ApplyResources(Me.UnitToolStripMenuItem, "UnitToolStripMenuItem")
        '
        'StoreToolStripMenuItem
        '
        Me.StoreToolStripMenuItem.Name = "StoreToolStripMenuItem"
        resources.ApplyResources(Me.StoreToolStripMenuItem, "StoreToolStripMenuItem")
        '
        'ProductBulkUpdationToolStripMenuItem
        '
        Me.ProductBulkUpdationToolStripMenuItem.Name = "ProductBulkUpdationToolStripMenuItem"
        resources.ApplyResources(Me.ProductBulkUpdationToolStripMenuItem, "ProductBulkUpdationToolStripMenuItem")
        '
        'PayrollHRToolStripMenuItem
        '
        Me.PayrollHRToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PayrollProcessingToolStripMenuItem, Me.EmployeeSalaryToolStripMenuItem, Me.LoansAdvancesToolStripMenuItem, Me.EmployeesToolStripMenuItem, Me.AttendanceToolStripMenuItem, Me.LeaveApplicationsToolStripMenuItem, Me.LeaveTypeToolStripMenuItem, Me.DepartmentToolStripMenuItem, Me.DesignationToolStripMenuItem, Me.WorkingLocationToolStripMenuItem, Me.DocumentsRecordsToolStripMenuItem})
        Me.PayrollHRToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.PayrollHRToolStripMenuItem.Name = "PayrollHRToolStripMenuItem"
        resources.ApplyResources(Me.PayrollHRToolStripMenuItem, "PayrollHRToolStripMenuItem")
        '
        'PayrollProcessingToolStripMenuItem
        '
        Me.PayrollProcessingToolStripMenuItem.Name = "PayrollProcessingToolStripMenuItem"
        resources.ApplyResources(Me.PayrollProcessingToolStripMenuItem, "PayrollProcessingToolStripMenuItem")
        '
        'EmployeeSalaryToolStripMenuItem
        '
        Me.EmployeeSalaryToolStripMenuItem.Name = "EmployeeSalaryToolStripMenuItem"
        resources.ApplyResources(Me.EmployeeSalaryToolStripMenuItem, "EmployeeSalaryToolStripMenuItem")
        '
        'LoansAdvancesToolStripMenuItem
        '
        Me.LoansAdvancesToolStripMenuItem.Name = "LoansAdvancesToolStripMenuItem"
        resources.ApplyResources(Me.LoansAdvancesToolStripMenuItem, "LoansAdvancesToolStripMenuItem")
        '
        'EmployeesToolStripMenuItem
        '
        Me.EmployeesToolStripMenuItem.Name = "EmployeesToolStripMenuItem"
        resources.ApplyResources(Me.EmployeesToolStripMenuItem, "EmployeesToolStripMenuItem")
        '
        'AttendanceToolStripMenuItem
        '
        Me.AttendanceToolStripMenuItem.Name = "AttendanceToolStripMenuItem"
        resources.ApplyResources(Me.AttendanceToolStripMenuItem, "AttendanceToolStripMenuItem")
        '
        'LeaveApplicationsToolStripMenuItem
        '
        Me.LeaveApplicationsToolStripMenuItem.Name = "LeaveApplicationsToolStripMenuItem"
        resources.ApplyResources(Me.LeaveApplicationsToolStripMenuItem, "LeaveApplicationsToolStripMenuItem")
        '
        'LeaveTypeToolStripMenuItem
        '
        Me.LeaveTypeToolStripMenuItem.Name = "LeaveTypeToolStripMenuItem"
        resources.ApplyResources(Me.LeaveTypeToolStripMenuItem, "LeaveTypeToolStripMenuItem")
        '
        'DepartmentToolStripMenuItem
        '
        Me.DepartmentToolStripMenuItem.Name = "DepartmentToolStripMenuItem"
        resources.ApplyResources(Me.DepartmentToolStripMenuItem, "DepartmentToolStripMenuItem")
        '
        'DesignationToolStripMenuItem
        '
        Me.DesignationToolStripMenuItem.Name = "DesignationToolStripMenuItem"
        resources.ApplyResources(Me.DesignationToolStripMenuItem, "DesignationToolStripMenuItem")
        '
        'WorkingLocationToolStripMenuItem
        '
        Me.WorkingLocationToolStripMenuItem.Name = "WorkingLocationToolStripMenuItem"
        resources.ApplyResources(Me.WorkingLocationToolStripMenuItem, "WorkingLocationToolStripMenuItem")
        '
        'DocumentsRecordsToolStripMenuItem
        '
        Me.DocumentsRecordsToolStripMenuItem.Name = "DocumentsRecordsToolStripMenuItem"
        resources.ApplyResources(Me.DocumentsRecordsToolStripMenuItem, "DocumentsRecordsToolStripMenuItem")
        '
        'FinacialReportsToolStripMenuItem
        '
        Me.FinacialReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DayBookToolStripMenuItem3, Me.CounterRegisterToolStripMenuItem, Me.ReceiptReportToolStripMenuItem, Me.PaymentReportToolStripMenuItem, Me.ExpensesReportToolStripMenuItem, Me.TransactionReportToolStripMenuItem, Me.ProfitReportToolStripMenuItem, Me.DueReportToolStripMenuItem, Me.LedgerReportToolStripMenuItem, Me.ClientStatementToolStripMenuItem, Me.TrialBalanceReportToolStripMenuItem, Me.TradingPLAccountReportToolStripMenuItem, Me.IncomeAndExpenditureToolStripMenuItem1, Me.CashFlowReportToolStripMenuItem, Me.BalanceSheetToolStripMenuItem1, Me.VatReportToolStripMenuItem})
        Me.FinacialReportsToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.FinacialReportsToolStripMenuItem.Name = "FinacialReportsToolStripMenuItem"
        resources.ApplyResources(Me.FinacialReportsToolStripMenuItem, "FinacialReportsToolStripMenuItem")
        '
        'DayBookToolStripMenuItem3
        '
        Me.DayBookToolStripMenuItem3.Name = "DayBookToolStripMenuItem3"
        resources.ApplyResources(Me.DayBookToolStripMenuItem3, "DayBookToolStripMenuItem3")
        '
        'CounterRegisterToolStripMenuItem
        '
        Me.CounterRegisterToolStripMenuItem.Name = "CounterRegisterToolStripMenuItem"
        resources.ApplyResources(Me.CounterRegisterToolStripMenuItem, "CounterRegisterToolStripMenuItem")
        '
        'ReceiptReportToolStripMenuItem
        '
        Me.ReceiptReportToolStripMenuItem.Name = "ReceiptReportToolStripMenuItem"
        resources.ApplyResources(Me.ReceiptReportToolStripMenuItem, "ReceiptReportToolStripMenuItem")
        '
        'PaymentReportToolStripMenuItem
        '
        Me.PaymentReportToolStripMenuItem.Name = "PaymentReportToolStripMenuItem"
        resources.ApplyResources(Me.PaymentReportToolStripMenuItem, "PaymentReportToolStripMenuItem")
        '
        'ExpensesReportToolStripMenuItem
        '
        Me.ExpensesReportToolStripMenuItem.Name = "ExpensesReportToolStripMenuItem"
        resources.ApplyResources(Me.ExpensesReportToolStripMenuItem, "ExpensesReportToolStripMenuItem")
        '
        'TransactionReportToolStripMenuItem
        '
        Me.TransactionReportToolStripMenuItem.Name = "TransactionReportToolStripMenuItem"
        resources.ApplyResources(Me.TransactionReportToolStripMenuItem, "TransactionReportToolStripMenuItem")
        '
        'ProfitReportToolStripMenuItem
        '
        Me.ProfitReportToolStripMenuItem.Name = "ProfitReportToolStripMenuItem"
        resources.ApplyResources(Me.ProfitReportToolStripMenuItem, "ProfitReportToolStripMenuItem")
        '
        'DueReportToolStripMenuItem
        '
        Me.DueReportToolStripMenuItem.Name = "DueReportToolStripMenuItem"
        resources.ApplyResources(Me.DueReportToolStripMenuItem, "DueReportToolStripMenuItem")
        '
        'LedgerReportToolStripMenuItem
        '
        Me.LedgerReportToolStripMenuItem.Name = "LedgerReportToolStripMenuItem"
        resources.ApplyResources(Me.LedgerReportToolStripMenuItem, "LedgerReportToolStripMenuItem")
        '
        'ClientStatementToolStripMenuItem
        '
        Me.ClientStatementToolStripMenuItem.Name = "ClientStatementToolStripMenuItem"
        resources.ApplyResources(Me.ClientStatementToolStripMenuItem, "ClientStatementToolStripMenuItem")
        '
        'TrialBalanceReportToolStripMenuItem
        '
        Me.TrialBalanceReportToolStripMenuItem.Name = "TrialBalanceReportToolStripMenuItem"
        resources.ApplyResources(Me.TrialBalanceReportToolStripMenuItem, "TrialBalanceReportToolStripMenuItem")
        '
        'TradingPLAccountReportToolStripMenuItem
        '
        Me.TradingPLAccountReportToolStripMenuItem.Name = "TradingPLAccountReportToolStripMenuItem"
        resources.ApplyResources(Me.TradingPLAccountReportToolStripMenuItem, "TradingPLAccountReportToolStripMenuItem")
        '
        'IncomeAndExpenditureToolStripMenuItem1
        '
        Me.IncomeAndExpenditureToolStripMenuItem1.Name = "IncomeAndExpenditureToolStripMenuItem1"
        resources.ApplyResources(Me.IncomeAndExpenditureToolStripMenuItem1, "IncomeAndExpenditureToolStripMenuItem1")
        '
        'CashFlowReportToolStripMenuItem
        '
        Me.CashFlowReportToolStripMenuItem.Name = "CashFlowReportToolStripMenuItem"
        resources.ApplyResources(Me.CashFlowReportToolStripMenuItem, "CashFlowReportToolStripMenuItem")
        '
        'BalanceSheetToolStripMenuItem1
        '
        Me.BalanceSheetToolStripMenuItem1.Name = "BalanceSheetToolStripMenuItem1"
        resources.ApplyResources(Me.BalanceSheetToolStripMenuItem1, "BalanceSheetToolStripMenuItem1")
        '
        'VatReportToolStripMenuItem
        '
        Me.VatReportToolStripMenuItem.Name = "VatReportToolStripMenuItem"
        resources.ApplyResources(Me.VatReportToolStripMenuItem, "VatReportToolStripMenuItem")
        '
        'ReportsToolStripMenuItem
        '
        Me.ReportsToolStripMenuItem.BackColor = System.Drawing.Color.Transparent
        Me.ReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StockDetailsToolStripMenuItem, Me.SalesDetailsToolStripMenuItem, Me.PurchaseDetailsToolStripMenuItem, Me.SalesReturnToolStripMenuItem, Me.PurchaseReturnToolStripMenuItem, Me.ProductMasterToolStripMenuItem1, Me.CategoryToolStripMenuItem, Me.WarehouseToolStripMenuItem, Me.CustomerToolStripMenuItem, Me.SupplierToolStripMenuItem, Me.UserMasterToolStripMenuItem1, Me.ItemExpireDetailsToolStripMenuItem, Me.IncomeAndExpenditureReportToolStripMenuItem, Me.StockMovementDetailsToolStripMenuItem, Me.DeletedInvoiceToolStripMenuItem, Me.ToolStripMenuItem1, Me.DayWiseDetailsToolStripMenuItem, Me.GoodsTransferDetailsToolStripMenuItem, Me.OpeningStockToolStripMenuItem, Me.DamageItemsToolStripMenuItem, Me.QuotationReportToolStripMenuItem, Me.ContractReportToolStripMenuItem, Me.DeliveryChallanReportToolStripMenuItem, Me.SalesOrderToolStripMenuItem1, Me.PurchaseOrderToolStripMenuItem1, Me.ExpireDateReportToolStripMenuItem})
        Me.ReportsToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.ReportsToolStripMenuItem.Name = "ReportsToolStripMenuItem"
        resources.ApplyResources(Me.ReportsToolStripMenuItem, "ReportsToolStripMenuItem")
        '
        'StockDetailsToolStripMenuItem
        '
        Me.StockDetailsToolStripMenuItem.Name = "StockDetailsToolStripMenuItem"
        resources.ApplyResources(Me.StockDetailsToolStripMenuItem, "StockDetailsToolStripMenuItem")
        '
        'SalesDetailsToolStripMenuItem
        '
        Me.SalesDetailsToolStripMenuItem.Name = "SalesDetailsToolStripMenuItem"
        resources.ApplyResources(Me.SalesDetailsToolStripMenuItem, "SalesDetailsToolStripMenuItem")
        '
        'PurchaseDetailsToolStripMenuItem
        '
        Me.PurchaseDetailsToolStripMenuItem.Name = "PurchaseDetailsToolStripMenuItem"
        resources.ApplyResources(Me.PurchaseDetailsToolStripMenuItem, "PurchaseDetailsToolStripMenuItem")
        '
        'SalesReturnToolStripMenuItem
        '
        Me.SalesReturnToolStripMenuItem.Name = "SalesReturnToolStripMenuItem"
        resources.ApplyResources(Me.SalesReturnToolStripMenuItem, "SalesReturnToolStripMenuItem")
        '
        'PurchaseReturnToolStripMenuItem
        '
        Me.PurchaseReturnToolStripMenuItem.Name = "PurchaseReturnToolStripMenuItem"
        resources.ApplyResources(Me.PurchaseReturnToolStripMenuItem, "PurchaseReturnToolStripMenuItem")
        '
        'ProductMasterToolStripMenuItem1
        '
        Me.ProductMasterToolStripMenuItem1.Name = "ProductMasterToolStripMenuItem1"
        resources.ApplyResources(Me.ProductMasterToolStripMenuItem1, "ProductMasterToolStripMenuItem1")
        '
        'CategoryToolStripMenuItem
        '
        Me.CategoryToolStripMenuItem.Name = "CategoryToolStripMenuItem"
        resources.ApplyResources(Me.CategoryToolStripMenuItem, "CategoryToolStripMenuItem")
        '
        'WarehouseToolStripMenuItem
        '
        Me.WarehouseToolStripMenuItem.Name = "WarehouseToolStripMenuItem"
        resources.ApplyResources(Me.WarehouseToolStripMenuItem, "WarehouseToolStripMenuItem")
        '
        'CustomerToolStripMenuItem
        '
        Me.CustomerToolStripMenuItem.Name = "CustomerToolStripMenuItem"
        resources.ApplyResources(Me.CustomerToolStripMenuItem, "CustomerToolStripMenuItem")
        '
        'SupplierToolStripMenuItem
        '
        Me.SupplierToolStripMenuItem.Name = "SupplierToolStripMenuItem"
        resources.ApplyResources(Me.SupplierToolStripMenuItem, "SupplierToolStripMenuItem")
        '
        'UserMasterToolStripMenuItem1
        '
        Me.UserMasterToolStripMenuItem1.Name = "UserMasterToolStripMenuItem1"
        resources.ApplyResources(Me.UserMasterToolStripMenuItem1, "UserMasterToolStripMenuItem1")
        '
        'ItemExpireDetailsToolStripMenuItem
        '
        Me.ItemExpireDetailsToolStripMenuItem.Name = "ItemExpireDetailsToolStripMenuItem"
        resources.ApplyResources(Me.ItemExpireDetailsToolStripMenuItem, "ItemExpireDetailsToolStripMenuItem")
        '
        'IncomeAndExpenditureReportToolStripMenuItem
        '
        Me.IncomeAndExpenditureReportToolStripMenuItem.Name = "IncomeAndExpenditureReportToolStripMenuItem"
        resources.ApplyResources(Me.IncomeAndExpenditureReportToolStripMenuItem, "IncomeAndExpenditureReportToolStripMenuItem")
        '
        'StockMovementDetailsToolStripMenuItem
        '
        Me.StockMovementDetailsToolStripMenuItem.Name = "StockMovementDetailsToolStripMenuItem"
        resources.ApplyResources(Me.StockMovementDetailsToolStripMenuItem, "StockMovementDetailsToolStripMenuItem")
        '
        'DeletedInvoiceToolStripMenuItem
        '
        Me.DeletedInvoiceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeletesSalesInvoiceToolStripMenuItem, Me.DeletedPurchaseInvoiceToolStripMenuItem})
        Me.DeletedInvoiceToolStripMenuItem.Name = "DeletedInvoiceToolStripMenuItem"
        resources.ApplyResources(Me.DeletedInvoiceToolStripMenuItem, "DeletedInvoiceToolStripMenuItem")
        '
        'DeletesSalesInvoiceToolStripMenuItem
        '
        Me.DeletesSalesInvoiceToolStripMenuItem.Name = "DeletesSalesInvoiceToolStripMenuItem"
        resources.ApplyResources(Me.DeletesSalesInvoiceToolStripMenuItem, "DeletesSalesInvoiceToolStripMenuItem")
        '
        'DeletedPurchaseInvoiceToolStripMenuItem
        '
        Me.DeletedPurchaseInvoiceToolStripMenuItem.Name = "DeletedPurchaseInvoiceToolStripMenuItem"
        resources.ApplyResources(Me.DeletedPurchaseInvoiceToolStripMenuItem, "DeletedPurchaseInvoiceToolStripMenuItem")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditedSalesInvoiceToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'EditedSalesInvoiceToolStripMenuItem
        '
        Me.EditedSalesInvoiceToolStripMenuItem.Name = "EditedSalesInvoiceToolStripMenuItem"
        resources.ApplyResources(Me.EditedSalesInvoiceToolStripMenuItem, "EditedSalesInvoiceToolStripMenuItem")
        '
        'DayWiseDetailsToolStripMenuItem
        '
        Me.DayWiseDetailsToolStripMenuItem.Name = "DayWiseDetailsToolStripMenuItem"
        resources.ApplyResources(Me.DayWiseDetailsToolStripMenuItem, "DayWiseDetailsToolStripMenuItem")
        '
        'GoodsTransferDetailsToolStripMenuItem
        '
        Me.GoodsTransferDetailsToolStripMenuItem.Name = "GoodsTransferDetailsToolStripMenuItem"
        resources.ApplyResources(Me.GoodsTransferDetailsToolStripMenuItem, "GoodsTransferDetailsToolStripMenuItem")
        '
        'OpeningStockToolStripMenuItem
        '
        Me.OpeningStockToolStripMenuItem.Name = "OpeningStockToolStripMenuItem"
        resources.ApplyResources(Me.OpeningStockToolStripMenuItem, "OpeningStockToolStripMenuItem")
        '
        'DamageItemsToolStripMenuItem
        '
        Me.DamageItemsToolStripMenuItem.Name = "DamageItemsToolStripMenuItem"
        resources.ApplyResources(Me.DamageItemsToolStripMenuItem, "DamageItemsToolStripMenuItem")
        '
        'QuotationReportToolStripMenuItem
        '
        Me.QuotationReportToolStripMenuItem.Name = "QuotationReportToolStripMenuItem"
        resources.ApplyResources(Me.QuotationReportToolStripMenuItem, "QuotationReportToolStripMenuItem")
        '
        'ContractReportToolStripMenuItem
        '
        Me.ContractReportToolStripMenuItem.Name = "ContractReportToolStripMenuItem"
        resources.ApplyResources(Me.ContractReportToolStripMenuItem, "ContractReportToolStripMenuItem")
        '
        'DeliveryChallanReportToolStripMenuItem
        '
        Me.DeliveryChallanReportToolStripMenuItem.Name = "DeliveryChallanReportToolStripMenuItem"
        resources.ApplyResources(Me.DeliveryChallanReportToolStripMenuItem, "DeliveryChallanReportToolStripMenuItem")
        '
        'SalesOrderToolStripMenuItem1
        '
        Me.SalesOrderToolStripMenuItem1.Name = "SalesOrderToolStripMenuItem1"
        resources.ApplyResources(Me.SalesOrderToolStripMenuItem1, "SalesOrderToolStripMenuItem1")
        '
        'PurchaseOrderToolStripMenuItem1
        '
        Me.PurchaseOrderToolStripMenuItem1.Name = "PurchaseOrderToolStripMenuItem1"
        resources.ApplyResources(Me.PurchaseOrderToolStripMenuItem1, "PurchaseOrderToolStripMenuItem1")
        '
        'ExpireDateReportToolStripMenuItem
        '
        Me.ExpireDateReportToolStripMenuItem.Name = "ExpireDateReportToolStripMenuItem"
        resources.ApplyResources(Me.ExpireDateReportToolStripMenuItem, "ExpireDateReportToolStripMenuItem")
        '
        'StockStatusToolStripMenuItem1
        '
        Me.StockStatusToolStripMenuItem1.BackColor = System.Drawing.Color.Transparent
        Me.StockStatusToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ItemStockToolStripMenuItem, Me.ItemExpireStockToolStripMenuItem, Me.ItemHistoryToolStripMenuItem1})
        Me.StockStatusToolStripMenuItem1.ForeColor = System.Drawing.Color.White
        Me.StockStatusToolStripMenuItem1.Name = "StockStatusToolStripMenuItem1"
        resources.ApplyResources(Me.StockStatusToolStripMenuItem1, "StockStatusToolStripMenuItem1")
        '
        'ItemStockToolStripMenuItem
        '
        Me.ItemStockToolStripMenuItem.Name = "ItemStockToolStripMenuItem"
        resources.ApplyResources(Me.ItemStockToolStripMenuItem, "ItemStockToolStripMenuItem")
        '
        'ItemExpireStockToolStripMenuItem
        '
        Me.ItemExpireStockToolStripMenuItem.Name = "ItemExpireStockToolStripMenuItem"
        resources.ApplyResources(Me.ItemExpireStockToolStripMenuItem, "ItemExpireStockToolStripMenuItem")
        '
        'ItemHistoryToolStripMenuItem1
        '
        Me.ItemHistoryToolStripMenuItem1.Name = "ItemHistoryToolStripMenuItem1"
        resources.ApplyResources(Me.ItemHistoryToolStripMenuItem1, "ItemHistoryToolStripMenuItem1")
        '
        'ZatcaToolStripMenuItem
        '
        Me.ZatcaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZatcaInvoiceSubmissionToolStripMenuItem, Me.ZatcaReportToolStripMenuItem})
        Me.ZatcaToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.ZatcaToolStripMenuItem.Name = "ZatcaToolStripMenuItem"
        resources.ApplyResources(Me.ZatcaToolStripMenuItem, "ZatcaToolStripMenuItem")
        '
        'ZatcaInvoiceSubmissionToolStripMenuItem
        '
        Me.ZatcaInvoiceSubmissionToolStripMenuItem.Name = "ZatcaInvoiceSubmissionToolStripMenuItem"
        resources.ApplyResources(Me.ZatcaInvoiceSubmissionToolStripMenuItem, "ZatcaInvoiceSubmissionToolStripMenuItem")
        '
        'ZatcaReportToolStripMenuItem
        '
        Me.ZatcaReportToolStripMenuItem.Name = "ZatcaReportToolStripMenuItem"
        resources.ApplyResources(Me.ZatcaReportToolStripMenuItem, "ZatcaReportToolStripMenuItem")
        '
        'SettingsToolStripMenuItem1
        '
        Me.SettingsToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZatcaSettingsToolStripMenuItem, Me.VoucherSettingsToolStripMenuItem, Me.CompanyProfileToolStripMenuItem, Me.InvoicePrintFormatToolStripMenuItem, Me.SettingsToolStripMenuItem, Me.UserToolStripMenuItem, Me.TermsAndConditionsToolStripMenuItem, Me.BranchProfileToolStripMenuItem})
        Me.SettingsToolStripMenuItem1.ForeColor = System.Drawing.Color.White
        Me.SettingsToolStripMenuItem1.Name = "SettingsToolStripMenuItem1"
        resources.ApplyResources(Me.SettingsToolStripMenuItem1, "SettingsToolStripMenuItem1")
        '
        'ZatcaSettingsToolStripMenuItem
        '
        Me.ZatcaSettingsToolStripMenuItem.Name = "ZatcaSettingsToolStripMenuItem"
        resources.ApplyResources(Me.ZatcaSettingsToolStripMenuItem, "ZatcaSettingsToolStripMenuItem")
        '
        'VoucherSettingsToolStripMenuItem
        '
        Me.VoucherSettingsToolStripMenuItem.Name = "VoucherSettingsToolStripMenuItem"
        resources.ApplyResources(Me.VoucherSettingsToolStripMenuItem, "VoucherSettingsToolStripMenuItem")
        '
        'CompanyProfileToolStripMenuItem
        '
        Me.CompanyProfileToolStripMenuItem.Name = "CompanyProfileToolStripMenuItem"
        resources.ApplyResources(Me.CompanyProfileToolStripMenuItem, "CompanyProfileToolStripMenuItem")
        '
        'InvoicePrintFormatToolStripMenuItem
        '
        Me.InvoicePrintFormatToolStripMenuItem.Name = "InvoicePrintFormatToolStripMenuItem"
        resources.ApplyResources(Me.InvoicePrintFormatToolStripMenuItem, "InvoicePrintFormatToolStripMenuItem")
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        resources.ApplyResources(Me.SettingsToolStripMenuItem, "SettingsToolStripMenuItem")
        '
        'UserToolStripMenuItem
        '
        Me.UserToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UserManagementToolStripMenuItem1, Me.UserPermisionToolStripMenuItem, Me.UserDutyScheduleToolStripMenuItem})
        Me.UserToolStripMenuItem.Name = "UserToolStripMenuItem"
        resources.ApplyResources(Me.UserToolStripMenuItem, "UserToolStripMenuItem")
        '
        'UserManagementToolStripMenuItem1
        '
        Me.UserManagementToolStripMenuItem1.Name = "UserManagementToolStripMenuItem1"
        resources.ApplyResources(Me.UserManagementToolStripMenuItem1, "UserManagementToolStripMenuItem1")
        '
        'UserPermisionToolStripMenuItem
        '
        Me.UserPermisionToolStripMenuItem.Name = "UserPermisionToolStripMenuItem"
        resources.ApplyResources(Me.UserPermisionToolStripMenuItem, "UserPermisionToolStripMenuItem")
        '
        'UserDutyScheduleToolStripMenuItem
        '
        Me.UserDutyScheduleToolStripMenuItem.Name = "UserDutyScheduleToolStripMenuItem"
        resources.ApplyResources(Me.UserDutyScheduleToolStripMenuItem, "UserDutyScheduleToolStripMenuItem")
        '
        'TermsAndConditionsToolStripMenuItem
        '
        Me.TermsAndConditionsToolStripMenuItem.Name = "TermsAndConditionsToolStripMenuItem"
        resources.ApplyResources(Me.TermsAndConditionsToolStripMenuItem, "TermsAndConditionsToolStripMenuItem")
        '
        'BranchProfileToolStripMenuItem
        '
        Me.BranchProfileToolStripMenuItem.Name = "BranchProfileToolStripMenuItem"
        resources.ApplyResources(Me.BranchProfileToolStripMenuItem, "BranchProfileToolStripMenuItem")
        '
        'WindowsToolStripMenuItem
        '
        Me.WindowsToolStripMenuItem.BackColor = System.Drawing.Color.Transparent
        Me.WindowsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CloseAllToolStripMenuItem, Me.RegisterToolStripMenuItem, Me.AboutUsToolStripMenuItem, Me.BackupToolStripMenuItem})
        Me.WindowsToolStripMenuItem.ForeColor = System.Drawing.Color.White
        Me.WindowsToolStripMenuItem.Name = "WindowsToolStripMenuItem"
        resources.ApplyResources(Me.WindowsToolStripMenuItem, "WindowsToolStripMenuItem")
        '
        'CloseAllToolStripMenuItem
        '
        Me.CloseAllToolStripMenuItem.Name = "CloseAllToolStripMenuItem"
        resources.ApplyResources(Me.CloseAllToolStripMenuItem, "CloseAllToolStripMenuItem")
        '
        'RegisterToolStripMenuItem
        '
        Me.RegisterToolStripMenuItem.Name = "RegisterToolStripMenuItem"
        resources.ApplyResources(Me.RegisterToolStripMenuItem, "RegisterToolStripMenuItem")
        '
        'AboutUsToolStripMenuItem
        '
        Me.AboutUsToolStripMenuItem.Name = "AboutUsToolStripMenuItem"
        resources.ApplyResources(Me.AboutUsToolStripMenuItem, "AboutUsToolStripMenuItem")
        '
        'BackupToolStripMenuItem
        '
        Me.BackupToolStripMenuItem.Name = "BackupToolStripMenuItem"
        resources.ApplyResources(Me.BackupToolStripMenuItem, "BackupToolStripMenuItem")
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip1.BackgroundImage = My.Resources.Resources.tool_strip
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.CanOverflow = False
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(54, 54)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripButton9, Me.ToolStripSeparator10, Me.ToolStripButton2, Me.ToolStripSeparator9, Me.ToolStripButton11, Me.ToolStripSeparator11, Me.ToolStripButton15, Me.ToolStripSeparator15, Me.ToolStripButton12, Me.ToolStripSeparator12, Me.ToolStripButton10, Me.ToolStripSeparator2, Me.ToolStripButton13, Me.ToolStripSeparator13, Me.ToolStripButton16, Me.ToolStripSeparator16, Me.ToolStripButton3, Me.ToolStripSeparator3, Me.ToolStripButton6, Me.ToolStripSeparator5, Me.ToolStripButton5, Me.ToolStripSeparator6, Me.ToolStripButton7, Me.ToolStripSeparator7, Me.ToolStripButton14, Me.ToolStripSeparator14, Me.ToolStripButton17, Me.ToolStripSeparator17, Me.ToolStripButton8, Me.ToolStripSeparator8, Me.ToolStripButton4, Me.ToolStripSeparator19, Me.ToolStripButton18, Me.ToolStripSeparator18, Me.expirealertmainBtn, Me.ToolStripSeparator4, Me.invoiceSubmissionBtn, Me.ToolStripSeparator20, Me.pricecheckIcon, Me.ToolStripSeparator21, Me.dashboardTooltipbtn})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        '
        'ToolStripButton1
        '
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.purchase__1_
        Me.ToolStripButton1.Name = "ToolStripButton1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton9.Image = My.Resources.Resources.purchase_return
        resources.ApplyResources(Me.ToolStripButton9, "ToolStripButton9")
        Me.ToolStripButton9.Name = "ToolStripButton9"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        resources.ApplyResources(Me.ToolStripSeparator10, "ToolStripSeparator10")
        '
        'ToolStripButton2
        '
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        Me.ToolStripButton2.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = My.Resources.Resources.sale_copy
        Me.ToolStripButton2.Name = "ToolStripButton2"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        resources.ApplyResources(Me.ToolStripSeparator9, "ToolStripSeparator9")
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton11.Image = My.Resources.Resources.sales_return
        resources.ApplyResources(Me.ToolStripButton11, "ToolStripButton11")
        Me.ToolStripButton11.Name = "ToolStripButton11"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        resources.ApplyResources(Me.ToolStripSeparator11, "ToolStripSeparator11")
        '
        'ToolStripButton15
        '
        Me.ToolStripButton15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton15.Image = My.Resources.Resources.damaged
        resources.ApplyResources(Me.ToolStripButton15, "ToolStripButton15")
        Me.ToolStripButton15.Name = "ToolStripButton15"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        resources.ApplyResources(Me.ToolStripSeparator15, "ToolStripSeparator15")
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton12.Image = My.Resources.Resources.quota
        resources.ApplyResources(Me.ToolStripButton12, "ToolStripButton12")
        Me.ToolStripButton12.Name = "ToolStripButton12"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        resources.ApplyResources(Me.ToolStripSeparator12, "ToolStripSeparator12")
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton10.Image = My.Resources.Resources.goods_transfer
        resources.ApplyResources(Me.ToolStripButton10, "ToolStripButton10")
        Me.ToolStripButton10.Name = "ToolStripButton10"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'ToolStripButton13
        '
        Me.ToolStripButton13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton13.Image = My.Resources.Resources.meterial_return2
        resources.ApplyResources(Me.ToolStripButton13, "ToolStripButton13")
        Me.ToolStripButton13.Name = "ToolStripButton13"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        resources.ApplyResources(Me.ToolStripSeparator13, "ToolStripSeparator13")
        '
        'ToolStripButton16
        '
        Me.ToolStripButton16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton16.Image = My.Resources.Resources.opening
        resources.ApplyResources(Me.ToolStripButton16, "ToolStripButton16")
        Me.ToolStripButton16.Name = "ToolStripButton16"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        resources.ApplyResources(Me.ToolStripSeparator16, "ToolStripSeparator16")
        '
        'ToolStripButton3
        '
        resources.ApplyResources(Me.ToolStripButton3, "ToolStripButton3")
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = My.Resources.Resources.settings
        Me.ToolStripButton3.Name = "ToolStripButton3"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'ToolStripButton6
        '
        resources.ApplyResources(Me.ToolStripButton6, "ToolStripButton6")
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = My.Resources.Resources.barcode2
        Me.ToolStripButton6.Name = "ToolStripButton6"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'ToolStripButton5
        '
        resources.ApplyResources(Me.ToolStripButton5, "ToolStripButton5")
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = My.Resources.Resources.inventory_icon
        Me.ToolStripButton5.Name = "ToolStripButton5"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = My.Resources.Resources.vat
        resources.ApplyResources(Me.ToolStripButton7, "ToolStripButton7")
        Me.ToolStripButton7.Name = "ToolStripButton7"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton14.Image = My.Resources.Resources.balance_sheet
        resources.ApplyResources(Me.ToolStripButton14, "ToolStripButton14")
        Me.ToolStripButton14.Name = "ToolStripButton14"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        resources.ApplyResources(Me.ToolStripSeparator14, "ToolStripSeparator14")
        '
        'ToolStripButton17
        '
        Me.ToolStripButton17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton17.Image = My.Resources.Resources.document
        resources.ApplyResources(Me.ToolStripButton17, "ToolStripButton17")
        Me.ToolStripButton17.Name = "ToolStripButton17"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        resources.ApplyResources(Me.ToolStripSeparator17, "ToolStripSeparator17")
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Image = My.Resources.Resources.day_book
        resources.ApplyResources(Me.ToolStripButton8, "ToolStripButton8")
        Me.ToolStripButton8.Name = "ToolStripButton8"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = My.Resources.Resources.pos_terminal__1_
        resources.ApplyResources(Me.ToolStripButton4, "ToolStripButton4")
        Me.ToolStripButton4.Name = "ToolStripButton4"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        resources.ApplyResources(Me.ToolStripSeparator19, "ToolStripSeparator19")
        '
        'ToolStripButton18
        '
        Me.ToolStripButton18.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton18.Image = My.Resources.Resources.payroll_1
        resources.ApplyResources(Me.ToolStripButton18, "ToolStripButton18")
        Me.ToolStripButton18.Name = "ToolStripButton18"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        resources.ApplyResources(Me.ToolStripSeparator18, "ToolStripSeparator18")
        '
        'expirealertmainBtn
        '
        Me.expirealertmainBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.expirealertmainBtn.Image = My.Resources.Resources.time__1_
        resources.ApplyResources(Me.expirealertmainBtn, "expirealertmainBtn")
        Me.expirealertmainBtn.Name = "expirealertmainBtn"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'invoiceSubmissionBtn
        '
        Me.invoiceSubmissionBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.invoiceSubmissionBtn.Image = My.Resources.Resources.fatoora2
        resources.ApplyResources(Me.invoiceSubmissionBtn, "invoiceSubmissionBtn")
        Me.invoiceSubmissionBtn.Name = "invoiceSubmissionBtn"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        resources.ApplyResources(Me.ToolStripSeparator20, "ToolStripSeparator20")
        '
        'pricecheckIcon
        '
        Me.pricecheckIcon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.pricecheckIcon.Image = My.Resources.Resources._8019198
        resources.ApplyResources(Me.pricecheckIcon, "pricecheckIcon")
        Me.pricecheckIcon.Name = "pricecheckIcon"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        resources.ApplyResources(Me.ToolStripSeparator21, "ToolStripSeparator21")
        '
        'dashboardTooltipbtn
        '
        Me.dashboardTooltipbtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.dashboardTooltipbtn.Image = My.Resources.Resources.Dashboard
        resources.ApplyResources(Me.dashboardTooltipbtn, "dashboardTooltipbtn")
        Me.dashboardTooltipbtn.Name = "dashboardTooltipbtn"
        '
        'masterFlowLayoutPanel
        '
        Me.masterFlowLayoutPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.masterFlowLayoutPanel.Controls.Add(Me.Panel1)
        Me.masterFlowLayoutPanel.Controls.Add(Me.product_m_btn)
        Me.masterFlowLayoutPanel.Controls.Add(Me.category_m_btn)
        Me.masterFlowLayoutPanel.Controls.Add(Me.supplier_m_btn)
        Me.masterFlowLayoutPanel.Controls.Add(Me.customerMasterBtn)
        resources.ApplyResources(Me.masterFlowLayoutPanel, "masterFlowLayoutPanel")
        Me.masterFlowLayoutPanel.Name = "masterFlowLayoutPanel"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.close_btn)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'product_m_btn
        '
        Me.product_m_btn.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(136, Byte), Integer))
        resources.ApplyResources(Me.product_m_btn, "product_m_btn")
        Me.product_m_btn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.product_m_btn.FlatAppearance.BorderColor = System.Drawing.Color.Navy
        Me.product_m_btn.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.product_m_btn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.product_m_btn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.product_m_btn.ForeColor = System.Drawing.Color.Black
        Me.product_m_btn.Name = "product_m_btn"
        Me.product_m_btn.UseVisualStyleBackColor = False
        '
        'category_m_btn
        '
        Me.category_m_btn.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(136, Byte), Integer))
        resources.ApplyResources(Me.category_m_btn, "category_m_btn")
        Me.category_m_btn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.category_m_btn.FlatAppearance.BorderColor = System.Drawing.Color.Navy
        Me.category_m_btn.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.category_m_btn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.category_m_btn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.category_m_btn.ForeColor = System.Drawing.Color.Black
        Me.category_m_btn.Name = "category_m_btn"
        Me.category_m_btn.UseVisualStyleBackColor = False
        '
        'supplier_m_btn
        '
        Me.supplier_m_btn.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(136, Byte), Integer))
        resources.ApplyResources(Me.supplier_m_btn, "supplier_m_btn")
        Me.supplier_m_btn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.supplier_m_btn.FlatAppearance.BorderColor = System.Drawing.Color.Navy
        Me.supplier_m_btn.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.supplier_m_btn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.supplier_m_btn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.supplier_m_btn.ForeColor = System.Drawing.Color.Black
        Me.supplier_m_btn.Name = "supplier_m_btn"
        Me.supplier_m_btn.UseVisualStyleBackColor = False
        '
        'customerMasterBtn
        '
        Me.customerMasterBtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(136, Byte), Integer))
        resources.ApplyResources(Me.customerMasterBtn, "customerMasterBtn")
        Me.customerMasterBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.customerMasterBtn.FlatAppearance.BorderColor = System.Drawing.Color.Navy
        Me.customerMasterBtn.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.customerMasterBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.customerMasterBtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.customerMasterBtn.ForeColor = System.Drawing.Color.Black
        Me.customerMasterBtn.Name = "customerMasterBtn"
        Me.customerMasterBtn.UseVisualStyleBackColor = False
        '
        'menubarPanel
        '
        Me.menubarPanel.Controls.Add(Me.GunaElipsePanel1)
        resources.ApplyResources(Me.menubarPanel, "menubarPanel")
        Me.menubarPanel.Name = "menubarPanel"
        '
        'updationbtn
        '
        Me.updationbtn.BackColor = System.Drawing.Color.Yellow
        resources.ApplyResources(Me.updationbtn, "updationbtn")
        Me.updationbtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.updationbtn.FlatAppearance.BorderColor = System.Drawing.Color.Navy
        Me.updationbtn.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.updationbtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.updationbtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.updationbtn.ForeColor = System.Drawing.Color.Yellow
        Me.updationbtn.Name = "updationbtn"
        Me.updationbtn.UseVisualStyleBackColor = False
        '
        'PDFPurchaseInvoiceImportToolStripMenuItem
        '
        Me.PDFPurchaseInvoiceImportToolStripMenuItem.Name = "PDFPurchaseInvoiceImportToolStripMenuItem"
        resources.ApplyResources(Me.PDFPurchaseInvoiceImportToolStripMenuItem, "PDFPurchaseInvoiceImportToolStripMenuItem")
        '
        'inventory_management
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.menubarPanel)
        Me.Controls.Add(Me.masterFlowLayoutPanel)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.updationbtn)
        Me.Controls.Add(Me.alert_panel)
        Me.Controls.Add(Me.expire_lbl)
        Me.Controls.Add(Me.StatusStrip)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.IsMdiContainer = True
        Me.Name = "inventory_management"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.alert_panel.ResumeLayout(False)
        Me.alert_panel.PerformLayout()
        CType(Me.alert_image, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GunaElipsePanel1.ResumeLayout(False)
        Me.GunaElipsePanel1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.masterFlowLayoutPanel.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.menubarPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
