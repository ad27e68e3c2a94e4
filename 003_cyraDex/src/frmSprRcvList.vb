''' <summary>
''' Form whose load handler passes itself to mdEventLogging, then to mdChgCulture.
''' </summary>
Public Class frmSprRcvList

    Private Sub frmSprRcvList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmSprRcvList))

    End Sub

End Class
