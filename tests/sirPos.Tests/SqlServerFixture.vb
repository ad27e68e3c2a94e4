Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Microsoft.Win32

' Starts the SQL Server stand-in (stubs/sqlserver) on a free port for the tests of the "SQL Server"
' collection and creates their databases with the product's creation script. The registry that the
' code reads its settings from (Mono keeps it in files) is the test run's own, pointed at the stand-in.
Public Class SqlServerFixture
    Implements IDisposable

    Public ReadOnly Port As Integer
    Public ReadOnly _szRoot As String
    Private ReadOnly _szTmp As String = Path.Combine(Path.GetTempPath(), "sirPosTests-" & Process.GetCurrentProcess().Id)
    Private ReadOnly _oServer As Process

    Public Sub New()
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(_szTmp, "registry"))
        ' The checkout that the tests were built from (the project file names it).
        _szRoot = GetType(SqlServerFixture).Assembly.GetCustomAttributes(GetType(Reflection.AssemblyMetadataAttribute), False).
            Cast(Of Reflection.AssemblyMetadataAttribute).First(Function(a) a.Key = "RepoRoot").Value
        Dim szProj As String = Path.Combine(_szRoot, "stubs", "sqlserver")
        Using p As Process = Process.Start(New ProcessStartInfo("dotnet", $"build ""{szProj}"" -nologo -v q") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim szOut As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New Exception("The SQL Server stand-in did not build: " & szOut)
        End Using
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Dim szDll As String = Path.Combine(szProj, "bin", "Debug", "net10.0", "sqlserver.dll")
        _oServer = Process.Start(New ProcessStartInfo("dotnet", $"""{szDll}"" --port {Port} --data ""{Path.Combine(_szTmp, "data")}""") With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        Dim szLine As String
        Do
            szLine = _oServer.StandardOutput.ReadLine()
            If szLine Is Nothing Then Throw New Exception("The SQL Server stand-in did not start.")
        Loop Until szLine.Contains("listening")
        Task.Run(Sub() _oServer.StandardOutput.ReadToEnd())
        SetMachineSetting("Server", "127.0.0.1," & Port)
        SetMachineSetting("SaPassword", "sa")
        SetMachineSetting("WorkFolder", Path.Combine(_szTmp, "work"))
        ' Linux has no shared-memory connection to SQL Server: the server is reached over TCP, as for a cloud server.
        SetMachineSetting("IsCloud", "1")
    End Sub

    ''' <summary>A machine setting (HKEY_LOCAL_MACHINE\Software\sirPos) as the installer writes it.</summary>
    Public Sub SetMachineSetting(ByVal szName As String, ByVal szValue As String)
        ' Under the hive's lock, as mdRegistry reads it: in Mono's registry a thread that closes its key
        ' takes the values away from another thread's open key of the same path.
        SyncLock Registry.LocalMachine
            Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\sirPos")
                key.SetValue(szName, szValue)
            End Using
        End SyncLock
    End Sub

    ''' <summary>Creates the database with the creation script and makes it the one the code uses.</summary>
    Public Sub CreateDatabase(ByVal szName As String)
        Dim szScript As String = File.ReadAllText(Path.Combine(_szRoot, "003_cyraDex", "src", "My", "Resources", "NewDatabase.sql"))
        Using cn As New SqlConnection($"Data Source=127.0.0.1,{Port};Initial Catalog=master;User ID=sa;Password=sa")
            cn.Open()
            Using cmd As New SqlCommand(String.Format(szScript, szName), cn) With {.CommandTimeout = 300}
                cmd.ExecuteNonQuery()
            End Using
        End Using
        gszDBName = szName
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not _oServer.HasExited Then _oServer.Kill()
        _oServer.WaitForExit()
        Try
            Directory.Delete(_szTmp, True)
        Catch
        End Try
    End Sub
End Class

<CollectionDefinition("SQL Server")>
Public Class SqlServerCollection
    Implements ICollectionFixture(Of SqlServerFixture)
End Class
