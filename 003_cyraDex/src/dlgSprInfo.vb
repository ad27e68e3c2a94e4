''' <summary>
''' Supplier info (TCstSpr). _id 0 adds a supplier, whose name starts as _szSprDisp; otherwise the
''' supplier _id is edited. On OK, _id holds the saved id and _szSprDisp the saved name. _bCst
''' marks a new record as a customer account (cstsprIsCst). At HQ (branch 9999) the supplier is
''' written for every branch of the group, as frmSprList deletes it.
''' </summary>
Public Class dlgSprInfo

    ''' <summary>
    ''' Works both ways. 0 before the dialog is shown means a new supplier. After OK it holds the id
    ''' the batch returned, which for a new supplier is the id just assigned.
    ''' </summary>
    Public _id As Integer = 0
    ''' <summary>
    ''' Before the dialog is shown, this is the starting name of a new supplier. After OK it is the
    ''' trimmed name from txtName, not the display name.
    ''' </summary>
    Public _szSprDisp As String = ""
    ''' <summary>
    ''' Used as given only for a new record. When an existing supplier is loaded, DispDetail
    ''' overwrites it from cstsprIsCst, so Save writes the stored flag back unchanged.
    ''' </summary>
    Public _bCst As Boolean = False

    ''' <summary>
    ''' Filled only at HQ (gnBchid 9999), with the branch ids listed under it. Save writes the
    ''' supplier once for each of them.
    ''' </summary>
    Private _dtGrpEdit As DataTable

    Private Sub dlgSprInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgSprInfo))

        If gnBchid = 9999 Then
            _dtGrpEdit = New DataTable
            mdSqlComm.mdSQLFillData(" SELECT bchinfoid as bchid FROM TBchInfo WHERE bchid=9999 ", _dtGrpEdit, False, Nothing)
        End If

        ' A new supplier starts active; DispDetail replaces this with the stored flag.
        ckActive.Checked = True
        If _id = 0 Then
            txtName.Text = _szSprDisp
            txtDisp.Text = _szSprDisp
        Else
            DispDetail()
        End If
    End Sub

    Private Sub DispDetail()
        Dim dt As New DataTable
        ' Reads the supplier of this branch only. If no row is found, the form keeps the state set
        ' in Load.
        mdSQLFillParam(" SELECT * FROM TCstSpr WHERE cstsprid=@id AND bchid=@bchid", dt, "@id", _id, "@bchid", gnBchid)
        If dt.Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = dt.Rows(0)
        txtName.Text = mdUtil.mdStr(dr("cstsprName"))
        txtDisp.Text = mdUtil.mdStr(dr("cstsprDisp"))
        txtRegNo.Text = mdUtil.mdStr(dr("cstsprCmpRegNo"))
        txtGSTNo.Text = mdUtil.mdStr(dr("cstsprGSTNo"))
        txtDebtorCode.Text = mdUtil.mdStr(dr("cstsprDebtorCode"))
        txtTel.Text = mdUtil.mdStr(dr("cstsprTel"))
        txtFax.Text = mdUtil.mdStr(dr("cstsprFax"))
        txtEmail.Text = mdUtil.mdStr(dr("cstsprEmail"))
        txtAddr1.Text = mdUtil.mdStr(dr("cstsprInvAddr1"))
        txtAddr2.Text = mdUtil.mdStr(dr("cstsprInvAddr2"))
        txtAddr3.Text = mdUtil.mdStr(dr("cstsprInvAddr3"))
        txtAddr4.Text = mdUtil.mdStr(dr("cstsprInvAddr4"))
        txtAddr5.Text = mdUtil.mdStr(dr("cstsprInvAddr5"))
        ' A NULL flag reads as False, both here and for _bCst.
        ckActive.Checked = dr("cstsprActive") IsNot DBNull.Value AndAlso CBool(dr("cstsprActive"))
        _bCst = dr("cstsprIsCst") IsNot DBNull.Value AndAlso CBool(dr("cstsprIsCst"))
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Save shows its own messages; on False the dialog stays open.
        If Not Save() Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' One batch: the name must be unused by another supplier of the branch; a new supplier
    ''' takes the highest id plus one.
    ''' </summary>
    Private Function Save() As Boolean
        If txtName.Text.Trim = "" Then
            MsgBox(mdTools.mdGetLangString("Global", "NameCannotEmpty", "Name cannot empty."), MsgBoxStyle.Exclamation)
            txtName.Focus()
            Return False
        End If
        ' An empty display name takes the trimmed name, and the box is updated so the user sees
        ' what is saved.
        If txtDisp.Text.Trim = "" Then txtDisp.Text = txtName.Text.Trim

        Dim lstBch As New List(Of Integer)
        ' At HQ the group's branches replace HQ in the list. If the group list came back empty,
        ' only HQ's own row is written.
        If gnBchid = 9999 AndAlso _dtGrpEdit IsNot Nothing AndAlso _dtGrpEdit.Rows.Count > 0 Then
            For i As Integer = 0 To _dtGrpEdit.Rows.Count - 1
                lstBch.Add(_dtGrpEdit.Rows(i)("bchid"))
            Next
        Else
            lstBch.Add(gnBchid)
        End If

        Dim szFields As String = ""
        Dim szValues As String = ""
        Dim szSet As String = ""
        Dim aParam As New List(Of Object)
        ' The same calls fill szFields and szValues, used by the insert below, and szSet, used by
        ' the update, so add and edit share one set of field values.
        mdDBUtil.mdDBInstString(szFields, szValues, "cstsprName", mdSQLAddParam(aParam, txtName.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstsprDisp", mdSQLAddParam(aParam, txtDisp.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstsprCmpRegNo", mdSQLAddParam(aParam, txtRegNo.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstsprGSTNo", mdSQLAddParam(aParam, txtGSTNo.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstsprDebtorCode", mdSQLAddParam(aParam, txtDebtorCode.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstsprTel", mdSQLAddParam(aParam, txtTel.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstsprFax", mdSQLAddParam(aParam, txtFax.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstsprEmail", mdSQLAddParam(aParam, txtEmail.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstsprInvAddr1", mdSQLAddParam(aParam, txtAddr1.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstsprInvAddr2", mdSQLAddParam(aParam, txtAddr2.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstsprInvAddr3", mdSQLAddParam(aParam, txtAddr3.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstsprInvAddr4", mdSQLAddParam(aParam, txtAddr4.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstsprInvAddr5", mdSQLAddParam(aParam, txtAddr5.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstsprActive", mdSQLAddParam(aParam, If(ckActive.Checked, 1, 0)), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstsprIsCst", mdSQLAddParam(aParam, If(_bCst, 1, 0)), szSet, True)

        Dim szSQL As String = ""
        szSQL &= " declare @cstsprid int " & vbCrLf
        szSQL &= " declare @Count int " & vbCrLf
        ' The name check runs before the transaction. If another supplier id in the current branch
        ' already has the name, the batch returns the message text and stops. For a new supplier
        ' _id is 0, so every supplier with that name counts.
        szSQL &= " select @Count=(Select count(*) From TCstSpr Where cstsprName=" & mdSQLAddParam(aParam, txtName.Text.Trim) & " AND cstsprid<>" & mdSQLAddParam(aParam, _id) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & ") " & vbCrLf
        szSQL &= " if @Count>0 BEGIN select " & mdSQLAddParam(aParam, mdTools.mdGetLangString("Global", "NameAlreadyExist", "Name already exist.")) & " RETURN END " & vbCrLf
        szSQL &= " begin transaction " & vbCrLf
        If _id = 0 Then
            ' The new id is the largest cstsprid in the whole table, across all branches, plus
            ' one. The same id then serves every branch copy; with a maximum of 57, the supplier
            ' is 58 in each branch.
            szSQL &= " select @cstsprid=(ISNULL((Select max(cstsprid) From TCstSpr),0))+1 " & vbCrLf
            ' "@cstsprid" goes in as SQL text rather than as a parameter, so each insert reads the
            ' variable set just above.
            mdDBUtil.mdDBInstString(szFields, szValues, "cstsprid", "@cstsprid", szSet, True)
            For Each nBchid As Integer In lstBch
                ' Copies are taken so each branch's insert adds only its own bchid, instead of
                ' piling bchids onto the shared lists.
                Dim szF As String = szFields
                Dim szV As String = szValues
                mdDBUtil.mdDBInstString(szF, szV, "bchid", mdSQLAddParam(aParam, nBchid), "|", True)
                mdSqlTSql.mdSQLTransInsert(szSQL, "TCstSpr", szF, szV)
                ' At HQ each branch written is also passed to mdDBUpdateChangeTable for TCstSpr.
                If gnBchid = 9999 Then mdDBUtil.mdDBUpdateChangeTable(szSQL, "TCstSpr", mdSQLAddParam(aParam, nBchid))
            Next
        Else
            ' An edit keeps its id, and the update matches it in each branch of lstBch.
            szSQL &= " select @cstsprid=" & mdSQLAddParam(aParam, _id) & vbCrLf
            For Each nBchid As Integer In lstBch
                mdSqlTSql.mdSQLTransSet(szSQL, "TCstSpr", szSet, "cstsprid=@cstsprid and bchid=" & mdSQLAddParam(aParam, nBchid))
                If gnBchid = 9999 Then mdDBUtil.mdDBUpdateChangeTable(szSQL, "TCstSpr", mdSQLAddParam(aParam, nBchid))
            Next
        End If
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        ' On success the batch returns the new or edited id; the name clash returned its message
        ' text earlier instead.
        szSQL &= " select @cstsprid " & vbCrLf

        mdUtil.mdWait(True)
        Dim oRet As Object = mdSQLTransEndRetParam(szSQL, aParam.ToArray)
        mdUtil.mdWait(False)

        ' An Integer above zero is the saved id, and a String is the name-clash message. Anything
        ' else shows the save failure.
        If TypeOf oRet Is Integer AndAlso CInt(oRet) > 0 Then
            _id = CInt(oRet)
            _szSprDisp = txtName.Text.Trim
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
