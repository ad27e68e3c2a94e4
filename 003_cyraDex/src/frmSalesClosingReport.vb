' Shows a cash sales closing report. For each register closing in the chosen date range and
' branch, it totals sales, cost, cash and other payments, opening cash, skims, expenses and
' closing cash, then shows them in a grid with footer sums. Load fills the branch picker when
' gnBchid is 9999, and InitList builds the _dtList schema and grid columns before InitVal sets the
' defaults. The search button runs DoSch_TransAll, which rebuilds _dtList from one SQL batch;
' print and export read that table afterwards, so they have no rows until a search has run. Cost
' is shown and reported only when the user level includes LevelCanViewSalesCost.
Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraGrid
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting

Public Class frmSalesClosingReport
    ''' <summary>
    ''' Shared result table. Its schema is created in InitList and it is bound once as the grid's
    ''' data source. DoSch_TransAll clears it and refills it, and print, design, export and
    ''' ReportDataSet all read it.
    ''' </summary>
    Private _dtList As DataTable
    Private _gcClass As clsGcClass

    ''' <summary>
    ''' Disposes the helper only if it exists and then sets the field to Nothing, so a repeated
    ''' close does not dispose it twice.
    ''' </summary>
    Private Sub frmSalesClosingReport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmSalesClosingReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call mdUtil.mdEventLogging(Me, True)

        Call mdTools.mdChgCulture(Me, GetType(frmSalesClosingReport))

        ' The branch picker is shown only when gnBchid equals 9999. Otherwise it is hidden and
        ' DoSch_TransAll always filters on gnBchid itself.
        If gnBchid = 9999 Then
            'Fill Branch Code
            Dim sQuery As String
            Dim dsData As New DataSet : Dim drData As DataRow

            ' Inside this branch gnBchid is 9999, so the query lists the active TBchInfo rows
            ' whose bchid is 9999, in id order.
            sQuery = " Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; "
            Call mdSqlComm.mdSQLFillData(sQuery, dsData, False, Nothing)

            ' Adds a sentinel row with id -1 at the top of the list. DoSch_TransAll treats -1 as
            ' "no branch filter", which is why the picker starts on -1.
            drData = dsData.Tables(0).NewRow
            drData("bchinfoid") = -1
            drData("bchinfoCode") = "(All)"
            drData("bchinfoName") = "(All)"
            dsData.Tables(0).Rows.InsertAt(drData, 0)

            sluBch.Properties.DataSource = dsData.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"

            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)

            ' With the text editor disabled the user can only pick from the list, so EditValue is
            ' always -1 or one of the loaded bchinfoid values.
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            sluBch.EditValue = -1
        Else
            'hide branch 
            lbBch.Visible = False
            sluBch.Visible = False

        End If

        ' InitList must run here, before any button can be used, because every handler below reads
        ' _dtList and expects it to exist.
        Call InitList()
        ' The bitwise And gives the flag's value when the bit is set and 0 when it is not. For
        ' example, a level that lacks RptLevelCanExportReport gives 0, which converts to False and
        ' hides the three export controls.
        Me.btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport)
        Me.btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport)
        Me.lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        Me.cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        Me.btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
    End Sub

    ''' <summary>
    ''' Builds the data source used by both report design and print. Table 0 is TCompany with the
    ''' server time and the login name added. Table 1 is a copy of the grid rows named
    ''' ItemTransactionList. Table 2 is a single ReportInfo row with titles and the searched date
    ''' range.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim dsData As New DataSet

        ' Single quotes in the login name are doubled so the name stays inside the SQL string
        ' literal.
        Call mdSqlComm.mdSQLFillData("" & _
                                     " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbCrLf, dsData, False, Nothing)
        dsData.Tables(0).TableName = "TCompany"

        ' A copy is added, not _dtList itself, so removing TotalCost below changes only the report
        ' data and leaves the grid's table intact.
        dsData.Tables.Add(_dtList.Copy())
        dsData.Tables(1).TableName = "ItemTransactionList"

        dsData.Tables.Add("ReportInfo")
        dsData.Tables("ReportInfo").Columns.Add("SummaryReportName")
        dsData.Tables("ReportInfo").Columns.Add("DetailReportName")
        dsData.Tables("ReportInfo").Columns.Add("SearchingDate")

        Dim dr As DataRow
        dr = dsData.Tables("ReportInfo").NewRow
        dr("SummaryReportName") = "Summary Cash Sales Closing Report"
        dr("DetailReportName") = "Details Cash Sales Closing Report"
        ' Uses only the picker dates in dd/MM/yyyy form, so the text shows no time even when
        ' ckSchTime narrowed the search.
        dr("SearchingDate") = "From Date " & Format(Me.dpFrom.Value, "dd/MM/yyyy") & " To " & Format(Me.dpTo.Value, "dd/MM/yyyy")
        dsData.Tables("ReportInfo").Rows.Add(dr)

        ' Without the cost permission the TotalCost column is dropped from the report data,
        ' matching the grid, which never adds that column for such users.
        If (glUsrLevel And enumUsrLevel.LevelCanViewSalesCost) = 0 Then
            dsData.Tables(1).Columns.Remove("TotalCost")
            dsData.AcceptChanges()
        End If

        Return dsData
    End Function

    Private Sub btReportDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportDesign.Click

        ' Design checks columns, not rows, so the designer can be opened before any search has
        ' returned data.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"), _
                   MsgBoxStyle.Exclamation)
            Exit Sub
        End If


        ' Design, print and manage all use TypeRptSalesClosingReport, so they work on the same set
        ' of stored report layouts.
        Dim rptDesigner As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptSalesClosingReport, 0)
        ' If no layout is chosen, SelectReportid returns False and nothing runs.
        If rptDesigner.SelectReportid(dlgRptSelect.enumAction.Design) Then
            rptDesigner.Run(ReportDataSet())
        End If
    End Sub

    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        ' Printing needs at least one result row, which a search must have provided.
        If _dtList.Rows.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), _
                   MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim rptDesigner As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptSalesClosingReport, 0)

        If rptDesigner.SelectReportid(dlgRptSelect.enumAction.Print) Then
            Dim xtraRpt As XtraReport = rptDesigner.LoadRpt()
            ' The data source is attached after the layout is loaded and before the preview opens.
            xtraRpt.DataSource = ReportDataSet()
            xtraRpt.ShowPreview()
        End If
    End Sub

    Private Sub printingSystem_StartPrint(ByVal sender As Object, ByVal e As PrintDocumentEventArgs)
        ' Sends the print job to the first printer in the installed list.
        e.PrintDocument.PrinterSettings.PrinterName = _
            System.Drawing.Printing.PrinterSettings.InstalledPrinters(0)
    End Sub
    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        Dim dsXmlList As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptSalesClosingReport)
        ' The management dialog opens only when at least one stored layout exists for this report
        ' type; otherwise the click does nothing.
        If dsXmlList.Tables("TXmlSto").Rows.Count > 0 Then
            Using dlgSelect As New dlgRptSelect()
            With dlgSelect
                ._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptSalesClosingReport
                ._dsXmlSto = dsXmlList
                ._Action = dlgRptSelect.enumAction.Manage
                .ShowDialog(Me)
            End With
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Defines the 15 typed columns of _dtList and then adds the grid columns in display order,
    ''' which differs from the table's column order. It finishes by calling InitVal. The numeric
    ''' columns are Decimal so the grid can sum them in footers.
    ''' </summary>
    Sub InitList()
        'Create Columns
        _dtList = New DataTable
        _dtList.Columns.Add("chrtrnUserName", Type.GetType("System.String"))
        _dtList.Columns.Add("MachineName", Type.GetType("System.String"))
        _dtList.Columns.Add("chrtrnOpeningTime", Type.GetType("System.DateTime"))
        _dtList.Columns.Add("chrtrnClosingTime", Type.GetType("System.DateTime"))
        _dtList.Columns.Add("bchinfoCode", Type.GetType("System.String"))
        _dtList.Columns.Add("TotalSales", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("TotalCost", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("TotalOtherSales", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("TotalCashSales", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("TotalOpenCash", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("TotalSkim", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("TotalExpenses", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("TotalCloseCash", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("TotalDifferent", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("bchid", Type.GetType("System.Int32"))

        ' Group footers stay visible, so the per-group sums below show even for collapsed groups.
        gvList.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways

        Dim pGridColumn As DevExpress.XtraGrid.Columns.GridColumn
        pGridColumn = gvList.Columns.AddField("chrtrnOpeningTime")
        With pGridColumn
            .FieldName = "chrtrnOpeningTime"
            .Caption = mdTools.mdGetLangString(Me.Name, "OpeningDate", "")
            .DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            ' Both time columns use the shared date-time format that includes seconds.
            .DisplayFormat.FormatString = mdConst.gszDateTimeShortSecondFormat
            .Visible = True
        End With


        pGridColumn = gvList.Columns.AddField("chrtrnClosingTime")
        With pGridColumn
            .FieldName = "chrtrnClosingTime"
            .Caption = mdTools.mdGetLangString(Me.Name, "ClosingDate", "")
            .DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            .DisplayFormat.FormatString = mdConst.gszDateTimeShortSecondFormat
            .Visible = True
        End With

        pGridColumn = gvList.Columns.AddField("chrtrnUserName")
        With pGridColumn
            .FieldName = "chrtrnUserName"
            .Caption = mdTools.mdGetLangString(Me.Name, "UserName", "")
            .Visible = True
        End With

        pGridColumn = gvList.Columns.AddField("MachineName")
        With pGridColumn
            .FieldName = "MachineName"
            .Caption = mdTools.mdGetLangString(Me.Name, "MachineName", "")
            .Visible = True
        End With

        pGridColumn = gvList.Columns.AddField("bchinfoCode")
        With pGridColumn
            .FieldName = "bchinfoCode"
            .Caption = mdTools.mdGetLangString(Me.Name, "BranchCode", "")
            .Visible = True
        End With

        pGridColumn = gvList.Columns.AddField("TotalSales")
        With pGridColumn
            .FieldName = "TotalSales"
            .Caption = mdTools.mdGetLangString(Me.Name, "TotalSales", "")
            .DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            ' The c2 format shows currency with two decimals in the current culture.
            .DisplayFormat.FormatString = "{0:c2}"
            .Visible = True
        End With

        ' The cost column is added only when the user level has LevelCanViewSalesCost.
        If (glUsrLevel And enumUsrLevel.LevelCanViewSalesCost) <> 0 Then
            pGridColumn = gvList.Columns.AddField("TotalCost")
            With pGridColumn
                .FieldName = "TotalCost"
                .Caption = mdTools.mdGetLangString(Me.Name, "Cost", "")
                .DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                .DisplayFormat.FormatString = "{0:c2}"
                .Visible = True
            End With

        End If
        pGridColumn = gvList.Columns.AddField("TotalOtherSales")
        With pGridColumn
            .FieldName = "TotalOtherSales"
            .Caption = mdTools.mdGetLangString(Me.Name, "OthersPaymentSales", "")
            .DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            .DisplayFormat.FormatString = "{0:c2}"
            .Visible = True
        End With

        pGridColumn = gvList.Columns.AddField("TotalCashSales")
        With pGridColumn
            .FieldName = "TotalCashSales"
            .Caption = mdTools.mdGetLangString(Me.Name, "CashSales", "")
            .DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            .DisplayFormat.FormatString = "{0:c2}"
            .Visible = True
        End With


        pGridColumn = gvList.Columns.AddField("TotalOpenCash")
        With pGridColumn
            .FieldName = "TotalOpenCash"
            .Caption = mdTools.mdGetLangString(Me.Name, "AddOpenCash", "")
            .DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            .DisplayFormat.FormatString = "{0:c2}"
            .Visible = True
        End With

        pGridColumn = gvList.Columns.AddField("TotalSkim")
        With pGridColumn
            .FieldName = "TotalSkim"
            .Caption = mdTools.mdGetLangString(Me.Name, "MinusSkim", "")
            .DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            .DisplayFormat.FormatString = "{0:c2}"
            .Visible = True
        End With

        pGridColumn = gvList.Columns.AddField("TotalExpenses")
        With pGridColumn
            .FieldName = "TotalExpenses"
            .Caption = mdTools.mdGetLangString(Me.Name, "MinusExpenses", "")
            .DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            .DisplayFormat.FormatString = "{0:c2}"
            .Visible = True
        End With

        pGridColumn = gvList.Columns.AddField("TotalCloseCash")
        With pGridColumn
            .FieldName = "TotalCloseCash"
            .Caption = mdTools.mdGetLangString(Me.Name, "MinusCloseCash", "")
            .DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            .DisplayFormat.FormatString = "{0:c2}"
            .Visible = True
        End With

        pGridColumn = gvList.Columns.AddField("TotalDifferent")
        With pGridColumn
            .FieldName = "TotalDifferent"
            .Caption = mdTools.mdGetLangString(Me.Name, "DifferentOverShort", "")
            .DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            .DisplayFormat.FormatString = "{0:c2}"
            .Visible = True
        End With

        ' Adds a footer sum, in the same currency format, for each amount column.
        Call clsSQLColumn.SetSumColumnFooter(gvList, "TotalSales", "{0:c2}")
        Call clsSQLColumn.SetSumColumnFooter(gvList, "TotalCost", "{0:c2}")
        Call clsSQLColumn.SetSumColumnFooter(gvList, "TotalOtherSales", "{0:c2}")
        Call clsSQLColumn.SetSumColumnFooter(gvList, "TotalCashSales", "{0:c2}")
        Call clsSQLColumn.SetSumColumnFooter(gvList, "TotalOpenCash", "{0:c2}")
        Call clsSQLColumn.SetSumColumnFooter(gvList, "TotalSkim", "{0:c2}")
        Call clsSQLColumn.SetSumColumnFooter(gvList, "TotalExpenses", "{0:c2}")
        Call clsSQLColumn.SetSumColumnFooter(gvList, "TotalCloseCash", "{0:c2}")
        Call clsSQLColumn.SetSumColumnFooter(gvList, "TotalDifferent", "{0:c2}")

        Call InitVal()
    End Sub

    ''' <summary>
    ''' Sets both pickers to dd/MM/yyyy, defaults the range to the whole current month, fills the
    ''' export choices and leaves the time inputs off.
    ''' </summary>
    Private Sub InitVal()
        With dpFrom
            .Format = DateTimePickerFormat.Custom
            .CustomFormat = "dd/MM/yyyy"
        End With

        With dpTo
            .Format = DateTimePickerFormat.Custom
            .CustomFormat = "dd/MM/yyyy"
        End With

        Dim dtmDate As Date
        ' DateSerial gives day 1 of the current month. In a 31-day month, day 1 plus one month is
        ' day 1 of the next month, and minus one day gives day 31, the To value.
        dtmDate = DateSerial(Now.Year, Now.Month, 1)
        dpFrom.Value = dtmDate
        dpTo.Value = dtmDate.AddMonths(1).AddDays(-1)

        ' These texts must match the strings compared in btExport_Click exactly, or that export
        ' does nothing.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor

        ' Time filtering starts off; ckSchTime_CheckedChanged turns the time inputs on and off
        ' with the box.
        ckSchTime.Checked = False
        tmFrom.Enabled = False
        tmTo.Enabled = False
    End Sub

#Region "SearchRegion"

    ''' <summary>
    ''' Builds the filter text, runs the SQL batch on a new connection and merges the first result
    ''' table into _dtList. The wait indicator stays on throughout.
    ''' </summary>
    Private Sub DoSch_TransAll()
        Dim sQuery As String : Dim sMachineCheck As String

        ' The batch creates one temp row per closing record (chrtrnType 2) that passes filter {0}.
        ' Sales, cost, cash payments (trnpymType 1) and other payments are summed over
        ' transactions whose id lies above the batch's opening last id (type 1) and at or below
        ' its closing last id, for the same branch, batch and machine. Open cash sums types 1 and
        ' 5, and expenses, skim and close cash sum types 3, 4 and 2. Each id lookup must match at
        ' most one row; if none matches, the comparison is unknown and the total falls back to 0.
        Dim oXmlSch As XElement = <a><![CDATA[

IF OBJECT_ID('tempdb..#temptable', 'U') IS NOT NULL DROP TABLE #temptable;

SELECT      chrtrnUserName, MachineName, chrtrnCreateTime as chrtrnClosingTime, bchinfoCode, bchid, chrtrnBatch,chrtrnMachineNameid, 
            CAST(0 as money) AS TotalSales, CAST(0 as money) AS TotalOpenCash, 
            CAST(0 as money) AS TotalSkim, CAST(0 as money) AS TotalExpenses, 
            CAST(0 as money) AS TotalCloseCash, CAST(0 as money) AS TotalDifferent,
            CAST(0 as money) AS TotalCashSales, CAST(0 as money) AS TotalCost,
			CAST(0 as money) AS TotalOtherSales, GETDATE() AS chrtrnOpeningTime
INTO        #temptable
FROM        VChrTrn 
WHERE       chrtrnType=2 {0}


UPDATE  #temptable
SET     TotalCost=(SELECT ISNULL(SUM(trnhdrCost),0) FROM TTrnHdr 
                                where TTrnHdr.bchid=#temptable.bchid
                                AND trnhdrid>(SELECT chrtrnLasttrnhdrid FROM TChrTrn where TChrTrn.chrtrnType=1 AND TChrTrn.bchid=#temptable.bchid AND TChrTrn.chrtrnBatch=#temptable.chrtrnBatch AND TChrTrn.chrtrnMachineNameid=#temptable.chrtrnMachineNameid) 
                                AND trnhdrid<=(SELECT chrtrnLasttrnhdrid FROM TChrTrn where TChrTrn.chrtrnType=2 AND TChrTrn.bchid=#temptable.bchid AND TChrTrn.chrtrnBatch=#temptable.chrtrnBatch AND TChrTrn.chrtrnMachineNameid=#temptable.chrtrnMachineNameid)
                                {1}),
		TotalSales=(SELECT ISNULL(SUM(trnhdrRoundAmt),0) FROM TTrnHdr 
                                where TTrnHdr.bchid=#temptable.bchid
                                AND trnhdrid>(SELECT chrtrnLasttrnhdrid FROM TChrTrn where TChrTrn.chrtrnType=1 AND TChrTrn.bchid=#temptable.bchid AND TChrTrn.chrtrnBatch=#temptable.chrtrnBatch AND TChrTrn.chrtrnMachineNameid=#temptable.chrtrnMachineNameid) 
                                AND trnhdrid<=(SELECT chrtrnLasttrnhdrid FROM TChrTrn where TChrTrn.chrtrnType=2 AND TChrTrn.bchid=#temptable.bchid AND TChrTrn.chrtrnBatch=#temptable.chrtrnBatch AND TChrTrn.chrtrnMachineNameid=#temptable.chrtrnMachineNameid)
                                {1}),
		TotalCashSales=(SELECT ISNULL(SUM(trnpymAmt),0) FROM VTrnPym 
                                where VTrnPym.bchid=#temptable.bchid AND VTrnPym.trnpymType=1
                                AND trnhdrid>(SELECT chrtrnLasttrnhdrid FROM TChrTrn where TChrTrn.chrtrnType=1 AND TChrTrn.bchid=#temptable.bchid AND TChrTrn.chrtrnBatch=#temptable.chrtrnBatch AND TChrTrn.chrtrnMachineNameid=#temptable.chrtrnMachineNameid) 
                                AND trnhdrid<=(SELECT chrtrnLasttrnhdrid FROM TChrTrn where TChrTrn.chrtrnType=2 AND TChrTrn.bchid=#temptable.bchid AND TChrTrn.chrtrnBatch=#temptable.chrtrnBatch AND TChrTrn.chrtrnMachineNameid=#temptable.chrtrnMachineNameid)
                                {1}),
		TotalOtherSales=(SELECT ISNULL(SUM(trnpymAmt),0) FROM VTrnPym 
                                where VTrnPym.bchid=#temptable.bchid AND VTrnPym.trnpymType<>1
                                AND trnhdrid>(SELECT chrtrnLasttrnhdrid FROM TChrTrn where TChrTrn.chrtrnType=1 AND TChrTrn.bchid=#temptable.bchid AND TChrTrn.chrtrnBatch=#temptable.chrtrnBatch AND TChrTrn.chrtrnMachineNameid=#temptable.chrtrnMachineNameid) 
                                AND trnhdrid<=(SELECT chrtrnLasttrnhdrid FROM TChrTrn where TChrTrn.chrtrnType=2 AND TChrTrn.bchid=#temptable.bchid AND TChrTrn.chrtrnBatch=#temptable.chrtrnBatch AND TChrTrn.chrtrnMachineNameid=#temptable.chrtrnMachineNameid)
                                {1}),
        
        TotalOpenCash=(SELECT ISNULL(SUM(TChrTrn.chrtrnAmount),0) FROM TChrTrn where TChrTrn.chrtrnType IN (1,5) AND TChrTrn.chrtrnBatch=#temptable.chrtrnBatch AND TChrTrn.bchid=#temptable.bchid AND TChrTrn.chrtrnMachineNameid=#temptable.chrtrnMachineNameid),
        TotalCloseCash=(SELECT ISNULL(SUM(TChrTrn.chrtrnAmount),0) FROM TChrTrn where TChrTrn.chrtrnType=2 AND TChrTrn.chrtrnBatch=#temptable.chrtrnBatch AND TChrTrn.bchid=#temptable.bchid AND TChrTrn.chrtrnMachineNameid=#temptable.chrtrnMachineNameid),
        TotalExpenses=(SELECT ISNULL(SUM(TChrTrn.chrtrnAmount),0) FROM TChrTrn where TChrTrn.chrtrnType=3 AND TChrTrn.chrtrnBatch=#temptable.chrtrnBatch AND TChrTrn.bchid=#temptable.bchid AND TChrTrn.chrtrnMachineNameid=#temptable.chrtrnMachineNameid),
        TotalSkim=(SELECT ISNULL(SUM(TChrTrn.chrtrnAmount),0) FROM TChrTrn where TChrTrn.chrtrnType=4 AND TChrTrn.chrtrnBatch=#temptable.chrtrnBatch AND TChrTrn.bchid=#temptable.bchid AND TChrTrn.chrtrnMachineNameid=#temptable.chrtrnMachineNameid),
        chrtrnOpeningTime=(SELECT chrtrnCreateTime FROM TChrTrn where TChrTrn.chrtrnType=1 AND TChrTrn.chrtrnBatch=#temptable.chrtrnBatch AND TChrTrn.bchid=#temptable.bchid AND TChrTrn.chrtrnMachineNameid=#temptable.chrtrnMachineNameid)
        

UPDATE  #temptable SET TotalDifferent=TotalCashSales+TotalOpenCash+TotalExpenses+TotalSkim+TotalCloseCash

SELECT * FROM #temptable

DROP TABLE #temptable

 ]]></a>
        ' Despite its name, this variable holds the whole WHERE suffix for {0}: the time range
        ' first, then the branch condition.
        Dim sSearchBranch As String
        sSearchBranch = ""
        If ckSchTime.Checked Then
            ' Each bound takes its date from a picker and its time from the matching time edit.
            Dim dtFrom As DateTime = New DateTime(dpFrom.Value.Year, dpFrom.Value.Month, dpFrom.Value.Day, tmFrom.Time.Hour, tmFrom.Time.Minute, tmFrom.Time.Second)
            Dim dtTo As DateTime = New DateTime(dpTo.Value.Year, dpTo.Value.Month, dpTo.Value.Day, tmTo.Time.Hour, tmTo.Time.Minute, tmTo.Time.Second)
            ' One second is added to the end bound before the range is built. For example, a To
            ' time of 17:30:00 is passed as 17:30:01.
            dtTo = dtTo.AddSeconds(1)
            sSearchBranch = sSearchBranch & " AND chrtrnCreateTime " & clsCommon.SQLGetDayShiftedTime(dtFrom, dtTo, True, False)
        Else
            ' Without a time filter, only the picker dates are passed, and the two boolean
            ' arguments are reversed from the timed case.
            sSearchBranch = sSearchBranch & "AND chrtrnCreateTime " & clsCommon.SQLGetDayShiftedTime(dpFrom.Value, dpTo.Value, False, True)
        End If

        If gnBchid = 9999 Then
            If sluBch.EditValue <> -1 Then
                ' The time condition is always set by now, so this check is always true and " AND
                ' " is always added.
                If sSearchBranch <> "" Then
                    sSearchBranch = sSearchBranch & " AND "
                End If
                ' When a branch other than the -1 sentinel is selected, its id is appended as
                ' bchid=<id>; with -1 there is no branch filter.
                sSearchBranch = sSearchBranch + ("bchid=" & sluBch.EditValue)
            End If
        Else
            If sSearchBranch <> "" Then
                sSearchBranch = sSearchBranch & " AND "
            End If
            ' Users whose gnBchid is not 9999 are always limited to their own branch.
            sSearchBranch = sSearchBranch + "bchid=" & gnBchid
        End If
        sMachineCheck = ""
        ' In multi-cashier mode, the sales and payment subqueries also require the transaction's
        ' machine to match the closing row's machine. The cash movement totals already match on
        ' machine in every mode.
        If clsCommon.IsMultiCashier() Then
            sMachineCheck = "AND #temptable.chrtrnMachineNameid=trnhdrMachineNameid"
        End If

        ' String.Format fills {0} once and {1} in each of the four transaction subqueries. The SQL
        ' text uses no other braces, so String.Format finds no other placeholders.
        sQuery = String.Format(oXmlSch.Value, sSearchBranch, sMachineCheck)
        Call mdUtil.mdWait(True)

        ' The table is cleared before the query runs, so a failed connection or query leaves the
        ' grid empty instead of showing stale rows.
        _dtList.Clear()

        Dim dsData As DataSet = New DataSet

        Dim Success As Boolean = False
        ' The connection is used only for this fill and is disposed when the Using block ends.
        Using oSqlConn As clsSQLConn = New clsSQLConn(mdConst.mdGetSQLConnectString(False))
            oSqlConn._nCmdTimeOut = 0

            If oSqlConn.IsConnOK(True) Then
                ' Success stays False when the connection check fails, and nothing is merged in
                ' that case.
                Success = oSqlConn.FillData(sQuery, dsData, Nothing)
            End If
        End Using

        If Success Then
            ' Merge adds the rows to the existing bound table. It also adds the extra result
            ' columns chrtrnBatch and chrtrnMachineNameid to _dtList the first time, because the
            ' default missing-schema action is Add.
            _dtList.Merge(dsData.Tables(0), True)
        End If
        ' The grid is bound only on the first search. Later searches change the same table through
        ' Clear and Merge, and the grid follows those changes.
        If gcList.DataSource Is Nothing Then gcList.DataSource = _dtList
        Call mdUtil.mdWait(False)
    End Sub

#End Region

    Private Sub LVRefreshHeader()
    End Sub

    Private Sub btSch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSch.Click
        Call DoSch_TransAll()
    End Sub


    ''' <summary>
    ''' Exports the grid itself, so the file holds the grid's columns, for example without cost when
    ''' that column was never added. Nothing happens when there are no rows or when the combo text
    ''' matches no format.
    ''' </summary>
    Private Sub btExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExport.Click
        If _dtList.Rows.Count = 0 Then
            Exit Sub
        End If
        Dim sfdExport As SaveFileDialog = New SaveFileDialog
        If cbExport.Text = "CSV" Then
            sfdExport.RestoreDirectory = False
            sfdExport.DefaultExt = "*.csv"
            sfdExport.Filter = "CSV File|*.csv"
            ' Any dialog result other than Cancel writes the file to the chosen path.
            If sfdExport.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                Dim exportFilePath As String = sfdExport.FileName
                gcList.ExportToCsv(exportFilePath)
            End If
        ElseIf cbExport.Text = "PDF" Then
            sfdExport.RestoreDirectory = False
            sfdExport.DefaultExt = "*.PDF"
            sfdExport.Filter = "PDF File|*.PDF"
            If sfdExport.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                Dim exportFilePath As String = sfdExport.FileName
                gcList.ExportToPdf(exportFilePath)
            End If
        ElseIf cbExport.Text = "Text" Then
            sfdExport.RestoreDirectory = False
            sfdExport.DefaultExt = "*.TXT"
            sfdExport.Filter = "TXT File|*.TXT"
            If sfdExport.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                Dim exportFilePath As String = sfdExport.FileName
                gcList.ExportToText(exportFilePath)
            End If
        ElseIf cbExport.Text = "XLS" Then
            sfdExport.RestoreDirectory = False
            sfdExport.DefaultExt = "*.XLS"
            sfdExport.Filter = "XLS File|*.XLS"
            If sfdExport.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                Dim exportFilePath As String = sfdExport.FileName
                gcList.ExportToXls(exportFilePath)
            End If
        ElseIf cbExport.Text = "XLSX" Then
            sfdExport.RestoreDirectory = False
            sfdExport.DefaultExt = "*.XLSX"
            sfdExport.Filter = "XLSX File|*.XLSX"
            If sfdExport.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                Dim exportFilePath As String = sfdExport.FileName
                gcList.ExportToXlsx(exportFilePath)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Keeps the time inputs in step with the checkbox, which also decides in DoSch_TransAll
    ''' whether times are part of the range.
    ''' </summary>
    Private Sub ckSchTime_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckSchTime.CheckedChanged
        tmFrom.Enabled = ckSchTime.Checked
        tmTo.Enabled = ckSchTime.Checked
    End Sub

End Class
