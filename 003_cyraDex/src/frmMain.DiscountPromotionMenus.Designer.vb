Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents BalanceReportByTransToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToSQLAccountToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainStockControlStockDeposit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainStockDepositList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnMainStockDepositBalanceReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainStockDepositTransactionReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PatchTransactionGSTCodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PatchDocumentPrefixToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesClosingReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainDiscountSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DiscountSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DiscountPermissionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DiscountOptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DailySalesSummaryReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreditNoteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StockItemListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesSummaryReportByCustomerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CashierStatusReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnMainStockControlSortingStockItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeBranchNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesSummaryByGSTCodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PurchaseSummaryReportByGSTCodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PromotionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PromotionSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PromotionListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LastSyncDateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnMainCateringReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemsWithStockItemsListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ItemPriceGroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SyncMemberOnlyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomerInfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomerListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainStockControlStockCommLvl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainPostChat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
