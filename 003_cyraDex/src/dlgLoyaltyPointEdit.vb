''' <summary>
''' Lets a caller edit a loyalty-point or commission value and its unit: the caller sets _formType,
''' _nType and _decValue before showing the dialog, and reads _nType and _decValue back only after
''' an OK result.
''' </summary>
Public Class dlgLoyaltyPointEdit
    Public _formType As Integer = 0
    Public _nType As Integer = 0
    Public _decValue As Decimal = 0D

    Private Sub dlgLoyaltyPointEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If (_formType = 0) Then Me.Text = "Loyalty point edit" Else Me.Text = "Commission edit"
        Call mdUtil.mdEventLogging(Me, True)
        Call mdChgCulture(Me, GetType(dlgLoyaltyPointEdit))
        cbType.Items.AddRange(New Object() {"%", "RM"})
        ' _nType is used directly as the list index, so 0 selects "%" and 1 selects "RM".
        cbType.SelectedIndex = _nType
        ' For example, 2.50 shows as "2.5" and 0 shows as "0".
        txtPrice.Text = Format(_decValue, "##0.####")
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If txtPrice.Text.Trim = "" Then MsgBox("Value cannot empty.", MsgBoxStyle.Exclamation) : Exit Sub
        _nType = cbType.SelectedIndex : _decValue = mdVal(txtPrice.Text)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
