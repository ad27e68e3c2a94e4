Imports Newtonsoft.Json.Linq

''' <summary>
''' Import and export of the e-order web menu. The categories or items (chosen in the list) are
''' read from the e-order service and can be exported to a CSV file; a CSV file in the same
''' columns (as exported, edited) is sent back to the service, which adds or updates the rows
''' by their id ("kt", empty or 0 for a new row).
''' </summary>
Public Class dlgEOrder_ImportMenu

    ''' <summary>
    ''' Replaced on each load by the service's table, or by an empty table when no merchant code is
    ''' set or the call fails.
    ''' </summary>
    Private _dtList As New DataTable
    ''' <summary>
    ''' Keeps the index set during load from loading the list a second time.
    ''' </summary>
    Private _bInit As Boolean = False

    Private Sub dlgEOrder_ImportMenu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Import & Export Item"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgEOrder_ImportMenu))
        dgLV.RowHeadersVisible = False
        dgLV.ReadOnly = True

        ' The positions are the item list types of the e-order service.
        cbType.Items.Clear()
        cbType.Items.Add(mdTools.mdGetLangString(Me.Name, "Category", "Category"))
        cbType.Items.Add(mdTools.mdGetLangString(Me.Name, "Item", "Item"))
        ' Index 1, the item list, is shown first.
        cbType.SelectedIndex = 1
        _bInit = True
        DispDetail()
    End Sub

    Private Sub cbType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbType.SelectedIndexChanged
        If _bInit Then DispDetail()
    End Sub

    Private Sub DispDetail()
        ' A fresh table each time, so a failed call shows an empty grid rather than the previous
        ' list.
        _dtList = New DataTable
        ' Without a merchant code nothing is requested and the list stays empty.
        If gszEOderMchtCode <> "" Then
            Try
                mdUtil.mdWait(True)
                ' The combo's index is passed as the list type: 0 for categories, 1 for items.
                Dim ds As DataSet = clsApiSvc.GetItemList(gszEOderMchtCode, cbType.SelectedIndex)
                If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then _dtList = ds.Tables(0)
            Catch ex As Exception
                clsCommon.LogException("dlgEOrder_ImportMenu.DispDetail.Error : ", ex, "")
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Finally
                mdUtil.mdWait(False)
            End Try
        End If
        dgLV.DataSource = _dtList
        clsLV.LVAutoColumn(dgLV)
        lbMsg.Text = _dtList.Rows.Count & " " & mdTools.mdGetLangString(Me.Name, "Rows", "row(s)")
    End Sub

    Private Sub btExport_Click(sender As Object, e As EventArgs) Handles btExport.Click
        ' An empty list has nothing to export.
        If _dtList.Rows.Count = 0 Then Exit Sub
        ' Exports the grid's columns, the same columns the import sends back.
        clsCSV.LVExportToCSV(Me, dgLV)
    End Sub

    Private Sub btImport_Click(sender As Object, e As EventArgs) Handles btImport.Click
        If gszEOderMchtCode = "" Then Exit Sub
        Dim dtFile As DataTable
        Using dlg As New OpenFileDialog
            dlg.Filter = "CSV (*.csv)|*.csv"
            If dlg.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            Try
                dtFile = clsCSV.ReadCSV(dlg.FileName)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                Exit Sub
            End Try
        End Using
        ' An empty file stops here, before the confirmation is asked.
        If dtFile.Rows.Count = 0 Then Exit Sub
        If MsgBox(dtFile.Rows.Count & " " & mdTools.mdGetLangString(Me.Name, "ConfirmImport", "row(s) will be sent to the web menu. Continue?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub

        Dim aryRow As New JArray
        For Each dr As DataRow In dtFile.Rows
            Dim jRow As New JObject
            For Each col As DataColumn In dtFile.Columns
                ' Every cell is sent as text under its column header, so the file's headers become
                ' the field names the service reads.
                jRow.Add(col.ColumnName, mdUtil.mdStr(dr(col)))
            Next
            aryRow.Add(jRow)
        Next
        Dim body As New JObject()
        ' Fixed fields the service expects. The merchant code goes in "kp" and the list type in
        ' "gm", using the same index as the list.
        body.Add("av", "5000")
        body.Add("f", 40000)
        body.Add("kp", gszEOderMchtCode)
        body.Add("gm", cbType.SelectedIndex)
        body.Add("ListOfItem", aryRow)

        Try
            mdUtil.mdWait(True)
            ' Only a reply shaped like a JSON object counts as done. Any other reply is thrown
            ' with its text, so it is logged and shown.
            Dim objRet As Object = clsApiSvc.GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Order/ImportItem", body)
            If objRet.ToString.StartsWith("{") AndAlso objRet.ToString.EndsWith("}") Then
                MsgBox(mdTools.mdGetLangString("Global", "Complete", "Complete"), MsgBoxStyle.Information)
            Else
                Throw New Exception("dlgEOrder_ImportMenu.Import : " & objRet.ToString)
            End If
        Catch ex As Exception
            clsCommon.LogException("dlgEOrder_ImportMenu.Import.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            mdUtil.mdWait(False)
        End Try
        ' Reloads from the service in every case, so the grid shows the state after the import
        ' attempt.
        DispDetail()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
