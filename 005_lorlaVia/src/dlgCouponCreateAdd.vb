''' <summary>
''' Lets the user pick one coupon from a table supplied by the caller, enter a serial number, and
''' get the chosen row's details back through public fields. _dtData must be set before the form
''' loads, because the combo box binds to its default view. Changing the selection shows the
''' formatted value and price. OK copies the row into the fields only after validation passes and
''' returns DialogResult.OK, while Cancel leaves the fields unchanged.
''' </summary>
Public Class dlgCouponCreateAdd
    Public _dtData As DataTable
    Public _nID As Integer
    Public _szName As String
    Public _decValue As Decimal
    Public _decPrice As Decimal
    ''' <summary>
    ''' Starts as an empty string, so a caller reading it after Cancel gets "" instead of Nothing.
    ''' </summary>
    Public _szSerialNo As String = ""
    Public _nValidDay As Integer

    Private Sub dlgCouponCreateAdd_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Coupon Create Add"
        mdTools.mdChgCulture(Me, GetType(dlgCouponCreateAdd))
        mdUtil.mdEventLogging(Me, True)

        cbCoupon.DataSource = _dtData.DefaultView
        cbCoupon.DisplayMember = "vchinfoName"
        cbCoupon.ValueMember = "vchinfoid"

        txtSerialNo.Focus()
    End Sub
    Private Sub btOK_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btOK.ClickButtonArea
        If Save() = True Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btCancel_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCancel.ClickButtonArea
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cbCoupon_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbCoupon.SelectedIndexChanged
        If cbCoupon.SelectedIndex = -1 Then
            txtValue.Text = ""
            txtPrice.Text = ""
        Else
            Dim row2 As DataRow = CType(cbCoupon.SelectedItem, DataRowView).Row

            ' The second section of the pattern handles negatives, so 1234.5 shows as "1,234.50"
            ' and -3 as "-3.00".
            txtValue.Text = Format(row2("vchinfoValue"), "#,##0.00;-#,##0.00")
            txtPrice.Text = Format(row2("vchinfoPrice"), "#,##0.00;-#,##0.00")
        End If

        txtSerialNo.Focus()
    End Sub

    Private Function Save() As Boolean
        ' Only the first failed check is reported, and returning False keeps the dialog open
        ' because the OK handler closes only on True.
        If cbCoupon.SelectedIndex = -1 Then
            dlgMsgBox.ShowMsg(Me, "Coupon cannot be empty.", MsgBoxStyle.Exclamation)
            Return False
        ElseIf txtSerialNo.Text.Trim = "" Then
            dlgMsgBox.ShowMsg(Me, "Serial No cannot be empty.", MsgBoxStyle.Exclamation)
            Return False
        Else
            Dim row2 As DataRow = CType(cbCoupon.SelectedItem, DataRowView).Row

            ' SelectedValue comes from the vchinfoid column set as ValueMember in Load.
            _nID = CInt(cbCoupon.SelectedValue)
            _nValidDay = CInt(row2("vchinfoValidDay"))
            _szName = CStr(row2("vchinfoName"))
            _decValue = CDec(row2("vchinfoValue"))
            _decPrice = CDec(row2("vchinfoPrice"))
            _szSerialNo = txtSerialNo.Text.Trim()
            Return True
        End If
    End Function
End Class
