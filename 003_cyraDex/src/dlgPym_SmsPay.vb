' Confirms a payment, a point redemption or a stock deposit release by texting the customer a
' one-time code and checking the code the user types back. On load it first needs an SMS key code
' and a positive remote SMS credit balance. For types 0 and 1 it then loads the customer's SMS
' number, the branch name, the redeem rate and the Redeem payment type; type 2 uses the number and
' name set before the dialog is shown. The submit button's Tag switches it from requesting a code
' (DoSendSMS) to accepting one (DoPay). A timer brings back the resend button after each send.
Imports CButtonLib.CButton
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Net.Http

Public Class dlgPym_SmsPay

    Public _nCstid As Integer = 0
    ''' <summary>
    ''' Selects the mode in Load: 0 is payment, 1 is point redeem, and any other value is stock
    ''' deposit release.
    ''' </summary>
    Public _nType As Integer = 0
    Public _decTotalAmt As Decimal = 0
    Public _decRoundAmt As Decimal = 0

    ''' <summary>
    ''' Stays 0 for payment; for point redeem it is converted from the rounded total at the branch
    ''' redeem rate.
    ''' </summary>
    Public _nCustRedeemPoint As Integer = 0
    Public _decCustPointRedeemRate As Decimal = 0
    Public _nCustRedeemPymtypeid As Integer = 0

    Public _szTelNo As String = ""
    Public _szCstName As String = ""

    ''' <summary>
    ''' If this is set before loading, the dialog opens in accept mode and DoSendSMS resends this
    ''' code instead of making a new one.
    ''' </summary>
    Public _szSmsCode As String = ""
    Public _PymTypeid As Integer = 0
    Public _dtPym As DataTable = Nothing

    Dim _nIbPayReqID As Integer = 0
    Dim _nBchid As Integer = mdConst.gnBchid
    Dim _szBchName As String = ""

    Private Sub btCancel_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCancel.ClickButtonArea
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgPym_SmsPay_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "SMS Pay"

        Call mdUtil.mdEventLogging(Me, True)

        ' The key code is needed for both the balance query and the SMSKey column of the queued
        ' message, so without it nothing can proceed.
        If mdConst.gszSMSKeyCode = "" Then
            dlgMsgBox.ShowMsg(Me, "No SMS Key Code.", MsgBoxStyle.OkOnly)
            btCancel.PerformClick()
            Exit Sub
        End If

        ' An empty result means there is credit; any other text is shown and the dialog is
        ' cancelled.
        Dim szErr As String = DoCheckBal()
        If Not String.IsNullOrEmpty(szErr) Then
            dlgMsgBox.ShowMsg(Me, szErr, MsgBoxStyle.OkOnly)
            btCancel.PerformClick()
            Exit Sub
        End If

        ' Type 0 hides the points row and shrinks the form by 45 to close the gap; the else branch
        ' also catches any unexpected type value.
        If _nType = 0 Then
            lbTitle.Text = "Payment"
            lbLine3.Visible = False
            txtPointRedeem.Visible = False
            Me.Height = Me.Height - 45
        ElseIf _nType = 1 Then
            lbTitle.Text = "Point Redeem"
            lbLine3.Visible = True
            txtPointRedeem.Visible = True
        Else
            lbTitle.Text = "Stock Deposit Release"
            lbLine2.Visible = False
            txtPaymentAmt.Visible = False
            lbLine3.Visible = False
            txtPointRedeem.Visible = False
        End If

        Dim dsTemp1 As New DataSet
        Dim szSQL As String = ""

        ' Stock release skips the database lookup, so _szTelNo and _szCstName must already be
        ' filled.
        If _nType = 2 Then
            If _szTelNo = "" Then
                clsCommon.LogException("dlgPym_SmsPay.Error : Stock Deposit " & _nCstid & " Customer SMS No Empty. Cannot perform stock release. ", Nothing, "")
                dlgMsgBox.ShowMsg(Me, "Customer SMS No Empty. Cannot redeem.", MsgBoxStyle.OkOnly)
                btCancel.PerformClick()
                Exit Sub
            End If

            If Not clsCommon.ValidTelNum(_szTelNo) Then
                dlgMsgBox.ShowMsg(Me, "Customer SMS not valid. Cannot perform stock release.", MsgBoxStyle.OkOnly)
                btCancel.PerformClick()
                Exit Sub
            End If
        Else

            Try
                ' The four SELECTs run as one batch, and the code below relies on their order: 0
                ' customer, 1 branch info, 2 redeem rate, 3 Redeem payment type.
                szSQL = szSQL & " SELECT cstTel, cstName, cstCardNum, cstSMS FROM TCst WHERE bchid=" & mdConst.gnBchid & " and cstid=" & _nCstid & " " & vbCrLf
                szSQL = szSQL & " SELECT * FROM TBchInfo WHERE bchid=" & mdConst.gnBchid & " and bchinfoid=" & mdConst.gnBchid & vbCrLf
                szSQL = szSQL & " SELECT comMoney FROM TSyncCommon WHERE bchid=" & mdConst.gnBchid & " and comid=6" & vbCrLf
                szSQL = szSQL & " SELECT * FROM TPymType WHERE bchid=" & mdConst.gnBchid & " and pymtypeName='Redeem' order by pymtypeid ; "

                mdSqlComm.mdSQLFillData(szSQL, dsTemp1, False, Nothing)

                If dsTemp1.Tables(0).Rows.Count = 0 Then
                    clsCommon.LogException("dlgPym_SmsPay.Error : " & _nCstid & " Customer Not Found ", Nothing, "")
                    dlgMsgBox.ShowMsg(Me, "Customer Not Found", MsgBoxStyle.OkOnly)
                    btCancel.PerformClick()
                    Exit Sub
                End If
            Catch ex As Exception
                clsCommon.LogException("dlgPym_SmsPay.Error : " & szSQL & " : ", ex, "")
                btCancel.PerformClick()
                Exit Sub
            End Try

            ' The cstSMS column, not cstTel, is the number the code is sent to.
            _szTelNo = dsTemp1.Tables(0).Rows(0)("cstSMS").ToString()

            If _szTelNo = "" Then
                clsCommon.LogException("dlgPym_SmsPay.Error : " & _nCstid & " Customer SMS No Empty. Cannot redeem. ", Nothing, "")
                dlgMsgBox.ShowMsg(Me, "Customer SMS No Empty. Cannot redeem.", MsgBoxStyle.OkOnly)
                btCancel.PerformClick()
                Exit Sub
            End If

            If Not clsCommon.ValidTelNum(_szTelNo) Then
                dlgMsgBox.ShowMsg(Me, "Customer SMS not valid. Cannot redeem.", MsgBoxStyle.OkOnly)
                btCancel.PerformClick()
                Exit Sub
            End If

            ' Rounding happens before display and point conversion, so the shown amount, the
            ' points and the final _decRoundAmt all use the rounded total.
            _decTotalAmt = clsCommon.GetRoundAmt(_decTotalAmt)

            _nCustRedeemPymtypeid = dsTemp1.Tables(3).Rows(0)("pymtypeid")
            _decCustPointRedeemRate = dsTemp1.Tables(2).Rows(0)("comMoney")
            _szBchName = dsTemp1.Tables(1).Rows(0)("bchinfoName")
            _szCstName = dsTemp1.Tables(0).Rows(0)("cstName")

            If _nType = 0 Then
                _nCustRedeemPoint = 0
            Else
                _nCustRedeemPoint = clsCustPoint_C2B.ConvertAmountToPoint(_decTotalAmt, _decCustPointRedeemRate)
            End If
        End If

        txtCstName.Text = _szCstName
        txtSmsNo.Text = _szTelNo
        ' For example, 1234.5 shows as "1,234.50" and -12 shows as "-12.00".
        txtPaymentAmt.Text = _decTotalAmt.ToString("#,##0.00;-#,##0.00")
        txtPointRedeem.Text = _nCustRedeemPoint.ToString

        btCancel.Text = "Cancel"

        ' Tag 0 means request mode and 1 means accept mode; btSubmit_ClickButtonArea reads it to
        ' pick the action.
        If _szSmsCode = "" Then
            btSubmit.Tag = 0
            btSubmit.Text = "Request Code"
            txtRedeemCode.ReadOnly = True
            btResend.Visible = False
        Else
            btSubmit.Tag = 1
            btSubmit.Text = "Accept"
            txtRedeemCode.ReadOnly = False
            txtRedeemCode.Focus()
        End If

    End Sub

    Private Sub dlgPym_SmsPay_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Call clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub btSubmit_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btSubmit.ClickButtonArea
        ' A failed send leaves Tag at 0, so the next click tries to send again.
        If btSubmit.Tag = 0 Then
            If DoSendSMS() Then
                btSubmit.Tag = 1
                btSubmit.Text = "Accept"
                txtRedeemCode.ReadOnly = False
                txtRedeemCode.Focus()
                ' The resend button was hidden at load and only reappears when this timer ticks.
                tmResend.Start()
            End If
        Else
            If DoPay() Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    Private Sub btResend_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btResend.ClickButtonArea
        ' _szSmsCode is already set, so the customer gets the same code again.
        If DoSendSMS() Then
            btResend.Visible = False
            btSubmit.Tag = 1
            btSubmit.Text = "Accept"
            txtRedeemCode.ReadOnly = False
            txtRedeemCode.Focus()
            tmResend.Start()
        End If
    End Sub

    Private Sub tmResend_Tick(sender As Object, e As EventArgs) Handles tmResend.Tick
        ' The timer is one-shot: it stops on its first tick, and each successful send restarts it.
        tmResend.Stop()
        btResend.Visible = True
    End Sub

    Private Function DoSendSMS() As Boolean
        Dim bStsOk As Boolean = False

        ' The number is escaped with mdSQLMkStr and written as an N'' Unicode literal; a match in
        ' TSmsBlock stops the send before any code is made.
        Dim szSQL As String = " SELECT * FROM TSmsBlock WHERE smsblockNumber=N'" & mdDBUtil.mdSQLMkStr(_szTelNo) & "'"
        Dim dt As New DataTable
        mdSqlComm.mdSQLFillData(szSQL, dt, False, Nothing)
        If dt.Rows.Count > 0 Then
            dlgMsgBox.ShowMsg(Me, "Sms cannot be sent as the number has been blocked.", MsgBoxStyle.OkOnly)
            Return bStsOk
        End If

        Dim dtTemp As New DataTable

        Try
            If _szSmsCode = "" Then
                ' Takes six characters starting at index 2, so "1234567890" gives "345678"; a
                ' string shorter than 8 characters makes Substring throw, which the Catch below
                ' reports.
                _szSmsCode = clsCommon.GetUniqueNumber().ToString().Substring(2, 6)
            End If

            Dim szFields As String = ""
            Dim szValues As String = ""
            Dim szSpace35 As String = ""

            ' Builds one T-SQL batch that queues the message as a row in TSMSSend inside a
            ' transaction; the row is only a queue entry, not the send itself.
            Dim szExQuery As String = " declare @SMSSendid int " & vbCrLf
            szExQuery = szExQuery & " begin transaction " & vbCrLf

            mdDBUtil.mdDBInstString(szFields, szValues, "SMSCreateDate", "GetDate()", szSpace35, True)
            mdDBUtil.mdDBInstString(szFields, szValues, "cstid", _nCstid, szSpace35, False)
            mdDBUtil.mdDBInstString(szFields, szValues, "SMSType", 0, szSpace35, False)
            mdDBUtil.mdDBInstString(szFields, szValues, "SMSPhoneNumber", _szTelNo, szSpace35, False)
            mdDBUtil.mdDBInstString(szFields, szValues, "SMSCstName", txtCstName.Text.Trim, szSpace35, False)
            ' The code travels only in this message text; DoPay later compares the typed input
            ' against _szSmsCode.
            mdDBUtil.mdDBInstString(szFields, szValues, "SMSMsg", "Your redeem code is " & _szSmsCode, szSpace35, False)
            mdDBUtil.mdDBInstString(szFields, szValues, "SMSKey", mdConst.gszSMSKeyCode, szSpace35, False)
            mdDBUtil.mdDBInstString(szFields, szValues, "bchid", mdConst.gnBchid, szSpace35, False)

            Call mdSqlTSql.mdSQLTransInsert(szExQuery, "TSMSSend", szFields, szValues)

            szExQuery = szExQuery & " COMMIT TRANSACTION" & vbCrLf
            szExQuery = szExQuery & " select 1  " & vbCrLf

            ' The batch runs on the separate SMS connection string, not the main database
            ' connection used for the lookups.
            Dim szConnstring As String = mdConst.mdGetSMSConnectString()
            Using sqlConn As New clsSQLConn(szConnstring)
                sqlConn.ExecString(szExQuery)
            End Using

            ' This is called only after the insert has run without an exception; bStsOk turns true
            ' only if it also does not throw.
            clsCommon.TriggerSendSMS()

            bStsOk = True
        Catch ex As Exception
            clsCommon.LogException("dlgPym_SmsPay.DoSendSMS.Error : ", ex, "")
            dlgMsgBox.ShowMsg(Me, ex.Message, MsgBoxStyle.OkOnly)
        End Try

        Return bStsOk
    End Function

    Private Function DoPay() As Boolean
        Dim bStsOk As Boolean = False

        Dim szCode As String = txtRedeemCode.Text.Trim
        ' The comparison is exact and case-sensitive; only surrounding spaces in the input are
        ' ignored.
        If szCode = _szSmsCode Then

            ' On success the confirmed amount is the rounded total, which is left in this field
            ' after an OK result.
            _decRoundAmt = _decTotalAmt

            bStsOk = True
        Else
            dlgMsgBox.ShowMsg(Me, "Redeem Code Not Match", MsgBoxStyle.OkOnly)
        End If
        Return bStsOk
    End Function

    Private Function DoCheckBal() As String
        Try

            Using client As New System.Net.WebClient()
                ' The base address comes from the SMSApiURL registry value, with a fallback
                ' default, and the key code is sent as the query parameter.
                Dim szUrl As String = String.Format("{0}/api/SmsHub/{1}?code={2}", mdRegistry.mdRegGetLocalMachineString("SMSApiURL", "https://smsapi.example"), "ChkBal", mdConst.gszSMSKeyCode)

                Using stream As System.IO.Stream = client.OpenRead(szUrl)
                    Using reader As New System.IO.StreamReader(stream)
                        ' The response body is parsed with mdVal; any value above zero counts as
                        ' enough credit, while zero or a non-numeric body gives the insufficient
                        ' message.
                        If mdUtil.mdVal(reader.ReadToEnd()) > 0 Then
                            Return ""
                        End If
                        Return "Insufficient SMS Credit Balance."
                    End Using
                End Using
            End Using
        Catch ex As Exception
            clsCommon.LogException("dlgPym_SmsPay.DoCheckBal.Error : ", ex, "")
            ' Tells a lost connection apart from other failures so the user sees the more useful
            ' message.
            If clsCommon.CheckForInternetConnection Then
                Return ex.Message

            Else
                Return "No Internet Connection."

            End If

        End Try
    End Function

End Class
