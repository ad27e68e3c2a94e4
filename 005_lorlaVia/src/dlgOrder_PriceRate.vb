''' <summary>
''' A dialog that collects a weight and a rate, typed on the keyboard or entered through an
''' on-screen number pad, and returns OK only when both are positive. The pad writes into whichever
''' text box last got focus, because each GotFocus handler points it there. Load makes the weight
''' box the first target, and Shown focuses it.
''' </summary>
Public Class dlgOrder_PriceRate
    Private Sub dlgOrder_PriceRate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Price Rate"
        mdChgCulture(Me, GetType(dlgOrder_PriceRate))
        mdEventLogging(Me, True)


        CtlPadNum1.TextBoxControl = txtWeight
        CtlPadNum1.KeyMinus = False
    End Sub

    Private Sub dlgOrder_PriceRate_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        DoPaint(Me, sender, e)
    End Sub


    ''' <summary>
    ''' "enter" runs the OK check, "clear" empties the target, and "back" drops its last character.
    ''' Any other value first deletes the selected text, then is appended at the end, so "12"
    ''' followed by "5" gives "125".
    ''' </summary>
    Private Sub CtlPadNum1_NumClick(sender As Object, szNum As String) Handles CtlPadNum1.NumClick
        Dim target = CtlPadNum1.TextBoxControl

        If szNum = "enter" Then
            btOK.PerformClick()
            Return
        ElseIf szNum = "clear" Then
            target.Text = ""
        ElseIf szNum = "back" Then
            If target.Text.Length <> 0 Then
                target.Text = target.Text.Substring(0, target.Text.Length - 1)
            End If
        Else
            target.SelectedText = ""
            target.Text += szNum
        End If
    End Sub

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgOrder_PriceRate_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        Dim target = CtlPadNum1.TextBoxControl

        ' Keys pressed in the weight box are left to the box itself; any other key goes into the
        ' pad's current target.
        If ActiveControl.Equals(txtWeight) Then
            Return
        End If

        If e.KeyChar = ChrW(Keys.Back) Then
            If target.Text.Length <> 0 Then
                target.Text = target.Text.Substring(0, target.Text.Length - 1)
            End If
        Else
            target.Focus()
            target.Text += e.KeyChar
            ' The caret is moved to the end so the next key is appended after this one.
            target.SelectionStart = target.Text.Length
        End If
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        ' If either value is zero or less, the dialog stays open and shows no message.
        If mdVal(txtWeight.Text) > 0 AndAlso mdVal(txtRate.Text) > 0 Then
            DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub dlgOrder_PriceRate_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtWeight.Focus()
    End Sub


    Private Sub txtRate_GotFocus(sender As Object, e As EventArgs) Handles txtRate.GotFocus
        CtlPadNum1.TextBoxControl = txtRate
    End Sub

    Private Sub txtWeight_GotFocus(sender As Object, e As EventArgs) Handles txtWeight.GotFocus
        CtlPadNum1.TextBoxControl = txtWeight
    End Sub
End Class
