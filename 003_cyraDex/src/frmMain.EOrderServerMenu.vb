' Menu click handlers for the main form open report, listing, setup and eOrder screens, and a
' timer shows or hides a group of report menu items. Most list screens follow one sequence. It
' starts with an optional package check through clsPkgCtrl.ChkPkg and a caption lookup through
' mdTools.mdActiveExistForm, then calls mdUtil.mdWait(True), builds the form with any view-type
' field set, assigns the caption to Text, calls mdUtil.mdMdiShow and ends with
' mdUtil.mdWait(False). Settings and action screens open instead as modal dialogs owned by this
' form. The timer writes gbAlternateRcp, which decides whether the report menu group is visible.
Imports System.Security.Cryptography
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors
Imports System.Drawing.Printing
Imports System.Windows
Imports System.Net.Mail
Imports System.ServiceProcess
Imports System.Management

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "REPORT"

    ''' <summary>
    ''' Each tick calls clsPendrive.CheckPendrive, stores the result in gbAlternateRcp and applies
    ''' it to the ten report menu entries below. The timer is stopped first and restarted last, so
    ''' the next tick is counted from the end of the check rather than arriving while a slow check
    ''' is still running. If the check throws, Start is never reached and polling stops until
    ''' something restarts the timer.
    ''' </summary>
    Private Sub tmAlterRcp_Tick(sender As Object, e As EventArgs) Handles tmAlterRcp.Tick
        tmAlterRcp.Stop()
        gbAlternateRcp = clsPendrive.CheckPendrive(gnAlternateRcpCount, gnAlternateRcpSkip)

        ' Every entry in this group gets the same flag, so they all appear together when the check
        ' returns True and all vanish when it returns False. A new menu entry that should follow
        ' the group must be added to this list.
        CashierStatusReportToolStripMenuItem.Visible = gbAlternateRcp
        SalesClosingReportToolStripMenuItem.Visible = gbAlternateRcp
        DailyClosingReportToolStripMenuItem.Visible = gbAlternateRcp
        ClosingReportToolStripMenuItem.Visible = gbAlternateRcp
        mnMainEODReport.Visible = gbAlternateRcp
        ' The separator is toggled with the items around it, so no divider is left behind when the
        ' group is hidden.
        ToolStripSeparator13.Visible = gbAlternateRcp

        ' The GST summaries and the customer and stock-card reports below are tied to the same
        ' flag as the closing reports above.
        SalesSummaryByGSTCodeToolStripMenuItem.Visible = gbAlternateRcp
        PurchaseSummaryReportByGSTCodeToolStripMenuItem.Visible = gbAlternateRcp

        SalesSummaryReportByCustomerToolStripMenuItem.Visible = gbAlternateRcp
        StockCardsTransactionToolStripMenuItem.Visible = gbAlternateRcp
        ' Restarting here, after all assignments, means a tick cannot fire while the menu is half
        ' updated.
        tmAlterRcp.Start()
    End Sub

    ''' <summary>
    ''' Opens the cost recalculation dialog modally with this form as owner, and the handler returns
    ''' only after the dialog closes.
    ''' </summary>
    Private Sub RecalculateMovingAverageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RecalculateMovingAverageToolStripMenuItem.Click
        Dim dlg As New dlgCostRecalculate
        dlg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' The caption string is both the argument to the duplicate check and the Text of the new form,
    ''' so the two must stay identical when either is renamed.
    ''' </summary>
    Private Sub LogListingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LogListingToolStripMenuItem.Click
        Dim sFormCaption As String = "Log Listing"

        ' When the check returns True the handler returns before mdWait, so a repeated click
        ' neither enters the wait state nor builds a second form.
        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        ' mdWait(True) brackets only the form construction and mdMdiShow. An exception in either
        ' skips the mdWait(False) at the end and leaves the wait state on.
        mdUtil.mdWait(True)

        Dim frm As New frmRptLogList
        frm.Text = sFormCaption

        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' This is a modal dialog rather than an MDI child, so no duplicate check is needed: while it
    ''' is open, the main form cannot receive this click again. The title is set before ShowDialog
    ''' so it appears when the dialog opens.
    ''' </summary>
    Private Sub SSTReturnFormToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SSTReturnFormToolStripMenuItem.Click
        Dim dlg As New dlgRptSSTReturn
        dlg.Text = "SALES AND SERVICES TAX RETURN"
        dlg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' The package check runs first. When ChkPkg returns False, the handler exits without the
    ''' caption lookup or the wait state.
    ''' </summary>
    Private Sub FinancialDetailReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FinancialDetailReportToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, enumSubPkg.RptCashingCashier, True) = False Then
            Exit Sub
        End If

        Dim sFormCaption As String = "Financial Detail Report"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmRptFinancialDetail
        frm.Text = sFormCaption

        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The caption names a stock-deposit customer list, which sets this screen apart from other
    ''' uses of frmCustInfo by caption.
    ''' </summary>
    Private Sub CustomerListingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CustomerListingToolStripMenuItem.Click
        Dim sFormCaption As String = "Customer List For Stock Deposit"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmCustInfo
        ' The view type is assigned before mdMdiShow, so the form already holds the stock-deposit
        ' mode when it is shown.
        frm._nViewType = enumTCstViewType.StoDpst
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub
#End Region

#Region "TALROVIK"

    ''' <summary>
    ''' The handler name differs from the menu item it serves. The binding comes from the Handles
    ''' clause on IBInfoToolStripMenuItem, not from the method name.
    ''' </summary>
    Private Sub InvestorBonusInfoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IBInfoToolStripMenuItem.Click
        Dim sFormCaption As String = "Investor Bonus Info List"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmC2B_IbInfoList
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    Private Sub IBBalanceListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IBBalanceListToolStripMenuItem.Click
        Dim sFormCaption As String = "Investor Bonus Balance List"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmC2B_IbBalanceList
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    Private Sub IBTransactionListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IBTransactionListToolStripMenuItem.Click
        Dim sFormCaption As String = "Investor Bonus Transaction List"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmC2B_IbTransList
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Unlike the three list handlers above, bonus generation opens as a modal dialog with no
    ''' caption check.
    ''' </summary>
    Private Sub IBGenerateBonusToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IBGenerateBonusToolStripMenuItem.Click
        Dim dlg As New dlgC2B_IbGenBonus
        dlg.ShowDialog(Me)
    End Sub
#End Region

#Region "EORDER SERVER"

    ''' <summary>
    ''' Opens the eOrder import menu dialog modally. This handler sets no caption and does no
    ''' package check.
    ''' </summary>
    Private Sub ImportExportItemToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportExportItemToolStripMenuItem.Click
        Dim dlg As New dlgEOrder_ImportMenu
        dlg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Opens frmEOrder_ItemList under the caption "Web Item Image", and the duplicate check uses
    ''' that caption.
    ''' </summary>
    Private Sub ItemAddImageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ItemAddImageToolStripMenuItem.Click
        Dim sFormCaption As String = "Web Item Image"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmEOrder_ItemList
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub


    ''' <summary>
    ''' Gated on the InventoryFeature package, like the stock request and stock assembly handlers.
    ''' The gate runs before the caption check.
    ''' </summary>
    Private Sub MnMainStockControlBranchesPurchaseInOut_Click(sender As Object, e As EventArgs) Handles MnMainStockControlBranchesPurchaseInOut.Click
        If clsPkgCtrl.ChkPkg(Me, enumSubPkg.InventoryFeature, True) = False Then
            Exit Sub
        End If

        Dim sFormCaption As String = "Branches Purchase In/Out"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmStoBranchesPurchaseInOut
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Opens the log-file sending dialog modally, owned by this form.
    ''' </summary>
    Private Sub SendLogFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SendLogFileToolStripMenuItem.Click
        Dim dlg As New dlgSendLogFile
        dlg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' The caption is declared and assigned in two steps, but the sequence is the same as in the
    ''' other list handlers.
    ''' </summary>
    Private Sub MnCustPointCommissionListing_Click(sender As Object, e As EventArgs) Handles MnCustPointCommissionListing.Click
        Dim sFormCaption As String
        sFormCaption = "Member Point - Commission Listing"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmCustPoint_Commission
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Opens frmSQLQuery under the caption "Database Maintenance". No ChkPkg call guards this
    ''' screen.
    ''' </summary>
    Private Sub DatabaseMaintananceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DatabaseMaintananceToolStripMenuItem.Click


        Dim sFormCaption As String = "Database Maintenance"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmSQLQuery
        frm.Text = sFormCaption

        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Opens the per-customer balance report as an MDI child. A second click while it is open is
    ''' stopped by the caption check.
    ''' </summary>
    Private Sub BalanceReportByCustomerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BalanceReportByCustomerToolStripMenuItem.Click
        Dim sFormCaption As String

        sFormCaption = "Balance Report by Customer"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmInvBalReportByCust
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)

    End Sub

    ''' <summary>
    ''' The title is assigned before ShowDialog so it is in place when the modal dialog appears.
    ''' </summary>
    Private Sub IBAdjustmentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IBAdjustmentToolStripMenuItem.Click
        Dim dlg As New dlgC2B_IBAdjustment
        dlg.Text = "IB Adjustment"
        dlg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Uses the same InventoryFeature gate as the branch purchase screen before the caption check.
    ''' </summary>
    Private Sub MnMainStockControlStockRequest_Click(sender As Object, e As EventArgs) Handles MnMainStockControlStockRequest.Click
        If clsPkgCtrl.ChkPkg(Me, enumSubPkg.InventoryFeature, True) = False Then
            Exit Sub
        End If

        Dim sFormCaption As String = "Stock Request"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmStoRequestList
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Each click flips NavBarCtrl between shown and hidden, the same as assigning Not
    ''' NavBarCtrl.Visible. The handler name does not match MnMainSubMenu, the item bound through
    ''' Handles.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles MnMainSubMenu.Click
        If NavBarCtrl.Visible = True Then
            NavBarCtrl.Visible = False
        Else
            NavBarCtrl.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Opens the monthly HQ-branch point amount list as an MDI child with the usual caption check.
    ''' </summary>
    Private Sub MonthlyHQBranchPointAmountListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MonthlyHQBranchPointAmountListToolStripMenuItem.Click
        Dim sFormCaption As String = "Monthly HQ-Branch Point Amount List"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmC2B_MonthlyPointAmtList
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Password reset runs in a modal dialog owned by this form.
    ''' </summary>
    Private Sub ResetPasswordToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetPasswordToolStripMenuItem.Click
        Dim dlg As New dlgCstResetPwd
        dlg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' eOrder screens carry an "EORDER - " caption prefix. That full string is what the duplicate
    ''' check receives.
    ''' </summary>
    Private Sub TimeSessionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TimeSessionToolStripMenuItem.Click
        Dim sFormCaption As String = "EORDER - Time Session"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmEOrder_TimeSsn
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Same sequence as the time session screen, with its own caption, so the two can be open
    ''' together.
    ''' </summary>
    Private Sub TableQRCodeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TableQRCodeToolStripMenuItem.Click
        Dim sFormCaption As String = "EORDER - Table QRCode List"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmEOrder_TableQRList
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Category and item sorting share frmEOrder_Sorting and differ only in _nViewType and caption.
    ''' Because the duplicate check is given "EORDER - Category Sorting" here and "EORDER - Item
    ''' Sorting" below, a Category click followed by an Item click opens two forms, while a second
    ''' Category click is stopped.
    ''' </summary>
    Private Sub MnEOrderSortingCat_Click(sender As Object, e As EventArgs) Handles MnEOrderSortingCat.Click
        Dim sFormCaption As String = "EORDER - Category Sorting"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmEOrder_Sorting
        ' The view type must be set before mdMdiShow, because the form is shown at that call with
        ' whatever mode it holds then.
        frm._nViewType = frmEOrder_Sorting.enumViewType.Category
        frm.Text = sFormCaption

        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Mirror of the category handler. Only the enum value and the caption change.
    ''' </summary>
    Private Sub MnEOrderSortingItem_Click(sender As Object, e As EventArgs) Handles MnEOrderSortingItem.Click
        Dim sFormCaption As String = "EORDER - Item Sorting"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmEOrder_Sorting
        frm._nViewType = frmEOrder_Sorting.enumViewType.Item
        frm.Text = sFormCaption

        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Opens the eOrder settings dialog modally. No caption check is needed while it blocks the
    ''' main form.
    ''' </summary>
    Private Sub MnMainEOrderSetting_Click(sender As Object, e As EventArgs) Handles MnMainEOrderSetting.Click
        Dim dlg As New dlgEOrder_Setting2
        dlg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Opens the point transfer dialog modally with this form as owner.
    ''' </summary>
    Private Sub MnCustPointTransfer_Click(sender As Object, e As EventArgs) Handles MnCustPointTransfer.Click
        Dim dlg As New dlgCustPoint_ArenaPointTransfer
        dlg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Opens the SMS listing as an MDI child with the standard caption check.
    ''' </summary>
    Private Sub SMSListingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SMSListingToolStripMenuItem.Click
        Dim sFormCaption As String = "SMS Listing"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmSmsList
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Opens frmEOrder_OrderListing under the caption "Pre Order Listing".
    ''' </summary>
    Private Sub PreOrderListingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreOrderListingToolStripMenuItem.Click
        Dim sFormCaption As String = "Pre Order Listing"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmEOrder_OrderListing
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Same sequence, applied to the order summary listing form.
    ''' </summary>
    Private Sub OrderSummaryListingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OrderSummaryListingToolStripMenuItem.Click
        Dim sFormCaption As String = "Order Summary Listing"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmEOrder_SummaryListing
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The special-day URL generator runs as a modal dialog.
    ''' </summary>
    Private Sub SpecialDayURLGeneratorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpecialDayURLGeneratorToolStripMenuItem.Click
        Dim dlg As New dlgEOrder_SpecialDayGenerator
        dlg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Opens frmTableGroup under the caption "Table Grouping".
    ''' </summary>
    Private Sub TableGroupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TableGroupToolStripMenuItem.Click
        Dim sFormCaption As String = "Table Grouping"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmTableGroup
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Name and price editing share frmMnItmPriceAdj, selected by _nViewType. Each uses its own
    ''' caption, so both editors can be open at the same time. The local is named sCaption, but it
    ''' plays the same role as sFormCaption elsewhere.
    ''' </summary>
    Private Sub ItemNameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ItemNameToolStripMenuItem.Click
        Dim sCaption As String = "Edit Item Name"

        If mdTools.mdActiveExistForm(sCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmMnItmPriceAdj
        ' MenuItem mode is assigned before the form is shown.
        frm._nViewType = frmMnItmPriceAdj.enumViewType.MenuItem
        frm.Text = sCaption

        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    Private Sub ItemPriceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ItemPriceToolStripMenuItem.Click
        Dim sCaption As String = "Edit Item Price"

        If mdTools.mdActiveExistForm(sCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmMnItmPriceAdj
        ' ItemPrice mode selects the price-editing view of the same form.
        frm._nViewType = frmMnItmPriceAdj.enumViewType.ItemPrice
        frm.Text = sCaption

        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Short form of the sequence: it checks the caption "Pricing List" and passes a new
    ''' frmPriceList straight to mdMdiShow, with no wait state and no Text assignment in this
    ''' handler.
    ''' </summary>
    Private Sub PriceListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PriceListToolStripMenuItem.Click
        If mdTools.mdActiveExistForm("Pricing List") = True Then Exit Sub
        mdUtil.mdMdiShow(New frmPriceList)
    End Sub

    ''' <summary>
    ''' The backup schedule dialog is modal and owned by this form.
    ''' </summary>
    Private Sub ScheduleBackupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScheduleBackupToolStripMenuItem.Click
        Dim dlg As New dlgScheduleBackup
        dlg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Opens the coupon info list as an MDI child with the usual caption check.
    ''' </summary>
    Private Sub MnCouponInfoList_Click(sender As Object, e As EventArgs) Handles MnCouponInfoList.Click
        Dim sFormCaption As String = "Coupon Info List"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmCouponInfoList
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Opens frmCouponTrnasactionReport under the caption "Coupon Transaction Report".
    ''' </summary>
    Private Sub MnCouponTrnReport_Click(sender As Object, e As EventArgs) Handles MnCouponTrnReport.Click
        Dim sFormCaption As String = "Coupon Transaction Report"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmCouponTrnasactionReport
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Log deletion opens as a modal dialog, so no MDI child list is involved.
    ''' </summary>
    Private Sub DeleteLogToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteLogToolStripMenuItem.Click
        Dim dlg As New dlgLogDel
        dlg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' The three attendance screens here are all gated on EmpWorkHours. When ChkPkg returns False,
    ''' the handler exits before any form is created.
    ''' </summary>
    Private Sub TimeAttendanceListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TimeAttendanceListToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, enumSubPkg.EmpWorkHours, True) = False Then
            Exit Sub
        End If

        Dim sFormCaption As String = "Time Attandence List"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmTimeAttList
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Same gate and sequence as the list above. Its caption differs, so both attendance views can
    ''' be open side by side.
    ''' </summary>
    Private Sub TimeAttendanceList24hoursToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TimeAttendanceList24hoursToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, enumSubPkg.EmpWorkHours, True) = False Then
            Exit Sub
        End If

        Dim sFormCaption As String = "Time Attandence List (24 hours)"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmTimeAttListByInOut
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Third EmpWorkHours-gated screen. It opens the attendance report grouped by name.
    ''' </summary>
    Private Sub TimeAttByNameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TimeAttByNameToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, enumSubPkg.EmpWorkHours, True) = False Then
            Exit Sub
        End If

        Dim sFormCaption As String = "Time Attendance Report By Name"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmTimeAttListByName
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Opens the report of menu items with their mapped properties.
    ''' </summary>
    Private Sub MenuItemsWithPropertiesListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MenuItemsWithPropertiesListToolStripMenuItem.Click
        Dim sFormCaption As String = "Menu Items With Properties Listing"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmRptMnItemMapPropList
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Opens the report of menu items mapped to printers, with its own caption.
    ''' </summary>
    Private Sub MenuItemsMapPrinterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MenuItemsMapPrinterToolStripMenuItem.Click
        Dim sFormCaption As String = "Menu Item Mapping Printer List"

        If mdTools.mdActiveExistForm(sFormCaption) = True Then
            Exit Sub
        End If

        mdUtil.mdWait(True)

        Dim frm As New frmRptMnItemMapPntList
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The SMS block list is edited in a modal dialog.
    ''' </summary>
    Private Sub BlockListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BlockListToolStripMenuItem.Click
        Dim dlg As New dlgSmsBlockList
        dlg.ShowDialog(Me)
    End Sub
#End Region

#Region "GARMELIX SERVER"

    ''' <summary>
    ''' Gated on InventoryFeature. The caption check sits on a single line with Exit Sub, but it
    ''' behaves as in the other handlers.
    ''' </summary>
    Private Sub MnMainStockControlStockAssemblyList_Click(sender As Object, e As EventArgs) Handles MnMainStockControlStockAssemblyList.Click
        If clsPkgCtrl.ChkPkg(Me, enumSubPkg.InventoryFeature, True) = False Then
            Exit Sub
        End If
        Dim sFormCaption As String

        sFormCaption = "Stock Assembly List"
        If mdTools.mdActiveExistForm(sFormCaption) = True Then Exit Sub

        mdUtil.mdWait(True)

        Dim frm As New frmStoAssemblyList
        frm.Text = sFormCaption
        mdUtil.mdMdiShow(frm)

        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' One handler serves both menu items in its Handles clause, so either click opens
    ''' dlgImportMenu with _bIsExport set to True. StartPosition is set before ShowDialog because
    ''' Windows Forms reads it when the form is shown, and setting it afterwards would not move this
    ''' showing.
    ''' </summary>
    Private Sub ExportMenuStockItemToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportMenuStockItemToolStripMenuItem.Click, ExportItemToolStripMenuItem.Click
        Dim dlg As New dlgImportMenu
        dlg._bIsExport = True
        dlg.StartPosition = FormStartPosition.CenterScreen
        dlg.ShowDialog(Me)
    End Sub

#End Region

End Class
