' Takes a cash payment for the current order on the retail touch form and saves it as a sale.
' SaveCash first checks the customer and the connection, then seeds a dlgOrder_CashRecv dialog
' with amounts held in form fields. After the dialog it fills the transaction header row from the
' dialog's results, can merge matching detail lines, and saves everything through
' clsDBExec.SplitCashNew. Only after a successful save does it post customer points, open the
' drawer, print, show the change and reset the form's discount, deposit and card-terminal state.
' It reads and writes shared form fields such as _dtOdrHdr, _dtTrnHdr, _decDepositAmt and
' _dtDepositPym, and global settings such as gModuleType.
#Region "Imports"

Imports System.Data
Imports System.Data.SqlClient
Imports sirPos.clsKeyCode

#End Region


Partial Public Class frmMainRetailTouch
    Inherits Form

    ''' <summary>
    ''' Returns True only when SplitCashNew succeeds and the later point postings succeed. decChange
    ''' is set only on that path, as the payment minus the collected amount. dtTrnHdr and dtOdrDtl
    ''' are changed in place, and dtOdrDtl may be rebuilt when lines are combined.
    ''' </summary>
    Public Function SaveCash(ByVal fParent As Form, ByRef dtOdrHdr As DataTable, ByRef dtOdrDtl As DataTable, ByRef dtOdrDtlRowVer As DataTable, ByRef dtTrnHdr As DataTable, ByRef decChange As Decimal) As Boolean
        ' the lstPntHdr is for multiple Trn from tableorder which need to combine different Order for 1 payment. 
        ' it is only return by SplitCash Procedure
        Dim lstOdrDtlid As New List(Of Integer)
        ' Holds the unpaid quantity of each detail line, in step with lstOdrDtlid: Qty minus
        ' QtyPaid, so a line with Qty 3 and QtyPaid 1 adds 2.
        Dim lstPaidQty As New List(Of Decimal)
        ' Stays 0 unless the payment covers the rounded total, and the change and header rounding
        ' below are worked out from it.
        Dim decollectPayment As Decimal = 0

        ' For these two key code values a sale cannot go ahead without a customer: a cstid of 0
        ' stops the method before any dialog opens.
        If clsKeyCode.GetKeyCode = "Wa7jK" OrElse clsKeyCode.GetKeyCode = "K5YqH" Then
            If dtOdrHdr.Rows(0)("cstid") = 0 Then
                dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "PleaseInputCustomer", ""), vbOKOnly)
                Return False
            End If
        End If

        ' In deposit mode the amounts given to the dialog are reduced by the deposit, so an order
        ' of 100.00 with a 30.00 deposit asks only for 70.00.
        Dim fSales As New dlgOrder_CashRecv
        If (gModuleType And enumModuleType.DepositSelectItem) <> 0 Then
            fSales._decTotalAmt = _decGrossAfterTaxAmount - _decDepositAmt
            fSales._decRoundAmt = _decRoundAmount - _decDepositAmt
            fSales._decGrossAmt = _decGrossAmount - _decDepositAmt
        Else
            fSales._decTotalAmt = _decGrossAfterTaxAmount
            fSales._decRoundAmt = _decRoundAmount
            fSales._decGrossAmt = _decGrossAmount
        End If
        SetCustDisp(1, "Total:", ContentAlignment.TopLeft)
        SetCustDisp(2, fSales._decRoundAmt.ToString(gszCurrencyFormat), ContentAlignment.TopRight)

        fSales._decTaxFee = gdecTaxFee
        ' AndAlso binds tighter than OrElse, so the fee applies when gdecSvcChgFee > 0 and either
        ' auto service fee is off, or it is on and the order number does not start with "TA". With
        ' auto on, order "TA12" gets a fee of 0.
        If (Not CType(_dtOdrHdr.Rows(0)("odrhdrOrderNo"), String).StartsWith("TA") AndAlso gbAutoSvcFee = True OrElse gbAutoSvcFee = False) AndAlso gdecSvcChgFee > 0 Then
            fSales._decSvcFee = gdecSvcChgFee
        Else
            fSales._decSvcFee = 0
        End If
        fSales._decSvcChgAmt = _decSvcChgAmt
        fSales._decGovTaxAmt = _decGovTaxAmt
        fSales._szTblNo = CType(_dtOdrHdr.Rows(0)("odrhdrOrderNo"), String)
        fSales._PymTypeid = 1
        fSales._nCstid = CType(_dtOdrHdr.Rows(0)("cstid"), Integer)
        fSales._odrhdrMinusAmtBeforeTax = CType(_dtOdrHdr.Rows(0)("odrhdrMinusAmtBeforeTax"), Decimal)
        fSales._odrhdrMinusAmtAfterTax = CType(_dtOdrHdr.Rows(0)("odrhdrMinusAmtAfterTax"), Decimal)

        fSales._odrhdrDiscountAmtBeforeTax = CType(_dtOdrHdr.Rows(0)("odrhdrDiscountAmtBeforeTax"), Decimal)
        fSales._odrhdrDiscountAmtAfterTax = CType(_dtOdrHdr.Rows(0)("odrhdrDiscountAmtAfterTax"), Decimal)

        fSales.StartPosition = FormStartPosition.CenterParent

        ' The connection check runs only when gnBchid is neither 9999 nor 0, customer points are
        ' enabled and a customer above 1 is set. The user may still go on without a connection.
        If gnBchid <> 9999 AndAlso gnBchid <> 0 Then
            If (gModuleType And enumModuleType.CustomerPoint) <> 0 AndAlso _dtOdrHdr.Rows(0)("cstid") > 1 AndAlso clsCustPoint.TestConnection = False Then
                Dim result As MsgBoxResult = dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "NoInternetConnectionDoYouWishMakePayment", ""), MsgBoxStyle.YesNo)
                If result <> MsgBoxResult.Yes Then
                    Return False
                End If
            End If
        End If

        ' OrElse short-circuits, so when the gross before tax is 0 the dialog is never shown and
        ' the code below uses the dialog's fields as they stand.
        If _decGrossBeforeTaxAmount = 0 OrElse fSales.ShowDialog(fParent) = DialogResult.OK Then
            Me.Refresh()
            ' For this key code value the customer picked inside the dialog is written back to the
            ' order header.
            If clsKeyCode.GetKeyCode = "qkg8E6c" Then
                _dtOdrHdr.Rows(0)("cstid") = fSales._nCstid
            End If
            '##1,If Bill OC Or OC Bill,  find out payment Amount >= total Order Details Amt, clear all Order_Det ( insert into odrdtlpaid and delete from odrdtl)
            '##2,If Bill OC Or OC Bill, find out payment Amount < total Order Details Amt, clear selected order Details only (insert into odrdtlpaid , Update odrdtl Qty, if Qty=0 delete record)
            '##3,if all Order_Det clear, set back Orderhdr Button"

            If fSales._decPaymentAmt >= clsCommon.GetRoundAmt(fSales._decTotalAmt) Then
                'Clear all '##1
                For i As Integer = 0 To dtOdrDtl.Rows.Count - 1
                    ' Runs only when the payment reaches the rounded total. Example: rounded total
                    ' 10.00 and payment 20.00 give decollectPayment 10.00. A payment of 8.00
                    ' leaves it at 0.
                    lstOdrDtlid.Add(CType(dtOdrDtl.Rows(i)("odrdtlid"), Integer))
                    lstPaidQty.Add(dtOdrDtl.Rows(i)("odrdtlQty") - dtOdrDtl.Rows(i)("odrdtlQtyPaid"))
                Next
                decollectPayment = clsCommon.GetRoundAmt(fSales._decTotalAmt)
            End If

            ' With no payment rows from the dialog, the deposit payments are merged in and a row
            ' for the dialog's single payment is added for the rounded total, so the header
            ' becomes a Mix payment. Otherwise the deposit rows join the dialog's rows and the
            ' header keeps the dialog's type.
            If (gModuleType And enumModuleType.DepositSelectItem) <> 0 AndAlso Not IsNothing(_dtDepositPym) Then
                Dim drPym As DataRow
                If IsNothing(fSales._dtPym) OrElse fSales._dtPym.Rows.Count = 0 Then
                    If IsNothing(fSales._dtPym) Then fSales._dtPym = New DataTable
                    fSales._dtPym.Merge(_dtDepositPym)

                    drPym = fSales._dtPym.NewRow
                    drPym("trnpymType") = fSales._PymTypeid
                    drPym("trnpymNo") = fSales._szCardNum
                    drPym("trnpymAmt") = clsCommon.GetRoundAmt(fSales._decTotalAmt)
                    drPym("TypeString") = fSales._szPymTypeName
                    fSales._dtPym.Rows.Add(drPym)
                    dtTrnHdr.Rows(0)("trnhdrPymType") = enumPymType.Mix
                Else
                    fSales._dtPym.Merge(_dtDepositPym)
                    dtTrnHdr.Rows(0)("trnhdrPymType") = fSales._PymTypeid
                End If
            Else
                dtTrnHdr.Rows(0)("trnhdrPymType") = fSales._PymTypeid
            End If

            ' The service and tax fees below are percentages of the base amounts held on the form.
            dtTrnHdr.Rows(0)("trnhdrType") = enumTrnHdrLineType.HdrLineSales

            If fSales._decSvcFee > 0 Then
                dtTrnHdr.Rows(0)("trnhdrServicePercent") = fSales._decSvcFee
                ' Example: a service charge base of 50.00 at 10 percent stores 5.00.
                dtTrnHdr.Rows(0)("trnhdrServiceFee") = (_decSvcChgAmt / 100) * fSales._decSvcFee
            Else
                dtTrnHdr.Rows(0)("trnhdrServicePercent") = 0
                dtTrnHdr.Rows(0)("trnhdrServiceFee") = 0
            End If

            If fSales._decTaxFee > 0 Then
                dtTrnHdr.Rows(0)("trnhdrTaxPercent") = fSales._decTaxFee
                ' Example: a tax base of 200.00 at 6 percent stores 12.00.
                dtTrnHdr.Rows(0)("trnhdrTaxFee") = (_decGovTaxAmt / 100) * fSales._decTaxFee
            Else
                dtTrnHdr.Rows(0)("trnhdrTaxPercent") = 0
                dtTrnHdr.Rows(0)("trnhdrTaxFee") = 0
            End If
            dtTrnHdr.Rows(0)("trnhdrRefNo") = txtRefNo.Text
            If (gModuleType And enumModuleType.DepositSelectItem) <> 0 Then
                ' The deposit is added back because the dialog worked on the amount net of the
                ' deposit. With deposit 30, dialog total 70 and payment 100, this stores received
                ' 130, change 30, total 100 and rounded amount 100.
                dtTrnHdr.Rows(0)("trnhdrPymRecvAmt") = fSales._decPaymentAmt + _decDepositAmt
                dtTrnHdr.Rows(0)("trnhdrPymChgAmt") = fSales._decPaymentAmt - clsCommon.GetRoundAmt(decollectPayment)
                dtTrnHdr.Rows(0)("trnhdrTotalAmt") = fSales._decTotalAmt + _decDepositAmt
                dtTrnHdr.Rows(0)("CardNum") = fSales._szCardNum
                dtTrnHdr.Rows(0)("trnhdrRoundAmt") = clsCommon.GetRoundAmt(decollectPayment + _decDepositAmt)
                dtTrnHdr.Rows(0)("trnhdrGrossAmt") = _decGrossAmount
                dtTrnHdr.Rows(0)("trnhdrHide") = False 'Do not hide trnHDR during deposit
            Else
                dtTrnHdr.Rows(0)("trnhdrPymRecvAmt") = fSales._decPaymentAmt
                dtTrnHdr.Rows(0)("trnhdrPymChgAmt") = fSales._decPaymentAmt - clsCommon.GetRoundAmt(decollectPayment)
                dtTrnHdr.Rows(0)("trnhdrTotalAmt") = fSales._decTotalAmt
                dtTrnHdr.Rows(0)("CardNum") = fSales._szCardNum
                dtTrnHdr.Rows(0)("trnhdrRoundAmt") = clsCommon.GetRoundAmt(decollectPayment)
                dtTrnHdr.Rows(0)("trnhdrGrossAmt") = _decGrossAmount
                dtTrnHdr.Rows(0)("trnhdrHide") = False 'Do not hide trnHDR during deposit
            End If

            'Update Bank Name/IssueID,...etc
            If fSales._bUseRevPay Then
                ' Card-terminal details come from the dialog only when it used that payment path.
                dtTrnHdr.Rows(0)("trnpymUniqueId") = fSales._szUniqueId
                dtTrnHdr.Rows(0)("trnpymTerminalId") = fSales._szTerminalId
                dtTrnHdr.Rows(0)("trnpymApprovalCode") = fSales._szApprovalCode
                dtTrnHdr.Rows(0)("trnpymInvNo") = fSales._szInvNo
                dtTrnHdr.Rows(0)("trnpymIssuerId") = fSales._szIssuerId
                dtTrnHdr.Rows(0)("trnpymIssuerName") = fSales._szIssuerName
                dtTrnHdr.Rows(0)("trnpymTranId") = fSales._szTranId
                dtTrnHdr.Rows(0)("trnpymRefNo") = fSales._szRefNo
                dtTrnHdr.Rows(0)("trnpymStan") = fSales._szSTAN
                dtTrnHdr.Rows(0)("trnpymCCType") = fSales._nCCType
            Else
                ' These are cleared otherwise, so no values from an earlier use of this row stay
                ' on a cash sale.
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
            If gbCombineItemAfterCash Then
                ' Changes are accepted before copying, so the imported rows carry no pending edits
                ' into the rebuilt table.
                dtOdrDtl.AcceptChanges()
                Dim dtTemp As DataTable
                dtTemp = dtOdrDtl.Copy
                dtOdrDtl.Clear()

                Dim nPos As Boolean = True
                Dim nCmbRowPos As Integer = 0
                Dim drTemp As DataRow

                ' Each source row is either imported as a new line or folded into the first line
                ' already kept that matches it. Example: two rows of the same item at the same
                ' price with Qty 1 and Qty 2 end as one row with Qty 3.
                For index As Integer = 0 To dtTemp.Rows.Count - 1
                    nCmbRowPos = 0
                    drTemp = dtTemp.Rows(index)
                    If dtOdrDtl.Rows.Count = 0 Then
                        dtOdrDtl.ImportRow(drTemp)
                    Else
                        nPos = True
                        For kk As Integer = 0 To dtOdrDtl.Rows.Count - 1
                            ' A match needs the same item and display value. A missing unit name
                            ' on either side still counts as equal.
                            If drTemp("stoitmid") = dtOdrDtl(kk)("stoitmid") AndAlso drTemp("odrdtlDisp") = dtOdrDtl(kk)("odrdtlDisp") Then
                                If (drTemp("odrdtlUnitName") Is DBNull.Value OrElse dtOdrDtl(kk)("odrdtlUnitName") Is DBNull.Value OrElse drTemp("odrdtlUnitName") = dtOdrDtl(kk)("odrdtlUnitName")) Then
                                    ' Price and every property add, minus and percent value must
                                    ' match exactly, so lines with different modifiers stay apart.
                                    If drTemp("odrdtlPrice") = dtOdrDtl(kk)("odrdtlPrice") AndAlso drTemp("odrdtlPropAddAmt") = dtOdrDtl(kk)("odrdtlPropAddAmt") AndAlso drTemp("odrdtlPropMinusAmt") = dtOdrDtl(kk)("odrdtlPropMinusAmt") AndAlso drTemp("odrdtlPropMinusPercent") = dtOdrDtl(kk)("odrdtlPropMinusPercent") Then
                                        ' The read-only flag must be missing on both rows, or
                                        ' present and equal on both.
                                        If drTemp("odrdtlReadOnly") Is DBNull.Value AndAlso dtOdrDtl(kk)("odrdtlReadOnly") Is DBNull.Value OrElse (drTemp("odrdtlReadOnly") IsNot DBNull.Value AndAlso dtOdrDtl(kk)("odrdtlReadOnly") IsNot DBNull.Value AndAlso drTemp("odrdtlReadOnly") = dtOdrDtl(kk)("odrdtlReadOnly")) Then
                                            nCmbRowPos = kk
                                            nPos = False
                                            Exit For
                                        End If
                                    End If
                                End If
                            End If
                        Next
                        If nPos Then
                            dtOdrDtl.ImportRow(drTemp)
                        Else
                            ' Only quantity, line amount and SST amount are summed. Every other
                            ' column keeps the value of the row that was kept first.
                            dtOdrDtl(nCmbRowPos)("odrdtlQty") += drTemp("odrdtlQty")
                            dtOdrDtl(nCmbRowPos)("odrdtlLineAmt") += drTemp("odrdtlLineAmt")
                            dtOdrDtl(nCmbRowPos)("odrdtlSSTAmt") += drTemp("odrdtlSSTAmt")
                        End If
                    End If
                Next
                ' Accepts the summed values so the rebuilt table has no pending changes.
                dtOdrDtl.AcceptChanges()
            End If

            Dim nRecOdrMaster As Integer = 0
            Dim decPntAmt As Decimal = 0
            Dim szErrMsg As String = ""
            Dim lstPntHdr As New List(Of Integer)

            Dim isCLickReport As Boolean

            ' The flag passed to SplitCashNew is True only for these six retail startup types.
            If gStartUpType = enumStartUpType.POS_Retail _
                    OrElse gStartUpType = enumStartUpType.POS_RetailBarcode _
                    OrElse gStartUpType = enumStartUpType.POS_RetailNoInventory _
                    OrElse gStartUpType = enumStartUpType.POS_Eyewear _
                    OrElse gStartUpType = enumStartUpType.POS_RetailTouchScreen _
                    OrElse gStartUpType = enumStartUpType.POS_RetailTouchScreenNoInventory Then
                isCLickReport = True
            Else
                isCLickReport = False
            End If

            ' On failure szErrMsg carries the message shown in the else branch. On success the
            ' later point and receipt steps use lstPntHdr, and the point postings read its first
            ' element.
            If clsDBExec.SplitCashNew(dtOdrHdr, dtOdrDtl, dtOdrDtlRowVer, Nothing, Nothing, "SplitCash", glUsrName, szErrMsg, lstPntHdr, dtTrnHdr, fSales._dtPym, True, isCLickReport, "", "") Then
                If (gModuleType And enumModuleType.CustomerPoint) <> 0 AndAlso _dtOdrHdr.Rows(0)("cstid") > 1 Then
                    Dim szErrData As String = ""
                    If fSales._dtPym IsNot Nothing AndAlso fSales._dtPym.Rows.Count > 0 Then
                        ' All payment rows of the redeem payment type are summed into one Redeem
                        ' posting. Rows of 100 and 50 points post 150.
                        Dim drPym As DataRow() = fSales._dtPym.Select("trnpymType=" & CType(fSales._nCustRedeemPymtypeid, String))
                        If drPym.Length > 0 Then
                            Dim nRedeemPoint As Integer = 0
                            For ii As Integer = 0 To drPym.Length - 1
                                nRedeemPoint += drPym(ii)("trnpymPoint")
                            Next
                            If Not clsCustPoint.InsertCstPoint(CInt(_dtOdrHdr.Rows(0)("cstid")), nRedeemPoint, lstPntHdr(0), enumCustPointTransType.Redeem, nRecOdrMaster, decPntAmt, gnBchid, "") Then
                                dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "NoInternetConnectionPaymentFail", ""), MsgBoxStyle.OkOnly)
                                Return False
                            End If
                        End If
                    Else
                        ' With no payment rows, redemption comes from the dialog's single payment,
                        ' and only when its type is the redeem type and the points are above 0.
                        If fSales._PymTypeid = fSales._nCustRedeemPymtypeid AndAlso fSales._nCustRedeemPoint > 0 Then
                            If Not clsCustPoint.InsertCstPoint(CInt(_dtOdrHdr.Rows(0)("cstid")), fSales._nCustRedeemPoint, lstPntHdr(0), enumCustPointTransType.Redeem, nRecOdrMaster, decPntAmt, gnBchid, "") Then
                                dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "NoInternetConnectionPaymentFail", ""), MsgBoxStyle.OkOnly)
                                Return False
                            End If
                        End If
                    End If

                    ' The Sales point posting is skipped for the two key code values checked at
                    ' the top. On success the balance returned in decPntAmt goes into the remarks
                    ' as an integer.
                    If clsKeyCode.GetKeyCode <> "Wa7jK" AndAlso clsKeyCode.GetKeyCode <> "K5YqH" Then
                        If clsCustPoint.InsertCstPoint(CInt(_dtOdrHdr.Rows(0)("cstid")), 0, lstPntHdr(0), enumCustPointTransType.Sales, nRecOdrMaster, decPntAmt, gnBchid, "") Then
                            dtTrnHdr.Rows(0)("trnhdrRemarks") = gszCustPointBalanceWording & " : " & Convert.ToInt32(decPntAmt).ToString
                        Else
                            ' This runs after SplitCashNew has already returned True, so a False
                            ' result here comes after the sale was saved.
                            If szErrData = "" Then szErrData = mdGetLangString("Global", "NoInternetConnectionPaymentFail", "")
                            dlgMsgBox.ShowMsg(Me, szErrData, MsgBoxStyle.OkOnly)
                            Return False
                        End If
                    End If
                End If
                _dtTrnHdr.Rows(0)("trnhdrType") = enumTrnHdrLineType.HdrLineSales
                Me.BackColor = Color.DarkSlateGray
                Try
                    ' The drawer is opened at most once: on the first payment row whose type opens
                    ' it, or else by the header's payment type.
                    If fSales._dtPym IsNot Nothing AndAlso fSales._dtPym.Rows.Count > 0 Then
                        For i As Integer = 0 To fSales._dtPym.Rows.Count - 1
                            If clsCommon.GetPymTypeOpenDrawer(CType(fSales._dtPym.Rows(i)("trnpymType"), Integer)) Then
                                clsPrintDoc.PrintEmpty()
                                Exit For
                            End If
                        Next
                    Else
                        If clsCommon.GetPymTypeOpenDrawer(CInt(dtTrnHdr.Rows(0)("trnhdrPymType"))) Then
                            clsPrintDoc.PrintEmpty()
                        End If
                    End If
                    ' Receipts are printed always, after a prompt, or not at all, depending on
                    ' gnAskPrintReceipt. A print error only shows a message and the method goes
                    ' on.
                    If gnAskPrintReceipt = enumAskPrintReceipt.AlwaysPrint Then
                        clsPrintShare.RcpPrint(Me, lstPntHdr, enumReceiptPaperType.UseDefault, 0, False, enumSendPostchatType.PostchatAndPrint)
                    ElseIf gnAskPrintReceipt = enumAskPrintReceipt.AskBeforPrint Then
                        If dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "PrintReceipt", ""), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                            clsPrintShare.RcpPrint(Me, lstPntHdr, enumReceiptPaperType.UseDefault, 0, False, enumSendPostchatType.PostchatAndPrint)
                        End If
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                End Try
                Try
                    ' With decollectPayment still 0, the change equals the whole payment.
                    decChange = fSales._decPaymentAmt - decollectPayment
                    SetCustDisp(1, "Payment:  " & fSales._decPaymentAmt.ToString(gszCurrencyFormat), ContentAlignment.TopRight)
                    SetCustDisp(2, "Change :  " & decChange.ToString(gszCurrencyFormat), ContentAlignment.TopRight)
                    ' Keeps the payment and change message on the customer display, passing 10000
                    ' to HoldMsg.
                    If Not _gcVFD Is Nothing Then _gcVFD.HoldMsg(10000)
                    Me.Activate()
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                End Try

                Dim dlgSales As New dlgOrder_PymChg
                Try
                    ' In deposit mode the amount shown leaves out the deposit that was added to
                    ' the stored rounded amount.
                    If (gModuleType And enumModuleType.DepositSelectItem) <> 0 Then
                        dlgSales.lbPym.Text = mdVal(fSales._decPaymentAmt).ToString("#,##0.00;-#,##0.00")
                        dlgSales.lbChg.Text = decChange.ToString("#,##0.00;-#,##0.00")
                        dlgSales.lbAmt.Text = mdVal(dtTrnHdr.Rows(0)("trnhdrRoundAmt") - _decDepositAmt).ToString("#,##0.00;-#,##0.00")
                        dlgSales._lstPntHdrid = lstPntHdr
                        dlgSales.StartPosition = FormStartPosition.CenterParent
                        dlgSales._bRepayment = False
                    Else
                        dlgSales.lbPym.Text = mdVal(fSales._decPaymentAmt).ToString("#,##0.00;-#,##0.00")
                        dlgSales.lbChg.Text = decChange.ToString("#,##0.00;-#,##0.00")
                        dlgSales.lbAmt.Text = mdVal(dtTrnHdr.Rows(0)("trnhdrRoundAmt")).ToString("#,##0.00;-#,##0.00")
                        dlgSales._lstPntHdrid = lstPntHdr
                        dlgSales.StartPosition = FormStartPosition.CenterParent
                        ' Repayment is offered only outside deposit mode, when gbAllowRepayment is
                        ' set and a customer is set.
                        If gbAllowRepayment AndAlso _dtOdrHdr.Rows(0)("cstid") > 0 Then
                            dlgSales._bRepayment = True
                        End If
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                End Try

                Try
                    dlgSales.ShowDialog(Me)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                End Try
                Try
                    ' Resets the form for the next order: discounts, deposit, reference, remarks
                    ' and card-terminal fields are cleared before the list is refreshed.
                    _dtOdrHdr.Rows(0)("odrhdrMinusAmtBeforeTax") = 0
                    _dtOdrHdr.Rows(0)("odrhdrMinusAmtAfterTax") = 0
                    _dtOdrHdr.Rows(0)("odrhdrDiscountAmtBeforeTax") = 0
                    _dtOdrHdr.Rows(0)("odrhdrDiscountAmtAfterTax") = 0
                    _decDepositAmt = 0
                    _dtDepositPym = Nothing
                    _dtTrnHdr.Rows(0)("trnhdrRefNo") = ""
                    _dtTrnHdr.Rows(0)("trnhdrRemarks") = ""
                    _dtTrnHdr.Rows(0)("trnhdrDpstRefid") = DBNull.Value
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
                    LVRefresh()
                    ' The customer timer is started only when _nUIShowCustDlg is 1.
                    If _nUIShowCustDlg = 1 Then
                        tmCst.Start()
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                End Try
                Return True
            Else
                ' When the save fails the error is shown and only the card-terminal fields are
                ' cleared. Amounts, discounts and the deposit stay as they were.
                Me.Activate()
                dlgMsgBox.ShowMsg(Me, szErrMsg, MsgBoxStyle.OkOnly)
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
                Return False
            End If
        Else
            ' When the dialog is cancelled nothing past the checks has been written, so the method
            ' returns False.
            Return False
        End If
    End Function

End Class
