''' <summary>
''' Asks for a password and checks it against the active users of the current branch. The caller
''' picks the kind of check by setting _enumCheckType before showing the dialog. OK passes the text
''' to DoLogon, which encrypts it, looks up a user whose password or card value matches, and applies
''' the rule for the chosen check. Only a True result closes the dialog with OK, after which the
''' caller reads _usrName, _usrCommLevel and, for GetUserInfo, _usrid. lbError explains a failed
''' attempt and is cleared whenever the text changes.
''' </summary>
Public Class dlgPasswordInput

    Public Enum enumCheckType
        Non = 0
        CheckUserCommLevel = 1
        CheckUserLevelCanVoidPurchaseInOut = 2
        CheckUserLevelCanVoidBranchesStockTrans = 3
        CheckUserLevelCanVoidSalesinvoice = 4
        CheckUserPassword = 5
        CheckUserLevelCanVoidStockDeposit = 6
        CheckUserLevelCanDoEorderTableQRcode = 7 '生成Eoredr的二維碼
        GetUserInfo = 8
    End Enum
    Public _usrid As Integer
    Public _usrName As String
    Public _usrCommLevel As String
    Public _enumCheckType As enumCheckType

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Dim ret As Boolean
        ' Blank or whitespace-only input is ignored and shows no message.
        If txtPassword.Text.Trim = "" Then
            Exit Sub
        Else
            ret = DoLogon(txtPassword.Text)
            If ret Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgPasswordInput_Load(sender As Object, e As EventArgs) Handles Me.Load

        Me.Text = "Password Input"
        mdChgCulture(Me, GetType(dlgPasswordInput))
        mdEventLogging(Me, True)

        lbError.Text = ""

    End Sub

    ''' <summary>
    ''' The return value stays at its default of False unless a branch sets it. Non, or any check
    ''' whose rule fails, therefore returns False.
    ''' </summary>
    Function DoLogon(ByVal szPassword As String) As Boolean

        Dim szSql As String
        Dim szUsrPassword As String = ""
        Dim dt As New DataTable
        Dim ret As Boolean = False

        If szPassword = "" Then
            DoLogon = False
            Exit Function
        End If

        ' The encrypted value is compared with both the password and card columns, so either kind
        ' of input matches. Quotes are doubled so they stay inside the SQL literals.
        szUsrPassword = clsKeyCode.GetPasswordEncrypt(szPassword)
        szSql = "Select usrid,usrLevel,usrName,usrCommLevel,usrRptLevel, usrLevel2, usrRptLevel2 from VUser " &
                "where bchid=" & gnBchid & " and usrActive<>0 and (usrPassword='" & Replace(szUsrPassword, "'", "''") & "' or usrMegnaticCard='" & Replace(szUsrPassword, "'", "''") & "')"
        ' When the query fails, the function returns False and lbError is left unchanged.
        If Not mdSqlComm.mdSQLFillData(szSql, dt, False, Nothing) Then
            DoLogon = False
            Exit Function
        End If

        ' Only the first row is used if several users match.
        If dt.Rows.Count > 0 Then
            ' Each permission branch ANDs usrLevel, or usrLevel2, with one mask, and CBool treats
            ' any nonzero result as granted. For example, 192 And 128 = 128 is granted, while 64
            ' And 128 = 0 is refused.
            If _enumCheckType = enumCheckType.CheckUserCommLevel Then
                ' A level of 4 or below passes: 3 succeeds and 5 fails.
                If CLng(dt.Rows(0).Item("usrCommLevel")) <= 4 Then
                    _usrCommLevel = CLng(dt.Rows(0).Item("usrCommLevel"))
                    _usrName = dt.Rows(0).Item("usrName")
                    DoLogon = True
                End If
            ElseIf _enumCheckType = enumCheckType.CheckUserLevelCanVoidPurchaseInOut Then
                '4294967296=&H100000000&  Can Void Purchase In/Out
                If CBool(CLng(dt.Rows(0).Item("usrLevel")) And 4294967296) Then
                    _usrCommLevel = ""
                    _usrName = dt.Rows(0).Item("usrName")
                    DoLogon = True
                End If
            ElseIf _enumCheckType = enumCheckType.CheckUserLevelCanVoidBranchesStockTrans Then
                '274877906944=&H4000000000&  Can Void Branches Stock Trans
                If CBool(CLng(dt.Rows(0).Item("usrLevel")) And 274877906944) Then
                    _usrCommLevel = ""
                    _usrName = dt.Rows(0).Item("usrName")
                    DoLogon = True
                End If
            ElseIf _enumCheckType = enumCheckType.CheckUserLevelCanVoidSalesinvoice Then
                '128=&H80&  Can Void sales invoice
                If CBool(CLng(dt.Rows(0).Item("usrLevel")) And 128) Then
                    _usrCommLevel = ""
                    _usrName = dt.Rows(0).Item("usrName")
                    DoLogon = True
                End If
            ElseIf _enumCheckType = enumCheckType.CheckUserPassword Then '輸入密碼登入才返回ture
                ' This check succeeds only when the matched user's name equals glUsrName, so
                ' another user's valid password is refused.
                _usrCommLevel = ""
                _usrName = dt.Rows(0).Item("usrName")
                If glUsrName = _usrName Then
                    DoLogon = True
                End If
            ElseIf _enumCheckType = enumCheckType.CheckUserLevelCanVoidStockDeposit Then
                '4398046511104    Can Void StockDeposit
                If CBool(CLng(dt.Rows(0).Item("usrLevel")) And 4398046511104) Then
                    _usrCommLevel = ""
                    _usrName = dt.Rows(0).Item("usrName")
                    DoLogon = True
                End If
            ElseIf _enumCheckType = enumCheckType.CheckUserLevelCanDoEorderTableQRcode Then
                '4  Can Do Eoder Table QRcode
                If CBool(CLng(dt.Rows(0).Item("usrLevel2")) And 4) Then
                    _usrCommLevel = ""
                    _usrName = dt.Rows(0).Item("usrName")
                    DoLogon = True
                End If
            ElseIf _enumCheckType = enumCheckType.GetUserInfo Then
                ' There is no permission test here: any matching active user succeeds, and _usrid
                ' is filled as well.
                _usrCommLevel = mdVal(dt.Rows(0).Item("usrCommLevel"))
                _usrName = dt.Rows(0).Item("usrName")
                _usrid = dt.Rows(0).Item("usrid")
                DoLogon = True
            End If
        Else
            ' No active user in this branch matched the encrypted value.
            lbError.Text = "Invalid Password!"
            Return False
        End If
        ' This is reached for every matched row. When a branch granted access, OK_Button_Click
        ' closes the dialog straight away, so the message is seen only on refusal.
        lbError.Text = "No Permission!"

    End Function

    Private Sub txtPassword_TextChanged(sender As Object, e As EventArgs) Handles txtPassword.TextChanged
        ' Typing again hides the previous failure message.
        lbError.Text = ""
    End Sub
End Class
