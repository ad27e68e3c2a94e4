''' <summary>
''' Shows a user-order-printer dialog that reports OK or Cancel through its DialogResult, and
''' applies event logging and culture settings when it loads.
''' </summary>
Public Class dlgUsrOdrPrinter
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' Setting DialogResult before closing is what makes the caller's ShowDialog return OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub dlgUsrOdrPrinter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "User Order Printer"
        Call mdEventLogging(Me, True)
        Call mdChgCulture(Me, GetType(dlgUsrOdrPrinter))
    End Sub
End Class
