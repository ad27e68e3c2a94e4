''' <summary>
''' Takes one incoming web scan-and-order, made of the first row of ListOfTrnHdr and its
''' ListOfTrnDtl lines, and merges it into the local order for its table or takeaway number.
''' DoSendOrder first chooses whether the order is only held ("Order") or sent to the kitchen
''' ("Send"). It bases this on the setting flags, the takeaway number, full payment and
''' IsTableExists. It then loads the current order through clsMain.GetTableInfo and appends this web
''' order's reference, contact and payment data to that header. It builds one detail row per web
''' line, using GetNextMnCmbGpID for combo group numbers and InsertItemDiscount for a delivery
''' charge line. IsOrderExists and a comma-wrapped reference check stop the same web order being
''' written twice. After clsDBExec.SendSaveOrder succeeds, the loaded lines are reported back,
''' "Send" orders are printed to the kitchen, and a fully paid "Send" order is settled through
''' SaveCash.
''' </summary>
Public Class clsEOrder
    ''' <summary>
    ''' Scans every row already in dtOdrDtl, including lines loaded from the existing table order,
    ''' for the highest odrdtlCmbGp and returns one more, so a new combo never reuses a group number
    ''' already on the order. An empty table gives 1; groups 0, 2 and 3 give 4.
    ''' </summary>
    Private Function GetNextMnCmbGpID(dtOdrDtl As DataTable) As Integer
        Dim nMxGpID As Integer = 0
        For i = 0 To dtOdrDtl.Rows.Count - 1
            If dtOdrDtl.Rows(i).Item("odrdtlCmbGp") > nMxGpID Then
                nMxGpID = dtOdrDtl.Rows(i).Item("odrdtlCmbGp")
            End If
        Next
        Return nMxGpID + 1
    End Function
    ''' <summary>
    ''' Returns True when the order is skipped (not scan-and-order, or no table number) or saved,
    ''' and False when table info can't be loaded, the web order is already on file, the save fails
    ''' or an exception occurs. A failed SaveCash after a successful save still returns True, with
    ''' only ErrorMessage set.
    ''' </summary>
    Public Function DoSendOrder(dsWeb As DataSet, lEorderSetting As mdConst.enumEOrder_Setting, ByRef ErrorMessage As String) As Boolean
        Dim dtOdrHdr As New DataTable
        Dim dtOdrDtl As New DataTable
        Dim dtOdrDtlRowVer As New DataTable
        Dim dtTrnHdr As New DataTable
        Dim ErrMsg As String = ""
        Dim nTotalDuration As Integer = 0
        Dim ktnDocIDs As New List(Of Integer)
        Dim orderRefId As String = ""
        Dim lastCatId As Integer = 0
        Dim lastCmbGpID As Integer = 0
        Dim sOrderType As String = ""
        Dim strOrderNo As String = ""
        Dim orderIsFullPay As Boolean = False
        Try
            ' Rows(0) throws on an empty table; the Catch below turns that into a False return
            ' with the exception message.
            Dim rwOdr As DataRow = dsWeb.Tables("ListOfTrnHdr").Rows(0) 'always 1 row (only 1 order)
            If rwOdr.Item("mw") <> mdConst.enumEOrder_SchdType.ScanAndOrder Then
                Return True 'no process of this
            End If
            ' lz becomes strOrderNo, the number that IsTableExists and GetTableInfo work with;
            ' exactly "TA" (after trim and upper-casing) takes the takeaway lookup below.
            If rwOdr.Item("lz") = "" Then
                Return True 'no table is set
            End If
            clsMain.InitListItem(dtOdrDtl, dtOdrDtlRowVer, dtOdrHdr, dtTrnHdr)
            strOrderNo = rwOdr.Item("lz")
            ' Full payment needs oj above zero and equal to lh, the amount later added as paid
            ' money and as the received amount. For example oj = 25.50 with lh = 25.50 is full
            ' pay, while oj = 0 never is, even when lh is also 0.
            If rwOdr.Item("oj") > 0 AndAlso rwOdr.Item("oj") = rwOdr.Item("lh") Then
                orderIsFullPay = True
            End If
            ' The first matching branch wins. With the ScanAndOrderSentToKtn bit clear every order
            ' is held, and with SentToKtnWhenTableExists clear every order is sent. With both bits
            ' set, table "7", no full payment and no TTblPos row for "7", the result is "Order".
            If (lEorderSetting And mdConst.enumEOrder_Setting.ScanAndOrderSentToKtn) = 0 Then
                sOrderType = "Order"
            ElseIf (lEorderSetting And mdConst.enumEOrder_Setting.SentToKtnWhenTableExists) = 0 Then
                sOrderType = "Send"
            ElseIf strOrderNo.Trim.ToUpper = "TA" Then
                sOrderType = "Send"
            ElseIf orderIsFullPay Then
                sOrderType = "Send"
            ElseIf IsTableExists(strOrderNo) Then
                sOrderType = "Send"
            Else
                sOrderType = "Order"
            End If
            ' For takeaway, GetTableInfo is called with an empty table number and True, and the
            ' order number it returns is reused as the table number. A held order gets "#" in
            ' front, so a returned "A12" becomes "#A12" in both odrhdrOrderNo and TableNo.
            If strOrderNo.Trim.ToUpper = "TA" Then
                If clsMain.GetTableInfo(orderIsFullPay, "", True, dtOdrHdr, dtOdrDtl, dtOdrDtlRowVer) = False Then Return False
                strOrderNo = If(sOrderType = "Order", "#", "") & dtOdrHdr.Rows(0)("odrhdrOrderNo")
                dtOdrHdr.Rows(0)("odrhdrOrderNo") = strOrderNo
                dtOdrHdr.Rows(0)("TableNo") = strOrderNo
            Else
                ' The prefix is added before the lookup, so held and fully paid orders are looked
                ' up under their own keys: table "7" held becomes "#7", fully paid and sent
                ' becomes "_7", and otherwise stays "7".
                If sOrderType = "Order" Then
                    strOrderNo = "#" & strOrderNo
                ElseIf orderIsFullPay Then
                    strOrderNo = "_" & strOrderNo
                End If
                Dim bGotTableInfo As Boolean = clsMain.GetTableInfo(orderIsFullPay, strOrderNo, False, dtOdrHdr, dtOdrDtl, dtOdrDtlRowVer) 'initial value
                ' The order number is re-read from the header row GetTableInfo filled, before its
                ' result is checked.
                strOrderNo = dtOdrHdr.Rows(0)("odrhdrOrderNo")
                If bGotTableInfo = False Then Return False
            End If

            ' lf is the web order reference. When a saved header already lists it, the web side
            ' gets its end date set and nothing is saved.
            If IsOrderExists(rwOdr.Item("lf")) Then
                clsApiSvc.SetTrnHdrDate(rwOdr.Item("lf").ToString, mdConst.enumEOrder_SetTransDate.EndDate)
                Return False 'Already write by another thread
            End If

            Dim rwOdrHdr As DataRow = dtOdrHdr.Rows(0)

            ' DBNull fields become "" so that the string comparisons and += appends below can run
            ' on them.
            If IsDBNull(rwOdrHdr.Item("odrhdrEodrRefid")) Then rwOdrHdr.Item("odrhdrEodrRefid") = ""
            If IsDBNull(rwOdrHdr.Item("odrhdrEodrName")) Then rwOdrHdr.Item("odrhdrEodrName") = ""
            If IsDBNull(rwOdrHdr.Item("odrhdrEodrEmail")) Then rwOdrHdr.Item("odrhdrEodrEmail") = ""
            If IsDBNull(rwOdrHdr.Item("odrhdrEodrPhone")) Then rwOdrHdr.Item("odrhdrEodrPhone") = ""

            ' Checks again against the header just loaded, since that table order may already
            ' carry this reference. Wrapping both sides in commas matches whole ids only: "12,345"
            ' becomes ",12,345,", which contains ",345," but not ",34,". A match leaves through
            ' the exit label and returns False.
            If ("," & rwOdrHdr.Item("odrhdrEodrRefid").ToString & ",").Contains("," & rwOdr.Item("lf").ToString & ",") Then GoTo DoSendOrder_Exit_Label 'Already write by another thread (special case for checking)
            ' References build up as a comma list, so several web orders can land on one table
            ' order: "12" plus 345 gives "12,345", and an empty list gives "345".
            If rwOdrHdr.Item("odrhdrEodrRefid") <> "" Then rwOdrHdr.Item("odrhdrEodrRefid") += ","
            rwOdrHdr.Item("odrhdrEodrRefid") += rwOdr.Item("lf").ToString

            ' Pax and customer are overwritten with this web order's values, unlike the contact
            ' fields below, which accumulate.
            rwOdrHdr.Item("odrhdrPax") = rwOdr.Item("ot")

            rwOdrHdr.Item("cstid") = rwOdr.Item("m")
            rwOdrHdr.Item("cstDispName") = clsMain.GetCustomerName(rwOdr.Item("m"))

            ' Name, email and phone are each appended with ", " after any earlier value, so
            ' "first" plus "second" gives "first, second". An empty incoming value leaves the
            ' field as it was.
            If rwOdr.Item("ez") <> "" Then
                If rwOdrHdr.Item("odrhdrEodrName") <> "" Then rwOdrHdr.Item("odrhdrEodrName") += ", "
                rwOdrHdr.Item("odrhdrEodrName") += rwOdr.Item("ez").ToString
            End If
            If rwOdr.Item("ly") <> "" Then
                If rwOdrHdr.Item("odrhdrEodrEmail") <> "" Then rwOdrHdr.Item("odrhdrEodrEmail") += ", "
                rwOdrHdr.Item("odrhdrEodrEmail") += rwOdr.Item("ly").ToString
            End If
            If rwOdr.Item("y") <> "" Then
                If rwOdrHdr.Item("odrhdrEodrPhone") <> "" Then rwOdrHdr.Item("odrhdrEodrPhone") += ", "
                rwOdrHdr.Item("odrhdrEodrPhone") += rwOdr.Item("y").ToString
            End If

            rwOdrHdr.Item("odrhdrDvAddr") = rwOdr.Item("en")
            rwOdrHdr.Item("odrhdrDvMemo") = rwOdr.Item("dy")
            rwOdrHdr.Item("odrhdrEodrEnd") = 1

            ' The trimmed oa value is appended to odrhdrEodrRefNo as a comma list in the same way
            ' as the reference id, but with no duplicate check.
            If IsDBNull(rwOdrHdr.Item("odrhdrEodrRefNo")) Then rwOdrHdr.Item("odrhdrEodrRefNo") = ""
            If rwOdrHdr.Item("odrhdrEodrRefNo") <> "" Then rwOdrHdr.Item("odrhdrEodrRefNo") += ","
            rwOdrHdr.Item("odrhdrEodrRefNo") += rwOdr.Item("oa").ToString.Trim

            ' Paid amounts add up across web orders on the same table, with DBNull taken as 0: 10
            ' already recorded plus lh = 15.5 gives 25.5.
            If mdVal(rwOdr.Item("lh")) > 0 Then
                'paid 
                If IsDBNull(rwOdrHdr.Item("odrhdrMoney2")) Then rwOdrHdr.Item("odrhdrMoney2") = 0
                rwOdrHdr.Item("odrhdrMoney2") += mdVal(rwOdr.Item("lh"))
            End If


            ' Builds one new detail row per web line. A line with both lu and lv zero is skipped
            ' but still uses up its i, so odrdtlIndex can have gaps, and its lk is not reported as
            ' loaded.
            For i = 0 To dsWeb.Tables("ListOfTrnDtl").Rows.Count - 1
                Dim rwOdrDtl As DataRow = dsWeb.Tables("ListOfTrnDtl").Rows(i)
                'all may be empty items
                If rwOdrDtl.Item("lu") = 0 AndAlso rwOdrDtl.Item("lv") = 0 Then
                    Continue For
                End If

                Dim nCatId As Integer = 0
                Dim rwOdrDtlRowVer As DataRow = dtOdrDtl.NewRow

                'Pattern start from 1   1=group  2/3/4 = cmb  5 = con
                'OdrDtlType 2 = Combo Item
                'OdrDtlType 3 = Modifier
                'OdrDtlType 4 = LessRm or AddRm
                'OdrDtlType 5 = ExtraCharges

                If CInt(rwOdrDtl.Item("ss")) = 0 Then
                    lastCmbGpID = 0
                ElseIf lastCatId <> CInt(rwOdrDtl.Item("ss")) Then
                    lastCatId = rwOdrDtl.Item("ss")
                    lastCmbGpID = GetNextMnCmbGpID(dtOdrDtl)
                End If

                ' Takeaway is decided per line: the raw lz starting with "TA" counts even for
                ' numbers such as "TA5", which did not take the takeaway lookup path above. A
                ' remark that carries the takeaway property code also counts, and PropRemoveCode
                ' is then called on the remark before it is stored.
                Dim isTakeAwayOrder As Boolean = False
                Dim sRmk As String = rwOdrDtl.Item("lm")
                If rwOdr.Item("lz").ToString.StartsWith("TA") Then
                    isTakeAwayOrder = True
                End If
                If clsCommon.PropIsContainCode(sRmk, mdConst.EOrderPropTakeAwayName) Then
                    isTakeAwayOrder = True
                    clsCommon.PropRemoveCode(sRmk, mdConst.EOrderPropTakeAwayName)
                End If

                ' lu is the menu item and lv the stock item. When GetItemInfo returns Nothing, the
                ' line is stored as an open item built from the web's own name, remark and tax
                ' fields.
                Dim dt As DataTable = clsMain.GetItemInfo(rwOdrDtl.Item("lu"), rwOdrDtl.Item("lv"))

                If Not dt Is Nothing Then
                    ' A menu line takes its name, kitchen, duration and tax flags from the menu
                    ' item, and its category from mncatid when that column exists. The web remark
                    ' and the kz text go into Desp2 and Desp3.
                    If rwOdrDtl.Item("lu") > 0 Then
                        If nCatId = 0 Then
                            If dt.Columns.Contains("mncatid") Then nCatId = dt.Rows(0).Item("mncatid")
                        End If
                        rwOdrDtlRowVer.Item("odrdtlDesp1") = dt.Rows(0).Item("mnitmName")
                        rwOdrDtlRowVer.Item("odrdtlDesp2") = sRmk
                        rwOdrDtlRowVer.Item("odrdtlDesp3") = rwOdrDtl.Item("kz")
                        rwOdrDtlRowVer.Item("stoitmid") = rwOdrDtl.Item("lv")
                        rwOdrDtlRowVer.Item("catitmid") = nCatId
                        rwOdrDtlRowVer.Item("ktnid") = dt.Rows(0).Item("ktnid")
                        rwOdrDtlRowVer.Item("mnitmid") = rwOdrDtl.Item("lu")
                        ' sr = 0 is stored as line type 1 and any other sr is kept. sr = 5 also
                        ' marks the line as a combo parent.
                        rwOdrDtlRowVer.Item("odrdtlLineType") = If(CInt(rwOdrDtl.Item("sr")) = 0, 1, CInt(rwOdrDtl.Item("sr")))
                        rwOdrDtlRowVer.Item("odrdtlCmbParent") = If(rwOdrDtl.Item("sr") = 5, True, False)
                        rwOdrDtlRowVer.Item("odrdtlCmbGp") = lastCmbGpID
                        If dt.Rows(0).Item("mnitmDuration") IsNot DBNull.Value Then
                            rwOdrDtlRowVer.Item("odrdtlDuration") = dt.Rows(0).Item("mnitmDuration")
                        End If
                        rwOdrDtlRowVer.Item("odrdtlIsSvcChg") = dt.Rows(0).Item("mnitmSvcChg")
                        rwOdrDtlRowVer.Item("odrdtlIsGovTax") = dt.Rows(0).Item("mnitmGovTax")
                        ' A null classification code falls back to "022", the same default the
                        ' stock, open-item and charge lines below use.
                        rwOdrDtlRowVer.Item("odrdtlClassificationCode") = If(dt.Rows(0).Item("mnitmClassificationCode") Is DBNull.Value, "022", dt.Rows(0).Item("mnitmClassificationCode"))
                        rwOdrDtlRowVer.Item("odrdtlKtnEnd") = False
                    Else
                        If nCatId = 0 Then
                            If dt.Columns.Contains("stoitmCatid") Then nCatId = dt.Rows(0).Item("stoitmCatid")
                        End If
                        rwOdrDtlRowVer.Item("odrdtlDesp1") = dt.Rows(0).Item("stoitmName")     'mnitmName (just put into odrdtlDesp1)
                        rwOdrDtlRowVer.Item("odrdtlDesp2") = ""
                        rwOdrDtlRowVer.Item("odrdtlDesp3") = ""
                        rwOdrDtlRowVer.Item("stoitmid") = rwOdrDtl.Item("lv")
                        rwOdrDtlRowVer.Item("catitmid") = nCatId
                        rwOdrDtlRowVer.Item("ktnid") = dt.Rows(0).Item("ktnid")   'for group all setto same kitchen
                        rwOdrDtlRowVer.Item("mnitmid") = rwOdrDtl.Item("lu")
                        rwOdrDtlRowVer.Item("odrdtlLineType") = mdConst.enumTrnDtlLineType.LineSto
                        rwOdrDtlRowVer.Item("odrdtlCmbParent") = False
                        rwOdrDtlRowVer.Item("odrdtlCmbGp") = 0 'combo group - TA->dtlselline?? groupid for combo to get selected line group (valid vs minmax qty) - multiple combo
                        rwOdrDtlRowVer.Item("odrdtlDuration") = 0
                        rwOdrDtlRowVer.Item("odrdtlIsSvcChg") = dt.Rows(0).Item("stoitmSvcChg")
                        rwOdrDtlRowVer.Item("odrdtlIsGovTax") = dt.Rows(0).Item("stoitmGovTax")
                        rwOdrDtlRowVer.Item("odrdtlClassificationCode") = If(dt.Rows(0).Item("stoitmClassificationCode") Is DBNull.Value, "022", dt.Rows(0).Item("stoitmClassificationCode"))
                        rwOdrDtlRowVer.Item("odrdtlKtnEnd") = Not CBool(dt.Rows(0).Item("stoitmCanPrint"))
                    End If
                Else
                    'Openitem (use lo,lp,...)
                    rwOdrDtlRowVer.Item("odrdtlDesp1") = rwOdrDtl.Item("ll")
                    rwOdrDtlRowVer.Item("odrdtlDesp2") = clsCommon.PropAddToCode(sRmk, "Open Item", 0D)
                    rwOdrDtlRowVer.Item("odrdtlDesp3") = rwOdrDtl.Item("kz")
                    rwOdrDtlRowVer.Item("stoitmid") = 0
                    rwOdrDtlRowVer.Item("catitmid") = 0
                    rwOdrDtlRowVer.Item("ktnid") = 0
                    rwOdrDtlRowVer.Item("mnitmid") = 0
                    rwOdrDtlRowVer.Item("odrdtlLineType") = mdConst.enumTrnDtlLineType.LineOpenItem
                    rwOdrDtlRowVer.Item("odrdtlCmbParent") = False
                    rwOdrDtlRowVer.Item("odrdtlCmbGp") = 0
                    rwOdrDtlRowVer.Item("odrdtlIsSvcChg") = mdVal(rwOdrDtl.Item("oe")) > 0
                    rwOdrDtlRowVer.Item("odrdtlIsGovTax") = mdVal(rwOdrDtl.Item("od")) > 0
                    rwOdrDtlRowVer.Item("odrdtlClassificationCode") = "022"
                End If
                ' A non-zero ls is shown as text in the display string; for example ls = 10 adds
                ' "10%".
                Dim strDiscPercent As String = ""
                If mdVal(rwOdrDtl.Item("ls")) <> 0 Then
                    strDiscPercent = mdVal(rwOdrDtl.Item("ls")).ToString & "%"
                End If
                rwOdrDtlRowVer.Item("odrdtlDisp") = clsMain.GenDisp(rwOdrDtlRowVer.Item("odrdtlDesp1"), rwOdrDtlRowVer.Item("odrdtlDesp2"), rwOdrDtlRowVer.Item("odrdtlDesp3"), strDiscPercent)

                ' lk, the web detail key, is stored on the row and also gathered into orderRefId
                ' below.
                rwOdrDtlRowVer.Item("odrDtlPKWeb") = rwOdrDtl.Item("lk")
                rwOdrDtlRowVer.Item("odrdtlQty") = mdVal(rwOdrDtl.Item("lo"))
                rwOdrDtlRowVer.Item("odrdtlPropAddAmt") = mdVal(rwOdrDtl.Item("lq"))
                rwOdrDtlRowVer.Item("odrdtlPropMinusAmt") = mdVal(rwOdrDtl.Item("lr"))
                rwOdrDtlRowVer.Item("odrdtlPropMinusPercent") = mdVal(rwOdrDtl.Item("ls"))
                rwOdrDtlRowVer.Item("odrdtlPrice") = mdVal(rwOdrDtl.Item("lp"))
                rwOdrDtlRowVer.Item("odrdtlLineAmt") = mdVal(rwOdrDtl.Item("lt")) ' for open item (will not use this ---> calc later when save)
                rwOdrDtlRowVer.Item("odrdtlTakeAway") = isTakeAwayOrder
                rwOdrDtlRowVer.Item("TakeAway") = If(isTakeAwayOrder, "P", "")
                rwOdrDtlRowVer.Item("odrdtlcatMaxPrice") = 0
                rwOdrDtlRowVer.Item("odrdtlBillNo") = 0
                rwOdrDtlRowVer.Item("odrdtlSpCat") = 0
                rwOdrDtlRowVer.Item("odrdtlid") = 0
                rwOdrDtlRowVer.Item("odrdtlQtyPaid") = 0
                rwOdrDtlRowVer.Item("pnthdrid") = 0
                rwOdrDtlRowVer.Item("pntdtlIndex") = 0
                ' The index follows the web line position, counting skipped lines.
                rwOdrDtlRowVer.Item("odrdtlIndex") = i + 1
                rwOdrDtlRowVer.Item("odrdtlRowVer64") = 0
                rwOdrDtlRowVer.Item("Select") = False
                rwOdrDtlRowVer.Item("odrdtlKtnTime") = DBNull.Value
                rwOdrDtlRowVer.Item("odrdtlCreateTime") = DBNull.Value
                rwOdrDtlRowVer.Item("KtnEnd") = ""
                rwOdrDtlRowVer.Item("odrdtlKtnPrepared") = False
                rwOdrDtlRowVer.Item("Prepared") = ""
                rwOdrDtlRowVer.Item("odrdtlCreateUserDocid") = 0
                rwOdrDtlRowVer.Item("odrdtlCreateUser") = mdConst.glUsrName
                rwOdrDtlRowVer.Item("odrdtlRdmPoint") = 0
                rwOdrDtlRowVer.Item("odrdtlRdmPhoneNumber") = ""
                rwOdrDtlRowVer.Item("odrdtlRdmMbinfid") = 0
                rwOdrDtlRowVer.Item("odrdtlRdmPsvid") = 0
                rwOdrDtlRowVer.Item("odrdtlSvcChgPercent") = mdVal(rwOdrDtl.Item("oe"))
                rwOdrDtlRowVer.Item("odrdtlSvcChgAmt") = mdVal(rwOdrDtl.Item("oh"))
                rwOdrDtlRowVer.Item("odrdtlSSTCode") = rwOdrDtl.Item("ow")
                rwOdrDtlRowVer.Item("odrdtlSSTPercent") = mdVal(rwOdrDtl.Item("od"))
                rwOdrDtlRowVer.Item("odrdtlSSTAmt") = mdVal(rwOdrDtl.Item("og"))
                rwOdrDtlRowVer.Item("odrdtlSvcTaxPercent") = 0
                rwOdrDtlRowVer.Item("odrdtlSvcTaxAmt") = 0
                rwOdrDtlRowVer.Item("odrdtlPointRedeem") = 0
                rwOdrDtlRowVer.Item("odrdtlUsePoint") = False

                ' Sums the durations of this web order's new lines only; the header's
                ' odrhdrDuration is then overwritten with this total rather than added to.
                If Not IsDBNull(rwOdrDtlRowVer.Item("odrdtlDuration")) Then
                    nTotalDuration += rwOdrDtlRowVer.Item("odrdtlDuration")
                End If
                'Collect the web detail ids to mark them as loaded
                If orderRefId <> "" Then
                    orderRefId += ","
                End If
                orderRefId += rwOdrDtl.Item("lk").ToString

                dtOdrDtl.Rows.Add(rwOdrDtlRowVer)
            Next

            ' A positive rs appends one delivery charge line after all item lines.
            If mdVal(rwOdr.Item("rs")) > 0 Then
                'need to add Delivery item surcharge
                InsertItemDiscount(dtOdrDtl, mdConst.enumDiscountType.DeliveryCharges, True, mdVal(rwOdr.Item("rs")))
            End If

            dtOdrHdr.Rows(0).Item("odrhdrDuration") = nTotalDuration

            ' The header and every detail row, both those loaded from the table and the new ones,
            ' are saved together. SendSaveOrder fills ktnDocIDs with the documents used for
            ' kitchen printing.
            If clsDBExec.SendSaveOrder(dtOdrHdr, dtOdrDtl, dtOdrDtlRowVer, sOrderType, mdConst.glUsrName, ErrMsg, ktnDocIDs, CType(999, mdConst.enumReceiptPaperType), "", "", True, True, "") = True Then
                If orderRefId <> "" Then clsApiSvc.SetDtlLoaded(orderRefId, True)
                If sOrderType = "Send" Then clsPrintDoc.KtnPrint(fMain, ktnDocIDs)
                If sOrderType = "Send" Then
                    If orderIsFullPay Then
                        Dim bCanSaveCash As Boolean = True
                        ' When the cashier must be open, cashier status 0 or 1 blocks settlement.
                        ' This is only logged, and the saved order stays unpaid.
                        If mdConst.gbMustOpenCash Then
                            Dim nCashierStatus As Integer = clsChrCtrl.GetCashierStatus("")
                            If nCashierStatus = 1 Or nCashierStatus = 0 Then
                                clsCommon.LogException("DoSendOrder.SaveCash.Error : Cashier not yet open. Cashier Name : '" & clsCommon.GetCashierMachineName("") & "' ", Nothing, "")
                                bCanSaveCash = False
                            End If
                        End If
                        If bCanSaveCash Then
                            ' A single settlement row records gateway payment with received amount
                            ' lh, zero change, gross rq, total lg and rounding oj. The receipt is
                            ' printed only when the ScanAndOrderPrintRcpWhenFullPayment bit is
                            ' set.
                            dtTrnHdr.Clear()
                            Dim rwTrnHdr As DataRow = dtTrnHdr.NewRow
                            rwTrnHdr.Item("trnhdrPymType") = mdConst.gnpymidPymGateway
                            rwTrnHdr.Item("trnhdrType") = mdConst.enumTrnHdrLineType.HdrLineSales
                            rwTrnHdr.Item("trnhdrTaxPercent") = 0
                            rwTrnHdr.Item("trnhdrServicePercent") = 0
                            rwTrnHdr.Item("trnhdrPymRecvAmt") = rwOdr.Item("lh")
                            rwTrnHdr.Item("trnhdrPymChgAmt") = 0
                            rwTrnHdr.Item("CardNum") = ""
                            rwTrnHdr.Item("trnhdrGrossAmt") = rwOdr.Item("rq")
                            rwTrnHdr.Item("trnhdrTotalAmt") = rwOdr.Item("lg")
                            rwTrnHdr.Item("trnhdrRoundAmt") = rwOdr.Item("oj")
                            rwTrnHdr.Item("trnhdrHide") = False
                            dtTrnHdr.Rows.Add(rwTrnHdr)
                            ' A settlement failure is logged and reported through ErrorMessage,
                            ' but the method still returns True because the order itself was
                            ' saved.
                            If SaveCash(dtOdrHdr, dtOdrDtl, dtOdrDtlRowVer, dtTrnHdr, ErrMsg, (lEorderSetting And mdConst.enumEOrder_Setting.ScanAndOrderPrintRcpWhenFullPayment) <> 0L) = False Then
                                ErrorMessage = ErrMsg
                                clsCommon.LogException("DoSendOrder.SaveCash.Error : " & ErrMsg, Nothing, "")
                            End If
                        End If
                    End If
                End If
                Return True 'success
            Else
                ErrorMessage = ErrMsg
                clsCommon.LogException("DoSendOrder.SendSaveOrder.Error : " & ErrMsg, Nothing, "")
                GoTo DoSendOrder_Exit_Label 'has error
            End If

        Catch ex As Exception
            ErrorMessage = ex.Message
            clsCommon.LogException("DoSendOrder.Error : ", ex, "")
            GoTo DoSendOrder_Exit_Label 'error
        End Try
' Shared exit for the duplicate reference, the failed save and the exception paths.
DoSendOrder_Exit_Label:
        Return False
    End Function

    ''' <summary>
    ''' Looks up a fixed stock item by code (EXTRA CHARGES, DISCOUNT or DELIVERY CHARGES) for the
    ''' given type. Other types return with no row added, and so does a lookup that finds nothing.
    ''' Otherwise it appends one row with quantity 1 and the amount as price, taking its category,
    ''' kitchen and tax settings from that stock item.
    ''' </summary>
    Private Sub InsertItemDiscount(ByRef dtOdrDtl As DataTable, nDiscountType As enumDiscountType, bIsAmount As Boolean, decAmount As Decimal)
        Dim strSearch As String
        Dim strDesp2 As String = ""
        Dim dDiscAmt As Decimal
        Dim dt As New DataTable

        If nDiscountType = enumDiscountType.ExtraCharges Then
            strSearch = "select * from VStoItmAcc where stoitmCode=N'EXTRA CHARGES'"
        ElseIf nDiscountType = enumDiscountType.Discount OrElse nDiscountType = enumDiscountType.IBPayDisc Then
            strSearch = "select * from VStoItmAcc where stoitmCode=N'DISCOUNT'"
        ElseIf nDiscountType = enumDiscountType.DeliveryCharges Then
            strSearch = "select * from VStoItmAcc where stoitmCode=N'DELIVERY CHARGES'"
        Else
            Exit Sub
        End If
        'Try to search Discount Item
        mdSqlComm.mdSQLFillData(strSearch, dt, False, Nothing)
        If dt.Rows.Count <> 0 Then
            ' Discount types are stored as negative prices and charges as positive ones: Discount
            ' 3 gives -3, and ExtraCharges 3 gives 3. Delivery always uses decAmount as given,
            ' whatever bIsAmount is.
            If bIsAmount AndAlso nDiscountType = enumDiscountType.ExtraCharges Then
                dDiscAmt = decAmount
                strDesp2 = ""
            ElseIf bIsAmount AndAlso (nDiscountType = enumDiscountType.Discount OrElse nDiscountType = enumDiscountType.IBPayDisc) Then
                dDiscAmt = -decAmount
                strDesp2 = ""
            ElseIf nDiscountType = enumDiscountType.DeliveryCharges Then
                dDiscAmt = decAmount
                strDesp2 = ""
            End If

            If dt.Rows.Count > 0 Then
                Dim drDtl As DataRow = dtOdrDtl.NewRow

                drDtl.Item("odrdtlDesp1") = dt.Rows(0).Item("stoitmName") & If(strDesp2 = "", "", " " & strDesp2)
                drDtl.Item("odrdtlDesp2") = ""
                drDtl.Item("odrdtlDesp3") = ""
                drDtl.Item("odrdtlDisp") = clsMain.GenDisp(drDtl.Item("odrdtlDesp1"), drDtl.Item("odrdtlDesp2"), drDtl.Item("odrdtlDesp3"), "")

                drDtl.Item("odrdtlPrice") = dDiscAmt
                drDtl.Item("odrdtlQty") = 1
                drDtl.Item("odrdtlTakeAway") = 0
                drDtl.Item("TakeAway") = ""
                drDtl.Item("odrdtlcatMaxPrice") = 0
                drDtl.Item("mnitmid") = 0
                drDtl.Item("catitmid") = dt.Rows(0).Item("stoitmCatid")
                drDtl.Item("odrdtlSpCat") = 0
                drDtl.Item("odrdtlBillNo") = 0
                drDtl.Item("odrdtlid") = 0
                drDtl.Item("odrdtlQtyPaid") = 0
                drDtl.Item("pnthdrid") = 0
                drDtl.Item("pntdtlIndex") = 0
                drDtl.Item("odrdtlIndex") = 0
                drDtl.Item("odrdtlRowVer64") = 0
                drDtl.Item("ktnid") = dt.Rows(0).Item("ktnid")
                drDtl.Item("stoitmid") = dt.Rows(0).Item("stoitmid")
                drDtl.Item("odrdtlKtnTime") = DBNull.Value
                drDtl.Item("odrdtlCreateTime") = DBNull.Value
                drDtl.Item("odrdtlKtnEnd") = Not CBool(dt.Rows(0).Item("stoitmCanPrint"))
                drDtl.Item("odrdtlKtnPrepared") = 0
                drDtl.Item("odrdtlCreateUserDocid") = 0
                drDtl.Item("odrdtlPropAddAmt") = 0
                drDtl.Item("odrdtlPropMinusAmt") = 0
                drDtl.Item("odrdtlPropMinusPercent") = 0
                ' Only Discount, ExtraCharges and IBPayDisc get their own line types, so a
                ' delivery charge line is stored as LineNon.
                If nDiscountType = enumDiscountType.Discount Then
                    drDtl.Item("odrdtlLineType") = enumTrnDtlLineType.LineDiscount
                ElseIf nDiscountType = enumDiscountType.ExtraCharges Then
                    drDtl.Item("odrdtlLineType") = enumTrnDtlLineType.LineExtraCharges
                ElseIf nDiscountType = enumDiscountType.IBPayDisc Then
                    drDtl.Item("odrdtlLineType") = enumTrnDtlLineType.LineIBPayDiscount
                Else
                    drDtl.Item("odrdtlLineType") = enumTrnDtlLineType.LineNon
                End If

                drDtl.Item("odrdtlCreateUser") = mdConst.glUsrName
                drDtl.Item("odrdtlCmbParent") = False
                drDtl.Item("odrdtlCmbGp") = 0
                drDtl.Item("odrdtlRdmPoint") = 0
                drDtl.Item("odrdtlRdmPhoneNumber") = ""
                drDtl.Item("odrdtlRdmMbinfid") = 0
                drDtl.Item("odrdtlRdmPsvid") = 0
                drDtl.Item("odrdtlIsSvcChg") = dt.Rows(0).Item("stoitmSvcChg")
                drDtl.Item("odrdtlIsGovTax") = dt.Rows(0).Item("stoitmGovTax")
                drDtl.Item("odrdtlDuration") = 0
                drDtl.Item("odrdtlPointRedeem") = 0
                drDtl.Item("odrdtlUsePoint") = False
                drDtl.Item("odrdtlSvcChgPercent") = 0
                drDtl.Item("odrdtlSvcChgAmt") = 0
                ' The tax code and percent come from the SST account columns when gbUseSST is set,
                ' otherwise from the GST columns when gbUseGST is set. The tax amount is always
                ' left at 0 here.
                If gbUseSST Then
                    drDtl.Item("odrdtlSSTCode") = If(dt.Rows(0).Item("sstaccCode") Is DBNull.Value, "", dt.Rows(0).Item("sstaccCode"))
                    drDtl.Item("odrdtlSSTPercent") = mdVal(dt.Rows(0).Item("sstaccPercent"))
                ElseIf gbUseGST Then
                    drDtl.Item("odrdtlSSTCode") = If(dt.Rows(0).Item("stoitmGSTSpyCode") Is DBNull.Value, "", dt.Rows(0).Item("stoitmGSTSpyCode"))
                    drDtl.Item("odrdtlSSTPercent") = mdVal(dt.Rows(0).Item("stoitmGSTSpyPercent"))
                Else
                    'only check if use SST / GST
                    drDtl.Item("odrdtlSSTCode") = ""
                    drDtl.Item("odrdtlSSTPercent") = 0
                End If
                drDtl.Item("odrdtlSSTAmt") = 0
                drDtl.Item("odrdtlSvcTaxPercent") = 0
                drDtl.Item("odrdtlSvcTaxAmt") = 0
                drDtl.Item("odrdtlClassificationCode") = If(dt.Rows(0).Item("stoitmClassificationCode") Is DBNull.Value, "022", dt.Rows(0).Item("stoitmClassificationCode"))
                dtOdrDtl.Rows.Add(drDtl)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True when any TTblPos row has this table number; the number is passed through
    ''' mdSQLMkStr before it goes into the query.
    ''' </summary>
    Private Function IsTableExists(TableNo As String) As Boolean
        Dim strSearch = " SELECT * FROM TTblPos WHERE tblposNum=N'" & mdDBUtil.mdSQLMkStr(TableNo) & "' "
        Dim dt As New DataTable
        mdSqlComm.mdSQLFillData(strSearch, dt, False, Nothing)
        If dt.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Uses the same comma wrapping as the in-memory check in DoSendOrder, done in SQL: "12,345"
    ''' becomes ",12,345," and matches "%,345,%" but not "%,34,%". Any matching header row means the
    ''' web order is already on file.
    ''' </summary>
    Private Function IsOrderExists(lOrderRefID As Long) As Boolean
        Dim strSearch = " SELECT * FROM TOdrHdr WHERE ',' + odrhdrEodrRefid + ',' LIKE '%," & mdDBUtil.mdSQLMkStr(lOrderRefID.ToString) & ",%' "
        Dim dt As New DataTable
        mdSqlComm.mdSQLFillData(strSearch, dt, False, Nothing)
        If dt.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Settles the order through SplitCashNew using the single row in dtTrnHdr. The receipt ids it
    ''' fills are printed only when bPrintRcp is set. A failure returns False, with szErr holding
    ''' either SplitCashNew's message or the exception's.
    ''' </summary>
    Private Function SaveCash(ByRef dtOdrHdr As DataTable, ByRef dtOdrDtl As DataTable, ByRef dtOdrDtlRowVer As DataTable, ByRef dtTrnHdr As DataTable, ByRef szErr As String, bPrintRcp As Boolean) As Boolean
        Dim arrOfRcp As New List(Of Integer)
        Try
            If clsDBExec.SplitCashNew(dtOdrHdr, dtOdrDtl, dtOdrDtlRowVer, Nothing, Nothing, "SplitCash", glUsrName, szErr, arrOfRcp, dtTrnHdr, Nothing, True, False, "", "") Then
                If bPrintRcp Then
                    clsPrintShare.RcpPrint(Me, arrOfRcp, mdConst.enumReceiptPaperType.UseDefault, 0, False, mdConst.enumSendPostchatType.PostchatAndPrint)
                End If
                Return True
            End If
        Catch ex As Exception
            szErr = ex.Message
            clsCommon.LogException("clsEOrder.SaveCash.Error : ", ex, "")
        End Try
        Return False
    End Function
End Class
