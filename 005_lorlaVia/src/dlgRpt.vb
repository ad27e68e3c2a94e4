Imports System.Drawing.Printing

''' <summary>
''' The sales report of the front counter. The period is chosen as in the back office (by date, by
''' cashier batch or by end-of-day batch, dlgRptChoose); the dialog lists the sales of the period
''' by payment type with the void count, and prints it. A cashier or end-of-day batch prints the
''' batch's closing report instead.
''' </summary>
Public Class dlgRpt
    ''' <summary>
    ''' Holds the first result set of LoadReport, one row per payment type; the grid and the printed
    ''' page both read it, and each reload replaces it.
    ''' </summary>
    Private _dtRpt As New DataTable
    ''' <summary>
    ''' Decides the period filter in LoadReport and whether btPrint prints the batch closing report
    ''' instead of this page.
    ''' </summary>
    Private _nType As dlgRptChoose.enumReportChoese = dlgRptChoose.enumReportChoese.TypeNon
    ''' <summary>
    ''' For a date report _dtFrom is inclusive and _dtTo is the exclusive midnight after the last
    ''' day; for a batch report they only feed the title.
    ''' </summary>
    Private _dtFrom As Date
    Private _dtTo As Date
    ''' <summary>
    ''' Empty means every machine; only a cashier batch sets it, and then both queries filter on
    ''' MachineName.
    ''' </summary>
    Private _szMachineName As String = ""
    ''' <summary>
    ''' The batch passed to PrintEODReport when a cashier or end-of-day report is printed.
    ''' </summary>
    Private _nBatch As Integer = 0
    ' A shift's or a day's sales: the transactions after _nTrnFrom up to _nTrnTo.
    Private _nTrnFrom As Integer = 0
    Private _nTrnTo As Integer = 0

    Private Sub dlgRpt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Report"
        mdTools.mdChgCulture(Me, GetType(dlgRpt))
        mdUtil.mdEventLogging(Me, True)
    End Sub

    Private Sub dlgRpt_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The choosing dialogs open once the form is shown, with the form as their owner;
        ' cancelling either of them on this first pass closes the report.
        If Not DoChoose() Then Me.Close()
    End Sub

    Private Sub dlgRpt_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    ''' <summary>Asks for the kind of report and its period; False when either is cancelled.</summary>
    Private Function DoChoose() As Boolean
        Dim dlg As New dlgRptChoose
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Return False
        _nType = dlg._RetailReportType
        ' Cleared so that a date report, which sets neither value, does not carry a machine filter
        ' or batch number over from an earlier choice.
        _szMachineName = ""
        _nBatch = 0
        If _nType = dlgRptChoose.enumReportChoese.TypeDate Then
            Dim f As New dlgRptDateSel
            f._dtFrom = mdConst.mdGetTime().Date
            f._dtTo = f._dtFrom
            If f.ShowDialog(Me) <> DialogResult.OK Then Return False
            _dtFrom = f._dtFrom.Date
            ' With the To date in use, a From of day D and a To of day D+2 give _dtTo = midnight
            ' of D+3, so the < test in LoadReport covers all of D+2. Without a To date only day D
            ' is taken.
            _dtTo = If(f._bTo, f._dtTo.Date, f._dtFrom.Date).AddDays(1)
            ' One day is taken off again so the title shows the last day included rather than the
            ' exclusive end.
            lbTitle.Text = _dtFrom.ToString(gszShortDateFormat) & " - " & _dtTo.AddDays(-1).ToString(gszShortDateFormat)
        Else
            Dim f As New dlgRptChrSel
            f._bEOD = (_nType = dlgRptChoose.enumReportChoese.TypeEOD)
            If f.ShowDialog(Me) <> DialogResult.OK Then Return False
            ' For end of day the last batch of the range is the one printed; it falls back to
            ' _nBatchFrom when no end batch is set (0).
            _nBatch = If(f._bEOD AndAlso f._nBatchTo <> 0, f._nBatchTo, f._nBatchFrom)
            ' An end-of-day batch is never filtered by machine, either here or in LoadReport.
            _szMachineName = If(f._bEOD, "", f._szMachineName)
            _dtFrom = f._dateBatchFrom
            ' A batch that is still open has no end time (Date.MinValue), so the title runs up to
            ' now.
            _dtTo = If(f._dateBatchTo = Date.MinValue, mdConst.mdGetTime(), f._dateBatchTo)
            lbTitle.Text = If(f._bEOD, "EOD ", "Cashier " & _szMachineName & " ") & "#" & _nBatch & "  " & _dtFrom.ToString(gszDateTimeFormat) & " - " & _dtTo.ToString(gszDateTimeFormat)
            ' As the closing and end-of-day reports take them: the transactions after the last one
            ' recorded by the opening row, up to the one recorded by the closing (or end-of-day)
            ' row, or all since while it is still open.
            _nTrnFrom = CInt(mdUtil.mdVal(mdSQLScalarParam("SELECT TOP 1 chrtrnLasttrnhdrid FROM VChrTrn WHERE bchid=@bchid AND chrtrnType=1 AND chrtrnBatch=@batch" &
                                                           If(f._bEOD, "", " AND MachineName=@machine") & " ORDER BY chrtrndbid", "@bchid", gnBchid, "@batch", f._nBatchFrom, "@machine", f._szMachineName)))
            ' For end of day the end row is looked up with _nBatchTo, so a range runs from the
            ' opening row of the first batch to the end-of-day row of the last. When _nBatchTo is
            ' 0, no row matches. For a cashier, a type 2 or 7 row of the same batch and machine
            ' ends the range.
            Dim oTo As Object = mdSQLScalarParam(If(f._bEOD, "SELECT TOP 1 chrtrnLasttrnhdrid FROM VChrTrn WHERE bchid=@bchid AND chrtrnType=6 AND chrtrnBatch=@batch",
                                                    "SELECT TOP 1 chrtrnLasttrnhdrid FROM VChrTrn WHERE bchid=@bchid AND chrtrnType IN (2,7) AND chrtrnBatch=@batch AND MachineName=@machine"),
                                                 "@bchid", gnBchid, "@batch", If(f._bEOD, f._nBatchTo, f._nBatchFrom), "@machine", f._szMachineName)
            ' No end row gives an upper bound of Integer.MaxValue, so every later transaction
            ' counts. For example, an opening row with last id 1200 and no close takes ids 1201
            ' and up.
            _nTrnTo = If(oTo Is Nothing OrElse oTo Is DBNull.Value, Integer.MaxValue, CInt(oTo))
        End If
        LoadReport()
        Return True
    End Function

    Private Sub LoadReport()
        ' Date reports filter on a half-open range of creation times. Batch reports use ids open
        ' below and closed above: from 1200 to 1350 takes ids 1201 to 1350. The transaction
        ' recorded by the opening row therefore belongs to the batch before.
        Dim szPeriod As String = If(_nType = dlgRptChoose.enumReportChoese.TypeDate, " AND trnhdrCreateDate>=@from AND trnhdrCreateDate<@to", " AND trnhdrid>@idfrom AND trnhdrid<=@idto")
        ' Two result sets come back in one call. The first gives sales per payment type, leaving
        ' out voided transactions and those with trnknkoffid set. The second gives the count and
        ' rounding total of voided ones. A bill paid with two payment types is counted under each
        ' type.
        Dim szSQL As String = "SELECT pymtypeName AS Payment, COUNT(DISTINCT trnhdrid) AS Bills, SUM(trnpymAmt) AS Amount FROM VTrnPym " &
                              "WHERE bchid=@bchid" & szPeriod & " AND trnhdrVoidDate IS NULL AND trnknkoffid IS NULL" &
                              If(_szMachineName <> "", " AND MachineName=@machine", "") & " GROUP BY pymtypeName ORDER BY pymtypeName;" & vbCrLf &
                              "SELECT COUNT(*), ISNULL(SUM(trnhdrRoundAmt),0) FROM VTrnHdr WHERE bchid=@bchid" & szPeriod & " AND trnhdrVoidDate IS NOT NULL" &
                              If(_szMachineName <> "", " AND MachineName=@machine", "")
        Dim ds As New DataSet
        ' Every parameter is passed each time; those the chosen filter does not name are simply
        ' unused by the SQL.
        mdSQLFillParam(szSQL, ds, "@bchid", gnBchid, "@from", _dtFrom, "@to", _dtTo, "@machine", _szMachineName, "@idfrom", _nTrnFrom, "@idto", _nTrnTo)
        ' When no result set comes back, the grid is given an empty table instead of failing.
        _dtRpt = If(ds.Tables.Count > 0, ds.Tables(0), New DataTable)
        dgRpt.DataSource = _dtRpt
        If _dtRpt.Columns.Contains("Amount") Then dgRpt.Columns("Amount").DefaultCellStyle.Format = "#,##0.00"
        Dim decTotal As Decimal = 0
        ' The total adds up the payment rows only, so voided transactions never reach it.
        For Each dr As DataRow In _dtRpt.Rows
            decTotal += CDec(mdUtil.mdVal(dr("Amount")))
        Next
        lbTotal.Text = decTotal.ToString("#,##0.00")
        ' The void line is only rewritten when the second result set has a row.
        If ds.Tables.Count > 1 AndAlso ds.Tables(1).Rows.Count > 0 Then
            lbVoid.Text = "Void : " & CInt(mdUtil.mdVal(ds.Tables(1).Rows(0)(0))) & "  " & CDec(mdUtil.mdVal(ds.Tables(1).Rows(0)(1))).ToString("#,##0.00")
        End If
    End Sub

    Private Sub btChoose_Click(sender As Object, e As EventArgs) Handles btChoose.Click
        DoChoose()
    End Sub

    Private Sub btPrint_Click(sender As Object, e As EventArgs) Handles btPrint.Click
        Try
            ' Batch reports go to the same closing report that CashClose and DoEOD print, and this
            ' page is not printed at all.
            If _nType = dlgRptChoose.enumReportChoese.TypeCashier OrElse _nType = dlgRptChoose.enumReportChoese.TypeEOD Then
                Dim cAxis As New clsAxis
                cAxis.PrintEODReport(Me, _nBatch, gnBchid, _nType = dlgRptChoose.enumReportChoese.TypeEOD)
                Exit Sub
            End If
            ' An empty name leaves the PrintDocument on the system default printer.
            Dim szPrinter As String = clsPrintDoc.GetPrinterName()
            Using doc As New PrintDocument
                If szPrinter <> "" Then doc.PrinterSettings.PrinterName = szPrinter
                doc.DocumentName = "Sales Report"
                AddHandler doc.PrintPage, AddressOf doc_PrintPage
                doc.Print()
            End Using
        Catch ex As Exception
            clsCommon.LogException("dlgRpt.Print.Error : ", ex, "")
            dlgMsgBox.ShowMsg(Me, ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub doc_PrintPage(sender As Object, e As PrintPageEventArgs)
        Dim g As Graphics = e.Graphics
        Dim x As Single = e.MarginBounds.Left, y As Single = e.MarginBounds.Top
        ' The width is capped at 280 hundredths of an inch, so right-aligned amounts stay close to
        ' their names even on a wide page.
        Dim w As Single = Math.Min(e.MarginBounds.Width, 280)
        ' Not clipped to their rectangles: Mono's printing draws nothing of a text in a rectangle below
        ' the top of the page otherwise.
        Dim fmtLeft As New StringFormat With {.FormatFlags = StringFormatFlags.NoClip}
        Dim fmtRight As New StringFormat With {.Alignment = StringAlignment.Far, .FormatFlags = StringFormatFlags.NoClip}
        ' Arial is used when no font name is configured.
        Using fTitle As New Font(If(gszFontName = "", "Arial", gszFontName), 12, FontStyle.Bold), fText As New Font(If(gszFontName = "", "Arial", gszFontName), 9)
            g.DrawString("SALES REPORT", fTitle, Brushes.Black, x, y) : y += fTitle.GetHeight(g) + 2
            g.DrawString(gszBchName, fText, Brushes.Black, x, y) : y += fText.GetHeight(g)
            ' The rectangle is two lines high so a long batch title can wrap once.
            g.DrawString(lbTitle.Text, fText, Brushes.Black, New RectangleF(x, y, w, fText.GetHeight(g) * 2), fmtLeft) : y += fText.GetHeight(g) * 2 + 4
            For Each dr As DataRow In _dtRpt.Rows
                ' Appending "" turns a null payment name into empty text before the bill count is
                ' added in parentheses.
                g.DrawString(CStr(dr("Payment") & "") & " (" & CStr(dr("Bills")) & ")", fText, Brushes.Black, x, y)
                g.DrawString(CDec(mdUtil.mdVal(dr("Amount"))).ToString("#,##0.00"), fText, Brushes.Black, New RectangleF(x, y, w, fText.GetHeight(g)), fmtRight)
                y += fText.GetHeight(g)
            Next
            g.DrawLine(Pens.Black, x, y + 2, x + w, y + 2) : y += 5
            g.DrawString("TOTAL", fTitle, Brushes.Black, x, y)
            g.DrawString(lbTotal.Text, fTitle, Brushes.Black, New RectangleF(x, y, w, fTitle.GetHeight(g)), fmtRight) : y += fTitle.GetHeight(g)
            g.DrawString(lbVoid.Text, fText, Brushes.Black, x, y) : y += fText.GetHeight(g)
            g.DrawString(mdConst.mdGetTime().ToString(gszDateTimeLongFormat) & "  " & glUsrName, fText, Brushes.Black, x, y)
        End Using
        ' The report is always printed as a single page.
        e.HasMorePages = False
    End Sub

    Private Sub btExit_Click(sender As Object, e As EventArgs) Handles btExit.Click
        Me.Close()
    End Sub
End Class
