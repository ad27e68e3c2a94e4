Imports System.IO
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json

''' <summary>
''' Posts a multipart/form-data request: the e-order server's image uploads (clsApiSvc), whose parts
''' are a JSON field and the image files.
''' </summary>
Public Class clsHttpFileUpload

    ''' <summary>
    ''' One part of the form: a text field (an object is sent as its JSON) or a file.
    ''' </summary>
    Public Class UploadSpec
        Public FieldName As String
        Public FileName As String
        Public Contents As Byte()
        Public ContentType As String

        ''' <summary>
        ''' Text part: a String is sent as it is and any other object as its Newtonsoft JSON, both
        ''' as UTF-8 bytes. ContentType stays Nothing, so the part gets no Content-Type header.
        ''' </summary>
        Public Sub New(ByVal objValue As Object, ByVal szFieldName As String)
            FieldName = szFieldName
            Dim szText As String = If(TypeOf objValue Is String, CStr(objValue), JsonConvert.SerializeObject(objValue))
            Contents = Encoding.UTF8.GetBytes(szText)
            ContentType = Nothing
        End Sub

        ''' <summary>
        ''' File part: the bytes are sent unchanged, with a filename attribute and Content-Type
        ''' application/octet-stream.
        ''' </summary>
        Public Sub New(ByVal bContents As Byte(), ByVal szFileName As String, ByVal szFieldName As String)
            FieldName = szFieldName
            FileName = szFileName
            Contents = bContents
            ContentType = "application/octet-stream"
        End Sub
    End Class

    ''' <summary>
    ''' Posts the parts to szUrl, with the query values and cookies when given, and returns the
    ''' server's answer.
    ''' </summary>
    Public Shared Function Upload(ByVal szUrl As String, ByVal nvcQuery As Specialized.NameValueCollection, ByVal cookies As CookieContainer, ByVal specs() As UploadSpec) As HttpWebResponse
        ' Each key and value is percent-escaped and joined with "&". The result is added after
        ' "?", or after "&" when the URL already has a query. For example, "x?a=1" with key b and
        ' value "c d" becomes "x?a=1&b=c%20d".
        If nvcQuery IsNot Nothing AndAlso nvcQuery.Count > 0 Then
            Dim lstQuery As New List(Of String)
            For Each szKey As String In nvcQuery.AllKeys
                lstQuery.Add(Uri.EscapeDataString(szKey) & "=" & Uri.EscapeDataString(nvcQuery(szKey)))
            Next
            szUrl &= If(szUrl.Contains("?"), "&", "?") & String.Join("&", lstQuery)
        End If

        ' The boundary is ten dashes followed by the current tick count in hex. The same string
        ' goes into the ContentType header and delimits every part.
        Dim szBoundary As String = "----------" & DateTime.Now.Ticks.ToString("x")
        Dim req As HttpWebRequest = CType(WebRequest.Create(szUrl), HttpWebRequest)
        req.Method = "POST"
        req.ContentType = "multipart/form-data; boundary=" & szBoundary
        If cookies IsNot Nothing Then req.CookieContainer = cookies

        Using ms As New MemoryStream
            ' Each part is written as "--boundary", then Content-Disposition, an optional
            ' Content-Type, a blank line, the contents and CRLF. Nothing entries are skipped.
            For Each spec As UploadSpec In specs
                If spec Is Nothing Then Continue For
                Dim sbHead As New StringBuilder
                sbHead.Append("--").Append(szBoundary).Append(vbCrLf)
                sbHead.Append("Content-Disposition: form-data; name=""").Append(spec.FieldName).Append("""")
                If spec.FileName IsNot Nothing Then sbHead.Append("; filename=""").Append(spec.FileName).Append("""")
                sbHead.Append(vbCrLf)
                If spec.ContentType IsNot Nothing Then sbHead.Append("Content-Type: ").Append(spec.ContentType).Append(vbCrLf)
                sbHead.Append(vbCrLf)
                Dim bHead() As Byte = Encoding.UTF8.GetBytes(sbHead.ToString)
                ms.Write(bHead, 0, bHead.Length)
                ms.Write(spec.Contents, 0, spec.Contents.Length)
                ms.Write(Encoding.ASCII.GetBytes(vbCrLf), 0, 2)
            Next
            ' The closing delimiter is the boundary with two trailing dashes, which ends the body.
            Dim bTail() As Byte = Encoding.ASCII.GetBytes("--" & szBoundary & "--" & vbCrLf)
            ms.Write(bTail, 0, bTail.Length)

            ' The whole body is built in memory first so ContentLength is known before the request
            ' stream opens. Position is reset because writing left it at the end.
            req.ContentLength = ms.Length
            Using rs As Stream = req.GetRequestStream()
                ms.Position = 0
                ms.CopyTo(rs)
            End Using
        End Using
        ' The response is returned open, so the caller owns and disposes it.
        Return CType(req.GetResponse(), HttpWebResponse)
    End Function

End Class
