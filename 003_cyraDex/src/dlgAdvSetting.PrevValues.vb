' Looks up a single setting in the class's _dsPrev DataSet by its numeric key and returns the
' value converted to that setting's type. GetPrevVal scans the rows of the table at index 6 until
' it finds the first row whose comid equals the key. It then picks the typed column for that key
' (comInt32, comInt64, comFloat, comMoney, comString or comDateTime) and converts it with CInt,
' CBool, CDec, CDbl, CStr, CDate or CType. _dsPrev must already hold that table, since every call
' reads it directly. The caller gets back a boxed value, DBNull.Value for the guarded null cases,
' or Nothing when no row or case matches.
Imports DevExpress.XtraPrinting.Native.ExportOptionsPropertiesNames
Imports Newtonsoft.Json
Imports CtrlLock.LockMgr
Imports System.Security.Cryptography
Imports DevExpress.Office.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors

Partial Public Class dlgAdvSetting
    Inherits Form

    ''' <summary>
    ''' No return type is declared, so the result is Object and callers must cast it themselves.
    ''' szField only matters for keys that store more than one value in a row, or that return a
    ''' caller-chosen column; those keys are PrintKtnStyle, DepositTopUpFreePercent, MenuCatRowNum,
    ''' MerchantCode, WhatsApp, RcpCompAddrFontSize, GSTTaxCode, ShowDuplicateCopyOnReceipt,
    ''' KitchenListFontSizePoint, TableButtonDisplayInfo and OrderListFontSizePoint. Every other key
    ''' ignores it.
    ''' </summary>
    Private Function GetPrevVal(nKey As Integer, Optional szField As String = "")
        Dim dTmp As DataRow

        ' The table is taken by position, not by name, so it has to stay at index 6 of _dsPrev.
        ' Each of its rows holds one setting, keyed by comid, with the value spread over typed
        ' columns.
        Dim dtCommon = _dsPrev.Tables(6)
        ' The scan is linear and stops at the first returning match, so if two rows share a comid,
        ' the earlier row wins.
        For i = 0 To dtCommon.Rows.Count - 1 Step 1
            dTmp = dtCommon.Rows(i)
            ' Rows for other settings are skipped here. By the time the Select Case runs, comid
            ' equals nKey, so the switch below is in effect a switch on the requested key.
            If dTmp.Item("comid") <> nKey Then Continue For
            ' Each Case decides which typed column holds the setting and how it is converted. A
            ' key with no Case falls out of the loop and ends with Nothing.
            Select Case dTmp.Item("comid")
                Case enumTCommon.GovTaxFee
                    ' The column value goes through mdVal before CInt, unlike the plain CInt cases
                    ' further down. If mdVal yields a fractional number, CInt rounds half to even,
                    ' so 2.5 becomes 2 and 3.5 becomes 4.
                    Return CInt(mdVal(dTmp.Item("comInt32")))
                Case enumTCommon.DayShiftedTime
                    Return CInt(mdVal(dTmp.Item("comInt64")))
                Case enumTCommon.MobileMenuGotoRootAfterOrder
                    ' CBool treats any nonzero integer as True, so a stored 2 reads as True and
                    ' only 0 reads as False.
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.PrintKtnStyle
                    ' This setting keeps three values in one row. The caller chooses one with
                    ' szField, and any other field name, including the empty default, falls back
                    ' to comInt32.
                    If szField = "comInt64" Then
                        Return CInt(mdVal(dTmp.Item("comInt64")))
                    ElseIf szField = "comFloat" Then
                        Return CInt(mdVal(dTmp.Item("comFloat")))
                    Else
                        ' There is no null guard here, so comInt32 must hold a value for this key.
                        ' CInt cannot convert DBNull.Value and would throw.
                        Return CInt(dTmp.Item("comInt32"))
                    End If
                Case enumTCommon.SwapMenu
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.DepositTopUpFreePercent
                    ' The same row carries a money amount and a float percentage. comMoney comes
                    ' back as Decimal and comFloat as Double, so the caller must cast to the
                    ' matching type.
                    If szField = "comMoney" Then
                        Return CDec(mdVal(dTmp.Item("comMoney")))
                    ElseIf szField = "comFloat" Then
                        Return CDbl(mdVal(dTmp.Item("comFloat")))
                    Else
                        ' Without a recognised szField, the loop moves on to the next row instead
                        ' of returning. No other row matches this key, so the call ends with
                        ' Nothing after the loop.
                        Continue For
                    End If
                Case enumTCommon.MenuCatColNum
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.MenuCatRowNum
                    ' For this key, szField names the column to read, and a null is passed back as
                    ' DBNull.Value rather than converted. szField must name a real column, because
                    ' DataRow.Item throws ArgumentException for an unknown name such as the empty
                    ' default.
                    If dTmp.Item(szField) Is DBNull.Value Then
                        Return DBNull.Value
                    Else
                        ' CInt is only reached once the selected column is known to be non-null.
                        Return CInt(dTmp.Item(szField))
                    End If
                Case enumTCommon.MenuMnColNum
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.MenuRowHeight
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.MenuFontSize
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.PropFontSize
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.TakeAwayNoTax
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.CloseCashPntRptType
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.EODPntRptType
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.PrintTableReceipt
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.VoidAndDeleteOrder
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.UseMultiCashier
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.RoundAmtType
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.PrintSendOnly
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.PrintOutVoidAudit
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.PrintOutDeleteItemAfterSendAudit
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.EmailRptMachineServer
                    ' CStr of DBNull.Value throws, so a string setting read this way needs a
                    ' stored value.
                    Return CStr(dTmp.Item("comString"))
                Case enumTCommon.EmailRptPOP3Server
                    ' Two columns are joined with no separator into a single string. For example,
                    ' comString "srv" and comInt32 110 give "srv110", so a caller that needs the
                    ' parts separately must split them itself.
                    Return CStr(dTmp.Item("comString") & dTmp.Item("comInt32"))
                Case enumTCommon.EmailRptSMTPServer
                    Return CStr(dTmp.Item("comString") & dTmp.Item("comInt32"))
                Case enumTCommon.EmailRptUserName
                    Return CStr(dTmp.Item("comString"))
                Case enumTCommon.EmailRptPassword
                    Return CStr(dTmp.Item("comString"))
                Case enumTCommon.ReceiptEndOfReceipt
                    Return CStr(dTmp.Item("comString"))
                Case enumTCommon.ShowPrintPax
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.ShowPrintKtnName
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.MerchantCode
                    ' The raw column value is returned with no conversion, so the caller gets
                    ' whatever type that column holds, or DBNull.Value, and szField must be a
                    ' valid column name.
                    Return dTmp.Item(szField)
                Case enumTCommon.WhatsApp
                    Return dTmp.Item(szField)
                Case enumTCommon.PrintRcpStyle
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.MustEnterPax
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.RcpCompAddrFontSize
                    If szField = "comInt64" Then
                        ' Only the comInt64 value passes through mdVal. The comInt32 branch
                        ' converts the raw column directly.
                        Return CInt(mdVal(dTmp.Item("comInt64")))
                    Else
                        Return CInt(dTmp.Item("comInt32"))
                    End If
                Case enumTCommon.PCKtnFlag
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.PrintKtnStyle
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.MustSendKitchen
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.MustOpenCash
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.PropDlgDefaultOpen
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.MustEnterCaptain
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.AllowChrPendingClose
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.CombineOrderItem
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.GSTTaxCode
                    ' As with MerchantCode, the column chosen by szField is returned unconverted.
                    Return dTmp.Item(szField)
                Case enumTCommon.GSTNonTaxCode
                    Return CStr(dTmp.Item("comString"))
                Case enumTCommon.AttendanceTimeIn
                    ' Time-of-day and lock-date settings are kept in comDateTime and come back as
                    ' Date values.
                    Return CDate(dTmp.Item("comDateTime"))
                Case enumTCommon.AttendanceTimeOut
                    Return CDate(dTmp.Item("comDateTime"))
                Case enumTCommon.DisplayTotalCashSalesInClosingCash
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.BranchesStockTransactionShowCost
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.AllowRepayment
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.TaxInclusive
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.ReceiptPaperType
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.TableCodeEnable
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.CalculateCostType
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.UIShowCustDlg
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.ItemMenuPriceType
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.NegativTotalAmount
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.PurchaseInOutShowCost
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.FindShowCommissionField
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.ReceiptFormat
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.TrnDtlDesp2Format
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.CurrencySymbol
                    Return CStr(dTmp.Item("comString"))
                Case enumTCommon.AutoLogoutInterval
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.ShowClockOnLoginUI
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.NegativeItemAmount
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.ReportMaxRoll
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.ShowDuplicateCopyOnReceipt
                    If szField = "comInt64" Then
                        ' A missing comInt64 is reported as -1 instead of throwing, which lets
                        ' callers tell an unset value apart from 0. The value is returned as Long,
                        ' so 3 comes back as 3L.
                        Return CLng(If(dTmp.Item("comInt64") Is DBNull.Value, -1, dTmp.Item("comInt64")))
                    Else
                        ' Any szField other than "comInt64", including the default, reads the
                        ' on/off flag from comInt32.
                        Return CBool(dTmp.Item("comInt32"))
                    End If
                Case enumTCommon.ShowWeightOnReceipt
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.CalculateCostOnStockAdjustment
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.CombineItemAfterCash
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.ShowPaxOnReceipt
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.ShowPropOnOrderList
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.PropListType
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.ReceiptRefundPaymentType
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.TableProperty
                    Return CStr(dTmp.Item("comString"))
                Case enumTCommon.RcpItemHideIfLineAmountZero
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.RcpItemCombine
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.ShowICNoOnRcp
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.TransDateLock
                    Return CDate(dTmp.Item("comDateTime"))
                Case enumTCommon.OrderListNameType
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.PrintKtnShowItemPriceStyle
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.MobileDirtyTableSorting
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.DeptPrintModifyItem
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.DeptPrintDeleteItem
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.DeptPrintMoveTable
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.PrintDuplicateReceipt
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.PCMenuGotoRootAfterOrder
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.ShowTakeAwayOnRcp
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.DailyAmountGiveForAutoGenCustPoint
                    ' The amount is read from comMoney as Decimal, with no mdVal step and no null
                    ' guard.
                    Return CDec(dTmp.Item("comMoney"))
                Case enumTCommon.TimeAttReportShowAllDate
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.CustomerDialogSearchType
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.AdvanceSearch
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.OpenDrawerNeedPermission
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.ShowZeroAmtPropOnReceipt
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.AllowStockOutWhenNegativeBalance
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.QueueNoType
                    Return CInt(dTmp.Item("comInt32"))
                Case enumTCommon.AllowScanBarcodeOnNoTableWithProp
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.CombineUICategory
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.MustEnterTableRefNo
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.PostchatChatAccHdrTokenForEOD
                    Return CStr(dTmp.Item("comString"))
                Case enumTCommon.PostchatSenderTokenForEOD
                    Return CStr(dTmp.Item("comString"))
                Case enumTCommon.PostchatTokenForRcp
                    Return CStr(dTmp.Item("comString"))
                Case enumTCommon.MobileDontShowTrans
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.QtyDlgDefaultOpen
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.MultiCashierType
                    ' CType(..., Integer) converts exactly as CInt does. The same holds for the
                    ' Boolean and String CType forms in the cases that follow.
                    Return CType(dTmp.Item("comInt32"), Integer)
                Case enumTCommon.OrderListShowLineAmt
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.MenuStockQtyNotAllowNegativeOnRcp
                    Return CBool(dTmp.Item("comInt32"))
                Case enumTCommon.AskPrintReceipt
                    Return CType(dTmp.Item("comInt32"), Integer)
                Case enumTCommon.CashSendToKtn
                    Return CType(dTmp.Item("comInt32"), Boolean)
                Case enumTCommon.PrintKtnHeaderStyle
                    Return CType(dTmp.Item("comInt32"), Integer)
                Case enumTCommon.EODPntRptTypeForPostchat
                    Return CType(dTmp.Item("comInt32"), Integer)
                Case enumTCommon.CloseCashPntRptTypeForPostchat
                    Return CType(dTmp.Item("comInt32"), Integer)
                Case enumTCommon.KitchenListPrinterName
                    Return CType(dTmp.Item("comString"), String)
                Case enumTCommon.KitchenListDeptName
                    Return CType(dTmp.Item("comString"), String)
                Case enumTCommon.KitchenListNameType
                    Return CType(dTmp.Item("comInt32"), Integer)
                Case enumTCommon.KitchenListShowProp
                    Return CType(dTmp.Item("comInt32"), Integer)
                Case enumTCommon.KitchenListFontSizePoint
                    If szField = "comInt64" Then
                        ' This follows the same pattern as RcpCompAddrFontSize: comInt64 goes
                        ' through mdVal, and the default reads comInt32 directly.
                        Return CInt(mdVal(dTmp.Item("comInt64")))
                    Else
                        Return CType(dTmp.Item("comInt32"), Integer)
                    End If
                Case enumTCommon.StockDepositDefaultDayOfExpired
                    Return CType(dTmp.Item("comInt32"), Integer)
                Case enumTCommon.TableButtonDisplayInfo
                    ' This row supplies three differently typed values: a flag from comInt32, a
                    ' string from comString and a number from comInt64.
                    If szField = "comInt32" Then
                        Return CType(dTmp.Item("comInt32"), Boolean)
                    ElseIf szField = "comString" Then
                        ' A null comString becomes an empty string, so this branch always returns
                        ' a String.
                        Return CType(If(dTmp.Item("comString") Is DBNull.Value, "", dTmp.Item("comString")), String)
                    ElseIf szField = "comInt64" Then
                        ' The comInt64 number is returned as text, with null read as 0. For
                        ' example, a stored 5 comes back as "5" and a null comes back as "0", not
                        ' as a number.
                        Return CType(If(dTmp.Item("comInt64") Is DBNull.Value, 0, dTmp.Item("comInt64")), String)
                    Else
                        ' As with DepositTopUpFreePercent, an unrecognised szField ends the search
                        ' with Nothing.
                        Continue For
                    End If
                Case enumTCommon.DepositTopUpPaymentVerify
                    Return CType(dTmp.Item("comInt32"), Integer)
                Case enumTCommon.MenuStockQtyNotAllowNegativeOnOrder
                    Return CType(dTmp.Item("comInt32"), Boolean)
                Case enumTCommon.RetailImageSize
                    Return CType(dTmp.Item("comInt32"), Integer)
                Case enumTCommon.CanUseNewLineInMenuItem
                    Return CType(dTmp.Item("comInt32"), Boolean)
                Case enumTCommon.SortingItem
                    Return CType(dTmp.Item("comInt32"), Integer)
                Case enumTCommon.TableNumAsTableRefNo
                    Return CType(dTmp.Item("comInt32"), Boolean)
                Case enumTCommon.TakeAwayName
                    ' A null name is read as an empty string, so callers never receive
                    ' DBNull.Value for this key.
                    Return CType(If(dTmp.Item("comString") Is DBNull.Value, "", dTmp.Item("comString")), String)
                Case enumTCommon.ScheduleBackup
                    ' For this and the next two interval-style settings, a null comInt32 is read
                    ' as 0 instead of raising a cast error.
                    Return CType(If(dTmp.Item("comInt32") Is DBNull.Value, 0, dTmp.Item("comInt32")), Integer)
                Case enumTCommon.AutoSyncInterval
                    Return CType(If(dTmp.Item("comInt32") Is DBNull.Value, 0, dTmp.Item("comInt32")), Integer)
                Case enumTCommon.PrinterMonitorInterval
                    Return CType(If(dTmp.Item("comInt32") Is DBNull.Value, 0, dTmp.Item("comInt32")), Integer)
                Case enumTCommon.OrderListFontSizePoint
                    If szField = "comInt64" Then
                        ' Unlike KitchenListFontSizePoint, comInt64 is converted without mdVal.
                        ' The stored Int64 must fit in the Integer range, or the conversion throws
                        ' OverflowException.
                        Return CType(dTmp.Item("comInt64"), Integer)
                    Else
                        Return CType(dTmp.Item("comInt32"), Integer)
                    End If
                Case enumTCommon.MobileCannotSend
                    Return CType(dTmp.Item("comInt32"), Boolean)
                Case enumTCommon.MobileCannotHold
                    ' From here to the end of the Select Case, a null column is passed back as
                    ' DBNull.Value so the caller can see that the setting was never stored. Only
                    ' non-null values are converted.
                    If dTmp.Item("comInt32") Is DBNull.Value Then
                        Return DBNull.Value
                    Else
                        Return CType(dTmp.Item("comInt32"), Boolean)
                    End If
                Case enumTCommon.TopMarginDept
                    If dTmp.Item("comInt32") Is DBNull.Value Then
                        Return DBNull.Value
                    Else
                        Return CType(dTmp.Item("comInt32"), Integer)
                    End If
                Case enumTCommon.TableRefNfc
                    If dTmp.Item("comInt32") Is DBNull.Value Then
                        Return DBNull.Value
                    Else
                        ' CType to Boolean follows CBool rules, so any nonzero stored integer
                        ' means True.
                        Return CType(dTmp.Item("comInt32"), Boolean)
                    End If
                Case enumTCommon.MenuUIMode
                    If dTmp.Item("comInt32") Is DBNull.Value Then
                        Return DBNull.Value
                    Else
                        Return CType(dTmp.Item("comInt32"), Integer)
                    End If
                Case enumTCommon.PropScreenMode
                    If dTmp.Item("comInt32") Is DBNull.Value Then
                        Return DBNull.Value
                    Else
                        Return CType(dTmp.Item("comInt32"), Integer)
                    End If
                Case enumTCommon.PropColNum
                    If dTmp.Item("comInt32") Is DBNull.Value Then
                        Return DBNull.Value
                    Else
                        Return CType(dTmp.Item("comInt32"), Integer)
                    End If
                ' From this case onward, the settings are strings held in comString, and each
                ' keeps the same DBNull pass-through.
                Case enumTCommon.FiuuQRPayment
                    If dTmp.Item("comString") Is DBNull.Value Then
                        Return DBNull.Value
                    Else
                        Return CType(dTmp.Item("comString"), String)
                    End If
                Case enumTCommon.eInvCompanyInfo
                    If dTmp.Item("comString") Is DBNull.Value Then
                        Return DBNull.Value
                    Else
                        Return CType(dTmp.Item("comString"), String)
                    End If
                Case enumTCommon.eInvCompanyAddress
                    If dTmp.Item("comString") Is DBNull.Value Then
                        Return DBNull.Value
                    Else
                        Return CType(dTmp.Item("comString"), String)
                    End If
                Case enumTCommon.eInvCompanyMsic
                    If dTmp.Item("comString") Is DBNull.Value Then
                        Return DBNull.Value
                    Else
                        Return CType(dTmp.Item("comString"), String)
                    End If
                Case enumTCommon.eInvReceiptWording
                    If dTmp.Item("comString") Is DBNull.Value Then
                        Return DBNull.Value
                    Else
                        Return CType(dTmp.Item("comString"), String)
                    End If
                ' This is the final keyed case. Any key value not listed in this Select Case
                ' reaches the end of the loop and returns Nothing.
                Case enumTCommon.eInvClientLogin
                    If dTmp.Item("comString") Is DBNull.Value Then
                        Return DBNull.Value
                    Else
                        Return CType(dTmp.Item("comString"), String)
                    End If
            End Select
        Next

        ' This line is reached when no row has the requested comid, when the key has no Case, or
        ' when a multi-field key got an unrecognised szField. In each of these situations the
        ' caller receives Nothing, which is distinct from the DBNull.Value returned for a stored
        ' null.
        Return Nothing
    End Function

End Class
