Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' AES encryption of the receipt QR code text (clsQRCode). The key is not part of the program: it
''' is the machine setting "QRCodeAESKey" (registry), shared with whoever reads the codes. The code
''' is Base64 of a random 16-byte IV followed by the AES-256-CBC cipher text; the AES key is the
''' SHA-256 of the setting's text.
''' </summary>
Public Class clsAESEncrypt

    Private Shared Function GetKey() As Byte()
        Dim szKey As String = mdRegistry.mdRegGetLocalMachineString("QRCodeAESKey", "")
        If szKey = "" Then Return Nothing
        Using sha As SHA256 = SHA256.Create()
            Return sha.ComputeHash(Encoding.UTF8.GetBytes(szKey))
        End Using
    End Function

    ''' <summary>
    ''' The encrypted code, or "" when no key is set.
    ''' </summary>
    Public Shared Function AES_Encrypt_QRCode(ByVal szText As String) As String
        Dim bKey() As Byte = GetKey()
        If bKey Is Nothing Then Return ""
        Using aes As Aes = Aes.Create()
            aes.Key = bKey
            aes.GenerateIV()
            Using ms As New MemoryStream
                ms.Write(aes.IV, 0, aes.IV.Length)
                Using cs As New CryptoStream(ms, aes.CreateEncryptor(), CryptoStreamMode.Write)
                    Dim bData() As Byte = Encoding.UTF8.GetBytes(szText)
                    cs.Write(bData, 0, bData.Length)
                End Using
                Return Convert.ToBase64String(ms.ToArray())
            End Using
        End Using
    End Function

    ''' <summary>
    ''' The plain text of a code made by AES_Encrypt_QRCode with the same key; "" when there is no
    ''' key or the code is not one of ours.
    ''' </summary>
    Public Shared Function AES_Decrypt_QRCode(ByVal szCode As String) As String
        Dim bKey() As Byte = GetKey()
        If bKey Is Nothing Then Return ""
        Try
            Dim bData() As Byte = Convert.FromBase64String(szCode)
            If bData.Length < 32 Then Return ""
            Using aes As Aes = Aes.Create()
                aes.Key = bKey
                Dim bIV(15) As Byte
                Array.Copy(bData, bIV, 16)
                aes.IV = bIV
                Using ms As New MemoryStream(bData, 16, bData.Length - 16)
                    Using cs As New CryptoStream(ms, aes.CreateDecryptor(), CryptoStreamMode.Read)
                        Using sr As New StreamReader(cs, Encoding.UTF8)
                            Return sr.ReadToEnd()
                        End Using
                    End Using
                End Using
            End Using
        Catch ex As FormatException
            Return ""
        Catch ex As CryptographicException
            Return ""
        End Try
    End Function

End Class
