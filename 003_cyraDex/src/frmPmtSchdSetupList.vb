Imports System.Data.SqlClient

''' <summary>
''' Promotion schedules (TPmtSchdHdr). HQ (9999) sees every branch and a shop its own. HQ and a
''' stand-alone shop (0) add, edit and delete schedules through dlgPmtSchdInfo; other branches
''' open them read-only.
''' </summary>
Public Class frmPmtSchdSetupList

    ''' <summary>
    ''' Built once in InitList with fixed, typed columns. DispDetail fills or refreshes it and
    ''' btDel_Click removes rows, while the grid stays bound to this same table throughout.
    ''' </summary>
    Private _dtList As DataTable
    ''' <summary>
    ''' Set only by a full search, to As At followed by the search day in dd/MM/yyyy. It reaches
    ''' reports as SearchingDate.
    ''' </summary>
    Private _szSearching As String = ""

    Private Sub frmPmtSchdSetupList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmPmtSchdSetupList))
        ' Hiding these buttons is backed by the same branch check at the top of btAdd_Click and
        ' btDel_Click.
        If gnBchid <> 9999 AndAlso gnBchid <> 0 Then
            btAdd.Visible = False
            btDel.Visible = False
        End If
        ' Only HQ (9999) picks a branch; "(All)" (-1) leaves the branch out of the filter.
        If gnBchid = 9999 Then
            Dim dtBch As New DataTable
            ' The branches are read from the active TBchInfo rows carrying HQ's own bchid, ordered
            ' by id.
            mdSQLFillParam(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where bchid=@bchid and bchinfoActive=1 order by bchinfoid ", dtBch, "@bchid", gnBchid)
            ' A synthetic first row with id -1 stands for all branches. GetBchFilter passes the -1
            ' on, and DispDetail then adds no branch condition.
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
            ' HQ starts with all branches selected.
            sluBch.EditValue = -1
        Else
            ' Without the picker, GetBchFilter returns the own branch id, so the list is always
            ' limited to that branch.
            lbBch.Visible = False
            sluBch.Visible = False
        End If
        InitList()
        InitExport()
        ' Each report control follows its own bit in the user's report level flags.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        ' This runs last because it needs _dtList from InitList and, at HQ, the picker value set
        ' above.
        DispDetail(0)
    End Sub

    Private Sub InitList()
        _dtList = New DataTable
        ' The columns are declared with types before any fill, and their names match the SELECT in
        ' DispDetail.
        _dtList.Columns.Add("pmtschdhdrid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("bchid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("pmtschdhdrName", Type.GetType("System.String"))
        _dtList.Columns.Add("pmtschdhdrActive", Type.GetType("System.Boolean"))
        _dtList.Columns.Add("pmtschdhdrDateFrom", Type.GetType("System.DateTime"))
        _dtList.Columns.Add("pmtschdhdrDateTo", Type.GetType("System.DateTime"))
        _dtList.Columns.Add("pmtschdhdrTimeFrom", Type.GetType("System.DateTime"))
        _dtList.Columns.Add("pmtschdhdrTimeTo", Type.GetType("System.DateTime"))
        _dtList.Columns.Add("pmtschdhdrIsMbrPmt", Type.GetType("System.Boolean"))
        clsDevEx.GridViewAddColumn(gvList, "bchid", mdTools.mdGetLangString(Me.Name, "Branch", "Branch"), gnBchid = 9999, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "pmtschdhdrName", mdTools.mdGetLangString(Me.Name, "Name", "Name"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "pmtschdhdrActive", mdTools.mdGetLangString(Me.Name, "Active", "Active"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "pmtschdhdrDateFrom", mdTools.mdGetLangString(Me.Name, "DateFrom", "Date From"), True, False, "dd/MM/yyyy", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "pmtschdhdrDateTo", mdTools.mdGetLangString(Me.Name, "DateTo", "Date To"), True, False, "dd/MM/yyyy", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "pmtschdhdrTimeFrom", mdTools.mdGetLangString(Me.Name, "TimeFrom", "Time From"), True, False, "HH:mm", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "pmtschdhdrTimeTo", mdTools.mdGetLangString(Me.Name, "TimeTo", "Time To"), True, False, "HH:mm", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "pmtschdhdrIsMbrPmt", mdTools.mdGetLangString(Me.Name, "MemberPromotion", "Member Promotion"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        gcList.DataSource = _dtList
    End Sub

    ''' <summary>
    ''' With id 0 the list is read again; with an id only that schedule is read again in place.
    ''' </summary>
    Private Sub DispDetail(ByVal nId As Integer)
        ' The filter is read here, but only the full-search branch below uses it.
        Dim nBchid As Integer = GetBchFilter()
        Dim lstPrm As New List(Of Object)
        Dim szSQL As String = " SELECT pmtschdhdrid, bchid, pmtschdhdrName, pmtschdhdrActive, pmtschdhdrDateFrom, pmtschdhdrDateTo, pmtschdhdrTimeFrom, pmtschdhdrTimeTo, pmtschdhdrIsMbrPmt FROM TPmtSchdHdr WHERE 1=1 "
        ' The single-id path applies neither the branch filter nor the active filter, so an edited
        ' schedule reappears even if it no longer passes them. Its fresh row is appended at the
        ' end of the table, not at its sorted place.
        If nId <> 0 Then
            szSQL &= " AND pmtschdhdrid=@id "
            lstPrm.AddRange({"@id", nId})
            ' Select returns an array, so removing rows inside the loop does not disturb it. If
            ' the schedule no longer exists, the old row is removed and the fill adds nothing
            ' back.
            For Each dr As DataRow In _dtList.Select("pmtschdhdrid=" & nId)
                _dtList.Rows.Remove(dr)
            Next
        Else
            If nBchid <> -1 Then
                szSQL &= " AND bchid=@bchid "
                lstPrm.AddRange({"@bchid", nBchid})
            End If
            ' Only the full search honours the active-only box.
            If ckActiveOnly.Checked Then szSQL &= " AND pmtschdhdrActive=1 "
            szSQL &= " ORDER BY pmtschdhdrDateFrom, pmtschdhdrName "
            ' Only a full search clears the list and stamps the search day.
            _dtList.Clear()
            _szSearching = "As At " & Format(Now, "dd/MM/yyyy")
        End If
        mdUtil.mdWait(True)
        mdSQLFillParam(szSQL, _dtList, lstPrm.ToArray())
        mdUtil.mdWait(False)
    End Sub

    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        DispDetail(0)
    End Sub

    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        ' This repeats the rule behind the hidden button, so only HQ and a stand-alone shop can
        ' add.
        If gnBchid <> 9999 AndAlso gnBchid <> 0 Then Exit Sub
        Dim dlg As New dlgPmtSchdInfo
        dlg._pmtschdhdrid = 0
        ' The dialog returns the new id in _pmtschdhdrid. A 0 after OK means there is nothing to
        ' fetch, and the list is left as it is. Otherwise only the new schedule is read and
        ' appended.
        If dlg.ShowDialog(Me) = DialogResult.OK AndAlso dlg._pmtschdhdrid <> 0 Then
            DispDetail(dlg._pmtschdhdrid)
        End If
    End Sub

    Private Sub btView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btView.Click
        If gvList.SelectedRowsCount = 0 Then Exit Sub
        Dim dr As DataRow = gvList.GetDataRow(gvList.GetSelectedRows()(0))
        Dim dlg As New dlgPmtSchdInfo
        dlg._pmtschdhdrid = CInt(dr("pmtschdhdrid"))
        ' After OK, only the viewed schedule is read again, using the id the dialog holds.
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            DispDetail(dlg._pmtschdhdrid)
        End If
    End Sub

    Private Sub btDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDel.Click
        If gnBchid <> 9999 AndAlso gnBchid <> 0 Then Exit Sub
        If gvList.SelectedRowsCount = 0 Then Exit Sub
        ' Only an explicit No stops here; confirming goes on to the delete.
        If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToDeleteThisRecord", "Are you sure to delete this record?"), MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Dim dr As DataRow = gvList.GetDataRow(gvList.GetSelectedRows()(0))
        ' The details go with their schedule.
        Dim cmdDtl As New SqlCommand(" DELETE FROM TPmtSchdDtl WHERE pmtschdhdrid=@id ")
        cmdDtl.Parameters.AddWithValue("@id", CInt(dr("pmtschdhdrid")))
        ' The details are deleted before the header, and both commands run in one transaction
        ' through ExecSQL.
        Dim cmdHdr As New SqlCommand(" DELETE FROM TPmtSchdHdr WHERE pmtschdhdrid=@id ")
        cmdHdr.Parameters.AddWithValue("@id", CInt(dr("pmtschdhdrid")))
        mdUtil.mdWait(True)
        ' The row leaves the list only after the commit. On failure it stays, and ExecSQL has
        ' already shown the error.
        If ExecSQL(New List(Of SqlCommand) From {cmdDtl, cmdHdr}) Then
            _dtList.Rows.Remove(dr)
        End If
        mdUtil.mdWait(False)
    End Sub

    Private Sub gvList_RowClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles gvList.RowClick
        If CType(e, System.Windows.Forms.MouseEventArgs).Clicks = 2 AndAlso CType(e, System.Windows.Forms.MouseEventArgs).Button = System.Windows.Forms.MouseButtons.Left Then
            btView.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' The report data: TCompany, the list as PromotionSetupList and one ReportInfo row. The list is a copy, so a
    ''' later search does not change a report already shown.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        ' Tables are added in a fixed order and renamed by index: 0 is TCompany, 1 is
        ' PromotionSetupList and 2 is ReportInfo. The first fill into this empty set must
        ' therefore produce table 0.
        Dim ds As New DataSet
        mdSqlComm.mdSQLFillData(" Select *, GETDATE() as Now from TCompany ; ", ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"
        ' UserLogon is added after the fill and set to the logged-on user name on every company
        ' row.
        ds.Tables(0).Columns.Add("UserLogon", Type.GetType("System.String"))
        For Each drCmp As DataRow In ds.Tables(0).Rows
            drCmp("UserLogon") = glUsrName
        Next
        ds.Tables.Add(_dtList.Copy())
        ' Reports find the list under this name, so the copy is renamed after it is added.
        ds.Tables(1).TableName = "PromotionSetupList"
        Dim tbl As DataTable = ds.Tables.Add("ReportInfo")
        tbl.Columns.Add("SummaryReportName")
        tbl.Columns.Add("DetailReportName")
        tbl.Columns.Add("SearchingDate")
        ' ReportInfo gets one row. Both report names are the form title, and SearchingDate is the
        ' text set by the last full search.
        tbl.Rows.Add(Me.Text, Me.Text, _szSearching)
        Return ds
    End Function

    Private Sub btReportDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportDesign.Click
        ' The list has no columns before the first search.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptPmtSchdSetupList, 0)
        ' ReportDataSet is built only after a layout is picked, so cancelling the pick reads
        ' nothing from the database.
        If rptd.SelectReportid(dlgRptSelect.enumAction.Design) Then
            rptd.Run(ReportDataSet())
        End If
    End Sub

    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptPmtSchdSetupList, 0)
        If rptd.SelectReportid(dlgRptSelect.enumAction.Print) Then
            Dim rpt As DevExpress.XtraReports.UI.XtraReport = rptd.LoadRpt
            ' The data set is attached to the report before the preview opens.
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview()
        End If
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        Dim dsXmlSto As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptPmtSchdSetupList)
        ' Without a stored layout of this type there is nothing to manage.
        If dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As New dlgRptSelect
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptPmtSchdSetupList
            ' The dialog is handed the layouts already loaded above, together with the Manage
            ' action.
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
            ' A cleared picker is treated the same as (All).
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
            Case "CSV" : gcList.ExportToCsv(dlg.FileName)
            Case "PDF" : gcList.ExportToPdf(dlg.FileName)
            Case "Text" : gcList.ExportToText(dlg.FileName)
            Case "XLS" : gcList.ExportToXls(dlg.FileName)
            Case "XLSX" : gcList.ExportToXlsx(dlg.FileName)
        End Select
    End Sub

    ''' <summary>
    ''' Runs the commands in one transaction; nothing is kept when one of them fails.
    ''' </summary>
    Private Function ExecSQL(ByVal lstCmd As List(Of SqlCommand)) As Boolean
        ' Holds the text of the command being run, so the log names the statement that failed. It
        ' stays empty if opening the connection or starting the transaction fails.
        Dim szSQL As String = ""
        Try
            Using cn As New SqlConnection(mdGetSQLConnectString())
                cn.Open()
                Using tr As SqlTransaction = cn.BeginTransaction()
                    For Each cmd As SqlCommand In lstCmd
                        szSQL = cmd.CommandText
                        ' The commands arrive without a connection. Each one is bound here to the
                        ' open connection and its transaction before it runs.
                        cmd.Connection = cn
                        cmd.Transaction = tr
                        cmd.ExecuteNonQuery()
                    Next
                    ' Commit runs only after every command has succeeded. If one throws, the
                    ' transaction is disposed uncommitted and its work is rolled back.
                    tr.Commit()
                End Using
            End Using
            ' True is returned only after the commit.
            Return True
        Catch ex As Exception
            ' Any failure is logged with the last SQL text, reported to the user with a message,
            ' and returns False.
            mdLogException(ex, False, False, "SQL: " & szSQL)
            MsgBox(mdTools.mdGetLangString("Global", "SQLInternelError", "SQL Internal Error"), MsgBoxStyle.Exclamation)
            Return False
        End Try
    End Function

End Class
