''' <summary>
''' A modal dialog for picking one of three reports, by its buttons or by keys 1 to 3. Each report
''' button stores its choice in a public field and closes the dialog with OK, while Exit closes it
''' with Cancel. Callers should read the field only after an OK result.
''' </summary>
Public Class dlgRptChoose
    Public Enum enumReportChoese
        TypeNon
        TypeDate
        TypeCashier
        TypeEOD
    End Enum

    ''' <summary>
    ''' Only the three report button handlers write this field, so a cancelled dialog leaves it at
    ''' its previous value, which is TypeNon for a new instance.
    ''' </summary>
    Public _RetailReportType As enumReportChoese

    Private Sub btExit_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btExit.ClickButtonArea
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgRptChoose_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Report Choose"
        mdTools.mdChgCulture(Me, GetType(dlgRptChoose))
        mdUtil.mdEventLogging(Me, True)
        ' The numeric prefixes match the keys handled in KeyDown: 1 is Date, 2 is Cashier and 3 is
        ' EOD.
        btRptDate.Text = "1 " + btRptDate.Text
        btRptCashier.Text = "2 " + btRptCashier.Text
        btRptEOD.Text = "3 " + btRptEOD.Text
    End Sub

    Private Sub dlgRptChoose_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub btRptDate_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btRptDate.ClickButtonArea
        _RetailReportType = enumReportChoese.TypeDate
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btRptCashier_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btRptCashier.ClickButtonArea
        _RetailReportType = enumReportChoese.TypeCashier
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btRptEOD_ClickButtonArea(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btRptEOD.ClickButtonArea
        _RetailReportType = enumReportChoese.TypeEOD
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub dlgRptChoose_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Top-row digits and keypad digits select the same report. Setting Handled stops the key
        ' from being processed any further.
        If e.KeyCode = Keys.NumPad1 Or e.KeyCode = Keys.D1 Then
            e.Handled = True
            btRptDate.PerformClick()
        ElseIf e.KeyCode = Keys.NumPad2 Or e.KeyCode = Keys.D2 Then
            e.Handled = True
            btRptCashier.PerformClick()
        ElseIf e.KeyCode = Keys.NumPad3 Or e.KeyCode = Keys.D3 Then
            e.Handled = True
            btRptEOD.PerformClick()
        End If
        ' This is a separate If, not part of the digit chain, so Escape is tested on every key
        ' press and triggers the Exit button.
        If e.KeyCode = Keys.Escape Then
            btExit.PerformClick()
        End If
    End Sub
End Class
