' Sets up the main form from the logged-in user's rights and the branch's stored settings, and all
' three methods share state through global variables. DoUserAccessPermission enables or disables
' each menu item by testing one flag in one of two permission bitmasks, glUsrLevel or
' glUsrRptLevel. InitVal sends one batch of SELECT statements for the branch in gnBchid and copies
' the returned values into globals, such as the GST switch, the currency format and the day-shift
' time. Several choices depend on the string returned by clsKeyCode.GetKeyCode. DoVisibleMenu uses
' that string to switch stock handling off and hide the stock menu.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each item's Enabled value is the bitwise And of a bitmask with one flag, and VB turns that
    ''' Integer into a Boolean: zero gives False, any other value gives True. For example, with
    ''' glUsrRptLevel = 6, a flag of 4 gives 4 and enables the item, while a flag of 1 gives 0 and
    ''' disables it. The masks must hold the current user's rights before this runs, because every
    ''' item is computed from whatever values they hold at that moment.
    ''' </summary>
    Private Sub DoUserAccessPermission()
        ' Items gated by glUsrLevel test a different bitmask from the report items, so equal flag
        ' values in enumUsrLevel and enumUsrRptLevel do not mean the same right.
        MnMainAdministrationCompanyInformation.Enabled = (glUsrLevel And enumUsrLevel.LevelCanChangeCompanySetting)
        MnMainUserAccounts.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelUserAccounts)
        MnMainUnitSetup.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelUnitSetup)
        MnMainKitchenSetup.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelDepartmentSetup)
        PaymentTypeListToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelPaymentTypeList)
        MnMainAdvanceSetting.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelAdvanceSetting)
        MnMainCustomer.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelCustomerInfo)
        ' These three customer items share the RptLevelCustomerInfo flag, so they are always
        ' enabled or disabled together.
        MnMainCustomerEyeRecord.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelCustomerInfo)
        CustomerListToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelCustomerInfo)
        TimeAttandanceToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelTimeAttandance)
        PromotionToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelPromotion)
        SalesTargetToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelSalesTarget)
        UserLevelPermissionToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelUserLevelPermission)

        MnMainLastClosingCash.Enabled = (glUsrLevel And enumUsrLevel.LevelCanClosingCashier)
        MnMainDiscountSetting.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelDiscountSetting)


        MnMainSalesReport.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelSalesReportWithDetail)
        MnMainSalesReport2.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelSalesTransactionReport)
        SalesItemReportToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelSalesItemReport)
        SalesPaymentReportToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelSalesPaymentReport)
        MnMainMemberDeposit.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelAxisDepositReport)
        CommissionReportToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelCommissionReport)
        ' With this key code, every report item in the block follows the single
        ' LevelCanViewSalesReport right in glUsrLevel. With any other code, each report has its
        ' own flag in glUsrRptLevel. The same eleven items are set in both branches, so none of
        ' them keeps an earlier state.
        If clsKeyCode.GetKeyCode() = "pKhG54" Then
            ClosingReportToolStripMenuItem.Enabled = (glUsrLevel And enumUsrLevel.LevelCanViewSalesReport)
            DailyClosingReportToolStripMenuItem.Enabled = (glUsrLevel And enumUsrLevel.LevelCanViewSalesReport)
            mnMainEODReport.Enabled = (glUsrLevel And enumUsrLevel.LevelCanViewSalesReport)
            DailySalesSummaryReportToolStripMenuItem.Enabled = (glUsrLevel And enumUsrLevel.LevelCanViewSalesReport)
            SalesSummaryReportByCustomerToolStripMenuItem.Enabled = (glUsrLevel And enumUsrLevel.LevelCanViewSalesReport)
            SalesClosingReportToolStripMenuItem.Enabled = (glUsrLevel And enumUsrLevel.LevelCanViewSalesReport)
            mnMainMultidimensionalSales.Enabled = (glUsrLevel And enumUsrLevel.LevelCanViewSalesReport)
            CashierStatusReportToolStripMenuItem.Enabled = (glUsrLevel And enumUsrLevel.LevelCanViewSalesReport)
            SalesSummaryByGSTCodeToolStripMenuItem.Enabled = (glUsrLevel And enumUsrLevel.LevelCanViewSalesReport)
            PurchaseSummaryReportByGSTCodeToolStripMenuItem.Enabled = (glUsrLevel And enumUsrLevel.LevelCanViewSalesReport)
            FinancialDetailReportToolStripMenuItem.Enabled = (glUsrLevel And enumUsrLevel.LevelCanViewSalesReport)

        Else
            ClosingReportToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelClosingReport)
            DailyClosingReportToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelDailyClosingReport)
            mnMainEODReport.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelEODReport)
            DailySalesSummaryReportToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelDailySalesSummaryReport)
            SalesSummaryReportByCustomerToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelSalesSummaryReportByCustomer)
            SalesClosingReportToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelSalesClosingReport)
            mnMainMultidimensionalSales.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelMultidimensionalSales)
            CashierStatusReportToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelCashierStatusReport)
            SalesSummaryByGSTCodeToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelSalesSummaryByGSTCode)
            PurchaseSummaryReportByGSTCodeToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelPurchaseSummaryReportByGSTCode)
            FinancialDetailReportToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelFinancialDetailReport)
        End If

        MnMainStockControlStockItems.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelStockItemsInfo)
        MnMainStockControlStockCategories.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelStockCategories)
        MnMainStockControlSupplier.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelSupplier)
        MnMainStockControlStockAdjustment.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelStockAdjustment)
        ' This item shares RptLevelStockAdjustment with the item above, and several later pairs
        ' also share one flag, so granting that flag grants both items.
        MnMainStockControlStockAdjustmentByDetails.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelStockAdjustment)
        MnMainStockControlPhysicalStockWorksheet.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelPhysicalStockWorksheet)
        MnMainStockControlStockAdjustmentList.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelStockAdjustmentList)
        MnMainStockControlStockAssemblyList.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelStockAssemblyList)
        MnMainStockControlStockTransactionList.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelStockTransactionList)
        MnMainStockControlPurchaseInOutTransaction.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelPurchaseInOutTransaction)
        MnMainStockControlBranchesPurchaseInOut.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelPurchaseInOutTransaction)
        MnMainStockControlPrintBarcode.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelPrintBarcode)
        MnMainStockControlImportMenu.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelImportMenu)
        MnMainStockControlAxisGenerateLens.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelGenerateLens)
        MnMainStockControlBranchesStockTransaction.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelStockIssue)
        BranchesStockTransactionByDetailsToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelStockIssue)
        MnMainStockControlStockGroup.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelStockGroup)
        MnMainStockControlStockType.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelStockType)
        StockPriceAdjustMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelStockPriceAdj)


        ' Sales invoice is gated by glUsrLevel rather than by the report mask used by its
        ' neighbours.
        MnMainStockControlSalesInvoice.Enabled = (glUsrLevel And enumUsrLevel.LevelCanDoSalesInvoice)
        MnMainStockControlStockItemReport.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelStockItemReport)
        StockItemSalesReportToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelStockItemWithQuantity)
        StockCardsTransactionToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelStockCardsTransaction)
        StockCardsSummarryTransactionToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelStockCardsTransaction)
        StockBalanceReportToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelStockBalanceReport)
        StockLensBalanceReportToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelStockBalanceReport)
        NegativeStockReportToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelNegativeStockReport)
        PurchaseHistoryReportToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelPurchaseHistoryReport)

        MnMainToolsBackup.Enabled = (glUsrLevel And enumUsrLevel.LevelCanBackupAndRestoreDatabase)

        ' All five invoicing items follow the one RptLevelInvocing flag.
        CreditNoteToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelInvocing)
        KnockOffListToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelInvocing)
        StatementReportToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelInvocing)
        BalanceReportByTransToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelInvocing)
        BalanceReportByCustomerToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelInvocing)

        GSTCodeListingToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelGSTCodeListing)
        GSTAuditFileGAFToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelGSTAuditFile)
        GSTReturnFormToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelGSTTaxReturn)

        ExportToAutoCountToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelExportToAccount)
        ExportToSQLAccountToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelExportToAccount)
        ExpensesListingToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelExpensesListing)

        MnCustPointAdjustment.Enabled = (glUsrLevel And enumUsrLevel.LevelCanDoCustomerPointAdjustment)

        ' This item is enabled for every user whatever the masks hold.
        BranchCheckDataToolStripMenuItem.Enabled = True

        ExportMenuStockItemToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelExportMenuAndStockItem)
        ' The IB items are touched only when the key code matches. Under any other code they keep
        ' the Enabled state they already had, which may be the form's initial state.
        If clsKeyCode.GetKeyCode() = "BkJ8" Then
            IBInfoToolStripMenuItem.Enabled = (glUsrLevel And enumUsrLevel.LevelCanDoIBInfo)
            IBAdjustmentToolStripMenuItem.Enabled = (glUsrLevel And enumUsrLevel.LevelCanDoIBInfo)
            IBGenerateBonusToolStripMenuItem.Enabled = (glUsrLevel And enumUsrLevel.LevelCanGenerateIBBonus)
            IBBalanceListToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanViewIBReport)
            IBTransactionListToolStripMenuItem.Enabled = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanViewIBReport)
        End If

    End Sub


    ''' <summary>
    ''' The order of the SELECTs fixes the index of each result table in dsTmp, so inserting or
    ''' removing a statement shifts every later Tables(n) read below. Settings are copied only when
    ''' their table has a row, so a missing row usually leaves the global at its previous value. Any
    ''' exception, including a missing row in Tables(0), ends up in the Catch, which closes the
    ''' form.
    ''' </summary>
    Private Sub InitVal()
        Try
            Dim sSql As String
            Dim dsTmp As New DataSet, dbVal As Integer, kk As Integer

            ' Most statements read one TCommon setting row, selected by comid together with the
            ' current branch id gnBchid.
            sSql = " Select comInt32,ISNull(comFloat,0) as comFloat,comString  from TCommon where comid=" & 62 & " and bchid=" & gnBchid & "; "
            sSql = sSql & " Select comInt32 from TCommon where  comid=" & 85 & " and bchid=" & gnBchid & ";"
            sSql = sSql & " Select comInt32 from TCommon where  comid=" & 98 & " and bchid=" & gnBchid & ";"
            sSql = sSql & " Select comInt32 from TCommon where  comid=" & 99 & " and bchid=" & gnBchid & ";"
            sSql = sSql & " Select comInt32 from TCommon where  comid=" & 103 & " and bchid=" & gnBchid & ";"
            sSql = sSql & " Select comDateTime  from TCommon where comid=" & 4 & " and bchid=" & gnBchid & "; "
            sSql = sSql & " Select comInt32 from TCommon where comid=" & 111 & " and bchid=" & gnBchid & "; "
            sSql = sSql & " Select comString from TCommon where comid=" & 118 & " and bchid=" & gnBchid & "; "
            sSql = sSql & " Select comInt32 from TCommon where comid=" & 100 & " and bchid=" & gnBchid & "; "
            ' This query is not filtered by branch, so it counts group edit names across all
            ' branches.
            sSql = sSql & " Select distinct bchinfoGroupEditName from TBchInfo ; "
            sSql = sSql & " Select comInt32 from TCommon where comid=" & 123 & " and bchid=" & gnBchid & "; "
            sSql = sSql & " Select comInt32 from TCommon where comid=" & 70 & " and bchid=" & gnBchid & "; "
            sSql = sSql & " select distinct bchinfoPriceGroup from TBchInfo where bchid=" & gnBchid & " AND bchinfoIsBranch=0 ; "
            sSql = sSql & " Select comInt32 from TCommon where comid=" & 150 & " and bchid=" & gnBchid & "; "
            sSql = sSql & " Select * from TCompany "
            ' These read TSyncCommon instead of TCommon, and the code below reads their results as
            ' Tables(15) and Tables(16).
            sSql = sSql & " Select comInt32 from TSyncCommon where comid=" & 12 & " and bchid=" & gnBchid & "; "
            sSql = sSql & " Select comInt32 from TSyncCommon where comid=" & 18 & " and bchid=" & gnBchid & "; "
            Call mdSQLFillData(sSql, dsTmp, False, Nothing)
            ' Rows(0) is read without a row-count check, so a branch with no row for this setting
            ' throws, and the Catch closes the form.
            dbVal = dsTmp.Tables(0).Rows(0)("comInt32")
            kk = dbVal And 1
            ' If the row is missing, GST is turned off. The Is DBNull.Value test runs first and
            ' OrElse stops there, so the comparison with 0 never sees a null value. Any non-null,
            ' non-zero value turns GST on.
            If dsTmp.Tables(1).Rows.Count = 0 Then gbUseGST = False Else gbUseGST = If(dsTmp.Tables(1).Rows(0)(0) Is DBNull.Value OrElse dsTmp.Tables(1).Rows(0)(0) = 0, False, True)
            ' With no row, gbAllowRepayment keeps its current value instead of being reset.
            If dsTmp.Tables(3).Rows.Count > 0 Then gbAllowRepayment = If(dsTmp.Tables(3).Rows(0)(0) Is DBNull.Value OrElse dsTmp.Tables(3).Rows(0)(0) = 0, False, True)
            If dsTmp.Tables(4).Rows.Count > 0 Then gCalCostType = mdVal(dsTmp.Tables(4).Rows(0)(0))
            If dsTmp.Tables(5).Rows.Count > 0 Then
                ' This assignment expects a date value. A null in the column would fail the
                ' conversion and raise an error into the Catch.
                gdtTimeDayShift = dsTmp.Tables(5).Rows(0)(0)
                ' Drops only the seconds so the shift time falls on a whole minute, so 08:30:45
                ' becomes 08:30:00. Milliseconds are not changed.
                If gdtTimeDayShift.Second > 0 Then
                    gdtTimeDayShift = gdtTimeDayShift.AddSeconds(-1 * gdtTimeDayShift.Second)
                End If
            End If

            If dsTmp.Tables(7).Rows.Count > 0 Then
                ' A null symbol falls back to the text "RM".
                gszCurrencySymbol = If(dsTmp.Tables(7).Rows(0)(0) Is DBNull.Value, "RM", dsTmp.Tables(7).Rows(0)(0))
                ' The part after the semicolon is the .NET format for negative numbers. With
                ' symbol "RM", 1234.5 shows as RM1,234.50 and -5 shows as -RM5.00.
                gszCurrencyFormat = gszCurrencySymbol & "#,##0.00;-" & gszCurrencySymbol & "#,##0.00"
            End If
            ' Distinct names mean two or more rows prove at least two groups. Zero or one row
            ' gives False.
            If dsTmp.Tables(9).Rows.Count > 1 Then gbHasMultiGroupEdit = True Else gbHasMultiGroupEdit = False
            ' A non-null value is assigned as it stands and converted to Boolean, so 0 gives False
            ' and any other number gives True.
            If dsTmp.Tables(10).Rows.Count > 0 Then gbShowDuplicateCopyOnRcp = If(dsTmp.Tables(10).Rows(0)(0) Is DBNull.Value, False, dsTmp.Tables(10).Rows(0)(0))
            If dsTmp.Tables(11).Rows.Count > 0 Then gbCombineOrderItem = If(dsTmp.Tables(11).Rows(0)(0) Is DBNull.Value OrElse dsTmp.Tables(11).Rows(0)(0) = 0, False, True)
            ' The list is cleared only when the query returns rows. An empty result leaves the old
            ' entries in place. kk is reused here as the loop index, which overwrites the value
            ' set from dbVal.
            If dsTmp.Tables(12).Rows.Count > 0 Then
                glstFranchisePriceGroup.Clear()
                For kk = 0 To dsTmp.Tables(12).Rows.Count - 1
                    glstFranchisePriceGroup.Add(dsTmp.Tables(12).Rows(kk)("bchinfoPriceGroup"))
                Next
            End If
            If dsTmp.Tables(13).Rows.Count > 0 Then gbUseAdvanceSearch = If(dsTmp.Tables(13).Rows(0)(0) Is DBNull.Value OrElse dsTmp.Tables(13).Rows(0)(0) = 0, False, True)
            ' A null maps to 0 before CInt, so both point type and coupon method default to 0 when
            ' a row exists but holds null.
            If dsTmp.Tables(15).Rows.Count > 0 Then gnCustPointType = CInt(If(dsTmp.Tables(15).Rows(0)(0) Is DBNull.Value, 0, dsTmp.Tables(15).Rows(0)(0)))
            If dsTmp.Tables(16).Rows.Count > 0 Then gnCouponCreateMethod = CInt(If(dsTmp.Tables(16).Rows(0)(0) Is DBNull.Value, 0, dsTmp.Tables(16).Rows(0)(0)))
            ' The classification text is stored on clsCommon before ItemClassificationCode is
            ' called to build gdtItemClassificationCode.
            clsCommon.szClassificationCodes = My.Resources.ClassificationCodes
            gdtItemClassificationCode = clsCommon.ItemClassificationCode()

            ' gEorderInfo is created, from gszSyncMchtCode, only when gnBchid equals 9999. For any
            ' other branch it keeps whatever it held.
            If gnBchid = 9999 Then
                gEorderInfo = New EorderInfo(gszSyncMchtCode)
            End If
        Catch ex As Exception
            ' The error is logged and then shown to the user, and the main form is closed, so a
            ' failed settings load does not leave the form open with partly loaded globals.
            clsCommon.LogException("Error in InitVal", ex, "")
            MsgBox("Error in InitVal: " & ex.Message, MsgBoxStyle.Critical, "Error")
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' With a non-matching key code this does nothing, so gbUseStock and the stock menu keep their
    ''' earlier values.
    ''' </summary>
    Private Sub DoVisibleMenu()
        ' With this key code, stock handling is switched off through gbUseStock and the whole
        ' stock menu is hidden, along with every item under it, whatever DoUserAccessPermission
        ' enabled.
        If clsKeyCode.GetKeyCode() = "jAfD6T" Then
            gbUseStock = False
            MnMainStockControl.Visible = False
        End If
    End Sub

End Class
