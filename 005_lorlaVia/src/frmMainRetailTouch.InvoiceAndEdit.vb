' Turns the open order into a saved, printed invoice, lets the cashier change the quantity or
' price of an order line, and reads weight-scale barcodes. SaveInvoice asks for a remark, fills
' the single transaction header row, saves through clsDBExec.SplitCashNew, prints, and then clears
' order-level discounts and deposit state. The three edit methods apply the same checks in the
' same order: a row is selected, the row is not read-only, it is not a combo line, sent lines need
' permission, and paid lines are refused. They then edit the row, call AcceptChanges and
' LVRefresh. IsFlagCode takes its barcode layout from the first row of gdtScaleWeight.
Partial Public Class frmMainRetailTouch
    Inherits System.Windows.Forms.Form

    Public Function SaveInvoice(ByVal fParent As Form, ByRef dtOdrHdr As DataTable, ByRef dtOdrDtl As DataTable, ByRef dtOdrDtlRowVer As DataTable, ByRef dtTrnHdr As DataTable, ByRef decChange As Decimal) As Boolean
        Using dlg As New dlgOrder_InvRemark
        ' Cancelling the remark dialog stops the save before anything is written to the header or
        ' shown on the customer display.
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            dtTrnHdr.Rows(0).Item("trnhdrRemarks") = dlg.txtMsg.Text.Trim
        Else
            Return False
        End If
        End Using
        Dim list As New List(Of Integer)
        Dim listAmt As New List(Of Decimal)

        ' The customer display shows the rounded total before saving, and Refresh makes it paint
        ' before the blocking database call.
        SetCustDisp(1, "Total:", ContentAlignment.TopLeft)
        SetCustDisp(2, _decRoundAmount.ToString(gszCurrencyFormat), ContentAlignment.TopRight)

        Refresh()

        dtTrnHdr.Rows(0).Item("trnhdrType") = enumTrnHdrLineType.HdrLineInvoice
        ' AndAlso binds tighter than OrElse, so this reads as (not "TA" and auto fee) or (auto fee
        ' off). The service fee is skipped only when auto service fee is on and the order number
        ' starts with "TA".
        If Not CStr(_dtOdrHdr.Rows(0).Item("odrhdrOrderNo")).StartsWith("TA") AndAlso gbAutoSvcFee OrElse Not gbAutoSvcFee Then
            If gdecSvcChgFee > 0 Then
                dtTrnHdr.Rows(0).Item("trnhdrServicePercent") = gdecSvcChgFee
                ' The fee is a percentage of _decSvcChgAmt. For example, a base of 200 at 10
                ' percent stores 200 / 100 * 10 = 20.
                dtTrnHdr.Rows(0).Item("trnhdrServiceFee") = _decSvcChgAmt / 100 * gdecSvcChgFee
            Else
                dtTrnHdr.Rows(0).Item("trnhdrServicePercent") = 0
                dtTrnHdr.Rows(0).Item("trnhdrServiceFee") = 0
            End If
        Else
            dtTrnHdr.Rows(0).Item("trnhdrServicePercent") = 0
            dtTrnHdr.Rows(0).Item("trnhdrServiceFee") = 0
        End If
        If gdecTaxFee > 0 Then
            dtTrnHdr.Rows(0).Item("trnhdrTaxPercent") = gdecTaxFee
            ' Tax is worked out the same way from _decGovTaxAmt. A base of 200 at 6 percent gives
            ' 12. A zero or negative rate stores zero for both the percent and the fee.
            dtTrnHdr.Rows(0).Item("trnhdrTaxFee") = _decGovTaxAmt / 100 * gdecTaxFee
        Else
            dtTrnHdr.Rows(0).Item("trnhdrTaxPercent") = 0
            dtTrnHdr.Rows(0).Item("trnhdrTaxFee") = 0
        End If

        dtTrnHdr.Rows(0).Item("trnhdrRefNo") = txtRefNo.Text

        ' No payment is taken here, so the received and change amounts are stored as zero. The
        ' total is the gross after tax.
        dtTrnHdr.Rows(0).Item("trnhdrPymRecvAmt") = 0
        dtTrnHdr.Rows(0).Item("trnhdrPymChgAmt") = 0
        dtTrnHdr.Rows(0).Item("trnhdrTotalAmt") = _decGrossAfterTaxAmount
        dtTrnHdr.Rows(0).Item("CardNum") = ""
        dtTrnHdr.Rows(0).Item("trnhdrRoundAmt") = clsCommon.GetRoundAmt(_decRoundAmount)
        dtTrnHdr.Rows(0).Item("trnhdrGrossAmt") = _decGrossAmount
        dtTrnHdr.Rows(0).Item("trnhdrHide") = False

        Dim szMsg As String = ""
        Dim listPrimKey As New List(Of Integer)

        Dim bInventoryDedcutType As Boolean
        ' The inventory deduction flag is passed to SplitCashNew. It is true only for the retail,
        ' eyewear and touch-screen start-up types listed.
        If gStartUpType = enumStartUpType.POS_Retail OrElse gStartUpType = enumStartUpType.POS_RetailBarcode OrElse gStartUpType = enumStartUpType.POS_RetailNoInventory OrElse gStartUpType = enumStartUpType.POS_Eyewear OrElse gStartUpType = enumStartUpType.POS_RetailTouchScreen OrElse gStartUpType = enumStartUpType.POS_RetailTouchScreenNoInventory Then
            bInventoryDedcutType = True
        Else
            bInventoryDedcutType = False
        End If

        ' The key list given to SplitCashNew is the one handed to RcpPrint. szMsg carries the text
        ' shown if the save fails.
        If clsDBExec.SplitCashNew(dtOdrHdr, dtOdrDtl, dtOdrDtlRowVer, Nothing, Nothing, "SplitCash", glUsrName, szMsg, listPrimKey, dtTrnHdr, Nothing, True, bInventoryDedcutType, "", "") Then
            clsPrintShare.RcpPrint(Me, listPrimKey, enumReceiptPaperType.A4PaperShowPreview, gnBchid, False, enumSendPostchatType.PostchatAndPrint)

            ' The order-level discounts, deposit and reference number are cleared so the next
            ' order starts without them. An error here is only reported, and the method still
            ' returns True because the invoice is already saved.
            Try
                _dtOdrHdr.Rows(0).Item("odrhdrMinusAmtBeforeTax") = 0 'reset to 0
                _dtOdrHdr.Rows(0).Item("odrhdrMinusAmtAfterTax") = 0
                _dtOdrHdr.Rows(0).Item("odrhdrDiscountAmtBeforeTax") = 0
                _dtOdrHdr.Rows(0).Item("odrhdrDiscountAmtAfterTax") = 0
                _decDepositAmt = Nothing
                _dtDepositPym = Nothing
                _dtTrnHdr.Rows(0).Item("trnhdrRefNo") = ""
                _dtTrnHdr.Rows(0).Item("trnhdrDpstRefid") = DBNull.Value
                LVRefresh()

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
            Return True
        Else
            ' Activate brings this form back to the front before the error text from SplitCashNew
            ' is shown.
            Me.Activate()
            Call dlgMsgBox.ShowMsg(Me, szMsg, MsgBoxStyle.OkOnly)
            Return False
        End If
    End Function
    ''' <summary>
    ''' decActualQty is the quantity restored if the user cancels the low-stock warning. nRow is the
    ''' grid row edited, and bAdd chooses between adding to the current quantity and replacing it.
    ''' </summary>
    Private Sub DoEditQty(ByVal decQty As Decimal, ByVal bAdd As Boolean, ByVal decActualQty As Decimal, ByVal nRow As Integer)
        Dim dr As DataRow
        If dgOrder.SelectedRows.Count = 0 Then Exit Sub
        If CheckReadOnlyRow() = True Then Exit Sub

        dr = CType(dgOrder.Rows(nRow).DataBoundItem, DataRowView).Row
        If dr.Item("odrdtlLineType") = enumTrnDtlLineType.LineCmbChild OrElse dr.Item("odrdtlLineType") = enumTrnDtlLineType.LineCmbParent Then
            dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "SetItemCannotEdit", ""), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' A line can be edited freely if it is unsaved (odrdtlid 0), or if pnthdrid is 0 and
        ' odrdtlKtnEnd is False. Any other line needs the LevelCanEditItemAfterSend bit in
        ' glUsrLevel.
        If dr.Item("odrdtlid") = 0 OrElse (dr.Item("pnthdrid") = 0 AndAlso dr.Item("odrdtlKtnEnd") = False) Then 'dtl order before
        Else
            If (glUsrLevel And enumUsrLevel.LevelCanEditItemAfterSend) = 0 Then
                dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "CannotModifyItemBecauseAlreadyOrder", ""), MsgBoxStyle.OkOnly)
                Exit Sub
            Else
                ' Users with that right get an extra confirmation only on start-up types outside
                ' the retail list. Retail types edit without asking.
                If gStartUpType <> enumStartUpType.POS_RetailBarcode AndAlso gStartUpType <> enumStartUpType.POS_Retail AndAlso gStartUpType <> enumStartUpType.POS_WithProp _
                        AndAlso gStartUpType <> enumStartUpType.POS_RetailNoInventory AndAlso gStartUpType <> enumStartUpType.POS_Eyewear AndAlso gStartUpType <> enumStartUpType.POS_RetailTouchScreen AndAlso gStartUpType <> enumStartUpType.POS_RetailTouchScreenNoInventory Then
                    If dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "ItemAlreadySendToKitchenAreYouSureToModify", ""), MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub
                End If
            End If
        End If

        If dr.Item("odrdtlQtyPaid") <> 0 Then
            dlgMsgBox.ShowMsg(Me, mdGetLangString("resLang", "ItemAlreadyPaid", ""), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        'check available qty
        Dim dsCheckStock As New DataSet
        Dim bCheck As Boolean = False
        Dim nType As Integer = 0

        ' Open items never get a stock check. Other items are checked for the eyewear type, for
        ' that key code, or when the cost type is moving average.
        If dr.Item("odrdtlLineType") <> enumTrnDtlLineType.LineOpenItem Then
            If clsKeyCode.GetKeyCode() = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then 'always check stock if eyewear
                bCheck = True
            Else
                If gCalCostType = enumCalCostType.enumMovingAverage Then
                    bCheck = True
                End If
            End If
        End If

        If bCheck = True Then
            ' Two statements run as one batch. Table 0 holds the summed stock movement for the
            ' item at this branch, and table 1 holds the item type, which may have no row.
            mdSQLFillData(" select SUM(StoTransQty) from TStoTrans where stoitmid=" & CInt(dr.Item("stoitmid")) & " AND bchid=" & gnBchid & vbCrLf _
                    & " select stoitmType from TStoItmAcc where stoitmid=" & CInt(dr.Item("stoitmid")) & " AND bchid=" & gnBchid & vbCrLf,
                    dsCheckStock, False, Nothing)

            If dsCheckStock.Tables(1).Rows.Count > 0 Then
                nType = dsCheckStock.Tables(1).Rows(0).Item("stoitmType")
            End If

            ' The quantity needed is the current quantity plus decQty when adding, otherwise
            ' decQty. For example, 3 on the line plus 2 needs 5, so a balance of 4 triggers the
            ' check.
            If mdVal(dsCheckStock.Tables(0).Rows(0).Item(0)) < If(bAdd, CDec(dr.Item("odrdtlQty")) + decQty, decQty) Then
                ' Only these two item types warn. Other types accept the quantity even when stock
                ' is short.
                If nType = enumStoItmType.enumTraceNoItem OrElse nType = enumStoItmType.enumNeitherSetNorTraceNoItem Then
                    Dim szMsg As String = ""
                    If gCalCostType = enumCalCostType.enumMovingAverage Then
                        szMsg = mdGetLangString("Global", "WarningBalanceQuantityIs", "") & mdVal(dsCheckStock.Tables(0).Rows(0).Item(0)) & mdGetLangString("Global", "MovingAverageCostMayNotAccurateDoYouWishToContinue", "")
                    Else
                        szMsg = mdGetLangString("Global", "WarningBalanceQuantityIs", "") & mdVal(dsCheckStock.Tables(0).Rows(0).Item(0)) & mdGetLangString("Global", "dotDoYouWishToContinue", "")
                    End If
                    If dlgMsgBox.ShowMsg(Me, szMsg, MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then
                        ' On cancel the old quantity is put back and committed so the grid shows
                        ' it again.
                        dr.Item("odrdtlQty") = decActualQty
                        _dtOdrDtl.AcceptChanges()
                        Exit Sub
                    End If
                End If
            End If

        End If

        ' A saved line (odrdtlid above 0) is imported into an empty copy of _dtOdrDtl. The edits
        ' below then go to that copied row, which is what DoPromotion receives.
        If dr.Item("odrdtlid") > 0 Then
            Dim dtTempCopy As DataTable = _dtOdrDtl.Copy
            dtTempCopy.Clear()
            dtTempCopy.ImportRow(dr)
            dr = dtTempCopy.Rows(0)
        End If
        If Not bAdd Then
            dr.Item("odrdtlQty") = decQty
        Else
            dr.Item("odrdtlQty") += decQty
        End If

        ' Promotions are looked up by stock item id first, then by menu item id. A line with
        ' neither id skips this.
        If dr.Item("stoitmid") > 0 Then
            DoPromotion(dr.Item("stoitmid"), 0, Nothing, dr, _bIsMember, False)
        ElseIf dr.Item("mnitmid") > 0 Then
            DoPromotion(0, dr.Item("mnitmid"), Nothing, dr, _bIsMember, False)
        End If

        _dtOdrDtl.AcceptChanges()

        LVRefresh()
        ' The customer display shows the description and "qty x price". The format keeps two to
        ' four decimals: 1234.5 shows as "1,234.50" and 3.14159 as "3.1416".
        SetCustDisp(1, dgOrder.Rows(nRow).Cells("odrdtlDesp1").Value, ContentAlignment.TopLeft)
        SetCustDisp(2, dgOrder.Rows(nRow).Cells("odrdtlQty").Value & "x " & CDbl(dgOrder.Rows(nRow).Cells("odrdtlPrice").Value).ToString("#,##0.00##;-#,##0.00##"), ContentAlignment.TopRight)
        dgOrder.Rows(nRow).Selected = True

    End Sub
    ''' <summary>
    ''' This method works on the first selected row rather than a passed row index. It writes
    ''' odrdtlQty, and it neither recalculates promotions nor updates the customer display.
    ''' </summary>
    Private Sub DoEditDiscount(ByVal decQty As Decimal, ByVal bAdd As Boolean)
        If dgOrder.SelectedRows.Count = 0 Then Exit Sub
        If CheckReadOnlyRow() = True Then Exit Sub
        Dim dr As DataRow = CType(dgOrder.SelectedRows(0).DataBoundItem, DataRowView).Row

        If dr.Item("odrdtlLineType") = enumTrnDtlLineType.LineCmbChild OrElse dr.Item("odrdtlLineType") = enumTrnDtlLineType.LineCmbParent Then
            dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "SetItemCannotEdit", ""), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        If dr.Item("odrdtlid") = 0 OrElse (dr.Item("pnthdrid") = 0 AndAlso dr.Item("odrdtlKtnEnd") = False) Then 'dtl order before
        Else
            If (glUsrLevel And enumUsrLevel.LevelCanEditItemAfterSend) = 0 Then
                dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "CannotModifyItemBecauseAlreadyOrder", ""), MsgBoxStyle.OkOnly)
                Exit Sub
            Else
                ' Unlike the quantity and price edits, the confirmation here is asked for every
                ' start-up type.
                If dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "ItemAlreadySendToKitchenAreYouSureToModify", ""), MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub
            End If
        End If
        If dr.Item("odrdtlQtyPaid") <> 0 Then
            dlgMsgBox.ShowMsg(Me, mdGetLangString("resLang", "ItemAlreadyPaid", ""), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        If dr.Item("odrdtlid") > 0 Then
            Dim dtTempCopy As DataTable = _dtOdrDtl.Copy
            dtTempCopy.Clear()
            dtTempCopy.ImportRow(dr)
            dr = dtTempCopy.Rows(0)
        End If

        ' A line whose quantity is 1 is always replaced by decQty, even when bAdd is set. For
        ' example, 1 with an add of 2 becomes 2, while 3 with an add of 2 becomes 5.
        If dr.Item("odrdtlQty") = 1 Then
            dr.Item("odrdtlQty") = decQty
        Else
            If Not bAdd Then
                dr.Item("odrdtlQty") = decQty
            Else
                dr.Item("odrdtlQty") += decQty
            End If
        End If
        _dtOdrDtl.AcceptChanges()

        LVRefresh()

    End Sub
    ''' <summary>
    ''' decActualPrice is the price kept when the new price is refused. decNewPrice is the price the
    ''' user typed.
    ''' </summary>
    Private Sub DoEditPrice(ByVal decActualPrice As Decimal, ByVal decNewPrice As Decimal, ByVal nRow As Integer)
        Dim dr As DataRow
        If dgOrder.SelectedRows.Count = 0 Then Exit Sub
        If CheckReadOnlyRow() = True Then Exit Sub

        dr = CType(dgOrder.Rows(nRow).DataBoundItem, DataRowView).Row
        If dr.Item("odrdtlLineType") = enumTrnDtlLineType.LineCmbChild OrElse dr.Item("odrdtlLineType") = enumTrnDtlLineType.LineCmbParent Then
            dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "SetItemCannotEdit", ""), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        If dr.Item("odrdtlid") = 0 OrElse (dr.Item("pnthdrid") = 0 AndAlso dr.Item("odrdtlKtnEnd") = False) Then 'dtl order before
        Else
            If (glUsrLevel And enumUsrLevel.LevelCanEditItemAfterSend) = 0 Then
                dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "CannotModifyItemBecauseAlreadyOrder", ""), MsgBoxStyle.OkOnly)
                Exit Sub
            Else
                ' This start-up list is shorter than the one in DoEditQty. The two no-inventory
                ' retail types therefore get the confirmation here.
                If gStartUpType <> enumStartUpType.POS_RetailBarcode AndAlso gStartUpType <> enumStartUpType.POS_Retail AndAlso gStartUpType <> enumStartUpType.POS_WithProp AndAlso gStartUpType <> enumStartUpType.POS_Eyewear AndAlso gStartUpType <> enumStartUpType.POS_RetailTouchScreen Then
                    If dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "ItemAlreadySendToKitchenAreYouSureToModify", ""), MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub
                End If
            End If
        End If
        If dr.Item("odrdtlQtyPaid") <> 0 Then
            dlgMsgBox.ShowMsg(Me, mdGetLangString("resLang", "ItemAlreadyPaid", ""), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        If dr.Item("odrdtlid") > 0 Then
            Dim dtTempCopy As DataTable = _dtOdrDtl.Copy
            dtTempCopy.Clear()
            dtTempCopy.ImportRow(dr)
            dr = dtTempCopy.Rows(0)
        End If

        ' Column 0 is the minimum price and column 1 the cost price. No row (an open item), a null or
        ' a zero minimum means no limit.
        If clsKeyCode.GetKeyCode() = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            Dim dtMinAvgPrice As New DataTable
            Call mdSQLFillData("select stoitmMinPrice,stoitmCostPrice from VStoItmAcc where stoitmid=" & CInt(dr.Item("stoitmid")), dtMinAvgPrice, False, Nothing)

            If dtMinAvgPrice.Rows.Count > 0 AndAlso Not IsDBNull(dtMinAvgPrice.Rows(0).Item(0)) Then
                ' With a minimum of 10 and a cost of 8, a new price of 9 needs permission and is
                ' then stored with the permission data. A price of 7 also needs the below-cost
                ' confirmation.
                If mdVal(dtMinAvgPrice.Rows(0).Item(0)) > 0 Then
                    If decNewPrice < mdVal(dtMinAvgPrice.Rows(0).Item(0)) Then
                        Dim szPermiNo As String = ""
                        ' Assigning Nothing to an Integer gives 0 until DoPermission sets the
                        ' permission type.
                        Dim nPermType As Integer = Nothing

                        If DoPermission(szPermiNo, nPermType) Then
                            If decNewPrice < mdVal(dtMinAvgPrice.Rows(0).Item(1)) Then
                                If dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "WarningPriceTooLowerDoYouWishToContinue", ""), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                                    ' The permission number and type are kept on the line in
                                    ' odrdtlRdmPhoneNumber and odrdtlRdmMbinfid whenever an
                                    ' under-minimum price is accepted.
                                    dr.Item("odrdtlRdmPhoneNumber") = szPermiNo
                                    dr.Item("odrdtlRdmMbinfid") = nPermType
                                    dr.Item("odrdtlPrice") = decNewPrice
                                Else
                                    dr.Item("odrdtlPrice") = decActualPrice
                                End If
                            Else
                                dr.Item("odrdtlRdmPhoneNumber") = szPermiNo
                                dr.Item("odrdtlRdmMbinfid") = nPermType
                                dr.Item("odrdtlPrice") = decNewPrice
                            End If
                        Else
                            dr.Item("odrdtlPrice") = decActualPrice
                        End If
                    Else
                        dr.Item("odrdtlPrice") = decNewPrice
                    End If
                Else
                    dr.Item("odrdtlPrice") = decNewPrice
                End If
            Else
                dr.Item("odrdtlPrice") = decNewPrice
            End If
        Else
            ' All other cases leave the minimum-price rule to CheckMinPrice. A False result keeps
            ' the old price.
            If CheckMinPrice(dr.Item("stoitmid"), decNewPrice) Then
                dr.Item("odrdtlPrice") = decNewPrice
            Else
                dr.Item("odrdtlPrice") = decActualPrice
            End If
        End If

        'price changed, need recalculate promotion
        If dr.Item("stoitmid") > 0 Then
            DoPromotion(dr.Item("stoitmid"), 0, Nothing, dr, _bIsMember, False)
        ElseIf dr.Item("mnitmid") > 0 Then
            DoPromotion(0, dr.Item("mnitmid"), Nothing, dr, _bIsMember, False)
        End If

        _dtOdrDtl.AcceptChanges()

        LVRefresh()
        SetCustDisp(1, dgOrder.Rows(nRow).Cells("odrdtlDesp1").Value, ContentAlignment.TopLeft)
        SetCustDisp(2, dgOrder.Rows(nRow).Cells("odrdtlQty").Value & "x " & CDbl(dgOrder.Rows(nRow).Cells("odrdtlPrice").Value).ToString("#,##0.00##;-#,##0.00##"), ContentAlignment.TopRight)
        dgOrder.Rows(nRow).Selected = True

    End Sub

    Private Function IsFlagCode(ByVal szBarcode As String, ByRef decAmt As Decimal, ByRef decQty As Decimal, ByRef szItemCode As String) As Boolean
        If Not gdtScaleWeight Is Nothing Then
            ' Only the first row of the scale table is used as the layout. An inactive layout
            ' rejects every barcode.
            Dim r As dsCom.ScaleTblRow = gdtScaleWeight.Rows(0)
            Dim szValue As String
            Dim szIntData, szDecData As String
            If Not r.bActive Then Return False
            If szBarcode.StartsWith(r.FlagDigit) Then 'is flag code
                ' nMax is the furthest end position of the price, quantity and item code fields. A
                ' shorter barcode returns False before any Substring call can run past its end.
                Dim nMax As Integer = r.PriceStart + r.PriceLen
                If nMax < (r.QtyStart + r.QtyLen) Then
                    nMax = r.QtyStart + r.QtyLen
                End If
                If nMax < (r.ItemCodeStart + r.ItemCodeLen) Then
                    nMax = r.ItemCodeStart + r.ItemCodeLen
                End If
                If nMax > szBarcode.Length Then
                    Return False
                End If

                ' A start of 0 turns a field off. In that case the matching ByRef argument keeps
                ' the caller's value.
                If r.PriceStart > 0 Then
                    szValue = szBarcode.Substring(r.PriceStart, r.PriceLen)
                    ' The last PriceDecimal digits become the fraction. For example,
                    ' "2012345001250" with start 7, length 5 and 2 decimals gives "01250", which
                    ' becomes "012.50", or 12.50.
                    szIntData = szValue.Substring(0, szValue.Length - r.PriceDecimal)
                    szDecData = szValue.Substring(szValue.Length - r.PriceDecimal, r.PriceDecimal)
                    decAmt = mdVal(szIntData & "." & szDecData)
                End If

                If r.QtyStart > 0 Then
                    szValue = szBarcode.Substring(r.QtyStart, r.QtyLen)
                    szIntData = szValue.Substring(0, szValue.Length - r.QtyDecimal)
                    szDecData = szValue.Substring(szValue.Length - r.QtyDecimal, r.QtyDecimal)
                    ' The quantity is split the same way. With 3 decimals, the digits "01500"
                    ' become "01.500", which is 1.5.
                    decQty = mdVal(szIntData & "." & szDecData)
                End If

                If r.ItemCodeStart > 0 Then
                    szValue = szBarcode.Substring(r.ItemCodeStart, r.ItemCodeLen)
                    ' The item code is returned as raw text, so leading zeros are kept.
                    szItemCode = szValue
                End If

                ' Any barcode that starts with the flag digit and is long enough returns True,
                ' even when no field is enabled.
                Return True
            End If
        End If
        ' A missing scale table, or a barcode without the flag prefix, is not treated as a scale
        ' code.
        Return False
    End Function
End Class
