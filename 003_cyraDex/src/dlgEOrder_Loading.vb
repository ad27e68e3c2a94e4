''' <summary>
''' Busy dialog shown while an eOrder load runs: Load marks it busy and disables Close, and the
''' caller ends it through RunComplete. An empty error message closes the form; otherwise the error
''' is shown in red, picWait is hidden and Close is enabled.
''' </summary>
Public Class dlgEOrder_Loading
    Public _bIsBusy As Boolean = False

    Public Sub RunComplete(ByVal szErrorMsg As String)
        _bIsBusy = False
        If szErrorMsg = "" Then
            Me.Close()
        Else
            txtMsg.Text = "Error: " & szErrorMsg
            txtMsg.ForeColor = Color.Red
            txtMsg.Top = txtMsg.Top - 30
            picWait.Visible = False
            btClose.Enabled = True
        End If
    End Sub

    Private Sub dlgEOrder_Loading_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = "eOrder Loading"
        mdUtil.mdEventLogging(Me, True)
        _bIsBusy = True
        btClose.Enabled = False
    End Sub

    Private Sub btClose_Click(sender As Object, e As EventArgs) Handles btClose.Click
        Close()
    End Sub

    Private Sub dlgEOrder_Loading_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Me.BringToFront()
    End Sub
End Class
