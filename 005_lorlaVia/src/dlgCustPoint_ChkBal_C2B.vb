''' <summary>
''' Dialog that shows a customer's name, available points and float points, and keeps the store's
''' redeem rate for the caller to read after it closes. On load, and again after a customer is
''' picked, DoSch looks up the customer set in _nCstid and fills the text boxes. OK and Cancel only
''' set DialogResult and close.
''' </summary>
Public Class dlgCustPoint_ChkBal_C2B

    Public _nCstid As Integer = 0
    Public _nBalancePoint As Integer = 0
    Public _nFloatPoint As Integer = 0
    Public _nRedeemRate As Decimal = 0

    Private Sub btOK_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btOK.ClickButtonArea
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btCancel_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCancel.ClickButtonArea
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgCustPoint_ChkBal_C2B_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Customer Point Check Balance C2B"
        Call mdTools.mdChgCulture(Me, GetType(dlgCustPoint_ChkBal_C2B))
        Call mdUtil.mdEventLogging(Me, True)
        Call DoSch()
    End Sub

    Private Function DoSch() As Boolean
        Dim Oq As String = ""
        Dim Ds As DataSet
        Dim _customName As String

        ' Ids of 0 or 1 skip the lookup and blank the boxes, so the public values keep what they
        ' held before.
        If _nCstid > 1 Then
            Oq = ""
            ' Both statements run in one batch, so table 0 holds the redeem rate and table 1 holds
            ' the customer name.
            Oq = Oq & " SELECT comMoney FROM TSyncCommon WHERE comid=" & 6 & " AND bchid=" & mdConst.gnBchid & ";"
            Oq = Oq & " SELECT cstName FROM TCst WHERE cstid=" & _nCstid & ";"

            Ds = New DataSet()
            Call mdSqlComm.mdSQLFillData(Oq, Ds, False, Nothing)
            Call clsCustPoint_C2B.CheckBalancePoint(_nCstid, _nBalancePoint, _nFloatPoint)
            ' Indexing row 0 throws if either query returned no rows.
            _nRedeemRate = mdUtil.mdVal(Ds.Tables(0)(0)(0))
            _customName = Ds.Tables(1)(0)(0)

            txtCustName.Text = _customName
            txtAvailPoint.Text = _nBalancePoint
            txtFloatPoint.Text = _nFloatPoint

        Else
            txtCustName.Text = ""
            txtAvailPoint.Text = ""
            txtFloatPoint.Text = ""
        End If

        DoSch = True
    End Function

    Private Sub btSelCust_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btSelCust.ClickButtonArea

        Using dlg As dlgOrder_Cst = New dlgOrder_Cst()

            If dlg.ShowDialog(Me) = DialogResult.OK Then
                _nCstid = dlg._id
                Call DoSch()
            End If

        End Using

    End Sub

End Class
