''' <summary>
''' The mail account the end-of-day report goes out from, as set in the back office (TCommon
''' EmailRpt* rows of this branch). clsEmailSmtp sends from and to _szUserName.
''' </summary>
Public Class clsEmailRpt
    Public _szSmtpServer As String = ""
    Public _nSmtpPort As Integer = 0
    Public _szUserName As String = ""
    Public _szPassword As String = ""

    ''' <summary>False when the settings cannot be read or no server or user name is set.</summary>
    Public Function LoadEmailData() As Boolean
        Dim dt As New DataTable
        If Not mdSQLFillParam("SELECT comid, comString, comInt32 FROM TCommon WHERE bchid=@bchid AND comid IN (@smtp, @user, @pwd)", dt,
                              "@bchid", gnBchid, "@smtp", CInt(enumTCommon.EmailRptSMTPServer),
                              "@user", CInt(enumTCommon.EmailRptUserName), "@pwd", CInt(enumTCommon.EmailRptPassword)) Then Return False

        For Each dr As DataRow In dt.Rows
            Dim szValue As String = If(dr("comString") Is DBNull.Value, "", CStr(dr("comString"))).Trim
            Select Case CInt(dr("comid"))
                Case enumTCommon.EmailRptSMTPServer
                    _szSmtpServer = szValue
                    _nSmtpPort = CInt(mdUtil.mdVal(dr("comInt32")))
                Case enumTCommon.EmailRptUserName
                    _szUserName = szValue
                Case enumTCommon.EmailRptPassword
                    _szPassword = szValue
            End Select
        Next
        If _nSmtpPort = 0 Then _nSmtpPort = 25
        Return _szSmtpServer <> "" AndAlso _szUserName <> ""
    End Function
End Class
