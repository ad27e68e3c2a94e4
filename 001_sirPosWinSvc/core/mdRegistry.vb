Imports Microsoft.Win32

''' <summary>
''' The program's settings in the registry (Mono keeps it in files): machine settings under
''' HKEY_LOCAL_MACHINE\SOFTWARE\sirPos, written by the installer, and the user's own choices under
''' HKEY_CURRENT_USER\Software\sirPos.
''' </summary>
Public Module mdRegistry
    Private Const REG_KEY As String = "Software\sirPos"

    ' One thread at a time in a hive: Mono keeps one entry for all the open keys of a path, so a thread
    ' that closes its key takes the values away from another thread's key, which then reads nothing.
    Private Function mdRegRead(ByVal hive As RegistryKey, ByVal szName As String) As Object
        SyncLock hive
            Try
                Using key As RegistryKey = hive.OpenSubKey(REG_KEY, False)
                    If key Is Nothing Then Return Nothing
                    Return key.GetValue(szName, Nothing)
                End Using
            Catch ex As Exception
                Return Nothing
            End Try
        End SyncLock
    End Function

    Private Sub mdRegWrite(ByVal hive As RegistryKey, ByVal szName As String, ByVal oValue As Object, ByVal kind As RegistryValueKind)
        SyncLock hive
            Using key As RegistryKey = hive.CreateSubKey(REG_KEY)
                key.SetValue(szName, oValue, kind)
            End Using
        End SyncLock
    End Sub

    ''' <summary>A machine setting as text, or szDefault when it is not set.</summary>
    Public Function mdRegGetLocalMachineString(ByVal szName As String, Optional ByVal szDefault As String = "") As String
        Dim o As Object = mdRegRead(Registry.LocalMachine, szName)
        If o Is Nothing Then Return szDefault
        Return CStr(o)
    End Function

    Public Function mdRegGetString(ByVal szName As String, Optional ByVal szDefault As String = "") As String
        Dim o As Object = mdRegRead(Registry.CurrentUser, szName)
        If o Is Nothing Then Return szDefault
        Return CStr(o)
    End Function

    Public Sub mdRegSetString(ByVal szName As String, ByVal szValue As String)
        mdRegWrite(Registry.CurrentUser, szName, If(szValue, ""), RegistryValueKind.String)
    End Sub

    Public Function mdRegGetValue(ByVal szName As String, Optional ByVal nDefault As Integer = 0) As Integer
        Dim o As Object = mdRegRead(Registry.CurrentUser, szName)
        If o Is Nothing OrElse Not IsNumeric(o) Then Return nDefault
        Return CInt(o)
    End Function

    Public Sub mdRegSetValue(ByVal szName As String, ByVal nValue As Integer)
        mdRegWrite(Registry.CurrentUser, szName, nValue, RegistryValueKind.DWord)
    End Sub
End Module
