''' <summary>
''' A modal chooser between a transaction list and a sales report. Choosing an option stores it in
''' _RetailReportType and closes the dialog with OK, while exit or Escape closes it with Cancel. On
''' load, each button is enabled only when the matching permission bit is set in glUsrLevel. The
''' buttons also get "1 " and "2 " prefixes that match the digit keys handled in KeyDown.
''' </summary>
Public Class dlgRetailReport

#Region "Data Member"

    ''' <summary>
    ''' Stays TypeNon, the enum's default, unless a report button sets it; Cancel leaves it
    ''' unchanged.
    ''' </summary>
    Public _RetailReportType As enumRetailReportType
    Public Enum enumRetailReportType
        TypeNon
        TypeReport
        TypeTransaction
    End Enum
#End Region

#Region "Support"
    Private Sub btExit_ClickButtonArea(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btExit.ClickButtonArea
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

    Private Sub dlgRetailReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Retail Report"
        mdChgCulture(Me, GetType(dlgRetailReport))
        mdEventLogging(Me, True)

        btRptTrans.Text = "1 " & btRptTrans.Text
        btRptReport.Text = "2 " & btRptReport.Text

        ' The bitwise And keeps only this permission bit, so zero means the user lacks it.
        If (glUsrLevel And enumUsrLevel.LevelCanViewSalesReport) = 0 Then
            btRptReport.Enabled = False
        Else
            btRptReport.Enabled = True
        End If

        If (glUsrLevel And enumUsrLevel.LevelCanViewTransactionList) = 0 Then
            btRptTrans.Enabled = False
        Else
            btRptTrans.Enabled = True
        End If

    End Sub

#Region "Support"

    Private Sub btRptTrans_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btRptTrans.ClickButtonArea
        _RetailReportType = enumRetailReportType.TypeTransaction
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btRptReport_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btRptReport.ClickButtonArea
        _RetailReportType = enumRetailReportType.TypeReport
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

#End Region

    Private Sub dlgRetailReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Both the numpad and top-row digits are accepted, matching the "1 " and "2 " button
        ' prefixes.
        If e.KeyCode = Keys.NumPad1 Or e.KeyCode = Keys.D1 Then
            e.Handled = True
            btRptTrans.PerformClick()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.NumPad2 Or e.KeyCode = System.Windows.Forms.Keys.D2 Then
            e.Handled = True
            btRptReport.PerformClick()
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            btExit.PerformClick()
        End If

    End Sub

End Class
