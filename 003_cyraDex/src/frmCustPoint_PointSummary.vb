' Shows each customer's loyalty-point totals over a chosen date range, lets the user print, design
' or export them, and shows report tools according to the user's report permissions. Load builds
' the grid columns and default filter values through InitList and InitVal. Searching runs one SQL
' batch through DoSch_TransAll and fills the shared _dtList, which stays bound to the grid.
' Printing and designing copy that same table into a DataSet from ReportDataSet, so a search must
' run first or these actions stop with a message.
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraPrinting
Public Class frmCustPoint_PointSummary

    ''' <summary>
    ''' Holds the search result. It is created empty in InitList, refilled in place by each search,
    ''' and bound to gcList once.
    ''' </summary>
    Private _dtList As DataTable
    ''' <summary>
    ''' Created at the end of InitList and disposed when the form closes.
    ''' </summary>
    Private _gcClass As clsGcClass
    Private _szConString As String

    Private Sub frmCustPoint_PointSummary_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Set to Nothing after disposing, so a later pass through here skips the Dispose call.
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmCustPoint_PointSummary_Load(sender As Object, e As EventArgs) Handles Me.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmCustPoint_PointSummary))

        InitList()

        ' glUsrRptLevel is a bit set. Each button is visible only when its flag bit is set, so a
        ' level with only the export bit shows the export label, combo and button but hides Manage
        ' and Design.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
    End Sub

    ''' <summary>
    ''' Builds the report data with three tables in a fixed order: index 0 is "TCompany", index 1 is
    ''' "ItemList" and the last is "ReportInfo". Report layouts bind to these table names.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim dsRpt As New DataSet

        ' Doubling single quotes in the user name keeps it inside the SQL string literal. The
        ' query returns each TCompany row with the current server time and the logged-on user
        ' added as columns.
        mdSqlComm.mdSQLFillData("" &
                                  " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbCrLf,
                                    dsRpt, False, Nothing)
        dsRpt.Tables(0).TableName = "TCompany"

        ' Adds a copy, so the report gets its own table and setting TableName on it leaves the
        ' grid's bound table untouched.
        dsRpt.Tables.Add(_dtList.Copy)
        dsRpt.Tables(1).TableName = "ItemList"

        dsRpt.Tables.Add("ReportInfo")
        dsRpt.Tables("ReportInfo").Columns.Add("SummaryReportName")
        dsRpt.Tables("ReportInfo").Columns.Add("DetailReportName")
        dsRpt.Tables("ReportInfo").Columns.Add("SearchingDate")

        ' ReportInfo has exactly one row. Both report names get the same title, and the date range
        ' uses the same day/month/year pattern as the pickers.
        Dim dr As DataRow = dsRpt.Tables("ReportInfo").NewRow()
        dr("SummaryReportName") = "Member Point Summary Report"
        dr("DetailReportName") = "Member Point Summary Report"
        dr("SearchingDate") = "From Date " & Format(dpFrom.Value, "dd/MM/yyyy") & " To " & Format(dpTo.Value, "dd/MM/yyyy")
        dsRpt.Tables("ReportInfo").Rows.Add(dr)

        Return dsRpt
    End Function

    Private Sub btReportDesign_Click(sender As Object, e As EventArgs) Handles btReportDesign.Click
        ' _dtList has no columns until the first search fills it, so this test really means "no
        ' search has run yet". An empty result from a search still has columns and passes.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' SelectReportid shows a report chooser for the Design action. The designer runs only when
        ' a report is chosen.
        Dim rpt As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptCustPointSummary, 0)
        If rpt.SelectReportid(dlgRptSelect.enumAction.Design) = True Then
            rpt.Run(ReportDataSet)
        End If
    End Sub

    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim rpt As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptCustPointSummary, 0)
        If rpt.SelectReportid(dlgRptSelect.enumAction.Print) = True Then

            ' The chosen layout is loaded first and then given fresh data, so the preview shows
            ' the current grid contents.
            Dim XtraReport As DevExpress.XtraReports.UI.XtraReport = rpt.LoadRpt

            XtraReport.DataSource = ReportDataSet()

            DevExpress.XtraReports.UI.XtraReportPreviewExtensions.ShowPreview(XtraReport)

        End If
    End Sub

    ''' <summary>
    ''' Sets the document's printer to the first installed printer. It raises an error if no printer
    ''' is installed.
    ''' </summary>
    Private Sub printingSystem_StartPrint(sender As Object, e As PrintDocumentEventArgs)
        Dim strPaperName As String
        strPaperName = System.Drawing.Printing.PrinterSettings.InstalledPrinters.Item(0)
        e.PrintDocument.PrinterSettings.PrinterName = strPaperName
    End Sub

    Private Sub btReportManage_Click(sender As Object, e As EventArgs) Handles btReportManage.Click
        ' Loads the stored report layouts for this report type. The manage dialog opens only when
        ' at least one layout exists, so nothing appears otherwise.
        Dim XmlSto As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptCustPointSummary)

        If XmlSto.Tables("TXmlSto").Rows.Count > 0 Then

            Dim dlg As New dlgRptSelect
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptCustPointSummary
            dlg._dsXmlSto = XmlSto
            dlg._Action = dlgRptSelect.enumAction.Manage
            dlg.ShowDialog(Me)
        End If
    End Sub

    Sub InitList()

        ' Replaces the result table with a new empty one. Columns come later from the first fill.
        _dtList = New DataTable

        '----------------------------------------
        Dim t1 As DevExpress.XtraGrid.Columns.GridColumn
        ' Each grid column is bound by FieldName to a column alias returned by the SQL in
        ' DoSch_TransAll. A renamed alias there leaves the matching grid column empty.
        t1 = gvList.Columns.AddField("cstActive")
        t1.FieldName = "cstActive"
        t1.Caption = mdTools.mdGetLangString(Me.Name, "Active", "")
        t1.Visible = True

        Dim t12 As DevExpress.XtraGrid.Columns.GridColumn
        t12 = gvList.Columns.AddField("LastActiveDate")
        t12.FieldName = "LastActiveDate"
        t12.Caption = mdTools.mdGetLangString(Me.Name, "LastActiveDate", "")
        t12.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        t12.DisplayFormat.FormatString = gszDateTimeShortFormat
        t12.Visible = True
        '--------------------------------------
        If (gnBchid <> 0) Then
            Dim t2 As DevExpress.XtraGrid.Columns.GridColumn
            t2 = gvList.Columns.AddField("bchinfoName")
            t2.FieldName = "bchinfoName"
            t2.Caption = mdTools.mdGetLangString(Me.Name, "BranchName", "")
            t2.Visible = True
        End If

        Dim t3 As DevExpress.XtraGrid.Columns.GridColumn
        t3 = gvList.Columns.AddField("CstName")
        t3.FieldName = "CstName"
        t3.Caption = mdTools.mdGetLangString(Me.Name, "CustomerName", "")
        t3.Visible = True

        Dim t4 As DevExpress.XtraGrid.Columns.GridColumn
        t4 = gvList.Columns.AddField("cstCardNum")
        t4.FieldName = "cstCardNum"
        t4.Caption = mdTools.mdGetLangString(Me.Name, "CardNum", "")
        t4.Visible = True

        Dim t5 As DevExpress.XtraGrid.Columns.GridColumn
        t5 = gvList.Columns.AddField("cstid")
        t5.FieldName = "cstid"
        t5.Caption = mdTools.mdGetLangString(Me.Name, "CustomerID", "")
        ' The customer id is loaded but kept hidden.
        t5.Visible = False

        Dim t6 As DevExpress.XtraGrid.Columns.GridColumn
        t6 = gvList.Columns.AddField("cstTel")
        t6.FieldName = "cstTel"
        t6.Caption = mdTools.mdGetLangString(Me.Name, "Tel", "")
        t6.Visible = True

        Dim t7 As DevExpress.XtraGrid.Columns.GridColumn
        t7 = gvList.Columns.AddField("cstSMS")
        t7.FieldName = "cstSMS"
        t7.Caption = mdTools.mdGetLangString(Me.Name, "TelSMS", "")
        t7.Visible = True

        Dim t10 As DevExpress.XtraGrid.Columns.GridColumn
        t10 = gvList.Columns.AddField("cstEmail")
        t10.FieldName = "cstEmail"
        t10.Caption = mdTools.mdGetLangString(Me.Name, "Email", "")
        t10.Visible = True

        Dim t11 As DevExpress.XtraGrid.Columns.GridColumn
        t11 = gvList.Columns.AddField("cstAddr1")
        t11.FieldName = "cstAddr1"
        t11.Caption = mdTools.mdGetLangString(Me.Name, "Address1", "")
        t11.Visible = True

        Dim t12a As DevExpress.XtraGrid.Columns.GridColumn
        t12a = gvList.Columns.AddField("cstAddr2")
        t12a.FieldName = "cstAddr2"
        t12a.Caption = mdTools.mdGetLangString(Me.Name, "Address2", "")
        t12a.Visible = True

        Dim t13 As DevExpress.XtraGrid.Columns.GridColumn
        t13 = gvList.Columns.AddField("cstAddr3")
        t13.FieldName = "cstAddr3"
        t13.Caption = mdTools.mdGetLangString(Me.Name, "Address3", "")
        t13.Visible = True

        Dim t14 As DevExpress.XtraGrid.Columns.GridColumn
        t14 = gvList.Columns.AddField("cstAddr4")
        t14.FieldName = "cstAddr4"
        t14.Caption = mdTools.mdGetLangString(Me.Name, "City", "")
        t14.Visible = True

        Dim t15 As DevExpress.XtraGrid.Columns.GridColumn
        t15 = gvList.Columns.AddField("cstAddr5")
        t15.FieldName = "cstAddr5"
        t15.Caption = mdTools.mdGetLangString(Me.Name, "Postcode", "")
        t15.Visible = True

        Dim t16 As DevExpress.XtraGrid.Columns.GridColumn
        t16 = gvList.Columns.AddField("cstAddr6")
        t16.FieldName = "cstAddr6"
        t16.Caption = mdTools.mdGetLangString(Me.Name, "State", "")
        t16.Visible = True

        Dim t17 As DevExpress.XtraGrid.Columns.GridColumn
        t17 = gvList.Columns.AddField("cstAddr7")
        t17.FieldName = "cstAddr7"
        t17.Caption = mdTools.mdGetLangString(Me.Name, "Country", "")
        t17.Visible = True

        Dim t18 As DevExpress.XtraGrid.Columns.GridColumn
        t18 = gvList.Columns.AddField("Credit")
        t18.FieldName = "Credit"
        t18.Caption = mdTools.mdGetLangString(Me.Name, "Credit(-)", "")
        t18.Visible = True

        Dim t19 As DevExpress.XtraGrid.Columns.GridColumn
        t19 = gvList.Columns.AddField("Debit")
        t19.FieldName = "Debit"
        t19.Caption = mdTools.mdGetLangString(Me.Name, "Debit(+)", "")
        t19.Visible = True

        '----------------------------------------
        _gcClass = New clsGcClass(gcList, Me.Name, "TDummy", "", _szConString)

        ' Adds footer sums for Credit and Debit. The "{0:0}" format rounds the totals to whole
        ' numbers for display.
        If Not gvList.Columns.ColumnByFieldName("Credit") Is Nothing Then
            gvList.Columns("Credit").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "Credit", "{0:0}")
        End If
        If Not gvList.Columns.ColumnByFieldName("Debit") Is Nothing Then
            gvList.Columns("Debit").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "Debit", "{0:0}")
        End If

        '-------------------------------------------------

        InitVal()

    End Sub
    Private Sub InitVal()
        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"

        ' Defaults the range to the current calendar month. DateSerial gives day 1 of this month,
        ' AddMonths(1) moves to day 1 of next month, and AddDays(-1) steps back to this month's
        ' last day, for example the 30th in a 30-day month.
        Dim dteSelDate = DateSerial(Year(Now), Month(Now), 1)
        dpFrom.Value = dteSelDate
        dpTo.Value = dteSelDate.AddMonths(1).AddDays(-1)

        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        ' Turning off text editing limits the export choice to the five listed items, which
        ' btExport_Click matches by exact text.
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor

        ' These item texts are compared as literal strings in DoSch_TransAll, so changing a
        ' caption here changes how filtering behaves.
        cbView.Items.Add("ALL")
        cbView.Items.Add("Show Zero Point")
        cbView.Items.Add("Hide Zero Point")
        cbView.SelectedIndex = 0

        cbStatus.Items.Add("ALL")
        cbStatus.Items.Add("Active")
        cbStatus.Items.Add("Inactive")
        cbStatus.SelectedIndex = 0

        cbCompany.Items.Add("ALL")
        cbCompany.Items.Add("Northfield")
        cbCompany.Items.Add("Eastgate")
        cbCompany.SelectedIndex = 0

        ' The company selector is shown only when the key code equals this fixed value.
        ' DoSch_TransAll applies the company filter under the same test.
        If clsKeyCode.GetKeyCode() = "Fg4weR" Then
            lbCompany.Visible = True
            cbCompany.Visible = True
        Else
            lbCompany.Visible = False
            cbCompany.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Builds and runs the search. Per-customer point sums and the last point date are computed
    ''' into #tmp, and the WHERE clause is then applied to #tmp. This order lets filters use the
    ''' computed Debit and Credit aliases, which a WHERE on TCst could not reference.
    ''' </summary>
    Private Sub DoSch_TransAll()
        Dim XE1 As String = <a><![CDATA[
SELECT  TCst.cstActive, TCst.cstid, TCst.cstDispName AS CstName, TCst.cstCardNum, TCst.cstTel, TCst.cstSMS, TCst.cstEmail,
        TCst.cstAddr1, TCst.cstAddr2, TCst.cstAddr3, TCst.cstAddr4, TCst.cstAddr5, TCst.cstAddr6, TCst.cstAddr7, TCst.cstType,
		ISNULL((SELECT SUM(cstpointDebit) FROM TCstPoint as a WHERE TCst.cstid=a.cstid and TCst.bchid=a.bchid AND {0}),0) as Debit,
		ISNULL((SELECT SUM(cstpointCredit) FROM TCstPoint as a WHERE TCst.cstid=a.cstid and TCst.bchid=a.bchid AND {0}),0) as Credit,
		(SELECT MAX(cstpointCreateDate) FROM TCstPoint as a WHERE TCst.cstid=a.cstid and TCst.bchid=a.bchid AND {0}) as 'LastActiveDate',
        (SELECT bchinfoName FROM TBchInfo as d WHERE TCst.bchid=d.bchinfoid and TCst.bchid=d.bchid) as 'bchinfoName'
INTO	#tmp
FROM    TCst WHERE cstCardNum<>''

SELECT * FROM #tmp {1}

DROP TABLE #tmp
     ]]></a>.Value

        Dim SQLCmd As String

        ' Placeholder {0} receives the point-row filter and is inserted into all three TCstPoint
        ' subqueries, so the sums and the last date cover the same rows. Placeholder {1} receives
        ' the outer WHERE clause.
        Dim szAndTimeShifted As String = ""
        Dim mCondition As String = ""

        '--------------------------------------------------------
        szAndTimeShifted = "a.cstpointCreateDate " & clsCommon.SQLGetDayShiftedTime(dpFrom.Value, dpTo.Value, False, True)
        ' For either named company, the point rows are further limited to those whose receipt
        ' number or remarks start with that company's prefixes. Choosing ALL adds no prefix
        ' filter.
        If clsKeyCode.GetKeyCode() = "Fg4weR" Then
            If cbCompany.Text = "Northfield" Then
                szAndTimeShifted += "AND (a.cstpointRcpNo like 'ARC%' OR a.cstpointRemarks like 'ARC%' OR a.cstpointRcpNo like 'ARS%' OR a.cstpointRemarks like 'ARS%')"
            ElseIf cbCompany.Text = "Eastgate" Then
                szAndTimeShifted += "AND (a.cstpointRcpNo like 'RC%' OR a.cstpointRemarks like 'RC%' OR a.cstpointRcpNo like 'RS%' OR a.cstpointRemarks like 'RS%')"
            End If
        End If

        '---------------------------------------------
        If mCondition <> "" Then mCondition = mCondition & " AND "
        ' cstType=0 is always added, so the outer WHERE clause is never empty and the guard before
        ' it has no effect.
        mCondition = mCondition & "cstType=0 "

        If cbStatus.Text = "Active" Then
            If mCondition <> "" Then mCondition = mCondition & " AND "
            mCondition = mCondition & "cstActive=1 "
        ElseIf cbStatus.Text = "Inactive" Then
            If mCondition <> "" Then mCondition = mCondition & " AND "
            mCondition = mCondition & "cstActive=0 "
        End If
        '-----------------------------------------------------
        If cbView.Text = "Hide Zero Point" Then
            If mCondition <> "" Then mCondition = mCondition & " AND "
            mCondition = mCondition & "(Debit<>0 OR Credit<>0) "
        ElseIf cbView.Text = "Show Zero Point" Then
            If mCondition <> "" Then mCondition = mCondition & " AND "
            mCondition = mCondition & "Debit=0 AND Credit=0 "
        End If
        '-----------------------------------------------------

        If txtSch.Text <> "" Then
            ' The search text is turned into a LIKE pattern and matched as a Unicode literal
            ' against the card number or the display name.
            Dim mStr As String = mdSqlTSql.mdSQLMakeSearchString(txtSch.Text)
            If mCondition <> "" Then mCondition = mCondition & " AND "
            mCondition = mCondition & "(cstCardNum like N'" & mStr & "' or CstName like N'" & mStr & "') "
        End If

        '-----------------------------------------------------
        If mCondition <> "" Then mCondition = " WHERE " & mCondition
        '----------------------------------------------
        SQLCmd = String.Format(XE1, szAndTimeShifted, mCondition)

        mdUtil.mdWait(True)
        ' Clears the rows but keeps the same table, so the grid binding set on the first search
        ' stays valid for later searches.
        _dtList.Clear()
        ' Chooses the data source. Sync-member mode always uses the cloud. Otherwise branch 0 uses
        ' the cloud only when gszSyncMchtCode is set, branch 9999 uses the local fill, and every
        ' other branch uses the cloud.
        If mdUseSyncMember() Then
            mdSqlComm.mdSQLFillDataByCloud(SQLCmd, _dtList, Nothing)
        Else
            Select Case gnBchid
                Case 0
                    If gszSyncMchtCode <> "" Then
                        mdSqlComm.mdSQLFillDataByCloud(SQLCmd, _dtList, Nothing)
                    Else
                        mdSqlComm.mdSQLFillData(SQLCmd, _dtList, False, Nothing)
                    End If
                Case 9999
                    mdSqlComm.mdSQLFillData(SQLCmd, _dtList, False, Nothing)
                Case Else
                    mdSqlComm.mdSQLFillDataByCloud(SQLCmd, _dtList, Nothing)
            End Select
        End If

        LVRefreshHeader()
        ' Binds the grid only on the first search, because later searches refill the same table.
        If gcList.DataSource Is Nothing Then
            gcList.DataSource = _dtList
        End If
        mdUtil.mdWait(False)
    End Sub

    Private Sub LVRefreshHeader()


    End Sub

    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        DoSch_TransAll()
    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        ' Export does nothing when the last search returned no rows.
        If _dtList.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim sdlg As SaveFileDialog = New SaveFileDialog

        If cbExport.Text = "CSV" Then
            sdlg.RestoreDirectory = False
            sdlg.DefaultExt = "*.csv"
            sdlg.Filter = "CSV File|*.csv"

            ' Any result other than Cancel goes ahead with the export. Each branch writes the
            ' grid's current view, with its sorting, filtering and footer sums, rather than the
            ' raw table.
            If sdlg.ShowDialog(Owner) <> DialogResult.Cancel Then
                Dim sFile As String = sdlg.FileName
                gcList.ExportToCsv(sFile)
            End If


        ElseIf cbExport.Text = "PDF" Then


            sdlg.RestoreDirectory = False
            sdlg.DefaultExt = "*.PDF"
            sdlg.Filter = "PDF File|*.PDF"

            If sdlg.ShowDialog(Owner) <> DialogResult.Cancel Then
                Dim sFile As String = sdlg.FileName
                gcList.ExportToPdf(sFile)
            End If


        ElseIf cbExport.Text = "Text" Then

            sdlg.RestoreDirectory = False
            sdlg.DefaultExt = "*.TXT"
            sdlg.Filter = "TXT File|*.TXT"

            If sdlg.ShowDialog(Owner) <> DialogResult.Cancel Then
                Dim sFile As String = sdlg.FileName
                gcList.ExportToText(sFile)
            End If


        ElseIf cbExport.Text = "XLS" Then


            sdlg.RestoreDirectory = False
            sdlg.DefaultExt = "*.XLS"
            sdlg.Filter = "XLS File|*.XLS"

            If sdlg.ShowDialog(Owner) <> DialogResult.Cancel Then
                Dim sFile As String = sdlg.FileName
                gcList.ExportToXls(sFile)
            End If

        ElseIf cbExport.Text = "XLSX" Then

            sdlg.RestoreDirectory = False
            sdlg.DefaultExt = "*.XLSX"
            sdlg.Filter = "XLSX File|*.XLSX"

            If sdlg.ShowDialog(Owner) <> DialogResult.Cancel Then
                Dim sFile As String = sdlg.FileName
                gcList.ExportToXlsx(sFile)
            End If

        End If

    End Sub
End Class
