Imports System.Globalization
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the settings into the globals, hides what the key code and the user's rights leave out
    ''' and starts the timer that shows the closing reports only while the key drive is in.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Logging is switched on for this form before anything else in Load runs.
        mdUtil.mdEventLogging(Me, True)
        ' The current culture's texts are applied before the two language ticks below are set from
        ' that same culture.
        mdTools.mdChgCulture(Me, GetType(frmMain))
        ' Only an exact "en-US" culture name ticks English. Any other name, such as "zh-CHS" or
        ' "en-GB", leaves Chinese ticked by the next line, so exactly one of the two is always
        ' checked.
        MnMainLanguageEnglish.Checked = (Thread.CurrentThread.CurrentCulture.Name = "en-US")
        MnMainLanguageChinese.Checked = Not MnMainLanguageEnglish.Checked

        InitVal()
        DoVisibleMenu()
        DoUserAccessPermission()
        ' The timer starts last, so its first tick comes after DoVisibleMenu and
        ' DoUserAccessPermission. Each tick sets the closing, GST and related report items from
        ' the drive check alone, so for those items the tick's result replaces whatever the two
        ' calls above set.
        tmAlterRcp.Start()
    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Both this handler and the tick run on the UI thread, so a tick cannot be halfway through
        ' here. In this code only Load and the tick call Start, so once stopped here the timer
        ' stays stopped.
        tmAlterRcp.Stop()
    End Sub

#Region "Administration"

    Private Sub MnMainAdministrationCompanyInformation_Click(sender As Object, e As EventArgs) Handles MnMainAdministrationCompanyInformation.Click
        Dim frmDlg As New dlgCompInfo
        frmDlg.Text = "Company Information"
        frmDlg.ShowDialog(Me)
    End Sub

    Private Sub MnMainUserAccounts_Click(sender As Object, e As EventArgs) Handles MnMainUserAccounts.Click
        ' The frmUserList instance is built before ShowMdi looks for an open window. When one is
        ' already open under this caption, ShowMdi disposes the new instance unshown.
        ShowMdi(New frmUserList, "User Accounts")
    End Sub

    Private Sub MnMainUnitSetup_Click(sender As Object, e As EventArgs) Handles MnMainUnitSetup.Click
        ' Unit and department setup share dlgSetupList. Only the enum value and the title passed
        ' here tell the two apart.
        ShowSetupList(dlgSetupList.enumDialogType.TypeUnit, "Unit Setup")
    End Sub

    Private Sub MnMainKitchenSetup_Click(sender As Object, e As EventArgs) Handles MnMainKitchenSetup.Click
        ShowSetupList(dlgSetupList.enumDialogType.TypeKitchen, "Department Setup")
    End Sub

    Private Sub PaymentTypeListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PaymentTypeListToolStripMenuItem.Click
        Dim frmDlg As New dlgPymTypeList
        frmDlg.Text = "Payment Type List"
        frmDlg.ShowDialog(Me)
    End Sub

    Private Sub MnMainAdvanceSetting_Click(sender As Object, e As EventArgs) Handles MnMainAdvanceSetting.Click
        Dim frmDlg As New dlgAdvSetting
        frmDlg.ShowDialog(Me)
    End Sub

    Private Sub DebtorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DebtorToolStripMenuItem.Click
        ShowMdi(New frmDebtorList, "Debtor")
    End Sub

    ''' <summary>
    ''' The table plan in design mode (frmOrder_TableCreate): tables put on the plan, numbered, dragged,
    ''' templates kept, and the plan saved to TTblPos on Exit.
    ''' </summary>
    Private Sub CreateTableToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateTableToolStripMenuItem.Click
        Dim frm As New frmOrder_TableCreate
        ' _bCreate has to be set before ShowDialog, because ShowDialog returns only once the
        ' window has closed, so a later assignment would come too late.
        frm._bCreate = True
        ' The window is maximised before it is shown. It is modal, so it needs no open-window
        ' check.
        clsShare.MaximizedWindow(frm)
        frm.ShowDialog(Me)
    End Sub

    Private Sub TimeScheduleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TimeScheduleToolStripMenuItem.Click
        ShowMdi(New frmTmtSchd, "Time Schedule")
    End Sub

    Private Sub SalesPersonToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalesPersonToolStripMenuItem.Click
        Dim frmDlg As New dlgSalesPerson
        frmDlg.Text = "Sales Person"
        frmDlg.ShowDialog(Me)
    End Sub

    Private Sub MnMainSalesReport_Click(sender As Object, e As EventArgs) Handles MnMainSalesReport.Click
        ShowMdi(New frmSalesReport, "Sales Report With Detail")
    End Sub

    Private Sub mnMainMultidimensionalSales_Click(sender As Object, e As EventArgs) Handles mnMainMultidimensionalSales.Click
        ShowMdi(New frmSalesPivot, "Multidimensional Sales Analysis")
    End Sub

    Private Sub mnMainEODReport_Click(sender As Object, e As EventArgs) Handles mnMainEODReport.Click
        ' When the package check fails, the dialog is never created. The drive timer also shows
        ' and hides this same item, so the report needs both the drive and the package.
        If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.RptCashingCashier, True) = False Then Exit Sub

        Dim frmDlg As New dlgRptChrBackSel
        ' Set before ShowDialog so the dialog is already in its EOD mode when it opens.
        frmDlg._bEOD = True
        frmDlg.Text = "EOD Report"
        frmDlg.ShowDialog(Me)
    End Sub

    Private Sub MnMainOrderTransaction_Click(sender As Object, e As EventArgs) Handles MnMainOrderTransaction.Click
        ShowMdi(New frmOrderTransList, "Order Transaction")
    End Sub

#End Region

#Region "Catering"

    Private Sub MnMainMenuItems_Click(sender As Object, e As EventArgs) Handles MnMainMenuItems.Click
        Dim frmChild As New frmMnItmComList
        ' frmMnItmComList also serves the stock screens. The open-window check sees only the
        ' caption, so "Menu Items" must stay different from the stock captions.
        frmChild._FormType = frmMnItmComList.enumFormType.TypeMnItem
        ShowMdi(frmChild, "Menu Items")
    End Sub

    Private Sub MnMainMenuCategories_Click(sender As Object, e As EventArgs) Handles MnMainMenuCategories.Click
        ShowSetupList(dlgSetupList.enumDialogType.TypeMnCat, "Menu Categories")
    End Sub

    ''' <summary>
    ''' The property and price lists of the menu items, with New to add one; no item is mapped here.
    ''' Both lists are a department's (the price types belong to it; the property list loads for a
    ''' department or an item): the department is picked first.
    ''' </summary>
    Private Sub MnMainItemProperties_Click(sender As Object, e As EventArgs) Handles MnMainItemProperties.Click, MnMainItemPriceProperties.Click
        Dim frmDlg As New dlgMapList
        Dim dlgKtn As New dlgKtnSel
        ' The department is picked first. Cancelling the picker ends here and no list is shown.
        If dlgKtn.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        ' The picked department's id is handed on, so either list works on that department.
        frmDlg._nKtnId = dlgKtn._nId
        ' The clicked item is found by reference comparison. Any sender other than
        ' MnMainItemProperties gets the price list.
        If sender Is MnMainItemProperties Then
            frmDlg._DialogType = dlgMapList.enumDialogType.TypeItmProp
        Else
            frmDlg._DialogType = dlgMapList.enumDialogType.TypeItmPrice
        End If
        ' A new, empty list is passed in, so the dialog starts with no map ids rather than
        ' Nothing.
        frmDlg._lstMapID = New List(Of Integer)
        frmDlg.ShowDialog(Me)
    End Sub

    Private Sub SortingToolStripMenuItems_Click(sender As Object, e As EventArgs) Handles OrderListToolStripMenuItem.Click, KitchenListToolStripMenuItem.Click, ReceiptListToolStripMenuItem.Click, CategoryToolStripMenuItem.Click
        Dim frmChild As New frmSortOrder
        ' The final Else catches CategoryToolStripMenuItem, and any other item later wired to this
        ' handler would land there too.
        If sender Is OrderListToolStripMenuItem Then
            frmChild._FormType = frmSortOrder.enumFormType.TypeMnItemSortOrder
        ElseIf sender Is KitchenListToolStripMenuItem Then
            frmChild._FormType = frmSortOrder.enumFormType.TypeMnItemSortKtn
        ElseIf sender Is ReceiptListToolStripMenuItem Then
            frmChild._FormType = frmSortOrder.enumFormType.TypeMnItemSortRcp
        Else
            frmChild._FormType = frmSortOrder.enumFormType.TypeMnCat
        End If
        ' The caption comes from the clicked item's current text, for example "Kitchen List" gives
        ' "Sorting Kitchen List". That caption is the open-window key, so the four sort screens
        ' keep separate windows only while their menu texts differ.
        ShowMdi(frmChild, "Sorting " & CType(sender, ToolStripMenuItem).Text)
    End Sub

    Private Sub MnMainKtnCategory_Click(sender As Object, e As EventArgs) Handles MnMainKtnCategory.Click
        Dim frmDlg As New dlgMnKtnDtlCat
        frmDlg.ShowDialog(Me)
    End Sub

    Private Sub MnMainKtnCatSorting_Click(sender As Object, e As EventArgs) Handles MnMainKtnCatSorting.Click
        ShowSetupList(dlgSetupList.enumDialogType.TypeKtnDtlCatSort, "Kitchen Category Sorting")
    End Sub

#End Region

#Region "Stock Control"

    Private Sub MnMainStockControlStockItems_Click(sender As Object, e As EventArgs) Handles MnMainStockControlStockItems.Click, MnMainStockControlStockTransfer.Click, MnMainStockControlReceiveStockItem.Click, MnMainStockControlReorderStockItem.Click
        Dim frmChild As New frmMnItmComList
        ' Four stock commands share frmMnItmComList, and the final Else is the Stock Items entry.
        If sender Is MnMainStockControlStockTransfer Then
            frmChild._FormType = frmMnItmComList.enumFormType.TypeStoTranfer
        ElseIf sender Is MnMainStockControlReceiveStockItem Then
            frmChild._FormType = frmMnItmComList.enumFormType.TypeRecvStoItem
        ElseIf sender Is MnMainStockControlReorderStockItem Then
            frmChild._FormType = frmMnItmComList.enumFormType.TypeReOrderStoItem
        Else
            frmChild._FormType = frmMnItmComList.enumFormType.TypeStoItem
        End If
        ' As with sorting, the caption and the window key follow the item's text, so renaming a
        ' menu item renames its window and its lookup key.
        ShowMdi(frmChild, CType(sender, ToolStripMenuItem).Text)
    End Sub

    Private Sub MnMainStockControlStockCategories_Click(sender As Object, e As EventArgs) Handles MnMainStockControlStockCategories.Click
        ShowSetupList(dlgSetupList.enumDialogType.TypeStoItmCat, "Stock Categories")
    End Sub

    Private Sub MnMainStockControlSupplier_Click(sender As Object, e As EventArgs) Handles MnMainStockControlSupplier.Click
        ShowMdi(New frmSprList, "Supplier")
    End Sub

    Private Sub MnMainStockControlStockAdjustment_Click(sender As Object, e As EventArgs) Handles MnMainStockControlStockAdjustment.Click
        ShowMdi(New frmStoAdjustList, "Stock Adjustment")
    End Sub

    Private Sub MnMainStockControlStockAdjustmentByDetails_Click(sender As Object, e As EventArgs) Handles MnMainStockControlStockAdjustmentByDetails.Click
        ShowMdi(New frmStoAdjustDetailList, "Stock Adjustment by Details")
    End Sub

    Private Sub MnMainStockControlStockAdjustmentList_Click(sender As Object, e As EventArgs) Handles MnMainStockControlStockAdjustmentList.Click
        ShowMdi(New frmStoAdjList, "Stock Adjustment List")
    End Sub

    Private Sub MnMainStockControlPhysicalStockWorksheet_Click(sender As Object, e As EventArgs) Handles MnMainStockControlPhysicalStockWorksheet.Click
        Dim frmDlg As New dlgRptStockPhyWorksheet
        frmDlg.Text = "Physical Stock Worksheet"
        frmDlg.ShowDialog(Me)
    End Sub

    Private Sub MnMainStockControlStockTransactionList_Click(sender As Object, e As EventArgs) Handles MnMainStockControlStockTransactionList.Click
        ShowMdi(New frmStockTransList, "Stock Transaction Enquiry")
    End Sub

    Private Sub MnMainStockControlPurchaseInOutTransaction_Click(sender As Object, e As EventArgs) Handles MnMainStockControlPurchaseInOutTransaction.Click
        Dim frmChild As New frmStoPurchaseInOutTransaction
        ' Set before ShowMdi so the form already has its purchase mode when it is shown.
        frmChild._bIsExpenses = False
        ShowMdi(frmChild, "Purchase In/Out Transaction")
    End Sub

    Private Sub MnMainStockControlPrintBarcode_Click(sender As Object, e As EventArgs) Handles MnMainStockControlPrintBarcode.Click
        ShowMdi(New frmPrintBarcode, "Print Barcode")
    End Sub

    Private Sub MnMainStockControlImportMenu_Click(sender As Object, e As EventArgs) Handles MnMainStockControlImportMenu.Click
        Dim frmDlg As New dlgImportMenu
        ' Unlike the export command, _bIsExport is left at its default here, and only the start
        ' position is set.
        frmDlg.StartPosition = FormStartPosition.CenterScreen
        frmDlg.ShowDialog(Me)
    End Sub

#End Region

#Region "Loyalty"

    Private Sub mnMainLoyeltyReserveList_Click(sender As Object, e As EventArgs) Handles mnMainLoyeltyReserveList.Click
        ShowMdi(New frmMbRdmPsvList, "Reserve List")
    End Sub

    Private Sub mnMainLoyeltyRedeemMenuList_Click(sender As Object, e As EventArgs) Handles mnMainLoyeltyRedeemMenuList.Click
        ShowMdi(New frmMbRdmMenuList, "Redeem Menu List")
    End Sub

    Private Sub mnMainLoyeltyMemberList_Click(sender As Object, e As EventArgs) Handles mnMainLoyeltyMemberList.Click
        ShowMdi(New frmMbMbList, "Member List")
    End Sub

    Private Sub mnMainLoyeltyMemberScanList_Click(sender As Object, e As EventArgs) Handles mnMainLoyeltyMemberScanList.Click
        ShowMdi(New frmMbMbTrnList, "Member Scan List")
    End Sub

    ''' <summary>
    ''' Upload Redeem Item, Send Msg, Receipt Message and Activate Product: one dialog of the
    ''' member service, its type chosen by the item.
    ''' </summary>
    Private Sub mnMainLoyaltySendMsg_Click(sender As Object, e As EventArgs) Handles mnMainLoyaltySendMsg.Click, mnMainLoyaltyReceiptMessage.Click, mnMainLoyaltyActivateProduct.Click, cmsUploadRedeemItem.Click
        Dim frmDlg As New dlgMbMcht
        ' Each sender picks one dialog type. The final Else is mnMainLoyaltyActivateProduct, and
        ' any further item wired here would get that type too.
        If sender Is cmsUploadRedeemItem Then
            frmDlg._DialogType = dlgMbMcht.enumDialogType.TypeRdmItem
        ElseIf sender Is mnMainLoyaltySendMsg Then
            frmDlg._DialogType = dlgMbMcht.enumDialogType.TypeSendMsg
        ElseIf sender Is mnMainLoyaltyReceiptMessage Then
            frmDlg._DialogType = dlgMbMcht.enumDialogType.TypeRcpMsg
        Else
            frmDlg._DialogType = dlgMbMcht.enumDialogType.TypeActivate
        End If
        ' The title is taken from the clicked menu item's text.
        frmDlg.Text = CType(sender, ToolStripMenuItem).Text
        frmDlg.ShowDialog(Me)
    End Sub

    Private Sub CodeUploadListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CodeUploadListToolStripMenuItem.Click
        ShowMdi(New frmMbUploadCodeList, "Code Upload List")
    End Sub

#End Region

#Region "Tools"

    ''' <summary>
    ''' The backup runs in its own process (-runbackup), which asks for the file and shows the
    ''' progress over this window.
    ''' </summary>
    Private Sub MnMainToolsBackup_Click(sender As Object, e As EventArgs) Handles MnMainToolsBackup.Click
        ' The window handle is passed as a string so the separate process can find this window.
        clsSQLBackupRestore.DoBackup(Me.Handle.ToString, "")
    End Sub

    ''' <summary>
    ''' The language is kept for the next start (mdSetCulture reads it) and applied to this window now.
    ''' </summary>
    Private Sub MnMainLanguage_Click(sender As Object, e As EventArgs) Handles MnMainLanguageEnglish.Click, MnMainLanguageChinese.Click
        ' Any sender other than the English item selects "zh-CHS".
        Dim szLang As String = If(sender Is MnMainLanguageEnglish, "en-US", "zh-CHS")
        ' The choice is saved before it is applied, so it is already stored even if a step below
        ' throws.
        mdRegistry.mdRegSetString("Language", szLang)
        Thread.CurrentThread.CurrentCulture = New CultureInfo(szLang)
        ' The UI culture is copied from the culture, so both name the same language when the texts
        ' are reapplied.
        Thread.CurrentThread.CurrentUICulture = Thread.CurrentThread.CurrentCulture
        ' Texts are reapplied only after both cultures are set.
        mdTools.mdChgCulture(Me, GetType(frmMain))
        ' Here the ticks follow the clicked item, whereas Load derives them from the culture name.
        MnMainLanguageEnglish.Checked = (sender Is MnMainLanguageEnglish)
        MnMainLanguageChinese.Checked = Not MnMainLanguageEnglish.Checked
    End Sub

    Private Sub MnMainToolsManageDB_Click(sender As Object, e As EventArgs) Handles MnMainToolsManageDB.Click
        Dim frmDlg As New dlgDBManage
        frmDlg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' The updater (wyUpdate.exe beside the program) replaces the programs, so the POS and the
    ''' service are ended first and this window closes once it has started.
    ''' </summary>
    Private Sub CheckForUpdateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckForUpdateToolStripMenuItem.Click, UpdateVersionToolStripMenuItem.Click
        ' Both this check and Process.Start below use a relative name, so both resolve against the
        ' current working directory.
        If Not System.IO.File.Exists("wyUpdate.exe") Then
            MsgBox(mdTools.mdGetLangString("Global", "UpdaterNotFound", "wyUpdate.exe not found."), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Every running process of each name is killed and then awaited, so none of them is still
        ' running when the updater starts.
        For Each szName As String In {"sirPos", "sirPosSvc"}
            ' There is one Try per name. A failure is logged and the loop goes on to the next
            ' name, leaving any remaining processes of the failing name running.
            Try
                For Each p As Process In clsCommon.GetProcessesByName(szName)
                    p.Kill()
                    p.WaitForExit()
                Next
            Catch ex As Exception
                clsCommon.LogException("Force Close " & szName & " : ", ex, "")
            End Try
        Next
        ' This window closes right after the start and does not wait for the updater.
        Process.Start("wyUpdate.exe", "/skipinfo")
        Me.Close()
    End Sub

#End Region

#Region "Debit"

    Private Sub mnMainNewCustomer_Click(sender As Object, e As EventArgs) Handles mnMainNewCustomer.Click, mnMainTopupAmount.Click
        Dim frmDlg As New dlgRcvCashDebit
        ' NewCard is chosen only for mnMainNewCustomer, and top-up for every other sender.
        If sender Is mnMainNewCustomer Then
            frmDlg._formType = dlgRcvCashDebit.enumFormType.NewCard
        Else
            frmDlg._formType = dlgRcvCashDebit.enumFormType.TopUp
        End If
        frmDlg.Text = CType(sender, ToolStripMenuItem).Text
        ' Any result other than OK ends the command and nothing is written.
        If frmDlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        If frmDlg._formType = dlgRcvCashDebit.enumFormType.NewCard Then
            ' The card read is the new customer's, keyed in next (a card is one customer's).
            Dim dlgCst As New dlgCstInfo
            ' Cancelling the customer dialog leaves the card unassigned.
            If dlgCst.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            ' The serial is first cleared from every customer holding it and then set on the
            ' chosen one, so the card ends on a single customer. In the reverse order the clear
            ' would also wipe the new assignment.
            mdSQLScalarParam(" UPDATE TCst SET cstRfidSerial='' WHERE cstRfidSerial=@serial " &
                             " UPDATE TCst SET cstRfidSerial=@serial WHERE cstid=@cstid AND bchid=@bchid SELECT 1 ", "@serial", frmDlg._szSerial, "@cstid", dlgCst._nId, "@bchid", gnBchid)
        ElseIf frmDlg._nCstid > 0 Then
            ' The card's customer is topped up with the amount asked, as the front POS's top-up keeps
            ' it: a TCstPym entry numbered by the Top Up document prefix.
            Dim decAmt As Decimal = CDec(mdVal(InputBox(mdTools.mdGetLangString("Global", "Amount", "Amount"), frmDlg.Text)))
            ' A zero or negative amount writes nothing, and no receipt number is taken.
            If decAmt <= 0 Then Exit Sub
            ' The counter is increased and then read in one batch. For example, running number 41
            ' becomes 42, "000000"+"42" gives "00000042", RIGHT 6 keeps "000042", and this is
            ' appended to the prefix. From 1000000 up, only the last six digits remain.
            Dim szRcpStr As String = CStr(mdSQLScalarParam("UPDATE TDocPrefix SET docRunningNo=ISNULL(docRunningNo,0)+1 WHERE docid=@doc AND bchid=@bchid " &
                                                           "SELECT docPrefix+RIGHT('000000'+CAST(docRunningNo AS nvarchar(10)),6) FROM TDocPrefix WHERE docid=@doc AND bchid=@bchid",
                                                           "@doc", CInt(enumDocPrefix.TopUpIssue), "@bchid", gnBchid))
            ' The receipt number just taken is passed together with the card's customer id and the
            ' amount.
            clsTopic.InsertNewDepositCstPym(0, frmDlg._nCstid, decAmt, decAmt, szRcpStr)
        End If
    End Sub

    Private Sub mnMainCustomerList_Click(sender As Object, e As EventArgs) Handles mnMainCustomerList.Click
        ' Opened with frmCustInfo's default view type. Its caption differs from "Customer List For
        ' Stock Deposit", so both can be open at once.
        ShowMdi(New frmCustInfo, "Customer List")
    End Sub

#End Region

    Private Sub mnMainHelpAbout_Click(sender As Object, e As EventArgs) Handles mnMainHelpAbout.Click
        Dim frmDlg As New AboutBox
        frmDlg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Opens a list as an MDI child under its caption, or brings up the one already open.
    ''' </summary>
    Private Sub ShowMdi(ByVal frmChild As Form, ByVal sFormName As String)
        ' The caller has already built the form. When a window with this caption exists, the
        ' unshown instance is disposed here rather than left behind.
        If mdTools.mdActiveExistForm(sFormName) Then
            frmChild.Dispose()
            Exit Sub
        End If
        ' Only the caption set and the MDI show run inside the wait state.
        mdUtil.mdWait(True)
        ' The caption is set to the same string the lookup above used, so the next call finds this
        ' window.
        frmChild.Text = sFormName
        mdUtil.mdMdiShow(frmChild)
        mdUtil.mdWait(False)
    End Sub

    Private Sub ShowSetupList(ByVal nType As dlgSetupList.enumDialogType, ByVal sTitle As String)
        ' There is no open-window check here, because the dialog is modal and blocks the main
        ' window until it closes.
        Dim frmDlg As New dlgSetupList
        frmDlg._DialogType = nType
        frmDlg.Text = sTitle
        frmDlg.ShowDialog(Me)
    End Sub

End Class
