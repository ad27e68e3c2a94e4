''' <summary>
''' Shows per-customer sales totals for a date range, optionally narrowed by transaction type and
''' branch, in a grid that can be printed, designed as a report, or exported. On load the branch
''' picker is filled, then InitList sets up _dtList and the grid columns, and InitVal sets default
''' dates and option lists. Clicking search runs DoSch_TransAll, which builds a WHERE clause, fills
''' it into the szDailySales SQL, refills _dtList and may rework gross amounts through LVRefesh. The
''' print, design and export handlers all read _dtList or the grid bound to it, so they reflect the
''' most recent search.
''' </summary>
Public Class frmSalesSummaryReportByCust

    ''' <summary>
    ''' Holds the grid rows; it is created once in InitList, bound to gcList, and cleared and
    ''' refilled by each search rather than replaced.
    ''' </summary>
    Dim _dtList As DataTable
    ''' <summary>
    ''' Multi-line SQL held in an XML literal: it sums transaction amounts per cstid into a temp
    ''' table, then left-joins customer details, so customers missing from TCst still appear with
    ''' empty names. {0} takes the WHERE clause and {1} the branch id, both supplied by
    ''' String.Format in DoSch_TransAll.
    ''' </summary>
    Dim szDailySales As String = <a><![CDATA[

IF OBJECT_ID('tempdb..#temptable', 'U') IS NOT NULL DROP TABLE #temptable;

SELECT      SUM(trnhdrRoundAmt) as trnhdrRoundAmt, SUM(trnhdrTotalAmt) as trnhdrTotalAmt, SUM(trnhdrTaxFee) as trnhdrTaxFee, SUM(trnhdrServiceFee) as trnhdrServiceFee, 
            SUM(trnhdrGrossAmt) as trnhdrGrossAmt, SUM(trnhdrCost) as trnhdrCost, SUM(trnhdrRounding) as trnhdrRounding,
            cstid
INTO        #temptable
FROM        VTrnHdr
WHERE       {0}
GROUP BY    cstid
ORDER BY    cstid


SELECT      a.*, b.cstDispName, b.cstCardNum, b.cstIC, b.cstTel, b.cstSMS, cstBirthday, b.cstAddr1, b.cstAddr2, b.cstAddr3, b.cstAddr4, b.cstAddr5, b.cstAddr6, b.cstAddr7
FROM        #temptable as a LEFT JOIN TCst as b ON a.cstid=b.cstid and b.bchid={1}

DROP TABLE #temptable; 

        ]]></a>.Value

    ''' <summary>
    ''' Logging and culture setup run first, then the branch picker, then InitList; InitList calls
    ''' InitVal, so all lists and dates are ready before a search can run.
    ''' </summary>
    Private Sub frmSalesSummaryReportByCust_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmSalesSummaryReportByCust))

        ' Branch id 9999 lets the user pick any branch; every other value hides the picker and
        ' DoSch_TransAll filters on gnBchid itself.
        If (gnBchid = 9999) Then
            Dim dsBranch As DataSet = New DataSet
            mdSqlComm.mdSQLFillData(" Select bchinfoid,bchinfoName,bchinfoCode from TBchInfo where  bchid=" & gnBchid & " and bchinfoActive=1 order by bchinfoid ; ", dsBranch, False, Nothing)

            ' A synthetic row with id -1 is put at the top of the branch list to mean all
            ' branches; DoSch_TransAll adds no branch filter when -1 is selected.
            Dim drBranch As DataRow = dsBranch.Tables(0).NewRow()
            drBranch("bchinfoid") = -1
            drBranch("bchinfoCode") = "(All)"
            drBranch("bchinfoName") = "(All)"
            dsBranch.Tables(0).Rows.InsertAt(drBranch, 0)
            sluBch.Properties.DataSource = dsBranch.Tables(0)
            sluBch.Properties.ValueMember = "bchinfoid"
            sluBch.Properties.DisplayMember = "bchinfoCode"

            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoCode", mdTools.mdGetLangString("Global", "Code", ""), True, False)
            clsDevEx.SearchlookupeditAddColumn(sluBchView, "bchinfoName", mdTools.mdGetLangString("Global", "Name", ""), True, False)


            sluBch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
            ' Starts on the (All) row, so by default a search covers every branch.
            sluBch.EditValue = -1
        Else
            lbBch.Visible = False
            sluBch.Visible = False

        End If

        InitList()

        ' Each flag test is nonzero when the user's report level includes that right, and it
        ' converts to True, which shows the control.
        btReportManage.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanManageReport)
        btReportDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport)
        lbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        cbExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)
        btExport.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport)

    End Sub

    ''' <summary>
    ''' Builds the data set that report layouts bind to: TCompany with the server time and user
    ''' name, a copy of the current grid rows as TransactionList, and one ReportInfo row with the
    ''' title, type and date range.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim ds As DataSet = New DataSet
        ' Quotes in the user name are doubled so the value stays inside its SQL string literal.
        mdSqlComm.mdSQLFillData("" _
                                  & " Select *, GETDATE() as Now, '" & Replace(glUsrName, "'", "''") & "' as UserLogon from TCompany ; " & vbCrLf _
                                  , ds, False, Nothing)
        ds.Tables(0).TableName = "TCompany"


        ' A copy is added, because a DataTable can belong to only one DataSet and _dtList must
        ' stay bound to the grid.
        ds.Tables.Add(_dtList.Copy())
        ds.Tables(1).TableName = "TransactionList"

        ds.Tables.Add("ReportInfo")
        ds.Tables("ReportInfo").Columns.Add("SummaryReportName")
        ds.Tables("ReportInfo").Columns.Add("DetailReportName")
        ds.Tables("ReportInfo").Columns.Add("SearchingDate")
        ds.Tables("ReportInfo").Columns.Add("HeaderType")

        Dim drInfo As DataRow = ds.Tables("ReportInfo").NewRow()
        drInfo("SummaryReportName") = "Sales Summary Report by Customer"
        drInfo("DetailReportName") = ""
        drInfo("HeaderType") = cbType.Text
        ' Uses the picker values, not the dates of the last search, so a report printed after
        ' editing the dates shows the new range.
        drInfo("SearchingDate") = "From Date " + Format(dpFrom.Value, "dd/MM/yyyy") + " To " + Format(dpTo.Value, "dd/MM/yyyy")
        ds.Tables("ReportInfo").Rows.Add(drInfo)

        Return ds
    End Function
    Private Sub btReportDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportDesign.Click
        ' Design needs only the column schema, so an empty result is still allowed; the check
        ' fails only when there are no columns at all.
        If (_dtList.Columns.Count = 0) Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemTodesign", "No Item to design"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim rpt As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptSalesSummaryByCustomer, 0)
        If (rpt.SelectReportid(dlgRptSelect.enumAction.Design)) Then
            rpt.Run(ReportDataSet())
        End If
    End Sub
    Private Sub btReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportPrint.Click
        ' Printing needs rows, unlike design, so it is refused until a search returns data.
        If (_dtList.Rows.Count = 0) Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim rpt As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptSalesSummaryByCustomer, 0)
        If (rpt.SelectReportid(dlgRptSelect.enumAction.Print)) Then
            ' The stored layout chosen in the selection dialog is loaded and bound to fresh report
            ' data, then previewed.
            Dim xtraRpt As DevExpress.XtraReports.UI.XtraReport = rpt.LoadRpt()
            xtraRpt.DataSource = ReportDataSet()
            xtraRpt.ShowPreview()
        End If


    End Sub
    ''' <summary>
    ''' Forces printing to the first installed printer; at least one printer must be installed, or
    ''' the index lookup fails.
    ''' </summary>
    Private Sub printingSystem_StartPrint(ByVal sender As Object, ByVal e As DevExpress.XtraPrinting.PrintDocumentEventArgs)
        Dim sPrinterName As String = System.Drawing.Printing.PrinterSettings.InstalledPrinters(0)
        e.PrintDocument.PrinterSettings.PrinterName = sPrinterName

    End Sub
    Private Sub btReportManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReportManage.Click
        Dim ds As dsXmlSto
        ds = dlgRptSelect.LoadData(clsXmlSto.enumXmlStoType.TypeRptSalesSummaryByCustomer)

        ' The management dialog opens only when at least one stored report layout of this type
        ' exists.
        If (ds.Tables("TXmlSto").Rows.Count > 0) Then
            Dim dlg As New dlgRptSelect()
            dlg._XmlStoType = clsXmlSto.enumXmlStoType.TypeRptSalesSummaryByCustomer
            dlg._dsXmlSto = ds
            dlg._Action = dlgRptSelect.enumAction.Manage
            dlg.ShowDialog(Me)
            ' Disposed explicitly, because a form shown with ShowDialog is only hidden when
            ' closed.
            dlg.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Defines the _dtList schema and the grid columns; only cstid, the customer fields and
    ''' trnhdrRoundAmt are declared here, and the other summed amounts come from the query.
    ''' </summary>
    Sub InitList()
        _dtList = New DataTable
        _dtList.Columns.Add("cstid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("cstDispName", Type.GetType("System.String"))
        _dtList.Columns.Add("cstCardNum", Type.GetType("System.String"))
        _dtList.Columns.Add("cstIC", Type.GetType("System.String"))
        _dtList.Columns.Add("cstTel", Type.GetType("System.String"))
        _dtList.Columns.Add("cstSMS", Type.GetType("System.String"))
        _dtList.Columns.Add("cstBirthday", Type.GetType("System.DateTime"))
        _dtList.Columns.Add("cstAddr1", Type.GetType("System.String"))
        _dtList.Columns.Add("cstAddr2", Type.GetType("System.String"))
        _dtList.Columns.Add("cstAddr3", Type.GetType("System.String"))
        _dtList.Columns.Add("cstAddr4", Type.GetType("System.String"))
        _dtList.Columns.Add("cstAddr5", Type.GetType("System.String"))
        _dtList.Columns.Add("cstAddr6", Type.GetType("System.String"))
        _dtList.Columns.Add("cstAddr7", Type.GetType("System.String"))
        _dtList.Columns.Add("trnhdrRoundAmt", Type.GetType("System.Decimal"))


        With gvList
            ' Group footers always show, so sum totals stay visible even when rows are grouped.
            .OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
            Dim col As DevExpress.XtraGrid.Columns.GridColumn
            ' Each field gets a caption from the language table; cstid stays hidden but is kept as
            ' the row key.
            col = .Columns.AddField("cstid")
            With col
                .FieldName = "cstid"
                .Caption = mdTools.mdGetLangString(Me.Name, "cstid", "")
                .Visible = False
            End With

            col = .Columns.AddField("cstDispName")
            With col
                .FieldName = "cstDispName"
                .Caption = mdTools.mdGetLangString(Me.Name, "Customer", "")
                .Visible = True
            End With

            col = .Columns.AddField("cstCardNum")
            With col
                .FieldName = "cstCardNum"
                .Caption = mdTools.mdGetLangString(Me.Name, "CustomerCardNo", "")
                .Visible = True
            End With

            col = .Columns.AddField("cstIC")
            With col
                .FieldName = "cstIC"
                .Caption = mdTools.mdGetLangString(Me.Name, "ICNo", "")
                .Visible = True
            End With

            col = .Columns.AddField("cstTel")
            With col
                .FieldName = "cstTel"
                .Caption = mdTools.mdGetLangString(Me.Name, "TelNo", "")
                .Visible = True
            End With

            col = .Columns.AddField("cstSMS")
            With col
                .FieldName = "cstSMS"
                .Caption = mdTools.mdGetLangString(Me.Name, "SMSNo", "")
                .Visible = True
            End With

            col = .Columns.AddField("cstBirthday")
            With col
                .FieldName = "cstBirthday"
                .Caption = mdTools.mdGetLangString(Me.Name, "Birthday", "")
                .DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                .DisplayFormat.FormatString = "{0:dd/MM/yyyy}"
                .Visible = True
            End With

            col = .Columns.AddField("cstAddr1")
            With col
                .FieldName = "cstAddr1"
                .Caption = mdTools.mdGetLangString(Me.Name, "Address1", "")
                .Visible = True
            End With

            col = .Columns.AddField("cstAddr2")
            With col
                .FieldName = "cstAddr2"
                .Caption = mdTools.mdGetLangString(Me.Name, "Address2", "")
                .Visible = True
            End With

            col = .Columns.AddField("cstAddr3")
            With col
                .FieldName = "cstAddr3"
                .Caption = mdTools.mdGetLangString(Me.Name, "Address3", "")
                .Visible = True
            End With

            col = .Columns.AddField("cstAddr4")
            With col
                .FieldName = "cstAddr4"
                .Caption = mdTools.mdGetLangString(Me.Name, "City", "")
                .Visible = True
            End With
            col = .Columns.AddField("cstAddr5")
            With col
                .FieldName = "cstAddr5"
                .Caption = mdTools.mdGetLangString(Me.Name, "Postcode", "")
                .Visible = True
            End With

            col = .Columns.AddField("cstAddr6")
            With col
                .FieldName = "cstAddr6"
                .Caption = mdTools.mdGetLangString(Me.Name, "State", "")
                .Visible = True
            End With

            col = .Columns.AddField("cstAddr7")
            With col
                .FieldName = "cstAddr7"
                .Caption = mdTools.mdGetLangString(Me.Name, "Country", "")
                .Visible = True
            End With

            col = .Columns.AddField("trnhdrRoundAmt")
            With col
                .FieldName = "trnhdrRoundAmt"
                .Caption = mdTools.mdGetLangString(Me.Name, "RoundAmt", "")
                .DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                ' The format c2 shows currency with two decimals, using the culture set on load.
                .DisplayFormat.FormatString = "{0:c2}"
                .Visible = True
            End With

        End With

        ' The binding is set here, once, so later Clear and refill calls update the grid in place.
        gcList.DataSource = _dtList

        ' Sum footers go only on fields that already have a grid column; of the names tested here,
        ' InitList adds a column just for trnhdrRoundAmt, so that is the only footer set at this
        ' point.
        If Not (gvList.Columns.ColumnByFieldName("trnhdrTotalAmt") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrTotalAmt", "{0:c2}")
        End If

        If Not (gvList.Columns.ColumnByFieldName("trnhdrRoundAmt") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrRoundAmt", "{0:c2}")
        End If

        If Not (gvList.Columns.ColumnByFieldName("trnhdrGrossAmt") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrGrossAmt", "{0:c2}")
        End If

        If Not (gvList.Columns.ColumnByFieldName("trnhdrCost") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrCost", "{0:c2}")
        End If


        If Not (gvList.Columns.ColumnByFieldName("trnhdrRounding") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrRounding", "{0:c2}")
        End If

        If Not (gvList.Columns.ColumnByFieldName("trnhdrTaxFee") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrTaxFee", "{0:c2}")
        End If

        If Not (gvList.Columns.ColumnByFieldName("trnhdrServiceFee") Is Nothing) Then
            clsSQLColumn.SetSumColumnFooter(gvList, "trnhdrServiceFee", "{0:c2}")
        End If

        InitVal()

    End Sub
    ''' <summary>
    ''' Sets the date pickers to the current month, fills the export and type lists, and shows the
    ''' GST option only when SST is in use.
    ''' </summary>
    Private Sub InitVal()
        ' main
        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"

        ' The first day of the month plus one month minus one day is the last day, so a 30-day
        ' month gives days 1 to 30.
        Dim dateCurrentMonth As Date = DateSerial(Now.Year, Now.Month, 1)
        dpFrom.Value = dateCurrentMonth
        dpTo.Value = dateCurrentMonth.AddMonths(1).AddDays(-1)

        cbExport.Properties.Items.Add("CSV")
        cbExport.Properties.Items.Add("PDF")
        cbExport.Properties.Items.Add("Text")
        cbExport.Properties.Items.Add("XLS")
        cbExport.Properties.Items.Add("XLSX")
        ' Users must pick an export format from the list and cannot type one, so btExport only
        ' ever sees these five values.
        cbExport.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor

        ' All and Cash Receipt are always present; the others depend on the licensed module flags.
        cbType.Items.Add("All")
        cbType.Items.Add("Cash Receipt")
        If (gModuleType And enumModuleType.Invoicing) Then cbType.Items.Add("Invoice")
        ' And binds tighter than Or, so Top Up is added when either the SMS or the card top-up
        ' module is on.
        If (gModuleType And enumModuleType.TopUpSms Or gModuleType And enumModuleType.TopUpCard) Then cbType.Items.Add("Top Up")
        If (gModuleType And enumModuleType.Coupon) Then cbType.Items.Add("Coupon")
        cbType.SelectedIndex = 0
        ' With two or fewer items no optional module is on, so the choice would only be All or
        ' Cash Receipt and the selector is hidden.
        If (cbType.Items.Count <= 2) Then
            cbType.Visible = False
            lbType.Visible = False
        End If


        '=====================================================================================

        ckGSTFormat.Visible = gbUseSST
    End Sub

    ''' <summary>
    ''' Builds the WHERE clause from the date range, type and branch, fills szDailySales, and
    ''' reloads _dtList from the database.
    ''' </summary>
    Private Sub DoSch_TransAll()
        Dim szSql As String
        Dim szSqlV As String = ""


        ' The date range always comes first, so every later condition can safely begin with AND.
        szSqlV += " trnhdrDateTrans BETWEEN " & mdDBUtil.mdSQLDateTime(dpFrom.Value, False) & " AND " & mdDBUtil.mdSQLDateTime(dpTo.Value, False) & " "

        ' Each named type maps to a pair of transaction types; for example Invoice matches both
        ' invoices and tax invoices.
        If (cbType.SelectedItem = "Cash Receipt") Then
            szSqlV += " AND (trnhdrType=" & clsRcp.enumRcpType.RcpTypeCashReceipt
            szSqlV += " OR trnhdrType=" & clsRcp.enumRcpType.RcpTypeSalesReceipt & ") "

        ElseIf (cbType.SelectedItem = "Invoice") Then
            szSqlV += " AND (trnhdrType=" & clsRcp.enumRcpType.RcpTypeInvoice
            szSqlV += " OR trnhdrType=" & clsRcp.enumRcpType.RcpTypeTaxInvoice & ") "

        ElseIf (cbType.SelectedItem = "Top Up") Then
            szSqlV += " AND (trnhdrType=" & clsRcp.enumRcpType.RcpTypeTopUpSms
            szSqlV += " OR trnhdrType=" & clsRcp.enumRcpType.RcpTypeTopUpCard & ") "
        ElseIf (cbType.SelectedItem = "Coupon") Then
            szSqlV += " AND (trnhdrType=" & clsRcp.enumRcpType.RcpTypeCouponSales
            szSqlV += " OR trnhdrType=" & clsRcp.enumRcpType.RcpTypeCouponRedeem & ") "
        Else
            ' For All, or any unmatched text, the filter lists all eight types, so other
            ' transaction types are never counted.
            szSqlV += " AND trnhdrType IN ("
            szSqlV += clsRcp.enumRcpType.RcpTypeCashReceipt & ","
            szSqlV += clsRcp.enumRcpType.RcpTypeSalesReceipt & ","
            szSqlV += clsRcp.enumRcpType.RcpTypeInvoice & ","
            szSqlV += clsRcp.enumRcpType.RcpTypeTaxInvoice & ","
            szSqlV += clsRcp.enumRcpType.RcpTypeTopUpSms & ","
            szSqlV += clsRcp.enumRcpType.RcpTypeTopUpCard & ","
            szSqlV += clsRcp.enumRcpType.RcpTypeCouponSales & ","
            szSqlV += clsRcp.enumRcpType.RcpTypeCouponRedeem & ")"
        End If


        If gnBchid = 9999 Then
            If Not (sluBch.EditValue Is Nothing) Then
                ' An edit value of -1 is the (All) row, so no branch condition is added.
                If (sluBch.EditValue <> -1) Then
                    If (szSqlV <> "") Then szSqlV += " AND "
                    szSqlV += "bchid=" & sluBch.EditValue
                End If
            End If
        Else
            ' Single-branch users are always limited to their own branch.
            If (szSqlV <> "") Then szSqlV += " AND "
            szSqlV += "bchid=" & gnBchid
        End If

        ' The second argument joins customers on gnBchid, not on the branch chosen in the picker.
        szSql = String.Format(szDailySales, szSqlV, gnBchid)

        mdUtil.mdWait(True)
        ' Rows are cleared before the connection check, so a failed connection leaves the grid
        ' empty instead of showing old results.
        _dtList.Clear()
        Using udConn As New clsSQLConn(mdConst.mdGetSQLConnectString(False))
            udConn._nCmdTimeOut = 0

            ' Rows are only filled and reworked when the connection opens; LVRefesh runs once per
            ' fill, so amounts are never reduced twice.
            If (udConn.IsConnOK(True)) Then
                udConn.FillData(szSql, _dtList, Nothing)
                LVRefesh()
            End If
        End Using


        ' Users without the view-cost right lose the trnhdrCost column after each fill, so it
        ' cannot be shown or exported.
        If (glUsrLevel And enumUsrLevel.LevelCanViewSalesCost) = 0 Then
            If _dtList.Columns.Contains("trnhdrCost") Then
                _dtList.Columns.Remove("trnhdrCost")
            End If
        End If

        ' Rebinds only if the binding has been lost; normally the InitList binding stays in place.
        If gcList.DataSource Is Nothing Then gcList.DataSource = _dtList
        mdUtil.mdWait(False)
    End Sub

    ''' <summary>
    ''' Changes gross amounts to exclude tax, but only when SST is used and the GST format box is
    ''' checked, or when SST is off and prices include tax.
    ''' </summary>
    Private Sub LVRefesh()
        If mdConst.gbUseSST Then
            If Not ckGSTFormat.Checked Then
                Exit Sub
            End If
        ElseIf Not gbTaxInclusive Then
            Exit Sub
        End If

        ' Both trnhdrGrossAmt and trnhdrTaxFee must exist in _dtList, which holds once the query's
        ' summed columns have been filled in.
        For row As Integer = 0 To _dtList.Rows.Count - 1
            Dim dr As DataRow = _dtList.Rows(row)

            ' For example, a gross of 106 with a tax fee of 6 becomes 100.
            dr("trnhdrGrossAmt") = mdUtil.mdVal(dr("trnhdrGrossAmt")) - mdUtil.mdVal(dr("trnhdrTaxFee"))


        Next
        ' Marks the edits as the rows' original values, so the table holds no pending changes.
        _dtList.AcceptChanges()
    End Sub

    Private Sub btSch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSch.Click
        DoSch_TransAll()
    End Sub
    ''' <summary>
    ''' Exports the grid as it is shown, not _dtList itself, in the format chosen in cbExport;
    ''' cancelling the save dialog writes nothing.
    ''' </summary>
    Private Sub btExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btExport.Click

        ' Nothing is exported until a search returns rows; if no format has been picked, no branch
        ' below matches and nothing happens.
        If (_dtList.Rows.Count = 0) Then Exit Sub

        Dim dlg As New SaveFileDialog

        If (cbExport.Text = "CSV") Then
            With dlg
                .RestoreDirectory = False
                .DefaultExt = "*.csv"
                .Filter = "CSV File|*.csv"

                If .ShowDialog(Owner) <> Windows.Forms.DialogResult.Cancel Then
                    Dim sPath = .FileName
                    gcList.ExportToCsv(sPath)
                End If
            End With
        ElseIf (cbExport.Text = "PDF") Then
            With dlg
                .RestoreDirectory = False
                .DefaultExt = "*.PDF"
                .Filter = "PDF File|*.PDF"

                If .ShowDialog(Owner) <> Windows.Forms.DialogResult.Cancel Then
                    Dim sPath = .FileName
                    gcList.ExportToPdf(sPath)
                End If
            End With

        ElseIf (cbExport.Text = "Text") Then
            With dlg
                .RestoreDirectory = False
                .DefaultExt = "*.TXT"
                .Filter = "TXT File|*.TXT"

                If .ShowDialog(Owner) <> Windows.Forms.DialogResult.Cancel Then
                    Dim sPath = .FileName
                    gcList.ExportToText(sPath)
                End If

            End With

        ElseIf (cbExport.Text = "XLS") Then
            With dlg
                .RestoreDirectory = False
                .DefaultExt = "*.XLS"
                .Filter = "XLS File|*.XLS"

                If .ShowDialog(Owner) <> Windows.Forms.DialogResult.Cancel Then
                    Dim sPath = .FileName
                    gcList.ExportToXls(sPath)
                End If

            End With
        ElseIf (cbExport.Text = "XLSX") Then
            With dlg
                .RestoreDirectory = False
                .DefaultExt = "*.XLSX"
                .Filter = "XLSX File|*.XLSX"

                If .ShowDialog(Owner) <> Windows.Forms.DialogResult.Cancel Then
                    Dim sPath = .FileName
                    gcList.ExportToXlsx(sPath)
                End If

            End With

        End If


    End Sub

End Class
