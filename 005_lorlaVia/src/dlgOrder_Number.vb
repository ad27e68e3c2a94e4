''' <summary>
''' Keys in one amount on the number pad, e.g. the price of a key-priced menu item. _decNum is the
''' starting value and, after OK, the amount entered. Zero is refused unless _bAllowZeroAmt, and
''' an amount above _decMaxPrice (when set) is refused.
''' </summary>
Public Class dlgOrder_Number
    Public _decNum As Decimal = 0
    Public _bAllowZeroAmt As Boolean = False
    Public _decMaxPrice As Decimal = 0
    Public _szItmName As String = ""

    Private Sub dlgOrder_Number_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Text = "Price"
        mdTools.mdChgCulture(Me, GetType(dlgOrder_Number))
        mdUtil.mdEventLogging(Me, True)

        If _szItmName <> "" Then lbTitle.Text = _szItmName
        CtlPadNum1.TextBoxControl = txtPrice
        CtlPadNum1.KeyMinus = False
        ' A starting value of 0 leaves the box empty so the first key starts a new number; other
        ' values show 2 to 4 decimals, e.g. 12.5 as 12.50 and 3.125 as 3.125.
        If _decNum <> 0 Then txtPrice.Text = _decNum.ToString("##0.00##")
        txtPrice.SelectAll()
    End Sub

    Private Sub dlgOrder_Number_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub CtlPadNum1_NumClick(ByVal sender As Object, ByVal szNum As String) Handles CtlPadNum1.NumClick
        If szNum = "enter" Then
            btOK.PerformClick()
        ElseIf szNum = "clear" Then
            txtPrice.Text = ""
        ElseIf szNum = "back" Then
            If txtPrice.Text.Length <> 0 Then txtPrice.Text = txtPrice.Text.Substring(0, txtPrice.Text.Length - 1)
        Else
            ' Clears any selection, such as the start value selected in Load, so the first key
            ' replaces it.
            txtPrice.SelectedText = ""
            txtPrice.Text &= szNum
        End If
    End Sub

    Private Sub dlgOrder_Number_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtPrice.Focus()
    End Sub

    Private Sub btCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btOK.Click
        Dim decNum As Decimal = CDec(mdVal(txtPrice.Text))
        ' Zero keeps the dialog open, with no message, unless _bAllowZeroAmt is set.
        If decNum = 0 AndAlso Not _bAllowZeroAmt Then Exit Sub
        ' A _decMaxPrice of 0 means no upper limit; with 500.00, entering 650.00 shows the maximum
        ' and keeps the dialog open.
        If _decMaxPrice > 0 AndAlso decNum > _decMaxPrice Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString(Me.Name, "OverMaxPrice", "Maximum price is ") & _decMaxPrice.ToString("#,##0.00"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' _decNum changes only on OK, so Cancel leaves the caller's start value as it was.
        _decNum = decNum
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
