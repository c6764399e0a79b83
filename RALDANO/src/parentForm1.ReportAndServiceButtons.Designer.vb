Partial Class parentForm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents daybookbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents taxreportbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents TabPage13 As TabPage
    Friend WithEvents FlowLayoutPanel13 As FlowLayoutPanel
    Friend WithEvents zatcainvoicesubmissionbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents CompanyProfileBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents invoiceFormatBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents ledgerReportBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents TabPage14 As TabPage
    Friend WithEvents masterrptBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents customerrpt_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents supplier_detailsBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents stockRpt_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents category_rpt_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents MasterFlowLayoutPanel As FlowLayoutPanel
    Friend WithEvents receipt_report_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents payment_report_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents expenses_report_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents TransactionReport_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents proft_rpt_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents updateBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents TabPage15 As TabPage
    Friend WithEvents FlowLayoutPanel15 As FlowLayoutPanel
    Friend WithEvents vehicleBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents submittion_rpt_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents SalesPOSbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents sales_returnPOSmainBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents expireMainBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents finiancialFlow2panel As FlowLayoutPanel
    Friend WithEvents customerstatementBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents TabPage16 As TabPage
    Friend WithEvents FlowLayoutPanel16 As FlowLayoutPanel
    Friend WithEvents seviceBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents ComplaintMasterBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents ClientsMergeBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents counterregisterBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents dutyschedulebtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents minimize_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents TrialBalanceRpt_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents duereportBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents tax_masterBtm As Guna.UI.WinForms.GunaButton
    Friend WithEvents PaymentMasterNtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents ProductBulkUpdationBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents SubCategyBtn As Guna.UI.WinForms.GunaButton
End Class
