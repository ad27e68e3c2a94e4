''' <summary>
''' Code-behind half of the partial class; controls come from InitializeComponent.
''' </summary>
Public Class frmDebtorList

    Private Sub frmDebtorList_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        mdEventLogging(Me, True)

    End Sub
End Class
