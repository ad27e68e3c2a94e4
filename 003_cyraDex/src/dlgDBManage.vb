''' <summary>
''' Provides a maintenance dialog whose buttons wipe or reset data in the connected SQL Server
''' database by running fixed lists of T-SQL statements. ClearData and ClearDataHQ build arrays of
''' TRUNCATE, DBCC CHECKIDENT and UPDATE statements and send them one by one over a single
''' clsSQLConn opened from mdGetSQLConnectString(True). The other button handlers loop over their
''' own lists through mdSQLFillData and stop at the first statement that fails. ClearData hands off
''' to ClearDataHQ when the shared gnBchid equals 9999. Both append SQL text from InsertCstRecord,
''' which reads gnBchid when the text is built, so the order in which the lists are filled and sent
''' matters.
''' </summary>
Public Class dlgDBManage

    ''' <summary>
    ''' Sets the OK result before closing, so a caller that opened the dialog with ShowDialog
    ''' receives DialogResult.OK.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reports Cancel to the opener and closes the dialog.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns True only when every non-empty entry has been sent without an exception. A failing
    ''' statement shows a message box and returns False, and a connection that fails IsConnOK
    ''' returns False with no message. The list has 100 slots, indices 0 to 99. It empties tables,
    ''' reseeds identities, stamps every row of several setup tables with the current gnBchid, and
    ''' finally rebuilds the CASH customer and branch-info rows.
    ''' </summary>
    Public Shared Function ClearData() As Boolean
        Dim clearsql() As String
        ' A gnBchid of 9999 is routed to ClearDataHQ instead. That list leaves TBchInfo and the
        ' bchid stamping alone, adds TStoCommLvl, and has no reseeds for TChrTrn, TTmAttLog or
        ' TTrnPym.
        If gnBchid = 9999 Then
            Return ClearDataHQ()
        End If

        ' The array has a fixed upper bound of 99. Adding a statement means raising that bound;
        ' otherwise the assignment throws IndexOutOfRangeException before any SQL is sent.
        ReDim clearsql(0 To 99)
        clearsql(0) = " TRUNCATE TABLE TAxisCstEye"
        clearsql(1) = " TRUNCATE TABLE TBchInfo"
        clearsql(2) = " TRUNCATE TABLE TChrTrn"
        ' Each reseed sits right after the TRUNCATE of the same table, so the table is empty when
        ' CHECKIDENT runs and the next inserted row takes identity value 1.
        clearsql(3) = " DBCC CHECKIDENT('TChrTrn', RESEED, 1) "
        clearsql(4) = " TRUNCATE TABLE TCommission"
        clearsql(5) = " TRUNCATE TABLE TCst"
        clearsql(6) = " TRUNCATE TABLE TCstmg"
        clearsql(7) = " TRUNCATE TABLE TCstPoint"
        clearsql(8) = " TRUNCATE TABLE TCstPym"
        clearsql(9) = " TRUNCATE TABLE TCstSpr"
        clearsql(10) = " TRUNCATE TABLE TCstStoDpst"
        clearsql(11) = " TRUNCATE TABLE TDocName"
        clearsql(12) = " TRUNCATE TABLE TDOTrnDtl"
        clearsql(13) = " TRUNCATE TABLE TDOTrnHdr"
        clearsql(14) = " TRUNCATE TABLE TDpstHdr"
        clearsql(15) = " TRUNCATE TABLE TDscntOption"
        clearsql(16) = " TRUNCATE TABLE TDscntPermission"
        clearsql(17) = " TRUNCATE TABLE TDscntRef"
        clearsql(18) = " TRUNCATE TABLE TElog"
        clearsql(19) = " TRUNCATE TABLE TGdRcvDtl"
        clearsql(20) = " TRUNCATE TABLE TGdRcvHdr"
        clearsql(21) = " TRUNCATE TABLE TInvlog"
        clearsql(22) = " TRUNCATE TABLE TItmGrp"
        clearsql(23) = " TRUNCATE TABLE TItmType"
        clearsql(24) = " TRUNCATE TABLE TKtnDtl"
        clearsql(25) = " TRUNCATE TABLE TLog"
        clearsql(26) = " TRUNCATE TABLE TLogDel"
        clearsql(27) = " DBCC CHECKIDENT('TLogDel', RESEED, 1) "
        clearsql(28) = " TRUNCATE TABLE TMapItmCat"
        clearsql(29) = " DBCC CHECKIDENT('TMapItmCat', RESEED, 1) "
        clearsql(30) = " TRUNCATE TABLE TMapItmPnt"
        clearsql(31) = " DBCC CHECKIDENT('TMapItmPnt', RESEED, 1) "
        clearsql(32) = " TRUNCATE TABLE TMapItmPrice"
        clearsql(33) = " DBCC CHECKIDENT('TMapItmPrice', RESEED, 1) "
        clearsql(34) = " TRUNCATE TABLE TMapItmProp"
        clearsql(35) = " DBCC CHECKIDENT('TMapItmProp', RESEED, 1) "
        clearsql(36) = " TRUNCATE TABLE TMapMnItmStoItm"
        clearsql(37) = " DBCC CHECKIDENT('TMapMnItmStoItm', RESEED, 1) "
        clearsql(38) = " TRUNCATE TABLE TMapMnKtnDtlCat"
        clearsql(39) = " TRUNCATE TABLE TMapUsrKtn"
        clearsql(40) = " TRUNCATE TABLE TMnCat"
        clearsql(41) = " TRUNCATE TABLE TMnCmb"
        clearsql(42) = " TRUNCATE TABLE TMnItem"
        clearsql(43) = " TRUNCATE TABLE TMnKtnDtlCat"
        clearsql(44) = " TRUNCATE TABLE TMnPrice"
        clearsql(45) = " TRUNCATE TABLE TMnProp"
        clearsql(46) = " TRUNCATE TABLE TMnStoImg"
        clearsql(47) = " TRUNCATE TABLE TOdrDtl"
        clearsql(48) = " TRUNCATE TABLE TOdrHdr"
        clearsql(49) = " TRUNCATE TABLE TPmtSchd"
        clearsql(50) = " TRUNCATE TABLE TPmtSchdDtl"
        clearsql(51) = " TRUNCATE TABLE TPmtSchdHdr"
        clearsql(52) = " TRUNCATE TABLE TPmtSchdRef"
        clearsql(53) = " TRUNCATE TABLE TPntDtl"
        clearsql(54) = " TRUNCATE TABLE TPntHdr"
        clearsql(55) = " TRUNCATE TABLE TRefLocal"
        clearsql(56) = " TRUNCATE TABLE TRepym"
        clearsql(57) = " TRUNCATE TABLE TSalesTrg"
        clearsql(58) = " DBCC CHECKIDENT('TSalesTrg', RESEED, 1) "
        clearsql(59) = " TRUNCATE TABLE TSmsBlock"
        clearsql(60) = " TRUNCATE TABLE TStoAdj"
        clearsql(61) = " TRUNCATE TABLE TStoAdtDtl"
        clearsql(62) = " TRUNCATE TABLE TStoAdtHdr"
        clearsql(63) = " TRUNCATE TABLE TStoAsmDtl"
        ' From here the setup tables are kept rather than emptied. Each UPDATE has no WHERE
        ' clause, so every row takes the current gnBchid, which is concatenated into the text. For
        ' example, gnBchid = 3 gives UPDATE TUnit SET bchid=3;.
        clearsql(64) = " TRUNCATE TABLE TStoAsmHdr"
        clearsql(65) = " TRUNCATE TABLE TStoDpstDtl"
        clearsql(66) = " TRUNCATE TABLE TStoDpstHdr"
        clearsql(67) = " TRUNCATE TABLE TStoDpstTrn"
        clearsql(68) = " TRUNCATE TABLE TStoIssDtl"
        clearsql(69) = " TRUNCATE TABLE TStoIssHdr"
        clearsql(70) = " TRUNCATE TABLE TStoItmAcc"
        clearsql(71) = " TRUNCATE TABLE TStoItmBom"
        clearsql(72) = " TRUNCATE TABLE TStoItmCat"
        clearsql(73) = " TRUNCATE TABLE TStoItmMvg"
        ' Runs after the blanket bchid update on TCommon and zeroes comInt32 only on the listed
        ' comid rows. ClearDataHQ uses the same three TCommon statements, while btDelTrans_Click
        ' zeroes comInt64 for comid 140 alone.
        clearsql(74) = " TRUNCATE TABLE TStoItmUom"
        clearsql(75) = " TRUNCATE TABLE TStoTrans"
        clearsql(76) = " TRUNCATE TABLE TTmAttLog"
        ' Restarts the running number and the last header and detail ids of document prefix docid
        ' 1 at zero.
        clearsql(77) = " DBCC CHECKIDENT('TTmAttLog', RESEED, 1) "
        clearsql(78) = " TRUNCATE TABLE TTrnDtl"
        clearsql(79) = " TRUNCATE TABLE TTrnHdr"
        clearsql(80) = " TRUNCATE TABLE TTrnKnkOff"
        clearsql(81) = " TRUNCATE TABLE TTrnPym"
        clearsql(82) = " DBCC CHECKIDENT('TTrnPym', RESEED, 1) "
        clearsql(83) = " TRUNCATE TABLE TUsrFingerPnt"
        clearsql(84) = " UPDATE TUnit SET bchid=" & gnBchid & "; "
        clearsql(85) = " UPDATE TUser SET bchid=" & gnBchid & "; "
        clearsql(86) = " UPDATE TXmlSto SET bchid=" & gnBchid & "; "
        clearsql(87) = " UPDATE TTblPos SET bchid=" & gnBchid & "; "
        clearsql(88) = " UPDATE TRefVal SET bchid=" & gnBchid & "; "
        clearsql(89) = " UPDATE TPymType SET bchid=" & gnBchid & "; "
        clearsql(90) = " UPDATE TPntInfo SET bchid=" & gnBchid & "; "
        clearsql(91) = " UPDATE TLang SET bchid=" & gnBchid & "; "
        clearsql(92) = " UPDATE TKitchen SET bchid=" & gnBchid & "; "
        clearsql(93) = " UPDATE TCommon SET bchid=" & gnBchid & "; "
        clearsql(94) = " UPDATE TCommon SET comInt32=0 where comid in(26,87,88,89,92,95,96,115); "
        clearsql(95) = " UPDATE TCommon SET comInt64=0 where comid in(139,140); "
        clearsql(96) = " UPDATE TCommon SET comInt32=0 where comid in(188,189); "
        clearsql(97) = " UPDATE TDocPrefix SET docRunningNo=0, docHdrLastId=0, docDtlLastId=0 where docid=1; "
        ' Both helpers return SQL text built from gnBchid at this moment. InsertBchInfoRecord
        ' returns an empty string unless gnBchid is 0, which is why the loop below skips empty
        ' entries.
        clearsql(98) = InsertCstRecord()
        clearsql(99) = InsertBchInfoRecord()


        Try
            Dim DTTemp As New DataTable
            Dim strSQl As String
            Dim DSData As New DataSet

            ' One connection serves the whole list, and _nConnTimeOut is assigned before
            ' IsConnOK(False) is called, so the value is in place for that check.
            Using sqlConn As New clsSQLConn(mdGetSQLConnectString(True))
                sqlConn._nConnTimeOut = 180
                If sqlConn.IsConnOK(False) Then
                    Try
                        ' Statements are sent in array order. This keeps each reseed after its
                        ' TRUNCATE and the CASH customer script after TCst and TTrnHdr are
                        ' emptied. The first exception jumps to the inner handler, and later
                        ' statements are never sent.
                        For I As Integer = 0 To clearsql.Length - 1
                            If clearsql(I) <> "" Then
                                strSQl = clearsql(I)
                                ' DSData only serves as the target FillData requires. Its contents
                                ' are not read afterwards, and the same DataSet is reused for
                                ' every statement.
                                sqlConn.FillData(strSQl, DSData, Nothing)
                            End If
                        Next
                    Catch ex As Exception
                        ' This handler shows the message and returns False, so a failed statement
                        ' is reported to the caller as a failed delete.
                        MsgBox("Delete fail: " + ex.Message, MsgBoxStyle.Information)
                        Return False
                    End Try
                Else
                    Return False
                End If
            End Using
        Catch ex As Exception
            MsgBox("Delete fail: " + ex.Message, MsgBoxStyle.Information)
            Return False
        End Try

        ' Reached only when the loop has finished without an exception.
        Return True
    End Function

    ''' <summary>
    ''' Follows the same flow as ClearData with an 86-entry list, indices 0 to 85. Every slot is
    ''' filled, so the loop sends each entry as it stands. This method is Public Shared and can be
    ''' called directly; reached through ClearData, gnBchid is 9999 when its SQL is built.
    ''' </summary>
    Public Shared Function ClearDataHQ() As Boolean
        Dim clearsql() As String
        ReDim clearsql(0 To 85)
        clearsql(0) = " TRUNCATE TABLE TAxisCstEye"
        clearsql(1) = " TRUNCATE TABLE TChrTrn"
        clearsql(2) = " TRUNCATE TABLE TCommission"
        clearsql(3) = " TRUNCATE TABLE TCst"
        clearsql(4) = " TRUNCATE TABLE TCstmg"
        clearsql(5) = " TRUNCATE TABLE TCstPoint"
        clearsql(6) = " TRUNCATE TABLE TCstPym"
        clearsql(7) = " TRUNCATE TABLE TCstSpr"
        clearsql(8) = " TRUNCATE TABLE TCstStoDpst"
        clearsql(9) = " TRUNCATE TABLE TDocName"
        clearsql(10) = " TRUNCATE TABLE TDOTrnDtl"
        clearsql(11) = " TRUNCATE TABLE TDOTrnHdr"
        clearsql(12) = " TRUNCATE TABLE TDpstHdr"
        clearsql(13) = " TRUNCATE TABLE TDscntOption"
        clearsql(14) = " TRUNCATE TABLE TDscntPermission"
        clearsql(15) = " TRUNCATE TABLE TDscntRef"
        clearsql(16) = " TRUNCATE TABLE TElog"
        clearsql(17) = " TRUNCATE TABLE TGdRcvDtl"
        clearsql(18) = " TRUNCATE TABLE TGdRcvHdr"
        clearsql(19) = " TRUNCATE TABLE TInvlog"
        clearsql(20) = " TRUNCATE TABLE TItmGrp"
        clearsql(21) = " TRUNCATE TABLE TItmType"
        clearsql(22) = " TRUNCATE TABLE TKtnDtl"
        clearsql(23) = " TRUNCATE TABLE TLog"
        clearsql(24) = " TRUNCATE TABLE TLogDel"
        clearsql(25) = " DBCC CHECKIDENT('TLogDel', RESEED, 1) "
        clearsql(26) = " TRUNCATE TABLE TMapItmCat"
        clearsql(27) = " DBCC CHECKIDENT('TMapItmCat', RESEED, 1) "
        clearsql(28) = " TRUNCATE TABLE TMapItmPnt"
        clearsql(29) = " DBCC CHECKIDENT('TMapItmPnt', RESEED, 1) "
        clearsql(30) = " TRUNCATE TABLE TMapItmPrice"
        clearsql(31) = " DBCC CHECKIDENT('TMapItmPrice', RESEED, 1) "
        clearsql(32) = " TRUNCATE TABLE TMapItmProp"
        clearsql(33) = " DBCC CHECKIDENT('TMapItmProp', RESEED, 1) "
        clearsql(34) = " TRUNCATE TABLE TMapMnItmStoItm"
        clearsql(35) = " DBCC CHECKIDENT('TMapMnItmStoItm', RESEED, 1) "
        clearsql(36) = " TRUNCATE TABLE TMapMnKtnDtlCat"
        clearsql(37) = " TRUNCATE TABLE TMapUsrKtn"
        clearsql(38) = " TRUNCATE TABLE TMnCat"
        clearsql(39) = " TRUNCATE TABLE TMnCmb"
        clearsql(40) = " TRUNCATE TABLE TMnItem"
        clearsql(41) = " TRUNCATE TABLE TMnKtnDtlCat"
        clearsql(42) = " TRUNCATE TABLE TMnPrice"
        clearsql(43) = " TRUNCATE TABLE TMnProp"
        clearsql(44) = " TRUNCATE TABLE TMnStoImg"
        clearsql(45) = " TRUNCATE TABLE TOdrDtl"
        clearsql(46) = " TRUNCATE TABLE TOdrHdr"
        clearsql(47) = " TRUNCATE TABLE TPmtSchd"
        clearsql(48) = " TRUNCATE TABLE TPmtSchdDtl"
        clearsql(49) = " TRUNCATE TABLE TPmtSchdHdr"
        clearsql(50) = " TRUNCATE TABLE TPmtSchdRef"
        clearsql(51) = " TRUNCATE TABLE TPntDtl"
        clearsql(52) = " TRUNCATE TABLE TPntHdr"
        clearsql(53) = " TRUNCATE TABLE TRefLocal"
        clearsql(54) = " TRUNCATE TABLE TRepym"
        clearsql(55) = " TRUNCATE TABLE TSalesTrg"
        clearsql(56) = " DBCC CHECKIDENT('TSalesTrg', RESEED, 1) "
        clearsql(57) = " TRUNCATE TABLE TSmsBlock"
        clearsql(58) = " TRUNCATE TABLE TStoAdj"
        clearsql(59) = " TRUNCATE TABLE TStoAdtDtl"
        clearsql(60) = " TRUNCATE TABLE TStoAdtHdr"
        clearsql(61) = " TRUNCATE TABLE TStoAsmDtl"
        clearsql(62) = " TRUNCATE TABLE TStoAsmHdr"
        clearsql(63) = " TRUNCATE TABLE TStoCommLvl"
        clearsql(64) = " TRUNCATE TABLE TStoDpstDtl"
        clearsql(65) = " TRUNCATE TABLE TStoDpstHdr"
        clearsql(66) = " TRUNCATE TABLE TStoDpstTrn"
        clearsql(67) = " TRUNCATE TABLE TStoIssDtl"
        clearsql(68) = " TRUNCATE TABLE TStoIssHdr"
        clearsql(69) = " TRUNCATE TABLE TStoItmAcc"
        clearsql(70) = " TRUNCATE TABLE TStoItmBom"
        clearsql(71) = " TRUNCATE TABLE TStoItmCat"
        clearsql(72) = " TRUNCATE TABLE TStoItmMvg"
        clearsql(73) = " TRUNCATE TABLE TStoItmUom"
        clearsql(74) = " TRUNCATE TABLE TStoTrans"
        clearsql(75) = " TRUNCATE TABLE TTmAttLog"
        clearsql(76) = " TRUNCATE TABLE TTrnDtl"
        clearsql(77) = " TRUNCATE TABLE TTrnHdr"
        clearsql(78) = " TRUNCATE TABLE TTrnKnkOff"
        clearsql(79) = " TRUNCATE TABLE TTrnPym"
        clearsql(80) = " TRUNCATE TABLE TUsrFingerPnt"
        clearsql(81) = " UPDATE TCommon SET comInt32=0 where comid in(26,87,88,89,92,95,96,115); "
        clearsql(82) = " UPDATE TCommon SET comInt64=0 where comid in(139,140); "
        clearsql(83) = " UPDATE TCommon SET comInt32=0 where comid in(188,189); "
        clearsql(84) = " UPDATE TDocPrefix SET docRunningNo=0, docHdrLastId=0, docDtlLastId=0 where docid=1; "

        ' InsertCstRecord reads gnBchid here. Reached through ClearData, that value is 9999, so
        ' the CASH check and any cstid move target bchid 9999, while the inserted row takes its
        ' bchid from TCompany.
        clearsql(85) = InsertCstRecord()

        Try
            Dim DTTemp As New DataTable
            Dim strSQl As String
            Dim DSData As New DataSet

            Using sqlConn As New clsSQLConn(mdGetSQLConnectString(True))
                sqlConn._nConnTimeOut = 180
                If sqlConn.IsConnOK(False) Then
                    Try
                        For I As Integer = 0 To clearsql.Length - 1
                            strSQl = clearsql(I)
                            sqlConn.FillData(strSQl, DSData, Nothing)
                        Next
                    Catch ex As Exception
                        MsgBox("Delete fail: " + ex.Message, MsgBoxStyle.Information)
                        Return False
                    End Try
                Else
                    Return False
                End If
            End Using
        Catch ex As Exception
            MsgBox("Delete fail: " + ex.Message, MsgBoxStyle.Information)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' ClearData picks the branch or HQ list itself.
    ''' </summary>
    Private Sub btDelMenu_Click(sender As Object, e As EventArgs) Handles btDelMenu.Click
        If MsgBox("Are you sure to delete Menu & Transaction?", vbYesNo + vbInformation) = vbNo Then
            Exit Sub
        End If

        ' ClearData shows its own failure messages, so a False result needs nothing further here.
        Dim blOK As Boolean = ClearData()

        If blOK = True Then
            ' Called only after ClearData returns True, and before the success message.
            clsUpdateSQL.CheckDiscountItem()
            MsgBox("Delete Successful.", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Clears transaction-type tables while keeping customers, menu, stock items and settings, and
    ''' both confirmations must be answered Yes. Each statement goes through mdSQLFillData, and a
    ''' False return is turned into an exception carrying the trimmed statement text. The message
    ''' box therefore names the statement that failed, and statements before it stay applied.
    ''' </summary>
    Private Sub btDelTrans_Click(sender As Object, e As EventArgs) Handles btDelTrans.Click
        Dim clearsql() As String
        Dim clearIdentsql() As String
        ReDim clearsql(0 To 38)
        ReDim clearIdentsql(0 To 2)
        Dim DTTemp As New DataTable
        If MsgBox("Are you sure to delete all transaction?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbNo Then Exit Sub
        If MsgBox("Make sure no input purchase invoice. Do you wish to continue?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbNo Then Exit Sub

        clearsql(0) = " TRUNCATE TABLE TAxisCstEye"
        clearsql(1) = " TRUNCATE TABLE TChrTrn"
        clearsql(2) = " TRUNCATE TABLE TCommission"
        clearsql(3) = " TRUNCATE TABLE TCstPoint"
        clearsql(4) = " TRUNCATE TABLE TCstPym"
        clearsql(5) = " TRUNCATE TABLE TDocName"
        clearsql(6) = " TRUNCATE TABLE TDOTrnDtl"
        clearsql(7) = " TRUNCATE TABLE TDOTrnHdr"
        clearsql(8) = " TRUNCATE TABLE TDpstHdr"
        clearsql(9) = " TRUNCATE TABLE TElog"
        clearsql(10) = " TRUNCATE TABLE TGdRcvDtl"
        clearsql(11) = " TRUNCATE TABLE TGdRcvHdr"
        clearsql(12) = " TRUNCATE TABLE TInvlog"
        clearsql(13) = " TRUNCATE TABLE TLog"
        clearsql(14) = " TRUNCATE TABLE TOdrDtl"
        clearsql(15) = " TRUNCATE TABLE TOdrHdr"
        clearsql(16) = " TRUNCATE TABLE TPntDtl"
        clearsql(17) = " TRUNCATE TABLE TPntHdr"
        clearsql(18) = " TRUNCATE TABLE TRepym"
        clearsql(19) = " TRUNCATE TABLE TStoAdj"
        clearsql(20) = " TRUNCATE TABLE TStoAdtDtl"
        clearsql(21) = " TRUNCATE TABLE TStoAdtHdr"
        clearsql(22) = " TRUNCATE TABLE TStoAsmDtl"
        clearsql(23) = " TRUNCATE TABLE TStoAsmHdr"
        clearsql(24) = " TRUNCATE TABLE TStoDpstDtl"
        clearsql(25) = " TRUNCATE TABLE TStoDpstHdr"
        clearsql(26) = " TRUNCATE TABLE TStoDpstTrn"
        clearsql(27) = " TRUNCATE TABLE TStoIssDtl"
        clearsql(28) = " TRUNCATE TABLE TStoIssHdr"
        ' TStoTrans is the one table cleared selectively: rows whose StoTransType equals
        ' EnumStoTrfType.eTrfFr26Item are kept. Concatenation converts the enum to its underlying
        ' number, so a member value of 5 would give WHERE StoTransType<>5.
        clearsql(29) = " DELETE TStoTrans WHERE StoTransType<>" & EnumStoTrfType.eTrfFr26Item & ""
        clearsql(30) = " TRUNCATE TABLE TTmAttLog"
        clearsql(31) = " TRUNCATE TABLE TTrnDtl"
        clearsql(32) = " TRUNCATE TABLE TTrnHdr"
        clearsql(33) = " TRUNCATE TABLE TTrnKnkOff"
        clearsql(34) = " TRUNCATE TABLE TTrnPym"
        clearsql(35) = " UPDATE TCommon SET comInt32=0 WHERE comid in(26,87,88,89,92,95,96,115); "
        ' Unlike the full clears, only comid 140 has its comInt64 zeroed here; comid 139 keeps its
        ' value.
        clearsql(36) = " UPDATE TCommon SET comInt64=0 where comid in(140); "
        clearsql(37) = " UPDATE TCommon SET comInt32=0 where comid in(188, 189); "
        clearsql(38) = " UPDATE TDocPrefix SET docRunningNo=0, docHdrLastId=0, docDtlLastId=0 where docid=1; "

        ' These reseeds run in a second loop after every clear has succeeded. By then TChrTrn,
        ' TTrnPym and TTmAttLog are truncated, so their next rows take identity 1.
        clearIdentsql(0) = " DBCC CHECKIDENT('TChrTrn', RESEED, 1) "
        clearIdentsql(1) = " DBCC CHECKIDENT('TTrnPym', RESEED, 1) "
        clearIdentsql(2) = " DBCC CHECKIDENT('TTmAttLog', RESEED, 1) "

        Try
            For I As Integer = 0 To clearsql.Length - 1
                If Not mdSQLFillData(clearsql(I), DTTemp, True, Nothing) Then Throw New Exception(clearsql(I).Trim)
            Next

            ' Skipped when gnBchid is 9999, which matches ClearDataHQ carrying no reseeds for
            ' these three tables.
            If gnBchid <> 9999 Then
                For I As Integer = 0 To clearIdentsql.Length - 1
                    If Not mdSQLFillData(clearIdentsql(I), DTTemp, True, Nothing) Then Throw New Exception(clearIdentsql(I).Trim)
                Next
            End If
        Catch ex As Exception
            MsgBox("Delete fail: " + ex.Message, MsgBoxStyle.Information)
            Exit Sub
        End Try
        MsgBox("Delete Successful.", MsgBoxStyle.Information)

    End Sub

    ''' <summary>
    ''' Empties TTblPos through the same loop-and-throw pattern. ClearData, by contrast, keeps
    ''' TTblPos rows and only restamps their bchid.
    ''' </summary>
    Private Sub btDelTblDesign_Click(sender As Object, e As EventArgs) Handles btDelTblDesign.Click
        Dim clearsql() As String
        ReDim clearsql(0 To 0)
        Dim DTTemp As New DataTable

        If MsgBox("Are you sure to delete Table Design?", MsgBoxStyle.YesNo + MsgBoxStyle.Information) = vbNo Then Exit Sub

        clearsql(0) = " TRUNCATE TABLE TTblPos; "

        Try
            For I As Integer = 0 To clearsql.Length - 1
                If Not mdSQLFillData(clearsql(I), DTTemp, True, Nothing) Then Throw New Exception(clearsql(I).Trim)
            Next
        Catch ex As Exception
            MsgBox("Delete fail: " + ex.Message, MsgBoxStyle.Information)
            Exit Sub
        End Try
        MsgBox("Delete Successful.", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Zeroes the sync columns of setup and transaction tables in one batch, with no confirmation
    ''' prompt. Errors go to clsCommon.LogException rather than a message box, and no message
    ''' follows success.
    ''' </summary>
    Private Sub btResetSyncAll_Click(sender As Object, e As EventArgs) Handles btResetSyncAll.Click

        Dim clearsql As XElement
        Dim DTTemp As New DataTable
        Dim DSData As New DataSet

        ' The CDATA literal lets the statements be written as raw multi-line SQL. The text after
        ' -- on each line is a SQL comment that reaches the server and ends at that line's break.
        clearsql = <a><![CDATA[
            update TKitchen set   ktnSyncFlag=0  --up,dn,ctlrow
            update TMapItmCat set   mapItmCatSyncFlag=0  --up,dn
            update TMapItmPrice set   mapItmPriceSyncFlag=0  --up,dn
            update TMapItmProp set   mapitmpropSyncFlag=0  --up,dn
            update TMapMnItmStoItm set   mapMnItmStoItmSyncFlag=0  --up,dn
            update TMapUsrKtn set   mapusrktnSyncFlag=0  --up,dn
            update TMnCat set   mncatSyncFlag=0  --up,dn
            update TMnCmb set   mncmbSyncTime=0  --up,dn
            update TMnItem set   mnitmSyncFlag=0  --up,dn,ctlrow
            update TMnPrice set   mnPriceSyncFlag=0  --up,dn
            update TMnProp set   mnpropSyncFlag=0  --up,dn
            update TPmtSchd set   pmtschSyncFlag=0  --up,dn
            update TPntInfo set   piSyncFlag=0  --up,dn
            update TPymType set   pymtypeSyncFlag=0  --up,dn

            update TStoItmAcc set   stoitmSyncFlag=0  --up,dn,ctlrow
            update TStoItmCat set   stoitmCatSyncFlag=0  --up,dn
            update TTblPos set   tblposSyncFlag=0  --up,dn

            update TUnit set   unitSyncFlag=0  --up,dn
            update TUser set   usrSyncFlag=0  --up,dn


update TDocName set docSyncFlag=0
update TChrTrn set chrtrnSyncFlag=0
update TLog set LogSyncFlag=0
update TStoTrans set stotransSyncFlag=0
update TTrnDtl set trndtlSyncFlag=0
update TTrnHdr set trnhdrSyncFlag=0
update TTrnPym set trnpymSyncFlag=0

update TTrnDtl set trndtlSyncFlag=0
update TTrnHdr set trnhdrSyncFlag=0
update TTrnPym set trnpymSyncFlag=0


                                                   ]]></a>

        ' Value returns the CDATA text with its line breaks intact, so the whole block is sent as
        ' one batch and each -- comment stops at its own newline.
        Dim strSQlAll As String = clearsql.Value

        Using sqlConn As New clsSQLConn(mdGetSQLConnectString(True))
            ' This sets the command timeout, not the connection timeout used in ClearData, so the
            ' single batch has longer to update every row of the listed tables.
            sqlConn._nCmdTimeOut = 3000
            Try
                sqlConn.FillData(strSQlAll, DSData, Nothing)
            Catch ex As Exception
                clsCommon.LogException("Reset Sync Fail", ex, "")
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' Clears transactions for year end with DELETE rather than TRUNCATE across 24 tables. DELETE
    ''' leaves identity counters where they were, so new rows keep numbering on from the old values.
    ''' Counters in TCommon and TDocPrefix are not touched either.
    ''' </summary>
    Private Sub btResetTrans_Click(sender As Object, e As EventArgs) Handles btResetTrans.Click
        Dim clearsql() As String
        ReDim clearsql(0 To 23)
        Dim DTTemp As New DataTable

        If MsgBox("Are you sure to Clear transaction for Year End? (Pls menu backup first).", MsgBoxStyle.YesNo + MsgBoxStyle.Information) = vbNo Then Exit Sub

        clearsql(0) = " delete from TOdrDtl; "
        clearsql(1) = " delete from TOdrHdr; "
        clearsql(2) = " delete from TElog; "
        clearsql(3) = " delete from TLog; "
        clearsql(4) = " delete from TChrTrn; "
        clearsql(5) = " delete from TPntDtl; "
        clearsql(6) = " delete from TPntHdr; "
        clearsql(7) = " delete from TStoTrans; "
        clearsql(8) = " delete from TTrnDtl; "
        clearsql(9) = " delete from TTrnHdr; "
        clearsql(10) = " delete from TTrnPym; "
        clearsql(11) = " delete from TGdRcvDtl; "
        clearsql(12) = " delete from TGdRcvHdr; "
        clearsql(13) = " delete from TStoIssDtl; "
        clearsql(14) = " delete from TStoIssHdr; "
        clearsql(15) = " delete from TStoAdtDtl; "
        clearsql(16) = " delete from TStoAdtHdr; "
        clearsql(17) = " delete from TStoAsmDtl; "
        clearsql(18) = " delete from TStoAsmHdr; "
        clearsql(19) = " delete from TDocName; "
        clearsql(20) = " delete from TTmAttLog; "
        clearsql(21) = " delete from TCstPym; "
        clearsql(22) = " delete from TTrnKnkOff; "
        clearsql(23) = " delete from TRepym; "

        Try
            For I As Integer = 0 To clearsql.Length - 1
                If Not mdSQLFillData(clearsql(I), DTTemp, True, Nothing) Then Throw New Exception(clearsql(I).Trim)
            Next
        Catch ex As Exception
            MsgBox("Delete fail: " + ex.Message, MsgBoxStyle.Information)
            Exit Sub
        End Try
        MsgBox("Delete Successful.", MsgBoxStyle.Information)

    End Sub

    Private Shared Function InsertCstRecord() As String
        Dim strSql As String = ""
        strSql += " DECLARE @count int " + vbCrLf
        strSql += " IF(Select count(*) from TCst where cstid=1 and bchid=" & gnBchid & " and (cstName='cash' or cstName='CASH'))=0 BEGIN " + vbCrLf
        strSql += "   IF(Select count(*) from TTrnHdr where cstid=1 and bchid=" & gnBchid & ")>0 BEGIN " + vbCrLf
        ' ISNULL turns the NULL that MAX returns when the branch has no TCst rows into 0, so
        ' @count becomes 1.
        strSql += "       SET @count=ISNULL((SELECT MAX(cstid) from TCst where bchid=" & gnBchid & "),0)+1 " + vbCrLf
        strSql += "       UPDATE TCst SET cstid=@count where cstid=1 and bchid=" & gnBchid & vbCrLf
        strSql += "       UPDATE TTrnHdr SET cstid=@count where cstid=1 and bchid=" & gnBchid & vbCrLf
        strSql += "       DELETE From TCst where cstid=1 and bchid=" & gnBchid & vbCrLf
        strSql += "   END ELSE BEGIN " + vbCrLf
        strSql += "       DELETE From TCst where cstid=1 and bchid=" & gnBchid & vbCrLf
        strSql += "   END " + vbCrLf
        ' The new row supplies cstid 1 explicitly and takes bchid from the TOP 1 row of TCompany,
        ' not from gnBchid. After a full clear, TCst and TTrnHdr are both empty, so the script
        ' reaches this insert directly.
        strSql += "   INSERT INTO TCst(cstDispName,cstName,cstIC,cstTel,cstSMS,cstDateCreated,cstActive,cstMemo,cstBirthday,cstLastModifiedDate,cstAddr1,cstAddr2,cstAddr3,cstAddr4,cstAddr5,cstAddr6,cstAddr7, " +
                     "         cstMale,cstLastModifiedUser,cstCitizen,cstCreatedUser,cstEmail,cstRace,cmpid,bchid,cstSyncFlag,cstSyncTime,cstid,cstCardNum,cstPassword,cstCmpRegNo,cstPriceGroup,cstGSTNo,cstDebtorCode,cstType) " +
                     "   VALUES('CASH','CASH','','','',GETDATE(),1,'',NULL,GETDATE(),'','','','','','','',1,'Admin','','Admin','','',NULL,(SELECT Top 1 bchid from TCompany),0,NULL,1,'',NULL,'',0,'','300-00001',0) " + vbCrLf
        strSql += " END " + vbCrLf

        Return strSql
    End Function
    ''' <summary>
    ''' Returns a script only when gnBchid is 0; for any other value it returns an empty string,
    ''' which ClearData skips. The script inserts branch-info row 0 named ALL when bchid 0 has none.
    ''' Otherwise it blanks the name and code of rows whose code is Branch. ClearData truncates
    ''' TBchInfo earlier in its list, so the insert path is the one taken there.
    ''' </summary>
    Private Shared Function InsertBchInfoRecord() As String
        Dim strSql As String = ""
        If gnBchid = 0 Then
            strSql += " IF(Select count(*) from TBchInfo where bchid=" & gnBchid & ")=0 BEGIN " + vbCrLf
            strSql += "   INSERT INTO dbo.TBchInfo(bchinfoid,bchinfoName,bchinfoCode,bchinfoActive,bchinfoGroupEditName,bchid,bchinfoDebtorCode,bchinfoDepositCode,bchinfoAccNo,bchinfoProjNo,bchinfoFullAddr,bchinfoRegNo,bchinfoGSTNo,bchinfoIsBranch,bchinfoPriceGroup,bchinfoRndAdjCode) " + vbCrLf
            strSql += "   VALUES(0,'','',1,'ALL',0,'','','','','','','',1,0,'') " + vbCrLf
            strSql += " END ELSE BEGIN " + vbCrLf
            strSql += "   UPDATE TBchInfo SET bchinfoName='', bchinfoCode='' WHERE bchinfoCode='Branch' " + vbCrLf
            strSql += " END " + vbCrLf
        End If
        Return strSql
    End Function
End Class
