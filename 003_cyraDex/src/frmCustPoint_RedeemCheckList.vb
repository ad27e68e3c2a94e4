' Lets a user pick a date and time range and one of two company registration values, loads
' non-void type-1 transaction headers for customers with that registration number, and removes
' every row whose card number is listed in a chosen CSV file. Load builds the grid columns and
' search defaults through InitList and InitVal. The search button runs DoSch_TransAll, which
' refills the shared _dtList bound to gcList. Print and design pass ReportDataSet, which packs
' company data, a copy of _dtList and a ReportInfo row into one DataSet for the report designer,
' while export writes the grid in the format picked in cbExport.
Option Strict Off
Option Explicit On

Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraReports.UI
Imports System.IO
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils

Public Class frmCustPoint_RedeemCheckList

    ''' <summary>
    ''' Search result table, created empty in InitList and refilled in place by DoSch_TransAll. A
    ''' column count of zero means no search has run yet, which the print and design handlers test
    ''' before building a report.
    ''' </summary>
    Private _dtList As DataTable

    ''' <summary>
    ''' Created in InitList for gcList and released on closing.
    ''' </summary>
    Private _gcClass As clsGcClass
    ''' <summary>
    ''' Id of this branch's payment type named 'Redeem', looked up in InitVal; it stays 0 when the
    ''' branch has none, and the TotalRedeemAmt subquery then filters on pymtypeid=0.
    ''' </summary>
    Private _nRedeemPymTypeid As Integer = 0


    Private Sub frmCustPoint_RedeemCheckList_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Setting the field to Nothing after Dispose means a repeated closing event finds nothing
        ' left to dispose.
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If

    End Sub


    Private Sub frmCustPoint_RedeemCheckList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdEventLogging(Me, True)

        mdChgCulture(Me, GetType(frmCustPoint_RedeemCheckList))

        ' Group footers are shown even for collapsed groups, so the sums set up in InitList stay
        ' visible per group.
        gvList.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways

        ' InitList creates _dtList, which every button handler dereferences, so it has to run here
        ' before any of them can fire.
        Call InitList()

        ' These two entries are the values matched against cstCmpRegNo in the search; index 0 is
        ' preselected and typing is disabled, so the filter is always one of them.
        cbCompany.Properties.Items.Add("DEDM")
        cbCompany.Properties.Items.Add("DSM")

        cbCompany.SelectedIndex = 0
        cbCompany.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor


        ' Each line ANDs the user's report level with one flag bit, and with Option Strict Off a
        ' nonzero result converts to True. A level without the export bit yields 0, which hides
        ' all three export controls.
        btReportManage.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport
        btReportDesign.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport
        lbExport.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport
        cbExport.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport
        btExport.Visible = glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport

    End Sub

    ''' <summary>
    ''' Table 0 holds every TCompany column plus server time as Now and the user name as UserLogon.
    ''' Table 1 is a copy of _dtList, so later searches do not alter a report already built. Table 2
    ''' has one row where only SearchingDate is set, in the form "From Date dd/MM/yyyy To
    ''' dd/MM/yyyy" from the date pickers, without the times used in the search.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim dsTmp As New DataSet
        Dim strSQLQuery As String = ""

        ' Single quotes in the user name are doubled so it stays one SQL string literal.
        strSQLQuery = strSQLQuery & " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbNewLine


        mdSQLFillData(strSQLQuery, dsTmp, False, Nothing)
        dsTmp.Tables(0).TableName = "TCompany"

        dsTmp.Tables.Add(_dtList.Copy)
        dsTmp.Tables(1).TableName = "TransactionList"

        dsTmp.Tables.Add("ReportInfo")
        dsTmp.Tables("ReportInfo").Columns.Add("SummaryReportName")
        dsTmp.Tables("ReportInfo").Columns.Add("DetailReportName")
        dsTmp.Tables("ReportInfo").Columns.Add("SearchingDate")
        dsTmp.Tables("ReportInfo").Columns.Add("HeaderType")

        Dim dr As DataRow = dsTmp.Tables("ReportInfo").NewRow()
        dr("SearchingDate") = "From Date " & Format(dpFrom.Value, "dd/MM/yyyy") & " To " & Format(dpTo.Value, "dd/MM/yyyy")
        dsTmp.Tables("ReportInfo").Rows.Add(dr)

        Return dsTmp
    End Function

    Private Sub btReportDesign_Click(sender As Object, e As EventArgs) Handles btReportDesign.Click
        ' A search that returned no rows still leaves columns in _dtList and passes this check;
        ' only a form that was never searched is stopped.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim rptDesn As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypedRedeemCheckList, 0)
        If rptDesn.SelectReportid(dlgRptSelect.enumAction.Design) Then
            ' The designer gets the same tables as printing does, so fields laid out here bind the
            ' same way at print time.
            rptDesn.Run(ReportDataSet)
        End If
    End Sub

    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim rptDesn As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypedRedeemCheckList, 0)
        If rptDesn.SelectReportid(dlgRptSelect.enumAction.Print) Then
            Dim rpt As XtraReport = rptDesn.LoadRpt

            ' A fresh DataSet is built for each print, reflecting the current contents of _dtList.
            rpt.DataSource = ReportDataSet()

            rpt.ShowPreview()
        End If
    End Sub

    Private Sub btReportManage_Click(sender As Object, e As EventArgs) Handles btReportManage.Click
        Dim dsXmlSto As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypedRedeemCheckList)

        ' The manage dialog opens only when at least one stored report of this type exists;
        ' otherwise the click does nothing and shows no message.
        If dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            ' From here on, dlgRptSelect refers to this local instance rather than the class.
            Dim dlgRptSelect As New dlgRptSelect
            dlgRptSelect._XmlStoType = clsXmlSto.enumXmlStoType.TypedRedeemCheckList
            dlgRptSelect._dsXmlSto = dsXmlSto
            dlgRptSelect._Action = dlgRptSelect.enumAction.Manage
            dlgRptSelect.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' Adds the computed columns whose field names match the aliases in the DoSch_TransAll query,
    ''' adds sum footers to whichever money columns exist, then runs InitVal.
    ''' </summary>
    Sub InitList()
        Dim gvCol As DevExpress.XtraGrid.Columns.GridColumn

        _dtList = New DataTable

        _gcClass = New clsGcClass(gcList, Me.Name, "VTrnHdr", "", "")

        gvCol = gvList.Columns.AddField("TotalAmtNoGST")
        gvCol.FieldName = "TotalAmtNoGST"
        gvCol.Caption = "Total Amount(Exclude GST)"
        gvCol.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        gvCol.DisplayFormat.FormatString = "{0:c2}"
        gvCol.Visible = True

        gvCol = gvList.Columns.AddField("TotalDiscount")
        gvCol.FieldName = "TotalDiscount"
        gvCol.Caption = "Total Discount"
        gvCol.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        gvCol.DisplayFormat.FormatString = "{0:c2}"
        gvCol.Visible = True

        gvCol = gvList.Columns.AddField("TotalExtraCharges")
        gvCol.FieldName = "TotalExtraCharges"
        gvCol.Caption = "Total Extra Charges"
        gvCol.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        gvCol.DisplayFormat.FormatString = "{0:c2}"
        gvCol.Visible = True

        ' Module flags are tested by bitwise And, where a nonzero result counts as on. The query
        ' always returns cstPriceGroupStr as an empty string, so this column shows blanks.
        If (gModuleType And enumModuleType.MultiPricing) Then
            gvCol = gvList.Columns.AddField("cstPriceGroupStr")
            gvCol.FieldName = "cstPriceGroupStr"
            gvCol.Caption = "Customer Price Group"
            gvCol.Visible = True
        End If

        If (gModuleType And enumModuleType.CustomerPoint) Then
            gvCol = gvList.Columns.AddField("TotalRedeemAmt")
            gvCol.FieldName = "TotalRedeemAmt"
            gvCol.Caption = "Redeem Amount"
            gvCol.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            gvCol.DisplayFormat.FormatString = "{0:c2}"
            gvCol.Visible = True
        End If

        ' The same two key-code values gate the TotalCashAmt subquery in DoSch_TransAll, so
        ' changing only one of the two conditions would leave a column without data or data
        ' without a column.
        If clsKeyCode.GetKeyCode = "Wa7jK" OrElse (clsKeyCode.GetKeyCode = "K5YqH") Then
            gvCol = gvList.Columns.AddField("TotalCashAmt")
            gvCol.FieldName = "TotalCashAmt"
            gvCol.Caption = "Cash Amount"
            gvCol.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            gvCol.DisplayFormat.FormatString = "{0:c2}"
            gvCol.Visible = True
        End If

        ' A footer is added only when a column with that field name exists in the view at this
        ' point; the others are skipped.
        If gvList.Columns.ColumnByFieldName("trnhdrTotalAmt") IsNot Nothing Then clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrTotalAmt", "{0:c2}")
        If gvList.Columns.ColumnByFieldName("TotalAmtNoGST") IsNot Nothing Then clsSQLColumn.SetSumColumnFooter(gvList, "TotalAmtNoGST", "{0:c2}")
        If gvList.Columns.ColumnByFieldName("trnhdrRoundAmt") IsNot Nothing Then clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrRoundAmt", "{0:c2}")
        If gvList.Columns.ColumnByFieldName("trnhdrPymRecvAmt") IsNot Nothing Then clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrPymRecvAmt", "{0:c2}")
        If gvList.Columns.ColumnByFieldName("trnhdrPymChgAmt") IsNot Nothing Then clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrPymChgAmt", "{0:c2}")
        If gvList.Columns.ColumnByFieldName("trnhdrGrossAmt") IsNot Nothing Then clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrGrossAmt", "{0:c2}")
        If gvList.Columns.ColumnByFieldName("trnhdrCost") IsNot Nothing Then clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrCost", "{0:c2}")
        If gvList.Columns.ColumnByFieldName("trnhdrPointPrice") IsNot Nothing Then clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrPointPrice", "{0:c2}")
        If gvList.Columns.ColumnByFieldName("trnhdrTaxFee") IsNot Nothing Then clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrTaxFee", "{0:c2}")
        If gvList.Columns.ColumnByFieldName("trnhdrServiceFee") IsNot Nothing Then clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrServiceFee", "{0:c2}")
        If gvList.Columns.ColumnByFieldName("trnhdrRounding") IsNot Nothing Then clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrRounding", "{0:c2}")

        If gvList.Columns.ColumnByFieldName("TotalDiscount") IsNot Nothing Then clsSQLColumn.SetSumColumnFooter(gvList, "TotalDiscount", "{0:c2}")
        If gvList.Columns.ColumnByFieldName("TotalExtraCharges") IsNot Nothing Then clsSQLColumn.SetSumColumnFooter(gvList, "TotalExtraCharges", "{0:c2}")

        If gvList.Columns.ColumnByFieldName("TotalRedeemAmt") IsNot Nothing Then clsSQLColumn.SetSumColumnFooter(gvList, "TotalRedeemAmt", "{0:c2}")
        If gvList.Columns.ColumnByFieldName("TotalCashAmt") IsNot Nothing Then clsSQLColumn.SetSumColumnFooter(gvList, "TotalCashAmt", "{0:c2}")


        InitVal()
    End Sub

    Private Sub InitVal()

        Dim strSQL As String = ""
        Dim dtTmp As DataTable = Nothing

        ' The branch id is concatenated as a number, and only the payment type named exactly
        ' 'Redeem' is matched.
        strSQL = " Select pymtypeid, pymtypeName from TPymType where bchid=" & gnBchid & " AND pymtypeName='Redeem' "
        dtTmp = New DataTable
        mdSQLFillData(strSQL, dtTmp, False, Nothing)

        ' If several rows match, the first one's id is used.
        If dtTmp.Rows.Count > 0 Then _nRedeemPymTypeid = dtTmp(0)("pymtypeid")

        ' init sch

        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"

        ' The default range runs from the 1st of the current month to its last day, because
        ' AddMonths(1).AddDays(-1) on the 1st lands on the final day of any month length, February
        ' included.
        Dim dtDate As Date = DateSerial(Now.Year, Now.Month, 1)
        dpFrom.Value = dtDate
        dpTo.Value = dtDate.AddMonths(1).AddDays(-1)

        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor

    End Sub

    Private Sub DoSch_TransAll()

        ' The CSV file is required even though it only removes rows, so an empty path stops the
        ' search before any query runs.
        If txtBrowseFile.Text = "" Then
            MsgBox(mdGetLangString("Global", "FileCannotEmpty", ""), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        mdWait(True)

        Dim dtTmp As DataTable

        Try
            dtTmp = clsCSV.ReadCSV(txtBrowseFile.Text)
            ' Keeps only the distinct values of column "AC-No."; a file without that column throws
            ' here, and the catch reports it just like a read failure.
            dtTmp = dtTmp.DefaultView.ToTable(True, "AC-No.")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            ' Jumping to exitproc lets mdWait(False) still undo the earlier mdWait(True).
            GoTo exitproc
        End Try


        Dim strSQLQuery As String = ""

        Dim sqlCnd As String = ""
        Dim datFrom As Date
        Dim datTo As Date

        Dim htTbl As Hashtable
        Dim gColl As List(Of String)
        Dim schFld As String
        Dim stvFld As String

        strSQLQuery = ""

        ' Takes the day from the date picker and the hour and minute from the time editor, with
        ' seconds set to 0.
        datFrom = New Date(dpFrom.Value.Year, dpFrom.Value.Month, dpFrom.Value.Day, tmFrom.Time.Hour, tmFrom.Time.Minute, 0)
        datTo = New Date(dpTo.Value.Year, dpTo.Value.Month, dpTo.Value.Day, tmTo.Time.Hour, tmTo.Time.Minute, 0)

        sqlCnd = " trnhdrCreateDate " & SQLGetDayShiftedTime(datFrom, datTo, True, False)

        ' Restricts results to type 1 headers that are not voided and belong to the selected
        ' registration number, with quotes doubled.
        sqlCnd = sqlCnd & " AND trnhdrType=" & 1 & " AND trnhdrVoidDate IS NULL " & " AND cstCmpRegNo='" & Replace(CStr(cbCompany.EditValue), "'", "''") & "'"

        htTbl = New Hashtable
        gColl = New List(Of String)

        ' GetField fills htTbl with field names as keys and gColl with further names. Both are
        ' joined into one select list, so with keys a, b and gColl c it becomes " a,  b,  c".
        clsSQLColumn.GetField("VTrnHdr", htTbl, Me.Name, gColl, Nothing)

        schFld = ""
        For iLoop As Integer = 0 To htTbl.Count - 1
            If schFld <> "" Then schFld = schFld & ", "
            schFld += " " & htTbl.Keys(iLoop) & ""
        Next
        For iLoop As Integer = 0 To gColl.Count - 1
            If schFld <> "" Then schFld = schFld & ", "
            schFld += " " & gColl(iLoop)
        Next

        stvFld = ""
        If gModuleType And enumModuleType.CustomerPoint Then
            ' Sums the header's payments of the redeem type, and ISNULL turns a header with no
            ' such payments into 0. The trailing comma is needed because further columns follow in
            ' the final select.
            stvFld = stvFld & "ISNULL((SELECT SUM(trnpymAmt) FROM TTrnPym WHERE TTrnPym.trnhdrid=VTrnHdr.trnhdrid AND TTrnPym.bchid=VTrnHdr.bchid AND TTrnPym.pymtypeid=" & _nRedeemPymTypeid & "),0) AS TotalRedeemAmt, "
        End If

        If clsKeyCode.GetKeyCode = "Wa7jK" OrElse (clsKeyCode.GetKeyCode = "K5YqH") Then
            stvFld = stvFld & "ISNULL((SELECT SUM(trnpymAmt) FROM TTrnPym WHERE TTrnPym.trnhdrid=VTrnHdr.trnhdrid AND TTrnPym.bchid=VTrnHdr.bchid AND TTrnPym.pymtypeid=" & 1 & "),0) AS TotalCashAmt, "
        End If

        ' TotalAmtNoGST is trnhdrTotalAmt minus trnhdrTaxFee, so 107.00 and 7.00 give 100.00.
        ' TotalDiscount and TotalExtraCharges sum the line amounts of detail items coded DISCOUNT
        ' and EXTRA CHARGES, returning 0 when none exist, and rows come newest first.
        strSQLQuery = String.Format("select " & schFld & ", trnhdrTotalAmt-trnhdrTaxFee as TotalAmtNoGST, '' as cstPriceGroupStr, " & stvFld & "ISNULL((SELECT SUM(trndtlLineAmt) FROM VTrnDtl WHERE VTrnDtl.trnhdrid=VTrnHdr.trnhdrid AND VTrnDtl.bchid=VTrnHdr.bchid AND stoitmCode='DISCOUNT'),0) AS TotalDiscount, ISNULL((SELECT SUM(trndtlLineAmt) FROM VTrnDtl WHERE VTrnDtl.trnhdrid=VTrnHdr.trnhdrid AND VTrnDtl.bchid=VTrnHdr.bchid AND stoitmCode='EXTRA CHARGES'),0) AS TotalExtraCharges from VTrnHdr where {0} Order by trnhdrCreateDate desc", sqlCnd)

        ' The same table is cleared and refilled, so the grid bound to it on the first search
        ' shows the new rows.
        _dtList.Clear()
        mdSQLFillData(strSQLQuery, _dtList, False, Nothing)

        If _dtList.Rows.Count > 0 Then
            ' Every row whose cstCardNum equals a CSV value is deleted, including several rows for
            ' the same card. Blank CSV values are skipped so they cannot match rows with empty
            ' card numbers, and quotes are doubled for the Select filter.
            For iRow As Integer = 0 To dtTmp.Rows.Count - 1
                If dtTmp.Rows(iRow)(0).ToString.Length = 0 Then Continue For
                Dim foundRows() As DataRow
                foundRows = _dtList.Select("cstCardNum='" & dtTmp.Rows(iRow)(0).ToString.Replace("'", "''") & "'", "")

                For Each r As DataRow In foundRows
                    r.Delete()
                Next
            Next

            ' Committing the deletions removes the rows from the table, so the grid and the
            ' row-count checks in print and export see only the rows that remain.
            _dtList.AcceptChanges()
        End If

        ' The grid is bound only on the first search; later searches refill the already bound
        ' table.
        If gcList.DataSource Is Nothing Then
            gcList.DataSource = _dtList
        End If


exitproc:

        mdWait(False)
    End Sub

    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click

        Call DoSch_TransAll()

    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click

        Dim SaveFileDlg As SaveFileDialog
        Dim FilePath As String

        ' An empty result exports nothing and shows no message.
        If _dtList.Rows.Count = 0 Then Exit Sub

        SaveFileDlg = New SaveFileDialog
        ' Each branch exports the grid view as displayed, not _dtList directly. The dialog is
        ' owned by Me.Owner, and a cbExport text matching no branch does nothing.
        If cbExport.Text = "CSV" Then
            SaveFileDlg.RestoreDirectory = False
            SaveFileDlg.DefaultExt = "*.csv"
            SaveFileDlg.Filter = "CSV File|*.csv"
            If SaveFileDlg.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                FilePath = SaveFileDlg.FileName
                gcList.ExportToCsv(FilePath)
            End If
        ElseIf cbExport.Text = "PDF" Then
            SaveFileDlg.RestoreDirectory = False
            SaveFileDlg.DefaultExt = "*.PDF"
            SaveFileDlg.Filter = "PDF File|*.PDF"
            If SaveFileDlg.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                FilePath = SaveFileDlg.FileName
                gcList.ExportToPdf(FilePath)
            End If
        ElseIf cbExport.Text = "Text" Then
            SaveFileDlg.RestoreDirectory = False
            SaveFileDlg.DefaultExt = "*.TXT"
            SaveFileDlg.Filter = "TXT File|*.TXT"
            If SaveFileDlg.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                FilePath = SaveFileDlg.FileName
                gcList.ExportToText(FilePath)
            End If
        ElseIf cbExport.Text = "XLS" Then
            SaveFileDlg.RestoreDirectory = False
            SaveFileDlg.DefaultExt = "*.XLS"
            SaveFileDlg.Filter = "XLS File|*.XLS"
            If SaveFileDlg.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                FilePath = SaveFileDlg.FileName
                gcList.ExportToXls(FilePath)
            End If
        ElseIf cbExport.Text = "XLSX" Then
            SaveFileDlg.RestoreDirectory = False
            SaveFileDlg.DefaultExt = "*.XLSX"
            SaveFileDlg.Filter = "XLSX File|*.XLSX"
            If SaveFileDlg.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                FilePath = SaveFileDlg.FileName
                gcList.ExportToXlsx(FilePath)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only records the chosen path; the file itself is read when the search runs.
    ''' </summary>
    Private Sub btBrowse_Click(sender As Object, e As EventArgs) Handles btBrowse.Click
        Dim FileDlg As OpenFileDialog
        FileDlg = New OpenFileDialog

        FileDlg.RestoreDirectory = False
        FileDlg.DefaultExt = "*.csv"
        FileDlg.Filter = "CSV File|*.csv"

        If FileDlg.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            txtBrowseFile.Text = FileDlg.FileName
        End If
    End Sub
End Class
