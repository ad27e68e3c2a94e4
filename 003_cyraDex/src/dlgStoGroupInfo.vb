''' <summary>
''' A modal dialog that collects a stock group's name and a foreground/background colour pair; the
''' pair is kept on btColor for the caller to read once the dialog returns OK.
''' </summary>
Public Class dlgStoGroupInfo

    Public _idParent As Integer

    Private Sub dlgStoGroupInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Stock Group Info"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgCatInfo))
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' A blank or whitespace-only name leaves the dialog open with no message, so the caller
        ' only sees OK when a name exists.
        If Me.txtName.Text.Trim = "" Then
            Return
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btBackColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btColor.Click
        Using dlg As New dlgColor
            If dlg.ShowDialog = DialogResult.OK Then
                ' With no active swatch picked, the button falls back to the form's own colours.
                If dlg._btActive Is Nothing Then
                    btColor.ForeColor = Me.ForeColor
                    btColor.BackColor = Me.BackColor
                Else
                    btColor.ForeColor = dlg._btActive.ForeColor
                    btColor.BackColor = dlg._btActive.BackColor
                End If
            End If
        End Using
    End Sub

End Class
