''' <summary>
''' Values the front POS reads from its tables.
''' ChrTrnType: TChrTrn.chrtrnType as the cash list reads it. The same numbers are written by the
''' cashier open/close code and read by the closing reports (1 open, 2 close, 3 expenses, 4 skim
''' or bank-in).
''' enumPmtItemType: what a buy-x-free promotion counts (TPmtSchdRef.pmtschdrefBuyType), the
''' quantity bought or the amount bought.
''' </summary>
Module mdEnu
    Public Enum ChrTrnType
        Cash = 1
        CCClosing = 2
        Exp = 3
        CashOut = 4
    End Enum

    Public Enum enumPmtItemType
        ItemQty = 1
        ItemPrice = 2
    End Enum
End Module
