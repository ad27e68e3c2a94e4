' Lists stock deposit headers and builds reports from them, with filters for date range, customer,
' branch, status and a reference or document number search. Load builds the filter controls and
' the grid. The search button calls DispDetail(0), which fills the shared _dtList and records the
' customer and dates used. ReportDataSet reuses those recorded values to run five queries for the
' report, so a report reflects the last search rather than any unsearched control edits. Design,
' print and export act on that same list and its filters.
Imports DevExpress.XtraReports.UI

Public Class frmStoDpstList
    ''' <summary>
    ''' Passed to every mdSQLFillData call in this form except the branch lookup in Load, which
    ''' passes False.
    ''' </summary>
    Private _bUseLocalConnOnly As Boolean = True
    ''' <summary>
    ''' Grid source shared by DispDetail, LVRefreshHeader, ReportDataSet and export; created once in
    ''' InitList and cleared or appended to on each reload.
    ''' </summary>
    Private _dtList As DataTable
    Private _gcClass As clsGcClass
    Public _dtSpr As New DataTable
    ''' <summary>
    ''' Set only by DispDetail(0), so they stay Date.MinValue until the first search; btReportDesign
    ''' checks this before designing.
    ''' </summary>
    Dim _dateSchFrom, _dateSchTo As Date
    Dim _cstid As Integer

    ''' <summary>
    ''' The Nothing check and reset keep a second close from disposing _gcClass twice.
    ''' </summary>
    Private Sub frmStoDpstList_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmStoDpstList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Stock Deposit List"
        Call mdTools.mdChgCulture(Me, GetType(frmStoDpstList))
        mdUtil.mdEventLogging(Me, True)

        ' Only when gnBchid is 9999 can the user pick a branch; otherwise the branch controls are
        ' hidden and gnBchid filters every query.
        If gnBchid = 9999 Then
            Dim ds As New DataSet
            Call mdSqlComm.mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; ", ds, False, Nothing)
            Dim dr As DataRow
            ' A row with id -1 is put first as "(All)"; DispDetail and ReportDataSet add no branch
            ' condition when -1 is selected.
            dr = ds.Tables(0).NewRow()
            dr("bchinfoid") = -1
            dr("bchinfoCode") = "(All)"
            dr("bchinfoName") = "(All)"
            ds.Tables(0).Rows.InsertAt(dr, 0)
            sluBch.Properties.DataSource = ds.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            sluBch.EditValue = gnBchid
            Call clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            Call clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If

        ' InitList must run before any search because it creates _dtList and its display columns.
        Call InitList()
        cbView.Items.AddRange(New Object() {"ALL", "Available", "Released", "Expired", "Voided"})
        ' Index 1 is "Available", so the first search shows only open deposits unless the user
        ' changes it.
        cbView.SelectedIndex = 1

        ' Each flag is masked out of the user's report level; a nonzero result converts to True
        ' and shows the control.
        btReportManage.Visible = (CLng(glUsrRptLevel) And enumUsrRptLevel.RptLevelCanManageReport)
        btReportDesign.Visible = (CLng(glUsrRptLevel) And enumUsrRptLevel.RptLevelCanDesignReport)
        lbExport.Visible = (CLng(glUsrRptLevel) And enumUsrRptLevel.RptLevelCanExportReport)
        cbExport.Visible = (CLng(glUsrRptLevel) And enumUsrRptLevel.RptLevelCanExportReport)
        btExport.Visible = (CLng(glUsrRptLevel) And enumUsrRptLevel.RptLevelCanExportReport)
    End Sub

    ''' <summary>
    ''' Builds the report DataSet: company info plus four deposit sets (deposited, released,
    ''' expired, unclaimed) over the searched date range, then the current grid list and a caption
    ''' row.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        Dim sCmd As String = ""
        Dim sCnd As String = ""
        Dim sCndDpst As String = ""
        Dim sCndRel As String = ""
        Dim sCndExp As String = ""
        Dim sCndUnclaim As String = ""

        ' The customer and date range come from the last DispDetail(0) search, but the branch is
        ' read from sluBch as it is now.
        If _cstid > 0 Then
            If sCnd <> "" Then
                sCnd += " AND "
            End If
            ' For example, with _cstid 5 and gnBchid 3 (not 9999), sCnd becomes "
            ' stodpsthdrCstid=5 AND  bchid=3".
            sCnd += " stodpsthdrCstid=" & _cstid
        End If

        If gnBchid = 9999 AndAlso sluBch.EditValue <> -1 Then
            If sCnd <> "" Then
                sCnd += " AND "
            End If
            sCnd += " bchid=" & sluBch.EditValue
        ElseIf gnBchid <> 9999 Then
            If sCnd <> "" Then
                sCnd += " AND "
            End If
            sCnd += " bchid=" & gnBchid
        End If

        ' Each of the four sets adds its own date column to the shared sCnd, joined with AND only
        ' when sCnd is not empty.
        If sCnd <> "" Then
            sCndDpst = sCnd & " AND "
        End If
        sCndDpst += " stodpsthdrDocDate " & clsCommon.SQLGetDayShiftedTime(_dateSchFrom, _dateSchTo, False, True)

        If sCnd <> "" Then
            sCndRel = sCnd & " AND "
        End If
        ' Released rows are chosen by release date and must not be marked expired.
        sCndRel += " stodpsthdrDateRelease " & clsCommon.SQLGetDayShiftedTime(_dateSchFrom, _dateSchTo, False, True)
        sCndRel += " AND stodpsthdrIsExpired=0 "

        If sCnd <> "" Then
            sCndExp = sCnd & " AND "
        End If
        sCndExp += " stodpsthdrDateExpired " & clsCommon.SQLGetDayShiftedTime(_dateSchFrom, _dateSchTo, False, True)
        sCndExp += " AND stodpsthdrIsExpired=1 "

        If sCnd <> "" Then
            sCndUnclaim = sCnd & " AND "
        End If
        ' Unclaimed means deposited in the range and still not expired, not released and not
        ' voided, which matches the "Available" view in DispDetail.
        sCndUnclaim += " stodpsthdrDocDate " & clsCommon.SQLGetDayShiftedTime(_dateSchFrom, _dateSchTo, False, True)
        sCndUnclaim += " AND stodpsthdrIsExpired=0 AND stodpsthdrDateRelease is null AND stodpsthdrVoidRefNo is null "

        ' Doubling single quotes keeps a user name that contains an apostrophe from ending the SQL
        ' string literal.
        sCmd += " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbCrLf

        sCmd += " SELECT *, 'Deposit' AS stodpsthdrTypeStr FROM  VStoDpstDtl where " & sCndDpst & vbCrLf
        sCmd += " SELECT *, 'Release' AS stodpsthdrTypeStr FROM  VStoDpstDtl where " & sCndRel & vbCrLf
        sCmd += " SELECT *, 'Expired' AS stodpsthdrTypeStr FROM  VStoDpstDtl where " & sCndExp & vbCrLf
        sCmd += " SELECT *, 'Unclaim' AS stodpsthdrTypeStr FROM  VStoDpstDtl where " & sCndUnclaim & vbCrLf

        Call mdSqlComm.mdSQLFillData(sCmd, ds, _bUseLocalConnOnly, Nothing)

        ' Tables are named by position, so the order of the SELECT statements above must match
        ' these five names.
        ds.Tables(0).TableName = "TCompany"
        ds.Tables(1).TableName = "VStoDpstDtl"
        ds.Tables(2).TableName = "VStoDpstRelease"
        ds.Tables(3).TableName = "VStoDpstExpired"
        ds.Tables(4).TableName = "VStoDpstUnclaim"

        ' A copy is added so that building the report does not change the grid's own _dtList.
        ds.Tables.Add(_dtList.Copy)
        ds.Tables(5).TableName = "StockItemsList"
        ds.Tables.Add("ReportInfo")
        ds.Tables("ReportInfo").Columns.Add("SearchingDate")

        Dim row As DataRow = ds.Tables("ReportInfo").NewRow
        ' Dates are printed as dd/MM/yyyy, the same format the date pickers use.
        row("SearchingDate") = "From Date " & Format(_dateSchFrom, "dd/MM/yyyy") & " To " & Format(_dateSchTo, "dd/MM/yyyy")
        ds.Tables("ReportInfo").Rows.Add(row)

        Return ds
    End Function


    Private Sub btReportDesign_Click(sender As Object, e As EventArgs) Handles btReportDesign.Click
        ' Date.MinValue means no search has run yet, so there is no data to feed the designer.
        If _dateSchFrom = Date.MinValue Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim rptDsgn As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockDepositList, 0)

        If rptDsgn.SelectReportid(dlgRptSelect.enumAction.Design) Then
            rptDsgn.Run(ReportDataSet())
        End If
    End Sub

    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        ' Runs a fresh search first so the report uses the current filter controls and recorded
        ' dates.
        DispDetail(0)
        Dim rptDsgn As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStockDepositList, 0)
        Dim rpt As DevExpress.XtraReports.UI.XtraReport
        If rptDsgn.SelectReportid(dlgRptSelect.enumAction.Print) Then
            rpt = rptDsgn.LoadRpt()
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview()
        End If
    End Sub

    Private Sub printingSystem_StartPrint(sender As Object, e As DevExpress.XtraPrinting.PrintDocumentEventArgs)
        e.PrintDocument.PrinterSettings.PrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters(0)
    End Sub

    Private Sub btReportManage_Click(sender As Object, e As EventArgs) Handles btReportManage.Click
        Dim ds As dsXmlSto

        ds = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptStockDepositList)
        If ds.Tables("TXmlSto").Rows.Count > 0 Then
            With New dlgRptSelect
                ._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptStockDepositList
                ._dsXmlSto = ds
                ._Action = dlgRptSelect.enumAction.Manage
                .ShowDialog(Me)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Adds the two text columns that LVRefreshHeader fills; they have to exist before the query
    ''' rows are loaded so those rows get them too.
    ''' </summary>
    Sub InitList()
        _dtList = New DataTable
        _dtList.Columns.Add("stodpsthdrTypeStr", Type.GetType("System.String"))
        _dtList.Columns.Add("stodpsthdrStockTypeStr", Type.GetType("System.String"))

        Dim gc As DevExpress.XtraGrid.Columns.GridColumn
        gc = gvList.Columns.AddField("stodpsthdrTypeStr")
        With gc
            .FieldName = "stodpsthdrTypeStr"
            .Caption = mdTools.mdGetLangString(Me.Name, "Type", "")
            .Visible = True
        End With
        gc = gvList.Columns.AddField("stodpsthdrStockTypeStr")
        With gc
            .FieldName = "stodpsthdrStockTypeStr"
            .Caption = mdTools.mdGetLangString(Me.Name, "StockType", "")
            .Visible = True
        End With
        _gcClass = New clsGcClass(gcList, Me.Name, "VStoDpstHdr", "", "")
        gvList.OptionsBehavior.Editable = False
        Call InitVal()
    End Sub

    ''' <summary>
    ''' Fills the customer lookup for the current branch, the export format list and the default
    ''' date range.
    ''' </summary>
    Private Sub InitVal()
        Dim ds As New DataSet()
        Call mdSqlComm.mdSQLFillData(" Select cstid,cstDispName,cstIC,cstTel from TCstStoDpst" _
                                     & " where bchid=" & gnBchid & " AND  cstActive=1 ; " & vbCrLf _
                                     , ds, _bUseLocalConnOnly, Nothing)

        sluCst.Properties.DataSource = ds.Tables(0)
        sluCst.Properties.ValueMember = "cstid"
        sluCst.Properties.DisplayMember = "cstDispName"

        Call clsDevEx.SearchlookupeditAddColumn(sluCstView, "cstDispName", mdGetLangString(Me.Name, "cstDispName", "Name"), True, False)
        Call clsDevEx.SearchlookupeditAddColumn(sluCstView, "cstIC", mdGetLangString(Me.Name, "cstIC", "IC"), True, False)
        Call clsDevEx.SearchlookupeditAddColumn(sluCstView, "cstTel", mdGetLangString(Me.Name, "cstTel", "Tel"), True, False)

        Dim dt As New DateTime
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")

        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor

        ' From defaults to the first day of the current month one year back: if today is in month
        ' M of year Y, From becomes day 1 of M in Y-1. To keeps its default value.
        dt = Now
        dt = dt.AddYears(-1)
        dpFrom.Value = DateSerial(dt.Year, Now.Month, 1)
        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"
    End Sub

    ''' <summary>
    ''' With id 0 it rebuilds the whole list from the filter controls; with a positive id it reloads
    ''' only that header after a dialog edit.
    ''' </summary>
    Private Sub DispDetail(id As Integer)
        Dim scmd As String = " SELECT * FROM  VStoDpstHdr  "

        If id > 0 Then
            scmd += "where stodpsthdrid=" & id & " AND bchid=" & gnBchid
        Else
            ' The filters recorded here are the ones ReportDataSet uses later.
            _cstid = 0
            _dateSchFrom = dpFrom.Value
            _dateSchTo = dpTo.Value
            _dtList.Clear()
            scmd += "where stodpsthdrDocDate " & clsCommon.SQLGetDayShiftedTime(dpFrom.Value, dpTo.Value, False, True)
            ' A null EditValue means no customer was chosen, so _cstid stays 0 and ReportDataSet
            ' skips the customer condition.
            If sluCst.EditValue IsNot Nothing Then
                _cstid = sluCst.EditValue
                scmd += " AND stodpsthdrCstid=" & sluCst.EditValue
            End If
            If gnBchid = 9999 AndAlso sluBch.EditValue <> -1 Then
                scmd += " AND bchid=" & sluBch.EditValue
            ElseIf gnBchid <> 9999 Then
                scmd += " AND bchid=" & gnBchid
            End If

            ' Index 0 ("ALL") adds no status condition; the other indexes follow the cbView item
            ' order set in Load.
            If cbView.SelectedIndex = 1 Then
                scmd += " AND stodpsthdrVoidRefNo is null AND stodpsthdrDateRelease is null AND stodpsthdrIsExpired=0 "
            ElseIf cbView.SelectedIndex = 2 Then
                scmd += " AND stodpsthdrDateRelease is not null "
            ElseIf cbView.SelectedIndex = 3 Then
                scmd += " AND stodpsthdrIsExpired=1 "
            ElseIf cbView.SelectedIndex = 4 Then
                scmd += " AND stodpsthdrVoidRefNo is not null "
            End If

            If Trim(txtSchValue.EditValue) <> "" Then
                Dim sSchVal As String = txtSchValue.EditValue
                ' scmd always holds the SELECT text at this point, so AND is always added before
                ' the search terms.
                If scmd <> "" Then
                    scmd += " AND "
                End If
                ' The same search string is tested against both the reference number and the
                ' document number.
                scmd += " (stodpsthdrRefNo LIKE N'" & mdSQLMakeSearchString(sSchVal) & "' OR "
                scmd += " stodpsthdrDocNo LIKE N'" & mdSQLMakeSearchString(sSchVal) & "') "
            End If
        End If

        ' The old copy of the edited header is removed before the reload adds it back, so the list
        ' keeps only one row for it.
        If id > 0 Then
            For i As Integer = 0 To _dtList.Rows.Count - 1
                If _dtList.Rows(i).Item("stodpsthdrid") = id Then
                    _dtList.Rows.RemoveAt(i)
                    Exit For
                End If
            Next
        End If

        Call mdSqlComm.mdSQLFillData(scmd, _dtList, _bUseLocalConnOnly, Nothing)
        Call LVRefreshHeader()
        ' The grid is bound once; later loads change _dtList in place and the grid shows them
        ' through that binding.
        If gcList.DataSource Is Nothing Then
            gcList.DataSource = _dtList
        End If
    End Sub
    ''' <summary>
    ''' Turns the numeric type codes into display text; any code other than 0 or 1 leaves the text
    ''' column as it was.
    ''' </summary>
    Private Sub LVRefreshHeader()
        For i As Integer = 0 To _dtList.Rows.Count - 1
            If _dtList.Rows(i).Item("stodpsthdrType") = 0 Then
                _dtList.Rows(i).Item("stodpsthdrTypeStr") = "Deposit"
            ElseIf _dtList.Rows(i).Item("stodpsthdrType") = 1 Then
                _dtList.Rows(i).Item("stodpsthdrTypeStr") = "Release"
            End If

            If _dtList.Rows(i).Item("stodpsthdrStockType") = 0 Then
                _dtList.Rows(i).Item("stodpsthdrStockTypeStr") = "Count Stock"
            ElseIf _dtList.Rows(i).Item("stodpsthdrStockType") = 1 Then
                _dtList.Rows(i).Item("stodpsthdrStockTypeStr") = "No Count Stock"
            End If

        Next
    End Sub

    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        Call DispDetail(0)
    End Sub

    ''' <summary>
    ''' Opens the deposit dialog for a new record (id 0) and, after OK, reloads the header whose id
    ''' the dialog holds when it closes.
    ''' </summary>
    Private Sub btAddReturn_Click(sender As Object, e As EventArgs) Handles btNewDeposit.Click

        Dim frm As New dlgStoDepositInfo
        frm._stodpsthdrid = 0
        frm._bRcv = True

        If frm.ShowDialog(Me) = DialogResult.OK Then
            DispDetail(frm._stodpsthdrid)
        End If
    End Sub

    Private Sub btView_Click(sender As Object, e As EventArgs) Handles btView.Click
        Dim lvDtl As New DataTable
        Dim rowIndex As Integer
        Dim id As Integer
        Dim frm As dlgStoDepositInfo
        Dim dr As DataRow

        If gvList.SelectedRowsCount = 0 Then
            Exit Sub
        End If

        ' Only the first selected row is opened.
        rowIndex = gvList.GetSelectedRows()(0)
        dr = gvList.GetDataRow(rowIndex)

        id = dr.Item("stodpsthdrid")

        frm = New dlgStoDepositInfo
        ' Type 0 opens the dialog in receive mode and type 1 in release mode; any other type keeps
        ' the dialog's default for _bRcv.
        If dr.Item("stodpsthdrType") = 0 Then
            frm._bRcv = True
        ElseIf dr.Item("stodpsthdrType") = 1 Then
            frm._bRcv = False
        End If
        frm._stodpsthdrid = id
        ' The row's own branch is passed so the dialog can work on a record from a branch other
        ' than gnBchid.
        frm._nRefBchid = dr.Item("bchid")
        If frm.ShowDialog(Me) = DialogResult.OK Then
            DispDetail(frm._stodpsthdrid)
        End If

    End Sub


    ''' <summary>
    ''' Exports the grid as shown in the chosen format; nothing happens when the list is empty, when
    ''' cbExport holds any other text, or when the save dialog is cancelled.
    ''' </summary>
    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        Dim sfile As String
        If _dtList.Rows.Count = 0 Then
            Exit Sub
        End If
        Dim fdlg As New SaveFileDialog
        If cbExport.Text = "CSV" Then
            With fdlg
                .RestoreDirectory = False
                .DefaultExt = "*.csv"
                .Filter = "CSV File|*.csv"
                If .ShowDialog(Owner) <> DialogResult.Cancel Then
                    sfile = .FileName
                    gcList.ExportToCsv(sfile)
                End If
            End With
        ElseIf cbExport.Text = "PDF" Then
            With fdlg
                .RestoreDirectory = False
                .DefaultExt = "*.PDF"
                .Filter = "PDF File|*.PDF"
                If .ShowDialog(Owner) <> DialogResult.Cancel Then
                    sfile = .FileName
                    gcList.ExportToPdf(sfile)
                End If
            End With
        ElseIf cbExport.Text = "Text" Then
            With fdlg
                .RestoreDirectory = False
                .DefaultExt = "*.TXT"
                .Filter = "TXT File|*.TXT"
                If .ShowDialog(Owner) <> DialogResult.Cancel Then
                    sfile = .FileName
                    gcList.ExportToText(sfile)
                End If
            End With
        ElseIf cbExport.Text = "XLS" Then
            With fdlg
                .RestoreDirectory = False
                .DefaultExt = "*.XLS"
                .Filter = "XLS File|*.XLS"
                If .ShowDialog(Owner) <> DialogResult.Cancel Then
                    sfile = .FileName
                    gcList.ExportToXls(sfile)
                End If
            End With
        ElseIf cbExport.Text = "XLSX" Then
            With fdlg
                .RestoreDirectory = False
                .DefaultExt = "*.XLSX"
                .Filter = "XLSX File|*.XLSX"
                If .ShowDialog(Owner) <> DialogResult.Cancel Then
                    sfile = .FileName
                    gcList.ExportToXlsx(sfile)
                End If
            End With
        End If
    End Sub
End Class
