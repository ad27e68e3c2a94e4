' Lists knock-off transactions in a read-only grid and lets the user filter them, open or add one,
' change its payment type, export the grid and print or design reports from it. DispDetail does
' all loading: it builds a SQL filter, fills the shared _dtList that the grid is bound to, and on
' a full search stores the filter and dates in _szCondition, _dateFrom and _dateTo. ReportDataSet
' later reads those fields. Until the first fill, _dtList has no columns, so printing and
' designing are refused before a search has run.
Imports CtrlGrid
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI


Public Class frmKnockOffList
    ''' <summary>
    ''' Passed to every mdSQLFillData call in this form; nothing here changes it.
    ''' </summary>
    Private _bUseLocalConnOnly As Boolean = True
    ''' <summary>
    ''' Bound to the grid on the first fill; each later fill updates this same table.
    ''' </summary>
    Private _dtList As DataTable
    Private _gcClass As clsGcClass
    Public _nknockoffid As Integer = 0
    ''' <summary>
    ''' Set only by a full search in DispDetail(0) and read by ReportDataSet for the report's date
    ''' caption.
    ''' </summary>
    Private _dateFrom As Date = Today
    Private _dateTo As Date = Today
    Private _szCondition As String = ""
    Private Sub frmKnockOffList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Knock off List"

        Call mdTools.mdChgCulture(Me, GetType(frmKnockOffList))

        Call mdUtil.mdEventLogging(Me, True)

        ' The branch picker appears only when gnBchid is 9999. It lists active branch rows under
        ' that bchid, with an "(All)" row of id -1 placed first and preselected, which DispDetail
        ' treats as no branch filter.
        If gnBchid = 9999 Then
            Dim tDs As New DataSet

            Call mdSqlComm.mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where " _
                                         & " bchid=" & gnBchid & " and bchinfoActive=1; ", tDs, False, Nothing)

            Dim nRow As DataRow = tDs.Tables(0).NewRow
            nRow("bchinfoid") = -1 '(All)
            nRow("bchinfoName") = "(All)"
            tDs.Tables(0).Rows.InsertAt(nRow, 0)
            Me.sluBch.Properties.DataSource = tDs.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoName"
            Call clsDevEx.SearchlookupeditAddColumn(Me.sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
            Call clsDevEx.SearchlookupeditAddColumn(Me.sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            Me.sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
            Me.sluBch.EditValue = -1

        Else
            ' With the picker hidden, DispDetail always filters on the user's own gnBchid.
            lbBch.Visible = False
            sluBch.Visible = False
        End If
        InitList()
        ' Each flag is a bitwise And against the user's level mask; any nonzero result converts to
        ' True.
        btEditPymType.Enabled = (glUsrLevel2 And enumUsrLevel2.LevelCanChangeTransactionPaymentType)
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport)
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport)
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)

    End Sub


    Private Sub btReportDesign_Click(sender As Object, e As EventArgs) Handles btReportDesign.Click

        ' A search that returns no rows still leaves columns, so this passes; only a never-filled
        ' table is blocked.
        If (_dtList.Columns.Count = 0) Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim tRpt As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptKnockOffList, 0)
        If (tRpt.SelectReportid(dlgRptSelect.enumAction.Design)) Then
            Call tRpt.Run(ReportDataSet)
        End If
    End Sub

    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        If (_dtList.Columns.Count = 0) Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        Dim tRpt As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptKnockOffList, 0)

        If (tRpt.SelectReportid(dlgRptSelect.enumAction.Print)) Then
            Dim tReport = tRpt.LoadRpt
            ' A fresh dataset is built for every preview, so it reflects the grid's rows at click
            ' time.
            tReport.DataSource = ReportDataSet()
            tReport.ShowPreview()
        End If


    End Sub

    Private Sub printingSystem_StartPrint(sender As Object, e As PrintDocumentEventArgs)
        ' With no printers installed, indexing the first entry throws.
        e.PrintDocument.PrinterSettings.PrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters(0)
    End Sub
    Private Sub btReportManage_Click(sender As Object, e As EventArgs) Handles btReportManage.Click
        Dim tDs As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptKnockOffList)
        ' The manage dialog opens only when at least one stored report of this type exists.
        If tDs.Tables("TXmlSto").Rows.Count > 0 Then
            Dim tSelect As New dlgRptSelect
            tSelect._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptKnockOffList
            tSelect._dsXmlSto = tDs
            tSelect._Action = dlgRptSelect.enumAction.Manage
            tSelect.ShowDialog(Me)
        End If
    End Sub
    ''' <summary>
    ''' Builds four tables in fixed order and names: TCompany (plus server time and user name),
    ''' VTrnKnkOffMapPym filtered by the last full search's condition, a copy of the grid list as
    ''' VTrnKnkOff, and a one-row ReportInfo. A nonzero-id DispDetail leaves _szCondition alone, so
    ''' the condition is always that of the last full search.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim tDs As New DataSet
        Dim szSQL As String = ""
        Dim szCondition As String = ""

        If _szCondition <> "" Then
            szCondition = " WHERE " & _szCondition
        End If
        ' Quotes in the user name are doubled so it stays a single SQL string literal.
        Call mdSqlComm.mdSQLFillData(szSQL & " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbNewLine _
                                     & " SELECT *  from VTrnKnkOffMapPym " & szCondition & vbNewLine _
                                     , tDs, _bUseLocalConnOnly, Nothing)

        tDs.Tables(0).TableName = "TCompany"
        tDs.Tables(1).TableName = "VTrnKnkOffMapPym"

        ' A copy is added because a DataTable can belong to only one DataSet, and _dtList is still
        ' bound to the grid.
        tDs.Tables.Add(_dtList.Copy)
        tDs.Tables(2).TableName = "VTrnKnkOff"

        tDs.Tables.Add("ReportInfo")
        tDs.Tables("ReportInfo").Columns.Add("SummaryReportName")
        tDs.Tables("ReportInfo").Columns.Add("DetailReportName")
        tDs.Tables("ReportInfo").Columns.Add("SearchingDate")
        Dim nrow As DataRow

        nrow = tDs.Tables("ReportInfo").NewRow
        nrow("SummaryReportName") = "Summary Knock Off Report "
        nrow("DetailReportName") = "Details Knock Off Report "
        ' Uses the picker values saved at the last full search, formatted day/month/year, not the
        ' pickers' current values.
        nrow("SearchingDate") = "From Date " & Format(_dateFrom, "dd/MM/yyyy") & " To " & Format(_dateTo, "dd/MM/yyyy")
        tDs.Tables("ReportInfo").Rows.Add(nrow)

        Return tDs
    End Function
    Public Sub InitList()
        _dtList = New DataTable
        ' Creates a new empty list, so print and design stay blocked until the next search.
        _gcClass = New clsGcClass(gcList, Me.Name, "VTrnKnkOff", "", "")
        Me.gvList.OptionsBehavior.Editable = False
        InitVal()
    End Sub
    Private Sub InitVal()
        Dim dtState As Date
        ' dpFrom defaults to midnight on the first of the current month; dpTo keeps its own
        ' initial value.
        dtState = New Date(Today.Year, Today.Month, 1, 0, 0, 0)
        dpFrom.Value = dtState
        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"

        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"

        ' These texts must match exactly the strings btExport_Click compares against.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
    End Sub
    ''' <summary>
    ''' With a nonzero id, fetches only that record and replaces any row with the same id in
    ''' _dtList, leaving the filter state untouched. With id 0, builds the filter from the controls,
    ''' saves it for reports, clears the list and reloads it.
    ''' </summary>
    Private Sub DispDetail(id As Integer)
        Dim szSearch As String = ""
        Dim szSQL As String
        Dim nCnt As Integer

        If (id <> 0) Then
            If szSearch <> "" Then
                szSearch = szSearch & " AND "
            End If
            szSearch = szSearch & "trnknkoffid=" & id

        Else
            If gnBchid = 9999 Then
                ' -1 is the "(All)" row added at load.
                If (sluBch.EditValue <> -1) Then
                    If szSearch <> "" Then
                        szSearch = szSearch & " AND "
                    End If

                    szSearch = szSearch + ("bchid=" & sluBch.EditValue)
                End If

            Else
                If szSearch <> "" Then
                    szSearch = szSearch & " AND "
                End If
                szSearch = szSearch + "bchid=" & gnBchid

            End If
            ' The text is matched against customer name or document number, passed through
            ' mdSQLMakeSearchString; the N prefix makes the literal Unicode.
            If Trim(cbSch.EditValue) <> "" Then
                If szSearch <> "" Then szSearch = szSearch & " AND "
                Dim szSearchCriteria As String = cbSch.EditValue

                szSearch = szSearch & " (cstDispName LIKE N'" + mdSqlTSql.mdSQLMakeSearchString(szSearchCriteria) + "' OR"
                szSearch = szSearch & " trnknkoffDocNo LIKE N'" + mdSqlTSql.mdSQLMakeSearchString(szSearchCriteria) + "') "

                ' New search texts are kept in the dropdown for reuse during this form's life.
                If Not Me.cbSch.Properties.Items.Contains(szSearchCriteria) Then
                    Me.cbSch.Properties.Items.Add(szSearchCriteria)
                End If

            End If

            If szSearch <> "" Then
                szSearch = szSearch & " AND "
            End If

            ' The range is half-open: from dpFrom's full value up to midnight after dpTo's date,
            ' so dpTo's whole day is included. For example, dpTo on the 15th gives
            ' trnknkoffDocDate < the 16th at 00:00.
            szSearch = szSearch & "trnknkoffDocDate >= " & mdDBUtil.mdSQLDateTime(dpFrom.Value, False) & " AND trnknkoffDocDate < " & mdDBUtil.mdSQLDateTime(dpTo.Value.Date.AddDays(1), False)
            _dateFrom = dpFrom.Value
            _dateTo = dpTo.Value
            _szCondition = szSearch
            ' Clear drops rows but keeps columns, so print and design stay enabled even if the
            ' reload returns nothing.
            Me._dtList.Clear()
        End If

        If szSearch <> "" Then
            szSearch = " WHERE " & szSearch
        End If

        szSQL = " SELECT * FROM  VTrnKnkOff " & szSearch

        If (id <> 0) Then
            ' The old copy is removed first, because the fill below appends and would otherwise
            ' duplicate the row.
            For nCnt = 0 To _dtList.Rows.Count - 1
                If _dtList.Rows(nCnt)("trnknkoffid") = id Then
                    Me._dtList.Rows.RemoveAt(nCnt)
                    Exit For
                End If
            Next
        End If

        Call mdSqlComm.mdSQLFillData(szSQL, Me._dtList, _bUseLocalConnOnly, Nothing)

        ' Bound only once; later fills change the table in place.
        If Me.gcList.DataSource Is Nothing Then
            Me.gcList.DataSource = Me._dtList
        End If
        ' Reapplied after every fill, so the list is always ordered by document number.
        Me.gvList.Columns("trnknkoffDocNo").SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
    End Sub
    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        DispDetail(0)
    End Sub

    Private Sub frmKnockOffList_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Not _gcClass Is Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If

    End Sub

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        Dim tfrm As dlgKnockoffInv
        ' Adding is refused when gnBchid is not 9999, the cashier must be open, and the cashier
        ' status is 0 or 1.
        If (gnBchid <> 9999 AndAlso gbMustOpenCash) Then
            Dim nCshStatus As Integer = clsChrCtrl.GetCashierStatus("")
            If nCshStatus = 1 Or nCshStatus = 0 Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "CashNotYetOpen", ""), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
        End If
        tfrm = New dlgKnockoffInv
        tfrm._nknkoffid = 0

        If (tfrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            ' After OK, only the new record is loaded, using the id the dialog left in _nknkoffid.
            DispDetail(tfrm._nknkoffid)
        End If
        ' Disposed here: left to the finalizer while the list still owns it, Mono lays the list out with freed fonts.
        tfrm.Dispose()

    End Sub

    Private Sub btView_Click(sender As Object, e As EventArgs) Handles btView.Click

        Dim tDt As New DataTable
        ' Only the first selected row is used.
        If (gvList.SelectedRowsCount = 0) Then
            Exit Sub
        End If
        Dim tSelectedRow As DataRow = gvList.GetDataRow(gvList.GetSelectedRows(0))

        Dim tfrm As New dlgKnockoffInv
        tfrm._nknkoffid = tSelectedRow("trnknkoffid")
        tfrm._nBchid = tSelectedRow("bchid")
        tfrm._nKnkOffType = CInt(tSelectedRow("trnknkoffType"))

        ' OK triggers a full search, which rereads the pickers and search box as they are now, not
        ' as they were at the last search.
        If (tfrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            DispDetail(0)
        End If
    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        ' The grid control itself is exported, so the file follows the grid's current view; a
        ' cancelled dialog or an unmatched format text writes nothing.
        If (_dtList.Rows.Count = 0) Then Exit Sub
        Dim SaveFileDialog1 As New System.Windows.Forms.SaveFileDialog()
        If (cbExport.Text = "CSV") Then
            SaveFileDialog1.RestoreDirectory = False
            SaveFileDialog1.DefaultExt = "*.csv"
            SaveFileDialog1.Filter = "CSV File|*.csv"
            If (SaveFileDialog1.ShowDialog(Me.Owner) <> DialogResult.Cancel) Then
                Dim FileToSave As String = SaveFileDialog1.FileName
                Me.gcList.ExportToCsv(FileToSave)
            End If
        ElseIf (cbExport.Text = "PDF") Then
            SaveFileDialog1.RestoreDirectory = False
            SaveFileDialog1.DefaultExt = "*.PDF"
            SaveFileDialog1.Filter = "PDF File|*.PDF"
            If (SaveFileDialog1.ShowDialog(Me.Owner) <> DialogResult.Cancel) Then
                Dim FileToSave As String = SaveFileDialog1.FileName
                gcList.ExportToPdf(FileToSave)
            End If
        ElseIf (cbExport.Text = "Text") Then
            SaveFileDialog1.RestoreDirectory = False
            SaveFileDialog1.DefaultExt = "*.TXT"
            SaveFileDialog1.Filter = "TXT File|*.TXT"
            If (SaveFileDialog1.ShowDialog(Me.Owner) <> DialogResult.Cancel) Then
                Dim FileToSave As String = SaveFileDialog1.FileName
                gcList.ExportToText(FileToSave)
            End If
        ElseIf (cbExport.Text = "XLS") Then
            SaveFileDialog1.RestoreDirectory = False
            SaveFileDialog1.DefaultExt = "*.XLS"
            SaveFileDialog1.Filter = "XLS File|*.XLS"
            If (SaveFileDialog1.ShowDialog(Me.Owner) <> DialogResult.Cancel) Then
                Dim FileToSave As String = SaveFileDialog1.FileName
                gcList.ExportToXls(FileToSave)
            End If
        ElseIf (cbExport.Text = "XLSX") Then
            SaveFileDialog1.RestoreDirectory = False
            SaveFileDialog1.DefaultExt = "*.XLSX"
            SaveFileDialog1.Filter = "XLSX File|*.XLSX"
            If (SaveFileDialog1.ShowDialog(Me.Owner) <> DialogResult.Cancel) Then
                Dim FileToSave As String = SaveFileDialog1.FileName
                gcList.ExportToXlsx(FileToSave)
            End If
        End If
    End Sub

    Private Sub sluBch_EditValueChanged(sender As Object, e As EventArgs) Handles sluBch.EditValueChanged
        If sluBch.Visible = True Then
            ' The payment-type button is allowed only when the selected branch equals the user's
            ' own gnBchid; any other choice, including "(All)", disables it.
            If sluBch.EditValue = gnBchid Then
                btEditPymType.Enabled = (glUsrLevel2 And enumUsrLevel2.LevelCanChangeTransactionPaymentType)
            Else
                btEditPymType.Enabled = False
            End If
        End If
    End Sub

    Private Sub btEditPymType_Click(sender As Object, e As EventArgs) Handles btEditPymType.Click
        Dim tDr As DataRow
        Dim tfrm As dlgSalesPymEdit

        If gvList.SelectedRowsCount = 0 Then
            Exit Sub
        End If
        tDr = gvList.GetDataRow(gvList.GetSelectedRows(0))

        tfrm = New dlgSalesPymEdit
        ' Type 1 is sent with the record's id and branch; on OK the list is reloaded with a full
        ' search.
        tfrm._nType = 1
        tfrm._nId = tDr("trnknkoffid")
        tfrm._nBchid = tDr("bchid")
        If tfrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Call DispDetail(0)
        End If

    End Sub
End Class
