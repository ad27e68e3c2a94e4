''' <summary>
''' One stock item and a quantity: the items a new purchase starts with (dlgStoItmInfo) and the
''' picks of the item list (dlgItmListSel).
''' </summary>
Public Class clsStoItmInfo
    Public Property nStoItmId As Integer
    Public Property nStockQty As Integer
End Class
