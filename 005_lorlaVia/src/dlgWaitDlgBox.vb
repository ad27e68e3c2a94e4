''' <summary>
''' Shows progress text from background work and its final outcome. CallBack_Msg can be called from
''' any thread and marshals itself onto the UI thread. With an empty message, RunComplete closes the
''' box, exiting the application if it was hidden. Otherwise it shows the error in red and hides the
''' wait picture.
''' </summary>
Public Class dlgWaitDlgBox
    Private Delegate Sub DoStuffDelegate(ByVal data As String, ByVal szPrevData As String)

    Public Sub RunComplete(ByVal szErrorMsg As String)
        If szErrorMsg = "" Then
            If Me.Visible = False Then
                Application.Exit()
            End If
            Me.Close()
        Else
            If Me.Visible = False Then
                Me.Show()
            End If
            Me.txtMsg.Text = "Error: " + szErrorMsg
            Me.txtMsg.ForeColor = System.Drawing.Color.Red
            Me.picWait.Visible = False
            ' Each error call shifts the message up another 20 pixels.
            Me.txtMsg.Top = Me.txtMsg.Top - 20
        End If
    End Sub

    Public Sub CallBack_Msg(ByVal data As String, ByVal szPrevData As String)
        If Me.IsDisposed = False Then
            If Me.InvokeRequired Then
                Me.Invoke(New DoStuffDelegate(AddressOf Me.CallBack_Msg), data, szPrevData)
            Else
                Me.txtMsg.Text = "Update :" + data
            End If
        End If
    End Sub
    Private Sub dlgWaitDlgBox_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Wait Box"
        mdTools.mdChgCulture(Me, GetType(dlgWaitDlgBox))
        mdUtil.mdEventLogging(Me, True)
    End Sub

End Class
