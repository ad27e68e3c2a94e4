Imports System.Data.SqlClient
Imports sirPosSvc
Imports System.Text.RegularExpressions

' The foundation every save and read rests on: the connection that the settings give, the quoting of
' mdDBUtil, the TDocName ids of clsDBExec.SQLGetDocName and the audit log of DoDBLog, against the SQL
' Server stand-in.
<Collection("SQL Server")>
Public Class FoundationTests

    Private Shared s_bCreated As Boolean
    Private ReadOnly _oSql As SqlServerFixture

    Public Sub New(ByVal oSql As SqlServerFixture)
        _oSql = oSql
        oSql.SetMachineSetting("Server", "127.0.0.1," & oSql.Port)
        If Not s_bCreated Then oSql.CreateDatabase("fndtest")
        s_bCreated = True
        gszDBName = "fndtest"
    End Sub

    Private Function Scalar(ByVal szSQL As String) As Object
        Using db As New clsSQLConn(mdGetSQLConnectString(False))
            Return db.ExecuteScalar(szSQL)
        End Using
    End Function

    <Fact>
    Public Sub TheSettingsGiveTheConnectionToTheServerAndDatabase()
        Dim cs As New SqlConnectionStringBuilder(mdGetSQLConnectString(False))
        Assert.Equal("127.0.0.1," & _oSql.Port, cs.DataSource)
        Assert.Equal("fndtest", cs.InitialCatalog)
        Assert.Equal("master", New SqlConnectionStringBuilder(mdGetMasterSQLConnectString()).InitialCatalog)
        Using db As New clsSQLConn(mdGetSQLConnectString(False))
            Assert.True(db.IsConnOK(False))
        End Using
        _oSql.SetMachineSetting("Server", "127.0.0.1,1")
        Try
            Using db As New clsSQLConn(mdGetSQLConnectString(False))
                Assert.False(db.IsConnOK(False))
            End Using
        Finally
            _oSql.SetMachineSetting("Server", "127.0.0.1," & _oSql.Port)
        End Try
    End Sub

    <Fact>
    Public Sub InstStringValuesComeBackAsTheyWereGiven()
        Dim szFields As String = "", szValues As String = "", szSet As String = ""
        mdDBInstString(szFields, szValues, "unitID", 7, szSet)
        mdDBInstString(szFields, szValues, "bchid", "@bchid", szSet, True)
        mdDBInstString(szFields, szValues, "unitName", "O'Neil's", szSet)
        mdDBInstString(szFields, szValues, "unitSyncFlag", True, szSet)
        Assert.Equal("unitID,bchid,unitName,unitSyncFlag", szFields)
        Assert.Equal("unitID=7,bchid=@bchid,unitName=N'O''Neil''s',unitSyncFlag=1", szSet)

        Dim sql As String = " DECLARE @bchid int SET @bchid=0 " & mdSqlTSql.mdSQLTransStart()
        mdSqlTSql.mdSQLTransInsert(sql, "TUnit", szFields, szValues)
        sql &= " COMMIT TRANSACTION SELECT 1 "
        Assert.Equal(1, mdSqlComm.mdSQLTransEndRet(sql))
        Assert.Equal("O'Neil's", Scalar("SELECT unitName FROM TUnit WHERE unitID=7 AND unitSyncFlag=1"))
        Assert.Equal("'2026-03-04 05:06:07'", mdSQLDateTime(New Date(2026, 3, 4, 5, 6, 7), True))
        Assert.Equal("", mdSQLMkStr(DBNull.Value))
    End Sub

    <Fact>
    Public Sub DocNameGivesOneIdPerTextAndNullForNoValue()
        Dim sql As String = " DECLARE @a int, @b int, @c int, @n int "
        clsDBExec.SQLGetDocName(sql, "@a", "Table 5")
        clsDBExec.SQLGetDocName(sql, "@b", "Table 5")
        clsDBExec.SQLGetDocName(sql, "@c", "Table 6")
        clsDBExec.SQLGetDocName(sql, "@n", DBNull.Value)
        sql &= " SELECT CAST(CASE WHEN @a=@b AND @a<>@c AND @n IS NULL THEN 1 ELSE 0 END AS int) "
        Assert.Equal(1, Scalar(sql))
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM TDocName WHERE docName=N'Table 5'"))
    End Sub

    <Fact>
    Public Sub DBLogWritesTheLineThatTheLogListShows()
        glUsrName = "Admin"
        clsDBExec.DoDBLog(enumDBLog.LogReprintReceipt, "R000123", 12.5D, "POS1")
        Dim dt As New DataTable
        mdSqlComm.mdSQLFillData("SELECT LogTypeid, LogAmount, LogDevName, LogUsrName, LogMsg FROM VLog", dt, False, Nothing)
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(New Object() {CByte(enumDBLog.LogReprintReceipt), 12.5D, "POS1", "Admin", "R000123"}, dt.Rows(0).ItemArray)
    End Sub

    ' A number with a decimal point reads the same under a culture whose decimal separator is a comma.
    <Fact>
    Public Sub ValReadsTheDecimalPointUnderACommaCulture()
        Dim oCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Assert.Equal(12.5, mdUtil.mdVal("RM 12.50"))
            Assert.Equal(12L, mdUtil.mdLong("12.4"))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = oCulture
        End Try
    End Sub

    ' Every literal (file, key) pair that the code passes to mdGetLangString has its text in the file's
    ' string table; the file is a literal, a form's Name as its designer sets it, or a class's constant.
    ' So has every column name of a search that a form asks for (a grid column made for each column the
    ' search brings) where the code names that column itself.
    <Fact>
    Public Sub EveryLanguageStringTheCodeAsksForHasItsText()
        Dim szRoot As String = GetType(FoundationTests).Assembly.GetCustomAttributes(GetType(Reflection.AssemblyMetadataAttribute), False).
            Cast(Of Reflection.AssemblyMetadataAttribute).First(Function(a) a.Key = "RepoRoot").Value
        Dim dicText As Dictionary(Of String, String) = {"001_sirPosWinSvc", "002_sirPosSvc", "003_cyraDex", "005_lorlaVia"}.
            SelectMany(Function(d) IO.Directory.GetFiles(IO.Path.Combine(szRoot, d), "*.vb", IO.SearchOption.AllDirectories)).
            ToDictionary(Function(f) f, Function(f) IO.File.ReadAllText(f))
        Dim szClass As Func(Of String, String) = Function(t) Regex.Match(t, "\bClass\s+(\w+)").Groups(1).Value
        Dim dicName As New Dictionary(Of String, String)
        For Each t As String In dicText.Values
            Dim m As Match = Regex.Match(t, "(?m)^\s*(?:Me\.)?Name = ""(\w+)""")
            If m.Success Then dicName(szClass(t)) = m.Groups(1).Value
        Next
        Dim lstMissing As New List(Of String), nCalls As Integer
        For Each t As String In dicText.Values
            For Each m As Match In Regex.Matches(t, "(?m)(?<!^[ \t]*'.*)mdGetLangString\(\s*(""\w+""|Me\.Name|Name|_sz\w+)\s*,\s*""([^""]*)""\s*[,)]")
                Dim szArg As String = m.Groups(1).Value
                nCalls += 1
                Dim szFile As String = If(szArg.StartsWith(""""), szArg.Trim(""""c),
                    If(szArg.StartsWith("_"), Regex.Match(t, "Const " & szArg & " As String = ""(\w+)""").Groups(1).Value, dicName(szClass(t))))
                ' A missing table or key gives back the default.
                If mdTools.mdGetLangString(szFile, m.Groups(2).Value, vbNullChar) = vbNullChar Then lstMissing.Add(szFile & "." & m.Groups(2).Value)
            Next
            ' A key that is a column name of the search (dt.Columns(i).ColumnName): each name that the
            ' asking method's SQL gives an outer column (AS name, in the method or in the SQL text it
            ' formats), unless the form or clsSQLColumn heads that column already.
            For Each m As Match In Regex.Matches(t, "(?m)(?<!^[ \t]*'.*)mdGetLangString\(\s*(?:Me\.)?Name,\s*\w+\.Columns\(\w+\)\.ColumnName")
                Dim nStart As Integer = Regex.Match(t.Substring(0, m.Index), "(?m)^[ \t]*(?:(?:Private|Public|Friend|Protected|Shared)\s+)*(?:Sub|Function)\s", RegexOptions.RightToLeft).Index
                Dim szBody As String = Regex.Replace(t.Substring(nStart, New Regex("End (?:Sub|Function)").Match(t, m.Index).Index - nStart), "(?m)^[ \t]*'.*$", "")
                Dim lstSql As New List(Of String) From {szBody}
                For Each d As Match In Regex.Matches(t, "(?ms)^\s*(?:Dim|Private|Public)\s+(\w+)\s+As String = (""(?:[^""]|"""")*""|<a><!\[CDATA\[.*?\]\]>)")
                    If Regex.IsMatch(szBody, "\b" & d.Groups(1).Value & "\b") Then lstSql.Add(d.Groups(2).Value)
                Next
                Dim szHeaded As String = String.Concat(dicText.Values.Where(Function(u) szClass(u) = szClass(t) OrElse szClass(u) = "clsSQLColumn"))
                For Each szSql As String In lstSql
                    For Each a As Match In Regex.Matches(szSql, "(?<!(?i:from|join)\s+\w+\s+|@\w+\s+)\b(?:AS|as)\s+\[?(\w+)")
                        Dim szPre As String = szSql.Substring(0, a.Index), szKey As String = a.Groups(1).Value
                        If szPre.Count(Function(c) c = "("c) <> szPre.Count(Function(c) c = ")"c) OrElse Regex.IsMatch(szHeaded, "(?:AddField\(|FieldName = |htCol\.Add\()""" & szKey & """") Then Continue For
                        nCalls += 1
                        If mdTools.mdGetLangString(dicName(szClass(t)), szKey, vbNullChar) = vbNullChar Then lstMissing.Add(dicName(szClass(t)) & "." & szKey)
                    Next
                Next
            Next
        Next
        Assert.Empty(lstMissing.Distinct())
        Assert.True(nCalls > 1000)
    End Sub

End Class
