''' <summary>
''' Member List: the members of this merchant as the member service keeps them (MMMchtGetMbList).
''' </summary>
Public Class frmMbMbList

    Private Sub frmMbMbList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        dgLV.RowHeadersVisible = False
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub

    ''' <summary>
    ''' A new proxy is built on every click. Its URL is replaced by whatever mdGetMemberWebSvcURL
    ''' returns when given the proxy's default URL.
    ''' </summary>
    Private Sub btGO_Click(sender As Object, e As EventArgs) Handles btGO.Click
        Dim wsvc As New MemberWebSvc.Service1
        wsvc.Url = mdGetMemberWebSvcURL(wsvc.Url)
        mdUtil.mdWait(True)
        Try
            Dim ds As DataSet = wsvc.MMMchtGetMbList(mdTools.mdGetVersion(), clsCommon.GetMchtCode())
            ' A null result or one with no tables unbinds the grid, so rows from an earlier search
            ' do not stay on screen. Otherwise only the first table is shown.
            dgLV.DataSource = If(ds Is Nothing OrElse ds.Tables.Count = 0, Nothing, ds.Tables(0))
        Catch ex As Exception
            clsCommon.LogException("frmMbMbList.GetList : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
        ' This sits after the Try block, so the wait state ends after a caught failure as well as
        ' after success.
        mdUtil.mdWait(False)
    End Sub

End Class
