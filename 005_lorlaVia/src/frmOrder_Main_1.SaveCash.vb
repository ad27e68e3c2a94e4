' Partial form class whose SaveCash method settles an open order: it checks member balances, shows
' a payment dialog chosen by bill type, fills the transaction header row and payment lines, then
' writes the sale through clsDBExec.SplitCashNew. After that write succeeds it links deposit
' records, books customer points, opens the drawer, prints, shows the change and resets the screen
' for the next bill. Member deposit and top-up amounts are taken out of every figure the dialog
' sees and added back into the stored transaction totals. A cancelled dialog goes to a label that
' keeps any SMS code on the order header before returning False.
Partial Public Class frmOrder_Main_1
    Inherits Form

    ''' <summary>
    ''' Returns True only when SplitCashNew succeeds; every other exit returns False: a failed
    ''' pre-save, too low a balance, a cancelled dialog, a declined connection retry, a failed
    ''' deposit record, no payable items, a failed point booking or a failed split. decChange is set
    ''' only on the success path, and dtTrnHdr row 0 is filled in place before it is passed to
    ''' SplitCashNew.
    ''' </summary>
    Public Function SaveCash(ByVal fParent As Form,
                             ByRef dtOdrHdr As DataTable,
                             ByRef dtOdrDtl As DataTable,
                             ByRef dtOdrDtlRowVer As DataTable, ByRef dtTrnHdr As DataTable, ByRef decChange As Decimal, ByVal BillType As enumBillType) As Boolean

        Dim ts As TimeSpan
        ' Start time for the receipt-printing log; it is reset just before printing, so only the
        ' print block is timed.
        Dim dtStart As DateTime = Now

        If gbBillNumberOnSticker Then
            ' With bill numbers printed on stickers, the order is saved with "Send" before any
            ' dialog opens, and a failed save stops the payment.
            If Not Save("Send", Nothing, Nothing, Nothing, True, False, False) Then Return False
        End If

        ' Parallel lists, matched by index: detail id and its unpaid quantity, passed to
        ' SplitCashNew when the order already has saved detail rows.
        Dim lsOdrdtlid As New List(Of Integer)
        Dim lsQty As New List(Of Decimal)
        Dim decRoundAmount As Decimal = 0

        Dim bLoginCustomer As Boolean = False
        Dim bNeedMemberCreditToDeposit As Boolean = False
        ' Member total is the deposit already applied plus the top-up held in odrhdrMoney2, and it
        ' is taken off each amount given to the dialog. Example: round amount 50.00, deposit 10.00
        ' and top-up 5.00 give a member total of 15.00, so the dialog asks for 35.00.
        Dim decMemberCreditAmount As Decimal = _decDepositAmt
        Dim decMemberTopUpAmount As Decimal = CDec(mdUtil.mdVal(_dtOdrHdr.Rows(0)("odrhdrMoney2")))
        Dim decMemberTotalAmount As Decimal = decMemberCreditAmount + decMemberTopUpAmount

        If BillType = enumBillType.DepositPoint OrElse gStartUpType = enumStartUpType.POS_MSSGWithBarcode Then
            ' cstid values above 1 count as a real customer here; only for those is the balance
            ' read and compared.
            If _dtOdrHdr.Rows(0)("cstid") > 1 Then
                bLoginCustomer = True
                Dim decBalanceAmount As Decimal = 0
                If Not clsTopic.CheckBalanceAmount(_dtOdrHdr.Rows(0)("cstid"), decBalanceAmount) Then Return False
                Dim decPaymentAmount As Decimal = 0
                ' What is still owed after the member total; with the numbers above, a balance
                ' under 35.00 shows a message and returns False.
                decPaymentAmount = _decRoundAmount - decMemberTotalAmount
                If decBalanceAmount < decPaymentAmount Then
                    dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "BalanceAmountLessThanPaymentAmount", ""), MsgBoxStyle.OkOnly)
                    Return False
                End If
                ' Only this combination sets bNeedMemberCreditToDeposit, which selects the SMS
                ' payment dialog and its own header-filling branch further down.
                If BillType = enumBillType.DepositPoint AndAlso gnDepositTopUpPaymentVerify = DepositTopUpPaymentVerify.BySMS Then
                    bNeedMemberCreditToDeposit = True
                End If
            End If
        End If

        ' Declared without a type, so it holds whichever dialog is built below and each member
        ' access is late bound; a member that the chosen dialog lacks fails only at run time.
        Dim frmPaymnetDlg
        frmPaymnetDlg = Nothing

        If BillType = enumBillType.DebitCard Then
            frmPaymnetDlg = New dlgRcvCashDebit
            frmPaymnetDlg._formType = dlgRcvCashDebit.enumFormType.Payment

            frmPaymnetDlg._nCstid = _dtOdrHdr(0).Item("cstid")

            ' Debit dialog gets the same member-reduced total, round and gross amounts as the cash
            ' dialog, plus tax, service and table data.
            frmPaymnetDlg._decTotalAmt = _decGrossAfterTaxAmount - decMemberTotalAmount
            frmPaymnetDlg._decRoundAmt = _decRoundAmount - decMemberTotalAmount
            frmPaymnetDlg._decGrossAmt = _decGrossAmount - decMemberTotalAmount
            frmPaymnetDlg._decTaxFee = gdecTaxFee

            ' With auto service fee on, tables whose number starts with "TA" get no service
            ' percent; with it off, every table uses the header percent. A zero or negative header
            ' percent is passed as 0.
            If (Not CStr(_dtOdrHdr.Rows(0)("TableNo")).StartsWith("TA") AndAlso gbAutoSvcFee) OrElse Not gbAutoSvcFee Then
                If _dtOdrHdr.Rows(0)("odrhdrSvcPercent") > 0 Then
                    frmPaymnetDlg._decSvcFeeTbl = _dtOdrHdr.Rows(0)("odrhdrSvcPercent")
                Else
                    frmPaymnetDlg._decSvcFeeTbl = 0
                End If
            Else
                frmPaymnetDlg._decSvcFeeTbl = 0
            End If
            frmPaymnetDlg._decSvcFee = frmPaymnetDlg._decSvcFeeTbl

            frmPaymnetDlg._decSvcChgAmt = _decSvcChgAmt
            frmPaymnetDlg._decGovTaxAmt = _decGovTaxAmt

            frmPaymnetDlg._szTblNo = _dtOdrHdr.Rows(0)("TableNo")
            ' Captured for the customer display; the final value is set again after the dialog.
            decRoundAmount = frmPaymnetDlg._decRoundAmt

        ElseIf BillType = enumBillType.IBPay Or BillType = enumBillType.PointRedeem Then
            frmPaymnetDlg = New dlgC2B_IBPay
            If BillType = enumBillType.IBPay Then
                ' IBPay charges the gross amount while PointRedeem charges the rounded amount,
                ' both less the member total; _nType tells the shared dialog which of the two it
                ' serves.
                decRoundAmount = _decGrossAmount - decMemberTotalAmount
            Else
                decRoundAmount = _decRoundAmount - decMemberTotalAmount
            End If
            frmPaymnetDlg._nCstid = _dtOdrHdr(0).Item("cstid")
            frmPaymnetDlg._nType = If(BillType = enumBillType.IBPay, 0, 1)
            frmPaymnetDlg._decTotalAmt = _decGrossAfterTaxAmount - decMemberTotalAmount

        ElseIf bNeedMemberCreditToDeposit Then
            frmPaymnetDlg = New dlgPym_SmsPay
            decRoundAmount = _decGrossAmount - decMemberTotalAmount
            frmPaymnetDlg._nCstid = _dtOdrHdr(0).Item("cstid")
            frmPaymnetDlg._nType = 0
            frmPaymnetDlg._decTotalAmt = _decGrossAfterTaxAmount - decMemberTotalAmount
            ' Reuses an SMS code already stored on the header (null or blank is ignored), so a
            ' payment reopened after a cancel can carry the same code.
            If _dtOdrHdr.Rows(0)("odrhdrSmsCode") IsNot DBNull.Value Then
                If _dtOdrHdr.Rows(0)("odrhdrSmsCode").ToString.Trim <> "" Then
                    frmPaymnetDlg._szSmsCode = _dtOdrHdr.Rows(0)("odrhdrSmsCode").ToString.Trim
                End If
            End If

        Else
            ' Default cash dialog; besides amounts it gets the customer, the member-card flag and
            ' the header discounts so it can show or recompute them.
            frmPaymnetDlg = New dlgOrder_CashRecv

            frmPaymnetDlg._decTotalAmt = _decGrossAfterTaxAmount - decMemberTotalAmount
            frmPaymnetDlg._decRoundAmt = _decRoundAmount - decMemberTotalAmount
            frmPaymnetDlg._decGrossAmt = _decGrossAmount - decMemberTotalAmount
            frmPaymnetDlg._bUseMemberCard = bLoginCustomer
            frmPaymnetDlg._decTaxFee = gdecTaxFee

            If (Not CStr(_dtOdrHdr.Rows(0)("TableNo")).StartsWith("TA") AndAlso gbAutoSvcFee) OrElse Not gbAutoSvcFee Then
                If _dtOdrHdr.Rows(0)("odrhdrSvcPercent") > 0 Then
                    frmPaymnetDlg._decSvcFeeTbl = _dtOdrHdr.Rows(0)("odrhdrSvcPercent")
                Else
                    frmPaymnetDlg._decSvcFeeTbl = 0
                End If
            Else
                frmPaymnetDlg._decSvcFeeTbl = 0
            End If
            frmPaymnetDlg._decSvcFee = frmPaymnetDlg._decSvcFeeTbl

            frmPaymnetDlg._decSvcChgAmt = _decSvcChgAmt
            frmPaymnetDlg._decGovTaxAmt = _decGovTaxAmt

            frmPaymnetDlg._szTblNo = _dtOdrHdr.Rows(0)("TableNo")

            frmPaymnetDlg._PymTypeid = enumPymType.Cash
            frmPaymnetDlg._nCstid = _dtOdrHdr.Rows(0)("cstid")

            frmPaymnetDlg._odrhdrMinusAmtBeforeTax = _dtOdrHdr.Rows(0)("odrhdrMinusAmtBeforeTax")
            frmPaymnetDlg._odrhdrMinusAmtAfterTax = _dtOdrHdr.Rows(0)("odrhdrMinusAmtAfterTax")
            frmPaymnetDlg._odrhdrDiscountAmtBeforeTax = _dtOdrHdr.Rows(0)("odrhdrDiscountAmtBeforeTax")
            frmPaymnetDlg._odrhdrDiscountAmtAfterTax = _dtOdrHdr.Rows(0)("odrhdrDiscountAmtAfterTax")
            ' Same value as _decRoundAmt set above; kept for the display and for the change figure
            ' if the dialog does not replace it.
            decRoundAmount = frmPaymnetDlg._decRoundAmt

        End If

        frmPaymnetDlg.StartPosition = FormStartPosition.CenterParent

        ' Shows the amount due on the customer display before the dialog opens.
        SetCustDisp(1, "Total:", ContentAlignment.TopLeft)
        SetCustDisp(2, decRoundAmount.ToString(gszCurrencyFormat), ContentAlignment.TopRight)

        ' Debit and cash dialogs open only when the pre-tax gross is non-zero; for a zero bill the
        ' flow goes on without showing them. Any result other than OK jumps to
        ' ShowPaymentScreenAndOrder and returns False.
        If BillType = enumBillType.IBPay OrElse BillType = enumBillType.PointRedeem OrElse bNeedMemberCreditToDeposit OrElse _decGrossBeforeTaxAmount <> 0 Then
            If frmPaymnetDlg.ShowDialog(fParent) <> DialogResult.OK Then
                GoTo ShowPaymentScreenAndOrder
            End If
        End If

        If clsKeyCode.GetKeyCode = "qkg8E6c" Then
            ' For this key code the customer chosen inside the dialog replaces the one on the
            ' order header.
            _dtOdrHdr.Rows(0)("cstid") = frmPaymnetDlg._nCstid
        End If

        If BillType = enumBillType.IBPay Then
            ' IBPay settles the bill as an item discount worth the gross amount, saves and
            ' refreshes the order, then writes a cash header with every amount at 0.
            Call InsertItemDiscount("", enumDiscountType.IBPayDisc, True, _decGrossAmount)

            Call Save("Order", Nothing, Nothing, Nothing, True, False, False)
            LVRefresh()

            decRoundAmount = 0

            dtTrnHdr.Rows(0)("trnhdrPymType") = enumPymType.Cash
            dtTrnHdr.Rows(0)("trnhdrType") = enumTrnHdrLineType.HdrLineSales
            dtTrnHdr.Rows(0)("trnhdrTaxPercent") = 0
            dtTrnHdr.Rows(0)("trnhdrServicePercent") = 0
            dtTrnHdr.Rows(0)("trnhdrPymRecvAmt") = 0
            dtTrnHdr.Rows(0)("trnhdrPymChgAmt") = 0
            dtTrnHdr.Rows(0)("trnhdrTotalAmt") = 0
            dtTrnHdr.Rows(0)("CardNum") = ""
            dtTrnHdr.Rows(0)("trnhdrRoundAmt") = 0
            dtTrnHdr.Rows(0)("trnhdrGrossAmt") = 0
            dtTrnHdr.Rows(0)("trnhdrHide") = False

        ElseIf BillType = enumBillType.PointRedeem Then

            decRoundAmount = _decRoundAmount - decMemberTotalAmount
            ' Payment type is the redeem type returned by the dialog; CardNum records the points,
            ' so 120 points gives " -120 Points". Received amount is the member-reduced round
            ' amount, while totals stay at the full bill.
            dtTrnHdr.Rows(0)("trnhdrPymType") = frmPaymnetDlg._nCustRedeemPymtypeid

            dtTrnHdr.Rows(0)("trnhdrType") = enumTrnHdrLineType.HdrLineSales
            dtTrnHdr.Rows(0)("trnhdrTaxPercent") = 0
            dtTrnHdr.Rows(0)("trnhdrServicePercent") = 0
            dtTrnHdr.Rows(0)("trnhdrPymRecvAmt") = _decRoundAmount - decMemberTotalAmount
            dtTrnHdr.Rows(0)("trnhdrPymChgAmt") = 0
            dtTrnHdr.Rows(0)("trnhdrTotalAmt") = _decGrossAfterTaxAmount
            dtTrnHdr.Rows(0)("CardNum") = " -" & frmPaymnetDlg._nCustRedeemPoint.ToString & " Points"
            dtTrnHdr.Rows(0)("trnhdrRoundAmt") = _decRoundAmount
            dtTrnHdr.Rows(0)("trnhdrGrossAmt") = _decGrossAmount
            dtTrnHdr.Rows(0)("trnhdrHide") = False

        ElseIf bNeedMemberCreditToDeposit Then
            decRoundAmount = _decRoundAmount - decMemberTotalAmount
            ' With a member total, payment lines are built: one for the top-up and one for the
            ' dialog's member-card amount. Two lines make the type Mix; with no member total the
            ' whole bill is MemberCard.
            If decMemberTotalAmount <> 0 Then
                ' The table is created with the five columns that the later SplitCashNew call and
                ' the point lookup read by name.
                If frmPaymnetDlg._dtPym Is Nothing Then
                    frmPaymnetDlg._dtPym = New DataTable
                    frmPaymnetDlg._dtPym.Columns.Add("trnpymType", Type.GetType("System.Int32"))
                    frmPaymnetDlg._dtPym.Columns.Add("TypeString", Type.GetType("System.String"))
                    frmPaymnetDlg._dtPym.Columns.Add("trnpymNo", Type.GetType("System.String"))
                    frmPaymnetDlg._dtPym.Columns.Add("trnpymAmt", Type.GetType("System.Decimal"))
                    frmPaymnetDlg._dtPym.Columns.Add("trnpymPoint", Type.GetType("System.Int32"))
                End If
                If decMemberTopUpAmount <> 0 Then
                    Dim drNew As DataRow
                    drNew = frmPaymnetDlg._dtPym.NewRow
                    drNew("trnpymType") = gnpymidPymGateway
                    drNew("TypeString") = "ipay88"
                    drNew("trnpymNo") = ""
                    drNew("trnpymAmt") = decMemberTopUpAmount
                    drNew("trnpymPoint") = 0
                    frmPaymnetDlg._dtPym.Rows.Add(drNew)
                    dtTrnHdr.Rows(0)("trnhdrPymType") = gnpymidPymGateway
                End If
                If frmPaymnetDlg._decRoundAmt <> 0 Then
                    Dim drNew2 As DataRow
                    drNew2 = frmPaymnetDlg._dtPym.NewRow
                    drNew2("trnpymType") = enumPymType.MemberCard
                    drNew2("TypeString") = "Member Card"
                    drNew2("trnpymNo") = ""
                    drNew2("trnpymAmt") = frmPaymnetDlg._decRoundAmt
                    drNew2("trnpymPoint") = 0
                    frmPaymnetDlg._dtPym.Rows.Add(drNew2)
                    dtTrnHdr.Rows(0)("trnhdrPymType") = enumPymType.Mix
                End If
                ' Covers a dialog that returned its own rows in addition to the ones added here.
                If frmPaymnetDlg._dtPym.Rows.Count > 1 Then
                    dtTrnHdr.Rows(0)("trnhdrPymType") = enumPymType.Mix
                End If
            Else
                dtTrnHdr.Rows(0)("trnhdrPymType") = enumPymType.MemberCard
            End If
            dtTrnHdr.Rows(0)("trnhdrType") = enumTrnHdrLineType.HdrLineSales
            dtTrnHdr.Rows(0)("trnhdrTaxPercent") = 0
            dtTrnHdr.Rows(0)("trnhdrServicePercent") = 0
            dtTrnHdr.Rows(0)("trnhdrPymRecvAmt") = _decRoundAmount - decMemberTotalAmount
            dtTrnHdr.Rows(0)("trnhdrPymChgAmt") = 0
            dtTrnHdr.Rows(0)("trnhdrTotalAmt") = _decGrossAfterTaxAmount
            dtTrnHdr.Rows(0)("CardNum") = ""
            dtTrnHdr.Rows(0)("trnhdrRoundAmt") = _decRoundAmount
            dtTrnHdr.Rows(0)("trnhdrGrossAmt") = _decGrossAmount
            dtTrnHdr.Rows(0)("trnhdrHide") = False

        Else
            clsCommon.LogException("Payment Check 1 : _PymTypeid : " & frmPaymnetDlg._PymTypeid & ", " & frmPaymnetDlg._szPymTypeName, Nothing, "")

            ' When the tender covers the round amount, that amount is kept; a short tender leaves
            ' decRoundAmount at the value captured before the dialog.
            If frmPaymnetDlg._decPaymentAmt >= frmPaymnetDlg._decRoundAmt Then
                decRoundAmount = frmPaymnetDlg._decRoundAmt
            ElseIf frmPaymnetDlg._decPaymentAmt < frmPaymnetDlg._decRoundAmt Then
            End If

            If decMemberTotalAmount <> 0 Then
                ' _bHasCard marks whether the dialog already returned a payment table; if so its
                ' rows stand and only deposit and top-up rows are appended, otherwise the dialog's
                ' single tender is added as a row too.
                Dim _bHasCard As Boolean = True
                If frmPaymnetDlg._dtPym Is Nothing Then
                    _bHasCard = False
                    frmPaymnetDlg._dtPym = New DataTable
                    frmPaymnetDlg._dtPym.Columns.Add("trnpymType", Type.GetType("System.Int32"))
                    frmPaymnetDlg._dtPym.Columns.Add("TypeString", Type.GetType("System.String"))
                    frmPaymnetDlg._dtPym.Columns.Add("trnpymNo", Type.GetType("System.String"))
                    frmPaymnetDlg._dtPym.Columns.Add("trnpymAmt", Type.GetType("System.Decimal"))
                    frmPaymnetDlg._dtPym.Columns.Add("trnpymPoint", Type.GetType("System.Int32"))
                End If

                ' Deposit line carries the deposit receipt string as its number, so the stored
                ' payment lines show which deposit was used.
                If decMemberCreditAmount <> 0 Then
                    Dim drNew As DataRow
                    drNew = frmPaymnetDlg._dtPym.NewRow
                    drNew("trnpymType") = enumPymType.Deposit
                    drNew("TypeString") = "Deposit"
                    drNew("trnpymNo") = _szDepositRcpStr
                    drNew("trnpymAmt") = decMemberCreditAmount
                    drNew("trnpymPoint") = 0
                    frmPaymnetDlg._dtPym.Rows.Add(drNew)
                    dtTrnHdr.Rows(0)("trnhdrPymType") = enumPymType.Deposit
                End If

                If decMemberTopUpAmount <> 0 Then
                    Dim drNew As DataRow
                    drNew = frmPaymnetDlg._dtPym.NewRow
                    drNew("trnpymType") = gnpymidPymGateway
                    drNew("TypeString") = "ipay88"
                    drNew("trnpymNo") = ""
                    drNew("trnpymAmt") = decMemberTopUpAmount
                    drNew("trnpymPoint") = 0
                    frmPaymnetDlg._dtPym.Rows.Add(drNew)
                    dtTrnHdr.Rows(0)("trnhdrPymType") = gnpymidPymGateway
                End If

                ' With deposit 10.00 and a cash tender of 35.00, this adds the cash row after the
                ' deposit row, giving two rows and type Mix.
                If Not _bHasCard AndAlso frmPaymnetDlg._decRoundAmt <> 0 Then
                    Dim drNew As DataRow
                    drNew = frmPaymnetDlg._dtPym.NewRow
                    drNew("trnpymType") = frmPaymnetDlg._PymTypeid
                    drNew("TypeString") = frmPaymnetDlg._szPymTypeName
                    drNew("trnpymNo") = frmPaymnetDlg._szCardNum
                    drNew("trnpymAmt") = frmPaymnetDlg._decRoundAmt
                    drNew("trnpymPoint") = 0
                    frmPaymnetDlg._dtPym.Rows.Add(drNew)
                    dtTrnHdr.Rows(0)("trnhdrPymType") = enumPymType.Mix
                End If

                If frmPaymnetDlg._dtPym.Rows.Count > 1 Then
                    dtTrnHdr.Rows(0)("trnhdrPymType") = enumPymType.Mix
                End If
            Else
                ' No member money, so the header simply takes the dialog's payment type.
                dtTrnHdr.Rows(0)("trnhdrPymType") = frmPaymnetDlg._PymTypeid
            End If
            clsCommon.LogException("Payment Check 2 :  trnhdrPymType : " & dtTrnHdr.Rows(0)("trnhdrPymType"), Nothing, "")

            ' Payment type id 19 makes the header an invoice line instead of a sales line.
            If frmPaymnetDlg._PymTypeid = 19 Then
                dtTrnHdr.Rows(0)("trnhdrType") = enumTrnHdrLineType.HdrLineInvoice
            Else
                dtTrnHdr.Rows(0)("trnhdrType") = enumTrnHdrLineType.HdrLineSales
            End If

            dtTrnHdr.Rows(0)("trnhdrTaxPercent") = 0
            dtTrnHdr.Rows(0)("trnhdrServicePercent") = 0
            ' Received and total amounts add the member total back, so the header describes the
            ' whole bill. Change is the tender less the round amount rounded by
            ' clsCommon.GetRoundAmt: with a tender of 40.00 and 35.00 due, change is 5.00.
            dtTrnHdr.Rows(0)("trnhdrPymRecvAmt") = frmPaymnetDlg._decPaymentAmt + decMemberTotalAmount
            dtTrnHdr.Rows(0)("trnhdrPymChgAmt") = CDec(frmPaymnetDlg._decPaymentAmt - clsCommon.GetRoundAmt(decRoundAmount))
            dtTrnHdr.Rows(0)("trnhdrTotalAmt") = frmPaymnetDlg._decTotalAmt + decMemberTotalAmount

            ' A Mix payment has no single card number, so CardNum is left blank.
            If dtTrnHdr.Rows(0)("trnhdrPymType") = enumPymType.Mix Then
                dtTrnHdr.Rows(0)("CardNum") = ""
            Else
                dtTrnHdr.Rows(0)("CardNum") = frmPaymnetDlg._szCardNum
            End If

            ' Stored round amount is the full bill again, for example GetRoundAmt(35.00 + 15.00).
            dtTrnHdr.Rows(0)("trnhdrRoundAmt") = clsCommon.GetRoundAmt(decRoundAmount + decMemberTotalAmount)
            dtTrnHdr.Rows(0)("trnhdrGrossAmt") = _decGrossAmount
            dtTrnHdr.Rows(0)("trnhdrHide") = False

            ' Without queue numbers, the table reference number becomes the transaction reference;
            ' a null becomes an empty string.
            If gnQueueNoType = QueueNoType.QueueNoNone Then
                dtTrnHdr.Rows(0)("trnhdrRefNo") = If(dtOdrHdr.Rows(0)("odrhdrTblRefNo") Is DBNull.Value, "", dtOdrHdr.Rows(0)("odrhdrTblRefNo").ToString.Trim)
            End If

            ' Terminal fields are copied only when the dialog used the card terminal; otherwise
            ' they are cleared so values from an earlier bill are not written with this one.
            If frmPaymnetDlg._bUseRevPay Then
                dtTrnHdr.Rows(0)("trnpymUniqueId") = frmPaymnetDlg._szUniqueId
                dtTrnHdr.Rows(0)("trnpymTerminalId") = frmPaymnetDlg._szTerminalId
                dtTrnHdr.Rows(0)("trnpymApprovalCode") = frmPaymnetDlg._szApprovalCode
                dtTrnHdr.Rows(0)("trnpymInvNo") = frmPaymnetDlg._szInvNo
                dtTrnHdr.Rows(0)("trnpymIssuerId") = frmPaymnetDlg._szIssuerId
                dtTrnHdr.Rows(0)("trnpymIssuerName") = frmPaymnetDlg._szIssuerName
                dtTrnHdr.Rows(0)("trnpymTranId") = frmPaymnetDlg._szTranId
                dtTrnHdr.Rows(0)("trnpymRefNo") = frmPaymnetDlg._szRefNo
                dtTrnHdr.Rows(0)("trnpymStan") = frmPaymnetDlg._szSTAN
                dtTrnHdr.Rows(0)("trnpymCCType") = frmPaymnetDlg._nCCType
            Else
                dtTrnHdr.Rows(0)("trnpymUniqueId") = DBNull.Value
                dtTrnHdr.Rows(0)("trnpymTerminalId") = DBNull.Value
                dtTrnHdr.Rows(0)("trnpymApprovalCode") = DBNull.Value
                dtTrnHdr.Rows(0)("trnpymInvNo") = DBNull.Value
                dtTrnHdr.Rows(0)("trnpymIssuerId") = DBNull.Value
                dtTrnHdr.Rows(0)("trnpymIssuerName") = DBNull.Value
                dtTrnHdr.Rows(0)("trnpymTranId") = DBNull.Value
                dtTrnHdr.Rows(0)("trnpymRefNo") = DBNull.Value
                dtTrnHdr.Rows(0)("trnpymStan") = DBNull.Value
                dtTrnHdr.Rows(0)("trnpymCCType") = 0
            End If
        End If

        Me.Refresh()

        Dim bCheckMemberConnection As Boolean = False

        ' A member connection is required for real customers when the CustomerPoint module is on
        ' at a branch other than 9999 or 0, or when member sync is on.
        If gnBchid <> 9999 AndAlso gnBchid <> 0 Then
            If (gModuleType And enumModuleType.CustomerPoint) <> 0 Then
                If _dtOdrHdr.Rows(0)("cstid") > 1 Then
                    bCheckMemberConnection = True
                End If
            End If
        End If
        If mdUseSyncMember() AndAlso _dtOdrHdr.Rows(0)("cstid") > 1 Then
            bCheckMemberConnection = True
        End If

        If bCheckMemberConnection Then
            ' Retries for as long as the user answers Yes; No returns False before SplitCashNew
            ' has written anything.
            While True
                If clsCustPoint.TestConnection = False Then
                    If dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "ConnectionSlowOrNoInternetConnectionDoYouWantToRetry", ""), vbYesNo) = vbYes Then
                        Continue While
                    Else
                        Return False
                    End If
                End If
                Exit While
            End While
        End If

        Dim nCstPymid As Integer = 0
        Dim decDebitBalance As Decimal = 0

        If BillType = enumBillType.DepositPoint OrElse gStartUpType = enumStartUpType.POS_MSSGWithBarcode Then
            If bLoginCustomer Then
                ' Writes the customer payment record for the bill less the member total before the
                ' sale is saved; nCstPymid is linked to the new transaction once the split
                ' succeeds, and the returned balance goes into the remarks.
                If clsTopic.InsertCstPymRecord(_dtOdrHdr.Rows(0)("cstid"), dtTrnHdr.Rows(0)("trnhdrRoundAmt") - decMemberTotalAmount, nCstPymid, decDebitBalance) Then
                    dtTrnHdr.Rows(0)("trnhdrRemarks") = "DEPOSIT BALANCE : " & decDebitBalance.ToString(gszCurrencyFormat)
                Else
                    Return False
                End If
            End If
        ElseIf (gModuleType And enumModuleType.TopUpCard) <> 0 Then
            ' With the top-up card module, only a pure MemberCard payment draws from the stored
            ' balance.
            If dtTrnHdr.Rows(0)("trnhdrPymType") = enumPymType.MemberCard Then
                If clsTopic.InsertCstPymRecord(_dtOdrHdr.Rows(0)("cstid"), dtTrnHdr.Rows(0)("trnhdrRoundAmt") - decMemberTotalAmount, nCstPymid, decDebitBalance) Then
                    dtTrnHdr.Rows(0)("trnhdrRemarks") = "DEPOSIT BALANCE : " & decDebitBalance.ToString(gszCurrencyFormat)
                Else
                    Return False
                End If
            End If
        End If

        Dim szMsg As String = ""
        Dim nTrnhdrids As New List(Of Integer)

        Dim bIsRetail As Boolean
        ' Retail start-up types are passed to SplitCashNew as a flag.
        If gStartUpType = enumStartUpType.POS_Retail Or gStartUpType = enumStartUpType.POS_RetailBarcode Or gStartUpType = enumStartUpType.POS_RetailNoInventory Then
            bIsRetail = True
        Else
            bIsRetail = False
        End If

        ' Both kitchen sending of cash bills and queue numbering need the order saved with
        ' "CashSend" before the split.
        If gbCashSendToKtn OrElse gnQueueNoType <> QueueNoType.QueueNoNone Then
            '20231030 send receipt if cash to send to kitchen
            Call Save("CashSend", Nothing, Nothing, Nothing, True, False, False)
        End If

        If _szOpenTableName <> "" Then
            ' Under an open table name, detail rows whose first description matches it (case
            ' ignored) are skipped, and so is any row with nothing left to pay. A row with qty 3
            ' and 1 paid adds 2; an empty list shows NoItemToPay and returns False.
            For ni = 0 To dtOdrDtl.Rows.Count - 1
                If dtOdrDtl(ni)("odrdtlDesp1").ToString.ToLower <> _szOpenTableName.ToLower AndAlso mdUtil.mdVal(dtOdrDtl(ni)("odrdtlQty")) - mdUtil.mdVal(dtOdrDtl(ni)("odrdtlQtyPaid")) > 0 Then
                    lsOdrdtlid.Add(dtOdrDtl(ni)("odrdtlid"))
                    lsQty.Add(CDec(mdUtil.mdVal(dtOdrDtl(ni)("odrdtlQty")) - mdUtil.mdVal(dtOdrDtl(ni)("odrdtlQtyPaid"))))
                End If
            Next
            If lsOdrdtlid.Count = 0 Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "NoItemToPay", ""), MsgBoxStyle.OkOnly)
                Return False
            End If
        Else
            ' Otherwise every row is listed with qty minus paid, zero included.
            For ni = 0 To dtOdrDtl.Rows.Count - 1
                lsOdrdtlid.Add(dtOdrDtl.Rows(ni)("odrdtlid"))
                lsQty.Add(dtOdrDtl.Rows(ni)("odrdtlQty") - dtOdrDtl.Rows(ni)("odrdtlQtyPaid"))
            Next
        End If

        Dim bSplitCash As Boolean
        ' A first detail id of 0 means the details are not saved yet, so no id or quantity lists
        ' are passed; IBPay and PointRedeem pass no payment lines either way.
        If dtOdrDtl.Rows(0)("odrdtlid") = 0 Then
            bSplitCash = clsDBExec.SplitCashNew(dtOdrHdr, dtOdrDtl, dtOdrDtlRowVer, Nothing, Nothing, "SplitCash", glUsrName, szMsg, nTrnhdrids, dtTrnHdr,
                                      If(BillType = enumBillType.IBPay OrElse BillType = enumBillType.PointRedeem, Nothing, frmPaymnetDlg._dtPym),
                                      True, bIsRetail, "", "")
        Else
            bSplitCash = clsDBExec.SplitCashNew(dtOdrHdr, dtOdrDtl, dtOdrDtlRowVer, lsOdrdtlid, lsQty, "SplitCash", glUsrName, szMsg, nTrnhdrids, dtTrnHdr,
                                      If(BillType = enumBillType.IBPay OrElse BillType = enumBillType.PointRedeem, Nothing, frmPaymnetDlg._dtPym),
                                      True, bIsRetail, "", "")
        End If

        If bSplitCash Then

            If BillType = enumBillType.DepositPoint OrElse gStartUpType = enumStartUpType.POS_MSSGWithBarcode Then
                If bLoginCustomer Then
                    ' Links the payment record written before the split to the first new
                    ' transaction id.
                    Call clsTopic.UpdateCstPymRecord(nTrnhdrids(0), nCstPymid)
                End If
            ElseIf (gModuleType And enumModuleType.TopUpCard) <> 0 Then
                If dtTrnHdr.Rows(0)("trnhdrPymType") = enumPymType.MemberCard Then
                    Call clsTopic.UpdateCstPymRecord(nTrnhdrids(0), nCstPymid)
                End If
            End If

            If (gModuleType And enumModuleType.CustomerPoint) <> 0 Then
                Dim rderPriority As Integer = 0
                Dim rderCstPymType As Integer = 0
                ' Order header id, used to reload the order on screen when a point booking fails
                ' after the sale is already written.
                Dim nPntHdrid As Integer = _dtOdrHdr.Rows(0)("odrhdrid")
                Dim szPntMsg As String = ""

                ' ------------------
                ' start insert point
                ' also check redeem
                ' ------------------
                If _dtOdrHdr.Rows(0)("cstid") > 1 AndAlso IsMemberCard(_dtOdrHdr.Rows(0)("cstid")) Then
                    ' This key code books points through clsCustPoint_C2B and then jumps to Sub3,
                    ' skipping the generic point block below. Every failure shows the returned
                    ' message or a fallback text, reloads the order and returns False.
                    If clsKeyCode.GetKeyCode = "BkJ8" Then
                        If BillType = enumBillType.IBPay Then
                            If clsCustPoint_C2B.InsertIBPay(_dtOdrHdr.Rows(0)("cstid"), frmPaymnetDlg._decTotalAmt, nTrnhdrids(0), enumIBPayType.Redeem, szPntMsg, True, "", Nothing) Then
                            Else
                                If szPntMsg = "" Then szPntMsg = mdTools.mdGetLangString("Global", "NoInternetConnectionPaymentFail", "")
                                dlgMsgBox.ShowMsg(Me, szPntMsg, MsgBoxStyle.OkOnly)
                                If nPntHdrid > 0 Then DisplayDetail(nPntHdrid, "", False, "")
                                Return False
                            End If
                        Else
                            ' A redeem payment books the dialog's points as a redemption;
                            ' otherwise a sales record is written and rderCstPymType is shown as
                            ' available points in the remarks.
                            If frmPaymnetDlg._PymTypeid = frmPaymnetDlg._nCustRedeemPymtypeid AndAlso frmPaymnetDlg._nCustRedeemPoint > 0 Then
                                If clsCustPoint_C2B.InsertCstPoint(_dtOdrHdr.Rows(0)("cstid"), frmPaymnetDlg._nCustRedeemPoint, nTrnhdrids(0), enumCustPointTransType.Redeem, nCstPymid, rderCstPymType, szPntMsg, "", True) Then
                                Else
                                    If szPntMsg = "" Then szPntMsg = mdTools.mdGetLangString("Global", "NoInternetConnectionPaymentFail", "")
                                    dlgMsgBox.ShowMsg(Me, szPntMsg, MsgBoxStyle.OkOnly)
                                    If nPntHdrid > 0 Then DisplayDetail(nPntHdrid, "", False, "")
                                    Return False
                                End If
                            Else
                                If clsCustPoint_C2B.InsertCstPoint(_dtOdrHdr.Rows(0)("cstid"), rderPriority, nTrnhdrids(0), enumCustPointTransType.Sales, nCstPymid, rderCstPymType, szPntMsg, "", True) Then
                                    Dim szTransRemark As String = "AVAILABLE POINT : " & rderCstPymType.ToString
                                    dtTrnHdr.Rows(0)("trnhdrRemarks") = szTransRemark
                                Else
                                    If szPntMsg = "" Then szPntMsg = mdTools.mdGetLangString("Global", "NoInternetConnectionPaymentFail", "")
                                    dlgMsgBox.ShowMsg(Me, szPntMsg, MsgBoxStyle.OkOnly)
                                    If nPntHdrid > 0 Then DisplayDetail(nPntHdrid, "", False, "")
                                    Return False
                                End If
                            End If
                        End If
                        GoTo Sub3
                    End If

                    If frmPaymnetDlg._dtPym IsNot Nothing AndAlso frmPaymnetDlg._dtPym.Rows.Count > 0 Then
                        ' Adds up trnpymPoint over every payment row whose type is the redeem
                        ' type: rows of 50 and 30 points redeem 80.
                        Dim drRows() As DataRow = frmPaymnetDlg._dtPym.Select("trnpymType=" & frmPaymnetDlg._nCustRedeemPymtypeid)
                        If drRows.Length > 0 Then
                            Dim nRePoint As Integer = 0
                            For ni = 0 To drRows.Length - 1
                                nRePoint += drRows(ni)("trnpymPoint")
                            Next
                            If clsCustPoint.InsertCstPoint(_dtOdrHdr.Rows(0)("cstid"), nRePoint, nTrnhdrids(0), enumCustPointTransType.Redeem, nCstPymid, decDebitBalance, gnBchid, "") = False Then
                                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "NoInternetConnectionPaymentFail", ""), MsgBoxStyle.OkOnly)
                                If nPntHdrid > 0 Then DisplayDetail(nPntHdrid, "", False, "")
                                Return False
                            End If
                        End If
                    Else
                        ' Without payment lines, points are redeemed only when the dialog's own
                        ' type is the redeem type and the point count is positive.
                        If frmPaymnetDlg._PymTypeid = frmPaymnetDlg._nCustRedeemPymtypeid AndAlso frmPaymnetDlg._nCustRedeemPoint > 0 Then
                            If clsCustPoint.InsertCstPoint(_dtOdrHdr.Rows(0)("cstid"), frmPaymnetDlg._nCustRedeemPoint, nTrnhdrids(0), enumCustPointTransType.Redeem, nCstPymid, decDebitBalance, gnBchid, "") = False Then
                                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "NoInternetConnectionPaymentFail", ""), MsgBoxStyle.OkOnly)
                                If nPntHdrid > 0 Then DisplayDetail(nPntHdrid, "", False, "")
                                Return False
                            End If
                        End If
                    End If

                    ' After any redemption, a sales record with 0 points is written, and its
                    ' remarks text replaces the header remarks.
                    If clsCustPoint.InsertCstPoint(_dtOdrHdr.Rows(0)("cstid"), 0, nTrnhdrids(0), enumCustPointTransType.Sales, nCstPymid, decDebitBalance, gnBchid, "") Then
                        dtTrnHdr.Rows(0)("trnhdrRemarks") = clsCustPoint.GetTransRemarks(nTrnhdrids(0))
                    Else
                        dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "NoInternetConnectionPaymentFail", ""), MsgBoxStyle.OkOnly)
                        If nPntHdrid > 0 Then DisplayDetail(nPntHdrid, "", False, "")
                        Return False
                    End If
                End If
            End If

' Reached by falling through the point block or by the GoTo above.
Sub3:
            Try
                dtStart = Now
                ' Drawer is not opened for IBPay, point redeem or SMS deposit payments; otherwise
                ' an empty print opens it once, on the first payment row whose type is set to open
                ' the drawer.
                If Not (BillType = enumBillType.IBPay Or BillType = enumBillType.PointRedeem Or bNeedMemberCreditToDeposit) Then
                    If frmPaymnetDlg._dtPym IsNot Nothing AndAlso frmPaymnetDlg._dtPym.Rows.Count > 0 Then
                        For nI = 0 To frmPaymnetDlg._dtPym.Rows.Count - 1
                            If clsCommon.GetPymTypeOpenDrawer(frmPaymnetDlg._dtPym.Rows(nI)("trnpymType")) Then
                                clsPrintDoc.PrintEmpty()
                                clsCommon.LogException("Payment Check 3 : Trigger Drawer ", Nothing, "")
                                Exit For
                            End If
                        Next
                    Else
                        If clsCommon.GetPymTypeOpenDrawer(dtTrnHdr.Rows(0)("trnhdrPymType")) Then
                            clsPrintDoc.PrintEmpty()
                            clsCommon.LogException("Payment Check 3 : Trigger Drawer ", Nothing, "")
                        End If
                    End If
                End If

                ' Sticker uses the first transaction id; the receipt is printed for every id
                ' SplitCashNew returned. Print errors only show a message, and the method carries
                ' on.
                PrintSticker_2(nTrnhdrids(0))

                If gnAskPrintReceipt = enumAskPrintReceipt.NoAsk Then 'No Ask
                    ' Printing follows gnAskPrintReceipt: print without asking, or ask first and
                    ' print only on OK.
                    clsPrintShare.RcpPrint(Me, nTrnhdrids, enumReceiptPaperType.UseDefault, 0, False, enumSendPostchatType.PostchatAndPrint)
                ElseIf gnAskPrintReceipt = enumAskPrintReceipt.AskBeforPrint AndAlso dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "PrintReceipt", ""), MsgBoxStyle.OkCancel) = vbOK Then
                    clsPrintShare.RcpPrint(Me, nTrnhdrids, enumReceiptPaperType.UseDefault, 0, False, enumSendPostchatType.PostchatAndPrint)
                End If

                ts = Now - dtStart
                clsCommon.LogException("-----RcpPrint 1---TotalMilliseconds--- : " & ts.TotalMilliseconds & " ", Nothing, "")

                dtStart = Now

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try

            Dim decPym As Decimal = 0
            Try
                ' IBPay shows no payment or change, and point redeem and SMS deposit show the
                ' total with no change. Cash change here is tender less the unrounded
                ' decRoundAmount, while trnhdrPymChgAmt above used the rounded amount.
                If BillType = enumBillType.IBPay Then
                    decPym = 0
                    decChange = 0
                ElseIf BillType = enumBillType.PointRedeem Or bNeedMemberCreditToDeposit Then
                    decPym = frmPaymnetDlg._decTotalAmt
                    decChange = 0
                Else
                    decPym = frmPaymnetDlg._decPaymentAmt
                    decChange = frmPaymnetDlg._decPaymentAmt - decRoundAmount
                End If
                SetCustDisp(1, "Payment:  " & decPym.ToString(gszCurrencyFormat), ContentAlignment.TopRight)
                SetCustDisp(2, "Change :  " & decChange.ToString(gszCurrencyFormat), ContentAlignment.TopRight)
                ' Only called when a customer display object exists.
                If _gcVFD IsNot Nothing Then _gcVFD.HoldMsg(10000)
                Me.Activate()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try

            '20231128 SMS after payment successful
            If gnMustEnterCaptain = 5 Then
                Dim dt As New DataTable
                ' The user's usrPrinterName field is read as the SMS target and used only when
                ' longer than 8 characters; single quotes in the user name are doubled for the
                ' query.
                If mdSQLFillData("Select usrPrinterName from VUser where usrName=N'" & _dtOdrHdr.Rows(0)("BillUserName").ToString.Replace("'", "''") & "' and bchid=" & gnBchid & "", dt, False, Nothing) Then
                    If dt.Rows.Count > 0 AndAlso dt.Rows(0)("usrPrinterName") IsNot DBNull.Value Then
                        Dim szPrinterName As String = dt.Rows(0)("usrPrinterName")
                        If szPrinterName.Length > 8 Then
                            Dim ds As New DataSet
                            ' SMS is sent only when the transaction's commission sum is non-zero;
                            ' the text combines receipt string, round amount and commission, each
                            ' with two decimals.
                            If mdSQLFillData("Select SUM(trndtlCommission) from TTrnDtl where trnhdrid=" & nTrnhdrids(0) & "; " & vbCrLf &
                                             "Select trnhdrRcpStr, trnhdrRoundAmt from TTrnHdr where trnhdrid=" & nTrnhdrids(0) & "; " & vbCrLf, ds, False, Nothing) AndAlso ds.Tables(0).Rows(0)(0) <> 0.0 Then
                                Dim szMsg2 As String = "Outlet " & ds.Tables(1).Rows(0)("trnhdrRcpStr") & " RM" & CDec(ds.Tables(1).Rows(0)("trnhdrRoundAmt")).ToString("0.00") & " Of Point " & CDec(ds.Tables(0).Rows(0)(0)).ToString("0.00")
                                Call DoSendSMS(Me, szPrinterName, _dtOdrHdr.Rows(0)("BillUserName"), szMsg2)
                            End If
                        End If
                    End If
                End If
            End If

            Try
                Dim frmPyView As New dlgOrder_PymChg
                frmPyView.lbPym.Text = decPym.ToString("#,##0.00;-#,##0.00")
                frmPyView.lbChg.Text = decChange.ToString("#,##0.00;-#,##0.00")
                ' Amount shown is the stored round amount less the member total, matching what the
                ' dialog collected.
                frmPyView.lbAmt.Text = mdUtil.mdVal(dtTrnHdr.Rows(0)("trnhdrRoundAmt") - decMemberTotalAmount).ToString("#,##0.00;-#,##0.00")

                frmPyView._lstPntHdrid = nTrnhdrids
                frmPyView.StartPosition = FormStartPosition.CenterParent
                frmPyView.ShowDialog(Me)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try

            Try

                ' Clears deposit, reference, remarks and terminal fields so the next bill starts
                ' without them.
                _decDepositAmt = 0
                _szDepositRcpStr = ""
                _dtTrnHdr.Rows(0)("trnhdrRefNo") = ""
                _dtTrnHdr.Rows(0)("trnhdrRemarks") = ""
                _dtTrnHdr.Rows(0)("trnhdrDpstRefid") = System.DBNull.Value
                _dtTrnHdr.Rows(0)("trnhdrRemarks") = System.DBNull.Value

                _dtTrnHdr.Rows(0)("trnpymUniqueId") = DBNull.Value
                _dtTrnHdr.Rows(0)("trnpymTerminalId") = DBNull.Value
                _dtTrnHdr.Rows(0)("trnpymApprovalCode") = DBNull.Value
                _dtTrnHdr.Rows(0)("trnpymInvNo") = DBNull.Value
                _dtTrnHdr.Rows(0)("trnpymIssuerId") = DBNull.Value
                _dtTrnHdr.Rows(0)("trnpymIssuerName") = DBNull.Value
                _dtTrnHdr.Rows(0)("trnpymTranId") = DBNull.Value
                _dtTrnHdr.Rows(0)("trnpymRefNo") = DBNull.Value
                _dtTrnHdr.Rows(0)("trnpymStan") = DBNull.Value
                _dtTrnHdr.Rows(0)("trnpymCCType") = 0

                ' Retail start-up types clear the screen for the next customer and restart the
                ' customer and queue timers when they apply; table modes disable the table and
                ' open table selection.
                If gStartUpType = enumStartUpType.POS_Retail Or gStartUpType = enumStartUpType.POS_WithProp Or gStartUpType = enumStartUpType.POS_RetailBarcode Or gStartUpType = enumStartUpType.POS_RetailNoInventory Then
                    Try
                        Call DisplayDetail(0, "", True, "")
                        EnableTable(True)
                        InitCust()
                        Call LVRefresh()
                        lbItemMsg.Text = ""
                        If _nUIShowCustDlg Then
                            If gStartUpType = enumStartUpType.POS_Retail Then tmCst.Start()
                        End If
                        If gnQueueNoType <> QueueNoType.QueueNoNone Then
                            tmQueue.Start()
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                    End Try
                Else
                    Try
                        EnableTable(False)
                        LVRefresh()
                        btTableSel.PerformClick()
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                    End Try
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try

            ' Success leaves here, so the failure handling below runs only when SplitCashNew
            ' returns False.
            Return True
        End If

        Me.Activate()
        ' szMsg holds the reason set by SplitCashNew.
        Call dlgMsgBox.ShowMsg(Me, szMsg, MsgBoxStyle.OkOnly)

        _dtTrnHdr.Rows(0)("trnpymUniqueId") = DBNull.Value
        _dtTrnHdr.Rows(0)("trnpymTerminalId") = DBNull.Value
        _dtTrnHdr.Rows(0)("trnpymApprovalCode") = DBNull.Value
        _dtTrnHdr.Rows(0)("trnpymInvNo") = DBNull.Value
        _dtTrnHdr.Rows(0)("trnpymIssuerId") = DBNull.Value
        _dtTrnHdr.Rows(0)("trnpymIssuerName") = DBNull.Value
        _dtTrnHdr.Rows(0)("trnpymTranId") = DBNull.Value
        _dtTrnHdr.Rows(0)("trnpymRefNo") = DBNull.Value
        _dtTrnHdr.Rows(0)("trnpymStan") = DBNull.Value
        _dtTrnHdr.Rows(0)("trnpymCCType") = 0

        ' Leaves with the Boolean default, False.
        Exit Function

ShowPaymentScreenAndOrder:
        If bNeedMemberCreditToDeposit Then
            ' On a cancelled SMS payment, the code entered in the dialog is kept on the header and
            ' saved when the order already has an id, so the next attempt fills it in again.
            _dtOdrHdr.Rows(0)("odrhdrSmsCode") = frmPaymnetDlg._szSmsCode
            If _dtOdrHdr.Rows(0)("odrhdrid") > 0 Then
                Call Save("Order", Nothing, Nothing, Nothing, True, False, False)
            End If
        End If
        Return False

    End Function

End Class
