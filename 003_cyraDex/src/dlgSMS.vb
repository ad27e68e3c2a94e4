Imports System.Data.SqlClient

''' <summary>
''' Sends one SMS text to the customers in _lstCst. "{NAME}" in the text becomes each customer's
''' name. The messages are queued in TSMSSend of the SMS database (the SMSSQLServer setting), as
''' the redeem-code SMS is, and the sender is then triggered; numbers on the SMS block list are left out.
''' </summary>
Public Class dlgSMS

    Public Class clsSMSCst
        Public id As Integer
        Public szName As String
        Public szSMS As String
    End Class

    Public _lstCst As New List(Of clsSMSCst)

    Private Sub dlgSMS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "SMS"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgSMS))
        RefreshCount()
    End Sub

    Private Sub txtMsg_TextChanged(sender As Object, e As EventArgs) Handles txtMsg.TextChanged
        RefreshCount()
    End Sub

    Private Sub RefreshCount()
        lbCount.Text = _lstCst.Count & " / " & txtMsg.Text.Length
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If txtMsg.Text.Trim = "" Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "MessageCannotEmpty", "Message cannot empty."), MsgBoxStyle.Exclamation)
            txtMsg.Focus()
            Exit Sub
        End If
        If _lstCst.Count = 0 Then Exit Sub
        If MsgBox(mdTools.mdGetLangString(Me.Name, "ConfirmSend", "Send SMS to") & " " & _lstCst.Count & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub

        ' Numbers on the SMS block list get nothing.
        Dim dtBlock As New DataTable
        Using cn As New SqlConnection(mdGetSQLConnectString(False))
            Using da As New SqlDataAdapter("SELECT smsblockNumber FROM TSmsBlock WHERE bchid=@bchid", cn)
                da.SelectCommand.Parameters.AddWithValue("@bchid", gnBchid)
                da.Fill(dtBlock)
            End Using
        End Using
        Dim lstBlock As List(Of String) = dtBlock.AsEnumerable().Select(Function(r) mdUtil.mdStr(r(0)).Trim).ToList()

        Dim szSQL As String = ""
        szSQL &= " begin transaction " & vbCrLf
        For Each cst As clsSMSCst In _lstCst
            If lstBlock.Contains(cst.szSMS.Trim.Replace(" ", "").Replace("-", "")) Then Continue For
            Dim szFields As String = ""
            Dim szValues As String = ""
            Dim szSet As String = ""
            mdDBUtil.mdDBInstString(szFields, szValues, "SMSCreateDate", "GetDate()", szSet, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "cstid", cst.id, szSet, False)
            mdDBUtil.mdDBInstString(szFields, szValues, "SMSType", 0, szSet, False)
            mdDBUtil.mdDBInstString(szFields, szValues, "SMSPhoneNumber", cst.szSMS, szSet, False)
            mdDBUtil.mdDBInstString(szFields, szValues, "SMSCstName", cst.szName, szSet, False)
            mdDBUtil.mdDBInstString(szFields, szValues, "SMSMsg", txtMsg.Text.Trim.Replace("{NAME}", cst.szName), szSet, False)
            mdDBUtil.mdDBInstString(szFields, szValues, "SMSKey", mdConst.gszSMSKeyCode, szSet, False)
            mdDBUtil.mdDBInstString(szFields, szValues, "bchid", mdConst.gnBchid, szSet, False)
            mdSqlTSql.mdSQLTransInsert(szSQL, "TSMSSend", szFields, szValues)
        Next
        szSQL &= " COMMIT TRANSACTION " & vbCrLf
        szSQL &= " select 1 " & vbCrLf

        mdUtil.mdWait(True)
        Try
            Dim szConnstring As String = String.Format("Server={0};Database={1};User ID=sa;Password={2}", mdRegistry.mdRegGetLocalMachineString("SMSSQLServer", "db.example,56990"), "brasaLixMain", mdConst.mdGetSQLSaPw(mdConst.enumSQLConnType.Cloud))
            Using sqlConn As New clsSQLConn(szConnstring)
                sqlConn.ExecString(szSQL)
            End Using
            clsCommon.TriggerSendSMS()
        Catch ex As Exception
            mdUtil.mdWait(False)
            clsCommon.LogException("dlgSMS.Send.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        End Try
        mdUtil.mdWait(False)

        MsgBox(mdTools.mdGetLangString("Global", "Complete", "Complete"), MsgBoxStyle.Information)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
