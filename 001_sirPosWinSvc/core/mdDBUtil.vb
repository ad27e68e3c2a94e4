Imports System.Globalization
Imports System.Text

''' <summary>
''' Builds the pieces of T-SQL that the parts put together: quoted values, the field and value
''' lists of an INSERT and the col=value list of an UPDATE.
''' </summary>
Public Module mdDBUtil

    ''' <summary>Text for use inside N'...': single quotes doubled; Nothing and DBNull give "".</summary>
    Public Function mdSQLMkStr(ByVal szText As Object) As String
        If szText Is Nothing OrElse IsDBNull(szText) Then Return ""
        Return CStr(szText).Replace("'", "''")
    End Function

    ''' <summary>
    ''' A date literal, quoted: 'yyyy-MM-dd', or 'yyyy-MM-dd HH:mm:ss' with bTime. Nothing and DBNull
    ''' give NULL.
    ''' </summary>
    Public Function mdSQLDateTime(ByVal dtValue As Object, Optional ByVal bTime As Boolean = False) As String
        If dtValue Is Nothing OrElse IsDBNull(dtValue) Then Return "NULL"
        Return "'" & CDate(dtValue).ToString(If(bTime, "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd"), CultureInfo.InvariantCulture) & "'"
    End Function

    ''' <summary>
    ''' The SQL text of a value: strings as N'..', Booleans as 1/0, dates with time, numbers in
    ''' invariant form, Nothing and DBNull as NULL; bRaw passes the text as it is (@variables,
    ''' expressions).
    ''' </summary>
    Private Function mdSQLValue(ByVal oValue As Object, ByVal bRaw As Boolean) As String
        If oValue Is Nothing OrElse IsDBNull(oValue) Then Return "NULL"
        ' A date is never SQL text of its own, even where a caller marks it raw (trndtlOrderTime, Now).
        If TypeOf oValue Is Date Then Return mdSQLDateTime(oValue, True)
        If bRaw Then Return CStr(oValue)
        If TypeOf oValue Is String OrElse TypeOf oValue Is Char Then Return "N'" & mdSQLMkStr(oValue) & "'"
        If TypeOf oValue Is Boolean Then Return If(CBool(oValue), "1", "0")
        If TypeOf oValue Is [Enum] Then Return Convert.ToInt64(oValue).ToString(CultureInfo.InvariantCulture)
        If TypeOf oValue Is Byte() Then
            Dim ab As Byte() = CType(oValue, Byte())
            If ab.Length = 0 Then Return "0x"
            Return "0x" & BitConverter.ToString(ab).Replace("-", "")
        End If
        If TypeOf oValue Is IFormattable Then Return CType(oValue, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
        Return "N'" & mdSQLMkStr(oValue.ToString) & "'"
    End Function

    Private Sub mdAppend(ByRef szList As String, ByVal szItem As String)
        If szList Is Nothing OrElse szList = "" Then
            szList = szItem
        Else
            szList = szList & "," & szItem
        End If
    End Sub

    Private Sub mdAppend(ByVal sb As StringBuilder, ByVal szItem As String)
        If sb Is Nothing Then Exit Sub
        If sb.Length > 0 Then sb.Append(",")
        sb.Append(szItem)
    End Sub

    ''' <summary>
    ''' Adds one column: its name to szFields, its value to szValues and col=value to szSet.
    ''' </summary>
    Public Sub mdDBInstString(ByRef szFields As String, ByRef szValues As String, ByVal szCol As String, ByVal oValue As Object, Optional ByRef szSet As String = "", Optional ByVal bRaw As Boolean = False)
        Dim szVal As String = mdSQLValue(oValue, bRaw)
        mdAppend(szFields, szCol)
        mdAppend(szValues, szVal)
        mdAppend(szSet, szCol & "=" & szVal)
    End Sub

    Public Sub mdDBInstString(ByVal sbFields As StringBuilder, ByVal sbValues As StringBuilder, ByVal szCol As String, ByVal oValue As Object, Optional ByVal sbSet As StringBuilder = Nothing, Optional ByVal bRaw As Boolean = False)
        Dim szVal As String = mdSQLValue(oValue, bRaw)
        mdAppend(sbFields, szCol)
        mdAppend(sbValues, szVal)
        mdAppend(sbSet, szCol & "=" & szVal)
    End Sub

    ''' <summary>As mdDBInstString, with an empty value (Nothing, DBNull, "" or the word "null") stored as NULL.</summary>
    Public Sub mdDBInstStringDoNull(ByRef szFields As String, ByRef szValues As String, ByVal szCol As String, ByVal oValue As Object, Optional ByRef szSet As String = "")
        If oValue IsNot Nothing AndAlso TypeOf oValue Is String AndAlso (CStr(oValue) = "" OrElse String.Equals(CStr(oValue), "null", StringComparison.OrdinalIgnoreCase)) Then oValue = Nothing
        mdDBInstString(szFields, szValues, szCol, oValue, szSet, False)
    End Sub

    ''' <summary>
    ''' HQ side: marks the rows of szTable for branch nBchid (every branch when empty) as changed,
    ''' through the table's sync flag, so that the branch takes them on its next sync. nBchid may be
    ''' the name of a parameter that holds it (@p0).
    ''' </summary>
    Public Sub mdDBUpdateChangeTable(ByRef szSQL As String, ByVal szTable As String, ByVal nBchid As Object)
        Dim szPrefix As String = szTable.Substring(1).ToLower
        szSQL = szSQL & " UPDATE " & szTable & " SET " & szPrefix & "SyncFlag=1"
        If nBchid IsNot Nothing AndAlso Not IsDBNull(nBchid) AndAlso CStr(nBchid) <> "" Then
            szSQL = szSQL & " WHERE bchid=" & If(CStr(nBchid).StartsWith("@"), CStr(nBchid), CLng(nBchid).ToString(CultureInfo.InvariantCulture))
        End If
        szSQL = szSQL & ";" & vbNewLine
    End Sub
End Module
