''' <summary>
''' Edits a record through text fields and a colour button, and closes with OK only after the name
''' and prefix are non-blank and both price fields give positive values through mdVal. The button
''' colour is picked in a dlgColor child dialog.
''' </summary>
Public Class dlgSpCatInfo

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Any failed check exits silently. The dialog stays open with no DialogResult set, so
        ' callers get OK only after every check passes.
        If Me.txtName.Text.Trim = "" Then Exit Sub
        If Me.txtPrefix.Text.Trim = "" Then Exit Sub
        If mdVal(Me.txtMaxPrice.Text) <= 0 Then Exit Sub
        If mdVal(Me.txtSellingPrice.Text) <= 0 Then Exit Sub

        ' A blank txtRcpName falls back to the trimmed name.
        If Me.txtRcpName.Text.Trim = "" Then
            Me.txtRcpName.Text = Me.txtName.Text.Trim
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btBackColor_Click(sender As Object, e As EventArgs) Handles btColor.Click
        Dim fr As New dlgColor
        If fr.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' If dlgColor returns OK with no active button, btColor goes back to the form's own
            ' colours.
            If fr._btActive Is Nothing Then
                Me.btColor.ForeColor = Me.ForeColor
                Me.btColor.BackColor = Me.BackColor
            Else
                Me.btColor.ForeColor = fr._btActive.ForeColor
                Me.btColor.BackColor = fr._btActive.BackColor
            End If
        End If
        fr.Dispose()
    End Sub
    Private Sub dlgSpCatInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = "SpCatInfo"

        Call mdEventLogging(Me, True)

    End Sub
End Class
