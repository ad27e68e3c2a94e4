Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' The registration (licence) check, the customer key code and the password hash.
''' - The licence check stays in force: IsRegMatch accepts no registration here, because no genuine
'''   key exists for this installation, and Encrypt_mPosCode (the -gencode generator of dlgGenCode)
'''   makes a code that IsRegMatch does not accept either. GetRegExpDate reports what the
'''   registration stored on this machine says (registry values RegExpDate and RegModule).
''' - The customer key code is data, not a licence: the code of the customer whose own screens and
'''   rules the program turns on (TCommon comid 43, comString, of this branch). It is stored
'''   encoded by EncryptKeyCode; with none stored the general code "Zz99Aa11" is used, as the front
'''   POS login does.
''' - Passwords are stored as the upper-case hex SHA-256 of their UTF-8 text; the logins compare the
'''   stored value with GetPasswordEncrypt of what was typed.
''' </summary>
Public Class clsKeyCode

    Private Const DEFAULT_KEYCODE As String = "Zz99Aa11"

    ''' <summary>
    ''' The customer key code: the one the front POS login loaded (gszKeyCode), else the one stored
    ''' for this branch.
    ''' </summary>
    Public Shared Function GetKeyCode() As String
        If String.IsNullOrEmpty(gszKeyCode) Then
            Dim szCode As String = ""
            Using cn As New SqlConnection(mdConst.mdGetSQLConnectString(False))
                cn.Open()
                Using cmd As New SqlCommand("SELECT comString FROM TCommon WHERE comid=43 AND bchid=@bchid", cn)
                    cmd.Parameters.AddWithValue("@bchid", gnBchid)
                    Dim obj As Object = cmd.ExecuteScalar()
                    If obj IsNot Nothing AndAlso obj IsNot DBNull.Value Then szCode = CStr(obj)
                End Using
            End Using
            If szCode = "" Then
                szCode = DEFAULT_KEYCODE
            Else
                EncryptKeyCode(szCode, False)
            End If
            gszKeyCode = szCode
        End If
        Return gszKeyCode
    End Function

    ''' <summary>
    ''' Turns a key code into its stored form (bEncrypt True) or a stored one back into the code
    ''' (False). The stored form is Base64 of the code's UTF-8 text; a stored value that is not
    ''' Base64 is taken as the code itself.
    ''' </summary>
    Public Shared Sub EncryptKeyCode(ByRef szKeyCode As String, ByVal bEncrypt As Boolean)
        If bEncrypt Then
            szKeyCode = Convert.ToBase64String(Encoding.UTF8.GetBytes(szKeyCode))
        Else
            Try
                szKeyCode = Encoding.UTF8.GetString(Convert.FromBase64String(szKeyCode.Trim))
            Catch ex As FormatException
                szKeyCode = szKeyCode.Trim
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The stored form of a password: upper-case hex SHA-256 of its UTF-8 text.
    ''' </summary>
    Public Shared Function GetPasswordEncrypt(ByVal szPassword As String) As String
        Using sha As SHA256 = SHA256.Create()
            Dim bHash() As Byte = sha.ComputeHash(Encoding.UTF8.GetBytes(If(szPassword, "")))
            Return BitConverter.ToString(bHash).Replace("-", "")
        End Using
    End Function

    ''' <summary>
    ''' The registration check. No genuine registration key exists for this installation, so none
    ''' is accepted: the answer is always False, with the reason in szMsg.
    ''' </summary>
    Public Shared Function IsRegMatch(ByRef szMsg As String) As Boolean
        szMsg = "This copy is not registered."
        Return False
    End Function

    ''' <summary>
    ''' What the registration stored on this machine says: whether it expires (bIsExp), when
    ''' (dtExpDate; none for a transaction-limited trial) and its package (nModuleType). False when
    ''' nothing is stored.
    ''' </summary>
    Public Shared Function GetRegExpDate(ByRef bIsExp As Boolean, ByRef dtExpDate As DateTime, ByRef nModuleType As Integer) As Boolean
        Dim szExp As String = mdRegistry.mdRegGetLocalMachineString("RegExpDate", "")
        Dim szModule As String = mdRegistry.mdRegGetLocalMachineString("RegModule", "")
        If szExp = "" AndAlso szModule = "" Then Return False

        nModuleType = CInt(mdUtil.mdVal(szModule))
        bIsExp = szExp <> ""
        If Not DateTime.TryParseExact(szExp, "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtExpDate) Then
            dtExpDate = Nothing
        End If
        Return True
    End Function

    ''' <summary>
    ''' The licence name of a company: its name and address (lower-cased by the caller) with
    ''' everything but letters and digits left out, so spacing and punctuation do not change it.
    ''' </summary>
    Public Shared Function GetCompanyAddrLicenceName(ByVal szCompanyAddr As String) As String
        Return New String(szCompanyAddr.Where(Function(c) Char.IsLetterOrDigit(c)).ToArray())
    End Function

    ''' <summary>
    ''' The -gencode generator: a digest of a company's registration details (licence name,
    ''' edition, terminals, trial and expiry, startup type), which the same details give again. It is
    ''' not a key: IsRegMatch accepts no code. szInvalidName names a detail that is missing ("" when
    ''' none is).
    ''' </summary>
    Public Shared Function Encrypt_mPosCode(ByVal szCompany As String, ByVal nEdition As Integer, ByVal nTerminal As Integer, ByVal nAndroid As Integer,
                                            ByVal bTrial As Boolean, ByVal dtExpDate As Date, ByVal nStartUpType As enumStartUpType, ByVal nModule As Integer,
                                            ByRef szInvalidName As String, ByVal szRemark As String) As String
        szInvalidName = If(szCompany = "", "company", "")
        Dim szRequest As String = String.Join("|", szCompany, nEdition, nTerminal, nAndroid, If(bTrial, 1, 0),
                                              dtExpDate.ToString("yyyyMMdd"), CInt(nStartUpType), nModule, szRemark)
        Using sha As SHA256 = SHA256.Create()
            Dim szHex As String = BitConverter.ToString(sha.ComputeHash(Encoding.UTF8.GetBytes(szRequest))).Replace("-", "")
            ' Five groups of five, e.g. "3F2A1-9C0B7-...".
            Return String.Join("-", Enumerable.Range(0, 5).Select(Function(i) szHex.Substring(i * 5, 5)))
        End Using
    End Function

End Class
