Imports System.IO
Imports System.Reflection

' The rules of the service's DoStart: which work each branch, machine and program mode turns on, read
' from the database (TCompany, TCommon) as the service reads it.
<Collection("SQL Server")>
Public Class ServiceTests
    Implements IDisposable

    Private Shared s_bCreated As Boolean
    Private ReadOnly _oSql As SqlServerFixture
    Private ReadOnly _oSvc As New SirPosService

    Public Sub New(ByVal oSql As SqlServerFixture)
        _oSql = oSql
        oSql.SetMachineSetting("Server", "127.0.0.1," & oSql.Port)
        ' One database for these tests: each sets the rows it reads.
        If Not s_bCreated Then oSql.CreateDatabase("svctest")
        s_bCreated = True
        gszDBName = "svctest"
        ' What DoInit makes, without the 1 s monitor that would call DoStart by itself.
        SetField("OrderSignal", New clsClientSignalRManager)
        SetField("tmSync", New Timers.Timer(180000))
        SetField("tmProcess", New Timers.Timer(1000))
    End Sub

    Private Sub SetField(ByVal szName As String, ByVal oValue As Object)
        GetType(SirPosService).GetField(szName, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(_oSvc, oValue)
    End Sub

    Private Function GetField(ByVal szName As String) As Object
        Return GetType(SirPosService).GetField(szName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(_oSvc)
    End Function

    Private Function CallPrivate(ByVal szName As String) As Object
        Return GetType(SirPosService).GetMethod(szName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(_oSvc, Nothing)
    End Function

    Private Sub Exec(ByVal szSQL As String)
        Using db As New clsSQLConn(mdGetSQLConnectString(False))
            db.ExecString(szSQL)
        End Using
    End Sub

    ' host: the server setting's machine; "127.1" reaches the stand-in too but is not a name that
    ' IsServer takes for this machine, so the service runs as on a client.
    <Theory>
    <InlineData(9999, 0, "M1", "127.0.0.1", False, False, False)>
    <InlineData(1, 0, "M1", "127.0.0.1", True, True, True)>
    <InlineData(1, 0, "", "127.0.0.1", True, True, False)>
    <InlineData(1, 1, "M1", "127.0.0.1", True, False, False)>
    <InlineData(1, 0, "M1", "127.1", True, False, False)>
    Public Sub DoStartTurnsOnTheWorkOfBranchMachineAndMode(ByVal nBchid As Integer, ByVal nCmpid As Integer, ByVal szMcht As String, ByVal szHost As String,
                                                           ByVal bSignal As Boolean, ByVal bBackup As Boolean, ByVal bSyncUpload As Boolean)
        Exec($"UPDATE TCompany SET bchid={nBchid}, cmpid={nCmpid}, cmpMchtId=N'{szMcht}'")
        _oSql.SetMachineSetting("Server", szHost & "," & _oSql.Port)
        Assert.True(CBool(CallPrivate("CheckSQLConn")))

        CallPrivate("DoStart")

        Assert.True(CBool(GetField("_bInit")))
        Assert.Equal(nBchid, gnBchid)
        Assert.Equal(bSignal, CBool(GetField("_bNeedSignal")))
        Assert.Equal(bBackup, CBool(GetField("_bNeedBackup")))
        Assert.Equal(bSyncUpload, CBool(GetField("_bNeedSync")))
        Assert.Equal(bSyncUpload, CBool(GetField("_bNeedUpload")))
        Assert.Equal(bBackup, CType(GetField("tmSync"), Timers.Timer).Enabled)
    End Sub

    <Fact>
    Public Sub SyncIntervalIsTheBranchsComid204InMinutes()
        Exec("UPDATE TCompany SET bchid=0")
        CallPrivate("DoStart")
        Exec("UPDATE TCommon SET comInt32=10 WHERE comid=" & CInt(enumTCommon.AutoSyncInterval) & " AND bchid=0")
        Assert.Equal(600000, CInt(CallPrivate("GetSyncInterval")))
        Exec("UPDATE TCommon SET comInt32=0 WHERE comid=" & CInt(enumTCommon.AutoSyncInterval) & " AND bchid=0")
        Assert.Equal(0, CInt(CallPrivate("GetSyncInterval")))
        Exec("DELETE FROM TCommon WHERE comid=" & CInt(enumTCommon.AutoSyncInterval))
        Assert.Equal(300000, CInt(CallPrivate("GetSyncInterval")))
    End Sub

    <Fact>
    Public Sub DoStopEndsTheWork()
        Exec("UPDATE TCompany SET bchid=1, cmpid=0, cmpMchtId=N'M1'")
        CallPrivate("DoStart")
        CallPrivate("DoStop")
        Assert.False(CBool(GetField("_bInit")))
        Assert.False(CBool(GetField("_bNeedSignal")) OrElse CBool(GetField("_bNeedBackup")) OrElse CBool(GetField("_bNeedSync")))
        Assert.False(CType(GetField("tmSync"), Timers.Timer).Enabled)
    End Sub

    ' The service's link to the order hub (the hub stand-in on a port of its own, telling its clients
    ' to give up reconnecting after 3 s): the hub is down when the service starts, then up; then away
    ' for longer than those 3 s and back. The service joins it both times.
    <Fact>
    Public Sub OrderHubIsJoinedOnceUpAndAgainAfterBeingAway()
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim nPort As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        _oSql.SetMachineSetting("SignalRURL", $"http://127.0.0.1:{nPort}/")
        Dim szHub As String = Path.Combine(GetType(ServiceTests).Assembly.GetCustomAttributes(GetType(AssemblyMetadataAttribute), False).
            Cast(Of AssemblyMetadataAttribute).First(Function(a) a.Key = "RepoRoot").Value, "stubs", "signalrhub")
        Process.Start("dotnet", $"build ""{szHub}"" -nologo -v q").WaitForExit()
        Dim hub = Function() Process.Start(New ProcessStartInfo("dotnet", $"""{szHub}/bin/Debug/net10.0/signalrhub.dll"" --port {nPort} --disconnect 3") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' True once the service connects to hub p (within 20 s).
        Dim joined = Function(p As Process) As Boolean
                         Dim tJoin = Task.Run(Function()
                                                  Do
                                                      Dim sz As String = p.StandardOutput.ReadLine()
                                                      If sz Is Nothing OrElse sz.StartsWith("connect ") Then Return sz IsNot Nothing
                                                  Loop
                                              End Function)
                         Return tJoin.Wait(20000) AndAlso tJoin.Result
                     End Function
        Exec("UPDATE TCompany SET bchid=1, cmpid=0, cmpMchtId=N''")
        CallPrivate("DoStart")
        For Each nAway As Integer In {2000, 8000}
            Threading.Thread.Sleep(nAway)
            Dim p As Process = hub()
            Try
                Assert.True(joined(p))
                Threading.Thread.Sleep(2000)
            Finally
                p.Kill()
                p.WaitForExit()
            End Try
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CallPrivate("DoStop")
        _oSvc.Dispose()
    End Sub
End Class
