''' <summary>
''' Modal color picker: clicking any of the 25 color buttons stores that button in the public
''' _btActive field and closes with OK, Reset closes with OK and _btActive set to Nothing, and
''' Cancel closes with Cancel, leaving _btActive unchanged.
''' </summary>
Public Class dlgColor
    Public _btActive As Button = Nothing

    Private Sub dlgColor_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Color Select"
        Call mdEventLogging(Me, True)
        Call mdChgCulture(Me, GetType(dlgColor))

    End Sub


    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' CType throws InvalidCastException unless sender is a Button; DialogResult is set before
    ''' Close so the dialog reports OK.
    ''' </summary>
    Private Sub subSave(sender As Object)
        _btActive = CType(sender, Button)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub btColor01_Click(sender As Object, e As EventArgs) Handles btColor01.Click, btColor02.Click, btColor03.Click, btColor04.Click, btColor05.Click, btColor06.Click, btColor07.Click, btColor08.Click, btColor09.Click, btColor10.Click, btColor11.Click, btColor12.Click, btColor13.Click, btColor14.Click, btColor15.Click, btColor16.Click, btColor17.Click, btColor18.Click, btColor19.Click, btColor20.Click, btColor21.Click, btColor22.Click, btColor23.Click, btColor24.Click, btColor25.Click
        Call subSave(sender)
    End Sub

    ''' <summary>
    ''' OK with _btActive Nothing tells Reset apart from a color pick and from Cancel.
    ''' </summary>
    Private Sub btReset_Click(sender As Object, e As EventArgs) Handles btReset.Click
        _btActive = Nothing
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
