Imports System.IO
Public Class clsMbCom
    ''' <summary>
    ''' True only when the hash that clsHWUniqueCode computes for this machine equals the key stored
    ''' under General/Key in licence.dat, compared as whole strings.
    ''' </summary>
    Public Shared Function IsHWKeyOK() As Boolean
        Dim szs1 As String
        Dim szS2 As String

        szs1 = clsHWUniqueCode.GetHash
        szS2 = clsMbCom.GetHWKey
        Return szs1 = szS2

    End Function


    ''' <summary>
    ''' Returns the shared per-machine folder used by every settings and transaction file, creating
    ''' it when absent so later writes into it do not fail.
    ''' </summary>
    Public Shared Function GetCommonAppDataPath() As String

        Dim ss As String
        Dim nL As Integer

        ss = System.Windows.Forms.Application.CommonAppDataPath
        nL = ss.LastIndexOf(Path.DirectorySeparatorChar)
        ss = ss.Substring(0, nL + 1) + "1.0.0.0"
        If Not System.IO.Directory.Exists(ss) Then
            System.IO.Directory.CreateDirectory(ss)
        End If
        Return ss

    End Function


    ''' <summary>
    ''' Plain settings such as the rate, printer, company name, window position and receipt texts
    ''' live in setting.txt inside that folder.
    ''' </summary>
    Public Shared Function GetSettingFileName() As String
        Return clsMbCom.GetCommonAppDataPath + "\setting.txt"
    End Function

    ''' <summary>
    ''' Passwords and the hardware key are kept apart from the plain settings, in licence.dat in the
    ''' same folder.
    ''' </summary>
    Public Shared Function GetSecureFileName() As String
        Return clsMbCom.GetCommonAppDataPath + "\licence.dat"
    End Function

    ''' <summary>
    ''' Read from the General section under the key CovRate, with 0 passed as the default;
    ''' SetConvRate writes the same key.
    ''' </summary>
    Public Shared Function GetConvRate() As Integer
        Return clsIniPf.GetInt(clsMbCom.GetSettingFileName, "General", "CovRate", 0)
    End Function

    Public Shared Sub SetConvRate(nRate As Integer)
        clsIniPf.SetInt(clsMbCom.GetSettingFileName, "General", "CovRate", nRate)
    End Sub

    Public Shared Function GetMchtCode() As String
        Return clsIniPf.GetStr(clsMbCom.GetSettingFileName, "General", "MchtCode", "")
    End Function

    Public Shared Sub SetMchtCode(szMchtCode As String)
        clsIniPf.SetStr(clsMbCom.GetSettingFileName, "General", "MchtCode", szMchtCode)
    End Sub

    Public Shared Function GetPrinterName() As String
        Return clsIniPf.GetStr(clsMbCom.GetSettingFileName, "General", "PrinterName", "")
    End Function

    Public Shared Sub SetPrinterName(szPrinterName As String)
        clsIniPf.SetStr(clsMbCom.GetSettingFileName, "General", "PrinterName", szPrinterName)
    End Sub

    Public Shared Function GetCompName() As String
        Return clsIniPf.GetStr(clsMbCom.GetSettingFileName, "General", "CompName", "")
    End Function
    ''' <summary>
    ''' Both passwords are read from and written to licence.dat, section General, under the keys
    ''' PwAdmin and PwSales.
    ''' </summary>
    Public Shared Function GetPwAdmin() As String
        Return clsIniPf.GetStr(clsMbCom.GetSecureFileName, "General", "PwAdmin", "")
    End Function

    Public Shared Function GetPwSales() As String
        Return clsIniPf.GetStr(clsMbCom.GetSecureFileName, "General", "PwSales", "")
    End Function

    Public Shared Sub SetPwAdmin(szPwAdmin As String)
        clsIniPf.SetStr(clsMbCom.GetSecureFileName, "General", "PwAdmin", szPwAdmin)
    End Sub
    Public Shared Sub SetPwSales(szPwSales As String)
        clsIniPf.SetStr(clsMbCom.GetSecureFileName, "General", "PwSales", szPwSales)
    End Sub
    Public Shared Sub SetCompName(szCompName As String)
        clsIniPf.SetStr(clsMbCom.GetSettingFileName, "General", "CompName", szCompName)
    End Sub

    ''' <summary>
    ''' Stored as an integer under the key WebTrn, with 0 passed as the default; the getter and the
    ''' setter share the key.
    ''' </summary>
    Public Shared Function GetAllowWebTrn() As Integer
        Return clsIniPf.GetInt(clsMbCom.GetSettingFileName, "General", "WebTrn", 0)
    End Function

    Public Shared Sub SetAllowWebTrn(nX As Integer)
        clsIniPf.SetInt(clsMbCom.GetSettingFileName, "General", "WebTrn", nX)
    End Sub

    ''' <summary>
    ''' The window position keys X and Y live in the Position section, with 0 as the default.
    ''' </summary>
    Public Shared Function GetWinPosX() As Integer
        Return clsIniPf.GetInt(clsMbCom.GetSettingFileName, "Position", "X", 0)
    End Function

    Public Shared Sub SetWinPosX(nX As Integer)
        clsIniPf.SetInt(clsMbCom.GetSettingFileName, "Position", "X", nX)
    End Sub

    Public Shared Function GetWinPosY() As Integer
        Return clsIniPf.GetInt(clsMbCom.GetSettingFileName, "Position", "Y", 0)
    End Function

    Public Shared Sub SetWinPosY(nY As Integer)
        clsIniPf.SetInt(clsMbCom.GetSettingFileName, "Position", "Y", nY)
    End Sub

    ''' <summary>
    ''' Reads the Width key in Position with 30 as the default; SetWinPosSize writes the same key.
    ''' </summary>
    Public Shared Function GetWinPosSize(nSize As Integer) As Integer
        Return clsIniPf.GetInt(clsMbCom.GetSettingFileName, "Position", "Width", 30)
    End Function

    Public Shared Sub SetWinPosSize(nWidth As Integer)
        clsIniPf.SetInt(clsMbCom.GetSettingFileName, "Position", "Width", nWidth)
    End Sub

    ''' <summary>
    ''' The top, bottom and instruction receipt texts are stored as strings in the Receipt section,
    ''' each getter paired with the setter of the same key.
    ''' </summary>
    Public Shared Sub SetRcpMsgTop(szMsg As String)
        clsIniPf.SetStr(clsMbCom.GetSettingFileName, "Receipt", "RcpMsgTop", szMsg)
    End Sub

    Public Shared Function GetRcpMsgTop() As String
        Return clsIniPf.GetStr(clsMbCom.GetSettingFileName, "Receipt", "RcpMsgTop", "")
    End Function

    Public Shared Sub SetRcpMsgBtm(szMsg As String)
        clsIniPf.SetStr(clsMbCom.GetSettingFileName, "Receipt", "RcpMsgBtm", szMsg)
    End Sub

    Public Shared Function GetRcpMsgBtm() As String
        Return clsIniPf.GetStr(clsMbCom.GetSettingFileName, "Receipt", "RcpMsgBtm", "")
    End Function
    Public Shared Sub SetRcpMsgInstruct(szMsg As String)
        clsIniPf.SetStr(clsMbCom.GetSettingFileName, "Receipt", "RcpMsgInstruct", szMsg)
    End Sub

    Public Shared Function GetRcpMsgInstruct() As String
        Return clsIniPf.GetStr(clsMbCom.GetSettingFileName, "Receipt", "RcpMsgInstruct", "")
    End Function

    ''' <summary>
    ''' The registration key goes to setting.txt under the Key section, unlike the hardware key,
    ''' which SetHWKey and GetHWKey keep in licence.dat under General/Key for IsHWKeyOK.
    ''' </summary>
    Public Shared Function GetRegKey() As String
        Return clsIniPf.GetStr(clsMbCom.GetSettingFileName, "Key", "RegKey", "")
    End Function

    Public Shared Sub SetRegKey(szKey As String)
        clsIniPf.SetStr(clsMbCom.GetSettingFileName, "Key", "RegKey", szKey)
    End Sub

    Public Shared Sub SetHWKey(szKey As String)
        clsIniPf.SetStr(clsMbCom.GetSecureFileName, "General", "Key", szKey)
    End Sub

    Public Shared Function GetHWKey() As String
        Return clsIniPf.GetStr(clsMbCom.GetSecureFileName, "General", "Key", "")
    End Function


End Class
