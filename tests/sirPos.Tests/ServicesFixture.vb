Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates

' Starts the stand-ins for the outside services (stubs/websvc: HQ and member web services, e-order API,
' upload page, SMS hub, SMTP, FTP) on free ports with a data folder of their own, against the SQL Server
' stand-in of the "SQL Server" collection, and writes the machine settings that point the code at them,
' as the stand-in's README says. The pole display (stubs/devices on a socat pty pair) starts when a
' test asks for it. Dispose stops them all.
Public Class ServicesFixture
    Implements IDisposable

    Public Const QRCodeAESKey As String = "sirPos tests QR key"
    Public ReadOnly Data As String = Path.Combine(Path.GetTempPath(), "sirPosServices-" & Process.GetCurrentProcess().Id)
    Public HttpPort As Integer
    Public SmtpPort As Integer
    Private _szRoot As String
    Private _oSql As SqlServerFixture
    Private _szCertHash As String
    Private ReadOnly _lstProc As New List(Of Process)

    ''' <summary>Starts the web services once; each test class calls it with the collection's SQL stand-in.</summary>
    Public Sub Start(ByVal oSql As SqlServerFixture)
        If _oSql IsNot Nothing Then Exit Sub
        _oSql = oSql
        _szRoot = GetType(ServicesFixture).Assembly.GetCustomAttributes(GetType(Reflection.AssemblyMetadataAttribute), False).
            Cast(Of Reflection.AssemblyMetadataAttribute).First(Function(a) a.Key = "RepoRoot").Value
        HttpPort = FreePort()
        SmtpPort = FreePort()
        Dim nFtp As Integer = FreePort()
        Dim szDll As String = Build("websvc")
        ' tls1.cnf lets the SMTP port take the TLS 1.0 that Mono's SmtpClient asks for.
        StartProcess(szDll, $"--http {HttpPort} --smtp {SmtpPort} --ftp {nFtp} --data ""{Path.Combine(Data, "websvc")}"" " &
                     $"--sql ""Data Source=127.0.0.1,{oSql.Port};User ID=sa;Password=sa"" --qrkey ""{QRCodeAESKey}""",
                     "FTP on", "OPENSSL_CONF", Path.Combine(_szRoot, "stubs", "websvc", "tls1.cnf"))

        Dim szUrl As String = "http://127.0.0.1:" & HttpPort
        oSql.SetMachineSetting("HQWebSvcURL", szUrl & "/Service1.asmx")
        oSql.SetMachineSetting("MemberWebSvcURL", szUrl & "/Service1.asmx")
        oSql.SetMachineSetting("EOrderURL", szUrl)
        oSql.SetMachineSetting("PostchatURL", szUrl & "/api/message")
        oSql.SetMachineSetting("FiuuQRURL", szUrl & "/fiuu")
        oSql.SetMachineSetting("SMSApiURL", szUrl & "/sms")
        oSql.SetMachineSetting("SMSSQLServer", "127.0.0.1," & oSql.Port)
        oSql.SetMachineSetting("LogFtpUrl", $"ftp://user:pw@127.0.0.1:{nFtp}/")
        oSql.SetMachineSetting("QRCodeAESKey", QRCodeAESKey)

        ' Mono checks the mail server's certificate: this run trusts the one the stand-in made (as
        ' cert-sync --user would, without touching the user's store).
        _szCertHash = New X509Certificate2(File.ReadAllBytes(Path.Combine(Data, "websvc", "smtp-cert.pem"))).GetCertHashString()
        ServicePointManager.ServerCertificateValidationCallback = AddressOf TrustStandIn
    End Sub

    Private Function TrustStandIn(ByVal sender As Object, ByVal cert As X509Certificate, ByVal chain As X509Chain, ByVal errors As SslPolicyErrors) As Boolean
        Return errors = SslPolicyErrors.None OrElse (cert IsNot Nothing AndAlso cert.GetCertHashString() = _szCertHash)
    End Function

    ''' <summary>The e-mail rows (TCommon comid 58/59/60) of branch nBchid in the database in use: the stand-in's SMTP port.</summary>
    Public Sub SetMailAccount(ByVal nBchid As Integer, ByVal szUser As String)
        Using db As New clsSQLConn(mdGetSQLConnectString(False))
            db.ExecString($"DELETE FROM TCommon WHERE comid IN ({CInt(enumTCommon.EmailRptSMTPServer)},{CInt(enumTCommon.EmailRptUserName)},{CInt(enumTCommon.EmailRptPassword)}) AND bchid={nBchid} " &
                          $"INSERT INTO TCommon(comid,bchid,comString,comInt32) VALUES({CInt(enumTCommon.EmailRptSMTPServer)},{nBchid},'127.0.0.1',{SmtpPort}) " &
                          $"INSERT INTO TCommon(comid,bchid,comString) VALUES({CInt(enumTCommon.EmailRptUserName)},{nBchid},'{szUser}') " &
                          $"INSERT INTO TCommon(comid,bchid,comString) VALUES({CInt(enumTCommon.EmailRptPassword)},{nBchid},'pw')")
        End Using
    End Sub

    ''' <summary>
    ''' Starts the pole display: a socat pty pair, the devices stand-in on its far end; VFDport names
    ''' the near end. Returns the file that shows what the display shows.
    ''' </summary>
    Public Function StartPoleDisplay() As String
        Dim szNear As String = Path.Combine(Data, "vfd0"), szFar As String = Path.Combine(Data, "vfd1")
        Directory.CreateDirectory(Data)
        StartProcess("socat", $"pty,raw,echo=0,link={szNear} pty,raw,echo=0,link={szFar}", Nothing)
        For i As Integer = 1 To 50
            If File.Exists(szFar) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        StartProcess(Build("devices"), $"--vfd ""{szFar}"" --data ""{Path.Combine(Data, "devices")}""", "Pole display reading")
        _oSql.SetMachineSetting("VFDport", szNear)
        Return Path.Combine(Data, "devices", "vfd.txt")
    End Function

    ''' <summary>ptyserial.so, which Mono's SerialPort needs preloaded to open a pty (built here with gcc).</summary>
    Public Function PtySerialLib() As String
        Dim szSo As String = Path.Combine(Data, "ptyserial.so")
        If Not File.Exists(szSo) Then
            Run("gcc", $"-shared -fPIC -O2 -o ""{szSo}"" ""{Path.Combine(_szRoot, "stubs", "devices", "ptyserial.c")}"" -ldl")
        End If
        Return szSo
    End Function

    Private Function Build(ByVal szStub As String) As String
        Dim szProj As String = Path.Combine(_szRoot, "stubs", szStub)
        Run("dotnet", $"build ""{szProj}"" -nologo -v q")
        Return Path.Combine(szProj, "bin", "Debug", "net10.0", szStub & ".dll")
    End Function

    Private Shared Sub Run(ByVal szExe As String, ByVal szArgs As String)
        Using p As Process = Process.Start(New ProcessStartInfo(szExe, szArgs) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            Dim tErr = p.StandardError.ReadToEndAsync()
            Dim szOut As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New Exception($"{szExe} {szArgs} failed: {szOut}{tErr.Result}")
        End Using
    End Sub

    ' A .dll is a stand-in run on the machine's dotnet; szReady is the line it prints once it listens.
    Private Sub StartProcess(ByVal szExe As String, ByVal szArgs As String, ByVal szReady As String, Optional ByVal szEnv As String = Nothing, Optional ByVal szEnvValue As String = Nothing)
        Dim psi As New ProcessStartInfo(szExe, szArgs) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        If szExe.EndsWith(".dll") Then
            psi.FileName = "dotnet"
            psi.Arguments = $"""{szExe}"" {szArgs}"
        End If
        If szEnv IsNot Nothing Then psi.EnvironmentVariables(szEnv) = szEnvValue
        Dim p As Process = Process.Start(psi)
        _lstProc.Add(p)
        Dim szLine As String
        If szReady IsNot Nothing Then
            Do
                szLine = p.StandardOutput.ReadLine()
                If szLine Is Nothing Then Throw New Exception(szExe & " did not start.")
            Loop Until szLine.Contains(szReady)
        End If
        Task.Run(Sub() p.StandardOutput.ReadToEnd())
    End Sub

    Private Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ServicePointManager.ServerCertificateValidationCallback = Nothing
        ' A display port left set would have later login screens look for the display that is gone.
        If _oSql IsNot Nothing Then _oSql.SetMachineSetting("VFDport", "")
        For Each p As Process In _lstProc
            If Not p.HasExited Then p.Kill()
            p.WaitForExit()
        Next
        Try
            Directory.Delete(Data, True)
        Catch
        End Try
    End Sub
End Class
