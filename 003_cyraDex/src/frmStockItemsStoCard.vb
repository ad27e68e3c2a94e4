''' <summary>
''' Stock card of a period. The detail view lists every stock movement (VStoTrans) with its
''' document; the summary view (_bSummary) gives one row per item with the opening balance, the
''' quantity in, the quantity out and the closing balance.
''' </summary>
Public Class frmStockItemsStoCard

    ''' <summary>
    ''' Set by the caller before the form is shown: True opens the summary view.
    ''' </summary>
    Public _bSummary As Boolean = False

    ''' <summary>
    ''' Shared by both views: InitList reads _bSummary once at load to give it summary or detail
    ''' columns, so the flag must be set before the form is shown, and every later search refills
    ''' that same column set.
    ''' </summary>
    Private _dtList As DataTable
    ''' <summary>
    ''' Created only for the detail view; in the summary view it stays Nothing, which the closing
    ''' handler allows for.
    ''' </summary>
    Private _gcClass As clsGcClass
    Private _szSearching As String = ""

    Private Sub frmStockItemsStoCard_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Dispose saves the column layout once; clearing the field keeps a second close from doing it again.
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmStockItemsStoCard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmStockItemsStoCard))
        ' Only HQ (9999) picks a branch; "(All)" (-1) leaves the branch out of the filter.
        If gnBchid = 9999 Then
            Dim dtBch As New DataTable
            mdSQLFillParam(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where bchid=@bchid and bchinfoActive=1 order by bchinfoid ", dtBch, "@bchid", gnBchid)
            Dim drBch As DataRow = dtBch.NewRow
            drBch("bchinfoid") = -1
            drBch("bchinfoCode") = "(All)"
            drBch("bchinfoName") = "(All)"
            dtBch.Rows.InsertAt(drBch, 0)
            sluBch.Properties.DataSource = dtBch
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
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
        ' Each control shows only when its bit is set in glUsrRptLevel; the three export controls
        ' share one bit.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
    End Sub

    Private Sub InitList()
        ' In the summary view every column is declared here and matches the query's aliases. The
        ' detail view declares only TypeStr and DocNo, which LVRefreshHeader fills, and leaves the
        ' grid columns for the view's fields to clsGcClass.
        _dtList = New DataTable
        If _bSummary Then
            _dtList.Columns.Add("bchinfoCode", Type.GetType("System.String"))
            _dtList.Columns.Add("stoitmCode", Type.GetType("System.String"))
            _dtList.Columns.Add("stoitmName", Type.GetType("System.String"))
            _dtList.Columns.Add("stoitmBarCode", Type.GetType("System.String"))
            _dtList.Columns.Add("OpeningQty", Type.GetType("System.Double"))
            _dtList.Columns.Add("InQty", Type.GetType("System.Double"))
            _dtList.Columns.Add("OutQty", Type.GetType("System.Double"))
            _dtList.Columns.Add("ClosingQty", Type.GetType("System.Double"))
            ' The branch column gets the HQ test, the only case in which rows from several
            ' branches can appear.
            clsDevEx.GridViewAddColumn(gvList, "bchinfoCode", mdTools.mdGetLangString(Me.Name, "BranchCode", "Branch Code"), gnBchid = 9999, False, "", DevExpress.Data.SummaryItemType.None, True)
            clsDevEx.GridViewAddColumn(gvList, "stoitmCode", mdTools.mdGetLangString(Me.Name, "ItemCode", "Item Code"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
            clsDevEx.GridViewAddColumn(gvList, "stoitmName", mdTools.mdGetLangString(Me.Name, "ItemName", "Item Name"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
            clsDevEx.GridViewAddColumn(gvList, "stoitmBarCode", mdTools.mdGetLangString(Me.Name, "BarCode", "Bar Code"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
            ' All four quantities get Sum footers, so the totals row keeps opening + in - out =
            ' closing.
            clsDevEx.GridViewAddColumn(gvList, "OpeningQty", mdTools.mdGetLangString(Me.Name, "OpeningQty", "Opening"), True, False, "#,##0.##;-#,##0.##", DevExpress.Data.SummaryItemType.Sum, True)
            clsDevEx.GridViewAddColumn(gvList, "InQty", mdTools.mdGetLangString(Me.Name, "InQty", "In"), True, False, "#,##0.##;-#,##0.##", DevExpress.Data.SummaryItemType.Sum, True)
            clsDevEx.GridViewAddColumn(gvList, "OutQty", mdTools.mdGetLangString(Me.Name, "OutQty", "Out"), True, False, "#,##0.##;-#,##0.##", DevExpress.Data.SummaryItemType.Sum, True)
            clsDevEx.GridViewAddColumn(gvList, "ClosingQty", mdTools.mdGetLangString(Me.Name, "ClosingQty", "Closing"), True, False, "#,##0.##;-#,##0.##", DevExpress.Data.SummaryItemType.Sum, True)
        Else
            _dtList.Columns.Add("TypeStr", Type.GetType("System.String"))
            _dtList.Columns.Add("DocNo", Type.GetType("System.String"))
            clsDevEx.GridViewAddColumn(gvList, "TypeStr", mdTools.mdGetLangString(Me.Name, "Type", "Type"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
            clsDevEx.GridViewAddColumn(gvList, "DocNo", mdTools.mdGetLangString(Me.Name, "DocNo", "Doc No"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
            ' clsGcClass is bound to gcList under the form name and "VStoTrans"; its Dispose runs
            ' when the form closes.
            _gcClass = New clsGcClass(gcList, Me.Name, "VStoTrans", "", "")
            ' The Sum footer on StoTransQty is added only when the grid has a column for that
            ' field, so a setup without it still loads.
            If gvList.Columns.ColumnByFieldName("StoTransQty") IsNot Nothing Then
                gvList.Columns("StoTransQty").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "StoTransQty", "{0:#,##0.##}")
            End If
        End If
        gcList.DataSource = _dtList
    End Sub

    Private Sub DoSch_TransAll()
        Dim nBchid As Integer = GetBchFilter()
        Dim szWhere As String = ""
        Dim szSQL As String
        ' Both limits cover whole days: From D1 To D2 gives D1 00:00 <= date < (D2+1) 00:00. @open
        ' carries the numeric code of the opening movement type.
        Dim lstPrm As New List(Of Object) From {
            "@dtFrom", dpFrom.Value.Date,
            "@dtTo", dpTo.Value.Date.AddDays(1),
            "@open", CInt(mdConst.enumStoTransType.StoOpening)}

        ' -1 means all branches, so no branch condition is added.
        If nBchid <> -1 Then
            szWhere &= " AND sia.bchid=@bchid"
            lstPrm.AddRange({"@bchid", nBchid})
        End If
        ' Both queries alias their source as sia, so the same branch and search conditions apply
        ' to either one.
        If txtSch.Text.Trim <> "" Then
            szWhere &= " AND (sia.stoitmCode like @sch OR sia.stoitmName like @sch OR sia.stoitmBarCode like @sch)"
            lstPrm.AddRange({"@sch", mdSqlTSql.mdSQLMakeSearchString(txtSch.Text.Trim).Replace("''", "'")})
        End If

        ' Example: an item with +20 and -5 before From, and within the range an opening of +8, a
        ' receipt of +10 and an issue of -4, gets OpeningQty 23, InQty 10, OutQty 4 and ClosingQty
        ' 29. The OR is tested per movement, so an opening dated before From counts once. OutQty
        ' is negated to show as positive, and the closing subtracts it. Rows with all three sums
        ' zero are dropped, but an item whose ins and outs cancel still appears.
        If _bSummary Then
            ' Movements before the From date and a new item's opening quantity make the opening
            ' balance; the range's other movements are split into in (positive) and out (negative).
            szSQL = " SELECT sia.bchinfoCode, sia.stoitmCode, sia.stoitmName, sia.stoitmBarCode, " &
                    "   ISNULL((SELECT SUM(StoTransQty) FROM TStoTrans t WHERE t.stoitmid=sia.stoitmid AND t.bchid=sia.bchid AND (t.StoTransCreateDate<@dtFrom OR (t.StoTransType=@open AND t.StoTransCreateDate<@dtTo))),0) as OpeningQty, " &
                    "   ISNULL((SELECT SUM(StoTransQty) FROM TStoTrans t WHERE t.stoitmid=sia.stoitmid AND t.bchid=sia.bchid AND t.StoTransCreateDate>=@dtFrom AND t.StoTransCreateDate<@dtTo AND t.StoTransQty>0 AND t.StoTransType<>@open),0) as InQty, " &
                    "   ISNULL((SELECT -SUM(StoTransQty) FROM TStoTrans t WHERE t.stoitmid=sia.stoitmid AND t.bchid=sia.bchid AND t.StoTransCreateDate>=@dtFrom AND t.StoTransCreateDate<@dtTo AND t.StoTransQty<0 AND t.StoTransType<>@open),0) as OutQty " &
                    " INTO #tmpStoCard " &
                    " FROM VStoItmAcc sia WHERE sia.stoitmActive=1 " & szWhere & "; " &
                    " SELECT *, OpeningQty+InQty-OutQty as ClosingQty FROM #tmpStoCard " &
                    " WHERE OpeningQty<>0 OR InQty<>0 OR OutQty<>0 ORDER BY stoitmCode; " &
                    " DROP TABLE #tmpStoCard; "
        Else
            ' Lists the range's VStoTrans movements ordered by item and then creation time, so
            ' each item's movements read in date order; unlike the summary, this query has no
            ' active-item filter.
            szSQL = " SELECT * FROM VStoTrans sia WHERE sia.StoTransCreateDate>=@dtFrom AND sia.StoTransCreateDate<@dtTo " & szWhere &
                    " ORDER BY sia.stoitmCode, sia.StoTransCreateDate "
        End If

        mdUtil.mdWait(True)
        ' Clearing first makes the search replace the rows rather than add to them.
        _dtList.Clear()
        mdSQLFillParam(szSQL, _dtList, lstPrm.ToArray())
        ' TypeStr and DocNo exist only in the detail table, so they are derived there after each
        ' fill.
        If Not _bSummary Then LVRefreshHeader()
        ' Captured at search time, so reports show the range of the rows actually loaded.
        _szSearching = "From Date " & Format(dpFrom.Value, "dd/MM/yyyy") & " To " & Format(dpTo.Value, "dd/MM/yyyy")
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Names the movement type and takes the document number from the column of its document.
    ''' </summary>
    Private Sub LVRefreshHeader()
        ' The order sets priority: for each row, the first of these columns that exists in the
        ' filled table and holds non-empty text becomes DocNo.
        Dim arrDoc() As String = {"gdRcvhdrRcpStr", "trnhdrRcpStr", "stoisshdrRefDocNo", "stoadthdrRefDocNo", "stodpsthdrDocNo", "stoasmhdrDocNo"}
        For Each dr As DataRow In _dtList.Rows
            If Not IsDBNull(dr("StoTransType")) Then
                ' The numeric movement type is shown as the name of its enumStoTransType member.
                dr("TypeStr") = [Enum].GetName(GetType(mdConst.enumStoTransType), CInt(dr("StoTransType")))
            End If
            For Each szCol As String In arrDoc
                If _dtList.Columns.Contains(szCol) AndAlso Not IsDBNull(dr(szCol)) AndAlso dr(szCol).ToString <> "" Then
                    dr("DocNo") = dr(szCol)
                    Exit For
                End If
            Next
        Next
    End Sub

    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        DoSch_TransAll()
    End Sub

    Private Function RptType() As clsXmlSto.enumXmlStoType
        ' Summary and detail layouts are stored under separate types, and design, print and manage
        ' all go through this function, so each view keeps its own layouts.
        If _bSummary Then Return clsXmlSto.enumXmlStoType.TypeRptStockCardSummary
        Return clsXmlSto.enumXmlStoType.TypeRptStockCard
    End Function

    ''' <summary>
    ''' The report data: TCompany, the list as StockCardList and one ReportInfo row. The list is a copy, so a
    ''' later search does not change a report already shown.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        ' GETDATE() gives each company row the server's time, and the loop adds the logged-in user
        ' name to each row.
        mdSqlComm.mdSQLFillData(" Select *, GETDATE() as Now from TCompany ; ", ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"
        ds.Tables(0).Columns.Add("UserLogon", Type.GetType("System.String"))
        For Each drCmp As DataRow In ds.Tables(0).Rows
            drCmp("UserLogon") = glUsrName
        Next
        ' StockCardList carries summary or detail columns according to _bSummary, matching the
        ' layout type RptType selects.
        ds.Tables.Add(_dtList.Copy())
        ds.Tables(1).TableName = "StockCardList"
        Dim tbl As DataTable = ds.Tables.Add("ReportInfo")
        tbl.Columns.Add("SummaryReportName")
        tbl.Columns.Add("DetailReportName")
        tbl.Columns.Add("SearchingDate")
        ' Both report-name columns get the form caption, and SearchingDate gets the range of the
        ' last search.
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
            ' Report data is built and the designer runs only if a layout was picked.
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
            ' The data set is built after the layout loads, so the preview reflects the latest
            ' search.
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview()
        End If
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        ' Loads the stored layouts of the current view's own type.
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
            ' A cleared lookup counts as every branch; outside HQ the own branch always applies.
            If sluBch.EditValue Is Nothing Then Return -1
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
        ' With the text editor disabled, only a listed format can be chosen, so Case Else in
        ' btExport_Click is reached only when nothing is picked.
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
        ' Cancel ends here without writing any file.
        If dlg.ShowDialog(Me.Owner) = DialogResult.Cancel Then Exit Sub
        Select Case cbExport.Text
            ' The grid control is exported rather than _dtList, so the file follows the grid's
            ' current view.
            Case "CSV" : gcList.ExportToCsv(dlg.FileName)
            Case "PDF" : gcList.ExportToPdf(dlg.FileName)
            Case "Text" : gcList.ExportToText(dlg.FileName)
            Case "XLS" : gcList.ExportToXls(dlg.FileName)
            Case "XLSX" : gcList.ExportToXlsx(dlg.FileName)
        End Select
    End Sub

End Class
