''' <summary>
''' Stock item info for the eyewear shop (key pKhG54 or POS_Eyewear), opened from the item picker
''' of purchase in/out: the stock item screen, where _bIsSaveNew keeps Save and New available so
''' several frames or lenses can be added in one go (the caller then reads _lstInfo). At a branch
''' other than HQ the button stays hidden, as on the stock item screen. The form keeps the stock
''' item screen's name, so it reads the same language strings.
''' </summary>
Public Class dlgAxisStoItmInfo

    Public _bIsSaveNew As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub dlgAxisStoItmInfo_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not _bIsSaveNew Then btSaveAndNew.Visible = False
    End Sub

End Class
