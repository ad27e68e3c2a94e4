''' <summary>
''' Adds a time-attendance punch by hand: a user of this branch, clock in or out, the date and
''' time (not in the future) and a reason. It goes in through clsTimeAtt's user-set batch, which
''' records this machine as the place of the punch.
''' </summary>
Public Class dlgTmAttInfo

    ''' <summary>
    ''' The caller may preset this name. After OK it holds the chosen user.
    ''' </summary>
    Public _szUser As String = ""
    ''' <summary>
    ''' Defaults to the moment the dialog is created. After OK it holds the date and time that were
    ''' sent.
    ''' </summary>
    Public _dateDateTime As Date = Now

    Private Sub dlgTmAttInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgTmAttInfo))

        Dim dt As New DataTable
        mdSQLFillParam(" SELECT usrName FROM TUser WHERE bchid=@bchid AND usrActive=1 ORDER BY usrName ", dt, "@bchid", gnBchid)
        cbUser.Items.Clear()
        For Each dr As DataRow In dt.Rows
            cbUser.Items.Add(CStr(dr("usrName")))
        Next
        ' A preset name that is not among the branch's active users is ignored, so OK then asks
        ' for a user.
        If _szUser <> "" AndAlso cbUser.Items.Contains(_szUser) Then cbUser.SelectedItem = _szUser

        cbType.Items.Clear()
        ' The order of these items matters: index 0 is clock in and index 1 is clock out, as OK
        ' maps them.
        cbType.Items.Add(mdTools.mdGetLangString(Me.Name, "ClockIn", "Clock In"))
        cbType.Items.Add(mdTools.mdGetLangString(Me.Name, "ClockOut", "Clock Out"))
        cbType.SelectedIndex = 0

        ' dpDate gets only the date part. OK ignores dpTime's date part.
        dpDate.Value = _dateDateTime.Date
        dpTime.Value = _dateDateTime
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If cbUser.SelectedIndex < 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "PleaseSelectUser", "Please select user."), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If txtReason.Text.Trim = "" Then
            MsgBox(mdTools.mdGetLangString("Global", "ReasonCannotEmpty", "Reason cannot empty."), MsgBoxStyle.Exclamation)
            txtReason.Focus()
            Exit Sub
        End If

        _szUser = CStr(cbUser.SelectedItem)
        ' Takes the date from dpDate and the time of day from dpTime, so picking 8:30 PM gives
        ' 20:30:00 on the chosen day.
        _dateDateTime = dpDate.Value.Date.Add(dpTime.Value.TimeOfDay)

        ' Texts pass through mdSQLMkStr before going into the template, while numbers go in as
        ' they are. The punch type is always Customize, and the time uses a 24-hour yyyyMMdd
        ' HH:mm:ss form that does not depend on culture.
        Dim szSQL As String = String.Format(clsTimeAtt.szSQL_TimeAttLogUserSet, mdDBUtil.mdSQLMkStr(_szUser), mdDBUtil.mdSQLMkStr(clsHardware.GetMACAddress()), mdDBUtil.mdSQLMkStr(Environment.MachineName),
                                            CInt(If(cbType.SelectedIndex = 0, enumTmAttLogType.TypeClockIn, enumTmAttLogType.TypeClockOut)), CInt(enumTmAttLogPunchType.TypeCustomize), mdDBUtil.mdSQLMkStr(txtReason.Text.Trim), gnBchid, Format(_dateDateTime, "yyyyMMdd HH:mm:ss"))
        Dim oRet As Object = mdSqlComm.mdSQLTransEndRet(szSQL, False)
        ' Here success is the Integer 0, unlike the other dialogs. A text result is shown as the
        ' reason.
        If TypeOf oRet Is Integer AndAlso CInt(oRet) = 0 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        ElseIf TypeOf oRet Is String Then
            MsgBox(oRet, MsgBoxStyle.Exclamation)
        Else
            MsgBox(mdTools.mdGetLangString("Global", "SaveFail", "Save Fail."), MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
