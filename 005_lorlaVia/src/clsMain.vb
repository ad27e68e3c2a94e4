''' <summary>
''' Order work shared by the three order forms and the e-order intake: the order tables' columns,
''' loading an open order, line and bill totals, the display text of a line and price
''' promotions. The forms reach it through their public order fields (_dtOdrDtl, _dtOdrHdr and
''' the _dec* totals), which all three declare alike.
''' </summary>
Public Class clsMain

#Region "Order tables"
    ''' <summary>
    ''' Gives empty order tables the columns of the table-service order (detail, row versions,
    ''' header, payment header) and the one payment-header row the payment code fills in.
    ''' </summary>
    Public Shared Sub InitListItem(ByVal dtOdrDtl As DataTable, ByVal dtOdrDtlRowVer As DataTable, ByVal dtOdrHdr As DataTable, ByVal dtTrnHdr As DataTable)
        AddCols(dtOdrDtlRowVer, "odrdtlRowVer64:Int64")

        AddCols(dtOdrDtl, "odrdtlid:Int32,odrdtlIndex:Int32,odrdtlDisp:String,odrdtlDesp1:String,odrdtlDesp2:String,odrdtlDesp3:String," &
                "odrdtlDesp1id:Int32,odrdtlDesp2id:Int32,odrdtlDesp3id:Int32,odrdtlQtyPaid:Double,odrdtlQty:Double,odrdtlUnitName:String," &
                "odrdtlPrice:Decimal,odrdtlDiscount:String,odrdtlLineAmt:Decimal,odrdtlTakeAway:Boolean,TakeAway:String,odrdtlBillNo:Byte," &
                "odrdtlKtnEnd:Boolean,KtnEnd:String,odrdtlKtnPrepared:Int32,Prepared:String,pnthdrid:Int32,pntdtlIndex:Int32,ktnid:Int32," &
                "mnitmid:Int32,stoitmid:Int32,catitmid:Int32,odrdtlSpCat:Int32,odrdtlCreateUser:String,odrdtlCreateUserDocid:Int32," &
                "odrdtlKtnTime:DateTime,odrdtlCreateTime:DateTime,odrdtlcatMaxPrice:Decimal,odrdtlRowVer64:Int64," &
                "odrdtlPropAddAmt:Decimal,odrdtlPropMinusAmt:Decimal,odrdtlPropMinusPercent:Double,odrdtlPK:Int32,odrdtlLineType:Byte," &
                "odrdtlInt1:Int32,odrdtlInt2:Int32,odrdtlInt3:Int32,odrdtlCmbParent:Boolean,odrdtlCmbGp:Int32,OdrDtlPKWeb:Int32," &
                "odrdtlRdmPoint:Int32,odrdtlRdmPhoneNumber:String,odrdtlRdmMbinfid:Int32,odrdtlRdmPsvid:Int32," &
                "odrdtlIsSvcChg:Boolean,odrdtlIsGovTax:Boolean,odrdtlDuration:Int32,odrdtlPointRedeem:Int32,odrdtlUsePoint:Boolean," &
                "odrdtlSvcChgPercent:Decimal,odrdtlSvcChgAmt:Decimal,odrdtlSvcTaxPercent:Decimal,odrdtlSvcTaxAmt:Decimal," &
                "odrdtlSSTCode:String,odrdtlSSTPercent:Decimal,odrdtlSSTAmt:Decimal,odrdtlUomRate:Decimal," &
                "odrdtlReadOnly:Boolean,odrdtlOrgPrice:Decimal,pmtschdrefid:Int32,odrdtlPmtCheck:Int32,itmgrpid:Int32,itmtypeid:Int32," &
                "odrdtlClassificationCode:String,Select:Boolean")

        AddCols(dtOdrHdr, "odrhdrRowVer64:Int64,odrhdrid:Int32,odrhdrFinish:Boolean,odrhdrSplitBill:Boolean,odrhdrMultiTableBill:Boolean," &
                "odrhdrOrderNo:String,TableNo:String,odrhdrTime:DateTime,odrhdrCreateUserDocid:Int32,CreateUserName:String,odrhdrPax:Double," &
                "odrhdrKtnSeq:Int32,odrhdrTblGrp:Int32,cstid:Int32,cstDispName:String,odrhdrPntBill:Boolean,odrhdrBillUserDocid:Int32," &
                "BillUserName:String,odrhdrMinusAmtBeforeTax:Decimal,odrhdrMinusAmtAfterTax:Decimal,odrhdrDiscountAmtBeforeTax:Decimal," &
                "odrhdrDiscountAmtAfterTax:Decimal,odrhdrDuration:Int32,odrhdrSvcPercent:Decimal,odrhdrCstSchType:Int32," &
                "odrhdrTblRefNo:String,odrhdrSmsCode:String,odrhdrMoney2:Decimal,odrhdrBirthdayClaim:Int32," &
                "odrhdrEodrRefid:String,odrhdrEodrRefNo:String,odrhdrEodrName:String,odrhdrEodrEmail:String,odrhdrEodrPhone:String," &
                "odrhdrEodrEnd:Int32,odrhdrDvAddr:String,odrhdrDvMemo:String,DepositAmt:Decimal")

        AddCols(dtTrnHdr, "trnhdrTaxFee:Decimal,trnhdrServiceFee:Decimal,trnhdrPymType:Int32,trnhdrPymNoDocid:Int32,trnhdrRoundAmt:Decimal," &
                "trnhdrTotalAmt:Decimal,trnhdrPymRecvAmt:Decimal,trnhdrPymChgAmt:Decimal,CardNum:String,trnhdrServicePercent:Decimal," &
                "trnhdrTaxPercent:Decimal,trnhdrGrossAmt:Decimal,trnhdrHide:Boolean,trnhdrType:Int32,trnhdrRefNo:String," &
                "trnhdrCollectDate:DateTime,trnhdrDpstRefid:Int32,trnhdrRemarks:String,trnpymUniqueId:String,trnpymTerminalId:String," &
                "trnpymApprovalCode:String,trnpymInvNo:String,trnpymIssuerId:String,trnpymIssuerName:String,trnpymTranId:String," &
                "trnpymRefNo:String,trnpymStan:String,trnpymCCType:Int32")
        If dtTrnHdr.Rows.Count = 0 Then
            Dim dr As DataRow = dtTrnHdr.NewRow
            dr("trnhdrType") = enumTrnHdrLineType.HdrLineSales
            dr("trnpymCCType") = 0
            dtTrnHdr.Rows.Add(dr)
        End If
    End Sub

    ''' <summary>"name:Type,..." adds each column the table does not hold yet.</summary>
    Private Shared Sub AddCols(ByVal dt As DataTable, ByVal szCols As String)
        For Each szCol As String In szCols.Split(","c)
            Dim a() As String = szCol.Split(":"c)
            If Not dt.Columns.Contains(a(0)) Then dt.Columns.Add(a(0), Type.GetType("System." & a(1)))
        Next
    End Sub

    ''' <summary>
    ''' A new, empty order header: id 0, no items, the order number given, the logged-in user as
    ''' creator.
    ''' </summary>
    Friend Shared Function NewOdrHdrRow(ByVal dtOdrHdr As DataTable, ByVal szOrderNo As String) As DataRow
        Dim row As DataRow = dtOdrHdr.NewRow
        For Each col As DataColumn In dtOdrHdr.Columns
            If col.DataType Is GetType(String) Then
                row(col) = ""
            ElseIf col.DataType Is GetType(Boolean) Then
                row(col) = False
            ElseIf col.DataType Is GetType(DateTime) Then
                row(col) = DBNull.Value
            Else
                row(col) = 0
            End If
        Next
        row("odrhdrOrderNo") = szOrderNo
        If dtOdrHdr.Columns.Contains("TableNo") Then row("TableNo") = szOrderNo
        row("CreateUserName") = glUsrName
        If dtOdrHdr.Columns.Contains("odrhdrBirthdayClaim") Then row("odrhdrBirthdayClaim") = DBNull.Value
        Return row
    End Function

    ''' <summary>
    ''' Loads order odrhdrid (header with its creator's and bill user's names, customer name, lines with their property and price names, and
    ''' their row versions) into the tables,
    ''' replacing what they held. False when the order is not found or the query fails.
    ''' </summary>
    Friend Shared Function LoadOrder(ByVal odrhdrid As Integer, ByVal dtOdrHdr As DataTable, ByVal dtOdrDtl As DataTable, ByVal dtOdrDtlRowVer As DataTable) As Boolean
        Dim ds As New DataSet
        If Not mdSQLFillParam("SELECT h.*, CAST(h.odrhdrRowVer AS bigint) AS odrhdrRowVer64, h.odrhdrOrderNo AS TableNo, b.docName AS BillUserName, c.docName AS CreateUserName FROM TOdrHdr h LEFT JOIN TDocName b ON b.docnameid=h.odrhdrBillUserDocid AND b.bchid=h.bchid LEFT JOIN TDocName c ON c.docnameid=h.odrhdrCreateUserDocid AND c.bchid=h.bchid WHERE h.odrhdrid=@id;" & vbCrLf &
                              "SELECT d.*, CAST(d.odrdtlRowVer AS bigint) AS odrdtlRowVer64 FROM VOdrDtlFullPnt d WHERE d.odrhdrid=@id ORDER BY d.odrdtlIndex, d.odrdtlid;", ds, "@id", odrhdrid) Then Return False
        If ds.Tables(0).Rows.Count = 0 Then Return False

        dtOdrHdr.Clear()
        dtOdrDtl.Clear()
        dtOdrDtlRowVer.Clear()
        Dim drHdr As DataRow = dtOdrHdr.NewRow
        CopyRow(ds.Tables(0).Rows(0), drHdr)
        For Each col As DataColumn In dtOdrHdr.Columns
            If drHdr(col) Is DBNull.Value AndAlso col.ColumnName <> "odrhdrBirthdayClaim" AndAlso col.DataType IsNot GetType(DateTime) Then
                drHdr(col) = If(col.DataType Is GetType(String), CObj(""), If(col.DataType Is GetType(Boolean), CObj(False), CObj(0)))
            End If
        Next
        If dtOdrHdr.Columns.Contains("cstDispName") Then drHdr("cstDispName") = GetCustomerName(CInt(mdUtil.mdVal(drHdr("cstid"))))
        dtOdrHdr.Rows.Add(drHdr)

        For Each drSrc As DataRow In ds.Tables(1).Rows
            Dim dr As DataRow = dtOdrDtl.NewRow
            CopyRow(drSrc, dr)
            ' a line without properties or price name has them empty, as the menu adds it (the edit reads them as text)
            For Each sz As String In {"odrdtlDesp1", "odrdtlDesp2", "odrdtlDesp3"}
                If dr(sz) Is DBNull.Value Then dr(sz) = ""
            Next
            dr("TakeAway") = If(CBool(mdUtil.mdVal(drSrc("odrdtlTakeAway"))), "P", "")
            dr("KtnEnd") = If(CBool(mdUtil.mdVal(drSrc("odrdtlKtnEnd"))), "P", "")
            If dtOdrDtl.Columns.Contains("Select") Then dr("Select") = False
            If dtOdrDtl.Columns.Contains("odrdtlDisp") Then
                dr("odrdtlDisp") = GenDisp(CStr(dr("odrdtlDesp1") & ""), CStr(dr("odrdtlDesp2") & ""), CStr(dr("odrdtlDesp3") & ""), "")
            End If
            dtOdrDtl.Rows.Add(dr)
            Dim drVer As DataRow = dtOdrDtlRowVer.NewRow
            drVer("odrdtlRowVer64") = dr("odrdtlRowVer64")
            dtOdrDtlRowVer.Rows.Add(drVer)
        Next
        dtOdrHdr.AcceptChanges()
        dtOdrDtl.AcceptChanges()
        dtOdrDtlRowVer.AcceptChanges()
        Return True
    End Function

    ''' <summary>Copies the fields both rows hold; a value the column's type cannot take stays empty.</summary>
    Private Shared Sub CopyRow(ByVal drSrc As DataRow, ByVal drDst As DataRow)
        For Each col As DataColumn In drDst.Table.Columns
            If drSrc.Table.Columns.Contains(col.ColumnName) AndAlso drSrc(col.ColumnName) IsNot DBNull.Value Then
                Try
                    drDst(col) = drSrc(col.ColumnName)
                Catch ex As Exception
                    drDst(col) = DBNull.Value
                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills the tables with the open order of a table (szOrderNo), or with a new empty order when
    ''' the table has none. With bTakeAway the order gets the next free take-away number (TA1, TA2
    ''' ...). A fully paid web order (bFullPay) always starts a new order. False on a query error.
    ''' </summary>
    Public Shared Function GetTableInfo(ByVal bFullPay As Boolean, ByVal szOrderNo As String, ByVal bTakeAway As Boolean,
                                        ByVal dtOdrHdr As DataTable, ByVal dtOdrDtl As DataTable, ByVal dtOdrDtlRowVer As DataTable) As Boolean
        Dim dt As New DataTable
        If bTakeAway Then
            If Not mdSQLFillParam("SELECT odrhdrOrderNo FROM TOdrHdr WHERE odrhdrOrderNo LIKE 'TA%'", dt) Then Return False
            Dim nMax As Integer = 0
            For Each dr As DataRow In dt.Rows
                Dim sz As String = CStr(dr(0)).Substring(2)
                If IsNumeric(sz) AndAlso CInt(mdUtil.mdVal(sz)) > nMax Then nMax = CInt(mdUtil.mdVal(sz))
            Next
            szOrderNo = "TA" & (nMax + 1).ToString
        ElseIf Not bFullPay Then
            If Not mdSQLFillParam("SELECT TOP 1 odrhdrid FROM TOdrHdr WHERE odrhdrOrderNo=@no AND ISNULL(odrhdrFinish,0)=0 ORDER BY odrhdrid DESC", dt, "@no", szOrderNo) Then Return False
            If dt.Rows.Count > 0 Then Return LoadOrder(CInt(dt.Rows(0)(0)), dtOdrHdr, dtOdrDtl, dtOdrDtlRowVer)
        End If

        dtOdrHdr.Clear()
        dtOdrDtl.Clear()
        dtOdrDtlRowVer.Clear()
        dtOdrHdr.Rows.Add(NewOdrHdrRow(dtOdrHdr, szOrderNo))
        Return True
    End Function

    ''' <summary>The menu item (mnitmid above 0, with its first category) or stock item row; Nothing when not found.</summary>
    Public Shared Function GetItemInfo(ByVal mnitmid As Integer, ByVal stoitmid As Integer) As DataTable
        Dim dt As New DataTable
        If mnitmid > 0 Then
            mdSQLFillParam("SELECT mi.*, ISNULL((SELECT TOP 1 mncatid FROM TMapItmCat WHERE mnitmid=mi.mnitmid),0) AS mncatid FROM VMnItem mi WHERE mi.mnitmid=@id", dt, "@id", mnitmid)
        ElseIf stoitmid > 0 Then
            mdSQLFillParam("SELECT * FROM VStoItmAcc WHERE stoitmid=@id", dt, "@id", stoitmid)
        End If
        If dt.Rows.Count = 0 Then Return Nothing
        Return dt
    End Function

    Public Shared Function GetCustomerName(ByVal cstid As Integer) As String
        Dim o As Object = mdSQLScalarParam("SELECT cstDispName FROM TCst WHERE cstid=@id", "@id", cstid)
        If o Is Nothing OrElse o Is DBNull.Value Then Return ""
        Return CStr(o)
    End Function
#End Region

#Region "Display"
    ''' <summary>
    ''' The text of an order line: the name, then the properties, the price name and a discount
    ''' note (e.g. "10%") each on a line of its own when present.
    ''' </summary>
    Public Shared Function GenDisp(ByVal sz1 As String, ByVal sz2 As String, ByVal sz3 As String, Optional ByVal szDisc As String = "") As String
        Dim sz As String = sz1
        If sz2 <> "" Then sz &= vbCrLf & clsCommon.PropCodeToView(sz2, enumPropListType.Comma)
        If sz3 <> "" Then sz &= vbCrLf & sz3
        If szDisc <> "" Then sz &= vbCrLf & szDisc
        Return sz
    End Function

    ''' <summary>The item text takes the free width of the grid; every other shown column fits its content.</summary>
    Public Shared Sub DoLVWidth(ByVal dgLV As DataGridView)
        For Each col As DataGridViewColumn In dgLV.Columns
            If Not col.Visible Then Continue For
            If col.Name = "odrdtlDisp" Then
                col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Else
                col.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            End If
        Next
    End Sub
#End Region

#Region "Totals"
    ''' <summary>
    ''' Works out every line amount and the bill of fParent's current order and shows them: the
    ''' line amount is (price + property amounts) adjusted by the line percent, times quantity;
    ''' service charge applies to lines marked for it, government tax to lines marked for it, and
    ''' SST/GST per line when in use. The totals go to fParent's _decGrossAmount (lines),
    ''' _decSvcChgAmt / _decGovTaxAmt (the bases the percentages are taken of),
    ''' _decGrossBeforeTaxAmount, _decGrossAfterTaxAmount and _decRoundAmount (what is paid).
    ''' </summary>
    Public Shared Sub LVRefresh(ByVal fParent As Object, ByVal dgLV As DataGridView, ByVal lbTaxFee As Label, ByVal lbTotal As Label,
                                ByVal lbDisc As Label, ByVal lbChrg As Label, ByVal lbCst As Label, ByVal lbWaiting As Label, ByVal lbTotWait As Label, ByVal lbQty As Label)
        Dim dtOdrDtl As DataTable = fParent._dtOdrDtl
        Dim dtOdrHdr As DataTable = fParent._dtOdrHdr

        Dim decGross As Decimal = 0, decSvcBase As Decimal = 0, decTaxBase As Decimal = 0
        Dim decSST As Decimal = 0, decDisc As Decimal = 0, decChrg As Decimal = 0, dblQty As Double = 0
        Dim bTaxError As Boolean = False

        For Each dr As DataRow In dtOdrDtl.Rows
            If dr.RowState = DataRowState.Deleted Then Continue For
            Dim decPrice As Decimal = mdUtil.mdVal(dr("odrdtlPrice"))
            Dim decUnit As Decimal = decPrice + mdUtil.mdVal(dr("odrdtlPropAddAmt")) + mdUtil.mdVal(dr("odrdtlPropMinusAmt"))
            Dim dblPercent As Double = mdUtil.mdVal(dr("odrdtlPropMinusPercent"))
            If dblPercent <> 0 Then decUnit += decUnit / 100 * CDec(dblPercent)
            Dim dblQtyLine As Double = mdUtil.mdVal(dr("odrdtlQty"))
            Dim decLine As Decimal = Math.Round(decUnit * CDec(dblQtyLine), 2, MidpointRounding.AwayFromZero)
            If mdUtil.mdVal(dr("odrdtlLineAmt")) <> decLine Then dr("odrdtlLineAmt") = decLine
            ' The totals count only the quantity left unpaid (a split bill pays part of a line), its share
            ' of the line's amount and SST as the sale (SplitCashNew) takes it; the line keeps its whole amount and SST.
            Dim decQtyLeft As Decimal = CDec(dblQtyLine - mdUtil.mdVal(dr("odrdtlQtyPaid")))
            Dim ShareLeft = Function(decAmt As Decimal) If(dblQtyLine = 0, 0D, Math.Round(decAmt * decQtyLeft / CDec(dblQtyLine), 2, MidpointRounding.AwayFromZero))
            Dim decLeft As Decimal = ShareLeft(decLine)

            If dtOdrDtl.Columns.Contains("odrdtlDiscount") Then
                Dim szDisc As String = ""
                If dblPercent < 0 Then
                    szDisc = (-dblPercent).ToString("##0.##") & "%"
                ElseIf mdUtil.mdVal(dr("odrdtlPropMinusAmt")) < 0 Then
                    szDisc = (-mdUtil.mdVal(dr("odrdtlPropMinusAmt"))).ToString("#,##0.00")
                End If
                If (dr("odrdtlDiscount") & "") <> szDisc Then dr("odrdtlDiscount") = szDisc
            End If

            Dim nLineType As Integer = CInt(mdUtil.mdVal(dr("odrdtlLineType")))
            If nLineType = enumTrnDtlLineType.LineDiscount OrElse nLineType = enumTrnDtlLineType.LineAutoDiscount OrElse nLineType = enumTrnDtlLineType.LineIBPayDiscount Then
                decDisc += decLeft
            ElseIf nLineType = enumTrnDtlLineType.LineExtraCharges Then
                decChrg += decLeft
            ElseIf Not (nLineType = enumTrnDtlLineType.LineCmbChild) Then
                dblQty += dblQtyLine
            End If
            decGross += decLeft

            If CBool(mdUtil.mdVal(dr("odrdtlIsSvcChg"))) Then decSvcBase += decLeft
            If CBool(mdUtil.mdVal(dr("odrdtlIsGovTax"))) Then decTaxBase += decLeft

            If gbUseSST OrElse gbUseGST Then
                Dim decPct As Decimal = mdUtil.mdVal(dr("odrdtlSSTPercent"))
                Dim decLineTax As Decimal = 0
                Try
                    If decPct <> 0 Then decLineTax = clsCommon.CalGSTAmt(decLine, decPct, gbTaxInclusive)
                Catch ex As Exception
                    bTaxError = True
                End Try
                If mdUtil.mdVal(dr("odrdtlSSTAmt")) <> decLineTax Then dr("odrdtlSSTAmt") = decLineTax
                decSST += ShareLeft(decLineTax)
            End If
        Next

        ' Service charge: the order's own percent (table service) or the branch setting; none for a
        ' take-away order ("TA...") when the auto service fee is on.
        Dim decSvcPct As Decimal = 0
        Dim szOrderNo As String = ""
        If dtOdrHdr.Rows.Count > 0 Then
            szOrderNo = CStr(dtOdrHdr.Rows(0)("odrhdrOrderNo") & "")
            If dtOdrHdr.Columns.Contains("odrhdrSvcPercent") Then decSvcPct = mdUtil.mdVal(dtOdrHdr.Rows(0)("odrhdrSvcPercent"))
        End If
        If decSvcPct <= 0 Then decSvcPct = gdecSvcChgFee
        If gbAutoSvcFee AndAlso szOrderNo.StartsWith("TA") Then decSvcPct = 0
        Dim decSvcFee As Decimal = Math.Round(decSvcBase * decSvcPct / 100, 2, MidpointRounding.AwayFromZero)
        Dim decTaxFee As Decimal = Math.Round(decTaxBase * gdecTaxFee / 100, 2, MidpointRounding.AwayFromZero)
        Dim decSSTAdd As Decimal = If(gbTaxInclusive, 0, decSST)

        Dim decBeforeTax As Decimal = decGross + decSvcFee
        Dim decAfterTax As Decimal = decBeforeTax + decTaxFee + decSSTAdd
        Dim decRound As Decimal = clsCommon.GetRoundAmt(decAfterTax)

        fParent._decGrossAmount = decGross
        fParent._decSvcChgAmt = decSvcBase
        fParent._decGovTaxAmt = decTaxBase
        fParent._decGrossBeforeTaxAmount = decBeforeTax
        fParent._decGrossAfterTaxAmount = decAfterTax
        fParent._decRoundAmount = decRound
        fParent._bTaxError = bTaxError

        Dim szTax As String = (decSvcFee + decTaxFee + decSST).ToString("#,##0.00;-#,##0.00")
        Dim szTotal As String = decRound.ToString("#,##0.00;-#,##0.00")
        Dim szCst As String = If(dtOdrHdr.Rows.Count > 0, CStr(dtOdrHdr.Rows(0)("cstDispName") & ""), "")
        If lbTaxFee IsNot Nothing Then lbTaxFee.Text = szTax
        If lbTotal IsNot Nothing Then lbTotal.Text = szTotal
        If lbDisc IsNot Nothing Then lbDisc.Text = decDisc.ToString("#,##0.00;-#,##0.00")
        If lbChrg IsNot Nothing Then lbChrg.Text = decChrg.ToString("#,##0.00;-#,##0.00")
        If lbCst IsNot Nothing Then lbCst.Text = szCst
        If lbQty IsNot Nothing Then lbQty.Text = dblQty.ToString("##0.####")

        If dgLV IsNot Nothing Then dgLV.Invalidate()
        If _gfDualScreen IsNot Nothing Then _gfDualScreen.DisplayTotal(szTotal, szTax, szCst)
    End Sub
#End Region

#Region "Promotion"
    ''' <summary>
    ''' Applies the best price promotion of dtPmt that fits line drDtl now (date, time, weekday,
    ''' member-only, birthday month) and is not a buy-x-free scheme: a fixed price, or a percent off
    ''' when the promotion says to use a discount; price-book promotions take the tier of the
    ''' highest quantity the line reaches. The price before the promotion is kept in odrdtlOrgPrice.
    ''' bReversePrice first puts that price back, so a changed customer gets the right price. A
    ''' birthday promotion that is applied sets nBirthdayClaim to 2.
    ''' </summary>
    Public Shared Sub DoPromotion(ByVal fParent As Object, ByVal dtPmt As DataTable, ByVal stoitmid As Integer, ByVal mnitmid As Integer, ByVal szPriceName As String,
                                  ByVal drRef As DataRow, ByVal drDtl As DataRow, ByVal bIsMmrPmt As Boolean, ByVal bReversePrice As Boolean,
                                  ByVal cstid As Integer, ByRef nBirthdayClaim As Integer)
        If drDtl Is Nothing OrElse drDtl.RowState = DataRowState.Deleted Then Exit Sub
        Dim dt As DataTable = drDtl.Table
        Dim bHasOrg As Boolean = dt.Columns.Contains("odrdtlOrgPrice")
        If CInt(mdUtil.mdVal(drDtl("odrdtlLineType"))) = enumTrnDtlLineType.LineMnCustomPrice Then Exit Sub
        If mdUtil.mdVal(drDtl("odrdtlQtyPaid")) > 0 Then Exit Sub
        If dt.Columns.Contains("odrdtlReadOnly") AndAlso drDtl("odrdtlReadOnly") IsNot DBNull.Value AndAlso CBool(drDtl("odrdtlReadOnly")) Then Exit Sub

        If bReversePrice AndAlso bHasOrg AndAlso drDtl("odrdtlOrgPrice") IsNot DBNull.Value Then
            drDtl("odrdtlPrice") = drDtl("odrdtlOrgPrice")
            drDtl("odrdtlOrgPrice") = DBNull.Value
        End If
        If dtPmt Is Nothing OrElse dtPmt.Rows.Count = 0 OrElse Not dtPmt.Columns.Contains("pmtschdItmPricingType") Then Exit Sub

        Dim decOrgPrice As Decimal = If(bHasOrg AndAlso drDtl("odrdtlOrgPrice") IsNot DBNull.Value, CDec(drDtl("odrdtlOrgPrice")), CDec(mdUtil.mdVal(drDtl("odrdtlPrice"))))
        Dim dblQty As Double = mdUtil.mdVal(drDtl("odrdtlQty"))
        Dim nCatid As Integer = CInt(mdUtil.mdVal(drDtl("catitmid")))
        Dim dtNow As Date = Now

        Dim decBest As Decimal = decOrgPrice
        Dim bFound As Boolean = False, bBirthday As Boolean = False
        For Each drP As DataRow In dtPmt.Rows
            If CInt(mdUtil.mdVal(drP("pmtschdrefid"))) <> 0 Then Continue For ' buy-x-free schemes: DoBuyFreePmt
            If Not CBool(mdUtil.mdVal(drP("pmtschdhdrActive"))) Then Continue For
            If CBool(mdUtil.mdVal(drP("pmtschdhdrIsMbrPmt"))) AndAlso Not bIsMmrPmt Then Continue For
            Dim bBirthdayPmt As Boolean = dtPmt.Columns.Contains("pmtschdhdrBirthdayMonth") AndAlso CBool(mdUtil.mdVal(drP("pmtschdhdrBirthdayMonth")))
            If bBirthdayPmt AndAlso (cstid <= 1 OrElse nBirthdayClaim < 1) Then Continue For
            If Not IsPmtTimeValid(drP, dtNow) Then Continue For
            If Not IsPmtItem(drP, mnitmid, stoitmid, nCatid, drDtl) Then Continue For

            Dim decPrice As Decimal
            Dim bUseDisc As Boolean
            If CInt(mdUtil.mdVal(drP("pmtschdItmPricingType"))) = 2 Then
                Dim nTier As Integer = 0
                For t As Integer = 1 To 4
                    Dim dblTierQty As Double = mdUtil.mdVal(drP("pmtschdItmPriceBookQty" & t))
                    If dblTierQty > 0 AndAlso dblQty >= dblTierQty Then nTier = t
                Next
                If nTier = 0 Then Continue For
                decPrice = mdUtil.mdVal(drP("pmtschdItmPriceBookPrice" & nTier))
                bUseDisc = CBool(mdUtil.mdVal(drP("pmtschdItmPriceBookUseDiscount")))
            Else
                decPrice = mdUtil.mdVal(drP("pmtschdItmSinglePrice"))
                bUseDisc = CBool(mdUtil.mdVal(drP("pmtschdItmSinglePriceUseDiscount")))
            End If
            If bUseDisc Then decPrice = Math.Round(decOrgPrice - decOrgPrice * decPrice / 100, 2, MidpointRounding.AwayFromZero)
            If decPrice < 0 Then decPrice = 0
            If Not bFound OrElse decPrice < decBest Then
                decBest = decPrice
                bFound = True
                bBirthday = bBirthdayPmt
            End If
        Next

        If bFound AndAlso decBest <> decOrgPrice Then
            If bHasOrg Then drDtl("odrdtlOrgPrice") = decOrgPrice
            drDtl("odrdtlPrice") = decBest
            If bBirthday Then nBirthdayClaim = 2
        ElseIf bHasOrg AndAlso drDtl("odrdtlOrgPrice") IsNot DBNull.Value Then
            drDtl("odrdtlPrice") = drDtl("odrdtlOrgPrice")
            drDtl("odrdtlOrgPrice") = DBNull.Value
        End If
    End Sub

    ''' <summary>Inside the date range (end date counting whole), the daily time window (equal times: all day) and on a weekday bit (Monday 1 ... Sunday 64).</summary>
    Private Shared Function IsPmtTimeValid(ByVal drP As DataRow, ByVal dtNow As Date) As Boolean
        If drP("pmtschdhdrDateFrom") IsNot DBNull.Value AndAlso CDate(drP("pmtschdhdrDateFrom")) > dtNow Then Return False
        If drP("pmtschdhdrDateTo") IsNot DBNull.Value AndAlso CDate(drP("pmtschdhdrDateTo")).Date.AddDays(1) <= dtNow Then Return False
        If drP("pmtschdhdrTimeFrom") IsNot DBNull.Value AndAlso drP("pmtschdhdrTimeTo") IsNot DBNull.Value Then
            Dim tFrom As TimeSpan = CDate(drP("pmtschdhdrTimeFrom")).TimeOfDay, tTo As TimeSpan = CDate(drP("pmtschdhdrTimeTo")).TimeOfDay
            If tFrom.Hours <> tTo.Hours OrElse tFrom.Minutes <> tTo.Minutes Then
                If dtNow.TimeOfDay < tFrom OrElse dtNow.TimeOfDay > tTo Then Return False
            End If
        End If
        Dim nDOW As Integer = CInt(mdUtil.mdVal(drP("pmtschdhdrDOW")))
        Dim nDay As Integer = dtNow.DayOfWeek
        If nDay = 0 Then nDay = 7
        Return (nDOW And (1 << (nDay - 1))) <> 0
    End Function

    ''' <summary>The promotion covers the line by menu item, menu category, stock item, stock category, item type or item group, or all items.</summary>
    Private Shared Function IsPmtItem(ByVal drP As DataRow, ByVal mnitmid As Integer, ByVal stoitmid As Integer, ByVal nCatid As Integer, ByVal drDtl As DataRow) As Boolean
        If drP.Table.Columns.Contains("pmtschdAllItem") AndAlso CInt(mdUtil.mdVal(drP("pmtschdAllItem"))) <> 0 Then Return True
        If mnitmid > 0 AndAlso CInt(mdUtil.mdVal(drP("mnitmid"))) = mnitmid Then Return True
        If mnitmid > 0 AndAlso nCatid > 0 AndAlso CInt(mdUtil.mdVal(drP("mncatid"))) = nCatid Then Return True
        If stoitmid > 0 AndAlso CInt(mdUtil.mdVal(drP("stoitmid"))) = stoitmid Then Return True
        If stoitmid > 0 AndAlso nCatid > 0 AndAlso CInt(mdUtil.mdVal(drP("stoitmCatid"))) = nCatid Then Return True
        Dim dt As DataTable = drDtl.Table
        If dt.Columns.Contains("itmtypeid") AndAlso CInt(mdUtil.mdVal(drDtl("itmtypeid"))) > 0 AndAlso CInt(mdUtil.mdVal(drP("itmtypeid"))) = CInt(mdUtil.mdVal(drDtl("itmtypeid"))) Then Return True
        If dt.Columns.Contains("itmgrpid") AndAlso CInt(mdUtil.mdVal(drDtl("itmgrpid"))) > 0 AndAlso CInt(mdUtil.mdVal(drP("itmgrpid"))) = CInt(mdUtil.mdVal(drDtl("itmgrpid"))) Then Return True
        Return False
    End Function
#End Region

#Region "Retail item"
    ''' <summary>
    ''' The stock item to sell: by id (any state for a refund, else active and for sale), else by
    ''' code: with bItemCode only the item code, otherwise the barcode, PLU or item code, then a
    ''' unit barcode (szUnit, dblUomRate and decUomPrice then give that unit). Nothing when none.
    ''' </summary>
    Friend Shared Function FindStoItm(ByVal stoitmid As Integer, ByVal szCode As String, ByVal bItemCode As Boolean, ByVal bRefund As Boolean,
                                      ByRef szUnit As String, ByRef dblUomRate As Double, ByRef decUomPrice As Decimal) As DataRow
        Dim dt As New DataTable
        szUnit = "" : dblUomRate = 1 : decUomPrice = 0
        Dim szActive As String = If(bRefund, "", " AND stoitmActive=1 AND stoitmCanSell=1")
        If stoitmid > 0 Then
            mdSQLFillParam("SELECT * FROM VStoItmAcc WHERE stoitmid=@id" & szActive, dt, "@id", stoitmid)
        ElseIf szCode <> "" Then
            If bItemCode Then
                mdSQLFillParam("SELECT * FROM VStoItmAcc WHERE stoitmCode=@c" & szActive, dt, "@c", szCode)
            Else
                mdSQLFillParam("SELECT * FROM VStoItmAcc WHERE (stoitmBarCode=@c OR stoitmPLU=@c OR stoitmCode=@c)" & szActive &
                               " ORDER BY CASE WHEN stoitmBarCode=@c THEN 0 WHEN stoitmPLU=@c THEN 1 ELSE 2 END", dt, "@c", szCode)
                If dt.Rows.Count = 0 Then
                    Dim dtUom As New DataTable
                    mdSQLFillParam("SELECT stoitmid, stoitmuomUnit, stoitmuomRate, stoitmuomPrice FROM VStoItmUom WHERE stoitmuomBarCode=@c AND ISNULL(stoitmuomActive,1)=1", dtUom, "@c", szCode)
                    If dtUom.Rows.Count > 0 Then
                        dt = New DataTable
                        mdSQLFillParam("SELECT * FROM VStoItmAcc WHERE stoitmid=@id" & szActive, dt, "@id", CInt(dtUom.Rows(0)("stoitmid")))
                        szUnit = CStr(dtUom.Rows(0)("stoitmuomUnit") & "")
                        dblUomRate = If(mdUtil.mdVal(dtUom.Rows(0)("stoitmuomRate")) = 0, 1, mdUtil.mdVal(dtUom.Rows(0)("stoitmuomRate")))
                        decUomPrice = CDec(mdUtil.mdVal(dtUom.Rows(0)("stoitmuomPrice")))
                    End If
                End If
            End If
        End If
        If dt.Rows.Count = 0 Then Return Nothing
        Return dt.Rows(0)
    End Function

    ''' <summary>A new order line of stock item drSto (not yet added to dtOdrDtl), with every other column at its empty value.</summary>
    Friend Shared Function NewStoItmRow(ByVal dtOdrDtl As DataTable, ByVal drSto As DataRow, ByVal dblQty As Double, ByVal decPrice As Decimal) As DataRow
        Dim dr As DataRow = dtOdrDtl.NewRow
        For Each col As DataColumn In dtOdrDtl.Columns
            If col.DataType Is GetType(String) Then
                dr(col) = ""
            ElseIf col.DataType Is GetType(Boolean) Then
                dr(col) = False
            ElseIf col.DataType IsNot GetType(DateTime) Then
                dr(col) = 0
            End If
        Next
        Dim dtSto As DataTable = drSto.Table
        Dim SetCol = Sub(szCol As String, oValue As Object)
                         If dtOdrDtl.Columns.Contains(szCol) Then dr(szCol) = If(oValue Is Nothing, DBNull.Value, oValue)
                     End Sub
        Dim GetSto = Function(szCol As String) As Object
                         If dtSto.Columns.Contains(szCol) Then Return drSto(szCol)
                         Return DBNull.Value
                     End Function
        SetCol("Barcode", If(CStr(GetSto("stoitmBarCode") & "") <> "", GetSto("stoitmBarCode"), GetSto("stoitmCode") & ""))
        SetCol("odrdtlDesp1", CStr(drSto("stoitmName")))
        SetCol("odrdtlDisp", CStr(drSto("stoitmName")))
        SetCol("odrdtlQty", dblQty)
        SetCol("odrdtlPrice", decPrice)
        SetCol("stoitmid", drSto("stoitmid"))
        SetCol("catitmid", CInt(mdUtil.mdVal(GetSto("stoitmCatid"))))
        SetCol("ktnid", CInt(mdUtil.mdVal(GetSto("ktnid"))))
        SetCol("itmgrpid", CInt(mdUtil.mdVal(GetSto("itmgrpid"))))
        SetCol("itmtypeid", CInt(mdUtil.mdVal(GetSto("itmtypeid"))))
        SetCol("odrdtlKtnEnd", Not CBool(mdUtil.mdVal(GetSto("stoitmCanPrint"))))
        SetCol("odrdtlLineType", CInt(enumTrnDtlLineType.LineSto))
        SetCol("odrdtlCreateUser", glUsrName)
        SetCol("odrdtlIsSvcChg", CBool(mdUtil.mdVal(GetSto("stoitmSvcChg"))))
        SetCol("odrdtlIsGovTax", CBool(mdUtil.mdVal(GetSto("stoitmGovTax"))))
        SetCol("odrdtlPointRedeem", CInt(mdUtil.mdVal(GetSto("stoitmPointRedeem"))))
        SetCol("odrdtlUomRate", 1)
        If gbUseSST Then
            SetCol("odrdtlSSTCode", GetSto("sstaccCode") & "")
            SetCol("odrdtlSSTPercent", mdUtil.mdVal(GetSto("sstaccPercent")))
        ElseIf gbUseGST Then
            SetCol("odrdtlSSTCode", GetSto("stoitmGSTSpyCode") & "")
            SetCol("odrdtlSSTPercent", mdUtil.mdVal(GetSto("stoitmGSTSpyPercent")))
        End If
        SetCol("odrdtlClassificationCode", If(GetSto("stoitmClassificationCode") Is DBNull.Value, "022", GetSto("stoitmClassificationCode")))
        SetCol("odrdtlPmtCheck", CInt(enumCheckPromo.NoPromo))
        For Each szCol As String In {"odrdtlKtnTime", "odrdtlCreateTime", "odrdtlOrgPrice", "pmtschdrefid", "odrdtlReadOnly"}
            SetCol(szCol, DBNull.Value)
        Next
        Return dr
    End Function

    ''' <summary>
    ''' The quantity and unit price of a retail sale of drSto: decQty when given (else 1); the
    ''' price given (bPriceIsAmount: it is the amount of the whole quantity, as on a scale label),
    ''' else the unit's price, else the item's price.
    ''' </summary>
    Friend Shared Sub GetSaleQtyPrice(ByVal drSto As DataRow, ByVal decQty As Decimal, ByVal decPrice As Decimal, ByVal bPriceIsAmount As Boolean, ByVal decUomPrice As Decimal,
                                      ByRef dblQty As Double, ByRef decUnitPrice As Decimal)
        dblQty = If(decQty = 0, 1, CDbl(decQty))
        If decPrice <> 0 Then
            decUnitPrice = If(bPriceIsAmount AndAlso decQty <> 0, Math.Round(decPrice / decQty, 4), decPrice)
        ElseIf decUomPrice <> 0 Then
            decUnitPrice = decUomPrice
        Else
            decUnitPrice = CDec(mdUtil.mdVal(drSto("stoitmPrice")))
        End If
    End Sub

    ''' <summary>The line the selected grid row shows is a promotion's free item, which may not be changed.</summary>
    Friend Shared Function IsReadOnlyRow(ByVal fParent As Form, ByVal dgLV As DataGridView) As Boolean
        If dgLV.SelectedRows.Count = 0 OrElse dgLV.SelectedRows(0).DataBoundItem Is Nothing Then Return False
        Dim dr As DataRow = CType(dgLV.SelectedRows(0).DataBoundItem, DataRowView).Row
        If Not dr.Table.Columns.Contains("odrdtlReadOnly") OrElse dr("odrdtlReadOnly") Is DBNull.Value OrElse Not CBool(dr("odrdtlReadOnly")) Then Return False
        dlgMsgBox.ShowMsg(fParent, mdTools.mdGetLangString("Global", "PromotionItemCannotChange", "Promotion item. Cannot change."), MsgBoxStyle.OkOnly)
        Return True
    End Function

    ''' <summary>
    ''' A supervisor lets the cashier go on: who approved (szUser) and how (nVerifyMethod, as the
    ''' login dialog reports it). False when nobody approves.
    ''' </summary>
    Friend Shared Function AskPermission(ByVal fParent As Form, ByRef szUser As String, ByRef nVerifyMethod As Integer) As Boolean
        Dim f As New frmTimeAttLog(clsTimeAtt.enumType.UserLevel, clsTimeAtt.enumLvlType.Non, 0L)
        f.ShowDialog(fParent)
        If f._szUserName = "" Then Return False
        szUser = f._szUserName
        nVerifyMethod = f._nVerifyMethod
        Return True
    End Function

    ''' <summary>
    ''' A price under the item's minimum price needs a supervisor, who is returned in szUser and
    ''' nVerifyMethod; True when the price may be used.
    ''' </summary>
    Friend Shared Function IsPriceAllowed(ByVal fParent As Form, ByVal stoitmid As Integer, ByVal decNewPrice As Decimal, ByRef szUser As String, ByRef nVerifyMethod As Integer) As Boolean
        Dim decMin As Decimal = CDec(mdUtil.mdVal(mdSQLScalarParam("SELECT stoitmMinPrice FROM VStoItmAcc WHERE stoitmid=@id", "@id", stoitmid)))
        If decMin <= 0 OrElse decNewPrice >= decMin Then Return True
        If dlgMsgBox.ShowMsg(fParent, mdTools.mdGetLangString("Global", "PriceLowerThanMinPrice", "Price is lower than the minimum price ") & decMin.ToString("#,##0.00") & ".", MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Return False
        Return AskPermission(fParent, szUser, nVerifyMethod)
    End Function
#End Region

End Class
