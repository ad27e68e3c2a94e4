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

        ' One insert per customer, with its values as parameters, in one transaction.
        Dim szSQL As String = " INSERT TSMSSend(SMSCreateDate,cstid,SMSType,SMSPhoneNumber,SMSCstName,SMSMsg,SMSKey,bchid) Values(GetDate(),@cstid,0,@phone,@name,@msg,@key,@bchid) "

        mdUtil.mdWait(True)
        Try
            Using cn As New SqlConnection(mdConst.mdGetSMSConnectString())
                cn.Open()
                Using tr As SqlTransaction = cn.BeginTransaction()
                    For Each cst As clsSMSCst In _lstCst
                        If lstBlock.Contains(cst.szSMS.Trim.Replace(" ", "").Replace("-", "")) Then Continue For
                        mdSQLExecParamTrans(cn, tr, szSQL, "@cstid", cst.id, "@phone", cst.szSMS, "@name", cst.szName, "@msg", txtMsg.Text.Trim.Replace("{NAME}", cst.szName),
                                            "@key", mdConst.gszSMSKeyCode, "@bchid", mdConst.gnBchid)
                    Next
                    tr.Commit()
                End Using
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
