''' <summary>
''' Collects a price name, kitchen and receipt descriptions and an optional daily time window, and
''' when _bSave is set, inserts the entry into TMnPrice through one SQL batch. Load captures the
''' branch id and, for branch 9999, loads a list of branch ids into _dtGrpEdit so that saving
''' inserts one row per listed branch. OK validates the name, runs Save_MnPrice, and closes with OK
''' only when saving succeeds, leaving the new id in _id. _bSave and _nKtnid are read during the
''' save, so they must be set before OK is pressed.
''' </summary>
Public Class dlgEOrder_PropEdit
    Public _bSave As Boolean = False
    Public _id As Integer = 0
    Public _nKtnid As Integer = 0

    Private _nBchid As Integer
    Private _dtGrpEdit As DataTable


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A blank name leaves the dialog open; a blank kitchen description falls back to the
        ' trimmed name.
        If txtName.Text.Trim = "" Then Return

        If txtDespKtn.Text.Trim = "" Then
            txtDespKtn.Text = txtName.Text.Trim
        End If

        ' AndAlso runs Save_MnPrice only when _bSave is true; without saving the dialog still
        ' closes with OK, while a failed save keeps it open.
        If _bSave = True AndAlso Save_MnPrice() = False Then Return

        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ckTime_CheckedChanged(sender As Object, e As EventArgs) Handles ckTime.CheckedChanged
        gpTime.Enabled = ckTime.Checked
    End Sub

    Private Sub dlgEOrder_PropEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Text = "eOrder Property Edit"

        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgEOrder_PropEdit))

        ' _dtGrpEdit is filled only here, with bchinfoid values aliased as bchid, which is the
        ' column name Save_MnPrice reads from each row.
        If (mdConst.gnBchid = 9999) Then
            Dim query As String = "SELECT bchinfoid as bchid FROM TBchInfo WHERE bchid=9999"
            _dtGrpEdit = New DataTable()
            mdSqlComm.mdSQLFillData(query, _dtGrpEdit, False, Nothing)
        End If

        _nBchid = mdConst.gnBchid

        ' Calling the handler directly makes gpTime's enabled state match the checkbox from the
        ' start.
        ckTime.Enabled = clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.FnbAutoSwitchPrice, False)
        ckTime_CheckedChanged(Nothing, Nothing)
        dpTimeFrom.Format = DateTimePickerFormat.Custom
        dpTimeFrom.CustomFormat = mdConst.gszTimeFormat
        dpTimeTo.Format = DateTimePickerFormat.Custom
        dpTimeTo.CustomFormat = mdConst.gszTimeFormat

    End Sub

    ''' <summary>
    ''' Builds one T-SQL batch inside a transaction and returns True only when its final result
    ''' comes back as an Integer, which becomes _id; any other result is shown as a warning.
    ''' </summary>
    Private Function Save_MnPrice() As Boolean
        Dim bRet As Boolean = False
        Dim dtm As DateTime
        Dim dtmbase As DateTime
        Dim vRet As Object
        Dim col As String = ""
        Dim val As String = ""
        Dim sep As String = ""
        Dim sql As String = ""
        Dim index As Integer
        Dim colBch As String
        Dim valBch As String

        sql = sql & " declare @Count int " & vbCrLf
        sql = sql & " declare @id int " & vbCrLf
        sql = sql & " declare @index int " & vbCrLf

        sql = sql & " begin transaction " & vbCrLf

        ' A name already used for this ktnid rolls back and selects a localized message string,
        ' which reaches the MsgBox branch below instead of an id.
        sql = sql & " select @Count=(Select COUNT(*) From TMnPrice where mnPriceName=N'" & mdDBUtil.mdSQLMkStr(txtName.Text.Trim) & "' AND ktnid=" & _nKtnid & ") " & vbCrLf
        sql = sql & " IF @Count>0 BEGIN ROLLBACK TRANSACTION SELECT N'" & mdTools.mdGetLangString(Me.Name, "CannotDuplicateName", "") & "' RETURN END " & vbCrLf

        ' The id is one above the largest mnPriceid in the whole table, so a maximum of 41 gives
        ' 42; the index counts only within this ktnid and starts at 1 when none exist.
        sql = sql & " select @id=(ISNULL((Select max(mnPriceid) From TMnPrice),0)) " & vbCrLf
        sql = sql & " select @id=@id + 1 " & vbCrLf
        sql = sql & " select @index=(ISNULL((Select max(mnPriceIndex) From TMnPrice where ktnid=" & _nKtnid & "),0)) " & vbCrLf
        sql = sql & " select @index=@index + 1 " & vbCrLf

        mdDBUtil.mdDBInstString(col, val, "mnPriceid", "@id", sep, True)
        mdDBUtil.mdDBInstString(col, val, "ktnid", _nKtnid, sep, False)
        mdDBUtil.mdDBInstString(col, val, "mnPriceIndex", "@index", sep, True)
        mdDBUtil.mdDBInstString(col, val, "mnPriceName", txtName.Text.Trim, sep, False)
        mdDBUtil.mdDBInstString(col, val, "mnPriceDespKtn", txtDespKtn.Text.Trim, sep, False)
        mdDBUtil.mdDBInstString(col, val, "mnPriceDespRcp", txtDespRcp.Text.Trim, sep, False)
        mdDBUtil.mdDBInstString(col, val, "mnPriceSyncTime", 0, sep, False)

        If ckTime.Checked = True Then

            dtm = dpTimeFrom.Value
            ' Only hour and minute survive, pinned to 1 Jan 2000, so 14:37:52 on any day is stored
            ' as 2000-01-01 14:37:00.
            dtmbase = New DateTime(2000, 1, 1, dtm.Hour, dtm.Minute, 0)
            mdDBUtil.mdDBInstString(col, val, "mnPriceTimeFrom", mdDBUtil.mdSQLDateTime(dtmbase, True), sep, True)

            dtm = dpTimeTo.Value
            dtmbase = New DateTime(2000, 1, 1, dtm.Hour, dtm.Minute, 0)
            mdDBUtil.mdDBInstString(col, val, "mnPriceTimeTo", mdDBUtil.mdSQLDateTime(dtmbase, True), sep, True)
        Else
            mdDBUtil.mdDBInstString(col, val, "mnPriceTimeFrom", "null", sep, True)
            mdDBUtil.mdDBInstString(col, val, "mnPriceTimeTo", "null", sep, True)

        End If


        If (_nBchid = 9999) Then
            For index = 0 To _dtGrpEdit.Rows.Count - 1
                ' col and val are copied each pass so every insert gets exactly one bchid; all
                ' rows share the same @id and @index.
                colBch = col : valBch = val
                mdDBUtil.mdDBInstString(colBch, valBch, "bchid", _dtGrpEdit.Rows(index)("bchid"), "|", False)
                mdSqlTSql.mdSQLTransInsert(sql, "TMnPrice", colBch, valBch)
            Next
        Else
            mdDBUtil.mdDBInstString(col, val, "bchid", _nBchid, "|", False)
            mdSqlTSql.mdSQLTransInsert(sql, "TMnPrice", col, val)
        End If

        sql = sql & " Update TCommon set comDateTime=GetDate() where comid=" & 6 & " and bchid=" & mdConst.gnBchid & vbCrLf
        sql = sql & " Update TCommon set comInt32=comInt32+1 where comid=" & 45 & " and bchid=" & mdConst.gnBchid & vbCrLf

        sql = sql & " COMMIT TRANSACTION " & vbCrLf
        ' Selecting @id after the commit is what comes back as vRet.
        sql = sql & " select @id " & vbCrLf

        mdUtil.mdWait(True)
        vRet = mdSqlComm.mdSQLTransEndRet(sql, False)
        mdUtil.mdWait(False)

        If TypeOf vRet Is Integer Then
            _id = CInt(vRet)
            bRet = True
        Else
            MsgBox(vRet, MsgBoxStyle.Exclamation)
            bRet = False
        End If

        Return bRet
    End Function

End Class
