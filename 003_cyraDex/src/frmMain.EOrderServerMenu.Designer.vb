Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents BranchesStockTransactionByDetailsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SSTCodeListingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As ToolStripSeparator
    Friend WithEvents tmAlterRcp As Timer
    Friend WithEvents RecalculateMovingAverageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LogListingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SSTReturnFormToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FinancialDetailReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CustomerListingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MnMainC2B As ToolStripMenuItem
    Friend WithEvents InvestorBonusToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IBInfoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IBBalanceListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IBTransactionListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IBGenerateBonusToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator21 As ToolStripSeparator
    Friend WithEvents MnMainEorder As ToolStripMenuItem
    Friend WithEvents ImportExportItemToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ItemAddImageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MnMainStockControlBranchesPurchaseInOut As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator23 As ToolStripSeparator
    Friend WithEvents SendLogFileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DatabaseMaintananceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BalanceReportByCustomerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IBAdjustmentToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NavBarCtrl As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents SplitterControl1 As DevExpress.XtraEditors.SplitterControl
    Friend WithEvents MnMainStockControlStockRequest As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator24 As ToolStripSeparator
    Friend WithEvents MnMainSubMenu As ToolStripMenuItem
    Friend WithEvents MonthlyHQBranchPointAmountListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ResetPasswordToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TimeSessionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TableQRCodeToolStripMenuItem As ToolStripMenuItem

    Friend WithEvents MnEOrderSorting As ToolStripMenuItem
    Friend WithEvents MnEOrderSortingCat As ToolStripMenuItem
    Friend WithEvents MnEOrderSortingItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator25 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator26 As ToolStripSeparator
    Friend WithEvents MnMainEOrderSetting As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator27 As ToolStripSeparator
End Class
