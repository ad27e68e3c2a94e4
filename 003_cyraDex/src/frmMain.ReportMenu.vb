' Menu click handlers for the main MDI window that open report, listing, setup and maintenance
' screens. Many handlers build an MDI child form: they may first call clsPkgCtrl.ChkPkg, then pass
' a caption to mdTools.mdActiveExistForm and stop on True, then build the form and show it with
' mdUtil.mdMdiShow between mdUtil.mdWait(True) and mdUtil.mdWait(False). The other handlers show a
' dialog modally with ShowDialog(Me), and nothing runs after it, so the dialog result changes
' nothing here. Some form classes serve several menu entries, and a mode field set before showing
' tells them apart. The clsKeyCode.GetKeyCode value and mdConst.gStartUpType choose between
' alternate forms or captions in a few handlers.
Imports System.Windows.Forms

Imports System.Drawing.Printing
Imports System.Management
Imports System.Printing
Imports System.IO
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet.Import.Xls
Imports DevExpress.Office.History
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraReports.UI.MailMerge
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraPrinting
Imports DevExpress.PivotGrid.Service
Imports DevExpress.Portable.Xml
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraSpreadsheet.Import
Imports System.Net.Mail


Partial Public Class frmMain

#Region "Report"

    ''' <summary>
    ''' Opens frmSalesTransactionReport in its default view. CreditNoteToolStripMenuItem_Click
    ''' builds the same class with a CN view type and a different caption, so the two screens are
    ''' separate as far as the existence check is concerned.
    ''' </summary>
    Private Sub MnMainSalesReport2_Click(sender As Object, e As EventArgs) Handles MnMainSalesReport2.Click
        Dim sFormCaption As String = "Sales Transaction Report"
        ' The caption is the only argument to mdActiveExistForm. A True result ends the handler
        ' before any form is built, so this handler never creates a second form under a caption
        ' the check has already matched.
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormCaption)
        If (bBoolean = True) Then Exit Sub
        ' mdWait(True) and mdWait(False) bracket construction and mdMdiShow. When adding steps
        ' between them, keep both calls on every path, because an Exit Sub placed in between would
        ' leave the first call unpaired.
        mdUtil.mdWait(True)
        Dim frmChild As New frmSalesTransactionReport
        ' Text is assigned from the same string that was passed to the existence check, so the new
        ' form's caption equals the value a later click will check for.
        frmChild.Text = sFormCaption
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The InventoryFeature package check runs first. When ChkPkg returns False, the handler stops
    ''' before the existence check, the wait indicator or any form construction.
    ''' </summary>
    Private Sub MnMainStockControlStockItemReport_Click(sender As Object, e As EventArgs) Handles MnMainStockControlStockItemReport.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.InventoryFeature, True) = False Then Exit Sub

        Dim sFormName As String = "Stock Items Report"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmStockItemsReport
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The caption "Stock Items With Quantity" differs from the menu item name. The existence check
    ''' receives this caption, not the menu name, so renaming the caption changes which open form it
    ''' matches.
    ''' </summary>
    Private Sub StockItemSalesReportToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles StockItemSalesReportToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.InventoryFeature, True) = False Then Exit Sub

        Dim sFormName As String = "Stock Items With Quantity"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmStockItemsQtyReport
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Shows dlgRptChrBackSel modally, behind the RptCashingCashier package value.
    ''' DailyClosingReportToolStripMenuItem_Click uses a different dialog class, not this one with a
    ''' changed flag.
    ''' </summary>
    Private Sub ClosingReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClosingReportToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.RptCashingCashier, True) = False Then Exit Sub

        Dim sTitle As String = "Closing Report by Cashier"
        Dim frmDlg As dlgRptChrBackSel = New dlgRptChrBackSel
        ' _bEOD is assigned before ShowDialog, so the dialog already holds False when it is
        ' displayed.
        frmDlg._bEOD = False
        frmDlg.Text = sTitle
        ' ShowDialog(Me) makes frmMain the owner and blocks input to it until the dialog closes,
        ' which is why the modal dialogs in this file need no mdActiveExistForm guard.
        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' No package check guards this screen. Its caption, "Sales Analysis Report", is the only value
    ''' the existence check compares.
    ''' </summary>
    Private Sub SalesItemReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalesItemReportToolStripMenuItem.Click
        Dim sFormName As String = "Sales Analysis Report"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmSalesItemReport
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Opens frmStockItemsStoCard in its default mode.
    ''' StockCardsSummarryTransactionToolStripMenuItem_Click reuses the class with _bSummary True
    ''' and the caption "Stock Cards Transaction Summary". Because the existence check receives
    ''' different strings, both views can be open at the same time.
    ''' </summary>
    Private Sub StockCardsTransactionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StockCardsTransactionToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.InventoryFeature, True) = False Then Exit Sub

        Dim sFormName As String = "Stock Cards Transaction"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmStockItemsStoCard
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Like the other stock screens, this one is gated by InventoryFeature. A denied check exits
    ''' before the wait indicator is turned on, so that path needs no mdWait(False).
    ''' </summary>
    Private Sub StockBalanceReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StockBalanceReportToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.InventoryFeature, True) = False Then Exit Sub

        Dim sFormName As String = "Stock Balance Report"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmStockItemsStoBalance
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Deposit records open without a package check. The stock deposit handlers further down open
    ''' other form classes under their own captions.
    ''' </summary>
    Private Sub MnMainDeposit_Click(sender As Object, e As EventArgs) Handles MnMainDeposit.Click
        Dim sFormName As String = "Deposit Record"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmDpstList
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The flag is declared before it is assigned, unlike in the neighbouring handlers, but the
    ''' flow is the same: check the caption, then build and show frmAxisCustEyeList.
    ''' </summary>
    Private Sub MnMainCustomerEyeRecord_Click(sender As Object, e As EventArgs) Handles MnMainCustomerEyeRecord.Click
        Dim bBoolean As Boolean
        Dim sFormName As String = "Customer Prescription Record"
        bBoolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmAxisCustEyeList
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
        Exit Sub
    End Sub

    ''' <summary>
    ''' The key code match and the POS_Eyewear start-up type are joined by OrElse, so either one
    ''' selects dlgAxisStoLenGen titled "Generate Lens"; any other case gets dlgMatrixGen titled
    ''' "Generate Stock". OrElse skips reading gStartUpType when the key code already matches.
    ''' </summary>
    Private Sub MnMainStockControlAxisGenerateLens_Click(sender As Object, e As EventArgs) Handles MnMainStockControlAxisGenerateLens.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.InventoryFeature, True) = False Then Exit Sub

        ' The same key code and start-up test also chooses captions in
        ' SalesPaymentReportToolStripMenuItem_Click and in the stock type and stock group
        ' handlers. A change to the condition here alone would leave those handlers on the old
        ' rule.
        If clsKeyCode.GetKeyCode() = "pKhG54" OrElse mdConst.gStartUpType = mdConst.enumStartUpType.POS_Eyewear Then
            Dim sTitle As String = "Generate Lens"
            Dim frmDlg As dlgAxisStoLenGen = New dlgAxisStoLenGen
            frmDlg.Text = sTitle
            If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
        Else
            Dim sTitle As String = "Generate Stock"
            Dim frmDlg As dlgMatrixGen = New dlgMatrixGen
            frmDlg.Text = sTitle
            If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Opens the branch stock transaction list from frmStoIssList.
    ''' BranchesStockTransactionByDetailsToolStripMenuItem_Click opens frmStoIssDtlList under its
    ''' own caption, so each list has its own existence check.
    ''' </summary>
    Private Sub MnMainStockControlBranchesStockTransaction_Click(sender As Object, e As EventArgs) Handles MnMainStockControlBranchesStockTransaction.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.InventoryFeature, True) = False Then Exit Sub

        Dim sFormName As String = "Branches Stock Transaction"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmStoIssList
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub
    ''' <summary>
    ''' Shows dlgDBDataSync in its default mode. SyncMemberOnlyToolStripMenuItem_Click shows the
    ''' same class after setting _bIsSyncMemberOnly to True.
    ''' </summary>
    Private Sub BranchCheckDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BranchCheckDataToolStripMenuItem.Click
        Dim sTitle As String = "Branch Check Data"
        Dim frmDlg As dlgDBDataSync = New dlgDBDataSync
        frmDlg.Text = sTitle
        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' Gated by the RptWaiterOrCashierCommisssion package value, not by the inventory or cashier
    ''' values the neighbouring reports use.
    ''' </summary>
    Private Sub CommissionReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CommissionReportToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.RptWaiterOrCashierCommisssion, True) = False Then Exit Sub

        Dim sFormName As String = "Commission Report"

        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)

        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        ' The constructor is called with an explicit empty argument list, which in VB is the same
        ' call as omitting the parentheses, as the other handlers do.
        Dim frmChild As New frmRptCommissionReport()
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The title string only sets the dialog's window caption. No existence check reads it, because
    ''' the dialog is modal.
    ''' </summary>
    Private Sub SalesTargetToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalesTargetToolStripMenuItem.Click
        Dim sTitle As String = "Sattled Sales Target"
        Dim frmDlg As dlgSalesTarget = New dlgSalesTarget
        frmDlg.Text = sTitle
        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' Inventory-gated. The caption "Negative Stock Report" is what the existence check compares,
    ''' not the form class frmStockNegativeReport.
    ''' </summary>
    Private Sub NegativeStockReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NegativeStockReportToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.InventoryFeature, True) = False Then Exit Sub

        Dim sFormName As String = "Negative Stock Report"

        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmStockNegativeReport
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' User report levels are edited in dlgUserRptLevel, with no package check before it opens.
    ''' </summary>
    Private Sub UserLevelPermissionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UserLevelPermissionToolStripMenuItem.Click
        Dim sTitle As String = "User Level Permission"
        Dim frmDlg As dlgUserRptLevel = New dlgUserRptLevel
        frmDlg.Text = sTitle
        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' The caption is chosen before the existence check. Under the key code match or the
    ''' POS_Eyewear start-up type it is "Cash Register Report", otherwise "Sales Payment Report".
    ''' Both branches open frmSalesPaymentReport, and the check receives only the chosen caption.
    ''' </summary>
    Private Sub SalesPaymentReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalesPaymentReportToolStripMenuItem.Click
        Dim sFormName As String

        If clsKeyCode.GetKeyCode() = "pKhG54" OrElse mdConst.gStartUpType = mdConst.enumStartUpType.POS_Eyewear Then
            sFormName = "Cash Register Report"
        Else
            sFormName = "Sales Payment Report"
        End If

        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmSalesPaymentReport
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The purchase history screen is behind the same InventoryFeature check as the other stock
    ''' screens.
    ''' </summary>
    Private Sub PurchaseHistoryReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PurchaseHistoryReportToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.InventoryFeature, True) = False Then Exit Sub

        Dim sFormName As String = "Stock Purchase History Report"

        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmStockPurchaseHistoryReport
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The password dialog opens with no package or existence check; being modal, it cannot be
    ''' opened twice at once.
    ''' </summary>
    Private Sub ChangePasswordToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChangePasswordToolStripMenuItem.Click
        Dim sTitle As String = "Change Password"
        Dim frmDlg As dlgChangePassword = New dlgChangePassword
        frmDlg.Text = sTitle
        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' Opens the summary view of the stock card screen. Apart from its caption, the only difference
    ''' from StockCardsTransactionToolStripMenuItem_Click is the _bSummary flag.
    ''' </summary>
    Private Sub StockCardsSummarryTransactionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StockCardsSummarryTransactionToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.InventoryFeature, True) = False Then Exit Sub

        Dim sFormName As String = "Stock Cards Transaction Summary"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmStockItemsStoCard
        ' The flag is set before mdMdiShow, so it already holds True when the form is shown.
        frmChild._bSummary = True
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Daily closing uses dlgDailyClosingReport under the same RptCashingCashier package value as
    ''' the cashier closing dialog.
    ''' </summary>
    Private Sub DailyClosingReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DailyClosingReportToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.RptCashingCashier, True) = False Then Exit Sub

        Dim sTitle As String = "Daily Closing Report"
        Dim frmDlg As dlgDailyClosingReport = New dlgDailyClosingReport
        frmDlg.Text = sTitle
        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' One Handles clause binds this handler to two menu items, so both entries share the package
    ''' check and the title rule.
    ''' </summary>
    Private Sub MnMainStockControlStockType_Click(sender As Object, e As EventArgs) Handles MnMainStockControlStockType.Click, StockTypeToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.InventoryFeature, True) = False Then Exit Sub

        Dim frmDlg As dlgStockType = New dlgStockType

        ' Under the key code or eyewear condition the dialog is titled "Stock Color Tag Info",
        ' otherwise "Stock Type Info".
        If clsKeyCode.GetKeyCode() = "pKhG54" OrElse mdConst.gStartUpType = mdConst.enumStartUpType.POS_Eyewear Then
            frmDlg.Text = "Stock Color Tag Info"
        Else
            frmDlg.Text = "Stock Type Info"
        End If

        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' Under the eyewear condition this group dialog takes the title "Stock Type Info", the same
    ''' text the stock type dialog shows otherwise. The window title alone therefore does not tell
    ''' the two dialog classes apart.
    ''' </summary>
    Private Sub MnMainStockControlStockGroup_Click(sender As Object, e As EventArgs) Handles MnMainStockControlStockGroup.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.InventoryFeature, True) = False Then Exit Sub

        Dim frmDlg As dlgStockGroup = New dlgStockGroup

        If clsKeyCode.GetKeyCode() = "pKhG54" OrElse mdConst.gStartUpType = mdConst.enumStartUpType.POS_Eyewear Then
            frmDlg.Text = "Stock Type Info"
        Else
            frmDlg.Text = "Stock Group Info"
        End If

        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' Opens the deposit summary list without a package check. The details list in the next handler
    ''' uses another class and caption.
    ''' </summary>
    Private Sub AxisDepositSummaryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AxisDepositSummaryToolStripMenuItem.Click
        Dim sFormName As String = "Deposit Summary List"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmDeposit_SummaryList
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Opens frmDeposit_DetailsList under "Deposit Details List". This caption differs from the
    ''' summary caption, so both lists can be open together.
    ''' </summary>
    Private Sub AxisDepositDetailsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AxisDepositDetailsToolStripMenuItem.Click
        Dim sFormName As String = "Deposit Details List"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmDeposit_DetailsList
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Member transaction history opens frmTopup_TransactionHistory. The balance handler below
    ''' opens frmTopup_Balance under a different caption.
    ''' </summary>
    Private Sub MemberTransactionHistoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MemberTransactionHistoryToolStripMenuItem.Click
        Dim sFormName As String = "Member Transaction History"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmTopup_TransactionHistory
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The caption "Member Balance" is the existence-check value.
    ''' BalanceReportToolStripMenuItem_Click uses "Balance Report by Transaction", so the two never
    ''' match each other.
    ''' </summary>
    Private Sub BalanceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BalanceToolStripMenuItem.Click
        Dim sFormName As String = "Member Balance"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmTopup_Balance
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' A modal dialog behind InventoryFeature. A denied package check means dlgStoLensBal is never
    ''' constructed.
    ''' </summary>
    Private Sub StockLensBalanceReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StockLensBalanceReportToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.InventoryFeature, True) = False Then Exit Sub

        Dim sTitle As String = "Stock Lens Balance Report"
        Dim frmDlg As dlgStoLensBal = New dlgStoLensBal
        frmDlg.Text = sTitle
        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' dlgCstPym is shown under the title "Member Adjustment", and the title is the only thing set
    ''' before it opens.
    ''' </summary>
    Private Sub MemberAdjustmentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MemberAdjustmentToolStripMenuItem.Click
        Dim sTitle As String = "Member Adjustment"
        Dim frmDlg As dlgCstPym = New dlgCstPym
        frmDlg.Text = sTitle
        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' dlgChrCtrlDelBatch is titled "Last Closing Cash Info" and shown with no package check.
    ''' </summary>
    Private Sub MnMainLastClosingCash_Click(sender As Object, e As EventArgs) Handles MnMainLastClosingCash.Click
        Dim sTitle As String = "Last Closing Cash Info"
        Dim frmDlg As dlgChrCtrlDelBatch = New dlgChrCtrlDelBatch
        frmDlg.Text = sTitle
        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' Opens frmAccGAF as an MDI child under "GST Audit File", with no package check.
    ''' </summary>
    Private Sub GSTAuditFileGAFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GSTAuditFileGAFToolStripMenuItem.Click
        Dim sFormName As String = "GST Audit File"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmAccGAF
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The GST code listing opens frmGSTAccList. SSTCodeListingToolStripMenuItem_Click opens
    ''' frmSSTAccList under its own caption.
    ''' </summary>
    Private Sub GSTCodeListingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GSTCodeListingToolStripMenuItem.Click
        Dim sFormName As String = "GST Code Listing"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmGSTAccList
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The method name differs from the menu item in its Handles clause; the Handles clause decides
    ''' which click runs it. frmPostAutoCount is shared with the SQL accounting export, and
    ''' _nFormType picks the target: AutoCount here, SQLAccount in the next handler. Their distinct
    ''' captions let both exports be open at once.
    ''' </summary>
    Private Sub ExportToAccountToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportToAutoCountToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.IntegrateAutoCountAndSQLAcc, True) = False Then Exit Sub

        Dim sFormName As String = "Export To Auto Count"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmPostAutoCount
        ' The mode field is set before Text and mdMdiShow, so the form already holds its export
        ' target when shown.
        frmChild._nFormType = frmPostAutoCount.enumFormType.AutoCount
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Same package value, IntegrateAutoCountAndSQLAcc, and same class as the AutoCount export.
    ''' Only the _nFormType value and the caption differ.
    ''' </summary>
    Private Sub ExportToSQLAccountToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportToSQLAccountToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.IntegrateAutoCountAndSQLAcc, True) = False Then Exit Sub

        Dim sFormName As String = "Export To SQL Accounting"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmPostAutoCount
        frmChild._nFormType = frmPostAutoCount.enumFormType.SQLAccount
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The repayment listing opens frmCustRepaymentList with no package check.
    ''' </summary>
    Private Sub RepaymentListingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RepaymentListingToolStripMenuItem.Click
        Dim sFormName As String = "Repayment Listing"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmCustRepaymentList
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The title is set in capitals on dlgRptGSTReturn. No check precedes showing it.
    ''' </summary>
    Private Sub GSTReturnFormToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GSTReturnFormToolStripMenuItem.Click
        Dim sTitle As String = "GOODS AND SERVICES TAX RETURN"
        Dim frmDlg As dlgRptGSTReturn = New dlgRptGSTReturn
        frmDlg.Text = sTitle
        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' dlgProgramModule opens modally under "Program Control", with no package check.
    ''' </summary>
    Private Sub ProgramControlToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProgramControlToolStripMenuItem.Click
        Dim sTitle As String = "Program Control"
        Dim frmDlg As dlgProgramModule = New dlgProgramModule
        frmDlg.Text = sTitle
        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' Reuses frmStoPurchaseInOutTransaction with _bIsExpenses True and the caption "Expenses
    ''' Listing", so this listing gets its own existence-check entry.
    ''' </summary>
    Private Sub ExpensesListingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExpensesListingToolStripMenuItem.Click
        Dim sFormName As String = "Expenses Listing"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmStoPurchaseInOutTransaction
        frmChild._bIsExpenses = True
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The sales invoice listing is behind InventoryFeature like the other stock control entries.
    ''' </summary>
    Private Sub MnMainStockControlSalesInvoice_Click(sender As Object, e As EventArgs) Handles MnMainStockControlSalesInvoice.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.InventoryFeature, True) = False Then Exit Sub

        Dim sFormName As String = "Sales Invoice Listing"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmSalesInvoice
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The DO transfer listing opens frmStoDoTransfer with no package check.
    ''' </summary>
    Private Sub DOTransferListingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DOTransferListingToolStripMenuItem.Click
        Dim sFormName As String = "DO Transfer Listing"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmStoDoTransfer
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The caption is passed exactly as written, so the existence check compares this exact text.
    ''' </summary>
    Private Sub ReportMaintainanceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReportMaintainanceToolStripMenuItem.Click
        Dim sFormName As String = "Report Maintainance Listing"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmRptMaintainance
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Stock price adjustment is gated by InventoryFeature before the existence check.
    ''' </summary>
    Private Sub StockPriceAdjustMenuItem_Click(sender As Object, e As EventArgs) Handles StockPriceAdjustMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.InventoryFeature, True) = False Then Exit Sub

        Dim sFormName As String = "Stock Price Adjust"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmStockPriceAdj
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub
    ''' <summary>
    ''' Calls clsCommon.ReindexDatabase with both arguments True. No package check, existence check
    ''' or mdWait call surrounds it here.
    ''' </summary>
    Private Sub ReindexDatabaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReindexDatabaseToolStripMenuItem.Click
        clsCommon.ReindexDatabase(True, True)
    End Sub

    ''' <summary>
    ''' The knock-off list opens frmKnockOffList under "Knock Off List".
    ''' </summary>
    Private Sub KnockOffListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KnockOffListToolStripMenuItem.Click
        Dim sFormName As String = "Knock Off List"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmKnockOffList
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' dlgStatementReport is shown modally under "Statement Report".
    ''' </summary>
    Private Sub StatementReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StatementReportToolStripMenuItem.Click
        Dim sTitle As String = "Statement Report"
        Dim frmDlg As dlgStatementReport = New dlgStatementReport
        frmDlg.Text = sTitle
        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' The method name says BalanceReport, but its Handles clause binds it to
    ''' BalanceReportByTransToolStripMenuItem; the Handles clause, not the name, decides which click
    ''' runs it.
    ''' </summary>
    Private Sub BalanceReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BalanceReportByTransToolStripMenuItem.Click
        Dim sFormName As String = "Balance Report by Transaction"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmInvBalReportByTrans
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The stock deposit list opens frmStoDpstList. The two handlers below open the balance and
    ''' history views as separate classes with separate captions.
    ''' </summary>
    Private Sub MnMainStockDepositList_Click(sender As Object, e As EventArgs) Handles MnMainStockDepositList.Click
        Dim sFormName As String = "Stock Deposit List"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmStoDpstList
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The long caption "Stock Deposit Balance Report Group by Customer" is the existence-check
    ''' key, so it must match exactly for an open form to be found.
    ''' </summary>
    Private Sub MnMainStockDepositBalanceReport_Click(sender As Object, e As EventArgs) Handles MnMainStockDepositBalanceReport.Click
        Dim sFormName As String = "Stock Deposit Balance Report Group by Customer"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmStoDpstBalanceReport
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The transaction history view of stock deposits opens frmStoDpstTransactionHistory.
    ''' </summary>
    Private Sub MnMainStockDepositTransactionReport_Click(sender As Object, e As EventArgs) Handles MnMainStockDepositTransactionReport.Click
        Dim sFormName As String = "Stock Deposit Transaction History"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmStoDpstTransactionHistory
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' dlgPatchGSTCode is shown modally under "Patch Transaction GST Code", with no package check.
    ''' </summary>
    Private Sub PatchTransactionGSTCodeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PatchTransactionGSTCodeToolStripMenuItem.Click
        Dim sTitle As String = "Patch Transaction GST Code"
        Dim frmDlg As dlgPatchGSTCode = New dlgPatchGSTCode
        frmDlg.Text = sTitle
        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' No caption is assigned, so the dialog keeps whatever title it sets itself. The ShowDialog
    ''' result is discarded.
    ''' </summary>
    Private Sub PatchDocumentPrefixToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PatchDocumentPrefixToolStripMenuItem.Click
        Dim frmDlg As New dlgPatchDocPrefix
        frmDlg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' The cash sales closing report is an MDI child behind RptCashingCashier, the same package
    ''' value as the closing dialogs.
    ''' </summary>
    Private Sub SalesClosingReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalesClosingReportToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.RptCashingCashier, True) = False Then Exit Sub

        Dim sFormName As String = "Cash Sales Closing Report"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmSalesClosingReport
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The three discount handlers each show their own dialog class under a fixed title, with no
    ''' package check.
    ''' </summary>
    Private Sub DiscountSetupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DiscountSetupToolStripMenuItem.Click
        Dim sTitle As String = "Discount Setup"
        Dim frmDlg As dlgDiscountInfo = New dlgDiscountInfo
        frmDlg.Text = sTitle
        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' dlgDiscountPermission is shown modally under "Discount Permission".
    ''' </summary>
    Private Sub DiscountPermissionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DiscountPermissionToolStripMenuItem.Click
        Dim sTitle As String = "Discount Permission"
        Dim frmDlg As dlgDiscountPermission = New dlgDiscountPermission
        frmDlg.Text = sTitle
        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' dlgDiscountOption is shown modally under "Discount Option".
    ''' </summary>
    Private Sub DiscountOptionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DiscountOptionToolStripMenuItem.Click
        Dim sTitle As String = "Discount Option"
        Dim frmDlg As dlgDiscountOption = New dlgDiscountOption
        frmDlg.Text = sTitle
        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' The daily sales summary opens frmSalesDailySummaryReport with no package check.
    ''' </summary>
    Private Sub DailySalesSummaryReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DailySalesSummaryReportToolStripMenuItem.Click
        Dim sFormName As String = "Daily Sales Summary Report"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmSalesDailySummaryReport
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Reuses frmSalesTransactionReport with _nViewType set to CN. The caption "Credit Note
    ''' Listing" keeps it apart from the default sales transaction screen in the existence check.
    ''' </summary>
    Private Sub CreditNoteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreditNoteToolStripMenuItem.Click
        Dim sFormName As String = "Credit Note Listing"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmSalesTransactionReport
        frmChild._nViewType = frmSalesTransactionReport.enumViewType.CN
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' One Handles clause binds two menu items, so both open the same sorting screen and share one
    ''' existence-check caption.
    ''' </summary>
    Private Sub StockItemListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StockItemListToolStripMenuItem.Click, MnMainStockControlSortingStockItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.InventoryFeature, True) = False Then Exit Sub

        Dim sFormName As String = "Sorting Stock Item List"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmSortOrder
        frmChild.Text = sFormName
        ' _FormType is set after Text but still before mdMdiShow, so the mode is in place before
        ' the form is shown.
        frmChild._FormType = frmSortOrder.enumFormType.TypeStoItemSortOrder
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The sales summary by customer opens frmSalesSummaryReportByCust with no package check.
    ''' </summary>
    Private Sub SalesSummaryReportByCustomerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalesSummaryReportByCustomerToolStripMenuItem.Click
        Dim sFormName As String = "Sales Summary Report By Customer"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmSalesSummaryReportByCust
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The cashier status report is gated by RptCashingCashier before the existence check.
    ''' </summary>
    Private Sub CashierStatusReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CashierStatusReportToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.RptCashingCashier, True) = False Then Exit Sub

        Dim sFormName As String = "Cashier Status Report"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmRptCashierStatus
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' dlgBranchNameEdit is shown modally under "Change Branch Name".
    ''' </summary>
    Private Sub ChangeBranchNameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChangeBranchNameToolStripMenuItem.Click
        Dim sTitle As String = "Change Branch Name"
        Dim frmDlg As dlgBranchNameEdit = New dlgBranchNameEdit
        frmDlg.Text = sTitle
        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' Shares frmSalesSummaryReportByGST with the purchase handler below. _nType Sales here and
    ''' Purchase there, together with two captions, give two independent screens.
    ''' </summary>
    Private Sub SalesSummaryByGSTCodeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalesSummaryByGSTCodeToolStripMenuItem.Click
        Dim sFormName As String = "Sales Summary Report By GST Code"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmSalesSummaryReportByGST
        frmChild._nType = frmSalesSummaryReportByGST.enumViewType.Sales
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Same class as the sales GST summary, but with _nType set to Purchase.
    ''' </summary>
    Private Sub PurchaseSummaryReportByGSTCodeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PurchaseSummaryReportByGSTCodeToolStripMenuItem.Click
        Dim sFormName As String = "Purchase Summary Report By GST Code"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmSalesSummaryReportByGST
        frmChild._nType = frmSalesSummaryReportByGST.enumViewType.Purchase
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Promotion setup and the promotion list are both gated by FnbPromotionSchedule. A denied
    ''' check ends either handler before any form is built.
    ''' </summary>
    Private Sub PromotionSetupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PromotionSetupToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.FnbPromotionSchedule, True) = False Then Exit Sub

        Dim sFormName As String = "Promotion Setup"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmPmtSchdSetupList
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The promotion list opens frmPmtSchd, a different class from the setup list above.
    ''' </summary>
    Private Sub PromotionListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PromotionListToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.FnbPromotionSchedule, True) = False Then Exit Sub

        Dim sFormName As String = "Promotion List"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmPmtSchd
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The dialog type is inferred from the New expression, and no caption is set. The ShowDialog
    ''' result is discarded.
    ''' </summary>
    Private Sub LastSyncDateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LastSyncDateToolStripMenuItem.Click
        Dim frmDlg = New dlgLastSyncDate
        frmDlg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' The existence flag is declared without an explicit type, unlike the other handlers. It is
    ''' only compared to True here.
    ''' </summary>
    Private Sub MenuItemsWithStockItemsListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MenuItemsWithStockItemsListToolStripMenuItem.Click
        Dim sFormName As String = "Menu Items With Stock Item Listing"
        Dim bBoolean = mdTools.mdActiveExistForm(sFormName)
        If bBoolean = True Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild = New frmRptMnItemMapStoItemList
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' dlgCustPoint_Adjustment is shown modally under "Member Point Adjustment".
    ''' </summary>
    Private Sub MnCustPointAdjustment_Click(sender As Object, e As EventArgs) Handles MnCustPointAdjustment.Click
        Dim sTitle As String = "Member Point Adjustment"
        Dim frmDlg As dlgCustPoint_Adjustment = New dlgCustPoint_Adjustment
        frmDlg.Text = sTitle
        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' The wait indicator is turned on before the key code branch, and both branches show a form
    ''' before the single mdWait(False). A new branch added here must also reach that call.
    ''' </summary>
    Private Sub MnCustPointTransHistory_Click(sender As Object, e As EventArgs) Handles MnCustPointTransHistory.Click
        Dim sFormName As String = "Member Point - Transaction History"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        ' When GetKeyCode equals this literal, the summary history form opens; otherwise the
        ' detailed one does. Both use the same caption, so the existence check cannot tell which
        ' one is open.
        If clsKeyCode.GetKeyCode() = "BkJ8" Then
            Dim frmChild As New frmCustPoint_TransHistorySum
            frmChild.Text = sFormName
            mdUtil.mdMdiShow(frmChild)
        Else
            Dim frmChild As New frmCustPoint_TransHistory
            frmChild.Text = sFormName
            mdUtil.mdMdiShow(frmChild)
        End If
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The point balance listing opens frmCustPoint_Balance under its own caption.
    ''' </summary>
    Private Sub MnCustPointBalList_Click(sender As Object, e As EventArgs) Handles MnCustPointBalList.Click
        Dim sFormName As String = "Member Point - Balance Listing"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmCustPoint_Balance
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    Private Sub MenuItemPriceAdjustToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim sFormName As String = "Menu Item Price Adjust"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmMnItmPriceAdj
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' dlgMnPriceGroup is shown modally under "Price Group List".
    ''' </summary>
    Private Sub ItemPriceGroupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ItemPriceGroupToolStripMenuItem.Click
        Dim sTitle As String = "Price Group List"
        Dim frmDlg As dlgMnPriceGroup = New dlgMnPriceGroup
        frmDlg.Text = sTitle
        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' Same dialog class as BranchCheckDataToolStripMenuItem_Click. _bIsSyncMemberOnly is set to
    ''' True before ShowDialog.
    ''' </summary>
    Private Sub SyncMemberOnlyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SyncMemberOnlyToolStripMenuItem.Click
        Dim sTitle As String = "Sync Member Only"
        Dim frmDlg As dlgDBDataSync = New dlgDBDataSync
        frmDlg._bIsSyncMemberOnly = True
        frmDlg.Text = sTitle
        If (frmDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel) Then Exit Sub
    End Sub

    ''' <summary>
    ''' Gated by the CstInfo package value. MnMainCustomer_Click opens the same class under the same
    ''' "Customer Info" caption, so an open customer form matches the existence check on either
    ''' path.
    ''' </summary>
    Private Sub CustomerInfoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CustomerInfoToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.CstInfo, True) = False Then Exit Sub

        Dim sFormName As String = "Customer Info"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmCustInfo
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The customer list uses the same CstInfo package check as the customer info screen.
    ''' </summary>
    Private Sub CustomerListToolStripMenuItem_Click_(sender As Object, e As EventArgs) Handles CustomerListToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.CstInfo, True) = False Then Exit Sub

        Dim sFormName As String = "Customer List"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmCustList
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' This caption contains two spaces before the dash, and the existence check compares it
    ''' exactly as written.
    ''' </summary>
    Private Sub PointSummaryListingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PointSummaryListingToolStripMenuItem.Click
        Dim sFormName As String = "Member Point  - Summary Listing"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmCustPoint_PointSummary
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Acts only when GetKeyCode equals the literal; for any other key code the click does nothing.
    ''' No package check runs on this path.
    ''' </summary>
    Private Sub MnMainCustomer_Click(sender As Object, e As EventArgs) Handles MnMainCustomer.Click
        If clsKeyCode.GetKeyCode() = "pKhG54" Then
            Dim sFormName As String = "Customer Info"
            Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
            If (bBoolean = True) Then Exit Sub
            mdUtil.mdWait(True)
            Dim frmChild As New frmCustInfo
            frmChild.Text = sFormName
            mdUtil.mdMdiShow(frmChild)
            mdUtil.mdWait(False)
        End If
    End Sub

    ''' <summary>
    ''' The stock commission level list is gated by InventoryFeature.
    ''' </summary>
    Private Sub MnMainStockControlStockCommLvl_Click(sender As Object, e As EventArgs) Handles MnMainStockControlStockCommLvl.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.InventoryFeature, True) = False Then Exit Sub

        Dim sFormName As String = "Stock Commission Level List"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmStoCommLvlList
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The dialog type is inferred, and the dialog opens with no caption or check. The ShowDialog
    ''' result is discarded.
    ''' </summary>
    Private Sub SendToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SendToolStripMenuItem.Click
        Dim frmDlg = New dlgPostChatSend
        frmDlg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' The detail version of the branch stock list. It has a caption distinct from frmStoIssList's,
    ''' so both can be open.
    ''' </summary>
    Private Sub BranchesStockTransactionByDetailsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BranchesStockTransactionByDetailsToolStripMenuItem.Click
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.InventoryFeature, True) = False Then Exit Sub

        Dim sFormName As String = "Branches Stock Transaction by Details"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmStoIssDtlList
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The redeem check list opens frmCustPoint_RedeemCheckList under its own member point caption.
    ''' </summary>
    Private Sub RedeemCheckListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RedeemCheckListToolStripMenuItem.Click
        Dim sFormName As String = "Member Point - Redeem Check List"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmCustPoint_RedeemCheckList
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' The SST code listing opens frmSSTAccList, a separate class and caption from the GST code
    ''' listing.
    ''' </summary>
    Private Sub SSTCodeListingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SSTCodeListingToolStripMenuItem.Click
        Dim sFormName As String = "SST Code Listing"
        Dim bBoolean As Boolean = mdTools.mdActiveExistForm(sFormName)
        If (bBoolean = True) Then Exit Sub
        mdUtil.mdWait(True)
        Dim frmChild As New frmSSTAccList
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

#End Region

End Class
