' Settles a retail order as a cash-style sale. For some configurations it first checks that a
' customer is set and that the reference number is unused. It then shows the cash-receive dialog
' with amounts net of any deposit and fills the transaction header row with payment, service, tax
' and card-terminal fields. It can merge matching order lines before saving through
' clsDBExec.SplitCashNew, which returns the header ids used for points, receipt printing and the
' change dialog. After a successful save it posts customer points, prints, shows payment and
' change, and clears the per-order header and deposit state that the rest of the form reads.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils
Imports System.Runtime.CompilerServices
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports SecuGen.FDxSDKPro.Windows
Imports Newtonsoft.Json.Linq
Imports System.Drawing.Imaging
Imports DevExpress.XtraReports.Native
Imports Newtonsoft.Json
Imports System.Data.Common
Imports System.Data.SqlClient

Partial Public Class frmMainRetail
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The DataTables are edited in place and decChange is passed back to the caller. The method
    ''' reads both the dtOdrHdr parameter and the form's _dtOdrHdr field, and writes to both
    ''' dtTrnHdr and _dtTrnHdr, so the caller is expected to pass the form's own tables. Returns
    ''' True only after the save and the post-save steps have run. Early checks, a cancelled dialog,
    ''' a failed save or a failed points post all return False.
    ''' </summary>
    Public Function SaveCash(fParent As Form, ByRef dtOdrHdr As DataTable, ByRef dtOdrDtl As DataTable, ByRef dtOdrDtlRowVer As DataTable, ByRef dtTrnHdr As DataTable, ByRef decChange As Decimal) As Boolean

        ' Filled only when the payment covers the rounded total. Each entry is a detail id and its
        ' still-unpaid quantity (qty minus qty paid), and the two lists are passed to the gelato
        ' inventory save.
        Dim lstOdrDtlId As New List(Of Integer)
        Dim lstQty As New List(Of Decimal)
        ' Stays 0 unless the payment covers the rounded total. In that case the change fields
        ' below equal the whole payment.
        Dim decNewRoundAmount As Decimal = 0

        ' For key code pKhG54 or the eyewear startup type, a customer id of 0 blocks payment.
        If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            If dtOdrHdr.Rows(0)("cstid") = 0 Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "PleaseInputCustomer", ""), MsgBoxStyle.OkOnly)
                Return False
            End If
            ' Counts sales transactions (trnhdrType 1) that already carry this reference number.
            ' The user may still continue after the warning.
            If txtRefNo.Text.Trim <> "" Then
                Dim strSQL As String = " Select Count(*) from TTrnHdr Where trnhdrRefNo=N'" & txtRefNo.Text.Replace("'", "''") & "' and trnhdrType=1 " & vbCrLf
                Dim dtCount As New DataTable
                mdSqlComm.mdSQLFillData(strSQL, dtCount, False, Nothing)
                If mdVal(dtCount(0)(0)) > 0 Then
                    If dlgMsgBox.ShowMsg(Me, "RR No. already in used. Do you wish to continue?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Return False
                    End If
                End If
            End If
        End If

        ' Key codes Wa7jK and K5YqH also require a customer.
        If clsKeyCode.GetKeyCode = "Wa7jK" OrElse clsKeyCode.GetKeyCode = "K5YqH" Then
            If dtOdrHdr.Rows(0)("cstid") = 0 Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "PleaseInputCustomer", ""), MsgBoxStyle.OkOnly)
                Return False
            End If
        End If

        ' The Using block disposes the dialog on every exit, including the early Returns inside
        ' it.
        Using dlg As New dlgOrder_CashRecv
        ' In deposit mode the deposit already taken is subtracted from each amount the dialog
        ' shows. For example, a gross after tax of 100 with a deposit of 30 makes the dialog total
        ' 70.
        If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear OrElse gModuleType And enumModuleType.DepositSelectItem Then
            dlg._decTotalAmt = _decGrossAfterTaxAmount - _decDepositAmt
            dlg._decRoundAmt = _decRoundAmount - _decDepositAmt
            dlg._decGrossAmt = _decGrossAmount - _decDepositAmt
        Else
            dlg._decTotalAmt = _decGrossAfterTaxAmount
            dlg._decRoundAmt = _decRoundAmount
            dlg._decGrossAmt = _decGrossAmount
        End If
        SetCustDisp(1, "Total:", ContentAlignment.TopLeft)
        SetCustDisp(2, dlg._decRoundAmt.ToString(gszCurrencyFormat), ContentAlignment.TopRight)
        dlg._decTaxFee = gdecTaxFee

        ' Because And binds tighter than OrElse, the service percent is offered when auto service
        ' fee is off, or when it is on and the order number does not start with TA. A TA order
        ' with auto service fee on gets 0.
        If Not CStr(_dtOdrHdr.Rows(0)("odrhdrOrderNo")).StartsWith("TA") AndAlso gbAutoSvcFee OrElse gbAutoSvcFee = False Then
            If gdecSvcChgFee > 0 Then
                dlg._decSvcFee = gdecSvcChgFee
            Else
                dlg._decSvcFee = 0
            End If
        Else
            dlg._decSvcFee = 0
        End If

        dlg._decSvcChgAmt = _decSvcChgAmt
        dlg._decGovTaxAmt = _decGovTaxAmt
        dlg._szTblNo = CStr(_dtOdrHdr.Rows(0)("odrhdrOrderNo"))
        dlg._PymTypeid = 1
        dlg._nCstid = CType(_dtOdrHdr.Rows(0)("cstid"), Integer)
        dlg._odrhdrMinusAmtBeforeTax = CType(_dtOdrHdr.Rows(0)("odrhdrMinusAmtBeforeTax"), Decimal)
        dlg._odrhdrMinusAmtAfterTax = CType(_dtOdrHdr.Rows(0)("odrhdrMinusAmtAfterTax"), Decimal)
        dlg._odrhdrDiscountAmtBeforeTax = CType(_dtOdrHdr.Rows(0)("odrhdrDiscountAmtBeforeTax"), Decimal)
        dlg._odrhdrDiscountAmtAfterTax = CType(_dtOdrHdr.Rows(0)("odrhdrDiscountAmtAfterTax"), Decimal)
        dlg.StartPosition = FormStartPosition.CenterParent

        ' The point server is only probed for a real branch (not 0 or 9999), with the
        ' customer-point module on and a customer id above 1. The user may pay anyway when the
        ' probe fails.
        If gnBchid <> 9999 AndAlso gnBchid <> 0 AndAlso (gModuleType And enumModuleType.CustomerPoint) AndAlso _dtOdrHdr.Rows(0)("cstid") > 1 Then
            If clsCustPoint.TestConnection() = False Then
                If dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "NoInternetConnectionDoYouWishMakePayment", ""), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Return False
                End If
            End If
        End If

        ' A zero pre-tax gross skips the dialog through short-circuiting, so the dialog's fields
        ' keep the values set above.
        If _decGrossBeforeTaxAmount = 0 OrElse dlg.ShowDialog(fParent) = System.Windows.Forms.DialogResult.OK Then
            Refresh()

            ' For this key code, a customer picked inside the dialog is written back to the order
            ' header.
            If clsKeyCode.GetKeyCode = "qkg8E6c" Then
                _dtOdrHdr.Rows(0)("cstid") = dlg._nCstid
            End If

            ' For example, a total of 69.98 rounds to some amount R. A payment at or above R
            ' snapshots the unpaid quantities and makes R the amount the change is taken from.
            If dlg._decPaymentAmt >= clsCommon.GetRoundAmt(dlg._decTotalAmt) Then
                For i As Integer = 0 To dtOdrDtl.Rows.Count - 1
                    lstOdrDtlId.Add(dtOdrDtl.Rows(i)("odrdtlid"))
                    lstQty.Add(dtOdrDtl.Rows(i)("odrdtlQty") - dtOdrDtl.Rows(i)("odrdtlQtyPaid"))
                Next
                'Overwrite Round Amount 
                decNewRoundAmount = clsCommon.GetRoundAmt(dlg._decTotalAmt)
            End If

            ' In deposit mode the deposit's payment rows are merged into the dialog's payment
            ' table, so SplitCashNew records both.
            If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear OrElse gModuleType And enumModuleType.DepositSelectItem Then
                If Not IsNothing(_dtDepositPym) Then
                    ' When the dialog returned no payment rows, one row is built for this payment
                    ' at the rounded total. The header is marked Mix because it now holds deposit
                    ' rows plus this one.
                    If IsNothing(dlg._dtPym) OrElse dlg._dtPym.Rows.Count = 0 Then
                        If IsNothing(dlg._dtPym) Then
                            dlg._dtPym = New DataTable
                        End If
                        dlg._dtPym.Merge(_dtDepositPym)
                        Dim dr = dlg._dtPym.NewRow
                        dr("trnpymType") = dlg._PymTypeid
                        dr("trnpymNo") = dlg._szCardNum
                        dr("trnpymAmt") = clsCommon.GetRoundAmt(dlg._decTotalAmt)
                        dr("TypeString") = dlg._szPymTypeName
                        dlg._dtPym.Rows.Add(dr)
                        dtTrnHdr.Rows(0)("trnhdrPymType") = enumPymType.Mix
                    Else
                        ' When the dialog returned rows, the deposit rows are appended and the
                        ' header keeps the dialog's payment type.
                        dlg._dtPym.Merge(_dtDepositPym)
                        dtTrnHdr.Rows(0)("trnhdrPymType") = dlg._PymTypeid
                    End If
                Else
                    dtTrnHdr.Rows(0)("trnhdrPymType") = dlg._PymTypeid
                End If
            Else
                dtTrnHdr.Rows(0)("trnhdrPymType") = dlg._PymTypeid
            End If

            dtTrnHdr.Rows(0)("trnhdrType") = enumTrnHdrLineType.HdrLineSales
            ' The service fee is the percent of the service-charge base. For example, a base of
            ' 200 at 10 gives (200/100)*10 = 20.
            If dlg._decSvcFee > 0 Then
                dtTrnHdr.Rows(0)("trnhdrServicePercent") = dlg._decSvcFee
                dtTrnHdr.Rows(0)("trnhdrServiceFee") = (_decSvcChgAmt / 100) * dlg._decSvcFee
            Else
                dtTrnHdr.Rows(0)("trnhdrServicePercent") = 0
                dtTrnHdr.Rows(0)("trnhdrServiceFee") = 0
            End If

            ' The tax fee uses the same percent-of-base formula on _decGovTaxAmt.
            If dlg._decTaxFee > 0 Then
                dtTrnHdr.Rows(0)("trnhdrTaxPercent") = dlg._decTaxFee
                dtTrnHdr.Rows(0)("trnhdrTaxFee") = (_decGovTaxAmt / 100) * dlg._decTaxFee
            Else
                dtTrnHdr.Rows(0)("trnhdrTaxPercent") = 0
                dtTrnHdr.Rows(0)("trnhdrTaxFee") = 0
            End If
            dtTrnHdr.Rows(0)("trnhdrRefNo") = txtRefNo.Text
            ' In deposit mode the deposit is added back, so the header records the whole sale.
            ' With a deposit of 30 and a dialog total of 70, the stored total is 100 and the
            ' received amount is payment + 30. The change stays payment minus this payment's
            ' rounded amount.
            If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear OrElse gModuleType And enumModuleType.DepositSelectItem Then
                dtTrnHdr.Rows(0)("trnhdrPymRecvAmt") = dlg._decPaymentAmt + _decDepositAmt
                dtTrnHdr.Rows(0)("trnhdrPymChgAmt") = dlg._decPaymentAmt - clsCommon.GetRoundAmt(decNewRoundAmount)
                dtTrnHdr.Rows(0)("trnhdrTotalAmt") = dlg._decTotalAmt + _decDepositAmt
                dtTrnHdr.Rows(0)("CardNum") = dlg._szCardNum
                dtTrnHdr.Rows(0)("trnhdrRoundAmt") = clsCommon.GetRoundAmt(decNewRoundAmount + _decDepositAmt)
                dtTrnHdr.Rows(0)("trnhdrGrossAmt") = _decGrossAmount
                dtTrnHdr.Rows(0)("trnhdrHide") = False
            Else
                dtTrnHdr.Rows(0)("trnhdrPymRecvAmt") = dlg._decPaymentAmt
                dtTrnHdr.Rows(0)("trnhdrPymChgAmt") = dlg._decPaymentAmt - clsCommon.GetRoundAmt(decNewRoundAmount)
                dtTrnHdr.Rows(0)("trnhdrTotalAmt") = dlg._decTotalAmt
                dtTrnHdr.Rows(0)("CardNum") = dlg._szCardNum
                dtTrnHdr.Rows(0)("trnhdrRoundAmt") = clsCommon.GetRoundAmt(decNewRoundAmount)
                dtTrnHdr.Rows(0)("trnhdrGrossAmt") = _decGrossAmount
                dtTrnHdr.Rows(0)("trnhdrHide") = False
            End If

            ' Card-terminal reference fields are copied only when the dialog used that payment
            ' path. Otherwise they are nulled so values from a previous sale are not carried over.
            If dlg._bUseRevPay Then
                dtTrnHdr.Rows(0)("trnpymUniqueId") = dlg._szUniqueId
                dtTrnHdr.Rows(0)("trnpymTerminalId") = dlg._szTerminalId
                dtTrnHdr.Rows(0)("trnpymApprovalCode") = dlg._szApprovalCode
                dtTrnHdr.Rows(0)("trnpymInvNo") = dlg._szInvNo
                dtTrnHdr.Rows(0)("trnpymIssuerId") = dlg._szIssuerId
                dtTrnHdr.Rows(0)("trnpymIssuerName") = dlg._szIssuerName
                dtTrnHdr.Rows(0)("trnpymTranId") = dlg._szTranId
                dtTrnHdr.Rows(0)("trnpymRefNo") = dlg._szRefNo
                dtTrnHdr.Rows(0)("trnpymStan") = dlg._szSTAN
                dtTrnHdr.Rows(0)("trnpymCCType") = dlg._nCCType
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

            ' AcceptChanges runs before the copy so the copied rows are unchanged rows. The table
            ' is then cleared and rebuilt from the copy, merging rows as it goes.
            If gbCombineItemAfterCash Then
                dtOdrDtl.AcceptChanges()
                Dim dtNew As DataTable = dtOdrDtl.Copy
                dtOdrDtl.Clear()
                Dim blnImport As Boolean = True
                Dim intMergeRow As Integer = 0
                For i As Integer = 0 To dtNew.Rows.Count - 1
                    intMergeRow = 0
                    Dim dr As DataRow = dtNew.Rows(i)
                    If dtOdrDtl.Rows.Count = 0 Then
                        dtOdrDtl.ImportRow(dr)
                    Else


                        blnImport = True
                        For j As Integer = 0 To dtOdrDtl.Rows.Count - 1
                            ' A row merges into the first earlier row that matches on item,
                            ' display flag, price and the property add, minus and minus-percent
                            ' amounts. A null unit name on either side counts as a match. The
                            ' read-only flag must be null on both rows or equal on both.
                            If dr("stoitmid") = dtOdrDtl(j)("stoitmid") AndAlso dr("odrdtlDisp") = dtOdrDtl(j)("odrdtlDisp") Then

                                If dr("odrdtlUnitName") Is DBNull.Value OrElse dtOdrDtl(j)("odrdtlUnitName") Is DBNull.Value OrElse dr("odrdtlUnitName") = dtOdrDtl(j)("odrdtlUnitName") Then


                                    If dr("odrdtlPrice") = dtOdrDtl(j)("odrdtlPrice") AndAlso dr("odrdtlPropAddAmt") = dtOdrDtl(j)("odrdtlPropAddAmt") AndAlso dr("odrdtlPropMinusAmt") = dtOdrDtl(j)("odrdtlPropMinusAmt") AndAlso dr("odrdtlPropMinusPercent") = dtOdrDtl(j)("odrdtlPropMinusPercent") Then

                                        If (dr("odrdtlReadOnly") Is System.DBNull.Value AndAlso (dtOdrDtl(j)("odrdtlReadOnly") Is System.DBNull.Value)) OrElse (dr("odrdtlReadOnly") IsNot System.DBNull.Value AndAlso dtOdrDtl(j)("odrdtlReadOnly") IsNot System.DBNull.Value AndAlso dr("odrdtlReadOnly") = dtOdrDtl(j)("odrdtlReadOnly")) Then
                                            intMergeRow = j
                                            blnImport = False
                                            Exit For
                                        End If
                                    End If
                                End If
                            End If
                        Next

                        If blnImport Then
                            dtOdrDtl.ImportRow(dr)
                        Else

                            ' Merging adds quantity, line amount and SST amount. For example, two
                            ' matching rows of qty 1 and qty 2 become one row of qty 3, with their
                            ' amounts summed.
                            dtOdrDtl(intMergeRow)("odrdtlQty") += dr("odrdtlQty")
                            dtOdrDtl(intMergeRow)("odrdtlLineAmt") += dr("odrdtlLineAmt")
                            dtOdrDtl(intMergeRow)("odrdtlSSTAmt") += dr("odrdtlSSTAmt")
                        End If
                    End If
                Next
                ' Marks the rebuilt rows unchanged once more after the merge edits.
                dtOdrDtl.AcceptChanges()
            End If

            Dim nUpPoint As Integer = 0
            Dim dNewBalancePoint As Decimal = 0
            Dim strErr As String = ""
            Dim lstPntHdrid As New List(Of Integer)
            Dim bCombineSales As Boolean

            ' The retail, retail-barcode, retail-no-inventory and eyewear startup types ask
            ' SplitCashNew to combine sales.
            If gStartUpType = enumStartUpType.POS_Retail Or gStartUpType = enumStartUpType.POS_RetailBarcode Or gStartUpType = enumStartUpType.POS_RetailNoInventory Or gStartUpType = enumStartUpType.POS_Eyewear Then
                bCombineSales = True
            Else
                bCombineSales = False
            End If
            ' On success SplitCashNew fills lstPntHdrid, and the points, printing and change
            ' dialog below read it. On failure it puts the message in strErr, which the Else
            ' branch shows.
            If clsDBExec.SplitCashNew(dtOdrHdr, dtOdrDtl, dtOdrDtlRowVer, Nothing, Nothing, "SplitCash", glUsrName, strErr, lstPntHdrid, dtTrnHdr, dlg._dtPym, True, bCombineSales, "", "") Then
                'Begin process points.

                If clsKeyCode.GetKeyCode = "ChkE46" Then
                    _clsGelato.SaveInventory(dtOdrHdr, dtOdrDtl, dtOdrDtlRowVer, lstOdrDtlId, lstQty, "SplitCash", glUsrName, strErr, lstPntHdrid, dtTrnHdr, dlg._dtPym, True)
                End If


                ' Points apply only with the customer-point module and a customer id above 1.
                If gModuleType And enumModuleType.CustomerPoint AndAlso _dtOdrHdr.Rows(0)("cstid") > 1 Then
                    Dim strPntErr As String = ""
                    ' Redeemed points are the sum of trnpymPoint over every payment row whose type
                    ' is the redeem payment type. A single non-table redeem payment uses the
                    ' dialog's point count instead. Each redeem post is tied to lstPntHdrid(0).
                    If Not IsNothing(dlg._dtPym) AndAlso dlg._dtPym.Rows.Count > 0 Then
                        Dim drRedeem() = dlg._dtPym.Select("trnpymType=" & dlg._nCustRedeemPymtypeid)
                        If drRedeem.Length > 0 Then
                            Dim nRedeemPoint As Integer = 0
                            For i As Integer = 0 To drRedeem.Length - 1
                                nRedeemPoint += drRedeem(i)("trnpymPoint")
                            Next
                            If Not clsCustPoint.InsertCstPoint(_dtOdrHdr.Rows(0)("cstid"), nRedeemPoint, lstPntHdrid(0), enumCustPointTransType.Redeem, nUpPoint, dNewBalancePoint, gnBchid, "") Then
                                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "NoInternetConnectionPaymentFail", ""), MsgBoxStyle.OkOnly)
                                Return False
                            End If
                        End If
                    ElseIf dlg._PymTypeid = dlg._nCustRedeemPymtypeid Then
                        If dlg._nCustRedeemPoint > 0 Then
                            If Not clsCustPoint.InsertCstPoint(_dtOdrHdr.Rows(0)("cstid"), dlg._nCustRedeemPoint, lstPntHdrid(0), enumCustPointTransType.Redeem, nUpPoint, dNewBalancePoint, gnBchid, "") Then
                                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "NoInternetConnectionPaymentFail", ""), MsgBoxStyle.OkOnly)
                                Return False
                            End If
                        End If
                    End If

                    ' Apart from key codes Wa7jK and K5YqH, a sales entry with 0 points is posted.
                    ' The returned balance is written into the header remarks, so a failed post
                    ' returns False.
                    If clsKeyCode.GetKeyCode <> "Wa7jK" AndAlso clsKeyCode.GetKeyCode <> "K5YqH" Then
                        If clsCustPoint.InsertCstPoint(_dtOdrHdr.Rows(0)("cstid"), 0, lstPntHdrid(0), enumCustPointTransType.Sales, nUpPoint, dNewBalancePoint, gnBchid, "") Then
                            dtTrnHdr.Rows(0)("trnhdrRemarks") = gszCustPointBalanceWording & " : " & CInt(dNewBalancePoint).ToString
                        Else
                            If strPntErr = "" Then
                                strPntErr = mdTools.mdGetLangString("Global", "NoInternetConnectionPaymentFail", "")
                            End If
                            dlgMsgBox.ShowMsg(Me, strPntErr, MsgBoxStyle.OkOnly)
                            Return False
                        End If
                    End If
                End If

                _dtTrnHdr.Rows(0)("trnhdrType") = enumTrnHdrLineType.HdrLineSales
                Me.BackColor = Color.DarkSlateGray
                Try
                    ' At most one PrintEmpty call is made. With payment rows it happens for the
                    ' first row whose type GetPymTypeOpenDrawer flags, otherwise the header's
                    ' payment type decides.
                    If Not IsNothing(dlg._dtPym) AndAlso dlg._dtPym.Rows.Count > 0 Then
                        For i As Integer = 0 To dlg._dtPym.Rows.Count - 1
                            If clsCommon.GetPymTypeOpenDrawer(dlg._dtPym.Rows(i)("trnpymType")) = True Then
                                clsPrintDoc.PrintEmpty()
                                Exit For
                            End If
                        Next
                    Else
                        If clsCommon.GetPymTypeOpenDrawer(dtTrnHdr.Rows(0)("trnhdrPymType")) = True Then
                            clsPrintDoc.PrintEmpty()
                        End If
                    End If

                    ' A setting of 0 prints without asking, and AskBeforPrint asks first. Any
                    ' other value skips printing.
                    If gnAskPrintReceipt = 0 Then 'No asking
                        clsPrintShare.RcpPrint(Me, lstPntHdrid, enumReceiptPaperType.UseDefault, 0, False, enumSendPostchatType.PostchatAndPrint)
                    ElseIf gnAskPrintReceipt = enumAskPrintReceipt.AskBeforPrint Then
                        'Ask before print 
                        If dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "PrintReceipt", ""), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                            clsPrintShare.RcpPrint(Me, lstPntHdrid, enumReceiptPaperType.UseDefault, 0, False, enumSendPostchatType.PostchatAndPrint)
                        End If
                    End If

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                End Try
                Try
                    ' Change is the payment minus the rounded amount due, or the whole payment
                    ' when decNewRoundAmount stayed 0. The customer display is asked to hold the
                    ' message if a display object exists.
                    decChange = dlg._decPaymentAmt - decNewRoundAmount
                    SetCustDisp(1, "Payment:  " & dlg._decPaymentAmt.ToString(gszCurrencyFormat), ContentAlignment.TopRight)
                    SetCustDisp(2, "Change :  " & decChange.ToString(gszCurrencyFormat), ContentAlignment.TopRight)
                    _gcVFD?.HoldMsg(10000)

                    Activate()

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                End Try

                Dim dlgRep As New dlgOrder_PymChg

                Try
                    ' In deposit mode the amount label subtracts the deposit, so it shows only
                    ' what this payment covered, and repayment is turned off.
                    If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear OrElse gModuleType And enumModuleType.DepositSelectItem Then

                        dlgRep.lbPym.Text = mdVal(dlg._decPaymentAmt).ToString("#,##0.00;-#,##0.00")
                        dlgRep.lbChg.Text = decChange.ToString("#,##0.00;-#,##0.00")
                        dlgRep.lbAmt.Text = mdVal(dtTrnHdr.Rows(0)("trnhdrRoundAmt") - _decDepositAmt).ToString("#,##0.00;-#,##0.00")
                        dlgRep._lstPntHdrid = lstPntHdrid
                        dlgRep.StartPosition = FormStartPosition.CenterParent
                        dlgRep._bRepayment = False

                    Else

                        dlgRep.lbPym.Text = mdVal(dlg._decPaymentAmt).ToString("#,##0.00;-#,##0.00")
                        dlgRep.lbChg.Text = decChange.ToString("#,##0.00;-#,##0.00")
                        dlgRep.lbAmt.Text = mdVal(dtTrnHdr.Rows(0)("trnhdrRoundAmt")).ToString("#,##0.00;-#,##0.00")
                        dlgRep._lstPntHdrid = lstPntHdrid
                        dlgRep.StartPosition = FormStartPosition.CenterParent

                        ' Repayment is offered only when the setting allows it and a customer is
                        ' set.
                        If gbAllowRepayment AndAlso _dtOdrHdr.Rows(0)("cstid") > 0 Then
                            dlgRep._bRepayment = True
                        End If

                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                End Try

                Try
                    dlgRep.ShowDialog(Me)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                End Try
                ' This dialog is created outside a Using block, so it is disposed explicitly after
                ' being shown.
                dlgRep.Dispose()

                Try

                    ' The header discount, delivery, e-order and birthday fields are reset so the
                    ' next order starts clean. The deposit state is cleared here too, which stops
                    ' the next SaveCash from subtracting it again.
                    _dtOdrHdr.Rows(0)("odrhdrMinusAmtBeforeTax") = 0
                    _dtOdrHdr.Rows(0)("odrhdrMinusAmtAfterTax") = 0
                    _dtOdrHdr.Rows(0)("odrhdrDiscountAmtBeforeTax") = 0
                    _dtOdrHdr.Rows(0)("odrhdrDiscountAmtAfterTax") = 0

                    _dtOdrHdr.Rows(0)("odrhdrEodrRefid") = System.DBNull.Value
                    _dtOdrHdr.Rows(0)("odrhdrDvAddr") = System.DBNull.Value
                    _dtOdrHdr.Rows(0)("odrhdrDvMemo") = System.DBNull.Value

                    _dtOdrHdr.Rows(0)("odrhdrEodrRefNo") = System.DBNull.Value
                    _dtOdrHdr.Rows(0)("odrhdrEodrName") = System.DBNull.Value
                    _dtOdrHdr.Rows(0)("odrhdrEodrEmail") = System.DBNull.Value
                    _dtOdrHdr.Rows(0)("odrhdrEodrPhone") = System.DBNull.Value
                    _dtOdrHdr.Rows(0)("odrhdrEodrEnd") = 0
                    _dtOdrHdr.Rows(0)("odrhdrBirthdayClaim") = System.DBNull.Value


                    _decDepositAmt = 0
                    _dtDepositPym = Nothing

                    _dtTrnHdr.Rows(0)("trnhdrRefNo") = ""
                    _dtTrnHdr.Rows(0)("trnhdrRemarks") = ""
                    _dtTrnHdr.Rows(0)("trnhdrDpstRefid") = System.DBNull.Value
                    _dtTrnHdr.Rows(0)("trnpymUniqueId") = System.DBNull.Value
                    _dtTrnHdr.Rows(0)("trnpymTerminalId") = System.DBNull.Value
                    _dtTrnHdr.Rows(0)("trnpymApprovalCode") = System.DBNull.Value
                    _dtTrnHdr.Rows(0)("trnpymInvNo") = System.DBNull.Value
                    _dtTrnHdr.Rows(0)("trnpymIssuerId") = System.DBNull.Value
                    _dtTrnHdr.Rows(0)("trnpymIssuerName") = System.DBNull.Value
                    _dtTrnHdr.Rows(0)("trnpymTranId") = System.DBNull.Value
                    _dtTrnHdr.Rows(0)("trnpymRefNo") = System.DBNull.Value
                    _dtTrnHdr.Rows(0)("trnpymStan") = System.DBNull.Value
                    _dtTrnHdr.Rows(0)("trnpymCCType") = 0

                    ' The order view is refreshed, and when _nUIShowCustDlg is 1 the customer
                    ' timer is restarted.
                    LVRefresh()
                    If _nUIShowCustDlg = 1 Then
                        tmCst.Start()
                    End If

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                End Try
                Return True
            Else
                Activate()
                dlgMsgBox.ShowMsg(Me, strErr, MsgBoxStyle.OkOnly)
                _dtTrnHdr.Rows(0)("trnpymUniqueId") = System.DBNull.Value
                _dtTrnHdr.Rows(0)("trnpymTerminalId") = System.DBNull.Value
                _dtTrnHdr.Rows(0)("trnpymApprovalCode") = System.DBNull.Value
                _dtTrnHdr.Rows(0)("trnpymInvNo") = System.DBNull.Value
                _dtTrnHdr.Rows(0)("trnpymIssuerId") = System.DBNull.Value
                _dtTrnHdr.Rows(0)("trnpymIssuerName") = System.DBNull.Value
                _dtTrnHdr.Rows(0)("trnpymTranId") = System.DBNull.Value
                _dtTrnHdr.Rows(0)("trnpymRefNo") = System.DBNull.Value
                _dtTrnHdr.Rows(0)("trnpymStan") = System.DBNull.Value
                _dtTrnHdr.Rows(0)("trnpymCCType") = 0
                Return False
            End If
        End If
        End Using

        ' Reached when the receive dialog is not confirmed with OK.
        Return False
    End Function

End Class
