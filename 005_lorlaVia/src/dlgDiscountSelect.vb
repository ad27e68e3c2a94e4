''' <summary>
''' Lets the user choose between a discount and a price override, enabling each button only when its
''' permission bit is set in glUsrLevel. Either choice stores its type in _DiscountType and closes
''' with OK. The exit button closes with Cancel and leaves _DiscountType unchanged.
''' </summary>
Public Class dlgDiscountSelect

    ''' <summary>
    ''' Setting OK before closing lets the caller tell a real choice from the Cancel exit path.
    ''' </summary>
    Private Sub RunExit()
        DialogResult = DialogResult.OK
        Call Me.Close()
    End Sub

    Private Sub btExit_ClickButtonArea(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btExit.ClickButtonArea
        DialogResult = DialogResult.Cancel
        Call Me.Close()
    End Sub

    Private Sub dlgDiscountSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Discount Select"
        mdTools.mdChgCulture(Me, GetType(dlgDiscountSelect))
        mdUtil.mdEventLogging(Me, True)
        btDiscount.Text = "1 " & btDiscount.Text
        btPrcOverride.Text = "2 " & btPrcOverride.Text
        ' A zero result from the bitwise And means the permission bit is absent from glUsrLevel.
        If (glUsrLevel And enumUsrLevel.LevelCanDoDiscountSelection) = 0 Then
            btDiscount.Enabled = False
        Else
            btDiscount.Enabled = True
        End If
        If (glUsrLevel And enumUsrLevel.LevelCanDoDiscountOverride) = 0 Then
            btPrcOverride.Enabled = False
        Else
            btPrcOverride.Enabled = True
        End If
    End Sub

    Public Enum enumDiscountType
        TypeNon = 0
        TypeDiscount = 1
        TypePriceOverride = 2
    End Enum
    ''' <summary>
    ''' The caller should read this only after an OK result; on a new instance it starts as TypeNon
    ''' (0).
    ''' </summary>
    Public _DiscountType As enumDiscountType

    Private Sub btDiscount_ClickButtonArea(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btDiscount.ClickButtonArea
        _DiscountType = enumDiscountType.TypeDiscount
        Call RunExit()
    End Sub

    Private Sub btPrcOverride_ClickButtonArea(Sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btPrcOverride.ClickButtonArea
        _DiscountType = enumDiscountType.TypePriceOverride
        Call RunExit()
    End Sub
End Class
