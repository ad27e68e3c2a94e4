''' <summary>
''' Stores report layouts in the TXmlSto table, keyed by name and an enumXmlStoType value, and keeps
''' held bills as files on disk. Save builds one transactional T-SQL batch that either updates a row
''' by id or inserts a new one, and it returns the resulting id. GetXmlStoId finds an existing row
''' by name and type. ExportXmlSto and ImportXmlSto move every row through an XML file, with
''' HttpTrimStr encoding the layout text for storage and decoding it on import. The hold-bill
''' functions share one folder under the work folder, with one Hold_&lt;name&gt;.txt file per held
''' bill.
''' </summary>
Public Class clsXmlSto

    Enum enumXmlStoType As Integer
        Non = 0
        TypeRptBarcode = 1
        TypeMultiDiamentionSales = 2
        TypeRptTrnHdrList = 3
        TypeRptSupplierList = 4
        TypeRptStockItemsList = 5
        TypeRptTrnDtlList = 6
        TypeRptAxisDpstList = 7
        TypeRptReceipt = 8
        TypeRptDailyClosing = 9
        TypeRptCommission = 10
        TypeRptAxisCustEye = 11
        TypeRptClosingReport = 12
        TypeRptStockAdjustment = 13
        TypeRptStockBalance = 14
        TypeRptStockCard = 15
        TypeRptStockIssueList = 16
        TypeRptGoodReceivedList = 17
        TypeRptTimeAttendanceList = 18
        TypeStockIssueInvoice = 19
        TypeGoodReceivedInvoice = 20
        TypeRptNegativeStock = 21
        TypeDepositReceipt = 22
        TypeRptSalesItemReport = 23
        TypeRptSalesPaymentReport = 24
        TypeRptStockPurchaseHistoryReport = 25
        TypeStockAdjustmentInvoice = 26
        TypeRptStockCardSummary = 27
        TypeRptStockItemsReportWithQty = 28
        TypeRptDepositDetails = 29
        TypeRptStockLensBalance = 30
        TypeRptGSTAuditFile = 31
        TypeRptGSTReturn = 32
        TypeRptSalesInvoiceList = 33
        TypeRptDOTransferList = 34
        TypeRptKnockOffInvoice = 35
        TypeRptKnockOffList = 36
        TypeRptStatementReport = 37
        TypeRptInvBalanceReportByTrans = 38
        TypeRptStockDepositList = 39
        TypeStockDepositInvoice = 40
        TypeRptStockDepositBalance = 41
        TypeRptStockDepositTransaction = 42
        TypeRptTimeAttListByName = 43
        TypeRptSalesClosingReport = 44
        TypeStockReleaseInvoice = 45
        TypeRptSalesSummaryByCustomer = 46
        TypeRptCashierStatus = 47
        TypeRptSalesSummaryByGST = 48
        TypeRptPurchaseSummaryByGST = 49
        TypeRptPmtSchdSetupList = 50
        TypeRptMenuItemsList = 51
        TypeRptCustPointBalance = 52
        TypeRptCustPointTransHistory = 53
        TypeRptCustomerList = 54
        TypeRptCustPointSummary = 55
        TypeRptStockCommissionLevelList = 56
        TypeRptStockIssueDetailList = 57
        TypedRedeemCheckList = 58
        TypeRptDialySalesSummary = 59
        TypeRptSSTReturn = 60
        TypeRptDailySalesForParadigmMall = 61
        TypeRptInvestorBonusInfoList = 62
        TypeRptInvestorBonusTransList = 63
        TypeRptInvestorBonusBalanceList = 64
        TypeRptStoBranchesPurchaseInOut = 65
        TypeRptCustPointCommissionList = 66
        TypeRptInvBalanceReportByCust = 67
        TypeRptStockRequestList = 68
        TypeStockRequestInvoice = 69

        ''' <summary>
        ''' Shares the value 69 with TypeStockRequestInvoice, so rows stored under either name hold
        ''' the same xmlstoType.
        ''' </summary>
        TypeRptC2BMonthlyPointAmtList = 69

        TypeEorderTableQRCode = 70
        TypeEorderTableQRCodeList = 71
        TypeRptStockAdjustmentDetail = 72
        TpyeRptSMSList = 73

        TypeEorderOrderList = 74
        TypeEorderSummaryList = 75
        TypeCouponTransactionList = 76
        TypeRptTimeAttendanceListInOut = 77
        TypeRptMenuItemsMapPropList = 78
        TypeRptMenuItemsMapPntList = 79
        TypeRptStockAssemblyList = 80
        TypeRptStockAssemblyInvoice = 81
    End Enum

    Public Shared Sub ImportXmlSto(ByVal szPath As String)
        Dim ds As New DataSet
        ds.ReadXml(szPath)

        ' Only the first table is read. Each row goes to Save with id 0 and bIsUpdate True, so
        ' rows are matched by name and type. When xmlstoIsSaveNew is true, an existing match is
        ' left untouched and only unmatched names are inserted; when it is false, a match is
        ' updated. The data is decoded here because Save encodes it again.
        For nLoop = 0 To ds.Tables(0).Rows.Count - 1
            Save(ds.Tables(0)(nLoop)("xmlstoName"), ds.Tables(0)(nLoop)("xmlstoIsSaveNew"), 0, ds.Tables(0)(nLoop)("xmlstoVersion"),
             ds.Tables(0)(nLoop)("xmlstoType"), HttpTrimStr(ds.Tables(0)(nLoop)("xmlstoData"), False),
             True)

        Next
    End Sub


    Public Shared Sub ExportXmlSto(ByVal szPath As String)
        Dim dt As New DataTable("XmlReport")
        ' Data is exported as stored, still encoded, and xmlstoIsSaveNew is forced to 1, so
        ' importing this file leaves any layout with the same name and type unchanged.
        mdSqlComm.mdSQLFillData(" SELECT xmlstoType, xmlstoVersion, CAST(1 as bit) as xmlstoIsSaveNew, xmlstoName, xmlstoData FROM TXmlSto Order By xmlstoid",
                                dt)
        dt.WriteXml(szPath)
    End Sub

    ''' <summary>
    ''' Returns the id selected at the end of the batch, the existing id when a save-new request
    ''' finds a match, or 0 when the connection check fails. No As clause is given, so the result is
    ''' an Object.
    ''' </summary>
    Public Shared Function Save(ByVal szName As String, ByVal bSaveNew As Boolean, ByVal xmlstoid As Integer, ByVal nVersion As Integer, ByVal XtraRptType As enumXmlStoType, ByVal xmlRpt As String, Optional ByVal bIsUpdate As Boolean = False)
        Dim the As Object = 0
        Dim szInst As String = ""
        Dim szVal As String = ""
        Dim szRest As String = ""
        Dim szTSql As String = ""

        szTSql = " declare @xmlstoid int; " & vbCrLf
        szTSql += " begin transaction; " & vbCrLf

        ' These four columns are passed together with szRest and are used by both branches, while
        ' the insert-only columns below pass "|" in that position.
        mdDBUtil.mdDBInstString(szInst, szVal, "xmlstoData", HttpTrimStr(xmlRpt, True), szRest)
        mdDBUtil.mdDBInstString(szInst, szVal, "xmlstoVersion", nVersion, szRest)
        mdDBUtil.mdDBInstString(szInst, szVal, "xmlstoModifyByAlias", glUsrName, szRest)
        mdDBUtil.mdDBInstString(szInst, szVal, "xmlstoModifyDate", "GetDate()", szRest, True)

        If bIsUpdate Then
            ' With no id given, the row is looked up by name and type. For example, bSaveNew True
            ' and a match with id 12 returns 12 without writing, while bSaveNew False and the same
            ' match updates row 12. No match leaves 0 and falls through to the insert.
            If xmlstoid = 0 Then
                xmlstoid = GetXmlStoId(szName, XtraRptType)
                If bSaveNew Then
                    If xmlstoid > 0 Then Return xmlstoid
                End If
            End If
        End If

        ' An existing id is updated only when not saving as new, so a non-zero id with bSaveNew
        ' True still inserts a fresh row.
        If xmlstoid > 0 AndAlso Not bSaveNew Then
            mdSqlTSql.mdSQLTransSet(szTSql, "TXmlSto", szRest, "xmlstoid=" & xmlstoid)
            szTSql += " Set @xmlstoid=" & xmlstoid & ";" & vbCrLf
        Else
            mdDBUtil.mdDBInstString(szInst, szVal, "xmlstoType", XtraRptType, "|")
            mdDBUtil.mdDBInstString(szInst, szVal, "xmlstoName", szName, "|")
            mdDBUtil.mdDBInstString(szInst, szVal, "xmlstoCreateByAlias", glUsrName, "|")
            mdDBUtil.mdDBInstString(szInst, szVal, "xmlstoCreateDate", "GetDate()", "|", True)
            mdDBUtil.mdDBInstString(szInst, szVal, "bchid", gnBchid, "|")

            mdSqlTSql.mdSQLTransInsert(szTSql, "TXmlSto", szInst, szVal)
            ' @@IDENTITY gives the identity value last generated in the session, which passes the
            ' new row's id to the final Select.
            szTSql += " Set @xmlstoid=CAST(@@IDENTITY  as int) " & vbCrLf
        End If

        szTSql += " COMMIT TRANSACTION; " & vbCrLf
        szTSql += " Select @xmlstoid " & vbCrLf

        ' The wait state is switched on before connecting and switched off after the Using block
        ' has released the connection.
        mdUtil.mdWait(True)
        Using clsConn As New clsSQLConn(mdConst.mdGetSQLConnectString(False))


            If clsConn.IsConnOK() Then
                the = clsConn.ExecuteScalar(szTSql)
            End If
        End Using
        mdUtil.mdWait(False)

        Return the
    End Function


    ''' <summary>
    ''' With bTrim True, &lt;, &gt; and &amp; are swapped for fixed marker strings, and with False
    ''' the markers are turned back. Encoding then decoding returns the original text, provided it
    ''' held none of the markers to begin with.
    ''' </summary>
    Public Shared Function HttpTrimStr(ByVal szRef As String, ByVal bTrim As Boolean) As String
        Dim the As String = szRef

        If bTrim Then
            the = the.Replace("<", "##@!@#!#!@!~!")
            the = the.Replace(">", "%@%!@%#!%#!%#")
            the = the.Replace("&", "%~~%!~!~%#!%@")
        Else
            the = the.Replace("##@!@#!#!@!~!", "<")
            the = the.Replace("%@%!@%#!%#!%#", ">")
            the = the.Replace("%~~%!~!~%#!%@", "&")
        End If

        Return the
    End Function

    Public Shared Function GetXmlStoId(ByVal szName As String, ByVal XtraRptType As enumXmlStoType) As Integer
        Dim the As Integer = 0

        ' The name goes through mdSQLMkStr before it is placed in the N'' literal. The id of the
        ' first matching row is returned, or 0 when none match.
        Dim szSql = " SELECT xmlstoid FROM TXmlSto WHERE xmlstoName=N'" & mdSQLMkStr(szName) & "' AND xmlstoType=" & XtraRptType & " "
        Dim dt As New DataTable
        mdSqlComm.mdSQLFillData(szSql, dt)
        If dt.Rows.Count > 0 Then
            the = mdVal(dt.Rows(0)(0))
        End If
        Return the
    End Function

    Private Shared Function GetHoldBillDirectory() As String
        Try
            Dim the As String = clsCommon.GetWorkFolder()
            ' An empty work folder falls back to C:\tmp. The HoldBill subfolder is created on
            ' first use, so any hold-bill call may create it.
            If the = "" Then the = "C:\tmp"
            the = the & "\HoldBill"
            If Not System.IO.Directory.Exists(the) Then
                System.IO.Directory.CreateDirectory(the)
            End If
            Return the
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Shared Function HoldBillExists(ByVal szName As String) As Boolean
        Dim the As Boolean = False
        Try
            If System.IO.File.Exists(GetHoldBillDirectory() & "\Hold_" & szName & ".txt") Then
                the = True
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return the
    End Function

    Public Shared Function AddHoldBill(ByVal szName As String, ByVal ds As DataSet) As Boolean
        Try
            Dim the As Boolean = False
            Dim szPath As String = GetHoldBillDirectory() & "\Hold_" & szName & ".txt"
            If System.IO.File.Exists(szPath) Then
                ' An existing held bill with the same name is refused rather than overwritten.
                Throw New Exception("Name in used.")
            End If
            ' Despite the .txt extension, the file holds the DataSet as XML, with its schema so that
            ' the order's typed columns come back as they were held.
            ds.WriteXml(szPath, XmlWriteMode.WriteSchema)
            the = True

            Return the
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Shared Function GetHoldBill(ByVal szName As String) As DataSet
        Try
            Dim szPath As String = GetHoldBillDirectory() & "\Hold_" & szName & ".txt"
            Dim ds As New DataSet
            ds.ReadXml(szPath)
            ' Reading a held bill deletes its file, so each bill can be taken back only once. If
            ' the read throws, the delete is never reached and the file stays.
            System.IO.File.Delete(szPath)
            Return ds

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Shared Function GetHoldBillList() As List(Of String)
        Try
            Dim the As List(Of String) = (System.IO.Directory.GetFiles(GetHoldBillDirectory(), "Hold_*.txt")).ToList

            For i As Integer = 0 To the.Count - 1
                Dim sz As String = System.IO.Path.GetFileNameWithoutExtension(the(i))
                ' Drops the 5-character Hold_ prefix, which yields the same names that GetHoldBill
                ' and HoldBillExists accept. The list keeps the order returned by
                ' Directory.GetFiles.
                sz = sz.Substring(5)
                the(i) = sz
            Next

            Return the
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
