''' <summary>
''' Customer info: _nId 0 adds a customer, otherwise customer _nId is edited; on OK _nId holds the
''' saved id. _nCstType picks a personal or company customer (cstType), _nViewType the list the
''' customer belongs to: stock-deposit customers are kept in TCstStoDpst, all others in TCst.
''' Under the "AhF7R4" key the customers live in the cloud database, where the picker reads them.
''' </summary>
Public Class dlgCstInfo

    ''' <summary>
    ''' Adds or edits one customer of the current branch. Load fills the gender list, then shows or
    ''' hides the company and contact fields by _nCstType and _nViewType, and calls DispDetail when
    ''' _nId is not 0. TableName and UseCloud both depend on _nViewType, and UseCloud also depends
    ''' on the key code; together they decide which table and which database DispDetail reads and
    ''' Save writes. Save builds one parameterized batch that checks the card number, inserts or
    ''' updates inside a transaction, and returns either the id or a message string. OK closes the
    ''' dialog only when Save returns True.
    ''' </summary>
    Public _nId As Integer = 0
    ''' <summary>
    ''' Set by the caller before the form loads. When editing, DispDetail replaces it with the
    ''' stored cstType if that column exists and is not null.
    ''' </summary>
    Public _nCstType As enumTCstType = enumTCstType.Personal
    ''' <summary>
    ''' StoDpst switches every read and write to TCstStoDpst, hides email, gender and memo, and
    ''' keeps UseCloud False.
    ''' </summary>
    Public _nViewType As enumTCstViewType = enumTCstViewType.Cst

    Private Sub dlgCstInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgCstInfo))

        cbGender.Items.Clear()
        cbGender.Items.Add(mdTools.mdGetLangString(Me.Name, "Male", "Male"))
        cbGender.Items.Add(mdTools.mdGetLangString(Me.Name, "Female", "Female"))
        cbGender.SelectedIndex = 0
        ' An unchecked birthday means none, and Save writes it as null.
        dpBirthday.Checked = False
        ckActive.Checked = True

        ' Company registration numbers belong to company customers only.
        lbRegNo.Visible = (_nCstType = enumTCstType.Company)
        txtRegNo.Visible = (_nCstType = enumTCstType.Company)
        ' Stock-deposit customers have no email, gender or memo, and Save leaves those columns out
        ' for them as well.
        lbEmail.Visible = (_nViewType <> enumTCstViewType.StoDpst)
        txtEmail.Visible = (_nViewType <> enumTCstViewType.StoDpst)
        lbGender.Visible = (_nViewType <> enumTCstViewType.StoDpst)
        cbGender.Visible = (_nViewType <> enumTCstViewType.StoDpst)
        lbMemo.Visible = (_nViewType <> enumTCstViewType.StoDpst)
        txtMemo.Visible = (_nViewType <> enumTCstViewType.StoDpst)

        If _nId <> 0 Then DispDetail()
    End Sub

    Private ReadOnly Property TableName As String
        Get
            If _nViewType = enumTCstViewType.StoDpst Then Return "TCstStoDpst"
            Return "TCst"
        End Get
    End Property

    Private ReadOnly Property UseCloud As Boolean
        Get
            ' The cloud is used only for customers outside the stock-deposit list, and only under
            ' this key code.
            Return _nViewType <> enumTCstViewType.StoDpst AndAlso clsKeyCode.GetKeyCode() = "AhF7R4"
        End Get
    End Property

    Private Sub DispDetail()
        Dim dt As New DataTable
        Dim szSQL As String = " SELECT * FROM " & TableName & " WHERE cstid=@cstid AND bchid=@bchid"
        If UseCloud Then
            mdSQLFillParamByConn(mdGetCloudSvrSQLConnectString(), szSQL, dt, "@cstid", _nId, "@bchid", gnBchid)
        Else
            mdSQLFillParam(szSQL, dt, "@cstid", _nId, "@bchid", gnBchid)
        End If
        If dt.Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = dt.Rows(0)
        txtName.Text = mdUtil.mdStr(dr("cstName"))
        txtDispName.Text = mdUtil.mdStr(dr("cstDispName"))
        txtIC.Text = mdUtil.mdStr(dr("cstIC"))
        txtTel.Text = mdUtil.mdStr(dr("cstTel"))
        txtSMS.Text = mdUtil.mdStr(dr("cstSMS"))
        txtCardNum.Text = mdUtil.mdStr(dr("cstCardNum"))
        ' cstAddr1 is read only when the column exists, so a table without it still loads with an
        ' empty first address line.
        txtAddr1.Text = If(dt.Columns.Contains("cstAddr1"), mdUtil.mdStr(dr("cstAddr1")), "")
        txtAddr2.Text = mdUtil.mdStr(dr("cstAddr2"))
        txtAddr3.Text = mdUtil.mdStr(dr("cstAddr3"))
        If dr("cstBirthday") IsNot DBNull.Value Then
            dpBirthday.Value = dr("cstBirthday")
            dpBirthday.Checked = True
        End If
        ' A null cstActive is read as inactive.
        ckActive.Checked = dr("cstActive") IsNot DBNull.Value AndAlso CBool(dr("cstActive"))
        If dt.Columns.Contains("cstType") AndAlso dr("cstType") IsNot DBNull.Value Then _nCstType = CInt(dr("cstType"))
        If _nViewType <> enumTCstViewType.StoDpst Then
            txtRegNo.Text = mdUtil.mdStr(dr("cstCmpRegNo"))
            txtEmail.Text = mdUtil.mdStr(dr("cstEmail"))
            txtMemo.Text = mdUtil.mdStr(dr("cstMemo"))
            ' A cstMale of 0 selects the first gender item and any other value selects the second.
            ' Save writes SelectedIndex back, so 0 and 1 round-trip.
            cbGender.SelectedIndex = If(mdUtil.mdVal(dr("cstMale")) = 0, 0, 1)
        End If
    End Sub

    Private Sub txtName_Leave(sender As Object, e As EventArgs) Handles txtName.Leave
        ' Suggests the display name from the name while the display name is still empty.
        If txtDispName.Text.Trim = "" Then txtDispName.Text = txtName.Text.Trim
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If Not Save() Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' A new customer takes the branch's highest cstid plus one. The card number, when given,
    ''' must not belong to another customer of the branch.
    ''' </summary>
    Private Function Save() As Boolean
        If txtName.Text.Trim = "" Then
            MsgBox(mdTools.mdGetLangString("Global", "NameCannotEmpty", "Name cannot empty."), MsgBoxStyle.Exclamation)
            txtName.Focus()
            Return False
        End If
        ' Repeats the Leave fill for the case where focus never left the name box.
        If txtDispName.Text.Trim = "" Then txtDispName.Text = txtName.Text.Trim

        Dim szFields As String = ""
        Dim szValues As String = ""
        Dim szSet As String = ""
        Dim aParam As New List(Of Object)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstName", mdSQLAddParam(aParam, txtName.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstDispName", mdSQLAddParam(aParam, txtDispName.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstIC", mdSQLAddParam(aParam, txtIC.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstTel", mdSQLAddParam(aParam, txtTel.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstSMS", mdSQLAddParam(aParam, txtSMS.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstCardNum", mdSQLAddParam(aParam, txtCardNum.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstAddr1", mdSQLAddParam(aParam, txtAddr1.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstAddr2", mdSQLAddParam(aParam, txtAddr2.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstAddr3", mdSQLAddParam(aParam, txtAddr3.Text.Trim), szSet, True)
        If dpBirthday.Checked Then
            mdDBUtil.mdDBInstString(szFields, szValues, "cstBirthday", mdSQLAddParam(aParam, dpBirthday.Value.Date), szSet, True)
        Else
            ' The literal null is put into the SQL, so saving with the box unchecked also clears a
            ' birthday that was stored before.
            mdDBUtil.mdDBInstString(szFields, szValues, "cstBirthday", "null", szSet, True)
        End If
        mdDBUtil.mdDBInstString(szFields, szValues, "cstActive", mdSQLAddParam(aParam, If(ckActive.Checked, 1, 0)), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstType", mdSQLAddParam(aParam, CInt(_nCstType)), szSet, True)
        If _nViewType <> enumTCstViewType.StoDpst Then
            ' Only company customers keep a registration number. Any other type saves an empty
            ' string, which clears a stored number.
            mdDBUtil.mdDBInstString(szFields, szValues, "cstCmpRegNo", mdSQLAddParam(aParam, If(_nCstType = enumTCstType.Company, txtRegNo.Text.Trim, "")), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "cstEmail", mdSQLAddParam(aParam, txtEmail.Text.Trim), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "cstMemo", mdSQLAddParam(aParam, txtMemo.Text.Trim), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "cstMale", mdSQLAddParam(aParam, cbGender.SelectedIndex), szSet, True)
            ' GETDATE() goes in as SQL text rather than as a parameter, so the time comes from the
            ' database server.
            mdDBUtil.mdDBInstString(szFields, szValues, "cstLastModifiedDate", "GETDATE()", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "cstLastModifiedUser", mdSQLAddParam(aParam, glUsrName), szSet, True)
        End If

        Dim szSQL As String = ""
        szSQL &= " declare @cstid int " & vbCrLf
        szSQL &= " declare @Count int " & vbCrLf
        ' The check runs only when a card number is entered, so any number of customers may have a
        ' blank card. Excluding cstid _nId lets an edited customer keep its own card.
        If txtCardNum.Text.Trim <> "" Then
            szSQL &= " select @Count=(Select count(*) From " & TableName & " Where cstCardNum=" & mdSQLAddParam(aParam, txtCardNum.Text.Trim) & " AND cstid<>" & mdSQLAddParam(aParam, _nId) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & ") " & vbCrLf
            szSQL &= " if @Count>0 BEGIN select " & mdSQLAddParam(aParam, mdTools.mdGetLangString("Global", "CardNumAlreadyExist", "Card number already exist.")) & " RETURN END " & vbCrLf
        End If
        szSQL &= " begin transaction " & vbCrLf
        If _nId = 0 Then
            szSQL &= " select @cstid=(ISNULL((Select max(cstid) From " & TableName & " where bchid=" & mdSQLAddParam(aParam, gnBchid) & "),0))+1 " & vbCrLf
            mdDBUtil.mdDBInstString(szFields, szValues, "cstid", "@cstid", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "bchid", mdSQLAddParam(aParam, gnBchid), szSet, True)
            If _nViewType <> enumTCstViewType.StoDpst Then
                ' A new customer outside the stock-deposit list gets empty strings for columns
                ' this form never shows, price group 0, and the creating user and time.
                mdDBUtil.mdDBInstString(szFields, szValues, "cstAddr4", mdSQLAddParam(aParam, ""), szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "cstAddr5", mdSQLAddParam(aParam, ""), szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "cstAddr6", mdSQLAddParam(aParam, ""), szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "cstAddr7", mdSQLAddParam(aParam, ""), szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "cstCitizen", mdSQLAddParam(aParam, ""), szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "cstRace", mdSQLAddParam(aParam, ""), szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "cstGSTNo", mdSQLAddParam(aParam, ""), szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "cstDebtorCode", mdSQLAddParam(aParam, ""), szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "cstRfidSerial", mdSQLAddParam(aParam, ""), szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "cstPriceGroup", mdSQLAddParam(aParam, 0), szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "cstCreatedUser", mdSQLAddParam(aParam, glUsrName), szSet, True)
                mdDBUtil.mdDBInstString(szFields, szValues, "cstDateCreated", "GETDATE()", szSet, True)
            End If
            mdSqlTSql.mdSQLTransInsert(szSQL, TableName, szFields, szValues)
        Else
            szSQL &= " select @cstid=" & mdSQLAddParam(aParam, _nId) & vbCrLf
            mdSqlTSql.mdSQLTransSet(szSQL, TableName, szSet, "cstid=@cstid AND bchid=" & mdSQLAddParam(aParam, gnBchid))
        End If
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        szSQL &= " select @cstid " & vbCrLf

        mdUtil.mdWait(True)
        Dim oRet As Object = Nothing
        If UseCloud Then
            Dim dt As New DataTable
            ' The cloud path runs the batch through a fill and takes the first cell of the result.
            ' That cell holds the id or the duplicate message, which is the same value the local
            ' path returns.
            If mdSQLFillParamByConn(mdGetCloudSvrSQLConnectString(), szSQL, dt, aParam.ToArray) AndAlso dt.Rows.Count > 0 Then oRet = dt.Rows(0)(0)
        Else
            oRet = mdSQLTransEndRetParam(szSQL, aParam.ToArray)
        End If
        mdUtil.mdWait(False)

        ' An Integer above 0 is the saved id and is stored in _nId for the caller. A String is the
        ' card-number message.
        If TypeOf oRet Is Integer AndAlso CInt(oRet) > 0 Then
            _nId = CInt(oRet)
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
