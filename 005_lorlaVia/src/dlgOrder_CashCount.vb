''' <summary>
''' A touch-screen dialog for counting cash by denomination: each of twelve textboxes holds a count
''' for one face value from 0.01 to 100. The total is recomputed by CalSum on every text change and
''' shown in txtCashRcv. The caller sets the public fields before showing the dialog; Load copies
''' any preloaded counts into the boxes. A number pad types into whichever box last took focus, and
''' on OK the total and the twelve counts are written back to the public fields.
''' </summary>
Public Class dlgOrder_CashCount

    ''' <summary>
    ''' Counted total, set only when OK is pressed; read it after DialogResult.OK.
    ''' </summary>
    Public _decAmt As Decimal
    ''' <summary>
    ''' When True, a nonzero total needs one extra confirmation before closing.
    ''' </summary>
    Public _bWarningMsg As Boolean = False
    ''' <summary>
    ''' Counts in face-value order 0.01, 0.05, 0.10, 0.20, 0.50, 1, 2, 5, 10, 20, 50, 100; Load
    ''' reads this order and OK writes it.
    ''' </summary>
    Public _lstCashCount As List(Of Integer)
    ''' <summary>
    ''' Box last given focus, kept so its gold highlight can be reset when another box is picked.
    ''' </summary>
    Dim _lbActive As TextBox
    ''' <summary>
    ''' Must be set before the form loads, since only Load reads it.
    ''' </summary>
    Public _bCloseFirstCash As Boolean

    Private Sub btOK_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btOK.ClickButtonArea

        _decAmt = CType(CalSum(), Decimal)

        ' Under this key-code check, the counted total must equal the figure in txtTtlCash, or
        ' closing is refused and the dialog stays open.
        If clsKeyCode.GetKeyCode = "pKhG54" Then
            If CDbl(_decAmt) <> mdUtil.mdVal(txtTtlCash.Text) Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "AmountNotSameCannotClosingCash", ""), vbExclamation)
                Exit Sub
            End If
        End If

        ' A zero total always asks for confirmation, while a nonzero total asks only when
        ' _bWarningMsg is set; Cancel returns with no public field except _decAmt changed.
        If _decAmt = 0 Then
            If dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "AmountIs0AreYouSureYouWantToClose", ""), MsgBoxStyle.OkCancel + MsgBoxStyle.Information) = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        Else
            If _bWarningMsg = True Then
                If dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "AreYouSureTheAmountIsCorrectThiSCannotBeUndo", ""), MsgBoxStyle.OkCancel + MsgBoxStyle.Information) = MsgBoxResult.Cancel Then
                    Exit Sub
                End If
            End If
        End If

        ' A list passed in by the caller is reused and cleared, so the caller's own reference sees
        ' the new counts.
        If _lstCashCount Is Nothing Then
            _lstCashCount = New List(Of Integer)
        End If

        _lstCashCount.Clear()

        ' Exactly twelve entries are added, in the same order Load reads them.
        _lstCashCount.Add(CInt(mdUtil.mdVal(txtRM0d01.Text)))
        _lstCashCount.Add(CInt(mdUtil.mdVal(txtRM0d05.Text)))
        _lstCashCount.Add(CInt(mdUtil.mdVal(txtRM0d10.Text)))
        _lstCashCount.Add(CInt(mdUtil.mdVal(txtRM0d20.Text)))
        _lstCashCount.Add(CInt(mdUtil.mdVal(txtRM0d50.Text)))
        _lstCashCount.Add(CInt(mdUtil.mdVal(txtRM1d00.Text)))
        _lstCashCount.Add(CInt(mdUtil.mdVal(txtRM2d00.Text)))
        _lstCashCount.Add(CInt(mdUtil.mdVal(txtRM5d00.Text)))
        _lstCashCount.Add(CInt(mdUtil.mdVal(txtRM10d00.Text)))
        _lstCashCount.Add(CInt(mdUtil.mdVal(txtRM20d00.Text)))
        _lstCashCount.Add(CInt(mdUtil.mdVal(txtRM50d00.Text)))
        _lstCashCount.Add(CInt(mdUtil.mdVal(txtRM100d00.Text)))

        ' Setting DialogResult ends ShowDialog for the caller, which then reads _decAmt and
        ' _lstCashCount.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub


    Private Sub btCancel_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btCancel.ClickButtonArea
        ' Cancel leaves _decAmt and _lstCashCount as they were.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgOrder_CashCount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Cash Count"

        mdTools.mdChgCulture(Me, GetType(dlgOrder_CashCount))
        mdUtil.mdEventLogging(Me, True)

        If _bCloseFirstCash = True Then
            lbTitle.Text = "Closing First Cash"
        End If

        ' A preloaded list needs at least twelve entries, or indexing throws
        ' ArgumentOutOfRangeException; zero counts leave their box unchanged.
        If _lstCashCount Is Nothing = False Then
            If _lstCashCount(0) <> 0 Then
                txtRM0d01.Text = CStr(_lstCashCount(0))
            End If
            If _lstCashCount(1) <> 0 Then
                txtRM0d05.Text = CStr(_lstCashCount(1))
            End If
            If _lstCashCount(2) <> 0 Then
                txtRM0d10.Text = CStr(_lstCashCount(2))
            End If
            If _lstCashCount(3) <> 0 Then
                txtRM0d20.Text = CStr(_lstCashCount(3))
            End If
            If _lstCashCount(4) <> 0 Then
                txtRM0d50.Text = CStr(_lstCashCount(4))
            End If
            If _lstCashCount(5) <> 0 Then
                txtRM1d00.Text = CStr(_lstCashCount(5))
            End If
            If _lstCashCount(6) <> 0 Then
                txtRM2d00.Text = CStr(_lstCashCount(6))
            End If
            If _lstCashCount(7) <> 0 Then
                txtRM5d00.Text = CStr(_lstCashCount(7))
            End If
            If _lstCashCount(8) <> 0 Then
                txtRM10d00.Text = CStr(_lstCashCount(8))
            End If
            If _lstCashCount(9) <> 0 Then
                txtRM20d00.Text = CStr(_lstCashCount(9))
            End If
            If _lstCashCount(10) <> 0 Then
                txtRM50d00.Text = CStr(_lstCashCount(10))
            End If
            If _lstCashCount(11) <> 0 Then
                txtRM100d00.Text = CStr(_lstCashCount(11))
            End If
        End If

    End Sub

    Private Sub dlgOrder_CashCount_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Multiplies each box's count by its face value and sums; for example, 3 of 0.50, 2 of 10 and
    ''' 1 of 100 give 1.50 + 20 + 100 = 121.50.
    ''' </summary>
    Private Function CalSum() As Decimal
        Dim dec As Decimal = 0

        dec += mdUtil.mdVal(txtRM0d01.Text) * 0.01
        dec += mdUtil.mdVal(txtRM0d05.Text) * 0.05
        dec += mdUtil.mdVal(txtRM0d10.Text) * 0.1
        dec += mdUtil.mdVal(txtRM0d20.Text) * 0.2
        dec += mdUtil.mdVal(txtRM0d50.Text) * 0.5
        dec += mdUtil.mdVal(txtRM100d00.Text) * 100
        dec += mdUtil.mdVal(txtRM10d00.Text) * 10
        dec += mdUtil.mdVal(txtRM1d00.Text) * 1
        dec += mdUtil.mdVal(txtRM20d00.Text) * 20
        dec += mdUtil.mdVal(txtRM2d00.Text) * 2
        dec += mdUtil.mdVal(txtRM50d00.Text) * 50
        dec += mdUtil.mdVal(txtRM5d00.Text) * 5

        Return dec
    End Function

    Private Sub CtlPadNum1_NumClick(ByVal sender As System.Object, ByVal szNum As String) Handles CtlPadNum1.NumClick
        'send enter key if touch enter key
        If szNum = "enter" Then
            ' Tab moves focus to the next control, and its GotFocus handler then rebinds the pad.
            SendKeys.Send("{TAB}")
            Exit Sub
        ElseIf szNum = "clear" Then
            'textbox is blank if touch clear key
            CtlPadNum1.TextBoxControl.Text = ""
            Exit Sub
        End If

        ' Removing any selected text first lets a new digit replace a highlighted value instead of
        ' being added to it; the digit always goes at the end.
        CtlPadNum1.TextBoxControl.SelectedText = ""
        CtlPadNum1.TextBoxControl.Text += szNum
    End Sub

    Private Sub txtRM100d00_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRM50d00.GotFocus, txtRM20d00.GotFocus, txtRM10d00.GotFocus, txtRM5d00.GotFocus, txtRM2d00.GotFocus, txtRM1d00.GotFocus,
        txtRM0d50.GotFocus, txtRM0d20.GotFocus, txtRM0d10.GotFocus, txtRM0d05.GotFocus, txtRM0d01.GotFocus, txtRM100d00.GotFocus
        ' Binds the number pad to this box and marks it gold as the active one.
        CtlPadNum1.TextBoxControl = CType(sender, TextBox)
        CType(sender, TextBox).BackColor = Color.Gold

        If _lbActive Is Nothing Then
            _lbActive = CType(sender, TextBox)
        Else
            ' Refocusing the same box skips this step, so it stays gold.
            If _lbActive.Equals(sender) = False Then
                _lbActive.BackColor = Color.LightGray
                _lbActive = CType(sender, TextBox)
            End If
        End If
    End Sub

    Private Sub txtRM100d00_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRM50d00.TextChanged, txtRM20d00.TextChanged, txtRM10d00.TextChanged, txtRM5d00.TextChanged, txtRM2d00.TextChanged, txtRM1d00.TextChanged,
        txtRM0d50.TextChanged, txtRM0d20.TextChanged, txtRM0d10.TextChanged, txtRM0d05.TextChanged, txtRM0d01.TextChanged, txtRM100d00.TextChanged
        ' The format gives two decimals with thousands separators, so 1234.5 shows as "1,234.50"
        ' and a negative total gets a leading minus.
        txtCashRcv.Text = CalSum.ToString("#,##0.00;-#,##0.00")
    End Sub

End Class
