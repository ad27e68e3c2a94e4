''' <summary>
''' Customer stock deposit (TStoDpstHdr/TStoDpstDtl): items a customer leaves with the shop, such
''' as an unfinished bottle, kept until released or expired. _stodpsthdrid 0 (with _bRcv) writes a
''' new deposit with the StockDeposit prefix and running number, and the customer's deposit
''' ledger (TStoDpstTrn) gets the quantities in; on OK _stodpsthdrid holds its id. A saved deposit
''' (of branch _nRefBchid) is shown read-only; one not yet released, expired or voided can be
''' released, which books the quantities out of the ledger.
''' </summary>
Public Class dlgStoDepositInfo

    ''' <summary>
    ''' Header id: 0 makes Load set the form up for a new deposit; any other value is loaded by
    ''' DispDetail and shown read-only. After a successful Save it holds the id that the insert
    ''' batch returned.
    ''' </summary>
    Public _stodpsthdrid As Integer = 0
    Public _bRcv As Boolean = True
    ''' <summary>
    ''' Branch used to look up an existing deposit. Load replaces 0 with gnBchid, and Save resets it
    ''' to gnBchid because new rows are always written under the current branch. Release is offered
    ''' only when this equals gnBchid.
    ''' </summary>
    Public _nRefBchid As Integer = 0

    ''' <summary>
    ''' Customer id, set by the customer picker or by DispDetail. Save refuses a value of 0 or
    ''' below, and AddTrn writes it into every ledger row.
    ''' </summary>
    Private _nCstid As Integer = 0
    ''' <summary>
    ''' Saved document number; btRelease_Click passes it as a parameter for the document string of
    ''' each release ledger row.
    ''' </summary>
    Private _szDocNo As String = ""
    ''' <summary>
    ''' Backing table for dgLV. DispDetail, btAddItem_Click, Save and btRelease_Click all read or
    ''' fill it, so its column order must stay as InitList defines it.
    ''' </summary>
    Private _dtList As New DataTable

    ''' <summary>
    ''' InitList must run before DispDetail, because DispDetail adds rows to _dtList by position and
    ''' needs the columns to exist. btRelease is hidden first and only DispDetail can show it again.
    ''' </summary>
    Private Sub dlgStoDepositInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgStoDepositInfo))
        If _nRefBchid = 0 Then _nRefBchid = gnBchid

        ' The selected index is saved as stodpsthdrStockType and the text as
        ' stodpsthdrStockTypeStr. On reload, a stored 1 selects index 1 and any other value
        ' selects index 0.
        cbStockType.Items.Clear()
        cbStockType.Items.Add("Count Stock")
        cbStockType.Items.Add("No Count Stock")
        cbStockType.SelectedIndex = 0

        InitList()
        btRelease.Visible = False
        If _stodpsthdrid = 0 Then
            txtDocNo.Text = mdTools.mdGetLangString("Global", "New", "(New)")
            dpDocDate.Value = Today
            Dim dt As New DataTable
            ' The default expiry comes from the current branch's TCommon row. A missing row or a
            ' value of 0 or below falls back to 30 days: comInt32 = 14 gives today + 14, while 0
            ' gives today + 30.
            mdSQLFillParam(" SELECT comInt32 FROM TCommon WHERE comid=@comid AND bchid=@bchid", dt, "@comid", CInt(enumTCommon.StockDepositDefaultDayOfExpired), "@bchid", gnBchid)
            Dim nDays As Integer = If(dt.Rows.Count > 0, CInt(mdUtil.mdVal(dt.Rows(0)(0))), 0)
            dpExpired.Value = Today.AddDays(If(nDays > 0, nDays, 30))
        Else
            DispDetail()
            SetReadOnly()
        End If
    End Sub

    Private Sub InitList()
        ' Columns are in the order id, code, name, qty. That order matches the third result set in
        ' DispDetail and the values btAddItem_Click adds, because both use positional Rows.Add.
        _dtList.Columns.Add("stoitmid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("stoitmCode", Type.GetType("System.String"))
        _dtList.Columns.Add("stodpstdtlItemName", Type.GetType("System.String"))
        _dtList.Columns.Add("stodpstdtlQty", Type.GetType("System.Decimal"))

        dgLV.RowHeadersVisible = False
        dgLV.AllowUserToResizeRows = False
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' stoitmid is hidden and code and name are read-only, so only the quantity cell can be
        ' edited.
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.DataSource = _dtList
        dgLV.Columns("stoitmid").Visible = False
        dgLV.Columns("stoitmCode").HeaderText = mdTools.mdGetLangString(Me.Name, "ItemCode", "Item Code")
        dgLV.Columns("stodpstdtlItemName").HeaderText = mdTools.mdGetLangString(Me.Name, "ItemName", "Item Name")
        dgLV.Columns("stodpstdtlQty").HeaderText = mdTools.mdGetLangString(Me.Name, "Qty", "Qty")
        dgLV.Columns("stoitmCode").ReadOnly = True
        dgLV.Columns("stodpstdtlItemName").ReadOnly = True
    End Sub

    ''' <summary>
    ''' Runs three queries in one batch. The view row fills the header controls, the TStoDpstHdr row
    ''' supplies the type and void reference that decide if release is allowed, and the detail rows
    ''' come back in stodpstdtlIndex order.
    ''' </summary>
    Private Sub DispDetail()
        Dim ds As New DataSet
        mdSQLFillParam(" SELECT * FROM VStoDpstHdr WHERE stodpsthdrid=@id AND bchid=@bchid; " & vbCrLf &
                       " SELECT stodpsthdrType, stodpsthdrVoidRefNo FROM TStoDpstHdr WHERE stodpsthdrid=@id AND bchid=@bchid; " & vbCrLf &
                       " SELECT a.stoitmid, b.stoitmCode, a.stodpstdtlItemName, a.stodpstdtlQty FROM TStoDpstDtl as a LEFT JOIN TStoItmAcc as b ON a.stoitmid=b.stoitmid AND a.bchid=b.bchid " &
                       " WHERE a.stodpsthdrid=@id AND a.bchid=@bchid ORDER BY a.stodpstdtlIndex; ", ds, "@id", _stodpsthdrid, "@bchid", _nRefBchid)
        ' If a result set is missing or the header is not found in _nRefBchid, the method returns
        ' silently and the form keeps its empty controls with Release hidden.
        If ds.Tables.Count < 3 OrElse ds.Tables(0).Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = ds.Tables(0).Rows(0)
        _nCstid = CInt(mdUtil.mdVal(dr("stodpsthdrCstid")))
        _szDocNo = mdUtil.mdStr(dr("stodpsthdrDocNo"))
        txtDocNo.Text = _szDocNo
        txtCst.Text = mdUtil.mdStr(dr("cstDispName"))
        If dr("stodpsthdrDocDate") IsNot DBNull.Value Then dpDocDate.Value = dr("stodpsthdrDocDate")
        If dr("stodpsthdrDateExpired") IsNot DBNull.Value Then dpExpired.Value = dr("stodpsthdrDateExpired")
        txtRefNo.Text = mdUtil.mdStr(dr("stodpsthdrRefNo"))
        txtTblNo.Text = mdUtil.mdStr(dr("stodpsthdrRcvTblNo"))
        txtCaptain.Text = mdUtil.mdStr(dr("stodpsthdrRcvCaptain"))
        txtMemo.Text = mdUtil.mdStr(dr("stodpsthdrMemo"))
        cbStockType.SelectedIndex = If(mdUtil.mdVal(dr("stodpsthdrStockType")) = 1, 1, 0)
        If dr("stodpsthdrDateRelease") IsNot DBNull.Value Then
            lbStatus.Text = mdTools.mdGetLangString(Me.Name, "Released", "Released") & " " & CDate(dr("stodpsthdrDateRelease")).ToString(gszDateTimeShortFormat)
        Else
            lbStatus.Text = ""
        End If

        ' Type 0 is the value Save writes for a deposit. A void counts only when the reference is
        ' non-null and non-empty.
        Dim bDeposit As Boolean = ds.Tables(1).Rows.Count > 0 AndAlso mdUtil.mdVal(ds.Tables(1).Rows(0)("stodpsthdrType")) = 0
        Dim bVoid As Boolean = ds.Tables(1).Rows.Count > 0 AndAlso ds.Tables(1).Rows(0)("stodpsthdrVoidRefNo") IsNot DBNull.Value AndAlso CStr(ds.Tables(1).Rows(0)("stodpsthdrVoidRefNo")) <> ""
        ' Release needs every condition at once: a deposit, not voided, not yet released, expiry
        ' today or later, and the current branch. For example, a deposit that expired yesterday,
        ' or one opened with another branch's _nRefBchid, keeps the button hidden.
        btRelease.Visible = bDeposit AndAlso Not bVoid AndAlso dr("stodpsthdrDateRelease") Is DBNull.Value AndAlso dpExpired.Value.Date >= Today AndAlso _nRefBchid = gnBchid

        For Each drDtl As DataRow In ds.Tables(2).Rows
            _dtList.Rows.Add(drDtl("stoitmid"), drDtl("stoitmCode"), drDtl("stodpstdtlItemName"), mdUtil.mdVal(drDtl("stodpstdtlQty")))
        Next
        clsLV.LVAutoColumn(dgLV)
    End Sub

    ''' <summary>
    ''' Locks all editing for a saved deposit. Only Close and, when DispDetail allowed it, Release
    ''' stay usable.
    ''' </summary>
    Private Sub SetReadOnly()
        dgLV.ReadOnly = True
        btSelCst.Enabled = False
        dpDocDate.Enabled = False
        dpExpired.Enabled = False
        cbStockType.Enabled = False
        txtRefNo.ReadOnly = True
        txtTblNo.ReadOnly = True
        txtCaptain.ReadOnly = True
        txtMemo.ReadOnly = True
        btAddItem.Enabled = False
        btDelItem.Enabled = False
        OK_Button.Visible = False
        Cancel_Button.Text = mdTools.mdGetLangString("Global", "Close", "Close")
    End Sub

    Private Sub btSelCst_Click(sender As Object, e As EventArgs) Handles btSelCst.Click
        Dim frmSel As New dlgCstListSel
        frmSel._nViewType = enumTCstViewType.StoDpst
        ' Cancelling the picker keeps the previous customer.
        If frmSel.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            _nCstid = frmSel._id
            txtCst.Text = frmSel._szCstName
        End If
    End Sub

    ''' <summary>
    ''' Each selected item becomes a new line with quantity 1. Selecting an item that is already
    ''' listed adds a separate line instead of merging, and Save writes each line separately.
    ''' </summary>
    Private Sub btAddItem_Click(sender As Object, e As EventArgs) Handles btAddItem.Click
        Dim dlgLs As New dlgItmListSel
        dlgLs._nViewType = dlgItmListSel.enumViewType.Sales
        If dlgLs.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        For i As Integer = 0 To dlgLs.dgLV.SelectedRows.Count - 1
            Dim row As DataGridViewRow = dlgLs.dgLV.SelectedRows(i)
            _dtList.Rows.Add(row.Cells("stoitmid").Value, row.Cells("stoitmCode").Value, row.Cells("stoitmName").Value, 1D)
        Next
        clsLV.LVAutoColumn(dgLV)
    End Sub

    Private Sub btDelItem_Click(sender As Object, e As EventArgs) Handles btDelItem.Click
        ' Delete removes newly added rows outright but only marks other rows as Deleted. Save
        ' skips rows in the Deleted state.
        For Each row As DataGridViewRow In dgLV.SelectedRows
            CType(row.DataBoundItem, DataRowView).Row.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Raised, for example, when non-numeric text is typed into the decimal quantity column.
    ''' Setting Cancel keeps the grid from throwing and leaves the bad value to be corrected.
    ''' </summary>
    Private Sub dgLV_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgLV.DataError
        MsgBox(mdTools.mdGetLangString("Global", "InvalidValue", "Invalid value."), MsgBoxStyle.Exclamation)
        e.Cancel = True
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Commits any cell still being edited into _dtList. Without it, Save would read the last
        ' typed quantity's old value.
        dgLV.EndEdit()
        ' On failure the dialog stays open so the user can correct the input.
        If Not Save() Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' One ledger row per line: the deposit in, or the release out; aParam holds the batch's values.
    ''' </summary>
    Private Sub AddTrn(ByRef szSQL As String, ByVal dr As DataRow, ByVal nType As enumStoDpstTrnType, ByVal szDocStr As String, ByVal bDocStrRaw As Boolean, ByVal aParam As List(Of Object))
        ' Quantity is read from the line's stodpstdtlQty and goes into either the In or the Out
        ' column, depending on nType.
        Dim decQty As Decimal = CDec(mdUtil.mdVal(dr("stodpstdtlQty")))
        Dim szFields As String = ""
        Dim szValues As String = ""
        Dim szSet As String = ""
        ' Increments the batch variable @stodpsttrnid. The caller must declare it and seed it with
        ' the branch's current maximum before the first call, and each call then takes the next
        ' id.
        szSQL &= " SET @stodpsttrnid=@stodpsttrnid+1 " & vbCrLf
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsttrnid", "@stodpsttrnid", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "bchid", mdSQLAddParam(aParam, gnBchid), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstid", mdSQLAddParam(aParam, _nCstid), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoitmid", mdSQLAddParam(aParam, CInt(mdUtil.mdVal(dr("stoitmid")))), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsttrnCreateDate", "GETDATE()", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsttrnCreateuser", mdSQLAddParam(aParam, glUsrName), szSet, True)
        ' When bDocStrRaw is True, szDocStr is inserted as SQL text, which lets Save pass the
        ' variable @DocNo whose value only exists inside the batch. Otherwise the string is sent
        ' as a parameter.
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsttrnDocStr", If(bDocStrRaw, szDocStr, mdSQLAddParam(aParam, szDocStr)), szSet, True)
        ' A deposit of quantity 2 gives In = 2 and Out = 0, and a release of the same line gives
        ' In = 0 and Out = 2.
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsttrnIn", mdSQLAddParam(aParam, If(nType = enumStoDpstTrnType.StockDeposit, decQty, 0D)), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsttrnOut", mdSQLAddParam(aParam, If(nType = enumStoDpstTrnType.StockRelease, decQty, 0D)), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsttrnType", mdSQLAddParam(aParam, CInt(nType)), szSet, True)
        mdSqlTSql.mdSQLTransInsert(szSQL, "TStoDpstTrn", szFields, szValues)
    End Sub

    ''' <summary>
    ''' Builds one T-SQL batch that inserts the header, its lines and their ledger rows, then bumps
    ''' the running number, all inside one transaction. It returns True only when the batch returns
    ''' a positive header id.
    ''' </summary>
    Private Function Save() As Boolean
        If _nCstid <= 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "CustomerCannotEmpty", "Customer cannot empty."), MsgBoxStyle.Exclamation)
            Return False
        End If
        Dim lstRow As New List(Of DataRow)
        Dim decQtyTotal As Decimal = 0
        For Each dr As DataRow In _dtList.Rows
            If dr.RowState = DataRowState.Deleted Then Continue For
            ' Checks run in order: customer first, then the first remaining line whose quantity is
            ' 0 or below (its item name is shown), then "no item" if every line was deleted.
            If CDec(mdUtil.mdVal(dr("stodpstdtlQty"))) <= 0 Then
                MsgBox(mdTools.mdGetLangString("Global", "QtyCannotEmpty", "Qty cannot empty.") & " " & dr("stodpstdtlItemName"), MsgBoxStyle.Exclamation)
                Return False
            End If
            ' The sum is stored as the header's total. For example, lines of 2 and 1.5 give
            ' stodpsthdrTotalQty = 3.5.
            decQtyTotal += CDec(mdUtil.mdVal(dr("stodpstdtlQty")))
            lstRow.Add(dr)
        Next
        If lstRow.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItem", "No item."), MsgBoxStyle.Exclamation)
            Return False
        End If
        Dim nDocid As Integer = CInt(enumDocPrefix.StockDeposit)

        Dim szSQL As String = ""
        Dim aParam As New List(Of Object)
        szSQL &= " declare @stodpsthdrid int " & vbCrLf
        szSQL &= " declare @stodpstdtlid int " & vbCrLf
        szSQL &= " declare @stodpsttrnid int " & vbCrLf
        szSQL &= " declare @refid int " & vbCrLf
        szSQL &= " declare @docPrefix nvarchar(10) " & vbCrLf
        szSQL &= " declare @DocNo nvarchar(30) " & vbCrLf
        szSQL &= " begin transaction " & vbCrLf
        ' The exclusive application lock is held until commit, so concurrent deposit saves run one
        ' at a time. Because of that, the MAX + 1 ids and the running number read below are not
        ' handed out twice.
        szSQL &= " EXEC sp_getapplock @Resource='mutexSQLStoDpst', @LockMode='Exclusive', @LockOwner='Transaction', @LockTimeout=10000 " & vbCrLf
        ' If no prefix row exists for this document type and branch, both variables stay NULL and
        ' the next two lines turn them into an empty prefix and running number 1.
        szSQL &= " SELECT @docPrefix=docPrefix, @refid=docRunningNo FROM TDocPrefix WHERE docid=" & mdSQLAddParam(aParam, nDocid) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & vbCrLf
        szSQL &= " SET @docPrefix=ISNULL(@docPrefix,'') " & vbCrLf
        szSQL &= " SET @refid=ISNULL(@refid,0)+1 " & vbCrLf
        ' The running number is zero-padded to six digits after the prefix. With prefix "SD" and a
        ' stored docRunningNo of 41, @refid becomes 42 and @DocNo becomes "SD000042".
        szSQL &= " SET @DocNo=@docPrefix + RIGHT('000000' + CAST(@refid AS varchar(6)), 6) " & vbCrLf
        ' The header id is the branch's highest existing id + 1. Detail and ledger ids start at
        ' the current maximum because each insert increments its variable first.
        szSQL &= " SET @stodpsthdrid=ISNULL((SELECT MAX(stodpsthdrid) FROM TStoDpstHdr WHERE bchid=" & mdSQLAddParam(aParam, gnBchid) & "),0)+1 " & vbCrLf
        szSQL &= " SET @stodpstdtlid=ISNULL((SELECT MAX(stodpstdtlid) FROM TStoDpstDtl WHERE bchid=" & mdSQLAddParam(aParam, gnBchid) & "),0) " & vbCrLf
        szSQL &= " SET @stodpsttrnid=ISNULL((SELECT MAX(stodpsttrnid) FROM TStoDpstTrn WHERE bchid=" & mdSQLAddParam(aParam, gnBchid) & "),0) " & vbCrLf

        Dim szFields As String = ""
        Dim szValues As String = ""
        Dim szSet As String = ""
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsthdrid", "@stodpsthdrid", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "bchid", mdSQLAddParam(aParam, gnBchid), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsthdrDocNo", "@DocNo", szSet, True)
        ' Type 0 with the text "Deposit" is what DispDetail tests to decide that the record can be
        ' released.
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsthdrType", mdSQLAddParam(aParam, 0), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsthdrTypeStr", mdSQLAddParam(aParam, "Deposit"), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsthdrCstid", mdSQLAddParam(aParam, _nCstid), szSet, True)
        ' Stores the chosen date combined with the current time of day.
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsthdrDocDate", mdSQLAddParam(aParam, dpDocDate.Value.Date.Add(Now.TimeOfDay)), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsthdrDateCreated", "GETDATE()", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsthdrDateExpired", mdSQLAddParam(aParam, dpExpired.Value.Date), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsthdrIsExpired", mdSQLAddParam(aParam, 0), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsthdrCreatedUser", mdSQLAddParam(aParam, glUsrName), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsthdrRefNo", mdSQLAddParam(aParam, txtRefNo.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsthdrRcvTblNo", mdSQLAddParam(aParam, txtTblNo.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsthdrRcvCaptain", mdSQLAddParam(aParam, txtCaptain.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsthdrMemo", mdSQLAddParam(aParam, txtMemo.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsthdrStockType", mdSQLAddParam(aParam, cbStockType.SelectedIndex), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsthdrStockTypeStr", mdSQLAddParam(aParam, cbStockType.Text), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stodpsthdrTotalQty", mdSQLAddParam(aParam, decQtyTotal), szSet, True)
        mdSqlTSql.mdSQLTransInsert(szSQL, "TStoDpstHdr", szFields, szValues)

        ' One-based line position, stored so that DispDetail can list the lines in the same order.
        Dim nIndex As Integer = 0
        For Each dr As DataRow In lstRow
            nIndex += 1
            szFields = ""
            szValues = ""
            szSet = ""
            szSQL &= " SET @stodpstdtlid=@stodpstdtlid+1 " & vbCrLf
            mdDBUtil.mdDBInstString(szFields, szValues, "stodpstdtlid", "@stodpstdtlid", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "stodpsthdrid", "@stodpsthdrid", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "bchid", mdSQLAddParam(aParam, gnBchid), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "stoitmid", mdSQLAddParam(aParam, CInt(mdUtil.mdVal(dr("stoitmid")))), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "stodpstdtlIndex", mdSQLAddParam(aParam, nIndex), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "stodpstdtlItemName", mdSQLAddParam(aParam, mdUtil.mdStr(dr("stodpstdtlItemName"))), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "stodpstdtlQty", mdSQLAddParam(aParam, CDec(mdUtil.mdVal(dr("stodpstdtlQty")))), szSet, True)
            mdSqlTSql.mdSQLTransInsert(szSQL, "TStoDpstDtl", szFields, szValues)
            ' @DocNo is passed raw so that each ledger row carries the number generated in this
            ' same batch.
            AddTrn(szSQL, dr, enumStoDpstTrnType.StockDeposit, "@DocNo", True, aParam)
        Next

        ' The new running number is written back only after all inserts, inside the transaction.
        ' If no prefix row exists, the UPDATE matches nothing and the number is not stored.
        szSQL &= " UPDATE TDocPrefix SET docRunningNo=@refid WHERE docid=" & mdSQLAddParam(aParam, nDocid) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & vbCrLf
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        ' The last SELECT makes the new header id the batch's return value, which the code below
        ' checks.
        szSQL &= " SELECT @stodpsthdrid " & vbCrLf

        mdUtil.mdWait(True)
        Dim oRet As Object = mdSQLTransEndRetParam(szSQL, aParam.ToArray)
        mdUtil.mdWait(False)
        ' An Integer above 0 means success. A String result is shown as a message, and anything
        ' else shows the generic save failure.
        If TypeOf oRet Is Integer AndAlso CInt(oRet) > 0 Then
            _stodpsthdrid = CInt(oRet)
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

    ''' <summary>
    ''' After confirmation, marks the deposit released with the current time and user name, and
    ''' writes one Out ledger row per displayed line. The dialog closes with OK only when the batch
    ''' returns 1.
    ''' </summary>
    Private Sub btRelease_Click(sender As Object, e As EventArgs) Handles btRelease.Click
        If MsgBox(mdTools.mdGetLangString(Me.Name, "ConfirmRelease", "Release this deposit?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub

        Dim szSQL As String = ""
        Dim aParam As New List(Of Object)
        szSQL &= " declare @stodpsttrnid int " & vbCrLf
        szSQL &= " begin transaction " & vbCrLf
        ' Rechecks inside the transaction that the header still exists in this branch and is
        ' unreleased. If not, the transaction rolls back and the batch returns the message text,
        ' which the String branch below displays.
        szSQL &= " IF (SELECT COUNT(*) FROM TStoDpstHdr WHERE stodpsthdrid=" & mdSQLAddParam(aParam, _stodpsthdrid) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & " AND stodpsthdrDateRelease IS NULL)=0 BEGIN ROLLBACK TRANSACTION SELECT " & mdSQLAddParam(aParam, mdTools.mdGetLangString(Me.Name, "AlreadyReleased", "Deposit already released.")) & " RETURN END " & vbCrLf
        ' Seeds the ledger id the same way Save does, so AddTrn can increment it for each row.
        szSQL &= " SET @stodpsttrnid=ISNULL((SELECT MAX(stodpsttrnid) FROM TStoDpstTrn WHERE bchid=" & mdSQLAddParam(aParam, gnBchid) & "),0) " & vbCrLf
        mdSqlTSql.mdSQLTransSet(szSQL, "TStoDpstHdr", "stodpsthdrDateRelease=GETDATE(), stodpsthdrRlsCaptain=" & mdSQLAddParam(aParam, glUsrName),
                                "stodpsthdrid=" & mdSQLAddParam(aParam, _stodpsthdrid) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid))
        ' These are the lines DispDetail loaded. The grid is read-only for a saved deposit, so
        ' they match the stored detail rows.
        For Each dr As DataRow In _dtList.Rows
            AddTrn(szSQL, dr, enumStoDpstTrnType.StockRelease, _szDocNo, False, aParam)
        Next
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        szSQL &= " SELECT 1 " & vbCrLf

        Dim oRet As Object = mdSQLTransEndRetParam(szSQL, aParam.ToArray)
        ' Only the final SELECT 1 of a committed batch gives this result.
        If TypeOf oRet Is Integer AndAlso CInt(oRet) = 1 Then
            clsCommon.DoSyncNow()
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        ElseIf TypeOf oRet Is String Then
            MsgBox(oRet, MsgBoxStyle.Exclamation)
        Else
            MsgBox(mdTools.mdGetLangString("Global", "SaveFail", "Save Fail."), MsgBoxStyle.Exclamation)
        End If
    End Sub

End Class
