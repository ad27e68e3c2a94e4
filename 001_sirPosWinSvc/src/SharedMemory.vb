' Shares small text values between processes through a named memory-mapped file in the temp
' AppData folder, with a named lock guarding writes. Each instance opens the file, map and lock in
' its constructor. Callers then read or write one length-prefixed string padded to the map size,
' and dispose the instance to release all three. The shared helpers open a short-lived instance
' per call for three fixed maps: the database name, a restart flag that is cleared when read, and
' three pipe-separated process ID slots that keep a second live sirPosBack process from claiming a
' task slot.
Imports System.IO.MemoryMappedFiles
Imports System.Threading
Imports System.IO

Public Class SharedMemory
    Implements System.IDisposable

    ''' <summary>
    ''' Each value is the index of one pipe-separated slot in the TaskRunning map, so the order must
    ''' stay 0, 1, 2 to match the three-slot loop in WriteRunningService.
    ''' </summary>
    Public Enum TaskRuning
        AutoSync = 0
        AutoBackup
        ScheduleBackup
    End Enum
    ''' <summary>
    ''' Used as the file name, the map name and the suffix of the lock name, so every process
    ''' passing the same name shares one set of data and one lock.
    ''' </summary>
    Private smName As String
    Private smLock As SharedMemoryLock
    ''' <summary>
    ''' Capacity in bytes of the file, the map and the view; every user of one name needs to pass
    ''' the same size.
    ''' </summary>
    Private smSize As Integer
    Private locked As Boolean
    Private mmf As MemoryMappedFile
    Private accessor As MemoryMappedViewStream

    ' IDisposable
    Private disposedValue As Boolean ' To detect redundant calls
    ''' <summary>
    ''' Only the first call closes; later calls find disposedValue set and do nothing, whatever
    ''' disposing is.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            Me.Close()
            Me.disposedValue = True
        End If
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Open logs and rethrows, so a failure to open reaches the caller; forceDelete removes the
    ''' backing file first, and Delete only logs its own errors.
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal size As Integer, Optional ByVal forceDelete As Boolean = False)
        smName = name
        smSize = size
        If forceDelete Then
            Delete()
        End If
        Open()
    End Sub

    Public Function Open() As Boolean
        Try
            Dim tempFolder As String = String.Format("{0}\AppData", clsCommon.GetTmpFolder())
            If Not Directory.Exists(tempFolder) Then
                Directory.CreateDirectory(tempFolder)
            End If
            ' OpenOrCreate lets the first process create the file at smSize bytes and later
            ' processes attach to the same content.
            mmf = MemoryMappedFile.CreateFromFile(String.Format("{0}\{1}.data", tempFolder, smName), FileMode.OpenOrCreate, smName, smSize, MemoryMappedFileAccess.ReadWriteExecute)
            accessor = mmf.CreateViewStream(0, smSize)

            smLock = New SharedMemoryLock($"SM_LOCK_{smName}", locked)
            Return True
        Catch ex As Exception
            clsCommon.LogException("SharedMemory.Create", ex)
            Throw
        End Try
    End Function

    Public Function Delete() As Boolean
        Dim ret As Boolean = False
        Try
            Dim tempFolder As String = String.Format("{0}\AppData", clsCommon.GetTmpFolder())
            File.Delete(String.Format("{0}\{1}.data", tempFolder, smName))
        Catch ex As Exception
            clsCommon.LogException("SharedMemory.Delete", ex)
        End Try
        Return ret
    End Function

    Public Sub Close()
        Try
            ' The null-conditional calls let Close run after an Open that failed before setting
            ' every field.
            accessor?.Dispose()
            mmf?.Dispose()
            smLock?.Dispose()
        Catch ex As Exception
            clsCommon.LogException("SharedMemory.Close", ex)
        End Try
    End Sub

    Public Function Read() As String
        Dim value As String = ""
        Try
            ' A fresh view reads from offset 0; BinaryReader reads the length prefix and then that
            ' many bytes, so a new zero-filled file yields an empty string.
            Using stream As MemoryMappedViewStream = mmf.CreateViewStream()
                Dim reader As New BinaryReader(stream)
                value = reader.ReadString().Trim()
            End Using
        Catch ex As Exception
            clsCommon.LogException("SharedMemory.Read", ex)
        End Try
        Return value
    End Function

    Public Function Write(ByVal value As String) As Boolean
        Dim ret As Boolean = False
        Try
            ' Write takes the named lock itself, so callers only need their own lock when a read
            ' and a write must stay together.
            smLock.WaitOne()
            Using stream As MemoryMappedViewStream = mmf.CreateViewStream()
                Dim writer As New BinaryWriter(stream)
                ' Padding overwrites any longer earlier value; with the length byte in front it fills
                ' smSize. For example, with size 10, "1" is stored as "1" plus 8 spaces, and Read
                ' trims them off.
                writer.Write(value.PadRight(smSize - 1))
            End Using
            ret = True
        Catch ex As Exception
            clsCommon.LogException("SharedMemory.Write", ex)
        Finally
            smLock.ReleaseMutex()
        End Try
        Return ret
    End Function

    Public Shared Sub WriteDatabaseName()
        Try
            Using sm As New SharedMemory("DbName", 100)
                sm.Write(mdConst.mdGetSQLDBName)
            End Using
        Catch ex As Exception
            clsCommon.LogException("SharedMemory.WriteDatabaseName.Error ", ex)
        End Try
    End Sub

    Public Shared Function ReadDatabaseName() As String
        Dim ret As String = ""
        Try
            Using sm As New SharedMemory("DbName", 100)
                ' Read's Trim removes spaces but not NUL characters, so those are trimmed here.
                ret = sm.Read().TrimEnd(New Char() {Chr(0)})
            End Using
        Catch ex As Exception
            clsCommon.LogException("SharedMemory.ReadDatabaseName.Error ", ex)
        End Try
        Return ret
    End Function

    Public Shared Sub TriggerRestartService()
        Try
            Using sm As New SharedMemory("restartsvc", 10)
                sm.Write("1")
            End Using
        Catch ex As Exception
            clsCommon.LogException("SharedMemory.TriggerRestartService.Error ", ex)
        End Try
    End Sub

    Public Shared Function NeedRestartService() As Boolean
        Dim ret As Boolean = False
        Try
            Using sm As New SharedMemory("restartsvc", 10)
                ' The flag is cleared when seen: a "1" is overwritten with "0", so later polls
                ' return False until the next trigger.
                If sm.Read() = "1" Then
                    ret = True
                    sm.Write("0")
                End If
            End Using
        Catch ex As Exception
            clsCommon.LogException("SharedMemory.NeedRestartService.Error ", ex)
        End Try
        Return ret
    End Function
    Public Shared Function WriteRunningService(ByVal TaskId As TaskRuning, ByVal ProcessId As String) As Boolean
        Dim ret As Boolean = False
        Try
            Using sm As New SharedMemory("TaskRunning", 50)
                ' Held across read, check and write so two callers cannot both claim the slot.
                sm.smLock.WaitOne()
                Try
                ' Holds up to three PIDs; for example "|1234|" with TaskId AutoBackup and
                ' ProcessId "5678" gives "|5678|" if 1234 is no longer a live sirPosBack process,
                ' and returns False otherwise.
                Dim RunningTask As String = sm.Read()
                Dim tmpRunningTask As String
                ' An empty map is treated as three empty slots.
                If RunningTask = "" Then
                    RunningTask = "||"
                End If
                Dim arrTaskRunning() As String = RunningTask.Split("|")

                tmpRunningTask = ""
                For i As Integer = 0 To 2
                    If i > 0 Then
                        tmpRunningTask += "|"
                    End If
                    ' i is compared with the enum's underlying value, so only the slot for TaskId
                    ' is replaced; the other two are copied, with missing ones written as empty.
                    If i = TaskId Then
                        If IsProcessRunning(mdUtil.mdVal(arrTaskRunning(i))) Then ' process already runing
                            ' Returning inside the Try still runs the Finally, so the lock is
                            ' released and ret stays False.
                            Return False
                        Else
                            tmpRunningTask += ProcessId
                        End If
                    Else
                        tmpRunningTask += If(i < arrTaskRunning.Length, arrTaskRunning(i), "")
                    End If
                Next
                sm.Write(tmpRunningTask)
                Finally
                    sm.smLock.ReleaseMutex()
                End Try
            End Using
            ' Reached only when no exception occurred and the slot was empty or held by a process
            ' that is gone.
            ret = True
        Catch ex As Exception
            clsCommon.LogException("SharedMemory.WriteRunningService.Error ", ex)
        End Try
        Return ret
    End Function
    Public Shared Function GetRunningService() As List(Of Integer)
        Dim arrRunningService As New List(Of Integer)
        Try
            Using sm As New SharedMemory("TaskRunning", 50)
                ' Blank and zero entries are skipped, so the list holds only PIDs and loses which
                ' slot each came from: "|5678|" gives {5678}. Whether those processes still run
                ' isn't checked here.
                Dim arrTaskRunning() As String = sm.Read().Split("|")
                For Each TaskId As String In arrTaskRunning
                    If TaskId.Trim() <> "" Then
                        If mdUtil.mdVal(TaskId) <> 0 Then arrRunningService.Add(mdUtil.mdVal(TaskId))
                    End If
                Next
            End Using
        Catch ex As Exception
            clsCommon.LogException("SharedMemory.GetRunningService.Error ", ex)
        End Try
        Return arrRunningService
    End Function
    Public Shared Function IsProcessRunning(ByVal ProcessId As Integer) As Boolean
        ' 0 is what an empty slot parses to.
        If ProcessId = 0 Then Return False
        Try
            ' GetProcessById throws when no process has that ID, which lands in the Catch; a live
            ' ID counts only if clsCommon.GetProcessesByName returns it for "sirPosBack", so a
            ' reused PID owned by another program reads as not running.
            Dim p As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessById(ProcessId)
            If clsCommon.GetProcessesByName("sirPosBack").Any(Function(x) x.Id = p.Id) Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function

End Class
