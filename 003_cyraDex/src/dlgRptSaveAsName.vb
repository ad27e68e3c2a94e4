''' <summary>
''' Modal dialog that asks for a report name: OK closes it with an OK result only when the name is
''' not blank, Cancel always closes it with a Cancel result, and loading sets the caption and runs
''' the form through logging and culture helpers.
''' </summary>
Public Class dlgRptSaveAsName

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A blank or whitespace-only name leaves the dialog open with no result set, so OK is
        ' never returned for an empty name.
        If txtName.Text.Trim <> "" Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgRptSaveAsName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "Report Save As Name"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgRptSaveAsName))
    End Sub

End Class
