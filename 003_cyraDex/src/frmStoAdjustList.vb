' Lists stock adjustment headers for a date range, optionally narrowed to one branch, and lets the
' user open, add, copy, export or report on them. The branch picker only appears when gnBchid is
' 9999; any other login is fixed to its own gnBchid. A search calls DispDetail(0), which refills
' _dtList and records the searched dates in _dateFrom/_dateTo. After a dialog returns OK,
' DispDetail(id) refreshes just that header. ReportDataSet builds on _dtList and those stored
' dates, so reports reflect the last search rather than the current picker values.
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraGrid.Views.Grid

Public Class frmStoAdjustList
    ''' <summary>
    ''' Grid data source, filled in place by DispDetail. It has no columns until the first fill, and
    ''' the print and design handlers use that to refuse to run.
    ''' </summary>
    Dim _dtList As DataTable
    Dim _gcClass As clsGcClass
    ''' <summary>
    ''' Range of the last search, copied from the pickers by DispDetail(0). Until a search runs,
    ''' both stay at today.
    ''' </summary>
    Dim _dateFrom As Date = Today
    Dim _dateTo As Date = Today

    Private Sub frmStoAdjustList_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'Dispose GcClass
        If Not _gcClass Is Nothing Then _gcClass.Dispose() : _gcClass = Nothing
    End Sub

    Private Sub frmStoAdjustList_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)

        mdTools.mdChgCulture(Me, GetType(frmStoAdjustList))

        ' Branch selection is offered only for the 9999 login; other logins hide the picker and
        ' never read it.
        If gnBchid = 9999 Then
            Dim ds As New DataSet
            mdSqlComm.mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; ", ds, False, Nothing)

            ' A synthetic row with id -1 is put first as "(All)"; ReportDataSet and DispDetail
            ' treat -1 as "no branch filter".
            Dim dr As DataRow = ds.Tables(0).NewRow
            dr("bchinfoid") = -1
            dr("bchinfoCode") = "(All)"
            dr("bchinfoName") = "(All)"
            ds.Tables(0).Rows.InsertAt(dr, 0)

            sluBch.Properties.DataSource = ds.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)

            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            sluBch.EditValue = gnBchid
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If

        InitList()
        InitVal()

        ' Each control tests one bit of glUsrRptLevel. The export label, combo and button share
        ' the same bit, so they appear or hide together.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
    End Sub

    ''' <summary>
    ''' Builds the report data under fixed table names: TCompany, VStoAdtDtl, VStoAdtHdr and
    ''' ReportInfo. Their order in ds.Tables is relied on by the index-based renaming below.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        Dim sSQL As String = ""
        Dim sSQLWhere As String = ""
        Dim sBchWhere As String = ""
        ' where value

        sSQLWhere = sSQLWhere & "Where stoadthdrDocDate >= " & mdDBUtil.mdSQLDateTime(_dateFrom, False) & " AND stoadthdrDocDate < " & mdDBUtil.mdSQLDateTime(_dateTo.AddDays(1), False)

        ' The branch and sync filter is applied while copying VStoAdtDtl into the temp table. The
        ' date filter is applied when reading it back.
        If gnBchid = 9999 Then ' for Biz
            If sluBch.EditValue <> -1 Then
                sBchWhere += " WHERE stoadthdrIsSync=0 AND bchid=" & sluBch.EditValue
            Else
                sBchWhere += " WHERE stoadthdrIsSync=0"
            End If
        ElseIf gnBchid <> 9999 Then ' for Branch connect to biz live with branch server
            sBchWhere += " WHERE stoadthdrIsSync=0 AND bchid=" & gnBchid
        End If

        ' SQL
        sSQL += " IF OBJECT_ID('tempdb..#tmpStocAdj', 'U') IS NOT NULL DROP TABLE #tmpStocAdj; " & vbCrLf
        ' Single quotes in the user name are doubled so it stays inside the SQL string literal.
        sSQL += " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbCrLf
        sSQL += " SELECT * into #tmpStocAdj from VStoAdtDtl " & sBchWhere & vbCrLf
        sSQL += " SELECT * from #tmpStocAdj " & sSQLWhere & vbCrLf
        sSQL += " DROP TABLE #tmpStocAdj " & vbCrLf

        ' Of the four statements, only the company select and the final select return rows. They
        ' become tables 0 and 1 in that order.
        mdSqlComm.mdSQLFillData(sSQL, ds, False, Nothing)

        ds.Tables(0).TableName = "TCompany"
        ds.Tables(1).TableName = "VStoAdtDtl" ' tbl in xsd template
        ' The header table is a copy of the grid list rather than a new query, so it holds
        ' whatever rows the last search or refresh left there.
        ds.Tables.Add(_dtList.Copy())
        ds.Tables(2).TableName = "VStoAdtHdr" ' tbl in xsd template

        Dim tbl As DataTable = ds.Tables.Add("ReportInfo")
        tbl.Columns.Add("SummaryReportName")
        tbl.Columns.Add("DetailReportName")
        tbl.Columns.Add("SearchingDate")

        Dim dr As DataRow = tbl.NewRow
        dr("SummaryReportName") = "Summary Stock Adjustment Report"
        dr("DetailReportName") = "Details Stock Adjustment Report"
        ' The caption uses the stored search dates in the same dd/MM/yyyy form as the pickers.
        dr("SearchingDate") = "From Date " & Format(_dateFrom, "dd/MM/yyyy") & " To " & Format(_dateTo, "dd/MM/yyyy")
        tbl.Rows.Add(dr)

        Return ds
    End Function

    Private Sub btReportDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportDesign.Click
        ' A column-less _dtList means no search has run yet, so there is nothing to bind the
        ' designer to.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockAdjustment, 0)
        ' The report data is built only after the user has picked a report to design.
        If rptd.SelectReportid(dlgRptSelect.enumAction.Design) = True Then
            rptd.Run(ReportDataSet)
        End If
    End Sub

    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockAdjustment, 0)
        If rptd.SelectReportid(dlgRptSelect.enumAction.Print) = True Then
            ' The report is loaded first and then given a freshly built data set before the
            ' preview opens.
            Dim rpt As DevExpress.XtraReports.UI.XtraReport = rptd.LoadRpt
            rpt.DataSource = ReportDataSet()
            DevExpress.XtraReports.UI.XtraReportPreviewExtensions.ShowPreview(rpt)
        End If
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        ' The management dialog opens only when at least one stored stock adjustment report
        ' exists.
        Dim dsXmlSto As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptStockAdjustment)
        If dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            Dim frm As New dlgRptSelect
            frm._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptStockAdjustment
            frm._dsXmlSto = dsXmlSto
            frm._Action = dlgRptSelect.enumAction.Manage
            frm.ShowDialog(Me)
        End If
    End Sub

    Sub InitList()
        _dtList = New DataTable
        ' The grid helper is tied to gcList and the VStoAdtHdr view. FormClosing disposes it.
        _gcClass = New clsGcClass(gcList, Me.Name, "VStoAdtHdr", "", "")
        gvList.OptionsBehavior.Editable = False
    End Sub
    ''' <summary>
    ''' The context menu opens only over a data row. That row is focused first, so menu items such
    ''' as New Copy read the row under the cursor.
    ''' </summary>
    Private Sub gvList_ShowGridMenu(ByVal sender As Object, ByVal e As PopupMenuShowingEventArgs) Handles gvList.PopupMenuShowing
        Dim view As GridView = CType(sender, GridView)
        Dim info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = view.CalcHitInfo(e.Point)
        If info.InRow Then
            view.FocusedRowHandle = info.RowHandle
            cmsGrid.Show(view.GridControl, e.Point)
        End If
    End Sub
    Private Sub InitVal()
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor

        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"

        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"
    End Sub
    ''' <summary>
    ''' With nId = 0, reloads the whole list for the picker dates. With a non-zero nId, re-reads
    ''' only that header and replaces its old row in _dtList.
    ''' </summary>
    Private Sub DispDetail(ByVal nId As Integer)
        Dim sSQL As String
        Dim sWhere As String = ""

        sWhere += "stoadthdrIsSync=0"

        If gnBchid = 9999 Then
            ' A Nothing or -1 branch value adds no bchid condition, which lists all branches.
            If Not (sluBch.EditValue Is Nothing) AndAlso sluBch.EditValue <> -1 Then
                If sWhere <> "" Then sWhere += " AND "
                sWhere += "bchid=" & sluBch.EditValue
            End If
        Else
            If sWhere <> "" Then sWhere += " AND "
            sWhere += "bchid=" & gnBchid
        End If

        If nId <> 0 Then
            If sWhere <> "" Then sWhere += " AND "
            ' The id is combined with the branch filter built above, so the query returns at most
            ' the matching header.
            sWhere += "stoadthdrid=" & nId & " AND bchid=" & gnBchid
        Else
            ' Only the search path stores the picker dates and empties the list. The single-row
            ' path keeps the other rows in place.
            _dateFrom = dpFrom.Value
            _dateTo = dpTo.Value
            _dtList.Clear()
            If sWhere <> "" Then sWhere += " AND "
            sWhere += "stoadthdrDocDate >= " & mdDBUtil.mdSQLDateTime(dpFrom.Value, False) & " AND stoadthdrDocDate < " & mdDBUtil.mdSQLDateTime(dpTo.Value.AddDays(1), False)
        End If
        If sWhere <> "" Then sWhere = "WHERE " & sWhere

        sSQL = " SELECT * FROM  VStoAdtHdr " + sWhere

        ' The old copy of the header is removed before the fill so it is not listed twice. A new
        ' record has no match, so nothing is removed and the fill appends it. Only the first match
        ' is removed.
        If nId <> 0 Then
            For i As Integer = 0 To _dtList.Rows.Count - 1
                If _dtList.Rows(i)("stoadthdrid") = nId AndAlso _dtList.Rows(i)("bchid") = gnBchid Then
                    _dtList.Rows.RemoveAt(i)
                    Exit For
                End If
            Next
        End If
        mdSqlComm.mdSQLFillData(sSQL, _dtList, False, Nothing)
        ' The grid is bound once. Later fills change the same DataTable, which the bound grid
        ' shows without rebinding.
        If gcList.DataSource Is Nothing Then gcList.DataSource = _dtList
    End Sub
    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        DispDetail(0)

    End Sub

    Private Sub btAddRecv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAddRecv.Click
        Dim nId As Integer = 0
        ' Id 0 opens the dialog for a new document. On OK, the dialog writes back the saved id,
        ' and only that row is loaded.
        Dim nRefBchid As Integer = gnBchid
        Dim frm As New dlgStoAdjInfo
        frm._nId = nId
        frm._nRefBchid = nRefBchid
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            nId = frm._nId
            DispDetail(nId)
        End If
    End Sub

    Private Sub btView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btView.Click
        ' Only the first selected row is used. Its id and branch identify the document to open.
        If gvList.SelectedRowsCount = 0 Then Exit Sub
        Dim drow As DataRow = gvList.GetDataRow(gvList.GetSelectedRows(0))
        Dim nId As Integer = drow("stoadthdrid")
        Dim nRefBchid As Integer = drow("bchid")

        Dim frm As New dlgStoAdjInfo
        frm._nId = nId
        frm._nRefBchid = nRefBchid
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            nId = frm._nId
            DispDetail(nId)
        End If
    End Sub


    Private Sub btExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExport.Click
        ' An empty list exports nothing. The format is chosen by the combo text, and a blank or
        ' unknown text does nothing.
        If _dtList.Rows.Count = 0 Then Exit Sub

        Dim saveFileDialog1 As New SaveFileDialog
        If cbExport.Text = "CSV" Then
            saveFileDialog1.RestoreDirectory = False
            saveFileDialog1.DefaultExt = "*.csv"
            saveFileDialog1.Filter = "CSV File|*.csv"
            ' Cancelling the save dialog skips the export. Each export writes the grid's current
            ' view of the data to the chosen file.
            If saveFileDialog1.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                Dim exportFilePath As String = saveFileDialog1.FileName
                gcList.ExportToCsv(exportFilePath)
                Exit Sub
            End If
        ElseIf cbExport.Text = "PDF" Then
            saveFileDialog1.RestoreDirectory = False
            saveFileDialog1.DefaultExt = "*.PDF"
            saveFileDialog1.Filter = "PDF File|*.PDF"
            If saveFileDialog1.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                Dim exportFilePath As String = saveFileDialog1.FileName
                gcList.ExportToPdf(exportFilePath)
                Exit Sub
            End If
        ElseIf cbExport.Text = "Text" Then
            saveFileDialog1.RestoreDirectory = False
            saveFileDialog1.DefaultExt = "*.TXT"
            saveFileDialog1.Filter = "TXT File|*.TXT"
            If saveFileDialog1.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                Dim exportFilePath As String = saveFileDialog1.FileName
                gcList.ExportToText(exportFilePath)
                Exit Sub
            End If
        ElseIf cbExport.Text = "XLS" Then
            saveFileDialog1.RestoreDirectory = False
            saveFileDialog1.DefaultExt = "*.XLS"
            saveFileDialog1.Filter = "XLS File|*.XLS"
            If saveFileDialog1.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                Dim exportFilePath As String = saveFileDialog1.FileName
                gcList.ExportToXls(exportFilePath)
                Exit Sub
            End If
        ElseIf cbExport.Text = "XLSX" Then
            saveFileDialog1.RestoreDirectory = False
            saveFileDialog1.DefaultExt = "*.XLSX"
            saveFileDialog1.Filter = "XLSX File|*.XLSX"
            If saveFileDialog1.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                Dim exportFilePath As String = saveFileDialog1.FileName
                gcList.ExportToXlsx(exportFilePath)
            End If
        End If
    End Sub

    Private Sub MnItmNewCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MnItmNewCopy.Click
        If gvList.SelectedRowsCount = 0 Then Exit Sub
        Dim drow As DataRow = gvList.GetDataRow(gvList.GetSelectedRows(0))
        Dim nId As Integer = drow("stoadthdrid")
        Dim nRefBchid As Integer = drow("bchid")

        Dim frm As New dlgStoAdjInfo
        ' The dialog gets the selected document's id and branch with the copy flag set. The id it
        ' returns is the one refreshed.
        frm._bNewCopy = True
        frm._nId = nId
        frm._nRefBchid = nRefBchid
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            nId = frm._nId
            DispDetail(nId)
        End If
    End Sub

    Private Sub gvList_RowClick(sender As Object, e As RowClickEventArgs) Handles gvList.RowClick
        ' A double left-click on a row opens it exactly as the View button does.
        If ((CType(e, System.Windows.Forms.MouseEventArgs).Clicks = 2) And
            (CType(e, System.Windows.Forms.MouseEventArgs).Button = System.Windows.Forms.MouseButtons.Left)) Then
            btView.PerformClick()
        End If
    End Sub

End Class
