''' <summary>
''' Sales or purchase amounts of a period summed by tax code. Sales take the same receipts as the
''' GST audit file (frmAccGAF); purchases take the goods received and returned (returns count
''' negative), leaving out voided documents.
''' </summary>
Public Class frmSalesSummaryReportByGST

    ''' <summary>
    ''' Chooses both the query and the stored report type: Purchase reads goods received, Sales
    ''' reads receipts.
    ''' </summary>
    Public Enum enumViewType
        Sales = 0
        Purchase = 1
    End Enum

    ''' <summary>
    ''' Set by the caller before the form is shown.
    ''' </summary>
    Public _nType As enumViewType = enumViewType.Sales

    ''' <summary>
    ''' The columns are fixed once in InitList, and searches only clear and refill the rows, so the
    ''' grid's bound columns stay in place.
    ''' </summary>
    Private _dtList As DataTable
    ''' <summary>
    ''' The searched date range as text, set after each search and put into the ReportInfo row. It
    ''' is empty until the first search.
    ''' </summary>
    Private _szSearching As String = ""

    Private Sub frmSalesSummaryReportByGST_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmSalesSummaryReportByGST))
        ' Only HQ (9999) picks a branch; "(All)" (-1) leaves the branch out of the filter.
        If gnBchid = 9999 Then
            Dim dtBch As New DataTable
            ' The branch list is the active branches recorded under the HQ id.
            mdSQLFillParam(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where bchid=@bchid and bchinfoActive=1 order by bchinfoid ", dtBch, "@bchid", gnBchid)
            Dim drBch As DataRow = dtBch.NewRow
            drBch("bchinfoid") = -1
            drBch("bchinfoCode") = "(All)"
            drBch("bchinfoName") = "(All)"
            ' The (All) row goes first with id -1, and setting EditValue to -1 below selects it,
            ' so HQ starts on all branches.
            dtBch.Rows.InsertAt(drBch, 0)
            sluBch.Properties.DataSource = dtBch
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
            ' With typing disabled, EditValue can only be an id from the list.
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            sluBch.EditValue = -1
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If
        ' The search starts on the current month up to today.
        dpFrom.Value = DateSerial(Today.Year, Today.Month, 1)
        dpTo.Value = Today
        InitList()
        InitExport()
        ' Each button shows only when the user's report level has the matching bit set.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
    End Sub

    Private Sub InitList()
        _dtList = New DataTable
        _dtList.Columns.Add("GSTCode", Type.GetType("System.String"))
        _dtList.Columns.Add("GSTDesp", Type.GetType("System.String"))
        _dtList.Columns.Add("GSTPercent", Type.GetType("System.Double"))
        _dtList.Columns.Add("Amount", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("GSTAmt", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("TotalAmt", Type.GetType("System.Decimal"))

        clsDevEx.GridViewAddColumn(gvList, "GSTCode", mdTools.mdGetLangString(Me.Name, "TaxCode", "Tax Code"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "GSTDesp", mdTools.mdGetLangString(Me.Name, "Description", "Description"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "GSTPercent", mdTools.mdGetLangString(Me.Name, "TaxPercent", "Tax %"), True, False, "##0.##", DevExpress.Data.SummaryItemType.None, True)
        ' The three amount columns show their sums in the grid footer.
        clsDevEx.GridViewAddColumn(gvList, "Amount", mdTools.mdGetLangString(Me.Name, "AmountExclTax", "Amount (Excl. Tax)"), True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.Sum, True)
        clsDevEx.GridViewAddColumn(gvList, "GSTAmt", mdTools.mdGetLangString(Me.Name, "TaxAmt", "Tax Amount"), True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.Sum, True)
        clsDevEx.GridViewAddColumn(gvList, "TotalAmt", mdTools.mdGetLangString(Me.Name, "TotalAmt", "Total Amount"), True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.Sum, True)
        gcList.DataSource = _dtList
    End Sub

    Private Sub DoSch_TransAll()
        Dim szSQL As String
        ' -1 means all branches and only arises at HQ. The list below holds parameter names and
        ' values in turn, and @IsPurchase is a Boolean matched against gstaccIsPurchaseCode.
        Dim nBchid As Integer = GetBchFilter()
        ' The day-shift setting moves both ends of the range, as the GST return does.
        Dim lstPrm As New List(Of Object) From {
            "@dtFrom", clsCommon.GetDayShiftedTime(dpFrom.Value.Date, True),
            "@dtTo", clsCommon.GetDayShiftedTime(dpTo.Value.Date, False),
            "@bchid", nBchid,
            "@IsPurchase", _nType = enumViewType.Purchase}

        ' Returns (gdRcvhdrLineType 2) are negated, so they reduce their code's totals. For
        ' example, 500 received and 120 returned under one code give an Amount of 380, and the GST
        ' amount is handled the same way. MAX keeps one percent per code, the highest if the lines
        ' carry different ones.
        If _nType = enumViewType.Purchase Then
            szSQL = " SELECT d.gdRcvdtlGSTCode as GSTCode, MAX(d.gdRcvdtlGSTPercent) as GSTPercent, " &
                    "        SUM(CASE WHEN h.gdRcvhdrLineType=2 THEN -1*d.gdRcvdtlOrgLineAmt ELSE d.gdRcvdtlOrgLineAmt END) as Amount, " &
                    "        SUM(CASE WHEN h.gdRcvhdrLineType=2 THEN -1*d.gdRcvdtlGSTAmt ELSE d.gdRcvdtlGSTAmt END) as GSTAmt " &
                    " INTO #tmpGST " &
                    " FROM TGdRcvHdr as h INNER JOIN TGdRcvDtl as d ON h.gdRcvhdrid=d.gdRcvhdrid AND h.bchid=d.bchid " &
                    " WHERE h.gdRcvhdrDocDate BETWEEN @dtFrom AND @dtTo AND h.gdRcvhdrVoidDate IS NULL " &
                    If(nBchid <> -1, " AND h.bchid=@bchid ", "") &
                    " GROUP BY d.gdRcvdtlGSTCode; "
        Else
            ' Sales sum the line and tax amounts per code over receipts of the listed header types
            ' created in the range. BETWEEN includes both ends.
            szSQL = " SELECT d.trndtlGSTCode as GSTCode, MAX(d.trndtlGSTPercent) as GSTPercent, " &
                    "        SUM(d.trndtlLineAmt) as Amount, SUM(d.trndtlGSTAmt) as GSTAmt " &
                    " INTO #tmpGST " &
                    " FROM VTrnHdr as h INNER JOIN VTrnDtl as d ON h.trnhdrid=d.trnhdrid AND h.bchid=d.bchid " &
                    " WHERE h.trnhdrCreateDate BETWEEN @dtFrom AND @dtTo AND h.trnhdrType IN (1,7,4,8) " &
                    If(nBchid <> -1, " AND h.bchid=@bchid ", "") &
                    " GROUP BY d.trndtlGSTCode; "
        End If
        ' The description comes from the code list of the own branch, sales or purchase side.
        szSQL &= " SELECT t.GSTCode, g.gstaccDesp as GSTDesp, t.GSTPercent, t.Amount, t.GSTAmt, t.Amount+t.GSTAmt as TotalAmt " &
                 " FROM #tmpGST as t LEFT JOIN TGSTAcc as g ON g.gstaccCode=t.GSTCode AND g.bchid=" & If(nBchid <> -1, "@bchid", "@ownbchid") & " AND g.gstaccIsPurchaseCode=@IsPurchase " &
                 " ORDER BY t.GSTCode; " &
                 " DROP TABLE #tmpGST; "
        ' @ownbchid is always passed, though the description join uses it only when all branches
        ' are picked.
        lstPrm.AddRange({"@ownbchid", gnBchid})

        mdUtil.mdWait(True)
        ' Clear removes only the rows and keeps InitList's columns.
        _dtList.Clear()
        ' The batch runs as one command on one connection. SELECT INTO fills the temporary table
        ' and returns no rows, so the list is filled from the second SELECT, and DROP then removes
        ' the table. Through the LEFT JOIN, a code with no TGSTAcc row still shows, with an empty
        ' description. TotalAmt adds tax to amount, for example 380 + 22.80 = 402.80.
        mdSQLFillParam(szSQL, _dtList, lstPrm.ToArray())
        ' The text shows the picked dates, not the day-shifted times the query used.
        _szSearching = "From Date " & Format(dpFrom.Value, "dd/MM/yyyy") & " To " & Format(dpTo.Value, "dd/MM/yyyy")
        mdUtil.mdWait(False)
    End Sub

    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        DoSch_TransAll()
    End Sub

    ''' <summary>
    ''' Sales and purchases keep separate stored layouts, chosen from _nType.
    ''' </summary>
    Private Function RptType() As clsXmlSto.enumXmlStoType
        If _nType = enumViewType.Purchase Then Return clsXmlSto.enumXmlStoType.TypeRptPurchaseSummaryByGST
        Return clsXmlSto.enumXmlStoType.TypeRptSalesSummaryByGST
    End Function

    ''' <summary>
    ''' The report data: TCompany, the list as TransactionList and one ReportInfo row. The list is a copy, so a
    ''' later search does not change a report already shown.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        mdSqlComm.mdSQLFillData(" Select *, GETDATE() as Now from TCompany ; ", ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"
        ds.Tables(0).Columns.Add("UserLogon", Type.GetType("System.String"))
        ' Every TCompany row gets the logged-in user's name in UserLogon.
        For Each drCmp As DataRow In ds.Tables(0).Rows
            drCmp("UserLogon") = glUsrName
        Next
        ds.Tables.Add(_dtList.Copy())
        ds.Tables(1).TableName = "TransactionList"
        Dim tbl As DataTable = ds.Tables.Add("ReportInfo")
        tbl.Columns.Add("SummaryReportName")
        tbl.Columns.Add("DetailReportName")
        tbl.Columns.Add("SearchingDate")
        ' Both report name columns take the form's caption.
        tbl.Rows.Add(Me.Text, Me.Text, _szSearching)
        Return ds
    End Function

    Private Sub btReportDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportDesign.Click
        ' The list has no columns before the first search.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptd As New clsRptDesigner(Me, RptType(), 0)
        If rptd.SelectReportid(dlgRptSelect.enumAction.Design) Then
            ' Design and print each build a fresh data set from the current list.
            rptd.Run(ReportDataSet())
        End If
    End Sub

    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptd As New clsRptDesigner(Me, RptType(), 0)
        If rptd.SelectReportid(dlgRptSelect.enumAction.Print) Then
            Dim rpt As DevExpress.XtraReports.UI.XtraReport = rptd.LoadRpt
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview()
        End If
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        ' LoadData returns the stored layouts of this form's report type, sales or purchase.
        Dim dsXmlSto As dsXmlSto = dlgRptSelect.LoadData(RptType())
        ' Without a stored layout of this type there is nothing to manage.
        If dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As New dlgRptSelect
            dlg._XmlStoType = RptType()
            dlg._dsXmlSto = dsXmlSto
            dlg._Action = dlgRptSelect.enumAction.Manage
            dlg.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' The branch to filter on: the one picked at HQ (-1 for all branches), else the own branch.
    ''' </summary>
    Private Function GetBchFilter() As Integer
        If gnBchid = 9999 Then
            ' Nothing picked counts as all branches, the same as the (All) row.
            If sluBch.EditValue Is Nothing Then Return -1
            ' EditValue holds the picked row's bchinfoid, the ValueMember set in Load.
            Return CInt(sluBch.EditValue)
        End If
        Return gnBchid
    End Function

    Private Sub InitExport()
        ' These texts are matched in btExport_Click.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        ' With the text editor disabled, cbExport.Text can only be empty or one of these five, so
        ' Case Else in btExport_Click catches only the empty case.
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
    End Sub

    Private Sub btExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExport.Click
        ' An empty list or no format picked exports nothing.
        If _dtList.Rows.Count = 0 Then Exit Sub
        Dim dlg As New SaveFileDialog
        dlg.RestoreDirectory = False
        Select Case cbExport.Text
            Case "CSV" : dlg.DefaultExt = "*.csv" : dlg.Filter = "CSV File|*.csv"
            Case "PDF" : dlg.DefaultExt = "*.PDF" : dlg.Filter = "PDF File|*.PDF"
            Case "Text" : dlg.DefaultExt = "*.TXT" : dlg.Filter = "TXT File|*.TXT"
            Case "XLS" : dlg.DefaultExt = "*.XLS" : dlg.Filter = "XLS File|*.XLS"
            Case "XLSX" : dlg.DefaultExt = "*.XLSX" : dlg.Filter = "XLSX File|*.XLSX"
            Case Else : Exit Sub
        End Select
        ' The save dialog is owned by this form's owner window rather than by this form.
        If dlg.ShowDialog(Me.Owner) = DialogResult.Cancel Then Exit Sub
        Select Case cbExport.Text
            ' The grid is written, not the table, so the file follows the grid's columns and
            ' captions.
            Case "CSV" : gcList.ExportToCsv(dlg.FileName)
            Case "PDF" : gcList.ExportToPdf(dlg.FileName)
            Case "Text" : gcList.ExportToText(dlg.FileName)
            Case "XLS" : gcList.ExportToXls(dlg.FileName)
            Case "XLSX" : gcList.ExportToXlsx(dlg.FileName)
        End Select
    End Sub

End Class
