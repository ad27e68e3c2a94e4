Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports lorlaVia
Imports sirPosSvc
Imports cyraDex

' The front POS's start: the login (password, the back office's user id) up to the licence check,
' which refuses here and so keeps the sales screens closed; the sales screen that the start-up
' type picks, opened as the login opens it after the check; and the start modes that run without
' the sales screens: backup and restore from the command line, the kitchen display and the time
' clock.
<Collection("SQL Server")>
Public Class FrontPosStartTests
    Implements IDisposable

    Private Shared s_bCreated As Boolean
    Private ReadOnly _oSql As SqlServerFixture

    Public Sub New(ByVal oSql As SqlServerFixture)
        _oSql = oSql
        oSql.SetMachineSetting("Server", "127.0.0.1," & oSql.Port)
        If Not s_bCreated Then oSql.CreateDatabase("starttest")
        s_bCreated = True
        gszDBName = "starttest"
        glUsrName = ""
    End Sub

    Private Shared Sub Exec(ByVal szSQL As String)
        Using db As New clsSQLConn(mdGetSQLConnectString(False))
            db.ExecString(szSQL)
        End Using
    End Sub

    Private Shared Function V(ByVal szSQL As String) As Object
        Dim dt As New DataTable
        Assert.True(mdSqlComm.mdSQLFillData(szSQL, dt, False, Nothing))
        Return dt.Rows(0)(0)
    End Function

    ''' <summary>The login screen of a POS of start-up type nType, shown as DoMainOrder shows it.</summary>
    Private Shared Function ShowLogin(ByVal nType As enumStartUpType, ByVal m As ModalAnswerer) As frmOrder_Login
        Exec("UPDATE TCommon SET comInt32=" & CInt(nType) & " WHERE comid=43")
        cyraDex.clsPkgCtrl.SetModuleStartupType()
        Dim fLogin As New frmOrder_Login
        fMain = fLogin
        fLogin.Show()
        Pump(Function() fLogin.Visible)
        Return fLogin
    End Function

    ''' <summary>Lets the screen's timers and messages run until bDone (at most 10 s).</summary>
    Private Shared Sub Pump(ByVal bDone As Func(Of Boolean))
        Dim dtEnd As Date = Now.AddSeconds(10)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop Until bDone() OrElse Now > dtEnd
    End Sub

    <Fact>
    Public Sub PasswordLogsInButTheUnregisteredCopyKeepsTheSalesScreenShut()
        Using m As New ModalAnswerer
            Dim fLogin = ShowLogin(enumStartUpType.POS_Retail, m)
            fLogin.btFormOrder.PerformClick()
            fLogin.txtPw.Text = "8888"
            fLogin.btOK.PerformClick()
            Pump(Function() m.Seen.Count > 0)
            Assert.Equal("Admin", glUsrName)
            Assert.Contains(m.Seen, Function(s) s.StartsWith("dlgMsgBox") AndAlso s.Contains("not registered"))
            Assert.False(lorlaVia.mdMain._fOrder_Main.Visible)
            Assert.True(fLogin.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        Using m As New ModalAnswerer
            Dim fLogin = ShowLogin(enumStartUpType.POS_Retail, m)
            fLogin.txtPw.Text = "1234"
            fLogin.btOK.PerformClick()
            Assert.Equal("", glUsrName)
            Assert.True(fLogin.lbError.Visible)
            Assert.Equal("", fLogin.txtPw.Text)
        End Using
    End Sub

    <Fact>
    Public Sub BackOfficeUserIdLogsInWithoutPasswordUpToTheLicenceCheck()
        Using m As New ModalAnswerer
            gszInitUsrid = "1"
            Dim fLogin = ShowLogin(enumStartUpType.POS_Retail, m)
            Pump(Function() m.Seen.Count > 0)
            Assert.Equal("Admin", glUsrName)
            Assert.Contains(m.Seen, Function(s) s.Contains("not registered"))
            Assert.Equal("", gszInitUsrid)
        End Using
    End Sub

    <Fact>
    Public Sub LoginReportsAReceiptPrinterThatIsNotInstalled()
        Dim nModules As Integer = CInt(V("SELECT comInt32 FROM TCommon WHERE comid=53"))
        ' The printer monitor of the package that has it, watching a printer this machine lacks.
        Exec("INSERT INTO TPntInfo(bchid,piDevName,piPCName,piType,piCCType) VALUES(0,N'NOSUCHPRINTER',N'" & Environment.MachineName & "',1,0); UPDATE TCommon SET comInt32=" & CInt(enumModuleType.PkgOfflinePro) & " WHERE comid=53")
        Try
            Using m As New ModalAnswerer
                ShowLogin(enumStartUpType.POS_Retail, m)
                Pump(Function() m.Seen.Count > 0)
                Assert.Contains(m.Seen, Function(s) s.StartsWith("dlgMsgBox") AndAlso s.Contains("""NOSUCHPRINTER"" is not available"))
            End Using
        Finally
            Exec("DELETE FROM TPntInfo WHERE piDevName=N'NOSUCHPRINTER'; UPDATE TCommon SET comInt32=" & nModules & " WHERE comid=53")
        End Try
    End Sub

    <Fact>
    Public Sub LoginRescalesTheMenuItemRowsOfItsOwnBranchAlone()
        ' Item rows still at their old height (TCommon 38 at 80, not yet rescaled) under 3 category
        ' rows (TCommon 36), in this branch and in a second branch (9999) of the same database.
        Dim nCatRows As Integer = CInt(V("SELECT comInt32 FROM TCommon WHERE comid=" & CInt(enumTCommon.MenuCatRowNum) & " AND bchid=0"))
        Dim nRowHeight As Integer = CInt(V("SELECT comInt32 FROM TCommon WHERE comid=" & CInt(enumTCommon.MenuRowHeight) & " AND bchid=0"))
        Exec("UPDATE TCommon SET comInt32=80, comDateTime=NULL WHERE comid=" & CInt(enumTCommon.MenuRowHeight) & " AND bchid=0; UPDATE TCommon SET comInt32=3 WHERE comid=" & CInt(enumTCommon.MenuCatRowNum) & " AND bchid=0; " &
             "INSERT INTO TCommon(comid,bchid,comInt32) VALUES(" & CInt(enumTCommon.MenuCatRowNum) & ",9999,2),(" & CInt(enumTCommon.MenuRowHeight) & ",9999,80)")
        Try
            Using m As New ModalAnswerer
                ShowLogin(enumStartUpType.POS_Retail, m)
            End Using
            ' this branch's rows at half the height, twice as many; the other branch's left as they were
            Assert.Equal("6 40", CStr(V("SELECT CAST(cCatRows.comInt32 AS nvarchar(9)) + ' ' + CAST(cRowHeight.comInt32 AS nvarchar(9)) FROM TCommon cCatRows, TCommon cRowHeight WHERE cCatRows.comid=" & CInt(enumTCommon.MenuCatRowNum) & " AND cCatRows.bchid=0 AND cRowHeight.comid=" & CInt(enumTCommon.MenuRowHeight) & " AND cRowHeight.bchid=0")))
            Assert.Equal("2 80 1", CStr(V("SELECT CAST(cCatRows.comInt32 AS nvarchar(9)) + ' ' + CAST(cRowHeight.comInt32 AS nvarchar(9)) + ' ' + CAST(CASE WHEN cRowHeight.comDateTime IS NULL THEN 1 ELSE 0 END AS nvarchar(9)) FROM TCommon cCatRows, TCommon cRowHeight WHERE cCatRows.comid=" & CInt(enumTCommon.MenuCatRowNum) & " AND cCatRows.bchid=9999 AND cRowHeight.comid=" & CInt(enumTCommon.MenuRowHeight) & " AND cRowHeight.bchid=9999")))
        Finally
            Exec("DELETE FROM TCommon WHERE comid IN (" & CInt(enumTCommon.MenuCatRowNum) & "," & CInt(enumTCommon.MenuRowHeight) & ") AND bchid=9999; UPDATE TCommon SET comInt32=" & nCatRows & " WHERE comid=" & CInt(enumTCommon.MenuCatRowNum) & " AND bchid=0; UPDATE TCommon SET comInt32=" & nRowHeight & ", comDateTime=GETDATE() WHERE comid=" & CInt(enumTCommon.MenuRowHeight) & " AND bchid=0")
        End Try
    End Sub

    <Theory>
    <InlineData(enumStartUpType.POS_Retail, "frmOrder_Main_1")>
    <InlineData(enumStartUpType.POS_RetailBarcode, "frmMainRetail")>
    <InlineData(enumStartUpType.POS_RetailTouchScreen, "frmMainRetailTouch")>
    Public Sub StartUpTypeGivesItsSalesScreen(ByVal nType As enumStartUpType, ByVal szForm As String)
        Using m As New ModalAnswerer
            Dim fLogin = ShowLogin(nType, m)
            fLogin.txtPw.Text = "8888"
            fLogin.btOK.PerformClick()
            Pump(Function() m.Seen.Count > 0)
            GetType(frmOrder_Login).GetMethod("DoOrder", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fLogin, Nothing)
            Application.DoEvents()
        End Using
        Dim lstShown = New Form() {lorlaVia.mdMain._fOrder_Main, lorlaVia.mdMain._fOrder_Retail, lorlaVia.mdMain._fOrder_RtlTouch}.Where(Function(f) f IsNot Nothing AndAlso f.Visible).Select(Function(f) f.GetType().Name).ToList()
        Assert.Equal({szForm}, lstShown)
    End Sub

    ''' <summary>sirPos.exe run with args (the test's settings and display; szTmp: its temporary folder), its exit code.</summary>
    Private Shared Function RunPos(ByVal szArgs As String, Optional ByVal szTmp As String = Nothing) As Integer
        Dim szExe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sirPos.exe")
        Dim psi As New ProcessStartInfo("mono", """" & szExe & """ " & szArgs) With {.UseShellExecute = False}
        If szTmp IsNot Nothing Then psi.EnvironmentVariables("TMPDIR") = szTmp
        Using p As Process = Process.Start(psi)
            Assert.True(p.WaitForExit(120000))
            Return p.ExitCode
        End Using
    End Function

    <Fact>
    Public Sub CommandLineBackupAndRestoreBringTheDataBack()
        Dim szDir As String = Path.Combine(Path.GetTempPath(), "sirPosTests-bak-" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(szDir)
        Exec("DELETE FROM TItmType; INSERT INTO TItmType(itmtypeid,bchid,itmtypeName) VALUES(7,0,N'KEPT')")

        ' -runbackup -folder "folder|database" as the back office's DoBackup starts it.
        Assert.Equal(0, RunPos("-runbackup -folder """ & szDir & "/|starttest"""))
        Dim szBak As String = Directory.GetFiles(szDir, "*.rbak").Single()

        Exec("DELETE FROM TItmType")
        _oSql.SetMachineSetting("BypassRestore", "1")
        ' The service running (its lock file in the test's folder): the restore stops it and starts it again.
        Dim szLock As String = Path.Combine(szDir, "sirPosSvc.exe.lock")
        Dim nOld As Integer = StartSvc(szLock), nNew As Integer = 0
        Try
            ' -runrestore -folder "backup file|database" as StartupRestore starts it.
            Assert.Equal(0, RunPos("-runrestore -folder """ & szBak & "|starttest""", szDir))
            nNew = SvcPid(szLock, nOld)
        Finally
            KillSvc(nOld, nNew)
        End Try
        Assert.True(nNew > 0, "the service was not started again")
        _oSql.SetMachineSetting("BypassRestore", "0")
        ' The restore put a new database in place: this process's pooled connections were to the old one.
        Data.SqlClient.SqlConnection.ClearAllPools()
        Assert.Equal("KEPT", CStr(V("SELECT itmtypeName FROM TItmType WHERE itmtypeid=7")))
        Directory.Delete(szDir, True)
    End Sub

    ''' <summary>sirPos.exe started with args (the test's settings and display; szTmp: its temporary folder; sbOut: what it and the programs it starts write out).</summary>
    Private Shared Function StartPos(ByVal szArgs As String, Optional ByVal szTmp As String = Nothing, Optional ByVal sbOut As Text.StringBuilder = Nothing) As Process
        Dim szExe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sirPos.exe")
        Dim psi As New ProcessStartInfo("mono", """" & szExe & """ " & szArgs) With {.UseShellExecute = False, .RedirectStandardOutput = sbOut IsNot Nothing}
        If szTmp IsNot Nothing Then psi.EnvironmentVariables("TMPDIR") = szTmp
        Dim p As Process = Process.Start(psi)
        If sbOut IsNot Nothing Then
            AddHandler p.OutputDataReceived, Sub(o, e)
                                                 SyncLock sbOut
                                                     sbOut.AppendLine(e.Data)
                                                 End SyncLock
                                             End Sub
            p.BeginOutputReadLine()
        End If
        Return p
    End Function

    ''' <summary>The processes that p started (their parent, in /proc/pid/stat, is p).</summary>
    Private Shared Function Children(ByVal p As Process) As List(Of Process)
        Return Process.GetProcesses().Where(Function(c)
                                                Try
                                                    Dim sz As String = File.ReadAllText("/proc/" & c.Id & "/stat")
                                                    Return sz.Substring(sz.LastIndexOf(")"c) + 2).Split(" "c)(1) = CStr(p.Id)
                                                Catch
                                                    Return False
                                                End Try
                                            End Function).ToList()
    End Function

    <Fact>
    Public Sub ASecondCopyEndsAtOnceWhileTheFirstRuns()
        ' The first copy waits at the time clock's choice of in or out.
        Using p As Process = StartPos("-dbname:starttest -timeatt")
            Try
                Threading.Thread.Sleep(5000)
                Assert.False(p.HasExited)
                Using p2 As Process = StartPos("-dbname:starttest -timeatt")
                    Assert.True(p2.WaitForExit(10000), "the second copy runs")
                End Using
            Finally
                p.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RestoreModeRelaunchesTheProgramIntoItsRestore()
        _oSql.SetMachineSetting("BypassRestore", "1")
        ' -restore starts the program again as -runrestore and waits for it: its restore asks for
        ' the backup file, which nobody chooses here; that program is ended, and -restore with it.
        Dim sbOut As New Text.StringBuilder
        Dim p As Process = StartPos("-restore", sbOut:=sbOut)
        Dim lstRun As New List(Of Process)
        Try
            Dim dtEnd As Date = Now.AddSeconds(30)
            Do Until lstRun.Count > 0 OrElse p.HasExited OrElse Now > dtEnd
                Threading.Thread.Sleep(200)
                lstRun = Children(p)
            Loop
            Assert.Single(lstRun)
            Assert.Matches("sirPos\.exe\s+-runrestore\s*$", File.ReadAllText("/proc/" & lstRun(0).Id & "/cmdline").Replace(ChrW(0), " "))
            ' Open at its question: Mono writes out where each of its threads is (SIGQUIT).
            Dim szAt As String = ""
            dtEnd = Now.AddSeconds(30)
            Do Until szAt.Contains("CommonDialog.ShowDialog") OrElse Now > dtEnd
                Threading.Thread.Sleep(1000)
                Process.Start("kill", "-QUIT " & lstRun(0).Id).WaitForExit()
                Threading.Thread.Sleep(500)
                SyncLock sbOut
                    szAt = sbOut.ToString()
                End SyncLock
            Loop
            Assert.Matches("(?s)CommonDialog\.ShowDialog.*clsSQLBackupRestore\.Restore.*mdMain\.Main", szAt)
            Assert.False(p.HasExited)
            lstRun(0).Kill()
            Assert.True(p.WaitForExit(30000))
        Finally
            For Each x As Process In lstRun.Append(p)
                If Not x.HasExited Then x.Kill()
                x.Dispose()
            Next
            _oSql.SetMachineSetting("BypassRestore", "0")
        End Try
    End Sub

    <Fact>
    Public Sub RestartSvcModeStopsTheServiceAndStartsItAgain()
        ' The service's lock file (its pid) in a folder of this test's own.
        Dim szTmp As String = Path.Combine(Path.GetTempPath(), "sirPosTests-svc-" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(szTmp)
        Dim szLock As String = Path.Combine(szTmp, "sirPosSvc.exe.lock")
        Dim nOld As Integer = StartSvc(szLock)
        Dim nNew As Integer = 0
        Try
            Assert.True(nOld > 0, "no service")
            ' The mode ends at its message ("Service restart completed"), which nobody answers here.
            Using p As Process = StartPos("-restartsvc", szTmp)
                nNew = SvcPid(szLock, nOld)
                p.Kill()
                p.WaitForExit()
            End Using
            ' The old service took its lock file away as it stopped; the new one holds it.
            Assert.True(nNew > 0 AndAlso nNew <> nOld, "the service was not started again")
            Assert.False(Process.GetProcessById(nNew).HasExited)
        Finally
            KillSvc(nOld, nNew)
            Directory.Delete(szTmp, True)
        End Try
    End Sub

    ''' <summary>Starts the service as the machine starts it, its lock file (its pid) szLock; its pid.</summary>
    Private Shared Function StartSvc(ByVal szLock As String) As Integer
        Dim szDir As String = AppDomain.CurrentDomain.BaseDirectory
        Process.Start("mono-service", "-l:""" & szLock & """ -d:""" & szDir & """ """ & Path.Combine(szDir, "sirPosSvc.exe") & """").WaitForExit()
        Return SvcPid(szLock, 0)
    End Function

    ''' <summary>The pid in the service's lock file szLock once it is one other than nNot (0 after 30 s).</summary>
    Private Shared Function SvcPid(ByVal szLock As String, ByVal nNot As Integer) As Integer
        Dim dtEnd As Date = Now.AddSeconds(30), n As Integer = 0
        Do Until (n > 0 AndAlso n <> nNot) OrElse Now > dtEnd
            Threading.Thread.Sleep(200)
            If File.Exists(szLock) Then Integer.TryParse(File.ReadAllText(szLock).Trim, n)
        Loop
        Return n
    End Function

    Private Shared Sub KillSvc(ByVal ParamArray aPid() As Integer)
        For Each n As Integer In aPid
            If n > 0 AndAlso Process.GetProcesses().Any(Function(x) x.Id = n) Then Process.GetProcessById(n).Kill()
        Next
    End Sub

    <Fact>
    Public Sub KitchenDisplayListsTheSentLinesUntilTheCookMarksThemDone()
        Exec("DELETE FROM TOdrHdr; DELETE FROM TOdrDtl; " &
             "INSERT INTO TOdrHdr(odrhdrid,bchid,cstid,odrhdrOrderNo,odrhdrFinish,odrhdrTime) VALUES(1,0,1,N'9',0,GETDATE()),(2,0,1,N'10',0,GETDATE()); " &
             "INSERT INTO TOdrDtl(odrdtlid,odrhdrid,bchid,ktnid,pnthdrid,odrdtlDesp1,odrdtlQty,odrdtlCreateTime,odrdtlKtnPrepared) VALUES" &
             "(1,1,0,1,1,N'NOODLE',2,GETDATE(),0),(2,1,0,1,0,N'NOT SENT',1,GETDATE(),0),(3,2,0,1,2,N'SOUP',1,GETDATE(),0)")
        ' As -kitchen starts it.
        Dim f As New frmKtnMain
        f.Show()
        Application.DoEvents()
        Assert.Equal(2, f.dgLV.Rows.Count)
        ' The cook picks table 9 from the open tables.
        Dim lstTables As New List(Of String)
        Dim nInk As Integer = 0
        Using m As New ModalAnswerer
            m.Answer = Function(d)
                           Dim dSel = TryCast(d, dlgPCKtnSelTbl)
                           If dSel Is Nothing Then Return DialogResult.Cancel
                           ' The rows as drawn: the dark pixels of their text inside the first row.
                           Using bmp As New Drawing.Bitmap(dSel.dgLV.Width, dSel.dgLV.Height)
                               dSel.dgLV.DrawToBitmap(bmp, New Drawing.Rectangle(0, 0, bmp.Width, bmp.Height))
                               Dim rc As Drawing.Rectangle = dSel.dgLV.GetRowDisplayRectangle(0, True)
                               nInk = (From px In Enumerable.Range(rc.Left + 2, rc.Width - 4) From py In Enumerable.Range(rc.Top + 2, rc.Height - 4) Where bmp.GetPixel(px, py).GetBrightness() < 0.3).Count()
                           End Using
                           For Each row As DataGridViewRow In dSel.dgLV.Rows
                               lstTables.Add(CStr(row.Cells("Table").Value) & " " & CStr(row.Cells("Qty").Value))
                               row.Selected = (CStr(row.Cells("Table").Value) = "9")
                           Next
                           dSel.btOK.PerformClick()
                           Return DialogResult.OK
                       End Function
            f.btTable.PerformClick()
        End Using
        Assert.Equal({"9 1 / 1 / 0", "10 1 / 1 / 0"}, lstTables)
        Assert.True(nInk > 20, "the table list's rows are drawn blank " & nInk)
        Assert.Equal(1, f.dgLV.Rows.Count)
        Assert.Contains("NOODLE", CStr(f.dgLV.Rows(0).Cells("Item").Value))
        f.dgLV.Rows(0).Selected = True
        f.btDone.PerformClick()
        Assert.Equal(1, CInt(V("SELECT odrdtlKtnPrepared FROM TOdrDtl WHERE odrdtlid=1")))
        Assert.Equal(0, f.dgLV.Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub ClockInIsLoggedAndItsNamesStayApartFromTheCashierNames()
        Exec("DELETE FROM TTmAttLog; DELETE FROM TChrTrn")
        glUsrName = "Admin"
        ' The cash drawer's first row names this machine and the user, then the clock-in names its own.
        Assert.True(New clsChrCtrl().SaveOpen(Nothing, 50D, "", Nothing, enumChrType.TypeOpen, "", ""))
        ' As -timeatt opens it for clock-in; the password typed and Enter pressed.
        Dim f As New frmTimeAttLog(clsTimeAtt.enumType.TimeAttnClockIn, clsTimeAtt.enumLvlType.Non, 0)
        f.Show()
        Application.DoEvents()
        f.txtPsw.Text = "8888"
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.txtPsw, {New KeyEventArgs(Keys.Enter)})
        Application.DoEvents()
        Assert.Equal(1, CInt(V("SELECT COUNT(*) FROM TTmAttLog WHERE tmattLogType=" & CInt(enumTmAttLogType.TypeClockIn))))
        Assert.True(New clsChrCtrl().SaveOpen(Nothing, 10D, "", Nothing, enumChrType.TypeExpenses, "", ""))
        ' Each name has its own id: the cash rows read one machine each.
        Assert.Equal(0, CInt(V("SELECT COUNT(*) FROM (SELECT docnameid FROM TDocName GROUP BY bchid, docnameid HAVING COUNT(*)>1) AS d")))
        Assert.Equal(2, CInt(V("SELECT COUNT(*) FROM VChrTrn")))
        f.Close()
    End Sub

    ' Mono's runtime keeps the arguments that Environment.GetCommandLineArgs gives: the program's
    ' Main is run in this process as it is started with them.
    <DllImport("__Internal")>
    Private Shared Function mono_runtime_set_main_args(ByVal argc As Integer, <MarshalAs(UnmanagedType.LPArray, ArraySubType:=UnmanagedType.LPStr)> ByVal argv As String()) As Integer
    End Function

    ''' <summary>The front POS's Main run as "sirPos.exe szArgs" (arguments split at blanks).</summary>
    Private Shared Sub RunMain(ByVal szArgs As String)
        Dim lstOld As String() = Environment.GetCommandLineArgs()
        Dim lstArgs As String() = {Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sirPos.exe")}.Concat(szArgs.Split(" "c)).ToArray()
        mono_runtime_set_main_args(lstArgs.Length, lstArgs)
        Try
            lorlaVia.mdMain.Main()
        Finally
            mono_runtime_set_main_args(lstOld.Length, lstOld)
        End Try
    End Sub

    <Theory>
    <InlineData("-timeatthqmode", "True starttest 0 False")>
    <InlineData("-hqmode -timeatt", "True starttest 0 False")>
    <InlineData("-dbnamehq:hqdb -timeatt", "True hqdb 0 False")>
    <InlineData("-defaultplu -timeatt", "False starttest 1 False")>
    <InlineData("-defaultplu -defaultbarcode -timeatt", "False starttest 2 False")>
    <InlineData("-autotakeaway -timeatt", "False starttest 0 True")>
    Public Sub StartSwitchesSetTheirModeBeforeTheTimeClockOpens(ByVal szArgs As String, ByVal szMode As String)
        gbRunHQMode = False
        gbAutoTakeAway = False
        gbOrderDefault_NonPLUBarcode = 0
        Try
            Using m As New ModalAnswerer
                RunMain(szArgs)
                Assert.Equal(szMode, gbRunHQMode & " " & gszDBName & " " & gbOrderDefault_NonPLUBarcode & " " & gbAutoTakeAway)
                ' The clock's choice of in or out (cancelled here) opens on the database named; none on a database not there.
                Assert.Equal(Not szArgs.Contains("hqdb"), m.Seen.Any(Function(s) s.StartsWith("dlgTimeAttSel")))
            End Using
        Finally
            gbRunHQMode = False
            gbAutoTakeAway = False
            gbOrderDefault_NonPLUBarcode = 0
        End Try
    End Sub

    ''' <summary>sirPos.exe -timeatt: the clock's choice (in or out) and then the password typed in its window; the message it shows.</summary>
    Private Shared Function ClockMode(ByVal bIn As Boolean) As String
        ' The clock's own window runs as the program's main window: the password typed, Enter, then closed.
        Dim tm As New Timer With {.Interval = 100}
        Dim szMsg As String = ""
        AddHandler tm.Tick, Sub()
                                Dim f = lorlaVia.mdMain._fTimeAtt
                                If f Is Nothing OrElse Not f.Visible Then Exit Sub
                                tm.Stop()
                                f.txtPsw.Text = "8888"
                                GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.txtPsw, {New KeyEventArgs(Keys.Enter)})
                                szMsg = f.lbMsg.Text
                                f.Close()
                            End Sub
        Using m As New ModalAnswerer
            m.Answer = Function(d)
                           Dim dSel = TryCast(d, dlgTimeAttSel)
                           If dSel Is Nothing Then Return DialogResult.Cancel
                           tm.Start()
                           If bIn Then dSel.btClockIn.PerformClick() Else dSel.btClockOut.PerformClick()
                           Return DialogResult.OK
                       End Function
            RunMain("-timeatt")
        End Using
        tm.Dispose()
        lorlaVia.mdMain._fTimeAtt = Nothing
        Return szMsg
    End Function

    <Fact>
    Public Sub TimeClockModeClocksOutOnlyAfterAClockIn()
        Exec("DELETE FROM TTmAttLog")
        Assert.Equal("Error: Already Clock Out", ClockMode(False))
        Assert.Equal("Successful: Admin", ClockMode(True))
        Assert.Equal("Successful: Admin", ClockMode(False))
        Assert.Equal(1, CInt(V("SELECT COUNT(*) FROM TTmAttLog WHERE tmattLogType=" & CInt(enumTmAttLogType.TypeClockIn))))
        Assert.Equal(1, CInt(V("SELECT COUNT(*) FROM TTmAttLog WHERE tmattLogType=" & CInt(enumTmAttLogType.TypeClockOut))))
    End Sub

    <Fact>
    Public Sub NewDatabaseModeMakesTheDatabaseOfTheStartUpTypeChosen()
        Using m As New ModalAnswerer
            m.Answer = Function(d)
                           Dim dg = TryCast(d, cyraDex.dlgProgramModule)
                           If dg Is Nothing Then Return If(ModalAnswerer.IsMessageBox(d), DialogResult.OK, DialogResult.Cancel)
                           dg.BeginInvoke(Sub()
                                              dg.cbStartupType.SelectedIndex = 4
                                              dg.OK_Button.PerformClick()
                                          End Sub)
                           Return DialogResult.None
                       End Function
            RunMain("-dbname:newdbtest -newdb")
        End Using
        Using db As New clsSQLConn(mdGetMasterSQLConnectString())
            Assert.Equal(1, CInt(db.ExecuteScalar("SELECT COUNT(*) FROM master.dbo.sysdatabases WHERE name='newdbtest'")))
        End Using
        Assert.Equal(CInt(enumStartUpType.POS_RetailBarcode), CInt(V("SELECT comInt32 FROM TCommon WHERE comid=43")))
    End Sub

    <Fact>
    Public Sub BackupModeLeavesTheBackupInTheFolderGiven()
        Dim szDir As String = Path.Combine(Path.GetTempPath(), "sirPosTests-bakmode-" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(szDir)
        ' The back office's backup that it starts takes the machine's database.
        _oSql.SetMachineSetting("Database", "starttest")
        Try
            RunMain("-backup " & szDir & "/")
        Finally
            _oSql.SetMachineSetting("Database", "")
        End Try
        Assert.Single(Directory.GetFiles(szDir, "*.rbak"))
        Directory.Delete(szDir, True)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        gszInitUsrid = ""
        ' The program ends with its login; the screens of this test go with it (their timers too).
        If TypeOf fMain Is frmOrder_Login Then fMain.Close()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf f Is frmOrder_Main_1 Then CType(f, frmOrder_Main_1).RunExit()
            If TypeOf f Is frmOrder_Main_1 OrElse TypeOf f Is frmMainRetail OrElse TypeOf f Is frmMainRetailTouch Then f.Dispose()
        Next
        lorlaVia.mdMain._fOrder_Main = Nothing
        lorlaVia.mdMain._fOrder_Retail = Nothing
        lorlaVia.mdMain._fOrder_RtlTouch = Nothing
    End Sub
End Class
