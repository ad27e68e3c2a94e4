Imports System.Data.SqlClient

''' <summary>
''' The ZKTeco fingerprint reader of the login, time attendance and finger registration screens.
''' Plain wrapper: the reader's SDK and driver are not on this machine, so Run finds no reader and
''' OnScan is never raised (the screens then work by password). Verify is real: it looks a scanned
''' template up among the users' stored fingers (TUsrFingerPnt).
''' </summary>
Public Class clsFingerPntZ

    ''' <summary>
    ''' A scan: message 1030 carries the image and the template of a finger put on the reader.
    ''' </summary>
    Public Event OnScan(ByVal message As Integer, ByVal DBHandle As IntPtr, ByVal imgBuffer As Byte(), ByVal templete As Byte(), ByVal size As Integer)

    Public mfpWidth As Integer = 288
    Public mfpHeight As Integer = 375

    ''' <summary>
    ''' Opens the reader; False when there is none.
    ''' </summary>
    Public Function Run() As Boolean
        Return False
    End Function

    Public Sub EndRun()
    End Sub

    ''' <summary>
    ''' Finds the active users of this branch with a stored finger equal to the scanned template:
    ''' the last one found in usrid and szUsrName, how many users matched in nMatchedCnt, and the
    ''' users in szError when more than one did.
    ''' </summary>
    Public Function Verify(ByVal bTemplate As Byte(), ByRef usrid As Integer, ByRef szUsrName As String, ByRef nMatchedCnt As Integer, ByRef szError As String) As Boolean
        nMatchedCnt = 0
        szError = ""
        If bTemplate Is Nothing Then Return False
        Dim dt As New DataTable
        Using cn As New SqlConnection(mdConst.mdGetSQLConnectString(False))
            cn.Open()
            Using cmd As New SqlCommand("SELECT u.usrid, u.usrName, f.* FROM TUsrFingerPnt AS f JOIN TUser AS u ON u.usrid=f.usrid AND u.bchid=f.bchid WHERE u.usrActive=1 AND f.bchid=@bchid", cn)
                cmd.Parameters.AddWithValue("@bchid", gnBchid)
                Using da As New SqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
        End Using
        For Each dr As DataRow In dt.Rows
            For n As Integer = 0 To 9
                Dim szCol As String = "usrFingerPnt" & n
                If Not dt.Columns.Contains(szCol) Then Continue For
                If TypeOf dr(szCol) Is Byte() AndAlso CType(dr(szCol), Byte()).SequenceEqual(bTemplate) Then
                    nMatchedCnt += 1
                    usrid = CInt(dr("usrid"))
                    szUsrName = CStr(dr("usrName"))
                    szError &= "clsFingerPntZ.Verify.Matched : usrid:" & usrid & " ,usrName:" & szUsrName & " ,usrFingerPnt:" & n & vbCrLf
                    Exit For
                End If
            Next
        Next
        If nMatchedCnt <= 1 Then szError = ""
        Return nMatchedCnt > 0
    End Function

End Class
