''' <summary>
''' The Mifare (NFC) card reader that the stored-value and table-tag screens poll (the reader the
''' machine setting DebitMifare names). Stand-in reader (no card reader driver is on this machine):
''' the reader is the file DebitMifare names, which holds the serial number of the card on it; a card
''' is tagged by writing its serial there. With no such file, or an empty one, there is no card:
''' Connect answers "Error: No Card" and the screens keep waiting.
''' </summary>
Public Class clsMifare

    ''' <summary>
    ''' Reads the card on szReader: "" with its serial number in szSerial when a card is there,
    ''' "Error: No Card" when there is none.
    ''' </summary>
    Public Function Connect(ByVal szReader As String, ByRef szSerial As String) As String
        szSerial = ""
        If IO.File.Exists(szReader) Then szSerial = IO.File.ReadAllText(szReader).Trim
        If szSerial = "" Then Return "Error: No Card"
        Return ""
    End Function

    Public Sub Disconnect()
    End Sub

End Class
