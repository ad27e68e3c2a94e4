Option Strict Off
Option Explicit On

Public Class dlgChangePassword

    ''' <summary>
    ''' User id whose password is saved. It is set from glUsrid on load and passed to SavePassword
    ''' by the OK handler.
    ''' </summary>
    Dim _nUsrid As Integer = 0

    ''' <summary>
    ''' Placeholder put in both password boxes on load. If the box still holds it at save time, no
    ''' SQL runs and the stored password stays unchanged.
    ''' </summary>
    Private Const _szDummyPw As String = "~![}{~%*"

    '退出視窗
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' The dialog closes with OK only when SavePassword returns True. After a validation or
        ' duplicate message it stays open for correction.
        If SavePassword(_nUsrid) Then
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    '載入視窗
    Private Sub dlgChangePassword_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Text = "Change Password"

        '2017/02/17 Event Log儲存
        mdUtil.mdEventLogging(Me, True)

        '換語系
        mdTools.mdChgCulture(Me, GetType(dlgChangePassword))

        ' SavePassword is called with this field, not glUsrid, so it must be set before OK is
        ' pressed.
        _nUsrid = glUsrid

        txtName.Text = glUsrName

        'Password Data
        txtPw.Text = _szDummyPw
        txtVerPw.Text = _szDummyPw

    End Sub

    '儲存-密碼
    Public Function SavePassword(ByVal id As Integer) As Boolean
        Dim bSave As Boolean = False

        ' Both boxes are compared after Trim, so leading and trailing spaces are ignored.
        If txtPw.Text.Trim = "" Then
            MsgBox(mdTools.mdGetLangString("Global", "PasswordCannotEmpty", ""), MsgBoxStyle.Exclamation)
        ElseIf txtPw.Text.Trim <> txtVerPw.Text.Trim Then
            MsgBox(mdTools.mdGetLangString("Global", "UserPasswordVerifyError", ""), MsgBoxStyle.Exclamation)
        Else
            Call mdUtil.mdWait(True)

            ' An untouched placeholder skips the update but still lets the save return True.
            If _szDummyPw <> txtPw.Text.Trim Then

                Dim szSQL As String = ""

                szSQL = " declare @Count int " & vbCrLf
                ' Counts other users in the same branch (gnBchid) whose stored encrypted password
                ' equals the new one.
                szSQL &= " select @Count=(Select count(*) From VUser Where usrid<>" & id & " AND usrPassword=N'" & mdDBUtil.mdSQLMkStr(clsKeyCode.GetPasswordEncrypt(txtPw.Text.Trim)) & "' AND bchid=" & gnBchid & ") " & vbCrLf
                ' If any match, the batch selects the localized message and returns before either
                ' UPDATE runs.
                szSQL &= " if @Count>0 BEGIN select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("Global", "PasswordAlreadyExist", "")) & "' RETURN END " & vbCrLf
                szSQL &= " UPDATE TUser SET usrPassword=N'" & mdDBUtil.mdSQLMkStr(clsKeyCode.GetPasswordEncrypt(txtPw.Text.Trim)) & "' where usrid=" & id & " AND bchid=" & gnBchid
                szSQL &= " UPDATE TUsrFingerPnt SET usrPassword=NULL where usrid=" & id & " AND bchid=" & gnBchid

                Dim oAns As Object = mdSqlComm.mdSQLTransEndRet(szSQL, False)
                ' An Integer result triggers an immediate sync. A String result is shown to the
                ' user and the save returns False.
                If TypeOf oAns Is Integer Then

                    clsCommon.DoSyncNow()
                ElseIf TypeOf oAns Is String Then
                    MsgBox(oAns, MsgBoxStyle.Exclamation)
                    Call mdUtil.mdWait(False)
                    Exit Function
                End If
            End If

            bSave = True

            Call mdUtil.mdWait(False)
        End If

        Return bSave
    End Function

    '檢察-僅數字
    Private Sub txtPw_TextChanged(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtPw.KeyPress, txtVerPw.KeyPress

        ' Backspace and digits pass. Any other typed key is marked handled and never reaches
        ' either box.
        If e.KeyChar <> ChrW(Keys.Back) Then
            If Char.IsDigit(e.KeyChar) = False Then
                e.Handled = True
            End If
        End If
    End Sub
End Class
