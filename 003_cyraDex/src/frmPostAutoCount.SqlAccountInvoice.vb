' Converts one branch's sales invoices, customer receipts, credit notes and goods-receive
' purchases or returns into SQL Accounting XML documents, reading each kind from a numbered table
' of the DataSet passed in. The branch row in table 0 supplies the sales, purchase and rounding
' accounts and the project code used by every document. For each document the shared _dsAC DataSet
' is replaced and filled from a template by ReadSQLAccXml. It then gets a ROWDATA row, a ROW
' header, a detail or knock-off container and its lines, all chained through their _Id keys, and
' is handed to ExportSQLAccXml. The sections run in a fixed order: invoices, receipts, credit
' notes (with any refund exported on its own), then purchases. A failed read, insert or export
' ends the whole run without undoing earlier exports.
Partial Public Class frmPostAutoCount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uses ds tables by index: 0 branch settings, 1 and 2 sales headers and lines, 3 receipt rows,
    ''' 4 and 5 goods-receive headers and lines, 6 and 7 credit note headers and lines, 8
    ''' credit-note knock-off rows. nBchid only appears in the missing-account messages.
    ''' </summary>
    Private Sub GenInvoiceForSqlAccount(ByVal ds As DataSet, ByVal nBchid As Integer)
        Dim drTrnHdr As DataRow
        Dim drSdsDocHdr As DataRow
        Dim drSdsDocDtl As DataRow
        Dim drSdsKnockOff As DataRow
        ' These key holders are shared by all four sections. Each is reassigned from a MAX query
        ' right after its row is added, so none of them carries a usable value from one document
        ' to the next.
        Dim nDataPacketKey As Integer = 0
        Dim nRowDataKey As Integer
        Dim nRowKey As Integer
        Dim nsdsDocDetailKey As Integer
        Dim nsdsKnockOffKey As Integer
        Dim cDocNo As String = ""
        Dim cDocNo_CreditNote As String = ""
        Dim cDocCode As String = ""
        Dim cInvoiceAccNo As String
        Dim cPurchaseAccNo As String
        Dim cRndAdjAccNo As String
        Dim cProjectNo As String
        Dim nInvId As Integer

        ' The three account checks read only the first row of table 0. A missing value stops the
        ' method before any document is built, so nothing is exported for the branch.
        If IsDBNull(ds.Tables(0).Rows(0)("bchinfoInvoiceAccNo")) = True Then
            MsgBox(mdTools.mdGetLangString("Global", "InvoiceAccountNotFoundForBranch", "") & nBchid, MsgBoxStyle.Exclamation)
            Return
        End If

        If IsDBNull(ds.Tables(0).Rows(0)("bchinfoPurchaseAccNo")) = True Then
            MsgBox(mdTools.mdGetLangString("Global", "PurchaseAccountNotFoundForBranch", "") & nBchid, MsgBoxStyle.Exclamation)
            Return
        End If

        If IsDBNull(ds.Tables(0).Rows(0)("bchinfoRndAdjCode")) = True Then
            MsgBox(mdTools.mdGetLangString("Global", "RoundingAdjustmentCodeNotFoundForBranch", "") & nBchid, MsgBoxStyle.Exclamation)
            Return
        End If

        ' The null checks above keep DBNull out of these implicit conversions to String.
        cInvoiceAccNo = ds.Tables(0).Rows(0)("bchinfoInvoiceAccNo")
        cPurchaseAccNo = ds.Tables(0).Rows(0)("bchinfoPurchaseAccNo")
        cRndAdjAccNo = ds.Tables(0).Rows(0)("bchinfoRndAdjCode")

        ' A null, "0" or empty branch project all fall back to "----". OrElse keeps a DBNull value
        ' from ever reaching the string comparisons.
        If IsDBNull(ds.Tables(0).Rows(0)("bchinfoProjNo")) = True OrElse ds.Tables(0).Rows(0)("bchinfoProjNo") = "0" OrElse ds.Tables(0).Rows(0)("bchinfoProjNo") = "" Then
            cProjectNo = "----"
        Else
            cProjectNo = ds.Tables(0).Rows(0)("bchinfoProjNo")
        End If

        '----Loop Invoice Header----
        For i As Integer = 0 To ds.Tables(1).Rows.Count - 1
            ' Only headers that carry a debtor code become invoices; the others are passed over
            ' without a message.
            If IsDBNull(ds.Tables(1).Rows(i)("cstDebtorCode")) = False Then
                ' Each document starts from a fresh DataSet: the previous one is disposed and
                ' replaced before the template is read, so rows added for the last document are
                ' not exported again with this one.
                If _dsAC Is Nothing = False Then
                    _dsAC.Dispose()
                    _dsAC = New DataSet
                End If

                ' The DATAPACKET, ROWDATA, ROW, sdsDocDetail and ROWsdsDocDetail tables used below
                ' must exist once the ARInvoice template has been read into _dsAC.
                If ReadSQLAccXml(_dsAC, SQLAccBizObject.ARInvoice) = False Then
                    MsgBox(mdTools.mdGetLangString("Global", "ErrorReadSQLAccXmlARInvoice", ""), MsgBoxStyle.Exclamation)
                    Return
                End If

                '----Insert Data For DATAPACKET,ROWDATA, ROW, sdsDocDetail ----
                nDataPacketKey = _dsAC.Tables("DATAPACKET").Compute("MAX(DATAPACKET_Id)", "")
                drTrnHdr = _dsAC.Tables("ROWDATA").NewRow
                drTrnHdr("DATAPACKET_Id") = nDataPacketKey
                _dsAC.Tables("ROWDATA").Rows.Add(drTrnHdr)
                nRowDataKey = _dsAC.Tables("ROWDATA").Compute("MAX(ROWDATA_Id)", "")

                Try
                    ' nInvId is kept so the loop below can select this invoice's lines from table
                    ' 2. cDocNo and cDocCode are reused at export.
                    nInvId = ds.Tables(1).Rows(i)("trnhdrid")
                    cDocNo = ds.Tables(1).Rows(i)("trnhdrRcpStr")
                    cDocCode = ds.Tables(1).Rows(i)("cstDebtorCode")
                    drTrnHdr = _dsAC.Tables("ROW").NewRow
                    drTrnHdr("DOCKEY") = -1 'TRANHDR row id
                    drTrnHdr("DOCNO") = cDocNo
                    drTrnHdr("CODE") = cDocCode
                    drTrnHdr("JOURNAL") = "SALES"
                    ' The document, post and tax dates all come from the header's creation date,
                    ' formatted with DateFormatForSQLAcc.
                    drTrnHdr("DOCDATE") = Format(ds.Tables(1).Rows(i)("trnhdrCreateDate"), DateFormatForSQLAcc)
                    drTrnHdr("POSTDATE") = Format(ds.Tables(1).Rows(i)("trnhdrCreateDate"), DateFormatForSQLAcc)
                    drTrnHdr("TAXDATE") = Format(ds.Tables(1).Rows(i)("trnhdrCreateDate"), DateFormatForSQLAcc)
                    ' Terms, description, area, agent and currency are fixed. "----" fills each
                    ' code field that has no value, as it does for the project fallback above.
                    drTrnHdr("TERMS") = "30 Days"
                    drTrnHdr("DESCRIPTION") = "Sales Invoice"
                    drTrnHdr("AREA") = "----"
                    drTrnHdr("AGENT") = "----"
                    drTrnHdr("PROJECT") = cProjectNo
                    drTrnHdr("CURRENCYCODE") = "----"
                    drTrnHdr("CURRENCYRATE") = 1
                    ' With the currency rate fixed at 1, DOCAMT and LOCALDOCAMT both take the
                    ' header's rounded total.
                    drTrnHdr("DOCAMT") = mdUtil.mdVal(ds.Tables(1).Rows(i)("trnhdrRoundAmt"))
                    drTrnHdr("LOCALDOCAMT") = mdUtil.mdVal(ds.Tables(1).Rows(i)("trnhdrRoundAmt"))
                    drTrnHdr("PAYMENTAMT") = 0
                    drTrnHdr("CANCELLED") = "F"
                    drTrnHdr("DOCNOSETKEY") = 0
                    drTrnHdr("CHANGED") = "T"
                    drTrnHdr("ROWDATA_id") = nRowDataKey
                    _dsAC.Tables("ROW").Rows.Add(drTrnHdr)
                    ' nRowKey ties the sdsDocDetail container added below to this header row.
                    nRowKey = _dsAC.Tables("ROW").Compute("MAX(ROW_Id)", "")
                Catch ex As Exception
                    Call mdExceptionHandler.mdLogException(ex, True, True, "Insert Sales Header")
                    Return
                End Try

                ' Each document gets one sdsDocDetail container, and every line row below points
                ' to it through sdsDocDetail_Id.
                drSdsDocHdr = _dsAC.Tables("sdsDocDetail").NewRow
                drSdsDocHdr("ROW_Id") = nRowKey
                _dsAC.Tables("sdsDocDetail").Rows.Add(drSdsDocHdr)
                nsdsDocDetailKey = _dsAC.Tables("sdsDocDetail").Compute("MAX(sdsDocDetail_Id)", "")

                Try
                    Dim drTrnDtl As DataRow()
                    Dim nTrnDtlCount As Integer
                    Dim dRowSubTotalTax As Decimal
                    Dim dRowSubTotalAmt As Decimal

                    ' Selecting on "trnhdrid=" plus the integer id returns this invoice's lines.
                    ' An invoice with no lines is still exported, with only its header and
                    ' possibly a rounding line.
                    drTrnDtl = ds.Tables(2).Select("trnhdrid=" & nInvId)
                    nTrnDtlCount = drTrnDtl.Length - 1

                    For j As Integer = 0 To nTrnDtlCount
                        ' A line whose TotalLineAmt is zero produces no detail row.
                        If mdUtil.mdVal(drTrnDtl(j)("TotalLineAmt")) = 0 Then Continue For

                        ' Tax is rounded to two places per line before being used both as TAXAMT
                        ' and, when prices include tax, as the amount taken off the gross.
                        dRowSubTotalTax = Math.Round(drTrnDtl(j)("TotalGSTAmt"), 2)
                        ' With tax-inclusive pricing the base is TotalGSTLineAmt plus service,
                        ' otherwise TotalLineAmt plus service. For example, inclusive 106.00 +
                        ' 0.00 with tax 6.00 sends AMOUNT 100.00; exclusive 100.00 + 10.00 sends
                        ' AMOUNT 110.00 and TAXAMT 6.00 alongside.
                        If gbTaxInclusive = True Then
                            dRowSubTotalAmt = Math.Round(drTrnDtl(j)("TotalGSTLineAmt") + drTrnDtl(j)("TotalSvcAmt"), 2)
                        Else
                            dRowSubTotalAmt = Math.Round(drTrnDtl(j)("TotalLineAmt") + drTrnDtl(j)("TotalSvcAmt"), 2)
                        End If

                        drSdsDocDtl = _dsAC.Tables("ROWsdsDocDetail").NewRow
                        drSdsDocDtl("DTLKEY") = -1 'TRNDTL row id
                        drSdsDocDtl("DOCKEY") = -1
                        ' SEQ comes from the header loop index plus one, so every line of the same
                        ' invoice carries the same SEQ.
                        drSdsDocDtl("SEQ") = i + 1
                        drSdsDocDtl("PROJECT") = cProjectNo
                        drSdsDocDtl("DESCRIPTION") = "Sales Invoice"
                        ' The line's own tax code is sent when either GST or SST is enabled; with
                        ' neither, TAX is left empty.
                        If (gbUseGST Or gbUseSST) Then
                            drSdsDocDtl("TAX") = drTrnDtl(j)("trndtlGSTCode") 'GST code 
                        Else
                            drSdsDocDtl("TAX") = "" 'GST code 
                        End If
                        drSdsDocDtl("TAXAMT") = dRowSubTotalTax
                        drSdsDocDtl("LOCALTAXAMT") = dRowSubTotalTax
                        ' TAXINCLUSIVE is 0 in both branches, so AMOUNT always goes out net of
                        ' tax. The inclusive branch gets there by subtracting the line tax from
                        ' the gross base.
                        If gbTaxInclusive = True Then
                            drSdsDocDtl("TAXINCLUSIVE") = 0
                            drSdsDocDtl("AMOUNT") = dRowSubTotalAmt - dRowSubTotalTax 'Net amount
                            drSdsDocDtl("LOCALAMOUNT") = dRowSubTotalAmt - dRowSubTotalTax
                        Else
                            drSdsDocDtl("TAXINCLUSIVE") = 0
                            drSdsDocDtl("AMOUNT") = dRowSubTotalAmt 'Net amount
                            drSdsDocDtl("LOCALAMOUNT") = dRowSubTotalAmt
                        End If
                        ' Every sales line posts to the branch invoice account.
                        drSdsDocDtl("ACCOUNT") = cInvoiceAccNo
                        drSdsDocDtl("CHANGED") = "T"
                        drSdsDocDtl("sdsDocDetail_Id") = nsdsDocDetailKey
                        _dsAC.Tables("ROWsdsDocDetail").Rows.Add(drSdsDocDtl)

                    Next

                    '----add misc row for rounding 
                    If ds.Tables(1).Rows(i)("trnhdrRounding") <> 0 Then
                        drSdsDocDtl = _dsAC.Tables("ROWsdsDocDetail").NewRow
                        drSdsDocDtl("DTLKEY") = -1 'TRNDTL row id
                        drSdsDocDtl("DOCKEY") = -1
                        drSdsDocDtl("SEQ") = mdUtil.mdVal(_dsAC.Tables("ROWsdsDocDetail").Compute("MAX(SEQ)", "")) + 1
                        drSdsDocDtl("PROJECT") = cProjectNo
                        drSdsDocDtl("DESCRIPTION") = "Rounding Adjustment"
                        drSdsDocDtl("TAX") = "" 'GST code 
                        drSdsDocDtl("TAXAMT") = 0
                        drSdsDocDtl("LOCALTAXAMT") = 0
                        drSdsDocDtl("TAXINCLUSIVE") = 0
                        drSdsDocDtl("AMOUNT") = Math.Round(CDec(ds.Tables(1).Rows(i)("trnhdrRounding")), 2)
                        drSdsDocDtl("LOCALAMOUNT") = Math.Round(CDec(ds.Tables(1).Rows(i)("trnhdrRounding")), 2)
                        drSdsDocDtl("ACCOUNT") = cRndAdjAccNo
                        drSdsDocDtl("CHANGED") = "T"
                        drSdsDocDtl("sdsDocDetail_Id") = nsdsDocDetailKey
                        _dsAC.Tables("ROWsdsDocDetail").Rows.Add(drSdsDocDtl)
                    End If
                Catch ex As Exception
                    Call mdExceptionHandler.mdLogException(ex, True, True, "Insert Sales Details")
                    Return
                End Try

                ' A failed export ends the run here, so the receipt, credit note and purchase
                ' sections are not reached.
                If ExportSQLAccXml(_dsAC, SQLAccBizObject.ARInvoice, cDocNo, cDocCode) = False Then
                    MsgBox(mdTools.mdGetLangString("Global", "ErrorReadSQLAccXmlARInvoice", ""), MsgBoxStyle.Exclamation)
                    Return
                End If

            End If
        Next

        '----Loop Receipt Header----
        Dim nRcptDtlCount As Integer
        ' nRcptKey remembers the last knock-off id seen and nCount numbers the payments under it.
        ' Both keep their values across iterations of the receipt loop.
        Dim nRcptKey As Integer = 0
        Dim nCount As Integer = 1
        Dim cChequeNo As String = ""
        '----record receipt details----
        nRcptDtlCount = ds.Tables(3).Rows.Count - 1
        For i As Integer = 0 To nRcptDtlCount
            ' When the knock-off id changes, the counter restarts at 1. Rows sharing an id are
            ' numbered 01, 02 and so on only while they sit next to each other in table 3.
            If nRcptKey <> ds.Tables(3).Rows(i)("trnknkoffid") Then
                nRcptKey = ds.Tables(3).Rows(i)("trnknkoffid")
                nCount = 1
            End If

            If _dsAC Is Nothing = False Then
                _dsAC.Dispose()
                _dsAC = New DataSet
            End If

            If ReadSQLAccXml(_dsAC, SQLAccBizObject.ARPayment) = False Then
                MsgBox(mdTools.mdGetLangString("Global", "ErrorReadSQLAccXmlARPayment", ""), MsgBoxStyle.Exclamation)
                Return
            End If

            '----Insert Data For DATAPACKET,ROWDATA, ROW, sdsDocDetail ----
            nDataPacketKey = _dsAC.Tables("DATAPACKET").Compute("MAX(DATAPACKET_Id)", "")
            drTrnHdr = _dsAC.Tables("ROWDATA").NewRow
            drTrnHdr("DATAPACKET_Id") = nDataPacketKey
            _dsAC.Tables("ROWDATA").Rows.Add(drTrnHdr)
            nRowDataKey = _dsAC.Tables("ROWDATA").Compute("MAX(ROWDATA_Id)", "")

            ' The document number is the knock-off number plus a two-digit counter. For example,
            ' "R100" with three rows gives "R10001", "R10002" and "R10003"; a counter past 99
            ' prints three digits.
            cDocNo = ds.Tables(3).Rows(i)("trnknkoffDocNo") & nCount.ToString("00")
            cChequeNo = ds.Tables(3).Rows(i)("trnpymNo") 'Bank Cheque No. (Reference No)
            ' The cheque or reference number is cut to its first 20 characters.
            If cChequeNo.Length() > 20 Then
                cChequeNo = cChequeNo.Substring(0, 20)
            End If
            drTrnHdr = _dsAC.Tables("ROW").NewRow
            drTrnHdr("DOCKEY") = -1 'TRANHDR row id
            drTrnHdr("DOCNO") = cDocNo
            drTrnHdr("CODE") = ds.Tables(3).Rows(i)("cstDebtorCode")
            drTrnHdr("DOCDATE") = Format(ds.Tables(3).Rows(i)("trnknkoffDocDate"), DateFormatForSQLAcc)
            drTrnHdr("POSTDATE") = Format(ds.Tables(3).Rows(i)("trnknkoffDocDate"), DateFormatForSQLAcc)
            drTrnHdr("DESCRIPTION") = "SALES"
            drTrnHdr("AREA") = "----"
            drTrnHdr("AGENT") = "----"
            drTrnHdr("PAYMENTMETHOD") = ds.Tables(3).Rows(i)("pymtypeAccCode")
            drTrnHdr("CHEQUENUMBER") = cChequeNo
            drTrnHdr("PROJECT") = cProjectNo
            drTrnHdr("PAYMENTPROJECT") = "----"
            drTrnHdr("CURRENCYCODE") = "----"
            drTrnHdr("CURRENCYRATE") = 1
            drTrnHdr("BANKCHARGE") = 0
            ' The payment header's amounts are this row's payment amount converted with CDec.
            drTrnHdr("DOCAMT") = CDec(ds.Tables(3).Rows(i)("trnpymAmt"))
            drTrnHdr("LOCALDOCAMT") = CDec(ds.Tables(3).Rows(i)("trnpymAmt"))
            drTrnHdr("UNAPPLIEDAMT") = 0
            drTrnHdr("CANCELLED") = "F"
            drTrnHdr("DOCNOSETKEY") = 0
            drTrnHdr("CHANGED") = "F"
            drTrnHdr("ROWDATA_id") = nRowDataKey
            _dsAC.Tables("ROW").Rows.Add(drTrnHdr)
            nRowKey = _dsAC.Tables("ROW").Compute("MAX(ROW_Id)", "")

            ' A knock-off container is linked to the payment header through ROW_Id.
            ' nsdsDocDetailKey is reused here to hold the sdsKnockOff key.
            drSdsDocHdr = _dsAC.Tables("sdsKnockOff").NewRow
            drSdsDocHdr("ROW_Id") = nRowKey
            _dsAC.Tables("sdsKnockOff").Rows.Add(drSdsDocHdr)
            nsdsDocDetailKey = _dsAC.Tables("sdsKnockOff").Compute("MAX(sdsKnockOff_Id)", "")
            ' A single knock-off line applies the full payment amount against invoice trnhdrRcpStr
            ' as an "IV" document, dated with the receipt date.
            drSdsKnockOff = _dsAC.Tables("ROWsdsKnockOff").NewRow
            drSdsKnockOff("DOCKEY") = -1
            drSdsKnockOff("KNOCKOFFDOCKEY") = -1
            drSdsKnockOff("REFDOCKEY") = -1
            drSdsKnockOff("DOCTYPE") = "IV"
            drSdsKnockOff("UNIQUEKEY") = -1
            drSdsKnockOff("DOCDATE") = Format(ds.Tables(3).Rows(i)("trnknkoffDocDate"), DateFormatForSQLAcc)
            drSdsKnockOff("POSTDATE") = Format(ds.Tables(3).Rows(i)("trnknkoffDocDate"), DateFormatForSQLAcc)
            drSdsKnockOff("DOCNO") = ds.Tables(3).Rows(i)("trnhdrRcpStr")
            drSdsKnockOff("DOCAMT") = 0
            drSdsKnockOff("KOAMT") = CDec(ds.Tables(3).Rows(i)("trnpymAmt"))
            drSdsKnockOff("KNOCKOFF") = "T"
            drSdsKnockOff("sdsKnockOff_Id") = nsdsDocDetailKey
            _dsAC.Tables("ROWsdsKnockOff").Rows.Add(drSdsKnockOff)

            ' The debtor code goes through ToString, so a DBNull code is passed as an empty
            ' string.
            If ExportSQLAccXml(_dsAC, SQLAccBizObject.ARPayment, cDocNo, ds.Tables(3).Rows(i)("cstDebtorCode").ToString()) = False Then
                MsgBox(mdTools.mdGetLangString("Global", "ErrorReadSQLAccXmlARInvoice", ""), MsgBoxStyle.Exclamation)
                Return
            End If

            ' nCount only advances after a successful export, because a failure returns before
            ' reaching this line.
            nCount += 1
        Next

        ' Each row of table 6 is a customer credit note. The business object in this loop is
        ' always ARCreditNote.
        For i As Integer = 0 To ds.Tables(6).Rows.Count - 1
            Dim eCNHdrLineType As SQLAccBizObject = SQLAccBizObject.ARCreditNote
            Dim sTrnxDesc As String = "Credit Note"

            If _dsAC Is Nothing = False Then
                _dsAC.Dispose()
                _dsAC = New DataSet
            End If

            If ReadSQLAccXml(_dsAC, eCNHdrLineType) = False Then
                MsgBox(mdTools.mdGetLangString("Global", "ErrorReadSQLAccXmlARCreditNote", ""), MsgBoxStyle.Exclamation)
                Return
            End If

            '----Insert Data For DATAPACKET,ROWDATA, ROW, sdsDocDetail ----
            nDataPacketKey = _dsAC.Tables("DATAPACKET").Compute("MAX(DATAPACKET_Id)", "")
            drTrnHdr = _dsAC.Tables("ROWDATA").NewRow
            drTrnHdr("DATAPACKET_Id") = nDataPacketKey
            _dsAC.Tables("ROWDATA").Rows.Add(drTrnHdr)
            nRowDataKey = _dsAC.Tables("ROWDATA").Compute("MAX(ROWDATA_Id)", "")

            Dim nTrnHdrID As Integer

            Try
                ' nTrnHdrID selects this credit note's lines from table 7 and its knock-off rows
                ' from table 8.
                nTrnHdrID = ds.Tables(6).Rows(i)("trnhdrid")
                cDocNo_CreditNote = ds.Tables(6).Rows(i)("trnhdrRcpStr")
                cDocCode = ds.Tables(6).Rows(i)("cstDebtorCode")
                drTrnHdr = _dsAC.Tables("ROW").NewRow
                drTrnHdr("DOCKEY") = -1 'TRANHDR row id
                drTrnHdr("DOCNO") = cDocNo_CreditNote
                drTrnHdr("CODE") = cDocCode
                drTrnHdr("JOURNAL") = "SALES"
                drTrnHdr("DOCDATE") = Format(ds.Tables(6).Rows(i)("trnhdrCreateDate"), DateFormatForSQLAcc)
                drTrnHdr("POSTDATE") = Format(ds.Tables(6).Rows(i)("trnhdrCreateDate"), DateFormatForSQLAcc)
                drTrnHdr("TAXDATE") = Format(ds.Tables(6).Rows(i)("trnhdrCreateDate"), DateFormatForSQLAcc)
                drTrnHdr("DESCRIPTION") = sTrnxDesc
                drTrnHdr("AREA") = "----"
                drTrnHdr("AGENT") = "----"
                drTrnHdr("PROJECT") = cProjectNo
                drTrnHdr("CURRENCYCODE") = "----"
                drTrnHdr("CURRENCYRATE") = 1
                drTrnHdr("DOCAMT") = mdUtil.mdVal(ds.Tables(6).Rows(i)("trnhdrRoundAmt"))
                drTrnHdr("LOCALDOCAMT") = mdUtil.mdVal(ds.Tables(6).Rows(i)("trnhdrRoundAmt"))
                drTrnHdr("CANCELLED") = "F"
                drTrnHdr("DOCNOSETKEY") = 0
                drTrnHdr("CHANGED") = "T"
                drTrnHdr("ROWDATA_id") = nRowDataKey
                _dsAC.Tables("ROW").Rows.Add(drTrnHdr)
                nRowKey = _dsAC.Tables("ROW").Compute("MAX(ROW_Id)", "")
            Catch ex As Exception
                Call mdExceptionHandler.mdLogException(ex, True, True, "Insert Purchase Header")
                Return
            End Try

            drSdsDocHdr = _dsAC.Tables("sdsDocDetail").NewRow
            drSdsDocHdr("ROW_Id") = nRowKey
            _dsAC.Tables("sdsDocDetail").Rows.Add(drSdsDocHdr)
            nsdsDocDetailKey = _dsAC.Tables("sdsDocDetail").Compute("MAX(sdsDocDetail_Id)", "")

            Try
                Dim dRowSubTotalTax As Decimal
                Dim dRowSubTotalAmt As Decimal
                Dim drTrnDtl As DataRow()

                drTrnDtl = ds.Tables(7).Select("trnhdrid=" & nTrnHdrID)

                For j As Integer = 0 To drTrnDtl.Length - 1

                    If mdUtil.mdVal(drTrnDtl(j)("TotalLineAmt")) = 0 Then Continue For

                    ' Credit note tax and amounts are rounded first, then made positive. For
                    ' example, TotalGSTAmt -6.004 becomes -6.00 and then 6.00, so the stored sign
                    ' does not reach the line rows.
                    dRowSubTotalTax = Math.Abs(Math.Round(drTrnDtl(j)("TotalGSTAmt"), 2))
                    If gbTaxInclusive = True Then
                        dRowSubTotalAmt = Math.Abs(Math.Round(drTrnDtl(j)("TotalGSTLineAmt") + drTrnDtl(j)("TotalSvcAmt"), 2))
                    Else
                        dRowSubTotalAmt = Math.Abs(Math.Round(drTrnDtl(j)("TotalLineAmt") + drTrnDtl(j)("TotalSvcAmt"), 2))
                    End If

                    drSdsDocDtl = _dsAC.Tables("ROWsdsDocDetail").NewRow
                    drSdsDocDtl("DTLKEY") = -1 'TRNDTL row id
                    drSdsDocDtl("DOCKEY") = -1
                    drSdsDocDtl("SEQ") = i + 1
                    drSdsDocDtl("PROJECT") = cProjectNo
                    ' Return lines post to the same branch invoice account as sales lines.
                    drSdsDocDtl("ACCOUNT") = cInvoiceAccNo
                    If (gbUseGST Or gbUseSST) Then
                        drSdsDocDtl("TAX") = drTrnDtl(j)("trndtlGSTCode") 'GST code 
                    Else
                        drSdsDocDtl("TAX") = "" 'GST code 
                    End If
                    drSdsDocDtl("TAXAMT") = dRowSubTotalTax
                    drSdsDocDtl("LOCALTAXAMT") = dRowSubTotalTax
                    drSdsDocDtl("TAXINCLUSIVE") = 0
                    If gbTaxInclusive = True Then
                        drSdsDocDtl("AMOUNT") = dRowSubTotalAmt - dRowSubTotalTax 'Net amount
                        drSdsDocDtl("LOCALAMOUNT") = dRowSubTotalAmt - dRowSubTotalTax 'Net amount
                    Else
                        drSdsDocDtl("AMOUNT") = dRowSubTotalAmt 'Net amount
                        drSdsDocDtl("LOCALAMOUNT") = dRowSubTotalAmt 'Net amount
                    End If
                    drSdsDocDtl("DESCRIPTION") = "Return"

                    drSdsDocDtl("CHANGED") = "T"
                    drSdsDocDtl("sdsDocDetail_Id") = nsdsDocDetailKey
                    _dsAC.Tables("ROWsdsDocDetail").Rows.Add(drSdsDocDtl)
                Next

                '----add misc row for rounding 
                If ds.Tables(6).Rows(i)("trnhdrRounding") <> 0 Then
                    drSdsDocDtl = _dsAC.Tables("ROWsdsDocDetail").NewRow
                    drSdsDocDtl("DTLKEY") = -1 'TRNDTL row id
                    drSdsDocDtl("DOCKEY") = -1
                    drSdsDocDtl("SEQ") = mdUtil.mdVal(_dsAC.Tables("ROWsdsDocDetail").Compute("MAX(SEQ)", "")) + 1
                    drSdsDocDtl("PROJECT") = cProjectNo
                    drSdsDocDtl("DESCRIPTION") = "Rounding Adjustment"
                    drSdsDocDtl("TAX") = "" 'GST code 
                    drSdsDocDtl("TAXAMT") = 0
                    drSdsDocDtl("LOCALTAXAMT") = 0
                    drSdsDocDtl("TAXINCLUSIVE") = 0
                    drSdsDocDtl("AMOUNT") = Math.Round(CDec(ds.Tables(6).Rows(i)("trnhdrRounding")), 2)
                    drSdsDocDtl("LOCALAMOUNT") = Math.Round(CDec(ds.Tables(6).Rows(i)("trnhdrRounding")), 2)
                    drSdsDocDtl("ACCOUNT") = cRndAdjAccNo
                    drSdsDocDtl("CHANGED") = "T"
                    drSdsDocDtl("sdsDocDetail_Id") = nsdsDocDetailKey
                    _dsAC.Tables("ROWsdsDocDetail").Rows.Add(drSdsDocDtl)
                End If

            Catch ex As Exception
                Call mdExceptionHandler.mdLogException(ex, True, True, "Insert Credit Note Details")
                Return
            End Try


            ' Knock-off rows mapped to this credit note are fetched here. Only the first row's
            ' type is checked, and it decides between knocking off invoices and issuing a refund.
            Dim drKnockOff As DataRow()
            drKnockOff = ds.Tables(8).Select("trnknkoffMapTrnhdrid=" & nTrnHdrID)
            ' With no mapped rows, the credit note is exported with its lines only.
            If drKnockOff.Length > 0 Then
                If drKnockOff(0)("trnknkoffType") = enumKnockOffType.CNKnockOff Then
                    ' For a knock-off, one sdsKnockOff container is hung under the credit note's
                    ' ROW. It gets one line per mapped row, each applying trnpymAmt against
                    ' invoice trnhdrRcpStr dated by that invoice's creation date, while KOTAXDATE
                    ' takes the credit note's date. These rows sit in _dsAC and go out with the
                    ' credit note export below.
                    drSdsDocHdr = _dsAC.Tables("sdsKnockOff").NewRow
                    drSdsDocHdr("ROW_Id") = nRowKey
                    _dsAC.Tables("sdsKnockOff").Rows.Add(drSdsDocHdr)
                    nsdsKnockOffKey = _dsAC.Tables("sdsKnockOff").Compute("MAX(sdsKnockOff_Id)", "")

                    Try
                        For j As Integer = 0 To drKnockOff.Length - 1
                            drSdsKnockOff = _dsAC.Tables("ROWsdsKnockOff").NewRow
                            drSdsKnockOff("DOCKEY") = -1
                            drSdsKnockOff("DOCNO") = drKnockOff(j)("trnhdrRcpStr")
                            drSdsKnockOff("DOCAMT") = 0
                            drSdsKnockOff("CURRENCYRATE") = 1
                            drSdsKnockOff("CURRENCYCODE") = "----"
                            drSdsKnockOff("PROJECT") = cProjectNo
                            drSdsKnockOff("DESCRIPTION") = "Sales Invoice"
                            drSdsKnockOff("POSTDATE") = Format(drKnockOff(j)("trnhdrCreateDate"), DateFormatForSQLAcc)
                            drSdsKnockOff("DOCDATE") = Format(drKnockOff(j)("trnhdrCreateDate"), DateFormatForSQLAcc)
                            drSdsKnockOff("KNOCKOFF") = "T"
                            drSdsKnockOff("LOCALOUTSTANDING") = 0
                            drSdsKnockOff("GAINLOSS") = 0
                            drSdsKnockOff("KOTAXDATE") = Format(ds.Tables(6).Rows(i)("trnhdrCreateDate"), DateFormatForSQLAcc)
                            drSdsKnockOff("LOCALKOAMT") = drKnockOff(j)("trnpymAmt")
                            drSdsKnockOff("ACTUALLOCALKOAMT") = drKnockOff(j)("trnpymAmt")
                            drSdsKnockOff("KOAMT") = drKnockOff(j)("trnpymAmt")
                            drSdsKnockOff("OUTSTANDING") = 0
                            drSdsKnockOff("ORIGINALOUTSTANDING") = 0
                            drSdsKnockOff("UNIQUEKEY") = -1
                            drSdsKnockOff("DOCTYPE") = "IV"
                            drSdsKnockOff("REFDOCKEY") = -1
                            drSdsKnockOff("KNOCKOFFDOCKEY") = -1
                            drSdsKnockOff("sdsKnockOff_Id") = nsdsKnockOffKey
                            _dsAC.Tables("ROWsdsKnockOff").Rows.Add(drSdsKnockOff)
                        Next
                    Catch ex As Exception
                        Call mdExceptionHandler.mdLogException(ex, True, True, "Insert Credit Note Knock Off")
                        Return
                    End Try
                ElseIf drKnockOff(0)("trnknkoffType") = enumKnockOffType.Refund Then
                    ' More than one refund row only raises a message; the refund is still built
                    ' from the first row alone.
                    If drKnockOff.Length > 1 Then MsgBox(mdTools.mdGetLangString("Global", "ErrorREfundRecordMoreThanOne", ""))
                    Dim sqlRefundXml As DataSet

                    ' The refund is built in its own DataSet from the ARRefund template, separate
                    ' from _dsAC, which still holds the credit note.
                    sqlRefundXml = New DataSet
                    If ReadSQLAccXml(sqlRefundXml, SQLAccBizObject.ARRefund) = False Then
                        MsgBox(mdTools.mdGetLangString("Global", "ErrorReadSQLAccXmlARRefund", ""), MsgBoxStyle.Exclamation)
                        Return
                    End If

                    ' The same DATAPACKET, ROWDATA and ROW chaining as the other documents is
                    ' used, with its own set of keys.
                    Dim nDataPacketKey_ARRefund As Integer = sqlRefundXml.Tables("DATAPACKET").Compute("MAX(DATAPACKET_Id)", "")
                    Dim drTrnHdr_ARRefund As DataRow = sqlRefundXml.Tables("ROWDATA").NewRow
                    drTrnHdr_ARRefund("DATAPACKET_Id") = nDataPacketKey_ARRefund
                    sqlRefundXml.Tables("ROWDATA").Rows.Add(drTrnHdr_ARRefund)
                    Dim nRowDataKey_ARRefund As Integer = sqlRefundXml.Tables("ROWDATA").Compute("MAX(ROWDATA_Id)", "")
                    Dim nRowKey_ARRefund As Integer

                    Dim cDocNo_Refund As String
                    Dim cDocCode_Refund As String

                    Try
                        ' The refund's document number, debtor, dates, payment method and cheque
                        ' number all come from the first knock-off row.
                        cDocNo_Refund = drKnockOff(0)("trnknkoffDocNo")
                        cDocCode_Refund = drKnockOff(0)("cstDebtorCode")
                        drTrnHdr_ARRefund = sqlRefundXml.Tables("ROW").NewRow
                        drTrnHdr_ARRefund("DOCKEY") = -1 'TRANHDR row id
                        drTrnHdr_ARRefund("DOCNO") = cDocNo_Refund
                        drTrnHdr_ARRefund("CODE") = cDocCode_Refund
                        drTrnHdr_ARRefund("DOCDATE") = Format(drKnockOff(0)("trnknkoffDocDate"), DateFormatForSQLAcc)
                        drTrnHdr_ARRefund("POSTDATE") = Format(drKnockOff(0)("trnknkoffDocDate"), DateFormatForSQLAcc)
                        drTrnHdr_ARRefund("TAXDATE") = Format(drKnockOff(0)("trnknkoffDocDate"), DateFormatForSQLAcc)
                        drTrnHdr_ARRefund("DESCRIPTION") = "Refund"
                        drTrnHdr_ARRefund("AREA") = "----"
                        drTrnHdr_ARRefund("AGENT") = "----"
                        drTrnHdr_ARRefund("PAYMENTMETHOD") = drKnockOff(0)("pymtypeAccCode")
                        drTrnHdr_ARRefund("CHEQUENUMBER") = drKnockOff(0)("trnpymNo")
                        drTrnHdr_ARRefund("JOURNAL") = "BANK"
                        drTrnHdr_ARRefund("PROJECT") = "----"
                        drTrnHdr_ARRefund("PAYMENTPROJECT") = "----"
                        drTrnHdr_ARRefund("CURRENCYCODE") = "----"
                        drTrnHdr_ARRefund("CURRENCYRATE") = 1
                        drTrnHdr_ARRefund("BANKCHARGE") = 0
                        ' The refund amount is the absolute value of trnknkoffTotalAmt; for
                        ' example, -50.00 is sent as 50.00.
                        drTrnHdr_ARRefund("DOCAMT") = Math.Abs(mdUtil.mdVal(drKnockOff(0)("trnknkoffTotalAmt")))
                        drTrnHdr_ARRefund("LOCALDOCAMT") = Math.Abs(mdUtil.mdVal(drKnockOff(0)("trnknkoffTotalAmt")))
                        drTrnHdr_ARRefund("UNAPPLIEDAMT") = 0
                        drTrnHdr_ARRefund("GLTRANSID") = -1
                        drTrnHdr_ARRefund("CANCELLED") = "F"
                        drTrnHdr_ARRefund("DOCNOSETKEY") = -1
                        drTrnHdr_ARRefund("CHANGED") = "T"
                        drTrnHdr_ARRefund("ROWDATA_id") = nRowDataKey_ARRefund
                        sqlRefundXml.Tables("ROW").Rows.Add(drTrnHdr_ARRefund)
                        nRowKey_ARRefund = sqlRefundXml.Tables("ROW").Compute("MAX(ROW_Id)", "")
                    Catch ex As Exception
                        Call mdExceptionHandler.mdLogException(ex, True, True, "Insert Purchase Header")
                        Return
                    End Try

                    ' The refund's knock-off container is linked to its ROW through
                    ' nRowKey_ARRefund.
                    drTrnHdr_ARRefund = sqlRefundXml.Tables("sdsKnockOff").NewRow
                    drTrnHdr_ARRefund("ROW_Id") = nRowKey_ARRefund
                    sqlRefundXml.Tables("sdsKnockOff").Rows.Add(drTrnHdr_ARRefund)
                    nsdsKnockOffKey = sqlRefundXml.Tables("sdsKnockOff").Compute("MAX(sdsKnockOff_Id)", "")

                    Try
                        ' The refund knocks off document trnhdrRcpStr as a "CN" document. Its
                        ' document and knock-off amounts are absolute values, and REFDOCKEY takes
                        ' the credit-note loop index plus one.
                        drTrnHdr_ARRefund = sqlRefundXml.Tables("ROWsdsKnockOff").NewRow
                        drTrnHdr_ARRefund("DOCKEY") = -1
                        drTrnHdr_ARRefund("KNOCKOFFDOCKEY") = -1
                        drTrnHdr_ARRefund("REFDOCKEY") = i + 1
                        drTrnHdr_ARRefund("DOCTYPE") = "CN"
                        drTrnHdr_ARRefund("UNIQUEKEY") = -1
                        drTrnHdr_ARRefund("DOCDATE") = Format(drKnockOff(0)("trnhdrCreateDate"), DateFormatForSQLAcc)
                        drTrnHdr_ARRefund("DOCNO") = drKnockOff(0)("trnhdrRcpStr")
                        drTrnHdr_ARRefund("DOCAMT") = Math.Abs(drKnockOff(0)("trnhdrRoundAmt"))
                        drTrnHdr_ARRefund("CURRENCYCODE") = "----"
                        drTrnHdr_ARRefund("CURRENCYRATE") = 1
                        drTrnHdr_ARRefund("ORIGINALOUTSTANDING") = 0
                        drTrnHdr_ARRefund("OUTSTANDING") = 0
                        drTrnHdr_ARRefund("KOAMT") = Math.Abs(drKnockOff(0)("trnpymAmt"))
                        drTrnHdr_ARRefund("ACTUALLOCALKOAMT") = Math.Abs(drKnockOff(0)("trnpymAmt"))
                        drTrnHdr_ARRefund("LOCALKOAMT") = Math.Abs(drKnockOff(0)("trnpymAmt"))
                        drTrnHdr_ARRefund("GAINLOSS") = 0
                        drTrnHdr_ARRefund("LOCALOUTSTANDING") = 0
                        drTrnHdr_ARRefund("KNOCKOFF") = "T"
                        drTrnHdr_ARRefund("DESCRIPTION") = "Credit Note"
                        drTrnHdr_ARRefund("PROJECT") = "----"

                        drTrnHdr_ARRefund("sdsKnockOff_Id") = nsdsKnockOffKey
                        sqlRefundXml.Tables("ROWsdsKnockOff").Rows.Add(drTrnHdr_ARRefund)
                    Catch ex As Exception
                        Call mdExceptionHandler.mdLogException(ex, True, True, "Insert Refund Knock Off ")
                        Return
                    End Try

                    ' The refund is exported before the credit note itself. If the refund export
                    ' fails, the method returns and the credit note is not exported.
                    If ExportSQLAccXml(sqlRefundXml, SQLAccBizObject.ARRefund, cDocNo_Refund, cDocCode_Refund) = False Then
                        MsgBox(mdTools.mdGetLangString("Global", "ErrorReadSQLAccXmlARRefund", ""), MsgBoxStyle.Exclamation)
                        Return
                    End If

                End If
            End If

            ' This export carries the credit note lines and any invoice knock-off lines added
            ' above.
            If ExportSQLAccXml(_dsAC, eCNHdrLineType, cDocNo_CreditNote, cDocCode) = False Then
                MsgBox(mdTools.mdGetLangString("Global", "ErrorExportSQLAccXmlARCN", ""), MsgBoxStyle.Exclamation)
                Return
            End If
        Next

        '----Loop Purchase Header---- 
        For i As Integer = 0 To ds.Tables(4).Rows.Count - 1
            Dim eRcvLineType As enumRcvhdrLineType
            Dim eSQLACCLineType As SQLAccBizObject

            Dim sTrnxDesc As String = ""
            Dim nMasterKey As Integer

            eRcvLineType = ds.Tables(4).Rows(i)("gdRcvhdrLineType")
            If eRcvLineType = enumRcvhdrLineType.RcvhdrLineRecv Then
                eSQLACCLineType = SQLAccBizObject.APInvoice
                sTrnxDesc = "Purchase"
            ElseIf eRcvLineType = enumRcvhdrLineType.RcvhdrLineReturn Then
                eSQLACCLineType = SQLAccBizObject.APCreditNote
                sTrnxDesc = "Credit Note"
            Else
                Continue For
            End If

            If _dsAC Is Nothing = False Then
                _dsAC.Dispose()
                _dsAC = New DataSet
            End If


            If ReadSQLAccXml(_dsAC, eSQLACCLineType) = False Then
                MsgBox(mdTools.mdGetLangString("Global", "ErrorReadSQLAccXmlAPPurchaseInvoice", ""), MsgBoxStyle.Exclamation)
                Return
            End If

            '----Insert Data For DATAPACKET,ROWDATA, ROW, sdsDocDetail ----
            nDataPacketKey = _dsAC.Tables("DATAPACKET").Compute("MAX(DATAPACKET_Id)", "")
            drTrnHdr = _dsAC.Tables("ROWDATA").NewRow
            drTrnHdr("DATAPACKET_Id") = nDataPacketKey
            _dsAC.Tables("ROWDATA").Rows.Add(drTrnHdr)
            nRowDataKey = _dsAC.Tables("ROWDATA").Compute("MAX(ROWDATA_Id)", "")

            Try
                nMasterKey = ds.Tables(4).Rows(i)("gdRcvhdrid")
                cDocNo = ds.Tables(4).Rows(i)("gdRcvhdrRcpStr")
                cDocCode = ds.Tables(4).Rows(i)("cstsprDebtorCode")
                drTrnHdr = _dsAC.Tables("ROW").NewRow
                drTrnHdr("DOCKEY") = -1
                drTrnHdr("DOCNO") = cDocNo
                ' DOCNOEX carries the header's gdRcvhdrInvNo alongside the internal document
                ' number.
                drTrnHdr("DOCNOEX") = ds.Tables(4).Rows(i)("gdRcvhdrInvNo")
                drTrnHdr("CODE") = cDocCode
                drTrnHdr("JOURNAL") = "PURCHASE"
                drTrnHdr("DOCDATE") = Format(ds.Tables(4).Rows(i)("gdRcvhdrDocDate"), DateFormatForSQLAcc)
                drTrnHdr("POSTDATE") = Format(ds.Tables(4).Rows(i)("gdRcvhdrDocDate"), DateFormatForSQLAcc)
                drTrnHdr("TAXDATE") = Format(ds.Tables(4).Rows(i)("gdRcvhdrDocDate"), DateFormatForSQLAcc)
                ' Terms and payment amount are only set for purchase invoices; returns leave them
                ' unset.
                If eRcvLineType = enumRcvhdrLineType.RcvhdrLineRecv Then
                    drTrnHdr("TERMS") = "30 Days"
                    drTrnHdr("PAYMENTAMT") = 0
                End If
                drTrnHdr("DESCRIPTION") = sTrnxDesc
                drTrnHdr("AREA") = "----"
                drTrnHdr("AGENT") = "----"
                drTrnHdr("PROJECT") = cProjectNo
                drTrnHdr("CURRENCYCODE") = "----"
                drTrnHdr("CURRENCYRATE") = 1
                ' The document total is rounded to two places, the same figure dRoundAmt uses in
                ' the balancing check below.
                drTrnHdr("DOCAMT") = Math.Round(mdUtil.mdVal(ds.Tables(4).Rows(i)("gdRcvhdrRoundAmt")), 2)
                drTrnHdr("LOCALDOCAMT") = Math.Round(mdUtil.mdVal(ds.Tables(4).Rows(i)("gdRcvhdrRoundAmt")), 2)
                drTrnHdr("CANCELLED") = "F"
                drTrnHdr("DOCNOSETKEY") = 0
                drTrnHdr("CHANGED") = "T"
                drTrnHdr("ROWDATA_id") = nRowDataKey
                _dsAC.Tables("ROW").Rows.Add(drTrnHdr)
                nRowKey = _dsAC.Tables("ROW").Compute("MAX(ROW_Id)", "")
            Catch ex As Exception
                ' Exit For ends the purchase loop. Since nothing follows the loop, this has the
                ' same effect as returning.
                Call mdExceptionHandler.mdLogException(ex, True, True, "Insert Purchase Header")
                Exit For
            End Try

            drSdsDocHdr = _dsAC.Tables("sdsDocDetail").NewRow
            drSdsDocHdr("ROW_Id") = nRowKey
            _dsAC.Tables("sdsDocDetail").Rows.Add(drSdsDocHdr)
            nsdsDocDetailKey = _dsAC.Tables("sdsDocDetail").Compute("MAX(sdsDocDetail_Id)", "")

            Try
                Dim drTrnDtl As DataRow()
                drTrnDtl = ds.Tables(5).Select("gdRcvhdrid=" & nMasterKey)

                Dim dTTotalPurchaseExclTaxAmt As Decimal = 0
                Dim dTDRounding As Decimal = 0
                Dim dTGST As Decimal = 0
                Dim dRoundAmt As Decimal
                Dim dDiffAmt As Decimal = 0

                ' The first pass totals the rounded tax and rounded net amounts of every line,
                ' including zero-amount lines that the second pass skips.
                For j As Integer = 0 To drTrnDtl.Length - 1
                    dTGST += Math.Round(drTrnDtl(j)("TotalGSTAmt"), 2)
                    dTTotalPurchaseExclTaxAmt += Math.Round(drTrnDtl(j)("TotalLineAmt"), 2)
                Next

                dRoundAmt = Math.Round(mdUtil.mdVal(ds.Tables(4).Rows(i)("gdRcvhdrRoundAmt")), 2)
                dTDRounding = Math.Round(mdUtil.mdVal(ds.Tables(4).Rows(i)("gdRcvhdrRounding")), 2)

                Dim dRowSubTotalTax As Decimal
                Dim dRowSubTotalAmt As Decimal

                ' Any gap between the header total and lines plus tax plus rounding becomes
                ' dDiffAmt. For example, three lines of 33.33 (99.99), tax 6.00 and rounding 0.00
                ' against a header total of 106.00 give 0.01.
                If dRoundAmt <> dTTotalPurchaseExclTaxAmt + dTGST + dTDRounding Then
                    dDiffAmt = dRoundAmt - (dTTotalPurchaseExclTaxAmt + dTGST + dTDRounding)
                End If

                For j As Integer = 0 To drTrnDtl.Length - 1
                    If mdUtil.mdVal(drTrnDtl(j)("TotalLineAmt")) = 0 Then Continue For

                    dRowSubTotalTax = Math.Round(drTrnDtl(j)("TotalGSTAmt"), 2)
                    ' The difference is added to the first line actually written and then cleared,
                    ' so only one line absorbs it. In the example, the first 33.33 line goes out
                    ' as 33.34. If every line amount is zero, the difference is not posted.
                    dRowSubTotalAmt = Math.Round(drTrnDtl(j)("TotalLineAmt"), 2) + dDiffAmt
                    dDiffAmt = 0

                    drSdsDocDtl = _dsAC.Tables("ROWsdsDocDetail").NewRow
                    drSdsDocDtl("DTLKEY") = -1 'TRNDTL row id
                    drSdsDocDtl("DOCKEY") = -1
                    ' As with sales, SEQ comes from the header loop index, so every line of one
                    ' receive document shares it.
                    drSdsDocDtl("SEQ") = i + 1
                    drSdsDocDtl("PROJECT") = cProjectNo
                    drSdsDocDtl("ACCOUNT") = cPurchaseAccNo
                    ' The purchase tax code is sent only when gbUseGST is on; SST alone leaves TAX
                    ' empty here.
                    If gbUseGST = True Then
                        drSdsDocDtl("TAX") = drTrnDtl(j)("gdRcvdtlGSTCode") 'GST code 
                    Else
                        drSdsDocDtl("TAX") = ""
                    End If
                    drSdsDocDtl("TAXAMT") = dRowSubTotalTax
                    drSdsDocDtl("LOCALTAXAMT") = dRowSubTotalTax
                    drSdsDocDtl("TAXINCLUSIVE") = 0
                    drSdsDocDtl("AMOUNT") = dRowSubTotalAmt 'Net amount
                    drSdsDocDtl("LOCALAMOUNT") = dRowSubTotalAmt
                    ' TAXABLEAMT is filled only for purchase invoices; return lines carry the
                    ' description alone.
                    If eRcvLineType = enumRcvhdrLineType.RcvhdrLineRecv Then
                        drSdsDocDtl("DESCRIPTION") = "Purchase"
                        drSdsDocDtl("TAXABLEAMT") = dRowSubTotalAmt 'Net amount
                    ElseIf eRcvLineType = enumRcvhdrLineType.RcvhdrLineReturn Then
                        drSdsDocDtl("DESCRIPTION") = "Return"
                    End If

                    drSdsDocDtl("CHANGED") = "T"
                    drSdsDocDtl("sdsDocDetail_Id") = nsdsDocDetailKey
                    _dsAC.Tables("ROWsdsDocDetail").Rows.Add(drSdsDocDtl)

                Next


                '----add misc row for rounding 

                If ds.Tables(4).Rows(i)("gdRcvhdrRounding") <> 0 Then
                    drSdsDocDtl = _dsAC.Tables("ROWsdsDocDetail").NewRow
                    drSdsDocDtl("DTLKEY") = -1 'TRNDTL row id
                    drSdsDocDtl("DOCKEY") = -1
                    drSdsDocDtl("SEQ") = mdUtil.mdVal(_dsAC.Tables("ROWsdsDocDetail").Compute("MAX(SEQ)", "")) + 1
                    drSdsDocDtl("PROJECT") = cProjectNo
                    drSdsDocDtl("DESCRIPTION") = "Rounding Adjustment"
                    drSdsDocDtl("TAX") = "" 'GST code 
                    drSdsDocDtl("TAXAMT") = 0
                    drSdsDocDtl("LOCALTAXAMT") = 0
                    drSdsDocDtl("TAXINCLUSIVE") = 0
                    drSdsDocDtl("AMOUNT") = Math.Round(CDec(ds.Tables(4).Rows(i)("gdRcvhdrRounding")), 2)
                    drSdsDocDtl("LOCALAMOUNT") = Math.Round(CDec(ds.Tables(4).Rows(i)("gdRcvhdrRounding")), 2)
                    drSdsDocDtl("ACCOUNT") = cRndAdjAccNo
                    drSdsDocDtl("CHANGED") = "T"
                    drSdsDocDtl("sdsDocDetail_Id") = nsdsDocDetailKey
                    _dsAC.Tables("ROWsdsDocDetail").Rows.Add(drSdsDocDtl)
                End If
            Catch ex As Exception
                Call mdExceptionHandler.mdLogException(ex, True, True, "Insert Purchase Details")
                Exit For
            End Try

            ' A failed purchase export returns, so later receive documents in table 4 are not
            ' exported.
            If ExportSQLAccXml(_dsAC, eSQLACCLineType, cDocNo, cDocCode) = False Then
                MsgBox(mdTools.mdGetLangString("Global", "ErrorReadSQLAccXmlAPInvoice", ""), MsgBoxStyle.Exclamation)
                Return
            End If

        Next

    End Sub

End Class
