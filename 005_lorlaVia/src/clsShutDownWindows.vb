''' <summary>
''' Turns the computer off after the login screen's "Turn Off" is confirmed. The system's own
''' shutdown command is used, so the user needs the right to shut the machine down.
''' </summary>
Public Class clsShutDownWindows
    Public Sub ShutDown()
        Dim psi As ProcessStartInfo
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            psi = New ProcessStartInfo("shutdown", "/s /t 0")
        Else
            psi = New ProcessStartInfo("shutdown", "-h now")
        End If
        psi.UseShellExecute = False
        psi.CreateNoWindow = True
        Process.Start(psi)
    End Sub
End Class
