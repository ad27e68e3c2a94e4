''' <summary>
''' The "please wait" box an order form keeps at hand (one per form) for long work such as a save
''' or a payment.
''' </summary>
Public Class dlgOrder_Wait
    Private Sub dlgOrder_Wait_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        mdTools.mdChgCulture(Me, GetType(dlgOrder_Wait))
    End Sub

    Private Sub dlgOrder_Wait_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub
End Class
