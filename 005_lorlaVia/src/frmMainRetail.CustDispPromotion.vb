' Drives the retail screen's customer-facing text and its promotion pricing. SetCustDisp writes a
' message to one of two on-screen labels and, when _gcVFD exists, to the matching pole-display
' line, padded or cut to 20 characters. DoMemberPromotion runs DoPromotion over every order detail
' row. DoPromotion forwards each row to clsMain.DoPromotion together with the header's customer id
' and birthday-claim value. DoBuyFreePmt recalculates buy-and-free schemes from scratch: it strips
' earlier results from _dtOdrDtl, assigns rows to schemes in priority order, numbers each applied
' group through odrdtlCmbGp and rewrites prices or discount fields on the chosen rows.
Imports System.Data.OleDb
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraReports.UI

Partial Public Class frmMainRetail
    Inherits Form

#Region "Public Varaible Declaration"

#End Region

#Region "Private Variable Declaration"

#End Region


#Region "Set Customer Display Msg"
    ''' <summary>
    ''' Only nline12 values 1 and 2 change anything. Any other value leaves both labels and both
    ''' display lines as they were. The labels receive the full message; the 20-character limit
    ''' applies only to the _gcVFD lines.
    ''' </summary>
    Private Sub SetCustDisp(ByVal nline12 As Integer, ByVal szMsg As String, ByVal TextAlign As System.Drawing.ContentAlignment)
        If nline12 = 1 Then
            If _lbCstDispLine1 IsNot Nothing Then
                _lbCstDispLine1.Text = szMsg
                _lbCstDispLine1.TextAlign = TextAlign
            End If
        ElseIf nline12 = 2 Then
            If _lbCstDispLine2 IsNot Nothing Then
                _lbCstDispLine2.Text = szMsg
                _lbCstDispLine2.TextAlign = TextAlign
            End If
        End If

        ' The pole display is updated whenever _gcVFD exists, whether or not the labels exist.
        If _gcVFD IsNot Nothing Then
            Dim nMaxLen As Integer = 20
            Dim szMsg2Vfd As String

            ' Right-aligned text is padded on the left to 20 characters, so "9.50" becomes 16
            ' spaces followed by "9.50". PadLeft does not shorten text that is already longer than
            ' 20.
            If TextAlign = System.Drawing.ContentAlignment.TopRight Then
                szMsg2Vfd = szMsg.PadLeft(nMaxLen, " ")
            Else
                ' Other alignments keep the text left-aligned and cut it to its first 20
                ' characters. szMsg is reassigned here only after the labels have already taken
                ' the full text.
                If szMsg.Length > nMaxLen Then
                    szMsg = szMsg.Substring(0, nMaxLen)
                End If
                szMsg2Vfd = szMsg
            End If

            If nline12 = 1 Then
                _gcVFD.MsgLine1 = szMsg2Vfd
            ElseIf nline12 = 2 Then
                _gcVFD.MsgLine2 = szMsg2Vfd
            End If
        End If
    End Sub
#End Region

#Region "Do Promotion on Retail Mode"
    ''' <summary>
    ''' Passes 0 and Nothing for mnitmid and drRef, True for bReversePrice and the current
    ''' membership flag. The list is redrawn once after all rows instead of once per row.
    ''' </summary>
    Private Sub DoMemberPromotion()
        Dim drDtl As DataRow

        For I As Integer = 0 To _dtOdrDtl.Rows.Count - 1
            drDtl = _dtOdrDtl.Rows(I)
            DoPromotion(drDtl("stoitmid"), 0, Nothing, drDtl, _bIsMember, True)
        Next

        LVRefresh()
    End Sub

    ''' <summary>
    ''' Header row 0 of _dtOdrHdr must exist, since its customer id and birthday claim are read
    ''' unconditionally.
    ''' </summary>
    Private Sub DoPromotion(ByVal stoitmid As Integer, ByVal mnitmid As Integer, ByVal drRef As DataRow, ByVal drDtl As DataRow, ByVal bIsMmrPmt As Boolean, ByVal bReversePrice As Boolean)
        Dim nBirthdayClaim As Integer = 0

        ' A DBNull birthday claim is passed on as 0.
        If _dtOdrHdr.Rows(0)!odrhdrBirthdayClaim IsNot DBNull.Value Then
            nBirthdayClaim = _dtOdrHdr.Rows(0)!odrhdrBirthdayClaim
        End If
        clsMain.DoPromotion(Me, _dtPmt, stoitmid, mnitmid, "", drRef, drDtl, bIsMmrPmt, bReversePrice, _dtOdrHdr.Rows(0)!cstid, nBirthdayClaim)
        ' The value is written back only when the header already held one, so a DBNull column
        ' stays DBNull whatever the shared routine leaves in nBirthdayClaim.
        If _dtOdrHdr.Rows(0)!odrhdrBirthdayClaim IsNot DBNull.Value Then
            _dtOdrHdr.Rows(0)!odrhdrBirthdayClaim = nBirthdayClaim
        End If
    End Sub

    ''' <summary>
    ''' Buy X Get X Free
    ''' </summary>
    Public Sub DoBuyFreePmt()

        ' Runs only when the AdvancePromotion bit is set in gModuleType, order items are not being
        ' combined and the grid has at least one row.
        If Not ((gModuleType And enumModuleType.AdvancePromotion) <> 0 AndAlso Not gbCombineOrderItem) OrElse dgOrder.Rows.Count = 0 Then
            Return
        End If

        '//Prepare Dataview for Active Promotion Pricing
        Dim dvPmt As New DataView(_dtPmt.Copy)
        ' This sort sets scheme priority: higher buy types first, then larger buy values, then
        ' lower reference ids.
        dvPmt.Sort = "pmtschdrefBuyType desc, pmtschdrefBuyVal desc, pmtschdrefid ASC"

        ' ToTable fixes the sorted order, so the id list and the Select calls below follow it.
        Dim dtActPmt As DataTable = dvPmt.ToTable
        Dim nPrevRefID As Integer = 0
        Dim nListPromo As New List(Of Integer)

        '//Get Promo ID for Buy Free Pmt Scheme
        For i As Integer = 0 To dtActPmt.Rows.Count - 1
            ' Collects each non-zero scheme id once, in sorted order. The list order decides which
            ' scheme claims a shared order row first.
            If Not dtActPmt.Rows(i)!pmtschdrefid = 0 Then
                If Not nPrevRefID = dtActPmt.Rows(i)!pmtschdrefid Then
                    If Not nListPromo.Contains(dtActPmt.Rows(i)!pmtschdrefid) Then
                        nListPromo.Add(dtActPmt.Rows(i)!pmtschdrefid)
                    End If
                End If
            End If
        Next

        '//No Active BUY FREE Promotion
        If nListPromo.Count = 0 Then Return

        '//Promotion Schedule Pricing Loop
        Dim drPmtRow() As DataRow

        '//Clear All Existing Pmt Selection in Order Detail Table
        For k As Integer = _dtOdrDtl.Rows.Count - 1 To 0 Step -1
            ' Rows whose odrdtlPmtCheck is 2 are removed before recalculation. The loop runs
            ' backwards so that a deletion does not shift rows still to be visited.
            If Not _dtOdrDtl.Rows(k)!odrdtlPmtCheck Is DBNull.Value AndAlso _dtOdrDtl.Rows(k)!odrdtlPmtCheck = 2 Then
                _dtOdrDtl.Rows(k).Delete()
            End If
        Next
        ' Commits the deletions so that Rows no longer contains them. It also marks every
        ' remaining row as unchanged.
        _dtOdrDtl.AcceptChanges()

        ' Undoes any earlier run on every remaining row: the saved original price comes back,
        ' discounts are zeroed, and the scheme id, read-only flag and group are cleared. Because
        ' every group is reset to 0, the first applied scheme gets group 1.
        For k As Integer = 0 To _dtOdrDtl.Rows.Count - 1
            If Not _dtOdrDtl.Rows(k)!odrdtlOrgPrice Is DBNull.Value Then
                _dtOdrDtl.Rows(k)!odrdtlPrice = _dtOdrDtl.Rows(k)!odrdtlOrgPrice
            End If
            _dtOdrDtl.Rows(k)!odrdtlPropMinusAmt = 0
            _dtOdrDtl.Rows(k)!odrdtlPropMinusPercent = 0
            _dtOdrDtl.Rows(k)!odrdtlOrgPrice = DBNull.Value
            _dtOdrDtl.Rows(k)!odrdtlReadOnly = DBNull.Value
            _dtOdrDtl.Rows(k)!pmtschdrefid = DBNull.Value
            _dtOdrDtl.Rows(k)!odrdtlPmtCheck = enumCheckPromo.NoPromo
            _dtOdrDtl.Rows(k)!odrdtlCmbGp = 0
        Next

        '//Loop Promo Scheme
        For i As Integer = 0 To nListPromo.Count - 1
            '//Filter by promoId, Active
            drPmtRow = dtActPmt.Select("pmtschdrefid=" & nListPromo(i) & " AND pmtschdhdrIsMbrPmt=" & If(_bIsMember, "1", "0") & " AND pmtschdhdrActive=1", "pmtschddtlid")
            '//No Active Promotion or Other Promotion Scheme
            If drPmtRow.Length = 0 Then Continue For
            '//Buy Val no Value set 0 directly
            If mdUtil.mdVal(drPmtRow(0)!pmtschdrefBuyVal) = 0 OrElse mdUtil.mdVal(drPmtRow(0)!pmtschdrefFreeVal) = 0 Then Continue For

            Dim dtFrom, dtTo As Date
            Dim dFrom, dTo As Date
            Dim bIsValid As Boolean = False

            ' Schedule, buy and free settings are read from the first selected row only, so all
            ' detail rows of one scheme are taken to share them.
            dtFrom = drPmtRow(0)!pmtschdhdrTimeFrom
            dtTo = drPmtRow(0)!pmtschdhdrTimeTo
            dFrom = drPmtRow(0)!pmtschdhdrDateFrom
            dTo = drPmtRow(0)!pmtschdhdrDateTo

            ' The end date counts as a whole day: with dTo at midnight, AddDays(1) keeps the
            ' scheme valid until the next midnight. A scheme outside the range falls through to
            ' NextPmt.
            If dFrom < Now And dTo.AddDays(1) > Now Then
                '//Check Time From / To Schedule
                If Not (dtFrom.Hour = dtTo.Hour And dtFrom.Minute = dtTo.Minute) Then
                    Dim dtFrom2, dtTo2 As Date
                    ' Both times are moved onto today's date, and Now must lie strictly between
                    ' them. For example, 09:00-17:00 accepts 12:30 but not exactly 17:00. An equal
                    ' start and end skips this test.
                    dtFrom2 = New Date(Now.Year, Now.Month, Now.Day, dtFrom.Hour, dtFrom.Minute, 0)
                    dtTo2 = New Date(Now.Year, Now.Month, Now.Day, dtTo.Hour, dtTo.Minute, 0)
                    If Not (dtFrom2 < Now And dtTo2 > Now) Then
                        GoTo NextPmt
                    End If
                End If
                'Check weekday
                Dim nDOW As Integer = drPmtRow(0)!pmtschdhdrDOW
                ' DayOfWeek gives Sunday as 0. Remapping it to 7 gives Monday=1 through Sunday=7,
                ' so day n is tested against bit 2^(n-1).
                Dim nNow As Integer = Now.DayOfWeek
                If nNow = 0 Then nNow = 7
                ' Comparison binds tighter than And, so each line reads (nDOW And bit) And (nNow =
                ' n), which is non-zero only on that day and only when its bit is set. For
                ' example, nDOW = 65 (1 + 64) enables Monday and Sunday.
                If (nDOW And 1) And nNow = 1 Then bIsValid = True
                If (nDOW And 2) And nNow = 2 Then bIsValid = True
                If (nDOW And 4) And nNow = 3 Then bIsValid = True
                If (nDOW And 8) And nNow = 4 Then bIsValid = True
                If (nDOW And 16) And nNow = 5 Then bIsValid = True
                If (nDOW And 32) And nNow = 6 Then bIsValid = True
                If (nDOW And 64) And nNow = 7 Then bIsValid = True

                If Not bIsValid Then GoTo NextPmt

                '//Active Promotion on Checking
                For j As Integer = 0 To drPmtRow.Length - 1

                    ' Tags with this scheme's id every row that has positive quantity and no
                    ' scheme yet. Rows already tagged by a scheme earlier in nListPromo are never
                    ' taken over.
                    For k As Integer = 0 To _dtOdrDtl.Rows.Count - 1
                        If _dtOdrDtl.Rows(k)!pmtschdrefid Is DBNull.Value OrElse Not _dtOdrDtl.Rows(k)!pmtschdrefid > 0 Then      '//No Assigned to any other promotion
                            If Not _dtOdrDtl.Rows(k)!odrdtlQty <= 0 Then    '// Qty not zero
                                bIsValid = False
                                ' Tries menu item, menu category, stock item, stock category
                                ' (against catitmid), item type and item group in turn. A level
                                ' matches only when both sides are positive and equal, so a
                                ' mismatch at one level still lets a later level match.
                                If Not drPmtRow(j)!mnitmid Is DBNull.Value AndAlso drPmtRow(j)!mnitmid > 0 _
                                                AndAlso Not _dtOdrDtl.Rows(k)!mnitmid Is DBNull.Value AndAlso _dtOdrDtl.Rows(k)!mnitmid > 0 _
                                                AndAlso drPmtRow(j)!mnitmid = _dtOdrDtl.Rows(k)!mnitmid Then
                                    bIsValid = True
                                ElseIf Not drPmtRow(j)!mncatid Is DBNull.Value AndAlso drPmtRow(j)!mncatid > 0 _
                                                AndAlso Not _dtOdrDtl.Rows(k)!mncatid Is DBNull.Value AndAlso _dtOdrDtl.Rows(k)!mncatid > 0 _
                                                AndAlso drPmtRow(j)!mncatid = _dtOdrDtl.Rows(k)!mncatid Then
                                    bIsValid = True
                                ElseIf Not drPmtRow(j)!stoitmid Is DBNull.Value AndAlso drPmtRow(j)!stoitmid > 0 _
                                                AndAlso Not _dtOdrDtl.Rows(k)!stoitmid Is DBNull.Value AndAlso _dtOdrDtl.Rows(k)!stoitmid > 0 _
                                                AndAlso drPmtRow(j)!stoitmid = _dtOdrDtl.Rows(k)!stoitmid Then
                                    bIsValid = True
                                ElseIf Not drPmtRow(j)!stoitmCatid Is DBNull.Value AndAlso drPmtRow(j)!stoitmCatid > 0 _
                                                AndAlso Not _dtOdrDtl.Rows(k)!catitmid Is DBNull.Value AndAlso _dtOdrDtl.Rows(k)!catitmid > 0 _
                                                AndAlso drPmtRow(j)!stoitmCatid = _dtOdrDtl.Rows(k)!catitmid Then
                                    bIsValid = True
                                ElseIf Not drPmtRow(j)!itmtypeid Is DBNull.Value AndAlso drPmtRow(j)!itmtypeid > 0 _
                                                AndAlso Not _dtOdrDtl.Rows(k)!itmtypeid Is DBNull.Value AndAlso _dtOdrDtl.Rows(k)!itmtypeid > 0 _
                                                AndAlso drPmtRow(j)!itmtypeid = _dtOdrDtl.Rows(k)!itmtypeid Then
                                    bIsValid = True
                                ElseIf Not drPmtRow(j)!itmgrpid Is DBNull.Value AndAlso drPmtRow(j)!itmgrpid > 0 _
                                                AndAlso Not _dtOdrDtl.Rows(k)!itmgrpid Is DBNull.Value AndAlso _dtOdrDtl.Rows(k)!itmgrpid > 0 _
                                                AndAlso drPmtRow(j)!itmgrpid = _dtOdrDtl.Rows(k)!itmgrpid Then
                                    bIsValid = True
                                End If

                                '//IsValid
                                If bIsValid Then
                                    _dtOdrDtl.Rows(k)!pmtschdrefid = drPmtRow(j)!pmtschdrefid
                                End If
                            End If
                        End If
                    Next

                Next

                '//Start Processing the Promotion
                Dim nBuyQty, nBuyPrice As Decimal
                ' Compute finds the largest group number already used by earlier schemes in this
                ' run. Adding 1 keeps this scheme's groups apart from theirs.
                Dim nCmb As Integer = CInt(mdUtil.mdVal(_dtOdrDtl.Compute("MAX(odrdtlCmbGp)", "")) + 1)        '// Get Next Combine Group ID
                Dim nBuyVal, nFreeVal As Decimal
                Dim nBuyType, nFreeType As Integer
                nBuyVal = drPmtRow(0)!pmtschdrefBuyVal
                nFreeVal = drPmtRow(0)!pmtschdrefFreeVal
                nBuyType = drPmtRow(0)!pmtschdrefBuyType
                nFreeType = drPmtRow(0)!pmtschdrefFreeType

                '//Adjust Multiplication for Different Promotio Type
                '// BUY X GET Y/ PAY Y
                Select Case nFreeType
                    ' Only quantity offers other than GetYPayY and ForEveryXGetY lower nBuyVal by
                    ' one. For those offers, "buy 2" means one full-price row and the next row
                    ' discounted.
                    Case enumOfferType.GetYPayY
                        '// Do Nothing

                    Case enumOfferType.ForEveryXGetY  'Pay Full
                        '// Do Nothing

                    Case Else
                        '// Gor Free - then (Buy - nFree) 
                        If nBuyType = enumPmtItemType.ItemQty Then nBuyVal -= 1
                End Select

                If nBuyType = enumPmtItemType.ItemQty Then

                    '// Check Valid Promotion :
                    bIsValid = False
                    ' Validity is first tested on the summed quantity of the claimed rows, but the
                    ' loop below counts rows, treating each claimed row as one unit.
                    nBuyQty = mdUtil.mdVal(_dtOdrDtl.Compute("SUM(odrdtlQty)", "pmtschdrefid=" & nListPromo(i)))

                    ' ForEveryXGetY needs at least nBuyVal. The other offers need more than the
                    ' possibly reduced nBuyVal, so at least one unit beyond the buy part.
                    If nFreeType = enumOfferType.ForEveryXGetY Then
                        If nBuyQty >= nBuyVal Then bIsValid = True
                    Else
                        If nBuyQty > nBuyVal Then bIsValid = True
                    End If

                    If bIsValid Then
                        ' Each pass builds one group from the claimed rows still at NoPromo,
                        ' dearest first. The loop ends once too few such rows are left.
                        While bIsValid
                            bIsValid = True
                            '//Check if possible to get free item
                            '// Get All Promotion Item from Order Detail
                            drPmtRow = _dtOdrDtl.Select("pmtschdrefid=" & nListPromo(i) & " AND odrdtlPmtCheck=" & enumCheckPromo.NoPromo, "odrdtlPrice desc")
                            If nFreeType = enumOfferType.ForEveryXGetY Then
                                '// Every X pay Y
                                If drPmtRow.Length < nBuyVal Then
                                    bIsValid = False
                                End If
                            Else
                                If drPmtRow.Length <= nBuyVal Then
                                    bIsValid = False
                                End If
                            End If

                            '//Available for Buy Free Pmt
                            If bIsValid Then
                                ' The first nBuyVal rows (indices 0 to nBuyVal-1) become the buy
                                ' part of group nCmb, and their prices add up in nTotVal. When
                                ' nBuyVal is 0, this loop marks nothing.
                                Dim nTotVal As Decimal = 0
                                Dim nBuy As Decimal = nBuyVal - 1
                                Dim c As Decimal = 0
                                '//Mark Buy Item First
                                While c <= nBuy
                                    drPmtRow(c)!odrdtlPmtCheck = enumCheckPromo.BuyFreeActive
                                    drPmtRow(c)!odrdtlCmbGp = nCmb
                                    nTotVal += drPmtRow(c)!odrdtlPrice
                                    c += 1
                                End While

                                '//Check nFreeType
                                If nFreeType = enumOfferType.GetYPayY Then
                                    If nFreeVal = 1 Then
                                        ' One free unit: the cheapest remaining row joins the
                                        ' group and is locked. Its price is saved in
                                        ' odrdtlOrgPrice, so the reset can restore it, and then
                                        ' set to 0.
                                        drPmtRow(drPmtRow.Length - 1)!odrdtlPmtCheck = enumCheckPromo.BuyFreeActive
                                        drPmtRow(drPmtRow.Length - 1)!odrdtlCmbGp = nCmb
                                        drPmtRow(drPmtRow.Length - 1)!odrdtlReadOnly = True
                                        drPmtRow(drPmtRow.Length - 1)!odrdtlOrgPrice = drPmtRow(drPmtRow.Length - 1)!odrdtlPrice
                                        drPmtRow(drPmtRow.Length - 1)!odrdtlPrice = 0
                                    Else
                                        '// Mark Last X Item as Free and Price to 0 until x
                                        Dim nIdx As Integer = drPmtRow.Length - nBuyVal
                                        Dim nIdx2 As Integer

                                        ' The free count is the smaller of nFreeVal and the rows
                                        ' left after the buy part. Example: nBuyVal 2, nFreeVal 2,
                                        ' prices 10,8,6,4,2. Rows 10 and 8 are bought, the 2 and 4
                                        ' rows drop to 0, and the 6 row stays NoPromo. The next
                                        ' pass finds one row and stops.
                                        If nFreeVal - nIdx >= 0 Then
                                            nIdx2 = nIdx
                                        ElseIf nFreeVal - nIdx < 0 Then
                                            nIdx2 = nFreeVal
                                        End If

                                        For m As Integer = 1 To nIdx2
                                            drPmtRow(drPmtRow.Length - m)!odrdtlPmtCheck = enumCheckPromo.BuyFreeActive
                                            drPmtRow(drPmtRow.Length - m)!odrdtlCmbGp = nCmb
                                            drPmtRow(drPmtRow.Length - m)!odrdtlReadOnly = True
                                            drPmtRow(drPmtRow.Length - m)!odrdtlOrgPrice = drPmtRow(drPmtRow.Length - m)!odrdtlPrice
                                            drPmtRow(drPmtRow.Length - m)!odrdtlPrice = 0
                                        Next
                                    End If
                                ElseIf nFreeType = enumOfferType.GetFreeProm Then
                                    '// Price Minus by Percent :
                                    If nBuyVal = 0 Then     '// For Drink
                                        ' With the buy value reduced to 0 (a configured buy value
                                        ' of 1), there are no buy rows. The dearest unused row
                                        ' takes the percentage as a negative
                                        ' odrdtlPropMinusPercent, for example -20. The row stays
                                        ' editable and its price is unchanged.
                                        drPmtRow(0)!odrdtlPmtCheck = enumCheckPromo.BuyFreeActive
                                        drPmtRow(0)!odrdtlCmbGp = nCmb
                                        drPmtRow(0)!odrdtlReadOnly = False
                                        drPmtRow(0)!odrdtlOrgPrice = drPmtRow(0)!odrdtlPrice
                                        drPmtRow(0)!odrdtlPropMinusPercent = -nFreeVal
                                    Else
                                        ' Otherwise the cheapest remaining row carries the
                                        ' percentage, so across passes the dearest rows are paired
                                        ' with the cheapest ones.
                                        drPmtRow(drPmtRow.Length - 1)!odrdtlPmtCheck = enumCheckPromo.BuyFreeActive
                                        drPmtRow(drPmtRow.Length - 1)!odrdtlCmbGp = nCmb
                                        drPmtRow(drPmtRow.Length - 1)!odrdtlReadOnly = False
                                        drPmtRow(drPmtRow.Length - 1)!odrdtlOrgPrice = drPmtRow(drPmtRow.Length - 1)!odrdtlPrice
                                        drPmtRow(drPmtRow.Length - 1)!odrdtlPropMinusPercent = -nFreeVal
                                    End If

                                ElseIf nFreeType = enumOfferType.GetPricefOff Then

                                    ' Same row choice as the percentage case, but the amount is
                                    ' stored as a negative odrdtlPropMinusAmt.
                                    If nBuyVal = 0 Then     '// For Drink
                                        drPmtRow(0)!odrdtlPmtCheck = enumCheckPromo.BuyFreeActive
                                        drPmtRow(0)!odrdtlCmbGp = nCmb
                                        drPmtRow(0)!odrdtlReadOnly = False
                                        drPmtRow(0)!odrdtlOrgPrice = drPmtRow(0)!odrdtlPrice
                                        drPmtRow(0)!odrdtlPropMinusAmt = -nFreeVal
                                    Else
                                        drPmtRow(drPmtRow.Length - 1)!odrdtlPmtCheck = enumCheckPromo.BuyFreeActive
                                        drPmtRow(drPmtRow.Length - 1)!odrdtlCmbGp = nCmb
                                        drPmtRow(drPmtRow.Length - 1)!odrdtlReadOnly = False
                                        drPmtRow(drPmtRow.Length - 1)!odrdtlOrgPrice = drPmtRow(drPmtRow.Length - 1)!odrdtlPrice
                                        drPmtRow(drPmtRow.Length - 1)!odrdtlPropMinusAmt = -nFreeVal
                                    End If
                                ElseIf nFreeType = enumOfferType.ForEveryXGetY Then
                                    '// Member Type Pay Full
                                    ' For every 2 get 1 : 2.40
                                    ' For every 2 get 2 : 2.40
                                    nBuyPrice = nTotVal - nFreeVal
                                    ' nBuyPrice is the buy rows' total minus nFreeVal. For
                                    ' example, two rows at 1.50 with nFreeVal 2.40 give 3.00 -
                                    ' 2.40 = 0.60, which is passed to InsertItemDiscount with this
                                    ' group's nCmb.
                                    InsertItemDiscount(enumDiscountType.Discount, True, nBuyPrice, True, nCmb)
                                End If

                                ' The next group of the same scheme gets the next number.
                                nCmb += 1
                            End If
                        End While
                    End If

                ElseIf nBuyType = enumPmtItemType.ItemPrice Then

                    ' Price-based schemes use the total price of unused claimed rows and apply
                    ' only when it exceeds nBuyVal.
                    nBuyPrice = mdUtil.mdVal(_dtOdrDtl.Compute("SUM(odrdtlPrice)", "pmtschdrefid=" & nListPromo(i) & " AND odrdtlPmtCheck=" & enumCheckPromo.NoPromo))
                    If nBuyPrice > nBuyVal Then
                        Dim nIdx As Integer = 0
                        Dim nSum As Decimal = 0
                        Dim drItem() As DataRow
                        drItem = _dtOdrDtl.Select("pmtschdrefid=" & nListPromo(i) & " AND odrdtlPmtCheck=" & enumCheckPromo.NoPromo, "odrdtlPrice desc")
                        ' nIdx becomes the index of the first row after the running total has
                        ' reached nBuyVal. Example: nBuyVal 20, prices 15,10,5. The total reaches
                        ' 25 at index 1, so nIdx = 2. If the threshold is only met on the last
                        ' row, nIdx stays 0 and nothing is applied.
                        For k As Integer = 0 To drItem.Length - 1
                            If nSum < nBuyVal Then
                                nSum += drItem(k)!odrdtlPrice
                            ElseIf nIdx = 0 Then
                                nIdx = k
                            End If
                        Next

                        ' All rows join a single group, and there is no loop for repeat groups.
                        ' The free or discounted rows are taken from the cheap end.
                        If nIdx > 0 AndAlso nIdx < drItem.Length Then
                            For k As Integer = 0 To drItem.Length - 1
                                drItem(k)!odrdtlPmtCheck = enumCheckPromo.BuyFreeActive
                                drItem(k)!odrdtlCmbGp = nCmb
                            Next

                            '//Set The Free Item
                            If nFreeType = enumOfferType.GetYPayY Then
                                If nFreeVal = 1 Then
                                    drItem(drItem.Length - 1)!odrdtlReadOnly = True
                                    drItem(drItem.Length - 1)!odrdtlOrgPrice = drItem(drItem.Length - 1)!odrdtlPrice
                                    drItem(drItem.Length - 1)!odrdtlPrice = 0
                                Else
                                    '// Mark Last X Item as Free and Price to 0 until x
                                    Dim nIdx2 As Integer = drItem.Length - nIdx
                                    Dim nIdx3 As Integer

                                    ' Free rows are the smaller of nFreeVal and the rows after the
                                    ' threshold. In the example above with nFreeVal 2, only the 5
                                    ' row goes to 0.
                                    If nFreeVal - nIdx2 >= 0 Then
                                        nIdx3 = nIdx2
                                    ElseIf nFreeVal - nIdx2 < 0 Then
                                        nIdx3 = nFreeVal
                                    End If
                                    For m As Integer = 1 To nIdx3
                                        drItem(drItem.Length - m)!odrdtlReadOnly = True
                                        drItem(drItem.Length - m)!odrdtlOrgPrice = drItem(drItem.Length - m)!odrdtlPrice
                                        drItem(drItem.Length - m)!odrdtlPrice = 0
                                    Next
                                End If
                            ElseIf nFreeType = enumOfferType.GetFreeProm Then
                                ' The cheapest row keeps its price and takes the percentage as a
                                ' negative value; its original price is still saved.
                                drItem(drItem.Length - 1)!odrdtlReadOnly = False
                                drItem(drItem.Length - 1)!odrdtlOrgPrice = drItem(drItem.Length - 1)!odrdtlPrice
                                drItem(drItem.Length - 1)!odrdtlPropMinusPercent = -nFreeVal
                            ElseIf nFreeType = enumOfferType.GetPricefOff Then
                                drItem(drItem.Length - 1)!odrdtlReadOnly = False
                                drItem(drItem.Length - 1)!odrdtlOrgPrice = drItem(drItem.Length - 1)!odrdtlPrice
                                drItem(drItem.Length - 1)!odrdtlPropMinusAmt = -nFreeVal
                            End If
                        End If
                    End If
                End If

                '//None Free Item to be reset 0
                For k As Integer = 0 To _dtOdrDtl.Rows.Count - 1
                    ' Rows this scheme claimed but left at NoPromo are released, so later schemes
                    ' in nListPromo can claim them.
                    If _dtOdrDtl.Rows(k)!odrdtlPmtCheck = enumCheckPromo.NoPromo Then
                        _dtOdrDtl.Rows(k)!pmtschdrefid = DBNull.Value
                    End If
                Next

            End If
' Target for time and weekday failures. Schemes outside the date range reach it by falling
' through.
NextPmt:
        Next
    End Sub

#End Region

End Class
