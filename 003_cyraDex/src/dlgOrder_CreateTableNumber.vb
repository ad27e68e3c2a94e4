''' <summary>
''' Dialog for entering a table number, its table group, width, height and angle. The caller fills
''' the public fields before showing it; Load copies them into the controls and lists the current
''' branch's table groups. The on-screen number pad edits whichever text box was last focused,
''' tracked in _lbActive. OK writes validated values back into the same public fields and closes
''' with DialogResult.OK, so callers should read them only after an OK result.
''' </summary>
Public Class dlgOrder_CreateTableNumber
    Private _lbActive As TextBox
    Public _szTableNum As String
    Public _nTableGrpId As Integer
    Public _nLenX As Integer
    Public _nLenY As Integer
    Public _nAngle As Single
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A group is required; if the preset group id matched no listed group, the selection stays
        ' at -1 and the user must pick one.
        If cbTblGrp.SelectedIndex = -1 Then
            MsgBox(mdTools.mdGetLangString("Global", "TableGroupCannotEmpty", "Table Group Cannot Empty"), MsgBoxStyle.Information)
            Exit Sub
        End If
        _szTableNum = txtTableNum.Text.Trim
        ' Commas in the table number are rejected only when the advanced restaurant feature bit is
        ' absent from gModuleType.
        If (gModuleType And enumModuleType.AdvanceRestaurantFeature) = 0 Then
            If _szTableNum.Contains(",") Then
                MsgBox(mdTools.mdGetLangString("Global", "CannotUse", "") & ", ""sb".Substring(0, 3) & ".", MsgBoxStyle.Information)
                Exit Sub
            End If
        End If
        _nTableGrpId = cbTblGrp.SelectedValue
        _nLenX = CInt(mdUtil.mdVal(txtLenX.Text))
        _nLenY = CInt(mdUtil.mdVal(txtLenY.Text))
        _nAngle = CSng(mdUtil.mdVal(txtAngle.Text))
        ' Or evaluates both sides, so either side below 30 rejects the input: width 25 with height
        ' 80 is refused.
        If _nLenX < 30 Or _nLenY < 30 Then
            MsgBox(mdTools.mdGetLangString("Global", "WidthOrHightCannotSmallerThen30", ""), MsgBoxStyle.Information)
            Exit Sub
        End If
        ' The fields above are already overwritten even when validation fails later, so they are
        ' trustworthy only after an OK result.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtTableNum_GotFocus(sender As Object, e As EventArgs) Handles txtTableNum.GotFocus
        txtTableNum.BackColor = Color.Lavender
        txtLenX.BackColor = Color.White
        txtLenY.BackColor = Color.White
        txtAngle.BackColor = Color.White
        ' Setting the highlight and _lbActive here makes the number pad type into this box.
        _lbActive = txtTableNum
        _lbActive.Focus()
    End Sub

    Private Sub txtLenX_GotFocus(sender As Object, e As EventArgs) Handles txtLenX.GotFocus
        txtTableNum.BackColor = Color.White
        txtLenX.BackColor = Color.Lavender
        txtLenY.BackColor = Color.White
        txtAngle.BackColor = Color.White
        _lbActive = txtLenX
        _lbActive.Focus()
    End Sub

    Private Sub txtLenY_GotFocus(sender As Object, e As EventArgs) Handles txtLenY.GotFocus
        txtTableNum.BackColor = Color.White
        txtLenX.BackColor = Color.White
        txtLenY.BackColor = Color.Lavender
        txtAngle.BackColor = Color.White
        _lbActive = txtLenY
        _lbActive.Focus()
    End Sub

    Private Sub txtAngle_GotFocus(sender As Object, e As EventArgs) Handles txtAngle.GotFocus
        txtTableNum.BackColor = Color.White
        txtLenX.BackColor = Color.White
        txtLenY.BackColor = Color.White
        txtAngle.BackColor = Color.Lavender
        _lbActive = txtAngle
        _lbActive.Focus()
    End Sub

    Private Sub dlgOrder_CreateTableNumber_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Create Table Number"
        mdTools.mdChgCulture(Me, GetType(dlgOrder_CreateTableNumber))
        mdUtil.mdEventLogging(Me, True)


        ' Only groups of the current branch gnBchid are listed, ordered by name.
        Dim szSQL As String = " SELECT * FROM TTblGrp WHERE bchid=" & gnBchid & " ORDER BY tblgrpName "
        Dim dt As New DataTable
        mdSqlComm.mdSQLFillData(szSQL, dt, False, Nothing)
        cbTblGrp.DataSource = dt.DefaultView
        cbTblGrp.ValueMember = "tblgrpid"
        cbTblGrp.DisplayMember = "tblgrpName"
        cbTblGrp.SelectedValue = _nTableGrpId

        txtTableNum.Text = _szTableNum
        txtLenX.Text = _nLenX
        txtLenY.Text = _nLenY
        txtAngle.Text = _nAngle
        ' Called directly so a box is highlighted and _lbActive is set before the first keypad
        ' press.
        txtTableNum_GotFocus(Nothing, Nothing)

    End Sub
 
    Private Sub dlgOrder_CreateTableNumber_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Selecting all text lets the first keypad digit replace the preset value instead of
        ' appending to it.
        txtTableNum.SelectAll()
        txtLenX.SelectAll()
        txtLenY.SelectAll()
        txtAngle.SelectAll()
        _lbActive = txtTableNum
        _lbActive.Focus()
    End Sub

    Private Sub CtlPadNum1_NumClick(sender As Object, szNum As String) Handles CtlPadNum1.NumClick
        If szNum = "enter" Then
            OK_Button_Click(OK_Button, EventArgs.Empty)
        ElseIf szNum = "clear" Then
            ' "enter", "clear" and "back" are command keys; any other string is appended as typed
            ' text.
            _lbActive.Text = ""
        ElseIf szNum = "back" Then
            ' A nonzero length converts to True, so backspace on an empty box does nothing.
            If _lbActive.Text.Length Then
                _lbActive.Text = _lbActive.Text.Substring(0, _lbActive.Text.Length - 1)
            End If
        Else
            ' Any selected text is removed first, so a fully selected preset value is replaced by
            ' the new digit.
            _lbActive.SelectedText = ""
            _lbActive.Text &= szNum
        End If
    End Sub

End Class
