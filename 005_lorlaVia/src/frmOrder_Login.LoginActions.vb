' Runs the point-of-sale sign-in screen: a user is identified by password, on-screen number pad,
' fingerprint reader or a user id passed in at start-up, and is then sent to the sales screen, the
' back office or exit. Every successful sign-in path ends in DoAction. DoAction reads which of the
' three destination buttons carries the check image and hands that choice to tmFingerPntExit_Tick,
' where user-level bits are checked. Shown creates one sales form by start-up type, DoOrder shows
' it, and FormClosing ends it along with the reader and the print monitor. Each time the form
' becomes visible, an auto-sync flag in TComLoc is read; when it is set, DoSystemUpdate stops
' related processes and launches the updater.
Imports CButtonLib

Partial Public Class frmOrder_Login
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' While the form is visible and a SecuGen reader object exists, every window message is passed
    ''' to it before normal processing. Because this uses And rather than AndAlso, Visible is read
    ''' even when there is no reader.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef msg As Message)
        If _FingerPnt IsNot Nothing And Visible Then _FingerPnt.WndProc(msg, 3)
        MyBase.WndProc(msg)
    End Sub

    Private Sub frmOrder_Login_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Exactly one sales form field is filled, chosen by start-up type. Two retail types and
        ' eyewear get frmMainRetail, the touch-screen types get frmMainRetailTouch, and every
        ' other type gets frmOrder_Main_1. DoOrder later shows whichever field is not Nothing.
        If gStartUpType = enumStartUpType.POS_RetailBarcode OrElse gStartUpType = enumStartUpType.POS_RetailNoInventory OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            If _fOrder_Retail Is Nothing Then _fOrder_Retail = New frmMainRetail
        ElseIf gStartUpType = enumStartUpType.POS_RetailTouchScreen OrElse gStartUpType = enumStartUpType.POS_RetailTouchScreenNoInventory Then
            If _fOrder_RtlTouch Is Nothing Then _fOrder_RtlTouch = New frmMainRetailTouch
        Else
            If _fOrder_Main Is Nothing Then _fOrder_Main = New frmOrder_Main_1
        End If

        ' The registry value is read at each Shown. When the value is absent, the default of "3"
        ' is used.
        gnWeightDecimal = mdRegistry.mdRegGetLocalMachineString("WeightDecimal", "3")

        lbSvcStatus.Visible = False
        btRestartSvc.Visible = False
        ' The warning and restart button appear only on a server whose service is not running. The
        ' button is placed 5 pixels right of the label, so it follows the label's width after the
        ' text is set.
        If (clsCommon.IsServer()) Then
            If LorlaViaSvcStatus(ServiceStatus.Unchange) <> ServiceStatus.Running Then
                lbSvcStatus.Text = "Service not running."
                lbSvcStatus.Visible = True
                btRestartSvc.Left = lbSvcStatus.Right + 5
                btRestartSvc.Visible = True
            End If
        End If

        txtPw.Focus()

        ' Started by the back office for its signed-in user (-userid:), that user is signed in here
        ' and goes on to the sales screen as after a password.
        If gszInitUsrid <> "" Then
            Dim szUsrid As String = gszInitUsrid
            ' The global is cleared before sign-in, so a later Shown event does not repeat the
            ' automatic sign-in.
            gszInitUsrid = ""
            If DoLogonUserid(szUsrid) Then
                ' DoAction picks its destination from whichever destination button has a side
                ' image, so the ordering button is clicked first.
                btFormOrder.PerformClick()
                DoAction()
            Else
                lbError.Text = "Error: Not match " & szUsrid
                lbError.Visible = True
            End If
        End If
    End Sub

    Private Sub frmOrder_Login_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The reader is released first; then the print monitor and whichever sales form exists are
        ' ended, and each field is set to Nothing.
        DisconnectFingerPnt()

        If _gcPntMon IsNot Nothing Then
            _gcPntMon.EndRun()
            _gcPntMon = Nothing
        End If

        If _fOrder_Retail IsNot Nothing Then
            _fOrder_Retail.RunExit()
            _fOrder_Retail = Nothing
        End If
        If _fOrder_RtlTouch IsNot Nothing Then
            _fOrder_RtlTouch.RunExit()
            _fOrder_RtlTouch = Nothing
        End If
        If _fOrder_Main IsNot Nothing Then
            _fOrder_Main.RunExit()
            _fOrder_Main = Nothing
        End If
    End Sub

#Region "Fingure Print"

    ''' <summary>
    ''' Acts only when nNum is 3; bExit is not read. It loads every stored template for active
    ''' users, compares the scanned template with each, and signs in only when exactly one distinct
    ''' user matches.
    ''' </summary>
    Public Sub CallBackScan_Run(ByVal nNum As Integer, ByRef bExit As Boolean)
        If nNum = 3 Then
            Dim dt As System.Data.DataTable = Nothing
            lbError.Visible = True
            lbError.Text = "Searching database...."
            ' _usrid starts at 0, so the first match always counts as a new user.
            _usrid = 0
            Refresh()
            mdWait(True)
            Dim bt() As Byte
            Dim bFound As Boolean = False
            bt = _FingerPnt.m_RegMin3.Clone()
            If dt Is Nothing Then
                dt = New System.Data.DataTable
                Dim szCol As String = ""
                ' Builds the column list usrFingerPnt0 through usrFingerPnt9, one column per
                ' stored finger.
                For n As Integer = 0 To 9
                    If szCol <> "" Then szCol &= ","
                    szCol &= "usrFingerPnt" & n
                Next
                ' The RIGHT OUTER JOIN keeps each fingerprint row even without a user, but the
                ' usrActive=1 filter then drops rows whose user is missing or inactive. The table
                ' is built fresh on every scan.
                mdSQLFillData("Select TUsrFingerPnt.usrid,TUser.usrName," & szCol & " FROM TUser RIGHT OUTER JOIN TUsrFingerPnt ON TUser.usrid = TUsrFingerPnt.usrid AND TUser.bchid = TUsrFingerPnt.bchid " & " Where usrActive=1 ", dt, False, Nothing)
            End If

            Dim nFoundCnt As Integer = 0
            Dim szErr As String = ""
            For n As Integer = 0 To dt.Rows.Count - 1
                For iFng As Integer = 0 To 9
                    ' Empty finger slots are skipped.
                    If Not IsDBNull(dt.Rows(n)("usrFingerPnt" & iFng)) Then
                        If _FingerPnt.Verify(bt, CType(dt.Rows(n)("usrFingerPnt" & iFng), Byte())) Then
                            bFound = True
                            ' nFoundCnt grows only when the matching row's user differs from the
                            ' last matched one. For example, if user 5 matches on fingers 0 and 2,
                            ' the count stays 1. If user 5 and then user 8 both match, the count
                            ' becomes 2 and the sign-in is refused.
                            If _usrid <> dt.Rows(n)("usrid") Then
                                szErr += " frmOrder_Login.MultiMatched : usrid:" & dt.Rows(n)("usrid") & " ,usrName:" & dt.Rows(n)("usrName") & " ,usrFingerPnt:" & iFng & " ,nMatchedCnt:" & nFoundCnt & vbNewLine
                                nFoundCnt += 1
                            End If
                            _usrid = dt.Rows(n)("usrid")
                        End If
                    End If
                Next
            Next
            mdWait(False)
            ' There are three outcomes. Exactly one user matched means sign in and continue. No
            ' match gives a plain message. Several users matched means the collected details are
            ' logged and the user is told. Every outcome starts tmError, which later hides the
            ' label.
            If bFound AndAlso nFoundCnt = 1 Then
                If DoLogonUserid(_usrid) Then
                    lbError.Visible = False
                    DoAction()
                Else
                    lbError.Text = "Error: Not match " & _usrid
                End If
            ElseIf bFound = False Then
                lbError.Text = "Finger Print not match."
            ElseIf nFoundCnt > 1 Then
                LogException(szErr, Nothing, "")
                lbError.Text = "Error : Multi Finger Detected."
            End If
            tmError.Start()
        End If
    End Sub

    Private Sub ShowVFD()
        ' With no VFDport registry value, no display is driven. Otherwise the display object is
        ' created and started once, and its two lines are refreshed from the registry on every
        ' call.
        If mdRegGetLocalMachineString("VFDport", "") = "" Then Exit Sub
        If _gcVFD Is Nothing Then
            _gcVFD = New clsVFD
            _gcVFD.Run()
        End If
        _gcVFD.MsgLine1 = mdRegGetLocalMachineString("VFDLine1", "** WELCOME **")
        _gcVFD.MsgLine2 = mdRegGetLocalMachineString("VFDLine2", "")
    End Sub

    Private Sub CtlPadNum1_NumClick(ByVal sender As Object, ByVal szNum As String) Handles CtlPadNum1.NumClick
        ' The pad sends "enter", "clear" or "back" as commands. Any other string is appended to
        ' the password after the current selection is deleted and the error label is hidden.
        If szNum = "enter" Then
            btOK.PerformClick()
        ElseIf szNum = "clear" Then
            txtPw.Text = ""
        ElseIf szNum = "back" Then
            ' Removes the last character. For example, "1234" becomes "123", and an empty box is
            ' left unchanged.
            If txtPw.Text.Length Then txtPw.Text = txtPw.Text.Substring(0, txtPw.Text.Length - 1)
        Else
            lbError.Visible = False
            txtPw.SelectedText = ""
            txtPw.Text &= szNum
        End If
    End Sub

    Private Sub frmOrder_Login_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Keys typed while another control has focus are routed into the password box, so the user
        ' can type without clicking it first. Backspace trims the last character instead of being
        ' appended.
        If ActiveControl.Equals(txtPw) = False Then
            If e.KeyChar = ChrW(Keys.Back) Then
                If txtPw.Text.Length Then txtPw.Text = txtPw.Text.Substring(0, txtPw.Text.Length - 1)
            Else
                txtPw.Focus()
                txtPw.Text &= e.KeyChar
                ' Moves the caret to the end, so the next typed key follows the text just added.
                txtPw.SelectionStart = txtPw.Text.Length
            End If
        End If
    End Sub
#End Region

    Public Sub DoVisible()
        ' The clock and last-backup flash timers run only while the login screen is shown; DoOrder
        ' stops them.
        If _bShowClock Then tmClock.Start()
        If _bBackupLastFlash Then tmFlash.Start()
        Try
            ' A display failure is logged and does not stop the form from showing.
            ShowVFD()
        Catch ex As Exception
            LogException("DoVisible ShowVFD : ", ex, "")
        End Try
        ConnectFingerPnt()

        ' Setting Visible last raises VisibleChanged, which runs the auto-sync flag check after
        ' the reader is connected.
        Visible = True
    End Sub

    Private Sub DoOrder()
        txtPw.Text = ""
        ' The reader is released before the sales screen opens, and DoVisible reconnects it when
        ' the login screen returns.
        DisconnectFingerPnt()
        Hide()
        ' The first existing form wins, in the order main, retail, touch retail. The
        ' WindowsMinimum registry value of "1" minimizes only the main and touch forms.
        If _fOrder_Main IsNot Nothing Then
            MaximizedWindow(_fOrder_Main)
            If mdRegGetLocalMachineString("WindowsMinimum", "0") = "1" Then
                MinimizedWindow(_fOrder_Main)
            End If
            _fOrder_Main.PrepareShow()
            ' When the main form reports auto logout, it is prepared but not shown.
            If Not _fOrder_Main._bIsAutoLogout Then _fOrder_Main.Show()
        ElseIf _fOrder_Retail IsNot Nothing Then
            MaximizedWindow(_fOrder_Retail)
            _fOrder_Retail.PrepareShow()
            _fOrder_Retail.Show()
        ElseIf _fOrder_RtlTouch IsNot Nothing Then
            MaximizedWindow(_fOrder_RtlTouch)
            If mdRegGetLocalMachineString("WindowsMinimum", "0") = "1" Then
                MinimizedWindow(_fOrder_RtlTouch)
            End If
            _fOrder_RtlTouch.PrepareShow()
            _fOrder_RtlTouch.Show()
        End If
        tmClock.Stop()
        tmFlash.Stop()
    End Sub

    Private Sub btFormOrder_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btFormOrder.ClickButtonArea
        ' The three destination buttons behave like radio buttons. The clicked one gets the check
        ' image, and the other two have their images disposed and cleared, so DoAction finds at
        ' most one set image.
        btFormOrder.SideImage = My.Resources.checkbox_56

        If btFormMain.SideImage IsNot Nothing Then
            btFormMain.SideImage.Dispose()
            btFormMain.SideImage = Nothing
        End If
        If btFormExit.SideImage IsNot Nothing Then
            btFormExit.SideImage.Dispose()
            btFormExit.SideImage = Nothing
        End If
    End Sub

    Private Sub btFormMain_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btFormMain.ClickButtonArea
        btFormMain.SideImage = My.Resources.checkbox_56

        If btFormOrder.SideImage IsNot Nothing Then
            btFormOrder.SideImage.Dispose()
            btFormOrder.SideImage = Nothing
        End If
        If btFormExit.SideImage IsNot Nothing Then
            btFormExit.SideImage.Dispose()
            btFormExit.SideImage = Nothing
        End If
    End Sub

    Private Sub btFormExit_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btFormExit.ClickButtonArea
        btFormExit.SideImage = My.Resources.checkbox_56

        If btFormMain.SideImage IsNot Nothing Then
            btFormMain.SideImage.Dispose()
            btFormMain.SideImage = Nothing
        End If
        If btFormOrder.SideImage IsNot Nothing Then
            btFormOrder.SideImage.Dispose()
            btFormOrder.SideImage = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Runs an automatic database backup when needed, then prunes old files, then either asks to
    ''' shut Windows down or simply closes the form. Backup and pruning errors are only logged, so
    ''' the exit still goes ahead.
    ''' </summary>
    Private Sub DoExit(ByVal bExit As Boolean)
        gLoginType = enumLoginType.Non
        Dim szBackupFolder As String = ""
        Try
            ' The folder defaults to the temporary folder and gets a trailing backslash. For
            ' example, "D:\Bak" becomes "D:\Bak\" before NeedBackup decides whether to copy.
            szBackupFolder = mdRegGetLocalMachineString("AutoBackupFolder", clsCommon.GetTmpFolder)
            If szBackupFolder <> "" Then
                If Not szBackupFolder.EndsWith("\") Then szBackupFolder &= "\"
            End If
            If szBackupFolder <> "" Then
                If clsSQLBackupRestore.NeedBackup(szBackupFolder) Then
                    ' The status label is reused to tell the user to wait, because the backup,
                    ' duplicate copy and reindex run on the UI thread.
                    lbDateExpired.Text = "Auto Backup to '" & szBackupFolder & " ', Wait..."
                    lbDateExpired.Visible = True
                    clsSQLBackupRestore.DoBackup(Handle.ToString, szBackupFolder, "")
                    clsCommon.DuplicateBackupFile(szBackupFolder, lbDateExpired)
                    clsCommon.ReindexDatabase(False, False)
                End If
            End If
        Catch ex As Exception
            LogException("frmOder_Login.AutoBackup.Error", ex, "")
        End Try
        Try
            clsShare.DeleteOldFile(clsCommon.GetWorkFolder())
            clsShare.DeleteOldFile(szBackupFolder)
        Catch ex As Exception
            LogException("frmOder_Login.DeleteOldFile.Error", ex, "")
        End Try
        If Not bExit Then
            ' Answering No returns without closing, although the backup and pruning have already
            ' run. Any shutdown error is logged and shown, and the form still closes.
            If dlgMsgBox.ShowMsg(Me, "Are you sure you want to Turn Off?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            Try
                Dim clsSD As New clsShutDownWindows()
                clsSD.ShutDown()
            Catch ex As Exception
                LogException("Error ShutDown : " & ex.Message, ex, "")
                MsgBox(ex.Message)
            End Try
        End If
        Close()
    End Sub

    ''' <summary>
    ''' Maps the selected destination button to a code read by tmFingerPntExit_Tick: ordering is 3,
    ''' back office is 1 and exit is 2. Starting the timer makes that branch run on a later tick,
    ''' after the current handler has returned. With no button selected, nothing happens.
    ''' </summary>
    Private Sub DoAction()
        If btFormOrder.SideImage IsNot Nothing Then
            _nFingerPntExit = 3
            tmFingerPntExit.Start()
        ElseIf btFormMain.SideImage IsNot Nothing Then
            _nFingerPntExit = 1
            tmFingerPntExit.Start()
        ElseIf btFormExit.SideImage IsNot Nothing Then
            _nFingerPntExit = 2
            tmFingerPntExit.Start()
        End If
    End Sub

    Private Sub btOK_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btOK.ClickButtonArea
        ' A blank or all-space entry is ignored. A failed sign-in clears the box and shows the
        ' error label, and success continues to DoAction.
        If txtPw.Text.Trim() <> "" Then
            If DoLogon(txtPw.Text) = False Then
                lbError.Visible = True
                txtPw.Text = ""
            Else
                DoAction()
            End If
        End If
    End Sub

    Private Sub txtPw_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPw.KeyDown
        ' Enter is suppressed with any modifiers, but submission needs plain Enter. KeyData
        ' includes modifiers, so Shift+Enter is swallowed without clicking OK.
        If e.KeyCode = Keys.Enter Then e.SuppressKeyPress = True
        If e.KeyData = Keys.Enter Then
            e.Handled = True
            btOK.PerformClick()
        End If
    End Sub

    Private Sub btClockIn_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btClockIn.ClickButtonArea
        ' The clock-in dialog runs only when the employee clock package is licensed. The reader is
        ' released while the dialog is open and reconnected afterwards.
        If clsPkgCtrl.ChkPkg(Me, enumSubPkg.EmpClockInClockOut, True) Then
            DisconnectFingerPnt()
            Dim frmTimeAttLog As New frmTimeAttLog(clsTimeAtt.enumType.TimeAttnClockIn, clsTimeAtt.enumLvlType.Non, 0)
            frmTimeAttLog.ShowDialog(Me)
            ConnectFingerPnt()
        End If
    End Sub

    Private Sub btClockOut_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btClockOut.ClickButtonArea
        If clsPkgCtrl.ChkPkg(Me, enumSubPkg.EmpClockInClockOut, True) Then
            DisconnectFingerPnt()
            Dim frmTimeAttLog As New frmTimeAttLog(clsTimeAtt.enumType.TimeAttnClockOut, clsTimeAtt.enumLvlType.Non, 0)
            frmTimeAttLog.ShowDialog(Me)
            ConnectFingerPnt()
        End If
    End Sub

    Private Sub btShutDown_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btShutDown.ClickButtonArea
        DoExit(False)
    End Sub

    Private Sub btAbout_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btAbout.ClickButtonArea
        Dim dlg As New AboutBox()
        dlg.ShowDialog(Me)
    End Sub

    Private Sub frmOrder_Login_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F12 and F3 both select exit, F1 selects ordering and F2 selects back office. These keys
        ' only choose a destination and do not sign in.
        If e.KeyCode = Keys.F12 Then
            e.Handled = True
            btFormExit.PerformClick()
        End If

        If e.KeyCode = Keys.F1 Then
            e.Handled = True
            btFormOrder.PerformClick()
        ElseIf e.KeyCode = Keys.F2 Then
            e.Handled = True
            btFormMain.PerformClick()
        ElseIf e.KeyCode = Keys.F3 Then
            e.Handled = True
            btFormExit.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' One-shot timer that hides the error label once after it was shown.
    ''' </summary>
    Private Sub tmError_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmError.Tick
        tmError.Stop()
        lbError.Visible = False
    End Sub

    Private Sub btSync_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btSync.ClickButtonArea
        Try
            Dim dlg As New dlgDBDataSync
            With dlg
                ' The dialog is told whether only member data should be synced; any failure
                ' opening it is logged.
                ._bIsSyncMemberOnly = mdUseSyncMember()
                ._bIsHide = False
                .Text = "Branch Sync Data"
                .ShowDialog(Me)
            End With
        Catch ex As Exception
            LogException("btSync_ClickButtonArea : ", ex, "")
        End Try
    End Sub

    Private Sub tmClock_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmClock.Tick
        lbClock.Text = mdGetTime.ToString(gszDateTimeShortSecondFormat)
    End Sub

    ''' <summary>
    ''' Skipped when the branch id is 9999 or when wyUpdate.exe is not found as a relative path,
    ''' which resolves against the current directory. The flag is reset first so the next show of
    ''' the form does not start the update again.
    ''' </summary>
    Private Sub DoSystemUpdate()
        If gnBchid <> 9999 Then
            If System.IO.File.Exists("wyUpdate.exe") Then
                mdSqlComm.mdDBExecString(" UPDATE TComLoc SET comInt32=0 WHERE comid=" & enum_comid.AutoSyncErrFlag, False)

                ' The display and print monitor are stopped, then each related process is killed
                ' and awaited in turn. A failure for one process name is logged and the next name
                ' is still tried.
                If _gcVFD IsNot Nothing Then
                    _gcVFD.StopExit()
                End If
                If _gcPntMon IsNot Nothing Then
                    _gcPntMon.EndRun()
                    _gcPntMon = Nothing
                End If

                Try
                    Dim P() As System.Diagnostics.Process = clsCommon.GetProcessesByName("sirPosBack")
                    For Each p_item As System.Diagnostics.Process In P
                        p_item.Kill()
                        p_item.WaitForExit()
                    Next
                Catch ex As Exception
                    LogException("Force Close sirPosBack : ", ex, "")
                End Try
                Try
                    Dim P() As System.Diagnostics.Process = clsCommon.GetProcessesByName("sirPosSvc")
                    For Each p_item As System.Diagnostics.Process In P
                        p_item.Kill()
                        p_item.WaitForExit()
                    Next
                Catch ex As Exception
                    LogException("Force Close sirPosSvc : ", ex, "")
                End Try
                Try
                    Dim P() As System.Diagnostics.Process = clsCommon.GetProcessesByName("lorlaViaWinSvc")
                    For Each p_item As System.Diagnostics.Process In P
                        p_item.Kill()
                        p_item.WaitForExit()
                    Next
                Catch ex As Exception
                    LogException("Force Close lorlaViaWinSvc : ", ex, "")
                End Try
                ' The updater is launched before the final kill step below.
                Process.Start("wyUpdate.exe", "/skipinfo")
                Try
                    ' This ends every process named lorlaVia, which includes the current one when
                    ' it runs under that name, so it must stay the last step after the updater has
                    ' been started.
                    Dim P() As System.Diagnostics.Process = clsCommon.GetProcessesByName("sirPos")
                    For Each p_item As System.Diagnostics.Process In P
                        p_item.Kill()
                        p_item.WaitForExit()
                    Next
                Catch ex As Exception
                    LogException("Force Close sirPos : ", ex, "")
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' The timer is stopped at once, so each DoAction yields one action. Back office needs the
    ''' LevelCanOpenBackOffice bit in glUsrLevel and closes the form with gLoginType set to
    ''' TypeMain. Ordering needs the LevelCanDoOrdering bit and a matching registration key before
    ''' DoOrder. A missing bit makes the And result 0, and the user sees a message instead.
    ''' </summary>
    Private Sub tmFingerPntExit_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmFingerPntExit.Tick
        tmFingerPntExit.Stop()
        If _nFingerPntExit = 1 Then
            If (glUsrLevel And enumUsrLevel.LevelCanOpenBackOffice) = 0 Then
                dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "UserCannotLoginToBackOffice", ""), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            gLoginType = enumLoginType.TypeMain
            Close()
        ElseIf _nFingerPntExit = 2 Then
            DoExit(True)
        ElseIf _nFingerPntExit = 3 Then
            If (glUsrLevel And enumUsrLevel.LevelCanDoOrdering) = 0 Then
                dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "UserCannotLoginToPOS", ""), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            Dim szErr As String = ""
            If Not clsKeyCode.IsRegMatch(szErr) Then
                dlgMsgBox.ShowMsg(Me, szErr, MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            gLoginType = enumLoginType.TypeOrder
            DoOrder()
        End If
    End Sub

    Private Sub ConnectFingerPnt()
        ' Any current reader is released first, so at most one reader object is held. The device
        ' type is chosen from gnFingetPnt.
        DisconnectFingerPnt()
        If gnFingetPnt = FingerPntDev.SecuGen Then
            Try
                mdWait(True)
                _FingerPnt = New clsFingerPnt
                ' A failed start leaves the field Nothing, which turns off message forwarding in
                ' WndProc, and a message is shown. The wait cursor is cleared in Finally on every
                ' path.
                If _FingerPnt.Run(Me) = False Then
                    _FingerPnt = Nothing
                    MsgBox(mdGetLangString("Global", "FingerPrintNotFoundOrAlreadyInUse", ""), MsgBoxStyle.Exclamation)
                End If
            Catch ex As Exception
                _FingerPnt = Nothing
                LogException("ConnectFingerPnt1 : ", ex, "")
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Finally
                mdWait(False)
            End Try
        ElseIf gnFingetPnt = FingerPntDev.ZKT Then
            Try
                mdWait(True)
                _FingerPntZ = New clsFingerPntZ()
                ' The ZKT reader reports scans through the OnScan event rather than window
                ' messages.
                AddHandler _FingerPntZ.OnScan, AddressOf OnScan
                If _FingerPntZ.Run() = False Then
                    _FingerPntZ = Nothing
                    MsgBox(mdGetLangString("Global", "FingerPrintNotFoundOrAlreadyInUse", ""), MsgBoxStyle.Exclamation)
                End If
            Catch ex As Exception
                _FingerPntZ = Nothing
                LogException("ConnectFingerPnt2 : ", ex, "")
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Finally
                mdWait(False)
            End Try
        End If
    End Sub

    Private Sub OnScan(message As Integer, DBHandle As IntPtr, imgBuffer As Byte(), templete As Byte(), size As Integer)
        ' Only message 1030 is handled. Label changes and sign-in are queued to the UI thread with
        ' BeginInvoke, while Verify runs on the thread that raised the event and fills the user id
        ' the queued sign-in uses.
        If message = 1030 Then
            Dim nUsrid As Integer = 0
            Dim nFpIdx As Integer = 0
            Dim szUsrName As String = ""
            Dim szInfo As String = ""
            BeginInvoke(Sub()
                            lbError.Visible = True
                            lbError.Text = "Searching database...."
                            Refresh()
                        End Sub)
            If _FingerPntZ.Verify(templete, nUsrid, szUsrName, nFpIdx, szInfo) Then
                BeginInvoke(Sub()
                                _usrid = nUsrid
                                If DoLogonUserid(_usrid) Then
                                    lbError.Visible = False
                                    Refresh()
                                    DoAction()
                                Else
                                    lbError.Text = "Error: Not match " & _usrid
                                End If
                            End Sub)
            Else
                BeginInvoke(Sub()
                                lbError.Text = "Finger Print not match."
                            End Sub)
            End If
        End If
    End Sub

    Private Sub DisconnectFingerPnt()
        Try
            ' Each device is released in its own Try, so an error from one does not stop the
            ' other. Errors are discarded, and a field is set to Nothing only when EndRun
            ' succeeds.
            If _FingerPnt IsNot Nothing Then
                _FingerPnt.EndRun()
                _FingerPnt = Nothing
            End If
        Catch ex As Exception

        End Try

        Try
            If _FingerPntZ IsNot Nothing Then
                _FingerPntZ.EndRun()
                _FingerPntZ = Nothing
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub tmFlash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmFlash.Tick
        ' Toggling visibility on each tick makes the last-backup label blink.
        lbLastBackup.Visible = Not lbLastBackup.Visible
    End Sub

    Private Sub btRestartSvc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRestartSvc.Click
        Try
            ' Restarts the service by running this same executable with the -restartsvc argument,
            ' elevated through runas except on Windows XP. It waits for that process to exit, then
            ' re-checks the service and hides the warning if it is running.
            Dim psi As New ProcessStartInfo
            psi.UseShellExecute = True
            psi.WorkingDirectory = Application.StartupPath
            psi.FileName = Application.ExecutablePath
            psi.Arguments = "  -restartsvc"
            psi.WindowStyle = ProcessWindowStyle.Normal
            If Not clsCommon.IsWinXP() Then psi.Verb = "runas"
            Process.Start(psi).WaitForExit()

            If LorlaViaSvcStatus(ServiceStatus.Unchange) = ServiceStatus.Running Then
                lbSvcStatus.Visible = False
                btRestartSvc.Visible = False
            End If
        Catch ex As Exception
            LogException("frmOrder_Login.RestartSvc", ex, "")
        End Try
    End Sub

    Private Sub frmOrder_Login_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            Try
                Dim szSQL As String
                szSQL = "" & _
                    " select comInt32 from TComLoc where comid=" & enum_comid.AutoSyncErrFlag & "; "
                Dim dt As New DataTable
                mdSQLFillData(szSQL, dt, False, Nothing)
                If dt.Rows.Count > 0 Then
                    ' A null or zero value means no flag. When the query returns no rows, the
                    ' value from the last check is kept.
                    _bAutoSyncErrFlag = dt(0)(0) IsNot DBNull.Value AndAlso Not dt(0)(0) = 0
                End If
                If _bAutoSyncErrFlag Then DoSystemUpdate()
            Catch ex As Exception
                LogException("frmOrder_Login_Shown.CheckUpdate : ", ex, "")
            End Try
        End If
    End Sub
End Class
