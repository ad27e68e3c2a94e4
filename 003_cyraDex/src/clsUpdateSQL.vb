' Run decides whether the program may go on, given two version strings and an update-request flag
' in the database; CheckDiscountItem and CheckVoidCode add missing built-in service items. Run
' compares the versions to pick an update mode. It then either stops with a message, hands over to
' an external updater, or reads the flag, and returns True only when every check allows it. Each
' item check looks up fixed item codes and calls SaveInitItem for each one that is absent.
' SaveInitItem builds and runs one transactional T-SQL batch that takes an id just below
' Int32.MaxValue and inserts the item.
Imports System.ComponentModel

Public Class clsUpdateSQL
    Implements IDisposable

    Private disposed As Boolean
    Friend WithEvents bgwkCreateBackup As New BackgroundWorker
    Dim dWaitDlgBox As dlgWaitDlgBox
    Public szError As String = ""

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    ''' <summary>
    ''' Dispose(True) only sets the disposed flag, so later calls change nothing.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            Me.disposed = True
        End If
    End Sub

    ''' <summary>
    ''' Run returns True only when the versions allow it, the update-request flag permits it, and,
    ''' in mode 4, the sync and connection check passes.
    ''' </summary>
    Public Function Run() As Boolean
        ' Modes: 0 means the versions are equal and the program continues; 1 means continue with
        ' an update here; 2 means a mismatch, so stop; 3 means run the updater and stop; 4 is mode
        ' 1 with a company code, which adds the sync check and the version write.
        Dim nUpdateMode As Integer = 0

        Dim szCompanyCode As String = ""
        ' szCompanyCode is filled by reference; an empty result keeps mode 1 from becoming mode 4.
        clsCommon.GetCompanyCode(szCompanyCode)

        Dim szVersion As String = mdTools.mdGetVersion()
        Dim szExeVersion As String = mdTools.mdGetExeVersion()

        ' Only szExeVersion is tested for empty, and the message treats it as the database's
        ' version.
        If (szExeVersion = "") Then
            MsgBox("Error : unable to get version from database.", MsgBoxStyle.Exclamation)
            Return False
        End If

        Dim nNewVersion As Integer
        Dim nOldVersion As Integer

        ' The major part is the text before the first dot, so "3.2.7" gives 3; mdVal turns it into
        ' a number.
        nNewVersion = CInt(mdUtil.mdVal(szVersion.Split(New Char() {CChar(".")})(0)))
        nOldVersion = CInt(mdUtil.mdVal(szExeVersion.Split(New Char() {CChar(".")})(0)))

        ' Full versions are compared as their digits with the dots removed: "3.2.7" gives 327 and
        ' "3.2.5" gives 325. Segments are not padded, so "3.10.0" gives 3100 while "3.9.9" gives
        ' 399.
        Dim nVersion As Integer = CInt(mdUtil.mdVal(szVersion.Replace(".", "")))
        Dim nExeVersion As Integer = CInt(mdUtil.mdVal(szExeVersion.Replace(".", "")))

        ' Same major: a higher szVersion gives mode 1. A lower one gives mode 3 if the updater
        ' executable is present, otherwise mode 2. An equal one leaves mode 0, with no update
        ' step.
        If (nNewVersion = nOldVersion) Then
            If (nVersion > nExeVersion) Then
                nUpdateMode = 1
            ElseIf (nVersion < nExeVersion) Then
                ' The relative path is resolved against the process's current working directory.
                If (System.IO.File.Exists("wyUpdate.exe") = True) Then
                    nUpdateMode = 3
                Else
                    nUpdateMode = 2
                End If
            End If
        ElseIf (nNewVersion > nOldVersion) Then
            ' A higher major in szVersion is refused in HQ mode, or when the SQL instance name
            ' contains the fixed cloud host; the message asks for the local system to be updated
            ' first. Anywhere else it becomes mode 1.
            If (mdConst.gbRunHQMode = True OrElse mdConst.mdGetSQLInst().Contains("www.poscloud.example") = True) Then
                MsgBox("Please update local system first. Program version : " + szVersion + ", Cloud database Version : " + szExeVersion, MsgBoxStyle.Exclamation)
                Return False
            Else
                nUpdateMode = 1
            End If
        ElseIf (nNewVersion < nOldVersion) Then
            ' A lower major in szVersion always selects mode 3.
            nUpdateMode = 3
        End If

        ' Mode 1 becomes mode 4 only when a company code is set, so the sync check and version
        ' write at the end run only then.
        If (nUpdateMode = 1) Then
            If (szCompanyCode <> "") Then
                nUpdateMode = 4
            End If
        ElseIf (nUpdateMode = 2) Then
            MsgBox("Version Not Match. Program version : " + szVersion + ", Database Version : " + szExeVersion, MsgBoxStyle.Exclamation)
            Return False
        ElseIf (nUpdateMode = 3) Then

            ' Mode 3: each related process is killed and awaited in its own Try. A failure on one
            ' is logged and does not stop the other kills or the updater launch.
            Try
                For Each proc As Process In Process.GetProcessesByName("lorlaVia")
                    proc.Kill()
                    ' WaitForExit blocks until the killed process has ended, so the next step
                    ' starts only after it is gone.
                    proc.WaitForExit()
                Next
            Catch ex As Exception
                clsCommon.LogException("Force Close lorlaVia : ", ex, "")
            End Try
            Try
                For Each proc As Process In Process.GetProcessesByName("lorlaViaSvc")
                    proc.Kill()
                    proc.WaitForExit()
                Next
            Catch ex As Exception
                clsCommon.LogException("Force Close lorlaViaSvc : ", ex, "")
            End Try
            Try
                For Each proc As Process In Process.GetProcessesByName("lorlaViaWinSvc")
                    proc.Kill()
                    proc.WaitForExit()
                Next
            Catch ex As Exception
                clsCommon.LogException("Force Close lorlaViaWinSvc : ", ex, "")
            End Try

            Process.Start("wyUpdate.exe", "/skipinfo")
            ' This loop runs after the updater has been started. If this program runs as cyraDex,
            ' it ends itself here and the Return False below is not reached.
            Try
                For Each proc As Process In Process.GetProcessesByName("cyraDex")
                    proc.Kill()
                    proc.WaitForExit()
                Next
            Catch ex As Exception
                clsCommon.LogException("Force Close cyraDex : ", ex, "")
            End Try
            ' Returning False tells the caller not to go on when this process was not among those
            ' killed.
            Return False
        End If

        Dim dt As New DataTable
        ' Both arms of the If pass 1468, so the query gets the same argument whatever the branch
        ' id. Only the first cell of the first row is read, so at least one row must come back.
        Dim bRet As Boolean = mdSqlComm.mdSQLFillData(String.Format(My.Resources.SQL_UPDATE_REQ, If(mdConst.gnBchid = 9999, 1468, 1468)), dt, False, Nothing)
        If (bRet = False) Then Return False
        ' A flag of 0 continues. A flag of 1 continues only for branch id 9999 or HQ mode, and
        ' everyone else is told to run Front POS. A flag of 2 stops with a mismatch message. Any
        ' other value leaves bRet True from the fill. These tests compare an Object cell with
        ' integers through late binding.
        If (dt.Rows(0)(0) = 0) Then
            bRet = True
        ElseIf (dt.Rows(0)(0) = 1) Then
            If (mdConst.gnBchid = 9999 OrElse mdConst.gbRunHQMode = True) Then
                bRet = True
            Else
                MsgBox("Please run Front POS to update data.", MsgBoxStyle.Information)
                bRet = False
            End If
        ElseIf (dt.Rows(0)(0) = 2) Then
            MsgBox("Version Not Match. Pls Use an updated version.", MsgBoxStyle.Exclamation)
            bRet = False
        End If
        If (bRet = False) Then Return False

        ' In mode 4, szVersion is written through SQL_EXE_VERSION_UPDATE when the sync and
        ' internet check passes; otherwise Run returns False. Mode 1 without a company code writes
        ' no version.
        If (nUpdateMode = 4) Then
            If (dlgDBDataSync.CheckUpdateAndInternetConnection(szCompanyCode, False) = True) Then
                mdSqlComm.mdDBExecString(String.Format(My.Resources.SQL_EXE_VERSION_UPDATE, szVersion), False)
            Else
                Return False
            End If
        End If

        ' When HQ mode accepted a flag of 1, SQL_UPDATE_REQ_Update runs with 1468 for branch ids 0
        ' and 9999 only; other branch ids skip it.
        If (dt.Rows(0)(0) = 1 AndAlso mdConst.gbRunHQMode) Then
            If (mdConst.gnBchid = 0) Then
                mdSqlComm.mdDBExecString(String.Format(My.Resources.SQL_UPDATE_REQ_Update, 1468), False)
            ElseIf (mdConst.gnBchid = 9999) Then
                mdSqlComm.mdDBExecString(String.Format(My.Resources.SQL_UPDATE_REQ_Update, 1468), False)
            End If

        End If

        ' Any path that reaches this point has bRet True.
        Return bRet

    End Function
    ''' <summary>
    ''' The three SELECTs run as one batch, so the DataSet holds tables 0, 1 and 2 in the order
    ''' EXTRA CHARGES, DISCOUNT, DELIVERY CHARGES. Each empty table creates that item. If the query
    ''' fails, nothing is created and no message is shown here.
    ''' </summary>
    Public Shared Sub CheckDiscountItem()

        Dim ds As New DataSet

        Dim szQry1 As String = _
            " select * from TStoItmAcc where stoitmCode=N'EXTRA CHARGES'; " + _
            " select * from TStoItmAcc where stoitmCode=N'DISCOUNT'; "

        Dim szQry2 As String = _
            " select * from TStoItmAcc where stoitmCode=N'DELIVERY CHARGES'; "

        Dim szQry As String = szQry1 + szQry2

        If (mdSqlComm.mdSQLFillData(szQry, ds, False, Nothing) = False) Then Return

        If (ds.Tables(0).Rows.Count = 0) Then SaveInitItem("EXTRA CHARGES")
        If (ds.Tables(1).Rows.Count = 0) Then SaveInitItem("DISCOUNT")
        ' DELIVERY CHARGES is created with both the service charge and government tax flags off,
        ' which also makes SaveInitItem store sstaccid 1 for it.
        If (ds.Tables(2).Rows.Count = 0) Then SaveInitItem("DELIVERY CHARGES", False, False)

    End Sub
    ''' <summary>
    ''' Uses the same lookup-and-create pattern for VOIDCODE, with both tax flags left at their
    ''' default of True.
    ''' </summary>
    Public Shared Sub CheckVoidCode()

        Dim ds As New DataSet

        Dim szQry1 As String = _
            " select * from TStoItmAcc where stoitmCode=N'VOIDCODE'; "

        Dim szQry As String = szQry1

        If (mdSqlComm.mdSQLFillData(szQry, ds, False, Nothing) = False) Then Return

        If (ds.Tables(0).Rows.Count = 0) Then SaveInitItem("VOIDCODE")
    End Sub
    Private Delegate Sub CallBack_Msg(ByVal data As String, ByVal szPrevData As String)
    Private Shared Function SaveInitItem(ByVal szName As String, Optional ByVal bSvcChg As Boolean = True, Optional ByVal bGovTax As Boolean = True) As Boolean


        Dim szTransHistoryid As String = ""
        Dim bRet As Boolean
        Dim szQry As String = ""
        Dim szFld As String = ""
        Dim szVal As String = ""
        Dim obj As Object

        Dim bCheck As Boolean = True
        Dim ds As New DataSet()
        bRet = False

        ' For branch id 9999, the active branches listed under it are loaded first, with bchinfoid
        ' aliased as bchid, so that one item row can be inserted per branch. A failed load returns
        ' False before the wait indicator is switched on.
        If (mdConst.gnBchid = 9999) Then
            szQry += " Select bchinfoid as bchid, bchinfoGroupEditName from TBchInfo where  bchid=" & mdConst.gnBchid & " and bchinfoActive=1 ; "
            If (mdSqlComm.mdSQLFillData(szQry, ds, False, Nothing) = False) Then Return bRet
        End If


        mdUtil.mdWait(True)

        If (mdConst.gnBchid = 9999) Then

            szFld = ""
            szVal = ""
            szTransHistoryid = ""
            ' szQry is cleared because it held the branch lookup, which has already run.
            szQry = ""

            szQry += " declare @dbid int " & vbCrLf
            szQry += " declare @stoitmid int " & vbCrLf
            szQry += " declare @Count int " & vbCrLf
            szQry += " declare @subid int " & vbCrLf
            szQry += " declare @cstsprid int " & vbCrLf
            szQry += " declare @itmtypeid int " & vbCrLf
            szQry += " declare @itmgrpid int " & vbCrLf
            szQry += " declare @docUserNameid int " & vbCrLf
            szQry += " declare @stoitmCatid int " & vbCrLf
            szQry += " declare @StoTransid int " & vbCrLf
            szQry += " declare @ktnid int " & vbCrLf
            szQry += " declare @unitid int " & vbCrLf

            ' Ids for these built-in items count down from Int32.MaxValue within the top 1024
            ' values (above 0x7FFFFBFF), looking only at rows of the active branches listed under
            ' the current bchid. With none present this gives 2147483647; if 2147483647 and
            ' 2147483646 exist it gives 2147483645.
            szQry += " set @stoitmid=(SELECT ISNULL(MIN([stoitmid])-1,CAST(0x7FFFFFFF as int)) FROM TStoItmAcc WHERE bchid IN (Select bchinfoid from TBchInfo where bchid=" & mdConst.gnBchid & " and bchinfoActive=1) AND stoitmid>CAST(0x7FFFFBFF as int)) " & vbCrLf

            szQry += " set @cstsprid=0; " & vbCrLf

            szQry += " set @itmtypeid=0; " & vbCrLf

            szQry += " set @itmgrpid=0; " & vbCrLf

            szQry += " set @stoitmCatid=0; " & vbCrLf

            szQry += " set @ktnid=(Select Top 1 ktnid from TKitchen); " & vbCrLf

            szQry += " set @unitid=(Select Top 1 unitID from TUnit); " & vbCrLf

            szQry += " begin transaction " & vbCrLf

            ' Each call appends one column and value to szFld and szVal. Calls that pass bCheck
            ' supply SQL variables or expressions such as @stoitmid, null or GETDATE(); calls with
            ' literal values leave it out.
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmid", "@stoitmid", szTransHistoryid, bCheck)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmName", szName, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmRcpName", szName, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmKtnName", "", szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCode", szName, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmBarCode", "", szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPLU", "", szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCommission", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmTypeCommissionPercent", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPmtCommission", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmTypePmtCommPercent", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPointPrice", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmTypePointPricePercent", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmSvcChg", bSvcChg, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmGovTax", bGovTax, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmHide", 1, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCanSell", 1, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCanPrint", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmActive", 1, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmBackColor", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmForeColor", 0, szTransHistoryid)

            mdDBUtil.mdDBInstString(szFld, szVal, "cstsprid", "@cstsprid", szTransHistoryid, bCheck)
            mdDBUtil.mdDBInstString(szFld, szVal, "itmtypeid", "@itmtypeid", szTransHistoryid, bCheck)
            mdDBUtil.mdDBInstString(szFld, szVal, "itmgrpid", "@itmgrpid", szTransHistoryid, bCheck)

            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmGSTSpyid", 1, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmGSTPchid", 12, szTransHistoryid)


            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmMemo", "", szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmMemo1", "", szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmReOrder", "null", szTransHistoryid, bCheck)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmOrderQty", "null", szTransHistoryid, bCheck)

            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice1", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice2", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice3", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice4", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmMinPrice", 0, szTransHistoryid)

            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCatid", "@stoitmCatid", szTransHistoryid, bCheck)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmUnitID", "@unitid", szTransHistoryid, bCheck)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmSyncFlag", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmType", mdConst.enumStoItmType.StoItmSvc, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "ktnid", "@ktnid", szTransHistoryid, bCheck)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCostPrice", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmMvAvg", 0, szTransHistoryid)

            If (bGovTax = True) Then
                mdDBUtil.mdDBInstString(szFld, szVal, "sstaccid", 3, szTransHistoryid)
            Else
                mdDBUtil.mdDBInstString(szFld, szVal, "sstaccid", 1, szTransHistoryid)
            End If

            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCreateDate", "GETDATE()", szTransHistoryid, bCheck)

            ' Each active branch gets its own TStoItmAcc row with the same @stoitmid. The shared
            ' column list is copied on each pass and only bchid is added, so bchid never builds up
            ' across branches. With no active branches, no item row is inserted, but the
            ' TStoItmMvg steps below still run.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                Dim szBchFld As String = szFld
                Dim szBchVal As String = szVal

                mdDBUtil.mdDBInstString(szBchFld, szBchVal, "bchid", ds.Tables(0).Rows(i).Item("bchid"), "|")

                mdSqlTSql.mdSQLTransInsert(szQry, "TStoItmAcc", szBchFld, szBchVal)
            Next
            ' Any TStoItmMvg row for this id and branch is deleted before a fresh one is inserted,
            ' inside the same transaction. Only the current branch gets a TStoItmMvg row, not each
            ' listed branch.
            mdSqlTSql.mdSQLTransDelete(szQry, "TStoItmMvg", "stoitmid=@stoitmid AND bchid=" & mdConst.gnBchid)
            ' The lists are reset so the TStoItmMvg insert carries only its own four columns.
            szFld = ""
            szVal = ""
            szTransHistoryid = ""

            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmid", "@stoitmid", szTransHistoryid, bCheck)

            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCostPrice", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmMvAvg", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "bchid", mdConst.gnBchid, szTransHistoryid)

            mdSqlTSql.mdSQLTransInsert(szQry, "TStoItmMvg", szFld, szVal)

            ' Only the 9999 path records the TStoItmAcc change through mdDBUpdateChangeTable.
            mdDBUtil.mdDBUpdateChangeTable(szQry, "TStoItmAcc", "")

            ' Both TCommon updates sit inside the transaction, so they commit or fail together
            ' with the inserts. The comInt32 of comid 45 rises by one for each item created.
            szQry += " Update TCommon set comDateTime=GetDate() where comid=" & 6 & " and bchid=" & mdConst.gnBchid & vbCrLf
            szQry += " Update TCommon set comInt32=comInt32+1 where comid=" & 45 & " and bchid=" & mdConst.gnBchid & vbCrLf
            szQry += " COMMIT TRANSACTION " & vbCrLf

            ' Selecting @stoitmid after COMMIT makes the new id the batch result, which the TypeOf
            ' Integer test relies on.
            szQry += " Select @stoitmid " & vbCrLf


            obj = mdSqlComm.mdSQLTransEndRet(szQry, False)

            ' Any non-Integer result is passed to MsgBox as the message.
            If (TypeOf obj Is Integer) Then
                bRet = True
                mdUtil.mdWait(False)

                Return bRet
            Else
                MsgBox(obj, MsgBoxStyle.Exclamation)
                mdUtil.mdWait(False)
                Return bRet
            End If
        Else
            ' On this path szQry is still empty, so the batch begins with the declarations. The id
            ' is taken only among this branch's rows, bchid is set directly on the single item
            ' row, and stoitmMinPrice is stored as null rather than 0.
            szQry += " declare @dbid int " & vbCrLf
            szQry += " declare @stoitmid int " & vbCrLf
            szQry += " declare @Count int " & vbCrLf
            szQry += " declare @subid int " & vbCrLf
            szQry += " declare @cstsprid int " & vbCrLf
            szQry += " declare @itmtypeid int " & vbCrLf
            szQry += " declare @itmgrpid int " & vbCrLf
            szQry += " declare @docUserNameid int " & vbCrLf
            szQry += " declare @stoitmCatid int " & vbCrLf
            szQry += " declare @StoTransid int " & vbCrLf
            szQry += " declare @ktnid int " & vbCrLf
            szQry += " declare @unitid int " & vbCrLf

            ' Uses the same countdown as the 9999 path, limited to rows whose bchid equals the
            ' current branch id.
            szQry += " set @stoitmid=(SELECT ISNULL(MIN([stoitmid])-1,CAST(0x7FFFFFFF as int)) FROM TStoItmAcc WHERE bchid=" & mdConst.gnBchid & " AND stoitmid>CAST(0x7FFFFBFF as int)) " & vbCrLf

            szQry += " set @cstsprid=0; " & vbCrLf

            szQry += " set @itmtypeid=0; " & vbCrLf

            szQry += " set @itmgrpid=0; " & vbCrLf

            szQry += " set @stoitmCatid=0; " & vbCrLf

            szQry += " set @ktnid=(Select Top 1 ktnid from TKitchen); " & vbCrLf

            szQry += " set @unitid=(Select Top 1 unitID from TUnit); " & vbCrLf

            szQry += " begin transaction " & vbCrLf

            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmid", "@stoitmid", szTransHistoryid, bCheck)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmName", szName, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmRcpName", szName, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmKtnName", "", szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCode", szName, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmBarCode", "", szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPLU", "", szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCommission", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmTypeCommissionPercent", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPmtCommission", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmTypePmtCommPercent", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPointPrice", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmTypePointPricePercent", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmSvcChg", bSvcChg, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmGovTax", bGovTax, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmHide", 1, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCanSell", 1, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCanPrint", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmActive", 1, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmBackColor", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmForeColor", 0, szTransHistoryid)

            mdDBUtil.mdDBInstString(szFld, szVal, "cstsprid", "@cstsprid", szTransHistoryid, bCheck)
            mdDBUtil.mdDBInstString(szFld, szVal, "itmtypeid", "@itmtypeid", szTransHistoryid, bCheck)
            mdDBUtil.mdDBInstString(szFld, szVal, "itmgrpid", "@itmgrpid", szTransHistoryid, bCheck)

            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmGSTSpyid", 1, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmGSTPchid", 12, szTransHistoryid)


            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmMemo", "", szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmMemo1", "", szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmReOrder", "null", szTransHistoryid, bCheck)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmOrderQty", "null", szTransHistoryid, bCheck)

            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice1", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice2", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice3", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmPrice4", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmMinPrice", "null", szTransHistoryid, bCheck)

            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCatid", "@stoitmCatid", szTransHistoryid, bCheck)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmUnitID", "@unitid", szTransHistoryid, bCheck)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmSyncFlag", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmType", mdConst.enumStoItmType.StoItmSvc, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "ktnid", "@ktnid", szTransHistoryid, bCheck)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCostPrice", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmMvAvg", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "bchid", mdConst.gnBchid, szTransHistoryid)

            If (bGovTax = True) Then
                mdDBUtil.mdDBInstString(szFld, szVal, "sstaccid", 3, szTransHistoryid)
            Else
                mdDBUtil.mdDBInstString(szFld, szVal, "sstaccid", 1, szTransHistoryid)
            End If

            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCreateDate", "GETDATE()", szTransHistoryid, bCheck)

            mdSqlTSql.mdSQLTransInsert(szQry, "TStoItmAcc", szFld, szVal)


            ' Unlike the 9999 path, no delete comes before this TStoItmMvg insert.
            szFld = ""
            szVal = ""
            szTransHistoryid = ""
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmid", "@stoitmid", szTransHistoryid, bCheck)

            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmCostPrice", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "stoitmMvAvg", 0, szTransHistoryid)
            mdDBUtil.mdDBInstString(szFld, szVal, "bchid", mdConst.gnBchid, szTransHistoryid)

            mdSqlTSql.mdSQLTransInsert(szQry, "TStoItmMvg", szFld, szVal)

            szQry += " Update TCommon set comDateTime=GetDate() where comid=" & 6 & " and bchid=" & mdConst.gnBchid & vbCrLf
            szQry += " Update TCommon set comInt32=comInt32+1 where comid=" & 45 & " and bchid=" & mdConst.gnBchid & vbCrLf
            szQry += " COMMIT TRANSACTION " & vbCrLf
            szQry += " Select @stoitmid " & vbCrLf

            obj = mdSqlComm.mdSQLTransEndRet(szQry, False)

            ' On success this path falls through to the shared mdWait(False) and the return below.
            If (TypeOf obj Is Integer) Then
                bRet = True
            Else
                MsgBox(obj, MsgBoxStyle.Exclamation)
                mdUtil.mdWait(False)
                Return bRet

            End If

        End If


        mdUtil.mdWait(False)

        Return bRet

    End Function

End Class
