' Lists unvoided transactions of type 4 whose rounded amount differs from the payments recorded
' against them, optionally narrowed to one customer and one branch, and lets the user preview,
' design or export that list. Load sets up the branch picker (shown only when gnBchid is 9999),
' builds the grid columns and summary footers through InitList, and shows the report buttons
' according to glUsrRptLevel bits. The search button calls DispDetail, which builds the column
' list and filter, refills the shared _dtList and binds it to gcList the first time. Print, design
' and export read _dtList or gcList, so they reflect the last search; _gcClass lives from InitList
' until FormClosing disposes it.
Imports DevExpress.XtraReports.UI

Public Class frmInvBalReportByTrans
    ''' <summary>
    ''' Single table shared by the grid, print and design; DispDetail clears and refills this same
    ''' instance, so the grid binding made on the first search stays valid.
    ''' </summary>
    Dim _dtList As DataTable
    Dim _gcClass As clsGcClass
    ''' <summary>
    ''' Zero means no customer filter; only btCustomer_Click sets it.
    ''' </summary>
    Dim _nCstid As Integer = 0
    ''' <summary>
    ''' Query template: {0} takes the comma-separated field list and {1} takes either an empty
    ''' string or a filter that starts with " AND ". Paid amount is summed per bchid and trnhdrid
    ''' pair, with ISNULL giving 0 when there are no payments. Example: round amount 100 with
    ''' payments 30 and 20 gives paid 50 and balance 50, so the row is kept; payments totalling 100
    ''' give balance 0, so the row is dropped, while an overpaid row has a negative balance and
    ''' stays. The leading drop clears a temp table left on the same connection by an earlier run.
    ''' </summary>
    Dim szSQL_TransPaymentByCstid As String = <a><![CDATA[

IF OBJECT_ID('tempdb..#temptable', 'U') IS NOT NULL DROP TABLE #temptable; 


Select  {0} , 
        CAST(0 as money) as trnhdrBalanceAmt,
        (Select ISNULL(SUM(trnpymAmt),0) From TTrnPym where bchid=a.bchid and trnhdrid=a.trnhdrid) as trnhdrPaidAmt
INTO    #temptable
FROM    VTrnHdr as a
WHERE   trnhdrType=4 and trnhdrVoidDate is null {1};

UPDATE #temptable SET trnhdrBalanceAmt=trnhdrRoundAmt-trnhdrPaidAmt;

SELECT  * FROM #temptable where trnhdrBalanceAmt<>0 order by trnhdrCreateDate ;

DROP TABLE #temptable; 

    ]]></a>.Value

    ''' <summary>
    ''' Checks for Nothing because the object only exists once InitList has run, and clears the
    ''' field so a second close cannot dispose it twice.
    ''' </summary>
    Private Sub frmInvBalReportByTrans_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmInvBalReportByTrans_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmInvBalReportByTrans))
        ' For branch 9999 the user picks a branch; an "(All)" row with id -1 is inserted at the
        ' top and selected, and DispDetail reads -1 as no branch filter. Other branches hide the
        ' picker and DispDetail always filters by gnBchid.
        If gnBchid = 9999 Then
            Dim dsTmp As New DataSet
            mdSqlComm.mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1; ", dsTmp, False, Nothing)
            Dim dRTmp As DataRow = dsTmp.Tables(0).NewRow
            dRTmp("bchinfoid") = -1
            dRTmp("bchinfoName") = "(All)"
            dsTmp.Tables(0).Rows.InsertAt(dRTmp, 0)
            sluBch.Properties.DataSource = dsTmp.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoName"
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            ' Blocks typed text so EditValue can only be one of the listed ids.
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            sluBch.EditValue = -1
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If
        ' Must run before any button can be used, since every handler reads _dtList.
        InitList()
        ' Each button is shown only when its bit is set in the user's report level.
        btReportManage.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0)
        btReportDesign.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0)
        lbExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0)
        cbExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0)
        btExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0)
    End Sub

    Private Sub btReportDesign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btReportDesign.Click
        ' Design needs only the table's schema, so it checks columns rather than rows; InitList
        ' has already added two columns, so design can open before any search.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Return
        End If
        ' The report type and the data set name "StockItemsList" are the same in design and print,
        ' so a layout saved in the designer binds to the same data when printed.
        Dim Rptx As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptInvBalanceReportByTrans, 0)
        If Rptx.SelectReportid(dlgRptSelect.enumAction.Design) Then
            Rptx.Run(clsRptDesigner.CreateDataSet(_dtList, "StockItemsList", True, ""))
        End If
    End Sub
    Private Sub btReportPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        ' Printing needs at least one row, unlike design.
        If _dtList.Rows.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Return
        End If
        Dim Rptx As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptInvBalanceReportByTrans, 0)

        If Rptx.SelectReportid(dlgRptSelect.enumAction.Print) Then
            Dim xtraRpt As DevExpress.XtraReports.UI.XtraReport = Rptx.LoadRpt()
            xtraRpt.DataSource = clsRptDesigner.CreateDataSet(_dtList, "StockItemsList", True, "")
            xtraRpt.ShowPreview()
        End If
    End Sub
    Private Sub printingSystem_StartPrint(ByVal sender As Object, ByVal e As DevExpress.XtraPrinting.PrintDocumentEventArgs)
        e.PrintDocument.PrinterSettings.PrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters.Item(0)
    End Sub

    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        ' The manage dialog opens only when at least one stored report of this type exists;
        ' otherwise the click does nothing.
        Dim ds As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptInvBalanceReportByTrans)
        If ds.Tables("TXmlSto").Rows.Count > 0 Then
            Dim frm As New dlgRptSelect
            frm._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptInvBalanceReportByTrans
            frm._dsXmlSto = ds
            frm._Action = dlgRptSelect.enumAction.Manage
            frm.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' Creates the two computed columns the query returns and adds them to the grid, shown as
    ''' currency with two decimals, then builds the rest of the grid and its sum footers.
    ''' </summary>
    Sub InitList()
        _dtList = New DataTable
        _dtList.Columns.Add("trnhdrBalanceAmt", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("trnhdrPaidAmt", Type.GetType("System.Decimal"))
        Dim col As DevExpress.XtraGrid.Columns.GridColumn
        col = gvList.Columns.AddField("trnhdrBalanceAmt")
        col.FieldName = "trnhdrBalanceAmt"
        col.Caption = mdTools.mdGetLangString(Me.Name, "BalanceAmount", "")
        col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        col.DisplayFormat.FormatString = "{0:c2}"
        col.Visible = True
        col = gvList.Columns.AddField("trnhdrPaidAmt")
        col.FieldName = "trnhdrPaidAmt"
        col.Caption = mdTools.mdGetLangString(Me.Name, "PaidAmount", "")
        col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        col.DisplayFormat.FormatString = "{0:c2}"
        col.Visible = True
        ' Footer checks come after this call so that any VTrnHdr columns present in gvList by then
        ' can get sums; each check skips a field the grid does not have.
        _gcClass = New clsGcClass(gcList, Me.Name, "VTrnHdr", "", "")
        'Summary footer
        If gvList.Columns.ColumnByFieldName("trnhdrTotalAmt") IsNot Nothing Then 'Total
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrTotalAmt", "{0:c2}")
        End If
        If gvList.Columns.ColumnByFieldName("trnhdrRoundAmt") IsNot Nothing Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrRoundAmt", "{0:c2}")
        End If
        If gvList.Columns.ColumnByFieldName("trnhdrPymRecvAmt") IsNot Nothing Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrPymRecvAmt", "{0:c2}")
        End If
        If gvList.Columns.ColumnByFieldName("trnhdrPymChgAmt") IsNot Nothing Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrPymChgAmt", "{0:c2}")
        End If
        If gvList.Columns.ColumnByFieldName("trnhdrGrossAmt") IsNot Nothing Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrGrossAmt", "{0:c2}")
        End If
        If gvList.Columns.ColumnByFieldName("trnhdrCost") IsNot Nothing Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrCost", "{0:c2}")
        End If
        If gvList.Columns.ColumnByFieldName("trnhdrPointPrice") IsNot Nothing Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrPointPrice", "{0:c2}")
        End If
        If gvList.Columns.ColumnByFieldName("trnhdrTaxFee") IsNot Nothing Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrTaxFee", "{0:c2}")
        End If
        If gvList.Columns.ColumnByFieldName("trnhdrServiceFee") IsNot Nothing Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrServiceFee", "{0:c2}")
        End If
        If gvList.Columns.ColumnByFieldName("trnhdrBalanceAmt") IsNot Nothing Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrBalanceAmt", "{0:c2}")
        End If
        If gvList.Columns.ColumnByFieldName("trnhdrPaidAmt") IsNot Nothing Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrPaidAmt", "{0:c2}")
        End If
        InitVal()
    End Sub
    ''' <summary>
    ''' These strings must match the values btExport_Click compares against exactly, or that format
    ''' will export nothing.
    ''' </summary>
    Private Sub InitVal()
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
    End Sub
    ''' <summary>
    ''' Field list example: hash keys "a" and "b" plus list entry "c" give " a,  b,  c". Filter
    ''' example: _nCstid 12 and gnBchid 3 give " AND  cstid=12 AND bchid=3"; the leading AND is
    ''' needed because the template already has a WHERE clause.
    ''' </summary>
    Private Sub DispDetail()
        Dim sSQLAdd As String = ""
        Dim oFldHash As New Hashtable
        Dim szFieldListArr As New List(Of String)
        Dim szFieldList As String = ""
        ' The field list must contain trnhdrRoundAmt and trnhdrCreateDate, because the query
        ' computes the balance from the first and sorts by the second.
        clsSQLColumn.GetField("VTrnHdr", oFldHash, Me.Name, szFieldListArr, Nothing)
        For i As Integer = 0 To oFldHash.Count - 1
            If szFieldList <> "" Then
                szFieldList = szFieldList & ", "
            End If
            szFieldList += " " & oFldHash.Keys(i) & ""
        Next
        For i As Integer = 0 To szFieldListArr.Count - 1
            If szFieldList <> "" Then
                szFieldList = szFieldList & ", "
            End If
            szFieldList += " " + szFieldListArr(i)
        Next
        If _nCstid <> 0 Then
            If sSQLAdd <> "" Then
                sSQLAdd += " AND "
            End If
            sSQLAdd += " cstid=" & _nCstid
        End If
        If gnBchid = 9999 Then
            ' The value -1 is the "(All)" row, which adds no branch condition.
            If sluBch.EditValue <> -1 Then
                If sSQLAdd <> "" Then
                    sSQLAdd += " AND "
                End If
                sSQLAdd += "bchid=" & sluBch.EditValue
            End If
        Else
            If sSQLAdd <> "" Then
                sSQLAdd += " AND "
            End If
            sSQLAdd += "bchid=" & gnBchid
        End If
        If sSQLAdd <> "" Then
            sSQLAdd = " AND " & sSQLAdd
        End If
        ' Clear removes rows but keeps the columns and the grid binding, so the DataSource is
        ' assigned only on the first search.
        _dtList.Clear()
        mdSqlComm.mdSQLFillData(String.Format(szSQL_TransPaymentByCstid, szFieldList, sSQLAdd), _dtList, False, Nothing)
        If gcList.DataSource Is Nothing Then
            gcList.DataSource = _dtList
        End If
    End Sub


    ''' <summary>
    ''' Each search uses the customer and branch selected at that moment.
    ''' </summary>
    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        DispDetail()
    End Sub

    Private Sub btExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExport.Click
        ' Export quietly does nothing when the list is empty, with no message as print gives.
        If _dtList.Rows.Count = 0 Then
            Return
        End If
        Dim SaveFileDialog1 As New SaveFileDialog
        ' Exports come from the grid control, so the file follows the grid's columns and
        ' formatting; any dialog result other than Cancel writes the file, and an empty format
        ' choice matches no branch, so nothing is exported.
        If cbExport.Text = "CSV" Then
            SaveFileDialog1.RestoreDirectory = False
            SaveFileDialog1.DefaultExt = "*.csv"
            SaveFileDialog1.Filter = "CSV File|*.csv"
            If SaveFileDialog1.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim fileName As String = SaveFileDialog1.FileName
                Me.gcList.ExportToCsv(fileName)
            End If
        ElseIf cbExport.Text = "PDF" Then
            SaveFileDialog1.RestoreDirectory = False    'False allow back to old directory
            SaveFileDialog1.DefaultExt = "*.PDF"        'Set Default Extension
            SaveFileDialog1.Filter = "PDF File|*.PDF"   'File to save
            If SaveFileDialog1.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim fileName As String = SaveFileDialog1.FileName
                Me.gcList.ExportToPdf(fileName)
            End If
        ElseIf cbExport.Text = "Text" Then
            SaveFileDialog1.RestoreDirectory = False    'False allow back to old directory
            SaveFileDialog1.DefaultExt = "*.TXT"        'Set Default Extension
            SaveFileDialog1.Filter = "TXT File|*.TXT"   'File to save
            If SaveFileDialog1.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim fileName As String = SaveFileDialog1.FileName
                Me.gcList.ExportToText(fileName)
            End If
        ElseIf cbExport.Text = "XLS" Then
            SaveFileDialog1.RestoreDirectory = False    'False allow back to old directory
            SaveFileDialog1.DefaultExt = "*.XLS"        'Set Default Extension
            SaveFileDialog1.Filter = "XLS File|*.XLS"   'File to save
            If SaveFileDialog1.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim fileName As String = SaveFileDialog1.FileName
                Me.gcList.ExportToXls(fileName)
            End If
        ElseIf cbExport.Text = "XLSX" Then
            SaveFileDialog1.RestoreDirectory = False    'False allow back to old directory
            SaveFileDialog1.DefaultExt = "*.XLSX"        'Set Default Extension
            SaveFileDialog1.Filter = "XLSX File|*.XLSX"   'File to save
            If SaveFileDialog1.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim fileName As String = SaveFileDialog1.FileName
                Me.gcList.ExportToXlsx(fileName)
            End If
        End If
    End Sub

    Private Sub btCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCustomer.Click
        Dim frm As New dlgCstListSel
        ' Only OK changes the customer; a cancelled dialog keeps the previous filter, and the form
        ' is disposed in both cases because a dialog shown with ShowDialog is not disposed on
        ' close.
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtCustName.Text = frm._szCstName
            _nCstid = frm._id
        End If
        frm.Dispose()
    End Sub
End Class
