''' <summary>
''' The two generators btGenerate_Click calls for each day's group of closed batches of one branch.
''' ds holds the tables of _szTransactionByBatch, read by their enumDsAC position.
''' GenDataForAutoCount adds rows to the tables of dsAutoCount.xsd under the current zAutoCountz
''' row; GenDataForSqlAccount writes one cash-sales invoice and its payment documents into the
''' SQL Account work folder, with the same templates GenInvoiceForSqlAccount uses.
''' </summary>
Partial Public Class frmPostAutoCount
    Inherits System.Windows.Forms.Form

    ' PaymentMethod.txt lines are "PymMth | AccNo | Bchid | Type": PymMth is the payment type's
    ' account code or name in the POS, AccNo the account it posts to, Bchid the branch (0 for
    ' every branch) and Type the document it applies to (0 any, 1 sales, 2 deposit).
    Private Const PymMthTypeAny As Integer = 0
    ''' <summary>
    ''' The Type values are matched against the Type column in the lookup filters below. Any (0) is
    ''' the fallback when no row names the specific document.
    ''' </summary>
    Private Const PymMthTypeSales As Integer = 1
    Private Const PymMthTypeDeposit As Integer = 2

    ''' <summary>
    ''' The account a payment method posts to, from _dtPymMth. A method missing from the file
    ''' keeps its own code and is named in the message box under the grids.
    ''' </summary>
    Private Function GetPymMthAccNo(szPymMth As String, nBchid As Integer, nType As Integer) As String
        ' Single quotes are doubled because the key is placed inside a quoted DataTable.Select
        ' filter; a code such as "Joe's" becomes "Joe''s". The key is also trimmed, but the
        ' untrimmed input is what gets reported and returned on a miss.
        Dim szKey As String = szPymMth.Replace("'", "''").Trim
        ' When PaymentMethod.txt gave no PymMth column, no lookup is tried, and every method falls
        ' through to the not-mapped message.
        If _dtPymMth.Columns.Contains("PymMth") Then
            ' The filters run from most to least specific, and the first one that finds a row
            ' wins. For branch 3 and a sales document, the order is Bchid=3/Type=1, then
            ' Bchid=3/Type=0, then Bchid=0/Type=1, then Bchid=0/Type=0. A branch-specific line
            ' therefore overrides a general one, and a type-specific line overrides Type 0.
            For Each szFilter As String In {
                "PymMth='" & szKey & "' AND Bchid=" & nBchid & " AND Type=" & nType,
                "PymMth='" & szKey & "' AND Bchid=" & nBchid & " AND Type=" & PymMthTypeAny,
                "PymMth='" & szKey & "' AND Bchid=0 AND Type=" & nType,
                "PymMth='" & szKey & "' AND Bchid=0 AND Type=" & PymMthTypeAny}
                Dim dr() As DataRow = _dtPymMth.Select(szFilter)
                ' If several lines match the same filter, the first in table order supplies the
                ' account.
                If dr.Length > 0 Then Return dr(0)("AccNo").ToString.Trim
            Next
        End If
        ' Each failed lookup appends its own line, so a method missed on several days or batches
        ' is listed once per miss.
        _szMsg &= mdTools.mdGetLangString("Global", "PaymentMethodNotMapped", "Payment method not in PaymentMethod.txt: ") &
            szPymMth & " (" & nBchid & ")" & vbCrLf
        ' The method's own text stands in as the account, so the document is still produced and
        ' the message shows what to map.
        Return szPymMth
    End Function

    ''' <summary>
    ''' Nothing, DBNull, a blank string and the text "0" all count as missing and give the default.
    ''' For example, a pymtypeAccCode of "0" on a cash row yields "CASH".
    ''' </summary>
    Private Shared Function TextOf(v As Object, Optional szDefault As String = "") As String
        If v Is Nothing OrElse IsDBNull(v) Then Return szDefault
        Dim s As String = v.ToString.Trim
        If s = "" OrElse s = "0" Then Return szDefault
        Return s
    End Function

    ''' <summary>
    ''' A missing row or column gives the default instead of throwing. This lets branch-info columns
    ''' absent from a query result simply read as blank.
    ''' </summary>
    Private Shared Function ColText(dr As DataRow, szCol As String, Optional szDefault As String = "") As String
        If dr Is Nothing OrElse Not dr.Table.Columns.Contains(szCol) Then Return szDefault
        Return TextOf(dr(szCol), szDefault)
    End Function

    ''' <summary>Net amount and tax of one detail row, the way the sales invoice export takes them.</summary>
    Private Shared Sub LineAmounts(dr As DataRow, ByRef decAmt As Decimal, ByRef decTax As Decimal)
        ' Tax is rounded to cents first, so the net amount in the inclusive case is derived from
        ' the rounded tax.
        decTax = Math.Round(mdUtil.mdVal(dr("TotalGSTAmt")), 2)
        ' In tax-inclusive mode the net is the rounded inclusive line plus service, minus the tax.
        ' For example, 106.00 + 0 - 6.00 gives 100.00, and SubTotal later adds the 6.00 back.
        ' Otherwise the exclusive line plus service is used as is.
        If gbTaxInclusive Then
            decAmt = Math.Round(mdUtil.mdVal(dr("TotalGSTLineAmt")) + mdUtil.mdVal(dr("TotalSvcAmt")), 2) - decTax
        Else
            decAmt = Math.Round(mdUtil.mdVal(dr("TotalLineAmt")) + mdUtil.mdVal(dr("TotalSvcAmt")), 2)
        End If
    End Sub

    ''' <summary>Sum of the first column of a one-value result table (the deposit totals).</summary>
    Private Shared Function FirstValue(ds As DataSet, nTable As enumDsAC) As Decimal
        ' Returns 0 when the result set has too few tables for this position or the table is
        ' empty. An absent total therefore adds no document.
        If ds.Tables.Count <= nTable OrElse ds.Tables(nTable).Rows.Count = 0 Then Return 0
        Dim dec As Decimal = 0
        ' Every row is added, not just the first, so a total split across rows still sums to one
        ' figure.
        For Each dr As DataRow In ds.Tables(nTable).Rows
            dec += mdUtil.mdVal(dr(0))
        Next
        Return dec
    End Function

    ''' <summary>
    ''' One batch day of one branch into _dsAC: a cash-sales ARInvoice with a line per tax code and
    ''' one for rounding, an ARPayment that settles it per payment method, CashBook entries for
    ''' deposits received and refunded, and an ARCN per credit note.
    ''' </summary>
    Private Sub GenDataForAutoCount(ByVal ds As DataSet, ByVal dtDate As Date, ByVal nBchid As Integer)
        ' Needs at least as many tables as the TotalDpstRefByCard position plus one, and a
        ' BranchInfo row. Otherwise the day is only reported in _szMsg with its date and branch
        ' id.
        If ds.Tables.Count <= enumDsAC.TotalDpstRefByCard OrElse ds.Tables(enumDsAC.BranchInfo).Rows.Count = 0 Then
            _szMsg &= Format(dtDate, "dd/MM/yyyy") & " : " & mdTools.mdGetLangString("Global", "NoBatchData", "no batch data") & " (" & nBchid & ")" & vbCrLf
            Return
        End If

        ' Only the first BranchInfo row supplies the accounts and codes for the whole day.
        Dim drBch As DataRow = ds.Tables(enumDsAC.BranchInfo).Rows(0)
        Dim szDebtor As String = ColText(drBch, "bchinfoDebtorCode")
        Dim szSalesAcc As String = ColText(drBch, "bchinfoAccNo")
        Dim szRndAcc As String = ColText(drBch, "bchinfoRndAdjCode")
        Dim szDepositAcc As String = ColText(drBch, "bchinfoDepositCode")
        Dim szProject As String = ColText(drBch, "bchinfoProjNo")
        ' Without a branch code, the numeric branch id is used in every document number of this
        ' day.
        Dim szBchCode As String = ColText(drBch, "bchinfoCode", nBchid.ToString)
        ' Document numbers combine prefix, branch code and this day, e.g. the invoice is
        ' _szPrefixSO & code & "-" & yyyyMMdd. Each batch group therefore has one fixed set of
        ' numbers.
        Dim szDay As String = Format(dtDate, "yyyyMMdd")
        ' dtDate carries the group's first create time; only its date part goes into the
        ' documents.
        Dim dtDoc As Date = dtDate.Date
        ' Tax codes are filled only when GST or SST is in use; otherwise TaxType is left blank on
        ' every line.
        Dim bTax As Boolean = gbUseGST Or gbUseSST

        ' Without a debtor code or sales account, nothing at all is added for this day, including
        ' deposits and credit notes.
        If szDebtor = "" OrElse szSalesAcc = "" Then
            _szMsg &= mdTools.mdGetLangString("Global", "InvoiceAccountNotFoundForBranch", "Debtor code or sales account missing for branch ") & nBchid & vbCrLf
            Return
        End If

        ' An exception is logged and ends this day's generation; rows already added to _dsAC
        ' before it stay there.
        Try
            '---- Cash sales invoice ----
            Dim drTtl As DataRow = If(ds.Tables(enumDsAC.TotalSalesbyHdr).Rows.Count > 0, ds.Tables(enumDsAC.TotalSalesbyHdr).Rows(0), Nothing)
            ' The invoice total is the first TotalSalesbyHdr row's rounded amount, and 0 when that
            ' table is empty.
            Dim decInvAmt As Decimal = If(drTtl Is Nothing, 0, mdUtil.mdVal(drTtl("TtlRoundAmt")))
            Dim decRounding As Decimal = If(drTtl Is Nothing, 0, Math.Round(mdUtil.mdVal(drTtl("TtlRounding")), 2))
            Dim szInvNo As String = _szPrefixSO & szBchCode & "-" & szDay

            ' An invoice is written when there is a total or at least one detail row, even if all
            ' the detail lines turn out zero.
            If decInvAmt <> 0 OrElse ds.Tables(enumDsAC.TotalSalesbyDtl).Rows.Count > 0 Then
                Dim drInv As DataRow = _dsAC.Tables("ARInvoice").NewRow
                drInv("DocNo") = szInvNo
                drInv("DocDate") = dtDoc
                drInv("DebtorCode") = szDebtor
                drInv("Description") = "Cash Sales " & Format(dtDate, "dd/MM/yyyy")
                drInv("ProjNo") = szProject
                drInv("CurrencyRate") = 1
                drInv("InclusiveTax") = "F"
                drInv("RoundAdj") = decRounding
                drInv("FinalTotal") = decInvAmt
                ' _nAutoCountId ties the invoice to the current zAutoCountz row so it is exported
                ' under it.
                drInv("zAutoCountz_Id") = _nAutoCountId
                ' ARInvoice_Id is read only after this Add, so the detail and payment links use
                ' the id the table holds for the added row.
                _dsAC.Tables("ARInvoice").Rows.Add(drInv)

                ' Seq counts only lines actually written, so it runs 1, 2, 3 without gaps, and the
                ' rounding line takes the next number.
                Dim nSeq As Integer = 0
                For Each drDtl As DataRow In ds.Tables(enumDsAC.TotalSalesbyDtl).Rows
                    ' A detail row whose TotalLineAmt is zero is skipped, even if it carries a
                    ' service amount.
                    If mdUtil.mdVal(drDtl("TotalLineAmt")) = 0 Then Continue For
                    Dim decAmt, decTax As Decimal
                    LineAmounts(drDtl, decAmt, decTax)
                    nSeq += 1
                    Dim drLine As DataRow = _dsAC.Tables("Detail").NewRow
                    drLine("Seq") = nSeq
                    drLine("AccNo") = szSalesAcc
                    drLine("Description") = "Sales"
                    drLine("ProjNo") = szProject
                    ' GetAutoCountGSTCode maps the POS tax code and percent to the code written
                    ' here.
                    drLine("TaxType") = If(bTax, GetAutoCountGSTCode(TextOf(drDtl("trndtlGSTCode")), mdUtil.mdVal(drDtl("trndtlGSTPercent"))), "")
                    drLine("Amount") = decAmt
                    drLine("TaxAmt") = decTax
                    drLine("SubTotal") = decAmt + decTax
                    drLine("ARInvoice_Id") = drInv("ARInvoice_Id")
                    _dsAC.Tables("Detail").Rows.Add(drLine)
                Next

                ' Rounding becomes its own untaxed line with its sign kept, e.g. -0.02. It posts
                ' to the rounding account, or to the sales account when the branch has none.
                If decRounding <> 0 Then
                    nSeq += 1
                    Dim drLine As DataRow = _dsAC.Tables("Detail").NewRow
                    drLine("Seq") = nSeq
                    drLine("AccNo") = If(szRndAcc = "", szSalesAcc, szRndAcc)
                    drLine("Description") = "Rounding Adjustment"
                    drLine("ProjNo") = szProject
                    drLine("TaxType") = ""
                    drLine("Amount") = decRounding
                    drLine("TaxAmt") = 0
                    drLine("SubTotal") = decRounding
                    drLine("ARInvoice_Id") = drInv("ARInvoice_Id")
                    _dsAC.Tables("Detail").Rows.Add(drLine)
                End If

                '---- Its payment: cash, deposit used, and every other method grouped by account ----
                Dim colPay As New List(Of KeyValuePair(Of String, Decimal))
                ' Cash rows carry their amount in column 0 and are mapped as sales-type methods,
                ' defaulting to "CASH" when no account code is set.
                For Each drP As DataRow In ds.Tables(enumDsAC.TotalSalesPymByCash).Rows
                    If mdUtil.mdVal(drP(0)) <> 0 Then
                        colPay.Add(New KeyValuePair(Of String, Decimal)(GetPymMthAccNo(TextOf(drP("pymtypeAccCode"), "CASH"), nBchid, PymMthTypeSales), mdUtil.mdVal(drP(0))))
                    End If
                Next
                For Each drP As DataRow In ds.Tables(enumDsAC.TotalSalesPymByDeposit).Rows
                    If mdUtil.mdVal(drP(0)) <> 0 Then
                        ' A branch deposit account takes priority. PaymentMethod.txt is consulted
                        ' with the deposit type only when the branch has none.
                        colPay.Add(New KeyValuePair(Of String, Decimal)(If(szDepositAcc = "", GetPymMthAccNo(TextOf(drP("pymtypeAccCode"), "DEPOSIT"), nBchid, PymMthTypeDeposit), szDepositAcc), mdUtil.mdVal(drP(0))))
                    End If
                Next
                ' Other methods are grouped by the account they map to, not by method. VISA and
                ' MASTER mapped to the same account give one payment line with their summed
                ' amounts.
                Dim dicOther As New Dictionary(Of String, Decimal)
                For Each drP As DataRow In ds.Tables(enumDsAC.TotalSalesPymByCard).Rows
                    Dim szMth As String = TextOf(drP("pymtypeAccCode"), TextOf(drP("pymtypeName"), "OTHER"))
                    Dim szAcc As String = GetPymMthAccNo(szMth, nBchid, PymMthTypeSales)
                    If Not dicOther.ContainsKey(szAcc) Then dicOther(szAcc) = 0
                    ' Card-type rows are summed from trnpymAmt, while the cash and deposit tables
                    ' are read from column 0.
                    dicOther(szAcc) += mdUtil.mdVal(drP("trnpymAmt"))
                Next
                For Each kv In dicOther
                    ' Zero is tested after grouping, so amounts that cancel out within one account
                    ' leave no line.
                    If kv.Value <> 0 Then colPay.Add(kv)
                Next

                Dim decPaid As Decimal = 0
                For Each kv In colPay
                    decPaid += kv.Value
                Next

                ' With no payments, the invoice is left without an ARPayment.
                If decPaid <> 0 Then
                    Dim drPm As DataRow = _dsAC.Tables("ARPayment").NewRow
                    drPm("DocNo") = _szPrefixOR & szBchCode & "-" & szDay
                    drPm("DocDate") = dtDoc
                    drPm("DebtorCode") = szDebtor
                    drPm("Description") = "Cash Sales Payment " & Format(dtDate, "dd/MM/yyyy")
                    drPm("ProjNo") = szProject
                    drPm("CurrencyRate") = 1
                    drPm("PaymentAmt") = decPaid
                    drPm("KnockOffDocNo") = szInvNo
                    ' The knock-off is capped at the invoice total. Paying 105.00 on a 100.00
                    ' invoice knocks off 100.00, and the payment amount stays 105.00.
                    drPm("KnockOffAmt") = Math.Min(decPaid, decInvAmt)
                    drPm("zAutoCountz_Id") = _nAutoCountId
                    _dsAC.Tables("ARPayment").Rows.Add(drPm)

                    For Each kv In colPay
                        Dim drPd As DataRow = _dsAC.Tables("ARPaymentDetail").NewRow
                        drPd("PaymentMethod") = kv.Key
                        drPd("PaymentAmt") = kv.Value
                        ' Payment detail rows follow colPay's order: cash, then deposit, then the
                        ' grouped other methods.
                        drPd("ARPayment_Id") = drPm("ARPayment_Id")
                        _dsAC.Tables("ARPaymentDetail").Rows.Add(drPd)
                    Next

                    ' The signed difference is reported; paying 99.50 against 100.00 shows
                    ' "-0.50". The documents are still kept.
                    If decPaid <> decInvAmt Then
                        _szMsg &= Format(dtDate, "dd/MM/yyyy") & " " & szBchCode & " : " &
                            mdTools.mdGetLangString("Global", "PaymentDiffersFromSales", "payments differ from sales by ") &
                            Format(decPaid - decInvAmt, "0.00") & vbCrLf
                    End If
                End If
            End If

            '---- Deposits received and refunded go through the cash book ----
            AddDepositCashBook(ds, enumDsAC.TotalDepositReceive, enumDsAC.TotalDpstRecPymByCash, enumDsAC.TotalDpstRecPymByCard,
                               "R", "DR" & szBchCode & "-" & szDay, "Deposit Received " & Format(dtDate, "dd/MM/yyyy"),
                               dtDoc, nBchid, szDepositAcc, szProject)
            ' Refunds use DocType P and a DF number, while receipts use R and DR. Each call writes
            ' at most one CashBook document per day.
            AddDepositCashBook(ds, enumDsAC.TotalDepositRefund, enumDsAC.TotalDpstRefByCash, enumDsAC.TotalDpstRefByCard,
                               "P", "DF" & szBchCode & "-" & szDay, "Deposit Refund " & Format(dtDate, "dd/MM/yyyy"),
                               dtDoc, nBchid, szDepositAcc, szProject)

            '---- Credit notes, one document each ----
            For Each drCN As DataRow In ds.Tables(enumDsAC.CNRecordbyHdr).Rows
                ' Each credit note's payments and details are taken from the shared tables by its
                ' trnhdrid.
                Dim nTrnHdrId As Integer = CInt(mdUtil.mdVal(drCN("trnhdrid")))
                Dim decRefund As Decimal = 0
                For Each drP As DataRow In ds.Tables(enumDsAC.CNPayment).Select("trnhdrid=" & nTrnHdrId)
                    ' Refund amounts are summed as absolute values, so negative refund rows add up
                    ' to a positive RefundAmt.
                    decRefund += Math.Abs(mdUtil.mdVal(drP("trnpymAmt")))
                Next

                Dim drH As DataRow = _dsAC.Tables("ARCN").NewRow
                ' The POS receipt number becomes DocNo; "CN" plus the header id is used when that
                ' number is blank or "0".
                drH("DocNo") = TextOf(drCN("trnhdrRcpStr"), "CN" & nTrnHdrId)
                ' A credit note keeps its own creation date when it has one, and only otherwise
                ' takes the batch day.
                drH("DocDate") = If(IsDBNull(drCN("trnhdrCreateDate")), dtDoc, CDate(drCN("trnhdrCreateDate")).Date)
                drH("DebtorCode") = szDebtor
                ' A void reason, when present, is appended to the description after " - ".
                drH("Description") = "Credit Note" & If(TextOf(drCN("trnhdrVoidReasonStr")) = "", "", " - " & TextOf(drCN("trnhdrVoidReasonStr")))
                drH("ProjNo") = szProject
                drH("CurrencyRate") = 1
                drH("RoundAdj") = Math.Round(mdUtil.mdVal(drCN("trnhdrRounding")), 2)
                ' FinalTotal is made positive while RoundAdj keeps the sign the POS stored.
                drH("FinalTotal") = Math.Abs(mdUtil.mdVal(drCN("trnhdrRoundAmt")))
                drH("RefundAmt") = decRefund
                drH("zAutoCountz_Id") = _nAutoCountId
                _dsAC.Tables("ARCN").Rows.Add(drH)

                Dim nSeq As Integer = 0
                For Each drDtl As DataRow In ds.Tables(enumDsAC.CNRecordbyDtl).Select("trnhdrid=" & nTrnHdrId)
                    ' Zero lines are skipped as on the invoice, so Seq again has no gaps.
                    If mdUtil.mdVal(drDtl("TotalLineAmt")) = 0 Then Continue For
                    Dim decAmt, decTax As Decimal
                    LineAmounts(drDtl, decAmt, decTax)
                    nSeq += 1
                    Dim drLine As DataRow = _dsAC.Tables("ARCNDetail").NewRow
                    drLine("Seq") = nSeq
                    drLine("AccNo") = szSalesAcc
                    drLine("Description") = "Return"
                    drLine("ProjNo") = szProject
                    drLine("TaxType") = If(bTax, GetAutoCountGSTCode(TextOf(drDtl("trndtlGSTCode")), mdUtil.mdVal(drDtl("trndtlGSTPercent"))), "")
                    ' Credit note lines are written as positive figures. A line of -100.00 with
                    ' -6.00 tax gives Amount 100.00, TaxAmt 6.00 and SubTotal 106.00.
                    drLine("Amount") = Math.Abs(decAmt)
                    drLine("TaxAmt") = Math.Abs(decTax)
                    drLine("SubTotal") = Math.Abs(decAmt + decTax)
                    drLine("ARCN_Id") = drH("ARCN_Id")
                    _dsAC.Tables("ARCNDetail").Rows.Add(drLine)
                Next
            Next
        Catch ex As Exception
            ' The handler logs and ends this day's generation; later days in the caller's loop
            ' still run.
            mdExceptionHandler.mdLogException(ex, True, True, "GenDataForAutoCount")
        End Try
    End Sub

    ''' <summary>
    ''' One CashBook document (R receipt, P payment) for a deposit total, against the branch
    ''' deposit account, paid by cash and by the other methods together.
    ''' </summary>
    Private Sub AddDepositCashBook(ds As DataSet, nTotal As enumDsAC, nCash As enumDsAC, nCard As enumDsAC,
                                   szDocType As String, szDocNo As String, szDesc As String, dtDoc As Date,
                                   nBchid As Integer, szDepositAcc As String, szProject As String)
        ' The total is made positive, so a refund total stored negative still gives a positive
        ' CashBook Total; a zero total writes nothing.
        Dim decTotal As Decimal = Math.Abs(FirstValue(ds, nTotal))
        If decTotal = 0 Then Return

        Dim drCb As DataRow = _dsAC.Tables("CashBook").NewRow
        drCb("DocNo") = szDocNo
        drCb("DocType") = szDocType
        drCb("DocDate") = dtDoc
        drCb("Description") = szDesc
        drCb("ProjNo") = szProject
        drCb("CurrencyRate") = 1
        drCb("Total") = decTotal
        drCb("zAutoCountz_Id") = _nAutoCountId
        _dsAC.Tables("CashBook").Rows.Add(drCb)

        Dim drD As DataRow = _dsAC.Tables("CashBookDetail").NewRow
        ' The whole total posts to the branch deposit account, or to the literal "DEPOSIT" when
        ' none is set.
        drD("AccNo") = If(szDepositAcc = "", "DEPOSIT", szDepositAcc)
        drD("Description") = szDesc
        drD("ProjNo") = szProject
        drD("Amount") = decTotal
        drD("CashBook_Id") = drCb("CashBook_Id")
        _dsAC.Tables("CashBookDetail").Rows.Add(drD)

        ' Cash and card totals each become at most one payment line, looked up with the deposit
        ' type under the fixed method names "CASH" and "CARD".
        For Each pair In {New KeyValuePair(Of String, enumDsAC)("CASH", nCash), New KeyValuePair(Of String, enumDsAC)("CARD", nCard)}
            Dim decAmt As Decimal = Math.Abs(FirstValue(ds, pair.Value))
            ' Zero amounts are skipped; the payment lines are not checked against the CashBook
            ' total.
            If decAmt = 0 Then Continue For
            Dim drPd As DataRow = _dsAC.Tables("CashBookPaymentDetailInfo").NewRow
            drPd("PaymentMethod") = GetPymMthAccNo(pair.Key, nBchid, PymMthTypeDeposit)
            drPd("Amount") = decAmt
            drPd("CashBook_Id") = drCb("CashBook_Id")
            _dsAC.Tables("CashBookPaymentDetailInfo").Rows.Add(drPd)
        Next
    End Sub

    ''' <summary>
    ''' One batch day of one branch as SQL Account documents: a cash-sales invoice to the branch
    ''' debtor with a line per tax code (and rounding), then one payment per payment method that
    ''' knocks it off. For SQL Account the caller's filter takes sales and credit notes together
    ''' (trnhdrType 1 or 7), so the day's invoice is already net of its credit notes and none is
    ''' written on its own. Nothing is written when the branch has no debtor code, sales account or
    ''' rounding account.
    ''' </summary>
    Private Sub GenDataForSqlAccount(ByVal ds As DataSet, ByVal dtDate As Date, ByVal nBchid As Integer)
        ' Same guard as the AutoCount path; a short result set only adds a no-data line to _szMsg.
        If ds.Tables.Count <= enumDsAC.TotalDpstRefByCard OrElse ds.Tables(enumDsAC.BranchInfo).Rows.Count = 0 Then
            _szMsg &= Format(dtDate, "dd/MM/yyyy") & " : " & mdTools.mdGetLangString("Global", "NoBatchData", "no batch data") & " (" & nBchid & ")" & vbCrLf
            Return
        End If

        Dim drBch As DataRow = ds.Tables(enumDsAC.BranchInfo).Rows(0)
        Dim szDebtor As String = ColText(drBch, "bchinfoDebtorCode")
        Dim szSalesAcc As String = ColText(drBch, "bchinfoAccNo")
        Dim szRndAcc As String = ColText(drBch, "bchinfoRndAdjCode")
        ' SQL Account gets "----" as the project when the branch has none.
        Dim szProject As String = ColText(drBch, "bchinfoProjNo", "----")
        Dim szBchCode As String = ColText(drBch, "bchinfoCode", nBchid.ToString)
        ' Dates are kept as text in DateFormatForSQLAcc and written into the XML fields as
        ' strings.
        Dim szDay As String = Format(dtDate, DateFormatForSQLAcc)
        Dim bTax As Boolean = gbUseGST Or gbUseSST

        ' This path also needs a rounding account, and it reports the problem in a message box
        ' rather than in _szMsg.
        If szDebtor = "" OrElse szSalesAcc = "" OrElse szRndAcc = "" Then
            MsgBox(mdTools.mdGetLangString("Global", "InvoiceAccountNotFoundForBranch", "") & nBchid, MsgBoxStyle.Exclamation)
            Return
        End If

        ' The totals are read before the Try, so an error reading them is not caught by this
        ' method's handler.
        Dim drTtl As DataRow = If(ds.Tables(enumDsAC.TotalSalesbyHdr).Rows.Count > 0, ds.Tables(enumDsAC.TotalSalesbyHdr).Rows(0), Nothing)
        Dim decInvAmt As Decimal = If(drTtl Is Nothing, 0, mdUtil.mdVal(drTtl("TtlRoundAmt")))
        Dim decRounding As Decimal = If(drTtl Is Nothing, 0, Math.Round(mdUtil.mdVal(drTtl("TtlRounding")), 2))
        Dim szInvNo As String = _szPrefixSO & szBchCode & "-" & szDay

        Try
            If decInvAmt <> 0 OrElse ds.Tables(enumDsAC.TotalSalesbyDtl).Rows.Count > 0 Then
                ' Each document starts a fresh template in _dsAC, so the invoice and every payment
                ' are built and exported separately. A -1 ends the whole day, payments included.
                Dim nRowKey As Integer = NewSqlAccDoc(SQLAccBizObject.ARInvoice)
                If nRowKey < 0 Then Return
                ' The ROW just added is found again by its id so the header fields can be filled.
                Dim drHdr As DataRow = _dsAC.Tables("ROW").Select("ROW_Id=" & nRowKey)(0)
                drHdr("DOCKEY") = -1
                drHdr("DOCNO") = szInvNo
                drHdr("CODE") = szDebtor
                drHdr("JOURNAL") = "SALES"
                drHdr("DOCDATE") = szDay
                drHdr("POSTDATE") = szDay
                drHdr("TAXDATE") = szDay
                drHdr("TERMS") = "C.O.D."
                drHdr("DESCRIPTION") = "Cash Sales"
                drHdr("AREA") = "----"
                drHdr("AGENT") = "----"
                drHdr("PROJECT") = szProject
                drHdr("CURRENCYCODE") = "----"
                drHdr("CURRENCYRATE") = 1
                drHdr("DOCAMT") = decInvAmt
                drHdr("LOCALDOCAMT") = decInvAmt
                drHdr("PAYMENTAMT") = 0
                drHdr("CANCELLED") = "F"
                drHdr("DOCNOSETKEY") = 0
                drHdr("CHANGED") = "T"

                ' All invoice lines hang under a single sdsDocDetail holder of this ROW.
                Dim nDtlKey As Integer = NewSqlAccChild("sdsDocDetail", nRowKey)
                Dim nSeq As Integer = 0
                For Each drDtl As DataRow In ds.Tables(enumDsAC.TotalSalesbyDtl).Rows
                    If mdUtil.mdVal(drDtl("TotalLineAmt")) = 0 Then Continue For
                    Dim decAmt, decTax As Decimal
                    LineAmounts(drDtl, decAmt, decTax)
                    nSeq += 1
                    ' SQL Account receives the POS tax code as stored, with no mapping as on the
                    ' AutoCount path.
                    AddSqlAccLine(nDtlKey, nSeq, szProject, "Cash Sales", If(bTax, TextOf(drDtl("trndtlGSTCode")), ""), decAmt, decTax, szSalesAcc)
                Next
                If decRounding <> 0 Then
                    nSeq += 1
                    ' Rounding goes to the rounding account, which is required on this path, so no
                    ' fallback is needed.
                    AddSqlAccLine(nDtlKey, nSeq, szProject, "Rounding Adjustment", "", decRounding, 0, szRndAcc)
                End If

                ' The invoice is exported before any payment is built, since each payment's
                ' template replaces _dsAC. A failed export stops the day's payments too.
                If ExportSQLAccXml(_dsAC, SQLAccBizObject.ARInvoice, szInvNo, szDebtor) = False Then
                    MsgBox(mdTools.mdGetLangString("Global", "ErrorReadSQLAccXmlARInvoice", ""), MsgBoxStyle.Exclamation)
                    Return
                End If

                '---- One payment per method, each knocking off the day's invoice ----
                Dim colPay As New List(Of KeyValuePair(Of String, Decimal))
                For Each drP As DataRow In ds.Tables(enumDsAC.TotalSalesPymByCash).Rows
                    ' Methods here keep their POS code; PaymentMethod.txt is not consulted for SQL
                    ' Account payments.
                    If mdUtil.mdVal(drP(0)) <> 0 Then colPay.Add(New KeyValuePair(Of String, Decimal)(TextOf(drP("pymtypeAccCode"), "CASH"), mdUtil.mdVal(drP(0))))
                Next
                For Each drP As DataRow In ds.Tables(enumDsAC.TotalSalesPymByDeposit).Rows
                    If mdUtil.mdVal(drP(0)) <> 0 Then colPay.Add(New KeyValuePair(Of String, Decimal)(TextOf(drP("pymtypeAccCode"), "DEPOSIT"), mdUtil.mdVal(drP(0))))
                Next
                ' Other methods are grouped by their method code, so two methods sharing an
                ' account still give two payments.
                Dim dicOther As New Dictionary(Of String, Decimal)
                For Each drP As DataRow In ds.Tables(enumDsAC.TotalSalesPymByCard).Rows
                    Dim szMth As String = TextOf(drP("pymtypeAccCode"), TextOf(drP("pymtypeName"), "OTHER"))
                    If Not dicOther.ContainsKey(szMth) Then dicOther(szMth) = 0
                    dicOther(szMth) += mdUtil.mdVal(drP("trnpymAmt"))
                Next
                For Each kv In dicOther
                    If kv.Value <> 0 Then colPay.Add(kv)
                Next

                Dim nCount As Integer = 1
                For Each kv In colPay
                    ' Payments are numbered by a two-digit suffix after the day, "01" for the
                    ' first and "02" for the second, so each gets a distinct DocNo.
                    Dim szPmNo As String = _szPrefixOR & szBchCode & "-" & szDay & nCount.ToString("00")
                    ' A fresh template replaces the previous document's dataset; the earlier
                    ' document was already exported.
                    nRowKey = NewSqlAccDoc(SQLAccBizObject.ARPayment)
                    If nRowKey < 0 Then Return
                    drHdr = _dsAC.Tables("ROW").Select("ROW_Id=" & nRowKey)(0)
                    drHdr("DOCKEY") = -1
                    drHdr("DOCNO") = szPmNo
                    drHdr("CODE") = szDebtor
                    drHdr("DOCDATE") = szDay
                    drHdr("POSTDATE") = szDay
                    drHdr("DESCRIPTION") = "SALES"
                    drHdr("AREA") = "----"
                    drHdr("AGENT") = "----"
                    drHdr("PAYMENTMETHOD") = kv.Key
                    drHdr("CHEQUENUMBER") = ""
                    drHdr("PROJECT") = szProject
                    drHdr("PAYMENTPROJECT") = "----"
                    drHdr("CURRENCYCODE") = "----"
                    drHdr("CURRENCYRATE") = 1
                    drHdr("BANKCHARGE") = 0
                    drHdr("DOCAMT") = kv.Value
                    drHdr("LOCALDOCAMT") = kv.Value
                    drHdr("UNAPPLIEDAMT") = 0
                    drHdr("CANCELLED") = "F"
                    drHdr("DOCNOSETKEY") = 0
                    drHdr("CHANGED") = "F"

                    ' Each payment gets one knock-off holder, holding a single line against the
                    ' day's invoice.
                    Dim nKoKey As Integer = NewSqlAccChild("sdsKnockOff", nRowKey)
                    Dim drKo As DataRow = _dsAC.Tables("ROWsdsKnockOff").NewRow
                    drKo("DOCKEY") = -1
                    drKo("KNOCKOFFDOCKEY") = -1
                    drKo("REFDOCKEY") = -1
                    drKo("DOCTYPE") = "IV"
                    drKo("UNIQUEKEY") = -1
                    drKo("DOCDATE") = szDay
                    drKo("POSTDATE") = szDay
                    drKo("DOCNO") = szInvNo
                    drKo("DOCAMT") = 0
                    ' Each payment knocks off its full amount; unlike the AutoCount path, there is
                    ' no cap at the invoice total.
                    drKo("KOAMT") = kv.Value
                    drKo("KNOCKOFF") = "T"
                    drKo("sdsKnockOff_Id") = nKoKey
                    _dsAC.Tables("ROWsdsKnockOff").Rows.Add(drKo)

                    If ExportSQLAccXml(_dsAC, SQLAccBizObject.ARPayment, szPmNo, szDebtor) = False Then
                        MsgBox(mdTools.mdGetLangString("Global", "ErrorReadSQLAccXmlARPayment", ""), MsgBoxStyle.Exclamation)
                        Return
                    End If
                    ' The suffix advances only after a successful export.
                    nCount += 1
                Next
            End If

        Catch ex As Exception
            ' Errors are logged; any document exported before the failure stays in the work
            ' folder.
            mdExceptionHandler.mdLogException(ex, True, True, "GenDataForSqlAccount")
        End Try
    End Sub

    ''' <summary>
    ''' Loads a fresh template for the document into _dsAC and adds its ROWDATA and ROW rows.
    ''' Returns the ROW_Id, or -1 when the template can't be read.
    ''' </summary>
    Private Function NewSqlAccDoc(eBiz As SQLAccBizObject) As Integer
        ' The previous document's dataset is disposed because each SQL Account document needs its
        ' own freshly loaded template.
        If _dsAC IsNot Nothing Then _dsAC.Dispose()
        _dsAC = New DataSet
        If ReadSQLAccXml(_dsAC, eBiz) = False Then
            ' The message key is built from the enum name, so an ARPayment failure reads
            ' "ErrorReadSQLAccXmlARPayment".
            MsgBox(mdTools.mdGetLangString("Global", "ErrorReadSQLAccXml" & eBiz.ToString, ""), MsgBoxStyle.Exclamation)
            Return -1
        End If
        Dim drData As DataRow = _dsAC.Tables("ROWDATA").NewRow
        ' The new ROWDATA is attached to the template's highest DATAPACKET_Id.
        drData("DATAPACKET_Id") = _dsAC.Tables("DATAPACKET").Compute("MAX(DATAPACKET_Id)", "")
        _dsAC.Tables("ROWDATA").Rows.Add(drData)
        Dim drRow As DataRow = _dsAC.Tables("ROW").NewRow
        drRow("ROWDATA_Id") = drData("ROWDATA_Id")
        _dsAC.Tables("ROW").Rows.Add(drRow)
        ' ROW_Id is read after the Add, once the row belongs to its table.
        Return CInt(drRow("ROW_Id"))
    End Function

    ''' <summary>Adds the sdsDocDetail or sdsKnockOff holder under a ROW and returns its id.</summary>
    Private Function NewSqlAccChild(szTable As String, nRowKey As Integer) As Integer
        Dim dr As DataRow = _dsAC.Tables(szTable).NewRow
        dr("ROW_Id") = nRowKey
        _dsAC.Tables(szTable).Rows.Add(dr)
        ' The id column is named after the table, e.g. "sdsDocDetail_Id", and callers pass it to
        ' the line rows they add beneath it.
        Return CInt(dr(szTable & "_Id"))
    End Function

    ''' <summary>
    ''' One detail line of the current SQL Account document, linked through nDtlKey. Local amounts
    ''' equal foreign ones, and TAXINCLUSIVE is 0 because callers pass net amounts.
    ''' </summary>
    Private Sub AddSqlAccLine(nDtlKey As Integer, nSeq As Integer, szProject As String, szDesc As String,
                              szTax As String, decAmt As Decimal, decTax As Decimal, szAccount As String)
        Dim dr As DataRow = _dsAC.Tables("ROWsdsDocDetail").NewRow
        dr("DTLKEY") = -1
        dr("DOCKEY") = -1
        dr("SEQ") = nSeq
        dr("PROJECT") = szProject
        dr("DESCRIPTION") = szDesc
        dr("TAX") = szTax
        dr("TAXAMT") = decTax
        dr("LOCALTAXAMT") = decTax
        dr("TAXINCLUSIVE") = 0
        dr("AMOUNT") = decAmt
        dr("LOCALAMOUNT") = decAmt
        dr("ACCOUNT") = szAccount
        dr("CHANGED") = "T"
        dr("sdsDocDetail_Id") = nDtlKey
        _dsAC.Tables("ROWsdsDocDetail").Rows.Add(dr)
    End Sub

End Class
