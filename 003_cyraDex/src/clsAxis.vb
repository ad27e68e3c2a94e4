Imports System.Data.SqlClient

''' <summary>
''' The closing reports of the eyewear edition, printed as text on the receipt printer: a cashier
''' closing or end-of-day report of one batch (from the shift report script of clsPrintPOS), and the
''' daily sales of a branch over a range of days.
''' </summary>
Public Class clsAxis

    Private Const WIDTH As Integer = 40

    ''' <summary>
    ''' Prints the closing report of cashier batch nBatch of branch nBchid, or with bEOD the
    ''' end-of-day report that ends with that batch: the cash movements, the takings by payment
    ''' type, the cash total and the items sold.
    ''' </summary>
    Public Sub PrintEODReport(ByVal fParent As Form, ByVal nBatch As Integer, ByVal nBchid As Integer, ByVal bEOD As Boolean)
        clsPrintShare.PrintLines(fParent, GetEODReport(nBatch, nBchid, bEOD), "", False)
    End Sub

    ''' <summary>The lines of the report that PrintEODReport prints.</summary>
    Public Function GetEODReport(ByVal nBatch As Integer, ByVal nBchid As Integer, ByVal bEOD As Boolean) As List(Of String)
        ' A cashier report is for the machine whose batch it is; an end-of-day report starts with
        ' the batch after the previous end of day.
        Dim szMachine As String = clsCommon.GetCashierMachineName("")
        Dim nBatchFrom As Integer = nBatch
        If bEOD Then
            nBatchFrom = CInt(mdSQLScalarParam("SELECT ISNULL(MAX(chrtrnBatch),0)+1 FROM TChrTrn WHERE chrtrnType=6 AND chrtrnBatch<@batch AND bchid=@bchid", "@batch", nBatch, "@bchid", nBchid))
        Else
            Dim obj As Object = mdSQLScalarParam("SELECT TOP 1 MachineName FROM VChrTrn WHERE chrtrnBatch=@batch AND bchid=@bchid AND chrtrnType IN (1,2)", "@batch", nBatch, "@bchid", nBchid)
            If obj IsNot Nothing AndAlso obj IsNot DBNull.Value Then szMachine = CStr(obj)
        End If

        ' {4} and {5} limit the script to the transactions of the batches (the script works out
        ' @trhhdridStart and @trhhdridEnd from them); {4}, which the sales read, leaves out voided receipts.
        Dim szRange As String = " bchid=" & nBchid & " AND trnhdrid>@trhhdridStart AND trnhdrid<=@trhhdridEnd AND trnhdrVoidDate IS NULL "
        Dim szRangeTh As String = " th.bchid=" & nBchid & " AND th.trnhdrid>@trhhdridStart AND th.trnhdrid<=@trhhdridEnd "
        Dim ds As DataSet = clsPrintPOS.GetReportData(1, nBatch, Environment.MachineName, "NULL", "NULL", szRange, szRangeTh,
                                                      "", szMachine, "", "", nBatchFrom, If(bEOD, 1, 0))

        Dim lst As New List(Of String)
        AddHeader(lst, ds.Tables(0), If(bEOD, "END OF DAY REPORT", "CLOSING REPORT"))
        lst.Add("Batch   : " & If(bEOD, nBatchFrom & " - " & nBatch, CStr(nBatch)))
        If Not bEOD Then lst.Add("Cashier : " & szMachine)
        lst.Add(New String("-"c, WIDTH))
        For Each dr As DataRow In ds.Tables(2).Rows
            lst.Add(Cols(CStr(dr("chrtrnUserName")) & " " & ChrTypeName(CInt(dr("chrtrnType"))), Amt(Math.Abs(CDec(dr("chrtrnAmount"))))))
        Next
        lst.Add(New String("-"c, WIDTH))
        lst.Add("SALES BY PAYMENT")
        For Each dr As DataRow In ds.Tables(7).Rows
            lst.Add(Cols(CStr(dr("pymtypeName")) & " (" & CStr(dr("Qty")) & ")", Amt(dr("Amount"))))
        Next
        lst.Add(Cols("Cash Total", Amt(ds.Tables(8).Rows(0)("TotalAmount"))))
        lst.Add(New String("-"c, WIDTH))
        lst.Add("ITEMS SOLD")
        For Each dr As DataRow In ds.Tables(10).Rows
            lst.Add(Cols(CStr(dr("Item")) & " x" & CDec(dr("Qty")).ToString("0.##"), Amt(dr("Amount"))))
        Next
        AddFooter(lst)
        Return lst
    End Function

    ''' <summary>
    ''' Prints the sales of branch nBchid from the business day of dtFrom to that of dtTo: the
    ''' takings by payment type, their total and the items sold.
    ''' </summary>
    Public Sub PrintDailyReportHQ(ByVal fParent As Form, ByVal dtFrom As Date, ByVal dtTo As Date, ByVal nBchid As Integer)
        PrintDaily(fParent, dtFrom, dtTo, nBchid, False)
    End Sub

    ''' <summary>
    ''' Prints today's sales of this branch, or shows them in a preview with bPreview.
    ''' </summary>
    Public Sub PrintDailyReport(ByVal fParent As Form, ByVal bPreview As Boolean)
        PrintDaily(fParent, Today, Today, gnBchid, bPreview)
    End Sub

    Private Sub PrintDaily(ByVal fParent As Form, ByVal dtFrom As Date, ByVal dtTo As Date, ByVal nBchid As Integer, ByVal bPreview As Boolean)
        Dim ds As New DataSet
        Using cn As New SqlConnection(mdConst.mdGetSQLConnectString(False))
            cn.Open()
            Dim szSQL As String =
                " SELECT TOP 1 * FROM TCompany; " &
                " SELECT pymtypeName, SUM(trnpymAmt) AS Amount, COUNT(*) AS Qty FROM VTrnPym WHERE bchid=@bchid AND trnhdrVoidDate IS NULL AND trnknkoffid IS NULL " &
                "   AND trnhdrCreateDate BETWEEN @from AND @to GROUP BY pymtypeName ORDER BY pymtypeName; " &
                " SELECT Desp1 AS Item, SUM(trndtlQty) AS Qty, SUM(trndtlRcpLineAmt) AS Amount FROM VTrnDtl WHERE bchid=@bchid AND trnhdrVoidDate IS NULL " &
                "   AND trnhdrid IN (SELECT trnhdrid FROM TTrnHdr WHERE bchid=@bchid AND trnhdrCreateDate BETWEEN @from AND @to) GROUP BY Desp1 ORDER BY Desp1; "
            Using cmd As New SqlCommand(szSQL, cn)
                cmd.Parameters.AddWithValue("@bchid", nBchid)
                cmd.Parameters.AddWithValue("@from", clsCommon.GetDayShiftedTime(dtFrom.Date, True))
                cmd.Parameters.AddWithValue("@to", clsCommon.GetDayShiftedTime(dtTo.Date, False))
                Using da As New SqlDataAdapter(cmd)
                    da.Fill(ds)
                End Using
            End Using
        End Using

        Dim lst As New List(Of String)
        AddHeader(lst, ds.Tables(0), "DAILY SALES REPORT")
        lst.Add("Date    : " & dtFrom.ToString("dd/MM/yyyy") & If(dtTo.Date <> dtFrom.Date, " - " & dtTo.ToString("dd/MM/yyyy"), ""))
        lst.Add(New String("-"c, WIDTH))
        lst.Add("SALES BY PAYMENT")
        Dim decTotal As Decimal = 0
        For Each dr As DataRow In ds.Tables(1).Rows
            lst.Add(Cols(CStr(dr("pymtypeName")) & " (" & CStr(dr("Qty")) & ")", Amt(dr("Amount"))))
            decTotal += CDec(dr("Amount"))
        Next
        lst.Add(Cols("TOTAL", decTotal.ToString("#,##0.00")))
        lst.Add(New String("-"c, WIDTH))
        lst.Add("ITEMS SOLD")
        For Each dr As DataRow In ds.Tables(2).Rows
            lst.Add(Cols(CStr(dr("Item")) & " x" & CDec(dr("Qty")).ToString("0.##"), Amt(dr("Amount"))))
        Next
        AddFooter(lst)
        clsPrintShare.PrintLines(fParent, lst, "", bPreview)
    End Sub

    Private Shared Sub AddHeader(ByVal lst As List(Of String), ByVal dtCompany As DataTable, ByVal szTitle As String)
        If dtCompany.Rows.Count > 0 AndAlso dtCompany.Rows(0)("cmpActComName") IsNot DBNull.Value Then lst.Add(Center(CStr(dtCompany.Rows(0)("cmpActComName"))))
        lst.Add(Center(szTitle))
        lst.Add(New String("-"c, WIDTH))
    End Sub

    Private Shared Sub AddFooter(ByVal lst As List(Of String))
        lst.Add(New String("-"c, WIDTH))
        lst.Add("Printed by " & glUsrName & " " & Now.ToString(gszDateTimeShortFormat))
    End Sub

    Private Shared Function ChrTypeName(ByVal nType As Integer) As String
        Select Case nType
            Case enumChrType.TypeOpen : Return "Open"
            Case enumChrType.TypeClose, enumChrType.TypePendingClose : Return "Close"
            Case enumChrType.TypeExpenses : Return "Expenses"
            Case enumChrType.TypeBankIn : Return "Bank In"
            Case enumChrType.TypeAdditionalCash : Return "Add Cash"
            Case 6 : Return "End Of Day"
        End Select
        Return ""
    End Function

    Private Shared Function Amt(ByVal obj As Object) As String
        If obj Is Nothing OrElse obj Is DBNull.Value Then Return "0.00"
        Return CDec(obj).ToString("#,##0.00")
    End Function

    Private Shared Function Center(ByVal sz As String) As String
        If sz.Length >= WIDTH Then Return sz
        Return New String(" "c, (WIDTH - sz.Length) \ 2) & sz
    End Function

    Private Shared Function Cols(ByVal szLeft As String, ByVal szRight As String) As String
        Return szLeft & New String(" "c, Math.Max(1, WIDTH - szLeft.Length - szRight.Length)) & szRight
    End Function

End Class
