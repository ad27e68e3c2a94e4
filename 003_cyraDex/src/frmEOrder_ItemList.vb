Imports Newtonsoft.Json.Linq

''' <summary>
''' The items of the eOrder web menu, as the eOrder service lists them, to give each item its
''' picture: Set Image uploads a picture file and links it to the item; Remove Image unlinks it.
''' </summary>
Public Class frmEOrder_ItemList

    Private _dtList As New DataTable

    Private Sub frmEOrder_ItemList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmEOrder_ItemList))
        DispDetail()
    End Sub

    ''' <summary>
    ''' Loads the item list (type 1, items) from the service. Each row keeps its service id in "kt";
    ''' the other columns are shown as the service sends them.
    ''' </summary>
    Private Sub DispDetail()
        If gszEOderMchtCode = "" Then Exit Sub
        Dim api As New clsApiSvc
        api.DoItemList(1)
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
    End Sub

    Private Sub btRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRefresh.Click
        DispDetail()
    End Sub

    ''' <summary>
    ''' The service id of the selected item, or 0.
    ''' </summary>
    Private Function SelectedItemId() As Long
        If gvList.SelectedRowsCount = 0 OrElse Not _dtList.Columns.Contains("kt") Then Return 0
        Return CLng(gvList.GetDataRow(gvList.GetSelectedRows()(0))("kt"))
    End Function

    ''' <summary>
    ''' Uploads the picked picture with the item id, then links the returned file ("ih") to the item.
    ''' </summary>
    Private Sub btSetImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSetImage.Click
        Dim lItemID As Long = SelectedItemId()
        If lItemID = 0 Then Exit Sub
        Dim dlg As New OpenFileDialog
        dlg.Filter = "Image Files|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
        If dlg.ShowDialog(Me) = DialogResult.Cancel Then Exit Sub

        mdUtil.mdWait(True)
        Try
            Dim jsonObj As New JObject
            jsonObj.Add("av", "5000")
            jsonObj.Add("kp", gszEOderMchtCode)
            jsonObj.Add("kt", lItemID)
            Dim uploadSpecs(1) As clsHttpFileUpload.UploadSpec
            uploadSpecs(0) = New clsHttpFileUpload.UploadSpec(jsonObj, "JsonData")
            uploadSpecs(1) = New clsHttpFileUpload.UploadSpec(IO.File.ReadAllBytes(dlg.FileName), IO.Path.GetFileName(dlg.FileName), "image")

            Dim dtImg As New DataTable
            If clsApiSvc.UpdateImage(uploadSpecs, dtImg) AndAlso dtImg.Rows.Count > 0 Then
                Dim dtRet As New DataTable
                clsApiSvc.UpdateItemInfo(lItemID, CLng(dtImg.Rows(0)("ih")), dtRet)
            End If
        Catch ex As Exception
            clsCommon.LogException("frmEOrder_ItemList.SetImage.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            mdUtil.mdWait(False)
        End Try
        DispDetail()
    End Sub

    Private Sub btRemoveImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRemoveImage.Click
        Dim lItemID As Long = SelectedItemId()
        If lItemID = 0 Then Exit Sub
        If MsgBox(mdTools.mdGetLangString(Me.Name, "RemoveImage", "Remove the image of this item?"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        mdUtil.mdWait(True)
        Try
            ' File id 0 unlinks the picture.
            Dim dtRet As New DataTable
            clsApiSvc.UpdateItemInfo(lItemID, 0, dtRet)
        Catch ex As Exception
            clsCommon.LogException("frmEOrder_ItemList.RemoveImage.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            mdUtil.mdWait(False)
        End Try
        DispDetail()
    End Sub

End Class
