''' <summary>
''' OK and Cancel each set DialogResult and close the form; loading sets the window title and calls
''' mdUtil.mdEventLogging with the form and True.
''' </summary>
Public Class dlgOdrSumAmt

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub dlgOdrSumAmt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "OdrSumAmt"
        Call mdUtil.mdEventLogging(Me, True)

    End Sub
End Class
