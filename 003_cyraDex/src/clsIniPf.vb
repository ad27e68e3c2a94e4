' Shared wrappers that read and write INI-file values through the Win32 private-profile API.
' Strings are read into a 256-character buffer that the API fills, and the result is cut at the
' first null character. Integers are read with GetPrivateProfileInt, which returns the given
' default when the key is missing. Writes pass values as text and return the API's result, which
' is nonzero on success.
Option Explicit On

Public Class clsIniPf

  ''' <summary>
  ''' Unicode in the Declare marshals strings as UTF-16, matching the W entry points named in each
  ''' Alias.
  ''' </summary>
  Private Declare Unicode Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringW" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer


  Private Declare Unicode Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringW" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

  Private Declare Unicode Function GetPrivateProfileInt Lib "kernel32" Alias "GetPrivateProfileIntW" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As Integer, ByVal lpFileName As String) As Integer


  Public Shared Function SetStr(ByVal szFilePath As String, ByVal szSection As String, ByVal szKey As String, ByVal szValue As String) As Integer
    Dim lRetValue As Integer
    lRetValue = WritePrivateProfileString(szSection, szKey, szValue, szFilePath)
    ' Returns the API result unchanged; zero means the write failed.
    SetStr = lRetValue
  End Function

  Private Shared Function subGetPrivateProfileString(ByVal szFilePath As String, ByVal szSection As String, ByVal szKey As String, ByRef szValue As String, Optional ByVal szDefault As String = "") As Integer
    Dim lRetValue As Integer
    Dim lcRetStr As String
    ' Preallocates 256 null characters for the API to fill; values longer than 255 characters come
    ' back truncated.
    lcRetStr = New String(Microsoft.VisualBasic.Chr(0), 256)

    lRetValue = GetPrivateProfileString(szSection, szKey, szDefault, lcRetStr, 256, szFilePath)
    ' The API's character count is returned to the caller, but the string itself is recovered by
    ' cutting at the first null.
    szValue = mdFixNullString(lcRetStr)
    subGetPrivateProfileString = lRetValue
  End Function


  ''' <summary>
  ''' When the key or section is missing, the API copies szDefault into the buffer, so the default
  ''' is what is returned.
  ''' </summary>
  Public Shared Function GetStr(ByVal szFilePath As String, ByVal szSection As String, ByVal szKey As String, Optional ByVal szDefault As String = "") As String
    Dim szValue As String
    szValue = ""
    Call subGetPrivateProfileString(szFilePath, szSection, szKey, szValue, szDefault)
    GetStr = szValue
  End Function

  Public Shared Function SetInt(ByVal szFilePath As String, ByVal szSection As String, ByVal szKey As String, ByVal nValue As Integer) As Integer
    Dim lRetValue As Integer

    Dim szValue As String
    szValue = nValue.ToString
    lRetValue = WritePrivateProfileString(szSection, szKey, szValue, szFilePath)
    SetInt = lRetValue
  End Function

  Public Shared Function GetInt(ByVal szFilePath As String, ByVal szSection As String, ByVal szKey As String, Optional ByVal nDefault As Integer = 0) As Integer
    Dim lRetValue As Integer
    ' A missing key returns nDefault.
    lRetValue = GetPrivateProfileInt(szSection, szKey, nDefault, szFilePath)
    GetInt = lRetValue

  End Function

  ''' <summary>
  ''' InStr is 1-based, so keeping pos - 1 characters drops the null and everything after it. "ab"
  ''' followed by Chr(0) gives pos 3 and returns "ab". A string with no null is returned unchanged.
  ''' </summary>
  Public Shared Function mdFixNullString(ByRef szStr As String) As String
    Dim pos As Long

    pos = InStr(szStr, Chr(0))
    If pos > 0 Then
      mdFixNullString = Left(szStr, pos - 1)
    Else
      mdFixNullString = szStr
    End If
  End Function
End Class
