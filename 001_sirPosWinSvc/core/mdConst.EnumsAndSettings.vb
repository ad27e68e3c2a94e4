Imports System.Text.RegularExpressions

''' <summary>
''' mdConst's enums, the global settings that the parts share, and the settings
''' (server, database, service addresses) that the installer writes to the registry.
''' </summary>
Partial Public Module mdConst

#Region "Enums"
    ''' <summary>TCommon.comid of each setting (the literal comids that dlgAdvSetting saves).</summary>
    Public Enum enumTCommon
        ''' <summary>
        ''' Each value is the comid key of a stored TCommon row, so every member must keep its
        ''' number; the gaps (1, 3, 5, 6, 8 and others) are comids this enum does not name, and
        ''' renumbering a member would point its code at another row.
        ''' </summary>
        GovTaxFee = 2
        DayShiftedTime = 4
        ShowPrintKtnName = 7
        MobileMenuGotoRootAfterOrder = 9
        TableCodeEnable = 12
        AllowChrPendingClose = 14
        MobileDontShowTrans = 15
        PrintKtnFormat = 17
        PrintKtnStyle = 18
        RcpCompAddrFontSize = 19
        PrintRcpStyle = 21
        TakeAwayNoTax = 25
        PrintSendOnly = 27
        SwapMenu = 30
        MobileDirtyTableSorting = 31
        MenuStockQtyNotAllowNegativeOnRcp = 32
        DepositTopUpFreePercent = 34
        MenuCatColNum = 35
        MenuCatRowNum = 36
        MenuMnColNum = 37
        MenuRowHeight = 38
        MenuFontSize = 39
        PropFontSize = 40
        MustOpenCash = 41
        CloseCashPntRptType = 44
        PrintOutVoidAudit = 46
        MustSendKitchen = 47
        ReceiptEndOfReceipt = 48
        CashSendToKtn = 49
        PrintOutDeleteItemAfterSendAudit = 50
        PrintTableReceipt = 51
        VoidAndDeleteOrder = 52
        UseMultiCashier = 54
        RoundAmtType = 55
        EmailRptMachineServer = 56
        EmailRptPOP3Server = 57
        EmailRptSMTPServer = 58
        EmailRptUserName = 59
        EmailRptPassword = 60
        ShowPrintPax = 61
        MerchantCode = 62
        MustEnterPax = 66
        PCKtnFlag = 67
        PropDlgDefaultOpen = 68
        MustEnterCaptain = 69
        CombineOrderItem = 70
        WhatsApp = 77
        ScaleWeight = 78
        GSTTaxCode = 85
        GSTNonTaxCode = 86
        ''' <summary>
        ''' 90 and 91 are also named by enumCommonKey (TimeAttendanceTimeIn/Out) and
        ''' enumTCommonComID (TmAttnStartClkInTime/TmAttnEndClkOutTime); all three pairs address the
        ''' same two rows, so a change to one value has to be made in all of them.
        ''' </summary>
        AttendanceTimeIn = 90
        AttendanceTimeOut = 91
        DisplayTotalCashSalesInClosingCash = 97
        BranchesStockTransactionShowCost = 98
        AllowRepayment = 99
        TaxInclusive = 100
        ReceiptPaperType = 101
        CalculateCostType = 103
        UIShowCustDlg = 105
        ItemMenuPriceType = 109
        NegativTotalAmount = 110
        PurchaseInOutShowCost = 111
        FindShowCommissionField = 112
        ReceiptFormat = 113
        TrnDtlDesp2Format = 114
        CurrencySymbol = 118
        AutoLogoutInterval = 120
        ShowClockOnLoginUI = 121
        NegativeItemAmount = 122
        ShowDuplicateCopyOnReceipt = 123
        ReportMaxRoll = 124
        ShowWeightOnReceipt = 125
        CalculateCostOnStockAdjustment = 126
        EODPntRptType = 127
        CombineItemAfterCash = 128
        ShowPaxOnReceipt = 130
        ShowPropOnOrderList = 131
        PropListType = 132
        ReceiptRefundPaymentType = 133
        TableProperty = 134
        RcpItemHideIfLineAmountZero = 135
        RcpItemCombine = 136
        ShowICNoOnRcp = 137
        PrintKtnShowItemPriceStyle = 138
        TransDateLock = 141
        OrderListNameType = 142
        DeptPrintModifyItem = 143
        DeptPrintDeleteItem = 144
        DeptPrintMoveTable = 145
        PrintDuplicateReceipt = 146
        PCMenuGotoRootAfterOrder = 147
        ShowTakeAwayOnRcp = 148
        DailyAmountGiveForAutoGenCustPoint = 149
        AdvanceSearch = 150
        TimeAttReportShowAllDate = 151
        CustomerDialogSearchType = 152
        OpenDrawerNeedPermission = 154
        ShowZeroAmtPropOnReceipt = 156
        AllowStockOutWhenNegativeBalance = 157
        QueueNoType = 158
        AllowScanBarcodeOnNoTableWithProp = 160
        CombineUICategory = 161
        MustEnterTableRefNo = 162
        PostchatChatAccHdrTokenForEOD = 163
        PostchatSenderTokenForEOD = 164
        PostchatTokenForRcp = 166
        QtyDlgDefaultOpen = 169
        MultiCashierType = 170
        OrderListShowLineAmt = 172
        AskPrintReceipt = 173
        PrintKtnHeaderStyle = 174
        EODPntRptTypeForPostchat = 178
        CloseCashPntRptTypeForPostchat = 179
        KitchenListPrinterName = 180
        KitchenListDeptName = 181
        KitchenListNameType = 182
        KitchenListShowProp = 183
        KitchenListFontSizePoint = 184
        StockDepositDefaultDayOfExpired = 186
        TableButtonDisplayInfo = 187
        DepositTopUpPaymentVerify = 190
        MenuStockQtyNotAllowNegativeOnOrder = 191
        RetailImageSize = 193
        ScheduleBackup = 194
        CanUseNewLineInMenuItem = 195
        SortingItem = 197
        TableNumAsTableRefNo = 202
        TakeAwayName = 203
        AutoSyncInterval = 204
        PrinterMonitorInterval = 205
        OrderListFontSizePoint = 206
        MobileCannotSend = 207
        MobileCannotHold = 208
        TopMarginDept = 209
        TableRefNfc = 210
        MenuUIMode = 211
        PropScreenMode = 212
        PropColNum = 213
        FiuuQRPayment = 214
        eInvCompanyInfo = 215
        eInvCompanyAddress = 216
        eInvCompanyMsic = 217
        eInvReceiptWording = 218
        ''' <summary>
        ''' 219 is the highest comid named here; a new setting needs a value no other member of this
        ''' enum uses, or two names would read and write the same row.
        ''' </summary>
        eInvClientLogin = 219
    End Enum

    ''' <summary>TSyncCommon.comid of each setting shared with HQ.</summary>
    Public Enum enumTSyncCommon
        ''' <summary>
        ''' TSyncCommon is a table apart from TCommon, so a value here may equal a TCommon comid
        ''' without naming the same row: 4 is TimeAttPromptInputBox here but DayShiftedTime in
        ''' enumTCommon.
        ''' </summary>
        MultiPricingGroup = 1
        RetailMenuButton = 3
        TimeAttPromptInputBox = 4
        CustomerPointRedeemMethodAndRate = 6
        MinRedeemPoint = 7
        RedeemGivenPoint = 11
        CustomerPointType = 12
        CustomerPointEarnWording = 13
        CustomerPointRedeemWording = 14
        CustomerPointBalanceWording = 15
        CloseCashPntRptSel = 16
        EODPntRptSel = 17
        CouponCreateMethod = 18
        DefaultItemLoyaltyPoint = 19
        DefaultItemCommission = 20
        DefaultUserLevelTemplete = 21
    End Enum

    ''' <summary>Other names for TCommon comids.</summary>
    Public Enum enumCommonKey
        ''' <summary>
        ''' RefHour = 4 keys the same TCommon row as enumTCommon.DayShiftedTime; [Enum].GetName
        ''' looks only within the enum a number is cast to, so CType(4, enumCommonKey) prints
        ''' RefHour, not DayShiftedTime.
        ''' </summary>
        RefHour = 4
        TimeAttendanceTimeIn = 90
        TimeAttendanceTimeOut = 91
        ''' <summary>
        ''' No member of enumTCommon has the value 93, so this member is the only name for that
        ''' comid among these enums.
        ''' </summary>
        TimeAttendanceProcessPasswordCustomize = 93
    End Enum
    Public Enum enumTCommonComID
        ''' <summary>
        ''' Same numbers as enumTCommon.AttendanceTimeIn and AttendanceTimeOut (90 and 91).
        ''' </summary>
        TmAttnStartClkInTime = 90
        TmAttnEndClkOutTime = 91
    End Enum
    Public Enum enCommon
        ''' <summary>
        ''' 87 and 88 fall in a gap of enumTCommon, which names neither value.
        ''' </summary>
        comSynCatalog = 87
        comCountItmCat = 88
    End Enum
    ''' <summary>TComLoc.comid.</summary>
    Public Enum enum_comid
        ''' <summary>
        ''' A TComLoc key, not a TCommon one: 2 here does not refer to the GovTaxFee row of
        ''' enumTCommon even though the numbers match.
        ''' </summary>
        AutoSyncErrFlag = 2
    End Enum

    ''' <summary>TDocPrefix.docid.</summary>
    Public Enum enumDocPrefix
        ''' <summary>
        ''' Document ids run from 1 to 25 with no gap, one member per prefix row; 26 is already
        ''' named DocIDExpenses in enumDocID, so a new document type should take a number above
        ''' that.
        ''' </summary>
        StockAssembly = 1
        CashSalesIssue = 2
        CashSalesRefund = 3
        PostAccSalesOrder = 4
        PostAccOfficialReceipt = 5
        SalesDepositIssue = 6
        SalesDepositRefund = 7
        InvoiceIssue = 8
        InvoiceCreditNote = 9
        InvoiceKnockOff = 10
        InvoiceKnockOffRefund = 11
        StockBchIssue = 12
        StockBchRecv = 13
        StockHQIssue = 14
        StockHQRecv = 15
        StockAdjustment = 16
        SupplierGoodReceive = 17
        SupplierGoodReturn = 18
        StockDeposit = 19
        TopUpIssue = 20
        TopUpRefund = 21
        CouponIssue = 22
        CouponRefund = 23
        CustomerDebtorCode = 24
        SupplierDebtorCode = 25
    End Enum
    Public Enum enumDocID
        ''' <summary>
        ''' 17 and 18 equal enumDocPrefix.SupplierGoodReceive and SupplierGoodReturn, so either enum
        ''' keys the same goods-receive and goods-return documents; 26 lies past the last
        ''' enumDocPrefix member.
        ''' </summary>
        DocIDGoodRecv = 17
        DocIDReturnItem = 18
        DocIDExpenses = 26
    End Enum
    Public Enum enumDocType
        ''' <summary>
        ''' 10 matches enumDocPrefix.InvoiceKnockOff.
        ''' </summary>
        KnockOffPayment = 10
    End Enum

    ''' <summary>Bits of the module word (TCommon comid 53), as dlgProgramModule builds it.</summary>
    Public Enum enumModuleType As Integer
        ''' <summary>
        ''' Each value is one bit of a single Integer word, so options combine with Or and are
        ''' tested with And: a word of 20 (4 + 16) holds CustomerCentralized and TopUpSms and
        ''' nothing else.
        ''' </summary>
        MultiPricing = 1
        GSTReturnO3 = 2
        CustomerCentralized = 4
        Invoicing = 8
        TopUpSms = 16
        UOM = 32
        BOM = 64
        TopUpCard = 128
        StockDeposit = 256
        DepositSelectItem = 512
        ''' <summary>
        ''' 1024 and 2048 are skipped between DepositSelectItem (512) and CustomerPoint (4096), so
        ''' those two bits of the stored word carry no named option.
        ''' </summary>
        CustomerPoint = 4096
        Adjustment = 8192
        MemberPromotion = 16384
        AdvancePromotion = 32768
        DepositNoItem = 65536
        AdvanceRestaurantFeature = 131072
        SST = 262144
        ''' <summary>
        ''' The seven Pkg values are separate bits; nothing in the enum keeps two of them from being
        ''' set in one word.
        ''' </summary>
        PkgCloudStarter = 524288
        PkgCloudLite = 1048576
        PkgCloudStandard = 2097152
        PkgCloudPro = 4194304
        PkgOfflineLite = 8388608
        PkgOfflineStandard = 16777216
        PkgOfflinePro = 33554432
        AdvanceComboItem = 67108864
        Coupon = 134217728
        StockAssembly = 268435456
        ''' <summary>
        ''' 2^29, the highest bit here; the next bit, 2^30, is taken by ModuleType.eStore.
        ''' </summary>
        eInvoiceSubmission = 536870912
    End Enum
    ''' <summary>A module word outside the option bits.</summary>
    Public Enum ModuleType As Integer
        ''' <summary>
        ''' 1073741824 is 2^30, one bit above eInvoiceSubmission; since it lives in its own enum,
        ''' testing it against gModuleType needs a conversion such as (CInt(gModuleType) And
        ''' ModuleType.eStore) &lt;&gt; 0.
        ''' </summary>
        eStore = 1073741824
    End Enum

    ''' <summary>Keys of clsPkgCtrl's sub-package table (7 and 12 have no row).</summary>
    Public Enum enumSubPkg
        ''' <summary>
        ''' These are keys compared for equality, not bits; 2, 7, 12 and 14 to 18 have no member.
        ''' </summary>
        InventoryFeature = 1
        RptCashingCashier = 3
        EmpWorkHours = 4
        FnbWaiterOrCashierCommission = 5
        FnbOpenAndCloseCashAndEOD = 6
        FnbAutoSwitchPrice = 8
        EmpFingerPrintSupport = 9
        IntegrateAutoCountAndSQLAcc = 10
        FnbPromotionSchedule = 11
        CstInfo = 13
        EmpClockInClockOut = 19
        FnbCondiment = 20
        RptWaiterOrCashierCommisssion = 21
        PrinterMonitorSupport = 22
    End Enum

    ''' <summary>TCommon comid 43; the startup combo lists them from 1 in this order.</summary>
    Public Enum enumStartUpType
        ''' <summary>
        ''' Non (0) is the unset value gStartUpType begins with; a member inserted mid-list would
        ''' shift the combo positions of all later types, so new types go at the end with the next
        ''' number.
        ''' </summary>
        Non = 0
        POS_Rtl_PLU = 1
        POS_Barcode = 2
        POS_Retail = 3
        POS_WithProp = 4
        POS_RetailBarcode = 5
        POS_MSSG = 6
        POS_RetailNoInventory = 7
        POS_Eyewear = 8
        POS_RetailTouchScreen = 9
        POS_MSSGWithBarcode = 10
        POS_RetailTouchScreenNoInventory = 11
    End Enum

    ''' <summary>User rights: one bit each of TUser.usrLevel / usrLevel2 / usrRptLevel (bigint).</summary>
    Public Enum enumUsrLevel As Long
        ''' <summary>
        ''' The type is Long because the rights pass bit 31, which an Integer cannot hold; a right
        ''' is held when (glUsrLevel And member) &lt;&gt; 0, so a level of 8200 (8192 + 8) grants
        ''' LevelCanPayCash and LevelCanEditItemAfterSend.
        ''' </summary>
        LevelCanViewPurchaseCost = 1L
        LevelCanViewSalesReport = 2L
        LevelCanViewSalesCost = 4L
        LevelCanEditItemAfterSend = 8L
        LevelCanDoDiscountOverride = 16L
        LevelCanDoSalesInvoice = 32L
        LevelCanEditItemName = 64L
        LevelCanEditTimeAtt = 128L
        LevelCanUsePassword = 256L
        LevelCanClosingCashier = 512L
        LevelCanDoIBInfo = 1024L
        LevelCanDoDiscountSelection = 2048L
        LevelCanOpenDrawer = 4096L
        LevelCanPayCash = 8192L
        LevelCanModifySellingPrice = 16384L
        LevelCanViewTransactionList = 32768L
        LevelCanPrintKitchenReceipt = 65536L
        LevelCanVoidStockAdj = 131072L
        LevelCanEditMenuItemDeductFromStock = 262144L
        LevelCanDeleteKnockOffInvoice = 524288L
        LevelCanTransferStock = 1048576L
        LevelCanEditStockItemMvAvgPrice = 2097152L
        LevelCanLockPurchaseInOut = 4194304L
        LevelCanUnlockPurchaseInOut = 8388608L
        LevelCanChangeCompanySetting = 16777216L
        LevelCanBackupAndRestoreDatabase = 33554432L
        LevelCanDoCustomerPointAdjustment = 67108864L
        LevelCanGenerateIBBonus = 134217728L
        LevelCanVoidDepositTransferCashSales = 268435456L
        LevelCanRefundDeposit = 536870912L
        LevelCanTopUpDeposit = 1073741824L
        ''' <summary>
        ''' 2^31, the first value here that an Integer could not hold.
        ''' </summary>
        LevelCanEditItemPrice = 2147483648L
        LevelCanOpenBackOffice = 4294967296L
        LevelCanDoOrdering = 8589934592L
        ''' <summary>
        ''' 2^34, the largest member, so mdUsrLevelStr answers "(End)" for any usrLevel bit above
        ''' it.
        ''' </summary>
        LevelCanViewCustomerList = 17179869184L
    End Enum
    ''' <summary>
    ''' Five bits from 1 to 16; mdUsrLevelStr gives "(End)" for 32 and up on usrLevel2.
    ''' </summary>
    Public Enum enumUsrLevel2 As Long
        LevelCanChangeTransactionPaymentType = 1L
        LevelCanDoEorderTableQRCode = 2L
        LevelCanEditCustomerInfo = 4L
        LevelCanDoOpenItem = 8L
        LevelCanViewHistorySales = 16L
    End Enum
    ''' <summary>
    ''' Bits of usrRptLevel from 2^0 to 2^60 with no gap, so every power of two up to the last
    ''' member names a report right.
    ''' </summary>
    Public Enum enumUsrRptLevel As Long
        RptLevelCanExportReport = 1L
        RptLevelCanManageReport = 2L
        RptLevelCanDesignReport = 4L
        RptLevelInvocing = 8L
        RptLevelCustomerInfo = 16L
        RptLevelStockAdjustment = 32L
        RptLevelPurchaseInOutTransaction = 64L
        RptLevelStockIssue = 128L
        RptLevelStockCardsTransaction = 256L
        RptLevelStockBalanceReport = 512L
        RptLevelExportToAccount = 1024L
        RptLevelCanViewIBReport = 2048L
        RptLevelUserAccounts = 4096L
        RptLevelUnitSetup = 8192L
        RptLevelDepartmentSetup = 16384L
        RptLevelPaymentTypeList = 32768L
        RptLevelAdvanceSetting = 65536L
        RptLevelTimeAttandance = 131072L
        RptLevelPromotion = 262144L
        RptLevelSalesTarget = 524288L
        RptLevelUserLevelPermission = 1048576L
        RptLevelDiscountSetting = 2097152L
        RptLevelSalesReportWithDetail = 4194304L
        RptLevelSalesTransactionReport = 8388608L
        RptLevelSalesItemReport = 16777216L
        RptLevelSalesPaymentReport = 33554432L
        RptLevelAxisDepositReport = 67108864L
        RptLevelCommissionReport = 134217728L
        RptLevelClosingReport = 268435456L
        RptLevelDailyClosingReport = 536870912L
        RptLevelEODReport = 1073741824L
        RptLevelDailySalesSummaryReport = 2147483648L
        RptLevelSalesSummaryReportByCustomer = 4294967296L
        RptLevelSalesClosingReport = 8589934592L
        RptLevelMultidimensionalSales = 17179869184L
        RptLevelCashierStatusReport = 34359738368L
        RptLevelSalesSummaryByGSTCode = 68719476736L
        RptLevelPurchaseSummaryReportByGSTCode = 137438953472L
        RptLevelFinancialDetailReport = 274877906944L
        RptLevelStockItemsInfo = 549755813888L
        RptLevelStockCategories = 1099511627776L
        RptLevelSupplier = 2199023255552L
        RptLevelPhysicalStockWorksheet = 4398046511104L
        RptLevelStockAdjustmentList = 8796093022208L
        RptLevelStockAssemblyList = 17592186044416L
        RptLevelStockTransactionList = 35184372088832L
        RptLevelPrintBarcode = 70368744177664L
        RptLevelImportMenu = 140737488355328L
        RptLevelGenerateLens = 281474976710656L
        RptLevelStockGroup = 562949953421312L
        RptLevelStockType = 1125899906842624L
        RptLevelStockPriceAdj = 2251799813685248L
        RptLevelStockItemReport = 4503599627370496L
        RptLevelStockItemWithQuantity = 9007199254740992L
        RptLevelNegativeStockReport = 18014398509481984L
        RptLevelPurchaseHistoryReport = 36028797018963968L
        RptLevelGSTCodeListing = 72057594037927936L
        RptLevelGSTAuditFile = 144115188075855872L
        RptLevelGSTTaxReturn = 288230376151711744L
        RptLevelExpensesListing = 576460752303423488L
        ''' <summary>
        ''' 2^60; a Long still has bits 61 and 62 free below its sign bit.
        ''' </summary>
        RptLevelExportMenuAndStockItem = 1152921504606846976L
    End Enum
    Public Enum enumUsrRptLevel2 As Long
        ''' <summary>
        ''' Only Non = 0, so mdUsrLevelStr finds a largest value of 0 and returns "(End)" for every
        ''' positive level of usrRptLevel2.
        ''' </summary>
        Non = 0L
    End Enum

    ''' <summary>
    ''' One bit per report section from 1 to 2^23, so a chosen set of sections is a Long sum, e.g.
    ''' Sales + Cashier = 9.
    ''' </summary>
    Public Enum enumSalesTransRptType As Long
        Sales = 1L
        Department = 2L
        Discount = 4L
        Cashier = 8L
        TransactionCreateBy = 16L
        ServiceCharges = 32L
        TaxFees = 64L
        Statistics = 128L
        TransactionListing = 256L
        KnockOffListing = 512L
        DiscountListing = 1024L
        ExtraChargesListing = 2048L
        DepositListing = 4096L
        SalesByDepartment = 8192L
        SalesItemByCategory = 16384L
        OnHour = 32768L
        SalesByItemWithPriceName = 65536L
        SalesByItem = 131072L
        AuditTrail = 262144L
        PaymentType = 524288L
        MachinePaymentSummary = 1048576L
        PaymentNumber = 2097152L
        KnockOffPayment = 4194304L
        CompanyAssets = 8388608L
    End Enum

    ''' <summary>Kitchen ticket style bits (TCommon comid 18).</summary>
    Public Enum enumPrintKtnStyle
        ''' <summary>
        ''' Bit values rather than a sequence: they can be combined in one comid 18 value, e.g. 257
        ''' is FontSizeDtlBig1 with StyleD.
        ''' </summary>
        FontSizeDtlBig1 = 1
        FontSizeDtlSml1 = 16
        FontSizeDtlBig2 = 128
        StyleD = 256
        Custom = 512
    End Enum
    ''' <summary>Kitchen style combo index; each owns bit 1, 2, 3, 5, 6 of comid 18.</summary>
    Public Enum enumKtnStyle
        ''' <summary>
        ''' These are combo positions, not stored values; the stored comid 18 word is made from the
        ''' bits each position owns.
        ''' </summary>
        ClassicPC = 0
        OptKuala = 1
        OptChuBang = 2
        OptStandard = 3
        OptKuala79 = 4
    End Enum
    ''' <summary>Receipt style combo index (comid 21).</summary>
    Public Enum enumReceiptStyle
        ''' <summary>
        ''' Positions in the receipt style combo; members share names with enumKtnStyle but not
        ''' numbers, e.g. OptStandard is 2 here and 3 there.
        ''' </summary>
        OptKuala = 0
        OptChuBang = 1
        OptStandard = 2
        OptMTF = 3
    End Enum
    ''' <summary>Kitchen ticket format bits (comid 17).</summary>
    Public Enum enumPrintKtnFormat
        ''' <summary>
        ''' Independent bits; a value of 9 means ShowTotalPrice together with RowOneRow.
        ''' </summary>
        ShowTotalPrice = 1
        RowNoLine = 2
        HideAtt = 4
        RowOneRow = 8
        TakeAwayNoSplit = 16
    End Enum
    ''' <summary>Sorting bits (comid 197): order list 2, kitchen list 4, kitchen ticket 8, receipt 16; ALL alone ticks all four.</summary>
    Public Enum enumSortingItem
        ''' <summary>
        ''' ALL holds the lowest bit though it is listed last; a value of 1 covers the same four
        ''' places as 30, the sum 2 + 4 + 8 + 16.
        ''' </summary>
        OrderList = 2
        KitchenList = 4
        KitchenTicket = 8
        Receipt = 16
        ALL = 1
    End Enum
    Public Enum enumMenuUIMode
        ClassicPC = 0
    End Enum
    Public Enum enumCashDrwCCType
        None = 0
    End Enum
    ''' <summary>TPntInfo.piType.</summary>
    Public Enum enumPntDrw
        ''' <summary>
        ''' piType runs 1 to 5 without a gap, so receipt printers, drawers and kitchen printers
        ''' share one table and differ only by this type.
        ''' </summary>
        RcpPnt = 1
        Drw = 2
        KtnPnt = 3
        StockTransaction = 4
        StockTransactionTotalSellingPrice = 5
    End Enum
    Public Enum PntType
        Printer = 1
    End Enum
    Public Enum enumQueueNoType
        ''' <summary>
        ''' gnQueueNoType starts at 0, which is not a member here; only QueueNoType.QueueNoNone
        ''' names 0.
        ''' </summary>
        Auto = 1
        Manual = 2
    End Enum
    Public Enum QueueNoType
        QueueNoNone = 0
    End Enum
    Public Enum enumAskPrintReceipt
        ''' <summary>
        ''' Values 0 to 3 run from never asking to always printing; gnAskPrintReceipt starts at
        ''' NoAsk.
        ''' </summary>
        NoAsk = 0
        AskBeforPrint = 1
        AutoPrint = 2
        AlwaysPrint = 3
    End Enum
    Public Enum enumReceiptPaperType
        UseDefault = 0
        ThermalPaper = 1
        A4PaperShowPreview = 2
    End Enum
    Public Enum enumSendPostchatType
        PrintOnly = 0
        PostchatAndPrint = 1
    End Enum
    Public Enum enumPostchatMsgType
        Text = 0
    End Enum
    Public Enum enumPropListType
        Comma = 0
        NewLine = 1
    End Enum
    Public Enum enumNegativeTotalAmout
        NotAllow = 0
        PromptWarning = 1
    End Enum
    Public Enum enumMultiCashierType
        MCT_None = 0
        ComputerName = 1
    End Enum
    Public Enum enumTrnDtlDesp2Format
        Non = 0
    End Enum
    Public Enum enumCouponCreateMethod
        Non = 0
    End Enum
    ''' <summary>The name an order or kitchen list prints for a line (Order List Type, Kitchen List Name Type): Non its item name, or the item's receipt or kitchen name.</summary>
    Public Enum enumOrderListType
        Non = 0
        ReceiptName = 1
        KitchenName = 2
    End Enum
    Public Enum DepositTopUpPaymentVerify
        Non = 0
        BySMS = 1
    End Enum

    ''' <summary>TTrnHdr.trnhdrType: 1/7 sale and its refund, 2/6 deposit and its refund, 4/8 invoice and its credit.</summary>
    Public Enum enumTrnHdrLineType
        ''' <summary>
        ''' A document and its reversal are paired the same way as in enumTrnType: 1 with 7 and 2
        ''' with 6.
        ''' </summary>
        HdrLineSales = 1
        HdrLineDpstRecv = 2
        HdrLineInvoice = 4
        HdrLineDpstRefund = 6
        HdrLineRefund = 7
    End Enum
    Public Enum enumTrnType
        ''' <summary>
        ''' Reversal pairs: 1 CashReceipt with 7 CashReceipRtn, 2 Topup with 6 TopupRtn, 4
        ''' InvoiceCash with 8 InvoiceCashRtn, 9 Coupon with 10 CouponRtn; 3 and 5 have no reversal
        ''' member.
        ''' </summary>
        CashReceipt = 1
        Topup = 2
        trnSalesInvoice = 3
        InvoiceCash = 4
        SalesFranchInvoice = 5
        TopupRtn = 6
        CashReceipRtn = 7
        InvoiceCashRtn = 8
        Coupon = 9
        CouponRtn = 10
    End Enum
    Public Enum PosTrnType
        ''' <summary>
        ''' Uses the same numbers as enumTrnType for 1, 2, 4 and 6 to 10 under other names; 11 and
        ''' 12 are the only codes beyond that range.
        ''' </summary>
        CashSale = 1
        TopUp = 2
        TaxCash = 4
        TopUpReplace = 6
        CashSaleReplace = 7
        TaxCashReplace = 8
        Coupon = 9
        CouponReplace = 10
        TopUpReplaceCN = 11
        CouponReplaceCN = 12
    End Enum
    ''' <summary>TTrnDtl.trndtlLineType / TOdrDtl.odrdtlLineType (9 discount, 12 extra charges).</summary>
    Public Enum enumTrnDtlLineType
        ''' <summary>
        ''' Line kinds 0 to 13 with no gap; TrnDtlLineType.doVoucherLine continues the sequence at
        ''' 14, so a new line kind must avoid 14 too.
        ''' </summary>
        LineNon = 0
        LineMn = 1
        LineSto = 2
        LineOpenItem = 3
        LineCmbParent = 4
        LineCmbChild = 5
        LineMnCustomPrice = 6
        LineItemRefund = 7
        LineAutoDiscount = 8
        LineDiscount = 9
        LineDpstRecv = 10
        LineDpstRefund = 11
        LineExtraCharges = 12
        LineIBPayDiscount = 13
    End Enum
    Public Enum TrnDtlLineType
        doVoucherLine = 14
    End Enum
    Public Enum enumSpCat
        NonItem = 1
    End Enum
    ''' <summary>TTrnPym.trnpymType / TTrnHdr.trnhdrPymType (1 = cash).</summary>
    Public Enum enumPymType
        ''' <summary>
        ''' Mix = 0 sits below Cash; codes 16, 17 and 19 have no name here, while Deposit (18) and
        ''' MemberCard (20) do.
        ''' </summary>
        Mix = 0
        Cash = 1
        VisaCard = 2
        MasterCard = 3
        DinersClub = 4
        AMEX = 5
        JCB = 6
        Cheque = 7
        Voucher = 8
        Outlet = 9
        StaffMeal = 10
        ManagerMeal = 11
        EntertainmentMeal = 12
        ATM = 13
        RM20 = 14
        RM50 = 15
        Deposit = 18 ' the deposit a sale is paid from, as the account exports read it
        MemberCard = 20 ' the member's debit card, as dlgRcvCashDebit pays
    End Enum
    Public Enum enumBillType
        Invoice = 1
        SplitBill = 2
        MultiTableBill = 3
        IBPay = 4
        PointRedeem = 5
        DebitCard = 6
        DepositPoint = 7
    End Enum
    ''' <summary>TTrnKnkOff.trnknkoffType.</summary>
    Public Enum enumKnockOffType
        Payment = 0
        CNKnockOff = 1
        Refund = 2
    End Enum
    Public Enum enumInvTypeCost
        SalesInvoice = 0
    End Enum
    Public Enum enumDiscountType
        Discount = 0
        OneItem = 1
        ExtraCharges = 2
        DeliveryCharges = 3
        IBPayDisc = 4
    End Enum
    Public Enum enumCheckPromo
        NoPromo = 0
        BuyFreeActive = 1
    End Enum
    Public Enum enumOfferType
        GetFreeProm = 0
        GetPricefOff = 1
        GetYPayY = 2
        ForEveryXGetY = 3
    End Enum
    Public Enum enumPopupType
        TypeTable = 0
        TypeFinance = 1
        TypeDelete = 2
        TypeBill = 3
        TypeCash = 4
        TypeOther = 5
        TypeRpt = 6
        TypeDiscount = 7
    End Enum
    ''' <summary>
    ''' TChrTrn.chrtrnType (6 is the end of day). TypePendingClose is the closing (7) of a session left
    ''' open from an earlier day, written before the new opening (1).
    ''' </summary>
    Public Enum enumChrType
        ''' <summary>
        ''' Values 0 to 5 and 7 are named; a pending close (7) is kept apart from an ordinary close
        ''' (2), so code counting closes by type must check both.
        ''' </summary>
        TypeNon = 0
        TypeOpen = 1
        TypeClose = 2
        TypeExpenses = 3
        TypeBankIn = 4
        TypeAdditionalCash = 5
        TypePendingClose = 7
    End Enum
    Public Enum enumCashierStatus
        Unknown = 0
        Closing = 1
    End Enum
    Public Enum enumPostAccCashierDateType
        ClosingDate = 0
        TransactionDate = 1
    End Enum

    ''' <summary>
    ''' TStoTrans.StoTransType: a stock item's sale 1 and its void 2, a menu item's sale 9 and its
    ''' void 10, their refunds 14 and 15, an adjustment 3, a new item's opening quantity 16.
    ''' </summary>
    Public Enum enumStoTransType
        ''' <summary>
        ''' Members are listed out of numeric order; the values cover 1 to 17, each exactly once.
        ''' </summary>
        TransInvMn = 9
        TransInvSto = 1
        RecvItem = 5
        ReturnItem = 4
        StoAdj = 3
        StoAdjVoid = 6
        StoTransSrc = 7
        StoTransDst = 8
        TransVoidInvMn = 10
        TransVoidInvSto = 2
        ReturnItemRefundMn = 15
        ReturnItemRefundSto = 14
        StoIssue = 13
        StoIssueVoid = 12
        StoRecv = 11
        StoOpening = 16
        StoAssembly = 17
    End Enum
    Public Enum EnumStoTrfType
        eTrfFr26Item = 26
    End Enum
    ''' <summary>TStoItmAcc.stoitmType.</summary>
    Public Enum enumStoItmType
        ''' <summary>
        ''' Several names share one value: StoItmSto, Stock and enumTraceNoItem are 0; StoItmSvc,
        ''' Service and itmTypeGood are 1; StoItmBOM and enumNeitherSetNorTraceNoItem are 3.
        ''' ToString or [Enum].GetName on such a value may give any of its names, so compare
        ''' numbers, not names.
        ''' </summary>
        StoItmSto = 0
        StoItmSvc = 1
        StoItmExp = 2
        StoItmBOM = 3
        StoAssembly = 4
        Stock = 0
        Service = 1
        itmTypeGood = 1
        enumTraceNoItem = 0
        enumNeitherSetNorTraceNoItem = 3
    End Enum
    Public Enum enumStockAccount
        StoItmAccInventory = 1
        StoItmAccExp = 2
    End Enum
    Public Enum enumCalCostType
        ''' <summary>
        ''' MovingAvgCost, FlgCalCostMovingAvg and enumMovingAverage are all 1 and test equal;
        ''' SimpleCost (0) is the default of gCalCostType.
        ''' </summary>
        SimpleCost = 0
        MovingAvgCost = 1
        LastCost = 2
        FlgCalCostMovingAvg = 1
        enumMovingAverage = 1
    End Enum
    ''' <summary>TGdRcvHdr.gdRcvhdrLineType: 1 receive, 2 return, otherwise expenses.</summary>
    Public Enum enumRcvhdrLineType
        Non = 0
        RcvhdrLineRecv = 1
        RcvhdrLineReturn = 2
        RcvhdrLineExpenses = 3
    End Enum
    Public Enum enumTDOTransferType
        Non = 0
        HQStockIssueToBranch = 1
        BranchStockIssueToHQ = 2
        BranchToBranchStockIssue = 3
        SalesInvoice = 4
    End Enum
    Public Enum enumStoDpstTrnType
        StockDeposit = 1
        StockRelease = 2
        StockDepositVoid = 3
        StoclReleaseVoid = 4
        StockDateExpired = 5
    End Enum
    ''' <summary>TMapItmPrice.mapItmPriceType: 0 the item's price list, 1 priced by rate (weight), 2 price keyed in.</summary>
    Public Enum enumMnItmPriceType
        MultiplePrice = 0
        UseRate = 1
        CustomPrice = 2
    End Enum
    Public Enum enumMnItmPropType
        SelectOnce = 0
        SelectMultiple = 1
        PressMultiple = 2
        PressMultipleQty = 3
    End Enum

    ''' <summary>TCstPoint.cstpointType.</summary>
    Public Enum enumCustPointTransType
        ''' <summary>
        ''' Each point action sits beside its void (1/2, 4/5, 7/8), with the adjustments at 3 and 6.
        ''' </summary>
        Non = 0
        Sales = 1
        SalesVoid = 2
        SalesAdj = 3
        Redeem = 4
        RedeemVoid = 5
        RedeemAdj = 6
        RedeemItem = 7
        RedeemItemVoid = 8
        TransferPoint = 9
    End Enum
    Public Enum enumCustPointType
        All = 0
        JustIn = 1
        CustPointPoint = 2
    End Enum
    Public Enum enumCustPointRedeemMethod
        RedeemAmount = 0
        RedeemItem = 1
    End Enum
    Public Enum enumIBPayType
        Redeem = 1
        RedeemVoid = 2
        Adjustment = 3
    End Enum
    Public Enum enumTCstViewType
        Cst = 0
        StoDpst = 1
        Invoice = 2
    End Enum
    Public Enum enumTCstType
        Personal = 0
        Company = 1
    End Enum
    Public Enum enumTCstSchType
        Non = 0
        CardNum = 1
        PhoneNum = 2
        IBPay = 3
    End Enum
    ''' <summary>TCstColEx.cstcolexType.</summary>
    Public Enum enumColType
        TypeString = 0
        TypeInt = 1
        TypeMoney = 2
        TypeBool = 3
        TypeDate = 4
        TypeComboBox = 5
    End Enum
    Public Enum enumCol
        None = -1
    End Enum
    Public Enum enumEditType
        TypeView = 0
        TypeNew = 1
        TypeModify = 2
    End Enum

    ''' <summary>TTmAttLog.tmattLogType, as the punch screen writes it.</summary>
    Public Enum enumTmAttLogType
        TypeClockIn = 1
        TypeClockOut = 2
    End Enum
    Public Enum enumTmAttLogPunchType
        TypePassword = 0
        TypeFingerPrint = 1
        TypeCustomize = 2
    End Enum
    Public Enum enumVerifyMethod
        Non = 0
        Password = 1
        FingerPrint = 2
    End Enum
    Public Enum FingerPntDev
        Non = 0
        SecuGen = 1
        ZKT = 2
    End Enum
    Public Enum MachineType
        Non = 0
        Revenue = 1
        PMA = 2
    End Enum

    ''' <summary>VLog.LogTypeid (1-8 are written by the order screens).</summary>
    Public Enum enumDBLog
        LogReprintReceipt = 12
        LogChangePaymentType = 13
        LogComputerLogin = 14
        LogFormLoaded = 15
        LogFormClosed = 16
        LogButtonClicked = 17
    End Enum
    Public Enum enumVoidReason
        CustomerCancel = 0
        WrongOrder = 1
        WrongItem = 2
        ItemNotAvailable = 3
        LongWaiting = 4
        FoodQuality = 5
        WrongPrice = 6
        DuplicateOrder = 7
        Complimentary = 8
        Others = 9
    End Enum

    Public Enum enumProgramMode
        Live = 0
        Demo = 1
    End Enum
    ''' <summary>The service backs up in live (position) mode.</summary>
    Public Enum ProgramMode
        positionmode = 0
    End Enum
    Public Enum enumLoginType
        Non = 0
        TypeMain = 1
        TypeOrder = 2
    End Enum
    ''' <summary>0 is a local database; the cloud modes switch the connection.</summary>
    Public Enum enumAccessMode
        ''' <summary>
        ''' Both cloud modes (1 and 2) send mdGetSQLConnectString to the cloud server; only Local
        ''' keeps this machine's database.
        ''' </summary>
        Local = 0
        StandAloneCloud = 1
        MultiBranchCloud = 2
    End Enum
    Public Enum enumSQLConnType
        Local = 0
        Cloud = 1
    End Enum
    Public Enum ServiceStatus
        Unchange = 0
        Running = 1
        Stopped = 2
        Restart = 3
        ''' <summary>
        ''' NotExist and ServiceNotFound are both 4, so a status of 4 equals either name and its
        ''' ToString may print either.
        ''' </summary>
        NotExist = 4
        ServiceNotFound = 4
    End Enum

    Public Enum enumEOrder_Setting As Long
        ''' <summary>
        ''' Bits 1, &amp;H10 (16) and &amp;H20 (32), listed out of order; 2, 4 and 8 carry no named
        ''' option. A setting of 17 has ScanAndOrderSentToKtn and SentToKtnWhenTableExists.
        ''' </summary>
        ScanAndOrderSentToKtn = 1L
        ScanAndOrderPrintRcpWhenFullPayment = &H20L
        SentToKtnWhenTableExists = &H10L
    End Enum
    Public Enum enumEOrder_SchdType
        Non = 0
        ScanAndOrder = 1
    End Enum
    Public Enum enumEOrder_TranHdrSchType
        Non = 0
    End Enum
    Public Enum enumEOrder_SetTransDate
        EndDate = 0
        DeleteDate = 1
    End Enum

    Public Enum enumDocumentType
        CASHIERRECEIPT = 0
        VOID = 1
    End Enum
    Public Enum enumComData
        MaxDateTime = 0
    End Enum
    Public Enum enumComLoc
        BOS = 1
    End Enum
    Public Enum enumBranchID
        ''' <summary>
        ''' -1 cannot clash with ecomCenter (0) or any positive branch id.
        ''' </summary>
        All = -1
        ecomCenter = 0
    End Enum
#End Region

#Region "Globals"
    ' Branch, company and session, loaded at start (clsCommon.GetModuleStartupType, the logon).
    Public gnBchid As Integer = 0
    ''' <summary>
    ''' Each of these starts empty or at a neutral value and keeps it until the start-up code
    ''' assigns it, so a read before that returns the default shown.
    ''' </summary>
    Public gszBchName As String = ""
    Public gszSyncMchtCode As String = ""
    Public gszEOderMchtCode As String = ""
    Public gszKeyCode As String = ""
    Public gszSMSKeyCode As String = ""
    Public gszProjName As String = "sirPos"
    Public gStartUpType As enumStartUpType = enumStartUpType.Non
    ''' <summary>
    ''' 0 sets no module bit, so every And test on this word, mdUseSyncMember and mdUseDepositPoint
    ''' included, is False until the word is loaded.
    ''' </summary>
    Public gModuleType As enumModuleType = 0
    Public gProgramMode As enumProgramMode = enumProgramMode.Live
    Public gAccessMode As enumAccessMode = enumAccessMode.Local
    Public gLoginType As enumLoginType = enumLoginType.Non
    Public gbRunHQMode As Boolean = False
    Public gbUseCloudMode As Boolean = False
    Public gbDebug As Boolean = False
    Public gbNotShowConnMsg As Boolean = False
    Public gszProgramArgs As String = ""
    Public gszInitUsrid As String = ""
    Public gszInitUsrName As String = ""
    Public gptScreenPoint As Point
    Public gnScreenPos As Integer = 0
    Public gszCommonAppDataPath As String = ""
    Public gszFontName As String = "Arial"

    ' The signed-in user and the bits of his rights.
    Public glUsrid As Long = 0
    Public glUsrName As String = ""
    ''' <summary>
    ''' 0 sets no right; glUsrLevel, glUsrLevel2 and glUsrRptLevel are each tested with And against
    ''' their own enum, one bit per right.
    ''' </summary>
    Public glUsrLevel As enumUsrLevel = 0
    Public glUsrLevel2 As enumUsrLevel2 = 0
    Public glUsrRptLevel As enumUsrRptLevel = 0
    Public glUsrRptLevel2 As enumUsrRptLevel2 = 0

    ' Tax, charges and money format.
    Public gbUseGST As Boolean = False
    Public gbUseSST As Boolean = False
    Public gbTaxInclusive As Boolean = False
    Public gdecTaxFee As Decimal = 0
    Public gdecSvcChgFee As Decimal = 0
    Public gszTaxDisplayName As String = ""
    Public gszSvcChgDisplayName As String = ""
    Public gbAutoSvcFee As Boolean = False
    Public gnRoundAmtType As Integer = 0
    ''' <summary>
    ''' Default of 2 decimals, the same count gszCurrencyFormat shows.
    ''' </summary>
    Public ROUND_DIGIT As Integer = 2
    Public gszCurrencySymbol As String = "RM"
    ''' <summary>
    ''' Two sections, positive then negative: 1234.5 shows as RM1,234.50 and -12.5 as -RM12.50; the
    ''' symbol is written into this string, so changing gszCurrencySymbol does not change it.
    ''' </summary>
    Public gszCurrencyFormat As String = "RM#,##0.00;-RM#,##0.00"
    Public gszRcpPrefix As String = ""
    ''' <summary>
    ''' hh is the 12-hour clock with a leading zero and tt the culture's AM/PM designator, so 14:05
    ''' shows as 02:05 PM under an English culture.
    ''' </summary>
    Public gszTimeFormat As String = "hh:mm tt"
    Public gszTimeSecFormat As String = "hh:mm:ss tt"
    Public gdtTimeDayShift As Date = Date.MinValue
    ''' <summary>
    ''' Zero until set, in which case mdGetTime returns the local clock unchanged.
    ''' </summary>
    Public gdtServerTimeSpan As TimeSpan = TimeSpan.Zero
    Public gCalCostType As enumCalCostType = enumCalCostType.SimpleCost
    Public gbUseStock As Boolean = True
    Public gbHasMultiGroupEdit As Boolean = False
    Public gbUseAdvanceSearch As Boolean = False
    ''' <summary>
    ''' Created once with the module; all code shares this one list object, so an Add or Clear
    ''' anywhere is seen everywhere.
    ''' </summary>
    Public glstFranchisePriceGroup As New List(Of Integer)
    Public gdtItemClassificationCode As DataTable = Nothing
    Public gdtScaleWeight As DataTable = Nothing
    Public gnWeightDecimal As Integer = 3
    ''' <summary>Category colours by import index (back colour, fore colour), as ARGB.</summary>
    Public gaBackColor As Integer() = {Color.White.ToArgb, Color.LightSkyBlue.ToArgb, Color.LightGreen.ToArgb, Color.Khaki.ToArgb, Color.LightPink.ToArgb, Color.Orange.ToArgb, Color.Plum.ToArgb, Color.LightGray.ToArgb}
    Public gaForeColor As Integer() = {Color.Black.ToArgb, Color.Black.ToArgb, Color.Black.ToArgb, Color.Black.ToArgb, Color.Black.ToArgb, Color.Black.ToArgb, Color.Black.ToArgb, Color.Black.ToArgb}

    ' Receipt, alternate receipt and printing.
    Public gbAlternateRcp As Boolean = False
    Public gnAlternateRcpCount As Integer = 0
    Public gnAlternateRcpSkip As Integer = 0
    Public gReceiptPaperType As enumReceiptPaperType = enumReceiptPaperType.UseDefault
    Public gnAskPrintReceipt As enumAskPrintReceipt = enumAskPrintReceipt.NoAsk
    Public gbShowDuplicateCopyOnRcp As Boolean = False
    Public gnPrintRcpPermissionType As Integer = 0
    Public gbRcpItemHideIfLineAmountZero As Boolean = False
    Public gbPrintTableReceipt As Boolean = False
    Public gbBillNumberOnSticker As Boolean = False
    Public gnReportMaxRoll As Integer = 800

    ' Ordering screens.
    Public gnUseTableCode As Integer = 0
    Public gbCatItmSwap As Boolean = False
    Public gbHideTotalAmount As Boolean = False
    Public gbMustOpenCash As Boolean = False
    Public gbMustSendKitchen As Boolean = False
    Public gbMustEnterPax As Boolean = False
    Public gbMustEnterTblRefNo As Boolean = False
    Public gnMustEnterCaptain As Integer = 0
    Public gbNoKitchen As Boolean = False
    Public gbCashSendToKtn As Boolean = False
    Public gbVoidAndDeleteOrder As Boolean = False
    Public gbAllowChrPendingClose As Boolean = False
    Public gbAllowRepayment As Boolean = False
    Public gbCombineOrderItem As Boolean = False
    Public gbCombineItemAfterCash As Boolean = False
    Public gbCombineUICategory As Boolean = False
    Public gbPropDlgDefaultOpen As Boolean = False
    Public gbQtyDlgDefaultOpen As Boolean = False
    Public gbPropListType As enumPropListType = enumPropListType.Comma
    Public gbAutoTakeAway As Boolean = False
    Public gbOrderDefault_NonPLUBarcode As Integer = 0
    Public gbShowCommissionOnFindItem As Boolean = True
    Public gbPCMenuGotoRootAfterOrder As Boolean = True
    Public gbAllowScanBarcodeOnNoTableWithProp As Boolean = False
    Public gbChkTableRefNo As Boolean = False
    Public gbUseTableRefNfc As Boolean = False
    Public gbOpenDrawerNeedPermission As Boolean = False
    Public gbKitchenListShowProp As Boolean = True
    Public gbShowDualScreenBtn As Boolean = False
    Public gbTimeAttPromptInputBox As Boolean = False
    ''' <summary>
    ''' 0 is neither Auto (1) nor Manual (2), so the default matches no queue type.
    ''' </summary>
    Public gnQueueNoType As enumQueueNoType = 0
    Public gnAutoLogoutInterval As Integer = 0
    Public gnNegativeItemAmount As Integer = 0
    Public gnMenuUIMode As Integer = 0
    ''' <summary>
    ''' Menu grid defaults: 5 category columns by 2 rows make 10 category cells, with 5 item
    ''' columns.
    ''' </summary>
    Public gnMenuCatColNum As Integer = 5
    Public gnMenuCatRowNum As Integer = 2
    Public gnMenuMnColNum As Integer = 5
    Public gnMenuMnRowHeight As Integer = 60
    Public gnMenuFontSize As Integer = 12
    Public gnPropFontSize As Integer = 12
    Public gnPropColNum As Integer = 6
    Public gnPropScreenMode As Integer = 0
    Public gnOrderListFontSize As Integer = 10
    ''' <summary>
    ''' Starts at enumOrderListType.Non (0); gnKitchenListNameType holds the same kind of choice as
    ''' a plain Integer.
    ''' </summary>
    Public gnOrderListNameType As enumOrderListType = 0
    Public gnKitchenListNameType As Integer = 0
    Public gszKitchenListPntName As String = ""
    Public gszKitchenListDeptName As String = ""
    Public gnRetailImageExpandSize As Integer = 100
    Public gnFingetPnt As FingerPntDev = FingerPntDev.Non
    Public gnpymidPymGateway As Integer = 0
    Public gFiuuQRInfo As Object = Nothing
    Public gEorderInfo As Object = Nothing
    ''' <summary>
    ''' A Long like enumEOrder_Setting, so its options can be tested with And, e.g. (glEorderSetting
    ''' And enumEOrder_Setting.SentToKtnWhenTableExists) &lt;&gt; 0; 0 sets none.
    ''' </summary>
    Public glEorderSetting As Long = 0

    ' Customer points, coupons and deposits.
    Public gnCustPointType As enumCustPointType = enumCustPointType.All
    Public gnCustPointExpMonth As Integer = 12
    Public gnCustPointRedeemMethod As enumCustPointRedeemMethod = enumCustPointRedeemMethod.RedeemAmount
    Public gbCustPointRedeemGivenPoint As Boolean = False
    Public gszCustPointEarnWording As String = "Point Earn"
    Public gszCustPointRedeemWording As String = "Point Redeem"
    Public gszCustPointBalanceWording As String = "Point Balance"
    Public gnCouponCreateMethod As enumCouponCreateMethod = 0
    Public gnDepositTopUpPaymentVerify As DepositTopUpPaymentVerify = DepositTopUpPaymentVerify.Non

    ''' <summary>The property code that marks a take-away line on an e-order.</summary>
    Public Const EOrderPropTakeAwayName As String = "Take Away"
#End Region

#Region "Settings"
    ''' <summary>
    ''' The installer's registry values decide the database: Server (e.g. "127.0.0.1,14330"),
    ''' Database and SaPassword. -dbname: or the service's shared memory then override Database
    ''' through gszDBName.
    ''' </summary>
    Sub New()
        ' Sub New in a Module runs once, before the first use of any mdConst member; only a
        ' non-empty Database value replaces gszDBName, so an empty or missing one leaves gszDBName
        ' as it was.
        Dim szDB As String = mdRegistry.mdRegGetLocalMachineString("Database", "")
        If szDB <> "" Then gszDBName = szDB
    End Sub

    Public Function mdGetSQLInst() As String
        ' The registry Server value names the SQL Server instance, with a port after a comma when
        ' one is given; the second argument is the value passed when no setting is wanted.
        Return mdRegistry.mdRegGetLocalMachineString("Server", "127.0.0.1")
    End Function

    Public Function mdGetSQLDBName() As String
        ' gszDBName wins whenever it is non-empty; only an empty gszDBName lets the registry
        ' Database value, or its default, decide.
        If gszDBName <> "" Then Return gszDBName
        Return mdRegistry.mdRegGetLocalMachineString("Database", "sirPOS")
    End Function

    Public Function mdGetSQLSaPw(ByVal nType As enumSQLConnType) As String
        ' Only Cloud reads CloudSaPassword; every other nType, Local included, gets the local
        ' SaPassword.
        If nType = enumSQLConnType.Cloud Then
            Return mdRegistry.mdRegGetLocalMachineString("CloudSaPassword", "")
        End If
        Return mdRegistry.mdRegGetLocalMachineString("SaPassword", "")
    End Function

    ''' <summary>The SMS database (brasaLixMain on the SMSSQLServer server), where the SMS jobs queue TSMSSend for the SMS hub.</summary>
    Public Function mdGetSMSConnectString() As String
        ' Server comes from the registry, the database name is fixed and the login is sa with the
        ' cloud password; this string is built with String.Format rather than mdMakeConnectString,
        ' so no TestConnTimeout value is applied to it.
        Return String.Format("Server={0};Database={1};User ID=sa;Password={2}", mdRegistry.mdRegGetLocalMachineString("SMSSQLServer", "db.example,56990"), "brasaLixMain", mdGetSQLSaPw(enumSQLConnType.Cloud))
    End Function

    Private Function mdMakeConnectString(ByVal szServer As String, ByVal szDB As String, ByVal szPw As String) As String
        ' The builder quotes each value as needed, so a password holding ; or = stays one value in
        ' the finished string.
        Dim sb As New System.Data.SqlClient.SqlConnectionStringBuilder
        sb.DataSource = szServer
        sb.InitialCatalog = szDB
        sb.UserID = "sa"
        sb.Password = szPw
        ' The TestConnTimeout text is divided by 1000 into seconds: the default 10000 gives 10;
        ' 500 gives 0.5, which Math.Max lifts to 1; text Val cannot read gives 0 and so 1; CInt
        ' rounds halves to even, so 2500 gives 2.
        sb.ConnectTimeout = CInt(Math.Max(1, Val(mdRegistry.mdRegGetLocalMachineString("TestConnTimeout", "10000")) / 1000))
        Return sb.ConnectionString
    End Function

    ''' <summary>
    ''' The product database. In a cloud access mode the connection goes to the cloud server unless
    ''' bLocalConnOnly asks for this machine's.
    ''' </summary>
    Public Function mdGetSQLConnectString(Optional ByVal bLocalConnOnly As Boolean = False) As String
        ' bLocalConnOnly matters only in the two cloud modes; in Local mode both paths give the
        ' local string.
        If Not bLocalConnOnly AndAlso (gAccessMode = enumAccessMode.StandAloneCloud OrElse gAccessMode = enumAccessMode.MultiBranchCloud) Then
            Return mdGetCloudSvrSQLConnectString()
        End If
        Return mdMakeConnectString(mdGetSQLInst(), mdGetSQLDBName(), mdGetSQLSaPw(enumSQLConnType.Local))
    End Function

    Public Function mdGetMasterSQLConnectString() As String
        ' Same server and local sa password as the product database, but the system master
        ' catalog.
        Return mdMakeConnectString(mdGetSQLInst(), "master", mdGetSQLSaPw(enumSQLConnType.Local))
    End Function

    ''' <summary>The HQ (cloud) database: CloudServer / CloudDatabase, or this machine's when unset.</summary>
    Public Function mdGetCloudSvrSQLConnectString() As String
        ' Each registry value falls back to the local one, so with neither CloudServer nor
        ' CloudDatabase set the cloud string names the local server and database and differs only
        ' in its password.
        Return mdMakeConnectString(mdRegistry.mdRegGetLocalMachineString("CloudServer", mdGetSQLInst()),
                                   mdRegistry.mdRegGetLocalMachineString("CloudDatabase", mdGetSQLDBName()),
                                   mdGetSQLSaPw(enumSQLConnType.Cloud))
    End Function

    Public Function mdGetHQWebSvcURL(Optional ByVal szDefault As String = "") As String
        ' Order of choice: the registry value, then szDefault, then the built-in local address; an
        ' empty string at any step counts as unset.
        Dim szUrl As String = mdRegistry.mdRegGetLocalMachineString("HQWebSvcURL", "")
        If szUrl <> "" Then Return szUrl
        If szDefault <> "" Then Return szDefault
        Return "http://127.0.0.1:8081/Service1.asmx"
    End Function

    Public Function mdGetMemberWebSvcURL(ByVal szDefault As String) As String
        ' Unlike mdGetHQWebSvcURL there is no built-in fallback: the caller's szDefault is the
        ' only default.
        Return mdRegistry.mdRegGetLocalMachineString("MemberWebSvcURL", szDefault)
    End Function

    Public Function mdGetEOrderURL() As String
        ' TrimEnd removes every trailing slash, so a stored value ending in "/" or "//" yields the
        ' same base, and paths are appended with their own leading slash.
        Return mdRegistry.mdRegGetLocalMachineString("EOrderURL", "http://127.0.0.1:8082").TrimEnd("/"c)
    End Function

    Public Function mdGetImageURL() As String
        ' The default is the e-order base plus "/images/", which gets exactly one slash because
        ' the base was trimmed; an ImageURL from the registry is returned as stored.
        Return mdRegistry.mdRegGetLocalMachineString("ImageURL", mdGetEOrderURL() & "/images/")
    End Function

    ''' <summary>The database server's clock: now plus the offset read at login.</summary>
    Public Function mdGetTime() As Date
        ' If the server clock ran 90 seconds ahead at login, gdtServerTimeSpan is +00:01:30 and
        ' each call returns the local time plus 90 seconds.
        Return Now.Add(gdtServerTimeSpan)
    End Function

    ''' <summary>Members come from HQ when customers are centralised and a sync merchant is set.</summary>
    Public Function mdUseSyncMember() As Boolean
        ' Both must hold: a word with bit 4 set but an empty gszSyncMchtCode gives False, as does
        ' a merchant code with bit 4 clear.
        Return (gModuleType And enumModuleType.CustomerCentralized) <> 0 AndAlso gszSyncMchtCode <> ""
    End Function

    ''' <summary>Deposit (top-up) payment by points: the TopUpSms module bit.</summary>
    Public Function mdUseDepositPoint() As Boolean
        ' A word of 20 (4 + 16) gives True; a word of 4 gives False.
        Return (gModuleType And enumModuleType.TopUpSms) <> 0
    End Function
#End Region

#Region "Names"
    Public Function mdStartUpTypeName(ByVal nType As enumStartUpType) As String
        ' Non and any number outside 1 to 11 fall through to "".
        Select Case nType
            Case enumStartUpType.POS_Rtl_PLU : Return "F&B (PLU)"
            Case enumStartUpType.POS_Barcode : Return "F&B (Barcode)"
            Case enumStartUpType.POS_Retail : Return "F&B Retail"
            Case enumStartUpType.POS_WithProp : Return "F&B with Property"
            Case enumStartUpType.POS_RetailBarcode : Return "Retail (Barcode)"
            Case enumStartUpType.POS_MSSG : Return "Membership"
            Case enumStartUpType.POS_RetailNoInventory : Return "Retail without Inventory"
            Case enumStartUpType.POS_Eyewear : Return "Eyewear"
            Case enumStartUpType.POS_RetailTouchScreen : Return "Retail (Touch Screen)"
            Case enumStartUpType.POS_MSSGWithBarcode : Return "Membership (Barcode)"
            Case enumStartUpType.POS_RetailTouchScreenNoInventory : Return "Retail (Touch Screen) without Inventory"
        End Select
        Return ""
    End Function

    Public Function mdMnItmPropTypeName(ByVal nType As enumMnItmPropType) As String
        ' Values outside 0 to 3 return "".
        Select Case nType
            Case enumMnItmPropType.SelectOnce : Return "Select Once"
            Case enumMnItmPropType.SelectMultiple : Return "Select Multiple"
            Case enumMnItmPropType.PressMultiple : Return "Press Multiple"
            Case enumMnItmPropType.PressMultipleQty : Return "Press Multiple with Quantity"
        End Select
        Return ""
    End Function

    Public Function mdGetVoidReasonName(ByVal nReason As enumVoidReason) As String
        ' Each reason maps to fixed English text; a value outside 0 to 9 returns "".
        Select Case nReason
            Case enumVoidReason.CustomerCancel : Return "Customer Cancel"
            Case enumVoidReason.WrongOrder : Return "Wrong Order"
            Case enumVoidReason.WrongItem : Return "Wrong Item"
            Case enumVoidReason.ItemNotAvailable : Return "Item Not Available"
            Case enumVoidReason.LongWaiting : Return "Long Waiting"
            Case enumVoidReason.FoodQuality : Return "Food Quality"
            Case enumVoidReason.WrongPrice : Return "Wrong Price"
            Case enumVoidReason.DuplicateOrder : Return "Duplicate Order"
            Case enumVoidReason.Complimentary : Return "Complimentary"
            Case enumVoidReason.Others : Return "Others"
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' The right held by bit nLevel of the TUser column szField: its name, "" for an unused bit, or
    ''' "(End)" past the last right.
    ''' </summary>
    Public Function mdUsrLevelStr(ByVal nLevel As Long, ByVal szField As String) As String
        Dim tEnum As Type
        ' The match ignores case, so "UsrLevel" and "usrlevel" pick the same enum; any other field
        ' name returns "(End)" at once.
        Select Case szField.ToLower
            Case "usrlevel" : tEnum = GetType(enumUsrLevel)
            Case "usrlevel2" : tEnum = GetType(enumUsrLevel2)
            Case "usrrptlevel" : tEnum = GetType(enumUsrRptLevel)
            Case "usrrptlevel2" : tEnum = GetType(enumUsrRptLevel2)
            Case Else : Return "(End)"
        End Select
        ' The largest member is found by scanning every value, so adding a higher right widens the
        ' range with no other change; for enumUsrRptLevel2 it stays 0.
        Dim lMax As Long = 0
        For Each v As Object In [Enum].GetValues(tEnum)
            lMax = Math.Max(lMax, CLng(v))
        Next
        ' Zero, negatives and values above the largest member return "(End)"; a value in range
        ' that is not one named bit, such as 3 for usrLevel, goes on and gets "" below.
        If nLevel <= 0 OrElse nLevel > lMax Then Return "(End)"
        ' [Enum].ToObject makes an enum value of tEnum from the Long, and GetName returns Nothing
        ' when no member has exactly that value.
        Dim szName As String = [Enum].GetName(tEnum, [Enum].ToObject(tEnum, nLevel))
        If szName Is Nothing Then Return ""
        ' Anchored at the start and trying RptLevel before Level: "RptLevelCanExportReport"
        ' becomes "CanExportReport" and "LevelCanEditItemName" becomes "CanEditItemName".
        szName = Regex.Replace(szName, "^(RptLevel|Level)", "")
        Return Regex.Replace(szName, "(?<=[a-z])(?=[A-Z])", " ")
    End Function
#End Region

End Module
