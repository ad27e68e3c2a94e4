' Turns a finger-match result into a login: tag 1 logs on with the matched value and continues,
' while any other tag logs it and shows an error.
Imports DevExpress.XtraEditors
Imports System.Data.SqlClient
Partial Public Class frmOrder_Login
    Inherits System.Windows.Forms.Form

    Private Sub ProcessOperatorMatch(ByVal pTag As Integer, ByVal PDefect As Integer)

        Select Case pTag
            Case 1
                ' OK
                ' match
                If DoLogonUserid(CStr(PDefect)) Then
                    lbError.Visible = False
                    DoAction()
                Else
                    lbError.Text = "Error: Not match " + CStr(PDefect)
                End If
            Case Else
                ' Every tag other than 1 is reported as multiple fingers.
                LogException("3F01:" & CStr(PDefect), Nothing, "")
                lbError.Text = "Error : Multi Finger Detected."
        End Select


    End Sub
End Class
