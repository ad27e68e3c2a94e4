''' <summary>
''' Looks up active users of the current branch gnBchid in the VUser view, by encrypted password or
''' card value, by numeric user id or by card number. The two logon functions copy the matched
''' user's levels, name and id into the gl globals and start a background login log entry. The other
''' functions only return the name or fill ByRef level arguments. Each function treats a failed
''' query and no match the same way, returning False or an empty string, and with several matches it
''' uses the first row.
''' </summary>
Module mdLogon
    ''' <summary>
    ''' The password is encrypted by clsKeyCode.GetPasswordEncrypt and compared against both
    ''' usrPassword and usrMegnaticCard, so either value logs the user in. Single quotes are doubled
    ''' so that the value stays inside the SQL string literal.
    ''' </summary>
    Public Function DoLogon(ByVal szPassword As String) As Boolean
        Dim lcsql As String = ""
        Dim lcUserPassword As String = ""
        Dim ldt As New DataTable
        If szPassword = "" Then
            DoLogon = False
            Exit Function
        End If
        DoLogon = False
        lcUserPassword = Replace(clsKeyCode.GetPasswordEncrypt(szPassword), "'", "''")
        lcsql = "Select usrid,usrLevel,usrName,usrRptLevel,usrLevel2,usrRptLevel2 from VUser where bchid=" & gnBchid & " and usrActive<>0 and (usrPassword='" & lcUserPassword & "' or usrMegnaticCard='" & lcUserPassword & "')"
        If mdSqlComm.mdSQLFillData(lcsql, ldt, False, Nothing) = False Then
            DoLogon = False
            Exit Function
        End If

        If ldt.Rows.Count > 0 Then
            glUsrLevel = ldt.Rows(0)("usrLevel")
            glUsrRptLevel = ldt.Rows(0)("usrRptLevel")
            glUsrLevel2 = mdVal(ldt.Rows(0)("usrLevel2"))
            glUsrRptLevel2 = mdVal(ldt.Rows(0)("usrRptLevel2"))
            glUsrName = ldt.Rows(0)("usrName")
            glUsrid = CStr(ldt.Rows(0)("usrid"))
            ' The log entry runs on a thread-pool task that is not awaited, so logon returns
            ' without waiting for it or seeing its errors.
            Task.Run(Sub() clsDBExec.DoDBLog(enumDBLog.LogComputerLogin, "", 0D, "", "", ""))
            Return True
        End If

        Return DoLogon
    End Function
    Public Function DoLogonUserid(ByVal szUserid As String) As Boolean
        Dim lcRes As Boolean
        Dim lcsql As String = ""
        Dim lnUserid As Integer

        Dim ldt As New DataTable
        If szUserid = "" Then
            Return False
        End If
        lcRes = False

        ' Non-numeric text fails before any query, and the parsed integer, not the input text,
        ' goes into the SQL.
        If Not Integer.TryParse(szUserid, lnUserid) Then Return False
        lcsql = "Select usrid,usrLevel,usrName,usrRptLevel,usrLevel2,usrRptLevel2 from VUser where usrActive<>0 and bchid=" & gnBchid & " and usrid=" & lnUserid & ""
        If mdSqlComm.mdSQLFillData(lcsql, ldt, False, Nothing) = False Then Return False

        If ldt.Rows.Count > 0 Then
            glUsrLevel = ldt.Rows(0)("usrLevel")
            glUsrRptLevel = ldt.Rows(0)("usrRptLevel")
            glUsrLevel2 = mdVal(ldt.Rows(0)("usrLevel2"))
            glUsrRptLevel2 = mdVal(ldt.Rows(0)("usrRptLevel2"))
            glUsrName = ldt.Rows(0)("usrName")
            glUsrid = CStr(ldt.Rows(0)("usrid"))
            Task.Run(Sub() clsDBExec.DoDBLog(enumDBLog.LogComputerLogin, "", 0D, "", "", ""))
            Return True
        End If
        Return lcRes
    End Function
    ''' <summary>
    ''' Returns the name of the matching active user in this branch without touching any global
    ''' state.
    ''' </summary>
    Public Function mdGetUser(ByVal szPassword As String) As String
        Dim lcsql As String = ""
        Dim lcUserPassword As String = ""
        Dim ldt As New DataTable
        mdGetUser = ""
        lcUserPassword = Replace(clsKeyCode.GetPasswordEncrypt(szPassword), "'", "''")
        lcsql = "Select usrLevel,usrName from VUser where usrActive<>0 and bchid=" & gnBchid & " and (usrPassword='" & lcUserPassword & "' or usrMegnaticCard='" & lcUserPassword & "')"
        If mdSqlComm.mdSQLFillData(lcsql, ldt, False, Nothing) = False Then Return ""
        If ldt.Rows.Count > 0 Then
            Return ldt.Rows(0)("usrName")
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Matches usrCardNumber against the raw text, unlike the password lookups, which encrypt
    ''' first.
    ''' </summary>
    Public Function mdGetUserByCardNum(ByVal szCardNum As String) As String
        Dim lcsql As String = ""
        Dim ldt As New DataTable
        mdGetUserByCardNum = ""

        lcsql = "Select usrLevel,usrName from VUser where usrActive<>0 and bchid=" & gnBchid & " and usrCardNumber='" & Replace(szCardNum, "'", "''") & "'"
        If mdSqlComm.mdSQLFillData(lcsql, ldt, False, Nothing) = False Then Return ""

        If ldt.Rows.Count > 0 Then
            Return ldt.Rows(0)("usrName")
        End If
        Return ""

    End Function
    ''' <summary>
    ''' Fills the four ByRef levels from the matched row and returns its name; on no match or a
    ''' failed query they keep their incoming values.
    ''' </summary>
    Public Function mdGetUserLevel(ByVal szPassword As String, ByRef nUserLevel As enumUsrLevel, ByRef nReportLevel As enumUsrRptLevel, ByRef nUserLevel2 As enumUsrLevel2, ByRef nReportLevel2 As enumUsrRptLevel2) As String

        Dim lcsql As String = ""
        Dim lcUserPassword As String = ""
        Dim ldt As New DataTable
        mdGetUserLevel = ""
        lcUserPassword = Replace(clsKeyCode.GetPasswordEncrypt(szPassword), "'", "''")

        lcsql = "Select usrName,usrLevel,usrRptLevel,usrLevel2,usrRptLevel2 from VUser where usrActive<>0  and bchid=" & gnBchid & " and (usrPassword='" & lcUserPassword & "' or usrMegnaticCard='" & lcUserPassword & "')"

        If mdSqlComm.mdSQLFillData(lcsql, ldt, False, Nothing) = False Then Return ""
        If ldt.Rows.Count > 0 Then
            nUserLevel = ldt.Rows(0)("usrLevel")
            nReportLevel = ldt.Rows(0)("usrRptLevel")
            nUserLevel2 = mdVal(ldt.Rows(0)("usrLevel2"))
            nReportLevel2 = mdVal(ldt.Rows(0)("usrRptLevel2"))
            Return ldt.Rows(0)("usrName")
        End If
        Return ""

    End Function

End Module
