' Extends WebClient so each request it creates gets the Timeout value in milliseconds (100000 by
' default) and, for HTTP requests, the AllowWriteStreamBuffering setting.
Imports System.Net

Public Class clsExtendedWebClient
    Inherits WebClient

    Public Property Timeout As Integer = 100000
    Public Property AllowWriteStreamBuffering As Boolean

    Protected Overrides Function GetWebRequest(address As Uri) As WebRequest
        Dim req = MyBase.GetWebRequest(address)
        If (req IsNot Nothing) Then
            req.Timeout = Timeout
            ' Only HTTP requests have AllowWriteStreamBuffering, so other request types get just
            ' the timeout applied.
            Dim hwr As HttpWebRequest = TryCast(req, HttpWebRequest)
            If (hwr IsNot Nothing) Then
                hwr.AllowWriteStreamBuffering = AllowWriteStreamBuffering
            End If
        End If
        Return req
    End Function

End Class
