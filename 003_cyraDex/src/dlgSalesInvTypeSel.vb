''' <summary>
''' Lets the user choose between Customer and Franchise sales invoice views: each button stores its
''' ViewType in the public _nType field and closes the dialog with an OK result, so callers read
''' _nType only after OK.
''' </summary>
Public Class dlgSalesInvTypeSel
    Public _nType As dlgSalesInvoice.ViewType
    Private Sub btCustomer_Click(sender As Object, e As EventArgs) Handles btCustomer.Click
        _nType = dlgSalesInvoice.ViewType.Customer
        ' Setting DialogResult before Close makes ShowDialog return OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub btFranchise_Click(sender As Object, e As EventArgs) Handles btFranchise.Click
        _nType = dlgSalesInvoice.ViewType.Franchise
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub dlgSalesInvTypeSel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Sales Invoice Type Select"
        mdUtil.mdEventLogging(Me, True)
    End Sub

End Class
