' Saves the current order as an invoice transaction and prints its receipt. It asks for a remark,
' shows the rounded total on the customer display, then fills the transaction header with service
' charge, tax, rounding and totals before passing the order and header tables to
' clsDBExec.SplitCashNew. On success the integer list that call fills is sent to the receipt
' printer, and the form's own order and transaction rows are reset for the next order. On failure
' the error text from the save is shown and False is returned.
Partial Public Class frmMainRetail
    Inherits System.Windows.Forms.Form

#Region "Invoice"

    ''' <summary>
    ''' Save the current order as an invoice and print the receipt
    ''' </summary>
    Public Function SaveInvoice(ByVal fParent As Form, ByRef dtOdrHdr As DataTable, ByRef dtOdrDtl As DataTable, ByRef dtOdrDtlRowVer As DataTable,
                                                                    ByRef dtTrnHdr As DataTable, ByRef decChange As Decimal) As Boolean

        Using dlgOrder_InvRemark As New dlgOrder_InvRemark

            ' Cancelling the remark dialog returns False before any header field is changed or
            ' anything is saved.
            If dlgOrder_InvRemark.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                dtTrnHdr.Rows(0)("trnhdrRemarks") = dlgOrder_InvRemark.txtMsg.Text.Trim
            Else
                Return False
            End If
        End Using

        SetCustDisp(1, "Total:", ContentAlignment.TopLeft)
        SetCustDisp(2, _decRoundAmount.ToString(gszCurrencyFormat), ContentAlignment.TopRight)

        Me.Refresh()

        dtTrnHdr.Rows(0)("trnhdrType") = enumTrnHdrLineType.HdrLineInvoice

        ' The service charge applies only when its rate is above zero and either auto service fee
        ' is off or the order number does not start with "TA". For example, with auto fee on,
        ' order "TA0012" gets no fee.
        If ((Not CStr(_dtOdrHdr.Rows(0)("odrhdrOrderNo")).StartsWith("TA") AndAlso gbAutoSvcFee) OrElse (Not gbAutoSvcFee)) AndAlso gdecSvcChgFee > 0 Then

            dtTrnHdr.Rows(0)("trnhdrServicePercent") = gdecSvcChgFee

            ' The fee is the rate taken as a percent of _decSvcChgAmt. For example, 200 at 10
            ' gives 20.
            dtTrnHdr.Rows(0)("trnhdrServiceFee") = (_decSvcChgAmt / 100) * gdecSvcChgFee

        Else

            dtTrnHdr.Rows(0)("trnhdrServicePercent") = 0
            dtTrnHdr.Rows(0)("trnhdrServiceFee") = 0
        End If

        If gdecTaxFee > 0 Then
            dtTrnHdr.Rows(0)("trnhdrTaxPercent") = gdecTaxFee
            ' Tax is worked out the same way from _decGovTaxAmt. For example, 150 at 6 gives 9.
            dtTrnHdr.Rows(0)("trnhdrTaxFee") = (_decGovTaxAmt / 100) * gdecTaxFee
        Else
            dtTrnHdr.Rows(0)("trnhdrTaxPercent") = 0
            dtTrnHdr.Rows(0)("trnhdrTaxFee") = 0
        End If

        dtTrnHdr.Rows(0)("trnhdrRefNo") = txtRefNo.Text

        ' Received and change amounts are zeroed, so this method records no payment.
        dtTrnHdr.Rows(0)("trnhdrPymRecvAmt") = 0
        dtTrnHdr.Rows(0)("trnhdrPymChgAmt") = 0
        dtTrnHdr.Rows(0)("trnhdrTotalAmt") = _decGrossAfterTaxAmount
        dtTrnHdr.Rows(0)("CardNum") = ""
        dtTrnHdr.Rows(0)("trnhdrRoundAmt") = clsCommon.GetRoundAmt(_decRoundAmount)
        dtTrnHdr.Rows(0)("trnhdrGrossAmt") = _decGrossAmount
        dtTrnHdr.Rows(0)("trnhdrHide") = (False)

        Dim szErrMsg As String = ""

        Dim lstTrnHdr As New List(Of Integer)
        Dim bReturnItem As Boolean

        ' bReturnItem is True only for the three retail start-up types and eyewear. It is passed
        ' straight to SplitCashNew.
        If gStartUpType = enumStartUpType.POS_Retail _
            Or gStartUpType = enumStartUpType.POS_RetailBarcode _
            Or gStartUpType = enumStartUpType.POS_RetailNoInventory _
            Or gStartUpType = enumStartUpType.POS_Eyewear Then

            bReturnItem = True

        Else

            bReturnItem = False

        End If

        ' SplitCashNew writes any error text into szErrMsg and fills lstTrnHdr, which the receipt
        ' print call then uses.
        If clsDBExec.SplitCashNew(dtOdrHdr, dtOdrDtl, dtOdrDtlRowVer, Nothing, Nothing, "SplitCash", glUsrName, szErrMsg, lstTrnHdr, dtTrnHdr, Nothing, True, bReturnItem, "", "") = True Then

            clsPrintShare.RcpPrint(Me, lstTrnHdr, enumReceiptPaperType.A4PaperShowPreview, gnBchid, False, enumSendPostchatType.PostchatAndPrint)


            ' Errors while resetting are only shown to the user. The method still returns True
            ' because the invoice has already been saved.
            Try
                '' clear data for Inv
                _dtOdrHdr.Rows(0)("odrhdrMinusAmtBeforeTax") = 0
                _dtOdrHdr.Rows(0)("odrhdrMinusAmtAfterTax") = 0
                _dtOdrHdr.Rows(0)("odrhdrDiscountAmtBeforeTax") = 0
                _dtOdrHdr.Rows(0)("odrhdrDiscountAmtAfterTax") = 0
                _dtOdrHdr.Rows(0)("odrhdrEodrRefid") = DBNull.Value
                _dtOdrHdr.Rows(0)("odrhdrDvAddr") = DBNull.Value
                _dtOdrHdr.Rows(0)("odrhdrDvMemo") = DBNull.Value
                _dtOdrHdr.Rows(0)("odrhdrEodrRefNo") = DBNull.Value
                _dtOdrHdr.Rows(0)("odrhdrEodrName") = DBNull.Value
                _dtOdrHdr.Rows(0)("odrhdrEodrEmail") = DBNull.Value
                _dtOdrHdr.Rows(0)("odrhdrEodrPhone") = DBNull.Value
                _dtOdrHdr.Rows(0)("odrhdrEodrEnd") = 0
                _dtOdrHdr.Rows(0)("odrhdrBirthdayClaim") = DBNull.Value

                '' clear deposit
                _decDepositAmt = 0
                _dtDepositPym = Nothing

                '' clear Inv data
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

                ' The list view is redrawn after the order and transaction rows are cleared.
                LVRefresh()

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try

            Return True

        Else
            ' The form is brought to the front before the save error message is shown.
            Me.Activate()
            dlgMsgBox.ShowMsg(Me, szErrMsg, MsgBoxStyle.OkOnly)
            Return False

        End If

    End Function

#End Region

End Class
