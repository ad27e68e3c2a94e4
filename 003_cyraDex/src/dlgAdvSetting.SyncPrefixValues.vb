' Reads earlier saved settings back out of the shared _dsPrev DataSet so the dialog can use the
' prior values. Each lookup scans one table by position and returns the first row whose key column
' equals the requested key. The value comes back as a typed Object chosen by that key. Common sync
' settings are read from table 8 and document prefixes from table 11, so _dsPrev must already be
' filled with both tables before either function is called.
Imports Newtonsoft.Json
Imports DevExpress.XtraGrid
Imports DevExpress.Printing.Preview
Imports DevExpress.XtraEditors
Imports DevExpress.Spreadsheet
Imports SecuGen.FDxSDKPro.Windows
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraSpreadsheet
Partial Public Class dlgAdvSetting
    Inherits Form
    ''' <summary>
    ''' Returns the prior value of one common sync setting, cast to the type that setting is stored
    ''' as, or Nothing when there is no usable row. The caller casts the Object back to the expected
    ''' type.
    ''' </summary>
    Private Function GetPrevSyncVal(ByVal nKey As Integer, Optional ByVal szField As String = "") As Object
        Dim _drRow As DataRow
        Dim _dtTable As DataTable
        ' Tables are picked by index, so the table order in _dsPrev must stay fixed, with the
        ' comid rows at index 8.
        _dtTable = _dsPrev.Tables(8)
        For I = 0 To _dtTable.Rows.Count - 1
            _drRow = _dtTable.Rows(I)
            ' Rows whose comid differs are skipped. If several rows share the key, the first one
            ' whose key is handled below wins.
            If _drRow.Item("comid") <> nKey Then Continue For
            Select Case _drRow.Item("comid")
                Case enumTSyncCommon.MultiPricingGroup
                    ' Text settings are read from comString, integer flags and counts from
                    ' comInt32, and report selections from comInt64.
                    Return CStr(_drRow.Item("comString"))
                Case enumTSyncCommon.RetailMenuButton
                    Return CStr(_drRow.Item("comString"))
                Case enumTSyncCommon.TimeAttPromptInputBox
                    ' This setting is stored as an integer but returned as its text form, so a
                    ' stored 5 comes back as "5".
                    Return CStr(_drRow.Item("comInt32"))
                Case enumTSyncCommon.CustomerPointRedeemMethodAndRate
                    ' For these keys the column is named by szField rather than fixed. The caller
                    ' must pass a real column name of table 8, and the raw cell value is returned
                    ' without a cast.
                    Return _drRow.Item(szField)
                Case enumTSyncCommon.MinRedeemPoint
                    Return CInt(_drRow.Item("comInt32"))
                Case enumTSyncCommon.RedeemGivenPoint
                    ' Any nonzero comInt32 gives True and 0 gives False, so a stored 1 or 2 both
                    ' mean True.
                    Return CBool(_drRow.Item("comInt32"))
                Case enumTSyncCommon.CustomerPointType
                    Return CInt(_drRow.Item("comInt32"))
                Case enumTSyncCommon.CustomerPointEarnWording
                    Return CStr(_drRow.Item("comString"))
                Case enumTSyncCommon.CustomerPointRedeemWording
                    Return CStr(_drRow.Item("comString"))
                Case enumTSyncCommon.CustomerPointBalanceWording
                    Return CStr(_drRow.Item("comString"))
                Case enumTSyncCommon.CloseCashPntRptSel
                    ' The Long from comInt64 keeps the full 64-bit value for the print-report
                    ' selection settings.
                    Return CLng(_drRow.Item("comInt64"))
                Case enumTSyncCommon.EODPntRptSel
                    Return CLng(_drRow.Item("comInt64"))
                Case enumTSyncCommon.CouponCreateMethod
                    Return CInt(_drRow.Item("comInt32"))
                Case enumTSyncCommon.DefaultItemLoyaltyPoint
                    Return _drRow.Item(szField)
                Case enumTSyncCommon.DefaultItemCommission
                    Return _drRow.Item(szField)
                Case enumTSyncCommon.DefaultUserLevelTemplete
                    Return _drRow.Item(szField)
            End Select
        Next
        ' Reached when no row matches, or when the matching rows carry a key not listed in the
        ' Select Case.
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns the previously stored document-number prefix for one document type as a String, or
    ''' Nothing. It works like GetPrevSyncVal but uses table 11 and its docid column.
    ''' </summary>
    Private Function GetPrevDocPrefixVal(ByVal nKey As Integer) As Object
        Dim _drRow As DataRow
        Dim _dtTable As DataTable
        _dtTable = _dsPrev.Tables(11)
        For I = 0 To _dtTable.Rows.Count - 1
            _drRow = _dtTable.Rows(I)
            ' Only rows for the requested document type go on to the Select Case, and the first
            ' listed one returns.
            If _drRow.Item("docid") <> nKey Then Continue For
            Select Case _drRow.Item("docid")
                Case enumDocPrefix.StockAssembly
                    ' Every listed document type reads the same docPrefix column. The Select Case
                    ' only limits which docid values produce a result.
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.CashSalesIssue
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.CashSalesRefund
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.PostAccSalesOrder
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.PostAccOfficialReceipt
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.SalesDepositIssue
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.SalesDepositRefund
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.InvoiceIssue
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.InvoiceCreditNote
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.InvoiceKnockOff
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.InvoiceKnockOffRefund
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.StockBchIssue
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.StockBchRecv
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.StockHQIssue
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.StockHQRecv
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.StockAdjustment
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.SupplierGoodReceive
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.SupplierGoodReturn
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.StockDeposit
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.TopUpIssue
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.TopUpRefund
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.CouponIssue
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.CouponRefund
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.CustomerDebtorCode
                    Return CStr(_drRow.Item("docPrefix"))
                Case enumDocPrefix.SupplierDebtorCode
                    Return CStr(_drRow.Item("docPrefix"))
            End Select
        Next
        ' Document types missing from the case list fall through to here even if a row exists, so
        ' they yield Nothing just like an absent row.
        Return Nothing
    End Function
End Class
