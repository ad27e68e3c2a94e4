''' <summary>
''' Changes the name, quantity and price of a stock item line. The list price of item _nItmId is
''' shown beside the entry. _bReadOnly shows the line without letting it change; the name can be
''' changed with LevelCanEditItemName and the price with LevelCanEditItemPrice. After OK,
''' _szItmName, _decQty and txtPrice hold the line's new values.
''' </summary>
Public Class dlgOrder_Price
    Public _nItmId As Integer = 0
    Public _szItmName As String = ""
    Public _decPrice As Decimal = 0
    Public _decQty As Decimal = 1
    Public _bEdit As Boolean = False
    Public _bReadOnly As Boolean = False

    Private Sub dlgOrder_Price_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Text = "Item"
        mdTools.mdChgCulture(Me, GetType(dlgOrder_Price))
        mdUtil.mdEventLogging(Me, True)

        txtName.Text = _szItmName
        ' Quantity shows up to 4 decimals without trailing zeros: 2 shows as 2 and 1.5 as 1.5.
        txtQty.Text = CDbl(_decQty).ToString("##0.####")
        txtPrice.Text = _decPrice.ToString("##0.00##")
        If _nItmId > 0 Then
            ' The list price is read from TStoItmAcc each time; a missing row or a null price
            ' leaves lbListPrice as designed.
            Dim o As Object = mdSQLScalarParam("SELECT stoitmPrice FROM TStoItmAcc WHERE stoitmid=@id", "@id", _nItmId)
            If o IsNot Nothing AndAlso o IsNot DBNull.Value Then lbListPrice.Text = CDec(o).ToString("#,##0.00##")
        End If

        ' Each right is a bit of glUsrLevel; when the bit is 0, that box is read-only even if
        ' _bReadOnly is False.
        txtName.ReadOnly = _bReadOnly OrElse (glUsrLevel And enumUsrLevel.LevelCanEditItemName) = 0
        txtQty.ReadOnly = _bReadOnly
        txtPrice.ReadOnly = _bReadOnly OrElse (glUsrLevel And enumUsrLevel.LevelCanEditItemPrice) = 0
        btOK.Enabled = Not _bReadOnly
        CtlPadNum1.KeyMinus = False
        ' The pad starts on the quantity box, or on nothing when it is read-only; txt_Enter moves
        ' the pad to the price box only when that box is editable.
        CtlPadNum1.TextBoxControl = If(txtQty.ReadOnly, Nothing, txtQty)
    End Sub

    Private Sub dlgOrder_Price_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtQty.Enter, txtPrice.Enter
        Dim txt As TextBox = CType(sender, TextBox)
        If Not txt.ReadOnly Then CtlPadNum1.TextBoxControl = txt
    End Sub

    Private Sub CtlPadNum1_NumClick(ByVal sender As Object, ByVal szNum As String) Handles CtlPadNum1.NumClick
        Dim txt As TextBox = CtlPadNum1.TextBoxControl
        If szNum = "enter" Then
            btOK.PerformClick()
        ElseIf txt Is Nothing OrElse txt.ReadOnly Then
            Exit Sub
        ElseIf szNum = "clear" Then
            txt.Text = ""
        ElseIf szNum = "back" Then
            If txt.Text.Length <> 0 Then txt.Text = txt.Text.Substring(0, txt.Text.Length - 1)
        Else
            txt.SelectedText = ""
            txt.Text &= szNum
        End If
    End Sub

    Private Sub btCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btOK.Click
        ' A zero quantity or a blank name keeps the dialog open with no message.
        If mdVal(txtQty.Text) = 0 OrElse txtName.Text.Trim = "" Then Exit Sub
        _szItmName = txtName.Text.Trim
        _decQty = CDec(mdVal(txtQty.Text))
        ' The new price is also stored in _decPrice, besides staying in txtPrice.
        _decPrice = CDec(mdVal(txtPrice.Text))
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
