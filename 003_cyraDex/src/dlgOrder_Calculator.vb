''' <summary>
''' A touch-screen dialog that works out change for an order. The caller sets _decAmount and
''' _decTender before showing it and reads the public fields back after an OK result. The number pad
''' types into whichever of the tender or adding boxes last got focus, and every edit to either box
''' recalculates the change.
''' </summary>
Public Class dlgOrder_Calculator
    Public _decAmount As Decimal
    Public _decTender As Decimal
    Public _decAdding As Decimal
    Public _decChange As Decimal
    Dim FocusTextbox As TextBox = Nothing

    Private Sub dlgOrder_Calculator_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Calculator"

        mdTools.mdChgCulture(Me, GetType(dlgOrder_Calculator))
        mdUtil.mdEventLogging(Me, True)

        CtlPadNum1.KeyMinus = False
        txtAmount.Enabled = False
        txtChange.Enabled = False

        ' Positive and negative values use the same pattern with a leading minus, so 1234.5 shows
        ' as "1,234.50" and -3 as "-3.00".
        txtAmount.Text = _decAmount.ToString("#,##0.00;-#,##0.00")
        txtTender.Text = _decTender.ToString("#,##0.00;-#,##0.00")
        txtAdding.Text = ""
        txtChange.Text = _decChange.ToString("#,##0.00;-#,##0.00")
    End Sub

    Private Sub dlgOrder_Calculator_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub CtlPadNum1_NumClick(sender As Object, szNum As String) Handles CtlPadNum1.NumClick
        If szNum = "enter" Then
            btOK.PerformClick()
        ElseIf szNum = "clear" Then
            CtlPadNum1.TextBoxControl.Text = ""
        ElseIf szNum = "back" Then
            If CtlPadNum1.TextBoxControl.Text.Length <> 0 Then
                ' Backspace drops the last character and leaves an empty box unchanged.
                CtlPadNum1.TextBoxControl.Text = CtlPadNum1.TextBoxControl.Text.Substring(0, CtlPadNum1.TextBoxControl.Text.Length - 1)
            End If
        Else
            ' Replacing the selection removes text highlighted by SelectAll, so the first digit
            ' overwrites the old value.
            CtlPadNum1.TextBoxControl.SelectedText = "" 'Clear all selection
            CtlPadNum1.TextBoxControl.Text += szNum
        End If
    End Sub

    Private Sub dlgOrder_Calculator_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Focusing here routes keypad input into the adding box from the start.
        txtAdding.Focus()
    End Sub


    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        ' The added amount is folded into the tender, so tender 50 and adding 20 return 70 to the
        ' caller.
        _decTender += _decAdding
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub txtAdding_GotFocus(sender As Object, e As EventArgs) Handles txtAdding.GotFocus, txtTender.GotFocus

        ' The keypad is retargeted only on a real switch, and the selection lets the next key
        ' replace the value.
        If Not sender.Equals(CtlPadNum1.TextBoxControl) Then
            CtlPadNum1.TextBoxControl = sender
            sender.SelectAll()
        End If

        If sender.Equals(txtAdding) Then
            txtTender.BackColor = SystemColors.Window
            txtAdding.BackColor = Color.MistyRose
        Else
            txtTender.BackColor = Color.MistyRose
            txtAdding.BackColor = SystemColors.Window
        End If
    End Sub


    Private Sub txtTender_TextChanged(sender As Object, e As EventArgs) Handles txtAdding.TextChanged, txtTender.TextChanged
        _decTender = mdVal(txtTender.Text)
        _decAdding = mdVal(txtAdding.Text)
        ' For example, amount 85, tender 50 and adding 40 give change 5.00, while adding 30 gives
        ' -5.00.
        _decChange = _decTender + _decAdding - _decAmount
        txtChange.Text = _decChange.ToString("#,##0.00;-#,##0.00")
    End Sub
End Class
