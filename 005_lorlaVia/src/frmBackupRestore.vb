''' <summary>
''' Shows the result of a backup or restore and refuses to close until RunComplete reports it.
''' Callers set lcbBackup first so the right completion text is shown, and RunComplete enables
''' btClose, which FormClosing checks before allowing a close.
''' </summary>
Public Class frmBackupRestore
    Public lcbBackup As Boolean

    Public Sub RunComplete(ByVal szErrorMsg As String)
        If szErrorMsg = "" Then
            ' If the form was never shown, a successful run ends the application without
            ' displaying anything.
            If Not Me.Visible Then
                btClose.Enabled = True
                Application.Exit()
            End If
            If lcbBackup Then
                txtMsg.Text = mdGetLangString("Global", "BackupComplete", "")
            Else
                txtMsg.Text = mdGetLangString("Global", "RestoreComplete", "")
            End If
        Else
            ' A failure while hidden still brings the form up so the error is seen.
            If Not Me.Visible Then
                Me.Show()
            End If
            txtMsg.Text = mdGetLangString("Global", "Error", "") & szErrorMsg
            txtMsg.ForeColor = Color.Red
        End If

        picWait.Visible = False
        txtMsg.Top -= 20
        btClose.Enabled = True
    End Sub

    Private Sub frmBackupRestore_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This reads as e.Cancel = (btClose.Enabled = False), so closing is refused until the run
        ' finishes.
        e.Cancel = btClose.Enabled = False
    End Sub

    Private Sub frmBackupRestore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Backup Restore"
        mdChgCulture(Me, GetType(frmBackupRestore))
        mdEventLogging(Me, True)
        btClose.Enabled = False
    End Sub

    Private Sub btClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClose.Click
        Me.Close()
        Application.Exit()
    End Sub

    Private Sub frmBackupRestore_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.BringToFront()
    End Sub

End Class
