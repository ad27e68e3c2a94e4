''' <summary>
''' Dialog that records whether rbDateToday was selected. Loading sets the title and calls the
''' culture and logging helpers. OK stores the choice in _bUseDateToday, sets DialogResult to OK,
''' and closes, so the caller reads the field afterwards.
''' </summary>
Public Class dlgGdRcvDate
    Public _bUseDateToday As Boolean

    Private Sub dlgGdRcvDate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = "Purchase In Out Date"
        mdTools.mdChgCulture(Me, GetType(dlgGdRcvDate))
        mdUtil.mdEventLogging(Me, True)
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If rbDateToday.Checked Then
            _bUseDateToday = True
        Else
            _bUseDateToday = False
        End If
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
