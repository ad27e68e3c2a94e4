''' <summary>
''' Stock balance of the active stock items as at a date: the sum of their stock movements up to
''' the end of that day. The value at moving average cost is shown to users who may see the
''' purchase cost.
''' </summary>
Public Class frmStockItemsStoBalance

    ''' <summary>
    ''' The grid's rows: InitList gives this table its typed columns once at load, DoSch_TransAll
    ''' clears and refills it on each search, ReportDataSet hands reports a copy, and btExport_Click
    ''' exports only when it has rows.
    ''' </summary>
    Private _dtList As DataTable
    ''' <summary>
    ''' Holds "As At" plus the chosen date as dd/MM/yyyy for the reports' SearchingDate; it stays
    ''' empty until a search runs, and changing the date without searching again does not alter it.
    ''' </summary>
    Private _szSearching As String = ""

    Private Sub frmStockItemsStoBalance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmStockItemsStoBalance))
        ' Only HQ (9999) picks a branch; "(All)" (-1) leaves the branch out of the filter.
        If gnBchid = 9999 Then
            Dim dtBch As New DataTable
            ' Fetches the active branch records of the logged-in branch id, ordered by id; the
            ' "(All)" row is then inserted at index 0 so it heads the lookup list.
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
            ' Preselecting -1 makes a search right after loading cover every branch.
            sluBch.EditValue = -1
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If
        ' With today as the default, a first search gives the balance through the end of today.
        dpTo.Value = Today
        InitList()
        InitExport()
        ' Each control shows only when its bit is set in glUsrRptLevel; the export label, combo
        ' and button share one bit, so they appear or hide together.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
    End Sub

    Private Sub InitList()
        ' bCost fills, for the two cost columns, the argument the branch column fills with the HQ
        ' test, so only users with the purchase-cost bit in glUsrLevel see unit cost and stock
        ' value; the query fills both columns either way.
        Dim bCost As Boolean = (glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost) <> 0
        _dtList = New DataTable
        ' These names match the aliases the query in DoSch_TransAll returns, including the
        ' computed QtyStock and StockValue, so the filled values land in these typed columns.
        _dtList.Columns.Add("bchinfoCode", Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmCode", Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmName", Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmBarCode", Type.GetType("System.String"))
        _dtList.Columns.Add("stoitmCatName", Type.GetType("System.String"))
        _dtList.Columns.Add("itmgrpName", Type.GetType("System.String"))
        _dtList.Columns.Add("itmtypeName", Type.GetType("System.String"))
        _dtList.Columns.Add("QtyStock", Type.GetType("System.Double"))
        _dtList.Columns.Add("stoitmMvAvg", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("StockValue", Type.GetType("System.Decimal"))
        clsDevEx.GridViewAddColumn(gvList, "bchinfoCode", mdTools.mdGetLangString(Me.Name, "BranchCode", "Branch Code"), gnBchid = 9999, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "stoitmCode", mdTools.mdGetLangString(Me.Name, "ItemCode", "Item Code"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "stoitmName", mdTools.mdGetLangString(Me.Name, "ItemName", "Item Name"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "stoitmBarCode", mdTools.mdGetLangString(Me.Name, "BarCode", "Bar Code"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "stoitmCatName", mdTools.mdGetLangString(Me.Name, "Category", "Category"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "itmgrpName", mdTools.mdGetLangString(Me.Name, "ItemGroup", "Item Group"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "itmtypeName", mdTools.mdGetLangString(Me.Name, "ItemType", "Item Type"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        ' Quantity and stock value get Sum footers; unit cost has none, since unit costs of
        ' different items add up to no meaningful total.
        clsDevEx.GridViewAddColumn(gvList, "QtyStock", mdTools.mdGetLangString(Me.Name, "BalanceQty", "Balance Qty"), True, False, "#,##0.##;-#,##0.##", DevExpress.Data.SummaryItemType.Sum, True)
        clsDevEx.GridViewAddColumn(gvList, "stoitmMvAvg", mdTools.mdGetLangString(Me.Name, "UnitCost", "Unit Cost"), bCost, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "StockValue", mdTools.mdGetLangString(Me.Name, "StockValue", "Stock Value"), bCost, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.Sum, True)
        gcList.DataSource = _dtList
    End Sub

    Private Sub DoSch_TransAll()
        Dim nBchid As Integer = GetBchFilter()
        Dim szWhere As String = ""
        ' lstPrm is a flat list of parameter names, each followed by its value, and AddRange keeps
        ' that pairing. @dtTo is midnight after the chosen day and the query compares with <, so
        ' for a chosen day D every movement up to D 23:59:59 counts and none from D+1 00:00.
        Dim lstPrm As New List(Of Object) From {"@dtTo", dpTo.Value.Date.AddDays(1)}
        ' -1 from GetBchFilter means every branch, so neither a branch condition nor its parameter
        ' is added.
        If nBchid <> -1 Then
            szWhere &= " AND sia.bchid=@bchid"
            lstPrm.AddRange({"@bchid", nBchid})
        End If
        If txtSch.Text.Trim <> "" Then
            ' One pattern is tried against code, name and bar code, so a match in any of the three
            ' keeps the item.
            szWhere &= " AND (sia.stoitmCode like @sch OR sia.stoitmName like @sch OR sia.stoitmBarCode like @sch)"
            ' Any doubled single quote in the prepared pattern becomes one again; a parameter
            ' value is not parsed as SQL text, so a doubled quote would otherwise have to occur
            ' twice in the data.
            lstPrm.AddRange({"@sch", mdSqlTSql.mdSQLMakeSearchString(txtSch.Text.Trim).Replace("''", "'")})
        End If

        ' For each active item row of VStoItmAcc, the balance sums that item's TStoTrans
        ' quantities at the same branch created before @dtTo, and ISNULL gives 0 when there are
        ' none; e.g. +10, -3 and +5 make 12, and a moving average of 2.50 then gives a StockValue
        ' of 30.00. The temp table lets the second statement compute StockValue and, with
        ' ckHideZero, drop zero balances while keeping negative ones; the batch drops the table
        ' before it ends.
        Dim szSQL As String = " SELECT sia.bchinfoCode, sia.stoitmCode, sia.stoitmName, sia.stoitmBarCode, sia.stoitmCatName, sia.itmgrpName, sia.itmtypeName, sia.stoitmMvAvg, " &
                              "   ISNULL((SELECT SUM(StoTransQty) FROM TStoTrans t WHERE t.stoitmid=sia.stoitmid AND t.bchid=sia.bchid AND t.StoTransCreateDate<@dtTo),0) as QtyStock " &
                              " INTO #tmpStoBal " &
                              " FROM VStoItmAcc sia WHERE sia.stoitmActive=1 " & szWhere & "; " &
                              " SELECT *, QtyStock*stoitmMvAvg as StockValue FROM #tmpStoBal " &
                              If(ckHideZero.Checked, " WHERE QtyStock<>0 ", "") &
                              " ORDER BY stoitmCode; " &
                              " DROP TABLE #tmpStoBal; "

        mdUtil.mdWait(True)
        ' Clearing first makes each search replace the rows instead of appending to them.
        _dtList.Clear()
        mdSQLFillParam(szSQL, _dtList, lstPrm.ToArray())
        ' Taken from dpTo at search time, so the report caption matches the rows just loaded.
        _szSearching = "As At " & Format(dpTo.Value, "dd/MM/yyyy")
        mdUtil.mdWait(False)
    End Sub

    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        DoSch_TransAll()
    End Sub

    ''' <summary>
    ''' The report data: TCompany, the list as StockBalanceList and one ReportInfo row. The list is a copy, so a
    ''' later search does not change a report already shown.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        ' GETDATE() stamps each company row with the server's time, and the loop gives every row
        ' the logged-in user name.
        mdSqlComm.mdSQLFillData(" Select *, GETDATE() as Now from TCompany ; ", ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"
        ds.Tables(0).Columns.Add("UserLogon", Type.GetType("System.String"))
        For Each drCmp As DataRow In ds.Tables(0).Rows
            drCmp("UserLogon") = glUsrName
        Next
        ds.Tables.Add(_dtList.Copy())
        ds.Tables(1).TableName = "StockBalanceList"
        Dim tbl As DataTable = ds.Tables.Add("ReportInfo")
        tbl.Columns.Add("SummaryReportName")
        tbl.Columns.Add("DetailReportName")
        tbl.Columns.Add("SearchingDate")
        ' Both report-name columns get the form caption, and SearchingDate gets the text of the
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
        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockBalance, 0)
        If rptd.SelectReportid(dlgRptSelect.enumAction.Design) Then
            ' The designer gets fresh report data only once a layout has been picked; cancelling
            ' the selection runs no query.
            rptd.Run(ReportDataSet())
        End If
    End Sub

    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockBalance, 0)
        If rptd.SelectReportid(dlgRptSelect.enumAction.Print) Then
            Dim rpt As DevExpress.XtraReports.UI.XtraReport = rptd.LoadRpt
            ' The data set is built only after the layout loads, so the preview shows the rows of
            ' the latest search.
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview()
        End If
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        ' Loads the stored layouts of the stock-balance type, the same type the design and print
        ' buttons use.
        Dim dsXmlSto As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptStockBalance)
        ' Without a stored layout of this type there is nothing to manage.
        If dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As New dlgRptSelect
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptStockBalance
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
            ' A cleared lookup counts as all branches; users outside HQ always get their own
            ' branch, so DoSch_TransAll always filters them on it.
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
        ' The Case labels in btExport_Click compare with the listed texts exactly, so renaming one
        ' means changing both Select Case blocks there. With the text editor disabled, only a
        ' listed format can be chosen, so Case Else is reached only when nothing is picked.
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
    End Sub

    Private Sub btExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExport.Click
        ' An empty list or no format picked exports nothing.
        If _dtList.Rows.Count = 0 Then Exit Sub
        Dim dlg As New SaveFileDialog
        dlg.RestoreDirectory = False
        Select Case cbExport.Text
            ' Each filter admits only its own extension.
            Case "CSV" : dlg.DefaultExt = "*.csv" : dlg.Filter = "CSV File|*.csv"
            Case "PDF" : dlg.DefaultExt = "*.PDF" : dlg.Filter = "PDF File|*.PDF"
            Case "Text" : dlg.DefaultExt = "*.TXT" : dlg.Filter = "TXT File|*.TXT"
            Case "XLS" : dlg.DefaultExt = "*.XLS" : dlg.Filter = "XLS File|*.XLS"
            Case "XLSX" : dlg.DefaultExt = "*.XLSX" : dlg.Filter = "XLSX File|*.XLSX"
            Case Else : Exit Sub
        End Select
        ' The second Select Case uses the same labels, so every format that gets past the first
        ' one has an export call.
        If dlg.ShowDialog(Me.Owner) = DialogResult.Cancel Then Exit Sub
        Select Case cbExport.Text
            ' The grid control is exported rather than _dtList, so the file follows what gvList
            ' shows.
            Case "CSV" : gcList.ExportToCsv(dlg.FileName)
            Case "PDF" : gcList.ExportToPdf(dlg.FileName)
            Case "Text" : gcList.ExportToText(dlg.FileName)
            Case "XLS" : gcList.ExportToXls(dlg.FileName)
            Case "XLSX" : gcList.ExportToXlsx(dlg.FileName)
        End Select
    End Sub

End Class
