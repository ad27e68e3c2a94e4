''' <summary>
''' Gives members points for their spending: for each day of the range, every member's sales of
''' that day (cash receipts and invoices, not voided) earn one point per "daily amount" set in
''' the advanced settings. Each member and day is given once; the points are booked as a sales
''' adjustment with the day in the remarks. _bIsAutoRun (-autogencustpoint) gives yesterday's
''' points at once and closes.
''' </summary>
Public Class dlgCustPoint_GivePoint

    Public _bIsAutoRun As Boolean = False

    Private Const _szRemarkPrefix As String = "AutoGen "

    Private Sub dlgCustPoint_GivePoint_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Generate Member Point"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgCustPoint_GivePoint))
        dpFrom.Value = Today.AddDays(-1)
        dpTo.Value = Today.AddDays(-1)
        lbMsg.Text = ""
    End Sub

    Private Sub dlgCustPoint_GivePoint_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If _bIsAutoRun Then
            Dim szMsg As String = ""
            If Not GivePoint(Today.AddDays(-1), Today.AddDays(-1), szMsg) Then
                clsCommon.LogException("dlgCustPoint_GivePoint.AutoRun : " & szMsg, Nothing, "")
            End If
            Me.Close()
        End If
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If dpFrom.Value.Date > dpTo.Value.Date OrElse dpTo.Value.Date >= Today Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "InvalidDate", "Invalid date. Only days before today can be given."), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim szMsg As String = ""
        mdUtil.mdWait(True)
        Dim bOK As Boolean = GivePoint(dpFrom.Value.Date, dpTo.Value.Date, szMsg)
        mdUtil.mdWait(False)
        lbMsg.Text = szMsg
        MsgBox(szMsg, If(bOK, MsgBoxStyle.Information, MsgBoxStyle.Exclamation))
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The member tables are read where clsCustPoint keeps them (the cloud for member sync and for
    ''' branches other than HQ).
    ''' </summary>
    Private Shared Sub FillPointData(ByVal szSQL As String, ByVal dt As DataTable, ByVal ParamArray aParam() As Object)
        If mdConst.mdUseSyncMember() OrElse (gnBchid = 0 AndAlso gszSyncMchtCode <> "") OrElse (gnBchid <> 0 AndAlso gnBchid <> 9999) Then
            mdSQLFillParamByConn(mdGetCloudSvrSQLConnectString(), szSQL, dt, aParam)
        Else
            mdSQLFillParam(szSQL, dt, aParam)
        End If
    End Sub

    Private Shared Function GivePoint(ByVal dtFrom As Date, ByVal dtTo As Date, ByRef szMsg As String) As Boolean
        Dim dt As New DataTable
        mdSQLFillParam(" SELECT comMoney FROM TCommon WHERE comid=@comid AND bchid=@bchid", dt, "@comid", CInt(enumTCommon.DailyAmountGiveForAutoGenCustPoint), "@bchid", gnBchid)
        Dim decAmtPerPoint As Decimal = 0
        If dt.Rows.Count > 0 Then decAmtPerPoint = CDec(mdUtil.mdVal(dt.Rows(0)(0)))
        If decAmtPerPoint <= 0 Then
            szMsg = "Daily amount for member point is not set."
            Return False
        End If

        Dim nCount As Integer = 0
        Dim nPointTotal As Integer = 0
        Dim dtDay As Date = dtFrom
        While dtDay <= dtTo
            Dim szRemarks As String = _szRemarkPrefix & Format(dtDay, "yyyyMMdd")

            Dim dtSales As New DataTable
            mdSQLFillParam(" SELECT cstid, SUM(trnhdrRoundAmt) as Amt FROM TTrnHdr " &
                           " WHERE cstid>1 AND trnhdrVoidDate IS NULL AND bchid=@bchid" &
                           " AND trnhdrType IN (@cash,@invcash)" &
                           " AND trnhdrCreateDate BETWEEN @from AND @to" &
                           " GROUP BY cstid ", dtSales, "@bchid", gnBchid, "@cash", CInt(enumTrnType.CashReceipt), "@invcash", CInt(enumTrnType.InvoiceCash),
                           "@from", clsCommon.GetDayShiftedTime(dtDay, True), "@to", clsCommon.GetDayShiftedTime(dtDay, False))

            Dim dtDone As New DataTable
            FillPointData(" SELECT DISTINCT cstid FROM TCstPoint WHERE cstpointType=@type AND cstpointRemarks=@remarks AND bchid=@bchid", dtDone,
                          "@type", CInt(enumCustPointTransType.SalesAdj), "@remarks", szRemarks, "@bchid", gnBchid)

            For Each dr As DataRow In dtSales.Rows
                Dim nCstid As Integer = CInt(dr("cstid"))
                If dtDone.Select("cstid=" & nCstid).Length > 0 Then Continue For
                Dim nPoint As Integer = CInt(Math.Floor(CDec(mdUtil.mdVal(dr("Amt"))) / decAmtPerPoint))
                If nPoint <= 0 Then Continue For

                Dim nCstpymid As Integer = 0
                Dim decBalance As Decimal = 0
                Dim nBchid As Integer = gnBchid
                If clsCustPoint.InsertCstPoint(nCstid, nPoint, 0, enumCustPointTransType.SalesAdj, nCstpymid, decBalance, nBchid, szRemarks) Then
                    nCount += 1
                    nPointTotal += nPoint
                Else
                    szMsg = "Give point failed: customer " & nCstid & ", " & szRemarks
                    Return False
                End If
            Next
            dtDay = dtDay.AddDays(1)
        End While

        szMsg = String.Format("{0} member(s), {1} point(s) given.", nCount, nPointTotal)
        Return True
    End Function

End Class
