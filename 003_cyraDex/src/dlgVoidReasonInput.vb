''' <summary>
''' Modal dialog that asks for a reason, or for an item name when _bIsChangeItemName is set before
''' it loads. The caller reads the outcome from DialogResult: OK only after the text passes the
''' empty check, Cancel otherwise.
''' </summary>
Public Class dlgVoidReasonInput
    Public _bIsChangeItemName As Boolean = False
    Public _bAllowEmpty As Boolean = False

    Private Sub dlgVoidReasonInput_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Reason Input"
        mdUtil.mdEventLogging(Me, True)

        ' The flag is read only here at load, so changing it after the form is shown has no effect
        ' on the layout.
        If _bIsChangeItemName Then
            lbReason.Text = "Item Name"
            lbReason.Top = 20
            txtReason.Top = 55
            txtReason.Height = 120
            txtReason.Multiline = True
            txtReason.MaxLength = 250
            txtReason.ScrollBars = ScrollBars.Both

            ' Adds 50 pixels to the form height to make room for the 120-pixel multiline box.
            Me.Height = Me.Height + 50
        End If
    End Sub

    Private Sub dlgVoidReasonInput_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub btOK_ClickButtonArea(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btOK.ClickButtonArea
        ' Trim makes whitespace-only text count as empty, so "   " keeps the dialog open without
        ' any message.
        If _bAllowEmpty = False AndAlso txtReason.Text.Trim = "" Then
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_ClickButtonArea(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Cancel_Button.ClickButtonArea
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
