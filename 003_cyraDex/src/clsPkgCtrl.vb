' Decides whether a feature, identified by an enumSubPkg value, is available under the current
' package, using a fixed in-memory JSON table of true/false flags for seven package codes.
' GetPkgVal first checks gStartUpType: some retail, MSSG and eyewear startup types unlock every
' feature. For other startup types it turns a module value into a package code with
' GetPkgValExtracted and reads that code's flag. ChkPkg calls GetPkgVal with gModuleType and can
' also show a message listing the packages that do include the feature. SetModuleStartupType reads
' four TCommon settings for the branch, fills in missing values, and zeroes settings for features
' the package lacks, using ChkPkg with messages turned off.
Imports Newtonsoft.Json.Linq

Public Class clsPkgCtrl
    Private Const PkgCloudStarter As String = "CldStr"
    Private Const PkgCloudLite As String = "CldLite"
    Private Const PkgCloudStandard As String = "CldStd"
    Private Const PkgCloudPro As String = "CldPro"
    Private Const PkgOfflineLite As String = "OflLite"
    Private Const PkgOfflineStandard As String = "OflStd"
    Private Const PkgOfflinePro As String = "OflPro"
    ''' <summary>
    ''' Built once by LoadVal when the class is first used, and only read after that. Every lookup
    ''' in this class goes through this shared object.
    ''' </summary>
    Private Shared _jsonPkg As JObject = LoadVal()

    ''' <summary>
    ''' Builds the feature table. Keys are the decimal text of enumSubPkg values, because lookups
    ''' use CStr(nSubPkg). Keys such as "7" and "12" are absent, and a lookup for them returns
    ''' Nothing, so GetPkgVal gives False. JObject.Add throws on a duplicate key, which would break
    ''' the shared initializer, so each key must appear only once.
    ''' </summary>
    Private Shared Function LoadVal() As JObject
        Dim jObjVal As New JObject()

        ' Keyed by enumSubPkg value
        jObjVal.Add("1", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}})
        ' Feature 2 is enabled only for the Cloud Starter code and is off in every other package.
        jObjVal.Add("2", New JObject From {{PkgCloudStarter, True}, {PkgCloudLite, False}, {PkgCloudStandard, False}, {PkgCloudPro, False}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, False}})
        jObjVal.Add("3", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}})
        jObjVal.Add("4", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}})
        jObjVal.Add("5", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, False}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}})
        jObjVal.Add("6", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}})
        jObjVal.Add("8", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}})
        jObjVal.Add("9", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}})
        jObjVal.Add("10", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}})
        jObjVal.Add("11", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}})
        jObjVal.Add("13", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}})
        jObjVal.Add("14", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}})
        jObjVal.Add("15", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}})
        jObjVal.Add("16", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}})
        jObjVal.Add("17", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, False}})
        jObjVal.Add("18", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, False}})
        ' Feature 19 is the only entry that enables both Offline Lite and Cloud Lite while leaving
        ' Cloud Starter off.
        jObjVal.Add("19", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, True}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, True}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}})
        jObjVal.Add("20", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}})
        jObjVal.Add("21", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}})
        ' Features 22 to 24 enable every package except Offline Lite.
        jObjVal.Add("22", New JObject From {{PkgCloudStarter, True}, {PkgCloudLite, True}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}})
        jObjVal.Add("23", New JObject From {{PkgCloudStarter, True}, {PkgCloudLite, True}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}})
        jObjVal.Add("24", New JObject From {{PkgCloudStarter, True}, {PkgCloudLite, True}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}})
        jObjVal.Add("25", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}})
        jObjVal.Add("26", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}})
        jObjVal.Add("27", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, True}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, True}, {PkgOfflinePro, True}})
        jObjVal.Add("28", New JObject From {{PkgCloudStarter, False}, {PkgCloudLite, False}, {PkgCloudStandard, False}, {PkgCloudPro, True}, {PkgOfflineLite, False}, {PkgOfflineStandard, False}, {PkgOfflinePro, True}})

        Return jObjVal
    End Function

    ''' <summary>
    ''' Normalises branch settings in TCommon at startup. Updates are collected into one SQL batch
    ''' and run only if at least one is needed.
    ''' </summary>
    Public Shared Sub SetModuleStartupType()
        clsCommon.GetModuleStartupType()
        Dim strSql As String
        Dim ds As New DataSet

        ' The four SELECTs return tables 0 to 3 in the order comid 43, 53, 69, 41. The reads below
        ' index ds.Tables by that position, so the order must stay the same.
        strSql = " Select comInt32 from TCommon where comid=" & 43 & " and bchid=" & gnBchid & ";"
        strSql = strSql & " Select comInt32 from TCommon where comid=" & 53 & " and bchid=" & gnBchid & ";"
        strSql = strSql & " Select comInt32 from TCommon where comid=" & 69 & " and bchid=" & gnBchid & ";"
        strSql = strSql & " Select comInt32 from TCommon where comid=" & 41 & " and bchid=" & gnBchid & ";"
        mdSQLFillData(strSql, ds, False, Nothing)
        strSql = ""

        ' If comid 43 is null or 0, the startup type comes from the "StartupType" registry value,
        ' which defaults to "0". If that is also 0, POS_Rtl_PLU is used. The result is then
        ' written back, so later runs read it from the table.
        If (ds.Tables(0).Rows(0)(0) Is DBNull.Value) OrElse ds.Tables(0).Rows(0)(0) = 0 Then
            gStartUpType = mdVal(mdRegistry.mdRegGetLocalMachineString("StartupType", "0"))
            If gStartUpType = 0 Then gStartUpType = enumStartUpType.POS_Rtl_PLU

            strSql = strSql & " Update TCommon Set comInt32=" & gStartUpType & " where comid=" & 43 & " and bchid=" & gnBchid & vbNewLine
        End If
        ' A null comid 53 is only filled with 0. Unlike comid 43, a stored 0 is left as it is.
        If ds.Tables(1).Rows(0)(0) Is DBNull.Value Then
            strSql = strSql & " Update TCommon Set comInt32=0 where comid=" & 53 & " and bchid=" & gnBchid & vbNewLine
        End If

        ' ChkPkg is called with bShowError False, so no message box appears during startup. The
        ' setting is reset only when the feature is missing from the package and a nonzero value
        ' is stored; an absent row is skipped through the Rows.Count check.
        If clsPkgCtrl.ChkPkg(Nothing, enumSubPkg.FnbWaiterOrCashierCommission, False) = False Then
            If ds.Tables(2).Rows.Count > 0 AndAlso mdVal(ds.Tables(2).Rows(0)(0)) <> 0 Then
                strSql = strSql & " Update TCommon Set comInt32=0 where comid=" & 69 & " and bchid=" & gnBchid & vbNewLine
            End If
        End If
        If clsPkgCtrl.ChkPkg(Nothing, enumSubPkg.FnbOpenAndCloseCashAndEOD, False) = False Then
            If ds.Tables(3).Rows.Count > 0 AndAlso mdVal(ds.Tables(3).Rows(0)(0)) <> 0 Then
                strSql = strSql & " Update TCommon Set comInt32=0 where comid=" & 41 & " and bchid=" & gnBchid & vbNewLine
            End If
        End If
        ' Only the in-memory fingerprint device choice is cleared here; nothing is written to
        ' TCommon for it.
        If clsPkgCtrl.ChkPkg(Nothing, enumSubPkg.EmpFingerPrintSupport, False) = False Then
            gnFingetPnt = FingerPntDev.Non
        End If

        ' Each queued UPDATE ends with vbNewLine, so the batch runs as a single ExecString call on
        ' a connection that is disposed afterwards.
        If strSql <> "" Then
            Using objCon As New clsSQLConn(mdGetSQLConnectString(False))
                objCon.ExecString(strSql)
            End Using
        End If
    End Sub
    ''' <summary>
    ''' The return value always comes from GetPkgVal with the global gModuleType. bShowError only
    ''' adds a message when the feature is unavailable and never changes the result.
    ''' </summary>
    Public Shared Function ChkPkg(fParent As System.Windows.Forms.Form, nSubPkg As enumSubPkg, bShowError As Boolean) As Boolean
        Dim bRet As Boolean = GetPkgVal(gModuleType, nSubPkg)
        If bShowError AndAlso bRet = False Then
            ' Any exception while building or showing the message is swallowed, and bRet is still
            ' returned unchanged.
            Try
                Dim jTokenPkg = _jsonPkg(CStr(nSubPkg))
                ' A feature with no table entry shows no message.
                If jTokenPkg Is Nothing Then
                    Exit Try
                End If
                Dim strError As String = ""
                Dim strPkgRequired As String = ""
                Dim jTokenVal As Object

                ' Each of the seven blocks reads the flag under one package's code and, if it is
                ' true, appends that package's display name. The block order fixes the order of
                ' names in the message. A missing key gives Nothing and is skipped.
                jTokenVal = jTokenPkg(GetPkgValExtracted(enumModuleType.PkgCloudStarter))
                If CType(jTokenVal, Object) IsNot Nothing AndAlso CBool(jTokenVal) Then
                    ' A "/" is placed only between names, so two matching packages read as "A/B"
                    ' with no leading or trailing separator.
                    If strPkgRequired <> "" Then strPkgRequired = strPkgRequired & "/"
                    strPkgRequired = strPkgRequired & GetPkgName(enumModuleType.PkgCloudStarter)
                End If
                jTokenVal = jTokenPkg(GetPkgValExtracted(enumModuleType.PkgCloudLite))
                If CType(jTokenVal, Object) IsNot Nothing AndAlso CBool(jTokenVal) Then
                    If strPkgRequired <> "" Then strPkgRequired = strPkgRequired & "/"
                    strPkgRequired = strPkgRequired & GetPkgName(enumModuleType.PkgCloudLite)
                End If
                jTokenVal = jTokenPkg(GetPkgValExtracted(enumModuleType.PkgCloudStandard))
                If CType(jTokenVal, Object) IsNot Nothing AndAlso CBool(jTokenVal) Then
                    If strPkgRequired <> "" Then strPkgRequired = strPkgRequired & "/"
                    strPkgRequired = strPkgRequired & GetPkgName(enumModuleType.PkgCloudStandard)
                End If
                jTokenVal = jTokenPkg(GetPkgValExtracted(enumModuleType.PkgCloudPro))
                If CType(jTokenVal, Object) IsNot Nothing AndAlso CBool(jTokenVal) Then
                    If strPkgRequired <> "" Then strPkgRequired = strPkgRequired & "/"
                    strPkgRequired = strPkgRequired & GetPkgName(enumModuleType.PkgCloudPro)
                End If
                jTokenVal = jTokenPkg(GetPkgValExtracted(enumModuleType.PkgOfflineLite))
                If CType(jTokenVal, Object) IsNot Nothing AndAlso CBool(jTokenVal) Then
                    If strPkgRequired <> "" Then strPkgRequired = strPkgRequired & "/"
                    strPkgRequired = strPkgRequired & GetPkgName(enumModuleType.PkgOfflineLite)
                End If
                jTokenVal = jTokenPkg(GetPkgValExtracted(enumModuleType.PkgOfflineStandard))
                If CType(jTokenVal, Object) IsNot Nothing AndAlso CBool(jTokenVal) Then
                    If strPkgRequired <> "" Then strPkgRequired = strPkgRequired & "/"
                    strPkgRequired = strPkgRequired & GetPkgName(enumModuleType.PkgOfflineStandard)
                End If
                jTokenVal = jTokenPkg(GetPkgValExtracted(enumModuleType.PkgOfflinePro))
                If CType(jTokenVal, Object) IsNot Nothing AndAlso CBool(jTokenVal) Then
                    If strPkgRequired <> "" Then strPkgRequired = strPkgRequired & "/"
                    strPkgRequired = strPkgRequired & GetPkgName(enumModuleType.PkgOfflinePro)
                End If
                ' If no package enables the feature, strError stays empty and no message box
                ' appears.
                If strPkgRequired <> "" Then
                    strError = "This feature is only available in " & strPkgRequired & " version."
                End If
                If strError <> "" Then
                    MsgBox(strError, MsgBoxStyle.OkOnly, "Information")
                End If
            Catch ex As Exception
            End Try
        End If

        Return bRet
    End Function
    ''' <summary>
    ''' Returns False for every unknown or failed case: a module value with none of the seven
    ''' package flags, a feature with no entry, a missing flag, or any exception.
    ''' </summary>
    Public Shared Function GetPkgVal(nModule As enumModuleType, nSubPkg As enumSubPkg) As Boolean
        Dim bRet As Boolean = False
        Try
            ' For the startup types listed in the three cases, every feature is available whatever
            ' the module and feature are. The table is consulted only in Case Else.
            Select Case gStartUpType
                Case enumStartUpType.POS_RetailBarcode, enumStartUpType.POS_RetailNoInventory, enumStartUpType.POS_RetailTouchScreen, enumStartUpType.POS_RetailTouchScreenNoInventory
                    bRet = True
                    Exit Try
                Case enumStartUpType.POS_MSSG, enumStartUpType.POS_MSSGWithBarcode
                    bRet = True
                    Exit Try
                Case enumStartUpType.POS_Eyewear
                    bRet = True
                    Exit Try
                Case Else
                    ' Only one package code is used even when nModule carries several flags; see
                    ' GetPkgValExtracted for which one wins.
                    Dim strExtractModule As String = GetPkgValExtracted(nModule)
                    If strExtractModule = "" Then
                        Exit Try
                    End If
                    Dim jTokenPkg = _jsonPkg(CStr(nSubPkg))
                    If jTokenPkg Is Nothing Then
                        Exit Try
                    End If
                    Dim jTokenVal = jTokenPkg(strExtractModule)
                    If jTokenVal Is Nothing Then
                        Exit Try
                    End If
                    ' The stored JSON boolean is converted to Boolean here. For example, feature
                    ' "17" under "OflPro" yields False, while under "CldPro" it yields True.
                    bRet = jTokenVal
            End Select
        Catch ex As Exception
        End Try

        Return bRet
    End Function
    ''' <summary>
    ''' Tests the flags in a fixed order (Cloud Starter, Lite, Standard, Pro, then Offline Lite,
    ''' Standard, Pro), and the first nonzero match wins. A value that has both the PkgCloudPro and
    ''' PkgOfflinePro bits, and none of the earlier ones, returns "CldPro". Returns "" when no flag
    ''' matches.
    ''' </summary>
    Private Shared Function GetPkgValExtracted(nModule As enumModuleType) As String
        Dim strRet As String = ""
        If (nModule And enumModuleType.PkgCloudStarter) Then
            strRet = PkgCloudStarter
        ElseIf (nModule And enumModuleType.PkgCloudLite) Then
            strRet = PkgCloudLite
        ElseIf (nModule And enumModuleType.PkgCloudStandard) Then
            strRet = PkgCloudStandard
        ElseIf (nModule And enumModuleType.PkgCloudPro) Then
            strRet = PkgCloudPro
        ElseIf (nModule And enumModuleType.PkgOfflineLite) Then
            strRet = PkgOfflineLite
        ElseIf (nModule And enumModuleType.PkgOfflineStandard) Then
            strRet = PkgOfflineStandard
        ElseIf (nModule And enumModuleType.PkgOfflinePro) Then
            strRet = PkgOfflinePro
        End If

        Return strRet
    End Function

    ''' <summary>
    ''' Uses the same test order as GetPkgValExtracted, so each name lines up with the code used for
    ''' the same module value. Keep the two methods in step when changing either one. Returns ""
    ''' when no flag matches.
    ''' </summary>
    Public Shared Function GetPkgName(nModule As enumModuleType) As String
        Dim strRet As String = ""
        If (nModule And enumModuleType.PkgCloudStarter) Then
            strRet = "Cloud Starter"
        ElseIf (nModule And enumModuleType.PkgCloudLite) Then
            strRet = "Cloud Lite"
        ElseIf (nModule And enumModuleType.PkgCloudStandard) Then
            strRet = "Cloud Standard"
        ElseIf (nModule And enumModuleType.PkgCloudPro) Then
            strRet = "Cloud Pro"
        ElseIf (nModule And enumModuleType.PkgOfflineLite) Then
            strRet = "Offline Lite"
        ElseIf (nModule And enumModuleType.PkgOfflineStandard) Then
            strRet = "Offline Standard"
        ElseIf (nModule And enumModuleType.PkgOfflinePro) Then
            strRet = "Offline Pro"
        End If

        Return strRet
    End Function
End Class
