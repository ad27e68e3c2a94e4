Imports Newtonsoft.Json.Linq

''' <summary>
''' How a menu item (_nMnItmId) or stock item (_nStoItmId) appears on the e-order web menu of the
''' merchant _szEOderMchtCode (branch _nBchid): the service's item record is listed field by
''' field; its picture can be set or removed, and the item can be taken off the web menu.
''' </summary>
Public Class dlgEOrder_ItemInfo

    ''' <summary>
    ''' Set by the caller before the form is shown; the load reads them.
    ''' </summary>
    Public _nBchid As Integer = 0
    Public _nMnItmId As Integer = 0
    ''' <summary>
    ''' Both item ids are passed to the lookup, and whichever the caller does not set stays 0.
    ''' </summary>
    Public _nStoItmId As Integer = 0
    Public _szEOderMchtCode As String = ""

    ''' <summary>
    ''' The web item id taken from "kt". A value of 0 means the item is not on the web menu, and it
    ''' disables the image and delete buttons.
    ''' </summary>
    Private _lItemID As Long = 0
    Private _dtList As New DataTable

    Private Sub dlgEOrder_ItemInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Web Item Info"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgEOrder_ItemInfo))
        txtMcht.Text = _szEOderMchtCode
        dgLV.RowHeadersVisible = False
        dgLV.ReadOnly = True
        DispDetail()
    End Sub

    ''' <summary>
    ''' The first row of the service's answer, one line per field; its "kt" is the web item id.
    ''' </summary>
    Private Sub DispDetail()
        _lItemID = 0
        _dtList = New DataTable
        _dtList.Columns.Add("Field", Type.GetType("System.String"))
        _dtList.Columns.Add("Value", Type.GetType("System.String"))
        Try
            mdUtil.mdWait(True)
            ' The lookup is called with the merchant code, 0 and both item ids.
            Dim ds As DataSet = clsApiSvc.GetItemInfo(_szEOderMchtCode, 0, _nMnItmId, _nStoItmId)
            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                Dim dr As DataRow = ds.Tables(0).Rows(0)
                ' Each column becomes one Field/Value line, so a column "kt" holding 123 shows as
                ' kt and 123.
                For Each col As DataColumn In ds.Tables(0).Columns
                    _dtList.Rows.Add(col.ColumnName, mdUtil.mdStr(dr(col)))
                Next
                ' Without a "kt" column the id stays 0 and the item counts as not on the web menu.
                If ds.Tables(0).Columns.Contains("kt") Then _lItemID = CLng(mdUtil.mdVal(dr("kt")))
            End If
        Catch ex As Exception
            clsCommon.LogException("dlgEOrder_ItemInfo.DispDetail.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            mdUtil.mdWait(False)
        End Try
        dgLV.DataSource = _dtList
        clsLV.LVAutoColumn(dgLV)
        btSetImage.Enabled = _lItemID <> 0
        btRemoveImage.Enabled = _lItemID <> 0
        btDelete.Enabled = _lItemID <> 0
        lbMsg.Text = If(_lItemID = 0, mdTools.mdGetLangString(Me.Name, "NotOnWeb", "This item is not on the web menu."), "")
    End Sub

    Private Sub btSetImage_Click(sender As Object, e As EventArgs) Handles btSetImage.Click
        Dim dlg As New OpenFileDialog
        dlg.Filter = "Image Files|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
        ' Closing the file dialog with Cancel stops here.
        If dlg.ShowDialog(Me) = DialogResult.Cancel Then Exit Sub
        Try
            mdUtil.mdWait(True)
            ' Sent as the "JsonData" part of one upload, together with the file bytes in the
            ' "image" part.
            Dim jsonObj As New JObject
            jsonObj.Add("av", "5000")
            jsonObj.Add("kp", _szEOderMchtCode)
            jsonObj.Add("kt", _lItemID)
            Dim uploadSpecs(1) As clsHttpFileUpload.UploadSpec
            uploadSpecs(0) = New clsHttpFileUpload.UploadSpec(jsonObj, "JsonData")
            uploadSpecs(1) = New clsHttpFileUpload.UploadSpec(IO.File.ReadAllBytes(dlg.FileName), IO.Path.GetFileName(dlg.FileName), "image")
            Dim dtImg As New DataTable
            ' The upload returns the stored file's row, and its "ih" is then linked to the web
            ' item. If the upload fails or returns no row, the item is left unchanged.
            If clsApiSvc.UpdateImage(uploadSpecs, dtImg) AndAlso dtImg.Rows.Count > 0 Then
                Dim dtRet As New DataTable
                clsApiSvc.UpdateItemInfo(_lItemID, CLng(dtImg.Rows(0)("ih")), dtRet)
            End If
        Catch ex As Exception
            clsCommon.LogException("dlgEOrder_ItemInfo.SetImage.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            mdUtil.mdWait(False)
        End Try
        ' Reloads in every case, so the list shows the service's current record.
        DispDetail()
    End Sub

    Private Sub btRemoveImage_Click(sender As Object, e As EventArgs) Handles btRemoveImage.Click
        If MsgBox(mdTools.mdGetLangString(Me.Name, "RemoveImage", "Remove the image of this item?"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Try
            mdUtil.mdWait(True)
            ' File id 0 unlinks the picture.
            Dim dtRet As New DataTable
            clsApiSvc.UpdateItemInfo(_lItemID, 0, dtRet)
        Catch ex As Exception
            clsCommon.LogException("dlgEOrder_ItemInfo.RemoveImage.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            mdUtil.mdWait(False)
        End Try
        DispDetail()
    End Sub

    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        If MsgBox(mdTools.mdGetLangString(Me.Name, "DeleteWebItem", "Remove this item from the web menu?"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Try
            mdUtil.mdWait(True)
            ' If the service removes the item, the reload finds no record, so _lItemID returns to
            ' 0 and the buttons are disabled.
            clsApiSvc.DeleteItem(_szEOderMchtCode, _lItemID)
        Catch ex As Exception
            clsCommon.LogException("dlgEOrder_ItemInfo.Delete.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            mdUtil.mdWait(False)
        End Try
        DispDetail()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
