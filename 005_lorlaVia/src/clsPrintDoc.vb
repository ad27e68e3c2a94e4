Imports System.Drawing.Printing

''' <summary>
''' Kitchen tickets and the cash drawer kick, printed through System.Drawing.Printing to the
''' receipt printer that TPntInfo names for this computer (piType 1, piPCName = machine name).
''' The drawer hangs on that printer: an empty document makes its driver open the drawer.
''' </summary>
Public Class clsPrintDoc

    ''' <summary>
    ''' Looks up this machine's receipt printer. It takes the first TPntInfo row with piType 1 whose
    ''' piPCName equals Environment.MachineName, lowest pidbid first. The name is trimmed, and every
    ''' caller treats an empty result as "no printer set".
    ''' </summary>
    Friend Shared Function GetPrinterName() As String
        Dim o As Object = mdSQLScalarParam("SELECT TOP 1 piDevName FROM TPntInfo WHERE piType=1 AND piPCName=@pc ORDER BY pidbid", "@pc", Environment.MachineName)
        ' Nothing means no matching row, and DBNull means the row has no piDevName. Both give "".
        If o Is Nothing OrElse o Is DBNull.Value Then Return ""
        Return CStr(o).Trim
    End Function

    ''' <summary>Opens the cash drawer.</summary>
    Public Shared Sub PrintEmpty()
        Try
            Dim szPrinter As String = GetPrinterName()
            If szPrinter = "" Then
                clsCommon.LogException("clsPrintDoc.PrintEmpty : no receipt printer set for " & Environment.MachineName, Nothing, "")
                Exit Sub
            End If
            ' Nothing is drawn and HasMorePages is False, so the job is a single blank page.
            Using doc As New PrintDocument
                doc.PrinterSettings.PrinterName = szPrinter
                doc.DocumentName = "Open Drawer"
                ' StandardPrintController prints without the printing-status dialog that
                ' PrintDocument's default controller shows.
                doc.PrintController = New StandardPrintController
                AddHandler doc.PrintPage, Sub(s As Object, e As PrintPageEventArgs) e.HasMorePages = False
                doc.Print()
            End Using
        Catch ex As Exception
            ' Any failure, including in Print itself, is only logged, and the caller is told
            ' nothing.
            clsCommon.LogException("clsPrintDoc.PrintEmpty.Error : ", ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the single header id in a one-item list and passes the other arguments on unchanged.
    ''' </summary>
    Public Shared Sub KtnPrint(ByVal fParent As Form, ByVal nPnthdrid As Integer, Optional ByVal szPrinterName As String = "", Optional ByVal bReprint As Boolean = False)
        KtnPrint(fParent, New List(Of Integer)({nPnthdrid}), szPrinterName, bReprint)
    End Sub

    ''' <summary>
    ''' Prints one kitchen ticket per kitchen print header (TPntHdr) in lstPnthdrid. A reprint is
    ''' marked as such on the ticket.
    ''' </summary>
    Public Shared Sub KtnPrint(ByVal fParent As Form, ByVal lstPnthdrid As List(Of Integer), Optional ByVal szPrinterName As String = "", Optional ByVal bReprint As Boolean = False)
        ' A null or empty list returns before any database or printer access.
        If lstPnthdrid Is Nothing OrElse lstPnthdrid.Count = 0 Then Exit Sub
        Try
            ' An explicit printer name wins. Only an empty one falls back to this machine's
            ' receipt printer.
            If szPrinterName = "" Then szPrinterName = GetPrinterName()
            If szPrinterName = "" Then
                clsCommon.LogException("clsPrintDoc.KtnPrint : no receipt printer set for " & Environment.MachineName, Nothing, "")
                Exit Sub
            End If

            ' Builds a parameterised IN list. For ids {7, 9}, szIn becomes "@p0,@p1" and aParam
            ' becomes {"@p0", 7, "@p1", 9}, alternating name and value as in the mdSQLScalarParam
            ' call above.
            Dim aParam As New List(Of Object)
            Dim szIn As String = ""
            For i As Integer = 0 To lstPnthdrid.Count - 1
                szIn &= If(i = 0, "", ",") & "@p" & i
                aParam.Add("@p" & i) : aParam.Add(lstPnthdrid(i))
            Next
            Dim dt As New DataTable
            ' Ordering by header and then creation time keeps each ticket's lines in the order
            ' they were created. A failed fill or no rows ends the call silently, with nothing
            ' printed and no message.
            If Not mdSQLFillParam("SELECT * FROM VOdrDtlFullPnt WHERE pnthdrid IN (" & szIn & ") ORDER BY pnthdrid, odrdtlCreateTime", dt, aParam.ToArray) Then Exit Sub
            If dt.Rows.Count = 0 Then Exit Sub

            ' Makes one page per id, in the order of lstPnthdrid rather than database order. An id
            ' with no rows gets no page, and an id listed twice gets two pages. lstPage cannot be
            ' empty here, because every fetched row carries one of the listed ids.
            Dim lstPage As New List(Of DataRow())
            For Each nId As Integer In lstPnthdrid
                Dim adr() As DataRow = dt.Select("pnthdrid=" & nId)
                If adr.Length > 0 Then lstPage.Add(adr)
            Next

            ' nPage is shared across PrintPage events. Each event draws lstPage(nPage), advances
            ' it, and asks for more while pages remain. With 3 pages: 0→1 more, 1→2 more, 2→3
            ' stop.
            Dim nPage As Integer = 0
            Using doc As New PrintDocument
                doc.PrinterSettings.PrinterName = szPrinterName
                doc.DocumentName = "Kitchen"
                doc.PrintController = New StandardPrintController
                AddHandler doc.PrintPage, Sub(s As Object, e As PrintPageEventArgs)
                                              DrawKtnTicket(e, lstPage(nPage), bReprint)
                                              nPage += 1
                                              e.HasMorePages = nPage < lstPage.Count
                                          End Sub
                doc.Print()
            End Using
        Catch ex As Exception
            clsCommon.LogException("clsPrintDoc.KtnPrint.Error : ", ex, "")
            ' The error is shown only when a parent form is given. Otherwise it is just logged.
            If fParent IsNot Nothing Then dlgMsgBox.ShowMsg(fParent, ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    ''' <summary>
    ''' Prints a void ticket for the kitchen: the table, the lines of dtLines taken off the order
    ''' (quantity, item, properties) and the reason.
    ''' </summary>
    Public Shared Sub KtnVoidPrint(ByVal fParent As Form, ByVal szTableNo As String, ByVal dtLines As DataTable, ByVal szReason As String)
        ' With no voided lines, no ticket is printed.
        If dtLines Is Nothing OrElse dtLines.Rows.Count = 0 Then Exit Sub
        Try
            Dim szPrinterName As String = GetPrinterName()
            If szPrinterName = "" Then
                clsCommon.LogException("clsPrintDoc.KtnVoidPrint : no receipt printer set for " & Environment.MachineName, Nothing, "")
                Exit Sub
            End If
            Using doc As New PrintDocument
                doc.PrinterSettings.PrinterName = szPrinterName
                doc.DocumentName = "Kitchen Void"
                doc.PrintController = New StandardPrintController
                AddHandler doc.PrintPage, Sub(s As Object, e As PrintPageEventArgs)
                                              Dim g As Graphics = e.Graphics
                                              Dim nLeft As Single = e.MarginBounds.Left
                                              Dim y As Single = e.MarginBounds.Top
                                              ' Falls back to Arial when no font name is
                                              ' configured.
                                              Dim szFont As String = If(gszFontName = "", "Arial", gszFontName)
                                              Using fTitle As New Font(szFont, 14, FontStyle.Bold), fText As New Font(szFont, 10), fItem As New Font(szFont, 11, FontStyle.Bold)
                                                  ' Only "*** VOID ***" starts with "*", so it alone
                                                  ' uses the title font. Each of the three lines
                                                  ' advances y by the title font's height, which keeps
                                                  ' their spacing equal.
                                                  For Each sz As String In {"*** VOID ***", "Table : " & szTableNo, Now.ToString(gszDateTimeLongFormat)}
                                                      g.DrawString(sz, If(sz.StartsWith("*"), fTitle, fText), Brushes.Black, nLeft, y)
                                                      y += g.MeasureString(sz, fTitle).Height
                                                  Next
                                                  For Each dr As DataRow In dtLines.Rows
                                                      ' mdVal turns the quantity into a number before
                                                      ' formatting. Appending "" turns a null description
                                                      ' into empty text.
                                                      Dim sz As String = mdUtil.mdVal(dr("odrdtlQty")).ToString("##0.####") & " x " & CStr(dr("odrdtlDesp1") & "")
                                                      g.DrawString(sz, fItem, Brushes.Black, nLeft, y)
                                                      y += g.MeasureString(sz, fItem).Height
                                                      ' Appending "" lets a null property code pass as
                                                      ' empty text. Each line break in the converted text
                                                      ' gains four spaces, so continuation lines sit under
                                                      ' the first indented line.
                                                      Dim szProp As String = clsCommon.PropCodeToView(CStr(dr("odrdtlDesp2") & ""), gbPropListType).Replace(vbCrLf, vbCrLf & "    ")
                                                      If szProp <> "" Then
                                                          g.DrawString("    " & szProp, fText, Brushes.Black, nLeft, y)
                                                          y += g.MeasureString(szProp, fText).Height
                                                      End If
                                                  Next
                                                  ' The reason follows the last line on the same page.
                                                  ' The whole void ticket is one page.
                                                  g.DrawString("Reason : " & szReason, fText, Brushes.Black, nLeft, y)
                                              End Using
                                              e.HasMorePages = False
                                          End Sub
                doc.Print()
            End Using
        Catch ex As Exception
            clsCommon.LogException("clsPrintDoc.KtnVoidPrint.Error : ", ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Header fields come from the first row, since all rows share one pnthdrid. DrawLine moves y
    ''' down after each line, so each line starts below the one before.
    ''' </summary>
    Private Shared Sub DrawKtnTicket(ByVal e As PrintPageEventArgs, ByVal adr() As DataRow, ByVal bReprint As Boolean)
        Dim g As Graphics = e.Graphics
        Dim nLeft As Single = e.MarginBounds.Left
        ' The width is capped at 280 MarginBounds units (hundredths of an inch). On wider paper,
        ' text wraps and centres within that strip.
        Dim nWidth As Single = Math.Min(e.MarginBounds.Width, 280)
        Dim y As Single = e.MarginBounds.Top
        Dim szFont As String = If(gszFontName = "", "Arial", gszFontName)
        Using fTitle As New Font(szFont, 14, FontStyle.Bold), fText As New Font(szFont, 10), fItem As New Font(szFont, 11, FontStyle.Bold)
            Dim dr0 As DataRow = adr(0)
            Dim fmtCenter As New StringFormat With {.Alignment = StringAlignment.Center}
            ' Draws into a box nWidth wide so long text wraps. It then advances y by the height
            ' measured at that same width. The lambda captures y, so the advance carries over to
            ' the next call.
            Dim DrawLine = Sub(sz As String, f As Font, fmt As StringFormat)
                               Dim rc As New RectangleF(nLeft, y, nWidth, 1000)
                               g.DrawString(sz, f, Brushes.Black, rc, fmt)
                               y += g.MeasureString(sz, f, CInt(nWidth)).Height
                           End Sub

            DrawLine(If(dr0("ktnName") Is DBNull.Value, "", CStr(dr0("ktnName"))), fTitle, fmtCenter)
            If bReprint Then DrawLine("*** REPRINT ***", fText, fmtCenter)
            DrawLine("Table : " & CStr(dr0("odrhdrOrderNo")), fItem, StringFormat.GenericDefault)
            If dr0("pnthdrOrderNo") IsNot DBNull.Value Then DrawLine("No. : " & CStr(dr0("pnthdrOrderNo")), fText, StringFormat.GenericDefault)
            ' Uses the header's creation time, so a reprint shows the original time. Now is used
            ' only when that value is null.
            Dim dtPrint As Date = If(dr0("pnthdrCreateTime") Is DBNull.Value, Now, CDate(dr0("pnthdrCreateTime")))
            DrawLine(dtPrint.ToString(gszDateTimeLongFormat), fText, StringFormat.GenericDefault)
            ' The rule is drawn 2 units below the last header line. Moving y 6 units lets the
            ' first item clear it.
            g.DrawLine(Pens.Black, nLeft, y + 2, nLeft + nWidth, y + 2) : y += 6

            For Each dr As DataRow In adr
                DrawLine(CDbl(dr("odrdtlQty")).ToString("##0.####") & " x " & CStr(dr("odrdtlDesp1")), fItem, StringFormat.GenericDefault)
                Dim szProp As String = If(dr("odrdtlDesp2") Is DBNull.Value, "", clsCommon.PropCodeToView(CStr(dr("odrdtlDesp2")), gbPropListType))
                ' A property list of several lines is indented four spaces on every line, not only
                ' the first.
                If szProp <> "" Then DrawLine("    " & szProp.Replace(vbCrLf, vbCrLf & "    "), fText, StringFormat.GenericDefault)
                Dim szDesp3 As String = If(dr("odrdtlDesp3") Is DBNull.Value, "", CStr(dr("odrdtlDesp3")))
                ' Desp3 prints only when it holds text other than a lone "-".
                If szDesp3 <> "" AndAlso szDesp3 <> "-" Then DrawLine("    " & szDesp3, fText, StringFormat.GenericDefault)
                ' "(Take Away)" appears only when the flag is non-null and true.
                If dr("odrdtlTakeAway") IsNot DBNull.Value AndAlso CBool(dr("odrdtlTakeAway")) Then DrawLine("    (Take Away)", fText, StringFormat.GenericDefault)
            Next
        End Using
    End Sub
End Class
