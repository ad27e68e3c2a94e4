''' <summary>
''' Modal dialog that takes a numeric entry from an on-screen pad or the keyboard and either
''' identifies a captain by password or card number, or checks that the entered user holds one
''' permission bit picked by _nViewType. The caller sets _nViewType before showing the form, and the
''' Load handler uses it to choose the title. The pad's enter key and the physical Enter key both
''' call CheckUserName, which fills _szUserName. The dialog closes with OK only when that check
''' returns True. A failed check clears the field and keeps the dialog open, and clearing an already
''' empty field cancels.
''' </summary>
Public Class dlgCaptainPw
    ''' <summary>
    ''' Left unset, this is CaptainByPassword, the enum's first member, so the dialog runs a
    ''' captain-by-password lookup.
    ''' </summary>
    Public _nViewType As enumViewType
    ''' <summary>
    ''' CheckUserName overwrites this on every non-empty check, so after an OK result it holds the
    ''' matched user for the caller.
    ''' </summary>
    Public _szUserName As String
    Public Enum enumViewType
        CaptainByPassword
        CaptainByCardNumber
        PermissionPrintOriginalReceipt
        PermissionRePrintKitchen
        PermissionEditItemAfterSend
        PermissionOpenDrawer
        PermissionViewCustList
        PermissionDeleteItemAfterSend
        PermissionDeleteAllAfterSend
        PermissionDeleteBeforeSend
        PermissionChangeOrderUser
        PermissionCanRefundBill
        PermissionCanVoidBill
        PermissionCanDeleteEorderTransaction
        PermissionCanAddOrReplaceDebitCard
        PermissionCanEditCustomerSmsNo
        PermissionCanEditCustomerInfo
    End Enum
    Private Sub dlgCaptainPw_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub dlgCaptainPw_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = "Captian Password"
        mdTools.mdChgCulture(Me, GetType(dlgCaptainPw))
        mdUtil.mdEventLogging(Me, True)
        ' Binds the pad to the password box and switches off the minus and dot keys, so NumClick
        ' only sees digits and the control words.
        CtlPadNum1.TextBoxControl = Me.txtPw
        CtlPadNum1.KeyMinus = False
        CtlPadNum1.KeyDot = False

        If _nViewType = enumViewType.CaptainByPassword OrElse _nViewType = enumViewType.CaptainByCardNumber Then
            lbTitle.Text = "Captain Identity"
        Else
            lbTitle.Text = "Input Permission"
        End If
        txtPw.Focus()
    End Sub

    Private Sub CtlPadNum1_NumClick(ByVal sender As System.Object, ByVal szNum As String) Handles CtlPadNum1.NumClick
        Select Case szNum
            Case "enter"
                If CheckUserName(txtPw.Text) Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    txtPw.Text = ""
                End If
            Case "clear"
                ' Clear works in two steps: the first press empties the field, and a second press
                ' on an empty field cancels the dialog.
                If txtPw.Text = "" Then
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                Else
                    txtPw.Text = ""
                End If
            Case "back"
            Case Else
                ' Deleting any selected text first and then appending means a digit always lands
                ' at the end of the entry.
                txtPw.SelectedText = ""
                txtPw.Text &= szNum
        End Select
    End Sub

    Private Sub txtPw_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPw.KeyDown
        ' KeyCode matches Enter with any modifier, so every Enter keystroke is suppressed; KeyData
        ' matches only a plain Enter, so only that runs the check.
        If (e.KeyCode = Keys.Enter) Then
            e.SuppressKeyPress = True
        End If
        If (e.KeyData = Keys.Enter) Then
            e.Handled = True
            If CheckUserName(txtPw.Text) Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                txtPw.Text = ""
            End If
        End If
    End Sub

    Private Function CheckUserName(ByVal szPassword As String) As Boolean
        Dim nFinUserLevel As enumUsrLevel
        Dim nFinUserRptLevel As enumUsrRptLevel
        Dim nKitUserLevel As enumUsrLevel2
        Dim nKitUserRptLevel As enumUsrRptLevel2
        Dim bIsValidUser As Boolean = False

        ' An empty entry fails at once, with no message and no change to _szUserName.
        If szPassword = "" Then Return bIsValidUser

        If _nViewType = enumViewType.CaptainByPassword Then
            _szUserName = mdLogon.mdGetUser(txtPw.Text)
            If _szUserName <> "" Then
                GoTo LB_GOOD_LEVEL
            Else
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "WrongUser", ""), MsgBoxStyle.OkOnly)
            End If
        ElseIf _nViewType = enumViewType.CaptainByCardNumber Then
            _szUserName = mdLogon.mdGetUserByCardNum(txtPw.Text)
            If _szUserName <> "" Then
                GoTo LB_GOOD_LEVEL
            Else
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "WrongUser", ""), MsgBoxStyle.OkOnly)
            End If
        Else
            ' The lookup receives the four level variables, but only nFinUserLevel and
            ' nKitUserLevel are read afterwards.
            _szUserName = mdLogon.mdGetUserLevel(txtPw.Text, nFinUserLevel, nFinUserRptLevel, nKitUserLevel, nKitUserRptLevel)
            If _szUserName = "" Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "WrongUser", ""), MsgBoxStyle.OkOnly)
            Else
                Dim nNeedPermcheck As Long
                Dim bFinUserPermissionCheck As Boolean = True

                ' Each permission view sets one mask and the level it is tested against: five
                ' views clear bFinUserPermissionCheck and test nKitUserLevel, while the other ten
                ' test nFinUserLevel.
                Select Case _nViewType
                    Case enumViewType.PermissionPrintOriginalReceipt : nNeedPermcheck = 281474976710656L
                    Case enumViewType.PermissionRePrintKitchen : nNeedPermcheck = 32L
                    Case enumViewType.PermissionEditItemAfterSend : nNeedPermcheck = 4L
                    Case enumViewType.PermissionOpenDrawer : nNeedPermcheck = 16384L
                    Case enumViewType.PermissionViewCustList : nNeedPermcheck = 9007199254740992L
                    Case enumViewType.PermissionDeleteItemAfterSend : nNeedPermcheck = 8L
                    Case enumViewType.PermissionDeleteAllAfterSend : nNeedPermcheck = 536870912L
                    Case enumViewType.PermissionDeleteBeforeSend : nNeedPermcheck = 4611686018427387904L
                    Case enumViewType.PermissionChangeOrderUser : bFinUserPermissionCheck = False : nNeedPermcheck = 16L
                    Case enumViewType.PermissionCanRefundBill : nNeedPermcheck = 1073741824L
                    Case enumViewType.PermissionCanVoidBill : nNeedPermcheck = 128L
                    Case enumViewType.PermissionCanDeleteEorderTransaction : bFinUserPermissionCheck = False : nNeedPermcheck = 32L
                    Case enumViewType.PermissionCanAddOrReplaceDebitCard : bFinUserPermissionCheck = False : nNeedPermcheck = 256L
                    Case enumViewType.PermissionCanEditCustomerSmsNo : bFinUserPermissionCheck = False : nNeedPermcheck = 128L
                    Case enumViewType.PermissionCanEditCustomerInfo : bFinUserPermissionCheck = False : nNeedPermcheck = 64L
                    ' Catches any enum value without a mask here, shows PermissionNotFound and
                    ' fails the check.
                    Case Else
                        dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "PermissionNotFound", ""), MsgBoxStyle.OkOnly)
                        GoTo LB_WRONG_LEVEL
                End Select

                If bFinUserPermissionCheck Then
                    ' For example, with PermissionOpenDrawer the mask is 16384: a level of 16388
                    ' ANDs to 16384, which is nonzero, so it passes, while a level of 4 ANDs to 0
                    ' and fails. CLng puts the level in a Long to match the 64-bit masks.
                    If (CLng(nFinUserLevel) And nNeedPermcheck) <> 0 Then
                        GoTo LB_GOOD_LEVEL
                    Else
                        GoTo LB_WRONG_LEVEL
                    End If
                Else
                    If (CLng(nKitUserLevel) And nNeedPermcheck) <> 0 Then
                        GoTo LB_GOOD_LEVEL
                    Else
                        GoTo LB_WRONG_LEVEL
                    End If
                End If
            End If
        End If
' A failed captain lookup or a wrong user falls through to this label and returns False.
LB_WRONG_LEVEL:
        Return bIsValidUser
LB_GOOD_LEVEL:
        bIsValidUser = True
        Return bIsValidUser
    End Function
End Class
