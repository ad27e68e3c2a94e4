' This form lists stock adjustment detail rows, filtered by branch, document date range and search
' text, in a read-only grid with quantity and amount totals, and it prints, designs, manages or
' exports reports from them. Load fills the branch picker when gnBchid is 9999 and calls InitList,
' which creates the shared _dtList, the grid helper and the export and date settings. A search
' runs DispDetail, which builds a WHERE clause, refills _dtList and records the searched dates.
' ReportDataSet then packs company data, a copy of _dtList and one info row for the designer or
' preview. Closing disposes the grid helper.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports XtraReport = DevExpress.XtraReports.UI.XtraReport

Public Class frmStoAdjustDetailList
    'Stock Adjustment by detail
    Private _dtList As DataTable
    ''' <summary>
    ''' Grid helper created in InitList for the "VStoAdtDtl" layout of gcList. The closing handler
    ''' disposes it and sets it to Nothing.
    ''' </summary>
    Private _gcClass As clsGcClass
    ''' <summary>
    ''' These hold the dates of the last search and are used only for the SearchingDate text in
    ''' ReportDataSet. Until a search runs, both keep the day the form was created.
    ''' </summary>
    Private _dateFrom As Date = Today
    Private _dateTo As Date = Today

    Private Sub frmStoAdjustDetailList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmStoAdjustDetailList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call mdUtil.mdEventLogging(Me, True)
        Call mdTools.mdChgCulture(Me, GetType(frmStoAdjustDetailList))
        ' The branch picker is filled and shown only when gnBchid equals 9999. For any other value
        ' it is hidden, and DispDetail always filters on gnBchid itself.
        If gnBchid = 9999 Then
            Dim ds As New DataSet
            Call mdSqlComm.mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; ", ds, False, Nothing)
            ' A row with id -1 is inserted at position 0 to give an "(All)" choice. DispDetail
            ' treats -1 as no branch filter.
            Dim dr As DataRow = ds.Tables(0).NewRow
            dr.Item("bchinfoid") = -1
            dr.Item("bchinfoCode") = "(All)"
            dr.Item("bchinfoName") = "(All)"
            ds.Tables(0).Rows.InsertAt(dr, 0)
            sluBch.Properties.DataSource = ds.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"
            Call clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            Call clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            ' The picker starts with gnBchid as its value. DispDetail filters on whatever value is
            ' selected unless it is -1.
            sluBch.EditValue = gnBchid
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If
        ' InitList must run here because every report and export handler reads _dtList.
        Call InitList()
        'report
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        ' Each report control is visible only when its bit is set in glUsrRptLevel. The label,
        ' combo and button for export share one bit, so they show or hide together.
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
    End Sub

    ''' <summary>
    ''' Indexing Tables(2) requires the first fill to return exactly two result sets. The company
    ''' query and the TCompany select become indexes 0 and 1, and the copy of _dtList lands at index
    ''' 2.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet

        Call mdSqlComm.mdSQLFillData(GetQuery.mdGetCompanyQuery() & " Select *, GETDATE() as Now, '" & mdDBUtil.mdSQLMkStr(glUsrName) & "' as UserLogon from TCompany ; " & vbCrLf, ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"
        ' A copy is added, so the report gets its own table holding the rows of the last search.
        ds.Tables.Add(_dtList.Copy())
        ds.Tables(2).TableName = "VStoAdtFull"
        '-----------------------------------info-----------------------------
        ds.Tables.Add("ReportInfo")
        ds.Tables("ReportInfo").Columns.Add("SummaryReportName")
        ds.Tables("ReportInfo").Columns.Add("DetailReportName")
        ds.Tables("ReportInfo").Columns.Add("SearchingDate")
        Dim rowReportInfo As DataRow = ds.Tables("ReportInfo").NewRow
        rowReportInfo("SummaryReportName") = "Summary Stock Adjustment Report"
        rowReportInfo("DetailReportName") = "Details Stock Adjustment Report"
        ' The dates come from _dateFrom and _dateTo, not from the pickers. Pickers changed without
        ' searching again still print the searched range.
        rowReportInfo("SearchingDate") = "From Date " + Format(_dateFrom, "dd/MM/yyyy") + " To " + Format(_dateTo, "dd/MM/yyyy")
        ds.Tables("ReportInfo").Rows.Add(rowReportInfo)

        Return ds
    End Function

    Private Sub btReportDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportDesign.Click
        ' _dtList has no columns until the first search fills it, so designing is refused before
        ' any search. A search with zero rows still has columns and passes.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptD As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockAdjustmentDetail, 0)
        If rptD.SelectReportid(dlgRptSelect.enumAction.Design) Then
            rptD.Run(ReportDataSet())
        End If
    End Sub

    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        ' This uses the same guard as design. Once a search has run, an empty result can still be
        ' previewed.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptD As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockAdjustmentDetail, 0)
        ' The chosen layout is loaded and bound to a freshly built data set each time, so the
        ' preview reflects the latest search.
        If rptD.SelectReportid(dlgRptSelect.enumAction.Print) Then
            Dim rpt As XtraReport = rptD.LoadRpt
            rpt.DataSource = ReportDataSet()
            DevExpress.XtraReports.UI.XtraReportPreviewExtensions.ShowPreview(rpt)
        End If
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        Dim ds As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptStockAdjustmentDetail)
        ' The manage dialog opens only when at least one stored report of this type exists.
        ' Otherwise the click does nothing.
        If ds.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As New dlgRptSelect
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptStockAdjustmentDetail
            dlg._dsXmlSto = ds
            dlg._Action = dlgRptSelect.enumAction.Manage
            dlg.ShowDialog(Me)
        End If
    End Sub

    Sub InitList()
        ' _dtList starts empty here. gcList binds to it only on the first search.
        _dtList = New DataTable
        _gcClass = New clsGcClass(gcList, Me.Name, "VStoAdtDtl", "", "")
        ' Sum footers are added only if the grid helper created these columns. Quantity shows up
        ' to four decimals, and line amount shows as currency with two.
        If gvList.Columns.ColumnByFieldName("stoadtdtlQty") IsNot Nothing Then _
            Call clsSQLColumn.SetSumColumnFooter(gvList, "stoadtdtlQty", "{0:##0.####}")
        If gvList.Columns.ColumnByFieldName("stoadtdtlLineAmt") IsNot Nothing Then _
            Call clsSQLColumn.SetSumColumnFooter(gvList, "stoadtdtlLineAmt", "{0:c2}")
        gvList.OptionsBehavior.Editable = False
        gvList.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        ' InitVal adds the export items without clearing them first, so InitList is meant to run
        ' once, from Load.
        Call InitVal()
    End Sub

    Private Sub InitVal()
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        ' The pickers use the same dd/MM/yyyy pattern as the SearchingDate text in the report.
        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"
    End Sub

    Private Sub DispDetail()
        Dim strSql As String
        Dim strWh As String = ""
        ' Each exit path resets the wait state, because the Finally block switches it off even
        ' after an error.
        Call mdUtil.mdWait(True)
        Try
            ' Rows with stoadthdrIsSync other than 0 are always excluded. strWh is therefore never
            ' empty after this line, and every later check adds " AND ".
            strWh += "stoadthdrIsSync=0"
            If gnBchid = 9999 Then
                ' Selecting "(All)" (-1) or nothing skips the branch condition, so all branches
                ' are searched.
                If sluBch.EditValue IsNot Nothing AndAlso sluBch.EditValue <> -1 Then
                    If strWh <> "" Then strWh += " AND "
                    strWh += "bchid=" & sluBch.EditValue
                End If
            Else
                If strWh <> "" Then strWh += " AND "
                strWh += "bchid=" & gnBchid
            End If
            ' The dates are stored before the query runs, so they change even if the query then
            ' fails.
            _dateFrom = dpFrom.Value
            _dateTo = dpTo.Value


            ' Clear removes the old rows but keeps the columns and the same table object, which
            ' stays bound to the grid.
            _dtList.Clear()
            If strWh <> "" Then strWh += " AND "
            ' The upper bound is one day after dpTo, so documents from any time on the To day are
            ' included. For example, From 01/03 and To 05/03 searches from 01/03 up to, but not
            ' including, 06/03.
            strWh += "stoadthdrDocDate >= " & mdDBUtil.mdSQLDateTime(dpFrom.Value, False) & " AND stoadthdrDocDate < " _
            & mdDBUtil.mdSQLDateTime(dpTo.Value.AddDays(1), False)
            ' A non-blank search text must match the reference document number, the reference
            ' number or the item code. Matching any one of the three keeps the row.
            If txtSchVal.Text.Trim <> "" Then
                If strWh <> "" Then strWh += " AND "
                strWh += " (stoadthdrRefDocNo LIKE '" & mdSqlTSql.mdSQLMakeSearchString(txtSchVal.Text.Trim) & "' OR "
                strWh += " stoadthdrRefNo LIKE '" & mdSqlTSql.mdSQLMakeSearchString(txtSchVal.Text.Trim) & "' OR "
                strWh += " stoitmCode LIKE '" & mdSqlTSql.mdSQLMakeSearchString(txtSchVal.Text.Trim) & "') "
            End If
            If strWh <> "" Then strWh = "WHERE " & strWh
            strSql = " SELECT * FROM VStoAdtDtl " & strWh
            Using cn As New clsSQLConn(mdConst.mdGetSQLConnectString(False))
                cn.FillData(strSql, _dtList, Nothing)
                ' The grid is bound only once. Later searches refill the same table in place.
                If gcList.DataSource Is Nothing Then gcList.DataSource = _dtList
            End Using
        Catch ex As Exception
            ' Failures are logged and shown to the user, and _dtList is left cleared or partly
            ' filled.
            Call clsCommon.LogException("frmStoAdjustDetailList.DispDetail.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            Call mdUtil.mdWait(False)
        End Try
    End Sub

    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        Call DispDetail()
    End Sub

    Private Sub btExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExport.Click
        ' Nothing happens if the last search returned no rows, or if the export combo holds no
        ' recognised format.
        If _dtList.Rows.Count <> 0 Then
            Dim dlgSave As New SaveFileDialog()
            If cbExport.Text = "CSV" Then
                dlgSave.RestoreDirectory = False
                dlgSave.DefaultExt = "*.csv"
                dlgSave.Filter = "CSV File|*.csv"
                ' A cancelled dialog skips the export. The grid is exported as it is currently
                ' shown, rather than straight from _dtList.
                Dim result As DialogResult = dlgSave.ShowDialog(Owner)
                If Not result = Windows.Forms.DialogResult.Cancel Then
                    Dim filepath As String = dlgSave.FileName
                    ' CSV, PDF, text, XLS and XLSX each follow the same steps and differ only in
                    ' file extension, filter and export call.
                    gcList.ExportToCsv(filepath)
                End If
            ElseIf cbExport.Text = "PDF" Then
                dlgSave.RestoreDirectory = False
                dlgSave.DefaultExt = "*.PDF"
                dlgSave.Filter = "PDF File|*.PDF"
                Dim result As DialogResult = dlgSave.ShowDialog(Owner)
                If Not result = Windows.Forms.DialogResult.Cancel Then
                    Dim filepath As String = dlgSave.FileName()
                    gcList.ExportToPdf(filepath)
                End If
            ElseIf cbExport.Text = "Text" Then
                dlgSave.RestoreDirectory = False
                dlgSave.DefaultExt = "*.TXT"
                dlgSave.Filter = "TXT File|*.TXT"
                Dim result As DialogResult = dlgSave.ShowDialog(Owner)
                If Not result = Windows.Forms.DialogResult.Cancel Then
                    Dim filepath As String = dlgSave.FileName()
                    gcList.ExportToText(filepath)
                End If
            ElseIf cbExport.Text = "XLS" Then
                dlgSave.RestoreDirectory = False
                dlgSave.DefaultExt = "*.XLS"
                dlgSave.Filter = "XLS File|*.XLS"
                Dim result As DialogResult = dlgSave.ShowDialog(Owner)
                If Not result = Windows.Forms.DialogResult.Cancel Then
                    Dim filepath As String = dlgSave.FileName()
                    gcList.ExportToXls(filepath)
                End If
            ElseIf cbExport.Text = "XLSX" Then
                dlgSave.RestoreDirectory = False
                dlgSave.DefaultExt = "*.XLSX"
                dlgSave.Filter = "XLSX File|*.XLSX"
                Dim result As DialogResult = dlgSave.ShowDialog(Owner)
                If Not result = Windows.Forms.DialogResult.Cancel Then
                    Dim filepath As String = dlgSave.FileName()
                    gcList.ExportToXlsx(filepath)
                End If
            End If
        End If

    End Sub
End Class
