Imports Newtonsoft.Json.Linq

''' <summary>
''' Orders the categories or the items of the eOrder web menu. The list comes from the eOrder
''' service (GetItemList with the view type as its type) in its present order; Save sends the ids
''' back in the new order.
''' </summary>
Public Class frmEOrder_Sorting

    ''' <summary>
    ''' The values are the item list types of the eOrder service.
    ''' </summary>
    Public Enum enumViewType
        Category = 0
        Item = 1
    End Enum

    ''' <summary>
    ''' Set by the caller before the form is shown.
    ''' </summary>
    Public _nViewType As enumViewType = enumViewType.Category

    Private _dtList As New DataTable
    Private _bDirty As Boolean = False

    Private Sub frmEOrder_Sorting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmEOrder_Sorting))
        DispDetail()
    End Sub

    Private Sub frmEOrder_Sorting_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _bDirty AndAlso MsgBox(mdTools.mdGetLangString("Global", "NotYetSaveContinue", "Not yet save. Do you wish to continue?"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Loads the list from the service. Each row keeps its service id in "kt"; the other columns are
    ''' shown as the service sends them.
    ''' </summary>
    Private Sub DispDetail()
        If gszEOderMchtCode = "" Then Exit Sub
        Dim api As New clsApiSvc
        api.DoItemList(CInt(_nViewType))
        Dim ds As DataSet = TryCast(api._objRet, DataSet)
        _dtList = New DataTable
        If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then _dtList = ds.Tables(0)

        gvList.Columns.Clear()
        For Each col As DataColumn In _dtList.Columns
            Dim gc As DevExpress.XtraGrid.Columns.GridColumn = gvList.Columns.AddField(col.ColumnName)
            gc.FieldName = col.ColumnName
            gc.Caption = col.ColumnName
            gc.Visible = True
        Next
        gcList.DataSource = _dtList
        _bDirty = False
    End Sub

    ''' <summary>
    ''' Moves the focused row to nNewIndex (clipped to the list) and keeps it focused.
    ''' </summary>
    Private Sub MoveRow(ByVal nNewIndex As Integer)
        If gvList.SelectedRowsCount = 0 Then Exit Sub
        Dim dr As DataRow = gvList.GetDataRow(gvList.GetSelectedRows()(0))
        Dim nOld As Integer = _dtList.Rows.IndexOf(dr)
        If nNewIndex < 0 Then nNewIndex = 0
        If nNewIndex > _dtList.Rows.Count - 1 Then nNewIndex = _dtList.Rows.Count - 1
        If nOld < 0 OrElse nOld = nNewIndex Then Exit Sub
        Dim arrVal() As Object = dr.ItemArray
        _dtList.Rows.Remove(dr)
        Dim drNew As DataRow = _dtList.NewRow
        drNew.ItemArray = arrVal
        _dtList.Rows.InsertAt(drNew, nNewIndex)
        gvList.FocusedRowHandle = nNewIndex
        _bDirty = True
    End Sub

    Private Function FocusedIndex() As Integer
        If gvList.SelectedRowsCount = 0 Then Return -1
        Return _dtList.Rows.IndexOf(gvList.GetDataRow(gvList.GetSelectedRows()(0)))
    End Function

    Private Sub btTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTop.Click
        MoveRow(0)
    End Sub

    Private Sub btUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUp.Click
        MoveRow(FocusedIndex() - 1)
    End Sub

    Private Sub btDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDown.Click
        MoveRow(FocusedIndex() + 1)
    End Sub

    Private Sub btBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBottom.Click
        MoveRow(_dtList.Rows.Count - 1)
    End Sub

    Private Sub btRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRefresh.Click
        If _bDirty AndAlso MsgBox(mdTools.mdGetLangString("Global", "NotYetSaveContinue", "Not yet save. Do you wish to continue?"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        DispDetail()
    End Sub

    ''' <summary>
    ''' Sends the ids in list order; the position in ListOfSort is the new sort order.
    ''' </summary>
    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        If _dtList.Rows.Count = 0 OrElse Not _dtList.Columns.Contains("kt") Then Exit Sub
        Dim aryId As New JArray
        For Each dr As DataRow In _dtList.Rows
            aryId.Add(CLng(dr("kt")))
        Next
        Dim body As New JObject()
        body.Add("av", "5000")
        body.Add("f", 40000)
        body.Add("kp", gszEOderMchtCode)
        body.Add("gm", CInt(_nViewType))
        body.Add("ListOfSort", aryId)

        mdUtil.mdWait(True)
        Try
            Dim objRet As Object = clsApiSvc.GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Order/UpdateItemSorting", body)
            ' Any object reply means saved; anything else is the error text.
            If objRet.ToString.StartsWith("{") AndAlso objRet.ToString.EndsWith("}") Then
                _bDirty = False
                MsgBox(mdTools.mdGetLangString("Global", "RecordSaved", "Record Saved"), MsgBoxStyle.Information)
            Else
                Throw New Exception("frmEOrder_Sorting.Save : " & objRet.ToString)
            End If
        Catch ex As Exception
            clsCommon.LogException("frmEOrder_Sorting.Save.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            mdUtil.mdWait(False)
        End Try
    End Sub

End Class
