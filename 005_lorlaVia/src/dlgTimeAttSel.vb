''' <summary>
''' Lets the user choose clock-in or clock-out: either button sets the public _bIsClockIn flag (True
''' for in, False for out) and closes with an OK result, so callers should read the flag only after
''' an OK result.
''' </summary>
Public Class dlgTimeAttSel
    Public _bIsClockIn As Boolean = True
    Private Sub btClockIn_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btClockIn.ClickButtonArea
        _bIsClockIn = True

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btClockOut_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btClockOut.ClickButtonArea
        _bIsClockIn = False

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub dlgTimeAttSel_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Time Att Select"
        mdTools.mdChgCulture(Me, GetType(dlgTimeAttSel))
        mdUtil.mdEventLogging(Me, True)

    End Sub
End Class
