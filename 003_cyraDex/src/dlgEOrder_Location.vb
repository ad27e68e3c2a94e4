''' <summary>
''' The shop's map position for e-order: _LocY is the latitude and _LocX the longitude, in
''' decimal degrees. On OK both hold the entered values.
''' </summary>
Public Class dlgEOrder_Location

    ''' <summary>
    ''' Longitude in decimal degrees. The caller sets it before showing the dialog, and the form
    ''' shows that value at load.
    ''' </summary>
    Public _LocX As Double = 0
    Public _LocY As Double = 0

    Private Sub dlgEOrder_Location_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Location"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgEOrder_Location))
        ' The values are shown with six decimals, so a default of 0 shows as 0.000000.
        txtLocY.Text = _LocY.ToString("0.000000")
        txtLocX.Text = _LocX.ToString("0.000000")
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Dim dblY As Double
        Dim dblX As Double
        ' The latitude is checked first. It must parse and lie within -90 to 90 inclusive. On
        ' failure the dialog stays open, focus goes to the latitude box and neither field changes.
        If Not Double.TryParse(txtLocY.Text.Trim, dblY) OrElse dblY < -90 OrElse dblY > 90 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "InvalidLatitude", "Invalid latitude."), MsgBoxStyle.Exclamation)
            txtLocY.Focus()
            Exit Sub
        End If
        If Not Double.TryParse(txtLocX.Text.Trim, dblX) OrElse dblX < -180 OrElse dblX > 180 Then
            MsgBox(mdTools.mdGetLangString(Me.Name, "InvalidLongitude", "Invalid longitude."), MsgBoxStyle.Exclamation)
            txtLocX.Focus()
            Exit Sub
        End If
        ' Both fields are written only after both checks pass, so a rejected longitude never
        ' leaves a new latitude behind.
        _LocY = dblY
        _LocX = dblX
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
