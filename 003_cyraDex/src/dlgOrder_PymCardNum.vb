' Collects one typed, keypad-entered or card-swiped entry in one of three modes, chosen through
' _Type before the form loads. The caller supplies the payment-type table, the current type id,
' existing payment rows and the balance through public fields, and reads results back from txtNum,
' _PymTypeid and _decVchValue. In card mode, each text change restarts tmTrim; its tick parses
' swipe text into a card number, may switch _PymTypeid by card prefix, and may append the
' cardholder name. btOK runs that parse at once before it validates the entry, so a pending swipe
' is never returned raw.
Imports System.Windows.Forms
Public Class dlgOrder_PymCardNum
    Public _dtPymType As DataTable
    Public _PymTypeid As Integer

    Public Enum enumViewType
        PaymentCardNum
        TableRefNo
        CouponRedemption
    End Enum
    ''' <summary>
    ''' Load lays out the form by this value, so it must be set before the form is shown.
    ''' </summary>
    Public _Type As enumViewType = enumViewType.PaymentCardNum

    ''' <summary>
    ''' Checked only in TableRefNo mode.
    ''' </summary>
    Public _bRequiredRefNo As Boolean = False
    ''' <summary>
    ''' Existing payment rows; a coupon whose serial already appears in trnpymNo is rejected as
    ''' already added.
    ''' </summary>
    Public _dtPym As DataTable
    Public _decPymBal As Decimal
    ''' <summary>
    ''' Set only when a coupon passes every check on OK.
    ''' </summary>
    Public _decVchValue As Decimal

    Private Sub dlgOrder_PymCardNum_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = "Payment Card Number"
        mdTools.mdChgCulture(Me, GetType(dlgOrder_PymCardNum))
        mdUtil.mdEventLogging(Me, True)

        CtlPadKeyboard1.TextBoxControl = txtNum
        SuspendLayout()
        If _Type = enumViewType.PaymentCardNum Then
            Left = 10
            Top = 10
            lbMsg.Visible = False
        ElseIf _Type = enumViewType.CouponRedemption Then
            lbMsg.Text = "Enter Coupon Serial No"
            ' Coupon and table modes keep lbMsg visible above the input, so the form grows by 21
            ' pixels and the controls below move down by the same amount.
            Height = Height + 21
            With txtNum
                .Top = .Top + 21
            End With
            With CtlPadKeyboard1
                .Top = .Top + 21
            End With
            With btOK
                .Top = .Top + 21
            End With
            With btCancel
                .Top = .Top + 21
            End With
        ElseIf _Type = enumViewType.TableRefNo Then
            If gStartUpType = enumStartUpType.POS_Retail OrElse gStartUpType = enumStartUpType.POS_WithProp Then
                lbMsg.Text = "Ref#"
            Else
                lbMsg.Text = "Table Ref No"
            End If
            txtNum.MaxLength = 15
            Height = Height + 21
            With txtNum
                .Top = .Top + 21
            End With
            With CtlPadKeyboard1
                .Top = .Top + 21
            End With
            With btOK
                .Top = .Top + 21
            End With

            ' In table mode the dialog closes only through OK; the label, text box, pad and OK
            ' button still shift down as in coupon mode.
            btCancel.Visible = False
        End If
        ResumeLayout()
    End Sub

    Private Sub dlgOrder_PymCardNum_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        If _Type = enumViewType.PaymentCardNum Then
            ' The pending timer is stopped and its parse is run now. If the parse cleared
            ' non-empty text because the card prefix was rejected, the dialog stays open.
            tmTrim.Stop()
            Dim szBefore As String = txtNum.Text
            tmTrim_Tick(Nothing, Nothing)
            If szBefore <> "" AndAlso txtNum.Text = "" Then
                txtNum.Focus()
                Exit Sub
            End If
        ElseIf _Type = enumViewType.CouponRedemption Then
            If txtNum.Text.Trim = "" Then
                dlgMsgBox.ShowMsg(Me, "Serial No cannot be empty.", MsgBoxStyle.OkOnly)
                txtNum.Focus()
                txtNum.SelectAll()
                Exit Sub
            Else
                Dim szErr As String = ""
                Dim vchinfo As New CouponInfo
                If clsCoupon.Status(txtNum.Text.Trim, vchinfo, szErr) = False Then
                    dlgMsgBox.ShowMsg(Me, szErr, MsgBoxStyle.OkOnly)
                    txtNum.Focus()
                    txtNum.SelectAll()
                    Exit Sub
                End If

                ' The serial is passed through mdSQLMkStr before it is placed in the DataTable
                ' filter expression.
                If Not _dtPym Is Nothing AndAlso _dtPym.Rows.Count > 0 AndAlso _dtPym.Select("trnpymNo='" & mdSQLMkStr(txtNum.Text.Trim) & "'").Count > 0 Then
                    dlgMsgBox.ShowMsg(Me, "Coupon Added.", MsgBoxStyle.OkOnly)
                    txtNum.Focus()
                    txtNum.SelectAll()
                    Exit Sub
                End If

                'Cannot allow coupon value greater than payment balance
                If _decPymBal < vchinfo.Value Then
                    dlgMsgBox.ShowMsg(Me, "Coupon value greater than payment amount.", MsgBoxStyle.OkOnly)
                    txtNum.Focus()
                    txtNum.SelectAll()
                    Exit Sub
                End If

                _decVchValue = vchinfo.Value
            End If
        ElseIf _Type = enumViewType.TableRefNo Then
            If _bRequiredRefNo = True AndAlso Me.txtNum.Text.Trim = "" Then
                dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "TableRefNoCannotEmpty", ""), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
        End If

        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub CtlPadKeyboard1_NumClick(sender As Object, szNum As String) Handles CtlPadKeyboard1.NumClick
        ' The pad sends the command tokens "enter", "clear" and "back"; any other token is
        ' appended as typed text.
        If szNum = "enter" Then
            btOK.PerformClick()
        ElseIf szNum = "clear" Then
            txtNum.Text = ""
        ElseIf szNum = "back" Then
            If txtNum.Text.Length = 0 Then

            Else
                ' Back removes the last character and does nothing on empty text.
                txtNum.Text = txtNum.Text.Substring(0, txtNum.Text.Length - 1)
            End If
        Else
            ' MaxLength limits only typing by the user, not code that sets Text, so the pad
            ' enforces the 15-character limit itself in table mode.
            If _Type = enumViewType.TableRefNo AndAlso txtNum.Text.Length >= txtNum.MaxLength Then

            Else
                ' Any selected text is deleted first; the new character is then added at the end,
                ' not at the caret.
                txtNum.SelectedText = ""
                txtNum.Text += szNum
            End If

        End If
    End Sub

    Private Sub dlgOrder_PymCardNum_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtNum.Focus()
    End Sub

    Private Sub txtNum_TextChanged(sender As Object, e As EventArgs) Handles txtNum.TextChanged
        ' Restarting the timer on every change delays parsing until input pauses, so a swipe
        ' arriving in bursts is parsed whole.
        If _Type = enumViewType.PaymentCardNum Then
            tmTrim.Stop()
            tmTrim.Start()
        End If
    End Sub

    Private Sub tmTrim_Tick(sender As Object, e As EventArgs) Handles tmTrim.Tick
        ' Writing txtNum.Text below raises TextChanged and restarts the timer; on that next tick
        ' the text no longer starts with "%", so only the length cap applies.
        tmTrim.Stop()

        Dim szTxtNumBakup As String = txtNum.Text
        Dim szTxt As String = txtNum.Text
        Dim sz As String
        Dim bPymSwipe As Boolean = False
        ' Swipe shape: the text starts with "%", ends with "?" and contains ";" after the first
        ' character.
        If szTxt.StartsWith("%") AndAlso szTxt.EndsWith("?") AndAlso szTxt.IndexOf(";") > 0 Then
            bPymSwipe = True

            Dim icaret As Integer = szTxt.IndexOf("^")
            If icaret = -1 Or icaret = 0 Then
                ' Without "^", characters from index 2 are kept. For example, "%B1234?" yields
                ' "1234", and longer input keeps 16 characters after the first two.
                If szTxt.Length > 18 Then
                    szTxt = szTxt.Substring(2, 16)
                    txtNum.Text = szTxt
                Else
                    szTxt = szTxt.Substring(2, szTxt.Length - 3)
                    txtNum.Text = szTxt
                End If
            Else
                ' With "^", the card number runs from index 2 up to the first caret, so
                ' "%B4111^DOE/JOHN^...?" gives "4111".
                sz = szTxt.Substring(2, icaret - 2)
                txtNum.Text = sz

                sz = szTxt.Substring(icaret + 1, szTxt.Length - (icaret + 1) - 1)

                icaret = sz.IndexOf("^")
                sz = sz.Substring(icaret + 1, 4)
            End If
        ElseIf szTxt.StartsWith("%") AndAlso szTxt.EndsWith("?") Then
            bPymSwipe = True

            If szTxt.Length > 18 Then
                szTxt = szTxt.Substring(2, 16)
                txtNum.Text = szTxt
            Else
                szTxt = szTxt.Substring(2, szTxt.Length - 3)
                txtNum.Text = szTxt
            End If
        End If

        If bPymSwipe Then
            Dim szTxtNum As String = txtNum.Text
            Dim bValid As Boolean = False
            Dim dr As DataRow

            ' The first row whose non-empty prefix begins the number wins and replaces _PymTypeid.
            For i As Integer = 0 To _dtPymType.Rows.Count - 1
                dr = _dtPymType.Rows(i)

                If dr("pymtypeCardPrefixNo") <> "" AndAlso szTxtNum.StartsWith(dr("pymtypeCardPrefixNo")) Then
                    bValid = True

                    If dr("pymtypeid") = _PymTypeid Then

                    Else
                        _PymTypeid = dr("pymtypeid")
                    End If

                    Exit For
                End If
            Next

            Dim drArr() As DataRow = _dtPymType.Select("pymtypeid=" & _PymTypeid, "")
            ' If no prefix matched but the current type has one the number does not begin with,
            ' the entry is rejected and cleared.
            If Not bValid AndAlso drArr.Length > 0 AndAlso drArr(0)("pymtypeCardPrefixNo") <> "" AndAlso Not szTxtNum.StartsWith(drArr(0)("pymtypeCardPrefixNo")) Then
                dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "InvalidCardPrefixNo", ""), MsgBoxStyle.OkOnly)
                txtNum.Text = ""
                Exit Sub
            End If

            If drArr.Length > 0 AndAlso drArr(0)("pymtypeShowCardName") = True Then
                ' The name comes from the raw input, taken between the first and second "^", with
                ' "/" turned into spaces. For example, "DOE/JOHN" becomes "4111, DOE JOHN".
                Dim szTmp As String() = szTxtNumBakup.Split("^"c)
                If szTmp.Length > 1 Then
                    Dim szName As String = szTmp(1).Trim
                    szName = szName.Replace("/", " ").Trim

                    If szName <> "" Then
                        txtNum.Text += ", " & szName
                    End If
                End If
            End If
        End If

        ' The 80-character cap applies to every tick, whether or not the text was a swipe.
        If txtNum.Text.Length > 80 Then
            txtNum.Text = txtNum.Text.Substring(0, 80)
        End If
    End Sub

End Class
