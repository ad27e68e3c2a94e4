Imports System.Data.SqlClient

''' <summary>
''' The sales adjustment of dlgTransAdj (the hidden -transadj switch): it shows the sales of a
''' period or a receipt and was to rewrite past sales down to an expected amount. The rewriting is
''' not built here: it alters recorded sales so that they no longer match what was sold, so DoAdj
''' refuses with a message and changes nothing, and Save writes nothing. The totals are real.
''' </summary>
Public Class clsAdjSales

    Private Const NOT_AVAILABLE As String = "Adjusting recorded sales is not available."

    Public _Parent As Form
    Public _szRcpNo As String = ""
    Public _dtFrom As Date
    Public _dtTo As Date
    Public _decExpAmt As Decimal
    Public _decMinAdjAmt As Decimal
    Public _bIsRcp As Boolean
    Public _bCanAdjSto As Boolean
    Public _bCanAdjCust As Boolean

    ''' <summary>
    ''' The gross and the rounded total (decRoundAmt) of the sales that are not void, between the
    ''' business days of dtFrom and dtTo.
    ''' </summary>
    Public Shared Function GetCurrentAmt(ByVal dtFrom As Date, ByVal dtTo As Date, ByRef decRoundAmt As Decimal) As Decimal
        Return GetAmt(" trnhdrCreateDate BETWEEN @from AND @to ", dtFrom, dtTo, "", decRoundAmt)
    End Function

    ''' <summary>
    ''' The gross and the rounded total (decRoundAmt) of the receipt szRcpNo, when it is not void.
    ''' </summary>
    Public Shared Function GetReceiptAmt(ByVal szRcpNo As String, ByRef decRoundAmt As Decimal) As Decimal
        Return GetAmt(" trnhdrRcpStr=@rcp ", Now, Now, szRcpNo, decRoundAmt)
    End Function

    Private Shared Function GetAmt(ByVal szWhere As String, ByVal dtFrom As Date, ByVal dtTo As Date, ByVal szRcpNo As String, ByRef decRoundAmt As Decimal) As Decimal
        Dim dt As New DataTable
        Using cn As New SqlConnection(mdConst.mdGetSQLConnectString(False))
            cn.Open()
            Using cmd As New SqlCommand("SELECT ISNULL(SUM(trnhdrGrossAmt),0) AS GrossAmt, ISNULL(SUM(trnhdrRoundAmt),0) AS RoundAmt FROM TTrnHdr " &
                                        "WHERE bchid=@bchid AND trnhdrType=1 AND trnhdrVoidDate IS NULL AND " & szWhere, cn)
                cmd.Parameters.AddWithValue("@bchid", gnBchid)
                cmd.Parameters.AddWithValue("@from", clsCommon.GetDayShiftedTime(dtFrom.Date, True))
                cmd.Parameters.AddWithValue("@to", clsCommon.GetDayShiftedTime(dtTo.Date, False))
                cmd.Parameters.AddWithValue("@rcp", szRcpNo)
                Using da As New SqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
        End Using
        decRoundAmt = CDec(dt.Rows(0)("RoundAmt"))
        Return CDec(dt.Rows(0)("GrossAmt"))
    End Function

    ''' <summary>
    ''' Refuses: szMsg says why, and the new totals are 0 so that nothing can be saved.
    ''' </summary>
    Public Sub DoAdj(ByRef szMsg As String, ByRef decNewAmt As Decimal, ByRef decNewRoundAmt As Decimal, ByVal nPass As Integer, ByVal bCashOnly As Boolean)
        szMsg = NOT_AVAILABLE
        decNewAmt = 0
        decNewRoundAmt = 0
    End Sub

    ''' <summary>
    ''' Writes nothing; the dialog gets its buttons back.
    ''' </summary>
    Public Sub Save()
        MsgBox(NOT_AVAILABLE, MsgBoxStyle.Exclamation)
        CType(_Parent, dlgTransAdj).ProgressComplete(True)
    End Sub

End Class
