Partial Public Class dlgAxisDeposit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tops the deposit up: it opens for its items and amount again (the amount now deposited in
    ''' total); OK then voids this deposit (its payments given back) and saves the new one (Save).
    ''' </summary>
    Private Sub btTopUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btTopUp.Click
        ' With no deposit loaded there is nothing to top up, so the cashier check and the prompt
        ' are skipped too.
        If _nTrnhdrid = 0 Then Exit Sub
        If CheckCashierStatus() = False Then Exit Sub
        If MsgBox("Are you sure to Top Up this deposit?", MsgBoxStyle.YesNo + vbExclamation) = MsgBoxResult.No Then Exit Sub

        ' Marks top-up mode and keeps the current deposit's id as the one to be voided; _nTrnhdrid
        ' itself is left as it is.
        _bIsTopUp = True
        _nVoidtrnhdrId = _nTrnhdrid
        Text = "Top Up Deposit"
        ' Unlocks the items, collect date, item code, quantity and amount for editing.
        btItmAdd.Visible = True
        btItmDelete.Visible = True
        dgLV.ReadOnly = False
        dateCollect.Properties.ReadOnly = False
        txtItmCode.Properties.ReadOnly = False
        txtQty.Properties.ReadOnly = False
        txtDepositAmt.ReadOnly = False
        OK_Button.Visible = True
        ' Hides refund, void, top-up and print so that only OK can act while the form is in this
        ' mode.
        btRefund.Visible = False
        btVoid.Visible = False
        btTopUp.Visible = False
        btPrint.Visible = False
        txtDepositAmt.Focus()
        txtDepositAmt.SelectAll()
    End Sub

    ''' <summary>Prints the deposit's receipt again (a duplicate).</summary>
    Private Sub btPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btPrint.Click
        If _nTrnhdrid = 0 Then Exit Sub
        ' Either test picks the deposit receipt layout; otherwise the general receipt routine
        ' prints with default paper for the current branch.
        If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            clsPrintShare.PrintDepositReceipt(Me, _nTrnhdrid, 0)
        Else
            clsPrintShare.PrintRcp(Me, _nTrnhdrid, glUsrName, enumReceiptPaperType.UseDefault, gnBchid, True, "", enumSendPostchatType.PostchatAndPrint, "")
        End If
    End Sub

    ''' <summary>A new customer (customer dialog), who becomes the deposit's customer.</summary>
    Private Sub btNewCst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btNewCst.Click
        Dim dlg As New dlgCstInfo
        ' Id 0 opens the dialog for a new customer; after OK, a nonzero id is the customer just
        ' saved.
        dlg._nId = 0
        dlg._nCstType = enumTCstType.Personal
        dlg._nViewType = enumTCstViewType.Cst
        If dlg.ShowDialog(Me) <> DialogResult.OK OrElse dlg._nId = 0 Then Exit Sub
        Dim dt As New DataTable
        ' Reloads the active customers of this branch so the new id has a row before it is
        ' selected.
        mdSQLFillParam("Select cstid,cstDispName,cstIC,cstTel,cstSMS from TCst where cstActive=1 and bchid=@bchid", dt, "@bchid", gnBchid)
        sluCst.Properties.DataSource = dt
        sluCst.EditValue = dlg._nId
    End Sub

    ''' <summary>A new prescription (eye) record, which the deposit then carries.</summary>
    Private Sub btAddEyesInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btAddEyesInfo.Click
        Dim dlg As New dlgAxisCustEyeInfo
        dlg._axiscsteyeid = 0
        dlg._nBchid = gnBchid
        dlg._szCstName = ""
        If dlg.ShowDialog(Me) <> DialogResult.OK OrElse dlg._axiscsteyeid = 0 Then Exit Sub
        Dim nCstid As Integer = CInt(mdUtil.mdVal(mdSQLScalarParam("SELECT cstid FROM TAxisCstEye WHERE axiscsteyeid=@id", "@id", dlg._axiscsteyeid)))
        Dim dt As New DataTable
        ' Lists only that customer's records in this branch that are not yet tied to a deposit,
        ' newest first; the id also serves as the display text.
        mdSQLFillParam("SELECT axiscsteyeid, axiscsteyeid AS EyeRecord FROM TAxisCstEye WHERE cstid=@cstid AND bchid=@bchid AND ISNULL(dpsthdrid,0)=0 ORDER BY axiscsteyeid DESC", dt, "@cstid", nCstid, "@bchid", gnBchid)
        sluEyesInfo.Properties.DataSource = dt
        sluEyesInfo.Properties.ValueMember = "axiscsteyeid"
        sluEyesInfo.Properties.DisplayMember = "EyeRecord"
        sluEyesInfo.EditValue = dlg._axiscsteyeid
        ' Sets the customer only when none is chosen, so an existing choice is kept.
        If sluCst.EditValue Is Nothing AndAlso nCstid > 0 Then sluCst.EditValue = nCstid
    End Sub
End Class
