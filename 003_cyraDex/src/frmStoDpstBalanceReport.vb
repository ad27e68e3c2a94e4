' Lists stock deposit totals per customer and item, and lets the user print, design, manage or
' export them as a report. Loading builds an empty DataTable with a fixed schema and matching grid
' columns. The search button clears and refills that same table from a grouped SQL query. The
' report and export actions read it afterwards: reports get a copy wrapped by ReportDataSet, and
' exports go through the grid. The grid helper created during setup is disposed when the form
' closes.
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Public Class frmStoDpstBalanceReport
    ''' <summary>
    ''' Passed to every mdSQLFillData call in this form, and nothing here changes it.
    ''' </summary>
    Dim _bUseLocalConnOnly As Boolean = True
    ''' <summary>
    ''' Created once by InitList and bound to the grid on the first search, then cleared and
    ''' refilled in place by each later search.
    ''' </summary>
    Dim _dtList As DataTable

    Private Sub frmStoDpstBalanceReport_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Checks for Nothing and resets afterwards, so a close before InitList ran, or a second
        ' close, does not dispose twice.
        If Not IsNothing(_gcClass) Then
            Call _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Created in InitList after the grid columns exist, and released in FormClosing.
    ''' </summary>
    Dim _gcClass As clsGcClass

    Private Sub frmStoDpstBalanceReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdEventLogging(Me, True)
        Call mdChgCulture(Me, GetType(frmStoDpstBalanceReport))
        Call InitList()

        ' glUsrRptLevel is a bit mask, and each button shows only when its flag bit is set. For
        ' example, a mask with only the export bit shows the three export controls and hides
        ' manage and design.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0

    End Sub

    ''' <summary>
    ''' Builds three tables in a fixed order: company data at index 0, the list at index 1, and a
    ''' one-row ReportInfo table, each named so it can be found by name.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet

        ' Adds the server time and the login name as extra columns. Quotes in the name are doubled
        ' so it stays one SQL literal, e.g. O'Neil becomes O''Neil.
        Call mdSQLFillData("" _
                        & " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbCrLf _
                        , ds, _bUseLocalConnOnly, Nothing)
        ds.Tables(0).TableName = "TCompany"

        ' A DataTable can belong to only one DataSet, so adding _dtList itself would fail on the
        ' next call. The copy is also a snapshot that later searches do not change.
        ds.Tables.Add(_dtList.Copy)
        ds.Tables(1).TableName = "ItemMemberBalanceList"

        ds.Tables.Add("ReportInfo")
        ds.Tables("ReportInfo").Columns.Add("SummaryReportName")
        ds.Tables("ReportInfo").Columns.Add("DetailReportName")
        ds.Tables("ReportInfo").Columns.Add("SearchingDate")
        Dim rowInfo As DataRow
        rowInfo = ds.Tables("ReportInfo").NewRow
        rowInfo.Item("SummaryReportName") = "Stock Deposit Balance Report"
        rowInfo.Item("DetailReportName") = "Stock Deposit Balance Report"
        ' Uses the time the report is built, not the time of the last search, in day/month/year
        ' form.
        rowInfo.Item("SearchingDate") = "Stock Deposit Balance Report As At " & Format(Now, "dd/MM/yyyy")
        ds.Tables("ReportInfo").Rows.Add(rowInfo)

        Return ds

    End Function

    Private Sub btReportDesign_Click(sender As System.Object, e As System.EventArgs) Handles btReportDesign.Click
        ' Tests columns rather than rows. InitList always adds seven columns, so a layout can be
        ' designed before any search has returned rows.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim _cls = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockDepositBalance, 0)
        ' The dataset, and its TCompany query, is built only after SelectReportid returns True.
        If _cls.SelectReportid(dlgRptSelect.enumAction.Design) Then
            _cls.Run(Me.ReportDataSet)
        End If

    End Sub

    Private Sub btReportPrint_Click(sender As System.Object, e As System.EventArgs) Handles btReportPrint.Click
        ' Printing, unlike design, needs at least one result row.
        If _dtList.Rows.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim _cls = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockDepositBalance, 0)
        If _cls.SelectReportid(dlgRptSelect.enumAction.Print) Then
            Dim _xtraRpt As DevExpress.XtraReports.UI.XtraReport
            _xtraRpt = _cls.LoadRpt()
            ' A fresh dataset is built for every print, so the preview reflects the current list
            ' and the current time.
            _xtraRpt.DataSource = Me.ReportDataSet

            Call DevExpress.XtraReports.UI.XtraReportPreviewExtensions.ShowPreview(_xtraRpt)
        End If
    End Sub

    Private Sub printingSystem_StartPrint(sender As Object, e As DevExpress.XtraPrinting.PrintDocumentEventArgs)
        ' Replaces whatever printer the document had with the first entry in the installed printer
        ' list.
        e.PrintDocument.PrinterSettings.PrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters(0)
    End Sub

    Private Sub btReportManage_Click(sender As System.Object, e As System.EventArgs) Handles btReportManage.Click

        Dim ds As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptStockDepositBalance)
        ' The manage dialog opens only when stored layouts exist for this report type; otherwise
        ' the click does nothing.
        If ds.Tables("TXmlSto").Rows.Count > 0 Then
            With New dlgRptSelect
                ._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptStockDepositBalance
                ._dsXmlSto = ds
                ._Action = dlgRptSelect.enumAction.Manage
                Call .ShowDialog(Me)
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here.
                Call .Dispose()
            End With
        End If
        Exit Sub

    End Sub

    'Formating the Search Table-----------------------------------------------------------
    Public Sub InitList()
        ' The column names match the SQL aliases in DoSch_TransAll, because the fill maps result
        ' columns by name. The grid columns below use a different display order.
        _dtList = New DataTable
        _dtList.Columns.Add("LastActiveDate", Type.GetType("System.DateTime"))
        _dtList.Columns.Add("cstid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("CstName", Type.GetType("System.String"))
        _dtList.Columns.Add("ItemName", Type.GetType("System.String"))
        _dtList.Columns.Add("Deposit", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("Release", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("Balance", Type.GetType("System.Decimal"))
        'Add Column------------------------------------------------------------------------------
        Dim _gc As GridColumn
        _gc = gvList.Columns.AddField("LastActiveDate")
        _gc.FieldName = "LastActiveDate"
        ' Captions come from the language resource for this form, with an empty fallback.
        _gc.Caption = mdTools.mdGetLangString(Me.Name, "LastActiveDate", "")
        _gc.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        _gc.DisplayFormat.FormatString = "dd/MM/yyyy HH:mm"
        _gc.Visible = True

        _gc = gvList.Columns.AddField("ItemName")
        _gc.FieldName = "ItemName"
        _gc.Caption = mdTools.mdGetLangString(Me.Name, "ItemName", "")
        _gc.Visible = True

        _gc = gvList.Columns.AddField("CstName")
        _gc.FieldName = "CstName"
        _gc.Caption = mdTools.mdGetLangString(Me.Name, "CustomerName", "")
        _gc.Visible = True

        _gc = gvList.Columns.AddField("cstid")
        _gc.FieldName = "cstid"
        _gc.Caption = mdTools.mdGetLangString(Me.Name, "CustomerID", "")
        _gc.Visible = True

        _gc = gvList.Columns.AddField("Deposit")
        _gc.FieldName = "Deposit"
        _gc.Caption = mdTools.mdGetLangString(Me.Name, "Deposit", "")
        _gc.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        _gc.Visible = True

        _gc = gvList.Columns.AddField("Release")
        _gc.FieldName = "Release"
        _gc.Caption = mdTools.mdGetLangString(Me.Name, "Release", "")
        _gc.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        _gc.Visible = True

        _gc = gvList.Columns.AddField("Balance")
        _gc.FieldName = "Balance"
        _gc.Caption = mdTools.mdGetLangString(Me.Name, "Balance", "")
        _gc.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        _gc.Visible = True

        ' Needs gvList to have its columns already, so it comes after the AddField calls.
        _gcClass = New clsGcClass(gcList, Me.Name, "TDummy", "", "")
        gvList.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        ' The n0 format drops decimals in the footer totals, so a sum of 1234.6 shows as 1,235
        ' under a culture that groups with commas.
        Call clsSQLColumn.SetSumColumnFooter(gvList, "Deposit", "{0:n0}")
        Call clsSQLColumn.SetSumColumnFooter(gvList, "Release", "{0:n0}")
        Call clsSQLColumn.SetSumColumnFooter(gvList, "Balance", "{0:n0}")
        ' InitVal appends combo items, so calling the public InitList a second time would list
        ' each choice twice.
        Call InitVal()

    End Sub

    Private Sub InitVal()
        cbView.Items.Add("Hide Zero Balance")
        cbView.Items.Add("Show All")

        ' DoSch_TransAll tests the index, not the text, so index 0 must stay "Hide Zero Balance".
        cbView.SelectedIndex = 0
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")

        ' With the text editor hidden, cbExport.Text can only be empty or one of the five strings
        ' that btExport compares against.
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
    End Sub

    Private Sub DoSch_TransAll()
        ' The RIGHT OUTER JOIN keeps every transaction even without a customer row, and then
        ' CstName is null. Grouping gives one row per customer id, name and item. Placeholders {0}
        ' and {1} receive the WHERE and HAVING text.
        Dim _SQL As XElement = <a><![CDATA[


SELECT      TCstStoDpst.cstDispName AS CstName, TStoDpstTrn.[cstid], TStoItmAcc.stoitmName as ItemName,
            SUM([stodpsttrnIn]) as Deposit, SUM([stodpsttrnOut]) as Release,
            SUM([stodpsttrnIn])-SUM([stodpsttrnOut]) as Balance, 
            MAX(stodpsttrnCreateDate) as 'LastActiveDate'
FROM        TCstStoDpst RIGHT OUTER JOIN TStoDpstTrn 
            ON TCstStoDpst.cstid = TStoDpstTrn.cstid and TCstStoDpst.bchid = TStoDpstTrn.bchid
            LEFT OUTER JOIN TStoItmAcc 
            ON TStoDpstTrn.stoitmid = TStoItmAcc.stoitmid and TStoDpstTrn.bchid = TStoItmAcc.bchid
{0}
GROUP BY    TStoDpstTrn.cstid,TCstStoDpst.cstDispName,TStoItmAcc.stoitmName
{1}

     ]]></a>

        Dim _strSQL As String = _SQL.Value
        Dim _strWhere As String = ""
        Dim _strHaving As String = ""

        'WHERE-----------------------------------------------------------------------------
        If Trim(txtMemberID.Text) <> "" Then
            ' This filter tests TCstStoDpst columns, so transactions without a matching customer
            ' row drop out whenever it applies. When the member box is empty, no WHERE is added.
            _strWhere = " WHERE TCstStoDpst.bchid=" & gnBchid & " and (TCstStoDpst.cstCardNum like '%" & mdDBUtil.mdSQLMkStr(Trim(txtMemberID.Text)) & "%' or TCstStoDpst.cstDispName like '%" & mdDBUtil.mdSQLMkStr(Trim(txtMemberID.Text)) & "%')"
        End If

        'Having---------------------------------------------------------------------------------------------------
        If cbView.SelectedIndex = 0 Then
            ' Hides groups whose deposits equal their releases. For example, in 10 and out 10
            ' gives 0 and is hidden, while in 10 and out 4 gives 6 and is shown.
            _strHaving = " HAVING (SUM([stodpsttrnIn])-SUM([stodpsttrnOut]))<>0"
        End If

        'ORDER BY-----------------------------------------------------------------------------------------------
        Dim _aryOrder As New System.Collections.Hashtable
        Dim _arySortOrder As New List(Of String)

        ' The user's text enters as a format argument, not as format text, so braces typed in the
        ' member box are not parsed by String.Format.
        _strSQL = String.Format(_strSQL, _strWhere, _strHaving)

        Call mdUtil.mdWait(True)

        ' Clears first so rows from the previous search do not pile up in the same table.
        _dtList.Clear()
        Call mdSQLFillData(_strSQL, _dtList, _bUseLocalConnOnly, Nothing)

        Call LVRefreshHeader()
        ' Binds only on the first search; later fills change the table the grid already shows.
        If IsNothing(Me.gcList.DataSource) Then
            Me.gcList.DataSource = _dtList
        End If

        Call mdUtil.mdWait(False)

    End Sub

    Private Sub LVRefreshHeader()

    End Sub

    Private Sub btSch_Click(sender As System.Object, e As System.EventArgs) Handles btSch.Click
        Call DoSch_TransAll()
    End Sub

    Private Sub btExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btExport.Click
        ' Does nothing when there are no rows, or when the combo text matches none of the branches
        ' below.
        If _dtList.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim sfd As SaveFileDialog
        sfd = New SaveFileDialog()

        ' Each branch exports from the grid control rather than _dtList, so the file follows the
        ' grid's current view. Any dialog result other than Cancel is treated as a confirmed file
        ' name.
        If cbExport.Text = "CSV" Then
            sfd.RestoreDirectory = False
            sfd.DefaultExt = "*.csv"
            sfd.Filter = "CSV File|*.csv"

            If sfd.ShowDialog(Me.Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                Dim sFileName As String
                sFileName = sfd.FileName

                gcList.ExportToCsv(sFileName)
            End If

        ElseIf cbExport.Text = "PDF" Then
            sfd.RestoreDirectory = False
            sfd.DefaultExt = "*.PDF"
            sfd.Filter = "PDF File|*.PDF"

            If sfd.ShowDialog(Me.Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                Dim sFileName As String
                sFileName = sfd.FileName

                gcList.ExportToPdf(sFileName)
            End If

        ElseIf cbExport.Text = "Text" Then
            sfd.RestoreDirectory = False
            sfd.DefaultExt = "*.TXT"
            sfd.Filter = "TXT File|*.TXT"

            If sfd.ShowDialog(Me.Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                Dim sFileName As String
                sFileName = sfd.FileName

                gcList.ExportToText(sFileName)
            End If
        ElseIf cbExport.Text = "XLS" Then
            sfd.RestoreDirectory = False
            sfd.DefaultExt = "*.XLS"
            sfd.Filter = "XLS File|*.XLS"

            If sfd.ShowDialog(Me.Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                Dim sFileName As String
                sFileName = sfd.FileName

                gcList.ExportToXls(sFileName)
            End If

        ElseIf cbExport.Text = "XLSX" Then
            sfd.RestoreDirectory = False
            sfd.DefaultExt = "*.XLSX"
            sfd.Filter = "XLSX File|*.XLSX"

            If sfd.ShowDialog(Me.Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                Dim sFileName As String
                sFileName = sfd.FileName

                gcList.ExportToXlsx(sFileName)
            End If
        End If

    End Sub


End Class
