Imports System.Drawing.Printing

''' <summary>
''' Printer monitor (package PrinterMonitorSupport): while the login screen runs, checks every
''' few seconds that the receipt printer TPntInfo names for this computer is installed and
''' usable, and tells the cashier once each time it goes missing.
''' </summary>
Public Class clsPntMon
    Private WithEvents _tmCheck As New Timer
    Private _szPrinter As String = ""
    Private _bPrinterOK As Boolean = True

    Public Sub New()
        Try
            _szPrinter = clsPrintDoc.GetPrinterName()
        Catch ex As Exception
            clsCommon.LogException("clsPntMon.New.Error : ", ex, "")
        End Try
        _tmCheck.Interval = 5000
        _tmCheck.Start()
    End Sub

    Public Sub EndRun()
        _tmCheck.Stop()
        _tmCheck.Dispose()
    End Sub

    Private Sub _tmCheck_Tick(sender As Object, e As EventArgs) Handles _tmCheck.Tick
        If _szPrinter = "" Then Exit Sub
        Dim bOK As Boolean = False
        Try
            Dim ps As New PrinterSettings With {.PrinterName = _szPrinter}
            bOK = ps.IsValid
        Catch
            ' Mono refuses the name of a printer that it does not have: not available.
        End Try
        If bOK = _bPrinterOK Then Exit Sub
        _bPrinterOK = bOK
        If Not bOK Then
            _tmCheck.Stop()
            clsCommon.LogException("clsPntMon : printer not available : " & _szPrinter, Nothing, "")
            dlgMsgBox.ShowMsg(fMain, "Printer """ & _szPrinter & """ is not available.", MsgBoxStyle.OkOnly)
            _tmCheck.Start()
        End If
    End Sub
End Class
