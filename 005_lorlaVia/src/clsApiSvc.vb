' Wraps calls to a JSON web API. Each shared method builds a JObject request body and posts it
' through GetJsonResponse to a path under mdConst.mdGetEOrderURL(). It then sorts the reply by
' whether its text looks like a JSON array, a JSON object or anything else, turns the accepted
' shape into a DataSet, DataTable, flag or token, and throws on the rest. The three instance
' methods DoOrderList, DoImageList and DoItemList run one of those calls on a BackgroundWorker
' while a modal loading dialog is shown, hand the result back through _objRet, and report failures
' to the dialog as a message string. UpdateImage and UpdateMchtImage post through
' clsHttpFileUpload.Upload instead and read the raw response text. HasNewOrder writes a flag row
' in the TCommon table and PendingOrderStatus reads it.
Imports System.IO
Imports System.Net
Imports System.ComponentModel
Imports System.Threading
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' An instance serves one background call at a time, because the worker, dialog, event, token and
''' error text are single fields shared by all three Do methods.
''' </summary>
Public Class clsApiSvc
    ''' <summary>
    ''' Holds the last background result: a DataSet from GetOrderList or GetItemList, a DataTable
    ''' from GetImageList, or Nothing when the call failed. A cancelled order-list call leaves it at
    ''' its previous value.
    ''' </summary>
    Public _objRet As Object
    ''' <summary>
    ''' Created once with the instance and shown modally by every Do call. The completion handler
    ''' either closes it or passes it the error text through RunComplete.
    ''' </summary>
    Private _dlgLoading As New dlgEOrder_Loading
    ''' <summary>
    ''' Starts unsignalled. DoWork sets it in its Finally block, and the AutoResetEvent returns to
    ''' unsignalled as soon as WaitOne in a Do method is released, so it is ready for the next call.
    ''' </summary>
    Private doneEvent As New System.Threading.AutoResetEvent(False)
    ''' <summary>
    ''' Empty means success. DoWork clears it at the start of each run and stores the exception
    ''' message on failure, and the completion handler reads it to choose between e.Result and
    ''' Nothing.
    ''' </summary>
    Private _szError As String = ""
    ''' <summary>
    ''' Only DoOrderList stores a caller token here. The other Do methods set
    ''' CancellationToken.None, whose IsCancellationRequested is always False.
    ''' </summary>
    Private _CancellationToken As CancellationToken
    ''' <summary>
    ''' One worker is reused by every Do call, so starting a second call while it is still busy
    ''' makes RunWorkerAsync throw InvalidOperationException.
    ''' </summary>
    Friend WithEvents bgwkSvc As New System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Runs GetOrderList on the worker and blocks the caller until it ends; the result is read from
    ''' _objRet afterwards. The arguments travel in an anonymous object whose FunctionType string
    ''' selects the branch in DoWork, so its property names must match what DoWork reads.
    ''' </summary>
    Public Sub DoOrderList(OdrTrnHdrID As Long, TimeFrom As Long, TimeTo As Long, Type As mdConst.enumEOrder_TranHdrSchType, SchdType As mdConst.enumEOrder_SchdType, CancellationToken As CancellationToken)
        _CancellationToken = CancellationToken
        bgwkSvc.RunWorkerAsync(New With {.FunctionType = "GetOrderList", .OdrTrnHdrID = OdrTrnHdrID _
                                                          , .TimeFrom = TimeFrom _
                                                          , .TimeTo = TimeTo _
                                                          , .Type = Type _
                                                          , .SchdType = SchdType})
        ' ShowDialog runs a modal message loop on the calling thread while the worker runs.
        ' WaitOne comes after it so the dialog is on screen before anything blocks that thread.
        _dlgLoading.ShowDialog()
        ' Returns once DoWork's Finally has set the event, which happens on both success and
        ' failure.
        doneEvent.WaitOne()
    End Sub
    ''' <summary>
    ''' Same start, dialog and wait sequence as DoOrderList, but for GetImageList and without
    ''' cancellation; the DataTable lands in _objRet.
    ''' </summary>
    Public Sub DoImageList(szChatAccHdrToken As String)
        _CancellationToken = CancellationToken.None
        bgwkSvc.RunWorkerAsync(New With {.FunctionType = "GetImageList", .ChatAccHdrToken = szChatAccHdrToken})
        _dlgLoading.ShowDialog()
        doneEvent.WaitOne()
    End Sub
    ''' <summary>
    ''' Same sequence for GetItemList. The merchant code is not passed in here; DoWork reads it from
    ''' mdConst.gszEOderMchtCode.
    ''' </summary>
    Public Sub DoItemList(nType As Integer)
        _CancellationToken = CancellationToken.None
        bgwkSvc.RunWorkerAsync(New With {.FunctionType = "GetItemList", .Type = nType})
        _dlgLoading.ShowDialog()
        doneEvent.WaitOne()
    End Sub


    ''' <summary>
    ''' Runs on the worker thread. e.Argument is declared Object, so the property reads below are
    ''' late-bound and resolve against the anonymous type built by the Do method. A FunctionType
    ''' that matches no Case leaves e.Result as Nothing without any error.
    ''' </summary>
    Private Sub bgwkSvc_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwkSvc.DoWork
        Dim frm As Object = e.Argument
        _szError = ""
        Try
            Select Case frm.FunctionType
                Case "GetOrderList"
                    e.Result = GetOrderList(frm.OdrTrnHdrID, frm.TimeFrom, frm.TimeTo, frm.Type, frm.SchdType)
                Case "GetImageList"
                    e.Result = GetImageList(frm.ChatAccHdrToken)
                Case "GetItemList"
                    e.Result = GetItemList(mdConst.gszEOderMchtCode, frm.Type)
            End Select
        Catch ex As Exception
            ' Only the message is kept. Because the exception is caught here, RunWorkerCompleted
            ' sees e.Error as Nothing and relies on this string instead.
            _szError = ex.Message
        Finally
            ' Set in Finally so the waiting Do method is released even when the API call throws.
            doneEvent.Set()
        End Try
    End Sub

    ''' <summary>
    ''' Runs after DoWork has returned. A cancelled token closes the dialog and exits without
    ''' touching _objRet. Otherwise the result, or Nothing, is stored first, so _objRet is already
    ''' set when RunComplete receives the error text.
    ''' </summary>
    Private Sub bgwkSvc_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwkSvc.RunWorkerCompleted
        If _CancellationToken.IsCancellationRequested = True Then
            Me._dlgLoading.Close()
            Exit Sub
        End If
        If _szError = "" Then
            _objRet = e.Result
        Else
            _objRet = Nothing
        End If
        Me._dlgLoading.RunComplete(_szError)
    End Sub
    ''' <summary>
    ''' Posts objData as UTF-8 JSON with WebRequest and returns the reply parsed by
    ''' JsonConvert.DeserializeObject. Each phase (serialising, writing the body, waiting for the
    ''' response, opening the stream, reading, parsing) is timed and written through
    ''' clsCommon.LogException with no exception, followed by a total measured from DtTimeTickS. On
    ''' any failure it logs the exception and returns ex.Message as a String instead of throwing, so
    ''' a caller must tell success from failure by the type or text of the result.
    ''' </summary>
    Public Shared Function GetJsonResponse_WebReq(ByVal szUrl As String, objData As Object) As Object
        Dim DtTimeTickS As Date = Now
        Dim DtTimeTickLast As Date = Now
        Dim response As WebResponse = Nothing
        Try

            Dim request As WebRequest = WebRequest.Create(szUrl)
            request.Method = "POST"
            request.ContentType = "application/json"

            ' Setting Proxy to Nothing sends the request directly rather than through a system
            ' proxy.
            request.Proxy = Nothing
            request.Credentials = CredentialCache.DefaultCredentials

            Dim dsTimePrn As TimeSpan
            Dim StrmReq As Stream
            Dim StrmRes As Stream

            Dim byteArray As Byte() = Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(objData))
            ' ContentLength is the byte count, not the character count, and is set before
            ' GetRequestStream is opened; multibyte UTF-8 characters make the two counts differ.
            request.ContentLength = byteArray.Length
            dsTimePrn = Now - DtTimeTickLast
            clsCommon.LogException(szUrl & " : " & "GetJsonResponse.1.TotalMilliseconds : " & dsTimePrn.TotalMilliseconds, Nothing, "")
            DtTimeTickLast = Now
            StrmReq = request.GetRequestStream()
            StrmReq.Write(byteArray, 0, byteArray.Length)
            StrmReq.Close()
            dsTimePrn = Now - DtTimeTickLast
            clsCommon.LogException(szUrl & " : " & "GetJsonResponse.2.TotalMilliseconds : " & dsTimePrn.TotalMilliseconds, Nothing, "")

            DtTimeTickLast = Now
            ' GetResponse throws WebException for HTTP error statuses as well as for network
            ' failures, so a non-success reply ends up in the Catch branch.
            response = request.GetResponse()
            dsTimePrn = Now - DtTimeTickLast
            clsCommon.LogException(szUrl & " : " & "GetJsonResponse.3.TotalMilliseconds : " & dsTimePrn.TotalMilliseconds, Nothing, "")

            DtTimeTickLast = Now
            StrmRes = response.GetResponseStream()
            dsTimePrn = Now - DtTimeTickLast
            clsCommon.LogException(szUrl & " : " & "GetJsonResponse.4.TotalMilliseconds : " & dsTimePrn.TotalMilliseconds, Nothing, "")

            DtTimeTickLast = Now
            Dim reader As StreamReader = New StreamReader(StrmRes)
            Dim resBody As String = reader.ReadToEnd()
            dsTimePrn = Now - DtTimeTickLast
            clsCommon.LogException(szUrl & " : " & "GetJsonResponse.5.TotalMilliseconds : " & dsTimePrn.TotalMilliseconds, Nothing, "")

            DtTimeTickLast = Now
            ' The reader, stream and response are closed before parsing, so the connection is
            ' released even if the body turns out not to be valid JSON.
            reader.Close()
            StrmRes.Close()
            response.Close()
            Dim objRet As Object
            objRet = JsonConvert.DeserializeObject(resBody)
            dsTimePrn = Now - DtTimeTickLast
            clsCommon.LogException(szUrl & " : " & "GetJsonResponse.6.TotalMilliseconds : " & dsTimePrn.TotalMilliseconds, Nothing, "")

            DtTimeTickLast = Now
            dsTimePrn = Now - DtTimeTickS
            clsCommon.LogException(szUrl & " : " & "GetJsonResponse.ALL.TotalMilliseconds : " & dsTimePrn.TotalMilliseconds, Nothing, "")
            Return objRet
        Catch ex As Exception
            clsCommon.LogException("clsApiSvc.GetJsonResponse.Error : ", ex, "")
            ' response is non-Nothing only after GetResponse has returned, so failures earlier in
            ' the request leave nothing to close here.
            If response IsNot Nothing Then response.Close()
            Return ex.Message
        End Try


    End Function
    ''' <summary>
    ''' Main transport for every JSON method in the class. It refuses to run when
    ''' clsCommon.CheckForInternetConnection reports False. Otherwise it posts the indented JSON
    ''' body with WebClient.UploadData, decodes the reply as UTF-8 and returns
    ''' JsonConvert.DeserializeObject's result, which for object or array text is a JObject or
    ''' JArray. Unlike GetJsonResponse_WebReq, failures are logged with the URL and body and then
    ''' rethrown, and the WebClient is disposed in Finally on both paths.
    ''' </summary>
    Public Shared Function GetJsonResponse(ByVal Url As String, objBody As Object) As Object
        If clsCommon.CheckForInternetConnection() = False Then
            ' Thrown before the Try block is entered, so this failure is not logged by the Catch
            ' below.
            Throw New Exception("No Internet Connection")
        End If
        Dim DtTimeTickS As Date = Now

        Dim e As New WebClient
        Try

            e.Proxy = Nothing
            ' WebClient adds no JSON content type by itself, so the header is set on each new
            ' client.
            e.Headers.Add("content-type", "application/json")

            Dim byteArray As Byte() = Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(objBody, Formatting.Indented))
            ' UploadData throws WebException for non-success HTTP statuses, so an error reply
            ' never reaches the parse step.
            Dim resBody As Byte() = e.UploadData(Url, "post", byteArray)
            ' A reply that is not valid JSON makes DeserializeObject throw into the Catch. A bare
            ' JSON string or number comes back as a JValue, and callers handle it through its
            ' ToString text.
            Return JsonConvert.DeserializeObject(Encoding.UTF8.GetString(resBody))
        Catch ex As Exception
            ' The log entry holds the request body, without the password fields.
            Dim objLog As Object = objBody
            If TypeOf objBody Is JObject Then
                ' DeepClone confines the removals to the logged copy, leaving the caller's JObject
                ' intact. Bodies that are not a JObject are logged as given.
                Dim jLog As JObject = CType(CType(objBody, JObject).DeepClone(), JObject)
                jLog.Remove("ox")
                jLog.Remove("on")
                jLog.Remove("tz")
                objLog = jLog
            End If
            clsCommon.LogException("clsApiSvc.PostRequest.Error URL=" & Url & ", Body=" & JsonConvert.SerializeObject(objLog, Formatting.Indented) & " : ", ex, "")
            Throw ex
        Finally
            e.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Sends the same request as GetJsonResponse but returns the reply text without JSON parsing,
    ''' so any text the server sends is returned as is. Its error log writes the whole body as
    ''' serialised, with no keys removed.
    ''' </summary>
    Public Shared Function GetJsonResponseStr(ByVal Url As String, objBody As Object) As String
        If clsCommon.CheckForInternetConnection() = False Then
            Throw New Exception("No Internet Connection")
        End If
        Dim DtTimeTickS As Date = Now

        Dim e As New WebClient
        Try

            e.Proxy = Nothing
            e.Headers.Add("content-type", "application/json")

            Dim byteArray As Byte() = Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(objBody, Formatting.Indented))
            Dim resBody As Byte() = e.UploadData(Url, "post", byteArray)
            Return Encoding.UTF8.GetString(resBody)
        Catch ex As Exception
            clsCommon.LogException("clsApiSvc.PostRequest.Error URL=" & Url & ", Body=" & JsonConvert.SerializeObject(objBody, Formatting.Indented) & " : ", ex, "")
            Throw ex
        Finally
            e.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' Asks the API for orders for the given header ID, time window and schedule types, and
    ''' converts an object reply to a DataSet. The re-serialised text goes through Newtonsoft's
    ''' DataSet converter, which reads each property as a table name whose value is an array of
    ''' rows; for example, {"T":[{"a":1},{"a":2}]} becomes one table T with column a and two rows.
    ''' An array reply is accepted but leaves ds as Nothing, and any other text is thrown with the
    ''' method name as a prefix.
    ''' </summary>
    Public Shared Function GetOrderList(OdrTrnHdrID As Long, TimeFrom As Long, TimeTo As Long, Type As mdConst.enumEOrder_TranHdrSchType _
           , Optional SchdType As mdConst.enumEOrder_SchdType = mdConst.enumEOrder_SchdType.Non) As DataSet
        Dim ds As DataSet = Nothing
        Try
            Dim body = New JObject()
            ' The "av", "f" and "kp" entries recur in most request bodies in this class. Where
            ' "kp" appears it carries a merchant code, here the global mdConst.gszEOderMchtCode.
            body.Add("av", "5000")
            body.Add("f", 40000)
            body.Add("kp", mdConst.gszEOderMchtCode)
            body.Add("lf", OdrTrnHdrID)
            body.Add("cr", TimeFrom)
            body.Add("cs", TimeTo)
            ' Enums are sent as their integer values through CInt, so the body holds numbers, not
            ' names.
            body.Add("gm", CInt(Type))
            body.Add("mw", CInt(SchdType))

            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Order/GetOrderList", body)
            ' The shape test works on JToken.ToString(): a JArray prints starting with [ and
            ' ending with ], a JObject with { and }. A JValue string prints its raw text, which is
            ' how a plain-text reply falls through to the Else branch.
            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then

            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
                ds = JsonConvert.DeserializeObject(Of DataSet)(JsonConvert.SerializeObject(objRet))
            Else
                Throw New Exception("clsApiSvc.GetOrderList : " & objRet.ToString)
            End If

        Catch ex As Exception
            Throw ex
        End Try
        Return ds
    End Function


    ''' <summary>
    ''' Sends a reference ID, table number and header ID. An object or array reply counts as success
    ''' with nothing returned, and only text of neither shape raises an exception.
    ''' </summary>
    Public Shared Sub SetHdrRefId(szRefID As String, szTblNo As String, nOdrHdrId As Integer)
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("f", 40000)
            body.Add("kp", mdConst.gszEOderMchtCode)
            body.Add("ma", szRefID)
            body.Add("lz", szTblNo)
            body.Add("iy", nOdrHdrId)

            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Order/SetHdrRefId", body)
            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
            Else
                Throw New Exception("clsApiSvc.SetHdrRefId : " & objRet.ToString)
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Sends the reference ID, the enum value and the current user name from mdConst.glUsrName.
    ''' Only an object reply returns True; an array reply returns False without an exception, so
    ''' callers must check the result as well as catch errors.
    ''' </summary>
    Public Shared Function SetTrnHdrDate(szRefID As String, nType As mdConst.enumEOrder_SetTransDate) As Boolean
        Dim bRet As Boolean = False
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("f", 40000)
            body.Add("kp", mdConst.gszEOderMchtCode)
            body.Add("gm", CInt(nType))
            body.Add("ma", szRefID)
            body.Add("x", mdConst.glUsrName)

            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Order/SetTrnHdrDate", body)
            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
                bRet = True
            Else
                Throw New Exception("clsApiSvc.SetTrnHdrDate : " & objRet.ToString)
            End If

        Catch ex As Exception
            Throw ex
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' Sends a detail ID, passed on as the string given, and the flag as a JSON boolean to an
    ''' /api/Back path. Object and array replies are both accepted silently.
    ''' </summary>
    Public Shared Sub SetDtlLoaded(szDtlID As String, bLoad As Boolean)
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("f", 40000)
            body.Add("kp", mdConst.gszEOderMchtCode)
            body.Add("iy", szDtlID)
            body.Add("ib", bLoad)

            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Back/SetDtlLoaded", body)
            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
            Else
                Throw New Exception("clsApiSvc.SetDtlLoaded : " & objRet.ToString)
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Returns True and fills dtRetVal only when the reply is an array. The DataTable converter
    ''' maps each element to one row, with columns taken from the element properties; for example,
    ''' [{"x":1},{"x":2}] gives two rows with column x. An object reply returns False and leaves
    ''' dtRetVal as the caller passed it.
    ''' </summary>
    Public Shared Function GetTimeSessionList(szEOrderMchtCode As String, lTimeSsnID As Long, szTimeSsnName As String, ByRef dtRetVal As DataTable) As Boolean
        Dim bRet As Boolean = False
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("f", 40000)
            body.Add("kp", szEOrderMchtCode)
            body.Add("la", lTimeSsnID)
            body.Add("lb", szTimeSsnName)


            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Order/GetTimeSessionList", body)
            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
                dtRetVal = JsonConvert.DeserializeObject(Of DataTable)(JsonConvert.SerializeObject(objRet))
                bRet = True
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
            Else
                Throw New Exception("clsApiSvc.GetTimeSessionList : " & objRet.ToString)
            End If

        Catch ex As Exception
            Throw ex
        End Try


        Return bRet
    End Function
    ''' <summary>
    ''' Handles the reply the same way as GetTimeSessionList. The body carries only "av" and "kp",
    ''' and the error message uses the endpoint name GetTmSchdList.
    ''' </summary>
    Public Shared Function GetTimeSchdList(szEOrderMchtCode As String, ByRef dtRetVal As DataTable) As Boolean
        Dim bRet As Boolean = False
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("kp", szEOrderMchtCode)

            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Order/GetTmSchdList", body)
            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
                dtRetVal = JsonConvert.DeserializeObject(Of DataTable)(JsonConvert.SerializeObject(objRet))
                bRet = True
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
            Else
                Throw New Exception("clsApiSvc.GetTmSchdList : " & objRet.ToString)
            End If

        Catch ex As Exception
            Throw ex
        End Try


        Return bRet
    End Function
    ''' <summary>
    ''' Lists table QR codes for the global merchant code. An array reply fills dtRetVal and returns
    ''' True; an object reply returns False.
    ''' </summary>
    Public Shared Function GetTableQRList(ByRef dtRetVal As DataTable) As Boolean
        Dim bRet As Boolean = False
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("kp", mdConst.gszEOderMchtCode)

            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Order/GetTableQRCodeList", body)
            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
                dtRetVal = JsonConvert.DeserializeObject(Of DataTable)(JsonConvert.SerializeObject(objRet))
                bRet = True
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
            Else
                Throw New Exception("clsApiSvc.GetTableQRCodeList : " & objRet.ToString)
            End If

        Catch ex As Exception
            Throw ex
        End Try


        Return bRet
    End Function

    ''' <summary>
    ''' Sends every field of one time session in a single body, with the ID in "la" as given. On an
    ''' array reply the returned rows are placed in dtRetVal and True is returned; an object reply
    ''' returns False.
    ''' </summary>
    Public Shared Function AddEditTimeSsn(lTimeSsnID As Long, szTimeSsnName As String, bCanDineIn As Boolean, lTimeFrom As Long, lTimeTo As Long, bCanTakeAway As Boolean, bCanDelivery As Boolean, bCanScanAndOrder As Boolean, bActive As Boolean, ByRef dtRetVal As DataTable) As Boolean
        Dim bRet As Boolean = False
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("f", 40000)
            body.Add("kp", mdConst.gszEOderMchtCode)

            body.Add("la", lTimeSsnID)
            body.Add("lb", szTimeSsnName)
            body.Add("cr", lTimeFrom)
            body.Add("cs", lTimeTo)
            body.Add("lc", bActive)
            body.Add("mo", bCanDineIn)
            body.Add("mp", bCanTakeAway)
            body.Add("mq", bCanDelivery)
            body.Add("ok", bCanScanAndOrder)

            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Order/AddEditTimeSession", body)
            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
                dtRetVal = JsonConvert.DeserializeObject(Of DataTable)(JsonConvert.SerializeObject(objRet))
                bRet = True
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
            Else
                Throw New Exception("clsApiSvc.AddEditTimeSsn : " & objRet.ToString)
            End If

        Catch ex As Exception
            Throw ex
        End Try


        Return bRet
    End Function
    ''' <summary>
    ''' Wraps the caller's JArray under the ListOfTmSchd key. Success is decided by content, not by
    ''' shape alone: only an object whose "ht" value is exactly the string Record Saved returns
    ''' True, while any other object, and any array, returns False.
    ''' </summary>
    Public Shared Function AddTimeSchd(szEOrderMchtCode As String, aryBody As JArray) As Boolean
        Dim bRet As Boolean = False
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("f", 40000)
            body.Add("kp", szEOrderMchtCode)
            body.Add("ListOfTmSchd", aryBody)


            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Order/AddTimeSchd", body)
            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
                ' The reply is parsed a second time from its text to get a JObject for Value(Of
                ' String). DeserializeObject returns Object, so this assignment is an implicit
                ' narrowing conversion.
                Dim resp As JObject = JsonConvert.DeserializeObject(objRet.ToString)
                Dim sRet As String = resp.Value(Of String)("ht")
                If sRet = "Record Saved" Then
                    bRet = True
                End If
            Else
                Throw New Exception("clsApiSvc.AddTimeSchd : " & objRet.ToString)
            End If

        Catch ex As Exception
            Throw ex
        End Try


        Return bRet
    End Function

    ''' <summary>
    ''' Called both directly and from DoWork. It sends zero for both IDs and an empty string
    ''' alongside the caller's type code, and expects an object reply, which it converts to a
    ''' DataSet. An array reply is an error here, unlike in GetOrderList, where it yields Nothing.
    ''' </summary>
    Public Shared Function GetItemList(szEOrderMchtCode As String, nType As Integer) As DataSet
        Dim ds As DataSet = Nothing
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("f", 40000)
            body.Add("kp", szEOrderMchtCode)
            body.Add("la", 0)
            body.Add("le", 0)
            body.Add("mr", "")
            body.Add("gm", nType)


            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Order/GetItemList", body)
            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
                Throw New Exception("Invalid Format")
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
                ds = JsonConvert.DeserializeObject(Of DataSet)(JsonConvert.SerializeObject(objRet))
            Else
                Throw New Exception("clsApiSvc.GetItemList : " & objRet.ToString)
            End If

        Catch ex As Exception
            Throw ex
        End Try


        Return ds
    End Function
    ''' <summary>
    ''' Looks up one item by the three IDs with "gm" fixed at 1. An object reply becomes a DataSet
    ''' and an array reply throws.
    ''' </summary>
    Public Shared Function GetItemInfo(szEOrderMchtCode As String, lItemID As Long, nMnItmID As Integer, nStoItmID As Integer) As DataSet
        Dim ds As DataSet = Nothing
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("kp", szEOrderMchtCode)
            body.Add("kt", lItemID)
            body.Add("lu", nMnItmID)
            body.Add("lv", nStoItmID)
            body.Add("gm", 1)


            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Order/GetItemInfo", body)
            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
                Throw New Exception("Invalid Format")
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
                ds = JsonConvert.DeserializeObject(Of DataSet)(JsonConvert.SerializeObject(objRet))
            Else
                Throw New Exception("clsApiSvc.GetItemInfo : " & objRet.ToString)
            End If

        Catch ex As Exception
            Throw ex
        End Try


        Return ds
    End Function
    ''' <summary>
    ''' Any object reply counts as success; its content is not inspected. An array reply throws.
    ''' </summary>
    Public Shared Function DeleteItem(szEOrderMchtCode As String, lItemID As Long) As Boolean
        Dim bRet As Boolean = False
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("kp", szEOrderMchtCode)
            body.Add("kt", lItemID)


            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Order/DeleteItem", body)
            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
                Throw New Exception("Invalid Format")
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
                bRet = True
            Else
                Throw New Exception("clsApiSvc.DeleteItem : " & objRet.ToString)
            End If

        Catch ex As Exception
            Throw ex
        End Try


        Return bRet
    End Function
    ''' <summary>
    ''' Keyed by the token in "jx" rather than by a merchant code. Only an array reply is accepted,
    ''' and it becomes a DataTable.
    ''' </summary>
    Public Shared Function GetImageList(szChatAccHdrToken As String) As DataTable
        Dim ary As DataTable = Nothing
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("f", 40000)
            body.Add("jx", szChatAccHdrToken)

            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Common/GetImageList", body)
            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
                ary = JsonConvert.DeserializeObject(Of DataTable)(JsonConvert.SerializeObject(objRet))
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
                Throw New Exception("clsApiSvc.GetImageList : Invalid Format")
            Else
                Throw New Exception("clsApiSvc.GetImageList : " & objRet.ToString)
            End If

        Catch ex As Exception
            Throw ex
        End Try


        Return ary
    End Function

    ''' <summary>
    ''' Sends an item ID with a file ID and returns the array reply as rows in dtRetVal. An object
    ''' reply is treated as an invalid format and thrown.
    ''' </summary>
    Public Shared Function UpdateItemInfo(lItemID As Long, lFileID As Long, ByRef dtRetVal As DataTable) As Boolean
        Dim bRet As Boolean = False
        Try
            Dim body As Newtonsoft.Json.Linq.JObject = New JObject()
            body.Add("av", "5000")
            body.Add("f", 40000)
            body.Add("kp", mdConst.gszEOderMchtCode)

            body.Add("kt", lItemID)
            body.Add("ih", lFileID)

            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Order/UpdateItemInfo", body)
            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
                dtRetVal = JsonConvert.DeserializeObject(Of DataTable)(JsonConvert.SerializeObject(objRet))
                bRet = True
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
                Throw New Exception("clsApiSvc.UpdateItemInfo : Invalid Format")
            Else
                Throw New Exception("clsApiSvc.UpdateItemInfo : " & objRet.ToString)
            End If

        Catch ex As Exception
            Throw ex
        End Try


        Return bRet
    End Function

    ''' <summary>
    ''' Sends the upload specs through clsHttpFileUpload.Upload instead of GetJsonResponse, so there
    ''' is no internet check and no body logging here. The reply is read as plain text and parsed
    ''' straight into a DataTable, so the shape test runs on the raw body; leading whitespace would
    ''' fail both tests and raise the body as the error message.
    ''' </summary>
    Public Shared Function UpdateImage(ByRef usData() As clsHttpFileUpload.UploadSpec, ByRef dtRetVal As DataTable) As Boolean
        Dim bRet As Boolean = False
        Dim wrResponse As HttpWebResponse = Nothing
        Try
            wrResponse = clsHttpFileUpload.Upload(mdConst.mdGetEOrderURL() + "/api/Order/UpdateImage", Nothing, Nothing, usData)
            Dim stream As Stream = wrResponse.GetResponseStream()
            Dim reader As StreamReader = New StreamReader(stream)
            Dim resBody As String = reader.ReadToEnd()
            ' The response, reader and stream are all closed before the body is examined, so a
            ' parse failure below leaves nothing open.
            wrResponse.Close()
            reader.Close()
            stream.Close()
            If resBody.ToString.StartsWith("[") = True AndAlso resBody.ToString.EndsWith("]") = True Then
                dtRetVal = JsonConvert.DeserializeObject(Of DataTable)(resBody)
                bRet = True
            ElseIf resBody.ToString.StartsWith("{") = True AndAlso resBody.ToString.EndsWith("}") = True Then
                Throw New Exception("clsApiSvc.UpdateImage : Invalid Format")
            Else
                Throw New Exception("clsApiSvc.UpdateImage : " & resBody.ToString)
            End If

        Catch ex As Exception
            ' Covers failures while the response was still open, such as an error during reading.
            If wrResponse IsNot Nothing Then wrResponse.Close()
            Throw ex
        End Try


        Return bRet
    End Function
    ''' <summary>
    ''' An array reply becomes the DataTable. Object and other replies both throw with the reply
    ''' text, so the content of a JSON object reply reaches the caller in the message.
    ''' </summary>
    Public Shared Function GetUnNotifyList() As DataTable
        Dim dt As DataTable = Nothing
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("f", 40000)
            body.Add("kp", mdConst.gszEOderMchtCode)
            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Back/GetUnNotifyList", body)
            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
                dt = JsonConvert.DeserializeObject(Of DataTable)(JsonConvert.SerializeObject(objRet))
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
                Throw New Exception("clsApiSvc.GetUnNotifyList : " & objRet.ToString)
            Else
                Throw New Exception("clsApiSvc.GetUnNotifyList : " & objRet.ToString)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return dt
    End Function
    ''' <summary>
    ''' Reads the "co" string from an object reply into szToken and returns True. Value(Of String)
    ''' yields Nothing when the key is absent, and True is still returned in that case.
    ''' </summary>
    Public Shared Function GetTableQRCode(szTableNo As String, ByRef szToken As String) As Boolean
        Dim bRet As Boolean = False
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("kp", mdConst.gszEOderMchtCode)
            body.Add("lz", szTableNo)
            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Order/GetTableQRCode", body)

            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
                Throw New Exception("Invalid Format")
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
                Dim resp As JObject = JsonConvert.DeserializeObject(objRet.ToString)
                szToken = resp.Value(Of String)("co")
                bRet = True
            Else
                Throw New Exception("clsApiSvc.GetTableQRCode : " & objRet.ToString)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return bRet
    End Function
    ''' <summary>
    ''' Handles the reply exactly as GetTableQRCode does; the two methods differ only in the
    ''' endpoint URL.
    ''' </summary>
    Public Shared Function GenTableQRCode(szTableNo As String, ByRef szToken As String) As Boolean
        Dim bRet As Boolean = False
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("kp", mdConst.gszEOderMchtCode)
            body.Add("lz", szTableNo)
            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Order/GenTableQRCode", body)

            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
                Throw New Exception("Invalid Format")
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
                Dim resp As JObject = JsonConvert.DeserializeObject(objRet.ToString)
                szToken = resp.Value(Of String)("co")
                bRet = True
            Else
                Throw New Exception("clsApiSvc.GenTableQRCode : " & objRet.ToString)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return bRet
    End Function
    ''' <summary>
    ''' Either JSON shape means success; only a reply that is neither object nor array throws.
    ''' </summary>
    Public Shared Function DeleteTableQRCode(lID As Long) As Boolean
        Dim bRet As Boolean = False
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("kp", mdConst.gszEOderMchtCode)
            body.Add("iy", lID)
            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Order/DelTableQRCode", body)

            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
                bRet = True
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
                bRet = True
            Else
                Throw New Exception("clsApiSvc.DelTableQRCode : " & objRet.ToString)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Sends the ID and table number. As in DeleteTableQRCode, either JSON shape returns True and
    ''' only other text throws.
    ''' </summary>
    Public Shared Function SetActiveTableQRCode(lID As Long, szTableNo As String) As Boolean
        Dim bRet As Boolean = False
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("kp", mdConst.gszEOderMchtCode)
            body.Add("iy", lID)
            body.Add("lz", szTableNo)

            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Order/SetActiveTableQRCode", body)

            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
                bRet = True
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
                bRet = True
            Else
                Throw New Exception("clsApiSvc.SetActiveTableQRCode : " & objRet.ToString)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return bRet
    End Function
    ''' <summary>
    ''' Takes the merchant code as a parameter instead of using the global, with "m" fixed at -9999.
    ''' An object reply becomes a DataSet, an array reply returns Nothing, and other text is thrown
    ''' as is, without a method-name prefix.
    ''' </summary>
    Public Shared Function GetMchtConfig(szMchtCode As String) As DataSet
        Dim dtRet As DataSet = Nothing
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("kp", szMchtCode)
            body.Add("m", -9999)
            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Back/GetMchtConfig", body)

            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
                dtRet = JsonConvert.DeserializeObject(Of DataSet)(JsonConvert.SerializeObject(objRet))
            Else
                Throw New Exception(objRet.ToString)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return dtRet
    End Function

    ''' <summary>
    ''' An array reply becomes the DataTable; an object reply throws Invalid Format, and other text
    ''' is thrown with the method name as a prefix.
    ''' </summary>
    Public Shared Function GetItemPriceList() As DataTable
        Dim dt As DataTable = Nothing
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("kp", mdConst.gszEOderMchtCode)
            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Order/GetItemPrcList", body)
            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
                dt = JsonConvert.DeserializeObject(Of DataTable)(JsonConvert.SerializeObject(objRet))
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
                Throw New Exception("Invalid Format")
            Else
                Throw New Exception("clsApiSvc.GetItemPriceList : " & objRet.ToString)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Returns the parsed JObject itself rather than a table, so callers read its properties
    ''' directly. Array replies are rejected.
    ''' </summary>
    Public Shared Function GetShopStatus() As Object
        Dim ret As Object = Nothing
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("kp", mdConst.gszEOderMchtCode)
            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Back/GetShopStatus", body)
            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
                Throw New Exception("Invalid Format")
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
                ret = objRet
            Else
                Throw New Exception("clsApiSvc.GetShopStatus : " & objRet.ToString)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return ret
    End Function
    ''' <summary>
    ''' Both values default to -1 and are always sent, so omitting one still puts -1 in the body.
    ''' Only an object reply returns True.
    ''' </summary>
    Public Shared Function SetShopStatus(Optional nIsOpen As Integer = -1, Optional nIsSignal As Integer = -1) As Boolean
        Dim ret As Boolean = False
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("kp", mdConst.gszEOderMchtCode)
            body.Add("th", nIsOpen)
            body.Add("ti", nIsSignal)
            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Back/SetShopStatus", body)
            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
                Throw New Exception("Invalid Format")
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
                ret = True
            Else
                Throw New Exception("clsApiSvc.SetShopStatus : " & objRet.ToString)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return ret
    End Function
    ''' <summary>
    ''' Uses the same upload-and-read sequence as UpdateImage, at /api/Back/MchtImage. Success here
    ''' is an object reply, and the body is not kept.
    ''' </summary>
    Public Shared Function UpdateMchtImage(ByRef usData() As clsHttpFileUpload.UploadSpec) As Boolean
        Dim ret As Boolean = False
        Dim wrResponse As HttpWebResponse = Nothing
        Try
            wrResponse = clsHttpFileUpload.Upload(mdConst.mdGetEOrderURL() + "/api/Back/MchtImage", Nothing, Nothing, usData)
            Dim stream As Stream = wrResponse.GetResponseStream()
            Dim reader As StreamReader = New StreamReader(stream)
            Dim resBody As String = reader.ReadToEnd()
            wrResponse.Close()
            reader.Close()
            stream.Close()
            If resBody.ToString.StartsWith("[") = True AndAlso resBody.ToString.EndsWith("]") = True Then
                Throw New Exception("clsApiSvc.UpdateMchtImage : Invalid Format")
            ElseIf resBody.ToString.StartsWith("{") = True AndAlso resBody.ToString.EndsWith("}") = True Then
                ret = True
            Else
                Throw New Exception("clsApiSvc.UpdateMchtImage : " & resBody.ToString)
            End If
        Catch ex As Exception
            If wrResponse IsNot Nothing Then wrResponse.Close()
            Throw ex
        End Try

        Return ret
    End Function
    ''' <summary>
    ''' Polls the server and mirrors the answer into the local database: the boolean "ht" of an
    ''' object reply is written as 1 or 0 into TCommon.comInt32 for comid 26 and the current branch.
    ''' Errors, including a missing internet connection, are logged and return False without
    ''' touching the row. True means the row write ran, not that there is a new order.
    ''' </summary>
    Public Shared Function HasNewOrder() As Boolean
        Dim bRet As Boolean = False
        Try
            Dim bHas As Boolean = False
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("kp", mdConst.gszEOderMchtCode)
            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Back/HasNewOrder", body)
            ' There is no Else branch here: an array or plain-text reply is not an error and
            ' leaves bHas False, so 0 is written.
            If objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
                Dim resp As JObject = JsonConvert.DeserializeObject(objRet.ToString)
                bHas = resp.Value(Of Boolean)("ht")
            End If

            Using obj As New clsSQLConn(mdConst.mdGetSQLConnectString(False))
                clsCommon.LogException("HasNewOrder : " & bHas, Nothing, "")
                ' The statement holds only integers from this code and mdConst.gnBchid. An UPDATE
                ' that matches no row changes nothing, and the statement itself raises no error.
                obj.ExecString("UPDATE TCommon SET comInt32=" & If(bHas = True, 1, 0) & " WHERE comid=" & 26 & " and bchid=" & mdConst.gnBchid)
            End Using
            bRet = True
        Catch ex As Exception
            clsCommon.LogException("clsApiSvc.HasNewOrder.Error", ex, "")
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Sends the old and new passwords in "ox" and "on", the keys GetJsonResponse strips from its
    ''' error log. An object reply returns True, an array reply returns False, and other text
    ''' throws.
    ''' </summary>
    Public Shared Function ResetSettingPassword(szOldPassword As String, szNewPassword As String) As Boolean
        Dim bRet As Boolean = False
        Try
            Dim body = New JObject()
            body.Add("av", "5000")
            body.Add("kp", mdConst.gszEOderMchtCode)
            body.Add("ox", szOldPassword)
            body.Add("on", szNewPassword)
            Dim objRet = GetJsonResponse(mdConst.mdGetEOrderURL() + "/api/Setting/ChangePwd", body)

            If objRet.ToString.StartsWith("[") = True AndAlso objRet.ToString.EndsWith("]") = True Then
            ElseIf objRet.ToString.StartsWith("{") = True AndAlso objRet.ToString.EndsWith("}") = True Then
                bRet = True
            Else
                Throw New Exception("clsApiSvc.ResetSettingPassword : " & objRet.ToString)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return bRet
    End Function
    ''' <summary>
    ''' Answers from the local database only, in two steps. First it looks for any unfinished order
    ''' header with a non-empty odrhdrEodrRefid and an order number starting with #; then it checks
    ''' the flag that HasNewOrder stores in TCommon. Errors are logged, and the method returns
    ''' whatever bRet held at that point.
    ''' </summary>
    Public Shared Function PendingOrderStatus() As Boolean
        Dim bRet As Boolean = False
        Try
            Dim szSQL As String
            ' In the LIKE pattern, [#] is a one-character set matching a literal # and % matches
            ' the rest, so '#123' matches and '123#' does not.
            szSQL = " SELECT TOP 1 * FROM TOdrHdr WHERE odrhdrFinish=0 AND odrhdrEodrRefid<>'' AND odrhdrOrderNo like '[#]%'"
            Dim dt As New DataTable
            Using obj As New clsSQLConn(mdConst.mdGetSQLConnectString(False))
                obj.FillData(szSQL, dt, Nothing)
            End Using
            If dt.Rows.Count > 0 Then
                bRet = True
                ' Exit Try skips the TCommon query once a pending order has been found.
                Exit Try
            End If
            szSQL = " SELECT comInt32 FROM TCommon WHERE comid=" & 26 & " and bchid=" & mdConst.gnBchid
            dt = New DataTable
            Using obj As New clsSQLConn(mdConst.mdGetSQLConnectString(False))
                obj.FillData(szSQL, dt, Nothing)
            End Using
            If dt.Rows.Count > 0 Then
                ' Only the first column of the first row is checked. A value above zero, such as
                ' the 1 that HasNewOrder writes, makes the result True.
                If mdUtil.mdVal(dt.Rows(0)(0)) > 0 Then bRet = True
            End If
        Catch ex As Exception
            clsCommon.LogException("clsApiSvc.PendingOrderStatus.Error", ex, "")
        End Try

        Return bRet
    End Function
End Class
