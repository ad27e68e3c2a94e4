' A WinForms screen fetches table QR code records from an API service, shows them in a DevExpress
' grid and lets the user add, view, activate, delete, export and print them. Load first sets
' control visibility from report-permission bits. It then builds the shared _dtList schema and the
' grid columns, fills the export choices and sets the edit-button states. Last it loads the data,
' and the form closes if that load fails. _dtList is the one table bound to the grid. It is copied
' into report datasets and is reloaded by DispDetail after add and activate, while delete removes
' its row in place.
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraReports.UI

Public Class frmEOrder_TableQRList
    ''' <summary>
    ''' Created in InitList with a fixed set of columns and filled only by merging in DispDetail, so
    ''' any extra columns from the API are dropped.
    ''' </summary>
    Dim _dtList As DataTable

    Private Sub frmEOrder_TableQRList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmEOrder_TableQRList))

        ' Each control shows only when its bit is set in glUsrRptLevel; the print button is not
        ' gated here.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0

        ' Order matters: InitList must create _dtList before DispDetail merges into it.
        InitList()
        InitVal()
        ' DispDetail returns False when the API call reports failure or throws, and the form then
        ' closes.
        If DispDetail() = False Then
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Builds a two-table dataset: the company row plus server time and login name, then a copy of
    ''' _dtList so the report works apart from the grid's live table.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds = New DataSet

        ' Single quotes in the user name are doubled so it stays one SQL string literal, e.g.
        ' O'Neil becomes 'O''Neil'.
        mdSQLFillData(
            "" &
            " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbCrLf, ds, False, Nothing)
        ' Index 0 relies on the query filling the empty dataset with this one table first; the
        ' names set here are the data members the report sees.
        ds.Tables(0).TableName = "TCompany"

        ds.Tables.Add(_dtList.Copy)
        ds.Tables(1).TableName = "ItemTransactionList"
        Return ds
    End Function

    Private Sub btReportDesign_Click(sender As Object, e As EventArgs) Handles btReportDesign.Click
        ' Design checks columns, not rows, so a layout can be designed with an empty list;
        ' printing below needs at least one row.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Name, "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim dlg As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeEorderTableQRCodeList, 0)

        ' Runs the designer only when the user picks a stored report.
        If dlg.SelectReportid(dlgRptSelect.enumAction.Design) = True Then
            dlg.Run(ReportDataSet)
        End If
    End Sub

    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        If _dtList.Rows.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim dlg As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeEorderTableQRCodeList, 0)
        If dlg.SelectReportid(dlgRptSelect.enumAction.Print) = True Then
            ' Loads the chosen layout, attaches a fresh dataset and previews it.
            Dim rpt = dlg.LoadRpt
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview()
        End If
    End Sub

    Private Sub btReportManage_Click(sender As Object, e As EventArgs) Handles btReportManage.Click
        ' The manage dialog opens only when at least one stored report of this type exists.
        Dim dsSelect = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeEorderTableQRCodeList)
        If dsSelect.Tables("TXmlSto").Rows.Count <= 0 Then Exit Sub

        Dim dlg As New dlgRptSelect
        dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeEorderTableQRCodeList
        dlg._dsXmlSto = dsSelect
        dlg._Action = dlgRptSelect.enumAction.Manage
        dlg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' These column names must match the grid field names and the API column names that DispDetail
    ''' merges; EndDate is filled locally from odrtblEndDate.
    ''' </summary>
    Private Sub InitList()
        _dtList = New DataTable
        With _dtList
            .Columns.Add("odrtblid", Type.GetType("System.Int64"))
            .Columns.Add("odrtblTblNo", Type.GetType("System.String"))
            .Columns.Add("odrtblURL", Type.GetType("System.String"))
            .Columns.Add("odrtblCreateDate", Type.GetType("System.DateTime"))
            .Columns.Add("EndDate", Type.GetType("System.DateTime"))
        End With

        With gvList
            clsDevEx.GridViewAddColumn(gvList, "odrtblid", "ID", False, False, "", DevExpress.Data.SummaryItemType.None, True)
            clsDevEx.GridViewAddColumn(gvList, "odrtblTblNo", "Table No", True, False, "", DevExpress.Data.SummaryItemType.None, True)
            clsDevEx.GridViewAddColumn(gvList, "odrtblURL", "URL", True, False, "", DevExpress.Data.SummaryItemType.None, True)
            ' Both date columns display with the global short date-time format.
            clsDevEx.GridViewAddColumn(gvList, "odrtblCreateDate", "Create Date", True, False, gszDateTimeShortFormat, DevExpress.Data.SummaryItemType.None, True)
            clsDevEx.GridViewAddColumn(gvList, "EndDate", "End Date", True, False, gszDateTimeShortFormat, DevExpress.Data.SummaryItemType.None, True)
        End With
    End Sub

    Private Sub InitVal()
        ' These texts must match the strings btExport_Click compares.
        With cbExport
            .Properties.Items.Add("CSV")
            .Properties.Items.Add("PDF")
            .Properties.Items.Add("Text")
            .Properties.Items.Add("XLS")
            .Properties.Items.Add("XLSX")
            .Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        End With

        ' Edit buttons follow the permission bit, and each handler checks it again before acting.
        If (glUsrLevel2 And enumUsrLevel2.LevelCanDoEorderTableQRCode) = 0 Then
            btSetActive.Enabled = False
            btAdd.Enabled = False
            btDelete.Enabled = False
        Else
            btSetActive.Enabled = True
            btAdd.Enabled = True
            btDelete.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Loads the list from the API, converts dates to local time and merges it into _dtList. It
    ''' returns True only when the API call reports success.
    ''' </summary>
    Private Function DispDetail() As Boolean
        Try
            Dim dt = New DataTable

            If clsApiSvc.GetTableQRList(dt) Then
                ' EndDate is added because odrtblEndDate can be null; it is set only when a value
                ' is present, so it stays null otherwise.
                dt.Columns.Add("EndDate", Type.GetType("System.DateTime"))
                For Each dr As DataRow In dt.Rows
                    ' Each row is expected to carry a create date; the conversion rewrites it to
                    ' local time in place.
                    dr("odrtblCreateDate") = CDate(dr("odrtblCreateDate")).ToLocalTime
                    If dr("odrtblEndDate") IsNot DBNull.Value Then
                        dr("EndDate") = CDate(dr("odrtblEndDate")).ToLocalTime
                    End If
                Next

                ' With no primary key, Merge appends rows, so clearing first keeps a reload from
                ' duplicating the list.
                _dtList.Clear()
                ' MissingSchemaAction.Ignore keeps only _dtList's columns, dropping odrtblEndDate
                ' and any others.
                _dtList.Merge(dt, True, MissingSchemaAction.Ignore)
                ' The table is bound once; later reloads refill the same table, so the grid
                ' updates without rebinding.
                If gcList.DataSource Is Nothing Then gcList.DataSource = _dtList

                Return True
            End If
        Catch Ex As Exception
            ' Errors are logged and shown, then execution falls through to return False.
            clsCommon.LogException("frmEOrder_TableQRList.DispDetail.Error : ", Ex, "")
            MsgBox(Ex.Message, MsgBoxStyle.Critical)
        End Try
        Return False
    End Function

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        ' Nothing is exported when the list is empty.
        If _dtList.Rows.Count = 0 Then Exit Sub

        Dim dlgSave As SaveFileDialog = New SaveFileDialog

        ' Each branch follows one pattern: pick the extension and filter, ask for a file name,
        ' then export from the grid control.
        If cbExport.Text = "CSV" Then
            dlgSave.RestoreDirectory = False
            dlgSave.DefaultExt = "*.csv"
            dlgSave.Filter = "CSV File|*.csv"

            ' Any result other than Cancel goes on to write the file.
            If dlgSave.ShowDialog(Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                Dim File As String = dlgSave.FileName
                gcList.ExportToCsv(File)
            End If
        ElseIf cbExport.Text = "PDF" Then
            dlgSave.RestoreDirectory = False
            dlgSave.DefaultExt = "*.PDF"
            dlgSave.Filter = "PDF File|*.PDF"

            If dlgSave.ShowDialog(Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                Dim File As String = dlgSave.FileName
                gcList.ExportToPdf(File)
            End If

        ElseIf cbExport.Text = "Text" Then
            dlgSave.RestoreDirectory = False
            dlgSave.DefaultExt = "*.TXT"
            dlgSave.Filter = "TXT File|*.TXT"

            If dlgSave.ShowDialog(Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                Dim File As String = dlgSave.FileName
                gcList.ExportToText(File)
            End If

        ElseIf cbExport.Text = "XLS" Then
            dlgSave.RestoreDirectory = False
            dlgSave.DefaultExt = "*.XLS"
            dlgSave.Filter = "XLS File|*.XLS"

            If dlgSave.ShowDialog(Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                Dim File As String = dlgSave.FileName
                gcList.ExportToXls(File)
            End If

        ElseIf cbExport.Text = "XLSX" Then
            dlgSave.RestoreDirectory = False
            dlgSave.DefaultExt = "*.XLSX"
            dlgSave.Filter = "XLSX File|*.XLSX"

            If dlgSave.ShowDialog(Owner) <> System.Windows.Forms.DialogResult.Cancel Then
                Dim File As String = dlgSave.FileName
                gcList.ExportToXlsx(File)
            End If
        End If
    End Sub

    Private Sub btSetActive_Click(sender As Object, e As EventArgs) Handles btSetActive.Click
        If (glUsrLevel2 And enumUsrLevel2.LevelCanDoEorderTableQRCode) = 0 Then
            MsgBox("No Permission", MsgBoxStyle.Exclamation)
            Return
        End If

        If gvList.SelectedRowsCount = 0 Then
            Return
        End If

        Dim row As DataRow
        ' Only the first selected row is used.
        row = gvList.GetDataRow(gvList.GetSelectedRows(0))

        If MsgBox("Are you sure to set this table as active? ", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
            Return
        End If
        Try
            ' On success the whole list is reloaded to show the server's state.
            If clsApiSvc.SetActiveTableQRCode(CLng(row("odrtblid")), CStr(row("odrtblTblNo"))) Then
                DispDetail()
            End If
        Catch Ex As Exception
            clsCommon.LogException("frmEOrder_TableQRList.SetActive.Error : ", Ex, "")
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        If (glUsrLevel2 And enumUsrLevel2.LevelCanDoEorderTableQRCode) = 0 Then
            MsgBox("No Permission", MsgBoxStyle.Exclamation)
            Return
        End If
        ' The dialog's result is not checked; the list is reloaded every time the dialog closes.
        Dim dlg As New dlgEOrder_TblQRCode
        dlg._nViewType = dlgEOrder_TblQRCode.enumViewType.Add
        dlg.ShowDialog(Me)
        dlg.Dispose()
        DispDetail()
    End Sub

    Private Sub btView_Click(sender As Object, e As EventArgs) Handles btView.Click
        If gvList.SelectedRowsCount = 0 Then
            Return
        End If

        Dim row As DataRow
        row = gvList.GetDataRow(gvList.GetSelectedRows(0))

        ' The view dialog is filled straight from the row, with the table number locked and the
        ' URL shown in the token box.
        Dim dlg As New dlgEOrder_TblQRCode
        dlg._nViewType = dlgEOrder_TblQRCode.enumViewType.View
        dlg.txtTblNo.Text = CStr(row("odrtblTblNo"))
        dlg.txtTblNo.Enabled = False
        dlg.txtToken.Text = CStr(row("odrtblURL"))
        dlg.ShowDialog(Me)
        dlg.Dispose()
    End Sub

    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        If (glUsrLevel2 And enumUsrLevel2.LevelCanDoEorderTableQRCode) = 0 Then
            MsgBox("No Permission", MsgBoxStyle.Exclamation)
            Return
        End If

        If gvList.SelectedRowsCount = 0 Then
            Return
        End If

        Dim row As DataRow
        row = gvList.GetDataRow(gvList.GetSelectedRows(0))

        If MsgBox("Are you sure to delete this table QRCode? ", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
            Return
        End If
        ' Deletion needs a second check through a password dialog for the same permission; Cancel
        ' aborts.
        Dim dlg As New dlgPasswordInput
        dlg._enumCheckType = dlgPasswordInput.enumCheckType.CheckUserLevelCanDoEorderTableQRcode
        If dlg.ShowDialog(Me) = DialogResult.Cancel Then
            Return
        End If

        Try
            If clsApiSvc.DeleteTableQRCode(CLng(row("odrtblid"))) Then
                ' On success the row is removed from the grid, and so from _dtList, without a
                ' reload.
                gvList.DeleteSelectedRows()
            End If
        Catch Ex As Exception
            clsCommon.LogException("frmEOrder_TableQRList.Delete.Error : ", Ex, "")
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    Private Sub gvList_RowClick(sender As Object, e As RowClickEventArgs) Handles gvList.RowClick
        ' A left double-click opens the view dialog through the View button.
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso e.Clicks > 1 Then
            btView.PerformClick()
        End If
    End Sub
End Class
