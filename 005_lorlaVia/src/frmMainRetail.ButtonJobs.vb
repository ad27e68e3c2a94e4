Partial Public Class frmMainRetail
    Inherits System.Windows.Forms.Form

#Region "Payment"
    ''' <summary>
    ''' Pays the order (bIsInvoice: saves it as an invoice): the cashier must be open when the
    ''' branch says so, the order must hold items, a negative total follows TCommon 110, and an
    ''' invoice needs a customer. A saved sale starts a new order.
    ''' </summary>
    Public Sub DoCash(ByVal bIsInvoice As Boolean)
        ' Checked only when gbMustOpenCash is set. Not open and closed both block; any other
        ' status goes on.
        If gbMustOpenCash Then
            Dim nStatus As clsChrCtrl.enumChrStatus = clsChrCtrl.GetCashierStatus("")
            If nStatus = clsChrCtrl.enumChrStatus.ChrNotOpen OrElse nStatus = clsChrCtrl.enumChrStatus.ChrClosed Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "CashNotYetOpen", ""), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
        End If
        If _dtOdrDtl.Rows.Count = 0 Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "NoItemToPay", ""), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' With a negative rounded total, NotAllow blocks and PromptWarning asks. Any other setting
        ' pays without asking.
        If _decRoundAmount < 0D Then
            If _nNegativeTotalAmt = enumNegativeTotalAmout.NotAllow Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "TotalAmountCannotLessThanZero", ""), MsgBoxStyle.Exclamation)
                Exit Sub
            ElseIf _nNegativeTotalAmt = enumNegativeTotalAmout.PromptWarning Then
                If dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "TotalAmountLessThanZeroDoYouWishToContinue", ""), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
            End If
        End If
        ' An invoice needs a real customer, so cstid 0 or the cash customer opens the picker.
        ' Afterwards cstid 0 still blocks, but the cash customer blocks only for the eyewear
        ' start-up. Example: in another shop, if the cashier cancels the picker, the invoice is
        ' saved to the cash customer.
        If bIsInvoice AndAlso (CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("cstid"))) = 0 OrElse CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("cstid"))) = _nCashCstid) Then
            DoCust()
            If CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("cstid"))) = 0 OrElse (gStartUpType = enumStartUpType.POS_Eyewear AndAlso CInt(mdUtil.mdVal(_dtOdrHdr.Rows(0)("cstid"))) = _nCashCstid) Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "PleaseInputCustomer", ""), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
        End If

        Dim decChange As Decimal = 0
        Dim bPass As Boolean
        If bIsInvoice Then
            bPass = SaveInvoice(Me, _dtOdrHdr, _dtOdrDtl, _dtOdrDtlRowVer, _dtTrnHdr, decChange)
        Else
            bPass = SaveCash(Me, _dtOdrHdr, _dtOdrDtl, _dtOdrDtlRowVer, _dtTrnHdr, decChange)
        End If
        ' The order is reset only when the save reports success; otherwise it stays on screen.
        If bPass Then ResetOrder()
        ' Stop then Start restarts the auto-logout countdown from its full interval after each
        ' payment attempt.
        If gnAutoLogoutInterval > 0 Then
            tmLogout.Stop()
            tmLogout.Start()
        End If
        txtBarcode.Focus()
    End Sub

    ''' <summary>A new, empty order: no lines, the default customer (CASH where the shop keeps one), no deposit.</summary>
    Private Sub ResetOrder()
        ' Only the lines are cleared. Header row 0 is kept and reset field by field, because the
        ' methods here read and write _dtOdrHdr.Rows(0) and _dtTrnHdr.Rows(0).
        _dtOdrDtl.Clear()
        ' The cash customer is the default for that key code, the eyewear start-up or the
        ' deposit-select module. Otherwise the order starts with no customer (0).
        If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear OrElse (gModuleType And enumModuleType.DepositSelectItem) <> 0 Then
            _dtOdrHdr.Rows(0)("cstDispName") = "CASH"
            _dtOdrHdr.Rows(0)("cstid") = _nCashCstid
        Else
            _dtOdrHdr.Rows(0)("cstDispName") = ""
            _dtOdrHdr.Rows(0)("cstid") = 0
        End If
        _bIsMember = False
        _dtOdrHdr.Rows(0)("BillUserName") = ""
        _dtOdrHdr.Rows(0)("odrhdrDiscountAmtBeforeTax") = 0
        _dtOdrHdr.Rows(0)("odrhdrMinusAmtBeforeTax") = 0
        _dtOdrHdr.Rows(0)("odrhdrDiscountAmtAfterTax") = 0
        _dtOdrHdr.Rows(0)("odrhdrMinusAmtAfterTax") = 0
        _dtOdrHdr.Rows(0)("odrhdrBirthdayClaim") = DBNull.Value
        _dtTrnHdr.Rows(0)("trnhdrRefNo") = ""
        ' The deposit link, deposit amount and deposit payment are all cleared, so the next sale
        ' is not paid by the last deposit.
        _dtTrnHdr.Rows(0)("trnhdrDpstRefid") = DBNull.Value
        _decDepositAmt = 0D
        _dtDepositPym = Nothing
        LVRefresh()
        If _gcVFD IsNot Nothing Then _gcVFD.MsgLine2 = ""
    End Sub

    ''' <summary>Drops the order on screen and starts a new one.</summary>
    Public Sub DoClear()
        ResetOrder()
        ' With _nUIShowCustDlg 1, the customer dialog reopens on each clear.
        If _nUIShowCustDlg = 1 Then btCstDlg.PerformClick()
    End Sub
#End Region

#Region "Lines"
    ''' <summary>Removes the selected (unpaid) line from the order.</summary>
    Private Sub DoDelRow()
        ' A missing selection or a read-only row ends here without a prompt.
        If dgOrder.SelectedRows.Count = 0 OrElse CheckReadOnlyRow() Then Exit Sub
        Dim dr As DataRow = CType(dgOrder.SelectedRows(0).DataBoundItem, DataRowView).Row
        ' A line with any quantity paid cannot be removed.
        If mdUtil.mdVal(dr("odrdtlQtyPaid")) <> 0 Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("resLang", "ItemAlreadyPaid", ""), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        If dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "DeleteItem", "Delete") & " " & CStr(dr("odrdtlDesp1") & "") & "?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        ' Delete followed by AcceptChanges removes the row from the table at once, leaving no rows
        ' in the Deleted state.
        dr.Delete()
        _dtOdrDtl.AcceptChanges()
        LVRefresh()
        SetCustDisp(1, "Total:", ContentAlignment.TopLeft)
        SetCustDisp(2, _decRoundAmount.ToString(gszCurrencyFormat), ContentAlignment.TopRight)
    End Sub

    ''' <summary>
    ''' A discount: with preset discounts in use the cashier first picks preset or override; an
    ''' override needs the right to. It applies to the selected line (one item) or to the order.
    ''' </summary>
    Private Sub DoDiscount()
        If _dtOdrDtl.Rows.Count = 0 Then Exit Sub
        Dim bPreset As Boolean = False
        ' Without the discount button, the override path is always taken.
        If _bUseDiscountButton Then
            Dim dlgSel As New dlgDiscountSelect
            If dlgSel.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            ' Only a TypeDiscount choice leads to preset discounts; any other choice falls to the
            ' override path.
            bPreset = dlgSel._DiscountType = dlgDiscountSelect.enumDiscountType.TypeDiscount
        End If
        If bPreset Then
            Dim f As New dlgOrder_DiscountSelect
            If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            ' Any preset kind other than OneItem or ExtraCharges is applied as Discount.
            Dim nType As enumDiscountType = enumDiscountType.Discount
            If f._nDiscountType = dlgOrder_DiscountSelect.enumDiscountType.OneItem Then nType = enumDiscountType.OneItem
            If f._nDiscountType = dlgOrder_DiscountSelect.enumDiscountType.ExtraCharges Then nType = enumDiscountType.ExtraCharges
            ApplyDiscount(nType, f._bModeAmount, f._decDiscountValue)
        Else
            ' An override needs the LevelCanDoDiscountOverride bit in glUsrLevel.
            If (glUsrLevel And enumUsrLevel.LevelCanDoDiscountOverride) = 0 Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "NoPermission", ""), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            Dim f As New dlgOrder_Discount
            If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            ApplyDiscount(f._DiscountType, f._bModeAmount, CDec(mdUtil.mdVal(f.txtAmt.Text)))
        End If
    End Sub

    ''' <summary>One item: the selected line's unit price less an amount or a percent; otherwise a discount (or extra charge) line on the order.</summary>
    Private Sub ApplyDiscount(ByVal nType As enumDiscountType, ByVal bAmount As Boolean, ByVal decValue As Decimal)
        ' A zero value changes nothing.
        If decValue = 0 Then Exit Sub
        If nType = enumDiscountType.OneItem Then
            If dgOrder.SelectedRows.Count = 0 OrElse CheckReadOnlyRow() Then Exit Sub
            Dim dr As DataRow = CType(dgOrder.SelectedRows(0).DataBoundItem, DataRowView).Row
            If mdUtil.mdVal(dr("odrdtlQtyPaid")) <> 0 Then
                dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("resLang", "ItemAlreadyPaid", ""), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            ' One field gets the value and the other is zeroed, and both are stored negative
            ' whatever sign was entered. Example: amount 5 gives MinusAmt -5 and MinusPercent 0;
            ' percent 10 gives 0 and -10.
            dr("odrdtlPropMinusAmt") = If(bAmount, -Math.Abs(decValue), 0D)
            dr("odrdtlPropMinusPercent") = If(bAmount, 0D, -Math.Abs(decValue))
        Else
            InsertItemDiscount(nType, bAmount, decValue, False, 0)
        End If
        LVRefresh()
    End Sub

    ''' <summary>Finds a stock item in the item list and sells it.</summary>
    Public Sub DoFindItem()
        Dim f As New dlgItmListSel
        f._nViewType = dlgItmListSel.enumViewType.Sales
        f.StartPosition = FormStartPosition.CenterParent
        ' An item is sold only on OK with an id above 0; focus returns to the barcode box either
        ' way.
        If f.ShowDialog(Me) = DialogResult.OK AndAlso f._id > 0 Then MnItmSel(f._id, "", False, 0D, 0D, False, 0, 0)
        txtBarcode.Focus()
    End Sub
#End Region

#Region "Customer"
    ''' <summary>Picks the customer of the sale from the customer list (with the right to see it).</summary>
    Public Sub DoCust()
        ' With no header row there is nowhere to put a customer.
        If _dtOdrHdr.Rows.Count = 0 Then Exit Sub
        If (glUsrLevel And enumUsrLevel.LevelCanViewCustomerList) = 0 Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "NoPermission", ""), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        Dim f As New dlgCstListSel
        If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        SetCust(f._id, f._szCstName, f._szCardNum, f._decBalanceAmt, f._dateBirthday)
    End Sub

    ''' <summary>
    ''' Puts customer cstid on the order (its points balance shown with the points module); with
    ''' member promotions a card holder is a member and the lines are priced again.
    ''' </summary>
    Private Sub SetCust(ByVal cstid As Integer, ByVal szName As String, ByVal szCardNum As String, ByVal decBalance As Decimal, ByVal dateBirthday As Date)
        Dim szCst As String = szName
        ' With the points module and a positive balance, the balance is appended. Format "##0.#"
        ' shows 85.5 as "85.5" and 85 as "85".
        If (gModuleType And enumModuleType.CustomerPoint) <> 0 AndAlso decBalance > 0 Then szCst &= " - Bal. : " & Format(decBalance, "##0.#")
        ' For these key codes a zero balance only warns; the customer is still set.
        If (clsKeyCode.GetKeyCode = "Wa7jK" OrElse clsKeyCode.GetKeyCode = "K5YqH") AndAlso decBalance = 0 Then
            dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "CustomerNoCredit", ""), MsgBoxStyle.OkOnly)
        End If
        _dtOdrHdr.Rows(0)("cstid") = cstid
        _dtOdrHdr.Rows(0)("cstDispName") = szCst
        ' Only with member promotions: a member has a non-blank card number and a cstid above 0.
        ' The birthday claim is 1 only for a member in the claim month, else DBNull.
        ' DoMemberPromotion runs on every customer change here.
        If (gModuleType And enumModuleType.MemberPromotion) <> 0 Then
            _bIsMember = (szCardNum & "").Trim <> "" AndAlso cstid > 0
            If _bIsMember AndAlso clsPromotion.IsBirtdayMonthClaim(cstid, dateBirthday) Then
                _dtOdrHdr.Rows(0)("odrhdrBirthdayClaim") = 1
            Else
                _dtOdrHdr.Rows(0)("odrhdrBirthdayClaim") = DBNull.Value
            End If
            DoMemberPromotion()
        End If
        LVRefresh()
    End Sub
#End Region

#Region "Hold bill"
    ''' <summary>Keeps the order under a name (clsXmlSto) and starts a new one.</summary>
    Public Sub DoHoldBill()
        ' An empty order is not held.
        If _dtOdrDtl.Rows.Count = 0 Then Exit Sub
        Dim dlg As New dlgVoidReasonInput
        dlg.lbReason.Text = "Name"
        ' Only Cancel stops; the trimmed name becomes the hold name.
        If dlg.ShowDialog(Me) = DialogResult.Cancel Then Return
        Try
            ' The deposit amount goes into the header so it travels with the held copy;
            ' DoReleaseBill reads it back.
            _dtOdrHdr.Rows(0)("DepositAmt") = _decDepositAmt
            ' Tables in order: 0 header, 1 lines, 2 "DepositPym" only when a deposit is attached.
            ' DoReleaseBill reads them by these positions.
            Dim dsOdr As New DataSet With {.DataSetName = "Order"}
            dsOdr.Tables.Add(_dtOdrHdr.Copy)
            dsOdr.Tables.Add(_dtOdrDtl.Copy)
            If _dtDepositPym IsNot Nothing Then
                dsOdr.Tables.Add(_dtDepositPym.Copy)
                dsOdr.Tables(2).TableName = "DepositPym"
            End If
            ' The order is reset only when the hold was stored.
            If clsXmlSto.AddHoldBill(dlg.txtReason.Text.Trim, dsOdr) Then ResetOrder()
        Catch ex As Exception
            clsCommon.LogException("frmMainRetail.DoHoldBill.Error : ", ex, "")
            dlgMsgBox.ShowMsg(Me, ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    ''' <summary>Takes a held order back onto the screen (the held copy is gone then).</summary>
    Public Sub DoReleaseBill()
        Try
            Dim lstName As List(Of String) = clsXmlSto.GetHoldBillList
            If lstName Is Nothing OrElse lstName.Count = 0 Then
                dlgMsgBox.ShowMsg(Me, "No Hold Bill.", MsgBoxStyle.OkOnly)
                Return
            End If
            Dim dlg As New dlgReason
            dlg._FormType = dlgReason.enumFormType.TypeHoldBill
            dlg._lstData = lstName
            If dlg.ShowDialog(Me) = DialogResult.Cancel Then Return
            Dim dsHoldBill As DataSet = clsXmlSto.GetHoldBill(dlg._strRet)
            If dsHoldBill Is Nothing Then
                dlgMsgBox.ShowMsg(Me, "Hold Bill Not Found", MsgBoxStyle.OkOnly)
                Return
            End If
            ' Clear then Merge with MissingSchemaAction.Ignore, so held columns the current tables
            ' lack are dropped. The header row comes from the held copy.
            _dtOdrHdr.Clear()
            _dtOdrDtl.Clear()
            _dtOdrHdr.Merge(dsHoldBill.Tables(0), True, MissingSchemaAction.Ignore)
            _dtOdrDtl.Merge(dsHoldBill.Tables(1), True, MissingSchemaAction.Ignore)
            ' A third table means the held order carried a deposit payment.
            _decDepositAmt = CDec(mdUtil.mdVal(_dtOdrHdr.Rows(0)("DepositAmt")))
            _dtDepositPym = If(dsHoldBill.Tables.Count > 2, dsHoldBill.Tables(2).Copy, Nothing)
            ' The member flag is always False after release, whatever the held customer was.
            _bIsMember = False
            LVRefresh()
        Catch ex As Exception
            clsCommon.LogException("frmMainRetail.DoReleaseBill.Error : ", ex, "")
            dlgMsgBox.ShowMsg(Me, ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub
#End Region

#Region "Cashier, reports, invoices"
    ''' <summary>Open cash, close cash, bank-in, expenses, additional cash, the cash list and the end of day.</summary>
    Public Sub DoFinance()
        Dim frm As New dlgRetailFinancial
        If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim c As New clsChrCtrl()
        c._fParent = Me
        Select Case frm._RetailFinancialType
            Case dlgRetailFinancial.enumRetailFinancialType.TypeOpen
                Dim nChrType As enumChrType = enumChrType.TypeOpen
                Dim nStatus As clsChrCtrl.enumChrStatus = clsChrCtrl.GetCashierStatus("")
                ' A pending close counts as open unless gbAllowChrPendingClose is set, in which
                ' case the open is done as TypePendingClose.
                If nStatus = clsChrCtrl.enumChrStatus.ChrOpen OrElse (nStatus = clsChrCtrl.enumChrStatus.ChrPendingClose AndAlso Not gbAllowChrPendingClose) Then
                    dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "CashAlreadyOpen", ""), MsgBoxStyle.Information)
                    Exit Sub
                End If
                If nStatus = clsChrCtrl.enumChrStatus.ChrPendingClose Then nChrType = enumChrType.TypePendingClose
                c.DoOpenChr(nChrType)
            Case dlgRetailFinancial.enumRetailFinancialType.TypeClose
                dlgPopupMain.CashClose(Me, False)
            Case dlgRetailFinancial.enumRetailFinancialType.TypeBankIn, dlgRetailFinancial.enumRetailFinancialType.TypeExpenses, dlgRetailFinancial.enumRetailFinancialType.TypeAdditionalCash
                ' Only ChrNotOpen blocks these three; any other status, closed included, goes
                ' ahead.
                If clsChrCtrl.GetCashierStatus("") = clsChrCtrl.enumChrStatus.ChrNotOpen Then
                    dlgMsgBox.ShowMsg(Me, mdTools.mdGetLangString("Global", "CashNotYetOpen", ""), MsgBoxStyle.Information)
                ElseIf frm._RetailFinancialType = dlgRetailFinancial.enumRetailFinancialType.TypeBankIn Then
                    c.DoOpenChr(enumChrType.TypeBankIn)
                ElseIf frm._RetailFinancialType = dlgRetailFinancial.enumRetailFinancialType.TypeExpenses Then
                    c.DoOpenChr(enumChrType.TypeExpenses)
                Else
                    c.DoOpenChr(enumChrType.TypeAdditionalCash)
                End If
            Case dlgRetailFinancial.enumRetailFinancialType.TypeCashList
                Dim f As New dlgChsList
                f.Text = "Opening Cash"
                f.ShowDialog(Me)
            Case dlgRetailFinancial.enumRetailFinancialType.TypeEOD
                ' After the end of day, today's report is emailed when LoadEmailData succeeds.
                dlgPopupMain.DoEOD(Me)
                Dim cEmailRpt As New clsEmailRpt()
                If cEmailRpt.LoadEmailData() Then clsEmailSmtp.SendEmail(cEmailRpt, Today, Today)
        End Select
    End Sub

    Public Sub DoRptTrans()
        Dim frm As New dlgOrder_RptTransList
        frm.StartPosition = FormStartPosition.CenterParent
        frm.ShowDialog(Me)
    End Sub

    ''' <summary>The sales report (the eyewear shop prints its daily report straight away).</summary>
    Public Sub DoRptReport()
        ' That key code or the eyewear start-up prints the daily report without the report dialog.
        If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            Dim cAxis As New clsAxis
            cAxis.PrintDailyReport(Me, False)
            Exit Sub
        End If
        Dim frm As New dlgRpt
        frm.StartPosition = FormStartPosition.CenterParent
        frm.ShowDialog(Me)
    End Sub

    Public Sub DoKnockOffInv()
        Dim frm As New frmKnockOffList
        frm.ShowDialog(Me)
    End Sub
#End Region

#Region "Deposit"
    ''' <summary>A new deposit (items chosen and paid for in advance) in the deposit dialog.</summary>
    Public Sub DoNewDeposit()
        ' Id 0 means a new deposit. The dialog gets a copy of the transaction header, and Using
        ' disposes the dialog after it closes.
        Using dlg As New dlgAxisDeposit
            dlg._nTrnhdrid = 0
            dlg._dtTrnHdr = _dtTrnHdr.Copy
            dlg.StartPosition = FormStartPosition.CenterParent
            dlg.ShowDialog(Me)
        End Using
        txtBarcode.Focus()
    End Sub

    ''' <summary>The open deposits; the one chosen for payment comes onto the screen to be sold (paid by its deposit).</summary>
    Public Sub DoDepositList()
        Dim f As New frmAxisDpstList
        f.StartPosition = FormStartPosition.CenterParent
        ' The deposit is loaded only on OK with a trnhdrid above 0.
        If f.ShowDialog(Me) = DialogResult.OK AndAlso f._trnhdrid > 0 Then DoLoadDepositBill(f._trnhdrid)
        txtBarcode.Focus()
    End Sub

    ''' <summary>
    ''' The deposit receipt id as a new order: its customer, reference and lines; what was paid
    ''' becomes a Deposit payment that the sale takes off the total.
    ''' </summary>
    Private Sub DoLoadDepositBill(ByVal id As Integer)
        ' The order is reset first, so an unknown id leaves an empty order on screen.
        ResetOrder()
        Dim ds As New DataSet
        ' One batch gives two tables: the receipt header and its lines in trndtlIndex order.
        mdSQLFillParam(" Select * from VTrnHdr where trnhdrid=@id; Select * from VTrnDtl where trnhdrid=@id order by trndtlIndex; ", ds, "@id", id)
        If ds.Tables(0).Rows.Count = 0 Then Exit Sub
        Dim drHdr As DataRow = ds.Tables(0).Rows(0)
        _dtOdrHdr.Rows(0)("cstid") = drHdr("cstid")
        _dtOdrHdr.Rows(0)("cstDispName") = drHdr("cstDispName")
        _dtOdrHdr.Rows(0)("BillUserName") = drHdr("BillUserName") & ""
        _dtTrnHdr.Rows(0)("trnhdrRefNo") = drHdr("trnhdrRefNo")
        ' trnhdrDpstRefid ties the sale to the deposit receipt.
        _dtTrnHdr.Rows(0)("trnhdrDpstRefid") = drHdr("trnhdrid")

        ' A one-row payment table: type Deposit, the receipt string and the rounded amount, with
        ' the same amount in _decDepositAmt. Example: a receipt rounded to 150 gives one payment
        ' of 150 and _decDepositAmt 150.
        _dtDepositPym = New DataTable
        _dtDepositPym.Columns.Add("trnpymType", Type.GetType("System.Int32"))
        _dtDepositPym.Columns.Add("TypeString", Type.GetType("System.String"))
        _dtDepositPym.Columns.Add("trnpymNo", Type.GetType("System.String"))
        _dtDepositPym.Columns.Add("trnpymAmt", Type.GetType("System.Decimal"))
        _dtDepositPym.Rows.Add(CInt(enumPymType.Deposit), "Deposit", drHdr("trnhdrRcpStr") & "", CDec(mdUtil.mdVal(drHdr("trnhdrRoundAmt"))))
        _decDepositAmt = CDec(mdUtil.mdVal(drHdr("trnhdrRoundAmt")))

        For Each drDtl As DataRow In ds.Tables(1).Rows
            Dim dr As DataRow = _dtOdrDtl.NewRow
            ' Each new line first gets a type default in every column: "" for strings, False for
            ' booleans, 0 for the rest except DateTime, which stays null. The copied fields then
            ' overwrite these.
            For Each col As DataColumn In _dtOdrDtl.Columns
                If col.DataType Is GetType(String) Then
                    dr(col) = ""
                ElseIf col.DataType Is GetType(Boolean) Then
                    dr(col) = False
                ElseIf col.DataType IsNot GetType(DateTime) Then
                    dr(col) = 0
                End If
            Next
            dr("odrdtlDesp1") = drDtl("Desp1") & ""
            dr("odrdtlDesp2") = drDtl("Desp2") & ""
            dr("odrdtlDesp3") = drDtl("Desp3") & ""
            dr("odrdtlDisp") = GenDisp(CStr(dr("odrdtlDesp1")), CStr(dr("odrdtlDesp2")), CStr(dr("odrdtlDesp3")))
            dr("odrdtlUnitName") = drDtl("trndtlUOM") & ""
            ' A UOM rate of 0 is stored as 1.
            dr("odrdtlUomRate") = If(mdUtil.mdVal(drDtl("trndtlUOMRate")) = 0, 1, mdUtil.mdVal(drDtl("trndtlUOMRate")))
            dr("odrdtlPrice") = mdUtil.mdVal(drDtl("trndtlPrice"))
            dr("odrdtlQty") = mdUtil.mdVal(drDtl("trndtlQty"))
            dr("mnitmid") = CInt(mdUtil.mdVal(drDtl("mnitmid")))
            dr("catitmid") = CInt(mdUtil.mdVal(drDtl("catitmid")))
            dr("ktnid") = CInt(mdUtil.mdVal(drDtl("ktnid")))
            dr("stoitmid") = CInt(mdUtil.mdVal(drDtl("stoitmid")))
            dr("odrdtlKtnTime") = DBNull.Value
            dr("odrdtlCreateTime") = DBNull.Value
            ' Lines come in already marked kitchen-ended, with no kitchen or create time.
            dr("odrdtlKtnEnd") = True
            dr("odrdtlLineType") = enumTrnDtlLineType.LineSto
            dr("odrdtlCreateUser") = glUsrName
            ' The receipt's verify-by user and verify method go into the redeem phone and redeem
            ' member info fields.
            dr("odrdtlRdmPhoneNumber") = drDtl("VerifyByUser") & ""
            dr("odrdtlRdmMbinfid") = CInt(mdUtil.mdVal(drDtl("trndtlVerifyMethod")))
            dr("odrdtlIsSvcChg") = CBool(mdUtil.mdVal(drDtl("trndtlIsSvcChg")))
            dr("odrdtlIsGovTax") = CBool(mdUtil.mdVal(drDtl("trndtlIsGovTax")))
            dr("odrdtlSvcChgPercent") = mdUtil.mdVal(drDtl("trndtlSvcPercent"))
            dr("odrdtlSvcChgAmt") = mdUtil.mdVal(drDtl("trndtlSvcAmt"))
            dr("odrdtlSSTCode") = drDtl("trndtlGSTCode") & ""
            dr("odrdtlSSTPercent") = mdUtil.mdVal(drDtl("trndtlGSTPercent"))
            dr("odrdtlSSTAmt") = mdUtil.mdVal(drDtl("trndtlGSTAmt"))
            dr("odrdtlSvcTaxPercent") = mdUtil.mdVal(drDtl("trndtlSvcTaxPercent"))
            dr("odrdtlSvcTaxAmt") = mdUtil.mdVal(drDtl("trndtlSvcTaxAmt"))
            dr("odrdtlClassificationCode") = drDtl("trndtlClassificationCode") & ""
            dr("odrdtlOrgPrice") = DBNull.Value
            dr("pmtschdrefid") = DBNull.Value
            dr("odrdtlReadOnly") = DBNull.Value
            _dtOdrDtl.Rows.Add(dr)
        Next
        LVRefresh()
    End Sub
#End Region

End Class
