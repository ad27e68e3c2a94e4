' Keeps a ledger of customer loyalty points in TCstPoint: it reads a member's balance, converts
' between money and points, and records points earned, redeemed, voided or adjusted.
' InsertCstPoint is the central path. It first gathers the receipt number and, for sales, the
' customer, the transaction's points and whether the receipt was a redemption. It then builds one
' T-SQL batch that runs in a database transaction under an application lock, and sends it to the
' cloud or to the local database depending on mdUseSyncMember, gnBchid and gszSyncMchtCode. A
' success writes the new balance into the transaction's remarks, while a failure deletes the
' transaction. LogPointFail appends a pipe-separated line to a text file, with writes serialized
' by a named mutex.
Imports System.Threading

Public Class clsCustPoint

    ''' <summary>
    ''' Runs a trivial SELECT 1 through the HQ web service and returns True only when the call
    ''' succeeds with no message. The timeout comes from the registry value TestConnTimeout, in
    ''' milliseconds, and defaults to 10000.
    ''' </summary>
    Public Shared Function TestConnection() As Boolean
        Dim bResult As Boolean = False
        Dim szMchtCode As String = ""
        Dim bRet As Boolean = False
        Dim szMsg As String = ""
        Dim szSQL As String = " SELECT 1 "

        'Get MchtCode
        If clsCommon.GetCompanyCode(szMchtCode) = False Then
            Return False
        End If

        Dim svcHQ As New WebSvcHQ.Service1
        svcHQ.Timeout = mdVal(mdRegGetLocalMachineString("TestConnTimeout", "10000"))
        svcHQ.Url = mdGetHQWebSvcURL("")
        Try
            bRet = svcHQ.SQLFillData("0", szMchtCode, szSQL, WebSvcHQ.enumSQLType.SQLComm, Nothing, Nothing, szMsg)
            ' Any message from the service counts as failure, even when the call itself returned
            ' True.
            If szMsg <> "" Then
                clsCommon.LogException("WebService mdSQLFillData Error: " & szMsg, Nothing, "")
                Return bResult
            End If

        Catch ex As Exception
            clsCommon.LogException("clsCustPoint.TestConnection.Error: " & szMsg, ex, "")
            Return bResult
        End Try

        If bRet = True Then
            bResult = True
        End If

        Return bResult
    End Function

    ''' <summary>
    ''' The Decimal quotient is implicitly narrowed to Integer, which rounds to the nearest even
    ''' value: 25/10 = 2.5 gives 2 and 35/10 = 3.5 gives 4. A rate of zero raises a divide-by-zero
    ''' exception.
    ''' </summary>
    Public Shared Function ConvertAmountToPoint(decAmount As Decimal, decRate As Decimal) As Integer
        Return (decAmount / decRate)
    End Function

    ''' <summary>
    ''' Returns points times rate, for example 150 points at a rate of 0.1 gives 15.0.
    ''' </summary>
    Public Shared Function ConvertPointToAmount(nPoint As Integer, decRate As Decimal) As Decimal
        Return (nPoint * decRate)
    End Function

    ''' <summary>
    ''' Returns 0 for anyone who is not a member with a card; otherwise it reads the balance from
    ''' the same store that InsertCstPoint writes to.
    ''' </summary>
    Public Shared Function CheckBalancePoint(nCstid As Integer) As Integer
        Dim nBalancePoint As Integer = 0

        If IsMemberCard(nCstid) = False Then
            Return 0
        End If

        Dim szSQL As String
        Dim dt As New DataTable

        ' JustIn counts all debits minus all credits, with no expiry. Any other point type sums
        ' only the unspent cstpointBalance of rows created within the last gnCustPointExpMonth
        ' months, comparing dates only.
        If gnCustPointType = enumCustPointType.JustIn Then
            szSQL = " Select (SUM(cstpointDebit) - SUM(cstpointCredit)) " &
                    "FROM TCstPoint WHERE cstid=" & nCstid & " "
        Else
            szSQL = " Select ISNULL(SUM(cstpointBalance),0) " &
                    "FROM TCstPoint WHERE cstid=" & nCstid & " AND CAST(cstpointCreateDate as DATE)>=CAST(DATEADD(MONTH,-" & gnCustPointExpMonth & ",GETDATE()) as DATE) "
        End If

        ' The routing is a sync member to the cloud, head office (branch 0) to the cloud only when
        ' a sync merchant code is set, branch 9999 to the local database, and every other branch
        ' to the cloud. InsertCstPoint repeats this choice, so both must change together.
        If mdUseSyncMember() Then
            mdSQLFillDataByCloud(szSQL, dt, Nothing)
        Else
            If gnBchid = 0 Then
                If gszSyncMchtCode <> "" Then
                    mdSQLFillDataByCloud(szSQL, dt, Nothing)
                Else
                    mdSQLFillData(szSQL, dt, False, Nothing)
                End If
            ElseIf gnBchid = 9999 Then
                mdSQLFillData(szSQL, dt, False, Nothing)
            Else
                mdSQLFillDataByCloud(szSQL, dt, Nothing)
            End If
        End If

        ' Only the first column of the first row is read; with no rows the balance stays 0.
        If dt.Rows.Count > 0 Then
            nBalancePoint = mdVal(dt(0)(0))
        End If

        Return nBalancePoint

    End Function

    ''' <summary>
    ''' A member is an active TCst row whose card number is non-null and non-empty. Ids of 1 or less
    ''' never qualify and are rejected without a query.
    ''' </summary>
    Public Shared Function IsMemberCard(cstid As Integer) As Boolean
        Dim bResult As Boolean = False
        If cstid <= 1 Then
            Return bResult
        End If

        Dim szSQL As String = "SELECT cstCardNum " & "FROM TCst where cstActive=1 AND cstid=" & cstid
        Dim dt As New DataTable
        ' Unlike the balance lookup, this always queries the local database.
        mdSQLFillData(szSQL, dt, False, Nothing)
        If dt.Rows.Count = 0 Then
            clsCommon.LogException("clsCustPoint.IsMemberCard.Error : Member not found. cstid=" & cstid, Nothing, "")
        Else
            ' The DBNull test comes before the string compare, so a null card number counts as no
            ' card.
            If dt(0)("cstCardNum") IsNot DBNull.Value Then
                If dt(0)("cstCardNum") <> "" Then
                    bResult = True
                End If
            End If
        End If

        Return bResult
    End Function

    ''' <summary>
    ''' Reads the transaction's point total, limited to the current branch gnBchid; it returns 0
    ''' when the header is not found.
    ''' </summary>
    Public Shared Function GetTransPoint(nTrnhdrid As Integer) As Integer
        Dim szSQL As String = " Select trnhdrPointPrice " &
                              "FROM TTrnHdr WHERE trnhdrid=" & nTrnhdrid & " and bchid=" & gnBchid
        Dim dt As New DataTable
        mdSQLFillData(szSQL, dt, False, Nothing)
        If dt.Rows.Count = 0 Then
            Return 0
        Else
            Return mdVal(dt(0)(0))
        End If
    End Function

    ''' <summary>
    ''' Returns the transaction's customer id, or 0 when no header matches in the current branch.
    ''' </summary>
    Public Shared Function GetTransCstid(nTrnhdrid As Integer) As Integer
        Dim szSQL As String = " Select cstid " &
                              "FROM TTrnHdr WHERE trnhdrid=" & nTrnhdrid & " and bchid=" & gnBchid
        Dim dt As New DataTable
        mdSQLFillData(szSQL, dt, False, Nothing)
        If dt.Rows.Count = 0 Then
            Return 0
        Else
            Return mdVal(dt(0)(0))
        End If
    End Function

    ''' <summary>
    ''' Sends two queries in one batch. A payment line of type 'Redeem' wins: its trnpymNo is the
    ''' point count, and the void date picks Redeem or RedeemVoid. Otherwise the header's
    ''' trnhdrPointRedeem decides, where a nonzero value gives RedeemItem or RedeemItemVoid.
    ''' </summary>
    Public Shared Function CheckIsRedeemRcp(nTrnhdrid As Integer, ByRef nPoint As Integer, ByRef nType As enumCustPointTransType) As Boolean
        'True - redeem transaction
        'False - other transaction
        Dim ds As New DataSet
        Dim szSQL As String

        szSQL = " Select trnpymAmt,trnpymNo,trnhdrVoidDate FROM VTrnPym WHERE trnhdrid=" & nTrnhdrid & " AND pymtypeName='Redeem' AND bchid=" & gnBchid & " ; " & vbCrLf
        szSQL = szSQL & " Select trnhdrPointRedeem, trnhdrVoidDate FROM TTrnHdr WHERE trnhdrid=" & nTrnhdrid & " AND bchid=" & gnBchid & " ; " & vbCrLf

        mdSQLFillData(szSQL, ds, False, Nothing)
        ' Only the first Redeem payment row is used if several exist.
        If ds.Tables(0).Rows.Count > 0 Then
            nPoint = mdVal(ds.Tables(0).Rows(0)("trnpymNo"))
            If ds.Tables(0).Rows(0)("trnhdrVoidDate") Is DBNull.Value Then
                nType = enumCustPointTransType.Redeem
            Else
                nType = enumCustPointTransType.RedeemVoid
            End If
            Return True
        ElseIf ds.Tables(1).Rows.Count > 0 Then
            nPoint = mdVal(ds.Tables(1).Rows(0)("trnhdrPointRedeem"))
            ' A header with zero redeemed points is an ordinary sale, reported as Non with 0
            ' points.
            If nPoint = 0 Then
                nType = enumCustPointTransType.Non
                Return False
            Else
                If ds.Tables(1).Rows(0)("trnhdrVoidDate") Is DBNull.Value Then
                    nType = enumCustPointTransType.RedeemItem
                Else
                    nType = enumCustPointTransType.RedeemItemVoid
                End If
                Return True
            End If
        Else
            ' No payment row and no header in this branch also yields Non with 0 points.
            nPoint = 0
            nType = enumCustPointTransType.Non
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the receipt string, or an empty string when the transaction is not found in the
    ''' current branch.
    ''' </summary>
    Public Shared Function GetRcpNo(nTrnhdrid As Integer) As String
        Dim szSQL As String = " Select trnhdrRcpStr " &
                              "FROM TTrnHdr WHERE trnhdrid=" & nTrnhdrid & " and bchid=" & gnBchid
        Dim dt As New DataTable
        mdSQLFillData(szSQL, dt, False, Nothing)
        If dt.Rows.Count = 0 Then
            Return ""
        Else
            Return dt(0)(0)
        End If
    End Function

    ''' <summary>
    ''' nPoint may be filled from the transaction, and nCstpymid and decBalanceAmt receive the new
    ''' row id and balance. The result is True on success, and also True early for a sale with no
    ''' member customer, which writes nothing. On failure it returns False and, if nTrnhdrid &gt; 0,
    ''' passes the transaction to clsDBExec.DeleteTrans.
    ''' </summary>
    Public Shared Function InsertCstPoint(nCstid As Integer, ByRef nPoint As Integer, nTrnhdrid As Integer, nType As enumCustPointTransType, ByRef nCstpymid As Integer, ByRef decBalanceAmt As Decimal,
                                          ByRef nBchid As Integer, Optional szRemarks As String = "") As Boolean
        Dim bResult As Boolean = False
        Dim bFail As Boolean = False
        ' The receipt number is fetched once and stamped on every row the batch inserts.
        Dim szRcpNo As String = GetRcpNo(nTrnhdrid)

        Dim szSQL As String = ""
        Dim dt As New DataTable
        szSQL = szSQL & " DECLARE @id int " & vbCrLf
        szSQL = szSQL & " DECLARE @BalanceAmt money " & vbCrLf
        szSQL = szSQL & " DECLARE @RedeemPoint int " & vbCrLf
        szSQL = szSQL & " DECLARE @RowPoint int " & vbCrLf
        szSQL = szSQL & " DECLARE @cstpointid int " & vbCrLf
        szSQL = szSQL & " BEGIN TRANSACTION " & vbCrLf
        ' The exclusive application lock is owned by the transaction, so it is released at COMMIT
        ' or ROLLBACK. It holds other point writers off for up to 10000 ms, so two batches cannot
        ' compute the same MAX+1 id or consume the same balances at once.
        szSQL = szSQL & " EXEC sp_getapplock @Resource = 'mutexCusPnt',@LockMode = 'Exclusive',@LockOwner = 'Transaction',@LockTimeout = 10000 " & vbCrLf
        ' Ids are MAX+1, so an empty table starts at 1.
        szSQL = szSQL & " SET @id=(ISNULL((SELECT MAX(cstpointid) FROM TCstPoint),0))+1 " & vbCrLf
        ' A redemption inserts a credit row with zero balance, then spends the points from earlier
        ' rows.
        If nType = enumCustPointTransType.Redeem OrElse nType = enumCustPointTransType.RedeemAdj Then
            'Redeem 
            szSQL = szSQL & " INSERT INTO TCstPoint(cstpointid,cstid,trnhdrid,cstpointCredit,cstpointDebit,cstpointCreateDate,cstpointType,cstpointCreateuser,bchid,cstpointRcpNo,cstpointRemarks,cstpointBalance) " &
                    "VALUES(@id," & nCstid & "," & nTrnhdrid & "," & nPoint & ",0,GETDATE()," & nType & ",'" & mdSQLMkStr(glUsrName) & "'," & nBchid & ", '" & mdSQLMkStr(szRcpNo) & "', N'" & mdSQLMkStr(szRemarks) & "',0);" & vbCrLf
            ' On an insert error the batch rolls back and returns -1, which the result check below
            ' treats as failure.
            szSQL = szSQL & " IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;" & vbCrLf
            szSQL = szSQL & " SET @RedeemPoint=(" & nPoint & ") " & vbCrLf
            ' Spends oldest unexpired balances first. For example, redeeming 120 against rows
            ' holding 50 and then 100 sets the first row to 0, leaving 70, and the second row to
            ' 30.
            szSQL = szSQL & " WHILE @RedeemPoint>0 " & vbCrLf
            szSQL = szSQL & " BEGIN " & vbCrLf
            szSQL = szSQL & " 	SET @cstpointid=(SELECT TOP 1 cstpointid FROM TCstPoint WHERE cstid=" & nCstid & " AND cstpointBalance>0 AND CAST(cstpointCreateDate as DATE)>=CAST(DATEADD(MONTH,-" & gnCustPointExpMonth & ",GETDATE()) as DATE) ORDER BY cstpointCreateDate) " & vbCrLf
            szSQL = szSQL & " 	SET @RowPoint=(SELECT cstpointBalance FROM TCstPoint WHERE cstpointid=@cstpointid) " & vbCrLf
            szSQL = szSQL & " 	IF @RowPoint>=@RedeemPoint BEGIN " & vbCrLf
            szSQL = szSQL & " 		UPDATE TCstPoint SET cstpointBalance=cstpointBalance-@RedeemPoint WHERE cstpointid=@cstpointid " & vbCrLf
            szSQL = szSQL & " 		SET @RedeemPoint=0 " & vbCrLf
            szSQL = szSQL & " 	END ELSE BEGIN " & vbCrLf
            szSQL = szSQL & " 		UPDATE TCstPoint SET cstpointBalance=0 WHERE cstpointid=@cstpointid " & vbCrLf
            szSQL = szSQL & " 		SET @RedeemPoint=@RedeemPoint-@RowPoint " & vbCrLf
            szSQL = szSQL & " 	END " & vbCrLf
            szSQL = szSQL & " END " & vbCrLf
        ElseIf nType = enumCustPointTransType.Sales OrElse nType = enumCustPointTransType.SalesVoid OrElse nType = enumCustPointTransType.SalesAdj Then
            'Sales
            Dim bNeedAdd As Boolean = True
            ' These hold the receipt's redemption details from CheckIsRedeemRcp, which decide both
            ' the extra credit row and whether earning points are written.
            Dim bIsRedeemPointTrans As Boolean = False
            Dim nTransType As enumCustPointTransType
            Dim nTransRedeemPoint As Integer = 0

            ' A sale passed with customer 0 takes the customer recorded on the transaction.
            If nCstid = 0 Then
                nCstid = GetTransCstid(nTrnhdrid)
            End If
            ' Walk-in or missing customers have no ledger; the batch is never sent and the method
            ' reports success.
            If nCstid <= 1 Then
                Return True
            End If

            If nTrnhdrid > 0 Then
                bIsRedeemPointTrans = CheckIsRedeemRcp(nTrnhdrid, nTransRedeemPoint, nTransType)
            End If
            ' nPoint is ByRef, so a value taken from the transaction header is also visible to the
            ' caller.
            If nPoint = 0 Then
                nPoint = GetTransPoint(nTrnhdrid)
            End If

            ' Nothing is earned when there are no points. A receipt paid with a Redeem payment
            ' earns nothing unless gbCustPointRedeemGivenPoint is set.
            If nPoint = 0 Then
                bNeedAdd = False
            ElseIf bIsRedeemPointTrans AndAlso nTransType = enumCustPointTransType.Redeem AndAlso gbCustPointRedeemGivenPoint = False Then
                bNeedAdd = False
            End If

            ' For RedeemVoid, RedeemItem and RedeemItemVoid receipts, a credit row records the
            ' redeemed points under the receipt's own type. @id is then advanced so an earning row
            ' inserted afterwards gets a fresh id.
            If bIsRedeemPointTrans AndAlso nTransRedeemPoint <> 0 AndAlso nTransType <> enumCustPointTransType.Redeem Then
                'redeem item point
                szSQL = szSQL & " INSERT INTO TCstPoint(cstpointid,cstid,trnhdrid,cstpointCredit,cstpointDebit,cstpointCreateDate,cstpointType,cstpointCreateuser,bchid, cstpointRcpNo, cstpointRemarks, cstpointBalance) " &
                        "VALUES(@id," & nCstid & "," & nTrnhdrid & "," & nTransRedeemPoint & ",0,GETDATE()," & nTransType & ",'" & mdSQLMkStr(glUsrName) & "'," & nBchid & ", '" & mdSQLMkStr(szRcpNo) & "', N'" & mdSQLMkStr(szRemarks) & "',0);" & vbCrLf
                szSQL = szSQL & " IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;" & vbCrLf
                szSQL = szSQL & " SET @id=@id+1 " & vbCrLf
                'redeem point handling
                If nTransType = enumCustPointTransType.RedeemItem Then
                    szSQL = szSQL & " SET @RedeemPoint=(" & nTransRedeemPoint & ") " & vbCrLf
                    szSQL = szSQL & " WHILE @RedeemPoint>0 " & vbCrLf
                    szSQL = szSQL & " BEGIN " & vbCrLf
                    szSQL = szSQL & " 	SET @cstpointid=(SELECT TOP 1 cstpointid FROM TCstPoint WHERE cstid=" & nCstid & " AND cstpointBalance>0 AND CAST(cstpointCreateDate as DATE)>=CAST(DATEADD(MONTH,-" & gnCustPointExpMonth & ",GETDATE()) as DATE) ORDER BY cstpointCreateDate) " & vbCrLf
                    szSQL = szSQL & " 	SET @RowPoint=(SELECT cstpointBalance FROM TCstPoint WHERE cstpointid=@cstpointid) " & vbCrLf
                    szSQL = szSQL & " 	IF @RowPoint>=@RedeemPoint BEGIN " & vbCrLf
                    szSQL = szSQL & " 		UPDATE TCstPoint SET cstpointBalance=cstpointBalance-@RedeemPoint WHERE cstpointid=@cstpointid " & vbCrLf
                    szSQL = szSQL & " 		SET @RedeemPoint=0 " & vbCrLf
                    szSQL = szSQL & " 	END ELSE BEGIN " & vbCrLf
                    szSQL = szSQL & " 		UPDATE TCstPoint SET cstpointBalance=0 WHERE cstpointid=@cstpointid " & vbCrLf
                    szSQL = szSQL & " 		SET @RedeemPoint=@RedeemPoint-@RowPoint " & vbCrLf
                    szSQL = szSQL & " 	END " & vbCrLf
                    szSQL = szSQL & " END " & vbCrLf
                ElseIf nTransType = enumCustPointTransType.RedeemVoid OrElse nTransType = enumCustPointTransType.RedeemItemVoid Then
                    ' A voided redemption's points are negated here, so a stored value of -80
                    ' restores 80 points.
                    szSQL = szSQL & " SET @RedeemPoint=(" & -1 * nTransRedeemPoint & ") " & vbCrLf
                    szSQL = szSQL & " WHILE @RedeemPoint>0 " & vbCrLf
                    szSQL = szSQL & " BEGIN " & vbCrLf
                    ' Restores points onto the newest unexpired Sales or SalesAdj rows that have
                    ' spent some of their debit, where the spent part is debit minus balance.
                    szSQL = szSQL & " 	SET @cstpointid=(SELECT TOP 1 cstpointid FROM TCstPoint WHERE cstid=" & nCstid & " AND cstpointType IN (" & enumCustPointTransType.Sales & "," & enumCustPointTransType.SalesAdj & ") AND (cstpointDebit-cstpointBalance)>0 AND CAST(cstpointCreateDate as DATE)>=CAST(DATEADD(MONTH,-" & gnCustPointExpMonth & ",GETDATE()) as DATE) ORDER BY cstpointCreateDate desc) " & vbCrLf
                    szSQL = szSQL & " 	SET @RowPoint=(SELECT cstpointDebit-cstpointBalance FROM TCstPoint WHERE cstpointid=@cstpointid) " & vbCrLf
                    ' Example: restoring 80 onto a row with debit 100 and balance 60 (40 spent)
                    ' refills it to 100 and leaves 40 for the next row.
                    szSQL = szSQL & " 	IF @RedeemPoint>@RowPoint BEGIN " & vbCrLf
                    szSQL = szSQL & " 		UPDATE TCstPoint SET cstpointBalance=cstpointBalance+@RowPoint WHERE cstpointid=@cstpointid " & vbCrLf
                    szSQL = szSQL & " 		SET @RedeemPoint=@RedeemPoint-@RowPoint " & vbCrLf
                    szSQL = szSQL & " 	END ELSE BEGIN " & vbCrLf
                    szSQL = szSQL & " 		UPDATE TCstPoint SET cstpointBalance=cstpointBalance+@RedeemPoint WHERE cstpointid=@cstpointid " & vbCrLf
                    szSQL = szSQL & " 		SET @RedeemPoint=0 " & vbCrLf
                    szSQL = szSQL & " 	END " & vbCrLf
                    szSQL = szSQL & " END " & vbCrLf
                End If
            End If

            If bNeedAdd Then
                ' A sales void records the points as a debit with zero balance, so the row is
                ' never spendable.
                If nType = enumCustPointTransType.SalesVoid Then
                    szSQL = szSQL & " INSERT INTO TCstPoint(cstpointid,cstid,trnhdrid,cstpointCredit,cstpointDebit,cstpointCreateDate,cstpointType,cstpointCreateuser,bchid, cstpointRcpNo, cstpointRemarks, cstpointBalance) " &
                                "VALUES(@id," & nCstid & "," & nTrnhdrid & ",0," & nPoint & ",GETDATE()," & nType & ",'" & mdSQLMkStr(glUsrName) & "'," & nBchid & ", '" & mdSQLMkStr(szRcpNo) & "', N'" & mdSQLMkStr(szRemarks) & "',0);" & vbCrLf
                    szSQL = szSQL & " IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;" & vbCrLf

                    ' trnhdrDpstRefid links the void to the transaction it cancels; every point
                    ' row of that transaction in nBchid loses its remaining balance.
                    Dim nVoidId As Integer = GetVoidId(nTrnhdrid)
                    If nVoidId > 0 Then
                        szSQL = szSQL & " UPDATE TCstPoint SET cstpointBalance=0 WHERE trnhdrid=" & nVoidId & " AND bchid=" & nBchid & " " & vbCrLf
                        szSQL = szSQL & " IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;" & vbCrLf
                    End If
                Else
                    ' An earning row starts with its balance equal to its debit; that balance is
                    ' what later redemptions consume.
                    szSQL = szSQL & " INSERT INTO TCstPoint(cstpointid,cstid,trnhdrid,cstpointCredit,cstpointDebit,cstpointCreateDate,cstpointType,cstpointCreateuser,bchid, cstpointRcpNo, cstpointRemarks, cstpointBalance) " &
                                "VALUES(@id," & nCstid & "," & nTrnhdrid & ",0," & nPoint & ",GETDATE()," & nType & ",'" & mdSQLMkStr(glUsrName) & "'," & nBchid & ", '" & mdSQLMkStr(szRcpNo) & "', N'" & mdSQLMkStr(szRemarks) & "'," & nPoint & ");" & vbCrLf
                    szSQL = szSQL & " IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;" & vbCrLf
                End If
            End If
        End If

        ' The balance is recomputed inside the transaction, after this batch's changes, using the
        ' same formulas as CheckBalancePoint.
        If gnCustPointType = enumCustPointType.JustIn Then
            szSQL = szSQL & " SET @BalanceAmt=ISNULL((select SUM(cstpointDebit)-SUM(cstpointCredit) from TCstPoint where cstid= " & nCstid & "),0); " & vbCrLf
        Else
            szSQL = szSQL & " SET @BalanceAmt=ISNULL((SELECT SUM(cstpointBalance) FROM TCstPoint WHERE cstid=" & nCstid & " AND CAST(cstpointCreateDate as DATE)>=CAST(DATEADD(MONTH,-" & gnCustPointExpMonth & ",GETDATE()) as DATE)),0) " & vbCrLf
        End If
        szSQL = szSQL & " COMMIT TRANSACTION " & vbCrLf
        ' The caller reads this row: the last @id and the new balance.
        szSQL = szSQL & " SELECT @id, @BalanceAmt " & vbCrLf


        Try
            Dim bFilled As Boolean
            If mdUseSyncMember() Then
                bFilled = mdSQLFillDataByCloud(szSQL, dt, Nothing)
            Else
                If gnBchid = 0 Then
                    If gszSyncMchtCode <> "" Then
                        bFilled = mdSQLFillDataByCloud(szSQL, dt, Nothing)
                    Else
                        bFilled = mdSQLFillData(szSQL, dt, False, Nothing)
                    End If
                ElseIf gnBchid = 9999 Then
                    bFilled = mdSQLFillData(szSQL, dt, False, Nothing)
                Else
                    bFilled = mdSQLFillDataByCloud(szSQL, dt, Nothing)
                End If
            End If

            If bFilled = True Then
                ' Success needs an Integer id above zero, so the -1 returned after a rollback, or
                ' any other shape, counts as failure.
                If TypeOf dt(0)(0) Is Integer Then
                    If mdVal(dt(0)(0)) > 0 Then
#Disable Warning BC42016 ' Implicit conversion from 'Object' to 'Integer'.
                        nCstpymid = dt(0)(0)
#Enable Warning BC42016 ' Implicit conversion from 'Object' to 'Integer'.
#Disable Warning BC42016 ' Implicit conversion from 'Object' to 'Decimal'.
                        decBalanceAmt = mdVal(dt(0)(1))
#Enable Warning BC42016 ' Implicit conversion from 'Object' to 'Decimal'.
                        ' The balance line is added to the receipt's remarks for every type except
                        ' Redeem.
                        If nType <> enumCustPointTransType.Redeem Then
                            UpdateBalanceOnTransRemarks(nTrnhdrid, decBalanceAmt)
                        End If
                        Return True
                    End If
                End If
                bFail = True
            Else
                bFail = True
            End If
        Catch ex As Exception
            clsCommon.LogException("clsCustPoint.InsertCstPoint.Error : ", ex, "")
            bFail = True
        End Try

        ' A failed ledger write removes the transaction itself, so sale and points do not
        ' disagree.
        If bFail And nTrnhdrid > 0 Then
            clsDBExec.DeleteTrans(nTrnhdrid)
        End If
        Return bResult
    End Function

    ''' <summary>
    ''' Prepends "&lt;wording&gt; : &lt;balance&gt;" to the transaction's remarks and adds CRLF only
    ''' when remarks already exist. For example, "Gift" with balance 250 becomes the wording line, a
    ''' line break, then "Gift". The Decimal balance passed in is narrowed to Integer.
    ''' </summary>
    Private Shared Sub UpdateBalanceOnTransRemarks(nTrnhdrid As Integer, nBalance As Integer)
        ' Transaction id 0 means there is no receipt to annotate.
        If nTrnhdrid = 0 Then Exit Sub

        Dim szSQL As String = ""
        szSQL = szSQL & " DECLARE @NewRemarks nvarchar(200) " & vbCrLf
        szSQL = szSQL & " DECLARE @trnhdrRemarks nvarchar(200) " & vbCrLf
        szSQL = szSQL & " SET @NewRemarks=N'" & mdSQLMkStr(gszCustPointBalanceWording) & " : " & nBalance.ToString & "' " & vbCrLf
        szSQL = szSQL & " SET @trnhdrRemarks=ISNULL((SELECT trnhdrRemarks FROM TTrnHdr WHERE trnhdrid=" & nTrnhdrid & "),'') " & vbCrLf
        szSQL = szSQL & " IF @trnhdrRemarks<>'' BEGIN SET @NewRemarks=@NewRemarks + CHAR(13) + CHAR(10) END " & vbCrLf
        szSQL = szSQL & " SET @trnhdrRemarks=@NewRemarks + @trnhdrRemarks " & vbCrLf
        szSQL = szSQL & " UPDATE TTrnHdr SET trnhdrRemarks=@trnhdrRemarks WHERE trnhdrid=" & nTrnhdrid & vbCrLf
        mdDBExecString(szSQL, False)
    End Sub

    ''' <summary>
    ''' Returns the trimmed remarks, or an empty string for id 0 or an unknown id; it is not limited
    ''' to a branch.
    ''' </summary>
    Public Shared Function GetTransRemarks(nTrnhdrid As Integer) As String
        If nTrnhdrid = 0 Then Return ""
        Dim dt As New DataTable
        Dim szSQL As String

        szSQL = "" &
                " SELECT trnhdrRemarks FROM TTrnHdr WHERE trnhdrid=" & nTrnhdrid & vbCrLf

        mdSQLFillData(szSQL, dt, False, Nothing)
        If dt.Rows.Count = 0 Then
            Return ""
        Else
            Return dt.Rows(0)(0).ToString.Trim
        End If
    End Function

    ''' <summary>
    ''' Returns the header's trnhdrDpstRefid, which InsertCstPoint uses as the original transaction
    ''' whose point rows a SalesVoid empties; 0 when absent.
    ''' </summary>
    Public Shared Function GetVoidId(nTrnhdrid As Integer) As Integer
        If nTrnhdrid = 0 Then Return 0
        Dim dt As New DataTable
        Dim szSQL As String

        szSQL = "" &
                " SELECT trnhdrDpstRefid FROM TTrnHdr WHERE trnhdrid=" & nTrnhdrid & vbCrLf

        mdSQLFillData(szSQL, dt, False, Nothing)
        If dt.Rows.Count = 0 Then
            Return 0
        Else
            Return mdVal(dt.Rows(0)(0))
        End If
    End Function

    Public Shared Sub LogPointFail(nTrnhdrid As Integer, nPoint As Integer, nType As enumCustPointTransType)
        ' Writes to the WorkFolder registry path, falling back to the user's temp folder.
        Dim szFolder As String = mdRegGetLocalMachineString("WorkFolder", "")
        If szFolder = "" Then
            szFolder = System.IO.Path.GetTempPath()
        End If
        Dim szFilename As String = szFolder & "\LogmPos_Point.txt"

        Dim dt As New DataTable
        Dim szSQL As String
        Dim szText As String
        Dim szRcpNo As String = ""
        Dim szCustName As String = ""
        Dim szType As String = ""

        szSQL = ""
        szSQL = szSQL & " SELECT trnhdrRcpStr, cstDispName FROM VTrnHdr WHERE trnhdrid=" & nTrnhdrid & vbCrLf
        mdSQLFillData(szSQL, dt, False, Nothing)
        ' No line is written when the transaction cannot be found.
        If dt.Rows.Count = 0 Then
            Return
        End If
        szCustName = If(dt.Rows(0)("cstDispName") Is DBNull.Value, "", dt.Rows(0)("cstDispName"))
        szRcpNo = dt.Rows(0)("trnhdrRcpStr")

        ' Types without a label here, such as RedeemItem, are logged with an empty type field.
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

        ' The line holds time, customer, receipt, type and points, separated by pipes.
        szText = Format(Now, gszDateTimeShortFormat) & "|" & szCustName & "|" & szRcpNo & "|" & szType & "|" & nPoint & "|" & vbCrLf

        subAppendAllText(szFilename, szText)
    End Sub

    ''' <summary>
    ''' The named mutex is shared by every process on the machine, so concurrent appends do not
    ''' interleave. If the mutex is not acquired within 2 seconds, the line is dropped.
    ''' </summary>
    Private Shared Sub subAppendAllText(szFile As String, value As String)
        Dim mutex As Mutex = Nothing
        Dim bResult As Boolean = False
        mutex = New Mutex(False, "mutexLogPoint")

        Dim Now = DateTime.Now
        Try
            Try
                bResult = mutex.WaitOne(2000)
                If bResult Then
                    IO.File.AppendAllText(szFile, value)
                End If
            Catch ex As AbandonedMutexException
                bResult = True
            End Try
        Catch ex As Exception
            Return
        Finally
            If bResult Then
                mutex.ReleaseMutex()
            End If
            mutex.Dispose()
        End Try
    End Sub

End Class
