''' <summary>
''' Builds and reads the encrypted QR payload: GenEncryptCode joins a leading 1 and eight receipt
''' values with | and encrypts the result through clsAESEncrypt, and GenDecryptCode decrypts and
''' splits the text back, accepting exactly nine fields.
''' </summary>
Public Class clsQRCode

    Public Shared Function GenEncryptCode(szMchtCode As String, _
                                          szRcpNum As String, nRcpNum As Integer, _
                                          decRcpAmt As Decimal, dtRcpDate As Date, _
                                          nPoint As Integer, decPointAmt As Decimal, _
                                          nHWVal As Integer) As String

        Dim ss As String

        '## conv RcpDate to "yyMMddHHmmss" (12 letters)
        ss = dtRcpDate.ToString("yyMMddHHmmss")
        ' The field order is fixed (1, merchant code, date, receipt number text, receipt number,
        ' amount, points, point amount, HW value) and must match what readers of GenDecryptCode's
        ' array expect.
        Return clsAESEncrypt.AES_Encrypt_QRCode("1|" & _
                                                szMchtCode & "|" & _
                                                ss & "|" & _
                                                szRcpNum & "|" & _
                                                nRcpNum & "|" & _
                                                decRcpAmt & "|" & _
                                                nPoint & "|" & _
                                                decPointAmt & "|" & _
                                                nHWVal)

    End Function

    Public Shared Function GenDecryptCode(szEncryptCode As String) As String()
        Dim ss As String
        Dim ss2() As String

        ss = clsAESEncrypt.AES_Decrypt_QRCode(szEncryptCode)
        ' Empty decrypted text, or any field count other than nine, yields Nothing, so a | inside
        ' the merchant code or the receipt number text would change the count and the code would
        ' be rejected.
        If ss = "" Then Return Nothing
        ss2 = ss.Split(New String() {"|"}, StringSplitOptions.None)
        If ss2.Length <> 9 Then Return Nothing
        Return ss2

    End Function

End Class
