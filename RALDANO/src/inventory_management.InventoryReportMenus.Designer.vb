Partial Class inventory_management
    Inherits System.Windows.Forms.Form

    Friend WithEvents InventoryToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProductMasterToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents CategoryToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents UnitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StoreToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ReportsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StockDetailsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalesDetailsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PurchaseDetailsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalesReturnToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PurchaseReturnToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProductMasterToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents CategoryToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WarehouseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CustomerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SupplierToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UserMasterToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ItemExpireDetailsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IncomeAndExpenditureReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StockMovementDetailsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeletedInvoiceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeletesSalesInvoiceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeletedPurchaseInvoiceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents EditedSalesInvoiceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DayWiseDetailsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GoodsTransferDetailsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpeningStockToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DamageItemsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents QuotationReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContractReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeliveryChallanReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SalesOrderToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents PurchaseOrderToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ExpireDateReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FinacialReportsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DayBookToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents VatReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LedgerReportToolStripMenuItem As ToolStripMenuItem
End Class
