''' <summary>
''' Menu item picker around ctrlMnItm. The caller sets ctlMnItm's form type, parent and branch;
''' each item picked goes straight to the parent's CallBack_Select, so several can be added
''' before Close.
''' </summary>
Public Class dlgMnItmSel

    Private Sub dlgMnItmSel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Select Item"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgMnItmSel))
        ctlMnItm.Start()
    End Sub

    Private Sub btClose_Click(sender As Object, e As EventArgs) Handles btClose.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
