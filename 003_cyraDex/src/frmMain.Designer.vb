Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.mnMain = New System.Windows.Forms.MenuStrip()
        Me.MnMainSubMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainAdministration = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainAdministrationCompanyInformation = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeBranchNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnMainUserAccounts = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserLevelPermissionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangePasswordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainUnitSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainKitchenSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.PaymentTypeListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainAdvanceSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.PromotionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PromotionSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PromotionListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainDiscountSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiscountSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiscountPermissionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiscountOptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnMainCustomer = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomerInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomerListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetPasswordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainReports = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainSalesReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.DailySalesSummaryReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMainMultidimensionalSales = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainSalesReport2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesItemReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesSummaryReportByCustomerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesSummaryByGSTCodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseSummaryReportByGSTCodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.FinancialDetailReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CashierStatusReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DailyClosingReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesClosingReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClosingReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMainEODReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.CommissionReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesPaymentReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnMainOrderTransaction = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogListingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebtorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.TableGroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator()
        Me.TimeAttandanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeAttendanceListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeAttendanceList24hoursToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeAttByNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeScheduleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesPersonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainDeposit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainCustomerEyeRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalesTargetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainCatering = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainMenuItems = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ItemNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ItemPriceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PriceListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnMainMenuCategories = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainItemProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainItemPriceProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.ItemPriceGroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SortingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrderListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KitchenListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReceiptListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CategoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StockItemListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.KitchenComputerizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainKtnCategory = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainKtnCatSorting = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnMainCateringReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemsWithStockItemsListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemsWithPropertiesListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemsMapPrinterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControl = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControlStockItems = New System.Windows.Forms.ToolStripMenuItem()
        Me.StockPriceAdjustMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControlSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnMainStockControlStockCategories = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControlStockType = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControlStockGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControlStockCommLvl = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControlStockTransfer = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControlReceiveStockItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControlReorderStockItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControlSortingStockItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnMainStockControlSupplier = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnMainStockControlStockAdjustment = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControlStockAdjustmentByDetails = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControlStockAssemblyList = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControlPhysicalStockWorksheet = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControlStockAdjustmentList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnMainStockControlSalesInvoice = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControlStockTransactionList = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControlPurchaseInOutTransaction = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControlAxisGenerateLens = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnMainStockControlBranchesPurchaseInOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControlBranchesStockTransaction = New System.Windows.Forms.ToolStripMenuItem()
        Me.BranchesStockTransactionByDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnMainStockControlStockRequest = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnMainStockControlStockDeposit = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomerListingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockDepositList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnMainStockDepositBalanceReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockDepositTransactionReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControlPrintBarcode = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControlImportMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControlReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainStockControlStockItemReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.StockItemSalesReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StockBalanceReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StockCardsTransactionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StockCardsSummarryTransactionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NegativeStockReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseHistoryReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StockLensBalanceReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainMember = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainMemberPoint = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnCustPointTransfer = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnCustPointAdjustment = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnCustPointTransHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnCustPointBalList = New System.Windows.Forms.ToolStripMenuItem()
        Me.PointSummaryListingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnCustPointCommissionListing = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.RedeemCheckListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainMemberDeposit = New System.Windows.Forms.ToolStripMenuItem()
        Me.AxisDepositSummaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AxisDepositDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainMemberTopUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MemberTransactionHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BalanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MemberAdjustmentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainEorder = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainEOrderSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImportExportItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ItemAddImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnEOrderSorting = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnEOrderSortingCat = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnEOrderSortingItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.TimeSessionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableQRCodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpecialDayURLGeneratorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.PreOrderListingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrderSummaryListingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainInvoice = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreditNoteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.KnockOffListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatementReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BalanceReportByTransToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BalanceReportByCustomerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainCoupon = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnCouponInfoList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnCouponTrnReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainLoyelty = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMainLoyeltyReserveList = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsUploadRedeemItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMainLoyeltyRedeemMenuList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMainLoyeltyMemberList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMainLoyeltyMemberScanList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMainLoyaltySendMsg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMainLoyaltyReceiptMessage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMainLoyaltyActivateProduct = New System.Windows.Forms.ToolStripMenuItem()
        Me.CodeUploadListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainToolsBackup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScheduleBackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainLanguage = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainLanguageEnglish = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainLanguageChinese = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainToolsManageDB = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdateVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgramControlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportMaintainanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatabaseMaintananceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReindexDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PatchTransactionGSTCodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PatchDocumentPrefixToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecalculateMovingAverageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainLastClosingCash = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendLogFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportMenuStockItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainAccount = New System.Windows.Forms.ToolStripMenuItem()
        Me.SSTCodeListingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SSTReturnFormToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.GSTCodeListingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GSTReturnFormToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GSTAuditFileGAFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportToAutoCountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportToSQLAccountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.RepaymentListingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpensesListingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainSync = New System.Windows.Forms.ToolStripMenuItem()
        Me.BranchCheckDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DOTransferListingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.LastSyncDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SyncMemberOnlyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainC2B = New System.Windows.Forms.ToolStripMenuItem()
        Me.MonthlyHQBranchPointAmountListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InvestorBonusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IBInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IBAdjustmentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.IBGenerateBonusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.IBBalanceListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IBTransactionListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainMaintanance = New System.Windows.Forms.ToolStripMenuItem()
        Me.StockTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainSMS = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlockListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SMSListingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainPostChat = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainDebit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMainNewCustomer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMainCustomerList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMainTopupAmount = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnMainHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnMainHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForUpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmAlterRcp = New System.Windows.Forms.Timer(Me.components)
        Me.NavBarCtrl = New DevExpress.XtraNavBar.NavBarControl()
        Me.SplitterControl1 = New DevExpress.XtraEditors.SplitterControl()
        Me.mnMain.SuspendLayout()
        CType(Me.NavBarCtrl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mnMain
        '
        Me.mnMain.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnMainSubMenu, Me.MnMainAdministration, Me.MnMainCatering, Me.MnMainStockControl, Me.MnMainMember, Me.MnMainEorder, Me.MnMainInvoice, Me.MnMainCoupon, Me.MnMainLoyelty, Me.MnMainTools, Me.MnMainAccount, Me.MnMainSync, Me.MnMainC2B, Me.MnMainMaintanance, Me.MnMainSMS, Me.MnMainPostChat, Me.MnMainDebit, Me.MnMainWindow, Me.MnMainHelp})
        Me.mnMain.Location = New System.Drawing.Point(0, 0)
        Me.mnMain.MdiWindowListItem = Me.MnMainWindow
        Me.mnMain.Name = "mnMain"
        Me.mnMain.Padding = New System.Windows.Forms.Padding(4, 2, 0, 2)
        Me.mnMain.Size = New System.Drawing.Size(1205, 24)
        Me.mnMain.TabIndex = 0
        Me.mnMain.Text = "MenuStrip1"
        '
        'MnMainSubMenu
        '
        Me.MnMainSubMenu.Name = "MnMainSubMenu"
        Me.MnMainSubMenu.Size = New System.Drawing.Size(30, 20)
        Me.MnMainSubMenu.Text = "☰"
        '
        'MnMainAdministration
        '
        Me.MnMainAdministration.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnMainAdministrationCompanyInformation, Me.ChangeBranchNameToolStripMenuItem, Me.ToolStripSeparator7, Me.MnMainUserAccounts, Me.UserLevelPermissionToolStripMenuItem, Me.ChangePasswordToolStripMenuItem, Me.MnMainUnitSetup, Me.MnMainKitchenSetup, Me.PaymentTypeListToolStripMenuItem, Me.MnMainAdvanceSetting, Me.PromotionToolStripMenuItem, Me.MnMainDiscountSetting, Me.ToolStripSeparator8, Me.MnMainCustomer, Me.MnMainReports, Me.DebtorToolStripMenuItem, Me.ToolStripSeparator29, Me.TableGroupToolStripMenuItem, Me.CreateTableToolStripMenuItem, Me.ToolStripSeparator30, Me.TimeAttandanceToolStripMenuItem, Me.TimeScheduleToolStripMenuItem, Me.SalesPersonToolStripMenuItem, Me.MnMainDeposit, Me.MnMainCustomerEyeRecord, Me.SalesTargetToolStripMenuItem})
        Me.MnMainAdministration.Name = "MnMainAdministration"
        Me.MnMainAdministration.Size = New System.Drawing.Size(98, 20)
        Me.MnMainAdministration.Text = "&Administration"
        '
        'MnMainAdministrationCompanyInformation
        '
        Me.MnMainAdministrationCompanyInformation.Name = "MnMainAdministrationCompanyInformation"
        Me.MnMainAdministrationCompanyInformation.Size = New System.Drawing.Size(232, 22)
        Me.MnMainAdministrationCompanyInformation.Text = "Company Information"
        '
        'ChangeBranchNameToolStripMenuItem
        '
        Me.ChangeBranchNameToolStripMenuItem.Name = "ChangeBranchNameToolStripMenuItem"
        Me.ChangeBranchNameToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.ChangeBranchNameToolStripMenuItem.Text = "Change Branch Name"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(229, 6)
        '
        'MnMainUserAccounts
        '
        Me.MnMainUserAccounts.Name = "MnMainUserAccounts"
        Me.MnMainUserAccounts.Size = New System.Drawing.Size(232, 22)
        Me.MnMainUserAccounts.Text = "User Accounts"
        '
        'UserLevelPermissionToolStripMenuItem
        '
        Me.UserLevelPermissionToolStripMenuItem.Name = "UserLevelPermissionToolStripMenuItem"
        Me.UserLevelPermissionToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.UserLevelPermissionToolStripMenuItem.Text = "User Level Permission"
        '
        'ChangePasswordToolStripMenuItem
        '
        Me.ChangePasswordToolStripMenuItem.Name = "ChangePasswordToolStripMenuItem"
        Me.ChangePasswordToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.ChangePasswordToolStripMenuItem.Text = "Change Password"
        '
        'MnMainUnitSetup
        '
        Me.MnMainUnitSetup.Name = "MnMainUnitSetup"
        Me.MnMainUnitSetup.Size = New System.Drawing.Size(232, 22)
        Me.MnMainUnitSetup.Text = "Unit Setup"
        '
        'MnMainKitchenSetup
        '
        Me.MnMainKitchenSetup.Name = "MnMainKitchenSetup"
        Me.MnMainKitchenSetup.Size = New System.Drawing.Size(232, 22)
        Me.MnMainKitchenSetup.Text = "Department Setup"
        '
        'PaymentTypeListToolStripMenuItem
        '
        Me.PaymentTypeListToolStripMenuItem.Name = "PaymentTypeListToolStripMenuItem"
        Me.PaymentTypeListToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.PaymentTypeListToolStripMenuItem.Text = "Payment Type List"
        '
        'MnMainAdvanceSetting
        '
        Me.MnMainAdvanceSetting.Name = "MnMainAdvanceSetting"
        Me.MnMainAdvanceSetting.Size = New System.Drawing.Size(232, 22)
        Me.MnMainAdvanceSetting.Text = "Advance Setting"
        '
        'PromotionToolStripMenuItem
        '
        Me.PromotionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PromotionSetupToolStripMenuItem, Me.PromotionListToolStripMenuItem})
        Me.PromotionToolStripMenuItem.Name = "PromotionToolStripMenuItem"
        Me.PromotionToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.PromotionToolStripMenuItem.Text = "Promotion"
        '
        'PromotionSetupToolStripMenuItem
        '
        Me.PromotionSetupToolStripMenuItem.Name = "PromotionSetupToolStripMenuItem"
        Me.PromotionSetupToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.PromotionSetupToolStripMenuItem.Text = "Promotion Setup"
        '
        'PromotionListToolStripMenuItem
        '
        Me.PromotionListToolStripMenuItem.Name = "PromotionListToolStripMenuItem"
        Me.PromotionListToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.PromotionListToolStripMenuItem.Text = "Promotion List"
        '
        'MnMainDiscountSetting
        '
        Me.MnMainDiscountSetting.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DiscountSetupToolStripMenuItem, Me.DiscountPermissionToolStripMenuItem, Me.DiscountOptionToolStripMenuItem})
        Me.MnMainDiscountSetting.Name = "MnMainDiscountSetting"
        Me.MnMainDiscountSetting.Size = New System.Drawing.Size(232, 22)
        Me.MnMainDiscountSetting.Text = "Discount Setting"
        '
        'DiscountSetupToolStripMenuItem
        '
        Me.DiscountSetupToolStripMenuItem.Name = "DiscountSetupToolStripMenuItem"
        Me.DiscountSetupToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.DiscountSetupToolStripMenuItem.Text = "Discount Setup"
        '
        'DiscountPermissionToolStripMenuItem
        '
        Me.DiscountPermissionToolStripMenuItem.Name = "DiscountPermissionToolStripMenuItem"
        Me.DiscountPermissionToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.DiscountPermissionToolStripMenuItem.Text = "Discount Permission"
        '
        'DiscountOptionToolStripMenuItem
        '
        Me.DiscountOptionToolStripMenuItem.Name = "DiscountOptionToolStripMenuItem"
        Me.DiscountOptionToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.DiscountOptionToolStripMenuItem.Text = "Discount Option"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(229, 6)
        '
        'MnMainCustomer
        '
        Me.MnMainCustomer.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CustomerInfoToolStripMenuItem, Me.CustomerListToolStripMenuItem, Me.ResetPasswordToolStripMenuItem})
        Me.MnMainCustomer.Name = "MnMainCustomer"
        Me.MnMainCustomer.Size = New System.Drawing.Size(232, 22)
        Me.MnMainCustomer.Text = "Customer"
        '
        'CustomerInfoToolStripMenuItem
        '
        Me.CustomerInfoToolStripMenuItem.Name = "CustomerInfoToolStripMenuItem"
        Me.CustomerInfoToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.CustomerInfoToolStripMenuItem.Text = "Customer Info"
        '
        'CustomerListToolStripMenuItem
        '
        Me.CustomerListToolStripMenuItem.Name = "CustomerListToolStripMenuItem"
        Me.CustomerListToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.CustomerListToolStripMenuItem.Text = "Customer List"
        '
        'ResetPasswordToolStripMenuItem
        '
        Me.ResetPasswordToolStripMenuItem.Name = "ResetPasswordToolStripMenuItem"
        Me.ResetPasswordToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.ResetPasswordToolStripMenuItem.Text = "Reset Password"
        '
        'MnMainReports
        '
        Me.MnMainReports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnMainSalesReport, Me.DailySalesSummaryReportToolStripMenuItem, Me.mnMainMultidimensionalSales, Me.MnMainSalesReport2, Me.SalesItemReportToolStripMenuItem, Me.SalesSummaryReportByCustomerToolStripMenuItem, Me.SalesSummaryByGSTCodeToolStripMenuItem, Me.PurchaseSummaryReportByGSTCodeToolStripMenuItem, Me.ToolStripSeparator12, Me.FinancialDetailReportToolStripMenuItem, Me.CashierStatusReportToolStripMenuItem, Me.DailyClosingReportToolStripMenuItem, Me.SalesClosingReportToolStripMenuItem, Me.ClosingReportToolStripMenuItem, Me.mnMainEODReport, Me.ToolStripSeparator13, Me.CommissionReportToolStripMenuItem, Me.SalesPaymentReportToolStripMenuItem, Me.ToolStripSeparator14, Me.MnMainOrderTransaction, Me.LogListingToolStripMenuItem})
        Me.MnMainReports.Name = "MnMainReports"
        Me.MnMainReports.Size = New System.Drawing.Size(232, 22)
        Me.MnMainReports.Text = "Reports"
        '
        'MnMainSalesReport
        '
        Me.MnMainSalesReport.Name = "MnMainSalesReport"
        Me.MnMainSalesReport.Size = New System.Drawing.Size(281, 22)
        Me.MnMainSalesReport.Text = "Sales Report With Detail"
        '
        'DailySalesSummaryReportToolStripMenuItem
        '
        Me.DailySalesSummaryReportToolStripMenuItem.Name = "DailySalesSummaryReportToolStripMenuItem"
        Me.DailySalesSummaryReportToolStripMenuItem.Size = New System.Drawing.Size(281, 22)
        Me.DailySalesSummaryReportToolStripMenuItem.Text = "Daily Sales Summary Report"
        '
        'mnMainMultidimensionalSales
        '
        Me.mnMainMultidimensionalSales.Name = "mnMainMultidimensionalSales"
        Me.mnMainMultidimensionalSales.Size = New System.Drawing.Size(281, 22)
        Me.mnMainMultidimensionalSales.Text = "Multidimensional Sales Analysis"
        '
        'MnMainSalesReport2
        '
        Me.MnMainSalesReport2.Name = "MnMainSalesReport2"
        Me.MnMainSalesReport2.Size = New System.Drawing.Size(281, 22)
        Me.MnMainSalesReport2.Text = "Sales Transaction Report"
        '
        'SalesItemReportToolStripMenuItem
        '
        Me.SalesItemReportToolStripMenuItem.Name = "SalesItemReportToolStripMenuItem"
        Me.SalesItemReportToolStripMenuItem.Size = New System.Drawing.Size(281, 22)
        Me.SalesItemReportToolStripMenuItem.Text = "Sales Analysis Report"
        '
        'SalesSummaryReportByCustomerToolStripMenuItem
        '
        Me.SalesSummaryReportByCustomerToolStripMenuItem.Name = "SalesSummaryReportByCustomerToolStripMenuItem"
        Me.SalesSummaryReportByCustomerToolStripMenuItem.Size = New System.Drawing.Size(281, 22)
        Me.SalesSummaryReportByCustomerToolStripMenuItem.Text = "Sales Summary Report By Customer"
        '
        'SalesSummaryByGSTCodeToolStripMenuItem
        '
        Me.SalesSummaryByGSTCodeToolStripMenuItem.Name = "SalesSummaryByGSTCodeToolStripMenuItem"
        Me.SalesSummaryByGSTCodeToolStripMenuItem.Size = New System.Drawing.Size(281, 22)
        Me.SalesSummaryByGSTCodeToolStripMenuItem.Text = "Sales Summary Report By Tax Code"
        '
        'PurchaseSummaryReportByGSTCodeToolStripMenuItem
        '
        Me.PurchaseSummaryReportByGSTCodeToolStripMenuItem.Name = "PurchaseSummaryReportByGSTCodeToolStripMenuItem"
        Me.PurchaseSummaryReportByGSTCodeToolStripMenuItem.Size = New System.Drawing.Size(281, 22)
        Me.PurchaseSummaryReportByGSTCodeToolStripMenuItem.Text = "Purchase Summary Report By Tax Code"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(278, 6)
        '
        'FinancialDetailReportToolStripMenuItem
        '
        Me.FinancialDetailReportToolStripMenuItem.Name = "FinancialDetailReportToolStripMenuItem"
        Me.FinancialDetailReportToolStripMenuItem.Size = New System.Drawing.Size(281, 22)
        Me.FinancialDetailReportToolStripMenuItem.Text = "Financial Detail Report"
        '
        'CashierStatusReportToolStripMenuItem
        '
        Me.CashierStatusReportToolStripMenuItem.Name = "CashierStatusReportToolStripMenuItem"
        Me.CashierStatusReportToolStripMenuItem.Size = New System.Drawing.Size(281, 22)
        Me.CashierStatusReportToolStripMenuItem.Text = "Cashier Status Report"
        '
        'DailyClosingReportToolStripMenuItem
        '
        Me.DailyClosingReportToolStripMenuItem.Name = "DailyClosingReportToolStripMenuItem"
        Me.DailyClosingReportToolStripMenuItem.Size = New System.Drawing.Size(281, 22)
        Me.DailyClosingReportToolStripMenuItem.Text = "Daily Closing Report"
        '
        'SalesClosingReportToolStripMenuItem
        '
        Me.SalesClosingReportToolStripMenuItem.Name = "SalesClosingReportToolStripMenuItem"
        Me.SalesClosingReportToolStripMenuItem.Size = New System.Drawing.Size(281, 22)
        Me.SalesClosingReportToolStripMenuItem.Text = "Cash Sales Closing Report"
        '
        'ClosingReportToolStripMenuItem
        '
        Me.ClosingReportToolStripMenuItem.Name = "ClosingReportToolStripMenuItem"
        Me.ClosingReportToolStripMenuItem.Size = New System.Drawing.Size(281, 22)
        Me.ClosingReportToolStripMenuItem.Text = "Closing Report"
        '
        'mnMainEODReport
        '
        Me.mnMainEODReport.Name = "mnMainEODReport"
        Me.mnMainEODReport.Size = New System.Drawing.Size(281, 22)
        Me.mnMainEODReport.Text = "EOD Report"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(278, 6)
        '
        'CommissionReportToolStripMenuItem
        '
        Me.CommissionReportToolStripMenuItem.Name = "CommissionReportToolStripMenuItem"
        Me.CommissionReportToolStripMenuItem.Size = New System.Drawing.Size(281, 22)
        Me.CommissionReportToolStripMenuItem.Text = "Commission Report"
        '
        'SalesPaymentReportToolStripMenuItem
        '
        Me.SalesPaymentReportToolStripMenuItem.Name = "SalesPaymentReportToolStripMenuItem"
        Me.SalesPaymentReportToolStripMenuItem.Size = New System.Drawing.Size(281, 22)
        Me.SalesPaymentReportToolStripMenuItem.Text = "Sales Payment Report"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(278, 6)
        '
        'MnMainOrderTransaction
        '
        Me.MnMainOrderTransaction.Name = "MnMainOrderTransaction"
        Me.MnMainOrderTransaction.Size = New System.Drawing.Size(281, 22)
        Me.MnMainOrderTransaction.Text = "Order Transaction"
        '
        'LogListingToolStripMenuItem
        '
        Me.LogListingToolStripMenuItem.Name = "LogListingToolStripMenuItem"
        Me.LogListingToolStripMenuItem.Size = New System.Drawing.Size(281, 22)
        Me.LogListingToolStripMenuItem.Text = "Log Listing"
        '
        'DebtorToolStripMenuItem
        '
        Me.DebtorToolStripMenuItem.Name = "DebtorToolStripMenuItem"
        Me.DebtorToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.DebtorToolStripMenuItem.Text = "Debtor"
        Me.DebtorToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(229, 6)
        '
        'TableGroupToolStripMenuItem
        '
        Me.TableGroupToolStripMenuItem.Name = "TableGroupToolStripMenuItem"
        Me.TableGroupToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.TableGroupToolStripMenuItem.Text = "Table Group"
        '
        'CreateTableToolStripMenuItem
        '
        Me.CreateTableToolStripMenuItem.Name = "CreateTableToolStripMenuItem"
        Me.CreateTableToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.CreateTableToolStripMenuItem.Text = "Create Table"
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New System.Drawing.Size(229, 6)
        '
        'TimeAttandanceToolStripMenuItem
        '
        Me.TimeAttandanceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TimeAttendanceListToolStripMenuItem, Me.TimeAttendanceList24hoursToolStripMenuItem, Me.TimeAttByNameToolStripMenuItem})
        Me.TimeAttandanceToolStripMenuItem.Name = "TimeAttandanceToolStripMenuItem"
        Me.TimeAttandanceToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.TimeAttandanceToolStripMenuItem.Text = "Time Attendance"
        '
        'TimeAttendanceListToolStripMenuItem
        '
        Me.TimeAttendanceListToolStripMenuItem.Name = "TimeAttendanceListToolStripMenuItem"
        Me.TimeAttendanceListToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.TimeAttendanceListToolStripMenuItem.Text = "Time Attendance List"
        '
        'TimeAttendanceList24hoursToolStripMenuItem
        '
        Me.TimeAttendanceList24hoursToolStripMenuItem.Name = "TimeAttendanceList24hoursToolStripMenuItem"
        Me.TimeAttendanceList24hoursToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.TimeAttendanceList24hoursToolStripMenuItem.Text = "Time Attendance List (24 hours)"
        '
        'TimeAttByNameToolStripMenuItem
        '
        Me.TimeAttByNameToolStripMenuItem.Name = "TimeAttByNameToolStripMenuItem"
        Me.TimeAttByNameToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.TimeAttByNameToolStripMenuItem.Text = "Time Attendance By Name"
        '
        'TimeScheduleToolStripMenuItem
        '
        Me.TimeScheduleToolStripMenuItem.Name = "TimeScheduleToolStripMenuItem"
        Me.TimeScheduleToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.TimeScheduleToolStripMenuItem.Text = "Time Schedule"
        Me.TimeScheduleToolStripMenuItem.Visible = False
        '
        'SalesPersonToolStripMenuItem
        '
        Me.SalesPersonToolStripMenuItem.Name = "SalesPersonToolStripMenuItem"
        Me.SalesPersonToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.SalesPersonToolStripMenuItem.Text = "Sales Person"
        '
        'MnMainDeposit
        '
        Me.MnMainDeposit.Name = "MnMainDeposit"
        Me.MnMainDeposit.Size = New System.Drawing.Size(232, 22)
        Me.MnMainDeposit.Text = "Deposit"
        '
        'MnMainCustomerEyeRecord
        '
        Me.MnMainCustomerEyeRecord.Name = "MnMainCustomerEyeRecord"
        Me.MnMainCustomerEyeRecord.Size = New System.Drawing.Size(232, 22)
        Me.MnMainCustomerEyeRecord.Text = "Customer Prescription Record"
        '
        'SalesTargetToolStripMenuItem
        '
        Me.SalesTargetToolStripMenuItem.Name = "SalesTargetToolStripMenuItem"
        Me.SalesTargetToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.SalesTargetToolStripMenuItem.Text = "Sales Target"
        '
        'MnMainCatering
        '
        Me.MnMainCatering.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnMainMenuItems, Me.EditItemsToolStripMenuItem, Me.ToolStripSeparator4, Me.MnMainMenuCategories, Me.MnMainItemProperties, Me.MnMainItemPriceProperties, Me.ItemPriceGroupToolStripMenuItem, Me.ToolStripSeparator3, Me.SortingToolStripMenuItem, Me.ToolStripSeparator9, Me.KitchenComputerizeToolStripMenuItem, Me.ExportItemToolStripMenuItem, Me.ToolStripSeparator16, Me.MnMainCateringReport})
        Me.MnMainCatering.Name = "MnMainCatering"
        Me.MnMainCatering.Size = New System.Drawing.Size(64, 20)
        Me.MnMainCatering.Text = "&Catering"
        '
        'MnMainMenuItems
        '
        Me.MnMainMenuItems.Name = "MnMainMenuItems"
        Me.MnMainMenuItems.Size = New System.Drawing.Size(185, 22)
        Me.MnMainMenuItems.Text = "Menu Items"
        '
        'EditItemsToolStripMenuItem
        '
        Me.EditItemsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ItemNameToolStripMenuItem, Me.ItemPriceToolStripMenuItem, Me.PriceListToolStripMenuItem})
        Me.EditItemsToolStripMenuItem.Name = "EditItemsToolStripMenuItem"
        Me.EditItemsToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.EditItemsToolStripMenuItem.Text = "Edit Items"
        '
        'ItemNameToolStripMenuItem
        '
        Me.ItemNameToolStripMenuItem.Name = "ItemNameToolStripMenuItem"
        Me.ItemNameToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.ItemNameToolStripMenuItem.Text = "Item Name"
        '
        'ItemPriceToolStripMenuItem
        '
        Me.ItemPriceToolStripMenuItem.Name = "ItemPriceToolStripMenuItem"
        Me.ItemPriceToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.ItemPriceToolStripMenuItem.Text = "Item Price"
        '
        'PriceListToolStripMenuItem
        '
        Me.PriceListToolStripMenuItem.Name = "PriceListToolStripMenuItem"
        Me.PriceListToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.PriceListToolStripMenuItem.Text = "Price List"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(182, 6)
        '
        'MnMainMenuCategories
        '
        Me.MnMainMenuCategories.Name = "MnMainMenuCategories"
        Me.MnMainMenuCategories.Size = New System.Drawing.Size(185, 22)
        Me.MnMainMenuCategories.Text = "Menu Categories"
        '
        'MnMainItemProperties
        '
        Me.MnMainItemProperties.Name = "MnMainItemProperties"
        Me.MnMainItemProperties.Size = New System.Drawing.Size(185, 22)
        Me.MnMainItemProperties.Text = "Item Properties"
        '
        'MnMainItemPriceProperties
        '
        Me.MnMainItemPriceProperties.Name = "MnMainItemPriceProperties"
        Me.MnMainItemPriceProperties.Size = New System.Drawing.Size(185, 22)
        Me.MnMainItemPriceProperties.Text = "Item Price Properties"
        '
        'ItemPriceGroupToolStripMenuItem
        '
        Me.ItemPriceGroupToolStripMenuItem.Name = "ItemPriceGroupToolStripMenuItem"
        Me.ItemPriceGroupToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.ItemPriceGroupToolStripMenuItem.Text = "Item Price Group"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(182, 6)
        '
        'SortingToolStripMenuItem
        '
        Me.SortingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OrderListToolStripMenuItem, Me.KitchenListToolStripMenuItem, Me.ReceiptListToolStripMenuItem, Me.CategoryToolStripMenuItem, Me.StockItemListToolStripMenuItem})
        Me.SortingToolStripMenuItem.Name = "SortingToolStripMenuItem"
        Me.SortingToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SortingToolStripMenuItem.Text = "Sorting"
        '
        'OrderListToolStripMenuItem
        '
        Me.OrderListToolStripMenuItem.Name = "OrderListToolStripMenuItem"
        Me.OrderListToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.OrderListToolStripMenuItem.Text = "Order List"
        '
        'KitchenListToolStripMenuItem
        '
        Me.KitchenListToolStripMenuItem.Name = "KitchenListToolStripMenuItem"
        Me.KitchenListToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.KitchenListToolStripMenuItem.Text = "Kitchen List"
        '
        'ReceiptListToolStripMenuItem
        '
        Me.ReceiptListToolStripMenuItem.Name = "ReceiptListToolStripMenuItem"
        Me.ReceiptListToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.ReceiptListToolStripMenuItem.Text = "Receipt List"
        '
        'CategoryToolStripMenuItem
        '
        Me.CategoryToolStripMenuItem.Name = "CategoryToolStripMenuItem"
        Me.CategoryToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.CategoryToolStripMenuItem.Text = "Category"
        '
        'StockItemListToolStripMenuItem
        '
        Me.StockItemListToolStripMenuItem.Name = "StockItemListToolStripMenuItem"
        Me.StockItemListToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.StockItemListToolStripMenuItem.Text = "Stock Item List"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(182, 6)
        '
        'KitchenComputerizeToolStripMenuItem
        '
        Me.KitchenComputerizeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnMainKtnCategory, Me.MnMainKtnCatSorting})
        Me.KitchenComputerizeToolStripMenuItem.Name = "KitchenComputerizeToolStripMenuItem"
        Me.KitchenComputerizeToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.KitchenComputerizeToolStripMenuItem.Text = "Kitchen Computerize"
        Me.KitchenComputerizeToolStripMenuItem.Visible = False
        '
        'MnMainKtnCategory
        '
        Me.MnMainKtnCategory.Name = "MnMainKtnCategory"
        Me.MnMainKtnCategory.Size = New System.Drawing.Size(206, 22)
        Me.MnMainKtnCategory.Text = "Kitchen Item Category"
        '
        'MnMainKtnCatSorting
        '
        Me.MnMainKtnCatSorting.Name = "MnMainKtnCatSorting"
        Me.MnMainKtnCatSorting.Size = New System.Drawing.Size(206, 22)
        Me.MnMainKtnCatSorting.Text = "Kitchen Category Sorting"
        '
        'ExportItemToolStripMenuItem
        '
        Me.ExportItemToolStripMenuItem.Name = "ExportItemToolStripMenuItem"
        Me.ExportItemToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.ExportItemToolStripMenuItem.Text = "Export Item"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(182, 6)
        '
        'MnMainCateringReport
        '
        Me.MnMainCateringReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemsWithStockItemsListToolStripMenuItem, Me.MenuItemsWithPropertiesListToolStripMenuItem, Me.MenuItemsMapPrinterToolStripMenuItem})
        Me.MnMainCateringReport.Name = "MnMainCateringReport"
        Me.MnMainCateringReport.Size = New System.Drawing.Size(185, 22)
        Me.MnMainCateringReport.Text = "Report"
        '
        'MenuItemsWithStockItemsListToolStripMenuItem
        '
        Me.MenuItemsWithStockItemsListToolStripMenuItem.Name = "MenuItemsWithStockItemsListToolStripMenuItem"
        Me.MenuItemsWithStockItemsListToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.MenuItemsWithStockItemsListToolStripMenuItem.Text = "Menu Items With Stock Items List"
        '
        'MenuItemsWithPropertiesListToolStripMenuItem
        '
        Me.MenuItemsWithPropertiesListToolStripMenuItem.Name = "MenuItemsWithPropertiesListToolStripMenuItem"
        Me.MenuItemsWithPropertiesListToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.MenuItemsWithPropertiesListToolStripMenuItem.Text = "Menu Items With Properties List"
        '
        'MenuItemsMapPrinterToolStripMenuItem
        '
        Me.MenuItemsMapPrinterToolStripMenuItem.Name = "MenuItemsMapPrinterToolStripMenuItem"
        Me.MenuItemsMapPrinterToolStripMenuItem.Size = New System.Drawing.Size(250, 22)
        Me.MenuItemsMapPrinterToolStripMenuItem.Text = "Menu Item Mapping Printer List"
        '
        'MnMainStockControl
        '
        Me.MnMainStockControl.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnMainStockControlStockItems, Me.StockPriceAdjustMenuItem, Me.MnMainStockControlSep1, Me.MnMainStockControlStockCategories, Me.MnMainStockControlStockType, Me.MnMainStockControlStockGroup, Me.MnMainStockControlStockCommLvl, Me.MnMainStockControlStockTransfer, Me.MnMainStockControlReceiveStockItem, Me.MnMainStockControlReorderStockItem, Me.MnMainStockControlSortingStockItem, Me.ToolStripSeparator1, Me.MnMainStockControlSupplier, Me.ToolStripSeparator28, Me.MnMainStockControlStockAdjustment, Me.MnMainStockControlStockAdjustmentByDetails, Me.MnMainStockControlStockAssemblyList, Me.MnMainStockControlPhysicalStockWorksheet, Me.MnMainStockControlStockAdjustmentList, Me.ToolStripSeparator2, Me.MnMainStockControlSalesInvoice, Me.MnMainStockControlStockTransactionList, Me.MnMainStockControlPurchaseInOutTransaction, Me.MnMainStockControlAxisGenerateLens, Me.ToolStripSeparator22, Me.MnMainStockControlBranchesPurchaseInOut, Me.MnMainStockControlBranchesStockTransaction, Me.BranchesStockTransactionByDetailsToolStripMenuItem, Me.ToolStripSeparator23, Me.MnMainStockControlStockRequest, Me.ToolStripSeparator24, Me.MnMainStockControlStockDeposit, Me.MnMainStockControlPrintBarcode, Me.MnMainStockControlImportMenu, Me.MnMainStockControlReport})
        Me.MnMainStockControl.Name = "MnMainStockControl"
        Me.MnMainStockControl.Size = New System.Drawing.Size(91, 20)
        Me.MnMainStockControl.Text = "Stock Control"
        '
        'MnMainStockControlStockItems
        '
        Me.MnMainStockControlStockItems.Name = "MnMainStockControlStockItems"
        Me.MnMainStockControlStockItems.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlStockItems.Text = "Stock Items"
        '
        'StockPriceAdjustMenuItem
        '
        Me.StockPriceAdjustMenuItem.Name = "StockPriceAdjustMenuItem"
        Me.StockPriceAdjustMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.StockPriceAdjustMenuItem.Text = "Stock Price Adjust"
        '
        'MnMainStockControlSep1
        '
        Me.MnMainStockControlSep1.Name = "MnMainStockControlSep1"
        Me.MnMainStockControlSep1.Size = New System.Drawing.Size(269, 6)
        '
        'MnMainStockControlStockCategories
        '
        Me.MnMainStockControlStockCategories.Name = "MnMainStockControlStockCategories"
        Me.MnMainStockControlStockCategories.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlStockCategories.Text = "Stock Categories"
        '
        'MnMainStockControlStockType
        '
        Me.MnMainStockControlStockType.Name = "MnMainStockControlStockType"
        Me.MnMainStockControlStockType.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlStockType.Text = "Stock Type"
        '
        'MnMainStockControlStockGroup
        '
        Me.MnMainStockControlStockGroup.Name = "MnMainStockControlStockGroup"
        Me.MnMainStockControlStockGroup.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlStockGroup.Text = "Stock Group"
        '
        'MnMainStockControlStockCommLvl
        '
        Me.MnMainStockControlStockCommLvl.Name = "MnMainStockControlStockCommLvl"
        Me.MnMainStockControlStockCommLvl.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlStockCommLvl.Text = "Stock Commission Level"
        '
        'MnMainStockControlStockTransfer
        '
        Me.MnMainStockControlStockTransfer.Name = "MnMainStockControlStockTransfer"
        Me.MnMainStockControlStockTransfer.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlStockTransfer.Text = "Stock Transfer"
        Me.MnMainStockControlStockTransfer.Visible = False
        '
        'MnMainStockControlReceiveStockItem
        '
        Me.MnMainStockControlReceiveStockItem.Name = "MnMainStockControlReceiveStockItem"
        Me.MnMainStockControlReceiveStockItem.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlReceiveStockItem.Text = "Receive Stock Item"
        Me.MnMainStockControlReceiveStockItem.Visible = False
        '
        'MnMainStockControlReorderStockItem
        '
        Me.MnMainStockControlReorderStockItem.Name = "MnMainStockControlReorderStockItem"
        Me.MnMainStockControlReorderStockItem.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlReorderStockItem.Text = "Reorder Stock Item"
        '
        'MnMainStockControlSortingStockItem
        '
        Me.MnMainStockControlSortingStockItem.Name = "MnMainStockControlSortingStockItem"
        Me.MnMainStockControlSortingStockItem.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlSortingStockItem.Text = "Sorting Stock Item"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(269, 6)
        '
        'MnMainStockControlSupplier
        '
        Me.MnMainStockControlSupplier.Name = "MnMainStockControlSupplier"
        Me.MnMainStockControlSupplier.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlSupplier.Text = "Supplier"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(269, 6)
        '
        'MnMainStockControlStockAdjustment
        '
        Me.MnMainStockControlStockAdjustment.Name = "MnMainStockControlStockAdjustment"
        Me.MnMainStockControlStockAdjustment.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlStockAdjustment.Text = "Stock Adjustment"
        '
        'MnMainStockControlStockAdjustmentByDetails
        '
        Me.MnMainStockControlStockAdjustmentByDetails.Name = "MnMainStockControlStockAdjustmentByDetails"
        Me.MnMainStockControlStockAdjustmentByDetails.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlStockAdjustmentByDetails.Text = "Stock Adjustment by Details"
        '
        'MnMainStockControlStockAssemblyList
        '
        Me.MnMainStockControlStockAssemblyList.Name = "MnMainStockControlStockAssemblyList"
        Me.MnMainStockControlStockAssemblyList.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlStockAssemblyList.Text = "Stock Assembly"
        '
        'MnMainStockControlPhysicalStockWorksheet
        '
        Me.MnMainStockControlPhysicalStockWorksheet.Name = "MnMainStockControlPhysicalStockWorksheet"
        Me.MnMainStockControlPhysicalStockWorksheet.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlPhysicalStockWorksheet.Text = "Physical Stock Worksheet"
        '
        'MnMainStockControlStockAdjustmentList
        '
        Me.MnMainStockControlStockAdjustmentList.Name = "MnMainStockControlStockAdjustmentList"
        Me.MnMainStockControlStockAdjustmentList.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlStockAdjustmentList.Text = "Stock Adjustment List"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(269, 6)
        '
        'MnMainStockControlSalesInvoice
        '
        Me.MnMainStockControlSalesInvoice.Name = "MnMainStockControlSalesInvoice"
        Me.MnMainStockControlSalesInvoice.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlSalesInvoice.Text = "Sales Invoice"
        '
        'MnMainStockControlStockTransactionList
        '
        Me.MnMainStockControlStockTransactionList.Name = "MnMainStockControlStockTransactionList"
        Me.MnMainStockControlStockTransactionList.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlStockTransactionList.Text = "Stock Transaction Enquiry"
        '
        'MnMainStockControlPurchaseInOutTransaction
        '
        Me.MnMainStockControlPurchaseInOutTransaction.Name = "MnMainStockControlPurchaseInOutTransaction"
        Me.MnMainStockControlPurchaseInOutTransaction.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlPurchaseInOutTransaction.Text = "Purchase In/Out Transaction"
        '
        'MnMainStockControlAxisGenerateLens
        '
        Me.MnMainStockControlAxisGenerateLens.Name = "MnMainStockControlAxisGenerateLens"
        Me.MnMainStockControlAxisGenerateLens.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlAxisGenerateLens.Text = "Generate  Stock Lens"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(269, 6)
        '
        'MnMainStockControlBranchesPurchaseInOut
        '
        Me.MnMainStockControlBranchesPurchaseInOut.Name = "MnMainStockControlBranchesPurchaseInOut"
        Me.MnMainStockControlBranchesPurchaseInOut.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlBranchesPurchaseInOut.Text = "Branches Purchase In/Out"
        '
        'MnMainStockControlBranchesStockTransaction
        '
        Me.MnMainStockControlBranchesStockTransaction.Name = "MnMainStockControlBranchesStockTransaction"
        Me.MnMainStockControlBranchesStockTransaction.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlBranchesStockTransaction.Text = "Branches Stock Transaction"
        '
        'BranchesStockTransactionByDetailsToolStripMenuItem
        '
        Me.BranchesStockTransactionByDetailsToolStripMenuItem.Name = "BranchesStockTransactionByDetailsToolStripMenuItem"
        Me.BranchesStockTransactionByDetailsToolStripMenuItem.Size = New System.Drawing.Size(272, 22)
        Me.BranchesStockTransactionByDetailsToolStripMenuItem.Text = "Branches Stock Transaction by Details"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(269, 6)
        '
        'MnMainStockControlStockRequest
        '
        Me.MnMainStockControlStockRequest.Name = "MnMainStockControlStockRequest"
        Me.MnMainStockControlStockRequest.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlStockRequest.Text = "Stock Request"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(269, 6)
        '
        'MnMainStockControlStockDeposit
        '
        Me.MnMainStockControlStockDeposit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CustomerListingToolStripMenuItem, Me.MnMainStockDepositList, Me.ToolStripSeparator10, Me.MnMainStockDepositBalanceReport, Me.MnMainStockDepositTransactionReport})
        Me.MnMainStockControlStockDeposit.Name = "MnMainStockControlStockDeposit"
        Me.MnMainStockControlStockDeposit.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlStockDeposit.Text = "Stock Deposit"
        '
        'CustomerListingToolStripMenuItem
        '
        Me.CustomerListingToolStripMenuItem.Name = "CustomerListingToolStripMenuItem"
        Me.CustomerListingToolStripMenuItem.Size = New System.Drawing.Size(299, 22)
        Me.CustomerListingToolStripMenuItem.Text = "Customer Listing"
        '
        'MnMainStockDepositList
        '
        Me.MnMainStockDepositList.Name = "MnMainStockDepositList"
        Me.MnMainStockDepositList.Size = New System.Drawing.Size(299, 22)
        Me.MnMainStockDepositList.Text = "Stock Deposit"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(296, 6)
        '
        'MnMainStockDepositBalanceReport
        '
        Me.MnMainStockDepositBalanceReport.Name = "MnMainStockDepositBalanceReport"
        Me.MnMainStockDepositBalanceReport.Size = New System.Drawing.Size(299, 22)
        Me.MnMainStockDepositBalanceReport.Text = "Stock Deposit Balance Report By Customer"
        '
        'MnMainStockDepositTransactionReport
        '
        Me.MnMainStockDepositTransactionReport.Name = "MnMainStockDepositTransactionReport"
        Me.MnMainStockDepositTransactionReport.Size = New System.Drawing.Size(299, 22)
        Me.MnMainStockDepositTransactionReport.Text = "Stock Deposit Transaction History"
        '
        'MnMainStockControlPrintBarcode
        '
        Me.MnMainStockControlPrintBarcode.Name = "MnMainStockControlPrintBarcode"
        Me.MnMainStockControlPrintBarcode.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlPrintBarcode.Text = "Print Barcode"
        '
        'MnMainStockControlImportMenu
        '
        Me.MnMainStockControlImportMenu.Name = "MnMainStockControlImportMenu"
        Me.MnMainStockControlImportMenu.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlImportMenu.Text = "Import Menu"
        '
        'MnMainStockControlReport
        '
        Me.MnMainStockControlReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnMainStockControlStockItemReport, Me.StockItemSalesReportToolStripMenuItem, Me.StockBalanceReportToolStripMenuItem, Me.StockCardsTransactionToolStripMenuItem, Me.StockCardsSummarryTransactionToolStripMenuItem, Me.NegativeStockReportToolStripMenuItem, Me.PurchaseHistoryReportToolStripMenuItem, Me.StockLensBalanceReportToolStripMenuItem})
        Me.MnMainStockControlReport.Name = "MnMainStockControlReport"
        Me.MnMainStockControlReport.Size = New System.Drawing.Size(272, 22)
        Me.MnMainStockControlReport.Text = "Report"
        '
        'MnMainStockControlStockItemReport
        '
        Me.MnMainStockControlStockItemReport.Name = "MnMainStockControlStockItemReport"
        Me.MnMainStockControlStockItemReport.Size = New System.Drawing.Size(254, 22)
        Me.MnMainStockControlStockItemReport.Text = "Stock Item Report"
        '
        'StockItemSalesReportToolStripMenuItem
        '
        Me.StockItemSalesReportToolStripMenuItem.Name = "StockItemSalesReportToolStripMenuItem"
        Me.StockItemSalesReportToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.StockItemSalesReportToolStripMenuItem.Text = "Stock Item With Quantity"
        '
        'StockBalanceReportToolStripMenuItem
        '
        Me.StockBalanceReportToolStripMenuItem.Name = "StockBalanceReportToolStripMenuItem"
        Me.StockBalanceReportToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.StockBalanceReportToolStripMenuItem.Text = "Stock Balance Report"
        '
        'StockCardsTransactionToolStripMenuItem
        '
        Me.StockCardsTransactionToolStripMenuItem.Name = "StockCardsTransactionToolStripMenuItem"
        Me.StockCardsTransactionToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.StockCardsTransactionToolStripMenuItem.Text = "Stock Cards Transaction"
        '
        'StockCardsSummarryTransactionToolStripMenuItem
        '
        Me.StockCardsSummarryTransactionToolStripMenuItem.Name = "StockCardsSummarryTransactionToolStripMenuItem"
        Me.StockCardsSummarryTransactionToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.StockCardsSummarryTransactionToolStripMenuItem.Text = "Stock Cards Summary Transaction"
        '
        'NegativeStockReportToolStripMenuItem
        '
        Me.NegativeStockReportToolStripMenuItem.Name = "NegativeStockReportToolStripMenuItem"
        Me.NegativeStockReportToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.NegativeStockReportToolStripMenuItem.Text = "Negative Stock Report"
        '
        'PurchaseHistoryReportToolStripMenuItem
        '
        Me.PurchaseHistoryReportToolStripMenuItem.Name = "PurchaseHistoryReportToolStripMenuItem"
        Me.PurchaseHistoryReportToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.PurchaseHistoryReportToolStripMenuItem.Text = "Purchase History Report"
        '
        'StockLensBalanceReportToolStripMenuItem
        '
        Me.StockLensBalanceReportToolStripMenuItem.Name = "StockLensBalanceReportToolStripMenuItem"
        Me.StockLensBalanceReportToolStripMenuItem.Size = New System.Drawing.Size(254, 22)
        Me.StockLensBalanceReportToolStripMenuItem.Text = "Stock Lens Balance Report"
        '
        'MnMainMember
        '
        Me.MnMainMember.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnMainMemberPoint, Me.MnMainMemberDeposit, Me.MnMainMemberTopUp})
        Me.MnMainMember.Name = "MnMainMember"
        Me.MnMainMember.Size = New System.Drawing.Size(64, 20)
        Me.MnMainMember.Text = "Member"
        '
        'MnMainMemberPoint
        '
        Me.MnMainMemberPoint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnCustPointTransfer, Me.MnCustPointAdjustment, Me.ToolStripSeparator17, Me.MnCustPointTransHistory, Me.MnCustPointBalList, Me.PointSummaryListingToolStripMenuItem, Me.MnCustPointCommissionListing, Me.ToolStripSeparator18, Me.RedeemCheckListToolStripMenuItem})
        Me.MnMainMemberPoint.Name = "MnMainMemberPoint"
        Me.MnMainMemberPoint.Size = New System.Drawing.Size(150, 22)
        Me.MnMainMemberPoint.Text = "Member Point"
        '
        'MnCustPointTransfer
        '
        Me.MnCustPointTransfer.Name = "MnCustPointTransfer"
        Me.MnCustPointTransfer.Size = New System.Drawing.Size(194, 22)
        Me.MnCustPointTransfer.Text = "Point Transfer"
        '
        'MnCustPointAdjustment
        '
        Me.MnCustPointAdjustment.Name = "MnCustPointAdjustment"
        Me.MnCustPointAdjustment.Size = New System.Drawing.Size(194, 22)
        Me.MnCustPointAdjustment.Text = "Adjustment"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(191, 6)
        '
        'MnCustPointTransHistory
        '
        Me.MnCustPointTransHistory.Name = "MnCustPointTransHistory"
        Me.MnCustPointTransHistory.Size = New System.Drawing.Size(194, 22)
        Me.MnCustPointTransHistory.Text = "Transaction History"
        '
        'MnCustPointBalList
        '
        Me.MnCustPointBalList.Name = "MnCustPointBalList"
        Me.MnCustPointBalList.Size = New System.Drawing.Size(194, 22)
        Me.MnCustPointBalList.Text = "Balance Listing"
        '
        'PointSummaryListingToolStripMenuItem
        '
        Me.PointSummaryListingToolStripMenuItem.Name = "PointSummaryListingToolStripMenuItem"
        Me.PointSummaryListingToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.PointSummaryListingToolStripMenuItem.Text = "Point Summary Listing"
        '
        'MnCustPointCommissionListing
        '
        Me.MnCustPointCommissionListing.Name = "MnCustPointCommissionListing"
        Me.MnCustPointCommissionListing.Size = New System.Drawing.Size(194, 22)
        Me.MnCustPointCommissionListing.Text = "Commission Listing"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(191, 6)
        '
        'RedeemCheckListToolStripMenuItem
        '
        Me.RedeemCheckListToolStripMenuItem.Name = "RedeemCheckListToolStripMenuItem"
        Me.RedeemCheckListToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.RedeemCheckListToolStripMenuItem.Text = "Redeem Check List"
        '
        'MnMainMemberDeposit
        '
        Me.MnMainMemberDeposit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AxisDepositSummaryToolStripMenuItem, Me.AxisDepositDetailsToolStripMenuItem})
        Me.MnMainMemberDeposit.Name = "MnMainMemberDeposit"
        Me.MnMainMemberDeposit.Size = New System.Drawing.Size(150, 22)
        Me.MnMainMemberDeposit.Text = "Deposit"
        '
        'AxisDepositSummaryToolStripMenuItem
        '
        Me.AxisDepositSummaryToolStripMenuItem.Name = "AxisDepositSummaryToolStripMenuItem"
        Me.AxisDepositSummaryToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.AxisDepositSummaryToolStripMenuItem.Text = "Deposit Summary"
        '
        'AxisDepositDetailsToolStripMenuItem
        '
        Me.AxisDepositDetailsToolStripMenuItem.Name = "AxisDepositDetailsToolStripMenuItem"
        Me.AxisDepositDetailsToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.AxisDepositDetailsToolStripMenuItem.Text = "Deposit Details"
        '
        'MnMainMemberTopUp
        '
        Me.MnMainMemberTopUp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MemberTransactionHistoryToolStripMenuItem, Me.BalanceToolStripMenuItem, Me.MemberAdjustmentToolStripMenuItem})
        Me.MnMainMemberTopUp.Name = "MnMainMemberTopUp"
        Me.MnMainMemberTopUp.Size = New System.Drawing.Size(150, 22)
        Me.MnMainMemberTopUp.Text = "Top Up"
        '
        'MemberTransactionHistoryToolStripMenuItem
        '
        Me.MemberTransactionHistoryToolStripMenuItem.Name = "MemberTransactionHistoryToolStripMenuItem"
        Me.MemberTransactionHistoryToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.MemberTransactionHistoryToolStripMenuItem.Text = "Transaction History"
        '
        'BalanceToolStripMenuItem
        '
        Me.BalanceToolStripMenuItem.Name = "BalanceToolStripMenuItem"
        Me.BalanceToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.BalanceToolStripMenuItem.Text = "Balance"
        '
        'MemberAdjustmentToolStripMenuItem
        '
        Me.MemberAdjustmentToolStripMenuItem.Name = "MemberAdjustmentToolStripMenuItem"
        Me.MemberAdjustmentToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.MemberAdjustmentToolStripMenuItem.Text = "Member Adjustment"
        '
        'MnMainEorder
        '
        Me.MnMainEorder.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnMainEOrderSetting, Me.ToolStripSeparator27, Me.ImportExportItemToolStripMenuItem, Me.ItemAddImageToolStripMenuItem, Me.ToolStripSeparator6, Me.MnEOrderSorting, Me.ToolStripSeparator25, Me.TimeSessionToolStripMenuItem, Me.TableQRCodeToolStripMenuItem, Me.SpecialDayURLGeneratorToolStripMenuItem, Me.ToolStripSeparator26, Me.PreOrderListingToolStripMenuItem, Me.OrderSummaryListingToolStripMenuItem})
        Me.MnMainEorder.Name = "MnMainEorder"
        Me.MnMainEorder.Size = New System.Drawing.Size(55, 20)
        Me.MnMainEorder.Text = "eOrder"
        '
        'MnMainEOrderSetting
        '
        Me.MnMainEOrderSetting.Name = "MnMainEOrderSetting"
        Me.MnMainEOrderSetting.Size = New System.Drawing.Size(213, 22)
        Me.MnMainEOrderSetting.Text = "Setting"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(210, 6)
        '
        'ImportExportItemToolStripMenuItem
        '
        Me.ImportExportItemToolStripMenuItem.Name = "ImportExportItemToolStripMenuItem"
        Me.ImportExportItemToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.ImportExportItemToolStripMenuItem.Text = "Import && Export Item"
        '
        'ItemAddImageToolStripMenuItem
        '
        Me.ItemAddImageToolStripMenuItem.Name = "ItemAddImageToolStripMenuItem"
        Me.ItemAddImageToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.ItemAddImageToolStripMenuItem.Text = "Item Add Image"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(210, 6)
        '
        'MnEOrderSorting
        '
        Me.MnEOrderSorting.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnEOrderSortingCat, Me.MnEOrderSortingItem})
        Me.MnEOrderSorting.Name = "MnEOrderSorting"
        Me.MnEOrderSorting.Size = New System.Drawing.Size(213, 22)
        Me.MnEOrderSorting.Text = "Sorting"
        '
        'MnEOrderSortingCat
        '
        Me.MnEOrderSortingCat.Name = "MnEOrderSortingCat"
        Me.MnEOrderSortingCat.Size = New System.Drawing.Size(122, 22)
        Me.MnEOrderSortingCat.Text = "Category"
        '
        'MnEOrderSortingItem
        '
        Me.MnEOrderSortingItem.Name = "MnEOrderSortingItem"
        Me.MnEOrderSortingItem.Size = New System.Drawing.Size(122, 22)
        Me.MnEOrderSortingItem.Text = "Item"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(210, 6)
        '
        'TimeSessionToolStripMenuItem
        '
        Me.TimeSessionToolStripMenuItem.Name = "TimeSessionToolStripMenuItem"
        Me.TimeSessionToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.TimeSessionToolStripMenuItem.Text = "Time Session"
        '
        'TableQRCodeToolStripMenuItem
        '
        Me.TableQRCodeToolStripMenuItem.Name = "TableQRCodeToolStripMenuItem"
        Me.TableQRCodeToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.TableQRCodeToolStripMenuItem.Text = "Table QR Code"
        '
        'SpecialDayURLGeneratorToolStripMenuItem
        '
        Me.SpecialDayURLGeneratorToolStripMenuItem.Name = "SpecialDayURLGeneratorToolStripMenuItem"
        Me.SpecialDayURLGeneratorToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.SpecialDayURLGeneratorToolStripMenuItem.Text = "Special Day URL Generator"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(210, 6)
        '
        'PreOrderListingToolStripMenuItem
        '
        Me.PreOrderListingToolStripMenuItem.Name = "PreOrderListingToolStripMenuItem"
        Me.PreOrderListingToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.PreOrderListingToolStripMenuItem.Text = "Pre Order Listing"
        '
        'OrderSummaryListingToolStripMenuItem
        '
        Me.OrderSummaryListingToolStripMenuItem.Name = "OrderSummaryListingToolStripMenuItem"
        Me.OrderSummaryListingToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.OrderSummaryListingToolStripMenuItem.Text = "Order Summary Listing"
        '
        'MnMainInvoice
        '
        Me.MnMainInvoice.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CreditNoteToolStripMenuItem, Me.ToolStripSeparator11, Me.KnockOffListToolStripMenuItem, Me.StatementReportToolStripMenuItem, Me.BalanceReportByTransToolStripMenuItem, Me.BalanceReportByCustomerToolStripMenuItem})
        Me.MnMainInvoice.Name = "MnMainInvoice"
        Me.MnMainInvoice.Size = New System.Drawing.Size(57, 20)
        Me.MnMainInvoice.Text = "Invoice"
        '
        'CreditNoteToolStripMenuItem
        '
        Me.CreditNoteToolStripMenuItem.Name = "CreditNoteToolStripMenuItem"
        Me.CreditNoteToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.CreditNoteToolStripMenuItem.Text = "Credit Note List"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(230, 6)
        '
        'KnockOffListToolStripMenuItem
        '
        Me.KnockOffListToolStripMenuItem.Name = "KnockOffListToolStripMenuItem"
        Me.KnockOffListToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.KnockOffListToolStripMenuItem.Text = "Knock Off List"
        '
        'StatementReportToolStripMenuItem
        '
        Me.StatementReportToolStripMenuItem.Name = "StatementReportToolStripMenuItem"
        Me.StatementReportToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.StatementReportToolStripMenuItem.Text = "Statement Report"
        '
        'BalanceReportByTransToolStripMenuItem
        '
        Me.BalanceReportByTransToolStripMenuItem.Name = "BalanceReportByTransToolStripMenuItem"
        Me.BalanceReportByTransToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.BalanceReportByTransToolStripMenuItem.Text = "Balance Report by Transaction"
        '
        'BalanceReportByCustomerToolStripMenuItem
        '
        Me.BalanceReportByCustomerToolStripMenuItem.Name = "BalanceReportByCustomerToolStripMenuItem"
        Me.BalanceReportByCustomerToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.BalanceReportByCustomerToolStripMenuItem.Text = "Balance Report by Customer"
        '
        'MnMainCoupon
        '
        Me.MnMainCoupon.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnCouponInfoList, Me.ToolStripSeparator31, Me.MnCouponTrnReport})
        Me.MnMainCoupon.Name = "MnMainCoupon"
        Me.MnMainCoupon.Size = New System.Drawing.Size(62, 20)
        Me.MnMainCoupon.Text = "Coupon"
        '
        'MnCouponInfoList
        '
        Me.MnCouponInfoList.Name = "MnCouponInfoList"
        Me.MnCouponInfoList.Size = New System.Drawing.Size(202, 22)
        Me.MnCouponInfoList.Text = "Coupon Info List"
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(199, 6)
        '
        'MnCouponTrnReport
        '
        Me.MnCouponTrnReport.Name = "MnCouponTrnReport"
        Me.MnCouponTrnReport.Size = New System.Drawing.Size(202, 22)
        Me.MnCouponTrnReport.Text = "Coupon Transaction List"
        '
        'MnMainLoyelty
        '
        Me.MnMainLoyelty.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnMainLoyeltyReserveList, Me.cmsUploadRedeemItem, Me.mnMainLoyeltyRedeemMenuList, Me.mnMainLoyeltyMemberList, Me.mnMainLoyeltyMemberScanList, Me.mnMainLoyaltySendMsg, Me.mnMainLoyaltyReceiptMessage, Me.mnMainLoyaltyActivateProduct, Me.CodeUploadListToolStripMenuItem})
        Me.MnMainLoyelty.Name = "MnMainLoyelty"
        Me.MnMainLoyelty.Size = New System.Drawing.Size(57, 20)
        Me.MnMainLoyelty.Text = "Loyalty"
        Me.MnMainLoyelty.Visible = False
        '
        'mnMainLoyeltyReserveList
        '
        Me.mnMainLoyeltyReserveList.Name = "mnMainLoyeltyReserveList"
        Me.mnMainLoyeltyReserveList.Size = New System.Drawing.Size(185, 22)
        Me.mnMainLoyeltyReserveList.Text = "Reserve List"
        '
        'cmsUploadRedeemItem
        '
        Me.cmsUploadRedeemItem.Name = "cmsUploadRedeemItem"
        Me.cmsUploadRedeemItem.Size = New System.Drawing.Size(185, 22)
        Me.cmsUploadRedeemItem.Text = "Upload Redeem Item"
        '
        'mnMainLoyeltyRedeemMenuList
        '
        Me.mnMainLoyeltyRedeemMenuList.Name = "mnMainLoyeltyRedeemMenuList"
        Me.mnMainLoyeltyRedeemMenuList.Size = New System.Drawing.Size(185, 22)
        Me.mnMainLoyeltyRedeemMenuList.Text = "Redeem Menu List"
        '
        'mnMainLoyeltyMemberList
        '
        Me.mnMainLoyeltyMemberList.Name = "mnMainLoyeltyMemberList"
        Me.mnMainLoyeltyMemberList.Size = New System.Drawing.Size(185, 22)
        Me.mnMainLoyeltyMemberList.Text = "Member List"
        '
        'mnMainLoyeltyMemberScanList
        '
        Me.mnMainLoyeltyMemberScanList.Name = "mnMainLoyeltyMemberScanList"
        Me.mnMainLoyeltyMemberScanList.Size = New System.Drawing.Size(185, 22)
        Me.mnMainLoyeltyMemberScanList.Text = "Member Scan List"
        '
        'mnMainLoyaltySendMsg
        '
        Me.mnMainLoyaltySendMsg.Name = "mnMainLoyaltySendMsg"
        Me.mnMainLoyaltySendMsg.Size = New System.Drawing.Size(185, 22)
        Me.mnMainLoyaltySendMsg.Text = "Send Msg"
        Me.mnMainLoyaltySendMsg.Visible = False
        '
        'mnMainLoyaltyReceiptMessage
        '
        Me.mnMainLoyaltyReceiptMessage.Name = "mnMainLoyaltyReceiptMessage"
        Me.mnMainLoyaltyReceiptMessage.Size = New System.Drawing.Size(185, 22)
        Me.mnMainLoyaltyReceiptMessage.Text = "Receipt Message"
        '
        'mnMainLoyaltyActivateProduct
        '
        Me.mnMainLoyaltyActivateProduct.Name = "mnMainLoyaltyActivateProduct"
        Me.mnMainLoyaltyActivateProduct.Size = New System.Drawing.Size(185, 22)
        Me.mnMainLoyaltyActivateProduct.Text = "Activate Product"
        '
        'CodeUploadListToolStripMenuItem
        '
        Me.CodeUploadListToolStripMenuItem.Name = "CodeUploadListToolStripMenuItem"
        Me.CodeUploadListToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.CodeUploadListToolStripMenuItem.Text = "Code Upload List"
        '
        'MnMainTools
        '
        Me.MnMainTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnMainToolsBackup, Me.ScheduleBackupToolStripMenuItem, Me.MnMainLanguage, Me.MnMainToolsManageDB, Me.UpdateVersionToolStripMenuItem, Me.ProgramControlToolStripMenuItem, Me.ReportMaintainanceToolStripMenuItem, Me.DatabaseMaintananceToolStripMenuItem, Me.DeleteLogToolStripMenuItem, Me.ReindexDatabaseToolStripMenuItem, Me.PatchTransactionGSTCodeToolStripMenuItem, Me.PatchDocumentPrefixToolStripMenuItem, Me.RecalculateMovingAverageToolStripMenuItem, Me.MnMainLastClosingCash, Me.SendLogFileToolStripMenuItem, Me.ExportMenuStockItemToolStripMenuItem})
        Me.MnMainTools.Name = "MnMainTools"
        Me.MnMainTools.Size = New System.Drawing.Size(47, 20)
        Me.MnMainTools.Text = "Tools"
        '
        'MnMainToolsBackup
        '
        Me.MnMainToolsBackup.Name = "MnMainToolsBackup"
        Me.MnMainToolsBackup.Size = New System.Drawing.Size(225, 22)
        Me.MnMainToolsBackup.Text = "Backup Database"
        '
        'ScheduleBackupToolStripMenuItem
        '
        Me.ScheduleBackupToolStripMenuItem.Name = "ScheduleBackupToolStripMenuItem"
        Me.ScheduleBackupToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.ScheduleBackupToolStripMenuItem.Text = "Schedule Backup"
        '
        'MnMainLanguage
        '
        Me.MnMainLanguage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnMainLanguageEnglish, Me.MnMainLanguageChinese})
        Me.MnMainLanguage.Name = "MnMainLanguage"
        Me.MnMainLanguage.Size = New System.Drawing.Size(225, 22)
        Me.MnMainLanguage.Text = "Language"
        '
        'MnMainLanguageEnglish
        '
        Me.MnMainLanguageEnglish.Name = "MnMainLanguageEnglish"
        Me.MnMainLanguageEnglish.Size = New System.Drawing.Size(116, 22)
        Me.MnMainLanguageEnglish.Text = "English"
        '
        'MnMainLanguageChinese
        '
        Me.MnMainLanguageChinese.Name = "MnMainLanguageChinese"
        Me.MnMainLanguageChinese.Size = New System.Drawing.Size(116, 22)
        Me.MnMainLanguageChinese.Text = "Chinese"
        '
        'MnMainToolsManageDB
        '
        Me.MnMainToolsManageDB.Name = "MnMainToolsManageDB"
        Me.MnMainToolsManageDB.Size = New System.Drawing.Size(225, 22)
        Me.MnMainToolsManageDB.Text = "Manage DB"
        '
        'UpdateVersionToolStripMenuItem
        '
        Me.UpdateVersionToolStripMenuItem.Name = "UpdateVersionToolStripMenuItem"
        Me.UpdateVersionToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.UpdateVersionToolStripMenuItem.Text = "Online Update Version"
        Me.UpdateVersionToolStripMenuItem.Visible = False
        '
        'ProgramControlToolStripMenuItem
        '
        Me.ProgramControlToolStripMenuItem.Name = "ProgramControlToolStripMenuItem"
        Me.ProgramControlToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.ProgramControlToolStripMenuItem.Text = "Program Control"
        '
        'ReportMaintainanceToolStripMenuItem
        '
        Me.ReportMaintainanceToolStripMenuItem.Name = "ReportMaintainanceToolStripMenuItem"
        Me.ReportMaintainanceToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.ReportMaintainanceToolStripMenuItem.Text = "Report Maintenance"
        '
        'DatabaseMaintananceToolStripMenuItem
        '
        Me.DatabaseMaintananceToolStripMenuItem.Name = "DatabaseMaintananceToolStripMenuItem"
        Me.DatabaseMaintananceToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.DatabaseMaintananceToolStripMenuItem.Text = "Database Maintenance"
        '
        'DeleteLogToolStripMenuItem
        '
        Me.DeleteLogToolStripMenuItem.Name = "DeleteLogToolStripMenuItem"
        Me.DeleteLogToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.DeleteLogToolStripMenuItem.Text = "Delete Log"
        '
        'ReindexDatabaseToolStripMenuItem
        '
        Me.ReindexDatabaseToolStripMenuItem.Name = "ReindexDatabaseToolStripMenuItem"
        Me.ReindexDatabaseToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.ReindexDatabaseToolStripMenuItem.Text = "Reindex Database"
        '
        'PatchTransactionGSTCodeToolStripMenuItem
        '
        Me.PatchTransactionGSTCodeToolStripMenuItem.Name = "PatchTransactionGSTCodeToolStripMenuItem"
        Me.PatchTransactionGSTCodeToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.PatchTransactionGSTCodeToolStripMenuItem.Text = "Patch Transaction GST Code"
        '
        'PatchDocumentPrefixToolStripMenuItem
        '
        Me.PatchDocumentPrefixToolStripMenuItem.Name = "PatchDocumentPrefixToolStripMenuItem"
        Me.PatchDocumentPrefixToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.PatchDocumentPrefixToolStripMenuItem.Text = "Patch Document Prefix"
        '
        'RecalculateMovingAverageToolStripMenuItem
        '
        Me.RecalculateMovingAverageToolStripMenuItem.Name = "RecalculateMovingAverageToolStripMenuItem"
        Me.RecalculateMovingAverageToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.RecalculateMovingAverageToolStripMenuItem.Text = "Recalculate Moving Average"
        '
        'MnMainLastClosingCash
        '
        Me.MnMainLastClosingCash.Name = "MnMainLastClosingCash"
        Me.MnMainLastClosingCash.Size = New System.Drawing.Size(225, 22)
        Me.MnMainLastClosingCash.Text = "Last Closing Cash"
        '
        'SendLogFileToolStripMenuItem
        '
        Me.SendLogFileToolStripMenuItem.Name = "SendLogFileToolStripMenuItem"
        Me.SendLogFileToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.SendLogFileToolStripMenuItem.Text = "Send Log File"
        Me.SendLogFileToolStripMenuItem.Visible = False
        '
        'ExportMenuStockItemToolStripMenuItem
        '
        Me.ExportMenuStockItemToolStripMenuItem.Name = "ExportMenuStockItemToolStripMenuItem"
        Me.ExportMenuStockItemToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.ExportMenuStockItemToolStripMenuItem.Text = "Export Menu And Stock Item"
        '
        'MnMainAccount
        '
        Me.MnMainAccount.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SSTCodeListingToolStripMenuItem, Me.SSTReturnFormToolStripMenuItem, Me.ToolStripSeparator19, Me.GSTCodeListingToolStripMenuItem, Me.GSTReturnFormToolStripMenuItem, Me.GSTAuditFileGAFToolStripMenuItem, Me.ExportToAutoCountToolStripMenuItem, Me.ExportToSQLAccountToolStripMenuItem, Me.ToolStripSeparator5, Me.RepaymentListingToolStripMenuItem, Me.ExpensesListingToolStripMenuItem})
        Me.MnMainAccount.Name = "MnMainAccount"
        Me.MnMainAccount.Size = New System.Drawing.Size(64, 20)
        Me.MnMainAccount.Text = "Account"
        '
        'SSTCodeListingToolStripMenuItem
        '
        Me.SSTCodeListingToolStripMenuItem.Name = "SSTCodeListingToolStripMenuItem"
        Me.SSTCodeListingToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.SSTCodeListingToolStripMenuItem.Text = "SST Code Listing"
        '
        'SSTReturnFormToolStripMenuItem
        '
        Me.SSTReturnFormToolStripMenuItem.Name = "SSTReturnFormToolStripMenuItem"
        Me.SSTReturnFormToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.SSTReturnFormToolStripMenuItem.Text = "SST Return Form"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(192, 6)
        '
        'GSTCodeListingToolStripMenuItem
        '
        Me.GSTCodeListingToolStripMenuItem.Name = "GSTCodeListingToolStripMenuItem"
        Me.GSTCodeListingToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.GSTCodeListingToolStripMenuItem.Text = "GST Code Listing"
        '
        'GSTReturnFormToolStripMenuItem
        '
        Me.GSTReturnFormToolStripMenuItem.Name = "GSTReturnFormToolStripMenuItem"
        Me.GSTReturnFormToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.GSTReturnFormToolStripMenuItem.Text = "GST Return Form"
        '
        'GSTAuditFileGAFToolStripMenuItem
        '
        Me.GSTAuditFileGAFToolStripMenuItem.Name = "GSTAuditFileGAFToolStripMenuItem"
        Me.GSTAuditFileGAFToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.GSTAuditFileGAFToolStripMenuItem.Text = "GST Audit File (GAF)"
        '
        'ExportToAutoCountToolStripMenuItem
        '
        Me.ExportToAutoCountToolStripMenuItem.Name = "ExportToAutoCountToolStripMenuItem"
        Me.ExportToAutoCountToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.ExportToAutoCountToolStripMenuItem.Text = "Export To Auto Count"
        '
        'ExportToSQLAccountToolStripMenuItem
        '
        Me.ExportToSQLAccountToolStripMenuItem.Name = "ExportToSQLAccountToolStripMenuItem"
        Me.ExportToSQLAccountToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.ExportToSQLAccountToolStripMenuItem.Text = "Export To SQL Account"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(192, 6)
        '
        'RepaymentListingToolStripMenuItem
        '
        Me.RepaymentListingToolStripMenuItem.Name = "RepaymentListingToolStripMenuItem"
        Me.RepaymentListingToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.RepaymentListingToolStripMenuItem.Text = "Repayment Listing"
        '
        'ExpensesListingToolStripMenuItem
        '
        Me.ExpensesListingToolStripMenuItem.Name = "ExpensesListingToolStripMenuItem"
        Me.ExpensesListingToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.ExpensesListingToolStripMenuItem.Text = "Expenses Listing"
        '
        'MnMainSync
        '
        Me.MnMainSync.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BranchCheckDataToolStripMenuItem, Me.DOTransferListingToolStripMenuItem, Me.ToolStripSeparator15, Me.LastSyncDateToolStripMenuItem, Me.SyncMemberOnlyToolStripMenuItem})
        Me.MnMainSync.Name = "MnMainSync"
        Me.MnMainSync.Size = New System.Drawing.Size(44, 20)
        Me.MnMainSync.Text = "Sync"
        '
        'BranchCheckDataToolStripMenuItem
        '
        Me.BranchCheckDataToolStripMenuItem.Name = "BranchCheckDataToolStripMenuItem"
        Me.BranchCheckDataToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.BranchCheckDataToolStripMenuItem.Text = "Branch Check Data"
        '
        'DOTransferListingToolStripMenuItem
        '
        Me.DOTransferListingToolStripMenuItem.Name = "DOTransferListingToolStripMenuItem"
        Me.DOTransferListingToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.DOTransferListingToolStripMenuItem.Text = "DO Transfer Listing"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(172, 6)
        '
        'LastSyncDateToolStripMenuItem
        '
        Me.LastSyncDateToolStripMenuItem.Name = "LastSyncDateToolStripMenuItem"
        Me.LastSyncDateToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.LastSyncDateToolStripMenuItem.Text = "Last Sync Date"
        '
        'SyncMemberOnlyToolStripMenuItem
        '
        Me.SyncMemberOnlyToolStripMenuItem.Name = "SyncMemberOnlyToolStripMenuItem"
        Me.SyncMemberOnlyToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.SyncMemberOnlyToolStripMenuItem.Text = "Sync Member Only"
        '
        'MnMainC2B
        '
        Me.MnMainC2B.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MonthlyHQBranchPointAmountListToolStripMenuItem, Me.InvestorBonusToolStripMenuItem})
        Me.MnMainC2B.Name = "MnMainC2B"
        Me.MnMainC2B.Size = New System.Drawing.Size(40, 20)
        Me.MnMainC2B.Text = "C2B"
        '
        'MonthlyHQBranchPointAmountListToolStripMenuItem
        '
        Me.MonthlyHQBranchPointAmountListToolStripMenuItem.Name = "MonthlyHQBranchPointAmountListToolStripMenuItem"
        Me.MonthlyHQBranchPointAmountListToolStripMenuItem.Size = New System.Drawing.Size(281, 22)
        Me.MonthlyHQBranchPointAmountListToolStripMenuItem.Text = "Monthly HQ-Branch Point Amount List"
        '
        'InvestorBonusToolStripMenuItem
        '
        Me.InvestorBonusToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IBInfoToolStripMenuItem, Me.IBAdjustmentToolStripMenuItem, Me.ToolStripSeparator20, Me.IBGenerateBonusToolStripMenuItem, Me.ToolStripSeparator21, Me.IBBalanceListToolStripMenuItem, Me.IBTransactionListToolStripMenuItem})
        Me.InvestorBonusToolStripMenuItem.Name = "InvestorBonusToolStripMenuItem"
        Me.InvestorBonusToolStripMenuItem.Size = New System.Drawing.Size(281, 22)
        Me.InvestorBonusToolStripMenuItem.Text = "Investor Bonus"
        '
        'IBInfoToolStripMenuItem
        '
        Me.IBInfoToolStripMenuItem.Name = "IBInfoToolStripMenuItem"
        Me.IBInfoToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.IBInfoToolStripMenuItem.Text = "IB Info"
        '
        'IBAdjustmentToolStripMenuItem
        '
        Me.IBAdjustmentToolStripMenuItem.Name = "IBAdjustmentToolStripMenuItem"
        Me.IBAdjustmentToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.IBAdjustmentToolStripMenuItem.Text = "IB Adjustment"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(167, 6)
        '
        'IBGenerateBonusToolStripMenuItem
        '
        Me.IBGenerateBonusToolStripMenuItem.Name = "IBGenerateBonusToolStripMenuItem"
        Me.IBGenerateBonusToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.IBGenerateBonusToolStripMenuItem.Text = "IB Generate Bonus"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(167, 6)
        '
        'IBBalanceListToolStripMenuItem
        '
        Me.IBBalanceListToolStripMenuItem.Name = "IBBalanceListToolStripMenuItem"
        Me.IBBalanceListToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.IBBalanceListToolStripMenuItem.Text = "IB Balance List"
        '
        'IBTransactionListToolStripMenuItem
        '
        Me.IBTransactionListToolStripMenuItem.Name = "IBTransactionListToolStripMenuItem"
        Me.IBTransactionListToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.IBTransactionListToolStripMenuItem.Text = "IB Transaction List"
        '
        'MnMainMaintanance
        '
        Me.MnMainMaintanance.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StockTypeToolStripMenuItem})
        Me.MnMainMaintanance.Name = "MnMainMaintanance"
        Me.MnMainMaintanance.Size = New System.Drawing.Size(88, 20)
        Me.MnMainMaintanance.Text = "Maintanance"
        Me.MnMainMaintanance.Visible = False
        '
        'StockTypeToolStripMenuItem
        '
        Me.StockTypeToolStripMenuItem.Name = "StockTypeToolStripMenuItem"
        Me.StockTypeToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.StockTypeToolStripMenuItem.Text = "Stock Type"
        '
        'MnMainSMS
        '
        Me.MnMainSMS.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BlockListToolStripMenuItem, Me.SMSListingToolStripMenuItem})
        Me.MnMainSMS.Name = "MnMainSMS"
        Me.MnMainSMS.Size = New System.Drawing.Size(42, 20)
        Me.MnMainSMS.Text = "SMS"
        '
        'BlockListToolStripMenuItem
        '
        Me.BlockListToolStripMenuItem.Name = "BlockListToolStripMenuItem"
        Me.BlockListToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.BlockListToolStripMenuItem.Text = "Block List"
        '
        'SMSListingToolStripMenuItem
        '
        Me.SMSListingToolStripMenuItem.Name = "SMSListingToolStripMenuItem"
        Me.SMSListingToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.SMSListingToolStripMenuItem.Text = "SMS Listing"
        '
        'MnMainPostChat
        '
        Me.MnMainPostChat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SendToolStripMenuItem})
        Me.MnMainPostChat.Name = "MnMainPostChat"
        Me.MnMainPostChat.Size = New System.Drawing.Size(70, 20)
        Me.MnMainPostChat.Text = "Post Chat"
        '
        'SendToolStripMenuItem
        '
        Me.SendToolStripMenuItem.Name = "SendToolStripMenuItem"
        Me.SendToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.SendToolStripMenuItem.Text = "Send Message"
        '
        'MnMainDebit
        '
        Me.MnMainDebit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnMainNewCustomer, Me.mnMainCustomerList, Me.mnMainTopupAmount})
        Me.MnMainDebit.Name = "MnMainDebit"
        Me.MnMainDebit.Size = New System.Drawing.Size(47, 20)
        Me.MnMainDebit.Text = "Debit"
        Me.MnMainDebit.Visible = False
        '
        'mnMainNewCustomer
        '
        Me.mnMainNewCustomer.Name = "mnMainNewCustomer"
        Me.mnMainNewCustomer.Size = New System.Drawing.Size(155, 22)
        Me.mnMainNewCustomer.Text = "New Customer"
        '
        'mnMainCustomerList
        '
        Me.mnMainCustomerList.Name = "mnMainCustomerList"
        Me.mnMainCustomerList.Size = New System.Drawing.Size(155, 22)
        Me.mnMainCustomerList.Text = "Customer List"
        '
        'mnMainTopupAmount
        '
        Me.mnMainTopupAmount.Name = "mnMainTopupAmount"
        Me.mnMainTopupAmount.Size = New System.Drawing.Size(155, 22)
        Me.mnMainTopupAmount.Text = "Topup Amount"
        '
        'MnMainWindow
        '
        Me.MnMainWindow.Name = "MnMainWindow"
        Me.MnMainWindow.Size = New System.Drawing.Size(63, 20)
        Me.MnMainWindow.Text = "Window"
        '
        'MnMainHelp
        '
        Me.MnMainHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnMainHelpAbout, Me.CheckForUpdateToolStripMenuItem})
        Me.MnMainHelp.Name = "MnMainHelp"
        Me.MnMainHelp.Size = New System.Drawing.Size(44, 20)
        Me.MnMainHelp.Text = "Help"
        '
        'mnMainHelpAbout
        '
        Me.mnMainHelpAbout.Name = "mnMainHelpAbout"
        Me.mnMainHelpAbout.Size = New System.Drawing.Size(166, 22)
        Me.mnMainHelpAbout.Text = "About"
        '
        'CheckForUpdateToolStripMenuItem
        '
        Me.CheckForUpdateToolStripMenuItem.Name = "CheckForUpdateToolStripMenuItem"
        Me.CheckForUpdateToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.CheckForUpdateToolStripMenuItem.Text = "Check for Update"
        '
        'tmAlterRcp
        '
        Me.tmAlterRcp.Interval = 500
        '
        'NavBarCtrl
        '
        Me.NavBarCtrl.Dock = System.Windows.Forms.DockStyle.Left
        Me.NavBarCtrl.Location = New System.Drawing.Point(0, 24)
        Me.NavBarCtrl.Name = "NavBarCtrl"
        Me.NavBarCtrl.OptionsNavPane.ExpandedWidth = 58
        Me.NavBarCtrl.Size = New System.Drawing.Size(58, 441)
        Me.NavBarCtrl.TabIndex = 1
        Me.NavBarCtrl.Text = "NavBarControl1"
        '
        'SplitterControl1
        '
        Me.SplitterControl1.Location = New System.Drawing.Point(58, 24)
        Me.SplitterControl1.Name = "SplitterControl1"
        Me.SplitterControl1.Size = New System.Drawing.Size(10, 441)
        Me.SplitterControl1.TabIndex = 2
        Me.SplitterControl1.TabStop = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.Front_logo
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1205, 465)
        Me.Controls.Add(Me.SplitterControl1)
        Me.Controls.Add(Me.NavBarCtrl)
        Me.Controls.Add(Me.mnMain)
        Me.DoubleBuffered = True
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.mnMain
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmMain"
        Me.mnMain.ResumeLayout(False)
        Me.mnMain.PerformLayout()
        CType(Me.NavBarCtrl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
