' Dialog that shows and replaces an image held as two byte arrays, a larger copy and a thumbnail.
' The caller may preset the thumbnail bytes before showing it, and they become the preview on
' load. Choosing a file refills both arrays from it and swaps the preview. Delete clears both
' arrays and still closes with OK, so the caller must read OK with null arrays as removal.
Imports DevExpress.XtraEditors

Public Class dlgImgViewer
    Public _byteImgFS As Byte()     'Image on File system (Original)
    Public _byteImgTN As Byte()     'Image on Thumbnail 


    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgImgViewer_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Image Viewer"
        mdEventLogging(Me, True)
        'Show Thumbnail image if provided
        If _byteImgTN IsNot Nothing Then
            pbxImg.Image = ConvertByteArrayToImage(_byteImgTN)
        End If
    End Sub

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click

        Dim ofd As New OpenFileDialog()
        ofd.Filter = "Image files (*.jpg, *.jpeg, *.png, *.jfif) | *.jpg; *.jpeg; *.png; *.jfif"
        ofd.Multiselect = False

        If ofd.ShowDialog() = DialogResult.OK Then
            ' FromFile keeps the file locked while the loaded image is alive, so the preview gets a copy.
            Dim img As Image
            Using fileImg = Image.FromFile(ofd.FileName)
                ' Both arrays are built from the same opened image, as 600 and 300 pixel squares.
                _byteImgFS = CroppedSquareImage(fileImg, 600, 600, "")
                _byteImgTN = CroppedSquareImage(fileImg, 300, 300, "")
                img = New Bitmap(fileImg)
            End Using
            ' The old preview is disposed only after the new one is assigned, so the box never
            ' shows a disposed image.
            Dim oldImg = pbxImg.Image
            pbxImg.Image = img
            If oldImg IsNot Nothing Then oldImg.Dispose()
        End If
    End Sub

    Private Sub btDelete_Click(sender As Object, e As EventArgs) Handles btDelete.Click
        _byteImgFS = Nothing
        _byteImgTN = Nothing
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub dlgImgViewer_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Detaching the image before disposing it releases its resources once the form has closed.
        Dim oldImg = pbxImg.Image
        pbxImg.Image = Nothing
        If oldImg IsNot Nothing Then oldImg.Dispose()
    End Sub
End Class
