Partial Class inventory_management
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripSeparator16 As ToolStripSeparator
    Friend WithEvents ToolStripButton3 As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripButton6 As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripButton5 As ToolStripButton
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents ToolStripButton7 As ToolStripButton
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripButton14 As ToolStripButton
    Friend WithEvents ToolStripSeparator14 As ToolStripSeparator
    Friend WithEvents ToolStripButton17 As ToolStripButton
    Friend WithEvents ToolStripButton8 As ToolStripButton
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator17 As ToolStripSeparator
    Friend WithEvents ToolStripButton18 As ToolStripButton
    Friend WithEvents ToolStripSeparator18 As ToolStripSeparator
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents InvoiceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalesInvoiceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalesInvoicePOSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PurchaseInvoiceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents QuotationToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents GoodsTransferToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TransactionHistoryToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalesOrderToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContractInvoiceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeliveryNoteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PurchaseInvoiceToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents PurchaseInvoiceToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents PurchaseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PurchaseOrderToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VoucherEntryToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PaymentVoucherToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ReceiptVoucherToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContraVoucherToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JournalVoucherToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExpenseVoucherToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StockMaintainToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StockAdjustmentToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DateClosingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FinancialYearClosingToolStripMenuItem As ToolStripMenuItem
End Class
