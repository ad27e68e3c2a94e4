' Runs as a Windows service that waits for a reachable SQL database, then starts order signalling
' and periodic sync, backup and upload runs of sirPosBack.exe. DoInit only builds objects and
' starts the one-second tmProcess timer. Each tmProcess tick compares the database name from
' SharedMemory with gszDBName and checks the restart request, stopping the service via DoStop when
' needed. It calls DoStart once CheckSQLConn succeeds. DoStart sets the _bNeed flags that
' tmSync_Elapsed reads, and DoStop waits on _bIsRunning so it never stops timers mid-run.
Imports System.ServiceProcess
Imports System.Threading
Imports System.Timers
Imports System.Windows.Forms

Public Class SirPosService
    Private tmSync As System.Timers.Timer
    Private tmProcess As System.Timers.Timer
    Private OrderSignal As clsClientSignalRManager
    ''' <summary>
    ''' True only after DoStart finishes without error; tmProcess_Elapsed starts the service while
    ''' it is False, and DoStop does nothing while it is False.
    ''' </summary>
    Private _bInit As Boolean = False
    ''' <summary>
    ''' Set for the whole of a tmSync_Elapsed run so DoStop can wait for the launched processes to
    ''' finish.
    ''' </summary>
    Private _bIsRunning As Boolean = False
    Private _bNeedSignal As Boolean = False
    Private _bNeedSync As Boolean = False
    Private _bNeedBackup As Boolean = False
    Private _bNeedUpload As Boolean = False

    Private Const bShowLog As Boolean = False

    Protected Overrides Sub OnStart(ByVal args() As String)
        DoInit()

    End Sub
    Protected Overrides Sub OnStop()
        DoStop()

    End Sub

    ''' <summary>
    ''' Nothing here depends on the database; the real start is left to tmProcess_Elapsed so it can
    ''' retry each second until SQL is reachable.
    ''' </summary>
    Private Sub DoInit()
        Try
            Console.WriteLine("Service Initialize")
            clsCommon.LogException("Service Initialize", Nothing, "")

            _bInit = False

            OrderSignal = New clsClientSignalRManager()

            ' The first sync run comes 180000 ms (3 minutes) after tmSync starts; tmSync_Elapsed
            ' then replaces the interval with the one from GetSyncInterval.
            tmSync = New System.Timers.Timer With {
                .Interval = 180000
            }
            AddHandler tmSync.Elapsed, AddressOf tmSync_Elapsed
            tmProcess = New System.Timers.Timer With {
                .Interval = 1000
            }
            AddHandler tmProcess.Elapsed, AddressOf tmProcess_Elapsed

            tmProcess.Start()
            Console.WriteLine("Service Initialized")
            clsCommon.LogException("Service Initialized", Nothing, "")
        Catch ex As Exception
            clsCommon.LogException("DoInit.Error : ", ex, "")
        End Try
    End Sub
    Private Sub DoStart()
        Try
            Console.WriteLine("Service Starting")
            clsCommon.LogException("Service Starting", Nothing, "")

            Call clsCommon.GetModuleStartupType()

            _bNeedSignal = False
            _bNeedSync = False
            _bNeedBackup = False
            _bNeedUpload = False

            ' Example: a server branch in position mode with an empty gszSyncMchtCode gets
            ' signalling and backup but no sync or upload; branch id 9999 gets none of them.
            If gnBchid <> 9999 Then
                _bNeedSignal = True
                If clsCommon.IsServer() Then
                    If gProgramMode = ProgramMode.positionmode Then
                        _bNeedBackup = True
                        If gszSyncMchtCode <> "" Then
                            _bNeedSync = True
                            _bNeedUpload = True
                        End If
                    End If
                End If
            End If

            If _bNeedSignal Then
                OrderSignal.Run()
            End If

            ' tmSync only starts when at least one timed task is enabled, so a client gets
            ' signalling only.
            If _bNeedSync OrElse _bNeedBackup OrElse _bNeedUpload Then
                tmSync.Start()
            End If

            _bInit = True
            Console.WriteLine("Service Started")
            clsCommon.LogException("Service Started", Nothing, "")
        Catch ex As Exception
            _bInit = False
            _bNeedSignal = False
            _bNeedSync = False
            _bNeedBackup = False
            _bNeedUpload = False
            clsCommon.LogException("DoStart.Error ", ex, "")
        End Try
    End Sub
    Private Sub DoStop()
        Try
            ' Calling it twice, or before DoStart has succeeded, does nothing.
            If Not _bInit Then Exit Sub

            Console.WriteLine("Service Stopping")
            clsCommon.LogException("Service Stopping", Nothing, "")

            ' Polls every 2 seconds while a sync run's child processes are still working.
            Do While _bIsRunning
                Thread.Sleep(2000)
            Loop

            tmSync.Stop()
            tmProcess.Stop()

            _bInit = False
            _bNeedSignal = False
            _bNeedSync = False
            _bNeedBackup = False
            _bNeedUpload = False
            OrderSignal.Dispose()
            Console.WriteLine("Service Stopped")
            clsCommon.LogException("Service Stopped", Nothing, "")
        Catch ex As Exception
            clsCommon.LogException("DoStop.Error : ", ex, "")
        End Try
    End Sub
    Private Sub tmProcess_Elapsed(sender As Object, e As ElapsedEventArgs)
        ' Stopped for the whole tick and restarted at the end, so slow starts or stops cannot
        ' overlap with the next tick.
        tmProcess.Stop()
        Dim szDB As String = SharedMemory.ReadDatabaseName().Trim
        Dim bNeedRestart As Boolean = SharedMemory.NeedRestartService()
        Try
            ' A changed name stops the service; the Not _bInit branch below then restarts it
            ' against the new name in the same tick if the connection check passes.
            If gszDBName.ToLower.Trim <> szDB.ToLower.Trim Then
                DoStop()
                gszDBName = szDB
            End If
            If bNeedRestart AndAlso _bInit Then
                DoStop()
            End If
            If Not _bInit Then
                If CheckSQLConn() Then
                    DoStart()
                End If
            End If
        Catch ex As Exception
            clsCommon.LogException("tmProcess.Error ", ex, "")
        End Try
        tmProcess.Start()
    End Sub
    Private Sub tmSync_Elapsed(sender As Object, e As ElapsedEventArgs)
        Try
            _bIsRunning = True
            tmSync.Stop()
            Dim nInterval As Integer = GetSyncInterval()
            If nInterval <= 0 Then
                clsCommon.LogException("Sync Interval is zero. Auto Sync will not run.", Nothing, "")
            Else
                ' Not reached for zero or negative values, so the timer keeps its previous
                ' interval and retries later.
                tmSync.Interval = nInterval
                If _bNeedSync Then
                    ' WaitForExit makes the three tasks run one after another, in the order sync,
                    ' backup, upload.
                    Call Process.Start(IO.Path.Combine(My.Application.Info.DirectoryPath, "sirPosBack.exe"), "-autosync").WaitForExit()
                End If
                If _bNeedBackup Then
                    Call Process.Start(IO.Path.Combine(My.Application.Info.DirectoryPath, "sirPosBack.exe"), "-autobackup").WaitForExit()
                End If
                If _bNeedUpload Then
                    Call Process.Start(IO.Path.Combine(My.Application.Info.DirectoryPath, "sirPosBack.exe"), "-schedulebackup").WaitForExit()
                End If
            End If
        Catch ex As Exception
            clsCommon.LogException("tmSync.Error ", ex, "")
        Finally
            ' Runs even after an error, so DoStop is released and the timer keeps firing.
            _bIsRunning = False
            tmSync.Start()
        End Try
    End Sub
    Private Function CheckSQLConn() As Boolean
        ' Any exception counts as a failed connection, and each failure is logged with the server
        ' and database names.
        CheckSQLConn = False
        Try
            Using dbx As New clsSQLConn(mdGetSQLConnectString(False))
                CheckSQLConn = dbx.IsConnOK(False)
            End Using
        Catch ex As Exception
            CheckSQLConn = False
        End Try
        If Not CheckSQLConn Then clsCommon.LogException($"CheckSQLConn.Error server:{mdGetSQLInst()} dbname: {mdGetSQLDBName()}", Nothing, "")
    End Function
    Private Function GetSyncInterval() As Integer
        Try
            Dim tblComm As New DataTable

            Dim sSQL As String = " SELECT comInt32 FROM TCommon WHERE comid=" & enumTCommon.AutoSyncInterval & " and bchid=" & gnBchid
            Using dbx As New clsSQLConn(mdGetSQLConnectString(False))
                dbx.FillData(sSQL, tblComm, Nothing)
            End Using
            If tblComm.Rows.Count > 0 Then
                ' The stored value is in minutes; for example, 10 gives 10 * 60 * 1000 = 600000
                ' ms. A missing row or a query error gives the 300000 ms default.
                Return mdVal(tblComm.Rows(0)("comInt32")) * 60 * 1000
            End If
            Return 5 * 60 * 1000 ' default
        Catch ex As Exception
            clsCommon.LogException("GetSyncInterval.Error ", ex, "")
            Return 5 * 60 * 1000 ' default
        End Try
    End Function
End Class
