Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents ReceiptListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainSalesReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainToolsManageDB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateVersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimeAttandanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimeScheduleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CategoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainStockControlSupplier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainStockControlPurchaseInOutTransaction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainLoyelty As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnMainLoyeltyReserveList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnMainLoyeltyMemberList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnMainLoyeltyRedeemMenuList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnMainLoyeltyMemberScanList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnMainLoyaltySendMsg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckForUpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnMainLoyaltyReceiptMessage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnMainLoyaltyActivateProduct As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaymentTypeListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsUploadRedeemItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CodeUploadListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents KitchenComputerizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainKtnCategory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainKtnCatSorting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainDebit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnMainNewCustomer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnMainCustomerList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnMainTopupAmount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainStockControlPrintBarcode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainStockControlImportMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnMainEODReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnMainMultidimensionalSales As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesPersonToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainMaintanance As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StockTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainSalesReport2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainStockControlReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainStockControlStockItemReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StockItemSalesReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClosingReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
