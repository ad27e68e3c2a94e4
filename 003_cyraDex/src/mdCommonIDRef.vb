''' <summary>
''' TCommon comid values of the e-order settings (dlgEOrder_Setting2). comid 26 (comInt64) holds the
''' e-order flags, which the front POS login reads too; 28 and 29 (comString) hold the printer
''' that listens for e-orders and the cashier user name that e-orders are saved under.
''' </summary>
Public Module mdCommonIDRef
    Public Enum eCommonID
        eOrderSetting = 26
        eOrderListener = 28
        eOrderCashierUsername = 29
    End Enum
End Module
