''' <summary>
''' Uploads one branch's data into the headquarters database, table by table, as listed in the sync
''' control table. The upload button calls DoUploadData. DoUploadData reads the TSyncCtrl rows and,
''' for each table, uses CompareColumn to check that the branch columns exist at HQ. It then runs
''' one generated SQL batch that copies new or changed branch rows into HQ and deletes HQ rows the
''' branch no longer has. Failures travel through the shared szError field, which the button shows.
''' GetBranchDocName keeps a one-branch cache of TDocName rows, keyed by database name.
''' </summary>
Public Class frmSyncUpload
    ''' <summary>
    ''' Together with szCurrentBchName, this table caches the TDocName rows of the branch database
    ''' whose name is stored in szCurrentBchName.
    ''' </summary>
    Dim dtBranchDocName As DataTable
    Dim szCurrentBchName As String = ""
    ''' <summary>
    ''' Holds the message of the last failure; DoUploadData clears it on entry and btUpload_Click
    ''' displays it when the upload returns False.
    ''' </summary>
    Dim szError As String = ""
    Private Sub frmSyncUpload_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmSyncUpload))
    End Sub

    Private Sub btUpload_Click(sender As Object, e As EventArgs) Handles btUpload.Click
        ' The branch id "2" becomes both the branch database name mPos2 and the bchid value that
        ' filters HQ rows.
        If DoUploadData(CStr(2)) Then
            MsgBox(mdTools.mdGetLangString("Global", "Complete", ""))
        Else
            MsgBox(szError)
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when every sync table was handled without error; the first failure returns
    ''' False with szError set, leaving later tables untouched.
    ''' </summary>
    Private Function DoUploadData(ByVal nBranchId As String) As Boolean


        szError = ""
        Dim dt As New DataTable
        ' Each syncType 0 row names a table, its unique key column, and the row-version columns
        ' used at HQ and at the branch.
        Dim szSyncTblCmd As String = " Select * from TSyncCtrl where syncType=0 " & vbCrLf
        Using conn As New clsSQLConn(mdConst.mdGetSQLConnectString(False))
            If conn.IsConnOK(False) Then
                Try
                    conn.FillData(szSyncTblCmd, dt, Nothing)
                Catch ex As Exception
                    szError = ex.Message
                    clsCommon.LogException("sync SQL : ", ex, "")
                    Return False
                End Try
            Else
                szError = "sync SQL Connection error "
                clsCommon.LogException("sync SQL Connection error ", Nothing, "")
                Return False
            End If
        End Using
        szSyncTblCmd = ""
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim nSyncTblName As String = dt.Rows(i).Item("syncTblName")
            Dim nSyncUniqueCol As String = dt.Rows(i).Item("syncUniqueCol")
            Dim nHqRowVer As String = dt.Rows(i).Item("syncHqRowVerCol")
            Dim nBchRowVer As String = dt.Rows(i).Item("syncBchRowVerCol")

            Dim nsz As String = "mPosHQ"
            Dim nbm As String = "mPos" & nBranchId
            ' A table is processed only when every branch column also exists in the HQ copy.
            If CompareColumn(nSyncTblName, nsz, nbm) = True Then
                Dim al As New List(Of String)
                al.Add(nHqRowVer)
                ' The returned column list is spliced into both the INSERT target and its SELECT,
                ' with the HQ row-version column appended after it.
                Dim szResult As String = clsDBExec.GetTableColumn(nSyncTblName, al)
                szSyncTblCmd = ""
                ' Dropping any leftover temp tables first keeps the SELECT INTO statements below
                ' from failing on an existing name.
                szSyncTblCmd = szSyncTblCmd & " IF OBJECT_ID('tempdb..#tempAddtbl', 'U') IS NOT NULL DROP TABLE #tempAddtbl;" & vbCrLf
                szSyncTblCmd = szSyncTblCmd & " IF OBJECT_ID('tempdb..#tempDeltbl', 'U') IS NOT NULL DROP TABLE #tempDeltbl;" & vbCrLf
                szSyncTblCmd = szSyncTblCmd & " SELECT  a." & nSyncUniqueCol & " AS hq_" & nSyncUniqueCol & ",a." & nHqRowVer & " AS hq_" & nHqRowVer & ",b." & nSyncUniqueCol & " AS bch_" & nSyncUniqueCol & ",CAST(b." & nBchRowVer & " as bigint) AS bch_" & nHqRowVer & vbCrLf
                szSyncTblCmd = szSyncTblCmd & " INTO #tempAddtbl FROM " & nsz & ".." & nSyncTblName & " AS a RIGHT JOIN " & nbm & ".." & nSyncTblName & " AS b " & vbCrLf
                ' The RIGHT JOIN keeps every branch row; a row qualifies when HQ has no match for
                ' this bchid or the versions differ. Example: branch key 5 with version 1200
                ' against HQ key 5 at 1100 is listed, while 1200 against 1200 is not.
                szSyncTblCmd = szSyncTblCmd & " ON a." & nSyncUniqueCol & " = b." & nSyncUniqueCol & " AND a.bchid=" & nBranchId & " WHERE a." & nSyncUniqueCol & " IS NULL OR a." & nHqRowVer & "<>CAST(b." & nBchRowVer & " AS bigint);" & vbCrLf


                szSyncTblCmd = szSyncTblCmd & " IF (SELECT COUNT(*) FROM #tempAddtbl)>0 BEGIN" & vbCrLf
                ' Changed rows are deleted and then reinserted from the branch, storing the branch
                ' version in the HQ version column so the next run sees them as equal.
                szSyncTblCmd = szSyncTblCmd & " DELETE FROM " & nsz & ".." & nSyncTblName & " WHERE " & nSyncUniqueCol & " IN (SELECT bch_" & nSyncUniqueCol & " FROM #tempAddtbl) AND bchid=" & nBranchId & "; " & vbCrLf
                szSyncTblCmd = szSyncTblCmd & " INSERT INTO " & nsz & ".." & nSyncTblName & "(" & szResult & "," & nHqRowVer & ")" & vbCrLf
                szSyncTblCmd = szSyncTblCmd & " SELECT " & szResult & ", CAST(" & nBchRowVer & " AS BIGINT) AS " & nHqRowVer & " FROM " & nbm & ".." & nSyncTblName & " WHERE " & nSyncUniqueCol & " IN (SELECT bch_" & nSyncUniqueCol & " FROM #tempAddtbl);" & vbCrLf
                szSyncTblCmd = szSyncTblCmd & " END;" & vbCrLf


                szSyncTblCmd = szSyncTblCmd & " SELECT a." & nSyncUniqueCol & " AS bch_" & nSyncUniqueCol & ", b." & nSyncUniqueCol & " AS hq_" & nSyncUniqueCol & vbCrLf
                szSyncTblCmd = szSyncTblCmd & " INTO #tempDeltbl FROM " & nbm & ".." & nSyncTblName & " AS a RIGHT JOIN " & nsz & ".." & nSyncTblName & " AS b " & vbCrLf
                ' Lists HQ rows for this bchid whose key no longer exists in the branch table.
                szSyncTblCmd = szSyncTblCmd & " ON a." & nSyncUniqueCol & " = b." & nSyncUniqueCol & " WHERE b.bchid=" & nBranchId & " AND a." & nSyncUniqueCol & " IS NULL;" & vbCrLf

                szSyncTblCmd = szSyncTblCmd & " IF (SELECT COUNT(*) FROM #tempDeltbl)>0 BEGIN" & vbCrLf
                szSyncTblCmd = szSyncTblCmd & " DELETE FROM " & nsz & ".." & nSyncTblName & " WHERE " & nSyncUniqueCol & " IN (SELECT hq_" & nSyncUniqueCol & " FROM #tempDeltbl) AND bchid=" & nBranchId & vbCrLf
                szSyncTblCmd = szSyncTblCmd & " END;" & vbCrLf

                szSyncTblCmd = szSyncTblCmd & " DROP TABLE #tempAddtbl; " & vbCrLf
                szSyncTblCmd = szSyncTblCmd & " DROP TABLE #tempDeltbl; " & vbCrLf

                Dim ds As New DataSet
                ' The batch addresses both databases with db..table names, so it runs through the
                ' master connection string rather than the one used for TSyncCtrl.
                Using conn As New clsSQLConn(mdConst.mdGetMasterSQLConnectString())
                    If conn.IsConnOK(False) Then
                        Try
                            conn.FillData(szSyncTblCmd, ds, Nothing)
                        Catch ex As Exception
                            szError = ex.Message
                            clsCommon.LogException("Compare Table : ", ex, "")
                            Return False
                        End Try
                    Else
                        szError = "Compare Table Connection error "
                        clsCommon.LogException("Compare Table Connection error ", Nothing, "")
                        Return False
                    End If
                End Using
            ElseIf szError <> "" Then
                ' CompareColumn sets szError only on a connection failure; a column mismatch
                ' leaves szError empty, so the table is skipped and the loop continues.
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Returns the docName for an id in the given branch database's TDocName, reloading the cache
    ''' only when the database name changes.
    ''' </summary>
    Private Function GetBranchDocName(ByVal szBranchDBName As String, ByVal nDocNameid As Integer) As String
        If szCurrentBchName <> szBranchDBName Then
            If Not IsNothing(dtBranchDocName) Then dtBranchDocName = Nothing

            dtBranchDocName = New DataTable

            Dim szSelectCmd As String = " SELECT * FROM " & szBranchDBName & "..TDocName "
            Using conn As New clsSQLConn(mdConst.mdGetMasterSQLConnectString())
                If conn.IsConnOK(False) Then
                    Try
                        conn.FillData(szSelectCmd, dtBranchDocName, Nothing)
                        ' The name is recorded only after a successful fill, so a failed load is
                        ' retried on the next call; meanwhile the empty table makes the lookup
                        ' return "".
                        szCurrentBchName = szBranchDBName
                    Catch ex As Exception

                    End Try
                End If
            End Using
        End If


        ' Zero matches and several matches both return "". Example: two rows with docnameid 7 give
        ' "".
        Dim drNew As DataRow() = dtBranchDocName.Select("docnameid=" & nDocNameid)
        If drNew.Length = 0 Then
            Return ""
        ElseIf drNew.Length = 1 Then
            Return drNew(0).Item("docName")
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Returns True when every branch column name is present at HQ; extra HQ columns are allowed,
    ''' and DATA_TYPE is fetched but never compared.
    ''' </summary>
    Private Function CompareColumn(ByVal szTableName As String, ByVal szHqDBName As String, ByVal szBranchDBName As String) As Boolean
        Dim szSql As String = ""
        Dim dsResult As New DataSet
        ' The two SELECTs run as one batch, so dsResult holds the HQ columns in table 0 and the
        ' branch columns in table 1.
        szSql = szSql & " SELECT COLUMN_NAME,DATA_TYPE FROM " & szHqDBName & ".INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = N'" & szTableName & "'" & vbCrLf
        szSql = szSql & " SELECT COLUMN_NAME,DATA_TYPE FROM " & szBranchDBName & ".INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = N'" & szTableName & "'" & vbCrLf

        Using conn As New clsSQLConn(mdConst.mdGetMasterSQLConnectString())
            If conn.IsConnOK(False) Then
                Try
                    conn.FillData(szSql, dsResult, Nothing)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                    Return False
                End Try
            Else
                szError = "Compare Column Connection error "
                clsCommon.LogException("Compare Column Connection error ", Nothing, "")
                Return False
            End If
        End Using

        ' When the branch table has no columns, for example because it does not exist, the loop
        ' does not run and the result is True.
        For i As Integer = 0 To dsResult.Tables(1).Rows.Count - 1
            Try
                ' Each branch column name goes through mdSQLMkStr before it is placed in quotes in
                ' the DataTable filter.
                If dsResult.Tables(0).Select("COLUMN_NAME = '" & mdDBUtil.mdSQLMkStr(dsResult.Tables(1).Rows(i).Item("COLUMN_NAME")) & "'").Length = 0 Then
                    Return False
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.OkOnly)
                Return False
            End Try
        Next

        Return True
    End Function
End Class
