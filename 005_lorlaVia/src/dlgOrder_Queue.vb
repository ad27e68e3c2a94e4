''' <summary>
''' Dialog that collects a queue number and a dine-in or take-away choice, passing both through the
''' public _szTableNo field. A blank field means a new entry, and a filled one is decoded for
''' editing. On OK the field is rebuilt as "TA" plus the number for take-away, or just the number
''' for dine-in. DispDetail fills the controls, the keypad and KeyPress handlers edit the number,
''' and the button handler records the choice in _nTakeAway for btOK_Click to check.
''' </summary>
Public Class dlgOrder_Queue

    Dim _bInit As Boolean = False
    ''' <summary>
    ''' 0 means no choice yet, 1 take-away and 2 dine-in; btOK_Click will not close while it is 0.
    ''' </summary>
    Dim _nTakeAway As Integer = 0
    Public _szTableNo As String = ""

    Private Sub dlgOrder_Queue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = "Queue"
        mdTools.mdChgCulture(Me, GetType(dlgOrder_Queue))
        mdUtil.mdEventLogging(Me, True)

        CtlPadNum1.TextBoxControl = txtNumber
        CtlPadNum1.KeyMinus = False

        lbTitle.Text = mdTools.mdGetLangString(Me.Name, "EnterQueueNo", "")

        DispDetail()

        _bInit = True

    End Sub


    Private Sub dlgOrder_Queue_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Public Sub DispDetail()

        ' For a new entry in Auto mode, the number comes from clsCommon.GetQueueNo, and Cancel is
        ' disabled.
        If _szTableNo = "" Then
            If mdConst.gnQueueNoType = mdConst.enumQueueNoType.Auto Then
                txtNumber.Text = clsCommon.GetQueueNo.ToString
            End If
            btCancel.Enabled = False

            btDineIn.PerformClick()
        Else
            ' For example, "TA12" gives take-away with number 12, while "7" gives dine-in with
            ' number 7.
            If _szTableNo.StartsWith("TA") Then
                _nTakeAway = 1
                btTakeAway.PerformClick()
            Else
                _nTakeAway = 2
                btDineIn.PerformClick()
            End If


            ' Replace removes every "TA" in the string, not only a leading one.
            txtNumber.Text = _szTableNo.Replace("TA", "")
        End If

        ' In Auto mode the number cannot be edited. The form's KeyPress handler also checks
        ' ReadOnly, so typed keys are ignored too.
        If gnQueueNoType = enumQueueNoType.Auto Then
            txtNumber.ReadOnly = True
            CtlPadNum1.Enabled = False
        Else
            txtNumber.ReadOnly = False
            CtlPadNum1.Enabled = True
        End If
    End Sub

    Private Sub CtlPadNum1_NumClick(sender As Object, szNum As String) Handles CtlPadNum1.NumClick

        ' The pad sends "enter", "clear" and "back" for its command keys, and the digit text for
        ' all other keys.
        If szNum = "enter" Then
            btOK.PerformClick()
            Exit Sub
        End If

        If szNum = "clear" Then
            txtNumber.Text = ""
            Exit Sub
        End If

        If szNum = "back" Then
            ' Length is used as a Boolean, so an empty box skips the Substring call that would get
            ' length -1.
            If txtNumber.Text.Length Then
                txtNumber.Text = txtNumber.Text.Substring(0, txtNumber.Text.Length - 1)
            End If
        Else
            ' Any selected text is removed first, then the digit is appended at the end.
            txtNumber.SelectedText = ""
            txtNumber.Text += szNum

        End If

    End Sub
    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgOrder_Queue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Keys typed while another control has focus are sent to the number box, unless it is
        ' read-only (Auto mode).
        If Not Me.ActiveControl.Equals(txtNumber) AndAlso Not txtNumber.ReadOnly Then
            If e.KeyChar = Chr(Keys.Back) Then
                If txtNumber.Text.Length Then

                    txtNumber.Text = txtNumber.Text.Substring(0, txtNumber.Text.Length - 1)
                End If
            Else

                txtNumber.Focus()
                txtNumber.Text += e.KeyChar
                ' Puts the caret at the end so the next character follows this one.
                txtNumber.SelectionStart = txtNumber.Text.Length
            End If
        End If


    End Sub

    Private Sub dlgOrder_Queue_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtNumber.Focus()
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click

        If txtNumber.Text.Trim = "" Then
            dlgMsgBox.ShowMsg(Me, "Queue No Cannot Empty", vbOKOnly)
            Exit Sub
        End If

        If _nTakeAway = 0 Then
            dlgMsgBox.ShowMsg(Me, "Choose Dine In or Take Away", vbOKOnly)
            Exit Sub
        End If

        ' For example, take-away with " 12 " gives "TA12".
        _szTableNo = If(_nTakeAway = 1, "TA", "") & txtNumber.Text.Trim
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The chosen button gets the checkbox image, and the other's image is disposed and cleared.
    ''' Any other sender clears both and resets the choice to 0.
    ''' </summary>
    Private Sub btDineIn_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btDineIn.ClickButtonArea, btTakeAway.ClickButtonArea

        If Sender.Equals(btDineIn) Then
            _nTakeAway = 2
            btDineIn.SideImage = My.Resources.Resources.checkbox_56

            If btTakeAway.SideImage IsNot Nothing Then
                btTakeAway.SideImage.Dispose()
                btTakeAway.SideImage = Nothing
            End If
        ElseIf Sender.Equals(btTakeAway) Then
            _nTakeAway = 1
            btTakeAway.SideImage = My.Resources.Resources.checkbox_56

            If btDineIn.SideImage IsNot Nothing Then
                btDineIn.SideImage.Dispose()
                btDineIn.SideImage = Nothing
            End If
        Else
            _nTakeAway = 0
            If btDineIn.SideImage IsNot Nothing Then
                btDineIn.SideImage.Dispose()
                btDineIn.SideImage = Nothing
            End If

            If btTakeAway.SideImage IsNot Nothing Then
                btTakeAway.SideImage.Dispose()
                btTakeAway.SideImage = Nothing
            End If
        End If

    End Sub

End Class
