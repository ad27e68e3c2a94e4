Partial Class dlgAdvSetting
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.txtSvcChg = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dpDayShiftedTime = New System.Windows.Forms.DateTimePicker()
        Me.TabMain = New System.Windows.Forms.TabControl()
        Me.tbGeneral = New System.Windows.Forms.TabPage()
        Me.ckMobileCannotHold = New System.Windows.Forms.CheckBox()
        Me.cbTaxRounding = New System.Windows.Forms.ComboBox()
        Me.lbTaxRounding = New System.Windows.Forms.Label()
        Me.ckMobileCannotSend = New System.Windows.Forms.CheckBox()
        Me.txtTakeAwayName = New System.Windows.Forms.TextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.updnRefWorkMin = New System.Windows.Forms.NumericUpDown()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.updnRefWorkHour = New System.Windows.Forms.NumericUpDown()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.ckCanUseNewLineInItemName = New System.Windows.Forms.CheckBox()
        Me.txtImgExpandSize = New System.Windows.Forms.TextBox()
        Me.lbImgExpandSize = New System.Windows.Forms.Label()
        Me.ckMenuStockQtyNotAllowNegativeOnOrder = New System.Windows.Forms.CheckBox()
        Me.ckMenuStockQtyNotAllowNegativeOnRcp = New System.Windows.Forms.CheckBox()
        Me.ckMobileDontShowTrans = New System.Windows.Forms.CheckBox()
        Me.txtGovTax = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ckAllowScanBarcode = New System.Windows.Forms.CheckBox()
        Me.ckAllowStockOutWhenNegativeBal = New System.Windows.Forms.CheckBox()
        Me.ckOpenDrawerNeedPermission = New System.Windows.Forms.CheckBox()
        Me.cbCustDlgSchType = New System.Windows.Forms.ComboBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.ckUseAdvanceSch = New System.Windows.Forms.CheckBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.dpTransDateLock = New System.Windows.Forms.DateTimePicker()
        Me.ckCombineItemAfterCash = New System.Windows.Forms.CheckBox()
        Me.ckCalCostStockAdj = New System.Windows.Forms.CheckBox()
        Me.cbNegativeItemAmt = New System.Windows.Forms.ComboBox()
        Me.lbNegativeItemAmt = New System.Windows.Forms.Label()
        Me.ckShowClockOnLogin = New System.Windows.Forms.CheckBox()
        Me.lbAutoLogoutMsg = New System.Windows.Forms.Label()
        Me.txtAutoLogout = New System.Windows.Forms.TextBox()
        Me.lbAutoLogout = New System.Windows.Forms.Label()
        Me.txtCurrencySymbol = New System.Windows.Forms.TextBox()
        Me.lbCurrencySymbol = New System.Windows.Forms.Label()
        Me.ckFindShowComm = New System.Windows.Forms.CheckBox()
        Me.ckPurInOutShowCost = New System.Windows.Forms.CheckBox()
        Me.cbNegativeTtlAmt = New System.Windows.Forms.ComboBox()
        Me.lbNegaTtlAmt = New System.Windows.Forms.Label()
        Me.cbPriceSel = New System.Windows.Forms.ComboBox()
        Me.lbPriceSelection = New System.Windows.Forms.Label()
        Me.ckUIShowCstDlg = New System.Windows.Forms.CheckBox()
        Me.ckBchStoTransShowCost = New System.Windows.Forms.CheckBox()
        Me.ckCombineOrderItem = New System.Windows.Forms.CheckBox()
        Me.ckRetail = New System.Windows.Forms.CheckBox()
        Me.ckMustEnterPax = New System.Windows.Forms.CheckBox()
        Me.ckTakeAwayNoTax = New System.Windows.Forms.CheckBox()
        Me.ckMobileShowTableCode = New System.Windows.Forms.CheckBox()
        Me.cbMustEnterSalePerson = New System.Windows.Forms.ComboBox()
        Me.cbTimeFormat = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtGovTaxDisplay = New System.Windows.Forms.TextBox()
        Me.txtSvcChgDisplay = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tbPrinter = New System.Windows.Forms.TabPage()
        Me.btPntDel = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dgRcpPnt = New NewRowGrid()
        Me.tbDrawer = New System.Windows.Forms.TabPage()
        Me.btDrwDel = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dgDrw = New NewRowGrid()
        Me.tbMenuBtn = New System.Windows.Forms.TabPage()
        Me.updnPropColNum = New System.Windows.Forms.NumericUpDown()
        Me.lbPropColNum = New System.Windows.Forms.Label()
        Me.cbPropScreenMode = New System.Windows.Forms.ComboBox()
        Me.lbPropScnMode = New System.Windows.Forms.Label()
        Me.updnPropFontSize = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cbMenuUIMode = New System.Windows.Forms.ComboBox()
        Me.lbMenuTouchScnMode = New System.Windows.Forms.Label()
        Me.ckPCMenuGotoRootAfterOrder = New System.Windows.Forms.CheckBox()
        Me.updnMnFontSize = New System.Windows.Forms.NumericUpDown()
        Me.updnRowHeight = New System.Windows.Forms.NumericUpDown()
        Me.updnMnColNum = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.updnCatColNum = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.updnCatRowNum = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ckMobileMenuGotoRootAfterOrder = New System.Windows.Forms.CheckBox()
        Me.ckSwapMenu = New System.Windows.Forms.CheckBox()
        Me.tbReport = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.ckEodNoPrint = New System.Windows.Forms.CheckBox()
        Me.lbxRptSelEod = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.ckCloseCashNoPrint = New System.Windows.Forms.CheckBox()
        Me.lbxRptSelChr = New System.Windows.Forms.CheckedListBox()
        Me.ckTimeAttShowAllDate = New System.Windows.Forms.CheckBox()
        Me.txtReportMaxRoll = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.tbReceipt = New System.Windows.Forms.TabPage()
        Me.txtRcpNameFontSize = New System.Windows.Forms.TextBox()
        Me.lbRcpNameFontSize = New System.Windows.Forms.Label()
        Me.ckSortingItem_Rcp = New System.Windows.Forms.CheckBox()
        Me.cbPrintRcpPermission = New System.Windows.Forms.ComboBox()
        Me.cbRcpPaperType = New System.Windows.Forms.ComboBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.cbPntRcp = New System.Windows.Forms.ComboBox()
        Me.lbPntRcp = New System.Windows.Forms.Label()
        Me.cbQueueNoType = New System.Windows.Forms.ComboBox()
        Me.lbQueueNoType = New System.Windows.Forms.Label()
        Me.ckShowZeroAmtPropOnRcp = New System.Windows.Forms.CheckBox()
        Me.ckShowTakeAwayOnRcp = New System.Windows.Forms.CheckBox()
        Me.ckPrintDuplicateRcp = New System.Windows.Forms.CheckBox()
        Me.ckShowICNoOnRcp = New System.Windows.Forms.CheckBox()
        Me.ckRcpItemCombine = New System.Windows.Forms.CheckBox()
        Me.ckRcpItemHideIfLineAmtZero = New System.Windows.Forms.CheckBox()
        Me.cbRcpRefundType = New System.Windows.Forms.ComboBox()
        Me.lbRcpRefundType = New System.Windows.Forms.Label()
        Me.cbPropListType = New System.Windows.Forms.ComboBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.ckShowPaxOnRcp = New System.Windows.Forms.CheckBox()
        Me.ckShowWeightOnReceipt = New System.Windows.Forms.CheckBox()
        Me.ckDuplicateCopyOnRcp = New System.Windows.Forms.CheckBox()
        Me.cbTrnDtlDesp2 = New System.Windows.Forms.ComboBox()
        Me.lbTrnDtlDesp2 = New System.Windows.Forms.Label()
        Me.cbReceiptFormat = New System.Windows.Forms.ComboBox()
        Me.lbReceiptFormat = New System.Windows.Forms.Label()
        Me.txtRcpAddrFontSize = New System.Windows.Forms.TextBox()
        Me.btRcpRoundingType = New System.Windows.Forms.Button()
        Me.ckPrintOutVoidAudit = New System.Windows.Forms.CheckBox()
        Me.cbRcpStyle = New System.Windows.Forms.ComboBox()
        Me.cbRoundAmtType = New System.Windows.Forms.ComboBox()
        Me.txtEndOfReceipt = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tbDept = New System.Windows.Forms.TabPage()
        Me.updnKtnTopMargin = New System.Windows.Forms.NumericUpDown()
        Me.lbKtnTopMargin = New System.Windows.Forms.Label()
        Me.updnKtnTktFontSizeDtl = New System.Windows.Forms.NumericUpDown()
        Me.lbKtnTktFontPointDtl = New System.Windows.Forms.Label()
        Me.updnKtnTktFontSizeHdr = New System.Windows.Forms.NumericUpDown()
        Me.lbKtnTktFontPointHdr = New System.Windows.Forms.Label()
        Me.ckSortingItem_KtnTkt = New System.Windows.Forms.CheckBox()
        Me.gbxKtnList = New System.Windows.Forms.GroupBox()
        Me.updnKtnListFontSizeHdr = New System.Windows.Forms.NumericUpDown()
        Me.lbKtnListFontSizePointHdr = New System.Windows.Forms.Label()
        Me.ckSortingItem_KtnList = New System.Windows.Forms.CheckBox()
        Me.updnKtnListFontSizeDtl = New System.Windows.Forms.NumericUpDown()
        Me.lbKtnListFontSizePoint = New System.Windows.Forms.Label()
        Me.cbKtnListNameType = New System.Windows.Forms.ComboBox()
        Me.lbKtnListNameType = New System.Windows.Forms.Label()
        Me.ckKtnListShowProp = New System.Windows.Forms.CheckBox()
        Me.txtKtnListDeptName = New System.Windows.Forms.TextBox()
        Me.lbKtnListDeptName = New System.Windows.Forms.Label()
        Me.txtKtnListPntName = New System.Windows.Forms.TextBox()
        Me.lbKtnListPntName = New System.Windows.Forms.Label()
        Me.cbKitchenHeaderStyle = New System.Windows.Forms.ComboBox()
        Me.lbKitchenHeaderStyle = New System.Windows.Forms.Label()
        Me.ckSendToDeptAfterPayment = New System.Windows.Forms.CheckBox()
        Me.ckTakeAwayNoSplit = New System.Windows.Forms.CheckBox()
        Me.ckPrintMoveTable = New System.Windows.Forms.CheckBox()
        Me.ckPrintModifyItem = New System.Windows.Forms.CheckBox()
        Me.ckPrintDeleteItem = New System.Windows.Forms.CheckBox()
        Me.cbKitchenPriceStyle = New System.Windows.Forms.ComboBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.cbKitchenStyle = New System.Windows.Forms.ComboBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtHeaderProp = New System.Windows.Forms.TextBox()
        Me.lbHeaderProp = New System.Windows.Forms.Label()
        Me.ckKtnPntKtnName = New System.Windows.Forms.CheckBox()
        Me.ckKtnPntPax = New System.Windows.Forms.CheckBox()
        Me.ckMustSendKitchen = New System.Windows.Forms.CheckBox()
        Me.ckPrintOutDeleteItemAfterSendAudit = New System.Windows.Forms.CheckBox()
        Me.ckHideAtt = New System.Windows.Forms.CheckBox()
        Me.ckItemRowOneLine = New System.Windows.Forms.CheckBox()
        Me.ckItemRowNoLine = New System.Windows.Forms.CheckBox()
        Me.ckPrintTotalAmount = New System.Windows.Forms.CheckBox()
        Me.ckPrintSendOnly = New System.Windows.Forms.CheckBox()
        Me.tpDefaultSetting = New System.Windows.Forms.TabPage()
        Me.ckQtyDlgDefaultOpen = New System.Windows.Forms.CheckBox()
        Me.ckPropDlgDefaultOpen = New System.Windows.Forms.CheckBox()
        Me.cbDefaultUsrLvlTemp = New System.Windows.Forms.ComboBox()
        Me.lbDefaultComm = New System.Windows.Forms.Label()
        Me.cbDefaultCommType = New System.Windows.Forms.ComboBox()
        Me.lbDefaultUsrLvlTemp = New System.Windows.Forms.Label()
        Me.txtDefaultCommValue = New System.Windows.Forms.TextBox()
        Me.tpTblCtrl = New System.Windows.Forms.TabPage()
        Me.ckUseTableNfc = New System.Windows.Forms.CheckBox()
        Me.ckTableNumAsTableRefNo = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.updnTblFontSize = New System.Windows.Forms.NumericUpDown()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.btTblDispAdd = New System.Windows.Forms.Button()
        Me.btTblDispDel = New System.Windows.Forms.Button()
        Me.lstTblHide = New System.Windows.Forms.ListBox()
        Me.lstTblShow = New System.Windows.Forms.ListBox()
        Me.cbTblSort = New System.Windows.Forms.ComboBox()
        Me.lblTblSort = New System.Windows.Forms.Label()
        Me.ckMustEnterTblRefNo = New System.Windows.Forms.CheckBox()
        Me.ckTableShowTotal = New System.Windows.Forms.CheckBox()
        Me.tpOrderList = New System.Windows.Forms.TabPage()
        Me.updnOrderListFontSizeHdr = New System.Windows.Forms.NumericUpDown()
        Me.lbOrderListFontSizePointHdr = New System.Windows.Forms.Label()
        Me.updnOrderListFontSizeDtl = New System.Windows.Forms.NumericUpDown()
        Me.lbOrderListFontSizePointDtl = New System.Windows.Forms.Label()
        Me.ckSortingItem_OrderList = New System.Windows.Forms.CheckBox()
        Me.dgOdrPnt = New NewRowGrid()
        Me.ckOrderListShowLineAmt = New System.Windows.Forms.CheckBox()
        Me.cbOrderListType = New System.Windows.Forms.ComboBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.ckShowPropOnOrderList = New System.Windows.Forms.CheckBox()
        Me.ckPrintTableReceipt = New System.Windows.Forms.CheckBox()
        Me.tpCashier = New System.Windows.Forms.TabPage()
        Me.ckAllowChrPendingClose = New System.Windows.Forms.CheckBox()
        Me.ckMustOpenCash = New System.Windows.Forms.CheckBox()
        Me.ckDisplayTotalCashSales = New System.Windows.Forms.CheckBox()
        Me.tbEmail = New System.Windows.Forms.TabPage()
        Me.btRetreveMachineName = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtEmailMachine = New System.Windows.Forms.TextBox()
        Me.txtEmailVerPassword = New System.Windows.Forms.TextBox()
        Me.txtEmailPassword = New System.Windows.Forms.TextBox()
        Me.txtEmailUserName = New System.Windows.Forms.TextBox()
        Me.txtSMTPServer = New System.Windows.Forms.TextBox()
        Me.txtSMTPPort = New System.Windows.Forms.TextBox()
        Me.txtPOP3Port = New System.Windows.Forms.TextBox()
        Me.txtPOP3Server = New System.Windows.Forms.TextBox()
        Me.tbLoyalty = New System.Windows.Forms.TabPage()
        Me.ckLoyaltyAllowWebRegister = New System.Windows.Forms.CheckBox()
        Me.ckLoyaltyAllowSMS = New System.Windows.Forms.CheckBox()
        Me.ckLoyaltyActive = New System.Windows.Forms.CheckBox()
        Me.txtLoyaltyConvRate = New System.Windows.Forms.TextBox()
        Me.txtLoyaltyMerchantCode = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.tbPCKtn = New System.Windows.Forms.TabPage()
        Me.ckPCKtnShowDept = New System.Windows.Forms.CheckBox()
        Me.ckPCKtnShowWeight = New System.Windows.Forms.CheckBox()
        Me.btPCKtnDel = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.dgPCKtnPnt = New NewRowGrid()
        Me.tpCstPoint = New System.Windows.Forms.TabPage()
        Me.lbCustRedeemMethod = New System.Windows.Forms.Label()
        Me.cbCustPointRedeemType = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cbDefaultPointPriceType = New System.Windows.Forms.ComboBox()
        Me.lbDefaultPointPrice = New System.Windows.Forms.Label()
        Me.txtDefaultPointPrice = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtPointEarnWording = New System.Windows.Forms.TextBox()
        Me.lbPointBalanceWording = New System.Windows.Forms.Label()
        Me.txtPointRedeemWording = New System.Windows.Forms.TextBox()
        Me.lbPointRedeemWording = New System.Windows.Forms.Label()
        Me.txtPointBalanceWording = New System.Windows.Forms.TextBox()
        Me.lbPointEarnWording = New System.Windows.Forms.Label()
        Me.cbCustPointType = New System.Windows.Forms.ComboBox()
        Me.lbCustPointType = New System.Windows.Forms.Label()
        Me.lbRedeemGivenPoint1 = New System.Windows.Forms.Label()
        Me.ckRedeemGivenPoint = New System.Windows.Forms.CheckBox()
        Me.txtDailyAmt = New System.Windows.Forms.TextBox()
        Me.lbDailyAmt = New System.Windows.Forms.Label()
        Me.txtMinRedeemPoint = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txtCstRedeemRate = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.tpWhatsApp = New System.Windows.Forms.TabPage()
        Me.ckWhatsAppChrClose = New System.Windows.Forms.CheckBox()
        Me.ckWhatsAppEOD = New System.Windows.Forms.CheckBox()
        Me.ckWhatsAppTrans = New System.Windows.Forms.CheckBox()
        Me.ckWhatsAppActive = New System.Windows.Forms.CheckBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtWhatsAppPhoneNumber = New System.Windows.Forms.TextBox()
        Me.tpWeighingScale = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtScaleFlagDigit = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtScaleQtyDecimal = New System.Windows.Forms.NumericUpDown()
        Me.txtScaleItemCodeStart = New System.Windows.Forms.NumericUpDown()
        Me.txtScaleQtyLen = New System.Windows.Forms.NumericUpDown()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtScaleQtyStart = New System.Windows.Forms.NumericUpDown()
        Me.txtScaleItemCodeLen = New System.Windows.Forms.NumericUpDown()
        Me.txtScalePriceDecimal = New System.Windows.Forms.NumericUpDown()
        Me.txtScalePriceStart = New System.Windows.Forms.NumericUpDown()
        Me.txtScalePriceLen = New System.Windows.Forms.NumericUpDown()
        Me.ckScaleActive = New System.Windows.Forms.CheckBox()
        Me.tpDocPrefix = New System.Windows.Forms.TabPage()
        Me.txtSprDebtorCode = New System.Windows.Forms.TextBox()
        Me.lbSprDebtorCode = New System.Windows.Forms.Label()
        Me.txtCstDebtorCode = New System.Windows.Forms.TextBox()
        Me.lbCstDebtorCode = New System.Windows.Forms.Label()
        Me.lbKnockOffRefund = New System.Windows.Forms.Label()
        Me.txtKnockOffRefund = New System.Windows.Forms.TextBox()
        Me.txtStoDeposit = New System.Windows.Forms.TextBox()
        Me.lbStoDeposit = New System.Windows.Forms.Label()
        Me.txtCouponRefund = New System.Windows.Forms.TextBox()
        Me.txtCoupon = New System.Windows.Forms.TextBox()
        Me.txtTopUpRefund = New System.Windows.Forms.TextBox()
        Me.txtTopUp = New System.Windows.Forms.TextBox()
        Me.lbCouponRefund = New System.Windows.Forms.Label()
        Me.lbCoupon = New System.Windows.Forms.Label()
        Me.lbTopUpRefund = New System.Windows.Forms.Label()
        Me.lbTopUp = New System.Windows.Forms.Label()
        Me.txtStoAssembly = New System.Windows.Forms.TextBox()
        Me.lbStoAssembly = New System.Windows.Forms.Label()
        Me.lbKnockOff = New System.Windows.Forms.Label()
        Me.txtKnockOff = New System.Windows.Forms.TextBox()
        Me.txtCreditNote = New System.Windows.Forms.TextBox()
        Me.txtInvoice = New System.Windows.Forms.TextBox()
        Me.txtStoAdj = New System.Windows.Forms.TextBox()
        Me.txtStoRcvBch = New System.Windows.Forms.TextBox()
        Me.txtStoIssBch = New System.Windows.Forms.TextBox()
        Me.txtStoRcvHQ = New System.Windows.Forms.TextBox()
        Me.txtStoIssHQ = New System.Windows.Forms.TextBox()
        Me.txtDepositRefund = New System.Windows.Forms.TextBox()
        Me.txtDeposit = New System.Windows.Forms.TextBox()
        Me.txtPurchaseInOutReturn = New System.Windows.Forms.TextBox()
        Me.txtPurchaseInOutReceive = New System.Windows.Forms.TextBox()
        Me.txtCashSalesRefund = New System.Windows.Forms.TextBox()
        Me.txtCashSales = New System.Windows.Forms.TextBox()
        Me.lbCreditNote = New System.Windows.Forms.Label()
        Me.lbInvoice = New System.Windows.Forms.Label()
        Me.lbStoAdj = New System.Windows.Forms.Label()
        Me.lbStoRcvBch = New System.Windows.Forms.Label()
        Me.lbStoIssBch = New System.Windows.Forms.Label()
        Me.lbStoRcvHQ = New System.Windows.Forms.Label()
        Me.lbStoIssHQ = New System.Windows.Forms.Label()
        Me.lbDepositRefund = New System.Windows.Forms.Label()
        Me.lbDeposit = New System.Windows.Forms.Label()
        Me.lbPurchaseInOutReturn = New System.Windows.Forms.Label()
        Me.lbPurchaseInOutReceive = New System.Windows.Forms.Label()
        Me.lbCashSalesRefund = New System.Windows.Forms.Label()
        Me.lbCashSales = New System.Windows.Forms.Label()
        Me.tpTimeAtt = New System.Windows.Forms.TabPage()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.dpTimeOut = New System.Windows.Forms.DateTimePicker()
        Me.dpTimeIn = New System.Windows.Forms.DateTimePicker()
        Me.tpMultiPricing = New System.Windows.Forms.TabPage()
        Me.lbPriceGroup5 = New System.Windows.Forms.Label()
        Me.lbPriceGroup4 = New System.Windows.Forms.Label()
        Me.lbPriceGroup3 = New System.Windows.Forms.Label()
        Me.lbPriceGroup2 = New System.Windows.Forms.Label()
        Me.lbPriceGroup1 = New System.Windows.Forms.Label()
        Me.txtPriceGroup5 = New System.Windows.Forms.TextBox()
        Me.txtPriceGroup4 = New System.Windows.Forms.TextBox()
        Me.txtPriceGroup3 = New System.Windows.Forms.TextBox()
        Me.txtPriceGroup2 = New System.Windows.Forms.TextBox()
        Me.txtPriceGroup1 = New System.Windows.Forms.TextBox()
        Me.tpStkDpst = New System.Windows.Forms.TabPage()
        Me.updnStkDpstDayOfExp = New System.Windows.Forms.NumericUpDown()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.tpDpstTopup = New System.Windows.Forms.TabPage()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.cbTopupPymMth = New System.Windows.Forms.ComboBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.txtTopupFreePercent = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.txtTopupMinAmt = New System.Windows.Forms.TextBox()
        Me.tpCoupon = New System.Windows.Forms.TabPage()
        Me.cbCpnCreateMethod = New System.Windows.Forms.ComboBox()
        Me.lbCouponCreateMethod = New System.Windows.Forms.Label()
        Me.tpHidden = New System.Windows.Forms.TabPage()
        Me.txtGSTNonTaxCode = New System.Windows.Forms.TextBox()
        Me.txtGSTTaxCode = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.updnPntFailTimeout = New System.Windows.Forms.NumericUpDown()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.updnAutoSync = New System.Windows.Forms.NumericUpDown()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.updnSchdBackup = New System.Windows.Forms.NumericUpDown()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.cbMultiCashierType = New System.Windows.Forms.ComboBox()
        Me.lbMultiCashierType = New System.Windows.Forms.Label()
        Me.ckTimeAttPromptInputBox = New System.Windows.Forms.CheckBox()
        Me.cbCostType = New System.Windows.Forms.ComboBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.ckAllowRepayment = New System.Windows.Forms.CheckBox()
        Me.ckUseGST = New System.Windows.Forms.CheckBox()
        Me.ckMultiCashier = New System.Windows.Forms.CheckBox()
        Me.ckGSTInclusive = New System.Windows.Forms.CheckBox()
        Me.tpRtlBtn = New System.Windows.Forms.TabPage()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.btDel = New System.Windows.Forms.Button()
        Me.btAdd = New System.Windows.Forms.Button()
        Me.lstBtnSel = New System.Windows.Forms.ListBox()
        Me.lstBtnList = New System.Windows.Forms.ListBox()
        Me.tpPostchat = New System.Windows.Forms.TabPage()
        Me.gbxPostchatRcp = New System.Windows.Forms.GroupBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtSenderTokenRcp = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.txtChatAccTokenRcp = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.cbRptEODPostchat = New System.Windows.Forms.ComboBox()
        Me.txtSenderTokenEOD = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.cbRptCloseCashPostchat = New System.Windows.Forms.ComboBox()
        Me.txtChatAccTokenEOD = New System.Windows.Forms.TextBox()
        Me.tpFiuuQR = New System.Windows.Forms.TabPage()
        Me.lbTerminalId = New System.Windows.Forms.Label()
        Me.txtTerminalId = New System.Windows.Forms.TextBox()
        Me.lbStoreId = New System.Windows.Forms.Label()
        Me.txtStoreId = New System.Windows.Forms.TextBox()
        Me.lbSecretKey = New System.Windows.Forms.Label()
        Me.txtSecretKey = New System.Windows.Forms.TextBox()
        Me.lbAppCode = New System.Windows.Forms.Label()
        Me.txtApplicationCode = New System.Windows.Forms.TextBox()
        Me.tpEInvoice = New System.Windows.Forms.TabPage()
        Me.lbEinvScope = New System.Windows.Forms.Label()
        Me.txtEinvClientSecret2 = New System.Windows.Forms.TextBox()
        Me.lbEinvClientSecret = New System.Windows.Forms.Label()
        Me.txtEinvClientSecret = New System.Windows.Forms.TextBox()
        Me.lbEinvClientId = New System.Windows.Forms.Label()
        Me.txtEinvClientId = New System.Windows.Forms.TextBox()
        Me.txtEInvReceiptWording = New System.Windows.Forms.TextBox()
        Me.lbEInvReceiptWording = New System.Windows.Forms.Label()
        Me.lbEinvMsicCode = New System.Windows.Forms.Label()
        Me.cbEinvState = New System.Windows.Forms.ComboBox()
        Me.cbEinvCountry = New System.Windows.Forms.ComboBox()
        Me.lbEinvCountry = New System.Windows.Forms.Label()
        Me.lbEinvState = New System.Windows.Forms.Label()
        Me.lbEinvCity = New System.Windows.Forms.Label()
        Me.txtEinvCity = New System.Windows.Forms.TextBox()
        Me.lbEinvPostal = New System.Windows.Forms.Label()
        Me.txtEinvPostal = New System.Windows.Forms.TextBox()
        Me.lbEinvAddr2 = New System.Windows.Forms.Label()
        Me.txtEinvAddr2 = New System.Windows.Forms.TextBox()
        Me.lbEinvAddr1 = New System.Windows.Forms.Label()
        Me.txtEinvAddr1 = New System.Windows.Forms.TextBox()
        Me.lbEinvAddr0 = New System.Windows.Forms.Label()
        Me.txtEinvAddr0 = New System.Windows.Forms.TextBox()
        Me.lbEinvContact = New System.Windows.Forms.Label()
        Me.txtEinvContact = New System.Windows.Forms.TextBox()
        Me.lbEinvEmail = New System.Windows.Forms.Label()
        Me.txtEinvEmail = New System.Windows.Forms.TextBox()
        Me.lbEinvTTX = New System.Windows.Forms.Label()
        Me.txtEinvTTX = New System.Windows.Forms.TextBox()
        Me.cbEinvIdentityType = New System.Windows.Forms.ComboBox()
        Me.lbEinvSST = New System.Windows.Forms.Label()
        Me.txtEinvSST = New System.Windows.Forms.TextBox()
        Me.lbEinvTIN = New System.Windows.Forms.Label()
        Me.txtEinvTIN = New System.Windows.Forms.TextBox()
        Me.lbEinvIdentity = New System.Windows.Forms.Label()
        Me.txtEinvIdentityNum = New System.Windows.Forms.TextBox()
        Me.lbEinvCompanyName = New System.Windows.Forms.Label()
        Me.txtEinvCmpName = New System.Windows.Forms.TextBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.sluBch = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluBchView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lbBch = New DevExpress.XtraEditors.LabelControl()
        Me.cbEinvMsic = New DevExpress.XtraEditors.LookUpEdit()
        Me.TableLayoutPanel1.SuspendLayout
        Me.TabMain.SuspendLayout
        Me.tbGeneral.SuspendLayout
        CType(Me.updnRefWorkMin,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.updnRefWorkHour,System.ComponentModel.ISupportInitialize).BeginInit
        Me.tbPrinter.SuspendLayout
        CType(Me.dgRcpPnt,System.ComponentModel.ISupportInitialize).BeginInit
        Me.tbDrawer.SuspendLayout
        CType(Me.dgDrw,System.ComponentModel.ISupportInitialize).BeginInit
        Me.tbMenuBtn.SuspendLayout
        CType(Me.updnPropColNum,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.updnPropFontSize,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.updnMnFontSize,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.updnRowHeight,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.updnMnColNum,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.updnCatColNum,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.updnCatRowNum,System.ComponentModel.ISupportInitialize).BeginInit
        Me.tbReport.SuspendLayout
        Me.GroupBox6.SuspendLayout
        Me.GroupBox5.SuspendLayout
        Me.tbReceipt.SuspendLayout
        Me.tbDept.SuspendLayout
        CType(Me.updnKtnTopMargin,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.updnKtnTktFontSizeDtl,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.updnKtnTktFontSizeHdr,System.ComponentModel.ISupportInitialize).BeginInit
        Me.gbxKtnList.SuspendLayout
        CType(Me.updnKtnListFontSizeHdr,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.updnKtnListFontSizeDtl,System.ComponentModel.ISupportInitialize).BeginInit
        Me.tpDefaultSetting.SuspendLayout
        Me.tpTblCtrl.SuspendLayout
        Me.GroupBox4.SuspendLayout
        CType(Me.updnTblFontSize,System.ComponentModel.ISupportInitialize).BeginInit
        Me.tpOrderList.SuspendLayout
        CType(Me.updnOrderListFontSizeHdr,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.updnOrderListFontSizeDtl,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.dgOdrPnt,System.ComponentModel.ISupportInitialize).BeginInit
        Me.tpCashier.SuspendLayout
        Me.tbEmail.SuspendLayout
        Me.tbLoyalty.SuspendLayout
        Me.tbPCKtn.SuspendLayout
        CType(Me.dgPCKtnPnt,System.ComponentModel.ISupportInitialize).BeginInit
        Me.tpCstPoint.SuspendLayout
        Me.GroupBox3.SuspendLayout
        Me.GroupBox2.SuspendLayout
        Me.tpWhatsApp.SuspendLayout
        Me.tpWeighingScale.SuspendLayout
        Me.Panel1.SuspendLayout
        CType(Me.txtScaleQtyDecimal,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtScaleItemCodeStart,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtScaleQtyLen,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtScaleQtyStart,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtScaleItemCodeLen,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtScalePriceDecimal,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtScalePriceStart,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtScalePriceLen,System.ComponentModel.ISupportInitialize).BeginInit
        Me.tpDocPrefix.SuspendLayout
        Me.tpTimeAtt.SuspendLayout
        Me.tpMultiPricing.SuspendLayout
        Me.tpStkDpst.SuspendLayout
        CType(Me.updnStkDpstDayOfExp,System.ComponentModel.ISupportInitialize).BeginInit
        Me.tpDpstTopup.SuspendLayout
        Me.tpCoupon.SuspendLayout
        Me.tpHidden.SuspendLayout
        CType(Me.updnPntFailTimeout,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.updnAutoSync,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.updnSchdBackup,System.ComponentModel.ISupportInitialize).BeginInit
        Me.tpRtlBtn.SuspendLayout
        Me.tpPostchat.SuspendLayout
        Me.gbxPostchatRcp.SuspendLayout
        Me.GroupBox1.SuspendLayout
        Me.tpFiuuQR.SuspendLayout
        Me.tpEInvoice.SuspendLayout
        CType(Me.SplitContainer1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SplitContainer1.Panel1.SuspendLayout
        Me.SplitContainer1.Panel2.SuspendLayout
        Me.SplitContainer1.SuspendLayout
        CType(Me.sluBch.Properties,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.sluBchView,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.cbEinvMsic.Properties,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(633, 627)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'txtSvcChg
        '
        Me.txtSvcChg.Location = New System.Drawing.Point(138, 86)
        Me.txtSvcChg.Name = "txtSvcChg"
        Me.txtSvcChg.Size = New System.Drawing.Size(110, 20)
        Me.txtSvcChg.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(126, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Service Charge %"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(326, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(126, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Day shifted time"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dpDayShiftedTime
        '
        Me.dpDayShiftedTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dpDayShiftedTime.Location = New System.Drawing.Point(460, 8)
        Me.dpDayShiftedTime.Name = "dpDayShiftedTime"
        Me.dpDayShiftedTime.ShowUpDown = true
        Me.dpDayShiftedTime.Size = New System.Drawing.Size(173, 20)
        Me.dpDayShiftedTime.TabIndex = 18
        '
        'TabMain
        '
        Me.TabMain.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabMain.Controls.Add(Me.tbGeneral)
        Me.TabMain.Controls.Add(Me.tbPrinter)
        Me.TabMain.Controls.Add(Me.tbDrawer)
        Me.TabMain.Controls.Add(Me.tbMenuBtn)
        Me.TabMain.Controls.Add(Me.tbReport)
        Me.TabMain.Controls.Add(Me.tbReceipt)
        Me.TabMain.Controls.Add(Me.tbDept)
        Me.TabMain.Controls.Add(Me.tpDefaultSetting)
        Me.TabMain.Controls.Add(Me.tpTblCtrl)
        Me.TabMain.Controls.Add(Me.tpOrderList)
        Me.TabMain.Controls.Add(Me.tpCashier)
        Me.TabMain.Controls.Add(Me.tbEmail)
        Me.TabMain.Controls.Add(Me.tbLoyalty)
        Me.TabMain.Controls.Add(Me.tbPCKtn)
        Me.TabMain.Controls.Add(Me.tpCstPoint)
        Me.TabMain.Controls.Add(Me.tpWhatsApp)
        Me.TabMain.Controls.Add(Me.tpWeighingScale)
        Me.TabMain.Controls.Add(Me.tpDocPrefix)
        Me.TabMain.Controls.Add(Me.tpTimeAtt)
        Me.TabMain.Controls.Add(Me.tpMultiPricing)
        Me.TabMain.Controls.Add(Me.tpStkDpst)
        Me.TabMain.Controls.Add(Me.tpDpstTopup)
        Me.TabMain.Controls.Add(Me.tpCoupon)
        Me.TabMain.Controls.Add(Me.tpHidden)
        Me.TabMain.Controls.Add(Me.tpRtlBtn)
        Me.TabMain.Controls.Add(Me.tpPostchat)
        Me.TabMain.Controls.Add(Me.tpFiuuQR)
        Me.TabMain.Controls.Add(Me.tpEInvoice)
        Me.TabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabMain.Location = New System.Drawing.Point(0, 0)
        Me.TabMain.Multiline = true
        Me.TabMain.Name = "TabMain"
        Me.TabMain.SelectedIndex = 0
        Me.TabMain.Size = New System.Drawing.Size(780, 583)
        Me.TabMain.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabMain.TabIndex = 0
        '
        'tbGeneral
        '
        Me.tbGeneral.Controls.Add(Me.ckMobileCannotHold)
        Me.tbGeneral.Controls.Add(Me.cbTaxRounding)
        Me.tbGeneral.Controls.Add(Me.lbTaxRounding)
        Me.tbGeneral.Controls.Add(Me.ckMobileCannotSend)
        Me.tbGeneral.Controls.Add(Me.txtTakeAwayName)
        Me.tbGeneral.Controls.Add(Me.Label82)
        Me.tbGeneral.Controls.Add(Me.updnRefWorkMin)
        Me.tbGeneral.Controls.Add(Me.Label78)
        Me.tbGeneral.Controls.Add(Me.updnRefWorkHour)
        Me.tbGeneral.Controls.Add(Me.Label77)
        Me.tbGeneral.Controls.Add(Me.ckCanUseNewLineInItemName)
        Me.tbGeneral.Controls.Add(Me.txtImgExpandSize)
        Me.tbGeneral.Controls.Add(Me.lbImgExpandSize)
        Me.tbGeneral.Controls.Add(Me.ckMenuStockQtyNotAllowNegativeOnOrder)
        Me.tbGeneral.Controls.Add(Me.ckMenuStockQtyNotAllowNegativeOnRcp)
        Me.tbGeneral.Controls.Add(Me.ckMobileDontShowTrans)
        Me.tbGeneral.Controls.Add(Me.txtGovTax)
        Me.tbGeneral.Controls.Add(Me.Label1)
        Me.tbGeneral.Controls.Add(Me.ckAllowScanBarcode)
        Me.tbGeneral.Controls.Add(Me.ckAllowStockOutWhenNegativeBal)
        Me.tbGeneral.Controls.Add(Me.ckOpenDrawerNeedPermission)
        Me.tbGeneral.Controls.Add(Me.cbCustDlgSchType)
        Me.tbGeneral.Controls.Add(Me.Label64)
        Me.tbGeneral.Controls.Add(Me.ckUseAdvanceSch)
        Me.tbGeneral.Controls.Add(Me.Label58)
        Me.tbGeneral.Controls.Add(Me.dpTransDateLock)
        Me.tbGeneral.Controls.Add(Me.ckCombineItemAfterCash)
        Me.tbGeneral.Controls.Add(Me.ckCalCostStockAdj)
        Me.tbGeneral.Controls.Add(Me.cbNegativeItemAmt)
        Me.tbGeneral.Controls.Add(Me.lbNegativeItemAmt)
        Me.tbGeneral.Controls.Add(Me.ckShowClockOnLogin)
        Me.tbGeneral.Controls.Add(Me.lbAutoLogoutMsg)
        Me.tbGeneral.Controls.Add(Me.txtAutoLogout)
        Me.tbGeneral.Controls.Add(Me.lbAutoLogout)
        Me.tbGeneral.Controls.Add(Me.txtCurrencySymbol)
        Me.tbGeneral.Controls.Add(Me.lbCurrencySymbol)
        Me.tbGeneral.Controls.Add(Me.ckFindShowComm)
        Me.tbGeneral.Controls.Add(Me.ckPurInOutShowCost)
        Me.tbGeneral.Controls.Add(Me.cbNegativeTtlAmt)
        Me.tbGeneral.Controls.Add(Me.lbNegaTtlAmt)
        Me.tbGeneral.Controls.Add(Me.cbPriceSel)
        Me.tbGeneral.Controls.Add(Me.lbPriceSelection)
        Me.tbGeneral.Controls.Add(Me.ckUIShowCstDlg)
        Me.tbGeneral.Controls.Add(Me.ckBchStoTransShowCost)
        Me.tbGeneral.Controls.Add(Me.ckCombineOrderItem)
        Me.tbGeneral.Controls.Add(Me.ckRetail)
        Me.tbGeneral.Controls.Add(Me.ckMustEnterPax)
        Me.tbGeneral.Controls.Add(Me.ckTakeAwayNoTax)
        Me.tbGeneral.Controls.Add(Me.ckMobileShowTableCode)
        Me.tbGeneral.Controls.Add(Me.cbMustEnterSalePerson)
        Me.tbGeneral.Controls.Add(Me.cbTimeFormat)
        Me.tbGeneral.Controls.Add(Me.Label7)
        Me.tbGeneral.Controls.Add(Me.Label10)
        Me.tbGeneral.Controls.Add(Me.dpDayShiftedTime)
        Me.tbGeneral.Controls.Add(Me.txtGovTaxDisplay)
        Me.tbGeneral.Controls.Add(Me.txtSvcChgDisplay)
        Me.tbGeneral.Controls.Add(Me.txtSvcChg)
        Me.tbGeneral.Controls.Add(Me.Label3)
        Me.tbGeneral.Controls.Add(Me.Label31)
        Me.tbGeneral.Controls.Add(Me.Label14)
        Me.tbGeneral.Controls.Add(Me.Label2)
        Me.tbGeneral.Location = New System.Drawing.Point(4, 73)
        Me.tbGeneral.Name = "tbGeneral"
        Me.tbGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tbGeneral.Size = New System.Drawing.Size(772, 506)
        Me.tbGeneral.TabIndex = 0
        Me.tbGeneral.Text = "General"
        Me.tbGeneral.UseVisualStyleBackColor = true
        '
        'ckMobileCannotHold
        '
        Me.ckMobileCannotHold.AutoSize = true
        Me.ckMobileCannotHold.Location = New System.Drawing.Point(519, 368)
        Me.ckMobileCannotHold.Name = "ckMobileCannotHold"
        Me.ckMobileCannotHold.Size = New System.Drawing.Size(119, 17)
        Me.ckMobileCannotHold.TabIndex = 72
        Me.ckMobileCannotHold.Text = "Mobile Cannot Hold"
        Me.ckMobileCannotHold.UseVisualStyleBackColor = true
        '
        'cbTaxRounding
        '
        Me.cbTaxRounding.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTaxRounding.FormattingEnabled = true
        Me.cbTaxRounding.Location = New System.Drawing.Point(138, 60)
        Me.cbTaxRounding.Name = "cbTaxRounding"
        Me.cbTaxRounding.Size = New System.Drawing.Size(110, 21)
        Me.cbTaxRounding.TabIndex = 71
        '
        'lbTaxRounding
        '
        Me.lbTaxRounding.Location = New System.Drawing.Point(3, 63)
        Me.lbTaxRounding.Name = "lbTaxRounding"
        Me.lbTaxRounding.Size = New System.Drawing.Size(127, 14)
        Me.lbTaxRounding.TabIndex = 70
        Me.lbTaxRounding.Text = "Tax Rounding Decimal"
        Me.lbTaxRounding.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ckMobileCannotSend
        '
        Me.ckMobileCannotSend.AutoSize = true
        Me.ckMobileCannotSend.Location = New System.Drawing.Point(499, 345)
        Me.ckMobileCannotSend.Name = "ckMobileCannotSend"
        Me.ckMobileCannotSend.Size = New System.Drawing.Size(122, 17)
        Me.ckMobileCannotSend.TabIndex = 69
        Me.ckMobileCannotSend.Text = "Mobile Cannot Send"
        Me.ckMobileCannotSend.UseVisualStyleBackColor = true
        '
        'txtTakeAwayName
        '
        Me.txtTakeAwayName.Location = New System.Drawing.Point(138, 216)
        Me.txtTakeAwayName.MaxLength = 12
        Me.txtTakeAwayName.Name = "txtTakeAwayName"
        Me.txtTakeAwayName.Size = New System.Drawing.Size(110, 20)
        Me.txtTakeAwayName.TabIndex = 68
        '
        'Label82
        '
        Me.Label82.Location = New System.Drawing.Point(4, 219)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(126, 13)
        Me.Label82.TabIndex = 67
        Me.Label82.Text = "Take Away Name"
        Me.Label82.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'updnRefWorkMin
        '
        Me.updnRefWorkMin.Location = New System.Drawing.Point(566, 34)
        Me.updnRefWorkMin.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.updnRefWorkMin.Name = "updnRefWorkMin"
        Me.updnRefWorkMin.Size = New System.Drawing.Size(50, 20)
        Me.updnRefWorkMin.TabIndex = 66
        '
        'Label78
        '
        Me.Label78.AutoSize = true
        Me.Label78.Location = New System.Drawing.Point(516, 37)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(44, 13)
        Me.Label78.TabIndex = 65
        Me.Label78.Text = "Minutes"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'updnRefWorkHour
        '
        Me.updnRefWorkHour.Location = New System.Drawing.Point(460, 34)
        Me.updnRefWorkHour.Name = "updnRefWorkHour"
        Me.updnRefWorkHour.Size = New System.Drawing.Size(50, 20)
        Me.updnRefWorkHour.TabIndex = 63
        '
        'Label77
        '
        Me.Label77.Location = New System.Drawing.Point(326, 38)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(126, 13)
        Me.Label77.TabIndex = 62
        Me.Label77.Text = "Referrence Work Hour"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ckCanUseNewLineInItemName
        '
        Me.ckCanUseNewLineInItemName.AutoSize = true
        Me.ckCanUseNewLineInItemName.Location = New System.Drawing.Point(499, 391)
        Me.ckCanUseNewLineInItemName.Name = "ckCanUseNewLineInItemName"
        Me.ckCanUseNewLineInItemName.Size = New System.Drawing.Size(181, 17)
        Me.ckCanUseNewLineInItemName.TabIndex = 61
        Me.ckCanUseNewLineInItemName.Text = "Can Use New Line In Item Name"
        Me.ckCanUseNewLineInItemName.UseVisualStyleBackColor = true
        '
        'txtImgExpandSize
        '
        Me.txtImgExpandSize.Location = New System.Drawing.Point(138, 190)
        Me.txtImgExpandSize.MaxLength = 12
        Me.txtImgExpandSize.Name = "txtImgExpandSize"
        Me.txtImgExpandSize.Size = New System.Drawing.Size(110, 20)
        Me.txtImgExpandSize.TabIndex = 60
        '
        'lbImgExpandSize
        '
        Me.lbImgExpandSize.Location = New System.Drawing.Point(4, 193)
        Me.lbImgExpandSize.Name = "lbImgExpandSize"
        Me.lbImgExpandSize.Size = New System.Drawing.Size(126, 13)
        Me.lbImgExpandSize.TabIndex = 59
        Me.lbImgExpandSize.Text = "Image Display Size"
        Me.lbImgExpandSize.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ckMenuStockQtyNotAllowNegativeOnOrder
        '
        Me.ckMenuStockQtyNotAllowNegativeOnOrder.AutoSize = true
        Me.ckMenuStockQtyNotAllowNegativeOnOrder.Location = New System.Drawing.Point(358, 253)
        Me.ckMenuStockQtyNotAllowNegativeOnOrder.Name = "ckMenuStockQtyNotAllowNegativeOnOrder"
        Me.ckMenuStockQtyNotAllowNegativeOnOrder.Size = New System.Drawing.Size(312, 17)
        Me.ckMenuStockQtyNotAllowNegativeOnOrder.TabIndex = 58
        Me.ckMenuStockQtyNotAllowNegativeOnOrder.Text = "Menu Stock Not Allow Take Order When Negative Balance "
        Me.ckMenuStockQtyNotAllowNegativeOnOrder.UseVisualStyleBackColor = true
        '
        'ckMenuStockQtyNotAllowNegativeOnRcp
        '
        Me.ckMenuStockQtyNotAllowNegativeOnRcp.AutoSize = true
        Me.ckMenuStockQtyNotAllowNegativeOnRcp.Location = New System.Drawing.Point(26, 253)
        Me.ckMenuStockQtyNotAllowNegativeOnRcp.Name = "ckMenuStockQtyNotAllowNegativeOnRcp"
        Me.ckMenuStockQtyNotAllowNegativeOnRcp.Size = New System.Drawing.Size(323, 17)
        Me.ckMenuStockQtyNotAllowNegativeOnRcp.TabIndex = 57
        Me.ckMenuStockQtyNotAllowNegativeOnRcp.Text = "Menu Stock Not Allow Issue Receipt When Negative Balance "
        Me.ckMenuStockQtyNotAllowNegativeOnRcp.UseVisualStyleBackColor = true
        '
        'ckMobileDontShowTrans
        '
        Me.ckMobileDontShowTrans.AutoSize = true
        Me.ckMobileDontShowTrans.Location = New System.Drawing.Point(499, 322)
        Me.ckMobileDontShowTrans.Name = "ckMobileDontShowTrans"
        Me.ckMobileDontShowTrans.Size = New System.Drawing.Size(174, 17)
        Me.ckMobileDontShowTrans.TabIndex = 56
        Me.ckMobileDontShowTrans.Text = "Mobile Don't Show Transaction"
        Me.ckMobileDontShowTrans.UseVisualStyleBackColor = true
        '
        'txtGovTax
        '
        Me.txtGovTax.Location = New System.Drawing.Point(138, 8)
        Me.txtGovTax.Name = "txtGovTax"
        Me.txtGovTax.Size = New System.Drawing.Size(110, 20)
        Me.txtGovTax.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Gov Tax Charge %"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ckAllowScanBarcode
        '
        Me.ckAllowScanBarcode.AutoSize = true
        Me.ckAllowScanBarcode.Location = New System.Drawing.Point(275, 391)
        Me.ckAllowScanBarcode.Name = "ckAllowScanBarcode"
        Me.ckAllowScanBarcode.Size = New System.Drawing.Size(122, 17)
        Me.ckAllowScanBarcode.TabIndex = 54
        Me.ckAllowScanBarcode.Text = "Allow Scan Barcode"
        Me.ckAllowScanBarcode.UseVisualStyleBackColor = true
        '
        'ckAllowStockOutWhenNegativeBal
        '
        Me.ckAllowStockOutWhenNegativeBal.AutoSize = true
        Me.ckAllowStockOutWhenNegativeBal.Location = New System.Drawing.Point(26, 414)
        Me.ckAllowStockOutWhenNegativeBal.Name = "ckAllowStockOutWhenNegativeBal"
        Me.ckAllowStockOutWhenNegativeBal.Size = New System.Drawing.Size(222, 17)
        Me.ckAllowStockOutWhenNegativeBal.TabIndex = 42
        Me.ckAllowStockOutWhenNegativeBal.Text = "Allow Stock Out When Negative Balance"
        Me.ckAllowStockOutWhenNegativeBal.UseVisualStyleBackColor = true
        '
        'ckOpenDrawerNeedPermission
        '
        Me.ckOpenDrawerNeedPermission.AutoSize = true
        Me.ckOpenDrawerNeedPermission.Location = New System.Drawing.Point(499, 276)
        Me.ckOpenDrawerNeedPermission.Name = "ckOpenDrawerNeedPermission"
        Me.ckOpenDrawerNeedPermission.Size = New System.Drawing.Size(171, 17)
        Me.ckOpenDrawerNeedPermission.TabIndex = 53
        Me.ckOpenDrawerNeedPermission.Text = "Open Drawer Need Permission"
        Me.ckOpenDrawerNeedPermission.UseVisualStyleBackColor = true
        '
        'cbCustDlgSchType
        '
        Me.cbCustDlgSchType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCustDlgSchType.FormattingEnabled = true
        Me.cbCustDlgSchType.Location = New System.Drawing.Point(460, 219)
        Me.cbCustDlgSchType.Name = "cbCustDlgSchType"
        Me.cbCustDlgSchType.Size = New System.Drawing.Size(173, 21)
        Me.cbCustDlgSchType.TabIndex = 34
        '
        'Label64
        '
        Me.Label64.Location = New System.Drawing.Point(276, 222)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(176, 13)
        Me.Label64.TabIndex = 33
        Me.Label64.Text = "Customer Dialog Search Type"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ckUseAdvanceSch
        '
        Me.ckUseAdvanceSch.AutoSize = true
        Me.ckUseAdvanceSch.Location = New System.Drawing.Point(26, 437)
        Me.ckUseAdvanceSch.Name = "ckUseAdvanceSch"
        Me.ckUseAdvanceSch.Size = New System.Drawing.Size(128, 17)
        Me.ckUseAdvanceSch.TabIndex = 43
        Me.ckUseAdvanceSch.Text = "Use Advance Search"
        Me.ckUseAdvanceSch.UseVisualStyleBackColor = true
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(326, 199)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(126, 13)
        Me.Label58.TabIndex = 29
        Me.Label58.Text = "Transaction Date Lock"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dpTransDateLock
        '
        Me.dpTransDateLock.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dpTransDateLock.Location = New System.Drawing.Point(460, 196)
        Me.dpTransDateLock.Name = "dpTransDateLock"
        Me.dpTransDateLock.Size = New System.Drawing.Size(173, 20)
        Me.dpTransDateLock.TabIndex = 30
        '
        'ckCombineItemAfterCash
        '
        Me.ckCombineItemAfterCash.AutoSize = true
        Me.ckCombineItemAfterCash.Location = New System.Drawing.Point(289, 368)
        Me.ckCombineItemAfterCash.Name = "ckCombineItemAfterCash"
        Me.ckCombineItemAfterCash.Size = New System.Drawing.Size(142, 17)
        Me.ckCombineItemAfterCash.TabIndex = 49
        Me.ckCombineItemAfterCash.Text = "Combine Item After Cash"
        Me.ckCombineItemAfterCash.UseVisualStyleBackColor = true
        '
        'ckCalCostStockAdj
        '
        Me.ckCalCostStockAdj.AutoSize = true
        Me.ckCalCostStockAdj.Location = New System.Drawing.Point(26, 391)
        Me.ckCalCostStockAdj.Name = "ckCalCostStockAdj"
        Me.ckCalCostStockAdj.Size = New System.Drawing.Size(197, 17)
        Me.ckCalCostStockAdj.TabIndex = 41
        Me.ckCalCostStockAdj.Text = "Calculate Cost On Stock Adjustment"
        Me.ckCalCostStockAdj.UseVisualStyleBackColor = true
        '
        'cbNegativeItemAmt
        '
        Me.cbNegativeItemAmt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNegativeItemAmt.FormattingEnabled = true
        Me.cbNegativeItemAmt.Location = New System.Drawing.Point(460, 168)
        Me.cbNegativeItemAmt.Name = "cbNegativeItemAmt"
        Me.cbNegativeItemAmt.Size = New System.Drawing.Size(173, 21)
        Me.cbNegativeItemAmt.TabIndex = 28
        '
        'lbNegativeItemAmt
        '
        Me.lbNegativeItemAmt.Location = New System.Drawing.Point(326, 171)
        Me.lbNegativeItemAmt.Name = "lbNegativeItemAmt"
        Me.lbNegativeItemAmt.Size = New System.Drawing.Size(126, 13)
        Me.lbNegativeItemAmt.TabIndex = 27
        Me.lbNegativeItemAmt.Text = "Negative Item Amount"
        Me.lbNegativeItemAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ckShowClockOnLogin
        '
        Me.ckShowClockOnLogin.AutoSize = true
        Me.ckShowClockOnLogin.Location = New System.Drawing.Point(275, 276)
        Me.ckShowClockOnLogin.Name = "ckShowClockOnLogin"
        Me.ckShowClockOnLogin.Size = New System.Drawing.Size(129, 17)
        Me.ckShowClockOnLogin.TabIndex = 44
        Me.ckShowClockOnLogin.Text = "Show Clock On Login"
        Me.ckShowClockOnLogin.UseVisualStyleBackColor = true
        '
        'lbAutoLogoutMsg
        '
        Me.lbAutoLogoutMsg.Location = New System.Drawing.Point(255, 168)
        Me.lbAutoLogoutMsg.Name = "lbAutoLogoutMsg"
        Me.lbAutoLogoutMsg.Size = New System.Drawing.Size(52, 13)
        Me.lbAutoLogoutMsg.TabIndex = 12
        Me.lbAutoLogoutMsg.Text = "0=Off"
        Me.lbAutoLogoutMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAutoLogout
        '
        Me.txtAutoLogout.Location = New System.Drawing.Point(138, 164)
        Me.txtAutoLogout.MaxLength = 12
        Me.txtAutoLogout.Name = "txtAutoLogout"
        Me.txtAutoLogout.Size = New System.Drawing.Size(110, 20)
        Me.txtAutoLogout.TabIndex = 11
        '
        'lbAutoLogout
        '
        Me.lbAutoLogout.Location = New System.Drawing.Point(4, 167)
        Me.lbAutoLogout.Name = "lbAutoLogout"
        Me.lbAutoLogout.Size = New System.Drawing.Size(126, 13)
        Me.lbAutoLogout.TabIndex = 10
        Me.lbAutoLogout.Text = "Auto Logout (Second)"
        Me.lbAutoLogout.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCurrencySymbol
        '
        Me.txtCurrencySymbol.Location = New System.Drawing.Point(138, 138)
        Me.txtCurrencySymbol.MaxLength = 12
        Me.txtCurrencySymbol.Name = "txtCurrencySymbol"
        Me.txtCurrencySymbol.Size = New System.Drawing.Size(110, 20)
        Me.txtCurrencySymbol.TabIndex = 9
        '
        'lbCurrencySymbol
        '
        Me.lbCurrencySymbol.Location = New System.Drawing.Point(4, 141)
        Me.lbCurrencySymbol.Name = "lbCurrencySymbol"
        Me.lbCurrencySymbol.Size = New System.Drawing.Size(126, 13)
        Me.lbCurrencySymbol.TabIndex = 8
        Me.lbCurrencySymbol.Text = "Currency Symbol"
        Me.lbCurrencySymbol.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ckFindShowComm
        '
        Me.ckFindShowComm.AutoSize = true
        Me.ckFindShowComm.Location = New System.Drawing.Point(26, 368)
        Me.ckFindShowComm.Name = "ckFindShowComm"
        Me.ckFindShowComm.Size = New System.Drawing.Size(169, 17)
        Me.ckFindShowComm.TabIndex = 40
        Me.ckFindShowComm.Text = "Show Commission In Item Find"
        Me.ckFindShowComm.UseVisualStyleBackColor = true
        '
        'ckPurInOutShowCost
        '
        Me.ckPurInOutShowCost.AutoSize = true
        Me.ckPurInOutShowCost.Location = New System.Drawing.Point(26, 322)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub
End Class
