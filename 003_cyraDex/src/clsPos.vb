''' <summary>
''' Point-of-sale terms: how the customer of a sale was found, TTrnHdr.trnhdrCstSchType (0 none;
''' the numbers of mdConst.enumTCstSchType).
''' </summary>
Public Class clsPos
    Public Enum enumCustomerScheme
        Card = 1
        Tel = 2
    End Enum
End Class
