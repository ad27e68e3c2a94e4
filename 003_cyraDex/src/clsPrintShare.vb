Imports System.Data.SqlClient
Imports System.Drawing.Printing

''' <summary>
''' Receipts, deposit receipts, and the order and kitchen lists of an open order. A receipt is
''' laid out as plain text lines (company, receipt number and date, the item lines, totals,
''' payments and change, the receipt's closing text) and printed through System.Drawing.Printing
''' on this machine's receipt printer (TPntInfo piType 1 of this computer, else the default
''' printer), or shown in a print preview for A4 paper.
''' </summary>
Public Class clsPrintShare

    Private Const WIDTH As Integer = 40

    ''' <summary>
    ''' Prints the receipt of transaction nTrnhdrid of branch nBchid (0 = this branch) for szUser;
    ''' bDuplicate marks it a copy, szTitle and szRemark add a heading and a closing line ("" for
    ''' none), szPrinterName overrides the receipt printer ("" for the machine's).
    ''' </summary>
    Public Shared Sub PrintRcp(ByVal fParent As Form, ByVal nTrnhdrid As Integer, ByVal szUser As String, ByVal szTitle As String,
                               ByVal nPaperType As enumReceiptPaperType, ByVal nBchid As Integer, ByVal bDuplicate As Boolean,
                               ByVal szPrinterName As String, ByVal nPostchatType As enumSendPostchatType, ByVal szRemark As String)
        Dim lstLine As List(Of String) = GetReceiptLines(nTrnhdrid, If(nBchid = 0, gnBchid, nBchid), szTitle, bDuplicate, szUser, szRemark)
        If lstLine Is Nothing Then Exit Sub
        PrintLines(fParent, lstLine, szPrinterName, IsPreview(nPaperType))
    End Sub

    ''' <summary>
    ''' PrintRcp with no heading.
    ''' </summary>
    Public Shared Sub PrintRcp(ByVal fParent As Form, ByVal nTrnhdrid As Integer, ByVal szUser As String,
                               ByVal nPaperType As enumReceiptPaperType, ByVal nBchid As Integer, ByVal bDuplicate As Boolean,
                               ByVal szPrinterName As String, ByVal nPostchatType As enumSendPostchatType, ByVal szRemark As String)
        PrintRcp(fParent, nTrnhdrid, szUser, "", nPaperType, nBchid, bDuplicate, szPrinterName, nPostchatType, szRemark)
    End Sub

    ''' <summary>
    ''' Prints the receipts of the transactions in lstTrnhdrid, one after another. oParent is the
    ''' form that owns a print preview, or any other caller (such as the e-order listener, which has
    ''' no form), in which case a preview has no owner.
    ''' </summary>
    Public Shared Sub RcpPrint(ByVal oParent As Object, ByVal lstTrnhdrid As List(Of Integer), ByVal nPaperType As enumReceiptPaperType,
                               ByVal nBchid As Integer, ByVal bDuplicate As Boolean, ByVal nPostchatType As enumSendPostchatType)
        Dim fParent As Form = TryCast(oParent, Form)
        For Each nTrnhdrid As Integer In lstTrnhdrid
            PrintRcp(fParent, nTrnhdrid, glUsrName, "", nPaperType, nBchid, bDuplicate, "", nPostchatType, "")
        Next
    End Sub

    ''' <summary>
    ''' Prints the receipt of a deposit (its transaction nTrnhdrid) under a deposit heading.
    ''' </summary>
    Public Shared Sub PrintDepositReceipt(ByVal fParent As Form, ByVal nTrnhdrid As Integer, ByVal nBchid As Integer)
        PrintRcp(fParent, nTrnhdrid, glUsrName, "DEPOSIT RECEIPT", enumReceiptPaperType.UseDefault, nBchid, False, "", enumSendPostchatType.PrintOnly, "")
    End Sub

    ''' <summary>
    ''' Prints the order list of open order nOdrhdrid: its table, every item line (named as the
    ''' Order List Type setting says) with quantity and amount, and the total. szPrinterName
    ''' overrides the order-list printer of the table's group ("" for it, or the machine's receipt
    ''' printer where the group has none), szRemark adds a closing line ("" for none).
    ''' </summary>
    Public Shared Sub PrintOderList(ByVal fParent As Form, ByVal nOdrhdrid As Integer, ByVal nPaperType As enumReceiptPaperType,
                                    ByVal szPrinterName As String, ByVal szRemark As String)
        Dim dt As DataTable = GetOrderRows("SELECT odrhdrOrderNo, odrhdrTblGrp, " & OrderLineName("o", gnOrderListNameType) & ", odrdtlQty, odrdtlLineAmt, odrdtlTakeAway, odrdtlCreateTime " &
                                           "FROM VOdrFull o WHERE o.odrhdrid=@id ORDER BY odrdtlCreateTime", nOdrhdrid)
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Exit Sub
        If szPrinterName = "" Then szPrinterName = Txt(mdSQLScalarParam("SELECT TOP 1 g.tblgrpOdrListPrinter FROM TTblPos p JOIN TTblGrpPnt g ON g.tblgrpid=p.tblgrpid AND g.bchid=p.bchid " &
                                                                        "WHERE p.tblposNum=@no AND p.bchid=@bchid", "@no", Txt(dt.Rows(0)("odrhdrOrderNo")), "@bchid", gnBchid))
        Dim lst As List(Of String) = OrderHeading("ORDER LIST", dt.Rows(0))
        Dim decTotal As Decimal = 0
        For Each dr As DataRow In dt.Rows
            lst.Add(Txt(dr("odrdtlDesp1")) & If(Txt(dr("odrdtlTakeAway")) = "True", " (T/A)", ""))
            lst.Add(Cols("  " & Num(dr("odrdtlQty"), "0.##") & " x", Num(dr("odrdtlLineAmt"), "0.00")))
            decTotal += Amt(dr("odrdtlLineAmt"))
        Next
        lst.Add(New String("-"c, WIDTH))
        lst.Add(Cols("TOTAL", decTotal.ToString("0.00")))
        If szRemark <> "" Then lst.Add(szRemark)
        lst.Add("Printed by " & glUsrName & " " & Now.ToString(gszDateTimeShortFormat))
        PrintLines(fParent, lst, szPrinterName, IsPreview(nPaperType))
    End Sub

    ''' <summary>
    ''' Prints what open order nOdrhdrid has sent to the kitchens, kitchen by kitchen: each item
    ''' with its quantity, properties and kitchen ticket, as Advance Setting's Kitchen List Setting
    ''' says: its printer (when the caller passes none), its department ("" for every kitchen), the
    ''' name printed (item, receipt or kitchen name; the item name where that one is empty) and
    ''' whether properties are shown. Arguments as PrintOderList.
    ''' </summary>
    Public Shared Sub PrintKitchenList(ByVal fParent As Form, ByVal nOdrhdrid As Integer, ByVal nPaperType As enumReceiptPaperType,
                                       ByVal szPrinterName As String, ByVal szRemark As String)
        Dim dt As New DataTable
        If Not mdSQLFillParam("SELECT ktnName, odrhdrOrderNo, odrhdrTblGrp, odrdtlDesp2, odrdtlDesp3, odrdtlQty, odrdtlTakeAway, pnthdrOrderNo, pnthdrCreateTime, " & OrderLineName("v", gnKitchenListNameType) &
                              " FROM VOdrDtlFullPnt v WHERE odrhdrid=@id AND (@dept=N'' OR ktnName=@dept) ORDER BY ktnName, pnthdrCreateTime", dt,
                              "@id", nOdrhdrid, "@dept", gszKitchenListDeptName) OrElse dt.Rows.Count = 0 Then Exit Sub
        If szPrinterName = "" Then szPrinterName = gszKitchenListPntName
        Dim lst As List(Of String) = OrderHeading("KITCHEN LIST", dt.Rows(0))
        Dim szKtn As String = Nothing
        For Each dr As DataRow In dt.Rows
            If Txt(dr("ktnName")) <> szKtn Then
                szKtn = Txt(dr("ktnName"))
                lst.Add("")
                lst.Add("[" & If(szKtn = "", "-", szKtn) & "]")
            End If
            lst.Add(Cols(Num(dr("odrdtlQty"), "0.##") & " " & Txt(dr("odrdtlDesp1")) & If(Txt(dr("odrdtlTakeAway")) = "True", " (T/A)", ""),
                         Txt(dr("pnthdrOrderNo"))))
            For Each szProp As String In clsCommon.PropCodeToView(Txt(dr("odrdtlDesp2")), gbPropListType).Split({vbCrLf}, StringSplitOptions.None).Concat({Txt(dr("odrdtlDesp3"))})
                If szProp <> "" AndAlso gbKitchenListShowProp Then lst.Add("   " & szProp)
            Next
        Next
        lst.Add(New String("-"c, WIDTH))
        If szRemark <> "" Then lst.Add(szRemark)
        lst.Add("Printed by " & glUsrName & " " & Now.ToString(gszDateTimeShortFormat))
        PrintLines(fParent, lst, szPrinterName, IsPreview(nPaperType))
    End Sub

    ''' <summary>
    ''' The SQL of the name of an order line of szFrom (the alias of a view of TOdrDtl rows), as
    ''' odrdtlDesp1, by nType (enumOrderListType): the receipt or kitchen name of its menu item
    ''' (TMnItem) or stock item (TStoItmAcc), else its own odrdtlDesp1.
    ''' </summary>
    Friend Shared Function OrderLineName(ByVal szFrom As String, ByVal nType As enumOrderListType) As String
        If nType <> enumOrderListType.ReceiptName AndAlso nType <> enumOrderListType.KitchenName Then Return "odrdtlDesp1"
        Dim sz As String = If(nType = enumOrderListType.ReceiptName, "RcpName", "KtnName")
        Return String.Format("COALESCE(NULLIF((SELECT mnitm{1} FROM TMnItem WHERE mnitmid={0}.mnitmid),N''), NULLIF((SELECT stoitm{1} FROM TStoItmAcc WHERE stoitmid={0}.stoitmid),N''), {0}.odrdtlDesp1) AS odrdtlDesp1", szFrom, sz)
    End Function

    Private Shared Function GetOrderRows(ByVal szSQL As String, ByVal nOdrhdrid As Integer) As DataTable
        Dim dt As New DataTable
        If Not mdSQLFillParam(szSQL, dt, "@id", nOdrhdrid) Then Return Nothing
        Return dt
    End Function

    Private Shared Function OrderHeading(ByVal szTitle As String, ByVal dr As DataRow) As List(Of String)
        Dim lst As New List(Of String)
        lst.Add(Center(szTitle))
        Dim szTable As String = Txt(dr("odrhdrOrderNo"))
        If Amt(dr("odrhdrTblGrp")) <> 0 Then szTable &= "/" & Num(dr("odrhdrTblGrp"), "0")
        lst.Add("Table : " & szTable)
        lst.Add("Date  : " & Now.ToString(gszDateTimeShortFormat))
        lst.Add(New String("-"c, WIDTH))
        Return lst
    End Function

    ''' <summary>
    ''' The open orders billed together with order nOdrhdrid (a multi-table bill: unfinished
    ''' orders marked odrhdrMultiTableBill that share its non-zero odrhdrTblGrp), itself included
    ''' and first. An order in no such group gives a list of itself alone.
    ''' </summary>
    Public Shared Sub GetGrpID(ByVal nOdrhdrid As Integer, ByRef lstGrpID As List(Of Integer))
        If lstGrpID Is Nothing Then lstGrpID = New List(Of Integer)
        lstGrpID.Clear()
        lstGrpID.Add(nOdrhdrid)
        Dim dt As DataTable = GetOrderRows(
            "SELECT o.odrhdrid FROM TOdrHdr AS o JOIN TOdrHdr AS h ON h.odrhdrid=@id " &
            "WHERE o.odrhdrid<>@id AND h.odrhdrMultiTableBill=1 AND ISNULL(h.odrhdrTblGrp,0)<>0 " &
            "AND o.odrhdrMultiTableBill=1 AND o.odrhdrTblGrp=h.odrhdrTblGrp AND o.bchid=h.bchid AND ISNULL(o.odrhdrFinish,0)=0 " &
            "ORDER BY o.odrhdrid", nOdrhdrid)
        If dt Is Nothing Then Exit Sub
        For Each dr As DataRow In dt.Rows
            lstGrpID.Add(CInt(dr("odrhdrid")))
        Next
    End Sub

    ''' <summary>
    ''' Adds to lstOdrhdrid the other orders of each listed order's group (see GetGrpID), each once,
    ''' keeping the listed orders first.
    ''' </summary>
    Public Shared Sub GetGrpID(ByRef lstOdrhdrid As List(Of Integer))
        If lstOdrhdrid Is Nothing Then Exit Sub
        For Each nOdrhdrid As Integer In lstOdrhdrid.ToArray
            Dim lstGrp As New List(Of Integer)
            GetGrpID(nOdrhdrid, lstGrp)
            For Each nId As Integer In lstGrp
                If Not lstOdrhdrid.Contains(nId) Then lstOdrhdrid.Add(nId)
            Next
        Next
    End Sub

    Private Shared Function IsPreview(ByVal nPaperType As enumReceiptPaperType) As Boolean
        If nPaperType = enumReceiptPaperType.UseDefault Then nPaperType = gReceiptPaperType
        Return nPaperType = enumReceiptPaperType.A4PaperShowPreview
    End Function

    ''' <summary>
    ''' The receipt as text lines; Nothing when the transaction is not found.
    ''' </summary>
    Private Shared Function GetReceiptLines(ByVal nTrnhdrid As Integer, ByVal nBchid As Integer, ByVal szTitle As String, ByVal bDuplicate As Boolean,
                                            ByVal szUser As String, ByVal szRemark As String) As List(Of String)
        Dim ds As New DataSet
        Using cn As New SqlConnection(mdConst.mdGetSQLConnectString(False))
            cn.Open()
            Dim szSQL As String =
                " SELECT TOP 1 * FROM TCompany; " &
                " SELECT TOP 1 * FROM TBchInfo WHERE bchinfoid=@bchid OR bchid=@bchid ORDER BY CASE WHEN bchinfoid=@bchid THEN 0 ELSE 1 END; " &
                " SELECT * FROM VTrnHdr WHERE trnhdrid=@trnhdrid AND bchid=@bchid; " &
                " SELECT Desp1, Desp2, Desp3, trndtlQty, trndtlPrice, trndtlRcpLineAmt, trndtlLineAmt FROM VTrnDtl WHERE trnhdrid=@trnhdrid AND bchid=@bchid ORDER BY trndtlIndex; " &
                " SELECT pymtypeName, trnpymNo, trnpymAmt FROM VTrnPym WHERE trnhdrid=@trnhdrid AND bchid=@bchid AND trnknkoffid IS NULL; " &
                " SELECT comString FROM TCommon WHERE comid=@endcomid AND bchid=@bchid; " &
                " SELECT comid, comInt32, comString FROM TCommon WHERE comid IN (2,3,132,135) AND bchid=@bchid; " &
                " SELECT comid, comString FROM TSyncCommon WHERE comid IN (13,14) AND bchid=@bchid; " &
                " SELECT SUM(cstpointDebit), SUM(cstpointCredit) FROM TCstPoint WHERE trnhdrid=@trnhdrid AND bchid=@bchid; " &
                " SELECT ISNULL(SUM(trndtlGSTAmt),0) FROM TTrnDtl WHERE trnhdrid=@trnhdrid AND bchid=@bchid AND ISNULL(odrdtlid,0)<>0 AND ISNULL(trndtlGSTInclusive,0)=0; "
            Using cmd As New SqlCommand(szSQL, cn)
                cmd.Parameters.AddWithValue("@trnhdrid", nTrnhdrid)
                cmd.Parameters.AddWithValue("@bchid", nBchid)
                cmd.Parameters.AddWithValue("@endcomid", CInt(enumTCommon.ReceiptEndOfReceipt))
                Using da As New SqlDataAdapter(cmd)
                    da.Fill(ds)
                End Using
            End Using
        End Using
        If ds.Tables(2).Rows.Count = 0 Then Return Nothing

        Dim hdr As DataRow = ds.Tables(2).Rows(0)
        Dim lst As New List(Of String)
        If ds.Tables(0).Rows.Count > 0 Then
            lst.Add(Center(Txt(ds.Tables(0).Rows(0)("cmpActComName"))))
            If Txt(ds.Tables(0).Rows(0)("cmpRegNo")) <> "" Then lst.Add(Center("(" & Txt(ds.Tables(0).Rows(0)("cmpRegNo")) & ")"))
        End If
        If ds.Tables(1).Rows.Count > 0 Then
            Dim bch As DataRow = ds.Tables(1).Rows(0)
            For Each szAddr As String In Txt(bch("bchinfoFullAddr")).Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                lst.Add(Center(szAddr))
            Next
            If Txt(bch("bchinfoGSTNo")) <> "" Then lst.Add(Center("GST No : " & Txt(bch("bchinfoGSTNo"))))
        End If
        If szTitle <> "" Then lst.Add(Center(szTitle))
        If bDuplicate Then lst.Add(Center("DUPLICATE COPY"))
        lst.Add(New String("-"c, WIDTH))
        lst.Add("Receipt : " & Txt(hdr("trnhdrRcpStr")))
        lst.Add("Date    : " & CDate(hdr("trnhdrCreateDate")).ToString(gszDateTimeShortFormat))
        lst.Add("Cashier : " & Txt(hdr("Creator")))
        If Txt(hdr("cstDispName")) <> "" Then lst.Add("Customer: " & Txt(hdr("cstDispName")))
        If Txt(hdr("trnhdrVoidUserName")) <> "" Then lst.Add(Center("*** VOID ***"))
        lst.Add(New String("-"c, WIDTH))
        Dim drPropType As DataRow() = ds.Tables(6).Select("comid=" & CInt(enumTCommon.PropListType))
        Dim nPropListType As enumPropListType = CType(If(drPropType.Length = 0, 0, CInt(Amt(drPropType(0)("comInt32")))), enumPropListType)
        Dim bHideZero As Boolean = ds.Tables(6).Select("comid=" & CInt(enumTCommon.RcpItemHideIfLineAmountZero) & " AND comInt32<>0").Length > 0
        For Each dtl As DataRow In ds.Tables(3).Rows
            If bHideZero AndAlso Amt(dtl("trndtlLineAmt")) = 0 Then Continue For
            lst.Add(Txt(dtl("Desp1")))
            For Each szProp As String In clsCommon.PropCodeToView(Txt(dtl("Desp2")), nPropListType).Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                lst.Add("  " & szProp)
            Next
            If Txt(dtl("Desp3")) <> "" AndAlso Txt(dtl("Desp3")) <> "-" Then lst.Add("  " & Txt(dtl("Desp3")))
            lst.Add(Cols("  " & Num(dtl("trndtlQty"), "0.##") & " x " & Num(dtl("trndtlPrice"), "0.00"), Num(dtl("trndtlLineAmt"), "#,##0.00")))
        Next
        lst.Add(New String("-"c, WIDTH))
        If Amt(hdr("trnhdrServiceFee")) <> 0 Then lst.Add(Cols(ComText(ds.Tables(6), 3, "Service Chg"), Num(hdr("trnhdrServiceFee"), "#,##0.00")))
        ' the government tax: the header's, and the SST of the order's lines that the total adds on top of it
        Dim decTax As Decimal = Amt(hdr("trnhdrTaxFee")) + Amt(ds.Tables(9).Rows(0)(0))
        If decTax <> 0 Then lst.Add(Cols(ComText(ds.Tables(6), enumTCommon.GovTaxFee, "Gov Tax"), Num(decTax, "#,##0.00")))
        If Amt(hdr("trnhdrRounding")) <> 0 Then lst.Add(Cols("Rounding", Num(hdr("trnhdrRounding"), "#,##0.00")))
        ' a deposit (as dlgAxisDeposit stores it) totals what was paid (trnhdrRoundAmt) and the balance left (trnhdrTotalAmt)
        Dim decBalance As Decimal = If(Amt(hdr("trnhdrType")) = enumTrnHdrLineType.HdrLineDpstRecv, Amt(hdr("trnhdrTotalAmt")), 0)
        lst.Add(Cols("TOTAL", Num(Amt(hdr("trnhdrRoundAmt")) + decBalance, "#,##0.00")))
        For Each pym As DataRow In ds.Tables(4).Rows
            lst.Add(Cols((Txt(pym("pymtypeName")) & " " & Txt(pym("trnpymNo"))).Trim, Num(pym("trnpymAmt"), "#,##0.00")))
        Next
        If decBalance <> 0 Then lst.Add(Cols("Balance", Num(decBalance, "#,##0.00")))
        If Amt(hdr("trnhdrPymChgAmt")) <> 0 Then lst.Add(Cols("Change", Num(hdr("trnhdrPymChgAmt"), "#,##0.00")))
        lst.Add(New String("-"c, WIDTH))
        Dim pnt As DataRow = ds.Tables(8).Rows(0)
        If Amt(pnt(0)) <> 0 Then lst.Add(Cols(ComText(ds.Tables(7), enumTSyncCommon.CustomerPointEarnWording, gszCustPointEarnWording), Num(pnt(0), "#,##0.##")))
        If Amt(pnt(1)) <> 0 Then lst.Add(Cols(ComText(ds.Tables(7), enumTSyncCommon.CustomerPointRedeemWording, gszCustPointRedeemWording), Num(pnt(1), "#,##0.##")))
        lst.AddRange(Txt(hdr("trnhdrRemarks")).Split(New String() {vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries))
        If szRemark <> "" Then lst.Add(szRemark)
        If ds.Tables(5).Rows.Count > 0 Then
            For Each szEnd As String In Txt(ds.Tables(5).Rows(0)(0)).Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None)
                lst.Add(Center(szEnd))
            Next
        End If
        lst.Add("Printed by " & szUser & " " & Now.ToString(gszDateTimeShortFormat))
        Return lst
    End Function

    ''' <summary>
    ''' The text (comString) of setting nComid among the setting rows dt; szDefault when it is blank.
    ''' </summary>
    Private Shared Function ComText(ByVal dt As DataTable, ByVal nComid As Integer, ByVal szDefault As String) As String
        Dim dr As DataRow() = dt.Select("comid=" & nComid)
        Dim szText As String = If(dr.Length = 0, "", Txt(dr(0)("comString")))
        Return If(szText = "", szDefault, szText)
    End Function

    Private Shared Function Txt(ByVal obj As Object) As String
        If obj Is Nothing OrElse obj Is DBNull.Value Then Return ""
        Return CStr(obj).Trim
    End Function

    Private Shared Function Amt(ByVal obj As Object) As Decimal
        If obj Is Nothing OrElse obj Is DBNull.Value Then Return 0
        Return CDec(obj)
    End Function

    Private Shared Function Num(ByVal obj As Object, ByVal szFormat As String) As String
        Return Amt(obj).ToString(szFormat)
    End Function

    Private Shared Function Center(ByVal sz As String) As String
        If sz.Length >= WIDTH Then Return sz
        Return New String(" "c, (WIDTH - sz.Length) \ 2) & sz
    End Function

    Private Shared Function Cols(ByVal szLeft As String, ByVal szRight As String) As String
        Return szLeft & New String(" "c, Math.Max(1, WIDTH - szLeft.Length - szRight.Length)) & szRight
    End Function

    ''' <summary>
    ''' This machine's receipt printer (TPntInfo piType 1 of this computer); "" for the default.
    ''' </summary>
    Private Shared Function GetReceiptPrinter() As String
        Using cn As New SqlConnection(mdConst.mdGetSQLConnectString(False))
            cn.Open()
            Using cmd As New SqlCommand("SELECT TOP 1 piDevName FROM TPntInfo WHERE piType=1 AND piPCName=@pc ORDER BY pidbid", cn)
                cmd.Parameters.AddWithValue("@pc", Environment.MachineName)
                Return Txt(cmd.ExecuteScalar())
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Prints text lines in a fixed-width font on szPrinterName ("" for this machine's receipt
    ''' printer), or shows them in a print preview.
    ''' </summary>
    Friend Shared Sub PrintLines(ByVal fParent As Form, ByVal lstLine As List(Of String), ByVal szPrinterName As String, ByVal bPreview As Boolean)
        Using fnt As New Font(FontFamily.GenericMonospace, 8)
            Using doc As New PrintDocument
                If szPrinterName = "" Then szPrinterName = GetReceiptPrinter()
                If szPrinterName <> "" Then doc.PrinterSettings.PrinterName = szPrinterName
                doc.DocumentName = "Receipt"
                Dim nLine As Integer = 0
                AddHandler doc.BeginPrint, Sub(s, e) nLine = 0
                AddHandler doc.PrintPage,
                    Sub(s, e)
                        Dim y As Single = e.MarginBounds.Top
                        Dim h As Single = fnt.GetHeight(e.Graphics)
                        While nLine < lstLine.Count AndAlso y + h <= e.MarginBounds.Bottom
                            e.Graphics.DrawString(lstLine(nLine), fnt, Brushes.Black, e.MarginBounds.Left, y)
                            y += h
                            nLine += 1
                        End While
                        e.HasMorePages = nLine < lstLine.Count
                    End Sub
                If bPreview Then
                    Using dlg As New PrintPreviewDialog
                        dlg.Document = doc
                        ' Mono's preview does nothing behind its Print button (the first of its tool bar):
                        ' the document is printed here, on the printer instead of the preview.
                        For Each tb As ToolBar In dlg.Controls.OfType(Of ToolBar)()
                            AddHandler tb.ButtonClick, Sub(s, e)
                                                           If e.Button IsNot tb.Buttons(0) Then Exit Sub
                                                           doc.PrintController = New StandardPrintController
                                                           doc.Print()
                                                       End Sub
                        Next
                        dlg.ShowDialog(fParent)
                    End Using
                Else
                    doc.Print()
                End If
            End Using
        End Using
    End Sub

End Class
