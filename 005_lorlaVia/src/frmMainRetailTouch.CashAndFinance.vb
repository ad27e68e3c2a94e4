' Handles the money side of the touch retail sale screen: resetting the open order, choosing the
' bill user ("captain"), checking out through SaveCash or SaveInvoice, and routing cashier open,
' close, bank-in, expense, cash-list and end-of-day actions. The methods share a single-row order
' header _dtOdrHdr, the detail lines _dtOdrDtl and the transaction header _dtTrnHdr, always
' addressed at row 0, so the header table must hold a row before most of them run. DoCash is the
' main path: it checks cashier status, line count and a negative total, may call DoCust to pick a
' customer, calls SetCaptain to stamp a user on every line, then saves and resets the header.
' InitVal loads branch settings that DoCash and DoClear read later, such as the negative-total
' policy and whether the customer picker opens after a clear. Function keys map onto the toolbar
' buttons, and two timers drive the clock and the idle logout.
Partial Public Class frmMainRetailTouch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Empties the order lines and resets the header and transaction fields to a blank sale, but
    ''' keeps the header row so row 0 stays addressable. The starting customer depends on the mode:
    ''' under the listed key code, the eyewear start-up type or the deposit module the sale starts
    ''' as the CASH customer _nCashCstid, otherwise with no customer (cstid 0).
    ''' </summary>
    Private Sub DoClear()
        _dtOdrDtl.Clear()
        ' The deposit test is a bit test, so it holds whenever that bit is set in gModuleType,
        ' whatever other module bits are present.
        If clsKeyCode.GetKeyCode = ("pKhG54") OrElse mdConst.gStartUpType = enumStartUpType.POS_Eyewear OrElse (gModuleType And enumModuleType.DepositSelectItem) <> 0 Then
            _dtOdrHdr.Rows(0)("cstDispName") = "CASH"
            _dtOdrHdr.Rows(0)("cstid") = _nCashCstid
        Else
            _dtOdrHdr.Rows(0)("cstDispName") = ""
            _dtOdrHdr.Rows(0)("cstid") = 0
        End If
        _bIsMember = False
        _dtTrnHdr.Rows(0)("trnhdrRefNo") = ""
        ' The deposit reference is reset to DBNull rather than 0, so no deposit link is carried
        ' into the next sale.
        _dtTrnHdr.Rows(0)("trnhdrDpstRefid") = DBNull.Value

        _dtOdrHdr.Rows(0)("BillUserName") = ""
        _dtOdrHdr.Rows(0)("odrhdrDiscountAmtBeforeTax") = 0
        _dtOdrHdr.Rows(0)("odrhdrMinusAmtBeforeTax") = 0
        _dtOdrHdr.Rows(0)("odrhdrDiscountAmtAfterTax") = 0
        _dtOdrHdr.Rows(0)("odrhdrMinusAmtAfterTax") = 0
        _dtOdrHdr.Rows(0)("odrhdrBirthdayClaim") = DBNull.Value

        ' The deposit amount and its payment table are dropped together; the table is disposed and
        ' set to Nothing, so code that reads it must test for Nothing first.
        _decDepositAmt = 0D
        If _dtDepositPym IsNot Nothing Then
            _dtDepositPym.Dispose()
            _dtDepositPym = Nothing
        End If

        ' LVRefresh redraws the view from the cleared tables; when the setting loaded by InitVal
        ' is 1, the customer picker then opens at once for the new sale.
        LVRefresh()
        If _nUIShowCustDlg = 1 Then
            btCstDlg.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Picks the bill user and writes the name into odrdtlCreateUser of every detail line and into
    ''' BillUserName of the header; returns False when the user cancels or the user list cannot be
    ''' loaded, which makes DoCash stop. Under the listed key code or eyewear mode it offers this
    ''' branch's active users except Admin; otherwise gnMustEnterCaptain selects the method, and any
    ''' value other than 1 to 4 returns True without changing anything.
    ''' </summary>
    Function SetCaptain() As Boolean

        If clsKeyCode.GetKeyCode = ("pKhG54") OrElse mdConst.gStartUpType = enumStartUpType.POS_Eyewear Then
            Dim oCaptain As New DataTable
            If mdSQLFillData("Select usrName from VUser where usrActive<>0 and bchid=" & gnBchid & " and usrName<>N'Admin' order by usrName", oCaptain, False, Nothing) = False Then
                SetCaptain = False
                Exit Function
            End If
            Dim ArrList As New List(Of String)
            For i As Integer = 0 To oCaptain.Rows.Count - 1
                ArrList.Add(oCaptain.Rows(i)("usrName"))
            Next
            Dim dlg As New dlgReason
            dlg._FormType = dlgReason.enumFormType.TypeBillUserName
            dlg._lstData = ArrList
            Dim szRet As String
            szRet = dlg._strRet
            ' A name already held in the header wins: the dialog opens only when BillUserName is
            ' empty, so repeated checkouts of the same order keep the first chosen user.
            szRet = _dtOdrHdr.Rows(0)("BillUserName")
            If szRet = "" Then
                If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                    SetCaptain = False
                    Exit Function
                End If
                szRet = dlg._strRet
            End If
            'Save on odrDtl table
            For i As Integer = 0 To _dtOdrDtl.Rows.Count - 1
                _dtOdrDtl.Rows(i)("odrdtlCreateUser") = szRet
            Next
            'save on odr hdr
            _dtOdrHdr.Rows(0)("BillUserName") = szRet

            SetCaptain = True
        Else
            ' Mode 1: the user proves identity with a password in dlgCaptainPw, which hands the
            ' name back in _szUserName only on OK.
            If mdConst.gnMustEnterCaptain = 1 Then 'Password
                Dim dlg As New dlgCaptainPw
                dlg._nViewType = dlgCaptainPw.enumViewType.CaptainByPassword
                If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    For i As Integer = 0 To _dtOdrDtl.Rows.Count - 1
                        _dtOdrDtl.Rows(i)("odrdtlCreateUser") = dlg._szUserName
                    Next
                    'save on odr hdr
                    _dtOdrHdr.Rows(0)("BillUserName") = dlg._szUserName
                Else
                    SetCaptain = False
                    Exit Function
                End If
            ElseIf mdConst.gnMustEnterCaptain = 2 Then 'List of captain name from ref system
                Dim ref As New DataTable
                Dim szSql As String
                ' Mode 2: names come from the SalesPerson reference values of this branch, sorted
                ' by value, instead of from the user table.
                szSql = " select refvalid,refvalValue from TRefVal where refvalName=N'SalesPerson' and bchid=" & gnBchid & " order by  refvalValue "
                Using cSQLConn As New clsSQLConn(mdGetSQLConnectString(False))
                    ' mdWait shows the busy state for the query and is turned off in Finally
                    ' whatever happens; a load error is shown and then rethrown wrapped in a new
                    ' exception, so it propagates out of SetCaptain and DoCash instead of
                    ' returning False.
                    Try
                        mdWait(True)
                        cSQLConn.FillData(szSql, ref, Nothing)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                        Throw New Exception("Save Fail", ex)
                    Finally
                        mdWait(False)
                    End Try
                End Using

                Dim ArrList As New List(Of String)
                For i As Integer = 0 To ref.Rows.Count - 1
                    ArrList.Add(ref.Rows(i)("refvalValue"))
                Next
                Dim dlg As New dlgReason
                dlg._FormType = dlgReason.enumFormType.TypeBillUserName
                dlg._lstData = ArrList
                If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                    SetCaptain = False
                    Exit Function
                End If
                Dim szBillUser As String
                szBillUser = dlg._strRet
                For i As Integer = 0 To _dtOdrDtl.Rows.Count - 1
                    _dtOdrDtl.Rows(i)("odrdtlCreateUser") = szBillUser
                Next
                'save on odr hdr
                _dtOdrHdr.Rows(0)("BillUserName") = szBillUser

            ElseIf mdConst.gnMustEnterCaptain = 3 Then 'List of captain name
                ' Mode 3 uses the same active-user list as the key-code branch, but opens the
                ' dialog every time, even when BillUserName is already filled.
                Dim oCaptain As New DataTable
                If mdSQLFillData("Select usrName from VUser where usrActive<>0 and bchid=" & gnBchid & " and usrName<>N'Admin' order by usrName", oCaptain, False, Nothing) = False Then
                    SetCaptain = False
                    Exit Function
                End If
                Dim ArrList As New List(Of String)
                For i As Integer = 0 To oCaptain.Rows.Count - 1
                    ArrList.Add(oCaptain.Rows(i)("usrName"))
                Next
                Dim dlg As New dlgReason
                dlg._FormType = dlgReason.enumFormType.TypeBillUserName
                dlg._lstData = ArrList
                Dim szRet As String
                szRet = dlg._strRet
                If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                    SetCaptain = False
                    Exit Function
                End If
                szRet = dlg._strRet
                'Save on odrDtl table
                For i As Integer = 0 To _dtOdrDtl.Rows.Count - 1
                    _dtOdrDtl.Rows(i)("odrdtlCreateUser") = szRet
                Next

                'save on odr hdr
                _dtOdrHdr.Rows(0)("BillUserName") = szRet

            ElseIf mdConst.gnMustEnterCaptain = 4 Then  ' List of Captain User Card Number

                ' Mode 4 uses the same dialog as mode 1, but the user is identified by card
                ' number.
                Dim dlg As New dlgCaptainPw
                dlg._nViewType = dlgCaptainPw.enumViewType.CaptainByCardNumber
                If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    For i As Integer = 0 To _dtOdrDtl.Rows.Count - 1
                        _dtOdrDtl.Rows(i)("odrdtlCreateUser") = dlg._szUserName
                    Next
                    'save on odr hdr
                    _dtOdrHdr.Rows(0)("BillUserName") = dlg._szUserName
                Else
                    SetCaptain = False
                    Exit Function
                End If
            End If
            SetCaptain = True
        End If
    End Function

    ''' <summary>
    ''' Checks out the current order as a cash sale or, when bIsInvoice is True, as an invoice.
    ''' Guards run in this order and each exits without saving: cashier not open or closed (only
    ''' when gbMustOpenCash), no lines, a negative rounded total that the policy rejects or the user
    ''' declines, a missing customer for an invoice, and a cancelled captain choice.
    ''' </summary>
    Public Sub DoCash(ByVal BillType As enumBillType, ByVal bIsInvoice As Boolean)
        Dim dblCreditNeedPay As Decimal 'get from savecash or saveinvoice
        If gbMustOpenCash Then
            Dim nCashierType As clsChrCtrl.enumChrStatus
            nCashierType = clsChrCtrl.GetCashierStatus("")
            ' Only these two statuses block the sale; any other status, such as pending close,
            ' lets it go ahead.
            If nCashierType = clsChrCtrl.enumChrStatus.ChrNotOpen Or nCashierType = clsChrCtrl.enumChrStatus.ChrClosed Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "CashNotYetOpen", ""), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
        End If
        If _dtOdrDtl.Rows.Count = 0 Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "NoItemToPay", ""), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' _decRoundAmount is the rounded total. If a return line brings it to -5.00, NotAllow
        ' stops here, PromptWarning asks and stops on No, and any other policy value continues
        ' silently.
        If _decRoundAmount < 0D Then
            If _nNegativeTotalAmt = enumNegativeTotalAmout.NotAllow Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "TotalAmountCannotLessThanZero", ""), MsgBoxStyle.Exclamation)
                Exit Sub
            ElseIf _nNegativeTotalAmt = enumNegativeTotalAmout.PromptWarning Then
                If dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "TotalAmountLessThanZeroDoYouWishToContinue", ""), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
        End If

        ' An invoice needs a real customer: with cstid 0 the picker opens, and if cstid is still 0
        ' afterwards the sale stops. In eyewear mode a sale still showing CASH also forces the
        ' picker, and keeping the CASH customer (_nCashCstid) counts as no customer.
        If bIsInvoice AndAlso _dtOdrHdr(0)("cstid") = 0 Then
            DoCust()
            If _dtOdrHdr(0)("cstid") = 0 Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "PleaseInputCustomer", ""), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
        ElseIf bIsInvoice AndAlso gStartUpType = enumStartUpType.POS_Eyewear Then
            If _dtOdrHdr(0)("cstDispName") = "CASH" Then
                DoCust()
                If _dtOdrHdr(0)("cstid") = 0 OrElse _dtOdrHdr(0)("cstid") = _nCashCstid Then
                    dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "PleaseInputCustomer", ""), MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
            End If
        End If

        If SetCaptain() = False Then Exit Sub
        ' An order already flagged finished is skipped entirely: no save, no reset and no restart
        ' of the logout timer.
        If _dtOdrHdr.Rows(0)("odrhdrFinish") = True Then 'sent
        Else
            dgOrder.Invalidate()
            Dim lsPntBill As New List(Of Integer)
            Dim ldecPaxAmt As New List(Of Decimal)
            Dim lsGrpId As New List(Of Integer)
            ' GetGrpID fills lsGrpId for this order id; the save runs only when exactly one group
            ' comes back. Any other count, zero or several, clears the detail and header tables
            ' without saving.
            clsPrintShare.GetGrpID(_dtOdrHdr.Rows(0)("odrhdrid"), lsGrpId)
            If lsGrpId.Count = 1 Then
                Dim bPass As Boolean
                If bIsInvoice Then
                    bPass = SaveInvoice(Me, _dtOdrHdr, _dtOdrDtl, _dtOdrDtlRowVer, _dtTrnHdr, dblCreditNeedPay)
                Else
                    bPass = SaveCash(Me, _dtOdrHdr, _dtOdrDtl, _dtOdrDtlRowVer, _dtTrnHdr, dblCreditNeedPay)
                End If
                ' After a successful save the header row is reset in place rather than removed, so
                ' its columns stay for the next sale: id 0 and order number -1 mark a new unsaved
                ' order. The customer returns to CASH here even in modes where DoClear would use
                ' cstid 0.
                If bPass Then
                    _dtOdrDtl.Clear()
                    With _dtOdrHdr.Rows(0)
                        .Item("odrhdrid") = 0
                        .Item("odrhdrFinish") = 0
                        .Item("odrhdrOrderNo") = -1
                        .Item("odrhdrTime") = DBNull.Value
                        .Item("odrhdrRowVer64") = 0
                        .Item("odrhdrCreateUserDocid") = 0
                        .Item("CreateUserName") = glUsrName
                        .Item("cstDispName") = "CASH"
                        .Item("cstid") = _nCashCstid
                        .Item("odrhdrBillUserDocid") = 0
                        .Item("odrhdrPax") = 0
                        .Item("odrhdrPntBill") = 0
                        .Item("BillUserName") = ""
                        .Item("odrhdrMinusAmtBeforeTax") = 0
                        .Item("odrhdrMinusAmtAfterTax") = 0
                        .Item("odrhdrDiscountAmtBeforeTax") = 0
                        .Item("odrhdrDiscountAmtAfterTax") = 0
                        .Item("odrhdrDuration") = 0
                        .Item("odrhdrBirthdayClaim") = DBNull.Value
                    End With
                    _bIsMember = False
                    LVRefresh()
                End If
            Else
                _dtOdrDtl.Clear()
                _dtOdrHdr.Clear()
            End If
            ' The second line of the customer display is blanked after every checkout that reaches
            ' this point, whether the save passed or not.
            If _gcVFD IsNot Nothing Then _gcVFD.MsgLine2 = ""

            ' Stop followed by Start resets the countdown, so the idle logout is measured from the
            ' latest checkout.
            If gnAutoLogoutInterval > 0 Then
                tmLogout.Stop()
                tmLogout.Start()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Runs when the idle interval elapses. While the order still holds lines it does nothing and
    ''' the timer keeps running, so it tries again on the next tick; with an empty order it stops
    ''' the timer and leaves through btExit as if the user had pressed it.
    ''' </summary>
    Private Sub tmLogout_Tick(sender As Object, e As EventArgs) Handles tmLogout.Tick
        If _dtOdrDtl.Rows.Count <> 0 Then
            Exit Sub
        End If
        tmLogout.Stop()
        btExit.PerformClick()
    End Sub
    ''' <summary>
    ''' Loads branch settings with one batch of ten SELECT statements into a single DataSet, so each
    ''' result is read by the table index marked on its line; inserting or reordering a statement
    ''' shifts every later index. Tables 1 to 5 and 7 are read at row 0 without a row check, so each
    ''' setting must exist for this branch.
    ''' </summary>
    Private Sub InitVal()
        Dim ds As New DataSet
        Dim szSQL As String
        szSQL = " Select * from VPmtSchdDtl  where pmtschdhdrActive=1 and pmtschdhdrDateFrom<Getdate() ;" 'table 0
        szSQL &= " Select comInt32  from TCommon where comid=" & 104 & " and bchid=" & gnBchid & "; " 'table 1
        szSQL &= " Select comInt32  from TCommon where comid=" & 105 & " and bchid=" & gnBchid & "; " 'table 2
        szSQL &= " Select comInt32  from TCommon where comid=" & 109 & " and bchid=" & gnBchid & "; " 'table 3
        szSQL &= " Select comString  from TSyncCommon where bchid=" & gnBchid & " and comid=" & 3 & " and bchid=" & gnBchid & "; " 'table 4
        szSQL &= " Select comInt32  from TCommon where comid=" & 110 & " and bchid=" & gnBchid & "; " 'table 5
        szSQL &= " Select gstaccid,gstaccCode,gstaccPercent from TGSTAcc where gstaccIsPurchaseCode=0 and bchid=" & gnBchid & " order by gstaccCode; " 'table 6
        szSQL &= " Select comInt32  from TCommon where comid=" & 114 & " and bchid=" & gnBchid & "; " 'table 7
        szSQL &= " Select COUNT(*) from TDscntRef ; " 'table 8
        szSQL &= " Select sstaccid,sstaccCode,sstaccPercent from TSSTAcc where sstaccActive=1 and bchid=" & gnBchid & " order by sstaccPercent ; " 'table 9
        mdSQLFillData(szSQL, ds, False, Nothing)

        ' Payment schedule rows whose start date has passed are merged into _dtPmt, adding any
        ' columns _dtPmt lacks.
        _dtPmt.Merge(ds.Tables(0), False, MissingSchemaAction.Add)

        _nUIShowTotalItem = ds.Tables(1).Rows(0)(0)
        _nUIShowCustDlg = ds.Tables(2).Rows(0)(0)
        _nItmPriceType = ds.Tables(3).Rows(0)(0)
        _szMenuButton = ds.Tables(4).Rows(0)(0)
        ' This value, like table 7, goes through mdVal before being stored; it becomes the
        ' negative-total policy that DoCash applies.
        _nNegativeTotalAmt = mdUtil.mdVal(ds.Tables(5).Rows(0)(0))
        ' Only one tax list is merged into _dtGST: the active SST codes ordered by percent when
        ' gbUseSST is set, otherwise the non-purchase GST codes ordered by code.
        If gbUseSST Then
            _dtGST.Merge(ds.Tables(9))
        Else
            _dtGST.Merge(ds.Tables(6))
        End If
        _nTrnDtlFormat = mdUtil.mdVal(ds.Tables(7).Rows(0)(0))

        ' The discount button is used only when at least one discount reference row exists; that
        ' count has no bchid filter, so rows of any branch count.
        If mdUtil.mdVal(ds.Tables(8)(0)(0)) = 0 Then
            _bUseDiscountButton = False
        Else
            _bUseDiscountButton = True
        End If

        If (gModuleType And enumModuleType.UOM) <> 0 Then
            _bUseUOM = True
        Else
            _bUseUOM = False
        End If

        ' Registry TimeFormat 0 selects 12-hour times with AM/PM, and any other value selects
        ' 24-hour times. The date-time short format is built from the chosen time format, e.g.
        ' "dd/MM/yyyy HH:mm" in 24-hour mode.
        If mdRegistry.mdRegGetValue("TimeFormat", 1) = 0 Then
            gszTimeFormat = "hh:mm tt"
            gszTimeSecFormat = "hh:mm:ss tt"
        Else
            gszTimeFormat = "HH:mm"
            gszTimeSecFormat = "HH:mm:ss"
        End If
        gszDateTimeShortFormat = "dd/MM/yyyy " & gszTimeFormat
    End Sub

    ''' <summary>
    ''' Opens the financial menu and acts on the chosen _RetailFinancialType for any dialog result
    ''' other than None.
    ''' </summary>
    Private Sub DoFinance()
        Dim frm As dlgRetailFinancial

        frm = New dlgRetailFinancial()
        If frm.ShowDialog(Me) <> Windows.Forms.DialogResult.None Then
            If frm._RetailFinancialType = dlgRetailFinancial.enumRetailFinancialType.TypeOpen Then
                Dim nCashierType As clsChrCtrl.enumChrStatus
                Dim nChrType As mdConst.enumChrType
                nCashierType = clsChrCtrl.GetCashierStatus("")
                nChrType = enumChrType.TypeOpen
                ' Opening is refused when the cashier is already open. A cashier pending close can
                ' be opened as a pending-close open only when gbAllowChrPendingClose is set; every
                ' other status opens normally.
                If nCashierType = clsChrCtrl.enumChrStatus.ChrOpen Then
                    dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "CashAlreadyOpen", ""), MsgBoxStyle.Information)
                    Exit Sub
                ElseIf nCashierType = clsChrCtrl.enumChrStatus.ChrPendingClose Then
                    If gbAllowChrPendingClose Then
                        nChrType = enumChrType.TypePendingClose
                    Else
                        dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "CashAlreadyOpen", ""), MsgBoxStyle.Information)
                        Exit Sub
                    End If
                End If

                Dim c As New clsChrCtrl()
                c._fParent = Me
                c.DoOpenChr(nChrType)
            ElseIf frm._RetailFinancialType = dlgRetailFinancial.enumRetailFinancialType.TypeClose Then

                dlgPopupMain.CashClose(Me, False)
            ElseIf frm._RetailFinancialType = dlgRetailFinancial.enumRetailFinancialType.TypeBankIn Or _
                    frm._RetailFinancialType = dlgRetailFinancial.enumRetailFinancialType.TypeExpenses Or _
                  frm._RetailFinancialType = dlgRetailFinancial.enumRetailFinancialType.TypeAdditionalCash Then

                ' Bank-in, expenses and additional cash each go through DoOpenChr with the
                ' matching type; only the ChrNotOpen status is blocked here, so a closed cashier
                ' still reaches DoOpenChr.
                Dim nCashierType As clsChrCtrl.enumChrStatus
                nCashierType = clsChrCtrl.GetCashierStatus("")
                If nCashierType = clsChrCtrl.enumChrStatus.ChrNotOpen Then
                    dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "CashNotYetOpen", ""), MsgBoxStyle.Information)
                Else
                    Dim c As New clsChrCtrl()
                    c._fParent = Me
                    If frm._RetailFinancialType = dlgRetailFinancial.enumRetailFinancialType.TypeExpenses Then
                        c.DoOpenChr(enumChrType.TypeExpenses)
                    ElseIf frm._RetailFinancialType = dlgRetailFinancial.enumRetailFinancialType.TypeBankIn Then
                        c.DoOpenChr(enumChrType.TypeBankIn)
                    ElseIf frm._RetailFinancialType = dlgRetailFinancial.enumRetailFinancialType.TypeAdditionalCash Then
                        c.DoOpenChr(enumChrType.TypeAdditionalCash)
                    End If
                End If
            ElseIf frm._RetailFinancialType = dlgRetailFinancial.enumRetailFinancialType.TypeCashList Then

                Dim f As New dlgChsList
                f.Text = "Opening Cash"
                f.ShowDialog(Me)
            ElseIf frm._RetailFinancialType = dlgRetailFinancial.enumRetailFinancialType.TypeEOD Then
                ' After end of day the email report is sent only when LoadEmailData succeeds; both
                ' date bounds are today, with the time removed by formatting to a date string and
                ' parsing it back.
                dlgPopupMain.DoEOD(Me)

                Dim cEmailRpt As New clsEmailRpt()
                If cEmailRpt.LoadEmailData() Then clsEmailSmtp.SendEmail(cEmailRpt, CDate(Now.ToString("yyyy-MM-dd")), CDate(Now.ToString("yyyy-MM-dd")))
            End If
        End If

    End Sub
    Sub DoRptTrans()
        Dim frm As New dlgOrder_RptTransList
        frm.StartPosition = FormStartPosition.CenterParent
        frm.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' Under the listed key code or eyewear mode the daily report prints directly through clsAxis
    ''' and the report dialog is not shown.
    ''' </summary>
    Sub DoRptReport()
        If clsKeyCode.GetKeyCode = ("pKhG54") OrElse mdConst.gStartUpType = enumStartUpType.POS_Eyewear Then
            Dim cAxis As New clsAxis
            Call cAxis.PrintDailyReport(Me, False)
            Exit Sub
        End If
        Dim frm As New dlgRpt
        frm.StartPosition = FormStartPosition.CenterParent
        frm.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' F1 to F11 press the matching toolbar button only while it is visible, and otherwise leave
    ''' the key unhandled; F12 triggers btExit unconditionally. Setting Handled keeps the key from
    ''' being processed further.
    ''' </summary>
    Private Sub frmMainRetailTouch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 AndAlso btCash.Visible = True Then
            e.Handled = True
            btCash.PerformClick()
        ElseIf e.KeyCode = Keys.F2 AndAlso btQty.Visible = True Then
            e.Handled = True
            btQty.PerformClick()
        ElseIf e.KeyCode = Keys.F3 AndAlso btEdit.Visible = True Then
            e.Handled = True
            btEdit.PerformClick()
        ElseIf e.KeyCode = Keys.F4 AndAlso btAddDiscount.Visible = True Then
            e.Handled = True
            btAddDiscount.PerformClick()
        ElseIf e.KeyCode = Keys.F5 AndAlso btDelRow.Visible = True Then
            e.Handled = True
            btDelRow.PerformClick()
        ElseIf e.KeyCode = Keys.F6 AndAlso btOpenDrawer.Visible = True Then
            e.Handled = True
            btOpenDrawer.PerformClick()
        ElseIf e.KeyCode = Keys.F7 AndAlso btCstList.Visible = True Then
            e.Handled = True
            btCstList.PerformClick()
        ElseIf e.KeyCode = Keys.F8 AndAlso btFind.Visible = True Then
            e.Handled = True
            btFind.PerformClick()
        ElseIf e.KeyCode = Keys.F9 AndAlso btFinance.Visible = True Then
            e.Handled = True
            btFinance.PerformClick()
        ElseIf e.KeyCode = Keys.F10 AndAlso btRpt.Visible = True Then
            e.Handled = True
            btRpt.PerformClick()
        ElseIf e.KeyCode = Keys.F11 AndAlso btMore.Visible = True Then
            e.Handled = True
            btMore.PerformClick()
        ElseIf e.KeyCode = Keys.F12 Then
            e.Handled = True
            btExit.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Each tick shows the time in the seconds format chosen by InitVal and also runs the receipt
    ''' upload step, so that upload is paced by this timer's interval.
    ''' </summary>
    Private Sub tmClock_Tick(sender As Object, e As EventArgs) Handles tmClock.Tick
        lbTime.Text = mdConst.mdGetTime.ToString(gszTimeSecFormat)
        clsMbUploadRcpTrn.Run()
    End Sub

    ''' <summary>
    ''' Lets the user pick a customer and stores its id and display name in header row 0. It returns
    ''' early when there is no header row, when glUsrLevel lacks the customer-list permission bit,
    ''' or when the picker is not closed with OK; DoCash re-reads cstid afterwards to see whether a
    ''' customer was set.
    ''' </summary>
    Public Sub DoCust()
        If _dtOdrHdr.Rows.Count = 0 Then Exit Sub
        If (glUsrLevel And enumUsrLevel.LevelCanViewCustomerList) = 0 Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "NoPermission", ""), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        Dim f As New dlgCstListSel
        If f.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim szCst As String
        szCst = f._szCstName
        If (gModuleType And enumModuleType.CustomerPoint) <> 0 Then
            ' With the customer-point module a positive balance is appended with at most one
            ' decimal, e.g. 12.46 shows as "Name - Bal. : 12.5" and 12 as "Name - Bal. : 12".
            If f._decBalanceAmt > 0 Then szCst &= " - Bal. : " & Format(f._decBalanceAmt, "##0.#")
        End If
        ' Under these two key codes a zero balance only warns; the customer is still selected.
        If clsKeyCode.GetKeyCode = ("Wa7jK") OrElse clsKeyCode.GetKeyCode = ("K5YqH") Then
            If f._decBalanceAmt = 0 Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "CustomerNoCredit", ""), MsgBoxStyle.OkOnly)
            End If
        End If
        _dtOdrHdr.Rows(0)("cstid") = f._id  'for update tcst
        _dtOdrHdr.Rows(0)("cstDispName") = szCst
        ' With the member-promotion module a member needs both a non-blank card number and a
        ' positive id. The birthday claim is set to 1 only when clsPromotion allows it for that
        ' customer and birthday, and is cleared otherwise, before DoMemberPromotion runs.
        If (gModuleType And enumModuleType.MemberPromotion) <> 0 Then
            If f._szCardNum.Trim <> "" AndAlso f._id > 0 Then
                _bIsMember = True
                If clsPromotion.IsBirtdayMonthClaim(f._id, f._dateBirthday) Then
                    _dtOdrHdr.Rows(0).Item("odrhdrBirthdayClaim") = 1
                Else
                    _dtOdrHdr.Rows(0).Item("odrhdrBirthdayClaim") = DBNull.Value
                End If
            Else
                _bIsMember = False
                _dtOdrHdr.Rows(0).Item("odrhdrBirthdayClaim") = DBNull.Value
            End If
            DoMemberPromotion()
        End If
        LVRefresh()

    End Sub

End Class
