' Lets the user search time-attendance log rows from VTmAttLog for a date range, optionally
' narrowed by branch and user name, and show them in a grid that can be exported or sent to a
' report. Load sets up the branch picker, then InitList builds _dtList and the grid columns, and
' InitVal fills the staff list, date pickers and export formats. Each search rebuilds a WHERE
' clause, refills the same _dtList and lets LVRefresh turn numeric codes into labels.
' ReportDataSet wraps a copy of those rows for printing or designing. _gcClass is created in
' InitList and disposed when the form closes.
Option Explicit On
Option Strict Off

Imports System.Data.SqlClient
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI

Public Class frmTimeAttListByName
    Const USE_LOCAL_CONN_ONLY As Boolean = True

    ''' <summary>
    ''' Starts with only the two label columns; each search adds the view's columns and rows to this
    ''' same instance, so the grid binding made on the first search stays valid.
    ''' </summary>
    Dim _dtList As DataTable
    Dim _gcClass As clsGcClass

    ''' <summary>
    ''' Setting the field to Nothing after disposing means a second close event cannot dispose it
    ''' twice.
    ''' </summary>
    Private Sub frmTimeAttListByName_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If

    End Sub

    Private Sub frmTimeAttListByName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mdUtil.mdEventLogging(Me, True)
        Call mdTools.mdChgCulture(Me, GetType(frmTimeAttListByName))

        ' Only when gnBchid is 9999 can the user choose a branch; otherwise the picker is hidden
        ' and DoSch_TransAll always filters on gnBchid itself.
        If gnBchid = 9999 Then
            Dim dsAllBch As New DataSet
            mdSqlComm.mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; ", dsAllBch, False, Nothing)

            ' Inserts a sentinel row with id -1 at index 0; selecting it (the default set below)
            ' makes DoSch_TransAll add no branch condition.
            Dim drow As DataRow = dsAllBch.Tables(0).NewRow
            drow("bchinfoid") = -1
            drow("bchinfoCode") = "(ALL)"
            drow("bchinfoName") = "(ALL)"
            dsAllBch.Tables(0).Rows.InsertAt(drow, 0)

            sluBch.Properties.DataSource = dsAllBch.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"

            Call clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            Call clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            sluBch.EditValue = -1
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If

        InitList()

        ' Each flag is tested with a bitwise And, and Option Strict Off turns a nonzero result
        ' into True; for example, a level holding only the manage bit gives 0 for the design test,
        ' so the design button is hidden.
        btReportManage.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport
        btReportDesign.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport
        lbExport.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport
        cbExport.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport
        btExport.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport

    End Sub
    ''' <summary>
    ''' Builds the report data in a fixed order: table 0 is TCompany plus the current server time
    ''' and the logged-on user, table 1 is a copy of the search rows named TimeAttList, then a
    ''' one-row ReportInfo table. Renaming by index assumes the company query returns exactly one
    ''' table.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim rptDs As New DataSet

        mdSqlComm.mdSQLFillData("" &
                                " Select *, GETDATE() as Now, '" & mdDBUtil.mdSQLMkStr(glUsrName) & "' as UserLogon from TCompany ; " & vbCrLf,
                                rptDs, True, Nothing)

        rptDs.Tables(0).TableName = "TCompany"


        ' A copy is passed so the report never shares row objects with the grid's table.
        rptDs.Tables.Add(_dtList.Copy)
        rptDs.Tables(1).TableName = "TimeAttList"

        rptDs.Tables.Add("ReportInfo")
        rptDs.Tables("ReportInfo").Columns.Add("ReportName")
        rptDs.Tables("ReportInfo").Columns.Add("SearchingDate")

        Dim rptInfo As DataRow = rptDs.Tables("ReportInfo").NewRow
        rptInfo("ReportName") = "Time Attendance Report"
        ' Shows the picker values as entered, in day/month/year form, even though the query's
        ' upper bound is one day later.
        rptInfo("SearchingDate") = "From Date " & Format(dpFrom.Value, "dd/MM/yyyy") & " To " & Format(dpTo.Value, "dd/MM/yyyy")
        rptDs.Tables("ReportInfo").Rows.Add(rptInfo)

        Return rptDs
    End Function
    Private Sub btReportDesign_Click(sender As Object, e As System.EventArgs) Handles btReportDesign.Click

        ' Designing needs only the schema, so it is allowed with zero rows, unlike printing below.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Return
        End If

        Dim rptCls As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptTimeAttListByName, 0)

        ' Run is called only when the user confirms a layout in the selection dialog.
        If rptCls.SelectReportid(dlgRptSelect.enumAction.Design) = True Then
            rptCls.Run(ReportDataSet)
        End If

    End Sub

    Private Sub btReportPrint_Click(sender As Object, e As System.EventArgs) Handles btReportPrint.Click

        If _dtList.Rows.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Return
        End If

        Dim rptCls As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptTimeAttListByName, 0)
        If rptCls.SelectReportid(dlgRptSelect.enumAction.Print) = True Then
            Dim x As XtraReport = rptCls.LoadRpt
            ' The data set is rebuilt on every print, so the preview reflects the latest search.
            x.DataSource = ReportDataSet()
            x.ShowPreview()
        End If
    End Sub
    ''' <summary>
    ''' Sets the printer to the first installed one; with no printers installed the index lookup
    ''' throws. It has no Handles clause, so it runs only where attached as a handler.
    ''' </summary>
    Private Sub printingSystem_StartPrint(ByVal sender As Object, _
  ByVal e As DevExpress.XtraPrinting.PrintDocumentEventArgs)

        e.PrintDocument.PrinterSettings.PrinterName = _
        Drawing.Printing.PrinterSettings.InstalledPrinters(0)
    End Sub
    Private Sub btReportManage_Click(sender As Object, e As System.EventArgs) Handles btReportManage.Click

        ' The manage dialog opens only when at least one stored layout exists for this report
        ' type; otherwise the click does nothing.
        Dim dsRm As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptTimeAttListByName)
        If dsRm.Tables("TXmlSto").Rows.Count > 0 Then
            Dim frm As New dlgRptSelect
            frm._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptTimeAttListByName
            frm._dsXmlSto = dsRm
            frm._Action = dlgRptSelect.enumAction.Manage
            frm.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' The two label columns are added before any query so the grid can show them; the fill in
    ''' DoSch_TransAll then adds the view's own columns next to them.
    ''' </summary>
    Public Sub InitList()

        _dtList = New DataTable
        _dtList.Columns.Add("tmattLogTypeStr", Type.GetType("System.String"))
        _dtList.Columns.Add("tmattlogPunchTypeStr", Type.GetType("System.String"))

        Dim col As DevExpress.XtraGrid.Columns.GridColumn

        col = gvList.Columns.AddField("tmattLogTypeStr")
        col.FieldName = "tmattLogTypeStr"
        col.Caption = "Type"
        col.Visible = True

        col = gvList.Columns.AddField("tmattlogPunchTypeStr")
        col.FieldName = "tmattlogPunchTypeStr"
        col.Caption = "Punch Type"
        col.Visible = True

        _gcClass = New clsGcClass(gcList, Name, "VTmAttLog", "", "")


        InitVal()

    End Sub
    Private Sub InitVal()
        Dim dtUsr As New DataTable
        ' "(ALL)" is added first so index 0, selected below, means no user filter in
        ' DoSch_TransAll, which compares against this exact text.
        mdSqlComm.mdSQLFillData(" SELECT distinct usrName from TUser where usrName <>'Admin' ", dtUsr, False, Nothing)
        cbStaff.Properties.Items.Add("(ALL)")
        For i As Integer = 0 To dtUsr.Rows.Count - 1
            cbStaff.Properties.Items.Add(dtUsr(i).Item("usrName"))
        Next

        cbStaff.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        cbStaff.SelectedIndex = 0

        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"

        ' The range defaults to the first day of the current month through the current moment.
        Dim dtFrom As Date = DateSerial(Now.Year, Now.Month, 1)
        dpFrom.Value = dtFrom
        dpTo.Value = Now


        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
    End Sub
    ''' <summary>
    ''' Reads the numeric type and punch-type columns that the fill adds, and writes their text
    ''' labels; a code matching neither case leaves the label cell unchanged (empty for new rows).
    ''' </summary>
    Private Sub LVRefresh()

        For i As Integer = 0 To _dtList.Rows.Count - 1

            If _dtList(i).Item("tmattlogPunchType") = enumTmAttLogPunchType.TypePassword Then
                _dtList(i).Item("tmattlogPunchTypeStr") = "Password"
            ElseIf _dtList(i).Item("tmattlogPunchType") = enumTmAttLogPunchType.TypeFingerPrint Then
                _dtList(i).Item("tmattlogPunchTypeStr") = "Finger Print"
            End If

            If _dtList(i).Item("tmattLogType") = enumTmAttLogType.TypeClockIn Then
                _dtList(i).Item("tmattLogTypeStr") = "Clock In"
            ElseIf _dtList(i).Item("tmattLogType") = enumTmAttLogType.TypeClockOut Then
                _dtList(i).Item("tmattLogTypeStr") = "Clock Out"
            End If

        Next

    End Sub
    Private Sub DoSch_TransAll()
        Dim strCon As String = ""

        ' The upper bound is one day after the To picker's value so rows logged on the chosen end
        ' day are included; BETWEEN is inclusive at both ends.
        strCon = strCon & " tmattlogTime BETWEEN " & mdDBUtil.mdSQLDateTime(dpFrom.Value, False) & " AND " & mdDBUtil.mdSQLDateTime(dpTo.Value.AddDays(1), False)

        If gnBchid = 9999 Then
            If sluBch.EditValue <> -1 Then
                ' The date condition always makes strCon non-empty at this point, so each of these
                ' checks prefixes AND.
                If strCon <> "" Then
                    strCon = strCon & " AND "
                End If
                strCon = strCon + "VTmAttLog.bchid=" & sluBch.EditValue
            End If
        Else
            If strCon <> "" Then
                strCon = strCon & " AND "
            End If
            strCon = strCon + "VTmAttLog.bchid=" & gnBchid
        End If

        If cbStaff.EditValue <> "(ALL)" Then
            If strCon <> "" Then
                strCon = strCon & " AND "
            End If
            ' Single quotes in the user name are doubled so the value stays one SQL string
            ' literal.
            strCon = strCon + "UserName='" & Replace(CStr(cbStaff.EditValue), "'", "''") & "'"
        End If

        ' The left join adds usrFullName, matched on both user name and branch; log rows without a
        ' matching user still appear, with a null full name. Rows come sorted by user, then time.
        Dim strSql As String = String.Format(
            " select VTmAttLog.*,TUser.usrFullName from VTmAttLog " & vbCrLf &
            " Left Join TUser On VTmAttLog.UserName=TUser.usrName AND VTmAttLog.bchid=TUser.bchid " & vbCrLf &
            "where {0} Order by UserName, tmattlogTime " & vbCrLf,
            strCon)

        mdUtil.mdWait(True)
        ' Clear drops rows but keeps columns, so the grid's bound table is refilled in place;
        ' DataSource is assigned only the first time.
        _dtList.Clear()
        Call mdSqlComm.mdSQLFillData(strSql, _dtList, True, Nothing)

        LVRefresh()

        If gcList.DataSource Is Nothing Then gcList.DataSource = _dtList

        mdUtil.mdWait(False)

    End Sub
    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        DoSch_TransAll()
    End Sub

    ''' <summary>
    ''' Exports what the grid shows, not _dtList directly. Nothing happens when there are no rows,
    ''' when no format is chosen, or when the save dialog is cancelled.
    ''' </summary>
    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        Dim exportFilePath As String
        If _dtList.Rows.Count <> 0 Then
            Dim saveFileDialog = New SaveFileDialog()
            If cbExport.Text = "CSV" Then
                saveFileDialog.RestoreDirectory = False
                saveFileDialog.DefaultExt = "*.csv"
                saveFileDialog.Filter = "CSV File|*.csv"
                If saveFileDialog.ShowDialog(Owner) <> DialogResult.Cancel Then
                    exportFilePath = saveFileDialog.FileName
                    gcList.ExportToCsv(exportFilePath)
                End If
            ElseIf cbExport.Text = "PDF" Then
                saveFileDialog.RestoreDirectory = False
                saveFileDialog.DefaultExt = "*.PDF"
                saveFileDialog.Filter = "PDF File|*.PDF"
                If saveFileDialog.ShowDialog(Owner) <> DialogResult.Cancel Then
                    exportFilePath = saveFileDialog.FileName
                    gcList.ExportToPdf(exportFilePath)
                End If
            ElseIf cbExport.Text = "Text" Then
                saveFileDialog.RestoreDirectory = False
                saveFileDialog.DefaultExt = "*.TXT"
                saveFileDialog.Filter = "TXT File|*.TXT"
                If saveFileDialog.ShowDialog(Owner) <> DialogResult.Cancel Then
                    exportFilePath = saveFileDialog.FileName
                    gcList.ExportToText(exportFilePath)
                End If
            ElseIf cbExport.Text = "XLS" Then
                saveFileDialog.RestoreDirectory = False
                saveFileDialog.DefaultExt = "*.XLS"
                saveFileDialog.Filter = "XLS File|*.XLS"
                If saveFileDialog.ShowDialog(Owner) <> DialogResult.Cancel Then
                    exportFilePath = saveFileDialog.FileName
                    gcList.ExportToXls(exportFilePath)
                End If
            ElseIf cbExport.Text = "XLSX" Then
                saveFileDialog.RestoreDirectory = False
                saveFileDialog.DefaultExt = "*.XLSX"
                saveFileDialog.Filter = "XLSX File|*.XLSX"
                If saveFileDialog.ShowDialog(Owner) <> DialogResult.Cancel Then
                    exportFilePath = saveFileDialog.FileName
                    gcList.ExportToXlsx(exportFilePath)
                End If
            End If
        End If

    End Sub


End Class
