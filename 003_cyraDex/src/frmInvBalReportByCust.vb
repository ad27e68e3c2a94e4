''' <summary>
''' Outstanding invoice balances summed per customer: the invoices (type 4, not voided) up to a
''' date less what was paid on them, for customers whose balance is not zero.
''' </summary>
Public Class frmInvBalReportByCust

    ''' <summary>
    ''' Created once by InitList with a fixed set of columns and bound to gcList. Each search clears
    ''' and refills this same table, so the grid shows the new rows without being bound again.
    ''' </summary>
    Private _dtList As DataTable
    ''' <summary>
    ''' The "As At" text from the last search, blank until a search runs. ReportDataSet passes it to
    ''' reports as SearchingDate.
    ''' </summary>
    Private _szSearching As String = ""

    Private Sub frmInvBalReportByCust_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmInvBalReportByCust))
        ' Only HQ (9999) picks a branch; "(All)" (-1) leaves the branch out of the filter.
        If gnBchid = 9999 Then
            Dim dtBch As New DataTable
            ' Inside this branch gnBchid is 9999, so the query lists the active branch rows stored
            ' under bchid 9999.
            mdSQLFillParam(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where bchid=@bchid and bchinfoActive=1 order by bchinfoid ", dtBch, "@bchid", gnBchid)
            ' The "(All)" row is inserted at index 0 so it heads the list. Its id of -1 is the
            ' value GetBchFilter returns to mean no branch condition.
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
            ' With typing disabled, EditValue can only come from the list, so GetBchFilter's CInt
            ' sees a bchinfoid or -1.
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            ' Starts on "(All)", so a search without a pick covers every branch.
            sluBch.EditValue = -1
        Else
            ' Without the picker, searches always filter on the user's own gnBchid.
            lbBch.Visible = False
            sluBch.Visible = False
        End If
        dpTo.Value = Today
        InitList()
        InitExport()
        ' Each button shows only when its flag bit is set in glUsrRptLevel. The export flag
        ' controls the label, the combo and the button together.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
    End Sub

    ''' <summary>
    ''' These column names match the ones the final SELECT in DoSch_TransAll returns. cstid is kept
    ''' in the table but gets no grid column. The Sum summaries give the grid footer totals for
    ''' count, amount, paid and balance.
    ''' </summary>
    Private Sub InitList()
        _dtList = New DataTable
        _dtList.Columns.Add("cstid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("cstDispName", Type.GetType("System.String"))
        _dtList.Columns.Add("cstCardNum", Type.GetType("System.String"))
        _dtList.Columns.Add("cstTel", Type.GetType("System.String"))
        _dtList.Columns.Add("InvCount", Type.GetType("System.Int32"))
        _dtList.Columns.Add("trnhdrRoundAmt", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("trnhdrPaidAmt", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("trnhdrBalanceAmt", Type.GetType("System.Decimal"))
        clsDevEx.GridViewAddColumn(gvList, "cstDispName", mdTools.mdGetLangString(Me.Name, "Customer", "Customer"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "cstCardNum", mdTools.mdGetLangString(Me.Name, "CardNum", "Card Num"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "cstTel", mdTools.mdGetLangString(Me.Name, "Tel", "Tel"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "InvCount", mdTools.mdGetLangString(Me.Name, "InvoiceCount", "Invoices"), True, False, "", DevExpress.Data.SummaryItemType.Sum, True)
        ' The two-section format puts a minus before negatives, for example -1234.5 shows as
        ' -1,234.50.
        clsDevEx.GridViewAddColumn(gvList, "trnhdrRoundAmt", mdTools.mdGetLangString(Me.Name, "InvoiceAmount", "Invoice Amount"), True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.Sum, True)
        clsDevEx.GridViewAddColumn(gvList, "trnhdrPaidAmt", mdTools.mdGetLangString(Me.Name, "PaidAmount", "Paid Amount"), True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.Sum, True)
        clsDevEx.GridViewAddColumn(gvList, "trnhdrBalanceAmt", mdTools.mdGetLangString(Me.Name, "BalanceAmount", "Balance Amount"), True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.Sum, True)
        gcList.DataSource = _dtList
    End Sub

    Private Sub DoSch_TransAll()
        ' -1 (HQ with "(All)" picked) adds no branch condition. Any other value limits invoices to
        ' that bchid.
        Dim nBchid As Integer = GetBchFilter()
        Dim szWhere As String = ""
        ' lstPrm is a flat list of name, value pairs. @dtTo is midnight at the start of the day
        ' after the picked date, and the query uses "<", so the whole picked day counts. For
        ' example, a pick at 14:00 becomes next-day 00:00, which takes an invoice made at 23:59
        ' and excludes one made at 00:00 the next day. @ownbchid always uses the user's own branch
        ' for the TCst lookup, even when invoices come from another branch.
        Dim lstPrm As New List(Of Object) From {
            "@dtTo", dpTo.Value.Date.AddDays(1),
            "@ownbchid", gnBchid}
        If nBchid <> -1 Then
            szWhere &= " AND a.bchid=@bchid "
            lstPrm.AddRange({"@bchid", nBchid})
        End If
        Dim szCstWhere As String = ""
        If txtSch.Text.Trim <> "" Then
            szCstWhere = " AND (c.cstDispName like @sch OR c.cstCardNum like @sch) "
            ' Any doubled single quotes are turned back into one, because the text goes in as a
            ' parameter and not into the SQL string.
            lstPrm.AddRange({"@sch", mdSqlTSql.mdSQLMakeSearchString(txtSch.Text.Trim).Replace("''", "'")})
        End If

        ' Paid is what TTrnPym holds for each invoice, as in the balance report by transaction.
        Dim szSQL As String = " SELECT a.cstid, a.trnhdrRoundAmt, " &
                              "   (SELECT ISNULL(SUM(trnpymAmt),0) FROM TTrnPym WHERE bchid=a.bchid AND trnhdrid=a.trnhdrid) as trnhdrPaidAmt " &
                              " INTO #tmpInv FROM VTrnHdr as a " &
                              " WHERE a.trnhdrType=4 AND a.trnhdrVoidDate IS NULL AND a.trnhdrCreateDate<@dtTo " & szWhere & "; " &
                              " SELECT cstid, COUNT(*) as InvCount, SUM(trnhdrRoundAmt) as trnhdrRoundAmt, SUM(trnhdrPaidAmt) as trnhdrPaidAmt, " &
                              "   SUM(trnhdrRoundAmt-trnhdrPaidAmt) as trnhdrBalanceAmt " &
                              " INTO #tmpCst FROM #tmpInv GROUP BY cstid; " &
                              " SELECT t.cstid, c.cstDispName, c.cstCardNum, c.cstTel, t.InvCount, t.trnhdrRoundAmt, t.trnhdrPaidAmt, t.trnhdrBalanceAmt " &
                              " FROM #tmpCst as t LEFT JOIN TCst as c ON c.cstid=t.cstid AND c.bchid=@ownbchid " &
                              " WHERE t.trnhdrBalanceAmt<>0 " & szCstWhere &
                              " ORDER BY c.cstDispName; " &
                              " DROP TABLE #tmpInv; DROP TABLE #tmpCst; "

        ' The query runs in three steps. The first stores each invoice with its paid sum in
        ' #tmpInv. The second groups these per cstid into #tmpCst. The third joins the customer
        ' details and keeps only nonzero balances. The search text is applied after grouping, so
        ' it selects whole customers. For example, invoices of 100 and 50 with 100 and 20 paid
        ' give a count of 2, an amount of 150, paid of 120 and a balance of 30. If paid reached
        ' 150, the customer would drop out. Balances of +30 and -30 on two invoices also net to
        ' zero and drop out. The LEFT JOIN keeps a customer with no TCst row, with blank details.
        mdUtil.mdWait(True)
        ' Clear removes only the rows, so the columns and the grid binding stay.
        _dtList.Clear()
        mdSQLFillParam(szSQL, _dtList, lstPrm.ToArray())
        ' Uses the date as picked, not @dtTo, so the text shows the chosen day. It is set only
        ' once the fill has returned.
        _szSearching = "As At " & Format(dpTo.Value, "dd/MM/yyyy")
        mdUtil.mdWait(False)
    End Sub

    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        DoSch_TransAll()
    End Sub

    ''' <summary>
    ''' The report data: TCompany, the list as InvBalanceByCustList and one ReportInfo row. The list is a copy, so a
    ''' later search does not change a report already shown.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        ' Now is the database server's GETDATE(). UserLogon is added afterwards and given
        ' glUsrName on every TCompany row.
        mdSqlComm.mdSQLFillData(" Select *, GETDATE() as Now from TCompany ; ", ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"
        ds.Tables(0).Columns.Add("UserLogon", Type.GetType("System.String"))
        For Each drCmp As DataRow In ds.Tables(0).Rows
            drCmp("UserLogon") = glUsrName
        Next
        ds.Tables.Add(_dtList.Copy())
        ' The table names TCompany, InvBalanceByCustList and ReportInfo are what the report sees,
        ' in positions 0, 1 and 2.
        ds.Tables(1).TableName = "InvBalanceByCustList"
        Dim tbl As DataTable = ds.Tables.Add("ReportInfo")
        tbl.Columns.Add("SummaryReportName")
        tbl.Columns.Add("DetailReportName")
        tbl.Columns.Add("SearchingDate")
        ' The form caption fills both report-name columns.
        tbl.Rows.Add(Me.Text, Me.Text, _szSearching)
        Return ds
    End Function

    Private Sub btReportDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportDesign.Click
        ' The list has no columns before the first search.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptInvBalanceReportByCust, 0)
        If rptd.SelectReportid(dlgRptSelect.enumAction.Design) Then
            rptd.Run(ReportDataSet())
        End If
    End Sub

    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptInvBalanceReportByCust, 0)
        If rptd.SelectReportid(dlgRptSelect.enumAction.Print) Then
            ' The data set is built afresh for each print, so the preview shows the list as it
            ' stood when it was opened.
            Dim rpt As DevExpress.XtraReports.UI.XtraReport = rptd.LoadRpt
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview()
        End If
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        Dim dsXmlSto As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptInvBalanceReportByCust)
        ' Without a stored layout of this type there is nothing to manage.
        If dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As New dlgRptSelect
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptInvBalanceReportByCust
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
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
    End Sub

    Private Sub btExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExport.Click
        ' An empty list or no format picked exports nothing.
        If _dtList.Rows.Count = 0 Then Exit Sub
        Dim dlg As New SaveFileDialog
        dlg.RestoreDirectory = False
        ' The combo text picks the extension and file filter. An unknown or empty text leaves
        ' before the dialog opens.
        Select Case cbExport.Text
            Case "CSV" : dlg.DefaultExt = "*.csv" : dlg.Filter = "CSV File|*.csv"
            Case "PDF" : dlg.DefaultExt = "*.PDF" : dlg.Filter = "PDF File|*.PDF"
            Case "Text" : dlg.DefaultExt = "*.TXT" : dlg.Filter = "TXT File|*.TXT"
            Case "XLS" : dlg.DefaultExt = "*.XLS" : dlg.Filter = "XLS File|*.XLS"
            Case "XLSX" : dlg.DefaultExt = "*.XLSX" : dlg.Filter = "XLSX File|*.XLSX"
            Case Else : Exit Sub
        End Select
        ' The dialog is owned by this form's Owner. Cancel writes nothing.
        If dlg.ShowDialog(Me.Owner) = DialogResult.Cancel Then Exit Sub
        ' The same texts are matched a second time to choose the export call. A new format needs a
        ' case here, a case above and an item in InitExport.
        Select Case cbExport.Text
            ' The export comes from the grid control gcList, not from _dtList.
            Case "CSV" : gcList.ExportToCsv(dlg.FileName)
            Case "PDF" : gcList.ExportToPdf(dlg.FileName)
            Case "Text" : gcList.ExportToText(dlg.FileName)
            Case "XLS" : gcList.ExportToXls(dlg.FileName)
            Case "XLSX" : gcList.ExportToXlsx(dlg.FileName)
        End Select
    End Sub

End Class
