''' <summary>
''' Runs SQL text through a clsSQLConn created per call from mdGetSQLConnectString and disposed by
''' Using. Each path logs a failure together with its SQL and then handles it differently: execution
''' rethrows, filling returns False, and the scalar query returns Nothing.
''' </summary>
Module mdSqlComm
    '-----------------------------
    'Return False if Execute False
    'Return True if Execute OK.
    '-----------------------------
    Public Function mdDBExecString(ByVal SQL As String, Optional ByVal bLocalConnOnly As Boolean = False) As Boolean

        Try
            Using oConn As New clsSQLConn(mdGetSQLConnectString(bLocalConnOnly))
                mdDBExecString = oConn.ExecString(SQL)
            End Using
        Catch ex As Exception
            mdLogException(ex, False, False, "SQL: " & SQL)
            ' The exception is rethrown after logging, so callers of mdDBExecString still have to
            ' handle it.
            Throw
        End Try

    End Function

    Public Function mdSQLFillData(ByVal SQL As String, _
                                  ByVal DataFill As Object, _
                                  Optional ByVal bLocalConnOnly As Boolean = False, _
                                  Optional ByVal srcTableName As String = Nothing _
                                  ) As Boolean

        Try
            Using oConn As New clsSQLConn(mdConst.mdGetSQLConnectString(bLocalConnOnly))
                mdSQLFillData = oConn.FillData(SQL, DataFill, srcTableName)
            End Using
        Catch ex As Exception
            mdLogException(ex, False, False, "SQL: " & SQL)
            Return False
        End Try

    End Function

    '-----------------------------------
    'Returning NULL if any error occurs
    '-----------------------------------
    Public Function mdSQLTransEndRet(ByRef SQL As String, Optional ByVal bLocalConnOnly As Boolean = False) As Object

        Try
            Using oConn As New clsSQLConn(mdGetSQLConnectString(bLocalConnOnly))
                mdSQLTransEndRet = oConn.ExecuteScalar(SQL)
            End Using
        Catch ex As Exception
            mdLogException(ex, False, False, "SQL: " & SQL)
            ' A Nothing result means an exception was already logged, so callers can test for
            ' Nothing instead of catching.
            Return Nothing
        End Try

    End Function


End Module
