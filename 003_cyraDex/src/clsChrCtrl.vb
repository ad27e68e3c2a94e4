Imports System.Data.SqlClient

''' <summary>
''' The cash drawer (cashier) of a machine: its sessions in TChrTrn. A session is a batch number;
''' chrtrnType 1 opens it and 2 closes it (7 closes one left open from an earlier day), 3 records
''' expenses, 4 a bank-in (skim) and 5 additional cash; 6 is the end of day, whose batch ends the
''' day's sessions. Close, expenses and bank-in amounts are stored negative. chrtrnLasttrnhdrid
''' holds the last transaction at the time of the row, so a session's sales are the transactions
''' between its open and close rows.
''' </summary>
Public Class clsChrCtrl

    ''' <summary>
    ''' The state of a machine's cash: never opened, closed, open since an earlier business day
    ''' (its close is pending), open today.
    ''' </summary>
    Public Enum enumChrStatus
        ChrNotOpen = 0
        ChrClosed = 1
        ChrPendingClose = 2
        ChrOpen = 3
    End Enum

    ''' <summary>
    ''' The two states in which a sale must not be paid: the cash is yet to be opened, or the last
    ''' session was closed.
    ''' </summary>
    Public Enum enumCashStatus
        CashYetToOpen = 0
        ClosedYesterdayCash = 1
    End Enum

    ''' <summary>The form that opens, closes and records cash movements (set by the front POS).</summary>
    Public _fParent As Form

    ''' <summary>
    ''' The cashier sessions of branch {0}: one row a session, with its opening and closing batch
    ''' and time; {1} adds conditions on VChrTrn (the opening row) beginning with AND.
    ''' </summary>
    Public Shared ReadOnly szSQL_GetCashierList As String =
        " SELECT VChrTrn.chrtrndbid, VChrTrn.MachineName, VChrTrn.chrtrnBatch AS chrtrnOpenBatch, VChrTrn.chrtrnCreateTime AS chrtrnOpenTime, " &
        "        c.chrtrnBatch AS chrtrnCloseBatch, c.chrtrnCreateTime AS chrtrnCloseTime " &
        " FROM VChrTrn LEFT JOIN VChrTrn AS c ON c.bchid=VChrTrn.bchid AND c.chrtrnBatch=VChrTrn.chrtrnBatch AND c.MachineName=VChrTrn.MachineName AND c.chrtrnType IN (2,7) " &
        " WHERE VChrTrn.chrtrnType=1 AND VChrTrn.bchid={0} {1} " &
        " ORDER BY VChrTrn.chrtrndbid DESC "

    ''' <summary>
    ''' The business days (end-of-day periods) of branch {0}: one row a day, from its first opening
    ''' batch and time to the end-of-day batch and time (NULL while the day is not ended); {1} is a
    ''' WHERE clause on those columns. A day's rows are those written after the previous end of
    ''' day.
    ''' </summary>
    Public Shared ReadOnly szSQL_GetEODList As String =
        " SELECT * FROM ( " &
        "   SELECT o.chrtrndbid, o.MachineName, o.chrtrnBatch AS chrtrnOpenBatch, o.chrtrnCreateTime AS chrtrnOpenTime, " &
        "          e.chrtrnBatch AS chrtrnCloseBatch, e.chrtrnCreateTime AS chrtrnCloseTime " &
        "   FROM VChrTrn AS o " &
        "   LEFT JOIN VChrTrn AS e ON e.bchid=o.bchid AND e.chrtrnType=6 AND e.chrtrndbid=(SELECT MIN(n.chrtrndbid) FROM TChrTrn AS n WHERE n.bchid=o.bchid AND n.chrtrnType=6 AND n.chrtrndbid>o.chrtrndbid) " &
        "   WHERE o.bchid={0} AND o.chrtrnType=1 " &
        "     AND NOT EXISTS (SELECT 1 FROM TChrTrn AS p WHERE p.bchid=o.bchid AND p.chrtrnType=1 AND p.chrtrndbid<o.chrtrndbid " &
        "                     AND p.chrtrndbid>ISNULL((SELECT MAX(q.chrtrndbid) FROM TChrTrn AS q WHERE q.bchid=o.bchid AND q.chrtrnType=6 AND q.chrtrndbid<o.chrtrndbid),0)) " &
        " ) AS eod {1} " &
        " ORDER BY chrtrnOpenBatch DESC "

    Private Shared Function MachineOf(ByVal szMachineName As String) As String
        Return If(szMachineName = "", clsCommon.GetCashierMachineName(""), szMachineName)
    End Function

    ''' <summary>
    ''' The last opening or closing row of the machine's cash: its type, batch and time; Nothing when
    ''' the cash was never opened.
    ''' </summary>
    Private Shared Function GetLastSessionRow(ByVal szMachineName As String) As DataRow
        Dim dt As New DataTable
        Using cn As New SqlConnection(mdConst.mdGetSQLConnectString(False))
            cn.Open()
            Using cmd As New SqlCommand("SELECT TOP 1 chrtrnType, chrtrnBatch, chrtrnCreateTime FROM VChrTrn WHERE bchid=@bchid AND MachineName=@machine AND chrtrnType IN (1,2,7) ORDER BY chrtrndbid DESC", cn)
                cmd.Parameters.AddWithValue("@bchid", gnBchid)
                cmd.Parameters.AddWithValue("@machine", MachineOf(szMachineName))
                Using da As New SqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
        End Using
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0))
    End Function

    ''' <summary>
    ''' The state of the cash of szMachineName ("" for this machine), an enumChrStatus value.
    ''' </summary>
    Public Shared Function GetCashierStatus(ByVal szMachineName As String) As Integer
        Dim dr As DataRow = GetLastSessionRow(szMachineName)
        If dr Is Nothing Then Return enumChrStatus.ChrNotOpen
        If CInt(dr("chrtrnType")) <> mdConst.enumChrType.TypeOpen Then Return enumChrStatus.ChrClosed
        If CDate(dr("chrtrnCreateTime")) < clsCommon.GetDayShiftedTime(clsCommon.DoDayShiftedTime(Now), True) Then Return enumChrStatus.ChrPendingClose
        Return enumChrStatus.ChrOpen
    End Function

    ''' <summary>
    ''' Shows the cash dialog of the front POS (its dlgChrOpen form, found by name among the
    ''' loaded assemblies, since it lives in the program that builds on this one) for a cash
    ''' movement of type nType, owned by _fParent; the dialog records it through SaveOpen. True
    ''' when the dialog saved; False when it was cancelled or no such dialog is loaded.
    ''' </summary>
    Public Function DoOpenChr(ByVal nType As mdConst.enumChrType) As Boolean
        Dim t As Type = FindChrOpenDialog()
        If t Is Nothing Then
            clsCommon.LogException("clsChrCtrl.DoOpenChr.Error : ", New InvalidOperationException("dlgChrOpen is not loaded"), "")
            Return False
        End If
        Using f As Form = CType(Activator.CreateInstance(t), Form)
            t.GetField("_cChrCtrl")?.SetValue(f, Me)
            t.GetField("_nType")?.SetValue(f, nType)
            Return f.ShowDialog(_fParent) = DialogResult.OK
        End Using
    End Function

    Private Shared Function FindChrOpenDialog() As Type
        Dim lstAsm As New List(Of Reflection.Assembly)
        Dim asmEntry As Reflection.Assembly = Reflection.Assembly.GetEntryAssembly()
        If asmEntry IsNot Nothing Then lstAsm.Add(asmEntry)
        lstAsm.AddRange(AppDomain.CurrentDomain.GetAssemblies())
        For Each asm As Reflection.Assembly In lstAsm
            If asm.IsDynamic Then Continue For
            Dim aType() As Type
            Try
                aType = asm.GetTypes()
            Catch ex As Reflection.ReflectionTypeLoadException
                aType = ex.Types.Where(Function(x) x IsNot Nothing).ToArray()
            End Try
            For Each t As Type In aType
                If t.Name = "dlgChrOpen" AndAlso GetType(Form).IsAssignableFrom(t) AndAlso t.GetField("_cChrCtrl") IsNot Nothing Then Return t
            Next
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The batch of this machine's open cash session; -1 when its cash is not open.
    ''' </summary>
    Public Shared Function GetOpenBatchNo() As Integer
        Return GetOpenBatchNoOf("")
    End Function

    ''' <summary>
    ''' chrtrnType of a cash movement (an opening after a pending close is an opening).
    ''' </summary>
    Private Shared Function ChrTrnTypeOf(ByVal nType As mdConst.enumChrType) As Integer
        Return If(nType = mdConst.enumChrType.TypePendingClose, mdConst.enumChrType.TypeOpen, nType)
    End Function

    ''' <summary>
    ''' Records a cash movement of this machine: opening the cash (a new batch; TypePendingClose
    ''' first closes the session left open from an earlier day), closing it, or expenses, bank-in or
    ''' additional cash in the open session. decAmt is the amount, lstCashCount the count of each
    ''' note and coin (RM 0.01 up to RM 100, or Nothing), szUserName and szMachineName "" for the
    ''' signed-in user and this machine. False, with a message to fParent, when it fails.
    ''' </summary>
    Public Function SaveOpen(ByVal fParent As Form, ByVal decAmt As Decimal, ByVal szMemo As String, ByVal lstCashCount As List(Of Integer),
                             ByVal nType As mdConst.enumChrType, ByVal szUserName As String, ByVal szMachineName As String) As Boolean
        Dim nChrType As Integer = ChrTrnTypeOf(nType)
        If nChrType = mdConst.enumChrType.TypeNon Then Return False
        Dim szUser As String = If(szUserName = "", glUsrName, szUserName)
        Dim szMachine As String = MachineOf(szMachineName)
        Dim nOpenBatch As Integer = GetOpenBatchNoOf(szMachine)
        If nChrType <> mdConst.enumChrType.TypeOpen AndAlso nOpenBatch = -1 Then
            dlgMsgBox.ShowMsg(fParent, mdTools.mdGetLangString("Global", "CashNotYetOpen", ""), MsgBoxStyle.OkOnly)
            Return False
        End If

        Dim aDenom() As String = {"0d01", "0d05", "0d10", "0d20", "0d50", "1d00", "2d00", "5d00", "10d00", "20d00", "50d00", "100d00"}
        Dim szSQL As String = " DECLARE @machineid int, @batch int, @lastid int " & vbCrLf
        clsDBExec.SQLGetDocName(szSQL, "@machineid", "@machine", True)
        szSQL &= " SET @lastid=ISNULL((SELECT MAX(trnhdrid) FROM TTrnHdr),0) " & vbCrLf
        szSQL &= " BEGIN TRANSACTION " & vbCrLf
        If nChrType = mdConst.enumChrType.TypeOpen Then
            If nType = mdConst.enumChrType.TypePendingClose AndAlso nOpenBatch <> -1 Then
                szSQL &= " INSERT INTO TChrTrn(bchid,chrtrnBatch,chrtrnType,chrtrnAmount,chrtrnCreateTime,chrtrnLasttrnhdrid,chrtrnMachineNameid,chrtrnUserName,chrtrnMemo,chrtrnSyncFlag) " &
                         " VALUES(@bchid,@openbatch,7,0,GETDATE(),@lastid,@machineid,@user,N'',0) " & vbCrLf
            End If
            szSQL &= " SET @batch=ISNULL((SELECT MAX(chrtrnBatch) FROM TChrTrn WHERE bchid=@bchid),0)+1 " & vbCrLf
        Else
            szSQL &= " SET @batch=@openbatch " & vbCrLf
        End If
        Dim szCols As String = "bchid,chrtrnBatch,chrtrnType,chrtrnAmount,chrtrnCreateTime,chrtrnLasttrnhdrid,chrtrnMachineNameid,chrtrnUserName,chrtrnMemo,chrtrnSyncFlag"
        Dim szVals As String = "@bchid,@batch,@type,@amt,GETDATE(),@lastid,@machineid,@user,@memo,0"
        If lstCashCount IsNot Nothing AndAlso lstCashCount.Count = aDenom.Length Then
            For i As Integer = 0 To aDenom.Length - 1
                szCols &= ",chrtrn" & aDenom(i)
                szVals &= ",@n" & i
            Next
        End If
        szSQL &= " INSERT INTO TChrTrn(" & szCols & ") VALUES(" & szVals & ") " & vbCrLf
        szSQL &= " IF @@ERROR<>0 BEGIN ROLLBACK TRANSACTION SELECT 0 RETURN END " & vbCrLf
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        szSQL &= " SELECT @batch " & vbCrLf

        Try
            Using cn As New SqlConnection(mdConst.mdGetSQLConnectString(False))
                cn.Open()
                Using cmd As New SqlCommand(szSQL, cn)
                    cmd.Parameters.AddWithValue("@bchid", gnBchid)
                    cmd.Parameters.AddWithValue("@machine", szMachine)
                    cmd.Parameters.AddWithValue("@openbatch", nOpenBatch)
                    cmd.Parameters.AddWithValue("@type", nChrType)
                    ' Cash that leaves the drawer (close, expenses, bank-in) is stored negative, as the reports add the amounts.
                    cmd.Parameters.AddWithValue("@amt", If(nChrType >= mdConst.enumChrType.TypeClose AndAlso nChrType <= mdConst.enumChrType.TypeBankIn, -decAmt, decAmt))
                    cmd.Parameters.AddWithValue("@user", szUser)
                    cmd.Parameters.AddWithValue("@memo", If(szMemo, ""))
                    If lstCashCount IsNot Nothing AndAlso lstCashCount.Count = aDenom.Length Then
                        For i As Integer = 0 To aDenom.Length - 1
                            cmd.Parameters.AddWithValue("@n" & i, lstCashCount(i))
                        Next
                    End If
                    Return CInt(cmd.ExecuteScalar()) > 0
                End Using
            End Using
        Catch ex As Exception
            clsCommon.LogException("clsChrCtrl.SaveOpen.Error : ", ex, "")
            dlgMsgBox.ShowMsg(fParent, ex.Message, MsgBoxStyle.OkOnly)
            Return False
        End Try
    End Function

    Private Shared Function GetOpenBatchNoOf(ByVal szMachine As String) As Integer
        Dim dr As DataRow = GetLastSessionRow(szMachine)
        If dr Is Nothing OrElse CInt(dr("chrtrnType")) <> mdConst.enumChrType.TypeOpen Then Return -1
        Return CInt(dr("chrtrnBatch"))
    End Function

End Class
