Imports System.Data.SqlClient

''' <summary>
''' Sales Report With Detail: the lines of the sales (VTrnDtl) of a period, each with its receipt,
''' date and item, voided sales left out. Print Report prints them on the stored layout of this
''' report (clsXmlSto TypeRptTrnDtlList); Export writes them to a CSV file.
''' </summary>
Public Class frmSalesReport

    ''' <summary>
    ''' Each search replaces this with the table the query fills. Before the first search it has no
    ''' columns, which btReportPrint_Click checks.
    ''' </summary>
    Private _dtList As New DataTable

    Private Sub frmSalesReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmSalesReport))
        ' Both dates start on today, so the first search lists today's sales only.
        dpFrom.Value = Today
        dpTo.Value = Today
        ' The grid columns are set once here and bound by field name, so the query in btSch_Click
        ' must keep these column names.
        clsDevEx.GridViewAddColumn(gvList, "trnhdrRcpStr", mdTools.mdGetLangString(Me.Name, "ReceiptNo", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        ' The receipt time is shown on a 12-hour clock with AM/PM.
        clsDevEx.GridViewAddColumn(gvList, "trnhdrDateTrans", mdTools.mdGetLangString(Me.Name, "ReceiptDate", ""), True, False, "dd/MM/yyyy hh:mm tt", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "trndtlRcpName", mdTools.mdGetLangString(Me.Name, "ItemName", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "CatName", mdTools.mdGetLangString(Me.Name, "Category", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "ktnName", mdTools.mdGetLangString(Me.Name, "Department", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "trndtlQty", mdTools.mdGetLangString(Me.Name, "Qty", ""), True, False, "#,##0.##", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "trndtlPrice", mdTools.mdGetLangString(Me.Name, "Price", ""), True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "trndtlLineAmt", mdTools.mdGetLangString(Me.Name, "Amount", ""), True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.None, True)
        gcList.DataSource = _dtList
        btExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0)
    End Sub

    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        mdUtil.mdWait(True)
        Dim dt As New DataTable
        Try
            Using cn As New SqlConnection(mdGetSQLConnectString())
                ' Lines are ordered by time, receipt and line index, so each receipt's lines stay
                ' together in their entered order.
                Using da As New SqlDataAdapter(" SELECT trnhdrRcpStr, trnhdrDateTrans, trndtlRcpName, CatName, ktnName, trndtlQty, trndtlPrice, trndtlLineAmt " &
                                               " FROM VTrnDtl WHERE bchid=@bchid AND trnhdrDateTrans>=@from AND trnhdrDateTrans<@to AND trnhdrVoidDate IS NULL " &
                                               " ORDER BY trnhdrDateTrans, trnhdrRcpStr, trndtlIndex ", cn)
                    da.SelectCommand.Parameters.AddWithValue("@bchid", gnBchid)
                    da.SelectCommand.Parameters.AddWithValue("@from", dpFrom.Value.Date)
                    ' The day after the To date, compared with <, takes in every time on the last
                    ' day.
                    da.SelectCommand.Parameters.AddWithValue("@to", dpTo.Value.Date.AddDays(1))
                    da.Fill(dt)
                End Using
            End Using
        Catch ex As Exception
            ' If the query fails, dt has no columns and still replaces the list, so printing then
            ' stops at the check in btReportPrint_Click.
            mdLogException(ex, False, False, "frmSalesReport.Search")
        End Try
        _dtList = dt
        gcList.DataSource = _dtList
        mdUtil.mdWait(False)
    End Sub

    Private Sub btReportPrint_Click(sender As Object, e As EventArgs) Handles btReportPrint.Click
        ' A search that found no rows still has columns, so an empty period prints an empty
        ' report.
        If _dtList.Columns.Count = 0 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "NoItemToPrint", "No Item to Print"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim lRpt As New clsRptDesigner(Me, clsXmlSto.enumXmlStoType.TypeRptTrnDtlList, 0)
        If lRpt.SelectReportid(dlgRptSelect.enumAction.Print) Then
            Dim lXtraReport As DevExpress.XtraReports.UI.XtraReport = lRpt.LoadRpt
            ' The report gets the list under the name SalesReport.
            lXtraReport.DataSource = clsRptDesigner.CreateDataSet(_dtList, "SalesReport")
            lXtraReport.ShowPreview()
        End If
    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        ' Unlike printing, export needs at least one row.
        If _dtList.Rows.Count = 0 Then Exit Sub
        Dim lSave As New SaveFileDialog
        lSave.DefaultExt = "*.csv"
        lSave.Filter = "CSV File|*.csv"
        ' Any result but Cancel writes the grid, as shown, to the chosen file.
        If lSave.ShowDialog(Me) <> System.Windows.Forms.DialogResult.Cancel Then
            gcList.ExportToCsv(lSave.FileName)
        End If
    End Sub

End Class
