' Loads the advanced settings for the current branch (_nBchid) into the dialog's controls in one
' pass. A single batch of SQL statements fills one DataSet; each later step reads its result table
' by position, so the statement order and the table indexes must stay in step. Two loops dispatch
' rows by comid: one over TCommon, with most of the cases, and one over TSyncCommon. A third loop
' places document prefixes by docid. The printer and table-group results are copied into the
' form's own tables bound to four grids, and every row is marked unchanged so later edits alone
' show as changes. _dsPrev keeps the loaded DataSet, and InitControl runs only after everything is
' filled.
Imports System.Math
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid
Imports DevExpress.XtraRichEdit.Model
Imports FDxSDKProCtrl13
Imports DevExpress.Data.ODataLinq.Helpers
Imports Newtonsoft.Json

Imports libzkfpcsharp

Partial Public Class dlgAdvSetting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the query batch, runs it once, then moves each result table into controls, form
    ''' fields (_nStartUpType, _nModuleType, _nLoyaltyStyle, _nPrintRcpStyle, _nPrintKtnFormat,
    ''' _xmlScaleWeight and others) and the grid tables. Any missing required row or wrongly typed
    ''' value throws rather than returning False.
    ''' </summary>
    Private Function DesplayDetail() As Boolean
        Dim strSQL As String
        Dim ds As New DataSet
        Dim dr As DataRow
        Dim dt, dtComm, dtRcpPnt, dtDrw, dtKtn, dtPCKtn, dtOdrPnt As DataTable
        Dim drScale As dsCom.ScaleTblRow
        ' scalePriceType and scaleTax are reused as scratch values by several unrelated
        ' TSyncCommon cases (loyalty point, commission, user level template), so each case sets
        ' them again before reading them.
        Dim scalePriceType As String = ""
        Dim scaleTax As Decimal = 0
        Dim comid, i As Integer
        Dim nowTime As Date

        ' Each statement ends with ";" and yields its own result table, numbered from 0 in the
        ' order written. Adding, removing or moving a statement shifts every ds.Tables(n) used
        ' below.
        strSQL = " Select comFloat, comString  from TCommon where comid=2 and bchid=" & _nBchid & "; "
        strSQL += " Select comFloat,comString  from TCommon where comid=3 and bchid=" & _nBchid & "; "
        strSQL += " Select comDateTime  from TCommon where comid=4 and bchid=" & _nBchid & "; "
        strSQL += " Select ISNULL(comString,'')  from TCommon where comid=0 and bchid=" & _nBchid & "; "
        ' The printer rows for piType 1, 2 and 3 come back in pidbid order as tables 4, 5 and 7.
        ' They later feed the receipt, drawer and PC kitchen grids, so grid row order follows
        ' pidbid.
        strSQL += " Select piPCName,piDevName, piCCType, piCCPort  from TPntInfo where piType=1 and bchid=" & _nBchid & " order by pidbid; "
        'index5
        strSQL += " Select piPCName,piDevName,piCmd, piOPOS  from TPntInfo where piType=2 and bchid=" & _nBchid & " order by pidbid; "
        ' This full TCommon result (table 6) drives the main Select Case loop. Any comid without a
        ' case there is read and ignored.
        strSQL += " Select * from TCommon WHERE bchid=" & _nBchid & "; "
        'index7
        strSQL += " Select piPCName,piDevName,piCmd, piOPOS  from TPntInfo where piType=3 and bchid=" & _nBchid & " order by pidbid; "
        'index8
        strSQL += " Select * from TSyncCommon where bchid=" & _nBchid & "; "
        ' Table 9 holds one row per table group, sorted by name, and becomes the order-printer
        ' grid's data.
        strSQL += " SELECT * FROM VTblGrp where bchid=" & _nBchid & " ORDER BY tblgrpName; " & vbNewLine
        ' Table 10 holds the names offered in the default user level template combo. A blank row
        ' is added to it after loading.
        strSQL += " SELECT RefLocalName FROM TRefLocal where RefLocalType=1 and bchid=" & _nBchid & " ORDER BY RefLocalName; " & vbNewLine
        ' Table 11 holds the document prefixes read by the docid loop. It is stored in dtPCKtn
        ' even though the name reads like the kitchen printer table.
        strSQL += " SELECT * FROM TDocPrefix WHERE bchid=" & _nBchid & "; " & vbNewLine
        'idx12

        strSQL += " SELECT * FROM TCommon WHERE comid=43 and bchid=" & _nBchid & "; " & vbNewLine
        ' Tables 12 and 13 each return the whole TCommon row for a single comid. Only comInt32 of
        ' their first row is read.
        strSQL += " SELECT * FROM TCommon WHERE comid=53 and bchid=" & _nBchid & "; " & vbNewLine

        ' Fills ds with one table per statement of the batch, in order. Every index used below
        ' assumes all fourteen tables exist.
        mdSQLFillData(strSQL, ds, False, Nothing)
        ' _dsPrev refers to the same DataSet object, not a copy. The in-place DBNull replacements
        ' and AcceptChanges calls below are therefore visible through it as well.
        _dsPrev = ds

        dt = ds.Tables(6)

        dtComm = ds.Tables(8)
        ' dtPCKtn here is a local name for the doc prefix table. It is a different object from the
        ' form field _dtPCKtn, which receives table 7 later.
        dtPCKtn = ds.Tables(11)

        ' Requires at least one row for comid 43 and one for comid 53, or Rows(0) throws.
        ' _nStartUpType must be set before the TCommon loop because the QueueNoType case reads it.
        _nStartUpType = ds.Tables(12).Rows(0)("comInt32")
        _nModuleType = ds.Tables(13).Rows(0)("comInt32")

        ' A blank name is inserted at position 0 so the combo can show "no template". The
        ' DefaultUserLevelTemplete case falls back to this blank entry when a stored name is not
        ' in the list.
        Dim drUsrLvlTemp As DataRow = ds.Tables(10).NewRow
        drUsrLvlTemp("RefLocalName") = ""
        ds.Tables(10).Rows.InsertAt(drUsrLvlTemp, 0)
        ' Accepting the inserted row makes it count as loaded data rather than an added row.
        ds.Tables(10).AcceptChanges()
        cbDefaultUsrLvlTemp.DropDownStyle = ComboBoxStyle.DropDownList
        cbDefaultUsrLvlTemp.DataSource = ds.Tables(10)
        cbDefaultUsrLvlTemp.DisplayMember = "RefLocalName"
        cbDefaultUsrLvlTemp.ValueMember = "RefLocalName"


        ' Each TCommon row is dispatched by comid. Cases that assign dr("comInt32") straight to
        ' SelectedIndex require the stored number to be a valid item index of that combo. Cases
        ' that assign it to Checked treat any nonzero value as True.
        For i = 0 To dt.Rows.Count - 1
            dr = dt.Rows(i)
            comid = dr("comid")
            Select Case comid
                Case enumTCommon.GovTaxFee
                    ' A null rounding setting selects the first item instead of failing the
                    ' conversion.
                    If dr("comInt32") Is DBNull.Value Then
                        Me.cbTaxRounding.SelectedIndex = 0
                    Else
                        Me.cbTaxRounding.SelectedIndex = dr("comInt32")
                    End If
                Case enumTCommon.DayShiftedTime
                    If (dr("comInt64") Is DBNull.Value) Then
                        updnRefWorkHour.Text = 0
                        updnRefWorkMin.Text = 0
                    Else
                        ' The stored value is a count of minutes split into hours and minutes. For
                        ' example, 90 gives 1 and 30. Whole days drop out, so 1500 (25 hours)
                        ' gives 1 and 0.
                        Dim ts As TimeSpan = TimeSpan.FromMinutes(dr("comInt64"))
                        updnRefWorkHour.Text = ts.Hours
                        updnRefWorkMin.Text = ts.Minutes
                    End If

                Case enumTCommon.MobileMenuGotoRootAfterOrder
                    ckMobileMenuGotoRootAfterOrder.Checked = dr("comInt32")

                Case enumTCommon.PrintKtnStyle
                    ' These five tests run in sequence and each match overwrites the previous one,
                    ' so with several flags set the last matching test wins. For example, a value
                    ' holding both FontSizeDtlBig1 and StyleD selects index 3. With no flag set,
                    ' the index is left as it was.
                    If (dr("comInt32") And enumPrintKtnStyle.FontSizeDtlBig1) = enumPrintKtnStyle.FontSizeDtlBig1 Then cbKitchenStyle.SelectedIndex = 0
                    If (dr("comInt32") And enumPrintKtnStyle.FontSizeDtlSml1) = enumPrintKtnStyle.FontSizeDtlSml1 Then cbKitchenStyle.SelectedIndex = 1
                    If (dr("comInt32") And enumPrintKtnStyle.FontSizeDtlBig2) = enumPrintKtnStyle.FontSizeDtlBig2 Then cbKitchenStyle.SelectedIndex = 2
                    If (dr("comInt32") And enumPrintKtnStyle.StyleD) = enumPrintKtnStyle.StyleD Then cbKitchenStyle.SelectedIndex = 3
                    If (dr("comInt32") And enumPrintKtnStyle.Custom) = enumPrintKtnStyle.Custom Then cbKitchenStyle.SelectedIndex = 4
                    ' mdVal is applied before CInt so the conversion runs on its result for
                    ' comFloat and comInt64. The detail font size comes from comFloat and the
                    ' header size from comInt64.
                    updnKtnTktFontSizeDtl.Text = CInt(mdVal(dr("comFloat")))
                    updnKtnTktFontSizeHdr.Text = CInt(mdVal(dr("comInt64")))

                Case enumTCommon.PrintKtnShowItemPriceStyle
                    cbKitchenPriceStyle.SelectedIndex = dr("comInt32")

                Case enumTCommon.SwapMenu
                    ckSwapMenu.Checked = dr("comInt32")

                Case enumTCommon.DepositTopUpFreePercent
                    ' The minimum amount shows two decimals with thousands separators, so 1234.5
                    ' shows as "1,234.50" and -3 as "-3.00". The percent shows at most one
                    ' decimal, so 12.5 stays "12.5" and 10 shows as "10".
                    txtTopupMinAmt.Text = Format(mdVal(dr("comMoney")), "#,##0.00;-#,##0.00")
                    txtTopupFreePercent.Text = Format(mdVal(dr("comFloat")), "##0.#")

                Case enumTCommon.MenuCatColNum
                    ' A stored 0 means "not set in the database". The column count then comes from
                    ' the local machine registry value CatGridDiv, with 5 passed as its default.
                    If dr("comInt32") = 0 Then
                        updnCatColNum.Text = mdRegistry.mdRegGetLocalMachineString("CatGridDiv", 5)
                    Else
                        updnCatColNum.Text = dr("comInt32")
                    End If
                Case enumTCommon.MenuCatRowNum
                    Dim nval As Integer = 0
                    Dim ary As DataRow()
                    ' The row count depends on the row with comid 211. If that row exists and its
                    ' comInt32 is nonzero, comInt64 is shown; otherwise comInt32 is. For example,
                    ' with comid 211 holding 1, a row with comInt32 4 and comInt64 6 shows 6.
                    ary = dt.Select("comid=211")
                    If ary.Length > 0 Then
                        If mdVal(ary(0)("comInt32")) = 0 Then
                            nval = mdVal(dr("comInt32"))
                        Else
                            nval = mdVal(dr("comInt64"))
                        End If
                    Else
                        nval = mdVal(dr("comInt32"))
                    End If
                    updnCatRowNum.Text = nval

                Case enumTCommon.MenuMnColNum
                    ' As with the category grid, 0 defers to the registry: MnGridDiv with default
                    ' 5 here, MnGridHeight with 60 for row height, and FontSizeMnItm or
                    ' FontSizeProp with 12 for the two font sizes.
                    If dr("comInt32") = 0 Then
                        updnMnColNum.Text = mdRegistry.mdRegGetLocalMachineString("MnGridDiv", 5)
                    Else
                        updnMnColNum.Text = dr("comInt32")
                    End If

                Case enumTCommon.MenuRowHeight
                    If dr("comInt32") = 0 Then
                        updnRowHeight.Text = mdRegistry.mdRegGetLocalMachineString("MnGridHeight", 60)
                    Else
                        updnRowHeight.Text = dr("comInt32")
                    End If

                Case enumTCommon.MenuFontSize
                    If dr("comInt32") = 0 Then
                        updnMnFontSize.Text = mdRegistry.mdRegGetLocalMachineString("FontSizeMnItm", 12)
                    Else
                        updnMnFontSize.Text = dr("comInt32")
                    End If
                Case enumTCommon.PropFontSize
                    If dr("comInt32") = 0 Then
                        updnPropFontSize.Text = mdRegistry.mdRegGetLocalMachineString("FontSizeProp", 12)
                    Else
                        updnPropFontSize.Text = dr("comInt32")
                    End If

                Case enumTCommon.TakeAwayNoTax
                    ckTakeAwayNoTax.Checked = dr("comInt32")

                Case enumTCommon.CloseCashPntRptType
                    ' The stored value means "print the report", while the box means "don't
                    ' print", hence the negation. A stored 0 shows the box checked; any nonzero
                    ' value leaves it clear. The EOD case below works the same way.
                    ckCloseCashNoPrint.Checked = Not CBool(dr("comInt32"))

                Case enumTCommon.EODPntRptType
                    ckEodNoPrint.Checked = Not CBool(dr("comInt32"))

                Case enumTCommon.ReceiptEndOfReceipt
                    ' String cases like this one assign comString directly, so a null in that
                    ' column fails the conversion. Only the cases that test for DBNull tolerate
                    ' it.
                    txtEndOfReceipt.Text = dr("comString")
                Case enumTCommon.PrintTableReceipt
                    ckPrintTableReceipt.Checked = dr("comInt32")

                Case enumTCommon.VoidAndDeleteOrder
                    ckRetail.Checked = dr("comInt32")

                Case enumTCommon.RoundAmtType
                    cbRoundAmtType.SelectedIndex = dr("comInt32")

                Case enumTCommon.PrintSendOnly
                    ckPrintSendOnly.Checked = dr("comInt32")

                Case enumTCommon.PrintOutVoidAudit
                    ckPrintOutVoidAudit.Checked = dr("comInt32")

                Case enumTCommon.UseMultiCashier
                    ckMultiCashier.Checked = dr("comInt32")

                Case enumTCommon.PrintOutDeleteItemAfterSendAudit
                    ckPrintOutDeleteItemAfterSendAudit.Checked = dr("comInt32")

                Case enumTCommon.EmailRptMachineServer
                    txtEmailMachine.Text = dr("comString")

                Case enumTCommon.EmailRptPOP3Server
                    txtPOP3Server.Text = dr("comString")
                    txtPOP3Port.Text = dr("comInt32")

                Case enumTCommon.EmailRptSMTPServer
                    txtSMTPServer.Text = dr("comString")
                    txtSMTPPort.Text = dr("comInt32")

                Case enumTCommon.EmailRptUserName
                    txtEmailUserName.Text = dr("comString")

                Case enumTCommon.EmailRptPassword
                    txtEmailPassword.Text = dr("comString")
                    ' The stored password fills both the entry box and the confirmation box, so
                    ' the two match when the dialog opens.
                    txtEmailVerPassword.Text = dr("comString")

                Case enumTCommon.ShowPrintPax
                    ckKtnPntPax.Checked = dr("comInt32")

                Case enumTCommon.ShowPrintKtnName
                    ckKtnPntKtnName.Checked = dr("comInt32")

                Case enumTCommon.MustSendKitchen
                    ckMustSendKitchen.Checked = dr("comInt32")

                Case enumTCommon.MustOpenCash
                    ckMustOpenCash.Checked = dr("comInt32")

                Case enumTCommon.MerchantCode
                    ' The whole value is kept in _nLoyaltyStyle. Bit 1 ticks active, bit 2 web
                    ' registration and bit 4 SMS, so a stored 5 ticks active and SMS. Unset bits
                    ' do not clear a box; they leave it as it was.
                    _nLoyaltyStyle = dr("comInt32")
                    If (_nLoyaltyStyle And 1) = 1 Then ckLoyaltyActive.Checked = True
                    If (_nLoyaltyStyle And 2) = 2 Then ckLoyaltyAllowWebRegister.Checked = True
                    If (_nLoyaltyStyle And 4) = 4 Then ckLoyaltyAllowSMS.Checked = True
                    txtLoyaltyMerchantCode.Text = dr("comString")
                    txtLoyaltyConvRate.Text = dr("comFloat")

                Case enumTCommon.ScaleWeight
                    ' A null or empty string resets every scale field to blank or zero and clears
                    ' _xmlScaleWeight, so the saved state reads as "no scale format".
                    If (dr("comString") Is DBNull.Value OrElse dr("comString") = "") Then
                        ckScaleActive.Checked = False
                        txtScaleFlagDigit.Text = ""
                        txtScaleItemCodeStart.Value = 0
                        txtScaleItemCodeLen.Value = 0
                        txtScalePriceStart.Value = 0
                        txtScalePriceLen.Value = 0
                        txtScalePriceDecimal.Value = 0
                        txtScaleQtyStart.Value = 0
                        txtScaleQtyLen.Value = 0
                        txtScaleQtyDecimal.Value = 0
                        _xmlScaleWeight = ""
                    Else
                        _xmlScaleWeight = dr("comString")
                        Dim scaleTbl As New dsCom.ScaleTblDataTable
                        ' The stored XML is loaded into a typed ScaleTbl table and only its first
                        ' row is used. If that row's ItemCodeLen is null, none of the scale
                        ' controls are touched. _xmlScaleWeight still keeps the raw XML in that
                        ' case.
                        clsUtil.SetDataTableXML(scaleTbl, _xmlScaleWeight)
                        drScale = scaleTbl.Rows(0)
                        If Not drScale.IsItemCodeLenNull Then
                            ckScaleActive.Checked = drScale.bActive
                            txtScaleFlagDigit.Text = drScale.FlagDigit
                            txtScaleItemCodeStart.Value = drScale.ItemCodeStart
                            txtScaleItemCodeLen.Value = drScale.ItemCodeLen
                            txtScalePriceStart.Value = drScale.PriceStart
                            txtScalePriceLen.Value = drScale.PriceLen
                            txtScalePriceDecimal.Value = drScale.PriceDecimal
                            txtScaleQtyStart.Value = drScale.QtyStart
                            txtScaleQtyLen.Value = drScale.QtyLen
                            txtScaleQtyDecimal.Value = drScale.QtyDecimal
                        End If
                    End If

                Case enumTCommon.PrintRcpStyle
                    _nPrintRcpStyle = dr("comInt32")

                    ' Tests run from the highest bit down, so the highest set bit among 8, 4 and 2
                    ' decides the style. For example, 6 (4 and 2) selects index 2, and 1 or 0
                    ' select index 0. The full value stays in _nPrintRcpStyle.
                    If (_nPrintRcpStyle And 8) = 8 Then
                        cbRcpStyle.SelectedIndex = 3
                    ElseIf (_nPrintRcpStyle And 4) = 4 Then
                        cbRcpStyle.SelectedIndex = 2
                    ElseIf (_nPrintRcpStyle And 2) = 2 Then
                        cbRcpStyle.SelectedIndex = 1
                    Else
                        cbRcpStyle.SelectedIndex = 0
                    End If

                Case enumTCommon.MustEnterPax
                    ckMustEnterPax.Checked = dr("comInt32")

                Case enumTCommon.RcpCompAddrFontSize
                    ' Sizes below 5 are treated as unset and shown as 9, so a stored 3 shows "9"
                    ' and 10 shows "10". The address size comes from comInt32 and the company name
                    ' size from comInt64.
                    If dr("comInt32") < 5 Then
                        txtRcpAddrFontSize.Text = "9"
                    Else
                        txtRcpAddrFontSize.Text = dr("comInt32")
                    End If
                    If mdVal(dr("comInt64")) < 5 Then
                        txtRcpNameFontSize.Text = "9"
                    Else
                        txtRcpNameFontSize.Text = dr("comInt64")
                    End If

                Case enumTCommon.PCKtnFlag
                    ' Bit 1 ticks show weight and bit 2 ticks show department. Like the other flag
                    ' cases, it never unticks a box.
                    If (dr("comInt32") And 1) = 1 Then ckPCKtnShowWeight.Checked = True
                    If (dr("comInt32") And 2) = 2 Then ckPCKtnShowDept.Checked = True

                Case enumTCommon.PropDlgDefaultOpen
                    ckPropDlgDefaultOpen.Checked = dr("comInt32")

                Case enumTCommon.MustEnterCaptain
                    cbMustEnterSalePerson.SelectedIndex = dr("comInt32")

                Case enumTCommon.AllowChrPendingClose
                    ckAllowChrPendingClose.Checked = dr("comInt32")

                Case enumTCommon.CombineOrderItem
                    ckCombineOrderItem.Checked = dr("comInt32")

                Case enumTCommon.WhatsApp
                    ' A null value counts as 0 and is kept in the field for saving. Bits 1, 2, 4
                    ' and 8 each tick one of the four boxes, so 9 ticks the first and the last.
                    _nWhatsAppStyle = If(IsDBNull(dr("comInt32")), 0, dr("comInt32"))
                    If (_nWhatsAppStyle And 1) = 1 Then ckWhatsAppActive.Checked = True
                    If (_nWhatsAppStyle And 2) = 2 Then ckWhatsAppEOD.Checked = True
                    If (_nWhatsAppStyle And 4) = 4 Then ckWhatsAppChrClose.Checked = True
                    If (_nWhatsAppStyle And 8) = 8 Then ckWhatsAppTrans.Checked = True
                    txtWhatsAppPhoneNumber.Text = dr("comString")

                Case enumTCommon.GSTTaxCode
                    txtGSTTaxCode.Text = dr("comString")
                    ' A null flag shows as unticked, while the tax code text is taken as stored.
                    ckUseGST.Checked = If(IsDBNull(dr("comInt32")), False, dr("comInt32"))

                Case enumTCommon.GSTNonTaxCode
                    txtGSTNonTaxCode.Text = dr("comString")

                Case enumTCommon.AttendanceTimeIn
                    dpTimeIn.Value = dr("comDateTime")

                Case enumTCommon.AttendanceTimeOut
                    dpTimeOut.Value = dr("comDateTime")

                Case enumTCommon.DisplayTotalCashSalesInClosingCash
                    ckDisplayTotalCashSales.Checked = dr("comInt32")

                Case enumTCommon.BranchesStockTransactionShowCost
                    ckBchStoTransShowCost.Checked = dr("comInt32")

                Case enumTCommon.AllowRepayment
                    ckAllowRepayment.Checked = dr("comInt32")

                Case enumTCommon.TaxInclusive
                    ckGSTInclusive.Checked = dr("comInt32")

                Case enumTCommon.ReceiptPaperType
                    cbRcpPaperType.SelectedIndex = dr("comInt32")

                Case enumTCommon.TableCodeEnable
                    ckMobileShowTableCode.Checked = dr("comInt32")

                Case enumTCommon.CalculateCostType
                    cbCostType.SelectedIndex = dr("comInt32")

                Case enumTCommon.UIShowCustDlg
                    ckUIShowCstDlg.Checked = dr("comInt32")

                Case enumTCommon.ItemMenuPriceType
                    cbPriceSel.SelectedIndex = dr("comInt32")

                Case enumTCommon.NegativTotalAmount
                    cbNegativeTtlAmt.SelectedIndex = dr("comInt32")

                Case enumTCommon.PurchaseInOutShowCost
                    ckPurInOutShowCost.Checked = dr("comInt32")

                Case enumTCommon.FindShowCommissionField
                    ckFindShowComm.Checked = dr("comInt32")

                Case enumTCommon.ReceiptFormat
                    cbReceiptFormat.SelectedIndex = dr("comInt32")

                Case enumTCommon.TrnDtlDesp2Format
                    cbTrnDtlDesp2.SelectedIndex = dr("comInt32")

                Case enumTCommon.CurrencySymbol
                    txtCurrencySymbol.Text = dr("comString")

                Case enumTCommon.AutoLogoutInterval
                    txtAutoLogout.Text = mdVal(dr("comInt32"))

                Case enumTCommon.ShowClockOnLoginUI
                    ckShowClockOnLogin.Checked = dr("comInt32")

                Case enumTCommon.NegativeItemAmount
                    cbNegativeItemAmt.SelectedIndex = dr("comInt32")

                Case enumTCommon.ReportMaxRoll
                    txtReportMaxRoll.Text = mdVal(dr("comInt32"))

                Case enumTCommon.ShowDuplicateCopyOnReceipt
                    ckDuplicateCopyOnRcp.Checked = dr("comInt32")
                    ' The same row carries two settings: comInt32 for the duplicate copy box and
                    ' comInt64 for the print permission index, which is passed through mdVal
                    ' first.
                    cbPrintRcpPermission.SelectedIndex = mdVal(dr("comInt64"))

                Case enumTCommon.ShowWeightOnReceipt
                    ckShowWeightOnReceipt.Checked = dr("comInt32")

                Case enumTCommon.CalculateCostOnStockAdjustment
                    ckCalCostStockAdj.Checked = dr("comInt32")

                Case enumTCommon.CombineItemAfterCash
                    ckCombineItemAfterCash.Checked = dr("comInt32")

                Case enumTCommon.ShowPaxOnReceipt
                    ckShowPaxOnRcp.Checked = dr("comInt32")

                Case enumTCommon.ShowPropOnOrderList
                    ckShowPropOnOrderList.Checked = dr("comInt32")

                Case enumTCommon.PropListType
                    cbPropListType.SelectedIndex = dr("comInt32")

                Case enumTCommon.ReceiptRefundPaymentType
                    cbRcpRefundType.SelectedIndex = dr("comInt32")

                Case enumTCommon.TableProperty
                    txtHeaderProp.Text = dr("comString")

                Case enumTCommon.RcpItemHideIfLineAmountZero
                    ckRcpItemHideIfLineAmtZero.Checked = dr("comInt32")

                Case enumTCommon.RcpItemCombine
                    ckRcpItemCombine.Checked = dr("comInt32")

                Case enumTCommon.ShowICNoOnRcp
                    ckShowICNoOnRcp.Checked = dr("comInt32")

                Case enumTCommon.TransDateLock
                    dpTransDateLock.Value = dr("comDateTime")

                Case enumTCommon.OrderListNameType
                    cbOrderListType.SelectedIndex = dr("comInt32")

                Case enumTCommon.MobileDirtyTableSorting
                    cbTblSort.SelectedIndex = dr("comInt32")

                Case enumTCommon.DeptPrintModifyItem
                    ckPrintModifyItem.Checked = dr("comInt32")

                Case enumTCommon.DeptPrintDeleteItem
                    ckPrintDeleteItem.Checked = dr("comInt32")

                Case enumTCommon.DeptPrintMoveTable
                    ckPrintMoveTable.Checked = dr("comInt32")

                Case enumTCommon.PrintDuplicateReceipt
                    ckPrintDuplicateRcp.Checked = dr("comInt32")

                Case enumTCommon.PCMenuGotoRootAfterOrder
                    ckPCMenuGotoRootAfterOrder.Checked = dr("comInt32")

                Case enumTCommon.ShowTakeAwayOnRcp
                    ckShowTakeAwayOnRcp.Checked = dr("comInt32")

                Case enumTCommon.DailyAmountGiveForAutoGenCustPoint
                    txtDailyAmt.Text = Format(dr("comMoney"), "#,##0.00;-#,##0.00")

                Case enumTCommon.TimeAttReportShowAllDate
                    ckTimeAttShowAllDate.Checked = dr("comInt32")

                Case enumTCommon.CustomerDialogSearchType
                    cbCustDlgSchType.SelectedIndex = dr("comInt32")

                Case enumTCommon.AdvanceSearch
                    ckUseAdvanceSch.Checked = dr("comInt32")

                Case enumTCommon.OpenDrawerNeedPermission
                    ckOpenDrawerNeedPermission.Checked = dr("comInt32")

                Case enumTCommon.ShowZeroAmtPropOnReceipt
                    ckShowZeroAmtPropOnRcp.Checked = dr("comInt32")

                Case enumTCommon.AllowStockOutWhenNegativeBalance
                    ckAllowStockOutWhenNegativeBal.Checked = dr("comInt32")

                Case enumTCommon.QueueNoType
                    ' For the two retail start-up types only, a stored Manual is shown as item 1.
                    ' Continue For skips the general assignment below. Every other value, and
                    ' every other start-up type, uses the stored number as the index.
                    If _nStartUpType = enumStartUpType.POS_Rtl_PLU OrElse _nStartUpType = enumStartUpType.POS_Barcode Then
                        If (dr("comInt32") = enumQueueNoType.Manual) Then
                            cbQueueNoType.SelectedIndex = 1
                            Continue For
                        End If
                    End If
                    cbQueueNoType.SelectedIndex = dr("comInt32")

                Case enumTCommon.AllowScanBarcodeOnNoTableWithProp
                    ckAllowScanBarcode.Checked = dr("comInt32")

                Case enumTCommon.MustEnterTableRefNo
                    ckMustEnterTblRefNo.Checked = dr("comInt32")

                Case enumTCommon.PostchatChatAccHdrTokenForEOD
                    txtChatAccTokenEOD.Text = dr("comString")
                Case enumTCommon.PostchatSenderTokenForEOD
                    txtSenderTokenEOD.Text = dr("comString")
                Case enumTCommon.PostchatTokenForRcp
                    ' The receipt token setting holds two parts joined by "|". The first fills the
                    ' account token box and the second the sender token box. Without a "|", both
                    ' boxes are cleared.
                    If (dr("comString").ToString.Contains("|")) Then
                        Dim Str() As String = dr("comString").ToString.Split("|")
                        txtChatAccTokenRcp.Text = Str(0)
                        txtSenderTokenRcp.Text = Str(1)
                    Else
                        txtChatAccTokenRcp.Text = ""
                        txtSenderTokenRcp.Text = ""
                    End If

                Case enumTCommon.MobileDontShowTrans
                    ckMobileDontShowTrans.Checked = dr("comInt32")

                Case enumTCommon.QtyDlgDefaultOpen
                    ckQtyDlgDefaultOpen.Checked = dr("comInt32")

                Case enumTCommon.MultiCashierType
                    cbMultiCashierType.SelectedIndex = dr("comInt32")

                Case enumTCommon.PrintKtnFormat
                    _nPrintKtnFormat = dr("comInt32")
                    ' Each flag test is a numeric And whose nonzero result counts as True. Only
                    ' the flags present tick their boxes, and the raw value is kept in
                    ' _nPrintKtnFormat.
                    If dr("comInt32") And enumPrintKtnFormat.ShowTotalPrice Then ckPrintTotalAmount.Checked = True
                    If dr("comInt32") And enumPrintKtnFormat.RowNoLine Then ckItemRowNoLine.Checked = True
                    If dr("comInt32") And enumPrintKtnFormat.HideAtt Then ckHideAtt.Checked = True
                    If dr("comInt32") And enumPrintKtnFormat.RowOneRow Then ckItemRowOneLine.Checked = True
                    If dr("comInt32") And enumPrintKtnFormat.TakeAwayNoSplit Then ckTakeAwayNoSplit.Checked = True

                Case enumTCommon.OrderListShowLineAmt
                    ckOrderListShowLineAmt.Checked = dr("comInt32")

                Case enumTCommon.MenuStockQtyNotAllowNegativeOnRcp
                    ckMenuStockQtyNotAllowNegativeOnRcp.Checked = dr("comInt32")

                Case enumTCommon.AskPrintReceipt
                    cbPntRcp.SelectedIndex = dr("comInt32")
                Case enumTCommon.CashSendToKtn
                    ckSendToDeptAfterPayment.Checked = dr("comInt32")
                Case enumTCommon.PrintKtnHeaderStyle
                    cbKitchenHeaderStyle.SelectedIndex = dr("comInt32")
                Case enumTCommon.EODPntRptTypeForPostchat
                    cbRptEODPostchat.SelectedIndex = dr("comInt32")
                Case enumTCommon.CloseCashPntRptTypeForPostchat
                    cbRptCloseCashPostchat.SelectedIndex = dr("comInt32")
                Case enumTCommon.KitchenListPrinterName
                    txtKtnListPntName.Text = dr("comString")
                Case enumTCommon.KitchenListDeptName
                    txtKtnListDeptName.Text = dr("comString")
                Case enumTCommon.KitchenListNameType
                    cbKtnListNameType.SelectedIndex = dr("comInt32")
                Case enumTCommon.KitchenListShowProp
                    ckKtnListShowProp.Checked = dr("comInt32")
                Case enumTCommon.KitchenListFontSizePoint
                    updnKtnListFontSizeDtl.Text = dr("comInt32")
                    ' The header size passes through mdVal and CInt, while the detail size is
                    ' assigned from comInt32 directly.
                    updnKtnListFontSizeHdr.Text = CInt(mdVal(dr("comInt64")))

                Case enumTCommon.StockDepositDefaultDayOfExpired
                    updnStkDpstDayOfExp.Text = dr("comInt32")

                Case enumTCommon.TableButtonDisplayInfo
                    ckTableShowTotal.Checked = dr("comInt32")
                    ' With no stored layout, the default list "TableNo|OrderTime" is used, and
                    ' "|TotalAmount" is appended when comInt32 is 1. For example, 1 gives
                    ' "TableNo|OrderTime|TotalAmount". A stored string is passed to
                    ' DisplayTableButtonName unchanged.
                    If dr("comString") Is DBNull.Value OrElse dr("comString") = "" Then
                        Dim idList As String = "TableNo|OrderTime"
                        If dr("comInt32") = 1 Then idList += "|TotalAmount"
                        DisplayTableButtonName(idList)
                    Else
                        DisplayTableButtonName(dr("comString"))
                    End If
                    If (dr("comInt64") Is DBNull.Value) Then
                        ' A null font size shows as 11.
                        updnTblFontSize.Value = 11
                    Else
                        updnTblFontSize.Value = dr("comInt64")
                    End If
                Case enumTCommon.DepositTopUpPaymentVerify
                    ' A null payment setting selects the first item.
                    If dr("comInt32") Is DBNull.Value Then
                        cbTopupPymMth.SelectedIndex = 0
                    Else
                        cbTopupPymMth.SelectedIndex = dr("comInt32")
                    End If

                Case enumTCommon.MenuStockQtyNotAllowNegativeOnOrder
                    ckMenuStockQtyNotAllowNegativeOnOrder.Checked = dr("comInt32")

                Case enumTCommon.RetailImageSize
                    txtImgExpandSize.Text = mdVal(dr("comInt32"))

                Case enumTCommon.CanUseNewLineInMenuItem
                    ckCanUseNewLineInItemName.Checked = dr("comInt32")

                Case enumTCommon.SortingItem
                    Dim st As enumSortingItem = dr("comInt32")

                    ' 0 unticks all four boxes and ALL ticks all four. Any other value ticks each
                    ' box whose flag bit is present, with the numeric And read as True when
                    ' nonzero.
                    If st = 0 Then
                        ckSortingItem_Rcp.Checked = False
                        ckSortingItem_OrderList.Checked = False
                        ckSortingItem_KtnList.Checked = False
                        ckSortingItem_KtnTkt.Checked = False
                    ElseIf st = enumSortingItem.ALL Then
                        ckSortingItem_Rcp.Checked = True
                        ckSortingItem_OrderList.Checked = True
                        ckSortingItem_KtnList.Checked = True
                        ckSortingItem_KtnTkt.Checked = True
                    Else
                        ckSortingItem_Rcp.Checked = st And enumSortingItem.Receipt
                        ckSortingItem_OrderList.Checked = st And enumSortingItem.OrderList
                        ckSortingItem_KtnList.Checked = st And enumSortingItem.KitchenList
                        ckSortingItem_KtnTkt.Checked = st And enumSortingItem.KitchenTicket
                    End If

                Case enumTCommon.TableNumAsTableRefNo
                    ckTableNumAsTableRefNo.Checked = dr("comInt32")

                Case enumTCommon.TakeAwayName
                    ' A null name shows "<T>". An empty string is kept as empty.
                    txtTakeAwayName.Text = If(dr("comString") Is DBNull.Value, "<T>", dr("comString"))

                Case enumTCommon.ScheduleBackup
                    ' Null intervals fall back to fixed defaults: 15 for backup, 5 for auto sync
                    ' and 30 for the printer monitor.
                    updnSchdBackup.Value = If(dr("comInt32") Is DBNull.Value, 15, dr("comInt32"))

                Case enumTCommon.AutoSyncInterval
                    updnAutoSync.Value = If(dr("comInt32") Is DBNull.Value, 5, dr("comInt32"))

                Case enumTCommon.PrinterMonitorInterval
                    updnPntFailTimeout.Value = If(dr("comInt32") Is DBNull.Value, 30, dr("comInt32"))

                Case enumTCommon.OrderListFontSizePoint
                    updnOrderListFontSizeDtl.Text = dr("comInt32")
                    updnOrderListFontSizeHdr.Text = dr("comInt64")

                Case enumTCommon.MobileCannotSend
                    ckMobileCannotSend.Checked = dr("comInt32")

                Case enumTCommon.MobileCannotHold
                    ' AndAlso stops before the Boolean conversion when the value is null, so a
                    ' null shows as unticked instead of throwing. The table NFC case below does
                    ' the same.
                    ckMobileCannotHold.Checked = (dr("comInt32") IsNot DBNull.Value AndAlso dr("comInt32"))

                Case enumTCommon.TopMarginDept
                    updnKtnTopMargin.Text = If(dr("comInt32") Is DBNull.Value, 0, dr("comInt32"))

                Case enumTCommon.TableRefNfc
                    ckUseTableNfc.Checked = (dr("comInt32") IsNot DBNull.Value AndAlso dr("comInt32"))

                Case enumTCommon.MenuUIMode
                    ' Null UI modes select item 0, and a null property column count shows 6.
                    cbMenuUIMode.SelectedIndex = If(dr("comInt32") Is DBNull.Value, 0, dr("comInt32"))

                Case enumTCommon.PropScreenMode
                    cbPropScreenMode.SelectedIndex = If(dr("comInt32") Is DBNull.Value, 0, dr("comInt32"))

                Case enumTCommon.PropColNum
                    updnPropColNum.Value = If(dr("comInt32") Is DBNull.Value, 6, dr("comInt32"))

                Case enumTCommon.FiuuQRPayment
                    ' The setting is split on "|" into up to four parts, filled into the four
                    ' boxes in order. Parts missing at the end leave those boxes as they were, and
                    ' a null or empty value clears all four.
                    If Not dr("comString") Is DBNull.Value AndAlso dr("comString") <> "" Then
                        Dim arr As String() = CStr(dr("comString")).Split("|")
                        If arr.Length >= 1 Then
                            txtApplicationCode.Text = arr(0)
                        End If
                        If arr.Length >= 2 Then
                            txtSecretKey.Text = arr(1)
                        End If
                        If arr.Length >= 3 Then
                            txtStoreId.Text = arr(2)
                        End If
                        If arr.Length >= 4 Then
                            txtTerminalId.Text = arr(3)
                        End If
                    Else
                        txtApplicationCode.Text = ""
                        txtSecretKey.Text = ""
                        txtStoreId.Text = ""
                        txtTerminalId.Text = ""
                    End If

                Case enumTCommon.eInvCompanyInfo
                    ' A null or empty value resets the e-invoice company fields, with "BRN" as the
                    ' identity type shown.
                    If (dr("comString") Is DBNull.Value OrElse dr("comString") = "") Then
                        txtEinvCmpName.Text = ""
                        cbEinvIdentityType.Text = "BRN"
                        txtEinvIdentityNum.Text = ""
                        txtEinvEmail.Text = ""
                        txtEinvContact.Text = ""
                        txtEinvTIN.Text = ""
                        txtEinvSST.Text = ""
                        txtEinvTTX.Text = ""
                    Else
                        ' DeserializeObject without a type returns a JSON object, indexed
                        ' late-bound by key. Each key's value is converted to text for its box.
                        Dim json = JsonConvert.DeserializeObject(CStr(dr("comString")))
                        txtEinvCmpName.Text = json("Name")
                        cbEinvIdentityType.Text = json("IdentityType")
                        txtEinvIdentityNum.Text = json("IdentityNum")
                        txtEinvEmail.Text = json("Email")
                        txtEinvContact.Text = json("Contact")
                        txtEinvTIN.Text = json("TIN")
                        txtEinvSST.Text = json("SST")
                        txtEinvTTX.Text = json("TTX")
                    End If
                Case enumTCommon.eInvCompanyAddress
                    If (dr("comString") Is DBNull.Value OrElse dr("comString") = "") Then
                        txtEinvAddr0.Text = ""
                        txtEinvAddr1.Text = ""
                        txtEinvAddr2.Text = ""
                        txtEinvPostal.Text = ""
                        txtEinvCity.Text = ""
                        ' With no stored address, the state and country combos are set to fixed
                        ' default values.
                        cbEinvState.SelectedValue = "04"
                        cbEinvCountry.SelectedValue = "MYS"
                    Else
                        Dim json = JsonConvert.DeserializeObject(CStr(dr("comString")))
                        txtEinvAddr0.Text = json("Addr0")
                        txtEinvAddr1.Text = json("Addr1")
                        txtEinvAddr2.Text = json("Addr2")
                        txtEinvPostal.Text = json("Postal")
                        txtEinvCity.Text = json("City")
                        cbEinvState.SelectedValue = json("State")
                        cbEinvCountry.SelectedValue = json("Country")
                    End If
                Case enumTCommon.eInvCompanyMsic
                    If (dr("comString") Is DBNull.Value OrElse dr("comString") = "") Then
                        cbEinvMsic.EditValue = Nothing
                    Else
                        Dim json = JsonConvert.DeserializeObject(CStr(dr("comString")))
                        cbEinvMsic.EditValue = (json("MsicCode"))
                    End If

                Case enumTCommon.eInvReceiptWording
                    ' Only a null value gets the default wording. An empty string is kept and
                    ' shows as blank.
                    If (dr("comString") Is DBNull.Value) Then
                        txtEInvReceiptWording.Text = "Scan and request e-Invoice before 3rd of second month"
                    Else
                        txtEInvReceiptWording.Text = CStr(dr("comString"))
                    End If

                Case enumTCommon.eInvClientLogin
                    If (dr("comString") Is DBNull.Value OrElse dr("comString") = "") Then
                        txtEinvClientId.Text = ""
                        txtEinvClientSecret.Text = ""
                        txtEinvClientSecret2.Text = ""
                    Else
                        Dim json = JsonConvert.DeserializeObject(CStr(dr("comString")))
                        txtEinvClientId.Text = json("ClientId")
                        txtEinvClientSecret.Text = json("ClientSecret")
                        ' A missing ClientSecret2 key yields Nothing and shows as blank. ClientId
                        ' and ClientSecret are read without that check.
                        txtEinvClientSecret2.Text = If(json("ClientSecret2") Is Nothing, "", json("ClientSecret2"))
                    End If

            End Select
        Next

        ' This second loop reads the TSyncCommon rows (table 8) with their own comid numbering,
        ' enumTSyncCommon, separate from the TCommon cases above.
        For i = 0 To dtComm.Rows.Count - 1
            dr = dtComm.Rows(i)
            comid = dr("comid")
            Select Case comid
                Case enumTSyncCommon.MultiPricingGroup
                    ' The pricing group and retail button strings are handed unchanged to their
                    ' display helpers.
                    DisplayPricingGroupName(dr("comString"))

                Case enumTSyncCommon.RetailMenuButton
                    DisplayRetailButtonName(dr("comString"))

                Case enumTSyncCommon.TimeAttPromptInputBox
                    ckTimeAttPromptInputBox.Checked = dr("comInt32")

                Case enumTSyncCommon.CustomerPointRedeemMethodAndRate
                    ' A null redeem method selects item 0.
                    If dr("comInt32") Is DBNull.Value Then
                        cbCustPointRedeemType.SelectedIndex = 0
                    Else
                        cbCustPointRedeemType.SelectedIndex = dr("comInt32")
                    End If
                    ' The rate always shows at least two decimals and up to eight. For example,
                    ' 1.5 shows "1.50" and 0.0125 shows "0.0125".
                    txtCstRedeemRate.Text = Format(dr("comMoney"), "#,##0.00#####;-#,##0.00#####")

                Case enumTSyncCommon.MinRedeemPoint
                    txtMinRedeemPoint.Text = dr("comInt32")

                Case enumTSyncCommon.RedeemGivenPoint
                    ckRedeemGivenPoint.Checked = dr("comInt32")

                Case enumTSyncCommon.CustomerPointType
                    cbCustPointType.SelectedIndex = dr("comInt32")

                Case enumTSyncCommon.CustomerPointEarnWording
                    txtPointEarnWording.Text = dr("comString")

                Case enumTSyncCommon.CustomerPointRedeemWording
                    txtPointRedeemWording.Text = dr("comString")

                Case enumTSyncCommon.CustomerPointBalanceWording
                    txtPointBalanceWording.Text = dr("comString")

                Case enumTSyncCommon.CloseCashPntRptSel
                    ' The report selections are passed as the 64-bit comInt64 value, one call for
                    ' close cash and one for EOD.
                    SetSalesTransRptSelChr(dr("comInt64"))

                Case enumTSyncCommon.EODPntRptSel
                    SetSalesTransRptSelEod(dr("comInt64"))

                Case enumTSyncCommon.CouponCreateMethod
                    cbCpnCreateMethod.SelectedIndex = dr("comInt32")

                Case enumTSyncCommon.DefaultItemLoyaltyPoint
                    ' A null amount defaults to 100 and a null type to "%". Type "%" selects item
                    ' 0 and any other text selects item 1. The amount shows up to four decimals,
                    ' so 100 shows "100" and 2.5 shows "2.5".
                    scaleTax = If(dr("comMoney") Is DBNull.Value, 100, dr("comMoney"))
                    scalePriceType = If(dr("comString") Is DBNull.Value, "%", dr("comString"))
                    txtDefaultPointPrice.Text = Format(scaleTax, "##0.####")
                    If scalePriceType = "%" Then
                        cbDefaultPointPriceType.SelectedIndex = 0
                    Else
                        cbDefaultPointPriceType.SelectedIndex = 1
                    End If

                Case enumTSyncCommon.DefaultItemCommission
                    ' This mirrors the loyalty point case, but a null amount defaults to 0.
                    scaleTax = If(dr("comMoney") Is DBNull.Value, 0, dr("comMoney"))
                    scalePriceType = If(dr("comString") Is DBNull.Value, "%", dr("comString"))
                    txtDefaultCommValue.Text = Format(scaleTax, "##0.####")
                    If scalePriceType = "%" Then
                        cbDefaultCommType.SelectedIndex = 0
                    Else
                        cbDefaultCommType.SelectedIndex = 1
                    End If
                Case enumTSyncCommon.DefaultUserLevelTemplete
                    scalePriceType = If(dr("comString") Is DBNull.Value, "", dr("comString"))
                    ' If the stored template name is not in the list, SelectedValue reads back
                    ' Nothing. The blank row inserted at the top is then selected instead.
                    cbDefaultUsrLvlTemp.SelectedValue = scalePriceType
                    If cbDefaultUsrLvlTemp.SelectedValue Is Nothing Then
                        cbDefaultUsrLvlTemp.SelectedValue = ""
                    End If

            End Select
        Next

        ' Each document prefix row is placed by its docid. Rows whose docid has no case leave no
        ' trace in the dialog.
        For i = 0 To dtPCKtn.Rows.Count - 1
            dr = dtPCKtn.Rows(i)
            Select Case dr("docid")
                Case enumDocPrefix.StockAssembly
                    txtStoAssembly.Text = dr("docPrefix")
                Case enumDocPrefix.CashSalesIssue
                    txtCashSales.Text = dr("docPrefix")
                Case enumDocPrefix.CashSalesRefund
                    txtCashSalesRefund.Text = dr("docPrefix")
                Case enumDocPrefix.SalesDepositIssue
                    txtDeposit.Text = dr("docPrefix")
                Case enumDocPrefix.SalesDepositRefund
                    txtDepositRefund.Text = dr("docPrefix")
                Case enumDocPrefix.InvoiceIssue
                    txtInvoice.Text = dr("docPrefix")
                Case enumDocPrefix.InvoiceCreditNote
                    txtCreditNote.Text = dr("docPrefix")
                Case enumDocPrefix.InvoiceKnockOff
                    txtKnockOff.Text = dr("docPrefix")
                Case enumDocPrefix.InvoiceKnockOffRefund
                    txtKnockOffRefund.Text = dr("docPrefix")

                Case enumDocPrefix.StockBchIssue
                    txtStoIssBch.Text = dr("docPrefix")
                Case enumDocPrefix.StockBchRecv
                    txtStoRcvBch.Text = dr("docPrefix")

                Case enumDocPrefix.StockHQIssue
                    txtStoIssHQ.Text = dr("docPrefix")
                Case enumDocPrefix.StockHQRecv
                    txtStoRcvHQ.Text = dr("docPrefix")

                Case enumDocPrefix.StockAdjustment
                    txtStoAdj.Text = dr("docPrefix")

                Case enumDocPrefix.SupplierGoodReceive
                    txtPurchaseInOutReceive.Text = dr("docPrefix")
                Case enumDocPrefix.SupplierGoodReturn
                    txtPurchaseInOutReturn.Text = dr("docPrefix")

                Case enumDocPrefix.StockDeposit
                    txtStoDeposit.Text = dr("docPrefix")
                Case enumDocPrefix.TopUpIssue
                    txtTopUp.Text = dr("docPrefix")
                Case enumDocPrefix.TopUpRefund
                    txtTopUpRefund.Text = dr("docPrefix")
                Case enumDocPrefix.CouponIssue
                    txtCoupon.Text = dr("docPrefix")
                Case enumDocPrefix.CouponRefund
                    txtCouponRefund.Text = dr("docPrefix")

                Case enumDocPrefix.CustomerDebtorCode
                    txtCstDebtorCode.Text = dr("docPrefix")
                Case enumDocPrefix.SupplierDebtorCode
                    txtSprDebtorCode.Text = dr("docPrefix")

            End Select
        Next

        ' Requires a first row for comid 2 and comid 3. Their comFloat values become the tax and
        ' service charge rates.
        txtGovTax.Text = ds.Tables(0)(0)("comFloat")
        txtSvcChg.Text = ds.Tables(1)(0)("comFloat")
        ' A null display name is replaced by "" in the DataSet row itself, which marks that row
        ' modified. The accept loop below clears that state again.
        If ds.Tables(0)(0)("comString") Is DBNull.Value Then ds.Tables(0)(0)("comString") = ""
        If ds.Tables(1)(0)("comString") Is DBNull.Value Then ds.Tables(1)(0)("comString") = ""
        ' An empty display name shows the fixed labels "Gov Tax" and "Service Chg".
        txtGovTaxDisplay.Text = If(ds.Tables(0)(0)("comString") = "", "Gov Tax", ds.Tables(0)(0)("comString"))
        txtSvcChgDisplay.Text = If(ds.Tables(1)(0)("comString") = "", "Service Chg", ds.Tables(1)(0)("comString"))

        ' The comid 4 time drops its seconds before display, so 10:15:42 becomes 10:15:00.
        ' Requires a first row for comid 4.
        nowTime = ds.Tables(2)(0)(0)
        If nowTime.Second > 0 Then
            nowTime = nowTime.AddSeconds(-1 * nowTime.Second)
        End If
        dpDayShiftedTime.Value = nowTime

        ' Accepting every row of every table leaves the loaded DataSet, which _dsPrev also refers
        ' to, with no pending changes. That includes the null replacements above.
        For i = 0 To ds.Tables.Count - 1
            For j = 0 To ds.Tables(i).Rows.Count - 1
                ds.Tables(i).Rows(j).AcceptChanges()
            Next
        Next

        ' Each form table is cleared and refilled by Merge rather than replaced, so the same table
        ' objects stay in place. Rows from the previous load are removed first.
        _dtRcpPnt.Clear()
        _dtRcpPnt.Merge(ds.Tables(4))
        _dtDrw.Clear()
        _dtDrw.Merge(ds.Tables(5))
        _dtPCKtn.Clear()
        _dtPCKtn.Merge(ds.Tables(7))

        _dtOdrPnt.Clear()
        _dtOdrPnt.Merge(ds.Tables(9))

        ' Marks every merged row unchanged, so rows edited later in the grids alone count as
        ' changes.
        For i = 0 To _dtDrw.Rows.Count - 1
            _dtDrw.Rows(i).AcceptChanges()
        Next
        For i = 0 To _dtRcpPnt.Rows.Count - 1
            _dtRcpPnt.Rows(i).AcceptChanges()
        Next
        For i = 0 To _dtPCKtn.Rows.Count - 1
            _dtPCKtn.Rows(i).AcceptChanges()
        Next
        For i = 0 To _dtOdrPnt.Rows.Count - 1
            _dtOdrPnt.Rows(i).AcceptChanges()
        Next

        ' Each grid shows its table, the columns named as the table's (piPCName, piDevName ...).
        dgRcpPnt.DataSource = _dtRcpPnt
        dgDrw.DataSource = _dtDrw
        dgPCKtnPnt.DataSource = _dtPCKtn
        dgOdrPnt.DataSource = _dtOdrPnt
        ' The order list grid holds one row per table group, each written back by Save with its printer:
        ' it takes no new row (a row without a group) and deletes none (Save reads every row).
        dgOdrPnt.AllowUserToAddRows = False
        dgOdrPnt.AllowUserToDeleteRows = False
        ' Column sizing runs after the DataSource is set, so it applies to the loaded columns and
        ' rows.
        clsLV.LVAutoColumn(dgRcpPnt)
        clsLV.LVAutoColumn(dgDrw)
        clsLV.LVAutoColumn(dgPCKtnPnt)
        clsLV.LVAutoColumn(dgOdrPnt)
        ' InitControl runs last, after every control and grid already holds its loaded value.
        Call InitControl()

        ' True is the only value returned. Failures surface as exceptions instead.
        Return True
    End Function

End Class
