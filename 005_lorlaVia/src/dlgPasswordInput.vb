''' <summary>
''' Modal dialog that takes a password and checks it against active users of the current branch,
''' either to authorize one action or to identify who typed it. The caller sets _enumCheckType
''' before showing the dialog. OK runs DoLogon, and the dialog closes with OK only when the check
''' for that type passes. The caller then reads _usrName, _usrCommLevel or _usrid. On failure the
''' dialog stays open with a message in lbError, which is cleared on load and on each text change.
''' </summary>
Public Class dlgPasswordInput
    Public _usrid As Integer
    Public _usrName As String
    Public _usrCommLevel As String
    ''' <summary>
    ''' Selects which test DoLogon applies; the default Non matches no branch, so DoLogon then
    ''' fails.
    ''' </summary>
    Public _enumCheckType As enumCheckType
    Public Enum enumCheckType
        Non = 0
        CheckUserCommLevel = 1
        CheckUserLevelCanVoidPurchaseInOut = 2
        CheckUserLevelCanVoidBranchesStockTrans = 3
        CheckUserLevelCanVoidSalesinvoice = 4
        CheckUserPassword = 5
        CheckUserLevelCanVoidStockDeposit = 6
        CheckUserLevelCanDoEorderTableQRcode = 7
        GetUserInfo = 8
    End Enum

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Blank or whitespace-only input is ignored without a message, and the untrimmed text is
        ' what DoLogon checks.
        If txtPassword.Text.Trim <> "" Then
            If DoLogon(txtPassword.Text) = True Then
                DialogResult = Windows.Forms.DialogResult.OK
                Close()
            End If
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub dlgPasswordInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = "Password Input"
        mdTools.mdChgCulture(Me, GetType(dlgPasswordInput))
        mdUtil.mdEventLogging(Me, True)
        lbError.Text = ""
    End Sub
    Public Function DoLogon(ByVal szPassword As String) As Boolean

        If szPassword = "" Then
            Return (False)
        End If

        Dim nPassEnCode As String = ""
        Dim tblPasswordInput As New DataTable
        DoLogon = False

        nPassEnCode = clsKeyCode.GetPasswordEncrypt(szPassword)
        ' Doubles any single quote so the encoded value fits inside the quoted SQL literals below.
        nPassEnCode = Replace(nPassEnCode, "'", "''")

        ' The encoded value is compared with both the password and the card column, so either one
        ' identifies an active user of branch gnBchid. A failed query returns False without
        ' setting lbError.
        If mdSqlComm.mdSQLFillData("Select usrid,usrLevel,usrName,usrCommLevel,usrRptLevel, usrLevel2, usrRptLevel2 " & _
                                    "from VUser where bchid=" & gnBchid & " and usrActive<>0 and (usrPassword='" & nPassEnCode & "' or usrMegnaticCard='" & nPassEnCode & "')", tblPasswordInput, False, Nothing) = False Then
            Return (False)
        Else
            If tblPasswordInput.Rows.Count > 0 Then

                ' Only the first matched row is used. Each branch sets DoLogon to True only when
                ' its test passes, and a type with no branch leaves it False.
                If _enumCheckType = dlgPasswordInput.enumCheckType.CheckUserCommLevel Then
                    ' Levels up to 4 pass, so a stored 3 passes and becomes "3", while 5 fails.
                    If CLng(tblPasswordInput.Rows(0).Item("usrCommLevel")) <= 4 Then
                        _usrCommLevel = CStr(CLng(tblPasswordInput.Rows(0).Item("usrCommLevel")))
                        _usrName = CStr(tblPasswordInput.Rows(0).Item("usrName"))
                        DoLogon = True
                    End If
                ElseIf _enumCheckType = dlgPasswordInput.enumCheckType.CheckUserLevelCanVoidPurchaseInOut Then
                    ' Each void check masks usrLevel with a single power-of-two bit, and only that
                    ' bit decides the result. For example, 128 is bit 7.
                    If (CLng(tblPasswordInput.Rows(0).Item("usrLevel")) And 4294967296L) <> 0 Then
                        _usrCommLevel = ""
                        _usrName = CStr(tblPasswordInput.Rows(0).Item("usrName"))
                        DoLogon = True
                    End If
                ElseIf _enumCheckType = dlgPasswordInput.enumCheckType.CheckUserLevelCanVoidBranchesStockTrans Then
                    If (CLng(tblPasswordInput.Rows(0).Item("usrLevel")) And 274877906944L) <> 0 Then
                        _usrCommLevel = ""
                        _usrName = CStr(tblPasswordInput.Rows(0).Item("usrName"))
                        DoLogon = True
                    End If
                ElseIf _enumCheckType = dlgPasswordInput.enumCheckType.CheckUserLevelCanVoidSalesinvoice Then
                    If (CLng(tblPasswordInput.Rows(0).Item("usrLevel")) And 128L) <> 0 Then
                        _usrCommLevel = ""
                        _usrName = CStr(tblPasswordInput.Rows(0).Item("usrName"))
                        DoLogon = True
                    End If
                ElseIf _enumCheckType = dlgPasswordInput.enumCheckType.CheckUserPassword Then
                    _usrCommLevel = ""
                    _usrName = CStr(tblPasswordInput.Rows(0).Item("usrName"))
                    ' Passes only when the matched user's name equals glUsrName, but _usrName is
                    ' set either way.
                    If glUsrName = _usrName Then
                        DoLogon = True
                    End If
                ElseIf _enumCheckType = dlgPasswordInput.enumCheckType.CheckUserLevelCanVoidStockDeposit Then
                    If (CLng(tblPasswordInput.Rows(0).Item("usrLevel")) And 4398046511104L) <> 0 Then
                        _usrCommLevel = ""
                        _usrName = CStr(tblPasswordInput.Rows(0).Item("usrName"))
                        DoLogon = True
                    End If
                ElseIf _enumCheckType = dlgPasswordInput.enumCheckType.CheckUserLevelCanDoEorderTableQRcode Then
                    ' This check reads usrLevel2 instead of usrLevel.
                    If (CLng(tblPasswordInput.Rows(0).Item("usrLevel2")) And 4L) <> 0 Then
                        _usrCommLevel = ""
                        _usrName = CStr(tblPasswordInput.Rows(0).Item("usrName"))
                        DoLogon = True
                    End If
                ElseIf _enumCheckType = dlgPasswordInput.enumCheckType.GetUserInfo Then
                    ' Needs no permission, and it is the only branch that fills _usrid.
                    _usrCommLevel = CStr(mdUtil.mdVal(tblPasswordInput.Rows(0).Item("usrCommLevel")))
                    _usrName = CStr(tblPasswordInput.Rows(0).Item("usrName"))
                    _usrid = CInt(tblPasswordInput.Rows(0).Item("usrid"))
                    DoLogon = True
                End If

            Else

                Me.lbError.Text = "Invalid Password!"
                Return (False)

            End If

            ' Reached whenever a row matched, even on success. The OK handler then closes the
            ' dialog, so the message stays visible only after a failed check.
            Me.lbError.Text = "No Permission!"

        End If
    End Function

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        lbError.Text = ""
    End Sub
End Class
