' Logs unhandled UI-thread exceptions together with the file name and line of the first stack
' frame that carries source information. The same source also holds a small console routine that
' sends one email built from command-line arguments. OnThreadException scans the exception's stack
' trace for that frame and hands the result to mdLogException with a message box. MainRun reads
' recipient, sender, subject and body from the argument array by position. It reports too few
' arguments as usage text, and SMTP or other failures as console messages.
Imports System.IO

Public Class clsExceptionHandler
  Public Sub OnThreadException(ByVal sender As Object, ByVal t As System.Threading.ThreadExceptionEventArgs)
    Dim nFrameNo As Integer
    ' Passing True asks for file names and line numbers, which exist only when debug symbols are
    ' available.
    Dim st As New StackTrace(t.Exception, True)
    Dim sf As StackFrame = st.GetFrame(0)
    Dim szFileName As String
    Dim i As Integer

    ' A value of -1 means no frame with source information has been found yet.
    nFrameNo = -1
    ' Checks at most frames 0 to 20. GetFrame returns Nothing past the last frame, so the null
    ' check must come before GetFileName.
    For i = 0 To 20
      If st.GetFrame(i) IsNot Nothing AndAlso st.GetFrame(i).GetFileName Is Nothing = False Then
        nFrameNo = i
        Exit For
      End If
    Next i
    ' When no frame has source information, only the exception itself is logged.
    If nFrameNo = -1 Then
      mdLogException(t.Exception, True)
    Else
      sf = st.GetFrame(nFrameNo)
      szFileName = Path.GetFileName(sf.GetFileName)
      mdLogException(t.Exception, True, False, ". File:" & szFileName & ". Line:" & sf.GetFileLineNumber.ToString)
    End If
  End Sub
End Class

Namespace SendMail
    Public Class usage
        ' Displays usage information for program if user enters
        ' incorrect command
        Public Sub DisplayUsage()
            Console.WriteLine("Usage SendMail.exe <to> <from> <subject> <body>")
            Console.WriteLine("<to> the addresses of the email recipients")
            Console.WriteLine("<from> your email address")
            Console.WriteLine("<subject> subject of your email")
            Console.WriteLine("<body> the text of the email")
            Console.WriteLine("Example:")
            Console.WriteLine("SendMail.exe SomeOne@contoso.com;SomeOther@contoso.com Me@contoso.com Hi hello")
        End Sub
    End Class

    Public Class Start

        Public Shared Sub MainRun(ByVal args As String())
            ' Simple console application to demonstrate System.Net.Mail
            Try
                Try
                    ' Create the msg object to be sent
                    Dim msg As New System.Net.Mail.MailMessage(args(1), args(0))
                    Dim address As New System.Net.Mail.MailAddress(args(1))

                    '' Set the subject and the body
                    msg.Subject = args(2)
                    msg.Body = args(3)

                    '' We set sender to address, so recipients can send to sender
                    '' by clicking reply in mail client
                    msg.Sender = address

                    ' Send failures are printed here and not rethrown, so the outer handlers never
                    ' see them.
                    Try
                        Dim client As New System.Net.Mail.SmtpClient("smtp.streamyx.com")

                        client.Send(msg)

                    Catch se As Exception

                        Console.WriteLine("{0}", se.Message)
                        Console.WriteLine("Here is the full error message")
                        Console.Write("{0}", se.ToString())
                    End Try

                Catch e As IndexOutOfRangeException
                    ' Fewer than four arguments makes the array indexing above throw, and that
                    ' lands here to print the usage text.
                    Dim use As New usage()
                    use.DisplayUsage()

                End Try
            Catch e As Exception
                ' Catches everything else, such as an address the MailMessage or MailAddress
                ' constructor rejects.
                Console.WriteLine("Unknown Exception occurred {0}", e.Message)
                Console.WriteLine("Here is the Full Error Message")
                Console.WriteLine("{0}", e.ToString())
            End Try
        End Sub


    End Class
End Namespace
