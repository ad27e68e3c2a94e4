' Shows a customer's point transaction history from VCstPoint in a grid, with report printing,
' design, management and file export. On load, InitList builds the in-memory table, attaches the
' grid helper, adds sum footers and fills the export formats, and the user's report-level bits
' decide which report buttons appear. A search, started by the Search button or by picking a
' customer, builds a SQL filter by card number or customer id, fills _dtList from the local or
' cloud source chosen by global settings, and then labels each row's type. Print and design wrap a
' copy of the current rows in a DataSet built by ReportDataSet, and closing the form disposes the
' grid helper.
#Region "Options"
Option Explicit On
#End Region

#Region "Imports"

Imports System.IO
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI

#End Region

Public Class frmCustPoint_TransHistory
#Region "Variables"
    ''' <summary>
    ''' Created once in InitList and refilled in place by each search, so the grid stays bound to
    ''' this same table.
    ''' </summary>
    Dim _dtList As DataTable
    Dim _gcClass As clsGcClass
    Dim _szConString As String
    ''' <summary>
    ''' Customer id used as the filter when no card number is typed; stays 0 until a customer is
    ''' picked in btCustomer_Click.
    ''' </summary>
    Dim _nCstid As Integer = 0

#End Region

#Region "Form Event"
    ''' <summary>
    ''' Setting the helper to Nothing after Dispose means a second pass through this handler does
    ''' not dispose it again.
    ''' </summary>
    Private Sub frmCustPoint_TransHistory_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmCustPoint_TransHistory_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmCustPoint_TransHistory))
        InitList()
        ' Each report control is shown only when its bit is set in glUsrRptLevel; the export
        ' label, combo and button all depend on the same export bit.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
    End Sub

#End Region

#Region "Function"
    ''' <summary>
    ''' Builds the three tables a report layout binds to: TCompany (company rows plus server time
    ''' and the logged-on user), ItemTransactionList (the current rows) and a one-row ReportInfo.
    ''' Tables 0 and 1 are renamed by index, so the order of the fill and the Add calls matters.
    ''' </summary>
    Private Function ReportDataSet() As DataSet

        Dim dsTot As DataSet = New DataSet
        ' Doubling apostrophes keeps the user name inside the SQL string literal, e.g. O'Neil
        ' becomes O''Neil.
        mdSqlComm.mdSQLFillData(
            "" & " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbCrLf, dsTot, False, Nothing)
        dsTot.Tables(0).TableName = "TCompany"
        ' A copy is added so that the rename on the next line changes the report's table and not
        ' _dtList, which the grid is bound to.
        dsTot.Tables.Add(_dtList.Copy)
        dsTot.Tables(1).TableName = "ItemTransactionList"
        dsTot.Tables.Add("ReportInfo")
        dsTot.Tables("ReportInfo").Columns.Add("SummaryReportName")
        dsTot.Tables("ReportInfo").Columns.Add("DetailReportName")
        dsTot.Tables("ReportInfo").Columns.Add("SearchingDate")
        Dim dr As DataRow = dsTot.Tables("ReportInfo").NewRow
        dr("SummaryReportName") = "Member Transaction Report"
        dr("DetailReportName") = "Member Transaction Report"
        dr("SearchingDate") = "As At " & Format(Now, "dd/MM/yyyy")
        dsTot.Tables("ReportInfo").Rows.Add(dr)

        Return dsTot

    End Function

#End Region

#Region "Ctrl Event"

    Private Sub btReportDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportDesign.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Name, "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim dlg As clsRptDesigner = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptCustPointTransHistory, 0)
        ' The designer runs only if the user picks a report in Design mode; the data set is built
        ' fresh at that moment.
        If dlg.SelectReportid(dlgRptSelect.enumAction.Design) = True Then
            dlg.Run(ReportDataSet())
        End If
    End Sub

    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        ' Printing needs at least one row; design only checks that the table has columns.
        If _dtList.Rows.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim dlg As clsRptDesigner = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptCustPointTransHistory, 0)
        If dlg.SelectReportid(dlgRptSelect.enumAction.Print) = True Then
            Dim rpt As XtraReport
            ' The chosen layout is loaded, bound to a freshly built data set and shown in preview
            ' rather than sent to a printer.
            rpt = dlg.LoadRpt
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview()
        End If
    End Sub

    ''' <summary>
    ''' Directs output to the first printer in the installed list.
    ''' </summary>
    Private Sub printingSystem_StartPrint(sender As Object, e As DevExpress.XtraPrinting.PrintDocumentEventArgs)
        e.PrintDocument.PrinterSettings.PrinterName = Drawing.Printing.PrinterSettings.InstalledPrinters(0)
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        Dim dsXmlSto As dsXmlSto
        dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptCustPointTransHistory)
        ' The manage dialog opens only when at least one stored report of this type exists;
        ' otherwise the click does nothing.
        If dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As dlgRptSelect
            dlg = New dlgRptSelect
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptCustPointTransHistory
            dlg._dsXmlSto = dsXmlSto
            dlg._Action = dlgRptSelect.enumAction.Manage
            dlg.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' The TypeStr column is added to both the table and the grid before the grid helper is
    ''' created; the sum footers follow, each guarded by a lookup so a missing column is skipped.
    ''' The "{0:0}" format shows each sum as a whole number.
    ''' </summary>
    Public Sub InitList()
        _dtList = New DataTable
        _dtList.Columns.Add("TypeStr", Type.GetType("System.String"))

        Dim col As GridColumn
        col = gvList.Columns.AddField("TypeStr")
        col.FieldName = "TypeStr"
        col.Caption = mdTools.mdGetLangString(Name, "Type", "")
        col.Visible = True

        _gcClass = New clsGcClass(gcList, Name, "VCstPoint", "", _szConString)

        If gvList.Columns.ColumnByFieldName("cstpointCredit") IsNot Nothing Then
            gvList.Columns("cstpointCredit").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "cstpointCredit", "{0:0}")
        End If
        If gvList.Columns.ColumnByFieldName("cstpointDebit") IsNot Nothing Then
            gvList.Columns("cstpointDebit").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "cstpointDebit", "{0:0}")
        End If
        InitVal()
    End Sub

    Private Sub InitVal()
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        ' With typing disabled, cbExport.Text can only be one of these five items or empty, which
        ' is what btExport_Click compares against exactly.
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor 'Disable ComboBox text editing

    End Sub

    Private Sub DoSch_TransAll()

        Dim szSQL, szSQLCriterial As String
        szSQLCriterial = ""
        ' A typed card number wins over the picked customer. The card number is sent as an N''
        ' Unicode literal with apostrophes doubled; otherwise the filter uses _nCstid, which is 0
        ' before any customer is picked.
        If txtCardNum.Text <> "" Then
            szSQLCriterial = szSQLCriterial & "AND cstCardNum=N'" & Replace(txtCardNum.Text, "'", "''") & "'"
        Else
            szSQLCriterial = szSQLCriterial & "AND cstid=" & _nCstid
        End If

        Dim lsHashField As Hashtable = New Hashtable
        Dim lsLsField As List(Of String) = New List(Of String)
        ' GetField fills both collections with column names for VCstPoint; the hashtable keys are
        ' written first, then the list entries, all comma-separated.
        clsSQLColumn.GetField("VCstPoint", lsHashField, Name, lsLsField, Nothing)
        Dim szColumn As String = ""
        For i As Integer = 0 To lsHashField.Count - 1
            If szColumn <> "" Then szColumn = szColumn & ", "
            szColumn += " " & lsHashField.Keys(i) & ""
        Next
        For i As Integer = 0 To lsLsField.Count - 1
            If szColumn <> "" Then szColumn = szColumn & ", "
            szColumn &= " " & lsLsField(i)
        Next
        ' The base filter drops rows with an empty card number, {0} receives the criterion, which
        ' begins with AND, and rows come newest first.
        szSQL = "select " & szColumn & " from VCstPoint " &
                "where cstCardNum<>'' {0} Order by cstpointCreateDate desc"
        szSQL = String.Format(szSQL, szSQLCriterial)

        mdUtil.mdWait(True)

        ' Clear removes the rows but keeps the columns, including TypeStr, so the grid binding
        ' stays valid across searches.
        _dtList.Clear()
        ' Source choice: cloud when member sync is on. Otherwise, branch 0 uses the cloud only if
        ' a sync merchant code is set, branch 9999 uses the local database, and any other branch
        ' id, e.g. 3, uses the cloud.
        If mdUseSyncMember() Then
            mdSqlComm.mdSQLFillDataByCloud(szSQL, _dtList, Nothing)
        Else
            If gnBchid = 0 Then
                If gszSyncMchtCode <> "" Then
                    mdSqlComm.mdSQLFillDataByCloud(szSQL, _dtList, Nothing)
                Else
                    mdSqlComm.mdSQLFillData(szSQL, _dtList, False, Nothing)
                End If
            ElseIf gnBchid = 9999 Then
                mdSqlComm.mdSQLFillData(szSQL, _dtList, False, Nothing)
            Else
                mdSqlComm.mdSQLFillDataByCloud(szSQL, _dtList, Nothing)
            End If
        End If

        LVRefreshHeader()
        ' The data source is bound only on the first search; later searches refill the same table.
        If gcList.DataSource Is Nothing Then gcList.DataSource = _dtList

        mdUtil.mdWait(False)

    End Sub

    ''' <summary>
    ''' Turns each row's numeric cstpointType into an English label in TypeStr; a value matching
    ''' none of the listed types leaves TypeStr unchanged.
    ''' </summary>
    Private Sub LVRefreshHeader()
        For i As Integer = 0 To _dtList.Rows.Count - 1
            Dim dr As DataRow = _dtList.Rows(i)
            If dr("cstpointType") = mdConst.enumCustPointTransType.Non Then
                dr("TypeStr") = "Non"
            ElseIf dr("cstpointType") = mdConst.enumCustPointTransType.Sales Then
                dr("TypeStr") = "Sales"
            ElseIf dr("cstpointType") = mdConst.enumCustPointTransType.SalesVoid Then
                dr("TypeStr") = "Sales Void"
            ElseIf dr("cstpointType") = mdConst.enumCustPointTransType.Redeem Then
                dr("TypeStr") = "Redeem"
            ElseIf dr("cstpointType") = mdConst.enumCustPointTransType.RedeemVoid Then
                dr("TypeStr") = "Redeem Void"
            ElseIf dr("cstpointType") = mdConst.enumCustPointTransType.SalesAdj Then
                dr("TypeStr") = "Sales Adj"
            ElseIf dr("cstpointType") = mdConst.enumCustPointTransType.RedeemAdj Then
                dr("TypeStr") = "Redeem Adj"
            ElseIf dr("cstpointType") = mdConst.enumCustPointTransType.RedeemItem Then
                dr("TypeStr") = "Redeem Item"
            ElseIf dr("cstpointType") = mdConst.enumCustPointTransType.RedeemItemVoid Then
                dr("TypeStr") = "Redeem Item Void"
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Picking a customer stores its name and id and searches at once; cancelling leaves the
    ''' current filter and rows as they were.
    ''' </summary>
    Private Sub btCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCustomer.Click
        Dim dlg As dlgCstListSel = New dlgCstListSel
        If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtCustName.Text = dlg._szCstName
            _nCstid = dlg._id
            DoSch_TransAll()
        End If
    End Sub

    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        DoSch_TransAll()
    End Sub

    ''' <summary>
    ''' Nothing is exported when there are no rows. The format is chosen by exact combo text, and
    ''' the grid control itself is exported, so the file reflects the grid's view and not
    ''' ReportDataSet.
    ''' </summary>
    Private Sub btExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btExport.Click
        If _dtList.Rows.Count = 0 Then Exit Sub
        Dim dlg As SaveFileDialog = New SaveFileDialog

        If cbExport.Text = "CSV" Then
            dlg.RestoreDirectory = False
            dlg.DefaultExt = "*.csv"
            dlg.Filter = "CSV File|*.csv"
            If dlg.ShowDialog(Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                Dim path As String = dlg.FileName
                gcList.ExportToCsv(path)
            End If
        ElseIf cbExport.Text = "PDF" Then
            dlg.RestoreDirectory = False
            dlg.DefaultExt = "*.PDF"
            dlg.Filter = "PDF File|*.PDF"
            If dlg.ShowDialog(Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                Dim path As String = dlg.FileName
                gcList.ExportToPdf(path)
            End If
        ElseIf cbExport.Text = "Text" Then
            dlg.RestoreDirectory = False
            dlg.DefaultExt = "*.TXT"
            dlg.Filter = "TXT File|*.TXT"
            If dlg.ShowDialog(Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                Dim path As String = dlg.FileName
                gcList.ExportToText(path)
            End If
        ElseIf cbExport.Text = "XLS" Then
            dlg.RestoreDirectory = False
            dlg.DefaultExt = "*.XLS"
            dlg.Filter = "XLS File|*.XLS"
            If dlg.ShowDialog(Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                Dim path As String = dlg.FileName
                gcList.ExportToXls(path)
            End If
        ElseIf cbExport.Text = "XLSX" Then
            dlg.RestoreDirectory = False
            dlg.DefaultExt = "*.XLSX"
            dlg.Filter = "XLSX File|*.XLSX"
            If dlg.ShowDialog(Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                Dim path As String = dlg.FileName
                gcList.ExportToXlsx(path)
            End If
        End If


    End Sub
#End Region

End Class
