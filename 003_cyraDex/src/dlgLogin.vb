''' <summary>
''' Shows a password login dialog. For branch 9999 with a matching key code, it first compares the
''' database server's time against a stored expiry before trying the logon. On success it sets the
''' thread culture from the English option and closes with OK. Toggling that option re-applies
''' localized resources to the form at once, and lbMsg is hidden whenever the dialog is shown or the
''' password is edited.
''' </summary>
Public Class dlgLogin
    Public gszLogonPassword As String

    Public _usrid As Integer = 0

    Private Sub btOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btOK.Click
        ' The expiry check runs only for branch 9999 when clsKeyCode.GetKeyCode returns this code;
        ' otherwise logon proceeds directly.
        If gnBchid = 9999 AndAlso clsKeyCode.GetKeyCode = "pKhG54" Then
            ' One batch returns two tables: table 0 holds the server's current time and table 1
            ' holds comDateTime for comid 10 of this branch, so both times come from the database
            ' clock.
            Dim ss As String = " SELECT GETDATE() ;" & _
                    " SELECT comDateTime FROM TCommon where comid=10 and bchid=" & gnBchid & "; "
            Dim ds As New DataSet
            mdSQLFillData(ss, ds, False, Nothing)
            ' A null expiry skips the check; the query must return a TCommon row for this index to
            ' succeed.
            If ds.Tables(1)(0)(0) IsNot DBNull.Value Then
                Dim nowTime As DateTime
                Dim expTime As DateTime
                Try
                    nowTime = ds.Tables(0)(0)(0)
                    expTime = ds.Tables(1)(0)(0)

                Catch ex As Exception
                    ' If either value fails to convert, expiry becomes a month after now, so the
                    ' comparison below passes.
                    nowTime = Now
                    expTime = Now.AddMonths(1)
                End Try
                ' For example, a server time of March 2 against a stored expiry of March 1 shows
                ' the message, and the dialog stays open with no logon attempt.
                If nowTime > expTime Then
                    MsgBox(mdGetLangString("Global", "LicenseExpired", ""), MsgBoxStyle.Critical)
                    Return

                End If
            End If

        End If


        ' On failure the dialog stays open, with the error shown and the text selected for
        ' retyping.
        If Not DoLogon(txtPassword.Text) Then
            lbMsg.Visible = True
            txtPassword.SelectAll()
            Exit Sub
        Else
            gszLogonPassword = txtPassword.Text
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Dim Culture As System.Globalization.CultureInfo
        If opEng.Checked Then
            Culture = New System.Globalization.CultureInfo("en-US")
        Else
            ' The options are hidden: the load checks English when the chosen language (mdSetCulture) is English.
            Culture = New System.Globalization.CultureInfo("zh-CHS")
        End If
        ' Only CurrentCulture is set here; ChgCulture also sets CurrentUICulture.
        System.Threading.Thread.CurrentThread.CurrentCulture = Culture
        Me.Close()
    End Sub

    Private Sub dlgLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "Backend Login"

        mdEventLogging(Me, True)
        mdChgCulture(Me, GetType(dlgLogin))
        ' Setting this can raise CheckedChanged, which runs ChgCulture during load.
        opEng.Checked = (System.Threading.Thread.CurrentThread.CurrentCulture.Name = "en-US")

        btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        AcceptButton = btOK
        CancelButton = btCancel

        ' Prefills with the last successful password, which btOK_Click stores.
        txtPassword.Text = gszLogonPassword
    End Sub

    Private Sub dlgLogin_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        lbMsg.Visible = False
        txtPassword.Focus()
    End Sub

    Private Sub opEng_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opEng.CheckedChanged
        ChgCulture()
    End Sub

    Private Sub ChgCulture()
        If opEng.Checked Then
            Dim Culture As New System.Globalization.CultureInfo("en-US")
            System.Threading.Thread.CurrentThread.CurrentCulture = Culture
        Else
            Dim Culture As New System.Globalization.CultureInfo("zh-CHS")
            System.Threading.Thread.CurrentThread.CurrentCulture = Culture
        End If
        ' The UI culture mirrors the culture so the resource manager picks matching localized
        ' resources.
        System.Threading.Thread.CurrentThread.CurrentUICulture = System.Threading.Thread.CurrentThread.CurrentCulture
        Dim Resources As New System.ComponentModel.ComponentResourceManager(GetType(dlgLogin))
        ' Only direct children of the form are iterated, and each control's resources are looked
        ' up by its Name.
        For Each Control As Control In Me.Controls
            Resources.ApplyResources(Control, Control.Name, New System.Globalization.CultureInfo(System.Threading.Thread.CurrentThread.CurrentCulture.ToString))
        Next
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        lbMsg.Visible = False
    End Sub
End Class
