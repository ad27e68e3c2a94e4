' Runs a commission calculation on the server for a chosen date range and rate type, shows the
' per-user summary in a grid, and feeds the same results to report design, preview and file
' export. On load the form sets up the branch picker, the grid and the default dates, and shows
' buttons according to the user's report rights. A search builds one of two SQL batches in
' GenerateCommission and fills _dsComm with two result sets: the summary and the sales-line
' details. The summary is merged into _dtList for the grid, and ReportDataSet copies both sets,
' along with company data, into the data source used by the report designer and the preview.
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports System.Drawing.Printing
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Public Class frmRptCommissionReport
    ''' <summary>
    ''' Table bound to gcList; it gains its columns only when a search returns summary rows, so
    ''' design and print treat a column-less table as having nothing to show.
    ''' </summary>
    Dim _dtList As DataTable

    ''' <summary>
    ''' Keeps the two result sets of the last search (summary first, then details), which
    ''' ReportDataSet copies by position.
    ''' </summary>
    Private _dsComm As New DataSet
    ''' <summary>
    ''' Grid helper created in InitList and released when the form closes.
    ''' </summary>
    Private _gcClass As clsGcClass
    Private Sub frmRptCommissionReport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub
    Private Sub frmRptCommissionReport_Load(sender As Object, e As EventArgs) Handles Me.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmRptCommissionReport))

        ' Branch 9999 is the only case where the user may pick a branch; any other branch has its
        ' own id fixed and the picker hidden.
        If gnBchid = 9999 Then
            Dim ds As New DataSet
            mdSqlComm.mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; ", ds, False, Nothing)
            ' The synthetic row with id -1 stands for all branches; DoSch_TransAll treats -1 as
            ' the switch to the all-branch batch.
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
            sluBch.EditValue = gnBchid
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If

        InitList()
        ' Each control is shown only when its bit is set in the user's report-level mask, so one
        ' user can hold any mix of manage, design and export rights.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
    End Sub
    ''' <summary>
    ''' Requires a prior search that filled _dsComm with at least two tables. The report gets four
    ''' tables, named so report layouts can bind to them: TCompany with the server time and the
    ''' login name added, copies of the summary and details, and a one-row ReportInfo with the
    ''' report titles.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        mdSqlComm.mdSQLFillData("" &
             " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbCrLf _
            , ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"
        ds.Tables.Add(_dsComm.Tables(0).Copy)
        ds.Tables(1).TableName = "TCommission"
        ds.Tables.Add(_dsComm.Tables(1).Copy)
        ds.Tables(2).TableName = "TDetails"
        ds.Tables.Add("ReportInfo")
        ds.Tables("ReportInfo").Columns.Add("SummaryReportName")
        ds.Tables("ReportInfo").Columns.Add("DetailReportName")
        Dim dr As DataRow = ds.Tables("ReportInfo").NewRow
        ' Only the exact values Normal and Promotion set the titles; any other value leaves both
        ' title fields null in the row.
        If cbRate.EditValue = "Normal" Then
            dr.Item("SummaryReportName") = "Summary Commission Report (Normal)"
            dr.Item("DetailReportName") = "Details Commission Report (Normal)"
        ElseIf cbRate.EditValue = "Promotion" Then
            dr.Item("SummaryReportName") = "Summary Commission Report (Promotion)"
            dr.Item("DetailReportName") = "Details Commission Report (Promotion)"
        End If

        ds.Tables("ReportInfo").Rows.Add(dr)
        Return ds
    End Function
    Private Sub btReportDesign_Click(sender As Object, e As EventArgs) Handles btReportDesign.Click
        ' A column-less _dtList means no search has yet returned rows, so there is no data to bind
        ' a layout to.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The designer gets the full report data set, so fields from all four tables are available
        ' while a layout is being edited.
        Dim rptDsg As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptCommission, 0)
        If rptDsg.SelectReportid(dlgRptSelect.enumAction.Design) Then
            rptDsg.Run(ReportDataSet)
        End If
    End Sub
    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim rptDsg As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptCommission, 0)
        If rptDsg.SelectReportid(dlgRptSelect.enumAction.Print) Then
            ' The report loads the layout picked in the dialog and binds it to fresh copies of the
            ' current search results.
            Dim rpt As XtraReport = rptDsg.LoadRpt
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview
        End If

    End Sub
    Private Sub printingSystem_StartPrint(sender As Object, e As PrintDocumentEventArgs)
        ' Sends the job to the first printer in the installed-printers list, whatever the system
        ' default is.
        e.PrintDocument.PrinterSettings.PrinterName = PrinterSettings.InstalledPrinters(0)
    End Sub
    Private Sub btReportManage_Click(sender As Object, e As EventArgs) Handles btReportManage.Click
        Dim ds As dsXmlSto
        ' The manage dialog opens only when at least one stored commission layout exists;
        ' otherwise the click does nothing.
        ds = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptCommission)
        If ds.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As New dlgRptSelect With {._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptCommission,
                                              ._dsXmlSto = ds,
                                              ._Action = dlgRptSelect.enumAction.Manage
                                             }
            dlg.ShowDialog(Me)
        End If

    End Sub
    ''' <summary>
    ''' Binds a new empty table to the grid before the grid helper is created, then sets the default
    ''' filter values.
    ''' </summary>
    Public Sub InitList()
        _dtList = New DataTable
        gcList.DataSource = _dtList
        _gcClass = New clsGcClass(gcList, Me.Name, "TCommission", "", "")
        InitVal()
    End Sub
    Private Sub InitVal()
        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"
        Dim dt As Date
        ' The default range is the current month: the 1st, and one month on minus a day, so a
        ' 30-day month gives the 1st to the 30th.
        dt = DateSerial(Now.Year, Now.Month, 1)
        dpFrom.Value = dt
        dpTo.Value = dt.AddMonths(1).AddDays(-1)
        ' The item texts must match the strings btExport_Click compares against exactly.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
    End Sub
    ''' <summary>
    ''' Returns SQL text rather than running it. Both batches use String.Format placeholders {0} to
    ''' {3} for branch, start date, end date and the normal flag, so any literal brace added to the
    ''' SQL must be doubled or the format call fails. Each batch empties TCommission, rebuilds it
    ''' from TUser, and ends with two SELECTs, summary then details, which is the order
    ''' DoSch_TransAll and ReportDataSet expect.
    ''' </summary>
    Private Function GenerateCommission(nBranchId As Integer, bAllBch As Boolean) As String
        ' Single-branch batch: every step filters on @bchid, and the level sums are held in
        ' variables. A level-5 row loses the summed level-4 rates as a percent of its own
        ' qualified commission, and each level-4 row gains its own rate as a percent of the summed
        ' level-5 commission. With level-4 rates of 2 and 3 and one level-5 row at 1000, the
        ' level-5 row gets -50 while the level-4 rows get +20 and +30. Level 3 takes from levels 4
        ' and 5 the same way. The sales-rate multiplier is the highest rate among targets at or
        ' below total branch sales, or 1 when none applies.
        Dim xSql As XElement = <a><![CDATA[


Declare @lvl4Percent money 
Declare @lvl3Percent money
Declare @lvl3Amt money
Declare @lvl4Amt money
Declare @ttlsales money
Declare @salesrate money
Declare @bchid int
Declare @datefrom date
Declare @dateto date
Declare @IsNormal bit

SET @bchid = {0}
SET @datefrom = '{1}'
SET @dateto ='{2}'
SET @IsNormal = {3}

DELETE FROM TCommission;
IF OBJECT_ID('tempdb..#temptable', 'U') IS NOT NULL DROP TABLE #temptable; 
IF OBJECT_ID('tempdb..#tempdetail', 'U') IS NOT NULL DROP TABLE #tempdetail; 

INSERT INTO TCommission (commName,commFullName,commLevel,commRate ,commTtlSales,commTtlCommission,bchid,commQfyComm,commSupervisor,commManager,commTotal,commSalesTarget,commGrandTotal,commIndex)
    (SELECT usrName,usrFullName,usrCommLevel,ISNULL(usrCommission,0),0,0,bchid,0,0,0,0,0,0,0 FROM TUser WHERE bchid=@bchid)

SELECT * INTO #temptable FROM VCommission   
 	WHERE trnhdrType IN(1,7) AND bchid=@bchid AND trnhdrCreateDate >= @datefrom AND trnhdrCreateDate < @dateto;

UPDATE TCommission SET 
commTtlSales = ISNULL((SELECT SUM(a.trndtlLineAmt) FROM #temptable as a where a.trnhdrBillUser = TCommission.commName),0), 
commTtlCommission=ISNULL((SELECT SUM(a.trndtlCommission) FROM #temptable as a where a.trnhdrBillUser = TCommission.commName),0)

UPDATE TCommission SET commQfyComm = commTtlCommission

SET @lvl3Percent = ISNULL((SELECT SUM(commRate) FROM TCommission WHERE commLevel = 3 AND bchid=@bchid),0)
SET @lvl4Percent =  ISNULL((SELECT SUM(commRate) FROM TCommission WHERE  commLevel = 4 AND bchid=@bchid),0)

SET @lvl3Amt =  ISNULL((SELECT SUM(commQfyComm) FROM TCommission WHERE commLevel IN(4,5) AND bchid=@bchid),0)
SET @lvl4Amt =  ISNULL((SELECT SUM(commQfyComm) FROM TCommission WHERE commLevel = 5 AND bchid=@bchid),0)

UPDATE TCommission SET commSupervisor = commSupervisor -(commQfyComm * @lvl4Percent / 100) WHERE commLevel = 5 AND bchid=@bchid
UPDATE TCommission SET commSupervisor = commSupervisor +(@lvl4Amt * commRate / 100) WHERE commLevel = 4 AND bchid=@bchid

UPDATE TCommission SET commManager = commManager -(commQfyComm * @lvl3Percent / 100) WHERE commLevel IN(4,5) AND bchid=@bchid
UPDATE TCommission SET commManager = commManager +(@lvl3Amt * commRate / 100) WHERE commLevel = 3 AND bchid=@bchid

UPDATE TCommission SET commTotal = commQfyComm + commSupervisor + commManager

SET @ttlsales =  ISNULL((SELECT SUM(commTtlSales) FROM TCommission WHERE bchid=@bchid),0)

IF @IsNormal = 1 BEGIN SET @salesrate = ISNULL((SELECT TOP 1 salestrgNormalRate FROM TSalesTrg WHERE salestrgAmount <= @ttlsales AND bchid=@bchid ORDER BY salestrgNormalRate desc),1) END
ELSE BEGIN SET @salesrate = ISNULL((SELECT TOP 1 salestrgPromotionRate FROM TSalesTrg WHERE salestrgAmount <= @ttlsales AND bchid=@bchid ORDER BY salestrgPromotionRate desc),1) END

UPDATE TCommission SET commSalesTarget = @salesrate

UPDATE TCommission SET commGrandTotal = commTotal * @salesrate

SELECT a.*,b.trnhdrCreateDate,b.trnhdrRcpStr,b.trnhdrGrossAmt,b.trndtlIndex,b.stoitmCode,b.trndtlQty,b.trndtlPrice,b.trndtlLineAmt,b.trndtlCommission
INTO #tempdetail FROM TCommission AS a LEFT JOIN #temptable AS b ON a.commName = b.trnhdrBillUser AND a.bchid = b.bchid 
ORDER BY a.bchid,a.commLevel,a.commName,b.trnhdrRcpStr,b.trndtlIndex

UPDATE #tempdetail
SET #tempdetail.commIndex =#tempdetail.New_CODE_DEST
FROM (
      SELECT bchid,commLevel,commName,trnhdrRcpStr,trndtlIndex,commIndex, ROW_NUMBER() OVER (ORDER BY bchid,commLevel,commName,trnhdrRcpStr,trndtlIndex) AS New_CODE_DEST
      FROM #tempdetail
      ) #tempdetail

UPDATE #tempdetail SET trnhdrCreateDate=NULL, trnhdrRcpStr=NULL, trnhdrGrossAmt=NULL WHERE trndtlIndex > 1

SELECT * from TCommission WHERE commGrandTotal <> 0 ORDER BY commLevel,commName
SELECT * from #tempdetail 

DROP TABLE #temptable
DROP TABLE #tempdetail

                ]]></a>
        Dim strsql As String = xSql.Value

        ' All-branch batch: the same steps run over every user, but each sum and the sales-target
        ' lookup are correlated on the row's own bchid. Each branch therefore gets its own level
        ' transfers and multiplier, and no single branch variable is used. The detail rows are
        ' numbered by ROW_NUMBER in branch, level, user, receipt and line order, and the receipt
        ' header fields are blanked for lines after the first so each receipt header appears once.
        Dim xSql1 As XElement = <a><![CDATA[



Declare @bchid int
Declare @datefrom date
Declare @dateto date
Declare @IsNormal bit

SET @bchid = {0}
SET @datefrom = '{1}'
SET @dateto ='{2}'
SET @IsNormal = {3}


DELETE FROM TCommission;
IF OBJECT_ID('tempdb..#temptable', 'U') IS NOT NULL DROP TABLE #temptable; 
IF OBJECT_ID('tempdb..#tempdetail', 'U') IS NOT NULL DROP TABLE #tempdetail; 
INSERT INTO TCommission (commName,commFullName,commLevel,commRate ,commTtlSales,commTtlCommission,bchid,commQfyComm,commSupervisor,commManager,commTotal,commSalesTarget,commGrandTotal)
	(SELECT usrName,usrFullName,usrCommLevel,ISNULL(usrCommission,0),0,0,bchid,0,0,0,0,0,0 FROM TUser)

SELECT * INTO #temptable FROM VCommission   
 	WHERE trnhdrType IN(1,7) AND trnhdrCreateDate >= @datefrom AND trnhdrCreateDate < @dateto;

UPDATE TCommission SET 
commTtlSales = ISNULL((SELECT SUM(a.trndtlLineAmt) FROM #temptable as a where a.trnhdrBillUser = TCommission.commName  AND a.bchid=TCommission.bchid),0), 
commTtlCommission=ISNULL((SELECT SUM(a.trndtlCommission) FROM #temptable as a where a.trnhdrBillUser = TCommission.commName AND a.bchid=TCommission.bchid),0)

UPDATE TCommission SET commQfyComm = commTtlCommission

UPDATE TCommission SET commSupervisor = commSupervisor -(commQfyComm * (ISNULL((SELECT SUM(a.commRate) FROM TCommission as a WHERE  a.commLevel = 4 AND a.bchid=TCommission.bchid),0)) / 100) WHERE commLevel = 5
UPDATE TCommission SET commSupervisor = commSupervisor +((ISNULL((SELECT SUM(a.commQfyComm) FROM TCommission as a WHERE a.commLevel = 5 AND a.bchid=TCommission.bchid),0)) * commRate / 100) WHERE commLevel = 4

UPDATE TCommission SET commManager = commManager -(commQfyComm * (ISNULL((SELECT SUM(a.commRate) FROM TCommission as a WHERE a.commLevel = 3 AND a.bchid=TCommission.bchid),0)) / 100) WHERE commLevel IN(4,5)
UPDATE TCommission SET commManager = commManager +((ISNULL((SELECT SUM(a.commQfyComm) FROM TCommission as a WHERE a.commLevel IN(4,5) AND a.bchid=TCommission.bchid),0)) * commRate / 100) WHERE commLevel = 3

UPDATE TCommission SET commTotal = commQfyComm + commSupervisor + commManager

IF @IsNormal = 1 
BEGIN 
UPDATE TCommission SET commSalesTarget = (ISNULL((SELECT TOP 1 a.salestrgNormalRate FROM TSalesTrg as a WHERE a.salestrgAmount <= (ISNULL((SELECT SUM(b.commTtlSales) FROM TCommission as b WHERE b.bchid=TCommission.bchid),0)) AND a.bchid=TCommission.bchid ORDER BY a.salestrgNormalRate desc),1))  END
ELSE BEGIN 
UPDATE TCommission SET commSalesTarget = (ISNULL((SELECT TOP 1 a.salestrgPromotionRate FROM TSalesTrg as a WHERE a.salestrgAmount <= (ISNULL((SELECT SUM(b.commTtlSales) FROM TCommission as b WHERE b.bchid=TCommission.bchid),0)) AND a.bchid=TCommission.bchid ORDER BY a.salestrgPromotionRate desc),1)) END

UPDATE TCommission SET commGrandTotal = commTotal * commSalesTarget

SELECT a.*,b.trnhdrCreateDate,b.trnhdrRcpStr,b.trnhdrGrossAmt,b.trndtlIndex,b.stoitmCode,b.trndtlQty,b.trndtlPrice,b.trndtlLineAmt,b.trndtlCommission
INTO #tempdetail FROM TCommission AS a LEFT JOIN #temptable AS b ON a.commName = b.trnhdrBillUser AND a.bchid = b.bchid 
ORDER BY a.bchid,a.commLevel,a.commName,b.trnhdrRcpStr,b.trndtlIndex

UPDATE #tempdetail
SET #tempdetail.commIndex =#tempdetail.New_CODE_DEST
FROM (
      SELECT bchid,commLevel,commName,trnhdrRcpStr,trndtlIndex,commIndex, ROW_NUMBER() OVER (ORDER BY bchid,commLevel,commName,trnhdrRcpStr,trndtlIndex) AS New_CODE_DEST
      FROM #tempdetail
      ) #tempdetail

UPDATE #tempdetail SET trnhdrCreateDate=NULL, trnhdrRcpStr=NULL, trnhdrGrossAmt=NULL WHERE trndtlIndex > 1

SELECT * from TCommission WHERE commGrandTotal <> 0 ORDER BY commLevel,commName
SELECT * from #tempdetail 

DROP TABLE #temptable
DROP TABLE #tempdetail
        

        ]]></a>
        Dim strsql1 As String = xSql1.Value
        Dim isNormal As Integer
        ' Any rate text other than normal, in any letter case, gives 0, which makes the batch use
        ' the promotion rates.
        If cbRate.EditValue.ToString.ToLower = "normal" Then
            isNormal = 1
        Else
            isNormal = 0
        End If
        If bAllBch Then
            ' The end date goes one day on because the batch keeps only sales before that end
            ' date; a To of the 30th sends the 31st, so sales timed at any hour of the 30th
            ' count. Dates go as yyyy-MM-dd so SQL Server reads them the same whatever the
            ' culture.
            GenerateCommission = String.Format(strsql1, nBranchId, Format(dpFrom.Value, "yyyy-MM-dd"), Format(dpTo.Value.AddDays(1), "yyyy-MM-dd"), isNormal)
        Else
            GenerateCommission = String.Format(strsql, nBranchId, Format(dpFrom.Value, "yyyy-MM-dd"), Format(dpTo.Value.AddDays(1), "yyyy-MM-dd"), isNormal)
        End If

    End Function
    Private Sub DoSch_TransAll()
        mdUtil.mdWait(True)
        ' Clears the rows of the previous search so the result sets hold only this run's data.
        _dsComm.Clear()
        ' Three cases: a 9999 user who picked (All) runs the all-branch batch, a 9999 user who
        ' picked a branch runs the single-branch batch for that branch, and any other user runs it
        ' for their own branch.
        If gnBchid = 9999 And sluBch.EditValue = -1 Then
            mdSqlComm.mdSQLFillData(GenerateCommission(gnBchid, True), _dsComm, False, Nothing)
        ElseIf gnBchid = 9999 And sluBch.EditValue <> -1 Then
            mdSqlComm.mdSQLFillData(GenerateCommission(sluBch.EditValue, False), _dsComm, False, Nothing)
        Else
            mdSqlComm.mdSQLFillData(GenerateCommission(gnBchid, False), _dsComm, False, Nothing)
        End If

        ' Only the summary table goes to the grid. Merge adds its columns to _dtList the first
        ' time, which is what later enables design and print.
        _dtList.Clear()
        If _dsComm.Tables(0).Rows.Count > 0 Then
            _dtList.Merge(_dsComm.Tables(0))
        End If

        mdUtil.mdWait(False)
    End Sub
    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        DoSch_TransAll()
    End Sub
    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        ' With no summary rows there is nothing to export, so no dialog is shown.
        If _dtList.Rows.Count = 0 Then
            Exit Sub
        End If
        Dim Save As New SaveFileDialog
        ' The export comes from the grid, not from the report, so it writes the summary columns as
        ' the grid currently shows them.
        If cbExport.Text = "CSV" Then
            Save.RestoreDirectory = False
            Save.DefaultExt = "*.csv"
            Save.Filter = "CSV File|*.csv"
            ' Cancelling the dialog skips the export; any other result writes to the chosen path.
            If Not (Save.ShowDialog(Owner) = DialogResult.Cancel) Then
                Dim FilePath As String = Save.FileName
                gcList.ExportToCsv(FilePath)
            End If
        ElseIf cbExport.Text = "PDF" Then
            Save.RestoreDirectory = False
            Save.DefaultExt = "*.PDF"
            Save.Filter = "PDF File|*.PDF"
            If Not (Save.ShowDialog(Owner) = DialogResult.Cancel) Then
                Dim FilePath As String = Save.FileName
                gcList.ExportToPdf(FilePath)
            End If
        ElseIf cbExport.Text = "Text" Then
            Save.RestoreDirectory = False
            Save.DefaultExt = "*.TXT"
            Save.Filter = "TXT File|*.TXT"
            If Not (Save.ShowDialog(Owner) = DialogResult.Cancel) Then
                Dim FilePath As String = Save.FileName
                gcList.ExportToText(FilePath)
            End If
        ElseIf cbExport.Text = "XLS" Then
            Save.RestoreDirectory = False
            Save.DefaultExt = "*.XLS"
            Save.Filter = "XLS File|*.XLS"
            If Not (Save.ShowDialog(Owner) = DialogResult.Cancel) Then
                Dim FilePath As String = Save.FileName
                gcList.ExportToXls(FilePath)
            End If
        ElseIf cbExport.Text = "XLSX" Then
            Save.RestoreDirectory = False
            Save.DefaultExt = "*.XLSX"
            Save.Filter = "XLSX File|*.XLSX"
            If Not (Save.ShowDialog(Owner) = DialogResult.Cancel) Then
                Dim FilePath As String = Save.FileName
                gcList.ExportToXlsx(FilePath)
            End If
        End If
    End Sub
End Class
