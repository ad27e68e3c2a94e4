''' <summary>
''' The customer detail panel of frmCustInfo: shows the customer picked in the list, and edits a new
''' or picked customer. Stock-deposit customers are kept in TCstStoDpst, all others in TCst; the
''' panel saves to this branch's database (Save) or to the cloud database, and then also here when
''' asked (SaveCustOnCloud).
''' </summary>
Public Class ctrlCustInfo
    Inherits UserControl

    ''' <summary>
    ''' Set to TypeView by DispDetail and AfterSave, to TypeNew by EditNew and to TypeModify by
    ''' Modify; the owner reads it through GetEditType to learn what the panel is doing.
    ''' </summary>
    Private _nEditType As frmCustInfo.enumEditType = frmCustInfo.enumEditType.TypeView
    Private _nViewType As enumTCstViewType = enumTCstViewType.Cst
    Private _bShowLayoutWidth As Boolean = False
    ''' <summary>
    ''' The cstid of the shown customer, 0 when there is none; BuildSaveSQL treats 0 as a new
    ''' customer and gives it a fresh id, any other value as the row to update.
    ''' </summary>
    Private _nId As Long = 0
    ''' <summary>
    ''' The branch of the shown customer, kept so EditCancel can reload the same row; AfterSave sets
    ''' it to gnBchid because every save writes to this branch.
    ''' </summary>
    Private _nBchid As Integer = 0

    Private ReadOnly tlp As New TableLayoutPanel
    Private ReadOnly txtName As New TextBox
    Private ReadOnly txtDispName As New TextBox
    Private ReadOnly txtIC As New TextBox
    Private ReadOnly txtTel As New TextBox
    Private ReadOnly txtSMS As New TextBox
    Private ReadOnly txtEmail As New TextBox
    Private ReadOnly txtCardNum As New TextBox
    Private ReadOnly dpBirthday As New DateTimePicker
    Private ReadOnly cbGender As New ComboBox
    Private ReadOnly cbType As New ComboBox
    Private ReadOnly txtAddr1 As New TextBox
    Private ReadOnly txtAddr2 As New TextBox
    Private ReadOnly txtAddr3 As New TextBox
    Private ReadOnly txtRegNo As New TextBox
    Private ReadOnly txtGSTNo As New TextBox
    Private ReadOnly txtDebtorCode As New TextBox
    Private ReadOnly txtMemo As New TextBox
    Private ReadOnly ckActive As New CheckBox

    Public Sub New()
        tlp.ColumnCount = 2
        tlp.Dock = DockStyle.Top
        tlp.AutoSize = True
        tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 110))
        tlp.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        dpBirthday.ShowCheckBox = True
        dpBirthday.Format = DateTimePickerFormat.Custom
        dpBirthday.CustomFormat = "dd/MM/yyyy"
        cbGender.DropDownStyle = ComboBoxStyle.DropDownList
        cbGender.Items.AddRange(New Object() {"Male", "Female"})
        cbType.DropDownStyle = ComboBoxStyle.DropDownList
        cbType.Items.AddRange(New Object() {"Personal", "Company"})
        txtMemo.Multiline = True
        txtMemo.Height = 60
        ckActive.Text = "Active"
        AddRow("Name", txtName)
        AddRow("Display Name", txtDispName)
        AddRow("IC", txtIC)
        AddRow("Tel", txtTel)
        AddRow("SMS", txtSMS)
        AddRow("Email", txtEmail)
        AddRow("Card Number", txtCardNum)
        AddRow("Birthday", dpBirthday)
        AddRow("Gender", cbGender)
        AddRow("Type", cbType)
        AddRow("Address", txtAddr1)
        AddRow("", txtAddr2)
        AddRow("", txtAddr3)
        AddRow("Reg No", txtRegNo)
        AddRow("GST No", txtGSTNo)
        AddRow("Debtor Code", txtDebtorCode)
        AddRow("Memo", txtMemo)
        AddRow("", ckActive)
        Controls.Add(tlp)
        ' Copies the name into an empty display name when the user leaves the name box; CheckInput
        ' does the same at save time in case the box was never left.
        AddHandler txtName.Leave, Sub(s, e) If txtDispName.Text.Trim = "" Then txtDispName.Text = txtName.Text.Trim
        ' The panel starts read-only; fields become editable only through EditNew or Modify.
        SetReadOnly(True)
    End Sub

    ''' <summary>
    ''' Each call appends one row at tlp.RowCount, with the label in column 0 and the control in
    ''' column 1, so the order of the calls is the order on screen. LoadData depends on the label
    ''' sharing the control's row.
    ''' </summary>
    Private Sub AddRow(ByVal szLabel As String, ByVal ctl As Control)
        Dim lb As New Label With {.Text = szLabel, .AutoSize = True, .Anchor = AnchorStyles.Left}
        ctl.Dock = DockStyle.Fill
        tlp.Controls.Add(lb, 0, tlp.RowCount)
        tlp.Controls.Add(ctl, 1, tlp.RowCount)
        tlp.RowCount += 1
    End Sub

    ''' <summary>Whether the panel shows, adds or edits a customer.</summary>
    Public ReadOnly Property GetEditType As frmCustInfo.enumEditType
        Get
            Return _nEditType
        End Get
    End Property

    ''' <summary>Which customers the panel works on (stock-deposit customers or the others).</summary>
    Public Property ViewType As enumTCstViewType
        Get
            Return _nViewType
        End Get
        Set(value As enumTCstViewType)
            _nViewType = value
        End Set
    End Property

    ''' <summary>Whether the field labels take a wider column.</summary>
    Public Property ShowLayoutWidth As Boolean
        Get
            Return _bShowLayoutWidth
        End Get
        Set(value As Boolean)
            _bShowLayoutWidth = value
            ' The two widths match the absolute first column set in the constructor: 160 pixels
            ' when wide, else the default 110.
            tlp.ColumnStyles(0).Width = If(value, 160, 110)
        End Set
    End Property

    Private ReadOnly Property TableName As String
        Get
            ' Every query of DispDetail and BuildSaveSQL is built on this name, so ViewType must
            ' be set before a customer is shown or saved.
            Return If(_nViewType = enumTCstViewType.StoDpst, "TCstStoDpst", "TCst")
        End Get
    End Property

    ''' <summary>
    ''' Prepares the panel for its view type: stock-deposit customers have no email, gender, type,
    ''' numbers or memo.
    ''' </summary>
    Public Sub LoadData()
        Dim bFull As Boolean = _nViewType <> enumTCstViewType.StoDpst
        ' Hides each field together with its label, found in column 0 of the field's row; the
        ' panel then empties itself through Clear.
        For Each ctl As Control In New Control() {txtEmail, cbGender, cbType, txtRegNo, txtGSTNo, txtDebtorCode, txtMemo}
            ctl.Visible = bFull
            tlp.GetControlFromPosition(0, tlp.GetRow(ctl)).Visible = bFull
        Next
        Clear()
    End Sub

    ''' <summary>
    ''' Empties every text box, including the two extra address lines and the memo. An unchecked
    ''' birthday means none, and BuildSaveSQL then saves it as null. Gender and type fall back to
    ''' their first items, and a customer starts active.
    ''' </summary>
    Private Sub Clear()
        For Each ctl As Control In tlp.Controls
            If TypeOf ctl Is TextBox Then ctl.Text = ""
        Next
        dpBirthday.Value = Today
        dpBirthday.Checked = False
        cbGender.SelectedIndex = 0
        cbType.SelectedIndex = 0
        ckActive.Checked = True
    End Sub

    ''' <summary>
    ''' Text boxes only turn read-only, so their text can still be selected and copied; every other
    ''' input control is disabled instead, and labels are left alone.
    ''' </summary>
    Private Sub SetReadOnly(ByVal bReadOnly As Boolean)
        For Each ctl As Control In tlp.Controls
            If TypeOf ctl Is TextBox Then
                CType(ctl, TextBox).ReadOnly = bReadOnly
            ElseIf Not TypeOf ctl Is Label Then
                ctl.Enabled = Not bReadOnly
            End If
        Next
    End Sub

    ''' <summary>Shows customer lid of branch nBchid.</summary>
    Public Sub DispDetail(ByVal lid As Integer, ByVal nBchid As Integer)
        _nId = lid
        _nBchid = nBchid
        _nEditType = frmCustInfo.enumEditType.TypeView
        SetReadOnly(True)
        Clear()
        ' An id of 0 leaves the panel empty and read-only, which is also how a cancelled new
        ' customer ends up.
        If lid = 0 Then Exit Sub
        Dim dt As New DataTable
        ' The row is found by both cstid and bchid because each branch numbers its own customers
        ' (see BuildSaveSQL), so the same cstid can exist in several branches.
        mdSQLFillParam("SELECT * FROM " & TableName & " WHERE cstid=@cstid AND bchid=@bchid", dt, "@cstid", lid, "@bchid", nBchid)
        If dt.Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = dt.Rows(0)
        txtName.Text = mdUtil.mdStr(dr("cstName"))
        txtDispName.Text = mdUtil.mdStr(dr("cstDispName"))
        txtIC.Text = mdUtil.mdStr(dr("cstIC"))
        txtTel.Text = mdUtil.mdStr(dr("cstTel"))
        txtSMS.Text = mdUtil.mdStr(dr("cstSMS"))
        txtCardNum.Text = mdUtil.mdStr(dr("cstCardNum"))
        txtAddr2.Text = mdUtil.mdStr(dr("cstAddr2"))
        txtAddr3.Text = mdUtil.mdStr(dr("cstAddr3"))
        ' cstAddr1 is read only when the table has that column.
        If dt.Columns.Contains("cstAddr1") Then txtAddr1.Text = mdUtil.mdStr(dr("cstAddr1"))
        If dr("cstBirthday") IsNot DBNull.Value Then
            dpBirthday.Value = CDate(dr("cstBirthday"))
            dpBirthday.Checked = True
        End If
        ' A null cstActive shows as inactive.
        ckActive.Checked = dr("cstActive") IsNot DBNull.Value AndAlso CBool(dr("cstActive"))
        ' A cstType equal to Company selects the second item; any other value, including Personal,
        ' selects the first.
        If dt.Columns.Contains("cstType") AndAlso dr("cstType") IsNot DBNull.Value Then cbType.SelectedIndex = If(CInt(dr("cstType")) = enumTCstType.Company, 1, 0)
        If _nViewType <> enumTCstViewType.StoDpst Then
            txtEmail.Text = mdUtil.mdStr(dr("cstEmail"))
            ' A cstMale of 0 selects the first item and any other value the second; BuildSaveSQL
            ' writes the selected index back to cstMale, so the value round-trips.
            cbGender.SelectedIndex = If(mdUtil.mdVal(dr("cstMale")) = 0, 0, 1)
            txtRegNo.Text = mdUtil.mdStr(dr("cstCmpRegNo"))
            txtGSTNo.Text = mdUtil.mdStr(dr("cstGSTNo"))
            txtDebtorCode.Text = mdUtil.mdStr(dr("cstDebtorCode"))
            txtMemo.Text = mdUtil.mdStr(dr("cstMemo"))
        End If
    End Sub

    Public Sub EditNew()
        ' With _nId at 0 the next save inserts a new row under a new id.
        _nEditType = frmCustInfo.enumEditType.TypeNew
        _nId = 0
        Clear()
        SetReadOnly(False)
        Show()
        txtName.Focus()
    End Sub

    Public Sub Modify()
        ' Does nothing unless a customer is shown, so a blank panel cannot be switched into modify
        ' mode.
        If _nId = 0 Then Exit Sub
        _nEditType = frmCustInfo.enumEditType.TypeModify
        SetReadOnly(False)
        txtName.Focus()
    End Sub

    Public Sub EditCancel()
        ' Reloads the row from the database, which throws away unsaved edits and returns the panel
        ' to view mode.
        DispDetail(CInt(_nId), _nBchid)
    End Sub

    ''' <summary>
    ''' The save batch of the shown customer: a new one takes the branch's highest cstid plus one
    ''' (or nForceId), an edited one keeps its id; the card number must not belong to another
    ''' customer of the branch. The batch returns the id, or a message; lstParam gets its values.
    ''' </summary>
    Private Function BuildSaveSQL(ByVal nForceId As Long, ByVal lstParam As List(Of Object)) As String
        ' mdDBInstString grows the insert's column and value lists and the update's SET list
        ' together. Each mdSQLAddParam call puts its value into lstParam and returns the text that
        ' refers to it in the batch.
        Dim szFields As String = ""
        Dim szValues As String = ""
        Dim szSet As String = ""
        Dim nCstType As Integer = If(cbType.SelectedIndex = 1, CInt(enumTCstType.Company), CInt(enumTCstType.Personal))
        mdDBUtil.mdDBInstString(szFields, szValues, "cstName", mdSQLAddParam(lstParam, txtName.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstDispName", mdSQLAddParam(lstParam, txtDispName.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstIC", mdSQLAddParam(lstParam, txtIC.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstTel", mdSQLAddParam(lstParam, txtTel.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstSMS", mdSQLAddParam(lstParam, txtSMS.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstCardNum", mdSQLAddParam(lstParam, txtCardNum.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstAddr2", mdSQLAddParam(lstParam, txtAddr2.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstAddr3", mdSQLAddParam(lstParam, txtAddr3.Text.Trim), szSet, True)
        If dpBirthday.Checked Then
            mdDBUtil.mdDBInstString(szFields, szValues, "cstBirthday", mdSQLAddParam(lstParam, dpBirthday.Value.Date), szSet, True)
        Else
            ' Without a checked birthday the column is set to the SQL literal null rather than to
            ' a parameter.
            mdDBUtil.mdDBInstString(szFields, szValues, "cstBirthday", "null", szSet, True)
        End If
        mdDBUtil.mdDBInstString(szFields, szValues, "cstActive", mdSQLAddParam(lstParam, If(ckActive.Checked, 1, 0)), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "cstType", mdSQLAddParam(lstParam, nCstType), szSet, True)
        If _nViewType <> enumTCstViewType.StoDpst Then
            mdDBUtil.mdDBInstString(szFields, szValues, "cstAddr1", mdSQLAddParam(lstParam, txtAddr1.Text.Trim), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "cstEmail", mdSQLAddParam(lstParam, txtEmail.Text.Trim), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "cstMale", mdSQLAddParam(lstParam, cbGender.SelectedIndex), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "cstCmpRegNo", mdSQLAddParam(lstParam, txtRegNo.Text.Trim), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "cstGSTNo", mdSQLAddParam(lstParam, txtGSTNo.Text.Trim), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "cstDebtorCode", mdSQLAddParam(lstParam, txtDebtorCode.Text.Trim), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "cstMemo", mdSQLAddParam(lstParam, txtMemo.Text.Trim), szSet, True)
            ' GETDATE() goes into the batch as SQL text, so the server's clock stamps the change.
            mdDBUtil.mdDBInstString(szFields, szValues, "cstLastModifiedDate", "GETDATE()", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "cstLastModifiedUser", mdSQLAddParam(lstParam, glUsrName), szSet, True)
        End If

        ' nForceId is nonzero only when SaveCustOnCloud repeats a cloud save locally and must keep
        ' the cloud's id.
        Dim nId As Long = If(nForceId <> 0, nForceId, _nId)
        Dim szSQL As String = " declare @cstid int " & vbCrLf & " declare @Count int " & vbCrLf
        ' The card check runs only for a nonempty number. It excludes the customer's own cstid, so
        ' re-saving an unchanged card passes; for a new customer nId is 0 and every other row
        ' counts.
        If txtCardNum.Text.Trim <> "" Then
            szSQL &= " select @Count=(Select count(*) From " & TableName & " Where cstCardNum=" & mdSQLAddParam(lstParam, txtCardNum.Text.Trim) & " AND cstid<>" & mdSQLAddParam(lstParam, nId) & " AND bchid=" & mdSQLAddParam(lstParam, gnBchid) & ") " & vbCrLf
            ' The batch stops before its transaction and returns the message text, which AfterSave
            ' shows because the result is a String.
            szSQL &= " if @Count>0 BEGIN select " & mdSQLAddParam(lstParam, mdTools.mdGetLangString("Global", "CardNumAlreadyExist", "Card number already exist.")) & " RETURN END " & vbCrLf
        End If
        szSQL &= " begin transaction " & vbCrLf
        If nId = 0 Then
            ' A new customer takes the branch's highest cstid plus one; for example, with a
            ' highest of 41 the new id is 42, and for a branch with no customers ISNULL gives 0,
            ' so the first id is 1.
            szSQL &= " select @cstid=(ISNULL((Select max(cstid) From " & TableName & " where bchid=" & mdSQLAddParam(lstParam, gnBchid) & "),0))+1 " & vbCrLf
        Else
            szSQL &= " select @cstid=" & mdSQLAddParam(lstParam, nId) & vbCrLf
        End If
        ' A new customer, or one saved on the cloud that is not yet here, is inserted; a known one
        ' is updated.
        szSQL &= " IF EXISTS(SELECT 1 FROM " & TableName & " WHERE cstid=@cstid AND bchid=" & mdSQLAddParam(lstParam, gnBchid) & ") BEGIN " & vbCrLf
        ' The update uses the SET list built so far and matches on both cstid and bchid.
        mdSqlTSql.mdSQLTransSet(szSQL, TableName, szSet, "cstid=@cstid AND bchid=" & mdSQLAddParam(lstParam, gnBchid))
        szSQL &= " END ELSE BEGIN " & vbCrLf
        ' cstid and bchid are added after the update text is written, so they reach only the
        ' insert.
        mdDBUtil.mdDBInstString(szFields, szValues, "cstid", "@cstid", szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "bchid", mdSQLAddParam(lstParam, gnBchid), szSet, True)
        If _nViewType <> enumTCstViewType.StoDpst Then
            ' Insert-only defaults for other customers: empty strings for these columns, price
            ' group 0, the creating user and the creation time. An update leaves these columns as
            ' they are.
            For Each szCol As String In New String() {"cstAddr4", "cstAddr5", "cstAddr6", "cstAddr7", "cstCitizen", "cstRace", "cstRfidSerial"}
                mdDBUtil.mdDBInstString(szFields, szValues, szCol, mdSQLAddParam(lstParam, ""), szSet, True)
            Next
            mdDBUtil.mdDBInstString(szFields, szValues, "cstPriceGroup", mdSQLAddParam(lstParam, 0), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "cstCreatedUser", mdSQLAddParam(lstParam, glUsrName), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "cstDateCreated", "GETDATE()", szSet, True)
        End If
        mdSqlTSql.mdSQLTransInsert(szSQL, TableName, szFields, szValues)
        szSQL &= " END " & vbCrLf
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        ' The batch's last result is the saved id; AfterSave reads it as the success value.
        szSQL &= " select @cstid " & vbCrLf
        Return szSQL
    End Function

    Private Function CheckInput() As Boolean
        ' An empty name stops the save before any database work, with the focus put back on the
        ' name box.
        If txtName.Text.Trim = "" Then
            MsgBox(mdTools.mdGetLangString("Global", "NameCannotEmpty", "Name cannot empty."), MsgBoxStyle.Exclamation)
            txtName.Focus()
            Return False
        End If
        If txtDispName.Text.Trim = "" Then txtDispName.Text = txtName.Text.Trim
        Return True
    End Function

    Private Function AfterSave(ByVal oRet As Object, ByRef nCustid As Long) As Boolean
        ' Only a positive Integer counts as success. The panel then adopts that id and this
        ' branch, and returns to view mode.
        If TypeOf oRet Is Integer AndAlso CInt(oRet) > 0 Then
            nCustid = CInt(oRet)
            _nId = nCustid
            _nBchid = gnBchid
            _nEditType = frmCustInfo.enumEditType.TypeView
            SetReadOnly(True)
            Return True
        End If
        ' A String result is the batch's own message, such as the card-number clash; any other
        ' result shows the general failure text.
        MsgBox(If(TypeOf oRet Is String, CStr(oRet), mdTools.mdGetLangString("Global", "SaveFail", "Save Fail.")), MsgBoxStyle.Exclamation)
        Return False
    End Function

    ''' <summary>
    ''' Saves the customer in this branch's database; nCustid gets its id.
    ''' </summary>
    Public Function Save(ByRef nCustid As Long) As Boolean
        If Not CheckInput() Then Return False
        mdUtil.mdWait(True)
        Dim lstParam As New List(Of Object)
        ' The save batch runs on this branch's connection and yields either the id or the card
        ' message.
        Dim oRet As Object = mdSQLTransEndRetParamByConn(mdGetSQLConnectString(True), BuildSaveSQL(0, lstParam), lstParam.ToArray)
        mdUtil.mdWait(False)
        Return AfterSave(oRet, nCustid)
    End Function

    ''' <summary>
    ''' Saves the customer in the cloud database, where customers are shared between branches, and
    ''' with bSaveLocal under the same id in this branch's database too; nCustid gets its id.
    ''' </summary>
    Public Function SaveCustOnCloud(ByRef nCustid As Long, ByVal bSaveLocal As Boolean) As Boolean
        If Not CheckInput() Then Return False
        mdUtil.mdWait(True)
        Try
            Dim lstParam As New List(Of Object)
            ' BuildSaveSQL(0, …) uses _nId, so an edited customer keeps its id on the cloud, while
            ' a new one takes the cloud's highest cstid for gnBchid plus one.
            Dim oRet As Object = mdSQLScalarParamByConn(mdGetCloudSvrSQLConnectString(), BuildSaveSQL(0, lstParam), lstParam.ToArray)
            If TypeOf oRet Is Integer AndAlso CInt(oRet) > 0 AndAlso bSaveLocal Then
                Dim lstLocal As New List(Of Object)
                ' The local copy is saved under the id the cloud returned. Because of the batch's
                ' IF EXISTS, it is inserted when this branch does not have it yet and updated when
                ' it does.
                Dim oLocal As Object = mdSQLTransEndRetParamByConn(mdGetSQLConnectString(True), BuildSaveSQL(CInt(oRet), lstLocal), lstLocal.ToArray)
                ' A non-Integer local result replaces the cloud's id, so AfterSave reports the
                ' failure even though the cloud row has already been saved.
                If Not (TypeOf oLocal Is Integer) Then oRet = oLocal
            End If
            Return AfterSave(oRet, nCustid)
        Catch ex As Exception
            ' Any exception, from either database, is logged and shown, and the save counts as
            ' failed.
            clsCommon.LogException("ctrlCustInfo.SaveCustOnCloud.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Return False
        Finally
            ' The wait indicator is cleared on every path once it has been set; an early return
            ' from CheckInput happens before it is set.
            mdUtil.mdWait(False)
        End Try
    End Function

End Class
