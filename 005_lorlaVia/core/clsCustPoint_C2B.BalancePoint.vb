Partial Public Class clsCustPoint_C2B

    ''' <summary>
    ''' The point balance of customer nCstid in decBalance (the points held back for the last 24
    ''' hours included); False when it cannot be read.
    ''' </summary>
    Public Shared Function CheckBalancePoint(ByVal nCstid As Integer, ByRef decBalance As Decimal) As Boolean
        Dim nBalance As Integer = 0
        Dim nFloat As Integer = 0
        If Not CheckBalancePoint(nCstid, nBalance, nFloat) Then Return False
        decBalance = nBalance
        Return True
    End Function

End Class
