''' <summary>
''' Shows the progress of a background task and then its outcome. Worker threads push text through
''' CallBack_Msg, which is marshalled onto the UI thread. RunComplete then either closes the dialog
''' on success or turns it into an error display with a close button, which stays hidden from load
''' until then.
''' </summary>
Public Class dlgWaitDlgBox
    Private Delegate Sub DoStuffDelegate(data As String, ByVal szPrevData As String)
    Public Sub RunComplete(ByVal szErrorMsg As String) 'Run After all task completed

        If szErrorMsg = "" Then
            If Not Me.Visible Then
                ' Success while the dialog is hidden ends the whole application, not only this
                ' form.
                Application.Exit()
            End If
            Me.Close()
        Else
            If Not Me.Visible Then
                MyBase.Show()
            End If
            txtMsg.Text = "Error: " + szErrorMsg
            txtMsg.ForeColor = Color.Red

            Me.picWait.Visible = False
            ' Hiding the spinner frees space, so the message and the button move up 20 pixels.
            Me.txtMsg.Top = Me.txtMsg.Top - 20

            Me.txtMsg1.Visible = False

            Me.btClose.Top = Me.btClose.Top - 20
            Me.btClose.Visible = True
        End If

    End Sub
    Public Sub CallBack_Msg(ByVal data As String, ByVal szPrevData As String)
        If Me.IsDisposed Then
            Return
        End If
        If Me.InvokeRequired Then
            ' Invoke blocks the worker until the UI thread has run this same method with the same
            ' arguments.
            Me.Invoke(New DoStuffDelegate(AddressOf CallBack_Msg), New Object() {data, szPrevData})
            Return
        End If
        ' An empty previous message gives a single "Update :" line; otherwise the current and
        ' previous messages fill both text boxes.
        If szPrevData = "" Then
            Me.txtMsg.Text = "Update :" + data
        Else
            Me.txtMsg.Text = data
            Me.txtMsg1.Text = szPrevData
        End If
    End Sub

    Private Sub btClose_Click(sender As Object, e As EventArgs) Handles btClose.Click
        Me.Close()
    End Sub
    Private Sub dlgWaitDlgBox_Load(sender As Object, e As EventArgs) Handles Me.Load
        btClose.Visible = False
    End Sub
End Class
