' Startup entry point that reads the command line and registry, then starts one of several modes:
' a one-shot backup, restore, service restart or database generation, the kitchen screen, the time
' attendance screen, or the default order screen. Main checks for a single running instance, sets
' the global settings, and runs any action argument, which exits before the connection check.
' Otherwise it confirms the SQL connection, offering GenerateNewDatabase on a server machine, and
' then hands off to DoMainOrder. DoMainOrder runs its own checks and the login form, and on the
' way out decides whether to start sirPosBack or stop the sirPosSvc process.
Imports System.Management
Imports System.ServiceProcess
Imports System.Runtime.InteropServices

Module mdMain
    '-----------------------------------------------
    '-     mdMain
    '-----------------------------------------------
    Declare Function BringWindowToTop Lib "user32" (ByVal hwnd As Long) As Long

    ''' <summary>
    ''' The form and device globals start as Nothing. Main tests _gcVFD after DoMainOrder returns,
    ''' so the VFD is stopped only if something set it while the UI ran.
    ''' </summary>
    Public _fOrder_Main As frmOrder_Main_1 = Nothing
    Public _fOrder_Retail As frmMainRetail = Nothing
    Public _fOrder_RtlTouch As frmMainRetailTouch = Nothing
    Public _fTimeAtt As frmTimeAttLog = Nothing
    Public _gcVFD As clsVFD = Nothing
    Public _gcPntMon As clsPntMon = Nothing
    Public _gfDualScreen As frmDualScreen = Nothing

    Public Sub Main()
        Dim parsArgs As String() = System.Environment.GetCommandLineArgs()
        If (parsArgs.Length > 1) Then
            ' The single-instance rule is skipped only when the first argument is -runbackup,
            ' -runrestore or -restartsvc (with spaces trimmed, in any case) or starts with
            ' -userid. Any other first argument exits when a process with this name is already
            ' running, and the else branch does the same when there are no arguments.
            If ((parsArgs(1).Trim.ToLower <> "-runbackup") AndAlso (parsArgs(1).Trim.ToLower <> "-runrestore") _
                 AndAlso (parsArgs(1).Trim.ToLower <> "-restartsvc") AndAlso (Not parsArgs(1).Trim.ToLower.StartsWith("-userid")) _
                 AndAlso (clsCommon.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName).Length > 1)) Then
                Exit Sub
            End If
        Else
            'Allow run runbackup (during restore)
            If (clsCommon.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName).Length > 1) Then
                Exit Sub
            End If
        End If

        ' The screen under the mouse at launch sets gnScreenPos: 0 when it is the primary screen,
        ' otherwise 1.
        gptScreenPoint = Cursor.Position
        If (Screen.FromPoint(gptScreenPoint).Equals(Screen.PrimaryScreen)) Then
            gnScreenPos = 0
        Else
            gnScreenPos = 1
        End If
        ' The handler is attached before any form is shown, so exceptions raised on the UI thread
        ' during any later Application.Run reach clsExceptionHandler.
        AddHandler Application.ThreadException, AddressOf (New clsExceptionHandler).OnThreadException
        mdSetRegional()
        mdSetCulture()
        ' An empty Server registry value stops startup before any argument is read, so even the
        ' backup and restore arguments need it.
        If (mdRegGetLocalMachineString("Server", "") = "") Then
            MsgBox("This software not yet register", MsgBoxStyle.Critical)
            Exit Sub
        End If

        gszFontName = mdRegGetLocalMachineString("FontName", "Arial")
        gnOrderListFontSize = mdVal(mdRegGetLocalMachineString("OrderListFontSize", "10"))
        ' Only the exact string "1" counts. FingerPrintDeviceZ is checked first, so ZKT wins when
        ' both values are "1".
        If (mdRegGetLocalMachineString("FingerPrintDeviceZ", "0") = "1") Then
            gnFingetPnt = FingerPntDev.ZKT
        ElseIf (mdRegGetLocalMachineString("FingerPrintDevice", "0") = "1") Then
            gnFingetPnt = FingerPntDev.SecuGen
        Else
            gnFingetPnt = FingerPntDev.Non
        End If
        If (parsArgs.Length > 1) Then
            'Ctrl Panal run with HQ mode.

            For ni As Integer = 1 To parsArgs.Length - 1
                ' Every argument from index 1 is checked against every pattern in turn, so flags
                ' add up across arguments. The first action argument (-runbackup through -newdb)
                ' ends Main at once, and arguments after it are never read as flags. "-debug" is
                ' the only test here that is case-sensitive.
                If (parsArgs(ni) = "-debug") Then
                    gbDebug = True
                End If

                If (parsArgs(ni).ToLower.StartsWith("-dbname:")) Then
                    ' Only the -dbname: argument is stored here; it is later passed on to
                    ' sirPosBack. The -dbnamehq: form is not stored.
                    gszProgramArgs = parsArgs(ni)
                    ' The prefix test ignores case, but both gszProgramArgs and the name keep
                    ' their original case. For example "-DBName:Shop1" gives gszDBName "Shop1".
                    ' "-dbnamehq:x" does not match here, because its ninth character is "h" and
                    ' not ":".
                    gszDBName = parsArgs(ni).Substring("-dbname:".Length, parsArgs(ni).Length - "-dbname:".Length)
                End If

                If (parsArgs(ni).ToLower.Trim.StartsWith("-dbnamehq:")) Then
                    gbRunHQMode = True
                    ' -dbname: and -dbnamehq: both write gszDBName, so whichever comes later on
                    ' the command line wins.
                    gszDBName = parsArgs(ni).Substring("-dbnamehq:".Length, parsArgs(ni).Length - "-dbnamehq:".Length)
                End If

                If (parsArgs(ni).ToLower.StartsWith("-user:")) Then
                    gszInitUsrName = parsArgs(ni).Substring("-user:".Length, parsArgs(ni).Length - "-user:".Length)
                End If

                ' "-user:" and "-userid:" never match each other, because they differ at the sixth
                ' character (":" against "i").
                If (parsArgs(ni).ToLower.StartsWith("-userid:")) Then
                    gszInitUsrid = parsArgs(ni).Substring("-userid:".Length, parsArgs(ni).Length - "-userid:".Length)
                    ' TypeMain makes DoMainOrder start sirPosBack on exit and keeps sirPosSvc
                    ' running.
                    gLoginType = enumLoginType.TypeMain
                End If

                If (parsArgs(ni).ToLower.StartsWith("-autotakeaway")) Then
                    gbAutoTakeAway = True
                End If

                If (parsArgs(ni).ToLower.StartsWith("-hqmode")) Then
                    gbRunHQMode = True
                End If

                ' -defaultplu sets 1 and -defaultbarcode sets 2. If both are given, the later
                ' argument decides.
                If (parsArgs(ni).ToLower.StartsWith("-defaultplu")) Then
                    gbOrderDefault_NonPLUBarcode = 1
                End If

                If (parsArgs(ni).ToLower.StartsWith("-defaultbarcode")) Then
                    gbOrderDefault_NonPLUBarcode = 2
                End If

                If (parsArgs(ni).ToLower.StartsWith("-startup")) Then
                End If

                ' -runbackup reads the arguments that follow it as name/value pairs. The loop
                ' counter is moved past each value, so a folder or owner value is not tested again
                ' as a switch.
                If (parsArgs(ni).ToLower = "-runbackup") Then
                    Dim szDBBackupFolder As String = ""
                    Dim szBacFolder As String = ""
                    Dim szDBName As String = ""
                    Dim ownerPnt As IntPtr = IntPtr.Zero
                    Dim bav2 As Boolean = True

                    For ii As Integer = ni + 1 To parsArgs.Length - 1 Step 1
                        If (parsArgs(ii).ToLower = "-folder") Then
                            ii = ii + 1
                            szBacFolder = parsArgs(ii)
                            ' bav2 stays True only when no -folder pair is given. Backup receives
                            ' it as its third argument.
                            bav2 = False
                        ElseIf (parsArgs(ii).ToLower = "-owner") Then
                            ii = ii + 1
                            ' The -owner value is parsed as a decimal Long and wrapped in an
                            ' IntPtr. For example "-owner 132456" gives an IntPtr of 132456.
                            ownerPnt = New IntPtr(Long.Parse(parsArgs(ii)))
                        End If
                    Next
                    ' Quotes are removed before the split, so "'D:\Bak\|sirPOS'" gives the folder
                    ' "D:\Bak\" and the database "sirPOS".
                    szBacFolder = szBacFolder.Replace("""", "")
                    szBacFolder = szBacFolder.Replace("'", "")

                    Dim clsSqlBacRes As New clsSQLBackupRestore
                    If (szBacFolder <> "") Then
                        ' The -folder value is "folder|database" (as clsSQLBackupRestore.DoBackup
                        ' writes it), for example "D:\Bak\|sirPOS". A value with three or more
                        ' parts leaves both empty.
                        Dim pa() As String = szBacFolder.Split("|")
                        If (pa.Length = 1) Then
                            szDBBackupFolder = pa(0)
                        ElseIf (pa.Length = 2) Then
                            szDBBackupFolder = pa(0)
                            szDBName = pa(1)
                        End If
                    End If
                    ' With no -folder, the folder and name are both passed as empty strings.
                    clsSqlBacRes.Backup(szDBBackupFolder, ownerPnt, bav2, szDBName)
                    Exit Sub
                ElseIf (parsArgs(ni).ToLower = "-backup") Then
                    ' This form takes exactly two arguments, "-backup folder", and the backup
                    ' folder is always read from index 2.
                    If parsArgs.Length <> 3 Then
                        ShowCmdMsg()
                        Exit Sub
                    End If
                    Dim szBackupFolder As String = ""
                    szBackupFolder = parsArgs(2)
                    ' Both the empty first argument and the folder read at index 2 go to the
                    ' shared DoBackup. For example "app.exe -backup D:\Bak" passes "D:\Bak".
                    clsSQLBackupRestore.DoBackup("", szBackupFolder)
                    Exit Sub
                ElseIf (parsArgs(ni).ToLower = "-restore") Then
                    ' -restore passes two empty strings and needs no other argument.
                    clsSQLBackupRestore.StartupRestore("", "")
                    Exit Sub
                ElseIf (parsArgs(ni).ToLower = "-runrestore") Then
                    Dim szDBBackupFolder As String = ""
                    Dim szDBName As String = ""
                    ' bav turns False as soon as a -folder pair appears, even when its value is
                    ' empty after the quotes are removed.
                    Dim bav As Boolean = True
                    For ii As Integer = ni + 1 To parsArgs.Length - 1 Step 1
                        If (parsArgs(ii).ToLower = "-folder") Then
                            ii = ii + 1
                            Dim sFolder As String = parsArgs(ii)
                            sFolder = sFolder.Replace("""", "")
                            sFolder = sFolder.Replace("'", "")
                            If (sFolder <> "") Then
                                ' The -folder value here is "backup file|database" (as
                                ' clsSQLBackupRestore.StartupRestore writes it); one part sets only
                                ' the file, and three or more parts set neither.
                                Dim pa() As String = sFolder.Split("|")
                                If (pa.Length = 1) Then
                                    szDBBackupFolder = pa(0)
                                ElseIf (pa.Length = 2) Then
                                    szDBBackupFolder = pa(0)
                                    szDBName = pa(1)
                                End If
                            End If
                            bav = False
                        End If
                    Next

                    Dim clsSqlBacRes As New clsSQLBackupRestore
                    clsSqlBacRes.Restore(szDBBackupFolder, szDBName, bav)
                    Exit Sub
                ElseIf (parsArgs(ni).ToLower.Trim = "-restartsvc") Then
                    ' The restart counts as successful only when LorlaViaSvcStatus returns Running
                    ' after the Restart request. Any other status, including ServiceNotFound,
                    ' shows the failure message.
                    If (clsCommon.LorlaViaSvcStatus(ServiceStatus.Restart) = ServiceStatus.Running) Then
                        MsgBox("Service restart completed", MsgBoxStyle.Information)
                    Else
                        MsgBox("Service restart unsuccessful", MsgBoxStyle.Exclamation)
                    End If

                    Exit Sub
                ElseIf (parsArgs(ni).ToLower = "-timeatt") Then
                    DoMainTimeAtt()
                    Exit Sub
                ElseIf (parsArgs(ni).ToLower = "-timeatthqmode") Then
                    gbRunHQMode = True
                    DoMainTimeAtt()
                    Exit Sub
                ElseIf (parsArgs(ni).ToLower = "-kitchen") Then
                    DoMainKitchen()
                    Exit Sub
                ElseIf (parsArgs(ni).ToLower.StartsWith("-newdb")) Then
                    ' Unlike GenerateNewDatabase, this path sets _bCheckDB to True as well as
                    ' _bGenNewDB. The success message appears only when the dialog closes with OK.
                    Dim dg As New dlgProgramModule
                    dg._bGenNewDB = True
                    dg._bCheckDB = True
                    dg.StartPosition = FormStartPosition.CenterScreen
                    If (dg.ShowDialog = Windows.Forms.DialogResult.OK) Then
                        MsgBox("Database Generate Successful. Please run mPos to update.", MsgBoxStyle.Information)
                    End If
                    Exit Sub
                End If
            Next
        End If
        ' The connection check runs only after the arguments are handled, so no action argument
        ' needs a working database. On failure, HQ mode tells a missing internet link apart from a
        ' server error, a server machine is offered database generation, and any other machine
        ' stops.
        Using cls As New clsSQLConn(mdGetSQLConnectString)
            If (cls.IsConnOK(True) = True) Then
                'DO NOTHING.
            Else
                If (gbRunHQMode) Then
                    If (clsCommon.CheckForInternetConnection() = False) Then
                        MsgBox("No Internet Connection! ", MsgBoxStyle.Critical)
                        Exit Sub
                    Else
                        MsgBox("SQL Server Error! ", MsgBoxStyle.Critical)
                        Exit Sub
                    End If
                ElseIf (clsCommon.IsServer()) Then
                    ' Startup continues past a failed connection only when GenerateNewDatabase
                    ' returns True, which takes an OK from the generation dialog.
                    If (GenerateNewDatabase() = False) Then
                        MsgBox("Database Generate Failed.", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                Else
                    MsgBox("SQL Server Error! ", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            End If
        End Using

        'Regist sqlDepdency.
        clsPkgCtrl.SetModuleStartupType()
        SharedMemory.WriteDatabaseName()

        ' DoMainOrder blocks until its forms close or one of its checks fails. Only then is the
        ' VFD stopped.
        DoMainOrder()
        If _gcVFD IsNot Nothing Then
            _gcVFD.StopExit()
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when the database is missing from master and the user accepts the
    ''' generation dialog with OK. A master connection failure, a query error, the answer No, or a
    ''' database that already exists all return False.
    ''' </summary>
    Private Function GenerateNewDatabase() As Object
        Dim bReturn As Object = False
        Dim sSql As String = ""
        Dim dt As New DataTable
        ' Single quotes in the name are doubled before being placed in the literal, so a name such
        ' as O'Shop becomes 'O''Shop'. The batch returns 1 when the database exists and 0 when it
        ' does not.
        sSql = "IF EXISTS(SELECT * FROM master.dbo.sysdatabases WHERE name = '" + mdGetSQLDBName().Replace("'", "''") + "') select 1 else select 0"
        Dim result As Object = Nothing
        Using cls As New clsSQLConn(mdGetMasterSQLConnectString())
            If cls.IsConnOK() Then
                Try
                    result = cls.ExecuteScalar(sSql)
                Catch ex As Exception
                    mdLogException(ex,,,"CheckNewDatabase ExecuteScalar ")
                    Return bReturn
                End Try
            Else
                mdLogException(Nothing,,,"SQL Connection Error ")
                Return bReturn
            End If
        End Using
        If result = 0 Then
            ' not exists
            If (MsgBox("Database not found! Do you wish to generate new database?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.No) Then
                'if click no the programme exit.

            Else
                Dim dg As New dlgProgramModule
                dg._bGenNewDB = True
                dg._bCheckDB = False
                dg.StartPosition = FormStartPosition.CenterScreen
                If (dg.ShowDialog = Windows.Forms.DialogResult.OK) Then
                    bReturn = True
                End If
            End If
        Else
            ' This message is reached when the database exists in master, meaning the earlier
            ' failed connection was not caused by a missing database.
            MsgBox("SQL Server Error! ", MsgBoxStyle.Critical)
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Only the first TCompany row is used. A DBNull branch id becomes 0 and DBNull names become
    ''' "". With no rows, the three globals are left as they were.
    ''' </summary>
    Private Sub GetBchID()
        Dim dtBch As New DataTable
        mdSQLFillData(" Select bchid, cmpBchName, cmpMchtId from TCompany; ", dtBch)
        If (dtBch.Rows.Count > 0) Then
            gnBchid = IIf(dtBch.Rows(0)("bchid") Is DBNull.Value, 0, dtBch.Rows(0)("bchid"))
            gszBchName = IIf(dtBch.Rows(0)("cmpBchName") Is DBNull.Value, "", dtBch.Rows(0)("cmpBchName"))
            gszSyncMchtCode = IIf(dtBch.Rows(0)("cmpMchtId") Is DBNull.Value, "", dtBch.Rows(0)("cmpMchtId"))
        End If
    End Sub

    ''' <summary>
    ''' Shown when -backup is not followed by exactly one argument.
    ''' </summary>
    Private Sub ShowCmdMsg()
        MsgBox("-debug" + vbCrLf +
                    "-backup" + vbCrLf +
                    "-backup -folder c:" + vbCrLf +
                     "-backuphide c:" + vbCrLf +
                    "-restore" + vbCrLf, MsgBoxStyle.Information)
    End Sub
    ''' <summary>
    ''' Skipped while gnBchid is 0. When the module type has the CustomerCentralized bit, the TCst
    ''' and TCstmg sync rows move from syncType 0 to 1, otherwise from 1 to 0. Rows already at the
    ''' target type are not touched, so running it again changes nothing.
    ''' </summary>
    Private Sub CheckSyncCtrl()
        If gnBchid <> 0 Then
            'Chg from Decentralized to Customer Centralized or from Customer Centralized to Decentralized
            Dim sSql As String = ""
            If ((gModuleType And enumModuleType.CustomerCentralized) <> 0) Then
                sSql = sSql + " UPDATE TSyncCtrl SET syncType=1 WHERE syncType=0 AND syncTblName IN ('TCst','TCstmg')" + vbCrLf
            Else
                sSql = sSql + " UPDATE TSyncCtrl SET syncType=0 WHERE syncType=1 AND syncTblName IN ('TCst','TCstmg')" + vbCrLf
            End If
            mdSQLTransEndRet(sSql)
        End If
    End Sub
    ''' <summary>
    ''' Every failed check jumps to ExitOrder rather than returning, so the sirPosSvc cleanup at the
    ''' end runs on both early failures and normal closes.
    ''' </summary>
    Private Sub DoMainOrder()
        If (mdRegGetLocalMachineString("WorkFolder", "") = "") Then
            MsgBox("Error on working folder registry")
            clsCommon.LogException("Error on working folder")
            GoTo ExitOrder
        End If
        ' The test rejects a primary working area under 700 wide or under 500 high.
        If (Screen.PrimaryScreen.WorkingArea.Height < 500) Or (Screen.PrimaryScreen.WorkingArea.Width < 700) Then
            MsgBox("Screen to small. Please adjust your screen to minimun 800 x 600.", MsgBoxStyle.Exclamation)
            GoTo ExitOrder
        End If

        If (gnBchid = 9999) Then
            ' DecentralHQ
            MsgBox("HQ Version cannot open lorlaVia", MsgBoxStyle.Information)
            GoTo ExitOrder
        End If

        'Check program version match.
        Dim sSql As String = " SELECT comInt32 FROM TCommon" +
            " WHERE comid=" & 177 & " and bchid=" & gnBchid & " "
        Dim oProgVer As Object = mdSQLTransEndRet(sSql)
        ' A missing TCommon row (Nothing) is accepted. Only a stored value other than 1 blocks,
        ' for example comInt32 = 2.
        If (Not oProgVer Is Nothing AndAlso CInt(oProgVer) <> 1) Then
            MsgBox("The program you are using is not match.", MsgBoxStyle.Critical)
            GoTo ExitOrder
        End If
        '----------------------------------
        '-     Initial function
        '----------------------------------
        Using clsdb As New clsUpdateSQL
            ' A False result from clsUpdateSQL.Run stops startup before the sync settings, the tax
            ' settings or the service are touched.
            If clsdb.Run() = False Then
                GoTo ExitOrder
            End If
        End Using

        CheckSyncCtrl()
        clsCommon.GetSSTTax()

        'Start sirPosSvc.
        If Not fMain Is Nothing Then
            Threading.Thread.Sleep(2000)
        End If

        Try
            ' Unchange reads the status without changing it. The executable is started as a plain
            ' process only when no service is installed and no sirPosSvc process is running.
            Dim svcSts As ServiceStatus = clsCommon.LorlaViaSvcStatus(ServiceStatus.Unchange)
            If (svcSts = ServiceStatus.ServiceNotFound) Then
                If (System.Diagnostics.Process.GetProcessesByName("sirPosSvc").Length = 0) Then
                    System.Diagnostics.Process.Start("sirPosSvc.exe", "-dbname:" + mdGetSQLDBName)
                End If
            End If
        Catch ex As Exception
            clsCommon.LogException("mPosSvc Error : ", ex)
        End Try


        ' The login form is placed at the top-left corner and sized to fill the primary screen's
        ' working area. Application.Run then blocks until it closes.
        fMain = New frmOrder_Login
        fMain.Icon = My.Resources.icoMain
        fMain.Top = 0
        fMain.Left = 0
        fMain.Height = Screen.PrimaryScreen.WorkingArea.Height
        fMain.Width = Screen.PrimaryScreen.WorkingArea.Width

        Try
            Application.EnableVisualStyles()
            Application.DoEvents()
            Application.Run(fMain)
        Catch ex As Exception
            mdExceptionHandler.mdLogException(ex, True, True)
        End Try

        If (gLoginType = enumLoginType.TypeMain) Then
            ' Hands off to sirPosBack with the logged-in user id and the original -dbname:
            ' argument.
            System.Diagnostics.Process.Start("sirPosBack.exe", "-userid:" & glUsrid & " " & gszProgramArgs)
        End If
        ' This is set only on the normal path after the UI closes. The early jumps to ExitOrder
        ' skip it.
        gbNotShowConnMsg = True

ExitOrder:
        ' This runs both after an early failure and after a normal close. sirPosSvc is killed
        ' only when there is no hand-off to sirPosBack and no sirPosBack process is running.
        If (gLoginType <> enumLoginType.TypeMain) Then
            ' Every sirPosSvc process is killed and waited on. If one Kill throws, the catch ends
            ' the loop and the remaining processes are left running.
            If (System.Diagnostics.Process.GetProcessesByName("sirPosBack").Length = 0) Then
                'Close sirPosSvc
                Try
                    For Each p As System.Diagnostics.Process In System.Diagnostics.Process.GetProcessesByName("sirPosSvc")
                        p.Kill()
                        p.WaitForExit()
                    Next
                Catch ex As Exception
                    clsCommon.LogException("Force Close sirPosSvc : ", ex)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Kitchen mode runs only the working folder and screen size checks before showing frmKtnMain.
    ''' It neither starts nor stops sirPosSvc. A missing working folder is only logged here, with no
    ''' message box.
    ''' </summary>
    Private Sub DoMainKitchen()
        DoStartupLog()
        If (mdRegGetLocalMachineString("WorkFolder", "") = "") Then
            clsCommon.LogException("Error on working folder")
            Exit Sub
        End If
        If (Screen.PrimaryScreen.WorkingArea.Height < 500) Or (Screen.PrimaryScreen.WorkingArea.Width < 700) Then
            MsgBox("Screen to small. Please adjust your screen to minimun 800 x 600.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        fMain = New frmKtnMain()
        fMain.Icon = My.Resources.icoMain
        Application.DoEvents()
        Application.EnableVisualStyles()
        mdLogMsg("System.Windows.Forms.Application.Run(fMain)...")
        Try
            System.Windows.Forms.Application.Run(fMain)
        Catch ex As Exception
            mdExceptionHandler.mdLogException(ex, True, True)
        End Try
        gbNotShowConnMsg = True
    End Sub

    ''' <summary>
    ''' GetBchID runs first because the settings query below filters on gnBchid.
    ''' </summary>
    Private Sub DoMainTimeAtt()
        'Normal Start up.
        DoStartupLog()

        GetBchID()

        If Not mdVerifyTime() Then
            clsCommon.LogException(" mdVerifyTime Fail  ")
            Exit Sub
        End If
        Try
            Dim sSql As String
            sSql = ""
            sSql = sSql + " Select GetDate(); " + vbCrLf
            sSql = sSql + " Select comInt32 from TSyncCommon where comid=" & 4 & " and bchid=" & gnBchid & "; " + vbCrLf
            Dim ds As New DataSet
            mdSQLFillData(sSql, ds)
            ' The first result set is the server's GetDate, so the offset is server time minus
            ' local time. For example, a server at 10:00:05 and a local clock at 10:00:00 give +5
            ' seconds.
            gdtServerTimeSpan = CDate(ds.Tables(0)(0)(0)) - Now()
            If (ds.Tables(1).Rows.Count > 0) Then
                ' AndAlso tests for DBNull before the comparison, so a null value gives False and
                ' is never compared with 0. Any nonzero value gives True.
                gbTimeAttPromptInputBox = (ds.Tables(1)(0)(0) IsNot DBNull.Value AndAlso Not ds.Tables(1)(0)(0) = 0)
            End If
        Catch ex As Exception
            clsCommon.LogException(" Error gdtServerTimeSpan  ", ex)
            Exit Sub
        End Try
        If (mdRegGetLocalMachineString("WorkFolder", "") = "") Then
            clsCommon.LogException("Error on working folder")
            Exit Sub
        End If
        If (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height < 500) Or (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width < 700) Then
            MsgBox("Screen to small. Please adjust your screen to minimun 800 x 600.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim fSel As New dlgTimeAttSel()
        fSel.StartPosition = FormStartPosition.CenterScreen
        ' Only Cancel ends time attendance. Any other result opens the log form in clock-in or
        ' clock-out mode, depending on the choice made in the dialog.
        If (fSel.ShowDialog() <> DialogResult.Cancel) Then
            If (fSel._bIsClockIn) Then
                _fTimeAtt = New frmTimeAttLog(clsTimeAtt.enumType.TimeAttnClockIn, clsTimeAtt.enumLvlType.Non, 0)
            Else
                _fTimeAtt = New frmTimeAttLog(clsTimeAtt.enumType.TimeAttnClockOut, clsTimeAtt.enumLvlType.Non, 0)
            End If
            _fTimeAtt.Icon = My.Resources.icoMain
            Application.EnableVisualStyles()
            Application.DoEvents()

            mdExceptionHandler.mdLogMsg("System.Windows.Forms.Application.Run(fMain)...")
            Try
                System.Windows.Forms.Application.Run(_fTimeAtt)
            Catch ex As Exception
                mdExceptionHandler.mdLogException(ex, True, True)
            End Try
            gbNotShowConnMsg = True
        End If

    End Sub

    ''' <summary>
    ''' Always returns True, and its callers ignore the result.
    ''' </summary>
    Private Function DoStartupLog() As Boolean
        Return True
    End Function

End Module
