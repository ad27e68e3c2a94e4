Imports System.Text
Imports sirPosSvc

' The SQL text that 002's mdSqlTSql builds; every save in both apps sends it.
Public Class SqlTSqlTests

    <Fact>
    Public Sub InsertSetDeleteEachEndWithTheRollbackGuard()
        ' The builder appends each statement to the string passed in, so one SQL text grows across
        ' these four calls.
        Dim sql As String = mdSqlTSql.mdSQLTransStart()
        mdSqlTSql.mdSQLTransInsert(sql, "TUnit", "untName", "N'PCS'")
        mdSqlTSql.mdSQLTransSet(sql, "TUnit", "untName=N'BOX'", "untid=1")
        mdSqlTSql.mdSQLTransDelete(sql, "TUnit", "untid=2")
        Dim guard As String = " IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;"
        ' Splitting on vbNewLine and dropping empty pieces leaves one element per statement, so
        ' the order and the rollback guard after each write can be checked exactly.
        Dim lines As String() = sql.Split(New String() {vbNewLine}, StringSplitOptions.RemoveEmptyEntries)
        ' The DELETE line keeps a trailing space after its semicolon, unlike INSERT and UPDATE.
        Assert.Equal({" declare @dbid int ", " begin transaction ",
                      " INSERT TUnit(untName) Values(N'PCS');", guard,
                      " UPDATE TUnit SET untName=N'BOX' WHERE untid=1;", guard,
                      " DELETE FROM TUnit WHERE untid=2; ", guard}, lines)
    End Sub

    <Fact>
    Public Sub BuilderFormsLeaveOutAnEmptyCondition()
        Dim sql As New StringBuilder
        mdSqlTSql.mdSQLTransSet(sql, "TCommon", New StringBuilder("comInt32=1"))
        ' An empty condition string, like the overload given no condition at all, must produce no
        ' WHERE clause.
        mdSqlTSql.mdSQLTransDelete(sql, "TTmp", "")
        Assert.Contains(" UPDATE TCommon SET comInt32=1;", sql.ToString)
        Assert.Contains(" DELETE FROM TTmp; ", sql.ToString)
        Assert.DoesNotContain("WHERE", sql.ToString)
    End Sub

    <Fact>
    Public Sub SearchStringWrapsWildcardsAndEscapesQuotes()
        ' The flag is shared global state, so it is saved here and restored in Finally to keep
        ' other tests unaffected.
        Dim saved As Boolean = mdConst.gbUseAdvanceSearch
        Try
            mdConst.gbUseAdvanceSearch = False
            Assert.Equal("%O''Neil%", mdSqlTSql.mdSQLMakeSearchString("O'Neil"))
            ' Asterisks become %, and the asserted result shows no doubled % where a wildcard sits
            ' next to another.
            Assert.Equal("%a%b%", mdSqlTSql.mdSQLMakeSearchString("a**b%"))
            Assert.Equal("%", mdSqlTSql.mdSQLMakeSearchString(""))
            mdConst.gbUseAdvanceSearch = True
            ' With advanced search on, no leading or trailing % is added.
            Assert.Equal("a%b", mdSqlTSql.mdSQLMakeSearchString("a*b"))
        Finally
            mdConst.gbUseAdvanceSearch = saved
        End Try
    End Sub

    <Fact>
    Public Sub FullSearchJoinsWordsWithAndOrOr()
        Dim disp As String = ""
        ' Words split on && become AND-joined LIKE terms, each wrapped in % with quotes doubled;
        ' disp receives the raw input.
        Assert.Equal("n like '%a%' AND n like '%b''c%'", mdSqlTSql.mdSQLMakeFullSearchString("n", "a&&b'c", disp))
        Assert.Equal("a&&b'c", disp)
        disp = ""
        Assert.Equal("n like '%a%' OR n like '%b%'", mdSqlTSql.mdSQLMakeFullSearchString("n", "a||b", disp))
    End Sub

End Class
