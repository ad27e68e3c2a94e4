Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents SalesItemReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StockCardsTransactionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StockBalanceReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainDeposit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainCustomerEyeRecord As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainStockControlAxisGenerateLens As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainStockControlBranchesStockTransaction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainSync As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BranchCheckDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesTargetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NegativeStockReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserLevelPermissionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesPaymentReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PurchaseHistoryReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CommissionReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangePasswordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StockCardsSummarryTransactionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DailyClosingReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainStockControlStockType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainStockControlStockGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StockLensBalanceReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainAccount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GSTAuditFileGAFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToAutoCountToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GSTCodeListingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RepaymentListingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GSTReturnFormToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgramControlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExpensesListingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainStockControlSalesInvoice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DOTransferListingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportMaintainanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StockPriceAdjustMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReindexDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainInvoice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KnockOffListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatementReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
