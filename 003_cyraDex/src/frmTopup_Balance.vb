' Lists each member with totals drawn from its top-up payment rows up to a chosen date, and lets
' the user print, design or manage reports and export the grid. On load the form picks a
' connection string, builds the grid's columns and restores its saved layout. It then fills the
' export list and the date picker. The search button refills the shared _dtList in place, and the
' grid stays bound to it. The report handlers and the export handler read that table, so they only
' have data after a search.
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Control
Imports DevExpress.XtraReports.UI

Public Class frmTopup_Balance

    ''' <summary>
    ''' Single table shared by the grid, the report data set and the export guard. It is created
    ''' once in InitList and later only cleared and refilled, so the grid binding stays valid.
    ''' </summary>
    Private _dtList As DataTable
    Private _gcClass As clsGcClass
    ''' <summary>
    ''' Chosen once in Load before InitList runs, because InitList passes it to the clsGcClass
    ''' constructor.
    ''' </summary>
    Private _szConString As String
    ''' <summary>
    ''' Registry key under which the grid layout is saved on close and restored in InitList.
    ''' </summary>
    Private Const LAYOUT_KEY As String = "Fenleria\sirPos\1.0\Layout\frmTopup_Balance"

    ''' <summary>
    ''' Disposes the clsGcClass helper before saving the layout. The layout save still runs when the
    ''' helper was never created.
    ''' </summary>
    Private Sub frmTopup_Balance_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
        Call gvList.SaveLayoutToRegistry(LAYOUT_KEY)
    End Sub
    ''' <summary>
    ''' Order matters here: the connection string must exist before InitList, and InitList must add
    ''' the columns before the layout restore inside it can apply to them.
    ''' </summary>
    Private Sub frmTopup_Balance_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call mdEventLogging(Me, True)
        Call mdChgCulture(Me, GetType(frmTopup_Balance))
        ' The first branch runs for the message start-up type or when either top-up module bit is
        ' set in gModuleType. The branch number then chooses between the cloud and local
        ' connection strings. For example, gnBchid = 0 with an empty gszSyncMchtCode uses the
        ' local string.
        If gStartUpType = enumStartUpType.POS_MSSG OrElse (gModuleType And enumModuleType.TopUpSms) <> 0 OrElse (gModuleType And enumModuleType.TopUpCard) <> 0 Then
            If gnBchid = 9999 Then
                _szConString = mdGetSQLConnectString(False)
            ElseIf gnBchid = 0 Then
                If gszSyncMchtCode <> "" Then
                    _szConString = mdGetCloudSvrSQLConnectString()
                Else
                    _szConString = mdGetSQLConnectString(False)
                End If
            Else
                _szConString = mdGetCloudSvrSQLConnectString()
            End If
        Else
            ' Outside those modules, the key code alone decides between the cloud and local
            ' connection strings.
            If GetKeyCode() = "AhF7R4" Then
                _szConString = mdGetCloudSvrSQLConnectString()
            Else
                _szConString = mdGetSQLConnectString(False)
            End If
        End If
        Call InitList()
        Call InitVal()
        ' Each report control is shown only when its bit is set in glUsrRptLevel. The three export
        ' controls share one bit.
        btReportManage.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0)
        btReportDesign.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0)
        lbExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0)
        cbExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0)
        btExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0)
    End Sub
    ''' <summary>
    ''' Builds the data set handed to report layouts. It holds three tables: TCompany, a copy of the
    ''' member list, and a one-row ReportInfo table.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim dsRpt As New DataSet
        Dim szSQL As String
        szSQL = "" &
            " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbCrLf

        Call mdSQLFillData(szSQL, dsRpt, False, Nothing)
        dsRpt.Tables(0).TableName = "TCompany"
        ' A copy is added rather than _dtList itself, so the report gets a snapshot and the grid's
        ' table is not moved into another data set.
        dsRpt.Tables.Add(_dtList.Copy)
        dsRpt.Tables(1).TableName = "ItemMemberBalanceList"
        ' ReportInfo carries fixed captions for the layouts, with one row whose date text is today
        ' formatted as day/month/year.
        dsRpt.Tables.Add("ReportInfo")
        dsRpt.Tables("ReportInfo").Columns.Add("SummaryReportName")
        dsRpt.Tables("ReportInfo").Columns.Add("DetailReportName")
        dsRpt.Tables("ReportInfo").Columns.Add("SearchingDate")

        Dim Item As DataRow
        Item = dsRpt.Tables("ReportInfo").NewRow
        Item("SummaryReportName") = "Member Balance Report"
        Item("DetailReportName") = "Member Balance Report"
        Item("SearchingDate") = "Member Balance Report As At " & Format(Now, "dd/MM/yyyy")
        dsRpt.Tables("ReportInfo").Rows.Add(Item)
        Return dsRpt
    End Function
    Private Sub btReportDesign_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btReportDesign.Click
        ' Only the column count is checked, so the designer can open after InitList even when no
        ' search has returned rows. Printing instead requires rows.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Design and print both use the report store type and 0 as the last argument. They open
        ' the designer or load a layout only if the user confirms a report selection.
        Dim RptDes As clsRptDesigner = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptSalesItemReport, 0)
        If RptDes.SelectReportid(dlgRptSelect.enumAction.Design) Then
            Call RptDes.Run(ReportDataSet)
        End If
    End Sub

    Private Sub btReportPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btReportPrint.Click
        If _dtList.Rows.Count = 0 Then
            MsgBox(mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim RptDes As clsRptDesigner = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptSalesItemReport, 0)
        If RptDes.SelectReportid(dlgRptSelect.enumAction.Print) Then
            Dim frmPreviewRpt As XtraReport
            ' The selected layout is loaded and bound to a fresh data set, so each preview
            ' reflects the current contents of _dtList.
            frmPreviewRpt = RptDes.LoadRpt
            frmPreviewRpt.DataSource = ReportDataSet()
            frmPreviewRpt.ShowPreview()
        End If

    End Sub
    Private Sub btReportManage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btReportManage.Click
        ' The management dialog opens only when at least one stored report of this type exists.
        ' Otherwise the click does nothing.
        Dim _dsXmlSto As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptSalesItemReport)
        If _dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As dlgRptSelect = New dlgRptSelect
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptSalesItemReport
            dlg._dsXmlSto = _dsXmlSto
            dlg._Action = dlgRptSelect.enumAction.Manage
            dlg.ShowDialog(Me)
        End If
    End Sub
    ''' <summary>
    ''' Creates the member-list schema and one grid column per field, with captions looked up by key
    ''' and an empty default. The column order here matches the SELECT in DoSch_TransAll.
    ''' </summary>
    Sub InitList()
        _dtList = New DataTable
        _dtList.Columns.Add("cstid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("cstActive", Type.GetType("System.Boolean"))
        _dtList.Columns.Add("cstDispName", Type.GetType("System.String"))
        _dtList.Columns.Add("cstCardNum", Type.GetType("System.String"))
        _dtList.Columns.Add("cstIC", Type.GetType("System.String"))
        _dtList.Columns.Add("cstTel", Type.GetType("System.String"))
        _dtList.Columns.Add("cstSMS", Type.GetType("System.String"))
        _dtList.Columns.Add("cstEmail", Type.GetType("System.String"))
        _dtList.Columns.Add("cstBirthday", Type.GetType("System.DateTime"))
        _dtList.Columns.Add("cstAddr1", Type.GetType("System.String"))
        _dtList.Columns.Add("cstAddr2", Type.GetType("System.String"))
        _dtList.Columns.Add("cstAddr3", Type.GetType("System.String"))
        _dtList.Columns.Add("cstAddr4", Type.GetType("System.String"))
        _dtList.Columns.Add("cstAddr5", Type.GetType("System.String"))
        _dtList.Columns.Add("cstAddr6", Type.GetType("System.String"))
        _dtList.Columns.Add("cstAddr7", Type.GetType("System.String"))
        _dtList.Columns.Add("cstMale", Type.GetType("System.String"))
        _dtList.Columns.Add("cstCitizen", Type.GetType("System.String"))
        _dtList.Columns.Add("cstRace", Type.GetType("System.String"))
        _dtList.Columns.Add("cstExpiredDate", Type.GetType("System.DateTime"))
        _dtList.Columns.Add("LastActiveDate", Type.GetType("System.DateTime"))
        _dtList.Columns.Add("BonusAmt", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("Deposit", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("Spend", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("Balance", Type.GetType("System.Decimal"))


        Dim gcCol As DevExpress.XtraGrid.Columns.GridColumn

        gcCol = gvList.Columns.AddField("cstid")
        gcCol.FieldName = "cstid"
        gcCol.Caption = mdGetLangString(Me.Name, "CustomerID", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("cstActive")
        gcCol.FieldName = "cstActive"
        gcCol.Caption = mdGetLangString(Me.Name, "Active", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("cstDispName")
        gcCol.FieldName = "cstDispName"
        gcCol.Caption = mdGetLangString(Me.Name, "CustomerName", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("cstCardNum")
        gcCol.FieldName = "cstCardNum"
        gcCol.Caption = mdGetLangString(Me.Name, "CardNum", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("cstIC")
        gcCol.FieldName = "cstIC"
        gcCol.Caption = mdGetLangString(Me.Name, "IC", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("cstTel")
        gcCol.FieldName = "cstTel"
        gcCol.Caption = mdGetLangString(Me.Name, "Tel", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("cstSMS")
        gcCol.FieldName = "cstSMS"
        gcCol.Caption = mdGetLangString(Me.Name, "SMS", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("cstEmail")
        gcCol.FieldName = "cstEmail"
        gcCol.Caption = mdGetLangString(Me.Name, "Email", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("cstBirthday")
        gcCol.FieldName = "cstBirthday"
        gcCol.Caption = mdGetLangString(Me.Name, "Birthday", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("cstAddr1")
        gcCol.FieldName = "cstAddr1"
        gcCol.Caption = mdGetLangString(Me.Name, "Addr1", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("cstAddr2")
        gcCol.FieldName = "cstAddr2"
        gcCol.Caption = mdGetLangString(Me.Name, "Addr2", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("cstAddr3")
        gcCol.FieldName = "cstAddr3"
        gcCol.Caption = mdGetLangString(Me.Name, "Addr3", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("cstAddr4")
        gcCol.FieldName = "cstAddr4"
        gcCol.Caption = mdGetLangString(Me.Name, "Addr4", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("cstAddr5")
        gcCol.FieldName = "cstAddr5"
        gcCol.Caption = mdGetLangString(Me.Name, "Addr5", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("cstAddr6")
        gcCol.FieldName = "cstAddr6"
        gcCol.Caption = mdGetLangString(Me.Name, "Addr6", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("cstAddr7")
        gcCol.FieldName = "cstAddr7"
        gcCol.Caption = mdGetLangString(Me.Name, "Addr7", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("cstMale")
        gcCol.FieldName = "cstMale"
        gcCol.Caption = mdGetLangString(Me.Name, "Gender", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("cstCitizen")
        gcCol.FieldName = "cstCitizen"
        gcCol.Caption = mdGetLangString(Me.Name, "Citizen", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("cstRace")
        gcCol.FieldName = "cstRace"
        gcCol.Caption = mdGetLangString(Me.Name, "Race", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("cstExpiredDate")
        gcCol.FieldName = "cstExpiredDate"
        gcCol.Caption = mdGetLangString(Me.Name, "ExpiredDate", "")
        ' Expiry uses the shared short date-time format string, while LastActiveDate below uses a
        ' fixed day/month/year hour:minute pattern.
        gcCol.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        gcCol.DisplayFormat.FormatString = gszDateTimeShortFormat
        gcCol.Visible = True
        gcCol = gvList.Columns.AddField("LastActiveDate")
        gcCol.FieldName = "LastActiveDate"
        gcCol.Caption = mdGetLangString(Me.Name, "LastActiveDate", "")
        gcCol.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        gcCol.DisplayFormat.FormatString = "dd/MM/yyyy HH:mm"
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("BonusAmt")
        gcCol.FieldName = "BonusAmt"
        gcCol.Caption = mdGetLangString(Me.Name, "BonusAmt", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("Deposit")
        gcCol.FieldName = "Deposit"
        gcCol.Caption = mdGetLangString(Me.Name, "Deposit", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("Spend")
        gcCol.FieldName = "Spend"
        gcCol.Caption = mdGetLangString(Me.Name, "Spend", "")
        gcCol.Visible = True

        gcCol = gvList.Columns.AddField("Balance")
        gcCol.FieldName = "Balance"
        gcCol.Caption = mdGetLangString(Me.Name, "Balance", "")
        gcCol.Visible = True

        ' The helper receives the grid, the form name, "TDummy", an empty string and the
        ' connection string chosen in Load.
        _gcClass = New clsGcClass(gcList, Me.Name, "TDummy", "", _szConString)
        ' These columns were all added just above, so each lookup finds its column and attaches a
        ' currency sum footer with two decimals.
        If gvList.Columns.ColumnByFieldName("BonusAmt") IsNot Nothing Then
            gvList.Columns("BonusAmt").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "BonusAmt", "{0:c2}")
        End If
        If gvList.Columns.ColumnByFieldName("Deposit") IsNot Nothing Then
            gvList.Columns("Deposit").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "Deposit", "{0:c2}")
        End If
        If gvList.Columns.ColumnByFieldName("Spend") IsNot Nothing Then
            gvList.Columns("Spend").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "Spend", "{0:c2}")
        End If
        If gvList.Columns.ColumnByFieldName("Balance") IsNot Nothing Then
            gvList.Columns("Balance").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "Balance", "{0:c2}")
        End If
        ' Restoring after the columns and summaries exist lets the saved layout apply to them.
        ' ColumnAutoWidth is set afterwards, so it overrides any saved value.
        Call gvList.RestoreLayoutFromRegistry(LAYOUT_KEY)
        gvList.OptionsView.ColumnAutoWidth = False
    End Sub
    Private Sub InitVal()
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"
        ' Gives the last day of the current month. Day 1, plus one month, minus one day lands on
        ' day 30 in a 30-day month.
        dpTo.Value = DateSerial(Now.Year, Now.Month, 1).AddMonths(1).AddDays(-1)
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        ' Hiding the text editor means the combo's text can only be one of the five listed
        ' formats, which btExport_Click compares exactly.
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
    End Sub


    ''' <summary>
    ''' Runs the balance query and refills _dtList. Any load failure is logged and reported, and the
    ''' table is left empty.
    ''' </summary>
    Private Sub DoSch_TransAll()
        Dim xx As Xml.Linq.XElement
        ' Placeholder {0} receives the member filter on TCst and {1} extends the payment WHERE.
        ' The LEFT JOIN keeps members without qualifying payments, whose amounts become 0 through
        ' ISNULL and whose LastActiveDate stays null. As a worked case, a deposit of 110 with
        ' actual 100 and pay 40 gives bonus 10, deposit 110, spend 40 and balance 70. cstMale 0
        ' reads MALE, and any other value, including null, reads FEMALE.
        xx = <a><![CDATA[
SELECT  TCst.cstid, cstActive, cstDispName, cstCardNum, cstIC, cstTel, cstSMS, cstEmail, cstBirthday, cstAddr1, cstAddr2, cstAddr3, cstAddr4, cstAddr5, cstAddr6, cstAddr7, (CASE WHEN cstMale=0 THEN 'MALE' ELSE 'FEMALE' END) as cstMale,
        cstCitizen, cstRace, cstExpiredDate,
        ISNULL(cstpymBonusAmt,0) as BonusAmt, ISNULL(cstpymDeposit,0) as Deposit, ISNULL(cstpymSpend,0) as Spend, ISNULL(cstpymBalance,0) as Balance, LastActiveDate
FROM    TCst LEFT JOIN 
        (
            SELECT  cstid, SUM(cstpymDeposit-cstpymDepositActual) as cstpymBonusAmt, SUM(cstpymDeposit) as cstpymDeposit, SUM(cstpymPay) as cstpymSpend, SUM(cstpymDeposit-cstpymPay) as cstpymBalance, MAX(cstpymCreateDate) as LastActiveDate
            FROM    TCstPym
            WHERE   cstpymDocStr is not null {1}
            GROUP BY cstid
        ) as CstPym ON TCst.cstid=CstPym.cstid
{0}
     ]]></a>
        Dim szSQL, szCon, szOrderBy, szConGrp As String
        ' The branch filter is always present here, so the AND below is always added when a search
        ' text is given.
        szCon = String.Format("WHERE bchid={0} AND cstCardNum<>''", gnBchid)
        If Not String.IsNullOrEmpty(txtMemberID.Text) Then
            Dim szCardNum As String
            szCardNum = mdSQLMakeSearchString(txtMemberID.Text.Trim)
            If szCon <> "" Then
                szCon = szCon & " AND "
            End If
            ' The same processed search text is matched against both the card number and the
            ' display name, as Unicode literals.
            szCon = szCon & "(cstCardNum like N'" & szCardNum & "' OR cstDispName like N'" & szCardNum & "') "
        End If
        ' The cutoff is exclusive: only payments created strictly before the time returned by
        ' clsCommon.GetDayShiftedTime for the picked date count.
        szConGrp = " AND cstpymCreateDate<" & mdSQLDateTime(clsCommon.GetDayShiftedTime(dpTo.Value, False), True)
        Dim ParaHash As New Hashtable
        Dim _paraList As New List(Of String)

        ' The SQL text contains no other braces, so String.Format only replaces the two
        ' placeholders.
        szSQL = String.Format(xx.Value, szCon, szConGrp)
        Call mdUtil.mdWait(True)

        ' The table is cleared before filling, so a failed load leaves an empty grid instead of
        ' the previous results.
        _dtList.Clear()
        Dim bLoaded As Boolean = False
        ' The flag records whether FillData finished. Exceptions are logged and not rethrown, so
        ' the wait cursor is always turned off below.
        Using myConn1 As New clsSQLConn(_szConString)
            Try
                myConn1.FillData(szSQL, _dtList, Nothing)
                bLoaded = True
            Catch ex As Exception
                clsCommon.LogException("frmTopup_Balance - DoSch_TransAll", ex, "")
            End Try
        End Using
        If bLoaded Then
            Call LVRefreshHeader()

            ' The grid is bound only on the first successful load. Later searches refill the same
            ' DataTable, which the existing binding already shows.
            If gcList.DataSource Is Nothing Then
                gcList.DataSource = _dtList
            End If
        End If

        Call mdUtil.mdWait(False)
        ' The message appears after the wait state ends, so it is not shown under a busy cursor.
        If Not bLoaded Then
            MsgBox(mdGetLangString(Me.Name, "LoadFailed", "Failed to load member balance"), MsgBoxStyle.Exclamation)
        End If

    End Sub

    Private Sub LVRefreshHeader()

    End Sub

    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        Call DoSch_TransAll()
    End Sub

    ''' <summary>
    ''' Exports through the grid control rather than the DataTable. The five branches differ only in
    ''' filter, extension and export call. Nothing happens when there are no rows, the combo text
    ''' matches no branch, or the save dialog is cancelled.
    ''' </summary>
    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        If _dtList.Rows.Count = 0 Then Exit Sub
        Dim lngResult As MsgBoxResult
        Dim saveFile As New SaveFileDialog
        If cbExport.Text = "CSV" Then
            saveFile.RestoreDirectory = False
            saveFile.DefaultExt = "*.csv"
            saveFile.Filter = "CSV File|*.csv"
            ' The save dialog is owned by this form's owner, not by the form itself.
            lngResult = saveFile.ShowDialog(Me.Owner)
            If lngResult = DialogResult.Cancel Then
                Exit Sub
            End If

            Dim lvExportFile As String = saveFile.FileName

            gcList.ExportToCsv(lvExportFile)
        ElseIf cbExport.Text = "PDF" Then
            saveFile.RestoreDirectory = False
            saveFile.DefaultExt = "*.PDF"
            saveFile.Filter = "PDF File|*.PDF"
            lngResult = saveFile.ShowDialog(Me.Owner)
            If lngResult = DialogResult.Cancel Then
                Exit Sub
            End If

            Dim lvExportFile As String = saveFile.FileName
            gcList.ExportToPdf(lvExportFile)
        ElseIf cbExport.Text = "Text" Then
            saveFile.RestoreDirectory = False
            saveFile.DefaultExt = "*.TXT"
            saveFile.Filter = "TXT File|*.TXT"
            lngResult = saveFile.ShowDialog(Me.Owner)
            If lngResult = DialogResult.Cancel Then
                Exit Sub
            End If

            Dim lvExportFile As String = saveFile.FileName

            gcList.ExportToText(lvExportFile)
        ElseIf cbExport.Text = "XLS" Then
            saveFile.RestoreDirectory = False
            saveFile.DefaultExt = "*.XLS"
            saveFile.Filter = "XLS File|*.XLS"
            lngResult = saveFile.ShowDialog(Me.Owner)
            If lngResult = DialogResult.Cancel Then
                Exit Sub
            End If

            Dim lvExportFile As String = saveFile.FileName

            gcList.ExportToXls(lvExportFile)
        ElseIf cbExport.Text = "XLSX" Then
            saveFile.RestoreDirectory = False
            saveFile.DefaultExt = "*.XLSX"
            saveFile.Filter = "XLSX File|*.XLSX"
            lngResult = saveFile.ShowDialog(Me.Owner)
            If lngResult = DialogResult.Cancel Then
                Exit Sub
            End If

            Dim lvExportFile As String = saveFile.FileName

            gcList.ExportToXlsx(lvExportFile)
        End If
    End Sub

End Class
