Partial Public Class dlgGdRcvInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves a new receipt, return or expenses document as one SQL batch, the mirror of Void: the
    ''' lines with their stock movements, the header numbered from TDocPrefix, and for a document
    ''' made from a delivery transfer the transfer's reference to it. Branch purchases go to the
    ''' buffer tables (SaveBuffer). A document that is already saved has nothing to save. Returns
    ''' True when the document is saved.
    ''' </summary>
    Private Function Save() As Boolean
        ' Save starts as False, so every Exit Function below reports failure. Only the path
        ' through a successful batch sets it to True.
        Save = False
        ' A nonzero header id means the dialog already holds a saved document. Returning True lets
        ' the caller go on as if saved, without inserting a second copy.
        If _gdRcvHdrid <> 0 Then Return True

        If sluSpr.EditValue Is Nothing Then
            MsgBox(mdTools.mdGetLangString("Global", "SupplierCannotEmpty", "Supplier cannot be empty."), MsgBoxStyle.Exclamation)
            Exit Function
        End If
        ' Rows deleted in the grid are dropped so the loop below reads only live rows.
        lcdtList.AcceptChanges()
        ' This count runs after AcceptChanges, so a grid whose rows were all deleted counts zero
        ' and is refused here.
        If lcdtList.Rows.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToSave", "There is no item to save."), MsgBoxStyle.Exclamation)
            Exit Function
        End If
        ' A branch purchase is checked only for a branch and then handed whole to SaveBuffer. The
        ' invoice-number and balance checks below never run for it.
        If _bIsBchPur Then
            If sluBch.EditValue Is Nothing Then
                MsgBox(mdTools.mdGetLangString("Global", "BranchCannotEmpty", "Branch cannot be empty."), MsgBoxStyle.Exclamation)
                Exit Function
            End If
            Return SaveBuffer()
        End If
        ' A duplicate invoice number only warns. Answering Yes carries on with the save.
        If CheckInvNoExists(txtInvNo.Text.Trim, _Type) Then
            If MsgBox(mdTools.mdGetLangString("Global", "InvoiceNoAlreadyExistContinue", "The invoice number is already in use. Save anyway?"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Function
            End If
        End If
        ' CheckBalQty decides on its own whether to stop. When it fails, Save ends with False and
        ' shows no message of its own.
        If Not CheckBalQty() Then Exit Function

        Dim lrsval As Object
        Dim lrsTransAmt As Decimal
        Dim lsFields As String = ""
        Dim lsValues As String = ""
        Dim lsSetValues As String = ""
        Dim lsSql As String = ""
        Dim lsStoTransType As mdConst.enumStoTransType
        ' nDocID picks the running-number series: returns and expenses each have their own, and
        ' any other type counts as goods received. The header and detail id counters, by contrast,
        ' are always read under DocIDGoodRecv, so all three types draw ids from one sequence per
        ' branch.
        Dim nDocID As Integer = If(_Type = mdConst.enumRcvhdrLineType.RcvhdrLineReturn, mdConst.enumDocID.DocIDReturnItem,
                                   If(_Type = mdConst.enumRcvhdrLineType.RcvhdrLineExpenses, mdConst.enumDocID.DocIDExpenses, mdConst.enumDocID.DocIDGoodRecv))

        ' Every exit after this point calls mdWait(False): the failure branch, the Catch and the
        ' normal end.
        mdWait(True)
        ' aParam collects the parameter values in the order mdSQLAddParam is called. The text it
        ' returns is spliced into lsSql, so the batch and this list must be built together and
        ' executed as one pair.
        Dim aParam As New List(Of Object)
        ' All variables are declared once at the top because T-SQL rejects declaring the same
        ' variable twice in a batch. The loop below therefore only assigns them.
        lsSql += " declare @gdRcvdtlid int " + vbCrLf
        lsSql += " declare @gdRcvhdrid int " + vbCrLf
        lsSql += " declare @Count int " + vbCrLf
        lsSql += " declare @StoTransid int " + vbCrLf
        lsSql += " declare @stoitmid int " + vbCrLf
        lsSql += " declare @docUserNameid int " + vbCrLf
        lsSql += " declare @gdRcvdtlItemNameDocid int " + vbCrLf
        lsSql += " declare @gdRcvhdrRefid int " + vbCrLf
        lsSql += " declare @sprid int " + vbCrLf
        lsSql += " declare @stoitmMvAvg money " + vbCrLf
        lsSql += " declare @NewstoitmMvAvg money " + vbCrLf
        lsSql += " declare @QtyLeft float " + vbCrLf
        lsSql += " declare @QtyTotal float " + vbCrLf
        lsSql += " declare @docPrefix nvarchar(10) " + vbCrLf
        lsSql += " declare @gdRcvdtlUnitNameDocid int " + vbCrLf
        lsSql += " DECLARE @tmpTrans table (rowno int, StoTransQty float, StoTransCost money, trnhdrid int, trndtlid int, StoTransid int) " + vbCrLf
        lsSql += " DECLARE @NumberRecords int " + vbCrLf
        lsSql += " DECLARE @RowCount int " + vbCrLf
        lsSql += " DECLARE @tmpQty float " + vbCrLf
        lsSql += " DECLARE @StoQty float " + vbCrLf

        ' The transaction and the exclusive application lock make saves queue up, so two saves
        ' cannot read the same last ids from TDocPrefix. Because the lock owner is the
        ' transaction, commit or rollback also frees it. If the lock is not granted within 10000
        ' ms, sp_getapplock returns a negative code; the batch then rolls back and returns a
        ' message string instead of an id.
        lsSql += " begin transaction " + vbCrLf
        lsSql += " declare @lockResult int " + vbCrLf
        lsSql += " EXEC @lockResult = sp_getapplock @Resource='mutexSQLGdRcv', @LockMode='Exclusive', @LockOwner='Transaction', @LockTimeout=10000 " + vbCrLf
        lsSql += " IF @lockResult < 0 BEGIN ROLLBACK TRANSACTION SELECT N'Another save is in progress. Please try again.' RETURN END " + vbCrLf

        ' Ids and the running number come from TDocPrefix as in Void.
        lsSql += " SELECT @gdRcvhdrid=docHdrLastId, @gdRcvdtlid=docDtlLastId FROM TDocPrefix WHERE docid=" & mdSQLAddParam(aParam, mdConst.enumDocID.DocIDGoodRecv) & " AND bchid=" & mdSQLAddParam(aParam, mdConst.gnBchid) & " " & vbCrLf
        ' A zero counter falls back to the table's highest header id for this branch. For example,
        ' if MAX(gdRcvhdrid) is 41, the new header gets 42; with no rows, ISNULL gives 0 and the
        ' header gets 1.
        lsSql += " IF @gdRcvhdrid=0 BEGIN SET @gdRcvhdrid=(ISNULL((select MAX(gdRcvhdrid) from TGdRcvHdr where bchid=" & mdSQLAddParam(aParam, mdConst.gnBchid) & "),0)) END " + vbCrLf
        lsSql += " SET @gdRcvhdrid=@gdRcvhdrid+1 " + vbCrLf
        lsSql += " IF @gdRcvdtlid=0 BEGIN SET @gdRcvdtlid=(ISNULL((select MAX(gdRcvdtlid) from TGdRcvDtl where bchid=" & mdSQLAddParam(aParam, mdConst.gnBchid) & "),0)) END" + vbCrLf
        lsSql += " SET @gdRcvdtlid=@gdRcvdtlid+1 " + vbCrLf
        ' @gdRcvhdrRefid is the visible running number of this document type. Like the ids, a zero
        ' counter falls back to the table maximum, here filtered by line type as well as branch.
        lsSql += " SELECT @docPrefix=docPrefix, @gdRcvhdrRefid=ISNULL(docRunningNo,0) FROM TDocPrefix WHERE docid=" & mdSQLAddParam(aParam, nDocID) & " AND bchid=" & mdSQLAddParam(aParam, mdConst.gnBchid) & " " & vbCrLf
        lsSql += " IF @gdRcvhdrRefid=0 BEGIN SET @gdRcvhdrRefid=(ISNULL((select MAX(gdRcvhdrRefid) from TGdRcvHdr where  bchid=" & mdSQLAddParam(aParam, mdConst.gnBchid) & " and gdRcvhdrLineType=" & mdSQLAddParam(aParam, _Type) & "),0)) END " + vbCrLf
        lsSql += " SET @gdRcvhdrRefid=@gdRcvhdrRefid+1; " + vbCrLf
        lsSql += " select @sprid=" & mdSQLAddParam(aParam, sluSpr.EditValue) & "; " & vbCrLf

        ' SQLGetDocName adds to the batch the statements that fill @docUserNameid from the current
        ' user's name. The detail, stock and header inserts then use the variable, not the name.
        clsDBExec.SQLGetDocName(lsSql, "@docUserNameid", mdSQLAddParam(aParam, mdConst.glUsrName), True)

        For lnRow As Integer = 0 To lcdtList.Rows.Count - 1
            Dim dr As DataRow = lcdtList.Rows(lnRow)
            ' A missing UOM rate is written back into the grid row as 1. Both the detail insert
            ' and the stock quantity below then use 1.
            If dr("gdRcvdtlUomRate") Is DBNull.Value Then dr("gdRcvdtlUomRate") = 1
            lsSql += " select @stoitmid=" & mdSQLAddParam(aParam, dr.Item("stoitmid")) & vbCrLf
            lsSql += " SET @StoTransid=" & clsCommon.GetStoTransLastID(False, 1, "") & " " + vbCrLf
            clsDBExec.SQLGetDocName(lsSql, "@gdRcvdtlItemNameDocid", mdSQLAddParam(aParam, dr.Item("gdRcvdtlItemName")), True)
            ' A line without a unit name is stored under the doc-name id of an empty string, so
            ' the column never receives a null name.
            clsDBExec.SQLGetDocName(lsSql, "@gdRcvdtlUnitNameDocid", mdSQLAddParam(aParam, If(dr.Item("UnitName") Is DBNull.Value, "", dr.Item("UnitName"))), True)

            lsFields = ""
            lsValues = ""
            lsSetValues = ""
            mdDBInstString(lsFields, lsValues, "stoitmid", "@stoitmid", lsSetValues, True)
            ' Expenses lines get StoTransid 0 because they create no stock movement (see the
            ' branch below).
            If _Type = mdConst.enumRcvhdrLineType.RcvhdrLineExpenses Then
                mdDBInstString(lsFields, lsValues, "StoTransid", mdSQLAddParam(aParam, 0), lsSetValues, True)
            Else
                mdDBInstString(lsFields, lsValues, "StoTransid", "@StoTransid", lsSetValues, True)
            End If
            ' gdRcvdtlIndex is the 1-based grid position, so lines reload in the order they had on
            ' screen.
            mdDBInstString(lsFields, lsValues, "gdRcvdtlIndex", mdSQLAddParam(aParam, lnRow + 1), lsSetValues, True)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlQty", mdSQLAddParam(aParam, dr.Item("gdRcvdtlQty")), lsSetValues, True)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlUnitAmt", mdSQLAddParam(aParam, dr.Item("gdRcvdtlUnitAmt")), lsSetValues, True)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlLineAmt", mdSQLAddParam(aParam, dr.Item("gdRcvdtlLineAmt")), lsSetValues, True)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlGSTCode", mdSQLAddParam(aParam, dr.Item("gdRcvdtlGSTCode")), lsSetValues, True)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlGSTPercent", mdSQLAddParam(aParam, dr.Item("gdRcvdtlGSTPercent")), lsSetValues, True)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlOrgLineAmt", mdSQLAddParam(aParam, dr.Item("gdRcvdtlOrgLineAmt")), lsSetValues, True)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlGSTLineAmt", mdSQLAddParam(aParam, dr.Item("gdRcvdtlGSTLineAmt")), lsSetValues, True)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlGSTAmt", mdSQLAddParam(aParam, dr.Item("gdRcvdtlGSTAmt")), lsSetValues, True)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlUomRate", mdSQLAddParam(aParam, dr.Item("gdRcvdtlUomRate")), lsSetValues, True)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlUnitNameDocid", "@gdRcvdtlUnitNameDocid", lsSetValues, True)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlItemNameDocid", "@gdRcvdtlItemNameDocid", lsSetValues, True)
            mdDBInstString(lsFields, lsValues, "gdRcvhdrid", "@gdRcvhdrid", lsSetValues, True)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlid", "@gdRcvdtlid", lsSetValues, True)
            mdDBInstString(lsFields, lsValues, "bchid", mdSQLAddParam(aParam, mdConst.gnBchid), lsSetValues, True)
            mdSQLTransInsert(lsSql, "TGdRcvDtl", lsFields, lsValues)

            ' A receipt puts stock in (qty 3 at UOM rate 12 adds 36), a return takes it out;
            ' expenses move no stock.
            If _Type <> mdConst.enumRcvhdrLineType.RcvhdrLineExpenses Then
                If _Type = mdConst.enumRcvhdrLineType.RcvhdrLineRecv Then
                    lrsTransAmt = mdVal(dr.Item("gdRcvdtlQty") * dr.Item("gdRcvdtlUomRate"))
                    lsStoTransType = mdConst.enumStoTransType.RecvItem
                Else
                    lrsTransAmt = -mdVal(dr.Item("gdRcvdtlQty") * dr.Item("gdRcvdtlUomRate"))
                    lsStoTransType = mdConst.enumStoTransType.ReturnItem
                End If
                ' The movement is tied to this line through @stoitmid and @gdRcvdtlid. It must
                ' therefore be appended before @gdRcvdtlid is advanced for the next row. The unit
                ' amount is passed per purchase unit, together with its UOM rate.
                clsStoTrans.InsertStoTrans(lsSql, True, False, mdConst.gCalCostType, lsStoTransType, dpInvDate.Value, lrsTransAmt, CDec(mdVal(dr.Item("gdRcvdtlUnitAmt"))), dr.Item("gdRcvdtlUomRate"), mdVal(dr.Item("ktnid")), 0, 0, 0, "@stoitmid", 0, "@gdRcvdtlid", 0, 0, 0, 0, 0, "@docUserNameid", mdConst.gnBchid)
            End If

            ' @gdRcvdtlid advances between rows but not after the last, so it ends on the last
            ' detail id used. For example, with a last id of 100 and three rows, the lines get
            ' 101, 102 and 103, and 103 is stored as docDtlLastId.
            If lnRow < lcdtList.Rows.Count - 1 Then
                lsSql += " Set @gdRcvdtlid=@gdRcvdtlid + 1; " + vbCrLf
            End If
        Next

        lsFields = ""
        lsValues = ""
        lsSetValues = ""
        mdDBInstString(lsFields, lsValues, "gdRcvhdrDocDate", mdSQLAddParam(aParam, dpInvDate.Value), lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrMemo", mdSQLAddParam(aParam, txtMemo.Text.Trim), lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrAmt", mdSQLAddParam(aParam, mdVal(txtTotalAmt.Text)), lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrRefNo", mdSQLAddParam(aParam, txtRefNo.Text), lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrInvNo", mdSQLAddParam(aParam, txtInvNo.Text), lsSetValues, True)
        ' The header GST total and quantity are summed with DataTable.Compute over the grid rows
        ' that were just inserted.
        mdDBInstString(lsFields, lsValues, "gdRcvhdrGSTAmt", mdSQLAddParam(aParam, mdVal(lcdtList.Compute("SUM(gdRcvdtlGSTAmt)", ""))), lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrRounding", mdSQLAddParam(aParam, mdVal(txtRounding.Text)), lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrRoundAmt", mdSQLAddParam(aParam, mdVal(txtTotalAmt.Text)), lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrGSTInclusive", mdSQLAddParam(aParam, ckLineAmtInclusive.Checked), lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrGSTCostInclusive", mdSQLAddParam(aParam, ckCostInclusive.Checked), lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrDiscountAmt", mdSQLAddParam(aParam, 0), lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "Sprid", "@sprid", lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrModifyDate", "GetDate()", lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrModifyUserDocid", "@docUserNameid", lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "bchid", mdSQLAddParam(aParam, mdConst.gnBchid), lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrQty", mdSQLAddParam(aParam, mdVal(lcdtList.Compute("SUM(gdRcvdtlQty)", ""))), lsSetValues, True)
        ' The return type is stored as the combo box index. Expenses and an empty selection both
        ' store 0, the same value as the first entry.
        If _Type = mdConst.enumRcvhdrLineType.RcvhdrLineExpenses OrElse cbReturnType.SelectedIndex = -1 Then
            mdDBInstString(lsFields, lsValues, "gdRcvhdrRetunType", mdSQLAddParam(aParam, 0), lsSetValues, True)
        Else
            mdDBInstString(lsFields, lsValues, "gdRcvhdrRetunType", mdSQLAddParam(aParam, cbReturnType.SelectedIndex), lsSetValues, True)
        End If
        ' The receipt string is the prefix followed by the running number, zero-padded to six
        ' digits. For example, prefix "X" with number 57 gives "X000057".
        mdDBInstString(lsFields, lsValues, "gdRcvhdrRcpStr", "@docPrefix + RIGHT('000000' + CAST(@gdRcvhdrRefid AS varchar(6)), 6)", lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrCreatedUserDocid", "@docUserNameid", lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrLineType", mdSQLAddParam(aParam, _Type), lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrRefid", "@gdRcvhdrRefid", lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrid", "@gdRcvhdrid", lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrDateCreated", "GetDate()", lsSetValues, True)
        mdSQLTransInsert(lsSql, "TGdRcvHdr", lsFields, lsValues)

        ' A document made from a delivery transfer is noted on the transfer as its receipt.
        If _RefDocNo <> "" Then
            ' The transfer is matched by branch and its reference document number, and every
            ' matching row gets the new receipt string.
            lsSql += " UPDATE TDOTrnHdr SET dotrnhdrRefInvNo=@docPrefix + RIGHT('000000' + CAST(@gdRcvhdrRefid AS varchar(6)), 6) WHERE bchid=" & mdSQLAddParam(aParam, mdConst.gnBchid) & " AND dotrnhdrRefDocNo=" & mdSQLAddParam(aParam, _RefDocNo) & "; " + vbCrLf
        End If

        ' The running number is stored under nDocID, while both ids are stored under the
        ' goods-received row. The next save of any type therefore continues after these ids.
        lsSql += " update TDocPrefix set docRunningNo=@gdRcvhdrRefid where docid=" & mdSQLAddParam(aParam, nDocID) & " and bchid=" & mdSQLAddParam(aParam, mdConst.gnBchid) & "; " + vbCrLf
        lsSql += " update TDocPrefix set docHdrLastId=@gdRcvhdrid, docDtlLastId=@gdRcvdtlid where docid=" & mdSQLAddParam(aParam, mdConst.enumDocID.DocIDGoodRecv) & " and bchid=" & mdSQLAddParam(aParam, mdConst.gnBchid) & "; " + vbCrLf
        lsSql += " EXEC sp_releaseapplock @Resource='mutexSQLGdRcv', @LockOwner='Transaction' " + vbCrLf
        lsSql += " COMMIT TRANSACTION " + vbCrLf
        ' On success, the batch's scalar result is the new header id. The lock-timeout path
        ' returns its message string instead.
        lsSql += " Select @gdRcvhdrid " + vbCrLf
        Try
            lrsval = mdSQLScalarParamNoTimeOut(lsSql, aParam.ToArray)
            ' Only an Integer above 0 counts as saved. Anything else, such as the lock message, is
            ' shown as is and leaves the dialog unsaved. _bchid records the branch the document
            ' was saved under.
            If TypeOf lrsval Is Integer AndAlso CInt(lrsval) > 0 Then
                _gdRcvHdrid = CInt(lrsval)
                _bchid = mdConst.gnBchid
            Else
                MsgBox(lrsval, vbExclamation)
                mdWait(False)
                Exit Function
            End If
        Catch ex As Exception
            ' Any exception from executing the batch is shown, and Save returns False with
            ' _gdRcvHdrid still 0.
            MsgBox(ex.Message, vbExclamation)
            mdWait(False)
            Exit Function
        End Try

        Save = True
        mdWait(False)
    End Function

    ''' <summary>
    ''' Shows the lines of a buffered branch purchase (TGRBuffDtl rows) in the list, with each
    ''' item's code and department from the stock master.
    ''' </summary>
    Private Sub DoBuffDtl(ByVal dt As DataTable)
        ' The list is cleared first, so an empty buffer leaves an empty list rather than stale
        ' lines.
        lcdtList.Clear()
        If dt.Rows.Count = 0 Then Exit Sub

        Dim dtStock As New DataTable
        Dim aParam As New List(Of Object) From {"@bchid", gnBchid}
        ' The item ids go into the IN list as parameters, so one query fetches the code and ktnid
        ' for every line of the document.
        Dim szIds As String = String.Join(",", dt.Rows.Cast(Of DataRow)().Select(Function(r) mdSQLAddParam(aParam, CInt(r("stoitmid")))).Distinct())
        mdSQLFillParam("SELECT stoitmid, stoitmCode, ktnid FROM VStoItmAcc WHERE bchid=@bchid AND stoitmid IN (" & szIds & ")", dtStock, aParam.ToArray)

        ' Sorting on grbuffdtlIndex adds the lines in their saved order, whatever order the
        ' DataTable holds them in.
        For Each src As DataRow In dt.Select("", "grbuffdtlIndex")
            Dim dr As DataRow = lcdtList.NewRow
            dr("stoitmid") = src("stoitmid")
            Dim aStock() As DataRow = dtStock.Select("stoitmid=" & CInt(src("stoitmid")))
            ' An item not found in VStoItmAcc for this branch keeps an empty code and ktnid
            ' instead of stopping the load.
            If aStock.Length > 0 Then
                dr("stoitmCode") = aStock(0)("stoitmCode")
                dr("ktnid") = aStock(0)("ktnid")
            End If
            dr("StoTransid") = src("StoTransid")
            dr("gdRcvdtlIndex") = src("grbuffdtlIndex")
            dr("gdRcvdtlItemName") = src("grbuffdtlItemName")
            dr("gdRcvdtlQty") = mdVal(src("grbuffdtlQty"))
            dr("unitName") = src("grbuffdtlUnitName")
            dr("gdRcvdtlUnitAmt") = mdVal(src("grbuffdtlUnitAmt"))
            dr("gdRcvdtlUomRate") = If(src("grbuffdtlUomRate") Is DBNull.Value, 1, src("grbuffdtlUomRate"))
            dr("gdRcvdtlGSTCode") = src("grbuffdtlGSTCode")
            dr("gdRcvdtlGSTPercent") = mdVal(src("grbuffdtlGSTPercent"))
            ' The GST-inclusive unit amount, as DispDetail reads it for saved receipts.
            dr("gdRcvdtlUnitInclu") = mdVal(src("grbuffdtlUnitAmt")) * (100 + mdVal(src("grbuffdtlGSTPercent"))) / 100
            dr("gdRcvdtlOrgLineAmt") = mdVal(src("grbuffdtlOrgLineAmt"))
            dr("gdRcvdtlGSTLineAmt") = mdVal(src("grbuffdtlGSTLineAmt"))
            dr("gdRcvdtlGSTAmt") = mdVal(src("grbuffdtlGSTAmt"))
            dr("gdRcvdtlLineAmt") = mdVal(src("grbuffdtlLineAmt"))
            lcdtList.Rows.Add(dr)
        Next
        ' AcceptChanges marks the loaded rows as unchanged, so they start out as original rows
        ' rather than added ones.
        lcdtList.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Deletes a branch purchase that head office keeps in the buffer (TGRBuffHdr/TGRBuffDtl) for
    ''' its branch, lines and header in one transaction, and closes with OK.
    ''' </summary>
    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        ' The button only acts on a saved branch purchase. Here _gdRcvHdrid holds the buffer
        ' header id (grbuffhdrid), not a TGdRcvHdr id.
        If Not _bIsBchPur OrElse _gdRcvHdrid = 0 Then Exit Sub
        If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToDeleteThisDocument", "Are you sure to delete this document?"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        Try
            mdWait(True)
            ' The delete runs on its own connection rather than through the shared SQL helpers.
            ' Lines are deleted before the header, inside one transaction.
            Using cn As New System.Data.SqlClient.SqlConnection(mdGetSQLConnectString(False))
                cn.Open()
                Using cmd As New System.Data.SqlClient.SqlCommand(" BEGIN TRANSACTION " &
                                                                  " DELETE FROM TGRBuffDtl WHERE grbuffhdrid=@id " &
                                                                  " DELETE FROM TGRBuffHdr WHERE grbuffhdrid=@id " &
                                                                  " COMMIT TRANSACTION ", cn)
                    cmd.Parameters.AddWithValue("@id", _gdRcvHdrid)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            ' On failure the error is logged and shown, and the dialog stays open. Finally still
            ' clears the wait state even though the Catch exits.
            clsCommon.LogException("dlgGdRcvInfo.btDelete_Click.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        Finally
            mdWait(False)
        End Try
        ' DialogResult OK returns to the caller with the document gone. _bForceClose is set before
        ' Close is called.
        _bForceClose = True
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
