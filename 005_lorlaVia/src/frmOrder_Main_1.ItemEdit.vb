' Lets the user edit the selected line of the dgOrder order grid, choosing the edit dialog by the
' line's type. Item_Edit first refuses lines it cannot touch: auto-discount lines, restricted
' saved lines for users who lack permission, and paid lines. It then opens a number dialog for
' custom-price lines, the menu item dialog for open items and menu items, or the price dialog for
' stock items. Unsaved lines (odrdtlid = 0) are changed in place on the bound DataRow. Saved lines
' are copied into a one-row table shaped like _dtOdrDtl, changed there and passed to Save as
' "RowModify". LVRefresh runs after every accepted dialog.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Drawing.Printing
Imports CtrlLock.clsLock
Imports CtrlLlsen.clsLlsen
Imports System.Data.SqlClient
Imports System.Web.UI
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraPrinting
Imports CtrlRoundPanel.clsRoundPanel
Imports CtrlLlsen
Partial Public Class frmOrder_Main_1
    Inherits System.Windows.Forms.Form
#Region "Item_Edit"
    Private Sub Item_Edit()
        ' Every later step reads SelectedRows(0), so with nothing selected the edit simply does
        ' nothing.
        If Me.dgOrder.SelectedRows.Count = 0 Then Exit Sub
        If Me.dgOrder.SelectedRows(0).Cells("odrdtlLineType").Value = enumTrnDtlLineType.LineAutoDiscount Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "AutoDiscountIteCannotChange", "Auto Discount Item. Cannot Change."), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        Dim drCurr As DataRow = CType(Me.dgOrder.SelectedRows(0).DataBoundItem, DataRowView).Row
        ' check user can edit or not
        If Not ((drCurr("odrdtlid") = 0) Or (CBool(IIf(IsDBNull(drCurr("pnthdrid")), 0, drCurr("pnthdrid")) = 0) AndAlso drCurr("odrdtlKtnEnd") = False)) Then
            Dim nMnItmId As Integer = mdVal(drCurr("mnitmid"))
            ' Price-rate menu items are exempt only while their price is exactly -1000.
            If IsPriceRateMenuItem(nMnItmId) AndAlso drCurr("odrdtlPrice") = -1000 Then
                '//allow edit
            Else
                ' AndAlso means the frmTimeAttLog permission prompt appears only for users without
                ' the LevelCanEditItemAfterSend bit. The edit is blocked only if that prompt is
                ' also not confirmed.
                If ((glUsrLevel And enumUsrLevel.LevelCanEditItemAfterSend) = 0) AndAlso _
                    (New frmTimeAttLog(clsTimeAtt.enumType.UserPermission, clsTimeAtt.enumLvlType.UsrLevel, enumUsrLevel.LevelCanEditItemAfterSend).ShowDialog(Me) <> DialogResult.OK) Then
                    Dim mg As String = mdTools.mdGetLangString(Me.Name, "CannotEditItemBecauseAlreadySendToKitchen")
                    dlgMsgBox.ShowMsg(Me, mg, MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
            End If
        End If
        ' This paid check runs for every line type, after any permission prompt, so a user can
        ' pass the prompt and still be refused here.
        If drCurr("odrdtlQtyPaid") > 0 Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("resLang", "ItemAlreadyPaid"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' Any exception in the branches below ends the edit with a message box. Changes already
        ' written to a row before the failure are not undone.
        Try
            ' The branch order matters: discount and custom-price lines are caught before the
            ' generic menu-item test, which would otherwise match them by mnitmid.
            If Me.dgOrder.SelectedRows(0).Cells("odrdtlLineType").Value = enumTrnDtlLineType.LineDiscount Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "PleaseUseDiscountButton", "Please Use Discount Button."), MsgBoxStyle.OkOnly)
            ElseIf Me.dgOrder.SelectedRows(0).Cells("odrdtlLineType").Value = enumTrnDtlLineType.LineMnCustomPrice Then
                ' The number dialog starts from the line's current price and accepts zero as a
                ' valid amount.
                Dim dlg As New dlgOrder_Number
                dlg._bAllowZeroAmt = True
                dlg._decNum = Me.dgOrder.SelectedRows(0).Cells("odrdtlPrice").Value
                dlg.StartPosition = FormStartPosition.CenterParent
                If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' The DataRow is taken again from the current selection once the modal dialog
                    ' closes.
                    drCurr = CType(Me.dgOrder.SelectedRows(0).DataBoundItem, DataRowView).Row
                    If (drCurr("odrdtlid") = 0) Then
                        drCurr("odrdtlPrice") = mdVal(dlg._decNum)
                    Else
                        Dim dt As New DataTable
                        Dim dr As DataRow
                        ' Merging and then clearing gives an empty table with _dtOdrDtl's columns,
                        ' so the copied row matches the schema that Save expects for "RowModify".
                        dt.Merge(_dtOdrDtl, False, MissingSchemaAction.Add)
                        dt.Clear()
                        clsCommon.AddRow(dt, drCurr)
                        dr = dt.Rows(0)
                        dr("odrdtlDesp1") = drCurr("odrdtlDesp1")
                        dr("odrdtlDesp2") = drCurr("odrdtlDesp2")
                        dr("odrdtlDesp3") = drCurr("odrdtlDesp3")
                        dr("odrdtlDisp") = GenDisp(CStr(drCurr("odrdtlDesp1")), CStr(drCurr("odrdtlDesp2")), CStr(drCurr("odrdtlDesp3")))
                        dr("odrdtlTakeAway") = drCurr("odrdtlTakeAway")
                        dr("odrdtlKtnEnd") = drCurr("odrdtlKtnEnd")
                        dr("odrdtlQty") = drCurr("odrdtlQty")

                        dr("odrdtlPropAddAmt") = drCurr("odrdtlPropAddAmt")
                        dr("mnitmid") = drCurr("mnitmid")
                        dr("odrdtlPrice") = mdVal(dlg._decNum)

                        ' This branch always passes True as the final Save argument, while the
                        ' menu branch passes the dialog's _bDirty.
                        Save("RowModify", Nothing, Nothing, dt, True)
                        If dr("pnthdrid") <> 0 Then
                        End If
                        ' Only the display text of the grid row is recomputed here; the new price
                        ' goes to Save through the copy.
                        drCurr("odrdtlDisp") = GenDisp(CStr(dr("odrdtlDesp1")), CStr(dr("odrdtlDesp2")), CStr(dr("odrdtlDesp3")))
                    End If
                    LVRefresh()
                End If
            ElseIf Me.dgOrder.SelectedRows(0).Cells("odrdtlLineType").Value = enumTrnDtlLineType.LineOpenItem OrElse Me.dgOrder.SelectedRows(0).Cells("mnitmid").Value > 0 Then
                Dim dlg As New dlgOrder_Prop
                ' A Decimal set to Nothing is 0, so the dialog always receives 0 as _decMaxPrice.
                Dim decMaxPrice As Decimal = Nothing
                dlg._bEdit = True
                ' Lines with odrdtlQtyPaid > 0 have already exited, so this is True only for a
                ' negative paid quantity.
                dlg._bReadOnly = Not (Me.dgOrder.SelectedRows(0).Cells("odrdtlQtyPaid").Value = 0)
                dlg._szItmName = CStr(Me.dgOrder.SelectedRows(0).Cells("odrdtlDesp1").Value)
                dlg._nItmId = CInt(Me.dgOrder.SelectedRows(0).Cells("mnitmid").Value)
                dlg._bTakeAway = CBool(Me.dgOrder.SelectedRows(0).Cells("odrdtlTakeAway").Value)
                dlg._bNoSend = CBool(Me.dgOrder.SelectedRows(0).Cells("odrdtlKtnEnd").Value)
                dlg._decQty = CDec(Me.dgOrder.SelectedRows(0).Cells("odrdtlQty").Value)
                dlg._decPrice = CDec(Me.dgOrder.SelectedRows(0).Cells("odrdtlPrice").Value)
                dlg._szPropCode = CStr(Me.dgOrder.SelectedRows(0).Cells("odrdtlDesp2").Value)
                dlg._szPrevPropCode = dlg._szPropCode
                dlg._decMaxPrice = decMaxPrice
                dlg._nItmLineType = CType(Me.dgOrder.SelectedRows(0).Cells("odrdtlLineType").Value, enumTrnDtlLineType)
                ' The use-point button needs all three conditions: the CustomerPoint module bit, a
                ' member-card customer on the first header row, and the RedeemItem redeem method.
                If (gModuleType And enumModuleType.CustomerPoint) <> 0 AndAlso IsMemberCard(mdVal(_dtOdrHdr(0)("cstid"))) AndAlso gnCustPointRedeemMethod = enumCustPointRedeemMethod.RedeemItem Then
                    dlg._bShowUsePointBtn = True
                Else
                    dlg._bShowUsePointBtn = False
                End If
                ' A DBNull odrdtlUsePoint is treated as False.
                dlg._bUsePoint = IIf(Me.dgOrder.SelectedRows(0).Cells("odrdtlUsePoint").Value Is DBNull.Value, False, Me.dgOrder.SelectedRows(0).Cells("odrdtlUsePoint").Value)
                dlg._nPointRedeem = mdVal(Me.dgOrder.SelectedRows(0).Cells("odrdtlPointRedeem").Value)

                dlg._szPriceName = CStr(Me.dgOrder.SelectedRows(0).Cells("odrdtlDesp3").Value)

                dlg.Text = "Menu Item"
                dlg.StartPosition = FormStartPosition.CenterParent
                If dlg.ShowDialog(Me) = DialogResult.OK Then
                    drCurr = CType(Me.dgOrder.SelectedRows(0).DataBoundItem, DataRowView).Row
                    ' Prices are read from the dialog's text boxes through mdVal, not from its
                    ' _decPrice field.
                    If (drCurr("odrdtlid") = 0) Then
                        drCurr("odrdtlDesp1") = dlg.txtName.Text
                        drCurr("odrdtlDesp2") = dlg._szPropCode
                        drCurr("odrdtlDesp3") = dlg._szPriceName
                        drCurr("odrdtlDisp") = GenDisp(CStr(drCurr("odrdtlDesp1")), CStr(drCurr("odrdtlDesp2")), CStr(drCurr("odrdtlDesp3")))
                        drCurr("odrdtlTakeAway") = dlg._bTakeAway
                        drCurr("odrdtlKtnEnd") = dlg._bNoSend
                        drCurr("odrdtlQty") = dlg._decQty
                        drCurr("odrdtlPropAddAmt") = mdVal(dlg.txtPropPrice.Text)
                        drCurr("odrdtlPrice") = mdVal(dlg.txtItemPrice.Text)
                        drCurr("odrdtlPointRedeem") = dlg._nPointRedeem
                        drCurr("odrdtlUsePoint") = dlg._bUsePoint
                    Else
                        Dim dt As New DataTable
                        Dim dr As DataRow
                        dt.Merge(_dtOdrDtl, False, MissingSchemaAction.Add)
                        dt.Clear()
                        clsCommon.AddRow(dt, drCurr)
                        dr = dt.Rows(0)

                        dr("odrdtlDesp1") = dlg.txtName.Text
                        dr("odrdtlDesp2") = dlg._szPropCode
                        dr("odrdtlDesp3") = dlg._szPriceName
                        dr("odrdtlDisp") = GenDisp(CStr(dr("odrdtlDesp1")), CStr(dr("odrdtlDesp2")), CStr(dr("odrdtlDesp3")))
                        dr("odrdtlTakeAway") = dlg._bTakeAway
                        dr("odrdtlKtnEnd") = dlg._bNoSend
                        dr("odrdtlQty") = dlg._decQty
                        dr("odrdtlPropAddAmt") = mdVal(dlg.txtPropPrice.Text)
                        ' Unlike the unsaved path, the saved copy also takes the item id from the
                        ' dialog and has pnthdrid reset to 0.
                        dr("mnitmid") = dlg._nItmId
                        dr("odrdtlPrice") = mdVal(dlg.txtItemPrice.Text)
                        dr("odrdtlPointRedeem") = dlg._nPointRedeem
                        dr("odrdtlUsePoint") = dlg._bUsePoint
                        dr("pnthdrid") = 0


                        ' Save receives the dialog's _bDirty flag, so whether the change counts as
                        ' dirty is decided by dlgOrder_Price's sibling dialog, dlgOrder_Prop.
                        Save("RowModify", Nothing, Nothing, dt, dlg._bDirty)
                        If dr("pnthdrid") <> 0 Then
                        End If
                        ' The grid row gets only its display text here; its other columns are not
                        ' written in this branch.
                        drCurr("odrdtlDisp") = GenDisp(CStr(dr("odrdtlDesp1")), CStr(dr("odrdtlDesp2")), CStr(dr("odrdtlDesp3")))
                    End If
                    LVRefresh()
                End If
            ElseIf Me.dgOrder.SelectedRows(0).Cells("stoitmid").Value >= 0 Then
                Dim dlg As New dlgOrder_Price
                dlg._bEdit = True
                dlg._bReadOnly = False
                dlg._szItmName = CStr(Me.dgOrder.SelectedRows(0).Cells("odrdtlDesp1").Value)
                dlg._nItmId = CInt(Me.dgOrder.SelectedRows(0).Cells("stoitmid").Value)
                dlg._decQty = CDec(Me.dgOrder.SelectedRows(0).Cells("odrdtlQty").Value)
                dlg._decPrice = CDec(Me.dgOrder.SelectedRows(0).Cells("odrdtlPrice").Value)
                If dlg.ShowDialog(Me) = DialogResult.OK Then
                    drCurr = CType(Me.dgOrder.SelectedRows(0).DataBoundItem, DataRowView).Row
                    If (drCurr("odrdtlid") = 0) Then
                        drCurr("odrdtlDesp1") = dlg._szItmName
                        drCurr("odrdtlDisp") = GenDisp(CStr(drCurr("odrdtlDesp1")), CStr(drCurr("odrdtlDesp2")), CStr(drCurr("odrdtlDesp3")))
                        drCurr("odrdtlTakeAway") = False
                        drCurr("odrdtlQty") = dlg._decQty
                        drCurr("odrdtlPrice") = mdVal(dlg.txtPrice.Text)
                    Else
                        Dim dt As New DataTable
                        dt.Merge(_dtOdrDtl, False, MissingSchemaAction.Add)
                        dt.Clear()
                        clsCommon.AddRow(dt, drCurr)
                        ' Here drCurr is rebound to the copy, so after this line the grid row is
                        ' left unchanged by this branch.
                        drCurr = dt.Rows(0)
                        drCurr("odrdtlDesp1") = dlg._szItmName
                        drCurr("odrdtlDisp") = GenDisp(CStr(drCurr("odrdtlDesp1")), CStr(drCurr("odrdtlDesp2")), CStr(drCurr("odrdtlDesp3")))
                        drCurr("odrdtlTakeAway") = False
                        drCurr("odrdtlQty") = dlg._decQty
                        drCurr("odrdtlPrice") = mdVal(dlg.txtPrice.Text)
                        ' The unit price is the price plus odrdtlPropAddAmt, then moved by
                        ' odrdtlPropMinusPercent in either direction. For example, price 10, add 2
                        ' and percent -10 give 12 - 1.2 = 10.8, and with a quantity of 3 the line
                        ' amount is 32.40.
                        Dim dUnitPrice As Decimal = drCurr("odrdtlPrice") + drCurr("odrdtlPropAddAmt")
                        If drCurr("odrdtlPropMinusPercent") > 0 Then
                            dUnitPrice += (dUnitPrice / 100) * drCurr("odrdtlPropMinusPercent")
                        ElseIf drCurr("odrdtlPropMinusPercent") < 0 Then
                            dUnitPrice -= (dUnitPrice / 100) * (-drCurr("odrdtlPropMinusPercent"))
                        End If
                        ' Only this branch recalculates odrdtlLineAmt. The amount is formatted to
                        ' two decimals and converted back through mdVal.
                        drCurr("odrdtlLineAmt") = mdVal(CDec(dUnitPrice * drCurr("odrdtlQty")).ToString("#,##0.00;-#,##0.00"))
                        Save("RowModify", Nothing, Nothing, dt, True)
                        If IIf(IsDBNull(drCurr("pnthdrid")), 0, drCurr("pnthdrid")) <> 0 Then
                        End If
                    End If

                    ' The grid is refreshed for both the unsaved and the saved path after the
                    ' dialog is accepted.
                    LVRefresh()
                End If
            End If
        Catch ex As Exception
            ' This also reports conversion failures, such as CStr or CDec on a DBNull cell while
            ' the dialogs are being set up.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
#End Region
End Class
