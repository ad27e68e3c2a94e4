' Runs the payment of the order loaded in the form, which is held as header row 0 of _dtOdrHdr
' plus its detail rows in _dtOdrDtl. DoCash screens the order first: cashier open state, captain,
' an empty order, negative totals, a required customer, an optional coin discount, member
' promotions and redeem points. It then saves the order and sends it down one path by bill type:
' split-bill dialog, multi-table selection, IB pay or point redeem, invoice, deposit point, or
' plain cash for one bill or for a grouped set. SetCaptain fills in BillUserName before any of
' this. It uses one of five entry modes and stamps the chosen name on every detail row.
Partial Public Class frmOrder_Main_1
    Inherits System.Windows.Forms.Form

#Region "Do Cash / Transfer To B"
    ''' <summary>
    ''' Cancelling or failing at any check leaves the order unpaid. Most checks return early through
    ''' Exit Sub, while others jump to TheEnd, which has the same effect because nothing follows the
    ''' label.
    ''' </summary>
    Sub DoCash(ByVal BillType As mdConst.enumBillType)
        Dim nStartTime As DateTime
        Dim span As TimeSpan
        Dim decAmt As Decimal
        Dim decDepAmt As Decimal
        Dim bReturn As Boolean
        Dim nCstSchTypeSave As mdConst.enumTCstSchType

        ' This start time is overwritten before the order save, so the logged duration covers only
        ' that save.
        nStartTime = Now
        If gbMustOpenCash Then
            ' Only the not-yet-opened and closed-yesterday cashier states block payment; any other
            ' status returned here lets payment go on.
            Select Case clsChrCtrl.GetCashierStatus("")
                Case clsChrCtrl.enumCashStatus.CashYetToOpen, clsChrCtrl.enumCashStatus.ClosedYesterdayCash
                    dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "CashNotYetOpen", ""), MsgBoxStyle.OkOnly)
                    Exit Sub
            End Select
        End If
        ' SetCaptain reads header row 0, so a header row must already exist. A cancelled captain
        ' prompt ends payment before anything is saved.
        If SetCaptain() = False Then GoTo TheEnd
        If _dtOdrDtl.Rows.Count = 0 Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "NoItemToPay", ""), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' Three policies apply to a negative rounded total. NotAllow stops payment. PromptWarning
        ' asks first, so a total of -5.00 followed by a No answer ends at TheEnd. Any other
        ' setting goes on without asking.
        If _decRoundAmount < 0 Then
            If _nNegativeTotalAmt = enumNegativeTotalAmout.NotAllow Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "TotalAmountCannotLessThanZero", ""), MsgBoxStyle.Exclamation)
                Exit Sub
            ElseIf _nNegativeTotalAmt = enumNegativeTotalAmout.PromptWarning Then
                If dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "TotalAmountLessThanZeroDoYouWishToContinue", ""), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then GoTo TheEnd
            End If
        End If


        bReturn = False
        ' A cstid of 1 or less is treated as no customer. These five bill types need a real
        ' customer, so bReturn marks that the customer prompt is required.
        If _dtOdrHdr(0).Item("cstid") <= 1 AndAlso
            (BillType = mdConst.enumBillType.IBPay Or BillType = mdConst.enumBillType.PointRedeem Or BillType = mdConst.enumBillType.Invoice Or BillType = mdConst.enumBillType.DebitCard Or BillType = mdConst.enumBillType.DepositPoint) Then bReturn = True
        If bReturn = True Then
            DoCust()
            ' The check is made again after DoCust, so closing the customer prompt without picking
            ' anyone stops payment here.
            If _dtOdrHdr(0).Item("cstid") <= 1 Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "PleaseInputCustomer", ""), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
        End If


        'Coin changing  Function. Add Discount 
        If clsKeyCode.GetKeyCode() = "My8dQ3" Then

            ' The percentage is read from the local-machine registry value mCoinDiscount, with
            ' gdecSvcChgFee passed as the fallback. The "##0.####" format in the prompt shows 2.5
            ' as "2.5" and 10 as "10".
            Dim DecCoin As Decimal = mdVal(mdRegistry.mdRegGetLocalMachineString("mCoinDiscount", gdecSvcChgFee))

            If dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "DoYouWishToAdd", "") & DecCoin.ToString("##0.####") & mdTools.mdGetLangString("Global", "perDiscount", ""), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                InsertItemDiscount("", mdConst.enumDiscountType.Discount, False, DecCoin)
                ' Changes are committed right after the discount row is inserted, so the refreshed
                ' grid and the later save see it as an existing row.
                _dtOdrDtl.AcceptChanges()
                LVRefresh()
            End If
        End If

        ' The member promotion module is switched on by a bit in gModuleType, and only customers
        ' that IsMemberCard accepts are processed.
        If (gModuleType And enumModuleType.MemberPromotion) <> 0 Then
            If IsMemberCard(mdVal(_dtOdrHdr(0).Item("cstid"))) Then
                ' A birthday claim state of 2 is cancelled when IsBirtdayMonthClaim no longer
                ' allows the claim. The field is cleared to DBNull, which restores the normal
                ' price.
                If _dtOdrHdr(0).Item("odrhdrBirthdayClaim") Is DBNull.Value = False AndAlso _dtOdrHdr(0).Item("odrhdrBirthdayClaim") = 2 AndAlso clsPromotion.IsBirtdayMonthClaim(_dtOdrHdr(0).Item("cstid"), clsPromotion.GetMemberBirthday(_dtOdrHdr(0).Item("cstid"))) = False Then
                    dlgMsgBox.ShowMsg(Me, "This member has received a birthday discount and the price will be restored", MsgBoxStyle.OkOnly)
                    _dtOdrHdr.Rows(0).Item("odrhdrBirthdayClaim") = DBNull.Value
                End If

                ' A pending claim (2) is moved to 1 and applied once with
                ' DoMemberPromotion(False). DoMemberPromotion(True) then runs for every member,
                ' whether or not a claim was pending.
                If _dtOdrHdr(0).Item("odrhdrBirthdayClaim") Is DBNull.Value = False AndAlso _dtOdrHdr(0).Item("odrhdrBirthdayClaim") = 2 Then
                    'Only show the price when the bill payment
                    _dtOdrHdr.Rows(0).Item("odrhdrBirthdayClaim") = 1
                    DoMemberPromotion(False)
                End If
                DoMemberPromotion(True)
            End If
        End If

        Dim RdPoint As Integer = 0
        If (gModuleType And enumModuleType.CustomerPoint) <> 0 Then        'Check Balance POint 
            If IsMemberCard(mdVal(_dtOdrHdr(0).Item("cstid"))) Then
                For a As Integer = 0 To _dtOdrDtl.Rows.Count - 1
                    ' Null flags and point values are set to False and 0 first, so the test and
                    ' the sum below never meet DBNull.
                    If _dtOdrDtl.Rows(a).Item("odrdtlUsePoint") Is DBNull.Value Then _dtOdrDtl.Rows(a).Item("odrdtlUsePoint") = False
                    If _dtOdrDtl.Rows(a).Item("odrdtlPointRedeem") Is DBNull.Value Then _dtOdrDtl.Rows(a).Item("odrdtlPointRedeem") = 0
                    If CBool(_dtOdrDtl.Rows(a).Item("odrdtlUsePoint")) = True AndAlso _dtOdrDtl.Rows(a).Item("odrdtlPointRedeem") > 0 Then
                        ' Redeem points add up as quantity times points per unit, only for rows
                        ' marked to use points. For example, 2 items at 150 points add 300.
                        RdPoint = RdPoint + (mdVal(_dtOdrDtl.Rows(a).Item("odrdtlQty")) * mdVal(_dtOdrDtl.Rows(a).Item("odrdtlPointRedeem")))     'Cal Redeem Point when Bill Payment
                    End If
                Next


                If RdPoint > 0 Then
                    ' An order with redeem items cannot be split, joined across tables, paid by IB
                    ' pay or point redeem, or invoiced. Only the remaining bill types reach the
                    ' balance check.
                    If BillType = enumBillType.SplitBill Then
                        dlgMsgBox.ShowMsg(Me, "This table have redeem item. cannot use split cash.", MsgBoxStyle.OkOnly)
                        Exit Sub
                    ElseIf BillType = enumBillType.MultiTableBill Then
                        dlgMsgBox.ShowMsg(Me, "This table have redeem item. cannot use multi table cash.", MsgBoxStyle.OkOnly)
                        Exit Sub
                    ElseIf BillType = enumBillType.IBPay OrElse BillType = enumBillType.PointRedeem Then
                        dlgMsgBox.ShowMsg(Me, "This table have redeem item. cannot use point redeem.", MsgBoxStyle.OkOnly)
                        Exit Sub
                    ElseIf BillType = enumBillType.Invoice Then
                        dlgMsgBox.ShowMsg(Me, "This table have redeem item. cannot issue invoice.", MsgBoxStyle.OkOnly)
                        Exit Sub
                    Else

                        Dim nCurrentPoint As Integer = clsCustPoint.CheckBalancePoint(mdVal(_dtOdrHdr(0).Item("cstid")))
                        ' The points needed are compared with the member's current balance. A
                        ' balance of 200 against 300 needed shows both numbers and stops payment.
                        If RdPoint > nCurrentPoint Then
                            dlgMsgBox.ShowMsg(Me, "Not enough point to redeem item. " & vbCrLf &
                                              "Existing point : " & nCurrentPoint & vbCrLf &
                                              "Redeem point : " & RdPoint, MsgBoxStyle.OkOnly)

                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If

        nStartTime = Now
        ' The order is saved before any payment path runs. If the save fails, the whole payment is
        ' skipped.
        If Save("Order", Nothing, Nothing, Nothing, True, False, False) Then
            span = Now() - nStartTime
            clsCommon.LogException("Save Order TotalMilliseconds : " & span.TotalMilliseconds, Nothing, "")

            nStartTime = Now
            ' An order already marked finished after the save needs no payment, so the flow stops
            ' here.
            If _dtOdrHdr.Rows(0).Item("odrhdrFinish") = True Then GoTo TheEnd

            dgOrder.Invalidate()

            Dim lstItem As List(Of Integer)
            Dim lstItemQty As List(Of Decimal)
            lstItem = New List(Of Integer)
            lstItemQty = New List(Of Decimal)
            If BillType = mdConst.enumBillType.SplitBill Then
                ' Split payment is refused when any customer scheme type is set on the header. It
                ' is also refused for a real customer when the point module is on.
                If mdVal(_dtOdrHdr(0).Item("odrhdrCstSchType")) <> 0 Then
                    dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "UseMemberCardCannotUsingSplitCash", ""), MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
                If (gModuleType And enumModuleType.CustomerPoint) <> 0 Then
                    If _dtOdrHdr.Rows(0).Item("cstid") > 1 Then
                        dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "UseMemberCardCannotUsingSplitCash", ""), MsgBoxStyle.OkOnly)
                        Exit Sub
                    End If
                End If

                Dim dlg As New dlgSplitBillList
                ' The dialog works on this form's header table and order id. After it closes, the
                ' detail is reloaded from the order id the dialog reports.
                dlg._nOdrHdrid = _dtOdrHdr.Rows(0).Item("odrhdrid")
                dlg._fOrder = Me
                dlg.Text = mdTools.mdGetLangString(Me.Name, "SplitBillPayment", "")
                dlg._dtOdrHdr = _dtOdrHdr
                dlg._Type = dlgSplitBillList.enumFormType.PayCash
                dlg.ShowDialog(Me)

                ' The customer-facing second screen is pointed at the same detail table and its
                ' payment and change display is hidden.
                If _gfDualScreen IsNot Nothing Then
                    _gfDualScreen.HidePymChg()
                    _gfDualScreen._dtOdrDtl = _dtOdrDtl
                    _gfDualScreen.dgOrder.DataSource = _gfDualScreen._dtOdrDtl
                End If
                DisplayDetail(dlg._nOdrHdrid, "", False, "")
                LVRefresh()
                ' A visible closed label means the split payments settled the order, so the table
                ' is released and, if auto take-away is set, the table selector opens. Otherwise
                ' the remaining items are sent with Save("Send").
                If lbHdrClosed.Visible = True Then
                    EnableTable(False)
                    If gbAutoTakeAway Then
                        btTableSel.PerformClick()
                    End If
                Else
                    Save("Send", Nothing, Nothing, Nothing, False, False, False)
                End If

            ElseIf BillType = mdConst.enumBillType.MultiTableBill Then
                If mdVal(_dtOdrHdr(0).Item("odrhdrCstSchType")) <> 0 Then
                    dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "UseMemberCardCannotUsingMultiTableCash", ""), MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
                If (gModuleType And enumModuleType.CustomerPoint) <> 0 Then
                    If _dtOdrHdr.Rows(0).Item("cstid") > 1 Then
                        dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "UseMemberCardCannotUsingMultiTableCash", ""), MsgBoxStyle.OkOnly)
                        Exit Sub
                    End If
                End If

                ''Exit from eOrder during bill payment previously can still join table order
                If _dtOdrHdr.Rows(0).Item("odrhdrEodrRefid") Is DBNull.Value = False AndAlso _dtOdrHdr.Rows(0).Item("odrhdrEodrRefid") <> "" AndAlso _dtOdrHdr.Rows(0).Item("odrhdrEodrEnd") = 0 Then
                    dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "FromEOrderCannotUsingMultiTableCash", ""), MsgBoxStyle.OkOnly)
                    Exit Sub
                End If

                Dim dlg As New frmOrder_TableCreate
                dlg._bCreate = False
                dlg._TableSelType = frmOrder_TableCreate.enumTableSelType.TypeMultiTableCash
                dlg._szTableNum = _dtOdrHdr.Rows(0).Item("odrhdrOrderNo")
                clsShare.MaximizedWindow(dlg)
                ' Only OK from the table selector goes on. The selected header ids are grouped and
                ' paid together by subSaveMultiTbl.
                If dlg.ShowDialog(Me) = DialogResult.OK Then
                    clsPrintShare.GetGrpID(dlg._lstSelhdrid)
                    If subSaveMultiTbl(dlg._lstSelhdrid) = False Then GoTo TheEnd

                    ' After a grouped payment, all three local tables are emptied and the table is
                    ' disabled, leaving the form with no loaded order.
                    _dtOdrDtl.Clear()
                    _dtOdrHdr.Clear()
                    _dtOdrDtlRowVer.Clear()
                    EnableTable(False)
                    LVRefresh()
                    If lbHdrClosed.Visible = True Then
                        EnableTable(False)
                    End If
                End If
            ElseIf BillType = mdConst.enumBillType.IBPay OrElse BillType = mdConst.enumBillType.PointRedeem Then
                If BillType = enumBillType.IBPay Then
                    ' The current scheme type is kept so it can be restored if the IB payment
                    ' fails. An order that already has an id is saved again so the stored header
                    ' carries the IB pay scheme before payment.
                    nCstSchTypeSave = _dtOdrHdr(0).Item("odrhdrCstSchType")
                    _dtOdrHdr(0).Item("odrhdrCstSchType") = enumTCstSchType.IBPay
                    If _dtOdrHdr.Rows(0).Item("odrhdrid") > 0 Then
                        bReturn = Save("Order", Nothing, Nothing, Nothing, True, False, False)
                        If bReturn = False Then GoTo TheEnd
                    End If
                    LVRefresh()
                    Me.Refresh()
                End If

                bReturn = SaveCash(Me, _dtOdrHdr, _dtOdrDtl, _dtOdrDtlRowVer, _dtTrnHdr, decDepAmt, BillType)
                If BillType = enumBillType.IBPay Then
                    ' If IB payment fails, the scheme type is put back and every IB pay discount
                    ' line is deleted, one DelRow save per matching row. The order is then saved
                    ' again, so it returns to its state before IB pay.
                    If bReturn = False Then
                        _dtOdrHdr(0).Item("odrhdrCstSchType") = nCstSchTypeSave

                        For a As Integer = 0 To _dtOdrDtl.Rows.Count - 1
                            Dim lstChildRowVer As New List(Of Integer)
                            If _dtOdrDtl.Rows(a).Item("odrdtlLineType") = enumTrnDtlLineType.LineIBPayDiscount Then
                                lstChildRowVer.Add(_dtOdrDtl.Rows(a).Item("odrdtlid"))
                            End If
                            If lstChildRowVer.Count > 0 Then Save("DelRow", lstChildRowVer, Nothing, Nothing, False, False, False)
                        Next
                        bReturn = Save("Order", Nothing, Nothing, Nothing, True, False, False)
                        If bReturn = False Then GoTo TheEnd
                        LVRefresh()
                    End If
                End If
            ElseIf BillType = mdConst.enumBillType.Invoice Then
                Dim lstGrpIDCheck As New List(Of Integer)
                clsPrintShare.GetGrpID(_dtOdrHdr.Rows(0).Item("odrhdrid"), lstGrpIDCheck)

                bReturn = SaveInvoice(Me, _dtOdrHdr, _dtOdrDtl, _dtOdrDtlRowVer, _dtTrnHdr, decAmt)
                ' A failed invoice exits at once, so the VFD line and the logout timer below are
                ' left unchanged.
                If bReturn = False Then Exit Sub
            ElseIf BillType = mdConst.enumBillType.DepositPoint Then
                bReturn = SaveCash(Me, _dtOdrHdr, _dtOdrDtl, _dtOdrDtlRowVer, _dtTrnHdr, decDepAmt, BillType)
            Else
                Dim lstCheckGrp As New List(Of Integer)
                ' GetGrpID fills the list of headers grouped with this order. Exactly one header
                ' means a single cash bill. Any other count, zero included, goes through the
                ' grouped save and the form is cleared afterwards.
                clsPrintShare.GetGrpID(_dtOdrHdr.Rows(0).Item("odrhdrid"), lstCheckGrp)
                If lstCheckGrp.Count = 1 Then
                    bReturn = SaveCash(Me, _dtOdrHdr, _dtOdrDtl, _dtOdrDtlRowVer, _dtTrnHdr, decAmt, BillType)
                Else
                    If subSaveMultiTbl(lstCheckGrp) = False Then GoTo TheEnd

                    _dtOdrDtl.Clear()
                    _dtOdrHdr.Clear()
                    _dtOdrDtlRowVer.Clear()
                    EnableTable(False)
                    LVRefresh()
                    If lbHdrClosed.Visible = True Then EnableTable(False)

                End If
            End If


            If _gcVFD IsNot Nothing Then
                ' The second line of the customer display is blanked once a payment path has run.
                _gcVFD.MsgLine2 = ""
            End If
            If gnAutoLogoutInterval > 0 Then
                ' Stopping and starting the timer restarts the full auto-logout interval after a
                ' payment.
                tmLogout.Stop()
                tmLogout.Start()
            End If
        End If

TheEnd:
    End Sub
#End Region

#Region "Set Captain Name"
    ''' <summary>
    ''' Returns True when a bill user name is already present, has just been set, or
    ''' gnMustEnterCaptain matches none of modes 1 to 5. Returns False when the user cancels or no
    ''' name is obtained. Every mode first returns early if the header already has a non-empty
    ''' BillUserName.
    ''' </summary>
    Function SetCaptain() As Boolean
        If gnMustEnterCaptain = 1 Then                  ''Captain By Password
            If _dtOdrHdr.Rows(0).Item("BillUserName") IsNot DBNull.Value AndAlso _dtOdrHdr.Rows(0).Item("BillUserName") <> "" Then
                Return True
            End If
            Dim dlg As New dlgCaptainPw
            dlg._nViewType = dlgCaptainPw.enumViewType.CaptainByPassword
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' The chosen captain is written to each detail row's create user and to the
                ' header, so every line is credited to the same person.
                For a As Integer = 0 To _dtOdrDtl.Rows.Count - 1
                    _dtOdrDtl.Rows(a).Item("odrdtlCreateUser") = dlg._szUserName
                Next
                _dtOdrHdr.Rows(0).Item("BillUserName") = dlg._szUserName
            Else
                Return False
            End If
        ElseIf gnMustEnterCaptain = 2 Then '                   'Captain By Selection
            If _dtOdrHdr.Rows(0).Item("BillUserName") IsNot DBNull.Value AndAlso _dtOdrHdr.Rows(0).Item("BillUserName") <> "" Then
                Return True
            End If

            'GET CASHIER NAME FROM TREFAVAL 
            Dim ds As New DataTable
            Dim sSQL As String
            ' Sales person names come from TRefVal for the current branch only, sorted by value,
            ' so the picker list is alphabetical.
            sSQL = " select refvalid,refvalValue from TRefVal where refvalName=N'SalesPerson' and bchid=" & gnBchid & " order by  refvalValue "
            Using cSQLConn As clsSQLConn = New clsSQLConn(mdGetSQLConnectString(False))
                Try
                    mdWait(True)
                    cSQLConn.FillData(sSQL, ds, Nothing)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                    ' A load failure shows the message and then rethrows wrapped as "Save Fail".
                    ' The caller therefore gets an exception rather than False, while Finally
                    ' still clears the wait cursor.
                    Throw New Exception("Save Fail", ex)
                Finally
                    mdWait(False)
                End Try
            End Using

            Dim lstData As List(Of String)
            lstData = New List(Of String)
            For a As Integer = 0 To ds.Rows.Count - 1
                lstData.Add(ds.Rows(a).Item("refvalValue"))
            Next

            Dim dlg As New dlgReason
            dlg._FormType = dlgReason.enumFormType.TypeBillUserName
            dlg._lstData = lstData
            ' Only Cancel rejects the choice. Any other dialog result takes _strRet as the name.
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Return False
            Dim szName As String
            szName = dlg._strRet
            For a As Integer = 0 To _dtOdrDtl.Rows.Count - 1
                _dtOdrDtl.Rows(a).Item("odrdtlCreateUser") = szName
            Next
            _dtOdrHdr.Rows(0).Item("BillUserName") = szName

        ElseIf gnMustEnterCaptain = 3 Then '                   'Captain By Selection
            If _dtOdrHdr.Rows(0).Item("BillUserName") IsNot DBNull.Value AndAlso _dtOdrHdr.Rows(0).Item("BillUserName") <> "" Then
                Return True
            End If

            Dim dtUser As New DataTable
            ' The choice list holds active users of this branch, with Admin left out. A failed
            ' query returns False, so payment does not go on.
            If mdSQLFillData("Select usrName from VUser where usrActive<>0 and usrName<>N'Admin' and bchid=" & gnBchid & " order by usrName", dtUser, False, Nothing) = False Then Return False
            Dim lstData As List(Of String)
            lstData = New List(Of String)
            For a As Integer = 0 To dtUser.Rows.Count - 1
                lstData.Add(dtUser.Rows(a).Item("usrName"))
            Next
            Dim dlg As New dlgReason
            dlg._FormType = dlgReason.enumFormType.TypeBillUserName
            dlg._lstData = lstData
            Dim szName As String
            szName = dlg._strRet
            ' A non-null header value replaces the dialog's default. Because non-empty names
            ' already returned above, the picker is shown only when the resulting name is empty.
            If _dtOdrHdr.Rows(0).Item("BillUserName") IsNot DBNull.Value Then szName = _dtOdrHdr.Rows(0).Item("BillUserName")
            If szName = "" Then
                If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Return False
                szName = dlg._strRet
            End If

            For a As Integer = 0 To _dtOdrDtl.Rows.Count - 1
                _dtOdrDtl.Rows(a).Item("odrdtlCreateUser") = szName
            Next
            _dtOdrHdr.Rows(0).Item("BillUserName") = szName

        ElseIf gnMustEnterCaptain = 4 Then            'Captain By Card 
            If _dtOdrHdr.Rows(0).Item("BillUserName") IsNot DBNull.Value AndAlso _dtOdrHdr.Rows(0).Item("BillUserName") <> "" Then
                Return True
            End If
            Dim dlg As New dlgCaptainPw
            dlg._nViewType = dlgCaptainPw.enumViewType.CaptainByCardNumber
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                For a As Integer = 0 To _dtOdrDtl.Rows.Count - 1
                    _dtOdrDtl.Rows(a).Item("odrdtlCreateUser") = dlg._szUserName
                Next
                _dtOdrHdr.Rows(0).Item("BillUserName") = dlg._szUserName
            Else
                Return False
            End If

        ElseIf gnMustEnterCaptain = 5 Then            'Captain By Fingerprint 
            If _dtOdrHdr.Rows(0).Item("BillUserName") IsNot DBNull.Value AndAlso _dtOdrHdr.Rows(0).Item("BillUserName") <> "" Then
                Return True
            End If

            ' The fingerprint dialog's result code is ignored. An empty _szUserName after it
            ' closes counts as a failed or cancelled identification.
            Dim dlg As New frmTimeAttLog(clsTimeAtt.enumType.UserLevel, clsTimeAtt.enumLvlType.Non, 0L)
            dlg.ShowDialog(Me)
            If dlg._szUserName = "" Then Return False

            For a As Integer = 0 To _dtOdrDtl.Rows.Count - 1
                _dtOdrDtl.Rows(a).Item("odrdtlCreateUser") = dlg._szUserName
            Next
            _dtOdrHdr.Rows(0).Item("BillUserName") = dlg._szUserName
        End If
        ' Reached after a successful mode, or unchanged when gnMustEnterCaptain is some other
        ' value, so captain entry is then not required.
        Return True
    End Function
#End Region

End Class
