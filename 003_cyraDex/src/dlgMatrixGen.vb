''' <summary>
''' Generates stock items as a matrix of a base item: every pair of a value of the first list and
''' of the second (for example sizes and colours, comma separated; the second list may be empty)
''' makes an item named "base value1 value2" with the code "base-value1-value2". Each new item
''' copies the base item's settings and cost; items whose name and code already exist are left
''' out. At HQ (branch 9999) the items are written for every branch of the group.
''' </summary>
Public Class dlgMatrixGen

    ''' <summary>
    ''' Holds the preview rows that btGenerate_Click builds and that Save inserts one by one. Load
    ''' gives it only the two columns Name and stoitmCode.
    ''' </summary>
    Private _dtList As New DataTable
    ''' <summary>
    ''' Filled only when gnBchid is 9999, and otherwise left as Nothing. Save reads its "bchid"
    ''' column to get the target branches, and falls back to the current branch when it is Nothing
    ''' or empty.
    ''' </summary>
    Private _dtGrpEdit As DataTable

    Private Sub dlgMatrixGen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgMatrixGen))

        If gnBchid = 9999 Then
            _dtGrpEdit = New DataTable
            ' bchinfoid is aliased as bchid so that Save can read the column by that name.
            mdSqlComm.mdSQLFillData(" SELECT bchinfoid as bchid FROM TBchInfo WHERE bchid=9999 ", _dtGrpEdit, False, Nothing)
        End If

        Dim dtItem As New DataTable
        ' Only active items of the current branch can be picked as the base item.
        mdSQLFillParam(" Select stoitmid,stoitmCode,stoitmName,stoitmCatName from VStoItmAcc where stoitmActive=1 and bchid=@bchid order by stoitmName; ", dtItem, "@bchid", gnBchid)
        sluStoitm.Properties.DataSource = dtItem
        sluStoitm.Properties.ValueMember = "stoitmid"
        sluStoitm.Properties.DisplayMember = "stoitmName"
        clsDevEx.SearchlookupeditAddColumn(sluStoitmView, "stoitmCode", "Item Code", True)
        clsDevEx.SearchlookupeditAddColumn(sluStoitmView, "stoitmName", "Item Name", True)
        clsDevEx.SearchlookupeditAddColumn(sluStoitmView, "stoitmCatName", "Category", True)

        _dtList.Columns.Add("Name", Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmCode", Type.GetType("System.String"))
        dgLV.RowHeadersVisible = False
        dgLV.ReadOnly = True
        dgLV.DataSource = _dtList
        dgLV.Columns("Name").HeaderText = mdTools.mdGetLangString(Me.Name, "ItemName", "Item Name")
        dgLV.Columns("stoitmCode").HeaderText = mdTools.mdGetLangString(Me.Name, "ItemCode", "Item Code")
        pbProgress.Visible = False
    End Sub

    ''' <summary>
    ''' Splits on commas, trims each piece, and drops empty pieces and repeats of an earlier trimmed
    ''' piece. The repeat check is case-sensitive. For example "S, M,,S " gives S and M, and empty
    ''' text gives an empty list.
    ''' </summary>
    Private Shared Function SplitValues(ByVal szText As String) As List(Of String)
        Dim lst As New List(Of String)
        For Each sz As String In szText.Split(","c)
            If sz.Trim <> "" AndAlso Not lst.Contains(sz.Trim) Then lst.Add(sz.Trim)
        Next
        Return lst
    End Function

    Private Sub btGenerate_Click(sender As Object, e As EventArgs) Handles btGenerate.Click
        ' Clearing first means any early exit below leaves an empty preview, and OK then does
        ' nothing.
        _dtList.Clear()
        If sluStoitm.EditValue Is Nothing Then Exit Sub
        Dim lstX As List(Of String) = SplitValues(txtValueX.Text)
        Dim lstY As List(Of String) = SplitValues(txtValueY.Text)
        If lstX.Count = 0 Then Exit Sub
        ' A single empty value lets the inner loop run once per first-list value. With base
        ' "Shirt"/"SH" and X = "S" the result is "Shirt S" and "SH-S": Trim drops the trailing
        ' space and the If leaves out the second dash.
        If lstY.Count = 0 Then lstY.Add("")

        Dim dt As New DataTable
        mdSQLFillParam(" Select stoitmCode, stoitmName from TStoItmAcc where stoitmid=@id and bchid=@bchid", dt, "@id", CInt(sluStoitm.EditValue), "@bchid", gnBchid)
        If dt.Rows.Count = 0 Then Exit Sub
        Dim szCode As String = mdUtil.mdStr(dt.Rows(0)("stoitmCode")).Trim
        Dim szName As String = mdUtil.mdStr(dt.Rows(0)("stoitmName")).Trim
        For Each szX As String In lstX
            For Each szY As String In lstY
                ' For example name "Shirt", code "SH", X "S" and Y "Red" give "Shirt S Red" and
                ' "SH-S-Red". Trim only affects the ends of the name.
                _dtList.Rows.Add((szName & " " & szX & " " & szY).Trim, szCode & "-" & szX & If(szY = "", "", "-" & szY))
            Next
        Next
        clsLV.LVAutoColumn(dgLV)
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If _dtList.Rows.Count = 0 Then Exit Sub
        ' Save returns False on failure, so the dialog stays open, but items committed before the
        ' failure remain in the table.
        If Save() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' One transaction per new item, under the stock item lock; the first failure stops, items
    ''' saved before it stay.
    ''' </summary>
    Private Function Save() As Boolean
        Dim dtBase As New DataTable
        ' The whole base row is read so that each of its columns can be copied into the new items.
        mdSQLFillParam(" Select * from TStoItmAcc where stoitmid=@id and bchid=@bchid", dtBase, "@id", CInt(sluStoitm.EditValue), "@bchid", gnBchid)
        If dtBase.Rows.Count = 0 Then Return False
        Dim drBase As DataRow = dtBase.Rows(0)
        ' Names are lower case because they are compared with ToLower. These columns are set
        ' explicitly below, set per branch, or left to the server.
        Dim lstSkip As New List(Of String)(New String() {"stoitmid", "bchid", "stoitmname", "stoitmrcpname", "stoitmcode", "stoitmbarcode", "stoitmplu", "stoitmrowver", "stoitmcreatedate", "stoitmsyncflag"})

        Dim lstBch As New List(Of Integer)
        ' Outside HQ, or at HQ when no group rows were loaded, only the current branch is written.
        If gnBchid = 9999 AndAlso _dtGrpEdit IsNot Nothing AndAlso _dtGrpEdit.Rows.Count > 0 Then
            For i As Integer = 0 To _dtGrpEdit.Rows.Count - 1
                lstBch.Add(_dtGrpEdit.Rows(i)("bchid"))
            Next
        Else
            lstBch.Add(gnBchid)
        End If

        pbProgress.Visible = True
        pbProgress.Minimum = 0
        pbProgress.Maximum = _dtList.Rows.Count
        pbProgress.Value = 0
        mdUtil.mdWait(True)
        Dim nNew As Integer = 0
        ' Each preview row becomes its own SQL batch and its own transaction.
        For x As Integer = 0 To _dtList.Rows.Count - 1
            pbProgress.Value = x + 1
            ' Repaints the form so the progress bar moves while the loop keeps the UI thread busy.
            Me.Update()

            Dim szCol As String = ""
            Dim szVal As String = ""
            Dim szSet As String = ""
            Dim aParam As New List(Of Object)
            ' The value is the T-SQL variable @stoitmid, which is computed inside the batch and is
            ' not a parameter.
            mdDBUtil.mdDBInstString(szCol, szVal, "stoitmid", "@stoitmid", szSet, True)
            mdDBUtil.mdDBInstString(szCol, szVal, "stoitmName", mdSQLAddParam(aParam, CStr(_dtList.Rows(x)("Name"))), szSet, True)
            mdDBUtil.mdDBInstString(szCol, szVal, "stoitmRcpName", mdSQLAddParam(aParam, CStr(_dtList.Rows(x)("Name"))), szSet, True)
            mdDBUtil.mdDBInstString(szCol, szVal, "stoitmCode", mdSQLAddParam(aParam, CStr(_dtList.Rows(x)("stoitmCode"))), szSet, True)
            mdDBUtil.mdDBInstString(szCol, szVal, "stoitmBarCode", mdSQLAddParam(aParam, ""), szSet, True)
            mdDBUtil.mdDBInstString(szCol, szVal, "stoitmPLU", mdSQLAddParam(aParam, ""), szSet, True)
            mdDBUtil.mdDBInstString(szCol, szVal, "stoitmSyncFlag", mdSQLAddParam(aParam, 0), szSet, True)
            ' GETDATE() is passed as SQL text, so the server sets the creation time.
            mdDBUtil.mdDBInstString(szCol, szVal, "stoitmCreateDate", "GETDATE()", szSet, True)
            ' Every other base column except binary ones is copied as a parameter, so each new
            ' item inherits the base item's values.
            For Each col As DataColumn In dtBase.Columns
                If lstSkip.Contains(col.ColumnName.ToLower) OrElse col.DataType Is GetType(Byte()) Then Continue For
                mdDBUtil.mdDBInstString(szCol, szVal, col.ColumnName, mdSQLAddParam(aParam, drBase(col)), szSet, True)
            Next

            Dim szSQL As String = ""
            szSQL &= " declare @stoitmid int " & vbCrLf
            szSQL &= " declare @Count int " & vbCrLf
            szSQL &= " begin transaction " & vbCrLf
            szSQL &= " EXEC sp_getapplock @Resource = 'mutexStockItem',@LockMode = 'Exclusive',@LockOwner = 'Transaction',@LockTimeout = 10000 " & vbCrLf
            ' An item counts as existing only when both its name and its code match in the current
            ' branch. A row that matches just one of them is still inserted.
            szSQL &= " select @Count=(Select count(*) From TStoItmAcc Where stoitmName=" & mdSQLAddParam(aParam, _dtList.Rows(x)("Name")) & " AND stoitmCode=" & mdSQLAddParam(aParam, _dtList.Rows(x)("stoitmCode")) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & ") " & vbCrLf
            ' A duplicate makes the batch return 0, which Save counts as skipped and not as a
            ' failure.
            szSQL &= " if @Count>0 BEGIN ROLLBACK TRANSACTION select 0 RETURN END " & vbCrLf
            ' The new id is the highest id of the current branch below the cast limit plus one, or
            ' 1 when there is none. For example a maximum of 120 gives 121. The same id is used
            ' for every branch in lstBch.
            szSQL &= " select @stoitmid=(ISNULL((Select max(stoitmid) From TStoItmAcc where bchid=" & mdSQLAddParam(aParam, gnBchid) & " AND stoitmid<CAST(0x7FFFFBFF as int)),0))+1 " & vbCrLf
            For Each nBchid As Integer In lstBch
                ' Copies are made so each branch adds its own bchid to fresh strings. Without them
                ' the bchid column would pile up across branches.
                Dim szColBch As String = szCol
                Dim szValBch As String = szVal
                mdDBUtil.mdDBInstString(szColBch, szValBch, "bchid", mdSQLAddParam(aParam, nBchid), "|", True)
                mdSqlTSql.mdSQLTransInsert(szSQL, "TStoItmAcc", szColBch, szValBch)
                ' Delete-then-insert leaves exactly one moving-average row per item and branch,
                ' priced from the base item.
                szSQL &= " DELETE FROM TStoItmMvg where stoitmid=@stoitmid AND bchid=" & mdSQLAddParam(aParam, nBchid) & vbCrLf
                szSQL &= " Insert Into TStoItmMvg(stoitmid,stoitmMvAvg,stoitmCostPrice,bchid) Values (@stoitmid," & mdSQLAddParam(aParam, mdUtil.mdVal(drBase("stoitmMvAvg"))) & "," & mdSQLAddParam(aParam, mdUtil.mdVal(drBase("stoitmCostPrice"))) & "," & mdSQLAddParam(aParam, nBchid) & ") ; " & vbCrLf
                If gnBchid = 9999 Then mdDBUtil.mdDBUpdateChangeTable(szSQL, "TStoItmAcc", mdSQLAddParam(aParam, nBchid))
            Next
            szSQL &= " COMMIT TRANSACTION " & vbCrLf
            szSQL &= " Select @stoitmid " & vbCrLf

            ' An Integer id means the row was saved, 0 means a duplicate, and a String is shown as
            ' an error message.
            Dim oRet As Object = mdSQLTransEndRetParam(szSQL, aParam.ToArray)
            If Not (TypeOf oRet Is Integer) OrElse CInt(oRet) < 0 Then
                mdUtil.mdWait(False)
                pbProgress.Visible = False
                MsgBox(If(TypeOf oRet Is String, CStr(oRet), mdTools.mdGetLangString("Global", "SaveFail", "Save Fail.")), MsgBoxStyle.Exclamation)
                Return False
            End If
            ' Only positive results count, so duplicates do not add to the reported total.
            If CInt(oRet) > 0 Then nNew += 1
        Next
        mdUtil.mdWait(False)
        pbProgress.Visible = False
        ' Sync runs only when at least one item was inserted.
        If nNew > 0 Then clsCommon.DoSyncNow()
        MsgBox(nNew & " " & mdTools.mdGetLangString(Me.Name, "ItemsGenerated", "item(s) generated."), MsgBoxStyle.Information)
        Return True
    End Function

End Class
