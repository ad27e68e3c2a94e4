Imports System.IO.Ports

''' <summary>
''' The serial port of the weighing scale. While an order form holds one, the barcode box text is
''' read as the weight; the form closes the port when it exits.
''' </summary>
Public Class clsCommPort
    Private _port As SerialPort

    Public Sub New(ByVal szPortName As String)
        _port = New SerialPort(szPortName)
        _port.Open()
    End Sub

    Public Sub PortClose()
        If _port IsNot Nothing Then
            If _port.IsOpen Then _port.Close()
            _port.Dispose()
            _port = Nothing
        End If
    End Sub
End Class
