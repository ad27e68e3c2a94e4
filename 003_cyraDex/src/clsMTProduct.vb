''' <summary>
''' Stored-value (top-up) products: the kind of each customer balance entry, TCstPym.cstpymType
''' (2 deposit, 3 void, 4 spend, as the top-up history shows them).
''' </summary>
Public Class clsMTProduct
    Public Enum enumProductType
        PT_TOPUP = 2
        PT_REFUND = 3
        PT_REFUNDDEPOSIT = 3
        PT_PREMIUM = 4
    End Enum
End Class
