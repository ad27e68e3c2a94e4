' Shows one branch's time-attendance punches for a chosen month. Users with punches fill the left
' list (dgLV over _dtHdr), and selecting one fills two grids: a per-day summary (_dtDtlList) and
' the raw punch log (_dtDtlFull). The search button runs DisplayUser and then RefreshDetail;
' RefreshDetail builds empty day rows, and LoadAtn merges the punches and spreads them into day
' slots through AddDate and AddReason. The _bInit flag keeps selection events from reloading while
' the user list is rebuilt. Reports and file exports read the same two detail tables.
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI

Public Class frmTimeAttList

    Private Const USE_LOCAL_CONN_ONLY As Boolean = True

    ''' <summary>
    ''' User list bound to dgLV. After a search, row 0 is the "(All)" entry whenever at least one
    ''' user was found.
    ''' </summary>
    Public _dtHdr As New DataTable
    ''' <summary>
    ''' Summary rows: one per user per calendar day of the month. In "(All)" mode each user's days
    ''' are followed by one blank row whose Day and Date are null.
    ''' </summary>
    Public _dtDtlList As New DataTable
    ''' <summary>
    ''' Raw punch rows merged from VTmAttLog, plus the Type and Hours columns that RefreshDetail
    ''' computes.
    ''' </summary>
    Public _dtDtlFull As New DataTable

    ''' <summary>
    ''' False during Load and while DisplayUser rebuilds _dtHdr, so selection changes caused by
    ''' rebinding do not trigger RefreshDetail.
    ''' </summary>
    Private _bInit As Boolean = False
    ''' <summary>
    ''' Registry key for the gvDtlList layout. It is saved on closing and restored in
    ''' InitListItem_DtlList, and an empty string turns off both.
    ''' </summary>
    Private _szLayoutKey As String = "Fenleria\sirPos\1.0\Layout\frmTimeAttList"

    ''' <summary>
    ''' Read from TCommon in Load before the summary columns are built. LoadAtn uses it as minutes
    ''' (TimeSpan.FromMinutes), so 480 gives a RefHour of 8:00. Zero leaves out the RefHour and Diff
    ''' columns.
    ''' </summary>
    Private _nRefHour As Integer = 0
    Private _bFingerPrint As Boolean = False

    ''' <summary>
    ''' Only the summary grid's layout is saved. The punch-log grid keeps its built-in setup each
    ''' time.
    ''' </summary>
    Private Sub frmTimeAttList_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If (_szLayoutKey <> "") Then
            gvDtlList.SaveLayoutToRegistry(_szLayoutKey)
        End If
    End Sub

    ''' <summary>
    ''' Order matters here: the branch picker and _nRefHour must be ready before the grids are
    ''' built, because InitListItem_DtlList adds columns based on _nRefHour.
    ''' </summary>
    Private Sub frmTimeAttList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mdEventLogging(Me, True)
        mdChgCulture(Me, GetType(frmTimeAttList))

        ' With gnBchid equal to 9999, the branch picker is filled from TBchInfo and later queries
        ' read their branch id from sluBch.EditValue. Otherwise the picker is hidden and gnBchid
        ' is used directly.
        If gnBchid = 9999 Then
            Dim ds As New DataSet

            mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; ", ds, False, Nothing)
            sluBch.Properties.DataSource = ds.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdGetLangString("Global", "Name", ""), True, False)
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
            sluBch.EditValue = gnBchid
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If


        ' This must run before InitListItem_DtlList, which decides from _nRefHour whether the
        ' RefHour and Diff columns exist.
        Dim szSQL As String = " SELECT ISNULL(comInt64,0) FROM TCommon WHERE comid=" & enumCommonKey.RefHour & " and bchid=" & gnBchid
        Dim dt = New DataTable
        mdSQLFillData(szSQL, dt, False, Nothing)
        ' ISNULL turns a null value into 0, and a missing RefHour row for this branch leaves
        ' _nRefHour at 0.
        If dt.Rows.Count > 0 Then _nRefHour = dt.Rows(0)(0)

        ' InitListStyle configures dgLV before InitListItem binds it, and the two detail schemas
        ' are created once here and only cleared afterwards.
        InitListStyle()
        InitListItem()
        InitListItem_DtlList()
        InitListItem_DtlFull()

        gcDtlList.Dock = DockStyle.Fill
        gcDtlFull.Dock = DockStyle.Fill

        ' Fills the year, month and export combos. DisplayUser, LoadAtn and RefreshDetail later
        ' turn cbYear.Text and cbMonth.Text into numbers.
        LoadVal()
        ' Add and delete are hidden unless the user level has the time-attendance edit bit set.
        If (glUsrLevel And enumUsrLevel.LevelCanEditTimeAtt) = 0 Then
            btAdd.Visible = False
            btDel.Visible = False
        End If

        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        btExpCSV.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0

        ' Selection events raised while binding dgLV above are ignored until this point.
        _bInit = True

        ' Calls the handler directly to apply the initial grid visibility and btDel state for the
        ' checkbox's current value.
        ckShowDetail_CheckedChanged(Nothing, Nothing)
    End Sub

    Private Sub frmTimeAttList_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
    End Sub

    ''' <summary>
    ''' Offers years 2012 to 2050 and months 1 to 12, preselected to the current year and month.
    ''' </summary>
    Private Sub LoadVal()

        For c = 2012 To 2050
            cbYear.Items.Add(c)
        Next
        cbYear.Text = Now.Year
        For c = 1 To 12
            cbMonth.Items.Add(c)
        Next
        cbMonth.Text = Now.Month

        ' These strings must match exactly the format names compared in btExpCSV_Click. Any other
        ' text makes the export do nothing.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
    End Sub

    Private Sub InitListStyle_Dtl(ByVal dgLV As DataGridView)
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.AllowUserToResizeRows = True

        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True
    End Sub


    ''' <summary>
    ''' Makes dgLV read-only with single full-row selection, so RefreshDetail can take the user from
    ''' SelectedCells(0).
    ''' </summary>
    Private Sub InitListStyle()

        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.AllowUserToResizeRows = False

        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = False
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = True
    End Sub

    ''' <summary>
    ''' Builds the report data from one batch query plus copies of the form's data. Reports find
    ''' tables by name: TCompany (with server time and the logged-on user), AttendanceTimeIn,
    ''' AttendanceTimeOut, ItemTransactionList (the filtered summary) and ReportInfo (titles). Table
    ''' 3 holds only a setting that is read here, and it keeps its default name.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        Dim szSQL As String = ""

        ' Uses the same branch choice rule as the searches: the picker's value when gnBchid is
        ' 9999, otherwise gnBchid.
        Dim nBchid = If(gnBchid = 9999, sluBch.EditValue, gnBchid)
        szSQL = szSQL & " Select *, GETDATE() as Now, '" & mdSQLMkStr(glUsrName) & "' as UserLogon from TCompany ; " & vbNewLine
        szSQL = szSQL & " SELECT comDateTime FROM TCommon where comid=" & enumCommonKey.TimeAttendanceTimeIn & " and bchid=" & nBchid & vbNewLine
        szSQL = szSQL & " SELECT comDateTime FROM TCommon where comid=" & enumCommonKey.TimeAttendanceTimeOut & " and bchid=" & nBchid & vbNewLine
        szSQL = szSQL & " SELECT comInt32 FROM TCommon where comid=" & enumCommonKey.TimeAttendanceProcessPasswordCustomize & " and bchid=" & nBchid & vbNewLine

        ' The four statements come back as Tables(0) through Tables(3), in the order they were
        ' appended, and the index-based code below depends on that order.
        mdSQLFillData(szSQL, ds, True, Nothing)

        ' When the setting row is missing or zero, days with no punch in any of the six slots are
        ' dropped from the report. A nonzero value keeps every dated day.
        Dim bAttenInOutWithPunchTypeCustomize = False
        If ds.Tables(3).Rows.Count > 0 Then
            bAttenInOutWithPunchTypeCustomize = mdVal(ds.Tables(3).Rows(0)(0)) <> 0
        End If

        ds.Tables(0).TableName = "TCompany"
        ds.Tables(1).TableName = "AttendanceTimeIn"
        ds.Tables(2).TableName = "AttendanceTimeOut"

        ' A copy is used, so removing rows for the report does not touch the table bound to the
        ' grid.
        ds.Tables.Add(_dtDtlList.Copy)
        ds.Tables(4).TableName = "ItemTransactionList"

        ' Accepting first makes the rows Unchanged, so Delete only marks them and the loop's
        ' indexes stay valid. Deleting an Added row would remove it at once and shift later rows.
        ' The second AcceptChanges then removes the marked rows.
        ds.Tables(4).AcceptChanges()
        For cnt = 0 To ds.Tables(4).Rows.Count - 1
            ' Rows with a null Date are the blank separator rows that RefreshDetail adds between
            ' users in "(All)" mode.
            If ds.Tables(4).Rows(cnt)("Date") Is DBNull.Value Then
                ds.Tables(4).Rows(cnt).Delete()
            Else
                If bAttenInOutWithPunchTypeCustomize = False AndAlso
                    ds.Tables(4).Rows(cnt)("TimeInStr") Is DBNull.Value AndAlso
                    ds.Tables(4).Rows(cnt)("TimeM1InStr") Is DBNull.Value AndAlso
                    ds.Tables(4).Rows(cnt)("TimeM2InStr") Is DBNull.Value AndAlso
                    ds.Tables(4).Rows(cnt)("TimeOutStr") Is DBNull.Value AndAlso
                    ds.Tables(4).Rows(cnt)("TimeM1OutStr") Is DBNull.Value AndAlso
                    ds.Tables(4).Rows(cnt)("TimeM2OutStr") Is DBNull.Value Then

                    ds.Tables(4).Rows(cnt).Delete()

                End If
            End If
        Next
        ds.Tables(4).AcceptChanges()


        ' Single-row table of report titles. Each title carries the combo texts as month/year, so
        ' month 3 of year Y reads "( 3/Y )".
        ds.Tables.Add("ReportInfo")
        ds.Tables("ReportInfo").Columns.Add("ReportNameByStaff")
        ds.Tables("ReportInfo").Columns.Add("ReportNameByDate")

        Dim dr = ds.Tables("ReportInfo").NewRow
        dr("ReportNameByStaff") = "Staff Attendance Report by Staff ( " & cbMonth.Text & "/" & cbYear.Text & " )"
        dr("ReportNameByDate") = "Staff Attendance Report by Date ( " & cbMonth.Text & "/" & cbYear.Text & " )"
        ds.Tables("ReportInfo").Rows.Add(dr)


        Return ds
    End Function

    Private Sub btReportDesign_Click(sender As Object, e As EventArgs) Handles btReportDesign.Click
        ' Checks only that the punch table has a schema, which InitListItem_DtlFull always
        ' creates, so designing is allowed even with no rows.
        If _dtDtlFull.Columns.Count = 0 Then
            MsgBox(mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' The designer is opened only after a report id is picked for design. The data set is
        ' built fresh at that point.
        Dim oDesign As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptTimeAttendanceList, 0)
        If oDesign.SelectReportid(dlgRptSelect.enumAction.Design) = True Then
            oDesign.Run(ReportDataSet)
        End If
    End Sub

    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        ' Printing requires punch rows in the raw table, whichever grid is showing.
        If _dtDtlFull.Rows.Count = 0 Then
            MsgBox(mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim oDesign As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptTimeAttendanceList, 0)
        If oDesign.SelectReportid(dlgRptSelect.enumAction.Print) = True Then
            Dim oRptHandle As XtraReport
            oRptHandle = oDesign.LoadRpt
            ' Calls ReportDataSet again, so the preview reflects the tables as they are at this
            ' moment.
            oRptHandle.DataSource = ReportDataSet
            oRptHandle.ShowPreview()
        End If
    End Sub

    Private Sub printingSystem_StartPrint(ByVal sender As Object, ByVal e As PrintDocumentEventArgs)
        e.PrintDocument.PrinterSettings.PrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters(0)
    End Sub

    Private Sub btReportManage_Click(sender As Object, e As EventArgs) Handles btReportManage.Click

        Dim dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptTimeAttendanceList)
        ' The manage dialog opens only when at least one stored report of this type exists.
        If dsXmlSto.Tables("TXmlSto").Rows.Count <= 0 Then Exit Sub

        Dim dlgSelRpt As New dlgRptSelect
        dlgSelRpt._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptTimeAttendanceList
        dlgSelRpt._dsXmlSto = dsXmlSto
        dlgSelRpt._Action = dlgRptSelect.enumAction.Manage
        dlgSelRpt.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Creates the raw punch schema and binds gvDtlFull. The view is made before the columns are
    ''' added, and it follows the table's schema as it grows.
    ''' </summary>
    Private Sub InitListItem_DtlFull()

        Dim dtvAtt As New DataView(_dtDtlFull)

        ' LoadAtn merges with MissingSchemaAction.Ignore, so only the columns defined here are
        ' kept from VTmAttLog. tmattlogid and tmattLogType are not shown in the grid, but btDel
        ' and RefreshDetail read them.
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

        ' Filled by RefreshDetail for Out rows with a pending In, for example 3.5 for a 09:00 to
        ' 12:30 pair. Other rows leave it empty.
        _dtDtlFull.Columns.Add("Hours", Type.GetType("System.Decimal"))

        clsDevEx.GridViewAddColumn(gvDtlFull, "UserName", mdGetLangString(Me.Name, "UserName", ""), True, False, "", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlFull, "FullName", mdGetLangString(Me.Name, "FullName", ""), True, False, "", SummaryItemType.None, True)

        clsDevEx.GridViewAddColumn(gvDtlFull, "Type", mdGetLangString(Me.Name, "Type", ""), True, False, "", SummaryItemType.None, True)

        clsDevEx.GridViewAddColumn(gvDtlFull, "tmattlogTime", mdGetLangString(Me.Name, "Time", ""), True, False, "dd/MM/yyyy hh:mm tt", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlFull, "tmattlogMAC", mdGetLangString(Me.Name, "MACAddress", ""), True, False, "", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlFull, "tmattlogPCName", mdGetLangString(Me.Name, "PCName", ""), True, False, "", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlFull, "tmattlogPunchType", mdGetLangString(Me.Name, "PunchType", ""), True, False, "", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlFull, "tmattlogReason", mdGetLangString(Me.Name, "Reason", ""), True, False, "", SummaryItemType.None, True)

        clsDevEx.GridViewAddColumn(gvDtlFull, "Hours", mdGetLangString(Me.Name, "Hours", ""), True, False, "#,##0.00;-#,##0.00", SummaryItemType.None, True)

        ' Bound to a DataView here. RefreshDetail later binds the table itself.
        Me.gcDtlFull.DataSource = dtvAtt

        gvDtlFull.OptionsView.ColumnAutoWidth = False

        gvDtlFull.OptionsView.EnableAppearanceEvenRow = True

        gvDtlFull.OptionsView.ShowFooter = True
        gvDtlFull.OptionsView.GroupFooterShowMode = GroupFooterShowMode.VisibleAlways
        gvDtlFull.OptionsBehavior.Editable = False

    End Sub


    ''' <summary>
    ''' Builds the per-day summary schema. Each punch slot (TimeIn, TimeM1Out, TimeM1In, TimeM2Out,
    ''' TimeM2In, TimeOut) has a base column plus _Date, _Time, _Hour, _Min, _Type and a Str column.
    ''' </summary>
    Private Sub InitListItem_DtlList()
        Dim dtvAtt As New DataView(_dtDtlList)

        _dtDtlList.Columns.Add("UserName", Type.GetType("System.String"))
        _dtDtlList.Columns.Add("FullName", Type.GetType("System.String"))

        _dtDtlList.Columns.Add("Day", Type.GetType("System.Int32"))
        _dtDtlList.Columns.Add("Date", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("DOW", Type.GetType("System.String"))

        ' AddDate and ColorizeCell build these column names by joining strings, such as "TimeIn" &
        ' "_Type". Renaming a slot or a suffix here must be matched in both.
        _dtDtlList.Columns.Add("TimeInStr", Type.GetType("System.String"))
        _dtDtlList.Columns.Add("TimeIn", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeIn_Date", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeIn_Time", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeIn_Hour", Type.GetType("System.Int32"))
        _dtDtlList.Columns.Add("TimeIn_Min", Type.GetType("System.Int32"))
        _dtDtlList.Columns.Add("TimeIn_Type", Type.GetType("System.Int32"))

        _dtDtlList.Columns.Add("TimeM1OutStr", Type.GetType("System.String"))
        _dtDtlList.Columns.Add("TimeM1Out", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeM1Out_Date", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeM1Out_Time", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeM1Out_Hour", Type.GetType("System.Int32"))
        _dtDtlList.Columns.Add("TimeM1Out_Min", Type.GetType("System.Int32"))
        _dtDtlList.Columns.Add("TimeM1Out_Type", Type.GetType("System.Int32"))

        _dtDtlList.Columns.Add("TimeM1InStr", Type.GetType("System.String"))
        _dtDtlList.Columns.Add("TimeM1In", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeM1In_Date", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeM1In_Time", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeM1In_Hour", Type.GetType("System.Int32"))
        _dtDtlList.Columns.Add("TimeM1In_Min", Type.GetType("System.Int32"))
        _dtDtlList.Columns.Add("TimeM1In_Type", Type.GetType("System.Int32"))

        _dtDtlList.Columns.Add("TimeM2OutStr", Type.GetType("System.String"))
        _dtDtlList.Columns.Add("TimeM2Out", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeM2Out_Date", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeM2Out_Time", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeM2Out_Hour", Type.GetType("System.Int32"))
        _dtDtlList.Columns.Add("TimeM2Out_Min", Type.GetType("System.Int32"))
        _dtDtlList.Columns.Add("TimeM2Out_Type", Type.GetType("System.Int32"))

        _dtDtlList.Columns.Add("TimeM2InStr", Type.GetType("System.String"))
        _dtDtlList.Columns.Add("TimeM2In", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeM2In_Date", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeM2In_Time", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeM2In_Hour", Type.GetType("System.Int32"))
        _dtDtlList.Columns.Add("TimeM2In_Min", Type.GetType("System.Int32"))
        _dtDtlList.Columns.Add("TimeM2In_Type", Type.GetType("System.Int32"))


        _dtDtlList.Columns.Add("TimeOutStr", Type.GetType("System.String"))
        _dtDtlList.Columns.Add("TimeOut", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeOut_Date", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeOut_Time", Type.GetType("System.DateTime"))
        _dtDtlList.Columns.Add("TimeOut_Hour", Type.GetType("System.Int32"))
        _dtDtlList.Columns.Add("TimeOut_Min", Type.GetType("System.Int32"))
        _dtDtlList.Columns.Add("TimeOut_Type", Type.GetType("System.Int32"))

        ' RefreshDetail writes RefHour and Diff only under the same _nRefHour > 0 test, so the
        ' columns and the writes stay in step.
        If _nRefHour > 0 Then _dtDtlList.Columns.Add("RefHour", Type.GetType("System.TimeSpan"))
        ' WorkHour (text) and WorkHourInDecimal are not grid columns, but they reach reports
        ' through the copy made in ReportDataSet.
        _dtDtlList.Columns.Add("WorkHour", Type.GetType("System.String"))
        _dtDtlList.Columns.Add("WorkHourInTime", Type.GetType("System.TimeSpan"))
        _dtDtlList.Columns.Add("WorkHourInDecimal", Type.GetType("System.Decimal"))

        If _nRefHour > 0 Then _dtDtlList.Columns.Add("Diff", Type.GetType("System.TimeSpan"))

        _dtDtlList.Columns.Add("ReasonIn", Type.GetType("System.String"))
        _dtDtlList.Columns.Add("ReasonOut", Type.GetType("System.String"))

        clsDevEx.GridViewAddColumn(gvDtlList, "UserName", mdGetLangString(Me.Name, "UserName", ""), True, False, "", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "FullName", mdGetLangString(Me.Name, "FullName", ""), True, False, "", SummaryItemType.None, True)

        clsDevEx.GridViewAddColumn(gvDtlList, "Date", mdGetLangString(Me.Name, "Date", ""), True, False, "dd/MM/yyyy", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "DOW", mdGetLangString(Me.Name, "DOW", ""), True, False, "", SummaryItemType.None, True)

        clsDevEx.GridViewAddColumn(gvDtlList, "TimeIn", mdGetLangString(Me.Name, "TimeIn", ""), True, False, "dd/MM/yyyy hh:mm tt", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeIn_Date", mdGetLangString(Me.Name, "TimeIn", "") & mdGetLangString(Me.Name, "_Date", ""), True, False, "dd/MM/yyyy", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeIn_Time", mdGetLangString(Me.Name, "TimeIn", "") & mdGetLangString(Me.Name, "_Time", ""), True, False, "hh:mm tt", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeIn_Hour", mdGetLangString(Me.Name, "TimeIn", "") & mdGetLangString(Me.Name, "_Hour", ""), True, False, "", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeIn_Min", mdGetLangString(Me.Name, "TimeIn", "") & mdGetLangString(Me.Name, "_Min", ""), True, False, "", SummaryItemType.None, True)

        clsDevEx.GridViewAddColumn(gvDtlList, "TimeM1Out", mdGetLangString(Me.Name, "TimeOut1", ""), True, False, "dd/MM/yyyy hh:mm tt", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeM1Out_Date", mdGetLangString(Me.Name, "TimeOut1", "") & mdGetLangString(Me.Name, "_Date", ""), True, False, "dd/MM/yyyy", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeM1Out_Time", mdGetLangString(Me.Name, "TimeOut1", "") & mdGetLangString(Me.Name, "_Time", ""), True, False, "hh:mm tt", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeM1Out_Hour", mdGetLangString(Me.Name, "TimeOut1", "") & mdGetLangString(Me.Name, "_Hour", ""), True, False, "", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeM1Out_Min", mdGetLangString(Me.Name, "TimeOut1", "") & mdGetLangString(Me.Name, "_Min", ""), True, False, "", SummaryItemType.None, True)

        clsDevEx.GridViewAddColumn(gvDtlList, "TimeM1In", mdGetLangString(Me.Name, "TimeIn1", ""), True, False, "dd/MM/yyyy hh:mm tt", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeM1In_Date", mdGetLangString(Me.Name, "TimeIn1", "") & mdGetLangString(Me.Name, "_Date", ""), True, False, "dd/MM/yyyy", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeM1In_Time", mdGetLangString(Me.Name, "TimeIn1", "") & mdGetLangString(Me.Name, "_Time", ""), True, False, "hh:mm tt", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeM1In_Hour", mdGetLangString(Me.Name, "TimeIn1", "") & mdGetLangString(Me.Name, "_Hour", ""), True, False, "", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeM1In_Min", mdGetLangString(Me.Name, "TimeIn1", "") & mdGetLangString(Me.Name, "_Min", ""), True, False, "", SummaryItemType.None, True)

        clsDevEx.GridViewAddColumn(gvDtlList, "TimeM2Out", mdGetLangString(Me.Name, "TimeOut2", ""), True, False, "dd/MM/yyyy hh:mm tt", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeM2Out_Date", mdGetLangString(Me.Name, "TimeOut2", "") & mdGetLangString(Me.Name, "_Date", ""), True, False, "dd/MM/yyyy", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeM2Out_Time", mdGetLangString(Me.Name, "TimeOut2", "") & mdGetLangString(Me.Name, "_Time", ""), True, False, "hh:mm tt", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeM2Out_Hour", mdGetLangString(Me.Name, "TimeOut2", "") & mdGetLangString(Me.Name, "_Hour", ""), True, False, "", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeM2Out_Min", mdGetLangString(Me.Name, "TimeOut2", "") & mdGetLangString(Me.Name, "_Min", ""), True, False, "", SummaryItemType.None, True)

        clsDevEx.GridViewAddColumn(gvDtlList, "TimeM2In", mdGetLangString(Me.Name, "TimeIn2", ""), True, False, "dd/MM/yyyy hh:mm tt", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeM2In_Date", mdGetLangString(Me.Name, "TimeIn2", "") & mdGetLangString(Me.Name, "_Date", ""), True, False, "dd/MM/yyyy", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeM2In_Time", mdGetLangString(Me.Name, "TimeIn2", "") & mdGetLangString(Me.Name, "_Time", ""), True, False, "hh:mm tt", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeM2In_Hour", mdGetLangString(Me.Name, "TimeIn2", "") & mdGetLangString(Me.Name, "_Hour", ""), True, False, "", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeM2In_Min", mdGetLangString(Me.Name, "TimeIn2", "") & mdGetLangString(Me.Name, "_Min", ""), True, False, "", SummaryItemType.None, True)

        clsDevEx.GridViewAddColumn(gvDtlList, "TimeOut", mdGetLangString(Me.Name, "TimeOut", ""), True, False, "dd/MM/yyyy hh:mm tt", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeOut_Date", mdGetLangString(Me.Name, "TimeOut", "") & mdGetLangString(Me.Name, "_Date", ""), True, False, "dd/MM/yyyy", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeOut_Time", mdGetLangString(Me.Name, "TimeOut", "") & mdGetLangString(Me.Name, "_Time", ""), True, False, "hh:mm tt", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeOut_Hour", mdGetLangString(Me.Name, "TimeOut", "") & mdGetLangString(Me.Name, "_Hour", ""), True, False, "", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "TimeOut_Min", mdGetLangString(Me.Name, "TimeOut", "") & mdGetLangString(Me.Name, "_Min", ""), True, False, "", SummaryItemType.None, True)

        If _nRefHour > 0 Then
            clsDevEx.GridViewAddColumn(gvDtlList, "RefHour", mdGetLangString(Me.Name, "RefHour", ""), True, False, "", SummaryItemType.None, True)
        End If
        clsDevEx.GridViewAddColumn(gvDtlList, "WorkHourInTime", mdGetLangString(Me.Name, "WorkHour", ""), True, False, "", SummaryItemType.None, True)
        If _nRefHour > 0 Then
            clsDevEx.GridViewAddColumn(gvDtlList, "Diff", mdGetLangString(Me.Name, "Diff", ""), True, False, "", SummaryItemType.None, True)
        End If

        clsDevEx.GridViewAddColumn(gvDtlList, "ReasonIn", mdGetLangString(Me.Name, "ReasonIn", ""), True, False, "", SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvDtlList, "ReasonOut", mdGetLangString(Me.Name, "ReasonOut", ""), True, False, "", SummaryItemType.None, True)

        ' Adds a footer total for the work-time column.
        clsSQLColumn.SetSumColumnFooter(gvDtlList, "WorkHourInTime", "")

        Me.gcDtlList.DataSource = dtvAtt

        ' Restored after the columns exist, so a saved layout applies to them and can override the
        ' visibility and order set above.
        If _szLayoutKey <> "" Then
            gvDtlList.RestoreLayoutFromRegistry(_szLayoutKey)
        End If

        gvDtlList.OptionsView.ColumnAutoWidth = False
        gvDtlList.OptionsView.EnableAppearanceEvenRow = True

        gvDtlList.OptionsView.ShowFooter = True
        gvDtlList.OptionsView.GroupFooterShowMode = GroupFooterShowMode.VisibleAlways
        gvDtlList.OptionsBehavior.Editable = False

    End Sub


    Private Sub InitListItem()
        ' Header list schema: a single UserName column. DisplayUser merges rows into it and
        ' inserts "(All)".
        Dim dtvAtt As New DataView(_dtHdr)

        _dtHdr.Columns.Add("UserName", Type.GetType("System.String"))

        dtvAtt.AllowNew = False

        ' Binding while AutoGenerateColumns is still at its default of True creates the UserName
        ' column. That column must exist for the header-text lookup two lines below.
        Me.dgLV.DataSource = dtvAtt
        Me.dgLV.AutoGenerateColumns = False

        Me.dgLV.Columns("UserName").HeaderText = mdGetLangString(Me.Name, "Name", "")

        Me.dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)

    End Sub

    ''' <summary>
    ''' Lists the users who punched at the branch within the chosen month and selects the first real
    ''' user. Callers then run RefreshDetail, because _bInit stays False here and so the selection
    ''' event is ignored.
    ''' </summary>
    Private Sub DisplayUser()
        Dim szSQL As String
        Dim ds = New DataSet
        ' The month window starts on day 1 at gdtTimeDayShift's time of day and ends at that same
        ' time one month later. With a 06:00 shift time, punches before 06:00 on day 1 belong to
        ' the previous month. Non-numeric combo text fails at the conversion.
        Dim dtStart = New DateTime(cbYear.Text, cbMonth.Text, 1, gdtTimeDayShift.Hour, gdtTimeDayShift.Minute, gdtTimeDayShift.Second)
        Dim dtEnd = dtStart.AddMonths(1)

        _bInit = False

        _dtHdr.BeginLoadData()
        _dtHdr.Clear()

        If gnBchid = 9999 Then
            ' With no branch picked, the method returns before querying.
            If IsNothing(sluBch.EditValue) Then Exit Sub
            ' Two result sets in one batch. Set 0 is the distinct user names in the window
            ' (BETWEEN includes both ends). Set 1 is the branch's count of fingerprint punches
            ' with no date limit.
            szSQL = " select UserName from VTmAttLog where tmattlogTime between " & mdSQLDateTime(dtStart, True) & " and " & mdSQLDateTime(dtEnd, True) & " and bchid=" & sluBch.EditValue & " group by UserName order by UserName "
            szSQL += " select count(*) from VTmAttLog where bchid=" & sluBch.EditValue & " and tmattlogPunchType=" & enumTmAttLogPunchType.TypeFingerPrint
        Else
            szSQL = " select UserName from VTmAttLog where tmattlogTime between " & mdSQLDateTime(dtStart, True) & " and " & mdSQLDateTime(dtEnd, True) & " and bchid=" & gnBchid & " group by UserName order by UserName "
            szSQL = szSQL & " select count(*) from VTmAttLog where bchid=" & gnBchid & " and tmattlogPunchType=" & enumTmAttLogPunchType.TypeFingerPrint
        End If

        mdSQLFillData(szSQL, ds, True, Nothing)
        ' Merge keeps only the UserName column that _dtHdr defines.
        _dtHdr.Merge(ds.Tables(0), False, MissingSchemaAction.Ignore)

        ' A branch with exactly one fingerprint punch still gives False, because the test is
        ' greater than one.
        _bFingerPrint = If(ds.Tables(1).Rows(0)(0) > 1, True, False)


        ' "(All)" is added only when there is at least one user, so an empty month leaves dgLV
        ' with no rows.
        If _dtHdr.Rows.Count > 0 Then
            Dim dr = _dtHdr.NewRow
            dr("UserName") = "(All)"
            _dtHdr.Rows.InsertAt(dr, 0)
        End If

        _dtHdr.EndLoadData()

        If dgLV.Rows.Count > 0 Then
            ' Row 1 is the first real user, because "(All)" sits at row 0.
            dgLV.CurrentCell = dgLV.Rows(1).Cells("UserName")
        Else
            ' With no users, the detail tables are emptied so the grids do not keep the previous
            ' month's data.
            _dtDtlList.Clear()
            _dtDtlFull.Clear()
        End If

        _bInit = True

    End Sub

    ''' <summary>
    ''' Writes one punch into the day row of the given user whose Day equals dtShiftTime.Day. Only
    ''' day-of-month is compared, because _dtDtlList holds one month, and separator rows with a null
    ''' Day are skipped. A later punch for the same slot overwrites the earlier one.
    ''' </summary>
    Private Sub AddDate(ByVal dtRef As DataTable,
                         ByVal dtShiftTime As DateTime,
                         ByVal tmAtt As DateTime, ByVal nField As String,
                         ByVal szUserName As String,
                         ByVal PunchType As enumTmAttLogPunchType)


        For cnt = 0 To dtRef.Rows.Count - 1
            If dtRef.Rows(cnt)("Day") Is DBNull.Value = False AndAlso
                dtRef.Rows(cnt)("Day") = dtShiftTime.Day AndAlso
                dtRef.Rows(cnt)("UserName") = szUserName Then
                dtRef.Rows(cnt)(nField) = tmAtt
                dtRef.Rows(cnt)(nField & "_Date") = tmAtt.Date
                ' The time is moved onto a fixed date, so the _Time column sorts and shows by time
                ' of day alone.
                dtRef.Rows(cnt)(nField & "_Time") = New DateTime(2000, 1, 1, tmAtt.Hour, tmAtt.Minute, tmAtt.Second)
                dtRef.Rows(cnt)(nField & "_Hour") = tmAtt.Hour
                dtRef.Rows(cnt)(nField & "_Min") = tmAtt.Minute
                dtRef.Rows(cnt)(nField & "_Type") = CInt(PunchType)
                ' The text form marks the punch method. For example, a password punch at 13:05
                ' shows as "01:05 PM *", and a customized punch gets " **".
                dtRef.Rows(cnt)(nField & "Str") = tmAtt.ToString("hh:mm tt")
                If PunchType = enumTmAttLogPunchType.TypePassword Then
                    dtRef.Rows(cnt)(nField & "Str") += " *"
                ElseIf PunchType = enumTmAttLogPunchType.TypeCustomize Then
                    dtRef.Rows(cnt)(nField & "Str") += " **"
                End If
                Exit For
            End If
        Next
    End Sub


    ''' <summary>
    ''' Puts a reason into the day row found by the same Day and UserName match as AddDate. LoadAtn
    ''' passes "Reasonout", which DataTable resolves to ReasonOut, because a column lookup falls
    ''' back to a case-insensitive match.
    ''' </summary>
    Private Sub AddReason(ByVal dtRef As DataTable, ByVal dtShiftTime As DateTime, ByVal tmAtt As DateTime, ByVal nField As String, ByVal szUserName As String, ByVal szReason As String)
        For cnt = 0 To dtRef.Rows.Count - 1
            If dtRef.Rows(cnt)("Day") Is DBNull.Value = False AndAlso
                dtRef.Rows(cnt)("Day") = dtShiftTime.Day AndAlso
                dtRef.Rows(cnt)("UserName") = szUserName Then
                dtRef.Rows(cnt)(nField) = szReason
                Exit For
            End If
        Next
    End Sub


    ''' <summary>
    ''' Looks up the user's full name in TUser and copies it to every dated row of that user. An
    ''' unknown user or a null name gives an empty string.
    ''' </summary>
    Private Sub AddFullName(ByVal dtRef As DataTable, ByVal szUserName As String)

        Dim ds = New DataSet
        mdSQLFillData(" select Top 1 * from TUser where usrName=N'" & mdSQLMkStr(szUserName) & "'" & vbNewLine, ds, True, Nothing)
        Dim szFullName As String
        If ds.Tables(0).Rows.Count = 0 OrElse ds.Tables(0).Rows(0)("usrFullName") Is DBNull.Value Then
            szFullName = ""
        Else
            szFullName = ds.Tables(0).Rows(0)("usrFullName")
        End If

        For cnt = 0 To dtRef.Rows.Count - 1
            If dtRef.Rows(cnt)("Day") Is DBNull.Value = False AndAlso
                dtRef.Rows(cnt)("UserName") = szUserName Then
                dtRef.Rows(cnt)("FullName") = szFullName
            End If
        Next

    End Sub

    ''' <summary>
    ''' Loads one user's punches for the month into _dtDtlList's day slots. Punches are grouped by
    ''' the day from clsCommon.DoDayShiftedTime, and the day's punch count picks the mapping. Two or
    ''' fewer: In goes to TimeIn and Out to TimeOut. Three or four: slots by order up to one break.
    ''' Five or more: up to two breaks, and punches after the sixth are ignored. Work time is then
    ''' computed for each summary row.
    ''' </summary>
    Private Sub LoadAtn(ByVal szUserName As String)
        Dim szSQL As String
        Dim ds = New DataSet
        Dim dtStart = New DateTime(cbYear.Text, cbMonth.Text, 1, gdtTimeDayShift.Hour, gdtTimeDayShift.Minute, gdtTimeDayShift.Second)
        Dim dtEnd = dtStart.AddMonths(1)

        If gnBchid = 9999 Then
            If IsNothing(sluBch.EditValue) Then Exit Sub
            ' Punches are ordered by time. The day-change test below relies on this, because it
            ' resets counters only when the day differs from the previous punch.
            szSQL = " select * from VTmAttLog where UserName=N'" & mdSQLMkStr(szUserName) & "' " & " and bchid=" & sluBch.EditValue & " and tmattlogTime between " & mdSQLDateTime(dtStart, True) & " and " & mdSQLDateTime(dtEnd, True) & " order by tmattlogTime " & vbNewLine
            szSQL = szSQL & " select * from TUser where usrName=N'" & mdSQLMkStr(szUserName) & "'" & vbNewLine
        Else
            szSQL = " select * from VTmAttLog where UserName=N'" & mdSQLMkStr(szUserName) & "' " & " and bchid=" & gnBchid & " and tmattlogTime between " & mdSQLDateTime(dtStart, True) & " and " & mdSQLDateTime(dtEnd, True) & " order by tmattlogTime " & vbNewLine
            szSQL = szSQL & " select * from TUser where usrName=N'" & mdSQLMkStr(szUserName) & "'" & vbNewLine
        End If

        mdSQLFillData(szSQL, ds, True, Nothing)

        ' Rows are appended to _dtDtlFull. In "(All)" mode each call adds another user's rows, and
        ' the loop below picks out this user's rows by UserName.
        _dtDtlFull.Merge(ds.Tables(0), False, MissingSchemaAction.Ignore)

        Dim PunchType As enumTmAttLogPunchType

        Dim szFullName As String
        If ds.Tables(1).Rows.Count = 0 OrElse ds.Tables(1).Rows(0)("usrFullName") Is DBNull.Value Then
            szFullName = ""
        Else
            szFullName = ds.Tables(1).Rows(0)("usrFullName")
        End If


        ' A sentinel that no punch day will match, so the first punch always starts a new day
        ' group.
        Dim dtDayPrevious = New DateTime(2000, 1, 1)

        Dim AttTime, AttDayOfFirst, AttDay As DateTime
        Dim nDayCntPrevious = 0
        Dim nTypeCnt As Integer = 0

        For dr = 0 To _dtDtlFull.Rows.Count - 1
            If _dtDtlFull.Rows(dr)("UserName") = szUserName Then
                AttTime = _dtDtlFull.Rows(dr)("tmattlogTime")

                AttDay = clsCommon.DoDayShiftedTime(AttTime)
                _dtDtlFull.Rows(dr)("FullName") = szFullName

                ' On each new day, the punch counter is reset and all of the user's punches are
                ' rescanned to count those on this day. Example: In 09:00, Out 12:00, In 13:00,
                ' Out 18:00 gives a count of 4.
                If dtDayPrevious.Year <> AttDay.Year Or
                    dtDayPrevious.Month <> AttDay.Month Or
                    dtDayPrevious.Day <> AttDay.Day Then
                    dtDayPrevious = AttDay
                    nDayCntPrevious = 0
                    nTypeCnt = 0

                    For drSub = 0 To _dtDtlFull.Rows.Count - 1
                        If _dtDtlFull.Rows(drSub)("UserName") = szUserName Then
                            AttDayOfFirst = clsCommon.DoDayShiftedTime(_dtDtlFull.Rows(drSub)("tmattlogTime"))

                            If AttDayOfFirst.Year = AttDay.Year And
                                AttDayOfFirst.Month = AttDay.Month And
                                AttDayOfFirst.Day = AttDay.Day Then
                                nDayCntPrevious += 1
                            End If
                        End If
                    Next
                End If
                PunchType = _dtDtlFull.Rows(dr)("tmattlogPunchType")

                ' With a count of two or fewer, each punch goes by its type alone. Two Ins on the
                ' same day both target TimeIn, and the later one wins.
                If nDayCntPrevious <= 2 Then
                    If _dtDtlFull.Rows(dr)("tmattLogType") = enumTmAttLogType.TypeClockIn Then
                        AddDate(_dtDtlList, AttDay, AttTime, "TimeIn", szUserName, PunchType)
                        AddReason(_dtDtlList, AttDay, AttTime, "ReasonIn", szUserName, _dtDtlFull.Rows(dr)("tmattlogReason"))
                    End If
                    If _dtDtlFull.Rows(dr)("tmattLogType") = enumTmAttLogType.TypeClockOut Then
                        AddDate(_dtDtlList, AttDay, AttTime, "TimeOut", szUserName, PunchType)
                        AddReason(_dtDtlList, AttDay, AttTime, "Reasonout", szUserName, _dtDtlFull.Rows(dr)("tmattlogReason"))
                    End If

                ElseIf nDayCntPrevious <= 4 Then
                    nTypeCnt += 1

                    If nTypeCnt = 1 Then
                        If _dtDtlFull.Rows(dr)("tmattLogType") = enumTmAttLogType.TypeClockIn Then
                            AddDate(_dtDtlList, AttDay, AttTime, "TimeIn", szUserName, PunchType)
                            AddReason(_dtDtlList, AttDay, AttTime, "ReasonIn", szUserName, _dtDtlFull.Rows(dr)("tmattlogReason"))
                        End If
                        If _dtDtlFull.Rows(dr)("tmattLogType") = enumTmAttLogType.TypeClockOut Then
                            AddDate(_dtDtlList, AttDay, AttTime, "TimeM1Out", szUserName, PunchType)
                            AddReason(_dtDtlList, AttDay, AttTime, "Reasonout", szUserName, _dtDtlFull.Rows(dr)("tmattlogReason"))
                        End If
                    End If
                    If nTypeCnt = 2 Then
                        If _dtDtlFull.Rows(dr)("tmattLogType") = enumTmAttLogType.TypeClockIn Then
                            AddDate(_dtDtlList, AttDay, AttTime, "TimeM1In", szUserName, PunchType)
                            AddReason(_dtDtlList, AttDay, AttTime, "ReasonIn", szUserName, _dtDtlFull.Rows(dr)("tmattlogReason"))
                        End If
                        If _dtDtlFull.Rows(dr)("tmattLogType") = enumTmAttLogType.TypeClockOut Then
                            AddDate(_dtDtlList, AttDay, AttTime, "TimeM1Out", szUserName, PunchType)
                            AddReason(_dtDtlList, AttDay, AttTime, "Reasonout", szUserName, _dtDtlFull.Rows(dr)("tmattlogReason"))
                        End If
                    End If
                    If nTypeCnt = 3 Then
                        If _dtDtlFull.Rows(dr)("tmattLogType") = enumTmAttLogType.TypeClockIn Then
                            AddDate(_dtDtlList, AttDay, AttTime, "TimeM1In", szUserName, PunchType)
                            AddReason(_dtDtlList, AttDay, AttTime, "ReasonIn", szUserName, _dtDtlFull.Rows(dr)("tmattlogReason"))
                        End If
                        If _dtDtlFull.Rows(dr)("tmattLogType") = enumTmAttLogType.TypeClockOut Then
                            AddDate(_dtDtlList, AttDay, AttTime, "TimeOut", szUserName, PunchType)
                            AddReason(_dtDtlList, AttDay, AttTime, "Reasonout", szUserName, _dtDtlFull.Rows(dr)("tmattlogReason"))
                        End If
                    End If
                    If nTypeCnt = 4 Then
                        If _dtDtlFull.Rows(dr)("tmattLogType") = enumTmAttLogType.TypeClockOut Then
                            AddDate(_dtDtlList, AttDay, AttTime, "TimeOut", szUserName, PunchType)
                            AddReason(_dtDtlList, AttDay, AttTime, "Reasonout", szUserName, _dtDtlFull.Rows(dr)("tmattlogReason"))
                        End If
                    End If
                Else
                    nTypeCnt += 1

                    If nTypeCnt = 1 Then
                        If _dtDtlFull.Rows(dr)("tmattLogType") = enumTmAttLogType.TypeClockIn Then
                            AddDate(_dtDtlList, AttDay, AttTime, "TimeIn", szUserName, PunchType)
                            AddReason(_dtDtlList, AttDay, AttTime, "ReasonIn", szUserName, _dtDtlFull.Rows(dr)("tmattlogReason"))
                        End If
                        If _dtDtlFull.Rows(dr)("tmattLogType") = enumTmAttLogType.TypeClockOut Then
                            AddDate(_dtDtlList, AttDay, AttTime, "TimeM1Out", szUserName, PunchType)
                            AddReason(_dtDtlList, AttDay, AttTime, "Reasonout", szUserName, _dtDtlFull.Rows(dr)("tmattlogReason"))
                        End If
                    End If
                    If nTypeCnt = 2 Then
                        If _dtDtlFull.Rows(dr)("tmattLogType") = enumTmAttLogType.TypeClockIn Then
                            AddDate(_dtDtlList, AttDay, AttTime, "TimeM1In", szUserName, PunchType)
                            AddReason(_dtDtlList, AttDay, AttTime, "ReasonIn", szUserName, _dtDtlFull.Rows(dr)("tmattlogReason"))
                        End If
                        If _dtDtlFull.Rows(dr)("tmattLogType") = enumTmAttLogType.TypeClockOut Then
                            AddDate(_dtDtlList, AttDay, AttTime, "TimeM1Out", szUserName, PunchType)
                            AddReason(_dtDtlList, AttDay, AttTime, "Reasonout", szUserName, _dtDtlFull.Rows(dr)("tmattlogReason"))
                        End If
                    End If
                    If nTypeCnt = 3 Then
                        If _dtDtlFull.Rows(dr)("tmattLogType") = enumTmAttLogType.TypeClockIn Then
                            AddDate(_dtDtlList, AttDay, AttTime, "TimeM1In", szUserName, PunchType)
                            AddReason(_dtDtlList, AttDay, AttTime, "ReasonIn", szUserName, _dtDtlFull.Rows(dr)("tmattlogReason"))
                        End If
                        If _dtDtlFull.Rows(dr)("tmattLogType") = enumTmAttLogType.TypeClockOut Then
                            AddDate(_dtDtlList, AttDay, AttTime, "TimeM2Out", szUserName, PunchType)
                            AddReason(_dtDtlList, AttDay, AttTime, "Reasonout", szUserName, _dtDtlFull.Rows(dr)("tmattlogReason"))
                        End If
                    End If
                    If nTypeCnt = 4 Then
                        If _dtDtlFull.Rows(dr)("tmattLogType") = enumTmAttLogType.TypeClockIn Then
                            AddDate(_dtDtlList, AttDay, AttTime, "TimeM2In", szUserName, PunchType)
                            AddReason(_dtDtlList, AttDay, AttTime, "ReasonIn", szUserName, _dtDtlFull.Rows(dr)("tmattlogReason"))
                        End If
                        If _dtDtlFull.Rows(dr)("tmattLogType") = enumTmAttLogType.TypeClockOut Then
                            AddDate(_dtDtlList, AttDay, AttTime, "TimeM2Out", szUserName, PunchType)
                            AddReason(_dtDtlList, AttDay, AttTime, "Reasonout", szUserName, _dtDtlFull.Rows(dr)("tmattlogReason"))
                        End If
                    End If
                    If nTypeCnt = 5 Then
                        If _dtDtlFull.Rows(dr)("tmattLogType") = enumTmAttLogType.TypeClockIn Then
                            AddDate(_dtDtlList, AttDay, AttTime, "TimeM2In", szUserName, PunchType)
                            AddReason(_dtDtlList, AttDay, AttTime, "ReasonIn", szUserName, _dtDtlFull.Rows(dr)("tmattlogReason"))
                        End If
                        If _dtDtlFull.Rows(dr)("tmattLogType") = enumTmAttLogType.TypeClockOut Then
                            AddDate(_dtDtlList, AttDay, AttTime, "TimeOut", szUserName, PunchType)
                            AddReason(_dtDtlList, AttDay, AttTime, "Reasonout", szUserName, _dtDtlFull.Rows(dr)("tmattlogReason"))
                        End If
                    End If
                    If nTypeCnt = 6 Then
                        If _dtDtlFull.Rows(dr)("tmattLogType") = enumTmAttLogType.TypeClockOut Then
                            AddDate(_dtDtlList, AttDay, AttTime, "TimeOut", szUserName, PunchType)
                            AddReason(_dtDtlList, AttDay, AttTime, "Reasonout", szUserName, _dtDtlFull.Rows(dr)("tmattlogReason"))
                        End If
                    End If
                End If

            End If
        Next

        ' This loop covers every summary row, including those of users loaded earlier in "(All)"
        ' mode. Work time is TimeOut minus TimeIn, less each break whose two ends are both set. In
        ' the four-punch example: 9:00 minus 1:00 gives 8:00.
        For c = 0 To _dtDtlList.Rows.Count - 1
            If Not _dtDtlList.Rows(c)("TimeIn") Is DBNull.Value And
                Not _dtDtlList.Rows(c)("TimeOut") Is DBNull.Value Then
                Dim ts = CDate(_dtDtlList.Rows(c)("TimeOut")) - CDate(_dtDtlList.Rows(c)("TimeIn"))
                If Not _dtDtlList.Rows(c)("TimeM1In") Is DBNull.Value And
                        Not _dtDtlList.Rows(c)("TimeM1Out") Is DBNull.Value Then
                    ts -= CDate(_dtDtlList.Rows(c)("TimeM1In")) - CDate(_dtDtlList.Rows(c)("TimeM1Out"))
                End If
                If Not _dtDtlList.Rows(c)("TimeM2In") Is DBNull.Value And
                        Not _dtDtlList.Rows(c)("TimeM2Out") Is DBNull.Value Then
                    ts -= CDate(_dtDtlList.Rows(c)("TimeM2In")) - CDate(_dtDtlList.Rows(c)("TimeM2Out"))
                End If

                ' Cuts the seconds and milliseconds, so 8:00:45.5 becomes 8:00.
                ts = ts.Subtract(TimeSpan.FromMilliseconds(ts.Milliseconds))
                ts = ts.Subtract(TimeSpan.FromSeconds(ts.Seconds))

                If _nRefHour > 0 Then _dtDtlList.Rows(c)("RefHour") = TimeSpan.FromMinutes(_nRefHour)
                ' The text form is not zero-padded, so 8 hours 5 minutes becomes "8:5".
                _dtDtlList.Rows(c)("WorkHour") = ts.Hours & ":" & ts.Minutes
                _dtDtlList.Rows(c)("WorkHourInTime") = ts
                ' TotalHours after the cut above, so 7:30 is stored as 7.5.
                _dtDtlList.Rows(c)("WorkHourInDecimal") = ts.TotalHours

                ' Diff is worked time minus reference time. With a RefHour of 480, a 7:30 day
                ' gives -00:30.
                If _nRefHour > 0 Then _dtDtlList.Rows(c)("Diff") = ts.Subtract(_dtDtlList.Rows(c)("RefHour"))

            End If
        Next


    End Sub


    ''' <summary>
    ''' Rebuilds both detail tables for the selected user, or for every listed user when "(All)" is
    ''' selected. Then it labels each punch In, Out or Error and fills Hours. The grids are unbound
    ''' while the tables are cleared and refilled, and bound again at the end.
    ''' </summary>
    Private Sub RefreshDetail()
        Dim ds As New DataSet
        ' With no selection, nothing is cleared or reloaded.
        If dgLV.SelectedCells.Count = 0 Then Exit Sub

        Dim szUserName As String = dgLV.Rows(dgLV.SelectedCells(0).RowIndex).Cells("UserName").Value
        Dim dr As DataRow
        Dim AttDay As DateTime
        Dim szState As String
        Dim dtIn As DateTime

        Me.gcDtlList.DataSource = Nothing
        Me.gcDtlFull.DataSource = Nothing

        _dtDtlList.Clear()
        _dtDtlFull.Clear()


        If szUserName = "(All)" Then
            ' Starts at index 1 to skip the "(All)" row. The inner test would also skip it.
            For c = 1 To _dtHdr.Rows.Count - 1
                If _dtHdr.Rows(c)("UserName") = "(All)" Then
                Else
                    ' Day rows run from the 1st until the date wraps to the next 1st, so a 30-day
                    ' month gives 30 rows. These are plain calendar days, and LoadAtn matches its
                    ' shifted punch days to them by day number.
                    AttDay = New DateTime(cbYear.Text, cbMonth.Text, 1)
                    Do
                        dr = _dtDtlList.NewRow
                        dr("Date") = AttDay
                        dr("Day") = AttDay.Day
                        dr("DOW") = AttDay.ToString("ddd")
                        dr("UserName") = _dtHdr.Rows(c)("UserName")
                        _dtDtlList.Rows.Add(dr)
                        AttDay = AttDay.AddDays(1)
                    Loop While AttDay.Day <> 1

                    ' An empty separator row after each user's days. AddDate, AddReason and
                    ' AddFullName skip it because its Day is null.
                    dr = _dtDtlList.NewRow
                    _dtDtlList.Rows.Add(dr)
                    AddFullName(_dtDtlList, _dtHdr.Rows(c)("UserName"))

                    LoadAtn(_dtHdr.Rows(c)("UserName"))
                End If
            Next
        Else
            AttDay = New DateTime(cbYear.Text, cbMonth.Text, 1)
            Do
                dr = _dtDtlList.NewRow
                dr("Date") = AttDay
                dr("Day") = AttDay.Day
                dr("DOW") = AttDay.ToString("ddd")
                dr("UserName") = szUserName
                _dtDtlList.Rows.Add(dr)
                AttDay = AttDay.AddDays(1)
            Loop While AttDay.Day <> 1

            AddFullName(_dtDtlList, szUserName)

            LoadAtn(szUserName)
        End If


        ' An Out gets the hours since the most recent In of the same user seen before it in table
        ' order. Example: In 09:00, Out 12:30 gives 3.5. An Out with no pending In keeps Hours empty.
        For c = 0 To _dtDtlFull.Rows.Count - 1
            If c > 0 AndAlso _dtDtlFull.Rows(c)("UserName") <> _dtDtlFull.Rows(c - 1)("UserName") Then dtIn = Nothing
            If _dtDtlFull.Rows(c)("tmattLogType") = enumTmAttLogType.TypeClockIn Then
                szState = "In"
                dtIn = _dtDtlFull.Rows(c)("tmattlogTime")
            ElseIf _dtDtlFull.Rows(c)("tmattLogType") = enumTmAttLogType.TypeClockOut Then
                szState = "Out"
                ' A DateTime compared to Nothing is compared to DateTime.MinValue. This test
                ' therefore means an In is still waiting.
                If dtIn <> Nothing Then
                    _dtDtlFull.Rows(c)("Hours") = (CDate(_dtDtlFull.Rows(c)("tmattlogTime")) - dtIn).TotalHours
                    dtIn = Nothing
                End If
            Else
                ' A log type that is neither clock-in nor clock-out is labeled "Error" and never
                ' closes a pair.
                szState = "Error"
            End If
            _dtDtlFull.Rows(c)("Type") = szState
        Next

        ' Bound to the tables themselves, which replaces the DataViews set during initialization.
        Me.gcDtlList.DataSource = _dtDtlList
        Me.gcDtlFull.DataSource = _dtDtlFull

    End Sub

    Private Sub dgLV_SelectionChanged(sender As Object, e As EventArgs) Handles dgLV.SelectionChanged
        ' Ignored during setup and while DisplayUser rebuilds the list. mdWait brackets the
        ' reload.
        If _bInit = False Then Exit Sub

        mdWait(True)

        RefreshDetail()

        mdWait(False)
    End Sub

    Private Sub ckShowDetail_CheckedChanged(sender As Object, e As EventArgs) Handles ckShowDetail.CheckedChanged
        ' Only one detail grid shows at a time. Delete is enabled only with the raw log, because
        ' btDel reads the row id from gvDtlFull.
        If ckShowDetail.Checked Then
            Me.gcDtlFull.Show()
            Me.gcDtlList.Hide()
            btDel.Enabled = True
        Else
            Me.gcDtlFull.Hide()
            Me.gcDtlList.Show()
            btDel.Enabled = False
        End If
    End Sub

    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        ' DisplayUser leaves _bInit False while it selects the first user, so the detail reload is
        ' called here.
        DisplayUser()
        RefreshDetail()
    End Sub

    Private Sub btExpCSV_Click(sender As Object, e As EventArgs) Handles btExpCSV.Click
        ' Exports the grid that is showing, and does nothing when that grid's table is empty.
        If (ckShowDetail.Checked) Then
            If _dtDtlFull.Rows.Count = 0 Then Exit Sub
        Else
            If _dtDtlList.Rows.Count = 0 Then Exit Sub
        End If

        Dim SFD As New SaveFileDialog

        If (cbExport.Text = "CSV") Then
            SFD.RestoreDirectory = False
            SFD.DefaultExt = "*.csv"
            SFD.Filter = "CSV File|*.csv"
            ' Cancel leaves no file. Any other result exports to the chosen name.
            If SFD.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                If (ckShowDetail.Checked) Then
                    gcDtlFull.ExportToCsv(SFD.FileName)
                Else
                    gcDtlList.ExportToCsv(SFD.FileName)
                End If
            End If
        ElseIf (cbExport.Text = "PDF") Then
            SFD.RestoreDirectory = False
            SFD.DefaultExt = "*.PDF"
            SFD.Filter = "PDF File|*.PDF"
            If SFD.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                If (ckShowDetail.Checked) Then
                    gcDtlFull.ExportToPdf(SFD.FileName)
                Else
                    gcDtlList.ExportToPdf(SFD.FileName)
                End If
            End If
        ElseIf (cbExport.Text = "Text") Then
            SFD.RestoreDirectory = False
            SFD.DefaultExt = "*.TXT"
            SFD.Filter = "TXT File|*.TXT"
            If SFD.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                If (ckShowDetail.Checked) Then
                    gcDtlFull.ExportToText(SFD.FileName)
                Else
                    gcDtlList.ExportToText(SFD.FileName)
                End If
            End If
        ElseIf (cbExport.Text = "XLS") Then
            SFD.RestoreDirectory = False
            SFD.DefaultExt = "*.XLS"
            SFD.Filter = "XLS File|*.XLS"
            If SFD.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                ' The CustomizeCell handler carries the password and customized punch colors into
                ' the spreadsheet cells.
                Dim opt = New XlsExportOptionsEx
                AddHandler opt.CustomizeCell, AddressOf opt_CustomizeCell
                If (ckShowDetail.Checked) Then
                    gcDtlFull.ExportToXls(SFD.FileName, opt)
                Else
                    gcDtlList.ExportToXls(SFD.FileName, opt)
                End If
            End If

        ElseIf (cbExport.Text = "XLSX") Then
            SFD.RestoreDirectory = False
            SFD.DefaultExt = "*.XLSX"
            SFD.Filter = "XLSX File|*.XLSX"
            If SFD.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                Dim opt = New XlsxExportOptionsEx

                AddHandler opt.CustomizeCell, AddressOf opt_CustomizeCell

                If (ckShowDetail.Checked) Then
                    gcDtlFull.ExportToXlsx(SFD.FileName, opt)
                Else
                    gcDtlList.ExportToXlsx(SFD.FileName, opt)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the punch entry dialog with the current time and the selected user ("(All)" becomes
    ''' blank). A successful save runs the search again to reload.
    ''' </summary>
    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click

        Dim dlg = New dlgTmAttInfo
        dlg._dateDateTime = Now

        If dgLV.CurrentRow Is Nothing Then
            dlg._szUser = ""
        Else
            dlg._szUser = dgLV.CurrentRow.Cells("UserName").Value
            If dlg._szUser = "(All)" Then dlg._szUser = ""
        End If

        If dlg.ShowDialog(Me) = DialogResult.OK Then
            btSch.PerformClick()
        End If

    End Sub

    Private Sub btDel_Click(sender As Object, e As EventArgs) Handles btDel.Click

        If ckShowDetail.Checked = False Then Exit Sub
        ' Works only in the raw-log view, because the row id comes from gvDtlFull.
        Dim nSelectedRows As Integer = gvDtlFull.SelectedRowsCount

        If (nSelectedRows = 0) Then
            Return
        End If

        Dim rows() As Integer = gvDtlFull.GetSelectedRows()

        ' Only the first selected row is deleted, even when several are selected.
        Dim tmattlogid As Integer = gvDtlFull.GetDataRow(rows(0))("tmattlogid")


        If (MsgBox(mdGetLangString("Global", "AreYouSureToDeleteThisRecord", ""), MsgBoxStyle.Information Or MsgBoxStyle.YesNo)) = MsgBoxResult.No Then
            Return
        End If

        Dim szSQL As String = ""

        Dim dt As New DataTable

        szSQL = "delete TTmAttLog where tmattlogid= " & tmattlogid

        ' After the delete, the search runs again to reload. A failure is logged rather than
        ' shown, and the grids keep their current data.
        Try
            mdSQLFillData(szSQL, dt, True, Nothing)
            btSch.PerformClick()
        Catch ex As Exception
            clsCommon.LogException("DoTimeAtt Fill Data", ex, "")
        End Try

    End Sub

    Private Sub gvDtlList_RowCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles gvDtlList.RowCellStyle
        ' Colors summary cells by the punch method of their slot.
        ColorizeCell(e.Column.FieldName, e.RowHandle, e.Appearance)
    End Sub

    ''' <summary>
    ''' Finds a Time column's slot type column from the part before the first underscore. For
    ''' example, "TimeM1In_Hour" reads "TimeM1In_Type" and "TimeOut" reads "TimeOut_Type". Password
    ''' punches get light blue and customized punches get lemon. Other columns, and slots with no
    ''' punch, are left unchanged.
    ''' </summary>
    Private Sub ColorizeCell(ByVal fieldName As String, ByVal rowHandle As Integer, ByVal appearanceObject As Object)
        If Not fieldName Like "Time*" Then Exit Sub

        Dim fieldTypeName As String = fieldName
        If fieldTypeName.Contains("_") Then fieldTypeName = fieldTypeName.Split("_")(0)
        fieldTypeName = fieldTypeName & "_Type"
        Dim dataRowItem As DataRow = gvDtlList.GetDataRow(rowHandle)

        If dataRowItem(fieldTypeName) Is DBNull.Value Then Exit Sub

        ' The same method serves on-screen styling (AppearanceObject) and spreadsheet export
        ' (XlFormattingObject). Whichever cast succeeds gets the color.
        Dim appearance = TryCast(appearanceObject, DevExpress.Utils.AppearanceObject)
        If appearance IsNot Nothing Then
            If dataRowItem(fieldTypeName) = enumTmAttLogPunchType.TypePassword Then
                appearance.BackColor = Color.LightBlue
            ElseIf (dataRowItem(fieldTypeName) = enumTmAttLogPunchType.TypeCustomize) Then
                appearance.BackColor = Color.LemonChiffon
            End If

        Else
            Dim xlf = TryCast(appearanceObject, DevExpress.Export.XlFormattingObject)
            If xlf IsNot Nothing Then
                If dataRowItem(fieldTypeName) = enumTmAttLogPunchType.TypePassword Then
                    xlf.BackColor = Color.LightBlue
                ElseIf (dataRowItem(fieldTypeName) = enumTmAttLogPunchType.TypeCustomize) Then
                    xlf.BackColor = Color.LemonChiffon

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Export cells go through the same coloring. Setting Handled applies the formatting to the
    ''' cell. When the raw log is exported, none of its field names begin with "Time", so
    ''' ColorizeCell returns early.
    ''' </summary>
    Private Sub opt_CustomizeCell(ByVal e As DevExpress.Export.CustomizeCellEventArgs)
        ColorizeCell(e.ColumnFieldName, e.RowHandle, e.Formatting)
        e.Handled = True
    End Sub
End Class
