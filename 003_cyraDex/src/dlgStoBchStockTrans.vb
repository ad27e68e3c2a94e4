''' <summary>
''' Branch stock transfer document (TStoIssHdr/TStoIssDtl): stock issued to another branch
''' (_bRcv False, type 1) or received from one (_bRcv True, type 0). A new document books each
''' line to stock (TStoTrans, StoIssue out or StoRecv in) and takes the StockBchIssue or
''' StockBchRecv prefix and running number; on OK _stoisshdrRefDocNo holds its number. A saved
''' document (number _stoisshdrRefDocNo of branch _nRefBchid) is shown read-only.
''' </summary>
Public Class dlgStoBchStockTrans

    ''' <summary>
    ''' Empty means a new document; otherwise this is the number of the saved one to show. Saved
    ''' documents are found by number and branch, not by id, and Save sets this to the new number
    ''' for the caller.
    ''' </summary>
    Public _stoisshdrRefDocNo As String = ""
    ''' <summary>
    ''' True receives from the branch in cbBch and False issues to it. It selects the title, label,
    ''' number series, header type, quantity sign and movement type.
    ''' </summary>
    Public _bRcv As Boolean = False
    ''' <summary>
    ''' Branch whose saved document is read. Load turns 0 into the current branch.
    ''' </summary>
    Public _nRefBchid As Integer = 0

    Private _dtList As New DataTable
    ''' <summary>
    ''' Other branches for cbBch. Save stores bchinfoid as stoisshdrBchid and the shown bchinfoCode
    ''' as stoisshdrBchCode.
    ''' </summary>
    Private _dtBch As New DataTable

    Private Sub dlgStoBchStockTrans_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgStoBchStockTrans))
        If _nRefBchid = 0 Then _nRefBchid = gnBchid
        If _bRcv Then
            Me.Text = mdTools.mdGetLangString(Me.Name, "TitleRecv", "Branches Stock Receive")
            lbBch.Text = mdTools.mdGetLangString(Me.Name, "FromBranch", "From Branch")
        Else
            Me.Text = mdTools.mdGetLangString(Me.Name, "TitleIssue", "Branches Stock Issue")
            lbBch.Text = mdTools.mdGetLangString(Me.Name, "ToBranch", "To Branch")
        End If

        ' Lists only active branch entries kept by this branch and leaves out the current branch
        ' itself, so stock is never moved to the same branch.
        mdSQLFillParam(" SELECT bchinfoid, bchinfoCode, bchinfoName FROM TBchInfo WHERE bchid=@bchid AND bchinfoActive=1 AND bchinfoid<>@bchid ORDER BY bchinfoCode ", _dtBch, "@bchid", gnBchid)
        cbBch.DataSource = _dtBch
        cbBch.DisplayMember = "bchinfoCode"
        cbBch.ValueMember = "bchinfoid"

        ' InitList must run before DispDetail adds rows. The date is preset, so a header with no
        ' date keeps today.
        InitList()
        dpDocDate.Value = Today
        ' A new document stays editable, while a saved one is shown read-only because Save always
        ' inserts a new document.
        If _stoisshdrRefDocNo = "" Then
            txtDocNo.Text = mdTools.mdGetLangString("Global", "New", "(New)")
        Else
            DispDetail()
            SetReadOnly()
        End If
    End Sub

    Private Sub InitList()
        ' Column names follow the VStoIssDtl fields DispDetail reads. unitName is needed on save
        ' to store the unit name id of each line.
        _dtList.Columns.Add("stoitmid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("ktnid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("stoitmCode", Type.GetType("System.String"))
        _dtList.Columns.Add("stoissdtlItemName", Type.GetType("System.String"))
        _dtList.Columns.Add("unitName", Type.GetType("System.String"))
        _dtList.Columns.Add("stoissdtlQty", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoissdtlUnitAmt", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("stoissdtlLineAmt", Type.GetType("System.Decimal"))

        dgLV.RowHeadersVisible = False
        dgLV.AllowUserToResizeRows = False
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.DataSource = _dtList
        dgLV.Columns("stoitmid").Visible = False
        dgLV.Columns("ktnid").Visible = False
        dgLV.Columns("stoitmCode").HeaderText = mdTools.mdGetLangString(Me.Name, "ItemCode", "Item Code")
        dgLV.Columns("stoissdtlItemName").HeaderText = mdTools.mdGetLangString(Me.Name, "ItemName", "Item Name")
        dgLV.Columns("unitName").HeaderText = mdTools.mdGetLangString(Me.Name, "UOM", "UOM")
        dgLV.Columns("stoissdtlQty").HeaderText = mdTools.mdGetLangString(Me.Name, "Qty", "Qty")
        dgLV.Columns("stoissdtlUnitAmt").HeaderText = mdTools.mdGetLangString(Me.Name, "UnitCost", "Unit Cost")
        dgLV.Columns("stoissdtlLineAmt").HeaderText = mdTools.mdGetLangString(Me.Name, "Amount", "Amount")
        dgLV.Columns("stoissdtlUnitAmt").DefaultCellStyle.Format = "#,##0.00##"
        dgLV.Columns("stoissdtlLineAmt").DefaultCellStyle.Format = "#,##0.00"
        ' Code, name, unit and amount are fixed; the amount is always derived from quantity and
        ' unit cost.
        For Each szCol As String In New String() {"stoitmCode", "stoissdtlItemName", "unitName", "stoissdtlLineAmt"}
            dgLV.Columns(szCol).ReadOnly = True
        Next
    End Sub

    Private Sub DispDetail()
        Dim ds As New DataSet
        ' Both queries filter on the number and branch. The detail query has no ORDER BY, so the
        ' line order is whatever the view returns.
        mdSQLFillParam(" SELECT * FROM TStoIssHdr WHERE stoisshdrRefDocNo=@doc AND bchid=@bchid; " & vbCrLf &
                       " SELECT stoitmid, stoitmCode, stoissdtlItemName, unitName, stoissdtlQty, stoissdtlUnitAmt, stoissdtlLineAmt FROM VStoIssDtl WHERE stoisshdrRefDocNo=@doc AND bchid=@bchid; ", ds, "@doc", _stoisshdrRefDocNo, "@bchid", _nRefBchid)
        ' An unknown number leaves the form empty, and Load still makes it read-only.
        If ds.Tables.Count < 2 OrElse ds.Tables(0).Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = ds.Tables(0).Rows(0)
        txtDocNo.Text = mdUtil.mdStr(dr("stoisshdrRefDocNo"))
        If dr("stoisshdrDocDate") IsNot DBNull.Value Then dpDocDate.Value = dr("stoisshdrDocDate")
        txtRefNo.Text = mdUtil.mdStr(dr("stoisshdrRefNo"))
        txtRefInvNo.Text = mdUtil.mdStr(dr("stoisshdrRefInvNo"))
        txtMemo.Text = mdUtil.mdStr(dr("stoisshdrMemo"))
        ' stoisshdrBchid is the other branch picked in cbBch when the document was saved.
        If dr("stoisshdrBchid") IsNot DBNull.Value Then cbBch.SelectedValue = CInt(dr("stoisshdrBchid"))
        For Each drDtl As DataRow In ds.Tables(1).Rows
            ' ktnid is 0 because the query does not fetch it, and it is used only on save.
            ' Quantities and amounts are stored signed, negative for issues, so Abs shows both
            ' directions as positive: -5 and -62.50 appear as 5 and 62.50.
            _dtList.Rows.Add(drDtl("stoitmid"), 0, drDtl("stoitmCode"), drDtl("stoissdtlItemName"), drDtl("unitName"),
                             Math.Abs(mdUtil.mdVal(drDtl("stoissdtlQty"))), mdUtil.mdVal(drDtl("stoissdtlUnitAmt")), Math.Abs(mdUtil.mdVal(drDtl("stoissdtlLineAmt"))))
        Next
        CalTotal()
        clsLV.LVAutoColumn(dgLV)
    End Sub

    Private Sub SetReadOnly()
        dgLV.ReadOnly = True
        ' The other branch is locked along with the other header fields.
        cbBch.Enabled = False
        dpDocDate.Enabled = False
        txtRefNo.ReadOnly = True
        txtRefInvNo.ReadOnly = True
        txtMemo.ReadOnly = True
        btAddItem.Enabled = False
        btDelItem.Enabled = False
        OK_Button.Visible = False
        Cancel_Button.Text = mdTools.mdGetLangString("Global", "Close", "Close")
    End Sub

    Private Sub CalTotal()
        Dim decTotal As Decimal = 0
        For Each dr As DataRow In _dtList.Rows
            ' Deleted rows would throw when read, so they are skipped.
            If dr.RowState = DataRowState.Deleted Then Continue For
            decTotal += CDec(mdUtil.mdVal(dr("stoissdtlLineAmt")))
        Next
        txtTotal.Text = decTotal.ToString("#,##0.00")
    End Sub

    Private Sub btAddItem_Click(sender As Object, e As EventArgs) Handles btAddItem.Click
        Dim dlgLs As New dlgItmListSel
        ' The selector's flag comes from the purchase-cost right in the user's level.
        dlgLs._bUseCost = (glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost) <> 0
        If dlgLs.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        For i As Integer = 0 To dlgLs.dgLV.SelectedRows.Count - 1
            Dim row As DataGridViewRow = dlgLs.dgLV.SelectedRows(i)
            ' Unit cost starts as stoitmMvAvg and quantity as 1, so the amount starts equal to the
            ' cost. The unit name comes from the selector's UnitName cell, and one line is added
            ' for each selected row.
            Dim decCost As Decimal = CDec(mdUtil.mdVal(row.Cells("stoitmMvAvg").Value))
            _dtList.Rows.Add(row.Cells("stoitmid").Value, row.Cells("ktnid").Value, row.Cells("stoitmCode").Value, row.Cells("stoitmName").Value, row.Cells("UnitName").Value, 1D, decCost, decCost)
        Next
        CalTotal()
        clsLV.LVAutoColumn(dgLV)
    End Sub

    Private Sub btDelItem_Click(sender As Object, e As EventArgs) Handles btDelItem.Click
        For Each row As DataGridViewRow In dgLV.SelectedRows
            ' Deleting the bound DataRow removes the grid row before the total is recomputed.
            CType(row.DataBoundItem, DataRowView).Row.Delete()
        Next
        CalTotal()
    End Sub

    Private Sub dgLV_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgLV.CellEndEdit
        If e.RowIndex < 0 Then Exit Sub
        Dim dr As DataRow = CType(dgLV.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
        ' Rounded to cents with to-even rounding: 3 × 2.335 = 7.005 becomes 7.00. This runs after
        ' any cell edit.
        dr("stoissdtlLineAmt") = Math.Round(CDec(mdUtil.mdVal(dr("stoissdtlQty"))) * CDec(mdUtil.mdVal(dr("stoissdtlUnitAmt"))), 2)
        CalTotal()
    End Sub

    Private Sub dgLV_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgLV.DataError
        ' Replaces the grid's default error dialog, for example for letters typed into a quantity.
        MsgBox(mdTools.mdGetLangString("Global", "InvalidValue", "Invalid value."), MsgBoxStyle.Exclamation)
        e.Cancel = True
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Commits a cell still being edited, so Save reads the typed value.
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
        ' This is Nothing when the list is empty, for example when the current branch has no other
        ' active branch entries.
        If cbBch.SelectedValue Is Nothing Then
            MsgBox(mdTools.mdGetLangString("Global", "BranchCannotEmpty", "Branch cannot empty."), MsgBoxStyle.Exclamation)
            Return False
        End If
        Dim lstRow As New List(Of DataRow)
        For Each dr As DataRow In _dtList.Rows
            If dr.RowState = DataRowState.Deleted Then Continue For
            ' Both zero and negative quantities are refused, because the direction comes from
            ' _bRcv and not from the typed sign.
            If CDec(mdUtil.mdVal(dr("stoissdtlQty"))) <= 0 Then
                MsgBox(mdTools.mdGetLangString("Global", "QtyCannotEmpty", "Qty cannot empty.") & " " & dr("stoissdtlItemName"), MsgBoxStyle.Exclamation)
                Return False
            End If
            lstRow.Add(dr)
        Next
        If lstRow.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItem", "No item."), MsgBoxStyle.Exclamation)
            Return False
        End If

        ' Issues and receipts keep separate number series, each with its own TDocPrefix row.
        Dim nDocid As Integer = If(_bRcv, CInt(enumDocPrefix.StockBchRecv), CInt(enumDocPrefix.StockBchIssue))
        ' Receiving adds the quantity to stock; issuing takes it out.
        Dim nSign As Integer = If(_bRcv, 1, -1)
        ' Header totals stay unsigned and use the grid's line amounts: lines of 5 at 12.50 and 2
        ' at 3.00 give Amt 68.50 and Qty 7.
        Dim decTotal As Decimal = 0
        Dim decQtyTotal As Decimal = 0
        For Each dr As DataRow In lstRow
            decTotal += CDec(mdUtil.mdVal(dr("stoissdtlLineAmt")))
            decQtyTotal += CDec(mdUtil.mdVal(dr("stoissdtlQty")))
        Next

        Dim szSQL As String = ""
        Dim aParam As New List(Of Object)
        szSQL &= " declare @stoisshdrid int " & vbCrLf
        szSQL &= " declare @stoissdtlid int " & vbCrLf
        szSQL &= " declare @refid int " & vbCrLf
        szSQL &= " declare @docPrefix nvarchar(10) " & vbCrLf
        szSQL &= " declare @RefDocNo varchar(15) " & vbCrLf
        szSQL &= " declare @docUserNameid int " & vbCrLf
        szSQL &= " declare @docItemNameid int " & vbCrLf
        szSQL &= " declare @docUnitNameid int " & vbCrLf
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
        szSQL &= " begin transaction " & vbCrLf
        ' Issue and receive share one lock because both draw ids from TStoIssHdr and TStoIssDtl.
        ' The lock is held until the transaction ends, and the request waits at most 10000 ms.
        szSQL &= " EXEC sp_getapplock @Resource='mutexSQLStoIss', @LockMode='Exclusive', @LockOwner='Transaction', @LockTimeout=10000 " & vbCrLf
        szSQL &= " SELECT @docPrefix=docPrefix, @refid=docRunningNo FROM TDocPrefix WHERE docid=" & mdSQLAddParam(aParam, nDocid) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & vbCrLf
        szSQL &= " SET @docPrefix=ISNULL(@docPrefix,'') " & vbCrLf
        ' A branch with no TDocPrefix row for this type gets an empty prefix and number 1.
        szSQL &= " SET @refid=ISNULL(@refid,0)+1 " & vbCrLf
        ' The number is computed once and reused in the header, every line and the final result. A
        ' stored running number of 41 and prefix "TR" give "TR000042".
        szSQL &= " SET @RefDocNo=@docPrefix + RIGHT('000000' + CAST(@refid AS varchar(6)), 6) " & vbCrLf
        ' Ids are per branch: the next header id is the branch's highest plus 1, or 1 for the
        ' branch's first document.
        szSQL &= " SET @stoisshdrid=ISNULL((SELECT MAX(stoisshdrid) FROM TStoIssHdr WHERE bchid=" & mdSQLAddParam(aParam, gnBchid) & "),0)+1 " & vbCrLf
        ' Line ids start at the current maximum and are incremented before each insert, so a
        ' maximum of 300 gives 301 and 302 for two lines.
        szSQL &= " SET @stoissdtlid=ISNULL((SELECT MAX(stoissdtlid) FROM TStoIssDtl WHERE bchid=" & mdSQLAddParam(aParam, gnBchid) & "),0) " & vbCrLf
        ' Appends SQL that sets @docUserNameid from the user name for the header and the
        ' movements.
        clsDBExec.SQLGetDocName(szSQL, "@docUserNameid", mdSQLAddParam(aParam, glUsrName), True)

        Dim szFields As String = ""
        Dim szValues As String = ""
        Dim szSet As String = ""
        mdDBUtil.mdDBInstString(szFields, szValues, "stoisshdrid", "@stoisshdrid", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "bchid", mdSQLAddParam(aParam, gnBchid), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoisshdrRefDocNo", "@RefDocNo", szSet, True)
        ' Type 0 is a receipt and 1 an issue, stored alongside English text.
        mdDBUtil.mdDBInstString(szFields, szValues, "stoisshdrType", mdSQLAddParam(aParam, If(_bRcv, 0, 1)), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoisshdrTypeStr", mdSQLAddParam(aParam, If(_bRcv, "Receive", "Issue")), szSet, True)
        ' The other branch's id together with the code shown in the combo.
        mdDBUtil.mdDBInstString(szFields, szValues, "stoisshdrBchid", mdSQLAddParam(aParam, CInt(cbBch.SelectedValue)), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoisshdrBchCode", mdSQLAddParam(aParam, cbBch.Text), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoisshdrDocDate", mdSQLAddParam(aParam, dpDocDate.Value.Date), szSet, True)
        ' The creation time is the server clock, while the document date is the one picked.
        mdDBUtil.mdDBInstString(szFields, szValues, "stoisshdrDateCreated", "GETDATE()", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoisshdrCreatedUserDocid", "@docUserNameid", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoisshdrRefNo", mdSQLAddParam(aParam, txtRefNo.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoisshdrRefInvNo", mdSQLAddParam(aParam, txtRefInvNo.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoisshdrMemo", mdSQLAddParam(aParam, txtMemo.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoisshdrAmt", mdSQLAddParam(aParam, decTotal), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoisshdrQty", mdSQLAddParam(aParam, decQtyTotal), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoisshdrRetunType", mdSQLAddParam(aParam, 0), szSet, True)
        mdSqlTSql.mdSQLTransInsert(szSQL, "TStoIssHdr", szFields, szValues)

        Dim nIndex As Integer = 0
        For Each dr As DataRow In lstRow
            nIndex += 1
            Dim decQty As Decimal = CDec(mdUtil.mdVal(dr("stoissdtlQty")))
            Dim decUnit As Decimal = CDec(mdUtil.mdVal(dr("stoissdtlUnitAmt")))
            szSQL &= " SET @stoissdtlid=@stoissdtlid+1 " & vbCrLf
            szSQL &= " SET @stoitmid=" & mdSQLAddParam(aParam, CInt(mdUtil.mdVal(dr("stoitmid")))) & vbCrLf
            ' @StoTransid is set before the line insert because the line stores it in its
            ' StoTransid column.
            szSQL &= " SET @StoTransid=" & clsCommon.GetStoTransLastID(False, 1, "") & " " & vbCrLf
            ' Item and unit names are stored as ids. These calls set @docItemNameid and
            ' @docUnitNameid just before this line's insert.
            clsDBExec.SQLGetDocName(szSQL, "@docItemNameid", mdSQLAddParam(aParam, mdUtil.mdStr(dr("stoissdtlItemName"))), True)
            clsDBExec.SQLGetDocName(szSQL, "@docUnitNameid", mdSQLAddParam(aParam, mdUtil.mdStr(dr("unitName"))), True)

            szFields = ""
            szValues = ""
            szSet = ""
            mdDBUtil.mdDBInstString(szFields, szValues, "stoissdtlid", "@stoissdtlid", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "stoisshdrid", "@stoisshdrid", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "stoisshdrRefDocNo", "@RefDocNo", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "bchid", mdSQLAddParam(aParam, gnBchid), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "stoitmid", "@stoitmid", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "stoissdtlIndex", mdSQLAddParam(aParam, nIndex), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "stoissdtlItemNameDocid", "@docItemNameid", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "stoissdtlUnitNameDocid", "@docUnitNameid", szSet, True)
            ' The sign follows the direction: issuing 5 at 12.50 stores -5 and -62.50, and
            ' receiving stores 5 and 62.50. The unit cost stays positive.
            mdDBUtil.mdDBInstString(szFields, szValues, "stoissdtlQty", mdSQLAddParam(aParam, nSign * decQty), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "stoissdtlUnitAmt", mdSQLAddParam(aParam, decUnit), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "stoissdtlLineAmt", mdSQLAddParam(aParam, nSign * Math.Round(decQty * decUnit, 2)), szSet, True)
            ' Quantities are in the item's base unit, so the rate is 1.
            mdDBUtil.mdDBInstString(szFields, szValues, "stoissdtlUomRate", mdSQLAddParam(aParam, 1), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "StoTransid", "@StoTransid", szSet, True)
            mdSqlTSql.mdSQLTransInsert(szSQL, "TStoIssDtl", szFields, szValues)

            ' The movement takes the same signed quantity, with type StoRecv or StoIssue by
            ' direction. It is tied to this line through @stoissdtlid and to the user through
            ' @docUserNameid.
            clsStoTrans.InsertStoTrans(szSQL, _bRcv, False, gCalCostType, If(_bRcv, enumStoTransType.StoRecv, enumStoTransType.StoIssue), dpDocDate.Value.Date, nSign * decQty, decUnit, 1D, CInt(mdUtil.mdVal(dr("ktnid"))), 0, 0, 0, "@stoitmid", 0, 0, "@stoissdtlid", 0, 0, 0, 0, "@docUserNameid", gnBchid)
        Next

        ' The consumed running number is written back inside the same transaction.
        szSQL &= " UPDATE TDocPrefix SET docRunningNo=@refid WHERE docid=" & mdSQLAddParam(aParam, nDocid) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & vbCrLf
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        ' The id and number are the batch's last result set, which is what the check below reads.
        szSQL &= " SELECT @stoisshdrid, @RefDocNo " & vbCrLf

        mdUtil.mdWait(True)
        Dim dt As New DataTable
        mdSQLFillParam(szSQL, dt, aParam.ToArray)
        mdUtil.mdWait(False)
        ' The batch ends with the new id and number; a failed batch ends with -1 or its message.
        If dt.Rows.Count > 0 AndAlso dt.Columns.Count > 1 AndAlso TypeOf dt.Rows(0)(0) Is Integer AndAlso CInt(dt.Rows(0)(0)) > 0 Then
            ' The number, not the id, is handed back, because this form looks up saved documents
            ' by number.
            _stoisshdrRefDocNo = CStr(dt.Rows(0)(1))
            ' Points the form at the current branch, where the new document was written.
            _nRefBchid = gnBchid
            clsCommon.DoSyncNow()
            Return True
        ElseIf dt.Rows.Count > 0 AndAlso TypeOf dt.Rows(0)(0) Is String Then
            MsgBox(dt.Rows(0)(0), MsgBoxStyle.Exclamation)
        Else
            MsgBox(mdTools.mdGetLangString("Global", "SaveFail", "Save Fail."), MsgBoxStyle.Exclamation)
        End If
        Return False
    End Function

End Class
