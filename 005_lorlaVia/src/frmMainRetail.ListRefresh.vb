' Refreshes the retail order screen. clsMain.LVRefresh fills the grid and totals, then this code
' shows the reference number and the deposit and balance, and opens the item extra-info dialog for
' a pending item id. Helpers look up a stock item's price, build a multi-line display string and
' re-enter voided quantities as negative lines through MnItmSel.
Option Explicit On
Imports System.Data.SqlClient

Partial Public Class frmMainRetail
    Inherits System.Windows.Forms.Form

    Private Sub LVRefresh()
        ' These local labels only fill clsMain.LVRefresh's parameters, and whatever it writes to
        ' them is never shown on this form.
        Dim _lbDelvFeeCst As New Label
        Dim _lbDelvFeeQty As New Label
        Dim _lbWaitingCst As New Label
        Dim _lbTotWaitCst As New Label
        clsMain.LVRefresh(Me, dgOrder, lbHdrTaxFee, lbTotalPrice, _lbDelvFeeCst, _lbDelvFeeQty, lbCst, _lbWaitingCst, _lbTotWaitCst, lbQty)

        If _dtTrnHdr.Rows.Count > 0 Then
            ' A null reference number shows as an empty text box.
            txtRefNo.Text = If(_dtTrnHdr.Rows(0)("trnhdrRefNo") Is DBNull.Value, "", _dtTrnHdr.Rows(0)("trnhdrRefNo"))
        End If

        If IsNothing(_dtDepositPym) Then
            panelDeposit.Visible = False
            lblDepositAmt.Text = ""
            lblBalanceAmt.Text = ""
        Else
            If _dtDepositPym.Rows.Count > 0 Then
                panelDeposit.Visible = True
                lblDepositAmt.Text = CDec(_dtDepositPym.Rows(0)("trnpymAmt")).ToString("#,##0.00;-#,##0.00")
                ' Balance is the rounded total minus the deposit read back from its label, so a
                ' total of 150.00 with a 40.00 deposit shows 110.00.
                lblBalanceAmt.Text = CDec(_decRoundAmount - mdVal(lblDepositAmt.Text)).ToString("#,##0.00;-#,##0.00")
            Else
                panelDeposit.Visible = False
                lblDepositAmt.Text = ""
                lblBalanceAmt.Text = ""
            End If
        End If

        'itm extra info
        If _nItmId > 0 Then
            If _dlgItmExtraInfo IsNot Nothing Then
                ' The previous dialog is closed and disposed so only one stays open.
                _dlgItmExtraInfo.Close() : _dlgItmExtraInfo.Dispose()
            End If
            _dlgItmExtraInfo = New dlgStoItmExtraInfo
            _dlgItmExtraInfo._nItemId = _nItmId
            _dlgItmExtraInfo.StartPosition = FormStartPosition.Manual
            ' Places the dialog 30 pixels inside the form's bottom-right corner.
            _dlgItmExtraInfo.Location = New Point(Me.Width - _dlgItmExtraInfo.Width - 30, Me.Height - _dlgItmExtraInfo.Height - 30)
            _dlgItmExtraInfo.Show()
            ' Clearing the id stops the next refresh from reopening the dialog.
            _nItmId = 0
        End If
    End Sub

    Public Function GetStockItemPrice(stoitmid As Integer) As Decimal
        GetStockItemPrice = 0
        Dim szsq As String = " SELECT stoitmPrice FROM TStoItmAcc where stoitmid=" & stoitmid
        Dim dtItm As New DataTable
        mdSqlComm.mdSQLFillData(szsq, dtItm, False, Nothing)
        If dtItm.Rows.Count <> 0 Then
            ' The price stays 0 when no row matches the item id.
            GetStockItemPrice = mdVal(dtItm(0)(0))
        End If
    End Function
    ''' <summary>
    ''' A line break is added only before a non-empty second or third part, and the second part
    ''' passes through PropCodeToView first.
    ''' </summary>
    Private Function GenDisp(ByVal sz1 As String, sz2 As String, sz3 As String) As String
        GenDisp = sz1
        If sz2 <> "" Then
            GenDisp = GenDisp & vbCrLf
        End If
        GenDisp = GenDisp & clsCommon.PropCodeToView(sz2, enumPropListType.Comma)

        If sz3 <> "" Then
            GenDisp = GenDisp & vbCrLf
        End If
        GenDisp = GenDisp & sz3
    End Function
    Public Sub InsertVoidNewItem(ByRef dtTrndtl As DataTable)
        Dim nn, i As Integer
        nn = dtTrndtl.Rows.Count - 1
        For i = 0 To nn
            Dim r As DataRow = dtTrndtl.Rows(i)
            If mdVal(r("VoidQty")) <> 0 Then
                ' A row with VoidQty 2 is re-added as quantity -2 at its original price, keeping
                ' its header and detail ids.
                MnItmSel(r("stoitmid"), "", False, -1 * r("VoidQty"), r("trndtlPrice"), False, r("trnhdrid"), r("trndtlid"))
            End If
        Next
    End Sub
End Class
