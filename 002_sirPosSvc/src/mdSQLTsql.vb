Imports System.Text

''' <summary>
''' Builds T-SQL transaction batch text. A batch starts with mdSQLTransStart or
''' mdSQLTransStartInsert, and insert, delete and update pieces are then appended to one String or
''' StringBuilder. No helper here emits COMMIT, so the caller has to append one before running the
''' batch.
''' </summary>
Module mdSqlTSql

    Public Function mdSQLTransStart() As String

        mdSQLTransStart = " declare @dbid int " & vbNewLine & _
                          " begin transaction " & vbNewLine

    End Function

    Public Function mdSQLTransStartInsert(ByRef szTable As String, ByRef sqlField As String, ByRef sqlValue As String) As String

        mdSQLTransStartInsert = " declare @dbid int " & vbNewLine & _
                                " begin transaction " & vbNewLine

        ' @@IDENTITY is read after the IF, which does not change it. It gives the session's last
        ' identity, including one made by a trigger.
        mdSQLTransStartInsert = mdSQLTransStartInsert & _
            " INSERT " & szTable & "(" & sqlField & ") Values(" & sqlValue & ");" & vbNewLine & _
            " IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;" & vbNewLine & _
            " select @dbid=CAST(@@IDENTITY  as int); " & vbNewLine

    End Function


    ''' <summary>
    ''' SQL is ByRef so the caller's string receives the appended text.
    ''' </summary>
    Public Sub mdSQLTransInsert(ByRef SQL As String, ByRef szTable As String, ByRef sqlField As String, ByRef sqlValue As String)

        ' @@error is reset by every statement, so the test must come directly after the INSERT. On
        ' failure the batch rolls back, returns a single -1 and stops.
        SQL = SQL & _
          " INSERT " & szTable & "(" & sqlField & ") Values(" & sqlValue & ");" & vbNewLine & _
          " IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;" & vbNewLine

    End Sub

    Public Sub mdSQLTransInsert(ByRef SQL As StringBuilder, ByRef szTable As String, ByRef sqlField As StringBuilder, ByRef sqlValue As StringBuilder)

        SQL.AppendLine(" INSERT " & szTable & "(" & sqlField.ToString & ") Values(" & sqlValue.ToString & "); ")
        SQL.AppendLine(" IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END; ")

    End Sub

    Public Sub mdSQLTransInsertSimple(ByRef SQL As String, ByRef szTable As String, ByRef sqlField As String, ByRef sqlValue As String)

        SQL = SQL & _
          " INSERT " & szTable & "(" & sqlField & ") Values(" & sqlValue & ");" & vbNewLine

    End Sub

    ''' <summary>
    ''' An empty sqlCondition leaves out WHERE and deletes every row of szTable.
    ''' </summary>
    Public Sub mdSQLTransDelete(ByRef SQL As String, _
                                szTable As String, _
                                sqlCondition As String)

        SQL = SQL & " DELETE FROM " & szTable
        If sqlCondition <> "" Then
            SQL = SQL & " WHERE " & sqlCondition & "; "
        End If
        SQL = SQL & vbNewLine
        SQL = SQL & " IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;" & vbNewLine

    End Sub

    ''' <summary>
    ''' Unlike the String version, a semicolon ends the DELETE even when no condition is given.
    ''' </summary>
    Public Sub mdSQLTransDelete(ByRef SQL As StringBuilder, _
                                szTable As String, _
                                sqlCondition As String)

        If sqlCondition = "" Then
            SQL.AppendLine(" DELETE FROM " & szTable & "; ")
        Else
            SQL.AppendLine(" DELETE FROM " & szTable & " WHERE " & sqlCondition & "; ")
        End If

        SQL.AppendLine(" IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END; ")

    End Sub

    ''' <summary>
    ''' WHERE is added only for a non-empty sqlCondition. For example, TItem, qty=5 and id=3 give
    ''' UPDATE TItem SET qty=5 WHERE id=3; followed by the error test.
    ''' </summary>
    Public Sub mdSQLTransSet(ByRef SQL As String, _
                             ByRef szTable As String, _
                             szSet As String, _
                             Optional sqlCondition As String = "")

        If sqlCondition.Length = 0 Then
            SQL = SQL & " UPDATE " & szTable & " SET " & szSet & ";" & vbNewLine
        Else
            SQL = SQL & " UPDATE " & szTable & " SET " & szSet & " WHERE " & sqlCondition & ";" & vbNewLine
        End If
        SQL = SQL & " IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;" & vbNewLine

    End Sub

    Public Sub mdSQLTransSet(ByRef SQL As StringBuilder, _
                             ByRef szTable As String, _
                             szSet As StringBuilder, _
                             Optional sqlCondition As String = "")

        If sqlCondition.Length = 0 Then
            SQL.AppendLine(" UPDATE " & szTable & " SET " & szSet.ToString & ";")
        Else
            SQL.AppendLine(" UPDATE " & szTable & " SET " & szSet.ToString & " WHERE " & sqlCondition & ";")
        End If

        SQL.AppendLine(" IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;")

    End Sub

    ''' <summary>
    ''' With gbUseAdvanceSearch set, only * becomes %, so ab* matches values starting with ab.
    ''' Otherwise any % typed by the user is dropped, * becomes %, and the text is wrapped in %, so
    ''' ab*c gives %ab%c%.
    ''' </summary>
    Public Function mdSQLMakeSearchString(ByVal szSch As String) As String

        Dim szTemp As String

        szTemp = szSch
        If mdConst.gbUseAdvanceSearch Then
            szTemp = szTemp.Replace("*", "%")
        Else
            szTemp = szTemp.Replace("%", "")
            szTemp = szTemp.Replace("**", "*")
            szTemp = szTemp.Replace("*", "%")
            ' Empty or wildcard-only input becomes a single % that matches every value.
            If szTemp = "" Or szTemp = "%" Then
                szTemp = "%"
            Else
                szTemp = "%" & szTemp & "%"
            End If
        End If
        ' Collapses the doubled % left by wrapping a leading or trailing wildcard: *ab gives %%ab%
        ' and then %ab%.
        szTemp = szTemp.Replace("%%", "%")
        ' Doubling quotes keeps a quote literal inside a '...' SQL string: O'Neil gives %O''Neil%.
        szTemp = szTemp.Replace("'", "''")

        mdSQLMakeSearchString = szTemp

    End Function

    ''' <summary>
    ''' Applies the non-advanced rule of mdSQLMakeSearchString whatever gbUseAdvanceSearch says, so
    ''' the result is always wrapped in %.
    ''' </summary>
    Public Function mdSQLMakeSearchStringDefault(ByVal szSch As String) As String

        Dim szTemp As String

        szTemp = szSch

        szTemp = szTemp.Replace("%", "")
        szTemp = szTemp.Replace("**", "*")
        szTemp = szTemp.Replace("*", "%")
        If szTemp = "" Or szTemp = "%" Then
            szTemp = "%"
        Else
            szTemp = "%" & szTemp & "%"
        End If

        szTemp = szTemp.Replace("'", "''").Replace("%%", "%")

        mdSQLMakeSearchStringDefault = szTemp

    End Function

    ''' <summary>
    ''' Text containing &amp;&amp; is split on it and the terms are joined with AND; otherwise it is
    ''' split on || and joined with OR. For example, Name with ab&amp;&amp;cd gives Name like '%ab%'
    ''' AND Name like '%cd%', with each term passed through mdSQLMkStr first.
    ''' </summary>
    Public Function mdSQLMakeFullSearchString(ByVal szFieldName As String, ByVal szSch As String, ByRef szDispSch As String) As String

        Dim ArraySch As String(), szSchItem As String, szSql As String
        If szSch.Contains("&&") Then
            ' RemoveEmptyEntries drops empty terms, so empty or separator-only text returns an
            ' empty string.
            ArraySch = szSch.Split(New String() {"&&"}, StringSplitOptions.RemoveEmptyEntries)
            szSql = ""
            For Each szSchItem In ArraySch
                If szSql <> "" Then
                    szSql = szSql & " AND "
                End If
                szSql = szSql & szFieldName & " like '%" & mdDBUtil.mdSQLMkStr(szSchItem) & "%'"
                ' szDispSch is appended to, not reset. It collects the terms joined by the same
                ' separator, after any text it already held.
                If szDispSch <> "" Then
                    szDispSch = szDispSch & "&&"
                End If
                szDispSch = szDispSch & szSchItem
            Next

        Else

            ArraySch = szSch.Split(New String() {"||"}, StringSplitOptions.RemoveEmptyEntries)
            szSql = ""
            ' Use For Each loop over words and display them
            For Each szSchItem In ArraySch
                If szSql <> "" Then
                    szSql = szSql & " OR "
                End If
                szSql = szSql & szFieldName & " like '%" & mdDBUtil.mdSQLMkStr(szSchItem) & "%'"
                If szDispSch <> "" Then
                    szDispSch = szDispSch & "||"
                End If
                szDispSch = szDispSch & szSchItem
            Next


        End If

        Return szSql

    End Function


End Module
