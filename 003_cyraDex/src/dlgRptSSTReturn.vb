''' <summary>
''' Builds a sales and service tax return from transactions in a chosen date range, then either
''' sends it to a report or shows two figures as one text line. The Load handler hides OK and sets
''' the three date pickers to a day/month/year display. btPrint_Click fills the SQL template with
''' the range bounds and an optional receipt-prefix filter, runs it, and assembles a DataSet of
''' company data, formatted totals and the range dates split into single digits. btGenerate_Click
''' sets the shared _bGenData flag and raises the Print click, so the same build path ends in
''' txtGenData instead of the report. The flag is cleared after the line is written.
''' </summary>
Public Class dlgRptSSTReturn
    Dim _bGenData As Boolean = False

    ''' <summary>
    ''' Slots: {0} and {1} get the bounds as yyyy-MM-dd HH:mm:ss text inside quotes, and {2} gets an
    ''' extra AND clause or nothing. The two SELECTs return two result sets in order. The second
    ''' sums gross amount and tax over transactions of type 1 or 7 with nonzero tax, created inside
    ''' the range with both ends included. With no GROUP BY it always returns exactly one row, whose
    ''' sums are NULL when nothing matches.
    ''' </summary>
    Dim _szTransactionByDate As String = <a><![CDATA[

    declare @dtTo datetime;
    declare @dtFrom datetime;

    set @dtFrom='{0}';
    set @dtTo='{1}';

    SELECT *, getdate() as Now FROM TCompany;

    SELECT   SUM(trnhdrGrossAmt) as trnhdrGrossAmt, SUM(trnhdrTaxFee) as trnhdrTaxFee
    FROM     TTrnHdr
    WHERE    trnhdrTaxFee<>0 AND (trnhdrCreateDate BETWEEN @dtFrom AND @dtTo) AND (trnhdrType=1 OR trnhdrType=7) {2}
    --GROUP BY trndtlGSTPercent
    --ORDER BY trndtlGSTPercent

         ]]></a>.Value

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub dlgRptSSTReturn_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Report SST Return"
        Call mdUtil.mdEventLogging(Me, True)
        Call mdTools.mdChgCulture(Me, GetType(dlgRptSSTReturn))

        ' With OK hidden, the visible buttons are Print, Generate and Cancel.
        OK_Button.Visible = False

        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"

        dpDueDate.Format = DateTimePickerFormat.Custom
        dpDueDate.CustomFormat = "dd/MM/yyyy"


    End Sub

    Private Sub btPrint_Click(sender As System.Object, e As System.EventArgs) Handles btPrint.Click
        Dim _dsResult As DataSet = New DataSet
        Dim szCondn As String = ""

        ' The receipt-prefix exclusion applies only when the key code equals this value and
        ' gbAlternateRcp is False. Apostrophes are doubled so the prefix stays inside its quoted
        ' SQL literal.
        If clsKeyCode.GetKeyCode = "C7yR" Then
            If gbAlternateRcp = False Then
                szCondn = "AND trnhdrRcpPrfx<>'" & Replace(gszRcpPrefix, "'", "''") & "' "
            End If
        End If
        ' The start goes through GetDayShiftedTime with True and the end with False before
        ' formatting. Tables(0) and Tables(1) of _dsResult follow the order of the SELECTs.
        Call mdSqlComm.mdSQLFillData(String.Format(_szTransactionByDate,
                                                   Format(clsCommon.GetDayShiftedTime(dpFrom.Value, True), "yyyy-MM-dd HH:mm:ss"),
                                                   Format(clsCommon.GetDayShiftedTime(dpTo.Value, False), "yyyy-MM-dd HH:mm:ss"), szCondn), _dsResult, False, Nothing)

        Dim _drRow As DataRow
        Dim decSumAmtSaleZeroPerc As Decimal = 0.0
        Dim decSumAmtSaleSixPerc As Decimal = 0.0
        Dim decSumAmtGST As Decimal
        ' Each result is merged into a newly named table as a copy. A DataTable can belong to only
        ' one DataSet, so this also leaves _dsResult intact.
        Dim _dsData As DataSet = New DataSet
        _dsData.Tables.Add("TCompany")
        _dsData.Tables("TCompany").Merge(_dsResult.Tables(0).Copy)
        _dsData.Tables.Add("TTrnDtl")
        _dsData.Tables("TTrnDtl").Merge(_dsResult.Tables(1).Copy)

        ' SumSales holds one row of totals stored as text, all formatted by the same pattern:
        ' 1234.5 gives "1,234.50" and -12 gives "-12.00".
        _dsData.Tables.Add("SumSales")
        _dsData.Tables("SumSales").Columns.Add("TotalLineAmt6Percent", Type.GetType("System.String"))
        _dsData.Tables("SumSales").Columns.Add("TotalLineAmt0Percent", Type.GetType("System.String"))
        _dsData.Tables("SumSales").Columns.Add("TotalGSTAmt", Type.GetType("System.String"))
        _drRow = _dsData.Tables("SumSales").NewRow

        ' Row 0 always exists because the aggregate query returns one row. The values pass through
        ' mdUtil.mdVal before CDec. The gross sum fills the six-percent column, and the
        ' zero-percent total stays 0.
        decSumAmtSaleSixPerc = CDec(mdUtil.mdVal(_dsResult.Tables(1).Rows(0)("trnhdrGrossAmt")))
        decSumAmtGST = CDec(mdUtil.mdVal(_dsResult.Tables(1).Rows(0)("trnhdrTaxFee")))

        _drRow("TotalLineAmt0Percent") = decSumAmtSaleZeroPerc.ToString("#,##0.00;-#,##0.00")
        _drRow("TotalLineAmt6Percent") = decSumAmtSaleSixPerc.ToString("#,##0.00;-#,##0.00")
        _drRow("TotalGSTAmt") = decSumAmtGST.ToString("#,##0.00;-#,##0.00")
        _dsData.Tables("SumSales").Rows.Add(_drRow)

        ' OthersInfo splits each range date into single characters for separate fields. Year 2045
        ' gives Year1 "4" and Year2 "5" (characters 2 and 3). Month 3 becomes "03", giving "0" and
        ' "3". Day 15 gives "1" and "5".
        _dsData.Tables.Add("OthersInfo")
        _dsData.Tables("OthersInfo").Columns.Add("StartDateFull", Type.GetType("System.String"))
        _dsData.Tables("OthersInfo").Columns.Add("StartDateYear1", Type.GetType("System.String"))
        _dsData.Tables("OthersInfo").Columns.Add("StartDateYear2", Type.GetType("System.String"))
        _dsData.Tables("OthersInfo").Columns.Add("StartDateMonth1", Type.GetType("System.String"))
        _dsData.Tables("OthersInfo").Columns.Add("StartDateMonth2", Type.GetType("System.String"))
        _dsData.Tables("OthersInfo").Columns.Add("StartDateDay1", Type.GetType("System.String"))
        _dsData.Tables("OthersInfo").Columns.Add("StartDateDay2", Type.GetType("System.String"))

        _dsData.Tables("OthersInfo").Columns.Add("EndDateFull", Type.GetType("System.String"))
        _dsData.Tables("OthersInfo").Columns.Add("EndDateYear1", Type.GetType("System.String"))
        _dsData.Tables("OthersInfo").Columns.Add("EndDateYear2", Type.GetType("System.String"))
        _dsData.Tables("OthersInfo").Columns.Add("EndDateMonth1", Type.GetType("System.String"))
        _dsData.Tables("OthersInfo").Columns.Add("EndDateMonth2", Type.GetType("System.String"))
        _dsData.Tables("OthersInfo").Columns.Add("EndDateDay1", Type.GetType("System.String"))
        _dsData.Tables("OthersInfo").Columns.Add("EndDateDay2", Type.GetType("System.String"))


        _drRow = _dsData.Tables("OthersInfo").NewRow

        ' The full and split dates come from the raw picker values, not the shifted bounds used in
        ' the query.
        _drRow("StartDateFull") = Format(dpFrom.Value, "dd/MM/yyyy")
        _drRow("StartDateYear1") = (dpFrom.Value.Year.ToString).Substring(2, 1)
        _drRow("StartDateYear2") = (dpFrom.Value.Year.ToString).Substring(3, 1)
        _drRow("StartDateMonth1") = dpFrom.Value.Month.ToString("00").Substring(0, 1)
        _drRow("StartDateMonth2") = dpFrom.Value.Month.ToString("00").Substring(1, 1)
        _drRow("StartDateDay1") = dpFrom.Value.Day.ToString("00").Substring(0, 1)
        _drRow("StartDateDay2") = dpFrom.Value.Day.ToString("00").Substring(1, 1)

        _drRow("EndDateFull") = Format(dpTo.Value, "dd/MM/yyyy")
        _drRow("EndDateYear1") = (dpTo.Value.Year.ToString).Substring(2, 1)
        _drRow("EndDateYear2") = (dpTo.Value.Year.ToString).Substring(3, 1)
        _drRow("EndDateMonth1") = dpTo.Value.Month.ToString("00").Substring(0, 1)
        _drRow("EndDateMonth2") = dpTo.Value.Month.ToString("00").Substring(1, 1)
        _drRow("EndDateDay1") = dpTo.Value.Day.ToString("00").Substring(0, 1)
        _drRow("EndDateDay2") = dpTo.Value.Day.ToString("00").Substring(1, 1)
        _dsData.Tables("OthersInfo").Rows.Add(_drRow)

        ' btGenerate_Click sets this flag: the figures are then shown as a line instead of the report.
        If _bGenData = False Then
            Dim clsDevReportServer As clsPrintDevRpt = New clsPrintDevRpt

            ' The registry value xmlDesign (default "0") picks the mode. With "1", the designer
            ' opens and printing then continues as normal. With "2", DevReportPrint runs with
            ' False and the handler exits. Any other value prints with True.
            If mdRegistry.mdRegGetLocalMachineString("xmlDesign", "0") = "1" Then
                clsDevReportServer.DevReportDesign(Me, _dsData, clsXmlSto.enumXmlStoType.TypeRptSSTReturn)
            End If
            If mdRegistry.mdRegGetLocalMachineString("xmlDesign", "0") = "2" Then
                clsDevReportServer.DevReportPrint(Me, _dsData, clsXmlSto.enumXmlStoType.TypeRptSSTReturn, False, False)
                Exit Sub
            End If

            clsDevReportServer.DevReportPrint(Me, _dsData, clsXmlSto.enumXmlStoType.TypeRptSSTReturn, True, False)
        Else
            ' Generate: the return's figures as one line to key into the SST-02 form (taxable sales
            ' value, then the tax on it), for this one click.
            txtGenData.Text = decSumAmtSaleSixPerc.ToString("#,##0.00;-#,##0.00") & "|" & decSumAmtGST.ToString("#,##0.00;-#,##0.00") & "|"
            txtGenData.Visible = True
            ' Clearing the flag sends the next Print click to the report again.
            _bGenData = False
        End If

    End Sub

    Private Sub btGenerate_Click(sender As System.Object, e As System.EventArgs) Handles btGenerate.Click
        ' PerformClick raises the Print handler in the same call, so the flag must be set first.
        _bGenData = True
        btPrint.PerformClick()
    End Sub

End Class
