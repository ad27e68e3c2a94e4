''' <summary>
''' The program log (VLog) of a period, searched by user, device or message.
''' </summary>
Public Class frmRptLogList

    ''' <summary>
    ''' Bound to gcList once in Load and refilled in place by DoSch_TransAll, so the grid keeps one
    ''' data source; btExport_Click checks its row count.
    ''' </summary>
    Private _dtList As DataTable
    ''' <summary>
    ''' Created in Load for gcList with the form name and VLog, and released in FormClosing.
    ''' </summary>
    Private _gcClass As clsGcClass

    Private Sub frmRptLogList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Dispose saves the column layout once; clearing the field keeps a second close from doing it again.
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmRptLogList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmRptLogList))
        ' Only HQ (9999) picks a branch; "(All)" (-1) leaves the branch out of the filter.
        If gnBchid = 9999 Then
            ' At HQ the picker lists the active TBchInfo records under bchid 9999, ordered by id.
            Dim dtBch As New DataTable
            mdSQLFillParam(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where bchid=@bchid and bchinfoActive=1 order by bchinfoid ", dtBch, "@bchid", gnBchid)
            Dim drBch As DataRow = dtBch.NewRow
            drBch("bchinfoid") = -1
            drBch("bchinfoCode") = "(All)"
            drBch("bchinfoName") = "(All)"
            ' Inserting the (All) row at index 0 puts it first, and the EditValue of -1 set below
            ' selects it, so a first search covers every branch.
            dtBch.Rows.InsertAt(drBch, 0)
            sluBch.Properties.DataSource = dtBch
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
            ' With the text editor disabled a branch can only be picked from the list, so
            ' EditValue holds a bchinfoid, -1 or Nothing.
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            sluBch.EditValue = -1
        Else
            ' Outside HQ GetBchFilter returns the own branch, so a search never spans branches.
            lbBch.Visible = False
            sluBch.Visible = False
        End If
        ' Both pickers start on today, so an unchanged first search covers today only.
        dpFrom.Value = Today
        dpTo.Value = Today
        _dtList = New DataTable
        _gcClass = New clsGcClass(gcList, Me.Name, "VLog", "", "")
        gcList.DataSource = _dtList
        InitExport()
        ' The three export controls show only when the export bit is set in glUsrRptLevel.
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
    End Sub

    Private Sub DoSch_TransAll()
        Dim nBchid As Integer = GetBchFilter()
        ' Only the dates count: From is taken at midnight and To is moved to the next midnight
        ' with a strict less-than, so day D in both pickers gives LogTime >= D 00:00 and < D+1
        ' 00:00, the whole of day D.
        Dim lstPrm As New List(Of Object) From {
            "@dtFrom", dpFrom.Value.Date,
            "@dtTo", dpTo.Value.Date.AddDays(1)}
        Dim szSQL As String = " SELECT * FROM VLog WHERE LogTime>=@dtFrom AND LogTime<@dtTo "
        If nBchid <> -1 Then
            szSQL &= " AND bchid=@bchid "
            ' Names and values go into the list in pairs, name first.
            lstPrm.AddRange({"@bchid", nBchid})
        End If
        If txtSch.Text.Trim <> "" Then
            szSQL &= " AND (LogUsrName like @sch OR LogDevName like @sch OR LogMsg like @sch) "
            ' One @sch value serves all three LIKE tests; any doubled single quote in the result
            ' of mdSQLMakeSearchString is folded back to one, as the text goes in as a parameter.
            lstPrm.AddRange({"@sch", mdSqlTSql.mdSQLMakeSearchString(txtSch.Text.Trim).Replace("''", "'")})
        End If
        szSQL &= " ORDER BY LogTime "

        mdUtil.mdWait(True)
        ' Clear drops the rows but keeps the columns, so after the first fill the grid's columns
        ' stay put.
        _dtList.Clear()
        mdSQLFillParam(szSQL, _dtList, lstPrm.ToArray())
        mdUtil.mdWait(False)
    End Sub

    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        DoSch_TransAll()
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
        ' The chosen text sets the extension and filter here and picks the export method after the
        ' dialog; a text outside the five returns before any dialog opens.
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
