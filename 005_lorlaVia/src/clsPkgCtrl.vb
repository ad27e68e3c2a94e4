' Decides which features (sub-packages) the installed package tier allows, using a fixed table
' that maps each sub-package number to a true/false entry for each tier. GetPkgVal turns a module
' flag value into a tier key, looks up the sub-package row and returns that tier's entry, but
' certain retail, MSSG and eyewear startup types skip the table and allow everything. ChkPkg wraps
' that lookup and, on refusal, can tell the user which tiers would allow the feature.
' SetModuleStartupType reads four branch settings from TCommon, fills in the startup type when it
' is unset, and resets two settings for features the tier lacks. Because the startup type it sets
' feeds GetPkgVal, the package checks it runs afterwards depend on that value.
Imports Newtonsoft.Json.Linq

Public Class clsPkgCtrl
    ''' <summary>
    ''' Short keys used both as property names inside each table row and as the values
    ''' GetPkgValExtracted returns; the two must match exactly, or lookups find no entry and return
    ''' False.
    ''' </summary>
    Const PkgCloudStarter As String = "CldStr"
    Const PkgCloudLite As String = "CldLite"
    Const PkgCloudStandard As String = "CldStd"
    Const PkgCloudPro As String = "CldPro"

    Const PkgOfflineLite As String = "OflLite"
    Const PkgOfflineStandard As String = "OflStd"
    Const PkgOfflinePro As String = "OflPro"

    ''' <summary>
    ''' Built once when the class is first used and shared by every caller. Rows are keyed by the
    ''' sub-package number as a string (CStr of the enum value), so a number with no row, such as 7
    ''' or 12, is refused by GetPkgVal.
    ''' </summary>
    Private Shared _jsonPkg As JObject = LoadVal()

    ''' <summary>
    ''' Each row lists all seven tier keys. For example, row 5 is True only for CldPro and OflPro,
    ''' and row 19 is True for every tier except CldStr. Adding a sub-package means adding a row
    ''' under its number.
    ''' </summary>
    Private Shared Function LoadVal() As JObject
        Return New JObject From {
            {CStr(1), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}}},
            {CStr(2), New JObject From {{PkgCloudStarter, True}, {PkgCloudLite, False}, {PkgCloudStandard, False}, {PkgCloudPro, False}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, False}}},
            {CStr(3), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}}},
            {CStr(4), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}}},
            {CStr(5), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, False}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}}},
            {CStr(6), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}}},
            {CStr(8), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}}},
            {CStr(9), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}}},
            {CStr(10), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}}},
            {CStr(11), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}}},
            {CStr(13), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}}},
            {CStr(14), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}}},
            {CStr(15), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}}},
            {CStr(16), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}}},
            {CStr(17), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, False}}},
            {CStr(18), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, False}}},
            {CStr(19), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, True}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, True}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}}},
            {CStr(20), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}}},
            {CStr(21), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}}},
            {CStr(22), New JObject From {{PkgCloudStarter, True}, {PkgCloudLite, True}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}}},
            {CStr(23), New JObject From {{PkgCloudStarter, True}, {PkgCloudLite, True}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}}},
            {CStr(24), New JObject From {{PkgCloudStarter, True}, {PkgCloudLite, True}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}}},
            {CStr(25), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}}},
            {CStr(26), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}}},
            {CStr(27), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}}},
            {CStr(28), New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, False}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}}}
        }
    End Function

    ''' <summary>
    ''' Loads the branch settings for comid 43, 53, 69 and 41 in one batch, decides what must
    ''' change, and writes all changes back in a single command at the end.
    ''' </summary>
    Shared Sub SetModuleStartupType()
        Dim sSql As String

        'Get Module Start up type
        clsCommon.GetModuleStartupType()

        Dim dtTmp As DataSet = New DataSet

        ' Four SELECTs sent together come back as four tables in dtTmp in this order, so Tables(0)
        ' to Tables(3) correspond to comid 43, 53, 69 and 41.
        sSql = " Select comInt32 from TCommon where comid=" & 43 & " and bchid=" & gnBchid & ";"
        sSql = sSql & " Select comInt32 from TCommon where comid=" & 53 & " and bchid=" & gnBchid & ";"
        sSql = sSql & " Select comInt32 from TCommon where comid=" & 69 & " and bchid=" & gnBchid & ";"
        sSql = sSql & " Select comInt32 from TCommon where comid=" & 41 & " and bchid=" & gnBchid & ";"

        mdSqlComm.mdSQLFillData(sSql, dtTmp, False, Nothing)
        sSql = ""
        ' Rows(0) is read without a row count check for comid 43 and 53, so those rows must
        ' already exist for the branch. A null or zero startup type is filled from the registry
        ' value StartupType; when that is missing or zero, POS_Rtl_PLU is used. The result is then
        ' queued to be saved back.
        If dtTmp.Tables(0).Rows(0)(0) Is DBNull.Value OrElse dtTmp.Tables(0).Rows(0)(0) = 0 Then
            gStartUpType = mdUtil.mdVal(mdRegistry.mdRegGetLocalMachineString("StartupType", "0"))
            If gStartUpType = 0 Then
                gStartUpType = enumStartUpType.POS_Rtl_PLU
            End If
            sSql = sSql & " Update TCommon Set comInt32=" & gStartUpType & " where comid=" & 43 & " and bchid=" & gnBchid & vbCrLf
        End If
        ' A null comid 53 value is set to 0; a stored non-null value is left as it is.
        If dtTmp.Tables(1).Rows(0)(0) Is DBNull.Value Then
            sSql = sSql & " Update TCommon Set comInt32=0 where comid=" & 53 & " and bchid=" & gnBchid & vbCrLf
        End If
        ' Runs after gStartUpType may have been set above, because GetPkgVal allows everything for
        ' the retail, MSSG and eyewear startup types. If the tier lacks waiter/cashier commission
        ' and the stored value is non-zero, the setting is reset to 0; a missing row is skipped.
        If ChkPkg(Nothing, mdConst.enumSubPkg.FnbWaiterOrCashierCommission, False) = False AndAlso dtTmp.Tables(2).Rows.Count > 0 AndAlso mdUtil.mdVal(dtTmp.Tables(2).Rows(0)(0)) Then
            sSql = sSql & " Update TCommon Set comInt32=0 where comid=" & 69 & " and bchid=" & gnBchid & vbCrLf
        End If
        ' Same rule for open/close cash and EOD, stored under comid 41.
        If ChkPkg(Nothing, mdConst.enumSubPkg.FnbOpenAndCloseCashAndEOD, False) = False AndAlso dtTmp.Tables(3).Rows.Count > 0 AndAlso mdUtil.mdVal(dtTmp.Tables(3).Rows(0)(0)) Then
            sSql = sSql & " Update TCommon Set comInt32=0 where comid=" & 41 & " and bchid=" & gnBchid & vbCrLf
        End If
        ' Only the in-memory device choice changes here; nothing is written to the database for
        ' fingerprint support.
        If ChkPkg(Nothing, enumSubPkg.EmpFingerPrintSupport, False) = False Then
            gnFingetPnt = FingerPntDev.Non
        End If
        ' Updates are joined by line breaks and sent as one batch, and only when at least one was
        ' queued.
        If sSql <> "" Then
            Using db As New clsSQLConn(mdGetSQLConnectString(False))
                db.ExecString(sSql)
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Returns whether the current module tier (gModuleType) allows the sub-package. When
    ''' bShowError is set and the answer is False, it also tells the user which tiers would allow
    ''' it. fParent is used only for the message box, so callers pass Nothing when bShowError is
    ''' False.
    ''' </summary>
    Shared Function ChkPkg(ByVal fParent As Windows.Forms.Form, ByVal nSubPkg As enumSubPkg, ByVal bShowError As Boolean) As Boolean
        Dim bReturn As Boolean = GetPkgVal(gModuleType, nSubPkg)
        If bShowError = True AndAlso bReturn = False Then
            Try
                Dim jSubPkgTmp As JToken = _jsonPkg(CStr(nSubPkg))
                ' A sub-package with no table row gives no message; the function still returns
                ' False, the Boolean default.
                If jSubPkgTmp Is Nothing Then Exit Function
                Dim jVal As Object
                Dim sMsg As String = ""
                Dim sPkgName As String = ""
                ' Each tier is tested in a fixed order, and every tier whose entry is True is
                ' appended with a slash separator. For sub-package 5 the list becomes "Cloud
                ' Pro/Offline Pro", and the message reads "This feature is only available in Cloud
                ' Pro/Offline Pro version."
                jVal = jSubPkgTmp(GetPkgValExtracted(enumModuleType.PkgCloudStarter))
                If jVal IsNot Nothing AndAlso jVal Then
                    If sPkgName <> "" Then
                        sPkgName = sPkgName & "/"
                    End If
                    sPkgName = sPkgName & GetPkgName(enumModuleType.PkgCloudStarter)
                End If
                jVal = jSubPkgTmp(GetPkgValExtracted(enumModuleType.PkgCloudLite))
                If jVal IsNot Nothing AndAlso jVal Then
                    If sPkgName <> "" Then
                        sPkgName = sPkgName & "/"
                    End If
                    sPkgName = sPkgName & GetPkgName(enumModuleType.PkgCloudLite)
                End If
                jVal = jSubPkgTmp(GetPkgValExtracted(enumModuleType.PkgCloudStandard))
                If jVal IsNot Nothing AndAlso jVal Then
                    If sPkgName <> "" Then
                        sPkgName = sPkgName & "/"
                    End If
                    sPkgName = sPkgName & GetPkgName(enumModuleType.PkgCloudStandard)
                End If
                jVal = jSubPkgTmp(GetPkgValExtracted(enumModuleType.PkgCloudPro))
                If jVal IsNot Nothing AndAlso jVal Then
                    If sPkgName <> "" Then
                        sPkgName = sPkgName & "/"
                    End If
                    sPkgName = sPkgName & GetPkgName(enumModuleType.PkgCloudPro)
                End If
                jVal = jSubPkgTmp(GetPkgValExtracted(enumModuleType.PkgOfflineLite))
                If jVal IsNot Nothing AndAlso jVal Then
                    If sPkgName <> "" Then
                        sPkgName = sPkgName & "/"
                    End If
                    sPkgName = sPkgName & GetPkgName(enumModuleType.PkgOfflineLite)
                End If
                jVal = jSubPkgTmp(GetPkgValExtracted(enumModuleType.PkgOfflineStandard))
                If jVal IsNot Nothing AndAlso jVal Then
                    If sPkgName <> "" Then
                        sPkgName = sPkgName & "/"
                    End If
                    sPkgName = sPkgName & GetPkgName(enumModuleType.PkgOfflineStandard)
                End If
                jVal = jSubPkgTmp(GetPkgValExtracted(enumModuleType.PkgOfflinePro))
                If jVal IsNot Nothing AndAlso jVal Then
                    If sPkgName <> "" Then
                        sPkgName = sPkgName & "/"
                    End If
                    sPkgName = sPkgName & GetPkgName(enumModuleType.PkgOfflinePro)
                End If
                ' If no tier allows the feature, the list stays empty and no message is shown.
                If sPkgName <> "" Then
                    sMsg = "This feature is only available in " & sPkgName & " version."
                End If
                If sMsg <> "" Then
                    dlgMsgBox.ShowMsg(fParent, sMsg, vbOKOnly)
                End If
            Catch ex As Exception

            End Try
        End If
        ' Any error while building the message is swallowed, so the result is still the lookup
        ' value from GetPkgVal.
        Return bReturn
    End Function

    ''' <summary>
    ''' Answers from the startup type first, then from the table: a tier key from nModule, then the
    ''' sub-package row, then the tier entry. Every missing step, and any exception, yields False.
    ''' </summary>
    Shared Function GetPkgVal(ByVal nModule As mdConst.enumModuleType, ByVal nSubPkg As mdConst.enumSubPkg) As Boolean
        GetPkgVal = False
        Try
            Select Case gStartUpType
                ' These startup types allow every sub-package regardless of nModule or the table.
                Case enumStartUpType.POS_RetailBarcode, enumStartUpType.POS_RetailNoInventory, enumStartUpType.POS_RetailTouchScreen, enumStartUpType.POS_RetailTouchScreenNoInventory
                    GetPkgVal = True
                    Exit Function
                Case enumStartUpType.POS_MSSG, enumStartUpType.POS_MSSGWithBarcode
                    GetPkgVal = True
                    Exit Function
                Case enumStartUpType.POS_Eyewear
                    GetPkgVal = True
                    Exit Function
            End Select

            Dim strPkg As String = GetPkgValExtracted(nModule)
            ' No tier flag set in nModule means there is no key, so the feature is refused.
            If strPkg = "" Then Exit Function

            Dim jTmp As JToken
            jTmp = _jsonPkg(CStr(nSubPkg))
            If jTmp Is Nothing Then Exit Function
            jTmp = jTmp(strPkg)
            If jTmp Is Nothing Then Exit Function
            ' Example: a module value carrying the CldStd flag asks row 2 for CldStd and gets
            ' False, while row 19 gives True.
            Return CBool(jTmp)
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Maps a module flag value to its table key. Flags are tested from CldStr to OflPro, so when
    ''' several are set the first in that order wins; when none is set the result is an empty
    ''' string.
    ''' </summary>
    Private Shared Function GetPkgValExtracted(ByVal nModule As mdConst.enumModuleType) As String
        GetPkgValExtracted = ""
        If (nModule And enumModuleType.PkgCloudStarter) <> 0 Then
            Return PkgCloudStarter
        ElseIf (nModule And enumModuleType.PkgCloudLite) <> 0 Then
            Return PkgCloudLite
        ElseIf (nModule And enumModuleType.PkgCloudStandard) <> 0 Then
            Return PkgCloudStandard
        ElseIf (nModule And enumModuleType.PkgCloudPro) <> 0 Then
            Return PkgCloudPro
        ElseIf (nModule And enumModuleType.PkgOfflineLite) <> 0 Then
            Return PkgOfflineLite
        ElseIf (nModule And enumModuleType.PkgOfflineStandard) <> 0 Then
            Return PkgOfflineStandard
        ElseIf (nModule And enumModuleType.PkgOfflinePro) <> 0 Then
            Return PkgOfflinePro
        End If
    End Function

    ''' <summary>
    ''' Display name for the same flags, tested in the same order as GetPkgValExtracted so that each
    ''' flag gives the name matching its key. When no flag is set the result is an empty string.
    ''' </summary>
    Shared Function GetPkgName(ByVal nModule As mdConst.enumModuleType) As String
        GetPkgName = ""
        If (nModule And enumModuleType.PkgCloudStarter) <> 0 Then
            Return "Cloud Starter"
        ElseIf (nModule And enumModuleType.PkgCloudLite) <> 0 Then
            Return "Cloud Lite"
        ElseIf (nModule And enumModuleType.PkgCloudStandard) <> 0 Then
            Return "Cloud Standard"
        ElseIf (nModule And enumModuleType.PkgCloudPro) <> 0 Then
            Return "Cloud Pro"
        ElseIf (nModule And enumModuleType.PkgOfflineLite) <> 0 Then
            Return "Offline Lite"
        ElseIf (nModule And enumModuleType.PkgOfflineStandard) <> 0 Then
            Return "Offline Standard"
        ElseIf (nModule And enumModuleType.PkgOfflinePro) <> 0 Then
            Return "Offline Pro"
        End If
    End Function

End Class
