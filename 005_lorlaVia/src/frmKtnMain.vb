''' <summary>
''' The kitchen display (sirPos -kitchen): the lines sent to one kitchen from open orders, oldest
''' first, refreshed every few seconds. The cook marks a line (or a whole table) done, which
''' sets odrdtlKtnPrepared and the kitchen time of the line. The kitchen is the one TPntInfo
''' names for this computer (piType 3, piDevName = kitchen name), or the one chosen in the list.
''' </summary>
Public Class frmKtnMain
    Public _nKtnid As Integer = 0
    Private _ds As DataSet = Nothing
    ''' <summary>
    ''' When 0, lines of every open order of the kitchen are listed. When above 0, the line list
    ''' holds only that order. btTable_Click sets it and a kitchen change resets it to 0.
    ''' </summary>
    Private _nOdrhdrid As Integer = 0
    ''' <summary>
    ''' Mirrors ckShowAll. When True, lines already done stay in the list (drawn gray) and orders
    ''' whose lines are all done stay in Tables(1).
    ''' </summary>
    Private _bShowAll As Boolean = False
    ''' <summary>
    ''' RefreshList returns at once until Load has bound the kitchen list and set _nKtnid, so no
    ''' refresh can query before that.
    ''' </summary>
    Private _bInit As Boolean = False

    Private Sub frmKtnMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Kitchen"
        mdTools.mdChgCulture(Me, GetType(frmKtnMain))
        mdUtil.mdEventLogging(Me, True)

        Dim dtKtn As New DataTable
        ' Only this branch's kitchens, in ktnIndex order; a NULL ktnActive counts as active.
        mdSQLFillParam("SELECT ktnid, ktnName FROM TKitchen WHERE bchid=@bchid AND ISNULL(ktnActive,1)=1 ORDER BY ktnIndex, ktnid", dtKtn, "@bchid", gnBchid)
        cbKtn.DisplayMember = "ktnName"
        cbKtn.ValueMember = "ktnid"
        cbKtn.DataSource = dtKtn
        ' This computer's kitchen is the one whose name equals piDevName on a piType 3 TPntInfo
        ' row for the machine name. With several such rows, the lowest pidbid wins.
        Dim o As Object = mdSQLScalarParam("SELECT TOP 1 k.ktnid FROM TPntInfo p JOIN TKitchen k ON k.ktnName=p.piDevName WHERE p.piType=3 AND p.piPCName=@pc ORDER BY p.pidbid", "@pc", Environment.MachineName)
        ' Nothing or DBNull means no match, so the combo keeps the selection that binding gave it
        ' and _nKtnid is read from that.
        If o IsNot Nothing AndAlso o IsNot DBNull.Value Then cbKtn.SelectedValue = CInt(o)
        _nKtnid = CInt(mdUtil.mdVal(cbKtn.SelectedValue))

        ' Columns are generated from whatever table is bound, so RefreshList can hide them all and
        ' show four by name.
        dgLV.AutoGenerateColumns = True
        dgLV.Font = New Font(If(gszFontName = "", "Arial", gszFontName), 14, FontStyle.Regular)
        ' Set before the first RefreshList, which would otherwise exit without filling the grid.
        _bInit = True
        RefreshList()
        ' Refresh every 5000 ms, started only after the first fill.
        tmRefresh.Interval = 5000
        tmRefresh.Start()
    End Sub

    Private Sub frmKtnMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Stopped so no tick refreshes a form that is closing.
        tmRefresh.Stop()
    End Sub

    ''' <summary>
    ''' The kitchen's work: Tables(0) the lines (of order odrhdrid only when above 0; only lines
    ''' not done yet unless bShowAll), Tables(1) one row per open order of the kitchen with its
    ''' line count, lines to do (QtyOn), lines done (QtyEnd), first send time and KtnEnd = 1 when
    ''' all are done.
    ''' </summary>
    Public Function SQLRefreshMenu(ByVal ktnid As Integer, ByVal odrhdrid As Integer, ByVal bShowAll As Boolean) As DataSet
        ' Both SELECTs run as one batch into one DataSet. Only lines of orders not finished and
        ' already sent (pnthdrid > 0) count. Example: an order with 3 lines, 1 prepared, gives
        ' ItemQty 3, QtyOn 2, QtyEnd 1, KtnEnd 0. Once all 3 are done, QtyOn is 0 and KtnEnd is 1,
        ' and without bShowAll the HAVING drops the order.
        Dim ds As New DataSet
        Dim szSQL As String = "SELECT d.odrdtlid, d.odrhdrid, d.odrhdrOrderNo, d.odrdtlCreateTime, d.odrdtlQty, d.odrdtlDesp1, d.odrdtlDesp2, d.odrdtlDesp3, d.odrdtlTakeAway, ISNULL(d.odrdtlKtnPrepared,0) AS odrdtlKtnPrepared " &
                              "FROM VOdrDtlFullPnt d WHERE d.ktnid=@ktnid AND ISNULL(d.odrhdrFinish,0)=0 AND ISNULL(d.pnthdrid,0)>0" &
                              If(bShowAll, "", " AND ISNULL(d.odrdtlKtnPrepared,0)=0") & If(odrhdrid > 0, " AND d.odrhdrid=@odrhdrid", "") &
                              " ORDER BY d.odrdtlCreateTime, d.odrdtlid;" & vbCrLf &
                              "SELECT d.odrhdrid, d.odrhdrOrderNo, COUNT(*) AS ItemQty, SUM(CASE WHEN ISNULL(d.odrdtlKtnPrepared,0)=0 THEN 1 ELSE 0 END) AS QtyOn, " &
                              "SUM(CASE WHEN ISNULL(d.odrdtlKtnPrepared,0)=0 THEN 0 ELSE 1 END) AS QtyEnd, MIN(d.odrdtlCreateTime) AS odrdtlCreateTime, " &
                              "CASE WHEN SUM(CASE WHEN ISNULL(d.odrdtlKtnPrepared,0)=0 THEN 1 ELSE 0 END)=0 THEN 1 ELSE 0 END AS KtnEnd " &
                              "FROM VOdrDtlFullPnt d WHERE d.ktnid=@ktnid AND ISNULL(d.odrhdrFinish,0)=0 AND ISNULL(d.pnthdrid,0)>0 " &
                              "GROUP BY d.odrhdrid, d.odrhdrOrderNo " & If(bShowAll, "", "HAVING SUM(CASE WHEN ISNULL(d.odrdtlKtnPrepared,0)=0 THEN 1 ELSE 0 END)>0 ") &
                              "ORDER BY MIN(d.odrdtlCreateTime);"
        ' @odrhdrid is passed every time, but the SQL text only names it when odrhdrid is above 0.
        mdSQLFillParam(szSQL, ds, "@ktnid", ktnid, "@odrhdrid", odrhdrid)
        Return ds
    End Function

    Private Sub RefreshList()
        If Not _bInit Then Exit Sub
        ' The selected line's id is kept across the rebind so a 5-second refresh does not lose the
        ' cook's selection. It is 0 when nothing is selected or the grid is not bound yet.
        Dim nSelId As Integer = If(dgLV.SelectedRows.Count > 0 AndAlso dgLV.Columns.Contains("odrdtlid"), CInt(mdUtil.mdVal(dgLV.SelectedRows(0).Cells("odrdtlid").Value)), 0)
        Dim ds As DataSet = SQLRefreshMenu(_nKtnid, _nOdrhdrid, _bShowAll)
        ' With fewer than two tables, the old DataSet and grid stay as they were.
        If ds.Tables.Count < 2 Then Exit Sub
        ' The old DataSet is disposed only once a new one has come back.
        If _ds IsNot Nothing Then _ds.Dispose()
        _ds = ds

        Dim dtList As DataTable = _ds.Tables(0)
        ' Item is built here, not in SQL: GenDisp of the three descriptions, with a third
        ' description of "-" treated as empty, plus "(Take Away)" on a second line when
        ' odrdtlTakeAway is nonzero.
        dtList.Columns.Add("Item", Type.GetType("System.String"))
        For Each dr As DataRow In dtList.Rows
            dr("Item") = clsMain.GenDisp(CStr(dr("odrdtlDesp1") & ""), CStr(dr("odrdtlDesp2") & ""), If(CStr(dr("odrdtlDesp3") & "") = "-", "", CStr(dr("odrdtlDesp3") & ""))) &
                         If(CBool(mdUtil.mdVal(dr("odrdtlTakeAway"))), vbCrLf & "(Take Away)", "")
        Next
        dgLV.DataSource = dtList
        ' All columns are hidden and made unsortable so the query's oldest-first order stays.
        For Each col As DataGridViewColumn In dgLV.Columns
            col.Visible = False
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        ' Pairs of column name and default header. Stepping by 2, i \ 2 gives display index 0 to
        ' 3. Example: i = 4 is odrdtlQty at display index 2, headed "Qty" unless the language text
        ' says otherwise.
        Dim aCol() As String = {"odrhdrOrderNo", "Table", "odrdtlCreateTime", "Time", "odrdtlQty", "Qty", "Item", "Item"}
        For i As Integer = 0 To aCol.Length - 2 Step 2
            With dgLV.Columns(aCol(i))
                .Visible = True
                .DisplayIndex = i \ 2
                .HeaderText = mdTools.mdGetLangString(Me.Name, aCol(i), aCol(i + 1))
            End With
        Next
        dgLV.Columns("odrdtlCreateTime").DefaultCellStyle.Format = gszTimeFormat
        ' Trailing zeros are dropped: 2 shows "2", 1.5 shows "1.5".
        dgLV.Columns("odrdtlQty").DefaultCellStyle.Format = "##0.####"
        dgLV.Columns("Item").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        dgLV.Columns("Item").DefaultCellStyle.WrapMode = DataGridViewTriState.True
        For Each row As DataGridViewRow In dgLV.Rows
            ' Done lines only appear under show-all. A line marked done and then hidden cannot be
            ' reselected, so the grid then has no selection.
            If CInt(mdUtil.mdVal(row.Cells("odrdtlKtnPrepared").Value)) <> 0 Then row.DefaultCellStyle.ForeColor = Color.Gray
            If CInt(mdUtil.mdVal(row.Cells("odrdtlid").Value)) = nSelId Then row.Selected = True
        Next
        ' Tables(1) gives the order count and the line table gives the item count. When one order
        ' is chosen, its number is taken from the first line.
        lbInfo.Text = _ds.Tables(1).Rows.Count & " " & mdTools.mdGetLangString(Me.Name, "Tables", "table(s)") & ", " & dtList.Rows.Count & " " & mdTools.mdGetLangString(Me.Name, "Items", "item(s)") &
                      If(_nOdrhdrid > 0 AndAlso dtList.Rows.Count > 0, "   [" & CStr(dtList.Rows(0)("odrhdrOrderNo")) & "]", "")
    End Sub

    ''' <summary>Marks lines done (or not done again) in the kitchen.</summary>
    Private Sub SetPrepared(ByVal lstDtlid As List(Of Integer), ByVal bDone As Boolean)
        ' An empty selection runs no UPDATE and no refresh.
        If lstDtlid.Count = 0 Then Exit Sub
        ' Parameters are a flat list of name, value pairs: @done first, then one @pN per id.
        ' Example: ids 12 and 15 give "IN (@p0,@p1)" with @done,1,@p0,12,@p1,15.
        Dim aParam As New List(Of Object) From {"@done", If(bDone, 1, 0)}
        Dim szIn As String = ""
        For i As Integer = 0 To lstDtlid.Count - 1
            szIn &= If(i = 0, "", ",") & "@p" & i
            aParam.Add("@p" & i) : aParam.Add(lstDtlid(i))
        Next
        Try
            ' Marking done stamps odrdtlKtnTime with the server time. Undoing clears the flag but
            ' keeps the last kitchen time.
            mdSQLScalarParam("UPDATE TOdrDtl SET odrdtlKtnPrepared=@done, odrdtlKtnTime=CASE WHEN @done=1 THEN GETDATE() ELSE odrdtlKtnTime END WHERE odrdtlid IN (" & szIn & ")", aParam.ToArray)
        Catch ex As Exception
            ' The error is logged and shown, and the list is still refreshed below.
            clsCommon.LogException("frmKtnMain.SetPrepared.Error : ", ex, "")
            dlgMsgBox.ShowMsg(Me, ex.Message, MsgBoxStyle.OkOnly)
        End Try
        RefreshList()
    End Sub

    ''' <summary>
    ''' With bWholeTable, every row in the grid with the first selected row's odrhdrid is taken.
    ''' Otherwise every selected row is taken. Only rows present in the grid count, so with show-all
    ''' off a whole table means its lines not yet done.
    ''' </summary>
    Private Function SelectedIds(ByVal bWholeTable As Boolean) As List(Of Integer)
        Dim lst As New List(Of Integer)
        ' No selection gives an empty list, which SetPrepared ignores.
        If dgLV.SelectedRows.Count = 0 Then Return lst
        Dim nOdrhdrid As Integer = CInt(mdUtil.mdVal(dgLV.SelectedRows(0).Cells("odrhdrid").Value))
        For Each row As DataGridViewRow In dgLV.Rows
            If (bWholeTable AndAlso CInt(mdUtil.mdVal(row.Cells("odrhdrid").Value)) = nOdrhdrid) OrElse (Not bWholeTable AndAlso row.Selected) Then
                lst.Add(CInt(mdUtil.mdVal(row.Cells("odrdtlid").Value)))
            End If
        Next
        Return lst
    End Function

    Private Sub btDone_Click(sender As Object, e As EventArgs) Handles btDone.Click
        SetPrepared(SelectedIds(False), True)
    End Sub

    Private Sub btDoneTable_Click(sender As Object, e As EventArgs) Handles btDoneTable.Click
        SetPrepared(SelectedIds(True), True)
    End Sub

    Private Sub btUndo_Click(sender As Object, e As EventArgs) Handles btUndo.Click
        SetPrepared(SelectedIds(False), False)
    End Sub

    ''' <summary>Shows one table's lines (picked from the list of open tables), or all tables again.</summary>
    Private Sub btTable_Click(sender As Object, e As EventArgs) Handles btTable.Click
        ' The button toggles: when one order is shown, pressing it goes back to all orders.
        If _nOdrhdrid > 0 Then
            _nOdrhdrid = 0
            RefreshList()
            Exit Sub
        End If
        Dim dlg As New dlgPCKtnSelTbl
        dlg._fKtnMain = Me
        ' Built with odrhdrid 0 and bShowAll False, so the dialog's order table only holds orders
        ' with lines still to do.
        dlg._ds = SQLRefreshMenu(_nKtnid, 0, False)
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            ' The filter changes only on OK.
            _nOdrhdrid = dlg._odrhdrid
            RefreshList()
        End If
    End Sub

    Private Sub ckShowAll_CheckedChanged(sender As Object, e As EventArgs) Handles ckShowAll.CheckedChanged
        _bShowAll = ckShowAll.Checked
        RefreshList()
    End Sub

    Private Sub cbKtn_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cbKtn.SelectionChangeCommitted
        _nKtnid = CInt(mdUtil.mdVal(cbKtn.SelectedValue))
        ' The order filter is dropped, so the new kitchen starts with all its open orders.
        _nOdrhdrid = 0
        RefreshList()
    End Sub

    Private Sub tmRefresh_Tick(sender As Object, e As EventArgs) Handles tmRefresh.Tick
        ' The timer is stopped while refreshing so ticks cannot stack behind a slow query. It
        ' restarts even after an error, and errors are only logged, with no message box on each
        ' tick.
        tmRefresh.Stop()
        Try
            RefreshList()
        Catch ex As Exception
            clsCommon.LogException("frmKtnMain.Refresh.Error : ", ex, "")
        End Try
        tmRefresh.Start()
    End Sub

    Private Sub btExit_Click(sender As Object, e As EventArgs) Handles btExit.Click
        Me.Close()
    End Sub
End Class
