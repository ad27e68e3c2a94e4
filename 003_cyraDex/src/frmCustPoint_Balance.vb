' Lists each member's point balance in a grid and passes that list to file exports and printed
' reports. InitList builds the typed table _dtList and the matching grid columns, adding Credit
' and Debit only in point mode, then restores the saved layout. The search button runs
' DoSch_TransAll, which builds an aggregate query from the same mode and refills _dtList; the grid
' is bound to that table only once. Export writes the grid in the chosen format, while the report
' buttons hand ReportDataSet a copy of _dtList plus company and header tables. Report controls are
' shown by the user's report-level bits, and the grid layout is saved when the form closes.
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraReports.UI

Public Class frmCustPoint_Balance

    ''' <summary>
    ''' Created once in InitList and reused by every search, so the grid's single binding to it
    ''' stays valid; its columns must match what the search query returns for the current point
    ''' mode.
    ''' </summary>
    Private _dtList As DataTable
    ''' <summary>
    ''' Built at the end of InitList, after the grid columns exist, and disposed when the form
    ''' closes.
    ''' </summary>
    Private _gcClass As clsGcClass
    Private _szConString As String

    ''' <summary>
    ''' Registry key shared by RestoreLayoutFromRegistry in InitList and SaveLayoutToRegistry on
    ''' closing, so the column layout a user arranges carries over between sessions.
    ''' </summary>
    Private Const LAYOUT_KEY As String = "Fenleria\sirPos\1.0\Layout\frmCustPoint_Balance"

    Private Sub frmCustPoint_Balance_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
        ' Saves the layout after the helper is released; the saved columns are the ones InitList
        ' created for the point mode in force at that time.
        gvList.SaveLayoutToRegistry(LAYOUT_KEY)
    End Sub

    ''' <summary>
    ''' InitList must run here, before any search, because DoSch_TransAll fills _dtList and the grid
    ''' columns that InitList creates.
    ''' </summary>
    Private Sub frmCustPoint_Balance_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmCustPoint_Balance))

        InitList()

        ' Each control tests its own bit of glUsrRptLevel. A level that holds only the export bit
        ' shows the export label, combo and button, and hides manage and design.
        btReportManage.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0)
        btReportDesign.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0)
        lbExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0)
        cbExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0)
        btExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0)
    End Sub

    ''' <summary>
    ''' Builds the data that report layouts bind to: the company table, a snapshot of the grid
    ''' table, and a one-row ReportInfo table. Designed reports refer to these table and column
    ''' names, so renaming any of them breaks existing layouts.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet

        ' Every company row also gets the database server's current time and the logged-on user
        ' name. Single quotes in the name are doubled so the name stays one string literal.
        mdSqlComm.mdSQLFillData("" &
                                " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbNewLine, ds, False, Nothing)

        ' Expects the fill to add exactly one table at index 0, so the table added next lands at
        ' index 1.
        ds.Tables(0).TableName = "TCompany"
        ' Copy takes both the columns and the rows, so later searches that clear _dtList do not
        ' change a report that is already built.
        ds.Tables.Add(_dtList.Copy())
        ds.Tables(1).TableName = "ItemCustPointBalanceList"

        ' ReportInfo holds the report titles and one "as at" line. It always has one row, dated on
        ' the local machine.
        ds.Tables.Add("ReportInfo")
        ds.Tables("ReportInfo").Columns.Add("SummaryReportName")
        ds.Tables("ReportInfo").Columns.Add("DetailReportName")
        ds.Tables("ReportInfo").Columns.Add("SearchingDate")

        Dim dr As DataRow
        dr = ds.Tables("ReportInfo").NewRow
        dr("SummaryReportName") = "Member Balance Report"
        dr("DetailReportName") = "Member Balance Report"
        ' Uses the local clock, not the server time in TCompany, and formats the date as
        ' day/month/four-digit year.
        dr("SearchingDate") = "Member Balance Report As At " & Format(Now, "dd/MM/yyyy")

        ds.Tables("ReportInfo").Rows.Add(dr)

        Return ds
    End Function

    Private Sub btReportDesign_Click(sender As Object, e As EventArgs) Handles btReportDesign.Click
        ' Checks for columns rather than rows, so a report can still be designed before any search
        ' has been run.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim oRptDes As clsRptDesigner = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptCustPointBalance, 0)
        If (oRptDes.SelectReportid(dlgRptSelect.enumAction.Design)) Then
            oRptDes.Run(ReportDataSet())
        End If
    End Sub
    ''' <summary>
    ''' Preview uses the same dataset as design, so a layout built in the designer prints against
    ''' the same tables.
    ''' </summary>
    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim oRptDes As clsRptDesigner = New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptCustPointBalance, 0)
        If (oRptDes.SelectReportid(dlgRptSelect.enumAction.Print)) Then
            ' The report definition comes from the stored entry chosen in SelectReportid; its data
            ' is bound only after loading.
            Dim rpt As DevExpress.XtraReports.UI.XtraReport = oRptDes.LoadRpt()
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview()
        End If
    End Sub

    ''' <summary>
    ''' Sends print jobs to the first installed printer, whatever the user's default printer is.
    ''' </summary>
    Private Sub printingSystem_StartPrint(sender As Object, e As DevExpress.XtraPrinting.PrintDocumentEventArgs)
        e.PrintDocument.PrinterSettings.PrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters(0)
    End Sub

    ''' <summary>
    ''' Opens the management dialog for stored member-balance reports.
    ''' </summary>
    Private Sub btReportManage_Click(sender As Object, e As EventArgs) Handles btReportManage.Click
        Dim dsXmlSto As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptCustPointBalance)
        ' The dialog opens only when at least one stored report of this type exists; otherwise the
        ' click does nothing.
        If dsXmlSto.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As dlgRptSelect = New dlgRptSelect
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptCustPointBalance
            dlg._dsXmlSto = dsXmlSto
            dlg._Action = dlgRptSelect.enumAction.Manage
            dlg.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' Sets up the table schema and the grid columns together, and both follow gnCustPointType.
    ''' Point mode adds Credit and Debit before Balance; the other mode has Balance only, which
    ''' matches the columns DoSch_TransAll selects in each mode.
    ''' </summary>
    Public Sub InitList()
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
        ' Credit and Debit are Int32, so the summed point values arrive as whole numbers.
        If (gnCustPointType = enumCustPointType.CustPointPoint) Then
            _dtList.Columns.Add("Credit", Type.GetType("System.Int32"))
            _dtList.Columns.Add("Debit", Type.GetType("System.Int32"))
        End If
        _dtList.Columns.Add("Balance", Type.GetType("System.Int32"))

        ' Each grid column's FieldName must match a _dtList column name for the grid to show its
        ' data.
        Dim clm As GridColumn
        clm = gvList.Columns.AddField("cstid")
        clm.FieldName = "cstid"
        clm.Caption = mdGetLangString(Me.Name, "CustomerID", "")
        clm.Visible = False

        clm = gvList.Columns.AddField("cstActive")
        clm.FieldName = "cstActive"
        clm.Caption = mdGetLangString(Me.Name, "Active", "")
        clm.Visible = True

        clm = gvList.Columns.AddField("cstDispName")
        clm.FieldName = "cstDispName"
        clm.Caption = mdGetLangString(Me.Name, "CustomerName", "")
        clm.Visible = True

        clm = gvList.Columns.AddField("cstCardNum")
        clm.FieldName = "cstCardNum"
        clm.Caption = mdGetLangString(Me.Name, "CardNum", "")
        clm.Visible = True

        clm = gvList.Columns.AddField("cstIC")
        clm.FieldName = "cstIC"
        clm.Caption = mdGetLangString(Me.Name, "IC", "")
        clm.Visible = True

        clm = gvList.Columns.AddField("cstTel")
        clm.FieldName = "cstTel"
        clm.Caption = mdGetLangString(Me.Name, "Tel", "")
        clm.Visible = True

        clm = gvList.Columns.AddField("cstSMS")
        clm.FieldName = "cstSMS"
        clm.Caption = mdGetLangString(Me.Name, "SMS", "")
        clm.Visible = True

        clm = gvList.Columns.AddField("cstEmail")
        clm.FieldName = "cstEmail"
        clm.Caption = mdGetLangString(Me.Name, "Email", "")
        clm.Visible = True

        clm = gvList.Columns.AddField("cstBirthday")
        clm.FieldName = "cstBirthday"
        clm.Caption = mdGetLangString(Me.Name, "Birthday", "")
        clm.Visible = True

        clm = gvList.Columns.AddField("cstAddr1")
        clm.FieldName = "cstAddr1"
        clm.Caption = mdGetLangString(Me.Name, "Addr1", "")
        clm.Visible = True

        clm = gvList.Columns.AddField("cstAddr2")
        clm.FieldName = "cstAddr2"
        clm.Caption = mdGetLangString(Me.Name, "Addr2", "")
        clm.Visible = True

        clm = gvList.Columns.AddField("cstAddr3")
        clm.FieldName = "cstAddr3"
        clm.Caption = mdGetLangString(Me.Name, "Addr3", "")
        clm.Visible = True

        clm = gvList.Columns.AddField("cstAddr4")
        clm.FieldName = "cstAddr4"
        clm.Caption = mdGetLangString(Me.Name, "Addr4", "")
        clm.Visible = True

        clm = gvList.Columns.AddField("cstAddr5")
        clm.FieldName = "cstAddr5"
        clm.Caption = mdGetLangString(Me.Name, "Addr5", "")
        clm.Visible = True

        clm = gvList.Columns.AddField("cstAddr6")
        clm.FieldName = "cstAddr6"
        clm.Caption = mdGetLangString(Me.Name, "Addr6", "")
        clm.Visible = True

        clm = gvList.Columns.AddField("cstAddr7")
        clm.FieldName = "cstAddr7"
        clm.Caption = mdGetLangString(Me.Name, "Addr7", "")
        clm.Visible = True

        clm = gvList.Columns.AddField("cstMale")
        clm.FieldName = "cstMale"
        clm.Caption = mdGetLangString(Me.Name, "Gender", "")
        clm.Visible = True

        clm = gvList.Columns.AddField("cstCitizen")
        clm.FieldName = "cstCitizen"
        clm.Caption = mdGetLangString(Me.Name, "Citizen", "")
        clm.Visible = True

        clm = gvList.Columns.AddField("cstRace")
        clm.FieldName = "cstRace"
        clm.Caption = mdGetLangString(Me.Name, "Race", "")
        clm.Visible = True

        clm = gvList.Columns.AddField("cstExpiredDate")
        clm.FieldName = "cstExpiredDate"
        clm.Caption = mdGetLangString(Me.Name, "ExpiredDate", "")
        ' Both date columns use the shared short date-time format. The other date column,
        ' birthday, keeps the grid's default display.
        clm.DisplayFormat.FormatType = FormatType.Custom
        clm.DisplayFormat.FormatString = gszDateTimeShortFormat
        clm.Visible = True

        clm = gvList.Columns.AddField("LastActiveDate")
        clm.FieldName = "LastActiveDate"
        clm.Caption = mdGetLangString(Me.Name, "LastActiveDate", "")
        clm.DisplayFormat.FormatType = FormatType.Custom
        clm.DisplayFormat.FormatString = gszDateTimeShortFormat
        clm.Visible = True

        If (gnCustPointType = enumCustPointType.CustPointPoint) Then
            clm = gvList.Columns.AddField("Credit")
            clm.FieldName = "Credit"
            clm.Caption = mdGetLangString(Me.Name, "Credit(-)", "")
            ' These columns are hidden when the key code equals the value tested here. The same
            ' test in DoSch_TransAll also leaves some point types out of every total.
            clm.Visible = If(clsKeyCode.GetKeyCode = "BkJ8", False, True)

            clm = gvList.Columns.AddField("Debit")
            clm.FieldName = "Debit"
            clm.Caption = mdGetLangString(Me.Name, "Debit(+)", "")
            clm.Visible = If(clsKeyCode.GetKeyCode = "BkJ8", False, True)
        End If

        clm = gvList.Columns.AddField("Balance")
        clm.FieldName = "Balance"
        clm.Caption = mdGetLangString(Me.Name, "Balance", "")
        clm.Visible = True

        _gcClass = New clsGcClass(gcList, Me.Name, "TDummy", "", _szConString)
        ' Footer sums are added only for columns that exist, so in balance-only mode just Balance
        ' gets a total. The format "{0:0}" shows no decimals, so 1250 displays as 1250.
        If (gvList.Columns.ColumnByFieldName("Credit") IsNot Nothing) Then
            gvList.Columns("Credit").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "Credit", "{0:0}")
        End If
        If (gvList.Columns.ColumnByFieldName("Debit") IsNot Nothing) Then
            gvList.Columns("Debit").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "Debit", "{0:0}")
        End If
        If (gvList.Columns.ColumnByFieldName("Balance") IsNot Nothing) Then
            gvList.Columns("Balance").Summary.Add(DevExpress.Data.SummaryItemType.Sum, "Balance", "{0:0}")
        End If
        ' Restored after all columns and summaries exist, so a saved layout can reorder or hide
        ' them. A layout saved under the other point mode may mention Credit or Debit columns that
        ' do not exist now.
        gvList.RestoreLayoutFromRegistry(LAYOUT_KEY)
        ' Turned off after the restore so that it overrides the saved setting; columns keep their
        ' own widths and the grid scrolls sideways.
        gvList.OptionsView.ColumnAutoWidth = False
        InitVal()
    End Sub

    ''' <summary>
    ''' These item strings are matched exactly in btExport_Click, so adding or renaming one needs
    ''' the same change there.
    ''' </summary>
    Private Sub InitVal()
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        ' Hiding the text editor lets the user pick only from the list, so the value is always one
        ' of the five strings.
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
    End Sub

    ''' <summary>
    ''' Builds one SQL statement from an XML-literal template, fills _dtList with it from a local or
    ''' cloud source, and binds the grid. In the template, {0} is the outer WHERE on TCst and {1} is
    ''' an optional WHERE inside the TCstPoint aggregate.
    ''' </summary>
    Private Sub DoSch_TransAll()
        Dim szSQL As String
        Dim szWhere As String = ""
        Dim szSubWhere As String = ""
        If (gnCustPointType = enumCustPointType.CustPointPoint) Then
            ' Per customer, Balance is SUM(Debit - Credit): debits of 100 and 50 with a credit of
            ' 30 give a balance of 120. Because of the LEFT JOIN, customers with no point rows
            ' still appear, with 0 totals and a null last active date. A cstMale of 0 gives MALE;
            ' any other value, including NULL, gives FEMALE.
            Dim xe = <a><![CDATA[
SELECT  TCst.cstid, cstActive, cstDispName, cstCardNum, cstIC, cstTel, cstSMS, cstEmail, cstBirthday, cstAddr1, cstAddr2, cstAddr3, cstAddr4, cstAddr5, cstAddr6, cstAddr7, (CASE WHEN cstMale=0 THEN 'MALE' ELSE 'FEMALE' END) as cstMale,
        cstCitizen, cstRace, cstExpiredDate,
        ISNULL(cstpointCredit,0) as Credit, ISNULL(cstpointDebit,0) as Debit, ISNULL(cstpointBalance,0) as Balance, lastActiveDate
FROM    TCst LEFT JOIN 
        (
            SELECT  cstid, SUM(cstpointDebit) as cstpointDebit, SUM(cstpointCredit) as cstpointCredit, SUM(cstpointDebit-cstpointCredit) as cstpointBalance, MAX(cstpointCreateDate) as lastActiveDate
            FROM    TCstPoint
            {1}
            GROUP BY cstid
        ) as CstPoint ON TCst.cstid=CstPoint.cstid
{0}
     ]]></a>
            szSQL = xe.Value
            ' Always restricts to the current branch and to customers that have a card number.
            szWhere = " WHERE bchid=" & gnBchid & " and cstCardNum<>''"
            ' One search text is tested against both card number and display name, after
            ' mdSQLMakeSearchString has prepared it for LIKE.
            If (txtMemberID.Text <> "") Then
                Dim szCardNum As String = mdSQLMakeSearchString(txtMemberID.Text)
                If (szWhere <> "") Then
                    szWhere &= " AND "
                End If
                szWhere &= "(cstCardNum like N'" & szCardNum & "' or cstDispName like N'" & szCardNum & "')"
            End If
            ' Under this key code, rows of point types 7, 8 and 9 are left out of the aggregate.
            ' They drop out of Credit, Debit, Balance and the last active date alike. A customer
            ' whose only rows are of these types ends up with 0 and a null date.
            If (clsKeyCode.GetKeyCode = "BkJ8") Then
                szSubWhere = "WHERE cstpointType NOT IN (7,8,9)"
            End If
            ' The placeholders are filled by String.Format, so any literal brace written into the
            ' template would have to be doubled.
            szSQL = String.Format(szSQL, szWhere, szSubWhere)
        Else
            ' In this mode only a stored per-row balance is summed, and no type filter applies.
            Dim xe = <a><![CDATA[
SELECT  TCst.cstid, cstActive, cstDispName, cstCardNum, cstIC, cstTel, cstSMS, cstEmail, cstBirthday, cstAddr1, cstAddr2, cstAddr3, cstAddr4, cstAddr5, cstAddr6, cstAddr7, (CASE WHEN cstMale=0 THEN 'MALE' ELSE 'FEMALE' END) as cstMale,
        cstCitizen, cstRace, cstExpiredDate,
        ISNULL(cstpointBalance,0) as Balance, lastActiveDate
FROM    TCst LEFT JOIN 
        (
            SELECT  cstid, SUM(cstpointBalance) as cstpointBalance, MAX(cstpointCreateDate) as lastActiveDate
            FROM    TCstPoint
            GROUP BY cstid
        ) as CstPoint ON TCst.cstid=CstPoint.cstid
{0}
     ]]></a>
            szSQL = xe.Value
            szWhere = " WHERE bchid=" & gnBchid & " and cstCardNum<>''"
            If (txtMemberID.Text <> "") Then
                Dim szCardNum As String = mdSQLMakeSearchString(txtMemberID.Text)
                If (szWhere <> "") Then
                    szWhere &= " AND "
                End If
                szWhere &= "(cstCardNum like N'" & szCardNum & "' or cstDispName like N'" & szCardNum & "') "
            End If
            szSQL = String.Format(szSQL, szWhere)
        End If

        ' The wait indicator stays on until the grid has been refilled and resized at the end of
        ' this method.
        mdUtil.mdWait(True)
        ' Clear removes only the rows, so the typed columns from InitList stay in place to receive
        ' the query result.
        _dtList.Clear()
        ' Chooses the source. Member sync or a branch id other than 0 and 9999 reads from the
        ' cloud. Branch 0 reads from the cloud only when a sync merchant code is set, and
        ' otherwise locally. Branch 9999 reads locally.
        If mdUseSyncMember() Then

            mdSqlComm.mdSQLFillDataByCloud(szSQL, _dtList, Nothing)
        ElseIf gnBchid = 0 Then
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
        LVRefreshHeader()
        ' Binds only on the first search. Later searches refill the same table object, and the
        ' grid shows the new rows.
        If (gcList.DataSource Is Nothing) Then
            gcList.DataSource = _dtList
        End If
        ' Widths are fitted to the new data after each search, because auto width is turned off.
        gvList.BestFitColumns()
        mdUtil.mdWait(False)
    End Sub

    Private Sub LVRefreshHeader()
    End Sub

    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        DoSch_TransAll()
    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        ' Does nothing until a search has returned rows.
        If _dtList.Rows.Count = 0 Then
            Exit Sub
        End If
        Dim saveFile As SaveFileDialog = New SaveFileDialog
        ' Each branch exports the grid, not _dtList, so the file shows the grid as it is on
        ' screen. A cancelled save dialog writes nothing.
        If (cbExport.Text = "CSV") Then
            saveFile.RestoreDirectory = False
            saveFile.DefaultExt = "*.csv"
            saveFile.Filter = "CSV File|*.csv"
            If saveFile.ShowDialog(Owner) <> DialogResult.Cancel Then
                Dim szFilename As String = saveFile.FileName
                gcList.ExportToCsv(szFilename)
            End If
        ElseIf (cbExport.Text = "PDF") Then
            saveFile.RestoreDirectory = False
            saveFile.DefaultExt = "*.PDF"
            saveFile.Filter = "PDF File|*.PDF"
            If saveFile.ShowDialog(Owner) <> DialogResult.Cancel Then
                Dim szFilename As String = saveFile.FileName
                gcList.ExportToPdf(szFilename)
            End If
        ElseIf (cbExport.Text = "Text") Then
            saveFile.RestoreDirectory = False
            saveFile.DefaultExt = "*.TXT"
            saveFile.Filter = "TXT File|*.TXT"
            If saveFile.ShowDialog(Owner) <> DialogResult.Cancel Then
                Dim szFilename As String = saveFile.FileName
                gcList.ExportToText(szFilename)
            End If
        ElseIf (cbExport.Text = "XLS") Then
            saveFile.RestoreDirectory = False
            saveFile.DefaultExt = "*.XLS"
            saveFile.Filter = "XLS File|*.XLS"
            If saveFile.ShowDialog(Owner) <> DialogResult.Cancel Then
                Dim szFilename As String = saveFile.FileName
                gcList.ExportToXls(szFilename)
            End If
        ElseIf (cbExport.Text = "XLSX") Then
            saveFile.RestoreDirectory = False
            saveFile.DefaultExt = "*.XLSX"
            saveFile.Filter = "XLSX File|*.XLSX"
            If saveFile.ShowDialog(Owner) <> DialogResult.Cancel Then
                Dim szFilename As String = saveFile.FileName
                gcList.ExportToXlsx(szFilename)
            End If
        End If
    End Sub

End Class
