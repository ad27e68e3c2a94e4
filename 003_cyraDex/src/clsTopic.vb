' Manages a customer's prepaid balance, which is kept as rows in TCstPym. The balance is the sum
' of cstpymDeposit minus the sum of cstpymPay, counting only rows whose cstpymDocStr is set.
' Top-ups, payments and their voids are each added as new rows, using an id of MAX+1 inside a
' transaction. Payments are inserted with no document string and only count once
' UpdateCstPymRecord stamps them with the sale's receipt string. Most methods send their SQL
' either to the local database or to the cloud, depending on gnBchid, gszSyncMchtCode, the key
' code and the company code.
Imports System.Data.SqlClient

Public Class clsTopic

    Public Shared Function TestConnection() As Boolean
        ' Branches 0 and 9999 pass without any check. Other branches need a company code and a
        ' successful SELECT 1 through the HQ web service. If no company code is found, the
        ' function quietly returns False.
        TestConnection = False

        If gnBchid = 0 OrElse gnBchid = 9999 Then
            TestConnection = True
        Else
            Dim szCompanyCode As String = ""
            Dim bFlag As Boolean = False
            Dim szHQErrMsg As String = ""
            Dim szSQL As String = " SELECT 1 "

            If clsCommon.GetCompanyCode(szCompanyCode) Then
                Dim webSvcHQ As New WebSvcHQ.Service1
                ' The timeout is in milliseconds, so the service gets 60 seconds to answer.
                webSvcHQ.Timeout = 60000
                webSvcHQ.Url = mdGetHQWebSvcURL("")

                Try
                    bFlag = webSvcHQ.SQLFillData("0", szCompanyCode, szSQL, lorlaVia.WebSvcHQ.enumSQLType.op_others, Nothing, Nothing, szHQErrMsg)
                    ' An error text from the service counts as a failure even if the call returned
                    ' True. It is logged and shown, and the function returns False.
                    If szHQErrMsg <> "" Then
                        clsCommon.LogException("WebService mdSQLFillData Error: " & szHQErrMsg)
                        MsgBox(szHQErrMsg, MsgBoxStyle.Exclamation)
                        Exit Function
                    End If
                Catch ex As Exception
                    mdLogException(ex, False, False, "SQL: " & szSQL)
                    Exit Function
                End Try

                If bFlag Then
                    TestConnection = True
                Else
                    MsgBox("Internet Connection Error", MsgBoxStyle.Exclamation)
                End If

            End If
        End If
    End Function

    ''' <summary>
    ''' Reads the current balance for one customer id. The SUM query has no GROUP BY, so it returns
    ''' one row (balance 0) even when there are no payments. A False result therefore means nothing
    ''' was filled into the table.
    ''' </summary>
    Public Shared Function CheckBalanceAmount(id As Integer, ByRef decBalance As Decimal) As Boolean

        CheckBalanceAmount = False

        Dim sSQL As String
        Dim dt As New DataTable

        sSQL = " Select (ISNULL(SUM(cstpymDeposit),0) - ISNULL(SUM(cstpymPay),0)) as BalanceAmt FROM TCstPym WHERE cstid=" & id & " AND cstpymDocStr IS NOT NULL "
        ' Routing used in every method below: branch 9999 goes local. Branch 0 goes to the cloud
        ' only when a sync merchant code is set. Any other branch goes to the cloud when the key
        ' code matches the fixed value or a company code exists, and otherwise goes local.
        If gnBchid = 9999 Then
            mdSqlComm.mdSQLFillData(sSQL, dt)
        ElseIf gnBchid = 0 Then
            If gszSyncMchtCode <> "" Then
                mdSqlComm.mdSQLFillDataByCloud(sSQL, dt)
            Else
                mdSqlComm.mdSQLFillData(sSQL, dt)
            End If
        Else
            If clsKeyCode.GetKeyCode() = "AhF7R4" OrElse clsCommon.GetCompanyCode() <> "" Then
                mdSqlComm.mdSQLFillDataByCloud(sSQL, dt)
            Else
                mdSqlComm.mdSQLFillData(sSQL, dt)
            End If
        End If
        If dt.Rows.Count > 0 Then

            decBalance = mdVal(dt(0)("BalanceAmt"))

            CheckBalanceAmount = True
        End If
    End Function
    Public Shared Function CheckBalanceAmount(szSerialNo As String, ByRef nCstid As Integer, ByRef decBalance As Decimal) As Boolean
        CheckBalanceAmount = False
        Try
            Dim sSQL As String
            Dim dt As New DataTable

            sSQL = " DECLARE @cstid int " & vbCrLf
            sSQL += " SET @cstid = (SELECT TOP 1 cstid FROM TCst WHERE cstActive=1 AND cstRfidSerial=N'" & mdSQLMkStr(szSerialNo) & "') " & vbCrLf
            sSQL += " Select (ISNULL(SUM(cstpymDeposit),0) - ISNULL(SUM(cstpymPay),0)) as BalanceAmt, @cstid as cstid FROM TCstPym WHERE cstid=@cstid AND cstpymDocStr IS NOT NULL " & vbCrLf
            If gnBchid = 9999 Then
                mdSqlComm.mdSQLFillData(sSQL, dt)
            ElseIf gnBchid = 0 Then
                If gszSyncMchtCode <> "" Then
                    mdSqlComm.mdSQLFillDataByCloud(sSQL, dt)
                Else
                    mdSqlComm.mdSQLFillData(sSQL, dt)
                End If
            Else
                If clsKeyCode.GetKeyCode() = "AhF7R4" OrElse clsCommon.GetCompanyCode() <> "" Then
                    mdSqlComm.mdSQLFillDataByCloud(sSQL, dt)
                Else
                    mdSqlComm.mdSQLFillData(sSQL, dt)
                End If
            End If
            If dt.Rows.Count > 0 Then
                decBalance = mdVal(dt(0)("BalanceAmt"))
                nCstid = mdVal(dt(0)("cstid"))
                CheckBalanceAmount = True
            End If
        Catch ex As Exception
            ' Rethrows the error so the caller handles it. This overload does not log anything.
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Adds a payment row of RoundAmt with cstpymDocStr left NULL, so the row does not yet count
    ''' toward the balance. It returns the new id and a projected balance. UpdateCstPymRecord must
    ''' then be called with the sale to make the payment count.
    ''' </summary>
    Public Shared Function InsertCstPymRecord(cstid As Integer, RoundAmt As Decimal, ByRef cstpymid As Integer, ByRef BalanceAmt As Decimal) As Boolean
        InsertCstPymRecord = False

        Dim szSQL As String = ""
        Dim ds As New DataSet

        szSQL += " DECLARE @id int " & vbCrLf
        '--------Transaction Starts Here--------
        szSQL += " BEGIN TRANSACTION " & vbCrLf
        'get Id
        szSQL += " SET @id=(ISNULL((SELECT MAX(cstpymid) FROM TCstPym),0))+1 " & vbCrLf
        szSQL += " INSERT INTO TCstPym(cstpymid,cstid,cstpymPay,cstpymDeposit,cstpymDepositActual,cstpymCreateDate,cstpymType,cstpymCreateuser,bchid) VALUES(@id," & cstid & "," & RoundAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",0,0,GETDATE()," & clsMTProduct.enumProductType.PT_PREMIUM & ",N'" & mdSQLMkStr(glUsrName) & "'," & gnBchid & ");" & vbCrLf
        ' On failure the batch returns -1 and stops before the balance SELECT. Only one table
        ' comes back then, and the check below fails before it reaches Tables(1).
        szSQL += " IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END; " & vbCrLf
        szSQL += " COMMIT TRANSACTION " & vbCrLf
        szSQL += " SELECT @id " & vbCrLf
        ' This balance excludes the new row because its document string is NULL, so RoundAmt is
        ' subtracted below. For example, deposits of 100 and paid rows of 30 give 70, and a
        ' RoundAmt of 12.5 then returns 57.5.
        szSQL += " SELECT (ISNULL(SUM(cstpymDeposit),0) - ISNULL(SUM(cstpymPay),0)) as BalanceAmt FROM TCstPym WHERE cstid=" & cstid & " AND cstpymDocStr IS NOT NULL "
        If gnBchid = 9999 Then
            mdSqlComm.mdSQLFillData(szSQL, ds)
        ElseIf gnBchid = 0 Then
            If gszSyncMchtCode <> "" Then
                mdSqlComm.mdSQLFillDataByCloud(szSQL, ds)
            Else
                mdSqlComm.mdSQLFillData(szSQL, ds)
            End If
        Else
            If clsKeyCode.GetKeyCode() = "AhF7R4" OrElse clsCommon.GetCompanyCode() <> "" Then
                mdSqlComm.mdSQLFillDataByCloud(szSQL, ds)
            Else
                mdSqlComm.mdSQLFillData(szSQL, ds)
            End If
        End If

        ' The id column must come back as an Integer greater than 0. The -1 from a failed insert
        ' is rejected.
        If TypeOf ds.Tables(0)(0)(0) Is Integer AndAlso ds.Tables(0)(0)(0) > 0 Then
            cstpymid = ds.Tables(0)(0)(0)
            BalanceAmt = mdVal(ds.Tables(1)(0)(0)) - RoundAmt
            InsertCstPymRecord = True
        Else
            InsertCstPymRecord = False
        End If
    End Function
    ''' <summary>
    ''' Links a pending payment row to a sale by copying that transaction's receipt string into
    ''' cstpymDocStr, which makes the payment count in the balance.
    ''' </summary>
    Public Shared Function UpdateCstPymRecord(trnhdrid As Integer, cstpymid As Integer) As Boolean
        UpdateCstPymRecord = False

        Dim szCmd As String = ""
        Dim dt As New DataTable
        Dim dt_Ck As New DataTable

        szCmd = "SELECT trnhdrRcpStr FROM TTrnHdr where trnhdrid=" & trnhdrid
        ' The receipt lookup always uses the local database, whatever the routing. It expects the
        ' transaction to exist, because dt(0)(0) below needs at least one row.
        mdSqlComm.mdSQLFillData(szCmd, dt)

        szCmd = ""
        szCmd += " UPDATE TCstPym SET cstpymDocStr=N'" & mdSQLMkStr(dt(0)(0)) & "' WHERE cstpymid=" & cstpymid & " ;" & vbCrLf
        szCmd += " SELECT 1 " & vbCrLf
        If gnBchid = 9999 Then
            mdSqlComm.mdSQLFillData(szCmd, dt_Ck)
        ElseIf gnBchid = 0 Then
            If gszSyncMchtCode <> "" Then
                mdSqlComm.mdSQLFillDataByCloud(szCmd, dt_Ck)
            Else
                mdSqlComm.mdSQLFillData(szCmd, dt_Ck)
            End If
        Else
            If clsKeyCode.GetKeyCode() = "AhF7R4" OrElse clsCommon.GetCompanyCode() <> "" Then
                mdSqlComm.mdSQLFillDataByCloud(szCmd, dt_Ck)
            Else
                mdSqlComm.mdSQLFillData(szCmd, dt_Ck)
            End If
        End If
        ' Success only when the trailing SELECT 1 comes back as the Integer 1.
        If dt_Ck.Rows.Count > 0 AndAlso TypeOf dt_Ck(0)(0) Is Integer AndAlso dt_Ck(0)(0) = 1 Then
            UpdateCstPymRecord = True
        End If
    End Function

    ''' <summary>
    ''' Reverses a payment. It finds the payment row by its receipt string within this branch and
    ''' inserts a refund row with the negated pay amount. The refund row's document string is the
    ''' void transaction's receipt. For example, a pay of 12.5 becomes a refund row with a pay of
    ''' -12.5, which raises the balance by 12.5.
    ''' </summary>
    Public Shared Function VoidCstPymRecord(nVoidTrnhdrid As Integer, szRcpStr As String) As Boolean
        VoidCstPymRecord = False

        Dim dt As New DataTable
        Dim szSql As String = "SELECT trnhdrRcpStr FROM TTrnHdr where trnhdrid=" & nVoidTrnhdrid
        mdSqlComm.mdSQLFillData(szSql, dt)

        szSql = " DECLARE @cstpymid int " & vbCrLf
        szSql += " DECLARE @cstid int " & vbCrLf
        szSql += " DECLARE @pymAmt money " & vbCrLf
        szSql += " DECLARE @id int " & vbCrLf
        '--------Transaction Starts Here--------
        szSql += " BEGIN TRANSACTION " & vbCrLf
        ' Expects at most one row for each receipt string and branch, because the subquery is used
        ' as a single value.
        szSql += " SET @cstpymid=ISNULL((select cstpymid from TCstPym where cstpymDocStr=N'" & mdSQLMkStr(szRcpStr) & "' and bchid=" & gnBchid & "),0) " & vbCrLf
        ' When nothing is found, the batch returns the string 'NoRecord'. That fails the Integer
        ' test below, so this method returns False in that case.
        szSql += " If @cstpymid = 0 BEGIN ROLLBACK TRANSACTION Select 'NoRecord' RETURN END " & vbCrLf
        szSql += " SET @cstid=(select cstid from TCstPym where cstpymid=@cstpymid) " & vbCrLf
        szSql += " SET @pymAmt=(select cstpymPay from TCstPym where cstpymid=@cstpymid)  " & vbCrLf
        szSql += " SET @id=(ISNULL((SELECT MAX(cstpymid) FROM TCstPym),0))+1 " & vbCrLf
        szSql += " INSERT INTO TCstPym(cstpymid,cstid,cstpymPay,cstpymDeposit,cstpymDepositActual,cstpymCreateDate,cstpymType,cstpymDocStr,cstpymCreateuser,bchid) VALUES(@id,@cstid,-@pymAmt,0,0,GETDATE()," & clsMTProduct.enumProductType.PT_REFUND & ",N'" & mdSQLMkStr(dt(0)(0)) & "',N'" & mdSQLMkStr(glUsrName) & "'," & gnBchid & "); " & vbCrLf
        szSql += " IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END; " & vbCrLf
        szSql += " COMMIT TRANSACTION " & vbCrLf
        szSql += " SELECT @id " & vbCrLf

        Dim dtRet As New DataTable
        If gnBchid = 9999 Then
            mdSqlComm.mdSQLFillData(szSql, dtRet)
        ElseIf gnBchid = 0 Then
            If gszSyncMchtCode <> "" Then
                mdSqlComm.mdSQLFillDataByCloud(szSql, dtRet)
            Else
                mdSqlComm.mdSQLFillData(szSql, dtRet)
            End If
        Else
            If clsKeyCode.GetKeyCode() = "AhF7R4" OrElse clsCommon.GetCompanyCode() <> "" Then
                mdSqlComm.mdSQLFillDataByCloud(szSql, dtRet)
            Else
                mdSqlComm.mdSQLFillData(szSql, dtRet)
            End If
        End If

        If dtRet.Rows.Count > 0 AndAlso TypeOf dtRet(0)(0) Is Integer AndAlso dtRet(0)(0) > 0 Then
            VoidCstPymRecord = True
        End If

    End Function

    ''' <summary>
    ''' Records a top-up with its document string already set, so it counts toward the balance at
    ''' once. cstpymDeposit holds GivenAmount and cstpymDepositActual holds ActualAmount. For
    ''' example, an actual amount of 100 with a given amount of 110 raises the balance by 110.
    ''' </summary>
    Public Shared Function InsertNewDepositCstPym(nTrnhdrid As Integer, cstid As Integer, ActualAmount As Decimal, GivenAmount As Decimal, szRcpStr As String) As Boolean
        InsertNewDepositCstPym = False
        Dim szSql As String = ""
        Dim dtRet As New DataTable
        szSql += " DECLARE @id int " & vbCrLf
        szSql += " DECLARE @ActualAmt money " & vbCrLf
        szSql += " DECLARE @DepositAmt money " & vbCrLf
        '--------Transaction Starts Here--------
        szSql += " BEGIN TRANSACTION " & vbCrLf
        szSql += " SET @id=(ISNULL((SELECT MAX(cstpymid) FROM TCstPym),0))+1 " & vbCrLf
        ' InvariantCulture keeps the decimal point as '.', whatever the machine's locale, so the
        ' SQL literal parses correctly.
        szSql += " SET @ActualAmt=(" & ActualAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & ") " & vbCrLf
        szSql += " SET @DepositAmt=(" & GivenAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & ") " & vbCrLf
        szSql += " INSERT INTO TCstPym(cstpymid,cstid,cstpymPay,cstpymDeposit,cstpymDepositActual,cstpymCreateDate,cstpymType,cstpymDocStr,cstpymCreateuser,bchid) VALUES(@id," & cstid & ",0,@DepositAmt,@ActualAmt,GETDATE()," & clsMTProduct.enumProductType.PT_TOPUP & ",N'" & mdSQLMkStr(szRcpStr) & "',N'" & mdSQLMkStr(glUsrName) & "'," & gnBchid & ");" & vbCrLf
        szSql += " IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END; " & vbCrLf
        szSql += " COMMIT TRANSACTION " & vbCrLf
        szSql += " SELECT @id " & vbCrLf
        If gnBchid = 9999 Then
            mdSqlComm.mdSQLFillData(szSql, dtRet)
        ElseIf gnBchid = 0 Then
            If gszSyncMchtCode <> "" Then
                mdSqlComm.mdSQLFillDataByCloud(szSql, dtRet)
            Else
                mdSqlComm.mdSQLFillData(szSql, dtRet)
            End If
        Else
            If clsKeyCode.GetKeyCode() = "AhF7R4" OrElse clsCommon.GetCompanyCode() <> "" Then
                mdSqlComm.mdSQLFillDataByCloud(szSql, dtRet)
            Else
                mdSqlComm.mdSQLFillData(szSql, dtRet)
            End If
        End If
        If dtRet.Rows.Count > 0 AndAlso TypeOf dtRet(0)(0) Is Integer AndAlso dtRet(0)(0) > 0 Then
            InsertNewDepositCstPym = True
        End If
    End Function

    ''' <summary>
    ''' Reverses a top-up by inserting a row that negates both the deposit and the actual amount. It
    ''' then writes a summary of the deposit into the void transaction's remarks.
    ''' </summary>
    Public Shared Function VoidDepositCstPym(nVoidTrnhdrid As Integer, szRcpStr As String, ByRef szErrMsg As String) As Boolean
        VoidDepositCstPym = False
        Dim dt As New DataTable
        Dim szSql As String = "SELECT trnhdrRcpStr FROM TTrnHdr where trnhdrid=" & nVoidTrnhdrid
        mdSqlComm.mdSQLFillData(szSql, dt)
        szSql = " DECLARE @cstpymid int " & vbCrLf
        szSql += " DECLARE @cstid int " & vbCrLf
        szSql += " DECLARE @DepositAmt money " & vbCrLf
        szSql += " DECLARE @ActualAmt money " & vbCrLf
        szSql += " DECLARE @id int " & vbCrLf
        '--------Transaction Starts Here--------
        szSql += " BEGIN TRANSACTION " & vbCrLf
        szSql += " SET @cstpymid=ISNULL((select cstpymid from TCstPym where cstpymDocStr=N'" & mdSQLMkStr(szRcpStr) & "' and bchid=" & gnBchid & "),0) " & vbCrLf
        ' 'NoRecord' comes back as a String, and the result check treats it as success: there was
        ' nothing to reverse. The szErrMsg parameter is never set.
        szSql += " If @cstpymid = 0 BEGIN ROLLBACK TRANSACTION Select 'NoRecord' RETURN END " & vbCrLf
        szSql += " SET @id=(ISNULL((SELECT MAX(cstpymid) FROM TCstPym),0))+1 " & vbCrLf
        szSql += " select @cstid=cstid, @DepositAmt=-1*cstpymDeposit, @ActualAmt=-1*cstpymDepositActual from TCstPym where cstpymid=@cstpymid " & vbCrLf
        szSql += " INSERT INTO TCstPym(cstpymid,cstid,cstpymPay,cstpymDeposit,cstpymDepositActual,cstpymCreateDate,cstpymType,cstpymDocStr,cstpymCreateuser,bchid) VALUES(@id,@cstid,0,@DepositAmt,@ActualAmt,GETDATE()," & clsMTProduct.enumProductType.PT_REFUNDDEPOSIT & ",N'" & mdSQLMkStr(dt(0)(0)) & "',N'" & mdSQLMkStr(glUsrName) & "'," & gnBchid & "); " & vbCrLf
        szSql += " IF @@error <> 0 BEGIN ROLLBACK TRANSACTION SELECT (-1) RETURN END; " & vbCrLf
        szSql += " COMMIT TRANSACTION " & vbCrLf
        szSql += " SELECT @id " & vbCrLf
        ' Three result sets come back on success: the new id, the new refund row, and the balance
        ' after the reversal.
        szSql += " SELECT * FROM TCstPym WHERE cstpymid=@id " & vbCrLf
        szSql += " SELECT (ISNULL(SUM(cstpymDeposit),0) - ISNULL(SUM(cstpymPay),0)) as BalanceAmt FROM TCstPym WHERE cstid=@cstid AND cstpymDocStr IS NOT NULL "
        Dim dtRet As New DataSet
        If gnBchid = 9999 Then
            mdSqlComm.mdSQLFillData(szSql, dtRet)
        ElseIf gnBchid = 0 Then
            If gszSyncMchtCode <> "" Then
                mdSqlComm.mdSQLFillDataByCloud(szSql, dtRet)
            Else
                mdSqlComm.mdSQLFillData(szSql, dtRet)
            End If
        Else
            If clsKeyCode.GetKeyCode() = "AhF7R4" OrElse clsCommon.GetCompanyCode() <> "" Then
                mdSqlComm.mdSQLFillDataByCloud(szSql, dtRet)
            Else
                mdSqlComm.mdSQLFillData(szSql, dtRet)
            End If
        End If
        If dtRet.Tables(0).Rows.Count > 0 Then
            If TypeOf dtRet.Tables(0)(0)(0) Is Integer AndAlso dtRet.Tables(0)(0)(0) > 0 Then
                Dim szEngMsg As String = ""
                szEngMsg += "DEPOSIT SUMMARY " & vbCrLf
                ' The refund row's deposit is negative, so subtracting it restores the balance
                ' from before the void. For example, if the original row had deposit 110 and
                ' actual 100, and the balance was 150, the new balance is 40, CURRENT is
                ' 40-(-110)=150, TOP UP is -100, EXTRA is -110-(-100)=-10, and NEW is 40.
                szEngMsg += " CURRENT BALANCE: " & CDec(mdVal(dtRet.Tables(2)(0)(0)) - mdVal(dtRet.Tables(1)(0)("cstpymDeposit"))).ToString(gszCurrencyFormat) & vbCrLf
                szEngMsg += " TOP UP: " & CDec(mdVal(dtRet.Tables(1)(0)("cstpymDepositActual"))).ToString(gszCurrencyFormat) & vbCrLf
                If mdVal(dtRet.Tables(1)(0)("cstpymDeposit")) <> mdVal(dtRet.Tables(1)(0)("cstpymDepositActual")) Then
                    szEngMsg += " EXTRA: " & CDec(mdVal(dtRet.Tables(1)(0)("cstpymDeposit")) - mdVal(dtRet.Tables(1)(0)("cstpymDepositActual"))).ToString(gszCurrencyFormat) & vbCrLf
                End If
                szEngMsg += " NEW BALANCE: " & CDec(mdVal(dtRet.Tables(2)(0)(0))).ToString(gszCurrencyFormat) & vbCrLf
                ' The summary goes only onto the void transaction's remarks. A database failure,
                ' which returns -1, leaves the result False.
                UpdateBalanceOnTransRemarks(nVoidTrnhdrid, szEngMsg)
                VoidDepositCstPym = True
            ElseIf TypeOf dtRet.Tables(0)(0)(0) Is String AndAlso dtRet.Tables(0)(0)(0) = "NoRecord" Then
                VoidDepositCstPym = True
            End If
        End If
    End Function
    ''' <summary>
    ''' Puts the new text in front of a transaction's existing remarks, separated by CR LF when
    ''' remarks already exist. Nothing is done for id 0 or empty text. Both variables are
    ''' nvarchar(200), so any combined text past 200 characters is cut off. The SQL always runs
    ''' through mdDBExecString and does not use the cloud routing.
    ''' </summary>
    Public Shared Sub UpdateBalanceOnTransRemarks(nTrnhdrid As Integer, szRemarks As String)
        If nTrnhdrid <> 0 AndAlso szRemarks <> "" Then
            Dim szSql As String = ""
            szSql += " DECLARE @NewRemarks nvarchar(200) " & vbCrLf
            szSql += " DECLARE @trnhdrRemarks nvarchar(200) " & vbCrLf
            szSql += " SET @NewRemarks=N'" & mdSQLMkStr(szRemarks) & "' " & vbCrLf
            szSql += " SET @trnhdrRemarks=ISNULL((SELECT trnhdrRemarks FROM TTrnHdr WHERE trnhdrid=" & nTrnhdrid & "),'') " & vbCrLf
            szSql += " IF @trnhdrRemarks<>'' BEGIN SET @NewRemarks=@NewRemarks + CHAR(13) + CHAR(10) END " & vbCrLf
            szSql += " SET @trnhdrRemarks=@NewRemarks + @trnhdrRemarks " & vbCrLf
            szSql += " UPDATE TTrnHdr SET trnhdrRemarks=@trnhdrRemarks WHERE trnhdrid=" & nTrnhdrid & vbCrLf
            mdSqlComm.mdDBExecString(szSql)
        End If
    End Sub
End Class
