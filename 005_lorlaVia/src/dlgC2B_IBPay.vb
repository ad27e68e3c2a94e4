' A payment dialog with two modes, chosen by _nType: IB Pay and point redemption. On load it reads
' the customer, the branch, a common money rate and the Redeem payment type in one batched query,
' checks them and fills the read-only fields. It then starts bgwkPay, which runs DoPay. Messages
' from the worker reach lbMsg through AddMsg_CallBack. The shared _bError flag decides the message
' colour, and whether completion closes the dialog with OK or leaves it open with an Exit button.
Imports System.ComponentModel
Imports c2bapi

Public Class dlgC2B_IBPay
    ''' <summary>
    ''' _nCstid and _nType must be set before the form loads, because Load queries the customer with
    ''' _nCstid and picks the layout and the redeem path from _nType.
    ''' </summary>
    Public _nCstid As Integer = 0
    Public _nType As Integer = 0 '0 = IBPay , 1 = Pts Redeem
    Public _decTotalAmt As Decimal = 0
    Public _nCustRedeemPoint As Integer = 0
    Public _decCustPointRedeemRate As Decimal = 0
    Public _nCustRedeemPymtypeid As Integer = 0
    Public _PymTypeid As Integer = 0
    Public _dtPym As DataTable = Nothing

    ''' <summary>
    ''' These are the default endpoints. Load replaces both of them for two company codes before the
    ''' worker starts.
    ''' </summary>
    Dim C2B_API_URL1 As String = "https://payapi.example/api"
    Dim C2B_API_URL2 As String = "http://203.0.113.10:56900/api"
    Private _nIbPayReqID As Integer = 0
    Private _szTelNo As String = ""
    Private _szCstName As String = ""
    ''' <summary>
    ''' This takes gnBchid when the form is constructed, not when Load runs.
    ''' </summary>
    Private _nBchid As Integer = gnBchid
    Private _szBchName As String = ""

    ''' <summary>
    ''' The UI thread sets this on cancel, and ShowErrMsg sets it from the worker. Once it is true,
    ''' later messages show in red and completion keeps the dialog open.
    ''' </summary>
    Private _bError As Boolean = False
    Private _nRetry As Integer = 0

    ''' <summary>
    ''' The worker thread can call this. When InvokeRequired is true it calls itself again through
    ''' Invoke, so AddMsg only touches lbMsg on the UI thread. If the form is already disposed, it
    ''' does nothing.
    ''' </summary>
    Public Sub AddMsg_CallBack(ByVal [data] As String)

        If Me.IsDisposed Then Return

        If Me.InvokeRequired Then
            Dim d As New DoStuffDelegate(AddressOf AddMsg_CallBack)
            Me.Invoke(d, New Object() {[data]})
        Else
            AddMsg([data])
        End If
    End Sub
    Private Sub AddMsg(ByVal szMsg As String)
        If _bError = True Then
            lbMsg.ForeColor = Color.Red
        Else
            lbMsg.ForeColor = Color.White
        End If
        lbMsg.Text = szMsg
    End Sub

    Private Sub bgwkPay_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgwkPay.DoWork
        DoPay()
    End Sub

    ''' <summary>
    ''' On error the button becomes Exit and the message is moved down to 220 or 250, depending on
    ''' the mode, because IB Pay mode shrinks the form by 45. On success in redeem mode, _PymTypeid
    ''' takes the Redeem payment type id read in Load.
    ''' </summary>
    Private Sub bgwkPay_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bgwkPay.RunWorkerCompleted
        If _bError = True Then
            btCancel.Text = "Exit"
            pbWait.Visible = False
            If _nType = 0 Then
                lbMsg.Top = 220
            Else
                lbMsg.Top = 250
            End If
        Else
            If _nType = 1 Then
                _PymTypeid = _nCustRedeemPymtypeid
            End If
            'Return OK to reciept
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' While the button reads Cancel, a click only marks an error and requests cancellation; the
    ''' dialog stays open until the worker completes. Once completion has renamed the button to
    ''' Exit, a click closes the dialog with Cancel.
    ''' </summary>
    Private Sub btCancel_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCancel.ClickButtonArea
        If btCancel.Text = "Cancel" Then
            _bError = True
            Call AddMsg_CallBack("Waiting for cancellation")
            Call bgwkPay.CancelAsync()
            Return
        End If
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgC2B_IBPay_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "IB Pay"
        Call mdUtil.mdEventLogging(Me, True)



        If _nType = 0 Then
            lbTitle.Text = "IB Pay"
            lbPointRedeem.Visible = False
            txtPointRedeem.Visible = False
            Me.Height = Me.Height - 45
        Else
            lbTitle.Text = "Point Redeem"
            lbPointRedeem.Visible = True
            txtPointRedeem.Visible = True
        End If


        btCancel.Text = "Cancel"

        Dim szSQL As String = ""
        Dim dsTrnx As New Data.DataSet

        Dim szCompanyCode As String = clsCommon.GetCompanyCode()
        ' The comparison ignores case through ToLower, and any other company code keeps the
        ' default endpoints.
        If szCompanyCode.ToLower = "c2btest" Then
            C2B_API_URL1 = "https://payapi-test.example/api"
            C2B_API_URL2 = "https://payapi-test.example/api"
        ElseIf szCompanyCode.ToLower = "arena" Then
            C2B_API_URL1 = "https://branchapi.example/api"
            C2B_API_URL2 = "https://branchapi.example/api"
        End If

        Try
            ' The four statements run as one batch and come back as Tables(0) to Tables(3) in this
            ' order. The indexes used below depend on that order.
            szSQL = szSQL & " SELECT cstTel, cstName, cstCardNum FROM TCst WHERE cstid=" & _nCstid & " " & vbCrLf
            szSQL = szSQL & " SELECT * FROM TBchInfo WHERE bchinfoid=" & gnBchid & "" & vbCrLf
            szSQL = szSQL & " SELECT comMoney FROM TSyncCommon WHERE comid=" & 6 & "" & vbCrLf
            szSQL = szSQL & " SELECT * FROM TPymType WHERE bchid=" & gnBchid & " and pymtypeName='Redeem' order by pymtypeid ; "

            mdSqlComm.mdSQLFillData(szSQL, dsTrnx, False, Nothing)

            ' Without a customer row, the dialog closes with Cancel and the worker never starts.
            If dsTrnx.Tables(0).Rows.Count = 0 Then
                clsCommon.LogException("dlgC2B_IBPay.Error : " & _nCstid & " Customer Not Found ", Nothing, "")
                dlgMsgBox.ShowMsg(Me, "Customer Not Found", MsgBoxStyle.OkOnly)
                Me.DialogResult = DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If
        Catch ex As Exception
            clsCommon.LogException("dlgC2B_IBPay_Load.Error : " & szSQL & " : ", ex, "")
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
            Exit Sub
        End Try


        ' Redemption is allowed only when the card number starts with "v" or "V".
        If _nType = 1 AndAlso Not dsTrnx.Tables(0).Rows(0)("cstCardNum").ToString.ToLower.StartsWith("v") Then
            clsCommon.LogException("dlgC2B_IBPay.Error : cstCardNum = " & dsTrnx.Tables(0).Rows(0)("cstCardNum") & " : Customer Is Not Allow Redeem ", Nothing, "")
            dlgMsgBox.ShowMsg(Me, "Customer Is Not Allow Redeem", MsgBoxStyle.OkOnly)
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        ' For point redeem these rows must exist, because Rows(0) on an empty table throws outside
        ' the Try. The lowest Redeem pymtypeid is used.
        If _nType = 1 Then
            _nCustRedeemPymtypeid = dsTrnx.Tables(3).Rows(0)("pymtypeid")
            _decCustPointRedeemRate = dsTrnx.Tables(2).Rows(0)("comMoney")
        End If
        _szBchName = dsTrnx.Tables(1).Rows(0)("bchinfoName")
        _szCstName = dsTrnx.Tables(0).Rows(0)("cstName").ToString()
        _szTelNo = dsTrnx.Tables(0).Rows(0)("cstTel").ToString()


        ' Example: "012-345 678" becomes "012345678" and then "6012345678". "+60 12-345" becomes
        ' "6012345" and gets no prefix.
        _szTelNo = _szTelNo.Replace("+", "")
        _szTelNo = _szTelNo.Replace(" ", "")
        _szTelNo = _szTelNo.Replace("-", "")
        If _szTelNo.StartsWith("0") Then
            _szTelNo = "6" & _szTelNo
        End If

        If _nType = 0 Then
            _nCustRedeemPoint = 0 'Cnt Redeem
        Else
            ' In IB Pay mode the point amount stays 0.
            _nCustRedeemPoint = clsCustPoint_C2B.ConvertAmountToPoint(_decTotalAmt, _decCustPointRedeemRate)
        End If
        txtCstName.Text = _szCstName
        txtTotalAmt.Text = _decTotalAmt.ToString("#,##0.00;-#,##0.00")
        txtPointRedeem.Text = _nCustRedeemPoint.ToString

        ' This must be set before the worker starts, because CancelAsync throws
        ' InvalidOperationException when cancellation is not supported.
        bgwkPay.WorkerSupportsCancellation = True
        bgwkPay.RunWorkerAsync()


    End Sub

    Private Sub dlgC2B_IBPay_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Call clsForm.DoPaint(Me, sender, e)
    End Sub
    ''' <summary>
    ''' This reports whether cancellation is pending, and logs and shows a message when it is.
    ''' </summary>
    Private Function IsCancel() As Boolean
        If bgwkPay.CancellationPending Then
            Call AddMsg_CallBack("Cancelled by user")
            clsCommon.LogException("DoPay.IsCancel.Cancelled by user", Nothing, "")

        End If
        Return bgwkPay.CancellationPending
    End Function
    ''' <summary>
    ''' This sets _bError before posting the message, so the text shows in red and completion keeps
    ''' the dialog open. Double quotes are removed from the message.
    ''' </summary>
    Private Sub ShowErrMsg(ByVal szMsg As String)
        _bError = True
        AddMsg_CallBack(szMsg.Replace("""", ""))
    End Sub


    ''' <summary>
    ''' This signature matches AddMsg_CallBack, so Invoke can call it again with the same string.
    ''' </summary>
    Private Delegate Sub DoStuffDelegate(ByVal [data] As String)

End Class
