''' <summary>
''' Monthly totals, per company, of the two shares held back from the member point earnings: type 7
''' goes to HQ and type 8 to the branch that made the sale.
''' </summary>
Public Class frmC2B_MonthlyPointAmtList

    ''' <summary>
    ''' Holds one row per company and month. Its columns are fixed in InitList before any search.
    ''' </summary>
    Private _dtList As DataTable
    ''' <summary>
    ''' Chosen once at load by GetConString. A later change to the sync settings only takes effect
    ''' when the form is opened again.
    ''' </summary>
    Private _szConString As String
    ''' <summary>
    ''' Holds the searched months for the report. It is empty before the first search.
    ''' </summary>
    Private _szSearching As String = ""

    Private Sub frmC2B_MonthlyPointAmtList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmC2B_MonthlyPointAmtList))
        _szConString = GetConString()
        ' The search starts on the current year.
        dpFrom.Value = DateSerial(Today.Year, 1, 1)
        dpTo.Value = Today
        ' Only month and year show in the pickers. The day still in their values is dropped when
        ' the search rounds both ends to the first of the month.
        dpFrom.CustomFormat = "MM/yyyy"
        dpTo.CustomFormat = "MM/yyyy"
        ' InitList binds the grid and InitExport fills the format box.
        InitList()
        InitExport()
        ' Manage, design and export each have their own bit in glUsrRptLevel, while print is not
        ' gated.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
    End Sub

    ''' <summary>
    ''' Member points are kept in the cloud database when members are synced and at a branch; HQ and
    ''' a shop without a sync merchant keep them locally.
    ''' </summary>
    Private Function GetConString() As String
        ' The tests run in order and the first match wins. With member sync on, the cloud server
        ' is used. Otherwise gnBchid 9999 uses the local server, and gnBchid 0 does too while
        ' gszSyncMchtCode is empty. gnBchid 0 with a merchant code, and any other gnBchid, use the
        ' cloud server.
        If mdUseSyncMember() Then Return mdGetCloudSvrSQLConnectString()
        If gnBchid = 9999 Then Return mdGetSQLConnectString(False)
        If gnBchid = 0 AndAlso gszSyncMchtCode = "" Then Return mdGetSQLConnectString(False)
        Return mdGetCloudSvrSQLConnectString()
    End Function

    Private Sub InitList()
        _dtList = New DataTable
        ' MonthStr is filled in after each search from nYear and nMonth. Those two have no grid
        ' column here but stay in the table and in the report copy.
        _dtList.Columns.Add("MonthStr", Type.GetType("System.String"))
        _dtList.Columns.Add("nYear", Type.GetType("System.Int32"))
        _dtList.Columns.Add("nMonth", Type.GetType("System.Int32"))
        _dtList.Columns.Add("bchinfoName", Type.GetType("System.String"))
        _dtList.Columns.Add("HQPoint", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("BranchPoint", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("TotalPoint", Type.GetType("System.Decimal"))
        clsDevEx.GridViewAddColumn(gvList, "MonthStr", mdTools.mdGetLangString(Me.Name, "Month", "Month"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "bchinfoName", mdTools.mdGetLangString(Me.Name, "Company", "Company"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        ' The three point columns get a Sum footer and the format #,##0.##;-#,##0.##, so 1234.5
        ' shows as 1,234.5 and -12 as -12.
        clsDevEx.GridViewAddColumn(gvList, "HQPoint", mdTools.mdGetLangString(Me.Name, "HQPoint", "HQ Point"), True, False, "#,##0.##;-#,##0.##", DevExpress.Data.SummaryItemType.Sum, True)
        clsDevEx.GridViewAddColumn(gvList, "BranchPoint", mdTools.mdGetLangString(Me.Name, "BranchPoint", "Branch Point"), True, False, "#,##0.##;-#,##0.##", DevExpress.Data.SummaryItemType.Sum, True)
        clsDevEx.GridViewAddColumn(gvList, "TotalPoint", mdTools.mdGetLangString(Me.Name, "TotalPoint", "Total Point"), True, False, "#,##0.##;-#,##0.##", DevExpress.Data.SummaryItemType.Sum, True)
        gcList.DataSource = _dtList
    End Sub

    Private Sub DoSch_TransAll()
        ' Each row is one company in one month, with debit minus credit summed per type. Debit 10
        ' and credit 2 of type 7 plus debit 5 of type 8 give HQPoint 8 and BranchPoint 5. The
        ' WHERE keeps only types 7 and 8, so TotalPoint equals HQPoint plus BranchPoint, 13 here.
        ' A month with no such entry for a company has no row.
        Dim szSQL As String = " SELECT DATEPART(year, cstpointCreateDate) as nYear, DATEPART(month, cstpointCreateDate) as nMonth, bchinfoName, " &
                              "   SUM(CASE WHEN cstpointType=7 THEN cstpointDebit-cstpointCredit ELSE 0 END) as HQPoint, " &
                              "   SUM(CASE WHEN cstpointType=8 THEN cstpointDebit-cstpointCredit ELSE 0 END) as BranchPoint, " &
                              "   SUM(cstpointDebit-cstpointCredit) as TotalPoint " &
                              " FROM VCstPoint " &
                              " WHERE cstpointType IN (7,8) AND cstpointCreateDate>=@dtFrom AND cstpointCreateDate<@dtTo " &
                              " GROUP BY DATEPART(year, cstpointCreateDate), DATEPART(month, cstpointCreateDate), bchinfoName " &
                              " ORDER BY nYear, nMonth, bchinfoName "
        mdUtil.mdWait(True)
        ' Clearing first keeps each search from adding to the rows of the last one.
        _dtList.Clear()
        ' Both ends are rounded to whole months. From any day in March and To any day in May
        ' become at or after the 1st of March and before the 1st of June, so all of May counts.
        ' The query runs on _szConString, not the default connection.
        mdSQLFillParamByConn(_szConString, szSQL, _dtList, "@dtFrom", DateSerial(dpFrom.Value.Year, dpFrom.Value.Month, 1),
                             "@dtTo", DateSerial(dpTo.Value.Year, dpTo.Value.Month, 1).AddMonths(1))
        For Each dr As DataRow In _dtList.Rows
            ' nMonth 3 becomes the year, a dash and 03. The two-digit month keeps the texts in
            ' date order.
            dr("MonthStr") = Format(DateSerial(CInt(dr("nYear")), CInt(dr("nMonth")), 1), "yyyy-MM")
        Next
        ' Shows months only, as picked in the pickers.
        _szSearching = "From " & Format(dpFrom.Value, "MM/yyyy") & " To " & Format(dpTo.Value, "MM/yyyy")
        mdUtil.mdWait(False)
    End Sub

    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        DoSch_TransAll()
    End Sub

    ''' <summary>
    ''' The report data: TCompany, the list as MonthlyPointAmtList and one ReportInfo row. The list is a copy, so a
    ''' later search does not change a report already shown.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        ' The company row comes from the default connection, while the points came from
        ' _szConString. Its single table sits at position 0, so the list copy lands at position 1.
        mdSqlComm.mdSQLFillData(" Select *, GETDATE() as Now from TCompany ; ", ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"
        ds.Tables(0).Columns.Add("UserLogon", Type.GetType("System.String"))
        For Each drCmp As DataRow In ds.Tables(0).Rows
            drCmp("UserLogon") = glUsrName
        Next
        ds.Tables.Add(_dtList.Copy())
        ds.Tables(1).TableName = "MonthlyPointAmtList"
        Dim tbl As DataTable = ds.Tables.Add("ReportInfo")
        tbl.Columns.Add("SummaryReportName")
        tbl.Columns.Add("DetailReportName")
        tbl.Columns.Add("SearchingDate")
        tbl.Rows.Add(Me.Text, Me.Text, _szSearching)
        Return ds
    End Function

    Private Sub btReportDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportDesign.Click
        ' The list has no columns before the first search.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptC2BMonthlyPointAmtList, 0)
        If rptd.SelectReportid(dlgRptSelect.enumAction.Design) Then
            rptd.Run(ReportDataSet())
        End If
    End Sub

    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        ' InitList gives the table its columns at load, so this test never stops here. Even an
        ' empty list goes to the preview.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptC2BMonthlyPointAmtList, 0)
        If rptd.SelectReportid(dlgRptSelect.enumAction.Print) Then
            Dim rpt As DevExpress.XtraReports.UI.XtraReport = rptd.LoadRpt
            ' A fresh data set is built for each preview.
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview()
        End If
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        Dim dsXmlSto As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptC2BMonthlyPointAmtList)
        ' Without a stored layout of this type there is nothing to manage.
        If dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As New dlgRptSelect
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptC2BMonthlyPointAmtList
            dlg._dsXmlSto = dsXmlSto
            dlg._Action = dlgRptSelect.enumAction.Manage
            dlg.ShowDialog(Me)
        End If
    End Sub

    Private Sub InitExport()
        ' These texts are matched in btExport_Click.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        ' With text editing off, cbExport.Text is one of the five entries or empty, and an empty
        ' choice ends btExport_Click.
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
        If dlg.ShowDialog(Me.Owner) = DialogResult.Cancel Then Exit Sub
        Select Case cbExport.Text
            ' The file is written from the grid control gcList, whose columns are the five added
            ' in InitList.
            Case "CSV" : gcList.ExportToCsv(dlg.FileName)
            Case "PDF" : gcList.ExportToPdf(dlg.FileName)
            Case "Text" : gcList.ExportToText(dlg.FileName)
            Case "XLS" : gcList.ExportToXls(dlg.FileName)
            Case "XLSX" : gcList.ExportToXlsx(dlg.FileName)
        End Select
    End Sub

End Class
