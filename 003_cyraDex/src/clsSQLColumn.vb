Imports DevExpress.XtraGrid.Views.Grid
''' <summary>
''' Builds the column setup for DevExpress grid lists: which fields get which captions, which fields
''' go on a hide list, which display format each field uses, and sum footers for a GridView.
''' GetField picks a block of Add calls by the table or view name. It then narrows that block with
''' globals read at call time: startup type, gnBchid, user-level and module bits, the key code from
''' clsKeyCode and the tax-inclusive flag, and for a few views the form name. Captions come from
''' mdTools.mdGetLangString with _szClsName and a lookup key, except where a literal string is
''' passed. For multi-pricing item views GetField also fetches price group names through
''' mdSqlComm.mdSQLFillData. SetSumColumnFooter works only on the view passed to it, and neither
''' method keeps state between calls.
''' </summary>
Public Class clsSQLColumn
    ''' <summary>
    ''' Every caption lookup passes this name as its first argument, so changing it changes every
    ''' lookup in the class.
    ''' </summary>
    Private Const _szClsName As String = "clsSQLColumn"
    ''' <summary>
    ''' Adds a Sum of szColName to the view's total footer and a group summary for the same field,
    ''' both using szFormat. A field name with no column in gvList is ignored without error. Each
    ''' call adds new summary items, so calling it twice for one column shows the sum twice. The
    ''' default "{0:c2}" is currency with two decimals in the current culture, so 1234.5 shows as
    ''' 1234.50 with that culture's symbol and separators.
    ''' </summary>
    Public Shared Function SetSumColumnFooter(ByVal gvList As GridView, ByVal szColName As String, Optional ByVal szFormat As String = "{0:c2}") As String
        ' ColumnByFieldName returns Nothing when no column has this field name. The indexer below
        ' is only used after this check passes.
        If Not gvList.Columns.ColumnByFieldName(szColName) Is Nothing Then
            ' Summary here is the column's own summary collection, which DevExpress shows in the
            ' view's total footer row under this column. That row is visible only when the view's
            ' footer option is on, and this method does not set that option.
            gvList.Columns(szColName).Summary.Add(DevExpress.Data.SummaryItemType.Sum, szColName, szFormat)
            ' Each call builds a new group summary item and never reuses it. The total footer item
            ' and this group item are separate objects, each with its own format, so either can
            ' later be changed or removed without touching the other.
            Dim gs_Screen_TTLdisp As DevExpress.XtraGrid.GridGroupSummaryItem = New DevExpress.XtraGrid.GridGroupSummaryItem()
            ' FieldName ties the group summary to the same data field as the footer sum, so each
            ' group's value is the sum of szColName over that group's rows only. For example, rows
            ' holding 10, 20 and 5, grouped as {10, 20} and {5}, show 30 and 5 in the group
            ' footers and 35 in the total footer.
            gs_Screen_TTLdisp.FieldName() = szColName
            gs_Screen_TTLdisp.SummaryType = DevExpress.Data.SummaryItemType.Sum
            ' DisplayFormat takes the same composite string as the footer item, so both sums read
            ' alike. If a caller passes "{0:n2}" instead of the default, 1234.5 shows as 1,234.50
            ' in a culture that groups with commas, with no currency symbol.
            gs_Screen_TTLdisp.DisplayFormat = szFormat
            ' Setting ShowInGroupColumnFooter to the column places the group sum in the group
            ' footer cell under that column. Without it, the sum would appear in the group row
            ' text.
            gs_Screen_TTLdisp.ShowInGroupColumnFooter = gvList.Columns(szColName)
            ' The item goes into the view's GroupSummary collection, not the column's, so it only
            ' yields values while the view is grouped. With no grouping there are no group
            ' footers, and only the total footer sum is seen.
            gvList.GroupSummary.Add(gs_Screen_TTLdisp)
        End If
    End Function
    ''' <summary>
    ''' Fills three collections owned by the caller for the table or view named szTblName. htCol
    ''' maps field name to caption, lstHideCol lists field names to hide, and htColFormat, when
    ''' passed, maps field name to a display format string. Hashtable.Add throws ArgumentException
    ''' for a key already present. So htCol and htColFormat must not already hold any key the chosen
    ''' branch adds, each branch must add each key once, and passing the same tables twice throws.
    ''' lstHideCol is a List and takes duplicates. A name with no branch, or TDummy,
    ''' VStoTrans_Summary, StoItemBalance or VStatementReport, adds nothing. A Hashtable keeps no
    ''' insertion order, so the order of the Add calls says nothing about column order. szFormName
    ''' only matters for VStoItmAcc, VTrnFullMapStoItm and VCstPoint.
    ''' </summary>
    Public Shared Function GetField(ByVal szTblName As String, ByVal htCol As Hashtable, ByVal szFormName As String, ByVal lstHideCol As List(Of String) _
                                    , Optional ByVal htColFormat As Hashtable = Nothing) As String
        Dim szSQL As String = ""

        ' Each literal in this If/ElseIf chain appears in one arm only, so the arm that matches a
        ' name is the only code that runs for it. VTrnHdr is the only arm split first by startup
        ' type. Its two halves add almost the same keys, so a caption change for a shared field
        ' has to be made in both halves.
        If szTblName = "VTrnHdr" Then
            ' The five startup types listed here get the first caption set. It has no Table
            ' (OrderNoDisp) or Pax captions and also hides cstPriceGroup. Every other startup type
            ' takes the Else branch. Columns shared by both sets have to be changed in both
            ' places.
            If gStartUpType = enumStartUpType.POS_RetailBarcode Or gStartUpType = enumStartUpType.POS_RetailNoInventory Or gStartUpType = enumStartUpType.POS_Eyewear Or gStartUpType = enumStartUpType.POS_RetailTouchScreen Or gStartUpType = enumStartUpType.POS_RetailTouchScreenNoInventory Then
                ' The second argument to mdGetLangString is a lookup key, not the caption itself.
                ' htCol stores whatever that call returns for _szClsName and this key. Many fields
                ' in this method share a key, such as "Creator" or "TotalAmt", so they get the
                ' same text, and changing the key in one Add call changes only that field's
                ' caption.
                htCol.Add("trnhdrRcpStr", mdTools.mdGetLangString(_szClsName, "ReceiptNo"))
                htCol.Add("trnhdrCreateDate", mdTools.mdGetLangString(_szClsName, "CreateDate"))
                htCol.Add("trnhdrCreateDateTime", mdTools.mdGetLangString(_szClsName, "CreateDateTime"))
                htCol.Add("trnhdrTotalAmt", mdTools.mdGetLangString(_szClsName, "TotalAmt"))
                htCol.Add("Creator", mdTools.mdGetLangString(_szClsName, "Creator"))
                htCol.Add("trnhdrVoidUserName", mdTools.mdGetLangString(_szClsName, "VoidUser"))
                htCol.Add("CardNum", mdTools.mdGetLangString(_szClsName, "PaymentCardNo"))
                htCol.Add("trnhdrTaxPercent", mdTools.mdGetLangString(_szClsName, "TaxPercent"))
                htCol.Add("trnhdrTaxFee", mdTools.mdGetLangString(_szClsName, "TaxAmt"))
                htCol.Add("trnhdrServiceFee", mdTools.mdGetLangString(_szClsName, "ServiceFee"))
                htCol.Add("pymtypeName", mdTools.mdGetLangString(_szClsName, "PaymentMethod"))
                htCol.Add("trnhdrRoundAmt", mdTools.mdGetLangString(_szClsName, "RoundAmt"))
                htCol.Add("trnhdrPymRecvAmt", mdTools.mdGetLangString(_szClsName, "ReceivedAmt"))
                htCol.Add("trnhdrPymChgAmt", mdTools.mdGetLangString(_szClsName, "ChangedAmt"))
                ' trnhdrGrossAmt gets the GrossAmtAfterDisc key in both VTrnHdr halves. VTrnFull,
                ' VTrnPym and VTrnFullMapStoItm caption the same field with GrossAmt, and
                ' VTrnHdrMapDpst uses TotalAmt. The pre-discount figure is the separate field
                ' trnhdrGrossAmtBeforeDisc, captioned further down.
                htCol.Add("trnhdrGrossAmt", mdTools.mdGetLangString(_szClsName, "GrossAmtAfterDisc"))
                htCol.Add("cstDispName", mdTools.mdGetLangString(_szClsName, "Customer"))
                ' Two dates are captioned here: trnhdrCreateDate as CreateDate and trnhdrDateTrans
                ' as ReceiptDate. Both get the same day-only pattern in htColFormat below.
                ' trnhdrCreateDateTime is the only one of the three given the global date-time
                ' format.
                htCol.Add("trnhdrDateTrans", mdTools.mdGetLangString(_szClsName, "ReceiptDate"))
                htCol.Add("trnhdrType", mdTools.mdGetLangString(_szClsName, "TransactionType"))
                htCol.Add("BillUserName", mdTools.mdGetLangString(_szClsName, "BillUserName"))
                htCol.Add("MachineName", mdTools.mdGetLangString(_szClsName, "MachineName"))
                ' trnhdrPointPrice is captioned LoyaltyPoint. The "##0.####" pattern added for it
                ' below keeps fractional points up to four decimals, instead of applying a
                ' currency or fixed two-decimal pattern.
                htCol.Add("trnhdrPointPrice", mdTools.mdGetLangString(_szClsName, "LoyaltyPoint"))
                htCol.Add("VoidRefRcpStr", mdTools.mdGetLangString(_szClsName, "VoidRefNo"))
                htCol.Add("VoidRefDate", mdTools.mdGetLangString(_szClsName, "VoidRefDate"))
                htCol.Add("trnhdrRounding", mdTools.mdGetLangString(_szClsName, "Rounding"))
                htCol.Add("trnhdrRefNo", mdTools.mdGetLangString(_szClsName, "ReferenceNo"))
                htCol.Add("trnhdrRemarks", mdTools.mdGetLangString(_szClsName, "Remarks"))
                htCol.Add("cstCardNum", mdTools.mdGetLangString(_szClsName, "CustCardNum"))
                htCol.Add("trnhdrGrossAmtBeforeDisc", mdTools.mdGetLangString(_szClsName, "GrossAmtBeforeDisc"))
                htCol.Add("trnhdrPointRedeem", mdTools.mdGetLangString(_szClsName, "PointRedeem"))
                ' When gnBchid is 9999, branch id and branch code get captions; any other value
                ' puts both on the hide list. Most views below repeat this test, some captioning
                ' or hiding only one of the two.
                If gnBchid = 9999 Then
                    ' Only the exact value 9999 counts here. Zero takes the Else arm, although the
                    ' price group loop in VStoItmAcc treats 0 like 9999. Because the two arms
                    ' write to different collections, one call never both captions and hides the
                    ' branch fields.
                    htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
                    htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "BranchCode"))
                Else
                    lstHideCol.Add("bchid")
                    lstHideCol.Add("bchinfoCode")
                End If
                ' On these integer flags And is bitwise, and the If is true when the result is
                ' nonzero. So only the LevelCanViewSalesCost bit of glUsrLevel decides this.
                ' Without that right, cost and profit just get no caption here; no hide entry is
                ' added.
                If glUsrLevel And enumUsrLevel.LevelCanViewSalesCost Then
                    ' Cost and profit hang on the one sales-cost bit, so a user gets both captions
                    ' or neither from this test. VTrnFull and VTrnHdrMapDpst add only trnhdrCost
                    ' under the same bit, with no profit field.
                    htCol.Add("trnhdrCost", mdTools.mdGetLangString(_szClsName, "Cost"))
                    htCol.Add("trnhdrProfit", mdTools.mdGetLangString(_szClsName, "Profit"))
                End If
                ' Key code "K5YqH" matches both this test and the next. It gets the Department and
                ' Division captions for cstAddr1 and cstAddr2 as well as the Company and
                ' trnhdrStr1 captions.
                If clsKeyCode.GetKeyCode = "Wa7jK" Or clsKeyCode.GetKeyCode = "K5YqH" Then
                    ' In this view cstAddr1 and cstAddr2 get captions only for these two key
                    ' codes. For every other key code they get no caption and no hide entry, while
                    ' VCst gives them Address1 and Address2 in its Else arm. Or evaluates both
                    ' operands, so GetKeyCode is called twice each time this test runs.
                    htCol.Add("cstAddr1", mdTools.mdGetLangString(_szClsName, "Department"))
                    htCol.Add("cstAddr2", mdTools.mdGetLangString(_szClsName, "Division"))
                End If
                If clsKeyCode.GetKeyCode = "K5YqH" Then
                    ' cstCmpRegNo gets the Company key only for this key code. VCst has an Else
                    ' arm that labels it RegNo, but this view leaves it without a caption for
                    ' other key codes.
                    htCol.Add("cstCmpRegNo", mdTools.mdGetLangString(_szClsName, "Company"))
                    ' This literal caption skips the language lookup, so it reads the same in
                    ' every language. The Else branch gives the same column the caption "Factory".
                    htCol.Add("trnhdrStr1", "Custom Type")
                End If
                If clsKeyCode.GetKeyCode = "BkJ8" Then
                    ' trnhdrCstSchType is never captioned in this view and is hidden only for key
                    ' code "BkJ8". For any other key code it ends up in neither collection.
                    lstHideCol.Add("trnhdrCstSchType")
                End If
                ' And binds tighter than Or, so this reads (gModuleType And TopUpSms) Or
                ' (gModuleType And TopUpCard). Either module bit being set adds the top-up
                ' caption.
                If gModuleType And enumModuleType.TopUpSms Or gModuleType And enumModuleType.TopUpCard Then
                    ' When neither module bit is set, trnhdrTopupAmt gets no hide entry either.
                    ' Like the cost columns, it just has no caption from this method.
                    htCol.Add("trnhdrTopupAmt", mdTools.mdGetLangString(_szClsName, "TopupAmt"))
                End If
                ' Internal ids and void reference fields are hidden for every startup type. The
                ' non-retail branch repeats these hides except cstPriceGroup.
                lstHideCol.Add("trnhdrid")
                ' VoidRefType is hidden, while VoidRefRcpStr and VoidRefDate above are captioned
                ' and the date is formatted. trnhdrVoidDate is hidden in both VTrnHdr halves, but
                ' VTrnFull, VTrnHdrMapDpst and VTrnPym caption it with the VoidDate key.
                lstHideCol.Add("VoidRefType")
                lstHideCol.Add("trnhdrVoidDate")
                lstHideCol.Add("cstPriceGroup")
                ' htColFormat is optional. When it is Nothing, this view still gets its captions
                ' and hide entries, just no formats.
                If Not htColFormat Is Nothing Then
                    ' "dd/MM/yyyy" is a fixed day, month, year pattern and ignores the user's
                    ' culture. The date-time column instead follows the global
                    ' gszDateTimeShortFormat.
                    htColFormat.Add("trnhdrCreateDate", "dd/MM/yyyy")
                    ' htColFormat stores the string gszDateTimeShortFormat holds at the moment of
                    ' this call. Reassigning that global later does not change entries already
                    ' added, so a new format only takes effect after GetField runs again with
                    ' fresh tables.
                    htColFormat.Add("trnhdrCreateDateTime", gszDateTimeShortFormat)
                    ' VoidRefDate gets the same day-only pattern as the create and receipt dates,
                    ' so the time part of these values is not part of their display format.
                    htColFormat.Add("VoidRefDate", "dd/MM/yyyy")
                    htColFormat.Add("trnhdrDateTrans", "dd/MM/yyyy")
                    ' "##0.####" shows up to four decimals with no group separator and drops
                    ' trailing zeros. 12.5 shows as 12.5, 3 as 3, and 1234.56789 as 1234.5679.
                    htColFormat.Add("trnhdrPointPrice", "##0.####")
                End If
            Else
                ' This half lists the same caption keys as the retail half in nearly the same
                ' order, plus OrderNoDisp (Table) and trnhdrPax (Pax). Its conditional blocks come
                ' in a different order. That does not affect htCol, but it changes lstHideCol:
                ' here trnhdrCstSchType is appended after the three fixed hides instead of before
                ' them.
                htCol.Add("trnhdrRcpStr", mdTools.mdGetLangString(_szClsName, "ReceiptNo"))
                htCol.Add("trnhdrCreateDate", mdTools.mdGetLangString(_szClsName, "CreateDate"))
                htCol.Add("trnhdrCreateDateTime", mdTools.mdGetLangString(_szClsName, "CreateDateTime"))
                htCol.Add("trnhdrTotalAmt", mdTools.mdGetLangString(_szClsName, "TotalAmt"))
                htCol.Add("Creator", mdTools.mdGetLangString(_szClsName, "Creator"))
                htCol.Add("trnhdrVoidUserName", mdTools.mdGetLangString(_szClsName, "VoidUser"))
                ' OrderNoDisp takes the Table key here. VTrnFullMapStoItm gives the same key to a
                ' different field, OrderNo, and only for the form frmSalesItemReport.
                htCol.Add("OrderNoDisp", mdTools.mdGetLangString(_szClsName, "Table"))
                htCol.Add("CardNum", mdTools.mdGetLangString(_szClsName, "PaymentCardNo"))
                htCol.Add("trnhdrTaxPercent", mdTools.mdGetLangString(_szClsName, "TaxPercent"))
                htCol.Add("trnhdrTaxFee", mdTools.mdGetLangString(_szClsName, "TaxAmt"))
                htCol.Add("trnhdrServiceFee", mdTools.mdGetLangString(_szClsName, "ServiceFee"))
                htCol.Add("pymtypeName", mdTools.mdGetLangString(_szClsName, "PaymentMethod"))
                htCol.Add("trnhdrRoundAmt", mdTools.mdGetLangString(_szClsName, "RoundAmt"))
                htCol.Add("trnhdrPymRecvAmt", mdTools.mdGetLangString(_szClsName, "ReceivedAmt"))
                htCol.Add("trnhdrPymChgAmt", mdTools.mdGetLangString(_szClsName, "ChangedAmt"))
                htCol.Add("trnhdrGrossAmt", mdTools.mdGetLangString(_szClsName, "GrossAmtAfterDisc"))
                htCol.Add("cstDispName", mdTools.mdGetLangString(_szClsName, "Customer"))
                ' trnhdrPax is captioned in this half and in VTrnFullMapStoItm. In the retail half
                ' it gets neither a caption nor a hide entry.
                htCol.Add("trnhdrPax", mdTools.mdGetLangString(_szClsName, "Pax"))
                htCol.Add("trnhdrDateTrans", mdTools.mdGetLangString(_szClsName, "ReceiptDate"))
                htCol.Add("trnhdrType", mdTools.mdGetLangString(_szClsName, "TransactionType"))
                htCol.Add("BillUserName", mdTools.mdGetLangString(_szClsName, "BillUserName"))
                htCol.Add("MachineName", mdTools.mdGetLangString(_szClsName, "MachineName"))
                htCol.Add("trnhdrPointPrice", mdTools.mdGetLangString(_szClsName, "LoyaltyPoint"))
                htCol.Add("VoidRefRcpStr", mdTools.mdGetLangString(_szClsName, "VoidRefNo"))
                htCol.Add("VoidRefDate", mdTools.mdGetLangString(_szClsName, "VoidRefDate"))
                htCol.Add("trnhdrRounding", mdTools.mdGetLangString(_szClsName, "Rounding"))
                htCol.Add("trnhdrRefNo", mdTools.mdGetLangString(_szClsName, "ReferenceNo"))
                htCol.Add("trnhdrRemarks", mdTools.mdGetLangString(_szClsName, "Remarks"))
                htCol.Add("cstCardNum", mdTools.mdGetLangString(_szClsName, "CustCardNum"))
                htCol.Add("trnhdrGrossAmtBeforeDisc", mdTools.mdGetLangString(_szClsName, "GrossAmtBeforeDisc"))
                htCol.Add("trnhdrPointRedeem", mdTools.mdGetLangString(_szClsName, "PointRedeem"))
                ' This is the same branch test as the retail half: any value other than 9999 puts
                ' both branch fields on the hide list.
                If gnBchid = 9999 Then
                    htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
                    htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "BranchCode"))
                Else
                    lstHideCol.Add("bchid")
                    lstHideCol.Add("bchinfoCode")
                End If
                If clsKeyCode.GetKeyCode = "Wa7jK" Or clsKeyCode.GetKeyCode = "K5YqH" Then
                    htCol.Add("cstAddr1", mdTools.mdGetLangString(_szClsName, "Department"))
                    htCol.Add("cstAddr2", mdTools.mdGetLangString(_szClsName, "Division"))
                End If
                If clsKeyCode.GetKeyCode = "K5YqH" Then
                    ' Key code "K5YqH" adds cstCmpRegNo and trnhdrStr1 in this half too. For any
                    ' other key code, trnhdrStr1 is left without a caption in both halves.
                    htCol.Add("cstCmpRegNo", mdTools.mdGetLangString(_szClsName, "Company"))
                    ' This is a literal caption like the one in the retail branch, but with
                    ' different text, so trnhdrStr1 is labelled by startup type as well as by key
                    ' code.
                    htCol.Add("trnhdrStr1", "Factory")
                End If
                ' This is the same sales-cost test as the retail half, placed after the key-code
                ' blocks instead of before them. Cost and profit are still added together or not
                ' at all.
                If glUsrLevel And enumUsrLevel.LevelCanViewSalesCost Then
                    htCol.Add("trnhdrCost", mdTools.mdGetLangString(_szClsName, "Cost"))
                    htCol.Add("trnhdrProfit", mdTools.mdGetLangString(_szClsName, "Profit"))
                End If
                ' This is the same precedence as in the first branch: either the TopUpSms or the
                ' TopUpCard bit adds the top-up caption.
                If gModuleType And enumModuleType.TopUpSms Or gModuleType And enumModuleType.TopUpCard Then
                    htCol.Add("trnhdrTopupAmt", mdTools.mdGetLangString(_szClsName, "TopupAmt"))
                End If
                lstHideCol.Add("trnhdrid")
                lstHideCol.Add("VoidRefType")
                lstHideCol.Add("trnhdrVoidDate")
                If clsKeyCode.GetKeyCode = "BkJ8" Then
                    lstHideCol.Add("trnhdrCstSchType")
                End If
                ' These five format entries match the retail half exactly, so both halves give the
                ' same patterns to the same date and point fields.
                If Not htColFormat Is Nothing Then
                    htColFormat.Add("trnhdrCreateDate", "dd/MM/yyyy")
                    htColFormat.Add("trnhdrCreateDateTime", gszDateTimeShortFormat)
                    htColFormat.Add("VoidRefDate", "dd/MM/yyyy")
                    htColFormat.Add("trnhdrDateTrans", "dd/MM/yyyy")
                    htColFormat.Add("trnhdrPointPrice", "##0.####")
                End If
            End If
        ElseIf szTblName = "TCstPym" Then
            ' TCstPym captions cstid as MemberID instead of hiding it, while its own row id
            ' cstpymid and its type flag cstpymType are hidden. This arm writes no formats and
            ' handles no branch fields, so cstpymCreateDate gets no pattern from this method.
            htCol.Add("cstid", mdTools.mdGetLangString(_szClsName, "MemberID"))
            htCol.Add("cstpymDocStr", mdTools.mdGetLangString(_szClsName, "DocNo"))
            htCol.Add("cstpymCreateDate", mdTools.mdGetLangString(_szClsName, "Date"))
            htCol.Add("cstpymCreateuser", mdTools.mdGetLangString(_szClsName, "Creator"))
            ' cstpymPay and cstpymDeposit are captioned Spend and Deposit. Neither gets a numeric
            ' pattern here.
            htCol.Add("cstpymPay", mdTools.mdGetLangString(_szClsName, "Spend"))
            htCol.Add("cstpymDeposit", mdTools.mdGetLangString(_szClsName, "Deposit"))
            lstHideCol.Add("cstpymid")
            lstHideCol.Add("cstpymType")
        ElseIf szTblName = "TDummy" Then
        ElseIf szTblName = "TCstSpr" Then
            ' TCstSpr never touches htColFormat, so the optional argument makes no difference for
            ' this table. For branches only bchid is handled; bchinfoCode gets neither a caption
            ' nor a hide entry.
            htCol.Add("cstsprName", mdTools.mdGetLangString(_szClsName, "Name"))
            htCol.Add("cstsprDisp", mdTools.mdGetLangString(_szClsName, "Disp"))
            htCol.Add("cstsprTel", mdTools.mdGetLangString(_szClsName, "Tel"))
            htCol.Add("cstsprFax", mdTools.mdGetLangString(_szClsName, "Fax"))
            htCol.Add("cstsprEmail", mdTools.mdGetLangString(_szClsName, "Email"))
            ' The five invoice address lines cstsprInvAddr1 to cstsprInvAddr5 take the keys
            ' Address1 to Address5 in order. VCst instead captions its fourth to seventh lines as
            ' City, Postcode, State and Country.
            htCol.Add("cstsprInvAddr1", mdTools.mdGetLangString(_szClsName, "Address1"))
            htCol.Add("cstsprInvAddr2", mdTools.mdGetLangString(_szClsName, "Address2"))
            htCol.Add("cstsprInvAddr3", mdTools.mdGetLangString(_szClsName, "Address3"))
            htCol.Add("cstsprInvAddr4", mdTools.mdGetLangString(_szClsName, "Address4"))
            htCol.Add("cstsprInvAddr5", mdTools.mdGetLangString(_szClsName, "Address5"))
            htCol.Add("cstsprCmpRegNo", mdTools.mdGetLangString(_szClsName, "RegNo"))
            htCol.Add("cstsprActive", mdTools.mdGetLangString(_szClsName, "Active"))
            If gnBchid = 9999 Then
                htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
            Else
                lstHideCol.Add("bchid")
            End If
            ' The supplier's own id cstsprid is hidden whatever gnBchid is. Only the branch field
            ' depends on the 9999 test.
            lstHideCol.Add("cstsprid")
        ElseIf szTblName = "VStoItmAcc" Then
            ' frmStoItmList gets its own set: it hides the raw commission and point price fields,
            ' adds SST, balance and create-date captions, and fills htColFormat. The other two
            ' form cases caption the raw fields instead and add GST supply and purchase captions.
            If szFormName = "frmStockItemsQtyReport" Then
                ' The mobile ordering caption applies only to startup types outside the five
                ' retail ones tested in VTrnHdr, so this is the same list with the test inverted.
                If gStartUpType <> enumStartUpType.POS_RetailBarcode And gStartUpType <> enumStartUpType.POS_RetailNoInventory And gStartUpType <> enumStartUpType.POS_Eyewear And gStartUpType <> enumStartUpType.POS_RetailTouchScreen And gStartUpType <> enumStartUpType.POS_RetailTouchScreenNoInventory Then
                    ' For the five retail startup types, ktnMobile is neither captioned nor
                    ' hidden; it just has no caption.
                    htCol.Add("ktnMobile", mdTools.mdGetLangString(_szClsName, "OrdFromMobile"))
                End If
                ' ktnOpen and ktnName are the department captions shared by all three VStoItmAcc
                ' sets. Only frmStoItmList also captions ktnActive.
                htCol.Add("ktnOpen", mdTools.mdGetLangString(_szClsName, "DepartmentOpen"))
                htCol.Add("stoitmCode", mdTools.mdGetLangString(_szClsName, "ItemCode"))
                htCol.Add("stoitmName", mdTools.mdGetLangString(_szClsName, "ItemName"))
                htCol.Add("stoitmBarCode", mdTools.mdGetLangString(_szClsName, "BarCode"))
                ' stoitmReOrder and stoitmOrderQty get quantity captions but no numeric pattern in
                ' this set. In frmStoItmList, BalQty is the only quantity given a pattern.
                htCol.Add("stoitmReOrder", mdTools.mdGetLangString(_szClsName, "ReOrderQty"))
                htCol.Add("stoitmOrderQty", mdTools.mdGetLangString(_szClsName, "OrderQty"))
                htCol.Add("stoitmPLU", mdTools.mdGetLangString(_szClsName, "PLU"))
                htCol.Add("stoitmCanSell", mdTools.mdGetLangString(_szClsName, "CanSell"))
                htCol.Add("stoitmCanPrint", mdTools.mdGetLangString(_szClsName, "CanPrintToDepartment"))
                htCol.Add("ktnName", mdTools.mdGetLangString(_szClsName, "Department"))
                htCol.Add("unitName", mdTools.mdGetLangString(_szClsName, "Unit"))
                htCol.Add("stoitmActive", mdTools.mdGetLangString(_szClsName, "Active"))
                htCol.Add("stoitmRcpName", mdTools.mdGetLangString(_szClsName, "ReceiptPrintout"))
                htCol.Add("stoitmKtnName", mdTools.mdGetLangString(_szClsName, "DepartmentPrintout"))
                ' This set captions the raw commission value and its percent-type flag directly.
                ' frmStoItmList hides both fields and captions stoitmCommissionStr in their place.
                htCol.Add("stoitmCommission", mdTools.mdGetLangString(_szClsName, "Commission"))
                htCol.Add("stoitmTypeCommissionPercent", mdTools.mdGetLangString(_szClsName, "CommissionPercentage"))
                htCol.Add("stoitmHide", mdTools.mdGetLangString(_szClsName, "HideItem"))
                htCol.Add("stoitmPointPrice", mdTools.mdGetLangString(_szClsName, "loyaltyPointOfPrice"))
                htCol.Add("stoitmTypePointPricePercent", mdTools.mdGetLangString(_szClsName, "loyaltyPointPrice/percentage"))
                htCol.Add("stoitmGovTax", mdTools.mdGetLangString(_szClsName, "GovTax"))
                htCol.Add("stoitmSvcChg", mdTools.mdGetLangString(_szClsName, "SvcChg"))
                ' In this view cstsprName and cstsprDisp take the SupplierName and
                ' SupplierDisplayName keys. In TCstSpr the same field names take the plainer keys
                ' Name and Disp.
                htCol.Add("cstsprName", mdTools.mdGetLangString(_szClsName, "SupplierName"))
                htCol.Add("cstsprDisp", mdTools.mdGetLangString(_szClsName, "SupplierDisplayName"))
                htCol.Add("stoitmMinPrice", mdTools.mdGetLangString(_szClsName, "MinSellingPrice"))
                ' The four GST fields come in code and percent pairs for supply and purchase.
                ' frmStoItmList captions none of them; it shows the SST pair sstaccCode and
                ' sstaccPercent instead.
                htCol.Add("stoitmGSTSpyCode", mdTools.mdGetLangString(_szClsName, "GSTSupplyCode"))
                htCol.Add("stoitmGSTSpyPercent", mdTools.mdGetLangString(_szClsName, "GSTSupplyPercent"))
                htCol.Add("stoitmGSTPchCode", mdTools.mdGetLangString(_szClsName, "GSTPurchaseCode"))
                htCol.Add("stoitmGSTPchPercent", mdTools.mdGetLangString(_szClsName, "GSTPurchasePercent"))
                htCol.Add("stoitmMemo", mdTools.mdGetLangString(_szClsName, "ItemMemo"))
                ' With MultiPricing set, the selling price columns take their captions from stored
                ' price group names, not from the language lookup. They read the same in every
                ' language and follow any change to the stored names the next time GetField runs.
                If gModuleType And enumModuleType.MultiPricing Then
                    ' A new DataSet is built on every call, so the price group names are fetched
                    ' through mdSqlComm.mdSQLFillData each time GetField runs for this view, and
                    ' nothing is kept between calls.
                    Dim dsPriceGrp As New DataSet
                    ' Price group names come from the TSyncCommon row for the current branch with
                    ' comid 1, as one '|'-separated string in the first column. If that row is
                    ' missing, no price column gets a caption here, not even stoitmPrice, because
                    ' the SellingPrice caption belongs only to the Else branch.
                    mdSqlComm.mdSQLFillData(" Select comString from TSyncCommon where bchid=" & gnBchid & " AND comid=" & 1, dsPriceGrp)
                    ' Only the first column of the first row is read. If the query returns more
                    ' than one row, the rest are ignored.
                    If dsPriceGrp.Tables(0).Rows.Count > 0 Then
                        Dim szValue() As String
                        ' A DBNull value becomes an empty string through ToString. That splits
                        ' into one blank segment, so no price caption is added.
                        szValue = dsPriceGrp.Tables(0)(0)(0).ToString.Split("|")
                        ' szItmPriceKey is declared outside the loop, so it keeps its last value
                        ' between passes. Only positions 0 to 4 have a Case. A sixth or later
                        ' segment matches none, keeps the key stoitmPrice4 and, if not blank, is
                        ' added under that key again. Hashtable.Add then throws ArgumentException
                        ' if position 4 was already added.
                        Dim szItmPriceKey As String = ""
                        ' Each segment's position picks its column: 0 is stoitmPrice and 1 to 4
                        ' are stoitmPrice1 to stoitmPrice4. For example, a comString of
                        ' "Retail|Member||Staff" splits into four segments. It gives the captions
                        ' "SP - Retail" on stoitmPrice, "SP - Member" on stoitmPrice1 and "SP -
                        ' Staff" on stoitmPrice3. stoitmPrice2 gets no caption because its segment
                        ' is blank.
                        For nPrc As Integer = 0 To szValue.Length - 1
                            Select Case nPrc
                                Case 0
                                    szItmPriceKey = "stoitmPrice"
                                Case 1
                                    szItmPriceKey = "stoitmPrice1"
                                Case 2
                                    szItmPriceKey = "stoitmPrice2"
                                Case 3
                                    szItmPriceKey = "stoitmPrice3"
                                Case 4
                                    szItmPriceKey = "stoitmPrice4"
                            End Select
                            ' Blank or all-space segments are skipped, and their price column
                            ' stays without a caption. The caption uses the untrimmed segment
                            ' text, so any leading or trailing spaces in the stored name show up
                            ' after "SP - ".
                            If szValue(nPrc).Trim <> "" Then
                                ' Positions listed in glstFranchisePriceGroup get a caption only
                                ' when gnBchid is 0 or 9999. For any other gnBchid those price
                                ' columns are left without a caption while the other positions
                                ' still get theirs.
                                If glstFranchisePriceGroup.Contains(nPrc) Then
                                    ' For example, take glstFranchisePriceGroup holding 1, gnBchid
                                    ' 5 and a comString of "A|B|C". That gives "SP - A" on
                                    ' stoitmPrice and "SP - C" on stoitmPrice2, while stoitmPrice1
                                    ' gets no caption. With gnBchid 0 or 9999, all three get
                                    ' captions.
                                    If gnBchid = 0 Or gnBchid = 9999 Then
                                        htCol.Add(szItmPriceKey, "SP - " & If(szValue(nPrc).Trim = "", "Non", szValue(nPrc)))
                                    End If
                                Else
                                    htCol.Add(szItmPriceKey, "SP - " & If(szValue(nPrc).Trim = "", "Non", szValue(nPrc)))
                                End If
                            End If
                        Next
                    End If
                Else
                    ' Without MultiPricing, only stoitmPrice is captioned, with the SellingPrice
                    ' key. stoitmPrice1 to stoitmPrice4 then get neither a caption nor a hide
                    ' entry in this set.
                    htCol.Add("stoitmPrice", mdTools.mdGetLangString(_szClsName, "SellingPrice"))
                End If
                ' Key code "pKhG54" or the eyewear startup type relabels category, item type and
                ' item group as Brand, Color and Type. The field names stay the same, so formats
                ' or hides keyed on them are unaffected.
                If clsKeyCode.GetKeyCode = "pKhG54" Or gStartUpType = enumStartUpType.POS_Eyewear Then
                    ' Each arm adds all three keys, so every field gets exactly one caption and
                    ' the two arms never collide in htCol. The same test appears in every
                    ' VStoItmAcc set.
                    htCol.Add("stoitmCatName", mdTools.mdGetLangString(_szClsName, "Brand"))
                    htCol.Add("itmtypeName", mdTools.mdGetLangString(_szClsName, "Color"))
                    htCol.Add("itmgrpName", mdTools.mdGetLangString(_szClsName, "Type"))
                Else
                    htCol.Add("stoitmCatName", mdTools.mdGetLangString(_szClsName, "Category"))
                    htCol.Add("itmtypeName", mdTools.mdGetLangString(_szClsName, "ItemType"))
                    htCol.Add("itmgrpName", mdTools.mdGetLangString(_szClsName, "ItemGroup"))
                End If

                ' In this set bchinfoCode is captioned for 9999 but never hidden. Only bchid goes
                ' on the hide list, so for other branch values bchinfoCode has no entry at all.
                If gnBchid = 9999 Then
                    htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
                    htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "BranchCode"))
                Else
                    lstHideCol.Add("bchid")
                End If
                ' Purchase cost columns depend on the LevelCanViewPurchaseCost bit, a separate
                ' right from the sales cost bit used for the transaction views.
                If glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost Then
                    ' Only stoitmMvAvg and stoitmCostPrice depend on the purchase-cost bit.
                    ' stoitmMinPrice above is captioned for every user level.
                    htCol.Add("stoitmMvAvg", mdTools.mdGetLangString(_szClsName, "AverageCost"))
                    htCol.Add("stoitmCostPrice", mdTools.mdGetLangString(_szClsName, "CostPrice"))
                End If
            ElseIf szFormName = "frmStoItmList" Then
                ' frmStoItmList is the only VStoItmAcc set that captions ktnActive and the
                ' category active flag. It adds the department captions first, which has no effect
                ' on a Hashtable.
                htCol.Add("ktnActive", mdTools.mdGetLangString(_szClsName, "DepartmentActive"))
                htCol.Add("ktnOpen", mdTools.mdGetLangString(_szClsName, "DepartmentOpen"))
                htCol.Add("ktnName", mdTools.mdGetLangString(_szClsName, "Department"))
                If clsKeyCode.GetKeyCode = "pKhG54" Or gStartUpType = enumStartUpType.POS_Eyewear Then
                    ' BrandActive and CategoryActive are alternate keys for the same field,
                    ' stoitmCatActive. They are chosen by the same key-code and eyewear test as
                    ' the name captions, so the active flag is always labelled the same way as the
                    ' category name.
                    htCol.Add("stoitmCatActive", mdTools.mdGetLangString(_szClsName, "BrandActive"))
                    htCol.Add("stoitmCatName", mdTools.mdGetLangString(_szClsName, "Brand"))
                    htCol.Add("itmtypeName", mdTools.mdGetLangString(_szClsName, "Color"))
                    htCol.Add("itmgrpName", mdTools.mdGetLangString(_szClsName, "Type"))
                Else
                    htCol.Add("stoitmCatActive", mdTools.mdGetLangString(_szClsName, "CategoryActive"))
                    htCol.Add("stoitmCatName", mdTools.mdGetLangString(_szClsName, "Category"))
                    htCol.Add("itmtypeName", mdTools.mdGetLangString(_szClsName, "ItemType"))
                    htCol.Add("itmgrpName", mdTools.mdGetLangString(_szClsName, "ItemGroup"))
                End If
                htCol.Add("stoitmActive", mdTools.mdGetLangString(_szClsName, "Active"))
                ' stoitmTypeStr is captioned here while the raw stoitmType is hidden further down.
                ' Commission and point price are split the same way, with the text field captioned
                ' and the value field hidden.
                htCol.Add("stoitmTypeStr", mdTools.mdGetLangString(_szClsName, "StockItemType"))
                htCol.Add("stoitmPLU", mdTools.mdGetLangString(_szClsName, "PLU"))
                htCol.Add("stoitmBarCode", mdTools.mdGetLangString(_szClsName, "BarCode"))
                htCol.Add("stoitmCode", mdTools.mdGetLangString(_szClsName, "ItemCode"))
                htCol.Add("stoitmName", mdTools.mdGetLangString(_szClsName, "ItemName"))
                htCol.Add("stoitmRcpName", mdTools.mdGetLangString(_szClsName, "ReceiptPrintout"))
                htCol.Add("stoitmKtnName", mdTools.mdGetLangString(_szClsName, "DepartmentPrintout"))
                htCol.Add("unitName", mdTools.mdGetLangString(_szClsName, "Unit"))
                htCol.Add("cstsprName", mdTools.mdGetLangString(_szClsName, "SupplierName"))
                htCol.Add("cstsprDisp", mdTools.mdGetLangString(_szClsName, "SupplierDisplayName"))
                ' This uses the same purchase cost right as the other VStoItmAcc forms. Without
                ' it, average cost and cost price get no caption.
                If glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost Then
                    htCol.Add("stoitmMvAvg", mdTools.mdGetLangString(_szClsName, "AverageCost"))
                    htCol.Add("stoitmCostPrice", mdTools.mdGetLangString(_szClsName, "CostPrice"))
                End If
                ' In this set stoitmMinPrice is captioned for all users and gets the same
                ' seven-decimal pattern as the cost columns in htColFormat below.
                htCol.Add("stoitmMinPrice", mdTools.mdGetLangString(_szClsName, "MinSellingPrice"))

                ' This branch tests the MultiPricing bit the other way round from the two other
                ' VStoItmAcc branches. A zero result means a single price column captioned
                ' SellingPrice. A nonzero result runs the same price group loop as above, with the
                ' same position mapping and franchise rule.
                If (gModuleType And enumModuleType.MultiPricing) = 0 Then
                    ' When this test is true, only stoitmPrice is captioned. Its format entry
                    ' below is added whichever way the test goes.
                    htCol.Add("stoitmPrice", mdTools.mdGetLangString(_szClsName, "SellingPrice"))
                Else

                    ' This is the same TSyncCommon lookup as in the frmStockItemsQtyReport branch.
                    ' A missing row leaves every price column without a caption.
                    Dim dsPriceGrp As New DataSet
                    mdSqlComm.mdSQLFillData(" Select comString from TSyncCommon where bchid=" & gnBchid & " AND comid=" & 1, dsPriceGrp)
                    If dsPriceGrp.Tables(0).Rows.Count > 0 Then
                        Dim szValue() As String
                        szValue = dsPriceGrp.Tables(0)(0)(0).ToString.Split("|")
                        Dim szItmPriceKey As String = ""
                        ' This loop is the second of three copies of the same price group code in
                        ' this method. A change to the position mapping, the blank test or the
                        ' franchise rule has to be made in all three copies to keep the item lists
                        ' consistent.
                        For nPrc As Integer = 0 To szValue.Length - 1
                            Select Case nPrc
                                Case 0
                                    szItmPriceKey = "stoitmPrice"
                                Case 1
                                    szItmPriceKey = "stoitmPrice1"
                                Case 2
                                    szItmPriceKey = "stoitmPrice2"
                                Case 3
                                    szItmPriceKey = "stoitmPrice3"
                                Case 4
                                    szItmPriceKey = "stoitmPrice4"
                            End Select
                            If szValue(nPrc).Trim <> "" Then
                                If glstFranchisePriceGroup.Contains(nPrc) Then
                                    If gnBchid = 0 Or gnBchid = 9999 Then
                                        htCol.Add(szItmPriceKey, "SP - " & If(szValue(nPrc).Trim = "", "Non", szValue(nPrc)))
                                    End If
                                Else
                                    htCol.Add(szItmPriceKey, "SP - " & If(szValue(nPrc).Trim = "", "Non", szValue(nPrc)))
                                End If
                            End If
                        Next
                    End If
                End If
                ' This form captions the text columns stoitmCommissionStr and stoitmPointPriceStr.
                ' The raw commission and point price values, and their percent-type flags, are
                ' hidden further down. The other VStoItmAcc forms caption the raw columns instead.
                htCol.Add("stoitmCommissionStr", mdTools.mdGetLangString(_szClsName, "Commission"))
                ' stoitmPointPriceStr takes the loyaltyPointOfPrice key, the same key the other
                ' sets give to the raw stoitmPointPrice. The lists therefore show the same heading
                ' over different fields.
                htCol.Add("stoitmPointPriceStr", mdTools.mdGetLangString(_szClsName, "loyaltyPointOfPrice"))
                htCol.Add("stoitmCanSell", mdTools.mdGetLangString(_szClsName, "CanSell"))
                htCol.Add("stoitmCanPrint", mdTools.mdGetLangString(_szClsName, "CanPrintToDepartment"))
                htCol.Add("stoitmHide", mdTools.mdGetLangString(_szClsName, "HideItem"))
                htCol.Add("stoitmReOrder", mdTools.mdGetLangString(_szClsName, "ReOrderQty"))
                htCol.Add("stoitmOrderQty", mdTools.mdGetLangString(_szClsName, "OrderQty"))
                htCol.Add("stoitmSvcChg", mdTools.mdGetLangString(_szClsName, "SvcChg"))
                ' sstaccCode and sstaccPercent take the SSTCode and TaxPercent keys. sstaccPercent
                ' gets the four-decimal pattern below, so 6 shows as 6 and 8.25 as 8.25.
                htCol.Add("sstaccCode", mdTools.mdGetLangString(_szClsName, "SSTCode"))
                htCol.Add("sstaccPercent", mdTools.mdGetLangString(_szClsName, "TaxPercent"))
                htCol.Add("stoitmClassificationCode", mdTools.mdGetLangString(_szClsName, "ClassificationCode"))
                htCol.Add("stoitmMemo", mdTools.mdGetLangString(_szClsName, "ItemMemo"))
                ' stoitmCreateDate is captioned only in this set. It is the one VStoItmAcc field
                ' formatted with the global short date-time pattern, so its time part is shown.
                htCol.Add("stoitmCreateDate", mdTools.mdGetLangString(_szClsName, "CreateDate"))
                ' BalQty uses "##0.####", so a balance of 12 shows as 12 and 2.5 as 2.5. Large
                ' quantities get no group separators, so 12000 shows as 12000.
                htCol.Add("BalQty", mdTools.mdGetLangString(_szClsName, "BalQty"))
                If gnBchid = 9999 Then
                    htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
                    htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "BranchCode"))
                Else
                    lstHideCol.Add("bchid")
                End If
                ' The ids ktnid, stoitmCatid and stoitmid are hidden only in this set. The other
                ' two VStoItmAcc sets leave them with no entry.
                lstHideCol.Add("ktnid")
                lstHideCol.Add("stoitmCatid")
                lstHideCol.Add("stoitmid")
                lstHideCol.Add("stoitmType")
                lstHideCol.Add("stoitmCommission")
                lstHideCol.Add("stoitmTypeCommissionPercent")
                lstHideCol.Add("stoitmPointPrice")
                lstHideCol.Add("stoitmTypePointPricePercent")
                ' This is the only VStoItmAcc set that writes to htColFormat. stoitmMvAvg and
                ' stoitmCostPrice get format entries even for users without the purchase-cost bit,
                ' for whom those fields have no caption.
                If Not htColFormat Is Nothing Then
                    ' This shows two to seven decimals with group separators, and the part after
                    ' ';' is the pattern for negatives. 1234.5 shows as 1,234.50, 0.1234567 as
                    ' 0.1234567, and -3 as -3.00. The formats for stoitmPrice1 to stoitmPrice4 are
                    ' added whether or not the price loop gave those columns a caption.
                    htColFormat.Add("stoitmMvAvg", "#,##0.00#####;-#,##0.00#####")
                    ' Each money pattern has two sections split by ';'. The second section, used
                    ' for negative values, repeats the first with a leading minus, so negative
                    ' values show the same digits and separators as positive ones.
                    htColFormat.Add("stoitmCostPrice", "#,##0.00#####;-#,##0.00#####")
                    htColFormat.Add("stoitmMinPrice", "#,##0.00#####;-#,##0.00#####")
                    htColFormat.Add("stoitmPrice", "#,##0.00#####;-#,##0.00#####")
                    htColFormat.Add("stoitmPrice1", "#,##0.00#####;-#,##0.00#####")
                    htColFormat.Add("stoitmPrice2", "#,##0.00#####;-#,##0.00#####")
                    htColFormat.Add("stoitmPrice3", "#,##0.00#####;-#,##0.00#####")
                    htColFormat.Add("stoitmPrice4", "#,##0.00#####;-#,##0.00#####")
                    htColFormat.Add("sstaccPercent", "##0.####")
                    htColFormat.Add("BalQty", "##0.####")
                    htColFormat.Add("stoitmCreateDate", gszDateTimeShortFormat)
                End If
            Else
                ' Any form name other than frmStockItemsQtyReport and frmStoItmList gets the same
                ' captions as frmStockItemsQtyReport. Neither of these two sets adds display
                ' formats.
                If gStartUpType <> enumStartUpType.POS_RetailBarcode And gStartUpType <> enumStartUpType.POS_RetailNoInventory And gStartUpType <> enumStartUpType.POS_Eyewear And gStartUpType <> enumStartUpType.POS_RetailTouchScreen And gStartUpType <> enumStartUpType.POS_RetailTouchScreenNoInventory Then
                    ' This third set repeats the frmStockItemsQtyReport captions in a slightly
                    ' different order, for example with ktnOpen added later. The order makes no
                    ' difference to the Hashtable.
                    htCol.Add("ktnMobile", mdTools.mdGetLangString(_szClsName, "OrdFromMobile"))
                End If

                htCol.Add("stoitmCode", mdTools.mdGetLangString(_szClsName, "ItemCode"))
                htCol.Add("stoitmName", mdTools.mdGetLangString(_szClsName, "ItemName"))
                htCol.Add("stoitmBarCode", mdTools.mdGetLangString(_szClsName, "BarCode"))
                htCol.Add("stoitmReOrder", mdTools.mdGetLangString(_szClsName, "ReOrderQty"))
                htCol.Add("stoitmOrderQty", mdTools.mdGetLangString(_szClsName, "OrderQty"))
                htCol.Add("stoitmPLU", mdTools.mdGetLangString(_szClsName, "PLU"))
                htCol.Add("stoitmCanSell", mdTools.mdGetLangString(_szClsName, "CanSell"))
                htCol.Add("stoitmCanPrint", mdTools.mdGetLangString(_szClsName, "CanPrintToDepartment"))
                htCol.Add("ktnName", mdTools.mdGetLangString(_szClsName, "Department"))
                htCol.Add("unitName", mdTools.mdGetLangString(_szClsName, "Unit"))
                htCol.Add("stoitmActive", mdTools.mdGetLangString(_szClsName, "Active"))
                htCol.Add("ktnOpen", mdTools.mdGetLangString(_szClsName, "DepartmentOpen"))
                htCol.Add("stoitmRcpName", mdTools.mdGetLangString(_szClsName, "ReceiptPrintout"))
                htCol.Add("stoitmKtnName", mdTools.mdGetLangString(_szClsName, "DepartmentPrintout"))
                ' As in frmStockItemsQtyReport, the raw stoitmCommission and stoitmPointPrice
                ' fields get captions here. This set hides no ids or flags; its only hide entry is
                ' bchid.
                htCol.Add("stoitmCommission", mdTools.mdGetLangString(_szClsName, "Commission"))
                htCol.Add("stoitmTypeCommissionPercent", mdTools.mdGetLangString(_szClsName, "CommissionPercentage"))
                htCol.Add("stoitmHide", mdTools.mdGetLangString(_szClsName, "HideItem"))
                htCol.Add("stoitmPointPrice", mdTools.mdGetLangString(_szClsName, "loyaltyPointOfPrice"))
                htCol.Add("stoitmTypePointPricePercent", mdTools.mdGetLangString(_szClsName, "loyaltyPointPrice/percentage"))
                htCol.Add("stoitmGovTax", mdTools.mdGetLangString(_szClsName, "GovTax"))
                htCol.Add("stoitmSvcChg", mdTools.mdGetLangString(_szClsName, "SvcChg"))
                htCol.Add("cstsprName", mdTools.mdGetLangString(_szClsName, "SupplierName"))
                htCol.Add("cstsprDisp", mdTools.mdGetLangString(_szClsName, "SupplierDisplayName"))
                htCol.Add("stoitmMinPrice", mdTools.mdGetLangString(_szClsName, "MinSellingPrice"))
                htCol.Add("stoitmGSTSpyCode", mdTools.mdGetLangString(_szClsName, "GSTSupplyCode"))
                htCol.Add("stoitmGSTSpyPercent", mdTools.mdGetLangString(_szClsName, "GSTSupplyPercent"))
                htCol.Add("stoitmGSTPchCode", mdTools.mdGetLangString(_szClsName, "GSTPurchaseCode"))
                htCol.Add("stoitmGSTPchPercent", mdTools.mdGetLangString(_szClsName, "GSTPurchasePercent"))
                htCol.Add("stoitmMemo", mdTools.mdGetLangString(_szClsName, "ItemMemo"))
                ' This is the third copy of the MultiPricing lookup. With the bit set, stoitmPrice
                ' is captioned only from the stored price group names, never with the SellingPrice
                ' key.
                If gModuleType And enumModuleType.MultiPricing Then
                    ' This is the same price group lookup and loop as in the
                    ' frmStockItemsQtyReport branch, with the same segment-to-column mapping,
                    ' blank skipping and franchise rule.
                    Dim dsPriceGrp As New DataSet
                    mdSqlComm.mdSQLFillData(" Select comString from TSyncCommon where bchid=" & gnBchid & " AND comid=" & 1, dsPriceGrp)
                    If dsPriceGrp.Tables(0).Rows.Count > 0 Then
                        Dim szValue() As String
                        szValue = dsPriceGrp.Tables(0)(0)(0).ToString.Split("|")
                        Dim szItmPriceKey As String = ""
                        ' The limits are the same as in the first copy: positions 0 to 4 only,
                        ' blank segments skipped, and franchise positions captioned only when
                        ' gnBchid is 0 or 9999.
                        For nPrc As Integer = 0 To szValue.Length - 1
                            Select Case nPrc
                                Case 0
                                    szItmPriceKey = "stoitmPrice"
                                Case 1
                                    szItmPriceKey = "stoitmPrice1"
                                Case 2
                                    szItmPriceKey = "stoitmPrice2"
                                Case 3
                                    szItmPriceKey = "stoitmPrice3"
                                Case 4
                                    szItmPriceKey = "stoitmPrice4"
                            End Select
                            If szValue(nPrc).Trim <> "" Then
                                If glstFranchisePriceGroup.Contains(nPrc) Then
                                    If gnBchid = 0 Or gnBchid = 9999 Then
                                        htCol.Add(szItmPriceKey, "SP - " & If(szValue(nPrc).Trim = "", "Non", szValue(nPrc)))
                                    End If
                                Else
                                    htCol.Add(szItmPriceKey, "SP - " & If(szValue(nPrc).Trim = "", "Non", szValue(nPrc)))
                                End If
                            End If
                        Next
                    End If
                Else
                    htCol.Add("stoitmPrice", mdTools.mdGetLangString(_szClsName, "SellingPrice"))
                End If
                If clsKeyCode.GetKeyCode = "pKhG54" Or gStartUpType = enumStartUpType.POS_Eyewear Then
                    htCol.Add("stoitmCatName", mdTools.mdGetLangString(_szClsName, "Brand"))
                    htCol.Add("itmtypeName", mdTools.mdGetLangString(_szClsName, "Color"))
                    htCol.Add("itmgrpName", mdTools.mdGetLangString(_szClsName, "Type"))
                Else
                    htCol.Add("stoitmCatName", mdTools.mdGetLangString(_szClsName, "Category"))
                    htCol.Add("itmtypeName", mdTools.mdGetLangString(_szClsName, "ItemType"))
                    htCol.Add("itmgrpName", mdTools.mdGetLangString(_szClsName, "ItemGroup"))
                End If
                ' As in frmStockItemsQtyReport, bchinfoCode is captioned for 9999 but never
                ' hidden. For other values only bchid goes on the hide list.
                If gnBchid = 9999 Then
                    htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
                    htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "BranchCode"))
                Else
                    lstHideCol.Add("bchid")
                End If
                ' Average cost and cost price use the same purchase-cost bit in all three
                ' VStoItmAcc sets, so this right decides them in every item list.
                If glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost Then
                    htCol.Add("stoitmMvAvg", mdTools.mdGetLangString(_szClsName, "AverageCost"))
                    htCol.Add("stoitmCostPrice", mdTools.mdGetLangString(_szClsName, "CostPrice"))
                End If
            End If
        ElseIf szTblName = "VGdRcvHdr" Then
            ' gdRcvhdrRcpStr takes the DocNo key, the same key used for the document number fields
            ' in TCstPym, VStoAdtHdr, VStoDpstHdr and VGRBuffHdr.
            htCol.Add("gdRcvhdrRcpStr", mdTools.mdGetLangString(_szClsName, "DocNo"))
            htCol.Add("gdRcvhdrDocDate", mdTools.mdGetLangString(_szClsName, "Date"))
            htCol.Add("gdRcvhdrVoidDate", mdTools.mdGetLangString(_szClsName, "VoidDate"))
            htCol.Add("gdRcvhdrVoidRefNo", mdTools.mdGetLangString(_szClsName, "VoidRefNo"))
            htCol.Add("gdRcvhdrRefNo", mdTools.mdGetLangString(_szClsName, "RefNo"))
            htCol.Add("gdRcvhdrInvNo", mdTools.mdGetLangString(_szClsName, "InvNo"))
            htCol.Add("gdRcvhdrMemo", mdTools.mdGetLangString(_szClsName, "Memo"))
            htCol.Add("gdRcvhdrDateCreated", mdTools.mdGetLangString(_szClsName, "DateCreated"))
            ' SprName is captioned Supplier here. VGdRcvFull gives the Supplier key to cstsprDisp
            ' instead.
            htCol.Add("SprName", mdTools.mdGetLangString(_szClsName, "Supplier"))
            htCol.Add("gdRcvhdrCreatedUser", mdTools.mdGetLangString(_szClsName, "CreatedUser"))
            htCol.Add("gdRcvhdrModifyUser", mdTools.mdGetLangString(_szClsName, "ModifyUser"))
            htCol.Add("gdRcvhdrModifyDate", mdTools.mdGetLangString(_szClsName, "ModifyDate"))
            ' gdRcvhdrQty is captioned TotalQty. VGdRcvFull instead shows the line field
            ' gdRcvdtlQty, with the Quantity key.
            htCol.Add("gdRcvhdrQty", mdTools.mdGetLangString(_szClsName, "TotalQty"))

            ' Lock user and lock date captions, and the lock date format, apply only for key code
            ' "cD5JP".
            If clsKeyCode.GetKeyCode = "cD5JP" Then
                ' For other key codes, gdRcvhdrLockUser and gdRcvhdrLockDate get no hide entry;
                ' they simply have no caption.
                htCol.Add("gdRcvhdrLockUser", mdTools.mdGetLangString(_szClsName, "LockBy"))
                htCol.Add("gdRcvhdrLockDate", mdTools.mdGetLangString(_szClsName, "DateLock"))
                If Not htColFormat Is Nothing Then
                    ' The lock date format is nested inside the key-code test, so htColFormat gets
                    ' it only when the key code matches and htColFormat was passed.
                    htColFormat.Add("gdRcvhdrLockDate", "dd/MM/yyyy")
                End If
            End If

            ' Discount, amount and tax amount are purchase values, so they depend on the
            ' LevelCanViewPurchaseCost bit.
            If glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost Then
                htCol.Add("gdRcvhdrDiscountAmt", mdTools.mdGetLangString(_szClsName, "Discount"))
                htCol.Add("gdRcvhdrAmt", mdTools.mdGetLangString(_szClsName, "Amount"))
                htCol.Add("gdRcvhdrGSTAmt", mdTools.mdGetLangString(_szClsName, "TaxAmt"))
            End If
            ' gdRcvhdrid, gdRcvhdrRefid and gdRcvhdrLineType are hidden for every user and key
            ' code. VGdRcvFull hides the same three plus its line fields.
            lstHideCol.Add("gdRcvhdrid")
            lstHideCol.Add("gdRcvhdrRefid")
            lstHideCol.Add("gdRcvhdrLineType")
            If gnBchid = 9999 Then
                htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
                htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "BranchCode"))
            Else
                lstHideCol.Add("bchid")
                lstHideCol.Add("bchinfoCode")
            End If
            ' Every date field captioned in this view gets the day-only pattern, the lock date
            ' only under its key code.
            If Not htColFormat Is Nothing Then
                htColFormat.Add("gdRcvhdrDocDate", "dd/MM/yyyy")
                htColFormat.Add("gdRcvhdrVoidDate", "dd/MM/yyyy")
                htColFormat.Add("gdRcvhdrDateCreated", "dd/MM/yyyy")
                htColFormat.Add("gdRcvhdrModifyDate", "dd/MM/yyyy")
            End If
        ElseIf szTblName = "VGdRcvFull" Then
            ' VGdRcvFull repeats most VGdRcvHdr header captions but leaves out gdRcvhdrMemo,
            ' SprName and the discount, amount and tax fields. It adds line and item fields
            ' instead.
            htCol.Add("gdRcvhdrDocDate", mdTools.mdGetLangString(_szClsName, "Date"))
            htCol.Add("gdRcvhdrVoidDate", mdTools.mdGetLangString(_szClsName, "VoidDate"))
            htCol.Add("gdRcvhdrVoidRefNo", mdTools.mdGetLangString(_szClsName, "VoidRefNo"))
            htCol.Add("gdRcvhdrRefNo", mdTools.mdGetLangString(_szClsName, "RefNo"))
            htCol.Add("gdRcvhdrInvNo", mdTools.mdGetLangString(_szClsName, "InvNo"))
            htCol.Add("gdRcvhdrDateCreated", mdTools.mdGetLangString(_szClsName, "DateCreated"))
            htCol.Add("gdRcvhdrCreatedUser", mdTools.mdGetLangString(_szClsName, "CreatedUser"))
            htCol.Add("gdRcvhdrRcpStr", mdTools.mdGetLangString(_szClsName, "DocNo"))
            htCol.Add("gdRcvhdrModifyUser", mdTools.mdGetLangString(_szClsName, "ModifyUser"))
            htCol.Add("gdRcvhdrModifyDate", mdTools.mdGetLangString(_szClsName, "ModifyDate"))
            ' The line quantity is captioned for every user. The unit and line amounts below
            ' depend on the purchase-cost bit.
            htCol.Add("gdRcvdtlQty", mdTools.mdGetLangString(_szClsName, "Quantity"))
            ' Unit and line amounts are purchase values, so they depend on the
            ' LevelCanViewPurchaseCost bit.
            If glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost Then
                htCol.Add("gdRcvdtlUnitAmt", mdTools.mdGetLangString(_szClsName, "UnitAmount"))
                htCol.Add("gdRcvdtlLineAmt", mdTools.mdGetLangString(_szClsName, "LineAmount"))
            End If
            htCol.Add("gdRcvdtlItemName", mdTools.mdGetLangString(_szClsName, "ItemName"))
            htCol.Add("stoitmCode", mdTools.mdGetLangString(_szClsName, "ItemCode"))
            ' Here stoitmCatName and itmgrpName always take the Brand and Type keys, with no
            ' key-code or startup-type test, and itmtypeName gets no caption.
            htCol.Add("stoitmCatName", mdTools.mdGetLangString(_szClsName, "Brand"))
            htCol.Add("itmgrpName", mdTools.mdGetLangString(_szClsName, "Type"))
            htCol.Add("cstsprDisp", mdTools.mdGetLangString(_szClsName, "Supplier"))
            htCol.Add("stoitmBarCode", mdTools.mdGetLangString(_szClsName, "BarCode"))
            htCol.Add("stoitmPLU", mdTools.mdGetLangString(_szClsName, "PLU"))
            htCol.Add("stoitmMemo", mdTools.mdGetLangString(_szClsName, "ItemMemo"))
            If gnBchid = 9999 Then
                htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
                htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "BranchCode"))
            Else
                lstHideCol.Add("bchid")
                lstHideCol.Add("bchinfoCode")
            End If
            ' The hides here cover header and line ids, the line index, type flags, and the
            ' category and group description fields.
            lstHideCol.Add("gdRcvhdrid")
            lstHideCol.Add("gdRcvdtlid")
            lstHideCol.Add("gdRcvdtlIndex")
            lstHideCol.Add("gdRcvhdrRefid")
            lstHideCol.Add("gdRcvhdrLineType")
            lstHideCol.Add("gdRcvhdrRetunType")
            lstHideCol.Add("stoitmCatDesp")
            lstHideCol.Add("itmgrpDesp")
            ' Only three dates get a pattern. gdRcvhdrVoidDate is captioned in this view but,
            ' unlike in VGdRcvHdr, gets no format.
            If Not htColFormat Is Nothing Then
                htColFormat.Add("gdRcvhdrDocDate", "dd/MM/yyyy")
                htColFormat.Add("gdRcvhdrDateCreated", "dd/MM/yyyy")
                htColFormat.Add("gdRcvhdrModifyDate", "dd/MM/yyyy")
            End If
        ElseIf szTblName = "VStoIssHdr" Then
            ' stoisshdrRefDocNo takes the No key here, while VStoIssDtl captions the same field
            ' with DocNo. This view adds no hide entries besides the branch fields.
            htCol.Add("stoisshdrRefDocNo", mdTools.mdGetLangString(_szClsName, "No"))
            htCol.Add("stoisshdrDocDate", mdTools.mdGetLangString(_szClsName, "Date"))
            htCol.Add("stoisshdrVoidRefNo", mdTools.mdGetLangString(_szClsName, "VoidRefNo"))
            htCol.Add("stoisshdrRefNo", mdTools.mdGetLangString(_szClsName, "RefNo"))
            htCol.Add("stoisshdrRefInvNo", mdTools.mdGetLangString(_szClsName, "InvNo"))
            htCol.Add("stoisshdrMemo", mdTools.mdGetLangString(_szClsName, "Memo"))

            htCol.Add("stoisshdrQty", mdTools.mdGetLangString(_szClsName, "TotalQty"))

            htCol.Add("stoisshdrDateCreated", mdTools.mdGetLangString(_szClsName, "DateCreated"))
            ' stoisshdrBchid and stoisshdrBchCode, captioned with the ReceivedFrom/IssuedTo keys,
            ' are shown for every gnBchid. Only bchid and bchinfoCode follow the 9999 test.
            htCol.Add("stoisshdrBchid", mdTools.mdGetLangString(_szClsName, "ReceivedFrom/IssuedTo"))
            htCol.Add("stoisshdrBchCode", mdTools.mdGetLangString(_szClsName, "Received/IssuedCode"))
            htCol.Add("stoisshdrCreatedUser", mdTools.mdGetLangString(_szClsName, "CreatedUser"))
            ' Only the header amount depends on the purchase-cost bit here. VStoIssDtl makes its
            ' unit and line amounts depend on the same bit.
            If glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost Then
                htCol.Add("stoisshdrAmt", mdTools.mdGetLangString(_szClsName, "Amount"))
            End If
            If gnBchid = 9999 Then
                htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
                htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "BranchCode"))
            Else
                lstHideCol.Add("bchid")
                lstHideCol.Add("bchinfoCode")
            End If
            ' Two dates get the day-only pattern. stoisshdrQty and stoisshdrAmt get no numeric
            ' pattern.
            If Not htColFormat Is Nothing Then
                htColFormat.Add("stoisshdrDocDate", "dd/MM/yyyy")
                htColFormat.Add("stoisshdrDateCreated", "dd/MM/yyyy")

            End If
        ElseIf szTblName = "VTrnFull" Then
            ' VTrnFull captions line fields (trndtl) and header fields (trnhdr) in one set. Its
            ' three description fields take the same ItemName, Item2Name and Item3Name keys as
            ' Desp1 to Desp3 in VTrnDtl.
            htCol.Add("trndtlDesp1", mdTools.mdGetLangString(_szClsName, "ItemName"))
            htCol.Add("trndtlDesp2", mdTools.mdGetLangString(_szClsName, "Item2Name"))
            htCol.Add("trndtlDesp3", mdTools.mdGetLangString(_szClsName, "Item3Name"))
            htCol.Add("trndtlQty", mdTools.mdGetLangString(_szClsName, "Qty"))
            htCol.Add("trndtlPrice", mdTools.mdGetLangString(_szClsName, "Price"))
            htCol.Add("trndtlTakeAway", mdTools.mdGetLangString(_szClsName, "TakeAway"))
            ' With tax-inclusive pricing, two line amounts get captions, one including and one
            ' excluding tax. Otherwise only trndtlRcpLineAmt gets a caption, as LineAmount.
            If gbTaxInclusive Then
                htCol.Add("trndtlRcpLineAmt", mdTools.mdGetLangString(_szClsName, "LineAmt(InclTax)"))
                htCol.Add("trndtlLineAmt", mdTools.mdGetLangString(_szClsName, "LineAmt(ExclTax)"))
            Else
                htCol.Add("trndtlRcpLineAmt", mdTools.mdGetLangString(_szClsName, "LineAmount"))
            End If
            htCol.Add("trndtlLineType", mdTools.mdGetLangString(_szClsName, "Type"))
            htCol.Add("trndtlVerifyMethod", mdTools.mdGetLangString(_szClsName, "VerifyMethod"))
            htCol.Add("trnhdrRcpStr", mdTools.mdGetLangString(_szClsName, "ReceiptNo"))
            htCol.Add("trnhdrCreateDate", mdTools.mdGetLangString(_szClsName, "CreateDate"))
            htCol.Add("trnhdrTotalAmt", mdTools.mdGetLangString(_szClsName, "TotalAmt"))
            ' trnhdrVoidDate is captioned and formatted in this view, although both VTrnHdr halves
            ' hide it.
            htCol.Add("trnhdrVoidDate", mdTools.mdGetLangString(_szClsName, "VoidDate"))
            htCol.Add("trnhdrVoidUserName", mdTools.mdGetLangString(_szClsName, "VoidUser"))
            htCol.Add("trndtlSvcAmt", mdTools.mdGetLangString(_szClsName, "SvcAmt"))
            htCol.Add("trndtlSvcPercent", mdTools.mdGetLangString(_szClsName, "SvcPercent"))
            ' Here the payment type is trnhdrPymType with the PymType key. VTrnHdr captions
            ' pymtypeName with PaymentMethod instead.
            htCol.Add("trnhdrPymType", mdTools.mdGetLangString(_szClsName, "PymType"))
            htCol.Add("trnhdrRoundAmt", mdTools.mdGetLangString(_szClsName, "RoundAmt"))
            htCol.Add("trnhdrPymRecvAmt", mdTools.mdGetLangString(_szClsName, "ReceivedAmt"))
            htCol.Add("trnhdrPymChgAmt", mdTools.mdGetLangString(_szClsName, "ChangedAmt"))
            htCol.Add("trnhdrGrossAmt", mdTools.mdGetLangString(_szClsName, "GrossAmt"))
            htCol.Add("cstDispName", mdTools.mdGetLangString(_szClsName, "Customer"))
            htCol.Add("trnhdrDateTrans", mdTools.mdGetLangString(_szClsName, "ReceiptDate"))
            htCol.Add("trnhdrType", mdTools.mdGetLangString(_szClsName, "TransactionType"))
            htCol.Add("BillUserName", mdTools.mdGetLangString(_szClsName, "BillUserName"))
            htCol.Add("MachineName", mdTools.mdGetLangString(_szClsName, "MachineName"))
            htCol.Add("trnhdrPointPrice", mdTools.mdGetLangString(_szClsName, "LoyaltyPoint"))
            ' trnhdrMinusAmtBeforeTax and trnhdrMinusAmtAfterTax are captioned only in this arm.
            htCol.Add("trnhdrMinusAmtBeforeTax", mdTools.mdGetLangString(_szClsName, "DiscountBeforeTax"))
            htCol.Add("trnhdrMinusAmtAfterTax", mdTools.mdGetLangString(_szClsName, "DiscountAfterTax"))
            If gnBchid = 9999 Then
                htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
                htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "BranchCode"))
            Else
                lstHideCol.Add("bchid")
                lstHideCol.Add("bchinfoCode")
            End If
            If glUsrLevel And enumUsrLevel.LevelCanViewSalesCost Then
                htCol.Add("trnhdrCost", mdTools.mdGetLangString(_szClsName, "Cost"))
            End If
            ' Three header dates get the day-only pattern and the point field gets the
            ' four-decimal pattern. No date-time field is formatted in this view.
            If Not htColFormat Is Nothing Then
                htColFormat.Add("trnhdrCreateDate", "dd/MM/yyyy")
                htColFormat.Add("trnhdrVoidDate", "dd/MM/yyyy")
                htColFormat.Add("trnhdrDateTrans", "dd/MM/yyyy")
                htColFormat.Add("trnhdrPointPrice", "##0.####")
            End If
            ' The BkJ8 hide is appended after the branch hides and before trnhdrServiceFee, which
            ' fixes its position in lstHideCol.
            If clsKeyCode.GetKeyCode = "BkJ8" Then
                lstHideCol.Add("trnhdrCstSchType")
            End If
            ' trnhdrServiceFee is hidden in this view under every setting, while VTrnHdr captions
            ' it. The line fields trndtlSvcAmt and trndtlSvcPercent stay captioned.
            lstHideCol.Add("trnhdrServiceFee")
        ElseIf szTblName = "VTrnDtl" Then
            ' VTrnDtl uses the names Desp1 to Desp3, without the trndtl prefix, so its captions
            ' are keyed by exactly those names. VTrnFull's trndtlDesp keys would not match this
            ' view.
            htCol.Add("stoitmCode", mdTools.mdGetLangString(_szClsName, "ItemCode"))
            htCol.Add("Desp1", mdTools.mdGetLangString(_szClsName, "ItemName"))
            htCol.Add("Desp2", mdTools.mdGetLangString(_szClsName, "Item2Name"))
            htCol.Add("Desp3", mdTools.mdGetLangString(_szClsName, "Item3Name"))
            htCol.Add("trndtlQty", mdTools.mdGetLangString(_szClsName, "Qty"))
            htCol.Add("trndtlPrice", mdTools.mdGetLangString(_szClsName, "Price"))
            ' trndtlRcpLineAmt always takes the LineAmount key here, because this view has no
            ' gbTaxInclusive test.
            htCol.Add("trndtlRcpLineAmt", mdTools.mdGetLangString(_szClsName, "LineAmount"))
            htCol.Add("trndtlLineType", mdTools.mdGetLangString(_szClsName, "Type"))
            htCol.Add("trnhdrRcpStr", mdTools.mdGetLangString(_szClsName, "ReceiptNo"))
            htCol.Add("trnhdrCreateDate", mdTools.mdGetLangString(_szClsName, "CreateDate"))
            htCol.Add("trndtlVerifyMethod", mdTools.mdGetLangString(_szClsName, "VerifyMethod"))
            If gnBchid = 9999 Then
                htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
                htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "BranchCode"))
            Else
                lstHideCol.Add("bchid")
                lstHideCol.Add("bchinfoCode")
            End If
            ' Only trnhdrCreateDate gets a pattern. The branch fields are the only hide entries in
            ' this arm.
            If Not htColFormat Is Nothing Then
                htColFormat.Add("trnhdrCreateDate", "dd/MM/yyyy")
            End If
        ElseIf szTblName = "VStoTrans_Summary" Then
        ElseIf szTblName = "VStoTrans" Then
            ' VStoTrans handles the branch fields first, so for values other than 9999, bchid and
            ' bchinfoCode come before every other entry this arm adds to lstHideCol.
            If gnBchid = 9999 Then
                htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
                htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "BranchCode"))
            Else
                lstHideCol.Add("bchid")
                lstHideCol.Add("bchinfoCode")
            End If

            htCol.Add("stoitmName", mdTools.mdGetLangString(_szClsName, "ItemName"))
            htCol.Add("stoitmCode", mdTools.mdGetLangString(_szClsName, "ItemCode"))
            htCol.Add("stoitmBarCode", mdTools.mdGetLangString(_szClsName, "BarCode"))
            htCol.Add("stoitmPLU", mdTools.mdGetLangString(_szClsName, "PLU"))
            htCol.Add("stoitmMemo", mdTools.mdGetLangString(_szClsName, "ItemMemo"))
            htCol.Add("StoTransQty", mdTools.mdGetLangString(_szClsName, "Qty"))
            htCol.Add("StoTransCreateDate", mdTools.mdGetLangString(_szClsName, "CreateDate"))
            htCol.Add("Creator", mdTools.mdGetLangString(_szClsName, "Creator"))
            ' stoitmid and StoTransType are hidden, along with eighteen reference fields whose
            ' names start with gdRcvhdr, trnhdr, stoisshdr, stoadthdr, stodpsthdr or stoasmhdr.
            ' None of those eighteen get a caption in this arm.
            lstHideCol.Add("stoitmid")
            lstHideCol.Add("StoTransType")
            lstHideCol.Add("gdRcvhdrRcpStr")
            lstHideCol.Add("gdRcvhdrLineType")
            lstHideCol.Add("gdRcvhdrCreatedUser")
            lstHideCol.Add("gdRcvhdrRefNo")
            lstHideCol.Add("gdRcvhdrInvNo")
            lstHideCol.Add("trnhdrRcpStr")
            lstHideCol.Add("trnhdrCreateUser")
            lstHideCol.Add("trnhdrRefNo")
            lstHideCol.Add("stoisshdrRefDocNo")
            lstHideCol.Add("stoisshdrCreatedUser")
            lstHideCol.Add("stoisshdrRefNo")
            lstHideCol.Add("stoisshdrRefInvNo")
            lstHideCol.Add("stoadthdrRefDocNo")
            lstHideCol.Add("stoadthdrRefNo")
            lstHideCol.Add("stodpsthdrDocNo")
            lstHideCol.Add("stodpsthdrRefNo")
            lstHideCol.Add("stoasmhdrDocNo")
            lstHideCol.Add("stoasmhdrRefNo")
            ' In this view a user without the purchase cost right has the cost column put on the
            ' hide list, instead of only having no caption.
            If glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost Then
                htCol.Add("StoTransCost", mdTools.mdGetLangString(_szClsName, "Cost"))
            Else
                lstHideCol.Add("StoTransCost")
            End If
            If Not htColFormat Is Nothing Then
                ' The fixed date pattern is joined to gszTimeFormat with a space between them, so
                ' date and time show in one column.
                htColFormat.Add("StoTransCreateDate", "dd/MM/yyyy " & gszTimeFormat)
            End If
        ElseIf szTblName = "StoItemBalance" Then
        ElseIf szTblName = "VDpstHdr" Then
            ' VDpstHdr captions the deposit's dates, users and amount, plus trnhdrRcpid,
            ' trnhdrDateTrans and trnhdrRoundAmt.
            htCol.Add("dpsthdrDocDate", mdTools.mdGetLangString(_szClsName, "Date"))
            htCol.Add("dpsthdrVoidDate", mdTools.mdGetLangString(_szClsName, "VoidDate"))
            htCol.Add("dpsthdrRefNo", mdTools.mdGetLangString(_szClsName, "RefNo"))
            htCol.Add("dpsthdrDescription", mdTools.mdGetLangString(_szClsName, "Description"))
            htCol.Add("dpsthdrMemo", mdTools.mdGetLangString(_szClsName, "Memo"))
            htCol.Add("dpsthdrAmt", mdTools.mdGetLangString(_szClsName, "Amount"))
            htCol.Add("dpsthdrCreateDate", mdTools.mdGetLangString(_szClsName, "DateCreated"))
            htCol.Add("dpsthdrLastModDate", mdTools.mdGetLangString(_szClsName, "LastModifiedDate"))
            htCol.Add("cstDispName", mdTools.mdGetLangString(_szClsName, "Customer"))
            htCol.Add("CreateUser", mdTools.mdGetLangString(_szClsName, "CreatedUser"))
            htCol.Add("LastModUser", mdTools.mdGetLangString(_szClsName, "LastModifiedUser"))
            htCol.Add("VoidUser", mdTools.mdGetLangString(_szClsName, "VoidedUser"))
            ' trnhdrRcpid is captioned ReceiptNumber, while trnhdrid is hidden below.
            htCol.Add("trnhdrRcpid", mdTools.mdGetLangString(_szClsName, "ReceiptNumber"))
            htCol.Add("trnhdrDateTrans", mdTools.mdGetLangString(_szClsName, "ReceiptDate"))
            ' The same field carries a different heading in each view. trnhdrRoundAmt takes
            ' ReceiptAmount here, RoundAmt in VTrnHdr, VTrnFull, VTrnPym, VTrnFullMapStoItm and
            ' VCstPoint, DepositReceived in VTrnHdrMapDpst, and Amount in VAxisCstEye.
            htCol.Add("trnhdrRoundAmt", mdTools.mdGetLangString(_szClsName, "ReceiptAmount"))
            lstHideCol.Add("dpsthdrid")
            lstHideCol.Add("dpsthdrRefid")
            lstHideCol.Add("trnhdrid")
            ' Only bchid follows the 9999 test in this view; bchinfoCode gets no entry either way.
            If gnBchid = 9999 Then
                htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
            Else
                lstHideCol.Add("bchid")
            End If
            ' Five dates get the day-only pattern. dpsthdrAmt gets no numeric pattern.
            If Not htColFormat Is Nothing Then
                htColFormat.Add("dpsthdrDocDate", "dd/MM/yyyy")
                htColFormat.Add("dpsthdrVoidDate", "dd/MM/yyyy")
                htColFormat.Add("dpsthdrLastModDate", "dd/MM/yyyy")
                htColFormat.Add("dpsthdrCreateDate", "dd/MM/yyyy")
                htColFormat.Add("trnhdrDateTrans", "dd/MM/yyyy")
            End If
        ElseIf szTblName = "VAxisCstEye" Then
            ' cstTel, cstSMS and cstEmail take the Tel, SMS and Email keys. VCst captions cstSMS
            ' with TelSMS instead.
            htCol.Add("cstDispName", mdTools.mdGetLangString(_szClsName, "Customer"))
            htCol.Add("cstTel", mdTools.mdGetLangString(_szClsName, "Tel"))
            htCol.Add("axiscsteyeRxRef", mdTools.mdGetLangString(_szClsName, "RRNo"))
            htCol.Add("cstSMS", mdTools.mdGetLangString(_szClsName, "SMS"))
            htCol.Add("cstEmail", mdTools.mdGetLangString(_szClsName, "Email"))
            htCol.Add("axiscsteyeDocDate", mdTools.mdGetLangString(_szClsName, "Date"))
            ' Under key code "pKhG54", trnhdrRcpStr and trnhdrRoundAmt are captioned No and
            ' Amount. For other key codes they get neither a caption nor a hide entry.
            If clsKeyCode.GetKeyCode = "pKhG54" Then
                htCol.Add("trnhdrRcpStr", mdTools.mdGetLangString(_szClsName, "No"))
                htCol.Add("trnhdrRoundAmt", mdTools.mdGetLangString(_szClsName, "Amount"))
            End If
            ' bchid is hidden here whatever gnBchid is; this view does not use the 9999 test.
            lstHideCol.Add("trnhdrid")
            lstHideCol.Add("bchid")
            lstHideCol.Add("axiscsteyeid")
            lstHideCol.Add("axiscsteyeIsSpect")
            If Not htColFormat Is Nothing Then
                htColFormat.Add("axiscsteyeDocDate", "dd/MM/yyyy")
            End If
        ElseIf szTblName = "VAxisDpstHdr" Then
            ' VAxisDpstHdr adds captions and formats only. It puts nothing on lstHideCol, so its
            ' id and branch fields get no hide entry from this arm.
            htCol.Add("axisdpsthdrRefDocNo", mdTools.mdGetLangString(_szClsName, "No"))
            htCol.Add("axisdpsthdrDocDate", mdTools.mdGetLangString(_szClsName, "Date"))
            htCol.Add("axisdpsthdrRefNo", mdTools.mdGetLangString(_szClsName, "RefNo"))
            htCol.Add("axisdpsthdrMemo", mdTools.mdGetLangString(_szClsName, "Memo"))
            htCol.Add("axisdpsthdrTotalAmt", mdTools.mdGetLangString(_szClsName, "TotalAmt"))
            htCol.Add("axisdpsthdrDateCreated", mdTools.mdGetLangString(_szClsName, "DateCreated"))
            htCol.Add("axisdpsthdrCreatedUser", mdTools.mdGetLangString(_szClsName, "CreatedUser"))
            htCol.Add("axisdpsthdrVoidUser", mdTools.mdGetLangString(_szClsName, "VoidUser"))
            htCol.Add("axisdpsthdrVoidDate", mdTools.mdGetLangString(_szClsName, "VoidDate"))
            htCol.Add("axisdpsthdrDepositAmt", mdTools.mdGetLangString(_szClsName, "DepositAmount"))
            htCol.Add("cstDispName", mdTools.mdGetLangString(_szClsName, "CustomerName"))
            ' All three captioned dates get the day-only pattern. The total and deposit amounts
            ' get no numeric pattern.
            If Not htColFormat Is Nothing Then
                htColFormat.Add("axisdpsthdrDocDate", "dd/MM/yyyy")
                htColFormat.Add("axisdpsthdrDateCreated", "dd/MM/yyyy")
                htColFormat.Add("axisdpsthdrVoidDate", "dd/MM/yyyy")
            End If
        ElseIf szTblName = "TCommission" Then
            ' TCommission adds twelve captions and never writes to htColFormat. Its only hide
            ' entries come from the branch test below.
            htCol.Add("commName", mdTools.mdGetLangString(_szClsName, "StaffCode"))
            htCol.Add("commFullName", mdTools.mdGetLangString(_szClsName, "FullName"))
            htCol.Add("commLevel", mdTools.mdGetLangString(_szClsName, "StaffLevel"))
            htCol.Add("commRate", mdTools.mdGetLangString(_szClsName, "CommissionRate"))
            htCol.Add("commTtlSales", mdTools.mdGetLangString(_szClsName, "TotalSales"))
            htCol.Add("commTtlCommission", mdTools.mdGetLangString(_szClsName, "TotalCommission"))
            htCol.Add("commQfyComm", mdTools.mdGetLangString(_szClsName, "QualifyCommission"))
            htCol.Add("commSupervisor", mdTools.mdGetLangString(_szClsName, "Supervisor"))
            htCol.Add("commManager", mdTools.mdGetLangString(_szClsName, "Manager"))
            htCol.Add("commTotal", mdTools.mdGetLangString(_szClsName, "SubTotal"))
            htCol.Add("commSalesTarget", mdTools.mdGetLangString(_szClsName, "SalesTarget"))
            htCol.Add("commGrandTotal", mdTools.mdGetLangString(_szClsName, "GrandTotal"))
            If gnBchid = 9999 Then
                htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
                htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "BranchCode"))
            Else
                lstHideCol.Add("bchid")
                lstHideCol.Add("bchinfoCode")
            End If
        ElseIf szTblName = "VStoAdtHdr" Then
            ' stoadthdrRefDocNo takes DocNo here and in VStoAdtDtl, and stoadthdrCreatedUser is
            ' shown with the Creator key.
            htCol.Add("stoadthdrRefDocNo", mdTools.mdGetLangString(_szClsName, "DocNo"))
            htCol.Add("stoadthdrDocDate", mdTools.mdGetLangString(_szClsName, "DocDate"))
            htCol.Add("stoadthdrRefNo", mdTools.mdGetLangString(_szClsName, "RefNo"))
            htCol.Add("stoadthdrMemo", mdTools.mdGetLangString(_szClsName, "Memo"))
            htCol.Add("stoadthdrCreatedUser", mdTools.mdGetLangString(_szClsName, "Creator"))
            If gnBchid = 9999 Then
                htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
                htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "BranchCode"))
            Else
                lstHideCol.Add("bchid")
                lstHideCol.Add("bchinfoCode")
            End If
            If Not htColFormat Is Nothing Then
                htColFormat.Add("stoadthdrDocDate", "dd/MM/yyyy")
            End If
        ElseIf szTblName = "VStoAdtDtl" Then
            ' VStoAdtDtl repeats the five VStoAdtHdr header captions before its item and line
            ' fields, so the header fields shared by both views have the same labels.
            htCol.Add("stoadthdrRefDocNo", mdTools.mdGetLangString(_szClsName, "DocNo"))
            htCol.Add("stoadthdrDocDate", mdTools.mdGetLangString(_szClsName, "DocDate"))
            htCol.Add("stoadthdrRefNo", mdTools.mdGetLangString(_szClsName, "RefNo"))
            htCol.Add("stoadthdrMemo", mdTools.mdGetLangString(_szClsName, "Memo"))
            htCol.Add("stoadthdrCreatedUser", mdTools.mdGetLangString(_szClsName, "Creator"))

            htCol.Add("stoitmCode", mdTools.mdGetLangString(_szClsName, "ItemCode"))
            htCol.Add("stoitmBarCode", mdTools.mdGetLangString(_szClsName, "BarCode"))
            htCol.Add("stoitmMemo", mdTools.mdGetLangString(_szClsName, "ItemMemo"))
            htCol.Add("itmgrpName", mdTools.mdGetLangString(_szClsName, "ItemGroup"))
            htCol.Add("itmtypeName", mdTools.mdGetLangString(_szClsName, "ItemType"))
            ' Category, item type and item group always take their default keys here. Unlike
            ' VStoItmAcc, there is no key-code or eyewear relabeling.
            htCol.Add("stoitmCatName", mdTools.mdGetLangString(_szClsName, "Category"))
            htCol.Add("stoitmPLU", mdTools.mdGetLangString(_szClsName, "PLU"))
            htCol.Add("cstsprDisp", mdTools.mdGetLangString(_szClsName, "SupplierDisplayName"))

            htCol.Add("stoadtdtlItemName", mdTools.mdGetLangString(_szClsName, "ItemName"))
            htCol.Add("stoadtdtlQty", mdTools.mdGetLangString(_szClsName, "Qty"))
            htCol.Add("unitName", mdTools.mdGetLangString(_szClsName, "UnitName"))
            ' Unit and line amounts depend on the purchase-cost bit. Quantity and line remarks are
            ' captioned for every user.
            If glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost Then
                htCol.Add("stoadtdtlUnitAmt", mdTools.mdGetLangString(_szClsName, "UnitAmount"))
                htCol.Add("stoadtdtlLineAmt", mdTools.mdGetLangString(_szClsName, "LineAmount"))
            End If
            htCol.Add("stoadtdtlMemo", mdTools.mdGetLangString(_szClsName, "LineRemarks"))

            If gnBchid = 9999 Then
                htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
                htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "BranchCode"))
            Else
                lstHideCol.Add("bchid")
                lstHideCol.Add("bchinfoCode")
            End If

            ' stoadthdrid is hidden in this view only. VStoAdtHdr leaves it with no entry.
            lstHideCol.Add("stoadthdrid")

            If Not htColFormat Is Nothing Then
                htColFormat.Add("stoadthdrDocDate", "dd/MM/yyyy")
            End If
        ElseIf szTblName = "VStoAsmHdr" Then
            ' VStoAsmHdr captions five header fields, with the same keys as VStoAdtHdr, plus
            ' finished goods and cost fields.
            htCol.Add("stoasmhdrDocNo", mdTools.mdGetLangString(_szClsName, "DocNo"))
            htCol.Add("stoasmhdrDocDate", mdTools.mdGetLangString(_szClsName, "DocDate"))
            htCol.Add("stoasmhdrRefNo", mdTools.mdGetLangString(_szClsName, "RefNo"))
            htCol.Add("stoasmhdrMemo", mdTools.mdGetLangString(_szClsName, "Memo"))
            htCol.Add("stoasmhdrCreatedUser", mdTools.mdGetLangString(_szClsName, "Creator"))

            htCol.Add("stoasmhdrFinishGoodsName", mdTools.mdGetLangString(_szClsName, "FinishGoodsName"))
            htCol.Add("stoasmhdrFinishGoodsQty", mdTools.mdGetLangString(_szClsName, "AssemblyQty"))
            ' AssemblyCost and TotalCost are captioned for every user level; no user-level test
            ' appears in this arm.
            htCol.Add("stoasmhdrAssemblyCost", mdTools.mdGetLangString(_szClsName, "AssemblyCost"))
            htCol.Add("stoasmhdrTotalCost", mdTools.mdGetLangString(_szClsName, "TotalCost"))

            If gnBchid = 9999 Then
                htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
                htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "BranchCode"))
            Else
                lstHideCol.Add("bchid")
                lstHideCol.Add("bchinfoCode")
            End If

            ' stoasmhdrid is the only fixed hide besides the branch fields.
            lstHideCol.Add("stoasmhdrid")

            If Not htColFormat Is Nothing Then
                htColFormat.Add("stoasmhdrDocDate", "dd/MM/yyyy")
            End If
        ElseIf szTblName = "VTrnHdrMapDpst" Then
            ' In this view trnhdrTotalAmt is captioned BalanceAmt and trnhdrGrossAmt takes
            ' TotalAmt. The TotalAmt heading therefore sits over a different field here than in
            ' VTrnHdr, VTrnFull and VTrnPym.
            htCol.Add("trnhdrRcpStr", mdTools.mdGetLangString(_szClsName, "ReceiptNo"))
            htCol.Add("trnhdrCreateDate", mdTools.mdGetLangString(_szClsName, "CreateDate"))
            htCol.Add("trnhdrTotalAmt", mdTools.mdGetLangString(_szClsName, "BalanceAmt"))
            htCol.Add("Creator", mdTools.mdGetLangString(_szClsName, "Creator"))
            htCol.Add("trnhdrVoidDate", mdTools.mdGetLangString(_szClsName, "VoidDate"))
            htCol.Add("trnhdrVoidUserName", mdTools.mdGetLangString(_szClsName, "VoidUser"))
            htCol.Add("CardNum", mdTools.mdGetLangString(_szClsName, "CardNum"))
            htCol.Add("trnhdrTaxPercent", mdTools.mdGetLangString(_szClsName, "TaxPercent"))
            htCol.Add("trnhdrTaxFee", mdTools.mdGetLangString(_szClsName, "TaxAmt"))
            htCol.Add("trnhdrServiceFee", mdTools.mdGetLangString(_szClsName, "ServiceFee"))
            htCol.Add("pymtypeName", mdTools.mdGetLangString(_szClsName, "PymType"))
            htCol.Add("trnhdrRoundAmt", mdTools.mdGetLangString(_szClsName, "DepositReceived"))
            htCol.Add("trnhdrPymRecvAmt", mdTools.mdGetLangString(_szClsName, "ReceivedAmt"))
            htCol.Add("trnhdrPymChgAmt", mdTools.mdGetLangString(_szClsName, "ChangedAmt"))
            htCol.Add("trnhdrGrossAmt", mdTools.mdGetLangString(_szClsName, "TotalAmt"))
            htCol.Add("cstDispName", mdTools.mdGetLangString(_szClsName, "Customer"))
            htCol.Add("trnhdrRefNo", mdTools.mdGetLangString(_szClsName, "ReferenceNo"))
            If gnBchid = 9999 Then
                htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
                htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "BranchCode"))
            Else
                lstHideCol.Add("bchid")
                lstHideCol.Add("bchinfoCode")
            End If
            ' Same column but different name!!
            If gModuleType And enumModuleType.DepositNoItem Then
                ' The DepositNoItem module bit decides whether these two fields read as claim
                ' receipt or deposit reference.
                htCol.Add("DpstRefRcpStr", mdTools.mdGetLangString(_szClsName, "ClaimReceiptNo"))
                ' Both arms keep the same field names and change only the caption keys. The
                ' DpstRefRcpDate format below is added either way.
                htCol.Add("DpstRefRcpDate", mdTools.mdGetLangString(_szClsName, "ClaimReceiptDate"))
            Else
                htCol.Add("DpstRefRcpStr", mdTools.mdGetLangString(_szClsName, "DepositRefNo"))
                htCol.Add("DpstRefRcpDate", mdTools.mdGetLangString(_szClsName, "DepositReceiptDate"))
            End If

            ' Only trnhdrCost depends on the sales-cost bit in this view; no profit field is
            ' captioned.
            If glUsrLevel And enumUsrLevel.LevelCanViewSalesCost Then
                htCol.Add("trnhdrCost", mdTools.mdGetLangString(_szClsName, "Cost"))
            End If
            ' trnhdrServiceFee gets a caption earlier in this arm and is also put on the hide list
            ' here, so it has an entry in both collections.
            lstHideCol.Add("trnhdrPymType")
            lstHideCol.Add("DpstRefType")
            lstHideCol.Add("trnhdrServiceFee")
            ' trnhdrDateTrans gets a format here although this arm never captions it.
            If Not htColFormat Is Nothing Then
                htColFormat.Add("trnhdrCreateDate", "dd/MM/yyyy")
                htColFormat.Add("trnhdrVoidDate", "dd/MM/yyyy")
                htColFormat.Add("trnhdrDateTrans", "dd/MM/yyyy")
                htColFormat.Add("DpstRefRcpDate", "dd/MM/yyyy")
            End If

        ElseIf szTblName = "VTrnFullMapStoItm" Then
            ' VTrnFullMapStoItm has the widest caption set of the transaction views. It starts
            ' with the same line captions as VTrnFull and adds order, commission, property,
            ' kitchen and item fields.
            htCol.Add("trndtlDesp1", mdTools.mdGetLangString(_szClsName, "ItemName"))
            htCol.Add("trndtlDesp2", mdTools.mdGetLangString(_szClsName, "Item2Name"))
            htCol.Add("trndtlDesp3", mdTools.mdGetLangString(_szClsName, "Item3Name"))
            htCol.Add("trndtlQty", mdTools.mdGetLangString(_szClsName, "Qty"))
            htCol.Add("trndtlPrice", mdTools.mdGetLangString(_szClsName, "Price"))
            htCol.Add("trndtlTakeAway", mdTools.mdGetLangString(_szClsName, "TakeAway"))
            ' The tax-inclusive test matches VTrnFull. Here the Else branch also hides
            ' trndtlLineAmt instead of leaving it without a caption.
            If gbTaxInclusive Then
                htCol.Add("trndtlRcpLineAmt", mdTools.mdGetLangString(_szClsName, "LineAmt(InclTax)"))
                htCol.Add("trndtlLineAmt", mdTools.mdGetLangString(_szClsName, "LineAmt(ExclTax)"))
            Else
                htCol.Add("trndtlRcpLineAmt", mdTools.mdGetLangString(_szClsName, "LineAmount"))
                ' When gbTaxInclusive is false, trndtlLineAmt goes on the hide list, so only one
                ' line amount is captioned.
                lstHideCol.Add("trndtlLineAmt")
            End If
            htCol.Add("trnhdrRcpStr", mdTools.mdGetLangString(_szClsName, "ReceiptNo"))
            htCol.Add("trnhdrCreateDate", mdTools.mdGetLangString(_szClsName, "CreateDate"))
            htCol.Add("trnhdrCreateDateTime", mdTools.mdGetLangString(_szClsName, "CreateDateTime"))
            htCol.Add("trnhdrDateTrans", mdTools.mdGetLangString(_szClsName, "ReceiptDate"))
            htCol.Add("trnhdrTotalAmt", mdTools.mdGetLangString(_szClsName, "TotalAmt"))
            ' The Creator key goes to CreatedUserName in this view, while VTrnHdr and VTrnPym give
            ' it to a field named Creator.
            htCol.Add("CreatedUserName", mdTools.mdGetLangString(_szClsName, "Creator"))
            htCol.Add("trnhdrVoidUserName", mdTools.mdGetLangString(_szClsName, "VoidUser"))
            ' trndtlSvcAmt and trndtlSvcPercent take the ServiceFee and ServicePercent keys here,
            ' and SvcAmt and SvcPercent in VTrnFull.
            htCol.Add("trndtlSvcAmt", mdTools.mdGetLangString(_szClsName, "ServiceFee"))
            htCol.Add("trndtlSvcPercent", mdTools.mdGetLangString(_szClsName, "ServicePercent"))
            htCol.Add("pymtypeName", mdTools.mdGetLangString(_szClsName, "PymType"))
            htCol.Add("trnhdrRoundAmt", mdTools.mdGetLangString(_szClsName, "RoundAmt"))
            htCol.Add("trnhdrGrossAmt", mdTools.mdGetLangString(_szClsName, "GrossAmt"))
            htCol.Add("cstDispName", mdTools.mdGetLangString(_szClsName, "Customer"))
            ' Key code "pKhG54" captions BillUserName as SalesPerson. Every other installation
            ' keeps BillUserName.
            If clsKeyCode.GetKeyCode = "pKhG54" Then
                ' Both arms add BillUserName, so it always gets exactly one caption; only the key
                ' changes.
                htCol.Add("BillUserName", mdTools.mdGetLangString(_szClsName, "SalesPerson"))
            Else
                htCol.Add("BillUserName", mdTools.mdGetLangString(_szClsName, "BillUserName"))
            End If
            htCol.Add("MachineName", mdTools.mdGetLangString(_szClsName, "MachineName"))
            htCol.Add("trnhdrPointPrice", mdTools.mdGetLangString(_szClsName, "LoyaltyPoint"))
            htCol.Add("trnhdrRefNo", mdTools.mdGetLangString(_szClsName, "ReferenceNo"))
            htCol.Add("trnhdrCollectDate", mdTools.mdGetLangString(_szClsName, "CollectDate"))
            htCol.Add("stoitmCode", mdTools.mdGetLangString(_szClsName, "ItemCode"))
            ' trndtlOrderTime gets the global short date-time pattern below, so its time part is
            ' kept.
            htCol.Add("trndtlOrderTime", mdTools.mdGetLangString(_szClsName, "OrderTime"))
            htCol.Add("trndtlOrderByUser", mdTools.mdGetLangString(_szClsName, "OrderByUser"))
            htCol.Add("trndtlCommission", mdTools.mdGetLangString(_szClsName, "Commission"))
            htCol.Add("trndtlVerifyMethod", mdTools.mdGetLangString(_szClsName, "VerifyMethod"))

            ' These three property fields take keys equal to their field names without the trndtl
            ' prefix.
            htCol.Add("trndtlPropMinusPercent", mdTools.mdGetLangString(_szClsName, "PropMinusPercent"))
            htCol.Add("trndtlPropAddAmt", mdTools.mdGetLangString(_szClsName, "PropAddAmt"))
            htCol.Add("trndtlPropMinusAmt", mdTools.mdGetLangString(_szClsName, "PropMinusAmt"))
            htCol.Add("trnhdrPax", mdTools.mdGetLangString(_szClsName, "Pax"))
            ' This is a literal caption that skips the language lookup, matching the caption the
            ' non-retail VTrnHdr branch uses for the same key code.
            If clsKeyCode.GetKeyCode = "K5YqH" Then
                htCol.Add("trnhdrStr1", "Factory")
            End If
            ' KtnName with a capital K is a different key from ktnName in VStoItmAcc and
            ' VMnItemList, because a Hashtable built with the default comparer compares string
            ' keys case-sensitively.
            htCol.Add("KtnName", mdTools.mdGetLangString(_szClsName, "KitchenName"))
            htCol.Add("trndtlGSTAmt", mdTools.mdGetLangString(_szClsName, "TaxAmt"))

            ' Columns for the sales item report
            If szFormName = "frmSalesItemReport" Then
                ' These four captions and the cstsprid hide apply only when the form is
                ' frmSalesItemReport.
                htCol.Add("stoitmMemo", mdTools.mdGetLangString(_szClsName, "ItemMemo"))
                htCol.Add("cstsprName", mdTools.mdGetLangString(_szClsName, "SupplierName"))
                htCol.Add("OrderNo", mdTools.mdGetLangString(_szClsName, "Table"))
                htCol.Add("trndtlPointRedeem", mdTools.mdGetLangString(_szClsName, "ItemRedeem"))
                ' cstsprid is hidden only for frmSalesItemReport. For other forms it gets no
                ' entry.
                lstHideCol.Add("cstsprid")
            End If
            ' Key code "pKhG54" or the eyewear startup type shows DpstRefRcpStr and DpstRefDate as
            ' deposit references and captions DpstRefType. Elsewhere the same two fields read as
            ' void references and DpstRefType is hidden.
            If clsKeyCode.GetKeyCode = "pKhG54" Or gStartUpType = enumStartUpType.POS_Eyewear Then
                ' Under this test DpstRefRcpStr, DpstRefType and DpstRefDate are all captioned. In
                ' the Else arm only the first and last are, with void-reference keys.
                htCol.Add("DpstRefRcpStr", mdTools.mdGetLangString(_szClsName, "DepositRefNo"))
                htCol.Add("DpstRefType", mdTools.mdGetLangString(_szClsName, "DepositRefType"))
                htCol.Add("DpstRefDate", mdTools.mdGetLangString(_szClsName, "DepositRefDate"))
                ' In this arm itmgrpName takes ItemType and CatName takes Brand. VStoItmAcc uses
                ' Type for itmgrpName and puts Brand on stoitmCatName.
                htCol.Add("itmgrpName", mdTools.mdGetLangString(_szClsName, "ItemType"))
                htCol.Add("CatName", mdTools.mdGetLangString(_szClsName, "Brand"))
            Else
                htCol.Add("DpstRefRcpStr", mdTools.mdGetLangString(_szClsName, "VoidRefNo"))
                htCol.Add("DpstRefDate", mdTools.mdGetLangString(_szClsName, "VoidRefDate"))
                htCol.Add("itmgrpName", mdTools.mdGetLangString(_szClsName, "ItemGroup"))
                htCol.Add("CatName", mdTools.mdGetLangString(_szClsName, "Category"))
                lstHideCol.Add("DpstRefType")
            End If

            ' Line cost and profit depend on the sales-cost bit, as the header cost and profit do
            ' in VTrnHdr.
            If glUsrLevel And enumUsrLevel.LevelCanViewSalesCost Then
                htCol.Add("trndtlCost", mdTools.mdGetLangString(_szClsName, "Cost"))
                htCol.Add("trndtlProfit", mdTools.mdGetLangString(_szClsName, "Profit"))
            End If
            ' The branch fields follow the same 9999 test as the other transaction views, so this
            ' view shows branch columns under the same condition.
            If gnBchid = 9999 Then
                htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
                htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "BranchCode"))
            Else
                lstHideCol.Add("bchid")
                lstHideCol.Add("bchinfoCode")
            End If
            ' GST code and percent, stock prices, line index and the header type and payment
            ' fields stay hidden in this view whatever the settings.
            lstHideCol.Add("trndtlGSTCode")
            lstHideCol.Add("trndtlGSTPercent")
            lstHideCol.Add("stoitmPrice")
            lstHideCol.Add("stoitmMinPrice")
            lstHideCol.Add("ActualLineAmt")
            lstHideCol.Add("itmgrpDesp")
            lstHideCol.Add("trndtlIndex")
            lstHideCol.Add("DtlVerifyByUser")
            lstHideCol.Add("trnhdrDpstRefid")
            lstHideCol.Add("trnhdrVoidDate")
            ' trnhdrType and trndtlLineType are hidden in this view, although VTrnFull captions
            ' both.
            lstHideCol.Add("trnhdrType")
            lstHideCol.Add("trnhdrPymType")
            lstHideCol.Add("trndtlLineType")
            lstHideCol.Add("catitmid")
            ' Key code "BkJ8" hides trnhdrCstSchType here, as it does in VTrnHdr and VTrnFull.
            If clsKeyCode.GetKeyCode = "BkJ8" Then
                lstHideCol.Add("trnhdrCstSchType")
            End If

            ' DpstRefDate gets the day-only pattern for every key code, whether it is captioned as
            ' a deposit or a void reference date.
            If Not htColFormat Is Nothing Then
                htColFormat.Add("trnhdrCreateDate", "dd/MM/yyyy")
                htColFormat.Add("trnhdrCreateDateTime", gszDateTimeShortFormat)
                htColFormat.Add("DpstRefDate", "dd/MM/yyyy")
                htColFormat.Add("trnhdrDateTrans", "dd/MM/yyyy")
                htColFormat.Add("trnhdrCollectDate", "dd/MM/yyyy")
                htColFormat.Add("trnhdrPointPrice", "##0.####")
                htColFormat.Add("trndtlOrderTime", gszDateTimeShortFormat)
            End If
        ElseIf szTblName = "VTrnPym" Then
            ' VTrnPym repeats the header captions of VTrnFull for receipt, dates, users and
            ' amounts, and adds the payment line fields.
            htCol.Add("trnhdrRcpStr", mdTools.mdGetLangString(_szClsName, "ReceiptNo"))
            htCol.Add("trnhdrCreateDate", mdTools.mdGetLangString(_szClsName, "CreateDate"))
            htCol.Add("trnhdrTotalAmt", mdTools.mdGetLangString(_szClsName, "TotalAmt"))
            htCol.Add("Creator", mdTools.mdGetLangString(_szClsName, "Creator"))
            htCol.Add("trnhdrVoidDate", mdTools.mdGetLangString(_szClsName, "VoidDate"))
            htCol.Add("trnhdrVoidUserName", mdTools.mdGetLangString(_szClsName, "VoidUser"))
            htCol.Add("trnhdrRoundAmt", mdTools.mdGetLangString(_szClsName, "RoundAmt"))
            htCol.Add("trnhdrPymRecvAmt", mdTools.mdGetLangString(_szClsName, "ReceivedAmt"))
            htCol.Add("trnhdrPymChgAmt", mdTools.mdGetLangString(_szClsName, "ChangedAmt"))
            htCol.Add("trnhdrGrossAmt", mdTools.mdGetLangString(_szClsName, "GrossAmt"))
            htCol.Add("trnhdrType", mdTools.mdGetLangString(_szClsName, "TransactionType"))
            htCol.Add("MachineName", mdTools.mdGetLangString(_szClsName, "MachineName"))
            htCol.Add("trnhdrRefNo", mdTools.mdGetLangString(_szClsName, "ReferenceNo"))
            htCol.Add("trnpymAmt", mdTools.mdGetLangString(_szClsName, "PaymentAmount"))
            ' trnpymType is captioned PaymentTypeId and pymtypeName PaymentTypeName, so both the
            ' type field and its name are shown.
            htCol.Add("trnpymType", mdTools.mdGetLangString(_szClsName, "PaymentTypeId"))
            ' trnpymNo takes the BranchID key, the same key VChrTrn and VGRBuffHdr give to bchid.
            htCol.Add("trnpymNo", mdTools.mdGetLangString(_szClsName, "BranchID"))
            htCol.Add("pymtypeName", mdTools.mdGetLangString(_szClsName, "PaymentTypeName"))
            If gnBchid = 9999 Then
                htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
                htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "BranchCode"))
            Else
                lstHideCol.Add("bchid")
                lstHideCol.Add("bchinfoCode")
            End If
            ' Only two dates get a pattern. No numeric format is supplied for trnpymAmt.
            If Not htColFormat Is Nothing Then
                htColFormat.Add("trnhdrCreateDate", "dd/MM/yyyy")
                htColFormat.Add("trnhdrVoidDate", "dd/MM/yyyy")
            End If
        ElseIf szTblName = "TGSTAcc" Then
            ' TGSTAcc captions four fields, hides its id and bchid whatever gnBchid is, and writes
            ' no formats.
            htCol.Add("gstaccCode", mdTools.mdGetLangString(_szClsName, "GSTCode"))
            htCol.Add("gstaccPercent", mdTools.mdGetLangString(_szClsName, "Percentage"))
            htCol.Add("gstaccAccCode", mdTools.mdGetLangString(_szClsName, "AccountCode"))
            htCol.Add("gstaccDesp", mdTools.mdGetLangString(_szClsName, "Description"))
            lstHideCol.Add("gstaccid")
            lstHideCol.Add("bchid")
        ElseIf szTblName = "TSSTAcc" Then
            ' sstaccAccCode takes the SSTAccCode key, while TGSTAcc's matching gstaccAccCode takes
            ' AccountCode. As in TGSTAcc, bchid is hidden whatever gnBchid is.
            htCol.Add("sstaccCode", mdTools.mdGetLangString(_szClsName, "SSTCode"))
            htCol.Add("sstaccDesp", mdTools.mdGetLangString(_szClsName, "Description"))
            htCol.Add("sstaccPercent", mdTools.mdGetLangString(_szClsName, "Percentage"))
            htCol.Add("sstaccActive", mdTools.mdGetLangString(_szClsName, "Active"))
            htCol.Add("sstaccAccCode", mdTools.mdGetLangString(_szClsName, "SSTAccCode"))
            lstHideCol.Add("sstaccid")
            lstHideCol.Add("bchid")
        ElseIf szTblName = "TRepym" Then
            ' TRepym captions the repayment's receipt, customer name, amounts, last update and
            ' memo.
            htCol.Add("repymRcpStr", mdTools.mdGetLangString(_szClsName, "ReceiptNo"))
            htCol.Add("repymCreateDate", mdTools.mdGetLangString(_szClsName, "CreateDate"))
            htCol.Add("repymCstName", mdTools.mdGetLangString(_szClsName, "CustomerName"))
            htCol.Add("repymTotalAmt", mdTools.mdGetLangString(_szClsName, "TotalAmt"))
            htCol.Add("repymRepayAmt", mdTools.mdGetLangString(_szClsName, "RepaymentAmount"))
            htCol.Add("repymBalAmt", mdTools.mdGetLangString(_szClsName, "BalanceAmt"))
            htCol.Add("repymLsUpdate", mdTools.mdGetLangString(_szClsName, "LastUpdate"))
            htCol.Add("repymMemo", mdTools.mdGetLangString(_szClsName, "Memo"))

            ' repymid, bchid and repymCstid are hidden whatever gnBchid is; this arm does not use
            ' the 9999 test.
            lstHideCol.Add("repymid")
            lstHideCol.Add("bchid")
            lstHideCol.Add("repymCstid")
            If Not htColFormat Is Nothing Then
                htColFormat.Add("repymCreateDate", "dd/MM/yyyy")
                htColFormat.Add("repymLsUpdate", "dd/MM/yyyy")
            End If
        ElseIf szTblName = "TDOTrnHdr" Then
            ' dotrnhdrBchid takes the FromToBranch key and is captioned for every gnBchid. Only
            ' bchid follows the 9999 test.
            htCol.Add("dotrnhdrRefDocNo", mdTools.mdGetLangString(_szClsName, "DocNo"))
            htCol.Add("dotrnhdrDocDate", mdTools.mdGetLangString(_szClsName, "Date"))
            htCol.Add("dotrnhdrVoidRefNo", mdTools.mdGetLangString(_szClsName, "VoidRefNo"))
            htCol.Add("dotrnhdrRefNo", mdTools.mdGetLangString(_szClsName, "RefNo"))
            htCol.Add("dotrnhdrBchid", mdTools.mdGetLangString(_szClsName, "FromToBranch"))
            htCol.Add("dotrnhdrMemo", mdTools.mdGetLangString(_szClsName, "Memo"))
            If glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost Then
                ' dotrnhdrAmt is the only field in this arm that depends on the purchase-cost bit.
                htCol.Add("dotrnhdrAmt", mdTools.mdGetLangString(_szClsName, "Amount"))
            End If
            htCol.Add("dotrnhdrCreatedUser", mdTools.mdGetLangString(_szClsName, "CreateUser"))

            ' dotrnhdrType is hidden for every setting.
            lstHideCol.Add("dotrnhdrType")
            If gnBchid = 9999 Then
                htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
            Else
                lstHideCol.Add("bchid")
            End If

            If Not htColFormat Is Nothing Then
                htColFormat.Add("dotrnhdrDocDate", "dd/MM/yyyy")
            End If
        ElseIf szTblName = "TXmlSto" Then
            ' TXmlSto captions three fields, hides its id and type, and formats only the modify
            ' date.
            htCol.Add("xmlstoName", mdTools.mdGetLangString(_szClsName, "ReportName"))
            htCol.Add("xmlstoModifyByAlias", mdTools.mdGetLangString(_szClsName, "ModifyBy"))
            htCol.Add("xmlstoModifyDate", mdTools.mdGetLangString(_szClsName, "ModifyDate"))

            lstHideCol.Add("xmlstoid")
            lstHideCol.Add("xmlstoType")

            If Not htColFormat Is Nothing Then
                htColFormat.Add("xmlstoModifyDate", "dd/MM/yyyy")
            End If
        ElseIf szTblName = "VTrnKnkOff" Then
            ' VTrnKnkOff captions document, customer, total, remarks and last-update fields.
            htCol.Add("trnknkoffDocNo", mdTools.mdGetLangString(_szClsName, "DocNo"))
            htCol.Add("trnknkoffDocDate", mdTools.mdGetLangString(_szClsName, "DocDate"))
            htCol.Add("cstName", mdTools.mdGetLangString(_szClsName, "Customer"))
            htCol.Add("trnknkoffTotalAmt", mdTools.mdGetLangString(_szClsName, "TotalAmt"))
            htCol.Add("trnknkoffRemarks", mdTools.mdGetLangString(_szClsName, "Remarks"))
            htCol.Add("trnknkoffLsUpdateDate", mdTools.mdGetLangString(_szClsName, "ModifiedDate"))
            htCol.Add("trnknkoffLsUpUser", mdTools.mdGetLangString(_szClsName, "ModifiedUser"))
            ' This test has no Else, so for values other than 9999, bchid gets neither a caption
            ' nor a hide entry.
            If gnBchid = 9999 Then
                htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
            End If
            If Not htColFormat Is Nothing Then
                htColFormat.Add("trnknkoffDocDate", "dd/MM/yyyy")
                htColFormat.Add("trnknkoffLsUpdateDate", "dd/MM/yyyy")
            End If
            ' trnknkoffid is hidden after the formats are written. The order makes no difference
            ' because the two collections are separate.
            lstHideCol.Add("trnknkoffid")
        ElseIf szTblName = "VStatementReport" Then
        ElseIf szTblName = "VStoDpstHdr" Then
            ' VStoDpstHdr captions sixteen fields, covering document, expiry, release and captain
            ' or table numbers on both the deposit and release side.
            htCol.Add("stodpsthdrDocNo", mdTools.mdGetLangString(_szClsName, "DocNo"))
            htCol.Add("stodpsthdrDocDate", mdTools.mdGetLangString(_szClsName, "DocDate"))
            htCol.Add("stodpsthdrVoidRefNo", mdTools.mdGetLangString(_szClsName, "VoidRefNo"))
            htCol.Add("stodpsthdrRefNo", mdTools.mdGetLangString(_szClsName, "RefNo"))
            htCol.Add("stodpsthdrDateExpired", mdTools.mdGetLangString(_szClsName, "DateExpired"))
            htCol.Add("stodpsthdrMemo", mdTools.mdGetLangString(_szClsName, "Memo"))
            htCol.Add("stodpsthdrTotalQty", mdTools.mdGetLangString(_szClsName, "TotalQty"))
            htCol.Add("stodpsthdrDateCreated", mdTools.mdGetLangString(_szClsName, "DateCreated"))
            htCol.Add("cstDispName", mdTools.mdGetLangString(_szClsName, "Customer"))
            htCol.Add("stodpsthdrCreatedUser", mdTools.mdGetLangString(_szClsName, "CreatedUser"))
            htCol.Add("stodpsthdrIsExpired", mdTools.mdGetLangString(_szClsName, "IsExpired"))
            htCol.Add("stodpsthdrDateRelease", mdTools.mdGetLangString(_szClsName, "DateRelease"))
            htCol.Add("stodpsthdrRcvCaptain", mdTools.mdGetLangString(_szClsName, "DepositCaptain"))
            htCol.Add("stodpsthdrRlsCaptain", mdTools.mdGetLangString(_szClsName, "ReleaseCaptain"))
            htCol.Add("stodpsthdrRcvTblNo", mdTools.mdGetLangString(_szClsName, "DepositTableNo"))
            htCol.Add("stodpsthdrRlsTblNo", mdTools.mdGetLangString(_szClsName, "ReleaseTableNo"))
            ' The hides are fixed: id, stock type and bchid, with no 9999 test for the branch
            ' field.
            lstHideCol.Add("stodpsthdrid")
            lstHideCol.Add("stodpsthdrStockType")

            lstHideCol.Add("bchid")

            If Not htColFormat Is Nothing Then
                ' Document, creation and release times use the global short date-time format. The
                ' expiry date is shown as a day only.
                htColFormat.Add("stodpsthdrDocDate", gszDateTimeShortFormat)
                htColFormat.Add("stodpsthdrDateCreated", gszDateTimeShortFormat)
                htColFormat.Add("stodpsthdrDateExpired", "dd/MM/yyyy")
                htColFormat.Add("stodpsthdrDateRelease", gszDateTimeShortFormat)
            End If
        ElseIf szTblName = "VStoDpstTrn" Then
            ' VStoDpstTrn captions the movement's customer, item, in and out quantities, creator,
            ' date and document number.
            htCol.Add("cstDispName", mdTools.mdGetLangString(_szClsName, "Customer"))
            htCol.Add("stoitmCode", mdTools.mdGetLangString(_szClsName, "ItemCode"))
            htCol.Add("stoitmName", mdTools.mdGetLangString(_szClsName, "ItemName"))
            htCol.Add("stodpsttrnIn", mdTools.mdGetLangString(_szClsName, "Deposit"))
            htCol.Add("stodpsttrnOut", mdTools.mdGetLangString(_szClsName, "Release"))
            htCol.Add("stodpsttrnCreateuser", mdTools.mdGetLangString(_szClsName, "Creator"))
            htCol.Add("stodpsttrnCreateDate", mdTools.mdGetLangString(_szClsName, "DateCreated"))
            htCol.Add("stodpsttrnDocStr", mdTools.mdGetLangString(_szClsName, "DocNo"))
            ' Every id field and the type flag are hidden whatever gnBchid is.
            lstHideCol.Add("stodpsttrnid")
            lstHideCol.Add("cstid")
            lstHideCol.Add("stoitmid")
            lstHideCol.Add("bchid")
            lstHideCol.Add("stodpsttrnType")

            If Not htColFormat Is Nothing Then
                htColFormat.Add("stodpsttrnCreateDate", gszDateTimeShortFormat)
            End If
        ElseIf szTblName = "VTmAttLog" Then
            ' VTmAttLog captions punch time, machine details, user name and reason.
            htCol.Add("tmattlogTime", mdTools.mdGetLangString(_szClsName, "PunchTime"))
            htCol.Add("tmattlogMAC", mdTools.mdGetLangString(_szClsName, "MACAddress"))
            htCol.Add("tmattlogPCName", mdTools.mdGetLangString(_szClsName, "PCName"))
            htCol.Add("UserName", mdTools.mdGetLangString(_szClsName, "Name"))
            htCol.Add("tmattlogReason", mdTools.mdGetLangString(_szClsName, "Reason"))
            ' bchinfoCode is captioned Branch whatever gnBchid is, while bchid is always hidden.
            htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "Branch"))
            lstHideCol.Add("bchid")
            lstHideCol.Add("tmattlogid")
            lstHideCol.Add("tmattLogType")
            lstHideCol.Add("tmattlogPunchType")

            If Not htColFormat Is Nothing Then
                ' Punch time uses the date-time format with seconds, unlike the other logs, which
                ' use the short variant.
                htColFormat.Add("tmattlogTime", gszDateTimeShortSecondFormat)
            End If
        ElseIf szTblName = "TPmtSchdRef" Then
            ' TPmtSchdRef captions the name and the buy and free values, and hides the matching
            ' type fields, the id and bchid.
            htCol.Add("pmtschdrefName", mdTools.mdGetLangString(_szClsName, "Name"))
            htCol.Add("pmtschdrefBuyVal", mdTools.mdGetLangString(_szClsName, "BuyValue"))
            htCol.Add("pmtschdrefFreeVal", mdTools.mdGetLangString(_szClsName, "FreeValue"))
            lstHideCol.Add("pmtschdrefid")
            lstHideCol.Add("pmtschdrefBuyType")
            lstHideCol.Add("pmtschdrefFreeType")
            lstHideCol.Add("bchid")
        ElseIf szTblName = "VMnItem" Then
            ' VMnItem captions six menu item fields and writes no formats.
            htCol.Add("mnitmName", mdTools.mdGetLangString(_szClsName, "Name"))
            htCol.Add("mnitmRcpName", mdTools.mdGetLangString(_szClsName, "ReceiptName"))
            htCol.Add("mnitmKtnName", mdTools.mdGetLangString(_szClsName, "KitchenName"))
            htCol.Add("mnitmActive", mdTools.mdGetLangString(_szClsName, "Active"))
            htCol.Add("ktnName", mdTools.mdGetLangString(_szClsName, "DepartmentName"))
            htCol.Add("mnitmPLU", mdTools.mdGetLangString(_szClsName, "PLU"))

            ' Unlike every other entry, this one is a whole subquery expression, not a plain field
            ' name. It can only match a column whose field name reads exactly like this text,
            ' spacing included.
            lstHideCol.Add("(SELECT COUNT(*) FROM TMapMnItmStoItm WHERE TMapMnItmStoItm.mnitmid=VMnItem.mnitmid AND TMapMnItmStoItm.bchid=VMnItem.bchid)")
            ' mnitmid and bchid are hidden whatever gnBchid is.
            lstHideCol.Add("mnitmid")
            lstHideCol.Add("bchid")
        ElseIf szTblName = "VCstPoint" Then
            ' cstpointRcpNo is captioned ReceiptNo for every key code and form.
            htCol.Add("cstpointRcpNo", mdTools.mdGetLangString(_szClsName, "ReceiptNo"))
            ' Under key code "BkJ8", the transaction history form shows separate credit and debit
            ' columns. Every other form shows debit as Point, adds void, rounding and company
            ' columns, and hides trnhdrCstSchType and trnhdrRcpStr. Other key codes always get the
            ' credit and debit pair.
            If clsKeyCode.GetKeyCode = "BkJ8" Then
                If szFormName = "frmCustPoint_TransHistory" Then
                    htCol.Add("cstpointCredit", mdTools.mdGetLangString(_szClsName, "Credit(-)"))
                    htCol.Add("cstpointDebit", mdTools.mdGetLangString(_szClsName, "Debit(+)"))
                Else
                    ' On forms other than the transaction history, cstpointDebit alone is shown,
                    ' under the Point key, and cstpointCredit gets no caption.
                    htCol.Add("cstpointDebit", mdTools.mdGetLangString(_szClsName, "Point"))

                    htCol.Add("trnhdrVoidDate", mdTools.mdGetLangString(_szClsName, "VoidDate"))
                    htCol.Add("trnhdrVoidUser", mdTools.mdGetLangString(_szClsName, "VoidBy"))
                    htCol.Add("trnhdrRoundAmt", mdTools.mdGetLangString(_szClsName, "RoundAmt"))
                    ' bchinfoName is captioned Company here, as in VIbInfo and VIbTrn.
                    htCol.Add("bchinfoName", mdTools.mdGetLangString(_szClsName, "Company"))


                    lstHideCol.Add("trnhdrCstSchType")
                    lstHideCol.Add("trnhdrRcpStr")
                End If
            Else
                htCol.Add("cstpointCredit", mdTools.mdGetLangString(_szClsName, "Credit(-)"))
                htCol.Add("cstpointDebit", mdTools.mdGetLangString(_szClsName, "Debit(+)"))
            End If
            ' Create date, create user and remarks are captioned for every key code and form.
            htCol.Add("cstpointCreateDate", mdTools.mdGetLangString(_szClsName, "CreateDate"))
            htCol.Add("cstpointCreateuser", mdTools.mdGetLangString(_szClsName, "CreateUser"))
            htCol.Add("cstpointRemarks", mdTools.mdGetLangString(_szClsName, "Remarks"))
            ' These five hides apply to every key code and form; the BkJ8 hides above are added on
            ' top of them.
            lstHideCol.Add("cstpointid")
            lstHideCol.Add("cstid")
            lstHideCol.Add("trnhdrid")
            lstHideCol.Add("bchid")
            lstHideCol.Add("cstpointType")
            ' trnhdrVoidDate gets a format entry even when it has no caption, which is every case
            ' except key code "BkJ8" on a form other than the transaction history.
            If Not htColFormat Is Nothing Then
                htColFormat.Add("cstpointCreateDate", gszDateTimeShortFormat)
                htColFormat.Add("trnhdrVoidDate", gszDateTimeShortFormat)
            End If
        ElseIf szTblName = "VCst" Then
            ' VCst captions cstid as ID instead of hiding it, as TCstPym does with MemberID.
            htCol.Add("cstid", mdTools.mdGetLangString(_szClsName, "ID"))
            htCol.Add("cstDispName", mdTools.mdGetLangString(_szClsName, "DisplayName"))
            htCol.Add("cstName", mdTools.mdGetLangString(_szClsName, "Name"))
            htCol.Add("cstIC", mdTools.mdGetLangString(_szClsName, "IC"))

            htCol.Add("cstTel", mdTools.mdGetLangString(_szClsName, "Tel"))
            htCol.Add("cstSMS", mdTools.mdGetLangString(_szClsName, "TelSMS"))
            ' Creation date, birthday, last-modified date and expiry date get the day-only pattern
            ' below.
            htCol.Add("cstDateCreated", mdTools.mdGetLangString(_szClsName, "DateCreated"))
            htCol.Add("cstActive", mdTools.mdGetLangString(_szClsName, "Active"))
            htCol.Add("cstMemo", mdTools.mdGetLangString(_szClsName, "Memo"))
            htCol.Add("cstBirthday", mdTools.mdGetLangString(_szClsName, "Birthday"))
            ' This is the same key-code relabeling of cstAddr1 and cstAddr2 as in VTrnHdr. Other
            ' installations show them as address lines.
            If clsKeyCode.GetKeyCode = "Wa7jK" Or clsKeyCode.GetKeyCode = "K5YqH" Then
                htCol.Add("cstAddr1", mdTools.mdGetLangString(_szClsName, "Department"))
                htCol.Add("cstAddr2", mdTools.mdGetLangString(_szClsName, "Division"))
            Else
                htCol.Add("cstAddr1", mdTools.mdGetLangString(_szClsName, "Address1"))
                htCol.Add("cstAddr2", mdTools.mdGetLangString(_szClsName, "Address2"))
            End If
            ' Key code "K5YqH" labels cstCmpRegNo as Company; everyone else sees RegNo.
            If clsKeyCode.GetKeyCode = "K5YqH" Then
                htCol.Add("cstCmpRegNo", mdTools.mdGetLangString(_szClsName, "Company"))
            Else
                htCol.Add("cstCmpRegNo", mdTools.mdGetLangString(_szClsName, "RegNo"))

            End If
            htCol.Add("cstAddr3", mdTools.mdGetLangString(_szClsName, "Address3"))
            ' Address lines four to seven take City, Postcode, State and Country. VVchTrn's
            ' literal captions for the purchaser and claimant address lines four to seven follow
            ' the same order.
            htCol.Add("cstAddr4", mdTools.mdGetLangString(_szClsName, "City"))
            htCol.Add("cstAddr5", mdTools.mdGetLangString(_szClsName, "Postcode"))
            htCol.Add("cstAddr6", mdTools.mdGetLangString(_szClsName, "State"))
            htCol.Add("cstAddr7", mdTools.mdGetLangString(_szClsName, "Country"))
            htCol.Add("cstLastModifiedUser", mdTools.mdGetLangString(_szClsName, "LastModifiedUser"))
            htCol.Add("cstCitizen", mdTools.mdGetLangString(_szClsName, "Citizen"))
            htCol.Add("cstLastModifiedDate", mdTools.mdGetLangString(_szClsName, "LastModifiedDate"))
            htCol.Add("cstCreatedUser", mdTools.mdGetLangString(_szClsName, "CreatedUser"))
            htCol.Add("cstEmail", mdTools.mdGetLangString(_szClsName, "Email"))
            htCol.Add("cstRace", mdTools.mdGetLangString(_szClsName, "Race"))
            htCol.Add("cstCardNum", mdTools.mdGetLangString(_szClsName, "CardNum"))
            htCol.Add("cstGSTNo", mdTools.mdGetLangString(_szClsName, "GSTNo"))
            htCol.Add("cstDebtorCode", mdTools.mdGetLangString(_szClsName, "DebtorCode"))
            htCol.Add("cstExpiredDate", mdTools.mdGetLangString(_szClsName, "ExpiredDate"))
            ' Gender, branch id and customer type are hidden for every installation.
            lstHideCol.Add("cstMale")
            ' Customer type is hidden here, and VVchTrn captions the purchaser and claimant gender
            ' fields that correspond to cstMale.
            lstHideCol.Add("bchid")
            lstHideCol.Add("cstType")
            ' The four captioned date fields get the day-only pattern; no other field of this view
            ' is formatted.
            If Not htColFormat Is Nothing Then
                htColFormat.Add("cstDateCreated", "dd/MM/yyyy")
                htColFormat.Add("cstBirthday", "dd/MM/yyyy")
                htColFormat.Add("cstLastModifiedDate", "dd/MM/yyyy")
                htColFormat.Add("cstExpiredDate", "dd/MM/yyyy")
            End If
        ElseIf szTblName = "TStoCommLvl" Then
            ' TStoCommLvl captions three commission levels, the name and the active flag, hides
            ' only its id, and writes no formats.
            htCol.Add("stocommlvlName", mdTools.mdGetLangString(_szClsName, "Name"))
            htCol.Add("stocommlvlLevel1", mdTools.mdGetLangString(_szClsName, "CommLevel1"))
            htCol.Add("stocommlvlLevel2", mdTools.mdGetLangString(_szClsName, "CommLevel2"))
            htCol.Add("stocommlvlLevel3", mdTools.mdGetLangString(_szClsName, "CommLevel3"))
            htCol.Add("stocommlvlActive", mdTools.mdGetLangString(_szClsName, "Active"))
            lstHideCol.Add("stocommlvlid")
        ElseIf szTblName = "VStoIssDtl" Then
            ' VStoIssDtl repeats most VStoIssHdr captions. It captions stoisshdrRefDocNo as DocNo,
            ' not No, and adds line and item fields.
            htCol.Add("stoisshdrRefDocNo", mdTools.mdGetLangString(_szClsName, "DocNo"))
            htCol.Add("stoisshdrDocDate", mdTools.mdGetLangString(_szClsName, "DocDate"))
            htCol.Add("stoisshdrRefNo", mdTools.mdGetLangString(_szClsName, "RefNo"))
            htCol.Add("stoisshdrRefInvNo", mdTools.mdGetLangString(_szClsName, "InvNo"))
            htCol.Add("stoisshdrVoidRefNo", mdTools.mdGetLangString(_szClsName, "VoidRefNo"))
            htCol.Add("stoisshdrMemo", mdTools.mdGetLangString(_szClsName, "Memo"))

            htCol.Add("stoisshdrBchid", mdTools.mdGetLangString(_szClsName, "ReceivedFrom/IssuedTo"))
            htCol.Add("stoisshdrBchCode", mdTools.mdGetLangString(_szClsName, "Received/IssuedCode"))
            htCol.Add("stoisshdrCreatedUser", mdTools.mdGetLangString(_szClsName, "CreatedUser"))
            htCol.Add("stoissdtlQty", mdTools.mdGetLangString(_szClsName, "Qty"))
            htCol.Add("stoitmCode", mdTools.mdGetLangString(_szClsName, "ItemCode"))
            htCol.Add("stoissdtlItemName", mdTools.mdGetLangString(_szClsName, "ItemName"))
            htCol.Add("unitName", mdTools.mdGetLangString(_szClsName, "UnitName"))
            ' stoissdtlUomRate takes the UnitRate key and gets no numeric pattern.
            htCol.Add("stoissdtlUomRate", mdTools.mdGetLangString(_szClsName, "UnitRate"))
            ' Unit and line amounts depend on the purchase-cost bit; quantity is captioned for
            ' every user.
            If glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost Then
                htCol.Add("stoissdtlUnitAmt", mdTools.mdGetLangString(_szClsName, "UnitAmount"))
                htCol.Add("stoissdtlLineAmt", mdTools.mdGetLangString(_szClsName, "LineAmount"))
            End If
            If gnBchid = 9999 Then
                htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
                htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "BranchCode"))
            Else
                lstHideCol.Add("bchid")
                lstHideCol.Add("bchinfoCode")
            End If
            ' stoisshdrDateCreated gets a format here although this arm gives it no caption.
            If Not htColFormat Is Nothing Then
                htColFormat.Add("stoisshdrDocDate", "dd/MM/yyyy")
                htColFormat.Add("stoisshdrDateCreated", "dd/MM/yyyy")

            End If
            ' stoisshdrType and stoitmid are hidden for every setting, after the branch and format
            ' steps.
            lstHideCol.Add("stoisshdrType")
            lstHideCol.Add("stoitmid")
        ElseIf szTblName = "VLog" Then
            ' VLog captions device, user, type, message, time and amount.
            htCol.Add("LogDevName", mdTools.mdGetLangString(_szClsName, "DeviceName"))
            htCol.Add("LogUsrName", mdTools.mdGetLangString(_szClsName, "UserName"))
            htCol.Add("LogType", mdTools.mdGetLangString(_szClsName, "Type"))
            htCol.Add("LogMsg", mdTools.mdGetLangString(_szClsName, "Message"))
            htCol.Add("LogTime", mdTools.mdGetLangString(_szClsName, "Date"))
            htCol.Add("LogAmount", mdTools.mdGetLangString(_szClsName, "Amount"))
            If gnBchid = 9999 Then
                htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "Branch"))
            Else
                lstHideCol.Add("bchid")
            End If
            ' Logid is always hidden. bchid is hidden only when gnBchid is not 9999.
            lstHideCol.Add("Logid")
            If Not htColFormat Is Nothing Then
                htColFormat.Add("LogTime", gszDateTimeShortFormat)
                ' This shows exactly two decimals with group separators. 1234.567 shows as
                ' 1,234.57 and -5 as -5.00.
                htColFormat.Add("LogAmount", "#,##0.00;-#,##0.00")
            End If
        ElseIf szTblName = "VChrTrn" Then
            ' chrtrnUserName takes the CreateUser key and MachineName keeps the key used in the
            ' transaction views.
            htCol.Add("chrtrnUserName", mdTools.mdGetLangString(_szClsName, "CreateUser"))
            htCol.Add("MachineName", mdTools.mdGetLangString(_szClsName, "MachineName"))
            ' Each of these twelve keys is the field name without its "chrtrn" prefix, so a new
            ' field of this kind would follow the same pattern.
            htCol.Add("chrtrn0d01", mdTools.mdGetLangString(_szClsName, "0d01"))
            htCol.Add("chrtrn0d05", mdTools.mdGetLangString(_szClsName, "0d05"))
            htCol.Add("chrtrn0d10", mdTools.mdGetLangString(_szClsName, "0d10"))
            htCol.Add("chrtrn0d20", mdTools.mdGetLangString(_szClsName, "0d20"))
            htCol.Add("chrtrn0d50", mdTools.mdGetLangString(_szClsName, "0d50"))
            htCol.Add("chrtrn1d00", mdTools.mdGetLangString(_szClsName, "1d00"))
            htCol.Add("chrtrn2d00", mdTools.mdGetLangString(_szClsName, "2d00"))
            htCol.Add("chrtrn5d00", mdTools.mdGetLangString(_szClsName, "5d00"))
            htCol.Add("chrtrn10d00", mdTools.mdGetLangString(_szClsName, "10d00"))
            htCol.Add("chrtrn20d00", mdTools.mdGetLangString(_szClsName, "20d00"))
            htCol.Add("chrtrn50d00", mdTools.mdGetLangString(_szClsName, "50d00"))
            htCol.Add("chrtrn100d00", mdTools.mdGetLangString(_szClsName, "100d00"))
            htCol.Add("chrtrnCreateTime", mdTools.mdGetLangString(_szClsName, "CreateTime"))
            htCol.Add("chrtrnMemo", mdTools.mdGetLangString(_szClsName, "Memo"))
            htCol.Add("chrtrnAmount", mdTools.mdGetLangString(_szClsName, "Amount"))
            htCol.Add("chrtrnBatch", mdTools.mdGetLangString(_szClsName, "Batch"))
            ' For 9999, bchid takes the BranchID key and bchinfoCode BranchCode. For any other
            ' value only bchid is hidden, and bchinfoCode gets no entry.
            If gnBchid = 9999 Then
                htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "BranchID"))
                htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "BranchCode"))
            Else
                lstHideCol.Add("bchid")
            End If
            ' chrtrnType is hidden for every setting.
            lstHideCol.Add("chrtrnType")
            If Not htColFormat Is Nothing Then
                htColFormat.Add("chrtrnCreateTime", gszDateTimeShortFormat)
                ' This is the same two-decimal grouped pattern as the log amount: 1234.567 shows
                ' as 1,234.57.
                htColFormat.Add("chrtrnAmount", "#,##0.00;-#,##0.00")
            End If
        ElseIf szTblName = "VIbInfo" Then
            ' ibinfoShare is captioned with the BonusAmt key, and the lot and memo fields are
            ' captioned alongside it.
            htCol.Add("ibinfoShare", mdTools.mdGetLangString(_szClsName, "BonusAmt"))
            htCol.Add("ibinfoCreateDate", mdTools.mdGetLangString(_szClsName, "CreateDate"))
            htCol.Add("ibinfoCreateUser", mdTools.mdGetLangString(_szClsName, "CreateUser"))
            htCol.Add("cstName", mdTools.mdGetLangString(_szClsName, "Name"))
            htCol.Add("cstTel", mdTools.mdGetLangString(_szClsName, "TelNo"))
            htCol.Add("cstCardNum", mdTools.mdGetLangString(_szClsName, "CardNum"))
            htCol.Add("bchinfoName", mdTools.mdGetLangString(_szClsName, "Company"))
            htCol.Add("ibinfoLot", mdTools.mdGetLangString(_szClsName, "Lot"))
            htCol.Add("ibinfoMemo", mdTools.mdGetLangString(_szClsName, "Memo"))
            ' cstid, bchid and ibinfoid are hidden whatever gnBchid is.
            lstHideCol.Add("cstid")
            lstHideCol.Add("bchid")
            lstHideCol.Add("ibinfoid")
            If Not htColFormat Is Nothing Then
                htColFormat.Add("ibinfoCreateDate", gszDateTimeShortFormat)
                ' Bonus share and lot show up to four decimals with no grouping, so 2.5 shows as
                ' 2.5 and 100 as 100.
                htColFormat.Add("ibinfoShare", "##0.####")
                htColFormat.Add("ibinfoLot", "##0.####")
            End If
        ElseIf szTblName = "VIbTrn" Then
            ' ibtrnDebit is captioned Amount and is the only amount field this view captions.
            htCol.Add("ibtrnRcpNo", mdTools.mdGetLangString(_szClsName, "ReceiptNo"))
            htCol.Add("ibtrnDebit", mdTools.mdGetLangString(_szClsName, "Amount"))
            htCol.Add("bchinfoName", mdTools.mdGetLangString(_szClsName, "Company"))
            htCol.Add("ibtrnCreateDate", mdTools.mdGetLangString(_szClsName, "CreateDate"))
            htCol.Add("ibtrnCreateUser", mdTools.mdGetLangString(_szClsName, "CreateUser"))
            htCol.Add("ibtrnRemarks", mdTools.mdGetLangString(_szClsName, "Remarks"))
            lstHideCol.Add("ibtrnid")
            lstHideCol.Add("cstid")
            lstHideCol.Add("trnhdrid")
            lstHideCol.Add("bchid")
            lstHideCol.Add("ibtrnType")
            ' Only the create date gets a format, the global short date-time pattern.
            If Not htColFormat Is Nothing Then
                htColFormat.Add("ibtrnCreateDate", gszDateTimeShortFormat)
            End If
        ElseIf szTblName = "VGRBuffHdr" Then
            ' VGRBuffHdr captions the same header set as VGdRcvHdr, under grbuffhdr names, without
            ' the void, modify and lock fields.
            htCol.Add("grbuffhdrRcpStr", mdTools.mdGetLangString(_szClsName, "DocNo"))
            htCol.Add("grbuffhdrDocDate", mdTools.mdGetLangString(_szClsName, "Date"))
            htCol.Add("grbuffhdrRefNo", mdTools.mdGetLangString(_szClsName, "RefNo"))
            htCol.Add("grbuffhdrInvNo", mdTools.mdGetLangString(_szClsName, "InvNo"))
            htCol.Add("grbuffhdrMemo", mdTools.mdGetLangString(_szClsName, "Memo"))
            htCol.Add("grbuffhdrDateCreated", mdTools.mdGetLangString(_szClsName, "DateCreated"))
            htCol.Add("SprName", mdTools.mdGetLangString(_szClsName, "Supplier"))
            htCol.Add("grbuffhdrCreatedUser", mdTools.mdGetLangString(_szClsName, "CreatedUser"))
            htCol.Add("grbuffhdrQty", mdTools.mdGetLangString(_szClsName, "TotalQty"))
            ' Branch id and code are captioned here for every gnBchid value, not only for 9999.
            htCol.Add("bchid", mdTools.mdGetLangString(_szClsName, "BranchID"))
            htCol.Add("bchinfoCode", mdTools.mdGetLangString(_szClsName, "BranchCode"))
            If glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost Then
                htCol.Add("grbuffhdrDiscountAmt", mdTools.mdGetLangString(_szClsName, "Discount"))
                htCol.Add("grbuffhdrAmt", mdTools.mdGetLangString(_szClsName, "Amount"))
                htCol.Add("grbuffhdrGSTAmt", mdTools.mdGetLangString(_szClsName, "TaxAmt"))
            End If
            ' The three hides match those of VGdRcvHdr under grbuffhdr names.
            lstHideCol.Add("grbuffhdrid")
            lstHideCol.Add("grbuffhdrRefid")
            lstHideCol.Add("grbuffhdrLineType")
            ' Only the document and creation dates get the day-only pattern.
            If Not htColFormat Is Nothing Then
                htColFormat.Add("grbuffhdrDocDate", "dd/MM/yyyy")
                htColFormat.Add("grbuffhdrDateCreated", "dd/MM/yyyy")

            End If
        ElseIf szTblName = "VStoReqHdr" Then
            ' These captions are literal English, not looked up through mdGetLangString, so they
            ' do not follow the language setting. TVchInfo and VVchTrn below do the same.
            htCol.Add("storeqhdrDocNo", "Doc No")
            htCol.Add("storeqhdrRefNo", "Ref No")
            htCol.Add("storeqhdrMemo", "Memo")
            htCol.Add("storeqhdrDateCreated", "Create Date")
            htCol.Add("storeqhdrCreatedUser", "Create User")
            htCol.Add("storeqhdrVoidDate", "Void Date")
            htCol.Add("storeqhdrVoidUser", "Void User")
            ' Branch code and name get captions only when gnBchid is 9999. bchid is on the hide
            ' list in every case.
            If gnBchid = 9999 Then
                htCol.Add("bchinfoCode", "Branch Code")
                htCol.Add("bchinfoName", "Branch Name")
            End If
            ' storeqhdrComplete is hidden with the id, and no field in this arm is captioned from
            ' the language lookup.
            lstHideCol.Add("storeqhdrid")
            lstHideCol.Add("bchid")
            lstHideCol.Add("storeqhdrComplete")
            ' Creation and void dates both use the global short date-time pattern, so their time
            ' parts are kept.
            If Not htColFormat Is Nothing Then
                htColFormat.Add("storeqhdrDateCreated", gszDateTimeShortFormat)
                htColFormat.Add("storeqhdrVoidDate", gszDateTimeShortFormat)
            End If

        ElseIf szTblName = "TVchInfo" Then
            ' TVchInfo captions five fields with literal text and hides its id and bchid whatever
            ' gnBchid is.
            htCol.Add("vchinfoName", "Name")
            htCol.Add("vchinfoValue", "Value")
            htCol.Add("vchinfoPrice", "Price")
            htCol.Add("vchinfoValidDay", "Valid Day")
            htCol.Add("vchinfoActive", "Active")
            lstHideCol.Add("vchinfoid")
            lstHideCol.Add("bchid")
            If Not htColFormat Is Nothing Then
                ' Only vchinfoValue gets the two-decimal grouped pattern; vchinfoPrice gets no
                ' format, so 1234.567 shows as 1,234.57 only in the value column.
                htColFormat.Add("vchinfoValue", "#,##0.00;-#,##0.00")
            End If
        ElseIf szTblName = "VVchTrn" Then
            ' VVchTrn gives every caption as literal text. The purchaser and claimant blocks use
            ' the same field suffixes, so an edit to one block usually needs the matching edit in
            ' the other.
            htCol.Add("vchtrnName", "Coupon Name")
            htCol.Add("vchtrnSerialNo", "Serial No")
            htCol.Add("vchtrnValue", "Coupon Value")
            htCol.Add("vchtrnPrice", "Selling Price")
            htCol.Add("vchtrnDiscAmt", "Discount Amount")
            htCol.Add("vchtrnDiscPercent", "Discount Percent")

            htCol.Add("vchtrnCreateDate", "Create Date")
            htCol.Add("vchtrnCreateUser", "Create User")
            htCol.Add("vchtrnExpiredDate", "Expired Date")
            htCol.Add("PurchaseRcpStr", "Purchaser Reciept No")
            htCol.Add("PurchaseRefNo", "Purchaser Ref No")
            htCol.Add("PurchaseRemarks", "Purchaser Remarks")
            htCol.Add("PurchaseCstDispName", "Purchaser Name")
            htCol.Add("PurchaseCstIC", "Purchaser IC")
            htCol.Add("PurchaseCstTel", "Purchaser Tel")
            htCol.Add("PurchaseCstSMS", "Purchaser SMS")
            htCol.Add("PurchaseCstBirthday", "Purchaser Birthday")
            htCol.Add("PurchaseCstCitizen", "Purchaser Citizen")
            htCol.Add("PurchaseCstEmail", "Purchaser Email")
            htCol.Add("PurchaseCstRace", "Purchaser Race")
            htCol.Add("PurchaseCstCardNum", "Purchaser Card Num")
            htCol.Add("PurchaseCstAddr1", "Purchaser Addr1")
            htCol.Add("PurchaseCstAddr2", "Purchaser Addr2")
            htCol.Add("PurchaseCstAddr3", "Purchaser Addr3")
            htCol.Add("PurchaseCstAddr4", "Purchaser City")
            htCol.Add("PurchaseCstAddr5", "Purchaser Postcode")
            htCol.Add("PurchaseCstAddr6", "Purchaser State")
            htCol.Add("PurchaseCstAddr7", "Purchaser Country")
            ' The purchaser and claimant gender fields are captioned here, while VCst hides its
            ' own cstMale.
            htCol.Add("PurchaseCstMale", "Purchaser Gender")
            htCol.Add("vchtrnRedeemDate", "Claim Date")
            htCol.Add("vchtrnRedeemUser", "Claim User")
            htCol.Add("RedeemRcpStr", "Claim Reciept No")
            htCol.Add("RedeemCstDispName", "Claimant Name")
            htCol.Add("RedeemCstIC", "Claimant IC")
            htCol.Add("RedeemCstTel", "Claimant Tel")
            htCol.Add("RedeemCstSMS", "Claimant SMS")
            htCol.Add("RedeemCstBirthday", "Claimant Birthday")
            htCol.Add("RedeemCstCitizen", "Claimant Citizen")
            htCol.Add("RedeemCstEmail", "Claimant Email")
            htCol.Add("RedeemCstRace", "Claimant Race")
            htCol.Add("RedeemCstCardNum", "Claimant Card Num")
            htCol.Add("RedeemCstAddr1", "Claimant Addr1")
            htCol.Add("RedeemCstAddr2", "Claimant Addr2")
            htCol.Add("RedeemCstAddr3", "Claimant Addr3")
            htCol.Add("RedeemCstAddr4", "Claimant City")
            htCol.Add("RedeemCstAddr5", "Claimant Postcode")
            htCol.Add("RedeemCstAddr6", "Claimant State")
            htCol.Add("RedeemCstAddr7", "Claimant Country")
            htCol.Add("RedeemCstMale", "Claimant Gender")
            ' The claimant's branch code and name are captioned separately from the voucher's own
            ' bchinfoCode and bchinfoName further down.
            htCol.Add("RedeemBchCode", "Claimant Branch Code")
            htCol.Add("RedeemBchName", "Claimant Branch Name")
            htCol.Add("vchtrnVoidDate", "Void Date")
            htCol.Add("vchtrnVoidUser", "Void User")
            ' bchinfoCode and bchinfoName are captioned whatever gnBchid is, while bchid is always
            ' hidden below.
            htCol.Add("bchinfoCode", "Branch Code")
            htCol.Add("bchinfoName", "Branch Name")
            ' Every purchaser and claimant id is hidden along with the voucher id.
            lstHideCol.Add("vchtrnid")
            lstHideCol.Add("PurchaseHdrid")
            lstHideCol.Add("PurchaseCstid")
            lstHideCol.Add("RedeemHdrid")
            lstHideCol.Add("RedeemCstid")
            lstHideCol.Add("bchid")
            ' vchtrnDiscPercent uses the four-decimal pattern, so 12.5 shows as 12.5. The three
            ' event dates keep their time parts, while the expiry date is shown as a day only.
            If Not htColFormat Is Nothing Then
                htColFormat.Add("vchtrnDiscPercent", "##0.####")
                htColFormat.Add("vchtrnCreateDate", gszDateTimeShortFormat)
                htColFormat.Add("vchtrnRedeemDate", gszDateTimeShortFormat)
                htColFormat.Add("vchtrnVoidDate", gszDateTimeShortFormat)
                htColFormat.Add("vchtrnExpiredDate", "dd/MM/yyyy")
            End If
        ElseIf szTblName = "VMnItemList" Then
            ' VMnItemList captions the same kind of fields for menu items that frmStoItmList
            ' captions for stock items, including the text commission and point price fields.
            htCol.Add("mnitmActive", mdTools.mdGetLangString(_szClsName, "Active"))
            htCol.Add("ktnName", mdTools.mdGetLangString(_szClsName, "Department"))
            htCol.Add("mncatName", mdTools.mdGetLangString(_szClsName, "Category"))
            htCol.Add("mnitmPLU", mdTools.mdGetLangString(_szClsName, "PLU"))
            htCol.Add("mnitmName", mdTools.mdGetLangString(_szClsName, "Name"))
            htCol.Add("mnitmRcpName", mdTools.mdGetLangString(_szClsName, "ReceiptPrintout"))
            htCol.Add("mnitmKtnName", mdTools.mdGetLangString(_szClsName, "DepartmentPrintout"))
            ' mnitmCommissionStr and mnitmPointPriceStr are captioned while the raw
            ' mnitmCommission and mnitmPointPrice, with their percent-type flags, are hidden
            ' below.
            htCol.Add("mnitmCommissionStr", mdTools.mdGetLangString(_szClsName, "Commission"))
            htCol.Add("mnitmPointPriceStr", mdTools.mdGetLangString(_szClsName, "Point"))
            htCol.Add("mnitmHide", mdTools.mdGetLangString(_szClsName, "HideItem"))
            htCol.Add("mnitmSvcChg", mdTools.mdGetLangString(_szClsName, "SvcChg"))
            htCol.Add("sstaccCode", mdTools.mdGetLangString(_szClsName, "SSTCode"))
            htCol.Add("sstaccPercent", mdTools.mdGetLangString(_szClsName, "TaxPercent"))
            ' The five mapItmPrice and mnPriceName captions cover one price line per row.
            ' mapItmPriceTypeStr is captioned while the raw mapItmPriceType is hidden below.
            htCol.Add("mnPriceName", mdTools.mdGetLangString(_szClsName, "PriceName"))
            htCol.Add("mapItmPriceTypeStr", mdTools.mdGetLangString(_szClsName, "PriceType"))
            htCol.Add("mapItmPriceDefault", mdTools.mdGetLangString(_szClsName, "PriceDefault"))
            htCol.Add("mapItmPriceRate", mdTools.mdGetLangString(_szClsName, "WeightRate"))
            htCol.Add("mapItmPricePointRedeem", mdTools.mdGetLangString(_szClsName, "PointRedeem"))
            htCol.Add("mapItmPricePrice", mdTools.mdGetLangString(_szClsName, "Price"))

            htCol.Add("mnitmClassificationCode", mdTools.mdGetLangString(_szClsName, "ClassificationCode"))

            lstHideCol.Add("mnitmid")
            lstHideCol.Add("ktnid")
            lstHideCol.Add("mncatid")
            ' mnitmCommission and mnitmPointPrice are hidden here, yet both also get format
            ' entries below.
            lstHideCol.Add("mnitmCommission")
            lstHideCol.Add("mnitmTypeCommissionPercent")
            lstHideCol.Add("mnitmPointPrice")
            lstHideCol.Add("mnitmTypePointPricePercent")
            lstHideCol.Add("mapItmPriceType")
            lstHideCol.Add("mnitmRowVer64")
            If Not htColFormat Is Nothing Then
                ' This shows two to four decimals with group separators. 12.5 shows as 12.50 and
                ' 1.23456 as 1.2346.
                htColFormat.Add("mnitmCommission", "#,##0.00##;-#,##0.00##")
                htColFormat.Add("mnitmPointPrice", "#,##0.00##;-#,##0.00##")
                htColFormat.Add("mapItmPriceRate", "#,##0.00##;-#,##0.00##")
                htColFormat.Add("mapItmPricePrice", "#,##0.00##;-#,##0.00##")
                ' Point redeem shows up to four decimals with no group separator and no trailing
                ' zeros, so 10 shows as 10.
                htColFormat.Add("mapItmPricePointRedeem", "##0.####")
            End If
        End If

        Return szSQL
    End Function


End Class
