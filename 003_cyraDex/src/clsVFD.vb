' Drives a customer display over a serial port. Callers set two message lines, and a background
' worker polls every 200 ms and sends both lines whenever their combined text changes. Run starts
' the worker, which opens the port itself. StopExit raises the shared exit flag, waits for the
' worker, then closes the port. HoldMsg freezes the lines for a timer interval, and during that
' time the line setters ignore new text.
Imports System.IO.Ports

Public Class clsVFD
    Friend WithEvents bgwkRun As New System.ComponentModel.BackgroundWorker
    Friend WithEvents tmHoldVFD As New System.Windows.Forms.Timer
    Dim _serialPort As SerialPort = Nothing

    Public _szMsg1 As String = String.Empty
    Public _szMsg2 As String = String.Empty

    Public _bExit As Boolean = False
    Public _bHoldVFD As Boolean = False
    ''' <summary>
    ''' nSecond goes straight into Timer.Interval, which counts milliseconds, and the Tick handler
    ''' below ends the hold.
    ''' </summary>
    Public Sub HoldMsg(ByVal nSecond As Integer)
        tmHoldVFD.Interval = nSecond : tmHoldVFD.Start()
        _bHoldVFD = True
    End Sub
    Public Sub Run()
        bgwkRun.RunWorkerAsync()
    End Sub

    Public Sub StopExit()
        _bExit = True

        ' Waits at most 11 polls of 200 ms (about 2.2 s) for the worker to notice _bExit before
        ' the port is closed.
        For nLoop = 0 To 10
            If bgwkRun.IsBusy = False Then Exit For
            Threading.Thread.Sleep(200)
        Next

        PortClose()
    End Sub


    Property MsgLine1() As String
        Get
            Return _szMsg1
        End Get

        Set(ByVal value As String)
            If _bHoldVFD = False Then _szMsg1 = value
        End Set
    End Property

    Property MsgLine2() As String
        Get
            Return _szMsg2
        End Get

        Set(ByVal value As String)
            If _bHoldVFD = False Then _szMsg2 = value
        End Set
    End Property

    Private Sub tmHoldVFD_Tick(sender As Object, e As EventArgs) Handles tmHoldVFD.Tick
        tmHoldVFD.Stop()
        _bHoldVFD = False
    End Sub

    Private Sub bgwkRun_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwkRun.DoWork
        Dim szMsg As String
        ' This seed has no line break, while every composed message has one, so the first
        ' comparison always differs and the first pass always writes.
        Dim szPre As String = "3fsdserw"
        Dim bPreHold As Boolean = False

        OpenPortVFD()

        While True
            If _bExit = True Then Exit While
            ' The hold state is captured before sending, so if a hold begins later in this pass,
            ' the current text is still sent once before the pause below.
            bPreHold = _bHoldVFD
            If _serialPort IsNot Nothing AndAlso _serialPort.IsOpen Then
                szMsg = String.Format("{0}" & vbNewLine & "{1}", _szMsg1, _szMsg2)
                If szPre <> szMsg Then
                    szPre = szMsg
                    ' Only the unprefixed text is kept in szPre for comparison, and the form feed
                    ' goes out ahead of every write.
                    szMsg = vbFormFeed & szMsg
                    Try
                        _serialPort.Write(szMsg)
                    Catch ex As Exception
                        ' Clearing szPre forces a resend once the Else branch has reopened the
                        ' port on a later pass.
                        szPre = String.Empty
                        Try
                            _serialPort.Close()
                            _serialPort.Dispose()
                        Catch
                        End Try
                        _serialPort = Nothing
                    End Try
                End If
            Else
                If _bExit = True Then Exit While
                OpenPortVFD()
            End If

            If _bExit = True Then Exit While
            Threading.Thread.Sleep(200) : If _bExit = True Then Exit While
            ' Pauses only while a hold that was already on when this pass began is still on. Exit
            ' While here leaves just this inner loop, and the outer loop's first check then ends
            ' the worker.
            While (_bHoldVFD = True And bPreHold = True) : Threading.Thread.Sleep(200) : If _bExit = True Then Exit While
            End While
        End While
        PortClose()
    End Sub

    Private Sub OpenPortVFD()
        Dim szPort As String
        Try
            ' The port name comes from the registry value VFDport and the port opens at 9600 baud,
            ' 8 data bits, no parity, one stop bit. Any failure is swallowed, and the worker tries
            ' again on its next pass.
            szPort = mdRegistry.mdRegGetLocalMachineString("VFDport", "")
            _serialPort = New SerialPort(szPort, 9600, Parity.None, 8, StopBits.One)
            _serialPort.Handshake = Handshake.None
            If _serialPort IsNot Nothing Then _serialPort.Open()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only an open port is closed, disposed and cleared. Both StopExit and the end of the worker
    ''' call this.
    ''' </summary>
    Public Sub PortClose()
        Try
            If _serialPort IsNot Nothing Then
                If _serialPort.IsOpen = True Then
                    _serialPort.Close()
                    _serialPort.Dispose()
                    _serialPort = Nothing
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
