''' <summary>
''' Phone numbers of this branch that must not get SMS (TSmsBlock). Numbers are added with the box above the list
''' and removed with Delete; OK writes the list.
''' </summary>
Public Class dlgSmsBlockList

    ''' <summary>
    ''' Holds the branch's blocked numbers as loaded. Rows added or deleted in the dialog keep their
    ''' RowState until OK, which writes only the Added and Deleted rows.
    ''' </summary>
    Private _dtList As New DataTable

    Private Sub dlgSmsBlockList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgSmsBlockList))

        dgLV.RowHeadersVisible = False
        dgLV.ReadOnly = True
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = True
        dgLV.AllowUserToResizeRows = False

        ' Only rows of the current branch gnBchid are loaded, so the list and the deletes in OK
        ' stay within this branch.
        mdSQLFillParam(" SELECT smsblockNumber FROM TSmsBlock WHERE bchid=@bchid ORDER BY smsblockNumber ", _dtList, "@bchid", gnBchid)
        ' An empty table still needs its column for the grid and for new numbers.
        If Not _dtList.Columns.Contains("smsblockNumber") Then _dtList.Columns.Add("smsblockNumber", Type.GetType("System.String"))
        ' AcceptChanges marks the loaded rows Unchanged, so OK_Button_Click writes only the rows
        ' added or deleted after this point.
        _dtList.AcceptChanges()
        dgLV.DataSource = _dtList
        dgLV.Columns("smsblockNumber").HeaderText = mdTools.mdGetLangString(Me.Name, "PhoneNumber", "Phone Number")
        dgLV.Columns("smsblockNumber").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        ' Spaces and dashes are removed before the compare, so "012-345 678" is checked and stored
        ' as "012345678". A box left empty or blank adds nothing.
        Dim szNum As String = txtNumber.Text.Trim.Replace(" ", "").Replace("-", "")
        If szNum = "" Then Exit Sub
        ' Deleted rows are skipped because their current value can no longer be read. A number
        ' deleted and then typed again is added as a new row, and the batch both deletes and
        ' inserts it.
        For Each dr As DataRow In _dtList.Rows
            If dr.RowState <> DataRowState.Deleted AndAlso CStr(dr("smsblockNumber")) = szNum Then
                MsgBox(mdTools.mdGetLangString("Global", "AlreadyExist", "Already exist."), MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Next
        _dtList.Rows.Add(szNum)
        txtNumber.Text = ""
        txtNumber.Focus()
    End Sub

    Private Sub txtNumber_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNumber.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the box adds the number through the same checks as the Add button.
            e.SuppressKeyPress = True
            btAdd.PerformClick()
        End If
    End Sub

    Private Sub btDel_Click(sender As Object, e As EventArgs) Handles btDel.Click
        For Each row As DataGridViewRow In dgLV.SelectedRows
            ' Delete removes a row added in this session from the table outright. On a loaded row
            ' it only marks the row Deleted, which OK turns into a delete.
            CType(row.DataBoundItem, DataRowView).Row.Delete()
        Next
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Dim szSQL As String = ""
        Dim aParam As New List(Of Object)
        ' The deletes and inserts are collected into one batch between begin and COMMIT, with
        ' every value passed as a parameter in aParam.
        szSQL &= " begin transaction " & vbCrLf
        For Each dr As DataRow In _dtList.Rows
            If dr.RowState = DataRowState.Deleted Then
                ' The Original version is read because a deleted row has no current value. The
                ' delete is limited to that number and to the current branch.
                mdSqlTSql.mdSQLTransDelete(szSQL, "TSmsBlock", "smsblockNumber=" & mdSQLAddParam(aParam, mdUtil.mdStr(dr("smsblockNumber", DataRowVersion.Original))) & " and bchid=" & mdSQLAddParam(aParam, gnBchid))
            ElseIf dr.RowState = DataRowState.Added Then
                Dim szFields As String = ""
                Dim szValues As String = ""
                Dim szSet As String = ""
                ' The branch written comes from gnBchid, not from the row.
                mdDBUtil.mdDBInstString(szFields, szValues, "smsblockNumber", mdSQLAddParam(aParam, CStr(dr("smsblockNumber"))), szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "bchid", mdSQLAddParam(aParam, gnBchid), szSet, True)
                mdSqlTSql.mdSQLTransInsert(szSQL, "TSmsBlock", szFields, szValues)
            End If
        Next
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        ' The final select 1 is the batch's result.
        szSQL &= " select 1 " & vbCrLf

        Dim oRet As Object = mdSQLTransEndRetParam(szSQL, aParam.ToArray)
        ' Anything other than an Integer above zero shows the save failure and keeps the dialog
        ' open with the edits still in place.
        If Not (TypeOf oRet Is Integer AndAlso CInt(oRet) > 0) Then
            MsgBox(mdTools.mdGetLangString("Global", "SaveFail", "Save Fail."), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
