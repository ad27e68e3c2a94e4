''' <summary>
''' Takes the payment of a bill. The caller sets the amounts (_decTotalAmt, _decRoundAmt, service
''' charge and tax figures), _PymTypeid (the type chosen first, 1 = cash; the Member Card where
''' _bUseMemberCard) and the customer; after OK it reads what was paid:
''' - one payment type: _PymTypeid, _szPymTypeName, _szCardNum and _decPaymentAmt (the amount
'''   tendered; cash above the bill gives change);
''' - several payment types: _PymTypeid = Mix and one _dtPym row per part (trnpymType,
'''   TypeString, trnpymNo, trnpymAmt, trnpymPoint); _decPaymentAmt is their sum;
''' - points redeemed: _nCustRedeemPymtypeid / _nCustRedeemPoint;
''' - a card terminal payment: _bUseRevPay and the terminal's reply (_szUniqueId ...).
''' Unticking the service charge takes it off the bill (_decSvcFee = 0, totals lowered).
''' </summary>
Public Class dlgOrder_CashRecv
    ''' <summary>
    ''' _decTotalAmt is the figure ckSvcFee_CheckedChanged raises or lowers; _decRoundAmt is worked
    ''' out from it again through clsCommon.GetRoundAmt and is the figure that GetBalance, the total
    ''' box and the dual screen all use.
    ''' </summary>
    Public _decTotalAmt As Decimal = 0D
    Public _decRoundAmt As Decimal = 0D
    Public _decGrossAmt As Decimal = 0D
    Public _decPaymentAmt As Decimal = 0D
    Public _decTaxFee As Decimal = 0D
    Public _decSvcFee As Decimal = 0D
    Public _decSvcFeeTbl As Decimal = 0D
    ''' <summary>
    ''' Base that the service charge percentage applies to: with 1,000.00 and 10%, unticking the
    ''' service charge takes 100.00 off _decTotalAmt.
    ''' </summary>
    Public _decSvcChgAmt As Decimal = 0D
    Public _decGovTaxAmt As Decimal = 0D
    Public _szTblNo As String = ""

    Public _odrhdrMinusAmtBeforeTax As Decimal = 0D
    Public _odrhdrMinusAmtAfterTax As Decimal = 0D
    Public _odrhdrDiscountAmtBeforeTax As Decimal = 0D
    Public _odrhdrDiscountAmtAfterTax As Decimal = 0D

    ''' <summary>
    ''' Load uses this to preselect a type only when _bUseMemberCard is False; Finish overwrites it
    ''' with the type actually paid, or Mix.
    ''' </summary>
    Public _PymTypeid As Integer = enumPymType.Cash
    Public _szPymTypeName As String = ""
    Public _nCstid As Integer = 0
    Public _szCardNum As String = ""
    ''' <summary>
    ''' Load sets this to Nothing, so parts from an earlier showing of the same instance never carry
    ''' over; AddPym creates the table on the first part.
    ''' </summary>
    Public _dtPym As DataTable = Nothing
    Public _bUseMemberCard As Boolean = False
    ''' <summary>
    ''' DoRedeem sets these. _nCustRedeemPoint adds up over repeated redeems, and btClearPym_Click
    ''' resets both to 0.
    ''' </summary>
    Public _nCustRedeemPymtypeid As Integer = 0
    Public _nCustRedeemPoint As Integer = 0

    ''' <summary>
    ''' When False, Load never looks up the terminal type, so btRevPay stays hidden.
    ''' </summary>
    Public _bAllowUseRevPay As Boolean = True
    Public _bUseRevPay As Boolean = False
    Public _nCCType As Integer = 0
    Public _szUniqueId As String = ""
    Public _szTerminalId As String = ""
    Public _szApprovalCode As String = ""
    Public _szInvNo As String = ""
    Public _szIssuerId As Integer = 0
    Public _szIssuerName As String = ""
    Public _szTranId As String = ""
    Public _szRefNo As String = ""
    Public _szSTAN As String = ""

    ''' <summary>
    ''' Payment-type rows loaded in Load, one button per row with the row in its Tag; _drPymType is
    ''' the selected row, and SelectPymType compares it to each Tag by reference to highlight its
    ''' button.
    ''' </summary>
    Private _dtPymType As New DataTable
    Private _drPymType As DataRow = Nothing
    Private _nTerminalType As Integer = 0
    ''' <summary>
    ''' The service charge percentage as passed in, kept so that ticking the box again restores it
    ''' after unticking set _decSvcFee to 0.
    ''' </summary>
    Private _decSvcFeeOrg As Decimal = 0D
    ''' <summary>
    ''' Set only at the end of Load, so setting ckSvcFee.Checked during Load does not run the
    ''' adjustment and add the charge a second time.
    ''' </summary>
    Private _bInit As Boolean = False

#Region "Load"
    Private Sub dlgOrder_CashRecv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Text = "Payment"
        mdTools.mdChgCulture(Me, GetType(dlgOrder_CashRecv))
        mdUtil.mdEventLogging(Me, True)
        CtlPadNum1.TextBoxControl = txtPaymentAmt
        CtlPadNum1.KeyMinus = False
        If _szTblNo <> "" Then lbTitle.Text &= " - " & _szTblNo

        _dtPym = Nothing
        _decPaymentAmt = 0

        ' Cash is listed whenever it is active, even if it is system-controlled; every other
        ' system-controlled type is left out. Order is pymtypeIndex, then id.
        mdSQLFillParam("SELECT pymtypeid, pymtypeName, pymtypeAllowMultipym, pymtypeShowCardName FROM TPymType WHERE pymtypeActive=1 AND (pymtypeid=@cash OR ISNULL(pymtypeIsSystemCtrl,0)=0) ORDER BY pymtypeIndex, pymtypeid",
                       _dtPymType, "@cash", CInt(enumPymType.Cash))
        ' The Member Card type is added only to this dialog's list when the caller asks for it but
        ' the query did not return it.
        If _bUseMemberCard AndAlso _dtPymType.Select("pymtypeid=" & CInt(enumPymType.MemberCard)).Length = 0 Then
            Dim dr As DataRow = _dtPymType.NewRow
            dr("pymtypeid") = CInt(enumPymType.MemberCard)
            dr("pymtypeName") = "Member Card"
            dr("pymtypeAllowMultipym") = True
            dr("pymtypeShowCardName") = False
            _dtPymType.Rows.Add(dr)
        End If
        For Each dr As DataRow In _dtPymType.Rows
            Dim bt As New Button
            bt.Text = CStr(dr("pymtypeName"))
            bt.Tag = dr
            bt.Size = New Size(120, 55)
            bt.BackColor = Color.DarkSlateGray
            bt.ForeColor = Color.White
            bt.FlatStyle = FlatStyle.Flat
            bt.Font = New Font("Arial", 11.25!, FontStyle.Bold)
            AddHandler bt.Click, AddressOf btPymType_Click
            pnlPymType.Controls.Add(bt)
        Next
        ' If the requested type is not in the list, SelectPymType falls back to the first listed
        ' type.
        SelectPymType(If(_bUseMemberCard, enumPymType.MemberCard, _PymTypeid))

        _decSvcFeeOrg = _decSvcFee
        ' With no service charge the tick box is hidden, so ckSvcFee_CheckedChanged can never
        ' change the bill.
        If _decSvcFee > 0 Then
            ckSvcFee.Text = If(gszSvcChgDisplayName = "", "Service Chg", gszSvcChgDisplayName) & " " & _decSvcFee.ToString("##0.##") & "%"
            ckSvcFee.Checked = True
        Else
            ckSvcFee.Visible = False
        End If

        If _bAllowUseRevPay Then
            ' The terminal type comes from the first TPntInfo row of type 1 for this computer's
            ' name; a value of 0 keeps btRevPay hidden.
            _nTerminalType = CInt(mdUtil.mdVal(mdSQLScalarParam("SELECT TOP 1 piCCType FROM TPntInfo WHERE piType=1 AND piPCName=@pc ORDER BY pidbid", "@pc", Environment.MachineName)))
        End If
        btRevPay.Visible = _bAllowUseRevPay AndAlso _nTerminalType > 0
        btCst.Visible = clsKeyCode.GetKeyCode = "qkg8E6c"

        ShowAmount()
        ' The payment box starts at the full balance, so paying the exact amount in one go needs
        ' only Enter.
        txtPaymentAmt.Text = GetBalance().ToString("##0.00")
        _bInit = True
    End Sub

    Private Sub dlgOrder_CashRecv_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        clsForm.DoPaint(Me, sender, e)
    End Sub

    Private Sub dlgOrder_CashRecv_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtPaymentAmt.Focus()
        txtPaymentAmt.SelectAll()
    End Sub
#End Region

#Region "Amounts"
    ''' <summary>What is still to pay: the rounded bill less the parts already entered.</summary>
    Private Function GetBalance() As Decimal
        ' Example: a rounded bill of 250.00 with one 100.00 part entered gives 150.00.
        Return _decRoundAmt - GetPaidAmt()
    End Function

    Private Function GetPaidAmt() As Decimal
        If _dtPym Is Nothing OrElse _dtPym.Rows.Count = 0 Then Return 0
        Return CDec(mdUtil.mdVal(_dtPym.Compute("SUM(trnpymAmt)", "")))
    End Function

    Private Sub ShowAmount()
        txtTotalAmt.Text = _decRoundAmt.ToString("#,##0.00;-#,##0.00")
        txtPaidAmt.Text = GetPaidAmt().ToString("#,##0.00;-#,##0.00")
        txtBalAmt.Text = GetBalance().ToString("#,##0.00;-#,##0.00")
        dgPym.DataSource = _dtPym
        ' The grid is hidden while there are no parts.
        dgPym.Visible = _dtPym IsNot Nothing AndAlso _dtPym.Rows.Count > 0
        If dgPym.Visible Then
            For Each col As DataGridViewColumn In dgPym.Columns
                ' Only the type name, number and amount are shown; trnpymType and trnpymPoint stay
                ' in the table for the caller.
                col.Visible = (col.Name = "TypeString" OrElse col.Name = "trnpymNo" OrElse col.Name = "trnpymAmt")
            Next
            dgPym.Columns("trnpymAmt").DefaultCellStyle.Format = "#,##0.00"
        End If
        ' Called directly so the change box follows the new balance even when the payment text
        ' itself did not change.
        txtPaymentAmt_TextChanged(Nothing, Nothing)
    End Sub

    Private Sub txtPaymentAmt_TextChanged(sender As Object, e As EventArgs) Handles txtPaymentAmt.TextChanged
        ' Change is the amount tendered above the balance, never negative: 200.00 against a
        ' balance of 185.50 shows 14.50, and 100.00 shows 0.00.
        Dim decChg As Decimal = CDec(mdVal(txtPaymentAmt.Text)) - GetBalance()
        txtChangeAmt.Text = If(decChg > 0, decChg, 0D).ToString("#,##0.00")
    End Sub

    Private Sub ckSvcFee_CheckedChanged(sender As Object, e As EventArgs) Handles ckSvcFee.CheckedChanged
        If Not _bInit Then Exit Sub
        ' The fee is worked out each time from the original percentage and rounded to 2 places
        ' with halves away from zero, so ticking and unticking add and subtract the same amount:
        ' 10% of 1,234.55 is 123.455, which gives 123.46.
        Dim decFee As Decimal = Math.Round(_decSvcChgAmt * _decSvcFeeOrg / 100, 2, MidpointRounding.AwayFromZero)
        If ckSvcFee.Checked Then
            _decSvcFee = _decSvcFeeOrg
            _decTotalAmt += decFee
        Else
            _decSvcFee = 0
            _decTotalAmt -= decFee
        End If
        ' Parts already entered are kept; the new balance is the new rounded total less those
        ' parts.
        _decRoundAmt = clsCommon.GetRoundAmt(_decTotalAmt)
        ShowAmount()
        txtPaymentAmt.Text = GetBalance().ToString("##0.00")
    End Sub
#End Region

#Region "Payment type"
    Private Sub SelectPymType(ByVal nPymTypeid As Integer)
        Dim adr() As DataRow = _dtPymType.Select("pymtypeid=" & nPymTypeid)
        ' An unknown id falls back to the first row. Only an empty list leaves no type selected,
        ' and then btOK_Click does nothing.
        If adr.Length = 0 AndAlso _dtPymType.Rows.Count > 0 Then adr = New DataRow() {_dtPymType.Rows(0)}
        If adr.Length = 0 Then
            _drPymType = Nothing
            lbPymType.Text = ""
            Exit Sub
        End If
        _drPymType = adr(0)
        lbPymType.Text = CStr(_drPymType("pymtypeName"))
        For Each bt As Control In pnlPymType.Controls
            bt.BackColor = If(bt.Tag Is _drPymType, Color.SeaGreen, Color.DarkSlateGray)
        Next
    End Sub

    Private Sub btPymType_Click(sender As Object, e As EventArgs)
        SelectPymType(CInt(CType(CType(sender, Control).Tag, DataRow)("pymtypeid")))
        ' Choosing the redeem type opens the redeem dialog at once, without waiting for OK.
        If IsRedeemType() Then DoRedeem()
        txtPaymentAmt.Focus()
        txtPaymentAmt.SelectAll()
    End Sub

    Private Function IsRedeemType() As Boolean
        ' The redeem type is recognised by its name ("REDEEM" in any letter case, spaces trimmed),
        ' not by its id.
        Return _drPymType IsNot Nothing AndAlso CStr(_drPymType("pymtypeName")).Trim.ToUpper = "REDEEM"
    End Function

    ''' <summary>Points of the customer pay part of the bill; the points become a payment part of the redeem type.</summary>
    Private Sub DoRedeem()
        ' Customer ids of 1 or less count as no customer, so redeeming is refused until one is
        ' chosen with btCst.
        If _nCstid <= 1 Then
            dlgMsgBox.ShowMsg(Me, mdGetLangString("Global", "PleaseInputCustomer", ""), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        Dim dlg As New dlgOrder_RedeemRecv
        dlg._nCstid = _nCstid
        dlg._decPaymentAmt = GetBalance()
        dlg.StartPosition = FormStartPosition.CenterParent
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        _nCustRedeemPymtypeid = CInt(_drPymType("pymtypeid"))
        _nCustRedeemPoint += dlg._nCustRedeemPoint
        AddPym(_nCustRedeemPymtypeid, CStr(_drPymType("pymtypeName")), "", dlg._nCustRedeemAmt, dlg._nCustRedeemPoint)
        ' If the redeemed amount covers the balance, the bill closes with no further tender;
        ' otherwise cash is selected for what remains.
        If GetBalance() <= 0 Then
            Finish(0)
        Else
            txtPaymentAmt.Text = GetBalance().ToString("##0.00")
            SelectPymType(enumPymType.Cash)
        End If
    End Sub

    Private Sub AddPym(ByVal nPymType As Integer, ByVal szName As String, ByVal szNo As String, ByVal decAmt As Decimal, ByVal nPoint As Integer)
        ' These column names are what ShowAmount, GetPaidAmt and the caller read.
        If _dtPym Is Nothing Then
            _dtPym = New DataTable
            _dtPym.Columns.Add("trnpymType", Type.GetType("System.Int32"))
            _dtPym.Columns.Add("TypeString", Type.GetType("System.String"))
            _dtPym.Columns.Add("trnpymNo", Type.GetType("System.String"))
            _dtPym.Columns.Add("trnpymAmt", Type.GetType("System.Decimal"))
            _dtPym.Columns.Add("trnpymPoint", Type.GetType("System.Int32"))
        End If
        Dim dr As DataRow = _dtPym.NewRow
        dr("trnpymType") = nPymType
        dr("TypeString") = szName
        dr("trnpymNo") = szNo
        dr("trnpymAmt") = decAmt
        dr("trnpymPoint") = nPoint
        _dtPym.Rows.Add(dr)
        ShowAmount()
    End Sub

    ''' <summary>The card or reference number of a non-cash payment, when its type shows one.</summary>
    Private Function AskCardNum(ByRef szCardNum As String) As Boolean
        ' Cash, and any type without pymtypeShowCardName, returns True with an empty number; the
        ' function returns False only when the card number dialog is cancelled.
        szCardNum = ""
        If _drPymType Is Nothing OrElse CInt(_drPymType("pymtypeid")) = enumPymType.Cash Then Return True
        If Not CBool(mdUtil.mdVal(_drPymType("pymtypeShowCardName"))) Then Return True
        Dim dlg As New dlgOrder_PymCardNum
        dlg._PymTypeid = CInt(_drPymType("pymtypeid"))
        dlg._dtPymType = _dtPymType
        dlg._Type = dlgOrder_PymCardNum.enumViewType.PaymentCardNum
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Return False
        szCardNum = dlg.txtNum.Text.Trim
        Return True
    End Function
#End Region

#Region "Buttons"
    Private Sub CtlPadNum1_NumClick(ByVal sender As Object, ByVal szNum As String) Handles CtlPadNum1.NumClick
        If szNum = "enter" Then
            btOK.PerformClick()
        ElseIf szNum = "clear" Then
            txtPaymentAmt.Text = ""
        ElseIf szNum = "back" Then
            If txtPaymentAmt.Text.Length <> 0 Then txtPaymentAmt.Text = txtPaymentAmt.Text.Substring(0, txtPaymentAmt.Text.Length - 1)
        Else
            ' Removes any selected text, such as the prefilled balance after SelectAll, before
            ' appending the key, so the first key press starts a new amount.
            txtPaymentAmt.SelectedText = ""
            txtPaymentAmt.Text &= szNum
        End If
    End Sub

    ''' <summary>
    ''' Pays the amount keyed in with the selected type. Less than the balance becomes one part of
    ''' a split payment (for types that allow it); the balance or more closes the bill. Only cash
    ''' may be more than the balance.
    ''' </summary>
    Private Sub btOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btOK.Click
        If _drPymType Is Nothing Then Exit Sub
        If IsRedeemType() Then
            DoRedeem()
            Exit Sub
        End If
        Dim decAmt As Decimal = CDec(mdVal(txtPaymentAmt.Text))
        Dim decBal As Decimal = GetBalance()
        Dim bCash As Boolean = CInt(_drPymType("pymtypeid")) = enumPymType.Cash
        ' Zero is accepted only when nothing is owed, so a bill that is already covered can still
        ' be closed with 0.
        If decAmt < 0 OrElse (decAmt = 0 AndAlso decBal <> 0) Then Exit Sub
        If Not bCash AndAlso decAmt > decBal Then
            dlgMsgBox.ShowMsg(Me, mdGetLangString(Me.Name, "AmountMoreThanBalance", "Amount cannot be more than the balance."), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        Dim szCardNum As String = ""
        If Not AskCardNum(szCardNum) Then Exit Sub

        ' Example: on a 300.00 bill, 120.00 entered for a type that allows split payments becomes
        ' a part, and 180.00 is prefilled for the next type.
        If decAmt < decBal Then
            If Not CBool(mdUtil.mdVal(_drPymType("pymtypeAllowMultipym"))) Then
                dlgMsgBox.ShowMsg(Me, mdGetLangString(Me.Name, "NotEnoughPayment", "Payment amount is less than the total."), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            AddPym(CInt(_drPymType("pymtypeid")), CStr(_drPymType("pymtypeName")), szCardNum, decAmt, 0)
            txtPaymentAmt.Text = GetBalance().ToString("##0.00")
            txtPaymentAmt.SelectAll()
            Exit Sub
        End If

        _szCardNum = szCardNum
        Finish(decAmt)
    End Sub

    ''' <summary>Closes with OK; decLastAmt is the last part tendered (cash may give change).</summary>
    Private Sub Finish(ByVal decLastAmt As Decimal)
        ' With earlier parts, the last tender fills the remaining balance and any excess becomes
        ' change: a balance of 80.00 paid with 100.00 cash adds an 80.00 part with 20.00 change,
        ' and _decPaymentAmt is the sum of the parts plus 20.00.
        If _dtPym IsNot Nothing AndAlso _dtPym.Rows.Count > 0 Then
            Dim decPart As Decimal = Math.Min(decLastAmt, GetBalance())
            Dim decChange As Decimal = decLastAmt - decPart
            ' No zero part is added, e.g. when a redeem already covered the balance.
            If decPart > 0 Then AddPym(CInt(_drPymType("pymtypeid")), CStr(_drPymType("pymtypeName")), _szCardNum, decPart, 0)
            _decPaymentAmt = GetPaidAmt() + decChange
            ' A single part is reported as its own type, not as Mix.
            If _dtPym.Rows.Count = 1 Then
                _PymTypeid = CInt(_dtPym.Rows(0)("trnpymType"))
                _szPymTypeName = CStr(_dtPym.Rows(0)("TypeString"))
                _szCardNum = CStr(_dtPym.Rows(0)("trnpymNo"))
            Else
                _PymTypeid = enumPymType.Mix
                _szPymTypeName = "Mix"
                _szCardNum = ""
            End If
        Else
            ' Without parts, the selected type paid everything, and _decPaymentAmt is the whole
            ' tender including any change.
            _PymTypeid = CInt(_drPymType("pymtypeid"))
            _szPymTypeName = CStr(_drPymType("pymtypeName"))
            _decPaymentAmt = decLastAmt
        End If
        txtPaymentAmt.Text = _decPaymentAmt.ToString("##0.00")
        ' The dual screen gets the tender, the bill and their difference as change.
        If _gfDualScreen IsNot Nothing Then _gfDualScreen.ShowPymChg(_decPaymentAmt, _decRoundAmt, _decPaymentAmt - _decRoundAmt)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btClearPym_Click(sender As Object, e As EventArgs) Handles btClearPym.Click
        ' Clearing the parts also clears the redeemed points, so no points are reported for parts
        ' that were removed.
        _dtPym = Nothing
        _nCustRedeemPoint = 0
        _nCustRedeemPymtypeid = 0
        ShowAmount()
        txtPaymentAmt.Text = GetBalance().ToString("##0.00")
    End Sub

    ''' <summary>Sends the balance to the card terminal of this computer; its reply goes to the _sz* terminal fields.</summary>
    Private Sub btRevPay_Click(sender As Object, e As EventArgs) Handles btRevPay.Click
        Dim dlg As New dlgOrder_RevPay
        dlg._nCCType = CType(_nTerminalType, mdConst.MachineType)
        dlg._nPayType = clsRevPay.TransCode.Sale
        dlg._decRoundAmt = GetBalance()
        dlg.StartPosition = FormStartPosition.CenterParent
        If dlg.ShowDialog(Me) <> DialogResult.OK Then
            If dlg._szErrorMsg <> "" Then dlgMsgBox.ShowMsg(Me, dlg._szErrorMsg, MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        _bUseRevPay = True
        _nCCType = _nTerminalType
        _szUniqueId = dlg._szUniqueId
        _szTerminalId = dlg._szTerminalId
        _szApprovalCode = dlg._szApprovalCode
        _szInvNo = dlg._szInvNo
        _szIssuerId = dlg._szIssuerId
        _szIssuerName = dlg._szIssuerName
        _szTranId = dlg._szTranId
        _szRefNo = dlg._szRefNo
        _szSTAN = dlg._szSTAN
        _szCardNum = dlg._szCardNum
        ' A terminal payment must not be recorded as cash, so the first non-cash type in list
        ' order is selected instead.
        If _drPymType IsNot Nothing AndAlso CInt(_drPymType("pymtypeid")) = enumPymType.Cash Then
            For Each dr As DataRow In _dtPymType.Rows
                If CInt(dr("pymtypeid")) <> enumPymType.Cash Then SelectPymType(CInt(dr("pymtypeid"))) : Exit For
            Next
        End If
        ' The terminal paid the whole balance, so Finish adds it as the last part when earlier
        ' parts exist.
        Finish(GetBalance())
    End Sub

    Private Sub btCst_Click(sender As Object, e As EventArgs) Handles btCst.Click
        Dim f As New dlgCstListSel
        If f.ShowDialog(Me) = DialogResult.OK Then
            ' The chosen customer's id is what DoRedeem checks.
            _nCstid = f._id
            lbTitle.Text = "Payment - " & f._szCstName
        End If
    End Sub

    Private Sub btCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

End Class
