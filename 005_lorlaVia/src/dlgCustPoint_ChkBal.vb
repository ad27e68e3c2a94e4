' Shows a customer's point balance and its money value, with the customer picked from a list or by
' scanning a card. Each pick stores the customer id and reruns DoSch, which reads the branch
' redeem rate and the customer name in one batched query and then fills the three text boxes. Ids
' of 1 or less clear the boxes instead. OK and Cancel only set the dialog result and close.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Imports System.Data.SqlClient
Imports CButtonLib
Public Class dlgCustPoint_ChkBal

    ''' <summary>
    ''' A caller can set this before showing the dialog, because Load runs DoSch with it.
    ''' </summary>
    Public _nCstid As Integer = 0
    Public _nBalancePoint As Integer = 0
    Public _nRedeemRate As Decimal = 0
    Private Sub btOK_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btOK.ClickButtonArea
        Me.DialogResult = DialogResult.OK : Me.Close()
    End Sub
    Private Sub btCancel_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btCancel.ClickButtonArea
        Me.DialogResult = DialogResult.Cancel : Me.Close()
    End Sub
    Private Sub dlgCustPoint_ChkBal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Customer Point Check Balance"
        mdTools.mdChgCulture(Me, GetType(dlgCustPoint_ChkBal))
        mdUtil.mdEventLogging(Me, True)

        ' Only the amount label and box are hidden here; DoSch still fills txtBalInAmt.
        If mdConst.gnCustPointRedeemMethod = mdConst.enumCustPointRedeemMethod.RedeemItem Then
            Me.Label3.Visible = False
            Me.txtBalInAmt.Visible = False
        End If
        Call DoSch()
    End Sub
    Private Function DoSch() As Boolean
        ' Ids 0 and 1 both count as no customer.
        If Me._nCstid > 1 Then
            Dim sSql As String = ""


            ' Two statements in one batch: Tables(0) gets the rate row for comid 6 and this
            ' branch, and Tables(1) gets the name.
            sSql += " SELECT comMoney FROM TSyncCommon " _
                & "WHERE comid=" & 6 & " AND bchid=" & mdConst.gnBchid & ";"
            sSql += " SELECT cstName FROM TCst WHERE cstid=" & Me._nCstid & ";"
            Dim dst As New DataSet
            mdSqlComm.mdSQLFillData(sSql, dst, False, Nothing)
            With dst
                _nRedeemRate = mdUtil.mdVal(.Tables(0)(0)(0))
                ' The balance comes from a separate call, not from the batch.
                _nBalancePoint = clsCustPoint.CheckBalancePoint(_nCstid)
                Me.txtCustName.Text = .Tables(1)(0)(0)
                Me.txtBalInPoint.Text = _nBalancePoint
                Me.txtBalInAmt.Text = clsCustPoint.ConvertPointToAmount(_nBalancePoint, _nRedeemRate)
            End With

        Else
            Me.txtCustName.Text = "" : Me.txtBalInAmt.Text = "" : Me.txtBalInPoint.Text = ""

        End If
        ' Always True; the callers here ignore the result.
        Return True
    End Function

    Private Sub btSelCust_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btSelCust.ClickButtonArea
        ' Select Customer by Customer List
        Using child As New dlgCstListSel
            If child.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Me._nCstid = child._id
                Call DoSch()
            End If
        End Using
    End Sub

    Private Sub btScanCard_ClickButtonArea(Sender As Object, e As MouseEventArgs) Handles btScanCard.ClickButtonArea
        'Scan Customer by Scan Card

        Using childCardScan As New dlgOrder_Cst
            If childCardScan.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Me._nCstid = childCardScan._id
                Call DoSch()
            End If
        End Using
    End Sub

End Class
