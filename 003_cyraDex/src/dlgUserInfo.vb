Imports System.Data.SqlClient

''' <summary>
''' User account (TUser) of this branch: name, full name, password, active, order printer and
''' fingerprints (TUsrFingerPnt). _nId 0 adds a user; on OK _nId holds the saved id. Passwords
''' are stored encrypted and must be unique, as the POS signs in by password alone. Access levels
''' are set in User Level Permission, not here.
''' </summary>
Public Class dlgUserInfo

    ''' <summary>
    ''' 0 means a new user, and DispDetail runs only when this is not 0.
    ''' </summary>
    Public _nId As Integer = 0

    ''' <summary>
    ''' Shown in the password boxes of an existing user; left unchanged, the stored password stays.
    ''' </summary>
    Private Const _szDummyPw As String = "**********"
    ''' <summary>
    ''' Slots 0 to 9 hold the fingerprint templates that the loops read and write. Nothing means no
    ''' print is enrolled in that slot.
    ''' </summary>
    Private _RegResult(10)() As Byte
    ''' <summary>
    ''' Set only when the fingerprint dialog returns OK. Only then does Save rewrite the
    ''' TUsrFingerPnt row.
    ''' </summary>
    Private _bFingerChanged As Boolean = False

    Private Sub dlgUserInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgUserInfo))

        ' A new user defaults to active. For an existing user, DispDetail overrides this with the
        ' stored value.
        ckActive.Checked = True
        If _nId <> 0 Then DispDetail()
    End Sub

    Private Sub DispDetail()
        Dim ds As New DataSet
        ' One call returns two tables: the user row first, then the fingerprint row. If the user
        ' is not found in this branch, the form stays as for a new user.
        mdSQLFillParam(" SELECT * FROM TUser WHERE usrid=@usrid AND bchid=@bchid; " & vbCrLf &
                       " SELECT * FROM TUsrFingerPnt WHERE usrid=@usrid AND bchid=@bchid; ", ds, "@usrid", _nId, "@bchid", gnBchid)
        If ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = ds.Tables(0).Rows(0)
        txtName.Text = mdUtil.mdStr(dr("usrName"))
        txtFullName.Text = mdUtil.mdStr(dr("usrFullName"))
        txtPrinter.Text = mdUtil.mdStr(dr("usrPrinterName"))
        ' A DBNull value counts as inactive.
        ckActive.Checked = dr("usrActive") IsNot DBNull.Value AndAlso CBool(dr("usrActive"))
        ' Both boxes get the same placeholder, so the match check in Save passes and bNewPw stays
        ' False.
        txtPw.Text = _szDummyPw
        txtVerPw.Text = _szDummyPw

        If ds.Tables.Count > 1 AndAlso ds.Tables(1).Rows.Count > 0 Then
            For n As Integer = 0 To 9
                Dim o As Object = ds.Tables(1).Rows(0)("usrFingerPnt" & n)
                ' Only byte-array values are kept; DBNull leaves the slot Nothing. Only the first
                ' fingerprint row is read.
                If TypeOf o Is Byte() Then _RegResult(n) = CType(o, Byte())
            Next
        End If
        RefreshFingerCount()
    End Sub

    Private Sub RefreshFingerCount()
        ' Counts the filled slots, so three enrolled prints show "3".
        Dim nCount As Integer = 0
        For n As Integer = 0 To 9
            If _RegResult(n) IsNot Nothing Then nCount += 1
        Next
        lbFingerCount.Text = nCount.ToString
    End Sub

    Private Sub btPrinter_Click(sender As Object, e As EventArgs) Handles btPrinter.Click
        Dim dlg As New dlgUsrOdrPrinter
        dlg.txtPrinter.Text = txtPrinter.Text
        If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            txtPrinter.Text = dlg.txtPrinter.Text.Trim
        End If
    End Sub

    Private Sub btFingerPnt_Click(sender As Object, e As EventArgs) Handles btFingerPnt.Click
        Dim dlg As New dlgUserFingerPnt
        ' Slots are copied to the child dialog and copied back only on OK. Cancel therefore leaves
        ' the current set and _bFingerChanged as they were.
        For n As Integer = 0 To 9
            dlg._RegResult(n) = _RegResult(n)
        Next
        dlg._bEdit = (_nId <> 0)
        If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            For n As Integer = 0 To 9
                _RegResult(n) = dlg._RegResult(n)
            Next
            _bFingerChanged = True
            RefreshFingerCount()
        End If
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

    Private Function Save() As Boolean
        ' Checks run in this order, and the first one that fails returns False with nothing
        ' written.
        If txtName.Text.Trim = "" Then
            MsgBox(mdTools.mdGetLangString("Global", "NameCannotEmpty", "Name cannot empty."), MsgBoxStyle.Exclamation)
            txtName.Focus()
            Return False
        End If
        ' "admin" is refused as a name in any letter case, so "Admin" is refused too.
        If txtName.Text.Trim.ToLower = "admin" Then
            MsgBox(mdTools.mdGetLangString("Global", "NameAlreadyExist", "Name already exist."), MsgBoxStyle.Exclamation)
            Return False
        End If
        If txtPw.Text.Trim = "" Then
            MsgBox(mdTools.mdGetLangString("Global", "PasswordCannotEmpty", "Password cannot empty."), MsgBoxStyle.Exclamation)
            txtPw.Focus()
            Return False
        End If
        If txtPw.Text.Trim <> txtVerPw.Text.Trim Then
            MsgBox(mdTools.mdGetLangString("Global", "UserPasswordVerifyError", "Password not match."), MsgBoxStyle.Exclamation)
            txtVerPw.Focus()
            Return False
        End If
        ' An unchanged placeholder means keep the stored password. An existing user who leaves
        ' "**********" gets no usrPassword column and no uniqueness check. Typing "1234" instead
        ' is encrypted, checked and written.
        Dim bNewPw As Boolean = (txtPw.Text.Trim <> _szDummyPw)
        Dim szPwEnc As String = If(bNewPw, clsKeyCode.GetPasswordEncrypt(txtPw.Text.Trim), "")

        Dim szFields As String = ""
        Dim szValues As String = ""
        Dim szSet As String = ""
        Dim aParam As New List(Of Object)
        ' usrName and usrLoginName both get the same trimmed name.
        mdDBUtil.mdDBInstString(szFields, szValues, "usrName", mdSQLAddParam(aParam, txtName.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "usrLoginName", mdSQLAddParam(aParam, txtName.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "usrFullName", mdSQLAddParam(aParam, txtFullName.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "usrPrinterName", mdSQLAddParam(aParam, txtPrinter.Text.Trim), szSet, True)
        mdDBUtil.mdDBInstString(szFields, szValues, "usrActive", mdSQLAddParam(aParam, If(ckActive.Checked, 1, 0)), szSet, True)
        If bNewPw Then mdDBUtil.mdDBInstString(szFields, szValues, "usrPassword", mdSQLAddParam(aParam, szPwEnc), szSet, True)

        Dim szSQL As String = ""
        szSQL &= " declare @usrid int " & vbCrLf
        szSQL &= " declare @Count int " & vbCrLf
        ' The name check leaves out the user's own id, so saving without a rename passes.
        szSQL &= " select @Count=(Select count(*) From TUser Where usrName=" & mdSQLAddParam(aParam, txtName.Text.Trim) & " AND usrid<>" & mdSQLAddParam(aParam, _nId) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & ") " & vbCrLf
        szSQL &= " if @Count>0 BEGIN select " & mdSQLAddParam(aParam, mdTools.mdGetLangString("Global", "NameAlreadyExist", "Name already exist.")) & " RETURN END " & vbCrLf
        If bNewPw Then
            ' Uniqueness is compared on the encrypted text against VUser in this branch, and only
            ' for a new password.
            szSQL &= " select @Count=(Select count(*) From VUser Where usrid<>" & mdSQLAddParam(aParam, _nId) & " AND usrPassword=" & mdSQLAddParam(aParam, szPwEnc) & " AND bchid=" & mdSQLAddParam(aParam, gnBchid) & ") " & vbCrLf
            szSQL &= " if @Count>0 BEGIN select " & mdSQLAddParam(aParam, mdTools.mdGetLangString("Global", "PasswordAlreadyExist", "Password already exist.")) & " RETURN END " & vbCrLf
        End If
        ' The checks sit before begin transaction, so their early RETURN needs no rollback.
        szSQL &= " begin transaction " & vbCrLf
        If _nId = 0 Then
            ' The new id is the maximum over all of TUser plus one. A new user starts with every
            ' level column at 0.
            szSQL &= " select @usrid=(ISNULL((Select max(usrid) From TUser),0))+1 " & vbCrLf
            mdDBUtil.mdDBInstString(szFields, szValues, "usrid", "@usrid", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "bchid", mdSQLAddParam(aParam, gnBchid), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "usrLevel", mdSQLAddParam(aParam, 0), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "usrLevel2", mdSQLAddParam(aParam, 0), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "usrRptLevel", mdSQLAddParam(aParam, 0), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "usrRptLevel2", mdSQLAddParam(aParam, 0), szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "usrCommLevel", mdSQLAddParam(aParam, 0), szSet, True)
            mdSqlTSql.mdSQLTransInsert(szSQL, "TUser", szFields, szValues)
        Else
            szSQL &= " select @usrid=" & mdSQLAddParam(aParam, _nId) & vbCrLf
            mdSqlTSql.mdSQLTransSet(szSQL, "TUser", szSet, "usrid=@usrid AND bchid=" & mdSQLAddParam(aParam, gnBchid))
            ' A new password clears usrPassword on the user's fingerprint rows, in the same
            ' transaction as the user update.
            If bNewPw Then mdSqlTSql.mdSQLTransSet(szSQL, "TUsrFingerPnt", "usrPassword=NULL", "usrid=@usrid AND bchid=" & mdSQLAddParam(aParam, gnBchid))
        End If
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        ' The user id becomes the result; any positive value is taken as success.
        szSQL &= " select @usrid " & vbCrLf

        mdUtil.mdWait(True)
        Dim oRet As Object = mdSQLTransEndRetParam(szSQL, aParam.ToArray)
        If Not (TypeOf oRet Is Integer AndAlso CInt(oRet) > 0) Then
            mdUtil.mdWait(False)
            If TypeOf oRet Is String Then
                MsgBox(oRet, MsgBoxStyle.Exclamation)
            Else
                MsgBox(mdTools.mdGetLangString("Global", "SaveFail", "Save Fail."), MsgBoxStyle.Exclamation)
            End If
            Return False
        End If
        ' The id is stored before the fingerprints, so SaveFingerPnt writes them for the right
        ' user. If that step then fails, the user row is already committed, and another OK updates
        ' it instead of inserting again.
        _nId = CInt(oRet)

        ' The wait state stays on until the fingerprint save ends.
        If _bFingerChanged AndAlso Not SaveFingerPnt() Then
            mdUtil.mdWait(False)
            MsgBox(mdTools.mdGetLangString("Global", "SaveFail", "Save Fail."), MsgBoxStyle.Exclamation)
            Return False
        End If
        mdUtil.mdWait(False)

        clsCommon.DoSyncNow()
        Return True
    End Function

    ''' <summary>
    ''' The templates are binary, so they go in as parameters; the user's row is replaced.
    ''' </summary>
    Private Function SaveFingerPnt() As Boolean
        ' Builds ",usrFingerPnt0" up to ",usrFingerPnt9" and ",@fp0" up to ",@fp9", so the column
        ' and parameter lists line up.
        Dim szCols As String = ""
        Dim szVals As String = ""
        For n As Integer = 0 To 9
            szCols &= ",usrFingerPnt" & n
            szVals &= ",@fp" & n
        Next
        Try
            ' Uses its own connection and transaction, separate from the batch that saved the
            ' user.
            Using cn As New SqlConnection(mdConst.mdGetSQLConnectString(False))
                cn.Open()
                Using tr As SqlTransaction = cn.BeginTransaction()
                    ' Delete and insert share one transaction. If the insert throws, Commit is not
                    ' reached and disposing the transaction rolls the delete back.
                    Using cmd As New SqlCommand(" DELETE FROM TUsrFingerPnt WHERE usrid=@usrid AND bchid=@bchid ", cn, tr)
                        cmd.Parameters.AddWithValue("@usrid", _nId)
                        cmd.Parameters.AddWithValue("@bchid", gnBchid)
                        cmd.ExecuteNonQuery()
                    End Using
                    Using cmd As New SqlCommand(" INSERT INTO TUsrFingerPnt(usrid,bchid" & szCols & ") VALUES(@usrid,@bchid" & szVals & ") ", cn, tr)
                        cmd.Parameters.AddWithValue("@usrid", _nId)
                        cmd.Parameters.AddWithValue("@bchid", gnBchid)
                        For n As Integer = 0 To 9
                            ' Size -1 means varbinary(max). Empty slots are sent as DBNull, so the
                            ' new row always has all ten columns.
                            Dim p As SqlParameter = cmd.Parameters.Add("@fp" & n, SqlDbType.VarBinary, -1)
                            p.Value = If(_RegResult(n) Is Nothing, CObj(DBNull.Value), _RegResult(n))
                        Next
                        cmd.ExecuteNonQuery()
                    End Using
                    tr.Commit()
                End Using
            End Using
        Catch ex As Exception
            ' The exception is logged and False is returned; Save then shows the generic failure
            ' message.
            clsCommon.LogException("dlgUserInfo.SaveFingerPnt : ", ex, "")
            Return False
        End Try
        Return True
    End Function

End Class
