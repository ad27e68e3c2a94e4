' Shows a backup or restore in progress and then reports how it ended. Callers set lcbBackup to
' pick the success wording and call RunComplete when the operation finishes. Until then btClose
' stays disabled, and FormClosing cancels every close attempt, so the window cannot be dismissed
' while the work runs.
Imports System.Windows.Forms

Public Class frmBackupRestore
    Public lcbBackup As Boolean
    Public Sub RunComplete(ByVal szErrorMsg As String)
        ' An empty message means success. Any other text is shown in red with an "Error: " prefix.
        If szErrorMsg = "" Then
            If lcbBackup Then
                txtMsg.Text = "Backup Complete"
            Else
                txtMsg.Text = "Restore Complete"
            End If
        Else
            txtMsg.Text = "Error: " & szErrorMsg
            txtMsg.ForeColor = Color.Red

        End If
        picWait.Visible = False
        txtMsg.Top = txtMsg.Top - 20
        btClose.Enabled = True

    End Sub

    Private Sub frmBackupRestore_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        e.Cancel = Not btClose.Enabled
    End Sub

    Private Sub frmBackupRestore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Backup Restore"
        mdEventLogging(Me, True)
        btClose.Enabled = False
    End Sub

    Private Sub btClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClose.Click
        Me.Close()
    End Sub

    Private Sub frmBackupRestore_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.BringToFront()
    End Sub
End Class
