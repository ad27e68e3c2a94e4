Imports System.Net
Imports Newtonsoft.Json.Linq

Partial Public Class dlgC2B_IBPay
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the pay worker: asks the C2B pay service to have the customer (_szTelNo) approve
    ''' paying _decTotalAmt by IB Pay (_nType 0) or by _nCustRedeemPoint points (_nType 1), then
    ''' polls the request every 2 seconds until it is approved, rejected, cancelled here or has
    ''' waited 3 minutes. Any failure sets _bError (through ShowErrMsg), which keeps the dialog
    ''' open. The service address is C2B_API_URL1, or the registry value C2BApiUrl when set.
    ''' </summary>
    Private Sub DoPay()
        Dim szUrl As String = mdRegistry.mdRegGetLocalMachineString("C2BApiUrl", C2B_API_URL1).TrimEnd("/"c)
        _bError = False
        _nRetry = 0
        Try
            Dim jReq As New JObject From {
                {"BranchId", _nBchid}, {"BranchName", _szBchName}, {"PhoneNo", _szTelNo}, {"CustomerName", _szCstName},
                {"Type", _nType}, {"Amount", _decTotalAmt}, {"Points", _nCustRedeemPoint}, {"Cashier", glUsrName}}
            AddMsg_CallBack("Sending request to " & _szTelNo & " ...")
            Dim jRes As JObject = PostJson(szUrl & "/IBPay/Request", jReq)
            _nIbPayReqID = CInt(mdUtil.mdVal(jRes.Value(Of String)("RequestId")))
            If _nIbPayReqID <= 0 Then
                ShowErrMsg(If(jRes.Value(Of String)("Message"), "Request refused."))
                Exit Sub
            End If

            AddMsg_CallBack("Waiting for customer approval ...")
            Do
                If IsCancel() Then
                    PostJson(szUrl & "/IBPay/Cancel", New JObject From {{"RequestId", _nIbPayReqID}})
                    _bError = True
                    Exit Sub
                End If
                Threading.Thread.Sleep(2000)
                _nRetry += 1
                jRes = PostJson(szUrl & "/IBPay/Status", New JObject From {{"RequestId", _nIbPayReqID}})
                Dim szStatus As String = If(jRes.Value(Of String)("Status"), "").ToLower
                If szStatus = "approved" Then
                    AddMsg_CallBack("Approved")
                    clsCommon.LogException("dlgC2B_IBPay.DoPay : approved, request " & _nIbPayReqID, Nothing, "")
                    Exit Sub
                ElseIf szStatus = "rejected" OrElse szStatus = "cancelled" OrElse szStatus = "failed" Then
                    ShowErrMsg(If(jRes.Value(Of String)("Message"), "Payment " & szStatus & "."))
                    Exit Sub
                End If
            Loop While _nRetry < 90
            PostJson(szUrl & "/IBPay/Cancel", New JObject From {{"RequestId", _nIbPayReqID}})
            ShowErrMsg("No reply from customer. Please retry.")
        Catch ex As Exception
            clsCommon.LogException("dlgC2B_IBPay.DoPay.Error : ", ex, "")
            ShowErrMsg(ex.Message)
        End Try
    End Sub

    Private Shared Function PostJson(ByVal szUrl As String, ByVal jBody As JObject) As JObject
        Using wc As New WebClient
            wc.Headers(HttpRequestHeader.ContentType) = "application/json"
            wc.Encoding = System.Text.Encoding.UTF8
            Dim szRes As String = wc.UploadString(szUrl, "POST", jBody.ToString(Newtonsoft.Json.Formatting.None))
            If szRes.Trim = "" Then Return New JObject
            Return JObject.Parse(szRes)
        End Using
    End Function
End Class
