''' <summary>
''' Customer prescription records (VAxisCstEye) of a period. New and opened records go through
''' dlgAxisCustEyeInfo; a saved record is read again by its id.
''' </summary>
Public Class frmAxisCustEyeList

    ''' <summary>
    ''' The grid's data source for the whole life of the form. The first search fills in both its
    ''' columns and its rows.
    ''' </summary>
    Private _dtList As DataTable
    Private _gcClass As clsGcClass
    ''' <summary>
    ''' Holds the period of the last full search for the report's SearchingDate. It stays empty
    ''' until that search, and a refresh of a single record leaves it as it was.
    ''' </summary>
    Private _szSearching As String = ""

    Private Sub frmAxisCustEyeList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Dispose saves the column layout once; clearing the field keeps a second close from doing it again.
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmAxisCustEyeList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmAxisCustEyeList))
        ' The search starts on the current month up to today.
        dpFrom.Value = DateSerial(Today.Year, Today.Month, 1)
        dpTo.Value = Today
        ' _dtList must exist before the grid is bound to it and before DispDetail reads from it
        ' and fills it.
        _dtList = New DataTable
        _gcClass = New clsGcClass(gcList, Me.Name, "VAxisCstEye", "", "")
        gcList.DataSource = _dtList
        InitExport()
        ' Each report control is shown only if its bit is set in glUsrRptLevel. For example, a
        ' level with only the export bit shows the export label, box and button but hides Manage
        ' and Design. The print button is not gated here.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
    End Sub

    ''' <summary>
    ''' With id 0 the list is searched again; with an id only that record is read again in place.
    ''' </summary>
    Private Sub DispDetail(ByVal nId As Integer)
        ' Every query is limited to the current branch gnBchid. Parameters go in as name, value
        ' pairs in one flat list, so each AddRange adds exactly one pair.
        Dim lstPrm As New List(Of Object) From {"@bchid", gnBchid}
        Dim szSQL As String = " SELECT * FROM VAxisCstEye WHERE bchid=@bchid "
        If nId <> 0 Then
            szSQL &= " AND axiscsteyeid=@id "
            lstPrm.AddRange({"@id", nId})
            ' Before the first search the table has no columns, and Select on an unknown column
            ' would throw. So the old row is only looked for when the column exists.
            If _dtList.Columns.Contains("axiscsteyeid") Then
                ' The old copy is removed first so the reread row is not added a second time. If
                ' the query then finds no row, the record leaves the list. The reread row is kept
                ' whatever its date, because the period filter is not applied on this path.
                For Each dr As DataRow In _dtList.Select("axiscsteyeid=" & nId)
                    _dtList.Rows.Remove(dr)
                Next
            End If
        Else
            ' The end date gets one day added and is compared with less-than, so the whole last
            ' day is included. To on the 15th gives axiscsteyeDocDate < the 16th at midnight,
            ' which keeps a record of the 15th at 23:59.
            szSQL &= " AND axiscsteyeDocDate>=@dtFrom AND axiscsteyeDocDate<@dtTo "
            lstPrm.AddRange({"@dtFrom", dpFrom.Value.Date})
            lstPrm.AddRange({"@dtTo", dpTo.Value.Date.AddDays(1)})
            ' A blank search box adds no text filter. The one @sch pattern is tested against four
            ' columns, and a row matches if any of them does.
            If txtSch.Text.Trim <> "" Then
                szSQL &= " AND (cstDispName like @sch OR cstTel like @sch OR cstSMS like @sch OR axiscsteyeRxRef like @sch) "
                ' The pattern is passed as a parameter, not spliced into the SQL, so any doubled
                ' single quote in it is turned back into one.
                lstPrm.AddRange({"@sch", mdSqlTSql.mdSQLMakeSearchString(txtSch.Text.Trim).Replace("''", "'")})
            End If
            szSQL &= " ORDER BY axiscsteyeDocDate "
            ' A full search replaces the whole list, while the id path above keeps the other rows.
            _dtList.Clear()
            _szSearching = "From Date " & Format(dpFrom.Value, "dd/MM/yyyy") & " To " & Format(dpTo.Value, "dd/MM/yyyy")
        End If
        mdUtil.mdWait(True)
        mdSQLFillParam(szSQL, _dtList, lstPrm.ToArray())
        mdUtil.mdWait(False)
    End Sub

    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        DispDetail(0)
    End Sub

    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        Dim dlg As New dlgAxisCustEyeInfo
        dlg._axiscsteyeid = 0
        dlg._nBchid = gnBchid
        dlg._szCstName = ""
        ' The dialog gets id 0 for a new record and the current branch. Only an OK with a non-zero
        ' id brings that one record into the list, so a cancelled add leaves the list untouched.
        If dlg.ShowDialog(Me) = DialogResult.OK AndAlso dlg._axiscsteyeid <> 0 Then
            DispDetail(dlg._axiscsteyeid)
        End If
    End Sub

    Private Sub btView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btView.Click
        ' When several rows are selected, only the first one is opened.
        If gvList.SelectedRowsCount = 0 Then Exit Sub
        Dim dr As DataRow = gvList.GetDataRow(gvList.GetSelectedRows()(0))
        Dim dlg As New dlgAxisCustEyeInfo
        dlg._axiscsteyeid = CInt(dr("axiscsteyeid"))
        dlg._nBchid = CInt(dr("bchid"))
        dlg._szCstName = ""
        ' After OK only this record is read again by its id; the list is not searched again.
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            DispDetail(dlg._axiscsteyeid)
        End If
    End Sub

    ''' <summary>
    ''' A double left click opens the row, the same as the View button.
    ''' </summary>
    Private Sub gvList_RowClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles gvList.RowClick
        If CType(e, System.Windows.Forms.MouseEventArgs).Clicks = 2 AndAlso CType(e, System.Windows.Forms.MouseEventArgs).Button = System.Windows.Forms.MouseButtons.Left Then
            btView.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' The report data: TCompany, the list as CustomerEyeList and one ReportInfo row. The list is a copy, so a
    ''' later search does not change a report already shown.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        ' The company query yields a single table at position 0, so the list copy added later
        ' lands at position 1.
        mdSqlComm.mdSQLFillData(" Select *, GETDATE() as Now from TCompany ; ", ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"
        ' Every company row gets the logged-on user name in the added UserLogon column.
        ds.Tables(0).Columns.Add("UserLogon", Type.GetType("System.String"))
        For Each drCmp As DataRow In ds.Tables(0).Rows
            drCmp("UserLogon") = glUsrName
        Next
        ds.Tables.Add(_dtList.Copy())
        ds.Tables(1).TableName = "CustomerEyeList"
        Dim tbl As DataTable = ds.Tables.Add("ReportInfo")
        tbl.Columns.Add("SummaryReportName")
        tbl.Columns.Add("DetailReportName")
        tbl.Columns.Add("SearchingDate")
        ' This is the only row: the form caption fills both report names, and SearchingDate is
        ' empty until the first full search.
        tbl.Rows.Add(Me.Text, Me.Text, _szSearching)
        Return ds
    End Function

    Private Sub btReportDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportDesign.Click
        ' The list has no columns before the first search.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptAxisCustEye, 0)
        ' When SelectReportid returns False, nothing is designed.
        If rptd.SelectReportid(dlgRptSelect.enumAction.Design) Then
            rptd.Run(ReportDataSet())
        End If
    End Sub

    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        ' Like design, this tests columns, not rows. A search that found nothing still opens the
        ' preview with an empty list.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptAxisCustEye, 0)
        If rptd.SelectReportid(dlgRptSelect.enumAction.Print) Then
            Dim rpt As DevExpress.XtraReports.UI.XtraReport = rptd.LoadRpt
            ' A fresh data set is built for each preview.
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview()
        End If
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        Dim dsXmlSto As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptAxisCustEye)
        ' Without a stored layout of this type there is nothing to manage.
        If dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As New dlgRptSelect
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptAxisCustEye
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
        ' With text editing off, cbExport.Text can only be one of these five entries or empty.
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
    End Sub

    Private Sub btExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExport.Click
        ' An empty list or no format picked exports nothing.
        If _dtList.Rows.Count = 0 Then Exit Sub
        Dim dlg As New SaveFileDialog
        dlg.RestoreDirectory = False
        ' This first pass sets the dialog's filter and extension and exits on an empty choice. The
        ' second pass below writes the file in the same format.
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
            ' The file is written from the grid control gcList, not straight from _dtList.
            Case "CSV" : gcList.ExportToCsv(dlg.FileName)
            Case "PDF" : gcList.ExportToPdf(dlg.FileName)
            Case "Text" : gcList.ExportToText(dlg.FileName)
            Case "XLS" : gcList.ExportToXls(dlg.FileName)
            Case "XLSX" : gcList.ExportToXlsx(dlg.FileName)
        End Select
    End Sub

End Class
