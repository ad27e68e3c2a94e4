Partial Public Class frmMainRetailTouch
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

#Region "Promotion and customer display"
    Private Sub DoPromotion(ByVal stoitmid As Integer, ByVal mnitmid As Integer, ByVal drRef As DataRow, ByVal drDtl As DataRow, ByVal bIsMmrPmt As Boolean, ByVal bReversePrice As Boolean)
        Dim nBirthdayClaim As Integer = 0
        If _dtOdrHdr.Rows(0)("odrhdrBirthdayClaim") IsNot DBNull.Value Then nBirthdayClaim = CInt(_dtOdrHdr.Rows(0)("odrhdrBirthdayClaim"))
        clsMain.DoPromotion(Me, _dtPmt, stoitmid, mnitmid, "", drRef, drDtl, bIsMmrPmt, bReversePrice, CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("cstid"))), nBirthdayClaim)
        If _dtOdrHdr.Rows(0)("odrhdrBirthdayClaim") IsNot DBNull.Value Then _dtOdrHdr.Rows(0)("odrhdrBirthdayClaim") = nBirthdayClaim
    End Sub

    ''' <summary>Prices every line again from its price before promotion, for the customer now on the order.</summary>
    Private Sub DoMemberPromotion()
        For Each drDtl As DataRow In _dtOdrDtl.Rows
            If drDtl.RowState = DataRowState.Deleted Then Continue For
            DoPromotion(CInt(mdUtil.mdVal(drDtl("stoitmid"))), 0, Nothing, drDtl, _bIsMember, True)
        Next
        LVRefresh()
    End Sub

    ''' <summary>
    ''' Line 1 or 2 of the customer display (labels and pole display; the pole shows 20
    ''' characters, right-aligned text padded to them).
    ''' </summary>
    Private Sub SetCustDisp(ByVal nline12 As Integer, ByVal szMsg As String, ByVal TextAlign As System.Drawing.ContentAlignment)
        Dim lb As Label = If(nline12 = 1, _lbCstDispLine1, If(nline12 = 2, _lbCstDispLine2, Nothing))
        If lb IsNot Nothing Then
            lb.Text = szMsg
            lb.TextAlign = TextAlign
        End If
        If _gcVFD IsNot Nothing AndAlso (nline12 = 1 OrElse nline12 = 2) Then
            Dim szVfd As String = If(TextAlign = System.Drawing.ContentAlignment.TopRight, szMsg.PadLeft(20, " "c), If(szMsg.Length > 20, szMsg.Substring(0, 20), szMsg))
            If nline12 = 1 Then
                _gcVFD.MsgLine1 = szVfd
            Else
                _gcVFD.MsgLine2 = szVfd
            End If
        End If
    End Sub
#End Region

#Region "Tax code and unit of a line"
    ''' <summary>Changes the tax code (SST or GST, as in use) of an unpaid line.</summary>
    Private Sub DoEditGSTCode(ByVal nRow As Integer)
        If _dtGST.Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = CType(dgOrder.Rows(nRow).DataBoundItem, DataRowView).Row
        If mdUtil.mdVal(dr("odrdtlQtyPaid")) <> 0 Then Exit Sub
        Dim szPfx As String = If(_dtGST.Columns.Contains("sstaccCode"), "sstacc", "gstacc")
        Dim dlg As New dlgReason
        dlg._FormType = dlgReason.enumFormType.TypeBillUserName
        dlg._lstData = New List(Of String)
        For Each drTax As DataRow In _dtGST.Rows
            dlg._lstData.Add(CStr(drTax(szPfx & "Code")) & " (" & mdUtil.mdVal(drTax(szPfx & "Percent")) & "%)")
        Next
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim drSel As DataRow = _dtGST.Rows(dlg._idRet)
        dr("odrdtlSSTCode") = drSel(szPfx & "Code")
        dr("odrdtlSSTPercent") = mdUtil.mdVal(drSel(szPfx & "Percent"))
        LVRefresh()
    End Sub

    ''' <summary>Sells an unpaid line in another unit of the item (its rate and price), or back in the base unit.</summary>
    Private Sub DoEditUom(ByVal stoitmid As Integer, ByVal nRow As Integer)
        If Not _bUseUOM OrElse stoitmid <= 0 Then Exit Sub
        Dim dr As DataRow = CType(dgOrder.Rows(nRow).DataBoundItem, DataRowView).Row
        If mdUtil.mdVal(dr("odrdtlQtyPaid")) <> 0 Then Exit Sub
        Dim dtUom As New DataTable
        mdSQLFillParam("SELECT stoitmuomUnit, stoitmuomRate, stoitmuomPrice FROM VStoItmUom WHERE stoitmid=@id AND ISNULL(stoitmuomActive,1)=1 ORDER BY stoitmuomRate", dtUom, "@id", stoitmid)
        If dtUom.Rows.Count = 0 Then Exit Sub
        Dim decBasePrice As Decimal = GetStockItemPrice(stoitmid)
        Dim dlg As New dlgReason
        dlg._FormType = dlgReason.enumFormType.TypeBillUserName
        dlg._lstData = New List(Of String) From {"-"}
        For Each drUom As DataRow In dtUom.Rows
            dlg._lstData.Add(CStr(drUom("stoitmuomUnit")) & " x" & mdUtil.mdVal(drUom("stoitmuomRate")))
        Next
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        If dlg._idRet = 0 Then
            dr("odrdtlUnitName") = ""
            dr("odrdtlUomRate") = 1
            dr("odrdtlPrice") = decBasePrice
        Else
            Dim drUom As DataRow = dtUom.Rows(dlg._idRet - 1)
            Dim dblRate As Double = If(mdUtil.mdVal(drUom("stoitmuomRate")) = 0, 1, mdUtil.mdVal(drUom("stoitmuomRate")))
            dr("odrdtlUnitName") = drUom("stoitmuomUnit")
            dr("odrdtlUomRate") = dblRate
            dr("odrdtlPrice") = If(mdUtil.mdVal(drUom("stoitmuomPrice")) <> 0, CDec(mdUtil.mdVal(drUom("stoitmuomPrice"))), decBasePrice * CDec(dblRate))
        End If
        dr("odrdtlOrgPrice") = DBNull.Value
        DoPromotion(stoitmid, 0, Nothing, dr, _bIsMember, False)
        LVRefresh()
    End Sub
#End Region

End Class
