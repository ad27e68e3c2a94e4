''' <summary>
''' Displays and edits one combo child line held in the public _cCmbItm field, which must be set
''' before the control loads because Load calls CardRefresh on it. The quantity and property buttons
''' change that object in place and then raise OnChanged with its _nIndex. None of these handlers
''' calls CardRefresh, so the labels keep their old values until CardRefresh is called again.
''' </summary>
Public Class ctrlCmbItem

    Event OnChanged(ByVal sender As Object, ByVal e As System.EventArgs, ByVal nIndex As Integer)
    Public _cCmbItm As clsBtCmbGrp

    Private Sub ctrlCmbItem_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CardRefresh()
    End Sub

    Private Sub btQtyAdd_Click(sender As Object, e As EventArgs) Handles btQtyAdd.Click
        _cCmbItm._decQty += 1
        RaiseEvent OnChanged(Me, New System.EventArgs, _cCmbItm._nIndex)
    End Sub

    Private Sub btQtyMinus_Click(sender As Object, e As EventArgs) Handles btQtyMinus.Click
        ' Quantity never goes below zero: 0.5 becomes 0 rather than -0.5, and 1 also becomes 0.
        If _cCmbItm._decQty - 1 <= 0 Then
            _cCmbItm._decQty = 0
        Else
            _cCmbItm._decQty -= 1
        End If
        RaiseEvent OnChanged(Me, New System.EventArgs, _cCmbItm._nIndex)
    End Sub

    Private Sub btProp_Click(sender As Object, e As EventArgs) Handles btProp.Click
        Dim deditor As New dlgOrder_Prop
        deditor._bEdit = True
        deditor._bReadOnly = False
        deditor._szItmName = _cCmbItm._szDesp1
        deditor._nItmId = _cCmbItm._nID
        deditor._bTakeAway = _cCmbItm._bTakeAway
        deditor._bNoSend = _cCmbItm._bNoSend
        deditor._decQty = _cCmbItm._decQty
        deditor._decPrice = _cCmbItm._decPrice
        deditor._szPropCode = _cCmbItm._szDesp2
        deditor._szPrevPropCode = deditor._szPropCode
        deditor._decMaxPrice = 0D
        deditor._nItmLineType = mdConst.enumTrnDtlLineType.LineCmbChild
        deditor._szPriceName = _cCmbItm._szDesp3
        deditor.Text = "Menu Item"
        deditor.StartPosition = FormStartPosition.CenterParent
        ' Values are copied back and OnChanged is raised only when the dialog returns OK;
        ' cancelling leaves _cCmbItm unchanged.
        If deditor.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Copy back the updated propcode
            _cCmbItm._szDesp1 = deditor.txtName.Text
            _cCmbItm._szDesp2 = deditor._szPropCode
            _cCmbItm._szDesp3 = deditor._szPriceName
            _cCmbItm._bTakeAway = deditor._bTakeAway
            _cCmbItm._bNoSend = deditor._bNoSend
            _cCmbItm._decQty = deditor._decQty
            ' Both amounts come from the dialog's text boxes through mdUtil.mdVal, not from its
            ' fields.
            _cCmbItm._decPropAmt = mdUtil.mdVal(deditor.txtPropPrice.Text)
            _cCmbItm._decPrice = mdUtil.mdVal(deditor.txtItemPrice.Text)

            RaiseEvent OnChanged(Me, New System.EventArgs, _cCmbItm._nIndex)
        End If
    End Sub

    ''' <summary>
    ''' Free items reduce only the price part, not the property part: qty 3, free 1, price 5 and
    ''' property 0.5 give (2 × 5) + (3 × 0.5) = 11.5.
    ''' </summary>
    Sub CardRefresh()
        ' Calculate LineAmt
        _cCmbItm._decLineAmt = ((_cCmbItm._decQty - _cCmbItm._decFreeItem) * _cCmbItm._decPrice) + (_cCmbItm._decQty * _cCmbItm._decPropAmt)

        ' Item Desp 1
        pbxImg.Image = _cCmbItm._imgButton
        lbDesp1.Text = _cCmbItm._szDesp1
        lbDesp2.Text = DoDespPrice()
        ' An empty property code shows a blank label without calling PropCodeToView.
        lbDesp3.Text = If(_cCmbItm._szDesp2 = "", "", clsCommon.PropCodeToView(_cCmbItm._szDesp2, mdConst.enumPropListType.Comma))

        ' This format drops trailing zeros, so 2 shows as "2" and 1.5 shows as "1.5".
        txtQty.Text = _cCmbItm._decQty.ToString("##0.####")
        lbAmt.Text = _cCmbItm._decLineAmt.ToString(gszCurrencyFormat)
    End Sub

    Private Function DoDespPrice() As String
        ' An empty price name gives a blank label, "-" gives the price alone, and any other name
        ' is put before the price.
        If _cCmbItm._szDesp3 = "" Then
            DoDespPrice = ""
        Else
            If _cCmbItm._szDesp3 = "-" Then
                DoDespPrice = _cCmbItm._decPrice.ToString(gszCurrencyFormat)
            Else
                ' Get the price name
                DoDespPrice = _cCmbItm._szDesp3 & " " & _cCmbItm._decPrice.ToString(gszCurrencyFormat)
            End If
        End If
    End Function

End Class
