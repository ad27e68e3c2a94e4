Imports System.Data.SqlClient

''' <summary>
''' One connection to SQL Server, opened on first use and closed by Dispose. Commands run as plain
''' batches; errors are thrown to the caller.
''' </summary>
Public Class clsSQLConn
    Implements IDisposable

    ''' <summary>Command timeout in seconds; 0 waits without limit.</summary>
    Public _nCmdTimeOut As Integer = 30
    ''' <summary>Connect timeout in seconds; 0 keeps the connection string's.</summary>
    Public _nConnTimeOut As Integer = 0

    Private ReadOnly _szConnStr As String
    Private _oConn As SqlConnection

    Public Sub New(ByVal szConnStr As String)
        _szConnStr = szConnStr
    End Sub

    Private Function GetConn() As SqlConnection
        If _oConn Is Nothing Then
            Dim szConn As String = _szConnStr
            If _nConnTimeOut > 0 Then
                Dim sb As New SqlConnectionStringBuilder(_szConnStr)
                sb.ConnectTimeout = _nConnTimeOut
                szConn = sb.ConnectionString
            End If
            _oConn = New SqlConnection(szConn)
        End If
        If _oConn.State <> ConnectionState.Open Then _oConn.Open()
        Return _oConn
    End Function

    Private Function NewCommand(ByVal szSQL As String) As SqlCommand
        Dim cmd As New SqlCommand(szSQL, GetConn())
        cmd.CommandTimeout = _nCmdTimeOut
        Return cmd
    End Function

    ''' <summary>
    ''' True when the server answers. With bKeepOpen False the tested connection is closed again.
    ''' </summary>
    Public Function IsConnOK(Optional ByVal bKeepOpen As Boolean = True) As Boolean
        Try
            GetConn()
            If Not bKeepOpen Then _oConn.Close()
            Return True
        Catch ex As Exception
            clsCommon.LogException("clsSQLConn.IsConnOK", ex, "")
            Return False
        End Try
    End Function

    Public Function ExecString(ByVal szSQL As String) As Boolean
        Using cmd As SqlCommand = NewCommand(szSQL)
            cmd.ExecuteNonQuery()
        End Using
        Return True
    End Function

    Public Function ExecuteScalar(ByVal szSQL As String) As Object
        Using cmd As SqlCommand = NewCommand(szSQL)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Fills a DataTable with the first result set, or a DataSet with every result set (as
    ''' szSrcTable, szSrcTable1 ... when a name is given, else Table, Table1 ...).
    ''' </summary>
    Public Function FillData(ByVal szSQL As String, ByVal DataFill As Object, Optional ByVal szSrcTable As String = Nothing) As Boolean
        Using cmd As SqlCommand = NewCommand(szSQL)
            Using da As New SqlDataAdapter(cmd)
                If TypeOf DataFill Is DataSet Then
                    If String.IsNullOrEmpty(szSrcTable) Then
                        da.Fill(CType(DataFill, DataSet))
                    Else
                        da.Fill(CType(DataFill, DataSet), szSrcTable)
                    End If
                ElseIf TypeOf DataFill Is DataTable Then
                    da.Fill(CType(DataFill, DataTable))
                Else
                    Throw New ArgumentException("DataFill must be a DataTable or a DataSet")
                End If
            End Using
        End Using
        Return True
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If _oConn IsNot Nothing Then
            _oConn.Dispose()
            _oConn = Nothing
        End If
    End Sub
End Class
