Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' A code that names this machine: a hash of its name and network card, which clsMbCom compares
''' with the hardware key stored for it.
''' </summary>
Public Class clsHWUniqueCode

    Public Shared ReadOnly Property GetHash As String
        Get
            Dim szSource As String = Environment.MachineName.ToUpperInvariant() & "|" & clsHardware.GetMACAddress()
            Using sha As SHA256 = SHA256.Create()
                Dim bHash() As Byte = sha.ComputeHash(Encoding.UTF8.GetBytes(szSource))
                Return BitConverter.ToString(bHash, 0, 10).Replace("-", "")
            End Using
        End Get
    End Property

End Class
