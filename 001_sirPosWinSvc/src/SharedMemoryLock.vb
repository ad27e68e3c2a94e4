Imports System.IO
Imports System.Threading

''' <summary>
''' The writers' lock of a SharedMemory slot: the named mutex. Mono's named mutexes don't reach other
''' processes, so on Linux a lock on the file &lt;name&gt;.lock in the temporary folder is taken as well.
''' </summary>
Friend Class SharedMemoryLock
    Implements IDisposable

    Private ReadOnly _oMutex As Mutex
    Private ReadOnly _fsLock As FileStream

    Public Sub New(ByVal szName As String, ByRef bCreated As Boolean)
        _oMutex = New Mutex(False, szName, bCreated)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            _fsLock = New FileStream(Path.Combine(clsCommon.GetTmpFolder(), szName & ".lock"), FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite)
        End If
    End Sub

    Public Sub WaitOne()
        _oMutex.WaitOne()
        Do While _fsLock IsNot Nothing
            Try
                _fsLock.Lock(0, 1)
                Exit Do
            Catch ex As IOException
                Thread.Sleep(10)
            End Try
        Loop
    End Sub

    Public Sub ReleaseMutex()
        _fsLock?.Unlock(0, 1)
        _oMutex.ReleaseMutex()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _fsLock?.Dispose()
        _oMutex.Dispose()
    End Sub
End Class
