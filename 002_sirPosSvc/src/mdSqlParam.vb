Imports System.Data.SqlClient

''' <summary>
''' Runs the programs' own queries with their values as SQL parameters. aParam holds name and
''' value pairs, e.g. ("@cstid", 12, "@from", Today).
''' </summary>
Public Module mdSqlParam

    Private Function NewCommand(ByVal cn As SqlConnection, ByVal szSQL As String, ByVal aParam() As Object) As SqlCommand
        Dim cmd As New SqlCommand(szSQL, cn)
        For i As Integer = 0 To aParam.Length - 2 Step 2
            cmd.Parameters.AddWithValue(CStr(aParam(i)), If(aParam(i + 1) Is Nothing, DBNull.Value, aParam(i + 1)))
        Next
        Return cmd
    End Function

    ''' <summary>Fills a DataTable or DataSet; False (and a log line) when the query fails.</summary>
    Public Function mdSQLFillParam(ByVal szSQL As String, ByVal oData As Object, ByVal ParamArray aParam() As Object) As Boolean
        Return mdSQLFillParamByConn(mdGetSQLConnectString(False), szSQL, oData, aParam)
    End Function

    ''' <summary>As mdSQLFillParam, on the database that szConn names.</summary>
    Public Function mdSQLFillParamByConn(ByVal szConn As String, ByVal szSQL As String, ByVal oData As Object, ByVal ParamArray aParam() As Object) As Boolean
        Try
            Using cn As New SqlConnection(szConn)
                Using da As New SqlDataAdapter(NewCommand(cn, szSQL, aParam))
                    If TypeOf oData Is DataSet Then
                        da.Fill(CType(oData, DataSet))
                    Else
                        da.Fill(CType(oData, DataTable))
                    End If
                End Using
            End Using
            Return True
        Catch ex As Exception
            clsCommon.LogException("mdSQLFillParam.Error : " & szSQL, ex, "")
            Return False
        End Try
    End Function

    ''' <summary>Runs a statement and returns the first column of the first row (Nothing when none).</summary>
    Public Function mdSQLScalarParam(ByVal szSQL As String, ByVal ParamArray aParam() As Object) As Object
        Using cn As New SqlConnection(mdGetSQLConnectString(False))
            Using cmd As SqlCommand = NewCommand(cn, szSQL, aParam)
                cn.Open()
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

End Module
