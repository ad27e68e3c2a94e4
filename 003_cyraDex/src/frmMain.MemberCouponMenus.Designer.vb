Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripSeparator28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnMainStockControlStockAdjustmentByDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainSMS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SMSListingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreOrderListingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrderSummaryListingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpecialDayURLGeneratorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TableGroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EditItemsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ItemNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ItemPriceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PriceListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScheduleBackupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainMember As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainMemberPoint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnCustPointTransfer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnCustPointAdjustment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnCustPointTransHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnCustPointBalList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PointSummaryListingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnCustPointCommissionListing As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RedeemCheckListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainMemberDeposit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AxisDepositSummaryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AxisDepositDetailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainMemberTopUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MemberTransactionHistoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BalanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MemberAdjustmentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnMainCoupon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnCouponInfoList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator31 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnCouponTrnReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimeAttendanceListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimeAttendanceList24hoursToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimeAttByNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemsWithPropertiesListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemsMapPrinterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BlockListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
