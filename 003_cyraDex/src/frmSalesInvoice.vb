' Lists the current branch's sales invoice headers, filtered by date range, void status and
' franchise, and opens the invoice dialog to create or view one. A search runs DispDetail with id
' 0, which builds a WHERE clause, keeps it in _szCondition and fills _dtList, the table the grid
' is bound to. After the dialog returns OK, DispDetail runs again with that invoice's id so only
' that row is reloaded. ReportDataSet reuses the stored clause, the date range and a copy of
' _dtList to build the data for report design and print. Report management, design and export
' controls show only when the user's report level has the matching flag bits.
Imports System.IO
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI

Public Class frmSalesInvoice
    ''' <summary>
    ''' Rows shown in gcList. It is created in InitList during Load and refilled by DispDetail, so
    ''' every handler here relies on Load having run first.
    ''' </summary>
    Dim _dtList As DataTable
    Dim _gcClass As clsGcClass
    ''' <summary>
    ''' Franchise lookup source: non-branch TBchInfo rows of the current branch, with an "(All)" row
    ''' of id 0 inserted at the top.
    ''' </summary>
    Public _dtCst As New DataTable
    ''' <summary>
    ''' Date range of the last full search, printed in the report's SearchingDate line.
    ''' </summary>
    Dim _dateFrom As Date = Today
    Dim _dateTo As Date = Today
    ''' <summary>
    ''' When non-empty, this value is wrapped in parentheses and appended to both report titles.
    ''' </summary>
    Dim _szLineType As String = ""
    ''' <summary>
    ''' Filter text, without the WHERE keyword, from the last full search. It stays empty until a
    ''' search runs, and ReportDataSet then queries VTrnFull with no filter.
    ''' </summary>
    Dim _szCondition As String = ""

    Private Sub frmSalesInvoice_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The field is set to Nothing after disposal so that a repeated close does not dispose it
        ' twice.
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub
    Private Sub frmSalesInvoice_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmSalesInvoice))

        ' DispDetail treats any view text other than "Non Void" or "Voided" as both invoice types
        ' with no void filter.
        cbView.SelectedIndex = 2
        lbBch.Visible = False
        sluBch.Visible = False

        InitList()
        ' The level is And-ed with each flag, so any non-zero result converts to True and shows
        ' the control.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport)
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport)
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
    End Sub

    ''' <summary>
    ''' Table order matters because tables are renamed by position: 0 is TCompany plus Now and
    ''' UserLogon, 1 is the VTrnFull rows named VGdRcvFull, 2 is a copy of _dtList named VGdRcvHdr,
    ''' and 3 is a one-row ReportInfo. _dtList is copied because a DataTable can belong to only one
    ''' DataSet.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet

        Dim szSQLQuery As String = ""
        Dim szCondition As String = ""

        If _szCondition <> "" Then
            szCondition = " WHERE " & _szCondition
        End If

        ' Quotes in the user name are doubled, so O'Neil becomes 'O''Neil' and stays one SQL
        ' literal. The two statements in one batch yield the two result tables.
        mdSQLFillData(szSQLQuery &
                      " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbNewLine &
                      " SELECT *  from VTrnFull " & szCondition & vbNewLine, ds, False, Nothing)

        ds.Tables(0).TableName = "TCompany"
        ds.Tables(1).TableName = "VGdRcvFull"
        ds.Tables.Add(_dtList.Copy)  '2
        ds.Tables(2).TableName = "VGdRcvHdr"

        ds.Tables.Add("ReportInfo")
        ds.Tables("ReportInfo").Columns.Add("SummaryReportName")
        ds.Tables("ReportInfo").Columns.Add("DetailReportName")
        ds.Tables("ReportInfo").Columns.Add("SearchingDate")

        Dim drReportInfo As DataRow = ds.Tables("ReportInfo").NewRow

        Dim szLineTypeStr As String = ""
        If _szLineType <> "" Then
            szLineTypeStr = "(" & _szLineType & ")"
        End If
        drReportInfo("SummaryReportName") = "Summary Purchase In/Out Report " & szLineTypeStr
        drReportInfo("DetailReportName") = "Details Purchase In/Out Report " & szLineTypeStr
        drReportInfo("SearchingDate") = "From Date " & Format(_dateFrom, "dd/MM/yyyy") & " To " & Format(_dateTo, "dd/MM/yyyy")

        ds.Tables("ReportInfo").Rows.Add(drReportInfo)

        Return ds
    End Function
    Private Sub btReportDesign_Click(sender As Object, e As EventArgs) Handles btReportDesign.Click
        ' Design checks columns, not rows: it works after any search, even an empty one, but not
        ' before the first search. Print, by contrast, needs at least one row.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim obj As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptSalesInvoiceList, 0)
        If obj.SelectReportid(dlgRptSelect.enumAction.Design) Then
            obj.Run(ReportDataSet)
        End If
    End Sub
    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        If _dtList.Rows.Count = 0 Then
            MsgBox(mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim obj As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptSalesInvoiceList, 0)
        If obj.SelectReportid(dlgRptSelect.enumAction.Print) Then
            Dim rpt = obj.LoadRpt
            ' A fresh dataset is built for each print, so the preview reflects the last search and
            ' any reloaded rows.
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview()
        End If
    End Sub

    Private Sub printingSystem_StartPrint(ByVal sender As Object, ByVal e As PrintDocumentEventArgs)
        ' Sets the print document's printer to the first entry in the installed-printer list.
        e.PrintDocument.PrinterSettings.PrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters(0)
    End Sub

    Private Sub btReportManage_Click(sender As Object, e As EventArgs) Handles btReportManage.Click
        Dim dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptSalesInvoiceList)

        ' The manage dialog opens only when layouts are stored for this report type; otherwise the
        ' click does nothing.
        If dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As New dlgRptSelect
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptSalesInvoiceList
            dlg._dsXmlSto = dsXmlSto
            dlg._Action = dlgRptSelect.enumAction.Manage
            dlg.ShowDialog(Me)
        End If
    End Sub
    Sub InitList()
        _dtList = New DataTable
        _gcClass = New clsGcClass(gcList, Name, "VTrnHdr", "", "")
        ' Adds a grid footer total of trnhdrRoundAmt, formatted as currency with two decimals.
        gvList.Columns("trnhdrRoundAmt").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "trnhdrRoundAmt", "Total: {0:c2}")
        gvList.OptionsBehavior.Editable = False
        InitVal()
    End Sub
    Private Sub InitVal()
        ' Rows with bchinfoIsBranch=0 are the franchise choices; the branch id is concatenated
        ' straight into the query.
        mdSQLFillData(" SELECT * FROM  TBchInfo  where  bchinfoIsBranch=0 and bchid=" & gnBchid & " order by bchinfoName", _dtCst, False, Nothing)

        Dim NewRow As DataRow = _dtCst.NewRow
        NewRow("bchinfoid") = 0
        NewRow("bchinfoCode") = "(All)"
        NewRow("bchinfoName") = "(All)"
        ' "(All)" goes first, and EditValue 0 selects it. DispDetail adds a franchise filter only
        ' for values above 0.
        _dtCst.Rows.InsertAt(NewRow, 0)
        sluSpr.Properties.DataSource = _dtCst
        sluSpr.Properties.ValueMember = "bchinfoid"
        sluSpr.Properties.DisplayMember = "bchinfoName"

        SearchlookupeditAddColumn(sluSprView, "bchinfoName", mdGetLangString("Global", "Name", ""), True, False)
        SearchlookupeditAddColumn(sluSprView, "bchinfoCode", mdGetLangString("Global", "Code", ""), True, False)
        sluSpr.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        sluSpr.EditValue = 0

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
    ''' With id &gt; 0, only that invoice is refreshed: its old row is removed, the header is
    ''' refilled by branch and id, and the stored search filter is left unchanged. With id 0, a full
    ''' search runs. For example, view "Voided", franchise 5 and branch 2 give: both invoice types,
    ''' a non-null void date, trnhdrFranchiseId=5, bchid=2 and the date range.
    ''' </summary>
    Private Sub DispDetail(id As Integer)
        Dim szCond As String = ""
        If id > 0 Then
            szCond &= " bchid=" & gnBchid & " AND trnhdrid=" & id
        Else
            _dateFrom = dpFrom.Value
            _dateTo = dpTo.Value
            If cbView.Text = "Non Void" Then
                szCond &= " trnhdrType=" & enumTrnType.trnSalesInvoice
                szCond &= "AND trnhdrVoidDate is null"
            ElseIf cbView.Text = "Voided" Then
                szCond &= " (trnhdrType=" & enumTrnType.trnSalesInvoice & " OR trnhdrType=" & enumTrnType.SalesFranchInvoice & ")"
                szCond &= "AND trnhdrVoidDate is not null"
            Else
                szCond &= " (trnhdrType=" & enumTrnType.trnSalesInvoice & " OR trnhdrType=" & enumTrnType.SalesFranchInvoice & ")"
            End If

            If sluSpr.EditValue > 0 Then
                ' Every view branch above has already added text, so the AND separator is always
                ' appended here.
                If szCond <> "" Then
                    szCond &= " AND "
                End If
                szCond += " trnhdrFranchiseId=" & sluSpr.EditValue
            End If

            If szCond <> "" Then
                szCond &= " AND "
            End If
            szCond &= " bchid=" & gnBchid

            If szCond <> "" Then
                szCond &= " AND "
            End If
            ' The end date is moved one day later so that invoices created during the last chosen
            ' day still fall inside the inclusive BETWEEN range.
            szCond &= " trnhdrCreateDate between " & mdDBUtil.mdSQLDateTime(dpFrom.Value, False) & " AND " & mdDBUtil.mdSQLDateTime(dpTo.Value.AddDays(1), False)
            ' Old rows are cleared only on a full search; a single-invoice refresh keeps the rest
            ' of the list.
            _dtList.Clear()
            _szCondition = szCond
        End If

        Dim szSQLstring As String
        If szCond = "" Then
            szSQLstring = " SELECT * FROM  VTrnHdr "
        Else
            szSQLstring = " SELECT * FROM  VTrnHdr where " & szCond
        End If

        If id > 0 Then
            ' Removes the first row with the same id, if any, so the refreshed invoice takes its
            ' place. A new invoice matches no row, so nothing is removed.
            For nIndex = 0 To _dtList.Rows.Count - 1         'first to delete datarow exist
                If _dtList.Rows(nIndex)("trnhdrid") = id Then
                    _dtList.Rows.RemoveAt(nIndex)
                    Exit For
                End If
            Next
        End If
        mdSQLFillData(szSQLstring, _dtList, False, Nothing)
        LVRefreshHeader()
        ' The grid is bound only once; later fills change the same table, and the grid shows the
        ' changes.
        If gcList.DataSource Is Nothing Then
            gcList.DataSource = _dtList
        End If
    End Sub

    Private Sub LVRefreshHeader()
    End Sub

    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        DispDetail(0)
    End Sub

    Private Sub btAddRecv_Click(sender As Object, e As EventArgs) Handles btNewInv.Click
        ' This counts non-branch TBchInfo rows across all branches; if any exist, the user first
        ' chooses the invoice type in dlgSalesInvTypeSel.
        Dim szSQLString As String = " SELECT COUNT(*) FROM TBchInfo where bchinfoIsBranch=0 "
        If CInt(mdSQLTransEndRet(szSQLString, False)) > 0 Then
            Dim dlgSalesInvTypeSel As New dlgSalesInvTypeSel()
            If dlgSalesInvTypeSel.ShowDialog(Me) = DialogResult.OK Then
                Dim dlgSalesInv As New dlgSalesInvoice()
                dlgSalesInv._trnhdrid = 0
                dlgSalesInv._nViewType = dlgSalesInvTypeSel._nType
                If dlgSalesInv.ShowDialog(Me) = DialogResult.OK Then
                    ' Only the saved invoice is reloaded, using the id the dialog leaves in
                    ' _trnhdrid.
                    DispDetail(dlgSalesInv._trnhdrid)
                End If
            End If
        Else
            Dim dlgSalesInv As New dlgSalesInvoice()
            dlgSalesInv._trnhdrid = 0
            dlgSalesInv._nViewType = dlgSalesInvoice.ViewType.Customer
            If dlgSalesInv.ShowDialog(Me) = DialogResult.OK Then
                DispDetail(dlgSalesInv._trnhdrid)
            End If
        End If
    End Sub

    Private Sub btView_Click(sender As Object, e As EventArgs) Handles btView.Click
        If gvList.SelectedRowsCount = 0 Then
            Exit Sub
        End If
        ' Only the first selected row is opened.
        Dim dr As DataRow = gvList.GetDataRow(gvList.GetSelectedRows()(0))
        Dim trnhdrid As Integer = dr("trnhdrid")
        Dim nFranchiseId As Integer = CInt(mdVal(dr("trnhdrFranchiseId")))
        Dim dlgSalesInv As New dlgSalesInvoice()
        dlgSalesInv._trnhdrid = trnhdrid
        ' A franchise id of 0 opens the customer view; any other value opens the franchise view.
        If nFranchiseId = 0 Then
            dlgSalesInv._nViewType = dlgSalesInvoice.ViewType.Customer
        Else
            dlgSalesInv._nViewType = dlgSalesInvoice.ViewType.Franchise
        End If
        If dlgSalesInv.ShowDialog(Me) = DialogResult.OK Then
            DispDetail(dlgSalesInv._trnhdrid)
        End If
    End Sub

    ''' <summary>
    ''' Exports the grid control, not _dtList, in the format named by cbExport. Text matching no
    ''' branch does nothing, and a cancelled save dialog writes no file.
    ''' </summary>
    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        If _dtList.Rows.Count = 0 Then
            Exit Sub
        End If
        Dim dlgSave As New SaveFileDialog
        If cbExport.Text = "CSV" Then
            dlgSave.RestoreDirectory = False
            dlgSave.DefaultExt = "*.csv"
            dlgSave.Filter = "CSV File|*.csv"
            If dlgSave.ShowDialog(Owner) <> DialogResult.Cancel Then
                Dim export_file As String = dlgSave.FileName
                gcList.ExportToCsv(export_file)
            End If
        ElseIf cbExport.Text = "PDF" Then
            dlgSave.RestoreDirectory = False
            dlgSave.DefaultExt = "*.PDF"
            dlgSave.Filter = "PDF File|*.PDF"
            If dlgSave.ShowDialog(Owner) <> DialogResult.Cancel Then
                Dim export_file As String = dlgSave.FileName
                gcList.ExportToPdf(export_file)
            End If
        ElseIf cbExport.Text = "Text" Then
            dlgSave.RestoreDirectory = False
            dlgSave.DefaultExt = "*.TXT"
            dlgSave.Filter = "TXT File|*.TXT"
            If dlgSave.ShowDialog(Owner) <> DialogResult.Cancel Then
                Dim export_file As String = dlgSave.FileName
                gcList.ExportToText(export_file)
            End If
        ElseIf cbExport.Text = "XLS" Then
            dlgSave.RestoreDirectory = False
            dlgSave.DefaultExt = "*.XLS"
            dlgSave.Filter = "XLS File|*.XLS"
            If dlgSave.ShowDialog(Owner) <> DialogResult.Cancel Then
                Dim export_file As String = dlgSave.FileName
                gcList.ExportToXls(export_file)
            End If
        ElseIf cbExport.Text = "XLSX" Then
            dlgSave.RestoreDirectory = False
            dlgSave.DefaultExt = "*.XLSX"
            dlgSave.Filter = "XLSX File|*.XLSX"
            If dlgSave.ShowDialog(Owner) <> DialogResult.Cancel Then
                Dim export_file As String = dlgSave.FileName
                gcList.ExportToXlsx(export_file)
            End If
        End If
    End Sub
End Class
