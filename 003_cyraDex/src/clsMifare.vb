''' <summary>
''' The Mifare (NFC) card reader that the stored-value and table-tag screens poll (the reader the
''' machine setting DebitMifare names). Plain wrapper: no card reader driver is on this machine, so
''' the reader never has a card: Connect answers "Error: No Card" and the screens keep waiting.
''' </summary>
Public Class clsMifare

    ''' <summary>
    ''' Reads the card on szReader: "" with its serial number in szSerial when a card is there,
    ''' "Error: No Card" when there is none.
    ''' </summary>
    Public Function Connect(ByVal szReader As String, ByRef szSerial As String) As String
        szSerial = ""
        Return "Error: No Card"
    End Function

    Public Sub Disconnect()
    End Sub

End Class
