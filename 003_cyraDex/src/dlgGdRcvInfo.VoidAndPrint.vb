' Voids a posted goods receive, return or expense document by building one T-SQL batch that
' inserts a mirror document with negated quantities and amounts, marks the original as void, and
' advances the document counters. The batch runs inside a single transaction guarded by an
' application lock. Batch-purchase documents are handed to VoidBuffer instead. After a successful
' void, _gdRcvHdrid and _bchid name the new reversing header, so PrintInvoice, which reads
' whatever header those fields name, then prints that document. The event handlers re-run CalTotal
' when a line is deleted or a GST-inclusive checkbox changes, and ckCostInclusive also switches
' which unit-price column is shown.
Imports System.Data.SqlClient
Imports System.Linq
Imports System.Printing
Imports System.Web.Services.Description
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting.Native
Imports sirPosBack.mdTools
Imports sirPosBack.mdUtil

Partial Public Class dlgGdRcvInfo
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True only when the batch commits and hands back a positive integer header id.
    ''' bUseDateToday chooses server GETDATE() over dpInvDate for both the header date and the stock
    ''' transaction date.
    ''' </summary>
    Private Function Void(ByVal bUseDateToday As Boolean) As Boolean
        Dim lrsTransAmt As Decimal


        Void = False
        ' Commits pending edits in lcdtList; rows marked deleted are dropped, so the loop below
        ' never reads a deleted row, where Item access would throw.
        lcdtList.AcceptChanges()


        'usebufferVoid
        If (_bIsBchPur) Then
            ' The buffer path's result is returned as is, and none of the SQL below is built.
            Void = VoidBuffer(bUseDateToday)
            Exit Function
        End If


        Dim lrsval As Object


        Dim lsFields As String
        Dim lsValues As String
        Dim lsSetValues As String
        Dim lsSql As String
        Dim lsTableName As String

        Dim lsStoTransType As mdConst.enumStoTransType

        lsFields = ""
        lsValues = ""
        lsSetValues = ""
        lsSql = ""
        ' Every Exit Function after this point is paired with mdWait(False), so the wait state is
        ' cleared on success, on a rejected batch and on an exception.
        mdWait(True)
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


        ' T-SQL does not allow the same variable to be declared twice in one batch, so every
        ' variable used by the per-row statements is declared once, up front.
        lsSql += " DECLARE @tmpTrans table (rowno int, StoTransQty float, StoTransCost money, trnhdrid int, trndtlid int, StoTransid int) " + vbCrLf
        lsSql += " DECLARE @NumberRecords int " + vbCrLf
        lsSql += " DECLARE @RowCount int " + vbCrLf
        lsSql += " DECLARE @tmpQty float " + vbCrLf
        lsSql += " DECLARE @StoQty float " + vbCrLf

        ' Everything from here to COMMIT is atomic; each early RETURN rolls back first, so a
        ' rejected void leaves no partial rows.
        lsSql += " begin transaction " + vbCrLf

        'Lock To Avoid Duplicate Recv Doc
        lsSql += " declare @lockResult int " + vbCrLf
        ' With LockOwner='Transaction' the lock is held until commit or rollback, which serialises
        ' every batch that locks 'mutexSQLGdRcv'; a waiter gives up after 10000 ms.
        lsSql += " EXEC @lockResult = sp_getapplock @Resource='mutexSQLGdRcv', @LockMode='Exclusive', @LockOwner='Transaction', @LockTimeout=10000 " + vbCrLf
        ' A negative result means the lock was not granted. The SELECTed text becomes the scalar
        ' that ExecuteScalar returns; because it is not an Integer, the check after execution
        ' shows it in a MsgBox.
        lsSql += " IF @lockResult < 0 BEGIN ROLLBACK TRANSACTION SELECT N'Another void is in progress. Please try again.' RETURN END " + vbCrLf

        'check already void
        lsSql += " IF (SELECT COUNT(*) FROM TGdRcvHdr WHERE gdRcvHdrid=" & _gdRcvHdrid & " and bchid=" & mdConst.gnBchid & " and gdRcvhdrVoidDate is not null)>0 BEGIN " + vbCrLf
        lsSql += " ROLLBACK TRANSACTION SELECT N'Invoice Already Void.' RETURN END " + vbCrLf

        'Sto Doc Code
        lsSql += " SELECT @gdRcvhdrid=docHdrLastId, @gdRcvdtlid=docDtlLastId FROM TDocPrefix WHERE docid=" & mdConst.enumDocID.DocIDGoodRecv & " AND bchid=" & mdConst.gnBchid & " " & vbCrLf
        lsSql += " IF @gdRcvhdrid=0 BEGIN SET @gdRcvhdrid=(ISNULL((select MAX(gdRcvhdrid) from TGdRcvHdr where bchid=" & mdConst.gnBchid & "),0)) END " + vbCrLf
        lsSql += " SET @gdRcvhdrid=@gdRcvhdrid+1 " + vbCrLf


        lsSql += " IF @gdRcvdtlid=0 BEGIN SET @gdRcvdtlid=(ISNULL((select MAX(gdRcvdtlid) from TGdRcvDtl where bchid=" & mdConst.gnBchid & "),0)) END" + vbCrLf
        lsSql += " SET @gdRcvdtlid=@gdRcvdtlid+1 " + vbCrLf

        ' The running number, unlike the ids, is kept per document type: receive, return and
        ' expenses each read their own TDocPrefix row.
        If _Type = mdConst.enumRcvhdrLineType.RcvhdrLineRecv Then
            lsSql += " SELECT @docPrefix=docPrefix, @gdRcvhdrRefid=ISNULL(docRunningNo,0) FROM TDocPrefix WHERE docid=" & mdConst.enumDocID.DocIDGoodRecv & " AND bchid=" & mdConst.gnBchid & " " & vbCrLf
        ElseIf _Type = mdConst.enumRcvhdrLineType.RcvhdrLineReturn Then
            lsSql += " SELECT @docPrefix=docPrefix, @gdRcvhdrRefid=ISNULL(docRunningNo,0) FROM TDocPrefix WHERE docid=" & mdConst.enumDocID.DocIDReturnItem & " AND bchid=" & mdConst.gnBchid & " " & vbCrLf
        ElseIf _Type = mdConst.enumRcvhdrLineType.RcvhdrLineExpenses Then
            lsSql += " SELECT @docPrefix=docPrefix, @gdRcvhdrRefid=ISNULL(docRunningNo,0) FROM TDocPrefix WHERE docid=" & mdConst.enumDocID.DocIDExpenses & " AND bchid=" & mdConst.gnBchid & " " & vbCrLf
        End If
        ' A zero running number falls back to the highest gdRcvhdrRefid already used for this line
        ' type in the branch.
        lsSql += " IF @gdRcvhdrRefid=0 BEGIN SET @gdRcvhdrRefid=(ISNULL((select MAX(gdRcvhdrRefid) from TGdRcvHdr where  bchid=" & mdConst.gnBchid & " and gdRcvhdrLineType=" & _Type & "),0)) END " + vbCrLf
        lsSql += " SET @gdRcvhdrRefid=@gdRcvhdrRefid+1; " + vbCrLf

        ' The sluSpr value is written into the batch as literal text and later stored as the
        ' reversing header's Sprid.
        lsSql += " select @sprid=" & sluSpr.EditValue & "; " & vbCrLf

        ' Called with lsSql and a variable name, so @docUserNameid is available to the header
        ' insert and to the void stamp below.
        clsDBExec.SQLGetDocName(lsSql, "@docUserNameid", mdConst.glUsrName, False)

        Dim lnRow As Integer
        ' One reversing detail row, and for stock lines one stock transaction, is appended per
        ' line of lcdtList.
        For lnRow = 0 To lcdtList.Rows.Count - 1
            lsSql += " select @stoitmid=" & lcdtList.Rows(lnRow).Item("stoitmid") & vbCrLf


            ' The StoTransid is obtained on the client while the batch is being built, and is
            ' baked into the SQL as a literal.
            lsSql += " SET @StoTransid=" & clsCommon.GetStoTransLastID(False, 1, "") & " " + vbCrLf


            clsDBExec.SQLGetDocName(lsSql, "@gdRcvdtlItemNameDocid", lcdtList.Rows(lnRow).Item("gdRcvdtlItemName"), False)


            ' A DBNull unit name is passed as an empty string.
            If lcdtList.Rows(lnRow).Item("UnitName") Is DBNull.Value Then
                clsDBExec.SQLGetDocName(lsSql, "@gdRcvdtlUnitNameDocid", "", False)
            Else
                clsDBExec.SQLGetDocName(lsSql, "@gdRcvdtlUnitNameDocid", lcdtList.Rows(lnRow).Item("UnitName"), False)
            End If


            ' The accumulators are cleared for each row. mdDBInstString is passed True for SQL
            ' expressions or variables such as @stoitmid or GetDate(), and False for plain values.
            lsFields = ""
            lsValues = ""
            lsSetValues = ""

            mdDBInstString(lsFields, lsValues, "stoitmid", "@stoitmid", lsSetValues, True)

            ' Expense lines get StoTransid 0 because no stock transaction is written for them
            ' below.
            If _Type = mdConst.enumRcvhdrLineType.RcvhdrLineExpenses Then
                mdDBInstString(lsFields, lsValues, "StoTransid", 0, lsSetValues, False)
            Else
                mdDBInstString(lsFields, lsValues, "StoTransid", "@StoTransid", lsSetValues, True)
            End If

            ' The index is 1-based; PrintInvoice orders detail rows by gdRcvdtlIndex.
            mdDBInstString(lsFields, lsValues, "gdRcvdtlIndex", lnRow + 1, lsSetValues, False)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlQty", -lcdtList.Rows(lnRow).Item("gdRcvdtlQty"), lsSetValues, False)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlUnitAmt", lcdtList.Rows(lnRow).Item("gdRcvdtlUnitAmt"), lsSetValues, False)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlLineAmt", -lcdtList.Rows(lnRow).Item("gdRcvdtlLineAmt"), lsSetValues, False) 'flip

            mdDBInstString(lsFields, lsValues, "gdRcvdtlGSTCode", lcdtList.Rows(lnRow).Item("gdRcvdtlGSTCode"), lsSetValues, False)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlGSTPercent", lcdtList.Rows(lnRow).Item("gdRcvdtlGSTPercent"), lsSetValues, False)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlOrgLineAmt", -lcdtList.Rows(lnRow).Item("gdRcvdtlOrgLineAmt"), lsSetValues, False)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlGSTLineAmt", -lcdtList.Rows(lnRow).Item("gdRcvdtlGSTLineAmt"), lsSetValues, False)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlGSTAmt", -lcdtList.Rows(lnRow).Item("gdRcvdtlGSTAmt"), lsSetValues, False)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlUomRate", lcdtList.Rows(lnRow).Item("gdRcvdtlUomRate"), lsSetValues, False)

            mdDBInstString(lsFields, lsValues, "gdRcvdtlUnitNameDocid", "@gdRcvdtlUnitNameDocid", lsSetValues, True)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlItemNameDocid", "@gdRcvdtlItemNameDocid", lsSetValues, True)

            ' All detail rows share the new @gdRcvhdrid.
            mdDBInstString(lsFields, lsValues, "gdRcvhdrid", "@gdRcvhdrid", lsSetValues, True)
            mdDBInstString(lsFields, lsValues, "gdRcvdtlid", "@gdRcvdtlid", lsSetValues, True)
            mdDBInstString(lsFields, lsValues, "bchid", mdConst.gnBchid, lsSetValues, False)

            lsTableName = "TGdRcvDtl"
            mdSQLTransInsert(lsSql, lsTableName, lsFields, lsValues)


            'Insert StoTrans  
            If _Type <> mdConst.enumRcvhdrLineType.RcvhdrLineExpenses Then

                ' lrsTransAmt is quantity x UOM rate, with its sign chosen by type. For qty 3 at
                ' rate 12, a receive void writes -36, taking out the stock that was received, and
                ' a return void writes +36, putting the returned stock back.
                If _Type = mdConst.enumRcvhdrLineType.RcvhdrLineRecv Then
                    lrsTransAmt = -mdVal(lcdtList.Rows(lnRow).Item("gdRcvdtlQty") * lcdtList.Rows(lnRow).Item("gdRcvdtlUomRate"))
                    lsStoTransType = mdConst.enumStoTransType.RecvItem
                ElseIf _Type = mdConst.enumRcvhdrLineType.RcvhdrLineReturn Then
                    lrsTransAmt = mdVal(lcdtList.Rows(lnRow).Item("gdRcvdtlQty") * lcdtList.Rows(lnRow).Item("gdRcvdtlUomRate"))
                    lsStoTransType = mdConst.enumStoTransType.ReturnItem
                End If

                ' Either the literal SQL text GETDATE() or the picker's date is passed to
                ' InsertStoTrans as the transaction date.
                Dim looTransDate As Object
                If (bUseDateToday) Then
                    looTransDate = "GETDATE()"
                Else
                    looTransDate = dpInvDate.Value
                End If

                ' The transaction is linked to "@gdRcvdtlid" while it still holds this row's id,
                ' which is why the increment below comes after this call.
                clsStoTrans.InsertStoTrans(lsSql, True, True, mdConst.gCalCostType, lsStoTransType, looTransDate, lrsTransAmt, CDec(mdVal(lcdtList.Rows(lnRow).Item("gdRcvdtlUnitAmt"))), lcdtList.Rows(lnRow).Item("gdRcvdtlUomRate"), mdVal(lcdtList.Rows(lnRow).Item("ktnid")), 0, 0, 0, "@stoitmid", 0, "@gdRcvdtlid", 0, 0, 0, 0, 0, "@docUserNameid", mdConst.gnBchid)

            End If

            ' The id is incremented only between rows, so after the loop @gdRcvdtlid is the last
            ' id used. A counter of 100 with three rows gives 101, 102 and 103, and 103 is stored
            ' back as docDtlLastId. With no rows, no detail is inserted, but the counter still
            ' moves up by one.
            If lnRow < lcdtList.Rows.Count - 1 Then
                lsSql += " Set @gdRcvdtlid=@gdRcvdtlid + 1; " + vbCrLf
            End If


        Next

        ' The reversing header is built from the form controls, with its totals negated to mirror
        ' the detail rows.
        lsFields = ""
        lsValues = ""
        lsSetValues = ""

        If (bUseDateToday) Then
            mdDBInstString(lsFields, lsValues, "gdRcvhdrDocDate", "GetDate()", lsSetValues, True)
        Else
            mdDBInstString(lsFields, lsValues, "gdRcvhdrDocDate", dpInvDate.Value, lsSetValues, False)
        End If

        mdDBInstString(lsFields, lsValues, "gdRcvhdrMemo", txtMemo.Text.Trim, lsSetValues, False)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrAmt", -txtTotalAmt.Text, lsSetValues, False)


        mdDBInstString(lsFields, lsValues, "gdRcvhdrRefNo", txtRefNo.Text, lsSetValues, False)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrInvNo", txtInvNo.Text, lsSetValues, False)

        ' The GST total and the quantity total are summed from lcdtList rather than read from the
        ' form.
        mdDBInstString(lsFields, lsValues, "gdRcvhdrGSTAmt", -mdVal(lcdtList.Compute("SUM(gdRcvdtlGSTAmt)", "")), lsSetValues, False)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrRounding", -mdVal(txtRounding.Text), lsSetValues, False)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrRoundAmt", -mdVal(txtTotalAmt.Text), lsSetValues, False)

        mdDBInstString(lsFields, lsValues, "gdRcvhdrGSTInclusive", ckLineAmtInclusive.Checked, lsSetValues, False)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrGSTCostInclusive", ckCostInclusive.Checked, lsSetValues, False)
        mdDBInstString(lsFields, lsValues, "Sprid", "@sprid", lsSetValues, True)

        mdDBInstString(lsFields, lsValues, "gdRcvhdrModifyDate", "GetDate()", lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrModifyUserDocid", "@docUserNameid", lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "bchid", mdConst.gnBchid, lsSetValues, False)

        mdDBInstString(lsFields, lsValues, "gdRcvhdrQty", -mdVal(lcdtList.Compute("SUM(gdRcvdtlQty)", "")), lsSetValues, False)


        'Return Type
        If _Type = mdConst.enumRcvhdrLineType.RcvhdrLineExpenses Then
            mdDBInstString(lsFields, lsValues, "gdRcvhdrRetunType", 0, lsSetValues, False)
        ElseIf _Type = mdConst.enumRcvhdrLineType.RcvhdrLineReturn AndAlso cbReturnType.SelectedIndex = -1 Then
            mdDBInstString(lsFields, lsValues, "gdRcvhdrRetunType", 0, lsSetValues, False)
        Else
            mdDBInstString(lsFields, lsValues, "gdRcvhdrRetunType", cbReturnType.SelectedIndex, lsSetValues, False)
        End If


        ' The receipt string is the prefix plus the running number padded to six digits, e.g.
        ' prefix GR and refid 42 give GR000042.
        mdDBInstString(lsFields, lsValues, "gdRcvhdrRcpStr", "@docPrefix + RIGHT('000000' + CAST(@gdRcvhdrRefid AS varchar(6)), 6)", lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrCreatedUserDocid", "@docUserNameid", lsSetValues, True)

        mdDBInstString(lsFields, lsValues, "gdRcvhdrLineType", _Type, lsSetValues, False)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrRefid", "@gdRcvhdrRefid", lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrid", "@gdRcvhdrid", lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrDateCreated", "GetDate()", lsSetValues, True)
        ' The reversing header is itself stamped as void, and its VoidRefNo holds the original's
        ' reference from txtRefid.
        mdDBInstString(lsFields, lsValues, "gdRcvhdrVoidDate", "GetDate()", lsSetValues, True)

        mdDBInstString(lsFields, lsValues, "gdRcvhdrVoidUserDocid", "@docUserNameid", lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrVoidRefNo", txtRefid.Text.Trim, lsSetValues, False)

        lsTableName = "TGdRcvHdr"
        mdSQLTransInsert(lsSql, lsTableName, lsFields, lsValues)

        lsFields = ""
        lsValues = ""
        lsSetValues = ""
        mdDBInstString(lsFields, lsValues, "gdRcvhdrVoidDate", "GetDate()", lsSetValues, True)
        mdDBInstString(lsFields, lsValues, "gdRcvhdrVoidUserDocid", "@docUserNameid", lsSetValues, True)
        ' The original header gets the new document's receipt string as its VoidRefNo, so the two
        ' documents reference each other.
        mdDBInstString(lsFields, lsValues, "gdRcvhdrVoidRefNo", "@docPrefix + RIGHT('000000' + CAST(@gdRcvhdrRefid AS varchar(6)), 6)", lsSetValues, True)

        lsTableName = "TGdRcvHdr"
        ' Only the original header row in this branch is updated; its detail rows and stock
        ' transactions are left as they were.
        mdSQLTransSet(lsSql, lsTableName, lsSetValues, "gdRcvhdrid=" & _gdRcvHdrid & " and bchid=" & mdConst.gnBchid)


        ' The new running number is saved to the TDocPrefix row of the same type it was read from.
        If _Type = mdConst.enumRcvhdrLineType.RcvhdrLineRecv Then
            lsSql += " update TDocPrefix set docRunningNo=@gdRcvhdrRefid where docid=" & mdConst.enumDocID.DocIDGoodRecv & " and bchid=" & mdConst.gnBchid & "; " + vbCrLf
        ElseIf _Type = mdConst.enumRcvhdrLineType.RcvhdrLineReturn Then
            lsSql += " update TDocPrefix set docRunningNo=@gdRcvhdrRefid where docid=" & mdConst.enumDocID.DocIDReturnItem & " and bchid=" & mdConst.gnBchid & "; " + vbCrLf
        ElseIf _Type = mdConst.enumRcvhdrLineType.RcvhdrLineExpenses Then
            lsSql += " update TDocPrefix set docRunningNo=@gdRcvhdrRefid where docid=" & mdConst.enumDocID.DocIDExpenses & " and bchid=" & mdConst.gnBchid & "; " + vbCrLf
        End If


        ' Saves the last ids used, so the next document continues from them. This always uses the
        ' GoodRecv row, matching the read above.
        lsSql += " update TDocPrefix set docHdrLastId=@gdRcvhdrid, docDtlLastId=@gdRcvdtlid where docid=" & mdConst.enumDocID.DocIDGoodRecv & " and bchid=" & mdConst.gnBchid & "; " + vbCrLf


        'unlock
        lsSql += " EXEC sp_releaseapplock @Resource='mutexSQLGdRcv', @LockOwner='Transaction' " + vbCrLf


        lsSql += " COMMIT TRANSACTION " + vbCrLf

        ' On success this id is the scalar result; on rejection the earlier message SELECT is
        ' returned instead.
        lsSql += " Select @gdRcvhdrid " + vbCrLf
        Try
            Using lcdb As New clsSQLConn(mdGetSQLConnectString(False))
                lcdb._nCmdTimeOut = 0
                lrsval = lcdb.ExecuteScalar(lsSql)
            End Using
            ' Only a positive Integer counts as success; a message string or any other value is
            ' shown to the user.
            If (TypeOf lrsval Is Integer) Then
                If lrsval > 0 Then
                    ' From here on, the form refers to the reversing document, not the one that
                    ' was voided.
                    _gdRcvHdrid = lrsval
                    _bchid = mdConst.gnBchid
                Else
                    MsgBox(lrsval, vbExclamation)
                    mdWait(False)
                    Exit Function
                End If
            Else
                MsgBox(lrsval, vbExclamation)
                mdWait(False)
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation)
            mdWait(False)
            Exit Function
        End Try

        Void = True
        mdWait(False)
    End Function

    ''' <summary>
    ''' Acts only when exactly one grid row is selected, then recalculates the totals.
    ''' </summary>
    Private Sub btItmDelete_Click(sender As Object, e As EventArgs) Handles btItmDelete.Click
        If dgLV.SelectedRows.Count <> 1 Then Exit Sub

        dgLV.Rows.Remove(dgLV.SelectedRows(0))
        CalTotal()

    End Sub

    ''' <summary>
    ''' Prints the header named by _gdRcvHdrid and _bchid, after the user confirms.
    ''' </summary>
    Private Sub PrintInvoice()
        ' A zero id means no document is loaded or saved, so there is nothing to print.
        If _gdRcvHdrid = 0 Then Exit Sub
        If MsgBox(mdGetLangString("Global", "PrintDocument", ""), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub


        Dim ds As New DataSet()

        Dim sql As String
        sql = ""

        sql += " Select * from TCompany ; " + vbCrLf
        ' Three result sets are fetched in one round trip. The tables are renamed by position, so
        ' this SELECT order must match the CompanyInfo, Header and Detail names assigned below.
        sql += " Select * from VGdRcvHdr where bchid=" & _bchid & " AND gdRcvhdrid='" & _gdRcvHdrid & "' ; " + vbCrLf
        sql += " Select * from VGdRcvFull where bchid=" & _bchid & " AND gdRcvhdrid='" & _gdRcvHdrid & "' order by gdRcvdtlIndex; " + vbCrLf


        mdSQLFillData(sql, ds, False, Nothing)

        ds.Tables(0).TableName = "CompanyInfo"
        ds.Tables(1).TableName = "Header"
        ds.Tables(2).TableName = "Detail"

        Dim dr As DataRow

        ' ReportInfo holds a single row carrying the title for this line type; for any other type,
        ' the row is added with no title.
        ds.Tables.Add("ReportInfo")
        ds.Tables("ReportInfo").Columns.Add("ReportName")

        dr = ds.Tables("ReportInfo").NewRow
        If _Type = mdConst.enumRcvhdrLineType.RcvhdrLineRecv Then
            dr("ReportName") = "Stock Receive Report"
        ElseIf _Type = mdConst.enumRcvhdrLineType.RcvhdrLineReturn Then
            dr("ReportName") = "Stock Return Report"
        ElseIf _Type = mdConst.enumRcvhdrLineType.RcvhdrLineExpenses Then
            dr("ReportName") = "Expenses Report"

        End If
        ds.Tables("ReportInfo").Rows.Add(dr)

        ' Users without the cost-view right get the cost and price columns removed from Header and
        ' Detail before the report sees them. Each removal is guarded by Contains, so a column
        ' missing from the view is skipped.
        If CBool(mdConst.glUsrLevel And mdConst.enumUsrLevel.LevelCanViewPurchaseCost) = False Then
            'no cost allow acc
            Try
                If ds.Tables(1).Columns.Contains("gdRcvhdrAmt") Then
                    ds.Tables(1).Columns.Remove("gdRcvhdrAmt")
                End If

                If ds.Tables(1).Columns.Contains("gdRcvhdrDiscountAmt") Then
                    ds.Tables(1).Columns.Remove("gdRcvhdrDiscountAmt")
                End If

                If ds.Tables(1).Columns.Contains("gdRcvhdrGSTAmt") Then
                    ds.Tables(1).Columns.Remove("gdRcvhdrGSTAmt")
                End If

                If ds.Tables(1).Columns.Contains("gdRcvhdrRounding") Then
                    ds.Tables(1).Columns.Remove("gdRcvhdrRounding")
                End If
                If ds.Tables(1).Columns.Contains("gdRcvhdrRoundAmt") Then
                    ds.Tables(1).Columns.Remove("gdRcvhdrRoundAmt")
                End If




                If ds.Tables(2).Columns.Contains("gdRcvdtlUnitAmt") Then
                    ds.Tables(2).Columns.Remove("gdRcvdtlUnitAmt")
                End If
                If ds.Tables(2).Columns.Contains("gdRcvdtlLineAmt") Then
                    ds.Tables(2).Columns.Remove("gdRcvdtlLineAmt")
                End If
                If ds.Tables(2).Columns.Contains("gdRcvhdrAmt") Then
                    ds.Tables(2).Columns.Remove("gdRcvhdrAmt")
                End If
                If ds.Tables(2).Columns.Contains("gdRcvhdrDiscountAmt") Then
                    ds.Tables(2).Columns.Remove("gdRcvhdrDiscountAmt")
                End If
                If ds.Tables(2).Columns.Contains("stoitmMinPrice") Then
                    ds.Tables(2).Columns.Remove("stoitmMinPrice")
                End If
                If ds.Tables(2).Columns.Contains("stoitmPrice") Then
                    ds.Tables(2).Columns.Remove("stoitmPrice")
                End If
                If ds.Tables(2).Columns.Contains("gdRcvdtlOrgLineAmt") Then
                    ds.Tables(2).Columns.Remove("gdRcvdtlOrgLineAmt")
                End If
                If ds.Tables(2).Columns.Contains("gdRcvdtlGSTLineAmt") Then
                    ds.Tables(2).Columns.Remove("gdRcvdtlGSTLineAmt")
                End If
                If ds.Tables(2).Columns.Contains("gdRcvdtlGSTAmt") Then
                    ds.Tables(2).Columns.Remove("gdRcvdtlGSTAmt")
                End If
                If ds.Tables(2).Columns.Contains("gdRcvhdrGSTAmt") Then
                    ds.Tables(2).Columns.Remove("gdRcvhdrGSTAmt")
                End If
                If ds.Tables(2).Columns.Contains("gdRcvhdrRounding") Then
                    ds.Tables(2).Columns.Remove("gdRcvhdrRounding")
                End If
                If ds.Tables(2).Columns.Contains("gdRcvhdrRoundAmt") Then
                    ds.Tables(2).Columns.Remove("gdRcvhdrRoundAmt")
                End If


            Catch ex As Exception

            End Try
        End If
        Dim lcRpt As New clsPrintDevRpt

        ' The registry value xmlDesign controls output. With "1" the designer opens and the report
        ' then also prints through the else branch; "2" prints with both flags False; any other
        ' value prints with True, False.
        If mdRegistry.mdRegGetLocalMachineString("xmlDesign", "0") = "1" Then

            lcRpt.DevReportDesign(Me, ds, clsXmlSto.enumXmlStoType.TypeGoodReceivedInvoice)
        End If
        If mdRegistry.mdRegGetLocalMachineString("xmlDesign", "0") = "2" Then


            lcRpt.DevReportPrint(Me, ds, clsXmlSto.enumXmlStoType.TypeGoodReceivedInvoice, False, False) 'prn and desgin
        Else

            lcRpt.DevReportPrint(Me, ds, clsXmlSto.enumXmlStoType.TypeGoodReceivedInvoice, True, False) 'prn only

        End If


    End Sub


    ''' <summary>
    ''' Recalculates the totals whenever line-amount inclusivity changes.
    ''' </summary>
    Private Sub ckInclusive_CheckedChanged(sender As Object, e As EventArgs) Handles ckLineAmtInclusive.CheckedChanged
        CalTotal()

    End Sub

    ''' <summary>
    ''' With the cost-view right and GST on, checking this shows the inclusive unit-price column and
    ''' forces line amounts inclusive and locked; unchecking re-enables that box but leaves it
    ''' checked. Without the right, both price columns are hidden. With GST off, the columns are
    ''' left as they are.
    ''' </summary>
    Private Sub ckCostInclusive_CheckedChanged(sender As Object, e As EventArgs) Handles ckCostInclusive.CheckedChanged
        If CBool(mdConst.glUsrLevel And mdConst.enumUsrLevel.LevelCanViewPurchaseCost) = True Then
            If mdConst.gbUseGST = True Then
                If ckCostInclusive.Checked Then
                    dgLV.Columns("gdRcvdtlUnitAmt").Visible = False
                    dgLV.Columns("gdRcvdtlUnitInclu").Visible = True
                    ckLineAmtInclusive.Checked = True
                    ckLineAmtInclusive.Enabled = False
                Else
                    dgLV.Columns("gdRcvdtlUnitAmt").Visible = True
                    dgLV.Columns("gdRcvdtlUnitInclu").Visible = False
                    ckLineAmtInclusive.Enabled = True
                End If
            End If
        Else
            dgLV.Columns("gdRcvdtlUnitAmt").Visible = False
            dgLV.Columns("gdRcvdtlUnitInclu").Visible = False
        End If
        CalTotal()
        clsLV.LVAutoColumn(dgLV)
    End Sub


End Class
