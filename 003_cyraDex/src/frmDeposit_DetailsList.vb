' Lists deposit and void/refund transactions with their detail lines for a date range, narrowed by
' view type, branch and free text, and offers report design, print and file export of the result.
' Load sets up the branch picker when applicable and calls InitList, which builds the empty
' `_dtList`, the grid helper and the filter choices through InitVal. Each search runs
' DoSch_TransAll, which assembles one SQL batch from the filters and refills `_dtList` in place;
' the grid stays bound to that same table. The report buttons feed ReportDataSet, which wraps a
' copy of `_dtList` with company and title data. `_gcClass` lives from InitList until the form
' closes.
Imports DevExpress.Utils.Text
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraEditors
Imports System.Data.SqlClient
Imports DevExpress.Data
Imports System.IO
Imports System.Xml.XPath

Public Class frmDeposit_DetailsList
    ''' <summary>
    ''' Result table shared by the grid, the report dataset and export; created empty in InitList
    ''' and only cleared and refilled afterwards, so the grid binding made on the first search keeps
    ''' pointing at it.
    ''' </summary>
    Dim _dtList As DataTable
    ''' <summary>
    ''' Grid helper for gcList, keyed on the form name and "VTrnFullMapStoItm"; created in InitList
    ''' and released in FormClosing.
    ''' </summary>
    Dim _gcClass As clsGcClass

    Private Sub frmDeposit_DetailsList_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Setting the field to Nothing after Dispose means a repeated closing event will not
        ' dispose the helper a second time.
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmDeposit_DetailsList_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        mdEventLogging(Me, True)
        mdChgCulture(Me, GetType(frmDeposit_DetailsList))
        ' Only when gnBchid equals 9999 is the branch picker filled and shown; otherwise it is
        ' hidden and DoSch_TransAll always pins the search to gnBchid.
        If gnBchid = 9999 Then
            Dim ds As New DataSet
            mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; ", ds, False, Nothing)
            ' The "(All)" row, with id -1, goes at index 0 so it heads the list; DoSch_TransAll
            ' reads -1 as "no branch filter".
            Dim lrow As DataRow = ds.Tables(0).NewRow
            lrow.Item("bchinfoid") = -1
            lrow.Item("bchinfoCode") = "(All)"
            lrow.Item("bchinfoName") = "(All)"
            ds.Tables(0).Rows.InsertAt(lrow, 0)

            sluBch.Properties.DataSource = ds.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
            sluBch.EditValue = gnBchid
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If

        ' Must run before any search or report action, because it creates `_dtList`, which those
        ' handlers dereference.
        InitList()

        ' `And` masks glUsrRptLevel with one permission bit; a nonzero result converts to True, so
        ' each control shows only when its bit is set.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport)
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport)
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)

    End Sub

    ''' <summary>
    ''' Builds three tables: TCompany (one query, plus the server time and the user name),
    ''' ItemTransactionList (a copy of `_dtList`) and a single-row ReportInfo holding titles and the
    ''' date range. Doubling the single quotes keeps a name such as O'Brien a valid SQL literal.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        mdSQLFillData("" & _
                          " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbNewLine, ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"
        ' Copying gives the report its own rows, so a later search that clears `_dtList` does not
        ' change data already handed to a report.
        ds.Tables.Add(_dtList.Copy)
        ds.Tables(1).TableName = "ItemTransactionList"

        ds.Tables.Add("ReportInfo")
        ds.Tables("ReportInfo").Columns.Add("SummaryReportName")
        ds.Tables("ReportInfo").Columns.Add("DetailReportName")
        ds.Tables("ReportInfo").Columns.Add("SearchingDate")
        Dim lrow As DataRow = ds.Tables("ReportInfo").NewRow
        ' The titles follow the cbView text, which is one of the four InitVal items; any text
        ' other than the first three falls to the "(All)" titles.
        If cbView.Text = "Bal. Deposit" Then
            lrow.Item("SummaryReportName") = "Summary Deposit Report (Bal. Deposit)"
            lrow.Item("DetailReportName") = "Details Deposit Report (Bal. Deposit)"
        ElseIf cbView.Text = "Claim Deposit" Then
            lrow.Item("SummaryReportName") = "Summary Deposit Report (Claim Deposit)"
            lrow.Item("DetailReportName") = "Details Deposit Report (Claim Deposit)"
        ElseIf cbView.Text = "Void & Refund" Then
            lrow.Item("SummaryReportName") = "Summary Deposit Report (Void & Refund)"
            lrow.Item("DetailReportName") = "Details Deposit Report (Void & Refund)"
        Else
            lrow.Item("SummaryReportName") = "Summary Deposit Report (All)"
            lrow.Item("DetailReportName") = "Details Deposit Report (All)"
        End If
        ' Both dates are printed day first, as "dd/MM/yyyy", matching the picker format set in
        ' InitVal.
        lrow.Item("SearchingDate") = "From Date " & Format(dpFrom.Value, "dd/MM/yyyy") & " To " & Format(dpTo.Value, "dd/MM/yyyy")
        ds.Tables("ReportInfo").Rows.Add(lrow)

        Return ds
    End Function

    Private Sub btReportDesign_Click(sender As System.Object, e As System.EventArgs) Handles btReportDesign.Click
        ' A table without columns, as InitList leaves it, means there is nothing to bind, so
        ' design is refused with a message.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Return
        End If
        ' The designer is opened only if a report is chosen in the selection dialog; the report
        ' receives a freshly built dataset.
        Dim _rptDesigner As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptDepositDetails, 0)
        If _rptDesigner.SelectReportid(dlgRptSelect.enumAction.Design) Then
            _rptDesigner.Run(ReportDataSet)
        End If
    End Sub

    Private Sub btReportPrint_Click(sender As System.Object, e As System.EventArgs) Handles btReportPrint.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Return
        End If
        Dim _rptDesigner As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptDepositDetails, 0)
        If _rptDesigner.SelectReportid(dlgRptSelect.enumAction.Print) Then
            ' The stored layout is loaded and bound to a new ReportDataSet on each print, so the
            ' preview reflects the current `_dtList` and filters.
            Dim oItem As DevExpress.XtraReports.UI.XtraReport = _rptDesigner.LoadRpt
            oItem.DataSource = ReportDataSet()
            oItem.ShowPreview()
        End If
    End Sub

    ''' <summary>
    ''' Directs printing to the first entry of the machine's installed printer list, whatever the
    ''' default printer is.
    ''' </summary>
    Private Sub printingSystem_StartPrint(ByVal sender As Object, ByVal e As DevExpress.XtraPrinting.PrintDocumentEventArgs)
        e.PrintDocument.PrinterSettings.PrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters(0)
    End Sub

    Private Sub btReportManage_Click(sender As System.Object, e As System.EventArgs) Handles btReportManage.Click
        Dim tmpdsXmlSto As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptDepositDetails)
        ' The manage dialog opens only when at least one stored report of this type exists;
        ' otherwise the click does nothing.
        If tmpdsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            Dim _dlgRptManage As New dlgRptSelect
            _dlgRptManage._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptDepositDetails
            _dlgRptManage._dsXmlSto = tmpdsXmlSto
            _dlgRptManage._Action = dlgRptSelect.enumAction.Manage
            _dlgRptManage.ShowDialog(Me)
        End If
    End Sub

    Sub InitList()
        _dtList = New DataTable
        _gcClass = New clsGcClass(gcList, Me.Name, "VTrnFullMapStoItm", "", "")

        ' Sum footers are added only for columns that already exist in gvList. For example,
        ' "{0:c2}" shows the amount as currency with two decimals, and "{0:##0.####}" shows a
        ' quantity of 12.5 as "12.5" and 3 as "3".
        If gvList.Columns.ColumnByFieldName("trndtlLineAmt") IsNot Nothing Then
            gvList.Columns("trndtlLineAmt").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "trndtlLineAmt", "{0:c2}")
        End If
        If gvList.Columns.ColumnByFieldName("trndtlQty") IsNot Nothing Then
            gvList.Columns("trndtlQty").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "trndtlQty", "{0:##0.####}")
        End If

        InitVal()
    End Sub

    Private Sub InitVal()
        ' These exact strings are compared in ReportDataSet and DoSch_TransAll, so renaming one
        ' here changes how those methods branch.
        cbView.Items.Add("Bal. Deposit")
        cbView.Items.Add("Claim Deposit")
        cbView.Items.Add("Void & Refund")
        cbView.Items.Add("All")
        ' Index 0 makes "Bal. Deposit" the default view.
        cbView.SelectedIndex = 0

        ' The default range runs from midnight on the first day of the current month to today.
        dpFrom.Value = New DateTime(Now.Year, Now.Month, 1, 0, 0, 0)
        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"
        dpTo.Value = Today
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"

        ' These exact texts select the export method in btExport_Click.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")

        ' Hiding the text editor limits the combo to picking a listed format instead of typing
        ' one.
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor

    End Sub

    ''' <summary>
    ''' Builds the criteria, the column list and the optional text filter, merges them into the SQL
    ''' template, and refills `_dtList`.
    ''' </summary>
    Private Sub DoSch_TransAll()
        Dim sGetData As String
        Dim sCriteria As String = ""
        Dim sSchPI As String = ""

        ' `{0}` takes the header criteria, `{1}` the column list and `{2}` an optional WHERE
        ' clause. #temptable joins each header to the header named by its deposit reference
        ' (aliased TTrnHdr), so the criteria can test that header's type. #tempfull adds detail,
        ' stock item, group and verifier columns through left joins, so headers without details
        ' still appear. ActualLineAmt is qty times stock price; for example, 3 × 2.50 gives 7.50.
        Dim tSqlx As String = <a>
<![CDATA[

IF OBJECT_ID('tempdb..#temptable', 'U') IS NOT NULL DROP TABLE #temptable;
IF OBJECT_ID('tempdb..#tempfull', 'U') IS NOT NULL DROP TABLE #tempfull; 
SELECT  VTrnHdr.* , TTrnHdr.trnhdrType AS DpstRefType, TTrnHdr.trnhdrRcpStr AS DpstRefRcpStr, TTrnHdr.trnhdrCreateDate AS DpstRefDate
INTO    #temptable 
FROM    VTrnHdr as VTrnHdr LEFT JOIN TTrnHdr AS TTrnHdr ON VTrnHdr.trnhdrDpstRefid=TTrnHdr.trnhdrid AND VTrnHdr.bchid=TTrnHdr.bchid
WHERE   {0} ;

SELECT	#temptable.*, #temptable.Creator as CreatedUserName, 
		VTrnDtl.trndtlid, VTrnDtl.trndtlDesp1id, VTrnDtl.trndtlDesp2id, VTrnDtl.trndtlIndex, VTrnDtl.trndtlQty, VTrnDtl.trndtlPrice, 
		VTrnDtl.Desp2 as trndtlDesp2, VTrnDtl.odrdtlid, VTrnDtl.odrhdrid, VTrnDtl.Desp1 as trndtlDesp1, VTrnDtl.trndtlCost, VTrnDtl.ktnid, VTrnDtl.Desp3 as trndtlDesp3, 
        VTrnDtl.trndtlDesp3id, VTrnDtl.trndtlTakeAway, VTrnDtl.KtnName, VTrnDtl.trndtlSpCat, VTrnDtl.trndtlRcpNameid, 
        VTrnDtl.trndtlRcpName, VTrnDtl.trndtlInt1, VTrnDtl.trndtlInt2, VTrnDtl.trndtlInt3, VTrnDtl.trndtlInt4, VTrnDtl.trndtlStrid1, 
        VTrnDtl.trndtlStrid2, VTrnDtl.trndtlDouble1, VTrnDtl.trndtlDouble2, VTrnDtl.trndtlMoney1, VTrnDtl.trndtlMoney2, VTrnDtl.trndtlCommission, 
        VTrnDtl.trndtlPropAddAmt, VTrnDtl.trndtlPropMinusAmt, VTrnDtl.trndtlPropMinusPercent, VTrnDtl.trndtlLineAmt, VTrnDtl.trndtlRcpLineAmt, 
        VTrnDtl.stoitmid, VTrnDtl.catitmid, VTrnDtl.mnitmid, VTrnDtl.trndtlCatNameid, VTrnDtl.CatName,
        VTrnDtl.trndtlLineType, VTrnDtl.trndtlOrderByUserDocid, VTrnDtl.trndtlOrderTime, VTrnDtl.OrderByUser as trndtlOrderByUser, VTrnDtl.trndtlRdmPoint, 
        VTrnDtl.trndtlRdmPhoneNumberDocid, VTrnDtl.trndtlRdmMbinfid, VTrnDtl.trndtlRdmPhoneNumber, VTrnDtl.trndtlRdmPsvid, 
        VTrnDtl.trndtlIsSvcChg, VTrnDtl.trndtlIsGovTax, VTrnDtl.trndtlVerifyUserDocid, VTrnDtl.trndtlKtnNameid, VTrnDtl.trndtlVerifyMethod,
		TStoItmAcc.stoitmCode, TStoItmAcc.stoitmPrice, TStoItmAcc.stoitmMinPrice,TItmGrp.itmgrpName, TItmGrp.itmgrpDesp,
        CAST(VTrnDtl.trndtlQty * TStoItmAcc.stoitmPrice AS money) as ActualLineAmt, TDocName.docName as DtlVerifyByUser,
        VTrnDtl.trndtlGSTAmt, VTrnDtl.trndtlGSTCode, VTrnDtl.trndtlGSTPercent, VTrnDtl.trndtlGSTLineAmt, VTrnDtl.trndtlSvcAmt, VTrnDtl.trndtlGSTInclusive,
        VTrnDtl.trndtlSvcPercent, VTrnDtl.trndtlProfit
INTO    #tempfull
FROM	#temptable AS #temptable 
		LEFT JOIN VTrnDtl AS VTrnDtl ON #temptable.trnhdrid=VTrnDtl.trnhdrid AND #temptable.bchid=VTrnDtl.bchid
		LEFT JOIN TStoItmAcc AS TStoItmAcc ON VTrnDtl.stoitmid=TStoItmAcc.stoitmid AND VTrnDtl.bchid=TStoItmAcc.bchid
		LEFT JOIN TItmGrp AS TItmGrp ON TStoItmAcc.itmgrpid=TItmGrp.itmgrpid AND TStoItmAcc.bchid=TItmGrp.bchid
        LEFT JOIN TDocName AS TDocName ON VTrnDtl.trndtlVerifyUserDocid=TDocName.docnameid AND VTrnDtl.bchid=TDocName.bchid ;

SELECT  {1}
FROM    #tempfull {2} ;

DROP TABLE #temptable; 
DROP TABLE #tempfull; 

        ]]></a>.Value

        'datetime
        sCriteria &= "VTrnHdr.trnhdrCreateDate " & clsCommon.SQLGetDayShiftedTime(dpFrom.Value, dpTo.Value, False, True)

        ' Bal. Deposit keeps type 2 headers without a deposit reference, Claim Deposit keeps type
        ' 2 headers whose referenced header is type 1, Void & Refund keeps type 6 headers whose
        ' referenced header is not type 1, and All keeps types 2 and 6. Because of SQL null logic,
        ' a missing reference fails the `<>` test, so Void & Refund drops unreferenced headers.
        If cbView.Text = "Bal. Deposit" Then
            sCriteria &= " AND VTrnHdr.trnhdrType=" & 2
            sCriteria &= " AND VTrnHdr.trnhdrDpstRefid is null "
        ElseIf cbView.Text = "Claim Deposit" Then
            sCriteria &= " AND VTrnHdr.trnhdrType=" & 2
            sCriteria &= " AND TTrnHdr.trnhdrType=" & 1
        ElseIf cbView.Text = "Void & Refund" Then
            sCriteria &= " AND VTrnHdr.trnhdrType=" & 6
            sCriteria &= " AND TTrnHdr.trnhdrType<>" & 1
        Else
            sCriteria &= " AND (VTrnHdr.trnhdrType=" & 2 & " OR VTrnHdr.trnhdrType=" & 6 & ")"
        End If

        ' The date clause has already made sCriteria nonempty, so the " AND " joiner is always
        ' added before the branch clause.
        If gnBchid = 9999 Then
            ' The "(All)" entry (-1) leaves the branch unrestricted; any other picked id limits
            ' the search to that branch.
            If sluBch.EditValue <> -1 Then
                If sCriteria <> "" Then
                    sCriteria &= " AND "
                End If
                sCriteria += "VTrnHdr.bchid=" & sluBch.EditValue
            End If
        Else
            If sCriteria <> "" Then
                sCriteria &= " AND "
            End If
            sCriteria += "VTrnHdr.bchid=" & gnBchid
        End If

        ' The text filter applies to #tempfull, after the joins, so it can match item code and
        ' group columns as well as header fields; the seven LIKE tests are ORed.
        If Trim(cbSch.EditValue) <> "" Then

            If sSchPI <> "" Then
                sSchPI &= " AND "
            End If
            Dim sSearchingText As String = cbSch.EditValue

            sSchPI = sSchPI & " (cstDispName LIKE N'" & mdSQLMakeSearchString(sSearchingText) & "' OR"
            sSchPI = sSchPI & " trnhdrRcpStr LIKE N'" & mdSQLMakeSearchString(sSearchingText) & "' OR"
            sSchPI = sSchPI & " DpstRefRcpStr LIKE N'" & mdSQLMakeSearchString(sSearchingText) & "' OR"
            sSchPI = sSchPI & " stoitmCode LIKE N'" & mdSQLMakeSearchString(sSearchingText) & "' OR"
            sSchPI = sSchPI & " itmgrpName LIKE N'" & mdSQLMakeSearchString(sSearchingText) & "' OR"
            sSchPI = sSchPI & " itmgrpDesp LIKE N'" & mdSQLMakeSearchString(sSearchingText) & "' OR"
            sSchPI = sSchPI & " trnhdrRefNo LIKE N'" & mdSQLMakeSearchString(sSearchingText) & "') "

            ' Each new search text is added to the dropdown once, building a history of searches
            ' for this session.
            If Not cbSch.Properties.Items.Contains(sSearchingText) Then
                cbSch.Properties.Items.Add(sSearchingText)
            End If
        End If

        If sSchPI <> "" Then
            sSchPI = " WHERE " & sSchPI
        End If

        'Field
        Dim ht As New Hashtable
        ' The select list is the hashtable keys followed by the list entries, comma-joined;
        ' Hashtable key order is not defined, so column order can vary.
        Dim lst As List(Of String) = New List(Of String)
        Dim sFieldWvr As String
        clsSQLColumn.GetField("VTrnFullMapStoItm", ht, Me.Name, lst, Nothing)
        sFieldWvr = ""
        For i = 0 To ht.Count - 1
            If sFieldWvr <> "" Then
                sFieldWvr &= ", "
            End If
            sFieldWvr += " " & ht.Keys(i) & ""
        Next
        For i = 0 To lst.Count - 1
            If sFieldWvr <> "" Then
                sFieldWvr &= ", "
            End If
            sFieldWvr += " " & lst(i)
        Next

        sGetData = String.Format(tSqlx, sCriteria, sFieldWvr, sSchPI)

        mdWait(True)
        ' Clearing instead of replacing keeps the same table instance, so the DataSource is
        ' assigned only on the first search.
        _dtList.Clear()
        mdSQLFillData(sGetData, _dtList, False, Nothing)
        If gcList.DataSource Is Nothing Then
            gcList.DataSource = _dtList
        End If

        mdWait(False)

    End Sub

    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        DoSch_TransAll()
    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click

        ' Nothing is exported while the result has no rows.
        If _dtList.Rows.Count = 0 Then
            Return
        End If

        Dim dlgExport As New SaveFileDialog

        ' Each format follows the same pattern: configure the save dialog, skip on Cancel, and
        ' otherwise let the grid write the chosen file in that format.
        If cbExport.Text = "CSV" Then

            dlgExport.RestoreDirectory = False
            dlgExport.DefaultExt = "*.csv"
            dlgExport.Filter = "CSV File|*.csv"
            If dlgExport.ShowDialog(Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim ExportFile As String = dlgExport.FileName
                gcList.ExportToCsv(ExportFile)
            End If

        ElseIf cbExport.Text = "PDF" Then

            dlgExport.RestoreDirectory = False
            dlgExport.DefaultExt = "*.PDF"
            dlgExport.Filter = "PDF File|*.PDF"
            If dlgExport.ShowDialog(Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim ExportFile As String = dlgExport.FileName
                gcList.ExportToPdf(ExportFile)
            End If

        ElseIf cbExport.Text = "Text" Then

            dlgExport.RestoreDirectory = False
            dlgExport.DefaultExt = "*.TXT"
            dlgExport.Filter = "TXT File|*.TXT"
            If dlgExport.ShowDialog(Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim ExportFile As String = dlgExport.FileName
                gcList.ExportToText(ExportFile)
            End If

        ElseIf cbExport.Text = "XLS" Then

            dlgExport.RestoreDirectory = False
            dlgExport.DefaultExt = "*.XLS"
            dlgExport.Filter = "XLS File|*.XLS"
            If dlgExport.ShowDialog(Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim ExportFile As String = dlgExport.FileName
                gcList.ExportToXls(ExportFile)
            End If

        ElseIf cbExport.Text = "XLSX" Then

            dlgExport.RestoreDirectory = False
            dlgExport.DefaultExt = "*.XLSX"
            dlgExport.Filter = "XLSX File|*.XLSX"
            If dlgExport.ShowDialog(Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim ExportFile As String = dlgExport.FileName
                gcList.ExportToXlsx(ExportFile)
            End If

        End If

    End Sub
End Class
