''' <summary>
''' Builds a GST return summary for a date range and either prints it as a report or shows it as one
''' pipe-delimited line of figures. btPrint_Click runs the queries, sums purchase and sales lines by
''' GST code with DataTable.Compute, and packs the results into a DataSet of string-formatted tables
''' (TCompany, SumPurchase, SumSales, OthersInfo) for the report. Button1 reuses that same
''' computation by setting the shared _bGenData flag and clicking btPrint in code. The flag sends
''' the run to the text output instead of the report and is cleared once used, so a later normal
''' print click prints again.
''' </summary>
Public Class dlgRptGSTReturn
    ''' <summary>
    ''' Set only by Button1_Click just before it clicks btPrint in code, and reset inside
    ''' btPrint_Click, so it lasts for a single run.
    ''' </summary>
    Private _bGenData As Boolean = False

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hides OK so the dialog is driven by the print buttons, gives all three date pickers a
    ''' day/month/year display, and keeps the data text box hidden until a generate run fills it.
    ''' </summary>
    Private Sub dlgRptGSTReturn_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Report GST Return"
        Call mdUtil.mdEventLogging(Me, True)
        Call mdTools.mdChgCulture(Me, GetType(dlgRptGSTReturn))
        OK_Button.Visible = False
        dpFrom.Format = DateTimePickerFormat.Custom
        dpFrom.CustomFormat = "dd/MM/yyyy"
        dpTo.Format = DateTimePickerFormat.Custom
        dpTo.CustomFormat = "dd/MM/yyyy"
        dpDueDate.Format = DateTimePickerFormat.Custom
        dpDueDate.CustomFormat = "dd/MM/yyyy"
        txtGenData.Visible = False
    End Sub

    Private Sub btPrint_Click(sender As Object, e As EventArgs) Handles btPrint.Click
        Dim ds As New DataSet
        Dim dr As DataRow
        Dim strSQLQuery As String
        Dim str As String
        Dim dsPassData As DataSet
        Dim newPurchaseAmt As Decimal
        Dim newPurchaseGSTAmt As Decimal
        Dim newSalesAmt As Decimal
        Dim newSalesGSTAmt As Decimal

        strSQLQuery = ""
        ' The from date is shifted with True and the to date with False, then fed into the
        ' template's placeholders. The appended GST-account SELECT adds one more result set, which
        ' the code reads as Tables(3). By use, Tables(0) holds company data, Tables(1)
        ' purchase-receive detail lines and Tables(2) transaction detail lines.
        strSQLQuery = String.Format(frmAccGAF._szTransactionByDate, Format(clsCommon.GetDayShiftedTime(dpFrom.Value, True), "yyyy-MM-dd HH:mm:ss"), Format(clsCommon.GetDayShiftedTime(dpTo.Value, False), "yyyy-MM-dd HH:mm:ss")) & vbCrLf
        strSQLQuery &= " SELECT * FROM TGSTAcc WHERE gstaccIsPurchaseCode=0 AND gstaccPercent=0 AND bchid=" & mdConst.gnBchid & vbCrLf
        Call mdSqlComm.mdSQLFillData(strSQLQuery, ds, False, Nothing)

        ' Builds an OR filter from the branch's zero-percent sales codes; if there are none, str
        ' stays empty and the zero-rated figure is reported as 0.00.
        str = ""
        ' For example, codes A and B give "trndtlGSTCode='A' OR trndtlGSTCode='B'".
        For iCnt As Integer = 0 To ds.Tables(3).Rows.Count - 1
            If (str <> "") Then
                str &= " OR "
            End If
            str += "trndtlGSTCode='" & ds.Tables(3)(iCnt).Item("gstaccCode") & "'"
        Next

        dsPassData = New DataSet
        ' Purchase and sales base amounts leave out the adjustment codes, but the matching GST
        ' sums add AJP and AJS. For example, a TX line of 100 with 6 GST plus an AJP line of GST 2
        ' gives a purchase amount of 100 and purchase GST of 8.
        newPurchaseAmt = mdUtil.mdVal(ds.Tables(1).Compute("SUM(gdRcvdtlOrgLineAmt)", "gdRcvdtlGSTCode='TX' OR gdRcvdtlGSTCode='IM' OR gdRcvdtlGSTCode='TX-E43' OR gdRcvdtlGSTCode='TX-RE'"))
        newPurchaseGSTAmt = mdUtil.mdVal(ds.Tables(1).Compute("SUM(gdRcvdtlGSTAmt)", "gdRcvdtlGSTCode='TX' OR gdRcvdtlGSTCode='IM' OR gdRcvdtlGSTCode='TX-E43' OR gdRcvdtlGSTCode='TX-RE' OR gdRcvdtlGSTCode='AJP'"))
        newSalesAmt = mdUtil.mdVal(ds.Tables(2).Compute("SUM(trndtlLineAmt)", "trndtlGSTCode='SR' OR trndtlGSTCode='DS'"))
        newSalesGSTAmt = mdUtil.mdVal(ds.Tables(2).Compute("SUM(trndtlGSTAmt)", "trndtlGSTCode='SR' OR trndtlGSTCode='DS' OR trndtlGSTCode='AJS'"))
        dsPassData.Tables.Add("TCompany")
        dsPassData.Tables("TCompany").Merge(ds.Tables(0).Copy)
        dsPassData.Tables.Add("SumPurchase")
        ' All report columns are strings, so every figure is pre-formatted here. For example,
        ' "#,##0.00;-#,##0.00" turns 1234.5 into "1,234.50" and -1234.5 into "-1,234.50".
        dsPassData.Tables("SumPurchase").Columns.Add("TotalPurchaseAmt", System.Type.GetType("System.String"))
        dsPassData.Tables("SumPurchase").Columns.Add("TotalGSTAmt", System.Type.GetType("System.String"))
        dsPassData.Tables("SumPurchase").Columns.Add("SumCodeIS", System.Type.GetType("System.String"))
        dsPassData.Tables("SumPurchase").Columns.Add("SumCodeISSuspend", System.Type.GetType("System.String"))
        dr = dsPassData.Tables("SumPurchase").NewRow
        dr("TotalPurchaseAmt") = newPurchaseAmt.ToString("#,##0.00;-#,##0.00")
        dr("TotalGSTAmt") = newPurchaseGSTAmt.ToString("#,##0.00;-#,##0.00")
        dr("SumCodeIS") = (New Decimal(mdUtil.mdVal(ds.Tables(1).Compute("SUM(gdRcvdtlOrgLineAmt)", "gdRcvdtlGSTCode='IS'")))).ToString("#,##0.00;-#,##0.00")
        dr("SumCodeISSuspend") = "0.00"
        dsPassData.Tables("SumPurchase").Rows.Add(dr)

        dsPassData.Tables.Add("SumSales")
        dsPassData.Tables("SumSales").Columns.Add("TotalSalesAmt", System.Type.GetType("System.String"))
        dsPassData.Tables("SumSales").Columns.Add("TotalGSTAmt", System.Type.GetType("System.String"))
        dsPassData.Tables("SumSales").Columns.Add("SumCodeZRL", System.Type.GetType("System.String"))
        dsPassData.Tables("SumSales").Columns.Add("SumCodeZRE", System.Type.GetType("System.String"))
        dsPassData.Tables("SumSales").Columns.Add("SumCodeES", System.Type.GetType("System.String"))
        dsPassData.Tables("SumSales").Columns.Add("SumCodeRS", System.Type.GetType("System.String"))
        dr = dsPassData.Tables("SumSales").NewRow
        dr("TotalSalesAmt") = newSalesAmt.ToString("#,##0.00;-#,##0.00")
        dr("TotalGSTAmt") = newSalesGSTAmt.ToString("#,##0.00;-#,##0.00")
        ' Zero-rated local sales use the filter built from the branch's zero-percent codes. An
        ' empty filter falls back to "0.00" rather than calling Compute.
        dr("SumCodeZRL") = If(str = "", "0.00", (New Decimal(mdUtil.mdVal(ds.Tables(2).Compute("SUM(trndtlLineAmt)", str)))).ToString("#,##0.00;-#,##0.00"))
        dr("SumCodeZRE") = (New Decimal(mdUtil.mdVal(ds.Tables(2).Compute("SUM(trndtlLineAmt)", "trndtlGSTCode='ZRE'")))).ToString("#,##0.00;-#,##0.00")
        dr("SumCodeES") = (New Decimal(mdUtil.mdVal(ds.Tables(2).Compute("SUM(trndtlLineAmt)", "trndtlGSTCode='ES' OR trndtlGSTCode='ES43'")))).ToString("#,##0.00;-#,##0.00")
        dr("SumCodeRS") = (New Decimal(mdUtil.mdVal(ds.Tables(2).Compute("SUM(trndtlLineAmt)", "trndtlGSTCode='RS'")))).ToString("#,##0.00;-#,##0.00")
        dsPassData.Tables("SumSales").Rows.Add(dr)

        dsPassData.Tables.Add("OthersInfo")
        dsPassData.Tables("OthersInfo").Columns.Add("StartDate", System.Type.GetType("System.String"))
        dsPassData.Tables("OthersInfo").Columns.Add("EndDate", System.Type.GetType("System.String"))
        dsPassData.Tables("OthersInfo").Columns.Add("DueDate", System.Type.GetType("System.String"))
        dsPassData.Tables("OthersInfo").Columns.Add("GSTAmountPayable", System.Type.GetType("System.String"))
        dsPassData.Tables("OthersInfo").Columns.Add("GSTAmountClaimable", System.Type.GetType("System.String"))
        dr = dsPassData.Tables("OthersInfo").NewRow
        dr("StartDate") = Format(dpFrom.Value, "dd-MM-yyyy").ToString
        dr("EndDate") = Format(dpTo.Value, "dd-MM-yyyy").ToString
        dr("DueDate") = Format(dpDueDate.Value, "dd-MM-yyyy").ToString
        ' The three branches cover every ordering, so only one of the two fields is ever non-zero.
        ' For example, sales GST 500.00 and purchase GST 300.00 give a payable of 200.00 and a
        ' claimable of 0.00. Reversed, they give a claimable of 200.00.
        If newSalesGSTAmt = newPurchaseGSTAmt Then
            dr("GSTAmountPayable") = "0.00"
            dr("GSTAmountClaimable") = "0.00"
        ElseIf newSalesGSTAmt > newPurchaseGSTAmt Then
            dr("GSTAmountPayable") = (newSalesGSTAmt - newPurchaseGSTAmt).ToString("#,##0.00;-#,##0.00")
            dr("GSTAmountClaimable") = "0.00"
        ElseIf newSalesGSTAmt < newPurchaseGSTAmt Then
            dr("GSTAmountPayable") = "0.00"
            dr("GSTAmountClaimable") = (newPurchaseGSTAmt - newSalesGSTAmt).ToString("#,##0.00;-#,##0.00")
        End If
        dsPassData.Tables("OthersInfo").Rows.Add(dr)

        ' Generate mode reuses str for the output line. Field order is sales amount, sales GST,
        ' purchase amount, purchase GST, then zero-rated, exempt, relief and IS sums, followed by
        ' fixed zero fields. The zero-rated field here filters on the literal code 'ZRL', not on
        ' the branch code filter used for the report.
        If _bGenData = True Then
            str = ""
            str += newSalesAmt.ToString("#,##0.00;-#,##0.00") & "|"
            str += newSalesGSTAmt.ToString("#,##0.00;-#,##0.00") & "|"
            str += newPurchaseAmt.ToString("#,##0.00;-#,##0.00") & "|"
            str += newPurchaseGSTAmt.ToString("#,##0.00;-#,##0.00") & "|"
            str += "0|"
            str += (New Decimal(mdUtil.mdVal(ds.Tables(2).Compute("SUM(trndtlLineAmt)", "trndtlGSTCode='ZRL'")))).ToString("#,##0.00;-#,##0.00") & "|"
            str += (New Decimal(mdUtil.mdVal(ds.Tables(2).Compute("SUM(trndtlLineAmt)", "trndtlGSTCode='ZRE'")))).ToString("#,##0.00;-#,##0.00") & "|"
            str += (New Decimal(mdUtil.mdVal(ds.Tables(2).Compute("SUM(trndtlLineAmt)", "trndtlGSTCode='ES' OR trndtlGSTCode='ES43'")))).ToString("#,##0.00;-#,##0.00") & "|"
            str += (New Decimal(mdUtil.mdVal(ds.Tables(2).Compute("SUM(trndtlLineAmt)", "trndtlGSTCode='RS'")))).ToString("#,##0.00;-#,##0.00") & "|"
            str += (New Decimal(mdUtil.mdVal(ds.Tables(1).Compute("SUM(gdRcvdtlOrgLineAmt)", "gdRcvdtlGSTCode='IS'")))).ToString("#,##0.00;-#,##0.00") & "|"
            str += "0.00|"
            str += "0.00|"
            str += "0.00|"
            str += "0|"
            str += "0.00|"
            str += "0|"
            str += "0.00|"
            str += "0|"
            str += "0.00|"
            str += "0|"
            str += "0.00|"
            str += "0|"
            str += "0.00|"
            str += "0.00|"
            txtGenData.Text = str
            txtGenData.Visible = True

            ' Clearing the flag before leaving means the next btPrint click prints normally. Exit
            ' Sub skips the report code below.
            _bGenData = False
            Exit Sub
        End If

        Dim clsPrintRpt = New clsPrintDevRpt
        ' The xmlDesign machine setting "1" opens the report designer and then still prints below.
        ' "2" passes False as the fourth print argument, and any other value passes True.
        If (mdRegistry.mdRegGetLocalMachineString("xmlDesign", "0") = "1") Then
            clsPrintRpt.DevReportDesign(Me, dsPassData, clsXmlSto.enumXmlStoType.TypeRptGSTReturn)
        End If

        If (mdRegistry.mdRegGetLocalMachineString("xmlDesign", "0") = "2") Then
            clsPrintRpt.DevReportPrint(Me, dsPassData, clsXmlSto.enumXmlStoType.TypeRptGSTReturn, False, False)
        Else
            clsPrintRpt.DevReportPrint(Me, dsPassData, clsXmlSto.enumXmlStoType.TypeRptGSTReturn, True, False)
        End If
    End Sub

    ''' <summary>
    ''' PerformClick runs btPrint_Click right away, so the flag set just before it is seen and then
    ''' cleared within that same call.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        _bGenData = True
        btPrint.PerformClick()
    End Sub
End Class
