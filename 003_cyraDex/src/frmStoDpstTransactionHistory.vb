' Shows a chosen customer's stock deposit transactions in a DevExpress grid, and lets the user
' print, design, manage or export reports built from them. Loading builds _dtList with a computed
' TypeStr column and sets up the grid through clsGcClass. Picking a customer sets _nCstid and runs
' DoSch_TransAll, which refills _dtList from VStoDpstTrn and then fills TypeStr through
' LVRefreshHeader. Print and design wrap _dtList in ReportDataSet, while export writes the grid in
' the format chosen in cbExport. _gcClass lives until the form closes.
Imports System.Linq

Imports DevExpress.Data

Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo


Public Class frmStoDpstTransactionHistory

    ''' <summary>
    ''' Passed to both mdSQLFillData calls in this form, for the company query and the transaction
    ''' search alike.
    ''' </summary>
    Dim _bUseLocalConnOnly As Boolean = True
    ''' <summary>
    ''' Created once in InitList and then cleared and refilled in place, so the grid bound to it
    ''' sees every new search.
    ''' </summary>
    Dim _dtList As DataTable
    Dim _gcClass As clsGcClass
    ''' <summary>
    ''' Zero means no customer has been picked; the search then empties the list and the design
    ''' button refuses to run.
    ''' </summary>
    Dim _nCstid As Integer = 0

    Private Sub frmStoDpstTransactionHistory_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not _gcClass Is Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub
    ''' <summary>
    ''' InitList must run before any search or report, because they all read _dtList.
    ''' </summary>
    Private Sub frmStoDpstTransactionHistory_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call mdUtil.mdEventLogging(Me, True)
        Call mdTools.mdChgCulture(Me, GetType(frmStoDpstTransactionHistory))

        Call InitList()

        ' Each permission is its own bit in glUsrRptLevel, and And isolates that bit; a user
        ' holding only the export bit sees the export controls but not the manage or design
        ' buttons.
        btReportManage.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0)
        btReportDesign.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0)
        lbExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0)
        cbExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0)
        btExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0)

    End Sub
    ''' <summary>
    ''' Builds three tables in a fixed order: TCompany at index 0, ItemTransactionList at index 1
    ''' and a one-row ReportInfo table. Report layouts bind to these names.
    ''' </summary>
    Private Function ReportDataSet() As DataSet

        Dim ldsRpt As New DataSet
        Dim strSQL As String = ""
        ' Single quotes in the user name are doubled so the name stays inside the SQL literal; a'b
        ' becomes a''b. Now and UserLogon are added to each company row.
        strSQL = "" + " Select *, GETDATE() as Now, '" + Replace(glUsrName, "'", "''") + "' as UserLogon from TCompany ; " + vbCrLf
        Call mdSqlComm.mdSQLFillData(strSQL, ldsRpt, _bUseLocalConnOnly, Nothing)
        ' The fill gives the table a default name, so it is renamed by index before the next table
        ' is added.
        ldsRpt.Tables(0).TableName = "TCompany"

        ' A copy keeps the grid's own table out of the report DataSet.
        ldsRpt.Tables.Add(_dtList.Copy)
        ldsRpt.Tables(1).TableName = "ItemTransactionList"

        ldsRpt.Tables.Add("ReportInfo")
        ldsRpt.Tables("ReportInfo").Columns.Add("SummaryReportName")
        ldsRpt.Tables("ReportInfo").Columns.Add("DetailReportName")
        ldsRpt.Tables("ReportInfo").Columns.Add("SearchingDate")
        Dim dRowReportInfo As DataRow = ldsRpt.Tables("ReportInfo").NewRow
        dRowReportInfo("SummaryReportName") = "Stock Deposit Transaction Report"
        dRowReportInfo("DetailReportName") = "Stock Deposit Transaction Report"
        ' The date is formatted as day/month/year, so the 5th of March 2024 appears as 05/03/2024.
        dRowReportInfo("SearchingDate") = "Stock Deposit Transaction Report As At " & Format(Now, "dd/MM/yyyy")
        ldsRpt.Tables("ReportInfo").Rows.Add(dRowReportInfo)

        Return ldsRpt

    End Function
    Private Sub btReportDesign_Click(sender As Object, e As EventArgs) Handles btReportDesign.Click

        ' Design checks only that a customer is selected, whereas print checks for rows, so a
        ' customer with no transactions can still be designed against an empty list.
        If _nCstid = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"), vbExclamation)
            Exit Sub
        End If

        Dim lclsRptDesigner As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockDepositTransaction, 0)
        If lclsRptDesigner.SelectReportid(dlgRptSelect.enumAction.Design) Then
            Call lclsRptDesigner.Run(ReportDataSet())
        End If

    End Sub
    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click

        If _dtList.Rows.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), vbExclamation)
            Exit Sub
        End If

        Dim lclsRptDesigner As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockDepositTransaction, 0)
        If lclsRptDesigner.SelectReportid(dlgRptSelect.enumAction.Print) Then
            ' The loaded layout always gets a freshly built DataSet, so the preview reflects the
            ' latest search.
            Dim leRptToPrint As DevExpress.XtraReports.UI.XtraReport = lclsRptDesigner.LoadRpt()
            leRptToPrint.DataSource = ReportDataSet()
            leRptToPrint.ShowPreview()
        End If

    End Sub
    Private Sub printingSystem_StartPrint(sender As Object, e As DevExpress.XtraPrinting.PrintDocumentEventArgs)
        e.PrintDocument.PrinterSettings.PrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters(0)
    End Sub
    Private Sub btReportManage_Click(sender As Object, e As EventArgs) Handles btReportManage.Click

        ' The manage dialog opens only when at least one stored report of this type exists;
        ' otherwise the click does nothing.
        Dim ldsResult As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptStockDepositTransaction)
        If ldsResult.Tables("TXmlSto").Rows.Count > 0 Then
            Dim ldlgSetReportOrderPrintOut As New dlgRptSelect
            ldlgSetReportOrderPrintOut._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptStockDepositTransaction
            ldlgSetReportOrderPrintOut._dsXmlSto = ldsResult
            ldlgSetReportOrderPrintOut._Action = dlgRptSelect.enumAction.Manage
            ldlgSetReportOrderPrintOut.ShowDialog(Me)
        End If

    End Sub
    ''' <summary>
    ''' TypeStr is added to both the table and the grid before clsGcClass is created. The sum
    ''' summaries are attached only if clsGcClass produced columns with those field names.
    ''' </summary>
    Sub InitList()

        _dtList = New DataTable
        _dtList.Columns.Add("TypeStr", Type.GetType("System.String"))
        Dim lGCColumn As DevExpress.XtraGrid.Columns.GridColumn = gvList.Columns.AddField("TypeStr")
        lGCColumn.FieldName = "TypeStr"
        lGCColumn.Caption = mdTools.mdGetLangString(Me.Name, "TypeStr", "")
        lGCColumn.Visible = True

        _gcClass = New clsGcClass(gcList, Me.Name, "VStoDpstTrn", "", "")
        ' The n0 format shows whole numbers with group separators, so 12345 displays as 12,345.
        If Not gvList.Columns.ColumnByFieldName("stodpsttrnIn") Is Nothing Then gvList.Columns("stodpsttrnIn").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "stodpsttrnIn", "{0:n0}")
        If Not gvList.Columns.ColumnByFieldName("stodpsttrnOut") Is Nothing Then gvList.Columns("stodpsttrnOut").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "stodpsttrnOut", "{0:n0}")

        Call InitVal()

    End Sub

    Private Sub InitVal()

        ' These item texts must match the strings that btExport_Click compares against exactly.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        ' Disabling the text editor keeps the choice limited to the listed formats.
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor

    End Sub
#Region "Search Function"
    Private Sub DoSch_TransAll()

        Dim lstrCondi As String = ""

        ' With no customer, stale rows from an earlier customer are cleared instead of being left
        ' in the grid.
        If _nCstid = 0 Then
            If _dtList.Rows.Count > 0 Then
                _dtList.Clear()
            End If
            Exit Sub
        End If

        lstrCondi = lstrCondi & " cstid=" & _nCstid

        Dim lHTable As Hashtable = New Hashtable
        Dim lSQLAdd As List(Of String) = New List(Of String)
        ' Fills lHTable keys with column names and lSQLAdd with extra select expressions for the
        ' view.
        Call clsSQLColumn.GetField("VStoDpstTrn", lHTable, Me.Name, lSQLAdd, Nothing)

        Dim lstrColumnList As String = ""
        ' Joins the keys and then the extras with commas; keys a and b plus an extra c give " a,
        ' b,  c".
        For Index As Integer = 0 To lHTable.Count - 1 Step 1
            If lstrColumnList <> "" Then
                lstrColumnList = lstrColumnList + ", "
            End If
            lstrColumnList += " " + lHTable.Keys(Index) + ""
        Next

        For lIndex As Integer = 0 To lSQLAdd.Count - 1
            If lstrColumnList <> "" Then
                lstrColumnList = lstrColumnList + ", "
            End If
            lstrColumnList += " " & lSQLAdd(lIndex)
        Next

        ' Newest transactions come first, ordered by stodpsttrnCreateDate.
        Dim strSch As String = String.Format("select " & lstrColumnList & " from VStoDpstTrn where {0} Order by stodpsttrnCreateDate desc", lstrCondi)

        Call mdUtil.mdWait(True)

        ' Filling the same instance keeps the grid binding valid between searches.
        _dtList.Clear()
        Call mdSqlComm.mdSQLFillData(strSch, _dtList, _bUseLocalConnOnly, Nothing)
        ' TypeStr is not returned by the query, so it must be recomputed after every fill.
        Call LVRefreshHeader()

        ' The grid is bound only on the first search; later searches reuse the same table.
        If gcList.DataSource Is Nothing Then
            gcList.DataSource = _dtList
        End If
        Call mdUtil.mdWait(False)


    End Sub
#End Region

    ''' <summary>
    ''' Maps each row's numeric stodpsttrnType to a display label. Unmatched values get an empty
    ''' string rather than keeping an old label.
    ''' </summary>
    Private Sub LVRefreshHeader()
        For I As Integer = 0 To _dtList.Rows.Count() - 1
            If _dtList.Rows(I)("stodpsttrnType") = enumStoDpstTrnType.StockDeposit Then
                _dtList.Rows(I)("TypeStr") = "Deposit"
            ElseIf _dtList.Rows(I)("stodpsttrnType") = enumStoDpstTrnType.StockRelease Then
                _dtList.Rows(I)("TypeStr") = "Release"
            ElseIf _dtList.Rows(I)("stodpsttrnType") = enumStoDpstTrnType.StockDepositVoid Then
                _dtList.Rows(I)("TypeStr") = "Void Deposit"
            ElseIf _dtList.Rows(I)("stodpsttrnType") = enumStoDpstTrnType.StoclReleaseVoid Then
                _dtList.Rows(I)("TypeStr") = "Void Release"
            ElseIf _dtList.Rows(I)("stodpsttrnType") = enumStoDpstTrnType.StockDateExpired Then
                _dtList.Rows(I)("TypeStr") = "Date Expired"
            Else
                _dtList.Rows(I)("TypeStr") = ""
            End If
        Next
    End Sub

    Private Sub btCustomer_Click(sender As Object, e As EventArgs) Handles btCustomer.Click

        ' The dialog lists only customers for the StoDpst view. Cancelling leaves the previous
        ' customer and list untouched.
        Using _dlgCstListSel As New dlgCstListSel
        _dlgCstListSel._nViewType = enumTCstViewType.StoDpst
        If _dlgCstListSel.ShowDialog() = DialogResult.OK Then
            txtCustName.Text = _dlgCstListSel._szCstName
            _nCstid = _dlgCstListSel._id
            Call DoSch_TransAll()
        End If
        End Using

    End Sub

    ''' <summary>
    ''' Re-runs the search for the current customer, which refreshes the list or clears it when none
    ''' is selected.
    ''' </summary>
    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        Call DoSch_TransAll()
    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click

        ' An empty list exports nothing and shows no message.
        If _dtList.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim SaveFile As New SaveFileDialog

        ' Only one branch can match cbExport.Text. Cancelling its save dialog falls through the
        ' remaining checks without effect.
        If cbExport.Text = "CSV" Then
            SaveFile.RestoreDirectory = False
            SaveFile.DefaultExt = "*.csv"
            SaveFile.Filter = "CSV File|*.csv"

            ' The save dialog is owned by this form's Owner rather than by the form itself.
            If Not SaveFile.ShowDialog(Me.Owner) = Windows.Forms.DialogResult.Cancel Then
                Dim fileName As String = SaveFile.FileName
                ' Exports from the grid control, not from _dtList, so the file follows what the
                ' grid currently presents.
                gcList.ExportToCsv(fileName)
                Exit Sub
            End If

        End If

        If cbExport.Text = "PDF" Then
            SaveFile.RestoreDirectory = False
            SaveFile.DefaultExt = "*.PDF"
            SaveFile.Filter = "PDF File|*.PDF"

            If Not SaveFile.ShowDialog(Me.Owner) = Windows.Forms.DialogResult.Cancel Then
                Dim fileName As String = SaveFile.FileName
                gcList.ExportToPdf(fileName)
                Exit Sub
            End If
        End If

        If cbExport.Text = "Text" Then
            SaveFile.RestoreDirectory = False
            SaveFile.DefaultExt = "*.TXT"
            SaveFile.Filter = "TXT File|*.TXT"

            If Not SaveFile.ShowDialog(Me.Owner) = Windows.Forms.DialogResult.Cancel Then
                Dim fileName As String = SaveFile.FileName
                gcList.ExportToText(fileName)
                Exit Sub
            End If
        End If

        If cbExport.Text = "XLS" Then
            SaveFile.RestoreDirectory = False
            SaveFile.DefaultExt = "*.XLS"
            SaveFile.Filter = "XLS File|*.XLS"

            If Not SaveFile.ShowDialog(Me.Owner) = Windows.Forms.DialogResult.Cancel Then
                Dim fileName As String = SaveFile.FileName
                gcList.ExportToXls(fileName)
                Exit Sub
            End If
        End If

        ' No Exit Sub is needed here because this is the last branch.
        If cbExport.Text = "XLSX" Then
            SaveFile.RestoreDirectory = False
            SaveFile.DefaultExt = "*.XLSX"
            SaveFile.Filter = "XLSX File|*.XLSX"

            If Not SaveFile.ShowDialog(Me.Owner) = Windows.Forms.DialogResult.Cancel Then
                Dim fileName As String = SaveFile.FileName
                gcList.ExportToXlsx(fileName)
            End If
        End If

    End Sub
End Class
