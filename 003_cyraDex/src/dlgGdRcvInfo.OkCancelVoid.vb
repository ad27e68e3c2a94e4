' Handles the OK, Cancel, Void and Void-and-New buttons of the goods-receive dialog. OK saves and
' then closes. Both void handlers run the same sequence: confirm, check the password at the
' void-permission level, optionally choose the void date, check the branch, call Void, then print
' only for the logged-in branch. They differ afterwards: btVoid closes the dialog with OK, while
' btVoidNew clears the header id and the void and XML flags and calls InitForm so the form can
' take a new entry.
Imports System.IO

Partial Public Class dlgGdRcvInfo
    Inherits System.Windows.Forms.Form

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' The dialog stays open when Save returns False, so the user can correct the input.
        If Save() Then
            If _bLoadXml Then
                ' When data was loaded from XML, the file at _szTempFolder is removed only after a
                ' successful save, so a failed save keeps it.
                If File.Exists(_szTempFolder) Then
                    File.Delete(_szTempFolder)
                End If
            End If

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        ' Setting DialogResult on a modally shown form closes it, so no Close call is needed here.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btVoid_Click(sender As Object, e As EventArgs) Handles btVoid.Click
        ' A nonzero header id means an already saved document, so new, unsaved entries cannot be
        ' voided.
        If _gdRcvHdrid Then
            If _bVoid = False Then
                If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToVoidThisDocument", ""), vbExclamation Or vbYesNo, Nothing) = MsgBoxResult.Yes Then
                    Dim opwd As New dlgPasswordInput With {._enumCheckType = dlgPasswordInput.enumCheckType.CheckUserLevelCanVoidPurchaseInOut}

                    If opwd.ShowDialog(Me) <> System.Windows.Forms.DialogResult.Cancel Then
                        Dim bUseDateToday As Boolean = True

                        ' When the key code equals this fixed value, the date dialog is skipped
                        ' and today's date is used. Otherwise, cancelling the date dialog abandons
                        ' the whole void.
                        If clsKeyCode.GetKeyCode = "pKhG54" Then
                            bUseDateToday = True
                        Else
                            Dim oDt As New dlgGdRcvDate

                            If oDt.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                                bUseDateToday = oDt._bUseDateToday
                            Else
                                Exit Sub
                            End If
                        End If


                        ' A document whose branch differs from the logged-in branch is flagged,
                        ' and that flag suppresses printing below.
                        If mdConst.gnBchid <> _bchid Then
                            _bIsBchPur = True
                        End If


                        If Void(bUseDateToday) Then
                            If _bIsBchPur = False Then
                                PrintInvoice()
                            End If

                            Me.DialogResult = System.Windows.Forms.DialogResult.OK
                            Me.Close()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub btVoidNew_Click(sender As Object, e As EventArgs) Handles btVoidNew.Click
        If _gdRcvHdrid Then
            If _bVoid = False Then
                If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToVoidThisDocument", ""), vbExclamation Or vbYesNo, Nothing) = MsgBoxResult.Yes Then
                    Dim opwd As New dlgPasswordInput With {._enumCheckType = dlgPasswordInput.enumCheckType.CheckUserLevelCanVoidPurchaseInOut}

                    If opwd.ShowDialog(Me) <> System.Windows.Forms.DialogResult.Cancel Then
                        Dim bUseDateToday As Boolean = True

                        If clsKeyCode.GetKeyCode = "pKhG54" Then
                            bUseDateToday = True
                        Else
                            Dim oDt As New dlgGdRcvDate

                            If oDt.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                                bUseDateToday = oDt._bUseDateToday
                            Else
                                Exit Sub
                            End If
                        End If

                        If mdConst.gnBchid <> _bchid Then
                            _bIsBchPur = True
                        End If

                        If Void(bUseDateToday) Then
                            If _bIsBchPur = False Then
                                PrintInvoice()
                            End If

                            ' Resetting these fields before InitForm makes the form treat the next
                            ' entry as new instead of as the voided document.
                            _gdRcvHdrid = 0
                            _bVoid = False
                            _bLoadXml = False
                            dpInvDate.Value = Now

                            ' For another branch's document, the branch selector is shown and kept
                            ' on that branch for the next entry.
                            If _bIsBchPur Then
                                lbBch.Visible = True
                                sluBch.Visible = True
                                sluBch.EditValue = _bchid
                            End If

                            InitForm()

                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Class
