''' <summary>
''' A form that, when loaded, passes itself and True to mdUtil.mdEventLogging; it also holds a
''' public phone-number string, a TMchtRdmInfoDataTable and an exit flag.
''' </summary>
Public Class frmMbRdmMenuList
    Public _szPhoneNumber As String = ""
    Private lcdtList As New dsMMember.TMchtRdmInfoDataTable
    Private _bExit As Boolean = False
    Private Sub frmMbRdmMenuList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
    End Sub
End Class
