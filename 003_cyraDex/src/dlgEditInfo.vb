''' <summary>
''' Dialog that collects a name and a colour pair, which the caller reads from its controls after
''' ShowDialog returns OK. OK is accepted only with a non-blank name. The colour button takes the
''' colours picked in a nested dlgColor.
''' </summary>
Public Class dlgEditInfo
    Public _idParent As Integer

    Private Sub dlgEditInfo_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Edit Info"
        mdEventLogging(Me, True)
        mdChgCulture(Me, GetType(dlgEditInfo))

    End Sub
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' A blank or whitespace-only name leaves the dialog open with no result set, so the caller
        ' never gets OK without a name.
        If txtName.Text.Trim <> "" Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub


    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btBackColor_Click(sender As Object, e As EventArgs) Handles btColor.Click
        Dim dlg As New dlgColor
        Dim cDia = dlg.ShowDialog
        If cDia = DialogResult.OK Then
            ' With no active button chosen in dlgColor, the button falls back to the form's own
            ' colours.
            If dlg._btActive Is Nothing Then
                btColor.ForeColor = Me.ForeColor
                btColor.BackColor = Me.BackColor
            Else
                btColor.ForeColor = dlg._btActive.ForeColor
                btColor.BackColor = dlg._btActive.BackColor
            End If
        End If
        dlg.Dispose()
    End Sub
End Class
