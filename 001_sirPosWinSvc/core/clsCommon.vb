Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Globalization
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.ServiceProcess
Imports System.Text

''' <summary>
''' Helpers shared by the service and both programs: logging, folders, the branch's start-up
''' settings, the service, money and tax rounding, day-shifted dates, property codes and images.
''' </summary>
Public Class clsCommon

    Private Const SERVICE_NAME As String = "sirPosSvc"
    Private Shared ReadOnly _oLogLock As New Object

#Region "Database"
    ''' <summary>Runs new SQL with its values as parameters (@p0, @p1 ...) and returns the first result set.</summary>
    Private Shared Function QueryTable(ByVal szSQL As String, ParamArray aParams() As Object) As DataTable
        Dim dt As New DataTable
        Using cn As New SqlConnection(mdGetSQLConnectString(False))
            Using cmd As New SqlCommand(szSQL, cn)
                For i As Integer = 0 To aParams.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, If(aParams(i), DBNull.Value))
                Next
                Using da As New SqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
        End Using
        Return dt
    End Function

    Private Shared Function QueryValue(ByVal szSQL As String, ParamArray aParams() As Object) As Object
        Dim dt As DataTable = QueryTable(szSQL, aParams)
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return Nothing
        Return dt.Rows(0)(0)
    End Function

    Private Shared Function ComInt32(ByVal nComid As Integer, ByVal nDefault As Integer) As Integer
        Dim o As Object = QueryValue("SELECT comInt32 FROM TCommon WHERE comid=@p0 AND bchid=@p1", nComid, gnBchid)
        If o Is Nothing Then Return nDefault
        Return CInt(o)
    End Function
#End Region

#Region "Log and folders"
    ''' <summary>Appends a line (and the exception, if any) to the day's log in the work folder.</summary>
    Public Shared Sub LogException(ByVal szMsg As String, Optional ByVal ex As Exception = Nothing, Optional ByVal szExtra As String = "")
        Dim sb As New StringBuilder
        sb.Append(Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)).Append(" ").Append(szMsg)
        If szExtra <> "" Then sb.Append(" ").Append(szExtra)
        If ex IsNot Nothing Then sb.Append(" : ").Append(ex.ToString)
        AppendLogLine(Path.Combine(GetTmpFolder(), "Log", Now.ToString("yyyyMMdd", CultureInfo.InvariantCulture) & ".log"), sb.ToString)
    End Sub

    Public Shared Sub LogToFile(ByVal szFile As String, ByVal szMsg As String)
        AppendLogLine(szFile, Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & " " & szMsg)
    End Sub

    Private Shared Sub AppendLogLine(ByVal szFile As String, ByVal szLine As String)
        Try
            SyncLock _oLogLock
                Dim szDir As String = Path.GetDirectoryName(szFile)
                If szDir <> "" AndAlso Not Directory.Exists(szDir) Then Directory.CreateDirectory(szDir)
                File.AppendAllText(szFile, szLine & Environment.NewLine)
            End SyncLock
        Catch
        End Try
    End Sub

    Public Shared Sub LogSalesInvoiceMsg(ByVal szMsg As String, ByVal nType As enumInvTypeCost)
        Try
            Using cn As New SqlConnection(mdGetSQLConnectString(False))
                cn.Open()
                Using cmd As New SqlCommand("INSERT INTO TInvlog (invlogMsg, invlogTime) VALUES (@p0, GETDATE())", cn)
                    cmd.Parameters.AddWithValue("@p0", nType.ToString & " : " & szMsg)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            LogException("LogSalesInvoiceMsg", ex, "")
        End Try
    End Sub

    Private Shared Function WithSep(ByVal szDir As String) As String
        If Not szDir.EndsWith(Path.DirectorySeparatorChar) AndAlso Not szDir.EndsWith("\") Then szDir &= Path.DirectorySeparatorChar
        If Not Directory.Exists(szDir) Then Directory.CreateDirectory(szDir)
        Return szDir
    End Function

    ''' <summary>The installer's work folder (registry WorkFolder), ending with a separator.</summary>
    Public Shared Function GetWorkFolder() As String
        Dim szDir As String = mdRegistry.mdRegGetLocalMachineString("WorkFolder", "")
        If szDir = "" Then szDir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "sirPos")
        Return WithSep(szDir)
    End Function

    ''' <summary>The temporary folder inside the work folder; the same for the service and the programs.</summary>
    Public Shared Function GetTmpFolder() As String
        Return WithSep(Path.Combine(GetWorkFolder(), "Tmp"))
    End Function

    ''' <summary>
    ''' Keeps a second copy of the newest backup in the folder (registry DuplicateBackupFolder) and
    ''' shows its date on lbInfo.
    ''' </summary>
    Public Shared Sub DuplicateBackupFile(ByVal szFolder As String, Optional ByVal lbInfo As Object = Nothing)
        Try
            If Not Directory.Exists(szFolder) Then Exit Sub
            Dim fiLast As FileInfo = New DirectoryInfo(szFolder).GetFiles("mPos_*.rbak*").OrderByDescending(Function(f) f.LastWriteTime).FirstOrDefault()
            If fiLast Is Nothing Then Exit Sub
            If lbInfo IsNot Nothing Then lbInfo.Text = fiLast.LastWriteTime.ToString(gszDateTimeFormat)
            Dim szDup As String = mdRegistry.mdRegGetLocalMachineString("DuplicateBackupFolder", "")
            If szDup = "" Then Exit Sub
            fiLast.CopyTo(Path.Combine(WithSep(szDup), fiLast.Name), True)
        Catch ex As Exception
            LogException("DuplicateBackupFile", ex, "")
        End Try
    End Sub

    Public Shared Sub CompressFile(ByVal szSrc As String, ByVal szDst As String)
        Using fsIn As FileStream = File.OpenRead(szSrc), fsOut As FileStream = File.Create(szDst), gz As New GZipStream(fsOut, CompressionMode.Compress)
            fsIn.CopyTo(gz)
        End Using
    End Sub

    Public Shared Sub DecompressFile(ByVal szSrc As String, ByVal szDst As String)
        Using fsIn As FileStream = File.OpenRead(szSrc), gz As New GZipStream(fsIn, CompressionMode.Decompress), fsOut As FileStream = File.Create(szDst)
            gz.CopyTo(fsOut)
        End Using
    End Sub

    ''' <summary>Sends a file with HTTP POST to the HQ site: szUrlFormat's {0} is the HQ address.</summary>
    Public Shared Function UploadFile(ByVal szFile As String, ByRef szError As String, ByVal szUrlFormat As String) As Boolean
        Try
            Dim uHQ As New Uri(mdGetHQWebSvcURL(""))
            Dim szBase As String = uHQ.GetLeftPart(UriPartial.Authority)
            Using wc As New WebClient
                wc.UploadFile(String.Format(szUrlFormat, szBase), "POST", szFile)
            End Using
            Return True
        Catch ex As Exception
            szError = ex.Message
            Return False
        End Try
    End Function
#End Region

#Region "Machine and service"
    Public Shared Function IsWinXP() As Boolean
        Return Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major = 5
    End Function

    ''' <summary>This machine holds the database: the server setting names this machine.</summary>
    Public Shared Function IsServer() As Boolean
        Dim szHost As String = mdGetSQLInst().Split(","c)(0).Split("\"c)(0).Trim.ToLower
        If szHost.StartsWith("tcp:") Then szHost = szHost.Substring(4)
        Return szHost = "" OrElse szHost = "." OrElse szHost = "(local)" OrElse szHost = "localhost" OrElse
               szHost = "127.0.0.1" OrElse szHost = "::1" OrElse szHost = Environment.MachineName.ToLower
    End Function

    Public Shared Function CheckForInternetConnection() As Boolean
        Try
            Dim req As HttpWebRequest = CType(WebRequest.Create(mdGetHQWebSvcURL("")), HttpWebRequest)
            req.Timeout = 5000
            req.Method = "HEAD"
            Using resp As WebResponse = req.GetResponse()
                Return True
            End Using
        Catch ex As WebException
            Return ex.Response IsNot Nothing
        Catch
            Return False
        End Try
    End Function

    Private Shared Function IsUnix() As Boolean
        Return Environment.OSVersion.Platform = PlatformID.Unix OrElse Environment.OSVersion.Platform = PlatformID.MacOSX
    End Function

    ''' <summary>
    ''' The running processes of a program by its name, as Process.GetProcessesByName gives them. Mono
    ''' lists another program run through mono as mono (mono-sgen): such a process counts when its
    ''' command line runs szName.exe of this program's folder (a relative name taken from the process's
    ''' working folder).
    ''' </summary>
    Public Shared Function GetProcessesByName(ByVal szName As String) As Process()
        Dim lst As List(Of Process) = Process.GetProcessesByName(szName).ToList()
        If IsUnix() Then
            For Each p As Process In Process.GetProcesses()
                Try
                    If Not p.ProcessName.StartsWith("mono") Then Continue For
                    Dim buf(4095) As Byte
                    Dim szCwd As String = Encoding.UTF8.GetString(buf, 0, readlink("/proc/" & p.Id & "/cwd", buf, New IntPtr(buf.Length)).ToInt32())
                    If File.ReadAllText("/proc/" & p.Id & "/cmdline").Split(ChrW(0)).Any(Function(s) Path.GetFileName(s).Equals(szName & ".exe", StringComparison.OrdinalIgnoreCase) AndAlso
                                                                                           Path.GetDirectoryName(Path.GetFullPath(Path.Combine(szCwd, s))) = Path.GetFullPath(Application.StartupPath)) Then lst.Add(p)
                Catch
                End Try
            Next
        End If
        Return lst.ToArray()
    End Function

    Private Declare Function readlink Lib "libc" (ByVal szPath As String, ByVal buf As Byte(), ByVal nSize As IntPtr) As IntPtr

    ''' <summary>Starts one of the program's own executables (through mono on Linux).</summary>
    Private Shared Function StartProgram(ByVal szExe As String, ByVal szArgs As String) As Process
        Dim szPath As String = Path.Combine(Application.StartupPath, szExe)
        If IsUnix() Then Return Process.Start("mono", """" & szPath & """ " & szArgs)
        Return Process.Start(szPath, szArgs)
    End Function

    Private Shared Function SvcLockFile() As String
        Return Path.Combine(Path.GetTempPath(), SERVICE_NAME & ".exe.lock")
    End Function

    ''' <summary>The pid in mono-service's lock file when that process still runs, else 0.</summary>
    Private Shared Function SvcPid() As Integer
        Try
            If Not File.Exists(SvcLockFile()) Then Return 0
            Dim nPid As Integer = CInt(Val(File.ReadAllText(SvcLockFile()).Trim))
            If nPid <= 0 Then Return 0
            Dim p As Process = Process.GetProcessById(nPid)
            If p.HasExited Then Return 0
            Return nPid
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Reads or changes the state of the service and returns it (Running, Stopped or
    ''' ServiceNotFound). On Windows through the service manager. Under Mono the service runs as
    ''' mono-service with a lock file holding its pid: it runs while that process lives, it is
    ''' started by launching mono-service and stopped with a TERM signal.
    ''' </summary>
    Public Shared Function SirPosSvcStatus(ByVal nStatus As ServiceStatus) As Integer
        Try
            If Not IsUnix() Then
                Using sc As New ServiceController(SERVICE_NAME)
                    Dim st As ServiceControllerStatus
                    Try
                        st = sc.Status
                    Catch ex As InvalidOperationException
                        Return ServiceStatus.ServiceNotFound
                    End Try
                    If (nStatus = ServiceStatus.Stopped OrElse nStatus = ServiceStatus.Restart) AndAlso st <> ServiceControllerStatus.Stopped Then
                        sc.Stop()
                        sc.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromSeconds(30))
                    End If
                    If (nStatus = ServiceStatus.Running OrElse nStatus = ServiceStatus.Restart) Then
                        sc.Refresh()
                        If sc.Status = ServiceControllerStatus.Stopped Then
                            sc.Start()
                            sc.WaitForStatus(ServiceControllerStatus.Running, TimeSpan.FromSeconds(30))
                        End If
                    End If
                    sc.Refresh()
                    Return If(sc.Status = ServiceControllerStatus.Running, ServiceStatus.Running, ServiceStatus.Stopped)
                End Using
            End If

            Dim szExe As String = Path.Combine(Application.StartupPath, SERVICE_NAME & ".exe")
            If Not File.Exists(szExe) Then Return ServiceStatus.ServiceNotFound
            Dim nPid As Integer = SvcPid()
            If (nStatus = ServiceStatus.Stopped OrElse nStatus = ServiceStatus.Restart) AndAlso nPid > 0 Then
                Process.Start("kill", "-TERM " & nPid).WaitForExit()
                ' Mono does not wait for the end of a process it did not start: the lock file tells it.
                For i As Integer = 1 To 300
                    nPid = SvcPid()
                    If nPid = 0 Then Exit For
                    Threading.Thread.Sleep(100)
                Next
            End If
            If (nStatus = ServiceStatus.Running OrElse nStatus = ServiceStatus.Restart) AndAlso nPid = 0 Then
                Process.Start("mono-service", "-l:""" & SvcLockFile() & """ -d:""" & Application.StartupPath & """ """ & szExe & """").WaitForExit()
                For i As Integer = 1 To 50
                    nPid = SvcPid()
                    If nPid > 0 Then Exit For
                    Threading.Thread.Sleep(100)
                Next
            End If
            Return If(nPid > 0, ServiceStatus.Running, ServiceStatus.Stopped)
        Catch ex As Exception
            LogException("SirPosSvcStatus", ex, "")
            Return ServiceStatus.Unchange
        End Try
    End Function

    ''' <summary>The same service, as the front POS names it.</summary>
    Public Shared Function LorlaViaSvcStatus(ByVal nStatus As ServiceStatus) As ServiceStatus
        Return CType(SirPosSvcStatus(nStatus), ServiceStatus)
    End Function

    ''' <summary>Asks the back office to sync now, in the background.</summary>
    Public Shared Sub DoSyncNow()
        Try
            StartProgram("sirPosBack.exe", "-autosync")
        Catch ex As Exception
            LogException("DoSyncNow", ex, "")
        End Try
    End Sub

    ''' <summary>Rebuilds the database's indexes; bShowMsg reports the end, bWait waits for it.</summary>
    Public Shared Sub ReindexDatabase(ByVal bWait As Boolean, ByVal bShowMsg As Boolean)
        Dim job As Action = Sub()
                                Try
                                    Using db As New clsSQLConn(mdGetSQLConnectString(True))
                                        db._nCmdTimeOut = 0
                                        Dim dt As New DataTable
                                        db.FillData("SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_TYPE='BASE TABLE'", dt, Nothing)
                                        For Each dr As DataRow In dt.Rows
                                            db.ExecString("ALTER INDEX ALL ON [" & CStr(dr(0)).Replace("]", "]]") & "] REBUILD")
                                        Next
                                    End Using
                                    If bShowMsg Then MsgBox("Reindex completed.", MsgBoxStyle.Information)
                                Catch ex As Exception
                                    LogException("ReindexDatabase", ex, "")
                                End Try
                            End Sub
        If bWait Then job() Else Task.Run(job)
    End Sub
#End Region

#Region "Branch settings"
    ''' <summary>
    ''' Loads the branch and its start-up settings: gnBchid, gszBchName, gszSyncMchtCode and
    ''' gProgramMode from TCompany (cmpid 1 is demo), gStartUpType (comid 43), gModuleType (53),
    ''' gszEOderMchtCode and gszSMSKeyCode (62), gbUseGST (85), gbTaxInclusive (100) and gbHasMultiGroupEdit.
    ''' </summary>
    Public Shared Sub GetModuleStartupType()
        Try
            Dim dt As DataTable = QueryTable("SELECT TOP 1 cmpid, bchid, cmpBchName, cmpMchtId FROM TCompany")
            If dt.Rows.Count > 0 Then
                Dim dr As DataRow = dt.Rows(0)
                gnBchid = If(IsDBNull(dr("bchid")), 0, CInt(dr("bchid")))
                gszBchName = If(IsDBNull(dr("cmpBchName")), "", CStr(dr("cmpBchName")))
                gszSyncMchtCode = If(IsDBNull(dr("cmpMchtId")), "", CStr(dr("cmpMchtId")))
                gProgramMode = If(Not IsDBNull(dr("cmpid")) AndAlso CInt(dr("cmpid")) = 1, enumProgramMode.Demo, enumProgramMode.Live)
            End If
            Dim dtCom As DataTable = QueryTable("SELECT comid, comInt32, comString FROM TCommon WHERE bchid=@p0 AND comid IN (43,53,62,85,100)", gnBchid)
            For Each dr As DataRow In dtCom.Rows
                Dim n As Integer = If(IsDBNull(dr("comInt32")), 0, CInt(dr("comInt32")))
                Select Case CInt(dr("comid"))
                    Case 43 : gStartUpType = CType(n, enumStartUpType)
                    Case 53 : gModuleType = CType(n, enumModuleType)
                    Case enumTCommon.MerchantCode
                        gszEOderMchtCode = If(IsDBNull(dr("comString")), "", CStr(dr("comString")).Trim)
                        ' The SMS hub charges the merchant: its code is the shop's SMS key.
                        gszSMSKeyCode = gszEOderMchtCode
                    Case 85 : gbUseGST = (n <> 0)
                    Case enumTCommon.TaxInclusive : gbTaxInclusive = (n <> 0)
                End Select
            Next
            gbHasMultiGroupEdit = CInt(QueryValue("SELECT COUNT(*) FROM TGrpEdit")) > 0
        Catch ex As Exception
            LogException("GetModuleStartupType", ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Checks the cloud (HQ) database of the cloud access modes: "" when it answers, else the error
    ''' to show.
    ''' </summary>
    Public Shared Function SetCloudDBName() As String
        Try
            Using db As New clsSQLConn(mdGetCloudSvrSQLConnectString())
                If db.IsConnOK(False) Then Return ""
            End Using
            Return "Cloud database not available."
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>SST follows the SST module bit; its rate is the tax rate of comid 2.</summary>
    Public Shared Sub GetSSTTax()
        Try
            gbUseSST = (gModuleType And enumModuleType.SST) <> 0
            If gbUseSST Then
                Dim o As Object = QueryValue("SELECT comFloat FROM TCommon WHERE comid=2 AND bchid=@p0", gnBchid)
                If o IsNot Nothing Then gdecTaxFee = CDec(o)
            End If
        Catch ex As Exception
            LogException("GetSSTTax", ex, "")
        End Try
    End Sub

    ''' <summary>The HQ merchant code of this company (TCompany.cmpMchtId).</summary>
    Public Shared Function GetCompanyCode() As String
        Dim sz As String = ""
        GetCompanyCode(sz)
        Return sz
    End Function

    Public Shared Function GetCompanyCode(ByRef szCode As String) As Boolean
        szCode = gszSyncMchtCode
        If szCode = "" Then
            Try
                Dim o As Object = QueryValue("SELECT TOP 1 cmpMchtId FROM TCompany")
                If o IsNot Nothing Then szCode = CStr(o).Trim
            Catch ex As Exception
                LogException("GetCompanyCode", ex, "")
            End Try
        End If
        Return szCode <> ""
    End Function

    Public Shared Function GetMchtCode() As String
        Return GetCompanyCode()
    End Function

    Public Shared Function GetCompName() As String
        Try
            Dim o As Object = QueryValue("SELECT TOP 1 cmpActComName FROM TCompany")
            Return If(o Is Nothing, "", CStr(o))
        Catch ex As Exception
            LogException("GetCompName", ex, "")
            Return ""
        End Try
    End Function

    ''' <summary>Several cashiers share the branch (comid 54).</summary>
    Public Shared Function IsMultiCashier() As Boolean
        Try
            Return ComInt32(CInt(enumTCommon.UseMultiCashier), 0) <> 0
        Catch ex As Exception
            LogException("IsMultiCashier", ex, "")
            Return False
        End Try
    End Function

    Public Shared Function MultiCashierType() As enumMultiCashierType
        Try
            If Not IsMultiCashier() Then Return enumMultiCashierType.MCT_None
            Return CType(ComInt32(CInt(enumTCommon.MultiCashierType), 0), enumMultiCashierType)
        Catch ex As Exception
            LogException("MultiCashierType", ex, "")
            Return enumMultiCashierType.MCT_None
        End Try
    End Function

    ''' <summary>
    ''' The cashier a sale belongs to: the computer's name when several cashiers work by computer,
    ''' else szDefault (the one cashier of the branch).
    ''' </summary>
    Public Shared Function GetCashierMachineName(Optional ByVal szDefault As String = "") As String
        If MultiCashierType() = enumMultiCashierType.ComputerName Then Return Environment.MachineName
        If szDefault <> "" Then Return szDefault
        Return Environment.MachineName
    End Function

    Public Shared Function GetPymTypeOpenDrawer(ByVal nPymTypeid As Integer) As Boolean
        Try
            Dim o As Object = QueryValue("SELECT pymtypeOpenDrw FROM TPymType WHERE pymtypeid=@p0", nPymTypeid)
            Return o IsNot Nothing AndAlso CBool(o)
        Catch ex As Exception
            LogException("GetPymTypeOpenDrawer", ex, "")
            Return False
        End Try
    End Function

    ''' <summary>T-SQL that gives the next StoTransid (the highest plus nAdd) of TStoTrans or szTable.</summary>
    Public Shared Function GetStoTransLastID(ByVal bInline As Boolean, ByVal nAdd As Integer, ByVal szTable As String) As String
        Dim szTbl As String = If(szTable = "", "TStoTrans", szTable)
        Return "(SELECT ISNULL(MAX(StoTransid),0)+" & nAdd & " FROM " & szTbl & If(bInline, " WITH (UPDLOCK)", "") & ")"
    End Function

    ''' <summary>The next queue number: one more than the orders of today.</summary>
    Public Shared Function GetQueueNo() As Integer
        Try
            Dim o As Object = QueryValue("SELECT COUNT(*) FROM TOdrHdr WHERE bchid=@p0 AND odrhdrTime>=CAST(GETDATE() AS DATE)", gnBchid)
            Return If(o Is Nothing, 0, CInt(o)) + 1
        Catch ex As Exception
            LogException("GetQueueNo", ex, "")
            Return 1
        End Try
    End Function

    ''' <summary>A number unique to this moment: the time in ticks.</summary>
    Public Shared Function GetUniqueNumber() As Long
        Threading.Thread.Sleep(1)
        Return Date.Now.Ticks
    End Function

    ''' <summary>The text of the apps' resource ClassificationCodes (a line a code: code|description), which each app hands in.</summary>
    Public Shared szClassificationCodes As String = ""

    ''' <summary>The e-invoice item classification codes (Code, Description).</summary>
    Public Shared Function ItemClassificationCode() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("Code", GetType(String))
        dt.Columns.Add("Description", GetType(String))
        Try
            For Each szLine As String In szClassificationCodes.Split(ControlChars.Lf)
                Dim a() As String = szLine.Split(New Char() {ControlChars.Tab, "|"c}, 2)
                If a.Length = 2 Then dt.Rows.Add(a(0).Trim, a(1).Trim)
            Next
        Catch ex As Exception
            LogException("ItemClassificationCode", ex, "")
        End Try
        Return dt
    End Function
#End Region

#Region "Money"
    Public Shared Function Round(ByVal decValue As Decimal, Optional ByVal nDigits As Integer = -1) As Decimal
        If nDigits < 0 OrElse nDigits > 28 Then nDigits = ROUND_DIGIT
        Return Math.Round(decValue, nDigits, MidpointRounding.AwayFromZero)
    End Function

    ''' <summary>
    ''' The amount to pay after cash rounding (comid 55): 0 to the cent, 1 to 5 cents, 2 to
    ''' 10 cents, 3 down to 10 cents.
    ''' </summary>
    Public Shared Function GetRoundAmt(ByVal decAmt As Decimal) As Decimal
        Dim dec As Decimal = Math.Round(decAmt, 2, MidpointRounding.AwayFromZero)
        Select Case gnRoundAmtType
            Case 1 : Return Math.Round(dec * 20D, MidpointRounding.AwayFromZero) / 20D
            Case 2 : Return Math.Round(dec * 10D, MidpointRounding.AwayFromZero) / 10D
            Case 3 : Return Math.Truncate(dec * 10D) / 10D
        End Select
        Return dec
    End Function

    ''' <summary>The tax in an amount: inclusive amount * p / (100 + p), else amount * p / 100.</summary>
    Public Shared Function CalGSTAmt(ByVal decAmt As Decimal, ByVal decPercent As Decimal, ByVal bInclusive As Boolean) As Decimal
        If bInclusive Then Return Round(decAmt * decPercent / (100D + decPercent), 2)
        Return Round(decAmt * decPercent / 100D, 2)
    End Function
#End Region

#Region "Dates"
    ''' <summary>The day start of the branch (comid 4's time): a business day runs to the next day's start.</summary>
    Public Shared Function GetDayShiftedTime(ByVal dtDay As Date, ByVal bFrom As Boolean) As Date
        Dim ts As TimeSpan = gdtTimeDayShift.TimeOfDay
        If bFrom Then Return dtDay.Date.Add(ts)
        Return dtDay.Date.AddDays(1).Add(ts).AddSeconds(-1)
    End Function

    ''' <summary>The business day a moment belongs to.</summary>
    Public Shared Function DoDayShiftedTime(ByVal dtTime As Object) As Date
        Return CDate(dtTime).Subtract(gdtTimeDayShift.TimeOfDay).Date
    End Function

    ''' <summary>
    ''' " BETWEEN 'from' AND 'to' ": with bTime the times given are kept, else whole days; with
    ''' bDayShift whole days that start at the branch's day start.
    ''' </summary>
    Public Shared Function SQLGetDayShiftedTime(ByVal dtFrom As Date, ByVal dtTo As Date, ByVal bTime As Boolean, ByVal bDayShift As Boolean) As String
        Dim d1, d2 As Date
        DayShiftedRange(dtFrom, dtTo, bTime, bDayShift, d1, d2)
        Return " BETWEEN " & mdSQLDateTime(d1, True) & " AND " & mdSQLDateTime(d2, True) & " "
    End Function

    ''' <summary>The first and last moment of the range that SQLGetDayShiftedTime gives.</summary>
    Private Shared Sub DayShiftedRange(ByVal dtFrom As Date, ByVal dtTo As Date, ByVal bTime As Boolean, ByVal bDayShift As Boolean, ByRef d1 As Date, ByRef d2 As Date)
        d1 = If(bTime, dtFrom, dtFrom.Date)
        d2 = If(bTime, dtTo, dtTo.Date.AddDays(1).AddSeconds(-1))
        If bDayShift Then
            d1 = GetDayShiftedTime(dtFrom, True)
            d2 = GetDayShiftedTime(dtTo, False)
        End If
    End Sub

    ''' <summary>
    ''' SQL of the stock of each item over a period (the Stock Transaction Enquiry): the quantity
    ''' and cost carried forward (CF, with a new item's opening quantity), the period's sales (with
    ''' the quantity of the receipts not voided and the selling amount of their stock item lines, a
    ''' menu line's price being the menu item's), receipts and returns, adjustments, transfers,
    ''' voided sales and refunds, and the balance at its end (BL).
    ''' nView 0 leaves out items with no movement in the period, 1 items with no balance, 2 none;
    ''' nKtnid (above 0) keeps one department, szCond adds a condition on the items.
    ''' </summary>
    Public Shared Function SQLStoreTransList(ByVal dtFrom As Date, ByVal dtTo As Date, ByVal nView As Integer, ByVal nKtnid As Integer, ByVal nBchid As Integer, ByVal bSummary As Boolean, ByVal szCond As String, ByVal bDayShift As Boolean) As String
        Dim d1, d2 As Date
        DayShiftedRange(dtFrom, dtTo, True, bDayShift, d1, d2)
        Dim szFrom As String = mdSQLDateTime(d1, True)
        Dim szTo As String = mdSQLDateTime(d2, True)
        Dim szPeriod As String = " t.StoTransCreateDate BETWEEN " & szFrom & " AND " & szTo & " "
        Dim Sum = Function(szWhat As String, szWhere As String) "ISNULL((SELECT SUM(" & szWhat & ") FROM TStoTrans t WHERE t.stoitmid=s.stoitmid AND t.bchid=s.bchid AND " & szWhere & "),0)"
        Dim Types = Function(a() As enumStoTransType) szPeriod & " AND t.StoTransType IN (" & String.Join(",", a.Select(Function(x) CInt(x))) & ")"
        Dim sb As New StringBuilder
        sb.Append("SELECT * FROM (SELECT s.stoitmid, s.stoitmCatid, s.ktnid, k.ktnName, c.stoitmCatName, s.stoitmName, ")
        Dim szCF As String = "(t.StoTransCreateDate<" & szFrom & " OR" & Types({enumStoTransType.StoOpening}) & ")"
        sb.Append(Sum("t.StoTransQty", szCF)).Append(" AS CF, ")
        sb.Append(Sum("t.StoTransQty*t.StoTransCost", szCF)).Append(" AS CFCost, ")
        Dim aSales() As enumStoTransType = {enumStoTransType.TransInvMn, enumStoTransType.TransInvSto}
        sb.Append(Sum("t.StoTransQty", Types(aSales))).Append(" AS TransInvQty, ")
        sb.Append("ISNULL((SELECT SUM(d.trndtlPrice*-t.StoTransQty) FROM TStoTrans t JOIN TTrnDtl d ON d.trndtlid=t.trndtlid AND d.bchid=t.bchid JOIN TTrnHdr h ON h.trnhdrid=t.trnhdrid AND h.bchid=t.bchid WHERE h.trnhdrVoidDate IS NULL AND t.stoitmid=s.stoitmid AND t.bchid=s.bchid AND ").Append(Types({enumStoTransType.TransInvSto})).Append("),0) AS TransInvSumPrice, ")
        sb.Append("ISNULL((SELECT SUM(t.StoTransQty) FROM TStoTrans t JOIN TTrnHdr h ON h.trnhdrid=t.trnhdrid AND h.bchid=t.bchid WHERE h.trnhdrVoidDate IS NULL AND t.stoitmid=s.stoitmid AND t.bchid=s.bchid AND ").Append(Types(aSales)).Append("),0) AS TransInvKeptQty, ")
        sb.Append(Sum("t.StoTransQty*t.StoTransCost", Types(aSales))).Append(" AS TransInvCost, ")
        Dim aRecv() As enumStoTransType = {enumStoTransType.RecvItem, enumStoTransType.ReturnItem}
        sb.Append(Sum("t.StoTransQty", Types(aRecv))).Append(" AS TransRecvQty, ")
        sb.Append(Sum("t.StoTransQty*t.StoTransCost", Types(aRecv))).Append(" AS TransRecvCost, ")
        Dim aAdj() As enumStoTransType = {enumStoTransType.StoAdj, enumStoTransType.StoAdjVoid, enumStoTransType.StoAssembly}
        sb.Append(Sum("t.StoTransQty", Types(aAdj))).Append(" AS TransAdjQty, ")
        sb.Append(Sum("t.StoTransQty*t.StoTransCost", Types(aAdj))).Append(" AS TransAdjCost, ")
        Dim aTrf() As enumStoTransType = {enumStoTransType.StoTransSrc, enumStoTransType.StoTransDst, enumStoTransType.StoIssue, enumStoTransType.StoIssueVoid, enumStoTransType.StoRecv}
        sb.Append(Sum("t.StoTransQty", Types(aTrf))).Append(" AS TransferQty, ")
        sb.Append(Sum("t.StoTransQty*t.StoTransCost", Types(aTrf))).Append(" AS TransferCost, ")
        Dim aVoid() As enumStoTransType = {enumStoTransType.TransVoidInvMn, enumStoTransType.TransVoidInvSto}
        sb.Append(Sum("t.StoTransQty", Types(aVoid))).Append(" AS TransVoidQty, ")
        sb.Append(Sum("t.StoTransQty*t.StoTransCost", Types(aVoid))).Append(" AS TransVoidCost, ")
        Dim aRefund() As enumStoTransType = {enumStoTransType.ReturnItemRefundMn, enumStoTransType.ReturnItemRefundSto}
        sb.Append(Sum("t.StoTransQty", Types(aRefund))).Append(" AS TransRefundQty, ")
        sb.Append(Sum("t.StoTransQty*t.StoTransCost", Types(aRefund))).Append(" AS TransRefundCost, ")
        sb.Append(Sum("t.StoTransQty", "t.StoTransCreateDate<=" & szTo)).Append(" AS BL, ")
        sb.Append(Sum("t.StoTransQty*t.StoTransCost", "t.StoTransCreateDate<=" & szTo)).Append(" AS BLCost, ")
        sb.Append(Sum("1", szPeriod)).Append(" AS MoveCount ")
        sb.Append("FROM TStoItmAcc s LEFT JOIN TKitchen k ON k.ktnid=s.ktnid AND k.bchid=s.bchid LEFT JOIN TStoItmCat c ON c.stoitmCatid=s.stoitmCatid AND c.bchid=s.bchid ")
        sb.Append("WHERE s.bchid=").Append(nBchid)
        If nKtnid > 0 Then sb.Append(" AND s.ktnid=").Append(nKtnid)
        If szCond <> "" Then sb.Append(" AND (").Append(szCond).Append(")")
        sb.Append(") x")
        If nView = 0 Then sb.Append(" WHERE x.MoveCount<>0")
        If nView = 1 Then sb.Append(" WHERE x.BL<>0")
        sb.Append(" ORDER BY x.ktnName, x.stoitmCatName, x.stoitmName")
        Return sb.ToString
    End Function
#End Region

#Region "Rows"
    ''' <summary>Swaps rows n1 and n2 of a table (bKeepIndex keeps each row's first column in place).</summary>
    Public Shared Sub RowExchange(ByVal dt As DataTable, ByVal n1 As Integer, ByVal n2 As Integer, ByVal bKeepIndex As Boolean)
        If n1 < 0 OrElse n2 < 0 OrElse n1 >= dt.Rows.Count OrElse n2 >= dt.Rows.Count OrElse n1 = n2 Then Exit Sub
        Dim a1() As Object = dt.Rows(n1).ItemArray
        Dim a2() As Object = dt.Rows(n2).ItemArray
        If bKeepIndex Then
            Dim o As Object = a1(0)
            a1(0) = a2(0)
            a2(0) = o
        End If
        dt.Rows(n1).ItemArray = a2
        dt.Rows(n2).ItemArray = a1
    End Sub

    ''' <summary>Copies the values of row nRow of dt into drDst (the columns drDst's table has).</summary>
    Public Shared Sub RowCopy(ByVal dt As DataTable, ByVal nRow As Integer, ByVal drDst As DataRow)
        For Each col As DataColumn In dt.Columns
            If drDst.Table.Columns.Contains(col.ColumnName) Then drDst(col.ColumnName) = dt.Rows(nRow)(col.ColumnName)
        Next
    End Sub

    ''' <summary>Adds to dt a new row with drSrc's values (the columns dt has).</summary>
    Public Shared Sub AddRow(ByVal dt As DataTable, ByVal drSrc As DataRow)
        Dim dr As DataRow = dt.NewRow
        dt.Rows.Add(dr)
        For Each col As DataColumn In dt.Columns
            If drSrc.Table.Columns.Contains(col.ColumnName) Then dr(col.ColumnName) = drSrc(col.ColumnName)
        Next
    End Sub
#End Region

#Region "Property codes"
    ' A property code lists the chosen properties of an order line: entries "name~price~qty"
    ' joined by "|".
    Private Const PROP_SEP As Char = "|"c
    Private Const PROP_FLD As Char = "~"c

    Private Class PropEntry
        Public Name As String
        Public Price As Decimal
        Public Qty As Integer
    End Class

    Private Shared Function PropParse(ByVal szCode As String) As List(Of PropEntry)
        Dim lst As New List(Of PropEntry)
        If String.IsNullOrEmpty(szCode) Then Return lst
        For Each szItem As String In szCode.Split(PROP_SEP)
            If szItem = "" Then Continue For
            Dim a() As String = szItem.Split(PROP_FLD)
            Dim e As New PropEntry With {.Name = a(0), .Price = 0D, .Qty = 1}
            If a.Length > 1 Then Decimal.TryParse(a(1), NumberStyles.Any, CultureInfo.InvariantCulture, e.Price)
            If a.Length > 2 Then Integer.TryParse(a(2), e.Qty)
            lst.Add(e)
        Next
        Return lst
    End Function

    Private Shared Function PropJoin(ByVal lst As List(Of PropEntry)) As String
        Return String.Join(PROP_SEP, lst.Select(Function(e) e.Name.Replace(PROP_SEP, " "c).Replace(PROP_FLD, " "c) & PROP_FLD & e.Price.ToString(CultureInfo.InvariantCulture) & PROP_FLD & e.Qty))
    End Function

    Public Shared Function PropAddToCode(ByRef szCode As String, ByVal szName As String, ByVal decPrice As Decimal) As String
        Dim lst As List(Of PropEntry) = PropParse(szCode)
        lst.Add(New PropEntry With {.Name = szName, .Price = decPrice, .Qty = 1})
        szCode = PropJoin(lst)
        Return szCode
    End Function

    ''' <summary>Adds one more of a property: its count goes up when it is already there.</summary>
    Public Shared Function PropAddPlusToCode(ByRef szCode As String, ByVal szName As String, ByVal decPrice As Decimal) As String
        Dim lst As List(Of PropEntry) = PropParse(szCode)
        Dim e As PropEntry = lst.FirstOrDefault(Function(x) x.Name = szName)
        If e Is Nothing Then
            lst.Add(New PropEntry With {.Name = szName, .Price = decPrice, .Qty = 1})
        Else
            e.Qty += 1
        End If
        szCode = PropJoin(lst)
        Return szCode
    End Function

    Public Shared Function PropIsContainCode(ByVal szCode As String, ByVal szName As String) As Boolean
        Return PropParse(szCode).Any(Function(x) x.Name = szName)
    End Function

    Public Shared Function PropRemoveCode(ByRef szCode As String, ByVal szName As String) As String
        Dim lst As List(Of PropEntry) = PropParse(szCode)
        lst.RemoveAll(Function(x) x.Name = szName)
        szCode = PropJoin(lst)
        Return szCode
    End Function

    Public Shared Function PropRemoveLastCode(ByRef szCode As String) As String
        Dim lst As List(Of PropEntry) = PropParse(szCode)
        If lst.Count > 0 Then lst.RemoveAt(lst.Count - 1)
        szCode = PropJoin(lst)
        Return szCode
    End Function

    Public Shared Function PropCodeToPrice(ByVal szCode As String) As Decimal
        Return PropParse(szCode).Sum(Function(x) x.Price * x.Qty)
    End Function

    Private Shared Function PropText(ByVal e As PropEntry) As String
        Return If(e.Qty > 1, e.Name & " x" & e.Qty, e.Name)
    End Function

    ''' <summary>The properties for display, joined as the list type asks (Comma: "a, b"; NewLine: one a line).</summary>
    Public Shared Function PropCodeToView(ByVal szCode As String, ByVal nType As enumPropListType) As String
        Return String.Join(If(nType = enumPropListType.NewLine, vbCrLf, ", "), PropParse(szCode).Select(Function(x) PropText(x)))
    End Function

    ''' <summary>The chosen properties by name, each with its price.</summary>
    Public Shared Function PropCodeToListText(ByVal szCode As String) As Hashtable
        Dim hs As New Hashtable
        For Each e As PropEntry In PropParse(szCode)
            hs(e.Name) = e.Price
        Next
        Return hs
    End Function

    ''' <summary>Text that a receipt printer can print: control characters become spaces.</summary>
    Public Shared Function ReplaceNonPrintChar(ByVal szText As String) As String
        If szText Is Nothing Then Return ""
        Return New String(szText.Select(Function(c) If(Char.IsControl(c), " "c, c)).ToArray)
    End Function
#End Region

#Region "Phone, text and messages"
    ''' <summary>A phone number with its digits only, + kept in front.</summary>
    Public Shared Function CheckTelNum(ByVal szTel As String) As String
        If szTel Is Nothing Then Return ""
        Dim szDigits As String = New String(szTel.Where(Function(c) Char.IsDigit(c)).ToArray)
        Return If(szTel.Trim.StartsWith("+"), "+" & szDigits, szDigits)
    End Function

    Public Shared Function ValidTelNum(ByVal szTel As String) As Boolean
        Dim sz As String = CheckTelNum(szTel).TrimStart("+"c)
        Return sz.Length >= 9 AndAlso sz.Length <= 15
    End Function

    Public Shared Function IsValidJson(ByVal szText As String) As Boolean
        If String.IsNullOrWhiteSpace(szText) Then Return False
        Try
            Newtonsoft.Json.Linq.JToken.Parse(szText)
            Return True
        Catch
            Return False
        End Try
    End Function

    Public Shared Function EncodingBase64(ByVal szText As String) As String
        Return Convert.ToBase64String(Encoding.UTF8.GetBytes(If(szText, "")))
    End Function

    ''' <summary>Posts a message to the chat service (registry PostchatURL) for the given account.</summary>
    Public Shared Sub SendToPostchat(ByVal szAccToken As String, ByVal szSenderToken As String, ByVal szMsg As String, ByVal nType As enumPostchatMsgType)
        Try
            Dim szUrl As String = mdRegistry.mdRegGetLocalMachineString("PostchatURL", "http://127.0.0.1:8083/api/message")
            Dim jo As New Newtonsoft.Json.Linq.JObject From {{"accountToken", szAccToken}, {"senderToken", szSenderToken}, {"type", nType.ToString}, {"message", szMsg}}
            Using wc As New WebClient
                wc.Headers(HttpRequestHeader.ContentType) = "application/json"
                wc.Encoding = Encoding.UTF8
                wc.UploadString(szUrl, "POST", jo.ToString)
            End Using
        Catch ex As Exception
            LogException("SendToPostchat", ex, "")
        End Try
    End Sub

    ''' <summary>Asks the SMS hub (registry SMSApiURL) to send the shop's queued SMS (TSMSSend under its SMS key).</summary>
    Public Shared Sub TriggerSendSMS()
        Try
            Using wc As New WebClient
                wc.DownloadString(String.Format("{0}/api/SmsHub/{1}?code={2}", mdRegistry.mdRegGetLocalMachineString("SMSApiURL", "https://smsapi.example"), "Send", gszSMSKeyCode))
            End Using
        Catch ex As Exception
            LogException("TriggerSendSMS", ex, "")
        End Try
    End Sub
#End Region

#Region "Images"
    Public Shared Function ConvertByteArrayToImage(ByVal abImage As Object) As Image
        If abImage Is Nothing OrElse IsDBNull(abImage) Then Return Nothing
        Dim ab As Byte() = CType(abImage, Byte())
        If ab.Length = 0 Then Return Nothing
        Using ms As New MemoryStream(ab)
            Return New Bitmap(Image.FromStream(ms))
        End Using
    End Function

    Public Shared Function ConvertByteArrayToBase64(ByVal abImage As Byte()) As String
        If abImage Is Nothing Then Return ""
        Return Convert.ToBase64String(abImage)
    End Function

    Public Shared Function ConvertBase64ToByteArray(ByVal szBase64 As Object) As Byte()
        If szBase64 Is Nothing OrElse IsDBNull(szBase64) OrElse CStr(szBase64) = "" Then Return Nothing
        Return Convert.FromBase64String(CStr(szBase64))
    End Function

    Public Shared Function ConvertBase64ToImage(ByVal szBase64 As Object) As Image
        Return ConvertByteArrayToImage(ConvertBase64ToByteArray(szBase64))
    End Function

    ''' <summary>An image as bytes in the given format (stored in image columns such as comImg).</summary>
    Public Shared Function ImageToBase64(ByVal img As Image, ByVal fmt As ImageFormat) As Byte()
        If img Is Nothing Then Return Nothing
        Using ms As New MemoryStream
            Using bmp As New Bitmap(img)
                bmp.Save(ms, fmt)
            End Using
            Return ms.ToArray
        End Using
    End Function

    ''' <summary>An image column's value (bytes, or base64 text) as an image.</summary>
    Public Shared Function Base64ToImage(ByVal oImage As Object) As Image
        If TypeOf oImage Is String Then Return ConvertBase64ToImage(oImage)
        Return ConvertByteArrayToImage(oImage)
    End Function

    Private Shared Function ImageBytes(ByVal bmp As Bitmap, ByVal szFormat As String) As Byte()
        Dim fmt As ImageFormat = ImageFormat.Png
        Select Case szFormat.ToLower.TrimStart("."c)
            Case "jpg", "jpeg" : fmt = ImageFormat.Jpeg
            Case "bmp" : fmt = ImageFormat.Bmp
            Case "gif" : fmt = ImageFormat.Gif
        End Select
        Using ms As New MemoryStream
            bmp.Save(ms, fmt)
            Return ms.ToArray
        End Using
    End Function

    ''' <summary>The image scaled to fit nWidth x nHeight, kept in proportion; PNG unless szFormat says.</summary>
    Public Shared Function ResizeImage(ByVal img As Image, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal szFormat As String) As Byte()
        If img Is Nothing Then Return Nothing
        Dim dScale As Double = Math.Min(nWidth / img.Width, nHeight / img.Height)
        Dim w As Integer = Math.Max(1, CInt(img.Width * dScale))
        Dim h As Integer = Math.Max(1, CInt(img.Height * dScale))
        Using bmp As New Bitmap(w, h)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.InterpolationMode = InterpolationMode.HighQualityBicubic
                g.DrawImage(img, 0, 0, w, h)
            End Using
            Return ImageBytes(bmp, szFormat)
        End Using
    End Function

    ''' <summary>The centre square of the image, scaled to nWidth x nHeight.</summary>
    Public Shared Function CroppedSquareImage(ByVal img As Image, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal szFormat As String) As Byte()
        If img Is Nothing Then Return Nothing
        Dim nSide As Integer = Math.Min(img.Width, img.Height)
        Dim rcSrc As New Rectangle((img.Width - nSide) \ 2, (img.Height - nSide) \ 2, nSide, nSide)
        Using bmp As New Bitmap(nWidth, nHeight)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.InterpolationMode = InterpolationMode.HighQualityBicubic
                g.DrawImage(img, New Rectangle(0, 0, nWidth, nHeight), rcSrc, GraphicsUnit.Pixel)
            End Using
            Return ImageBytes(bmp, szFormat)
        End Using
    End Function
#End Region

End Class
