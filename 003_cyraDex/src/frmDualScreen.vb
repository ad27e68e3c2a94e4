Public Class frmDualScreen
    Dim _szPicFolder As String
    Dim _nIndex As Integer
    Private Sub frmDualScreen_Load(sender As Object, e As EventArgs) Handles Me.Load
        _szPicFolder = mdRegGetLocalMachineString("DualScnPictureFolder", "")
        If (_szPicFolder <> "") Then
            'bcoz the picture maybe bigger resolution like screen. so maybe picture is not clear.. but need setting
            picFly.SizeMode = PictureBoxSizeMode.Zoom
            _nIndex = 0
            ' Setting is in seconds, so the default "3" gives 3000 ms; a zero, blank or
            ' non-numeric setting falls back to that default, since the timer rejects Interval 0.
            Dim nInterval = mdVal(mdRegGetLocalMachineString("DualScnPictureTime", "3")) * 1000
            If (nInterval < 1) Then nInterval = 3000
            tmPicture.Interval = nInterval
            tmPicture.Start()

            ' Shows the first picture now rather than after one interval.
            DoPicture()
        End If
    End Sub

    Private Sub tmPicture_Tick(sender As Object, e As EventArgs) Handles tmPicture.Tick
        DoPicture()
    End Sub

    Private Sub DoPicture()
        ' Folder is re-read every tick, so files added or removed show up without restart.
        Dim fileList = System.IO.Directory.GetFiles(_szPicFolder)
        If (fileList.Length = 0) Then Return
        ' Folder may have shrunk since the last tick.
        If (_nIndex >= fileList.Length) Then _nIndex = 0
        picFly.ImageLocation = fileList(_nIndex)

        _nIndex += 1
        If (_nIndex >= fileList.Length) Then _nIndex = 0
    End Sub

    Public Sub ShowFullPic(bTrue As Boolean)
        Dim nY = dgOrder.Top
        If (bTrue = True) Then
            picFly.SetBounds(0, nY, Me.Width, Me.Height - nY)
        Else
            Dim nX = dgOrder.Width + dgOrder.Left + 2
            picFly.SetBounds(nX, nY, Me.Width - nX, Me.Height - nY)
        End If
    End Sub

End Class
