' A search form for stock issue and receive documents. It filters them by date range, direction,
' source branch, return type, branch and reference text, shows them in a grid, opens them in the
' transfer dialog, exports the grid and feeds the report designer and print preview. On load it
' fills the lookups and combos, then calls InitList, which builds _dtList and the grid helper, and
' InitVal, which sets up the export formats and date pickers. A search calls DispDetail with an
' empty id to rebuild the list. After a dialog returns OK, DispDetail is called with that document
' number to reload just that document. ReportDataSet repeats the same filter against the detail
' view, so the two WHERE builders must be kept in step.
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraPivotGrid

Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraReports.UserDesigner


Public Class frmStoIssList
    ''' <summary>
    ''' Backing table for the grid. InitList creates it with only stoisshdrTypeStr; the other
    ''' columns arrive with the first fill in DispDetail. Its row count gates printing and
    ''' exporting, and a copy goes into the report data as StockItemsList.
    ''' </summary>
    Private _dtList As DataTable
    ''' <summary>
    ''' Grid helper built in InitList over gcList for VStoIssHdr, and disposed when the form closes.
    ''' </summary>
    Private _gcClass As clsGcClass
    Public _dtSpr As New DataTable

    ''' <summary>
    ''' The Nothing check covers a close before InitList has run. Clearing the field stops a second
    ''' Dispose if the event fires again.
    ''' </summary>
    Private Sub frmStoIssList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmStoIssList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet

        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmStoIssList))

        ds = New DataSet
        ' Active branches of gnBchid, ordered by id. The one table is shared by both branch
        ' lookups below.
        mdSqlComm.mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; ", ds, False, Nothing)

        ' An "(All)" row with id -1 goes at the top. Both query builders treat -1 as "no branch
        ' filter".
        Dim dr As DataRow = ds.Tables(0).NewRow()
        dr("bchinfoid") = -1
        dr("bchinfoCode") = "(All)"
        dr("bchinfoName") = "(All)"
        ds.Tables(0).Rows.InsertAt(dr, 0)

        Me.sluBch.Properties.DataSource = ds.Tables(0)
        Me.sluBch.Properties.ValueMember = "bchinfoid"
        Me.sluBch.Properties.DisplayMember = "bchinfoCode"

        sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        ' The target branch starts at the logged-in gnBchid, while the source branch below starts
        ' at -1, that is "(All)".
        sluBch.EditValue = gnBchid

        clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
        clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)

        ' This is the same DataTable instance as sluBch, so the inserted "(All)" row appears in
        ' both lookups.
        Me.sluBchFrom.Properties.DataSource = ds.Tables(0)
        Me.sluBchFrom.Properties.ValueMember = "bchinfoid"
        Me.sluBchFrom.Properties.DisplayMember = "bchinfoCode"
        clsDevEx.SearchlookupeditAddColumn(sluBchFromView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
        clsDevEx.SearchlookupeditAddColumn(sluBchFromView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)

        sluBchFrom.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        sluBchFrom.EditValue = -1


        ' The branch selector is shown only when gnBchid is 9999. For any other value both queries
        ' ignore sluBch and filter on gnBchid.
        If gnBchid <> 9999 Then
            lbBch.Visible = False
            sluBch.Visible = False
        End If

        cbView.SelectedIndex = 0

        Dim items As String()
        ' The position in this list becomes stoisshdrRetunType minus one. "ALL" at 0 adds no
        ' filter, "Non" maps to 0 and "Good Return" maps to 1, so reordering the items changes
        ' which documents a filter finds.
        If clsKeyCode.GetKeyCode() = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            items = New String() {"ALL", "Non", "Good Return", "Damage Lens", "Damage Frames"}
        Else
            items = New String() {"ALL", "Non", "Good Return", "Damage", "Bad Quality", "Inter-branch Transfer", "Goods Transfer"}

        End If

        For i As Integer = 0 To items.Length() - 1
            cbReturnType.Items.Add(items(i))
        Next

        cbReturnType.SelectedIndex = 0

        ' The Add Return button shares the same key code check as the first list variant.
        If clsKeyCode.GetKeyCode() <> "pKhG54" Then
            btAddReturn.Visible = False
        End If
        ' Must run before any search or report, because DispDetail, the report buttons and export
        ' all use _dtList.
        Call InitList()

        ' Each button follows one bit of glUsrRptLevel. The export label, combo and button share
        ' the export bit so they appear or hide together.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
    End Sub

    ''' <summary>
    ''' Builds the report data: TCompany with server time and user name, VStoIssDtl detail rows,
    ''' StockItemsList copied from the grid list, and a one-row ReportInfo table of totals. The
    ''' detail rows use the current filter controls, while StockItemsList and the totals reflect the
    ''' last search.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        Dim strSql As String = ""
        Dim strWhere As String = ""
        ' The upper bound is the day after dpTo because the dates compare as full date-times. For
        ' 01/03/2024 to 05/03/2024 the query runs up to, but not including, 06/03/2024 00:00, so
        ' documents from any time on 05/03 are included.
        strWhere = strWhere & "where stoisshdrDocDate >= " & mdDBUtil.mdSQLDateTime(dpFrom.Value, False) & _
                                " AND stoisshdrDocDate < " & mdDBUtil.mdSQLDateTime(dpTo.Value.AddDays(1), False)
        ' Any other view text adds no type condition.
        If cbView.Text = "Issued" Then
            strWhere = strWhere & " AND stoisshdrType=1 "
        ElseIf cbView.Text = "Received" Then
            strWhere = strWhere & " AND stoisshdrType=0 "
        End If

        ' -1 is the "(All)" row, so no source-branch condition is added.
        If sluBchFrom.EditValue <> -1 Then
            strWhere += " AND stoisshdrBchid=" & sluBchFrom.EditValue
        End If

        ' Index minus one gives the stored return type. For example, "Damage" at index 3 becomes
        ' stoisshdrRetunType=2.
        If cbReturnType.SelectedIndex > 0 Then
            strWhere = strWhere & " AND stoisshdrRetunType=" & cbReturnType.SelectedIndex - 1
        End If

        If gnBchid = 9999 Then
            If sluBch.EditValue <> -1 Then
                strWhere += " AND bchid=" & sluBch.EditValue
            End If
        Else
            strWhere += " AND bchid=" & gnBchid
        End If

        ' The same pattern from mdSQLMakeSearchString is matched against all three reference
        ' fields, ORed and wrapped in parentheses so it binds together with the AND conditions.
        If txtSchVal.Text.Trim <> "" Then
            strWhere = strWhere & " AND (stoisshdrRefNo LIKE '" & mdSqlTSql.mdSQLMakeSearchString(txtSchVal.Text.Trim) & "' OR "
            strWhere = strWhere & " stoisshdrRefDocNo LIKE '" & mdSqlTSql.mdSQLMakeSearchString(txtSchVal.Text.Trim) & "' OR "
            strWhere = strWhere & " stoisshdrRefInvNo LIKE '" & mdSqlTSql.mdSQLMakeSearchString(txtSchVal.Text.Trim) & "') "
        End If

        ' Single quotes in the user name are doubled, so a name such as O'Neil still forms a valid
        ' SQL literal.
        strSql = strSql & " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbCrLf

        ' The type text is computed in SQL here because LVRefreshHeader only runs on the grid
        ' list. Any type other than 0 reads "Issued".
        strSql = strSql & " SELECT *, CASE WHEN stoisshdrType=0 THEN 'Received' ELSE 'Issued' END AS stoisshdrTypeStr FROM  VStoIssDtl " & strWhere & vbCrLf

        ' Both statements run as one batch. Their result sets arrive as tables 0 and 1 in
        ' statement order, which the renames below rely on.
        Call mdSqlComm.mdSQLFillData(strSql, ds, False, Nothing)

        ds.Tables(0).TableName = "TCompany"
        ds.Tables(1).TableName = "VStoIssDtl"
        ' A copy, so report-side changes such as dropping the amount column leave the grid's table
        ' untouched. It becomes table index 2.
        ds.Tables.Add(_dtList.Copy)
        ds.Tables(2).TableName = "StockItemsList"

        ds.Tables.Add("ReportInfo")
        ds.Tables("ReportInfo").Columns.Add("SumQtyReturnType0", System.Type.GetType("System.Decimal"))
        ds.Tables("ReportInfo").Columns.Add("SumQtyReturnType1", System.Type.GetType("System.Decimal"))
        ds.Tables("ReportInfo").Columns.Add("SumQtyReturnType2", System.Type.GetType("System.Decimal"))
        ds.Tables("ReportInfo").Columns.Add("SumQtyReturnType3", System.Type.GetType("System.Decimal"))
        ds.Tables("ReportInfo").Columns.Add("SumAmtReturnType0", System.Type.GetType("System.Decimal"))
        ds.Tables("ReportInfo").Columns.Add("SumAmtReturnType1", System.Type.GetType("System.Decimal"))
        ds.Tables("ReportInfo").Columns.Add("SumAmtReturnType2", System.Type.GetType("System.Decimal"))
        ds.Tables("ReportInfo").Columns.Add("SumAmtReturnType3", System.Type.GetType("System.Decimal"))
        ' Totals per return type 0 to 3 from the list copy. Compute returns DBNull when no row
        ' matches, so that field stays empty rather than 0. These Compute calls need
        ' stoisshdrRetunType, stoisshdrQty and stoisshdrAmt to be present, which they are only
        ' after a fill.
        Dim dr As DataRow = ds.Tables("ReportInfo").NewRow
        dr("SumQtyReturnType0") = ds.Tables(2).Compute("SUM(stoisshdrQty)", "stoisshdrRetunType=0")
        dr("SumQtyReturnType1") = ds.Tables(2).Compute("SUM(stoisshdrQty)", "stoisshdrRetunType=1")
        dr("SumQtyReturnType2") = ds.Tables(2).Compute("SUM(stoisshdrQty)", "stoisshdrRetunType=2")
        dr("SumQtyReturnType3") = ds.Tables(2).Compute("SUM(stoisshdrQty)", "stoisshdrRetunType=3")
        dr("SumAmtReturnType0") = ds.Tables(2).Compute("SUM(stoisshdrAmt)", "stoisshdrRetunType=0")
        dr("SumAmtReturnType1") = ds.Tables(2).Compute("SUM(stoisshdrAmt)", "stoisshdrRetunType=1")
        dr("SumAmtReturnType2") = ds.Tables(2).Compute("SUM(stoisshdrAmt)", "stoisshdrRetunType=2")
        dr("SumAmtReturnType3") = ds.Tables(2).Compute("SUM(stoisshdrAmt)", "stoisshdrRetunType=3")
        ds.Tables("ReportInfo").Rows.Add(dr)

        ' Without the purchase-cost permission, every amount column is removed from the detail,
        ' the list copy and the totals, so no report can bind to them. Any exception is swallowed,
        ' keeping whatever removals already succeeded.
        If (glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost) = 0 Then
            Try
                If ds.Tables(1).Columns.Contains("stoissdtlUnitAmt") Then ds.Tables(1).Columns.Remove("stoissdtlUnitAmt")
                If ds.Tables(1).Columns.Contains("stoissdtlLineAmt") Then ds.Tables(1).Columns.Remove("stoissdtlLineAmt")
                If ds.Tables(1).Columns.Contains("stoisshdrAmt") Then ds.Tables(1).Columns.Remove("stoisshdrAmt")
                If ds.Tables(2).Columns.Contains("stoisshdrAmt") Then ds.Tables(2).Columns.Remove("stoisshdrAmt")

                If ds.Tables("ReportInfo").Columns.Contains("SumAmtReturnType0") Then ds.Tables("ReportInfo").Columns.Remove("SumAmtReturnType0")
                If ds.Tables("ReportInfo").Columns.Contains("SumAmtReturnType1") Then ds.Tables("ReportInfo").Columns.Remove("SumAmtReturnType1")
                If ds.Tables("ReportInfo").Columns.Contains("SumAmtReturnType2") Then ds.Tables("ReportInfo").Columns.Remove("SumAmtReturnType2")
                If ds.Tables("ReportInfo").Columns.Contains("SumAmtReturnType3") Then ds.Tables("ReportInfo").Columns.Remove("SumAmtReturnType3")

            Catch ex As Exception

            End Try
        End If
        Return ds
    End Function

    Private Sub btReportDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportDesign.Click
        Dim RptSelectReport As clsRptDesigner
        Dim Ret As Boolean

        ' stoisshdrRetunType exists only after DispDetail has filled _dtList at least once. A
        ' search that returned no rows still passes this check.
        If Not _dtList.Columns.Contains("stoisshdrRetunType") Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Chooses a stored stock-issue-list report to design, then opens it with freshly built
        ' data.
        RptSelectReport = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockIssueList, 0)
        Ret = RptSelectReport.SelectReportid(dlgRptSelect.enumAction.Design)

        If Ret = True Then RptSelectReport.Run(ReportDataSet())

    End Sub


    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        Dim RptSelectReport As clsRptDesigner
        Dim Ret As Boolean
        Dim printer As XtraReport

        ' Printing needs at least one listed row, which is stricter than the design check above.
        If _dtList.Rows.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        RptSelectReport = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockIssueList, 0)
        Ret = RptSelectReport.SelectReportid(dlgRptSelect.enumAction.Print)

        If Ret = True Then
            ' The data source is set before ShowPreview so the preview renders the current filter.
            printer = RptSelectReport.LoadRpt
            printer.DataSource = ReportDataSet()

            printer.ShowPreview()
        End If
    End Sub

    Private Sub printingSystem_StartPrint(ByVal sender As Object, ByVal e As PrintDocumentEventArgs)
        ' Sends the print job to the first entry in the installed printer list.
        e.PrintDocument.PrinterSettings.PrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters(0)
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        Dim ds As dsXmlSto
        Dim dlgSelectRptid As dlgRptSelect

        ' Exits quietly when no stored report of this type exists, so the manage dialog never
        ' opens empty.
        ds = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptStockIssueList)
        If ds.Tables("TXmlSto").Rows.Count <= 0 Then Exit Sub
        dlgSelectRptid = New dlgRptSelect
        dlgSelectRptid._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptStockIssueList
        dlgSelectRptid._dsXmlSto = ds
        dlgSelectRptid._Action = dlgRptSelect.enumAction.Manage

        dlgSelectRptid.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Only the text type column is declared and bound as a visible "Type" column. The grid gets
    ''' its data source later, on the first DispDetail fill.
    ''' </summary>
    Public Sub InitList()
        Dim Col As GridColumn
        _dtList = New DataTable

        _dtList.Columns.Add("stoisshdrTypeStr", System.Type.GetType("System.String"))
        Col = gvList.Columns.AddField("stoisshdrTypeStr")
        Col.FieldName = "stoisshdrTypeStr"
        Col.Caption = "Type"
        Col.Visible = True


        _gcClass = New clsGcClass(gcList, Me.Name, "VStoIssHdr", "", "")
        gvList.OptionsBehavior.Editable = False


        Call InitVal()
    End Sub

    Private Sub gvList_RowUpdated(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowObjectEventArgs) Handles gvList.RowUpdated
    End Sub

    Private Sub GridView1_InitNewRow(sender As Object, e As DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs) Handles gvList.InitNewRow
    End Sub


    ''' <summary>
    ''' These export names must match the text tests in btExport_Click exactly. The date format
    ''' affects display only, because the queries use the picker Value.
    ''' </summary>
    Private Sub InitVal()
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
    ''' Two modes. An empty id clears the list and reloads it from the filter controls. A document
    ''' number reloads only that document for gnBchid, replacing its existing row and leaving the
    ''' rest of the list untouched.
    ''' </summary>
    Private Sub DispDetail(ByVal id As String)
        Dim strSql As String

        strSql = " SELECT * FROM  VStoIssHdr  "
        If id <> "" Then
            ' Quotes in the document number are doubled so it stays a valid literal.
            strSql = strSql & "where stoisshdrRefDocNo='" & Replace(id, "'", "''") & "' AND bchid=" & gnBchid
        Else
            ' Clear drops the rows but keeps the columns, so the grid's bound columns stay valid.
            _dtList.Clear()


            strSql = strSql & "where stoisshdrDocDate >= " & mdDBUtil.mdSQLDateTime(dpFrom.Value, False) & _
                               " AND stoisshdrDocDate < " & mdDBUtil.mdSQLDateTime(dpTo.Value.AddDays(1), False)
            If cbView.Text = "Issued" Then
                strSql = strSql & " AND stoisshdrType=1 "
            ElseIf cbView.Text = "Received" Then
                strSql = strSql & " AND stoisshdrType=0 "
            End If

            If sluBchFrom.EditValue <> -1 Then
                strSql += " AND stoisshdrBchid=" & sluBchFrom.EditValue
            End If

            If cbReturnType.SelectedIndex > 0 Then
                strSql = strSql & " AND stoisshdrRetunType=" & cbReturnType.SelectedIndex - 1
            End If

            If gnBchid = 9999 Then
                If sluBch.EditValue <> -1 Then
                    strSql += " AND bchid=" & sluBch.EditValue
                End If
            Else
                strSql += " AND bchid=" & gnBchid
            End If

            If txtSchVal.Text.Trim <> "" Then
                strSql = strSql & " AND (stoisshdrRefNo LIKE '" & mdSqlTSql.mdSQLMakeSearchString(txtSchVal.Text.Trim) & "' OR "
                strSql = strSql & " stoisshdrRefDocNo LIKE '" & mdSqlTSql.mdSQLMakeSearchString(txtSchVal.Text.Trim) & "' OR "
                strSql = strSql & " stoisshdrRefInvNo LIKE '" & mdSqlTSql.mdSQLMakeSearchString(txtSchVal.Text.Trim) & "') "
            End If
        End If

        ' The old row is removed first so the reloaded one is not listed twice. Exit For is needed
        ' because RemoveAt shifts later rows down one index. For example, a match at index 4 moves
        ' row 5 into index 4.
        If id <> "" Then
            Dim i As Integer
            For i = 0 To _dtList.Rows.Count - 1
                If _dtList.Rows(i).Item("stoisshdrRefDocNo") = id Then
                    _dtList.Rows.RemoveAt(i)
                    Exit For
                End If
            Next
        End If


        ' The type text is refilled for all rows after the fill. The grid is bound only once, and
        ' later calls reuse the same table, so it picks up the changes.
        mdSqlComm.mdSQLFillData(strSql, _dtList, False, Nothing)
        Call LVRefreshHeader()
        If gcList.DataSource Is Nothing Then gcList.DataSource = _dtList
    End Sub

    ''' <summary>
    ''' Type 0 becomes "Received" and type 1 becomes "Issued". Any other value leaves the text as it
    ''' was, which is empty for freshly fetched rows.
    ''' </summary>
    Private Sub LVRefreshHeader()
        Dim i As Integer

        For i = 0 To _dtList.Rows.Count - 1
            If _dtList.Rows(i).Item("stoisshdrType") = 0 Then
                _dtList.Rows(i).Item("stoisshdrTypeStr") = "Received"
            ElseIf _dtList.Rows(i).Item("stoisshdrType") = 1 Then
                _dtList.Rows(i).Item("stoisshdrTypeStr") = "Issued"
            End If
        Next
    End Sub

    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        Call DispDetail("")
    End Sub

    ''' <summary>
    ''' A blank document number with _bRcv False opens a new issue. After OK, _stoisshdrRefDocNo is
    ''' read back and that one document is reloaded into the list.
    ''' </summary>
    Private Sub btAddIssue_Click(sender As Object, e As EventArgs) Handles btAddIssue.Click
        Dim dlg As New dlgStoBchStockTrans

        dlg._stoisshdrRefDocNo = ""
        dlg._bRcv = False

        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Call DispDetail(dlg._stoisshdrRefDocNo)
        End If
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow as a new issue, but with _bRcv True for a return.
    ''' </summary>
    Private Sub btAddReturn_Click(sender As Object, e As EventArgs) Handles btAddReturn.Click
        Dim dlg As New dlgStoBchStockTrans

        dlg._stoisshdrRefDocNo = ""
        dlg._bRcv = True

        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Call DispDetail(dlg._stoisshdrRefDocNo)
        End If
        dlg.Dispose()
    End Sub

    Private Sub btView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btView.Click

        Dim arrItems As New DataTable
        Dim strDoc As String
        Dim dr As DataRow
        Dim dlg As dlgStoBchStockTrans

        ' Only the first selected row is opened. Its type sets _bRcv: 0 gives True and 1 gives
        ' False, while any other value leaves the dialog's own default.
        If gvList.SelectedRowsCount = 0 Then Exit Sub
        Dim selectedrows As Integer() = gvList.GetSelectedRows
        dr = gvList.GetDataRow(selectedrows(0))
        strDoc = dr.Item("stoisshdrRefDocNo")
        dlg = New dlgStoBchStockTrans
        If dr.Item("stoisshdrType") = 0 Then
            dlg._bRcv = True
        ElseIf dr.Item("stoisshdrType") = 1 Then
            dlg._bRcv = False
        End If

        dlg._stoisshdrRefDocNo = strDoc
        ' The row's own branch is passed, so a document from a branch other than gnBchid opens
        ' under that branch.
        dlg._nRefBchid = CInt(dr.Item("bchid"))
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Call DispDetail(dlg._stoisshdrRefDocNo)
        End If
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Exports the grid as displayed, not _dtList directly. A combo text matching none of the
    ''' formats, or a cancelled save dialog, does nothing.
    ''' </summary>
    Private Sub btExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExport.Click
        Dim objDlg As New SaveFileDialog
        Dim FileName As String

        If _dtList.Rows.Count = 0 Then Exit Sub

        If cbExport.Text = "CSV" Then
            objDlg.RestoreDirectory = False
            objDlg.DefaultExt = "*.csv"
            objDlg.Filter = "CSV File|*.csv"

            If objDlg.ShowDialog(Owner) = DialogResult.Cancel Then Exit Sub
            FileName = objDlg.FileName
            gcList.ExportToCsv(FileName)
        ElseIf cbExport.Text = "PDF" Then
            objDlg.RestoreDirectory = False
            objDlg.DefaultExt = "*.PDF"
            objDlg.Filter = "PDF File|*.PDF"
            If objDlg.ShowDialog(Owner) = DialogResult.Cancel Then Exit Sub
            FileName = objDlg.FileName
            gcList.ExportToPdf(FileName)
        ElseIf cbExport.Text = "Text" Then
            objDlg.RestoreDirectory = False
            objDlg.DefaultExt = "*.TXT"
            objDlg.Filter = "TXT File|*.TXT"
            If objDlg.ShowDialog(Owner) = DialogResult.Cancel Then Exit Sub
            FileName = objDlg.FileName
            gcList.ExportToText(FileName)
        ElseIf cbExport.Text = "XLS" Then
            objDlg.RestoreDirectory = False
            objDlg.DefaultExt = "*.XLS"
            objDlg.Filter = "XLS File|*.XLS"
            If objDlg.ShowDialog(Owner) = DialogResult.Cancel Then Exit Sub
            FileName = objDlg.FileName
            gcList.ExportToXls(FileName)
        ElseIf cbExport.Text = "XLSX" Then
            objDlg.RestoreDirectory = False
            objDlg.DefaultExt = "*.XLSX"
            objDlg.Filter = "XLSX File|*.XLSX"
            If objDlg.ShowDialog(Owner) = DialogResult.Cancel Then Exit Sub
            FileName = objDlg.FileName
            gcList.ExportToXlsx(FileName)
        End If
    End Sub

    Private Sub gvList_RowClick(ByVal sender As Object, _
           ByVal e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles gvList.RowClick
        ' A left double-click goes through btView so it follows exactly the same open-and-reload
        ' path as the button.
        If e.Clicks = 2 And e.Button = System.Windows.Forms.MouseButtons.Left Then
            btView.PerformClick()
        End If
    End Sub

End Class
