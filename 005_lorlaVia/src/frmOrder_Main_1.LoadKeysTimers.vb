Partial Public Class frmOrder_Main_1
    Inherits System.Windows.Forms.Form

    ''' <summary>Set once the first Load has laid the screen out; later loads only localise.</summary>
    Private _bLoaded As Boolean = False
    ''' <summary>The menu's row versions when the categories were last built (tmRefreshCat).</summary>
    Private _lMenuVer As Long = -1

#Region "Load"
    ''' <summary>
    ''' Lays the screen out once (as frmMainRetailTouch's Load does): the command buttons in the
    ''' command panel in the order the registry (CmdBtnArrange) or the modules give, the menu panels
    ''' above them, the quick quantity buttons at their left, the clock and the menu refresh.
    ''' </summary>
    Private Sub frmOrder_Main_1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mdTools.mdChgCulture(Me, GetType(frmOrder_Main_1))
        mdUtil.mdEventLogging(Me, True)
        If _bLoaded Then Exit Sub

        SuspendLayout()
        If Not _bInit Then InitForm()

        btFormReturn.Left = 20
        btFormReturn.Top = 700
        btFormReturn.Height = 1
        btFormReturn.Width = 1
        btFormReturn.SendToBack()

        ' The totals stay under the order list whatever the screen's height.
        Panel1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Panel1.Top = ClientSize.Height - Panel1.Height
        dgOrder.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
        dgOrder.Height = Panel1.Top - dgOrder.Top - 2
        ArrangeCmdButtons()

        ' The quick quantity keys (+1 .. +10, Qty) and the service fee keys stand in a column left of the menu.
        Dim nTop As Integer = 0
        For Each bt As Button In New Button() {btQtyX1, btQtyX2, btQtyX3, btQtyX4, btQtyX5, btQtyX6, btQtyX7, btQtyX8, btQtyX9, btQtyX10, btQty2}
            bt.Visible = gbCombineOrderItem
            If bt.Visible Then
                bt.SetBounds(2, nTop, 50, 44)
                nTop += 46
            End If
        Next
        btQty2.Text = "Qty"
        btSvcFee01.Text = "Svc %"
        btSvcFeeReset.Text = "Svc Reset"
        For Each bt As Button In New Button() {btSvcFee01, btSvcFeeReset}
            bt.Visible = gdecSvcChgFee > 0
            If bt.Visible Then
                bt.SetBounds(2, nTop, 50, 44)
                nTop += 46
            End If
        Next
        btDtlUp.SetBounds(2, tblpnlCmd.Top, 50, tblpnlCmd.Height \ 2 - 2)
        btDtlDn.SetBounds(2, btDtlUp.Bottom + 2, 50, tblpnlCmd.Height \ 2 - 2)

        Dim nLeft As Integer = If(nTop > 0, btQtyX1.Width + 8, 2)
        pnlBtnCatMn.SetBounds(nLeft, 0, pnlOdrList.ClientSize.Width - nLeft - 2, tblpnlCmd.Top - 3)
        pnlTileCatMn.Bounds = pnlBtnCatMn.Bounds
        pnlPLU.Bounds = pnlBtnCatMn.Bounds
        pnlPLU.Visible = (gbOrderDefault_NonPLUBarcode = 1)
        pnlPLU.BringToFront()
        txtPLU.SetBounds(10, 10, Math.Min(300, pnlPLU.Width - 20), txtPLU.Height)
        lbPLUError.Text = ""
        CtlPadNum1.SetBounds(5, txtPLU.Bottom + 10, pnlPLU.Width - 10, Math.Min(300, pnlPLU.Height - txtPLU.Bottom - 20))
        CtlPadNum1.TextBoxControl = txtPLU

        Dim nCatMaxHeight As Integer = CInt(mdUtil.mdVal(mdRegistry.mdRegGetLocalMachineString("MnCatBtnMaxHeight", "120")))
        Dim nCatHeight As Integer = Math.Min(Math.Max(gnMenuMnRowHeight, 40), nCatMaxHeight)
        For Each ctl As Control In New Control() {ctlBtnAryCat, ctlBtnAryItm, ctlTileAryCat, ctlTileAryItm}
            ctl.Width = ctl.Parent.ClientSize.Width
            ctl.Left = 0
        Next
        If gbCatItmSwap Then
            ctlMnCat.Top = 0
            ctlMnCat.Height = ctlMnCat.Parent.Height
            ctlMnItm.Top = 0
            ctlMnItm.Height = ctlMnCat.Parent.Height
            ctlMnItm.Visible = False
        Else
            ctlMnCat.Top = 0
            ctlMnCat.Height = nCatHeight * Math.Max(gnMenuCatRowNum, 1)
            ctlMnItm.Top = ctlMnCat.Bottom
            ctlMnItm.Height = ctlMnCat.Parent.Height - ctlMnItm.Top
        End If
        LoadMenuCat()

        lbTotalTitle.Text = "Total (" & gszCurrencySymbol & ")"
        lbBalTitle.Text = "Balances (" & gszCurrencySymbol & ")"
        lbDpstTitle.Text = "Deposit (" & gszCurrencySymbol & ")"
        lbStatus.Visible = gbRunHQMode
        lbSignalrStatus.Visible = gszEOderMchtCode <> ""
        lbSignalrStatus.Text = ""
        lbBarcodeError.Text = ""
        _sizeWindow = Size
        _bLoaded = True
        ResumeLayout(True)

        tmClock.Start()
        tmAlterRcp.Start()
        tmRefreshCat.Start()
        If lbSignalrStatus.Visible Then tmSignalR.Start()
    End Sub

    ''' <summary>
    ''' Puts the command buttons in the command panel, five a row from the top left: the list the
    ''' registry's CmdBtnArrange names (control names, comma separated), else the screen's own list
    ''' with the buttons of the modules in use. tblpnlCmdCash and tblpnlCmdDel hold Payment and
    ''' Delete with their "~" buttons.
    ''' </summary>
    Private Sub ArrangeCmdButtons()
        Dim aCmd() As Control = {btTableSel, btTblCtrl, btSendToKtn, btHoldBill, tblpnlCmdCash, btQty, btEdit, tblpnlCmdDel, btAddDiscount, btBill,
                                 btCst, btCstList, btPLU, btItmSearch, btOpenDrawer, btFinance, btRpt, btMore, btExit, btInvoice, btKnockOff,
                                 btDepositPoint, btPaidDebitCard, btReplaceCard, btNewCust, btCheckBalance, btDeposit, btCash, btDelRow}
        Dim szList As String = mdRegistry.mdRegGetLocalMachineString("CmdBtnArrange", "")
        If szList = "" Then
            szList = "btTableSel,btTblCtrl,btSendToKtn,btHoldBill,tblpnlCmdCash,btQty,btEdit,tblpnlCmdDel,btAddDiscount,btBill," &
                     "btCst,btCstList,btPLU,btItmSearch,btOpenDrawer,btFinance,btRpt,btMore"
            If (gModuleType And enumModuleType.Invoicing) <> 0 Then szList &= ",btInvoice,btKnockOff"
            If mdUseDepositPoint() Then szList &= ",btDepositPoint"
            If (gModuleType And enumModuleType.TopUpCard) <> 0 Then szList &= ",btPaidDebitCard,btReplaceCard,btNewCust"
            If (gModuleType And enumModuleType.CustomerPoint) <> 0 Then szList &= ",btCheckBalance"
            If (gModuleType And (enumModuleType.DepositSelectItem Or enumModuleType.DepositNoItem)) <> 0 Then szList &= ",btDeposit"
            szList &= ",btExit"
        End If
        If mdRegistry.mdRegGetLocalMachineString("ShowShortCutKey", "0") = "1" Then
            btCash.Text &= " F1"
            btQty.Text &= " F2"
            btEdit.Text &= " F3"
            btAddDiscount.Text &= " F4"
            btDelRow.Text &= " F5"
            btOpenDrawer.Text &= " F6"
            btCst.Text &= " F7"
            btItmSearch.Text &= " F8"
            btFinance.Text &= " F9"
            btRpt.Text &= " F10"
            btMore.Text &= " F11"
            btExit.Text &= " F12"
        End If

        Dim aName() As String = szList.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(s) s.Trim).ToArray
        For Each ctl As Control In aCmd
            ctl.Visible = False
        Next
        Dim nRows As Integer = Math.Max(1, (aName.Length + 4) \ 5)
        tblpnlCmd.SuspendLayout()
        tblpnlCmd.Controls.Clear()
        tblpnlCmd.ColumnStyles.Clear()
        tblpnlCmd.RowStyles.Clear()
        tblpnlCmd.ColumnCount = 5
        tblpnlCmd.RowCount = nRows
        For i As Integer = 0 To 4
            tblpnlCmd.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 20))
        Next
        For i As Integer = 0 To nRows - 1
            tblpnlCmd.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0F / nRows))
        Next
        tblpnlCmd.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        tblpnlCmd.Height = nRows * 49
        tblpnlCmd.Top = pnlOdrList.ClientSize.Height - tblpnlCmd.Height - 3
        tblpnlCmd.Left = btDtlUp.Width + 5
        tblpnlCmd.Width = pnlOdrList.ClientSize.Width - tblpnlCmd.Left - 2
        For i As Integer = 0 To aName.Length - 1
            Dim ctl As Control = aCmd.FirstOrDefault(Function(c) c.Name = aName(i))
            If ctl Is Nothing OrElse ctl.Visible Then Continue For
            tblpnlCmd.Controls.Add(ctl, i Mod 5, i \ 5)
            ctl.Dock = DockStyle.Fill
            ctl.Visible = True
        Next
        ' Payment and Delete sit in their panels, beside the "~" buttons of their popups.
        If tblpnlCmdCash.Visible Then
            tblpnlCmdCash.Dock = DockStyle.Fill
            tblpnlCmdCash.Controls.Add(btCash, 0, 0)
            btCash.Dock = DockStyle.Fill
            btCash.Visible = True
            btCashOpt.Dock = DockStyle.Fill
        End If
        If tblpnlCmdDel.Visible Then
            tblpnlCmdDel.Dock = DockStyle.Fill
            tblpnlCmdDel.Controls.Add(btDelRow, 0, 0)
            btDelRow.Dock = DockStyle.Fill
            btDelRow.Visible = True
            btDelRowOpt.Dock = DockStyle.Fill
        End If
        tblpnlCmd.ResumeLayout(True)
    End Sub
#End Region

#Region "Keys, scanner, PLU"
    ''' <summary>F1 payment, F2 quantity, F3 property, F4 discount, F5 delete, F6 drawer, F7 customer, F8 find, F9 finance, F10 report, F11 more, F12 exit.</summary>
    Private Sub frmOrder_Main_1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Dim bt As Control = Nothing
        Select Case e.KeyCode
            Case Keys.F1 : bt = btCash
            Case Keys.F2 : bt = btQty
            Case Keys.F3 : bt = btEdit
            Case Keys.F4 : bt = btAddDiscount
            Case Keys.F5 : bt = btDelRow
            Case Keys.F6 : bt = btOpenDrawer
            Case Keys.F7 : bt = btCst
            Case Keys.F8 : bt = btItmSearch
            Case Keys.F9 : bt = btFinance
            Case Keys.F10 : bt = btRpt
            Case Keys.F11 : bt = btMore
            Case Keys.F12 : bt = btExit
        End Select
        If bt Is Nothing OrElse Not bt.Visible OrElse Not bt.Enabled Then Exit Sub
        e.Handled = True
        CType(bt, Button).PerformClick()
    End Sub

    ''' <summary>A scanner types into the form: its keys go to the barcode box, Enter (the form's accept button) takes the item.</summary>
    Private Sub frmOrder_Main_1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
        If ActiveControl Is txtBarcode OrElse ActiveControl Is txtPLU OrElse Not pnlBarcode.Enabled Then Exit Sub
        lbBarcodeError.Text = ""
        If e.KeyChar = ChrW(Keys.Back) Then
            If txtBarcode.Text.Length > 0 Then txtBarcode.Text = txtBarcode.Text.Substring(0, txtBarcode.Text.Length - 1)
        ElseIf e.KeyChar <> ChrW(Keys.Enter) Then
            txtBarcode.Focus()
            txtBarcode.SelectedText = ""
            txtBarcode.Text &= e.KeyChar
            txtBarcode.SelectionStart = txtBarcode.Text.Length
        End If
        e.Handled = True
    End Sub

    ''' <summary>Enter: the code keyed in the PLU panel or scanned into the barcode box is ordered (a scan with no order open starts one with no table where Allow Scan Barcode is set).</summary>
    Private Sub btFormReturn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btFormReturn.Click
        If pnlPLU.Visible AndAlso txtPLU.Text.Trim <> "" Then
            DoPLU()
        ElseIf txtBarcode.Text.Trim <> "" Then
            If Not IsOrderOpen() AndAlso gbAllowScanBarcodeOnNoTableWithProp Then OpenTable(0, "")
            If Not IsOrderOpen() Then
                lbBarcodeError.Text = mdTools.mdGetLangString("Global", "PleaseSelectTable", "Please select a table.")
            ElseIf MnItmSel(0, 0, 0, txtBarcode.Text.Trim, False, 0D, 0D) Is Nothing Then
                lbBarcodeError.Text = "No Item"
            End If
            txtBarcode.Text = ""
        End If
    End Sub

    Private Sub btPLU_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btPLU.ClickButtonArea
        pnlPLU.Visible = Not pnlPLU.Visible
        lbPLUError.Text = ""
        txtPLU.Text = ""
        If pnlPLU.Visible Then
            pnlPLU.BringToFront()
            txtPLU.Focus()
        End If
    End Sub

    ''' <summary>The on-screen keyboard of the PLU panel: Enter orders the code, back and clear edit it.</summary>
    Private Sub CtlPadNum1_NumClick(ByVal sender As Object, ByVal szNum As String) Handles CtlPadNum1.NumClick
        Select Case szNum
            Case "enter" : DoPLU()
            Case "clear" : txtPLU.Text = ""
            Case "back" : If txtPLU.Text.Length > 0 Then txtPLU.Text = txtPLU.Text.Substring(0, txtPLU.Text.Length - 1)
            Case Else
                txtPLU.SelectedText = ""
                txtPLU.Text &= szNum
        End Select
    End Sub

    ''' <summary>Orders the item of the PLU (menu PLU, stock PLU, barcode or code) keyed in.</summary>
    Private Sub DoPLU()
        lbPLUError.Text = ""
        If txtPLU.Text.Trim = "" Then Exit Sub
        If Not IsOrderOpen() Then
            lbPLUError.Text = mdTools.mdGetLangString("Global", "PleaseSelectTable", "Please select a table.")
            Exit Sub
        End If
        If MnItmSel(0, 0, 0, txtPLU.Text.Trim, False, 0D, 0D) IsNot Nothing Then txtPLU.Text = ""
        txtPLU.Focus()
    End Sub

    ''' <summary>True while an order that is not paid yet is on the screen.</summary>
    Private Function IsOrderOpen() As Boolean
        Return _dtOdrHdr.Rows.Count > 0 AndAlso Not CBool(mdUtil.mdVal(_dtOdrHdr.Rows(0)("odrhdrFinish")))
    End Function
#End Region

#Region "Order list"
    Private Sub btDtlUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btDtlUp.Click
        MoveSelection(-1)
    End Sub

    Private Sub btDtlDn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btDtlDn.Click
        MoveSelection(1)
    End Sub

    Private Sub MoveSelection(ByVal nStep As Integer)
        If dgOrder.Rows.Count = 0 Then Exit Sub
        Dim n As Integer = If(dgOrder.SelectedRows.Count = 0, 0, dgOrder.SelectedRows(0).Index + nStep)
        n = Math.Max(0, Math.Min(dgOrder.Rows.Count - 1, n))
        dgOrder.Rows(n).Selected = True
        dgOrder.CurrentCell = dgOrder.Rows(n).Cells("odrdtlDisp")
    End Sub

    Private Sub dgOrder_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgOrder.CellDoubleClick
        If e.RowIndex < 0 OrElse Not btEdit.Enabled Then Exit Sub
        Item_Edit()
    End Sub

    ''' <summary>The order line selected in the list; Nothing when none.</summary>
    Private Function SelectedLine() As DataRow
        If dgOrder.SelectedRows.Count = 0 OrElse dgOrder.SelectedRows(0).DataBoundItem Is Nothing Then Return Nothing
        Return CType(dgOrder.SelectedRows(0).DataBoundItem, DataRowView).Row
    End Function
#End Region

#Region "Timers"
    Private Sub tmClock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmClock.Tick
        lbTime.Text = mdConst.mdGetTime.ToString(gszTimeSecFormat)
        clsMbUploadRcpTrn.Run()
    End Sub

    ''' <summary>The idle time is up: the order on the screen is kept and the user logged out.</summary>
    Private Sub tmLogout_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmLogout.Tick
        tmLogout.Stop()
        _bIsAutoLogout = True
        btExit.PerformClick()
    End Sub

    ''' <summary>Opens the customer dialog for the new order (retail start-up types after a payment).</summary>
    Private Sub tmCst_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmCst.Tick
        tmCst.Stop()
        If IsOrderOpen() Then btCst.PerformClick()
    End Sub

    ''' <summary>Asks the queue number of the next order (queue numbering, after a payment).</summary>
    Private Sub tmQueue_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmQueue.Tick
        tmQueue.Stop()
        DoQueueNo()
    End Sub

    ''' <summary>The alternate receipt key (as the back office checks it).</summary>
    Private Sub tmAlterRcp_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmAlterRcp.Tick
        tmAlterRcp.Stop()
        gbAlternateRcp = clsPendrive.CheckPendrive(gnAlternateRcpCount, gnAlternateRcpSkip)
        tmAlterRcp.Start()
    End Sub

    ''' <summary>The menu changed in the back office (its row versions moved): the categories are built again while no order is being taken.</summary>
    Private Sub tmRefreshCat_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmRefreshCat.Tick
        tmRefreshCat.Stop()
        Try
            Dim lVer As Long = CLng(mdUtil.mdVal(mdSQLScalarParam("SELECT ISNULL((SELECT MAX(CAST(mnCatRowVer AS bigint)) FROM TMnCat),0) + ISNULL((SELECT MAX(CAST(mnitmRowVer AS bigint)) FROM TMnItem),0)")))
            If _lMenuVer >= 0 AndAlso lVer <> _lMenuVer AndAlso Not IsOrderOpen() Then LoadMenuCat()
            If _lMenuVer < 0 OrElse Not IsOrderOpen() Then _lMenuVer = lVer
        Catch ex As Exception
            clsCommon.LogException("frmOrder_Main_1.tmRefreshCat.Error : ", ex, "")
        End Try
        If Not _bExit Then tmRefreshCat.Start()
    End Sub

    ''' <summary>The window changed its size: the menu buttons are laid out again for it.</summary>
    Private Sub tmMenu_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmMenu.Tick
        tmMenu.Stop()
        If Not _bLoaded Then Exit Sub
        _sizeWindow = Size
        ctlMnCat.ResizeBtn(enumBtnType.Cat)
        ctlMnItm.ResizeBtn(enumBtnType.MnItm)
    End Sub

    Private Sub frmOrder_Main_1_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        If _bLoaded AndAlso Size <> _sizeWindow Then
            tmMenu.Stop()
            tmMenu.Start()
        End If
    End Sub

    ''' <summary>Shows how many e-orders wait to be taken (the e-order service's un-notified list).</summary>
    Private Sub tmSignalR_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmSignalR.Tick
        tmSignalR.Stop()
        Try
            Dim dt As DataTable = clsApiSvc.GetUnNotifyList()
            Dim nCount As Integer = If(dt Is Nothing, 0, dt.Rows.Count)
            lbSignalrStatus.ForeColor = Color.Lime
            lbSignalrStatus.Text = If(nCount > 0, "EOrder : " & nCount, "Online")
            dateDisconnected = Nothing
        Catch ex As Exception
            If dateDisconnected = DateTime.MinValue Then dateDisconnected = Now
            lbSignalrStatus.ForeColor = Color.Red
            lbSignalrStatus.Text = "Offline " & CInt((Now - dateDisconnected).TotalMinutes) & "m"
        End Try
        tmSignalR.Start()
    End Sub
#End Region

End Class
