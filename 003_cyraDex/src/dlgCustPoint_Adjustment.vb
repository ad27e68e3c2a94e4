''' <summary>
''' Adds points to or takes points from a member (TCstPoint, through clsCustPoint.InsertCstPoint):
''' a positive amount is booked as a sales adjustment, a negative one as a redeem adjustment,
''' which may not take more than the member has.
''' </summary>
Public Class dlgCustPoint_Adjustment

    Private _nCstid As Integer = 0
    Private _nBalance As Integer = 0

    Private Sub dlgCustPoint_Adjustment_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgCustPoint_Adjustment))
        txtBalance.Text = "0"
    End Sub

    Private Sub btSelCust_Click(sender As Object, e As EventArgs) Handles btSelCust.Click
        Dim frmSel As New dlgCstListSel
        If frmSel.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            _nCstid = frmSel._id
            txtCstName.Text = frmSel._szCstName
            _nBalance = clsCustPoint.CheckBalancePoint(_nCstid)
            txtBalance.Text = _nBalance.ToString("#,##0")
        End If
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If _nCstid <= 1 Then
            MsgBox("Invalid Customer", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim nPoint As Integer = CInt(mdUtil.mdVal(txtAdjPoint.Text))
        If nPoint = 0 Then
            MsgBox("Adjustment Point Cannot Empty", MsgBoxStyle.Exclamation)
            txtAdjPoint.Focus()
            Exit Sub
        End If
        If nPoint < 0 AndAlso -nPoint > _nBalance Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "PointNotEnough", "Point balance not enough."), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim nCstpymid As Integer = 0
        Dim decBalance As Decimal = 0
        Dim nBchid As Integer = gnBchid
        Dim bOK As Boolean
        mdUtil.mdWait(True)
        If nPoint > 0 Then
            bOK = clsCustPoint.InsertCstPoint(_nCstid, nPoint, 0, enumCustPointTransType.SalesAdj, nCstpymid, decBalance, nBchid, txtRemarks.Text.Trim)
        Else
            bOK = clsCustPoint.InsertCstPoint(_nCstid, -nPoint, 0, enumCustPointTransType.RedeemAdj, nCstpymid, decBalance, nBchid, txtRemarks.Text.Trim)
        End If
        mdUtil.mdWait(False)

        If bOK Then
            MsgBox(mdTools.mdGetLangString("Global", "SaveSuccessful", "Save successful."), MsgBoxStyle.Information)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox(mdTools.mdGetLangString("Global", "SaveFail", "Save Fail."), MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
