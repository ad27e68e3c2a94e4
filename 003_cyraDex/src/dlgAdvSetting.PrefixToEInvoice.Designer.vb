Partial Class dlgAdvSetting
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()

        Me.tpDocPrefix.Controls.Add(Me.txtDepositRefund)
        Me.tpDocPrefix.Controls.Add(Me.txtDeposit)
        Me.tpDocPrefix.Controls.Add(Me.txtPurchaseInOutReturn)
        Me.tpDocPrefix.Controls.Add(Me.txtPurchaseInOutReceive)
        Me.tpDocPrefix.Controls.Add(Me.txtCashSalesRefund)
        Me.tpDocPrefix.Controls.Add(Me.txtCashSales)
        Me.tpDocPrefix.Controls.Add(Me.lbCreditNote)
        Me.tpDocPrefix.Controls.Add(Me.lbInvoice)
        Me.tpDocPrefix.Controls.Add(Me.lbStoAdj)
        Me.tpDocPrefix.Controls.Add(Me.lbStoRcvBch)
        Me.tpDocPrefix.Controls.Add(Me.lbStoIssBch)
        Me.tpDocPrefix.Controls.Add(Me.lbStoRcvHQ)
        Me.tpDocPrefix.Controls.Add(Me.lbStoIssHQ)
        Me.tpDocPrefix.Controls.Add(Me.lbDepositRefund)
        Me.tpDocPrefix.Controls.Add(Me.lbDeposit)
        Me.tpDocPrefix.Controls.Add(Me.lbPurchaseInOutReturn)
        Me.tpDocPrefix.Controls.Add(Me.lbPurchaseInOutReceive)
        Me.tpDocPrefix.Controls.Add(Me.lbCashSalesRefund)
        Me.tpDocPrefix.Controls.Add(Me.lbCashSales)
        Me.tpDocPrefix.Location = New System.Drawing.Point(4, 73)
        Me.tpDocPrefix.Name = "tpDocPrefix"
        Me.tpDocPrefix.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDocPrefix.Size = New System.Drawing.Size(772, 506)
        Me.tpDocPrefix.TabIndex = 29
        Me.tpDocPrefix.Text = "Document Prefix"
        Me.tpDocPrefix.UseVisualStyleBackColor = True
        '
        'txtSprDebtorCode
        '
        Me.txtSprDebtorCode.Location = New System.Drawing.Point(437, 309)
        Me.txtSprDebtorCode.MaxLength = 7
        Me.txtSprDebtorCode.Name = "txtSprDebtorCode"
        Me.txtSprDebtorCode.Size = New System.Drawing.Size(79, 20)
        Me.txtSprDebtorCode.TabIndex = 101
        '
        'lbSprDebtorCode
        '
        Me.lbSprDebtorCode.AutoSize = True
        Me.lbSprDebtorCode.Location = New System.Drawing.Point(254, 312)
        Me.lbSprDebtorCode.Name = "lbSprDebtorCode"
        Me.lbSprDebtorCode.Size = New System.Drawing.Size(108, 13)
        Me.lbSprDebtorCode.TabIndex = 100
        Me.lbSprDebtorCode.Text = "Supplier Debtor Code"
        '
        'txtCstDebtorCode
        '
        Me.txtCstDebtorCode.Location = New System.Drawing.Point(437, 283)
        Me.txtCstDebtorCode.MaxLength = 7
        Me.txtCstDebtorCode.Name = "txtCstDebtorCode"
        Me.txtCstDebtorCode.Size = New System.Drawing.Size(79, 20)
        Me.txtCstDebtorCode.TabIndex = 99
        '
        'lbCstDebtorCode
        '
        Me.lbCstDebtorCode.AutoSize = True
        Me.lbCstDebtorCode.Location = New System.Drawing.Point(254, 286)
        Me.lbCstDebtorCode.Name = "lbCstDebtorCode"
        Me.lbCstDebtorCode.Size = New System.Drawing.Size(114, 13)
        Me.lbCstDebtorCode.TabIndex = 98
        Me.lbCstDebtorCode.Text = "Customer Debtor Code"
        '
        'lbKnockOffRefund
        '
        Me.lbKnockOffRefund.AutoSize = True
        Me.lbKnockOffRefund.Location = New System.Drawing.Point(30, 212)
        Me.lbKnockOffRefund.Name = "lbKnockOffRefund"
        Me.lbKnockOffRefund.Size = New System.Drawing.Size(93, 13)
        Me.lbKnockOffRefund.TabIndex = 96
        Me.lbKnockOffRefund.Text = "Knock Off Refund"
        '
        'txtKnockOffRefund
        '
        Me.txtKnockOffRefund.Location = New System.Drawing.Point(134, 209)
        Me.txtKnockOffRefund.MaxLength = 7
        Me.txtKnockOffRefund.Name = "txtKnockOffRefund"
        Me.txtKnockOffRefund.Size = New System.Drawing.Size(79, 20)
        Me.txtKnockOffRefund.TabIndex = 97
        '
        'txtStoDeposit
        '
        Me.txtStoDeposit.Location = New System.Drawing.Point(437, 235)
        Me.txtStoDeposit.MaxLength = 7
        Me.txtStoDeposit.Name = "txtStoDeposit"
        Me.txtStoDeposit.Size = New System.Drawing.Size(79, 20)
        Me.txtStoDeposit.TabIndex = 95
        '
        'lbStoDeposit
        '
        Me.lbStoDeposit.AutoSize = True
        Me.lbStoDeposit.Location = New System.Drawing.Point(254, 238)
        Me.lbStoDeposit.Name = "lbStoDeposit"
        Me.lbStoDeposit.Size = New System.Drawing.Size(74, 13)
        Me.lbStoDeposit.TabIndex = 94
        Me.lbStoDeposit.Text = "Stock Deposit"
        '
        'txtCouponRefund
        '
        Me.txtCouponRefund.Location = New System.Drawing.Point(134, 313)
        Me.txtCouponRefund.MaxLength = 7
        Me.txtCouponRefund.Name = "txtCouponRefund"
        Me.txtCouponRefund.Size = New System.Drawing.Size(79, 20)
        Me.txtCouponRefund.TabIndex = 93
        '
        'txtCoupon
        '
        Me.txtCoupon.Location = New System.Drawing.Point(134, 287)
        Me.txtCoupon.MaxLength = 7
        Me.txtCoupon.Name = "txtCoupon"
        Me.txtCoupon.Size = New System.Drawing.Size(79, 20)
        Me.txtCoupon.TabIndex = 91
        '
        'txtTopUpRefund
        '
        Me.txtTopUpRefund.Location = New System.Drawing.Point(134, 261)
        Me.txtTopUpRefund.MaxLength = 7
        Me.txtTopUpRefund.Name = "txtTopUpRefund"
        Me.txtTopUpRefund.Size = New System.Drawing.Size(79, 20)
        Me.txtTopUpRefund.TabIndex = 89
        '
        'txtTopUp
        '
        Me.txtTopUp.Location = New System.Drawing.Point(134, 235)
        Me.txtTopUp.MaxLength = 7
        Me.txtTopUp.Name = "txtTopUp"
        Me.txtTopUp.Size = New System.Drawing.Size(79, 20)
        Me.txtTopUp.TabIndex = 87
        '
        'lbCouponRefund
        '
        Me.lbCouponRefund.AutoSize = True
        Me.lbCouponRefund.Location = New System.Drawing.Point(30, 316)
        Me.lbCouponRefund.Name = "lbCouponRefund"
        Me.lbCouponRefund.Size = New System.Drawing.Size(82, 13)
        Me.lbCouponRefund.TabIndex = 92
        Me.lbCouponRefund.Text = "Coupon Refund"
        '
        'lbCoupon
        '
        Me.lbCoupon.AutoSize = True
        Me.lbCoupon.Location = New System.Drawing.Point(30, 290)
        Me.lbCoupon.Name = "lbCoupon"
        Me.lbCoupon.Size = New System.Drawing.Size(44, 13)
        Me.lbCoupon.TabIndex = 90
        Me.lbCoupon.Text = "Coupon"
        '
        'lbTopUpRefund
        '
        Me.lbTopUpRefund.AutoSize = True
        Me.lbTopUpRefund.Location = New System.Drawing.Point(30, 264)
        Me.lbTopUpRefund.Name = "lbTopUpRefund"
        Me.lbTopUpRefund.Size = New System.Drawing.Size(81, 13)
        Me.lbTopUpRefund.TabIndex = 88
        Me.lbTopUpRefund.Text = "Top Up Refund"
        '
        'lbTopUp
        '
        Me.lbTopUp.AutoSize = True
        Me.lbTopUp.Location = New System.Drawing.Point(30, 238)
        Me.lbTopUp.Name = "lbTopUp"
        Me.lbTopUp.Size = New System.Drawing.Size(43, 13)
        Me.lbTopUp.TabIndex = 86
        Me.lbTopUp.Text = "Top Up"
        '
        'txtStoAssembly
        '
        Me.txtStoAssembly.Location = New System.Drawing.Point(437, 209)
        Me.txtStoAssembly.MaxLength = 7
        Me.txtStoAssembly.Name = "txtStoAssembly"
        Me.txtStoAssembly.Size = New System.Drawing.Size(79, 20)
        Me.txtStoAssembly.TabIndex = 85
        '
        'lbStoAssembly
        '
        Me.lbStoAssembly.AutoSize = True
        Me.lbStoAssembly.Location = New System.Drawing.Point(254, 212)
        Me.lbStoAssembly.Name = "lbStoAssembly"
        Me.lbStoAssembly.Size = New System.Drawing.Size(82, 13)
        Me.lbStoAssembly.TabIndex = 84
        Me.lbStoAssembly.Text = "Stock Assembly"
        '
        'lbKnockOff
        '
        Me.lbKnockOff.AutoSize = True
        Me.lbKnockOff.Location = New System.Drawing.Point(30, 186)
        Me.lbKnockOff.Name = "lbKnockOff"
        Me.lbKnockOff.Size = New System.Drawing.Size(55, 13)
        Me.lbKnockOff.TabIndex = 72
        Me.lbKnockOff.Text = "Knock Off"
        '
        'txtKnockOff
        '
        Me.txtKnockOff.Location = New System.Drawing.Point(134, 183)
        Me.txtKnockOff.MaxLength = 7
        Me.txtKnockOff.Name = "txtKnockOff"
        Me.txtKnockOff.Size = New System.Drawing.Size(79, 20)
        Me.txtKnockOff.TabIndex = 73
        '
        'txtCreditNote
        '
        Me.txtCreditNote.Location = New System.Drawing.Point(134, 157)
        Me.txtCreditNote.MaxLength = 7
        Me.txtCreditNote.Name = "txtCreditNote"
        Me.txtCreditNote.Size = New System.Drawing.Size(79, 20)
        Me.txtCreditNote.TabIndex = 71
        '
        'txtInvoice
        '
        Me.txtInvoice.Location = New System.Drawing.Point(134, 131)
        Me.txtInvoice.MaxLength = 7
        Me.txtInvoice.Name = "txtInvoice"
        Me.txtInvoice.Size = New System.Drawing.Size(79, 20)
        Me.txtInvoice.TabIndex = 69
        '
        'txtStoAdj
        '
        Me.txtStoAdj.Location = New System.Drawing.Point(437, 27)
        Me.txtStoAdj.MaxLength = 7
        Me.txtStoAdj.Name = "txtStoAdj"
        Me.txtStoAdj.Size = New System.Drawing.Size(79, 20)
        Me.txtStoAdj.TabIndex = 75
        '
        'txtStoRcvBch
        '
        Me.txtStoRcvBch.Location = New System.Drawing.Point(437, 183)
        Me.txtStoRcvBch.MaxLength = 7
        Me.txtStoRcvBch.Name = "txtStoRcvBch"
        Me.txtStoRcvBch.Size = New System.Drawing.Size(79, 20)
        Me.txtStoRcvBch.TabIndex = 83
        '
        'txtStoIssBch
        '
        Me.txtStoIssBch.Location = New System.Drawing.Point(437, 157)
        Me.txtStoIssBch.MaxLength = 7
        Me.txtStoIssBch.Name = "txtStoIssBch"
        Me.txtStoIssBch.Size = New System.Drawing.Size(79, 20)
        Me.txtStoIssBch.TabIndex = 81
        '
        'txtStoRcvHQ
        '
        Me.txtStoRcvHQ.Location = New System.Drawing.Point(437, 131)
        Me.txtStoRcvHQ.MaxLength = 7
        Me.txtStoRcvHQ.Name = "txtStoRcvHQ"
        Me.txtStoRcvHQ.Size = New System.Drawing.Size(79, 20)
        Me.txtStoRcvHQ.TabIndex = 79
        '
        'txtStoIssHQ
        '
        Me.txtStoIssHQ.Location = New System.Drawing.Point(437, 105)
        Me.txtStoIssHQ.MaxLength = 7
        Me.txtStoIssHQ.Name = "txtStoIssHQ"
        Me.txtStoIssHQ.Size = New System.Drawing.Size(79, 20)
        Me.txtStoIssHQ.TabIndex = 77
        '
        'txtDepositRefund
        '
        Me.txtDepositRefund.Location = New System.Drawing.Point(134, 105)
        Me.txtDepositRefund.MaxLength = 7
        Me.txtDepositRefund.Name = "txtDepositRefund"
        Me.txtDepositRefund.Size = New System.Drawing.Size(79, 20)
        Me.txtDepositRefund.TabIndex = 67
        '
        'txtDeposit
        '
        Me.txtDeposit.Location = New System.Drawing.Point(134, 79)
        Me.txtDeposit.MaxLength = 7
        Me.txtDeposit.Name = "txtDeposit"
        Me.txtDeposit.Size = New System.Drawing.Size(79, 20)
        Me.txtDeposit.TabIndex = 65
        '
        'txtPurchaseInOutReturn
        '
        Me.txtPurchaseInOutReturn.Location = New System.Drawing.Point(437, 79)
        Me.txtPurchaseInOutReturn.MaxLength = 7
        Me.txtPurchaseInOutReturn.Name = "txtPurchaseInOutReturn"
        Me.txtPurchaseInOutReturn.Size = New System.Drawing.Size(79, 20)
        Me.txtPurchaseInOutReturn.TabIndex = 63
        '
        'txtPurchaseInOutReceive
        '
        Me.txtPurchaseInOutReceive.Location = New System.Drawing.Point(437, 53)
        Me.txtPurchaseInOutReceive.MaxLength = 7
        Me.txtPurchaseInOutReceive.Name = "txtPurchaseInOutReceive"
        Me.txtPurchaseInOutReceive.Size = New System.Drawing.Size(79, 20)
        Me.txtPurchaseInOutReceive.TabIndex = 61
        '
        'txtCashSalesRefund
        '
        Me.txtCashSalesRefund.Location = New System.Drawing.Point(134, 53)
        Me.txtCashSalesRefund.MaxLength = 7
        Me.txtCashSalesRefund.Name = "txtCashSalesRefund"
        Me.txtCashSalesRefund.Size = New System.Drawing.Size(79, 20)
        Me.txtCashSalesRefund.TabIndex = 59
        '
        'txtCashSales
        '
        Me.txtCashSales.Location = New System.Drawing.Point(134, 27)
        Me.txtCashSales.MaxLength = 7
        Me.txtCashSales.Name = "txtCashSales"
        Me.txtCashSales.Size = New System.Drawing.Size(79, 20)
        Me.txtCashSales.TabIndex = 57
        '
        'lbCreditNote
        '
        Me.lbCreditNote.AutoSize = True
        Me.lbCreditNote.Location = New System.Drawing.Point(30, 160)
        Me.lbCreditNote.Name = "lbCreditNote"
        Me.lbCreditNote.Size = New System.Drawing.Size(60, 13)
        Me.lbCreditNote.TabIndex = 70
        Me.lbCreditNote.Text = "Credit Note"
        '
        'lbInvoice
        '
        Me.lbInvoice.AutoSize = True
        Me.lbInvoice.Location = New System.Drawing.Point(30, 134)
        Me.lbInvoice.Name = "lbInvoice"
        Me.lbInvoice.Size = New System.Drawing.Size(42, 13)
        Me.lbInvoice.TabIndex = 68
        Me.lbInvoice.Text = "Invoice"
        '
        'lbStoAdj
        '
        Me.lbStoAdj.AutoSize = True
        Me.lbStoAdj.Location = New System.Drawing.Point(254, 30)
        Me.lbStoAdj.Name = "lbStoAdj"
        Me.lbStoAdj.Size = New System.Drawing.Size(90, 13)
        Me.lbStoAdj.TabIndex = 74
        Me.lbStoAdj.Text = "Stock Adjustment"
        '
        'lbStoRcvBch
        '
        Me.lbStoRcvBch.AutoSize = True
        Me.lbStoRcvBch.Location = New System.Drawing.Point(254, 186)
        Me.lbStoRcvBch.Name = "lbStoRcvBch"
        Me.lbStoRcvBch.Size = New System.Drawing.Size(174, 13)
        Me.lbStoRcvBch.TabIndex = 82
        Me.lbStoRcvBch.Text = "Branches Transfer-Receive-Branch"
        '
        'lbStoIssBch
        '
        Me.lbStoIssBch.AutoSize = True
        Me.lbStoIssBch.Location = New System.Drawing.Point(254, 160)
        Me.lbStoIssBch.Name = "lbStoIssBch"
        Me.lbStoIssBch.Size = New System.Drawing.Size(159, 13)
        Me.lbStoIssBch.TabIndex = 80
        Me.lbStoIssBch.Text = "Branches Transfer-Issue-Branch"
        '
        'lbStoRcvHQ
        '
        Me.lbStoRcvHQ.AutoSize = True
        Me.lbStoRcvHQ.Location = New System.Drawing.Point(254, 134)
        Me.lbStoRcvHQ.Name = "lbStoRcvHQ"
        Me.lbStoRcvHQ.Size = New System.Drawing.Size(156, 13)
        Me.lbStoRcvHQ.TabIndex = 78
        Me.lbStoRcvHQ.Text = "Branches Transfer-Receive-HQ"
        '
        'lbStoIssHQ
        '
        Me.lbStoIssHQ.AutoSize = True
        Me.lbStoIssHQ.Location = New System.Drawing.Point(254, 108)
        Me.lbStoIssHQ.Name = "lbStoIssHQ"
        Me.lbStoIssHQ.Size = New System.Drawing.Size(141, 13)
        Me.lbStoIssHQ.TabIndex = 76
        Me.lbStoIssHQ.Text = "Branches Transfer-Issue-HQ"
        '
        'lbDepositRefund
        '
        Me.lbDepositRefund.AutoSize = True
        Me.lbDepositRefund.Location = New System.Drawing.Point(30, 108)
        Me.lbDepositRefund.Name = "lbDepositRefund"
        Me.lbDepositRefund.Size = New System.Drawing.Size(81, 13)
        Me.lbDepositRefund.TabIndex = 66
        Me.lbDepositRefund.Text = "Deposit Refund"
        '
        'lbDeposit
        '
        Me.lbDeposit.AutoSize = True
        Me.lbDeposit.Location = New System.Drawing.Point(30, 82)
        Me.lbDeposit.Name = "lbDeposit"
        Me.lbDeposit.Size = New System.Drawing.Size(43, 13)
        Me.lbDeposit.TabIndex = 64
        Me.lbDeposit.Text = "Deposit"
        '
        'lbPurchaseInOutReturn
        '
        Me.lbPurchaseInOutReturn.AutoSize = True
        Me.lbPurchaseInOutReturn.Location = New System.Drawing.Point(254, 82)
        Me.lbPurchaseInOutReturn.Name = "lbPurchaseInOutReturn"
        Me.lbPurchaseInOutReturn.Size = New System.Drawing.Size(119, 13)
        Me.lbPurchaseInOutReturn.TabIndex = 62
        Me.lbPurchaseInOutReturn.Text = "Purchase In Out Return"
        '
        'lbPurchaseInOutReceive
        '
        Me.lbPurchaseInOutReceive.AutoSize = True
        Me.lbPurchaseInOutReceive.Location = New System.Drawing.Point(254, 56)
        Me.lbPurchaseInOutReceive.Name = "lbPurchaseInOutReceive"
        Me.lbPurchaseInOutReceive.Size = New System.Drawing.Size(127, 13)
        Me.lbPurchaseInOutReceive.TabIndex = 60
        Me.lbPurchaseInOutReceive.Text = "Purchase In Out Receive"
        '
        'lbCashSalesRefund
        '
        Me.lbCashSalesRefund.AutoSize = True
        Me.lbCashSalesRefund.Location = New System.Drawing.Point(30, 56)
        Me.lbCashSalesRefund.Name = "lbCashSalesRefund"
        Me.lbCashSalesRefund.Size = New System.Drawing.Size(98, 13)
        Me.lbCashSalesRefund.TabIndex = 58
        Me.lbCashSalesRefund.Text = "Cash Sales Refund"
        '
        'lbCashSales
        '
        Me.lbCashSales.AutoSize = True
        Me.lbCashSales.Location = New System.Drawing.Point(30, 30)
        Me.lbCashSales.Name = "lbCashSales"
        Me.lbCashSales.Size = New System.Drawing.Size(60, 13)
        Me.lbCashSales.TabIndex = 56
        Me.lbCashSales.Text = "Cash Sales"
        '
        'tpTimeAtt
        '
        Me.tpTimeAtt.Controls.Add(Me.Label48)
        Me.tpTimeAtt.Controls.Add(Me.Label47)
        Me.tpTimeAtt.Controls.Add(Me.dpTimeOut)
        Me.tpTimeAtt.Controls.Add(Me.dpTimeIn)
        Me.tpTimeAtt.Location = New System.Drawing.Point(4, 73)
        Me.tpTimeAtt.Name = "tpTimeAtt"
        Me.tpTimeAtt.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTimeAtt.Size = New System.Drawing.Size(772, 506)
        Me.tpTimeAtt.TabIndex = 14
        Me.tpTimeAtt.Text = "Time Attendance"
        Me.tpTimeAtt.UseVisualStyleBackColor = True
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(40, 72)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(50, 13)
        Me.Label48.TabIndex = 2
        Me.Label48.Text = "Time Out"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(40, 37)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(45, 13)
        Me.Label47.TabIndex = 0
        Me.Label47.Text = "Time In "
        '
        'dpTimeOut
        '
        Me.dpTimeOut.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dpTimeOut.Location = New System.Drawing.Point(105, 69)
        Me.dpTimeOut.Name = "dpTimeOut"
        Me.dpTimeOut.ShowUpDown = True
        Me.dpTimeOut.Size = New System.Drawing.Size(110, 20)
        Me.dpTimeOut.TabIndex = 3
        '
        'dpTimeIn
        '
        Me.dpTimeIn.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dpTimeIn.Location = New System.Drawing.Point(105, 34)
        Me.dpTimeIn.Name = "dpTimeIn"
        Me.dpTimeIn.ShowUpDown = True
        Me.dpTimeIn.Size = New System.Drawing.Size(110, 20)
        Me.dpTimeIn.TabIndex = 1
        '
        'tpMultiPricing
        '
        Me.tpMultiPricing.Controls.Add(Me.lbPriceGroup5)
        Me.tpMultiPricing.Controls.Add(Me.lbPriceGroup4)
        Me.tpMultiPricing.Controls.Add(Me.lbPriceGroup3)
        Me.tpMultiPricing.Controls.Add(Me.lbPriceGroup2)
        Me.tpMultiPricing.Controls.Add(Me.lbPriceGroup1)
        Me.tpMultiPricing.Controls.Add(Me.txtPriceGroup5)
        Me.tpMultiPricing.Controls.Add(Me.txtPriceGroup4)
        Me.tpMultiPricing.Controls.Add(Me.txtPriceGroup3)
        Me.tpMultiPricing.Controls.Add(Me.txtPriceGroup2)
        Me.tpMultiPricing.Controls.Add(Me.txtPriceGroup1)
        Me.tpMultiPricing.Location = New System.Drawing.Point(4, 73)
        Me.tpMultiPricing.Name = "tpMultiPricing"
        Me.tpMultiPricing.Padding = New System.Windows.Forms.Padding(3)
        Me.tpMultiPricing.Size = New System.Drawing.Size(772, 506)
        Me.tpMultiPricing.TabIndex = 16
        Me.tpMultiPricing.Text = "Multi Pricing"
        Me.tpMultiPricing.UseVisualStyleBackColor = True
        '
        'lbPriceGroup5
        '
        Me.lbPriceGroup5.Location = New System.Drawing.Point(21, 133)
        Me.lbPriceGroup5.Name = "lbPriceGroup5"
        Me.lbPriceGroup5.Size = New System.Drawing.Size(126, 13)
        Me.lbPriceGroup5.TabIndex = 8
        Me.lbPriceGroup5.Text = "Price Group Name 4"
        Me.lbPriceGroup5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbPriceGroup4
        '
        Me.lbPriceGroup4.Location = New System.Drawing.Point(21, 107)
        Me.lbPriceGroup4.Name = "lbPriceGroup4"
        Me.lbPriceGroup4.Size = New System.Drawing.Size(126, 13)
        Me.lbPriceGroup4.TabIndex = 6
        Me.lbPriceGroup4.Text = "Price Group Name 3"
        Me.lbPriceGroup4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbPriceGroup3
        '
        Me.lbPriceGroup3.Location = New System.Drawing.Point(21, 81)
        Me.lbPriceGroup3.Name = "lbPriceGroup3"
        Me.lbPriceGroup3.Size = New System.Drawing.Size(126, 13)
        Me.lbPriceGroup3.TabIndex = 4
        Me.lbPriceGroup3.Text = "Price Group Name 2"
        Me.lbPriceGroup3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbPriceGroup2
        '
        Me.lbPriceGroup2.Location = New System.Drawing.Point(21, 55)
        Me.lbPriceGroup2.Name = "lbPriceGroup2"
        Me.lbPriceGroup2.Size = New System.Drawing.Size(126, 13)
        Me.lbPriceGroup2.TabIndex = 2
        Me.lbPriceGroup2.Text = "Price Group Name 1"
        Me.lbPriceGroup2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbPriceGroup1
        '
        Me.lbPriceGroup1.Location = New System.Drawing.Point(12, 29)
        Me.lbPriceGroup1.Name = "lbPriceGroup1"
        Me.lbPriceGroup1.Size = New System.Drawing.Size(126, 13)
        Me.lbPriceGroup1.TabIndex = 0
        Me.lbPriceGroup1.Text = "Price Group Name"
        Me.lbPriceGroup1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPriceGroup5
        '
        Me.txtPriceGroup5.Location = New System.Drawing.Point(153, 130)
        Me.txtPriceGroup5.Name = "txtPriceGroup5"
        Me.txtPriceGroup5.Size = New System.Drawing.Size(110, 20)
        Me.txtPriceGroup5.TabIndex = 9
        '
        'txtPriceGroup4
        '
        Me.txtPriceGroup4.Location = New System.Drawing.Point(153, 104)
        Me.txtPriceGroup4.Name = "txtPriceGroup4"
        Me.txtPriceGroup4.Size = New System.Drawing.Size(110, 20)
        Me.txtPriceGroup4.TabIndex = 7
        '
        'txtPriceGroup3
        '
        Me.txtPriceGroup3.Location = New System.Drawing.Point(153, 78)
        Me.txtPriceGroup3.Name = "txtPriceGroup3"
        Me.txtPriceGroup3.Size = New System.Drawing.Size(110, 20)
        Me.txtPriceGroup3.TabIndex = 5
        '
        'txtPriceGroup2
        '
        Me.txtPriceGroup2.Location = New System.Drawing.Point(153, 52)
        Me.txtPriceGroup2.Name = "txtPriceGroup2"
        Me.txtPriceGroup2.Size = New System.Drawing.Size(110, 20)
        Me.txtPriceGroup2.TabIndex = 3
        '
        'txtPriceGroup1
        '
        Me.txtPriceGroup1.Location = New System.Drawing.Point(153, 26)
        Me.txtPriceGroup1.Name = "txtPriceGroup1"
        Me.txtPriceGroup1.Size = New System.Drawing.Size(110, 20)
        Me.txtPriceGroup1.TabIndex = 1
        Me.txtPriceGroup1.Text = "Default"
        '
        'tpStkDpst
        '
        Me.tpStkDpst.Controls.Add(Me.updnStkDpstDayOfExp)
        Me.tpStkDpst.Controls.Add(Me.Label69)
        Me.tpStkDpst.Location = New System.Drawing.Point(4, 73)
        Me.tpStkDpst.Name = "tpStkDpst"
        Me.tpStkDpst.Padding = New System.Windows.Forms.Padding(3)
        Me.tpStkDpst.Size = New System.Drawing.Size(772, 506)
        Me.tpStkDpst.TabIndex = 20
        Me.tpStkDpst.Text = "Stock Deposit"
        Me.tpStkDpst.UseVisualStyleBackColor = True
        '
        'updnStkDpstDayOfExp
        '
        Me.updnStkDpstDayOfExp.Location = New System.Drawing.Point(151, 27)
        Me.updnStkDpstDayOfExp.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.updnStkDpstDayOfExp.Name = "updnStkDpstDayOfExp"
        Me.updnStkDpstDayOfExp.Size = New System.Drawing.Size(72, 20)
        Me.updnStkDpstDayOfExp.TabIndex = 37
        '
        'Label69
        '
        Me.Label69.Location = New System.Drawing.Point(19, 29)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(126, 13)
        Me.Label69.TabIndex = 2
        Me.Label69.Text = "Default Day Of Expired"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tpDpstTopup
        '
        Me.tpDpstTopup.Controls.Add(Me.Label73)
        Me.tpDpstTopup.Controls.Add(Me.cbTopupPymMth)
        Me.tpDpstTopup.Controls.Add(Me.Label72)
        Me.tpDpstTopup.Controls.Add(Me.Label71)
        Me.tpDpstTopup.Controls.Add(Me.txtTopupFreePercent)
        Me.tpDpstTopup.Controls.Add(Me.Label70)
        Me.tpDpstTopup.Controls.Add(Me.txtTopupMinAmt)
        Me.tpDpstTopup.Location = New System.Drawing.Point(4, 73)
        Me.tpDpstTopup.Name = "tpDpstTopup"
        Me.tpDpstTopup.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDpstTopup.Size = New System.Drawing.Size(772, 506)
        Me.tpDpstTopup.TabIndex = 22
        Me.tpDpstTopup.Text = "Deposit Top Up"
        Me.tpDpstTopup.UseVisualStyleBackColor = True
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(22, 20)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(116, 13)
        Me.Label73.TabIndex = 8
        Me.Label73.Text = "Payment Verify Method"
        '
        'cbTopupPymMth
        '
        Me.cbTopupPymMth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTopupPymMth.FormattingEnabled = True
        Me.cbTopupPymMth.Location = New System.Drawing.Point(147, 17)
        Me.cbTopupPymMth.Name = "cbTopupPymMth"
        Me.cbTopupPymMth.Size = New System.Drawing.Size(121, 21)
        Me.cbTopupPymMth.TabIndex = 7
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(360, 64)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(58, 13)
        Me.Label72.TabIndex = 6
        Me.Label72.Text = "% earnings"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(232, 64)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(60, 13)
        Me.Label71.TabIndex = 4
        Me.Label71.Text = "to get extra"
        '
        'txtTopupFreePercent
        '
        Me.txtTopupFreePercent.Location = New System.Drawing.Point(298, 61)
        Me.txtTopupFreePercent.Name = "txtTopupFreePercent"
        Me.txtTopupFreePercent.Size = New System.Drawing.Size(56, 20)
        Me.txtTopupFreePercent.TabIndex = 5
        Me.txtTopupFreePercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(22, 64)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(119, 13)
        Me.Label70.TabIndex = 2
        Me.Label70.Text = "Minimum top up amount"
        '
        'txtTopupMinAmt
        '
        Me.txtTopupMinAmt.Location = New System.Drawing.Point(147, 61)
        Me.txtTopupMinAmt.Name = "txtTopupMinAmt"
        Me.txtTopupMinAmt.Size = New System.Drawing.Size(79, 20)
        Me.txtTopupMinAmt.TabIndex = 3
        Me.txtTopupMinAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tpCoupon
        '
        Me.tpCoupon.Controls.Add(Me.cbCpnCreateMethod)
        Me.tpCoupon.Controls.Add(Me.lbCouponCreateMethod)
        Me.tpCoupon.Location = New System.Drawing.Point(4, 73)
        Me.tpCoupon.Name = "tpCoupon"
        Me.tpCoupon.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCoupon.Size = New System.Drawing.Size(772, 506)
        Me.tpCoupon.TabIndex = 25
        Me.tpCoupon.Text = "Coupon"
        Me.tpCoupon.UseVisualStyleBackColor = True
        '
        'cbCpnCreateMethod
        '
        Me.cbCpnCreateMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCpnCreateMethod.FormattingEnabled = True
        Me.cbCpnCreateMethod.Location = New System.Drawing.Point(166, 17)
        Me.cbCpnCreateMethod.Name = "cbCpnCreateMethod"
        Me.cbCpnCreateMethod.Size = New System.Drawing.Size(138, 21)
        Me.cbCpnCreateMethod.TabIndex = 36
        '
        'lbCouponCreateMethod
        '
        Me.lbCouponCreateMethod.Location = New System.Drawing.Point(13, 20)
        Me.lbCouponCreateMethod.Name = "lbCouponCreateMethod"
        Me.lbCouponCreateMethod.Size = New System.Drawing.Size(147, 13)
        Me.lbCouponCreateMethod.TabIndex = 35
        Me.lbCouponCreateMethod.Text = "Coupon Create Method"
        Me.lbCouponCreateMethod.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tpHidden
        '
        Me.tpHidden.Controls.Add(Me.txtGSTNonTaxCode)
        Me.tpHidden.Controls.Add(Me.txtGSTTaxCode)
        Me.tpHidden.Controls.Add(Me.Label46)
        Me.tpHidden.Controls.Add(Me.Label45)
        Me.tpHidden.Controls.Add(Me.updnPntFailTimeout)
        Me.tpHidden.Controls.Add(Me.Label79)
        Me.tpHidden.Controls.Add(Me.updnAutoSync)
        Me.tpHidden.Controls.Add(Me.Label80)
        Me.tpHidden.Controls.Add(Me.updnSchdBackup)
        Me.tpHidden.Controls.Add(Me.Label81)
        Me.tpHidden.Controls.Add(Me.cbMultiCashierType)
        Me.tpHidden.Controls.Add(Me.lbMultiCashierType)
        Me.tpHidden.Controls.Add(Me.ckTimeAttPromptInputBox)
        Me.tpHidden.Controls.Add(Me.cbCostType)
        Me.tpHidden.Controls.Add(Me.Label44)
        Me.tpHidden.Controls.Add(Me.ckAllowRepayment)
        Me.tpHidden.Controls.Add(Me.ckUseGST)
        Me.tpHidden.Controls.Add(Me.ckMultiCashier)
        Me.tpHidden.Controls.Add(Me.ckGSTInclusive)
        Me.tpHidden.Location = New System.Drawing.Point(4, 73)
        Me.tpHidden.Name = "tpHidden"
        Me.tpHidden.Padding = New System.Windows.Forms.Padding(3)
        Me.tpHidden.Size = New System.Drawing.Size(772, 506)
        Me.tpHidden.TabIndex = 15
        Me.tpHidden.Text = "Hidden Setting"
        Me.tpHidden.UseVisualStyleBackColor = True
        '
        'txtGSTNonTaxCode
        '
        Me.txtGSTNonTaxCode.Location = New System.Drawing.Point(154, 243)
        Me.txtGSTNonTaxCode.MaxLength = 12
        Me.txtGSTNonTaxCode.Name = "txtGSTNonTaxCode"
        Me.txtGSTNonTaxCode.Size = New System.Drawing.Size(110, 20)
        Me.txtGSTNonTaxCode.TabIndex = 46
        Me.txtGSTNonTaxCode.Visible = False
        '
        'txtGSTTaxCode
        '
        Me.txtGSTTaxCode.Location = New System.Drawing.Point(154, 217)
        Me.txtGSTTaxCode.MaxLength = 12
        Me.txtGSTTaxCode.Name = "txtGSTTaxCode"
        Me.txtGSTTaxCode.Size = New System.Drawing.Size(110, 20)
        Me.txtGSTTaxCode.TabIndex = 44
        Me.txtGSTTaxCode.Visible = False
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(22, 247)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(126, 13)
        Me.Label46.TabIndex = 45
        Me.Label46.Text = "Non Tax Code"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label46.Visible = False
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(20, 220)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(126, 13)
        Me.Label45.TabIndex = 43
        Me.Label45.Text = "Tax Code"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label45.Visible = False
        '
        'updnPntFailTimeout
        '
        Me.updnPntFailTimeout.Location = New System.Drawing.Point(516, 111)
        Me.updnPntFailTimeout.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.updnPntFailTimeout.Name = "updnPntFailTimeout"
        Me.updnPntFailTimeout.Size = New System.Drawing.Size(72, 20)
        Me.updnPntFailTimeout.TabIndex = 42
        '
        'Label79
        '
        Me.Label79.Location = New System.Drawing.Point(311, 113)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(199, 13)
        Me.Label79.TabIndex = 41
        Me.Label79.Text = "Printer Fail Timeout (Seconds)"
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'updnAutoSync
        '
        Me.updnAutoSync.Location = New System.Drawing.Point(516, 85)
        Me.updnAutoSync.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.updnAutoSync.Name = "updnAutoSync"
        Me.updnAutoSync.Size = New System.Drawing.Size(72, 20)
        Me.updnAutoSync.TabIndex = 40
        '
        'Label80
        '
        Me.Label80.Location = New System.Drawing.Point(311, 87)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(199, 13)
        Me.Label80.TabIndex = 39
        Me.Label80.Text = "Auto Sync Intervals (Minutes)"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'updnSchdBackup
        '
        Me.updnSchdBackup.Location = New System.Drawing.Point(516, 59)
        Me.updnSchdBackup.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.updnSchdBackup.Name = "updnSchdBackup"
        Me.updnSchdBackup.Size = New System.Drawing.Size(72, 20)
        Me.updnSchdBackup.TabIndex = 38
        '
        'Label81
        '
        Me.Label81.Location = New System.Drawing.Point(311, 61)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(199, 13)
        Me.Label81.TabIndex = 37
        Me.Label81.Text = "Schedule Backup Interval (Hours)"
        Me.Label81.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cbMultiCashierType
        '
        Me.cbMultiCashierType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMultiCashierType.FormattingEnabled = True
        Me.cbMultiCashierType.Location = New System.Drawing.Point(60, 53)
        Me.cbMultiCashierType.Name = "cbMultiCashierType"
        Me.cbMultiCashierType.Size = New System.Drawing.Size(141, 21)
        Me.cbMultiCashierType.TabIndex = 2
        '
        'lbMultiCashierType
        '
        Me.lbMultiCashierType.Location = New System.Drawing.Point(57, 37)
        Me.lbMultiCashierType.Name = "lbMultiCashierType"
        Me.lbMultiCashierType.Size = New System.Drawing.Size(126, 13)
        Me.lbMultiCashierType.TabIndex = 1
        Me.lbMultiCashierType.Text = "Multi Cashier Type"
        Me.lbMultiCashierType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ckTimeAttPromptInputBox
        '
        Me.ckTimeAttPromptInputBox.AutoSize = True
        Me.ckTimeAttPromptInputBox.Location = New System.Drawing.Point(41, 177)
        Me.ckTimeAttPromptInputBox.Name = "ckTimeAttPromptInputBox"
        Me.ckTimeAttPromptInputBox.Size = New System.Drawing.Size(149, 17)
        Me.ckTimeAttPromptInputBox.TabIndex = 9
        Me.ckTimeAttPromptInputBox.Text = "Time Att Prompt Input Box"
        Me.ckTimeAttPromptInputBox.UseVisualStyleBackColor = True
        '
        'cbCostType
        '
        Me.cbCostType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCostType.FormattingEnabled = True
        Me.cbCostType.Location = New System.Drawing.Point(447, 15)
        Me.cbCostType.Name = "cbCostType"
        Me.cbCostType.Size = New System.Drawing.Size(141, 21)
        Me.cbCostType.TabIndex = 4
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(315, 18)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(126, 13)
        Me.Label44.TabIndex = 3
        Me.Label44.Text = "Calculate Cost Type"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ckAllowRepayment
        '
        Me.ckAllowRepayment.AutoSize = True
        Me.ckAllowRepayment.Location = New System.Drawing.Point(41, 155)
        Me.ckAllowRepayment.Name = "ckAllowRepayment"
        Me.ckAllowRepayment.Size = New System.Drawing.Size(108, 17)
        Me.ckAllowRepayment.TabIndex = 8
        Me.ckAllowRepayment.Text = "Allow Repayment"
        Me.ckAllowRepayment.UseVisualStyleBackColor = True
        '
        'ckUseGST
        '
        Me.ckUseGST.AutoSize = True
        Me.ckUseGST.Location = New System.Drawing.Point(142, 108)
        Me.ckUseGST.Name = "ckUseGST"
        Me.ckUseGST.Size = New System.Drawing.Size(70, 17)
        Me.ckUseGST.TabIndex = 6
        Me.ckUseGST.Text = "Use GST"
        Me.ckUseGST.UseVisualStyleBackColor = True
        '
        'ckMultiCashier
        '
        Me.ckMultiCashier.AutoSize = True
        Me.ckMultiCashier.Location = New System.Drawing.Point(41, 17)
        Me.ckMultiCashier.Name = "ckMultiCashier"
        Me.ckMultiCashier.Size = New System.Drawing.Size(108, 17)
        Me.ckMultiCashier.TabIndex = 0
        Me.ckMultiCashier.Text = "Use Multi Cashier"
        Me.ckMultiCashier.UseVisualStyleBackColor = True
        '
        'ckGSTInclusive
        '
        Me.ckGSTInclusive.AutoSize = True
        Me.ckGSTInclusive.Location = New System.Drawing.Point(41, 108)
        Me.ckGSTInclusive.Name = "ckGSTInclusive"
        Me.ckGSTInclusive.Size = New System.Drawing.Size(93, 17)
        Me.ckGSTInclusive.TabIndex = 5
        Me.ckGSTInclusive.Text = "GST Inclusive"
        Me.ckGSTInclusive.UseVisualStyleBackColor = True
        '
        'tpRtlBtn
        '
        Me.tpRtlBtn.Controls.Add(Me.Label51)
        Me.tpRtlBtn.Controls.Add(Me.Label50)
        Me.tpRtlBtn.Controls.Add(Me.btDel)
        Me.tpRtlBtn.Controls.Add(Me.btAdd)
        Me.tpRtlBtn.Controls.Add(Me.lstBtnSel)
        Me.tpRtlBtn.Controls.Add(Me.lstBtnList)
        Me.tpRtlBtn.Location = New System.Drawing.Point(4, 73)
        Me.tpRtlBtn.Name = "tpRtlBtn"
        Me.tpRtlBtn.Padding = New System.Windows.Forms.Padding(3)
        Me.tpRtlBtn.Size = New System.Drawing.Size(772, 506)
        Me.tpRtlBtn.TabIndex = 17
        Me.tpRtlBtn.Text = "Retail Button"
        Me.tpRtlBtn.UseVisualStyleBackColor = True
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(285, 33)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(94, 13)
        Me.Label51.TabIndex = 2
        Me.Label51.Text = "Button Show In UI"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(50, 33)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(89, 13)
        Me.Label50.TabIndex = 0
        Me.Label50.Text = "Button Hide In UI"
        '
        'btDel
        '
        Me.btDel.Location = New System.Drawing.Point(244, 165)
        Me.btDel.Name = "btDel"
        Me.btDel.Size = New System.Drawing.Size(38, 23)
        Me.btDel.TabIndex = 5
        Me.btDel.Text = "<"
        Me.btDel.UseVisualStyleBackColor = True
        '
        'btAdd
        '
        Me.btAdd.Location = New System.Drawing.Point(244, 121)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(38, 23)
        Me.btAdd.TabIndex = 4
        Me.btAdd.Text = ">"
        Me.btAdd.UseVisualStyleBackColor = True
        '
        'lstBtnSel
        '
        Me.lstBtnSel.FormattingEnabled = True
        Me.lstBtnSel.Location = New System.Drawing.Point(288, 54)
        Me.lstBtnSel.Name = "lstBtnSel"
        Me.lstBtnSel.Size = New System.Drawing.Size(186, 238)
        Me.lstBtnSel.TabIndex = 3
        '
        'lstBtnList
        '
        Me.lstBtnList.FormattingEnabled = True
        Me.lstBtnList.Location = New System.Drawing.Point(53, 52)
        Me.lstBtnList.Name = "lstBtnList"
        Me.lstBtnList.Size = New System.Drawing.Size(186, 238)
        Me.lstBtnList.TabIndex = 1
        '
        'tpPostchat
        '
        Me.tpPostchat.Controls.Add(Me.gbxPostchatRcp)
        Me.tpPostchat.Controls.Add(Me.GroupBox1)
        Me.tpPostchat.Location = New System.Drawing.Point(4, 73)
        Me.tpPostchat.Name = "tpPostchat"
        Me.tpPostchat.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPostchat.Size = New System.Drawing.Size(772, 506)
        Me.tpPostchat.TabIndex = 19
        Me.tpPostchat.Text = "Postchat"
        Me.tpPostchat.UseVisualStyleBackColor = True
        '
        'gbxPostchatRcp
        '
        Me.gbxPostchatRcp.Controls.Add(Me.Label63)
        Me.gbxPostchatRcp.Controls.Add(Me.txtSenderTokenRcp)
        Me.gbxPostchatRcp.Controls.Add(Me.Label65)
        Me.gbxPostchatRcp.Controls.Add(Me.txtChatAccTokenRcp)
        Me.gbxPostchatRcp.Location = New System.Drawing.Point(280, 15)
        Me.gbxPostchatRcp.Name = "gbxPostchatRcp"
        Me.gbxPostchatRcp.Size = New System.Drawing.Size(209, 108)
        Me.gbxPostchatRcp.TabIndex = 1
        Me.gbxPostchatRcp.TabStop = False
        Me.gbxPostchatRcp.Text = "Receipt"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(6, 35)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(81, 13)
        Me.Label63.TabIndex = 0
        Me.Label63.Text = "Account Token"
        '
        'txtSenderTokenRcp
        '
        Me.txtSenderTokenRcp.Location = New System.Drawing.Point(93, 58)
        Me.txtSenderTokenRcp.Name = "txtSenderTokenRcp"
        Me.txtSenderTokenRcp.Size = New System.Drawing.Size(100, 20)
        Me.txtSenderTokenRcp.TabIndex = 3
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(6, 61)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(75, 13)
        Me.Label65.TabIndex = 2
        Me.Label65.Text = "Sender Token"
        '
        'txtChatAccTokenRcp
        '
        Me.txtChatAccTokenRcp.Location = New System.Drawing.Point(93, 32)
        Me.txtChatAccTokenRcp.Name = "txtChatAccTokenRcp"
        Me.txtChatAccTokenRcp.Size = New System.Drawing.Size(100, 20)
        Me.txtChatAccTokenRcp.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label67)
        Me.GroupBox1.Controls.Add(Me.Label61)
        Me.GroupBox1.Controls.Add(Me.cbRptEODPostchat)
        Me.GroupBox1.Controls.Add(Me.txtSenderTokenEOD)
        Me.GroupBox1.Controls.Add(Me.Label68)
        Me.GroupBox1.Controls.Add(Me.Label62)
        Me.GroupBox1.Controls.Add(Me.cbRptCloseCashPostchat)
        Me.GroupBox1.Controls.Add(Me.txtChatAccTokenEOD)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 15)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(259, 151)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "End of Day && Reporting"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(38, 117)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(65, 13)
        Me.Label67.TabIndex = 6
        Me.Label67.Text = "EOD Report"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(22, 35)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(81, 13)
        Me.Label61.TabIndex = 0
        Me.Label61.Text = "Account Token"
        '
        'cbRptEODPostchat
        '
        Me.cbRptEODPostchat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRptEODPostchat.FormattingEnabled = True
        Me.cbRptEODPostchat.Location = New System.Drawing.Point(109, 114)
        Me.cbRptEODPostchat.Name = "cbRptEODPostchat"
        Me.cbRptEODPostchat.Size = New System.Drawing.Size(141, 21)
        Me.cbRptEODPostchat.TabIndex = 7
        '
        'txtSenderTokenEOD
        '
        Me.txtSenderTokenEOD.Location = New System.Drawing.Point(109, 58)
        Me.txtSenderTokenEOD.Name = "txtSenderTokenEOD"
        Me.txtSenderTokenEOD.Size = New System.Drawing.Size(100, 20)
        Me.txtSenderTokenEOD.TabIndex = 3
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(8, 91)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(95, 13)
        Me.Label68.TabIndex = 4
        Me.Label68.Text = "Close Cash Report"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(22, 61)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(75, 13)
        Me.Label62.TabIndex = 2
        Me.Label62.Text = "Sender Token"
        '
        'cbRptCloseCashPostchat
        '
        Me.cbRptCloseCashPostchat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRptCloseCashPostchat.FormattingEnabled = True
        Me.cbRptCloseCashPostchat.Location = New System.Drawing.Point(109, 87)
        Me.cbRptCloseCashPostchat.Name = "cbRptCloseCashPostchat"
        Me.cbRptCloseCashPostchat.Size = New System.Drawing.Size(141, 21)
        Me.cbRptCloseCashPostchat.TabIndex = 5
        '
        'txtChatAccTokenEOD
        '
        Me.txtChatAccTokenEOD.Location = New System.Drawing.Point(109, 32)
        Me.txtChatAccTokenEOD.Name = "txtChatAccTokenEOD"
        Me.txtChatAccTokenEOD.Size = New System.Drawing.Size(100, 20)
        Me.txtChatAccTokenEOD.TabIndex = 1
        '
        'tpFiuuQR
        '
        Me.tpFiuuQR.Controls.Add(Me.lbTerminalId)
        Me.tpFiuuQR.Controls.Add(Me.txtTerminalId)
        Me.tpFiuuQR.Controls.Add(Me.lbStoreId)
        Me.tpFiuuQR.Controls.Add(Me.txtStoreId)
        Me.tpFiuuQR.Controls.Add(Me.lbSecretKey)
        Me.tpFiuuQR.Controls.Add(Me.txtSecretKey)
        Me.tpFiuuQR.Controls.Add(Me.lbAppCode)
        Me.tpFiuuQR.Controls.Add(Me.txtApplicationCode)
        Me.tpFiuuQR.Location = New System.Drawing.Point(4, 73)
        Me.tpFiuuQR.Name = "tpFiuuQR"
        Me.tpFiuuQR.Padding = New System.Windows.Forms.Padding(3)
        Me.tpFiuuQR.Size = New System.Drawing.Size(772, 506)
        Me.tpFiuuQR.TabIndex = 27
        Me.tpFiuuQR.Text = "Fiuu QR"
        Me.tpFiuuQR.UseVisualStyleBackColor = True
        '
        'lbTerminalId
        '
        Me.lbTerminalId.AutoSize = True
        Me.lbTerminalId.Location = New System.Drawing.Point(41, 121)
        Me.lbTerminalId.Name = "lbTerminalId"
        Me.lbTerminalId.Size = New System.Drawing.Size(59, 13)
        Me.lbTerminalId.TabIndex = 8
        Me.lbTerminalId.Text = "Terminal Id"
        '
        'txtTerminalId
        '
        Me.txtTerminalId.Location = New System.Drawing.Point(134, 118)
        Me.txtTerminalId.Name = "txtTerminalId"
        Me.txtTerminalId.Size = New System.Drawing.Size(425, 20)
        Me.txtTerminalId.TabIndex = 9
        '
        'lbStoreId
        '
        Me.lbStoreId.AutoSize = True
        Me.lbStoreId.Location = New System.Drawing.Point(41, 95)
        Me.lbStoreId.Name = "lbStoreId"
        Me.lbStoreId.Size = New System.Drawing.Size(44, 13)
        Me.lbStoreId.TabIndex = 6
        Me.lbStoreId.Text = "Store Id"
        '
        'txtStoreId
        '
        Me.txtStoreId.Location = New System.Drawing.Point(134, 92)
        Me.txtStoreId.Name = "txtStoreId"
        Me.txtStoreId.Size = New System.Drawing.Size(425, 20)
        Me.txtStoreId.TabIndex = 7
        '
        'lbSecretKey
        '
        Me.lbSecretKey.AutoSize = True
        Me.lbSecretKey.Location = New System.Drawing.Point(41, 69)
        Me.lbSecretKey.Name = "lbSecretKey"
        Me.lbSecretKey.Size = New System.Drawing.Size(59, 13)
        Me.lbSecretKey.TabIndex = 4
        Me.lbSecretKey.Text = "Secret Key"
        '
        'txtSecretKey
        '
        Me.txtSecretKey.Location = New System.Drawing.Point(134, 66)
        Me.txtSecretKey.Name = "txtSecretKey"
        Me.txtSecretKey.Size = New System.Drawing.Size(425, 20)
        Me.txtSecretKey.TabIndex = 5
        '
        'lbAppCode
        '
        Me.lbAppCode.AutoSize = True
        Me.lbAppCode.Location = New System.Drawing.Point(41, 43)
        Me.lbAppCode.Name = "lbAppCode"
        Me.lbAppCode.Size = New System.Drawing.Size(87, 13)
        Me.lbAppCode.TabIndex = 2
        Me.lbAppCode.Text = "Application Code"
        '
        'txtApplicationCode
        '
        Me.txtApplicationCode.Location = New System.Drawing.Point(134, 40)
        Me.txtApplicationCode.Name = "txtApplicationCode"
        Me.txtApplicationCode.Size = New System.Drawing.Size(425, 20)
        Me.txtApplicationCode.TabIndex = 3
        '
        'tpEInvoice
        '
        Me.tpEInvoice.Controls.Add(Me.cbEinvMsic)
        Me.tpEInvoice.Controls.Add(Me.lbEinvScope)
        Me.tpEInvoice.Controls.Add(Me.txtEinvClientSecret2)
        Me.tpEInvoice.Controls.Add(Me.lbEinvClientSecret)
        Me.tpEInvoice.Controls.Add(Me.txtEinvClientSecret)
        Me.tpEInvoice.Controls.Add(Me.lbEinvClientId)
        Me.tpEInvoice.Controls.Add(Me.txtEinvClientId)
        Me.tpEInvoice.Controls.Add(Me.txtEInvReceiptWording)
        Me.tpEInvoice.Controls.Add(Me.lbEInvReceiptWording)
        Me.tpEInvoice.Controls.Add(Me.lbEinvMsicCode)
        Me.tpEInvoice.Controls.Add(Me.cbEinvState)
        Me.tpEInvoice.Controls.Add(Me.cbEinvCountry)
        Me.tpEInvoice.Controls.Add(Me.lbEinvCountry)
        Me.tpEInvoice.Controls.Add(Me.lbEinvState)
        Me.tpEInvoice.Controls.Add(Me.lbEinvCity)
        Me.tpEInvoice.Controls.Add(Me.txtEinvCity)
        Me.tpEInvoice.Controls.Add(Me.lbEinvPostal)
        Me.tpEInvoice.Controls.Add(Me.txtEinvPostal)
        Me.tpEInvoice.Controls.Add(Me.lbEinvAddr2)
        Me.tpEInvoice.Controls.Add(Me.txtEinvAddr2)
        Me.tpEInvoice.Controls.Add(Me.lbEinvAddr1)
        Me.tpEInvoice.Controls.Add(Me.txtEinvAddr1)
        Me.tpEInvoice.Controls.Add(Me.lbEinvAddr0)
        Me.tpEInvoice.Controls.Add(Me.txtEinvAddr0)
        Me.tpEInvoice.Controls.Add(Me.lbEinvContact)
        Me.tpEInvoice.Controls.Add(Me.txtEinvContact)
        Me.tpEInvoice.Controls.Add(Me.lbEinvEmail)
        Me.tpEInvoice.Controls.Add(Me.txtEinvEmail)
        Me.tpEInvoice.Controls.Add(Me.lbEinvTTX)
        Me.tpEInvoice.Controls.Add(Me.txtEinvTTX)
        Me.tpEInvoice.Controls.Add(Me.cbEinvIdentityType)
        Me.tpEInvoice.Controls.Add(Me.lbEinvSST)
        Me.tpEInvoice.Controls.Add(Me.txtEinvSST)
        Me.tpEInvoice.Controls.Add(Me.lbEinvTIN)
        Me.tpEInvoice.Controls.Add(Me.txtEinvTIN)
        Me.tpEInvoice.Controls.Add(Me.lbEinvIdentity)
        Me.tpEInvoice.Controls.Add(Me.txtEinvIdentityNum)
        Me.tpEInvoice.Controls.Add(Me.lbEinvCompanyName)
        Me.tpEInvoice.Controls.Add(Me.txtEinvCmpName)
        Me.tpEInvoice.Location = New System.Drawing.Point(4, 73)
        Me.tpEInvoice.Name = "tpEInvoice"
        Me.tpEInvoice.Padding = New System.Windows.Forms.Padding(3)
        Me.tpEInvoice.Size = New System.Drawing.Size(772, 506)
        Me.tpEInvoice.TabIndex = 28
        Me.tpEInvoice.Text = "e Invoice"
        Me.tpEInvoice.UseVisualStyleBackColor = True
        '
        'lbEinvScope
        '
        Me.lbEinvScope.AutoSize = True
        Me.lbEinvScope.Location = New System.Drawing.Point(441, 82)
        Me.lbEinvScope.Name = "lbEinvScope"
        Me.lbEinvScope.Size = New System.Drawing.Size(80, 13)
        Me.lbEinvScope.TabIndex = 39
        Me.lbEinvScope.Text = "Client Secret 2*"
        '
        'txtEinvClientSecret2
        '
        Me.txtEinvClientSecret2.Location = New System.Drawing.Point(527, 79)
        Me.txtEinvClientSecret2.MaxLength = 150
        Me.txtEinvClientSecret2.Name = "txtEinvClientSecret2"
        Me.txtEinvClientSecret2.Size = New System.Drawing.Size(216, 20)
        Me.txtEinvClientSecret2.TabIndex = 38
        '
        'lbEinvClientSecret
        '
        Me.lbEinvClientSecret.AutoSize = True
        Me.lbEinvClientSecret.Location = New System.Drawing.Point(441, 56)
        Me.lbEinvClientSecret.Name = "lbEinvClientSecret"
        Me.lbEinvClientSecret.Size = New System.Drawing.Size(80, 13)
        Me.lbEinvClientSecret.TabIndex = 37
        Me.lbEinvClientSecret.Text = "Client Secret 1*"
        '
        'txtEinvClientSecret
        '
        Me.txtEinvClientSecret.Location = New System.Drawing.Point(527, 53)
        Me.txtEinvClientSecret.MaxLength = 150
        Me.txtEinvClientSecret.Name = "txtEinvClientSecret"
        Me.txtEinvClientSecret.Size = New System.Drawing.Size(216, 20)
        Me.txtEinvClientSecret.TabIndex = 36
        '
        'lbEinvClientId
        '
        Me.lbEinvClientId.AutoSize = True
        Me.lbEinvClientId.Location = New System.Drawing.Point(441, 30)
        Me.lbEinvClientId.Name = "lbEinvClientId"
        Me.lbEinvClientId.Size = New System.Drawing.Size(49, 13)
        Me.lbEinvClientId.TabIndex = 35
        Me.lbEinvClientId.Text = "Client Id*"
        '
        'txtEinvClientId
        '
        Me.txtEinvClientId.Location = New System.Drawing.Point(527, 27)
        Me.txtEinvClientId.MaxLength = 150
        Me.txtEinvClientId.Name = "txtEinvClientId"
        Me.txtEinvClientId.Size = New System.Drawing.Size(216, 20)
        Me.txtEinvClientId.TabIndex = 34
        '
        'txtEInvReceiptWording
        '
        Me.txtEInvReceiptWording.Location = New System.Drawing.Point(126, 387)
        Me.txtEInvReceiptWording.MaxLength = 1000
        Me.txtEInvReceiptWording.Multiline = True
        Me.txtEInvReceiptWording.Name = "txtEInvReceiptWording"
        Me.txtEInvReceiptWording.Size = New System.Drawing.Size(282, 52)
        Me.txtEInvReceiptWording.TabIndex = 33
        '
        'lbEInvReceiptWording
        '
        Me.lbEInvReceiptWording.Location = New System.Drawing.Point(25, 391)
        Me.lbEInvReceiptWording.Name = "lbEInvReceiptWording"
        Me.lbEInvReceiptWording.Size = New System.Drawing.Size(94, 13)
        Me.lbEInvReceiptWording.TabIndex = 32
        Me.lbEInvReceiptWording.Text = "Receipt Memo"
        Me.lbEInvReceiptWording.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbEinvMsicCode
        '
        Me.lbEinvMsicCode.AutoSize = True
        Me.lbEinvMsicCode.Location = New System.Drawing.Point(19, 30)
        Me.lbEinvMsicCode.Name = "lbEinvMsicCode"
        Me.lbEinvMsicCode.Size = New System.Drawing.Size(100, 13)
        Me.lbEinvMsicCode.TabIndex = 0
        Me.lbEinvMsicCode.Text = "Classification Code*"
        '
        'cbEinvState
        '
        Me.cbEinvState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEinvState.FormattingEnabled = True
        Me.cbEinvState.Location = New System.Drawing.Point(124, 340)
        Me.cbEinvState.Name = "cbEinvState"
        Me.cbEinvState.Size = New System.Drawing.Size(113, 21)
        Me.cbEinvState.TabIndex = 29
        '
        'cbEinvCountry
        '
        Me.cbEinvCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEinvCountry.FormattingEnabled = True
        Me.cbEinvCountry.Location = New System.Drawing.Point(295, 340)
        Me.cbEinvCountry.Name = "cbEinvCountry"
        Me.cbEinvCountry.Size = New System.Drawing.Size(113, 21)
        Me.cbEinvCountry.TabIndex = 31
        '
        'lbEinvCountry
        '
        Me.lbEinvCountry.AutoSize = True
        Me.lbEinvCountry.Location = New System.Drawing.Point(246, 343)
        Me.lbEinvCountry.Name = "lbEinvCountry"
        Me.lbEinvCountry.Size = New System.Drawing.Size(47, 13)
        Me.lbEinvCountry.TabIndex = 30
        Me.lbEinvCountry.Text = "Country*"
        '
        'lbEinvState
        '
        Me.lbEinvState.AutoSize = True
        Me.lbEinvState.Location = New System.Drawing.Point(82, 343)
        Me.lbEinvState.Name = "lbEinvState"
        Me.lbEinvState.Size = New System.Drawing.Size(36, 13)
        Me.lbEinvState.TabIndex = 28
        Me.lbEinvState.Text = "State*"
        '
        'lbEinvCity
        '
        Me.lbEinvCity.AutoSize = True
        Me.lbEinvCity.Location = New System.Drawing.Point(265, 317)
        Me.lbEinvCity.Name = "lbEinvCity"
        Me.lbEinvCity.Size = New System.Drawing.Size(28, 13)
        Me.lbEinvCity.TabIndex = 26
        Me.lbEinvCity.Text = "City*"
        '
        'txtEinvCity
        '
        Me.txtEinvCity.Location = New System.Drawing.Point(295, 314)
        Me.txtEinvCity.MaxLength = 50
        Me.txtEinvCity.Name = "txtEinvCity"
        Me.txtEinvCity.Size = New System.Drawing.Size(113, 20)
        Me.txtEinvCity.TabIndex = 27
        '
        'lbEinvPostal
        '
        Me.lbEinvPostal.AutoSize = True
        Me.lbEinvPostal.Location = New System.Drawing.Point(78, 317)
        Me.lbEinvPostal.Name = "lbEinvPostal"
        Me.lbEinvPostal.Size = New System.Drawing.Size(40, 13)
        Me.lbEinvPostal.TabIndex = 24
        Me.lbEinvPostal.Text = "Postal*"
        '
        'txtEinvPostal
        '
        Me.txtEinvPostal.Location = New System.Drawing.Point(124, 314)
        Me.txtEinvPostal.MaxLength = 50
        Me.txtEinvPostal.Name = "txtEinvPostal"
        Me.txtEinvPostal.Size = New System.Drawing.Size(113, 20)
        Me.txtEinvPostal.TabIndex = 25
        '
        'lbEinvAddr2
        '
        Me.lbEinvAddr2.AutoSize = True
        Me.lbEinvAddr2.Location = New System.Drawing.Point(64, 291)
        Me.lbEinvAddr2.Name = "lbEinvAddr2"
        Me.lbEinvAddr2.Size = New System.Drawing.Size(54, 13)
        Me.lbEinvAddr2.TabIndex = 22
        Me.lbEinvAddr2.Text = "Address 2"
        '
        'txtEinvAddr2
        '
        Me.txtEinvAddr2.Location = New System.Drawing.Point(126, 288)
        Me.txtEinvAddr2.MaxLength = 150
        Me.txtEinvAddr2.Name = "txtEinvAddr2"
        Me.txtEinvAddr2.Size = New System.Drawing.Size(282, 20)
        Me.txtEinvAddr2.TabIndex = 23
        '
        'lbEinvAddr1
        '
        Me.lbEinvAddr1.AutoSize = True
        Me.lbEinvAddr1.Location = New System.Drawing.Point(64, 265)
        Me.lbEinvAddr1.Name = "lbEinvAddr1"
        Me.lbEinvAddr1.Size = New System.Drawing.Size(54, 13)
        Me.lbEinvAddr1.TabIndex = 20
        Me.lbEinvAddr1.Text = "Address 1"
        '
        'txtEinvAddr1
        '
        Me.txtEinvAddr1.Location = New System.Drawing.Point(126, 262)
        Me.txtEinvAddr1.MaxLength = 150
        Me.txtEinvAddr1.Name = "txtEinvAddr1"
        Me.txtEinvAddr1.Size = New System.Drawing.Size(282, 20)
        Me.txtEinvAddr1.TabIndex = 21
        '
        'lbEinvAddr0
        '
        Me.lbEinvAddr0.AutoSize = True
    End Sub


End Class
