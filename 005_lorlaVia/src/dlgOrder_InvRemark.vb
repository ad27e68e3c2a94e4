''' <summary>
''' Asks for the remark printed on a sales invoice. After OK, txtMsg holds it (it may be empty).
''' </summary>
Public Class dlgOrder_InvRemark

    Private Sub dlgOrder_InvRemark_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Text = "Invoice Remark"
        mdTools.mdChgCulture(Me, GetType(dlgOrder_InvRemark))
        mdUtil.mdEventLogging(Me, True)
        CtlPadKeyboard1.TextBoxControl = txtMsg
    End Sub

    Private Sub dlgOrder_InvRemark_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub dlgOrder_InvRemark_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtMsg.Focus()
    End Sub

    Private Sub CtlPadKeyboard1_NumClick(sender As Object, szNum As String) Handles CtlPadKeyboard1.NumClick
        If szNum = "enter" Then
            ' Enter inserts a line break instead of confirming, so a remark can span several
            ' lines; only btOK closes the dialog with OK.
            txtMsg.SelectedText = vbCrLf
        ElseIf szNum = "clear" Then
            txtMsg.Text = ""
        ElseIf szNum = "back" Then
            If txtMsg.Text.Length <> 0 Then txtMsg.Text = txtMsg.Text.Substring(0, txtMsg.Text.Length - 1)
        Else
            ' Clears any selection, then appends the key at the end of the remark, wherever the
            ' cursor was.
            txtMsg.SelectedText = ""
            txtMsg.Text &= szNum
        End If
    End Sub

    ''' <summary>
    ''' Any text is accepted, empty included; the caller reads the remark from txtMsg.
    ''' </summary>
    Private Sub btOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
