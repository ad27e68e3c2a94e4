Imports System.Data.SqlClient
Imports DevExpress.XtraEditors.Controls

Partial Public Class frmStockPriceAdj
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the search choices: departments (with "ALL" first), the item groups and types, the
    ''' stock types, the head office's edit groups and the commission levels; and starts every price
    ''' rule at "+ RM" with no value and the commission and point types at "No Change".
    ''' </summary>
    Private Sub InitVal()
        Dim ds As New DataSet
        mdSQLFillParam(" SELECT ktnid, ktnName FROM TKitchen WHERE bchid=@bchid ORDER BY ktnName; " &
                       " SELECT itmgrpid, itmgrpName FROM TItmGrp WHERE bchid=@bchid ORDER BY itmgrpName; " &
                       " SELECT itmtypeid, itmtypeName FROM TItmType WHERE bchid=@bchid ORDER BY itmtypeName; " &
                       " SELECT bchinfoid AS bchid, bchinfoGroupEditName FROM TBchInfo WHERE bchid=@bchid ORDER BY bchinfoid; " &
                       " SELECT stocommlvlid, stocommlvlName FROM TStoCommLvl ORDER BY stocommlvlName; ", ds, "@bchid", gnBchid)

        _htDept.Clear()
        cbKtn.Properties.Items.Clear()
        cbKtn.Properties.Items.Add("ALL")
        For Each dr As DataRow In ds.Tables(0).Rows
            Dim szName As String = mdUtil.mdStr(dr("ktnName"))
            If Not _htDept.ContainsKey(szName) Then
                _htDept.Add(szName, CInt(dr("ktnid")))
                cbKtn.Properties.Items.Add(szName)
            End If
        Next
        cbKtn.Properties.TextEditStyle = TextEditStyles.DisableTextEditor

        cbGrp.Properties.DataSource = ds.Tables(1)
        cbGrp.Properties.ValueMember = "itmgrpid"
        cbGrp.Properties.DisplayMember = "itmgrpName"
        cbType.Properties.DataSource = ds.Tables(2)
        cbType.Properties.ValueMember = "itmtypeid"
        cbType.Properties.DisplayMember = "itmtypeName"

        ' The stock types in stoitmType order, after "ALL".
        cbStockType.Properties.Items.Clear()
        cbStockType.Properties.Items.AddRange(New Object() {"ALL", "Stock", "Service", "Expenses", "BOM", "Assembly"})
        cbStockType.Properties.TextEditStyle = TextEditStyles.DisableTextEditor

        _dtGrpEdit = ds.Tables(3)
        cbGrpEdit.Properties.Items.Clear()
        For Each szGrp As String In _dtGrpEdit.Rows.Cast(Of DataRow)().Select(Function(r) mdUtil.mdStr(r("bchinfoGroupEditName"))).Distinct()
            cbGrpEdit.Properties.Items.Add(szGrp)
        Next
        ' With no edit group the index 0 that Load sets must still exist.
        If cbGrpEdit.Properties.Items.Count = 0 Then cbGrpEdit.Properties.Items.Add("ALL")
        cbGrpEdit.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
        _dtCommLvl = ds.Tables(4)

        For Each cb As DevExpress.XtraEditors.ComboBoxEdit In New DevExpress.XtraEditors.ComboBoxEdit() {
                cbSignPrice, cbSignPrice1, cbSignPrice2, cbSignPrice3, cbSignPrice4, cbSignMinPrice, cbSignNorCom, cbSignPointPrice,
                cbTypePrice, cbTypePrice1, cbTypePrice2, cbTypePrice3, cbTypePrice4, cbTypeMinPrice, cbTypeNorCom, cbTypePointPrice}
            cb.SelectedIndex = 0
        Next
        cbNorComPercent.SelectedIndex = 2
        cbPointPricePercent.SelectedIndex = 2
        cbExport.Properties.Items.Clear()
        cbExport.Properties.Items.AddRange(New Object() {"XLSX", "XLS", "CSV", "PDF", "Text"})
        cbExport.SelectedIndex = 0
        dpFrom.DateTime = Today
        dpTo.DateTime = Today
    End Sub

    ''' <summary>
    ''' The categories offered are those of the chosen department ("ALL": every department), with
    ''' "ALL" (id -1) first.
    ''' </summary>
    Private Sub cbKtn_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbKtn.SelectedIndexChanged, cbKtn.Click
        Dim dt As New DataTable
        Dim szSQL As String = " SELECT stoitmCatid, stoitmCatName FROM TStoItmCat WHERE bchid=@bchid"
        If cbKtn.SelectedIndex > 0 AndAlso _htDept.ContainsKey(cbKtn.Text) Then szSQL &= " AND ktnid=@ktnid"
        szSQL &= " ORDER BY stoitmCatName "
        mdSQLFillParam(szSQL, dt, "@bchid", gnBchid, "@ktnid", If(_htDept.ContainsKey(cbKtn.Text), CInt(_htDept(cbKtn.Text)), 0))
        Dim dr As DataRow = dt.NewRow
        dr("stoitmCatid") = -1
        dr("stoitmCatName") = "ALL"
        dt.Rows.InsertAt(dr, 0)
        dt.AcceptChanges()

        sluCat.Properties.DataSource = dt
        sluCat.Properties.ValueMember = "stoitmCatid"
        sluCat.Properties.DisplayMember = "stoitmCatName"
        clsDevEx.SearchlookupeditAddColumn(sluCatView, "stoitmCatName", lbCat.Text, True, False)
        sluCat.EditValue = -1
    End Sub

    ''' <summary>
    ''' The branches a price change is written to: this branch, or at head office the branches of
    ''' the chosen edit group.
    ''' </summary>
    Private Function GetBchList() As List(Of Integer)
        Dim lst As New List(Of Integer)
        If gnBchid = 9999 Then
            For Each dr As DataRow In _dtGrpEdit.Select("bchinfoGroupEditName='" & mdSQLMkStr(cbGrpEdit.Text) & "'")
                lst.Add(CInt(dr("bchid")))
            Next
        End If
        If lst.Count = 0 Then lst.Add(gnBchid)
        Return lst
    End Function

    ''' <summary>
    ''' Lists the items that match the search (code or name, department, category, groups, types,
    ''' stock type, selling price range and, when ticked, creation date), none ticked for update.
    ''' At head office the items of the first branch of the edit group are listed.
    ''' </summary>
    Private Sub DispDetail()
        Try
            mdUtil.mdWait(True)
            Dim aParam As New List(Of Object)
            Dim szWhere As String = " a.bchid=" & mdSQLAddParam(aParam, GetBchList()(0))
            If txtSch.Text.Trim <> "" Then
                Dim szSch As String = "%" & mdSqlTSql.mdSQLMakeSearchString(txtSch.Text.Trim).Replace("''", "'") & "%"
                szWhere &= " AND (a.stoitmCode LIKE " & mdSQLAddParam(aParam, szSch) & " OR a.stoitmName LIKE " & mdSQLAddParam(aParam, szSch) & ")"
            End If
            If cbKtn.SelectedIndex > 0 AndAlso _htDept.ContainsKey(cbKtn.Text) Then szWhere &= " AND a.ktnid=" & mdSQLAddParam(aParam, CInt(_htDept(cbKtn.Text)))
            If sluCat.EditValue IsNot Nothing AndAlso CInt(mdUtil.mdVal(sluCat.EditValue)) <> -1 Then szWhere &= " AND a.stoitmCatid=" & mdSQLAddParam(aParam, CInt(mdUtil.mdVal(sluCat.EditValue)))
            Dim szGrp As String = CheckedIds(cbGrp.EditValue)
            If szGrp <> "" Then szWhere &= " AND a.itmgrpid IN (" & String.Join(",", szGrp.Split(","c).Select(Function(sz) mdSQLAddParam(aParam, CInt(sz)))) & ")"
            Dim szType As String = CheckedIds(cbType.EditValue)
            If szType <> "" Then szWhere &= " AND a.itmtypeid IN (" & String.Join(",", szType.Split(","c).Select(Function(sz) mdSQLAddParam(aParam, CInt(sz)))) & ")"
            If cbStockType.SelectedIndex > 0 Then szWhere &= " AND a.stoitmType=" & mdSQLAddParam(aParam, cbStockType.SelectedIndex - 1)
            If txtFromPrice.Text.Trim <> "" Then szWhere &= " AND a.stoitmPrice>=" & mdSQLAddParam(aParam, mdUtil.mdVal(txtFromPrice.Text))
            If txtToPrice.Text.Trim <> "" Then szWhere &= " AND a.stoitmPrice<=" & mdSQLAddParam(aParam, mdUtil.mdVal(txtToPrice.Text))
            If ckDate.Checked Then
                ' Whole days, as the dates were written before (without their time).
                szWhere &= " AND a.stoitmCreateDate BETWEEN " & mdSQLAddParam(aParam, dpFrom.DateTime.Date) & " AND " & mdSQLAddParam(aParam, dpTo.DateTime.Date.AddDays(1).AddSeconds(-1).Date)
            End If

            Dim szSQL As String =
                " SELECT CAST(0 AS bit) AS IsUpdate, a.stoitmid, a.stocommlvlid, a.stoitmCode, a.stoitmName, a.stoitmCatName, a.itmgrpName, a.itmtypeName, " &
                "        a.stoitmPrice, a.stoitmPrice1, a.stoitmPrice2, a.stoitmPrice3, a.stoitmPrice4, a.stoitmMinPrice, " &
                "        a.stoitmCommission, a.stoitmTypeCommissionPercent, a.stoitmPointPrice, a.stoitmTypePointPricePercent, " &
                "        a.stoitmCommission2, a.stoitmTypeCommissionPercent2, a.stoitmCommission3, a.stoitmTypeCommissionPercent3, " &
                "        a.stoitmPmtCommission, a.stoitmTypePmtCommPercent, c.stocommlvlName " &
                " FROM VStoItmAcc AS a LEFT JOIN TStoCommLvl AS c ON c.stocommlvlid=a.stocommlvlid " &
                " WHERE " & szWhere & " ORDER BY a.ktnName, a.stoitmCatName, a.stoitmCode "
            Dim dt As New DataTable
            mdSQLFillParam(szSQL, dt, aParam.ToArray)

            _dtList.Clear()
            _dtList.Merge(dt, False, MissingSchemaAction.Ignore)
            For Each dr As DataRow In _dtList.Rows
                dr("IsUpdate") = False
                dr("stoitmTypeCommissionPercentStr") = TypeStr(dr("stoitmTypeCommissionPercent"))
                dr("stoitmTypePointPricePercentStr") = TypeStr(dr("stoitmTypePointPricePercent"))
                dr("stoitmTypeCommissionPercent2Str") = TypeStr(dr("stoitmTypeCommissionPercent2"))
                dr("stoitmTypeCommissionPercent3Str") = TypeStr(dr("stoitmTypeCommissionPercent3"))
                dr("stoitmTypePmtCommPercentStr") = TypeStr(dr("stoitmTypePmtCommPercent"))
            Next
            _dtList.AcceptChanges()
            If gcList.DataSource Is Nothing Then gcList.DataSource = _dtList
            gvList.BestFitColumns()
        Catch ex As Exception
            clsCommon.LogException("frmStockPriceAdj.DispDetail.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            mdUtil.mdWait(False)
        End Try
    End Sub

    ''' <summary>
    ''' The ids of a checked list's EditValue ("1, 4, 7") as an SQL list; "" when none is checked.
    ''' </summary>
    Private Shared Function CheckedIds(ByVal objValue As Object) As String
        If objValue Is Nothing OrElse objValue Is DBNull.Value Then Return ""
        Dim lst As New List(Of String)
        For Each sz As String In CStr(objValue).Split(","c)
            If sz.Trim <> "" Then lst.Add(CInt(mdUtil.mdVal(sz)).ToString)
        Next
        Return String.Join(",", lst)
    End Function

    ''' <summary>"%" for a percentage, "RM" for an amount.</summary>
    Private Shared Function TypeStr(ByVal objType As Object) As String
        Return If(mdUtil.mdVal(objType) = 1, "%", "RM")
    End Function

    ''' <summary>
    ''' A value changed by a rule: "+" or "-" adds or takes away an amount (RM) or a percentage of
    ''' the value (%), "=" sets it. An empty rule value leaves the value as it is.
    ''' </summary>
    Private Shared Function Adjust(ByVal objValue As Object, ByVal cbSign As DevExpress.XtraEditors.ComboBoxEdit, ByVal cbType As DevExpress.XtraEditors.ComboBoxEdit, ByVal txtVal As DevExpress.XtraEditors.TextEdit, ByRef bChanged As Boolean) As Decimal
        Dim decOld As Decimal = CDec(mdUtil.mdVal(objValue))
        If txtVal.Text.Trim = "" Then Return decOld
        Dim decVal As Decimal = CDec(mdUtil.mdVal(txtVal.Text))
        Dim decStep As Decimal = If(cbType.SelectedIndex = 1, decOld * decVal / 100, decVal)
        Dim decNew As Decimal
        Select Case cbSign.SelectedIndex
            Case 1 : decNew = decOld - decStep
            Case 2 : decNew = decVal
            Case Else : decNew = decOld + decStep
        End Select
        decNew = Math.Round(decNew, 4)
        If decNew <> decOld Then bChanged = True
        Return decNew
    End Function

    ''' <summary>
    ''' Works out the new prices, commission and points of every listed item from the rules of
    ''' step 2, and ticks the items that change for update.
    ''' </summary>
    Private Sub CalPriceAdjust()
        If _dtList.Rows.Count = 0 Then Exit Sub
        For Each dr As DataRow In _dtList.Rows
            Dim bChanged As Boolean = False
            dr("stoitmPrice") = Adjust(dr("stoitmPrice"), cbSignPrice, cbTypePrice, txtValPrice, bChanged)
            dr("stoitmPrice1") = Adjust(dr("stoitmPrice1"), cbSignPrice1, cbTypePrice1, txtValPrice1, bChanged)
            dr("stoitmPrice2") = Adjust(dr("stoitmPrice2"), cbSignPrice2, cbTypePrice2, txtValPrice2, bChanged)
            dr("stoitmPrice3") = Adjust(dr("stoitmPrice3"), cbSignPrice3, cbTypePrice3, txtValPrice3, bChanged)
            dr("stoitmPrice4") = Adjust(dr("stoitmPrice4"), cbSignPrice4, cbTypePrice4, txtValPrice4, bChanged)
            dr("stoitmMinPrice") = Adjust(dr("stoitmMinPrice"), cbSignMinPrice, cbTypeMinPrice, txtValMinPrice, bChanged)
            dr("stoitmCommission") = Adjust(dr("stoitmCommission"), cbSignNorCom, cbTypeNorCom, txtValNorCom, bChanged)
            dr("stoitmPointPrice") = Adjust(dr("stoitmPointPrice"), cbSignPointPrice, cbTypePointPrice, txtValPointPrice, bChanged)
            ' The last entry of the type lists, "No Change", keeps the item's own type.
            If cbNorComPercent.SelectedIndex = 0 OrElse cbNorComPercent.SelectedIndex = 1 Then
                If CInt(mdUtil.mdVal(dr("stoitmTypeCommissionPercent"))) <> cbNorComPercent.SelectedIndex Then bChanged = True
                dr("stoitmTypeCommissionPercent") = cbNorComPercent.SelectedIndex
                dr("stoitmTypeCommissionPercentStr") = TypeStr(cbNorComPercent.SelectedIndex)
            End If
            If cbPointPricePercent.SelectedIndex = 0 OrElse cbPointPricePercent.SelectedIndex = 1 Then
                If CInt(mdUtil.mdVal(dr("stoitmTypePointPricePercent"))) <> cbPointPricePercent.SelectedIndex Then bChanged = True
                dr("stoitmTypePointPricePercent") = cbPointPricePercent.SelectedIndex
                dr("stoitmTypePointPricePercentStr") = TypeStr(cbPointPricePercent.SelectedIndex)
            End If
            dr("IsUpdate") = bChanged
        Next
        gvList.RefreshData()
    End Sub

    ''' <summary>
    ''' A double click on an item's commission or loyalty point opens its edit dialog; the value
    ''' given becomes the item's, ticked for update.
    ''' </summary>
    Private Sub gvList_RowClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles gvList.RowClick
        If e.Clicks <> 2 OrElse gvList.FocusedColumn Is Nothing Then Exit Sub
        Dim dr As DataRow = gvList.GetDataRow(e.RowHandle)
        If gvList.FocusedColumn.FieldName = "stoitmCommission" Then
            Dim dlg As New dlgEditCommission
            If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            dr("stoitmCommission") = mdUtil.mdVal(dlg.txtCommission.Text)
            dr("stoitmTypeCommissionPercent") = If(dlg.cbTypeCommissionPercent.SelectedIndex = 0, 1, 0)
            dr("stoitmTypeCommissionPercentStr") = TypeStr(dr("stoitmTypeCommissionPercent"))
        ElseIf gvList.FocusedColumn.FieldName = "stoitmPointPrice" Then
            Dim dlg As New dlgLoyaltyPointEdit
            dlg._nType = If(mdUtil.mdVal(dr("stoitmTypePointPricePercent")) = 1, 0, 1)
            dlg._decValue = mdUtil.mdVal(dr("stoitmPointPrice"))
            If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            dr("stoitmPointPrice") = dlg._decValue
            dr("stoitmTypePointPricePercent") = If(dlg._nType = 0, 1, 0)
            dr("stoitmTypePointPricePercentStr") = TypeStr(dr("stoitmTypePointPricePercent"))
        Else
            Exit Sub
        End If
        dr("IsUpdate") = True
        gvList.RefreshData()
    End Sub

    ''' <summary>
    ''' The update of one ticked item, for every branch it is written to, in the transaction tr.
    ''' </summary>
    Private Sub AddUpdateSQL(ByVal cn As SqlConnection, ByVal tr As SqlTransaction, ByVal dr As DataRow, ByVal lstBch As List(Of Integer))
        Dim szSQL As String = ""
        Dim aParam As New List(Of Object)
        Dim szKeys As String = ""
        Dim szValues As String = ""
        Dim szSet As String = ""
        For Each szCol As String In New String() {"stoitmPrice", "stoitmPrice1", "stoitmPrice2", "stoitmPrice3", "stoitmPrice4", "stoitmMinPrice", "stoitmCommission", "stoitmPointPrice"}
            mdDBUtil.mdDBInstString(szKeys, szValues, szCol, mdSQLAddParam(aParam, CDec(mdUtil.mdVal(dr(szCol)))), szSet, True)
        Next
        mdDBUtil.mdDBInstString(szKeys, szValues, "stoitmTypeCommissionPercent", mdSQLAddParam(aParam, CInt(mdUtil.mdVal(dr("stoitmTypeCommissionPercent")))), szSet, True)
        mdDBUtil.mdDBInstString(szKeys, szValues, "stoitmTypePointPricePercent", mdSQLAddParam(aParam, CInt(mdUtil.mdVal(dr("stoitmTypePointPricePercent")))), szSet, True)
        mdSqlTSql.mdSQLTransSet(szSQL, "TStoItmAcc", szSet, "stoitmid=" & mdSQLAddParam(aParam, CInt(dr("stoitmid"))) & " AND bchid IN (" & String.Join(",", lstBch.Select(Function(n) mdSQLAddParam(aParam, n))) & ")")
        mdSQLExecParamTrans(cn, tr, szSQL, aParam.ToArray)
    End Sub

    ''' <summary>
    ''' Writes the ticked items in batches of nBatch (0: all at once), each its own transaction that also marks the
    ''' items changed (TCommon comid 6) for the sync; stops at the first batch that fails.
    ''' </summary>
    Private Function SaveRows(ByVal nBatch As Integer) As Boolean
        Dim aRows() As DataRow = _dtList.Select("IsUpdate=True")
        If aRows.Length = 0 Then Return False
        If nBatch <= 0 Then nBatch = aRows.Length
        Dim lstBch As List(Of Integer) = GetBchList()
        Try
            mdUtil.mdWait(True)
            Using cn As New SqlConnection(mdGetSQLConnectString(False))
                cn.Open()
                For nStart As Integer = 0 To aRows.Length - 1 Step nBatch
                    Using tr As SqlTransaction = cn.BeginTransaction()
                        For i As Integer = nStart To Math.Min(nStart + nBatch, aRows.Length) - 1
                            AddUpdateSQL(cn, tr, aRows(i), lstBch)
                        Next
                        mdSQLExecParamTrans(cn, tr, " Update TCommon set comDateTime=GetDate() where comid=6 and bchid=@bchid ", "@bchid", gnBchid)
                        tr.Commit()
                    End Using
                Next
            End Using
            For Each dr As DataRow In aRows
                dr("IsUpdate") = False
            Next
            _dtList.AcceptChanges()
            Return True
        Catch ex As Exception
            clsCommon.LogException("frmStockPriceAdj.Save.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Return False
        Finally
            mdUtil.mdWait(False)
        End Try
    End Function

    ''' <summary>
    ''' Writes the ticked items in one transaction.
    ''' </summary>
    Private Function Save() As Boolean
        Return SaveRows(0)
    End Function

    ''' <summary>
    ''' Writes a long list of ticked items (over 1000) in transactions of 500 items, so no single
    ''' batch grows too large.
    ''' </summary>
    Private Function Save2() As Boolean
        Return SaveRows(500)
    End Function

End Class
