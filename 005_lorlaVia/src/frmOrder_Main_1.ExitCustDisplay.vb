' Handles shutdown of the order form and writes text to the customer display. Closing is cancelled
' with a localized message unless pending items save; only then is the port closed, the category
' refresh timer stopped and the exit flag set. Each display line goes to its on-screen label and,
' when present, to a 20-column device. When auto logout is enabled, window messages reset or pause
' the logout timer.
Imports sirPos.mdMain
Imports sirPos.mdTools

Partial Public Class frmOrder_Main_1
    Inherits System.Windows.Forms.Form

    '----------- Set Customer Display --------------------
    '-----------------------------------------------------

    Private Sub frmOrder_Main_1_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If _PopupMenu.Visible = True Then
            _PopupMenu.Hide()
        End If
    End Sub

    Private Sub frmOrder_Main_1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' A False result keeps the form open.
        If RunExit() = False Then
            MsgBox(mdGetLangString("Global", "RunExit", ""))
            e.Cancel = True
        End If
    End Sub

    Function RunExit() As Boolean
        ' Returning here, before anything is released, means a failed save leaves the port and the
        ' timer untouched.
        If SaveItem_Add() = False Then     'Save Unregister Item
            Return (False)
        End If

        If (_clsCommPort IsNot Nothing) Then
            _clsCommPort.PortClose()
            ' Clearing the reference makes a repeated call skip the close.
            _clsCommPort = Nothing
        End If

        tmRefreshCat.Stop()

        _bExit = True
        Return (True)

    End Function

    Private Sub SetCustDisp(ByVal nline12 As Integer, ByVal szMsg As String, ByVal TextAlign As ContentAlignment)

        ' Line numbers other than 1 or 2 update neither a label nor the device.
        If (nline12 = 1) Then
            If (_lbCstDispLine1 IsNot Nothing) Then
                _lbCstDispLine1.Text = szMsg
                _lbCstDispLine1.TextAlign = TextAlign
            End If
        ElseIf (nline12 = 2) Then
            If (_lbCstDispLine2 IsNot Nothing) Then
                _lbCstDispLine2.Text = szMsg
                _lbCstDispLine2.TextAlign = TextAlign
            End If
        End If

        If (_gcVFD IsNot Nothing) Then
            Dim Disp_col As Integer = 20
            Dim Disp_msg As String

            ' Right-aligned text is padded to 20 columns but not truncated, so a 25-character
            ' message stays 25 long; other alignments keep only the first 20 characters.
            If (TextAlign = ContentAlignment.TopRight) Then
                Disp_msg = szMsg.PadLeft(Disp_col, " "c)
            Else
                If (szMsg.Length > Disp_col) Then
                    szMsg = szMsg.Substring(0, Disp_col)
                End If
                Disp_msg = szMsg
            End If

            If (nline12 = 1) Then
                _gcVFD.MsgLine1 = (Disp_msg)
            ElseIf (nline12 = 2) Then
                _gcVFD.MsgLine2 = (Disp_msg)
            End If
        End If

    End Sub

    Private Sub Set3DCmdButton(ByVal bt As Button)
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        If (gnAutoLogoutInterval > 0) Then
            'Check Idle Time
            If (m.Msg = 10 AndAlso m.WParam = CType(0, IntPtr)) Then
                ' Between message 10 with WParam 0 and with WParam 1 the timer is paused.
                _bWinMsg_EnterMenuLoop = True
                tmLogout.Stop()
            End If
            If (m.Msg = 10 AndAlso m.WParam = CType(1, IntPtr)) Then
                _bWinMsg_EnterMenuLoop = False
                tmLogout.Start()
            End If

            ' Outside that pause, each message 33 restarts the timer, resetting the idle
            ' countdown.
            If (_bWinMsg_EnterMenuLoop = False AndAlso m.Msg = 33) Then
                tmLogout.Stop()
                tmLogout.Start()
            End If
        End If

        MyBase.WndProc(m)

    End Sub


End Class
