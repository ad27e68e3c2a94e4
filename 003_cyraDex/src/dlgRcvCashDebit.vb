''' <summary>
''' Polls a Mifare debit-card reader every 100 ms and closes with OK once a newly tagged card
''' satisfies the mode in _formType. The caller sets public fields such as _formType, _nCstid and
''' _decRoundAmt before the form loads. Load reads the reader name from the registry, creates the
''' clsMifare object and starts tmMifare. Each tick stops the timer, connects, acts on the card,
''' disconnects and restarts the timer unless RunExit has closed the form. Card replacement rewrites
''' the stored serial in TCst locally, and first in the cloud when the centralized customer module
''' bit is set.
''' </summary>
Public Class dlgRcvCashDebit
    Private Sub btOK_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btOK.ClickButtonArea
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btCancel_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btCancel.ClickButtonArea
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The tick handler has a branch for WritePersonalInfo through NewCard only, so Non leaves the
    ''' dialog polling until it is cancelled.
    ''' </summary>
    Public Enum enumFormType
        Non = 0
        WritePersonalInfo = 1
        CheckBalance = 2
        TopUp = 3
        Payment = 4
        CardReplacement = 5
        DeleteData = 6
        NewCard = 7
    End Enum
    Private _cMifare As clsMifare
    Private _szReader As String
    Private _nPrevFormType As enumFormType = enumFormType.Non
    Private Sub dlgRcvCashDebit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Debit Card Pay"
        Call mdChgCulture(Me, GetType(dlgRcvCashDebit))
        Call mdEventLogging(Me, True)

        ' With an empty value the form closes before the reader object exists or the timer starts,
        ' so no tick runs.
        _szReader = mdRegistry.mdRegGetLocalMachineString("DebitMifare", "")
        If _szReader = "" Then
            dlgMsgBox.ShowMsg(Me, "DebitMifare value is empty. Please add [DebitMifare] at registry.", MsgBoxStyle.OkOnly)
            Me.Close()
            Return
        End If

        tmMifare.Interval = 100

        btOK.Visible = False
        txtTotalAmt.Visible = False
        lbTotalAmt.Visible = False
        btDel.Visible = False

        Call InitVal()

        If _formType = enumFormType.Payment Then
            txtTotalAmt.Visible = True
            lbTotalAmt.Visible = True
            ' Example: 1234.5 shows as "1,234.50" and -3 as "-3.00".
            txtTotalAmt.Text = _decRoundAmt.ToString("#,##0.00;-#,##0.00")
        End If

        ' If the reader object cannot be created, the error is shown but the timer never starts,
        ' so no card is read.
        Try
            _cMifare = New clsMifare
            tmMifare.Start()
        Catch ex As Exception
            Call clsCommon.LogException("dlgRcvCashDebit_Load.Error : ", ex)
            dlgMsgBox.ShowMsg(Me, ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub dlgRcvCashDebit_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub InitVal()
    End Sub

    Private _szPrevRet As String = ""
    Private Sub tmMifare_Tick(sender As Object, e As EventArgs) Handles tmMifare.Tick
        ' Stopping first keeps ticks from overlapping while reader and database calls run; every
        ' path that does not close the form restarts it.
        tmMifare.Stop()

        Try

            Dim szSerialNum As String = ""
            Dim szRet As String = ""
            ' An empty return means a card was read and its serial is in szSerialNum; any other
            ' text is a failure.
            szRet = _cMifare.Connect(_szReader, szSerialNum)

            If _szPrevRet <> szRet Then
                _szPrevRet = szRet
            End If

            If szRet = "" Then 'found card
                ' Only a serial different from the last one handled is processed, so a card left
                ' on the reader after a failed lookup is not queried every 100 ms; removing it
                ' clears _szSerial so a fresh tag retries.
                If _szSerial <> szSerialNum Then
                    _szSerial = szSerialNum
                    If _formType = enumFormType.WritePersonalInfo Then
                        Call RunExit()
                        Return
                    ElseIf _formType = enumFormType.CheckBalance Then
                        ' Here _nCstid and _decBalanceAmt themselves are handed to the lookup, so
                        ' the found customer and balance go straight into the public fields.
                        If clsTopic.CheckBalanceAmount(szSerialNum, _nCstid, _decBalanceAmt) Then
                            Call RunExit()
                            Return
                        Else
                            ShowErrorMsg("Record not found")
                        End If
                    ElseIf _formType = enumFormType.TopUp Then
                        If clsTopic.CheckBalanceAmount(szSerialNum, _nCstid, _decBalanceAmt) Then
                            Call RunExit()
                            Return
                        Else
                            ShowErrorMsg("Record not found")
                        End If
                    ElseIf _formType = enumFormType.Payment Then
                        ' Locals keep the expected customer in _nCstid for comparison and leave
                        ' _decBalanceAmt unchanged unless the payment passes.
                        Dim nCstid As Integer = 0
                        Dim decBalance As Decimal = 0
                        If clsTopic.CheckBalanceAmount(szSerialNum, nCstid, decBalance) Then
                            If nCstid <> _nCstid Then
                                ShowErrorMsg(mdGetLangString("Global", "CustomerNameAndCardDoNotMatch"))
                            Else
                                ' Example: _decRoundAmt 50.00 with balance 49.99 shows "Credit
                                ' Only: 49.99" and polling goes on; a balance of exactly 50.00
                                ' passes.
                                If _decRoundAmt > decBalance Then
                                    ShowErrorMsg("Not Enough Credit. Credit Only: " & decBalance.ToString("0.00"))
                                Else
                                    _decBalanceAmt = decBalance
                                    Call Save()
                                    Call RunExit()
                                    Return
                                End If
                            End If
                        Else
                            ShowErrorMsg("Record not found")
                        End If
                    ElseIf _formType = enumFormType.CardReplacement Then
                        ' On failure polling goes on, but _szSerial still holds this card, so it
                        ' must be removed and tagged again to retry.
                        If UpdateCardSerial() Then
                            Call RunExit()
                            Return
                        End If
                    ElseIf _formType = enumFormType.DeleteData Then
                        Call RunExit()
                        Return
                    ElseIf _formType = enumFormType.NewCard Then
                        Call RunExit()
                        Return
                    End If
                End If
            ElseIf szRet = "Error: No Card" Then
                ' Both branches clear _szSerial, so after any failed read the next successful read
                ' counts as a new card.
                _szSerial = ""
                lbMsg.Text = "Please Tag Debit Card ..."
            Else
                _szSerial = ""
                lbMsg.Text = "Please Tag Debit Card ..."
            End If

            _cMifare.Disconnect()

            tmMifare.Start()
        Catch ex As Exception
            Call clsCommon.LogException("dlgRcvCashDebit.tmMifare_Tick.Error : ", ex)
            ' Disconnect has its own handler so a second failure is only logged and cannot skip
            ' the timer restart below.
            Try
                _cMifare.Disconnect()
            Catch exDisc As Exception
                Call clsCommon.LogException("dlgRcvCashDebit.tmMifare_Tick.Disconnect.Error : ", exDisc)
            End Try
            dlgMsgBox.ShowMsg(Me, ex.Message, MsgBoxStyle.OkOnly)
            tmMifare.Start()
        End Try
    End Sub

    Private Sub ShowErrorMsg(ByVal szMsg As String)
        Dim szTotalMsg As String = ""
        szTotalMsg = vbNewLine & vbNewLine & szMsg

        If lbMsg.Text <> szTotalMsg Then
            lbMsg.Text = szTotalMsg
        End If
    End Sub

    ''' <summary>
    ''' Callers return right after this, leaving tmMifare stopped so no further tick runs on the
    ''' closing form.
    ''' </summary>
    Private Sub RunExit()
        _cMifare.Disconnect()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns "No Card" without a serial, "" when no other customer holds _szSerial, "Serial No in
    ''' used" when one does, "Record Not Found" for an empty result and "Error" if the query throws.
    ''' </summary>
    Private Function CheckCardSerial() As String
        If _szSerial = "" Then
            CheckCardSerial = "No Card"
        Else
            CheckCardSerial = "Error"
            Try
                Dim szSQL As String = ""
                Dim dt As New DataTable

                ' A non-zero AND of the module flags with CustomerCentralized sends the query to
                ' the cloud instead of the local database.
                Dim CloudEnable As Boolean = (mdConst.gModuleType And mdConst.enumModuleType.CustomerCentralized) <> 0

                szSQL = szSQL & " Select count(*) From TCst Where cstid<>" & _nCstid & " AND cstRfidSerial=N'" & mdSQLMkStr(_szSerial) & "' " & vbNewLine

                If CloudEnable = True Then
                    mdSQLFillDataByCloud(szSQL, dt)
                Else
                    Call mdSqlComm.mdSQLFillData(szSQL, dt, False)
                End If

                If dt.Rows.Count > 0 Then
                    If dt(0)(0) = 0 Then
                        CheckCardSerial = "" 'can use
                    Else
                        CheckCardSerial = "Serial No in used"
                    End If
                Else
                    CheckCardSerial = "Record Not Found"
                End If
            Catch ex As Exception
                Call clsCommon.LogException("dlgRcvCashDebit.CheckCardSerial.Error : ", ex)
                dlgMsgBox.ShowMsg(Me, ex.Message, MsgBoxStyle.OkOnly)
            End Try
        End If
    End Function

    ''' <summary>
    ''' True only when the customer's stored serial equals szSerial; a zero id, empty serial, null
    ''' column or query error gives False.
    ''' </summary>
    Private Function CompareCardSerial(ByVal cstid As Integer, ByVal szSerial As String) As Boolean
        CompareCardSerial = False
        If cstid = 0 OrElse szSerial = "" Then Exit Function

        Try
            Dim szSQL As String = ""
            szSQL = szSQL & " Select cstRfidSerial From TCst Where cstid=" & cstid & vbNewLine
            Dim oRet As Object = mdSQLTransEndRet(szSQL)
            If oRet Is DBNull.Value Then Exit Function
            If oRet = szSerial Then
                CompareCardSerial = True
            End If
        Catch ex As Exception
            Call clsCommon.LogException("dlgRcvCashDebit.CompareCardSerial.Error : ", ex)
            dlgMsgBox.ShowMsg(Me, ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Function

    ''' <summary>
    ''' For id 0 or a null column szSerial becomes "" and the result is False; on an exception
    ''' szSerial is left as it was.
    ''' </summary>
    Private Function GetCardSerialByCstid(ByVal cstid As Integer, ByRef szSerial As String) As Boolean
        GetCardSerialByCstid = False
        If cstid = 0 Then
            szSerial = ""
            Exit Function
        End If

        Try
            Dim szSQL As String = ""
            szSQL = szSQL & " Select cstRfidSerial From TCst Where cstid=" & cstid & vbNewLine

            Dim oRet As Object = mdSQLTransEndRet(szSQL)
            If oRet Is DBNull.Value Then
                szSerial = ""
                Exit Function
            End If
            szSerial = oRet
            GetCardSerialByCstid = True
        Catch ex As Exception
            Call clsCommon.LogException("dlgRcvCashDebit.GetCardSerialByCstid.Error : ", ex)
            dlgMsgBox.ShowMsg(Me, ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Function

    ''' <summary>
    ''' Returns True only after the local batch runs and, with the centralized bit set, the cloud
    ''' batch has succeeded first.
    ''' </summary>
    Private Function UpdateCardSerial() As Boolean
        UpdateCardSerial = False
        Try
            Dim szSQL As String = ""
            Dim dt As New DataTable

            Dim CloudEnable As Boolean = (mdConst.gModuleType And mdConst.enumModuleType.CustomerCentralized) <> 0

            ' Clearing the serial from every holder before setting it on _nCstid leaves the card
            ' on one customer; in the other order the clear would wipe the new assignment.
            szSQL = szSQL & " UPDATE TCst SET cstRfidSerial='' WHERE cstRfidSerial=N'" & mdSQLMkStr(_szSerial) & "' " & vbNewLine
            szSQL = szSQL & " Update TCst SET cstRfidSerial=N'" & mdSQLMkStr(_szSerial) & "' Where cstid=" & _nCstid & vbNewLine

            If CloudEnable = True Then
                If Not mdSQLFillDataByCloud(szSQL, dt) Then Exit Function
            End If

            ' A failed batch returns Nothing; the final select tells it from a successful one.
            If mdSQLTransEndRet(szSQL & " SELECT 1 ") Is Nothing Then Exit Function
            UpdateCardSerial = True
        Catch ex As Exception
            Call clsCommon.LogException("dlgRcvCashDebit.UpdateCardSerial.Error : ", ex)
            dlgMsgBox.ShowMsg(Me, ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Function

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Of these amounts the shown code reads only _decRoundAmt, as the Payment total, and writes
    ''' _decPaymentAmt in Save.
    ''' </summary>
    Public _decTotalAmt As Decimal = 0D
    Public _decRoundAmt As Decimal = 0D
    Public _decPaymentAmt As Decimal = 0D
    Public _decGrossAmt As Decimal = 0D
    Public _decSvcFee As Decimal = 0D
    Public _decTaxFee As Decimal = 0D

    Public _szTblNo As String = ""

    Public _odrhdrMinusAmtBeforeTax As Decimal = 0D
    Public _odrhdrMinusAmtAfterTax As Decimal = 0D
    Public _odrhdrDiscountAmtBeforeTax As Decimal = 0D
    Public _odrhdrDiscountAmtAfterTax As Decimal = 0D

    Public _decSvcFeeTbl As Decimal = 0D      'table service charge connect to _tblMstid
    Public _decSvcChgAmt As Decimal = 0D      'value after calculated
    Public _decGovTaxAmt As Decimal = 0D      'value after calculated
    Public _decCstDpstAmt As Decimal = 0D     'member prepaid account

    Public _nCustBalPoint As Integer = 0
    Public _decCustPointRedeemRate As Decimal = 0D
    Public _decCustPointBalAmt As Decimal = 0D
    Public _nCustRedeemPymtypeid As Integer = 0
    Public _nCustRedeemPoint As Integer = 0
    Public _nMinRedeemPoint As Integer = 0

    Public _PymTypeid As Integer
    ''' <summary>
    ''' Input in Payment and CardReplacement, as the customer the card must match or be assigned to;
    ''' filled by the lookup in CheckBalance and TopUp.
    ''' </summary>
    Public _nCstid As Integer = 0
    Public _szCardNum As String = ""
    Public _szPymTypeName As String = ""
    Public _dtPym As DataTable = Nothing
    Public _bAcceptMultiplePym As Boolean = False
    Public _bUseMemberCard As Boolean = False
    Public _bUseRevPay As Boolean = False
    Public _nTransCode As clsRevPay.TransCode
    Public _szUniqueId As String = ""
    Public _szTerminalId As String = ""
    Public _szApprovalCode As String = ""
    Public _szInvNo As String = ""
    Public _szIssuerId As Integer
    Public _szIssuerName As String = ""
    Public _szTranId As String = ""
    Public _szRefNo As String = ""
    Public _szSTAN As String = ""
    Public _nCCType As Integer = 0
    Public _szSerial As String = ""
    Public _dateCreated As Date
    Public _formType As enumFormType
    Public _decBalanceAmt As Decimal = 0D
    Public _decTopUpAmt As Decimal = 0D
    Public _szMsg As String
    ''' <summary>
    ''' Runs only after the balance check passes and always returns True; the amount is parsed back
    ''' by mdUtil.mdVal from the displayed total such as "1,234.50".
    ''' </summary>
    Private Function Save() As Boolean
        Save = False

        _PymTypeid = 20
        _decPaymentAmt = mdUtil.mdVal(txtTotalAmt.Text)
        Save = True
    End Function

    ''' <summary>
    ''' Switching to DeleteData makes the next new card close the dialog with OK straight away.
    ''' </summary>
    Private Sub btDel_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btDel.ClickButtonArea
        _nPrevFormType = _formType
        _formType = enumFormType.DeleteData
    End Sub
End Class
