' Posts payment for some or all lines of an open order as a transaction of the header's type, by
' building one long T-SQL batch in szSql and running it in a single call. AxisSplitCash first
' checks the caller's order, detail and transaction-header tables. It then appends, inside one
' transaction under an exclusive application lock, one TTrnDtl insert per chosen line with its
' stock movement rows and paid-quantity update, followed by the TTrnHdr insert, the TTrnPym rows
' and the order's finished flag. The batch ends by selecting the refreshed order header, its
' details and the new transaction header id, while a lone result table marks an early stop. On
' success, for some startup types, the returned rows are merged back into the caller's tables, and
' the new header id is appended to lstPntHdrid.
Partial Public Class frmMainRetail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the batch reached its final selects. On the checked failures it
    ''' returns False with a message in szErr, and exceptions from running the batch or reading its
    ''' results are rethrown wrapped. lstDtlid and dtDtlSplitQty are read as parallel lists, so the
    ''' split quantity for lstDtlid(k) is dtDtlSplitQty(k). When lstDtlid is Nothing, every detail
    ''' row is taken at its full odrdtlQty. dtTrnHdr supplies header amounts from its first row, and
    ''' dtPym, when it has rows, supplies one payment row each.
    ''' </summary>
    Public Shared Function AxisSplitCash(ByRef dtOdrHdr As DataTable, ByRef dtOdrDtl As DataTable, ByRef dtOdrDtlRowVersion As DataTable, lstDtlid As List(Of Integer), dtDtlSplitQty As List(Of Decimal), ByVal szCmd As String, ByVal szUserName As String, ByRef szErr As String, ByRef lstPntHdrid As List(Of Integer),
 dtTrnHdr As DataTable, dtPym As DataTable, Optional bVerity As Boolean = True, Optional ByVal bDeleteOdrRec As Boolean = False) As Boolean
        ' Exit Function returns the function's own default of False, not this variable, so the
        ' early exits below yield False either way.
        Dim bResult As Boolean = False

        ' Row index into dtOdrDtl of the line being written in the main loop, taken from lstdtl.
        Dim nodrdtlindex As Integer
        ' Quantity written for the current line; zero means the line is skipped.
        Dim nDtlSplitQty As Decimal
        ' Receives the batch's result tables: one table on an early stop, otherwise the order
        ' header, the order details and the new header id.
        Dim dsUpdate As New DataSet
        Dim nOdrId As Integer
        Dim i As Integer

        ' An order without detail rows has nothing to pay, so the method stops before building any
        ' SQL.
        If dtOdrDtl.Rows.Count = 0 Then
            szErr = "No Detail"
            bResult = False
            Exit Function
        End If
        ' An empty list is refused, while Nothing means every row at full quantity.
        If lstDtlid IsNot Nothing Then
            If lstDtlid.Count = 0 Then
                szErr = "No Detail"
                bResult = False
                Exit Function
            End If
        End If

        ' The header row is required because its amounts and payment type fill the TTrnHdr and
        ' TTrnPym inserts.
        If dtTrnHdr.Rows.Count = 0 Then
            szErr = "No Detail"
            bResult = False
            Exit Function
        End If
        ' A zero total with a nonzero received amount is logged with a timestamp and refused as
        ' having no detail.
        If dtTrnHdr.Rows(0)("trnhdrTotalAmt") = 0 And dtTrnHdr.Rows(0)("trnhdrPymRecvAmt") <> 0 Then
            clsCommon.LogException("-----Error, trnhdr no detail---" & Now.ToString("dd-MM HH:mm:ss:fff") & " " & vbNewLine & vbNewLine & vbNewLine, Nothing, "")
            szErr = "No Detail"
            bResult = False
            Exit Function
        End If
        ' Holds row indexes of dtOdrDtl, not detail ids; the main loop looks the split quantities
        ' up again by id.
        Dim lstdtl As New List(Of Integer)
        ' Rows are walked in table order, so inserted lines follow the order table's row order,
        ' not the order of lstDtlid.
        For i = 0 To dtOdrDtl.Rows.Count - 1
            If lstDtlid IsNot Nothing Then
                For ndtl As Integer = 0 To lstDtlid.Count - 1
                    If dtOdrDtl.Rows(i)("odrdtlid") = lstDtlid(ndtl) Then     ' check must be the same, avoid shift detail 1 to detail 2 (if choose more than 1 detail)
                        ' A zero split quantity leaves the row out without running the amount
                        ' checks.
                        If dtDtlSplitQty(ndtl) <> 0 Then

                            ' Line amounts of -1000 or below are refused with "No Weight"; one
                            ' such row stops the whole call before any SQL is built.
                            If dtOdrDtl.Rows(i)("odrdtlLineAmt") <= -1000 Then
                                szErr = "No Weight"
                                bResult = False
                                Exit Function

                            End If

                            ' Outside the barcode, no-inventory and eyewear startup types, an
                            ' amount below -1 is accepted only on discount lines. For example, an
                            ' item line of -5 is refused with "Amount Error", while a discount
                            ' line of -5 passes.
                            If (gStartUpType <> enumStartUpType.POS_RetailBarcode) And gStartUpType <> enumStartUpType.POS_RetailNoInventory And gStartUpType <> enumStartUpType.POS_Eyewear _
                                And dtOdrDtl.Rows(i)("odrdtlLineType") <> enumTrnDtlLineType.LineDiscount And dtOdrDtl.Rows(i)("odrdtlLineAmt") < -1 Then
                                szErr = "Amount Error"
                                bResult = False
                                Exit Function
                            End If
                            ' Exit For keeps a row from being added twice when its id occurs more
                            ' than once in lstDtlid.
                            lstdtl.Add(i)
                            Exit For
                        End If
                    End If
                Next
            Else
                ' Without a list every row is taken, and the weight and amount checks are not run.
                lstdtl.Add(i)
            End If
        Next
        ' A null type is set to sales on the caller's own row, so the prefix lookup and the
        ' trnhdrType column below get a value.
        If dtTrnHdr.Rows(0)("trnhdrType") Is DBNull.Value Then
            dtTrnHdr.Rows(0)("trnhdrType") = enumTrnHdrLineType.HdrLineSales
        End If
        Try
            Dim szFld, szFldVal, szInsFld As String
            ' Only the first order header row is used; its id ties the detail inserts, the
            ' paid-quantity updates and the finish flag to this order.
            nOdrId = dtOdrHdr.Rows(0)("odrhdrid")
            szFld = ""
            szFldVal = ""
            szInsFld = ""
            Dim szPromoFldVal As String = ""
            Dim bPromoEligible As Boolean = ((gStartUpType = enumStartUpType.POS_RetailBarcode) Or (gStartUpType = enumStartUpType.POS_Retail) Or (gStartUpType = enumStartUpType.POS_RetailNoInventory) Or (gStartUpType = enumStartUpType.POS_Eyewear))
            ' szSql accumulates one batch, and its results are read only after mdSQLFillData runs
            ' it at the end.
            Dim szSql = ""
            ' T-SQL variables are scoped to the batch, so each is declared once here and then
            ' overwritten for every detail line.
            szSql += " declare @Count int " & vbNewLine
            szSql += " declare @dtlid int " & vbNewLine
            szSql += " declare @hdrid int " & vbNewLine
            szSql += " declare @docid1 int " & vbNewLine
            szSql += " declare @trndtlRcpNameid int " & vbNewLine
            szSql += " declare @docid2 int " & vbNewLine
            szSql += " declare @docid3 int " & vbNewLine
            szSql += " declare @docCardNumid int " & vbNewLine
            szSql += " declare @trnhdrid int " & vbNewLine
            szSql += " declare @trnhdrRcpid int " & vbNewLine
            szSql += " declare @trndtlid int " & vbNewLine
            szSql += " declare @trndtlIndex int " & vbNewLine
            szSql += " declare @TrnInvid int " & vbNewLine
            szSql += " declare @StoTransid int " & vbNewLine
            szSql += " declare @ktnid int " & vbNewLine
            szSql += " declare @mnitmid int " & vbNewLine
            szSql += " declare @stoitmid int " & vbNewLine
            szSql += " declare @catitmid int " & vbNewLine
            szSql += " declare @stoitmType int " & vbNewLine
            szSql += " declare @docUserNameid int " & vbNewLine
            szSql += " DECLARE @tmpBit bit " & vbNewLine
            szSql += " declare @docOrderNoid int " & vbNewLine
            szSql += " declare @stoitmMvAvg money " & vbNewLine
            szSql += " declare @Cost money " & vbNewLine
            szSql += " declare @TotalCost money " & vbNewLine
            szSql += " declare @docKtnNameid int " & vbNewLine
            szSql += " declare @KtnName nvarchar(4000) " & vbNewLine
            szSql += " declare @trndtlRcpName nvarchar(100) " & vbNewLine
            szSql += " declare @catNameid int " & vbNewLine
            szSql += " declare @catName nvarchar(250) " & vbNewLine
            szSql += " declare @TimeShiftHour int " & vbNewLine
            szSql += " declare @docBillUserid int " & vbNewLine
            szSql += " declare @trndtlCommission money " & vbNewLine
            szSql += " declare @trndtlTypeCommissionPercent bit " & vbNewLine
            szSql += " declare @trndtlLineAmt money " & vbNewLine
            szSql += " declare @docMachineNameid int " & vbNewLine
            szSql += " declare @docidRdmPhoneNumber int " & vbNewLine
            szSql += " declare @docidCreateUser int " & vbNewLine
            szSql += " declare @trndtlPointPrice money " & vbNewLine
            szSql += " declare @trndtlTypePointPricePercent bit " & vbNewLine
            szSql += " declare @trnhdrPointPrice money " & vbNewLine
            szSql += " declare @stoitmMinPrice money " & vbNewLine
            szSql += " declare @stoitmSellPrice money " & vbNewLine
            szSql += " declare @odrdtlPrice money " & vbNewLine
            szSql += " declare @bchid int " & vbNewLine
            szSql += " declare @docPrefix nvarchar(10) " & vbNewLine
            szSql += " declare @docidVerifyUser nvarchar(100) " & vbNewLine
            szSql += " declare @trnhdrRcpStr nvarchar(20) " & vbNewLine

            szSql += " declare @trndtlGSTAmt money " & vbNewLine
            szSql += " declare @trndtlGSTCode nvarchar(12) " & vbNewLine
            szSql += " declare @trndtlGSTPercent money " & vbNewLine
            szSql += " declare @gstaccid int " & vbNewLine
            szSql += " declare @TotalGSTAmt money " & vbNewLine
            szSql += " declare @TmpGSTAmt Float " & vbNewLine

            szSql += " declare @stoitmCommission money " & vbNewLine
            szSql += " declare @stoitmTypeCommissionPercent bit " & vbNewLine

            szSql += " declare @stoitmCommission2 money " & vbNewLine
            szSql += " declare @stoitmTypeCommissionPercent2 bit " & vbNewLine

            szSql += " declare @stoitmCommission3 money " & vbNewLine
            szSql += " declare @stoitmTypeCommissionPercent3 bit " & vbNewLine

            szSql += " declare @CommLevel1 int " & vbNewLine
            szSql += " declare @CommLevel2 int " & vbNewLine
            szSql += " declare @CommLevel3 int " & vbNewLine

            szSql += " declare @IsNegaBal int " & vbNewLine
            szSql += " declare @docDevNameid int " & vbNewLine

            szSql += " declare @docClassificationCodeid int " & vbNewLine

            ' Running totals start at zero; each detail line adds its cost, point price and GST,
            ' and the header insert reads the sums.
            szSql += " Set @TotalCost=0 " & vbNewLine
            szSql += " Set @trnhdrPointPrice=0 " & vbNewLine
            szSql += " Set @TotalGSTAmt=0 " & vbNewLine

            ' The branch id written into the inserted rows comes from TCompany on the server,
            ' while gnBchid is used only in the lookup filters.
            szSql += " Set @bchid=(Select bchid  from TCompany); "

            ' The batch looks for a TComLoc row with a fixed comInt32 for this branch. Without one
            ' it selects the message, and RETURN ends the batch before the transaction begins, so
            ' nothing needs rolling back.
            szSql += " IF (SELECT COUNT(*) FROM TComLoc WHERE comid=" & 1 & " AND comInt32=" & If(gnBchid = 9999, 1468, 1468) & " and bchid=" & gnBchid & ")=0 BEGIN " & vbNewLine
            szSql += " SELECT N'Program Version Not Match. Please use latest version.' RETURN END " & vbNewLine

            ' Everything up to COMMIT runs as one transaction, so each RETURN path that rolls back
            ' leaves no partial transaction, stock or order changes behind.
            szSql += " begin transaction " & vbNewLine
            szSql += " declare @LockResult int " & vbNewLine
            ' The exclusive lock is owned by the transaction, so concurrent batches asking for
            ' 'mutexSQL' wait their turn. This keeps two batches from reading the same MAX receipt
            ' number. A wait longer than 10000 ms gives a negative result.
            szSql += " EXEC @LockResult = sp_getapplock @Resource='mutexSQL', @LockMode='Exclusive', @LockOwner='Transaction', @LockTimeout=10000 " & vbNewLine
            ' A failed or timed-out lock rolls back and selects -1, which reaches szErr through
            ' the single-table check after the run.
            szSql += " IF @LockResult < 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END" & vbNewLine
            ' Called with True right after the lock is taken and again with False after the last
            ' insert, so whatever it appends runs inside the lock and the transaction.
            clsDBExec.SQLLastIdTransaction(szSql, True)
            ' Each of the four header types reads the TDocPrefix row with its own docid for this
            ' branch, so receipt numbers run separately per prefix.
            Select Case dtTrnHdr.Rows(0)("trnhdrType")
                Case enumTrnHdrLineType.HdrLineDpstRecv
                    szSql += "SET @docPrefix=(SELECT docPrefix from TDocPrefix where docid=" & 6 & " and bchid=" & gnBchid & ")" & vbNewLine
                Case enumTrnHdrLineType.HdrLineDpstRefund
                    szSql += "SET @docPrefix=(SELECT docPrefix from TDocPrefix where docid=" & 7 & " and bchid=" & gnBchid & ")" & vbNewLine
                Case enumTrnHdrLineType.HdrLineSales
                    szSql += "SET @docPrefix=(SELECT docPrefix from TDocPrefix where docid=" & 2 & " and bchid=" & gnBchid & ")" & vbNewLine
                Case enumTrnHdrLineType.HdrLineRefund
                    szSql += "SET @docPrefix=(SELECT docPrefix from TDocPrefix where docid=" & 3 & " and bchid=" & gnBchid & ")" & vbNewLine
            End Select

            ' Only the hour of comDateTime is kept; it sets the business-day cutover used for
            ' trnhdrDateTrans.
            szSql += " Set @TimeShiftHour=(SELECT DATEPART(hh, comDateTime) FROM TCommon  where comid=" & 4 & " and bchid=" & gnBchid & "); " & vbNewLine
            ' The final selects use @hdrid to return the refreshed order.
            szSql += " Set @hdrid=(" & nOdrId & "); " & vbNewLine
            ' The next receipt number is the highest so far for this prefix plus one, or 1 when
            ' none exists. The lock above keeps two batches from taking the same number.
            szSql += " Set @trnhdrRcpid=(ISNULL((select MAX(trnhdrRcpid) from TTrnHdr where trnhdrRcpPrfx=@docPrefix),0)+1); " & vbNewLine
            ' The number is left-padded with zeros to eight digits after the prefix; for example,
            ' prefix P with id 42 gives P00000042.
            szSql += " Set @trnhdrRcpStr=(@docPrefix + RIGHT('00000000' + CAST(@trnhdrRcpid AS varchar(8)), 8)) " & vbNewLine

            ' Line numbers within the receipt start at 1, because @trndtlIndex is raised before
            ' each inserted line.
            szSql += " Set @trndtlIndex=(0); " & vbNewLine

            ' Every line gets the GST code and percent of the TGSTAcc row whose code is 'SR',
            ' whether or not GST is in use.
            szSql += " SET @gstaccid=(select gstaccid from TGSTAcc where gstaccCode='SR'); " & vbNewLine
            szSql += " SET @trndtlGSTCode=(select gstaccCode from TGSTAcc where gstaccid=@gstaccid); " & vbNewLine
            szSql += " SET @trndtlGSTPercent=(select gstaccPercent from TGSTAcc where gstaccid=@gstaccid); " & vbNewLine

            ' The last argument of SQLGetDocName is False where the value is literal text, and
            ' True where it names a batch variable such as @KtnName.
            clsDBExec.SQLGetDocName(szSql, "@docUserNameid", szUserName, False)

            Dim nExtraSplitId As New List(Of Integer)

            ' Each pass appends the SQL for one TTrnDtl row, its stock rows and its paid-quantity
            ' update.
            For ni As Integer = 0 To lstdtl.Count - 1
                nodrdtlindex = lstdtl(ni)

                ' The quantity is found again by matching odrdtlid, the same pairing used in the
                ' first loop; without a list, the full ordered quantity is paid.
                nDtlSplitQty = 0
                If lstDtlid IsNot Nothing Then
                    For ndtl As Integer = 0 To lstDtlid.Count - 1
                        If dtOdrDtl.Rows(nodrdtlindex)("odrdtlid") = lstDtlid(ndtl) Then
                            nDtlSplitQty = dtDtlSplitQty(ndtl)
                            Exit For
                        End If
                    Next
                Else
                    nDtlSplitQty = dtOdrDtl.Rows(nodrdtlindex)("odrdtlQty")
                End If
                ' With a list, the first loop already left out zero quantities; with no list, a
                ' row with odrdtlQty 0 stops here, before the line amount divides by it.
                If nDtlSplitQty = 0 Then        'dont insert if quantity = 0
                    Continue For
                End If
                ' The retail startup types skip the stale-data check.
                If (gStartUpType = enumStartUpType.POS_RetailBarcode) Or (gStartUpType = enumStartUpType.POS_Retail) Or (gStartUpType = enumStartUpType.POS_RetailNoInventory) Then

                Else
                    If gStartUpType <> enumStartUpType.POS_Eyewear Then
                        ' With bVerity False, the batch checks that the server row still has the
                        ' quantity, price and paid quantity held locally. If not, it rolls back
                        ' and returns the localized refresh text as the single result.
                        If bVerity = False Then
                            szSql += " Set @Count=(Select count(*) From TOdrDtl Where odrdtlQty=" & mdVal(dtOdrDtl.Rows(nodrdtlindex)("odrdtlQty")) & " " & vbNewLine
                            szSql += " AND odrdtlPrice=" & mdVal(dtOdrDtl.Rows(nodrdtlindex)("odrdtlPrice")) & " " & vbNewLine
                            szSql += " AND odrdtlQtyPaid=" & mdVal(dtOdrDtl.Rows(nodrdtlindex)("odrdtlQtyPaid")) & " " & vbNewLine
                            szSql += " AND odrdtlid=" & dtOdrDtl.Rows(nodrdtlindex)("odrdtlid") & ") " & vbNewLine
                            szSql += " if @Count=0 BEGIN  ROLLBACK TRANSACTION  select N'" & mdDBUtil.mdSQLMkStr(mdTools.mdGetLangString("resLang", "FailNeedRefresh", "Fail, Need to Refresh")) & "' RETURN END " & vbNewLine
                        End If
                    End If
                End If

                ' Lines whose classification code is null or empty get the fixed default code.
                Dim szClassificationCode As String = "022"
                If dtOdrDtl.Rows(nodrdtlindex)("odrdtlClassificationCode") IsNot DBNull.Value Then
                    If Not String.IsNullOrEmpty(dtOdrDtl.Rows(nodrdtlindex)("odrdtlClassificationCode")) Then
                        szClassificationCode = dtOdrDtl.Rows(nodrdtlindex)("odrdtlClassificationCode")
                    End If
                End If

                ' Description, verify-user and creating-user texts become batch variables for the
                ' insert. @docidVerifyUser is filled from odrdtlRdmPhoneNumber (empty when null),
                ' and @docidRdmPhoneNumber from an empty string.
                clsDBExec.SQLGetDocName(szSql, "@docid1", dtOdrDtl.Rows(nodrdtlindex)("odrdtlDesp1"), False)
                clsDBExec.SQLGetDocName(szSql, "@docid2", dtOdrDtl.Rows(nodrdtlindex)("odrdtlDesp2"), False)
                clsDBExec.SQLGetDocName(szSql, "@docid3", dtOdrDtl.Rows(nodrdtlindex)("odrdtlDesp3"), False)
                clsDBExec.SQLGetDocName(szSql, "@docidVerifyUser", If(dtOdrDtl.Rows(nodrdtlindex)("odrdtlRdmPhoneNumber") Is DBNull.Value, "", dtOdrDtl.Rows(nodrdtlindex)("odrdtlRdmPhoneNumber")), False)
                clsDBExec.SQLGetDocName(szSql, "@docidRdmPhoneNumber", "", False)
                clsDBExec.SQLGetDocName(szSql, "@docidCreateUser", dtOdrDtl.Rows(nodrdtlindex)("odrdtlCreateUser"), False)

                ' Field and value lists are cleared for each line, so every TTrnDtl insert carries
                ' only its own columns.
                szFld = ""
                szFldVal = ""
                szPromoFldVal = ""
                szInsFld = ""

                szSql += " SET @trndtlIndex=(@trndtlIndex+1) " & vbNewLine

                ' These ids drive the branches below: @stoitmid above 0 marks a stock item, and
                ' @mnitmid above 0 a menu item with mapped components.
                szSql += " SET @mnitmid=" & dtOdrDtl.Rows(nodrdtlindex)("mnitmid") & " " & vbNewLine
                szSql += " SET @stoitmid=" & dtOdrDtl.Rows(nodrdtlindex)("stoitmid") & " " & vbNewLine

                szSql += " SET @catitmid=" & dtOdrDtl.Rows(nodrdtlindex)("catitmid") & " " & vbNewLine

                szSql += " SET @ktnid=" & dtOdrDtl.Rows(nodrdtlindex)("ktnid") & " " & vbNewLine
                ' A kitchen id of 0 gives an empty kitchen name; any other id reads the name from
                ' TKitchen before it is resolved to @docKtnNameid.
                szSql += " if(@ktnid=0) begin set @KtnName='' end else begin " & vbNewLine
                szSql += " SET @KtnName=(select ktnName from TKitchen where ktnid=@ktnid) " & vbNewLine
                szSql += " END " & vbNewLine
                clsDBExec.SQLGetDocName(szSql, "@docKtnNameid", "@KtnName", True)

                'line amount of the split quantity, not rounded
                Dim LineChargeAmt As Decimal = CDec((dtOdrDtl.Rows(nodrdtlindex)("odrdtlLineAmt") / dtOdrDtl.Rows(nodrdtlindex)("odrdtlQty")) * nDtlSplitQty)
                ' Example: odrdtlLineAmt 30 for odrdtlQty 3 with a split of 2 gives 30 / 3 * 2 =
                ' 20. InvariantCulture writes a dot as the decimal separator, so the literal
                ' parses the same on machines with a comma locale.
                szSql += " SET @trndtlLineAmt=" & LineChargeAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & "; " & vbNewLine

                ' Lines with a stock item get cost, receipt name, commission and point price from
                ' the item tables; other lines fall to the ELSE branch further down.
                szSql += " if (@stoitmid >0) BEGIN " & vbNewLine
                ' Cost is the split quantity times the item's moving-average value, summed over
                ' its rows, or 0 when none exist; for example, 2 × 4.50 gives 9.00.
                szSql += " SET @Cost=ISNULL((SELECT SUM( " & nDtlSplitQty & " * stoitmMvAvg)  FROM TStoItmMvg WHERE stoitmid=@stoitmid),0); " & vbNewLine
                szSql += " SET @trndtlRcpName=(select stoitmRcpName from TStoItmAcc where stoitmid=@stoitmid); " & vbNewLine
                ' For one fixed key code, commission comes from three price tiers read from the
                ' item instead of a single rate.
                If clsKeyCode.GetKeyCode() = "pKhG54" Then   'commission by item config levels
                    szSql += " SET @trndtlTypeCommissionPercent=(0); " & vbNewLine
                    szSql += " SET @stoitmSellPrice=ISNULL((select stoitmPrice from TStoItmAcc where stoitmid=@stoitmid),0); " & vbNewLine
                    szSql += " SET @CommLevel1=ISNULL((select stocommlvlLevel1 from VStoItmAcc where stoitmid=@stoitmid),0); " & vbNewLine
                    szSql += " SET @stoitmCommission=ISNULL((select stoitmCommission from TStoItmAcc where stoitmid=@stoitmid),0); " & vbNewLine
                    szSql += " SET @stoitmTypeCommissionPercent=ISNULL((select stoitmTypeCommissionPercent from TStoItmAcc where stoitmid=@stoitmid),0); " & vbNewLine
                    szSql += " SET @CommLevel2=ISNULL((select stocommlvlLevel2 from VStoItmAcc where stoitmid=@stoitmid),0); " & vbNewLine
                    szSql += " SET @stoitmCommission2=ISNULL((select stoitmCommission2 from TStoItmAcc where stoitmid=@stoitmid),0); " & vbNewLine
                    szSql += " SET @stoitmTypeCommissionPercent2=ISNULL((select stoitmTypeCommissionPercent2 from TStoItmAcc where stoitmid=@stoitmid),0); " & vbNewLine
                    szSql += " SET @CommLevel3=ISNULL((select stocommlvlLevel3 from VStoItmAcc where stoitmid=@stoitmid),0); " & vbNewLine
                    szSql += " SET @stoitmCommission3=ISNULL((select stoitmCommission3 from TStoItmAcc where stoitmid=@stoitmid),0); " & vbNewLine
                    szSql += " SET @stoitmTypeCommissionPercent3=ISNULL((select stoitmTypeCommissionPercent3 from TStoItmAcc where stoitmid=@stoitmid),0); " & vbNewLine
                    szSql += " SET @odrdtlPrice=" & dtOdrDtl.Rows(nodrdtlindex)("odrdtlPrice") & "; " & vbNewLine
                    szSql += " SET @trndtlCommission=0 " & vbNewLine
                    ' The tiers are tested from 3 down to 1, and each match overwrites the one
                    ' before, so tier 1 wins when it is met. Example: sell price 100, levels 20,
                    ' 10 and 0, order price 95. Since 95 ≥ 80, tier 3 is set; 95 ≥ 90 overwrites
                    ' it with tier 2; 95 < 100 leaves tier 2.
                    szSql += " IF (@odrdtlPrice>=(@stoitmSellPrice*(100-@CommLevel3)/100)) BEGIN " & vbNewLine
                    szSql += "   IF (@stoitmTypeCommissionPercent3=1) BEGIN " & vbNewLine
                    ' A percent tier takes its share of the line amount, for example 200 / 100 × 5
                    ' = 10; a fixed tier multiplies the rate by the split quantity.
                    szSql += "     SET @trndtlCommission=((@trndtlLineAmt/100)*@stoitmCommission3) " & vbNewLine
                    szSql += "   END ELSE BEGIN " & vbNewLine
                    szSql += "     SET @trndtlCommission=(@stoitmCommission3*" & nDtlSplitQty & ") " & vbNewLine
                    szSql += "   END " & vbNewLine
                    szSql += " END " & vbNewLine
                    szSql += " IF (@odrdtlPrice>=(@stoitmSellPrice*(100-@CommLevel2)/100)) BEGIN " & vbNewLine
                    szSql += "   IF (@stoitmTypeCommissionPercent2=1) BEGIN " & vbNewLine
                    szSql += "     SET @trndtlCommission=((@trndtlLineAmt/100)*@stoitmCommission2) " & vbNewLine
                    szSql += "   END ELSE BEGIN " & vbNewLine
                    szSql += "     SET @trndtlCommission=(@stoitmCommission2*" & nDtlSplitQty & ") " & vbNewLine
                    szSql += "   END " & vbNewLine
                    szSql += " END " & vbNewLine
                    szSql += " IF (@odrdtlPrice>=(@stoitmSellPrice*(100-@CommLevel1)/100)) BEGIN " & vbNewLine
                    szSql += "   IF (@stoitmTypeCommissionPercent=1) BEGIN " & vbNewLine
                    szSql += "     SET @trndtlCommission=((@trndtlLineAmt/100)*@stoitmCommission) " & vbNewLine
                    szSql += "   END ELSE BEGIN " & vbNewLine
                    szSql += "     SET @trndtlCommission=(@stoitmCommission*" & nDtlSplitQty & ") " & vbNewLine
                    szSql += "   END " & vbNewLine
                    szSql += " END " & vbNewLine
                Else
                    'take away has its own commission
                    If dtOdrDtl.AsEnumerable().ElementAtOrDefault(nodrdtlindex)("odrdtlTakeAway") = True Then
                        ' Take-away lines read their commission from stoitmPmtCommission, all
                        ' others from stoitmCommission.
                        szSql += " SET @trndtlCommission=ISNULL((select stoitmPmtCommission from TStoItmAcc where stoitmid=@stoitmid),0); " & vbNewLine
                    Else
                        szSql += " SET @trndtlCommission=ISNULL((select stoitmCommission from TStoItmAcc where stoitmid=@stoitmid),0); " & vbNewLine
                    End If
                    szSql += " SET @trndtlTypeCommissionPercent=ISNULL((select stoitmTypeCommissionPercent from TStoItmAcc where stoitmid=@stoitmid),0); " & vbNewLine
                    szSql += " SET @stoitmMinPrice=ISNULL((select stoitmMinPrice from TStoItmAcc where stoitmid=@stoitmid),0); " & vbNewLine
                    ' The minimum price is cut by ten percent before the test, so with a minimum
                    ' of 50 an order price of 45 still earns commission and 44 earns none.
                    szSql += " SET @stoitmMinPrice=(@stoitmMinPrice*0.90); " & vbNewLine
                    ' The order line's unit price is written as a literal and compared with the
                    ' reduced minimum.
                    szSql += " SET @odrdtlPrice=" & dtOdrDtl.Rows(nodrdtlindex)("odrdtlPrice") & "; " & vbNewLine
                    szSql += " if (@odrdtlPrice < @stoitmMinPrice) BEGIN " & vbNewLine
                    szSql += " SET @trndtlCommission=0;"
                    szSql += " END; " & vbNewLine

                    ' A percent commission is its share of the line amount, so 5 on a line of 200
                    ' gives 10. Otherwise the per-unit value is multiplied by the split quantity,
                    ' so 5 × 2 = 10.
                    szSql += " IF (@trndtlTypeCommissionPercent=1) BEGIN " & vbNewLine
                    szSql += "   SET @trndtlCommission=((@trndtlLineAmt/100)*@trndtlCommission); " & vbNewLine
                    szSql += " END ELSE BEGIN " & vbNewLine
                    szSql += "   SET @trndtlCommission=(@trndtlCommission*" & nDtlSplitQty & "); " & vbNewLine
                    szSql += " END  " & vbNewLine
                End If

                ' Point price and its percent flag come from the item and are turned into a line
                ' value after the branch.
                szSql += " SET @trndtlPointPrice=(select stoitmPointPrice from TStoItmAcc where stoitmid=@stoitmid) " & vbNewLine
                szSql += " SET @trndtlTypePointPricePercent=(select stoitmTypePointPricePercent from TStoItmAcc where stoitmid=@stoitmid) " & vbNewLine

                ' Without a category id, the category name is taken from the first item-view row
                ' whose name equals odrdtlDesp1.
                If dtOdrDtl.Rows(nodrdtlindex)("catitmid") = 0 Then
                    szSql += " SET @catName=(SELECT top 1 stoitmCatName FROM VStoItmAcc WHERE stoitmName=N'" & mdDBUtil.mdSQLMkStr(dtOdrDtl.AsEnumerable().ElementAtOrDefault(nodrdtlindex)("odrdtlDesp1")) & "') " & vbNewLine
                Else
                    szSql += " SET @catName=(SELECT TStoItmCat.stoitmCatName FROM TStoItmCat WHERE stoitmCatid=" & dtOdrDtl.AsEnumerable().ElementAtOrDefault(nodrdtlindex)("catitmid") & ") " & vbNewLine
                End If

                ' Non-stock lines: discount lines get the name Discount, others use their first
                ' description, and cost, commission and point values are zero.
                szSql += " END ELSE BEGIN " & vbNewLine
                If dtOdrDtl.Rows(nodrdtlindex)("odrdtlLineType") = enumTrnDtlLineType.LineDiscount Then
                    szSql += " SET @trndtlRcpName=N'Discount' " & vbNewLine
                    szSql += " SET @catName=N'Discount' " & vbNewLine
                Else
                    szSql += " SET @trndtlRcpName=N'" & mdDBUtil.mdSQLMkStr(dtOdrDtl.Rows(nodrdtlindex)("odrdtlDesp1")) & "'" & vbNewLine
                    szSql += " SET @catName='' " & vbNewLine
                End If
                szSql += " SET @Cost=0 " & vbNewLine
                szSql += " SET @trndtlCommission=0 " & vbNewLine
                szSql += " SET @trndtlTypeCommissionPercent=0 " & vbNewLine
                szSql += " SET @trndtlPointPrice=0 " & vbNewLine
                szSql += " SET @trndtlTypePointPricePercent=0 " & vbNewLine
                szSql += " END  " & vbNewLine

                ' Receipt and category names are resolved after both branches have set them; a
                ' null category name becomes empty first.
                clsDBExec.SQLGetDocName(szSql, "@trndtlRcpNameid", "@trndtlRcpName", True)
                szSql += " if (@catName is null) BEGIN " & vbNewLine
                szSql += " SET @catName='' " & vbNewLine
                szSql += " END  " & vbNewLine
                clsDBExec.SQLGetDocName(szSql, "@catNameid", "@catName", True)
                ' Same rule as commission: a percent of the line amount, or a per-unit value times
                ' the split quantity. The result is added to the header's running point total.
                szSql += " IF (@trndtlTypePointPricePercent=1) BEGIN " & vbNewLine
                szSql += "   SET @trndtlPointPrice=((@trndtlLineAmt/100)*@trndtlPointPrice); " & vbNewLine
                szSql += " END ELSE BEGIN " & vbNewLine
                szSql += "   SET @trndtlPointPrice=(@trndtlPointPrice*" & nDtlSplitQty & "); " & vbNewLine
                szSql += " END  " & vbNewLine
                szSql += " SET @trnhdrPointPrice=@trnhdrPointPrice+@trndtlPointPrice; " & vbNewLine

                ' Columns passed with True take SQL expressions or batch variables as written;
                ' those passed with False take values from the rows.
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlDesp1id", "@docid1", szInsFld, True)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlRcpNameid", "@trndtlRcpNameid", szInsFld, True)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlDesp2id", "@docid2", szInsFld, True)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlDesp3id", "@docid3", szInsFld, True)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlIndex", "@trndtlIndex", szInsFld, True)
                ' @trnhdrid and @trndtlid are shared by this insert and the stock rows, so all of
                ' them point to the same new header and line.
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrid", "@trnhdrid", szInsFld, True)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlid", "@trndtlid", szInsFld, True)
                ' The quantity is the split part only, while trndtlPrice below stays the order
                ' line's unit price.
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlQty", nDtlSplitQty, szInsFld, False)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlTakeAway", dtOdrDtl.Rows(nodrdtlindex)("odrdtlTakeAway"), szInsFld, False)
                ' odrdtlid and odrhdrid link the new line back to the order row that was paid.
                mdDBUtil.mdDBInstString(szFld, szFldVal, "odrdtlid", dtOdrDtl.Rows(nodrdtlindex)("odrdtlid"), szInsFld, False)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "odrhdrid", nOdrId, szInsFld, False)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlCost", "@Cost", szInsFld, True)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "ktnid", "@ktnid", szInsFld, True)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlKtnNameid", "@docKtnNameid", szInsFld, True)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "stoitmid", dtOdrDtl.Rows(nodrdtlindex)("stoitmid"), szInsFld, False)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "mnitmid", dtOdrDtl.Rows(nodrdtlindex)("mnitmid"), szInsFld, False)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "catitmid", dtOdrDtl.Rows(nodrdtlindex)("catitmid"), szInsFld, False)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlCatNameid", "@catNameid", szInsFld, True)

                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlPointPrice", "@trndtlPointPrice", szInsFld, True)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlCommission", "@trndtlCommission", szInsFld, True)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlPropAddAmt", dtOdrDtl.Rows(nodrdtlindex)("odrdtlPropAddAmt"), szInsFld, False)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlPropMinusAmt", dtOdrDtl.Rows(nodrdtlindex)("odrdtlPropMinusAmt"), szInsFld, False)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlPropMinusPercent", dtOdrDtl.Rows(nodrdtlindex)("odrdtlPropMinusPercent"), szInsFld, False)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlPrice", dtOdrDtl.Rows(nodrdtlindex)("odrdtlPrice"), szInsFld, False)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlSpCat", enumSpCat.NonItem, szInsFld, False)

                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlLineType", dtOdrDtl.Rows(nodrdtlindex)("odrdtlLineType"), szInsFld, False)
                ' A missing order create time falls back to the server time of the insert.
                If IsDBNull(dtOdrDtl.Rows(nodrdtlindex)("odrdtlCreateTime")) Then
                    mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlOrderTime", "GetDate()", szInsFld, True)     'sales time
                Else
                    mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlOrderTime", CDate(dtOdrDtl.Rows(nodrdtlindex)("odrdtlCreateTime")), szInsFld, False)     'sales time
                End If
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlOrderByUserDocid", "@docidCreateUser", szInsFld, True)

                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlRdmPoint", dtOdrDtl.Rows(nodrdtlindex)("odrdtlRdmPoint"), szInsFld, False)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlRdmMbinfid", dtOdrDtl.Rows(nodrdtlindex)("odrdtlRdmMbinfid"), szInsFld, False)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlRdmPsvid", dtOdrDtl.Rows(nodrdtlindex)("odrdtlRdmPsvid"), szInsFld, False)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlRdmPhoneNumberDocid", "@docidRdmPhoneNumber", szInsFld, True)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlGSTCode", "@trndtlGSTCode", szInsFld, True)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlGSTPercent", "@trndtlGSTPercent", szInsFld, True)
                ' The inclusive flag is stored per line, so the split between amount and tax below
                ' can be read back.
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlGSTInclusive", gbTaxInclusive, szInsFld, False)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlRcpLineAmt", "@trndtlLineAmt", szInsFld, True)

                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlSvcAmt", 0, szInsFld, False)


                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlClassificationCode", szClassificationCode, szInsFld, False)

                ' With inclusive GST the tax comes out of the line amount. For example, 106 at 6%
                ' gives 106 × 6 / 106 = 6, so trndtlLineAmt is 100 and trndtlGSTLineAmt is 106.
                ' The tax is rounded to four places.
                If gbUseGST Then
                    If gbTaxInclusive Then
                        szSql += " SET @TmpGSTAmt=(CAST((@trndtlLineAmt) as float)*@trndtlGSTPercent/(100 + @trndtlGSTPercent)); " & vbNewLine
                        szSql += " SET @trndtlGSTAmt=Round(@TmpGSTAmt,4); " & vbNewLine
                        mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlGSTAmt", "@trndtlGSTAmt", szInsFld, True)
                        mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlLineAmt", "@trndtlLineAmt - @trndtlGSTAmt", szInsFld, True)
                        mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlGSTLineAmt", "@trndtlLineAmt", szInsFld, True)
                    Else
                        ' Exclusive GST is added on top: 100 at 6% gives tax 6, a line amount of
                        ' 100 and a GST line amount of 106.
                        szSql += " SET @trndtlGSTAmt=((@trndtlGSTPercent/100) * @trndtlLineAmt); " & vbNewLine
                        mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlGSTAmt", "@trndtlGSTAmt", szInsFld, True)
                        mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlLineAmt", "@trndtlLineAmt", szInsFld, True)
                        mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlGSTLineAmt", "@trndtlLineAmt+@trndtlGSTAmt", szInsFld, True)
                    End If
                Else
                    ' Without GST the tax is 0, and both line amounts equal the split amount.
                    szSql += " SET @trndtlGSTAmt=(0); " & vbNewLine
                    mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlGSTAmt", "@trndtlGSTAmt", szInsFld, True)
                    mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlLineAmt", "@trndtlLineAmt", szInsFld, True)
                    mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlGSTLineAmt", "@trndtlLineAmt+@trndtlGSTAmt", szInsFld, True)
                End If
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlIsSvcChg", dtOdrDtl.Rows(nodrdtlindex)("odrdtlIsSvcChg"), szInsFld, False)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlIsGovTax", dtOdrDtl.Rows(nodrdtlindex)("odrdtlIsGovTax"), szInsFld, False)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "bchid", "@bchid", szInsFld, True)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlVerifyUserDocid", "@docidVerifyUser", szInsFld, True)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlUOMDocid", 0, szInsFld, False)
                ' Without a member id the verify method is written as 0; otherwise the member id
                ' is used.
                If dtOdrDtl.Rows(nodrdtlindex)("odrdtlRdmMbinfid") Is DBNull.Value Then
                    mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlVerifyMethod", 0, szInsFld, True)
                Else
                    mdDBUtil.mdDBInstString(szFld, szFldVal, "trndtlVerifyMethod", dtOdrDtl.Rows(nodrdtlindex)("odrdtlRdmMbinfid"), szInsFld, True)
                End If

                ' The line insert is appended before the totals, and the totals read the values
                ' set for this line.
                mdSqlTSql.mdSQLTransInsert(szSql, "TTrnDtl", szFld, szFldVal)
                ' These sums feed trnhdrCost and, when GST is used, trnhdrTaxFee.
                szSql += " SET @TotalCost=(@Cost+@TotalCost) " & vbNewLine
                szSql += " SET @TotalGSTAmt=(@TotalGSTAmt+@trndtlGSTAmt) " & vbNewLine
                'update stock balance 
                'qty have reverse for refund 1 or -1
                If clsKeyCode.GetKeyCode() = "ChkE46" Then
                    'no stock update for this key code
                Else
                    ' Refund lines put stock back. For a menu item, each mapped component gets
                    ' StoTransQty -(map qty × -split), so 3 per unit with a split of 2 gives +6; a
                    ' plain stock item gets +2.
                    If dtOdrDtl.Rows(nodrdtlindex)("odrdtlLineType") = enumTrnDtlLineType.LineItemRefund Then
                        szSql += " if (@mnitmid >0) BEGIN " & vbNewLine
                        szSql += "  INSERT INTO TStoTrans(StoTransid,StoTransQty,StoTransCost,stoitmid,mnitmid,stoadjid,trnhdrid,trndtlid,StoTransType,StoTransRemarkDocid,StoTransCreateDate,ktnid,StoTransUserDocid,bchid,StoTransIsNegBal)  "
                        ' GetStoTransLastID supplies a base id, and ROW_NUMBER adds 1, 2 and so on
                        ' per component, ordered by stoitmid, so each mapped row gets its own
                        ' StoTransid.
                        szSql += "  (SELECT " & clsCommon.GetStoTransLastID(True, 0, "") & " + ROW_NUMBER() OVER (ORDER BY stoitmid), -(mapMnItmStoItmQty * " & -(nDtlSplitQty) & "), stoitmMvAvg ,stoitmid,mnitmid,0, @trnhdrid, @trndtlid," & 15 & ",@docid2,GetDate(),ktnid,@docUserNameid,@bchid,0 FROM VMapMnItmStoItm WHERE mnitmid=@mnitmid) " & vbNewLine
                        ' @@error is checked after each stock insert; on failure the batch rolls
                        ' back and selects -1.
                        szSql += "  IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END" & vbNewLine
                        ' The stock-item path runs only when there is no menu item, and only item
                        ' type 0 gets a stock row.
                        szSql += " END ELSE if (@stoitmid >0) BEGIN " & vbNewLine
                        szSql += "  SET @stoitmType=(select stoitmType from TStoItmAcc where stoitmid=@stoitmid) " & vbNewLine
                        szSql += "  IF (@stoitmType=" & 0 & ") BEGIN " & vbNewLine
                        szSql += "   SET @stoitmMvAvg=ISNULL((select stoitmMvAvg from TStoItmMvg where stoitmid=@stoitmid),0) " & vbNewLine
                        szSql += "   INSERT INTO TStoTrans(StoTransid,StoTransQty,StoTransCost,stoitmid,mnitmid,stoadjid,trnhdrid,trndtlid,StoTransType,StoTransRemarkDocid,StoTransCreateDate,ktnid,StoTransUserDocid,bchid,StoTransIsNegBal)  " & vbNewLine
                        szSql += "   VALUES (" & clsCommon.GetStoTransLastID(True, 1, "") & ", -(" & -(nDtlSplitQty) & "), @stoitmMvAvg ,@stoitmid,0,0, @trnhdrid, @trndtlid," & 14 & ",@docid2,GetDate(),@ktnid,@docUserNameid,@bchid,0 ) " & vbNewLine
                        szSql += "   IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END" & vbNewLine
                        szSql += "  END  " & vbNewLine
                        szSql += " END  " & vbNewLine
                    Else
                        ' Sales lines take stock out: 3 per unit with a split of 2 gives -6 per
                        ' component, and a plain stock item gets -2. Each case carries its own
                        ' type code.
                        szSql += " if (@mnitmid >0) BEGIN " & vbNewLine
                        szSql += "  INSERT INTO TStoTrans(StoTransid,StoTransQty,StoTransCost,stoitmid,mnitmid,stoadjid,trnhdrid,trndtlid,StoTransType,StoTransRemarkDocid,StoTransCreateDate,ktnid,StoTransUserDocid,bchid,StoTransIsNegBal)  "
                        szSql += "  (SELECT " & clsCommon.GetStoTransLastID(True, 0, "") & " + ROW_NUMBER() OVER (ORDER BY stoitmid), -(mapMnItmStoItmQty * " & nDtlSplitQty & "), stoitmMvAvg ,stoitmid,mnitmid,0, @trnhdrid, @trndtlid," & 9 & ",0,GetDate(),ktnid,@docUserNameid,@bchid,0 FROM VMapMnItmStoItm WHERE mnitmid=@mnitmid) " & vbNewLine
                        szSql += "  IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END" & vbNewLine
                        szSql += " END ELSE if (@stoitmid >0) BEGIN " & vbNewLine
                        szSql += "  SET @stoitmType=(select stoitmType from TStoItmAcc where stoitmid=@stoitmid) " & vbNewLine
                        szSql += "  IF (@stoitmType=" & 0 & ") BEGIN " & vbNewLine
                        ' The balance flag is 1 when the item's movement sum minus the split
                        ' quantity drops below zero; for example, 1 on hand and a split of 2 gives
                        ' -1, so the flag is 1. Menu-item rows store 0.
                        szSql += "   IF (((SELECT ISNULL(SUM(StoTransQty),0) from TStoTrans where stoitmid=@stoitmid)-(" & nDtlSplitQty & "))<0) BEGIN SET @IsNegaBal=1 END ELSE BEGIN SET @IsNegaBal=0 END " & vbNewLine
                        szSql += "   SET @stoitmMvAvg=ISNULL((select stoitmMvAvg from TStoItmMvg where stoitmid=@stoitmid),0) " & vbNewLine
                        szSql += "   INSERT INTO TStoTrans(StoTransid,StoTransQty,StoTransCost,stoitmid,mnitmid,stoadjid,trnhdrid,trndtlid,StoTransType,StoTransRemarkDocid,StoTransCreateDate,ktnid,StoTransUserDocid,bchid,StoTransIsNegBal)  " & vbNewLine
                        szSql += "   VALUES (" & clsCommon.GetStoTransLastID(True, 1, "") & ", -(" & nDtlSplitQty & "), @stoitmMvAvg ,@stoitmid,0,0, @trnhdrid, @trndtlid," & 1 & ",0,GetDate(),@ktnid,@docUserNameid,@bchid,@IsNegaBal ) " & vbNewLine
                        szSql += "   IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END" & vbNewLine
                        szSql += "  END  " & vbNewLine
                        szSql += " END  " & vbNewLine
                    End If
                End If
                ' The paid quantity grows by the split amount, so a line of 3 paid as 1 and then 2
                ' ends fully paid; the finish check below compares these values.
                szSql += " UPDATE TOdrDtl SET odrdtlQtyPaid=odrdtlQtyPaid+" & nDtlSplitQty & "  WHERE odrdtlid= " & dtOdrDtl.Rows(nodrdtlindex)("odrdtlid")
                ' @trndtlid moves up by one between lines, so each line and its stock rows use
                ' their own id; it is not advanced after the last entry of lstdtl.
                If ni < lstdtl.Count - 1 Then
                    szSql += " SET @trndtlid=@trndtlid+1 " & vbNewLine
                End If
            Next
            'Put to DB
            szFld = ""
            ' The lists are cleared again, so the header insert starts fresh.
            szFldVal = ""
            szInsFld = ""
            ' Order number, card number, bill user, cashier machine name and this computer's name
            ' become batch variables for the header.
            Dim szOderNo As String = dtOdrHdr.Rows(0)("odrhdrOrderNo")
            clsDBExec.SQLGetDocName(szSql, "@docOrderNoid", szOderNo, False)
            clsDBExec.SQLGetDocName(szSql, "@docCardNumid", dtTrnHdr.Rows(0)("CardNum"), False)

            clsDBExec.SQLGetDocName(szSql, "@docBillUserid", dtOdrHdr.Rows(0)("BillUserName"), False)
            clsDBExec.SQLGetDocName(szSql, "@docMachineNameid", clsCommon.GetCashierMachineName(""), False)
            clsDBExec.SQLGetDocName(szSql, "@docDevNameid", Environment.MachineName, False)

            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrPointPrice", "@trnhdrPointPrice", szInsFld, True)

            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrOrderNoDocid", "@docOrderNoid", szInsFld, True)    'Sales
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrCreateDate", "GetDate()", szInsFld, True)     'sales time
            ' Total, service, received and change amounts are copied from the caller's header row
            ' as given, not summed from the lines.
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrTotalAmt", dtTrnHdr.Rows(0)("trnhdrTotalAmt"), szInsFld, False)
            If gbUseGST Then
                ' With GST, the tax fee is the line GST summed in the batch instead of the
                ' caller's value.
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrTaxFee", "@TotalGSTAmt", szInsFld, True)
            Else
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrTaxFee", dtTrnHdr.Rows(0)("trnhdrTaxFee"), szInsFld, False)
            End If

            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrServiceFee", dtTrnHdr.Rows(0)("trnhdrServiceFee"), szInsFld, False)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrPymRecvAmt", dtTrnHdr.Rows(0)("trnhdrPymRecvAmt"), szInsFld, False)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrPymChgAmt", dtTrnHdr.Rows(0)("trnhdrPymChgAmt"), szInsFld, False)

            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrPymNoDocid", "@docCardNumid", szInsFld, True)          'Card
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrPymType", dtTrnHdr.Rows(0)("trnhdrPymType"), szInsFld, False)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrServicePercent", dtTrnHdr.Rows(0)("trnhdrServicePercent"), szInsFld, False)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrTaxPercent", dtTrnHdr.Rows(0)("trnhdrTaxPercent"), szInsFld, False)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrGrossAmt", dtTrnHdr.Rows(0)("trnhdrGrossAmt"), szInsFld, False)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrRoundAmt", dtTrnHdr.Rows(0)("trnhdrRoundAmt"), szInsFld, False)
            ' Rounding is the rounded total minus the total: 10.03 rounded to 10.05 stores 0.02.
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrRounding", dtTrnHdr.Rows(0)("trnhdrRoundAmt") - dtTrnHdr.Rows(0)("trnhdrTotalAmt"), szInsFld, False)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrHide", dtTrnHdr.Rows(0)("trnhdrHide"), szInsFld, False)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "cstid", dtOdrHdr.Rows(0)("cstid"), szInsFld, False)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrPax", dtOdrHdr.Rows(0)("odrhdrPax"), szInsFld, False)

            Dim nTotalAmtAfterTaxMinusDiscPromo As Decimal
            Dim nTotalAmtAfterTaxPlusMinusPromo As Decimal
            Dim nTotalAmtAfterTax As Decimal

            ' The before-tax deduction is a percentage of gross when odrhdrDiscountAmtBeforeTax is
            ' above 0; otherwise it is the fixed odrhdrMinusAmtBeforeTax. For example, gross 200
            ' with 10 gives 20.
            nTotalAmtAfterTax = dtTrnHdr.Rows(0)("trnhdrGrossAmt")
            If dtOdrHdr.Rows(0)("odrhdrDiscountAmtBeforeTax") > 0 Then
                nTotalAmtAfterTaxMinusDiscPromo = (nTotalAmtAfterTax / 100) * dtOdrHdr.Rows(0)("odrhdrDiscountAmtBeforeTax")
            Else
                nTotalAmtAfterTaxMinusDiscPromo = dtOdrHdr.Rows(0)("odrhdrMinusAmtBeforeTax")
            End If
            ' The after-tax base is gross minus that deduction, plus the tax and service fees from
            ' dtTrnHdr: 200 - 20 + 12 + 0 = 192.
            nTotalAmtAfterTax = dtTrnHdr.Rows(0)("trnhdrGrossAmt") - nTotalAmtAfterTaxMinusDiscPromo + dtTrnHdr.Rows(0)("trnhdrTaxFee") + dtTrnHdr.Rows(0)("trnhdrServiceFee")

            ' The after-tax deduction follows the same rule on that base, so 5 gives 192 / 100 × 5
            ' = 9.6; otherwise it is odrhdrMinusAmtAfterTax.
            If dtOdrHdr.Rows(0)("odrhdrDiscountAmtAfterTax") > 0 Then
                nTotalAmtAfterTaxPlusMinusPromo = (nTotalAmtAfterTax / 100) * dtOdrHdr.Rows(0)("odrhdrDiscountAmtAfterTax")
            Else
                nTotalAmtAfterTaxPlusMinusPromo = dtOdrHdr.Rows(0)("odrhdrMinusAmtAfterTax")
            End If
            ' The computed amounts are stored, with the order's percentages beside them.
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrMinusAmtBeforeTax", nTotalAmtAfterTaxMinusDiscPromo, szInsFld, False)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrMinusAmtAfterTax", nTotalAmtAfterTaxPlusMinusPromo, szInsFld, False)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrDiscountAmtBeforeTax", dtOdrHdr.Rows(0)("odrhdrDiscountAmtBeforeTax"), szInsFld, False)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrDiscountAmtAfterTax", dtOdrHdr.Rows(0)("odrhdrDiscountAmtAfterTax"), szInsFld, False)

            'no void date
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrVoidDate", "null", szInsFld, True)
            ' The creating user is szUserName resolved at the start; bill user and machine name
            ' come from the variables set just above.
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrCreateUserDocid", "@docUserNameid", szInsFld, True)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrBillUserDocid", "@docBillUserid", szInsFld, True)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrMachineNameid", "@docMachineNameid", szInsFld, True)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrVoidUserDocid", 0, szInsFld, False)

            ' trnhdrCost is the cost summed over all inserted lines.
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrCost", "@TotalCost", szInsFld, True)

            ' The business date moves back a day before the cutover hour. With @TimeShiftHour 4, a
            ' sale at 02:30 is dated the previous day and one at 05:00 is dated today. DATEDIFF
            ' from day 0 strips the time part.
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrDateTrans", " case when DATEPART(hh, GetDate()) <@TimeShiftHour then DATEADD(dd, -1, DATEDIFF(dd, 0, GetDate())) else DATEADD(dd, 0, DATEDIFF(dd, 0, GetDate())) end ", szInsFld, True)

            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrType", dtTrnHdr.Rows(0)("trnhdrType"), szInsFld, False)

            ' Reference number and collect date are stored only for the fixed key code or the
            ' eyewear startup type; a null collect date is written as NULL.
            If clsKeyCode.GetKeyCode() = "pKhG54" Or gStartUpType = enumStartUpType.POS_Eyewear Then
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrRefNo", dtTrnHdr.Rows(0)("trnhdrRefNo"), szInsFld, False)
                If IsDBNull(dtTrnHdr.Rows(0)("trnhdrCollectDate")) Then
                    mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrCollectDate", "NULL", szInsFld, True)
                Else
                    mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrCollectDate", dtTrnHdr.Rows(0)("trnhdrCollectDate"), szInsFld, False)
                End If
            End If

            ' Each header gets a fresh code from GetRcpUniqueCode.
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrMbUniqueKey", clsUtil.GetRcpUniqueCode(), szInsFld, False)


            ' Header id, receipt number, receipt string and prefix come from the batch variables
            ' set after the lock.
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrid", "@trnhdrid", szInsFld, True)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrRcpid", "@trnhdrRcpid", szInsFld, True)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrRcpStr", "@trnhdrRcpStr", szInsFld, True)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrRcpPrfx", "@docPrefix", szInsFld, True)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrDvAddr", "", szInsFld, False)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrDvMemo", "", szInsFld, False)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrEodrRefNo", "", szInsFld, False)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrDevNameDocid", "@docDevNameid", szInsFld, True)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrTaxType", 0, szInsFld, False)
            mdDBUtil.mdDBInstString(szFld, szFldVal, "bchid", "@bchid", szInsFld, True)

            ' The header insert follows all line inserts inside the same transaction.
            mdSqlTSql.mdSQLTransInsert(szSql, "TTrnHdr", szFld, szFldVal)

            ' Each dtPym row becomes one TTrnPym row, with its payment type written to both
            ' trnpymType and pymtypeid. Without dtPym rows, a single payment row is written from
            ' the header, using the rounded amount and the card number.
            If dtPym IsNot Nothing AndAlso dtPym.Rows.Count > 0 Then
                For i = 0 To dtPym.Rows.Count - 1
                    szFld = ""
                    szFldVal = ""
                    szInsFld = ""
                    mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrid", "@trnhdrid", "|", True)
                    mdDBUtil.mdDBInstString(szFld, szFldVal, "trnpymType", dtPym.Rows(i)("trnpymType"), "|", False)
                    mdDBUtil.mdDBInstString(szFld, szFldVal, "pymtypeid", dtPym.Rows(i)("trnpymType"), "|", False)
                    mdDBUtil.mdDBInstString(szFld, szFldVal, "trnpymAmt", dtPym.Rows(i)("trnpymAmt"), "|", False)
                    mdDBUtil.mdDBInstString(szFld, szFldVal, "trnpymNo", dtPym.Rows(i)("trnpymNo"), "|", False)
                    mdDBUtil.mdDBInstString(szFld, szFldVal, "bchid", "@bchid", szInsFld, True)
                    mdDBUtil.mdDBInstString(szFld, szFldVal, "trnpymCreateDate", "GETDATE()", szInsFld, True)
                    mdSqlTSql.mdSQLTransInsert(szSql, "TTrnPym", szFld, szFldVal)
                Next
            Else
                szFld = ""
                szFldVal = ""
                szInsFld = ""
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trnhdrid", "@trnhdrid", "|", True)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trnpymType", dtTrnHdr.Rows(0)("trnhdrPymType"), "|", False)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "pymtypeid", dtTrnHdr.Rows(0)("trnhdrPymType"), "|", False)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trnpymAmt", dtTrnHdr.Rows(0)("trnhdrRoundAmt"), "|", False)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trnpymNo", dtTrnHdr.Rows(0)("CardNum"), "|", False)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "bchid", "@bchid", szInsFld, True)
                mdDBUtil.mdDBInstString(szFld, szFldVal, "trnpymCreateDate", "GETDATE()", szInsFld, True)
                mdSqlTSql.mdSQLTransInsert(szSql, "TTrnPym", szFld, szFldVal)
            End If

            ' When the header refers to a deposit header, that earlier header's trnhdrDpstRefid is
            ' set to the new header id.
            If dtTrnHdr.Rows(0)("trnhdrDpstRefid") IsNot DBNull.Value Then
                szSql += " UPDATE TTrnHdr SET trnhdrDpstRefid=@trnhdrid where trnhdrid=" & dtTrnHdr.Rows(0)("trnhdrDpstRefid") & vbNewLine
            End If


            ' The order is marked finished only when every detail row has odrdtlQty equal to
            ' odrdtlQtyPaid; for example, 3 rows with 2 fully paid gives 0, and the order stays
            ' open.
            szSql += " SET @tmpBit=(CASE WHEN((select COUNT(*) from TOdrDtl where odrdtlQty=odrdtlQtyPaid and odrhdrid=" & nOdrId & ") = (select COUNT(*) from TOdrDtl where odrhdrid=" & nOdrId & ")) THEN  1 ELSE 0 end) " & vbNewLine
            szSql += " UPDATE TOdrHdr SET odrhdrFinish=( @tmpBit "
            szSql += " ) WHERE odrhdrid=" & nOdrId & vbNewLine

            clsDBExec.SQLLastIdTransaction(szSql, False)

            'Checking and release
            szSql += " EXEC sp_releaseapplock @Resource='mutexSQL', @LockOwner='Transaction' " & vbNewLine
            ' The lock is released explicitly before COMMIT; as a transaction-owned lock, it would
            ' also end with the transaction.
            szSql += " COMMIT TRANSACTION " & vbNewLine


            ' Three result sets follow the commit: the order header with its row version as
            ' bigint, its details likewise, and the new header id. The code below reads them by
            ' position 0, 1 and 2.
            szSql += " Select *, CAST(odrhdrRowVer AS bigint) as odrhdrRowVer64  from VOdrHdr where odrhdrid=@hdrid " & vbNewLine      'Return 1
            szSql += " Select *, CAST(odrdtlRowVer AS bigint) as odrdtlRowVer64  from TOdrDtl where odrhdrid=@hdrid " & vbNewLine     'Return 2
            szSql += " Select @trnhdrid " & vbNewLine   'Return 3

            ' The whole batch runs here in one call, and its selects fill dsUpdate.
            mdSqlComm.mdSQLFillData(szSql, dsUpdate, False, Nothing)

        Catch ex As Exception
            ' Any failure while building or running the batch is rethrown with the line number
            ' from the first stack frame, keeping the original as the inner exception.
            Dim st As New StackTrace(ex, True)
            Throw New Exception("SplitCash - mdSQLFillData - Line: " & st.GetFrame(0).GetFileLineNumber().ToString & " - " & ex.Message, ex)
        End Try
        Try

            ' A single result table means the batch stopped early and nothing was kept. That
            ' happens on the version check, which runs before the transaction opens, and on the
            ' refresh check, a lock wait that runs out or an insert error, which all roll back. Its
            ' first cell becomes szErr: the message text, or "-1" after a failed lock or stock insert.
            If dsUpdate.Tables.Count = 1 Then
                ' The first cell of the only table becomes the error text.
                szErr = dsUpdate.Tables(0).Rows(0).Item(0)
                bResult = False
                Exit Function
            End If
            ' Only non-retail, non-eyewear startup types copy the results back into the caller's
            ' tables; the retail types leave those tables unchanged.
            If (gStartUpType = enumStartUpType.POS_RetailBarcode) Or (gStartUpType = enumStartUpType.POS_Retail) Or (gStartUpType = enumStartUpType.POS_RetailNoInventory) Then

            Else
                If gStartUpType <> enumStartUpType.POS_Eyewear Then
                    ' These four values are read before Clear and set again after the merge, so
                    ' the local header keeps them whatever the returned view holds.
                    Dim bSplitBill As Boolean = If(IsDBNull(dtOdrHdr.Rows(0)("odrhdrSplitBill")), False, dtOdrHdr.Rows(0)("odrhdrSplitBill"))
                    Dim bodrhdrMultiTableBill As Boolean = If(IsDBNull(dtOdrHdr.Rows(0)("odrhdrMultiTableBill")), False, dtOdrHdr.Rows(0)("odrhdrMultiTableBill"))
                    Dim szCreateUserName As String = dtOdrHdr.Rows(0)("CreateUserName")
                    Dim szBillUserName As String = If(IsDBNull(dtOdrHdr.Rows(0)("BillUserName")), "", dtOdrHdr.Rows(0)("BillUserName"))

                    dtOdrHdr.Clear()
                    ' Merge with MissingSchemaAction.Ignore takes only the columns the local table
                    ' already has.
                    dtOdrHdr.Merge(dsUpdate.Tables(0), False, MissingSchemaAction.Ignore)
                    dtOdrHdr.Rows(0)("odrhdrSplitBill") = bSplitBill
                    dtOdrHdr.Rows(0)("odrhdrMultiTableBill") = bodrhdrMultiTableBill
                    dtOdrHdr.Rows(0)("BillUserName") = szBillUserName
                    dtOdrHdr.Rows(0)("CreateUserName") = szCreateUserName

                    ' Detail rows are refreshed from the returned details, with odrdtlIndex passed
                    ' as the column argument.
                    mdTools.mdDataTableRefresh(dsUpdate.Tables(1), dtOdrDtl, "odrdtlIndex", False, True)

                    ' The row-version table is emptied and refilled from the returned detail rows,
                    ' with preserveChanges set to True.
                    dtOdrDtlRowVersion.Clear()
                    dtOdrDtlRowVersion.Merge(dsUpdate.Tables(1), True, MissingSchemaAction.Ignore)
                End If
            End If
            ' The new transaction header id is appended for every startup type, so a caller making
            ' several calls collects all the new ids in one list.
            lstPntHdrid.Add(dsUpdate.Tables(2).Rows(0)(0))
            ' True is set only after all three result tables have been read.
            bResult = True
        Catch ex As Exception
            Dim st As New StackTrace(ex, True)
            ' Failures while reading the results get the same wrapping under a different label.
            Throw New Exception("SplitCash - DataSet Table - Line: " & st.GetFrame(0).GetFileLineNumber().ToString & " - " & ex.Message, ex)
        End Try

Exit_Function:
        ' Reached only when no early Exit Function ran.
        Return bResult
    End Function

End Class
