''' <summary>
''' The eOrder time sessions of the merchant, as the eOrder service lists them. New and opened
''' sessions are saved by dlgEOrder_TmSsn; the list is read again afterwards.
''' </summary>
Public Class frmEOrder_TimeSsn

    Private _dtList As New DataTable

    Private Sub frmEOrder_TimeSsn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmEOrder_TimeSsn))
        ' The service's short field names: la id, lb name, cr/cs time from/to, lc active and the
        ' order types mo dine in, mp take away, mq delivery, ok scan and order.
        AddCol("lb", mdTools.mdGetLangString(Me.Name, "Name", "Name"), "")
        AddCol("cr", mdTools.mdGetLangString(Me.Name, "TimeFrom", "Time From"), "HH:mm")
        AddCol("cs", mdTools.mdGetLangString(Me.Name, "TimeTo", "Time To"), "HH:mm")
        AddCol("lc", mdTools.mdGetLangString(Me.Name, "Active", "Active"), "")
        AddCol("mo", mdTools.mdGetLangString(Me.Name, "DineIn", "Dine In"), "")
        AddCol("mp", mdTools.mdGetLangString(Me.Name, "TakeAway", "Take Away"), "")
        AddCol("mq", mdTools.mdGetLangString(Me.Name, "Delivery", "Delivery"), "")
        AddCol("ok", mdTools.mdGetLangString(Me.Name, "ScanAndOrder", "Scan And Order"), "")
        DispDetail()
    End Sub

    Private Sub AddCol(ByVal szField As String, ByVal szCaption As String, ByVal szFormat As String)
        Dim col As DevExpress.XtraGrid.Columns.GridColumn = gvList.Columns.AddField(szField)
        col.FieldName = szField
        col.Caption = szCaption
        If szFormat <> "" Then
            col.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            col.DisplayFormat.FormatString = szFormat
        End If
        col.Visible = True
    End Sub

    Private Sub DispDetail()
        If gszEOderMchtCode = "" Then Exit Sub
        mdUtil.mdWait(True)
        Try
            Dim tbl As New DataTable
            ' Id 0 and no name list every session.
            clsApiSvc.GetTimeSessionList(gszEOderMchtCode, 0, "", tbl)
            _dtList = tbl
            gcList.DataSource = _dtList
        Catch ex As Exception
            clsCommon.LogException("frmEOrder_TimeSsn.DispDetail.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            mdUtil.mdWait(False)
        End Try
    End Sub

    Private Sub btRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRefresh.Click
        DispDetail()
    End Sub

    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        Dim dlg As New dlgEOrder_TmSsn
        dlg._lId = 0
        If dlg.ShowDialog(Me) = DialogResult.OK Then DispDetail()
    End Sub

    Private Sub btEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEdit.Click
        If gvList.SelectedRowsCount = 0 Then Exit Sub
        Dim dr As DataRow = gvList.GetDataRow(gvList.GetSelectedRows()(0))
        Dim dlg As New dlgEOrder_TmSsn
        dlg._lId = CLng(dr("la"))
        If dlg.ShowDialog(Me) = DialogResult.OK Then DispDetail()
    End Sub

    Private Sub gvList_RowClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles gvList.RowClick
        If CType(e, System.Windows.Forms.MouseEventArgs).Clicks = 2 AndAlso CType(e, System.Windows.Forms.MouseEventArgs).Button = System.Windows.Forms.MouseButtons.Left Then
            btEdit.PerformClick()
        End If
    End Sub

End Class
