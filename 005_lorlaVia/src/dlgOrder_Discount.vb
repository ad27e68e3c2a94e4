''' <summary>
''' Collects an order discount or extra charge as either a percent or an amount, and enforces a
''' per-user upper limit on it. The selection state lives in the buttons' SideImage: the checked
''' button in each group carries the checkbox image and the others have none. btOK reads those
''' images to set _DiscountType and _bModeAmount for the caller. On load, DoInit picks the initial
''' selections, either from the caller's public fields or from choices remembered in the registry,
''' and then the limits are read. Input reaches txtAmt from the number pad, from typed keys or
''' through function-key shortcuts, and OK closes with DialogResult.OK only when the value is within
''' the limit for the chosen mode.
''' </summary>
Public Class dlgOrder_Discount
    ''' <summary>
    ''' The caller may preset this together with a prefilled txtAmt, and after OK it holds the
    ''' chosen type; if only the after-tax button is checked, OK leaves it unchanged.
    ''' </summary>
    Public _DiscountType As enumDiscountType
    ''' <summary>
    ''' True means txtAmt holds an amount and False a percent; DoInit reads it for the initial mode
    ''' and OK rewrites it.
    ''' </summary>
    Public _bModeAmount As Boolean = False
    ''' <summary>
    ''' A Decimal set to Nothing is 0, so when a non-admin user has no TDscntOption row both limits
    ''' stay 0 and OK rejects any entry above zero.
    ''' </summary>
    Private _decMaxMoney As Decimal = Nothing
    Private _decMaxPercent As Decimal = Nothing
    ''' <summary>
    ''' Set by DoInit; while True, each selection click writes to the registry so the next dialog
    ''' opens with the same choice.
    ''' </summary>
    Private _bSaveLastMode As Boolean = False
    Private Sub dlgOrder_Discount_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Discount Override"
        mdChgCulture(Me, GetType(dlgOrder_Discount))
        mdEventLogging(Me, True)

        CtlPadNum1.TextBoxControl = txtAmt
        CtlPadNum1.KeyMinus = False

        ' Selections are made here first; the locked-mode block further down runs afterwards and
        ' overrides them.
        DoInit()

        btAfterTax.Visible = False

        ' The admin user gets fixed caps of 100 percent and 1,000,000; every other user gets the
        ' limits from the first row matching their user and branch.
        If glUsrName.ToLower = "admin" Then
            _decMaxMoney = 1000000
            _decMaxPercent = 100
        Else
            Dim strSql As String = " SELECT * FROM TDscntOption where usrid=" & glUsrid & " and bchid=" & gnBchid
            Dim dt As New DataTable
            mdSQLFillData(strSql, dt, False, Nothing)
            If dt.Rows.Count > 0 Then
                _decMaxMoney = mdVal(dt(0).Item("dscntoptionMaxMoney"))
                _decMaxPercent = mdVal(dt(0).Item("dscntoptionMaxPercent"))
            End If

        End If

        ' These prefixes match the keys handled in KeyDown; F7 gets no label because the after-tax
        ' button is hidden.
        If mdRegistry.mdRegGetLocalMachineString("ShowShortCutKey", "0") = "1" Then
            btDiscount.Text = "F1 " & btDiscount.Text
            btAmount.Text = "F2 " & btAmount.Text
            btOneItem.Text = "F4 " & btOneItem.Text
            btExtraCharges.Text = "F5 " & btExtraCharges.Text
            btExtraDiscount.Text = "F6 " & btExtraDiscount.Text
            lbText.Text = "F11 " & lbText.Text
        End If

        ' When the key code equals the fixed value or the startup type is eyewear, the dialog is
        ' locked to a one-item amount: both selections are forced, the choice buttons are hidden,
        ' and the panel is shifted left with the form narrowed to fit it. If _bSaveLastMode is
        ' True, these forced clicks also store OneItem and Amount.
        If clsKeyCode.GetKeyCode() = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            btAllItem_ClickButtonArea(btOneItem, Nothing)
            btAmount_ClickButtonArea(Nothing, Nothing)


            btDiscount.Visible = False
            btExtraCharges.Visible = False
            btExtraDiscount.Visible = False
            btAfterTax.Visible = False
            btOneItem.Visible = False
            btAmount.Visible = False
            Panel1.Left = 10
            Me.Width = Panel1.Width + 20
        End If
    End Sub

    Private Sub dlgOrder_Discount_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Each function key is marked handled so the focused control does not also process it.
        If e.KeyCode = Keys.F1 Then
            e.Handled = True
            btDiscount.PerformClick()
        ElseIf e.KeyCode = Keys.F2 Then
            e.Handled = True
            btAmount.PerformClick()
        ElseIf e.KeyCode = Keys.F4 Then
            e.Handled = True
            btOneItem.PerformClick()
        ElseIf e.KeyCode = Keys.F5 Then
            e.Handled = True
            btExtraCharges.PerformClick()
        ElseIf e.KeyCode = Keys.F6 Then
            e.Handled = True
            btExtraDiscount.PerformClick()
        ElseIf e.KeyCode = Keys.F7 Then
            e.Handled = True
            btAfterTax.PerformClick()
        ElseIf e.KeyCode = Keys.F11 Then
            e.Handled = True
            txtAmt.Focus()
            txtAmt.SelectAll()
        End If

        ' Escape is tested apart from the chain above and only hides the form, leaving
        ' DialogResult untouched.
        If e.KeyCode = Keys.Escape Then
            Me.Hide()
        End If

    End Sub

    Private Sub dlgOrder_Discount_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    ''' <summary>
    ''' The pad sends "enter", "clear", "back" or the text of a digit.
    ''' </summary>
    Private Sub CtlPadNum1_NumClick(ByVal sender As Object, ByVal szNum As String) Handles CtlPadNum1.NumClick
        If szNum = "enter" Then
            btOK.PerformClick()
        ElseIf szNum = "clear" Then
            txtAmt.Text = ""
        ElseIf szNum = "back" Then
            If txtAmt.Text.Length <> 0 Then
                txtAmt.Text = txtAmt.Text.Substring(0, txtAmt.Text.Length - 1)
            End If
        Else
            ' Removing the selection first means that after F11's SelectAll the next digit starts
            ' a fresh value, since the digit is then appended to the emptied text.
            txtAmt.SelectedText = ""
            txtAmt.Text += szNum
        End If
    End Sub

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keys typed while focus is elsewhere are redirected into txtAmt. Backspace drops the last
    ''' character, and any other character is appended unfiltered while focus moves there with the
    ''' caret at the end. Once txtAmt has focus it handles its own keys.
    ''' </summary>
    Private Sub dlgOrder_Discount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If Me.ActiveControl.Equals(txtAmt) = False Then
            If e.KeyChar = Chr(Keys.Back) Then
                If txtAmt.Text.Length <> 0 Then
                    txtAmt.Text = txtAmt.Text.Substring(0, txtAmt.Text.Length - 1)
                End If
            Else
                txtAmt.Focus()
                txtAmt.Text += e.KeyChar
                txtAmt.SelectionStart = txtAmt.Text.Length
            End If
        End If
    End Sub

    Private Sub dlgOrder_Discount_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtAmt.Focus()
    End Sub

    ''' <summary>
    ''' An empty txtAmt means a fresh entry, so selections come from remembered or default settings.
    ''' Text already present means the caller is editing an existing value, so the selections come
    ''' from _DiscountType and _bModeAmount.
    ''' </summary>
    Private Sub DoInit()
        If txtAmt.Text = "" Then
            ' With both extra buttons disabled only one-item applies, so nothing is remembered.
            If btExtraCharges.Enabled = False AndAlso btExtraDiscount.Enabled = False Then
                _bSaveLastMode = False
                btAllItem_ClickButtonArea(btOneItem, Nothing)
            Else
                _bSaveLastMode = True
                ' With no remembered selection, the machine-level default is used; a value outside
                ' 0 to 2 checks no type button. A remembered "AfterTax" also matches no branch
                ' here.
                If mdRegistry.mdRegGetString("LastDiscountSelect", "") = "" Then
                    ' Default Button For Discount ==> 0:AllItem , 1:Extra Charge, 2:Extra Discount
                    If mdRegistry.mdRegGetLocalMachineString("DefaultButtonForDiscount", "0") = "0" Then
                        btAllItem_ClickButtonArea(btOneItem, Nothing)
                    ElseIf mdRegistry.mdRegGetLocalMachineString("DefaultButtonForDiscount", "0") = "1" Then
                        btAllItem_ClickButtonArea(btExtraCharges, Nothing)
                    ElseIf mdRegistry.mdRegGetLocalMachineString("DefaultButtonForDiscount", "0") = "2" Then
                        btAllItem_ClickButtonArea(btExtraDiscount, Nothing)
                    End If

                ElseIf mdRegistry.mdRegGetString("LastDiscountSelect", "") = "OneItem" Then
                    btAllItem_ClickButtonArea(btOneItem, Nothing)
                ElseIf mdRegistry.mdRegGetString("LastDiscountSelect", "") = "ExtraCharges" Then
                    btAllItem_ClickButtonArea(btExtraCharges, Nothing)
                ElseIf mdRegistry.mdRegGetString("LastDiscountSelect", "") = "ExtraDiscount" Then
                    btAllItem_ClickButtonArea(btExtraDiscount, Nothing)
                End If
            End If

            ' With no remembered mode, _bModeAmount decides.
            If mdRegistry.mdRegGetString("LastDiscountMode", "") = "" Then
                If _bModeAmount Then
                    btAmount_ClickButtonArea(Nothing, Nothing)
                Else
                    btDiscount_ClickButtonArea(Nothing, Nothing)
                End If

            ElseIf mdRegistry.mdRegGetString("LastDiscountMode", "") = "Amount" Then
                btAmount_ClickButtonArea(Nothing, Nothing)
            Else
                btDiscount_ClickButtonArea(Nothing, Nothing)
            End If
        Else
            ' Memory is off while editing, so restoring the caller's choices does not overwrite
            ' the remembered ones.
            _bSaveLastMode = False
            If _DiscountType = enumDiscountType.OneItem Then
                btAllItem_ClickButtonArea(btOneItem, Nothing)
            ElseIf _DiscountType = enumDiscountType.Discount Then
                btAllItem_ClickButtonArea(btExtraDiscount, Nothing)
            ElseIf _DiscountType = enumDiscountType.ExtraCharges Then
                btAllItem_ClickButtonArea(btExtraCharges, Nothing)
            End If

            If _bModeAmount Then
                btAmount_ClickButtonArea(Nothing, Nothing)
            Else
                btDiscount_ClickButtonArea(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Percent and amount are mutually exclusive: each handler checks its own button and clears the
    ''' other's image, which btOK later reads.
    ''' </summary>
    Private Sub btDiscount_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btDiscount.ClickButtonArea
        If _bSaveLastMode Then
            mdRegistry.mdRegSetString("LastDiscountMode", "Percent")
        End If

        lbText.Text = "Discount (%)"

        btDiscount.SideImage = My.Resources.checkbox_56
        If btAmount.SideImage IsNot Nothing Then
            btAmount.SideImage.Dispose()
            btAmount.SideImage = Nothing
        End If
    End Sub

    Private Sub btAmount_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btAmount.ClickButtonArea
        If _bSaveLastMode Then
            mdRegistry.mdRegSetString("LastDiscountMode", "Amount")
        End If
        lbText.Text = "Amount"

        btAmount.SideImage = My.Resources.checkbox_56
        If btDiscount.SideImage IsNot Nothing Then
            btDiscount.SideImage.Dispose()
            btDiscount.SideImage = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Shared by all four type buttons. Every checkbox image is cleared first and then only the
    ''' sender is checked, so at most one type is selected; an unrecognised sender leaves all of
    ''' them cleared.
    ''' </summary>
    Private Sub btAllItem_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btExtraCharges.ClickButtonArea, btOneItem.ClickButtonArea, btExtraDiscount.ClickButtonArea, btAfterTax.ClickButtonArea
        If btExtraCharges.SideImage IsNot Nothing Then
            btExtraCharges.SideImage.Dispose()
            btExtraCharges.SideImage = Nothing
        End If
        If btOneItem.SideImage IsNot Nothing Then
            btOneItem.SideImage.Dispose()
            btOneItem.SideImage = Nothing
        End If
        If btAfterTax.SideImage IsNot Nothing Then
            btAfterTax.SideImage.Dispose()
            btAfterTax.SideImage = Nothing
        End If
        If btExtraDiscount.SideImage IsNot Nothing Then
            btExtraDiscount.SideImage.Dispose()
            btExtraDiscount.SideImage = Nothing
        End If

        If Sender.Equals(btExtraCharges) Then
            If _bSaveLastMode Then
                mdRegistry.mdRegSetString("LastDiscountSelect", "ExtraCharges")
            End If
            btExtraCharges.SideImage = My.Resources.checkbox_56

        ElseIf Sender.Equals(btOneItem) Then
            If _bSaveLastMode Then
                mdRegistry.mdRegSetString("LastDiscountSelect", "OneItem")
            End If
            btOneItem.SideImage = My.Resources.checkbox_56

        ElseIf Sender.Equals(btAfterTax) Then
            If _bSaveLastMode Then
                mdRegistry.mdRegSetString("LastDiscountSelect", "AfterTax")
            End If
            btAfterTax.SideImage = My.Resources.checkbox_56

        ElseIf Sender.Equals(btExtraDiscount) Then
            If _bSaveLastMode Then
                mdRegistry.mdRegSetString("LastDiscountSelect", "ExtraDiscount")
            End If
            btExtraDiscount.SideImage = My.Resources.checkbox_56
        End If

    End Sub

    Private Sub btOK_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btOK.ClickButtonArea

        Dim bCanClose As Boolean = False
        ' The type comes from the first checked button in the order extra charges, one item, extra
        ' discount.
        If btExtraCharges.SideImage IsNot Nothing Then
            _DiscountType = enumDiscountType.ExtraCharges
        ElseIf btOneItem.SideImage IsNot Nothing Then
            _DiscountType = enumDiscountType.OneItem
        ElseIf btExtraDiscount.SideImage IsNot Nothing Then
            _DiscountType = enumDiscountType.Discount
        End If


        ' For example, with _decMaxPercent at 15, entering "20" in percent mode shows the
        ' over-limit message and keeps the dialog open, while "15" passes because the comparison
        ' is inclusive.
        If btDiscount.SideImage IsNot Nothing Then
            If mdVal(txtAmt.Text) <= _decMaxPercent Then
                _bModeAmount = False
                bCanClose = True
            Else
                dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "ErrorOverLimit", ""), MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Else
            ' Amount mode applies whenever the percent button is not checked.
            If mdVal(txtAmt.Text) <= _decMaxMoney Then
                _bModeAmount = True
                bCanClose = True
            Else
                dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "ErrorOverLimit", ""), MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If

        ' Both failing paths exit early, so this is reached only with bCanClose True.
        If bCanClose Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If

    End Sub
End Class
