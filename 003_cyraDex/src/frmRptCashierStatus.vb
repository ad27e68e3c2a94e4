' Lists cashier drawer sessions. Each opening record (type 1) is paired with the closing record
' (type 2) that has the same batch, machine and branch, and the pairs are shown in a grid. Load
' builds the branch picker, the _dtList schema, the grid columns and the default values. The
' search button refills _dtList through DoSch_TransAll, and the grid, export, print and designer
' all read that same table. ReportDataSet packages a copy of _dtList with company and header
' tables for clsRptDesigner. The current-status checkbox switches between showing only open
' sessions and filtering by date range and search text.
Option Strict Off
Option Explicit On

Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting

Public Class frmRptCashierStatus

    ''' <summary>
    ''' The grid's data source. It is created with a fixed schema in InitList, then cleared and
    ''' merged by every search, so the instance bound to gcList never changes.
    ''' </summary>
    Private _dtList As DataTable

    Private _gcClass As clsGcClass

    ''' <summary>
    ''' Disposes _gcClass when the form closes and clears the field, so a second close does not
    ''' dispose it twice.
    ''' </summary>
    Private Sub frmRptCashierStatus_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The order matters here: InitList creates _dtList and the grid columns before anything reads
    ''' them. Calling the checkbox handler with Nothing arguments then syncs the enabled state of
    ''' the date and search controls to the checkbox's initial value.
    ''' </summary>
    Private Sub frmRptCashierStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        Call mdTools.mdChgCulture(Me, GetType(frmRptCashierStatus))

        ' The branch picker appears only when gnBchid is 9999. For any other value the picker is
        ' hidden and DoSch_TransAll always filters on gnBchid itself.
        If gnBchid = 9999 Then
            Dim ds As New DataSet
            mdSqlComm.mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; ", ds, False, Nothing)
            If True Then
                Dim dr As DataRow
                ' Adds a synthetic "(All)" row with id -1 at index 0. DoSch_TransAll treats -1 as
                ' "no branch condition".
                dr = ds.Tables(0).NewRow
                dr.Item("bchinfoid") = -1
                dr.Item("bchinfoCode") = "(All)"
                dr.Item("bchinfoName") = "(All)"
                ds.Tables(0).Rows.InsertAt(dr, 0)

                Me.sluBch.Properties.DataSource = ds.Tables(0)
                Me.sluBch.Properties.ValueMember = "bchinfoid"
                Me.sluBch.Properties.DisplayMember = "bchinfoCode"

                Call clsDevEx.SearchlookupeditAddColumn(Me.sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
                Call clsDevEx.SearchlookupeditAddColumn(Me.sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
                Me.sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
                ' Preselects "(All)", so a first search without touching the picker covers every
                ' branch.
                Me.sluBch.EditValue = -1
            End If
        Else
            Me.lbBch.Visible = False
            Me.sluBch.Visible = False
        End If
        Call InitList()
        Call ckCurStatus_CheckedChanged(Nothing, Nothing)

        ' The bitwise And returns the flag's value when the bit is set. For example, a level of 5
        ' And a flag of 4 gives 4, which Option Strict Off converts to True, while 0 converts to
        ' False.
        Me.btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport)
        Me.btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport)
        Me.lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        Me.cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        Me.btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)

    End Sub

    ''' <summary>
    ''' Builds the report source in a fixed shape. Table 0 is "TCompany", with the server time added
    ''' as Now and the user as UserLogon. Table 1 is "ItemTransactionList". The last is
    ''' "ReportInfo", holding a single row. Report layouts bind to these names.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        ' Single quotes in the user name are doubled so the name stays one SQL string literal, for
        ' example O'X becomes 'O''X'.
        Call mdSqlComm.mdSQLFillData("" _
                                     & " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbCrLf _
                                     , ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"

        ' A copy is added, so renaming it to ItemTransactionList leaves the grid-bound _dtList
        ' untouched.
        ds.Tables.Add(_dtList.Copy)
        ds.Tables(1).TableName = "ItemTransactionList"

        'add next table
        ds.Tables.Add("ReportInfo")
        ds.Tables("ReportInfo").Columns.Add("SummaryReportName")
        ds.Tables("ReportInfo").Columns.Add("DetailReportName")
        ds.Tables("ReportInfo").Columns.Add("SearchingDate")
        Dim newRow As DataRow = ds.Tables("ReportInfo").NewRow()
        newRow("SummaryReportName") = "Cashier Status Report"
        newRow("DetailReportName") = "Cashier Status Report"
        ' The date range is formatted as dd/MM/yyyy from both pickers, matching the custom format
        ' InitVal gives them.
        newRow("SearchingDate") = "From Date " & Format(dpFrom.Value, "dd/MM/yyyy") & " To " & Format(dpTo.Value, "dd/MM/yyyy")
        ds.Tables("ReportInfo").Rows.Add(newRow)
        Return ds
    End Function
    Private Sub btReportDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportDesign.Click
        ' This checks columns rather than rows. _dtList always has columns after InitList, so the
        ' designer can open even before any search has returned data.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim xRptDesign As clsRptDesigner = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptCashierStatus, 0)
        'get report to use for design
        If xRptDesign.SelectReportid(dlgRptSelect.enumAction.Design) Then
            xRptDesign.Run(Me.ReportDataSet())
        End If
    End Sub

    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        ' Printing, unlike designing, needs at least one result row.
        If _dtList.Rows.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim xDoc As DevExpress.XtraReports.UI.XtraReport
        Dim xRptDesign As clsRptDesigner = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptCashierStatus, 0)
        'get report to use for print
        If xRptDesign.SelectReportid(dlgRptSelect.enumAction.Print) Then
            ' The chosen layout gets a new ReportDataSet each time, so the preview reflects the
            ' latest search and date pickers.
            xDoc = xRptDesign.LoadRpt()
            xDoc.DataSource = Me.ReportDataSet()
            xDoc.ShowPreview()
        End If
    End Sub
    Private Sub printingSystem_StartPrint(ByVal sender As Object, ByVal e As DevExpress.XtraPrinting.PrintDocumentEventArgs)
        ' Always picks the first entry of InstalledPrinters as the target printer.
        e.PrintDocument.PrinterSettings.PrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters(0)
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        Dim dsXmlSto As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptCashierStatus)
        ' The manage dialog opens only when at least one stored report of this type exists;
        ' otherwise the click does nothing.
        If dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            'display
            Dim dlg As dlgRptSelect = New dlgRptSelect()
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptCashierStatus
            dlg._dsXmlSto = dsXmlSto
            dlg._Action = dlgRptSelect.enumAction.Manage
            dlg.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' The column names must match the SQL aliases in DoSch_TransAll, because Merge maps columns by
    ''' name. The query's extra chrtrnBatch column is added to _dtList by the first merge, since
    ''' Merge's default schema action adds missing columns.
    ''' </summary>
    Sub InitList()
        _dtList = New DataTable
        _dtList.Columns.Add("MachineName", System.Type.GetType("System.String"))
        _dtList.Columns.Add("chrtrnOpeningUserName", System.Type.GetType("System.String"))
        _dtList.Columns.Add("chrtrnOpeningTime", System.Type.GetType("System.DateTime"))
        _dtList.Columns.Add("chrtrnOpeningAmount", System.Type.GetType("System.Decimal"))
        _dtList.Columns.Add("chrtrnClosingUserName", System.Type.GetType("System.String"))
        _dtList.Columns.Add("chrtrnClosingTime", System.Type.GetType("System.DateTime"))
        _dtList.Columns.Add("chrtrnClosingAmount", System.Type.GetType("System.Decimal"))
        _dtList.Columns.Add("bchid", System.Type.GetType("System.Int32"))

        Dim myColumn As GridColumn

        myColumn = Me.gvList.Columns.AddField("MachineName")
        With myColumn
            .FieldName = "MachineName"
            ' Captions come from language strings keyed by this form's name. FieldName ties each
            ' grid column to the _dtList column of the same name.
            .Caption = mdTools.mdGetLangString(Me.Name, "MachineName", "")
            .Visible = True
        End With

        myColumn = Me.gvList.Columns.AddField("chrtrnOpeningUserName")
        With myColumn
            .FieldName = "chrtrnOpeningUserName"
            .Caption = mdTools.mdGetLangString(Me.Name, "OpeningUserName", "")
            .Visible = True
        End With

        myColumn = Me.gvList.Columns.AddField("chrtrnOpeningTime")
        With myColumn
            .FieldName = "chrtrnOpeningTime"
            .Caption = mdTools.mdGetLangString(Me.Name, "OpeningDate", "")
            .DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            ' Both time columns share the global gszDateTimeShortSecondFormat, so changing that
            ' format changes them together.
            .DisplayFormat.FormatString = gszDateTimeShortSecondFormat
            .Visible = True
        End With

        myColumn = Me.gvList.Columns.AddField("chrtrnOpeningAmount")
        With myColumn
            .FieldName = "chrtrnOpeningAmount"
            .Caption = mdTools.mdGetLangString(Me.Name, "OpeningAmount", "")
            .DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            ' The format "c2" shows currency with two decimals in the current culture.
            .DisplayFormat.FormatString = "{0:c2}"
            .Visible = True
        End With

        myColumn = Me.gvList.Columns.AddField("chrtrnClosingUserName")
        With myColumn
            .FieldName = "chrtrnClosingUserName"
            .Caption = mdTools.mdGetLangString(Me.Name, "ClosingUserName", "")
            .Visible = True
        End With

        myColumn = Me.gvList.Columns.AddField("chrtrnClosingTime")
        With myColumn
            .FieldName = "chrtrnClosingTime"
            .Caption = mdTools.mdGetLangString(Me.Name, "ClosingDate", "")
            .DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            .DisplayFormat.FormatString = gszDateTimeShortSecondFormat
            .Visible = True
        End With

        myColumn = Me.gvList.Columns.AddField("chrtrnClosingAmount")
        With myColumn
            .FieldName = "chrtrnClosingAmount"
            .Caption = mdTools.mdGetLangString(Me.Name, "ClosingAmount", "")
            .DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            .DisplayFormat.FormatString = "{0:c2}"
            .Visible = True
        End With

        myColumn = Me.gvList.Columns.AddField("bchid")
        With myColumn
            .FieldName = "bchid"
            .Caption = mdTools.mdGetLangString(Me.Name, "BranchId", "")
            .Visible = True
        End With

        ' InitVal runs once at the end of InitList, so the export list is filled only once per
        ' form load.
        Call InitVal()
    End Sub

    Private Sub InitVal()
        Me.dpFrom.Format = DateTimePickerFormat.Custom
        Me.dpFrom.CustomFormat = "dd/MM/yyyy"
        Me.dpTo.Format = DateTimePickerFormat.Custom
        Me.dpTo.CustomFormat = "dd/MM/yyyy"
        Dim dDate As Date
        ' The default range is the whole current month: day 1 through the day before the first of
        ' next month. In a 30-day month that is day 1 to day 30.
        dDate = DateSerial(Now().Year, Now().Month, 1)
        Me.dpFrom.Value = dDate
        Me.dpTo.Value = dDate.AddMonths(1).AddDays(-1)

        ' These texts are compared literally in btExport_Click, so renaming one here breaks its
        ' export branch.
        Me.cbExport.Properties.Items.Add("CSV")
        Me.cbExport.Properties.Items.Add("PDF")
        Me.cbExport.Properties.Items.Add("Text")
        Me.cbExport.Properties.Items.Add("XLS")
        Me.cbExport.Properties.Items.Add("XLSX")

        Me.cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor

    End Sub

    ''' <summary>
    ''' Self left join of VChrTrn. Opening rows whose close is missing still appear, with null
    ''' closing columns. The closing amount is negated, so a stored -250 shows as 250. {0} receives
    ''' xCond through String.Format, so any literal brace added to this SQL must be doubled.
    ''' </summary>
    Private Sub DoSch_TransAll()
        Dim xSQL As String
        Dim xCond As String = ""
        Dim xSelect As XElement

        xSelect = <a>
                      <![CDATA[

  SELECT	a.MachineName, a.chrtrnUserName as chrtrnOpeningUserName, a.chrtrnCreateTime as chrtrnOpeningTime, a.chrtrnAmount as chrtrnOpeningAmount,
			b.chrtrnUserName as chrtrnClosingUserName, b.chrtrnCreateTime as chrtrnClosingTime, -1*b.chrtrnAmount as chrtrnClosingAmount,
			a.bchid, a.chrtrnBatch
  FROM		VChrTrn as a left join VChrTrn as b ON a.chrtrnBatch = b.chrtrnBatch AND a.MachineName=b.MachineName AND a.bchid=b.bchid AND b.chrtrnType=2
  WHERE		a.chrtrnType=1 {0}
  order by chrtrnBatch desc

 ]]>
                  </a>

        Dim zSQLSelect As String = xSelect.Value

        If ckCurStatus.Checked Then


            ' Current-status mode keeps only sessions with no matching closing row and ignores the
            ' dates and search text.
            xCond &= " AND b.chrtrnCreateTime is null "
            'cashier branch must same as user location
            If gnBchid = 9999 Then
                If Me.sluBch.EditValue <> -1 Then
                    ' xCond already holds the first condition at this point, so " AND " is always
                    ' inserted before the branch condition.
                    If xCond <> "" Then xCond &= " AND "
                    ' The picker's EditValue is an Object; Option Strict Off allows both the
                    ' comparison with -1 and the string concatenation.
                    xCond += "a.bchid=" & Me.sluBch.EditValue
                End If
            Else
                If xCond <> "" Then xCond &= " AND "
                xCond += "a.bchid=" & gnBchid
            End If

        Else
            ' The helper returns the range expression that follows a.chrtrnCreateTime, so only
            ' sessions opened in the picked range are returned.
            xCond &= " AND a.chrtrnCreateTime " & clsCommon.SQLGetDayShiftedTime(Me.dpFrom.Value, Me.dpTo.Value, False, True)
            If gnBchid = 9999 Then
                If Me.sluBch.EditValue <> -1 Then
                    If xCond <> "" Then xCond &= " AND "
                    xCond += "a.bchid=" & Me.sluBch.EditValue
                End If
            Else
                If xCond <> "" Then xCond &= " AND "
                xCond += "a.bchid=" & gnBchid
            End If
            If Trim(Me.cbSch.EditValue) <> "" Then
                If xCond <> "" Then xCond &= " AND "
                Dim zSch As String = Trim(Me.cbSch.EditValue)
                ' One search text is matched against the machine and both user names. The OR group
                ' is wrapped in parentheses so it cannot bypass the preceding AND conditions.
                xCond &= " (a.MachineName LIKE N'" & mdSqlTSql.mdSQLMakeSearchString(zSch) & "' OR"
                xCond &= " a.chrtrnUserName LIKE N'" & mdSqlTSql.mdSQLMakeSearchString(zSch) & "' OR"
                xCond &= " b.chrtrnUserName LIKE N'" & mdSqlTSql.mdSQLMakeSearchString(zSch) & "') "

                ' The text is kept in the combo's drop-down history, and the Contains check
                ' prevents duplicate entries. This happens before the query runs.
                If Not (Me.cbSch.Properties.Items.Contains(zSch)) Then
                    Me.cbSch.Properties.Items.Add(zSch)
                End If
            End If

        End If

        xSQL = String.Format(zSQLSelect, xCond)
        Call mdUtil.mdWait(True)

        ' Clearing first means a failed connection or query leaves the grid empty instead of
        ' showing stale rows.
        Me._dtList.Clear()
        Dim ds As New DataSet
        Dim bOK As Boolean = False
        Using zSQLconn As New clsSQLConn(mdGetSQLConnectString(False))
            zSQLconn._nCmdTimeOut = 0
            If zSQLconn.IsConnOK(True) = True Then
                bOK = zSQLconn.FillData(xSQL, ds, Nothing)
            End If
        End Using

        If bOK Then
            ' Merge fills the existing table, so the grid bound earlier shows the new rows without
            ' being rebound.
            _dtList.Merge(ds.Tables(0), True)
        End If

        ' The grid is bound only once, on the first search.
        If Me.gcList.DataSource Is Nothing Then
            Me.gcList.DataSource = _dtList
        End If

        Call mdUtil.mdWait(False)
    End Sub

    Private Sub LVRefreshHeader()

    End Sub

    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        Call DoSch_TransAll()
    End Sub

    ''' <summary>
    ''' Exports what gcList currently shows rather than _dtList directly. If nothing matches the
    ''' selected format text, no dialog opens.
    ''' </summary>
    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        If _dtList.Rows.Count = 0 Then
            Exit Sub
        End If

        Using _FileDialog As New SaveFileDialog
        If Me.cbExport.Text = "CSV" Then
            _FileDialog.RestoreDirectory = False
            _FileDialog.DefaultExt = "*.csv"
            _FileDialog.Filter = "CSV File|*.csv"
            If _FileDialog.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim _Name As String = _FileDialog.FileName
                Me.gcList.ExportToCsv(_Name)
            End If
        ElseIf Me.cbExport.Text = "PDF" Then
            _FileDialog.RestoreDirectory = False
            _FileDialog.DefaultExt = "*.PDF"
            _FileDialog.Filter = "PDF File|*.PDF"
            If _FileDialog.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim _Name As String = _FileDialog.FileName
                Me.gcList.ExportToPdf(_Name)
            End If
        ElseIf Me.cbExport.Text = "Text" Then
            _FileDialog.RestoreDirectory = False
            _FileDialog.DefaultExt = "*.TXT"
            _FileDialog.Filter = "TXT File|*.TXT"
            If _FileDialog.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim _Name As String = _FileDialog.FileName
                Me.gcList.ExportToText(_Name)
            End If
        ElseIf Me.cbExport.Text = "XLS" Then
            _FileDialog.RestoreDirectory = False
            _FileDialog.DefaultExt = "*.XLS"
            _FileDialog.Filter = "XLS File|*.XLS"
            If _FileDialog.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim _Name As String = _FileDialog.FileName
                Me.gcList.ExportToXls(_Name)
            End If
        ElseIf Me.cbExport.Text = "XLSX" Then
            _FileDialog.RestoreDirectory = False
            _FileDialog.DefaultExt = "*.XLSX"
            _FileDialog.Filter = "XLSX File|*.XLSX"
            If _FileDialog.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim _Name As String = _FileDialog.FileName
                Me.gcList.ExportToXlsx(_Name)
            End If
        End If
        End Using
    End Sub

    ''' <summary>
    ''' The date pickers and search box are disabled in current-status mode because DoSch_TransAll
    ''' ignores them there.
    ''' </summary>
    Private Sub ckCurStatus_CheckedChanged(sender As Object, e As EventArgs) Handles ckCurStatus.CheckedChanged
        If Me.ckCurStatus.Checked = True Then
            Me.dpFrom.Enabled = False
            Me.dpTo.Enabled = False
            Me.cbSch.Enabled = False
        Else
            Me.dpFrom.Enabled = True
            Me.dpTo.Enabled = True
            Me.cbSch.Enabled = True
        End If
    End Sub
End Class
