' Builds per-record export XML files for customers and suppliers, shows an inventory log in a date
' range, and rewrites the dataset as a single XML file chosen by the user. The two
' Gen*ForSqlAccount methods query active rows and, for each row, reload the shared _dsAC from a
' template via ReadSQLAccXml. They then append one linked chain of rows, DATAPACKET to ROWDATA to
' ROW to sdsBranch to ROWsdsBranch, and pass _dsAC to ExportSQLAccXml. ExportSQLAccXml writes
' _dsAC to a temp file and copies it line by line into a file named from the record code, renaming
' placeholder tags. ExportToAutoCountXML does a similar line filter on _dsAC into a file picked in
' a save dialog, and GetAutoCountGSTCode maps one tax code by percent.
Imports System.IO

Partial Public Class frmPostAutoCount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one file per active customer. Any exception while filling a record's rows is logged
    ''' and stops the whole loop, so files already written for earlier customers stay and later
    ''' customers are skipped.
    ''' </summary>
    Private Sub GenCustomerForSqlAccount()
        ' 1. Declare variable first to boost performance
        Dim drAC As DataRow, drACh As DataRow
        Dim szSQLCriteria As String
        Dim lDataPacketid As Integer, lRowDataid As Integer, lrowId As Integer, lBranchid As Integer
        Dim szDebtorCode As String
        Dim dsInv As New DataSet

        ' 2. Fill in the customer data only
        szSQLCriteria = ""
        ' The module flag is tested with a bitwise And; any nonzero result counts as True, and
        ' then only customers of the current branch gnBchid are exported.
        If (gModuleType And enumModuleType.CustomerCentralized) Then
            szSQLCriteria = "SELECT * FROM TCst where cstActive=1 and bchid=" & gnBchid
        Else
            szSQLCriteria = "SELECT * FROM TCst where cstActive=1"
        End If
        mdSQLFillData(szSQLCriteria, dsInv, False, Nothing)

        ' With no matching customers the loop body never runs and no file is written.
        For iRow As Integer = 0 To dsInv.Tables(0).Rows.Count - 1
            ' 3. Reload Header first
            If Not _dsAC Is Nothing Then
                ' A fresh DataSet per record keeps the template rows that ReadXml loads from being
                ' appended to the previous record's tables, so each file holds only one customer.
                _dsAC.Dispose()
                _dsAC = New DataSet
            End If

            If Not ReadSQLAccXml(_dsAC, SQLAccBizObject.ARCustomer) Then
                MsgBox(mdTools.mdGetLangString("Global", "ErrorReadSQLAccXmlARCustomer", ""), MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' 4. Export Debtor Master
            lDataPacketid = _dsAC.Tables("DATAPACKET").Compute("MAX(DATAPACKET_Id)", "")
            ' DATAPACKET is the one table ReadSQLAccXml does not clear, so its largest id is the
            ' parent key for the new ROWDATA row. Each _Id key is read back with MAX because
            ' clearing a table does not reset its auto-increment counter, so the new id is not
            ' known in advance.
            drAC = _dsAC.Tables("ROWDATA").NewRow()
            drAC("DATAPACKET_Id") = lDataPacketid
            _dsAC.Tables("ROWDATA").Rows.Add(drAC)
            lRowDataid = _dsAC.Tables("ROWDATA").Compute("MAX(ROWDATA_Id)", "")

            Try
                ' The same code fills ROW.CODE, the branch CODE and the output file name. A null
                ' value fails the String conversion and lands in the Catch.
                szDebtorCode = dsInv.Tables(0).Rows(iRow)("cstDebtorCode")

                drAC = _dsAC.Tables("ROW").NewRow()
                drAC("CODE") = szDebtorCode
                ' These fixed values are the same for every customer; only the code, name,
                ' registration, tax number, memo and creation date come from the database row.
                drAC("CONTROLACCOUNT") = "300-000"
                drAC("COMPANYNAME") = dsInv.Tables(0).Rows(iRow)("cstName")
                drAC("COMPANYCATEGORY") = "----"
                drAC("AREA") = "----"
                drAC("AGENT") = "----"
                drAC("CREDITTERM") = "30 Days"
                drAC("CREDITLIMIT") = "30000.00"
                drAC("OVERDUELIMIT") = "0.00"
                drAC("STATEMENTTYPE") = "B"
                drAC("CURRENCYCODE") = "----"
                drAC("OUTSTANDING") = "0.00"
                drAC("ALLOWEXCEEDCREDITLIMIT") = "T"
                drAC("ADDPDCTOCRLIMIT") = "T"
                drAC("AGINGON") = "I"
                drAC("STATUS") = "A"
                drAC("REGISTERNO") = dsInv.Tables(0).Rows(iRow)("cstCmpRegNo")
                drAC("GSTNO") = dsInv.Tables(0).Rows(iRow)("cstGSTNo")
                drAC("REMARK") = dsInv.Tables(0).Rows(iRow)("cstMemo")
                drAC("CREATIONDATE") = Format(dsInv.Tables(0).Rows(iRow)("cstDateCreated"), DateFormatForSQLAcc)

                ' Links this ROW to the ROWDATA row added above; lrowId then keys the sdsBranch
                ' row.
                drAC("ROWDATA_id") = lRowDataid
                _dsAC.Tables("ROW").Rows.Add(drAC)
                lrowId = _dsAC.Tables("ROW").Compute("MAX(ROW_Id)", "")
            Catch ex As Exception
                ' Exit For leaves the ROWDATA row already added in _dsAC, but no file is written
                ' for this customer or any later one.
                mdExceptionHandler.mdLogException(ex, True, True, "Insert Customer Header")
                Exit For
            End Try

            ' The sdsBranch row sits outside the Try and is linked to the ROW just added, giving
            ' each customer exactly one branch group.
            drAC = _dsAC.Tables("sdsBranch").NewRow()
            drAC("ROW_Id") = lrowId
            _dsAC.Tables("sdsBranch").Rows.Add(drAC)
            lBranchid = _dsAC.Tables("sdsBranch").Compute("MAX(sdsBranch_Id)", "")

            Try
                Dim szAddr3 As String
                Dim szAddr4 As String

                ' A null address column is read as an empty string.
                ' Example: Addr3 "A" and Addr4 "B" give "A, B". With Addr3 empty the result is
                ' just Addr4.
                szAddr3 = dsInv.Tables(0).Rows(iRow)("cstAddr3").ToString()
                If szAddr3 <> "" Then szAddr3 = szAddr3 & ", "
                szAddr3 = szAddr3 + dsInv.Tables(0).Rows(iRow)("cstAddr4").ToString()

                szAddr4 = dsInv.Tables(0).Rows(iRow)("cstAddr5").ToString()
                If szAddr4 <> "" Then szAddr4 = szAddr4 & ", "
                szAddr4 = szAddr4 + dsInv.Tables(0).Rows(iRow)("cstAddr6").ToString()
                If szAddr4 <> "" Then szAddr4 = szAddr4 & ", "
                szAddr4 = szAddr4 + dsInv.Tables(0).Rows(iRow)("cstAddr7").ToString()

                ' ROWsdsBranch was cleared by ReadSQLAccXml, so this BILLING row is the only
                ' branch detail in the file, linked to its parent through sdsBranch_Id.
                drACh = _dsAC.Tables("ROWsdsBranch").NewRow()
                drACh("DTLKEY") = -1
                drACh("CODE") = szDebtorCode
                drACh("BRANCHTYPE") = "B"
                drACh("BRANCHNAME") = "BILLING"
                drACh("ADDRESS1") = dsInv.Tables(0).Rows(iRow)("cstAddr1")
                drACh("ADDRESS2") = dsInv.Tables(0).Rows(iRow)("cstAddr2")
                drACh("ADDRESS3") = szAddr3
                drACh("ADDRESS4") = szAddr4
                drACh("ATTENTION") = ""
                drACh("PHONE1") = dsInv.Tables(0).Rows(iRow)("cstTel")
                drACh("PHONE2") = dsInv.Tables(0).Rows(iRow)("cstSMS")
                drACh("FAX1") = ""
                drACh("EMAIL") = dsInv.Tables(0).Rows(iRow)("cstEmail")

                drACh("sdsBranch_Id") = lBranchid
                _dsAC.Tables("ROWsdsBranch").Rows.Add(drACh)

            Catch ex As Exception
                mdExceptionHandler.mdLogException(ex, True, True, "Insert Branch Details")
                Exit For
            End Try

            ' 5. Write File out
            If Not ExportSQLAccXml(_dsAC, SQLAccBizObject.ARCustomer, "", szDebtorCode) Then
                ' Stops at the first failed export, so customers after this one get no file.
                MsgBox(mdTools.mdGetLangString("Global", "ErrorReadSQLAccXmlARCustomer", ""), MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Mirrors the customer export using supplier columns. Suppliers are always filtered by the
    ''' current branch, use a different control account, have an empty remark and are stamped with
    ''' the current time as creation date.
    ''' </summary>
    Private Sub GenSupplierForSqlAccount()
        ' 1. Declare variable first to boost performance
        Dim drAC As DataRow, drACh As DataRow
        Dim szSQLCriteria As String
        Dim lDataPacketid As Integer, lRowDataid As Integer, lrowId As Integer, lBranchid As Integer
        Dim szDebtorCode As String
        Dim dsInv As New DataSet

        ' 2. Fill in the supplier data only
        szSQLCriteria = ""
        szSQLCriteria = "SELECT * FROM TCstSpr where cstsprActive=1 and bchid=" & gnBchid
        mdSQLFillData(szSQLCriteria, dsInv, False, Nothing)

        For iRow As Integer = 0 To dsInv.Tables(0).Rows.Count - 1
            ' 3. Reload Header first
            If Not _dsAC Is Nothing Then
                _dsAC.Dispose()
                _dsAC = New DataSet
            End If

            If Not ReadSQLAccXml(_dsAC, SQLAccBizObject.APSupplier) Then
                MsgBox(mdTools.mdGetLangString("Global", "ErrorReadSQLAccXmlAPSupplier", ""), MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' 4. Export Supplier Master
            lDataPacketid = _dsAC.Tables("DATAPACKET").Compute("MAX(DATAPACKET_Id)", "")
            ' Same key chain as the customer export: the new ROWDATA row hangs off the retained
            ' DATAPACKET row and its auto-increment id is read back with MAX.
            drAC = _dsAC.Tables("ROWDATA").NewRow()
            drAC("DATAPACKET_Id") = lDataPacketid
            _dsAC.Tables("ROWDATA").Rows.Add(drAC)
            lRowDataid = _dsAC.Tables("ROWDATA").Compute("MAX(ROWDATA_Id)", "")

            Try
                ' The supplier code fills both CODE fields and the AP_Supplier file name.
                szDebtorCode = dsInv.Tables(0).Rows(iRow)("cstsprDebtorCode")

                drAC = _dsAC.Tables("ROW").NewRow()
                drAC("CODE") = szDebtorCode
                drAC("CONTROLACCOUNT") = "400-000"
                drAC("COMPANYNAME") = dsInv.Tables(0).Rows(iRow)("cstsprName")
                drAC("COMPANYCATEGORY") = "----"
                drAC("AREA") = "----"
                drAC("AGENT") = "----"
                drAC("CREDITTERM") = "30 Days"
                drAC("CREDITLIMIT") = "30000.00"
                drAC("OVERDUELIMIT") = "0.00"
                drAC("STATEMENTTYPE") = "B"
                drAC("CURRENCYCODE") = "----"
                drAC("OUTSTANDING") = "0.00"
                drAC("ALLOWEXCEEDCREDITLIMIT") = "T"
                drAC("ADDPDCTOCRLIMIT") = "T"
                drAC("AGINGON") = "I"
                drAC("STATUS") = "A"
                drAC("REGISTERNO") = dsInv.Tables(0).Rows(iRow)("cstsprCmpRegNo")
                drAC("GSTNO") = dsInv.Tables(0).Rows(iRow)("cstsprGSTNo")
                drAC("REMARK") = ""
                ' Uses the moment of export, so exporting the same supplier twice gives two
                ' different creation dates.
                drAC("CREATIONDATE") = Format(Now, DateFormatForSQLAcc)

                drAC("ROWDATA_id") = lRowDataid
                _dsAC.Tables("ROW").Rows.Add(drAC)
                lrowId = _dsAC.Tables("ROW").Compute("MAX(ROW_Id)", "")
            Catch ex As Exception
                mdExceptionHandler.mdLogException(ex, True, True, "Insert Customer Header")
                Exit For
            End Try

            ' One sdsBranch row per supplier, keyed to the ROW just added.
            drAC = _dsAC.Tables("sdsBranch").NewRow()
            drAC("ROW_Id") = lrowId
            _dsAC.Tables("sdsBranch").Rows.Add(drAC)
            lBranchid = _dsAC.Tables("sdsBranch").Compute("MAX(sdsBranch_Id)", "")

            Try
                Dim szAddr4 As String

                ' These columns are assigned without ToString, so a null value throws, is logged,
                ' and stops the loop. Example: "Lot 1" and "Area" give "Lot 1, Area".
                szAddr4 = dsInv.Tables(0).Rows(iRow)("cstsprInvAddr4")
                If szAddr4 <> "" Then szAddr4 = szAddr4 & ", "
                szAddr4 = szAddr4 + dsInv.Tables(0).Rows(iRow)("cstsprInvAddr5")

                ' Unlike the customer branch, this row also carries a fax number and sets FAX2.
                drACh = _dsAC.Tables("ROWsdsBranch").NewRow()
                drACh("DTLKEY") = -1
                drACh("CODE") = szDebtorCode
                drACh("BRANCHTYPE") = "B"
                drACh("BRANCHNAME") = "BILLING"
                drACh("ADDRESS1") = dsInv.Tables(0).Rows(iRow)("cstsprInvAddr1")
                drACh("ADDRESS2") = dsInv.Tables(0).Rows(iRow)("cstsprInvAddr2")
                drACh("ADDRESS3") = dsInv.Tables(0).Rows(iRow)("cstsprInvAddr3")
                drACh("ADDRESS4") = szAddr4
                drACh("ATTENTION") = ""
                drACh("PHONE1") = dsInv.Tables(0).Rows(iRow)("cstsprTel")
                drACh("PHONE2") = ""
                drACh("FAX1") = dsInv.Tables(0).Rows(iRow)("cstsprFax")
                drACh("FAX2") = ""
                drACh("EMAIL") = dsInv.Tables(0).Rows(iRow)("cstsprEmail")

                drACh("sdsBranch_Id") = lBranchid
                _dsAC.Tables("ROWsdsBranch").Rows.Add(drACh)

            Catch ex As Exception
                mdExceptionHandler.mdLogException(ex, True, True, "Insert Branch Details")
                Exit For
            End Try

            ' 5. Write File out
            If Not ExportSQLAccXml(_dsAC, SQLAccBizObject.APSupplier, "", szDebtorCode) Then
                ' A failed export stops the loop, so later suppliers get no file.
                MsgBox(mdTools.mdGetLangString("Global", "ErrorReadSQLAccXmlAPSupplier", ""), MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Next
    End Sub

    Private Sub GenInvMsg()
        Dim dsAC As New DataSet
        Dim szSQLCriteria As String

        szSQLCriteria = ""
        ' The upper bound is one day after To, so entries on the To day itself are included.
        ' The upper bound is exclusive, so an entry stamped exactly at that bound is left out.
        szSQLCriteria = "SELECT * FROM TInvlog where invlogTime >= " &
            mdSQLDateTime(dateFrom.DateTime, False) &
            " AND invlogTime < " & mdSQLDateTime(dateTo.DateTime.AddDays(1), False) & " order by invlogTime"
        mdSQLFillData(szSQLCriteria, dsAC, False, Nothing)

        ' Lines are appended oldest first, one "time : message" pair per line; an empty result
        ' leaves the box blank.
        txtMsg.Text = ""
        For iRow As Integer = 0 To dsAC.Tables(0).Rows.Count - 1
            txtMsg.Text += Format(dsAC.Tables(0).Rows(iRow)("invlogTime"), gszDateTimeShortFormat) & " : " &
                dsAC.Tables(0).Rows(iRow)("invlogMsg") & vbCrLf
        Next

    End Sub

    ''' <summary>
    ''' Reads from the current _dsAC, so a dataset must already be built before this is called. The
    ''' temp file is deleted only when the user saves; on Cancel it stays in the tmp folder.
    ''' </summary>
    Private Sub ExportToAutoCountXML()
        ' 1. our xml is build for SQL Account always add the <zAutoCountz> at the beginning. Need to remove this.
        ' 1. in tmp folder 
        Dim szTmpFile, szLine, szFileSFC As String
        Dim swFile As StreamWriter
        Dim result As DialogResult
        Dim dlgSave As New SaveFileDialog

        ' The temp name is fixed, so each call overwrites the previous temp file.
        szTmpFile = clsCommon.GetTmpFolder & "~tmp.xml"
        _dsAC.WriteXml(szTmpFile)

        ' 2. on selected file, open new file and delete the first and last line.
        szFileSFC = ""
        dlgSave.DefaultExt = "*.xml"
        dlgSave.Filter = "XML File|*.xml"
        dlgSave.InitialDirectory = clsCommon.GetTmpFolder
        dlgSave.FileName = "AutoCount.xml"
        result = dlgSave.ShowDialog
        ' Any result other than Cancel is treated as a save to the chosen FileName.
        If result <> Windows.Forms.DialogResult.Cancel Then
            szFileSFC = dlgSave.FileName
            szLine = ""
            swFile = New StreamWriter(szFileSFC, False)
            Using srTmpFile As New StreamReader(szTmpFile)
                Do
                    szLine = srTmpFile.ReadLine
                    If szLine Is Nothing Then Exit Do
                    ' Filtering is by whole line, which relies on WriteXml putting the wrapper's
                    ' start and end tags on lines of their own; anything else on such a line is
                    ' dropped too.
                    If szLine.Contains("<zAutoCountz>") Then
                        Continue Do
                    End If
                    If szLine.Contains("</zAutoCountz>") Then
                        Continue Do
                    End If
                    ' Renames are plain substring replacements, e.g. "<ARPaymentDetail>" becomes
                    ' "<Detail>". They also hit matching text inside values, and none of the three
                    ' names contains another, so their order does not matter.
                    If szLine.Contains("ARPaymentDetail") Then szLine = szLine.Replace("ARPaymentDetail", "Detail")
                    If szLine.Contains("CashBookDetail") Then szLine = szLine.Replace("CashBookDetail", "Detail")
                    If szLine.Contains("CashBookPaymentDetailInfo") Then szLine = szLine.Replace("CashBookPaymentDetailInfo", "PaymentDetail")
                    swFile.WriteLine(szLine)
                Loop
            End Using
            swFile.Close()
            swFile.Dispose()
            File.Delete(szTmpFile)

        End If

    End Sub

    ''' <summary>
    ''' Loads the embedded template for the business object into ds, then empties the data tables so
    ''' only their schema remains. DATAPACKET keeps its rows so callers can link new rows to it. An
    ''' unlisted object returns False without touching ds.
    ''' </summary>
    Private Function ReadSQLAccXml(ByRef ds As DataSet, BizObject As SQLAccBizObject) As Boolean
        ' 1. declare variable
        Dim FileStreamReader As StringReader
        Dim blnRtnVal As Boolean

        ' 2. Process and read file
        blnRtnVal = False

        Select Case BizObject
            Case SQLAccBizObject.ARInvoice
                FileStreamReader = New StringReader(My.Resources.ARInvoiceFormat)
            Case SQLAccBizObject.ARPayment
                FileStreamReader = New StringReader(My.Resources.ARPaymentFormat)
            Case SQLAccBizObject.ARCustomer
                FileStreamReader = New StringReader(My.Resources.ARCustomerFormat)
            Case SQLAccBizObject.APSupplier
                FileStreamReader = New StringReader(My.Resources.APSupplierFormat)
            Case SQLAccBizObject.APInvoice
                FileStreamReader = New StringReader(My.Resources.APInvoiceFormat)
            Case SQLAccBizObject.APCreditNote, SQLAccBizObject.ARCreditNote
                ' Both credit-note kinds share one template.
                FileStreamReader = New StringReader(My.Resources.APCreditNoteFormat)
            Case SQLAccBizObject.ARRefund
                FileStreamReader = New StringReader(My.Resources.ARRefundFormat)
            Case Else
                Return blnRtnVal
        End Select

        ' 3. Delete unnecessary table and read dataset to dataset
        ds.ReadXml(FileStreamReader)
        ' Child tables are emptied before the tables they point to (ROWsdsBranch before sdsBranch,
        ' ROW before ROWDATA), so no cleared parent is left with child rows. Clear keeps columns
        ' and relations for the rows the callers add.
        If ds.Tables.Contains("ROWsdsDocDetail") Then ds.Tables("ROWsdsDocDetail").Clear()
        If ds.Tables.Contains("sdsDocDetail") Then ds.Tables("sdsDocDetail").Clear()
        If ds.Tables.Contains("ROWsdsKnockOff") Then ds.Tables("ROWsdsKnockOff").Clear()
        If ds.Tables.Contains("sdsKnockOff") Then ds.Tables("sdsKnockOff").Clear()
        If ds.Tables.Contains("ROWsdsBranch") Then ds.Tables("ROWsdsBranch").Clear()
        If ds.Tables.Contains("sdsBranch") Then ds.Tables("sdsBranch").Clear()
        If ds.Tables.Contains("sdsCreditControl") Then ds.Tables("sdsCreditControl").Clear()
        If ds.Tables.Contains("ROW") Then ds.Tables("ROW").Clear()
        If ds.Tables.Contains("ROWDATA") Then ds.Tables("ROWDATA").Clear()

        blnRtnVal = True

        Return blnRtnVal
    End Function

    ''' <summary>
    ''' Writes ds to a temp file, picks the target name in _szSQLWorkFolder from the business
    ''' object, and copies the temp file line by line with placeholder tags renamed. It returns True
    ''' once the copy finishes.
    ''' </summary>
    Private Function ExportSQLAccXml(ByRef ds As DataSet, BizObject As SQLAccBizObject, szDocNo As String, szDebtorCode As String) As Boolean
        ' 1. Declare variable
        Dim blnRtnVal As Boolean
        Dim szTempXmlFile As String, szSFCXmlFile As String, szLine As String
        Dim swFile As StreamWriter

        blnRtnVal = False
        szSFCXmlFile = ""
        ' The temp name is fixed, so each export overwrites the previous temp file before it is
        ' read back.
        szTempXmlFile = clsCommon.GetWorkFolder & "\" & "~TmpSQLAcc.xml"

        ' 2. Save Dataset to file
        ds.WriteXml(szTempXmlFile)

        ' 3. Change name based on bizobject
        '（1）ARInvoice - AR_IV.{DocNo}.{DebtorCode}.xml e.g.AR_IV.SI-00007.30-C0004.xml
        '（2）ARPayment - AR_PM.{DocNo}.{DebtorCode}.xml e.g.AR_PM.OR-00001.30-C0004.xml
        '（3）ARCustomer - AR_Customer.{DebtorCode}.xml e.g.AR_Customer.30-C0004.xml
        '（4）APSupplier - AP_Supplier.{DebtorCode}.xml e.g.AP_Supplier.30-C0004.xml
        '（5）APInvoice - AP_PI.{DocNo}.{DebtorCode}.xml e.g.AP_PI.AE-00001.30-C0004.xml
        '（6）APCreditNote - AP_SC.{DocNo}.{DebtorCode}.xml e.g.AP_SC.CN-00001.30-C0004.xml
        '（7）ARCreditNote - AR_CN.{DocNo}.{DebtorCode}.xml e.g.AR_CN.OR-00001.30-C0004.xml
        '（8）ARRefund - AR_CF.{DocNo}.{DebtorCode}.xml e.g.AR_CF.OR-00001.30-C0004.xml

        szDebtorCode = szDebtorCode.Replace("\", "-")
        ' Example: an ARCustomer with code "30\C0004" becomes AR_Customer.30-C0004.xml after the
        ' backslash swap above, which keeps the code from acting as a path separator. The customer
        ' and supplier cases ignore szDocNo.
        Select Case BizObject
            Case SQLAccBizObject.ARInvoice
                szSFCXmlFile = _szSQLWorkFolder + "\AR_IV." & szDocNo & "." & szDebtorCode & ".xml"
            Case SQLAccBizObject.ARPayment
                szSFCXmlFile = _szSQLWorkFolder + "\AR_PM." & szDocNo & "." & szDebtorCode & ".xml"
            Case SQLAccBizObject.ARCustomer
                szSFCXmlFile = _szSQLWorkFolder + "\AR_Customer." & szDebtorCode & ".xml"
            Case SQLAccBizObject.APSupplier
                szSFCXmlFile = _szSQLWorkFolder + "\AP_Supplier." & szDebtorCode & ".xml"
            Case SQLAccBizObject.APInvoice
                szSFCXmlFile = _szSQLWorkFolder + "\AP_PI." & szDocNo & "." & szDebtorCode & ".xml"
            Case SQLAccBizObject.APCreditNote
                szSFCXmlFile = _szSQLWorkFolder + "\AP_SC." & szDocNo & "." & szDebtorCode & ".xml"
            Case SQLAccBizObject.ARCreditNote
                szSFCXmlFile = _szSQLWorkFolder + "\AR_CN." & szDocNo & "." & szDebtorCode & ".xml"
            Case SQLAccBizObject.ARRefund
                szSFCXmlFile = _szSQLWorkFolder + "\AR_CF." & szDocNo & "." & szDebtorCode & ".xml"
        End Select

        ' 4. Open the TempXmlFile and remove the extra entry and save into SFCfile
        szLine = ""
        ' False means overwrite, so exporting the same code again replaces the earlier file.
        swFile = New StreamWriter(szSFCXmlFile, False)
        Using srTmpFile As New StreamReader(szTempXmlFile)
            Do
                szLine = srTmpFile.ReadLine
                If szLine Is Nothing Then Exit Do
                ' Only the empty self-closing PARAMS element is dropped; a PARAMS element with
                ' content is kept.
                If szLine.Contains("<PARAMS />") Then Continue Do
                ' Four placeholder names collapse to FIELDS or FIELD, e.g. "<xxxFIELDSxxx>"
                ' becomes "<FIELDS>". None of the four patterns contains another, so the order of
                ' these replacements does not matter.
                If szLine.Contains("xxxFIELDSxxx") Then szLine = szLine.Replace("xxxFIELDSxxx", "FIELDS")
                If szLine.Contains("zzzFIELDzzz") Then szLine = szLine.Replace("zzzFIELDzzz", "FIELD")
                If szLine.Contains("zzxxFIELDSxxzz") Then szLine = szLine.Replace("zzxxFIELDSxxzz", "FIELDS")
                If szLine.Contains("xxzzFIELDzzxx") Then szLine = szLine.Replace("xxzzFIELDzzxx", "FIELD")
                swFile.WriteLine(szLine)
            Loop
        End Using
        swFile.Close()
        swFile.Dispose()
        File.Delete(szTempXmlFile)

        blnRtnVal = True

        Return blnRtnVal
    End Function

    ''' <summary>
    ''' A zero percent with "SR" maps to "SR-0", and any other percent maps to "SR-S". Every other
    ''' code is returned unchanged.
    ''' </summary>
    Private Function GetAutoCountGSTCode(szCode As String, decGSTPercent As Decimal) As String
        Select Case szCode
            Case "SR"
                ' Only an exact zero gives "SR-0", so 0.01 percent already maps to "SR-S".
                If decGSTPercent = 0 Then
                    Return "SR-0"
                Else
                    Return "SR-S"
                End If
            Case Else
                Return szCode
        End Select
    End Function

    ''' <summary>
    ''' Opens the settings dialog modally, owned by this form; its result is not read here.
    ''' </summary>
    Private Sub btSetting_Click(sender As Object, e As EventArgs) Handles btSetting.Click
        Dim inputDialog As New dlgPostAccSetting()
        inputDialog.Text = "Export To Account Setting"
        inputDialog.ShowDialog(Me)
    End Sub

End Class
