''' <summary>
''' The promoted items (VPmtSchdDtl) of the active promotion schedules that run on a date, one row
''' per item or group with its promotion price. A row opens its schedule in dlgPmtSchdInfo.
''' </summary>
Public Class frmPmtSchd

    ''' <summary>
    ''' Created in InitList holding only the two display columns. Each search brings the other
    ''' columns from the query, and LVRefreshHeader then fills the display ones.
    ''' </summary>
    Private _dtList As DataTable

    Private Sub frmPmtSchd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmPmtSchd))
        ' Load sets the date, builds the grid and the export list, and then runs the first search
        ' for today.
        dpFrom.Value = Today
        InitList()
        InitExport()
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        DoSch_TransAll()
    End Sub

    Private Sub InitList()
        ' The query returns no DispName or DispType. They are added first so LVRefreshHeader can
        ' write them into every fetched row.
        _dtList = New DataTable
        _dtList.Columns.Add("DispName", Type.GetType("System.String"))
        _dtList.Columns.Add("DispType", Type.GetType("System.String"))
        clsDevEx.GridViewAddColumn(gvList, "pmtschdhdrName", mdTools.mdGetLangString(Me.Name, "Promotion", "Promotion"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "pmtschdhdrDateFrom", mdTools.mdGetLangString(Me.Name, "DateFrom", "Date From"), True, False, "dd/MM/yyyy", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "pmtschdhdrDateTo", mdTools.mdGetLangString(Me.Name, "DateTo", "Date To"), True, False, "dd/MM/yyyy", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "pmtschdhdrTimeFrom", mdTools.mdGetLangString(Me.Name, "TimeFrom", "Time From"), True, False, "HH:mm", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "pmtschdhdrTimeTo", mdTools.mdGetLangString(Me.Name, "TimeTo", "Time To"), True, False, "HH:mm", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "DispType", mdTools.mdGetLangString(Me.Name, "Type", "Type"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "DispName", mdTools.mdGetLangString(Me.Name, "Name", "Name"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "pmtschdItmSinglePrice", mdTools.mdGetLangString(Me.Name, "Price", "Price"), True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.None, True)
        ' Adds four quantity and price pairs. For i = 2 the fields are pmtschdItmPriceBookQty2 and
        ' pmtschdItmPriceBookPrice2, with caption keys Qty2 and Price2.
        For i As Integer = 1 To 4
            clsDevEx.GridViewAddColumn(gvList, "pmtschdItmPriceBookQty" & i, mdTools.mdGetLangString(Me.Name, "Qty" & i, "Qty " & i), True, False, "#,##0.##", DevExpress.Data.SummaryItemType.None, True)
            clsDevEx.GridViewAddColumn(gvList, "pmtschdItmPriceBookPrice" & i, mdTools.mdGetLangString(Me.Name, "Price" & i, "Price " & i), True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.None, True)
        Next
        gcList.DataSource = _dtList
    End Sub

    Private Sub DoSch_TransAll()
        ' Parameters are kept as alternating name and value entries. @dtDate is the picked day at
        ' midnight. The query keeps a schedule that starts before the next midnight and ends at or
        ' after this one. For a day D, a schedule from D 20:00 to D+3 is kept, while one starting
        ' on D+1 is not.
        Dim lstPrm As New List(Of Object) From {"@dtDate", dpFrom.Value.Date}
        ' The schedule's name, end and times come from its header.
        Dim szSQL As String = " SELECT d.*, h.pmtschdhdrName, h.pmtschdhdrDateTo, h.pmtschdhdrTimeFrom, h.pmtschdhdrTimeTo " &
                              " FROM VPmtSchdDtl d INNER JOIN TPmtSchdHdr h ON h.pmtschdhdrid=d.pmtschdhdrid AND h.bchid=d.bchid " &
                              " WHERE h.pmtschdhdrActive=1 AND h.pmtschdhdrDateFrom<DATEADD(day,1,@dtDate) AND h.pmtschdhdrDateTo>=@dtDate "
        ' HQ sees every branch; a shop its own.
        If gnBchid <> 9999 Then
            ' The branch pair is appended after the date pair, which keeps lstPrm in name, value
            ' order.
            szSQL &= " AND d.bchid=@bchid "
            lstPrm.AddRange({"@bchid", gnBchid})
        End If
        ' ORDER BY is added last, after the optional branch condition, because it has to follow
        ' every WHERE condition.
        szSQL &= " ORDER BY h.pmtschdhdrName, d.pmtschddtlid "

        mdUtil.mdWait(True)
        ' Clear drops the rows but keeps the columns and the grid binding, so the two display
        ' columns survive every search.
        _dtList.Clear()
        mdSQLFillParam(szSQL, _dtList, lstPrm.ToArray())
        ' This must run after the fill, because the display values are taken from the fetched
        ' columns.
        LVRefreshHeader()
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Names each row after the first of its item, category, type or group columns that is set,
    ''' as the schedule dialog does.
    ''' </summary>
    Private Sub LVRefreshHeader()
        For Each dr As DataRow In _dtList.Rows
            Dim szName As String = ""
            ' The array order sets the priority: the first column that is present in the result
            ' and not null wins. For example, a row with both mnitmName and itmgrpName set is
            ' named after mnitmName. Columns.Contains skips names the query did not return.
            For Each szCol As String In New String() {"stoitmCatName", "mnitmName", "mncatName", "stoitmName", "itmtypeName", "itmgrpName"}
                If _dtList.Columns.Contains(szCol) AndAlso Not IsDBNull(dr(szCol)) Then
                    szName = dr(szCol).ToString
                    Exit For
                End If
            Next
            ' A row shows All Item only when none of the name columns is set and pmtschdAllItem is
            ' present and not null. Otherwise DispName stays an empty string.
            If szName = "" AndAlso _dtList.Columns.Contains("pmtschdAllItem") AndAlso Not IsDBNull(dr("pmtschdAllItem")) Then szName = "All Item"
            dr("DispName") = szName
            ' Unlike the name columns, pmtschdItmType is read without a Contains check. A null
            ' type leaves DispType null.
            If Not IsDBNull(dr("pmtschdItmType")) Then
                dr("DispType") = dlgPmtSchdDtl.GetTypeName(CType(dr("pmtschdItmType"), dlgPmtSchdDtl.enumPmtItemType))
            End If
        Next
    End Sub

    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        DoSch_TransAll()
    End Sub

    Private Sub btView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btView.Click
        ' Only the first selected row is opened.
        If gvList.SelectedRowsCount = 0 Then Exit Sub
        Dim dr As DataRow = gvList.GetDataRow(gvList.GetSelectedRows()(0))
        Dim dlg As New dlgPmtSchdInfo
        dlg._pmtschdhdrid = CInt(dr("pmtschdhdrid"))
        ' On OK the whole list is read again, since an edit may move the schedule into or out of
        ' the picked day.
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            DoSch_TransAll()
        End If
    End Sub

    Private Sub gvList_RowClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles gvList.RowClick
        ' The event arguments are cast to MouseEventArgs to read the click count and the button. A
        ' left double-click acts as the View button.
        If CType(e, System.Windows.Forms.MouseEventArgs).Clicks = 2 AndAlso CType(e, System.Windows.Forms.MouseEventArgs).Button = System.Windows.Forms.MouseButtons.Left Then
            btView.PerformClick()
        End If
    End Sub

    Private Sub InitExport()
        ' These texts are matched in btExport_Click.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        ' With typing disabled, the text can only be one of the five items or empty. The Case Else
        ' in btExport_Click turns an empty text into no export.
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
    End Sub

    Private Sub btExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExport.Click
        ' An empty list or no format picked exports nothing.
        If _dtList.Rows.Count = 0 Then Exit Sub
        Dim dlg As New SaveFileDialog
        dlg.RestoreDirectory = False
        ' This first Select only sets the dialog's extension and filter, and it leaves when the
        ' text matches no format. The second Select, after the dialog, writes the file in the
        ' chosen format.
        Select Case cbExport.Text
            Case "CSV" : dlg.DefaultExt = "*.csv" : dlg.Filter = "CSV File|*.csv"
            Case "PDF" : dlg.DefaultExt = "*.PDF" : dlg.Filter = "PDF File|*.PDF"
            Case "Text" : dlg.DefaultExt = "*.TXT" : dlg.Filter = "TXT File|*.TXT"
            Case "XLS" : dlg.DefaultExt = "*.XLS" : dlg.Filter = "XLS File|*.XLS"
            Case "XLSX" : dlg.DefaultExt = "*.XLSX" : dlg.Filter = "XLSX File|*.XLSX"
            Case Else : Exit Sub
        End Select
        ' The save dialog is owned by this form's owner, not by the form itself.
        If dlg.ShowDialog(Me.Owner) = DialogResult.Cancel Then Exit Sub
        Select Case cbExport.Text
            Case "CSV" : gcList.ExportToCsv(dlg.FileName)
            Case "PDF" : gcList.ExportToPdf(dlg.FileName)
            Case "Text" : gcList.ExportToText(dlg.FileName)
            Case "XLS" : gcList.ExportToXls(dlg.FileName)
            Case "XLSX" : gcList.ExportToXlsx(dlg.FileName)
        End Select
    End Sub

End Class
