''' <summary>
''' Collects a menu price name, kitchen and receipt descriptions and an optional daily time window.
''' On OK it either just closes with DialogResult OK or, when _bSave is True, inserts a new TMnPrice
''' row through one batched SQL transaction. The load handler records the working branch and, for
''' branch 9999, loads the list of branch ids that each get a copy of the row. Save_MnPrice builds
''' the whole script as text, runs it, and stores the returned new id in _id. _bSave and _nKtnid are
''' only read during OK, so they must be set before the dialog is shown.
''' </summary>
Public Class dlgMnPriceEdit
    Public _bSave As Boolean = False
    Public _id As Integer = 0
    Public _nKtnid As Integer = 0

    Private _nBchid As Integer
    Private _dtGrpEdit As DataTable

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Trim(txtName.Text) <> "" Then
            ' An empty kitchen description falls back to the trimmed name, and an empty name makes
            ' OK do nothing.
            If Trim(txtDespKtn.Text) = "" Then txtDespKtn.Text = Trim(txtName.Text)

            ' With _bSave False nothing is written and the dialog closes with OK, while a failed
            ' save keeps the dialog open.
            If _bSave = False OrElse Save_MnPrice() Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub ckTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckTime.CheckedChanged
        gpTime.Enabled = ckTime.Checked
    End Sub

    Private Sub dlgMnPriceEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "Menu Price Edit"
        Call mdUtil.mdEventLogging(Me, True)
        Call mdTools.mdChgCulture(Me, GetType(dlgMnPriceEdit))

        ' Branch 9999 loads every bchinfoid from TBchInfo rows whose bchid is 9999, and
        ' Save_MnPrice inserts one row for each of them.
        If gnBchid = 9999 Then
            Dim sz As String = "SELECT bchinfoid as bchid FROM TBchInfo WHERE bchid=9999"
            _dtGrpEdit = New DataTable()
            mdSqlComm.mdSQLFillData(sz, _dtGrpEdit, False, Nothing)
        End If
        _nBchid = gnBchid

        ckTime.Enabled = clsPkgCtrl.ChkPkg(Me, enumSubPkg.FnbAutoSwitchPrice, False)
        ' Brings gpTime's enabled state in line with the checkbox state when the dialog opens.
        Call ckTime_CheckedChanged(Nothing, Nothing)

        dpTimeFrom.Format = DateTimePickerFormat.Custom
        dpTimeFrom.CustomFormat = gszTimeFormat
        dpTimeTo.Format = DateTimePickerFormat.Custom
        dpTimeTo.CustomFormat = gszTimeFormat
    End Sub

    Private Function Save_MnPrice() As Boolean
        Save_MnPrice = False

        Dim sz As String = ""
        Dim dt As Date
        Dim szInsField As String = ""
        Dim szInsParam As String = ""
        Dim szSQL As String = ""

        szSQL &= " declare @Count int " & vbCrLf
        szSQL &= " declare @id int " & vbCrLf
        szSQL &= " declare @index int " & vbCrLf

        szSQL &= " begin transaction " & vbCrLf

        ' The duplicate check is per kitchen, so the same name under another ktnid is allowed. On
        ' a match the batch rolls back and selects the localized message text in place of an id.
        szSQL &= " select @Count=(Select COUNT(*) From TMnPrice where mnPriceName=N'" & mdDBUtil.mdSQLMkStr(Trim(txtName.Text)) & "' AND ktnid=" & _nKtnid & ") " & vbCrLf
        szSQL &= " IF @Count>0 BEGIN ROLLBACK TRANSACTION SELECT N'" & mdTools.mdGetLangString(Me.Name, "CannotDuplicateName", "") & "' RETURN END " & vbCrLf

        ' The new id is the table-wide maximum plus one, and an empty table gives 1. The index
        ' counts only within this kitchen, so a kitchen whose highest index is 3 gets 4.
        szSQL &= " select @id=(ISNULL((Select max(mnPriceid) From TMnPrice),0)) " & vbCrLf
        szSQL &= " select @id=@id + 1 " & vbCrLf

        szSQL &= " select @index=(ISNULL((Select max(mnPriceIndex) From TMnPrice where ktnid=" & _nKtnid & "),0)) " & vbCrLf
        szSQL &= " select @index=@index + 1 " & vbCrLf

        Call mdDBUtil.mdDBInstString(szInsField, szInsParam, "mnPriceid", "@id", sz, True)
        Call mdDBUtil.mdDBInstString(szInsField, szInsParam, "ktnid", _nKtnid, sz, False)
        Call mdDBUtil.mdDBInstString(szInsField, szInsParam, "mnPriceIndex", "@index", sz, True)
        Call mdDBUtil.mdDBInstString(szInsField, szInsParam, "mnPriceName", Trim(txtName.Text), sz, False)
        Call mdDBUtil.mdDBInstString(szInsField, szInsParam, "mnPriceDespKtn", Trim(txtDespKtn.Text), sz, False)
        Call mdDBUtil.mdDBInstString(szInsField, szInsParam, "mnPriceDespRcp", Trim(txtDespRcp.Text), sz, False)
        Call mdDBUtil.mdDBInstString(szInsField, szInsParam, "mnPriceSyncTime", 0, sz, False)

        If ckTime.Checked Then 'Auto Switch
            dt = dpTimeFrom.Value
            ' Only hour and minute are kept, pinned to 1 Jan 2000, so the stored window works as a
            ' time of day.
            Call mdDBUtil.mdDBInstString(szInsField, szInsParam, "mnPriceTimeFrom", mdDBUtil.mdSQLDateTime(New Date(2000, 1, 1, dt.Hour, dt.Minute, 0), True), sz, True)
            dt = dpTimeTo.Value
            Call mdDBUtil.mdDBInstString(szInsField, szInsParam, "mnPriceTimeTo", mdDBUtil.mdSQLDateTime(New Date(2000, 1, 1, dt.Hour, dt.Minute, 0), True), sz, True)
        Else
            Call mdDBUtil.mdDBInstString(szInsField, szInsParam, "mnPriceTimeFrom", "null", sz, True)
            Call mdDBUtil.mdDBInstString(szInsField, szInsParam, "mnPriceTimeTo", "null", sz, True)
        End If

        If _nBchid = 9999 Then
            Dim k As Integer
            For k = 0 To _dtGrpEdit.Rows.Count - 1
                ' Each pass copies the shared field and parameter lists and adds its own bchid, so
                ' every inserted row gets the same @id and @index.
                Dim szInsFieldG As String = szInsField
                Dim szInsParamG As String = szInsParam
                Call mdDBUtil.mdDBInstString(szInsFieldG, szInsParamG, "bchid", _dtGrpEdit.Rows(k)("bchid"), "|", False)
                Call mdSqlTSql.mdSQLTransInsert(szSQL, "TMnPrice", szInsFieldG, szInsParamG)
            Next
        Else
            Call mdDBUtil.mdDBInstString(szInsField, szInsParam, "bchid", _nBchid, "|", False)
            Call mdSqlTSql.mdSQLTransInsert(szSQL, "TMnPrice", szInsField, szInsParam)
        End If

        ' Both updates target the current gnBchid: comid 6 gets the current server time and comid
        ' 45 is incremented.
        szSQL &= " Update TCommon set comDateTime=GetDate() where comid=" & 6 & " and bchid=" & gnBchid & vbCrLf
        szSQL &= " Update TCommon set comInt32=comInt32+1 where comid=" & 45 & " and bchid=" & gnBchid & vbCrLf

        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        ' The final select returns the new id on success, while the duplicate path has already
        ' returned the message text.
        szSQL &= " select @id " & vbCrLf

        mdUtil.mdWait(True)
        Dim psRet As Object
        psRet = mdSqlComm.mdSQLTransEndRet(szSQL, False)
        mdUtil.mdWait(False)
        ' Any result that is not an Integer, such as the duplicate-name message, is shown in a
        ' message box and the save reports failure.
        If TypeOf (psRet) Is Integer Then
            _id = CInt(psRet)
            Return True
        End If
        MsgBox(psRet, vbExclamation)
        Return False
    End Function

End Class
