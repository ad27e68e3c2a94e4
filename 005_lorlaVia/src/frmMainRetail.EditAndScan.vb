' Handles edits to the selected order line and resolves scanned barcodes in a retail point-of-sale
' form. The quantity, discount and price edits all pass the same gates first: set-item lines are
' refused, already-ordered lines need a user-level flag and sometimes a confirmation, and paid
' lines are refused. After the gates, each edit changes the row, commits _dtOdrDtl with
' AcceptChanges and redraws through LVRefresh. The quantity and price edits also rerun DoPromotion
' before committing and update the customer display afterwards. A scanned code is first tried as
' an item code through MnItmSel, then decoded as a scale-weight barcode by IsFlagCode. If neither
' finds an item, "No Item" is shown and a sound set in the registry is played.
Imports Microsoft.Win32.Registry
Imports System.IO.Ports
Imports System.Drawing.Image
Imports System.Security.Cryptography
Partial Public Class frmMainRetail
    Inherits System.Windows.Forms.Form

#Region "Edit Qty"

    ''' <summary>
    ''' decQty is the new quantity, or the amount to add when bAdd is True. decActualQty is written
    ''' back if the user cancels the stock warning. nRow picks the row in dgOrder, while the guard
    ''' below only checks that some row is selected.
    ''' </summary>
    Private Sub DoEditQty(ByVal decQty As Decimal, ByVal bAdd As Boolean, ByVal decActualQty As Decimal, ByVal nRow As Integer)
        If Me.dgOrder.SelectedRows.Count = 0 Then Exit Sub
        If CheckReadOnlyRow() Then Exit Sub

        Dim drCurr As DataRow = CType(dgOrder.Rows(nRow).DataBoundItem, System.Data.DataRowView).Row

        ' Lines that belong to a set, whether parent or child, cannot be edited one at a time.
        If drCurr("odrdtlLineType") = mdConst.enumTrnDtlLineType.LineCmbChild Or _
                drCurr("odrdtlLineType") = mdConst.enumTrnDtlLineType.LineCmbParent Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "SetItemCannotEdit", ""), vbOKOnly)
            Exit Sub
        End If

        ' A line may be edited freely when it is unsaved (odrdtlid 0), or when it has no pnthdrid
        ' and odrdtlKtnEnd is False. Any other line counts as already ordered.
        If Not (drCurr("odrdtlid") = 0 Or (drCurr("pnthdrid") = 0 AndAlso drCurr("odrdtlKtnEnd") = False)) Then
            ' Bitwise test: without the LevelCanEditItemAfterSend bit in glUsrLevel, an
            ' already-ordered line cannot be changed.
            If (mdConst.glUsrLevel And mdConst.enumUsrLevel.LevelCanEditItemAfterSend) = 0 Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "CannotModifyItemBecauseAlreadyOrder", ""), vbOKOnly)
                Exit Sub
            End If

            ' The "already sent to kitchen" confirmation is asked only for startup types outside
            ' these five retail modes.
            If mdConst.gStartUpType <> mdConst.enumStartUpType.POS_RetailBarcode And _
                 mdConst.gStartUpType <> mdConst.enumStartUpType.POS_Retail And _
                 mdConst.gStartUpType <> mdConst.enumStartUpType.POS_WithProp And _
                 mdConst.gStartUpType <> mdConst.enumStartUpType.POS_RetailNoInventory And _
                 mdConst.gStartUpType <> mdConst.enumStartUpType.POS_Eyewear Then
                If dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "ItemAlreadySendToKitchenAreYouSureToModify", ""), vbOKCancel) = vbCancel Then Exit Sub
            End If
        End If

        ' Any nonzero paid quantity locks the line, including a negative one.
        If drCurr("odrdtlQtyPaid") <> 0 Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("resLang", "ItemAlreadyPaid", ""), vbOKOnly)
            Exit Sub
        End If


        'Check Balance Qty Warning
        Dim bCheckBalQty As Boolean = False
        Dim nStoItmType As Integer = 0

        ' Open-item lines never get the balance check. Other lines are checked when the key code
        ' equals this fixed value, in eyewear mode, or under moving-average costing.
        If Not (drCurr("odrdtlLineType") = mdConst.enumTrnDtlLineType.LineOpenItem) Then

            If clsKeyCode.GetKeyCode() = "pKhG54" OrElse mdConst.gStartUpType = mdConst.enumStartUpType.POS_Eyewear Then
                bCheckBalQty = True
            ElseIf mdConst.gCalCostType = mdConst.enumCalCostType.FlgCalCostMovingAvg Then
                bCheckBalQty = True
            End If
        End If

        If bCheckBalQty = True Then

            Dim QtyWarningSet As DataSet = New DataSet
            Dim sSQLString As String
            ' Both SELECTs run in one batch, so QtyWarningSet gets two tables: Tables(0) holds the
            ' summed stock movement for this item and branch, and Tables(1) holds the item's stock
            ' account type.
            sSQLString = " select SUM(StoTransQty) from TStoTrans where stoitmid=" & CLng(mdUtil.mdVal(drCurr("stoitmid"))) & " AND bchid=" & mdConst.gnBchid & vbCrLf
            sSQLString = sSQLString & " select stoitmType from TStoItmAcc where stoitmid=" & CLng(mdUtil.mdVal(drCurr("stoitmid"))) & " AND bchid=" & mdConst.gnBchid & vbCrLf
            mdSqlComm.mdSQLFillData(sSQLString, QtyWarningSet, False, Nothing)
            ' With no account row, nStoItmType stays 0, and the warning below is then shown only
            ' if 0 matches one of the two account types.
            If QtyWarningSet.Tables(1).Rows.Count > 0 Then
                nStoItmType = CInt(QtyWarningSet.Tables(1).Rows(0).Item("stoitmType"))
            End If
            ' The balance is compared with decQty itself, not with the total after adding. For
            ' example, a balance of 3 and a decQty of 5 warns an inventory or expense item even
            ' when bAdd is True.
            If mdUtil.mdVal(QtyWarningSet.Tables(0)(0)(0)) < decQty Then
                If nStoItmType = mdConst.enumStockAccount.StoItmAccInventory OrElse nStoItmType = mdConst.enumStockAccount.StoItmAccExp Then
                    Dim MsgQtyWarning As String = ""
                    If mdConst.gCalCostType = mdConst.enumCalCostType.FlgCalCostMovingAvg Then
                        MsgQtyWarning = mdTools.mdGetLangString("Global", "WarningBalanceQuantityIs", "") & mdUtil.mdVal(QtyWarningSet.Tables(0)(0)(0)) & mdTools.mdGetLangString("Global", "MovingAverageCostMayNotAccurateDoYouWishToContinue", "")
                    Else
                        MsgQtyWarning = mdTools.mdGetLangString("Global", "WarningBalanceQuantityIs", "") & mdUtil.mdVal(QtyWarningSet.Tables(0)(0)(0)) & mdTools.mdGetLangString("Global", "dotDoYouWishToContinue", "")
                    End If
                    ' On Cancel, decActualQty is written back and committed, so the row keeps its
                    ' previous quantity and promotions are not rerun.
                    If dlgMsgBox.ShowMsg(Me, MsgQtyWarning, vbOKCancel) = vbCancel Then
                        drCurr("odrdtlQty") = decActualQty
                        _dtOdrDtl.AcceptChanges()
                        Exit Sub
                    End If
                End If
            End If
        End If

        ' For a saved line, the row is imported into a cleared copy of _dtOdrDtl and drCurr is
        ' rebound to it. The quantity and promotion changes below then go to that copy.
        If drCurr("odrdtlid") > 0 Then
            'edit each row of order list
            Dim dtCopy As DataTable = _dtOdrDtl.Copy

            dtCopy.Clear()
            dtCopy.ImportRow(drCurr)

            drCurr = dtCopy.Rows(0)
        End If

        ' Replace-or-add rule. If the current quantity is 1 it is always replaced, so 1 with bAdd
        ' and decQty 2 gives 2. A quantity of 3 with bAdd and decQty 2 gives 5.
        If drCurr("odrdtlQty") = 1 OrElse Not bAdd Then
            drCurr("odrdtlQty") = decQty
        Else
            drCurr("odrdtlQty") += decQty
        End If

        ' Promotions are recalculated by stock item id, or by menu item id if there is none. When
        ' both ids are 0, this step is skipped.
        If drCurr("stoitmid") > 0 Then
            DoPromotion(CInt(drCurr("stoitmid")), 0, Nothing, drCurr, _bIsMember, False)
        ElseIf drCurr("mnitmid") > 0 Then
            DoPromotion(0, CInt(drCurr("mnitmid")), Nothing, drCurr, _bIsMember, False)
        End If

        ' Committing makes every row state Unchanged before the list is rebuilt.
        _dtOdrDtl.AcceptChanges()

        LVRefresh()

        SetCustDisp(1, dgOrder.Rows(nRow).Cells("odrdtlDesp1").Value, ContentAlignment.TopLeft)
        SetCustDisp(2, dgOrder.Rows(nRow).Cells("odrdtlQty").Value & "x " & CDbl(dgOrder.Rows(nRow).Cells("odrdtlPrice").Value).ToString("#,##0.00##;-#,##0.00##"), ContentAlignment.TopRight)

        ' The edited row is selected again after the list refresh.
        dgOrder.Rows(nRow).Selected = True

    End Sub

#End Region

#Region "Edit Discount"

    ''' <summary>
    ''' Uses the first selected row instead of a row index. It writes odrdtlQty with the same
    ''' replace-or-add rule, without a promotion rerun or a customer display update.
    ''' </summary>
    Private Sub DoEditDiscount(ByVal decQty As Decimal, ByVal bAdd As Boolean)
        If Me.dgOrder.SelectedRows.Count = 0 Then Exit Sub
        If CheckReadOnlyRow() Then Exit Sub

        Dim drCurr As DataRow = CType(dgOrder.SelectedRows(0).DataBoundItem, System.Data.DataRowView).Row

        If drCurr("odrdtlLineType") = mdConst.enumTrnDtlLineType.LineCmbChild Or _
                drCurr("odrdtlLineType") = mdConst.enumTrnDtlLineType.LineCmbParent Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "SetItemCannotEdit", ""), vbOKOnly)
            Exit Sub
        End If

        If Not (drCurr("odrdtlid") = 0 Or (drCurr("pnthdrid") = 0 AndAlso drCurr("odrdtlKtnEnd") = False)) Then
            If (mdConst.glUsrLevel And mdConst.enumUsrLevel.LevelCanEditItemAfterSend) = 0 Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "CannotModifyItemBecauseAlreadyOrder", ""), vbOKOnly)
                Exit Sub
            End If

            ' Unlike the quantity and price edits, the confirmation for an already-ordered line is
            ' asked in every startup mode.
            If dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "ItemAlreadySendToKitchenAreYouSureToModify", ""), vbOKCancel) = vbCancel Then Exit Sub
        End If

        If drCurr("odrdtlQtyPaid") <> 0 Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("resLang", "ItemAlreadyPaid", ""), vbOKOnly)
            Exit Sub
        End If

        ' For a saved line, the row is imported into a cleared copy of _dtOdrDtl and drCurr is
        ' rebound to that copy.
        If drCurr("odrdtlid") > 0 Then
            'edit each row of order list
            Dim dtCopy As DataTable = _dtOdrDtl.Copy

            dtCopy.Clear()
            dtCopy.ImportRow(drCurr)

            drCurr = dtCopy.Rows(0)
        End If

        ' Same rule as DoEditQty: a quantity of 1, or bAdd False, replaces the value; otherwise
        ' decQty is added.
        If drCurr("odrdtlQty") = 1 OrElse Not bAdd Then
            drCurr("odrdtlQty") = decQty
        Else
            drCurr("odrdtlQty") += decQty
        End If

        _dtOdrDtl.AcceptChanges()

        LVRefresh()

    End Sub

#End Region

#Region "Edit Price"

    ''' <summary>
    ''' decNewPrice is the requested price. decActualPrice is written back whenever the new price is
    ''' refused by the permission step, the below-cost confirmation or CheckMinPrice.
    ''' </summary>
    Private Sub DoEditPrice(ByVal decActualPrice As Decimal, ByVal decNewPrice As Decimal, ByVal nRow As Integer)
        If Me.dgOrder.SelectedRows.Count = 0 Then Exit Sub
        If CheckReadOnlyRow() Then Exit Sub

        Dim drCurr As DataRow = CType(dgOrder.Rows(nRow).DataBoundItem, System.Data.DataRowView).Row

        If drCurr("odrdtlLineType") = mdConst.enumTrnDtlLineType.LineCmbChild Or _
                drCurr("odrdtlLineType") = mdConst.enumTrnDtlLineType.LineCmbParent Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "SetItemCannotEdit", ""), vbOKOnly)
            Exit Sub
        End If

        If Not (drCurr("odrdtlid") = 0 Or (drCurr("pnthdrid") = 0 AndAlso drCurr("odrdtlKtnEnd") = False)) Then
            If (mdConst.glUsrLevel And mdConst.enumUsrLevel.LevelCanEditItemAfterSend) = 0 Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "CannotModifyItemBecauseAlreadyOrder", ""), vbOKOnly)
                Exit Sub
            End If

            ' AndAlso shows the dialog only for other startup types. POS_RetailNoInventory is
            ' absent from this list, so that mode does get the prompt here, unlike in DoEditQty.
            If (mdConst.gStartUpType <> mdConst.enumStartUpType.POS_RetailBarcode And _
                mdConst.gStartUpType <> mdConst.enumStartUpType.POS_Retail And _
                mdConst.gStartUpType <> mdConst.enumStartUpType.POS_WithProp And _
                mdConst.gStartUpType <> mdConst.enumStartUpType.POS_Eyewear) AndAlso _
               dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "ItemAlreadySendToKitchenAreYouSureToModify", ""), vbOKCancel) = vbCancel Then _
                Exit Sub
        End If

        If drCurr("odrdtlQtyPaid") <> 0 Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("resLang", "ItemAlreadyPaid", ""), vbOKOnly)
            Exit Sub
        End If

        ' For a saved line, the row is imported into a cleared copy of _dtOdrDtl and drCurr is
        ' rebound to it, so the price changes below go to that copy.
        If drCurr("odrdtlid") > 0 Then
            'edit each row of order list
            Dim dtCopy As DataTable = _dtOdrDtl.Copy

            dtCopy.Clear()
            dtCopy.ImportRow(drCurr)

            drCurr = dtCopy.Rows(0)
        End If

        ' Three price-floor policies. This key code uses the list price less the stocommlvlLevel3
        ' percentage, eyewear uses stoitmMinPrice, and every other case defers to CheckMinPrice.
        If clsKeyCode.GetKeyCode() = "pKhG54" Then
            Dim COMMDISCS As New DataSet
            mdSqlComm.mdSQLFillData("select stoitmPrice,stoitmCostPrice, stocommlvlLevel3 from VStoItmAcc where stoitmid=" & CLng(mdUtil.mdVal(drCurr("stoitmid"))), COMMDISCS, False, Nothing)
            ' When stoitmPrice is NULL the price is left unchanged. When it is zero or less, or the
            ' item has no row, any new price is taken.
            If COMMDISCS.Tables(0).Rows.Count = 0 Then
                drCurr("odrdtlPrice") = decNewPrice
            ElseIf Not IsDBNull(COMMDISCS.Tables(0)(0)(0)) Then
                If mdUtil.mdVal(COMMDISCS.Tables(0)(0)(0)) > 0 Then
                    ' Floor is list price × (100 − level) / 100. For example, a price of 200 at
                    ' level 15 gives 170, so a new price of 160 needs permission.
                    Dim decMinPrice As Decimal = mdUtil.mdVal(COMMDISCS.Tables(0)(0)("stoitmPrice")) * (100 - mdUtil.mdVal(COMMDISCS.Tables(0)(0)("stocommlvlLevel3"))) / 100
                    If decNewPrice < decMinPrice Then
                        Dim sPhoneNo As String = ""
                        Dim nVerifyMethod As Integer
                        ' DoPermission returns the verifier's phone and verify method through
                        ' ByRef. If it fails, the old price is kept.
                        If DoPermission(sPhoneNo, nVerifyMethod) Then
                            If decNewPrice < mdUtil.mdVal(COMMDISCS.Tables(0)(0)("stoitmCostPrice")) Then
                                ' A permitted price below cost is still confirmed. On OK the verifier's
                                ' phone and method are stored with the price.
                                If dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "WarningPriceTooLowerDoYouWishToContinue", ""), vbOKCancel) = vbOK Then
                                    drCurr("odrdtlRdmPhoneNumber") = sPhoneNo
                                    drCurr("odrdtlRdmMbinfid") = nVerifyMethod
                                    drCurr("odrdtlPrice") = decNewPrice
                                Else
                                    drCurr("odrdtlPrice") = decActualPrice
                                End If
                            Else
                                drCurr("odrdtlRdmPhoneNumber") = sPhoneNo
                                drCurr("odrdtlRdmMbinfid") = nVerifyMethod
                                drCurr("odrdtlPrice") = decNewPrice
                            End If
                        Else
                            drCurr("odrdtlPrice") = decActualPrice
                        End If
                    Else
                        drCurr("odrdtlPrice") = decNewPrice
                    End If
                Else
                    drCurr("odrdtlPrice") = decNewPrice
                End If
            End If
        ElseIf mdConst.gStartUpType = mdConst.enumStartUpType.POS_Eyewear Then
            ' In eyewear mode, column 0 is the minimum price and column 1 is the cost price used
            ' for the below-cost confirmation.
            Dim dtMinPrice As New DataTable
            mdSqlComm.mdSQLFillData("select stoitmMinPrice,stoitmCostPrice from VStoItmAcc where stoitmid=" & CLng(mdUtil.mdVal(drCurr("stoitmid"))), dtMinPrice, False, Nothing)
            ' With no row, or a minimum of zero or less, any new price is accepted. A NULL minimum
            ' leaves the price unchanged.
            If dtMinPrice.Rows.Count = 0 Then
                drCurr("odrdtlPrice") = decNewPrice
            ElseIf Not IsDBNull(dtMinPrice(0)(0)) Then
                If mdUtil.mdVal(dtMinPrice(0)(0)) > 0 Then
                    ' For example, with a minimum of 80 and a cost of 50, a price of 60 needs only
                    ' permission, while 40 also needs the below-cost confirmation.
                    If decNewPrice < mdUtil.mdVal(dtMinPrice(0)(0)) Then
                        Dim sPhoneNo As String = ""
                        Dim nVerifyMethod As Integer
                        If DoPermission(sPhoneNo, nVerifyMethod) Then
                            If decNewPrice < mdUtil.mdVal(dtMinPrice(0)(1)) Then
                                If dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "WarningPriceTooLowerDoYouWishToContinue", ""), vbOKCancel) = vbOK Then
                                    drCurr("odrdtlRdmPhoneNumber") = sPhoneNo
                                    drCurr("odrdtlRdmMbinfid") = nVerifyMethod
                                    drCurr("odrdtlPrice") = decNewPrice
                                Else
                                    drCurr("odrdtlPrice") = decActualPrice
                                End If
                            Else
                                drCurr("odrdtlRdmPhoneNumber") = sPhoneNo
                                drCurr("odrdtlRdmMbinfid") = nVerifyMethod
                                drCurr("odrdtlPrice") = decNewPrice
                            End If
                        Else
                            drCurr("odrdtlPrice") = decActualPrice
                        End If
                    Else
                        drCurr("odrdtlPrice") = decNewPrice
                    End If
                Else
                    drCurr("odrdtlPrice") = decNewPrice
                End If
            End If
        Else
            ' CheckMinPrice decides alone here. When it returns False the price goes back to
            ' decActualPrice.
            If CheckMinPrice(CInt(drCurr("stoitmid")), decNewPrice) = True Then
                drCurr("odrdtlPrice") = decNewPrice
            Else
                drCurr("odrdtlPrice") = decActualPrice
            End If
        End If

        ' Promotions are rerun after the price change, by stock item id first and then by menu
        ' item id.
        If drCurr("stoitmid") > 0 Then
            DoPromotion(CInt(drCurr("stoitmid")), 0, Nothing, drCurr, _bIsMember, False)
        ElseIf drCurr("mnitmid") > 0 Then
            DoPromotion(0, CInt(drCurr("mnitmid")), Nothing, drCurr, _bIsMember, False)
        End If
        _dtOdrDtl.AcceptChanges()

        LVRefresh()

        SetCustDisp(1, dgOrder.Rows(nRow).Cells("odrdtlDesp1").Value, ContentAlignment.TopLeft)
        SetCustDisp(2, dgOrder.Rows(nRow).Cells("odrdtlQty").Value & "x " & CDbl(dgOrder.Rows(nRow).Cells("odrdtlPrice").Value).ToString("#,##0.00##;-#,##0.00##"), ContentAlignment.TopRight)

        dgOrder.Rows(nRow).Selected = True

    End Sub

#End Region


#Region "Barcode Reader"

    ''' <summary>
    ''' Decodes a weight-scale barcode using the first row of gdtScaleWeight. It returns True only
    ''' when that row is active, the barcode starts with FlagDigit and the barcode is long enough. A
    ''' field whose start is 0 is skipped, and its ByRef output keeps the caller's value.
    ''' </summary>
    Private Function IsFlagCode(ByVal szBarcode As String, ByRef decAmt As Decimal, ByRef decQty As Decimal, ByRef szItemCode As String) As Boolean
        Dim bIsFlagCode As Boolean = False

        If Not mdConst.gdtScaleWeight Is Nothing Then
            Dim ScaleTblRow As dsCom.ScaleTblRow = CType(mdConst.gdtScaleWeight.Rows(0), dsCom.ScaleTblRow)

            If Not ScaleTblRow.bActive Then
                bIsFlagCode = False
            Else
                If szBarcode.StartsWith(ScaleTblRow.FlagDigit) Then
                    'Quick return if the length of barcode is not what we expected if exist
                    Dim nMinLen As Integer = ScaleTblRow.PriceStart + ScaleTblRow.PriceLen
                    If nMinLen < (ScaleTblRow.QtyStart + ScaleTblRow.QtyLen) Then nMinLen = ScaleTblRow.QtyStart + ScaleTblRow.QtyLen
                    If nMinLen < (ScaleTblRow.ItemCodeStart + ScaleTblRow.ItemCodeLen) Then nMinLen = ScaleTblRow.ItemCodeStart + ScaleTblRow.ItemCodeLen
                    If nMinLen > szBarcode.Length Then Return False

                    Dim sValue As String
                    Dim sInteger, sDecimal As String

                    If ScaleTblRow.PriceStart > 0 Then
                        sValue = szBarcode.Substring(ScaleTblRow.PriceStart, ScaleTblRow.PriceLen)
                        ' The last PriceDecimal digits form the fraction. For example, "01250"
                        ' with 2 decimals becomes "012.50", which parses to 12.5.
                        sInteger = sValue.Substring(0, sValue.Length - ScaleTblRow.PriceDecimal)
                        sDecimal = sValue.Substring(sValue.Length - ScaleTblRow.PriceDecimal, ScaleTblRow.PriceDecimal)
                        decAmt = mdUtil.mdVal(sInteger & "." & sDecimal)
                    End If

                    If ScaleTblRow.QtyStart > 0 Then
                        sValue = szBarcode.Substring(ScaleTblRow.QtyStart, ScaleTblRow.QtyLen)
                        ' Quantity is split the same way with QtyDecimal. For example, "01500"
                        ' with 3 decimals gives "01.500", which is 1.5.
                        sInteger = sValue.Substring(0, sValue.Length - ScaleTblRow.QtyDecimal)
                        sDecimal = sValue.Substring(sValue.Length - ScaleTblRow.QtyDecimal, ScaleTblRow.QtyDecimal)
                        decQty = mdUtil.mdVal(sInteger & "." & sDecimal)
                    End If

                    If ScaleTblRow.ItemCodeStart > 0 Then
                        sValue = szBarcode.Substring(ScaleTblRow.ItemCodeStart, ScaleTblRow.ItemCodeLen)
                        szItemCode = sValue
                    End If

                    bIsFlagCode = True
                End If
            End If
        End If

        Return bIsFlagCode
    End Function


    ''' <summary>
    ''' Input of the form "number+code" passes the part before the first "+" as decItemId and the
    ''' part after it as the barcode. Further "+" parts are ignored. Without a "+", the whole text
    ''' is the barcode and decItemId is 0.
    ''' </summary>
    Private Sub btFormReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFormReturn.Click
        If txtBarcode.Text.Trim <> "" Then
            Dim szItemCode As String = ""
            Dim decAmt, decQty As Decimal
            Dim szBarCode As String = ""
            Dim decItemId As Decimal
            Dim strSplit As String = txtBarcode.Text.Trim
            Dim split() As String = strSplit.Split(New Char() {"+"c})
            If split.Length > 1 Then
                decItemId = mdUtil.mdVal(split(0))
                szBarCode = split(1)

            Else
                szBarCode = strSplit
                decItemId = 0
            End If

            ' MnItmSel returns Nothing when nothing matches. The scale decoding then gets the full
            ' trimmed text, including any "number+" prefix.
            If MnItmSel(0, szBarCode, False, decItemId, 0D, False, 0, 0) Is Nothing Then
                If IsFlagCode(txtBarcode.Text.Trim, decAmt, decQty, szItemCode) Then
                    ' A decoded scale code is looked up by its item-code field, and the decoded
                    ' quantity and amount are passed on.
                    If MnItmSel(0, szItemCode, True, decQty, decAmt, True, 0, 0) Is Nothing Then
                        lbBarcodeError.Text = "No Item"
                        PlaySound()
                    End If
                Else
                    lbBarcodeError.Text = "No Item"
                    PlaySound()
                End If
            End If

            ' The box is cleared after every attempt, whether it succeeded or not.
            txtBarcode.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Plays the sound only when the BarcodeNoItemSound registry value is not empty. The player is
    ''' created and loaded on the first call and reused afterwards, so a later change to the
    ''' registry path is not picked up. Errors are logged and never rethrown.
    ''' </summary>
    Private Sub PlaySound()
        If mdRegistry.mdRegGetLocalMachineString("BarcodeNoItemSound", "") <> "" Then
            Try
                If _player Is Nothing Then
                    _player = New System.Media.SoundPlayer
                    _player.SoundLocation = mdRegistry.mdRegGetLocalMachineString("BarcodeNoItemSound", "")
                    _player.Load()
                End If
                _player.Play()
            Catch ex As Exception
                clsCommon.LogException("frmMainRetail.PlaySound.Error: ", ex, "")
            End Try
        End If

    End Sub


#End Region

End Class
