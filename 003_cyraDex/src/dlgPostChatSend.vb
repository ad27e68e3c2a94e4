Imports System.Data
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Web
Imports System.Net
Imports Newtonsoft.Json.Linq
Imports System.IO

Public Class dlgPostChatSend

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Send()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns False when a field is blank. The first blank field found shows its message, and
    ''' nothing is sent.
    ''' </summary>
    Private Function Send() As Boolean
        Send = False
        If txtChatAccToken.Text.Trim = "" Then
            MsgBox(mdGetLangString("Global", "ChatAccountTokenCannotEmpty", ""))
            Exit Function
        End If

        If txtSenderToken.Text.Trim = "" Then
            MsgBox(mdGetLangString("Global", "SenderTokenCannotEmpty", ""))
            Exit Function
        End If

        If txtMessage.Text.Trim = "" Then
            MsgBox(mdGetLangString("Global", "MessageCannotEmpty", ""))
            Exit Function
        End If

        ' Sends the typed message with the trimmed tokens from the text boxes.
        Call clsCommon.SendToPostchat(txtChatAccToken.Text.Trim(), txtSenderToken.Text.Trim(), txtMessage.Text, mdConst.enumPostchatMsgType.Text)

        Send = True
    End Function

    ''' <summary>
    ''' Returns the response body as a string. GetResponse throws WebException on an error status.
    ''' </summary>
    Public Function SendPost(szUrl As String, objBody As JObject)
        Dim strPostData As String = JsonConvert.SerializeObject(objBody)
        ' ContentLength needs the UTF-8 byte count: "é" is one character but two bytes.
        Dim byteArray() As Byte = System.Text.Encoding.UTF8.GetBytes(strPostData)
        Dim request5 As WebRequest = HttpWebRequest.Create("http://localhost:56981/" & szUrl)

        ' Set the Method property of the request to POST.  
        request5.Method = "POST"

        ' Set the ContentType property of the WebRequest.  
        request5.ContentType = "application/json"

        ' Set the ContentLength property of the WebRequest.  
        request5.ContentLength = byteArray.Length

        ' Get the request stream.  
        Dim dataStream As Stream = request5.GetRequestStream()
        Try
            ' Write the data to the request stream.  
            dataStream.Write(byteArray, 0, byteArray.Length)
        Finally
            ' Close the Stream object.  
            dataStream.Close()
        End Try

        ' Get the response.  
        Dim response As WebResponse = request5.GetResponse()
        Dim responseFromServer As String
        Try
            ' Display the status.  
            Console.WriteLine(CType(response, HttpWebResponse).StatusDescription)

            ' Get the stream containing content returned by the server.  
            dataStream = response.GetResponseStream()
            ' Open the stream using a StreamReader for easy access.  
            Dim reader As New StreamReader(dataStream)
            Try
                ' Read the content.  
                responseFromServer = reader.ReadToEnd()
                ' Display the content.  
                Console.WriteLine(responseFromServer)
            Finally
                ' Clean up the streams.  
                reader.Close()
            End Try
        Finally
            dataStream.Close()
            response.Close()
        End Try

        Return responseFromServer
    End Function

    Private Sub dlgPostChatSend_Load(sender As Object, e As EventArgs) Handles Me.Load
        Text = "Postchat Send"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgPostChatSend))
    End Sub
End Class
