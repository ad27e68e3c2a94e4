''' <summary>
''' Resets the member password of a customer (TCst.cstPassword), stored encrypted like user
''' passwords. Customers kept on the cloud (sync merchant at HQ, centralized customers, the
''' "AhF7R4" key or member sync) are updated there, as Customer Info saves them.
''' </summary>
Public Class dlgCstResetPwd

    Private _nCstid As Integer = 0

    Private Sub dlgCstResetPwd_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Reset Password"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgCstResetPwd))
    End Sub

    Private Function UseCloud() As Boolean
        ' Any one of the four conditions sends the update to the cloud: a sync merchant code with
        ' gnBchid 0, the customer-centralized module bit, the key code, or member sync.
        Return (gszSyncMchtCode <> "" AndAlso gnBchid = 0) OrElse (gModuleType And enumModuleType.CustomerCentralized) <> 0 _
            OrElse clsKeyCode.GetKeyCode() = "AhF7R4" OrElse mdConst.mdUseSyncMember()
    End Function

    Private Sub btSelCust_Click(sender As Object, e As EventArgs) Handles btSelCust.Click
        Dim frmSel As New dlgCstListSel
        If frmSel.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            _nCstid = frmSel._id
            txtCstName.Text = frmSel._szCstName
            txtCardNum.Text = frmSel._szCardNum
        End If
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Stays 0 until the picker returns OK, and ids 0 and 1 are both refused.
        If _nCstid <= 1 Then
            MsgBox("Invalid Customer", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If txtPw.Text.Trim = "" Then
            MsgBox(mdTools.mdGetLangString("Global", "PasswordCannotEmpty", "Password cannot empty."), MsgBoxStyle.Exclamation)
            txtPw.Focus()
            Exit Sub
        End If
        ' Both entries are compared after trimming, and it is the trimmed text that gets
        ' encrypted, so leading and trailing spaces are never part of the password.
        If txtPw.Text.Trim <> txtVerPw.Text.Trim Then
            MsgBox(mdTools.mdGetLangString("Global", "UserPasswordVerifyError", "Password not match."), MsgBoxStyle.Exclamation)
            txtVerPw.Focus()
            Exit Sub
        End If

        Dim szSQL As String = ""
        szSQL &= " UPDATE TCst SET cstPassword=@pw, cstLastModifiedDate=GETDATE(), cstLastModifiedUser=@user WHERE cstid=@cstid AND bchid=@bchid; " & vbCrLf
        ' Returns 1 when the customer row was found in the chosen database and 0 when it was not,
        ' and 0 ends in Save Fail.
        szSQL &= " SELECT @@ROWCOUNT " & vbCrLf
        Dim aParam() As Object = {"@pw", clsKeyCode.GetPasswordEncrypt(txtPw.Text.Trim), "@user", glUsrName, "@cstid", _nCstid, "@bchid", gnBchid}

        Dim oRet As Object = Nothing
        If UseCloud() Then
            Dim dt As New DataTable
            If mdSQLFillParamByConn(mdGetCloudSvrSQLConnectString(), szSQL, dt, aParam) AndAlso dt.Rows.Count > 0 Then oRet = dt.Rows(0)(0)
        Else
            oRet = mdSQLTransEndRetParam(szSQL, aParam)
        End If

        If mdUtil.mdVal(oRet) > 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "Complete", "Complete"), MsgBoxStyle.Information)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox(mdTools.mdGetLangString("Global", "SaveFail", "Save Fail."), MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
