' Adds a supplier record to TCstSpr from a DataSet with a "ROW" table and a "ROWsdsBranch" table,
' then reports the outcome through a message string. SaveSupplier builds one T-SQL batch in szSQL
' with several steps. It works out the next id, rejects a duplicate debtor code or company name,
' and inserts inside a transaction. It then selects the new id, and the type of the value returned
' tells success from rejection. The rest of the file declares a small holder class for a payment
' number and three amounts, plus ordinal enums.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports QRCoder
Imports System.Drawing.Imaging
Imports System.Net.Http

Partial Public Class frmPostAutoCount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the batch returns an integer above zero. Once the batch has run,
    ''' szMsg holds either a success text or the text explaining the failure. Only row 0 of each
    ''' table is read.
    ''' </summary>
    Private Function SaveSupplier(ByVal ds As DataSet,
                                ByRef szMsg As String) As Boolean
        ' Defaults to False so that every GoTo exit returns failure without setting the result
        ' again.
        SaveSupplier = False

        Dim objRes As Object
        Dim szFldList As String = "" '// Field List 
        Dim szValList As String = "" '// Val List 
        Dim szWhere As String = ""
        Dim szSQL As String = ""

        ' Every normal exit passes the ExitFunction label, where this wait state is turned off
        ' again.
        mdUtil.mdWait(True)

        szSQL += " declare @usrid int " & vbCrLf
        szSQL += " declare @Count int " & vbCrLf
        ' The next id is the highest cstsprid plus one (for the branch, or for all branches with
        ' 9999), and 1 when there are no rows yet. For example, if the max is 41, the new id is 42.
        szSQL += " select @usrid=(ISNULL((Select max(cstsprid) From TCstSpr" & If(gnBchid = 9999, "", " where bchid=" & gnBchid) & "),0)) " & vbCrLf
        szSQL += " select @usrid=@Usrid + 1 " & vbCrLf

        ' The duplicate checks count rows whose trimmed code matches, within bchid equal to
        ' gnBchid only.
        szSQL += " select @Count=(Select count(*) From TCstSpr Where cstsprDebtorCode=N'" & mdDBUtil.mdSQLMkStr(Trim(ds.Tables("ROW")(0)("CODE"))) & "' and bchid=" & gnBchid & ") " & vbCrLf
        ' On a duplicate, the batch selects a text message, which is the code followed by a
        ' localized suffix. RETURN then ends the batch before the transaction starts, so the
        ' caller gets a string rather than an id.
        szSQL += " if @Count>0 BEGIN select N'" & mdDBUtil.mdSQLMkStr(ds.Tables("ROW")(0)("CODE") & mdTools.mdGetLangString("Global", "DebtorCodeAlreadyExist", "")) & "' RETURN END " & vbCrLf

        ' The same check runs on the trimmed company name, but its message is still built from
        ' CODE.
        szSQL += " select @Count=(Select count(*) From TCstSpr Where cstsprName=N'" & mdDBUtil.mdSQLMkStr(Trim(ds.Tables("ROW")(0)("COMPANYNAME"))) & "' and bchid=" & gnBchid & ") " & vbCrLf
        szSQL += " if @Count>0 BEGIN select N'" & mdDBUtil.mdSQLMkStr(ds.Tables("ROW")(0)("CODE") & mdTools.mdGetLangString("Global", "CompanyNameAlreadyExist", "")) & "' RETURN END " & vbCrLf

        ' The transaction opens only after both checks pass, so an early RETURN never leaves it
        ' open.
        szSQL += " begin transaction " & vbCrLf
        ' The last argument is True here and for the literal null at 89, where the value is a SQL
        ' expression rather than a text value.
        mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprid", "@usrid", szWhere, True)
        mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprDebtorCode", Trim(ds.Tables("ROW")(0)("CODE")), szWhere, False)
        mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprName", Trim(ds.Tables("ROW")(0)("COMPANYNAME")), szWhere, False)
        mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprDisp", Trim(ds.Tables("ROW")(0)("COMPANYNAME")), szWhere, False)
        ' Each optional column falls back to an empty string when the column is absent. When it is
        ' present, ROWsdsBranch must have at least one row.
        If ds.Tables("ROWsdsBranch").Columns.Contains("FAX1") Then
            mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprFax", Trim(ds.Tables("ROWsdsBranch")(0)("FAX1")), szWhere, False)
        Else
            mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprFax", "", szWhere, False)
        End If
        If ds.Tables("ROWsdsBranch").Columns.Contains("PHONE1") Then
            mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprTel", Trim(ds.Tables("ROWsdsBranch")(0)("PHONE1")), szWhere, False)
        Else
            mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprTel", "", szWhere, False)
        End If
        If ds.Tables("ROWsdsBranch").Columns.Contains("ADDRESS1") Then
            mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprInvAddr1", Trim(ds.Tables("ROWsdsBranch")(0)("ADDRESS1")), szWhere, False)
        Else
            mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprInvAddr1", "", szWhere, False)
        End If
        If ds.Tables("ROWsdsBranch").Columns.Contains("ADDRESS2") Then
            mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprInvAddr2", Trim(ds.Tables("ROWsdsBranch")(0)("ADDRESS2")), szWhere, False)
        Else
            mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprInvAddr2", "", szWhere, False)
        End If
        If ds.Tables("ROWsdsBranch").Columns.Contains("ADDRESS3") Then
            mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprInvAddr3", Trim(ds.Tables("ROWsdsBranch")(0)("ADDRESS3")), szWhere, False)
        Else
            mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprInvAddr3", "", szWhere, False)
        End If
        If ds.Tables("ROWsdsBranch").Columns.Contains("ADDRESS4") Then
            mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprInvAddr4", Trim(ds.Tables("ROWsdsBranch")(0)("ADDRESS4")), szWhere, False)
        Else
            mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprInvAddr4", "", szWhere, False)
        End If
        If ds.Tables("ROWsdsBranch").Columns.Contains("EMAIL") Then
            mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprEmail", Trim(ds.Tables("ROWsdsBranch")(0)("EMAIL")), szWhere, False)
        Else
            mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprEmail", "", szWhere, False)
        End If
        ' The registration and GST numbers come from the ROW table, not from the branch table.
        If ds.Tables("ROW").Columns.Contains("REGISTERNO") Then
            mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprCmpRegNo", Trim(ds.Tables("ROW")(0)("REGISTERNO")), szWhere, False)
        Else
            mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprCmpRegNo", "", szWhere, False)
        End If
        If ds.Tables("ROW").Columns.Contains("GSTNO") Then
            mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprGSTNo", Trim(ds.Tables("ROW")(0)("GSTNO")), szWhere, False)
        Else
            mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprGSTNo", "", szWhere, False)
        End If
        ' New records are inserted with the customer flag at 0 and the active flag at 1.
        mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprIsCst", 0, szWhere, False)
        mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprActive", 1, szWhere, False)
        mdDBUtil.mdDBInstString(szFldList, szValList, "cstsprInvAddr5", "", szWhere, False)
        mdDBUtil.mdDBInstString(szFldList, szValList, "gstaccid", "null", szWhere, True)
        ' With branch 9999, one row is inserted for each branch in _dtGrpEdit. Every copy gets the
        ' same @usrid, which was taken from the max across all branches.
        If gnBchid = 9999 Then
            For i As Integer = 0 To _dtGrpEdit.Rows.Count - 1
                ' The lists are copied for each branch so that one branch's bchid column is not
                ' carried into the next insert.
                Dim szFldListBch As String = szFldList
                Dim szValListBch As String = szValList
                mdDBUtil.mdDBInstString(szFldListBch, szValListBch, "bchid", _dtGrpEdit.Rows(i)("bchid"), "|", False)
                mdSqlTSql.mdSQLTransInsert(szSQL, "TCstSpr", szFldListBch, szValListBch)
            Next
            ' The change-table update is added only in the all-branches path.
            mdDBUtil.mdDBUpdateChangeTable(szSQL, "TCstSpr", "")
        Else
            mdDBUtil.mdDBInstString(szFldList, szValList, "bchid", gnBchid, "|", False)
            mdSqlTSql.mdSQLTransInsert(szSQL, "TCstSpr", szFldList, szValList)
        End If
        ' Commit comes before the final select, so the last value the batch returns is the new id.
        szSQL += " COMMIT TRANSACTION " & vbCrLf
        szSQL += " select @usrid " & vbCrLf
        objRes = mdSqlComm.mdSQLTransEndRet(szSQL, False)
        ' For example, if the id returned is 42, szMsg becomes "Name \ Code - Record Added". A
        ' zero or negative integer is treated as an error.
        If TypeOf objRes Is Integer Then
            If objRes > 0 Then
                szMsg = ds.Tables("ROW")(0)("COMPANYNAME") & " \ " & ds.Tables("ROW")(0)("CODE") & " - Record Added"
            Else
                szMsg = ds.Tables("ROW")(0)("COMPANYNAME") & " \ " & ds.Tables("ROW")(0)("CODE") & " - SQL Internel Error."
                GoTo ExitFunction
            End If
        Else
            ' A value that is not an integer, such as the duplicate message from 31 or 34, is
            ' handed back to the caller as the message.
            szMsg = objRes
            GoTo ExitFunction
        End If

        SaveSupplier = True
ExitFunction:
        mdUtil.mdWait(False)
    End Function

    ''' <summary>
    ''' Holds one payment number with three decimal amounts.
    ''' </summary>
    Private Class clsPymNo
        Public szPymNo As String
        Public decARPaymentAmount As Decimal
        Public decCNAmount As Decimal
        Public decNewAmount As Decimal
    End Class
    ''' <summary>
    ''' Numbers eight kinds of AR and AP business objects from 0 to 7.
    ''' </summary>
    Private Enum SQLAccBizObject
        ARInvoice = 0
        ARPayment = 1
        ARCustomer = 2
        ARCreditNote = 3
        ARRefund = 4
        APSupplier = 5
        APInvoice = 6
        APCreditNote = 7
    End Enum
    ''' <summary>
    ''' Fifteen named sections numbered 0 to 14, covering branch info, sales, credit notes and
    ''' deposits with their payment breakdowns.
    ''' </summary>
    Private Enum enumDsAC
        BranchInfo = 0
        TotalSalesbyHdr = 1
        TotalSalesbyDtl = 2
        TotalSalesPymByCash = 3
        TotalSalesPymByDeposit = 4
        TotalSalesPymByCard = 5
        CNRecordbyHdr = 6
        CNRecordbyDtl = 7
        CNPayment = 8
        TotalDepositReceive = 9
        TotalDpstRecPymByCash = 10
        TotalDpstRecPymByCard = 11
        TotalDepositRefund = 12
        TotalDpstRefByCash = 13
        TotalDpstRefByCard = 14
    End Enum
    ''' <summary>
    ''' Nine named sections numbered 0 to 8, covering branch info, sales, purchases, credit notes
    ''' and their knock-off details.
    ''' </summary>
    Private Enum enumDsInv
        BranchInfo = 0
        SalesByHdr = 1
        SalesByDtl = 2
        KnockOffDtl = 3
        PurchaseByHdr = 4
        PurchaseByDtl = 5
        CNByHdr = 6
        CNByDtl = 7
        CNKnockOffDtl = 8
    End Enum
    ''' <summary>
    ''' Three form modes, with 0 meaning none.
    ''' </summary>
    Public Enum enumFormType
        Non = 0
        AutoCount = 1
        SQLAccount = 2
    End Enum

End Class
