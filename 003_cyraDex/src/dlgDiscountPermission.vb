''' <summary>
''' Which discounts (TDscntRef) each user of this branch may give (TDscntPermission). Pick a user,
''' tick the discounts; OK writes the ticks of every user. A row is kept for every user and
''' discount, allowed or not.
''' </summary>
Public Class dlgDiscountPermission

    ''' <summary>
    ''' Active users of the branch other than Admin. Save writes rows for each of them.
    ''' </summary>
    Private _dtUser As New DataTable
    ''' <summary>
    ''' The branch's discounts, shown as one grid row per discount.
    ''' </summary>
    Private _dtRef As New DataTable
    ''' <summary>
    ''' Every user's ticks, read from TDscntPermission and updated in memory as boxes are ticked.
    ''' Save builds its rows from this table.
    ''' </summary>
    Private _dtPerm As New DataTable
    ''' <summary>
    ''' The grid rows for the user chosen in cbUser, rebuilt each time the user changes.
    ''' </summary>
    Private _dtList As New DataTable
    ''' <summary>
    ''' Stays False until the tables and combo are bound, so events raised during binding neither
    ''' rebuild the list nor write to _dtPerm.
    ''' </summary>
    Private _bInit As Boolean = False

    Private Sub dlgDiscountPermission_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgDiscountPermission))

        Dim ds As New DataSet
        ' Three result sets come back in one call and land in ds.Tables(0) to (2) in the order
        ' written, all limited to this branch.
        mdSQLFillParam(" SELECT usrid, usrName FROM TUser WHERE bchid=@bchid AND usrActive=1 AND usrName<>N'Admin' ORDER BY usrName; " & vbCrLf &
                       " SELECT dscntrefid, dscntrefName FROM TDscntRef WHERE bchid=@bchid ORDER BY dscntrefid; " & vbCrLf &
                       " SELECT usrid, dscntrefid, dscntpermissionAllow FROM TDscntPermission WHERE bchid=@bchid; ", ds, "@bchid", gnBchid)
        _dtUser = ds.Tables(0)
        _dtRef = ds.Tables(1)
        _dtPerm = ds.Tables(2)

        _dtList.Columns.Add("dscntrefid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("dscntrefName", Type.GetType("System.String"))
        _dtList.Columns.Add("Allow", Type.GetType("System.Boolean"))
        dgLV.RowHeadersVisible = False
        dgLV.AllowUserToResizeRows = False
        dgLV.DataSource = _dtList
        dgLV.Columns("dscntrefid").Visible = False
        dgLV.Columns("dscntrefName").ReadOnly = True
        dgLV.Columns("dscntrefName").HeaderText = mdTools.mdGetLangString(Me.Name, "Discount", "Discount")
        dgLV.Columns("Allow").HeaderText = mdTools.mdGetLangString(Me.Name, "Allow", "Allow")

        ' Binding may raise SelectedIndexChanged while _bInit is still False, so the list is
        ' filled only by the DispDetail call below.
        cbUser.DataSource = _dtUser
        cbUser.DisplayMember = "usrName"
        cbUser.ValueMember = "usrid"
        _bInit = True
        DispDetail()
    End Sub

    ''' <summary>
    ''' Shows the ticks of the chosen user; a discount with no row is not allowed.
    ''' </summary>
    Private Sub DispDetail()
        _dtList.Rows.Clear()
        If cbUser.SelectedValue Is Nothing Then Exit Sub
        Dim nUsrid As Integer = CInt(cbUser.SelectedValue)
        For Each drRef As DataRow In _dtRef.Rows
            ' The filter is built from the two ids as numbers, for example "usrid=3 and
            ' dscntrefid=5", and only the first match is read.
            Dim aryPerm() As DataRow = _dtPerm.Select("usrid=" & nUsrid & " and dscntrefid=" & drRef("dscntrefid"))
            ' A missing row or a null allow value reads as not allowed.
            Dim bAllow As Boolean = aryPerm.Length > 0 AndAlso aryPerm(0)("dscntpermissionAllow") IsNot DBNull.Value AndAlso CBool(aryPerm(0)("dscntpermissionAllow"))
            _dtList.Rows.Add(drRef("dscntrefid"), drRef("dscntrefName"), bAllow)
        Next
        clsLV.LVAutoColumn(dgLV)
    End Sub

    Private Sub cbUser_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbUser.SelectedIndexChanged
        If _bInit Then DispDetail()
    End Sub

    Private Sub dgLV_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgLV.CurrentCellDirtyStateChanged
        ' A tick counts at once, not only when the cell is left.
        If dgLV.IsCurrentCellDirty Then dgLV.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub dgLV_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgLV.CellValueChanged
        ' A RowIndex below 0 is the header row.
        If Not _bInit OrElse e.RowIndex < 0 OrElse cbUser.SelectedValue Is Nothing Then Exit Sub
        Dim nUsrid As Integer = CInt(cbUser.SelectedValue)
        Dim dr As DataRow = _dtList.Rows(e.RowIndex)
        Dim aryPerm() As DataRow = _dtPerm.Select("usrid=" & nUsrid & " and dscntrefid=" & dr("dscntrefid"))
        If aryPerm.Length > 0 Then
            ' An existing permission row is updated in place. Otherwise a row is added in the
            ' query's column order (usrid, dscntrefid, allow), so each user's ticks survive
            ' changes of user until Save.
            aryPerm(0)("dscntpermissionAllow") = dr("Allow")
        Else
            _dtPerm.Rows.Add(nUsrid, dr("dscntrefid"), dr("Allow"))
        End If
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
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
        Dim szSQL As String = ""
        Dim aParam As New List(Of Object)
        szSQL &= " begin transaction " & vbCrLf
        ' Every permission row of the branch is deleted and then rebuilt, so rows for users or
        ' discounts no longer listed are removed.
        mdSqlTSql.mdSQLTransDelete(szSQL, "TDscntPermission", "bchid=" & mdSQLAddParam(aParam, gnBchid))
        ' Writes one row for each user and discount pair, so 4 users and 6 discounts write 24
        ' rows.
        For Each drUser As DataRow In _dtUser.Rows
            For Each drRef As DataRow In _dtRef.Rows
                Dim aryPerm() As DataRow = _dtPerm.Select("usrid=" & drUser("usrid") & " and dscntrefid=" & drRef("dscntrefid"))
                Dim bAllow As Boolean = aryPerm.Length > 0 AndAlso aryPerm(0)("dscntpermissionAllow") IsNot DBNull.Value AndAlso CBool(aryPerm(0)("dscntpermissionAllow"))
                Dim szFields As String = ""
                Dim szValues As String = ""
                Dim szSet As String = ""
                mdDBUtil.mdDBInstString(szFields, szValues, "bchid", mdSQLAddParam(aParam, gnBchid), szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "usrid", mdSQLAddParam(aParam, drUser("usrid")), szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "dscntrefid", mdSQLAddParam(aParam, drRef("dscntrefid")), szSet, True)
                ' The Boolean is sent as 1 or 0.
                mdDBUtil.mdDBInstString(szFields, szValues, "dscntpermissionAllow", mdSQLAddParam(aParam, If(bAllow, 1, 0)), szSet, True)
                mdSqlTSql.mdSQLTransInsert(szSQL, "TDscntPermission", szFields, szValues)
            Next
        Next
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        szSQL &= " select 1 " & vbCrLf

        mdUtil.mdWait(True)
        Dim oRet As Object = mdSQLTransEndRetParam(szSQL, aParam.ToArray)
        mdUtil.mdWait(False)

        ' Only a positive integer result counts as saved. Any other answer gets the general
        ' failure message.
        If TypeOf oRet Is Integer AndAlso CInt(oRet) > 0 Then
            clsCommon.DoSyncNow()
            Return True
        End If
        MsgBox(mdTools.mdGetLangString("Global", "SaveFail", "Save Fail."), MsgBoxStyle.Exclamation)
        Return False
    End Function

End Class
