''' <summary>
''' Dialog that records a cashier opening amount and memo, typed on on-screen pads or filled from a
''' cash-count sub-dialog, and passes them to _cChrCtrl.SaveOpen. The caller must set _cChrCtrl and
''' _nType before showing it. Typing an amount discards any stored cash-count list so it cannot
''' disagree with the amount, while an accepted count fills the amount and keeps its list. OK runs
''' Save, which first checks cashier status for open and pending-close types.
''' </summary>
Public Class dlgChrOpen
    Public _nID As Integer
    Private _bInit As Boolean = False
    ''' <summary>
    ''' Counts from the last accepted cash-count dialog; Nothing once the amount is typed by hand.
    ''' </summary>
    Private _lstCashCount As List(Of Integer)
    Private _decLost As Decimal = 0.0
    Private _trnhdrid As Integer = 0
    Public _cChrCtrl As clsChrCtrl
    Public _nType As mdConst.enumChrType = mdConst.enumChrType.TypeNon

    Private Sub btOK_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btOK.ClickButtonArea
        If btCancel.Visible = False Then
            'Save success no need show, close process it
            DialogResult = DialogResult.Cancel
            Close()
            Exit Sub
        End If

        If Save() Then
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    Private Sub btCancel_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCancel.ClickButtonArea
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub dlgChrOpen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = "Cashier Open"
        mdTools.mdChgCulture(Me, GetType(dlgChrOpen))
        mdUtil.mdEventLogging(Me, True)
        ' The pads write into whichever text box is assigned here.
        CtlPadNum1.TextBoxControl = txtAmt
        CtlPadKeyboard1.TextBoxControl = txtMemo
    End Sub

    Private Sub dlgChrOpen_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub CtlPadNum1_NumClick(sender As Object, szNum As String) Handles CtlPadNum1.NumClick
        Dim bClearCashCount As Boolean = False

        If szNum = "enter" Then
        ElseIf szNum = "clear" Then
            bClearCashCount = True
            CtlPadNum1.TextBoxControl.Text = ""
        Else
            bClearCashCount = True
            CtlPadNum1.TextBoxControl.SelectedText = ""
            CtlPadNum1.TextBoxControl.Text += szNum
        End If
        ' Enter leaves the count list alone; clear or any digit drops it, so SaveOpen receives
        ' Nothing for a typed amount.
        If bClearCashCount AndAlso _lstCashCount IsNot Nothing Then
            _lstCashCount.Clear()
            _lstCashCount = Nothing
        End If
    End Sub

    Private Sub btCashCount_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCashCount.ClickButtonArea
        Dim dlg As New dlgOrder_CashCount
        Dim decAmt As Decimal = 0.0

        If _lstCashCount IsNot Nothing Then
            ' A copy is passed so that cancelling the count dialog leaves this form's list
            ' unchanged.
            dlg._lstCashCount = New List(Of Integer)(_lstCashCount)
        End If
        ' Only a close shows the total-cash field and warning; otherwise the received label reads
        ' "Total".
        If _nType = mdConst.enumChrType.TypeClose Then
            dlg._bWarningMsg = True
        Else
            dlg.lbTtlCash.Visible = False
            dlg.txtTtlCash.Visible = False
            dlg.lbCashRcv.Text = "Total"
        End If
        dlg.lbTitle.Text = lbAmt.Text

        If dlg.ShowDialog(Me) = DialogResult.OK Then
            decAmt = dlg._decAmt
            ' The amount is shown with two decimals, so 125.5 becomes "125.50".
            _lstCashCount = New List(Of Integer)(dlg._lstCashCount)
            txtAmt.Text = decAmt.ToString("0.00")
        End If
        dlg.Dispose()
    End Sub

    Private Function Save() As Boolean
        Dim bRet As Boolean = False
        Dim nRet As Integer = 0

        If _nType = mdConst.enumChrType.TypeOpen OrElse _nType = mdConst.enumChrType.TypePendingClose Then
            ' The status check runs only for open and pending-close saves.
            nRet = clsChrCtrl.GetCashierStatus("")
            If nRet = 3 Then
                'open but close is not Actionned yet
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "CashAlreadyOpen", ""), MsgBoxStyle.Information)
                Exit Function
            ElseIf (_nType = mdConst.enumChrType.TypeOpen OrElse _nType = mdConst.enumChrType.TypePendingClose) AndAlso nRet = 2 Then
                'close is done
                If mdConst.gbAllowChrPendingClose Then
                    _nType = mdConst.enumChrType.TypePendingClose
                Else
                    dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "CashAlreadyOpen", ""), MsgBoxStyle.Information)
                    Exit Function
                End If
            End If
        End If

        ' Empty amount text returns False without saving, so the dialog stays open. A value of
        ' zero asks for confirmation, and any answer but No saves.
        If txtAmt.Text <> "" Then
            If mdUtil.mdVal(txtAmt.Text) <> 0.0 OrElse dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "AmountIsEmptyAreYouSureToSave", ""), MsgBoxStyle.Information Or MsgBoxStyle.YesNo) <> MsgBoxResult.No Then
                bRet = _cChrCtrl.SaveOpen(Me, CDec(mdUtil.mdVal(txtAmt.Text)), txtMemo.Text.Trim, _lstCashCount, _nType, "", "")
            End If
        End If
        Return bRet
    End Function

    Private Sub CtlPadKeyboard1_NumClick(sender As Object, szNum As String) Handles CtlPadKeyboard1.NumClick
        If szNum = "enter" Then
            ' Enter on the memo keyboard presses OK.
            btOK.PerformClick()
        ElseIf szNum = "clear" Then
            CtlPadKeyboard1.TextBoxControl.Text = ""
        ElseIf szNum = "back" Then
            ' A nonzero length counts as True, so back on an empty memo does nothing.
            If CtlPadKeyboard1.TextBoxControl.Text.Length Then
                CtlPadKeyboard1.TextBoxControl.Text = CtlPadKeyboard1.TextBoxControl.Text.Substring(0, CtlPadKeyboard1.TextBoxControl.Text.Length - 1)
            End If
        Else
            CtlPadKeyboard1.TextBoxControl.SelectedText = ""
            CtlPadKeyboard1.TextBoxControl.Text += szNum
        End If
    End Sub

End Class
