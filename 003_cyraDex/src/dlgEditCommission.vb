''' <summary>
''' Modal dialog for entering a commission amount and type; each button sets DialogResult before
''' closing so the caller can tell OK from Cancel.
''' </summary>
Public Class dlgEditCommission

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgEditCommission_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Edit Commission"
        Call mdEventLogging(Me, True)


        ' SelectedIndex 0 needs the combo box to already hold at least one item.
        txtCommission.Text = "100"
        cbTypeCommissionPercent.SelectedIndex = 0

    End Sub

End Class
