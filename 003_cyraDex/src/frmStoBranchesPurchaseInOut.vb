''' <summary>
''' Branch purchases and returns (VGRBuffHdr) of a period, searched by document, reference or
''' invoice number. New receives and returns, and opened documents, go through dlgGdRcvInfo as
''' branch purchases; a saved document is read again by its id.
''' </summary>
Public Class frmStoBranchesPurchaseInOut

    ''' <summary>
    ''' Holds the rows bound to gcList. It has no columns until the first query fills it, and the
    ''' reload and report code checks for that.
    ''' </summary>
    Private _dtList As DataTable
    ''' <summary>
    ''' Created on Load and disposed on the first close. The closing handler's null check relies on
    ''' it being set to Nothing afterwards.
    ''' </summary>
    Private _gcClass As clsGcClass
    ''' <summary>
    ''' Period text for the ReportInfo row. Only a full search sets it, so reloading one document
    ''' keeps the text of the last search.
    ''' </summary>
    Private _szSearching As String = ""

    Private Sub frmStoBranchesPurchaseInOut_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Dispose saves the column layout once; clearing the field keeps a second close from doing it again.
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmStoBranchesPurchaseInOut_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmStoBranchesPurchaseInOut))
        ' Only HQ (9999) picks a branch; "(All)" (-1) leaves the branch out of the filter.
        If gnBchid = 9999 Then
            ' The active branches of HQ get a leading "(All)" row, so the lookup can start on -1
            ' and offer every branch at once.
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
            ' Starting on -1 means the first search covers all branches.
            sluBch.EditValue = -1
        Else
            ' Outside HQ, GetBchFilter always returns gnBchid, so there is nothing to pick and the
            ' picker is hidden.
            lbBch.Visible = False
            sluBch.Visible = False
        End If
        ' The search starts on the current month up to today.
        dpFrom.Value = DateSerial(Today.Year, Today.Month, 1)
        dpTo.Value = Today
        ' An empty table is bound at once, so the grid has a source before any search runs.
        _dtList = New DataTable
        _gcClass = New clsGcClass(gcList, Me.Name, "VGRBuffHdr", "", "")
        ' The grid footer totals grbuffhdrAmt and shows it as currency with two decimals.
        clsSQLColumn.SetSumColumnFooter(gvList, "grbuffhdrAmt", "{0:c2}")
        gcList.DataSource = _dtList
        InitExport()
        ' Each report control shows only when its bit is set in glUsrRptLevel. The export label,
        ' combo and button all share the export bit.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
    End Sub

    ''' <summary>
    ''' With id 0 the list is searched again; with an id only that document is read again in place.
    ''' </summary>
    Private Sub DispDetail(ByVal nId As Integer)
        Dim nBchid As Integer = GetBchFilter()
        ' Parameters are kept as alternating name and value entries, the same shape as the
        ' single-pair calls to mdSQLFillParam.
        Dim lstPrm As New List(Of Object)
        Dim szSQL As String = " SELECT * FROM VGRBuffHdr WHERE "
        If nId <> 0 Then
            szSQL &= " grbuffhdrid=@id "
            lstPrm.AddRange({"@id", nId})
            ' Before the first search the table has no columns, and Select on an unknown column
            ' would throw. The old copy is therefore removed only once the column exists.
            If _dtList.Columns.Contains("grbuffhdrid") Then
                ' Removing the old row first keeps the document from appearing twice once the
                ' query brings it back.
                For Each dr As DataRow In _dtList.Select("grbuffhdrid=" & nId)
                    _dtList.Rows.Remove(dr)
                Next
            End If
        Else
            ' The end date is moved one day on and compared with "<", so the whole To day counts.
            ' For example, From 1 Mar and To 31 Mar give >= 1 Mar 00:00 and < 1 Apr 00:00, so a
            ' document at 31 Mar 17:30 is listed.
            szSQL &= " grbuffhdrDocDate>=@dtFrom AND grbuffhdrDocDate<@dtTo "
            lstPrm.AddRange({"@dtFrom", dpFrom.Value.Date})
            lstPrm.AddRange({"@dtTo", dpTo.Value.Date.AddDays(1)})
            ' -1 is the "(All)" row at HQ; any other value limits the list to one branch.
            If nBchid <> -1 Then
                szSQL &= " AND bchid=@bchid "
                lstPrm.AddRange({"@bchid", nBchid})
            End If
            If txtSch.Text.Trim <> "" Then
                szSQL &= " AND (grbuffhdrRcpStr like @sch OR grbuffhdrRefNo like @sch OR grbuffhdrInvNo like @sch OR grbuffhdrMemo like @sch) "
                ' One @sch value serves all four LIKE tests, so a match in any of the columns
                ' lists the document.
                lstPrm.AddRange({"@sch", mdSqlTSql.mdSQLMakeSearchString(txtSch.Text.Trim).Replace("''", "'")})
            End If
            szSQL &= " ORDER BY grbuffhdrDocDate, grbuffhdrRcpStr "
            ' Only a full search empties the list. A reload by id leaves the other rows where they
            ' are.
            _dtList.Clear()
            _szSearching = "From Date " & Format(dpFrom.Value, "dd/MM/yyyy") & " To " & Format(dpTo.Value, "dd/MM/yyyy")
        End If
        mdUtil.mdWait(True)
        ' In the id case the query returns at most the one document, filled into the list beside
        ' the rows already there.
        mdSQLFillParam(szSQL, _dtList, lstPrm.ToArray())
        mdUtil.mdWait(False)
    End Sub

    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        DispDetail(0)
    End Sub

    ''' <summary>
    ''' A new branch document of the given type, for the picked branch at HQ.
    ''' </summary>
    Private Sub AddNew(ByVal nType As mdConst.enumRcvhdrLineType)
        Dim dlg As New dlgGdRcvInfo
        dlg._gdRcvHdrid = 0
        ' With "(All)" at HQ the new document is given gnBchid itself; otherwise it gets the
        ' picked branch, or the own branch outside HQ.
        dlg._bchid = If(GetBchFilter() = -1, gnBchid, GetBchFilter())
        dlg._Type = nType
        dlg._bIsBchPur = True
        ' The dialog's id stays 0 when nothing was stored, so the list is reloaded only for a
        ' saved document.
        If dlg.ShowDialog(Me) = DialogResult.OK AndAlso dlg._gdRcvHdrid <> 0 Then
            DispDetail(dlg._gdRcvHdrid)
        End If
    End Sub

    Private Sub btAddRecv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAddRecv.Click
        AddNew(mdConst.enumRcvhdrLineType.RcvhdrLineRecv)
    End Sub

    Private Sub btAddReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAddReturn.Click
        AddNew(mdConst.enumRcvhdrLineType.RcvhdrLineReturn)
    End Sub

    Private Sub btView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btView.Click
        If gvList.SelectedRowsCount = 0 Then Exit Sub
        ' Only the first selected row is opened.
        Dim dr As DataRow = gvList.GetDataRow(gvList.GetSelectedRows()(0))
        Dim dlg As New dlgGdRcvInfo
        dlg._gdRcvHdrid = CInt(dr("grbuffhdrid"))
        dlg._bchid = CInt(dr("bchid"))
        ' A row without a line type opens as a receive.
        dlg._Type = If(IsDBNull(dr("grbuffhdrLineType")), mdConst.enumRcvhdrLineType.RcvhdrLineRecv, CType(dr("grbuffhdrLineType"), mdConst.enumRcvhdrLineType))
        dlg._bIsBchPur = True
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            ' Only the opened document is read again, by the id the dialog holds after it closes.
            DispDetail(dlg._gdRcvHdrid)
        End If
    End Sub

    Private Sub gvList_RowClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles gvList.RowClick
        ' A left double click goes through the View button, so it takes the same path and the same
        ' selected row.
        If CType(e, System.Windows.Forms.MouseEventArgs).Clicks = 2 AndAlso CType(e, System.Windows.Forms.MouseEventArgs).Button = System.Windows.Forms.MouseButtons.Left Then
            btView.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' The report data: TCompany, the list as BranchesPurchaseInOutList and one ReportInfo row. The list is a copy, so a
    ''' later search does not change a report already shown.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        ' Each TCompany row gets the server time as Now, and the user name is added as UserLogon
        ' below.
        mdSqlComm.mdSQLFillData(" Select *, GETDATE() as Now from TCompany ; ", ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"
        ds.Tables(0).Columns.Add("UserLogon", Type.GetType("System.String"))
        For Each drCmp As DataRow In ds.Tables(0).Rows
            drCmp("UserLogon") = glUsrName
        Next
        ds.Tables.Add(_dtList.Copy())
        ds.Tables(1).TableName = "BranchesPurchaseInOutList"
        Dim tbl As DataTable = ds.Tables.Add("ReportInfo")
        tbl.Columns.Add("SummaryReportName")
        tbl.Columns.Add("DetailReportName")
        tbl.Columns.Add("SearchingDate")
        ' Both report name columns take the form caption.
        tbl.Rows.Add(Me.Text, Me.Text, _szSearching)
        Return ds
    End Function

    Private Sub btReportDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportDesign.Click
        ' The list has no columns before the first search.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStoBranchesPurchaseInOut, 0)
        ' The designer runs only when a layout was chosen in the selection dialog; cancelling
        ' there does nothing.
        If rptd.SelectReportid(dlgRptSelect.enumAction.Design) Then
            rptd.Run(ReportDataSet())
        End If
    End Sub

    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStoBranchesPurchaseInOut, 0)
        If rptd.SelectReportid(dlgRptSelect.enumAction.Print) Then
            ' The chosen layout is loaded and then bound to a fresh data set before the preview
            ' opens.
            Dim rpt As DevExpress.XtraReports.UI.XtraReport = rptd.LoadRpt
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview()
        End If
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        Dim dsXmlSto As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptStoBranchesPurchaseInOut)
        ' Without a stored layout of this type there is nothing to manage.
        If dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As New dlgRptSelect
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptStoBranchesPurchaseInOut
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
            ' An empty lookup counts as all branches.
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
        ' The chosen text sets the file filter. Any other text, including an empty combo, ends
        ' here.
        Select Case cbExport.Text
            Case "CSV" : dlg.DefaultExt = "*.csv" : dlg.Filter = "CSV File|*.csv"
            Case "PDF" : dlg.DefaultExt = "*.PDF" : dlg.Filter = "PDF File|*.PDF"
            Case "Text" : dlg.DefaultExt = "*.TXT" : dlg.Filter = "TXT File|*.TXT"
            Case "XLS" : dlg.DefaultExt = "*.XLS" : dlg.Filter = "XLS File|*.XLS"
            Case "XLSX" : dlg.DefaultExt = "*.XLSX" : dlg.Filter = "XLSX File|*.XLSX"
            Case Else : Exit Sub
        End Select
        ' The dialog is owned by the form's owner, and Cancel leaves without writing.
        If dlg.ShowDialog(Me.Owner) = DialogResult.Cancel Then Exit Sub
        ' The same text selects the grid's export method, so the file holds the rows as the grid
        ' shows them.
        Select Case cbExport.Text
            Case "CSV" : gcList.ExportToCsv(dlg.FileName)
            Case "PDF" : gcList.ExportToPdf(dlg.FileName)
            Case "Text" : gcList.ExportToText(dlg.FileName)
            Case "XLS" : gcList.ExportToXls(dlg.FileName)
            Case "XLSX" : gcList.ExportToXlsx(dlg.FileName)
        End Select
    End Sub

End Class
