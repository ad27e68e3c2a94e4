Partial Class dlgAdvSetting
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle63 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ckPurInOutShowCost.Name = "ckPurInOutShowCost"
        Me.ckPurInOutShowCost.Size = New System.Drawing.Size(174, 17)
        Me.ckPurInOutShowCost.TabIndex = 38
        Me.ckPurInOutShowCost.Text = "Show Cost On Purchase In Out"
        Me.ckPurInOutShowCost.UseVisualStyleBackColor = True
        '
        'cbNegativeTtlAmt
        '
        Me.cbNegativeTtlAmt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNegativeTtlAmt.FormattingEnabled = True
        Me.cbNegativeTtlAmt.Location = New System.Drawing.Point(460, 142)
        Me.cbNegativeTtlAmt.Name = "cbNegativeTtlAmt"
        Me.cbNegativeTtlAmt.Size = New System.Drawing.Size(173, 21)
        Me.cbNegativeTtlAmt.TabIndex = 26
        '
        'lbNegaTtlAmt
        '
        Me.lbNegaTtlAmt.Location = New System.Drawing.Point(326, 144)
        Me.lbNegaTtlAmt.Name = "lbNegaTtlAmt"
        Me.lbNegaTtlAmt.Size = New System.Drawing.Size(126, 13)
        Me.lbNegaTtlAmt.TabIndex = 25
        Me.lbNegaTtlAmt.Text = "Negative Total Amount"
        Me.lbNegaTtlAmt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cbPriceSel
        '
        Me.cbPriceSel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPriceSel.FormattingEnabled = True
        Me.cbPriceSel.Location = New System.Drawing.Point(460, 114)
        Me.cbPriceSel.Name = "cbPriceSel"
        Me.cbPriceSel.Size = New System.Drawing.Size(173, 21)
        Me.cbPriceSel.TabIndex = 24
        '
        'lbPriceSelection
        '
        Me.lbPriceSelection.Location = New System.Drawing.Point(326, 117)
        Me.lbPriceSelection.Name = "lbPriceSelection"
        Me.lbPriceSelection.Size = New System.Drawing.Size(126, 13)
        Me.lbPriceSelection.TabIndex = 23
        Me.lbPriceSelection.Text = "Price Selection"
        Me.lbPriceSelection.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ckUIShowCstDlg
        '
        Me.ckUIShowCstDlg.AutoSize = True
        Me.ckUIShowCstDlg.Location = New System.Drawing.Point(275, 299)
        Me.ckUIShowCstDlg.Name = "ckUIShowCstDlg"
        Me.ckUIShowCstDlg.Size = New System.Drawing.Size(133, 17)
        Me.ckUIShowCstDlg.TabIndex = 52
        Me.ckUIShowCstDlg.Text = "Show Customer Dialog"
        Me.ckUIShowCstDlg.UseVisualStyleBackColor = True
        '
        'ckBchStoTransShowCost
        '
        Me.ckBchStoTransShowCost.AutoSize = True
        Me.ckBchStoTransShowCost.Location = New System.Drawing.Point(26, 345)
        Me.ckBchStoTransShowCost.Name = "ckBchStoTransShowCost"
        Me.ckBchStoTransShowCost.Size = New System.Drawing.Size(226, 17)
        Me.ckBchStoTransShowCost.TabIndex = 39
        Me.ckBchStoTransShowCost.Text = "Show Cost On Branch Stock Transactions"
        Me.ckBchStoTransShowCost.UseVisualStyleBackColor = True
        '
        'ckCombineOrderItem
        '
        Me.ckCombineOrderItem.AutoSize = True
        Me.ckCombineOrderItem.Location = New System.Drawing.Point(275, 345)
        Me.ckCombineOrderItem.Name = "ckCombineOrderItem"
        Me.ckCombineOrderItem.Size = New System.Drawing.Size(119, 17)
        Me.ckCombineOrderItem.TabIndex = 48
        Me.ckCombineOrderItem.Text = "Combine Order Item"
        Me.ckCombineOrderItem.UseVisualStyleBackColor = True
        '
        'ckRetail
        '
        Me.ckRetail.AutoSize = True
        Me.ckRetail.Location = New System.Drawing.Point(275, 322)
        Me.ckRetail.Name = "ckRetail"
        Me.ckRetail.Size = New System.Drawing.Size(71, 17)
        Me.ckRetail.TabIndex = 46
        Me.ckRetail.Text = "Void Only"
        Me.ckRetail.UseVisualStyleBackColor = True
        '
        'ckMustEnterPax
        '
        Me.ckMustEnterPax.AutoSize = True
        Me.ckMustEnterPax.Location = New System.Drawing.Point(26, 299)
        Me.ckMustEnterPax.Name = "ckMustEnterPax"
        Me.ckMustEnterPax.Size = New System.Drawing.Size(98, 17)
        Me.ckMustEnterPax.TabIndex = 36
        Me.ckMustEnterPax.Text = "Must Enter Pax"
        Me.ckMustEnterPax.UseVisualStyleBackColor = True
        '
        'ckTakeAwayNoTax
        '
        Me.ckTakeAwayNoTax.AutoSize = True
        Me.ckTakeAwayNoTax.Location = New System.Drawing.Point(26, 276)
        Me.ckTakeAwayNoTax.Name = "ckTakeAwayNoTax"
        Me.ckTakeAwayNoTax.Size = New System.Drawing.Size(173, 17)
        Me.ckTakeAwayNoTax.TabIndex = 35
        Me.ckTakeAwayNoTax.Text = "Take Away No Service Charge"
        Me.ckTakeAwayNoTax.UseVisualStyleBackColor = True
        '
        'ckMobileShowTableCode
        '
        Me.ckMobileShowTableCode.AutoSize = True
        Me.ckMobileShowTableCode.Location = New System.Drawing.Point(499, 299)
        Me.ckMobileShowTableCode.Name = "ckMobileShowTableCode"
        Me.ckMobileShowTableCode.Size = New System.Drawing.Size(145, 17)
        Me.ckMobileShowTableCode.TabIndex = 45
        Me.ckMobileShowTableCode.Text = "Mobile Show Table Code"
        Me.ckMobileShowTableCode.UseVisualStyleBackColor = True
        '
        'cbMustEnterSalePerson
        '
        Me.cbMustEnterSalePerson.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMustEnterSalePerson.FormattingEnabled = True
        Me.cbMustEnterSalePerson.Location = New System.Drawing.Point(460, 86)
        Me.cbMustEnterSalePerson.Name = "cbMustEnterSalePerson"
        Me.cbMustEnterSalePerson.Size = New System.Drawing.Size(173, 21)
        Me.cbMustEnterSalePerson.TabIndex = 22
        '
        'cbTimeFormat
        '
        Me.cbTimeFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTimeFormat.FormattingEnabled = True
        Me.cbTimeFormat.Location = New System.Drawing.Point(460, 60)
        Me.cbTimeFormat.Name = "cbTimeFormat"
        Me.cbTimeFormat.Size = New System.Drawing.Size(173, 21)
        Me.cbTimeFormat.TabIndex = 20
        Me.cbTimeFormat.Visible = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(326, 90)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(126, 13)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Enter Sales Person"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(326, 64)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(126, 13)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Time format"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label10.Visible = False
        '
        'txtGovTaxDisplay
        '
        Me.txtGovTaxDisplay.Location = New System.Drawing.Point(138, 34)
        Me.txtGovTaxDisplay.Name = "txtGovTaxDisplay"
        Me.txtGovTaxDisplay.Size = New System.Drawing.Size(110, 20)
        Me.txtGovTaxDisplay.TabIndex = 3
        '
        'txtSvcChgDisplay
        '
        Me.txtSvcChgDisplay.Location = New System.Drawing.Point(138, 112)
        Me.txtSvcChgDisplay.Name = "txtSvcChgDisplay"
        Me.txtSvcChgDisplay.Size = New System.Drawing.Size(110, 20)
        Me.txtSvcChgDisplay.TabIndex = 7
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(4, 37)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(126, 13)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Gov Tax Display"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(4, 114)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(126, 13)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Service Chg Display"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tbPrinter
        '
        Me.tbPrinter.Controls.Add(Me.btPntDel)
        Me.tbPrinter.Controls.Add(Me.Label5)
        Me.tbPrinter.Controls.Add(Me.dgRcpPnt)
        Me.tbPrinter.Location = New System.Drawing.Point(4, 73)
        Me.tbPrinter.Name = "tbPrinter"
        Me.tbPrinter.Padding = New System.Windows.Forms.Padding(3)
        Me.tbPrinter.Size = New System.Drawing.Size(772, 506)
        Me.tbPrinter.TabIndex = 1
        Me.tbPrinter.Text = "Printer"
        Me.tbPrinter.UseVisualStyleBackColor = True
        '
        'btPntDel
        '
        Me.btPntDel.Location = New System.Drawing.Point(6, 297)
        Me.btPntDel.Name = "btPntDel"
        Me.btPntDel.Size = New System.Drawing.Size(75, 23)
        Me.btPntDel.TabIndex = 2
        Me.btPntDel.Text = "Delete"
        Me.btPntDel.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Receipt printer"
        '
        'dgRcpPnt
        '
        Me.dgRcpPnt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle60.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle60.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle60.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle60.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle60.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgRcpPnt.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle60
        Me.dgRcpPnt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle61.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle61.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle61.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle61.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle61.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle61.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgRcpPnt.DefaultCellStyle = DataGridViewCellStyle61
        Me.dgRcpPnt.Location = New System.Drawing.Point(6, 24)
        Me.dgRcpPnt.Name = "dgRcpPnt"
        Me.dgRcpPnt.Size = New System.Drawing.Size(760, 267)
        Me.dgRcpPnt.TabIndex = 1
        '
        'tbDrawer
        '
        Me.tbDrawer.Controls.Add(Me.btDrwDel)
        Me.tbDrawer.Controls.Add(Me.Label6)
        Me.tbDrawer.Controls.Add(Me.dgDrw)
        Me.tbDrawer.Location = New System.Drawing.Point(4, 73)
        Me.tbDrawer.Name = "tbDrawer"
        Me.tbDrawer.Padding = New System.Windows.Forms.Padding(3)
        Me.tbDrawer.Size = New System.Drawing.Size(772, 506)
        Me.tbDrawer.TabIndex = 3
        Me.tbDrawer.Text = "Drawer"
        Me.tbDrawer.UseVisualStyleBackColor = True
        '
        'btDrwDel
        '
        Me.btDrwDel.Location = New System.Drawing.Point(6, 296)
        Me.btDrwDel.Name = "btDrwDel"
        Me.btDrwDel.Size = New System.Drawing.Size(75, 23)
        Me.btDrwDel.TabIndex = 2
        Me.btDrwDel.Text = "Delete"
        Me.btDrwDel.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Drawer setting"
        '
        'dgDrw
        '
        Me.dgDrw.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle62.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle62.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle62.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle62.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle62.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle62.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgDrw.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle62
        Me.dgDrw.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle63.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle63.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle63.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle63.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle63.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle63.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle63.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgDrw.DefaultCellStyle = DataGridViewCellStyle63
        Me.dgDrw.Location = New System.Drawing.Point(6, 24)
        Me.dgDrw.Name = "dgDrw"
        Me.dgDrw.Size = New System.Drawing.Size(760, 266)
        Me.dgDrw.TabIndex = 1
        '
        'tbMenuBtn
        '
        Me.tbMenuBtn.Controls.Add(Me.updnPropColNum)
        Me.tbMenuBtn.Controls.Add(Me.lbPropColNum)
        Me.tbMenuBtn.Controls.Add(Me.cbPropScreenMode)
        Me.tbMenuBtn.Controls.Add(Me.lbPropScnMode)
        Me.tbMenuBtn.Controls.Add(Me.updnPropFontSize)
        Me.tbMenuBtn.Controls.Add(Me.Label13)
        Me.tbMenuBtn.Controls.Add(Me.cbMenuUIMode)
        Me.tbMenuBtn.Controls.Add(Me.lbMenuTouchScnMode)
        Me.tbMenuBtn.Controls.Add(Me.ckPCMenuGotoRootAfterOrder)
        Me.tbMenuBtn.Controls.Add(Me.updnMnFontSize)
        Me.tbMenuBtn.Controls.Add(Me.updnRowHeight)
        Me.tbMenuBtn.Controls.Add(Me.updnMnColNum)
        Me.tbMenuBtn.Controls.Add(Me.Label12)
        Me.tbMenuBtn.Controls.Add(Me.updnCatColNum)
        Me.tbMenuBtn.Controls.Add(Me.Label11)
        Me.tbMenuBtn.Controls.Add(Me.updnCatRowNum)
        Me.tbMenuBtn.Controls.Add(Me.Label9)
        Me.tbMenuBtn.Controls.Add(Me.Label4)
        Me.tbMenuBtn.Controls.Add(Me.Label8)
        Me.tbMenuBtn.Controls.Add(Me.ckMobileMenuGotoRootAfterOrder)
        Me.tbMenuBtn.Controls.Add(Me.ckSwapMenu)
        Me.tbMenuBtn.Location = New System.Drawing.Point(4, 73)
        Me.tbMenuBtn.Name = "tbMenuBtn"
        Me.tbMenuBtn.Padding = New System.Windows.Forms.Padding(3)
        Me.tbMenuBtn.Size = New System.Drawing.Size(772, 506)
        Me.tbMenuBtn.TabIndex = 2
        Me.tbMenuBtn.Text = "Menu Button"
        Me.tbMenuBtn.UseVisualStyleBackColor = True
        '
        'updnPropColNum
        '
        Me.updnPropColNum.Location = New System.Drawing.Point(518, 61)
        Me.updnPropColNum.Name = "updnPropColNum"
        Me.updnPropColNum.Size = New System.Drawing.Size(72, 20)
        Me.updnPropColNum.TabIndex = 73
        '
        'lbPropColNum
        '
        Me.lbPropColNum.Location = New System.Drawing.Point(370, 63)
        Me.lbPropColNum.Name = "lbPropColNum"
        Me.lbPropColNum.Size = New System.Drawing.Size(142, 13)
        Me.lbPropColNum.TabIndex = 72
        Me.lbPropColNum.Text = "Property Num of Column"
        Me.lbPropColNum.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cbPropScreenMode
        '
        Me.cbPropScreenMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPropScreenMode.FormattingEnabled = True
        Me.cbPropScreenMode.Location = New System.Drawing.Point(518, 34)
        Me.cbPropScreenMode.Name = "cbPropScreenMode"
        Me.cbPropScreenMode.Size = New System.Drawing.Size(131, 21)
        Me.cbPropScreenMode.TabIndex = 71
        '
        'lbPropScnMode
        '
        Me.lbPropScnMode.Location = New System.Drawing.Point(386, 37)
        Me.lbPropScnMode.Name = "lbPropScnMode"
        Me.lbPropScnMode.Size = New System.Drawing.Size(126, 13)
        Me.lbPropScnMode.TabIndex = 70
        Me.lbPropScnMode.Text = "Property Screen Mode"
        Me.lbPropScnMode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'updnPropFontSize
        '
        Me.updnPropFontSize.Location = New System.Drawing.Point(518, 87)
        Me.updnPropFontSize.Name = "updnPropFontSize"
        Me.updnPropFontSize.Size = New System.Drawing.Size(72, 20)
        Me.updnPropFontSize.TabIndex = 69
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(389, 89)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(123, 13)
        Me.Label13.TabIndex = 68
        Me.Label13.Text = "Property Font Size"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cbMenuUIMode
        '
        Me.cbMenuUIMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMenuUIMode.FormattingEnabled = True
        Me.cbMenuUIMode.Location = New System.Drawing.Point(211, 34)
        Me.cbMenuUIMode.Name = "cbMenuUIMode"
        Me.cbMenuUIMode.Size = New System.Drawing.Size(106, 21)
        Me.cbMenuUIMode.TabIndex = 55
        '
        'lbMenuTouchScnMode
        '
        Me.lbMenuTouchScnMode.Location = New System.Drawing.Point(29, 37)
        Me.lbMenuTouchScnMode.Name = "lbMenuTouchScnMode"
        Me.lbMenuTouchScnMode.Size = New System.Drawing.Size(174, 13)
        Me.lbMenuTouchScnMode.TabIndex = 54
        Me.lbMenuTouchScnMode.Text = "Menu Touch Mode"
        Me.lbMenuTouchScnMode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ckPCMenuGotoRootAfterOrder
        '
        Me.ckPCMenuGotoRootAfterOrder.AutoSize = True
        Me.ckPCMenuGotoRootAfterOrder.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckPCMenuGotoRootAfterOrder.Location = New System.Drawing.Point(46, 238)
        Me.ckPCMenuGotoRootAfterOrder.Name = "ckPCMenuGotoRootAfterOrder"
        Me.ckPCMenuGotoRootAfterOrder.Size = New System.Drawing.Size(179, 17)
        Me.ckPCMenuGotoRootAfterOrder.TabIndex = 14
        Me.ckPCMenuGotoRootAfterOrder.Text = "PC Menu Goto Root After Order "
        Me.ckPCMenuGotoRootAfterOrder.UseVisualStyleBackColor = True
        '
        'updnMnFontSize
        '
        Me.updnMnFontSize.Location = New System.Drawing.Point(211, 165)
        Me.updnMnFontSize.Name = "updnMnFontSize"
        Me.updnMnFontSize.Size = New System.Drawing.Size(72, 20)
        Me.updnMnFontSize.TabIndex = 9
        '
        'updnRowHeight
        '
        Me.updnRowHeight.Location = New System.Drawing.Point(211, 139)
        Me.updnRowHeight.Name = "updnRowHeight"
        Me.updnRowHeight.Size = New System.Drawing.Size(72, 20)
        Me.updnRowHeight.TabIndex = 7
        '
        'updnMnColNum
        '
        Me.updnMnColNum.Location = New System.Drawing.Point(211, 113)
        Me.updnMnColNum.Name = "updnMnColNum"
        Me.updnMnColNum.Size = New System.Drawing.Size(72, 20)
        Me.updnMnColNum.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(61, 168)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(142, 13)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "Menu Font Size"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'updnCatColNum
        '
        Me.updnCatColNum.Location = New System.Drawing.Point(211, 87)
        Me.updnCatColNum.Name = "updnCatColNum"
        Me.updnCatColNum.Size = New System.Drawing.Size(72, 20)
        Me.updnCatColNum.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(61, 142)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(142, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Height of Row"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'updnCatRowNum
        '
        Me.updnCatRowNum.Location = New System.Drawing.Point(211, 61)
        Me.updnCatRowNum.Name = "updnCatRowNum"
        Me.updnCatRowNum.Size = New System.Drawing.Size(72, 20)
        Me.updnCatRowNum.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(61, 116)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(142, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Item Num of Column"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(77, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(126, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Category Num of Row"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(61, 90)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(142, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Category Num of Column"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ckMobileMenuGotoRootAfterOrder
        '
        Me.ckMobileMenuGotoRootAfterOrder.AutoSize = True
        Me.ckMobileMenuGotoRootAfterOrder.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckMobileMenuGotoRootAfterOrder.Location = New System.Drawing.Point(29, 214)
        Me.ckMobileMenuGotoRootAfterOrder.Name = "ckMobileMenuGotoRootAfterOrder"
        Me.ckMobileMenuGotoRootAfterOrder.Size = New System.Drawing.Size(196, 17)
        Me.ckMobileMenuGotoRootAfterOrder.TabIndex = 13
        Me.ckMobileMenuGotoRootAfterOrder.Text = "Mobile Menu Goto Root After Order "
        Me.ckMobileMenuGotoRootAfterOrder.UseVisualStyleBackColor = True
        '
        'ckSwapMenu
        '
        Me.ckSwapMenu.AutoSize = True
        Me.ckSwapMenu.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckSwapMenu.Location = New System.Drawing.Point(95, 191)
        Me.ckSwapMenu.Name = "ckSwapMenu"
        Me.ckSwapMenu.Size = New System.Drawing.Size(130, 17)
        Me.ckSwapMenu.TabIndex = 12
        Me.ckSwapMenu.Text = "Menu Swap Selection"
        Me.ckSwapMenu.UseVisualStyleBackColor = True
        '
        'tbReport
        '
        Me.tbReport.Controls.Add(Me.GroupBox6)
        Me.tbReport.Controls.Add(Me.GroupBox5)
        Me.tbReport.Controls.Add(Me.ckTimeAttShowAllDate)
        Me.tbReport.Controls.Add(Me.txtReportMaxRoll)
        Me.tbReport.Controls.Add(Me.Label52)
        Me.tbReport.Location = New System.Drawing.Point(4, 73)
        Me.tbReport.Name = "tbReport"
        Me.tbReport.Padding = New System.Windows.Forms.Padding(3)
        Me.tbReport.Size = New System.Drawing.Size(772, 506)
        Me.tbReport.TabIndex = 4
        Me.tbReport.Text = "Report"
        Me.tbReport.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.ckEodNoPrint)
        Me.GroupBox6.Controls.Add(Me.lbxRptSelEod)
        Me.GroupBox6.Location = New System.Drawing.Point(495, 16)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(260, 470)
        Me.GroupBox6.TabIndex = 12
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "EOD Report"
        '
        'ckEodNoPrint
        '
        Me.ckEodNoPrint.AutoSize = True
        Me.ckEodNoPrint.Location = New System.Drawing.Point(8, 20)
        Me.ckEodNoPrint.Name = "ckEodNoPrint"
        Me.ckEodNoPrint.Size = New System.Drawing.Size(64, 17)
        Me.ckEodNoPrint.TabIndex = 11
        Me.ckEodNoPrint.Text = "No Print"
        Me.ckEodNoPrint.UseVisualStyleBackColor = True
        '
        'lbxRptSelEod
        '
        Me.lbxRptSelEod.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbxRptSelEod.CheckOnClick = True
        Me.lbxRptSelEod.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbxRptSelEod.FormattingEnabled = True
        Me.lbxRptSelEod.Location = New System.Drawing.Point(6, 46)
        Me.lbxRptSelEod.Name = "lbxRptSelEod"
        Me.lbxRptSelEod.Size = New System.Drawing.Size(248, 412)
        Me.lbxRptSelEod.TabIndex = 10
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.ckCloseCashNoPrint)
        Me.GroupBox5.Controls.Add(Me.lbxRptSelChr)
        Me.GroupBox5.Location = New System.Drawing.Point(229, 16)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(260, 470)
        Me.GroupBox5.TabIndex = 11
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Close Cash Report"
        '
        'ckCloseCashNoPrint
        '
        Me.ckCloseCashNoPrint.AutoSize = True
        Me.ckCloseCashNoPrint.Location = New System.Drawing.Point(8, 20)
        Me.ckCloseCashNoPrint.Name = "ckCloseCashNoPrint"
        Me.ckCloseCashNoPrint.Size = New System.Drawing.Size(64, 17)
        Me.ckCloseCashNoPrint.TabIndex = 10
        Me.ckCloseCashNoPrint.Text = "No Print"
        Me.ckCloseCashNoPrint.UseVisualStyleBackColor = True
        '
        'lbxRptSelChr
        '
        Me.lbxRptSelChr.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbxRptSelChr.CheckOnClick = True
        Me.lbxRptSelChr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbxRptSelChr.FormattingEnabled = True
        Me.lbxRptSelChr.Location = New System.Drawing.Point(6, 46)
        Me.lbxRptSelChr.Name = "lbxRptSelChr"
        Me.lbxRptSelChr.Size = New System.Drawing.Size(248, 412)
        Me.lbxRptSelChr.TabIndex = 9
        '
        'ckTimeAttShowAllDate
        '
        Me.ckTimeAttShowAllDate.AutoSize = True
        Me.ckTimeAttShowAllDate.Location = New System.Drawing.Point(11, 62)
        Me.ckTimeAttShowAllDate.Name = "ckTimeAttShowAllDate"
        Me.ckTimeAttShowAllDate.Size = New System.Drawing.Size(212, 17)
        Me.ckTimeAttShowAllDate.TabIndex = 8
        Me.ckTimeAttShowAllDate.Text = "Time Attendance Report Show All Date"
        Me.ckTimeAttShowAllDate.UseVisualStyleBackColor = True
        '
        'txtReportMaxRoll
        '
        Me.txtReportMaxRoll.Location = New System.Drawing.Point(106, 33)
        Me.txtReportMaxRoll.MaxLength = 12
        Me.txtReportMaxRoll.Name = "txtReportMaxRoll"
        Me.txtReportMaxRoll.Size = New System.Drawing.Size(89, 20)
        Me.txtReportMaxRoll.TabIndex = 7
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(8, 36)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(92, 13)
        Me.Label52.TabIndex = 6
        Me.Label52.Text = "Report Max Rows"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tbReceipt
        '
        Me.tbReceipt.Controls.Add(Me.txtRcpNameFontSize)
        Me.tbReceipt.Controls.Add(Me.lbRcpNameFontSize)
        Me.tbReceipt.Controls.Add(Me.ckSortingItem_Rcp)
        Me.tbReceipt.Controls.Add(Me.cbPrintRcpPermission)
        Me.tbReceipt.Controls.Add(Me.cbRcpPaperType)
        Me.tbReceipt.Controls.Add(Me.Label49)
        Me.tbReceipt.Controls.Add(Me.cbPntRcp)
        Me.tbReceipt.Controls.Add(Me.lbPntRcp)
        Me.tbReceipt.Controls.Add(Me.cbQueueNoType)
        Me.tbReceipt.Controls.Add(Me.lbQueueNoType)
        Me.tbReceipt.Controls.Add(Me.ckShowZeroAmtPropOnRcp)
        Me.tbReceipt.Controls.Add(Me.ckShowTakeAwayOnRcp)
        Me.tbReceipt.Controls.Add(Me.ckPrintDuplicateRcp)
        Me.tbReceipt.Controls.Add(Me.ckShowICNoOnRcp)
        Me.tbReceipt.Controls.Add(Me.ckRcpItemCombine)
        Me.tbReceipt.Controls.Add(Me.ckRcpItemHideIfLineAmtZero)
        Me.tbReceipt.Controls.Add(Me.cbRcpRefundType)
        Me.tbReceipt.Controls.Add(Me.lbRcpRefundType)
        Me.tbReceipt.Controls.Add(Me.cbPropListType)
        Me.tbReceipt.Controls.Add(Me.Label55)
        Me.tbReceipt.Controls.Add(Me.ckShowPaxOnRcp)
        Me.tbReceipt.Controls.Add(Me.ckShowWeightOnReceipt)
        Me.tbReceipt.Controls.Add(Me.ckDuplicateCopyOnRcp)
        Me.tbReceipt.Controls.Add(Me.cbTrnDtlDesp2)
        Me.tbReceipt.Controls.Add(Me.lbTrnDtlDesp2)
        Me.tbReceipt.Controls.Add(Me.cbReceiptFormat)
        Me.tbReceipt.Controls.Add(Me.lbReceiptFormat)
        Me.tbReceipt.Controls.Add(Me.txtRcpAddrFontSize)
        Me.tbReceipt.Controls.Add(Me.btRcpRoundingType)
        Me.tbReceipt.Controls.Add(Me.ckPrintOutVoidAudit)
        Me.tbReceipt.Controls.Add(Me.cbRcpStyle)
        Me.tbReceipt.Controls.Add(Me.cbRoundAmtType)
        Me.tbReceipt.Controls.Add(Me.txtEndOfReceipt)
        Me.tbReceipt.Controls.Add(Me.Label29)
        Me.tbReceipt.Controls.Add(Me.Label17)
        Me.tbReceipt.Controls.Add(Me.Label18)
        Me.tbReceipt.Controls.Add(Me.Label16)
        Me.tbReceipt.Location = New System.Drawing.Point(4, 73)
        Me.tbReceipt.Name = "tbReceipt"
        Me.tbReceipt.Padding = New System.Windows.Forms.Padding(3)
        Me.tbReceipt.Size = New System.Drawing.Size(772, 506)
        Me.tbReceipt.TabIndex = 5
        Me.tbReceipt.Text = "Receipt"
        Me.tbReceipt.UseVisualStyleBackColor = True
        '
        'txtRcpNameFontSize
        '
        Me.txtRcpNameFontSize.Location = New System.Drawing.Point(643, 7)
        Me.txtRcpNameFontSize.Name = "txtRcpNameFontSize"
        Me.txtRcpNameFontSize.Size = New System.Drawing.Size(64, 20)
        Me.txtRcpNameFontSize.TabIndex = 67
        '
        'lbRcpNameFontSize
        '
        Me.lbRcpNameFontSize.Location = New System.Drawing.Point(487, 10)
        Me.lbRcpNameFontSize.Name = "lbRcpNameFontSize"
        Me.lbRcpNameFontSize.Size = New System.Drawing.Size(150, 13)
        Me.lbRcpNameFontSize.TabIndex = 66
        Me.lbRcpNameFontSize.Text = "Receipt Name Font Size:"
        Me.lbRcpNameFontSize.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ckSortingItem_Rcp
        '
        Me.ckSortingItem_Rcp.AutoSize = True
        Me.ckSortingItem_Rcp.Location = New System.Drawing.Point(380, 9)
        Me.ckSortingItem_Rcp.Name = "ckSortingItem_Rcp"
        Me.ckSortingItem_Rcp.Size = New System.Drawing.Size(82, 17)
        Me.ckSortingItem_Rcp.TabIndex = 65
        Me.ckSortingItem_Rcp.Text = "Sorting Item"
        Me.ckSortingItem_Rcp.UseVisualStyleBackColor = True
        '
        'cbPrintRcpPermission
        '
        Me.cbPrintRcpPermission.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPrintRcpPermission.FormattingEnabled = True
        Me.cbPrintRcpPermission.Location = New System.Drawing.Point(403, 167)
        Me.cbPrintRcpPermission.Name = "cbPrintRcpPermission"
        Me.cbPrintRcpPermission.Size = New System.Drawing.Size(236, 21)
        Me.cbPrintRcpPermission.TabIndex = 38
        '
        'cbRcpPaperType
        '
        Me.cbRcpPaperType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRcpPaperType.FormattingEnabled = True
        Me.cbRcpPaperType.Location = New System.Drawing.Point(178, 6)
        Me.cbRcpPaperType.Name = "cbRcpPaperType"
        Me.cbRcpPaperType.Size = New System.Drawing.Size(156, 21)
        Me.cbRcpPaperType.TabIndex = 37
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(46, 10)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(126, 13)
        Me.Label49.TabIndex = 36
        Me.Label49.Text = "Receipt Paper Type"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cbPntRcp
        '
        Me.cbPntRcp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPntRcp.FormattingEnabled = True
        Me.cbPntRcp.Location = New System.Drawing.Point(178, 33)
        Me.cbPntRcp.Name = "cbPntRcp"
        Me.cbPntRcp.Size = New System.Drawing.Size(156, 21)
        Me.cbPntRcp.TabIndex = 35
        '
        'lbPntRcp
        '
        Me.lbPntRcp.Location = New System.Drawing.Point(46, 36)
        Me.lbPntRcp.Name = "lbPntRcp"
        Me.lbPntRcp.Size = New System.Drawing.Size(126, 13)
        Me.lbPntRcp.TabIndex = 34
        Me.lbPntRcp.Text = "Print Receipt"
        Me.lbPntRcp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cbQueueNoType
        '
        Me.cbQueueNoType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbQueueNoType.FormattingEnabled = True
        Me.cbQueueNoType.Location = New System.Drawing.Point(178, 253)
        Me.cbQueueNoType.Name = "cbQueueNoType"
        Me.cbQueueNoType.Size = New System.Drawing.Size(157, 21)
        Me.cbQueueNoType.TabIndex = 17
        '
        'lbQueueNoType
        '
        Me.lbQueueNoType.Location = New System.Drawing.Point(45, 255)
        Me.lbQueueNoType.Name = "lbQueueNoType"
        Me.lbQueueNoType.Size = New System.Drawing.Size(126, 13)
        Me.lbQueueNoType.TabIndex = 16
        Me.lbQueueNoType.Text = "Queue No Type"
        Me.lbQueueNoType.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ckShowZeroAmtPropOnRcp
        '
        Me.ckShowZeroAmtPropOnRcp.AutoSize = True
        Me.ckShowZeroAmtPropOnRcp.Location = New System.Drawing.Point(380, 378)
        Me.ckShowZeroAmtPropOnRcp.Name = "ckShowZeroAmtPropOnRcp"
        Me.ckShowZeroAmtPropOnRcp.Size = New System.Drawing.Size(224, 17)
        Me.ckShowZeroAmtPropOnRcp.TabIndex = 24
        Me.ckShowZeroAmtPropOnRcp.Text = "Show Zero Amount Properties On Receipt"
        Me.ckShowZeroAmtPropOnRcp.UseVisualStyleBackColor = True
        '
        'ckShowTakeAwayOnRcp
        '
        Me.ckShowTakeAwayOnRcp.AutoSize = True
        Me.ckShowTakeAwayOnRcp.Location = New System.Drawing.Point(380, 355)
        Me.ckShowTakeAwayOnRcp.Name = "ckShowTakeAwayOnRcp"
        Me.ckShowTakeAwayOnRcp.Size = New System.Drawing.Size(167, 17)
        Me.ckShowTakeAwayOnRcp.TabIndex = 23
        Me.ckShowTakeAwayOnRcp.Text = "Show Take Away On Receipt"
        Me.ckShowTakeAwayOnRcp.UseVisualStyleBackColor = True
        '
        'ckPrintDuplicateRcp
        '
        Me.ckPrintDuplicateRcp.AutoSize = True
        Me.ckPrintDuplicateRcp.Location = New System.Drawing.Point(380, 217)
        Me.ckPrintDuplicateRcp.Name = "ckPrintDuplicateRcp"
        Me.ckPrintDuplicateRcp.Size = New System.Drawing.Size(135, 17)
        Me.ckPrintDuplicateRcp.TabIndex = 22
        Me.ckPrintDuplicateRcp.Text = "Print Duplicate Receipt"
        Me.ckPrintDuplicateRcp.UseVisualStyleBackColor = True
        '
        'ckShowICNoOnRcp
        '
        Me.ckShowICNoOnRcp.AutoSize = True
        Me.ckShowICNoOnRcp.Location = New System.Drawing.Point(380, 332)
        Me.ckShowICNoOnRcp.Name = "ckShowICNoOnRcp"
        Me.ckShowICNoOnRcp.Size = New System.Drawing.Size(140, 17)
        Me.ckShowICNoOnRcp.TabIndex = 21
        Me.ckShowICNoOnRcp.Text = "Show IC No On Receipt"
        Me.ckShowICNoOnRcp.UseVisualStyleBackColor = True
        '
        'ckRcpItemCombine
        '
        Me.ckRcpItemCombine.AutoSize = True
        Me.ckRcpItemCombine.Location = New System.Drawing.Point(380, 263)
        Me.ckRcpItemCombine.Name = "ckRcpItemCombine"
        Me.ckRcpItemCombine.Size = New System.Drawing.Size(130, 17)
        Me.ckRcpItemCombine.TabIndex = 15
        Me.ckRcpItemCombine.Text = "Receipt Item Combine"
        Me.ckRcpItemCombine.UseVisualStyleBackColor = True
        '
        'ckRcpItemHideIfLineAmtZero
        '
        Me.ckRcpItemHideIfLineAmtZero.AutoSize = True
        Me.ckRcpItemHideIfLineAmtZero.Location = New System.Drawing.Point(380, 240)
        Me.ckRcpItemHideIfLineAmtZero.Name = "ckRcpItemHideIfLineAmtZero"
        Me.ckRcpItemHideIfLineAmtZero.Size = New System.Drawing.Size(167, 17)
        Me.ckRcpItemHideIfLineAmtZero.TabIndex = 14
        Me.ckRcpItemHideIfLineAmtZero.Text = "Hide Item If Line Amount Zero"
        Me.ckRcpItemHideIfLineAmtZero.UseVisualStyleBackColor = True
        '
        'cbRcpRefundType
        '
        Me.cbRcpRefundType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRcpRefundType.FormattingEnabled = True
        Me.cbRcpRefundType.Location = New System.Drawing.Point(589, 465)
        Me.cbRcpRefundType.Name = "cbRcpRefundType"
        Me.cbRcpRefundType.Size = New System.Drawing.Size(157, 21)
        Me.cbRcpRefundType.TabIndex = 31
        Me.cbRcpRefundType.Visible = False
        '
        'lbRcpRefundType
        '
        Me.lbRcpRefundType.Location = New System.Drawing.Point(421, 469)
        Me.lbRcpRefundType.Name = "lbRcpRefundType"
        Me.lbRcpRefundType.Size = New System.Drawing.Size(162, 18)
        Me.lbRcpRefundType.TabIndex = 30
        Me.lbRcpRefundType.Text = "Receipt Refund Payment Type"
        Me.lbRcpRefundType.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lbRcpRefundType.Visible = False
        '
        'cbPropListType
        '
        Me.cbPropListType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPropListType.FormattingEnabled = True
        Me.cbPropListType.Location = New System.Drawing.Point(178, 200)
        Me.cbPropListType.Name = "cbPropListType"
        Me.cbPropListType.Size = New System.Drawing.Size(157, 21)
        Me.cbPropListType.TabIndex = 29
        '
        'Label55
        '
        Me.Label55.Location = New System.Drawing.Point(46, 204)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(126, 13)
        Me.Label55.TabIndex = 28
        Me.Label55.Text = "Properties List Type"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ckShowPaxOnRcp
        '
        Me.ckShowPaxOnRcp.AutoSize = True
        Me.ckShowPaxOnRcp.Location = New System.Drawing.Point(380, 309)
        Me.ckShowPaxOnRcp.Name = "ckShowPaxOnRcp"
        Me.ckShowPaxOnRcp.Size = New System.Drawing.Size(131, 17)
        Me.ckShowPaxOnRcp.TabIndex = 20
        Me.ckShowPaxOnRcp.Text = "Show Pax On Receipt"
        Me.ckShowPaxOnRcp.UseVisualStyleBackColor = True
        '
        'ckShowWeightOnReceipt
        '
        Me.ckShowWeightOnReceipt.AutoSize = True
        Me.ckShowWeightOnReceipt.Location = New System.Drawing.Point(380, 286)
        Me.ckShowWeightOnReceipt.Name = "ckShowWeightOnReceipt"
        Me.ckShowWeightOnReceipt.Size = New System.Drawing.Size(147, 17)
        Me.ckShowWeightOnReceipt.TabIndex = 19
        Me.ckShowWeightOnReceipt.Text = "Show Weight On Receipt"
        Me.ckShowWeightOnReceipt.UseVisualStyleBackColor = True
        '
        'ckDuplicateCopyOnRcp
        '
        Me.ckDuplicateCopyOnRcp.AutoSize = True
        Me.ckDuplicateCopyOnRcp.Location = New System.Drawing.Point(380, 147)
        Me.ckDuplicateCopyOnRcp.Name = "ckDuplicateCopyOnRcp"
        Me.ckDuplicateCopyOnRcp.Size = New System.Drawing.Size(169, 17)
        Me.ckDuplicateCopyOnRcp.TabIndex = 18
        Me.ckDuplicateCopyOnRcp.Text = "Print Receipt Need Permission"
        Me.ckDuplicateCopyOnRcp.UseVisualStyleBackColor = True
        '
        'cbTrnDtlDesp2
        '
        Me.cbTrnDtlDesp2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTrnDtlDesp2.FormattingEnabled = True
        Me.cbTrnDtlDesp2.Location = New System.Drawing.Point(178, 173)
        Me.cbTrnDtlDesp2.Name = "cbTrnDtlDesp2"
        Me.cbTrnDtlDesp2.Size = New System.Drawing.Size(156, 21)
        Me.cbTrnDtlDesp2.TabIndex = 8
        '
        'lbTrnDtlDesp2
        '
        Me.lbTrnDtlDesp2.Location = New System.Drawing.Point(45, 175)
        Me.lbTrnDtlDesp2.Name = "lbTrnDtlDesp2"
        Me.lbTrnDtlDesp2.Size = New System.Drawing.Size(126, 13)
        Me.lbTrnDtlDesp2.TabIndex = 7
        Me.lbTrnDtlDesp2.Text = "Trans Detail Format"
        Me.lbTrnDtlDesp2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cbReceiptFormat
        '
        Me.cbReceiptFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbReceiptFormat.FormattingEnabled = True
        Me.cbReceiptFormat.Location = New System.Drawing.Point(178, 145)
        Me.cbReceiptFormat.Name = "cbReceiptFormat"
        Me.cbReceiptFormat.Size = New System.Drawing.Size(156, 21)
        Me.cbReceiptFormat.TabIndex = 6
        '
        'lbReceiptFormat
        '
        Me.lbReceiptFormat.Location = New System.Drawing.Point(45, 148)
        Me.lbReceiptFormat.Name = "lbReceiptFormat"
        Me.lbReceiptFormat.Size = New System.Drawing.Size(126, 13)
        Me.lbReceiptFormat.TabIndex = 5
        Me.lbReceiptFormat.Text = "Receipt Format"
        Me.lbReceiptFormat.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtRcpAddrFontSize
        '
        Me.txtRcpAddrFontSize.Location = New System.Drawing.Point(643, 33)
        Me.txtRcpAddrFontSize.Name = "txtRcpAddrFontSize"
        Me.txtRcpAddrFontSize.Size = New System.Drawing.Size(64, 20)
        Me.txtRcpAddrFontSize.TabIndex = 10
        '
        'btRcpRoundingType
        '
        Me.btRcpRoundingType.Location = New System.Drawing.Point(341, 401)
        Me.btRcpRoundingType.Name = "btRcpRoundingType"
        Me.btRcpRoundingType.Size = New System.Drawing.Size(206, 23)
        Me.btRcpRoundingType.TabIndex = 27
        Me.btRcpRoundingType.Text = "View Rounding Type Information"
        Me.btRcpRoundingType.UseVisualStyleBackColor = True
        '
        'ckPrintOutVoidAudit
        '
        Me.ckPrintOutVoidAudit.AutoSize = True
        Me.ckPrintOutVoidAudit.Location = New System.Drawing.Point(380, 194)
        Me.ckPrintOutVoidAudit.Name = "ckPrintOutVoidAudit"
        Me.ckPrintOutVoidAudit.Size = New System.Drawing.Size(113, 17)
        Me.ckPrintOutVoidAudit.TabIndex = 11
        Me.ckPrintOutVoidAudit.Text = "Printout Void Audit"
        Me.ckPrintOutVoidAudit.UseVisualStyleBackColor = True
        '
        'cbRcpStyle
        '
        Me.cbRcpStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRcpStyle.FormattingEnabled = True
        Me.cbRcpStyle.Items.AddRange(New Object() {"Normal", "Small", "Large", "Text"})
        Me.cbRcpStyle.Location = New System.Drawing.Point(178, 117)
        Me.cbRcpStyle.Name = "cbRcpStyle"
        Me.cbRcpStyle.Size = New System.Drawing.Size(286, 21)
        Me.cbRcpStyle.TabIndex = 4
        '
        'cbRoundAmtType
        '
        Me.cbRoundAmtType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRoundAmtType.FormattingEnabled = True
        Me.cbRoundAmtType.Location = New System.Drawing.Point(178, 403)
        Me.cbRoundAmtType.Name = "cbRoundAmtType"
        Me.cbRoundAmtType.Size = New System.Drawing.Size(156, 21)
        Me.cbRoundAmtType.TabIndex = 26
        '
        'txtEndOfReceipt
        '
        Me.txtEndOfReceipt.Location = New System.Drawing.Point(178, 60)
        Me.txtEndOfReceipt.MaxLength = 1000
        Me.txtEndOfReceipt.Multiline = True
        Me.txtEndOfReceipt.Name = "txtEndOfReceipt"
        Me.txtEndOfReceipt.Size = New System.Drawing.Size(286, 52)
        Me.txtEndOfReceipt.TabIndex = 2
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(45, 121)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(126, 13)
        Me.Label29.TabIndex = 3
        Me.Label29.Text = "Report style"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(45, 404)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(126, 13)
        Me.Label17.TabIndex = 25
        Me.Label17.Text = "Rounding Amount Type"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(487, 36)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(150, 13)
        Me.Label18.TabIndex = 9
        Me.Label18.Text = "Receipt Address Font Size:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(45, 64)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(126, 13)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "End of Receipt"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tbDept
        '
        Me.tbDept.Controls.Add(Me.updnKtnTopMargin)
        Me.tbDept.Controls.Add(Me.lbKtnTopMargin)
        Me.tbDept.Controls.Add(Me.updnKtnTktFontSizeDtl)
        Me.tbDept.Controls.Add(Me.lbKtnTktFontPointDtl)
        Me.tbDept.Controls.Add(Me.updnKtnTktFontSizeHdr)
        Me.tbDept.Controls.Add(Me.lbKtnTktFontPointHdr)
        Me.tbDept.Controls.Add(Me.ckSortingItem_KtnTkt)
        Me.tbDept.Controls.Add(Me.gbxKtnList)
        Me.tbDept.Controls.Add(Me.cbKitchenHeaderStyle)
        Me.tbDept.Controls.Add(Me.lbKitchenHeaderStyle)
        Me.tbDept.Controls.Add(Me.ckSendToDeptAfterPayment)
        Me.tbDept.Controls.Add(Me.ckTakeAwayNoSplit)
        Me.tbDept.Controls.Add(Me.ckPrintMoveTable)
        Me.tbDept.Controls.Add(Me.ckPrintModifyItem)
        Me.tbDept.Controls.Add(Me.ckPrintDeleteItem)
        Me.tbDept.Controls.Add(Me.cbKitchenPriceStyle)
        Me.tbDept.Controls.Add(Me.Label57)
        Me.tbDept.Controls.Add(Me.cbKitchenStyle)
        Me.tbDept.Controls.Add(Me.Label53)
        Me.tbDept.Controls.Add(Me.txtHeaderProp)
        Me.tbDept.Controls.Add(Me.lbHeaderProp)
        Me.tbDept.Controls.Add(Me.ckKtnPntKtnName)
        Me.tbDept.Controls.Add(Me.ckKtnPntPax)
        Me.tbDept.Controls.Add(Me.ckMustSendKitchen)
        Me.tbDept.Controls.Add(Me.ckPrintOutDeleteItemAfterSendAudit)
        Me.tbDept.Controls.Add(Me.ckHideAtt)
        Me.tbDept.Controls.Add(Me.ckItemRowOneLine)
        Me.tbDept.Controls.Add(Me.ckItemRowNoLine)
        Me.tbDept.Controls.Add(Me.ckPrintTotalAmount)
        Me.tbDept.Controls.Add(Me.ckPrintSendOnly)
        Me.tbDept.Location = New System.Drawing.Point(4, 73)
        Me.tbDept.Name = "tbDept"
        Me.tbDept.Padding = New System.Windows.Forms.Padding(3)
        Me.tbDept.Size = New System.Drawing.Size(772, 506)
        Me.tbDept.TabIndex = 6
        Me.tbDept.Text = "Department"
        Me.tbDept.UseVisualStyleBackColor = True
        '
        'updnKtnTopMargin
        '
        Me.updnKtnTopMargin.Location = New System.Drawing.Point(364, 364)
        Me.updnKtnTopMargin.Name = "updnKtnTopMargin"
        Me.updnKtnTopMargin.Size = New System.Drawing.Size(72, 20)
        Me.updnKtnTopMargin.TabIndex = 73
        '
        'lbKtnTopMargin
        '
        Me.lbKtnTopMargin.Location = New System.Drawing.Point(255, 366)
        Me.lbKtnTopMargin.Name = "lbKtnTopMargin"
        Me.lbKtnTopMargin.Size = New System.Drawing.Size(103, 13)
        Me.lbKtnTopMargin.TabIndex = 72
        Me.lbKtnTopMargin.Text = "Printer Margin Top"
        Me.lbKtnTopMargin.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'updnKtnTktFontSizeDtl
        '
        Me.updnKtnTktFontSizeDtl.Location = New System.Drawing.Point(177, 390)
        Me.updnKtnTktFontSizeDtl.Name = "updnKtnTktFontSizeDtl"
        Me.updnKtnTktFontSizeDtl.Size = New System.Drawing.Size(72, 20)
        Me.updnKtnTktFontSizeDtl.TabIndex = 71
        '
        'lbKtnTktFontPointDtl
        '
        Me.lbKtnTktFontPointDtl.Location = New System.Drawing.Point(54, 393)
        Me.lbKtnTktFontPointDtl.Name = "lbKtnTktFontPointDtl"
        Me.lbKtnTktFontPointDtl.Size = New System.Drawing.Size(117, 13)
        Me.lbKtnTktFontPointDtl.TabIndex = 70
        Me.lbKtnTktFontPointDtl.Text = "Font Size Point Detail"
        Me.lbKtnTktFontPointDtl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'updnKtnTktFontSizeHdr
        '
        Me.updnKtnTktFontSizeHdr.Location = New System.Drawing.Point(177, 364)
        Me.updnKtnTktFontSizeHdr.Name = "updnKtnTktFontSizeHdr"
        Me.updnKtnTktFontSizeHdr.Size = New System.Drawing.Size(72, 20)
        Me.updnKtnTktFontSizeHdr.TabIndex = 69
        '
        'lbKtnTktFontPointHdr
        '
        Me.lbKtnTktFontPointHdr.Location = New System.Drawing.Point(49, 366)
        Me.lbKtnTktFontPointHdr.Name = "lbKtnTktFontPointHdr"
        Me.lbKtnTktFontPointHdr.Size = New System.Drawing.Size(122, 13)
        Me.lbKtnTktFontPointHdr.TabIndex = 68
        Me.lbKtnTktFontPointHdr.Text = "Font Size Point Header"
        Me.lbKtnTktFontPointHdr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ckSortingItem_KtnTkt
        '
        Me.ckSortingItem_KtnTkt.AutoSize = True
        Me.ckSortingItem_KtnTkt.Location = New System.Drawing.Point(34, 14)
        Me.ckSortingItem_KtnTkt.Name = "ckSortingItem_KtnTkt"
        Me.ckSortingItem_KtnTkt.Size = New System.Drawing.Size(82, 17)
        Me.ckSortingItem_KtnTkt.TabIndex = 65
        Me.ckSortingItem_KtnTkt.Text = "Sorting Item"
        Me.ckSortingItem_KtnTkt.UseVisualStyleBackColor = True
        '
        'gbxKtnList
        '
        Me.gbxKtnList.Controls.Add(Me.updnKtnListFontSizeHdr)
        Me.gbxKtnList.Controls.Add(Me.lbKtnListFontSizePointHdr)
        Me.gbxKtnList.Controls.Add(Me.ckSortingItem_KtnList)
        Me.gbxKtnList.Controls.Add(Me.updnKtnListFontSizeDtl)
        Me.gbxKtnList.Controls.Add(Me.lbKtnListFontSizePoint)
        Me.gbxKtnList.Controls.Add(Me.cbKtnListNameType)
        Me.gbxKtnList.Controls.Add(Me.lbKtnListNameType)
        Me.gbxKtnList.Controls.Add(Me.ckKtnListShowProp)
        Me.gbxKtnList.Controls.Add(Me.txtKtnListDeptName)
        Me.gbxKtnList.Controls.Add(Me.lbKtnListDeptName)
        Me.gbxKtnList.Controls.Add(Me.txtKtnListPntName)
        Me.gbxKtnList.Controls.Add(Me.lbKtnListPntName)
        Me.gbxKtnList.Location = New System.Drawing.Point(357, 54)
        Me.gbxKtnList.Name = "gbxKtnList"
        Me.gbxKtnList.Size = New System.Drawing.Size(386, 207)
        Me.gbxKtnList.TabIndex = 18
        Me.gbxKtnList.TabStop = False
        Me.gbxKtnList.Text = "Kitchen List Setting"
        '
        'updnKtnListFontSizeHdr
        '
        Me.updnKtnListFontSizeHdr.Location = New System.Drawing.Point(132, 98)
        Me.updnKtnListFontSizeHdr.Name = "updnKtnListFontSizeHdr"
        Me.updnKtnListFontSizeHdr.Size = New System.Drawing.Size(72, 20)
        Me.updnKtnListFontSizeHdr.TabIndex = 67
        '
        'lbKtnListFontSizePointHdr
        '
        Me.lbKtnListFontSizePointHdr.Location = New System.Drawing.Point(4, 100)
        Me.lbKtnListFontSizePointHdr.Name = "lbKtnListFontSizePointHdr"
        Me.lbKtnListFontSizePointHdr.Size = New System.Drawing.Size(122, 13)
        Me.lbKtnListFontSizePointHdr.TabIndex = 66
        Me.lbKtnListFontSizePointHdr.Text = "Font Size Point Header"
        Me.lbKtnListFontSizePointHdr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ckSortingItem_KtnList
        '
        Me.ckSortingItem_KtnList.AutoSize = True
        Me.ckSortingItem_KtnList.Location = New System.Drawing.Point(132, 173)
        Me.ckSortingItem_KtnList.Name = "ckSortingItem_KtnList"
        Me.ckSortingItem_KtnList.Size = New System.Drawing.Size(82, 17)
        Me.ckSortingItem_KtnList.TabIndex = 65
        Me.ckSortingItem_KtnList.Text = "Sorting Item"
        Me.ckSortingItem_KtnList.UseVisualStyleBackColor = True
        '
        'updnKtnListFontSizeDtl
        '
        Me.updnKtnListFontSizeDtl.Location = New System.Drawing.Point(132, 124)
        Me.updnKtnListFontSizeDtl.Name = "updnKtnListFontSizeDtl"
        Me.updnKtnListFontSizeDtl.Size = New System.Drawing.Size(72, 20)
        Me.updnKtnListFontSizeDtl.TabIndex = 36
        '
        'lbKtnListFontSizePoint
        '
        Me.lbKtnListFontSizePoint.Location = New System.Drawing.Point(9, 127)
        Me.lbKtnListFontSizePoint.Name = "lbKtnListFontSizePoint"
        Me.lbKtnListFontSizePoint.Size = New System.Drawing.Size(117, 13)
        Me.lbKtnListFontSizePoint.TabIndex = 35
        Me.lbKtnListFontSizePoint.Text = "Font Size Point Detail"
        Me.lbKtnListFontSizePoint.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cbKtnListNameType
        '
        Me.cbKtnListNameType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbKtnListNameType.FormattingEnabled = True
        Me.cbKtnListNameType.Location = New System.Drawing.Point(132, 71)
        Me.cbKtnListNameType.Name = "cbKtnListNameType"
        Me.cbKtnListNameType.Size = New System.Drawing.Size(141, 21)
        Me.cbKtnListNameType.TabIndex = 33
        '
        'lbKtnListNameType
        '
        Me.lbKtnListNameType.Location = New System.Drawing.Point(53, 75)
        Me.lbKtnListNameType.Name = "lbKtnListNameType"
        Me.lbKtnListNameType.Size = New System.Drawing.Size(73, 13)
        Me.lbKtnListNameType.TabIndex = 34
        Me.lbKtnListNameType.Text = "Name Type"
        Me.lbKtnListNameType.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ckKtnListShowProp
        '
        Me.ckKtnListShowProp.AutoSize = True
        Me.ckKtnListShowProp.Location = New System.Drawing.Point(132, 150)
        Me.ckKtnListShowProp.Name = "ckKtnListShowProp"
        Me.ckKtnListShowProp.Size = New System.Drawing.Size(103, 17)
        Me.ckKtnListShowProp.TabIndex = 14
        Me.ckKtnListShowProp.Text = "Show Properties"
        Me.ckKtnListShowProp.UseVisualStyleBackColor = True
        '
        'txtKtnListDeptName
        '
        Me.txtKtnListDeptName.Location = New System.Drawing.Point(132, 45)
        Me.txtKtnListDeptName.Name = "txtKtnListDeptName"
        Me.txtKtnListDeptName.Size = New System.Drawing.Size(221, 20)
        Me.txtKtnListDeptName.TabIndex = 12
        '
        'lbKtnListDeptName
        '
        Me.lbKtnListDeptName.Location = New System.Drawing.Point(53, 49)
        Me.lbKtnListDeptName.Name = "lbKtnListDeptName"
        Me.lbKtnListDeptName.Size = New System.Drawing.Size(73, 13)
        Me.lbKtnListDeptName.TabIndex = 11
        Me.lbKtnListDeptName.Text = "Department"
        Me.lbKtnListDeptName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtKtnListPntName
        '
        Me.txtKtnListPntName.Location = New System.Drawing.Point(132, 19)
        Me.txtKtnListPntName.Name = "txtKtnListPntName"
        Me.txtKtnListPntName.Size = New System.Drawing.Size(221, 20)
        Me.txtKtnListPntName.TabIndex = 10
        '
        'lbKtnListPntName
        '
        Me.lbKtnListPntName.Location = New System.Drawing.Point(53, 23)
        Me.lbKtnListPntName.Name = "lbKtnListPntName"
        Me.lbKtnListPntName.Size = New System.Drawing.Size(73, 13)
        Me.lbKtnListPntName.TabIndex = 9
        Me.lbKtnListPntName.Text = "Printer Name"
        Me.lbKtnListPntName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cbKitchenHeaderStyle
        '
        Me.cbKitchenHeaderStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbKitchenHeaderStyle.FormattingEnabled = True
        Me.cbKitchenHeaderStyle.Location = New System.Drawing.Point(160, 443)
        Me.cbKitchenHeaderStyle.Name = "cbKitchenHeaderStyle"
        Me.cbKitchenHeaderStyle.Size = New System.Drawing.Size(157, 21)
        Me.cbKitchenHeaderStyle.TabIndex = 17
        '
        'lbKitchenHeaderStyle
        '
        Me.lbKitchenHeaderStyle.Location = New System.Drawing.Point(28, 446)
        Me.lbKitchenHeaderStyle.Name = "lbKitchenHeaderStyle"
        Me.lbKitchenHeaderStyle.Size = New System.Drawing.Size(126, 13)
        Me.lbKitchenHeaderStyle.TabIndex = 16
        Me.lbKitchenHeaderStyle.Text = "Kitchen Header Style"
        Me.lbKitchenHeaderStyle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ckSendToDeptAfterPayment
        '
        Me.ckSendToDeptAfterPayment.AutoSize = True
        Me.ckSendToDeptAfterPayment.Location = New System.Drawing.Point(34, 152)
        Me.ckSendToDeptAfterPayment.Name = "ckSendToDeptAfterPayment"
        Me.ckSendToDeptAfterPayment.Size = New System.Drawing.Size(226, 17)
        Me.ckSendToDeptAfterPayment.TabIndex = 15
        Me.ckSendToDeptAfterPayment.Text = "Send To Dept After Payment Is Completed"
        Me.ckSendToDeptAfterPayment.UseVisualStyleBackColor = True
        '
        'ckTakeAwayNoSplit
        '
        Me.ckTakeAwayNoSplit.AutoSize = True
        Me.ckTakeAwayNoSplit.Location = New System.Drawing.Point(34, 314)
        Me.ckTakeAwayNoSplit.Name = "ckTakeAwayNoSplit"
        Me.ckTakeAwayNoSplit.Size = New System.Drawing.Size(174, 17)
        Me.ckTakeAwayNoSplit.TabIndex = 14
        Me.ckTakeAwayNoSplit.Text = "Take away no split item printing"
        Me.ckTakeAwayNoSplit.UseVisualStyleBackColor = True
        '
        'ckPrintMoveTable
        '
        Me.ckPrintMoveTable.AutoSize = True
        Me.ckPrintMoveTable.Location = New System.Drawing.Point(34, 83)
        Me.ckPrintMoveTable.Name = "ckPrintMoveTable"
        Me.ckPrintMoveTable.Size = New System.Drawing.Size(136, 17)
        Me.ckPrintMoveTable.TabIndex = 2
        Me.ckPrintMoveTable.Text = "Dept. Print Move Table"
        Me.ckPrintMoveTable.UseVisualStyleBackColor = True
        '
        'ckPrintModifyItem
        '
        Me.ckPrintModifyItem.AutoSize = True
        Me.ckPrintModifyItem.Location = New System.Drawing.Point(34, 37)
        Me.ckPrintModifyItem.Name = "ckPrintModifyItem"
        Me.ckPrintModifyItem.Size = New System.Drawing.Size(133, 17)
        Me.ckPrintModifyItem.TabIndex = 0
        Me.ckPrintModifyItem.Text = "Dept. Print Modify Item"
        Me.ckPrintModifyItem.UseVisualStyleBackColor = True
        '
        'ckPrintDeleteItem
        '
        Me.ckPrintDeleteItem.AutoSize = True
        Me.ckPrintDeleteItem.Location = New System.Drawing.Point(34, 60)
        Me.ckPrintDeleteItem.Name = "ckPrintDeleteItem"
        Me.ckPrintDeleteItem.Size = New System.Drawing.Size(133, 17)
        Me.ckPrintDeleteItem.TabIndex = 1
        Me.ckPrintDeleteItem.Text = "Dept. Print Delete Item"
        Me.ckPrintDeleteItem.UseVisualStyleBackColor = True
        '
        'cbKitchenPriceStyle
        '
        Me.cbKitchenPriceStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbKitchenPriceStyle.FormattingEnabled = True
        Me.cbKitchenPriceStyle.Location = New System.Drawing.Point(160, 416)
        Me.cbKitchenPriceStyle.Name = "cbKitchenPriceStyle"
        Me.cbKitchenPriceStyle.Size = New System.Drawing.Size(157, 21)
        Me.cbKitchenPriceStyle.TabIndex = 12
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(28, 420)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(126, 13)
        Me.Label57.TabIndex = 11
        Me.Label57.Text = "Kitchen Price Style"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cbKitchenStyle
        '
        Me.cbKitchenStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbKitchenStyle.FormattingEnabled = True
        Me.cbKitchenStyle.Location = New System.Drawing.Point(160, 337)
        Me.cbKitchenStyle.Name = "cbKitchenStyle"
        Me.cbKitchenStyle.Size = New System.Drawing.Size(157, 21)
        Me.cbKitchenStyle.TabIndex = 10
        '
        'Label53
        '
        Me.Label53.Location = New System.Drawing.Point(28, 340)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(126, 13)
        Me.Label53.TabIndex = 9
        Me.Label53.Text = "Kitchen Print Style"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtHeaderProp
        '
        Me.txtHeaderProp.Location = New System.Drawing.Point(506, 24)
        Me.txtHeaderProp.MaxLength = 12
        Me.txtHeaderProp.Name = "txtHeaderProp"
        Me.txtHeaderProp.Size = New System.Drawing.Size(110, 20)
        Me.txtHeaderProp.TabIndex = 8
        Me.txtHeaderProp.Visible = False
        '
        'lbHeaderProp
        '
        Me.lbHeaderProp.Location = New System.Drawing.Point(374, 28)
        Me.lbHeaderProp.Name = "lbHeaderProp"
        Me.lbHeaderProp.Size = New System.Drawing.Size(126, 13)
        Me.lbHeaderProp.TabIndex = 7
        Me.lbHeaderProp.Text = "Table Property Symbol"
        Me.lbHeaderProp.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lbHeaderProp.Visible = False
        '
        'ckKtnPntKtnName
        '
        Me.ckKtnPntKtnName.AutoSize = True
        Me.ckKtnPntKtnName.Location = New System.Drawing.Point(34, 198)

    End Sub

End Class
