''' <summary>
''' Modal dialog that asks for a report name and keeps it in txtName. OK closes with
''' DialogResult.OK, Cancel closes with Cancel, and Load sets the title, then applies culture and
''' event logging.
''' </summary>
Public Class dlgRptSaveAsName

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A blank or all-space name leaves the dialog open with no message, so OK is only returned
        ' with a non-blank name.
        If txtName.Text.Trim <> "" Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgRptSaveAsName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Report Save As Name"
        mdTools.mdChgCulture(Me, GetType(dlgRptSaveAsName))
        mdUtil.mdEventLogging(Me, True)
    End Sub
End Class
