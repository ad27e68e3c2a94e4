Imports System.ComponentModel
Imports DevExpress.XtraEditors

Partial Public Class dlgAxisDeposit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the item picker in the sales view with bill-of-materials items shown. Each selected
    ''' row becomes a new _dtList line with quantity 1, so its line amount equals the unit price.
    ''' Its tax code and percent come from the SST columns first, then the GST columns, and are
    ''' otherwise blank and 0. The line tax stays 0 because CalTotal works out tax from the percent.
    ''' </summary>
    Private Sub btItmAdd_Click(sender As Object, e As EventArgs) Handles btItmAdd.Click
        Dim f As New dlgItmListSel

        f._nViewType = dlgItmListSel.enumViewType.Sales
        f._bShowBomItem = True

        If f.ShowDialog(Me) = DialogResult.OK Then

            Dim drNew As DataRow

            For i = 0 To f.dgLV.SelectedRows.Count - 1
                drNew = _dtList.NewRow
                drNew("CatName") = f.dgLV.SelectedRows(i).Cells("stoitmCatName").Value

                drNew("stoitmid") = f.dgLV.SelectedRows(i).Cells("stoitmid").Value
                drNew("stoitmCode") = f.dgLV.SelectedRows(i).Cells("stoitmCode").Value
                drNew("Desp1") = f.dgLV.SelectedRows(i).Cells("stoitmName").Value
                drNew("unitName") = f.dgLV.SelectedRows(i).Cells("UnitName").Value

                drNew("ktnid") = f.dgLV.SelectedRows(i).Cells("ktnid").Value
                drNew("trndtlQty") = 1
                drNew("trndtlPrice") = f.dgLV.SelectedRows(i).Cells("stoitmPrice").Value
                drNew("trndtlRcpLineAmt") = f.dgLV.SelectedRows(i).Cells("stoitmPrice").Value

                If gbUseSST Then
                    drNew("trndtlGSTCode") = f.dgLV.SelectedRows(i).Cells("sstaccCode").Value
                    drNew("trndtlGSTPercent") = f.dgLV.SelectedRows(i).Cells("sstaccPercent").Value
                    drNew("trndtlGSTAmt") = 0
                ElseIf gbUseGST Then
                    drNew("trndtlGSTCode") = f.dgLV.SelectedRows(i).Cells("stoitmGSTSpyCode").Value
                    drNew("trndtlGSTPercent") = f.dgLV.SelectedRows(i).Cells("stoitmGSTSpyPercent").Value
                    drNew("trndtlGSTAmt") = 0
                Else
                    drNew("trndtlGSTCode") = ""
                    drNew("trndtlGSTPercent") = 0
                    drNew("trndtlGSTAmt") = 0
                End If
                ' A DBNull classification code becomes "022", the same default Save uses for null
                ' or empty codes.
                drNew("trndtlClassificationCode") = If(f.dgLV.SelectedRows(i).Cells("stoitmClassificationCode").Value Is DBNull.Value, "022", f.dgLV.SelectedRows(i).Cells("stoitmClassificationCode").Value)
                _dtList.Rows.Add(drNew)
            Next

            ' Totals and column widths are refreshed once, after every selected row has been
            ' added.
            CalTotal()
            clsLV.LVAutoColumn(dgLV)
        End If
        ' The picker is disposed whether it returned OK or not.
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Recomputes gross, tax, total and balance from _dtList and shows them. Under SST the tax is
    ''' the sum of each line amount times its own percent over 100. For example, lines of 100.00 at
    ''' 6% and 50.00 at 0% give a gross of 150.00, tax of 6.00 and a total of GetRoundAmt(156.00).
    ''' Otherwise the tax comes from the header rate, and a tax-inclusive total is the rounded gross
    ''' alone.
    ''' </summary>
    Private Sub CalTotal()
        _decTotalAmt = 0
        _decTaxAmt = 0
        _decGrossAmt = 0

        Dim decDepositAmt As Decimal = 0
        Dim decBalance As Decimal = 0
        Dim decItemAmtAftDisc As Decimal = 0
        For i = 0 To _dtList.Rows.Count - 1
            ' Deleted rows are skipped because reading a field of a deleted DataRow throws.
            If _dtList.Rows(i).RowState <> DataRowState.Deleted Then
                _decGrossAmt += _dtList.Rows(i)("trndtlRcpLineAmt")
                ' Despite its name, this accumulates the per-line tax, and it is only used on the
                ' SST branch.
                decItemAmtAftDisc += _dtList.Rows(i)("trndtlRcpLineAmt") * mdVal(_dtList.Rows(i)("trndtlGSTPercent")) / 100
            End If
        Next

        If gbUseSST Then
            _decTaxAmt = decItemAmtAftDisc
            _decTotalAmt = clsCommon.GetRoundAmt(_decGrossAmt + _decTaxAmt)
        Else
            _decTaxAmt = clsCommon.CalGSTAmt(_decGrossAmt, _decGovTaxPercent, gbTaxInclusive)

            If gbTaxInclusive = True Then
                _decTotalAmt = clsCommon.GetRoundAmt(_decGrossAmt)
            Else
                _decTotalAmt = clsCommon.GetRoundAmt(_decGrossAmt + _decTaxAmt)
            End If
        End If

        ' Negatives show with a leading minus, for example -1234.5 becomes "-1,234.50".
        txtTaxAmt.Text = _decTaxAmt.ToString("#,##0.00;-#,##0.00")
        txtTotalAmt.Text = _decTotalAmt.ToString("#,##0.00;-#,##0.00")

        ' A blank or non-numeric deposit counts as 0, so the balance then equals the total.
        If txtDepositAmt.Text <> "" Then
            If IsNumeric(txtDepositAmt.Text) Then
                decDepositAmt = CDec(txtDepositAmt.Text)
            End If
        End If
        ' Save refuses a negative balance, so the deposit may not exceed the total.
        decBalance = _decTotalAmt - decDepositAmt

        txtBalanceAmt.Text = decBalance.ToString("#,##0.00;-#,##0.00")
    End Sub

    ''' <summary>
    ''' The customer cannot be changed once the dialog is showing an existing transaction, that is,
    ''' when _nTrnhdrid is non-zero.
    ''' </summary>
    Private Sub sluCst_QueryPopUp(sender As Object, e As CancelEventArgs) Handles sluCst.QueryPopUp
        If _nTrnhdrid <> 0 Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Refunds the loaded deposit after a cashier check, a confirmation and a reason. The dialog
    ''' closes with OK only when VoidDeposit succeeds. Under this key code or the eyewear startup
    ''' the deposit receipt layout is printed, and otherwise the normal receipt.
    ''' </summary>
    Private Sub btRefund_Click(sender As Object, e As EventArgs) Handles btRefund.Click
        If _nTrnhdrid = 0 Then Exit Sub
        If CheckCashierStatus() = False Then Exit Sub

        If MsgBox("Are you sure to Refund this deposit?", MsgBoxStyle.YesNo + vbExclamation) = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim f As New dlgVoidReasonInput

        ' Cancelling the reason dialog stops before anything is voided.
        If f.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
            f.Dispose()
            Exit Sub
        End If

        _szVoidReason = f.txtReason.Text
        f.Dispose()

        ' The reason is kept in _szVoidReason before the call, so it stays on the form after the
        ' dialog is disposed.
        If VoidDeposit(_nTrnhdrid, _szVoidReason, enumDepositType.Refund) Then
            If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
                clsPrintShare.PrintDepositReceipt(Me, _nTrnhdrid, 0)
            Else
                clsPrintShare.PrintRcp(Me, _nTrnhdrid, glUsrName, enumReceiptPaperType.UseDefault, 0, False, "", enumSendPostchatType.PostchatAndPrint, "")
            End If
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the refund, but it voids with type Void and always prints the normal receipt.
    ''' </summary>
    Private Sub btVoid_Click(sender As Object, e As EventArgs) Handles btVoid.Click
        If _nTrnhdrid = 0 Then Exit Sub
        If CheckCashierStatus() = False Then Exit Sub

        If MsgBox("Are you sure to Convert this deposit to Sales?", MsgBoxStyle.YesNo + vbExclamation) = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim f As New dlgVoidReasonInput

        If f.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
            f.Dispose()
            Exit Sub
        End If

        _szVoidReason = f.txtReason.Text
        f.Dispose()

        If VoidDeposit(_nTrnhdrid, _szVoidReason, enumDepositType.Void) Then
            clsPrintShare.PrintRcp(Me, _nTrnhdrid, glUsrName, enumReceiptPaperType.UseDefault, 0, False, "", enumSendPostchatType.PostchatAndPrint, "")
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Leaving the deposit field recalculates, so the balance follows the typed amount.
    ''' </summary>
    Private Sub txtDepositAmt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDepositAmt.LostFocus
        CalTotal()
    End Sub

    ''' <summary>
    ''' Acts only when exactly one row is selected. The totals are then recomputed from _dtList.
    ''' </summary>
    Private Sub btItmDelete_Click(sender As Object, e As EventArgs) Handles btItmDelete.Click
        If dgLV.SelectedRows.Count = 1 Then
            dgLV.Rows.Remove(dgLV.SelectedRows(0))
            CalTotal()
        End If
    End Sub

    ''' <summary>
    ''' Any key clears the previous lookup and the found flag, so editing the code after a lookup
    ''' makes it invalid. Enter looks up an active item whose code or barcode matches, with single
    ''' quotes doubled to keep the value inside the N'' literal.
    ''' </summary>
    Private Sub txtItmCode_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtItmCode.KeyPress
        txtItmName.Text = ""
        txtPrice.Text = ""
        txtQty.Text = ""
        bItemFound = False

        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            If _dtAddItem.Rows.Count > 0 Then
                ' Old results are cleared so that a failed lookup leaves _dtAddItem empty.
                _dtAddItem.Clear()
            End If

            If txtItmCode.Text <> "" Then
                Dim szItmCode As String = txtItmCode.Text.Replace("'", "''")
                mdSQLFillData("SELECT stoitmid,stoitmCode,stoitmName,unitName,stoitmCostPrice,stoitmPrice,ktnid,stoitmMvAvg,stoitmCatName,sstaccCode,sstaccPercent,stoitmGSTSpyCode,stoitmGSTSpyPercent,stoitmClassificationCode From VStoItmAcc where stoitmActive=1 AND (stoitmCode=N'" & szItmCode & "' OR stoitmBarCode=N'" & szItmCode & "');", _dtAddItem, False, Nothing)
                ' On a match only the first row is used, the quantity defaults to 1 and focus
                ' moves to the quantity box.
                If _dtAddItem.Rows.Count > 0 Then
                    txtItmName.Text = _dtAddItem.Rows(0)("stoitmName")
                    txtPrice.Text = _dtAddItem.Rows(0)("stoitmPrice")
                    txtItmName.ForeColor = Color.Black
                    bItemFound = True

                    txtQty.Text = 1
                    txtQty.Focus()
                Else
                    ' On a miss the name shows in red and the code is selected so it can be
                    ' retyped.
                    txtItmName.Text = "Item Not Found"
                    txtItmName.ForeColor = Color.Red
                    bItemFound = False
                    txtItmCode.SelectAll()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter in the quantity box adds a line only if the last code lookup found an item. The line
    ''' amount is quantity times price, for example 3 at 12.50 gives 37.50.
    ''' </summary>
    Private Sub txtQty_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtQty.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            If _dtAddItem.Rows.Count > 0 Then
                If bItemFound Then
                    Dim row As DataRow

                    row = _dtList.NewRow
                    row("stoitmid") = _dtAddItem.Rows(0)("stoitmid")
                    row("stoitmCode") = _dtAddItem.Rows(0)("stoitmCode")
                    row("Desp1") = _dtAddItem.Rows(0)("stoitmName")
                    row("UnitName") = _dtAddItem.Rows(0)("UnitName")
                    row("ktnid") = _dtAddItem.Rows(0)("ktnid")
                    row("trndtlQty") = mdVal(txtQty.Text)
                    row("trndtlPrice") = mdVal(_dtAddItem.Rows(0)("stoitmPrice"))
                    row("trndtlRcpLineAmt") = mdVal(txtQty.Text) * mdVal(_dtAddItem.Rows(0)("stoitmPrice"))
                    row("CatName") = _dtAddItem.Rows(0)("stoitmCatName")

                    If gbUseSST Then
                        row("trndtlGSTCode") = _dtAddItem.Rows(0)("sstaccCode")
                        row("trndtlGSTPercent") = _dtAddItem.Rows(0)("sstaccPercent")
                        row("trndtlGSTAmt") = 0
                    ElseIf gbUseGST Then
                        row("trndtlGSTCode") = _dtAddItem.Rows(0)("stoitmGSTSpyCode")
                        row("trndtlGSTPercent") = _dtAddItem.Rows(0)("stoitmGSTSpyPercent")
                        row("trndtlGSTAmt") = 0
                    Else
                        row("trndtlGSTCode") = ""
                        row("trndtlGSTPercent") = 0
                        row("trndtlGSTAmt") = 0
                    End If
                    ' A DBNull classification code defaults to "022", as in btItmAdd_Click.
                    row("trndtlClassificationCode") = If(_dtAddItem.Rows(0)("stoitmClassificationCode") Is DBNull.Value, "022", _dtAddItem.Rows(0)("stoitmClassificationCode"))
                    _dtList.Rows.Add(row)

                    clsLV.LVAutoColumn(dgLV)
                    CalTotal()

                    ' The entry fields and found flag are reset and focus returns to the code box
                    ' for the next item.
                    txtItmCode.Text = ""
                    txtItmName.Text = ""
                    txtPrice.Text = ""
                    txtQty.Text = ""
                    bItemFound = False
                    txtItmCode.Focus()
                End If
            End If
        End If
    End Sub
End Class
