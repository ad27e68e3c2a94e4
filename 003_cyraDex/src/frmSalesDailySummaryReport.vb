' Builds a daily sales summary per branch and transaction date over a chosen date range, with one
' column per payment type, and shows it in a DevExpress grid that can be printed, laid out in the
' report designer or exported. On load the form sets up the branch or factory picker and calls
' InitList, which creates an empty _dtList and the fixed grid columns and then calls InitVal for
' the date defaults and filter lists. The search button runs DoSch_TransAll, which builds a WHERE
' filter, fills _dtList from szDailySales, lets LVRefesh adjust gross amounts and adds grid
' columns for the pivoted payment types. Print and design read _dtList through ReportDataSet, so
' they need a search to have run first.
Imports System.Drawing.Printing
Imports cyraDex.clsXmlSto
Imports System.IO
Imports DevExpress.XtraGrid
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraEditors

Public Class frmSalesDailySummaryReport
#Region "Var"
    ''' <summary>
    ''' Result of the last search, shared by the grid, export and ReportDataSet; it has no columns
    ''' until the first search fills it.
    ''' </summary>
    Private _dtList As DataTable
    Private szDailySales As String = <a><![CDATA[
DECLARE @cols1 AS NVARCHAR(MAX)
DECLARE @cols2 AS NVARCHAR(MAX)
DECLARE @cols3 AS NVARCHAR(MAX)
DECLARE @cols4 AS NVARCHAR(MAX)
DECLARE @cond AS NVARCHAR(MAX)
DECLARE @query AS NVARCHAR(MAX)

SET @cols1 = ISNULL(STUFF((SELECT ',' + QUOTENAME(pymtypeName) 
                    from VTrnPym
					WHERE {0}
                    group by pymtypeid, pymtypeName
                    order by pymtypeid
            FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)') 
        ,1,1,''),'[Xx_Dummy_xX]')

SET @cols2 = ISNULL(STUFF((SELECT ',' + 'SUM(' + QUOTENAME(pymtypeName) + ') AS ' + QUOTENAME(pymtypeName)
                    from VTrnPym
					WHERE {0}
                    group by pymtypeid, pymtypeName
                    order by pymtypeid
            FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)') 
        ,1,1,''),'SUM([Xx_Dummy_xX]) as [Xx_Dummy_xX]')

SET @cols3 = ISNULL(STUFF((SELECT ',' + 'pym.' + QUOTENAME(pymtypeName)
                    from VTrnPym
					WHERE {0}
                    group by pymtypeid, pymtypeName
                    order by pymtypeid
            FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)') 
        ,1,1,''),'pym.[Xx_Dummy_xX]')

SET @query = N'
		SELECT	hdr.bchinfoCode, hdr.trnhdrDateTrans, TotalCount, trnhdrCost, trnhdrGrossAmtBeforeDisc, trnhdrDiscAmt, trnhdrGrossAmt, trnhdrServiceFee, trnhdrTaxFee, trnhdrRounding, trnhdrRoundAmt, ' + @cols3 + N', ISNULL(pym_1.trnpymAmt,0) as [Total], (trnhdrRoundAmt-ISNULL(pym_1.trnpymAmt,0)) as [Diff]
	    FROM 
	    (
		    SELECT bchid, bchinfoCode, trnhdrDateTrans, SUM(trnhdrCost) as trnhdrCost, SUM(trnhdrRoundAmt) as trnhdrRoundAmt, SUM(trnhdrRounding) as trnhdrRounding, SUM(trnhdrServiceFee) as trnhdrServiceFee, SUM(trnhdrTaxFee) as trnhdrTaxFee, COUNT(*) as TotalCount, AVG(trnhdrRoundAmt) as RoundAmtAvg,
		    SUM(-(trnhdrHdrDiscAmt+trnhdrLineDiscAmt+trnhdrPropDiscAmt)) as trnhdrDiscAmt, SUM(trnhdrGrossAmt-(trnhdrHdrDiscAmt+trnhdrLineDiscAmt+trnhdrPropDiscAmt)) as trnhdrGrossAmtBeforeDisc, SUM(trnhdrGrossAmt) as trnhdrGrossAmt
		    FROM VTrnHdr as VTrnHdr
		    WHERE {1}
		    GROUP BY bchid, bchinfoCode, trnhdrDateTrans
	    ) hdr
	    LEFT JOIN
	    (
		    SELECT bchid, bchinfoCode, trnhdrDateTrans,' + @cols2 + N'
		    FROM
		    (
                SELECT bchid, bchinfoCode, trnhdrDateTrans, pymtypeName, SUM(trnpymAmt) as trnpymAmt
                FROM VTrnPym
			    WHERE {1}
			    GROUP BY bchid, bchinfoCode, trnhdrDateTrans, pymtypeName
            ) x
            pivot 
            (
                SUM(trnpymAmt)
                for pymtypeName in (' + @cols1 + N')
            ) p 
		    GROUP BY bchid, bchinfoCode, trnhdrDateTrans
	    ) pym
	    ON hdr.trnhdrDateTrans=pym.trnhdrDateTrans AND hdr.bchid=pym.bchid
		LEFT JOIN
	    (
		    SELECT bchid, bchinfoCode, trnhdrDateTrans, SUM(trnpymAmt) as trnpymAmt
            FROM VTrnPym
			WHERE {1}
			GROUP BY bchid, bchinfoCode, trnhdrDateTrans
	    ) pym_1
	    ON hdr.trnhdrDateTrans=pym_1.trnhdrDateTrans AND hdr.bchid=pym_1.bchid
	    ORDER BY hdr.trnhdrDateTrans, hdr.bchinfoCode'

exec sp_executesql @query

        ]]></a>.Value

    ''' <summary>
    ''' Field names of the fixed grid columns, in the order InitList adds them.
    ''' </summary>
    Private _htColumns As List(Of String)
#End Region

#Region "Init / Exit"
    ''' <summary>
    ''' Applies logging, culture and captions, sets up the branch or factory picker, then builds the
    ''' grid and sets report button visibility from the user's report rights.
    ''' </summary>
    Private Sub frmSalesDailySummaryReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdEventLogging(Me, True)
        mdChgCulture(Me, GetType(frmSalesDailySummaryReport))
        lbBch.Text = mdGetLangString(Me.Name, "lbBch", "")

        cbFactory.Visible = False
        ' Only when gnBchid is 9999 can the user pick a branch; the "(All)" row with id -1 is
        ' inserted first, and DoSch_TransAll treats -1 as no branch filter.
        If gnBchid = 9999 Then
            Dim ds As New DataSet
            mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; ", ds, False, Nothing)
            Dim newrow As DataRow = ds.Tables(0).NewRow
            newrow("bchinfoid") = -1
            newrow("bchinfoCode") = "(All)"
            newrow("bchinfoName") = "(All)"
            ds.Tables(0).Rows.InsertAt(newrow, 0)

            sluBch.Properties.DataSource = ds.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdGetLangString("Global", "Name", ""), True, False)
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            sluBch.EditValue = gnBchid
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If

        ' For this key code a factory picker replaces the branch picker in the same spot, reusing
        ' lbBch as its label; "ALL" is inserted first and DoSch_TransAll adds no factory filter
        ' for it.
        If GetKeyCode() = "K5YqH" Then
            Dim ds As New DataSet
            mdSQLFillData(" SELECT DISTINCT trnhdrStr1 FROM VTrnHdr WHERE trnhdrStr1 is not null", ds, False, Nothing)
            Dim newrow As DataRow = ds.Tables(0).NewRow
            newrow("trnhdrStr1") = "ALL"
            ds.Tables(0).Rows.InsertAt(newrow, 0)
            ds.Tables(0).AcceptChanges()

            cbFactory.Properties.DataSource = ds.Tables(0)
            cbFactory.Properties.ValueMember = "trnhdrStr1"
            cbFactory.Properties.DisplayMember = "trnhdrStr1"
            cbFactory.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            cbFactory.Properties.ShowHeader = False
            cbFactory.EditValue = "ALL"

            cbFactory.Visible = True
            cbFactory.Top = sluBch.Top
            cbFactory.Left = sluBch.Left

            lbBch.Visible = True
            lbBch.Text = "Factory"

        End If

        Call InitList()

        ' Each flag is a bitwise And with the user's report level, so any nonzero result shows the
        ' control.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport)
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport)
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
    End Sub

    ''' <summary>
    ''' Packs the data a report layout binds to into three named tables: TCompany (company row plus
    ''' the current server time and user name), TransactionList (the grid data) and ReportInfo (one
    ''' row of titles and the searched range).
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        mdSQLFillData("" _
                          & " Select *, GETDATE() as Now, '" & mdSQLMkStr(glUsrName) & "' as UserLogon from TCompany ; " & vbCrLf _
                          , ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"
        ' A copy is added, so the report gets a snapshot of the current rows and _dtList is not
        ' tied to this DataSet.
        ds.Tables.Add(_dtList.Copy())
        ds.Tables(1).TableName = "TransactionList"

        ds.Tables.Add("ReportInfo")
        ds.Tables("ReportInfo").Columns.Add("SummaryReportName")
        ds.Tables("ReportInfo").Columns.Add("DetailReportName")
        ds.Tables("ReportInfo").Columns.Add("SearchingDate")
        ds.Tables("ReportInfo").Columns.Add("HeaderType")

        Dim dr As DataRow
        dr = ds.Tables("ReportInfo").NewRow
        dr("SummaryReportName") = "Daily Sales Summary Report"
        dr("DetailReportName") = ""
        dr("HeaderType") = cbType.Text
        ' Uses the picker values, not the search that filled _dtList, so changing the dates
        ' without searching again makes this text differ from the data.
        dr("SearchingDate") = "From Date " & Format(dpFrom.Value, "dd/MM/yyyy") & " To " & Format(dpTo.Value, "dd/MM/yyyy")
        ds.Tables("ReportInfo").Rows.Add(dr)
        Return ds
    End Function

    Private Sub btReportDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportDesign.Click
        ' No columns means no search has run yet, since InitList leaves _dtList empty.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim rpt As New clsRptDesigner(Me, enumXmlStoType.TypeRptDialySalesSummary, 0)

        ' The designer opens only if a layout was chosen in the selection dialog.
        If rpt.SelectReportid(dlgRptSelect.enumAction.Design) = True Then
            ' Run designer
            rpt.Run(ReportDataSet)
        End If
    End Sub

    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim rpt As New clsRptDesigner(Me, enumXmlStoType.TypeRptDialySalesSummary, 0)
        If rpt.SelectReportid(dlgRptSelect.enumAction.Print) = True Then
            ' Show print preview
            Dim rptdoc As DevExpress.XtraReports.UI.XtraReport = rpt.LoadRpt
            ' The loaded layout is bound to a fresh ReportDataSet on each print, so it reflects
            ' the latest search.
            rptdoc.DataSource = ReportDataSet()

            rptdoc.ShowPreview()
        End If
    End Sub

    Private Sub printingSystem_StartPrint(ByVal sender As Object, ByVal e As DevExpress.XtraPrinting.PrintDocumentEventArgs)
        ' Picks the first entry of the installed printer list as the target printer.
        e.PrintDocument.PrinterSettings.PrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters(0)
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        Dim ds As dsXmlSto = dlgRptSelect.LoadData(enumXmlStoType.TypeRptDialySalesSummary)

        ' The manage dialog opens only when at least one stored layout of this report type exists;
        ' otherwise the click does nothing.
        If ds.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlgSel As New dlgRptSelect

            With dlgSel
                ._XmlStoType = enumXmlStoType.TypeRptDialySalesSummary
                ._dsXmlSto = ds
                ._Action = dlgRptSelect.enumAction.Manage
            End With

            dlgSel.ShowDialog(Me)
        End If
    End Sub

#End Region

#Region "Functions"
    ''' <summary>
    ''' Resets _dtList to an empty table and adds the fixed grid columns; the payment-type, Total
    ''' and Diff columns are added later by DoSch_TransAll once their names are known.
    ''' </summary>
    Public Sub InitList()
        _dtList = New DataTable
        _htColumns = New List(Of String)

        ' Configure List View
        Dim col As DevExpress.XtraGrid.Columns.GridColumn

        gvList.OptionsView.ColumnAutoWidth = False

        _htColumns.Add("bchinfoCode")
        col = gvList.Columns.AddField("bchinfoCode")
        col.FieldName = "bchinfoCode"
        col.Caption = mdGetLangString(Me.Name, "BranchCode", "")
        ' The branch code column only shows when gnBchid is 9999, the same case in which a branch
        ' can be chosen.
        col.Visible = (gnBchid = 9999)

        _htColumns.Add("trnhdrDateTrans")
        col = gvList.Columns.AddField("trnhdrDateTrans")
        col.FieldName = "trnhdrDateTrans"
        col.Caption = mdGetLangString(Me.Name, "ReceiptDate", "")
        col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        col.DisplayFormat.FormatString = "dd/MM/yyyy"
        col.Visible = True

        _htColumns.Add("TotalCount")
        col = gvList.Columns.AddField("TotalCount")
        col.FieldName = "TotalCount"
        col.Caption = mdGetLangString(Me.Name, "TotalCount", "")
        col.Visible = True

        ' The cost column exists only for users with the cost-viewing right; DoSch_TransAll also
        ' removes trnhdrCost from the data for the others.
        If glUsrLevel And enumUsrLevel.LevelCanViewSalesCost Then
            _htColumns.Add("trnhdrCost")
            col = gvList.Columns.AddField("trnhdrCost")
            col.FieldName = "trnhdrCost"
            col.Caption = mdGetLangString(Me.Name, "Cost", "")
            col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            col.DisplayFormat.FormatString = "{0:c2}"
            col.Visible = True
        End If

        _htColumns.Add("trnhdrGrossAmtBeforeDisc")
        col = gvList.Columns.AddField("trnhdrGrossAmtBeforeDisc")
        col.FieldName = "trnhdrGrossAmtBeforeDisc"
        col.Caption = mdGetLangString(Me.Name, "GrossAmtBeforeDisc", "")
        col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        col.DisplayFormat.FormatString = "{0:c2}"
        col.Visible = True

        _htColumns.Add("trnhdrDiscAmt")
        col = gvList.Columns.AddField("trnhdrDiscAmt")
        col.FieldName = "trnhdrDiscAmt"
        col.Caption = mdGetLangString(Me.Name, "DiscAmt", "")
        col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        col.DisplayFormat.FormatString = "{0:c2}"
        col.Visible = True


        _htColumns.Add("trnhdrGrossAmt")
        col = gvList.Columns.AddField("trnhdrGrossAmt")
        col.FieldName = "trnhdrGrossAmt"
        col.Caption = mdGetLangString(Me.Name, "GrossAmtAfterDisc", "")
        col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        col.DisplayFormat.FormatString = "{0:c2}"
        col.Visible = True

        _htColumns.Add("trnhdrServiceFee")
        col = gvList.Columns.AddField("trnhdrServiceFee")
        col.FieldName = "trnhdrServiceFee"
        col.Caption = mdGetLangString(Me.Name, "ServiceFee", "")
        col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        col.DisplayFormat.FormatString = "{0:c2}"
        col.Visible = True

        _htColumns.Add("trnhdrTaxFee")
        col = gvList.Columns.AddField("trnhdrTaxFee")
        col.FieldName = "trnhdrTaxFee"
        col.Caption = mdGetLangString(Me.Name, "TaxAmt", "")
        col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        col.DisplayFormat.FormatString = "{0:c2}"
        col.Visible = True

        _htColumns.Add("trnhdrRounding")
        col = gvList.Columns.AddField("trnhdrRounding")
        col.FieldName = "trnhdrRounding"
        col.Caption = mdGetLangString(Me.Name, "RoundingAmt", "")
        col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        col.DisplayFormat.FormatString = "{0:c2}"
        col.Visible = True

        _htColumns.Add("trnhdrRoundAmt")
        col = gvList.Columns.AddField("trnhdrRoundAmt")
        col.FieldName = "trnhdrRoundAmt"
        col.Caption = mdGetLangString(Me.Name, "RoundAmt", "")
        col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        col.DisplayFormat.FormatString = "{0:c2}"
        col.Visible = True

        Call InitVal()

    End Sub

    Private Sub InitVal()
        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"

        ' Defaults the range to the whole current month: the 1st plus one month minus one day
        ' gives the last day, e.g. the 30th in a 30-day month.
        Dim stFrom As Date = DateSerial(Now.Year, Now.Month, 1)
        dpFrom.Value = stFrom
        dpTo.Value = stFrom.AddMonths(1).AddDays(-1)

        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")

        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor

        ' "All" and "Cash Receipt" are always present; the other types appear only when their
        ' module bit is set in gModuleType.
        cbType.Items.Add("All")
        cbType.Items.Add("Cash Receipt")
        If gModuleType And enumModuleType.Invoicing Then
            cbType.Items.Add("Invoice")
        End If
        If (gModuleType And enumModuleType.TopUpSms) OrElse (gModuleType And enumModuleType.TopUpCard) Then
            cbType.Items.Add("Top Up")
        End If
        If gModuleType And enumModuleType.Coupon Then
            cbType.Items.Add("Coupon")
        End If
        cbType.SelectedIndex = 0

        ' With only the two fixed entries there is nothing to choose, so the type filter and its
        ' label are hidden.
        If cbType.Items.Count <= 2 Then
            cbType.Visible = False
            lbType.Visible = False
        End If

        ckGSTFormat.Visible = gbUseSST

    End Sub

    ''' <summary>
    ''' Builds the SQL filter from the date range, transaction type, branch and key-code options,
    ''' runs the summary query into _dtList and brings the grid columns and footer sums in line with
    ''' the result.
    ''' </summary>
    Private Sub DoSch_TransAll()
        Dim stWhere As String = ""

        ' BETWEEN includes both end dates.
        stWhere += " trnhdrDateTrans BETWEEN " & mdSQLDateTime(dpFrom.Value, False) & " AND " & mdSQLDateTime(dpTo.Value, False) & " "
        ' Each chosen type also includes its matching return type, so returns net against sales in
        ' the daily sums.
        If cbType.SelectedItem = "Cash Receipt" Then
            stWhere += " AND (trnhdrType=" & enumTrnType.CashReceipt
            stWhere += " OR trnhdrType=" & enumTrnType.CashReceipRtn & ") "

        ElseIf cbType.SelectedItem = "Invoice" Then
            stWhere += " AND (trnhdrType=" & enumTrnType.InvoiceCash
            stWhere += " OR trnhdrType=" & enumTrnType.InvoiceCashRtn & ") "
        ElseIf cbType.SelectedItem = "Top Up" Then
            stWhere += " AND (trnhdrType=" & enumTrnType.Topup
            stWhere += " OR trnhdrType=" & enumTrnType.TopupRtn & ") "
        ElseIf cbType.SelectedItem = "Coupon" Then
            stWhere += " AND (trnhdrType=" & enumTrnType.Coupon
            stWhere += " OR trnhdrType=" & enumTrnType.CouponRtn & ") "
        Else
            ' "All" covers exactly the eight types the other choices select, not every transaction
            ' type.
            stWhere += " AND trnhdrType IN (" & enumTrnType.CashReceipt & "," & enumTrnType.CashReceipRtn & "," & enumTrnType.InvoiceCash & "," & enumTrnType.InvoiceCashRtn & "," & enumTrnType.Topup & "," & enumTrnType.TopupRtn & "," & enumTrnType.Coupon & "," & enumTrnType.CouponRtn & ")"
        End If

        If gnBchid = 9999 Then
            ' -1 is the "(All)" row added on load, so no branch condition is added for it.
            If sluBch.EditValue <> -1 Then
                If stWhere <> "" Then stWhere += " AND "
                stWhere += "bchid=" & sluBch.EditValue
            End If
        Else
            If stWhere <> "" Then stWhere += " AND "
            stWhere += "bchid=" & gnBchid
        End If

        ' For this key code, receipts carrying the prefix gszRcpPrefix are left out unless
        ' gbAlternateRcp is set.
        If GetKeyCode() = "C7yR" Then
            If gbAlternateRcp = False Then
                If stWhere <> "" Then stWhere += " AND "
                stWhere += " trnhdrRcpPrfx<>'" & mdSQLMkStr(gszRcpPrefix) & "' "
            End If
        End If

        If GetKeyCode() = "K5YqH" Then
            If cbFactory.EditValue <> "ALL" Then
                If stWhere <> "" Then stWhere += " AND "
                stWhere += " trnhdrStr1=N'" & mdSQLMkStr(cbFactory.EditValue) & "'"
            End If
        End If

        Dim stSQL As String
        ' The same filter fills both placeholders; the copy for {1} goes through mdSQLMkStr, as
        ' other quoted values in this method do, because it lands inside the N'...' literal of
        ' @query.
        stSQL = String.Format(szDailySales, stWhere, mdSQLMkStr(stWhere))

        mdWait(True)

        ' Clears rows before refilling, so the grid bound to _dtList shows only the new result.
        _dtList.Clear()

        mdSQLFillData(stSQL, _dtList, False, Nothing)

        ' The placeholder column only appears when no payment types matched, and is dropped so it
        ' never shows in the grid.
        If _dtList.Columns.Contains("Xx_Dummy_xX") Then
            _dtList.Columns.Remove("Xx_Dummy_xX")
            _dtList.AcceptChanges()
        End If

        ' LVRefesh runs before the cost column is removed; it only touches gross and tax values.
        Call LVRefesh()

        If (glUsrLevel And enumUsrLevel.LevelCanViewSalesCost) = 0 Then
            If _dtList.Columns.Contains("trnhdrCost") Then _dtList.Columns.Remove("trnhdrCost")
        End If

        ' Any result column without a grid column yet, i.e. each payment type, Total and Diff,
        ' gets a currency column with a sum in the footer.
        For i As Int32 = 0 To _dtList.Columns.Count - 1
            If gvList.Columns.ColumnByFieldName(_dtList.Columns(i).ColumnName) Is Nothing Then
                Dim col As DevExpress.XtraGrid.Columns.GridColumn
                col = gvList.Columns.AddField(_dtList.Columns(i).ColumnName)
                col.FieldName = _dtList.Columns(i).ColumnName
                col.Caption = mdGetLangString(Me.Name, _dtList.Columns(i).ColumnName, _dtList.Columns(i).ColumnName)
                col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                col.DisplayFormat.FormatString = "{0:c2}"
                col.Visible = True
                col.Summary.Add(DevExpress.Data.SummaryItemType.Sum, _dtList.Columns(i).ColumnName, "{0:c2}")
            End If
        Next

        ' Binding and the fixed columns' footer summaries are set up only on the first search;
        ' later searches refill the already bound _dtList.
        If IsNothing(gcList.DataSource) Then
            gcList.DataSource = _dtList

            ' Assign back summary type to column
            If Not gvList.Columns.ColumnByFieldName("TotalCount") Is Nothing Then
                ' TotalCount gets a Count summary, giving the number of rows in the grid rather
                ' than the sum of transactions.
                gvList.Columns("TotalCount").Summary.Add(DevExpress.Data.SummaryItemType.Count, "TotalCount")
            End If
            If Not gvList.Columns.ColumnByFieldName("trnhdrCost") Is Nothing Then
                gvList.Columns("trnhdrCost").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "trnhdrCost", "{0:c2}")
            End If
            If Not gvList.Columns.ColumnByFieldName("trnhdrGrossAmtBeforeDisc") Is Nothing Then
                gvList.Columns("trnhdrGrossAmtBeforeDisc").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "trnhdrGrossAmtBeforeDisc", "{0:c2}")
            End If
            If Not gvList.Columns.ColumnByFieldName("trnhdrDiscAmt") Is Nothing Then
                gvList.Columns("trnhdrDiscAmt").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "trnhdrDiscAmt", "{0:c2}")
            End If
            If Not gvList.Columns.ColumnByFieldName("trnhdrGrossAmt") Is Nothing Then
                gvList.Columns("trnhdrGrossAmt").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "trnhdrGrossAmt", "{0:c2}")
            End If
            If Not gvList.Columns.ColumnByFieldName("trnhdrServiceFee") Is Nothing Then
                gvList.Columns("trnhdrServiceFee").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "trnhdrServiceFee", "{0:c2}")
            End If
            If Not gvList.Columns.ColumnByFieldName("trnhdrTaxFee") Is Nothing Then
                gvList.Columns("trnhdrTaxFee").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "trnhdrTaxFee", "{0:c2}")
            End If
            If Not gvList.Columns.ColumnByFieldName("trnhdrTotalAmt") Is Nothing Then
                gvList.Columns("trnhdrTotalAmt").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "trnhdrTotalAmt", "{0:c2}")
            End If
            If Not gvList.Columns.ColumnByFieldName("trnhdrRounding") Is Nothing Then
                gvList.Columns("trnhdrRounding").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "trnhdrRounding", "{0:c2}")
            End If
            If Not gvList.Columns.ColumnByFieldName("trnhdrRoundAmt") Is Nothing Then
                gvList.Columns("trnhdrRoundAmt").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "trnhdrRoundAmt", "{0:c2}")
            End If
        End If

        ' Ends the wait state started before the query.
        mdWait(False)
    End Sub

    ''' <summary>
    ''' Shows gross amounts without tax: runs only when SST is used and the GST format box is
    ''' checked, or when SST is not used and prices include tax. For example, gross 106 with tax 6
    ''' becomes 100.
    ''' </summary>
    Private Sub LVRefesh()

        If gbUseSST Then
            If ckGSTFormat.Checked = False Then Exit Sub
        Else
            If gbTaxInclusive = False Then Exit Sub
        End If

        For i As Int32 = 0 To _dtList.Rows.Count - 1
            Dim dr As DataRow
            dr = _dtList.Rows(i)
            dr("trnhdrGrossAmt") = mdVal(dr("trnhdrGrossAmt")) - mdVal(dr("trnhdrTaxFee"))
        Next
        ' Marks the edited rows unchanged so they carry no pending edits.
        _dtList.AcceptChanges()

    End Sub

#End Region

#Region "Screen Control"
    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        Call DoSch_TransAll()
    End Sub

    ''' <summary>
    ''' Exports the grid in the format chosen in cbExport, so the file follows the grid's columns
    ''' and display formats rather than raw _dtList; with no rows nothing happens.
    ''' </summary>
    Private Sub btExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExport.Click
        If _dtList.Rows.Count = 0 Then Exit Sub

        Dim ofd As New SaveFileDialog

        If cbExport.Text = "CSV" Then
            ofd.RestoreDirectory = False
            ofd.DefaultExt = "*.csv"
            ofd.Filter = "CSV File|*.csv"
            ' Cancelling the save dialog skips the export; any other result writes to the chosen
            ' file name.
            If ofd.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                Dim stExportName As String
                stExportName = ofd.FileName
                gcList.ExportToCsv(stExportName)
            End If
        ElseIf cbExport.Text = "PDF" Then
            ofd.RestoreDirectory = False
            ofd.DefaultExt = "*.PDF"
            ofd.Filter = "PDF File|*.PDF"
            If ofd.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                Dim stExportName As String
                stExportName = ofd.FileName
                gcList.ExportToPdf(stExportName)
            End If
        ElseIf cbExport.Text = "Text" Then
            ofd.RestoreDirectory = False
            ofd.DefaultExt = "*.TXT"
            ofd.Filter = "TXT File|*.TXT"
            If ofd.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                Dim stExportName As String
                stExportName = ofd.FileName
                gcList.ExportToText(stExportName)
            End If
        ElseIf cbExport.Text = "XLS" Then
            ofd.RestoreDirectory = False
            ofd.DefaultExt = "*.XLS"
            ofd.Filter = "XLS File|*.XLS"
            If ofd.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                Dim stExportName As String
                stExportName = ofd.FileName
                gcList.ExportToXls(stExportName)
            End If
        ElseIf cbExport.Text = "XLSX" Then
            ofd.RestoreDirectory = False
            ofd.DefaultExt = "*.XLSX"
            ofd.Filter = "XLSX File|*.XLSX"
            If ofd.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                Dim stExportName As String
                stExportName = ofd.FileName
                gcList.ExportToXlsx(stExportName)
            End If
        End If
    End Sub
#End Region
End Class
