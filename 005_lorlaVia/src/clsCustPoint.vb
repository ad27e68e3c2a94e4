' Manages customer loyalty points: it converts between money and points, reads balances and
' receipt details, and records point movements in TCstPoint. InsertCstPoint is the central path.
' It gathers the receipt number and, for sales types, the customer, earned points, any redemption
' on the receipt and any referenced receipt through the small lookup functions. It then builds one
' SQL batch inside a transaction and lock, runs it locally or through the cloud, and prepends the
' new balance to the receipt remarks. CheckBalancePoint and InsertCstPoint share the same routing,
' chosen by mdUseSyncMember, gnBchid and gszSyncMchtCode. Both compute balances in the mode set by
' gnCustPointType and gnCustPointExpMonth.
Imports lorlaVia.WebSvcHQ
Public Class clsCustPoint

    ''' <summary>
    ''' Checks that the head-office web service can run a trivial SELECT 1 for this company. It
    ''' returns True only when a company code is found, the service call returns True and no error
    ''' text comes back. An exception or error text is logged and leaves the result False.
    ''' </summary>
    Public Shared Function TestConnection() As Boolean
        Dim szCmpCode As String = ""
        Dim bResult As Boolean = False
        Dim bTestConn As Boolean = False
        Dim szErr As String = ""
        Dim szSql As String = " SELECT 1 "

        If clsCommon.GetCompanyCode(szCmpCode) Then
            Dim tmpService1 = New WebSvcHQ.Service1
            ' The timeout comes from the TestConnTimeout registry value and falls back to 10000
            ' when that value is absent.
            tmpService1.Timeout = mdVal(mdRegGetLocalMachineString("TestConnTimeout", "10000"))
            tmpService1.Url = mdGetHQWebSvcURL("")
            Try
                bTestConn = tmpService1.SQLFillData("0", szCmpCode, szSql, WebSvcHQ.enumSQLType.FillDataTable, Nothing, Nothing, szErr)
                ' Error text counts as failure even when the call itself returned True.
                If szErr <> "" Then
                    clsCommon.LogException("WebService mdSQLFillData Error: " & szErr, Nothing, "")
                    Exit Function
                End If
            Catch ex As Exception
                clsCommon.LogException("clsCustPoint.TestConnection.Error: " & szErr, ex, "")
                Exit Function
            End Try

            If bTestConn Then
                bResult = True
            End If
        End If
        Return bResult
    End Function

    ''' <summary>
    ''' Convert.ToInt32 on a Decimal rounds to the nearest integer with ties to even. So 25 / 10 =
    ''' 2.5 gives 2 and 35 / 10 = 3.5 gives 4. A zero rate throws DivideByZeroException, and a
    ''' quotient beyond the Int32 range throws OverflowException.
    ''' </summary>
    Public Shared Function ConvertAmountToPoint(decAmount As Decimal, decRate As Decimal) As Integer
        Dim nResult As Integer

        nResult = Convert.ToInt32(decAmount / decRate)

        Return nResult
    End Function

    ''' <summary>
    ''' Plain multiplication with no rounding, for example 150 points at rate 0.01 gives 1.50.
    ''' Because the reverse conversion rounds, converting an amount to points and back need not
    ''' return the starting amount.
    ''' </summary>
    Public Shared Function ConvertPointToAmount(nPoint As Integer, decRate As Decimal) As Decimal
        Dim decResult As Decimal

        decResult = nPoint * decRate

        Return decResult
    End Function
    ''' <summary>
    ''' Returns the customer's point balance, or 0 for anyone IsMemberCard rejects. In All mode the
    ''' balance is total debit minus total credit, so rows with debits 100 and 50 and a credit of 30
    ''' give 120. In the other mode it sums the remaining cstpointBalance of rows created on or
    ''' after today minus gnCustPointExpMonth months, compared by date only.
    ''' </summary>
    Public Shared Function CheckBalancePoint(nCstid As Integer) As Integer
        Dim nResult As Integer = 0
        Dim szSql As String
        Dim dt As New DataTable

        'Check is Real Member Card
        If IsMemberCard(nCstid) = False Then
            Return nResult
        End If

        If gnCustPointType = enumCustPointType.All Then
            szSql = " Select (SUM(cstpointDebit) - SUM(cstpointCredit)) FROM TCstPoint WHERE cstid=" & nCstid & " "

        Else
            'Bugs fix : Point Balance should be same as member center on website!
            szSql = " Select ISNULL(SUM(cstpointBalance),0) FROM TCstPoint WHERE cstid=" & nCstid & " AND CAST(cstpointCreateDate as DATE)>=CAST(DATEADD(MONTH,-" & gnCustPointExpMonth & ",GETDATE()) as DATE) "
        End If

        ' Routing: sync-member mode always reads from the cloud. Otherwise the All branch uses the
        ' cloud only when a sync merchant code is set, the ecom center reads locally, and every
        ' other branch reads from the cloud. InsertCstPoint repeats this routing, so both must
        ' change together.
        If mdUseSyncMember() Then
            mdSQLFillDataByCloud(szSql, dt, Nothing)

        Else

            If gnBchid = enumBranchID.All Then
                If gszSyncMchtCode <> "" Then
                    mdSQLFillDataByCloud(szSql, dt, Nothing)

                Else
                    mdSQLFillData(szSql, dt, False, Nothing)

                End If

            ElseIf gnBchid = enumBranchID.ecomCenter Then
                mdSQLFillData(szSql, dt, False, Nothing)

            Else
                mdSQLFillDataByCloud(szSql, dt, Nothing)

            End If

        End If

        ' An aggregate query always yields one row, so this reads the single summed value.
        If dt.Rows.Count > 0 Then
            nResult = mdVal(dt.Rows(0)(0))
        End If

        Return nResult
    End Function

    ''' <summary>
    ''' Treats a customer as a member only when the id is above 1 and an active TCst row has a
    ''' non-null, non-empty card number. An id with no active row is logged and returns False. This
    ''' lookup always uses the local query path, whatever the branch routing.
    ''' </summary>
    Public Shared Function IsMemberCard(cstid As Integer) As Boolean
        Dim bResult As Boolean = False
        Dim szSql As String
        Dim dt As New DataTable
        If (cstid > 1) Then
            szSql = "SELECT cstCardNum FROM TCst where cstActive=1 AND cstid=" & cstid
            mdSQLFillData(szSql, dt, False, Nothing)
            If dt.Rows.Count = 0 Then
                clsCommon.LogException("clsCustPoint.IsMemberCard.Error : Member not found. cstid=" & cstid, Nothing, "")
            Else
                ' AndAlso stops before the string comparison when the column is DBNull.
                If dt.Rows(0)("cstCardNum") IsNot DBNull.Value AndAlso dt.Rows(0)("cstCardNum") <> "" Then
                    bResult = True
                End If
            End If
        End If
        Return bResult
    End Function

    ''' <summary>
    ''' Reads trnhdrPointPrice for the receipt in the current branch gnBchid, or returns 0 when no
    ''' row matches. InsertCstPoint uses this when its caller passes 0 points.
    ''' </summary>
    Public Shared Function GetTransPoint(nTrnhdrid As Integer) As Integer
        Dim nResult As Integer = 0
        Dim szSql As String
        Dim dt As New DataTable


        szSql = " Select trnhdrPointPrice FROM TTrnHdr WHERE trnhdrid=" & nTrnhdrid & " and bchid=" & gnBchid

        mdSQLFillData(szSql, dt, False, Nothing)

        If dt.Rows.Count > 0 Then
            nResult = mdVal(dt.Rows(0)(0))
        End If

        Return nResult
    End Function

    ''' <summary>
    ''' Reads the customer id stored on the receipt header in the current branch, or returns 0 when
    ''' no row matches.
    ''' </summary>
    Public Shared Function GetTransCstid(nTrnhdrid As Integer) As Integer
        Dim nResult As Integer = 0
        Dim szSql As String
        Dim dt As New DataTable


        szSql = " Select cstid FROM TTrnHdr WHERE trnhdrid=" & nTrnhdrid & " and bchid=" & gnBchid

        mdSQLFillData(szSql, dt, False, Nothing)

        If dt.Rows.Count > 0 Then
            nResult = mdVal(dt.Rows(0)(0))
        End If

        Return nResult
    End Function

    ''' <summary>
    ''' Runs two queries in one batch into a DataSet. Table 0 holds the receipt's 'Redeem' payment
    ''' line and table 1 its header redeem points. A payment line wins: its trnpymNo gives the
    ''' points, and the header void date picks Redeem or RedeemVoid. Otherwise non-zero header
    ''' points give RedeemItem, or RedeemItemVoid when voided. For example, a header with 200 points
    ''' and no void date returns True, 200 and RedeemItem.
    ''' </summary>
    Public Shared Function CheckIsRedeemRcp(nTrnhdrid As Integer, ByRef nPoint As Integer, ByRef nType As enumCustPointTransType) As Boolean
        Dim bResult As Boolean
        Dim szSql As String
        Dim ds As New DataSet

        szSql = " Select trnpymAmt,trnpymNo,trnhdrVoidDate FROM VTrnPym WHERE trnhdrid=" & nTrnhdrid & " AND pymtypeName='Redeem' AND bchid=" & gnBchid & " ; " & vbCrLf
        szSql = szSql & " Select trnhdrPointRedeem, trnhdrVoidDate FROM TTrnHdr WHERE trnhdrid=" & nTrnhdrid & " AND bchid=" & gnBchid & " ; " & vbCrLf

        mdSQLFillData(szSql, ds, False, Nothing)

        ' A payment line takes precedence even when the header also carries redeem points.
        If ds.Tables(0).Rows.Count > 0 Then
            nPoint = mdVal(ds.Tables(0).Rows(0)("trnpymNo"))
            If ds.Tables(0).Rows(0)("trnhdrVoidDate") Is DBNull.Value Then
                nType = enumCustPointTransType.Redeem

            Else
                nType = enumCustPointTransType.RedeemVoid

            End If
            bResult = True

        ElseIf ds.Tables(1).Rows.Count > 0 Then
            nPoint = mdVal(ds.Tables(1).Rows(0)("trnhdrPointRedeem"))
            ' Zero header points means no redemption; nPoint is still set to that 0 before
            ' returning False.
            If nPoint = 0 Then
                nType = enumCustPointTransType.Non
                bResult = False
            Else

                If ds.Tables(1).Rows(0)("trnhdrVoidDate") Is DBNull.Value Then
                    nType = enumCustPointTransType.RedeemItem

                Else
                    nType = enumCustPointTransType.RedeemItemVoid

                End If
                bResult = True
            End If
        Else
            nPoint = 0
            nType = enumCustPointTransType.Non
            bResult = False
        End If

        Return bResult
    End Function

    ''' <summary>
    ''' Returns the receipt string for the header in the current branch, or an empty string when no
    ''' row matches.
    ''' </summary>
    Public Shared Function GetRcpNo(nTrnhdrid As Integer) As String
        Dim szResult As String = ""
        Dim szSql As String
        Dim dt As New DataTable

        szSql = " Select trnhdrRcpStr FROM TTrnHdr WHERE trnhdrid=" & nTrnhdrid & " and bchid=" & gnBchid

        mdSQLFillData(szSql, dt, False, Nothing)

        If dt.Rows.Count > 0 Then
            szResult = dt.Rows(0)(0)
        End If

        Return szResult
    End Function

    ''nCstid is mandatory, and even no input nCstid, we still update. the point insert by xxxVoid
    Public Shared Function InsertCstPoint(nCstid As Integer, ByRef nPoint As Integer, nTrnhdrid As Integer, nType As enumCustPointTransType, ByRef nCstpymid As Integer, ByRef decBalanceAmt As Decimal, ByRef nBchid As Integer, Optional szRemarks As String = "") As Boolean
        ' Records one point movement and returns True once the batch reports a positive id. On
        ' success it sets nCstpymid, the id taken from the final SELECT, and decBalanceAmt, the
        ' balance after the change. Redeem and RedeemAdj write a credit row and consume older
        ' balances. The three sales types may also record an item redemption or void, and then the
        ' earned or voided points. Types outside these lists only compute the balance.
        Dim bResult As Boolean = False
        Dim bErr As Boolean = False
        ' The receipt string is fetched once before the script is built and written into every row
        ' this call inserts.
        Dim szRcpNo As String = GetRcpNo(nTrnhdrid)
        Dim szSql As String = ""
        Dim tblCount As New DataTable

        szSql &= " DECLARE @id int " & vbCrLf
        szSql &= " DECLARE @BalanceAmt money " & vbCrLf
        szSql &= " DECLARE @RedeemPoint int " & vbCrLf
        szSql &= " DECLARE @RowPoint int " & vbCrLf
        szSql &= " DECLARE @cstpointid int " & vbCrLf

        szSql &= " BEGIN TRANSACTION " & vbCrLf
        'BUG FIX: Member points increased randomly / sometimes multiplied!
        szSql &= " EXEC sp_getapplock @Resource = 'mutexCusPnt',@LockMode = 'Exclusive',@LockOwner = 'Transaction',@LockTimeout = 10000 " & vbCrLf
        ' Ids are taken as MAX plus one rather than generated by the table. The exclusive
        ' transaction-owned applock above serialises callers so two batches cannot take the same
        ' id; the lock ends at COMMIT or ROLLBACK.
        szSql &= " SET @id=(ISNULL((SELECT MAX(cstpointid) FROM TCstPoint),0))+1 " & vbCrLf

        If nType = enumCustPointTransType.Redeem OrElse nType = enumCustPointTransType.RedeemAdj Then
            ' A credit row keeps cstpointBalance 0 because only debit rows carry spendable
            ' balance.
            szSql &= " INSERT INTO TCstPoint(cstpointid,cstid,trnhdrid,cstpointCredit,cstpointDebit,cstpointCreateDate,cstpointType,cstpointCreateuser,bchid,cstpointRcpNo,cstpointRemarks,cstpointBalance) VALUES(@id," & nCstid & "," & nTrnhdrid & "," & nPoint & ",0,GETDATE()," & nType & ",'" & mdSQLMkStr(glUsrName) & "'," & nBchid & ", '" & mdSQLMkStr(szRcpNo) & "', N'" & mdSQLMkStr(szRemarks) & "',0);" & vbCrLf
            ' On failure the batch rolls back and returns a single -1, which the caller's
            ' positive-id check treats as an error.
            szSql &= " IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;" & vbCrLf

            'Minus cstpointBalance by sequence!
            szSql &= " SET @RedeemPoint=(" & nPoint & ") " & vbCrLf
            ' Consumes balances oldest first among unexpired rows. Redeeming 150 against rows
            ' holding 100 and 80 zeroes the first (leaving 50) and cuts the second to 30. If the
            ' balance runs out, the lookups yield NULL, @RedeemPoint becomes NULL and the WHILE
            ' test ends the loop with the rest unconsumed.
            szSql &= " WHILE @RedeemPoint>0 " & vbCrLf
            szSql &= " BEGIN " & vbCrLf
            szSql &= " 	SET @cstpointid=(SELECT TOP 1 cstpointid FROM TCstPoint WHERE cstid=" & nCstid & " AND cstpointBalance>0 AND CAST(cstpointCreateDate as DATE)>=CAST(DATEADD(MONTH,-" & gnCustPointExpMonth & ",GETDATE()) as DATE) ORDER BY cstpointCreateDate) " & vbCrLf
            szSql &= " 	SET @RowPoint=(SELECT cstpointBalance FROM TCstPoint WHERE cstpointid=@cstpointid) " & vbCrLf
            szSql &= " 	IF @RowPoint>=@RedeemPoint BEGIN " & vbCrLf
            szSql &= " 		UPDATE TCstPoint SET cstpointBalance=cstpointBalance-@RedeemPoint WHERE cstpointid=@cstpointid " & vbCrLf
            szSql &= " 		SET @RedeemPoint=0 " & vbCrLf
            szSql &= " 	END ELSE BEGIN " & vbCrLf
            szSql &= " 		UPDATE TCstPoint SET cstpointBalance=0 WHERE cstpointid=@cstpointid " & vbCrLf
            szSql &= " 		SET @RedeemPoint=@RedeemPoint-@RowPoint " & vbCrLf
            szSql &= " 	END " & vbCrLf
            szSql &= " END " & vbCrLf
        ElseIf nType = enumCustPointTransType.Sales OrElse nType = enumCustPointTransType.SalesVoid OrElse nType = enumCustPointTransType.SalesAdj Then
            'Check is have redeem point for Sales 
            Dim bIsInsertPoint As Boolean = True
            Dim bIsRedeemPoint As Boolean = False
            Dim nRedeemPoint As Integer = 0
            Dim nRedeemType As enumCustPointTransType
            ' nCstid is ByVal, so filling it from the receipt header does not change the caller's
            ' variable.
            If nCstid = 0 Then
                nCstid = GetTransCstid(nTrnhdrid)
            End If
            'CstID 1 is a Cash Member , No insert point
            If nCstid <= 1 Then
                Return True
            End If
            ' A redemption lookup needs a real receipt; without one bIsRedeemPoint stays False.
            If nTrnhdrid > 0 Then
                bIsRedeemPoint = CheckIsRedeemRcp(nTrnhdrid, nRedeemPoint, nRedeemType)
            End If

            ' nPoint is ByRef, so a value taken from the receipt header is passed back to the
            ' caller.
            If nPoint = 0 Then
                nPoint = GetTransPoint(nTrnhdrid)
            End If
            If nPoint = 0 Then
                ' With zero points there is no earning row, though a redemption row and the
                ' balance query may still run.
                bIsInsertPoint = False

            ElseIf bIsRedeemPoint AndAlso nRedeemType = enumCustPointTransType.Redeem AndAlso gbCustPointRedeemGivenPoint = False Then
                'Bugs fix : If gbCustPointRedeemGivenPoint is true no need update bIsInsertPoint = false! 
                bIsInsertPoint = False
            End If


            ' A payment-line Redeem is not recorded here. Item redemptions and both void kinds are
            ' written as a credit of nRedeemPoint before the sales row, and @id moves on so the
            ' next insert gets a fresh id.
            If bIsRedeemPoint AndAlso nRedeemPoint <> 0 AndAlso nRedeemType <> enumCustPointTransType.Redeem Then
                'nTrnhdrid is for new Transaction only; Trnhdrid is for Redeem Bill
                szSql &= " INSERT INTO TCstPoint(cstpointid,cstid,trnhdrid,cstpointCredit,cstpointDebit,cstpointCreateDate,cstpointType,cstpointCreateuser,bchid, cstpointRcpNo, cstpointRemarks, cstpointBalance) VALUES(@id," & nCstid & "," & nTrnhdrid & "," & nRedeemPoint & ",0,GETDATE()," & nRedeemType & ",'" & mdSQLMkStr(glUsrName) & "'," & nBchid & ", '" & mdSQLMkStr(szRcpNo) & "', N'" & mdSQLMkStr(szRemarks) & "',0);" & vbCrLf
                szSql &= " IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;" & vbCrLf
                szSql &= " SET @id=@id+1 " & vbCrLf

                ' An item redemption consumes unexpired balances oldest first, exactly as the
                ' Redeem branch does.
                If nRedeemType = enumCustPointTransType.RedeemItem Then
                    'Minus cstpointBalance by sequence!
                    szSql &= " SET @RedeemPoint=(" & nRedeemPoint & ") " & vbCrLf
                    szSql &= " WHILE @RedeemPoint>0 " & vbCrLf
                    szSql &= " BEGIN " & vbCrLf
                    szSql &= " 	SET @cstpointid=(SELECT TOP 1 cstpointid FROM TCstPoint WHERE cstid=" & nCstid & " AND cstpointBalance>0 AND CAST(cstpointCreateDate as DATE)>=CAST(DATEADD(MONTH,-" & gnCustPointExpMonth & ",GETDATE()) as DATE) ORDER BY cstpointCreateDate) " & vbCrLf
                    szSql &= " 	SET @RowPoint=(SELECT cstpointBalance FROM TCstPoint WHERE cstpointid=@cstpointid) " & vbCrLf
                    szSql &= " 	IF @RowPoint>=@RedeemPoint BEGIN " & vbCrLf
                    szSql &= " 		UPDATE TCstPoint SET cstpointBalance=cstpointBalance-@RedeemPoint WHERE cstpointid=@cstpointid " & vbCrLf
                    szSql &= " 		SET @RedeemPoint=0 " & vbCrLf
                    szSql &= " 	END ELSE BEGIN " & vbCrLf
                    szSql &= " 		UPDATE TCstPoint SET cstpointBalance=0 WHERE cstpointid=@cstpointid " & vbCrLf
                    szSql &= " 		SET @RedeemPoint=@RedeemPoint-@RowPoint " & vbCrLf
                    szSql &= " 	END " & vbCrLf
                    szSql &= " END " & vbCrLf

                ElseIf nRedeemType = enumCustPointTransType.RedeemVoid OrElse nRedeemType = enumCustPointTransType.RedeemItemVoid Then
                    'Add back cstpointBalance by sequence, from last record!
                    szSql &= " SET @RedeemPoint=(" & (-1 * nRedeemPoint) & ") " & vbCrLf
                    ' A void's stored points are negative, so they are negated before the loop. It
                    ' walks newest first over rows with cstpointType 1 and restores used points up
                    ' to each row's debit. A void of -120 against a newest row with debit 100 and
                    ' balance 30 (70 used) restores 70 to that row, then 50 to the next.
                    szSql &= " WHILE @RedeemPoint>0 " & vbCrLf
                    szSql &= " BEGIN " & vbCrLf
                    szSql &= " 	SET @cstpointid=(SELECT TOP 1 cstpointid FROM TCstPoint WHERE cstid=" & nCstid & " AND cstpointType=1 AND (cstpointDebit-cstpointBalance)>0 AND CAST(cstpointCreateDate as DATE)>=CAST(DATEADD(MONTH,-" & gnCustPointExpMonth & ",GETDATE()) as DATE) ORDER BY cstpointCreateDate desc) " & vbCrLf
                    szSql &= " 	SET @RowPoint=(SELECT cstpointDebit-cstpointBalance FROM TCstPoint WHERE cstpointid=@cstpointid) " & vbCrLf
                    szSql &= " 	IF @RedeemPoint>@RowPoint BEGIN " & vbCrLf
                    szSql &= " 		UPDATE TCstPoint SET cstpointBalance=cstpointBalance+@RowPoint WHERE cstpointid=@cstpointid " & vbCrLf
                    szSql &= " 		SET @RedeemPoint=@RedeemPoint-@RowPoint " & vbCrLf
                    szSql &= " 	END ELSE BEGIN " & vbCrLf
                    szSql &= " 		UPDATE TCstPoint SET cstpointBalance=cstpointBalance+@RedeemPoint WHERE cstpointid=@cstpointid " & vbCrLf
                    szSql &= " 		SET @RedeemPoint=0 " & vbCrLf
                    szSql &= " 	END " & vbCrLf
                    szSql &= " END " & vbCrLf
                End If
            End If

            If bIsInsertPoint Then
                If nType = enumCustPointTransType.SalesVoid Then
                    ' A sales void row carries nPoint as its debit and a zero balance.
                    szSql &= " INSERT INTO TCstPoint(cstpointid,cstid,trnhdrid,cstpointCredit,cstpointDebit,cstpointCreateDate,cstpointType,cstpointCreateuser,bchid, cstpointRcpNo, cstpointRemarks, cstpointBalance) VALUES(@id," & nCstid & "," & nTrnhdrid & ",0," & nPoint & ",GETDATE()," & nType & ",'" & mdSQLMkStr(glUsrName) & "'," & nBchid & ", '" & mdSQLMkStr(szRcpNo) & "', N'" & mdSQLMkStr(szRemarks) & "',0);" & vbCrLf
                    szSql &= " IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;" & vbCrLf

                    'Bugs fix : Same Cstid can have multiple Redeem Sales Bill , Only Sales void add back the redeem point to balance , no need update Credit = balance = balance - credit, if not balance minus over amount will > 0 due to credit £7.2 - balance £7.2
                    Dim nSalesVoidId As Integer = GetVoidId(nTrnhdrid)
                    ' GetVoidId gives the receipt this one refers to. When present, every point
                    ' row of that receipt in branch nBchid has its balance zeroed so those points
                    ' cannot be spent later.
                    If nSalesVoidId > 0 Then
                        szSql &= " UPDATE TCstPoint SET cstpointBalance=0 WHERE trnhdrid=" & nSalesVoidId & " AND bchid=" & nBchid & " " & vbCrLf
                        szSql &= " IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;" & vbCrLf
                    End If
                Else
                    ' Sales and adjustment rows start with a balance equal to their debit, which
                    ' the consumption loops later draw down.
                    szSql &= " INSERT INTO TCstPoint(cstpointid,cstid,trnhdrid,cstpointCredit,cstpointDebit,cstpointCreateDate,cstpointType,cstpointCreateuser,bchid, cstpointRcpNo, cstpointRemarks, cstpointBalance) VALUES(@id," & nCstid & "," & nTrnhdrid & ",0," & nPoint & ",GETDATE()," & nType & ",'" & mdSQLMkStr(glUsrName) & "'," & nBchid & ", '" & mdSQLMkStr(szRcpNo) & "', N'" & mdSQLMkStr(szRemarks) & "'," & nPoint & ");" & vbCrLf
                    szSql &= " IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END;" & vbCrLf
                End If
            End If
        End If
        ' The balance is computed inside the same transaction after all changes, using the same
        ' two modes as CheckBalancePoint.
        If gnCustPointType = enumCustPointType.All Then
            'Get Balance of this transaction
            szSql &= " SET @BalanceAmt=ISNULL((select SUM(cstpointDebit)-SUM(cstpointCredit) from TCstPoint where cstid= " & nCstid & "),0); " & vbCrLf
        Else
            'Get Balance of this transaction
            szSql &= " SET @BalanceAmt=ISNULL((SELECT SUM(cstpointBalance) FROM TCstPoint WHERE cstid=" & nCstid & " AND CAST(cstpointCreateDate as DATE)>=CAST(DATEADD(MONTH,-" & gnCustPointExpMonth & ",GETDATE()) as DATE)),0) " & vbCrLf
        End If

        szSql &= " COMMIT TRANSACTION " & vbCrLf
        ' The batch's last result is one row: the id in column 0 and the balance in column 1.
        szSql &= " SELECT @id, @BalanceAmt " & vbCrLf

        Try

            ' The routing matches CheckBalancePoint. In every route a result is accepted only when
            ' column 0 is a boxed Integer above zero, which rejects the -1 from a rollback. An
            ' empty result throws on Rows(0) and reaches the Catch below.
            If mdUseSyncMember() Then
                If mdSQLFillDataByCloud(szSql, tblCount, Nothing) Then
                    If TypeOf tblCount.Rows(0)(0) Is Integer AndAlso mdVal(tblCount.Rows(0)(0)) > 0 Then
                        nCstpymid = CInt(tblCount.Rows(0)(0))
                        decBalanceAmt = CDec(mdVal(tblCount.Rows(0)(1)))

                        If nType <> enumCustPointTransType.Redeem Then
                            ' CInt rounds the decimal balance to an integer, with ties to even,
                            ' before it is written into the remarks. Redeem calls leave the
                            ' remarks alone.
                            UpdateBalanceOnTransRemarks(nTrnhdrid, CInt(decBalanceAmt))
                        End If

                        bResult = True
                    Else
                        bErr = True
                    End If

                Else
                    bErr = True
                End If

            Else

                If gnBchid = enumBranchID.All Then
                    If gszSyncMchtCode <> "" Then
                        If mdSQLFillDataByCloud(szSql, tblCount, Nothing) Then
                            If TypeOf tblCount.Rows(0)(0) Is Integer AndAlso mdVal(tblCount.Rows(0)(0)) > 0 Then
                                nCstpymid = CInt(tblCount.Rows(0)(0))
                                decBalanceAmt = CDec(mdVal(tblCount.Rows(0)(1)))

                                If nType <> enumCustPointTransType.Redeem Then
                                    UpdateBalanceOnTransRemarks(nTrnhdrid, CInt(decBalanceAmt))
                                End If

                                bResult = True
                            Else
                                bErr = True
                            End If

                        Else
                            bErr = True
                        End If

                    Else
                        If mdSQLFillData(szSql, tblCount, False, Nothing) Then
                            If TypeOf tblCount.Rows(0)(0) Is Integer AndAlso mdVal(tblCount.Rows(0)(0)) > 0 Then
                                nCstpymid = CInt(tblCount.Rows(0)(0))
                                decBalanceAmt = CDec(mdVal(tblCount.Rows(0)(1)))

                                If nType <> enumCustPointTransType.Redeem Then
                                    UpdateBalanceOnTransRemarks(nTrnhdrid, CInt(decBalanceAmt))
                                End If

                                bResult = True
                            Else
                                bErr = True
                            End If

                        Else
                            bErr = True
                        End If

                    End If

                ElseIf gnBchid = enumBranchID.ecomCenter Then
                    If mdSQLFillData(szSql, tblCount, False, Nothing) Then
                        If TypeOf tblCount.Rows(0)(0) Is Integer AndAlso mdVal(tblCount.Rows(0)(0)) > 0 Then
                            nCstpymid = CInt(tblCount.Rows(0)(0))
                            decBalanceAmt = CDec(mdVal(tblCount.Rows(0)(1)))

                            If nType <> enumCustPointTransType.Redeem Then
                                UpdateBalanceOnTransRemarks(nTrnhdrid, CInt(decBalanceAmt))
                            End If

                            bResult = True
                        Else
                            bErr = True
                        End If

                    Else
                        bErr = True
                    End If

                Else
                    If mdSQLFillDataByCloud(szSql, tblCount, Nothing) Then
                        If TypeOf tblCount.Rows(0)(0) Is Integer AndAlso mdVal(tblCount.Rows(0)(0)) > 0 Then
                            nCstpymid = CInt(tblCount.Rows(0)(0))
                            decBalanceAmt = CDec(mdVal(tblCount.Rows(0)(1)))

                            If nType <> enumCustPointTransType.Redeem Then
                                UpdateBalanceOnTransRemarks(nTrnhdrid, CInt(decBalanceAmt))
                            End If

                            bResult = True
                        Else
                            bErr = True
                        End If

                    Else
                        bErr = True
                    End If

                End If

            End If

        Catch ex As Exception
            clsCommon.LogException("clsCustPoint.InsertCstPoint.Error : ", ex, "")
            bErr = True
        End Try

        ' Any failed run for a real receipt calls clsDBExec.DeleteTrans for that receipt. Early
        ' returns for cash customers never get here.
        If bErr And nTrnhdrid > 0 Then
            clsDBExec.DeleteTrans(nTrnhdrid)
        End If

        Return bResult
    End Function

    ''' <summary>
    ''' Prepends a "wording : balance" line to the receipt remarks, skipping receipt 0. Remarks
    ''' "Gift" with a balance of 320 become the wording, " : 320", CRLF, then "Gift". The separator
    ''' is added only when remarks already exist. Assigning to an nvarchar(200) variable silently
    ''' cuts the combined text at 200 characters. It always runs on the local database.
    ''' </summary>
    Private Shared Sub UpdateBalanceOnTransRemarks(nTrnhdrid As Integer, nBalance As Integer)
        Dim szSql As String

        If nTrnhdrid = 0 Then
            Exit Sub
        End If


        szSql = ""
        szSql &= " DECLARE @NewRemarks nvarchar(200) " & vbCrLf
        szSql &= " DECLARE @trnhdrRemarks nvarchar(200) " & vbCrLf
        szSql &= " SET @NewRemarks=N'" & mdSQLMkStr(gszCustPointBalanceWording) & " : " & nBalance.ToString & "' " & vbCrLf
        szSql &= " SET @trnhdrRemarks=ISNULL((SELECT trnhdrRemarks FROM TTrnHdr WHERE trnhdrid=" & nTrnhdrid & "),'') " & vbCrLf
        szSql &= " IF @trnhdrRemarks<>'' BEGIN SET @NewRemarks=@NewRemarks + CHAR(13) + CHAR(10) END " & vbCrLf
        szSql &= " SET @trnhdrRemarks=@NewRemarks + @trnhdrRemarks " & vbCrLf
        szSql &= " UPDATE TTrnHdr SET trnhdrRemarks=@trnhdrRemarks WHERE trnhdrid=" & nTrnhdrid & vbCrLf

        mdDBExecString(szSql, False)

    End Sub

    ''' <summary>
    ''' Returns the receipt's remarks trimmed, or an empty string for receipt 0 or no row. A DBNull
    ''' value also gives an empty string, because DBNull.ToString returns String.Empty.
    ''' </summary>
    Public Shared Function GetTransRemarks(nTrnhdrid As Integer) As String
        Dim szSql As String
        Dim tblCount As New DataTable

        If nTrnhdrid = 0 Then
            Return ""
        End If

        szSql = ""
        szSql &= " SELECT trnhdrRemarks FROM TTrnHdr WHERE trnhdrid=" & nTrnhdrid & vbCrLf

        mdSQLFillData(szSql, tblCount, False, Nothing)

        If tblCount.Rows.Count = 0 Then
            Return ""

        Else
            Return tblCount.Rows(0)(0).ToString.Trim

        End If

    End Function

    ''' <summary>
    ''' Returns trnhdrDpstRefid, the receipt this one refers to, or 0 for receipt 0 or no row.
    ''' InsertCstPoint treats it as the sale whose points a sales void cancels.
    ''' </summary>
    Public Shared Function GetVoidId(nTrnhdrid As Integer) As Integer
        Dim szSql As String
        Dim tblCount As New DataTable

        If nTrnhdrid = 0 Then
            Return 0
        End If

        szSql = ""
        szSql &= " SELECT trnhdrDpstRefid FROM TTrnHdr WHERE trnhdrid=" & nTrnhdrid & vbCrLf

        mdSQLFillData(szSql, tblCount, False, Nothing)

        If tblCount.Rows.Count = 0 Then
            Return 0

        Else
            Return mdVal(tblCount.Rows(0)(0))

        End If

    End Function

    ''' <summary>
    ''' Appends a line to LogmPos_Point.txt in the WorkFolder registry folder, or in the temp folder
    ''' when that value is empty. The line holds time, customer name, receipt, type and points,
    ''' separated by pipes with a trailing pipe. Nothing is written when the receipt is not found.
    ''' Types not listed below, such as RedeemItem, leave the type field empty.
    ''' </summary>
    Public Shared Sub LogPointFail(nTrnhdrid As Integer, nPoint As Integer, nType As enumCustPointTransType)
        Dim szLogFolder As String = mdRegGetLocalMachineString("WorkFolder", "")
        If szLogFolder = "" Then
            szLogFolder = System.IO.Path.GetTempPath()
        End If
        Dim szLogPath As String = szLogFolder & "\" & "LogmPos_Point.txt"
        Dim szSql As String = ""
        Dim szTemp As String
        Dim szRcpNo As String = ""
        Dim szCstName As String = ""
        Dim szTransType As String = ""
        Dim dt As New DataTable

        szSql &= " SELECT trnhdrRcpStr, cstDispName FROM VTrnHdr WHERE trnhdrid=" & nTrnhdrid & vbCrLf

        mdSQLFillData(szSql, dt, False, Nothing)

        If dt.Rows.Count = 0 Then
            Exit Sub

        Else
            ' Walk-in receipts may have no customer name, so DBNull becomes an empty string.
            szCstName = If(dt.Rows(0)("cstDispName") Is DBNull.Value, "", dt.Rows(0)("cstDispName"))
            szRcpNo = CStr(dt.Rows(0)("trnhdrRcpStr"))

            If nType = enumCustPointTransType.Sales Then
                szTransType = "Sales"
            ElseIf nType = enumCustPointTransType.SalesVoid Then
                szTransType = "SalesVoid"
            ElseIf nType = enumCustPointTransType.Redeem Then
                szTransType = "Redeem"
            ElseIf nType = enumCustPointTransType.RedeemVoid Then
                szTransType = "RedeemVoid"
            ElseIf nType = enumCustPointTransType.SalesAdj Then
                szTransType = "SalesAdj"
            ElseIf nType = enumCustPointTransType.RedeemAdj Then
                szTransType = "RedeemAdj"
            End If

            szTemp = Format(Now(), gszDateTimeShortFormat) & "|" & szCstName & "|" & szRcpNo & "|" & szTransType & "|" & nPoint & "|" & vbCrLf
        End If

        subAppendAllText(szLogPath, szTemp)

    End Sub

    ''' <summary>
    ''' Serialises appends across threads and processes through the named mutex "mutexLogPoint". If
    ''' the mutex is not acquired within 2000 ms, the line is dropped.
    ''' </summary>
    Private Shared Sub subAppendAllText(szFile As String, value As String)

        Dim mtx As System.Threading.Mutex = Nothing
        Dim bHasHandle As Boolean = False
        mtx = New System.Threading.Mutex(False, "mutexLogPoint")
        Dim dtBegin As DateTime = Now()
        Try

            Try
                bHasHandle = mtx.WaitOne(2000)
                If bHasHandle = True Then
                    System.IO.File.AppendAllText(szFile, value)
                End If
            Catch ex As System.Threading.AbandonedMutexException
                bHasHandle = True

            Catch ex As Exception

            End Try
        Finally
            If bHasHandle Then
                mtx.ReleaseMutex()
            End If
            ' Dispose closes this handle only; other holders of the same mutex name are
            ' unaffected.
            mtx.Dispose()
        End Try

    End Sub
End Class
