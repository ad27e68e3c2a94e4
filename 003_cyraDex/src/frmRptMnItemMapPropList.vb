''' <summary>
''' Menu items with the properties mapped to them (TMapItmProp) and the property prices, by
''' department. Items without a property are listed too on request.
''' </summary>
Public Class frmRptMnItemMapPropList

    ''' <summary>
    ''' Bound to gcList in InitList, filled in place by each search and copied into the report data;
    ''' it has no columns until the first search.
    ''' </summary>
    Private _dtList As DataTable
    ''' <summary>
    ''' The "As At dd/MM/yyyy" stamp of the last search; it stays empty until a search runs and
    ''' feeds ReportInfo.SearchingDate.
    ''' </summary>
    Private _szSearching As String = ""

    Private Sub frmRptMnItemMapPropList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmRptMnItemMapPropList))
        InitDept()
        InitList()
        InitExport()
        ' Managing and designing layouts each need their own bit in glUsrRptLevel, and the export
        ' controls need the export bit.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
    End Sub

    ''' <summary>
    ''' The department picker; "(All)" (0) leaves the department out of the filter.
    ''' </summary>
    Private Sub InitDept()
        Dim dtKtn As New DataTable
        ' Only active departments of the current branch are offered, sorted by name.
        mdSQLFillParam(" SELECT ktnid, ktnName FROM TKitchen WHERE bchid=@bchid AND ktnActive=1 ORDER BY ktnName ", dtKtn, "@bchid", gnBchid)
        Dim dr As DataRow = dtKtn.NewRow
        dr("ktnid") = 0
        dr("ktnName") = "(All)"
        ' The (All) row at index 0 is the first and default entry.
        dtKtn.Rows.InsertAt(dr, 0)
        cbKtn.DataSource = dtKtn
        cbKtn.DisplayMember = "ktnName"
        cbKtn.ValueMember = "ktnid"
    End Sub

    Private Sub InitList()
        _dtList = New DataTable
        clsDevEx.GridViewAddColumn(gvList, "ktnName", mdTools.mdGetLangString(Me.Name, "Department", "Department"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "mnitmPLU", mdTools.mdGetLangString(Me.Name, "PLU", "PLU"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "mnitmName", mdTools.mdGetLangString(Me.Name, "MenuItem", "Menu Item"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "mnpropName", mdTools.mdGetLangString(Me.Name, "Property", "Property"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        ' The price shows two decimals with thousands separators: 1234.5 shows as 1,234.50 and -3
        ' as -3.00.
        clsDevEx.GridViewAddColumn(gvList, "mnpropPrice", mdTools.mdGetLangString(Me.Name, "Price", "Price"), True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.None, True)
        gcList.DataSource = _dtList
    End Sub

    Private Sub DoSch_TransAll()
        ' Parameters are kept as name, value pairs, starting with the branch.
        Dim lstPrm As New List(Of Object) From {"@bchid", gnBchid}
        ' With ckAllItem checked the join to TMapItmProp is LEFT, so an item without properties
        ' still gives one row with an empty property and price; otherwise INNER keeps mapped items
        ' only. An item with four properties gives four rows, and each join also matches bchid.
        Dim szSQL As String = " SELECT k.ktnName, m.mnitmid, m.mnitmPLU, m.mnitmName, p.mnpropName, p.mnpropPrice " &
                              " FROM TMnItem m " & If(ckAllItem.Checked, "LEFT", "INNER") & " JOIN TMapItmProp map ON map.mnitmid=m.mnitmid AND map.bchid=m.bchid " &
                              "   LEFT JOIN TMnProp p ON p.mnpropid=map.mnpropid AND p.bchid=map.bchid " &
                              "   LEFT JOIN TKitchen k ON k.ktnid=m.ktnid AND k.bchid=m.bchid " &
                              " WHERE m.bchid=@bchid "
        ' SelectedValue is Nothing before binding and 0 for (All); both skip the department
        ' condition.
        If cbKtn.SelectedValue IsNot Nothing AndAlso CInt(cbKtn.SelectedValue) <> 0 Then
            szSQL &= " AND m.ktnid=@ktnid "
            lstPrm.AddRange({"@ktnid", CInt(cbKtn.SelectedValue)})
        End If
        If txtSch.Text.Trim <> "" Then
            ' An item without properties has a NULL property name, so it matches only by item name
            ' or PLU.
            szSQL &= " AND (m.mnitmName like @sch OR m.mnitmPLU like @sch OR p.mnpropName like @sch) "
            ' The single @sch value serves all three LIKE tests; doubled single quotes from
            ' mdSQLMakeSearchString are folded back to one as the text goes in as a parameter.
            lstPrm.AddRange({"@sch", mdSqlTSql.mdSQLMakeSearchString(txtSch.Text.Trim).Replace("''", "'")})
        End If
        ' Within a department and item name, properties follow mnpropIndex.
        szSQL &= " ORDER BY k.ktnName, m.mnitmName, p.mnpropIndex "

        mdUtil.mdWait(True)
        ' Clear keeps the columns from the first fill, so the grid's column set stays fixed
        ' afterwards.
        _dtList.Clear()
        mdSQLFillParam(szSQL, _dtList, lstPrm.ToArray())
        ' The stamp records when the search ran, not when a report is printed.
        _szSearching = "As At " & Format(Now, "dd/MM/yyyy")
        mdUtil.mdWait(False)
    End Sub

    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        DoSch_TransAll()
    End Sub

    ''' <summary>
    ''' The report data: TCompany, the list as MenuItemsMapPropList and one ReportInfo row. The list is a copy, so a
    ''' later search does not change a report already shown.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        ' The company rows carry the database server's current time as Now.
        mdSqlComm.mdSQLFillData(" Select *, GETDATE() as Now from TCompany ; ", ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"
        ' Each company row gets the logged-on user name as UserLogon.
        ds.Tables(0).Columns.Add("UserLogon", Type.GetType("System.String"))
        For Each drCmp As DataRow In ds.Tables(0).Rows
            drCmp("UserLogon") = glUsrName
        Next
        ds.Tables.Add(_dtList.Copy())
        ds.Tables(1).TableName = "MenuItemsMapPropList"
        Dim tbl As DataTable = ds.Tables.Add("ReportInfo")
        tbl.Columns.Add("SummaryReportName")
        tbl.Columns.Add("DetailReportName")
        tbl.Columns.Add("SearchingDate")
        ' Both report names are the form's caption.
        tbl.Rows.Add(Me.Text, Me.Text, _szSearching)
        Return ds
    End Function

    Private Sub btReportDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportDesign.Click
        ' The list has no columns before the first search.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The designer is opened for the menu-item property layout type.
        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptMenuItemsMapPropList, 0)
        ' The designer runs only when a layout is chosen in the selection dialog.
        If rptd.SelectReportid(dlgRptSelect.enumAction.Design) Then
            rptd.Run(ReportDataSet())
        End If
    End Sub

    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        ' Only missing columns block printing, so a search with no hits still previews a report
        ' with an empty list.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptMenuItemsMapPropList, 0)
        If rptd.SelectReportid(dlgRptSelect.enumAction.Print) Then
            Dim rpt As DevExpress.XtraReports.UI.XtraReport = rptd.LoadRpt
            ' The data is attached to the loaded layout before the preview opens.
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview()
        End If
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        ' The stored layouts of this report type are read first, so an empty set opens no dialog.
        Dim dsXmlSto As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptMenuItemsMapPropList)
        ' Without a stored layout of this type there is nothing to manage.
        If dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As New dlgRptSelect
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptMenuItemsMapPropList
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
        ' With the text editor disabled only these five texts can be chosen.
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
    End Sub

    Private Sub btExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExport.Click
        ' An empty list or no format picked exports nothing.
        If _dtList.Rows.Count = 0 Then Exit Sub
        Dim dlg As New SaveFileDialog
        dlg.RestoreDirectory = False
        ' The chosen text sets the extension and filter here and picks the export method after the
        ' dialog; any other text returns before any dialog opens.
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
            ' The export writes the grid's view of the rows to the chosen file.
            Case "CSV" : gcList.ExportToCsv(dlg.FileName)
            Case "PDF" : gcList.ExportToPdf(dlg.FileName)
            Case "Text" : gcList.ExportToText(dlg.FileName)
            Case "XLS" : gcList.ExportToXls(dlg.FileName)
            Case "XLSX" : gcList.ExportToXlsx(dlg.FileName)
        End Select
    End Sub

End Class
