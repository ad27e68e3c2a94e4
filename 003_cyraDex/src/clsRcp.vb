''' <summary>
''' Receipts: the kinds of receipt the reports tell apart, as TTrnHdr.trnhdrType holds them (the
''' numbers of mdConst.enumTrnType; each sale kind is listed with its return).
''' </summary>
Public Class clsRcp
    Public Enum enumRcpType
        RcpTypeCashReceipt = 1
        RcpTypeTopUpCard = 2
        RcpTypeInvoice = 3
        RcpTypeTaxInvoice = 4
        RcpTypeTopUpSms = 6
        RcpTypeSalesReceipt = 7
        RcpTypeCouponSales = 9
        RcpTypeCouponRedeem = 10
    End Enum
End Class
