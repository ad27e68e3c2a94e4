''' <summary>
''' Payments received in a period (VTrnPym), one row per payment of a receipt, optionally of one
''' payment type, with the total in the footer.
''' </summary>
Public Class frmSalesPaymentReport

    ''' <summary>
    ''' Rows of the last search. They are bound to the grid on load and refilled in place, with no
    ''' columns until the first search.
    ''' </summary>
    Private _dtList As DataTable
    ''' <summary>
    ''' Created on load for this grid, window and view name, and disposed when the form closes.
    ''' </summary>
    Private _gcClass As clsGcClass
    ''' <summary>
    ''' Date range text from the last search, carried into the ReportInfo row.
    ''' </summary>
    Private _szSearching As String = ""

    Private Sub frmSalesPaymentReport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Dispose saves the column layout once; clearing the field keeps a second close from doing it again.
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    ''' <summary>
    ''' HQ users get a branch picker, and payment types are offered for the current branch. Each
    ''' report control follows one bit of glUsrRptLevel, so a user with only the export bit sees the
    ''' export trio but not manage or design.
    ''' </summary>
    Private Sub frmSalesPaymentReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmSalesPaymentReport))
        ' Only HQ (9999) picks a branch; "(All)" (-1) leaves the branch out of the filter.
        If gnBchid = 9999 Then
            Dim dtBch As New DataTable
            ' The branch list is read under the HQ's own branch id and holds only active branches,
            ' in id order.
            mdSQLFillParam(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where bchid=@bchid and bchinfoActive=1 order by bchinfoid ", dtBch, "@bchid", gnBchid)
            Dim drBch As DataRow = dtBch.NewRow
            ' The value -1 marks "(All)", which GetBchFilter returns unchanged so that no branch
            ' filter is added.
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
            ' The edit value -1 preselects "(All)", so HQ starts with every branch.
            sluBch.EditValue = -1
        Else
            ' Outside HQ the picker is hidden, and GetBchFilter does not read it.
            lbBch.Visible = False
            sluBch.Visible = False
        End If
        ' The search starts on the current month up to today.
        dpFrom.Value = DateSerial(Today.Year, Today.Month, 1)
        dpTo.Value = Today
        ' "(All)" (0) leaves the payment type out of the filter.
        Dim dtPym As New DataTable
        ' Payment types are listed in their stored index order.
        mdSQLFillParam(" SELECT pymtypeid, pymtypeName FROM TPymType WHERE bchid=@bchid ORDER BY pymtypeIndex ", dtPym, "@bchid", gnBchid)
        Dim dr As DataRow = dtPym.NewRow
        dr("pymtypeid") = 0
        dr("pymtypeName") = "(All)"
        ' At index 0, "(All)" is the first entry and the one selected after binding.
        dtPym.Rows.InsertAt(dr, 0)
        cbPymType.DataSource = dtPym
        cbPymType.DisplayMember = "pymtypeName"
        cbPymType.ValueMember = "pymtypeid"

        _dtList = New DataTable
        _gcClass = New clsGcClass(gcList, Me.Name, "VTrnPym", "", "")
        ' A single footer sum over the payment amount, shown as currency with two decimals in the
        ' current culture.
        clsSQLColumn.SetSumColumnFooter(gvList, "trnpymAmt", "{0:c2}")
        gcList.DataSource = _dtList
        InitExport()
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
    End Sub

    Private Sub DoSch_TransAll()
        ' A value of -1 adds no branch filter. Any other value must match the view's bchid.
        Dim nBchid As Integer = GetBchFilter()
        ' The end date moves to the next midnight and is compared with <, so every payment of the
        ' last day counts whatever its time. If To is picked as a day at 17:30, the bound becomes
        ' 00:00 of the next day, and a payment at 23:59 on the picked day is kept.
        Dim lstPrm As New List(Of Object) From {
            "@dtFrom", dpFrom.Value.Date,
            "@dtTo", dpTo.Value.Date.AddDays(1)}
        ' Filters on the receipt creation time, from midnight of the From day up to the exclusive
        ' end bound.
        Dim szSQL As String = " SELECT * FROM VTrnPym WHERE trnhdrCreateDate>=@dtFrom AND trnhdrCreateDate<@dtTo "
        If nBchid <> -1 Then
            szSQL &= " AND bchid=@bchid "
            lstPrm.AddRange({"@bchid", nBchid})
        End If
        ' Zero is the "(All)" entry and adds no filter. Any other id must match the payment's type
        ' exactly.
        If cbPymType.SelectedValue IsNot Nothing AndAlso CInt(cbPymType.SelectedValue) <> 0 Then
            szSQL &= " AND pymtypeid=@pymtypeid "
            lstPrm.AddRange({"@pymtypeid", CInt(cbPymType.SelectedValue)})
        End If
        ' Voided receipts are listed only on request.
        If Not ckShowVoid.Checked Then szSQL &= " AND trnhdrVoidDate IS NULL "
        ' Payments of one receipt stay together, with receipts in creation order.
        szSQL &= " ORDER BY trnhdrCreateDate, trnhdrRcpStr "

        mdUtil.mdWait(True)
        ' The rows go but the columns stay, so the grid columns and the footer sum remain
        ' attached.
        _dtList.Clear()
        mdSQLFillParam(szSQL, _dtList, lstPrm.ToArray())
        ' The text shows the To date as picked, not the next-day bound used in the query.
        _szSearching = "From Date " & Format(dpFrom.Value, "dd/MM/yyyy") & " To " & Format(dpTo.Value, "dd/MM/yyyy")
        mdUtil.mdWait(False)
    End Sub

    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        DoSch_TransAll()
    End Sub

    ''' <summary>
    ''' The report data: TCompany, the list as SalesPaymentList and one ReportInfo row. The list is a copy, so a
    ''' later search does not change a report already shown.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        ' Table 0 is the company, table 1 the list copy and table 2 ReportInfo. The renames rely
        ' on this order.
        mdSqlComm.mdSQLFillData(" Select *, GETDATE() as Now from TCompany ; ", ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"
        ds.Tables(0).Columns.Add("UserLogon", Type.GetType("System.String"))
        ' Each company row gets the logged-on user's name in UserLogon.
        For Each drCmp As DataRow In ds.Tables(0).Rows
            drCmp("UserLogon") = glUsrName
        Next
        ds.Tables.Add(_dtList.Copy())
        ds.Tables(1).TableName = "SalesPaymentList"
        Dim tbl As DataTable = ds.Tables.Add("ReportInfo")
        tbl.Columns.Add("SummaryReportName")
        tbl.Columns.Add("DetailReportName")
        tbl.Columns.Add("SearchingDate")
        ' Both report names take the window title, and SearchingDate holds the range of the last
        ' search.
        tbl.Rows.Add(Me.Text, Me.Text, _szSearching)
        Return ds
    End Function

    Private Sub btReportDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportDesign.Click
        ' The list has no columns before the first search.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' This layout type selects the stored layouts that belong to the payment report. Print and
        ' manage use the same type.
        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptSalesPaymentReport, 0)
        ' The designer runs only when a layout is chosen in the selection dialog.
        If rptd.SelectReportid(dlgRptSelect.enumAction.Design) Then
            rptd.Run(ReportDataSet())
        End If
    End Sub

    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptd As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptSalesPaymentReport, 0)
        If rptd.SelectReportid(dlgRptSelect.enumAction.Print) Then
            ' The chosen layout is loaded and given a fresh data set before the preview opens.
            Dim rpt As DevExpress.XtraReports.UI.XtraReport = rptd.LoadRpt
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview()
        End If
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        ' Stored layouts of this type are loaded first, and the dialog opens only when at least
        ' one exists.
        Dim dsXmlSto As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptSalesPaymentReport)
        ' Without a stored layout of this type there is nothing to manage.
        If dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As New dlgRptSelect
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptSalesPaymentReport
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
            ' No selection at HQ counts as all branches. Otherwise the picked id is returned,
            ' which is -1 for "(All)".
            If sluBch.EditValue Is Nothing Then Return -1
            Return CInt(sluBch.EditValue)
        End If
        ' Outside HQ the user's own branch is always the filter.
        Return gnBchid
    End Function

    Private Sub InitExport()
        ' These texts are matched in btExport_Click.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        ' Text editing is off, so only one of these texts, or an empty box, can reach
        ' btExport_Click.
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
    End Sub

    Private Sub btExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExport.Click
        ' An empty list or no format picked exports nothing.
        If _dtList.Rows.Count = 0 Then Exit Sub
        Dim dlg As New SaveFileDialog
        dlg.RestoreDirectory = False
        ' The extension and filter come from the picked format, and an empty or unknown text
        ' returns before any dialog is shown.
        Select Case cbExport.Text
            Case "CSV" : dlg.DefaultExt = "*.csv" : dlg.Filter = "CSV File|*.csv"
            Case "PDF" : dlg.DefaultExt = "*.PDF" : dlg.Filter = "PDF File|*.PDF"
            Case "Text" : dlg.DefaultExt = "*.TXT" : dlg.Filter = "TXT File|*.TXT"
            Case "XLS" : dlg.DefaultExt = "*.XLS" : dlg.Filter = "XLS File|*.XLS"
            Case "XLSX" : dlg.DefaultExt = "*.XLSX" : dlg.Filter = "XLSX File|*.XLSX"
            Case Else : Exit Sub
        End Select
        ' The dialog is owned by this form's owner window, and Cancel ends the export without
        ' writing.
        If dlg.ShowDialog(Me.Owner) = DialogResult.Cancel Then Exit Sub
        ' Writes what the grid currently shows, with its filters and columns, to the chosen file.
        Select Case cbExport.Text
            Case "CSV" : gcList.ExportToCsv(dlg.FileName)
            Case "PDF" : gcList.ExportToPdf(dlg.FileName)
            Case "Text" : gcList.ExportToText(dlg.FileName)
            Case "XLS" : gcList.ExportToXls(dlg.FileName)
            Case "XLSX" : gcList.ExportToXlsx(dlg.FileName)
        End Select
    End Sub

End Class
