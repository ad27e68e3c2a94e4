''' <summary>
''' Item price groups (TMnPriceGrp), shared by all branches: add, rename and delete. A group
''' still set on a menu item cannot be deleted.
''' </summary>
Public Class dlgMnPriceGroup

    ''' <summary>
    ''' Backing table for the grid. Each row's RowState (Added, Modified, Deleted) tells Save which
    ''' SQL statement to build for it.
    ''' </summary>
    Private _dtList As New DataTable

    Private Sub dlgMnPriceGroup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgMnPriceGroup))

        ' InitList has to run first. It creates both columns and binds the grid, so DispDetail
        ' fills a table that is already bound.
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

        _dtList.Columns.Add("mnpricegrpid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("mnpricegrpName", Type.GetType("System.String"))
        dgLV.DataSource = _dtList

        ' These grid columns exist only because AutoGenerateColumns is on and the bound table
        ' already holds both columns.
        dgLV.Columns("mnpricegrpid").Visible = False
        dgLV.Columns("mnpricegrpName").HeaderText = mdTools.mdGetLangString(Me.Name, "Name", "Name")
    End Sub

    Private Sub DispDetail()
        _dtList.Clear()
        mdSqlComm.mdSQLFillData(" SELECT mnpricegrpid, mnpricegrpName FROM TMnPriceGrp ORDER BY mnpricegrpName ", _dtList, False, Nothing)
        ' Rows read from the table count as unchanged; Save writes only what is edited after.
        _dtList.AcceptChanges()
        clsLV.LVAutoColumn(dgLV)
    End Sub

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        Dim dr As DataRow = _dtList.NewRow
        ' This id is never written. Save gives each added row max(mnpricegrpid)+1 instead.
        dr("mnpricegrpid") = 0
        dr("mnpricegrpName") = ""
        _dtList.Rows.Add(dr)
        ' The new row is last in the table, so focus goes to its name cell and editing starts at
        ' once.
        dgLV.CurrentCell = dgLV.Rows(dgLV.Rows.Count - 1).Cells("mnpricegrpName")
        dgLV.BeginEdit(True)
    End Sub

    Private Sub btDel_Click(sender As Object, e As EventArgs) Handles btDel.Click
        If dgLV.SelectedRows.Count = 0 Then Exit Sub
        If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToDelete", "Are you sure to delete?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
        ' Only marked here; the rows leave the table when Save runs.
        For Each row As DataGridViewRow In dgLV.SelectedRows
            ' Deleting a row that was added and never saved removes it outright, so Save never
            ' sees it.
            CType(row.DataBoundItem, DataRowView).Row.Delete()
        Next
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' EndEdit commits the cell being typed in, and EndCurrentEdit pushes that row edit into
        ' _dtList. Without them the last typed name could miss the validation in Save and the SQL
        ' it builds.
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
        ' Names are compared trimmed and lowercased, so "Promo " and "promo" clash and the second
        ' is rejected. Deleted rows are skipped, so their names can be reused in the same save.
        For Each dr As DataRow In _dtList.Rows
            If dr.RowState = DataRowState.Deleted Then Continue For
            Dim szName As String = If(dr("mnpricegrpName") Is DBNull.Value, "", CStr(dr("mnpricegrpName")).Trim)
            If szName = "" Then
                MsgBox(mdTools.mdGetLangString("Global", "NameCannotEmpty", "Name cannot empty."), MsgBoxStyle.Exclamation)
                Return False
            End If
            If lstName.Contains(szName.ToLower) Then
                MsgBox(mdTools.mdGetLangString("Global", "NameAlreadyExist", "Name already exist.") & " " & szName, MsgBoxStyle.Exclamation)
                Return False
            End If
            lstName.Add(szName.ToLower)
        Next

        Dim szSQL As String = ""
        Dim aParam As New List(Of Object)
        szSQL &= " declare @id int " & vbCrLf
        szSQL &= " declare @Count int " & vbCrLf
        szSQL &= " begin transaction " & vbCrLf

        For Each dr As DataRow In _dtList.Rows
            If dr.RowState = DataRowState.Deleted Then
                ' A deleted row's current values cannot be read, so its id comes from the Original
                ' version.
                Dim nId As Integer = dr("mnpricegrpid", DataRowVersion.Original)
                ' The usage count runs inside the transaction, just before the delete. If items
                ' still use the group, the batch rolls back, returns the message text, and RETURN
                ' stops every later statement.
                szSQL &= " select @Count=(Select count(*) From TMnItem Where mnpricegrpid=" & mdSQLAddParam(aParam, nId) & ") " & vbCrLf
                szSQL &= " if @Count>0 BEGIN ROLLBACK TRANSACTION select " & mdSQLAddParam(aParam, mdTools.mdGetLangString(Me.Name, "AlreadyInUse", "Price group in use. Cannot delete.")) & " RETURN END " & vbCrLf
                mdSqlTSql.mdSQLTransDelete(szSQL, "TMnPriceGrp", "mnpricegrpid=" & mdSQLAddParam(aParam, nId))
            ElseIf dr.RowState = DataRowState.Modified OrElse dr.RowState = DataRowState.Added Then
                Dim szFields As String = ""
                Dim szValues As String = ""
                Dim szSet As String = ""
                ' The name is trimmed the same way as in the validation above, so the stored name
                ' is the one that was checked.
                mdDBUtil.mdDBInstString(szFields, szValues, "mnpricegrpName", mdSQLAddParam(aParam, If(dr("mnpricegrpName") Is DBNull.Value, "", CStr(dr("mnpricegrpName")).Trim)), szSet, True)
                If dr.RowState = DataRowState.Added Then
                    ' The max is taken again for each added row, after the earlier inserts in the
                    ' batch. With a current max of 7, two new rows get 8 and 9.
                    szSQL &= " select @id=(ISNULL((Select max(mnpricegrpid) From TMnPriceGrp),0))+1 " & vbCrLf
                    mdDBUtil.mdDBInstString(szFields, szValues, "mnpricegrpid", "@id", szSet, True)
                    mdSqlTSql.mdSQLTransInsert(szSQL, "TMnPriceGrp", szFields, szValues)
                Else
                    ' Modified rows are matched by their id, which the grid hides and the user
                    ' does not edit.
                    mdSqlTSql.mdSQLTransSet(szSQL, "TMnPriceGrp", szSet, "mnpricegrpid=" & mdSQLAddParam(aParam, dr("mnpricegrpid")))
                End If
            End If
        Next

        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        ' Reached only when no delete was blocked, so 1 here is the success result.
        szSQL &= " select 1 " & vbCrLf

        mdUtil.mdWait(True)
        Dim oRet As Object = mdSQLTransEndRetParam(szSQL, aParam.ToArray)
        mdUtil.mdWait(False)

        ' 1 means saved; a text is the reason the batch stopped.
        If TypeOf oRet Is Integer AndAlso CInt(oRet) > 0 Then
            ' Sync runs only after a successful save.
            clsCommon.DoSyncNow()
            Return True
        ElseIf TypeOf oRet Is String Then
            ' This is the in-use text returned by the blocked delete.
            MsgBox(oRet, MsgBoxStyle.Exclamation)
        Else
            MsgBox(mdTools.mdGetLangString("Global", "SaveFail", "Save Fail."), MsgBoxStyle.Exclamation)
        End If
        Return False
    End Function

End Class
