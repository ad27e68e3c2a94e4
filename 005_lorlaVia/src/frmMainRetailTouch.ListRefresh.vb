' Refreshes the order grid and totals through clsMain.LVRefresh, then updates the reference
' number, deposit panel, item extra-info dialog and hold button from form state. Also looks up a
' stock item's price, builds multi-line display text, and re-adds voided quantities as negative
' item selections through MnItmSel.
Imports DevExpress.Utils.Extensions
Imports Microsoft.AspNet.SignalR.Client.Http
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.IO
Imports System.Net.Security

Partial Public Class frmMainRetailTouch
    Inherits Form

#Region "variable"

#End Region


#Region "Listview order section"

    Private Sub LVRefresh()

        ' Throwaway labels receive values from LVRefresh that this form does not show.
        Dim lblDisc As New Label
        Dim lblChrg As New Label
        Dim label11 As New Label
        Dim label4 As New Label

        clsMain.LVRefresh(Me, dgOrder, lbHdrTaxFee, lbTotalPrice, lblDisc, lblChrg, lbCst, label11, label4, lbQty)

        If _dtTrnHdr.Rows.Count > 0 Then txtRefNo.Text = If(IsDBNull(_dtTrnHdr.Rows(0).Item("trnhdrRefNo")), "", _dtTrnHdr.Rows(0).Item("trnhdrRefNo"))

        If IsNothing(_dtDepositPym) = True Then
            panelDeposit.Visible = False
            lblDepositAmt.Text = ""
            lblBalanceAmt.Text = ""
        Else
            If _dtDepositPym.Rows.Count > 0 Then
                panelDeposit.Visible = True
                lblDepositAmt.Text = CDec(_dtDepositPym.Rows(0).Item("trnpymAmt")).ToString("#,##0.00;-#,##0.00")
                ' Balance is the rounded total less the deposit read back from its label; for
                ' example, 100.00 minus 30.00 shows 70.00.
                lblBalanceAmt.Text = CDec(_decRoundAmount - mdVal(lblDepositAmt.Text)).ToString("#,##0.00;-#,##0.00")
            Else
                panelDeposit.Visible = False
                lblDepositAmt.Text = ""
                lblBalanceAmt.Text = ""
            End If
        End If

        ' A pending item id replaces any open extra-info dialog with a new one, 30 pixels in from
        ' the bottom-right corner, then is cleared so it opens once.
        If _nItmId > 0 Then
            If _dlgItmExtraInfo IsNot Nothing Then
                _dlgItmExtraInfo.Close()
                _dlgItmExtraInfo.Dispose()
            End If

            _dlgItmExtraInfo = New dlgStoItmExtraInfo()
            _dlgItmExtraInfo._nItemId = _nItmId

            _dlgItmExtraInfo.StartPosition = FormStartPosition.Manual
            _dlgItmExtraInfo.Location = New Point(Me.Width - _dlgItmExtraInfo.Width - 30, Me.Height - _dlgItmExtraInfo.Height - 30)

            _dlgItmExtraInfo.Show()

            _nItmId = Nothing
        End If

        Dim pubFolder As String = mdRegistry.mdRegGetLocalMachineString("WorkFolder", "")

        ' With no work folder configured, the button text is left unchanged.
        If pubFolder <> "" Then
            If File.Exists(pubFolder & "\Hold_dtOdrDtl.txt") = True Then
                btHoldBill.Text = "Release Bill"
            Else
                btHoldBill.Text = "Hold Bill"
            End If
        End If

    End Sub

    Private Function GetStockItemPrice(stoitmid As Integer) As Decimal
        Dim _strsql As String = " SELECT stoitmPrice FROM TStoItmAcc where stoitmid=" & stoitmid
        Dim _dt As New DataTable
        mdSqlComm.mdSQLFillData(_strsql, _dt, False, Nothing)
        ' Any nonzero row count counts as true, so the first row's price is returned.
        If _dt.Rows.Count Then
            Return mdVal(_dt.Rows(0).Item(0))
        Else
            Return 0
        End If
    End Function

    Private Function GenDisp(sz1 As String, sz2 As String, sz3 As String) As String
        Dim sz As String = sz1
        If sz2 <> "" Then sz &= vbNewLine
        sz &= clsCommon.PropCodeToView(sz2, mdConst.enumPropListType.Comma)
        If sz3 <> "" Then sz &= vbNewLine
        sz &= sz3
        Return sz
    End Function


    Sub InsertVoidNewItem(ByRef dtTrndtl As DataTable)
        'find void item then was separated qty
        For n = 0 To dtTrndtl.Rows.Count - 1
            Dim r = dtTrndtl.Rows(n)
            Dim nVoidQty As Double = mdVal(r("VoidQty"))
            ' Rows without voided quantity are skipped, and the rest are re-selected with negated
            ' quantity.
            If nVoidQty = 0 Then
                Continue For
            End If

            MnItmSel(r("stoitmid"), "", False, (-1) * r("VoidQty"), r("trndtlPrice"), False, r("trnhdrid"), r("trndtlid"))
        Next
    End Sub


#End Region

End Class
