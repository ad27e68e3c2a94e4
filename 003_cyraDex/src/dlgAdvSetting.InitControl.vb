' Decides which tabs and controls of the advanced settings form are shown or editable, based on
' _bShowHiddenSetting, the start-up type, the bit flags in _nModuleType, the branch id and the key
' code. When hidden settings are off, it first removes a fixed set of tabs and hides a baseline of
' controls. Later blocks then remove more tabs or show some of those controls again, so the result
' depends on the order of the steps. Branch checks single out the ids 0 and 9999. In every case it
' ends by running six CheckedChanged handlers so their effects apply before the user changes
' anything.
Partial Public Class dlgAdvSetting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads _bShowHiddenSetting, _nStartUpType, _nModuleType and _nBchid, so these must be set
    ''' before the call.
    ''' </summary>
    Private Sub InitControl()
        ' Everything up to the matching End If runs only when hidden settings are off. With the
        ' flag on, this method touches no tab or control visibility and only the handler calls at
        ' the end run.
        If _bShowHiddenSetting = False Then
            ' A removed TabPage leaves TabMain entirely, and nothing in this method adds pages
            ' back, so each removal is final for this call.
            TabMain.TabPages.Remove(tpHidden)
            TabMain.TabPages.Remove(tbPCKtn)
            TabMain.TabPages.Remove(tpWhatsApp)
            TabMain.TabPages.Remove(tbLoyalty)

            ' Baseline hiding. Several of these controls are shown again further down, for example
            ' txtGovTaxDisplay for SST or GST and the queue number pair for four start-up types.
            lbReceiptFormat.Visible = False
            cbReceiptFormat.Visible = False

            Label1.Visible = False
            txtGovTax.Visible = False
            Label31.Visible = False
            txtGovTaxDisplay.Visible = False

            lbHeaderProp.Visible = False
            txtHeaderProp.Visible = False

            lblTblSort.Visible = False
            cbTblSort.Visible = False

            ckBchStoTransShowCost.Visible = False
            ckPurInOutShowCost.Visible = False

            lbQueueNoType.Visible = False
            cbQueueNoType.Visible = False

            ckAllowScanBarcode.Visible = False

            ckMustEnterTblRefNo.Visible = False
            ckMenuStockQtyNotAllowNegativeOnRcp.Visible = False
            ckMenuStockQtyNotAllowNegativeOnOrder.Visible = False

            ckTableShowTotal.Visible = False

            lbImgExpandSize.Visible = False
            txtImgExpandSize.Visible = False

            ckUseTableNfc.Visible = False

            ' These daily amount controls are switched on only for the two listed key codes.
            ' Nothing here hides them, so for any other key code they keep whatever visibility
            ' they already had.
            If clsKeyCode.GetKeyCode = "Wa7jK" OrElse clsKeyCode.GetKeyCode = "K5YqH" Then
                lbDailyAmt.Visible = True
                txtDailyAmt.Visible = True
            End If

            ' Branch ids 0 and 9999 hide the group; any other id, for example 12, shows it.
            If (_nBchid = 0) Or (_nBchid = 9999) Then
                gbxPostchatRcp.Visible = False
            Else
                gbxPostchatRcp.Visible = True
            End If

            ' Start-up types fall into three groups: the three types here, the two touch-screen
            ' types next, and all others. The first group removes tbMenuBtn and keeps tpRtlBtn,
            ' the second does the reverse, and the rest remove tpRtlBtn but keep tbDept and
            ' tpOrderList.
            If _nStartUpType = mdConst.enumStartUpType.POS_RetailBarcode OrElse _nStartUpType = mdConst.enumStartUpType.POS_RetailNoInventory OrElse _nStartUpType = mdConst.enumStartUpType.POS_Eyewear Then
                ckTakeAwayNoTax.Visible = False
                ckMustEnterPax.Visible = False
                ckRetail.Visible = False

                TabMain.TabPages.Remove(tbDept)
                TabMain.TabPages.Remove(tbMenuBtn)
                TabMain.TabPages.Remove(tpOrderList)

                lbNegativeItemAmt.Visible = False
                cbNegativeItemAmt.Visible = False
                ckShowWeightOnReceipt.Visible = False
                ckShowZeroAmtPropOnRcp.Visible = False

                gbxKtnList.Visible = False


                ' Shows again the image size pair that the baseline hid, and only for these three
                ' types.
                lbImgExpandSize.Visible = True
                txtImgExpandSize.Visible = True

            ElseIf _nStartUpType = mdConst.enumStartUpType.POS_RetailTouchScreen OrElse _nStartUpType = mdConst.enumStartUpType.POS_RetailTouchScreenNoInventory Then

                ckTakeAwayNoTax.Visible = False
                ckMustEnterPax.Visible = False

                TabMain.TabPages.Remove(tbDept)
                TabMain.TabPages.Remove(tpRtlBtn)
                TabMain.TabPages.Remove(tpOrderList)

                lbNegativeItemAmt.Visible = False
                cbNegativeItemAmt.Visible = False
                ckShowWeightOnReceipt.Visible = False
                ckShowZeroAmtPropOnRcp.Visible = False

                gbxKtnList.Visible = False

            Else
                TabMain.TabPages.Remove(tpRtlBtn)

                lbTrnDtlDesp2.Visible = False
                cbTrnDtlDesp2.Visible = False
                ckCombineItemAfterCash.Visible = False

                ' Undoes the baseline hiding of both menu stock checks for every start-up type
                ' outside the five listed above.
                ckMenuStockQtyNotAllowNegativeOnRcp.Visible = True
                ckMenuStockQtyNotAllowNegativeOnOrder.Visible = True
            End If

            ' For POS_Rtl_PLU and POS_Barcode this shows again several baseline-hidden controls
            ' and keeps tpTblCtrl; every other type loses that tab.
            If _nStartUpType = mdConst.enumStartUpType.POS_Rtl_PLU OrElse _nStartUpType = mdConst.enumStartUpType.POS_Barcode Then
                ckUIShowCstDlg.Visible = False
                lbHeaderProp.Visible = True
                txtHeaderProp.Visible = True

                lblTblSort.Visible = True
                cbTblSort.Visible = True

                ckMustEnterTblRefNo.Visible = True
                ckUseTableNfc.Visible = True
            Else
                TabMain.TabPages.Remove(tpTblCtrl)
            End If

            ' The empty Then branch means the tab is kept. VB treats a nonzero And result as True,
            ' so the test passes whenever the MultiPricing bit is set.
            If _nModuleType And mdConst.enumModuleType.MultiPricing Then
            Else
                TabMain.TabPages.Remove(tpMultiPricing)
            End If

            If _nStartUpType = mdConst.enumStartUpType.POS_Rtl_PLU OrElse _nStartUpType = mdConst.enumStartUpType.POS_Barcode OrElse _nStartUpType = mdConst.enumStartUpType.POS_Retail OrElse _nStartUpType = mdConst.enumStartUpType.POS_WithProp Then
                lbQueueNoType.Visible = True
                cbQueueNoType.Visible = True
            End If

            If _nStartUpType = mdConst.enumStartUpType.POS_WithProp Then
                ckAllowScanBarcode.Visible = True
            End If

            If _nModuleType And mdConst.enumModuleType.CustomerPoint Then
            Else
                TabMain.TabPages.Remove(tpCstPoint)
            End If

            If _nModuleType And mdConst.enumModuleType.StockDeposit Then
            Else
                TabMain.TabPages.Remove(tpStkDpst)
            End If

            ' The tab stays if either top-up bit is set. For example, TopUpCard alone keeps it,
            ' and the next check then hides the payment method pair for that case.
            If (_nModuleType And mdConst.enumModuleType.TopUpSms) = 0 AndAlso (_nModuleType And mdConst.enumModuleType.TopUpCard) = 0 Then
                TabMain.TabPages.Remove(tpDpstTopup)
            End If

            If _nModuleType And mdConst.enumModuleType.TopUpCard Then
                Label73.Visible = False
                cbTopupPymMth.Visible = False
            End If

            If _nModuleType And mdConst.enumModuleType.Coupon Then
            Else
                TabMain.TabPages.Remove(tpCoupon)
            End If

            If _nModuleType And mdConst.enumModuleType.eInvoiceSubmission Then
            Else
                TabMain.TabPages.Remove(tpEInvoice)
            End If

            ' For this one key code a long list of tabs and controls is dropped. tpTimeAtt stays
            ' here, while the Else branch removes it for every start-up type except POS_Eyewear.
            If clsKeyCode.GetKeyCode = "pKhG54" Then
                TabMain.TabPages.Remove(tpWeighingScale)
                TabMain.TabPages.Remove(tpWhatsApp)
                TabMain.TabPages.Remove(tbPrinter)
                TabMain.TabPages.Remove(tbDrawer)
                TabMain.TabPages.Remove(tbEmail)
                TabMain.TabPages.Remove(tbLoyalty)
                TabMain.TabPages.Remove(tbPCKtn)
                TabMain.TabPages.Remove(tbReport)
                TabMain.TabPages.Remove(tbMenuBtn)
                TabMain.TabPages.Remove(tpMultiPricing)
                TabMain.TabPages.Remove(tpRtlBtn)
                TabMain.TabPages.Remove(tpCoupon)
                TabMain.TabPages.Remove(tpDefaultSetting)

                ckBchStoTransShowCost.Visible = False
                ckAllowRepayment.Visible = False
                ckMustOpenCash.Visible = False
                ckUIShowCstDlg.Visible = False
                lbPriceSelection.Visible = False
                cbPriceSel.Visible = False
                lbNegaTtlAmt.Visible = False
                cbNegativeTtlAmt.Visible = False

                ckPurInOutShowCost.Visible = False
                ckFindShowComm.Visible = False

                ckOpenDrawerNeedPermission.Visible = False

                lbCurrencySymbol.Visible = False
                txtCurrencySymbol.Visible = False

                lbAutoLogout.Visible = False
                lbAutoLogoutMsg.Visible = False
                txtAutoLogout.Visible = False

                lbNegativeItemAmt.Visible = False
                cbNegativeItemAmt.Visible = False
                ckShowWeightOnReceipt.Visible = False
                ckCalCostStockAdj.Visible = False
                ckCombineItemAfterCash.Visible = False

                lbRcpRefundType.Visible = False
                cbRcpRefundType.Visible = False

                ckShowZeroAmtPropOnRcp.Visible = False
            Else
                If _nStartUpType <> mdConst.enumStartUpType.POS_Eyewear Then
                    TabMain.TabPages.Remove(tpTimeAtt)
                End If
                TabMain.TabPages.Remove(tbPCKtn)
                TabMain.TabPages.Remove(tpWhatsApp)

                ' Branch id 0 changes nothing here. Id 9999 hides only ckAllowRepayment, and any
                ' other id also removes the multi-pricing tab and hides the time attendance
                ' prompt.
                If _nBchid <> 0 Then
                    If _nBchid <> 9999 Then
                        TabMain.TabPages.Remove(tpMultiPricing)
                        ckAllowRepayment.Visible = False
                        ckTimeAttPromptInputBox.Visible = False
                    Else
                        ckAllowRepayment.Visible = False
                    End If
                End If

            End If
            ' Only the display pair is shown again; Label1 and txtGovTax stay hidden from the
            ' baseline. The SST bit and gbUseGST have the same result.
            If _nModuleType And mdConst.enumModuleType.SST Then
                Label31.Visible = True
                txtGovTaxDisplay.Visible = True
            ElseIf gbUseGST Then
                Label31.Visible = True
                txtGovTaxDisplay.Visible = True
            End If

            ' For ids other than 0 and 9999, these controls stay visible but are disabled, so
            ' their contents can be seen but not edited. GroupBox3 is the one exception and is
            ' hidden instead.
            If _nBchid <> 0 Then
                If _nBchid <> 9999 Then
                    txtPriceGroup1.Enabled = False
                    txtPriceGroup2.Enabled = False
                    txtPriceGroup3.Enabled = False
                    txtPriceGroup4.Enabled = False
                    txtPriceGroup5.Enabled = False
                    btAdd.Enabled = False
                    btDel.Enabled = False
                    cbCustPointType.Enabled = False
                    txtCstRedeemRate.Enabled = False
                    txtMinRedeemPoint.Enabled = False
                    ckRedeemGivenPoint.Enabled = False
                    txtPointEarnWording.Enabled = False
                    txtPointRedeemWording.Enabled = False
                    txtPointBalanceWording.Enabled = False
                    GroupBox3.Visible = False
                    lbxRptSelChr.Enabled = False
                    lbxRptSelEod.Enabled = False
                    cbCpnCreateMethod.Enabled = False
                    txtDefaultPointPrice.Enabled = False
                    cbDefaultPointPriceType.Enabled = False
                    txtDefaultCommValue.Enabled = False
                    cbDefaultCommType.Enabled = False
                    cbDefaultUsrLvlTemp.Enabled = False
                End If
            End If

            ' Three-way split on branch id: 0 hides all eight controls, 9999 hides the Bch pairs
            ' and keeps the HQ pairs, and any other id keeps the Bch pairs and hides the HQ pairs.
            If _nBchid = 0 Then
                lbStoIssBch.Visible = False
                lbStoIssHQ.Visible = False
                lbStoRcvBch.Visible = False
                lbStoRcvHQ.Visible = False
                txtStoIssBch.Visible = False
                txtStoIssHQ.Visible = False
                txtStoRcvBch.Visible = False
                txtStoRcvHQ.Visible = False
            ElseIf _nBchid = 9999 Then
                lbStoIssBch.Visible = False
                lbStoRcvBch.Visible = False
                txtStoIssBch.Visible = False
                txtStoRcvBch.Visible = False
            Else
                lbStoIssHQ.Visible = False
                lbStoRcvHQ.Visible = False
                txtStoIssHQ.Visible = False
                txtStoRcvHQ.Visible = False
            End If

            ' Visible receives the integer result of the And. Any nonzero masked value converts to
            ' True and zero to False, so each pair follows its module bit. Unlike the earlier
            ' blocks, these lines set visibility both ways.
            lbInvoice.Visible = _nModuleType And mdConst.enumModuleType.Invoicing
            txtInvoice.Visible = _nModuleType And mdConst.enumModuleType.Invoicing
            lbCreditNote.Visible = _nModuleType And mdConst.enumModuleType.Invoicing
            txtCreditNote.Visible = _nModuleType And mdConst.enumModuleType.Invoicing
            lbKnockOff.Visible = _nModuleType And mdConst.enumModuleType.Invoicing
            txtKnockOff.Visible = _nModuleType And mdConst.enumModuleType.Invoicing
            lbKnockOffRefund.Visible = _nModuleType And mdConst.enumModuleType.Invoicing
            txtKnockOffRefund.Visible = _nModuleType And mdConst.enumModuleType.Invoicing
            ' The top-up lines test each bit with an explicit <> 0 and combine them with OrElse.
            ' For example, with only TopUpSms set, all four controls become visible.
            lbTopUp.Visible = (_nModuleType And mdConst.enumModuleType.TopUpSms) <> 0 OrElse (_nModuleType And mdConst.enumModuleType.TopUpCard) <> 0
            txtTopUp.Visible = (_nModuleType And mdConst.enumModuleType.TopUpSms) <> 0 OrElse (_nModuleType And mdConst.enumModuleType.TopUpCard) <> 0
            lbTopUpRefund.Visible = (_nModuleType And mdConst.enumModuleType.TopUpSms) <> 0 OrElse (_nModuleType And mdConst.enumModuleType.TopUpCard) <> 0
            txtTopUpRefund.Visible = (_nModuleType And mdConst.enumModuleType.TopUpSms) <> 0 OrElse (_nModuleType And mdConst.enumModuleType.TopUpCard) <> 0
            lbCoupon.Visible = _nModuleType And mdConst.enumModuleType.Coupon
            txtCoupon.Visible = _nModuleType And mdConst.enumModuleType.Coupon
            lbCouponRefund.Visible = _nModuleType And mdConst.enumModuleType.Coupon
            txtCouponRefund.Visible = _nModuleType And mdConst.enumModuleType.Coupon
            lbStoAssembly.Visible = _nModuleType And mdConst.enumModuleType.StockAssembly
            txtStoAssembly.Visible = _nModuleType And mdConst.enumModuleType.StockAssembly
            lbStoDeposit.Visible = _nModuleType And mdConst.enumModuleType.StockDeposit
            txtStoDeposit.Visible = _nModuleType And mdConst.enumModuleType.StockDeposit

            ' When the package check returns False, the control is disabled rather than hidden.
            If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.FnbWaiterOrCashierCommission, False) = False Then
                cbMustEnterSalePerson.Enabled = False
            End If

            If clsPkgCtrl.ChkPkg(Me, mdConst.enumSubPkg.FnbOpenAndCloseCashAndEOD, False) = False Then
                ckMustOpenCash.Enabled = False
            End If

        End If '_bShowHiddenSetting = False

        ' Runs after every tab and visibility change, whatever _bShowHiddenSetting is. Because
        ' Nothing is passed for both sender and e, each of these handlers must not use either
        ' argument.
        ckLoyaltyActive_CheckedChanged(Nothing, Nothing)
        ckPrintTableReceipt_CheckedChanged(Nothing, Nothing)
        ckMultiCashier_CheckedChanged(Nothing, Nothing)
        ckMobileCannotSend_CheckedChanged(Nothing, Nothing)
        ckUseTableNfc_CheckedChanged(Nothing, Nothing)
        ckMustEnterTblRefNo_CheckedChanged(Nothing, Nothing)
    End Sub
End Class
