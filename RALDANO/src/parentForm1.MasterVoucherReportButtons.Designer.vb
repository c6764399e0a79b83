Partial Class parentForm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents productmasterbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents categorymasterbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents unitmasterbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents transactionReportFlowpanel As FlowLayoutPanel
    Friend WithEvents salesrptbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents FlowLayoutPanel6 As FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel7 As FlowLayoutPanel
    Friend WithEvents usermangementbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents SettingsFlowLayoutPanel As FlowLayoutPanel
    Friend WithEvents zatcasettingsbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents accountgroupbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents ledgeraccountbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents natureofaccountsbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents FlowLayoutPanel9 As FlowLayoutPanel
    Friend WithEvents paymentVoucherBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents receiptVoucherBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents contraVoucherBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents journalVoucherBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents expenseVoucherBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents UtilitielsFlowLayoutPanel As FlowLayoutPanel
    Friend WithEvents barcodeprintbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents skutoupcconverterbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents barcodemergebtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents productlocationfinderbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents salesreturnrptbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents purchaserptbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents purchasereturnrptbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents salesorderrptbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents purchaseorderrptbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Quotationrptbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents contractrptbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents deliverychallanrptbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents damagerptbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents stockbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents vouchersettingsbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents settingsbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents openingstockrptbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents usersecuritybtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents purchaseorderbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents FlowLayoutPanel11 As FlowLayoutPanel
    Friend WithEvents damageditembtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents openingstockbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents stockadjustmentbtn As Guna.UI.WinForms.GunaButton
End Class
