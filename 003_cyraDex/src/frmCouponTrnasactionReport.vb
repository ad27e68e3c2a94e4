' A form that searches coupon transactions in the VVchTrn view, shows them in the gcList grid and
' passes them to reports or file export. On load it sets up the branch picker, which is shown only
' when gnBchid is 9999, and calls InitList, which builds the empty _dtList, the grid helper and
' the default filter values. The Search button builds a WHERE clause from the date type, search
' text and branch, then merges the rows into _dtList; the grid is bound to that table on the first
' search. Print and Design wrap a copy of _dtList with company and report-title tables from
' ReportDataSet, and Export writes the grid to the chosen file format.
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraReports.UI

Public Class frmCouponTrnasactionReport
    ''' <summary>
    ''' Holds the grid rows; InitList creates it with no columns, and the first Merge in
    ''' DoSch_TransAll adds them, so a column count of zero means no search has run yet.
    ''' </summary>
    Dim _dtList As DataTable
    ''' <summary>
    ''' Grid helper created in InitList and disposed when the form closes.
    ''' </summary>
    Dim _gcClass As clsGcClass
    ''' <summary>
    ''' Maps a branch picker value below -1 to text that DoSch_TransAll places inside a bchid IN
    ''' (...) list.
    ''' </summary>
    Dim _htSchBch As New Hashtable

    Private Sub frmCouponTrnasactionReport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Setting the field to Nothing after Dispose means a repeated closing event skips the
        ' dispose.
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub
    Private Sub frmCouponTrnasactionReport_Load(sender As Object, e As EventArgs) Handles Me.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmCouponTrnasactionReport))
        lbBch.Text = mdTools.mdGetLangString(Me.Name, "lbBch", "")

        ' Only this branch id may pick a branch; for any other id the picker is hidden and
        ' DoSch_TransAll always filters on gnBchid.
        If gnBchid = 9999 Then
            Dim dsBch As New DataSet
            mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; ", dsBch, False, Nothing)
            ' The "(All)" row has id -1 and is inserted at index 0 so it appears first;
            ' DoSch_TransAll treats -1 as no branch filter.
            Dim drBch As DataRow = dsBch.Tables(0).NewRow
            drBch("bchinfoid") = -1
            drBch("bchinfoCode") = "(All)"
            drBch("bchinfoName") = "(All)"
            dsBch.Tables(0).Rows.InsertAt(drBch, 0)
            sluBch.Properties.DataSource = dsBch.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)
            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            ' The picker starts at gnBchid, so until the user picks another row, 9999 is neither
            ' -1 nor below -1 and the search filters bchid=9999.
            sluBch.EditValue = gnBchid
        Else
            lbBch.Visible = False
            sluBch.Visible = False
        End If


        InitList()
        ' glUsrRptLevel is tested as bit flags; each control is visible only when its bit is set,
        ' and the export bit shows the label, combo and button together.
        btReportManage.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> False)
        btReportDesign.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> False)
        lbExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> False)
        cbExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> False)
        btExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> False)
    End Sub

    ''' <summary>
    ''' Table order is fixed: index 0 is TCompany, index 1 is a copy of _dtList renamed
    ''' TransactionList, and ReportInfo follows with exactly one row of titles and filter text.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        mdSQLFillData("" &
             " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbCrLf, ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"
        ds.Tables.Add(_dtList.Copy)
        ds.Tables(1).TableName = "TransactionList"

        ds.Tables.Add("ReportInfo")
        '<--Report Info
        ds.Tables("ReportInfo").Columns.Add("SummaryReportName")
        ds.Tables("ReportInfo").Columns.Add("DetailReportName")
        ds.Tables("ReportInfo").Columns.Add("SearchingDate")
        ds.Tables("ReportInfo").Columns.Add("HeaderType")


        Dim dr As DataRow = ds.Tables("ReportInfo").NewRow
        ' The report titles depend on whether cbView text is exactly "Void"; cbType text goes into
        ' HeaderType as it stands.
        If cbView.Text = "Void" Then
            dr("SummaryReportName") = "Summary Coupon Report (Void Only)"
            dr("DetailReportName") = "Details Coupon Report (Void Only)"
        Else
            dr("SummaryReportName") = "Summary Coupon Report (All)"
            dr("DetailReportName") = "Details Coupon Report (All)"
        End If
        dr("HeaderType") = cbType.Text
        ' Dates use day-first dd/MM/yyyy, the same format the pickers display.
        dr("SearchingDate") = "From Date " & Format(dpFrom.Value, "dd/MM/yyyy") & " To " & Format(dpTo.Value, "dd/MM/yyyy")
        ds.Tables("ReportInfo").Rows.Add(dr)

        Return ds
    End Function
    Private Sub btReportDesign_Click(sender As Object, e As EventArgs) Handles btReportDesign.Click
        ' The check tests columns, not rows, so a search that returned no rows still lets the
        ' designer open.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim oRptDesigner As clsRptDesigner = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeCouponTransactionList, 0)
        ' The designer runs only when the user confirms a report in the selection dialog, and it
        ' receives a freshly built dataset.
        If oRptDesigner.SelectReportid(dlgRptSelect.enumAction.Design) = True Then
            oRptDesigner.Run(ReportDataSet)
        End If
    End Sub

    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim oRptDesigner As clsRptDesigner = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeCouponTransactionList, 0)
        If oRptDesigner.SelectReportid(dlgRptSelect.enumAction.Print) = True Then
            '-->Print
            Dim rptX As XtraReport = oRptDesigner.LoadRpt()
            ' The dataset is rebuilt on every print, so the preview reflects the current rows and
            ' filter values.
            rptX.DataSource = ReportDataSet()
            rptX.ShowPreview()
        End If
    End Sub

    Private Sub btReportManage_Click(sender As Object, e As EventArgs) Handles btReportManage.Click
        Dim ds As dsXmlSto
        ' The manage dialog opens only when stored layouts of this report type exist; otherwise
        ' the click does nothing.
        ds = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeCouponTransactionList)
        If ds.Tables("TXmlSto").Rows.Count > 0 Then
            Dim frm As dlgRptSelect = New dlgRptSelect
            frm._XmlStoType = clsXmlSto.enumXmlStoType.TypeCouponTransactionList
            frm._dsXmlSto = ds
            frm._Action = dlgRptSelect.enumAction.Manage
            frm.ShowDialog(Me)
        End If

    End Sub

    Sub InitList()
        _dtList = New DataTable

        gvList.OptionsView.ColumnAutoWidth = False
        gvList.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways

        ' The footer checks below run after this constructor, so they see whatever columns the
        ' grid has at that point; a missing column simply gets no sum.
        _gcClass = New clsGcClass(gcList, Me.Name, "VVchTrn", "", "")

        If gvList.Columns.ColumnByFieldName("vchtrnValue") IsNot Nothing Then
            ' "{0:c2}" shows the sum as currency with two decimals.
            clsSQLColumn.SetSumColumnFooter(gvList, "vchtrnValue", "{0:c2}")
        End If
        If gvList.Columns.ColumnByFieldName("vchtrnPrice") IsNot Nothing Then
            clsSQLColumn.SetSumColumnFooter(gvList, "vchtrnPrice", "{0:c2}")
        End If
        If gvList.Columns.ColumnByFieldName("vchtrnDiscAmt") IsNot Nothing Then
            clsSQLColumn.SetSumColumnFooter(gvList, "vchtrnDiscAmt", "{0:c2}")
        End If

        InitVal()
    End Sub

    Private Sub InitVal()

        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"

        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"

        ' The default range is the current month; in a non-leap February, the 1st plus one month
        ' is 1 March, minus one day gives the 28th.
        Dim dMinDate As Date = DateSerial(Now.Year, Now.Month, 1)
        dpFrom.Value = dMinDate
        dpTo.Value = dMinDate.AddMonths(1).AddDays(-1)

        ' These strings must match the exact texts compared in btExport_Click.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")

        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor

        ' Item order matters: DoSch_TransAll maps index 0, 1 and 2 to the create, redeem and
        ' expired date columns.
        cbDateType.Properties.Items.Add("Create Date")
        cbDateType.Properties.Items.Add("Redeem Date")
        cbDateType.Properties.Items.Add("Expired Date")
        cbDateType.SelectedIndex = 0

        cbDateType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor

        ' These controls are hidden, but ReportDataSet still reads their text.
        lbType.Visible = False
        cbType.Visible = False
        lbView.Visible = False
        cbView.Visible = False

    End Sub

    ''' <summary>
    ''' Builds the WHERE clause from the date type, search text and branch, builds the select list
    ''' from the saved field layout, then refreshes _dtList from the query.
    ''' </summary>
    Private Sub DoSch_TransAll()
        Dim ds As DataSet

        'Loading Date Range
        Dim sFldSch As String = ""
        If cbDateType.SelectedIndex = 0 Then
            If sFldSch <> "" Then sFldSch += " AND "
            ' SQLGetDayShiftedTime returns the condition text that follows the column name.
            sFldSch += " vchtrnCreateDate " & clsCommon.SQLGetDayShiftedTime(dpFrom.Value, dpTo.Value, False, True)

        ElseIf cbDateType.SelectedIndex = 1 Then
            If sFldSch <> "" Then sFldSch += " AND "
            sFldSch += " vchtrnRedeemDate " & clsCommon.SQLGetDayShiftedTime(dpFrom.Value, dpTo.Value, False, True)

        ElseIf cbDateType.SelectedIndex = 2 Then
            If sFldSch <> "" Then sFldSch += " AND "
            sFldSch += " vchtrnExpiredDate " & clsCommon.SQLGetDayShiftedTime(dpFrom.Value, dpTo.Value, False, True)
        End If

        If txtSch.Text.Trim <> "" Then
            ' The text passes through mdSQLMakeSearchString before it goes into the N'%...%'
            ' patterns; a row matches when any of the eight columns contains it.
            Dim wrd As String = mdSqlTSql.mdSQLMakeSearchString(txtSch.Text.Trim)
            If sFldSch <> "" Then sFldSch += " AND "
            sFldSch += " (vchtrnSerialNo like N'%" & wrd & "%' OR"
            sFldSch += " PurchaseRcpStr like N'%" & wrd & "%' OR"
            sFldSch += " PurchaseRefNo like N'%" & wrd & "%' OR"
            sFldSch += " PurchaseCstDispName like N'%" & wrd & "%' OR"
            sFldSch += " PurchaseCstCardNum like N'%" & wrd & "%' OR"
            sFldSch += " RedeemRcpStr like N'%" & wrd & "%' OR"
            sFldSch += " RedeemCstDispName like N'%" & wrd & "%' OR"
            sFldSch += " RedeemCstCardNum like N'%" & wrd & "%') "
        End If

        If gnBchid = 9999 Then
            ' -1 ("(All)") adds no branch filter, values below -1 use the IN list from _htSchBch,
            ' and any other pick filters one bchid.
            If sluBch.EditValue <> -1 Then
                If sluBch.EditValue < -1 Then
                    If sFldSch <> "" Then sFldSch += " AND "
                    sFldSch += "bchid IN (" & _htSchBch(sluBch.EditValue) & ")"
                Else
                    If sFldSch <> "" Then sFldSch += " AND "
                    sFldSch += "bchid=" & sluBch.EditValue
                End If
            End If
        Else
            If sFldSch <> "" Then sFldSch += " AND "
            sFldSch += "bchid=" & gnBchid
        End If

        Dim ht As New Hashtable
        Dim arr As New List(Of String)
        ' GetField fills ht and arr; the select list takes the hashtable keys first, then arr, and
        ' hashtable key order is not sorted.
        clsSQLColumn.GetField("VVchTrn", ht, Me.Name, arr, Nothing)

        Dim sFld As String = ""
        For i As Integer = 0 To ht.Count - 1
            If sFld <> "" Then sFld += ", "
            sFld += " " & ht.Keys(i) & ""
        Next
        For i As Integer = 0 To arr.Count - 1
            If sFld <> "" Then sFld += ", "
            sFld += " " + arr.Item(i)
        Next

        If sFldSch <> "" Then
            ' WHERE is added only when at least one condition exists.
            sFldSch = "WHERE " & sFldSch
        End If

        ' Newest created coupons come first.
        Dim sSQL As String = String.Format(" select {0} from VVchTrn {1} Order by vchtrnCreateDate desc", sFld, sFldSch)

        mdUtil.mdWait(True)
        ' Clear keeps the columns, so Merge refills the same table; the grid is bound only once
        ' and shows each later search through this same object.
        _dtList.Clear()
        ds = New DataSet
        mdSQLFillData(sSQL, ds, False, Nothing)
        ' If the query returns no table, the list stays empty after the Clear.
        If ds.Tables.Count <> 0 Then
            Dim dt As DataTable = ds.Tables(0).Copy()

            _dtList.Merge(dt)

            If gcList.DataSource Is Nothing Then
                gcList.DataSource = _dtList
            End If
        End If
        mdUtil.mdWait(False)

    End Sub

    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        DoSch_TransAll()
    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        ' With no rows, export quietly does nothing.
        If _dtList.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim fgExp As SaveFileDialog

        fgExp = New SaveFileDialog
        ' Each format opens a save dialog filtered to its extension and exports the grid as
        ' displayed; Cancel writes nothing, and an unknown combo text matches no branch.
        If cbExport.Text = "CSV" Then
            fgExp.RestoreDirectory = False
            fgExp.DefaultExt = "*.csv"
            fgExp.Filter = "CSV File|*.csv"
            If fgExp.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim sf As String = fgExp.FileName
                gcList.ExportToCsv((sf))
            End If
        ElseIf cbExport.Text = "PDF" Then
            fgExp.RestoreDirectory = False
            fgExp.DefaultExt = "*.PDF"
            fgExp.Filter = "PDF File|*.PDF"
            If fgExp.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim sf As String = fgExp.FileName
                gcList.ExportToPdf((sf))
            End If
        ElseIf cbExport.Text = "Text" Then
            fgExp.RestoreDirectory = False
            fgExp.DefaultExt = "*.TXT"
            fgExp.Filter = "TXT File|*.TXT"
            If fgExp.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim sf As String = fgExp.FileName
                gcList.ExportToText((sf))
            End If
        ElseIf cbExport.Text = "XLS" Then
            fgExp.RestoreDirectory = False
            fgExp.DefaultExt = "*.XLS"
            fgExp.Filter = "XLS File|*.XLS"
            If fgExp.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim sf As String = fgExp.FileName
                gcList.ExportToXls((sf))
            End If
        ElseIf cbExport.Text = "XLSX" Then
            fgExp.RestoreDirectory = False
            fgExp.DefaultExt = "*.XLSX"
            fgExp.Filter = "XLSX File|*.XLSX"
            If fgExp.ShowDialog(Me.Owner) <> Windows.Forms.DialogResult.Cancel Then
                Dim sf As String = fgExp.FileName
                gcList.ExportToXlsx((sf))
            End If
        End If

    End Sub

End Class
