' Adds one sale line to the open order from a menu item, a stock item or a typed PLU/barcode, and
' returns the new or updated DataRow (Nothing when nothing is added). MnItmSel builds one of
' several SQL lookups from whichever key is given, reads the item, and picks a dialog (typed
' price, quantity, or properties) or fills the dialog without showing it. The result goes into
' _dtOdrDtl, or into _dtMnCmbOdrDtl while _dtMnCmb is set. Set meals are passed to MnCmbSel. After
' the row is stored it runs DoPromotion and LVRefresh, selects the row in dgOrder and writes it to
' the customer display.
Partial Public Class frmOrder_Main_1
    Inherits Form

#Region "Method - Values Region"

    ''' <summary>
    ''' Keys are tried in a fixed order: catid with mnitmid, then mnitmid alone, then szPLU, then
    ''' stoitmid. The first one present decides the query, so a PLU is ignored whenever mnitmid &gt;
    ''' 0. decRefQty and decRefPrice carry an earlier quantity and price. szPriceName and szPropCode
    ''' put the properties dialog in edit mode. szCmbGp and szLineType place the line inside a combo
    ''' group. bFromEOrder suppresses message boxes, the set-meal handoff and the properties
    ''' dialog's Cancel button.
    ''' </summary>
    Private Function MnItmSel(ByVal mnitmid As Integer, ByVal stoitmid As Integer, ByVal catid As Integer, ByVal szPLU As String, ByVal bSchHidden As Boolean, ByVal decRefQty As Decimal, ByVal decRefPrice As Decimal, Optional ByVal szPriceName As String = "", Optional ByVal szPropCode As String = "", Optional ByVal szCmbGp As String = "", Optional ByVal szLineType As String = "", Optional ByVal bFromEOrder As Boolean = False) As DataRow
        Dim GetNewItmRow As DataRow = Nothing, tNow = Now
        Dim drNewItmRow As DataRow = Nothing
        Dim dg As DialogResult
        Dim szSQL As String
        Dim dtTbl As DataTable
        Dim ds As DataSet = New DataSet()
        ' Clears the second-screen item before the lookup, so a failed lookup leaves it blank
        ' rather than showing the previous item.
        If _gfDualScreen IsNot Nothing Then _gfDualScreen.ClearItem()

        ' With a category, the item is read through the category hierarchy view and must be active
        ' in both item and category. The subqueries add countPrice, countProp, the first price
        ' type, and the SST and classification columns that the row builder reads later.
        If catid > 0 And mnitmid > 0 Then
            szSQL = " Select *, (select count(*) from TMapItmPrice where mnitmid=mi.mnitmid) as countPrice, (select Top 1 mapItmPriceType from TMapItmPrice where mnitmid=mi.mnitmid) as mapItmPriceType, (select sstaccCode from VMnItem where mnitmid=mi.mnitmid) as sstaccCode, (select sstaccPercent from VMnItem where mnitmid=mi.mnitmid) as sstaccPercent, (select mnitmClassificationCode from VMnItem where mnitmid=mi.mnitmid) as mnitmClassificationCode, (select count(*) from TMapItmProp where mnitmid=mi.mnitmid) as countProp from VMapItmCatHierachy mi where mnitmActive=1 and mncatHierachyActive=1 and mnitmid=" & mnitmid & " and mncatid=" & catid
        ElseIf mnitmid > 0 Then
            ' bSchHidden drops the mnitmActive filter so an inactive item can still be found by
            ' id. The kitchen must still be open. mncatid is derived from the item's own kitchen
            ' mapping and falls back to 0.
            If bSchHidden = True Then
                szSQL = " Select *,(select count(*)   from TMapItmPrice where mnitmid=mi.mnitmid)as countPrice,  (select Top 1 mapItmPriceType from TMapItmPrice where mnitmid=mi.mnitmid) as mapItmPriceType, ISNULL((select Top 1 mncatid from TMapItmCat where mnitmid=mi.mnitmid AND ktnid=mi.ktnid),0) as mncatid,(select count(*)   from TMapItmProp where mnitmid=mi.mnitmid) as countProp from VMnItem mi where  ktnOpen=1 and mnitmid=" & mnitmid & " "
            Else
                szSQL = " Select *,(select count(*)   from TMapItmPrice where mnitmid=mi.mnitmid)as countPrice,  (select Top 1 mapItmPriceType from TMapItmPrice where mnitmid=mi.mnitmid) as mapItmPriceType, ISNULL((select Top 1 mncatid from TMapItmCat where mnitmid=mi.mnitmid AND ktnid=mi.ktnid),0) as mncatid,(select count(*)   from TMapItmProp where mnitmid=mi.mnitmid) as countProp from VMnItem mi where mnitmActive=1 and ktnOpen=1 and mnitmid=" & mnitmid & " "
            End If
        ElseIf szPLU <> "" Then
            ' The PLU text is put through mdDBUtil.mdSQLMkStr before it is placed inside every
            ' N'...' literal of the batch below.
            Dim tPLU As String = mdDBUtil.mdSQLMkStr(szPLU)
            ' Runs a single batch that tries three lookups in turn and only accepts an exact
            ' single match at each step. A menu item PLU returns two result sets: the item row(s)
            ' and the category id. Failing that, a stock item PLU or barcode is tried, then a
            ' stock item code. If all fail, the first result set is a one-column "Select -1",
            ' which is how the caller detects "not found".
            szSQL = " declare @Count int " & vbCrLf
            szSQL &= " declare @mnitmid int " & vbCrLf
            szSQL &= " declare @catid int " & vbCrLf
            szSQL &= " select @Count=(Select COUNT(*) from VMnItem where  mnitmActive=1 and  ktnOpen=1 and mnitmPLU=N'" & tPLU & "') " & vbCrLf
            szSQL &= " if @Count=1 BEGIN  " & vbCrLf
            szSQL &= "     SET @mnitmid=(Select mnitmid from VMnItem where  mnitmActive=1 and  ktnOpen=1 and mnitmPLU=N'" & tPLU & "') " & vbCrLf
            ' Takes the first category mapped to a nonzero kitchen. When there is none, the later
            ' isnull turns it into 0 in the second result set.
            szSQL &= "     SET @catid=(select top 1 mncatid from VMapItmCat where mnitmid=@mnitmid and ktnid<>0) " & vbCrLf
            szSQL &= "           Select *,(select count(*)   from TMapItmPrice where mnitmid=mi.mnitmid)as countPrice, (select count(*)   from TMapItmProp where mnitmid=mi.mnitmid)as countProp, (select Top 1 mapItmPriceType from TMapItmPrice where mnitmid=mi.mnitmid) as mapItmPriceType from VMnItem mi where  mnitmActive=1 and  ktnOpen=1 and mnitmPLU=N'" & tPLU & "' " & vbCrLf
            szSQL &= "     Select isnull(@catid,0) " & vbCrLf
            szSQL &= " END ELSE BEGIN  " & vbCrLf
            szSQL &= "      select @Count=(Select COUNT(*) from VStoItmAcc where stoitmCanSell=1 and stoitmActive=1 and ktnOpen=1 and (stoitmPLU=N'" & tPLU & "' OR stoitmBarCode=N'" & tPLU & "')); "
            szSQL &= "      if @Count=1 BEGIN  " & vbCrLf
            szSQL &= "           Select * from VStoItmAcc where  stoitmActive=1 and stoitmCanSell=1 and  ktnOpen=1 and  (stoitmPLU=N'" & tPLU & "' OR stoitmBarCode=N'" & tPLU & "'); "
            szSQL &= "      END ELSE BEGIN;  " & vbCrLf
            szSQL &= "           select @Count=(Select COUNT(*) from VStoItmAcc where stoitmCanSell=1 and stoitmActive=1 and ktnOpen=1 and (stoitmCode=N'" & tPLU & "')); "
            szSQL &= "           if @Count=1 BEGIN  " & vbCrLf
            szSQL &= "               Select * from VStoItmAcc where  stoitmActive=1 and stoitmCanSell=1 and  ktnOpen=1 and  (stoitmCode=N'" & tPLU & "'); "
            szSQL &= "           END ELSE BEGIN;  " & vbCrLf
            szSQL &= "               Select -1;  " & vbCrLf
            szSQL &= "           END;  " & vbCrLf
            szSQL &= "           Select -1;  " & vbCrLf
            szSQL &= "      END  " & vbCrLf
            szSQL &= " END "

        ElseIf stoitmid > 0 Then
            ' As with menu items, bSchHidden allows an inactive stock item to be found by id, but
            ' the kitchen must be open.
            If bSchHidden = True Then
                szSQL = " Select * from VStoItmAcc where   ktnOpen=1 and stoitmid=" & stoitmid & " "
            Else
                szSQL = " Select * from VStoItmAcc where  stoitmActive=1 and ktnOpen=1 and stoitmid=" & stoitmid & " "
            End If

        Else
            ' No usable key was supplied, so nothing is queried and nothing is added.
            Return Nothing

        End If
        ' A failed fill returns Nothing without a message. On success, each result set of the
        ' batch becomes ds.Tables(0), ds.Tables(1) and so on, in order.
        If Not mdSqlComm.mdSQLFillData(szSQL, ds, False, Nothing) Then Return Nothing

        dtTbl = ds.Tables(0)
        Dim bGotProp As Boolean = False

        ' Zero rows means the id or item no longer qualifies. A single column is the "Select -1"
        ' sentinel from the PLU batch. Id lookups get a message asking for a refresh, PLU lookups
        ' write to lbPLUError, and both return Nothing.
        If dtTbl.Rows.Count = 0 OrElse dtTbl.Columns.Count = 1 Then
            If mnitmid > 0 Or stoitmid > 0 Or catid > 0 Then
                If Not bFromEOrder Then dlgMsgBox.ShowMsg(Me, mdGetLangString("resLang", "ItemUpdatedNeedRefresh", ""), MsgBoxStyle.OkOnly)
            ElseIf szPLU <> "" Then
                lbPLUError.Text = mdGetLangString("resLang", "PLUNotExist", "")
            End If
            Return Nothing
        Else
            ' For a PLU hit, the shape of the result shows which lookup matched. stoitmCostPrice
            ' only comes from the stock item view, and mnitmid only from the menu item view. The
            ' found id is copied into mnitmid or stoitmid so the branches below treat it like a
            ' direct id call.
            If szPLU <> "" Then
                If dtTbl.Columns.Contains("stoitmCostPrice") Then
                    stoitmid = dtTbl.Rows(0).Item("stoitmid")
                ElseIf dtTbl.Columns.Contains("mnitmid") Then
                    mnitmid = dtTbl.Rows(0).Item("mnitmid")
                    ' Second result set of the PLU batch: the category picked for the item, or 0.
                    catid = ds.Tables(1)(0).Item(0)
                    ' More than one price, or any properties, means the properties dialog has
                    ' something to ask.
                    If dtTbl.Rows(0).Item("countPrice") > 1 Then
                        bGotProp = True
                    ElseIf dtTbl.Rows(0).Item("countProp") > 0 Then
                        bGotProp = True
                    End If
                ElseIf dtTbl.Columns.Contains("mncatid") Then
                    catid = dtTbl.Rows(0).Item("mncatid")
                End If
            End If
            ' The mnitmid-only query supplies mncatid through its ISNULL subquery. This gives the
            ' line a category even when the caller passed none.
            If catid = 0 Then
                If dtTbl.Columns.Contains("mncatid") Then catid = dtTbl.Rows(0).Item("mncatid")
            End If
            Dim dtOdrDtl = _dtOdrDtl
            If mnitmid > 0 Then
                ' While a set meal is being assembled (_dtMnCmb set), lines go to the combo detail
                ' table instead of the main order table.
                If _dtMnCmb IsNot Nothing Then dtOdrDtl = _dtMnCmbOdrDtl
                ' A set meal (an item with set rows in TMnCmb) is ordered with its choices (frmOrder_Combo).
                If szCmbGp = "" AndAlso Not bFromEOrder AndAlso mdUtil.mdVal(mdSQLScalarParam("SELECT COUNT(*) FROM TMnCmb WHERE mncmbParentid=@id", "@id", mnitmid)) > 0 Then Return MnCmbSel(mnitmid, catid)
                ' nLastIntRow is the insert position used further down. At -1 the row is appended.
                ' decMaxPrice is handed to the properties dialog as its maximum price.
                Dim nLastIntRow As Integer = -1
                Dim decMaxPrice As Decimal = 0

                Dim bUseKeyPricing = False
                ' A price type of 2 on the item's first TMapItmPrice row means the price is typed
                ' at the till. mdVal turns a missing or null value into a number before the
                ' comparison.
                If dtTbl.Columns.Contains("mapItmPriceType") AndAlso mdUtil.mdVal(dtTbl.Rows(0).Item("mapItmPriceType")) = 2 Then
                    bUseKeyPricing = True
                End If

                Dim dlg As Object
                ' Exactly one of three dialogs is created here. The row builder below re-checks
                ' the same conditions and casts dlg to the matching type, so this test and the one
                ' on the builder's ElseIf must stay identical.
                If bUseKeyPricing Then
                    dlg = New dlgOrder_Number
                    ' Lets the cashier enter 0 as the price of a custom-priced line.
                    dlg._bAllowZeroAmt = True
                    dlg.StartPosition = FormStartPosition.CenterParent
                    dg = dlg.ShowDialog(Me)
                Else
                    ' The quick quantity dialog is used only outside a set meal, for an item with
                    ' exactly one price, and only when the global quantity-dialog option is on.
                    If _dtMnCmb Is Nothing AndAlso dtTbl.Rows(0).Item("countPrice") = 1 AndAlso gbQtyDlgDefaultOpen Then
                        dlg = New dlgOrder_Qty
                        dlg._Type = dlgOrder_Qty.enumFormType.FormQty
                        dlg.StartPosition = FormStartPosition.CenterParent
                        dg = dlg.ShowDialog(Me)
                    Else
                        dlg = New dlgOrder_Prop
                        If bFromEOrder = True Then CType(dlg, dlgOrder_Prop).Cancel_Button.Visible = False
                        If dtTbl.Rows(0).Item("countPrice") > 1 Then
                            bGotProp = True
                        End If
                        If dtTbl.Rows(0).Item("countProp") > 0 Then
                            bGotProp = True
                        End If
                        ' A zero decRefQty means a fresh order, so the quantity starts at 1. In
                        ' edit mode below, the quantity is overwritten with decRefQty as given.
                        dlg._decQty = If(decRefQty = 0, 1, decRefQty)
                        dlg._decMaxPrice = decMaxPrice
                        dlg._szItmName = dtTbl.Rows(0).Item("mnitmName")
                        dlg._nItmId = dtTbl.Rows(0).Item("mnitmid")
                        ' A table number starting with "TA" opens the dialog with take-away
                        ' preselected.
                        dlg._bTakeAway = If(CStr(_dtOdrHdr.Rows(0).Item("TableNo")).StartsWith("TA"), True, False)
                        dlg._bNoSend = False
                        ' The point button needs three things together: the CustomerPoint bit set
                        ' in gModuleType, a member-card customer on the order header, and
                        ' item-redeem as the point method.
                        If (gModuleType And enumModuleType.CustomerPoint) <> 0 AndAlso IsMemberCard(CInt(mdUtil.mdVal(_dtOdrHdr(0)("cstid")))) AndAlso gnCustPointRedeemMethod = enumCustPointRedeemMethod.RedeemItem Then
                            dlg._bShowUsePointBtn = True
                        Else
                            dlg._bShowUsePointBtn = False
                        End If
                        dlg.Text = "Menu Item"
                        If _clsCommPort IsNot Nothing Then
                            ' With a serial device attached, the number in txtBarcode is passed as
                            ' the item's weight, rounded to gnWeightDecimal places. For example,
                            ' "1.2345" with 2 places becomes 1.23.
                            dlg._decWeight = Math.Round(mdUtil.mdVal(txtBarcode.Text), gnWeightDecimal)
                        End If
                        ' Even when the item has prices or properties to choose, the global option
                        ' can skip the dialog. Editing an existing price name or property code
                        ' skips it too, so the previous choice is reused.
                        If gbPropDlgDefaultOpen = False Then
                            bGotProp = False
                        End If
                        If szPriceName <> "" Then
                            dlg._bEdit = True
                            dlg._szPriceName = szPriceName
                            dlg._decQty = decRefQty
                            dlg._decPrice = decRefPrice
                            bGotProp = False
                        End If
                        If szPropCode <> "" Then
                            dlg._szPropCode = szPropCode
                            dlg._szPrevPropCode = szPropCode
                            bGotProp = False
                        End If
                        ' When the dialog is skipped, DispDetail fills its fields with defaults
                        ' and the result is taken as OK. The row builder then reads the dialog's
                        ' properties exactly as if the cashier had confirmed it.
                        If bGotProp Then
                            dlg.StartPosition = FormStartPosition.CenterParent
                            dg = dlg.ShowDialog(Me)
                        Else
                            dg = DialogResult.OK
                            dlg.DispDetail()
                        End If
                    End If
                End If

                ' Cancel on any dialog leaves the order untouched. dg stays not-OK, so the
                ' function ends by returning Nothing.
                If dg = DialogResult.OK Then

                    ' In the two MSSG start-up modes, the seller comes from the order's first
                    ' existing line. Only an empty order asks for a person through DoMsgPerson, so
                    ' every line of one order carries the same seller.
                    Dim szSoldBy As String = glUsrName
                    If gStartUpType = enumStartUpType.POS_MSSG OrElse gStartUpType = enumStartUpType.POS_MSSGWithBarcode Then
                        If dtOdrDtl.Rows.Count = 0 Then
                            szSoldBy = DoMsgPerson()
                        Else
                            szSoldBy = dtOdrDtl.Rows(0).Item("odrdtlCreateUser")
                        End If
                    End If

                    ' Every field of the new row is set explicitly in each of the three branches
                    ' below. A column added to the detail table must be set in all three.
                    GetNewItmRow = dtOdrDtl.NewRow


                    ' Custom-priced line: the quantity is fixed at 1 and the price is whatever was
                    ' typed in dlgOrder_Number.
                    If bUseKeyPricing Then
                        GetNewItmRow.Item("odrdtlDesp1") = dtTbl.Rows(0).Item("mnitmName")
                        GetNewItmRow.Item("odrdtlDesp2") = ""
                        GetNewItmRow.Item("odrdtlDesp3") = ""
                        GetNewItmRow.Item("odrdtlDisp") = GenDisp(GetNewItmRow.Item("odrdtlDesp1"), GetNewItmRow.Item("odrdtlDesp2"), GetNewItmRow.Item("odrdtlDesp3"))
                        GetNewItmRow.Item("odrdtlQty") = 1
                        GetNewItmRow.Item("odrdtlPropAddAmt") = 0
                        GetNewItmRow.Item("odrdtlPrice") = mdUtil.mdVal(CType(dlg, dlgOrder_Number).txtPrice.Text)
                        GetNewItmRow.Item("odrdtlTakeAway") = False
                        GetNewItmRow.Item("TakeAway") = ""
                        GetNewItmRow.Item("odrdtlcatMaxPrice") = 0
                        GetNewItmRow.Item("stoitmid") = 0
                        GetNewItmRow.Item("catitmid") = catid
                        GetNewItmRow.Item("odrdtlBillNo") = 0
                        GetNewItmRow.Item("odrdtlSpCat") = 0
                        GetNewItmRow.Item("odrdtlid") = 0
                        GetNewItmRow.Item("odrdtlQtyPaid") = 0
                        GetNewItmRow.Item("pnthdrid") = 0
                        GetNewItmRow.Item("pntdtlIndex") = 0
                        GetNewItmRow.Item("odrdtlIndex") = 0
                        GetNewItmRow.Item("odrdtlRowVer64") = 0
                        GetNewItmRow.Item("Select") = False
                        'meaning no print to Ktn'odrdtlKtnEnd=1 , if print to Ktn'odrdtlKtnEnd=0
                        GetNewItmRow.Item("ktnid") = dtTbl.Rows(0).Item("ktnid")
                        GetNewItmRow.Item("mnitmid") = dtTbl.Rows(0).Item("mnitmid")
                        GetNewItmRow.Item("odrdtlKtnTime") = DBNull.Value
                        GetNewItmRow.Item("odrdtlCreateTime") = DBNull.Value
                        GetNewItmRow.Item("odrdtlKtnEnd") = False
                        GetNewItmRow.Item("odrdtlKtnPrepared") = 0
                        GetNewItmRow.Item("odrdtlCreateUserDocid") = 0
                        GetNewItmRow.Item("odrdtlPropMinusAmt") = 0
                        GetNewItmRow.Item("odrdtlPropMinusPercent") = 0
                        GetNewItmRow.Item("odrdtlCreateUser") = szSoldBy
                        GetNewItmRow.Item("odrdtlRdmPoint") = 0
                        GetNewItmRow.Item("odrdtlRdmPhoneNumber") = ""
                        GetNewItmRow.Item("odrdtlRdmMbinfid") = 0
                        GetNewItmRow.Item("odrdtlRdmPsvid") = 0
                        GetNewItmRow.Item("odrdtlDuration") = dtTbl.Rows(0).Item("mnitmDuration")
                        GetNewItmRow.Item("odrdtlIsSvcChg") = dtTbl.Rows(0).Item("mnitmSvcChg")
                        GetNewItmRow.Item("odrdtlIsGovTax") = dtTbl.Rows(0).Item("mnitmGovTax")
                        GetNewItmRow.Item("odrdtlPointRedeem") = 0
                        GetNewItmRow.Item("odrdtlUsePoint") = False
                        GetNewItmRow.Item("odrdtlSvcChgPercent") = 0
                        GetNewItmRow.Item("odrdtlSvcChgAmt") = 0
                        ' With SST, the item's own SST code and percent are used. With GST, the
                        ' code is "SR" with 0 percent. Otherwise the code is empty.
                        If gbUseSST Then
                            GetNewItmRow.Item("odrdtlSSTCode") = dtTbl.Rows(0).Item("sstaccCode")
                            GetNewItmRow.Item("odrdtlSSTPercent") = dtTbl.Rows(0).Item("sstaccPercent")
                        ElseIf gbUseGST Then
                            GetNewItmRow.Item("odrdtlSSTCode") = "SR"
                            GetNewItmRow.Item("odrdtlSSTPercent") = 0
                        Else
                            GetNewItmRow.Item("odrdtlSSTCode") = ""
                            GetNewItmRow.Item("odrdtlSSTPercent") = 0
                        End If
                        GetNewItmRow.Item("odrdtlSSTAmt") = 0
                        GetNewItmRow.Item("odrdtlSvcTaxPercent") = 0
                        GetNewItmRow.Item("odrdtlSvcTaxAmt") = 0
                        ' A null classification on the item falls back to the code "022".
                        GetNewItmRow.Item("odrdtlClassificationCode") = If(dtTbl.Rows(0).Item("mnitmClassificationCode") Is DBNull.Value, "022", dtTbl.Rows(0).Item("mnitmClassificationCode"))
                        GetNewItmRow.Item("odrdtlLineType") = enumTrnDtlLineType.LineMnCustomPrice
                        ' Inside a combo group, szLineType "1" marks this line as the group's
                        ' parent. Any other value makes it a member.
                        If szCmbGp = "" Then
                            GetNewItmRow.Item("odrdtlCmbParent") = False
                            GetNewItmRow.Item("odrdtlCmbGp") = 0
                        Else
                            GetNewItmRow.Item("odrdtlCmbParent") = If(szLineType = "1", True, False)
                            GetNewItmRow.Item("odrdtlCmbGp") = CInt(szCmbGp)
                        End If
                    ElseIf _dtMnCmb Is Nothing AndAlso dtTbl.Rows(0).Item("countPrice") = 1 AndAlso gbQtyDlgDefaultOpen Then

                        GetNewItmRow.Item("odrdtlDesp1") = dtTbl.Rows(0).Item("mnitmName")
                        GetNewItmRow.Item("odrdtlDesp2") = ""
                        GetNewItmRow.Item("odrdtlDesp3") = ""
                        GetNewItmRow.Item("odrdtlDisp") = GenDisp(GetNewItmRow.Item("odrdtlDesp1"), GetNewItmRow.Item("odrdtlDesp2"), GetNewItmRow.Item("odrdtlDesp3"))
                        GetNewItmRow.Item("odrdtlQty") = mdUtil.mdVal(CType(dlg, dlgOrder_Qty).txtQty.Text)
                        GetNewItmRow.Item("odrdtlPropAddAmt") = 0
                        GetNewItmRow.Item("odrdtlPrice") = GetMnItmPrice(dtTbl.Rows(0).Item("mnitmid"))
                        GetNewItmRow.Item("odrdtlTakeAway") = False
                        GetNewItmRow.Item("TakeAway") = ""
                        GetNewItmRow.Item("odrdtlcatMaxPrice") = 0
                        GetNewItmRow.Item("stoitmid") = 0
                        GetNewItmRow.Item("catitmid") = catid
                        GetNewItmRow.Item("odrdtlBillNo") = 0
                        GetNewItmRow.Item("odrdtlSpCat") = 0
                        GetNewItmRow.Item("odrdtlid") = 0
                        GetNewItmRow.Item("odrdtlQtyPaid") = 0
                        GetNewItmRow.Item("pnthdrid") = 0
                        GetNewItmRow.Item("pntdtlIndex") = 0
                        GetNewItmRow.Item("odrdtlIndex") = 0
                        GetNewItmRow.Item("odrdtlRowVer64") = 0
                        GetNewItmRow.Item("Select") = False
                        'meaning no print to Ktn'odrdtlKtnEnd=1 , if print to Ktn'odrdtlKtnEnd=0
                        GetNewItmRow.Item("ktnid") = dtTbl.Rows(0).Item("ktnid")
                        GetNewItmRow.Item("mnitmid") = dtTbl.Rows(0).Item("mnitmid")
                        GetNewItmRow.Item("odrdtlKtnTime") = DBNull.Value
                        GetNewItmRow.Item("odrdtlCreateTime") = DBNull.Value
                        GetNewItmRow.Item("odrdtlKtnEnd") = False
                        GetNewItmRow.Item("odrdtlKtnPrepared") = 0
                        GetNewItmRow.Item("odrdtlCreateUserDocid") = 0
                        GetNewItmRow.Item("odrdtlPropMinusAmt") = 0
                        GetNewItmRow.Item("odrdtlPropMinusPercent") = 0
                        GetNewItmRow.Item("odrdtlCreateUser") = szSoldBy
                        GetNewItmRow.Item("odrdtlRdmPoint") = 0
                        GetNewItmRow.Item("odrdtlRdmPhoneNumber") = ""
                        GetNewItmRow.Item("odrdtlRdmMbinfid") = 0
                        GetNewItmRow.Item("odrdtlRdmPsvid") = 0
                        GetNewItmRow.Item("odrdtlDuration") = dtTbl.Rows(0).Item("mnitmDuration")
                        GetNewItmRow.Item("odrdtlIsSvcChg") = dtTbl.Rows(0).Item("mnitmSvcChg")
                        GetNewItmRow.Item("odrdtlIsGovTax") = dtTbl.Rows(0).Item("mnitmGovTax")
                        GetNewItmRow.Item("odrdtlPointRedeem") = 0
                        GetNewItmRow.Item("odrdtlUsePoint") = False
                        GetNewItmRow.Item("odrdtlSvcChgPercent") = 0
                        GetNewItmRow.Item("odrdtlSvcChgAmt") = 0
                        If gbUseSST Then
                            GetNewItmRow.Item("odrdtlSSTCode") = dtTbl.Rows(0).Item("sstaccCode")
                            GetNewItmRow.Item("odrdtlSSTPercent") = dtTbl.Rows(0).Item("sstaccPercent")
                        ElseIf gbUseGST Then
                            GetNewItmRow.Item("odrdtlSSTCode") = "SR"
                            GetNewItmRow.Item("odrdtlSSTPercent") = 0
                        Else
                            GetNewItmRow.Item("odrdtlSSTCode") = ""
                            GetNewItmRow.Item("odrdtlSSTPercent") = 0
                        End If
                        GetNewItmRow.Item("odrdtlSSTAmt") = 0
                        GetNewItmRow.Item("odrdtlSvcTaxPercent") = 0
                        GetNewItmRow.Item("odrdtlSvcTaxAmt") = 0
                        GetNewItmRow.Item("odrdtlClassificationCode") = If(dtTbl.Rows(0).Item("mnitmClassificationCode") Is DBNull.Value, "022", dtTbl.Rows(0).Item("mnitmClassificationCode"))
                        ' Outside a combo group the line type is LineMn. Inside one, szLineType
                        ' must be a numeric string and is used as the line type, with "0" becoming
                        ' 1, and "5" marks the group's parent.
                        If szCmbGp = "" Then
                            GetNewItmRow.Item("odrdtlLineType") = enumTrnDtlLineType.LineMn
                            GetNewItmRow.Item("odrdtlCmbParent") = False
                            GetNewItmRow.Item("odrdtlCmbGp") = 0
                        Else
                            GetNewItmRow.Item("odrdtlLineType") = If(CInt(szLineType) = 0, 1, CInt(szLineType))
                            GetNewItmRow.Item("odrdtlCmbParent") = If(szLineType = "5", True, False)
                            GetNewItmRow.Item("odrdtlCmbGp") = CInt(szCmbGp)
                        End If

                    Else
                        ' Properties line: name, property code and price name come from the dialog
                        ' and are joined for display by GenDisp. The quantity, property surcharge
                        ' and item price are read back from the dialog's fields.
                        GetNewItmRow.Item("odrdtlDesp1") = dlg._szItmName
                        GetNewItmRow.Item("odrdtlDesp2") = dlg._szPropCode
                        GetNewItmRow.Item("odrdtlDesp3") = dlg._szPriceName
                        GetNewItmRow.Item("odrdtlDisp") = GenDisp(GetNewItmRow.Item("odrdtlDesp1"), GetNewItmRow.Item("odrdtlDesp2"), GetNewItmRow.Item("odrdtlDesp3"))
                        GetNewItmRow.Item("odrdtlQty") = mdUtil.mdVal(dlg._decQty)
                        GetNewItmRow.Item("odrdtlPropAddAmt") = mdUtil.mdVal(CType(dlg, dlgOrder_Prop).txtPropPrice.Text)
                        GetNewItmRow.Item("odrdtlPrice") = mdUtil.mdVal(CType(dlg, dlgOrder_Prop).txtItemPrice.Text)
                        GetNewItmRow.Item("odrdtlTakeAway") = dlg._bTakeAway
                        GetNewItmRow.Item("TakeAway") = If(dlg._bTakeAway, "P", "")
                        GetNewItmRow.Item("odrdtlcatMaxPrice") = 0
                        GetNewItmRow.Item("stoitmid") = 0
                        GetNewItmRow.Item("catitmid") = catid
                        GetNewItmRow.Item("odrdtlBillNo") = 0
                        GetNewItmRow.Item("odrdtlSpCat") = 0
                        GetNewItmRow.Item("odrdtlid") = 0
                        GetNewItmRow.Item("odrdtlQtyPaid") = 0
                        GetNewItmRow.Item("pnthdrid") = 0
                        GetNewItmRow.Item("pntdtlIndex") = 0
                        GetNewItmRow.Item("odrdtlIndex") = 0
                        GetNewItmRow.Item("odrdtlRowVer64") = 0
                        GetNewItmRow.Item("Select") = False
                        'meaning no print to Ktn'odrdtlKtnEnd=1 , if print to Ktn'odrdtlKtnEnd=0
                        GetNewItmRow.Item("ktnid") = dtTbl.Rows(0).Item("ktnid")
                        GetNewItmRow.Item("mnitmid") = dtTbl.Rows(0).Item("mnitmid")
                        GetNewItmRow.Item("odrdtlKtnTime") = DBNull.Value
                        GetNewItmRow.Item("odrdtlCreateTime") = DBNull.Value
                        ' Uses the dialog's _bNoSend, which was set to False before the dialog
                        ' opened. True keeps the line from the kitchen.
                        GetNewItmRow.Item("odrdtlKtnEnd") = dlg._bNoSend
                        GetNewItmRow.Item("odrdtlKtnPrepared") = 0
                        GetNewItmRow.Item("odrdtlCreateUserDocid") = 0
                        GetNewItmRow.Item("odrdtlPropMinusAmt") = 0
                        GetNewItmRow.Item("odrdtlPropMinusPercent") = 0
                        GetNewItmRow.Item("odrdtlCreateUser") = szSoldBy
                        GetNewItmRow.Item("odrdtlRdmPoint") = 0
                        GetNewItmRow.Item("odrdtlRdmPhoneNumber") = ""
                        GetNewItmRow.Item("odrdtlRdmMbinfid") = 0
                        GetNewItmRow.Item("odrdtlRdmPsvid") = 0
                        GetNewItmRow.Item("odrdtlDuration") = dtTbl.Rows(0).Item("mnitmDuration")
                        GetNewItmRow.Item("odrdtlIsSvcChg") = dtTbl.Rows(0).Item("mnitmSvcChg")
                        GetNewItmRow.Item("odrdtlIsGovTax") = dtTbl.Rows(0).Item("mnitmGovTax")
                        ' Point redemption and the tax code and percent come from the dialog.
                        ' Unlike the other two branches, this one does not follow gbUseSST and
                        ' gbUseGST.
                        GetNewItmRow.Item("odrdtlPointRedeem") = dlg._nPointRedeem
                        GetNewItmRow.Item("odrdtlUsePoint") = dlg._bUsePoint
                        GetNewItmRow.Item("odrdtlSvcChgPercent") = 0
                        GetNewItmRow.Item("odrdtlSvcChgAmt") = 0
                        GetNewItmRow.Item("odrdtlSSTCode") = dlg._szTaxCode
                        GetNewItmRow.Item("odrdtlSSTPercent") = mdUtil.mdVal(dlg._decTaxPercent)
                        GetNewItmRow.Item("odrdtlSSTAmt") = 0
                        GetNewItmRow.Item("odrdtlSvcTaxPercent") = 0
                        GetNewItmRow.Item("odrdtlSvcTaxAmt") = 0
                        GetNewItmRow.Item("odrdtlClassificationCode") = If(dtTbl.Rows(0).Item("mnitmClassificationCode") Is DBNull.Value, "022", dtTbl.Rows(0).Item("mnitmClassificationCode"))

                        ' A line added while the combo detail table is active becomes the combo's
                        ' parent and joins the current combo group _nMnCmbGpID.
                        If dtOdrDtl.TableName = "MnCmbOdrDtl" Then
                            GetNewItmRow.Item("odrdtlLineType") = enumTrnDtlLineType.LineCmbParent
                            GetNewItmRow.Item("odrdtlCmbParent") = True
                            GetNewItmRow.Item("odrdtlCmbGp") = _nMnCmbGpID
                        Else
                            If szCmbGp = "" Then
                                GetNewItmRow.Item("odrdtlLineType") = enumTrnDtlLineType.LineMn
                                GetNewItmRow.Item("odrdtlCmbParent") = False
                                GetNewItmRow.Item("odrdtlCmbGp") = 0
                            Else
                                GetNewItmRow.Item("odrdtlLineType") = If(CInt(szLineType) = 0, 1, CInt(szLineType))
                                GetNewItmRow.Item("odrdtlCmbParent") = If(szLineType = "5", True, False)
                                GetNewItmRow.Item("odrdtlCmbGp") = CInt(szCmbGp)
                            End If
                        End If

                    End If

                    ' Inserts right after nLastIntRow when a position is set. With the -1 set
                    ' above, the row is appended at the end.
                    If nLastIntRow <> -1 Then
                        dtOdrDtl.Rows.InsertAt(GetNewItmRow, nLastIntRow + 1)
                    Else
                        dtOdrDtl.Rows.Add(GetNewItmRow)
                    End If

                    drNewItmRow = GetNewItmRow
                    ' The second screen shows the name plus ", price name" unless the price name
                    ' is empty or "-", together with the line price.
                    If _gfDualScreen IsNot Nothing Then _gfDualScreen.DisplayItem(GetNewItmRow.Item("odrdtlDesp1") & If(GetNewItmRow.Item("odrdtlDesp3") <> "" AndAlso GetNewItmRow.Item("odrdtlDesp3") <> "-", " , " & GetNewItmRow.Item("odrdtlDesp3"), ""), GetNewItmRow.Item("odrdtlPrice"))

                    Dim tNow2 = Now
                    ' Promotions are evaluated for the new menu line, with the stock id passed as
                    ' 0 and the price name as the variant. The grid is refreshed only after that,
                    ' so it shows any changes DoPromotion makes.
                    DoPromotion(0, GetNewItmRow.Item("mnitmid"), GetNewItmRow.Item("odrdtlDesp3"), dtTbl.Rows(0), drNewItmRow, _bIsMember, False)
                    Dim tNow3 = Now
                    LVRefresh()
                End If

            ElseIf stoitmid > 0 Then
                ' Stock items use their own dialog.
                Dim dlg = New dlgOdrStoItm
                dlg._szItmName = dtTbl.Rows(0).Item("stoitmName")
                dlg._nItmId = dtTbl.Rows(0).Item("stoitmid")
                ' bGotProp is only set True on the menu-item PLU path, so on every path reaching
                ' here it is False. The dialog is filled by DispDetail and taken as OK without
                ' being shown.
                If bGotProp Then
                    dg = dlg.ShowDialog(Me)
                Else
                    dg = DialogResult.OK
                    dlg.DispDetail()
                End If

                If dg = DialogResult.OK Then

                    Dim decQty As Decimal = mdUtil.mdVal(dlg.txtQty.Text)

                    ' With combining on, a repeat of the same stock item is merged into the first
                    ' matching line. Only lines with odrdtlid 0 qualify, so lines already saved
                    ' stay as they are. drNewItmRow then points at that line and no new row is
                    ' made.
                    If gbCombineOrderItem Then
                        For n As Integer = 0 To dtOdrDtl.Rows.Count - 1
                            If dtOdrDtl.Rows(n).Item("odrdtlid") = 0 Then
                                If dtOdrDtl.Rows(n).Item("stoitmid") = dtTbl.Rows(0).Item("stoitmid") Then
                                    ' Both reference values present: the quantities are added and
                                    ' the price becomes the average over the combined line. For
                                    ' example, a line of qty 2 with odrdtlLineAmt 10, plus
                                    ' decRefQty 1 at decRefPrice 6, gives qty 3 and price (10+6)/3
                                    ' = 5.3333.
                                    If decRefPrice <> 0 And decRefQty <> 0 Then
                                        ' The quantity is formatted to at most four decimals. The
                                        ' late-bound += on the Object cell then converts that text
                                        ' back to a number and adds it: 2 plus "1.5" gives 3.5.
                                        dtOdrDtl.Rows(n).Item("odrdtlQty") += decRefQty.ToString("##0.####")
                                        dtOdrDtl.Rows(n).Item("odrdtlPrice") = (dtOdrDtl.Rows(n).Item("odrdtlLineAmt") + decRefPrice) / dtOdrDtl.Rows(n).Item("odrdtlQty")
                                    ElseIf decRefPrice <> 0 Then
                                        ' Only a reference price: the line gains one unit and
                                        ' takes the new price for all units.
                                        dtOdrDtl.Rows(n).Item("odrdtlQty") += 1
                                        dtOdrDtl.Rows(n).Item("odrdtlPrice") = decRefPrice
                                    ElseIf decRefQty <> 0 Then
                                        dtOdrDtl.Rows(n).Item("odrdtlQty") += decRefQty.ToString("##0.####")
                                        dtOdrDtl.Rows(n).Item("odrdtlPrice") = mdUtil.mdVal(dlg.txtPrice.Text)
                                    Else
                                        dtOdrDtl.Rows(n).Item("odrdtlQty") += 1
                                    End If
                                    drNewItmRow = dtOdrDtl.Rows(n)
                                    Exit For
                                End If
                            End If
                        Next
                    End If

                    ' Still Nothing means no line was merged, either because combining is off or
                    ' no unsent line matched. A new row is then built from the dialog, with any
                    ' nonzero reference price or quantity taking precedence.
                    If drNewItmRow Is Nothing Then
                        GetNewItmRow = dtOdrDtl.NewRow
                        GetNewItmRow.Item("odrdtlDesp1") = dlg.txtName.Text
                        GetNewItmRow.Item("odrdtlDesp2") = ""
                        GetNewItmRow.Item("odrdtlDesp3") = ""
                        GetNewItmRow.Item("odrdtlDisp") = GenDisp(GetNewItmRow.Item("odrdtlDesp1"), GetNewItmRow.Item("odrdtlDesp2"), GetNewItmRow.Item("odrdtlDesp3"))
                        If decRefPrice <> 0 Then
                            GetNewItmRow.Item("odrdtlPrice") = decRefPrice
                        Else

                            GetNewItmRow.Item("odrdtlPrice") = mdUtil.mdVal(dlg.txtPrice.Text)
                        End If
                        If decRefQty <> 0 Then
                            GetNewItmRow.Item("odrdtlQty") = decRefQty.ToString("##0.####")
                        Else
                            GetNewItmRow.Item("odrdtlQty") = mdUtil.mdVal(dlg.txtQty.Text)
                        End If
                        GetNewItmRow.Item("odrdtlTakeAway") = 0
                        GetNewItmRow.Item("TakeAway") = ""
                        GetNewItmRow.Item("odrdtlcatMaxPrice") = 0
                        GetNewItmRow.Item("mnitmid") = 0
                        GetNewItmRow.Item("catitmid") = catid
                        GetNewItmRow.Item("odrdtlSpCat") = 0
                        GetNewItmRow.Item("odrdtlBillNo") = 0
                        GetNewItmRow.Item("odrdtlid") = 0
                        GetNewItmRow.Item("odrdtlQtyPaid") = 0
                        GetNewItmRow.Item("pnthdrid") = 0
                        GetNewItmRow.Item("pntdtlIndex") = 0
                        GetNewItmRow.Item("odrdtlIndex") = 0
                        GetNewItmRow.Item("odrdtlRowVer64") = 0
                        GetNewItmRow.Item("Select") = False
                        'meaning no print to Ktn'odrdtlKtnEnd=1 , if print to Ktn'odrdtlKtnEnd=0
                        GetNewItmRow.Item("ktnid") = dtTbl.Rows(0).Item("ktnid")
                        GetNewItmRow.Item("stoitmid") = dtTbl.Rows(0).Item("stoitmid")
                        GetNewItmRow.Item("odrdtlKtnTime") = DBNull.Value
                        GetNewItmRow.Item("odrdtlCreateTime") = DBNull.Value
                        ' A stock item that cannot print is created already finished at the
                        ' kitchen, so it is not sent there.
                        GetNewItmRow.Item("odrdtlKtnEnd") = Not CBool(dtTbl.Rows(0).Item("stoitmCanPrint"))
                        GetNewItmRow.Item("odrdtlKtnPrepared") = 0
                        GetNewItmRow.Item("odrdtlCreateUserDocid") = 0
                        GetNewItmRow.Item("odrdtlPropAddAmt") = 0
                        GetNewItmRow.Item("odrdtlPropMinusAmt") = 0
                        GetNewItmRow.Item("odrdtlPropMinusPercent") = 0
                        GetNewItmRow.Item("odrdtlLineType") = enumTrnDtlLineType.LineSto
                        ' Stock lines always record the logged-in user, not the MSSG seller chosen
                        ' for menu lines.
                        GetNewItmRow.Item("odrdtlCreateUser") = glUsrName
                        GetNewItmRow.Item("odrdtlCmbParent") = False
                        GetNewItmRow.Item("odrdtlCmbGp") = 0
                        GetNewItmRow.Item("odrdtlRdmPoint") = 0
                        GetNewItmRow.Item("odrdtlRdmPhoneNumber") = ""
                        GetNewItmRow.Item("odrdtlRdmMbinfid") = 0
                        GetNewItmRow.Item("odrdtlRdmPsvid") = 0
                        GetNewItmRow.Item("odrdtlDuration") = 0
                        GetNewItmRow.Item("odrdtlIsSvcChg") = dtTbl.Rows(0).Item("stoitmSvcChg")
                        GetNewItmRow.Item("odrdtlIsGovTax") = dtTbl.Rows(0).Item("stoitmGovTax")
                        GetNewItmRow.Item("odrdtlPointRedeem") = mdUtil.mdVal(dtTbl.Rows(0).Item("stoitmPointRedeem"))
                        GetNewItmRow.Item("odrdtlUsePoint") = False
                        GetNewItmRow.Item("odrdtlSvcChgPercent") = 0
                        GetNewItmRow.Item("odrdtlSvcChgAmt") = 0
                        If gbUseSST Then
                            GetNewItmRow.Item("odrdtlSSTCode") = If(dtTbl.Rows(0).Item("sstaccCode") Is DBNull.Value, "", dtTbl.Rows(0).Item("sstaccCode"))
                            GetNewItmRow.Item("odrdtlSSTPercent") = mdUtil.mdVal(dtTbl.Rows(0).Item("sstaccPercent"))
                        ElseIf gbUseGST Then
                            ' Under GST, stock items use their own GST code and percent. A null
                            ' code becomes empty and mdVal turns a null percent into a number.
                            GetNewItmRow.Item("odrdtlSSTCode") = If(dtTbl.Rows(0).Item("stoitmGSTSpyCode") Is DBNull.Value, "", dtTbl.Rows(0).Item("stoitmGSTSpyCode"))
                            GetNewItmRow.Item("odrdtlSSTPercent") = mdUtil.mdVal(dtTbl.Rows(0).Item("stoitmGSTSpyPercent"))
                        Else
                            GetNewItmRow.Item("odrdtlSSTCode") = ""
                            GetNewItmRow.Item("odrdtlSSTPercent") = 0
                        End If
                        GetNewItmRow.Item("odrdtlSSTAmt") = 0
                        GetNewItmRow.Item("odrdtlSvcTaxPercent") = 0
                        GetNewItmRow.Item("odrdtlSvcTaxAmt") = 0
                        GetNewItmRow.Item("odrdtlClassificationCode") = If(dtTbl.Rows(0).Item("stoitmClassificationCode") Is DBNull.Value, "022", dtTbl.Rows(0).Item("stoitmClassificationCode"))

                        dtOdrDtl.Rows.Add(GetNewItmRow)
                        drNewItmRow = GetNewItmRow

                    End If
                    ' Promotions run with the stock id on whichever row was affected, the merged
                    ' line or the new one.
                    DoPromotion(dtTbl.Rows(0).Item("stoitmid"), 0, "", dtTbl.Rows(0), drNewItmRow, _bIsMember, False)
                    If _gfDualScreen IsNot Nothing Then _gfDualScreen.DisplayItem(drNewItmRow.Item("odrdtlDesp1"), drNewItmRow.Item("odrdtlPrice"))
                    LVRefresh()
                End If
            End If

            ' Only after a confirmed add is the grid row selected and scrolled into view and the
            ' customer display updated. This happens only when the target is the main order table;
            ' combo lines skip it but are still returned.
            If dg = DialogResult.OK Then
                Dim nRID As Integer
                If dtOdrDtl.TableName = "OdrDtl" Then
                    If gbCombineOrderItem Then
                        ' A merged line can sit anywhere in the grid, so it is found by comparing
                        ' each grid row's bound DataRow with drNewItmRow. If no row matches, nRID
                        ' stays 0.
                        For n As Integer = 0 To dgOrder.Rows.Count - 1
                            If drNewItmRow.Equals(CType(dgOrder.Rows(n).DataBoundItem, DataRowView).Row) = True Then
                                nRID = n : Exit For
                            End If
                        Next
                    Else
                        ' Without combining, the line was appended, so it is taken to be the last
                        ' grid row.
                        nRID = dgOrder.Rows.Count - 1
                    End If
                    dgOrder.Rows(nRID).Selected = True
                    dgOrder.FirstDisplayedScrollingRowIndex = nRID

                    Call SetCustDisp(1, drNewItmRow("odrdtlDesp1"), ContentAlignment.TopLeft)
                    ' Second display line is "qty x price", with the price showing two to four
                    ' decimals and thousands separators. For example, qty 2 at 1234.5 shows "2x
                    ' 1,234.50" and 3.14159 shows "3.1416".
                    Call SetCustDisp(2, drNewItmRow("odrdtlQty") & "x   " & CDbl(drNewItmRow("odrdtlPrice")).ToString("#,##0.00##;-#,##0.00##"), ContentAlignment.TopRight)

                End If
                Return drNewItmRow

            End If
            ' Reached when the dialog was cancelled, or when neither a menu item nor a stock item
            ' id was resolved.
            Return Nothing
        End If
    End Function

#End Region

End Class
