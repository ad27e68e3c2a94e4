Imports System.Data.SqlClient
Imports System.Net.Http
Imports System.Security.Cryptography
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' DuitNow QR payments through the Fiuu payment gateway. The merchant's gateway details are the
''' TCommon FiuuQRPayment setting of this branch ("application code|secret key|store id|terminal
''' id", as dlgAdvSetting saves them); the gateway's address is the machine setting "FiuuQRURL"
''' (registry). Each request is JSON with a signature: the upper-case hex HMAC-SHA256, keyed with the
''' secret key, of the request's values joined in order.
''' </summary>
Public Class clsFiuuQR

    Public Class ResponsePreCreate
        Public ImageUrl As String
        Public referenceId As String
    End Class

    ''' <summary>
    ''' statusCode 0 = paid, 99 = the code timed out; anything else is not paid yet.
    ''' </summary>
    Public Class ResponseInquiry
        Public statusCode As Integer
        Public referenceId As String
        Public molTransactionId As String
        Public extraInfo As String
    End Class

    Private Shared ReadOnly _http As New HttpClient()

    Private Shared Function GetSetting() As String()
        Dim szSetting As String = ""
        Using cn As New SqlConnection(mdConst.mdGetSQLConnectString(False))
            cn.Open()
            Using cmd As New SqlCommand("SELECT comString FROM TCommon WHERE comid=@comid AND bchid=@bchid", cn)
                cmd.Parameters.AddWithValue("@comid", CInt(enumTCommon.FiuuQRPayment))
                cmd.Parameters.AddWithValue("@bchid", gnBchid)
                Dim obj As Object = cmd.ExecuteScalar()
                If obj IsNot Nothing AndAlso obj IsNot DBNull.Value Then szSetting = CStr(obj)
            End Using
        End Using
        Dim arr() As String = szSetting.Split("|"c)
        If arr.Length < 4 Then Throw New InvalidOperationException("Fiuu QR payment is not set up.")
        Return arr
    End Function

    Private Shared Function Sign(ByVal szSecret As String, ParamArray values() As String) As String
        Using hmac As New HMACSHA256(Encoding.UTF8.GetBytes(szSecret))
            Return BitConverter.ToString(hmac.ComputeHash(Encoding.UTF8.GetBytes(String.Concat(values)))).Replace("-", "")
        End Using
    End Function

    Private Shared Async Function PostAsync(ByVal szPath As String, ByVal body As JObject) As Task(Of String)
        Dim szUrl As String = mdRegistry.mdRegGetLocalMachineString("FiuuQRURL", "http://127.0.0.1:8083/fiuu").TrimEnd("/"c) & szPath
        Using content As New StringContent(body.ToString(Formatting.None), Encoding.UTF8, "application/json")
            Using resp As HttpResponseMessage = Await _http.PostAsync(szUrl, content)
                resp.EnsureSuccessStatusCode()
                Return Await resp.Content.ReadAsStringAsync()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Asks the gateway for a QR code that pays szAmount (two decimals) in szCurrency for the sale
    ''' szReferenceId, valid for szValidHours hours.
    ''' </summary>
    Public Shared Async Function PreCreate(ByVal szReferenceId As String, ByVal szAmount As String, ByVal szCurrency As String, ByVal szValidHours As String) As Task(Of ResponsePreCreate)
        Dim arr() As String = GetSetting()
        Dim body As New JObject From {
            {"applicationCode", arr(0)}, {"storeId", arr(2)}, {"terminalId", arr(3)},
            {"referenceId", szReferenceId}, {"amount", szAmount}, {"currency", szCurrency}, {"validity", szValidHours}}
        body.Add("signature", Sign(arr(1), arr(0), arr(2), arr(3), szReferenceId, szAmount, szCurrency, szValidHours))
        Dim szResp As String = Await PostAsync("/PreCreate", body)
        Return JsonConvert.DeserializeObject(Of ResponsePreCreate)(szResp)
    End Function

    ''' <summary>
    ''' Asks the gateway whether the QR code of szReferenceId has been paid.
    ''' </summary>
    Public Shared Async Function Inquiry(ByVal szReferenceId As String) As Task(Of ResponseInquiry)
        Dim arr() As String = GetSetting()
        Dim body As New JObject From {{"applicationCode", arr(0)}, {"referenceId", szReferenceId}}
        body.Add("signature", Sign(arr(1), arr(0), szReferenceId))
        Dim szResp As String = Await PostAsync("/Inquiry", body)
        Return JsonConvert.DeserializeObject(Of ResponseInquiry)(szResp)
    End Function

End Class
