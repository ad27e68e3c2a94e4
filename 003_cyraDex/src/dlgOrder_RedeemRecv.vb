''' <summary>
''' Lets the operator redeem a customer's points against a payment. The caller sets _nCstid and
''' _decPaymentAmt before showing the dialog. On Load, InitVal reads the redeem rate, gets the
''' customer's point balance and fills the balance fields. Points come from the keyboard or the
''' number pad, and the matching amount is refreshed on every edit. OK runs Save, which checks the
''' entry and, only if it passes, fills _nCustRedeemPoint and _nCustRedeemAmt and closes with
''' DialogResult.OK for the caller to read.
''' </summary>
Public Class dlgOrder_RedeemRecv
    Public _nCstid As Integer = 0
    Public _decPaymentAmt As Decimal = 0.00
    Public _decCustPointRedeemRate As Decimal = 0.00
    Public _decCustPointBalAmt As Decimal = 0.00
    Public _nCustBalPoint As Integer = 0
    ''' <summary>
    ''' These two outputs are written only by a successful Save, so after Cancel they keep their
    ''' starting values.
    ''' </summary>
    Public _nCustRedeemPoint As Integer = 0
    Public _nCustRedeemAmt As Decimal = 0.00
    Private Sub btOK_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btOK.ClickButtonArea
        If Save() = True Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub
    Private Sub btCancel_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCancel.ClickButtonArea
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub dlgOrder_RedeemRecv_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Redeem Recv"
        mdTools.mdChgCulture(Me, GetType(dlgOrder_RedeemRecv))
        mdEventLogging(Me, True)
        Call InitVal()
    End Sub

    Private Sub dlgOrder_RedeemRecv_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub
    Private Sub dlgOrder_RedeemRecv_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtPointRedeem.Focus()
        txtPointRedeem.SelectAll()
    End Sub
    Private Sub InitVal()
        Dim sSQL As String = ""
        Dim ds As New DataSet
        sSQL = sSQL & " Select comMoney FROM TSyncCommon WHERE comid=" & 6 & " and bchid=" & gnBchid & " ; "

        mdSQLFillData(sSQL, ds, False, Nothing)
        ' Takes the first column of the first row, so the query must return at least one row.
        _decCustPointRedeemRate = mdVal(ds.Tables(0).AsEnumerable()(0)(0))

        ' The key code chooses between two point sources. The C2B call takes _nCustBalPoint as an
        ' argument, while the other returns the balance.
        If clsKeyCode.GetKeyCode() = "BkJ8" Then
            clsCustPoint_C2B.CheckBalancePoint(_nCstid, _nCustBalPoint, 0)
            _decCustPointBalAmt = clsCustPoint_C2B.ConvertPointToAmount(_nCustBalPoint, _decCustPointRedeemRate)
        Else
            _nCustBalPoint = clsCustPoint.CheckBalancePoint(_nCstid)
            _decCustPointBalAmt = clsCustPoint.ConvertPointToAmount(_nCustBalPoint, _decCustPointRedeemRate)
        End If

        txtPointBal.Text = CStr(_nCustBalPoint)
        txtAmtBal.Text = CStr(_decCustPointBalAmt.ToString("#,##0.00;-#,##0.00"))
        txtPaymentAmt.Text = _decPaymentAmt.ToString("#,##0.00;-#,##0.00")
    End Sub


    Private Function Save() As Boolean
        Dim bSave As Boolean = False
        Dim decRedeemAmt As Decimal = 0.00
        Dim nRedeemPoint As Integer = 0
        ' CInt rounds any fractional value that mdVal returns.
        nRedeemPoint = CInt(mdVal(txtPointRedeem.Text.Trim()))
        decRedeemAmt = clsCustPoint.ConvertPointToAmount(nRedeemPoint, _decCustPointRedeemRate)
        ' Select Case True runs only the first check that matches, in this order: non-positive
        ' points, then more points than the balance, then an amount above the payment. For
        ' example, with a balance of 100, an entry of 150 fails the second check even if its
        ' amount fits the payment.
        Select Case True
            Case nRedeemPoint <= 0
                Call dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "PointRedeemIsZero", ""), MsgBoxStyle.OkOnly)
            Case nRedeemPoint > _nCustBalPoint
                Call dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "NotEnoughPointToRedeem", ""), MsgBoxStyle.OkOnly)
            Case decRedeemAmt > _decPaymentAmt
                Call dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "RedeemAmountCannotMoreThanPaymentAmount", ""), MsgBoxStyle.OkOnly)
            Case Else
                _nCustRedeemPoint = nRedeemPoint
                _nCustRedeemAmt = decRedeemAmt
                bSave = True
        End Select

        Return bSave
    End Function

    Private Sub CtlPadNum1_NumClick(sender As Object, szNum As String) Handles CtlPadNum1.NumClick
        If szNum = "enter" Then
            btOK.PerformClick()
        ElseIf szNum = "clear" Then
            txtPointRedeem.Text = ""
        ElseIf szNum = "back" Then
            Dim strTemp As String = ""
            ' This guard prevents Substring from getting a negative length when the text is empty.
            If txtPointRedeem.Text.Length <> 0 Then
                strTemp = txtPointRedeem.Text
                txtPointRedeem.Text = strTemp.Substring(0, strTemp.Length - 1)
            End If
        Else
            ' Clears any selection first, so a digit pressed after Shown's SelectAll replaces the
            ' old entry instead of adding to it.
            txtPointRedeem.SelectedText = ""
            txtPointRedeem.Text &= szNum
        End If
    End Sub

    Private Sub txtPointRedeem_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPointRedeem.KeyDown
        ' Suppresses Enter with any modifier, but only a bare Enter (KeyData equal to Keys.Enter)
        ' triggers OK.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
        End If
        If e.KeyData = Keys.Enter Then
            e.Handled = True
            btOK.PerformClick()
        End If
    End Sub

    Private Sub txtPointRedeem_TextChanged(sender As Object, e As EventArgs) Handles txtPointRedeem.TextChanged
        Dim nRedeemPoint As Decimal = 0
        ' Uses CDec, so a fractional entry is converted as typed, while Save rounds it with CInt.
        nRedeemPoint = CDec(mdVal(txtPointRedeem.Text.Trim()))
        txtAmtRedeem.Text = clsCustPoint.ConvertPointToAmount(nRedeemPoint, _decCustPointRedeemRate).ToString("#,##0.00;-#,##0.00")
    End Sub
End Class
