''' <summary>
''' A dialog whose Load handler, driven by _bDef, shows either a day-of-week box or a date picker,
''' while the work-day check box enables or disables the time-in and time-out pickers; OK and Cancel
''' only set DialogResult and close.
''' </summary>
Public Class dlgTmAttDefSchd
    ''' <summary>
    ''' Set this before showing the dialog, because Load reads it once to choose visibility.
    ''' </summary>
    Public _bDef As Boolean

    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgTmAttDefSchd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "Time Att Def Schd"
        mdUtil.mdEventLogging(CType(Me, Form), True)

        dpDate.Format = DateTimePickerFormat.Custom
        dpDate.CustomFormat = "dd/MM/yyyy"

        If _bDef Then
            dpDate.Visible = False
            lbDate.Visible = False
        Else
            txtDOW.Visible = False
        End If

        ' Unchecked means the time pickers start at fixed 9:00 and 18:00 values.
        If ckWorkDay.Checked = False Then
            dpTimeIn.Value = New Date(2011, 1, 1, 9, 0, 0)
            dpTimeOut.Value = New Date(2011, 1, 1, 18, 0, 0)
        End If

        ' Called directly because CheckedChanged doesn't fire on load, so the pickers' enabled
        ' state would otherwise ignore the initial check.
        Call ckWorkDay_CheckedChanged(sender, e)
    End Sub

    Private Sub ckWorkDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckWorkDay.CheckedChanged
        dpTimeIn.Enabled = ckWorkDay.Checked
        dpTimeOut.Enabled = ckWorkDay.Checked
    End Sub

End Class
