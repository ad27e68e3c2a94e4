Imports System.Data.SqlClient

''' <summary>
''' The member receipts: every sale that printed a member code carries it in
''' TTrnHdr.trnhdrMbUniqueKey. Run sends the receipts not sent yet to the member service
''' (MMMchtTrnRcp), so that a member who scans the receipt gets its points there; the last receipt
''' sent is kept in the user setting "MbUploadLastTrnhdrid" (registry).
''' </summary>
Public Class clsMbUploadRcpTrn

    Private Shared _bRunning As Boolean = False

    ''' <summary>
    ''' The member codes of the receipts that are not void, oldest first.
    ''' </summary>
    Public Shared Sub GetAllUniqueKey(ByRef lstKey As List(Of String))
        lstKey.Clear()
        Using cn As New SqlConnection(mdConst.mdGetSQLConnectString(False))
            cn.Open()
            Using cmd As New SqlCommand("SELECT trnhdrMbUniqueKey FROM TTrnHdr WHERE trnhdrMbUniqueKey IS NOT NULL AND trnhdrMbUniqueKey<>'' AND trnhdrVoidDate IS NULL AND bchid=@bchid ORDER BY trnhdrid", cn)
                cmd.Parameters.AddWithValue("@bchid", gnBchid)
                Using rd As SqlDataReader = cmd.ExecuteReader()
                    While rd.Read()
                        lstKey.Add(CStr(rd(0)))
                    End While
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Sends the receipts made since the last run, in the background; a run still going makes the
    ''' next call return at once. Nothing is sent while no member merchant code is set.
    ''' </summary>
    Public Shared Sub Run()
        If _bRunning Then Exit Sub
        _bRunning = True
        Task.Run(Sub()
                     Try
                         Upload()
                     Catch ex As Exception
                         clsCommon.LogException("clsMbUploadRcpTrn.Run.Error : ", ex, "")
                     Finally
                         _bRunning = False
                     End Try
                 End Sub)
    End Sub

    Private Shared Sub Upload()
        Dim szMchtCode As String = clsMbCom.GetMchtCode()
        If szMchtCode = "" Then Exit Sub

        Dim nLastId As Integer = CInt(mdUtil.mdVal(mdRegistry.mdRegGetString("MbUploadLastTrnhdrid", "0")))
        Dim dt As New DataTable
        Using cn As New SqlConnection(mdConst.mdGetSQLConnectString(False))
            cn.Open()
            Using cmd As New SqlCommand("SELECT trnhdrid, trnhdrMbUniqueKey, trnhdrRcpStr, trnhdrRoundAmt, trnhdrCreateDate, ISNULL(trnhdrPointPrice,0) AS trnhdrPointPrice FROM TTrnHdr " &
                                        "WHERE trnhdrid>@last AND trnhdrMbUniqueKey IS NOT NULL AND trnhdrMbUniqueKey<>'' AND trnhdrVoidDate IS NULL AND bchid=@bchid ORDER BY trnhdrid", cn)
                cmd.Parameters.AddWithValue("@last", nLastId)
                cmd.Parameters.AddWithValue("@bchid", gnBchid)
                Using da As New SqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
        End Using
        If dt.Rows.Count = 0 Then Exit Sub

        Dim svc As New MemberWebSvc.Service1
        svc.Url = mdGetMemberWebSvcURL(svc.Url)
        Dim szHash As String = clsHWUniqueCode.GetHash
        For Each dr As DataRow In dt.Rows
            Dim nTrnhdrid As Integer = CInt(dr("trnhdrid"))
            ' The data is the receipt's member code as the receipt prints it.
            Dim szData As String = clsQRCode.GenEncryptCode(szMchtCode, CStr(dr("trnhdrRcpStr")), nTrnhdrid, CDec(dr("trnhdrRoundAmt")),
                                                            CDate(dr("trnhdrCreateDate")), 0, CDec(dr("trnhdrPointPrice")), 0)
            svc.MMMchtTrnRcp(mdTools.mdGetVersion(), szMchtCode, szHash, CStr(dr("trnhdrMbUniqueKey")), szData)
            mdRegistry.mdRegSetString("MbUploadLastTrnhdrid", CStr(nTrnhdrid))
        Next
    End Sub

End Class
