Imports System.IO.Ports
Imports System.Text

''' <summary>
''' The card and QR payment terminal on a serial port (TPntInfo piCCPort of this machine). A message
''' is STX, its fields separated by FS (0x1C), ETX and an LRC byte; a field is a two-letter code,
''' a two-byte BCD length and the data. The terminal's replies reach the parent form's
''' CallBack_DataReceived as hex text (so "1C" parts them), or "PortClosed" when the port is lost.
''' </summary>
Public Class clsRevPay
    Implements IDisposable

    Public Enum TransCode
        Sale = 20
        QRPayment = 21
    End Enum

    Private Const STX As Byte = &H2
    Private Const ETX As Byte = &H3
    Private Const FS As Byte = &H1C

    Private ReadOnly _fParent As Form
    Private ReadOnly _port As SerialPort
    Private ReadOnly _lstRecv As New List(Of Byte)

    Public Sub New(ByVal fParent As Form, ByVal szPort As String)
        _fParent = fParent
        _port = New SerialPort(szPort, 9600, Parity.None, 8, StopBits.One)
        AddHandler _port.DataReceived, AddressOf Port_DataReceived
        AddHandler _port.ErrorReceived, Sub(s, e) Report("PortClosed")
        _port.Open()
    End Sub

    ''' <summary>
    ''' Asks the terminal to take decAmount (field 40, in cents) for the sale szUniqueId (field 77).
    ''' </summary>
    Public Sub SalesRequest(ByVal nCode As TransCode, ByVal decAmount As Decimal, ByVal szUniqueId As String)
        Send(CInt(nCode).ToString("00"), New KeyValuePair(Of String, String)("40", CLng(Math.Round(decAmount * 100)).ToString("000000000000")),
                                         New KeyValuePair(Of String, String)("77", szUniqueId))
    End Sub

    ''' <summary>
    ''' Asks the terminal to drop the request it is working on.
    ''' </summary>
    Public Sub CancelRequest()
        Send("CN")
    End Sub

    ''' <summary>
    ''' Splits one field of a reply (hex text) into its code and its data.
    ''' </summary>
    Public Sub ProcessData(ByVal szHexField As String, ByRef szField As String, ByRef szData As String)
        Dim b() As Byte = HexToBytes(szHexField)
        If b.Length < 4 Then
            szField = ""
            szData = ""
            Exit Sub
        End If
        szField = Encoding.ASCII.GetString(b, 0, 2)
        Dim nLen As Integer = BcdToInt(b(2)) * 100 + BcdToInt(b(3))
        szData = Encoding.ASCII.GetString(b, 4, Math.Min(nLen, b.Length - 4))
    End Sub

    ''' <summary>
    ''' The card issuer's name: the one the terminal sent, else its issuer number.
    ''' </summary>
    Public Function GetIssuerName(ByVal nIssuerId As Integer, ByVal szIssuerName As String) As String
        If szIssuerName <> "" Then Return szIssuerName
        Return If(nIssuerId = 0, "", "Issuer " & nIssuerId)
    End Function

    Private Sub Send(ByVal szCode As String, ParamArray fields() As KeyValuePair(Of String, String))
        Dim lst As New List(Of Byte)
        lst.AddRange(Encoding.ASCII.GetBytes(szCode))
        For Each f As KeyValuePair(Of String, String) In fields
            lst.Add(FS)
            Dim bData() As Byte = Encoding.ASCII.GetBytes(f.Value)
            lst.AddRange(Encoding.ASCII.GetBytes(f.Key))
            lst.Add(IntToBcd(bData.Length \ 100))
            lst.Add(IntToBcd(bData.Length Mod 100))
            lst.AddRange(bData)
        Next
        lst.Add(FS)
        lst.Add(ETX)
        Dim bLrc As Byte = 0
        For Each b As Byte In lst
            bLrc = bLrc Xor b
        Next
        lst.Insert(0, STX)
        lst.Add(bLrc)
        _port.Write(lst.ToArray(), 0, lst.Count)
    End Sub

    Private Sub Port_DataReceived(sender As Object, e As SerialDataReceivedEventArgs)
        Dim n As Integer = _port.BytesToRead
        Dim buf(n - 1) As Byte
        _port.Read(buf, 0, n)
        _lstRecv.AddRange(buf)
        ' A message is complete once its ETX and the LRC after it are in.
        Dim nEtx As Integer = _lstRecv.IndexOf(ETX)
        While nEtx >= 0 AndAlso _lstRecv.Count > nEtx + 1
            Dim msg() As Byte = _lstRecv.GetRange(0, nEtx + 1).ToArray()
            _lstRecv.RemoveRange(0, nEtx + 2)
            Report(BitConverter.ToString(msg).Replace("-", ""))
            nEtx = _lstRecv.IndexOf(ETX)
        End While
    End Sub

    Private Sub Report(ByVal szData As String)
        Dim f As Object = _fParent
        f.CallBack_DataReceived(szData)
    End Sub

    Private Shared Function HexToBytes(ByVal szHex As String) As Byte()
        Dim n As Integer = szHex.Length \ 2
        Dim b(n - 1) As Byte
        For i As Integer = 0 To n - 1
            b(i) = Convert.ToByte(szHex.Substring(i * 2, 2), 16)
        Next
        Return b
    End Function

    Private Shared Function BcdToInt(ByVal b As Byte) As Integer
        Return (b >> 4) * 10 + (b And &HF)
    End Function

    Private Shared Function IntToBcd(ByVal n As Integer) As Byte
        Return CByte(((n \ 10) << 4) Or (n Mod 10))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If _port.IsOpen Then _port.Close()
        _port.Dispose()
    End Sub

End Class
