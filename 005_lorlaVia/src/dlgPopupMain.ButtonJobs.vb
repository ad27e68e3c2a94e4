''' <summary>
''' The popup's buttons. The popup belongs to the order screen that showed it (Run): each button
''' hides the popup, then does its job for that screen: the cashier and report jobs here, the
''' jobs on the screen's order through the screen (_fFnbParent, the table order screen, or
''' _fRtlParent, the touch retail screen).
''' </summary>
Partial Public Class dlgPopupMain
    Inherits System.Windows.Forms.Form

    Private Sub dlgPopupMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        mdTools.mdChgCulture(Me, GetType(dlgPopupMain))
    End Sub

    ''' <summary>
    ''' Escape hides the popup instead of closing it, so the same form object stays usable for the
    ''' next Run, which shows it again with Show. Setting Handled marks the key as dealt with here.
    ''' </summary>
    Private Sub dlgPopupMain_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            Hide()
        End If
    End Sub

    ''' <summary>The order screen that showed the popup; the owner of the dialogs its buttons open.</summary>
    Private Function OrderForm() As Form
        ' The table order screen is checked first, so it wins when both fields are set. The result
        ' is Nothing when neither is set.
        If _fFnbParent IsNot Nothing Then Return _fFnbParent
        Return _fRtlParent
    End Function

    ''' <summary>Hides the popup before a button's job, so that the job's dialogs are not under it.</summary>
    Private Function BeginJob() As Form
        ' Each button's job starts with this call, directly or through the helper it uses. The
        ' returned form is the owner passed to the dialogs and message boxes that the job opens,
        ' so they appear over the order screen rather than under the popup.
        Hide()
        Return OrderForm()
    End Function

#Region "Table"
    Private Sub btMoveTbl_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btMoveTbl.ClickButtonArea
        ' On the touch retail screen the table buttons only hide the popup, since _fFnbParent is
        ' Nothing there.
        BeginJob()
        If _fFnbParent IsNot Nothing Then _fFnbParent.DoTableCtrl(frmOrder_TableCreate.enumTableSelType.TypeMove, False)
    End Sub

    ''' <summary>
    ''' Handles both the join and the group button, so both start the same join selection on the
    ''' table screen.
    ''' </summary>
    Private Sub btJoinTbl_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btJoinTbl.ClickButtonArea, btGroupTbl.ClickButtonArea
        BeginJob()
        If _fFnbParent IsNot Nothing Then _fFnbParent.DoTableCtrl(frmOrder_TableCreate.enumTableSelType.TypeJoin, False)
    End Sub

    Private Sub btSplitTbl_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btSplitTbl.ClickButtonArea
        BeginJob()
        ' Split and copy use the same selection type. The second argument is False for a split and
        ' True for a copy of items.
        If _fFnbParent IsNot Nothing Then _fFnbParent.DoTableCtrl(frmOrder_TableCreate.enumTableSelType.TypeSplitOrCopyItem, False)
    End Sub

    Private Sub btCopyTblItem_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCopyTblItem.ClickButtonArea
        BeginJob()
        If _fFnbParent IsNot Nothing Then _fFnbParent.DoTableCtrl(frmOrder_TableCreate.enumTableSelType.TypeSplitOrCopyItem, True)
    End Sub

    Private Sub btTblRefNo_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btTblRefNo.ClickButtonArea
        BeginJob()
        If _fFnbParent IsNot Nothing Then _fFnbParent.DoTblRefNo()
    End Sub

    Private Sub btQueueNo_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btQueueNo.ClickButtonArea
        BeginJob()
        If _fFnbParent IsNot Nothing Then _fFnbParent.DoQueueNo()
    End Sub

    Private Sub btEOderList_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btEOderList.ClickButtonArea
        BeginJob()
        ' Unlike the other table jobs, this one also works on the retail screen, by opening the
        ' listing form itself owned by that screen.
        If _fFnbParent IsNot Nothing Then
            _fFnbParent.DoEOrderList()
        Else
            Dim f As New frmEOrder_OrderListing
            f.ShowDialog(_fRtlParent)
        End If
    End Sub
#End Region

#Region "Finance"
    Private Sub btCashOpen_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCashOpen.ClickButtonArea
        Dim f As Form = BeginJob()
        Dim nChrType As mdConst.enumChrType = enumChrType.TypeOpen
        ' A cashier that is not open falls through the Select and keeps TypeOpen. An open one
        ' stops with a message. A pending close either stops the same way or goes on with
        ' TypePendingClose.
        Select Case clsChrCtrl.GetCashierStatus("")
            Case clsChrCtrl.enumChrStatus.ChrOpen
                dlgMsgBox.ShowMsg(f, mdTools.mdGetLangString("Global", "CashAlreadyOpen", ""), MsgBoxStyle.Information)
                Exit Sub
            Case clsChrCtrl.enumChrStatus.ChrPendingClose
                ' The session left open from an earlier day is closed by the new opening only
                ' where that is allowed; otherwise it must be closed first.
                If Not gbAllowChrPendingClose Then
                    dlgMsgBox.ShowMsg(f, mdTools.mdGetLangString("Global", "CashAlreadyOpen", ""), MsgBoxStyle.Information)
                    Exit Sub
                End If
                nChrType = enumChrType.TypePendingClose
        End Select
        ' clsChrCtrl is given the order screen as its parent before DoOpenChr, which receives the
        ' kind of cashier entry chosen above.
        Dim c As New clsChrCtrl()
        c._fParent = f
        c.DoOpenChr(nChrType)
    End Sub

    Private Sub btAdditionalCash_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btAdditionalCash.ClickButtonArea
        DoCashMovement(enumChrType.TypeAdditionalCash)
    End Sub

    Private Sub btCashExpenses_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCashExpenses.ClickButtonArea
        DoCashMovement(enumChrType.TypeExpenses)
    End Sub

    Private Sub btCashBankIn_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCashBankIn.ClickButtonArea
        DoCashMovement(enumChrType.TypeBankIn)
    End Sub

    ''' <summary>Expenses, bank-in (skim) or additional cash of the open cashier.</summary>
    Private Sub DoCashMovement(ByVal nType As mdConst.enumChrType)
        Dim f As Form = BeginJob()
        ' Only a cashier that is not open is refused. An open or pending-close cashier goes on to
        ' the same DoOpenChr call as the opening, with the movement type instead of an opening
        ' type.
        If clsChrCtrl.GetCashierStatus("") = clsChrCtrl.enumChrStatus.ChrNotOpen Then
            dlgMsgBox.ShowMsg(f, mdTools.mdGetLangString("Global", "CashNotYetOpen", ""), MsgBoxStyle.Information)
            Exit Sub
        End If
        Dim c As New clsChrCtrl()
        c._fParent = f
        c.DoOpenChr(nType)
    End Sub

    Private Sub btCashList_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCashList.ClickButtonArea
        Dim f As Form = BeginJob()
        Dim dlg As New dlgChsList
        dlg.ShowDialog(f)
    End Sub

    Private Sub btCashierStatus_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCashierStatus.ClickButtonArea
        Dim f As Form = BeginJob()
        Dim dlg As New dlgChsStatus
        dlg.ShowDialog(f)
    End Sub

    Private Sub btCashClose_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCashClose.ClickButtonArea
        ' BeginJob runs while the argument is evaluated, so the popup is hidden before CashClose
        ' starts.
        CashClose(BeginJob(), False)
    End Sub

    Private Sub btCashEOD_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCashEOD.ClickButtonArea
        ' The mail step does not look at what DoEOD did. It sends only when LoadEmailData returns
        ' True, with Today as both ends of the report range.
        DoEOD(BeginJob())
        ' The day's report goes by mail where a mail account is set.
        Dim cEmailRpt As New clsEmailRpt()
        If cEmailRpt.LoadEmailData() Then clsEmailSmtp.SendEmail(cEmailRpt, Today, Today)
    End Sub
#End Region

#Region "Delete / Bill / Cash"
    Private Sub btCancelAll_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCancelAll.ClickButtonArea
        BeginJob()
        ' The table screen's DoCancelAll is called directly. For the retail screen the Yes/No
        ' question is asked here, and the bill is cleared only on Yes.
        If _fFnbParent IsNot Nothing Then
            _fFnbParent.DoCancelAll()
        ElseIf _fRtlParent IsNot Nothing Then
            If dlgMsgBox.ShowMsg(_fRtlParent, mdTools.mdGetLangString("Global", "ClearOrder", "Clear this order?"), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then _fRtlParent.HoldBillClear()
        End If
    End Sub

    Private Sub btMultiTableBill_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btMultiTableBill.ClickButtonArea
        BeginJob()
        If _fFnbParent IsNot Nothing Then _fFnbParent.DoMultiTableBill()
    End Sub

    Private Sub btSplitBill_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btSplitBill.ClickButtonArea
        ' The split bill and split cash buttons both pay with SplitBill; the table screen and
        ' retail screen receive it through DoCash below.
        DoCash(enumBillType.SplitBill)
    End Sub

    Private Sub btMultiTableCash_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btMultiTableCash.ClickButtonArea
        ' The multi-table cash button pays as MultiTableBill, while the multi-table bill button
        ' above goes to DoMultiTableBill instead.
        DoCash(enumBillType.MultiTableBill)
    End Sub

    Private Sub btSplitCash_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btSplitCash.ClickButtonArea
        DoCash(enumBillType.SplitBill)
    End Sub

    Private Sub btInvoice_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btInvoice.ClickButtonArea
        DoCash(enumBillType.Invoice)
    End Sub

    Private Sub btIbPay_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btIbPay.ClickButtonArea
        ' Each pay button only names a bill type; DoCash below routes it to the screen that showed
        ' the popup.
        DoCash(enumBillType.IBPay)
    End Sub

    Private Sub btPointRedeem_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btPointRedeem.ClickButtonArea
        DoCash(enumBillType.PointRedeem)
    End Sub

    Private Sub btPayByDpst_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btPayByDpst.ClickButtonArea
        DoCash(enumBillType.DepositPoint)
    End Sub

    Private Sub btPayByCard_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btPayByCard.ClickButtonArea
        DoCash(enumBillType.DebitCard)
    End Sub

    ''' <summary>Pays the screen's order in the way nBillType names (the touch retail screen takes an invoice as its own flag).</summary>
    Private Sub DoCash(ByVal nBillType As enumBillType)
        ' With neither screen set, the job ends after hiding the popup.
        BeginJob()
        If _fFnbParent IsNot Nothing Then
            _fFnbParent.DoCash(nBillType)
        ElseIf _fRtlParent IsNot Nothing Then
            If nBillType = enumBillType.Invoice Then
                _fRtlParent.DoCash(enumBillType.Invoice, True)
            Else
                _fRtlParent.DoCash(nBillType, False)
            End If
        End If
    End Sub
#End Region

#Region "Other"
    Private Sub btHoldBill_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btHoldBill.ClickButtonArea
        BeginJob()
        ' Hold and release exist only for the retail screen; on the table screen these buttons
        ' just hide the popup.
        If _fRtlParent IsNot Nothing Then _fRtlParent.DoHoldBill()
    End Sub

    Private Sub btReleaseBill_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btReleaseBill.ClickButtonArea
        BeginJob()
        If _fRtlParent IsNot Nothing Then _fRtlParent.DoReleaseBill()
    End Sub

    Private Sub btCust_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCust.ClickButtonArea
        BeginJob()
        If _fFnbParent IsNot Nothing Then
            ' Customer, open item and item find reach whichever screen is set, through a method of
            ' the same name on each.
            _fFnbParent.DoCust()
        ElseIf _fRtlParent IsNot Nothing Then
            _fRtlParent.DoCust()
        End If
    End Sub

    Private Sub btOpenItem_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btOpenItem.ClickButtonArea
        BeginJob()
        If _fFnbParent IsNot Nothing Then
            _fFnbParent.DoOpenItem()
        ElseIf _fRtlParent IsNot Nothing Then
            _fRtlParent.DoOpenItem()
        End If
    End Sub

    Private Sub btStoItmFind_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btStoItmFind.ClickButtonArea
        BeginJob()
        If _fFnbParent IsNot Nothing Then
            _fFnbParent.DoFindItem()
        ElseIf _fRtlParent IsNot Nothing Then
            _fRtlParent.DoFindItem()
        End If
    End Sub

    Private Sub btPax_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btPax.ClickButtonArea
        BeginJob()
        If _fFnbParent IsNot Nothing Then _fFnbParent.DoPax()
    End Sub

    Private Sub btNewStoDpst_Click(Sender As Object, e As EventArgs) Handles btNewStoDpst.Click
        Dim f As Form = BeginJob()
        Dim dlg As New dlgStoDepositInfo
        ' The deposit dialog is given header id 0, the receive flag set and this branch as the
        ' reference branch.
        dlg._stodpsthdrid = 0
        dlg._bRcv = True
        dlg._nRefBchid = gnBchid
        dlg.ShowDialog(f)
    End Sub

    Private Sub btStoDpstList_Click(Sender As Object, e As EventArgs) Handles btStoDpstList.Click
        Dim f As Form = BeginJob()
        Dim frm As New frmStoDpstList
        frm.ShowDialog(f)
    End Sub

    Private Sub btNewDpstItem_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btNewDpstItem.ClickButtonArea
        Dim f As Form = BeginJob()
        Dim dlg As New dlgAxisDeposit
        dlg._nTrnhdrid = 0
        ' The dialog gets a copy of the screen's transaction header table, from the table screen
        ' first and otherwise the retail screen, so changes it makes stay out of the screen's own
        ' table.
        dlg._dtTrnHdr = If(_fFnbParent IsNot Nothing, _fFnbParent._dtTrnHdr, _fRtlParent._dtTrnHdr).Copy
        dlg.StartPosition = FormStartPosition.CenterParent
        dlg.ShowDialog(f)
    End Sub

    Private Sub btDpstItemList_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btDpstItemList.ClickButtonArea
        Dim f As Form = BeginJob()
        Dim frm As New frmAxisDpstList
        frm.StartPosition = FormStartPosition.CenterParent
        frm.ShowDialog(f)
    End Sub

    Private Sub btKnkOff_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btKnkOff.ClickButtonArea
        Dim f As Form = BeginJob()
        Dim frm As New frmKnockOffList
        frm.ShowDialog(f)
    End Sub

    ''' <summary>The point balance of the screen's customer (the C2B point service for its installations).</summary>
    Private Sub btChkBalPoint_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btChkBalPoint.ClickButtonArea
        Dim f As Form = BeginJob()
        ' Both dialogs get the customer of the screen's order, 0 when there is none. The key code
        ' only decides which of the two dialogs opens.
        Dim nCstid As Integer = OrderCstid()
        If clsKeyCode.GetKeyCode() = "BkJ8" Then
            Dim dlg As New dlgCustPoint_ChkBal_C2B
            dlg._nCstid = nCstid
            dlg.ShowDialog(f)
        Else
            Dim dlg As New dlgCustPoint_ChkBal
            dlg._nCstid = nCstid
            dlg.ShowDialog(f)
        End If
    End Sub

    Private Function OrderCstid() As Integer
        Dim dt As DataTable = Nothing
        ' When both screens are set, the retail screen's table is the one read, because it is
        ' assigned last.
        If _fFnbParent IsNot Nothing Then dt = _fFnbParent._dtOdrHdr
        If _fRtlParent IsNot Nothing Then dt = _fRtlParent._dtOdrHdr
        ' No header table, or a table with no rows, gives 0. Otherwise the first row's cstid is
        ' read through mdVal.
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return 0
        Return CInt(mdUtil.mdVal(dt.Rows(0)("cstid")))
    End Function

    Private Sub btCardReplace_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCardReplace.ClickButtonArea
        DoDebitCard(dlgRcvCashDebit.enumFormType.CardReplacement)
    End Sub

    Private Sub btTopUpCard_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btTopUpCard.ClickButtonArea
        DoDebitCard(dlgRcvCashDebit.enumFormType.TopUp)
    End Sub

    Private Sub btChkBalDebitCard_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btChkBalDebitCard.ClickButtonArea
        DoDebitCard(dlgRcvCashDebit.enumFormType.CheckBalance)
    End Sub

    ''' <summary>The prepaid (top-up) card: replace a card (the card tagged becomes the order's customer's), top up the card's member by the amount keyed in or show its balance.</summary>
    Private Sub DoDebitCard(ByVal nType As dlgRcvCashDebit.enumFormType)
        Dim f As Form = BeginJob()
        Dim dlg As New dlgRcvCashDebit
        dlg._formType = nType
        dlg._nCstid = OrderCstid()
        ' Card replacement is refused with a message before the dialog opens when the customer id
        ' is 0 or 1. Top-up and balance checks go ahead with any id, including 0.
        If nType = dlgRcvCashDebit.enumFormType.CardReplacement AndAlso dlg._nCstid <= 1 Then
            dlgMsgBox.ShowMsg(f, mdTools.mdGetLangString("Global", "PleaseInputCustomer", ""), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' After OK, a balance check shows the customer's name, then " : ", then _decBalanceAmt in
        ' the currency format.
        If dlg.ShowDialog(f) = DialogResult.OK AndAlso nType = dlgRcvCashDebit.enumFormType.CheckBalance Then
            dlgMsgBox.ShowMsg(f, clsMain.GetCustomerName(dlg._nCstid) & " : " & dlg._decBalanceAmt.ToString(gszCurrencyFormat), MsgBoxStyle.OkOnly)
        End If
        ' DialogResult still holds the result ShowDialog returned. So a confirmed top-up hands the
        ' customer id left in the dialog to DoTopUp, with the order screen as parent.
        If dlg.DialogResult = DialogResult.OK AndAlso nType = dlgRcvCashDebit.enumFormType.TopUp Then frmOrder_Main_1.DoTopUp(f, dlg._nCstid, False)
    End Sub

    ''' <summary>SMS top-up of the order's customer's deposit balance.</summary>
    Private Sub btTopUpSms_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btTopUpSms.ClickButtonArea
        BeginJob()
        ' SMS top-up is a table-screen job; on the retail screen the button only hides the popup.
        If _fFnbParent IsNot Nothing Then _fFnbParent.DoTopUpSms()
    End Sub

    Private Sub btMember_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btMember.ClickButtonArea
        BeginJob()
        If _fFnbParent IsNot Nothing Then _fFnbParent.DoMember()
    End Sub

    Private Sub btScnScreen_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btScnScreen.ClickButtonArea
        BeginJob()
        ' The customer's screen is shown or hidden on the second monitor.
        If _gfDualScreen Is Nothing OrElse _gfDualScreen.IsDisposed Then Exit Sub
        ' Each press flips the current visibility, so the same button both shows and hides the
        ' customer's screen.
        _gfDualScreen.Visible = Not _gfDualScreen.Visible
    End Sub

    Private Sub btCoupon_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCoupon.ClickButtonArea
        BeginJob()
        If _fFnbParent IsNot Nothing Then _fFnbParent.DoCoupon()
    End Sub
#End Region

#Region "Report"
    Private Sub btRptReport_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btRptReport.ClickButtonArea
        Dim f As Form = BeginJob()
        ' These installations print the day's sales at once instead of choosing a report.
        If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            Dim cAxis As New clsAxis
            cAxis.PrintDailyReport(f, False)
            Exit Sub
        End If
        ' Other installations choose the report in dlgRpt, centred on the order screen.
        Dim dlg As New dlgRpt
        dlg.StartPosition = FormStartPosition.CenterParent
        dlg.ShowDialog(f)
    End Sub

    Private Sub btRptOrderList_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btRptOrderList.ClickButtonArea
        Dim f As Form = BeginJob()
        Dim dlg As New dlgRptOrderList
        dlg.ShowDialog(f)
    End Sub

    Private Sub btRptTrans_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btRptTrans.ClickButtonArea
        Dim f As Form = BeginJob()
        Dim dlg As New dlgOrder_RptTransList
        dlg.StartPosition = FormStartPosition.CenterParent
        dlg.ShowDialog(f)
    End Sub

    ''' <summary>Prints the order list of the table shown on the screen, its lines saved first.</summary>
    Private Sub btPntOrderList_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btPntOrderList.ClickButtonArea
        Dim f As Form = BeginJob()
        ' On the retail screen the job ends after hiding the popup.
        If _fFnbParent Is Nothing Then Exit Sub
        Dim nOdrhdrid As Integer = 0
        ' The id is read only when SaveOrderFirst returns True. A False result, or a saved header
        ' whose id is 0 or less, leads to the select-a-table message instead of printing.
        If _fFnbParent.SaveOrderFirst() Then nOdrhdrid = CInt(mdUtil.mdVal(_fFnbParent._dtOdrHdr.Rows(0)("odrhdrid")))
        If nOdrhdrid <= 0 Then
            dlgMsgBox.ShowMsg(f, mdTools.mdGetLangString("Global", "PleaseSelectTable", "Please select a table."), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        clsPrintShare.PrintOderList(f, nOdrhdrid, enumReceiptPaperType.UseDefault, "", "")
    End Sub

    ''' <summary>Reprints a receipt chosen from the transaction list.</summary>
    Private Sub btReprint_Click(Sender As Object, e As EventArgs) Handles btReprint.Click
        Dim f As Form = BeginJob()
        ' Opens the same transaction list as the transaction report button; the reprint is chosen
        ' from there.
        Dim dlg As New dlgOrder_RptTransList
        dlg.StartPosition = FormStartPosition.CenterParent
        dlg.ShowDialog(f)
    End Sub

    ''' <summary>Starts the kitchen order numbers of the open orders again from 1.</summary>
    Private Sub btResetKtnSeq_Click(Sender As Object, e As EventArgs) Handles btResetKtnSeq.Click
        Dim f As Form = BeginJob()
        ' Nothing changes unless the user answers Yes.
        If dlgMsgBox.ShowMsg(f, mdTools.mdGetLangString("Global", "ResetOrderSequence", "Reset the order sequence?"), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        ' Every TOdrHdr row of this branch gets 0, with no other filter on the rows.
        mdSQLScalarParam("UPDATE TOdrHdr SET odrhdrKtnSeq=0 WHERE bchid=@bchid", "@bchid", gnBchid)
    End Sub
#End Region

#Region "Discount / tax"
    Private Sub btDiscountButton_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btDiscountButton.ClickButtonArea
        BeginJob()
        ' Discount selection, price override and final price go to whichever screen is set. The
        ' rights checks for these buttons are made in Run, which disables the buttons the user may
        ' not use.
        If _fFnbParent IsNot Nothing Then
            _fFnbParent.DoDiscountSelect()
        ElseIf _fRtlParent IsNot Nothing Then
            _fRtlParent.DoDiscountSelect()
        End If
    End Sub

    Private Sub btPriceOverride_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btPriceOverride.ClickButtonArea
        BeginJob()
        If _fFnbParent IsNot Nothing Then
            _fFnbParent.DoPriceOverride()
        ElseIf _fRtlParent IsNot Nothing Then
            _fRtlParent.DoPriceOverride()
        End If
    End Sub

    Private Sub btFinalPrice_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btFinalPrice.ClickButtonArea
        BeginJob()
        If _fFnbParent IsNot Nothing Then
            _fFnbParent.DoFinalPrice()
        ElseIf _fRtlParent IsNot Nothing Then
            _fRtlParent.DoFinalPrice()
        End If
    End Sub

    Private Sub btSvcTax_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btSvcTax.ClickButtonArea
        BeginJob()
        ' Service and government tax apply only to the table screen; on the retail screen these
        ' buttons just hide the popup.
        If _fFnbParent IsNot Nothing Then _fFnbParent.DoSvcTax()
    End Sub

    Private Sub btGovTax_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btGovTax.ClickButtonArea
        BeginJob()
        If _fFnbParent IsNot Nothing Then _fFnbParent.DoGovTax()
    End Sub

    ''' <summary>Items of an earlier receipt returned (a void of those lines with the new sale).</summary>
    Private Sub btReturnItem_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btReturnItem.ClickButtonArea
        BeginJob()
        ' Returns exist only on the retail screen; on the table screen the button only hides the
        ' popup.
        If _fRtlParent IsNot Nothing Then _fRtlParent.DoReturnItem()
    End Sub

    Private Sub btRdmPsv_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btRdmPsv.ClickButtonArea
        BeginJob()
        ' Redemption is a table-screen job, while the last-transaction list below opens over
        ' either screen.
        If _fFnbParent IsNot Nothing Then _fFnbParent.DoRdmPsv()
    End Sub

    Private Sub btLastTnsRdmPsv_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btLastTnsRdmPsv.ClickButtonArea
        Dim f As Form = BeginJob()
        Dim frm As New frmMbRdmPsvLastTns
        frm.ShowDialog(f)
    End Sub
#End Region

End Class
