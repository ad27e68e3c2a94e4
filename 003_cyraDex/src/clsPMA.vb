' Runs one card sale against a payment terminal over TCP. SalesRequest builds a fixed 261-byte
' frame from the transaction number and amount, appends an XOR check byte, sends it, and parses
' the reply into an ECRSalesResponse. FillBytes writes space-padded text fields into the outgoing
' frame. ReadBytes cuts fixed-width fields out of a reply and turns their bytes back into trimmed
' text through BytesToHexString. Both nested response classes walk the reply with a running offset
' that starts after three leading bytes, and both layouts end at byte 258, which is why the reader
' waits for 259 bytes.
Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.Text

Public Class clsPMA
    ''' <summary>
    ''' Holds the fields of one sale reply, all filled from the raw reply bytes by the constructor.
    ''' </summary>
    Public Class ECRSalesResponse
        Public Property TransType As String
        Public Property ResponseStatus As String
        Public Property ResponseDesc As String
        Public Property CardNo As String
        Public Property CardType As String
        Public Property TerminalID As String
        Public Property MerchantID As String
        Public Property ECRTransNo As String
        Public Property TransTime As String
        Public Property TransAmount As Decimal
        Public Property TipAmount As Decimal
        Public Property InvoiceNo As String
        Public Property BatchNo As String
        Public Property ReferenceNo As String
        Public Property ApproveCode As String
        Public Property ExpireDate As String
        Public Property APP As String
        Public Property AID As String
        Public Property TC As String
        Public Property TVR As String
        Public Property VerifyMode As String
        Public Property EntryMode As String
        Public Property RFU As String

        ''' <summary>
        ''' Reads the fields in order, adding each width to startIndex before reading the next, so
        ''' inserting, removing or resizing a field shifts every field after it. Offsets run from 3
        ''' to 258 inclusive (TransType at 3, TransAmount at 102, RFU at 237), so an array shorter
        ''' than 259 bytes makes ReadBytes throw partway through.
        ''' </summary>
        Public Sub New(ByVal responseMessage As Byte())
            Dim tmpAsDecimal As String
            Dim startIndex As Integer = 3
            Dim Length As Integer = 2

            Me.TransType = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 2
            Me.ResponseStatus = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 16
            Me.ResponseDesc = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 16
            Me.CardNo = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 10
            Me.CardType = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 8
            Me.TerminalID = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 15
            Me.MerchantID = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 20
            Me.ECRTransNo = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 10
            Me.TransTime = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 12
            tmpAsDecimal = ReadBytes(responseMessage, startIndex, Length)
            ' A blank amount field becomes zero; otherwise the digits are whole cents, so
            ' "000000001234" gives 12.34. Text that is not a number makes CDec throw.
            If String.IsNullOrWhiteSpace(tmpAsDecimal) Then
                Me.TransAmount = 0
            Else
                Me.TransAmount = CDec(tmpAsDecimal) / 100
            End If
            startIndex += Length
            Length = 12
            tmpAsDecimal = ReadBytes(responseMessage, startIndex, Length)
            ' Same cents rule as TransAmount, read from the next 12 bytes at offset 114.
            If String.IsNullOrWhiteSpace(tmpAsDecimal) Then
                Me.TipAmount = 0
            Else
                Me.TipAmount = CDec(tmpAsDecimal) / 100
            End If
            startIndex += Length
            Length = 6
            Me.InvoiceNo = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 6
            Me.BatchNo = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 12
            Me.ReferenceNo = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 6
            Me.ApproveCode = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 5
            Me.ExpireDate = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 16
            Me.APP = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 32
            Me.AID = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 16
            Me.TC = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 10
            Me.TVR = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 1
            Me.VerifyMode = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 1
            Me.EntryMode = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 22
            Me.RFU = ReadBytes(responseMessage, startIndex, Length)
        End Sub
    End Class

    ''' <summary>
    ''' Holds a void reply, whose layout matches the sale reply up to TVR and then adds two six-byte
    ''' fields for the original invoice and approval code.
    ''' </summary>
    Public Class ECRVoidResponse
        Public Property TransType As String
        Public Property ResponseStatus As String
        Public Property ResponseDesc As String
        Public Property CardNo As String
        Public Property CardType As String
        Public Property TerminalID As String
        Public Property MerchantID As String
        Public Property ECRTransNo As String
        Public Property TransTime As String
        Public Property TransAmount As Decimal
        Public Property TipAmount As Decimal
        Public Property InvoiceNo As String
        Public Property BatchNo As String
        Public Property ReferenceNo As String
        Public Property ApproveCode As String
        Public Property ExpireDate As String
        Public Property APP As String
        Public Property AID As String
        Public Property TC As String
        Public Property TVR As String
        Public Property OriginInvoiceNo As String
        Public Property OriginApproveCode As String
        Public Property VerifyMode As String
        Public Property EntryMode As String
        Public Property RFU As String

        ''' <summary>
        ''' Same running-offset walk as the sale constructor. OriginInvoiceNo starts at 235, right
        ''' after TVR, and RFU shrinks to 10 bytes so the record still ends at byte 258.
        ''' </summary>
        Public Sub New(ByVal responseMessage As Byte())
            Dim tmpAsDecimal As String
            Dim startIndex As Integer = 3
            Dim Length As Integer = 2

            Me.TransType = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 2
            Me.ResponseStatus = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 16
            Me.ResponseDesc = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 16
            Me.CardNo = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 10
            Me.CardType = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 8
            Me.TerminalID = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 15
            Me.MerchantID = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 20
            Me.ECRTransNo = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 10
            Me.TransTime = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 12
            tmpAsDecimal = ReadBytes(responseMessage, startIndex, Length)
            If String.IsNullOrWhiteSpace(tmpAsDecimal) Then
                Me.TransAmount = 0
            Else
                Me.TransAmount = CDec(tmpAsDecimal) / 100
            End If
            startIndex += Length
            Length = 12
            tmpAsDecimal = ReadBytes(responseMessage, startIndex, Length)
            If String.IsNullOrWhiteSpace(tmpAsDecimal) Then
                Me.TipAmount = 0
            Else
                Me.TipAmount = CDec(tmpAsDecimal) / 100
            End If
            startIndex += Length
            Length = 6
            Me.InvoiceNo = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 6
            Me.BatchNo = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 12
            Me.ReferenceNo = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 6
            Me.ApproveCode = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 5
            Me.ExpireDate = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 16
            Me.APP = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 32
            Me.AID = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 16
            Me.TC = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 10
            Me.TVR = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 6
            Me.OriginInvoiceNo = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 6
            Me.OriginApproveCode = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 1
            Me.VerifyMode = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 1
            Me.EntryMode = ReadBytes(responseMessage, startIndex, Length)
            startIndex += Length
            Length = 10
            Me.RFU = ReadBytes(responseMessage, startIndex, Length)
        End Sub
    End Class

    ''' <summary>
    ''' Sends one sale and blocks until the reply is parsed, and the connection lives only for this
    ''' call. Any failure in formatting, connecting, reading or parsing is logged and then rethrown
    ''' to the caller.
    ''' </summary>
    Public Shared Function SalesRequest(IPAddress As String, Port As Integer, TransNo As String, Amount As Decimal) As ECRSalesResponse
        Try
            Dim TansNoStr As String = TransNo
            ' Transaction numbers longer than 20 characters keep their first 20. Shorter ones are
            ' left-padded with zeros, so "123" becomes seventeen zeros followed by 123.
            If TansNoStr.Length > 20 Then
                TansNoStr = TansNoStr.Substring(0, 20)
            Else
                TansNoStr = TansNoStr.PadLeft(20, "0")
            End If
            ' The amount is sent as whole cents in 12 digits, so 12.34 becomes "000000001234".
            ' Convert.ToInt32 rounds half to even, and amounts above 21,474,836.47 overflow and
            ' throw.
            Dim Amt As String = Convert.ToInt32(Amount * 100).ToString().PadLeft(12, "0")

            ' Prepare the message
            Dim message(260) As Byte
            ' Fixed three-byte header; the response parsers skip the same three leading positions
            ' of the reply.
            message(0) = &H2
            message(1) = &H2
            message(2) = &H56

            ' Each field starts where the previous one ends, so the six fields fill bytes 3
            ' through 258 with no gaps.
            FillBytes(message, "01", 3, 2)              'Transaction Type
            FillBytes(message, TansNoStr, 5, 20)        'ECR Trans No
            FillBytes(message, Amt, 25, 12)             'ECR Trans Amount
            FillBytes(message, StrDup(12, " "), 37, 12) 'ECR Application Code
            FillBytes(message, StrDup(35, " "), 49, 35) 'ECR Reserve
            ' Only the first 175 of these 210 spaces are written, because FillBytes stops at the
            ' given length.
            FillBytes(message, StrDup(210, " "), 84, 175) 'ECR Reserve

            ' Position 259 closes the body, and the check byte takes the last slot.
            message(259) = &H3
            ' The XOR runs over the whole array, including index 260, which is still zero here and
            ' so changes nothing. The check therefore covers bytes 0 through 259, header included.
            message(260) = CalculateBcc(message)

            ' TcpClient connects in its constructor. Both Using blocks close the stream and socket
            ' when the method returns or throws.
            Using client As New TcpClient(IPAddress, Port)
                Using stream = client.GetStream
                    stream.Write(message, 0, message.Length)
                    Console.WriteLine("Sale Request sent.")
                    ' Get the response
                    Dim responseBytes(1023) As Byte
                    ' Reads repeat until the 259 bytes the parser needs have arrived or the terminal
                    ' closes the connection, up to 1024 bytes. A reply cut short makes the parser
                    ' throw, and zero bytes gives an empty array.
                    Dim byteCount As Integer = stream.Read(responseBytes, 0, responseBytes.Length)
                    Dim readCount As Integer = byteCount
                    Do While readCount > 0 AndAlso byteCount < 259
                        readCount = stream.Read(responseBytes, byteCount, responseBytes.Length - byteCount)
                        byteCount += readCount
                    Loop
                    Dim response = New Byte(byteCount - 1) {} ' Get the exact number of response bytes
                    Array.Copy(responseBytes, response, byteCount)
                    ' Logs the raw reply as dash-separated hex, then as the characters the bytes
                    ' map to.
                    Console.WriteLine("SalesResponse: " & BitConverter.ToString(response, 0, byteCount))
                    Console.WriteLine("SalesResponse.BytesToHex: " & BytesToHexString(response))

                    ' A reply shorter than 259 bytes throws here and lands in the Catch below.
                    Dim res As ECRSalesResponse = New ECRSalesResponse(response)
                    Return res
                End Using
            End Using
        Catch ex As Exception
            Console.WriteLine("SalesRequest.Error: " & ex.Message)
            ' Throw without an argument keeps the original stack trace for the caller.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes data as UTF-8 into exactly length bytes starting at startIndex. Longer text is cut
    ''' off and shorter text is padded with spaces (32). For example, "01" at 3 with length 2 fills
    ''' bytes 3 and 4, and an empty string yields all spaces.
    ''' </summary>
    Private Shared Sub FillBytes(ByRef message As Byte(), data As String, startIndex As Integer, length As Integer)
        ' Convert the string to bytes
        Dim bytes As Byte() = Encoding.UTF8.GetBytes(data)

        ' Fill in the bytes at the specified start index and length
        For i As Integer = 0 To length - 1
            If i < bytes.Length Then
                message(startIndex + i) = bytes(i)
            Else
                message(startIndex + i) = 32
            End If

        Next i
    End Sub

    ''' <summary>
    ''' Copies length bytes from startIndex and turns them into text with surrounding whitespace
    ''' trimmed, so an all-space field comes back as an empty string. Array.Copy throws if the field
    ''' runs past the end of the message.
    ''' </summary>
    Private Shared Function ReadBytes(message As Byte(), startIndex As Integer, length As Integer) As String
        Dim dataBytes(length - 1) As Byte

        ' Read in the bytes at the specified start index and length
        Array.Copy(message, startIndex, dataBytes, 0, length)
        Return BytesToHexString(dataBytes).Trim()
    End Function

    ''' <summary>
    ''' Returns the XOR of every byte in the array; an empty array gives 0.
    ''' </summary>
    Private Shared Function CalculateBcc(ByVal data As Byte()) As Byte
        Dim bcc As Byte = 0

        For Each tmpByte In data
            bcc = bcc Xor tmpByte
        Next

        Return bcc
    End Function
    ''' <summary>
    ''' Despite its name, this produces characters rather than hex digits. Each byte is written as
    ''' hex, parsed back to a number and passed to Chr, so 0x41 becomes "A". Bytes below 128 map to
    ''' ASCII, while higher ones go through Chr's code page mapping.
    ''' </summary>
    Private Shared Function BytesToHexString(bytes_Input As Byte()) As String
        Dim sbString As String = ""

        For Each b In bytes_Input
            sbString += Chr(CInt("&H" & Hex(b).PadLeft(2, "0")))
        Next

        Return sbString
    End Function

End Class
