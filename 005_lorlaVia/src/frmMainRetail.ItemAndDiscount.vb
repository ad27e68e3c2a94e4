Partial Public Class frmMainRetail
    Inherits System.Windows.Forms.Form

#Region "Item"
    ''' <summary>
    ''' Sells a stock item: found by stoitmid or by szCode (bItemCode: item code only, else
    ''' barcode, PLU, item code or unit barcode). decQty is the quantity (0: one); decPrice the unit
    ''' price (0: the item's price), or with bPriceIsAmount the amount of the whole quantity (scale
    ''' label). A refund of receipt line nRfnDtlid of receipt nRfnHdrid comes with a negative
    ''' quantity and the price sold. With combining on, the same item at the same price adds to its
    ''' open line. Returns the line, or Nothing when the item is not found.
    ''' </summary>
    Private Function MnItmSel(ByVal stoitmid As Integer, ByVal szCode As String, ByVal bItemCode As Boolean, ByVal decQty As Decimal, ByVal decPrice As Decimal,
                              ByVal bPriceIsAmount As Boolean, ByVal nRfnHdrid As Integer, ByVal nRfnDtlid As Integer) As DataRow
        If _dtOdrHdr.Rows.Count = 0 Then Return Nothing
        Dim szUnit As String = "", dblUomRate As Double = 1, decUomPrice As Decimal = 0
        Dim drSto As DataRow = clsMain.FindStoItm(stoitmid, szCode.Trim, bItemCode, nRfnHdrid > 0, szUnit, dblUomRate, decUomPrice)
        If drSto Is Nothing Then Return Nothing
        If _gfDualScreen IsNot Nothing Then _gfDualScreen.ClearItem()

        Dim dblQty As Double, decUnitPrice As Decimal
        clsMain.GetSaleQtyPrice(drSto, decQty, decPrice, bPriceIsAmount, decUomPrice, dblQty, decUnitPrice)

        Dim dr As DataRow = Nothing
        If gbCombineOrderItem AndAlso nRfnHdrid = 0 Then
            For Each drOld As DataRow In _dtOdrDtl.Rows
                If drOld.RowState <> DataRowState.Deleted AndAlso CInt(mdUtil.mdVal(drOld("odrdtlid"))) = 0 AndAlso CInt(mdUtil.mdVal(drOld("stoitmid"))) = CInt(drSto("stoitmid")) _
                    AndAlso CDec(mdUtil.mdVal(If(drOld("odrdtlOrgPrice") Is DBNull.Value, drOld("odrdtlPrice"), drOld("odrdtlOrgPrice")))) = decUnitPrice _
                    AndAlso CStr(drOld("odrdtlUnitName") & "") = szUnit AndAlso Not CBool(mdUtil.mdVal(drOld("odrdtlReadOnly"))) AndAlso CInt(mdUtil.mdVal(drOld("odrdtlRfnDtlId"))) = 0 Then
                    drOld("odrdtlQty") = mdUtil.mdVal(drOld("odrdtlQty")) + dblQty
                    dr = drOld
                    Exit For
                End If
            Next
        End If
        If dr Is Nothing Then
            dr = clsMain.NewStoItmRow(_dtOdrDtl, drSto, dblQty, decUnitPrice)
            dr("odrdtlUnitName") = szUnit
            dr("odrdtlUomRate") = dblUomRate
            dr("odrdtlRfnHdrId") = nRfnHdrid
            dr("odrdtlRfnDtlId") = nRfnDtlid
            dr("odrdtlDisp") = GenDisp(CStr(dr("odrdtlDesp1")), "", "")
            _dtOdrDtl.Rows.Add(dr)
        End If
        If nRfnHdrid = 0 Then DoPromotion(CInt(drSto("stoitmid")), 0, drSto, dr, _bIsMember, False)
        If gbShowCommissionOnFindItem Then _nItmId = CInt(drSto("stoitmid"))
        LVRefresh()

        For Each row As DataGridViewRow In dgOrder.Rows
            If row.DataBoundItem IsNot Nothing AndAlso CType(row.DataBoundItem, DataRowView).Row Is dr Then
                row.Selected = True
                dgOrder.FirstDisplayedScrollingRowIndex = row.Index
                Exit For
            End If
        Next
        SetCustDisp(1, CStr(dr("odrdtlDesp1")), ContentAlignment.TopLeft)
        SetCustDisp(2, dr("odrdtlQty") & "x " & CDbl(dr("odrdtlPrice")).ToString("#,##0.00##;-#,##0.00##"), ContentAlignment.TopRight)
        If _gfDualScreen IsNot Nothing Then _gfDualScreen.DisplayItem(CStr(dr("odrdtlDesp1")), CDec(dr("odrdtlPrice")))
        Return dr
    End Function

    ''' <summary>True (after saying so) when the selected line is a promotion's free item.</summary>
    Private Function CheckReadOnlyRow() As Boolean
        Return clsMain.IsReadOnlyRow(Me, dgOrder)
    End Function

    ''' <summary>A supervisor's approval: who (szUser) and how (nVerifyMethod); False when refused.</summary>
    Private Function DoPermission(ByRef szUser As String, ByRef nVerifyMethod As Integer) As Boolean
        Return clsMain.AskPermission(Me, szUser, nVerifyMethod)
    End Function

    ''' <summary>
    ''' A price under the item's minimum price needs a supervisor, whose approval is kept on the
    ''' selected line. True when decNewPrice may be used.
    ''' </summary>
    Private Function CheckMinPrice(ByVal stoitmid As Integer, ByVal decNewPrice As Decimal) As Boolean
        Dim szUser As String = "", nVerifyMethod As Integer = 0
        If Not clsMain.IsPriceAllowed(Me, stoitmid, decNewPrice, szUser, nVerifyMethod) Then Return False
        If szUser <> "" AndAlso dgOrder.SelectedRows.Count > 0 Then
            Dim dr As DataRow = CType(dgOrder.SelectedRows(0).DataBoundItem, DataRowView).Row
            dr("odrdtlRdmPhoneNumber") = szUser
            dr("odrdtlRdmMbinfid") = nVerifyMethod
        End If
        Return True
    End Function
#End Region

#Region "Discount line"
    ''' <summary>
    ''' Adds a discount (negative) or charge line with the DISCOUNT or EXTRA CHARGES stock item;
    ''' without bIsAmount, decAmount is a percent of the order. bAuto marks the line as a promotion's
    ''' own discount (auto discount, replaced each time the promotions run) in combine group nCmbGp.
    ''' </summary>
    Private Sub InsertItemDiscount(ByVal nDiscountType As enumDiscountType, ByVal bIsAmount As Boolean, ByVal decAmount As Decimal, ByVal bAuto As Boolean, ByVal nCmbGp As Integer)
        Dim szUnit As String = "", dblRate As Double = 1, decUom As Decimal = 0
        Dim drSto As DataRow = clsMain.FindStoItm(0, If(nDiscountType = enumDiscountType.ExtraCharges, "EXTRA CHARGES", "DISCOUNT"), True, True, szUnit, dblRate, decUom)
        If drSto Is Nothing Then Exit Sub
        Dim decAmt As Decimal = If(bIsAmount, decAmount, Math.Round(_decGrossAmount * decAmount / 100, 2, MidpointRounding.AwayFromZero))
        If nDiscountType <> enumDiscountType.ExtraCharges Then decAmt = -Math.Abs(decAmt)
        Dim dr As DataRow = clsMain.NewStoItmRow(_dtOdrDtl, drSto, 1, decAmt)
        dr("odrdtlDesp1") = CStr(drSto("stoitmName")) & If(bIsAmount, "", " " & decAmount.ToString("##0.##") & "%")
        dr("odrdtlDisp") = GenDisp(CStr(dr("odrdtlDesp1")), "", "")
        If bAuto Then
            dr("odrdtlLineType") = enumTrnDtlLineType.LineAutoDiscount
            dr("odrdtlPmtCheck") = 2
            dr("odrdtlCmbGp") = nCmbGp
        Else
            dr("odrdtlLineType") = If(nDiscountType = enumDiscountType.ExtraCharges, enumTrnDtlLineType.LineExtraCharges, enumTrnDtlLineType.LineDiscount)
        End If
        _dtOdrDtl.Rows.Add(dr)
    End Sub
#End Region

End Class
