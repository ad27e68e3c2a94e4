Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports DevExpress.Utils
Imports DevExpress.Data

Public Class frmC2B_IbBalanceList
    ''' <summary>
    ''' Holds the search result that feeds both the grid and the reports; InitList creates its nine
    ''' typed columns, and DoSch_TransAll clears and refills it in place.
    ''' </summary>
    Private _dtList As DataTable
    ''' <summary>
    ''' Created in InitList once the grid columns exist; disposed and set to Nothing when the form
    ''' closes.
    ''' </summary>
    Private _gcClass As clsGcClass
    Private _szConString As String

    Private Sub frmC2B_IbBalanceList_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The Nothing check keeps Dispose from being called on a helper that was never built or
        ' was already released.
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    Private Sub frmC2B_IbBalanceList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        InitList()
        ' Each button is shown only if the user's report-level bit mask contains that flag; a
        ' nonzero And result converts to True, and zero hides the control.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport)
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport)
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)

    End Sub


    ''' <summary>
    ''' Builds the DataSet that report designer and print preview bind to: company data plus login
    ''' info, a copy of the current list, and a one-row ReportInfo table with titles.
    ''' </summary>
    Private Function ReportDataSet() As DataSet

        Dim ds As New DataSet
        Dim dt As DataTable
        Dim dr As DataRow


        ' Single quotes in the user name are doubled so it stays one SQL string literal, e.g.
        ' O'Neil becomes 'O''Neil'; GETDATE() gives the server time for the report header.
        mdSQLFillData("" & _
                      " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbCrLf, ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"

        ' The report gets a copy of the rows and columns, so later searches that refill _dtList do
        ' not change a report that is already open.
        ds.Tables.Add(_dtList.Copy)
        ds.Tables(1).TableName = "ItemCustPointBalanceList"

        '-------prepare dataset table reportinfo
        ds.Tables.Add("ReportInfo")
        With ds.Tables("ReportInfo")
            .Columns.Add("SummaryReportName")
            .Columns.Add("DetailReportName")
            .Columns.Add("SearchingDate")            '-------set report info
        End With
        ' ReportInfo has exactly one row; the SearchingDate text ends with today's date, e.g. "…
        ' As At 05/03/2024".
        dr = ds.Tables("ReportInfo").NewRow
        dr("SummaryReportName") = "Investor Bonus Balance Report"
        dr("DetailReportName") = "Investor Bonus Balance Report"
        dr("SearchingDate") = "Investor Bonus Balance Report As At " & Format(Now, "dd/MM/yyyy")

        ds.Tables("ReportInfo").Rows.Add(dr)

        Return ds
    End Function


    Private Sub btReportDesign_Click(sender As Object, e As EventArgs) Handles btReportDesign.Click
        '-------no report if there is no column in report template
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)

            Exit Sub
        End If


        Dim RptD As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptInvestorBonusBalanceList, 0)
        ' Design runs only if the user picks or confirms a stored template of this report type in
        ' the selection dialog.
        If RptD.SelectReportid(dlgRptSelect.enumAction.Design) Then
            RptD.Run(ReportDataSet)
        End If

    End Sub


    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        '-------no report if there is no column in report template
        If _dtList.Columns.Count = 0 Then

            MsgBox(mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)



            Exit Sub
        End If


        Dim RptD As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptInvestorBonusBalanceList, 0)
        If RptD.SelectReportid(dlgRptSelect.enumAction.Print) Then

            ' The loaded template gets a freshly built DataSet each time, so the preview shows the
            ' latest search result.
            Dim rpt As DevExpress.XtraReports.UI.XtraReport = RptD.LoadRpt
            rpt.DataSource = ReportDataSet()
            rpt.ShowPreview()

        End If

    End Sub

    Private Sub btReportManage_Click(sender As Object, e As EventArgs) Handles btReportManage.Click
        Dim ds As dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptInvestorBonusBalanceList)

        ' The manage dialog opens only when at least one stored template of this type exists;
        ' otherwise the click does nothing.
        If ds.Tables("TXmlSto").Rows.Count > 0 Then
            Dim dlg As New dlgRptSelect
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptInvestorBonusBalanceList
            dlg._dsXmlSto = ds
            dlg._Action = dlgRptSelect.enumAction.Manage
            dlg.ShowDialog(Me)
        End If

    End Sub

    ''' <summary>
    ''' Defines the data columns, then the visible grid columns, then the helper and the footer
    ''' sums; Credit and Debit are data columns with no grid column of their own here.
    ''' </summary>
    Public Sub InitList()
        _dtList = New DataTable

        ' These column names must match the aliases in the search SQL, because the fill maps
        ' result columns to table columns by name.
        _dtList.Columns.Add("LastActiveDate", Type.GetType("System.DateTime"))
        _dtList.Columns.Add("bchinfoName", Type.GetType("System.String"))
        _dtList.Columns.Add("cstid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("cstName", Type.GetType("System.String"))
        _dtList.Columns.Add("cstTel", Type.GetType("System.String"))
        _dtList.Columns.Add("cstCardNum", Type.GetType("System.String"))
        _dtList.Columns.Add("Credit", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("Debit", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("Balance", Type.GetType("System.Decimal"))


        '-------date
        Dim gcTransDateTime = gvList.Columns.AddField("LastActiveDate")
        With gcTransDateTime
            .FieldName = "LastActiveDate"
            .Caption = "Last Active Date"
            .DisplayFormat.FormatType = FormatType.Custom
            ' Uses the shared date-time short format so dates match the rest of the application.
            .DisplayFormat.FormatString = gszDateTimeShortFormat
            .Visible = True
        End With


        '=========== FOR report
        '-------ID
        Dim gcID = gvList.Columns.AddField("cstid")
        With gcID
            .FieldName = "cstid"
            .Caption = "Customer ID"
            ' Hidden in the grid but kept as a column so the report and exports can still use it.
            .Visible = False
        End With

        Dim gcCompany = gvList.Columns.AddField("bchinfoName")
        With gcCompany
            .FieldName = "bchinfoName"
            .Caption = "Company"
            .Visible = True
        End With


        Dim gcName = gvList.Columns.AddField("cstName")
        With gcName
            .FieldName = "cstName"
            .Caption = "Customer Name"
            .Visible = True
        End With

        Dim gcTel = gvList.Columns.AddField("cstTel")
        With gcTel
            .FieldName = "cstTel"
            .Caption = "Tel No"
            .Visible = True
        End With

        Dim gcCardNum = gvList.Columns.AddField("cstCardNum")
        With gcCardNum
            .FieldName = "cstCardNum"
            .Caption = "Card Num"
            .Visible = True
        End With

        Dim gcBalance = gvList.Columns.AddField("Balance")
        With gcBalance
            .FieldName = "Balance"
            .Caption = "Balance"
            .DisplayFormat.FormatType = FormatType.Custom
            ' Shows currency with two decimals in the current culture, e.g. 1234.5 shows as
            ' $1,234.50 under en-US.
            .DisplayFormat.FormatString = "{0:c2}"
            .Visible = True
        End With


        _gcClass = New clsGcClass(gcList, Me.Name, "TDummy", "", _szConString)

        ' A footer sum is added only if a grid column with that field name exists at this point;
        ' in the code shown, only Balance was added above.
        If gvList.Columns.ColumnByFieldName("Credit") IsNot Nothing Then
            gvList.Columns("Credit").Summary.Add(SummaryItemType.Sum, "Credit", "{0:c2}")
        End If
        If gvList.Columns.ColumnByFieldName("Debit") IsNot Nothing Then
            gvList.Columns("Debit").Summary.Add(SummaryItemType.Sum, "Debit", "{0:c2}")
        End If
        If gvList.Columns.ColumnByFieldName("Balance") IsNot Nothing Then
            gvList.Columns("Balance").Summary.Add(SummaryItemType.Sum, "Balance", "{0:c2}")
        End If


        ' Export choices are added here; calling InitList again would add them again.
        InitVal()

    End Sub

    Private Sub InitVal()
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")

        ' Hiding the text editor makes the combo a pick-only list, so cbExport.Text is always one
        ' of the values the export handler checks, or empty.
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
    End Sub


    Private Sub DoSch_TransAll()

        ' The CDATA XML literal holds the multi-line SQL; .Value returns the plain text with {0}
        ' left as the filter slot.
        Dim xmlSchemaCreateColl As New XElement("a")         '-------use "a" as dummy
        xmlSchemaCreateColl.Add(<![CDATA[

SELECT  cstid, cstName, cstTel, cstCardNum, bchinfoName,
        SUM([ibtrnDebit]) as Debit, SUM([ibtrnCredit]) as Credit, SUM([ibtrnDebit])-SUM([ibtrnCredit]) as Balance, MAX(ibtrnCreateDate) as 'LastActiveDate'
FROM    VIbTrn
{0}
GROUP BY cstid, cstName, cstTel, cstCardNum, bchinfoName
ORDER BY cstName, bchinfoName


     ]]>)


        '--------------------------------------
        Dim Str As String = xmlSchemaCreateColl.Value
        ' Stays empty when no member text is typed, so {0} becomes nothing and every customer is
        ' returned.
        Dim Sch As String = ""

        If txtMemberID.Text <> "" Then
            Dim MImSQL As String = mdSQLMakeSearchString(txtMemberID.Text)

            ' The typed text is matched against both card number and customer name; both
            ' comparisons use N'' Unicode literals.
            Sch = Sch & " (cstCardNum like N'" & MImSQL & "' or cstName like N'" & MImSQL & "') "
        End If

        If Sch <> "" Then
            Sch = "WHERE " & Sch
        End If

        ' Fills {0} with the WHERE clause or an empty string; Balance is total debit minus total
        ' credit, e.g. debit 150 and credit 40 give 110.
        Dim SQLCommand As String = String.Format(Str, Sch)


        '-------data fill
        mdWait(True)
        ' Clearing and refilling the same table keeps the grid's binding valid, so the grid shows
        ' new rows without being rebound.
        _dtList.Clear()
        mdSQLFillData(SQLCommand, _dtList, False, Nothing)

        LVRefreshHeader()


        ' The DataSource is set only on the first search; later searches reuse the binding.
        If gcList.DataSource Is Nothing Then
            gcList.DataSource = _dtList
        End If

        ' Turns off the wait display turned on before the fill.
        mdWait(False)


    End Sub


    Private Sub LVRefreshHeader()

    End Sub

    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        DoSch_TransAll()

    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        Dim sfdExport As New SaveFileDialog
        ' Nothing is exported when the last search returned no rows; an empty or unmatched format
        ' choice also falls through with no dialog.
        If _dtList.Rows.Count <> 0 Then

            If cbExport.Text = "CSV" Then
                sfdExport.RestoreDirectory = False
                sfdExport.DefaultExt = "*.csv"
                sfdExport.Filter = "CSV File|*.csv"

                ' The dialog is owned by this form's owner; Cancel skips the export and any other
                ' result writes the grid, with its current layout, to the chosen path.
                If sfdExport.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                    Dim exportFilePath As String = sfdExport.FileName
                    gcList.ExportToCsv(exportFilePath)
                End If

            ElseIf cbExport.Text = "PDF" Then
                sfdExport.RestoreDirectory = False
                sfdExport.DefaultExt = "*.PDF"
                sfdExport.Filter = "PDF File|*.PDF"

                If sfdExport.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                    Dim exportFilePath As String = sfdExport.FileName
                    gcList.ExportToPdf(exportFilePath)
                End If

            ElseIf cbExport.Text = "Text" Then
                sfdExport.RestoreDirectory = False
                sfdExport.DefaultExt = "*.TXT"
                sfdExport.Filter = "TXT File|*.TXT"

                If sfdExport.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                    Dim exportFilePath As String = sfdExport.FileName
                    gcList.ExportToText(exportFilePath)
                End If

            ElseIf cbExport.Text = "XLS" Then
                sfdExport.RestoreDirectory = False
                sfdExport.DefaultExt = "*.XLS"
                sfdExport.Filter = "XLS File|*.XLS"

                If sfdExport.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                    Dim exportFilePath As String = sfdExport.FileName
                    gcList.ExportToXls(exportFilePath)
                End If

            ElseIf cbExport.Text = "XLSX" Then
                sfdExport.RestoreDirectory = False
                sfdExport.DefaultExt = "*.XLSX"
                sfdExport.Filter = "XLSX File|*.XLSX"

                If sfdExport.ShowDialog(Me.Owner) <> DialogResult.Cancel Then
                    Dim exportFilePath As String = sfdExport.FileName
                    gcList.ExportToXlsx(exportFilePath)
                End If
            End If
        End If
        ' Disposed on every path, including when no rows or no format matched.
        sfdExport.Dispose()
    End Sub

End Class
