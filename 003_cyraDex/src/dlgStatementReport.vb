Imports DevExpress.XtraReports.UI

''' <summary>
''' Customer statement: for one customer and a date range, the balance brought forward, then each
''' invoice (debit), credit note and knock-off payment (credit) with the running balance. Print
''' shows it in the chosen Statement Report layout; Design edits the layouts.
''' </summary>
Public Class dlgStatementReport

    ''' <summary>
    ''' Customer chosen in btSelCst_Click. It stays 0 until one is picked, and CheckInput treats any
    ''' id of 1 or below as no customer.
    ''' </summary>
    Private _nCstid As Integer = 0
    ''' <summary>
    ''' Statement lines built by ReportDataSet. Each call replaces this with a new table, so
    ''' printing or designing twice never stacks the rows.
    ''' </summary>
    Private _dtList As New DataTable

    Private Sub dlgStatementReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgStatementReport))
        ' The default range runs from the first day of the current month up to today.
        dpFrom.Value = New Date(Today.Year, Today.Month, 1)
        dpTo.Value = Today
        ' Design is offered only when the user's report level has the can-design bit set.
        btDesign.Visible = (glUsrRptLevel And enumUsrRptLevel.RptLevelCanDesignReport) <> 0
    End Sub

    Private Sub btSelCst_Click(sender As Object, e As EventArgs) Handles btSelCst.Click
        Dim frmSel As New dlgCstListSel
        If frmSel.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ' A cancelled selection leaves the previous customer id and name in place.
            _nCstid = frmSel._id
            txtCst.Text = frmSel._szCstName
        End If
    End Sub

    ''' <summary>
    ''' Invoices and credit notes come from TTrnHdr (not voided), payments from TTrnKnkOff; rows
    ''' before the From date only make up the balance brought forward.
    ''' </summary>
    Private Function ReportDataSet() As DataSet
        Dim szSQL As String = ""
        ' The sign of trnhdrRoundAmt picks the column: 250 gives Debit 250 and Credit 0, while -50
        ' gives Debit 0 and Credit 50. Only an upper date bound is applied, because everything
        ' before From is needed for the balance brought forward.
        szSQL &= " SELECT trnhdrCreateDate as DocDate, trnhdrRcpStr as DocNo, trnhdrType as DocType, trnhdrRefNo as RefNo, " &
                 " CASE WHEN trnhdrRoundAmt>0 THEN trnhdrRoundAmt ELSE 0 END as Debit, CASE WHEN trnhdrRoundAmt<0 THEN -trnhdrRoundAmt ELSE 0 END as Credit " &
                 " FROM TTrnHdr WHERE cstid=@cstid AND bchid=@bchid AND trnhdrVoidDate IS NULL AND trnhdrType IN (@t0,@t1,@t2,@t3) " &
                 " AND trnhdrCreateDate<@to ; " & vbCrLf
        ' Payments have no transaction type of their own, so -1 marks them for the description
        ' switch below. They only ever credit.
        szSQL &= " SELECT trnknkoffDocDate as DocDate, trnknkoffDocNo as DocNo, -1 as DocType, trnknkoffRemarks as RefNo, CAST(0 as money) as Debit, trnknkoffTotalAmt as Credit " &
                 " FROM TTrnKnkOff WHERE cstid=@cstid AND bchid=@bchid AND trnknkoffType=@payment" &
                 " AND trnknkoffDocDate<@to ; " & vbCrLf
        szSQL &= " SELECT *, GETDATE() as Now, @user as UserLogon FROM TCompany ; " & vbCrLf
        szSQL &= " SELECT * FROM TCst WHERE cstid=@cstid AND bchid=@bchid ; " & vbCrLf
        Dim dsData As New DataSet
        ' @to is the day after the To date, so with the strict less-than a document stamped at,
        ' say, 18:30 on the To date is still included.
        mdSQLFillParam(szSQL, dsData, "@cstid", _nCstid, "@bchid", gnBchid, "@t0", CInt(enumTrnType.trnSalesInvoice), "@t1", CInt(enumTrnType.InvoiceCash),
                       "@t2", CInt(enumTrnType.SalesFranchInvoice), "@t3", CInt(enumTrnType.InvoiceCashRtn), "@to", dpTo.Value.Date.AddDays(1),
                       "@payment", CInt(enumKnockOffType.Payment), "@user", glUsrName)

        ' Clone copies only the invoice columns. Both result sets are then merged into one table,
        ' with payment columns lining up by name and MissingSchemaAction.Ignore dropping any
        ' column the invoice query lacks.
        Dim dtAll As DataTable = dsData.Tables(0).Clone
        dtAll.Merge(dsData.Tables(0))
        dtAll.Merge(dsData.Tables(1), False, MissingSchemaAction.Ignore)

        _dtList = New DataTable("VStatementReport")
        _dtList.Columns.Add("DocDate", Type.GetType("System.DateTime"))
        _dtList.Columns.Add("DocNo", Type.GetType("System.String"))
        _dtList.Columns.Add("Description", Type.GetType("System.String"))
        _dtList.Columns.Add("RefNo", Type.GetType("System.String"))
        _dtList.Columns.Add("Debit", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("Credit", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("Balance", Type.GetType("System.Decimal"))

        Dim decBalance As Decimal = 0
        ' DataTable filter expressions read #...# dates as invariant month/day/year, hence the
        ' fixed format whatever the user's culture. Rows before midnight of From only feed the
        ' opening balance.
        For Each dr As DataRow In dtAll.Select("DocDate<#" & dpFrom.Value.Date.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#")
            decBalance += CDec(mdUtil.mdVal(dr("Debit"))) - CDec(mdUtil.mdVal(dr("Credit")))
        Next
        ' The opening row carries zero debit and credit, so its amount is not counted twice. For
        ' example, invoices of 300 and a payment of 200 before From give Balance B/F 100.
        _dtList.Rows.Add(dpFrom.Value.Date, "", mdTools.mdGetLangString(Me.Name, "BalanceBF", "Balance B/F"), "", 0D, 0D, decBalance)
        ' Sorting by DocDate makes the running balance follow date order across invoices and
        ' payments. Continuing the example, an invoice of 250 and then a payment of 150 give
        ' balances of 350 and then 200.
        For Each dr As DataRow In dtAll.Select("DocDate>=#" & dpFrom.Value.Date.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#", "DocDate")
            Dim decDebit As Decimal = CDec(mdUtil.mdVal(dr("Debit")))
            Dim decCredit As Decimal = CDec(mdUtil.mdVal(dr("Credit")))
            decBalance += decDebit - decCredit
            Dim szDesp As String
            ' -1 is a payment, InvoiceCashRtn is a credit note, and every other type the query
            ' admits is an invoice.
            Select Case CInt(mdUtil.mdVal(dr("DocType")))
                Case -1
                    szDesp = mdTools.mdGetLangString(Me.Name, "Payment", "Payment")
                Case CInt(enumTrnType.InvoiceCashRtn)
                    szDesp = mdTools.mdGetLangString(Me.Name, "CreditNote", "Credit Note")
                Case Else
                    szDesp = mdTools.mdGetLangString(Me.Name, "Invoice", "Invoice")
            End Select
            _dtList.Rows.Add(dr("DocDate"), mdUtil.mdStr(dr("DocNo")), szDesp, mdUtil.mdStr(dr("RefNo")), decDebit, decCredit, decBalance)
        Next

        Dim ds As New DataSet
        ' The copies get fixed table names, so the report sees TCompany and TCst whatever names
        ' the fill produced. Copy is needed because a DataTable can belong to only one DataSet.
        ds.Tables.Add(dsData.Tables(2).Copy)
        ds.Tables(0).TableName = "TCompany"
        ds.Tables.Add(dsData.Tables(3).Copy)
        ds.Tables(1).TableName = "TCst"
        ds.Tables.Add(_dtList)
        ' A one-row table holds the report title and the chosen range formatted as dd/MM/yyyy.
        ds.Tables.Add("ReportInfo")
        ds.Tables("ReportInfo").Columns.Add("ReportName")
        ds.Tables("ReportInfo").Columns.Add("SearchingDate")
        ds.Tables("ReportInfo").Rows.Add("Statement of Account", "From Date " & Format(dpFrom.Value, "dd/MM/yyyy") & " To " & Format(dpTo.Value, "dd/MM/yyyy"))
        Return ds
    End Function

    Private Function CheckInput() As Boolean
        ' Both Print and Design call this before any data is built.
        If _nCstid <= 1 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "CustomerCannotEmpty", "Customer cannot empty."), MsgBoxStyle.Exclamation)
            Return False
        End If
        If dpFrom.Value.Date > dpTo.Value.Date Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "InvalidDate", "Invalid date."), MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If Not CheckInput() Then Exit Sub
        Dim obj As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStatementReport, 0)
        ' Data is queried only after a layout was chosen, so cancelling the layout choice runs no
        ' SQL.
        If obj.SelectReportid(dlgRptSelect.enumAction.Print) Then
            mdUtil.mdWait(True)
            Dim rpt As XtraReport = obj.LoadRpt
            rpt.DataSource = ReportDataSet()
            mdUtil.mdWait(False)
            rpt.ShowPreview()
        End If
    End Sub

    Private Sub btDesign_Click(sender As Object, e As EventArgs) Handles btDesign.Click
        If Not CheckInput() Then Exit Sub
        Dim obj As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptStatementReport, 0)
        If obj.SelectReportid(dlgRptSelect.enumAction.Design) Then
            ' The designer receives the same data set as Print, so a layout is edited against real
            ' statement tables.
            obj.Run(ReportDataSet())
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
