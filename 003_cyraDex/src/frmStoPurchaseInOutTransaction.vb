' Lists header records from VGdRcvHdr, filtered by date range, void state, line type, supplier and
' branch. It opens the selected record in dlgGdRcvInfo, prints or designs reports, and exports the
' grid. Load sets up the branch picker, and InitList and InitVal set up the grid and filters; the
' search button runs DispDetail(0), which rebuilds _dtList and saves the WHERE text and dates.
' After a dialog returns OK, DispDetail reloads only that header row. ReportDataSet reuses the
' saved condition against VGdRcvFull, so reports follow the last full search rather than the
' current controls. _bIsExpenses switches between expenses-only and receive/return mode and is
' read when Load runs.
Imports System.Data.SqlClient
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors.Controls
Imports System.IO

Public Class frmStoPurchaseInOutTransaction
    ''' <summary>
    ''' Grid data source holding one row per header. InitList creates it with only the
    ''' gdRcvhdrLineTypeStr column, and the first fill adds the database columns.
    ''' </summary>
    Dim _dtList As DataTable
    ''' <summary>
    ''' Created in InitList for gcList and released in FormClosing.
    ''' </summary>
    Dim _gcClass As clsGcClass
    ''' <summary>
    ''' Supplier rows bound to cbSpr, filled once in InitVal for the current branch.
    ''' </summary>
    Public _dtSpr As New DataTable
    ''' <summary>
    ''' Public so the caller can choose expenses mode. It must be set before Load, because InitVal
    ''' reads it to label buttons and hide the type filter.
    ''' </summary>
    Public _bIsExpenses As Boolean = False
    ''' <summary>
    ''' These four fields keep the values of the last full search for ReportDataSet. Single-row
    ''' reloads leave them untouched.
    ''' </summary>
    Dim _dateFrom As Date = Today
    Dim _dateTo As Date = Today
    Dim _szLineType As String = ""
    ''' <summary>
    ''' Empty until the first search, so a report run before any search queries VGdRcvFull with no
    ''' WHERE clause.
    ''' </summary>
    Dim _szCondition As String = ""
    ''' <summary>
    ''' Detail query; {0} takes the WHERE clause. Rows of line type 2 have amounts and quantities
    ''' negated, so a returned line with quantity 3 and amount 30 comes back as -3 and -30 and nets
    ''' against receipts in totals. The condition is saved from a VGdRcvHdr search and applied
    ''' unchanged here, so each column it names must also exist in this view.
    ''' </summary>
    Private Shared szSQL_VGdRcvFull As String = <a><![CDATA[

SELECT	gdRcvdtlid, gdRcvhdrid, StoTransid, gdRcvdtlIndex, stoitmid, gdRcvdtlUnitAmt, gdRcvdtlItemNameDocid, 
		gdRcvdtlItemName, gdRcvhdrDocDate, gdRcvhdrVoidDate, gdRcvhdrVoidUserDocid, gdRcvhdrCreatedUser, 
		cstsprName, gdRcvhdrRefNo, gdRcvhdrMemo, gdRcvhdrDateCreated, gdRcvhdrRefid, gdRcvhdrLineType, ktnid, 
		stoitmCode, bchid, gdRcvhdrRetunType, stoitmCatName, stoitmCatDesp, itmgrpName, itmgrpDesp, 
		cstsprDisp, Sprid, gdRcvhdrRcpStr, stoitmMemo1, stoitmMinPrice, stoitmPrice, gdRcvhdrModifyDate, 
		gdRcvhdrModifyUser, gdRcvhdrInvNo, gdRcvhdrVoidRefNo, bchinfoCode, gdRcvdtlGSTCode, gdRcvdtlGSTPercent,
		gdRcvhdrGSTInclusive, gdRcvhdrGSTCostInclusive, unitName, gdRcvdtlUomRate,		
		CASE WHEN gdRcvhdrLineType=1 THEN 'Receive' ELSE CASE WHEN gdRcvhdrLineType=2 THEN 'Return' ELSE 'Expenses' END END AS gdRcvhdrLineTypeStr,
		CASE WHEN gdRcvhdrLineType=2 THEN -1*gdRcvdtlLineAmt ELSE gdRcvdtlLineAmt END AS gdRcvdtlLineAmt,
		CASE WHEN gdRcvhdrLineType=2 THEN -1*gdRcvdtlQty ELSE gdRcvdtlQty END AS gdRcvdtlQty,
		CASE WHEN gdRcvhdrLineType=2 THEN -1*gdRcvhdrAmt ELSE gdRcvhdrAmt END AS gdRcvhdrAmt,
		CASE WHEN gdRcvhdrLineType=2 THEN -1*gdRcvhdrDiscountAmt ELSE gdRcvhdrDiscountAmt END AS gdRcvhdrDiscountAmt,
		CASE WHEN gdRcvhdrLineType=2 THEN -1*gdRcvhdrQty ELSE gdRcvhdrQty END AS gdRcvhdrQty,
		CASE WHEN gdRcvhdrLineType=2 THEN -1*gdRcvdtlOrgLineAmt ELSE gdRcvdtlOrgLineAmt END AS gdRcvdtlOrgLineAmt,
		CASE WHEN gdRcvhdrLineType=2 THEN -1*gdRcvdtlGSTLineAmt ELSE gdRcvdtlGSTLineAmt END AS gdRcvdtlGSTLineAmt,
		CASE WHEN gdRcvhdrLineType=2 THEN -1*gdRcvdtlGSTAmt ELSE gdRcvdtlGSTAmt END AS gdRcvdtlGSTAmt,
		CASE WHEN gdRcvhdrLineType=2 THEN -1*gdRcvhdrGSTAmt ELSE gdRcvhdrGSTAmt END AS gdRcvhdrGSTAmt,
		CASE WHEN gdRcvhdrLineType=2 THEN -1*gdRcvhdrRounding ELSE gdRcvhdrRounding END AS gdRcvhdrRounding,
		CASE WHEN gdRcvhdrLineType=2 THEN -1*gdRcvhdrRoundAmt ELSE gdRcvhdrRoundAmt END AS gdRcvhdrRoundAmt
FROM	VGdRcvFull
{0}
     ]]></a>.Value

    ''' <summary>
    ''' The Nothing check and the reset let this run even if InitList never created the object or it
    ''' was already released.
    ''' </summary>
    Private Sub frmStoPurchaseInOutTransaction_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not _gcClass Is Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmStoPurchaseInOutTransaction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call mdUtil.mdEventLogging(Me, True)
        Call mdTools.mdChgCulture(Me, GetType(frmStoPurchaseInOutTransaction))

        ' DispDetail only filters on the texts Non Void and Voided; any other selected text
        ' applies no void filter.
        cbView.SelectedIndex = 2

        ' When gnBchid is 9999, a branch picker is offered with an (All) row whose id is -1.
        ' Otherwise the picker is hidden and every search is limited to gnBchid.
        If gnBchid = 9999 Then
            Dim ds As DataSet = New DataSet
            Call mdSqlComm.mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; ", ds, False, Nothing)

            Dim dr As DataRow = ds.Tables(0).NewRow
            dr("bchinfoid") = -1
            dr("bchinfoCode") = "(All)"
            dr("bchinfoName") = "(All)"

            ' Inserting at index 0 places (All) at the top of the list.
            ds.Tables(0).Rows.InsertAt(dr, 0)

            sluBch.Properties.DataSource = ds.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"

            Call clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            Call clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
            sluBch.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
            ' DispDetail adds a bchid filter for any value other than -1, so this starting value
            ' filters by bchid = 9999 until the user picks another row.
            sluBch.EditValue = gnBchid
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If

        ' InitList also runs InitVal, which fills the supplier, export and search-type lists. The
        ' grid stays empty until the first search.
        Call InitList()

        ' Each report button shows only when its bit is set in glUsrRptLevel.
        btReportManage.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0)
        btReportDesign.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0)
        lbExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0)
        cbExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0)
        btExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0)

    End Sub

    ''' <summary>
    ''' Builds the data set that report layouts bind to, with tables named TCompany, VGdRcvFull,
    ''' VGdRcvHdr and ReportInfo. Tables are renamed by index, so the order of the queries and adds
    ''' below must stay as it is.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        Dim szSQL As String = "",
            szWhere As String = ""

        If _szCondition <> "" Then
            szWhere = " WHERE " & _szCondition
        End If

        ' Both SELECTs run in one batch, so the fill returns two tables in statement order, which
        ' the renaming below relies on. Apostrophes in the user name are doubled so the name stays
        ' inside the string literal.
        szSQL = szSQL & " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbNewLine & String.Format(szSQL_VGdRcvFull, szWhere) & vbNewLine

        Call mdSqlComm.mdSQLFillData(szSQL, ds, False, Nothing)

        ds.Tables(0).TableName = "TCompany"
        ds.Tables(1).TableName = "VGdRcvFull"

        ' A copy is added, so removing cost columns below does not change the grid's own table.
        ds.Tables.Add(_dtList.Copy)
        ds.Tables(2).TableName = "VGdRcvHdr"

        ds.Tables.Add("ReportInfo")
        ds.Tables("ReportInfo").Columns.Add("SummaryReportName")
        ds.Tables("ReportInfo").Columns.Add("DetailReportName")
        ds.Tables("ReportInfo").Columns.Add("SearchingDate")

        Dim dr As DataRow = ds.Tables("ReportInfo").NewRow()

        Dim szLineTypeStr As String = ""
        ' For example, a last search with type Return gives the titles a "(Return)" suffix.
        ' Expenses titles never get it.
        If _szLineType <> "" Then szLineTypeStr = "(" & _szLineType & ")"
        If _bIsExpenses Then
            dr("SummaryReportName") = "Summary Expenses Report "
            dr("DetailReportName") = "Details Expenses Report "
        Else
            dr("SummaryReportName") = "Summary Purchase In/Out Report " & szLineTypeStr
            dr("DetailReportName") = "Details Purchase In/Out Report " & szLineTypeStr
        End If

        ' Uses the dates saved at the last full search, not the current picker values.
        dr("SearchingDate") = "From Date " & Format(_dateFrom, "dd/MM/yyyy") & " To " & Format(_dateTo, "dd/MM/yyyy")
        ds.Tables("ReportInfo").Rows.Add(dr)

        ' Users without the LevelCanViewPurchaseCost bit get the amount, price, tax and rounding
        ' columns removed before any layout sees them; quantities stay. Any error here is
        ' swallowed, so the report still opens.
        If ((glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost) = 0) Then

            Try
                If ds.Tables(1).Columns.Contains("gdRcvdtlUnitAmt") Then ds.Tables(1).Columns.Remove("gdRcvdtlUnitAmt")
                If ds.Tables(1).Columns.Contains("gdRcvdtlLineAmt") Then ds.Tables(1).Columns.Remove("gdRcvdtlLineAmt")
                If ds.Tables(1).Columns.Contains("gdRcvhdrAmt") Then ds.Tables(1).Columns.Remove("gdRcvhdrAmt")
                If ds.Tables(1).Columns.Contains("gdRcvhdrDiscountAmt") Then ds.Tables(1).Columns.Remove("gdRcvhdrDiscountAmt")
                If ds.Tables(1).Columns.Contains("stoitmMinPrice") Then ds.Tables(1).Columns.Remove("stoitmMinPrice")
                If ds.Tables(1).Columns.Contains("stoitmPrice") Then ds.Tables(1).Columns.Remove("stoitmPrice")
                If ds.Tables(1).Columns.Contains("gdRcvdtlOrgLineAmt") Then ds.Tables(1).Columns.Remove("gdRcvdtlOrgLineAmt")
                If ds.Tables(1).Columns.Contains("gdRcvdtlGSTLineAmt") Then ds.Tables(1).Columns.Remove("gdRcvdtlGSTLineAmt")
                If ds.Tables(1).Columns.Contains("gdRcvdtlGSTAmt") Then ds.Tables(1).Columns.Remove("gdRcvdtlGSTAmt")
                If ds.Tables(1).Columns.Contains("gdRcvhdrGSTAmt") Then ds.Tables(1).Columns.Remove("gdRcvhdrGSTAmt")
                If ds.Tables(1).Columns.Contains("gdRcvhdrRounding") Then ds.Tables(1).Columns.Remove("gdRcvhdrRounding")
                If ds.Tables(1).Columns.Contains("gdRcvhdrRoundAmt") Then ds.Tables(1).Columns.Remove("gdRcvhdrRoundAmt")

                If ds.Tables(2).Columns.Contains("gdRcvhdrAmt") Then ds.Tables(2).Columns.Remove("gdRcvhdrAmt")
                If ds.Tables(2).Columns.Contains("gdRcvhdrDiscountAmt") Then ds.Tables(2).Columns.Remove("gdRcvhdrDiscountAmt")
                If ds.Tables(2).Columns.Contains("gdRcvhdrGSTAmt") Then ds.Tables(2).Columns.Remove("gdRcvhdrGSTAmt")
                If ds.Tables(2).Columns.Contains("gdRcvhdrRounding") Then ds.Tables(2).Columns.Remove("gdRcvhdrRounding")
                If ds.Tables(2).Columns.Contains("gdRcvhdrRoundAmt") Then ds.Tables(2).Columns.Remove("gdRcvhdrRoundAmt")
                If ds.Tables(2).Columns.Contains("gdRcvhdrAmt") Then ds.Tables(2).Columns.Remove("gdRcvhdrAmt")

            Catch ex As Exception

            End Try


        End If

        Return ds
    End Function

    Private Sub btReportDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportDesign.Click

        ' Checks for columns rather than rows, so a layout can be designed against an empty list.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim rptDesigner As clsRptDesigner
        rptDesigner = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptGoodReceivedList, 0)
        ' The designer receives a freshly built data set, so it shows the field list of the
        ' current search.
        If rptDesigner.SelectReportid(dlgRptSelect.enumAction.Design) = True Then
            rptDesigner.Run(ReportDataSet)
        End If

    End Sub

    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        ' The empty-list check is skipped only when the key code equals one particular value.
        If clsKeyCode.GetKeyCode <> "pKhG54" Then
            If _dtList.Rows.Count = 0 Then
                MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If

        Dim rptDesigner As clsRptDesigner
        rptDesigner = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptGoodReceivedList, 0)
        If rptDesigner.SelectReportid(dlgRptSelect.enumAction.Print) = True Then
            Dim rptDoc As XtraReport
            rptDoc = rptDesigner.LoadRpt()
            ' The data source is rebuilt on each print, so the preview reflects the last search
            ' and the current cost permission.
            rptDoc.DataSource = ReportDataSet()
            rptDoc.ShowPreview()
        End If

    End Sub

    Private Sub printingSystem_StartPrint(ByVal sender As Object, ByVal e As PrintDocumentEventArgs)
        ' Sends the print job to the first installed printer.
        e.PrintDocument.PrinterSettings.PrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters(0)
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        Dim ds As dsXmlSto
        ' The management dialog opens only when stored layouts of this report type exist.
        ds = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptGoodReceivedList)
        If ds.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As dlgRptSelect
            dlg = New dlgRptSelect
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptGoodReceivedList
            dlg._dsXmlSto = ds
            dlg._Action = dlgRptSelect.enumAction.Manage
            dlg.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' Replaces _dtList, so it must run before any DispDetail call. The type-text column is added
    ''' first, because the fill only brings database columns and LVRefreshHeader writes to this one.
    ''' </summary>
    Public Sub InitList()
        _dtList = New DataTable

        _dtList.Columns.Add("gdRcvhdrLineTypeStr", Type.GetType("System.String"))
        Dim cCol As DevExpress.XtraGrid.Columns.GridColumn
        cCol = gvList.Columns.AddField("gdRcvhdrLineTypeStr")
        cCol.FieldName = "gdRcvhdrLineTypeStr"
        cCol.Caption = mdTools.mdGetLangString(Me.Name, "Type", "")
        cCol.Visible = True

        _gcClass = New clsGcClass(gcList, Me.Name, "VGdRcvHdr", "", "")

        ' The sum footer is added only if clsGcClass has already created a gdRcvhdrAmt column.
        ' Returns are negative, so the total is net of returns.
        If Not gvList.Columns.ColumnByFieldName("gdRcvhdrAmt") Is Nothing Then
            gvList.Columns("gdRcvhdrAmt").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "gdRcvhdrAmt", "Total: {0:c2}")
        End If

        ' The grid is read-only; changes go through dlgGdRcvInfo.
        gvList.OptionsBehavior.Editable = False

        InitVal()
    End Sub

    Private Sub InitVal()

        ' Loads only active suppliers (cstsprIsCst = 0) of the current branch, ordered by name.
        Call mdSqlComm.mdSQLFillData(" SELECT cstsprid,cstsprDisp,cstsprName FROM  TCstSpr  where cstsprIsCst=0 and cstsprActive=1 and bchid=" & gnBchid & " order by cstsprName", _dtSpr, False, Nothing)


        cbSpr.Properties.DataSource = _dtSpr
        cbSpr.Properties.DisplayMember = "cstsprDisp"
        cbSpr.Properties.ValueMember = "cstsprid"
        cbSpr.Properties.DropDownRows = 20

        cbSpr.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
        cbSpr.Properties.IncrementalSearch = True

        ' These texts must match the exact strings compared in btExport_Click.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
        'Default The From Date = First Date Of Current Month
        Dim Today1 As Date = DateSerial(Now.Year, Now.Month, 1)
        dpFrom.Value = Today1
        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"

        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"


        ' DispDetail compares EditValue with "Doc Date"; any other value filters by creation date.
        cbSchType.Properties.Items.Add("Doc Date")
        cbSchType.Properties.Items.Add("Create Date")
        cbSchType.Properties.TextEditStyle = TextEditStyles.DisableTextEditor
        ' Creation date is the default only when the key code equals one particular value.
        If clsKeyCode.GetKeyCode = "pKhG54" Then
            cbSchType.SelectedIndex = 1
        Else
            cbSchType.SelectedIndex = 0
        End If


        ' Expenses mode hides the return button and the type filter, because DispDetail then
        ' always filters on the expenses line type.
        If _bIsExpenses Then
            btAddRecv.Text = mdTools.mdGetLangString(Me.Name, "NewExpenses", "")
            btAddReturn.Visible = False

            lbType.Visible = False
            cbSch.Visible = False
        Else
            btAddRecv.Text = mdTools.mdGetLangString(Me.Name, "NewReceive", "")
            btAddReturn.Visible = True

            lbType.Visible = True
            cbSch.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' With id &gt; 0 only that header is reloaded: its old row is removed and a fresh one is
    ''' appended at the end, and the other rows and the stored search stay as they are. With id 0 a
    ''' full search runs, the list is cleared, and the condition and dates are stored for
    ''' ReportDataSet. The single-row reload filters by the header's branch nBchid (gnBchid when not
    ''' given), not by the branch picker.
    ''' </summary>
    Private Sub DispDetail(ByVal id As Integer, Optional ByVal nBchid As Integer = -1)
        ' Header query with the same rule as the detail query: amounts and quantities of line type
        ' 2 are negated.
        Dim szSQL As String = <a><![CDATA[

SELECT  gdRcvhdrid, gdRcvhdrDocDate, gdRcvhdrVoidDate, gdRcvhdrVoidUserDocid, gdRcvhdrCreatedUserDocid, gdRcvhdrRefNo, 
        Sprid, gdRcvhdrMemo, gdRcvhdrDateCreated, gdRcvhdrLineType, gdRcvhdrRefid, SprName, gdRcvhdrCreatedUser, 
        gdRcvhdrDiscountAmt, bchid, gdRcvhdrRetunType, cstsprDisp, gdRcvhdrRcpStr, gdRcvhdrModifyDate, gdRcvhdrModifyUser, 
        gdRcvhdrInvNo, gdRcvhdrVoidRefNo, bchinfoCode, gdRcvhdrRounding, gdRcvhdrGSTInclusive, gdRcvhdrGSTCostInclusive,
        CASE WHEN gdRcvhdrLineType=2 THEN -1*gdRcvhdrRoundAmt ELSE gdRcvhdrRoundAmt END AS gdRcvhdrRoundAmt,
		CASE WHEN gdRcvhdrLineType=2 THEN -1*gdRcvhdrGSTAmt ELSE gdRcvhdrGSTAmt END AS gdRcvhdrGSTAmt,
		CASE WHEN gdRcvhdrLineType=2 THEN -1*gdRcvhdrQty ELSE gdRcvhdrQty END AS gdRcvhdrQty, 
        CASE WHEN gdRcvhdrLineType=2 THEN -1*gdRcvhdrAmt ELSE gdRcvhdrAmt END AS gdRcvhdrAmt,
        gdRcvhdrLockDate, gdRcvhdrLockUser
FROM    VGdRcvHdr
{0}

        ]]></a>.Value
        Dim szWhere As String = ""

        If id > 0 Then
            If nBchid = -1 Then nBchid = gnBchid
            ' The single-row path ignores every filter control, so the reloaded row can differ
            ' from the current search criteria.
            szWhere = szWhere & " bchid=" & nBchid & " and gdRcvhdrid=" & id
        Else
            _dateFrom = dpFrom.Value
            _dateTo = dpTo.Value

            ' Saved for the report title suffix built in ReportDataSet.
            _szLineType = cbSch.EditValue

            If cbView.Text = "Non Void" Then
                szWhere = szWhere & "gdRcvhdrVoidDate is null"
            ElseIf cbView.Text = "Voided" Then
                szWhere = szWhere & "gdRcvhdrVoidDate is not null"
            Else
                szWhere = szWhere & ""
            End If

            If _bIsExpenses Then
                If szWhere <> "" Then
                    szWhere = szWhere & " AND "
                End If
                ' In expenses mode only expenses headers are listed, whatever cbSch holds.
                szWhere = szWhere & " gdRcvhdrLineType=" & enumRcvhdrLineType.RcvhdrLineExpenses

            Else
                If cbSch.EditValue = "Receive" Then
                    If szWhere <> "" Then
                        szWhere = szWhere & " AND "
                    End If
                    szWhere = szWhere & " gdRcvhdrLineType=" & CInt(enumRcvhdrLineType.RcvhdrLineRecv)
                ElseIf cbSch.EditValue = "Return" Then
                    If szWhere <> "" Then
                        szWhere = szWhere & " AND "
                    End If
                    szWhere = szWhere & " gdRcvhdrLineType=" & CInt(enumRcvhdrLineType.RcvhdrLineReturn)
                Else 'All
                    If szWhere <> "" Then
                        szWhere = szWhere & " AND "
                    End If
                    ' "All" in receive mode means every type except expenses, so expenses never
                    ' show in this mode.
                    szWhere = szWhere & " gdRcvhdrLineType<>" & CInt(enumRcvhdrLineType.RcvhdrLineExpenses)
                End If
            End If


            Dim cspr As System.Collections.Generic.List(Of Object)
            ' A supplier filter applies only when at least one supplier is checked. The IN list
            ' itself is taken from cbSpr.EditValue.
            cspr = cbSpr.Properties.GetItems.GetCheckedValues()

            If cspr.Count > 0 Then
                If szWhere <> "" Then
                    szWhere = szWhere & " AND "
                End If
                szWhere = szWhere & " Sprid IN (" & cbSpr.EditValue & ")"
            End If

            ' With gnBchid 9999, choosing (All) (-1) leaves out the branch filter. Otherwise the
            ' filter is always the login branch.
            If gnBchid = 9999 Then
                If sluBch.EditValue <> -1 Then
                    If szWhere <> "" Then
                        szWhere = szWhere & " AND "
                    End If
                    szWhere = szWhere & " bchid=" & sluBch.EditValue & ""
                End If
            Else
                If szWhere <> "" Then
                    szWhere = szWhere & " AND "
                End If
                szWhere = szWhere & " bchid=" & gnBchid
            End If

            ' A date clause always follows, so a joining AND is added whenever earlier conditions
            ' exist.
            If szWhere <> "" Then
                szWhere = szWhere & " AND "
            End If

            If cbSchType.EditValue = "Doc Date" Then
                ' Adding one day to the To date lets records from later on the To day fall inside
                ' the range. For example, a search from the 1st to the 15th queries from the 1st
                ' up to, but not including, the 16th.
                szWhere = szWhere & " gdRcvhdrDocDate >= " & mdSQLDateTime(dpFrom.Value, False) & " AND gdRcvhdrDocDate < " & mdSQLDateTime(dpTo.Value.AddDays(1), False)
            Else
                szWhere = szWhere & " gdRcvhdrDateCreated >= " & mdSQLDateTime(dpFrom.Value, False) & " AND gdRcvhdrDateCreated < " & mdSQLDateTime(dpTo.Value.AddDays(1), False)
            End If

            ' Free text matches the reference, receipt string or invoice number. Each pattern is
            ' built by mdSQLMakeSearchString from the trimmed text.
            If txtSchVal.Text.Trim <> "" Then
                If szWhere <> "" Then
                    szWhere = szWhere & " AND "
                End If

                szWhere = szWhere & " (gdRcvhdrRefNo LIKE '" & mdSqlTSql.mdSQLMakeSearchString(txtSchVal.Text.Trim) & "' OR "
                szWhere = szWhere & " gdRcvhdrRcpStr LIKE '" & mdSqlTSql.mdSQLMakeSearchString(txtSchVal.Text.Trim) & "' OR "
                szWhere = szWhere & " gdRcvhdrInvNo LIKE '" & mdSqlTSql.mdSQLMakeSearchString(txtSchVal.Text.Trim) & "') "
            End If

            ' A full search replaces all rows. The condition is saved here so ReportDataSet
            ' queries the detail view with the same filters.
            _dtList.Clear()
            _szCondition = szWhere
        End If

        If szWhere <> "" Then
            szWhere = " WHERE " & szWhere
        End If


        Dim mySQL As String
        If clsKeyCode.GetKeyCode = "pKhG54" Then
            mySQL = String.Format(szSQL, szWhere)
        Else
            mySQL = String.Format(szSQL, szWhere)
        End If

        ' Removes the first cached row with the same id and branch, so the fill below does not
        ' duplicate it. For a newly created header no row matches, and the fill simply adds it.
        If id > 0 Then
            For i As Integer = 0 To _dtList.Rows.Count - 1
                If _dtList.Rows(i)("gdRcvhdrid") = id AndAlso _dtList.Rows(i)("bchid") = nBchid Then
                    _dtList.Rows.RemoveAt(i)
                    Exit For
                End If
            Next

        End If

        ' The fill adds rows to the existing table, which is why earlier rows stay during a
        ' single-row reload.
        mdSqlComm.mdSQLFillData(mySQL, _dtList, False, Nothing)

        ' The query does not return the type text, so it is recomputed for every row after each
        ' fill.
        Call LVRefreshHeader()
        ' The grid is bound only once; later fills change the same table object, and the grid
        ' follows them.
        If gcList.DataSource Is Nothing Then
            gcList.DataSource = _dtList
        End If


    End Sub

    ''' <summary>
    ''' Writes the display text for each known line type. Rows with any other type keep whatever
    ''' value their text column already holds.
    ''' </summary>
    Private Sub LVRefreshHeader()

        Dim i As Integer

        For i = 0 To _dtList.Rows.Count - 1
            If _dtList.Rows(i)("gdRcvhdrLineType") = enumRcvhdrLineType.RcvhdrLineRecv Then
                _dtList.Rows(i)("gdRcvhdrLineTypeStr") = "Receive"
            ElseIf _dtList.Rows(i)("gdRcvhdrLineType") = enumRcvhdrLineType.RcvhdrLineReturn Then
                _dtList.Rows(i)("gdRcvhdrLineTypeStr") = "Return"
            ElseIf _dtList.Rows(i)("gdRcvhdrLineType") = enumRcvhdrLineType.RcvhdrLineExpenses Then
                _dtList.Rows(i)("gdRcvhdrLineTypeStr") = "Expenses"
            End If
        Next

    End Sub

    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        ' Id 0 selects DispDetail's full-search path.
        Call DispDetail(0)


    End Sub

    Private Sub btAddRecv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAddRecv.Click
        Dim dlg As dlgGdRcvInfo
        dlg = New dlgGdRcvInfo
        ' Id 0 opens the dialog for a new record. On OK the dialog's _gdRcvHdrid holds the saved
        ' id, which DispDetail then loads for gnBchid. If it is still 0, a full search runs
        ' instead.
        dlg._gdRcvHdrid = 0
        dlg._bchid = gnBchid
        If _bIsExpenses Then
            dlg._Type = enumRcvhdrLineType.RcvhdrLineExpenses
        Else
            dlg._Type = enumRcvhdrLineType.RcvhdrLineRecv
        End If
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            Call DispDetail(dlg._gdRcvHdrid)
        End If

    End Sub

    Private Sub btAddReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAddReturn.Click
        Dim dlg As dlgGdRcvInfo
        dlg = New dlgGdRcvInfo
        dlg._gdRcvHdrid = 0
        dlg._bchid = gnBchid
        ' Same flow as btAddRecv_Click, fixed to the return type.
        dlg._Type = enumRcvhdrLineType.RcvhdrLineReturn
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            Call DispDetail(dlg._gdRcvHdrid)

        End If
    End Sub

    Private Sub btView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btView.Click
        Dim id As Integer
        Dim dlg As dlgGdRcvInfo
        Dim dr As DataRow

        ' Only the first selected row is opened.
        If gvList.SelectedRowsCount = 0 Then Exit Sub

        dr = gvList.GetDataRow(gvList.GetSelectedRows(0))
        id = dr("gdRcvhdrid")

        dlg = New dlgGdRcvInfo
        ' The row's own branch and type are passed, so records listed under (All) open in their
        ' branch.
        dlg._bchid = dr("bchid")
        dlg._Type = dr("gdRcvhdrLineType")
        dlg._gdRcvHdrid = id
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            ' Reloads using the branch the dialog reports back, matching the key DispDetail uses
            ' to find the old row.
            Call DispDetail(dlg._gdRcvHdrid, dlg._bchid)
        End If

    End Sub

    Private Sub btExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExport.Click
        ' Exports what the grid view shows, not _dtList. An empty list or an unmatched format text
        ' does nothing.
        If _dtList.Rows.Count = 0 Then Exit Sub

        Dim sSavefile As New SaveFileDialog

        If cbExport.Text = "CSV" Then
            sSavefile.RestoreDirectory = False
            sSavefile.DefaultExt = "*.csv"
            sSavefile.Filter = "CSV File|*.csv"

            ' Cancel returns without writing a file.
            If sSavefile.ShowDialog(Owner) = DialogResult.Cancel Then Return
            Dim path1 As String = sSavefile.FileName

            Call gcList.ExportToCsv(path1)

        ElseIf cbExport.Text = "PDF" Then
            sSavefile.RestoreDirectory = False
            sSavefile.DefaultExt = "*.PDF"
            sSavefile.Filter = "PDF File|*.PDF"

            If sSavefile.ShowDialog(Owner) = DialogResult.Cancel Then Return
            Dim path1 As String = sSavefile.FileName

            Call gcList.ExportToPdf(path1)
        ElseIf cbExport.Text = "Text" Then
            sSavefile.RestoreDirectory = False
            sSavefile.DefaultExt = "*.TXT"
            sSavefile.Filter = "TXT File|*.TXT"

            If sSavefile.ShowDialog(Owner) = DialogResult.Cancel Then Return
            Dim path1 As String = sSavefile.FileName

            Call gcList.ExportToText(path1)
        ElseIf cbExport.Text = "XLS" Then
            sSavefile.RestoreDirectory = False
            sSavefile.DefaultExt = "*.XLS"
            sSavefile.Filter = "XLS File|*.XLS"

            If sSavefile.ShowDialog(Owner) = DialogResult.Cancel Then Return
            Dim path1 As String = sSavefile.FileName

            Call gcList.ExportToXls(path1)
        ElseIf cbExport.Text = "XLSX" Then
            sSavefile.RestoreDirectory = False
            sSavefile.DefaultExt = "*.XLSX"
            sSavefile.Filter = "XLSX File|*.XLSX"

            If sSavefile.ShowDialog(Owner) = DialogResult.Cancel Then Return
            Dim path1 As String = sSavefile.FileName
            Call gcList.ExportToXlsx(path1)
        End If

    End Sub

    Private Sub gvList_RowClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles gvList.RowClick

        ' A left double-click acts like the View button.
        If e.Clicks = 2 And e.Button = Windows.Forms.MouseButtons.Left Then
            btView.PerformClick()
        End If

    End Sub


End Class
