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

    ''' <summary>
    ''' The name (@p0, @p1 ...) under which oValue goes into a batch built piece by piece: lstParam
    ''' gathers the name and value pairs that this module's functions take as aParam, and an equal
    ''' value keeps its name. A date goes to the second, as mdSQLDateTime writes it; an enum as its
    ''' number.
    ''' </summary>
    Public Function mdSQLAddParam(ByVal lstParam As List(Of Object), ByVal oValue As Object) As String
        If oValue Is Nothing Then oValue = DBNull.Value
        If TypeOf oValue Is [Enum] Then oValue = Convert.ToInt32(oValue)
        If TypeOf oValue Is Char Then oValue = CStr(oValue)
        If TypeOf oValue Is Date Then oValue = CDate(oValue).AddTicks(-(CDate(oValue).Ticks Mod TimeSpan.TicksPerSecond))
        For i As Integer = 1 To lstParam.Count - 1 Step 2
            If lstParam(i).GetType Is oValue.GetType AndAlso lstParam(i).Equals(oValue) Then Return CStr(lstParam(i - 1))
        Next
        Dim szName As String = "@p" & (lstParam.Count \ 2)
        lstParam.Add(szName) : lstParam.Add(oValue)
        Return szName
    End Function

    ''' <summary>As mdSQLTransEndRet: the batch's first value, Nothing (and a log line) when it fails.</summary>
    Public Function mdSQLTransEndRetParam(ByVal szSQL As String, ByVal ParamArray aParam() As Object) As Object
        Return mdSQLTransEndRetParamByConn(mdGetSQLConnectString(False), szSQL, aParam)
    End Function

    ''' <summary>As mdSQLTransEndRetParam, on the database that szConn names.</summary>
    Public Function mdSQLTransEndRetParamByConn(ByVal szConn As String, ByVal szSQL As String, ByVal ParamArray aParam() As Object) As Object
        Try
            Return mdSQLScalarParamByConn(szConn, szSQL, aParam)
        Catch ex As Exception
            clsCommon.LogException("mdSQLTransEndRetParam.Error : " & szSQL, ex, "")
            Return Nothing
        End Try
    End Function

    ''' <summary>Runs one statement of a transaction that the caller holds on cn; errors are thrown.</summary>
    Public Function mdSQLExecParamTrans(ByVal cn As SqlConnection, ByVal tr As SqlTransaction, ByVal szSQL As String, ByVal ParamArray aParam() As Object) As Integer
        Using cmd As SqlCommand = NewCommand(cn, szSQL, aParam)
            cmd.Transaction = tr
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>Runs a statement and returns the first column of the first row (Nothing when none).</summary>
    Public Function mdSQLScalarParam(ByVal szSQL As String, ByVal ParamArray aParam() As Object) As Object
        Return mdSQLScalarParamByConn(mdGetSQLConnectString(False), szSQL, aParam)
    End Function

    ''' <summary>As mdSQLScalarParam, on the database that szConn names.</summary>
    Public Function mdSQLScalarParamByConn(ByVal szConn As String, ByVal szSQL As String, ByVal ParamArray aParam() As Object) As Object
        Return Scalar(szConn, szSQL, 30, aParam)
    End Function

    ''' <summary>As mdSQLScalarParam, for a long batch: it waits as long as the batch takes.</summary>
    Public Function mdSQLScalarParamNoTimeOut(ByVal szSQL As String, ByVal ParamArray aParam() As Object) As Object
        Return Scalar(mdGetSQLConnectString(False), szSQL, 0, aParam)
    End Function

    Private Function Scalar(ByVal szConn As String, ByVal szSQL As String, ByVal nTimeOut As Integer, ByVal aParam() As Object) As Object
        Using cn As New SqlConnection(szConn)
            Using cmd As SqlCommand = NewCommand(cn, szSQL, aParam)
                cmd.CommandTimeout = nTimeOut
                cn.Open()
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

End Module
