Partial Class dlgPopupMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents btJoinTbl As CButtonLib.CButton
    Friend WithEvents btMoveTbl As CButtonLib.CButton
    Friend WithEvents btCashOpen As CButtonLib.CButton
    Friend WithEvents btCashExpenses As CButtonLib.CButton
    Friend WithEvents btCashBankIn As CButtonLib.CButton
    Friend WithEvents btCashClose As CButtonLib.CButton
    Friend WithEvents btCancelAll As CButtonLib.CButton
    Friend WithEvents btMultiTableBill As CButtonLib.CButton
    Friend WithEvents btSplitBill As CButtonLib.CButton
    Friend WithEvents btMultiTableCash As CButtonLib.CButton
    Friend WithEvents btSplitCash As CButtonLib.CButton
    Friend WithEvents btResetKtnSeq As System.Windows.Forms.Button
    Friend WithEvents btGroupTbl As CButtonLib.CButton
    Friend WithEvents btPax As CButtonLib.CButton
    Friend WithEvents btCust As CButtonLib.CButton
    Friend WithEvents btReprint As System.Windows.Forms.Button
    Friend WithEvents btOpenItem As CButtonLib.CButton
    Friend WithEvents btRptTrans As CButtonLib.CButton
    Friend WithEvents btRptOrderList As CButtonLib.CButton
    Friend WithEvents btRptReport As CButtonLib.CButton
    Friend WithEvents btSplitTbl As CButtonLib.CButton
    Friend WithEvents btCopyTblItem As CButtonLib.CButton
    Friend WithEvents btAdditionalCash As CButtonLib.CButton
    Friend WithEvents btCashList As CButtonLib.CButton
    Friend WithEvents btTopUpSms As CButtonLib.CButton
    Friend WithEvents btRdmPsv As CButtonLib.CButton
    Friend WithEvents btLastTnsRdmPsv As CButtonLib.CButton
    Friend WithEvents btCashEOD As CButtonLib.CButton
    Friend WithEvents btSvcTax As CButtonLib.CButton
    Friend WithEvents btGovTax As CButtonLib.CButton
    Friend WithEvents btHoldBill As CButtonLib.CButton
    Friend WithEvents btReturnItem As CButtonLib.CButton
    Friend WithEvents btNewStoDpst As CButtonLib.CButton
    Friend WithEvents btStoDpstList As CButtonLib.CButton
    Friend WithEvents btPriceOverride As CButtonLib.CButton
    Friend WithEvents btDiscountButton As CButtonLib.CButton
    Friend WithEvents btMember As CButtonLib.CButton
    Friend WithEvents btDpstItemList As CButtonLib.CButton
    Friend WithEvents btNewDpstItem As CButtonLib.CButton
End Class
