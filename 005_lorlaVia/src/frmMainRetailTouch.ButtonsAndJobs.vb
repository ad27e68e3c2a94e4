Partial Public Class frmMainRetailTouch
    Inherits System.Windows.Forms.Form

#Region "Command buttons"
    Private Sub btCash_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btCash.ClickButtonArea
        ' A plain sale: no bill type (the touch screen's DoCash takes only the invoice flag).
        DoCash(Nothing, False)
        ' Focus goes back to the barcode box so the next scan or keyed code lands there instead of
        ' on the touched button.
        txtBarcode.Focus()
    End Sub

    Private Sub btInvoice_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btInvoice.ClickButtonArea
        ' With bIsInvoice True, DoCash insists on a real customer (opening DoCust when cstid is 0)
        ' and saves through SaveInvoice instead of SaveCash.
        DoCash(enumBillType.Invoice, True)
        txtBarcode.Focus()
    End Sub

    Private Sub btDepositInvoice_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btDepositInvoice.ClickButtonArea
        DoNewDeposit()
    End Sub

    Private Sub btDepositList_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btDepositList.ClickButtonArea
        DoDepositList()
    End Sub

    Private Sub btFinance_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btFinance.ClickButtonArea
        ' The finance, more and report buttons all pass themselves and a popup type to the shared
        ' _PopupMenu rather than acting directly.
        _PopupMenu.Run(Me, btFinance, enumPopupType.TypeFinance)
    End Sub

    Private Sub btMore_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btMore.ClickButtonArea
        _PopupMenu.Run(Me, btMore, enumPopupType.TypeOther)
    End Sub

    Private Sub btRpt_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btRpt.ClickButtonArea
        _PopupMenu.Run(Me, btRpt, enumPopupType.TypeRpt)
    End Sub

    Private Sub btAddDiscount_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btAddDiscount.ClickButtonArea
        ' The discount popup also gets _bUseDiscountButton, which InitVal sets True only when
        ' TDscntRef holds at least one row.
        _PopupMenu.Run(Me, btAddDiscount, enumPopupType.TypeDiscount, _bUseDiscountButton)
    End Sub

    Private Sub btCstDlg_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btCstDlg.ClickButtonArea
        ' SetCust writes through _dtOdrHdr.Rows(0), so nothing is done once DoCash has emptied the
        ' header table (it does so when the order does not map to exactly one group).
        If _dtOdrHdr.Rows.Count = 0 Then Exit Sub
        Dim f As New dlgOrder_Cst
        f.StartPosition = FormStartPosition.CenterParent
        ' A cancelled dialog or a returned id of 0 leaves the current customer as it is.
        If f.ShowDialog(Me) <> DialogResult.OK OrElse f._id = 0 Then Exit Sub
        SetCust(f._id, f._szCstDispName, f._szCardNum, f._decBalanceAmt, f._dateBirthday)
        txtBarcode.Focus()
    End Sub

    Private Sub btCstList_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btCstList.ClickButtonArea
        DoCust()
        txtBarcode.Focus()
    End Sub

    Private Sub btDelRow_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btDelRow.ClickButtonArea
        DoDelRow()
        txtBarcode.Focus()
    End Sub

    Private Sub btEdit_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btEdit.ClickButtonArea
        If dgOrder.SelectedRows.Count = 0 Then Exit Sub
        ' Only the first selected grid row is edited, even if more are selected.
        Dim nRow As Integer = dgOrder.SelectedRows(0).Index
        Dim dlg As New dlgOrder_Qty
        dlg._Type = dlgOrder_Qty.enumFormType.FormPrice
        dlg.Text = btEdit.Text
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        ' DoEditPrice gets the line's current price from the grid cell, the new value from the
        ' dialog text, and the row index.
        DoEditPrice(CDec(mdUtil.mdVal(dgOrder.Rows(nRow).Cells("odrdtlPrice").Value)), CDec(mdUtil.mdVal(dlg.txtQty.Text)), nRow)
        txtBarcode.Focus()
    End Sub

    Private Sub btQty_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btQty.ClickButtonArea
        If dgOrder.SelectedRows.Count = 0 Then Exit Sub
        Dim nRow As Integer = dgOrder.SelectedRows(0).Index
        Dim dlg As New dlgOrder_Qty
        dlg._Type = dlgOrder_Qty.enumFormType.FormQty
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        ' The typed quantity goes in with False, while the X1/X2/X3 buttons below call DoEditQty
        ' with True and their decAdd value; the third argument is the line's current quantity.
        DoEditQty(CDec(mdUtil.mdVal(dlg.txtQty.Text)), False, CDec(mdUtil.mdVal(dgOrder.Rows(nRow).Cells("odrdtlQty").Value)), nRow)
        txtBarcode.Focus()
    End Sub

    Private Sub btQtyX_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btQtyX1.Click, btQtyX2.Click, btQtyX3.Click
        If dgOrder.SelectedRows.Count = 0 Then Exit Sub
        Dim nRow As Integer = dgOrder.SelectedRows(0).Index
        ' The sender decides the value: btQtyX3 gives 3, btQtyX2 gives 2, and any other sender
        ' (btQtyX1) gives 1.
        Dim decAdd As Decimal = If(sender Is btQtyX3, 3D, If(sender Is btQtyX2, 2D, 1D))
        DoEditQty(decAdd, True, CDec(mdUtil.mdVal(dgOrder.Rows(nRow).Cells("odrdtlQty").Value)), nRow)
        txtBarcode.Focus()
    End Sub

    Private Sub btHoldBill_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btHoldBill.ClickButtonArea
        DoHoldBill()
        txtBarcode.Focus()
    End Sub

    Private Sub btReleaseBill_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btReleaseBill.ClickButtonArea
        DoReleaseBill()
        txtBarcode.Focus()
    End Sub

    Private Sub btKnockOff_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btKnockOff.ClickButtonArea
        DoKnockOffInv()
    End Sub

    ''' <summary>Kicks the cash drawer open (a supervisor first when the branch asks for one).</summary>
    Private Sub btOpenDrawer_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btOpenDrawer.ClickButtonArea
        ' When the permission flag is set, anything but OK from the permission dialog returns
        ' before PrintEmpty, so the drawer stays shut.
        If gbOpenDrawerNeedPermission Then
            Dim f As New frmTimeAttLog(clsTimeAtt.enumType.UserPermission, clsTimeAtt.enumLvlType.UsrLevel, enumUsrLevel.LevelCanOpenDrawer)
            If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End If
        clsPrintDoc.PrintEmpty()
        txtBarcode.Focus()
    End Sub

    Private Sub btOpenItem_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btOpenItem.ClickButtonArea
        DoOpenItem()
        txtBarcode.Focus()
    End Sub

    Private Sub btFind_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btFind.ClickButtonArea
        DoFindItem()
    End Sub

    ''' <summary>Back to the login screen (FormClosing hides this screen).</summary>
    Private Sub btExit_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btExit.ClickButtonArea
        Me.Close()
    End Sub

    Private Sub btDtlUpDn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btDtlUp.Click, btDtlDn.Click
        If dgOrder.Rows.Count = 0 Then Exit Sub
        ' With no selection the base index is 0, so Down goes to row 1; Up from row 0 gives -1.
        Dim nRow As Integer = If(dgOrder.SelectedRows.Count = 0, 0, dgOrder.SelectedRows(0).Index) + If(sender Is btDtlUp, -1, 1)
        ' The index is clamped to the grid: -1 becomes 0, and with 5 rows, Down from row 4 gives
        ' 5, which becomes 4.
        nRow = Math.Max(0, Math.Min(dgOrder.Rows.Count - 1, nRow))
        ' Setting CurrentCell moves the grid's cursor and scrolls the row into view; Selected then
        ' highlights it, since the handlers above read SelectedRows.
        dgOrder.CurrentCell = dgOrder.Rows(nRow).Cells("odrdtlDisp")
        dgOrder.Rows(nRow).Selected = True
    End Sub

    ''' <summary>
    ''' A scanned or keyed code ("qty+code" gives the quantity): an item by barcode, PLU or code,
    ''' else a scale label (its item code with the weight or price it carries).
    ''' </summary>
    Private Sub btFormReturn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btFormReturn.Click
        Dim szText As String = txtBarcode.Text.Trim
        If szText = "" Then Exit Sub
        Dim szItemCode As String = ""
        Dim decAmt, decQty As Decimal
        Dim aszSplit() As String = szText.Split("+"c)
        ' For "3+12345" the code is "12345" and the quantity 3; with no "+" the whole text is the
        ' code and the keyed quantity is 0.
        Dim szCode As String = If(aszSplit.Length > 1, aszSplit(1), szText)
        Dim decKeyQty As Decimal = If(aszSplit.Length > 1, CDec(mdUtil.mdVal(aszSplit(0))), 0D)
        ' First a normal item lookup by code; a Nothing result means no item was sold.
        If MnItmSel(0, szCode, False, decKeyQty, 0D, False, 0, 0) Is Nothing Then
            ' The fallback passes the full text to IsFlagCode, which fills decAmt, decQty and
            ' szItemCode; OrElse skips the second MnItmSel when the text is not a scale label.
            If Not IsFlagCode(szText, decAmt, decQty, szItemCode) OrElse MnItmSel(0, szItemCode, True, decQty, decAmt, True, 0, 0) Is Nothing Then
                lbBarcodeError.Text = "No Item"
            End If
        End If
        ' The box is cleared whether or not an item was found, so the error label is the only
        ' trace of a failed code.
        txtBarcode.Text = ""
    End Sub
#End Region

#Region "Jobs the popup menu calls"
    ''' <summary>Removes the selected (unpaid) line from the order.</summary>
    Private Sub DoDelRow()
        ' CheckReadOnlyRow returning True blocks the delete, as it does for a one-item discount.
        If dgOrder.SelectedRows.Count = 0 OrElse CheckReadOnlyRow() Then Exit Sub
        ' The grid row is mapped back to its DataRow through the bound DataRowView, so the delete
        ' acts on the table, not the grid.
        Dim dr As DataRow = CType(dgOrder.SelectedRows(0).DataBoundItem, DataRowView).Row
        ' A line with any paid quantity is refused.
        If mdUtil.mdVal(dr("odrdtlQtyPaid")) <> 0 Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("resLang", "ItemAlreadyPaid", ""), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        If dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "DeleteItem", "Delete") & " " & CStr(dr("odrdtlDesp1") & "") & "?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        dr.Delete()
        ' AcceptChanges commits the deletion at once, so the row leaves _dtOdrDtl instead of
        ' lingering as a Deleted row.
        _dtOdrDtl.AcceptChanges()
        LVRefresh()
        SetCustDisp(1, "Total:", ContentAlignment.TopLeft)
        ' The customer display's second line shows the rounded total in gszCurrencyFormat.
        SetCustDisp(2, _decRoundAmount.ToString(gszCurrencyFormat), ContentAlignment.TopRight)
    End Sub

    ''' <summary>Finds a stock item in the item list and sells it.</summary>
    Public Sub DoFindItem()
        Dim f As New dlgItmListSel
        f._nViewType = dlgItmListSel.enumViewType.Sales
        f.StartPosition = FormStartPosition.CenterParent
        ' The item is sold by id with an empty code; a cancelled dialog or an id of 0 sells
        ' nothing.
        If f.ShowDialog(Me) = DialogResult.OK AndAlso f._id > 0 Then MnItmSel(f._id, "", False, 0D, 0D, False, 0, 0)
        txtBarcode.Focus()
    End Sub

    ''' <summary>Items returned from an earlier receipt (its number keyed in) come on as negative lines at the price sold.</summary>
    Public Sub DoReturnItem()
        Dim dlgNo As New dlgVoidReasonInput
        dlgNo.lbReason.Text = "Receipt No"
        If dlgNo.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        ' The receipt number goes in as a parameter, and the newest non-voided header with that
        ' number is taken; a result of 0 is treated as not found.
        Dim nTrnhdrid As Integer = CInt(mdUtil.mdVal(mdSQLScalarParam("SELECT TOP 1 trnhdrid FROM TTrnHdr WHERE trnhdrRcpStr=@rcp AND trnhdrVoidDate IS NULL ORDER BY trnhdrid DESC", "@rcp", dlgNo.txtReason.Text.Trim)))
        If nTrnhdrid = 0 Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "ReceiptNotFound", "Receipt not found."), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        Dim dlg As New dlgVoidNewList
        dlg._trnhdrid = nTrnhdrid
        ' Only an OK from the list adds its _dtStoItm rows through InsertVoidNewItem.
        If dlg.ShowDialog(Me) = DialogResult.OK Then InsertVoidNewItem(dlg._dtStoItm)
        txtBarcode.Focus()
    End Sub

    ''' <summary>A preset discount (TDscntRef) on the selected line or the order.</summary>
    Public Sub DoDiscountSelect()
        If _dtOdrDtl.Rows.Count = 0 Then Exit Sub
        Dim f As New dlgOrder_DiscountSelect
        If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim nType As enumDiscountType = enumDiscountType.Discount
        ' The dialog's own discount enum is mapped onto the form's; anything other than OneItem or
        ' ExtraCharges stays a plain Discount.
        If f._nDiscountType = dlgOrder_DiscountSelect.enumDiscountType.OneItem Then nType = enumDiscountType.OneItem
        If f._nDiscountType = dlgOrder_DiscountSelect.enumDiscountType.ExtraCharges Then nType = enumDiscountType.ExtraCharges
        ApplyDiscount(nType, f._bModeAmount, f._decDiscountValue)
    End Sub

    ''' <summary>A discount keyed in (amount or percent, one item or the order, or an extra charge).</summary>
    Public Sub DoPriceOverride()
        If _dtOdrDtl.Rows.Count = 0 Then Exit Sub
        Dim f As New dlgOrder_Discount
        If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        ApplyDiscount(f._DiscountType, f._bModeAmount, CDec(mdUtil.mdVal(f.txtAmt.Text)))
    End Sub

    ''' <summary>The amount the customer pays for the whole order: the difference becomes a discount (or an extra charge).</summary>
    Public Sub DoFinalPrice()
        If _dtOdrDtl.Rows.Count = 0 Then Exit Sub
        Dim dlg As New dlgOrder_Number
        ' The dialog opens on the current rounded total, and zero is allowed, so a final price of
        ' 0 discounts the whole total.
        dlg._decNum = _decRoundAmount
        dlg._bAllowZeroAmt = True
        dlg._szItmName = "Final Price"
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim decDiff As Decimal = dlg._decNum - _decRoundAmount
        If decDiff = 0 Then Exit Sub
        ' Example: a total of 105.00 and a final price of 100.00 give a decDiff of -5, so a
        ' Discount of 5 is added (made -5 inside); a final price of 110.00 adds an ExtraCharges
        ' line of 10.
        InsertItemDiscount(If(decDiff > 0, enumDiscountType.ExtraCharges, enumDiscountType.Discount), True, Math.Abs(decDiff))
        LVRefresh()
    End Sub

    ''' <summary>One item: the selected line's unit price less an amount or a percent; otherwise a discount (or extra charge) line on the order.</summary>
    Private Sub ApplyDiscount(ByVal nType As enumDiscountType, ByVal bAmount As Boolean, ByVal decValue As Decimal)
        ' A zero value does nothing, so no zero-valued discount line or field is written.
        If decValue = 0 Then Exit Sub
        If nType = enumDiscountType.OneItem Then
            If dgOrder.SelectedRows.Count = 0 OrElse CheckReadOnlyRow() Then Exit Sub
            Dim dr As DataRow = CType(dgOrder.SelectedRows(0).DataBoundItem, DataRowView).Row
            If mdUtil.mdVal(dr("odrdtlQtyPaid")) <> 0 Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("resLang", "ItemAlreadyPaid", ""), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            ' Only one of the two fields is set and the other is zeroed, both stored negative
            ' whatever the sign keyed: 10 percent gives odrdtlPropMinusPercent -10 and
            ' odrdtlPropMinusAmt 0.
            dr("odrdtlPropMinusAmt") = If(bAmount, -Math.Abs(decValue), 0D)
            dr("odrdtlPropMinusPercent") = If(bAmount, 0D, -Math.Abs(decValue))
        Else
            ' Order-level discounts and extra charges become their own lines instead of changing
            ' existing ones.
            InsertItemDiscount(nType, bAmount, decValue)
        End If
        LVRefresh()
    End Sub

    ''' <summary>A discount (negative) or charge line with the DISCOUNT or EXTRA CHARGES stock item; without bIsAmount decAmount is a percent of the order.</summary>
    Private Sub InsertItemDiscount(ByVal nDiscountType As enumDiscountType, ByVal bIsAmount As Boolean, ByVal decAmount As Decimal)
        Dim szUnit As String = "", dblRate As Double = 1, decUom As Decimal = 0
        ' The DISCOUNT or EXTRA CHARGES stock item is looked up by code; szUnit, dblRate and
        ' decUom are only filled by the call.
        Dim drSto As DataRow = clsMain.FindStoItm(0, If(nDiscountType = enumDiscountType.ExtraCharges, "EXTRA CHARGES", "DISCOUNT"), True, True, szUnit, dblRate, decUom)
        If drSto Is Nothing Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "DiscountItemNotFound", "The discount item is not set up."), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' A percent is taken of _decGrossAmount and rounded to 2 places away from zero: 10% of
        ' 123.45 is 12.345, which becomes 12.35.
        Dim decAmt As Decimal = If(bIsAmount, decAmount, Math.Round(_decGrossAmount * decAmount / 100, 2, MidpointRounding.AwayFromZero))
        ' Discounts are always made negative; an extra charge keeps the value it was given.
        If nDiscountType <> enumDiscountType.ExtraCharges Then decAmt = -Math.Abs(decAmt)
        Dim dr As DataRow = clsMain.NewStoItmRow(_dtOdrDtl, drSto, 1, decAmt)
        ' In percent mode the percent joins the name, for example " 12.5%" from 12.5 with
        ' "##0.##".
        dr("odrdtlDesp1") = CStr(drSto("stoitmName")) & If(bIsAmount, "", " " & decAmount.ToString("##0.##") & "%")
        dr("odrdtlDisp") = GenDisp(CStr(dr("odrdtlDesp1")), "", "")
        dr("odrdtlLineType") = If(nDiscountType = enumDiscountType.ExtraCharges, enumTrnDtlLineType.LineExtraCharges, enumTrnDtlLineType.LineDiscount)
        ' The row is only added here; ApplyDiscount and DoFinalPrice call LVRefresh afterwards.
        _dtOdrDtl.Rows.Add(dr)
    End Sub

    ''' <summary>
    ''' Puts customer cstid on the order (its points balance shown with the points module); with
    ''' member promotions a card holder is a member and the lines are priced again.
    ''' </summary>
    Private Sub SetCust(ByVal cstid As Integer, ByVal szName As String, ByVal szCardNum As String, ByVal decBalance As Decimal, ByVal dateBirthday As Date)
        Dim szCst As String = szName
        ' The balance is added only when the points module is on and it is positive; 25.74 shows
        ' as "25.7".
        If (gModuleType And enumModuleType.CustomerPoint) <> 0 AndAlso decBalance > 0 Then szCst &= " - Bal. : " & Format(decBalance, "##0.#")
        _dtOdrHdr.Rows(0)("cstid") = cstid
        _dtOdrHdr.Rows(0)("cstDispName") = szCst
        If (gModuleType And enumModuleType.MemberPromotion) <> 0 Then
            ' Membership needs a non-blank card number and a positive id; the "& """ guards a
            ' Nothing card number before Trim.
            _bIsMember = (szCardNum & "").Trim <> "" AndAlso cstid > 0
            If _bIsMember AndAlso clsPromotion.IsBirtdayMonthClaim(cstid, dateBirthday) Then
                _dtOdrHdr.Rows(0)("odrhdrBirthdayClaim") = 1
            Else
                _dtOdrHdr.Rows(0)("odrhdrBirthdayClaim") = DBNull.Value
            End If
            ' Promotions run again so the lines are priced for the new member status.
            DoMemberPromotion()
        End If
        LVRefresh()
    End Sub
#End Region

#Region "Deposit"
    ''' <summary>A new deposit (items chosen and paid for in advance) in the deposit dialog.</summary>
    Public Sub DoNewDeposit()
        Using dlg As New dlgAxisDeposit
            dlg._nTrnhdrid = 0
            ' The dialog gets a copy of _dtTrnHdr, so its edits do not reach the form's own header
            ' table.
            dlg._dtTrnHdr = _dtTrnHdr.Copy
            dlg.StartPosition = FormStartPosition.CenterParent
            ' The dialog result is ignored, and Using disposes the dialog once it closes.
            dlg.ShowDialog(Me)
        End Using
        txtBarcode.Focus()
    End Sub

    ''' <summary>The open deposits; the one chosen for payment comes onto the screen to be sold (paid by its deposit).</summary>
    Public Sub DoDepositList()
        Dim f As New frmAxisDpstList
        f.StartPosition = FormStartPosition.CenterParent
        ' The chosen deposit is loaded onto the screen only on OK with a positive id.
        If f.ShowDialog(Me) = DialogResult.OK AndAlso f._trnhdrid > 0 Then DoLoadDepositBill(f._trnhdrid)
        txtBarcode.Focus()
    End Sub
#End Region

End Class
