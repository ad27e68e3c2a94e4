''' <summary>
''' Deletes rows from the TLog table by age, choosing all rows, rows older than one year or rows
''' older than one month from the checked radio button. The deletion runs from btDelete and does not
''' close the dialog; OK is hidden, so the dialog is closed with Cancel.
''' </summary>
Public Class dlgLogDel

    Private Sub dlgLogDel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        OK_Button.Visible = False
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        Dim mySQL As String
        ' If no radio button is checked, nothing runs and no message is shown.
        If rbnAll.Checked Then
            mySQL = " DELETE TLog "
            mdSQLTransEndRet(mySQL, True)
            MsgBox("Delete Completed", vbInformation)
        ElseIf rbnYear.Checked Then
            ' The cutoff is midnight of today's date minus one year, so rows logged on that same
            ' calendar day are kept.
            mySQL = " DELETE TLog WHERE LogTime<DATEADD(YEAR,-1,CAST(GETDATE() as DATE)) "
            mdSQLTransEndRet(mySQL, True)
            MsgBox("Delete Completed", vbInformation)
        ElseIf rbnMonth.Checked Then
            mySQL = " DELETE TLog WHERE LogTime<DATEADD(MONTH,-1,CAST(GETDATE() as DATE)) "
            mdSQLTransEndRet(mySQL, True)
            MsgBox("Delete Completed", vbInformation)
        End If
    End Sub
End Class
