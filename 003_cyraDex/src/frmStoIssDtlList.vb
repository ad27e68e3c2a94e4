' A stock issue and receive detail list screen with search, report and export. On load it fills
' the branch and item lookups from a two-query batch, then builds the grid's table and shows
' buttons by the user's report rights. A search builds a filtered query on VStoIssDtl into
' _dtList, and LVRefreshHeader fills its type text. Print and design pass a DataSet built from
' _dtList, and export writes out what the grid shows. InitList must run before any search, report
' or export, since each reads _dtList, and the grid helper it creates is disposed on closing.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports System.IO

Public Class frmStoIssDtlList
    ''' <summary>
    ''' Rows shown in the grid. InitList creates it with only the stoisshdrTypeStr column, and each
    ''' fill adds the view's columns.
    ''' </summary>
    Dim _dtList As DataTable
    ''' <summary>
    ''' Grid helper created in InitList and released in FormClosing.
    ''' </summary>
    Private _gcClass As clsGcClass
    Public _dtSpr As New DataTable

    Private Sub frmStoIssDtlList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The Nothing check covers a form closed before InitList ran, and clearing the field stops
        ' a second dispose.
        If (_gcClass IsNot Nothing) Then
            Call _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmStoIssDtlList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call mdUtil.mdEventLogging(Me, True)
        Call mdTools.mdChgCulture(Me, GetType(frmStoIssDtlList))

        Dim ds As New DataSet()
        ' One call returns two tables: Tables(0) holds active branches and Tables(1) holds active
        ' items sorted by name. The order of the SELECTs fixes the indexes used below.
        Call mdSqlComm.mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; " & vbCrLf _
                                                     & " Select stoitmid,stoitmCode,stoitmName from TStoItmAcc where  bchid=" & gnBchid & " and stoitmActive=1 order by stoitmName ; " & vbCrLf _
                                                     , ds, False, Nothing)

        ' Sentinel row with id -1 at position 0. DispDetail treats -1 as no branch filter, so
        ' "(All)" heads both branch lookups, which share this table.
        Dim row1 As DataRow = ds.Tables(0).NewRow()
        row1("bchinfoid") = -1
        row1("bchinfoCode") = "(All)"
        row1("bchinfoName") = "(All)"
        ds.Tables(0).Rows.InsertAt(row1, 0)


        '=================== for branch ==========================
        sluBch.Properties.DataSource = ds.Tables(0)
        sluBch.Properties.ValueMember = "bchinfoid"
        sluBch.Properties.DisplayMember = "bchinfoCode"
        sluBch.Properties.TextEditStyle = TextEditStyles.Standard
        ' The branch filter starts at the user's own branch.
        sluBch.EditValue = gnBchid


        Call clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
        Call clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)

        '============= branch from =============

        sluBchFrom.Properties.DataSource = ds.Tables(0)
        sluBchFrom.Properties.ValueMember = "bchinfoid"
        sluBchFrom.Properties.DisplayMember = "bchinfoCode"
        sluBchFrom.Properties.TextEditStyle = TextEditStyles.Standard
        ' The source branch starts on the "(All)" row, so by default no stoisshdrBchid filter is
        ' added.
        sluBchFrom.EditValue = -1

        Call clsDevEx.SearchlookupeditAddColumn(sluBchFromView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
        Call clsDevEx.SearchlookupeditAddColumn(sluBchFromView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)

        '============= item ==================
        sluStoitm.Properties.DataSource = ds.Tables(1)
        ' The item lookup has no "(All)" row and no starting value. The item filter applies only
        ' once an item is picked.
        sluStoitm.Properties.ValueMember = "stoitmid"
        sluStoitm.Properties.DisplayMember = "stoitmName"
        sluStoitm.Properties.TextEditStyle = TextEditStyles.Standard

        Call clsDevEx.SearchlookupeditAddColumn(sluStoitmView, "stoitmCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
        Call clsDevEx.SearchlookupeditAddColumn(sluStoitmView, "stoitmName", mdTools.mdGetLangString("Global", "Name", ""), True, False)

        ' DispDetail compares cbView.Text with "Issued" and "Received". Any other text adds no
        ' type filter.
        cbView.SelectedIndex = 0

        ' Only branch 9999 may choose a branch. For every other branch the picker is hidden and
        ' DispDetail forces bchid to gnBchid.
        If gnBchid <> 9999 Then
            lbBch.Visible = False
            sluBch.Visible = False
        End If

        Call InitList()

        ' Each visibility is the bitwise And of the user's report level with one flag. Any nonzero
        ' result converts to True.
        btReportManage.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport
        btReportDesign.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport
        lbExport.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport
        cbExport.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport
        btExport.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport
    End Sub


    ''' <summary>
    ''' Builds a DataSet with three tables: TCompany with server time and the logged-on user, a copy
    ''' of _dtList, and ReportInfo holding one row of date-range text. Because it is rebuilt on
    ''' every call, it reflects the latest search.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet

        ' Single quotes in the user name are doubled so the name stays a valid SQL string literal.
        Call mdSqlComm.mdSQLFillData("" & _
                                     " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbCrLf _
                                     , ds, False, Nothing)

        ds.Tables(0).TableName = "TCompany"

        ' A copy is added so the report never holds the grid's own table. The copy keeps _dtList's
        ' empty TableName, so it is renamed.
        ds.Tables.Add(_dtList.Copy)
        ds.Tables(1).TableName = "ItemTransactionList"

        ds.Tables.Add("ReportInfo")
        ds.Tables("ReportInfo").Columns.Add("SearchingDate")
        Dim dr As DataRow = ds.Tables("ReportInfo").NewRow
        dr.Item("SearchingDate") = "From Date " & Format(dpFrom.Value, "dd/MM/yyyy") & " To " & Format(dpTo.Value, "dd/MM/yyyy")
        ds.Tables("ReportInfo").Rows.Add(dr)


        ReportDataSet = ds
    End Function


    Private Sub btReportDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportDesign.Click
        ' Design needs only a schema, while printing at 122 needs at least one row.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim rptDesigner As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockIssueDetailList, 0)
        ' The designer runs only when SelectReportid returns True.
        If rptDesigner.SelectReportid(dlgRptSelect.enumAction.Design) Then
            rptDesigner.Run(ReportDataSet)
        End If
    End Sub

    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        If _dtList.Rows.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim rptDesigner As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockIssueDetailList, 0)
        If rptDesigner.SelectReportid(dlgRptSelect.enumAction.Print) Then
            ' The chosen layout is loaded and then bound to a freshly built DataSet before
            ' preview.
            Dim xtRpt As DevExpress.XtraReports.UI.XtraReport = rptDesigner.LoadRpt()
            xtRpt.DataSource = ReportDataSet()

            xtRpt.ShowPreview()
        End If
    End Sub

    Private Sub printingSystem_StartPrint(ByVal sender As Object, ByVal e As PrintDocumentEventArgs)
        ' Sends printing to the first entry in InstalledPrinters.
        e.PrintDocument.PrinterSettings.PrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters(0)
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        Dim dsXmlSto As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptStockIssueDetailList)
        ' The manage dialog opens only if at least one stored report exists for this report type.
        ' Otherwise the click does nothing.
        If dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlgRptSelect As New dlgRptSelect
            dlgRptSelect._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptStockIssueDetailList
            dlgRptSelect._dsXmlSto = dsXmlSto
            dlgRptSelect._Action = dlgRptSelect.enumAction.Manage
            dlgRptSelect.ShowDialog(Me)
        End If
    End Sub

    Private Sub InitList()
        _dtList = New DataTable
        ' Holds the text form of stoisshdrType, filled in LVRefreshHeader, with a grid column
        ' added for it by hand.
        _dtList.Columns.Add("stoisshdrTypeStr", Type.GetType("System.String"))

        Dim gcolumn As GridColumn = gvList.Columns.AddField("stoisshdrTypeStr")
        gcolumn.FieldName = "stoisshdrTypeStr"
        gcolumn.Caption = "Type"
        gcolumn.Visible = True

        _gcClass = New clsGcClass(gcList, Me.Name, "VStoIssDtl", "", "")
        ' Group footers are always shown, so the footer sums set next also appear per group.
        gvList.OptionsView.GroupFooterShowMode = GroupFooterShowMode.VisibleAlways

        gvList.OptionsBehavior.Editable = False

        ' Footer totals: line amount as currency with two decimals, quantity unformatted.
        Call clsSQLColumn.SetSumColumnFooter(gvList, "stoissdtlLineAmt", "{0:c2}")
        Call clsSQLColumn.SetSumColumnFooter(gvList, "stoissdtlQty", "{0}")

        Call InitVal()
    End Sub

    Private Sub InitVal()
        ' These texts must match the branches of btExport_Click exactly, or export does nothing.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")

        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"

        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"
    End Sub

    ''' <summary>
    ''' With an empty id, the table is cleared and refilled from the on-screen filters. With an id,
    ''' other rows are kept, and only the first row with that stoisshdrRefDocNo is removed before
    ''' that document's rows are fetched.
    ''' </summary>
    Private Sub DispDetail(ByVal id As String)
        Dim QueryString = " SELECT * FROM VStoIssDtl "
        If id <> "" Then
            QueryString &= "where stoisshdrRefDocNo='" & Replace(id, "'", "''") & "' AND bchid=" & gnBchid
        Else

            _dtList.Clear()
            ' The upper bound is one day past dpTo, so rows later on the To day still fall inside
            ' the range. From 01/03 To 05/03 queries up to, but not including, 06/03.
            QueryString &= "where stoisshdrDocDate >= " & mdDBUtil.mdSQLDateTime(dpFrom.Value, False) & " AND stoisshdrDocDate < " & mdDBUtil.mdSQLDateTime(dpTo.Value.AddDays(1), False)

            ' Type 1 is issued and 0 is received, the same codes LVRefreshHeader maps to text.
            If cbView.Text = "Issued" Then
                QueryString &= " AND stoisshdrType=1 "
            ElseIf cbView.Text = "Received" Then
                QueryString &= " AND stoisshdrType=0 "
            End If

            ' Filters the source branch only for a real pick. Nothing, empty and the -1 "(All)"
            ' row are all skipped.
            If sluBchFrom.EditValue IsNot Nothing AndAlso sluBchFrom.EditValue.ToString() <> "" AndAlso sluBchFrom.EditValue <> -1 Then
                QueryString += " AND stoisshdrBchid=" & sluBchFrom.EditValue
            End If

            If gnBchid = 9999 Then
                If sluBch.EditValue IsNot Nothing AndAlso sluBch.EditValue.ToString() <> "" AndAlso sluBch.EditValue <> -1 Then
                    QueryString += " AND bchid=" & sluBch.EditValue
                End If
            Else
                QueryString &= " AND bchid=" & gnBchid
            End If

            ' Any non-Nothing item value adds a stoitmid filter.
            If sluStoitm.EditValue IsNot Nothing Then
                QueryString = QueryString + (" AND stoitmid=" & sluStoitm.EditValue)
            End If

            ' One search text is matched against three reference columns. The parentheses keep the
            ' ORs from loosening the AND filters before them.
            If txtSchVal.Text.Trim <> "" Then
                QueryString &= " AND (stoisshdrRefNo LIKE '" & mdSqlTSql.mdSQLMakeSearchString(txtSchVal.Text.Trim) & "' OR "
                QueryString &= " stoisshdrRefDocNo LIKE '" & mdSqlTSql.mdSQLMakeSearchString(txtSchVal.Text.Trim) & "' OR "
                QueryString &= " stoisshdrRefInvNo LIKE '" & mdSqlTSql.mdSQLMakeSearchString(txtSchVal.Text.Trim) & "') "
            End If
        End If

        If id <> "" Then
            For i As Integer = 0 To _dtList.Rows.Count - 1
                If _dtList.Rows(i)("stoisshdrRefDocNo") = id Then
                    _dtList.Rows.RemoveAt(i)
                    Exit For
                End If
            Next
        End If

        ' Fills the existing table rather than a new one, so the grid stays bound to the same
        ' object.
        Call mdSqlComm.mdSQLFillData(QueryString, _dtList, False, Nothing)

        Call LVRefreshHeader()

        ' The grid is bound on the first search only. Later fills update the same table in place.
        If gcList.DataSource Is Nothing Then
            gcList.DataSource = _dtList
        End If
    End Sub

    Private Sub LVRefreshHeader()
        For i As Integer = 0 To _dtList.Rows.Count - 1
            Dim row As DataRow = _dtList.Rows(i)

            ' Type values other than 0 and 1 leave stoisshdrTypeStr unchanged.
            If row("stoisshdrType") = 0 Then
                row("stoisshdrTypeStr") = "Received"
            ElseIf row("stoisshdrType") = 1 Then
                row("stoisshdrTypeStr") = "Issued"
            End If
        Next
        ' Marks the text edits as unchanged, so the filled table holds no pending modifications.
        _dtList.AcceptChanges()
    End Sub

    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        Call DispDetail("")
    End Sub

    ''' <summary>
    ''' Exports through gcList, so the file follows the grid's view rather than the raw table. An
    ''' empty list, a cancelled dialog or an unknown format all write nothing.
    ''' </summary>
    Private Sub btExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExport.Click
        If _dtList.Rows.Count = 0 Then
            Exit Sub
        End If
        Dim dlg As New SaveFileDialog()
        Dim sFilename As String
        If cbExport.Text = "CSV" Then
            dlg.RestoreDirectory = False
            dlg.DefaultExt = "*.csv"
            dlg.Filter = "CSV File|*.csv"
            If dlg.ShowDialog(Owner) <> Windows.Forms.DialogResult.Cancel Then
                sFilename = dlg.FileName()
                gcList.ExportToCsv(sFilename)
            End If
        ElseIf cbExport.Text = "PDF" Then
            dlg.RestoreDirectory = False
            dlg.DefaultExt = "*.PDF"
            dlg.Filter = "PDF File|*.PDF"
            If dlg.ShowDialog(Owner) <> Windows.Forms.DialogResult.Cancel Then
                sFilename = dlg.FileName()
                gcList.ExportToPdf(sFilename)
            End If
        ElseIf cbExport.Text = "Text" Then
            dlg.RestoreDirectory = False
            dlg.DefaultExt = "*.TXT"
            dlg.Filter = "TXT File|*.TXT"
            If dlg.ShowDialog(Owner) <> Windows.Forms.DialogResult.Cancel Then
                sFilename = dlg.FileName()
                gcList.ExportToText(sFilename)
            End If
        ElseIf cbExport.Text = "XLS" Then
            dlg.RestoreDirectory = False
            dlg.DefaultExt = "*.XLS"
            dlg.Filter = "XLS File|*.XLS"
            If dlg.ShowDialog(Owner) <> Windows.Forms.DialogResult.Cancel Then
                sFilename = dlg.FileName()
                gcList.ExportToXls(sFilename)
            End If
        ElseIf cbExport.Text = "XLSX" Then
            dlg.RestoreDirectory = False
            dlg.DefaultExt = "*.XLSX"
            dlg.Filter = "XLSX File|*.XLSX"
            If dlg.ShowDialog(Owner) <> Windows.Forms.DialogResult.Cancel Then
                sFilename = dlg.FileName()
                gcList.ExportToXlsx(sFilename)
            End If
        End If
    End Sub
End Class
