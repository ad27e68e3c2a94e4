''' <summary>
''' Stock adjustment document (TStoAdtHdr/TStoAdtDtl). _nId 0 writes a new adjustment of this
''' branch: each line's quantity (plus or minus) is booked to stock at its unit cost (TStoTrans,
''' StoAdj), the older Stock Adjustment List's header (TStoAdj) is written under the same id, and
''' the number is the StockAdjustment prefix and running number; on OK _nId holds the
''' new id. A saved adjustment (of branch _nRefBchid) is shown read-only; with _bNewCopy its lines
''' start a new adjustment instead.
''' </summary>
Public Class dlgStoAdjInfo

    ''' <summary>
    ''' 0 means a new adjustment; otherwise this is the stoadthdrid to show. Save sets it to the new
    ''' id, which is how the caller learns what was written.
    ''' </summary>
    Public _nId As Integer = 0
    ''' <summary>
    ''' Branch whose saved adjustment is read. Load turns 0 into the current branch, and a save
    ''' always belongs to the current branch.
    ''' </summary>
    Public _nRefBchid As Integer = 0
    ''' <summary>
    ''' With a saved _nId, the form loads its lines and then becomes a new, unsaved adjustment
    ''' instead of a read-only view.
    ''' </summary>
    Public _bNewCopy As Boolean = False

    Private _dtList As New DataTable

    Private Sub dlgStoAdjInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgStoAdjInfo))
        If _nRefBchid = 0 Then _nRefBchid = gnBchid

        ' InitList must run before DispDetail, which adds rows to the columns it defines. The date
        ' is preset to today, so a header without a date keeps today.
        InitList()
        dpDocDate.Value = Today
        If _nId <> 0 Then DispDetail()

        ' For a copy only the id, branch, number and date are reset. The item lines, reference
        ' number and memo from the source stay and remain editable.
        If _bNewCopy OrElse _nId = 0 Then
            _nId = 0
            _nRefBchid = gnBchid
            txtDocNo.Text = mdTools.mdGetLangString("Global", "New", "(New)")
            dpDocDate.Value = Today
        Else
            ' A saved adjustment is never changed here, because Save always inserts a new
            ' document.
            SetReadOnly()
        End If
    End Sub

    Private Sub InitList()
        ' Column names match the TStoAdtDtl fields, so DispDetail and Save use the same names.
        ' stoitmid and ktnid stay hidden but are needed for the stock movement.
        _dtList.Columns.Add("stoitmid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("ktnid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("stoitmCode", Type.GetType("System.String"))
        _dtList.Columns.Add("stoadtdtlItemName", Type.GetType("System.String"))
        _dtList.Columns.Add("stoadtdtlQty", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoadtdtlUnitAmt", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoadtdtlLineAmt", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoadtdtlMemo", Type.GetType("System.String"))

        dgLV.RowHeadersVisible = False
        dgLV.AllowUserToResizeRows = False
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.DataSource = _dtList
        dgLV.Columns("stoitmid").Visible = False
        dgLV.Columns("ktnid").Visible = False
        dgLV.Columns("stoitmCode").HeaderText = mdTools.mdGetLangString(Me.Name, "ItemCode", "Item Code")
        dgLV.Columns("stoadtdtlItemName").HeaderText = mdTools.mdGetLangString(Me.Name, "ItemName", "Item Name")
        dgLV.Columns("stoadtdtlQty").HeaderText = mdTools.mdGetLangString(Me.Name, "AdjQty", "Adj. Qty (+/-)")
        dgLV.Columns("stoadtdtlUnitAmt").HeaderText = mdTools.mdGetLangString(Me.Name, "UnitCost", "Unit Cost")
        dgLV.Columns("stoadtdtlLineAmt").HeaderText = mdTools.mdGetLangString(Me.Name, "Amount", "Amount")
        dgLV.Columns("stoadtdtlMemo").HeaderText = mdTools.mdGetLangString(Me.Name, "Memo", "Memo")
        dgLV.Columns("stoadtdtlUnitAmt").DefaultCellStyle.Format = "#,##0.00##"
        dgLV.Columns("stoadtdtlLineAmt").DefaultCellStyle.Format = "#,##0.00"
        ' Only quantity, unit cost and memo can be edited. The amount is always derived in
        ' dgLV_CellEndEdit.
        dgLV.Columns("stoitmCode").ReadOnly = True
        dgLV.Columns("stoadtdtlItemName").ReadOnly = True
        dgLV.Columns("stoadtdtlLineAmt").ReadOnly = True
    End Sub

    Private Sub DispDetail()
        Dim ds As New DataSet
        ' The LEFT JOIN keeps a line even when its item has no TStoItmAcc row in that branch,
        ' giving a null code and ktnid. Lines come back in their saved stoadtdtlIndex order.
        mdSQLFillParam(" SELECT * FROM TStoAdtHdr WHERE stoadthdrid=@id AND bchid=@bchid; " & vbCrLf &
                       " SELECT a.stoitmid, b.ktnid, b.stoitmCode, a.stoadtdtlItemName, a.stoadtdtlQty, a.stoadtdtlUnitAmt, a.stoadtdtlLineAmt, a.stoadtdtlMemo " &
                       " FROM TStoAdtDtl as a LEFT JOIN TStoItmAcc as b ON a.stoitmid=b.stoitmid AND a.bchid=b.bchid " &
                       " WHERE a.stoadthdrid=@id AND a.bchid=@bchid ORDER BY a.stoadtdtlIndex; ", ds, "@id", _nId, "@bchid", _nRefBchid)
        ' An unknown id or branch leaves the grid empty, and Load still locks the form when not
        ' copying.
        If ds.Tables.Count < 2 OrElse ds.Tables(0).Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = ds.Tables(0).Rows(0)
        txtDocNo.Text = mdUtil.mdStr(dr("stoadthdrRefDocNo"))
        If dr("stoadthdrDocDate") IsNot DBNull.Value Then dpDocDate.Value = dr("stoadthdrDocDate")
        txtRefNo.Text = mdUtil.mdStr(dr("stoadthdrRefNo"))
        txtMemo.Text = mdUtil.mdStr(dr("stoadthdrMemo"))
        For Each drDtl As DataRow In ds.Tables(1).Rows
            ' A missing ktnid becomes 0 so the Int32 column accepts it.
            _dtList.Rows.Add(drDtl("stoitmid"), If(drDtl("ktnid") Is DBNull.Value, 0, drDtl("ktnid")), drDtl("stoitmCode"), drDtl("stoadtdtlItemName"),
                             mdUtil.mdVal(drDtl("stoadtdtlQty")), mdUtil.mdVal(drDtl("stoadtdtlUnitAmt")), mdUtil.mdVal(drDtl("stoadtdtlLineAmt")), mdUtil.mdStr(drDtl("stoadtdtlMemo")))
        Next
        CalTotal()
        clsLV.LVAutoColumn(dgLV)
    End Sub

    Private Sub SetReadOnly()
        ' Hiding OK also makes Save unreachable while viewing.
        dgLV.ReadOnly = True
        dpDocDate.Enabled = False
        txtRefNo.ReadOnly = True
        txtMemo.ReadOnly = True
        btAddItem.Enabled = False
        btDelItem.Enabled = False
        OK_Button.Visible = False
        Cancel_Button.Text = mdTools.mdGetLangString("Global", "Close", "Close")
    End Sub

    Private Sub CalTotal()
        Dim decTotal As Decimal = 0
        For Each dr As DataRow In _dtList.Rows
            ' Rows marked Deleted stay in the table but throw when their values are read, so they
            ' are skipped.
            If dr.RowState = DataRowState.Deleted Then Continue For
            decTotal += CDec(mdUtil.mdVal(dr("stoadtdtlLineAmt")))
        Next
        txtTotal.Text = decTotal.ToString("#,##0.00")
    End Sub

    Private Sub btAddItem_Click(sender As Object, e As EventArgs) Handles btAddItem.Click
        Dim dlgLs As New dlgItmListSel
        ' The flag given to the selector comes from the purchase-cost right in the user's level.
        dlgLs._bUseCost = (glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost) <> 0
        If dlgLs.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        For i As Integer = 0 To dlgLs.dgLV.SelectedRows.Count - 1
            Dim row As DataGridViewRow = dlgLs.dgLV.SelectedRows(i)
            ' Unit cost starts as the item's stoitmMvAvg. With quantity 1 the amount equals it, so
            ' 12.50 gives 12.50. Each selected row adds a line, even when that item is already
            ' listed.
            Dim decCost As Decimal = CDec(mdUtil.mdVal(row.Cells("stoitmMvAvg").Value))
            _dtList.Rows.Add(row.Cells("stoitmid").Value, row.Cells("ktnid").Value, row.Cells("stoitmCode").Value, row.Cells("stoitmName").Value, 1D, decCost, decCost, "")
        Next
        CalTotal()
        clsLV.LVAutoColumn(dgLV)
    End Sub

    Private Sub btDelItem_Click(sender As Object, e As EventArgs) Handles btDelItem.Click
        For Each row As DataGridViewRow In dgLV.SelectedRows
            ' Deleting the bound DataRow removes the grid row, and the total is then recomputed
            ' without it.
            CType(row.DataBoundItem, DataRowView).Row.Delete()
        Next
        CalTotal()
    End Sub

    Private Sub dgLV_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgLV.CellEndEdit
        If e.RowIndex < 0 Then Exit Sub
        Dim dr As DataRow = CType(dgLV.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
        ' Rounded to cents with .NET's default to-even rule: -3 × 1.255 = -3.765 becomes -3.76.
        ' This runs after any cell edit, including memo.
        dr("stoadtdtlLineAmt") = Math.Round(CDec(mdUtil.mdVal(dr("stoadtdtlQty"))) * CDec(mdUtil.mdVal(dr("stoadtdtlUnitAmt"))), 2)
        CalTotal()
    End Sub

    Private Sub dgLV_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgLV.DataError
        ' Handling DataError replaces the grid's own error dialog, for example when letters are
        ' typed into a quantity.
        MsgBox(mdTools.mdGetLangString("Global", "InvalidValue", "Invalid value."), MsgBoxStyle.Exclamation)
        e.Cancel = True
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' EndEdit commits a cell still being edited, so Save reads the typed value.
        dgLV.EndEdit()
        If Not Save() Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Function Save() As Boolean
        Dim lstRow As New List(Of DataRow)
        For Each dr As DataRow In _dtList.Rows
            If dr.RowState = DataRowState.Deleted Then Continue For
            ' A zero quantity is refused, but a negative one is allowed: its sign gives the
            ' direction of the adjustment.
            If CDec(mdUtil.mdVal(dr("stoadtdtlQty"))) = 0 Then
                MsgBox(mdTools.mdGetLangString("Global", "QtyCannotEmpty", "Qty cannot empty.") & " " & dr("stoadtdtlItemName"), MsgBoxStyle.Exclamation)
                Return False
            End If
            lstRow.Add(dr)
        Next
        If lstRow.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItem", "No item."), MsgBoxStyle.Exclamation)
            Return False
        End If
        Dim nDocid As Integer = CInt(enumDocPrefix.StockAdjustment)

        Dim szSQL As String = ""
        Dim aParam As New List(Of Object)
        szSQL &= " declare @stoadthdrid int " & vbCrLf
        szSQL &= " declare @refid int " & vbCrLf
        szSQL &= " declare @docPrefix nvarchar(10) " & vbCrLf
        szSQL &= " declare @docUserNameid int " & vbCrLf
        szSQL &= " declare @stoitmid int " & vbCrLf
        szSQL &= " declare @StoTransid int " & vbCrLf
        szSQL &= " declare @stoitmMvAvg money " & vbCrLf
        szSQL &= " declare @NewstoitmMvAvg money " & vbCrLf
        szSQL &= " declare @QtyLeft float " & vbCrLf
        szSQL &= " declare @QtyTotal float " & vbCrLf
        szSQL &= " DECLARE @tmpTrans table (rowno int, StoTransQty float, StoTransCost money, trnhdrid int, trndtlid int, StoTransid int) " & vbCrLf
        szSQL &= " DECLARE @NumberRecords int " & vbCrLf
        szSQL &= " DECLARE @RowCount int " & vbCrLf
        szSQL &= " DECLARE @tmpQty float " & vbCrLf
        szSQL &= " DECLARE @StoQty float " & vbCrLf
        ' Everything up to COMMIT is built as one batch inside one transaction, holding the
        ' header, lines, movements, TStoAdj row and number update.
        szSQL &= " begin transaction " & vbCrLf
        ' The exclusive lock lasts until the transaction ends and serialises adjustment saves, so
        ' two saves cannot read the same running number or MAX id. The request waits at most 10000
        ' ms.
        szSQL &= " EXEC sp_getapplock @Resource='mutexSQLStoAdt', @LockMode='Exclusive', @LockOwner='Transaction', @LockTimeout=10000 " & vbCrLf
        szSQL &= " SELECT @docPrefix=docPrefix, @refid=docRunningNo FROM TDocPrefix WHERE docid=" & mdSQLAddParam(aParam, nDocid) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & vbCrLf
        ' A branch with no TDocPrefix row for this type gets an empty prefix and number 1.
        szSQL &= " SET @docPrefix=ISNULL(@docPrefix,'') " & vbCrLf
        szSQL &= " SET @refid=ISNULL(@refid,0)+1 " & vbCrLf
        ' One number for both headers: the older Stock Adjustment List (TStoAdj) and its void read
        ' the movements by it, so it is past the older adjustments' numbers too.
        szSQL &= " SET @stoadthdrid=(SELECT MAX(n) FROM (SELECT ISNULL(MAX(stoadthdrid),0) AS n FROM TStoAdtHdr WHERE bchid=" & mdSQLAddParam(aParam, gnBchid) & " UNION ALL SELECT ISNULL(MAX(stoadjid),0) FROM TStoAdj WHERE bchid=" & mdSQLAddParam(aParam, gnBchid) & ") AS t)+1 " & vbCrLf
        ' Appends SQL that sets @docUserNameid from the user name; each stock movement below reads
        ' that variable.
        clsDBExec.SQLGetDocName(szSQL, "@docUserNameid", mdSQLAddParam(aParam, glUsrName), True)

        Dim szFields As String = ""
        Dim szValues As String = ""
        Dim szSet As String = ""
        mdDBUtil.mdDBInstString(szFields, szValues, "stoadthdrid", "@stoadthdrid", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "bchid", mdSQLAddParam(aParam, gnBchid), szSet, True)
        ' Prefix plus the running number padded to six digits. A stored running number of 41 and
        ' prefix "SA" give "SA000042".
        mdDBUtil.mdDBInstString(szFields, szValues, "stoadthdrRefDocNo", "@docPrefix + RIGHT('000000' + CAST(@refid AS varchar(6)), 6)", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoadthdrRefNo", mdSQLAddParam(aParam, txtRefNo.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoadthdrDocDate", mdSQLAddParam(aParam, dpDocDate.Value.Date), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoadthdrMemo", mdSQLAddParam(aParam, txtMemo.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoadthdrCreatedUser", mdSQLAddParam(aParam, glUsrName), szSet, True)
        ' The header carries no total; the TStoAdj row below sums the saved lines instead.
        mdSqlTSql.mdSQLTransInsert(szSQL, "TStoAdtHdr", szFields, szValues)

        Dim nIndex As Integer = 0
        For Each dr As DataRow In lstRow
            nIndex += 1
            Dim decQty As Decimal = CDec(mdUtil.mdVal(dr("stoadtdtlQty")))
            Dim decUnit As Decimal = CDec(mdUtil.mdVal(dr("stoadtdtlUnitAmt")))
            ' @stoitmid is reassigned for each line and read by both that line's detail insert and
            ' its stock movement.
            szSQL &= " SET @stoitmid=" & mdSQLAddParam(aParam, CInt(mdUtil.mdVal(dr("stoitmid")))) & vbCrLf

            szFields = ""
            szValues = ""
            szSet = ""
            mdDBUtil.mdDBInstString(szFields, szValues, "stoadthdrid", "@stoadthdrid", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "bchid", mdSQLAddParam(aParam, gnBchid), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "stoitmid", "@stoitmid", szSet, True)
            ' The index counts from 1 in grid order and is what DispDetail sorts by.
            mdDBUtil.mdDBInstString(szFields, szValues, "stoadtdtlIndex", mdSQLAddParam(aParam, nIndex), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "stoadtdtlItemName", mdSQLAddParam(aParam, mdUtil.mdStr(dr("stoadtdtlItemName"))), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "stoadtdtlQty", mdSQLAddParam(aParam, decQty), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "stoadtdtlUnitAmt", mdSQLAddParam(aParam, decUnit), szSet, True)
            ' The amount is recomputed here from quantity and unit cost with the same two-decimal
            ' rounding, rather than taken from the grid.
            mdDBUtil.mdDBInstString(szFields, szValues, "stoadtdtlLineAmt", mdSQLAddParam(aParam, Math.Round(decQty * decUnit, 2)), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "stoadtdtlMemo", mdSQLAddParam(aParam, mdUtil.mdStr(dr("stoadtdtlMemo"))), szSet, True)
            mdSqlTSql.mdSQLTransInsert(szSQL, "TStoAdtDtl", szFields, szValues)

            ' @StoTransid is set from the SQL expression GetStoTransLastID returns, before each
            ' movement is appended.
            szSQL &= " SET @StoTransid=" & clsCommon.GetStoTransLastID(False, 1, "") & " " & vbCrLf
            ' The movement gets the quantity with its sign as entered, the unit cost and the
            ' line's ktnid. It is tied to the adjustment through @stoadthdrid and to the user
            ' through @docUserNameid.
            clsStoTrans.InsertStoTrans(szSQL, True, False, gCalCostType, enumStoTransType.StoAdj, dpDocDate.Value.Date, decQty, decUnit, 1D, CInt(mdUtil.mdVal(dr("ktnid"))), 0, 0, 0, "@stoitmid", "@stoadthdrid", 0, 0, 0, 0, 0, 0, "@docUserNameid", gnBchid)
        Next

        ' This must follow every detail insert, because stoadjAmtDiff is their sum: lines of 10.00
        ' and -4.50 give 5.50. Its create time is the server clock, not the document date.
        szSQL &= " INSERT INTO TStoAdj(stoadjid, bchid, stoadjAmtDiff, stoadjCreateDate, stoadjMemo) SELECT h.stoadthdrid, h.bchid, " &
                 "(SELECT SUM(d.stoadtdtlLineAmt) FROM TStoAdtDtl d WHERE d.stoadthdrid=h.stoadthdrid AND d.bchid=h.bchid), GETDATE(), h.stoadthdrMemo " &
                 "FROM TStoAdtHdr h WHERE h.stoadthdrid=@stoadthdrid AND h.bchid=" & mdSQLAddParam(aParam, gnBchid) & vbCrLf
        ' The consumed running number is written back inside the same transaction.
        szSQL &= " UPDATE TDocPrefix SET docRunningNo=@refid WHERE docid=" & mdSQLAddParam(aParam, nDocid) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & vbCrLf
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        szSQL &= " SELECT @stoadthdrid " & vbCrLf

        mdUtil.mdWait(True)
        ' An Integer above 0 is taken as the new id, a String is shown as the error message, and
        ' anything else is a generic save failure.
        Dim oRet As Object = mdSQLTransEndRetParam(szSQL, aParam.ToArray)
        mdUtil.mdWait(False)
        If TypeOf oRet Is Integer AndAlso CInt(oRet) > 0 Then
            _nId = CInt(oRet)
            ' Points the form at the current branch, where the new adjustment was written.
            _nRefBchid = gnBchid
            clsCommon.DoSyncNow()
            Return True
        ElseIf TypeOf oRet Is String Then
            MsgBox(oRet, MsgBoxStyle.Exclamation)
        Else
            MsgBox(mdTools.mdGetLangString("Global", "SaveFail", "Save Fail."), MsgBoxStyle.Exclamation)
        End If
        Return False
    End Function

End Class
