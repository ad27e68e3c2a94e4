''' <summary>
''' SMS messages queued by this shop (TSMSSend rows under its SMS key) in a period, searched by
''' phone number, name or text. The queue is in the SMS database, where dlgPym_SmsPay writes it.
''' </summary>
Public Class frmSmsList

    ''' <summary>
    ''' Made once in Load with no columns; it gets its columns from the first search, and later
    ''' searches clear and refill it.
    ''' </summary>
    Private _dtList As DataTable
    ''' <summary>
    ''' The SMS database's connection string. It is read once at load and used for every search
    ''' instead of the main database.
    ''' </summary>
    Private _szConString As String

    Private Sub frmSmsList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmSmsList))
        _szConString = mdConst.mdGetSMSConnectString()
        ' The search starts on the current month up to today.
        dpFrom.Value = DateSerial(Today.Year, Today.Month, 1)
        dpTo.Value = Today
        _dtList = New DataTable
        ' The Count footer on the date column shows how many messages were found.
        clsDevEx.GridViewAddColumn(gvList, "SMSCreateDate", mdTools.mdGetLangString(Me.Name, "CreateDate", "Create Date"), True, False, gszDateTimeShortFormat, DevExpress.Data.SummaryItemType.Count, True)
        clsDevEx.GridViewAddColumn(gvList, "SMSPhoneNumber", mdTools.mdGetLangString(Me.Name, "PhoneNumber", "Phone Number"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "SMSCstName", mdTools.mdGetLangString(Me.Name, "Name", "Name"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "SMSMsg", mdTools.mdGetLangString(Me.Name, "Message", "Message"), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        gcList.DataSource = _dtList
        InitExport()
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
    End Sub

    Private Sub DoSch_TransAll()
        ' @key limits the list to this shop's messages. The To date plus one day, compared with <,
        ' takes in the whole last day.
        Dim lstPrm As New List(Of Object) From {
            "@key", gszSMSKeyCode,
            "@dtFrom", dpFrom.Value.Date,
            "@dtTo", dpTo.Value.Date.AddDays(1)}
        Dim szSQL As String = " SELECT SMSCreateDate, SMSPhoneNumber, SMSCstName, SMSMsg, SMSType, cstid FROM TSMSSend " &
                              " WHERE SMSKey=@key AND SMSCreateDate>=@dtFrom AND SMSCreateDate<@dtTo "
        ' Blank or space-only search text adds no text filter.
        If txtSch.Text.Trim <> "" Then
            szSQL &= " AND (SMSPhoneNumber like @sch OR SMSCstName like @sch OR SMSMsg like @sch) "
            ' One @sch value is matched against all three fields. Any doubled single quote in the
            ' helper's result is turned back into one, as the value goes in as a parameter and not
            ' inside the SQL text.
            lstPrm.AddRange({"@sch", mdSqlTSql.mdSQLMakeSearchString(txtSch.Text.Trim).Replace("''", "'")})
        End If
        szSQL &= " ORDER BY SMSCreateDate "

        mdUtil.mdWait(True)
        ' Clear keeps the columns of the previous search, so the grid binding stays.
        _dtList.Clear()
        ' Runs on _szConString, not on the main database.
        mdSQLFillParamByConn(_szConString, szSQL, _dtList, lstPrm.ToArray())
        mdUtil.mdWait(False)
    End Sub

    Private Sub btSch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSch.Click
        DoSch_TransAll()
    End Sub

    Private Sub InitExport()
        ' These texts are matched in btExport_Click.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        ' The texts can only be picked, so btExport_Click sees one of these five or an empty text.
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
    End Sub

    Private Sub btExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExport.Click
        ' An empty list or no format picked exports nothing.
        If _dtList.Rows.Count = 0 Then Exit Sub
        Dim dlg As New SaveFileDialog
        dlg.RestoreDirectory = False
        Select Case cbExport.Text
            Case "CSV" : dlg.DefaultExt = "*.csv" : dlg.Filter = "CSV File|*.csv"
            Case "PDF" : dlg.DefaultExt = "*.PDF" : dlg.Filter = "PDF File|*.PDF"
            Case "Text" : dlg.DefaultExt = "*.TXT" : dlg.Filter = "TXT File|*.TXT"
            Case "XLS" : dlg.DefaultExt = "*.XLS" : dlg.Filter = "XLS File|*.XLS"
            Case "XLSX" : dlg.DefaultExt = "*.XLSX" : dlg.Filter = "XLSX File|*.XLSX"
            Case Else : Exit Sub
        End Select
        ' The save dialog is owned by this form's owner window.
        If dlg.ShowDialog(Me.Owner) = DialogResult.Cancel Then Exit Sub
        Select Case cbExport.Text
            ' The grid is written rather than the table, so the file follows the grid's four
            ' columns and captions.
            Case "CSV" : gcList.ExportToCsv(dlg.FileName)
            Case "PDF" : gcList.ExportToPdf(dlg.FileName)
            Case "Text" : gcList.ExportToText(dlg.FileName)
            Case "XLS" : gcList.ExportToXls(dlg.FileName)
            Case "XLSX" : gcList.ExportToXlsx(dlg.FileName)
        End Select
    End Sub

End Class
