Partial Public Class frmMainRetail
    Inherits System.Windows.Forms.Form

#Region "Load"
    ''' <summary>
    ''' Sets the screen up once (as frmMainRetailTouch's Load does): the settings of InitVal, the
    ''' order tables and grid, an empty order header, the clock; later loads only localise.
    ''' </summary>
    Private Sub frmMainRetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Retail Main"
        mdTools.mdChgCulture(Me, GetType(frmMainRetail))
        mdUtil.mdEventLogging(Me, True)
        ' Only the setup below runs once, because _bInit is set further down right after the
        ' header row is added. Without this check, a second Load would add another header row and
        ' start the timers again.
        If _bInit Then Exit Sub

        ' The many visibility and bounds changes below are laid out together when
        ' ResumeLayout(False) runs near the end of the setup.
        Me.SuspendLayout()
        ' InitVal must come first. It fills _nUIShowCustDlg, which is read at the end of this
        ' method, and the time formats that tmClock_Tick uses once the clock starts.
        InitVal()

        ' The reference (RR) number belongs to the eyewear shop and to deposit sales.
        Dim bRefNo As Boolean = clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear OrElse (gModuleType And enumModuleType.DepositSelectItem) <> 0
        lblRefNo.Visible = bRefNo
        txtRefNo.Visible = bRefNo
        ' The e-order button appears only for a non-empty merchant code. The status label follows
        ' it, and tmSignalR is started only in that case.
        btEOrder.Visible = gszEOderMchtCode <> ""
        lbSignalrStatus.Visible = btEOrder.Visible
        lbSignalrStatus.Text = ""

        InitListStyle_Order(dgOrder)
        InitListItem_Order()

        ' With a currency symbol of "$" the titles read "Total ($)", "Balance ($)" and "Deposit
        ' ($)".
        lbTotalTitle.Text = "Total (" & gszCurrencySymbol & ")"
        lbBalanceTitle.Text = "Balance (" & gszCurrencySymbol & ")"
        lbDepositTitle.Text = "Deposit (" & gszCurrencySymbol & ")"
        panelDeposit.Visible = False
        ' The item picture takes the Image Display Size (TCommon 193, pixels) from its bottom right corner; the footer grows up to hold it.
        Dim nFooter As Integer = Math.Max(gnRetailImageExpandSize, PnlFooter.Height)
        ' The grid gives up exactly the extra footer height: 120 - 80 shrinks it by 40.
        dgOrder.Height -= nFooter - PnlFooter.Height
        ' The footer keeps its bottom edge and grows upwards by the same 40.
        PnlFooter.SetBounds(PnlFooter.Left, PnlFooter.Bottom - nFooter, PnlFooter.Width, nFooter)
        ' The picture keeps its right edge and becomes a square of the configured size. Its top is
        ' nFooter minus the size, so with 120 and 120 it is 0.
        pbxImage.SetBounds(pbxImage.Right - gnRetailImageExpandSize, nFooter - gnRetailImageExpandSize, gnRetailImageExpandSize, gnRetailImageExpandSize)

        ' The order is built on this single header row. Other code reads _dtOdrHdr.Rows(0)
        ' directly (the customer, report, item history and cash paths), so the row must exist
        ' before any of them runs. A customer id of 0 means no customer is set yet.
        Dim row As DataRow = _dtOdrHdr.NewRow
        row("odrhdrid") = 0
        row("odrhdrFinish") = 0
        row("odrhdrOrderNo") = -1
        row("odrhdrTime") = DBNull.Value
        row("odrhdrRowVer64") = 0
        row("odrhdrCreateUserDocid") = 0
        row("CreateUserName") = glUsrName
        row("cstDispName") = ""
        row("odrhdrBillUserDocid") = 0
        row("odrhdrPax") = 0
        row("cstid") = 0
        row("odrhdrPntBill") = 0
        row("BillUserName") = ""
        row("odrhdrMinusAmtBeforeTax") = 0
        row("odrhdrMinusAmtAfterTax") = 0
        row("odrhdrDiscountAmtBeforeTax") = 0
        row("odrhdrDiscountAmtAfterTax") = 0
        row("odrhdrDuration") = 0
        _dtOdrHdr.Rows.Add(row)

        ' Once _bInit is set, SelectionChanged loads pictures and ColumnWidthChanged saves widths,
        ' including for any changes LVRefresh makes.
        _bInit = True
        LVRefresh()
        ' Each clock tick shows the time and calls clsMbUploadRcpTrn.Run.
        tmClock.Start()
        If btEOrder.Visible Then tmSignalR.Start()
        Me.ResumeLayout(False)

        InitCust()
        ' When setting 105 is 1, the customer dialog opens as soon as the screen is ready.
        If _nUIShowCustDlg = 1 Then btCstDlg.PerformClick()
    End Sub

    ''' <summary>The branch settings the screen works with (TCommon 104/105/109/110/114, promotions, tax codes, discount presets).</summary>
    Private Sub InitVal()
        Dim ds As New DataSet
        Dim szSQL As String
        ' The batch returns ten result sets in a fixed order, and the table indexes read below
        ' depend on it. Inserting a query shifts every later index.
        szSQL = " Select * from VPmtSchdDtl  where pmtschdhdrActive=1 and pmtschdhdrDateFrom<Getdate() ;"
        szSQL &= " Select comInt32  from TCommon where comid=104 and bchid=@bchid; "
        szSQL &= " Select comInt32  from TCommon where comid=105 and bchid=@bchid; "
        szSQL &= " Select comInt32  from TCommon where comid=109 and bchid=@bchid; "
        szSQL &= " Select comString  from TSyncCommon where comid=3 and bchid=@bchid; "
        szSQL &= " Select comInt32  from TCommon where comid=110 and bchid=@bchid; "
        szSQL &= " Select gstaccid,gstaccCode,gstaccPercent from TGSTAcc where gstaccIsPurchaseCode=0 and bchid=@bchid order by gstaccCode; "
        szSQL &= " Select comInt32  from TCommon where comid=114 and bchid=@bchid; "
        szSQL &= " Select COUNT(*) from TDscntRef ; "
        szSQL &= " Select sstaccid,sstaccCode,sstaccPercent from TSSTAcc where sstaccActive=1 and bchid=@bchid order by sstaccPercent ; "
        ' One @bchid parameter serves every query that filters by branch.
        mdSQLFillParam(szSQL, ds, "@bchid", gnBchid)

        ' _dtPmt receives the active payment schedules already started. MissingSchemaAction.Add
        ' brings in view columns that _dtPmt does not yet have.
        _dtPmt.Merge(ds.Tables(0), False, MissingSchemaAction.Add)
        ' Each single-value read takes Rows(0). A branch lacking any of these TCommon rows
        ' therefore makes Load throw here.
        _nUIShowTotalItem = CInt(mdUtil.mdVal(ds.Tables(1).Rows(0)(0)))
        _nUIShowCustDlg = CInt(mdUtil.mdVal(ds.Tables(2).Rows(0)(0)))
        _nItmPriceType = CInt(mdUtil.mdVal(ds.Tables(3).Rows(0)(0)))
        ' Concatenating with "" turns a DBNull setting into an empty string.
        _szMenuButton = ds.Tables(4).Rows(0)(0) & ""
        _nNegativeTotalAmt = CInt(mdUtil.mdVal(ds.Tables(5).Rows(0)(0)))
        ' The tax codes come from TSSTAcc (active, sorted by percent) when SST is on. Otherwise
        ' they come from the sales TGSTAcc codes, sorted by code. The other result set is unused.
        _dtGST.Merge(If(gbUseSST, ds.Tables(9), ds.Tables(6)))
        _nTrnDtlFormat = CInt(mdUtil.mdVal(ds.Tables(7).Rows(0)(0)))
        ' The count of discount presets decides the button: 0 turns it off, and any preset turns
        ' it on.
        _bUseDiscountButton = mdUtil.mdVal(ds.Tables(8)(0)(0)) <> 0
        _bUseUOM = (gModuleType And enumModuleType.UOM) <> 0

        ' The registry value defaults to 1. Only 0 selects the 12-hour clock, so 14:05 shows as
        ' "02:05 PM" instead of "14:05".
        If mdRegistry.mdRegGetValue("TimeFormat", 1) = 0 Then
            gszTimeFormat = "hh:mm tt"
            gszTimeSecFormat = "hh:mm:ss tt"
        Else
            gszTimeFormat = "HH:mm"
            gszTimeSecFormat = "HH:mm:ss"
        End If
        ' With the 24-hour setting, this gives "dd/MM/yyyy HH:mm".
        gszDateTimeShortFormat = "dd/MM/yyyy " & gszTimeFormat
    End Sub

    Private Sub frmMainRetail_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Each time the screen is shown again after setup, the customer dialog opens if setting
        ' 105 is 1. Before _bInit is set, this does nothing.
        If _bInit AndAlso Me.Visible AndAlso _nUIShowCustDlg = 1 Then btCstDlg.PerformClick()
    End Sub
#End Region

#Region "Keys, timers"
    ''' <summary>F1 cash, F4 discount, F5 quantity and F6 price of the selected line, F7 customer, F8 find, F9 other, F10 report, F12 exit.</summary>
    Private Sub frmMainRetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 AndAlso btCash.Enabled Then
            btCash.PerformClick()
        ElseIf e.KeyCode = Keys.F4 AndAlso btAddDiscount.Enabled Then
            btAddDiscount.PerformClick()
        ElseIf (e.KeyCode = Keys.F5 OrElse e.KeyCode = Keys.F6) AndAlso dgOrder.SelectedRows.Count > 0 Then
            ' F5 and F6 move to the quantity or price cell of the first selected line and start
            ' editing. CellBeginEdit can still cancel the edit.
            dgOrder.CurrentCell = dgOrder.SelectedRows(0).Cells(If(e.KeyCode = Keys.F5, "odrdtlQty", "odrdtlPrice"))
            dgOrder.Focus()
            dgOrder.BeginEdit(True)
        ElseIf e.KeyCode = Keys.F7 Then
            btCstList.PerformClick()
        ElseIf e.KeyCode = Keys.F8 Then
            btFind.PerformClick()
        ElseIf e.KeyCode = Keys.F9 Then
            btOther.PerformClick()
        ElseIf e.KeyCode = Keys.F10 Then
            btRpt.PerformClick()
        ElseIf e.KeyCode = Keys.F12 Then
            btExit.PerformClick()
        Else
            ' Keys not listed leave here without Handled, so they are processed as usual.
            Exit Sub
        End If
        e.Handled = True
    End Sub

    Private Sub tmClock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmClock.Tick
        ' gszTimeSecFormat is set by InitVal, so the clock shows seconds in the registry's 12-hour
        ' or 24-hour style.
        lbTime.Text = mdConst.mdGetTime.ToString(gszTimeSecFormat)
        clsMbUploadRcpTrn.Run()
    End Sub

    ''' <summary>Logs out once the order is empty (retried on each tick until then).</summary>
    Private Sub tmLogout_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmLogout.Tick
        ' While the order has lines, the timer keeps running and the logout is retried on each
        ' tick.
        If _dtOdrDtl.Rows.Count <> 0 Then Exit Sub
        tmLogout.Stop()
        ' The flag is set before btExit is clicked, so it is already in place when the closing
        ' code runs.
        _bIsAutoLogout = True
        btExit.PerformClick()
    End Sub

    Private Sub tmCst_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmCst.Tick
        ' This is a one-shot timer: it stops itself before opening the dialog. SaveCash starts it
        ' after a sale when setting 105 is 1.
        tmCst.Stop()
        btCstDlg.PerformClick()
    End Sub

    ''' <summary>Shows how many e-orders wait to be taken (the e-order service's un-notified list).</summary>
    Private Sub tmSignalR_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmSignalR.Tick
        ' The timer is stopped during the service call, so a slow call cannot overlap the next
        ' tick. It restarts whether the call succeeds or fails.
        tmSignalR.Stop()
        Try
            Dim dt As DataTable = clsApiSvc.GetUnNotifyList()
            ' A Nothing result counts as 0 e-orders and shows "Online".
            Dim nCount As Integer = If(dt Is Nothing, 0, dt.Rows.Count)
            lbSignalrStatus.ForeColor = Color.Lime
            ' With 3 waiting, the label reads "EOrder : 3" and the button turns orange.
            lbSignalrStatus.Text = If(nCount > 0, "EOrder : " & nCount, "Online")
            btEOrder.BackColor = If(nCount > 0, Color.Orange, SystemColors.Control)
        Catch ex As Exception
            ' Any exception marks the status Offline and leaves the button colour as it was.
            lbSignalrStatus.ForeColor = Color.Red
            lbSignalrStatus.Text = "Offline"
        End Try
        tmSignalR.Start()
    End Sub
#End Region

#Region "Buttons"
    Private Sub btCash_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btCash.Click
        ' Cash and invoice share DoCash and differ only in its flag.
        DoCash(False)
    End Sub

    Private Sub btInvoice_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btInvoice.Click
        DoCash(True)
    End Sub

    Private Sub btOpenItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOpenItem.Click
        DoOpenItem()
        ' Focus returns to the barcode box so the next scan lands there.
        txtBarcode.Focus()
    End Sub

    Private Sub btAddDiscount_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btAddDiscount.Click
        DoDiscount()
        txtBarcode.Focus()
    End Sub

    Private Sub btDelRow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btDelRow.Click
        DoDelRow()
        txtBarcode.Focus()
    End Sub

    ''' <summary>Kicks the cash drawer open (a supervisor first when the branch asks for one).</summary>
    Private Sub btOpenDrawer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOpenDrawer.Click
        If gbOpenDrawerNeedPermission Then
            Dim f As New frmTimeAttLog(clsTimeAtt.enumType.UserPermission, clsTimeAtt.enumLvlType.UsrLevel, enumUsrLevel.LevelCanOpenDrawer)
            ' Anything but OK from the permission dialog leaves the drawer shut.
            If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End If
        clsPrintDoc.PrintEmpty()
        txtBarcode.Focus()
    End Sub

    Private Sub btRpt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btRpt.Click
        Dim dlg As New dlgRetailReport
        dlg.StartPosition = FormStartPosition.CenterParent
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        ' Report types other than these two do nothing.
        If dlg._RetailReportType = dlgRetailReport.enumRetailReportType.TypeReport Then
            DoRptReport()
        ElseIf dlg._RetailReportType = dlgRetailReport.enumRetailReportType.TypeTransaction Then
            DoRptTrans()
        End If
    End Sub

    Private Sub btOther_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOther.Click
        Dim dlg As New dlgRetailOther
        dlg.StartPosition = FormStartPosition.CenterParent
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Select Case dlg._RetailOtherType
            Case dlgRetailOther.enumRetailOtherType.TypeCustomer
                DoCust()
            Case dlgRetailOther.enumRetailOtherType.TypeHoldBill
                DoHoldBill()
            Case dlgRetailOther.enumRetailOtherType.TypeReleaseBill
                DoReleaseBill()
            Case dlgRetailOther.enumRetailOtherType.TypeFinancial
                DoFinance()
            Case dlgRetailOther.enumRetailOtherType.TypeNewDeposit
                DoNewDeposit()
            Case dlgRetailOther.enumRetailOtherType.TypeDepositList
                DoDepositList()
            Case dlgRetailOther.enumRetailOtherType.TypeClear
                ' Clearing needs a Yes. Any other answer keeps the order.
                If dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "ClearOrder", "Clear this order?"), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then DoClear()
            Case dlgRetailOther.enumRetailOtherType.TypeKnockOffInv
                DoKnockOffInv()
            Case dlgRetailOther.enumRetailOtherType.TypeCheckBalance
                Dim f As New dlgCustPoint_ChkBal
                ' The header's customer id is passed, which is 0 until a customer is chosen.
                f._nCstid = CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("cstid")))
                f.ShowDialog(Me)
            Case dlgRetailOther.enumRetailOtherType.TypeCustomerEyeRecord
                Dim f As New dlgAxisCustEyeInfo
                ' The eye record dialog opens with record id 0 and an empty name, only the branch
                ' set.
                f._axiscsteyeid = 0
                f._nBchid = gnBchid
                f._szCstName = ""
                f.ShowDialog(Me)
        End Select
        txtBarcode.Focus()
    End Sub

    Private Sub btFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btFind.Click
        DoFindItem()
    End Sub

    ''' <summary>The customer dialog: search, new customer or card; the chosen one goes on the sale.</summary>
    Private Sub btCstDlg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btCstDlg.Click
        If _dtOdrHdr.Rows.Count = 0 Then Exit Sub
        Dim f As New dlgOrder_Cst
        f.StartPosition = FormStartPosition.CenterParent
        ' Cancelling, or a result id of 0, leaves the sale's customer as it was.
        If f.ShowDialog(Me) <> DialogResult.OK OrElse f._id = 0 Then Exit Sub
        SetCust(f._id, f._szCstDispName, f._szCardNum, f._decBalanceAmt, f._dateBirthday)
        txtBarcode.Focus()
    End Sub

    Private Sub btCstList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btCstList.Click
        DoCust()
        txtBarcode.Focus()
    End Sub

    Private Sub lbCst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lbCst.Click
        DoCust()
    End Sub

    Private Sub btStoItmInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btStoItmInfo.Click
        Dim dlg As New dlgStoItmHistoryInfo
        dlg._nCstid = CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("cstid")))
        dlg._bIsHdrRoom = False
        dlg._nFormType = dlgStoItmHistoryInfo.enumFormType.Sales
        ' This is the selected line's item, or 0 when no line is selected.
        dlg._nStoitmid = If(dgOrder.SelectedRows.Count = 0, 0, CInt(mdUtil.mdVal(dgOrder.SelectedRows(0).Cells("stoitmid").Value)))
        dlg.ShowDialog(Me)
    End Sub

    Private Sub btEOrder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btEOrder.Click
        Dim f As New frmEOrder_OrderListing
        f.StartPosition = FormStartPosition.CenterParent
        f.ShowDialog(Me)
    End Sub

    ''' <summary>Back to the login screen (FormClosing hides this screen).</summary>
    Private Sub btExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btExit.Click
        Me.Close()
    End Sub

    Private Sub txtRefNo_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtRefNo.TextChanged
        ' Without a transaction header row, typing is ignored. Otherwise every keystroke stores
        ' the trimmed text.
        If _dtTrnHdr.Rows.Count = 0 Then Exit Sub
        _dtTrnHdr.Rows(0)("trnhdrRefNo") = txtRefNo.Text.Trim
    End Sub
#End Region

#Region "Order grid"
    Private Sub dgOrder_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles dgOrder.CellBeginEdit
        ' A read-only line cannot be edited in any column.
        If CheckReadOnlyRow() Then
            e.Cancel = True
            Return
        End If
        Dim szCol As String = dgOrder.Columns(e.ColumnIndex).Name
        If szCol = "odrdtlPrice" Then
            If (glUsrLevel And enumUsrLevel.LevelCanModifySellingPrice) = 0 Then
                e.Cancel = True
                Return
            End If
            ' The pre-edit price is kept so that CellEndEdit can pass the old and new values to
            ' DoEditPrice.
            _decActualUnitAmt = CDec(mdUtil.mdVal(dgOrder.Rows(e.RowIndex).Cells("odrdtlPrice").Value))
        ElseIf szCol = "odrdtlQty" Then
            ' Buy-x-free promotions price by line, so their quantities stay as scanned.
            If clsKeyCode.GetKeyCode() <> "pKhG54" AndAlso gStartUpType <> enumStartUpType.POS_Eyewear AndAlso (gModuleType And enumModuleType.AdvancePromotion) <> 0 AndAlso Not gbCombineOrderItem Then
                e.Cancel = True
                Return
            End If
            ' The pre-edit quantity is kept for DoEditQty.
            _decActualQty = CDec(mdUtil.mdVal(dgOrder.Rows(e.RowIndex).Cells("odrdtlQty").Value))
        ElseIf szCol = "odrdtlDisp" Then
            If (glUsrLevel And enumUsrLevel.LevelCanEditItemName) = 0 Then e.Cancel = True
        Else
            ' Only the price, quantity and name columns are ever editable.
            e.Cancel = True
        End If
    End Sub

    Private Sub dgOrder_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles dgOrder.CellValidating
        ' Validation acts only while an editor is open.
        If dgOrder.EditingControl Is Nothing Then Return
        Dim szCol As String = dgOrder.Columns(dgOrder.CurrentCell.ColumnIndex).Name
        If szCol = "odrdtlQty" Then
            ' The row is stored plus 1, so 0 means nothing pending: row 0 is stored as 1.
            _bLVDirtyRow = dgOrder.CurrentCell.RowIndex + 1
            ' Text of 12 or more characters, or text that mdVal reads as 0 (such as "0" or "abc"),
            ' becomes quantity 1.
            If dgOrder.EditingControl.Text.Length >= 12 OrElse mdUtil.mdVal(dgOrder.EditingControl.Text) = 0 Then dgOrder.EditingControl.Text = "1"
        ElseIf szCol = "odrdtlPrice" Then
            _bLVDirtyRow = dgOrder.CurrentCell.RowIndex + 1
            ' The same rule for price gives 0.
            If dgOrder.EditingControl.Text.Length >= 12 OrElse mdUtil.mdVal(dgOrder.EditingControl.Text) = 0 Then dgOrder.EditingControl.Text = "0"
        ElseIf szCol = "odrdtlDisp" Then
            _bLVDirtyRow = dgOrder.CurrentCell.RowIndex + 1
        End If
    End Sub

    Private Sub dgOrder_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgOrder.CellEndEdit
        If _bLVDirtyRow = 0 Then Exit Sub
        Dim nRow As Integer = _bLVDirtyRow - 1
        ' The marker is cleared before editing, so a later end-edit without validation does
        ' nothing.
        _bLVDirtyRow = 0
        Dim szCol As String = dgOrder.Columns(e.ColumnIndex).Name
        If szCol = "odrdtlQty" Then
            ' DoEditQty receives the new quantity, False, the quantity saved in CellBeginEdit, and
            ' the row.
            DoEditQty(CDec(mdUtil.mdVal(dgOrder.Rows(nRow).Cells("odrdtlQty").Value)), False, _decActualQty, nRow)
        ElseIf szCol = "odrdtlPrice" Then
            ' DoEditPrice receives the old price first, then the new one.
            DoEditPrice(_decActualUnitAmt, CDec(mdUtil.mdVal(dgOrder.Rows(nRow).Cells("odrdtlPrice").Value)), nRow)
        ElseIf szCol = "odrdtlDisp" Then
            ' The edited name is copied into odrdtlDesp1, so both fields stay the same.
            dgOrder.Rows(nRow).Cells("odrdtlDesp1").Value = dgOrder.Rows(nRow).Cells("odrdtlDisp").Value
        End If
        txtBarcode.Focus()
    End Sub

    ''' <summary>A double click on the item name renames the line (setting AllowChangeItemName 2 and the right to).</summary>
    Private Sub dgOrder_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgOrder.CellDoubleClick
        ' Header clicks (row -1) and read-only lines are ignored.
        If e.RowIndex < 0 OrElse dgOrder.SelectedRows.Count = 0 OrElse CheckReadOnlyRow() Then Return
        ' The registry string must be exactly "2", and it defaults to "0".
        If dgOrder.Columns(e.ColumnIndex).Name = "odrdtlDisp" AndAlso mdRegistry.mdRegGetLocalMachineString("AllowChangeItemName", "0") = "2" AndAlso (glUsrLevel And enumUsrLevel.LevelCanEditItemName) <> 0 Then
            Dim dlg As New dlgVoidReasonInput
            dlg._bIsChangeItemName = True
            ' The reason dialog is used as a text box prefilled with the current name.
            ' Concatenating with "" turns DBNull into empty text.
            dlg.txtReason.Text = CStr(dgOrder.Rows(e.RowIndex).Cells("odrdtlDisp").Value & "")
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                ' On OK, the trimmed text goes into both the display and Desp1. Cancel changes
                ' nothing.
                dgOrder.Rows(e.RowIndex).Cells("odrdtlDisp").Value = Trim(dlg.txtReason.Text)
                dgOrder.Rows(e.RowIndex).Cells("odrdtlDesp1").Value = Trim(dlg.txtReason.Text)
            End If
        End If
    End Sub

    ''' <summary>The selected line's picture, when its item has one.</summary>
    Private Sub dgOrder_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgOrder.SelectionChanged
        If Not _bInit OrElse dgOrder.SelectedRows.Count = 0 OrElse dgOrder.SelectedRows(0).DataBoundItem Is Nothing Then
            pbxImage.Image = Nothing
            Exit Sub
        End If
        ' Open items carry stoitmid 0, so they skip the query and show no picture.
        Dim nStoitmid As Integer = CInt(mdUtil.mdVal(CType(dgOrder.SelectedRows(0).DataBoundItem, DataRowView).Row("stoitmid")))
        ' Each selection change runs one query for the item's thumbnail.
        Dim oImg As Object = If(nStoitmid > 0, mdSQLScalarParam("SELECT stoitmTN FROM TStoItmAcc WHERE stoitmid=@id", "@id", nStoitmid), Nothing)
        ' Only a byte array becomes an image. DBNull or Nothing clears the picture.
        pbxImage.Image = If(TypeOf oImg Is Byte(), clsCommon.ConvertByteArrayToImage(CType(oImg, Byte())), Nothing)
    End Sub

    ''' <summary>
    ''' Widths are saved only after setup, so the initial grid layout is not written back.
    ''' </summary>
    Private Sub dgOrder_ColumnWidthChanged(ByVal sender As Object, ByVal e As DataGridViewColumnEventArgs) Handles dgOrder.ColumnWidthChanged
        If Not _bInit Then Return
        Dim sWidth As String = ""
        For i As Integer = 0 To dgOrder.Columns.Count - 1
            ' Hidden columns are left out. Visible ones are saved as name:width pairs, such as
            ' "odrdtlDisp:200,odrdtlQty:60".
            If dgOrder.Columns(i).Visible Then
                If sWidth <> "" Then sWidth &= ","
                sWidth &= dgOrder.Columns(i).Name & ":" & CStr(dgOrder.Columns(i).Width)
            End If
        Next
        ' The whole list is rewritten on every width change.
        mdRegistry.mdRegSetString("RetailGridViewWidth", sWidth)
    End Sub
#End Region

End Class
