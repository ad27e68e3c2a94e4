' Shows clock-in/clock-out attendance logs for a date range: a list of users who have logs in the
' range, and for the selected user (or every user under "(All)") either the raw log rows or the
' logs paired into in/out shifts with worked time. Load builds the schemas of the three DataTables
' and binds them to the grids. The search button then runs DisplayUser to fill the user list,
' followed by RefreshDetail, which calls LoadAtn per user to append raw rows to _dtDtlFull and
' paired rows to _dtDtlList. _bInit gates the selection handler so rebuilding the user list does
' not trigger detail loads, and the paired table also feeds the printed report. Both grids export
' to several formats, and ColorizeCell colours punch types the same way on screen and in Excel
' export.
Imports System.Data.SqlClient
Imports System.IO
Imports sirPosBack.clsXmlSto
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraReports.UI

Public Class frmTimeAttListByInOut
    ''' <summary>
    ''' Distinct user names found in the search window, with an "(All)" row at index 0 whenever any
    ''' exist; bound to dgLV.
    ''' </summary>
    Public _dtHdr As New DataTable
    ''' <summary>
    ''' One row per clock-in/clock-out pair built by LoadAtn; shown in gvDtlList and copied into the
    ''' report dataset as ItemTransactionList. Under "(All)" an empty row separates each user's
    ''' block.
    ''' </summary>
    Public _dtDtlList As New DataTable
    ''' <summary>
    ''' Raw log rows from VTmAttLog, with Type, FullName and Hours filled by LoadAtn. Under "(All)"
    ''' it holds every user's rows one after another, which LoadAtn relies on when it walks user
    ''' boundaries.
    ''' </summary>
    Public _dtDtlFull As New DataTable
    ''' <summary>
    ''' False while the form loads or the user list is rebuilt, so dgLV_SelectionChanged ignores the
    ''' selection changes this causes.
    ''' </summary>
    Dim _bInit As Boolean = False
    ''' <summary>
    ''' Registry key under which the paired grid's layout is restored in InitListItem_DtlList and
    ''' saved on close; an empty value turns both off.
    ''' </summary>
    Dim _szLayoutKey As String = "Fenleria\sirPos\1.0\Layout\frmTimeAttListByInOut"
    ''' <summary>
    ''' Set during Load from the TCommon row with comid 4 for the current branch, 0 when that value
    ''' is null.
    ''' </summary>
    Private _nRefHour As Integer = 0

    Private Sub frmTimeAttListByInOut_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' -- If not empty, save layout to registry
        If _szLayoutKey <> "" Then
            ' Only the paired grid's layout is persisted; the raw-log grid starts from its coded
            ' columns each time.
            Me.gvDtlList.SaveLayoutToRegistry(_szLayoutKey)
        End If
    End Sub

    Private Sub frmTimeAttListByInOut_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmTimeAttListByInOut))

        ' Branch 9999 gets a branch picker listing the active branch records stored under it;
        ' every other branch hides the picker, and queries use gnBchid directly.
        If gnBchid = 9999 Then
            Dim dsBch As DataSet = New DataSet
            mdSqlComm.mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; ", dsBch, False, Nothing)
            Me.sluBch.Properties.DataSource = dsBch.Tables(0)
            Me.sluBch.Properties.ValueMember = "bchinfoid"
            Me.sluBch.Properties.DisplayMember = "bchinfoCode"
            clsDevEx.SearchlookupeditAddColumn(Me.sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(Me.sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
            Me.sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            ' Preselects gnBchid, i.e. 9999; DisplayUser and LoadAtn read bchid from this
            ' EditValue and stop early when it is Nothing.
            Me.sluBch.EditValue = gnBchid
        Else
            Me.lbBch.Visible = False
            Me.sluBch.Visible = False
        End If

        ' The query returns a single value, and Rows(0) is read directly, so that TCommon row is
        ' expected to exist.
        Dim sSql As String = " SELECT ISNULL(comInt64,0) FROM TCommon WHERE comid=" & 4 & " and bchid=" & gnBchid
        Dim dtRef As New DataTable
        mdSqlComm.mdSQLFillData(sSql, dtRef, False, Nothing)
        _nRefHour = dtRef.Rows(0)(0)

        ' Schemas must exist before the grids are bound and the saved layout is restored, so these
        ' init calls run ahead of LoadVal and the first search.
        InitListStyle()
        InitListItem()

        InitListItem_DtlList()
        InitListItem_DtlFull()

        gcDtlList.Dock = DockStyle.Fill
        gcDtlFull.Dock = DockStyle.Fill

        LoadVal()

        ' Each And tests one permission bit of the level mask; a nonzero result converts to True
        ' and shows the button.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport)
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport)
        btExpCSV.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)

        btAdd.Visible = (glUsrLevel And enumUsrLevel.LevelCanEditTimeAtt)
        btDel.Visible = (glUsrLevel And enumUsrLevel.LevelCanEditTimeAtt)

        ' Turned on only after all binding is done. The checkbox handler is then called once by
        ' hand so the visible detail grid and the Delete state match the initial checkbox.
        _bInit = True

        ckShowDetail_CheckedChanged(Nothing, Nothing)
    End Sub

    Private Sub frmTimeAttListByInOut_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
    End Sub

    Private Sub LoadVal()
        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"

        ' Default range is the whole current month: From is day 1, and To is one month later minus
        ' one day, e.g. day 30 in a 30-day month.
        Dim dFirstToday As Date = DateSerial(Now.Year, Now.Month, 1)
        dpFrom.Value = dFirstToday
        dpTo.Value = dFirstToday.AddMonths(1).AddDays(-1)

        ' These texts are matched literally in btExpCSV_Click to pick the export format.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
    End Sub

    ''' <summary>
    ''' Styles a DataGridView for read-only, single full-row viewing with columns and rows sized to
    ''' all cells; it differs from InitListStyle in auto-sizing and row resizing.
    ''' </summary>
    Private Sub InitListStyle_Dtl(ByVal dgLV As DataGridView)
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        'word wrap is turned off using RowsDefaultCellStyle object's WrapMode property.
        ' and Word Wrap for Column Headers is turned off using ColumnHeadersDefaultCellStyle object's WrapMode property
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

        ' row header should not be visible, RowHeadersWidthSizeMode property value can be set to DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

        ' should display single line of data in a DataGridView and resizing its columns and rows, AutoSizeRowsMode property can be set to DataGridViewAutoSizeRowsMode.AllCells
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

        dgLV.AllowUserToResizeRows = True

        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True

        ' Support of the Tab, Shift+Tab and Ctrl+Tab
        dgLV.StandardTab = False

        ' user should be able to navigate from one cell to another using arrow keys and on the press of a character key, corresponding cell should enter into edit mode
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False

        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True
    End Sub

    Private Sub InitListStyle()
        ' Fixed column widths and row heights for the user list, with single full-row selection
        ' and no editing.
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        'word wrap is turned off using RowsDefaultCellStyle object's WrapMode property.
        ' and Word Wrap for Column Headers is turned off using ColumnHeadersDefaultCellStyle object's WrapMode property
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

        ' row header should not be visible, RowHeadersWidthSizeMode property value can be set to DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

        ' User should not be able to resize the rows, AllowUserToResizeRows property value can be set to false.
        dgLV.AllowUserToResizeRows = False

        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True

        ' Support of the Tab, Shift+Tab and Ctrl+Tab
        dgLV.StandardTab = False

        ' user should be able to navigate from one cell to another using arrow keys and on the press of a character key, corresponding cell should enter into edit mode
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False

        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True
    End Sub

    ''' <summary>
    ''' Builds the report data from one batch of three queries, so Tables(0), (1) and (2) follow
    ''' statement order and are renamed accordingly. The paired list is then copied in as
    ''' ItemTransactionList, so reports show the paired view whichever grid is visible.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim daRpt As DataSet = New DataSet
        Dim sSql As String = ""
        ' The user name passes through mdSQLMkStr before being placed inside quotes; GETDATE() and
        ' the name give the report a print time and the logged-on user.
        sSql = sSql & " Select *, GETDATE() as Now, '" & mdDBUtil.mdSQLMkStr(glUsrName) & "' as UserLogon from TCompany ; " & vbCrLf
        sSql = sSql & " SELECT comDateTime FROM TCommon where comid=" & 90 & vbCrLf
        sSql = sSql & " SELECT comDateTime FROM TCommon where comid=" & 91 & vbCrLf
        mdSqlComm.mdSQLFillData(sSql, daRpt, False, Nothing)
        daRpt.Tables(0).TableName = "TCompany"
        daRpt.Tables(1).TableName = "AttendanceTimeIn"
        daRpt.Tables(2).TableName = "AttendanceTimeOut"

        ' Merge copies the columns and rows of _dtDtlList into the new empty table.
        daRpt.Tables.Add("ItemTransactionList")
        daRpt.Tables("ItemTransactionList").Merge(_dtDtlList)

        Return daRpt
    End Function

    Private Sub btReportDesign_Click(sender As Object, e As EventArgs) Handles btReportDesign.Click
        If _dtDtlFull.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Designer and print both receive ReportDataSet, so a layout designed here finds the same
        ' tables and fields when printed.
        Dim rDesigner As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptTimeAttendanceListInOut, 0)
        If rDesigner.SelectReportid(dlgRptSelect.enumAction.Design) Then
            rDesigner.Run(ReportDataSet())
        End If
    End Sub

    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        ' The check is on the raw rows, while the report content itself comes from the paired list
        ' through ReportDataSet.
        If _dtDtlFull.Rows.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim rDesigner As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptTimeAttendanceListInOut, 0)
        If rDesigner.SelectReportid(dlgRptSelect.enumAction.Print) Then
            Dim rpt As DevExpress.XtraReports.UI.XtraReport = rDesigner.LoadRpt()
            rpt.DataSource = ReportDataSet()

            rpt.ShowPreview()
        End If
    End Sub

    Private Sub btReportManage_Click(sender As Object, e As EventArgs) Handles btReportManage.Click
        Dim ds As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptTimeAttendanceListInOut)
        ' Opens the manage dialog only when at least one stored layout of this report type exists;
        ' otherwise the click does nothing.
        If ds.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlgRD As New dlgRptSelect
            With dlgRD
                ._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptTimeAttendanceListInOut
                ._dsXmlSto = ds
                ._Action = dlgRptSelect.enumAction.Manage
                .ShowDialog(Me)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Defines the raw-log schema. Merge in LoadAtn fills columns by matching name from VTmAttLog
    ''' and ignores extra view columns. Type, FullName and Hours are computed in LoadAtn, and
    ''' tmattlogid and tmattLogType get no grid column but are read by btDel_Click and the pairing
    ''' logic.
    ''' </summary>
    Private Sub InitListItem_DtlFull()
        Dim dv As New DataView(_dtDtlFull)

        _dtDtlFull.Columns.Add("UserName", Type.GetType("System.String"))
        _dtDtlFull.Columns.Add("FullName", Type.GetType("System.String"))
        _dtDtlFull.Columns.Add("tmattlogid", Type.GetType("System.Int32"))
        _dtDtlFull.Columns.Add("tmattlogTime", Type.GetType("System.DateTime"))
        _dtDtlFull.Columns.Add("tmattLogType", Type.GetType("System.Int32"))
        _dtDtlFull.Columns.Add("Type", Type.GetType("System.String"))
        _dtDtlFull.Columns.Add("tmattlogMAC", Type.GetType("System.String"))
        _dtDtlFull.Columns.Add("tmattlogPCName", Type.GetType("System.String"))
        _dtDtlFull.Columns.Add("tmattlogPunchType", Type.GetType("System.Int32"))
        _dtDtlFull.Columns.Add("tmattlogReason", Type.GetType("System.String"))
        _dtDtlFull.Columns.Add("Hours", Type.GetType("System.Decimal"))

        clsDevEx.GridViewAddColumn(Me.gvDtlFull, "UserName", mdTools.mdGetLangString(Me.Name, "UserName", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(Me.gvDtlFull, "FullName", mdTools.mdGetLangString(Me.Name, "FullName", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(Me.gvDtlFull, "Type", mdTools.mdGetLangString(Me.Name, "Type", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(Me.gvDtlFull, "tmattlogTime", mdTools.mdGetLangString(Me.Name, "Time", ""), True, False, "dd/MM/yyyy hh:mm tt", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(Me.gvDtlFull, "tmattlogMAC", mdTools.mdGetLangString(Me.Name, "MACAddress", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(Me.gvDtlFull, "tmattlogPCName", mdTools.mdGetLangString(Me.Name, "PCName", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(Me.gvDtlFull, "tmattlogPunchType", mdTools.mdGetLangString(Me.Name, "PunchType", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(Me.gvDtlFull, "tmattlogReason", mdTools.mdGetLangString(Me.Name, "Reason", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(Me.gvDtlFull, "Hours", mdTools.mdGetLangString(Me.Name, "Hours", ""), True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.None, True)

        ' This DataView binding lasts only until the first RefreshDetail, which binds the table
        ' itself.
        gcDtlFull.DataSource = dv

        gvDtlFull.OptionsView.ColumnAutoWidth = False
        gvDtlFull.OptionsView.EnableAppearanceEvenRow = True
        gvDtlFull.OptionsView.ShowFooter = True
        gvDtlFull.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        gvDtlFull.OptionsBehavior.Editable = False
    End Sub

    ''' <summary>
    ''' Defines the paired schema: each side keeps the full timestamp plus separate date,
    ''' time-of-day, hour and minute columns. The _Type columns get no grid column but drive
    ''' ColorizeCell.
    ''' </summary>
    Private Sub InitListItem_DtlList()
        Dim dv As New DataView(_dtDtlList)

        _dtDtlList.Columns.Add("UserName", Type.GetType("System.String"))
        _dtDtlList.Columns.Add("FullName", Type.GetType("System.String"))
        _dtDtlList.Columns.Add("TimeIn", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeIn_Date", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeIn_Time", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeIn_Hour", Type.GetType("System.Int32"))
        _dtDtlList.Columns.Add("TimeIn_Min", Type.GetType("System.Int32"))
        _dtDtlList.Columns.Add("TimeIn_Type", Type.GetType("System.Int32"))

        _dtDtlList.Columns.Add("TimeOut", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeOut_Date", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeOut_Time", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeOut_Hour", Type.GetType("System.Int32"))
        _dtDtlList.Columns.Add("TimeOut_Min", Type.GetType("System.Int32"))
        _dtDtlList.Columns.Add("TimeOut_Type", Type.GetType("System.Int32"))

        _dtDtlList.Columns.Add("WorkHourInTime", Type.GetType("System.TimeSpan"))
        _dtDtlList.Columns.Add("WorkHourInDecimal", Type.GetType("System.Decimal"))
        _dtDtlList.Columns.Add("ReasonIn", Type.GetType("System.String"))
        _dtDtlList.Columns.Add("ReasonOut", Type.GetType("System.String"))

        clsDevEx.GridViewAddColumn(gvDtlList, "UserName", mdTools.mdGetLangString(Me.Name, "UserName", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "FullName", mdTools.mdGetLangString(Me.Name, "FullName", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeIn", mdTools.mdGetLangString(Me.Name, "TimeIn", ""), True, False, "dd/MM/yyyy hh:mm tt", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeIn_Date", mdTools.mdGetLangString(Me.Name, "TimeIn", "") & mdTools.mdGetLangString(Me.Name, "_Date", ""), True, False, "dd/MM/yyyy", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeIn_Time", mdTools.mdGetLangString(Me.Name, "TimeIn", "") & mdTools.mdGetLangString(Me.Name, "_Time", ""), True, False, "hh:mm tt", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeIn_Hour", mdTools.mdGetLangString(Me.Name, "TimeIn", "") & mdTools.mdGetLangString(Me.Name, "_Hour", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeIn_Min", mdTools.mdGetLangString(Me.Name, "TimeIn", "") & mdTools.mdGetLangString(Me.Name, "_Min", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)

        clsDevEx.GridViewAddColumn(gvDtlList, "TimeOut", mdTools.mdGetLangString(Me.Name, "TimeOut", ""), True, False, "dd/MM/yyyy hh:mm tt", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeOut_Date", mdTools.mdGetLangString(Me.Name, "TimeOut", "") & mdTools.mdGetLangString(Me.Name, "_Date", ""), True, False, "dd/MM/yyyy", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeOut_Time", mdTools.mdGetLangString(Me.Name, "TimeOut", "") & mdTools.mdGetLangString(Me.Name, "_Time", ""), True, False, "hh:mm tt", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeOut_Hour", mdTools.mdGetLangString(Me.Name, "TimeOut", "") & mdTools.mdGetLangString(Me.Name, "_Hour", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeOut_Min", mdTools.mdGetLangString(Me.Name, "TimeOut", "") & mdTools.mdGetLangString(Me.Name, "_Min", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)

        clsDevEx.GridViewAddColumn(gvDtlList, "WorkHourInTime", mdTools.mdGetLangString(Me.Name, "WorkHour", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "ReasonIn", mdTools.mdGetLangString(Me.Name, "ReasonIn", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "ReasonOut", mdTools.mdGetLangString(Me.Name, "ReasonOut", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)

        ' Adds the footer summary for the worked-time column through the shared helper.
        clsSQLColumn.SetSumColumnFooter(gvDtlList, "WorkHourInTime", "")

        gcDtlList.DataSource = dv

        ' Restored only after every column has been added, so the saved layout has columns to
        ' apply to.
        If _szLayoutKey <> "" Then
            Me.gvDtlList.RestoreLayoutFromRegistry(_szLayoutKey)
        End If

        gvDtlList.OptionsView.ColumnAutoWidth = False
        gvDtlList.OptionsView.EnableAppearanceEvenRow = True
        gvDtlList.OptionsView.ShowFooter = True
        gvDtlList.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        gvDtlList.OptionsBehavior.Editable = False
    End Sub

    ''' <summary>
    ''' Binds the single UserName column. Auto-generation is still on when DataSource is set, so the
    ''' grid creates that column, and the header text line below renames it.
    ''' </summary>
    Private Sub InitListItem()
        Dim dv As New DataView(_dtHdr)

        _dtHdr.Columns.Add("UserName", Type.GetType("System.String"))

        ' Stops the bound view from offering a new-row slot.
        dv.AllowNew = False

        dgLV.DataSource = dv
        dgLV.AutoGenerateColumns = False

        dgLV.Columns("UserName").HeaderText = mdTools.mdGetLangString(Me.Name, "Name", "")

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub

    ''' <summary>
    ''' Rebuilds the user list from distinct UserName values logged between From and To plus two
    ''' days, the same window LoadAtn fetches.
    ''' </summary>
    Private Sub DisplayUser()
        ' -- Get List Item
        Dim sSql As String
        Dim ds As DataSet = New DataSet
        Dim dFrom As Date = dpFrom.Value.Date
        ' dTo is midnight two days after the chosen To date, leaving room for clock-outs of shifts
        ' that start on or before To.
        Dim dTo As Date = dpTo.Value.Date.AddDays(2)
        Dim dr As DataRow

        ' Selection changes caused by clearing and refilling the table are ignored until _bInit is
        ' set again at the end.
        _bInit = False
        _dtHdr.BeginLoadData()
        _dtHdr.Clear()

        If gnBchid = 9999 Then
            If IsNothing(sluBch.EditValue) Then
                Exit Sub
            End If
            sSql = " select UserName from VTmAttLog where tmattlogTime between " & mdDBUtil.mdSQLDateTime(dFrom, True) & " and " & mdDBUtil.mdSQLDateTime(dTo, True) & " and bchid=" & sluBch.EditValue & " group by UserName order by UserName "
        Else
            sSql = " select UserName from VTmAttLog where tmattlogTime between " & mdDBUtil.mdSQLDateTime(dFrom, True) & " and " & mdDBUtil.mdSQLDateTime(dTo, True) & " and bchid=" & gnBchid & " group by UserName order by UserName "
        End If
        mdSqlComm.mdSQLFillData(sSql, ds, False, Nothing)

        _dtHdr.Merge(ds.Tables(0), False, MissingSchemaAction.Ignore)

        ' The "(All)" row is added only when at least one user was found, so an empty range leaves
        ' the list empty.
        If _dtHdr.Rows.Count > 0 Then
            dr = _dtHdr.NewRow
            dr("UserName") = "(All)"
            _dtHdr.Rows.InsertAt(dr, 0)
        End If
        _dtHdr.EndLoadData()

        ' Rows.Count > 0 here means "(All)" plus at least one user, so Rows(1) exists and the
        ' first real user becomes current instead of "(All)".
        If dgLV.Rows.Count > 0 Then
            dgLV.CurrentCell = dgLV.Rows(1).Cells("UserName")
        End If

        ' Detail is not loaded here; btSch_Click calls RefreshDetail next.
        _bInit = True

    End Sub

    ''' <summary>
    ''' Loads one user's logs and user record and appends the logs to _dtDtlFull. It then trims them
    ''' to the chosen range, labels them and computes per-pair hours, and appends that user's in/out
    ''' pairs to _dtDtlList. Earlier calls' rows stay in place, so RefreshDetail clears both tables
    ''' first.
    ''' </summary>
    Private Sub LoadAtn(szUserName As String)
        Dim dTimeIn As DateTime
        Dim dFrom As Date = dpFrom.Value.Date
        Dim dTo As Date = dpTo.Value.Date.AddDays(2)
        Dim szData As String
        Dim sSql As String
        Dim dr As DataRow
        Dim ts As TimeSpan

        Dim ds As DataSet = New DataSet

        If gnBchid = 9999 Then
            If IsNothing(sluBch.EditValue) Then
                Exit Sub
            End If
            ' Two statements in one batch: Tables(0) is the user's logs in time order, and
            ' Tables(1) is the matching TUser row for the full name.
            sSql = " select * from VTmAttLog where UserName=N'" + mdDBUtil.mdSQLMkStr(szUserName) + "'  and bchid=" & sluBch.EditValue & " and tmattlogTime between " & mdDBUtil.mdSQLDateTime(dFrom, True) & " and " & mdDBUtil.mdSQLDateTime(dTo, True) & " order by tmattlogTime " & vbCrLf
            sSql = sSql & " select * from TUser where usrName=N'" + mdDBUtil.mdSQLMkStr(szUserName) + "' and bchid=" & sluBch.EditValue & "" & vbCrLf
        Else
            sSql = " select * from VTmAttLog where UserName=N'" + mdDBUtil.mdSQLMkStr(szUserName) + "'  and bchid=" & gnBchid & " and tmattlogTime between " + mdDBUtil.mdSQLDateTime(dFrom, True) + " and " + mdDBUtil.mdSQLDateTime(dTo, True) & " order by tmattlogTime " & vbCrLf
            sSql = sSql & " select * from TUser where usrName=N'" + mdDBUtil.mdSQLMkStr(szUserName) + "' and bchid=" & gnBchid & "" & vbCrLf
        End If
        mdSqlComm.mdSQLFillData(sSql, ds, False, Nothing)

        ' Appends to whatever rows earlier calls left, taking only the columns defined in
        ' InitListItem_DtlFull.
        _dtDtlFull.Merge(ds.Tables(0), False, MissingSchemaAction.Ignore)

        Dim szFullName As String
        ' A missing user record and a null full name both give an empty FullName.
        If ds.Tables(1).Rows.Count = 0 OrElse ds.Tables(1)(0)("usrFullName") Is DBNull.Value Then
            szFullName = ""
        Else
            szFullName = ds.Tables(1)(0)("usrFullName")
        End If

        ' Once set, every later row is deleted. This can only start inside the rows just merged,
        ' because earlier users' late clock-ins were already removed by their own call.
        Dim bDelRest As Boolean = False
        Dim szPrevUser As String = ""
        ' Walks every row in the table, not just this user's, resetting the open clock-in at each
        ' change of UserName so Hours never pairs across users.
        For iRow As Integer = 0 To _dtDtlFull.Rows.Count - 1
            dr = _dtDtlFull.Rows(iRow)
            Dim bNewUser As Boolean = (iRow = 0 OrElse CStr(dr("UserName")) <> szPrevUser)
            szPrevUser = CStr(dr("UserName"))
            If bNewUser Then dTimeIn = DateTime.MinValue

            ' A clock-out in the first row of the user loaded here has no clock-in inside the window,
            ' because its clock-in came before From, so it is dropped. Earlier users' rows were trimmed
            ' by their own call and are kept.
            If (bNewUser AndAlso dr("UserName") = szUserName AndAlso dr("tmattLogType") = enumTmAttLogType.TypeClockOut) OrElse bDelRest Then
                dr.Delete()
            ElseIf dr("tmattlogTime") >= dpTo.Value.Date.AddDays(1) AndAlso dr("tmattLogType") = enumTmAttLogType.TypeClockIn Then
                bDelRest = True
                dr.Delete()
            Else
                If dr("tmattLogType") = enumTmAttLogType.TypeClockIn Then
                    szData = "In"
                    dTimeIn = dr("tmattlogTime")
                ElseIf dr("tmattLogType") = enumTmAttLogType.TypeClockOut Then
                    szData = "Out"
                    ' Hours is set only when an unmatched clock-in precedes it; e.g. in 08:00 and
                    ' out 17:30 give 9.5. A clock-out with no open clock-in keeps Hours null.
                    If dTimeIn <> DateTime.MinValue Then
                        dr("Hours") = (CDate(dr("tmattlogTime")) - dTimeIn).TotalHours
                        dTimeIn = DateTime.MinValue
                    End If
                Else
                    ' Any other log type is labelled Error and neither opens nor closes a pair.
                    szData = "Error"
                End If
                dr("Type") = szData
                dr("FullName") = szFullName
            End If
        Next
        ' Commits the deletions so the pairing loop below sees only kept rows and walks final row
        ' indexes.
        _dtDtlFull.AcceptChanges()

        Dim drList As DataRow = Nothing
        ' Pairs this user's rows in time order: a clock-in opens a list row, the next clock-out
        ' closes it, and rows of other users are skipped.
        For iRow As Integer = 0 To _dtDtlFull.Rows.Count - 1
            dr = _dtDtlFull.Rows(iRow)

            If dr("UserName") <> szUserName Then Continue For

            ' Guards a leading clock-out when this user's rows start the table.
            If iRow = 0 AndAlso dr("tmattLogType") = enumTmAttLogType.TypeClockOut Then
                Continue For
            End If

            Dim dtData As DateTime = dr("tmattlogTime")
            Dim tmattlogPunchType As enumTmAttLogPunchType = dr("tmattlogPunchType")
            If dr("tmattLogType") = enumTmAttLogType.TypeClockIn Then
                ' A clock-in while another is still open means the earlier one has no clock-out;
                ' it is added with only its in columns filled.
                If Not IsNothing(drList) Then
                    _dtDtlList.Rows.Add(drList)
                    drList = Nothing
                End If
                drList = _dtDtlList.NewRow
                drList("UserName") = szUserName
                drList("FullName") = szFullName
                drList("TimeIn") = dtData
                drList("TimeIn_Date") = dtData.Date
                ' Time-of-day is stored on a fixed day, so values from different dates compare and
                ' format by time alone.
                drList("TimeIn_Time") = New Date(2000, 1, 1, dtData.Hour, dtData.Minute, dtData.Second)
                drList("TimeIn_Hour") = dtData.Hour
                drList("TimeIn_Min") = dtData.Minute
                drList("TimeIn_Type") = tmattlogPunchType
                drList("ReasonIn") = dr("tmattlogReason")
            ElseIf dr("tmattLogType") = enumTmAttLogType.TypeClockOut Then
                ' A clock-out with no open clock-in gets a list row of its own carrying only the
                ' out columns.
                If IsNothing(drList) Then
                    drList = _dtDtlList.NewRow
                End If
                drList("TimeOut") = dtData
                drList("TimeOut_Date") = dtData.Date
                drList("TimeOut_Time") = New Date(2000, 1, 1, dtData.Hour, dtData.Minute, dtData.Second)
                drList("TimeOut_Hour") = dtData.Hour
                drList("TimeOut_Min") = dtData.Minute
                drList("TimeOut_Type") = tmattlogPunchType
                drList("ReasonOut") = dr("tmattlogReason")

                ' Worked time is truncated to whole minutes. In 08:00:00 and out 17:29:45.500 give
                ' 9:29:45.500; removing 500 ms and then 45 s leaves 9:29, stored as a TimeSpan and
                ' as about 9.4833 hours.
                If drList("TimeIn") IsNot DBNull.Value Then
                    ts = CDate(drList("TimeOut")) - CDate(drList("TimeIn"))
                    ts = ts.Subtract(TimeSpan.FromMilliseconds(ts.Milliseconds))
                    ts = ts.Subtract(TimeSpan.FromSeconds(ts.Seconds))

                    drList("WorkHourInTime") = ts
                    drList("WorkHourInDecimal") = ts.TotalHours
                End If

                _dtDtlList.Rows.Add(drList)
                drList = Nothing
            End If
        Next
        ' A final clock-in without a clock-out is still listed.
        If Not IsNothing(drList) Then
            _dtDtlList.Rows.Add(drList)
        End If

    End Sub

    ''' <summary>
    ''' Reloads detail for the selected user, or for each listed user in turn when "(All)" is
    ''' selected; with no selection both tables are just cleared.
    ''' </summary>
    Private Sub RefreshDetail()
        Dim ds As DataSet = New DataSet
        Dim szUserName As String

        If dgLV.SelectedCells.Count = 0 Then
            _dtDtlList.Clear()
            _dtDtlFull.Clear()
            Exit Sub
        End If
        szUserName = dgLV.Rows(dgLV.SelectedCells(0).RowIndex).Cells("UserName").Value

        ' Both grids are unbound while the tables are cleared and refilled, then rebound to the
        ' tables directly.
        gcDtlList.DataSource = Nothing
        gcDtlFull.DataSource = Nothing
        _dtDtlList.Clear()
        _dtDtlFull.Clear()

        If szUserName = "(All)" Then
            ' Starts at 1 to skip the "(All)" row at index 0; the name check also skips it if it
            ' sits anywhere else.
            For zz As Integer = 1 To _dtHdr.Rows.Count - 1
                If _dtHdr.Rows(zz)("UserName") = "(All)" Then Continue For
                LoadAtn(_dtHdr.Rows(zz)("UserName"))
                ' An empty row after each user's pairs separates the users' blocks in the paired
                ' grid and the report.
                Dim drList As DataRow = _dtDtlList.NewRow
                _dtDtlList.Rows.Add(drList)
            Next
        Else
            LoadAtn(szUserName)
        End If

        gcDtlList.DataSource = _dtDtlList
        gcDtlFull.DataSource = _dtDtlFull
    End Sub

    Private Sub dgLV_SelectionChanged(sender As Object, e As EventArgs) Handles dgLV.SelectionChanged
        ' Reacts only once _bInit is True, so loading and user-list rebuilds do not trigger a
        ' detail load per row.
        If _bInit Then
            mdUtil.mdWait(True)
            RefreshDetail()
            mdUtil.mdWait(False)
        End If
    End Sub

    Private Sub ckShowDetail_CheckedChanged(sender As Object, e As EventArgs) Handles ckShowDetail.CheckedChanged
        ' Only one detail grid is visible at a time. Delete is enabled only in the raw view
        ' because it needs the tmattlogid of a single raw log row.
        If ckShowDetail.Checked Then
            gcDtlFull.Show()
            gcDtlList.Hide()
            btDel.Enabled = True
        Else
            gcDtlFull.Hide()
            gcDtlList.Show()
            btDel.Enabled = False
        End If
    End Sub

    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        ' Rebuilds the user list with _bInit off, then loads detail once for the newly selected
        ' user.
        DisplayUser()
        RefreshDetail()
    End Sub

    Private Sub btExpCSV_Click(sender As Object, e As EventArgs) Handles btExpCSV.Click
        ' Exports whichever grid is visible. Nothing happens when its table has no rows or when
        ' the format text matches none of the five options.
        If ckShowDetail.Checked Then
            If _dtDtlFull.Rows.Count = 0 Then
                Exit Sub
            End If
        ElseIf _dtDtlList.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim dlgFile As New SaveFileDialog
        Dim szFName As String

        If cbExport.Text = "CSV" Then
            dlgFile.RestoreDirectory = False
            dlgFile.DefaultExt = "*.csv"
            dlgFile.Filter = "CSV File|*.csv"
            If dlgFile.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                szFName = dlgFile.FileName
                If ckShowDetail.Checked Then
                    gcDtlFull.ExportToCsv(szFName)
                Else
                    gcDtlList.ExportToCsv(szFName)
                End If
            End If
        ElseIf cbExport.Text = "PDF" Then
            dlgFile.RestoreDirectory = False
            dlgFile.DefaultExt = "*.PDF"
            dlgFile.Filter = "PDF File|*.PDF"
            If dlgFile.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                szFName = dlgFile.FileName
                If ckShowDetail.Checked Then
                    gcDtlFull.ExportToPdf(szFName)
                Else
                    gcDtlList.ExportToPdf(szFName)
                End If
            End If
        ElseIf cbExport.Text = "Text" Then
            dlgFile.RestoreDirectory = False
            dlgFile.DefaultExt = "*.TXT"
            dlgFile.Filter = "TXT File|*.TXT"
            If dlgFile.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                szFName = dlgFile.FileName
                If ckShowDetail.Checked Then
                    gcDtlFull.ExportToText(szFName)
                Else
                    gcDtlList.ExportToText(szFName)
                End If
            End If
        ElseIf cbExport.Text = "XLS" Then
            dlgFile.RestoreDirectory = False
            dlgFile.DefaultExt = "*.XLS"
            dlgFile.Filter = "XLS File|*.XLS"
            If dlgFile.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                szFName = dlgFile.FileName
                ' Excel exports pass each cell through opt_CustomizeCell so the punch-type colours
                ' match the screen.
                Dim optionsXls As New DevExpress.XtraPrinting.XlsExportOptionsEx()
                AddHandler optionsXls.CustomizeCell, AddressOf opt_CustomizeCell
                If ckShowDetail.Checked Then
                    gcDtlFull.ExportToXls(szFName, optionsXls)
                Else
                    gcDtlList.ExportToXls(szFName, optionsXls)
                End If
            End If
        ElseIf cbExport.Text = "XLSX" Then
            dlgFile.RestoreDirectory = False
            dlgFile.DefaultExt = "*.XLSX"
            dlgFile.Filter = "XLSX File|*.XLSX"
            If dlgFile.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                szFName = dlgFile.FileName
                Dim optionsXlsx = New DevExpress.XtraPrinting.XlsxExportOptionsEx()
                AddHandler optionsXlsx.CustomizeCell, AddressOf opt_CustomizeCell
                If ckShowDetail.Checked Then
                    gcDtlFull.ExportToXlsx(szFName, optionsXlsx)
                Else
                    gcDtlList.ExportToXlsx(szFName, optionsXlsx)
                End If
            End If
        End If
    End Sub

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        ' Opens the entry dialog at the current time for the current user, with the user blank for
        ' "(All)" or when no row is current; on OK the search reruns to show the new log.
        Dim dlgT As New dlgTmAttInfo
        dlgT._dateDateTime = Now

        If dgLV.CurrentRow Is Nothing Then
            dlgT._szUser = ""
        Else
            dlgT._szUser = dgLV.CurrentRow.Cells("UserName").Value
            If dlgT._szUser = "(All)" Then
                dlgT._szUser = ""
            End If
        End If

        If dlgT.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            btSch.PerformClick()
        End If
    End Sub

    Private Sub btDel_Click(sender As Object, e As EventArgs) Handles btDel.Click
        Dim nID As Integer, sSql As String = ""
        Dim dtSave As DataTable
        ' Works only in the raw view; in the paired view the click does nothing.
        If ckShowDetail.Checked Then
            If gvDtlFull.SelectedRowsCount = 0 Then Exit Sub
            ' Only the first selected raw row is deleted, identified by its tmattlogid.
            nID = gvDtlFull.GetDataRow(gvDtlFull.GetSelectedRows(0))("tmattlogid")

            If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToDeleteThisRecord", ""), MsgBoxStyle.Information + vbYesNo) = vbNo Then
                Exit Sub
            End If

            ' The delete is sent through the fill helper into a throwaway table. On failure the
            ' error is logged and the list is not reloaded.
            sSql = "delete TTmAttLog where tmattlogid= " & nID
            dtSave = New DataTable
            Try
                mdSqlComm.mdSQLFillData(sSql, dtSave, False, Nothing)
                btSch.PerformClick()
            Catch ex As Exception
                clsCommon.LogException("DoTimeAtt Fill Data", ex, "")
            End Try

        End If
    End Sub

    Private Sub gvDtlList_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles gvDtlList.RowCellStyle
        ColorizeCell(e.Column.FieldName, e.RowHandle, e.Appearance)
    End Sub

    ''' <summary>
    ''' Colours time cells of the paired grid by punch type. Any field starting with "Time" maps to
    ''' its side's _Type column: "TimeOut_Hour" becomes "TimeOut" and then "TimeOut_Type", and
    ''' "TimeIn" becomes "TimeIn_Type". Separator rows and the empty side of one-sided rows have
    ''' null types and stay uncoloured.
    ''' </summary>
    Private Sub ColorizeCell(ByVal fieldName As String, ByVal rowHandle As Integer, ByVal appearanceObject As Object)
        Dim field As String
        If fieldName Like "Time*" Then
            field = fieldName
            If field.Contains("_") Then
                field = field.Split("_"c)(0)
            End If
            field = field & "_Type"
            Dim dr As DataRow = gvDtlList.GetDataRow(rowHandle)
            If dr(field) IsNot DBNull.Value Then
                ' The same routine serves on-screen drawing, where the appearance is an
                ' AppearanceObject, and Excel export, where it is an XlFormattingObject; anything
                ' else is left untouched.
                Dim objectView As DevExpress.Utils.AppearanceObject = TryCast(appearanceObject, DevExpress.Utils.AppearanceObject)
                If objectView IsNot Nothing Then
                    ' Password punches turn light blue and customised punches lemon chiffon; other
                    ' types keep the default colour.
                    If dr(field) = enumTmAttLogPunchType.TypePassword Then
                        objectView.BackColor = Color.LightBlue
                    ElseIf dr(field) = enumTmAttLogPunchType.TypeCustomize Then
                        objectView.BackColor = Color.LemonChiffon
                    End If
                Else

                    Dim objectExport As DevExpress.Export.XlFormattingObject = TryCast(appearanceObject, DevExpress.Export.XlFormattingObject)
                    If objectExport IsNot Nothing Then
                        If dr(field) = enumTmAttLogPunchType.TypePassword Then
                            objectExport.BackColor = Color.LightBlue
                        ElseIf dr(field) = enumTmAttLogPunchType.TypeCustomize Then
                            objectExport.BackColor = Color.LemonChiffon
                        End If
                    End If
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Handled is set so the exporter applies the changed formatting from ColorizeCell.
    ''' </summary>
    Private Sub opt_CustomizeCell(ByVal e As DevExpress.Export.CustomizeCellEventArgs)
        ColorizeCell(e.ColumnFieldName, e.RowHandle, e.Formatting)
        e.Handled = True
    End Sub
End Class
