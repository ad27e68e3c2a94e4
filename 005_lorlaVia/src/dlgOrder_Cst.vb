''' <summary>
''' A customer-lookup dialog: the operator types an IC, phone or card number on the text box or the
''' on-screen pad, and the dialog fills its public fields with the chosen customer before closing
''' with OK. DoSch builds the filter and queries VCst. One match is taken directly, while several
''' matches go to dlgCstListSel for a choice. A balance or point lookup follows. Load must run
''' first, because it reads the stored setting that decides how card numbers are matched. The New,
''' Clear and tag buttons set the same fields by other routes.
''' </summary>
Public Class dlgOrder_Cst

    ''' <summary>
    ''' These public fields are the dialog's result, read by the caller after OK; Clear also returns
    ''' OK but with _id 0 and empty values.
    ''' </summary>
    Public _id As Integer
    Public _szCstName As String
    Public _szCstDispName As String
    Public _szCardNum As String
    Public _nCstSchType As enumTCstSchType = enumTCstSchType.Non
    Public _decBalanceAmt As Decimal = 0
    Public _dateBirthday As Date
    Public _decFloatAmt As Decimal = 0
    Public _nCstType As enumTCstType = enumTCstType.Personal
    ''' <summary>
    ''' Read once in Load; 0 makes the card number match as a search pattern, and any other value
    ''' makes all three columns exact matches.
    ''' </summary>
    Dim _nCustDlgSchType As Integer

    Private Sub btOK_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btOK.ClickButtonArea
        ' DoSch fails on empty input, no match, a cancelled list choice or a failed balance check;
        ' editing the text hides the label again.
        If Not DoSch() Then
            lbError.Visible = True
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btCancel_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCancel.ClickButtonArea
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' A positive nCstid skips the text search entirely and looks the customer up by id, which is
    ''' how btTag reuses this method.
    ''' </summary>
    Private Function DoSch(Optional nCstid As Integer = 0) As Boolean
        Dim dt As New DataTable
        If nCstid = 0 AndAlso txtSch.Text.Trim = "" Then
            Return False
        End If
        Dim szWhere As String = ""
        Dim szCstIC As String = txtSch.Text.Trim
        ' Text such as "%1234?" becomes "1234"; only this stripped value feeds the key-code
        ' branch, the LIKE pattern and the later search-type test, while the cstIC and cstTel
        ' matches use the raw trimmed text.
        If szCstIC.StartsWith("%") AndAlso szCstIC.EndsWith("?") Then
            szCstIC = szCstIC.Remove(0, 1)
            szCstIC = szCstIC.Remove(szCstIC.Length - 1, 1)
        End If
        If nCstid > 0 Then
            szWhere += " AND cstid=" & nCstid.ToString
        Else

            If clsKeyCode.GetKeyCode = "BkJ8" Then
                szCstIC = mdDBUtil.mdSQLMkStr(szCstIC)
                szWhere += " AND (cstTel = N'" & szCstIC & "' OR"
                szWhere += " cstCardNum = N'" & szCstIC & "')"
            ElseIf _nCustDlgSchType = 0 Then
                szWhere += " AND (cstIC = N'" & mdDBUtil.mdSQLMkStr(txtSch.Text.Trim) & "' OR"
                szWhere += " cstTel = N'" & mdDBUtil.mdSQLMkStr(txtSch.Text.Trim) & "' OR"
                szWhere += " cstCardNum like N'" & mdSqlTSql.mdSQLMakeSearchString(szCstIC) & "')"
            Else
                szWhere += " AND (cstIC = N'" & mdDBUtil.mdSQLMkStr(txtSch.Text.Trim) & "' OR"
                szWhere += " cstTel = N'" & mdDBUtil.mdSQLMkStr(txtSch.Text.Trim) & "' OR"
                szWhere += " cstCardNum = N'" & mdDBUtil.mdSQLMkStr(txtSch.Text.Trim) & "')"
            End If
        End If
        ' Only active rows of the current customer type are searched, and the supplier placeholder
        ' row is left out; ordering by cstid keeps the candidate list stable.
        mdSqlComm.mdSQLFillData(" Select cstid,cstName,cstDispName,cstIC,cstTel,cstSmlImg,cstCardNum,cstBirthday  from VCst where cstActive=1 and cstName<>'~Supplier~' and cstType=" & _nCstType & szWhere & " order by cstid ", dt, False, Nothing)
        If dt.Rows.Count = 0 Then
            Return False
        ElseIf dt.Rows.Count = 1 Then
            _id = dt(0).Item("cstid")
            _szCstName = dt(0).Item("cstName")
            _szCstDispName = dt(0).Item("cstDispName")
            _szCardNum = dt(0).Item("cstCardNum")
            ' A null birthday becomes the default Date value instead of raising a cast error.
            _dateBirthday = If(dt(0).Item("cstBirthday") Is DBNull.Value, Nothing, dt(0).Item("cstBirthday"))
        Else
            ' With matches 5 and 9 the list becomes "5, 9", which dlgCstListSel uses to show only
            ' those customers.
            Dim szCstidList As String = ""
            Dim fr As dlgCstListSel
            For loopFor = 0 To dt.Rows.Count - 1
                If szCstidList <> "" Then szCstidList += ", "
                szCstidList += dt.Rows(loopFor).Item("cstid").ToString
            Next
            fr = New dlgCstListSel
            fr._nCstType = _nCstType
            fr._szLoadCstid = szCstidList
            If fr.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                _id = fr._id
                _szCstName = fr._szCstName
                _szCstDispName = fr._szCstDispName
                _szCardNum = fr._szCardNum
                _dateBirthday = fr._dateBirthday
            Else
                Return False
            End If

        End If
        ' The search type is decided from the chosen customer's row. If no branch matches, or
        ' the list returned a customer not among the matches, _nCstSchType keeps its earlier value.
        If clsKeyCode.GetKeyCode = "BkJ8" Then
            ' Looks the chosen id up in the matches already loaded, so no second query is needed.
            Dim drSel() As DataRow = dt.Select("cstid=" & _id.ToString)
            If drSel.Length = 0 Then
            ElseIf drSel(0).Item("cstCardNum") = "" Then
                _nCstSchType = enumTCstSchType.Non
            ElseIf drSel(0).Item("cstTel").ToString.Trim = szCstIC.Trim Then
                _nCstSchType = enumTCstSchType.PhoneNum
            ElseIf drSel(0).Item("cstCardNum").ToString.ToLower = szCstIC.ToLower Then
                _nCstSchType = enumTCstSchType.CardNum
            End If
        End If
        ' With deposit points, any id of 1 or below, including 0, is replaced by the CASH customer
        ' with id 1; higher ids must pass CheckBalanceAmount or the search fails.
        If mdUseDepositPoint() Then
            If _id > 1 Then
                If Not clsTopic.CheckBalanceAmount(_id, _decBalanceAmt) Then
                    Return False
                End If
            Else
                _id = 1
                _szCstName = "CASH"
                _szCstDispName = "CASH"
                _szCardNum = ""
                _dateBirthday = Nothing
                _decBalanceAmt = 0
            End If

        ElseIf gModuleType And enumModuleType.CustomerPoint Then
            If clsKeyCode.GetKeyCode <> "BkJ8" Then _decBalanceAmt = clsCustPoint.CheckBalancePoint(_id)
        End If

        Return True
    End Function

    Private Sub btNew_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btNew.ClickButtonArea
        Dim fr As New dlgCstInfo
        If fr.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim dt As New DataTable
            ' Reloads the newly created customer by the id the info dialog returns; if no row
            ' comes back, the dialog stays open and nothing is set.
            mdSqlComm.mdSQLFillData(" Select cstid,cstName,cstDispName,cstIC,cstTel,cstSmlImg,cstCardNum,cstBirthday  from VCst where cstid=" & fr._nId, dt, False, Nothing)
            If dt.Rows.Count = 0 Then Return
            _id = dt(0).Item("cstid")
            _szCstName = dt(0).Item("cstName")
            _szCstDispName = dt(0).Item("cstDispName")
            _szCardNum = dt(0).Item("cstCardNum")
            _dateBirthday = If(dt(0).Item("cstBirthday") Is DBNull.Value, Nothing, dt(0).Item("cstBirthday"))
            ' Balances are set to zero rather than queried for the new customer.
            _decBalanceAmt = 0
            _decFloatAmt = 0
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btClear_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btClear.ClickButtonArea
        _id = 0
        _szCstName = ""
        _szCstDispName = ""
        _szCardNum = ""
        _dateBirthday = Nothing
        _decBalanceAmt = 0
        _decFloatAmt = 0
        _nCstSchType = enumTCstSchType.Non
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub txtSch_TextChanged(sender As Object, e As EventArgs) Handles txtSch.TextChanged
        lbError.Visible = False
    End Sub

    Private Sub dlgOrder_Cst_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Cutomer Input"
        mdTools.mdChgCulture(Me, GetType(dlgOrder_Cst))
        mdEventLogging(Me, True)
        CtlPadKeyboard1.TextBoxControl = txtSch
        ' The setting is read per branch; its value is converted by mdVal into the search mode
        ' used by DoSch.
        Dim szSql = " SELECT comInt32 FROM TCommon WHERE comid=" & 152 & " and bchid=" & gnBchid
        Dim v = mdSqlComm.mdSQLTransEndRet(szSql, False)
        _nCustDlgSchType = mdVal(v)
        ' The tag button is shown only when the top-up card module flag is set.
        If gModuleType And enumModuleType.TopUpCard Then
            btTag.Visible = True
        Else
            btTag.Visible = False
        End If
    End Sub

    Private Sub dlgOrder_Cst_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtSch.Focus()
    End Sub

    Private Sub btTag_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btTag.ClickButtonArea
        Dim fr As New dlgRcvCashDebit
        ' In CheckBalance mode the other dialog supplies a customer id and balance; DoSch(_id)
        ' then reloads that customer by id and may replace _decBalanceAmt in its point branch.
        fr._formType = dlgRcvCashDebit.enumFormType.CheckBalance
        If fr.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            _id = fr._nCstid
            _decBalanceAmt = fr._decBalanceAmt
            If Not DoSch(_id) Then
                lbError.Visible = True
            Else
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If

        End If
    End Sub

    ''' <summary>
    ''' The pad's "enter" goes through btOK so that it follows the same search path as a click.
    ''' </summary>
    Private Sub CtlPadKeyboard1_NumClick(sender As Object, szNum As String) Handles CtlPadKeyboard1.NumClick
        If szNum = "enter" Then
            btOK.PerformClick()
        ElseIf szNum = "clear" Then
            txtSch.Text = ""
        ElseIf szNum = "back" Then
            ' The length counts as True only when it is nonzero, so "back" on empty text does
            ' nothing.
            If txtSch.Text.Length Then txtSch.Text = txtSch.Text.Substring(0, txtSch.Text.Length - 1)
        Else
            ' Any selected text is deleted first, and the key is then appended at the end of the
            ' text, not at the caret.
            txtSch.SelectedText = ""
            txtSch.Text += szNum
        End If
    End Sub
End Class
