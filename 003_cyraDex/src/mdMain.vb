Option Strict Off
Option Explicit On

Imports System.Threading

Module mdMain
    Public Declare Function BringWindowToTop Lib "user32" (ByVal hwnd As Long) As Long

    Public _fOrder_Main As Form = Nothing
    Public _fOrder_Retail As Form = Nothing
    Public _fOrder_RtlTouch As Form = Nothing

    Private _bIsAdminMode As Boolean = False

    ''' <summary>
    ''' A single-threaded apartment is required for Windows Forms, because common dialogs, the
    ''' clipboard and drag-and-drop rely on COM.
    ''' </summary>
    <STAThread()>
    Public Sub Main()
        ' Element 0 is the executable path, so real switches start at index 1. For example,
        ' `app.exe -autobackup` gives a length of 2.
        Dim szArgs() As String = System.Environment.GetCommandLineArgs()

        ' The single-instance check runs only when the first switch is not a background or
        ' maintenance task. Those tasks must run beside a POS window that is already open.
        If szArgs.Length > 1 Then
            ' The comparison is case-insensitive and ignores surrounding spaces. For example, "
            ' -AutoSync" is exempt, while "-debug" still goes through CheckProcess and can end the
            ' launch.
            If szArgs(1).Trim.ToLower <> "-runbackup" _
                AndAlso szArgs(1).Trim.ToLower <> "-runrestore" _
                AndAlso szArgs(1).Trim.ToLower <> "-autosync" _
                AndAlso szArgs(1).Trim.ToLower <> "-autobackup" _
                AndAlso szArgs(1).Trim.ToLower <> "-autogencustpoint" _
                AndAlso szArgs(1).Trim.ToLower <> "-restartsvc" _
                AndAlso Not szArgs(1).Trim.ToLower.StartsWith("-uploaddbtocloud") _
                AndAlso Not szArgs(1).Trim.ToLower.StartsWith("-bguploaddbtocloud") _
                AndAlso Not szArgs(1).Trim.ToLower.StartsWith("-schedulebackup") _
                AndAlso CheckProcess() Then
                ' Another interactive instance is already running, so this launch stops before any
                ' global state is set up.
                Exit Sub
            End If
        Else
            ' A launch with no arguments is always checked for a second instance.
            If CheckProcess() Then
                Exit Sub
            End If
        End If

        ' The cursor position at start-up decides which monitor the program is treated as opened
        ' on. The primary screen gives 0 and any other screen gives 1.
        gptScreenPoint = Cursor.Position
        If Screen.FromPoint(gptScreenPoint).Equals(Screen.PrimaryScreen) Then
            gnScreenPos = 0 '' Primary
        Else
            gnScreenPos = 1 '' Secondary
        End If

        Dim oExceptionHandler As New clsExceptionHandler()
        ' The handler is attached before any Application.Run. It therefore covers unhandled
        ' exceptions raised on the UI thread of every form loop started below.
        AddHandler Application.ThreadException, New System.Threading.ThreadExceptionEventHandler(AddressOf oExceptionHandler.OnThreadException)
        mdSetCulture()

        gszFontName = mdRegistry.mdRegGetLocalMachineString("FontName", "Arial")

        ' The registry holds the size as text. It is parsed with mdVal and then converted, and a
        ' missing value defaults to 10.
        gnOrderListFontSize = CInt(mdVal(mdRegistry.mdRegGetLocalMachineString("OrderListFontSize", "10")))

        ' The "FingerPrintDeviceZ" value is checked first, so it wins when both registry flags are
        ' "1". Any value other than "1" leaves that device off.
        If mdRegistry.mdRegGetLocalMachineString("FingerPrintDeviceZ", "0") = "1" Then
            gnFingetPnt = FingerPntDev.ZKT
        ElseIf mdRegistry.mdRegGetLocalMachineString("FingerPrintDevice", "0") = "1" Then
            gnFingetPnt = FingerPntDev.SecuGen
        Else
            gnFingetPnt = FingerPntDev.Non
        End If

        ' Every argument is scanned in order. Flag switches only set globals and the loop goes on,
        ' but each action switch ends Main. For example, "-debug -runbackup" enables debug and
        ' then backs up, while with "-runbackup -debug" the backup ends the run before "-debug" is
        ' reached.
        If szArgs.Length > 1 Then
            For k As Integer = 1 To szArgs.Length - 1
                If szArgs(k) = "-debug" Then
                    gbDebug = True
                End If

                ' "-userid:" is not caught here, because its sixth character is "i" and not ":".
                ' The two user switches are therefore independent.
                If (szArgs(k).ToLower.Trim.StartsWith("-user:")) Then
                    ' Everything after the six-character prefix "-user:" is taken, so "-user:anna"
                    ' yields "anna".
                    gszInitUsrName = szArgs(k).Substring(6, szArgs(k).Length - 6)
                End If
                ' A user id given here makes DoMainOrder log in without the dialog. It also marks
                ' the session TypeMain, which makes DoMainOrder relaunch sirPos.exe when the main
                ' form closes.
                If (szArgs(k).ToLower.Trim.StartsWith("-userid:")) Then
                    gszInitUsrid = szArgs(k).Substring(8, szArgs(k).Length - 8)
                    gLoginType = enumLoginType.TypeMain
                End If
                If (szArgs(k).ToLower.Trim.StartsWith("-autotakeaway")) Then
                    gbAutoTakeAway = True
                End If

                ' "-dbnamehq:" does not match this test, because its eighth character is "h" and
                ' not ":".
                If (szArgs(k).ToLower.Trim.StartsWith("-dbname:")) Then
                    ' The whole switch is kept so it can be passed on to child processes, such as
                    ' the sirPos.exe relaunch and the kitchen launch. The HQ form of the switch is
                    ' not kept this way.
                    gszProgramArgs = szArgs(k)
                    gszDBName = szArgs(k).Substring(8, szArgs(k).Length - 8)
                End If
                If (szArgs(k).ToLower.Trim.StartsWith("-dbnamehq:")) Then
                    gbRunHQMode = True
                    gszDBName = szArgs(k).Substring(10, szArgs(k).Length - 10)
                End If
                If (szArgs(k).ToLower.Trim.StartsWith("-hqmode")) Then
                    gbRunHQMode = True
                End If

                ' If both default switches are given, the one that comes later on the command line
                ' wins, since each overwrites the same global.
                If (szArgs(k).ToLower.Trim.StartsWith("-defaultplu")) Then
                    gbOrderDefault_NonPLUBarcode = 1
                End If
                If (szArgs(k).ToLower.Trim.StartsWith("-defaultbarcode")) Then
                    gbOrderDefault_NonPLUBarcode = 2
                End If

                ' _bIsAdminMode is set when any argument starts with "-adminmode".
                If (szArgs(k).ToLower.Trim.StartsWith("-adminmode")) Then
                    _bIsAdminMode = True
                End If

                If szArgs(k).ToLower.Trim = "-runbackup" Then
                    Dim szFolder As String = ""
                    Dim szDBBackupFolder As String = ""
                    Dim szDoc As String = ""
                    Dim oMainWindow As IntPtr = IntPtr.Zero
                    Dim bSilent As Boolean = True
                    ' The backup options are read from the arguments that follow "-runbackup".
                    ' "-folder" and "-owner" each consume the next argument as their value.
                    For j As Integer = k + 1 To szArgs.Length - 1
                        If szArgs(j).ToLower = "-folder" Then
                            j = j + 1
                            szFolder = szArgs(j)
                            ' A backup that is given an explicit folder is treated as interactive,
                            ' not silent.
                            bSilent = False
                        ElseIf szArgs(j).ToLower = "-owner" Then
                            j = j + 1
                            ' The owner is a numeric window handle passed as text. It is parsed as
                            ' a Long and then turned into an IntPtr for the backup routine.
                            oMainWindow = CType(Long.Parse(szArgs(j)), System.IntPtr)
                        End If
                    Next

                    ' Quote characters are stripped so that a quoted path from a shell command
                    ' compares and splits cleanly.
                    szFolder = szFolder.Replace("""", "")
                    szFolder = szFolder.Replace("'", "")

                    Dim oSQLBackupRestore As New clsSQLBackupRestore()

                    If szFolder <> "" Then
                        ' The folder value may carry a second part after "|". For example,
                        ' "D:\Bak|Daily" gives the folder "D:\Bak" and the document "Daily". Three
                        ' or more parts leave both empty.
                        Dim b() As String = szFolder.Split(New Char() {"|"c})
                        If b.Length = 1 Then
                            szDBBackupFolder = b(0)
                        ElseIf b.Length = 2 Then
                            szDBBackupFolder = b(0)
                            szDoc = b(1)
                        End If
                    End If
                    ' Without "-folder", the backup gets an empty folder and document and runs
                    ' silently.
                    oSQLBackupRestore.Backup(szDBBackupFolder, oMainWindow, bSilent, szDoc)

                    Exit Sub
                ElseIf szArgs(k).ToLower.Trim = "-autobackup" Then
                    ' The task's process id is registered in shared memory first. CheckProcess
                    ' skips processes listed there, so this background backup does not block a
                    ' normal POS launch. If registration fails, nothing is done.
                    Dim nTaskId As Integer = SharedMemory.TaskRuning.AutoBackup
                    Dim nId As Integer = Process.GetCurrentProcess.Id
                    If Not SharedMemory.WriteRunningService(nTaskId, nId.ToString()) Then
                        Exit Sub
                    End If

                    Try
                        Dim szBackupFolder As String = ""
                        ' The temporary folder is the fallback when the AutoBackupFolder registry
                        ' value is absent.
                        szBackupFolder = mdRegistry.mdRegGetLocalMachineString("AutoBackupFolder", clsCommon.GetTmpFolder())

                        ' A trailing backslash is added so that later file paths can be appended
                        ' to the folder directly.
                        If szBackupFolder <> "" AndAlso Not szBackupFolder.EndsWith("\") Then
                            szBackupFolder = szBackupFolder & "\"
                        End If

                        ' NeedBackup decides whether a backup is due for this folder. Clean-up and
                        ' the backup itself run only in that case.
                        If szBackupFolder <> "" AndAlso clsSQLBackupRestore.NeedBackup(szBackupFolder) Then
                            ' Unwanted and old files in the temporary and backup folders are
                            ' removed before the new backup is written.
                            clsShare.DeleteUnwantedFilesAndFolders(clsCommon.GetTmpFolder())
                            clsShare.DeleteOldFile(clsCommon.GetTmpFolder())
                            clsShare.DeleteOldFile(szBackupFolder)
                            clsSQLBackupRestore.DoBackup("", szBackupFolder, "")
                            clsCommon.DuplicateBackupFile(szBackupFolder)
                        End If
                    Catch ex As Exception
                        ' Failures are only logged, because this mode runs unattended and has no
                        ' user to show a message to.
                        clsCommon.LogException("mdMain.AutoBackup.Error", ex, "")
                    End Try

                    Exit Sub
                ElseIf szArgs(k).ToLower.Trim = "-backup" Then
                    ' Exactly one value must follow the switch: the executable, "-backup" and the
                    ' folder make a length of 3. Any other count shows the usage box and ends the
                    ' run.
                    If szArgs.Length <> 3 Then
                        ShowCmdMsg()
                        Exit Sub
                    End If

                    Dim szBackupFolder As String = ""
                    szBackupFolder = szArgs(2)

                    clsSQLBackupRestore.DoBackup("", szBackupFolder, "")

                    Exit Sub
                ElseIf szArgs(k).ToLower.Trim = "-restore" Then
                    ' The restore runs with empty arguments and ends the process afterwards.
                    clsSQLBackupRestore.StartupRestore("", "")

                    Exit Sub
                ElseIf szArgs(k).ToLower.Trim = "-runrestore" Then
                    Dim szDBBackupFolder As String = ""
                    Dim szDoc As String = ""
                    Dim bSilent As Boolean = True
                    ' As with "-runbackup", "-folder" takes the next argument. Its value is
                    ' cleaned and split on "|" into the backup folder and the document.
                    For j As Integer = k + 1 To szArgs.Length - 1
                        If szArgs(j).ToLower = "-folder" Then
                            j = j + 1
                            Dim szFolder As String = szArgs(j)

                            szFolder = szFolder.Replace("""", "")
                            szFolder = szFolder.Replace("'", "")

                            If szFolder <> "" Then
                                Dim b() As String = szFolder.Split(New Char() {"|"c})
                                If b.Length = 1 Then
                                    szDBBackupFolder = b(0)
                                ElseIf b.Length = 2 Then
                                    szDBBackupFolder = b(0)
                                    szDoc = b(1)
                                End If
                            End If

                            ' An explicit folder makes the restore interactive, not silent.
                            bSilent = False
                        End If
                    Next

                    Dim oSQLBackupRestore As New clsSQLBackupRestore()

                    oSQLBackupRestore.Restore(szDBBackupFolder, szDoc, bSilent)
                    Exit Sub
                ElseIf szArgs(k).ToLower.Trim = "-restartsvc" Then

                    ' A restart is requested, and the outcome counts as success only when the
                    ' returned status is Running.
                    Dim nStatus As Integer = clsCommon.SirPosSvcStatus(mdConst.ServiceStatus.Restart)
                    If nStatus = mdConst.ServiceStatus.Running Then
                        MsgBox("Service restart completed", MsgBoxStyle.Information)
                    Else
                        MsgBox("Service restart unsuccessful", MsgBoxStyle.Exclamation)
                    End If

                    Exit Sub
                ElseIf szArgs(k).ToLower.Trim = "-timeatt" Then
                    DoMainTimeAtt()
                    Exit Sub
                ElseIf szArgs(k).ToLower.Trim = "-kitchen" Then
                    DoMainKitchen()
                    Exit Sub
                ElseIf szArgs(k).ToLower.Trim = "-import" Then
                    clsCommon.GetModuleStartupType()
                    SwitchToCloudConnection()
                    Import()
                    Exit Sub
                ElseIf szArgs(k).ToLower.Trim = "-importcustomer" Then
                    clsCommon.GetModuleStartupType()
                    SwitchToCloudConnection()
                    ' The customer import dialog opens after the cloud database switch.
                    ' "-editcustomer" below uses the same dialog in edit-info mode.
                    Dim dlg As New dlgImportCustomer()
                    dlg.ShowDialog()
                    Exit Sub
                ElseIf szArgs(k).ToLower.Trim = "-editcustomer" Then
                    clsCommon.GetModuleStartupType()
                    SwitchToCloudConnection()
                    Dim dlg As New dlgImportCustomer()
                    dlg._ImportType = dlgImportCustomer.enumImportType.EditInfo
                    dlg.ShowDialog()
                    Exit Sub
                ElseIf szArgs(k).ToLower.Trim = "-gencode" Then
                    Dim dlg As New dlgGenCode()
                    dlg.ShowDialog()
                    Exit Sub
                ElseIf szArgs(k).ToLower.Trim = "-autosync" Then
                    DoAutoSync()
                    Exit Sub
                ElseIf (szArgs(k).ToLower.Trim.StartsWith("-schedulebackup")) Then
                    ' The schedule task registers its process id, so CheckProcess will not count
                    ' it as a rival instance. A failed registration ends the run.
                    If Not SharedMemory.WriteRunningService(SharedMemory.TaskRuning.ScheduleBackup, Process.GetCurrentProcess.Id.ToString()) Then
                        Exit Sub
                    End If

                    clsCommon.GetModuleStartupType()
                    ' Schedule Backup: a backup is due once its hours (TCommon 194 comInt32; 0 = none) have
                    ' passed since the last one (its comDateTime, which the backup sets).
                    If CInt(mdSQLScalarParam("SELECT COUNT(*) FROM TCommon WHERE comid=@comid AND bchid=@bchid AND comInt32>0 AND (comDateTime IS NULL OR DATEADD(hour,comInt32,comDateTime)<=GETDATE())",
                                             "@comid", CInt(enumTCommon.ScheduleBackup), "@bchid", gnBchid)) > 0 Then
                        ' The backup goes to the AutoBackupFolder registry value, or to the
                        ' temporary folder if that value is missing.
                        clsSQLBackupRestore.DoBackup("", mdRegistry.mdRegGetLocalMachineString("AutoBackupFolder", clsCommon.GetTmpFolder()), "")
                    End If
                    ' The log upload runs whether or not a backup was due.
                    dlgSendLogFile.SendLogToFTP()
                    Exit Sub
                ElseIf (szArgs(k).ToLower.Trim.StartsWith("-uploaddbtocloud:")) Then
                    ' 17 is the length of "-uploaddbtocloud:", so the merchant code is whatever
                    ' follows the colon.
                    Dim szMCode As String = szArgs(k).Substring(17, szArgs(k).Length - 17)
                    Dim dlg As New dlgUploadDbToCloud()
                    dlg._szMerchantCode = szMCode
                    dlg.ShowDialog()
                    Exit Sub
                ElseIf (szArgs(k).ToLower.Trim.StartsWith("-bguploaddbtocloud:")) Then
                    ' 19 is the length of "-bguploaddbtocloud:". This variant runs the dialog as
                    ' the application's main form through Application.Run instead of as a modal
                    ' dialog.
                    Dim szMCode As String = szArgs(k).Substring(19, szArgs(k).Length - 19)
                    Dim dlg As New dlgUploadDbToCloud()
                    dlg._szMerchantCode = szMCode
                    Application.Run(dlg)
                    Exit Sub
                ElseIf szArgs(k).ToLower.Trim.StartsWith("-transadj") Then
                    clsCommon.GetModuleStartupType()
                    ' Only "-transadj1" requires the Adjustment bit in gModuleType. Plain
                    ' "-transadj" opens the dialog without that check.
                    If szArgs(k).ToLower.Trim = "-transadj1" Then
                        If (gModuleType And enumModuleType.Adjustment) = 0 Then
                            MsgBox("No License", MsgBoxStyle.Exclamation)
                            Exit Sub
                        End If
                    End If

                    Dim dlg As New dlgTransAdj()
                    ' Setting ShowInTaskbar lets the standalone dialog appear in the taskbar,
                    ' since no main window exists in this mode.
                    dlg.ShowInTaskbar = True
                    dlg.ShowDialog()
                    Exit Sub
                ElseIf szArgs(k).ToLower.Trim.StartsWith("-showhiddensetting") Then
                    clsCommon.GetModuleStartupType()
                    SwitchToCloudConnection()

                    Dim dlg As New dlgAdvSetting()
                    dlg._bShowHiddenSetting = True
                    dlg.StartPosition = FormStartPosition.CenterScreen
                    dlg.ShowDialog()
                    Exit Sub
                ElseIf szArgs(k).ToLower.Trim.StartsWith("-sqlupdate") Then
                    clsCommon.GetModuleStartupType()
                    Dim dlg As New frmSQLQuery()
                    dlg.StartPosition = FormStartPosition.CenterScreen
                    dlg.ShowDialog()
                    Exit Sub
                ElseIf szArgs(k).ToLower.Trim.StartsWith("-newdb") Then
                    Dim dlg As New dlgProgramModule()
                    dlg._bGenNewDB = True
                    dlg._bCheckDB = True
                    dlg.StartPosition = FormStartPosition.CenterScreen
                    ' The success message is shown only when the dialog returns OK. Cancelling
                    ' ends the run silently.
                    If dlg.ShowDialog <> Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    End If

                    MsgBox("Database Generate Successful. Please run mPos to update.", MsgBoxStyle.Information)
                    Exit Sub
                ElseIf szArgs(k).ToLower.Trim.StartsWith("-autogencustpoint") Then
                    Dim dlg As New dlgCustPoint_GivePoint()
                    ' The auto-run flag together with Application.Run lets the point-granting
                    ' dialog run as the whole program. "-gencustpoint" below uses a plain modal
                    ' dialog instead.
                    dlg._bIsAutoRun = True
                    dlg.StartPosition = FormStartPosition.CenterScreen
                    Application.Run(dlg)
                    Exit Sub
                ElseIf szArgs(k).ToLower.Trim.StartsWith("-gencustpoint") Then
                    Dim dlg As New dlgCustPoint_GivePoint()
                    dlg.StartPosition = FormStartPosition.CenterScreen
                    dlg.ShowDialog()
                    Exit Sub
                ElseIf szArgs(k).ToLower.Trim = "-exportxmlsto" Then
                    ' The export file is written beside the executable.
                    clsXmlSto.ExportXmlSto(IO.Path.Combine(Application.StartupPath, "XmlSto.xml"))
                    Exit Sub
                ElseIf szArgs(k).ToLower.Trim = "-demo" Then
                    MsgBox("Demo mode not available now.")
                    Exit Sub
                End If
            Next
        End If

        ' The normal POS start requires a working database connection. The else branch chooses
        ' between ending the run and offering to create the database.
        Using oSQLConn As New clsSQLConn(mdGetSQLConnectString(False))
            If oSQLConn.IsConnOK(True) Then '' Normal login procedure
            Else
                ' In HQ mode no local database can be created. An internet check decides which
                ' error is shown, and the run ends either way.
                If gbRunHQMode Then
                    If Not clsCommon.CheckForInternetConnection Then
                        MsgBox("No Internet Connection! ", MsgBoxStyle.Critical)
                        Exit Sub
                    Else
                        MsgBox("SQL Server Error! ", MsgBoxStyle.Critical)
                        Exit Sub
                    End If
                End If

                ' Only a server machine may create the database. After a successful creation,
                ' start-up goes on to DoMainOrder. Terminals just report the SQL error.
                If clsCommon.IsServer Then
                    If GenerateNewDatabase() Then
                        MsgBox("Database Generate Successful. Please run mPos to update.", MsgBoxStyle.Information)
                    Else
                        MsgBox("Database Generate Failed.", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                Else
                    MsgBox("SQL Server Error! ", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            End If
        End Using

        ' The module start-up type is set before DoMainOrder, which relies on the database and
        ' branch state.
        clsPkgCtrl.SetModuleStartupType()
        DoMainOrder()
    End Sub

    ''' <summary>
    ''' DoAutoSync runs the data sync hidden, as a background task registered in shared memory.
    ''' </summary>
    Private Sub DoAutoSync()
        If Not SharedMemory.WriteRunningService(SharedMemory.TaskRuning.AutoSync, Process.GetCurrentProcess.Id.ToString()) Then
            Exit Sub
        End If

        ' Sync is refused on terminals. The refusal is only logged, because no user is watching.
        If Not clsCommon.IsServer Then
            clsCommon.LogException("DoAutoSync.Error : Terminal cannot perform autosync", Nothing, "")
            Exit Sub
        End If

        clsPkgCtrl.SetModuleStartupType()
        ' The sync window is started only if member-only sync is on, a branch id is set, or a sync
        ' merchant code exists. Otherwise the process just exits.
        If mdConst.mdUseSyncMember() OrElse gnBchid <> 0 OrElse gszSyncMchtCode <> "" Then
            Dim fDBDataSync As New dlgDBDataSync
            fDBDataSync._bIsHide = True

            If mdConst.mdUseSyncMember() Then
                fDBDataSync._bIsSyncMemberOnly = True
            Else
                fDBDataSync._bIsSyncMemberOnly = False
            End If

            ' The form is minimized and hidden and is run as the main form, so the process lives
            ' exactly as long as the sync does.
            fDBDataSync.WindowState = FormWindowState.Minimized
            Application.Run(fDBDataSync)
        End If
    End Sub

    ''' <summary>
    ''' CheckProcess returns True when an interactive copy of this program is already running. Any
    ''' error is logged and counts as False, which lets the launch go on.
    ''' </summary>
    Private Function CheckProcess() As Boolean
        Try
            Dim szCurrentProcessName As String = Process.GetCurrentProcess.ProcessName
            Dim szProcesses() As Process = clsCommon.GetProcessesByName(szCurrentProcessName)

            ' With only the current process present, or with RunMultipleProcess set to anything
            ' other than "0", the check passes.
            If szProcesses.Length > 1 Then
                If mdRegistry.mdRegGetLocalMachineString("RunMultipleProcess", "0") = "0" Then
                    Dim lstTask As List(Of Integer) = SharedMemory.GetRunningService()
                    For j As Integer = 0 To szProcesses.Length - 1
                        ' A rival is any other process with the same name whose id is not
                        ' registered as a background task. For example, a running -autosync
                        ' process does not block a new POS window.
                        If szProcesses(j).Id <> Process.GetCurrentProcess.Id AndAlso Not lstTask.Contains(szProcesses(j).Id) Then
                            Return True
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            clsCommon.LogException("mdMain.CheckProcess.Error ", ex, "")
        End Try

        Return False
    End Function

    Private Sub DoUploadDbToCloud(ByVal szMerchantCode As String)
        Dim dtStart As Date = Now
        Dim szLogFile As String = clsCommon.GetTmpFolder() & "LogUploadCloud.txt"
        Dim szDbPath As String = clsCommon.GetTmpFolder() & "mPos_" & szMerchantCode & "_SyncDB.rbak"

        Dim szCheckBackupRestoreDir As String = clsCommon.GetTmpFolder() & "temp\bl_" & System.IO.Path.GetFileNameWithoutExtension(szDbPath) & ".tmp"

        If System.IO.File.Exists(szCheckBackupRestoreDir) Then
            System.IO.File.Delete(szCheckBackupRestoreDir)
        End If

        clsSQLBackupRestore.DoBackup("", szDbPath, "")

        While True
            Dim szResult As String = System.IO.File.ReadAllText(szCheckBackupRestoreDir)
            If szResult = "process" Then
                Threading.Thread.Sleep(1000)
            ElseIf szResult = "complete" Then
                System.IO.File.Delete(szCheckBackupRestoreDir)
                Exit While
            ElseIf szResult.Substring(0, 5) = "error" Then
                clsCommon.LogToFile(szLogFile, "DoUploadDbToCloud.Error1 : " & szResult)
                System.IO.File.Delete(szCheckBackupRestoreDir)
                Exit Sub
            End If
        End While

        Dim szError As String = ""
        If Not clsCommon.UploadFile(szDbPath, szError, "{0}/upload.aspx") Then
            If szError = "" Then
                clsCommon.LogToFile(szLogFile, "DoUploadDbToCloud.Error2 : Upload DB Failed")
            Else
                clsCommon.LogToFile(szLogFile, "DoUploadDbToCloud.Error2 : " & szError)
            End If
            Exit Sub
        End If

        Try
            Dim ws As New WebSvcHQ.Service1
            ws.Timeout = 120000
            ws.Url = mdConst.mdGetHQWebSvcURL("")
            Dim szReslt As String = ws.RestoreDB("0", szMerchantCode, "HQ", IO.Path.GetFileName(szDbPath))
            If szReslt.ToLower.Contains("error") Then
                clsCommon.LogToFile(szLogFile, "DoUploadDbToCloud.Error3 : " & szReslt)
                Exit Sub
            End If
        Catch ex As Exception
            clsCommon.LogToFile(szLogFile, "DoUploadDbToCloud.Error4 : " & ex.Message)
            Exit Sub
        End Try

        Dim dtDiff As TimeSpan = Now - dtStart
        clsCommon.LogToFile(szLogFile, "DoUploadDbToCloud.Completed : " & dtDiff.TotalMinutes & " Minutes")
    End Sub

    ''' <summary>
    ''' GenerateNewDatabase returns True only when the database is missing, the user agrees, and the
    ''' generation dialog returns OK. Every error path falls to the label with False.
    ''' </summary>
    Private Function GenerateNewDatabase()
        Dim bRet As Boolean = False
        Dim szQuery As String = ""
        Dim oTable As New DataTable
        Dim o As Object

        ' The database name is embedded as a literal, with single quotes doubled. The query
        ' returns 1 if the database exists on the server and 0 if it does not.
        szQuery = "IF EXISTS(SELECT * FROM master.dbo.sysdatabases WHERE name = '" & mdGetSQLDBName().Replace("'", "''") & "') select 1 else select 0"

        ' The check runs against the master database, because the target database may not exist
        ' yet.
        Using oMasterSQLConn As New clsSQLConn(mdConst.mdGetMasterSQLConnectString)
            If oMasterSQLConn.IsConnOK(False) Then
                Try
                    o = oMasterSQLConn.ExecuteScalar(szQuery)
                Catch ex As Exception
                    mdLogException(ex, False, False, "CheckNewDatabase ExecuteScalar ")
                    ' Jumping out of the Using block still disposes the connection, because
                    ' leaving the block runs its Finally.
                    GoTo Exit_Function
                End Try
            Else
                mdLogException(Nothing, False, False, "SQL Connection Error ")
                GoTo Exit_Function
            End If
        End Using

        ' A result of 0 means the database is missing. A result of 1 means it exists but the
        ' normal connection failed, which is reported as a server error.
        If o = 0 Then
            If MsgBox("Database not found! Do you wish to generate new database?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                GoTo Exit_Function
            End If
            Dim fDlg As New dlgProgramModule()
            fDlg._bGenNewDB = True
            fDlg._bCheckDB = False
            fDlg.StartPosition = FormStartPosition.CenterScreen
            If fDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                bRet = True
            End If
        Else
            MsgBox("SQL Server Error! ", MsgBoxStyle.Critical)
        End If

Exit_Function:
        Return bRet
    End Function

    Private Sub ShowCmdMsg()
        MsgBox("-debug" & vbCrLf _
               & "-backup" & vbCrLf _
               & "-backup -folder c:" & vbCrLf _
               & "-backuphide c:" & vbCrLf _
               & "-restore" & vbCrLf _
               , MsgBoxStyle.Information)
        Exit Sub
    End Sub

    Private Sub Import()
        Dim fDlg As New dlgImportMenu
        fDlg.ShowDialog()
    End Sub

    ''' <summary>
    ''' DoMainRun_1 opens the main form sized to the primary screen's working area, without the
    ''' checks and login that DoMainOrder performs.
    ''' </summary>
    Public Sub DoMainRun_1()
        fMain = New frmMain()

        fMain.Icon = My.Resources.icoMain

        fMain.Top = 0
        fMain.Left = 0

        fMain.Height = Screen.PrimaryScreen.WorkingArea.Height
        fMain.Width = Screen.PrimaryScreen.WorkingArea.Width

        Application.EnableVisualStyles()
        Application.DoEvents()
        Try
            Application.Run(fMain)
        Catch ex As Exception
            mdLogException(ex, True, True, "")
        End Try
        ' The flag is set only after the form's message loop has ended.
        gbNotShowConnMsg = True
    End Sub

    ''' <summary>
    ''' SwitchToCloudConnection applies only to the two cloud access modes, and never in HQ mode. In
    ''' every other case it returns without doing anything.
    ''' </summary>
    Public Sub SwitchToCloudConnection()
        If gbRunHQMode Then
            Exit Sub
        End If

        If Not (gAccessMode = enumAccessMode.StandAloneCloud _
                OrElse gAccessMode = enumAccessMode.MultiBranchCloud) Then
            Exit Sub
        End If

        ' SetCloudDBName returns an empty string on success. Otherwise it returns message text,
        ' which is shown as the error.
        Dim szDBName As String = clsCommon.SetCloudDBName()

        ' After a successful switch, the new connection is tested. On failure, the internet check
        ' picks which message is shown.
        If szDBName = "" Then
            Using oSQLConn As New clsSQLConn(mdGetSQLConnectString(False))
                If oSQLConn.IsConnOK(True) Then '' Normal login procedure
                Else
                    If Not clsCommon.CheckForInternetConnection Then
                        MsgBox("No Internet Connection! ", MsgBoxStyle.Critical)
                        Exit Sub
                    Else
                        MsgBox("SQL Server Error! ", MsgBoxStyle.Critical)
                        Exit Sub
                    End If
                End If
            End Using
        Else
            MsgBox(szDBName, MsgBoxStyle.Critical)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' CheckSyncCtrl runs only for a non-zero branch.
    ''' </summary>
    Private Sub CheckSyncCtrl()
        If gnBchid <> 0 Then
            Dim szSQL As String = ""

            ' The sync type of the customer tables follows the CustomerCentralized licence bit.
            ' With the bit set, rows with type 0 become 1; without it, rows with type 1 go back to
            ' 0. Running it again changes nothing.
            If (gModuleType And enumModuleType.CustomerCentralized) <> 0 Then
                szSQL = szSQL & " UPDATE TSyncCtrl SET syncType=1 WHERE syncType=0 AND syncTblName IN ('TCst','TCstmg')" & vbCrLf
            Else
                szSQL = szSQL & " UPDATE TSyncCtrl SET syncType=0 WHERE syncType=1 AND syncTblName IN ('TCst','TCstmg')" & vbCrLf
            End If
            mdSQLTransEndRet(szSQL, False)
        End If
    End Sub

    Private Sub RunAsAdmin(ByVal strFileName As String)
        Dim processInfo As ProcessStartInfo = New ProcessStartInfo()

        processInfo.FileName = strFileName
        processInfo.Arguments = "-adminmode"
        processInfo.UseShellExecute = True
        processInfo.Verb = "runas"

        Dim oProcess As Process = New Process()
        oProcess.StartInfo = processInfo
        oProcess.Start()
    End Sub

    ''' <summary>
    ''' DoMainOrder is the normal POS start. Its checks run in order: work folder, screen size,
    ''' program match, database update, sync setup, tax, service, login, and finally the main form.
    ''' Any failure jumps to the clean-up label.
    ''' </summary>
    Private Sub DoMainOrder()
        If mdRegistry.mdRegGetLocalMachineString("WorkFolder", "") = "" Then
            MsgBox("Error on working folder registry")
            clsCommon.LogException("Error on working folder", Nothing, "")
            GoTo Exit_Function
        End If

        ' The limits are 700 wide by 500 high, and failing either one is enough. For example, a
        ' 1024×480 working area is rejected.
        If Screen.PrimaryScreen.WorkingArea.Height < 500 _
            Or Screen.PrimaryScreen.WorkingArea.Width < 700 Then
            MsgBox("Screen too small. Please adjust your screen to minimun 800 x 600.", MsgBoxStyle.Exclamation)
            GoTo Exit_Function
        End If

        Dim oIsRTLModuleEnable As Object
        Dim szSQL As String = ""
        ' The comInt32 value of the TCommon row with comid 177 for this branch is read.
        szSQL = " SELECT comInt32 FROM TCommon WHERE comid=" & 177 & " and bchid=" & gnBchid & " "
        oIsRTLModuleEnable = mdSQLTransEndRet(szSQL, False)
        ' A missing row, returned as Nothing, passes the check. An existing row must hold 1, so
        ' for example 0 stops the start.
        If oIsRTLModuleEnable IsNot Nothing AndAlso 1 <> CInt(oIsRTLModuleEnable) Then
            MsgBox("The program you are using is not match.", MsgBoxStyle.Critical)
            GoTo Exit_Function
        End If

        ' Pending schema updates are applied before any other database work. A failed update ends
        ' the start.
        Using oDatabaseUpdate As New clsUpdateSQL()
            If Not oDatabaseUpdate.Run() Then
                GoTo Exit_Function
            End If
        End Using

        CheckSyncCtrl()
        clsCommon.GetSSTTax()

        If Not fMain Is Nothing Then
            Threading.Thread.Sleep(2000)
        End If

        ' The background service is managed only outside HQ mode and for branch ids other than
        ' 9999.
        If Not gbRunHQMode AndAlso gnBchid <> 9999 Then
            Try
                Dim nStatus As Integer = clsCommon.SirPosSvcStatus(mdConst.ServiceStatus.Unchange)
                ' The service executable is started with the current database name only when the
                ' service is not installed and no sirPosSvc process is running. This avoids a
                ' second copy.
                If nStatus = mdConst.ServiceStatus.ServiceNotFound AndAlso Process.GetProcessesByName("sirPosSvc").Length = 0 Then
                    Process.Start("sirPosSvc.exe", "-dbname:" & mdGetSQLDBName())
                End If
            Catch ex As Exception
                clsCommon.LogException("mPosSvc Error : ", ex, "")
            End Try

        End If

        ' An id passed with "-userid:" replaces the login dialog. An unknown id ends the start.
        If gszInitUsrid <> "" Then
            If Not DoLogonUserid(gszInitUsrid) Then
                MsgBox("Wrong User", MsgBoxStyle.Exclamation)
                GoTo Exit_Function
            End If
        Else
            Dim fLogin As New dlgLogin
            If fLogin.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then
                GoTo Exit_Function
            End If
        End If


        ' The main form is created only after login succeeds. It fills the primary working area
        ' and is then maximized.
        fMain = New frmMain()

        fMain.Icon = My.Resources.icoMain

        fMain.Top = 0
        fMain.Left = 0

        fMain.Height = Screen.PrimaryScreen.WorkingArea.Height
        fMain.Width = Screen.PrimaryScreen.WorkingArea.Width
        clsShare.MaximizedWindow(fMain)

        ' The cloud database switch happens after login and just before the form's message loop
        ' starts.
        SwitchToCloudConnection()

        Try
            Application.EnableVisualStyles()
            Application.DoEvents()
            Application.Run(fMain)
        Catch ex As Exception
            mdLogException(ex, True, True, "")
        End Try

        ' A TypeMain session, which was started with "-userid:", relaunches sirPos.exe with the
        ' logged-in user's id and the saved "-dbname:" switch.
        If gLoginType = enumLoginType.TypeMain Then
            Process.Start("sirPos.exe", "-userid:" & glUsrid & " " & gszProgramArgs)
        End If
        gbNotShowConnMsg = True

Exit_Function:
        ' The clean-up runs after both a normal exit and an early failure. When no sirPos process
        ' remains and the session is not TypeMain, every sirPosSvc process is killed, and each
        ' kill waits for that process to exit.
        If gLoginType <> enumLoginType.TypeMain Then
            If Process.GetProcessesByName("sirPos").Length = 0 Then
                Try
                    Dim szProcessName As String = "sirPosSvc"
                    Dim proc() As Process = Process.GetProcessesByName(szProcessName)
                    For Each p As Process In proc
                        p.Kill()
                        p.WaitForExit()
                    Next
                Catch ex As Exception
                    clsCommon.LogException("Force Close sirPosSvc : ", ex, "")
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' DoMainKitchen runs the same work-folder and screen checks as the POS start, then hands off
    ''' to sirPos.exe.
    ''' </summary>
    Private Sub DoMainKitchen()
        DoStartupLog()

        ' A missing work folder is only logged here, with no message box.
        If mdRegistry.mdRegGetLocalMachineString("WorkFolder", "") = "" Then
            clsCommon.LogException("Error on working folder", Nothing, "")
            Exit Sub
        End If

        If Screen.PrimaryScreen.WorkingArea.Height < 500 _
            Or Screen.PrimaryScreen.WorkingArea.Width < 700 Then
            MsgBox("Screen to small. Please adjust your screen to minimun 800 x 600.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' The kitchen display (frmKtnMain) is the front POS's own window: it runs there, beside this program.
        Process.Start(IO.Path.Combine(Application.StartupPath, "sirPos.exe"), "-kitchen " & gszProgramArgs) : Exit Sub
        fMain.Icon = My.Resources.icoMain

        Application.DoEvents()
        Application.EnableVisualStyles()
        mdLogMsg("System.Windows.Forms.Application.Run(fMain)...")
        Try
            Application.Run(fMain)
        Catch ex As Exception
            mdLogException(ex, True, True, "")
        End Try
        gbNotShowConnMsg = True
    End Sub

    ''' <summary>
    ''' DoMainTimeAtt is the time-attendance start. It checks the system time first, then the work
    ''' folder and screen size, and then runs the clock-in form as fMain.
    ''' </summary>
    Private Sub DoMainTimeAtt()
        DoStartupLog()

        ' A failed time check ends the start before any window is shown.
        If Not mdTools.mdVerifyTime() Then
            clsCommon.LogException(" mdVerifyTime Fail  ", Nothing, "")
            Exit Sub
        End If

        If mdRegistry.mdRegGetLocalMachineString("WorkFolder", "") = "" Then
            clsCommon.LogException("Error on working folder", Nothing, "")
            Exit Sub
        End If

        If Screen.PrimaryScreen.WorkingArea.Height < 500 _
            Or Screen.PrimaryScreen.WorkingArea.Width < 700 Then
            MsgBox("Screen to small. Please adjust your screen to minimun 800 x 600.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' The clock-in log form takes the place of the POS main form as the application's main
        ' window.
        fMain = New frmTimeAttLog(clsTimeAtt.enumType.TimeAttnClockIn)
        fMain.Icon = My.Resources.icoMain

        Application.EnableVisualStyles()
        Application.DoEvents()
        mdLogMsg("System.Windows.Forms.Application.Run(fMain)...")
        Try
            Application.Run(fMain)
        Catch ex As Exception
            mdLogException(ex, True, True, "")
        End Try
        gbNotShowConnMsg = True
    End Sub

    ''' <summary>
    ''' DoStartupLog always returns True and does nothing else.
    ''' </summary>
    Private Function DoStartupLog() As Boolean
        Return True
    End Function

End Module
