''' <summary>
''' The DuitNow QR (Fiuu) merchant settings of the branch, as the back office stores them in one
''' TCommon string: application code, secret key, store id and terminal id, separated by "|".
''' Missing parts are empty. The login keeps it in gFiuuQRInfo.
''' </summary>
Public Class FiuuQRInfo
    Public ApplicationCode As String = ""
    Public SecretKey As String = ""
    Public StoreId As String = ""
    Public TerminalId As String = ""

    Public Sub New(ByVal szSetting As String)
        Dim arr() As String = If(szSetting, "").Split("|"c)
        If arr.Length >= 1 Then ApplicationCode = arr(0).Trim
        If arr.Length >= 2 Then SecretKey = arr(1).Trim
        If arr.Length >= 3 Then StoreId = arr(2).Trim
        If arr.Length >= 4 Then TerminalId = arr(3).Trim
    End Sub
End Class
