Partial Class dlgAdvSetting
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Me.lbEinvAddr0.Location = New System.Drawing.Point(70, 239)
        Me.lbEinvAddr0.Name = "lbEinvAddr0"
        Me.lbEinvAddr0.Size = New System.Drawing.Size(49, 13)
        Me.lbEinvAddr0.TabIndex = 18
        Me.lbEinvAddr0.Text = "Address*"
        '
        'txtEinvAddr0
        '
        Me.txtEinvAddr0.Location = New System.Drawing.Point(126, 236)
        Me.txtEinvAddr0.MaxLength = 150
        Me.txtEinvAddr0.Name = "txtEinvAddr0"
        Me.txtEinvAddr0.Size = New System.Drawing.Size(282, 20)
        Me.txtEinvAddr0.TabIndex = 19
        '
        'lbEinvContact
        '
        Me.lbEinvContact.AutoSize = True
        Me.lbEinvContact.Location = New System.Drawing.Point(32, 135)
        Me.lbEinvContact.Name = "lbEinvContact"
        Me.lbEinvContact.Size = New System.Drawing.Size(88, 13)
        Me.lbEinvContact.TabIndex = 10
        Me.lbEinvContact.Text = "Contact Number*"
        '
        'txtEinvContact
        '
        Me.txtEinvContact.Location = New System.Drawing.Point(126, 132)
        Me.txtEinvContact.MaxLength = 20
        Me.txtEinvContact.Name = "txtEinvContact"
        Me.txtEinvContact.Size = New System.Drawing.Size(134, 20)
        Me.txtEinvContact.TabIndex = 11
        '
        'lbEinvEmail
        '
        Me.lbEinvEmail.AutoSize = True
        Me.lbEinvEmail.Location = New System.Drawing.Point(43, 109)
        Me.lbEinvEmail.Name = "lbEinvEmail"
        Me.lbEinvEmail.Size = New System.Drawing.Size(77, 13)
        Me.lbEinvEmail.TabIndex = 8
        Me.lbEinvEmail.Text = "Email Address*"
        '
        'txtEinvEmail
        '
        Me.txtEinvEmail.Location = New System.Drawing.Point(126, 106)
        Me.txtEinvEmail.MaxLength = 320
        Me.txtEinvEmail.Name = "txtEinvEmail"
        Me.txtEinvEmail.Size = New System.Drawing.Size(282, 20)
        Me.txtEinvEmail.TabIndex = 9
        '
        'lbEinvTTX
        '
        Me.lbEinvTTX.AutoSize = True
        Me.lbEinvTTX.Location = New System.Drawing.Point(92, 213)
        Me.lbEinvTTX.Name = "lbEinvTTX"
        Me.lbEinvTTX.Size = New System.Drawing.Size(28, 13)
        Me.lbEinvTTX.TabIndex = 16
        Me.lbEinvTTX.Text = "TTX"
        '
        'txtEinvTTX
        '
        Me.txtEinvTTX.Location = New System.Drawing.Point(126, 210)
        Me.txtEinvTTX.MaxLength = 20
        Me.txtEinvTTX.Name = "txtEinvTTX"
        Me.txtEinvTTX.Size = New System.Drawing.Size(134, 20)
        Me.txtEinvTTX.TabIndex = 17
        '
        'cbEinvIdentityType
        '
        Me.cbEinvIdentityType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEinvIdentityType.FormattingEnabled = True
        Me.cbEinvIdentityType.Location = New System.Drawing.Point(126, 79)
        Me.cbEinvIdentityType.Name = "cbEinvIdentityType"
        Me.cbEinvIdentityType.Size = New System.Drawing.Size(79, 21)
        Me.cbEinvIdentityType.TabIndex = 6
        '
        'lbEinvSST
        '
        Me.lbEinvSST.AutoSize = True
        Me.lbEinvSST.Location = New System.Drawing.Point(92, 187)
        Me.lbEinvSST.Name = "lbEinvSST"
        Me.lbEinvSST.Size = New System.Drawing.Size(28, 13)
        Me.lbEinvSST.TabIndex = 14
        Me.lbEinvSST.Text = "SST"
        '
        'txtEinvSST
        '
        Me.txtEinvSST.Location = New System.Drawing.Point(126, 184)
        Me.txtEinvSST.MaxLength = 20
        Me.txtEinvSST.Name = "txtEinvSST"
        Me.txtEinvSST.Size = New System.Drawing.Size(134, 20)
        Me.txtEinvSST.TabIndex = 15
        '
        'lbEinvTIN
        '
        Me.lbEinvTIN.AutoSize = True
        Me.lbEinvTIN.Location = New System.Drawing.Point(95, 161)
        Me.lbEinvTIN.Name = "lbEinvTIN"
        Me.lbEinvTIN.Size = New System.Drawing.Size(29, 13)
        Me.lbEinvTIN.TabIndex = 12
        Me.lbEinvTIN.Text = "TIN*"
        '
        'txtEinvTIN
        '
        Me.txtEinvTIN.Location = New System.Drawing.Point(126, 158)
        Me.txtEinvTIN.MaxLength = 20
        Me.txtEinvTIN.Name = "txtEinvTIN"
        Me.txtEinvTIN.Size = New System.Drawing.Size(134, 20)
        Me.txtEinvTIN.TabIndex = 13
        '
        'lbEinvIdentity
        '
        Me.lbEinvIdentity.AutoSize = True
        Me.lbEinvIdentity.Location = New System.Drawing.Point(49, 82)
        Me.lbEinvIdentity.Name = "lbEinvIdentity"
        Me.lbEinvIdentity.Size = New System.Drawing.Size(71, 13)
        Me.lbEinvIdentity.TabIndex = 5
        Me.lbEinvIdentity.Text = "Identification*"
        '
        'txtEinvIdentityNum
        '
        Me.txtEinvIdentityNum.Location = New System.Drawing.Point(211, 79)
        Me.txtEinvIdentityNum.MaxLength = 20
        Me.txtEinvIdentityNum.Name = "txtEinvIdentityNum"
        Me.txtEinvIdentityNum.Size = New System.Drawing.Size(197, 20)
        Me.txtEinvIdentityNum.TabIndex = 7
        '
        'lbEinvCompanyName
        '
        Me.lbEinvCompanyName.AutoSize = True
        Me.lbEinvCompanyName.Location = New System.Drawing.Point(34, 56)
        Me.lbEinvCompanyName.Name = "lbEinvCompanyName"
        Me.lbEinvCompanyName.Size = New System.Drawing.Size(86, 13)
        Me.lbEinvCompanyName.TabIndex = 3
        Me.lbEinvCompanyName.Text = "Company Name*"
        '
        'txtEinvCmpName
        '
        Me.txtEinvCmpName.Location = New System.Drawing.Point(126, 53)
        Me.txtEinvCmpName.MaxLength = 300
        Me.txtEinvCmpName.Name = "txtEinvCmpName"
        Me.txtEinvCmpName.Size = New System.Drawing.Size(282, 20)
        Me.txtEinvCmpName.TabIndex = 4
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 2)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.sluBch)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbBch)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabMain)
        Me.SplitContainer1.Size = New System.Drawing.Size(780, 622)
        Me.SplitContainer1.SplitterDistance = 35
        Me.SplitContainer1.TabIndex = 2
        '
        'sluBch
        '
        Me.sluBch.Location = New System.Drawing.Point(51, 8)
        Me.sluBch.Name = "sluBch"
        Me.sluBch.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluBch.Properties.PopupView = Me.sluBchView
        Me.sluBch.Size = New System.Drawing.Size(129, 20)
        Me.sluBch.TabIndex = 5
        '
        'sluBchView
        '
        Me.sluBchView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluBchView.Name = "sluBchView"
        Me.sluBchView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluBchView.OptionsView.ShowGroupPanel = False
        '
        'lbBch
        '
        Me.lbBch.Location = New System.Drawing.Point(9, 11)
        Me.lbBch.Name = "lbBch"
        Me.lbBch.Size = New System.Drawing.Size(36, 13)
        Me.lbBch.TabIndex = 4
        Me.lbBch.Text = "Branch "
        '
        'cbEinvMsic
        '
        Me.cbEinvMsic.Location = New System.Drawing.Point(126, 27)
        Me.cbEinvMsic.Name = "cbEinvMsic"
        Me.cbEinvMsic.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbEinvMsic.Properties.DropDownRows = 20
        Me.cbEinvMsic.Properties.NullText = ""
        Me.cbEinvMsic.Properties.SearchMode = CType(4, DevExpress.XtraEditors.Controls.SearchMode)
        Me.cbEinvMsic.Size = New System.Drawing.Size(282, 20)
        Me.cbEinvMsic.TabIndex = 40
        '
        'dlgAdvSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 661)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgAdvSetting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Advance Setting"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabMain.ResumeLayout(False)
        Me.tbGeneral.ResumeLayout(False)
        Me.tbGeneral.PerformLayout()
        CType(Me.updnRefWorkMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updnRefWorkHour, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbPrinter.ResumeLayout(False)
        Me.tbPrinter.PerformLayout()
        CType(Me.dgRcpPnt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbDrawer.ResumeLayout(False)
        Me.tbDrawer.PerformLayout()
        CType(Me.dgDrw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbMenuBtn.ResumeLayout(False)
        Me.tbMenuBtn.PerformLayout()
        CType(Me.updnPropColNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updnPropFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updnMnFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updnRowHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updnMnColNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updnCatColNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updnCatRowNum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbReport.ResumeLayout(False)
        Me.tbReport.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.tbReceipt.ResumeLayout(False)
        Me.tbReceipt.PerformLayout()
        Me.tbDept.ResumeLayout(False)
        Me.tbDept.PerformLayout()
        CType(Me.updnKtnTopMargin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updnKtnTktFontSizeDtl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updnKtnTktFontSizeHdr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxKtnList.ResumeLayout(False)
        Me.gbxKtnList.PerformLayout()
        CType(Me.updnKtnListFontSizeHdr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updnKtnListFontSizeDtl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDefaultSetting.ResumeLayout(False)
        Me.tpDefaultSetting.PerformLayout()
        Me.tpTblCtrl.ResumeLayout(False)
        Me.tpTblCtrl.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.updnTblFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpOrderList.ResumeLayout(False)
        Me.tpOrderList.PerformLayout()
        CType(Me.updnOrderListFontSizeHdr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updnOrderListFontSizeDtl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgOdrPnt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCashier.ResumeLayout(False)
        Me.tpCashier.PerformLayout()
        Me.tbEmail.ResumeLayout(False)
        Me.tbEmail.PerformLayout()
        Me.tbLoyalty.ResumeLayout(False)
        Me.tbLoyalty.PerformLayout()
        Me.tbPCKtn.ResumeLayout(False)
        Me.tbPCKtn.PerformLayout()
        CType(Me.dgPCKtnPnt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCstPoint.ResumeLayout(False)
        Me.tpCstPoint.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tpWhatsApp.ResumeLayout(False)
        Me.tpWhatsApp.PerformLayout()
        Me.tpWeighingScale.ResumeLayout(False)
        Me.tpWeighingScale.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.txtScaleQtyDecimal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtScaleItemCodeStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtScaleQtyLen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtScaleQtyStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtScaleItemCodeLen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtScalePriceDecimal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtScalePriceStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtScalePriceLen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDocPrefix.ResumeLayout(False)
        Me.tpDocPrefix.PerformLayout()
        Me.tpTimeAtt.ResumeLayout(False)
        Me.tpTimeAtt.PerformLayout()
        Me.tpMultiPricing.ResumeLayout(False)
        Me.tpMultiPricing.PerformLayout()
        Me.tpStkDpst.ResumeLayout(False)
        CType(Me.updnStkDpstDayOfExp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDpstTopup.ResumeLayout(False)
        Me.tpDpstTopup.PerformLayout()
        Me.tpCoupon.ResumeLayout(False)
        Me.tpHidden.ResumeLayout(False)
        Me.tpHidden.PerformLayout()
        CType(Me.updnPntFailTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updnAutoSync, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updnSchdBackup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpRtlBtn.ResumeLayout(False)
        Me.tpRtlBtn.PerformLayout()
        Me.tpPostchat.ResumeLayout(False)
        Me.gbxPostchatRcp.ResumeLayout(False)
        Me.gbxPostchatRcp.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tpFiuuQR.ResumeLayout(False)
        Me.tpFiuuQR.PerformLayout()
        Me.tpEInvoice.ResumeLayout(False)
        Me.tpEInvoice.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.sluBch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluBchView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbEinvMsic.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
