''' <summary>
''' Confirmation dialog that makes the user pick one of two actions, cancel all or unclaim, before
''' accepting. Clicking either action button sets _nType and shows a checkbox image on that button
''' while clearing the other's, so the pair behaves like radio buttons. OK closes with
''' DialogResult.OK only once _nType is 1 or 2; No closes with Cancel, and the caller reads _nType
''' after OK.
''' </summary>
Public Class dlgEOrder_DeleteConfirm
    Public _nType As Integer = 0 ' 1 mean cancelAll ,2 means Unclaim

    Private Sub dlgEOrder_DeleteConfirm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub dlgEOrder_DeleteConfirm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "eOrder Delete Confirm"
        mdTools.mdChgCulture(Me, GetType(dlgEOrder_DeleteConfirm))

        mdUtil.mdEventLogging(Me, True)

        ' Passing btNo matches neither action button, so the else branch runs: _nType becomes 0
        ' and both images are cleared, leaving nothing preselected.
        btCancel_ClickButtonArea(btNo, Nothing)
    End Sub

    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        If Not (_nType = 1 Or _nType = 2) Then
            dlgMsgBox.ShowMsg(Me, "Must Choose one action.", vbOKOnly)
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNo.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub btCancel_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btCancelAll.ClickButtonArea, btUnclaim.ClickButtonArea
        If Sender.Equals(btCancelAll) Then
            _nType = 1
            ' Assigned only when empty, so repeated clicks on the same button keep one image
            ' rather than loading another.
            If btCancelAll.SideImage Is Nothing Then btCancelAll.SideImage = My.Resources.checkbox_56

            ' The image is disposed before being dropped so the deselected button releases its
            ' bitmap.
            If btUnclaim.SideImage IsNot Nothing Then
                btUnclaim.SideImage.Dispose()
                btUnclaim.SideImage = Nothing
            End If

        ElseIf Sender.Equals(btUnclaim) Then
            _nType = 2
            If btUnclaim.SideImage Is Nothing Then btUnclaim.SideImage = My.Resources.checkbox_56
            If btCancelAll.SideImage IsNot Nothing Then
                btCancelAll.SideImage.Dispose()
                btCancelAll.SideImage = Nothing
            End If
        Else
            _nType = 0
            If btCancelAll.SideImage IsNot Nothing Then
                btCancelAll.SideImage.Dispose()
                btCancelAll.SideImage = Nothing
            End If
            If btUnclaim.SideImage IsNot Nothing Then
                btUnclaim.SideImage.Dispose()
                btUnclaim.SideImage = Nothing
            End If
        End If
    End Sub
End Class
