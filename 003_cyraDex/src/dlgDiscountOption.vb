''' <summary>
''' The most discount each user of this branch may give at the POS (TDscntOption): an amount and
''' a percent. The POS reads the row of the signed-in user; Admin has no limit there and is not
''' listed.
''' </summary>
Public Class dlgDiscountOption

    ''' <summary>
    ''' One row per active user of the branch other than Admin, holding both limits. Save rewrites
    ''' every row, whether edited or not.
    ''' </summary>
    Private _dtList As New DataTable

    Private Sub dlgDiscountOption_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgDiscountOption))

        InitList()
        DispDetail()
    End Sub

    Private Sub InitList()
        dgLV.RowHeadersVisible = False
        ' Cell selection is used, because each limit is edited in its own cell.
        dgLV.SelectionMode = DataGridViewSelectionMode.CellSelect
        dgLV.AllowUserToResizeRows = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)

        _dtList.Columns.Add("usrid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("usrName", Type.GetType("System.String"))
        ' The amount is Decimal and the percent Double, the same types Save converts to before
        ' sending.
        _dtList.Columns.Add("dscntoptionMaxMoney", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("dscntoptionMaxPercent", Type.GetType("System.Double"))
        dgLV.DataSource = _dtList

        dgLV.Columns("usrid").Visible = False
        ' User names come from TUser and cannot be changed here.
        dgLV.Columns("usrName").ReadOnly = True
        dgLV.Columns("usrName").HeaderText = mdTools.mdGetLangString(Me.Name, "User", "User")
        dgLV.Columns("dscntoptionMaxMoney").HeaderText = mdTools.mdGetLangString(Me.Name, "MaxAmount", "Max Amount")
        ' Amounts show with grouping and two decimals: 1234.5 shows as "1,234.50".
        dgLV.Columns("dscntoptionMaxMoney").DefaultCellStyle.Format = "#,##0.00"
        dgLV.Columns("dscntoptionMaxMoney").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("dscntoptionMaxPercent").HeaderText = mdTools.mdGetLangString(Me.Name, "MaxPercent", "Max Percent (%)")
        dgLV.Columns("dscntoptionMaxPercent").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub

    Private Sub DispDetail()
        Dim szSQL As String = ""
        ' Users with no row yet show 0, which allows no discount.
        szSQL &= " SELECT a.usrid, a.usrName, ISNULL(b.dscntoptionMaxMoney,0) as dscntoptionMaxMoney, ISNULL(b.dscntoptionMaxPercent,0) as dscntoptionMaxPercent "
        ' The join matches on both user and branch, so limits stored for another branch are not
        ' shown.
        szSQL &= " FROM TUser as a LEFT JOIN TDscntOption as b ON a.usrid=b.usrid AND a.bchid=b.bchid "
        szSQL &= " WHERE a.bchid=@bchid AND a.usrActive=1 AND a.usrName<>N'Admin' ORDER BY a.usrName "
        _dtList.Clear()
        mdSQLFillParam(szSQL, _dtList, "@bchid", gnBchid)
        clsLV.LVAutoColumn(dgLV)
    End Sub

    ''' <summary>
    ''' Raised when typed text does not convert to the column type, such as letters in an amount.
    ''' The message is shown in place of the grid's own error handling.
    ''' </summary>
    Private Sub dgLV_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgLV.DataError
        MsgBox(mdTools.mdGetLangString("Global", "InvalidValue", "Invalid value."), MsgBoxStyle.Exclamation)
        e.Cancel = True
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Commits the cell being typed, so its value is in the row before Save checks it.
        dgLV.EndEdit()
        If Not Save() Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Replaces every user's row of this branch in one transaction.
    ''' </summary>
    Private Function Save() As Boolean
        For Each dr As DataRow In _dtList.Rows
            ' mdVal reads each cell as a number. The percent must be within 0 to 100 and the
            ' amount must not be negative, so 120 or -5 stops the save and names the user.
            If mdUtil.mdVal(dr("dscntoptionMaxPercent")) < 0 OrElse mdUtil.mdVal(dr("dscntoptionMaxPercent")) > 100 OrElse mdUtil.mdVal(dr("dscntoptionMaxMoney")) < 0 Then
                MsgBox(mdTools.mdGetLangString("Global", "InvalidValue", "Invalid value.") & " " & dr("usrName"), MsgBoxStyle.Exclamation)
                Return False
            End If
        Next

        Dim szSQL As String = ""
        Dim aParam As New List(Of Object)
        szSQL &= " begin transaction " & vbCrLf
        ' Every row of the branch is deleted first, then one row is inserted per listed user.
        ' Users no longer listed (inactive, or Admin) end up with no row.
        mdSqlTSql.mdSQLTransDelete(szSQL, "TDscntOption", "bchid=" & mdSQLAddParam(aParam, gnBchid))
        For Each dr As DataRow In _dtList.Rows
            Dim szFields As String = ""
            Dim szValues As String = ""
            Dim szSet As String = ""
            mdDBUtil.mdDBInstString(szFields, szValues, "bchid", mdSQLAddParam(aParam, gnBchid), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "usrid", mdSQLAddParam(aParam, dr("usrid")), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "dscntoptionMaxMoney", mdSQLAddParam(aParam, CDec(mdUtil.mdVal(dr("dscntoptionMaxMoney")))), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "dscntoptionMaxPercent", mdSQLAddParam(aParam, CDbl(mdUtil.mdVal(dr("dscntoptionMaxPercent")))), szSet, True)
            mdSqlTSql.mdSQLTransInsert(szSQL, "TDscntOption", szFields, szValues)
        Next
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        szSQL &= " select 1 " & vbCrLf

        mdUtil.mdWait(True)
        Dim oRet As Object = mdSQLTransEndRetParam(szSQL, aParam.ToArray)
        mdUtil.mdWait(False)

        ' Only a positive integer result counts as saved. Any other answer, text included, gets
        ' the general failure message.
        If TypeOf oRet Is Integer AndAlso CInt(oRet) > 0 Then
            clsCommon.DoSyncNow()
            Return True
        End If
        MsgBox(mdTools.mdGetLangString("Global", "SaveFail", "Save Fail."), MsgBoxStyle.Exclamation)
        Return False
    End Function

End Class
