' Lists the merchant's paid, open orders whose schedule date falls in a chosen range, in a grid,
' and feeds the same rows to report printing, report design and file export. Load builds the empty
' _dtList schema and grid columns first, then the filter defaults, so every later handler can rely
' on _dtList existing. A search refills that one table in place, converts its codes and times for
' display, and binds it to the grid on the first run only. The report and export handlers then
' read _dtList or the grid, so they show whatever the last search left.
Imports System.Drawing.Printing
Imports System.IO
Imports DevExpress.XtraReports.UI

Public Class frmEOrder_OrderListing
    ''' <summary>
    ''' Holds the searched rows; its columns are fixed by InitList and the grid, reports and export
    ''' all read this same instance.
    ''' </summary>
    Private _dtList As DataTable
    ''' <summary>
    ''' Disposed and cleared on closing if it was set.
    ''' </summary>
    Private _gcClass As clsGcClass = Nothing

    ''' <summary>
    ''' The Nothing check lets closing run safely when the object was never created.
    ''' </summary>
    Private Sub frmEOrder_OrderListing_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If _gcClass IsNot Nothing Then
            _gcClass.Dispose()
            _gcClass = Nothing
        End If
    End Sub

    ''' <summary>
    ''' InitList must run before InitVal and before any button handler, because those all read
    ''' _dtList.
    ''' </summary>
    Private Sub frmEOrder_OrderListing_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call mdEventLogging(Me, True)
        Call InitList()
        Call InitVal()

        ' Each report and export control is shown only when its flag bit is set in glUsrRptLevel;
        ' a level of zero hides all five.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport) <> 0
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0
    End Sub
    ''' <summary>
    ''' Builds the report data as three tables, renamed so the report can refer to fixed names:
    ''' company data, a copy of the listing and one row of titles.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As New DataSet
        ' The logged-on user name is inserted as a literal with each single quote doubled, so a
        ' name such as O'Neil stays one SQL string.
        mdSQLFillData("" &
                      " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbNewLine,
                      ds, False, Nothing)
        ' Assumes the company query is the first result, at index zero.
        ds.Tables(0).TableName = "TCompany"
        ' Copy gives the report its own table, so changes made while reporting do not reach the
        ' grid's bound table.
        ds.Tables.Add(_dtList.Copy)
        ds.Tables(1).TableName = "ItemTransactionList"

        ds.Tables.Add("ReportInfo")
        ds.Tables("ReportInfo").Columns.Add("SummaryReportName")
        ds.Tables("ReportInfo").Columns.Add("DetailReportName")
        ds.Tables("ReportInfo").Columns.Add("SearchingDate")

        Dim dr2 As DataRow
        dr2 = ds.Tables("ReportInfo").NewRow

        dr2("SummaryReportName") = "Pre Order Listing"

        dr2("DetailReportName") = "Pre Order Listing"

        ' The range text always uses dd/MM/yyyy to match the pickers, e.g. "From Date 01/04/2024
        ' To 30/04/2024".
        dr2("SearchingDate") = "From Date " & Format(dpFrom.Value, "dd/MM/yyyy") & " To " & Format(dpTo.Value, "dd/MM/yyyy")
        ds.Tables("ReportInfo").Rows.Add(dr2)

        Return ds
    End Function
    Private Sub btReportDesign_Click(sender As Object, e As EventArgs) Handles btReportDesign.Click
        ' Design checks columns, not rows, so a layout can be designed before any search; InitList
        ' always adds columns, so this passes after Load.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemTodesign", "No Item to design"), vbExclamation)
            Exit Sub
        End If

        Dim rptClass As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeEorderOrderList, 0)

        ' False means the user picked no report or cancelled, so nothing is opened.
        If rptClass.SelectReportid(dlgRptSelect.enumAction.Design) = False Then Exit Sub ' No report

        rptClass.Run(ReportDataSet)
    End Sub
    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        ' Printing needs at least one row, unlike design.
        If _dtList.Rows.Count = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoItemToPrint", "No Item to Print"), vbExclamation)
            Exit Sub
        End If

        Dim rptClass As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeEorderOrderList, 0)
        Dim newRpt As DevExpress.XtraReports.UI.XtraReport

        If rptClass.SelectReportid(dlgRptSelect.enumAction.Print) = False Then Exit Sub

        ' The chosen layout is loaded, then given a fresh data set built from the current search
        ' and date pickers.
        newRpt = rptClass.LoadRpt()
        newRpt.DataSource = ReportDataSet()
        newRpt.ShowPreview()

    End Sub
    Private Sub btReportManage_Click(sender As Object, e As EventArgs) Handles btReportManage.Click
        Dim dsXmlSto As dsXmlSto

        ' When no stored report exists for this listing type, the manage dialog is not opened at
        ' all.
        dsXmlSto = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeEorderOrderList)
        If dsXmlSto.Tables("TXmlSto").Rows.Count <= 0 Then Exit Sub

        Dim dlgMgtRpt As New dlgRptSelect
        dlgMgtRpt._XmlStoType = clsXmlSto.enumXmlStoType.TypeEorderOrderList
        dlgMgtRpt._dsXmlSto = dsXmlSto
        dlgMgtRpt._Action = dlgRptSelect.enumAction.Manage
        dlgMgtRpt.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' Each grid column is bound by field name to the _dtList column of the same name, so renaming
    ''' either side breaks the binding.
    ''' </summary>
    Sub InitList()
        ' Group footers stay visible so the Sum summaries on quantity, service, tax and line
        ' amounts appear for every group.
        gvList.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        gvList.OptionsView.ColumnAutoWidth = False

        _dtList = New DataTable
        _dtList.Columns.Add("odrtrnhdrSchdDate", System.Type.GetType("System.DateTime"))
        _dtList.Columns.Add("odrtrnhdrRcpStr", System.Type.GetType("System.String"))
        ' The numeric schedule type is kept but hidden in the grid; LVRefreshHeader fills the text
        ' column beside it.
        _dtList.Columns.Add("odrtrnhdrSchdType", System.Type.GetType("System.Int32"))
        _dtList.Columns.Add("odrtrnhdrSchdTypeStr", System.Type.GetType("System.String"))
        _dtList.Columns.Add("odrtrnhdrName", System.Type.GetType("System.String"))
        _dtList.Columns.Add("odrtrnhdrEmail", System.Type.GetType("System.String"))
        _dtList.Columns.Add("odrtrnhdrPhoneNo", System.Type.GetType("System.String"))
        _dtList.Columns.Add("odrtrnhdrMemo", System.Type.GetType("System.String"))
        _dtList.Columns.Add("odrtrnhdrCreateDate", System.Type.GetType("System.DateTime"))
        _dtList.Columns.Add("odrtrnhdrEndDate", System.Type.GetType("System.DateTime"))
        _dtList.Columns.Add("odrtrnhdrDeleteDate", System.Type.GetType("System.DateTime"))
        _dtList.Columns.Add("odrtrnhdrDeleteUser", System.Type.GetType("System.String"))

        _dtList.Columns.Add("odrtrndtlIndex", System.Type.GetType("System.String"))
        _dtList.Columns.Add("odrtrndtlDesp1", System.Type.GetType("System.String"))
        _dtList.Columns.Add("odrtrndtlDesp2", System.Type.GetType("System.String"))
        _dtList.Columns.Add("odrtrndtlDesp3", System.Type.GetType("System.String"))
        _dtList.Columns.Add("odrtrndtlQty", System.Type.GetType("System.Double"))
        _dtList.Columns.Add("odrtrndtlPrice", System.Type.GetType("System.Decimal"))
        _dtList.Columns.Add("odrtrndtlPropAddAmt", System.Type.GetType("System.Decimal"))
        _dtList.Columns.Add("odrtrndtlPropMinusAmt", System.Type.GetType("System.Decimal"))
        _dtList.Columns.Add("odrtrndtlPropMinusPercent", System.Type.GetType("System.Double"))
        _dtList.Columns.Add("odrtrndtlSvcPercent", System.Type.GetType("System.Double"))
        _dtList.Columns.Add("odrtrndtlSvcAmt", System.Type.GetType("System.Decimal"))
        _dtList.Columns.Add("odrtrndtlTaxPercent", System.Type.GetType("System.Double"))
        _dtList.Columns.Add("odrtrndtlTaxAmt", System.Type.GetType("System.Decimal"))
        _dtList.Columns.Add("odrtrndtlLineAmt", System.Type.GetType("System.Decimal"))

        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrSchdDate", "Schedule Date", True, False, gszDateTimeShortFormat, DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrRcpStr", "Receipt No", True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrSchdType", "odrtrnhdrSchdType", False, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrSchdTypeStr", "Schedule Type", True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrName", "Name", True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrEmail", "Email", True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrPhoneNo", "Phone No", True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrMemo", "Memo", True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrCreateDate", "Create Date", True, False, gszDateTimeShortFormat, DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrEndDate", "End Date", False, False, gszDateTimeShortFormat, DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrDeleteDate", "Delete Date", False, False, gszDateTimeShortFormat, DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrnhdrDeleteUser", "Delete User", False, False, "", DevExpress.Data.SummaryItemType.None, True)

        clsDevEx.GridViewAddColumn(gvList, "odrtrndtlIndex", "Index", True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrndtlDesp1", "Item Name", True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrndtlDesp2", "Item 2 Name", True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrndtlDesp3", "Item 3 Name", True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrndtlQty", "Quantity", True, False, "##0.#", DevExpress.Data.SummaryItemType.Sum, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrndtlPrice", "Unit Price", True, False, "#,##0.00##;-#,##0.00##", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrndtlPropAddAmt", "Prop Add Amt", True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrndtlPropMinusAmt", "Prop Minus Amt", True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrndtlPropMinusPercent", "Prop Minus Percent", True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrndtlSvcPercent", "Svc Percent", True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrndtlSvcAmt", "Svc Amt", True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.Sum, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrndtlTaxPercent", "Tax Percent", True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrndtlTaxAmt", "Tax Amt", True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.Sum, True)
        clsDevEx.GridViewAddColumn(gvList, "odrtrndtlLineAmt", "Line Amt", True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.Sum, True)
    End Sub
    Private Sub InitVal()
        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"

        Dim temp As Date

        ' Defaults to the current calendar month: a current date in April gives 01/04 as from and
        ' 01/05 minus one day, 30/04, as to.
        temp = DateSerial(Now.Year, Now.Month, 1)
        dpFrom.Value = temp
        dpTo.Value = temp.AddMonths(1).AddDays(-1)

        ' Ids 1 to 3 here match the fallback list DoSch_TransAll uses when nothing is checked.
        cbSchdType.Properties.DataSource = InitSchdType()
        cbSchdType.Properties.ValueMember = "id"
        cbSchdType.Properties.DisplayMember = "name"
        cbSchdType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        ' Starts with every schedule type checked, so the first search covers all three.
        cbSchdType.CheckAll()

        ' These texts must match the strings btExport_Click compares with cbExport.Text.
        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor

    End Sub

    ''' <summary>
    ''' Builds the three checkable schedule types, with ids matching the stored odrtrnhdrSchdType
    ''' codes that LVRefreshHeader translates.
    ''' </summary>
    Private Function InitSchdType() As DataTable
        Dim dt As New DataTable
        Dim dr As DataRow

        dt.Columns.Add("id", System.Type.GetType("System.Int32"))
        dt.Columns.Add("name", System.Type.GetType("System.String"))

        dr = dt.NewRow
        dr("id") = 1
        dr("name") = "Dine In"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("id") = 2
        dr("name") = "Take Away"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr("id") = 3
        dr("name") = "Delivery"
        dt.Rows.Add(dr)

        ' AcceptChanges leaves the three rows unchanged, with no pending additions.
        dt.AcceptChanges()

        Return dt
    End Function
    ''' <summary>
    ''' Builds the WHERE clause from the merchant code and the filter controls, fills _dtList from
    ''' the order view, then converts codes and times for display.
    ''' </summary>
    Private Sub DoSch_TransAll()
        Dim sCmd As String = ""
        Dim sCriteria As String = ""

        ' Keeps only this merchant's orders that need no payment or have completed payment, and
        ' that are neither deleted nor ended.
        sCriteria = sCriteria & " WHERE odrmchhdrCode='" & Replace(gszEOderMchtCode, "'", "''") & "' AND (odrtrnhdrPymAmt=0 OR paymentCompleteDate is not null) AND odrtrnhdrDeleteDate is null AND odrtrnhdrEndDate is null"
        ' The stored schedule date is shifted by eight hours before comparing, and the upper bound
        ' is the To date plus one day; BETWEEN is inclusive, so From 01/04 To 30/04 compares up to
        ' 01/05.
        sCriteria = sCriteria & " AND  DATEADD(HOUR,8,odrtrnhdrSchdDate) BETWEEN " & mdDBUtil.mdSQLDateTime(dpFrom.Value, False) & " AND " & mdDBUtil.mdSQLDateTime(dpTo.Value.AddDays(1), False) & " "

        ' The checked combo's EditValue is the checked ids as one comma-separated string; when it
        ' is empty, all three types are used.
        If cbSchdType.EditValue Is Nothing OrElse cbSchdType.EditValue = "" Then
            If sCriteria <> "" Then sCriteria = sCriteria + " AND "
            sCriteria = sCriteria + "odrtrnhdrSchdType in (1,2,3)"
        Else
            If sCriteria <> "" Then sCriteria = sCriteria + " AND "
            ' The EditValue string goes straight into the list, e.g. checked Dine In and Delivery
            ' give "odrtrnhdrSchdType in (1, 3)".
            sCriteria = sCriteria + ("odrtrnhdrSchdType in (" & cbSchdType.EditValue & ")")
        End If

        ' Sorting by schedule date, then order id, then line index keeps each order's lines
        ' together and in sequence.
        sCmd = "" &
          "SELECT * " &
          "FROM VOdrTrnFull " & sCriteria & " " &
          "ORDER BY odrtrnhdrSchdDate, odrtrnhdrid, odrtrndtlIndex"

        ' The wait state is turned off at exit_sub on both the success and the failure path.
        mdUtil.mdWait(True)
        ' The old rows are cleared before the fill, so a failed query leaves an empty list. The
        ' error is logged and a message is shown.
        _dtList.Clear()
        Try
            ' The server name comes from the registry with a fallback, and the connection is
            ' disposed by Using even when the fill throws.
            Using cn As New clsSQLConn(String.Format("Server={0};Database={1};User ID=sa;Password={2}", mdRegistry.mdRegGetLocalMachineString("EOrderSQLServer", "sqlserver.example,56990"), "gatethis", mdConst.mdGetSQLSaPw(mdConst.enumSQLConnType.Cloud)))
                cn.FillData(sCmd, _dtList, Nothing)
            End Using

        Catch ex As Exception
            clsCommon.LogException("frmEOrder_OrderListing.DoSch_TransAll ", ex, "")
            MsgBox(mdTools.mdGetLangString("Global", "SearchFailed", "Search failed") & vbNewLine & ex.Message, vbExclamation)
            ' Skips the display conversion and binding, but still reaches the wait reset below.
            GoTo exit_sub
        End Try
        ' Must run once per fill, because it changes values in place; running it twice on the same
        ' rows would convert the times again.
        Call LVRefreshHeader()

        ' Only the first search binds the grid; later searches refill the same bound table, so the
        ' grid follows it without a rebind.
        If gcList.DataSource Is Nothing Then gcList.DataSource = _dtList
exit_sub:
        mdUtil.mdWait(False)
    End Sub
    ''' <summary>
    ''' Turns each row's schedule type code into text and converts its create, end and delete times
    ''' to local time.
    ''' </summary>
    Private Sub LVRefreshHeader()
        For iStkCnt As Integer = 0 To _dtList.Rows.Count - 1 Step 1
            With _dtList.Rows(iStkCnt)
                ' Codes outside 0 to 4 match no case and leave the text column unset.
                Select Case mdVal(.Item("odrtrnhdrSchdType"))
                    Case 0
                        .Item("odrtrnhdrSchdTypeStr") = "Non"
                    Case 1
                        .Item("odrtrnhdrSchdTypeStr") = "Dine In"
                    Case 2
                        .Item("odrtrnhdrSchdTypeStr") = "Take Away"
                    Case 3
                        .Item("odrtrnhdrSchdTypeStr") = "Delivery"
                    Case 4
                        .Item("odrtrnhdrSchdTypeStr") = "Scan And Order"
                End Select
                ' ToLocalTime treats values with Unspecified kind, as read from the database, as
                ' UTC before converting; end and delete dates are converted only when present.
                .Item("odrtrnhdrCreateDate") = CDate(.Item("odrtrnhdrCreateDate")).ToLocalTime()

                If Not .Item("odrtrnhdrEndDate") Is DBNull.Value Then
                    .Item("odrtrnhdrEndDate") = CDate(.Item("odrtrnhdrEndDate")).ToLocalTime()
                End If

                If Not .Item("odrtrnhdrDeleteDate") Is DBNull.Value Then
                    .Item("odrtrnhdrDeleteDate") = CDate(.Item("odrtrnhdrDeleteDate")).ToLocalTime()
                End If


            End With
        Next

        ' Accepting the edits leaves the converted values as unchanged rows rather than pending
        ' modifications.
        _dtList.AcceptChanges()

    End Sub
    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        DoSch_TransAll()
    End Sub
    ''' <summary>
    ''' Writes the grid control's data to a file in the format chosen in cbExport; no rows, a
    ''' cancelled dialog or no format chosen writes nothing.
    ''' </summary>
    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        If _dtList.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim fsaveFD As New SaveFileDialog

        '' Csv 
        If cbExport.Text = "CSV" Then
            fsaveFD.RestoreDirectory = False
            fsaveFD.DefaultExt = "*.csv"
            fsaveFD.Filter = "CSV File|*.csv"
            ' The dialog is owned by the form's owner; Cancel takes the empty branch and nothing
            ' is written.
            If fsaveFD.ShowDialog(Me.Owner) = Windows.Forms.DialogResult.Cancel Then
            Else
                Dim outputFile As String
                outputFile = fsaveFD.FileName
                ' Exports from the grid control rather than from _dtList.
                gcList.ExportToCsv(outputFile)
            End If

            '' Pdf 
        ElseIf cbExport.Text = "PDF" Then
            fsaveFD.RestoreDirectory = False
            fsaveFD.DefaultExt = "*.PDF"
            fsaveFD.Filter = "PDF File|*.PDF"
            If fsaveFD.ShowDialog(Me.Owner) = Windows.Forms.DialogResult.Cancel Then
            Else
                Dim outputFile As String
                outputFile = fsaveFD.FileName
                gcList.ExportToPdf(outputFile)
            End If

            '' Text 
        ElseIf cbExport.Text = "Text" Then
            fsaveFD.RestoreDirectory = False
            fsaveFD.DefaultExt = "*.TXT"
            fsaveFD.Filter = "TXT File|*.TXT"
            If fsaveFD.ShowDialog(Me.Owner) = Windows.Forms.DialogResult.Cancel Then
            Else
                Dim outputFile As String
                outputFile = fsaveFD.FileName
                gcList.ExportToText(outputFile)
            End If

            '' XLS 
        ElseIf cbExport.Text = "XLS" Then
            fsaveFD.RestoreDirectory = False
            fsaveFD.DefaultExt = "*.XLS"
            fsaveFD.Filter = "XLS File|*.XLS"
            If fsaveFD.ShowDialog(Me.Owner) = Windows.Forms.DialogResult.Cancel Then
            Else
                Dim outputFile As String
                outputFile = fsaveFD.FileName
                gcList.ExportToXls(outputFile)
            End If

            '' XLSX 
        ElseIf cbExport.Text = "XLSX" Then
            fsaveFD.RestoreDirectory = False
            fsaveFD.DefaultExt = "*.XLSX"
            fsaveFD.Filter = "XLSX File|*.XLSX"
            If fsaveFD.ShowDialog(Me.Owner) = Windows.Forms.DialogResult.Cancel Then
            Else
                Dim outputFile As String
                outputFile = fsaveFD.FileName
                gcList.ExportToXlsx(outputFile)
            End If
        End If
    End Sub
End Class
