''' <summary>
''' Stock category info (TStoItmCat): name, description, button colours and active. _nId 0 adds a
''' category to department _nKtnId; on OK _nId holds the saved id. A name may be used once per
''' department.
''' </summary>
Public Class dlgCatInfo

    ''' <summary>
    ''' Loads one stock category of the current branch when _nId is not 0, and on OK saves it as a
    ''' single parameterized SQL batch. The batch first counts other categories that have the same
    ''' name in the same department and branch. If any exist, it returns a message string. Otherwise
    ''' it inserts or updates inside a transaction and returns the category id. OK_Button_Click
    ''' tells these outcomes apart by the type of the value returned: an Integer id closes the
    ''' dialog, a String is shown as the message, and anything else is reported as a save failure.
    ''' </summary>
    Public _nId As Integer = 0
    Public _nKtnId As Integer = 0

    Private Sub dlgCatInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Stock Category Info"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgCatInfo))

        ckActive.Checked = True
        ' A new category starts active, with the colour button as designed.
        If _nId <> 0 Then
            Dim dt As New DataTable
            mdSQLFillParam(" SELECT * FROM TStoItmCat WHERE stoitmCatid=@id AND bchid=@bchid", dt, "@id", _nId, "@bchid", gnBchid)
            If dt.Rows.Count > 0 Then
                Dim dr As DataRow = dt.Rows(0)
                ' When editing, the department comes from the stored row and replaces whatever the
                ' caller set, so the duplicate check uses the stored department.
                _nKtnId = CInt(mdUtil.mdVal(dr("ktnid")))
                txtName.Text = mdUtil.mdStr(dr("stoitmCatName"))
                txtDesp.Text = mdUtil.mdStr(dr("stoitmCatDesp"))
                ' A null active flag is read as active.
                ckActive.Checked = dr("stoitmCatActive") Is DBNull.Value OrElse CBool(dr("stoitmCatActive"))
                ' Colours are stored as ARGB integers. A null value leaves the button's current
                ' colour in place.
                If dr("stoitmCatBackColor") IsNot DBNull.Value Then btColor.BackColor = Color.FromArgb(CInt(dr("stoitmCatBackColor")))
                If dr("stoitmCatForeColor") IsNot DBNull.Value Then btColor.ForeColor = Color.FromArgb(CInt(dr("stoitmCatForeColor")))
            End If
        End If
    End Sub

    Private Sub btColor_Click(sender As Object, e As EventArgs) Handles btColor.Click
        Dim dlg As New dlgColor
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            ' When the colour dialog returns no active button, the button resets to the form's own
            ' colours.
            If dlg._btActive Is Nothing Then
                btColor.ForeColor = Me.ForeColor
                btColor.BackColor = Me.BackColor
            Else
                btColor.ForeColor = dlg._btActive.ForeColor
                btColor.BackColor = dlg._btActive.BackColor
            End If
        End If
        dlg.Dispose()
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If txtName.Text.Trim = "" Then
            MsgBox(mdTools.mdGetLangString("Global", "NameCannotEmpty", "Name cannot empty."), MsgBoxStyle.Exclamation)
            txtName.Focus()
            Exit Sub
        End If

        Dim szFields As String = ""
        Dim szValues As String = ""
        Dim szSet As String = ""
        Dim aParam As New List(Of Object)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoitmCatName", mdSQLAddParam(aParam, txtName.Text.Trim), szSet, True)
        ' An empty description is saved as the name.
        mdDBUtil.mdDBInstString(szFields, szValues, "stoitmCatDesp", mdSQLAddParam(aParam, If(txtDesp.Text.Trim = "", txtName.Text.Trim, txtDesp.Text.Trim)), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoitmCatActive", mdSQLAddParam(aParam, If(ckActive.Checked, 1, 0)), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoitmCatBackColor", mdSQLAddParam(aParam, btColor.BackColor.ToArgb), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "stoitmCatForeColor", mdSQLAddParam(aParam, btColor.ForeColor.ToArgb), szSet, True)

        Dim szSQL As String = ""
        szSQL &= " declare @stoitmCatid int " & vbCrLf
        szSQL &= " declare @Count int " & vbCrLf
        ' Excluding stoitmCatid equal to _nId means a new category (_nId 0) is checked against
        ' every category, while an edited one is not counted against itself and can keep its name.
        szSQL &= " select @Count=(Select count(*) From TStoItmCat Where stoitmCatName=" & mdSQLAddParam(aParam, txtName.Text.Trim) & " and ktnid=" & mdSQLAddParam(aParam, _nKtnId) & " and stoitmCatid<>" & mdSQLAddParam(aParam, _nId) & " and bchid=" & mdSQLAddParam(aParam, gnBchid) & ") " & vbCrLf
        ' RETURN ends the batch before the transaction begins, so nothing is written and the only
        ' result is the message string.
        szSQL &= " if @Count>0 BEGIN select " & mdSQLAddParam(aParam, mdTools.mdGetLangString("Global", "NameAlreadyExist", "Name already exist.")) & " RETURN END " & vbCrLf
        szSQL &= " begin transaction " & vbCrLf
        If _nId = 0 Then
            ' The new id is the highest stoitmCatid in the whole table plus one, with no branch
            ' filter. For example, a maximum of 41 gives 42, and stoitmCatIndex gets the same
            ' value.
            szSQL &= " select @stoitmCatid=(ISNULL((Select max(stoitmCatid) From TStoItmCat),0))+1 " & vbCrLf
            mdDBUtil.mdDBInstString(szFields, szValues, "stoitmCatid", "@stoitmCatid", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "stoitmCatIndex", "@stoitmCatid", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "ktnid", mdSQLAddParam(aParam, _nKtnId), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "bchid", mdSQLAddParam(aParam, gnBchid), szSet, True)
            mdSqlTSql.mdSQLTransInsert(szSQL, "TStoItmCat", szFields, szValues)
        Else
            szSQL &= " select @stoitmCatid=" & mdSQLAddParam(aParam, _nId) & vbCrLf
            ' The update is limited to this id in the current branch.
            mdSqlTSql.mdSQLTransSet(szSQL, "TStoItmCat", szSet, "stoitmCatid=@stoitmCatid and bchid=" & mdSQLAddParam(aParam, gnBchid))
        End If
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        szSQL &= " select @stoitmCatid " & vbCrLf

        Dim oRet As Object = mdSQLTransEndRetParam(szSQL, aParam.ToArray)
        If TypeOf oRet Is Integer AndAlso CInt(oRet) > 0 Then
            _nId = CInt(oRet)
            ' A sync is started only after a positive id comes back.
            clsCommon.DoSyncNow()
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        ElseIf TypeOf oRet Is String Then
            MsgBox(oRet, MsgBoxStyle.Exclamation)
        Else
            MsgBox(mdTools.mdGetLangString("Global", "SaveFail", "Save Fail."), MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
