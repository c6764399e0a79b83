Partial Class inventory_management
    Inherits System.Windows.Forms.Form

    Friend WithEvents ReceiptReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PaymentReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExpensesReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TransactionReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProfitReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StockStatusToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ItemStockToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ItemExpireStockToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ItemHistoryToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents SettingsToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ZatcaSettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VoucherSettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CompanyProfileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ZatcaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ZatcaInvoiceSubmissionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ZatcaReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WindowsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CloseAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RegisterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AboutUsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BackupToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GunaElipsePanel1 As Guna.UI.WinForms.GunaElipsePanel
    Friend WithEvents masterFlowLayoutPanel As FlowLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents menubarPanel As Panel
    Friend WithEvents expirealertmainBtn As ToolStripButton
    Friend WithEvents customerMasterBtn As Button
    Friend WithEvents invoiceSubmissionBtn As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ClientsMergeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As ToolStripSeparator
    Friend WithEvents ToolStripButton4 As ToolStripButton
    Friend WithEvents UserToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UserManagementToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents UserPermisionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UserDutyScheduleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CounterRegisterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As ToolStripSeparator
    Friend WithEvents pricecheckIcon As ToolStripButton
    Friend WithEvents PaymentTypeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TrialBalanceReportToolStripMenuItem As ToolStripMenuItem
End Class
