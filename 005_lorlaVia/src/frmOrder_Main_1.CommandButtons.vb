Partial Public Class frmOrder_Main_1
    Inherits System.Windows.Forms.Form

#Region "Tables"
    Private Sub btTableSel_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btTableSel.ClickButtonArea
        DoTableSel()
    End Sub

    ''' <summary>
    ''' Leaves the order on the screen with its table (new lines kept, or sent to the kitchen where
    ''' the branch must send) and opens the table the user picks on the table map: its open order,
    ''' or a new one. A free "take away" pick starts the next take-away order (TA1, TA2 ...); with
    ''' the automatic take-away start-up that happens without the map.
    ''' </summary>
    Public Sub DoTableSel()
        If Not LeaveOrder() Then Exit Sub
        If gbAutoTakeAway Then
            OpenTable(0, "")
            Exit Sub
        End If
        Dim dlg As New frmOrder_TableCreate
        dlg._bCreate = False
        dlg._TableSelType = frmOrder_TableCreate.enumTableSelType.TypeOpenTble
        clsShare.MaximizedWindow(dlg)
        If dlg.ShowDialog(Me) <> DialogResult.OK Then
            If dlg._bIsLogout Then btExit.PerformClick()
            Exit Sub
        End If
        If dlg._bIsEOrderList Then
            DoEOrderList()
            Exit Sub
        End If
        OpenTable(dlg._nID, If(dlg._szTableNum, "").Trim)
    End Sub

    ''' <summary>
    ''' Shows order odrhdrid of table szTableNo (odrhdrid 0: the table's open order, or a new one);
    ''' a new order asks the pax and table reference number where the branch wants them.
    ''' </summary>
    Private Sub OpenTable(ByVal odrhdrid As Integer, ByVal szTableNo As String)
        If szTableNo = "" AndAlso odrhdrid = 0 Then
            Dim dtH As DataTable = _dtOdrHdr.Clone, dtD As DataTable = _dtOdrDtl.Clone, dtV As DataTable = _dtOdrDtlRowVer.Clone
            If Not clsMain.GetTableInfo(False, "", True, dtH, dtD, dtV) Then Exit Sub
            DisplayDetail(0, CStr(dtH.Rows(0)("odrhdrOrderNo")), True, "")
        Else
            DisplayDetail(odrhdrid, szTableNo, False, "")
        End If
        If _dtOdrHdr.Rows.Count = 0 Then Exit Sub
        If CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("odrhdrid"))) = 0 Then
            InitCust()
            If gbMustEnterPax Then DoPax()
            If gbMustEnterTblRefNo Then DoTblRefNo()
        End If
        LVRefresh()
    End Sub

    ''' <summary>
    ''' Keeps what was ordered on the table before the screen turns to another order: new lines are
    ''' saved, and sent to the kitchen where the branch must send. False when the save fails.
    ''' </summary>
    Private Function LeaveOrder() As Boolean
        If Not IsOrderOpen() OrElse Not HasNewLines() Then Return True
        If gbMustSendKitchen Then Return Save("Send", Nothing, Nothing, Nothing, True, False, False)
        Return SaveItem_Add()
    End Function

    Private Function HasNewLines() As Boolean
        For Each dr As DataRow In _dtOdrDtl.Rows
            If dr.RowState <> DataRowState.Deleted AndAlso CInt(mdUtil.mdVal(dr("odrdtlid"))) = 0 Then Return True
        Next
        Return False
    End Function

    ''' <summary>The order is saved first where it is not yet (its header gets an id). False when there is no order or the save fails.</summary>
    Friend Function SaveOrderFirst() As Boolean
        If Not IsOrderOpen() Then Return False
        If CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("odrhdrid"))) > 0 AndAlso Not HasNewLines() Then Return True
        Return Save("Order", Nothing, Nothing, Nothing, True, False, False)
    End Function

    ''' <summary>
    ''' Table control on the order shown (the Table popup): TypeMove moves it to a free table;
    ''' TypeJoin takes the order of another table into it; TypeSplitOrCopyItem moves the selected
    ''' line to another table's order (bCopy: orders a copy of it there instead).
    ''' </summary>
    Public Sub DoTableCtrl(ByVal nType As frmOrder_TableCreate.enumTableSelType, ByVal bCopy As Boolean)
        ' the line selected now, by its place in the list: a save first (SaveOrderFirst) shows the order again, its lines in the same order
        Dim nLine As Integer = _dtOdrDtl.Rows.IndexOf(SelectedLine())
        If Not SaveOrderFirst() Then Exit Sub
        Dim nOdrhdrid As Integer = CInt(_dtOdrHdr.Rows(0)("odrhdrid"))
        Dim szTableNo As String = CStr(_dtOdrHdr.Rows(0)("odrhdrOrderNo") & "")
        Dim drLine As DataRow = Nothing
        If nType = frmOrder_TableCreate.enumTableSelType.TypeSplitOrCopyItem Then
            drLine = _dtOdrDtl.Rows.Cast(Of DataRow).ElementAtOrDefault(nLine)
            If drLine Is Nothing Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "PleaseSelectItem", "Please select an item."), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            If Not bCopy AndAlso mdUtil.mdVal(drLine("odrdtlQtyPaid")) > 0 Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("resLang", "ItemAlreadyPaid", ""), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
        End If

        Dim dlg As New frmOrder_TableCreate
        dlg._bCreate = False
        dlg._TableSelType = nType
        dlg._szTableNum = szTableNo
        clsShare.MaximizedWindow(dlg)
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim szTarget As String = If(dlg._szTableNum, "").Trim
        Dim nTarget As Integer = dlg._nID
        If nTarget = 0 AndAlso szTarget <> "" Then nTarget = CInt(mdUtil.mdVal(mdSQLScalarParam("SELECT TOP 1 odrhdrid FROM TOdrHdr WHERE odrhdrOrderNo=@no AND ISNULL(odrhdrFinish,0)=0 ORDER BY odrhdrid DESC", "@no", szTarget)))
        If szTarget = "" OrElse nTarget = nOdrhdrid OrElse String.Equals(szTarget, szTableNo, StringComparison.OrdinalIgnoreCase) Then Exit Sub

        Try
            Select Case nType
                Case frmOrder_TableCreate.enumTableSelType.TypeMove
                    If nTarget <> 0 Then
                        dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "TableAlreadyInUsed", "Table already in-used."), MsgBoxStyle.OkOnly)
                        Exit Sub
                    End If
                    mdSQLScalarParam("UPDATE TOdrHdr SET odrhdrOrderNo=@no WHERE odrhdrid=@id", "@no", szTarget, "@id", nOdrhdrid)
                    clsDBExec.DoDBLog(enumDBLog.LogButtonClicked, "Move table " & szTableNo & " to " & szTarget, _decRoundAmount, "", "", "")
                Case frmOrder_TableCreate.enumTableSelType.TypeJoin
                    If nTarget = 0 Then
                        dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "TableHasNoOrder", "The table has no order."), MsgBoxStyle.OkOnly)
                        Exit Sub
                    End If
                    mdSQLScalarParam("UPDATE TOdrDtl SET odrhdrid=@id WHERE odrhdrid=@other; DELETE FROM TOdrHdr WHERE odrhdrid=@other", "@id", nOdrhdrid, "@other", nTarget)
                    clsDBExec.DoDBLog(enumDBLog.LogButtonClicked, "Join table " & szTarget & " to " & szTableNo, 0D, "", "", "")
                Case frmOrder_TableCreate.enumTableSelType.TypeSplitOrCopyItem
                    If Not MoveLineToTable(drLine, nTarget, szTarget, bCopy) Then Exit Sub
            End Select
        Catch ex As Exception
            clsCommon.LogException("frmOrder_Main_1.DoTableCtrl.Error : ", ex, "")
            dlgMsgBox.ShowMsg(Me, ex.Message, MsgBoxStyle.OkOnly)
        End Try
        DisplayDetail(nOdrhdrid, "", False, "")
    End Sub

    ''' <summary>
    ''' Moves order line drLine (the part not paid) to the order of table szTarget (nTarget, 0: a
    ''' new order is opened there), or with bCopy orders a new, unsent copy of it there.
    ''' </summary>
    Private Function MoveLineToTable(ByVal drLine As DataRow, ByVal nTarget As Integer, ByVal szTarget As String, ByVal bCopy As Boolean) As Boolean
        Dim dtH As DataTable = _dtOdrHdr.Clone, dtD As DataTable = _dtOdrDtl.Clone, dtV As DataTable = _dtOdrDtlRowVer.Clone
        If nTarget > 0 Then
            If Not clsMain.LoadOrder(nTarget, dtH, dtD, dtV) Then Return False
        Else
            dtH.Rows.Add(clsMain.NewOdrHdrRow(dtH, szTarget))
            dtH.Rows(0)("cstid") = _dtOdrHdr.Rows(0)("cstid")
        End If
        Dim szErr As String = "", lstKtn As New List(Of Integer)
        If bCopy Then
            Dim dr As DataRow = dtD.NewRow
            dr.ItemArray = drLine.ItemArray
            dr("odrdtlid") = 0
            dr("odrdtlQtyPaid") = 0
            dr("pnthdrid") = 0
            dr("odrdtlKtnTime") = DBNull.Value
            dr("odrdtlCreateTime") = DBNull.Value
            dr("odrdtlCreateUser") = glUsrName
            dtD.Rows.Add(dr)
            If Not clsDBExec.SendSaveOrder(dtH, dtD, dtV, "Order", glUsrName, szErr, lstKtn, gReceiptPaperType, "", "", False, False, "") Then
                dlgMsgBox.ShowMsg(Me, szErr, MsgBoxStyle.OkOnly)
                Return False
            End If
            Return True
        End If
        If nTarget = 0 Then
            dtD.Clear()
            If Not clsDBExec.SendSaveOrder(dtH, dtD, dtV, "Order", glUsrName, szErr, lstKtn, gReceiptPaperType, "", "", False, False, "") Then
                dlgMsgBox.ShowMsg(Me, szErr, MsgBoxStyle.OkOnly)
                Return False
            End If
            nTarget = CInt(dtH.Rows(0)("odrhdrid"))
        End If
        mdSQLScalarParam("UPDATE TOdrDtl SET odrhdrid=@to WHERE odrdtlid=@id", "@to", nTarget, "@id", CInt(drLine("odrdtlid")))
        clsDBExec.DoDBLog(enumDBLog.LogButtonClicked, "Split " & CStr(drLine("odrdtlDesp1") & "") & " to table " & szTarget, CDec(mdUtil.mdVal(drLine("odrdtlLineAmt"))), "", "", "")
        Return True
    End Function

    ''' <summary>
    ''' A bill for several tables (the Bill popup): the tables picked on the map with this one are
    ''' grouped as one bill, which the payment then takes whole, and the bill of each is printed.
    ''' </summary>
    Public Sub DoMultiTableBill()
        If Not SaveOrderFirst() Then Exit Sub
        Dim dlg As New frmOrder_TableCreate
        dlg._bCreate = False
        dlg._TableSelType = frmOrder_TableCreate.enumTableSelType.TypeMultiTableBill
        dlg._szTableNum = CStr(_dtOdrHdr.Rows(0)("odrhdrOrderNo") & "")
        clsShare.MaximizedWindow(dlg)
        If dlg.ShowDialog(Me) <> DialogResult.OK OrElse dlg._lstSelhdrid Is Nothing Then Exit Sub
        Dim lstHdrid As New List(Of Integer)({CInt(_dtOdrHdr.Rows(0)("odrhdrid"))})
        For Each n As Integer In dlg._lstSelhdrid
            If n > 0 AndAlso Not lstHdrid.Contains(n) Then lstHdrid.Add(n)
        Next
        GroupOrders(lstHdrid)
        For Each n As Integer In lstHdrid
            clsPrintShare.PrintOderList(Me, n, enumReceiptPaperType.UseDefault, "", "")
        Next
        mdSQLScalarParam("UPDATE TOdrHdr SET odrhdrPntBill=1 WHERE odrhdrid=@id", "@id", lstHdrid(0))
        DisplayDetail(lstHdrid(0), "", False, "")
    End Sub

    ''' <summary>Marks the orders as one multi-table bill (a common odrhdrTblGrp, the group of the first order when it has one).</summary>
    Private Sub GroupOrders(ByVal lstHdrid As List(Of Integer))
        If lstHdrid.Count < 2 Then Exit Sub
        Dim nGrp As Integer = CInt(mdUtil.mdVal(mdSQLScalarParam("SELECT ISNULL(odrhdrTblGrp,0) FROM TOdrHdr WHERE odrhdrid=@id", "@id", lstHdrid(0))))
        If nGrp = 0 Then nGrp = CInt(mdUtil.mdVal(mdSQLScalarParam("SELECT ISNULL(MAX(odrhdrTblGrp),0)+1 FROM TOdrHdr")))
        For Each n As Integer In lstHdrid
            mdSQLScalarParam("UPDATE TOdrHdr SET odrhdrMultiTableBill=1, odrhdrTblGrp=@grp WHERE odrhdrid=@id", "@grp", nGrp, "@id", n)
        Next
    End Sub

    ''' <summary>The table reference number of the order (a tag, pager or name the guests go by).</summary>
    Public Sub DoTblRefNo()
        If Not IsOrderOpen() Then Exit Sub
        Dim dlg As New dlgVoidReasonInput
        dlg.lbReason.Text = "Table Ref No"
        dlg._bAllowEmpty = True
        dlg.txtReason.Text = CStr(_dtOdrHdr.Rows(0)("odrhdrTblRefNo") & "")
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        _dtOdrHdr.Rows(0)("odrhdrTblRefNo") = dlg.txtReason.Text.Trim
        lbTblRefNo.Text = dlg.txtReason.Text.Trim
        SaveHeader()
    End Sub

    ''' <summary>The number of guests of the order (the massage start-up types: the start time instead).</summary>
    Public Sub DoPax()
        If Not IsOrderOpen() Then Exit Sub
        If gStartUpType = enumStartUpType.POS_MSSG Then
            Dim dlgTime As New dlgOrder_Time
            If dlgTime.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            _dtOdrHdr.Rows(0)("odrhdrTime") = Today.Add(CDate(dlgTime.timeEdit.EditValue).TimeOfDay)
        Else
            Dim dlg As New dlgOrder_Number
            dlg._szItmName = "Pax"
            dlg._decNum = CDec(mdUtil.mdVal(_dtOdrHdr.Rows(0)("odrhdrPax")))
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            _dtOdrHdr.Rows(0)("odrhdrPax") = Math.Floor(dlg._decNum)
        End If
        SaveHeader()
    End Sub

    ''' <summary>
    ''' The queue number (queue numbering): the number, dine-in or take-away ("TA"), becomes the
    ''' order number of the order shown, or of a new order when none is shown.
    ''' </summary>
    Public Sub DoQueueNo()
        Dim dlg As New dlgOrder_Queue
        dlg._szTableNo = If(IsOrderOpen(), CStr(_dtOdrHdr.Rows(0)("odrhdrOrderNo") & ""), "")
        dlg.StartPosition = FormStartPosition.CenterParent
        If dlg.ShowDialog(Me) <> DialogResult.OK OrElse dlg._szTableNo = "" Then Exit Sub
        If Not IsOrderOpen() Then
            DisplayDetail(0, dlg._szTableNo, True, "")
            InitCust()
            Exit Sub
        End If
        _dtOdrHdr.Rows(0)("odrhdrOrderNo") = dlg._szTableNo
        _dtOdrHdr.Rows(0)("TableNo") = dlg._szTableNo
        lbTableNo.Text = dlg._szTableNo
        SaveHeader()
    End Sub

    ''' <summary>Stores a changed order header at once when the order is saved already (a new order keeps it until its first save).</summary>
    Private Sub SaveHeader()
        If CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("odrhdrid"))) > 0 Then
            Save("Order", Nothing, Nothing, Nothing, True, False, False)
        Else
            LVRefresh()
        End If
    End Sub

    ''' <summary>
    ''' The e-orders waiting: those placed at the e-order service (scan and order) are taken into their
    ''' tables' orders first (clsEOrder), then the table map's e-order list, whose pick is opened as its table.
    ''' </summary>
    Public Sub DoEOrderList()
        If Not LeaveOrder() Then Exit Sub
        Try
            Dim dsList As DataSet = clsApiSvc.GetOrderList(0, 0, 0, enumEOrder_TranHdrSchType.Non, enumEOrder_SchdType.ScanAndOrder)
            For Each dr As DataRow In dsList.Tables("ListOfTrnHdr").Rows
                Call New clsEOrder().DoSendOrder(clsApiSvc.GetOrderList(CLng(dr("lf")), 0, 0, enumEOrder_TranHdrSchType.Non), glEorderSetting, "")
            Next
        Catch ex As Exception
            clsCommon.LogException("frmOrder_Main_1.DoEOrderList.Error : ", ex, "")
        End Try
        Dim dlg As New frmOrder_TableCreate
        dlg._bCreate = False
        dlg._TableSelType = frmOrder_TableCreate.enumTableSelType.TypeOpenTble
        dlg._bIsEOrderList = True
        clsShare.MaximizedWindow(dlg)
        If dlg.ShowDialog(Me) <> DialogResult.OK OrElse (dlg._nID = 0 AndAlso If(dlg._szTableNum, "") = "") Then Exit Sub
        OpenTable(dlg._nID, If(dlg._szTableNum, "").Trim)
    End Sub
#End Region

#Region "Ordering"
    ''' <summary>Sends the new lines to the kitchen (their tickets print) and goes back to the table map.</summary>
    Private Sub btSendToKtn_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btSendToKtn.ClickButtonArea
        If Not IsOrderOpen() Then Exit Sub
        If Not Save("Send", Nothing, Nothing, Nothing, True, False, False) Then Exit Sub
        EnableTable(False)
        btTableSel.PerformClick()
    End Sub

    ''' <summary>Holds the bill: the table keeps its order (new lines saved, not sent unless the branch must send) until it is paid.</summary>
    Private Sub btHoldBill_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btHoldBill.ClickButtonArea
        If Not IsOrderOpen() Then Exit Sub
        If Not LeaveOrder() Then Exit Sub
        If CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("odrhdrid"))) = 0 AndAlso Not Save("Order", Nothing, Nothing, Nothing, True, False, False) Then Exit Sub
        EnableTable(False)
        btTableSel.PerformClick()
    End Sub

    Private Sub btEdit_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btEdit.ClickButtonArea
        Item_Edit()
    End Sub

    Private Sub btQty_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btQty.ClickButtonArea
        DoEditQty()
    End Sub

    Private Sub btQty2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btQty2.Click
        DoEditQty()
    End Sub

    ''' <summary>The +1 .. +10 keys add that many to the selected line.</summary>
    Private Sub btQtyX_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btQtyX1.Click, btQtyX2.Click, btQtyX3.Click, btQtyX4.Click, btQtyX5.Click,
                                                                                  btQtyX6.Click, btQtyX7.Click, btQtyX8.Click, btQtyX9.Click, btQtyX10.Click
        Dim dr As DataRow = SelectedLine()
        If dr Is Nothing Then Exit Sub
        Dim nAdd As Integer = CInt(CType(sender, Control).Name.Substring("btQtyX".Length))
        SetLineQty(dr, CDec(mdUtil.mdVal(dr("odrdtlQty"))) + nAdd)
    End Sub

    ''' <summary>Keys in the quantity of the selected line.</summary>
    Private Sub DoEditQty()
        Dim dr As DataRow = SelectedLine()
        If dr Is Nothing Then Exit Sub
        Dim dlg As New dlgOrder_Qty
        dlg._Type = dlgOrder_Qty.enumFormType.FormQty
        dlg.StartPosition = FormStartPosition.CenterParent
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim decQty As Decimal = CDec(mdUtil.mdVal(dlg.txtQty.Text))
        If decQty <= 0 Then Exit Sub
        SetLineQty(dr, decQty)
    End Sub

    ''' <summary>
    ''' Gives line dr the quantity decQty. A line not sent yet changes freely; a sent line needs the
    ''' right to edit sent items (or a supervisor) and is stored at once; paid lines, discount
    ''' lines and set-meal parts do not change.
    ''' </summary>
    Private Sub SetLineQty(ByVal dr As DataRow, ByVal decQty As Decimal)
        If Not CanEditLine(dr) Then Exit Sub
        If CInt(mdUtil.mdVal(dr("odrdtlid"))) = 0 Then
            dr("odrdtlQty") = decQty
            DoPromotion(CInt(mdUtil.mdVal(dr("stoitmid"))), CInt(mdUtil.mdVal(dr("mnitmid"))), CStr(dr("odrdtlDesp3") & ""), Nothing, dr, _bIsMember, True)
            LVRefresh()
        Else
            Dim dt As DataTable = _dtOdrDtl.Clone
            dt.ImportRow(dr)
            dt.Rows(0)("odrdtlQty") = decQty
            Save("RowModify", Nothing, Nothing, dt, True)
        End If
    End Sub

    ''' <summary>Whether line dr may be changed, saying why not.</summary>
    Private Function CanEditLine(ByVal dr As DataRow) As Boolean
        If mdUtil.mdVal(dr("odrdtlQtyPaid")) > 0 Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("resLang", "ItemAlreadyPaid", ""), MsgBoxStyle.OkOnly)
            Return False
        End If
        Select Case CInt(mdUtil.mdVal(dr("odrdtlLineType")))
            Case enumTrnDtlLineType.LineDiscount, enumTrnDtlLineType.LineAutoDiscount, enumTrnDtlLineType.LineExtraCharges, enumTrnDtlLineType.LineIBPayDiscount
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "PleaseUseDiscountButton", "Please Use Discount Button."), MsgBoxStyle.OkOnly)
                Return False
            Case enumTrnDtlLineType.LineCmbChild
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "SetItemCannotEdit", ""), MsgBoxStyle.OkOnly)
                Return False
        End Select
        If Not IsLineSent(dr) Then Return True
        Return HasRight(enumUsrLevel.LevelCanEditItemAfterSend)
    End Function

    ''' <summary>A line saved and sent to the kitchen (or marked as not for the kitchen).</summary>
    Private Function IsLineSent(ByVal dr As DataRow) As Boolean
        Return CInt(mdUtil.mdVal(dr("odrdtlid"))) <> 0 AndAlso (CInt(mdUtil.mdVal(dr("pnthdrid"))) <> 0 OrElse CBool(mdUtil.mdVal(dr("odrdtlKtnEnd"))))
    End Function

    ''' <summary>The user's level holds nRight, or a supervisor who holds it allows the job.</summary>
    Private Function HasRight(ByVal nRight As enumUsrLevel) As Boolean
        If (glUsrLevel And nRight) <> 0 Then Return True
        If New frmTimeAttLog(clsTimeAtt.enumType.UserPermission, clsTimeAtt.enumLvlType.UsrLevel, nRight).ShowDialog(Me) = DialogResult.OK Then Return True
        dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "NoPermission", ""), MsgBoxStyle.OkOnly)
        Return False
    End Function

    Private Sub btDelRow_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btDelRow.ClickButtonArea
        DoDelRow()
    End Sub

    ''' <summary>
    ''' Takes the selected line off the order. A line not saved just goes; a saved line is deleted
    ''' from the order; a line the kitchen has is voided: it needs the right to edit sent items (or
    ''' a supervisor) and a void reason, which goes to the audit log and, where the branch prints
    ''' deleted items, on a void ticket to the kitchen.
    ''' </summary>
    Private Sub DoDelRow()
        Dim dr As DataRow = SelectedLine()
        If dr Is Nothing OrElse Not IsOrderOpen() Then Exit Sub
        If mdUtil.mdVal(dr("odrdtlQtyPaid")) > 0 Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("resLang", "ItemAlreadyPaid", ""), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        If CInt(mdUtil.mdVal(dr("odrdtlid"))) = 0 Then
            dr.Delete()
            _dtOdrDtl.AcceptChanges()
            LVRefresh()
            Exit Sub
        End If
        VoidLines(New List(Of DataRow)({dr}))
    End Sub

    ''' <summary>
    ''' Deletes saved lines from the order; when any was sent to the kitchen the void right and a
    ''' reason are asked first. False when refused or cancelled.
    ''' </summary>
    Private Function VoidLines(ByVal lstLine As List(Of DataRow)) As Boolean
        Dim lstSent As List(Of DataRow) = lstLine.Where(Function(d) IsLineSent(d)).ToList
        Dim szReason As String = ""
        If lstSent.Count > 0 Then
            If Not HasRight(enumUsrLevel.LevelCanEditItemAfterSend) Then Return False
            Dim dlg As New dlgReason
            dlg._FormType = dlgReason.enumFormType.TypeVoid
            If dlg.ShowDialog(Me) <> DialogResult.OK OrElse If(dlg._strRet, "") = "" Then Return False
            szReason = dlg._strRet
        ElseIf dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "DeleteItem", "Delete the item?"), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
            Return False
        End If

        Dim dtVoid As DataTable = _dtOdrDtl.Clone
        Dim lstId As New List(Of Integer), lstQty As New List(Of Decimal)
        For Each dr As DataRow In lstLine
            lstId.Add(CInt(dr("odrdtlid")))
            lstQty.Add(CDec(mdUtil.mdVal(dr("odrdtlQty")) - mdUtil.mdVal(dr("odrdtlQtyPaid"))))
            If lstSent.Contains(dr) Then dtVoid.ImportRow(dr)
        Next
        Dim szTableNo As String = CStr(_dtOdrHdr.Rows(0)("odrhdrOrderNo") & "")
        If Not Save("DelRow", lstId, lstQty, Nothing, True) Then Return False
        For Each dr As DataRow In dtVoid.Rows
            clsDBExec.DoDBLog(enumDBLog.LogButtonClicked, "Void " & mdUtil.mdVal(dr("odrdtlQty")).ToString("##0.####") & " x " & CStr(dr("odrdtlDesp1") & "") &
                              " table " & szTableNo & " : " & szReason, CDec(mdUtil.mdVal(dr("odrdtlLineAmt"))), "", "", "")
        Next
        If dtVoid.Rows.Count > 0 AndAlso Not gbNoKitchen AndAlso
            mdUtil.mdVal(mdSQLScalarParam("SELECT comInt32 FROM TCommon WHERE comid=@id AND bchid=@bchid", "@id", CInt(enumTCommon.DeptPrintDeleteItem), "@bchid", gnBchid)) <> 0 Then
            clsPrintDoc.KtnVoidPrint(Me, szTableNo, dtVoid, szReason)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Cancels the whole order (the Delete popup): every line not paid is voided as Delete voids
    ''' one, and an order left with no line frees its table.
    ''' </summary>
    Public Sub DoCancelAll()
        If Not IsOrderOpen() Then Exit Sub
        For i As Integer = _dtOdrDtl.Rows.Count - 1 To 0 Step -1
            If CInt(mdUtil.mdVal(_dtOdrDtl.Rows(i)("odrdtlid"))) = 0 Then _dtOdrDtl.Rows(i).Delete()
        Next
        _dtOdrDtl.AcceptChanges()
        Dim nOdrhdrid As Integer = CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("odrhdrid")))
        Dim lstLine As List(Of DataRow) = _dtOdrDtl.Rows.Cast(Of DataRow).Where(Function(d) mdUtil.mdVal(d("odrdtlQty")) > mdUtil.mdVal(d("odrdtlQtyPaid"))).ToList
        If lstLine.Count > 0 AndAlso Not VoidLines(lstLine) Then Exit Sub
        If nOdrhdrid > 0 Then mdSQLScalarParam("DELETE FROM TOdrHdr WHERE odrhdrid=@id AND NOT EXISTS (SELECT * FROM TOdrDtl WHERE odrhdrid=@id)", "@id", nOdrhdrid)
        EnableTable(False)
        btTableSel.PerformClick()
    End Sub

    Private Sub btItmSearch_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btItmSearch.ClickButtonArea
        DoFindItem()
    End Sub

    ''' <summary>Orders a stock item picked from the item list.</summary>
    Public Sub DoFindItem()
        If Not IsOrderOpen() Then Exit Sub
        Dim f As New dlgItmListSel
        f._nViewType = dlgItmListSel.enumViewType.Sales
        If f.ShowDialog(Me) <> DialogResult.OK OrElse f._id <= 0 Then Exit Sub
        MnItmSel(0, f._id, 0, "", False, 0D, 0D)
    End Sub

    ''' <summary>Orders an item that is not on the menu, with the name, price and charges keyed in.</summary>
    Public Sub DoOpenItem()
        If Not IsOrderOpen() Then Exit Sub
        If (glUsrLevel2 And enumUsrLevel2.LevelCanDoOpenItem) = 0 Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "NoPermission", ""), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        Using frm As New dlgOrder_PropAdd
        frm.lbProp.Text = "Name"
        frm._FormType = dlgOrder_PropAdd.enumFormType.TypeOpenItem
        If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim dr As DataRow = NewLine(frm._szProp, frm._decPrice, enumTrnDtlLineType.LineOpenItem)
        dr("odrdtlIsSvcChg") = frm._bSvcChg
        dr("odrdtlIsGovTax") = frm._bGovTax
        If gbUseSST OrElse gbUseGST Then
            dr("odrdtlSSTCode") = frm._szGSTCode
            dr("odrdtlSSTPercent") = frm._decGSTPercent
        End If
        dr("odrdtlClassificationCode") = frm._szClassificationCode
        _dtOdrDtl.Rows.Add(dr)
        LVRefresh()
        SetCustDisp(1, frm._szProp, ContentAlignment.TopLeft)
        SetCustDisp(2, "1x " & frm._decPrice.ToString("#,##0.00;-#,##0.00"), ContentAlignment.TopRight)
        End Using
    End Sub

    ''' <summary>A new unsaved line of one szName at decPrice, every other field empty.</summary>
    Private Function NewLine(ByVal szName As String, ByVal decPrice As Decimal, ByVal nLineType As enumTrnDtlLineType) As DataRow
        Dim dr As DataRow = _dtOdrDtl.NewRow
        For Each col As DataColumn In _dtOdrDtl.Columns
            If col.DataType Is GetType(String) Then
                dr(col) = ""
            ElseIf col.DataType Is GetType(Boolean) Then
                dr(col) = False
            ElseIf col.DataType IsNot GetType(DateTime) Then
                dr(col) = 0
            End If
        Next
        dr("odrdtlDesp1") = szName
        dr("odrdtlDisp") = GenDisp(szName, "", "")
        dr("odrdtlQty") = 1
        dr("odrdtlPrice") = decPrice
        dr("odrdtlLineType") = nLineType
        dr("odrdtlCreateUser") = glUsrName
        dr("odrdtlKtnTime") = DBNull.Value
        dr("odrdtlCreateTime") = DBNull.Value
        dr("odrdtlOrgPrice") = DBNull.Value
        dr("odrdtlClassificationCode") = "022"
        Return dr
    End Function
#End Region

#Region "Discount, service charge"
    ''' <summary>Discount, price override and final price (the Discount popup; preset discounts where the branch has them).</summary>
    Private Sub btAddDiscount_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btAddDiscount.ClickButtonArea
        If Not IsOrderOpen() Then Exit Sub
        _PopupMenu.Run(Me, btAddDiscount, enumPopupType.TypeDiscount, _bUseDiscountButton)
    End Sub

    ''' <summary>
    ''' Discount override: a percent or an amount off the selected line (one item), off the bill (a
    ''' discount line) or an extra charge line.
    ''' </summary>
    Public Sub DoPriceOverride()
        If Not IsOrderOpen() Then Exit Sub
        Dim dlg As New dlgOrder_Discount
        dlg.StartPosition = FormStartPosition.CenterParent
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim decVal As Decimal = CDec(mdUtil.mdVal(dlg.txtAmt.Text))
        If decVal = 0 Then Exit Sub
        ApplyDiscount(dlg._DiscountType, dlg._bModeAmount, decVal, "")
    End Sub

    ''' <summary>A preset discount (TDscntRef) on the bill or the selected line.</summary>
    Public Sub DoDiscountSelect()
        If Not IsOrderOpen() Then Exit Sub
        Dim dlg As New dlgOrder_DiscountSelect
        dlg.StartPosition = FormStartPosition.CenterParent
        If dlg.ShowDialog(Me) <> DialogResult.OK OrElse dlg._decDiscountValue = 0 Then Exit Sub
        Select Case dlg._nDiscountType
            Case dlgOrder_DiscountSelect.enumDiscountType.OneItem
                ApplyDiscount(enumDiscountType.OneItem, dlg._bModeAmount, dlg._decDiscountValue, dlg._szName)
            Case dlgOrder_DiscountSelect.enumDiscountType.ExtraCharges
                ApplyDiscount(enumDiscountType.ExtraCharges, dlg._bModeAmount, dlg._decDiscountValue, dlg._szName)
            Case Else
                ApplyDiscount(enumDiscountType.Discount, dlg._bModeAmount, dlg._decDiscountValue, dlg._szName)
        End Select
    End Sub

    ''' <summary>
    ''' OneItem: the selected line costs bAmount ? decVal less a piece : decVal percent less; the
    ''' others add a discount (or extra charge) line of the amount or of the percent of the order.
    ''' </summary>
    Private Sub ApplyDiscount(ByVal nType As enumDiscountType, ByVal bAmount As Boolean, ByVal decVal As Decimal, ByVal szName As String)
        If nType <> enumDiscountType.OneItem Then
            InsertItemDiscount(szName, nType, bAmount, decVal)
            LVRefresh()
            Exit Sub
        End If
        Dim dr As DataRow = SelectedLine()
        If dr Is Nothing OrElse Not CanEditLine(dr) Then Exit Sub
        Dim drSet As DataRow = dr
        If CInt(mdUtil.mdVal(dr("odrdtlid"))) <> 0 Then
            Dim dt As DataTable = _dtOdrDtl.Clone
            dt.ImportRow(dr)
            drSet = dt.Rows(0)
        End If
        If bAmount Then
            drSet("odrdtlPropMinusAmt") = -decVal
            drSet("odrdtlPropMinusPercent") = 0
        Else
            drSet("odrdtlPropMinusAmt") = 0
            drSet("odrdtlPropMinusPercent") = -CDbl(decVal)
        End If
        If drSet IsNot dr Then
            Save("RowModify", Nothing, Nothing, drSet.Table, True)
        Else
            LVRefresh()
        End If
    End Sub

    ''' <summary>The amount the guest pays, keyed in: the difference to the bill becomes a discount (or an extra charge) line.</summary>
    Public Sub DoFinalPrice()
        If Not IsOrderOpen() OrElse _decRoundAmount = 0 Then Exit Sub
        Dim dlg As New dlgOrder_Number
        dlg._szItmName = "Final Price"
        dlg._decNum = _decRoundAmount
        dlg._bAllowZeroAmt = True
        If dlg.ShowDialog(Me) <> DialogResult.OK OrElse dlg._decNum = _decRoundAmount Then Exit Sub
        ' The line goes in before tax and service charge, so the difference is scaled back to them.
        Dim decDiff As Decimal = _decRoundAmount - dlg._decNum
        If _decGrossAfterTaxAmount <> 0 Then decDiff = Math.Round(decDiff * _decGrossAmount / _decGrossAfterTaxAmount, 2, MidpointRounding.AwayFromZero)
        If decDiff > 0 Then
            InsertItemDiscount("", enumDiscountType.Discount, True, decDiff)
        Else
            InsertItemDiscount("", enumDiscountType.ExtraCharges, True, -decDiff)
        End If
        LVRefresh()
    End Sub

    ''' <summary>Service charge on or off for the selected line.</summary>
    Public Sub DoSvcTax()
        ToggleLineFlag("odrdtlIsSvcChg")
    End Sub

    ''' <summary>Government tax on or off for the selected line.</summary>
    Public Sub DoGovTax()
        ToggleLineFlag("odrdtlIsGovTax")
    End Sub

    Private Sub ToggleLineFlag(ByVal szCol As String)
        Dim dr As DataRow = SelectedLine()
        If dr Is Nothing OrElse Not IsOrderOpen() OrElse Not CanEditLine(dr) Then Exit Sub
        If CInt(mdUtil.mdVal(dr("odrdtlid"))) = 0 Then
            dr(szCol) = Not CBool(mdUtil.mdVal(dr(szCol)))
            LVRefresh()
        Else
            Dim dt As DataTable = _dtOdrDtl.Clone
            dt.ImportRow(dr)
            dt.Rows(0)(szCol) = Not CBool(mdUtil.mdVal(dr(szCol)))
            Save("RowModify", Nothing, Nothing, dt, True)
        End If
    End Sub

    ''' <summary>The table's own service charge percent, keyed in.</summary>
    Private Sub btSvcFee01_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btSvcFee01.Click
        If Not IsOrderOpen() Then Exit Sub
        Dim dlg As New dlgOrder_Number
        dlg._szItmName = "Service Charge %"
        dlg._decNum = CDec(mdUtil.mdVal(_dtOdrHdr.Rows(0)("odrhdrSvcPercent")))
        If dlg.ShowDialog(Me) <> DialogResult.OK OrElse dlg._decNum > 100 Then Exit Sub
        _dtOdrHdr.Rows(0)("odrhdrSvcPercent") = dlg._decNum
        SaveHeader()
    End Sub

    ''' <summary>Back to the branch's service charge.</summary>
    Private Sub btSvcFeeReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btSvcFeeReset.Click
        If Not IsOrderOpen() Then Exit Sub
        _dtOdrHdr.Rows(0)("odrhdrSvcPercent") = 0
        SaveHeader()
    End Sub
#End Region

#Region "Customer, member"
    Private Sub btCst_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btCst.ClickButtonArea
        DoMember()
    End Sub

    Private Sub btCstList_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btCstList.ClickButtonArea
        DoCust()
    End Sub

    ''' <summary>The customer or member of the order, found by IC, phone or card (the card may be tagged).</summary>
    Public Sub DoMember()
        If Not IsOrderOpen() Then Exit Sub
        Dim dlg As New dlgOrder_Cst
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        SetCustomer(dlg._id, If(dlg._szCstDispName, dlg._szCstName), dlg._szCardNum, dlg._dateBirthday, dlg._decBalanceAmt)
        _dtOdrHdr.Rows(0)("odrhdrCstSchType") = dlg._nCstSchType
        LVRefresh()
    End Sub

    ''' <summary>Puts customer cstid on the order; member prices follow.</summary>
    Private Sub SetCustomer(ByVal cstid As Integer, ByVal szName As String, ByVal szCardNum As String, ByVal dateBirthday As Date, ByVal decBalance As Decimal)
        Dim szCst As String = szName
        If (gModuleType And enumModuleType.CustomerPoint) <> 0 AndAlso decBalance > 0 Then szCst &= " - Bal. : " & Format(decBalance, "##0.#")
        _dtOdrHdr.Rows(0)("cstid") = cstid
        _dtOdrHdr.Rows(0)("cstDispName") = szCst
        _bIsMember = IsMemberCard(cstid)
        If (gModuleType And enumModuleType.MemberPromotion) <> 0 Then
            If If(szCardNum, "").Trim <> "" AndAlso cstid > 0 AndAlso clsPromotion.IsBirtdayMonthClaim(cstid, dateBirthday) Then
                _dtOdrHdr.Rows(0)("odrhdrBirthdayClaim") = 1
            Else
                _dtOdrHdr.Rows(0)("odrhdrBirthdayClaim") = DBNull.Value
            End If
            DoMemberPromotion(True)
        End If
    End Sub

    ''' <summary>A new customer, keyed in and put on the order.</summary>
    Private Sub btNewCust_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btNewCust.ClickButtonArea
        Dim dlg As New dlgCstInfo
        dlg._nId = 0
        If dlg.ShowDialog(Me) <> DialogResult.OK OrElse dlg._nId <= 0 OrElse Not IsOrderOpen() Then Exit Sub
        SetCustomer(dlg._nId, clsMain.GetCustomerName(dlg._nId), "", clsPromotion.GetMemberBirthday(dlg._nId), 0D)
        LVRefresh()
    End Sub

    ''' <summary>The point balance of the order's customer.</summary>
    Private Sub btCheckBalance_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btCheckBalance.ClickButtonArea
        Dim dlg As New dlgCustPoint_ChkBal
        dlg._nCstid = If(_dtOdrHdr.Rows.Count > 0, CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("cstid"))), 0)
        dlg.ShowDialog(Me)
    End Sub

    ''' <summary>A new or replacement prepaid card for the order's customer (asked for when the order has none).</summary>
    Private Sub btReplaceCard_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btReplaceCard.ClickButtonArea
        If Not IsOrderOpen() Then Exit Sub
        If CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("cstid"))) <= 1 Then DoCust()
        If CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("cstid"))) <= 1 Then Exit Sub
        Dim dlg As New dlgRcvCashDebit
        dlg._formType = dlgRcvCashDebit.enumFormType.CardReplacement
        dlg._nCstid = CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("cstid")))
        dlg.ShowDialog(Me)
    End Sub

    ''' <summary>A deposit (an item or amount paid now, collected later).</summary>
    Private Sub btDeposit_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btDeposit.ClickButtonArea
        Dim dlg As New dlgAxisDeposit
        dlg._nTrnhdrid = 0
        dlg._dtTrnHdr = _dtTrnHdr.Copy
        dlg.StartPosition = FormStartPosition.CenterParent
        dlg.ShowDialog(Me)
    End Sub

    Private Sub btKnockOff_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btKnockOff.ClickButtonArea
        Dim frm As New frmKnockOffList
        frm.ShowDialog(Me)
    End Sub

    ''' <summary>SMS top-up of the customer's deposit (prepaid) balance.</summary>
    Public Sub DoTopUpSms()
        If Not IsOrderOpen() Then Exit Sub
        If CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("cstid"))) <= 1 Then DoCust()
        DoTopUp(Me, CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("cstid"))), True)
    End Sub

    ''' <summary>
    ''' Tops up member nCstid's deposit (prepaid) balance by the amount keyed in: a top-up entry
    ''' (clsTopic.InsertNewDepositCstPym) numbered by the Top Up document prefix; with bSms the
    ''' member is sent the amount and the new balance by SMS.
    ''' </summary>
    Public Shared Sub DoTopUp(ByVal fParent As Form, ByVal nCstid As Integer, ByVal bSms As Boolean)
        Dim dlg As New dlgOrder_Number With {._szItmName = "Top Up"}
        If nCstid <= 1 OrElse dlg.ShowDialog(fParent) <> DialogResult.OK OrElse dlg._decNum <= 0 Then Exit Sub
        Dim szRcpStr As String = CStr(mdSQLScalarParam("UPDATE TDocPrefix SET docRunningNo=ISNULL(docRunningNo,0)+1 WHERE docid=@doc AND bchid=@bchid " &
                                                       "SELECT docPrefix+RIGHT('000000'+CAST(docRunningNo AS nvarchar(10)),6) FROM TDocPrefix WHERE docid=@doc AND bchid=@bchid",
                                                       "@doc", CInt(enumDocPrefix.TopUpIssue), "@bchid", gnBchid))
        If Not clsTopic.InsertNewDepositCstPym(0, nCstid, dlg._decNum, dlg._decNum, szRcpStr) OrElse Not bSms Then Exit Sub
        Dim dt As New DataTable
        Dim decBal As Decimal
        mdSQLFillParam("SELECT cstName, cstSMS FROM TCst WHERE cstid=@cstid", dt, "@cstid", nCstid)
        If dt.Rows.Count > 0 AndAlso dt.Rows(0)("cstSMS") & "" <> "" AndAlso clsTopic.CheckBalanceAmount(nCstid, decBal) Then
            DoSendSMS(fParent, dt.Rows(0)("cstSMS") & "", dt.Rows(0)("cstName") & "", "Top Up " & dlg._decNum.ToString(gszCurrencyFormat) & ", Balance " & decBal.ToString(gszCurrencyFormat))
        End If
    End Sub

    ''' <summary>Sells a coupon: it is issued (TVchTrn, valid for its days) and ordered at its price.</summary>
    Public Sub DoCoupon()
        If Not IsOrderOpen() Then Exit Sub
        Dim dlg As New dlgCouponCreateAdd
        dlg._dtData = New DataTable
        mdSQLFillParam("SELECT * FROM TVchInfo WHERE ISNULL(vchinfoActive,1)=1 AND bchid=@bchid ORDER BY vchinfoName", dlg._dtData, "@bchid", gnBchid)
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        mdSQLScalarParam("INSERT INTO TVchTrn (bchid, vchtrnCreateDate, vchtrnCreateUser, vchtrnExpiredDate, vchtrnName, vchtrnPrice, vchtrnSerialNo, vchtrnType, vchtrnValue) " &
                         "VALUES (@bchid, GETDATE(), @user, @exp, @name, @price, @serial, @type, @value)",
                         "@bchid", gnBchid, "@user", glUsrName, "@exp", Today.AddDays(dlg._nValidDay), "@name", dlg._szName, "@price", dlg._decPrice,
                         "@serial", dlg._szSerialNo, "@type", dlg._nID, "@value", dlg._decValue)
        _dtOdrDtl.Rows.Add(NewLine(dlg._szName & " " & dlg._szSerialNo, dlg._decPrice, enumTrnDtlLineType.LineOpenItem))
        LVRefresh()
    End Sub

    ''' <summary>A member's passive redeem: the item chosen is ordered free, marked with the redeem.</summary>
    Public Sub DoRdmPsv()
        If Not IsOrderOpen() Then Exit Sub
        Dim dlg As New DlgMbRdmPsvSel
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim dr As DataRow = MnItmSel(dlg._mnitmid, dlg._stoitmid, 0, "", True, 1D, 0D)
        If dr Is Nothing Then Exit Sub
        dr("odrdtlPrice") = 0
        dr("odrdtlPropAddAmt") = 0
        dr("odrdtlRdmPsvid") = dlg._mchtrdmpsvid
        dr("odrdtlRdmMbinfid") = dlg._mbinfid
        LVRefresh()
    End Sub
#End Region

#Region "Payment, popups"
    ''' <summary>Cash (any payment type of the payment dialog) for the order, with change.</summary>
    Private Sub btCash_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btCash.ClickButtonArea
        If Not IsOrderOpen() Then Exit Sub
        DoCash(CType(0, enumBillType))
    End Sub

    Private Sub btInvoice_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btInvoice.ClickButtonArea
        If IsOrderOpen() Then DoCash(enumBillType.Invoice)
    End Sub

    Private Sub btDepositPoint_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btDepositPoint.ClickButtonArea
        If IsOrderOpen() Then DoCash(enumBillType.DepositPoint)
    End Sub

    Private Sub btPaidDebitCard_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btPaidDebitCard.ClickButtonArea
        If IsOrderOpen() Then DoCash(enumBillType.DebitCard)
    End Sub

    ''' <summary>Opens the cash drawer (a supervisor first where the branch asks for one).</summary>
    Private Sub btOpenDrawer_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btOpenDrawer.ClickButtonArea
        If gbOpenDrawerNeedPermission AndAlso Not HasRight(enumUsrLevel.LevelCanOpenDrawer) Then Exit Sub
        clsPrintDoc.PrintEmpty()
        clsDBExec.DoDBLog(enumDBLog.LogButtonClicked, "Open drawer", 0D, "", "", "")
    End Sub

    Private Sub btCashOpt_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btCashOpt.ClickButtonArea
        If IsOrderOpen() Then _PopupMenu.Run(Me, btCashOpt, enumPopupType.TypeCash)
    End Sub

    Private Sub btDelRowOpt_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btDelRowOpt.ClickButtonArea
        If IsOrderOpen() Then _PopupMenu.Run(Me, btDelRowOpt, enumPopupType.TypeDelete)
    End Sub

    Private Sub btBill_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btBill.ClickButtonArea
        If IsOrderOpen() Then _PopupMenu.Run(Me, btBill, enumPopupType.TypeBill)
    End Sub

    Private Sub btTblCtrl_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btTblCtrl.ClickButtonArea
        If IsOrderOpen() Then _PopupMenu.Run(Me, btTblCtrl, enumPopupType.TypeTable)
    End Sub

    Private Sub btFinance_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btFinance.ClickButtonArea
        _PopupMenu.Run(Me, btFinance, enumPopupType.TypeFinance)
    End Sub

    Private Sub btMore_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btMore.ClickButtonArea
        _PopupMenu.Run(Me, btMore, enumPopupType.TypeOther)
    End Sub

    Private Sub btRpt_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btRpt.ClickButtonArea
        _PopupMenu.Run(Me, btRpt, enumPopupType.TypeRpt)
    End Sub

    ''' <summary>Logs out to the login screen; the order on the screen is kept with its table.</summary>
    Private Sub btExit_ClickButtonArea(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles btExit.ClickButtonArea
        If Not LeaveOrder() Then Exit Sub
        tmLogout.Stop()
        EnableTable(False)
        If _PopupMenu.Visible Then _PopupMenu.Hide()
        Hide()
        If TypeOf fMain Is frmOrder_Login Then CType(fMain, frmOrder_Login).DoVisible()
    End Sub
#End Region

End Class
