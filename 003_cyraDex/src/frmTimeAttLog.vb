''' <summary>
''' Identifies a user by fingerprint scan or by a typed password or card number, then either records
''' a clock-in or clock-out punch or confirms the user for the caller. The constructor fixes the
''' mode in _enumType and, for permission checks, which level column and bit mask to test. Load
''' picks the fingerprint reader from gnFingetPnt and shows either the fingerprint panel or the
''' password keypad. Scans arrive through CallBackScan_Run or OnScan and end in
''' DoAction_FingerPrint, while keypad Enter and the Enter key go to DoAction_Password; both lead to
''' DoTimeAtt, DoUserLevel or DoUserPermission. In the verify modes a success fills _szUserID,
''' _szUserName and _nVerifyMethod and closes with DialogResult OK, while the clock modes stay open
''' for the next user.
''' </summary>
Public Class frmTimeAttLog

    ''' <summary>
    ''' _szUserName and _szUserID are the outputs the caller reads after the form closes; they are
    ''' reset to "" and 0 at the start of every attempt.
    ''' </summary>
    Public _szUserName As String
    Public _szUserID As Integer

    ''' <summary>
    ''' Mode passed to the constructor; it picks the title and decides what a successful
    ''' identification does.
    ''' </summary>
    Dim _enumType As clsTimeAtt.enumType
    ''' <summary>
    ''' _nLvlType selects which VUser column DoUserPermission reads, and _lUsrLvl is the bit mask
    ''' ANDed with that column.
    ''' </summary>
    Dim _nLvlType As clsTimeAtt.enumLvlType
    Dim _lUsrLvl As Int64

    Dim _FingerPnt As clsFingerPnt
    Dim _FingerPntZ As clsFingerPntZ
    ''' <summary>
    ''' True only when the chosen reader's Run returned True during Load; it decides whether the
    ''' fingerprint panel and mode button are shown.
    ''' </summary>
    Dim _bAllowFingerPnt As Boolean = False


    ''' <summary>
    ''' Filled by InitAttendanceTime from TCommon; each stays Nothing when the stored value is
    ''' DBNull.
    ''' </summary>
    Dim _dtAttendanceTimeIn As Date = Nothing
    Dim _dtAttendanceTimeOut As Date = Nothing

    '..Check User Attendance 
    Dim m_ImageWidth As Integer
    ''' <summary>
    ''' Copied from the reader at Load; DrawImage uses them both as the bitmap size and as the row
    ''' length of the raw image buffer.
    ''' </summary>
    Dim m_ImageHeight As Integer
    ''' <summary>
    ''' Tells the caller whether the returned user was verified by fingerprint or password; Non
    ''' after a failed attempt.
    ''' </summary>
    Public _nVerifyMethod As enumVerifyMethod
    ''' <summary>
    ''' Fingerprint table cached on the first scan and reused for the life of the form, so users
    ''' enrolled after it opened are not matched until it is reopened.
    ''' </summary>
    Dim _dtFingerPnt As DataTable = Nothing

    Public Sub New(FormType As clsTimeAtt.enumType, Optional nLvlType As clsTimeAtt.enumLvlType = clsTimeAtt.enumLvlType.Non, Optional lUsrLvl As Int64 = 0)
        InitializeComponent()
        _enumType = FormType
        _nLvlType = nLvlType
        _lUsrLvl = lUsrLvl
    End Sub

    Public Sub DisplayMsg(message As String, forecolor As Color)
        ' Scan events can call this from a thread other than the label's, so the update is
        ' marshalled with Invoke in that case.
        If lbMsg.InvokeRequired Then
            lbMsg.Invoke(New Action(Sub()
                                        lbMsg.Visible = True
                                        lbMsg.Text = message
                                        lbMsg.ForeColor = forecolor
                                    End Sub))
        Else
            lbMsg.Visible = True
            lbMsg.Text = message
            lbMsg.ForeColor = forecolor
        End If
    End Sub
    Private Sub frmTimeAttLog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Time Att Log"
        Call mdChgCulture(Me, GetType(frmTimeAttLog))
        Call mdEventLogging(Me, True)

        lbTime.Text = ""

        If _enumType = clsTimeAtt.enumType.TimeAttnClockIn Then
            lbTitle.Text = "Clock In"

        ElseIf _enumType = clsTimeAtt.enumType.TimeAttnClockOut Then
            lbTitle.Text = "Clock Out"
        ElseIf _enumType = clsTimeAtt.enumType.UserLevel Then
            lbTitle.Text = "Verify Level"
            lbTime.Visible = False
        ElseIf _enumType = clsTimeAtt.enumType.UserPermission Then
            lbTitle.Text = "Verify Permission"
            lbTime.Visible = False
        ElseIf _enumType = clsTimeAtt.enumType.UserInfo Then
            lbTitle.Text = "Verify Permission"
            lbTime.Visible = False
        End If

        ' Only one reader object is created, chosen by gnFingetPnt; any other value leaves
        ' fingerprint input disabled and shows the password keypad.
        If gnFingetPnt = FingerPntDev.ZKT Then
            Try
                mdUtil.mdWait(True)
                ' The size is read even when Run returns False, so the width and height are
                ' whatever the reader object reports.
                _FingerPntZ = New clsFingerPntZ : AddHandler _FingerPntZ.OnScan, AddressOf OnScan
                If _FingerPntZ.Run() Then
                    _bAllowFingerPnt = True
                End If

                m_ImageWidth = _FingerPntZ.mfpWidth
                m_ImageHeight = _FingerPntZ.mfpHeight
            Catch ex As Exception
                ' This reader path only logs the failure, while the other reader path also shows
                ' the message box.
                Call clsCommon.LogException("dlgUserFingerPnt.Load.clsFingerPntZ : ", ex, "")
            Finally
                mdUtil.mdWait(False)
            End Try
        ElseIf gnFingetPnt = FingerPntDev.SecuGen Then

            Try
                mdUtil.mdWait(True)
                _FingerPnt = New clsFingerPnt
                If _FingerPnt.Run(Me) Then
                    _bAllowFingerPnt = True
                End If

                m_ImageWidth = _FingerPnt.m_ImageWidth
                m_ImageHeight = _FingerPnt.m_ImageHeight
            Catch ex As Exception
                Call clsCommon.LogException("dlgUserFingerPnt.Load.clsFingerPnt : " & ex.Message, ex, "")
                MsgBox(ex.Message, vbExclamation)
            Finally
                mdUtil.mdWait(False)
            End Try
        Else
            _bAllowFingerPnt = False
        End If

        If _bAllowFingerPnt Then
            gpFingerPnt.Visible = True
            gpPassword.Visible = False
            btMode.Visible = True
            btMode.Text = "Finger Print"
        Else
            ' In UserLevel mode without a reader, the form closes at once unless the global
            ' glUsrLevel has the LevelCanUsePassword bit; it closes with OK while _szUserID is
            ' still 0.
            If _enumType = clsTimeAtt.enumType.UserLevel AndAlso (glUsrLevel And enumUsrLevel.LevelCanUsePassword) = 0 Then
                MsgBox(mdGetLangString("Global", "PlugInFingerPrintDeviceToGetApproval", ""), vbExclamation)
                Call RunExit()
            End If
            gpFingerPnt.Visible = False
            gpPassword.Visible = True
            btMode.Visible = False
        End If
        lbMsg.Visible = False

        '..Text Box Handling
        CtlPadNum1.TextBoxControl = txtPsw
        CtlPadNum1.KeyDot = False


        tmClock.Start()
    End Sub

    Private Sub frmTimeAttLog_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Call clsForm.DoPaint(Me, sender, e)
    End Sub

    Protected Overrides Sub WndProc(ByRef msg As Message)
        ' Every window message is passed to _FingerPnt with 3 before normal processing, and only
        ' while that reader exists.
        If _FingerPnt IsNot Nothing Then Call _FingerPnt.WndProc(msg, 3)
        MyBase.WndProc(msg)
    End Sub


    Private Sub frmTimeAttLog_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Each reader is stopped and released on close; clearing _FingerPnt also stops WndProc
        ' from forwarding messages to it.
        If _FingerPnt IsNot Nothing Then
            _FingerPnt.EndRun()
            _FingerPnt = Nothing
        End If

        If _FingerPntZ IsNot Nothing Then
            _FingerPntZ.EndRun()
            _FingerPntZ = Nothing
        End If

    End Sub

    Private Sub btClose_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btClose.ClickButtonArea
        ' Close gives Cancel, while RunExit gives OK, so the caller can tell a dismissal from a
        ' completed verification.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub RunExit()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' imgData is read as one gray byte per pixel in rows of m_ImageWidth; with a width of 260,
    ''' pixel (10, 2) is byte 2*260+10 = 530.
    ''' </summary>
    Private Sub DrawImage(imgData As Byte(), picBox As System.Windows.Forms.PictureBox)
        Dim imgDisp As Integer
        Dim imgFingerPnt As Bitmap = New Bitmap(m_ImageWidth, m_ImageHeight)
        picBox.Image = imgFingerPnt
        For nX As Integer = 0 To imgFingerPnt.Width - 1
            For nY As Integer = 0 To imgFingerPnt.Height - 1
                imgDisp = imgData(nY * m_ImageWidth + nX)
                imgFingerPnt.SetPixel(nX, nY, Color.FromArgb(imgDisp, imgDisp, imgDisp))
            Next
        Next
    End Sub

    Private Sub InitAttendanceTime()

        Dim szSQL As String = ""
        Dim ds As New DataSet

        ' Both queries go in one batch, so ds.Tables(0) holds the start time and ds.Tables(1) the
        ' end time, each read from its first row.
        szSQL = szSQL & " Select comDateTime from TCommon where comid=" & enumTCommonComID.TmAttnStartClkInTime & " and bchid=" & gnBchid & "; "
        szSQL = szSQL & " Select comDateTime from TCommon where comid=" & enumTCommonComID.TmAttnEndClkOutTime & " and bchid=" & gnBchid & "; "

        Call mdSqlComm.mdSQLFillData(szSQL, ds, False, Nothing)
        If ds.Tables(0).Rows.Item(0).Item(0) Is System.DBNull.Value Then
            _dtAttendanceTimeIn = Nothing
        Else
            Dim dt As Date = CDate(ds.Tables(0).Rows.Item(0).Item(0))
            ' Seconds are forced to 59 so the whole start minute counts as on time: a start of
            ' 09:00 becomes 09:00:59, and a clock-in at 09:00:40 needs no reason.
            _dtAttendanceTimeIn = New Date(dt.Year, dt.Month, dt.Day, dt.Hour, dt.Minute, 59)
        End If

        If ds.Tables(1).Rows.Item(0).Item(0) Is System.DBNull.Value Then
            _dtAttendanceTimeOut = Nothing
        Else
            _dtAttendanceTimeOut = CDate(ds.Tables(1).Rows.Item(0).Item(0))
        End If

    End Sub
    ''' <summary>
    ''' The keypad sends "enter", "clear" and "back" as commands; any other value is appended to the
    ''' password box.
    ''' </summary>
    Private Sub CtlPadNum1_NumClick(sender As Object, szNum As String) Handles CtlPadNum1.NumClick

        If szNum = "enter" Then
            Call DoAction_Password(txtPsw.Text)
            Return
        End If


        If szNum = "clear" Then
            txtPsw.Text = ""
            Return
        End If

        If szNum = "back" Then
            If txtPsw.Text.Length <> 0 Then
                txtPsw.Text = txtPsw.Text.Substring(0, txtPsw.Text.Length - 1)
            End If

            Return
        End If

        lbMsg.Visible = False
        ' Any selected text is removed before the new character is appended.
        txtPsw.SelectedText = ""
        txtPsw.Text += szNum


    End Sub

    Sub CallBackScan_Run(ByVal nNum As Integer, ByRef bExit As Boolean)
        Dim nUsrID As Integer
        ' Only callback number 3 does any work; bExit is handed back to the caller and also closes
        ' the form here.
        If nNum = 3 Then
            Dim matchedusrname As String = ""
            Dim matched As Boolean = False
            Dim nMatchedCnt As Integer = 0
            Dim szMultiMatchUserName As String = ""

            Call DrawImage(_FingerPnt.fp_image, PictureBox1)
            DisplayMsg("Searching database....", Color.Black)
            Me.Refresh()

            Dim tmpTemplate() As Byte
            Call mdUtil.mdWait(True)
            ' The captured template is cloned so the matching loop compares against a fixed copy.
            tmpTemplate = DirectCast(_FingerPnt.m_RegMin3.Clone(), Byte())

            If _dtFingerPnt Is Nothing Then
                _dtFingerPnt = New DataTable
                Call mdSqlComm.mdSQLFillData("Select TUser.usrid,usrName,usrFingerPnt0,usrFingerPnt1,usrFingerPnt2,usrFingerPnt3,usrFingerPnt4,usrFingerPnt5 ,usrFingerPnt6,usrFingerPnt7,usrFingerPnt8,usrFingerPnt9 FROM TUser RIGHT OUTER JOIN TUsrFingerPnt ON TUser.usrid = TUsrFingerPnt.usrid AND TUser.bchid = TUsrFingerPnt.bchid  Where usrActive=1 and TUsrFingerPnt.bchid=" & gnBchid, _dtFingerPnt, False, Nothing)
            End If

            ' Every stored finger column 0 to 9 of every row is compared, so all matches are found
            ' before a decision is made.
            For Each myRow As DataRow In _dtFingerPnt.Rows
                For nFingerIndex = 0 To 9
                    If Not IsDBNull(myRow("usrFingerPnt" & nFingerIndex)) Then
                        If _FingerPnt.Verify(tmpTemplate, myRow("usrFingerPnt" & nFingerIndex)) Then
                            matched = True
                            ' The count rises only when the matching user id differs from the
                            ' previous match: user 7 finger 1 gives 1, user 7 finger 4 stays 1,
                            ' user 9 then gives 2.
                            If nUsrID <> myRow("usrid") Then
                                szMultiMatchUserName += " frmTimeAttLog.MultiMatched : usrid:" & myRow("usrid") & " ,usrName:" & myRow("usrName") & " ,usrFingerPnt:" & nFingerIndex & " ,nMatchedCnt:" & nMatchedCnt & vbCrLf
                                nMatchedCnt += 1
                            End If
                            nUsrID = myRow("usrid")
                            matchedusrname = myRow("usrName")
                        End If
                    End If
                Next
            Next

            ' A punch or verification runs only when exactly one user matched; two or more users
            ' give the multi-finger error.
            If matched AndAlso nMatchedCnt = 1 Then
                DoAction_FingerPrint(matchedusrname, nUsrID, bExit)
                If bExit Then
                    Me.RunExit()
                End If
            ElseIf Not matched Then
                DisplayMsg("Finger Print not match.", Color.Red)
            ElseIf nMatchedCnt > 1 Then
                DisplayMsg("Error : Multi Finger Detected.", Color.Red)
            End If
            ' The wait state ends inside the nNum 3 branch, pairing with the mdWait(True) above.
            Call mdUtil.mdWait(False)
        End If

    End Sub

    Private Sub OnScan(message As Integer, DBHandle As IntPtr, imgBuffer() As Byte, templete() As Byte, size As Integer)
        ' Only message 1030 is handled; the image and the final action are posted to the form's
        ' thread with BeginInvoke, while the verify call itself runs on the calling thread.
        If message = 1030 Then
            Me.BeginInvoke(Sub() Me.DrawImage(imgBuffer, PictureBox1))

            DisplayMsg("Searching database....", Color.Black)
            Dim usrName As String = ""
            Dim usrid As Integer
            Dim nMatchedCnt As Integer = 0
            Dim strErrorMsg As String = ""

            Dim mkbExit As Boolean = False
            ' Verify fills usrid, usrName, the match count and an error text; a count other than 1
            ' is treated as a multi-user match and the error text is logged.
            If _FingerPntZ.Verify(templete, usrid, usrName, nMatchedCnt, strErrorMsg) Then
                If nMatchedCnt = 1 Then
                    Me.BeginInvoke(Sub()
                                       Me.DoAction_FingerPrint(usrName, usrid, mkbExit)
                                       If mkbExit Then
                                           Me.RunExit()
                                       End If
                                   End Sub)
                Else
                    Call clsCommon.LogException(strErrorMsg, Nothing, "")
                    DisplayMsg("Error : Multi Finger Detected.", Color.Red)
                End If
            Else
                DisplayMsg("Finger Print not match.", Color.Red)
            End If
        End If
    End Sub

    Private Sub DoAction_FingerPrint(usrName As String, usrid As Integer, ByRef bExit As Boolean)
        ' The outputs are cleared first so a failed attempt never leaves an earlier user's
        ' identity for the caller.
        bExit = False
        _szUserID = 0
        _szUserName = ""
        _nVerifyMethod = enumVerifyMethod.Non
        ' In the clock modes bExit stays False, so the form stays open for further punches.
        If _enumType = clsTimeAtt.enumType.TimeAttnClockIn Or _enumType = clsTimeAtt.enumType.TimeAttnClockOut Then
            Call DoTimeAtt(usrName, usrid, enumTmAttLogPunchType.TypeFingerPrint)

        ElseIf _enumType = clsTimeAtt.enumType.UserLevel Then
            If DoUserLevel(usrName, usrid) Then
                _szUserID = usrid
                _szUserName = usrName
                _nVerifyMethod = enumVerifyMethod.FingerPrint
                bExit = True
            End If
        ElseIf _enumType = clsTimeAtt.enumType.UserPermission Then
            If DoUserPermission(usrName, usrid) Then
                _szUserID = usrid
                _szUserName = usrName
                _nVerifyMethod = enumVerifyMethod.FingerPrint
                bExit = True
            End If
        ElseIf _enumType = clsTimeAtt.enumType.UserInfo Then
            ' UserInfo mode returns the identified user without any level or permission check.
            _szUserID = usrid
            _szUserName = usrName
            _nVerifyMethod = enumVerifyMethod.FingerPrint
            bExit = True
        End If
    End Sub

    Private Sub DoAction_Password(szPassword As String)
        Dim szSQL As String
        ' Empty input is ignored so that pressing Enter on an empty box does no query.
        If szPassword = "" Then Return
        _szUserID = 0
        _szUserName = ""
        _nVerifyMethod = enumVerifyMethod.Non
        Dim usrName As String
        Dim usrid As Integer
        Dim dt As New DataTable
        DisplayMsg("Searching database....", Color.Black)
        Call mdUtil.mdWait(True)

        Dim szPasswordEncript As String = clsKeyCode.GetPasswordEncrypt(szPassword)
        '..Search Password or Card Number
        szSQL = "Select * FROM VUser  Where usrActive=1 and bchid=" & gnBchid & " and (usrPassword=N'" & mdSQLMkStr(szPasswordEncript) & "' or usrCardNumber=N'" & mdSQLMkStr(szPassword) & "' or usrMegnaticCard=N'" & mdSQLMkStr(szPasswordEncript) & "')"

        Call mdSqlComm.mdSQLFillData(szSQL, dt, False, Nothing)
        If dt.Rows.Count = 0 Then
            DisplayMsg("Error: User not found", Color.Red)
            txtPsw.Text = ""
            txtPsw.Focus()
        Else
            ' Users whose usrLevel lacks the LevelCanUsePassword bit are refused here; the
            ' non-breaking space keeps "finger print" together if the label wraps.
            If (dt.Rows(0).Item("usrLevel") And enumUsrLevel.LevelCanUsePassword) = 0 Then
                DisplayMsg("Error: Please use finger" & ChrW(160) & "print", Color.Red)
                txtPsw.Text = ""
                txtPsw.Focus()
                ' Jumping to ExitSub still ends the wait state.
                GoTo ExitSub
            End If

            usrid = dt.Rows(0).Item("usrid")
            usrName = dt.Rows(0).Item("usrName")
            If _enumType = clsTimeAtt.enumType.TimeAttnClockIn Or _enumType = clsTimeAtt.enumType.TimeAttnClockOut Then
                Call DoTimeAtt(usrName, usrid, enumTmAttLogPunchType.TypePassword)
                ' After a punch the box is cleared and focused so the next user can type at once.
                txtPsw.Text = ""
                txtPsw.Focus()
            ElseIf _enumType = clsTimeAtt.enumType.UserLevel Then
                If DoUserLevel(usrName, usrid) Then
                    _szUserID = usrid
                    _szUserName = usrName
                    _nVerifyMethod = enumVerifyMethod.Password
                    Call RunExit()
                End If
            ElseIf _enumType = clsTimeAtt.enumType.UserPermission Then
                If DoUserPermission(usrName, usrid) Then
                    _szUserID = usrid
                    _szUserName = usrName
                    _nVerifyMethod = enumVerifyMethod.Password
                    Call RunExit()
                End If
            ElseIf _enumType = clsTimeAtt.enumType.UserInfo Then
                _szUserID = usrid
                _szUserName = usrName
                _nVerifyMethod = enumVerifyMethod.Password
                Call RunExit()
            End If
        End If
ExitSub:
        mdUtil.mdWait(False)
    End Sub
    Private Sub DoTimeAtt(usrName As String, usrid As Integer, nType As enumTmAttLogPunchType)
        Dim szSQL As String = ""
        Dim dt As DataTable = Nothing
        dt = New DataTable
        Dim szReason As String = ""

        ' When the key code equals a fixed value or the start-up type is POS_Eyewear, the
        ' configured start and end times decide whether a reason is required; otherwise a reason
        ' is only asked when gbTimeAttPromptInputBox is set.
        If clsKeyCode.GetKeyCode() = "pKhG54" OrElse gStartUpType = mdConst.enumStartUpType.POS_Eyewear Then
            InitAttendanceTime()

            If _enumType = clsTimeAtt.enumType.TimeAttnClockIn Then
                ' A clock-in later in the day than the start time needs a reason: with a stored
                ' start of 09:00, a clock-in at 09:05 opens the reason dialog, and Cancel skips
                ' the punch.
                If _dtAttendanceTimeIn <> Nothing Then
                    If _dtAttendanceTimeIn.TimeOfDay < mdGetTime.TimeOfDay Then
                        Dim dlg As New dlgVoidReasonInput
                        If dlg.ShowDialog(Me) = DialogResult.Cancel Then GoTo ExitSub

                        szReason = Trim(dlg.txtReason.Text)
                    End If
                End If
            Else
                ' With no stored end time the value is Nothing, whose time of day is 00:00, so the
                ' next comparison is False and no reason is asked.
                If Not IsNothing(_dtAttendanceTimeOut) Then
                    ' Clocking out earlier in the day than the stored end time needs a reason;
                    ' Cancel skips the punch.
                    If _dtAttendanceTimeOut.TimeOfDay > mdGetTime.TimeOfDay Then

                        Dim dlg As New dlgVoidReasonInput
                        If dlg.ShowDialog(Me) = DialogResult.Cancel Then GoTo ExitSub
                        szReason = Trim(dlg.txtReason.Text)
                    End If
                End If
            End If

            ' The clock type is sent as 1 for clock-in and 2 for clock-out, followed by the punch
            ' type, reason and branch.
            szSQL = String.Format(clsTimeAtt.szSQL_TimeAttLogForAxis, mdSQLMkStr(usrName), clsHardware.GetMACAddress(), Environment.MachineName, If(_enumType = clsTimeAtt.enumType.TimeAttnClockIn, 1, 2), CInt(nType), mdSQLMkStr(szReason), gnBchid, "")
        Else
            If gbTimeAttPromptInputBox Then
                Dim dlg As New dlgVoidReasonInput
                ' In this branch the reason is optional, so an empty text is accepted.
                dlg._bAllowEmpty = True
                If dlg.ShowDialog(Me) = DialogResult.Cancel Then GoTo ExitSub
                szReason = Trim(dlg.txtReason.Text)
            End If
            szSQL = String.Format(clsTimeAtt.szSQL_TimeAttLog, mdSQLMkStr(usrName), clsHardware.GetMACAddress(), Environment.MachineName, If(_enumType = clsTimeAtt.enumType.TimeAttnClockIn, 1, 2), CInt(nType), mdSQLMkStr(szReason), gnBchid, "", 1)
        End If

        Try
            Call mdSqlComm.mdSQLFillData(szSQL, dt, False, Nothing)
            ' The batch returns an Integer in its first cell on success; any other value is taken
            ' as error text.
            If TypeOf (dt.Rows(0).Item(0)) Is Integer Then
                Call clsCommon.LogException("DoTimeAtt Successful : usrName:" & usrName & " ,PunchType:" & nType & " ,ClockType:" & _enumType & " ,MachineName: " & Environment.MachineName, Nothing, "")
                DisplayMsg("Successful: " & usrName, Color.Blue)
            Else
                Call clsCommon.LogException("DoTimeAtt Error:" & dt.Rows(0).Item(0) & ", usrName:" & usrName & " ,PunchType:" & nType & " ,ClockType:" & _enumType & " ,MachineName: " & Environment.MachineName, Nothing, "")
                ' Server time errors are shown in a message box, which needs acknowledgement,
                ' instead of the status label.
                If dt.Rows(0).Item(0).ToString.Contains("Server Time Error") Then
                    DisplayMsg("", Color.Black)
                    dlgMsgBox.ShowMsg(Me, dt.Rows(0).Item(0), MsgBoxStyle.OkOnly)
                Else
                    DisplayMsg("Error: " & dt.Rows(0).Item(0), Color.Red)
                End If

            End If
        Catch ex As Exception
            Call clsCommon.LogException("DoTimeAtt Fill Data", ex, "")
            DisplayMsg("Error: " & ex.Message, Color.Red)
        End Try
' Target of the Cancel jumps, so a cancelled reason dialog writes no punch and shows no message.
ExitSub:
    End Sub

    ''..User Level is Higher then Self 
    Public Function DoUserLevel(ByRef usrName As String, ByRef usrid As Integer) As Boolean


        Dim bOK As Boolean = False
        Dim dt As New DataTable
        If Not mdSqlComm.mdSQLFillData("Select usrid,usrLevel,usrName,usrCommLevel,usrRptLevel from VUser where usrActive=1 and bchid=" & gnBchid & " and usrid=" & usrid & " ", dt, False, Nothing) OrElse dt.Rows.Count = 0 Then
            DisplayMsg("Error: User Not Found ", Color.Red)
        Else
            If CLng(dt.Rows(0).Item("usrCommLevel")) <= 4 Then
                usrid = dt.Rows(0).Item("usrid")
                usrName = dt.Rows(0).Item("usrName")
                DisplayMsg("Verify By: " & usrName, Color.Blue)
                bOK = True
            Else
                usrid = 0
                usrName = ""
                DisplayMsg("Error: No Permission ", Color.Red)
            End If
        End If

        Return bOK
    End Function

    Public Function DoUserPermission(ByRef usrName As String, ByRef usrid As Integer) As Boolean
        Dim bOK As Boolean = False
        Dim dt As New DataTable
        If Not mdSqlComm.mdSQLFillData("Select * from VUser where usrActive=1 and bchid=" & gnBchid & " and usrid=" & usrid & " ", dt, False, Nothing) OrElse dt.Rows.Count = 0 Then
            DisplayMsg("Error: User Not Found ", Color.Red)
        Else
            Dim szField As String = ""

            ' The column tested is picked from _nLvlType; with no matching type szField stays "".
            If _nLvlType = clsTimeAtt.enumLvlType.UsrLevel Then
                szField = "usrLevel"
            ElseIf _nLvlType = clsTimeAtt.enumLvlType.UsrRptLevel Then
                szField = "usrRptLevel"
            ElseIf _nLvlType = clsTimeAtt.enumLvlType.UsrLevel2 Then
                szField = "usrLevel2"
            ElseIf _nLvlType = clsTimeAtt.enumLvlType.UsrRptLevel2 Then
                szField = "usrRptLevel2"
            End If

            ' The user passes when any bit of _lUsrLvl is set in the column: a value of 6 with
            ' mask 4 gives 4, which passes, while mask 8 gives 0, which fails.
            If (CLng(dt.Rows(0).Item(szField)) And _lUsrLvl) <> 0 Then
                usrid = dt.Rows(0).Item("usrid")
                usrName = dt.Rows(0).Item("usrName")
                DisplayMsg("Verify By: " & usrName, Color.Blue)
                bOK = True
            Else
                usrid = 0
                usrName = ""
                DisplayMsg("Error: No Permission ", Color.Red)
            End If
        End If

        Return bOK
    End Function

    Private Sub txtPsw_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPsw.KeyDown
        Dim bEnter As Boolean = False
        ' KeyCode catches Enter with or without modifier keys and SuppressKeyPress stops the key
        ' reaching the box; bEnter makes sure the password is processed once even when both tests
        ' match.
        If (e.KeyCode = Keys.Enter) Then
            e.SuppressKeyPress = True
            bEnter = True
        End If
        If (e.KeyData = Keys.Enter) Then
            e.Handled = True
            bEnter = True
        End If
        If bEnter Then Call DoAction_Password(txtPsw.Text)
    End Sub

    Private Sub btMode_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btMode.ClickButtonArea
        ' The button text names the panel now shown, so a click swaps the panels and the text
        ' together.
        If btMode.Text = "Password" Then
            gpFingerPnt.Visible = True
            gpPassword.Visible = False
            btMode.Text = "Finger Print"
        Else
            gpFingerPnt.Visible = False
            gpPassword.Visible = True
            btMode.Text = "Password"
        End If
    End Sub

    Private Sub tmClock_Tick(sender As Object, e As EventArgs) Handles tmClock.Tick
        ' The clock shows mdGetTime rather than the local clock, so it matches the time the punch
        ' checks compare against.
        lbTime.Text = mdConst.mdGetTime().ToString(gszDateTimeShortSecondFormat)
    End Sub
End Class
