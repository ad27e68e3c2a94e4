''' <summary>
''' Shows a dialog that polls an NFC reader, named by the "DebitMifare" registry value, and checks
''' each tag id it reads against unfinished order headers. The caller sets the mode field and, for
''' CheckTable, the order fields before showing the dialog. Load connects once to test the reader
''' and, if that works, starts a 100 ms timer. Each tick connects, reads the tag id, disconnects and
''' checks the card for the chosen mode. NewTable accepts a card that no unfinished order uses.
''' CheckTable accepts a card that one does use, and writes that order's id and order number into
''' the public fields; both accepted cases close the dialog with OK.
''' </summary>
Public Class dlgOrder_NfcTag
    Public _nOdrHdrId As Integer = 0
    Public _szTableNo As String = ""
    ''' <summary>
    ''' Holds the last tag id that was checked, so a card left on the reader is not queried again on
    ''' every tick. It is cleared when no card is read or a lookup fails, so tagging the same card
    ''' again rechecks it.
    ''' </summary>
    Public _szSerial As String
    Public _formType As enumFormType = enumFormType.Non
    Public Enum enumFormType
        Non
        NewTable
        CheckTable
    End Enum

    Private _cMifare As clsMifare
    Private _szReader As String

    Private Sub RunExit()
        Try
            tmMifare.Stop()
            _cMifare.Disconnect()
        Catch ex As Exception
            clsCommon.LogException("dlgOrder_NfcTag.RunExit.Error : ", ex, "")
        End Try
    End Sub

    Private Sub RunOk()
        RunExit()
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btCancel_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCancel.ClickButtonArea
        RunExit()
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub dlgOrder_NfcTag_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = "NfcTag"
        mdChgCulture(Me, GetType(dlgOrder_NfcTag))
        mdEventLogging(Me, True)
        _szReader = mdRegGetLocalMachineString("DebitMifare", "")
        If _szReader = "" Then
            dlgMsgBox.ShowMsg(Me, "DebitMifare not found. Please add DebitMifare on registry.", MsgBoxStyle.OkOnly)
            Close()
            Exit Sub
        End If
        tmMifare.Interval = 100
        InitVal()
        Try
            _cMifare = New clsMifare
            Dim szId As String = ""
            Dim szRepply As String = _cMifare.Connect(_szReader, szId)
            ' An empty reply or "Error: No Card" means the reader answered, so it is released and
            ' polling begins. Any other reply closes the dialog.
            If szRepply = "" OrElse szRepply = "Error: No Card" Then
                _cMifare.Disconnect()
                tmMifare.Start()
            Else
                If szRepply = "?" Then
                    dlgMsgBox.ShowMsg(Me, "NfcTag.Error : Connection Failed... ", MsgBoxStyle.OkOnly)
                Else
                    dlgMsgBox.ShowMsg(Me, "NfcTag.Error : " & szRepply, MsgBoxStyle.OkOnly)
                End If
                Close()
            End If
        Catch ex As Exception
            clsCommon.LogException("dlgOrder_NfcTag.Load.Error : ", ex, "")
            dlgMsgBox.ShowMsg(Me, "NfcTag.Error : " & ex.Message, MsgBoxStyle.OkOnly)
            Close()
        End Try

    End Sub
    Private Sub dlgOrder_NfcTag_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub InitVal()
    End Sub


    Private Sub tmMifare_Tick(sender As Object, e As EventArgs) Handles tmMifare.Tick
        Dim fret As Boolean = False
        Try
            ' Stopping the timer first keeps ticks from overlapping while the reader call or a
            ' message box is still running. The timer restarts at the end unless a card was
            ' accepted.
            tmMifare.Stop()
            Dim _szTagId As String = ""
            Dim szRepply As String = _cMifare.Connect(_szReader, _szTagId)
            _cMifare.Disconnect()
            If szRepply = "" Then
                If _szSerial = _szTagId Then
                    'no need to refresh
                Else
                    _szSerial = _szTagId
                    Select Case _formType
                        Case enumFormType.NewTable
                            ' Literals are passed for the ByRef outputs, so a matching order is
                            ' reported only through the message. An empty message means no
                            ' unfinished order uses this card.
                            Dim szMsg As String = CheckCardStatus(_szTagId, Nothing, 0)
                            If szMsg = "" Then
                                fret = True
                            Else
                                lbMsg.Text = szMsg
                            End If
                        Case enumFormType.CheckTable
                            Dim szMsg As String = CheckCardStatus(_szTagId, _szTableNo, _nOdrHdrId)
                            ' On a match the message is "Card in used" and the ByRef fields hold
                            ' the order. With no match, _nOdrHdrId keeps whatever the caller set,
                            ' so a preset of 0 gives "Card is empty".
                            If szMsg.StartsWith("Error : ") Then
                                lbMsg.Text = szMsg
                                _szSerial = ""
                            ElseIf _nOdrHdrId = 0 Then
                                lbMsg.Text = "Card is empty"
                            Else
                                fret = True
                            End If
                    End Select
                End If
            ElseIf szRepply = "Error: No Card" Then
                _szSerial = ""
                lbMsg.Text = "Please Tag Card ..."
            Else
                _szSerial = ""
                lbMsg.Text = "Please Tag Card ..."
            End If
        Catch ex As Exception
            clsCommon.LogException("dlgOrder_NfcTag.tmMifare_Tick.Error : ", ex, "")
            dlgMsgBox.ShowMsg(Me, ex.Message, MsgBoxStyle.OkOnly)
        End Try
        If fret Then
            RunOk()
        Else
            tmMifare.Start()
        End If
    End Sub

    ''' <summary>
    ''' Returns "" when no unfinished order has this tag, "No Card" for an empty id, "Card in used"
    ''' on a match and "Error : " plus the text on an exception. The ByRef outputs are written only
    ''' on a match, from the first row returned.
    ''' </summary>
    Private Function CheckCardStatus(ByRef szSerialNo As String, ByRef szTableNo As String, ByRef nOdrHdrId As Integer) As String
        Dim szMsg As String = ""
        Try
            If szSerialNo = "" Then
                szMsg = "No Card"
            Else
                Dim szSQL As String = ""
                Dim dt As New DataTable
                mdSQLFillData(szSQL & " SELECT * FROM TOdrHdr WHERE odrhdrFinish=0 AND odrhdrTblRefNFC=N'" & mdDBUtil.mdSQLMkStr(szSerialNo) & "' " & vbCrLf, dt, False, Nothing)
                If dt.Rows.Count > 0 Then
                    nOdrHdrId = CInt(dt.Rows(0)("odrhdrid"))
                    szTableNo = CStr(dt.Rows(0)("odrhdrOrderNo"))
                    szMsg = "Card in used"
                End If
            End If
        Catch ex As Exception
            clsCommon.LogException("dlgOrder_NfcTag.CheckCardStatus.Error : ", ex, "")
            szMsg = "Error : " & ex.Message
        End Try
        Return szMsg
    End Function

End Class
