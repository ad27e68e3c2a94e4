''' <summary>
''' Member point commission listing: the held-back shares of the point earnings (point types 7 and
''' 8, written with every earning of 100 points or more), per receipt, for a period.
''' </summary>
Public Class frmCustPoint_Commission

    ''' <summary>
    ''' Holds the commission rows of the last search plus the local TypeStr column, which survives
    ''' every Clear.
    ''' </summary>
    Private _dtList As DataTable
    Private _gcClass As clsGcClass
    ''' <summary>
    ''' Chosen once on load; the grid layout and every search use this same database.
    ''' </summary>
    Private _szConString As String
    ''' <summary>
    ''' Set only by a search, so a report made before one carries an empty searching date.
    ''' </summary>
    Private _szSearching As String = ""

    Private Sub frmCustPoint_Commission_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Dispose saves the column layout once; clearing the field keeps a second close from doing it again.
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmCustPoint_Commission_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmCustPoint_Commission))
        ' Must be set before InitList, which passes it to clsGcClass.
        _szConString = GetConString()
        ' The search starts on the current month up to today.
        dpFrom.Value = DateSerial(Today.Year, Today.Month, 1)
        dpTo.Value = Today
        InitList()
        InitExport()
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
        ' The checks run in order, and member sync wins over both branch tests. Example: branch 0
        ' with a sync merchant code and member sync off passes over both local cases and reads
        ' from the cloud. Branch 9999 without member sync reads locally.
        If mdUseSyncMember() Then Return mdGetCloudSvrSQLConnectString()
        If gnBchid = 9999 Then Return mdGetSQLConnectString(False)
        If gnBchid = 0 AndAlso gszSyncMchtCode = "" Then Return mdGetSQLConnectString(False)
        Return mdGetCloudSvrSQLConnectString()
    End Function

    Private Sub InitList()
        _dtList = New DataTable
        _dtList.Columns.Add("TypeStr", Type.GetType("System.String"))
        ' TypeStr is the only column built here; each search fills it in afterwards, because the
        ' query does not return it.
        clsDevEx.GridViewAddColumn(gvList, "TypeStr", mdTools.mdGetLangString(Me.Name, "Type", "Type"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        _gcClass = New clsGcClass(gcList, Me.Name, "VCstPoint", "", _szConString)
        For Each szCol As String In New String() {"cstpointDebit", "cstpointCredit"}
            ' A sum is added only when the view has a column for that field, so a missing one is
            ' skipped rather than failing. The format shows 1234.5 as 1,234.5 and 1000 as 1,000.
            If gvList.Columns.ColumnByFieldName(szCol) IsNot Nothing Then
                gvList.Columns(szCol).Summary.Add(DevExpress.Data.SummaryItemType.Sum, szCol, "{0:#,##0.##}")
            End If
        Next
        gcList.DataSource = _dtList
    End Sub

    Private Sub DoSch_TransAll()
        ' The range is half-open: the To date plus one day, with <, so every time of day on the To
        ' date is included. Example: From day 1 and To day 15 take rows from the midnight starting
        ' day 1 up to, but not including, the midnight starting day 16.
        Dim lstPrm As New List(Of Object) From {
            "@dtFrom", dpFrom.Value.Date,
            "@dtTo", dpTo.Value.Date.AddDays(1)}
        Dim szSQL As String = " SELECT * FROM VCstPoint WHERE cstpointType IN (7,8) " &
                              " AND cstpointCreateDate>=@dtFrom AND cstpointCreateDate<@dtTo "
        ' A blank box lists every member's commission rows in the range. Otherwise the text is
        ' matched against the card number or the receipt number.
        If txtMemberID.Text.Trim <> "" Then
            szSQL &= " AND (cstCardNum like @sch OR cstpointRcpNo like @sch) "
            ' Any doubled single quote in the built string is turned back into one, because the
            ' value goes in as a parameter, not into the SQL text.
            lstPrm.AddRange({"@sch", mdSqlTSql.mdSQLMakeSearchString(txtMemberID.Text.Trim).Replace("''", "'")})
        End If
        ' Rows created at the same moment list type 7 before type 8.
        szSQL &= " ORDER BY cstpointCreateDate, cstpointType "

        mdUtil.mdWait(True)
        ' Clear keeps the columns, so TypeStr is still there for the loop below.
        _dtList.Clear()
        mdSQLFillParamByConn(_szConString, szSQL, _dtList, lstPrm.ToArray())
        For Each dr As DataRow In _dtList.Rows
            ' Type 7 shows as Commission 1; any other type, which the WHERE limits to 8, shows as
            ' Commission 2.
            dr("TypeStr") = If(CInt(dr("cstpointType")) = 7, "Commission 1", "Commission 2")
        Next
        ' Uses the dates as picked, before the one-day shift above, so the report shows the To
        ' date the user chose.
        _szSearching = "From Date " & Format(dpFrom.Value, "dd/MM/yyyy") & " To " & Format(dpTo.Value, "dd/MM/yyyy")
        mdUtil.mdWait(False)
    End Sub

    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        DoSch_TransAll()
    End Sub

    ''' <summary>
    ''' The report data: TCompany, the list as CustPointCommissionList and one ReportInfo row. The list is a copy, so a
    ''' later search does not change a report already shown.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        mdSqlComm.mdSQLFillData(" Select *, GETDATE() as Now from TCompany ; ", ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"
        ds.Tables(0).Columns.Add("UserLogon", Type.GetType("System.String"))
        ' Each company row gets the logged-on user's name for the report.
        For Each drCmp As DataRow In ds.Tables(0).Rows
            drCmp("UserLogon") = glUsrName
        Next
        ds.Tables.Add(_dtList.Copy())
        ds.Tables(1).TableName = "CustPointCommissionList"
        Dim tbl As DataTable = ds.Tables.Add("ReportInfo")
        tbl.Columns.Add("SummaryReportName")
        tbl.Columns.Add("DetailReportName")
        tbl.Columns.Add("SearchingDate")
        ' The form's title names both the summary and the detail report.
        tbl.Rows.Add(Me.Text, Me.Text, _szSearching)
        Return ds
    End Function

    Private Sub btReportDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportDesign.Click
        ' The list has no columns before the first search.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptCustPointCommissionList, 0)
        ' The designer opens only when a layout was picked in the selection dialog.
        If rptd.SelectReportid(dlgRptSelect.enumAction.Design) Then
            rptd.Run(ReportDataSet())
        End If
    End Sub

    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptCustPointCommissionList, 0)
        If rptd.SelectReportid(dlgRptSelect.enumAction.Print) Then
            Dim rpt As DevExpress.XtraReports.UI.XtraReport = rptd.LoadRpt
            ' The data set is built again on each print, so it carries the list as it stands at
            ' that moment.
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview()
        End If
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        Dim dsXmlSto As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptCustPointCommissionList)
        ' Without a stored layout of this type there is nothing to manage.
        If dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            ' The dialog gets the layouts already loaded above, so it does not read them again.
            Dim dlg As New dlgRptSelect
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptCustPointCommissionList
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
        ' The editor cannot be typed in, so cbExport.Text is one of the five items or empty.
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
    End Sub

    Private Sub btExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExport.Click
        ' An empty list or no format picked exports nothing.
        If _dtList.Rows.Count = 0 Then Exit Sub
        Dim dlg As New SaveFileDialog
        dlg.RestoreDirectory = False
        ' This first match only sets up the dialog; an empty choice leaves before any dialog
        ' opens.
        Select Case cbExport.Text
            Case "CSV" : dlg.DefaultExt = "*.csv" : dlg.Filter = "CSV File|*.csv"
            Case "PDF" : dlg.DefaultExt = "*.PDF" : dlg.Filter = "PDF File|*.PDF"
            Case "Text" : dlg.DefaultExt = "*.TXT" : dlg.Filter = "TXT File|*.TXT"
            Case "XLS" : dlg.DefaultExt = "*.XLS" : dlg.Filter = "XLS File|*.XLS"
            Case "XLSX" : dlg.DefaultExt = "*.XLSX" : dlg.Filter = "XLSX File|*.XLSX"
            Case Else : Exit Sub
        End Select
        If dlg.ShowDialog(Me.Owner) = DialogResult.Cancel Then Exit Sub
        ' The file is written through gcList, so the export follows the grid, including the
        ' computed TypeStr column, rather than reading _dtList itself.
        Select Case cbExport.Text
            Case "CSV" : gcList.ExportToCsv(dlg.FileName)
            Case "PDF" : gcList.ExportToPdf(dlg.FileName)
            Case "Text" : gcList.ExportToText(dlg.FileName)
            Case "XLS" : gcList.ExportToXls(dlg.FileName)
            Case "XLSX" : gcList.ExportToXlsx(dlg.FileName)
        End Select
    End Sub

End Class
