' Runs one card or QR payment and reports the result to the caller through its public fields,
' DialogResult and _szErrorMsg. Load finds the device port if the caller gave none, then takes one
' of two paths. The Revenue path starts a clsRevPay sale request; CallBack_DataReceived parses
' each device reply into the fields and sets _nStatus or _szDisplayMsg; tmMifare_Tick polls those
' values and closes the dialog. Any other machine type runs one blocking clsPMA sale on the first
' tick. The caller sets _nCCType, _nPayType, _decRoundAmt and _szUniqueId before showing the
' dialog.
Imports System.IO.Ports
Imports CtrlLock
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Net.Sockets
Imports Newtonsoft.Json
Imports Microsoft.VisualBasic.CompilerServices

Public Class dlgOrder_RevPay

    ''' <summary>
    ''' Picks the path. Revenue means clsRevPay with asynchronous replies and polling; any other
    ''' value means one clsPMA request made from the timer. Polling only continues while this value
    ''' is Revenue.
    ''' </summary>
    Public _nCCType As mdConst.MachineType = mdConst.MachineType.Revenue
    ''' <summary>
    ''' Created in Load on the Revenue path only, so it stays Nothing on the other path.
    ''' </summary>
    Private _cRevPay As clsRevPay = Nothing
    ''' <summary>
    ''' On the Revenue path this is handed unchanged to clsRevPay. On the other path it is read as
    ''' "host:port", and the port defaults to 8888 when there is no colon part.
    ''' </summary>
    Public _szRevPayPort As String = ""
    ''' <summary>
    ''' Filled when the dialog closes with Cancel for a reason the caller can show.
    ''' </summary>
    Public _szErrorMsg As String = ""
    Public _nPayType As clsRevPay.TransCode
    Public _decRoundAmt As Decimal = 0
    Public _szUniqueId As String = ""
    Public _szTerminalId As String = ""
    Public _szApprovalCode As String = ""
    Public _szInvNo As String = ""
    ''' <summary>
    ''' Holds an Integer, whatever the prefix says; it is 0 after ResetVal and on the other path.
    ''' </summary>
    Public _szIssuerId As Integer
    Public _szIssuerName As String = ""
    Public _szCardNum As String = ""
    Public _szTranId As String = ""
    Public _szRefNo As String = ""
    Public _szSTAN As String = ""
    Public _szPosTranId As String = ""
    ''' <summary>
    ''' True while a cancel request is pending; only then does a decline reply end the dialog with
    ''' status 2. tmCancel clears it.
    ''' </summary>
    Dim _bIsCancel As Boolean = False

    ''' <summary>
    ''' Counts matching response-text replies: 1 after the first one, 2 once the same text repeats.
    ''' Replies are acted on only at 2.
    ''' </summary>
    Dim _nCount As Integer = 0

    Dim _szPrevResponse As String = ""
    Dim _szResponse As String = ""
    ''' <summary>
    ''' 0 means pending, 1 means approved (close with OK), and 2 means declined after a cancel
    ''' (close with Cancel). Read by tmMifare_Tick.
    ''' </summary>
    Dim _nStatus As Integer = 0
    ''' <summary>
    ''' A non-empty value means a message is waiting or the sale failed. The cancel button uses it
    ''' to choose between asking the device to cancel and closing outright.
    ''' </summary>
    Dim _szDisplayMsg As String = ""
    Dim _szLogLoc As String = clsCommon.GetTmpFolder & "LogRevPay.txt"

    ''' <summary>
    ''' Lets CallBack_DataReceived call itself again on the UI thread.
    ''' </summary>
    Private Delegate Sub DoStuffDelegate(data As String)


    Private Sub dlgOrder_RevPay_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub btCancel_ClickButtonArea(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btCancel.ClickButtonArea
        Try
            ' On the Revenue path, the first press (no message yet) asks the device to cancel and
            ' disables the button for tmCancel's interval. A press after a message exists disposes
            ' the device object and closes.
            If _nCCType = mdConst.MachineType.Revenue Then

                If _szDisplayMsg = "" Then

                    _bIsCancel = True
                    btCancel.Enabled = False
                    _szDisplayMsg = "Cancelling, Please wait.."
                    lbMsg.Text = "Cancelling, Please wait.."
                    _cRevPay.CancelRequest()
                    tmCancel.Start()

                Else
                    _cRevPay.Dispose()
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
            Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            End If
        Catch ex As Exception
            clsCommon.LogException("dlgOrder_RevPay.btCancel.Error : ", ex, "")

            ' Any failure still closes the dialog with Cancel, so the caller is not left waiting.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End Try

    End Sub

    Private Sub dlgOrder_RevPay_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "RevPay"
        mdTools.mdChgCulture(Me, GetType(dlgOrder_RevPay))
        mdUtil.mdEventLogging(Me, True)
        Try
            ' 10000 ms is the window in which a decline counts as the result of a cancel press and
            ' the button stays disabled.
            tmCancel.Interval = 10000

            ' The port is looked up only when the caller gave none. The row is matched on piType 1
            ' and this computer's name, and only the first matching row is used.
            If _szRevPayPort = "" Then
                Dim  szSQL As String = ""

                Dim ds As New DataSet

                szSQL = szSQL & " SELECT * FROM TPntInfo WHERE piType=" & 1 & " AND piPCName=N'" & mdDBUtil.mdSQLMkStr(Environment.MachineName) & "' ; "

                Call mdSqlComm.mdSQLFillData(szSQL, ds, False, Nothing)
                ' No row, or a null or empty piCCPort, closes the dialog with Cancel and a message
                ' before any device is contacted.
                If ds.Tables(0).Rows.Count = 0 Then
                    _szErrorMsg = "Terminal not found."
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                    Exit Sub
                End If

                If ds.Tables(0).Rows(0).Item("piCCPort") Is DBNull.Value OrElse ds.Tables(0).Rows(0).Item("piCCPort") = "" Then
                    _szErrorMsg = "Port value no set."
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                    Exit Sub
                End If
                _szRevPayPort = ds.Tables(0).Rows(0).Item("piCCPort").ToString.Trim
            End If


            If _nCCType = mdConst.MachineType.Revenue Then

                ' Only QR and Sale are accepted here; any other pay type closes with Cancel and
                ' leaves _szErrorMsg empty.
                If _nPayType = clsRevPay.TransCode.QRPayment Then
                    lbTitle.Text = "QR Payment"
                ElseIf _nPayType = clsRevPay.TransCode.Sale Then
                    lbTitle.Text = "Credit Card Payment"

                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                    Exit Sub
                End If

                _cRevPay = New clsRevPay(Me, _szRevPayPort)
                lbMsg.Text = "Processing, Please wait.."
                If _nPayType = clsRevPay.TransCode.Sale Or _nPayType = clsRevPay.TransCode.QRPayment Then
                    _cRevPay.SalesRequest(_nPayType, _decRoundAmt, _szUniqueId)
                    clsCommon.LogToFile(_szLogLoc, "Sales Request " & "_nPayType : " & _nPayType & ", _decRoundAmt : " & _decRoundAmt & ", _szUniqueId : " & _szUniqueId)
                End If


                ' Clears the repeat tracking, so the first response-text reply to this request
                ' starts the count at 1.
                _szPrevResponse = ""

                ' Polling starts only after the request has been sent; this branch leaves the
                ' timer's interval unchanged.
                tmMifare.Start()

            Else
                If _nPayType = clsRevPay.TransCode.Sale Then
                    lbTitle.Text = "Credit Card Payment"
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                    Exit Sub
                End If

                lbMsg.Text = "Processing, Please wait.."

                ' This path cannot be cancelled from the dialog. The 100 ms interval makes the
                ' first tick, which performs the blocking sale, run soon after the form appears.
                btCancel.Enabled = False
                tmMifare.Interval = 100
                tmMifare.Start()
            End If


        Catch ex As Exception
            ' Load failures close with Cancel and dispose the device object if it was already
            ' created.
            _szErrorMsg = ex.Message
            clsCommon.LogException("dlgOrder_RevPay.Load.Error : ", ex, "")
            If _cRevPay IsNot Nothing Then _cRevPay.Dispose()
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End Try

    End Sub

    Private Sub dlgOrder_RevPay_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try

            ' Stopping the timer keeps a pending tick from acting on a form that is closing.
            If tmMifare IsNot Nothing AndAlso tmMifare.Enabled Then tmMifare.Stop()

        Catch ex As Exception
            clsCommon.LogException("dlgOrder_RevPay.FormClosing.Error : ", ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' clsRevPay calls this with raw reply text, possibly from another thread. Invoke moves the
    ''' work to the UI thread, so fields and labels are only changed there.
    ''' </summary>
    Public Sub CallBack_DataReceived(ByVal data As String)
        Try
            If Me.InvokeRequired Then
                Dim d As New DoStuffDelegate(AddressOf CallBack_DataReceived)
                Me.Invoke(d, New Object() {data})
            Else
                Dim szField As String = ""
                Dim szData As String = ""
                Try
                    clsCommon.LogToFile(_szLogLoc, "DataReceived : " & data)

                    ' "PortClosed" only sets a message; the tick shows it, and the next cancel
                    ' press closes the dialog.
                    If data = "PortClosed" Then
                        _szDisplayMsg = "Cable lost connection. Please pay manually"
                        Exit Try
                    End If
                    ' Splits on the literal text "1C" and drops empty pieces. The loop skips the
                    ' first and last pieces, so for pieces A, B, C, D only B and C are parsed.
                    Dim stArr As String() = data.Split(New String() {"1C"}, StringSplitOptions.RemoveEmptyEntries)

                    For I As Integer = 1 To stArr.Length - 2

                        ' ProcessData fills szField and szData by reference. The Select below
                        ' stores each known field code into one public result field and ignores
                        ' unknown codes.
                        _cRevPay.ProcessData(stArr(I), szField, szData)

                        Select Case szField.Trim

                            Case "01"

                                _szApprovalCode = szData.Trim


                            Case "02"
                                ' The response text must arrive twice with the same value before
                                ' it is acted on. A different second text leaves the count at 1
                                ' but still replaces _szResponse.
                                If _szPrevResponse = "" Then
                                    _nCount = 1
                                    _szPrevResponse = szData.Trim
                                Else
                                    If _szPrevResponse = szData.Trim Then
                                        _nCount = 2
                                    End If
                                End If

                                _szResponse = szData.Trim


                            Case "65"

                                _szInvNo = szData.Trim

                            Case "D2"

                                _szIssuerName = szData.Trim

                            Case "D4"

                                ' CInt throws on non-numeric text; the catch below then skips the
                                ' rest of this reply.
                                _szIssuerId = CInt(szData.Trim)

                            Case "30"

                                _szCardNum = szData.Trim

                            Case "Q0"

                                _szTranId = szData.Trim

                            Case "Q1"

                                _szRefNo = szData.Trim
                          
                            Case "16"

                                _szTerminalId = szData.Trim

                            Case "D9"

                                _szSTAN = szData.Trim

                            Case "77"

                                _szPosTranId = szData.Trim


                        End Select

                        clsCommon.LogToFile(_szLogLoc, "DataReceived : " & I & " : " & szField & " : " & szData)
                    Next

                    ' The issuer name is resolved from the id once per reply, after every field
                    ' has been read.
                    _szIssuerName = _cRevPay.GetIssuerName(_szIssuerId, _szIssuerName)

                    ' The tick only keeps polling while the type is Revenue. So every reply sets
                    ' it back to Revenue.
                    _nCCType = mdConst.MachineType.Revenue

                    ' Decides only on a repeated response. A reply whose POS transaction id
                    ' differs from _szUniqueId belongs to another sale and clears everything. An
                    ' approval with no id is accepted only when IsPrevTrans is False, so an empty
                    ' invoice number leads to a reset.
                    If _nCount = 2 Then
                        If _szPosTranId <> "" AndAlso _szUniqueId <> _szPosTranId Then
                            ResetVal()
                        Else
                            If _szResponse.ToLower = "success" OrElse _szResponse.ToLower = "approved" Then
                                If _szPosTranId = "" Then
                                    If IsPrevTrans(_szInvNo) = True Then
                                        ResetVal()
                                    Else
                                        _nStatus = 1
                                    End If

                                Else
                                    _nStatus = 1
                                End If
                            Else
                                ' During the cancel window a decline ends with status 2 and no
                                ' message. Otherwise the response text becomes the on-screen
                                ' message, and the next cancel press closes directly.
                                If _bIsCancel Then
                                    If _szResponse.ToLower = "decline" OrElse _szResponse.ToLower = "declined" Then
                                        _nStatus = 2
                                        Exit Try
                                    End If
                                End If

                                _szDisplayMsg = _szResponse
                            End If
                        End If
                    End If

                Catch ex As Exception
                    clsCommon.LogException("dlgOrder_RevPay.CallBack_DataReceived.Error : ", ex, "")
                End Try
            End If
        Catch ex As Exception
            clsCommon.LogException("dlgOrder_RevPay.CallBack_DataReceived.Error : ", ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Returns True at once for an empty invoice number. Otherwise it returns the result of
    ''' counting VTrnPym rows with this invoice for this cashier machine created within the last
    ''' four months, passed back from mdSQLTransEndRet as the Boolean. A database error returns
    ''' False.
    ''' </summary>
    Private Function IsPrevTrans(szInvNo As String) As Boolean
        If szInvNo = "" Then
            Return True
        End If
        Try
            Dim szSQL As String = " SELECT COUNT(*) FROM VTrnPym WHERE trnpymInvNo='" & mdDBUtil.mdSQLMkStr(szInvNo) & "' AND DATEADD(Month, 4, trnpymCreateDate)>GETDATE() AND MachineName=N'" & mdDBUtil.mdSQLMkStr(clsCommon.GetCashierMachineName("")) & "' "
            Return mdSqlComm.mdSQLTransEndRet(szSQL, False)
        Catch ex As Exception
            clsCommon.LogException("dlgOrder_RevPay.IsPrevTrans.Error : ", ex, "")
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Returns every field filled from replies to its starting value, so polling waits afresh for
    ''' the right reply. _bIsCancel and _szUniqueId are left as they are.
    ''' </summary>
    Private Sub ResetVal()
        _nCount = 0
        _szPrevResponse = ""
        _szResponse = ""
        _nStatus = 0
        _szDisplayMsg = ""
        _szTerminalId = ""
        _szApprovalCode = ""
        _szInvNo = ""
        _szIssuerId = 0
        _szIssuerName = ""
        _szCardNum = ""
        _szTranId = ""
        _szRefNo = ""
        _szSTAN = ""
        _szPosTranId = ""
        _nCCType = mdConst.MachineType.Revenue
    End Sub

    Private Sub tmMifare_Tick(sender As Object, e As EventArgs) Handles tmMifare.Tick
        ' Stopping on entry and restarting only at the end means ticks never overlap and the
        ' non-Revenue path runs exactly once.
        tmMifare.Stop()
        Try
            If _nCCType = mdConst.MachineType.Revenue Then

                ' Status values set by CallBack_DataReceived end the dialog; any other value just
                ' shows the latest message and keeps polling.
                If _nStatus = 1 Then
                    _cRevPay.Dispose()
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                    Exit Sub
                ElseIf _nStatus = 2 Then
                    _cRevPay.Dispose()
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                    Exit Sub
                Else
                    If _szDisplayMsg <> "" Then
                        lbMsg.Text = _szDisplayMsg
                    End If
                End If

            Else

                ' The blocking clsPMA sale uses the host and port parsed from _szRevPayPort. A
                ' status of "00" copies the response into the public fields and sets _nCCType to
                ' PMA, so the caller can tell which path filled them.
                If _nPayType = clsRevPay.TransCode.Sale Then
                    clsCommon.LogToFile(_szLogLoc, "Sales Request " & "_nPayType : CreditCard" & ", _decRoundAmt : " & _decRoundAmt & ", _szUniqueId : " & _szUniqueId)
                    Dim cResp1 As clsPMA.ECRSalesResponse = clsPMA.SalesRequest(GetPmaIPAddress(_szRevPayPort), GetPmaPort(_szRevPayPort), _szUniqueId, _decRoundAmt)
                    clsCommon.LogToFile(_szLogLoc, "Sales Response : " & vbNewLine & JsonConvert.SerializeObject(cResp1, Formatting.Indented))

                    If cResp1.ResponseStatus = "00" Then
                        _nStatus = 1

                        _szTerminalId = cResp1.TerminalID
                        _szApprovalCode = cResp1.ApproveCode
                        _szInvNo = cResp1.InvoiceNo
                        _szIssuerId = 0
                        _szIssuerName = cResp1.CardType
                        _szCardNum = cResp1.CardNo
                        _szTranId = cResp1.ECRTransNo
                        _szRefNo = cResp1.ReferenceNo
                        _szSTAN = ""
                        _szPosTranId = ""
                        _nCCType = mdConst.MachineType.PMA

                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                        Exit Sub
                    Else

                        ' Any other status closes with Cancel and passes the response description
                        ' on to the caller.
                        _szErrorMsg = cResp1.ResponseDesc
                        Me.DialogResult = Windows.Forms.DialogResult.Cancel
                        Me.Close()
                        Exit Sub

                    End If
                End If

            End If

        Catch ex As Exception
            clsCommon.LogException("dlgOrder_RevPay.tmMifare_Tick.Error : ", ex, "")
            ' Known socket error messages are matched by their text and turned into operator
            ' guidance; any other message is passed through unchanged.
            If ex.Message.Contains("No connection could be made because the target machine actively refused it") Then
                _szErrorMsg = " Please switch to ECR mode or have the wrong port. Goto More -> ECR "
            ElseIf ex.Message.Contains("A connection attempt failed because the connected party did not properly respond after a period of time, or established connection failed because connected host has failed") Then
                _szErrorMsg = "A connection attempt failed to " & _szRevPayPort & ". Please check if you are on the same network or have the wrong IP address."
            ElseIf ex.Message.Contains("A socket operation was attempted to an unreachable host") Then
                _szErrorMsg = ex.Message & " Please computer network. "
            Else
                _szErrorMsg = ex.Message
            End If

            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End Try

        ' Reached only when nothing has closed the dialog, and only the Revenue path schedules
        ' another tick.
        If _nCCType = mdConst.MachineType.Revenue Then tmMifare.Start()

    End Sub

    ''' <summary>
    ''' Ends the cancel window: later declines are shown as messages again, and the button works
    ''' again.
    ''' </summary>
    Private Sub tmCancel_Tick(sender As Object, e As EventArgs) Handles tmCancel.Tick
        tmCancel.Stop()
        _bIsCancel = False
        btCancel.Enabled = True
    End Sub

    Private Function GetPmaIPAddress(value As String) As String
        Dim s() As String = value.Split(":")

        If s.Length = 0 Then
            Return String.Empty
        Else
            Return s(0).Trim
        End If
    End Function

    Private Function GetPmaPort(value As String) As Integer
        Dim s() As String = value.Split(":")

        If s.Length <= 1 Then
            Return 8888
        Else
            Return s(1).Trim
        End If
    End Function

End Class
