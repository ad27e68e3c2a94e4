''' <summary>
''' Dialog that either confirms a table number or chooses take-away, and tells the caller which
''' through DialogResult and the public _bNewTakeAway flag. Both OK and the take-away button close
''' with OK, so the caller must read the flag to tell them apart. Pressing Enter runs the same check
''' as clicking OK.
''' </summary>
Public Class dlgMoveTbl
    Public _bNewTakeAway As Boolean = False
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' A zero result keeps the dialog open and shows no message.
        If mdVal(Me.txtTblNo.Text) <> 0 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btTakeAway_Click(sender As System.Object, e As System.EventArgs) Handles btTakeAway.Click
        ' Nothing here sets this back to False, so a reused instance stays True.
        _bNewTakeAway = True
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub dlgMoveTbl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Move Table"
        Call mdUtil.mdEventLogging(Me, True)
        Call mdTools.mdChgCulture(Me, GetType(dlgMoveTbl))

        Call clsShapeWindow.SetButtonShape(20, Me.btTakeAway, False, 1, 1)
        Call clsShapeWindow.SetButtonShape(20, Me.OK_Button, False, 1, 1)
        Call clsShapeWindow.SetButtonShape(20, Me.Cancel_Button, False, 1, 1)

    End Sub

    Private Sub dlgMoveTbl_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyData = Keys.Enter Then
            e.Handled = True
            Me.OK_Button.PerformClick()
        End If
    End Sub
End Class
