' Shows a popup that stacks command buttons directly above the button that opened it. Run first
' hides every button that can appear. It then builds an ordered list of buttons from the dialog
' type, the startup type, the module flag bits, key and company codes, and the user level bits.
' Any button named in a registry setting is taken out of that list. The remaining buttons are laid
' out top to bottom, the form is sized to fit above the parent button, and the form is shown as
' owned by fParent.
Imports CButtonLib.CButton
Imports System.Data.OleDb
Imports DevExpress.XtraReports.UI
Imports CtrlLlsen
Imports sirExtendedPrinterDevice
Imports libzkfpcsharp
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Microsoft.AspNet.SignalR.Client.Http
Imports System.IO.Ports
Imports System.Collections.Generic

Partial Public Class dlgPopupMain
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Sets _DialogType and _btParent, and one of the two parent-form fields, before any layout is
	''' done.
	''' </summary>
	Public Sub Run(fParent As Form, btParent As CButtonLib.CButton, DialogType As enumPopupType, Optional bUseDiscountSelection As Boolean = False)
		_DialogType = DialogType
		_btParent = btParent
		' Only a parent whose Name is exactly "frmOrder_Main_1" goes into _fFnbParent; any other
		' form goes into _fRtlParent, so each call sets just one of them.
		If (fParent.Name = "frmOrder_Main_1") Then
			_fFnbParent = fParent
		Else
			_fRtlParent = fParent
		End If

		Dim pOld As Point
		Dim rc As Rectangle

		' PointToClient of screen (0,0) gives the button's screen position negated, and negating
		' it again gives that position. For example, a button at screen (200,700) yields
		' (-200,-700), so rc starts at (200,700).
		pOld = _btParent.PointToClient(New Point(0, 0))
		rc = New Rectangle(0 - pOld.X, 0 - pOld.Y, _btParent.Width, _btParent.Height)
		' Makes each button 30 wider and 10 taller than the parent button. A 100x50 rectangle at
		' (200,700) becomes 130x60 at (185,695).
		rc.Inflate(15, 5)

		' Shifts the popup left so its right edge does not pass fParent.Right. For example,
		' rc.Right 1050 against a parent Right of 1024 moves it left by 26.
		If rc.Right > fParent.Right Then
			rc.Offset(fParent.Right - rc.Right, 0)
		End If

		' Every button that can be added below is hidden first, so only the buttons chosen for
		' this call end up visible.
		btMoveTbl.Hide()
		btJoinTbl.Hide()
		btGroupTbl.Hide()
		btCashOpen.Hide()
		btAdditionalCash.Hide()
		btCashExpenses.Hide()
		btCashBankIn.Hide()
		btCashList.Hide()
		btCashierStatus.Hide()
		btCashClose.Hide()
		btCashEOD.Hide()
		btCancelAll.Hide()
		btMultiTableBill.Hide()
		btSplitBill.Hide()
		btMultiTableCash.Hide()
		btSplitCash.Hide()
		btPax.Hide()
		btCust.Hide()
		btOpenItem.Hide()
		btRptOrderList.Hide()
		btRptTrans.Hide()
		btRptReport.Hide()
		btSplitTbl.Hide()
		btCopyTblItem.Hide()
		btTopUpSms.Hide()
		btRdmPsv.Hide()
		btLastTnsRdmPsv.Hide()
		btSvcTax.Hide()
		btGovTax.Hide()
		btHoldBill.Hide()
		btReturnItem.Hide()
		btNewStoDpst.Hide()
		btStoDpstList.Hide()
		btDiscountButton.Hide()
		btPriceOverride.Hide()
		btMember.Hide()
		btNewDpstItem.Hide()
		btDpstItemList.Hide()
		btChkBalPoint.Hide()
		btInvoice.Hide()
		btKnkOff.Hide()
		btTblRefNo.Hide()	'table ref number
		btEOderList.Hide()
		btIbPay.Hide()
		btPointRedeem.Hide()
		btPayByCard.Hide()
        btCardReplace.Hide()
        btTopUpCard.Hide()
		btQueueNo.Hide()
        btReleaseBill.Hide()
        btPntOrderList.Hide()
        btPayByDpst.Hide()
        btScnScreen.Hide()
		btChkBalDebitCard.Hide()
		btCoupon.Hide()
		btFinalPrice.Hide()
		btStoItmFind.Hide()

        ' For POS_MSSG the btPax caption is replaced before any list is built.
        If gStartUpType = enumStartUpType.POS_MSSG Then
            btPax.Text = "Start Time"
        End If


		' The order in which buttons are added is the order they are stacked, from top to bottom.
		Dim pButtonList As New List(Of CButtonLib.CButton)
		If _DialogType = enumPopupType.TypeTable Then
			If gStartUpType = enumStartUpType.POS_MSSG Then
				pButtonList.AddRange(New CButtonLib.CButton() {btMoveTbl, btJoinTbl, btSplitTbl})
			Else
				pButtonList.AddRange(New CButtonLib.CButton() {btMoveTbl, btJoinTbl, btSplitTbl, btCopyTblItem, btTblRefNo})		'table ref number
			End If
		ElseIf _DialogType = enumPopupType.TypeFinance Then
			' In multi-cashier mode, btCashierStatus is inserted between btCashList and
			' btCashClose.
			If clsCommon.IsMultiCashier() Then
				pButtonList.AddRange(New CButtonLib.CButton() {btCashOpen, btAdditionalCash, btCashExpenses, btCashBankIn, btCashList, btCashierStatus, btCashClose, btCashEOD})
			Else
				pButtonList.AddRange(New CButtonLib.CButton() {btCashOpen, btAdditionalCash, btCashExpenses, btCashBankIn, btCashList, btCashClose, btCashEOD})
			End If

		ElseIf _DialogType = enumPopupType.TypeDelete Then
			pButtonList.AddRange(New CButtonLib.CButton() {btCancelAll})
		ElseIf _DialogType = enumPopupType.TypeBill Then
			pButtonList.AddRange(New CButtonLib.CButton() {btMultiTableBill})
		ElseIf _DialogType = enumPopupType.TypeCash Then
			pButtonList.AddRange(New CButtonLib.CButton() {btMultiTableCash, btSplitCash})
            ' The invoice button needs one of these two startup types and the Invoicing module
            ' bit.
            If (gStartUpType = enumStartUpType.POS_Rtl_PLU) OrElse (gStartUpType = enumStartUpType.POS_Barcode) Then
                If (gModuleType And enumModuleType.Invoicing) <> 0 Then
                    pButtonList.Add(btInvoice)
                End If
            End If

			' The key code is compared exactly, but the company code is lowercased first, so its
			' match ignores case.
			If clsKeyCode.GetKeyCode() = "BkJ8" Then
				pButtonList.AddRange(New CButtonLib.CButton() {btIbPay, btPointRedeem})
			ElseIf clsCommon.GetCompanyCode().ToLower = "arena" Then
				pButtonList.Add(btPointRedeem)
			End If

			If mdUseDepositPoint() Then pButtonList.Add(btPayByDpst)
			If (gModuleType And enumModuleType.TopUpCard) <> 0 Then pButtonList.Add(btPayByCard)

		ElseIf _DialogType = enumPopupType.TypeOther Then
			' With this key code, the Other menu holds only Pax and Customer, and every
			' module-based addition below is skipped.
			If clsKeyCode.GetKeyCode() = "ChkE46" Then
                pButtonList.AddRange(New CButtonLib.CButton() {btPax, btCust})

            Else


                If (gStartUpType = enumStartUpType.POS_RetailBarcode OrElse gStartUpType = enumStartUpType.POS_RetailNoInventory) Or gStartUpType = enumStartUpType.POS_Eyewear OrElse gStartUpType = enumStartUpType.POS_RetailTouchScreen OrElse gStartUpType = enumStartUpType.POS_RetailTouchScreenNoInventory Then
                    pButtonList.AddRange(New CButtonLib.CButton() {btHoldBill, btReleaseBill, btCust, btOpenItem, btStoItmFind, btReturnItem})
                ElseIf gStartUpType = enumStartUpType.POS_MSSG Then
                    pButtonList.AddRange(New CButtonLib.CButton() {btPax, btCust, btOpenItem, btTopUpSms})
                Else
                    If (gModuleType And enumModuleType.StockDeposit) <> 0 Then
                        pButtonList.AddRange(New CButtonLib.CButton() {btNewStoDpst, btStoDpstList})
                    End If

                    pButtonList.AddRange(New CButtonLib.CButton() {btPax, btCust, btOpenItem}) 'add btOpenItem
                    pButtonList.Add(btStoItmFind)


                    If (gModuleType And enumModuleType.TopUpSms) <> 0 Then pButtonList.Add(btTopUpSms)
                    If (gModuleType And enumModuleType.MemberPromotion) <> 0 Then pButtonList.Add(btMember)

                    If ((gModuleType And enumModuleType.DepositSelectItem) <> 0 OrElse (gModuleType And enumModuleType.DepositNoItem) <> 0) Then
                        pButtonList.AddRange(New CButtonLib.CButton() {btNewDpstItem, btDpstItemList})
                    End If

                    If (gModuleType And enumModuleType.Invoicing) <> 0 Then pButtonList.Add(btKnkOff)

                End If

                ' This check and the ones after it run after all three startup branches above.
                If (gModuleType And enumModuleType.CustomerPoint) <> 0 Then pButtonList.Add(btChkBalPoint)

                If (gModuleType And enumModuleType.TopUpCard) <> 0 Then
                    pButtonList.AddRange(New CButtonLib.CButton() {btCardReplace, btTopUpCard, btChkBalDebitCard})
                End If

                If gszEOderMchtCode <> "" Then pButtonList.Add(btEOderList)

                If (gStartUpType = enumStartUpType.POS_Retail OrElse gStartUpType = enumStartUpType.POS_WithProp) Then
                    pButtonList.Add(btTblRefNo)	'table ref number
                    ' gnQueueNoType is used directly as the condition, and only for the two
                    ' startup types checked above.
                    If gnQueueNoType Then pButtonList.Add(btQueueNo)
                End If

                If gbShowDualScreenBtn Then pButtonList.Add(btScnScreen)

                If (gModuleType And enumModuleType.Coupon) <> 0 AndAlso (gnCouponCreateMethod) <> 0 Then pButtonList.Add(btCoupon)
            End If
		ElseIf _DialogType = enumPopupType.TypeRpt Then
			' The user-level bit test is used directly as the condition, so any nonzero result
			' adds the button.
			If (glUsrLevel And enumUsrLevel.LevelCanViewSalesReport) Then pButtonList.Add(btRptReport)
			If gStartUpType = enumStartUpType.Non Or gStartUpType = enumStartUpType.POS_Barcode Or gStartUpType = enumStartUpType.POS_Rtl_PLU Then
				pButtonList.Add(btRptOrderList)
			End If
			If (glUsrLevel And enumUsrLevel.LevelCanViewTransactionList) Then pButtonList.Add(btRptTrans)

			If gbPrintTableReceipt = True Then
				pButtonList.Add(btPntOrderList)
			End If
        ElseIf _DialogType = enumPopupType.TypeDiscount Then
			' btDiscountButton is listed only when the caller asks for it. The three Enabled flags
			' are set either way, so a listed button without the right user-level bit shows but is
			' disabled.
			If bUseDiscountSelection Then pButtonList.Add(btDiscountButton)
			pButtonList.AddRange(New CButtonLib.CButton() {btPriceOverride, btFinalPrice})

			btDiscountButton.Enabled = ((glUsrLevel And enumUsrLevel.LevelCanDoDiscountSelection) <> 0)
			btPriceOverride.Enabled = ((glUsrLevel And enumUsrLevel.LevelCanDoDiscountOverride) <> 0)
			btFinalPrice.Enabled = ((glUsrLevel And enumUsrLevel.LevelCanDoDiscountOverride) <> 0)
		End If

		Dim sBtnStr As String

		' The setting is a comma-separated list of control Names. For example, "btPax,btCust"
		' removes both buttons. Empty entries such as those from ",," are skipped, and names not
		' in the list change nothing. A removed button stays hidden from the earlier Hide calls.
		sBtnStr = mdRegistry.mdRegGetLocalMachineString("HideCmdBtnMore", "")
		If sBtnStr <> "" Then
			Dim sItem() As String
			sItem = sBtnStr.Split(","c)

			For i As Integer = 0 To sItem.Length - 1
				If sItem(i) <> "" Then
					pButtonList.RemoveAll(Function(btn As CButtonLib.CButton) btn.Name = sItem(i))
				End If
			Next
		End If


		' If the list is empty, the form bounds are left unchanged, but the form is still shown.
		If pButtonList.Count > 0 Then
			For i As Integer = 0 To pButtonList.Count - 1
				pButtonList(i).Show()
				' Each button is placed at y = rc.Height * i inside the popup. With a height of
				' 60, three buttons sit at 0, 60 and 120.
				pButtonList(i).SetBounds(0, rc.Height * i, rc.Width, rc.Height)
			Next

			' The popup's bottom lines up with the top of rc, so the stack sits above the parent
			' button. With rc.Top 695 and three buttons of height 60, the top is 515 and the
			' height is 180.
			SetBounds(rc.Left, rc.Top - rc.Height * pButtonList.Count, rc.Width, rc.Height * pButtonList.Count)
		End If

		' Show with an owner is modeless, so Run returns immediately and the popup stays owned by
		' fParent.
		Show(fParent)
	End Sub


End Class
