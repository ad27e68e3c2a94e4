''' <summary>
''' Click logger that mdUtil.ButtonClickEvent and the menu button arrays hook onto every button:
''' each click is written to the database log with the form and the button that was pressed.
''' </summary>
Public Class ButtonEx

    Public Shared Sub LogButtonClick(sender As Object, e As EventArgs)
        Dim szForm As String = ""
        Dim szButton As String = ""
        If TypeOf sender Is Control Then
            Dim ctl As Control = CType(sender, Control)
            If ctl.FindForm() IsNot Nothing Then szForm = ctl.FindForm().Name
            szButton = ctl.Name & " (" & ctl.Text & ")"
        ElseIf sender IsNot Nothing Then
            szButton = sender.ToString()
        End If
        Dim szMsg As String = szForm & " : " & szButton
        ' Logged in the background, as the form logging does, so the click is not held up.
        Task.Run(Sub() clsDBExec.DoDBLog(enumDBLog.LogButtonClicked, szMsg, 0D, "", "", ""))
    End Sub

End Class
