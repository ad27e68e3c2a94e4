''' <summary>
''' Modal chooser for a menu item set type. btNormal stores 0 and btSel stores 1 in the public
''' _bType, and both close with OK. Cancel closes with Cancel and leaves _bType at its previous
''' value (0 by default), so _bType is meaningful only after an OK result. Load sets the caption,
''' event logging and culture.
''' </summary>
Public Class dlgMnItmSetType
    Public _bType As Integer = 0

    Private Sub dlgMnItmSetType_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Me.Text = "Menu Item Set Type"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgMnItmSetType))
    End Sub
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btNormal_Click(sender As Object, e As EventArgs) Handles btNormal.Click
        _bType = 0
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btSel_Click(sender As Object, e As EventArgs) Handles btSel.Click
        _bType = 1
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
