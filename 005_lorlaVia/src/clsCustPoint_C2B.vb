' Keeps two customer ledgers by building and running T-SQL scripts: a point ledger in TCstPoint
' and a money ledger in TIbTrn. InsertCstPoint and InsertIBPay first read the receipt number,
' customer and point value from the transaction header through the small lookup helpers. They then
' build one script that holds its own transaction and run it on the local database when gnBchid is
' 9999 or 0, and through the cloud fill otherwise. On failure they can delete the whole
' transaction through clsDBExec.DeleteTrans. CheckBalancePoint reads the balance and the last 24
' hours of earned points, and LogPointFail appends a line to a text file guarded by a named mutex.
Imports System.Text

''' <summary>
''' Every member is Shared and the class keeps no state of its own; branch and user come from the
''' globals gnBchid and glUsrName.
''' </summary>
Public Class clsCustPoint_C2B
    ''' <summary>
    ''' Sends SELECT 1 through the HQ web service for the company code. Returns True only when a
    ''' company code is found, the call raises nothing, no error text comes back and the status is
    ''' True. The timeout comes from the registry value TestConnTimeout, with 10000 as the default.
    ''' </summary>
    Public Shared Function TestConnection() As Boolean
        Dim bRes As Boolean = False
        Dim szCmpCode As String = ""

        Dim bStatus As Boolean = False
        Dim szErrMsg As String = ""
        Dim szSQL As String = " SELECT 1 "
        If clsCommon.GetCompanyCode(szCmpCode) Then
            Dim WsLic As New WebSvcHQ.Service1
            WsLic.Timeout = mdVal(mdRegGetLocalMachineString("TestConnTimeout", "10000"))
            WsLic.Url = mdGetHQWebSvcURL()
            Try
                bStatus = WsLic.SQLFillData("0", szCmpCode, szSQL, WebSvcHQ.enumSQLType.SQLText, Nothing, Nothing, szErrMsg)
                ' Error text counts as failure even when bStatus is True, because the function
                ' exits with bRes still False.
                If szErrMsg <> "" Then
                    clsCommon.LogException("WebService mdSQLFillData Error: " & szErrMsg)
                    Exit Function
                End If
            Catch ex As Exception
                clsCommon.LogException("clsCustPoint_C2B.TestConnection.Error: " & szErrMsg, ex, "")
                Exit Function
            End Try
            If bStatus Then
                bRes = True
            End If
        End If
        Return bRes
    End Function

    ''' <summary>
    ''' Convert.ToInt32 on a Decimal rounds halves to even, so 250/100 = 2.5 gives 2 and 350/100 =
    ''' 3.5 gives 4. A zero rate raises DivideByZeroException, and a quotient beyond the Int32 range
    ''' raises OverflowException.
    ''' </summary>
    Public Shared Function ConvertAmountToPoint(ByVal decAmount As Decimal, ByVal decRate As Decimal) As Integer
        Dim nPoint As Integer = Convert.ToInt32(decAmount / decRate)
        Return nPoint
    End Function

    ''' <summary>
    ''' Plain product with no rounding, e.g. 3 points at rate 2.5 gives 7.5, so it reverses
    ''' ConvertAmountToPoint only up to that method's rounding.
    ''' </summary>
    Public Shared Function ConvertPointToAmount(ByVal nPoint As Integer, ByVal decRate As Decimal) As Decimal
        Dim nAmount As Decimal = nPoint * decRate
        Return nAmount
    End Function

    ''' <summary>
    ''' Sends two SELECTs in one batch, so dsData gets two tables. Table 0 holds debits minus
    ''' credits for all types except 7, 8 and 9. Table 1 holds type 1 debits created within the last
    ''' 24 hours. Returns False only when an exception is raised and True otherwise, even when no
    ''' rows are read.
    ''' </summary>
    Public Shared Function CheckBalancePoint(ByVal nCstid As Integer, ByRef nBalancePoint As Integer, ByRef nFloatPoint As Integer) As Boolean
        Dim bRes As Boolean = False
        Dim szSQL As String
        Dim dsData As New DataSet
        Try
            szSQL = " Select (SUM(cstpointDebit) - SUM(cstpointCredit)) FROM TCstPoint WHERE cstpointType NOT IN (7,8,9) AND cstid=" & nCstid & " " & vbCrLf
            szSQL &= " Select SUM(cstpointDebit) FROM TCstPoint WHERE DATEADD(HOUR,24,cstpointCreateDate)>GETDATE() AND cstpointType=1 AND cstid=" & nCstid & " " & vbCrLf
            ' The cloud is used whenever mdUseSyncMember is on; otherwise branch 9999 or 0 reads
            ' locally and any other branch reads through the cloud.
            If mdUseSyncMember() Then
                mdSQLFillDataByCloud(szSQL, dsData)
            ElseIf gnBchid = 9999 OrElse gnBchid = 0 Then
                mdSQLFillData(szSQL, dsData)
            Else
                mdSQLFillDataByCloud(szSQL, dsData)
            End If
            ' Table 1 is read first because the balance subtracts it: balance 500 with float 120
            ' gives nBalancePoint 380. If table 1 has no row, nFloatPoint keeps whatever the
            ' caller passed in.
            If dsData.Tables(1).Rows.Count > 0 Then
                nFloatPoint = mdVal(dsData.Tables(1)(0)(0))
            End If
            If dsData.Tables(0).Rows.Count > 0 Then
                nBalancePoint = mdVal(dsData.Tables(0)(0)(0)) - nFloatPoint
            End If
        Catch ex As Exception
            clsCommon.LogException("CheckBalancePoint.Error : ", ex)
            Exit Function
        End Try
        bRes = True
        Return bRes
    End Function

    ''' <summary>
    ''' Reads the header's point value for this branch only and returns 0 when no header row
    ''' matches, which InsertCstPoint treats the same as a missing value.
    ''' </summary>
    Public Shared Function GetTransPoint(ByVal nTrnhdrid As Integer) As Integer
        Dim nPoint As Integer = 0
        Dim dtPoint As New DataTable
        mdSQLFillData(" Select trnhdrPointPrice FROM TTrnHdr WHERE trnhdrid=" & nTrnhdrid & " and bchid=" & gnBchid, dtPoint)
        If dtPoint.Rows.Count > 0 Then
            nPoint = mdVal(dtPoint(0)(0))
        End If
        Return nPoint
    End Function

    ''' <summary>
    ''' Returns 0 when no header row exists for this branch; InsertCstPoint calls it only when its
    ''' caller passed 0.
    ''' </summary>
    Public Shared Function GetTransCstid(ByVal nTrnhdrid As Integer) As Integer
        Dim nCstid As Integer = 0
        Dim dtNo As New DataTable
        mdSQLFillData(" Select cstid FROM TTrnHdr WHERE trnhdrid=" & nTrnhdrid & " and bchid=" & gnBchid, dtNo)
        If dtNo.Rows.Count > 0 Then
            nCstid = mdVal(dtNo(0)(0))
        End If
        Return nCstid
    End Function

    ''' <summary>
    ''' Looks for a payment named 'Redeem' on the transaction and returns its trnpymNo, not its
    ''' amount, as the point count. Only the first matching row is used, and nPoint is always reset
    ''' to 0 when there is none.
    ''' </summary>
    Public Shared Function CheckIsRedeemRcp(ByVal nTrnhdrid As Integer, ByRef nPoint As Integer) As Boolean
        Dim bHas As Boolean = False
        Dim dtPym As New DataTable
        mdSQLFillData(" Select trnpymAmt,trnpymNo FROM VTrnPym WHERE trnhdrid=" & nTrnhdrid & " AND pymtypeName='Redeem' AND bchid=" & gnBchid, dtPym)
        If dtPym.Rows.Count > 0 Then
            nPoint = mdVal(dtPym(0)("trnpymNo"))
            bHas = True
        Else
            nPoint = 0
            bHas = False
        End If
        Return bHas
    End Function

    ''' <summary>
    ''' Returns an empty string when no header row matches for this branch.
    ''' </summary>
    Public Shared Function GetRcpNo(ByVal nTrnhdrid As Integer) As String
        Dim szRcpno As String = ""
        Dim dtNo As New DataTable
        mdSQLFillData(" Select trnhdrRcpStr FROM TTrnHdr WHERE trnhdrid=" & nTrnhdrid & " and bchid=" & gnBchid, dtNo)
        If dtNo.Rows.Count > 0 Then
            szRcpno = dtNo(0)(0)
        End If
        Return szRcpno
    End Function

    Public Shared Function InsertCstPoint(ByVal nCstid As Integer, ByRef nPoint As Integer, ByVal nTrnhdrid As Integer, ByVal nType As mdConst.enumCustPointTransType, ByRef nCstpymid As Integer, ByRef nAvailPoint As Integer, ByRef szErrMSg As String, Optional szRemarks As String = "", Optional ByVal bDelWhenError As Boolean = True) As Boolean
        Dim bRes As Boolean = False
        Dim bRollBack As Boolean = False
        Dim szRcpno As String = GetRcpNo(nTrnhdrid)

        If nCstid = 0 Then nCstid = GetTransCstid(nTrnhdrid)
        If nPoint = 0 Then nPoint = GetTransPoint(nTrnhdrid)

        Dim bInsHdrPoint As Boolean = False
        Dim bContinue As Boolean = True

        Dim dt As New DataTable
        Dim sbFld As New StringBuilder
        Dim sbVal As New StringBuilder
        Dim sbSet As New StringBuilder
        Dim S As New System.Text.StringBuilder
        Dim V As New System.Text.StringBuilder
        Dim sbBaseSet As New System.Text.StringBuilder
        Dim SqlSet As New System.Text.StringBuilder


        SqlSet.AppendLine(" DECLARE @id int ")
        SqlSet.AppendLine(" DECLARE @Balance int ")
        SqlSet.AppendLine(" DECLARE @Float int ")
        SqlSet.AppendLine(" DECLARE @Total int ")
        SqlSet.AppendLine(" DECLARE @Available int ")
        ' The application lock is owned by the transaction, so it is held until the COMMIT or
        ' ROLLBACK. Scripts taking the same lock run one at a time while @id is worked out from
        ' MAX(cstpointid)+1.
        SqlSet.AppendLine(" BEGIN TRANSACTION ")
        SqlSet.AppendLine(" EXEC sp_getapplock @Resource = 'mutexCusPnt',@LockMode = 'Exclusive',@LockOwner = 'Transaction',@LockTimeout = 10000 ")
        SqlSet.AppendLine(" SET @id=(ISNULL((SELECT MAX(cstpointid) FROM TCstPoint),0))+1 ")

        ' The redeem check runs inside the lock and uses the same rule as CheckBalancePoint. With
        ' balance 500, float 120 and a request of 400, 400 > 380 rolls back. The script then
        ' returns the message text, which fails the Integer test below.
        If nType = enumCustPointTransType.Redeem Then
            SqlSet.AppendLine(" SET @Total=(" & nPoint & ") ")
            SqlSet.AppendLine(" SET @Balance=ISNULL((SELECT (SUM(cstpointDebit) - SUM(cstpointCredit)) FROM TCstPoint WHERE cstpointType NOT IN (7,8,9) AND cstid=" & nCstid & "),0) ")
            SqlSet.AppendLine(" SET @Float=ISNULL((SELECT SUM(cstpointDebit) FROM TCstPoint WHERE DATEADD(HOUR,24,cstpointCreateDate)>GETDATE() AND cstpointType=1 AND cstid=" & nCstid & "),0) ")
            SqlSet.AppendLine(" SET @Available=(@Balance - @Float) ")
            SqlSet.AppendLine(" IF (@Total>@Available) BEGIN ROLLBACK TRANSACTION SELECT 'Not Enough Point To Redeem.' RETURN END ")
        End If

        ' The shared columns are built once; each row below clears S, V and sbSet, copies these
        ' in, then adds its own debit, credit and type. GETDATE() and @id pass the extra True
        ' argument that the literal values do not.
        mdDBInstString(sbFld, sbVal, "bchid", gnBchid, sbBaseSet)
        mdDBInstString(sbFld, sbVal, "cstid", nCstid, sbBaseSet)
        mdDBInstString(sbFld, sbVal, "trnhdrid", nTrnhdrid, sbBaseSet)
        mdDBInstString(sbFld, sbVal, "cstpointRcpNo", szRcpno, sbBaseSet)
        mdDBInstString(sbFld, sbVal, "cstpointRemarks", szRemarks, sbBaseSet)
        mdDBInstString(sbFld, sbVal, "cstpointCreateDate", "GETDATE()", sbBaseSet, True)
        mdDBInstString(sbFld, sbVal, "cstpointCreateuser", glUsrName, sbBaseSet)
        mdDBInstString(sbFld, sbVal, "cstpointid", "@id", sbBaseSet, True)

        ' For a redeem, a positive point goes to credit and a negative one to debit by size, so
        ' redeeming 50 writes credit 50. For Redeem only, nPoint is reset and the earning split
        ' below runs on the header's point value. That value is what the caller gets back.
        If nType = enumCustPointTransType.Redeem OrElse nType = enumCustPointTransType.RedeemAdj Then
            bContinue = True
            ClearStringBuilder(S, V, sbSet)
            S.Append(sbFld.ToString)
            V.Append(sbVal.ToString)
            sbSet.Append(sbBaseSet.ToString)
            If nPoint < 0 Then
                mdDBInstString(S, V, "cstpointDebit", -1 * nPoint, sbSet)
                mdDBInstString(S, V, "cstpointCredit", 0, sbSet)
            Else
                mdDBInstString(S, V, "cstpointDebit", 0, sbSet)
                mdDBInstString(S, V, "cstpointCredit", nPoint, sbSet)
            End If
            mdDBInstString(S, V, "cstpointType", CInt(nType), sbSet)
            mdSQLTransInsert(SqlSet, "TCstPoint", S, V)
            SqlSet.AppendLine(" SET @id=@id+1 ")
            If nType = enumCustPointTransType.Redeem Then
                nPoint = 0
                bInsHdrPoint = True
            End If
        ElseIf nType = enumCustPointTransType.SalesAdj Then
            ClearStringBuilder(S, V, sbSet)
            S.Append(sbFld.ToString)
            V.Append(sbVal.ToString)
            sbSet.Append(sbBaseSet.ToString)
            If nPoint < 0 Then
                mdDBInstString(S, V, "cstpointDebit", 0, sbSet)
                mdDBInstString(S, V, "cstpointCredit", -1 * nPoint, sbSet)
            Else
                mdDBInstString(S, V, "cstpointDebit", nPoint, sbSet)
                mdDBInstString(S, V, "cstpointCredit", 0, sbSet)
            End If
            mdDBInstString(S, V, "cstpointType", CInt(nType), sbSet)
            mdSQLTransInsert(SqlSet, "TCstPoint", S, V)
            SqlSet.AppendLine(" SET @id=@id+1 ")
        ElseIf nType = enumCustPointTransType.Sales OrElse nType = enumCustPointTransType.SalesVoid Then
            bInsHdrPoint = True
        End If

        ' Splits an earned point of size 100 or more into three rows: the remainder as type nType
        ' (type 1 when redeeming), then the float amount as type 7 and again as type 8. The float
        ' is 5% truncated toward zero. For 250 it is Fix(12.5) = 12, so the rows are 226, 12 and
        ' 12, adding up to 250.
        If bInsHdrPoint Then
            Dim nTrnPoint = 0
            Dim bHas = False
            If nTrnhdrid > 0 Then
                bHas = CheckIsRedeemRcp(nTrnhdrid, nTrnPoint)
            End If

            If nPoint = 0 Then nPoint = GetTransPoint(nTrnhdrid)
            ' Values from -99 to 99 write no split rows and set nPoint and nAvailPoint to 0.
            If nPoint >= 100 OrElse nPoint <= -100 Then
                Dim nFloatPoint As Integer = CInt(Fix(nPoint * 0.05))
                nAvailPoint = nPoint - (nFloatPoint * 2)
                ClearStringBuilder(S, V, sbSet)
                S.Append(sbFld.ToString)
                V.Append(sbVal.ToString)
                sbSet.Append(sbBaseSet.ToString)
                ' A negative remainder, e.g. -226 from -250, is written as credit 226; the two
                ' float rows below follow the same sign rule.
                If nAvailPoint < 0 Then
                    mdDBInstString(S, V, "cstpointDebit", 0, sbSet)
                    mdDBInstString(S, V, "cstpointCredit", -1 * nAvailPoint, sbSet)
                Else
                    mdDBInstString(S, V, "cstpointDebit", nAvailPoint, sbSet)
                    mdDBInstString(S, V, "cstpointCredit", 0, sbSet)
                End If
                If nType = enumCustPointTransType.Redeem Then
                    mdDBInstString(S, V, "cstpointType", 1, sbSet)
                Else
                    mdDBInstString(S, V, "cstpointType", CInt(nType), sbSet)
                End If
                mdSQLTransInsert(SqlSet, "TCstPoint", S, V)
                SqlSet.AppendLine(" SET @id=@id+1 ")

                ClearStringBuilder(S, V, sbSet)
                S.Append(sbFld.ToString)
                V.Append(sbVal.ToString)
                sbSet.Append(sbBaseSet.ToString)
                If nFloatPoint < 0 Then
                    mdDBInstString(S, V, "cstpointDebit", 0, sbSet)
                    mdDBInstString(S, V, "cstpointCredit", -1 * nFloatPoint, sbSet)
                Else
                    mdDBInstString(S, V, "cstpointDebit", nFloatPoint, sbSet)
                    mdDBInstString(S, V, "cstpointCredit", 0, sbSet)
                End If
                mdDBInstString(S, V, "cstpointType", 7, sbSet)
                mdSQLTransInsert(SqlSet, "TCstPoint", S, V)
                SqlSet.AppendLine(" SET @id=@id+1 ")

                ClearStringBuilder(S, V, sbSet)
                S.Append(sbFld.ToString)
                V.Append(sbVal.ToString)
                sbSet.Append(sbBaseSet.ToString)
                If nFloatPoint < 0 Then
                    mdDBInstString(S, V, "cstpointDebit", 0, sbSet)
                    mdDBInstString(S, V, "cstpointCredit", -1 * nFloatPoint, sbSet)
                Else
                    mdDBInstString(S, V, "cstpointDebit", nFloatPoint, sbSet)
                    mdDBInstString(S, V, "cstpointCredit", 0, sbSet)
                End If
                mdDBInstString(S, V, "cstpointType", 8, sbSet)
                mdSQLTransInsert(SqlSet, "TCstPoint", S, V)
                SqlSet.AppendLine(" SET @id=@id+1 ")
            Else
                nPoint = 0
                nAvailPoint = 0
                If bContinue = False Then
                    bRes = True
                    Return bRes
                End If
            End If
            ' A voided sale whose receipt had a Redeem payment also writes a type 4 row that gives
            ' back the redeemed trnpymNo: a positive value as credit and a negative one as debit.
            If nType = enumCustPointTransType.SalesVoid And bHas Then
                ClearStringBuilder(S, V, sbSet)
                S.Append(sbFld.ToString)
                V.Append(sbVal.ToString)
                sbSet.Append(sbBaseSet.ToString)
                If nTrnPoint < 0 Then
                    mdDBInstString(S, V, "cstpointDebit", -1 * nTrnPoint, sbSet)
                    mdDBInstString(S, V, "cstpointCredit", 0, sbSet)
                Else
                    mdDBInstString(S, V, "cstpointDebit", 0, sbSet)
                    mdDBInstString(S, V, "cstpointCredit", nTrnPoint, sbSet)
                End If
                mdDBInstString(S, V, "cstpointType", 4, sbSet)
                mdSQLTransInsert(SqlSet, "TCstPoint", S, V)
                SqlSet.AppendLine(" SET @id=@id+1 ")
            End If
        End If

        ' The COMMIT is reached only when the redeem check passed, because that check's RETURN
        ' ends the script earlier with the message text instead.
        SqlSet.AppendLine(" COMMIT TRANSACTION ")
        SqlSet.AppendLine(" SELECT @id ")
        Try
            ' The local and cloud paths share the same tests. Only a positive Integer in the first
            ' cell counts as success. Anything else, a False fill, or an exception from reading an
            ' empty table sets bRollBack.
            If gnBchid = 9999 OrElse gnBchid = 0 Then
                If mdSQLFillData(SqlSet.ToString, dt) Then
                    If TypeOf dt(0)(0) Is Integer Then
                        If mdVal(dt(0)(0)) > 0 Then
                            nCstpymid = dt(0)(0)
                            UpdateBalanceOnTransRemarks(nTrnhdrid, nAvailPoint)
                            bRes = True
                            Return bRes
                        Else
                            bRollBack = True
                        End If
                    Else
                        bRollBack = True
                    End If
                Else
                    bRollBack = True
                End If
            Else
                If mdSQLFillDataByCloud(SqlSet.ToString, dt) Then
                    If TypeOf dt(0)(0) Is Integer Then
                        If mdVal(dt(0)(0)) > 0 Then
                            nCstpymid = dt(0)(0)
                            UpdateBalanceOnTransRemarks(nTrnhdrid, nAvailPoint)
                            bRes = True
                            Return bRes
                        Else
                            bRollBack = True
                        End If
                    Else
                        bRollBack = True
                    End If
                Else
                    bRollBack = True
                End If
            End If

        Catch ex As Exception
            clsCommon.LogException("clsCustPoint_C2B.InsertCstPoint.Error : ", ex)
            bRollBack = True
        End Try
        ' On failure with bDelWhenError set, the whole transaction is removed, but only when a
        ' real header id (above 0) was given.
        If bDelWhenError Then
            If bRollBack AndAlso nTrnhdrid > 0 Then clsDBExec.DeleteTrans(nTrnhdrid)
        End If

        Return bRes
    End Function
    ''' <summary>
    ''' Overwrites the header's remarks with the earned point after the script has committed. Zero
    ''' means there is no header, so nothing is written.
    ''' </summary>
    Private Shared Sub UpdateBalanceOnTransRemarks(ByVal nTrnhdrid As Integer, ByVal nAvailablePoint As Integer)
        If nTrnhdrid = 0 Then Exit Sub
        Dim szSqlTr As String = ""
        szSqlTr += " UPDATE TTrnHdr SET trnhdrRemarks='EARNING POINT : " & nAvailablePoint.ToString & "' WHERE trnhdrid=" & nTrnhdrid & vbCrLf
        mdDBExecString(szSqlTr)
    End Sub

    ''' <summary>
    ''' Writes one TIbTrn row. Redeem credits decAmt after an in-transaction balance check.
    ''' RedeemVoid replaces decAmt with the transaction's line total and writes it as a negative
    ''' debit, e.g. 30 becomes debit -30. Adjustment needs a TIbInfo row for this customer and
    ''' branch; it debits a positive amount and credits the size of a zero or negative one. Other
    ''' types write no debit or credit columns.
    ''' </summary>
    Public Shared Function InsertIBPay(ByVal nCstid As Integer, ByRef decAmt As Decimal, ByVal nTrnhdrid As Integer, ByVal nType As mdConst.enumIBPayType, ByRef szErrMsg As String, Optional ByVal bDelWhenError As Boolean = True, Optional szRemarks As String = "", Optional ByVal nBchid As Integer? = Nothing) As Boolean
        Dim bRes As Boolean = False
        Dim szRcpno As String = GetRcpNo(nTrnhdrid)

        If nCstid = 0 Then nCstid = GetTransCstid(nTrnhdrid)

        Dim dt As New DataTable
        Dim sbFld As New StringBuilder
        Dim sbVal As New StringBuilder
        Dim sbSet As New StringBuilder
        Dim SqlSet As New System.Text.StringBuilder
        SqlSet.AppendLine(" DECLARE @id int ")
        SqlSet.AppendLine(" DECLARE @balance money ")
        SqlSet.AppendLine(" DECLARE @TotalAmt money ")
        SqlSet.AppendLine(" DECLARE @Count int ")
        SqlSet.AppendLine(" BEGIN TRANSACTION ")

        If nType = enumIBPayType.Redeem Then
            SqlSet.AppendLine(" SET @TotalAmt=(" & decAmt & ") ")
            SqlSet.AppendLine(" SET @balance=ISNULL((SELECT SUM(ibtrnDebit)-SUM(ibtrnCredit) FROM TIbTrn WHERE cstid=" & nCstid & "),0) ")
            SqlSet.AppendLine(" IF (@TotalAmt>@balance) BEGIN ROLLBACK TRANSACTION SELECT 'Balance not enough.' RETURN END ")
            mdDBInstString(sbFld, sbVal, "ibtrnDebit", 0, sbSet)
            mdDBInstString(sbFld, sbVal, "ibtrnCredit", decAmt, sbSet)
        ElseIf nType = enumIBPayType.RedeemVoid Then
            decAmt = clsCustPoint_C2B.GetIBPayAmount(nTrnhdrid)
            mdDBInstString(sbFld, sbVal, "ibtrnDebit", (-1 * decAmt), sbSet)
            mdDBInstString(sbFld, sbVal, "ibtrnCredit", 0, sbSet)
        ElseIf nType = enumIBPayType.Adjustment Then
            ' The branch checked here is nBchid when given, else gnBchid, which matches the bchid
            ' written into the row below.
            SqlSet.AppendLine(" SET @Count=(SELECT Count(*) FROM TIbInfo WHERE cstid=" & nCstid & " AND bchid=" & If(nBchid Is Nothing, gnBchid, nBchid) & ") ")
            SqlSet.AppendLine(" IF (@Count=0) BEGIN ROLLBACK TRANSACTION SELECT 'Cannot do adjustment. this customer not an investor bonus for this branch.' RETURN END ")
            If decAmt > 0 Then
                mdDBInstString(sbFld, sbVal, "ibtrnDebit", decAmt, sbSet)
                mdDBInstString(sbFld, sbVal, "ibtrnCredit", 0, sbSet)
            Else
                mdDBInstString(sbFld, sbVal, "ibtrnDebit", 0, sbSet)
                mdDBInstString(sbFld, sbVal, "ibtrnCredit", (-1 * decAmt), sbSet)
            End If
        End If

        If nBchid Is Nothing Then
            mdDBInstString(sbFld, sbVal, "bchid", gnBchid, sbSet)
        Else
            mdDBInstString(sbFld, sbVal, "bchid", nBchid, sbSet)
        End If

        mdDBInstString(sbFld, sbVal, "cstid", nCstid, sbSet)
        mdDBInstString(sbFld, sbVal, "trnhdrid", nTrnhdrid, sbSet)
        mdDBInstString(sbFld, sbVal, "ibtrnType", CInt(nType), sbSet)
        mdDBInstString(sbFld, sbVal, "ibtrnRcpNo", szRcpno, sbSet)
        mdDBInstString(sbFld, sbVal, "ibtrnRemarks", szRemarks, sbSet)
        mdDBInstString(sbFld, sbVal, "ibtrnCreateDate", "GETDATE()", sbSet, True)
        mdDBInstString(sbFld, sbVal, "ibtrnCreateUser", glUsrName, sbSet)
        mdSQLTransInsert(SqlSet, "TIbTrn", sbFld, sbVal)

        ' The new id comes from the table identity through @@IDENTITY, unlike the point ledger's
        ' computed @id.
        SqlSet.AppendLine(" SET @id=CAST(@@IDENTITY as int) ")
        SqlSet.AppendLine(" COMMIT TRANSACTION ")
        SqlSet.AppendLine(" SELECT @id ")
        Try
            Dim bStatus = False
            ' The local path opens its own clsSQLConn, and the Using block disposes it when the
            ' fill ends.
            If gnBchid = 9999 OrElse gnBchid = 0 Then
                Using conn As New clsSQLConn(mdGetSQLConnectString)
                    bStatus = conn.FillData(SqlSet.ToString, dt)
                End Using
            Else
                bStatus = mdSQLFillDataByCloud(SqlSet.ToString, dt)
            End If
            If bStatus Then
                ' A failed check returns its message as the first cell, and that text is passed
                ' back through szErrMsg.
                If TypeOf dt(0)(0) Is Integer AndAlso mdVal(dt(0)(0)) > 0 Then
                    bRes = True
                    Return bRes
                Else
                    szErrMsg = dt(0)(0)
                End If
            End If
        Catch ex As Exception
            clsCommon.LogException("clsCustPoint_C2B.InsertIBPay.Error : ", ex)
            szErrMsg = "Error : " & ex.Message
        End Try
        ' Reached on every failure path, including a False fill status that leaves szErrMsg
        ' unchanged. It deletes the transaction when bDelWhenError is set and the header id is
        ' above 0.
        If bDelWhenError AndAlso Not nTrnhdrid <= 0 Then
            clsDBExec.DeleteTrans(nTrnhdrid)
        End If
        Return bRes
    End Function

    ''' <summary>
    ''' Adds up the transaction's line amounts in the current branch, leaving out line type 16.
    ''' InsertIBPay uses this total when voiding a redeem.
    ''' </summary>
    Public Shared Function GetIBPayAmount(ByVal nTrnhdrid As Integer) As Decimal
        Dim decAmount As Decimal = 0.0
        Dim dt As New DataTable
        mdSQLFillData(" Select SUM(trndtlLineAmt) FROM TTrnDtl WHERE trnhdrid=" & nTrnhdrid & " and bchid=" & gnBchid & " AND trndtlLineType<>" & 16, dt)
        If dt.Rows.Count > 0 Then
            decAmount = mdVal(dt(0)(0))
        End If
        Return decAmount
    End Function

    ''' <summary>
    ''' Empties all three builders so each row starts again from a fresh copy of the shared columns.
    ''' </summary>
    Private Shared Sub ClearStringBuilder(ByRef Field As StringBuilder, ByRef Value As StringBuilder, ByRef SqlSet As StringBuilder)
        Field.Clear()
        Value.Clear()
        SqlSet.Clear()
    End Sub

    ''' <summary>
    ''' Appends one pipe-separated line: time, customer, receipt, type name and points. The file is
    ''' LogmPos_Point.txt in the registry WorkFolder, or in the temp folder when that value is
    ''' empty. It exits quietly when the transaction is not found. A null customer name becomes
    ''' empty, and types not listed leave the type field empty.
    ''' </summary>
    Public Shared Sub LogPointFail(ByVal nTrnhdrid As Integer, ByVal nPoint As Integer, ByVal nType As mdConst.enumCustPointTransType)
        Dim szAppPath = mdRegGetLocalMachineString("WorkFolder")
        If szAppPath = "" Then szAppPath = System.IO.Path.GetTempPath()
        Dim szLogFile As String = szAppPath & "\LogmPos_Point.txt"
        Dim szLogMsg As String
        Dim szSql As String = ""
        Dim szCstname As String = ""
        Dim szTrnhdr As String = ""
        Dim szType As String = ""

        Dim dt As New DataTable
        mdSQLFillData(szSql & " SELECT trnhdrRcpStr, cstDispName FROM VTrnHdr WHERE trnhdrid=" & nTrnhdrid & vbCrLf, dt)
        If dt.Rows.Count = 0 Then Exit Sub
        szCstname = If(dt.Rows(0)("cstDispName") Is DBNull.Value, "", dt.Rows(0)("cstDispName"))
        szTrnhdr = dt.Rows(0)("trnhdrRcpStr")
        If nType = enumCustPointTransType.Sales Then
            szType = "Sales"
        ElseIf nType = enumCustPointTransType.SalesVoid Then
            szType = "SalesVoid"
        ElseIf nType = enumCustPointTransType.Redeem Then
            szType = "Redeem"
        ElseIf nType = enumCustPointTransType.RedeemVoid Then
            szType = "RedeemVoid"
        ElseIf nType = enumCustPointTransType.SalesAdj Then
            szType = "SalesAdj"
        ElseIf nType = enumCustPointTransType.RedeemAdj Then
            szType = "RedeemAdj"
        End If
        szLogMsg = Format(Now, gszDateTimeShortFormat) & "|" & szCstname & "|" & szTrnhdr & "|" & szType & "|" & nPoint & "|" & vbCrLf
        subAppendAllText(szLogFile, szLogMsg)
    End Sub
    ''' <summary>
    ''' The named mutex is shared by every process on the machine, so appends happen one at a time.
    ''' The wait lasts up to 2 seconds, after which the line is dropped. An abandoned mutex still
    ''' counts as owned so that it gets released, but the write is skipped in that case, and other
    ''' errors are swallowed.
    ''' </summary>
    Private Shared Sub subAppendAllText(ByVal szFile As String, ByVal value As String)
        Dim mx As System.Threading.Mutex = Nothing
        Dim bGetMx As Boolean = False
        mx = New Threading.Mutex(False, "mutexLogPoint")
        Dim dtm As Date = Now

        Try
            Try
                bGetMx = mx.WaitOne(2000)
                If bGetMx Then System.IO.File.AppendAllText(szFile, value)
            Catch ex As System.Threading.AbandonedMutexException
                bGetMx = True
            End Try
        Catch ex As Exception
        Finally
            If bGetMx Then mx.ReleaseMutex()
            mx.Dispose()
        End Try
    End Sub
End Class
