''' <summary>
''' Shell of a list form that only logs its load event.
''' </summary>
Public Class frmMbRdmPsvList

    Dim lcdtList As DataTable = New DataTable
    Dim _bExit As Boolean = False

    Private Sub frmMbRdmPsvList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)

    End Sub

End Class
