Imports System.Data.SqlClient
Imports cyraDex

' The back office's start (mdMain.Main) as a user meets it on a machine whose database does not exist
' yet: the new-database offer, the product and package chosen in dlgProgramModule, the checks of
' DoMainOrder, the login with the administrator's password and the main window with its menu.
<Collection("SQL Server")>
Public Class BackOfficeStartTests

    Private Shared s_bModeDB As Boolean
    Private ReadOnly _oSql As SqlServerFixture

    Public Sub New(ByVal oSql As SqlServerFixture)
        _oSql = oSql
        oSql.SetMachineSetting("Server", "127.0.0.1," & oSql.Port)
        ' Other test runs of the program may be running on this machine.
        oSql.SetMachineSetting("RunMultipleProcess", "1")
    End Sub

    <Fact>
    Public Sub StartMakesTheMissingDatabaseThenLogsInToTheMainWindow()
        ' On exit the back office ends the service processes when no front POS runs: none may be ours to lose.
        Assert.Empty(Process.GetProcessesByName("sirPosSvc"))
        _oSql.SetMachineSetting("Database", "bostart")
        gszDBName = ""
        gszInitUsrid = ""
        gLoginType = enumLoginType.Non
        ' InitVal replaces it with the new database's currency symbol (empty).
        gszCurrencySymbol = "?"

        Dim lstMain As New List(Of String)
        Dim tmClose As New Timer With {.Interval = 200}
        AddHandler tmClose.Tick, Sub()
                                     If fMain Is Nothing OrElse Not fMain.Visible Then Exit Sub
                                     tmClose.Stop()
                                     Dim f As frmMain = CType(fMain, frmMain)
                                     lstMain.Add(f.MnMainUserAccounts.Enabled & " " & f.tmAlterRcp.Enabled & " [" & gszCurrencySymbol & "]")
                                     f.Close()
                                 End Sub
        tmClose.Start()
        Using m As New ModalAnswerer
            m.Answer = Function(f)
                           If TypeOf f Is dlgProgramModule Then
                               Dim dlg As dlgProgramModule = CType(f, dlgProgramModule)
                               dlg.cbStartupType.SelectedIndex = 0
                               dlg.cbPackage.SelectedIndex = 5
                               dlg.ckSST.Checked = True
                               dlg.OK_Button.PerformClick()
                               Return dlg.DialogResult
                           ElseIf TypeOf f Is dlgLogin Then
                               Dim dlg As dlgLogin = CType(f, dlgLogin)
                               dlg.txtPassword.Text = "8888"
                               dlg.btOK.PerformClick()
                               Return dlg.DialogResult
                           End If
                           Return DialogResult.Yes
                       End Function
            mdMain.Main()
            Assert.Equal({"MessageBoxForm", "dlgProgramModule", "MessageBoxForm", "dlgLogin"}, m.Seen.Select(Function(s) s.Split(":"c)(0)).ToArray())
        End Using
        tmClose.Dispose()

        Assert.Equal("1", glUsrid)
        Assert.Equal({"True True []"}, lstMain)
        Using cn As New SqlConnection(mdGetSQLConnectString())
            cn.Open()
            Using cmd As New SqlCommand("SELECT comInt32 FROM TCommon WHERE comid=53 AND bchid=0", cn)
                Assert.NotEqual(0, CInt(cmd.ExecuteScalar()) And CInt(enumModuleType.SST))
            End Using
        End Using
    End Sub

    ''' <summary>Runs the back office with a command line, as the service and the programs do, to its end.</summary>
    Private Function RunMode(ByVal szArgs As String, Optional ByVal szTmp As String = Nothing) As Process
        Dim szExe As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "sirPosBack.exe")
        Dim psi As New ProcessStartInfo("mono", $"""{szExe}"" {szArgs}") With {.UseShellExecute = False}
        ' The program's Windows paths, as its start command runs it (README).
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        ' The service's lock file is kept apart from any other run's.
        If szTmp IsNot Nothing Then psi.EnvironmentVariables("TMPDIR") = szTmp
        Return Process.Start(psi)
    End Function

    Private Sub UseModeDatabase()
        If Not s_bModeDB Then _oSql.CreateDatabase("bomode")
        s_bModeDB = True
        _oSql.SetMachineSetting("Database", "bomode")
        gszDBName = "bomode"
    End Sub

    Private Function CompanyName() As String
        Using cn As New SqlConnection(mdGetSQLConnectString())
            cn.Open()
            Using cmd As New SqlCommand("SELECT cmpActComName FROM TCompany", cn)
                Return CStr(cmd.ExecuteScalar())
            End Using
        End Using
    End Function

    Private Sub SetCompanyName(ByVal szName As String)
        Using cn As New SqlConnection(mdGetSQLConnectString())
            cn.Open()
            Using cmd As New SqlCommand("UPDATE TCompany SET cmpActComName=@n", cn)
                cmd.Parameters.AddWithValue("@n", szName)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub BackupModeWritesTheFileThatRunRestoreModeReadsBack()
        UseModeDatabase()
        _oSql.SetMachineSetting("BypassRestore", "1")
        Dim szDir As String = IO.Path.Combine(mdRegistry.mdRegGetLocalMachineString("WorkFolder", ""), "bk") & "/"
        SetCompanyName("BEFORE")
        ' -backup hands the work to its own -runbackup and waits for it.
        Using p As Process = RunMode($"-backup {szDir}")
            Assert.True(p.WaitForExit(60000))
        End Using
        Dim szFile As String = IO.Directory.GetFiles(szDir, "mPos_*.rbak").Single()
        SetCompanyName("AFTER")
        SqlConnection.ClearAllPools()
        Using p As Process = RunMode($"-runrestore -folder '{szFile}|bomode'", IO.Path.GetDirectoryName(szFile))
            Assert.True(p.WaitForExit(60000))
        End Using
        ' The restore starts the service when it ends (its lock file in the TMPDIR given): stopped here, so that it
        ' outlives neither this class nor the run.
        Dim szLock As String = IO.Path.Combine(IO.Path.GetDirectoryName(szFile), "sirPosSvc.exe.lock")
        If IO.File.Exists(szLock) Then Process.GetProcessById(CInt(IO.File.ReadAllText(szLock).Trim)).Kill()
        SqlConnection.ClearAllPools()
        Assert.Equal("BEFORE", CompanyName())
    End Sub

    <Fact>
    Public Sub AutoBackupModeBacksUpTheNamedDatabaseOnceIn20Hours()
        UseModeDatabase()
        Dim szDir As String = IO.Path.Combine(mdRegistry.mdRegGetLocalMachineString("WorkFolder", ""), "auto") & "/"
        _oSql.SetMachineSetting("AutoBackupFolder", szDir)
        For n As Integer = 1 To 2
            Using p As Process = RunMode("-dbname:bomode -autobackup")
                Assert.True(p.WaitForExit(60000))
            End Using
        Next
        Assert.Single(IO.Directory.GetFiles(szDir, "mPos_*.rbak"))
    End Sub

    ' The service's pass (-schedulebackup) backs up once Schedule Backup's hours have passed since the last backup.
    <Fact>
    Public Sub ScheduleBackupModeBacksUpWhenItsHoursHavePassed()
        UseModeDatabase()
        Dim szDir As String = IO.Path.Combine(mdRegistry.mdRegGetLocalMachineString("WorkFolder", ""), "schd") & "/"
        _oSql.SetMachineSetting("AutoBackupFolder", szDir)
        Using cn As New SqlConnection(mdGetSQLConnectString())
            cn.Open()
            Using cmd As New SqlCommand("UPDATE TCommon SET comInt32=2, comDateTime=DATEADD(hour,-3,GETDATE()) WHERE comid=" & CInt(enumTCommon.ScheduleBackup), cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Using p As Process = RunMode("-dbname:bomode -schedulebackup")
            Assert.True(p.WaitForExit(60000))
        End Using
        Assert.Single(IO.Directory.GetFiles(szDir, "mPos_*.rbak"))
    End Sub

    <Fact>
    Public Sub RestartSvcModeStartsTheService()
        UseModeDatabase()
        Dim szTmp As String = IO.Path.Combine(mdRegistry.mdRegGetLocalMachineString("WorkFolder", ""), "svctmp")
        IO.Directory.CreateDirectory(szTmp)
        Dim szLock As String = IO.Path.Combine(szTmp, "sirPosSvc.exe.lock")
        Dim nPid As Integer = 0
        ' The mode ends at its message ("Service restart completed"), which nobody answers here.
        Using p As Process = RunMode("-restartsvc", szTmp)
            Dim dtEnd As Date = Now.AddSeconds(30)
            Do Until nPid > 0 OrElse Now > dtEnd
                Threading.Thread.Sleep(200)
                If IO.File.Exists(szLock) Then Integer.TryParse(IO.File.ReadAllText(szLock).Trim, nPid)
            Loop
            p.Kill()
        End Using
        Assert.True(nPid > 0, "no service started")
        Using svc As Process = Process.GetProcessById(nPid)
            Assert.False(svc.HasExited)
            svc.Kill()
        End Using
    End Sub

    <Fact>
    Public Sub ExportXmlStoModeWritesTheLayoutsBesideTheProgram()
        UseModeDatabase()
        Using cn As New SqlConnection(mdGetSQLConnectString())
            cn.Open()
            Using cmd As New SqlCommand("DELETE FROM TXmlSto; INSERT INTO TXmlSto(xmlstoType,xmlstoVersion,xmlstoName,xmlstoData) VALUES(1,1,N'Shelf label',N'<x/>')", cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Using p As Process = RunMode("-exportxmlsto")
            Assert.True(p.WaitForExit(60000))
        End Using
        Dim szFile As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "XmlSto.xml")
        Assert.Contains("Shelf label", IO.File.ReadAllText(szFile))
    End Sub

    <Fact>
    Public Sub TimeAttModeClocksTheUserIn()
        UseModeDatabase()
        Dim szMsg As String = ""
        Dim tm As New Timer With {.Interval = 300}
        AddHandler tm.Tick, Sub()
                                Dim f As frmTimeAttLog = TryCast(fMain, frmTimeAttLog)
                                If f Is Nothing OrElse Not f.Visible Then Exit Sub
                                tm.Stop()
                                ' The password on the number pad, then its enter key.
                                For Each c As Char In "8888"
                                    f.CtlPadNum1.bt08.PerformClick()
                                Next
                                f.CtlPadNum1.btDot.PerformClick()
                                szMsg = f.lbMsg.Text
                                f.Close()
                            End Sub
        tm.Start()
        fMain = Nothing
        GetType(mdMain).GetMethod("DoMainTimeAtt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, Nothing)
        tm.Dispose()
        Assert.Equal("Successful: Admin", szMsg)
        Using cn As New SqlConnection(mdGetSQLConnectString())
            cn.Open()
            Using cmd As New SqlCommand("SELECT COUNT(*) FROM TTmAttLog WHERE tmattLogType=" & CInt(enumTmAttLogType.TypeClockIn), cn)
                Assert.Equal(1, CInt(cmd.ExecuteScalar()))
            End Using
        End Using
    End Sub

End Class
