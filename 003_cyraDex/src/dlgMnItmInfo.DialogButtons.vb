' Wires the dialog buttons: OK closes with an OK result only once Save returns True, Cancel closes
' without saving, and save-and-new keeps the dialog open after a successful save.
Partial Public Class dlgMnItmInfo
    Inherits System.Windows.Forms.Form

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If Save() Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btSaveAndNew_Click(sender As Object, e As EventArgs) Handles btSaveAndNew.Click
        If Save() Then
            MsgBox(mdTools.mdGetLangString("Global", "SaveSuccessful", ""), MsgBoxStyle.Exclamation)
            ' Cleared only after a successful save; when Save fails, the current id is kept.
            _nId = 0
        End If
    End Sub
End Class
