''' <summary>
''' Collects a free-text reason, or an item name when _bIsChangeItemName is True. The load handler
''' reads _bIsChangeItemName to rebuild the layout, so it must be set before the form loads.
''' _bAllowEmpty is read only when OK is clicked. OK closes with an OK result, and Cancel closes
''' with a Cancel result.
''' </summary>
Public Class dlgVoidReasonInput
    Public _bIsChangeItemName As Boolean = False
    Public _bAllowEmpty As Boolean = False
    Private Sub dlgVoidReasonInput_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Reason Input"

        mdUtil.mdEventLogging(Me, True)

        If _bIsChangeItemName Then
            lbReason.Text = "Item Name"
            lbReason.Top = 20

            txtReason.Top = 55
            txtReason.Height = 120
            txtReason.Multiline = True
            txtReason.MaxLength = 250
            txtReason.ScrollBars = ScrollBars.Both

            ' Grows the form by 50 pixels so the taller multiline box fits.
            Me.Height = Me.Height + 50
        End If
    End Sub
    Private Sub dlgVoidReasonInput_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub btOK_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btOK.ClickButtonArea
        If _bAllowEmpty Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' Whitespace-only text counts as empty, so the dialog stays open.
            If txtReason.Text.Trim = "" Then Exit Sub

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Cancel_Button.ClickButtonArea
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
