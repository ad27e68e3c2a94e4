''' <summary>
''' Stock types (TItmType) of this branch: add, rename and delete. A type still used by a stock
''' item cannot be deleted.
''' </summary>
Public Class dlgStockType

    ''' <summary>
    ''' Bound to the grid with the columns itmtypeid and itmtypeName. Each row's RowState tells Save
    ''' whether to insert, update or delete it.
    ''' </summary>
    Private _dtList As New DataTable
    ''' <summary>
    ''' Filled only at HQ, with the group's active branches. Save repeats every change once for each
    ''' branch listed here.
    ''' </summary>
    Private _dtGrpEdit As DataTable

    Private Sub dlgStockType_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgStockType))

        ' HQ (branch 9999) keeps one copy of each row for every active branch of its group.
        If gnBchid = 9999 Then
            _dtGrpEdit = New DataTable
            ' Only branches with bchinfoActive=1 are read, so inactive ones get no copy of the
            ' changes.
            mdSQLFillParam(" Select bchinfoid as bchid from TBchInfo where bchid=@bchid and bchinfoActive=1 ; ", _dtGrpEdit, "@bchid", gnBchid)
        End If

        ' InitList runs first because it creates the two columns that DispDetail fills and binds
        ' the grid to them.
        InitList()
        DispDetail()
    End Sub

    Private Sub InitList()
        dgLV.AutoGenerateColumns = True
        dgLV.RowHeadersVisible = False
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = True
        dgLV.AllowUserToResizeRows = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)

        ' The columns are built by hand so the grid has them even when the branch has no types
        ' yet.
        _dtList.Columns.Add("itmtypeid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("itmtypeName", Type.GetType("System.String"))
        dgLV.DataSource = _dtList

        ' The id stays hidden. A new row carries 0 until Save assigns it an id.
        dgLV.Columns("itmtypeid").Visible = False
        dgLV.Columns("itmtypeName").HeaderText = mdTools.mdGetLangString(Me.Name, "Name", "Name")
    End Sub

    Private Sub DispDetail()
        ' Clear empties the rows but keeps the columns built in InitList.
        _dtList.Clear()
        mdSQLFillParam(" SELECT itmtypeid, itmtypeName FROM TItmType WHERE bchid=@bchid ORDER BY itmtypeName ", _dtList, "@bchid", gnBchid)
        ' Rows read from the table count as unchanged; Save writes only what is edited after.
        _dtList.AcceptChanges()
        clsLV.LVAutoColumn(dgLV)
    End Sub

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        Dim dr As DataRow = _dtList.NewRow
        ' 0 is only a placeholder, since Save takes the id from the table's maximum. An empty name
        ' left here is caught by Save.
        dr("itmtypeid") = 0
        dr("itmtypeName") = ""
        _dtList.Rows.Add(dr)
        ' Moves the current cell to the name of the last grid row and opens it, so the user can
        ' type the name at once.
        dgLV.CurrentCell = dgLV.Rows(dgLV.Rows.Count - 1).Cells("itmtypeName")
        dgLV.BeginEdit(True)
    End Sub

    Private Sub btDel_Click(sender As Object, e As EventArgs) Handles btDel.Click
        If dgLV.SelectedRows.Count = 0 Then Exit Sub
        If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToDelete", "Are you sure to delete?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
        ' Only marked here; the rows leave the table when Save runs.
        For Each row As DataGridViewRow In dgLV.SelectedRows
            CType(row.DataBoundItem, DataRowView).Row.Delete()
        Next
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' EndEdit and EndCurrentEdit push a name still being typed into its DataRow. Without them
        ' that last edit would not show in RowState and would not be saved.
        dgLV.EndEdit()
        BindingContext(_dtList).EndCurrentEdit()
        If Not Save() Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the deleted, edited and added rows in one batch. A name left empty or used twice
    ''' keeps the dialog open; a row still in use elsewhere stops the batch with its message.
    ''' </summary>
    Private Function Save() As Boolean
        Dim lstName As New List(Of String)
        For Each dr As DataRow In _dtList.Rows
            ' Deleted rows are skipped: their names may be reused, and their current values cannot
            ' be read.
            If dr.RowState = DataRowState.Deleted Then Continue For
            Dim szName As String = If(dr("itmtypeName") Is DBNull.Value, "", CStr(dr("itmtypeName")).Trim)
            If szName = "" Then
                MsgBox(mdTools.mdGetLangString("Global", "NameCannotEmpty", "Name cannot empty."), MsgBoxStyle.Exclamation)
                Return False
            End If
            ' Names are compared trimmed and lower-cased, so "Food" and " food " count as the same
            ' name and stop the save.
            If lstName.Contains(szName.ToLower) Then
                MsgBox(mdTools.mdGetLangString("Global", "NameAlreadyExist", "Name already exist.") & " " & szName, MsgBoxStyle.Exclamation)
                Return False
            End If
            lstName.Add(szName.ToLower)
        Next

        Dim lstBch As New List(Of Integer)
        If gnBchid = 9999 Then
            ' At HQ every change is repeated for each group branch; elsewhere only the current
            ' branch is written.
            For i As Integer = 0 To _dtGrpEdit.Rows.Count - 1
                lstBch.Add(_dtGrpEdit.Rows(i)("bchid"))
            Next
        Else
            lstBch.Add(gnBchid)
        End If

        Dim szSQL As String = ""
        Dim aParam As New List(Of Object)
        szSQL &= " declare @id int " & vbCrLf
        szSQL &= " declare @Count int " & vbCrLf
        szSQL &= " begin transaction " & vbCrLf

        For Each dr As DataRow In _dtList.Rows
            If dr.RowState = DataRowState.Deleted Then
                ' A deleted row's id comes from its Original version, since its current values are
                ' gone.
                Dim nId As Integer = dr("itmtypeid", DataRowVersion.Original)
                ' The in-use check counts TStoItmAcc rows with this id in any branch. If one
                ' exists, the transaction is rolled back and the batch returns the message, so no
                ' change from this save is kept, not even ones written earlier in the batch.
                szSQL &= " select @Count=(Select count(*) From TStoItmAcc Where itmtypeid=" & mdSQLAddParam(aParam, nId) & ") " & vbCrLf
                szSQL &= " if @Count>0 BEGIN ROLLBACK TRANSACTION select " & mdSQLAddParam(aParam, mdTools.mdGetLangString(Me.Name, "AlreadyInUse", "Stock type in use. Cannot delete.")) & " RETURN END " & vbCrLf
                For Each nBchid As Integer In lstBch
                    mdSqlTSql.mdSQLTransDelete(szSQL, "TItmType", "itmtypeid=" & mdSQLAddParam(aParam, nId) & " and bchid=" & mdSQLAddParam(aParam, nBchid))
                    If gnBchid = 9999 Then mdDBUtil.mdDBUpdateChangeTable(szSQL, "TItmType", mdSQLAddParam(aParam, nBchid))
                Next
            ElseIf dr.RowState = DataRowState.Modified OrElse dr.RowState = DataRowState.Added Then
                Dim szFields As String = ""
                Dim szValues As String = ""
                Dim szSet As String = ""
                ' Modified and added rows share the field strings built here from the trimmed
                ' name.
                mdDBUtil.mdDBInstString(szFields, szValues, "itmtypeName", mdSQLAddParam(aParam, If(dr("itmtypeName") Is DBNull.Value, "", CStr(dr("itmtypeName")).Trim)), szSet, True)
                If dr.RowState = DataRowState.Added Then
                    ' The maximum is read inside the batch for each added row. Two rows added in
                    ' one save therefore get consecutive ids: with a maximum of 12, the first gets
                    ' 13 and, once inserted, the second gets 14.
                    szSQL &= " select @id=(ISNULL((Select max(itmtypeid) From TItmType),0))+1 " & vbCrLf
                    mdDBUtil.mdDBInstString(szFields, szValues, "itmtypeid", "@id", szSet, True)
                    For Each nBchid As Integer In lstBch
                        ' Per-branch copies let each insert carry just its own bchid.
                        Dim szF As String = szFields
                        Dim szV As String = szValues
                        mdDBUtil.mdDBInstString(szF, szV, "bchid", mdSQLAddParam(aParam, nBchid), "|", True)
                        mdSqlTSql.mdSQLTransInsert(szSQL, "TItmType", szF, szV)
                        If gnBchid = 9999 Then mdDBUtil.mdDBUpdateChangeTable(szSQL, "TItmType", mdSQLAddParam(aParam, nBchid))
                    Next
                Else
                    For Each nBchid As Integer In lstBch
                        ' An edit matches on the row's id, which the grid keeps hidden and
                        ' unchanged, in each branch.
                        mdSqlTSql.mdSQLTransSet(szSQL, "TItmType", szSet, "itmtypeid=" & mdSQLAddParam(aParam, dr("itmtypeid")) & " and bchid=" & mdSQLAddParam(aParam, nBchid))
                        If gnBchid = 9999 Then mdDBUtil.mdDBUpdateChangeTable(szSQL, "TItmType", mdSQLAddParam(aParam, nBchid))
                    Next
                End If
            End If
        Next

        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        ' select 1 is reached only when no in-use check has already returned its message.
        szSQL &= " select 1 " & vbCrLf

        mdUtil.mdWait(True)
        Dim oRet As Object = mdSQLTransEndRetParam(szSQL, aParam.ToArray)
        mdUtil.mdWait(False)

        ' 1 means saved; a text is the reason the batch stopped.
        If TypeOf oRet Is Integer AndAlso CInt(oRet) > 0 Then
            ' The sync is started only after a successful save.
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
