Imports System.Data.SqlClient

''' <summary>
''' Order Transaction: the lines ordered at the POS in a period (VOdrFull), with their order and
''' table, whether the order is still open or already paid. Export writes them to a CSV file.
''' </summary>
Public Class frmOrderTransList

    ''' <summary>
    ''' Holds the result of the last search. It starts as an empty table, so Export before any
    ''' search finds no rows and does nothing.
    ''' </summary>
    Private _dtList As New DataTable

    Private Sub frmOrderTransList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmOrderTransList))
        dpFrom.Value = Today
        dpTo.Value = Today
        ' Each field name given here must match a column name returned by the SELECT in
        ' btSch_Click.
        clsDevEx.GridViewAddColumn(gvList, "odrhdrOrderNo", mdTools.mdGetLangString(Me.Name, "Table", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrhdrTblGrp", mdTools.mdGetLangString(Me.Name, "TableGroup", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrdtlCreateTime", mdTools.mdGetLangString(Me.Name, "OrderTime", ""), True, False, "dd/MM/yyyy hh:mm tt", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrdtlDesp1", mdTools.mdGetLangString(Me.Name, "ItemName", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrdtlQty", mdTools.mdGetLangString(Me.Name, "Qty", ""), True, False, "#,##0.##", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrdtlQtyPaid", mdTools.mdGetLangString(Me.Name, "QtyPaid", ""), True, False, "#,##0.##", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrdtlLineAmt", mdTools.mdGetLangString(Me.Name, "Amount", ""), True, False, "#,##0.00;-#,##0.00", DevExpress.Data.SummaryItemType.None, True)
        clsDevEx.GridViewAddColumn(gvList, "odrhdrFinish", mdTools.mdGetLangString(Me.Name, "Finished", ""), True, False, "", DevExpress.Data.SummaryItemType.None, True)
        gcList.DataSource = _dtList
        ' Export is offered only when the export bit is set in the user's report level flags.
        btExport.Visible = ((glUsrRptLevel And enumUsrRptLevel.RptLevelCanExportReport) <> 0)
    End Sub

    Private Sub btSch_Click(sender As Object, e As EventArgs) Handles btSch.Click
        mdUtil.mdWait(True)
        ' Each search gets a fresh table. If the query fails, the error is logged and this empty
        ' table still replaces the old list, so the grid is cleared rather than left showing the
        ' previous result.
        Dim dt As New DataTable
        Try
            Using cn As New SqlConnection(mdGetSQLConnectString())
                Using da As New SqlDataAdapter(" SELECT odrhdrOrderNo, odrhdrTblGrp, odrdtlCreateTime, odrdtlDesp1, odrdtlQty, odrdtlQtyPaid, odrdtlLineAmt, odrhdrFinish " &
                                               " FROM VOdrFull WHERE bchid=@bchid AND odrdtlCreateTime>=@from AND odrdtlCreateTime<@to " &
                                               " ORDER BY odrdtlCreateTime, odrhdrOrderNo ", cn)
                    da.SelectCommand.Parameters.AddWithValue("@bchid", gnBchid)
                    da.SelectCommand.Parameters.AddWithValue("@from", dpFrom.Value.Date)
                    ' The upper bound is the midnight after the To day and is exclusive, so the
                    ' whole To day is included. With From and To both on one day, rows run from
                    ' that day's 00:00 up to, but not including, 00:00 of the next day. A From
                    ' later than To returns no rows.
                    da.SelectCommand.Parameters.AddWithValue("@to", dpTo.Value.Date.AddDays(1))
                    da.Fill(dt)
                End Using
            End Using
        Catch ex As Exception
            mdLogException(ex, False, False, "frmOrderTransList.Search")
        End Try
        _dtList = dt
        gcList.DataSource = _dtList
        mdUtil.mdWait(False)
    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        If _dtList.Rows.Count = 0 Then Exit Sub
        Dim lSave As New SaveFileDialog
        lSave.DefaultExt = "*.csv"
        lSave.Filter = "CSV File|*.csv"
        ' Any result other than Cancel writes the file. The grid control is exported, not _dtList
        ' directly.
        If lSave.ShowDialog(Me) <> System.Windows.Forms.DialogResult.Cancel Then
            gcList.ExportToCsv(lSave.FileName)
        End If
    End Sub

End Class
