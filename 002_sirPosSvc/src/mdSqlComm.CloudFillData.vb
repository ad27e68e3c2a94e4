Partial Module mdSqlComm
    '-----------------------------------------------------------
    'As mdSQLFillData, on the cloud (HQ) server's database.
    'Return False if an error occurs.
    '-----------------------------------------------------------
    Public Function mdSQLFillDataByCloud(ByVal SQL As String, _
                                         ByVal DataFill As Object, _
                                         Optional ByVal srcTableName As String = Nothing _
                                         ) As Boolean

        Try
            ' The connection is made for this one call and disposed by Using, even when FillData
            ' throws.
            Using oConn As New clsSQLConn(mdConst.mdGetCloudSvrSQLConnectString())
                ' Assigning to the function name sets the return value, so FillData's own True or
                ' False is passed through unchanged.
                mdSQLFillDataByCloud = oConn.FillData(SQL, DataFill, srcTableName)
            End Using
        Catch ex As Exception
            ' Any exception, including one from building the connection, is logged with the SQL
            ' text and becomes False.
            mdLogException(ex, False, False, "SQL: " & SQL)
            Return False
        End Try

    End Function
End Module
