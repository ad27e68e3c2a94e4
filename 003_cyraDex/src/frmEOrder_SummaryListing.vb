' Drives a form that searches e-order headers for a merchant over a schedule-date range, shows
' them in a DevExpress grid, and prints, designs or exports them. Load builds the grid schema
' (InitList) and filter defaults (InitVal), and the search button runs DoSch_TransAll, which
' builds a SQL WHERE clause from the pickers and fills the shared _dtList. LVRefreshHeader then
' turns numeric codes into display text and dates into local time. The report buttons wrap a
' snapshot of _dtList in the DataSet from ReportDataSet. Row focus enables or disables the
' reschedule and delete buttons, which act on the first selected row.
Imports DevExpress.XtraReports.UI

Public Class frmEOrder_SummaryListing
    ''' <summary>
    ''' Holds the grid's rows. InitList creates it with a fixed schema, and each search clears and
    ''' refills it in place, so the grid binding set once stays valid.
    ''' </summary>
    Private _dtList As DataTable
    Private _gcClass As clsGcClass

    ''' <summary>
    ''' Disposes the helper only if it exists and clears the field, so a repeated close does not
    ''' dispose it twice.
    ''' </summary>
    Private Sub frmEOrder_SummaryListing_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If

    End Sub
    ''' <summary>
    ''' InitList must run before InitVal and before any search, because DoSch_TransAll and the
    ''' button handlers rely on _dtList already existing with its columns.
    ''' </summary>
    Private Sub frmEOrder_SummaryListing_Load(sender As Object, e As EventArgs) Handles Me.Load
        mdUtil.mdEventLogging(Me, True)

        InitList()

        InitVal()

        ' Each visibility is a bitwise AND test of the user's report-level flags, so a user can
        ' hold any mix of manage, design and export rights. The three export controls share one
        ' flag.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0

    End Sub
    ''' <summary>
    ''' Builds the report source with three named tables: TCompany (the company row plus server time
    ''' and logged-on user), ItemTransactionList (the search result) and ReportInfo (one row of
    ''' titles and the searched range). Report layouts bind to these table names.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet

        ' -- TCompany
        Dim szSQL As String = ""
        ' Single quotes in the user name are doubled before it is embedded as a string literal in
        ' the SQL.
        szSQL &= "" _
                & " Select *, GETDATE() as Now, '" & glUsrName.Replace("'", "''") & "' as UserLogon" _
                & " from TCompany ; " & vbCrLf
        mdSQLFillData(szSQL, ds, False, Nothing)

        ' Index 0 is renamed, so the company query must yield exactly one result table here.
        ds.Tables(0).TableName = "TCompany"

        ' -- list
        ds.Tables.Add(_dtList.Copy)
        ' The list goes in as a copy, which is index 1. The report then works on a snapshot that
        ' is independent of the grid-bound table.
        ds.Tables(1).TableName = "ItemTransactionList"

        ds.Tables.Add("ReportInfo")
        ds.Tables("ReportInfo").Columns.Add("SummaryReportName")
        ds.Tables("ReportInfo").Columns.Add("DetailReportName")
        ds.Tables("ReportInfo").Columns.Add("SearchingDate")

        Dim dr = ds.Tables("ReportInfo").NewRow
        dr("SummaryReportName") = "Pre Order Listing"
        dr("DetailReportName") = "Pre Order Listing"
        ' Formats both pickers as day/month/year text. For example, a range set by InitVal reads
        ' "From Date 01/… To 30/…" for a 30-day month.
        dr("SearchingDate") = "From Date " & Format(dpFrom.Value, "dd/MM/yyyy") & " To " & Format(dpTo.Value, "dd/MM/yyyy")
        ds.Tables("ReportInfo").Rows.Add(dr)

        Return ds
    End Function
    Private Sub btReportDesign_Click(sender As Object, e As EventArgs) Handles btReportDesign.Click
        ' Only the column count is tested. After InitList has built the schema, design is allowed
        ' even when a search returned no rows.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim rptDesigner As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeEorderSummaryList, 0)
        ' Returns False when the user cancels the report selection, so nothing is opened.
        If rptDesigner.SelectReportid(dlgRptSelect.enumAction.Design) = False Then Exit Sub

        ' -- Design Report
        rptDesigner.Run(ReportDataSet)
    End Sub
    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim csReportPrint As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeEorderSummaryList, 0)
        If csReportPrint.SelectReportid(dlgRptSelect.enumAction.Print) = False Then Exit Sub

        ' Loads the selected stored layout and binds a freshly built DataSet, so the preview
        ' reflects the current grid contents at click time.
        Dim rpt = csReportPrint.LoadRpt
        rpt.DataSource = ReportDataSet()
        rpt.ShowPreview()
    End Sub
    Private Sub btReportManage_Click(sender As Object, e As EventArgs) Handles btReportManage.Click
        ' Exits silently when no stored reports exist for this report type. Otherwise the dialog
        ' receives the already loaded list, so it need not query again.
        Dim dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeEorderSummaryList)
        If dsXmlSto.Tables("TXmlSto").Rows.Count = 0 Then Exit Sub
        ' -- Show Form
        Dim frm = New dlgRptSelect
        frm._XmlStoType = clsXmlSto.enumXmlStoType.TypeEorderSummaryList
        frm._dsXmlSto = dsXmlSto
        frm._Action = dlgRptSelect.enumAction.Manage
        frm.ShowDialog(Me)
    End Sub
    Sub InitList()
        gvList.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        gvList.OptionsView.ColumnAutoWidth = False

        ' Column names here must match the view's result columns for FillData to populate them.
        ' The *Str columns are derived later in LVRefreshHeader from the numeric code columns.
        _dtList = New DataTable
        _dtList.Columns.Add("odrtrnhdrid", Type.GetType("System.Int64"))
        _dtList.Columns.Add("odrtrnhdrCreateDate", Type.GetType("System.DateTime"))
        _dtList.Columns.Add("odrtrnhdrRcpStr", Type.GetType("System.String"))
        _dtList.Columns.Add("odrtrnhdrSchdDate", Type.GetType("System.DateTime"))

        _dtList.Columns.Add("odrtrnhdrSchdType", Type.GetType("System.Int32"))
        _dtList.Columns.Add("odrtrnhdrSchdTypeStr", Type.GetType("System.String"))

        _dtList.Columns.Add("odrtrnhdrGrossAmt", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("odrtrnhdrTaxAmt", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("odrtrnhdrSvcAmt", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("odrtrnhdrTotalAmt", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("odrtrnhdrRounding", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("odrtrnhdrDvCharges", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("odrtrnhdrRoundAmt", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("odrtrnhdrPymAmt", Type.GetType("System.Decimal"))


        _dtList.Columns.Add("odrtrnhdrTableNo", Type.GetType("System.String"))
        _dtList.Columns.Add("odrtrnhdrName", Type.GetType("System.String"))
        _dtList.Columns.Add("odrtrnhdrEmail", Type.GetType("System.String"))
        _dtList.Columns.Add("odrtrnhdrPhoneNo", Type.GetType("System.String"))
        _dtList.Columns.Add("odrtrnhdrFullAddr", Type.GetType("System.String"))
        _dtList.Columns.Add("odrtrnhdrMemo", Type.GetType("System.String"))

        _dtList.Columns.Add("pymtypeName", Type.GetType("System.String"))
        _dtList.Columns.Add("paymentRefId", Type.GetType("System.String"))

        _dtList.Columns.Add("odrtrnhdrDvType", Type.GetType("System.Int32"))
        _dtList.Columns.Add("odrtrnhdrDvTypeStr", Type.GetType("System.String"))
        _dtList.Columns.Add("odrtrnhdrDvRefNo", Type.GetType("System.String"))

        _dtList.Columns.Add("odrtrnhdrEndDate", Type.GetType("System.DateTime"))

        _dtList.Columns.Add("odrtrnhdrIsRefund", Type.GetType("System.Boolean"))

        _dtList.Columns.Add("odrtrnhdrDeleteDate", Type.GetType("System.DateTime"))
        _dtList.Columns.Add("odrtrnhdrDeleteUser", Type.GetType("System.String"))

        ' The raw id and type-code columns are added with False as the third argument, unlike the
        ' display columns. The amount columns use a Sum summary, which shows in group footers
        ' because GroupFooterShowMode is VisibleAlways.
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrid", "odrtrnhdrid", False, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrCreateDate", "Create Date", True, False, gszDateTimeShortFormat, DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrRcpStr", "Receipt No", True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrSchdDate", "Schedule Date", True, False, gszDateTimeShortFormat, DevExpress.Data.SummaryItemType.None, True)

        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrSchdType", "odrtrnhdrSchdType", False, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrSchdTypeStr", "Schedule Type", True, False, "", DevExpress.Data.SummaryItemType.None, True)

        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrGrossAmt", "Gross Amount", True, False, "##0.#", DevExpress.Data.SummaryItemType.Sum, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrTaxAmt", "Tax Amount", True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.Sum, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrSvcAmt", "Service Charges", True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.Sum, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrTotalAmt", "Total Amount", True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.Sum, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrRounding", "Rounding", True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.Sum, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrDvCharges", "Delivery Charges", True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.Sum, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrRoundAmt", "Round Amount", True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.Sum, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrPymAmt", "Paid Amount", True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.Sum, True)


        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrTableNo", "Table No", True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrName", "Name", True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrEmail", "Email", True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrPhoneNo", "Phone No", True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrFullAddr", "Address", True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrMemo", "Memo", True, False, "", DevExpress.Data.SummaryItemType.None, True)

        clsDevEx.GridViewAddColumn(gvList, "pymtypeName", "Payment Method", True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "paymentRefId", "Payment Ref No", True, False, "", DevExpress.Data.SummaryItemType.None, True)

        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrDvType", "odrtrnhdrDvType", False, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrDvTypeStr", "Delivery Type", True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrDvRefNo", "Delivery Ref No", True, False, "", DevExpress.Data.SummaryItemType.None, True)

        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrIsRefund", "Is Refund", True, False, "", DevExpress.Data.SummaryItemType.None, True)

        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrEndDate", "End Date", True, False, gszDateTimeShortFormat, DevExpress.Data.SummaryItemType.None, True)

        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrDeleteDate", "Delete Date", True, False, gszDateTimeShortFormat, DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrDeleteUser", "Delete User", True, False, "", DevExpress.Data.SummaryItemType.None, True)
    End Sub
    Private Sub InitVal()
        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"

        ' Defaults the range to the current month. The range starts on day 1, and adding one month
        ' then subtracting a day gives the last day, e.g. day 30 of a 30-day month.
        Dim dt As Date = DateSerial(Now.Year, Now.Month, 1)
        dpFrom.Value = dt
        dpTo.Value = dt.AddMonths(1).AddDays(-1)

        ' Fills the schedule-type checklist from InitSchdType. Ids are the stored values and names
        ' are what the user sees.
        cbSchdType.Properties.DataSource = InitSchdType()
        cbSchdType.Properties.ValueMember = "id"
        cbSchdType.Properties.DisplayMember = "name"
        cbSchdType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        ' All types start checked, so EditValue holds every id and the first search filters on
        ' types 1 through 4.
        cbSchdType.CheckAll()

        ' The index order matters: DoSch_TransAll maps 0 to open orders, 1 to ended ones and 2
        ' (ALL) to no status filter.
        cbView.Items.AddRange(New Object() {"Non Claim", "Claimed", "ALL"})
        cbView.SelectedIndex = 0

        ' These texts are compared literally in btExport_Click. The editor is non-typable, so only
        ' these values can appear.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
    End Sub
    ''' <summary>
    ''' Ids 1 to 4 match cases 1 to 4 in LVRefreshHeader. Code 0 is not offered, so any checked
    ''' filter excludes orders with schedule type 0.
    ''' </summary>
    Private Function InitSchdType() As DataTable
        Dim dt As DataTable

        dt = New DataTable()
        dt.Columns.Add("id", Type.GetType("System.Int32"))
        dt.Columns.Add("name", Type.GetType("System.String"))

        Dim dr = dt.NewRow
        dr("id") = 1
        dr("name") = "Dine In"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("id") = 2
        dr("name") = "Take Away"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("id") = 3
        dr("name") = "Delivery"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("id") = 4
        dr("name") = "Scan And Order"
        dt.Rows.Add(dr)

        ' Accepting changes leaves the lookup rows unmodified.
        dt.AcceptChanges()

        Return dt
    End Function
    ''' <summary>
    ''' Runs the search. It assembles the WHERE clause from the merchant code and the pickers, fills
    ''' _dtList, post-processes the rows and binds the grid once. A wait indicator stays on for the
    ''' duration and is turned off on both the success and the error path.
    ''' </summary>
    Private Sub DoSch_TransAll()
        Dim szSQL As String = ""
        Dim szWHERE As String = ""

        ' Keeps only the configured merchant's orders that either have a zero payment amount or
        ' have a payment completion date. The merchant code has its quotes doubled before
        ' embedding.
        szWHERE &= " WHERE odrmchhdrCode='" & gszEOderMchtCode.Replace("'", "''") & "'" _
            & " AND (odrtrnhdrPymAmt=0 OR paymentCompleteDate is not null)"

        ' The schedule date is moved forward 8 hours before the comparison. The upper bound is the
        ' day after dpTo, so the whole last day falls in range. BETWEEN is inclusive at both ends.
        szWHERE &= " AND  DATEADD(HOUR,8,odrtrnhdrSchdDate) BETWEEN " & mdDBUtil.mdSQLDateTime(dpFrom.Value, False) & " AND " & mdDBUtil.mdSQLDateTime(dpTo.Value.AddDays(1), False) & " "

        ' szWHERE already holds the merchant clause at this point, so an AND is always added.
        ' Index 0 keeps orders with neither end nor delete date, index 1 keeps ended but not
        ' deleted orders, and index 2 adds nothing.
        If cbView.SelectedIndex = 0 Then ' --- Non Claim
            If szWHERE <> "" Then szWHERE &= " AND "
            szWHERE &= "odrtrnhdrDeleteDate is null AND odrtrnhdrEndDate is null"
        ElseIf cbView.SelectedIndex = 1 Then
            If szWHERE <> "" Then szWHERE &= " AND "
            szWHERE &= "odrtrnhdrDeleteDate is null AND odrtrnhdrEndDate is not null"
        End If

        ' The checked-combo EditValue is the checked ids joined as text, e.g. "1, 2", which
        ' becomes "odrtrnhdrSchdType in (1, 2)". With nothing checked, no type filter is applied.
        If cbSchdType.EditValue IsNot Nothing AndAlso cbSchdType.EditValue <> "" Then
            If szWHERE <> "" Then szWHERE &= " AND "
            szWHERE += "odrtrnhdrSchdType in (" & cbSchdType.EditValue & ")"
        End If

        ' Ordering by schedule date and then id gives a stable order when two orders share a
        ' schedule time.
        szSQL = "SELECT * FROM VOdrTrnHdrMapPym " & szWHERE & " ORDER BY odrtrnhdrSchdDate, odrtrnhdrid"

        mdUtil.mdWait(True)

        ' Clear removes rows but keeps the InitList schema and the grid binding. On failure the
        ' grid is therefore left empty, not showing stale results.
        _dtList.Clear()
        Try
            ' The server address is read from the registry value EOrderSQLServer, falling back to
            ' the default given. The Using block closes the connection even when FillData throws.
            Using csConn As New clsSQLConn(String.Format("Server={0};Database={1};User ID=sa;Password={2}", mdRegistry.mdRegGetLocalMachineString("EOrderSQLServer", "db.example,56990"), "gatethis", mdConst.mdGetSQLSaPw(enumSQLConnType.Cloud)))
                csConn.FillData(szSQL, _dtList, Nothing)
            End Using
        Catch ex As Exception
            clsCommon.LogException("frmEOrder_SummaryListing.DoSch_TransAll ", ex, "")
            MsgBox("Error : " & ex.Message, MsgBoxStyle.Exclamation)
            ' Jumps past the post-processing and binding so that only the wait indicator is reset
            ' after an error.
            GoTo section_end
        End Try

        LVRefreshHeader()

        ' Binding happens once. Later searches refill the same table object, which the grid
        ' already displays.
        If gcList.DataSource Is Nothing Then
            gcList.DataSource = _dtList
        End If

        gvList.BestFitColumns()

section_end:
        mdUtil.mdWait(False)

    End Sub
    ''' <summary>
    ''' Rewrites each row in place. It fills the display strings for the schedule and delivery type
    ''' codes and converts the create, end and delete dates to local time. Codes not listed in a
    ''' Case leave their string column untouched.
    ''' </summary>
    Private Sub LVRefreshHeader()
        For i As Integer = 0 To _dtList.Rows.Count - 1
            Dim drTransHdr As DataRow = _dtList.Rows(i)

            ' For example, a row with code 3 gets "Delivery". Code 0 gets "Non", a value the
            ' filter list never offers.
            Select Case mdVal(drTransHdr("odrtrnhdrSchdType"))
                Case 0
                    drTransHdr("odrtrnhdrSchdTypeStr") = "Non"
                Case 1
                    drTransHdr("odrtrnhdrSchdTypeStr") = "Dine In"
                Case 2
                    drTransHdr("odrtrnhdrSchdTypeStr") = "Take Away"
                Case 3
                    drTransHdr("odrtrnhdrSchdTypeStr") = "Delivery"
                Case 4
                    drTransHdr("odrtrnhdrSchdTypeStr") = "Scan And Order"
            End Select

            ' Only delivery types 0 and 1 are mapped. Any other code leaves odrtrnhdrDvTypeStr
            ' empty as filled.
            Select Case mdVal(drTransHdr("odrtrnhdrDvType"))
                Case 0
                    drTransHdr("odrtrnhdrDvTypeStr") = ""
                Case 1
                    drTransHdr("odrtrnhdrDvTypeStr") = "Teleport"
            End Select

            ' CreateDate is converted without a null check, so every row needs one. ToLocalTime
            ' treats a DateTime of unspecified kind as UTC. Running this twice on the same rows
            ' would shift the times twice, which is why only a fresh fill precedes it.
            drTransHdr("odrtrnhdrCreateDate") = CDate(drTransHdr("odrtrnhdrCreateDate")).ToLocalTime
            If (drTransHdr("odrtrnhdrEndDate") Is DBNull.Value) = False Then
                drTransHdr("odrtrnhdrEndDate") = CDate(drTransHdr("odrtrnhdrEndDate")).ToLocalTime
            End If
            If (drTransHdr("odrtrnhdrDeleteDate") Is DBNull.Value) = False Then
                drTransHdr("odrtrnhdrDeleteDate") = CDate(drTransHdr("odrtrnhdrDeleteDate")).ToLocalTime
            End If

        Next

        ' Marks the rewrites as unchanged so the rows do not appear as pending edits.
        _dtList.AcceptChanges()
    End Sub
    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        DoSch_TransAll()
    End Sub
    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        ' Does nothing when the last search returned no rows or no format is chosen in cbExport.
        If _dtList.Rows.Count <> 0 Then
            Dim dig As New System.Windows.Forms.SaveFileDialog
            Dim szFilename As String

            ' Each branch exports the grid control, so the output follows the grid's columns and
            ' formatting, not the raw _dtList. A cancelled save dialog writes nothing.
            If cbExport.Text = "CSV" Then
                dig.RestoreDirectory = False
                dig.DefaultExt = "*.csv"
                dig.Filter = "CSV File|*.csv"
                If dig.ShowDialog(Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                    szFilename = dig.FileName
                    gcList.ExportToCsv(szFilename)
                End If
            ElseIf cbExport.Text = "PDF" Then
                dig.RestoreDirectory = False
                dig.DefaultExt = "*.PDF"
                dig.Filter = "PDF File|*.PDF"
                If dig.ShowDialog(Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                    szFilename = dig.FileName
                    gcList.ExportToPdf(szFilename)
                End If
            ElseIf cbExport.Text = "Text" Then
                dig.RestoreDirectory = False
                dig.DefaultExt = "*.TXT"
                dig.Filter = "TXT File|*.TXT"
                If dig.ShowDialog(Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                    szFilename = dig.FileName
                    gcList.ExportToText(szFilename)
                End If
            ElseIf cbExport.Text = "XLS" Then
                dig.RestoreDirectory = False
                dig.DefaultExt = "*.XLS"
                dig.Filter = "XLS File|*.XLS"
                If dig.ShowDialog(Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                    szFilename = dig.FileName
                    gcList.ExportToXls(szFilename)
                End If
            ElseIf cbExport.Text = "XLSX" Then
                dig.RestoreDirectory = False
                dig.DefaultExt = "*.XLSX"
                dig.Filter = "XLSX File|*.XLSX"
                If dig.ShowDialog(Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                    szFilename = dig.FileName
                    gcList.ExportToXlsx(szFilename)
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Both buttons are disabled first and then re-enabled only for an open order, one with neither
    ''' end date nor delete date. This keeps closed or deleted orders from being rescheduled or
    ''' deleted.
    ''' </summary>
    Private Sub gvList_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles gvList.FocusedRowChanged
        If gvList.RowCount = 0 Then Exit Sub

        btChgSchd.Enabled = False
        btMarkDelete.Enabled = False

        Dim dr As DataRow = gvList.GetDataRow(e.FocusedRowHandle)
        If dr Is Nothing Then Exit Sub

        If dr("odrtrnhdrEndDate") Is DBNull.Value AndAlso dr("odrtrnhdrDeleteDate") Is DBNull.Value Then
            btMarkDelete.Enabled = True
            btChgSchd.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Acts on the first selected row only. The new schedule date is written to the local row only
    ''' when the dialog returns OK, and the list is not re-queried.
    ''' </summary>
    Private Sub btChgSchd_Click(sender As Object, e As EventArgs) Handles btChgSchd.Click
        If gvList.SelectedRowsCount = 0 Then Exit Sub

        Dim drList = gvList.GetDataRow(gvList.GetSelectedRows(0))

        Dim frm = New dlgEOrder_ScheduleEdit
        frm._lID = drList("odrtrnhdrid")
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            drList("odrtrnhdrSchdDate") = frm._dateNewSchd
        End If

    End Sub
    ''' <summary>
    ''' Sends the delete request for the first selected row's id to the API. The grid's selected
    ''' rows are removed only when the call returns True, so a failed call leaves the list
    ''' unchanged.
    ''' </summary>
    Private Sub btMarkClaimed_Click(sender As Object, e As EventArgs) Handles btMarkDelete.Click
        If gvList.SelectedRowsCount = 0 Then Exit Sub

        Dim drList = gvList.GetDataRow(gvList.GetSelectedRows(0))

        Dim iSet As enumEOrder_SetTransDate

        iSet = enumEOrder_SetTransDate.DeleteDate
        If MsgBox("Are you sure to Delete this order?", vbYesNo + vbQuestion) = vbYes Then
            Try
                ' Exceptions from the API call are shown to the user and not logged, unlike the
                ' search path.
                If clsApiSvc.SetTrnHdrDate(CStr(drList("odrtrnhdrid")), iSet) Then
                    gvList.DeleteSelectedRows()
                End If
            Catch ex As Exception
                MsgBox("Error : " & ex.Message)
            End Try

        End If

    End Sub

End Class
