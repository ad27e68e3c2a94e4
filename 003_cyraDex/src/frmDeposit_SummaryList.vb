' Shows deposit transactions from the VTrnHdrMapDpst view in a grid, filtered by view type,
' branch, date range and search text, and lets the user preview, design, manage and export reports
' of that list. Load sets up the branch picker, then InitList builds the backing table and extra
' grid columns and InitVal fills the combo boxes and default dates. The search button calls
' DispDetail(0), which builds the SQL WHERE clause, refills _dtList and has LVRefreshHeader derive
' claim and balance amounts. The grid is bound to _dtList once, and the report and export buttons
' read the same table or grid.
Imports DevExpress.Data
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI

Public Class frmDeposit_SummaryList
    ''' <summary>
    ''' Backing table for the grid and for every report; it is created in InitList and refilled in
    ''' place by DispDetail.
    ''' </summary>
    Private _dtList As DataTable
    Private _gcClass As clsGcClass
    Public _dtSpr As New DataTable
    ''' <summary>
    ''' Releases the grid helper built in InitList when the form closes.
    ''' </summary>
    Private Sub frmDeposit_SummaryList_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not _gcClass Is Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmDeposit_SummaryList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmDeposit_SummaryList))

        ' The branch picker is shown only when gnBchid is 9999; otherwise it is hidden and
        ' DispDetail filters on gnBchid directly.
        If gnBchid = 9999 Then
            Dim ds As New DataSet
            mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; ", ds, False, Nothing)
            ' An extra "(All)" row with id -1 is inserted first; DispDetail skips the branch
            ' condition when this row is chosen.
            Dim dr As DataRow = ds.Tables(0).NewRow
            dr.Item("bchinfoid") = -1
            dr.Item("bchinfoCode") = "(All)"
            dr.Item("bchinfoName") = "(All)"
            ds.Tables(0).Rows.InsertAt(dr, 0)
            sluBch.Properties.DataSource = ds.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            ' The starting value is gnBchid, which DispDetail uses as the bchid filter until the
            ' user picks another row.
            sluBch.EditValue = gnBchid
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If

        InitList()

        ' The user's report level is a bit set; a nonzero result of And turns into True, so each
        ' button appears only when its permission bit is set.
        btReportManage.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport
        btReportDesign.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport
        lbExport.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport
        cbExport.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport
        btExport.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport
    End Sub

    Private Sub btReportDesign_Click(sender As Object, e As EventArgs) Handles btReportDesign.Click
        ' Only columns are checked, not rows, so designing works on an empty list once the table
        ' has a schema.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' The chosen layout is opened in the designer with the current list and the caption from
        ' GetReportName.
        Dim rptDesign As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptAxisDpstList, 0)
        If rptDesign.SelectReportid(dlgRptSelect.enumAction.Design) = True Then
            rptDesign.Run(clsRptDesigner.CreateDataSet(_dtList, "StockItemsList", True, GetReportName))
        End If
    End Sub

    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim rptDesign As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptAxisDpstList, 0)
        ' Print loads the selected stored layout and previews it bound to the same data set that
        ' Design builds.
        If rptDesign.SelectReportid(dlgRptSelect.enumAction.Print) = True Then
            Dim report As DevExpress.XtraReports.UI.XtraReport = rptDesign.LoadRpt()
            report.DataSource = clsRptDesigner.CreateDataSet(_dtList, "StockItemsList", True, GetReportName)
            report.ShowPreview()
        End If
    End Sub

    Private Sub printingSystem_StartPrint(sender As Object, e As PrintDocumentEventArgs)
        e.PrintDocument.PrinterSettings.PrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters.Item(0)
    End Sub

    Private Sub btReportManage_Click(sender As Object, e As EventArgs) Handles btReportManage.Click
        ' The manage dialog opens only when at least one stored report of this type exists;
        ' otherwise the click does nothing.
        Dim ds As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptAxisDpstList)
        If ds.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As New dlgRptSelect
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptAxisDpstList
            dlg._dsXmlSto = ds
            dlg._Action = dlgRptSelect.enumAction.Manage
            dlg.ShowDialog(Me)
            dlg.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Builds the report caption from the text of cbView and both picker dates in dd/MM/yyyy; for
    ''' example "Void &amp; Refund" gives "Void Deposit Report (&lt;from&gt; - &lt;to&gt;)", and any
    ''' text not matched falls through to "Deposit Report". The dates appear even for "Bal.
    ''' Deposit", where DispDetail does not filter by date.
    ''' </summary>
    Private Function GetReportName() As String
        Dim reportName As String = ""

        If cbView.Text = "Bal. Deposit" Then
            reportName = "Balance Outstanding Report (" & Format(dpFrom.Value, "dd/MM/yyyy") & " - " & Format(dpTo.Value, "dd/MM/yyyy") & ")"
        ElseIf cbView.Text = "Claim Deposit" Then
            reportName = "Claim Deposit Report (" & Format(dpFrom.Value, "dd/MM/yyyy") & " - " & Format(dpTo.Value, "dd/MM/yyyy") & ")"
        ElseIf cbView.Text = "Void & Refund" Then
            reportName = "Void Deposit Report (" & Format(dpFrom.Value, "dd/MM/yyyy") & " - " & Format(dpTo.Value, "dd/MM/yyyy") & ")"
        Else
            reportName = "Deposit Report (" & Format(dpFrom.Value, "dd/MM/yyyy") & " - " & Format(dpTo.Value, "dd/MM/yyyy") & ")"
        End If

        Return reportName
    End Function

    Public Sub InitList()
        _dtList = New DataTable

        ' define column
        ' columns for not show in Grid
        If gModuleType And enumModuleType.DepositNoItem Then
            _dtList.Columns.Add("ClaimAmt", Type.GetType("System.Decimal"))
            _dtList.Columns.Add("BalanceAmt", Type.GetType("System.Decimal"))
        End If

        ' init GC Class
        _gcClass = New clsGcClass(gcList, Me.Name, "VTrnHdrMapDpst", "", "")

        ' The grid columns match the computed table columns and show their values in currency
        ' format with two decimals.
        Dim column As DevExpress.XtraGrid.Columns.GridColumn

        If gModuleType And enumModuleType.DepositNoItem Then
            ' ClaimAmt
            column = gvList.Columns.AddField("ClaimAmt")
            column.FieldName = "ClaimAmt"
            column.Caption = mdTools.mdGetLangString(Me.Name, "ClaimAmount", "")
            column.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            column.DisplayFormat.FormatString = "{0:c2}"
            column.Visible = True

            ' Balance Amount
            column = gvList.Columns.AddField("BalanceAmt")
            column.FieldName = "BalanceAmt"
            column.Caption = mdTools.mdGetLangString(Me.Name, "BalanceAmount", "")
            column.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            column.DisplayFormat.FormatString = "{0:c2}"
            column.Visible = True
        End If

        ' The list is read-only; rows are opened through btView.
        gvList.OptionsBehavior.Editable = False
        InitVal()
    End Sub

    ''' <summary>
    ''' Items are appended, not replaced, so this is meant to run once per form. Setting
    ''' SelectedIndex to 0 raises cbView_SelectedIndexChanged, which disables the date pickers for
    ''' the default view.
    ''' </summary>
    Private Sub InitVal()
        cbView.Items.Add("Bal. Deposit")
        cbView.Items.Add("Claim Deposit")
        cbView.Items.Add("Void & Refund")
        cbView.Items.Add("All")
        cbView.SelectedIndex = 0

        ' Export to
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor

        ' Date Type
        cbDateType.Items.Add("Create Date")
        cbDateType.Items.Add("Claim Date")
        cbDateType.SelectedIndex = 0

        ' init date
        dpFrom.Value = New DateTime(Now.Year, Now.Month, 1, 0, 0, 0)
        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"
        dpTo.Value = Today
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"
    End Sub

    ''' <summary>
    ''' Builds a WHERE clause and fills _dtList from VTrnHdrMapDpst. With id 0 the table is cleared
    ''' and reloaded; with a nonzero id only that transaction is refetched and swapped in. For
    ''' example "Claim Deposit" with branch 3, creation dates and search "abc" gives trnhdrType=2
    ''' AND DpstRefType=1 AND bchid=3 AND trnhdrCreateDate &lt;range&gt; AND (cstDispName LIKE ...
    ''' OR ...).
    ''' </summary>
    Private Sub DispDetail(ByVal id As Integer)
        Dim sWhere As String = ""
        Dim sSQLCmd As String

        ' condition
        If cbView.Text = "Bal. Deposit" Then
            ' view by bal. deposit
            If sWhere <> "" Then sWhere &= " AND "
            ' Balance deposits are type-2 rows with no deposit reference yet.
            sWhere &= "trnhdrType=" & 2 & " AND trnhdrDpstRefid is null "
        ElseIf cbView.Text = "Claim Deposit" Then
            ' view by claim deposit
            If sWhere <> "" Then sWhere &= " AND "
            sWhere &= "trnhdrType=" & 2 & " AND DpstRefType=" & 1
        ElseIf cbView.Text = "Void & Refund" Then
            If sWhere <> "" Then sWhere &= " AND "
            ' Type-6 rows are included unless their reference type is 1.
            sWhere &= "trnhdrType=" & 6 & " AND DpstRefType<>" & 1
        Else
            ' All
            sWhere &= "(trnhdrType=" & 2 & " OR trnhdrType=" & 6 & ")"
        End If

        ' check branch
        If gnBchid = 9999 Then
            ' -1 is the "(All)" row added in Load, so no branch condition is added for it.
            If sluBch.EditValue <> -1 Then
                If sWhere <> "" Then sWhere &= " AND "
                sWhere &= "bchid=" & sluBch.EditValue
            End If
        Else
            If sWhere <> "" Then sWhere &= " AND "
            sWhere &= "bchid=" & gnBchid
        End If

        'WHERE clause
        If id <> 0 Then
            If sWhere <> "" Then sWhere &= " AND "
            sWhere &= "trnhdrid=" & id
        Else
            'all list
            _dtList.Clear()

            ' date
            If cbView.SelectedIndex > 0 Then
                If cbDateType.SelectedIndex = 0 Then
                    If sWhere <> "" Then sWhere &= " AND "
                    ' cbDateType chooses whether the range applies to the creation date or the
                    ' deposit reference receipt date.
                    sWhere &= "trnhdrCreateDate " & clsCommon.SQLGetDayShiftedTime(dpFrom.Value, dpTo.Value, False, True)
                Else
                    If sWhere <> "" Then sWhere &= " AND "
                    sWhere &= "DpstRefRcpDate " & clsCommon.SQLGetDayShiftedTime(dpFrom.Value, dpTo.Value, False, True)
                End If
            End If
        End If

        ' Trim turns a Nothing EditValue into an empty string, so an empty search box adds no
        ' condition.
        If Trim(cbSch.EditValue) <> "" Then
            If sWhere <> "" Then sWhere &= " AND "
            Dim sSearch As String = cbSch.EditValue
            ' The same term is matched against customer name, receipt number, deposit reference
            ' receipt number and reference number.
            sWhere &= " (" &
                "cstDispName LIKE N'" & mdSQLMakeSearchString(sSearch) & "' OR" &
                " trnhdrRcpStr LIKE N'" & mdSQLMakeSearchString(sSearch) & "' OR" &
                " DpstRefRcpStr LIKE N'" & mdSQLMakeSearchString(sSearch) & "' OR" &
                " trnhdrRefNo LIKE N'" & mdSQLMakeSearchString(sSearch) & "') "
            ' Each new term is kept once in the dropdown as search history.
            If Not cbSch.Properties.Items.Contains(sSearch) Then
                cbSch.Properties.Items.Add(sSearch)
            End If
        End If

        If sWhere <> "" Then sWhere = " WHERE " & sWhere
        sSQLCmd = " SELECT * FROM  VTrnHdrMapDpst " & sWhere

        ' remove duplicate data
        If id <> 0 Then
            ' When refreshing one id, its existing row is removed first so the fill does not leave
            ' two rows for it; the loop stops at the first match.
            For i As Integer = 0 To _dtList.Rows.Count - 1
                If _dtList.Rows(i).Item("trnhdrid") = id Then
                    _dtList.Rows.RemoveAt(i)
                    Exit For
                End If
            Next
        End If

        ' The fill adds to the current table; because the id-0 path cleared it above, a full
        ' search replaces the list.
        mdSQLFillData(sSQLCmd, _dtList, False, Nothing)
        ' The computed columns must be recalculated after every fill, since the fill does not set
        ' them.
        LVRefreshHeader()

        ' The grid is bound only on the first fill; later fills change the same table, which the
        ' grid already shows.
        If gcList.DataSource Is Nothing Then
            gcList.DataSource = _dtList
        End If
    End Sub

    ''' <summary>
    ''' Runs only when the DepositNoItem columns exist. A row with a null or empty DpstRefRcpStr
    ''' counts as unclaimed: a total of 100 gives ClaimAmt 0 and BalanceAmt 100; with a receipt
    ''' string it gives ClaimAmt 100 and BalanceAmt 0.
    ''' </summary>
    Private Sub LVRefreshHeader()
        If gModuleType And enumModuleType.DepositNoItem Then
            For I As Integer = 0 To _dtList.Rows.Count - 1
                If _dtList.Rows(I).Item("DpstRefRcpStr") Is System.DBNull.Value OrElse _dtList.Rows(I).Item("DpstRefRcpStr") = "" Then
                    ' if claim Str is blank. set claim amt to 0 and balamount = totalamt
                    _dtList.Rows(I).Item("ClaimAmt") = 0
                    _dtList.Rows(I).Item("BalanceAmt") = _dtList.Rows(I).Item("trnhdrTotalAmt")
                Else
                    _dtList.Rows(I).Item("ClaimAmt") = _dtList.Rows(I).Item("trnhdrTotalAmt")
                    _dtList.Rows(I).Item("BalanceAmt") = 0
                End If
            Next
        End If
    End Sub

    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        DispDetail(0)
    End Sub

    Private Sub btView_Click(sender As Object, e As EventArgs) Handles btView.Click
        ' Only the first selected row is opened; with nothing selected the click is ignored.
        If gvList.SelectedRowsCount = 0 Then
            Exit Sub
        End If
        Dim dr As DataRow = gvList.GetDataRow(gvList.GetSelectedRows()(0))
        Dim id As Integer = dr("trnhdrid")
        Dim bchid As Integer = dr("bchid")

        ' The dialog gets the transaction id and its branch from the selected row and is disposed
        ' once it closes.
        Dim rcp As New dlgAxisDeposit
        rcp._nTrnhdrid = id
        rcp._nBchid = bchid
        rcp.ShowDialog(Me)
        rcp.Dispose()
    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        ' Export needs at least one row. It writes the grid (gcList) rather than _dtList, in the
        ' format named by cbExport; a cancelled save dialog or an unmatched cbExport text writes
        ' nothing.
        If _dtList.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim SaveFileDialog1 As New SaveFileDialog
        If cbExport.Text = "CSV" Then
            SaveFileDialog1.RestoreDirectory = False
            SaveFileDialog1.DefaultExt = "*.csv"
            SaveFileDialog1.Filter = "CSV File|*.csv"
            If SaveFileDialog1.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim path As String = SaveFileDialog1.FileName
                gcList.ExportToCsv(path)
            End If
        ElseIf cbExport.Text = "PDF" Then
            SaveFileDialog1.RestoreDirectory = False
            SaveFileDialog1.DefaultExt = "*.PDF"
            SaveFileDialog1.Filter = "PDF File|*.PDF"
            If SaveFileDialog1.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim path As String = SaveFileDialog1.FileName
                gcList.ExportToPdf(path)
            End If
        ElseIf cbExport.Text = "Text" Then
            SaveFileDialog1.RestoreDirectory = False
            SaveFileDialog1.DefaultExt = "*.TXT"
            SaveFileDialog1.Filter = "TXT File|*.TXT"
            If SaveFileDialog1.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim path As String = SaveFileDialog1.FileName
                gcList.ExportToText(path)
            End If
        ElseIf cbExport.Text = "XLS" Then
            SaveFileDialog1.RestoreDirectory = False
            SaveFileDialog1.DefaultExt = "*.XLS"
            SaveFileDialog1.Filter = "XLS File|*.XLS"
            If SaveFileDialog1.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim path As String = SaveFileDialog1.FileName
                gcList.ExportToXls(path)
            End If
        ElseIf cbExport.Text = "XLSX" Then
            SaveFileDialog1.RestoreDirectory = False
            SaveFileDialog1.DefaultExt = "*.XLSX"
            SaveFileDialog1.Filter = "XLSX File|*.XLSX"
            If SaveFileDialog1.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim path As String = SaveFileDialog1.FileName
                gcList.ExportToXlsx(path)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The date pickers are enabled only for views that DispDetail filters by date, that is every
    ''' index except 0.
    ''' </summary>
    Private Sub cbView_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbView.SelectedIndexChanged
        If cbView.SelectedIndex = 0 Then
            dpFrom.Enabled = False
            dpTo.Enabled = False
        Else
            dpFrom.Enabled = True
            dpTo.Enabled = True
        End If
    End Sub
End Class
