<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgEOrder_Setting
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ckDineIn = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtOrderRcvPntName = New System.Windows.Forms.TextBox()
        Me.ckTakeAway = New System.Windows.Forms.CheckBox()
        Me.ckDelivery = New System.Windows.Forms.CheckBox()
        Me.ckCanScanAndOrder = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtAboutUs = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtBtnNameScanOrder = New System.Windows.Forms.TextBox()
        Me.txtBtnNameDelivery = New System.Windows.Forms.TextBox()
        Me.txtBtnNameTakeAway = New System.Windows.Forms.TextBox()
        Me.txtBtnNameDineIn = New System.Windows.Forms.TextBox()
        Me.ckAutoSend = New System.Windows.Forms.CheckBox()
        Me.tabSetting = New System.Windows.Forms.TabControl()
        Me.tpGeneral = New System.Windows.Forms.TabPage()
        Me.ckOdrRevNoShowAmount = New System.Windows.Forms.CheckBox()
        Me.updnReminder = New System.Windows.Forms.NumericUpDown()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtSettingPwd = New System.Windows.Forms.TextBox()
        Me.txtSettingConPwd = New System.Windows.Forms.TextBox()
        Me.cbRoundAmtType = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtTax = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtSvcChr = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtSchdTimeMsg = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtPriceRateMsg = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtWhatappReplyMsg = New System.Windows.Forms.TextBox()
        Me.txtNoItemMsg = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tpCmpInfo = New System.Windows.Forms.TabPage()
        Me.btRefundPolicy = New System.Windows.Forms.Button()
        Me.btCmpLocation = New System.Windows.Forms.Button()
        Me.btBannerDel = New System.Windows.Forms.Button()
        Me.btBannerAdd = New System.Windows.Forms.Button()
        Me.btLogoDel = New System.Windows.Forms.Button()
        Me.btLogoAdd = New System.Windows.Forms.Button()
        Me.pbxCmpBanner = New System.Windows.Forms.PictureBox()
        Me.pbxCmpLogo = New System.Windows.Forms.PictureBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtPostcode = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtWebsite = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tpSchdInfo = New System.Windows.Forms.TabPage()
        Me.ckDeliveryNoSvcChg = New System.Windows.Forms.CheckBox()
        Me.ckTakeAwayNoSvcChg = New System.Windows.Forms.CheckBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtMinDsptAmtDelivery = New System.Windows.Forms.TextBox()
        Me.txtMinDsptPerDelivery = New System.Windows.Forms.TextBox()
        Me.txtMinDsptAmtTakeAway = New System.Windows.Forms.TextBox()
        Me.txtMinDsptPerTakeAway = New System.Windows.Forms.TextBox()
        Me.txtMinDsptAmtDineIn = New System.Windows.Forms.TextBox()
        Me.txtMinDsptPerDineIn = New System.Windows.Forms.TextBox()
        Me.txtMinDsptAmtScanOrder = New System.Windows.Forms.TextBox()
        Me.txtMinDsptPerScanOrder = New System.Windows.Forms.TextBox()
        Me.tpDelivery = New System.Windows.Forms.TabPage()
        Me.txtDvMsg = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtTeleportPwd = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtTeleportEmail = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.updnDvPrepareTime = New System.Windows.Forms.NumericUpDown()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtDeliveryCharges = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tpPostchat = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtChatAccTokenDV = New System.Windows.Forms.TextBox()
        Me.txtSenderTokenDV = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtChatAccTokenTA = New System.Windows.Forms.TextBox()
        Me.txtSenderTokenTA = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtChatAccTokenDI = New System.Windows.Forms.TextBox()
        Me.txtSenderTokenDI = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtChatAccTokenSO = New System.Windows.Forms.TextBox()
        Me.txtSenderTokenSO = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tpOption = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.ckUseCustomInfo = New System.Windows.Forms.CheckBox()
        Me.ckMemoRequired = New System.Windows.Forms.CheckBox()
        Me.ckShowMemo = New System.Windows.Forms.CheckBox()
        Me.ckPhoneRequired = New System.Windows.Forms.CheckBox()
        Me.ckShowPhone = New System.Windows.Forms.CheckBox()
        Me.ckEmailRequired = New System.Windows.Forms.CheckBox()
        Me.ckShowEmail = New System.Windows.Forms.CheckBox()
        Me.ckNameRequired = New System.Windows.Forms.CheckBox()
        Me.ckShowName = New System.Windows.Forms.CheckBox()
        Me.ckOptDoNotShowRemarksOnItemDetail = New System.Windows.Forms.CheckBox()
        Me.ckPropShowTa = New System.Windows.Forms.CheckBox()
        Me.txtPropTaName = New System.Windows.Forms.TextBox()
        Me.ckOptNoReservation = New System.Windows.Forms.CheckBox()
        Me.ckOptCatTabDoNotShowAllBtn = New System.Windows.Forms.CheckBox()
        Me.ckOptFoodCourtMode = New System.Windows.Forms.CheckBox()
        Me.ckOptScanOrderEnterInfo = New System.Windows.Forms.CheckBox()
        Me.ckOptAskLogin = New System.Windows.Forms.CheckBox()
        Me.ckOptNeedPayment = New System.Windows.Forms.CheckBox()
        Me.ckOrderSummaryShowSubtotal = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tabSetting.SuspendLayout()
        Me.tpGeneral.SuspendLayout()
        CType(Me.updnReminder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tpCmpInfo.SuspendLayout()
        CType(Me.pbxCmpBanner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxCmpLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpSchdInfo.SuspendLayout()
        Me.tpDelivery.SuspendLayout()
        CType(Me.updnDvPrepareTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPostchat.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tpOption.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(720, 536)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 33)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 27)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(88, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(78, 27)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'ckDineIn
        '
        Me.ckDineIn.AutoSize = True
        Me.ckDineIn.Location = New System.Drawing.Point(8, 118)
        Me.ckDineIn.Name = "ckDineIn"
        Me.ckDineIn.Size = New System.Drawing.Size(123, 19)
        Me.ckDineIn.TabIndex = 7
        Me.ckDineIn.Text = "Dine In, Pre-order"
        Me.ckDineIn.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(161, 15)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Order Receive Printer Name"
        '
        'txtOrderRcvPntName
        '
        Me.txtOrderRcvPntName.Location = New System.Drawing.Point(179, 16)
        Me.txtOrderRcvPntName.MaxLength = 0
        Me.txtOrderRcvPntName.Name = "txtOrderRcvPntName"
        Me.txtOrderRcvPntName.Size = New System.Drawing.Size(252, 21)
        Me.txtOrderRcvPntName.TabIndex = 1
        '
        'ckTakeAway
        '
        Me.ckTakeAway.AutoSize = True
        Me.ckTakeAway.Location = New System.Drawing.Point(8, 145)
        Me.ckTakeAway.Name = "ckTakeAway"
        Me.ckTakeAway.Size = New System.Drawing.Size(84, 19)
        Me.ckTakeAway.TabIndex = 11
        Me.ckTakeAway.Text = "Take Away"
        Me.ckTakeAway.UseVisualStyleBackColor = True
        '
        'ckDelivery
        '
        Me.ckDelivery.AutoSize = True
        Me.ckDelivery.Location = New System.Drawing.Point(8, 172)
        Me.ckDelivery.Name = "ckDelivery"
        Me.ckDelivery.Size = New System.Drawing.Size(69, 19)
        Me.ckDelivery.TabIndex = 15
        Me.ckDelivery.Text = "Delivery"
        Me.ckDelivery.UseVisualStyleBackColor = True
        '
        'ckCanScanAndOrder
        '
        Me.ckCanScanAndOrder.AutoSize = True
        Me.ckCanScanAndOrder.Location = New System.Drawing.Point(8, 91)
        Me.ckCanScanAndOrder.Name = "ckCanScanAndOrder"
        Me.ckCanScanAndOrder.Size = New System.Drawing.Size(136, 19)
        Me.ckCanScanAndOrder.TabIndex = 3
        Me.ckCanScanAndOrder.Text = "Dine In, Scan, Order"
        Me.ckCanScanAndOrder.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 162)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 15)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Compnay Name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(136, 159)
        Me.txtName.MaxLength = 100
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(284, 21)
        Me.txtName.TabIndex = 7
        '
        'txtAboutUs
        '
        Me.txtAboutUs.Location = New System.Drawing.Point(136, 44)
        Me.txtAboutUs.MaxLength = 500
        Me.txtAboutUs.Multiline = True
        Me.txtAboutUs.Name = "txtAboutUs"
        Me.txtAboutUs.Size = New System.Drawing.Size(284, 82)
        Me.txtAboutUs.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(31, 47)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 15)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "About Us"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(147, 68)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(124, 15)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Custom Button Name"
        '
        'txtBtnNameScanOrder
        '
        Me.txtBtnNameScanOrder.Location = New System.Drawing.Point(150, 89)
        Me.txtBtnNameScanOrder.MaxLength = 50
        Me.txtBtnNameScanOrder.Name = "txtBtnNameScanOrder"
        Me.txtBtnNameScanOrder.Size = New System.Drawing.Size(177, 21)
        Me.txtBtnNameScanOrder.TabIndex = 4
        '
        'txtBtnNameDelivery
        '
        Me.txtBtnNameDelivery.Location = New System.Drawing.Point(150, 170)
        Me.txtBtnNameDelivery.MaxLength = 50
        Me.txtBtnNameDelivery.Name = "txtBtnNameDelivery"
        Me.txtBtnNameDelivery.Size = New System.Drawing.Size(177, 21)
        Me.txtBtnNameDelivery.TabIndex = 16
        '
        'txtBtnNameTakeAway
        '
        Me.txtBtnNameTakeAway.Location = New System.Drawing.Point(150, 143)
        Me.txtBtnNameTakeAway.MaxLength = 50
        Me.txtBtnNameTakeAway.Name = "txtBtnNameTakeAway"
        Me.txtBtnNameTakeAway.Size = New System.Drawing.Size(177, 21)
        Me.txtBtnNameTakeAway.TabIndex = 12
        '
        'txtBtnNameDineIn
        '
        Me.txtBtnNameDineIn.Location = New System.Drawing.Point(150, 116)
        Me.txtBtnNameDineIn.MaxLength = 50
        Me.txtBtnNameDineIn.Name = "txtBtnNameDineIn"
        Me.txtBtnNameDineIn.Size = New System.Drawing.Size(177, 21)
        Me.txtBtnNameDineIn.TabIndex = 8
        '
        'ckAutoSend
        '
        Me.ckAutoSend.AutoSize = True
        Me.ckAutoSend.Location = New System.Drawing.Point(437, 18)
        Me.ckAutoSend.Name = "ckAutoSend"
        Me.ckAutoSend.Size = New System.Drawing.Size(285, 19)
        Me.ckAutoSend.TabIndex = 2
        Me.ckAutoSend.Text = "Scan the order and send it directly to the kitchen"
        Me.ckAutoSend.UseVisualStyleBackColor = True
        '
        'tabSetting
        '
        Me.tabSetting.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabSetting.Controls.Add(Me.tpGeneral)
        Me.tabSetting.Controls.Add(Me.tpCmpInfo)
        Me.tabSetting.Controls.Add(Me.tpSchdInfo)
        Me.tabSetting.Controls.Add(Me.tpDelivery)
        Me.tabSetting.Controls.Add(Me.tpPostchat)
        Me.tabSetting.Controls.Add(Me.tpOption)
        Me.tabSetting.Location = New System.Drawing.Point(0, -1)
        Me.tabSetting.Name = "tabSetting"
        Me.tabSetting.SelectedIndex = 0
        Me.tabSetting.Size = New System.Drawing.Size(894, 534)
        Me.tabSetting.TabIndex = 1
        '
        'tpGeneral
        '
        Me.tpGeneral.Controls.Add(Me.ckOdrRevNoShowAmount)
        Me.tpGeneral.Controls.Add(Me.updnReminder)
        Me.tpGeneral.Controls.Add(Me.Label40)
        Me.tpGeneral.Controls.Add(Me.GroupBox1)
        Me.tpGeneral.Controls.Add(Me.cbRoundAmtType)
        Me.tpGeneral.Controls.Add(Me.ckAutoSend)
        Me.tpGeneral.Controls.Add(Me.Label24)
        Me.tpGeneral.Controls.Add(Me.txtTax)
        Me.tpGeneral.Controls.Add(Me.Label23)
        Me.tpGeneral.Controls.Add(Me.txtSvcChr)
        Me.tpGeneral.Controls.Add(Me.Label22)
        Me.tpGeneral.Controls.Add(Me.GroupBox2)
        Me.tpGeneral.Controls.Add(Me.Label5)
        Me.tpGeneral.Controls.Add(Me.txtOrderRcvPntName)
        Me.tpGeneral.Location = New System.Drawing.Point(4, 24)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGeneral.Size = New System.Drawing.Size(886, 506)
        Me.tpGeneral.TabIndex = 0
        Me.tpGeneral.Text = "General"
        Me.tpGeneral.UseVisualStyleBackColor = True
        '
        'ckOdrRevNoShowAmount
        '
        Me.ckOdrRevNoShowAmount.AutoSize = True
        Me.ckOdrRevNoShowAmount.Location = New System.Drawing.Point(437, 46)
        Me.ckOdrRevNoShowAmount.Name = "ckOdrRevNoShowAmount"
        Me.ckOdrRevNoShowAmount.Size = New System.Drawing.Size(225, 19)
        Me.ckOdrRevNoShowAmount.TabIndex = 26
        Me.ckOdrRevNoShowAmount.Text = "Order Received do not show amount"
        Me.ckOdrRevNoShowAmount.UseVisualStyleBackColor = True
        '
        'updnReminder
        '
        Me.updnReminder.Location = New System.Drawing.Point(179, 126)
        Me.updnReminder.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.updnReminder.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.updnReminder.Name = "updnReminder"
        Me.updnReminder.Size = New System.Drawing.Size(72, 21)
        Me.updnReminder.TabIndex = 25
        Me.updnReminder.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(12, 128)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(117, 15)
        Me.Label40.TabIndex = 18
        Me.Label40.Text = "Reminder (Minutes)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.txtSettingPwd)
        Me.GroupBox1.Controls.Add(Me.txtSettingConPwd)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 314)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(295, 88)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Setting Password"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(13, 32)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(61, 15)
        Me.Label27.TabIndex = 14
        Me.Label27.Text = "Password"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(13, 59)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(107, 15)
        Me.Label28.TabIndex = 16
        Me.Label28.Text = "Confirm Password"
        '
        'txtSettingPwd
        '
        Me.txtSettingPwd.Location = New System.Drawing.Point(126, 29)
        Me.txtSettingPwd.MaxLength = 1000
        Me.txtSettingPwd.Name = "txtSettingPwd"
        Me.txtSettingPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSettingPwd.Size = New System.Drawing.Size(159, 21)
        Me.txtSettingPwd.TabIndex = 13
        '
        'txtSettingConPwd
        '
        Me.txtSettingConPwd.Location = New System.Drawing.Point(126, 56)
        Me.txtSettingConPwd.MaxLength = 1000
        Me.txtSettingConPwd.Name = "txtSettingConPwd"
        Me.txtSettingConPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSettingConPwd.Size = New System.Drawing.Size(159, 21)
        Me.txtSettingConPwd.TabIndex = 15
        '
        'cbRoundAmtType
        '
        Me.cbRoundAmtType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRoundAmtType.FormattingEnabled = True
        Me.cbRoundAmtType.Location = New System.Drawing.Point(179, 43)
        Me.cbRoundAmtType.Name = "cbRoundAmtType"
        Me.cbRoundAmtType.Size = New System.Drawing.Size(156, 23)
        Me.cbRoundAmtType.TabIndex = 4
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(12, 46)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(135, 15)
        Me.Label24.TabIndex = 3
        Me.Label24.Text = "Rounding Amount Type"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTax
        '
        Me.txtTax.Location = New System.Drawing.Point(179, 99)
        Me.txtTax.MaxLength = 100
        Me.txtTax.Name = "txtTax"
        Me.txtTax.Size = New System.Drawing.Size(156, 21)
        Me.txtTax.TabIndex = 8
        Me.txtTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(12, 102)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(72, 15)
        Me.Label23.TabIndex = 7
        Me.Label23.Text = "Tax Percent"
        '
        'txtSvcChr
        '
        Me.txtSvcChr.Location = New System.Drawing.Point(179, 72)
        Me.txtSvcChr.MaxLength = 100
        Me.txtSvcChr.Name = "txtSvcChr"
        Me.txtSvcChr.Size = New System.Drawing.Size(156, 21)
        Me.txtSvcChr.TabIndex = 6
        Me.txtSvcChr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(12, 75)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(135, 15)
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "Service Charge Percent"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtSchdTimeMsg)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.txtPriceRateMsg)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtWhatappReplyMsg)
        Me.GroupBox2.Controls.Add(Me.txtNoItemMsg)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 162)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(547, 141)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Message Setting"
        '
        'txtSchdTimeMsg
        '
        Me.txtSchdTimeMsg.Location = New System.Drawing.Point(156, 101)
        Me.txtSchdTimeMsg.MaxLength = 100
        Me.txtSchdTimeMsg.Name = "txtSchdTimeMsg"
        Me.txtSchdTimeMsg.Size = New System.Drawing.Size(369, 21)
        Me.txtSchdTimeMsg.TabIndex = 7
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(6, 104)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(144, 15)
        Me.Label39.TabIndex = 6
        Me.Label39.Text = "Schedule Time Message"
        '
        'txtPriceRateMsg
        '
        Me.txtPriceRateMsg.Location = New System.Drawing.Point(156, 74)
        Me.txtPriceRateMsg.MaxLength = 100
        Me.txtPriceRateMsg.Name = "txtPriceRateMsg"
        Me.txtPriceRateMsg.Size = New System.Drawing.Size(369, 21)
        Me.txtPriceRateMsg.TabIndex = 5
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 77)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(118, 15)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "Price Rate Message"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 15)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Whatapp Reply Message"
        '
        'txtWhatappReplyMsg
        '
        Me.txtWhatappReplyMsg.Location = New System.Drawing.Point(156, 20)
        Me.txtWhatappReplyMsg.MaxLength = 1000
        Me.txtWhatappReplyMsg.Name = "txtWhatappReplyMsg"
        Me.txtWhatappReplyMsg.Size = New System.Drawing.Size(369, 21)
        Me.txtWhatappReplyMsg.TabIndex = 1
        '
        'txtNoItemMsg
        '
        Me.txtNoItemMsg.Location = New System.Drawing.Point(156, 47)
        Me.txtNoItemMsg.MaxLength = 100
        Me.txtNoItemMsg.Name = "txtNoItemMsg"
        Me.txtNoItemMsg.Size = New System.Drawing.Size(369, 21)
        Me.txtNoItemMsg.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 15)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "No Item Message"
        '
        'tpCmpInfo
        '
        Me.tpCmpInfo.Controls.Add(Me.btRefundPolicy)
        Me.tpCmpInfo.Controls.Add(Me.btCmpLocation)
        Me.tpCmpInfo.Controls.Add(Me.btBannerDel)
        Me.tpCmpInfo.Controls.Add(Me.btBannerAdd)
        Me.tpCmpInfo.Controls.Add(Me.btLogoDel)
        Me.tpCmpInfo.Controls.Add(Me.btLogoAdd)
        Me.tpCmpInfo.Controls.Add(Me.pbxCmpBanner)
        Me.tpCmpInfo.Controls.Add(Me.pbxCmpLogo)
        Me.tpCmpInfo.Controls.Add(Me.Label26)
        Me.tpCmpInfo.Controls.Add(Me.Label25)
        Me.tpCmpInfo.Controls.Add(Me.txtState)
        Me.tpCmpInfo.Controls.Add(Me.Label19)
        Me.tpCmpInfo.Controls.Add(Me.txtCity)
        Me.tpCmpInfo.Controls.Add(Me.Label20)
        Me.tpCmpInfo.Controls.Add(Me.txtCountry)
        Me.tpCmpInfo.Controls.Add(Me.Label18)
        Me.tpCmpInfo.Controls.Add(Me.txtPostcode)
        Me.tpCmpInfo.Controls.Add(Me.Label17)
        Me.tpCmpInfo.Controls.Add(Me.txtTitle)
        Me.tpCmpInfo.Controls.Add(Me.Label16)
        Me.tpCmpInfo.Controls.Add(Me.txtWebsite)
        Me.tpCmpInfo.Controls.Add(Me.Label15)
        Me.tpCmpInfo.Controls.Add(Me.txtAddress)
        Me.tpCmpInfo.Controls.Add(Me.Label14)
        Me.tpCmpInfo.Controls.Add(Me.txtPhone)
        Me.tpCmpInfo.Controls.Add(Me.Label13)
        Me.tpCmpInfo.Controls.Add(Me.txtEmail)
        Me.tpCmpInfo.Controls.Add(Me.Label12)
        Me.tpCmpInfo.Controls.Add(Me.txtAboutUs)
        Me.tpCmpInfo.Controls.Add(Me.Label9)
        Me.tpCmpInfo.Controls.Add(Me.txtName)
        Me.tpCmpInfo.Controls.Add(Me.Label1)
        Me.tpCmpInfo.Location = New System.Drawing.Point(4, 24)
        Me.tpCmpInfo.Name = "tpCmpInfo"
        Me.tpCmpInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCmpInfo.Size = New System.Drawing.Size(886, 506)
        Me.tpCmpInfo.TabIndex = 1
        Me.tpCmpInfo.Text = "Company Info"
        Me.tpCmpInfo.UseVisualStyleBackColor = True
        '
        'btRefundPolicy
        '
        Me.btRefundPolicy.Location = New System.Drawing.Point(34, 396)
        Me.btRefundPolicy.Name = "btRefundPolicy"
        Me.btRefundPolicy.Size = New System.Drawing.Size(106, 23)
        Me.btRefundPolicy.TabIndex = 31
        Me.btRefundPolicy.Text = "Refund Policy"
        Me.btRefundPolicy.UseVisualStyleBackColor = True
        '
        'btCmpLocation
        '
        Me.btCmpLocation.Location = New System.Drawing.Point(447, 15)
        Me.btCmpLocation.Name = "btCmpLocation"
        Me.btCmpLocation.Size = New System.Drawing.Size(75, 23)
        Me.btCmpLocation.TabIndex = 30
        Me.btCmpLocation.Text = "Location"
        Me.btCmpLocation.UseVisualStyleBackColor = True
        Me.btCmpLocation.Visible = False
        '
        'btBannerDel
        '
        Me.btBannerDel.Location = New System.Drawing.Point(528, 348)
        Me.btBannerDel.Name = "btBannerDel"
        Me.btBannerDel.Size = New System.Drawing.Size(75, 23)
        Me.btBannerDel.TabIndex = 29
        Me.btBannerDel.Text = "Delete"
        Me.btBannerDel.UseVisualStyleBackColor = True
        '
        'btBannerAdd
        '
        Me.btBannerAdd.Location = New System.Drawing.Point(447, 348)
        Me.btBannerAdd.Name = "btBannerAdd"
        Me.btBannerAdd.Size = New System.Drawing.Size(75, 23)
        Me.btBannerAdd.TabIndex = 28
        Me.btBannerAdd.Text = "Add"
        Me.btBannerAdd.UseVisualStyleBackColor = True
        '
        'btLogoDel
        '
        Me.btLogoDel.Location = New System.Drawing.Point(528, 174)
        Me.btLogoDel.Name = "btLogoDel"
        Me.btLogoDel.Size = New System.Drawing.Size(75, 23)
        Me.btLogoDel.TabIndex = 27
        Me.btLogoDel.Text = "Delete"
        Me.btLogoDel.UseVisualStyleBackColor = True
        '
        'btLogoAdd
        '
        Me.btLogoAdd.Location = New System.Drawing.Point(447, 174)
        Me.btLogoAdd.Name = "btLogoAdd"
        Me.btLogoAdd.Size = New System.Drawing.Size(75, 23)
        Me.btLogoAdd.TabIndex = 26
        Me.btLogoAdd.Text = "Add"
        Me.btLogoAdd.UseVisualStyleBackColor = True
        '
        'pbxCmpBanner
        '
        Me.pbxCmpBanner.Location = New System.Drawing.Point(447, 237)
        Me.pbxCmpBanner.Name = "pbxCmpBanner"
        Me.pbxCmpBanner.Size = New System.Drawing.Size(325, 105)
        Me.pbxCmpBanner.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxCmpBanner.TabIndex = 25
        Me.pbxCmpBanner.TabStop = False
        '
        'pbxCmpLogo
        '
        Me.pbxCmpLogo.Location = New System.Drawing.Point(447, 68)
        Me.pbxCmpLogo.Name = "pbxCmpLogo"
        Me.pbxCmpLogo.Size = New System.Drawing.Size(100, 100)
        Me.pbxCmpLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxCmpLogo.TabIndex = 24
        Me.pbxCmpLogo.TabStop = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(444, 213)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(248, 15)
        Me.Label26.TabIndex = 23
        Me.Label26.Text = "Banner Image (1025 * 350 Recommended):"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(444, 44)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(240, 15)
        Me.Label25.TabIndex = 22
        Me.Label25.Text = "Restaurant Logo (50 * 50 Recommended):"
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(294, 354)
        Me.txtState.MaxLength = 100
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(126, 21)
        Me.txtState.TabIndex = 21
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(253, 357)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(35, 15)
        Me.Label19.TabIndex = 20
        Me.Label19.Text = "State"
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(294, 327)
        Me.txtCity.MaxLength = 100
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(126, 21)
        Me.txtCity.TabIndex = 17
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(262, 330)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(26, 15)
        Me.Label20.TabIndex = 16
        Me.Label20.Text = "City"
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(136, 354)
        Me.txtCountry.MaxLength = 20
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(112, 21)
        Me.txtCountry.TabIndex = 19
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(31, 357)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 15)
        Me.Label18.TabIndex = 18
        Me.Label18.Text = "Country Code"
        '
        'txtPostcode
        '
        Me.txtPostcode.Location = New System.Drawing.Point(136, 327)
        Me.txtPostcode.MaxLength = 20
        Me.txtPostcode.Name = "txtPostcode"
        Me.txtPostcode.Size = New System.Drawing.Size(112, 21)
        Me.txtPostcode.TabIndex = 15
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(31, 330)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(58, 15)
        Me.Label17.TabIndex = 14
        Me.Label17.Text = "Postcode"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(136, 17)
        Me.txtTitle.MaxLength = 100
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(284, 21)
        Me.txtTitle.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(31, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(99, 15)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Home Page Title"
        '
        'txtWebsite
        '
        Me.txtWebsite.Location = New System.Drawing.Point(136, 132)
        Me.txtWebsite.MaxLength = 100
        Me.txtWebsite.Name = "txtWebsite"
        Me.txtWebsite.Size = New System.Drawing.Size(284, 21)
        Me.txtWebsite.TabIndex = 5
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(31, 135)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(51, 15)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "Website"
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(136, 240)
        Me.txtAddress.MaxLength = 500
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(284, 81)
        Me.txtAddress.TabIndex = 13
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(31, 243)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(51, 15)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "Address"
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(136, 213)
        Me.txtPhone.MaxLength = 60
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(284, 21)
        Me.txtPhone.TabIndex = 11
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(31, 216)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(91, 15)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Phone Number"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(136, 186)
        Me.txtEmail.MaxLength = 100
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(284, 21)
        Me.txtEmail.TabIndex = 9
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(31, 189)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(39, 15)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "Email"
        '
        'tpSchdInfo
        '
        Me.tpSchdInfo.Controls.Add(Me.ckDeliveryNoSvcChg)
        Me.tpSchdInfo.Controls.Add(Me.ckTakeAwayNoSvcChg)
        Me.tpSchdInfo.Controls.Add(Me.Label41)
        Me.tpSchdInfo.Controls.Add(Me.Label11)
        Me.tpSchdInfo.Controls.Add(Me.Label10)
        Me.tpSchdInfo.Controls.Add(Me.txtMinDsptAmtDelivery)
        Me.tpSchdInfo.Controls.Add(Me.txtMinDsptPerDelivery)
        Me.tpSchdInfo.Controls.Add(Me.txtMinDsptAmtTakeAway)
        Me.tpSchdInfo.Controls.Add(Me.txtMinDsptPerTakeAway)
        Me.tpSchdInfo.Controls.Add(Me.txtMinDsptAmtDineIn)
        Me.tpSchdInfo.Controls.Add(Me.txtMinDsptPerDineIn)
        Me.tpSchdInfo.Controls.Add(Me.txtMinDsptAmtScanOrder)
        Me.tpSchdInfo.Controls.Add(Me.txtMinDsptPerScanOrder)
        Me.tpSchdInfo.Controls.Add(Me.Label8)
        Me.tpSchdInfo.Controls.Add(Me.txtBtnNameScanOrder)
        Me.tpSchdInfo.Controls.Add(Me.txtBtnNameDelivery)
        Me.tpSchdInfo.Controls.Add(Me.ckCanScanAndOrder)
        Me.tpSchdInfo.Controls.Add(Me.txtBtnNameTakeAway)
        Me.tpSchdInfo.Controls.Add(Me.ckDelivery)
        Me.tpSchdInfo.Controls.Add(Me.txtBtnNameDineIn)
        Me.tpSchdInfo.Controls.Add(Me.ckTakeAway)
        Me.tpSchdInfo.Controls.Add(Me.ckDineIn)
        Me.tpSchdInfo.Location = New System.Drawing.Point(4, 24)
        Me.tpSchdInfo.Name = "tpSchdInfo"
        Me.tpSchdInfo.Size = New System.Drawing.Size(886, 506)
        Me.tpSchdInfo.TabIndex = 2
        Me.tpSchdInfo.Text = "Schedule Info"
        Me.tpSchdInfo.UseVisualStyleBackColor = True
        '
        'ckDeliveryNoSvcChg
        '
        Me.ckDeliveryNoSvcChg.AutoSize = True
        Me.ckDeliveryNoSvcChg.Location = New System.Drawing.Point(546, 172)
        Me.ckDeliveryNoSvcChg.Name = "ckDeliveryNoSvcChg"
        Me.ckDeliveryNoSvcChg.Size = New System.Drawing.Size(174, 19)
        Me.ckDeliveryNoSvcChg.TabIndex = 29
        Me.ckDeliveryNoSvcChg.Text = "Delivery No Service Charge"
        Me.ckDeliveryNoSvcChg.UseVisualStyleBackColor = True
        '
        'ckTakeAwayNoSvcChg
        '
        Me.ckTakeAwayNoSvcChg.AutoSize = True
        Me.ckTakeAwayNoSvcChg.Location = New System.Drawing.Point(546, 145)
        Me.ckTakeAwayNoSvcChg.Name = "ckTakeAwayNoSvcChg"
        Me.ckTakeAwayNoSvcChg.Size = New System.Drawing.Size(189, 19)
        Me.ckTakeAwayNoSvcChg.TabIndex = 28
        Me.ckTakeAwayNoSvcChg.Text = "Take Away No Service Charge"
        Me.ckTakeAwayNoSvcChg.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label41.Location = New System.Drawing.Point(330, 6)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(338, 57)
        Me.Label41.TabIndex = 19
        Me.Label41.Text = "Note :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "if total amount" & _
            " exceeds specified amount, user can pay using deposit percent"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(330, 68)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(103, 15)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Specified Amount"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(439, 68)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(94, 15)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Deposit Percent"
        '
        'txtMinDsptAmtDelivery
        '
        Me.txtMinDsptAmtDelivery.Location = New System.Drawing.Point(333, 170)
        Me.txtMinDsptAmtDelivery.Name = "txtMinDsptAmtDelivery"
        Me.txtMinDsptAmtDelivery.Size = New System.Drawing.Size(103, 21)
        Me.txtMinDsptAmtDelivery.TabIndex = 18
        Me.txtMinDsptAmtDelivery.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMinDsptPerDelivery
        '
        Me.txtMinDsptPerDelivery.Location = New System.Drawing.Point(442, 170)
        Me.txtMinDsptPerDelivery.Name = "txtMinDsptPerDelivery"
        Me.txtMinDsptPerDelivery.Size = New System.Drawing.Size(98, 21)
        Me.txtMinDsptPerDelivery.TabIndex = 17
        Me.txtMinDsptPerDelivery.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMinDsptAmtTakeAway
        '
        Me.txtMinDsptAmtTakeAway.Location = New System.Drawing.Point(333, 143)
        Me.txtMinDsptAmtTakeAway.Name = "txtMinDsptAmtTakeAway"
        Me.txtMinDsptAmtTakeAway.Size = New System.Drawing.Size(103, 21)
        Me.txtMinDsptAmtTakeAway.TabIndex = 14
        Me.txtMinDsptAmtTakeAway.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMinDsptPerTakeAway
        '
        Me.txtMinDsptPerTakeAway.Location = New System.Drawing.Point(442, 143)
        Me.txtMinDsptPerTakeAway.Name = "txtMinDsptPerTakeAway"
        Me.txtMinDsptPerTakeAway.Size = New System.Drawing.Size(98, 21)
        Me.txtMinDsptPerTakeAway.TabIndex = 13
        Me.txtMinDsptPerTakeAway.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMinDsptAmtDineIn
        '
        Me.txtMinDsptAmtDineIn.Location = New System.Drawing.Point(333, 116)
        Me.txtMinDsptAmtDineIn.Name = "txtMinDsptAmtDineIn"
        Me.txtMinDsptAmtDineIn.Size = New System.Drawing.Size(103, 21)
        Me.txtMinDsptAmtDineIn.TabIndex = 10
        Me.txtMinDsptAmtDineIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMinDsptPerDineIn
        '
        Me.txtMinDsptPerDineIn.Location = New System.Drawing.Point(442, 116)
        Me.txtMinDsptPerDineIn.Name = "txtMinDsptPerDineIn"
        Me.txtMinDsptPerDineIn.Size = New System.Drawing.Size(98, 21)
        Me.txtMinDsptPerDineIn.TabIndex = 9
        Me.txtMinDsptPerDineIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMinDsptAmtScanOrder
        '
        Me.txtMinDsptAmtScanOrder.Location = New System.Drawing.Point(333, 89)
        Me.txtMinDsptAmtScanOrder.Name = "txtMinDsptAmtScanOrder"
        Me.txtMinDsptAmtScanOrder.Size = New System.Drawing.Size(103, 21)
        Me.txtMinDsptAmtScanOrder.TabIndex = 6
        Me.txtMinDsptAmtScanOrder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMinDsptPerScanOrder
        '
        Me.txtMinDsptPerScanOrder.Location = New System.Drawing.Point(442, 89)
        Me.txtMinDsptPerScanOrder.Name = "txtMinDsptPerScanOrder"
        Me.txtMinDsptPerScanOrder.Size = New System.Drawing.Size(98, 21)
        Me.txtMinDsptPerScanOrder.TabIndex = 5
        Me.txtMinDsptPerScanOrder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tpDelivery
        '
        Me.tpDelivery.Controls.Add(Me.txtDvMsg)
        Me.tpDelivery.Controls.Add(Me.Label38)
        Me.tpDelivery.Controls.Add(Me.txtTeleportPwd)
        Me.tpDelivery.Controls.Add(Me.Label36)
        Me.tpDelivery.Controls.Add(Me.txtTeleportEmail)
        Me.tpDelivery.Controls.Add(Me.Label37)
        Me.tpDelivery.Controls.Add(Me.updnDvPrepareTime)
        Me.tpDelivery.Controls.Add(Me.Label35)
        Me.tpDelivery.Controls.Add(Me.txtDeliveryCharges)
        Me.tpDelivery.Controls.Add(Me.Label2)
        Me.tpDelivery.Location = New System.Drawing.Point(4, 24)
        Me.tpDelivery.Name = "tpDelivery"
        Me.tpDelivery.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDelivery.Size = New System.Drawing.Size(886, 506)
        Me.tpDelivery.TabIndex = 5
        Me.tpDelivery.Text = "Delivery"
        Me.tpDelivery.UseVisualStyleBackColor = True
        '
        'txtDvMsg
        '
        Me.txtDvMsg.Location = New System.Drawing.Point(161, 71)
        Me.txtDvMsg.Name = "txtDvMsg"
        Me.txtDvMsg.Size = New System.Drawing.Size(435, 21)
        Me.txtDvMsg.TabIndex = 30
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(52, 74)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(104, 15)
        Me.Label38.TabIndex = 29
        Me.Label38.Text = "Delivery Message"
        '
        'txtTeleportPwd
        '
        Me.txtTeleportPwd.Location = New System.Drawing.Point(161, 44)
        Me.txtTeleportPwd.MaxLength = 100
        Me.txtTeleportPwd.Name = "txtTeleportPwd"
        Me.txtTeleportPwd.Size = New System.Drawing.Size(156, 21)
        Me.txtTeleportPwd.TabIndex = 28
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(47, 47)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(109, 15)
        Me.Label36.TabIndex = 27
        Me.Label36.Text = "Teleport Password"
        '
        'txtTeleportEmail
        '
        Me.txtTeleportEmail.Location = New System.Drawing.Point(162, 17)
        Me.txtTeleportEmail.MaxLength = 100
        Me.txtTeleportEmail.Name = "txtTeleportEmail"
        Me.txtTeleportEmail.Size = New System.Drawing.Size(156, 21)
        Me.txtTeleportEmail.TabIndex = 26
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(68, 20)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(87, 15)
        Me.Label37.TabIndex = 25
        Me.Label37.Text = "Teleport Email"
        '
        'updnDvPrepareTime
        '
        Me.updnDvPrepareTime.Location = New System.Drawing.Point(162, 98)
        Me.updnDvPrepareTime.Name = "updnDvPrepareTime"
        Me.updnDvPrepareTime.Size = New System.Drawing.Size(72, 21)
        Me.updnDvPrepareTime.TabIndex = 24
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(12, 100)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(144, 15)
        Me.Label35.TabIndex = 23
        Me.Label35.Text = "Delivery Prepare Minutes"
        '
        'txtDeliveryCharges
        '
        Me.txtDeliveryCharges.Location = New System.Drawing.Point(161, 148)
        Me.txtDeliveryCharges.MaxLength = 100
        Me.txtDeliveryCharges.Name = "txtDeliveryCharges"
        Me.txtDeliveryCharges.Size = New System.Drawing.Size(156, 21)
        Me.txtDeliveryCharges.TabIndex = 22
        Me.txtDeliveryCharges.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(56, 151)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 15)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Delivery Charges"
        '
        'tpPostchat
        '
        Me.tpPostchat.Controls.Add(Me.GroupBox6)
        Me.tpPostchat.Controls.Add(Me.GroupBox5)
        Me.tpPostchat.Controls.Add(Me.GroupBox4)
        Me.tpPostchat.Controls.Add(Me.GroupBox3)
        Me.tpPostchat.Location = New System.Drawing.Point(4, 24)
        Me.tpPostchat.Name = "tpPostchat"
        Me.tpPostchat.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPostchat.Size = New System.Drawing.Size(886, 506)
        Me.tpPostchat.TabIndex = 4
        Me.tpPostchat.Text = "Postchat"
        Me.tpPostchat.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label33)
        Me.GroupBox6.Controls.Add(Me.txtChatAccTokenDV)
        Me.GroupBox6.Controls.Add(Me.txtSenderTokenDV)
        Me.GroupBox6.Controls.Add(Me.Label34)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 282)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(425, 83)
        Me.GroupBox6.TabIndex = 3
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Delivery"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(14, 23)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(115, 15)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = "Chat Account Token"
        '
        'txtChatAccTokenDV
        '
        Me.txtChatAccTokenDV.Location = New System.Drawing.Point(156, 20)
        Me.txtChatAccTokenDV.MaxLength = 50
        Me.txtChatAccTokenDV.Name = "txtChatAccTokenDV"
        Me.txtChatAccTokenDV.Size = New System.Drawing.Size(252, 21)
        Me.txtChatAccTokenDV.TabIndex = 1
        '
        'txtSenderTokenDV
        '
        Me.txtSenderTokenDV.Location = New System.Drawing.Point(156, 47)
        Me.txtSenderTokenDV.MaxLength = 50
        Me.txtSenderTokenDV.Name = "txtSenderTokenDV"
        Me.txtSenderTokenDV.Size = New System.Drawing.Size(252, 21)
        Me.txtSenderTokenDV.TabIndex = 3
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(14, 50)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(84, 15)
        Me.Label34.TabIndex = 2
        Me.Label34.Text = "Sender Token"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label31)
        Me.GroupBox5.Controls.Add(Me.txtChatAccTokenTA)
        Me.GroupBox5.Controls.Add(Me.txtSenderTokenTA)
        Me.GroupBox5.Controls.Add(Me.Label32)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 193)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(425, 83)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Take Away"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(14, 23)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(115, 15)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "Chat Account Token"
        '
        'txtChatAccTokenTA
        '
        Me.txtChatAccTokenTA.Location = New System.Drawing.Point(156, 20)
        Me.txtChatAccTokenTA.MaxLength = 50
        Me.txtChatAccTokenTA.Name = "txtChatAccTokenTA"
        Me.txtChatAccTokenTA.Size = New System.Drawing.Size(252, 21)
        Me.txtChatAccTokenTA.TabIndex = 1
        '
        'txtSenderTokenTA
        '
        Me.txtSenderTokenTA.Location = New System.Drawing.Point(156, 47)
        Me.txtSenderTokenTA.MaxLength = 50
        Me.txtSenderTokenTA.Name = "txtSenderTokenTA"
        Me.txtSenderTokenTA.Size = New System.Drawing.Size(252, 21)
        Me.txtSenderTokenTA.TabIndex = 3
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(14, 50)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(84, 15)
        Me.Label32.TabIndex = 2
        Me.Label32.Text = "Sender Token"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label29)
        Me.GroupBox4.Controls.Add(Me.txtChatAccTokenDI)
        Me.GroupBox4.Controls.Add(Me.txtSenderTokenDI)
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 104)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(425, 83)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Dine In"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(14, 23)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(115, 15)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "Chat Account Token"
        '
        'txtChatAccTokenDI
        '
        Me.txtChatAccTokenDI.Location = New System.Drawing.Point(156, 20)
        Me.txtChatAccTokenDI.MaxLength = 50
        Me.txtChatAccTokenDI.Name = "txtChatAccTokenDI"
        Me.txtChatAccTokenDI.Size = New System.Drawing.Size(252, 21)
        Me.txtChatAccTokenDI.TabIndex = 1
        '
        'txtSenderTokenDI
        '
        Me.txtSenderTokenDI.Location = New System.Drawing.Point(156, 47)
        Me.txtSenderTokenDI.MaxLength = 50
        Me.txtSenderTokenDI.Name = "txtSenderTokenDI"
        Me.txtSenderTokenDI.Size = New System.Drawing.Size(252, 21)
        Me.txtSenderTokenDI.TabIndex = 3
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(14, 50)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(84, 15)
        Me.Label30.TabIndex = 2
        Me.Label30.Text = "Sender Token"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.txtChatAccTokenSO)
        Me.GroupBox3.Controls.Add(Me.txtSenderTokenSO)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 15)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(425, 83)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Scan And Order"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(115, 15)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Chat Account Token"
        '
        'txtChatAccTokenSO
        '
        Me.txtChatAccTokenSO.Location = New System.Drawing.Point(156, 20)
        Me.txtChatAccTokenSO.MaxLength = 50
        Me.txtChatAccTokenSO.Name = "txtChatAccTokenSO"
        Me.txtChatAccTokenSO.Size = New System.Drawing.Size(252, 21)
        Me.txtChatAccTokenSO.TabIndex = 1
        '
        'txtSenderTokenSO
        '
        Me.txtSenderTokenSO.Location = New System.Drawing.Point(156, 47)
        Me.txtSenderTokenSO.MaxLength = 50
        Me.txtSenderTokenSO.Name = "txtSenderTokenSO"
        Me.txtSenderTokenSO.Size = New System.Drawing.Size(252, 21)
        Me.txtSenderTokenSO.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 50)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 15)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Sender Token"
        '
        'tpOption
        '
        Me.tpOption.Controls.Add(Me.ckOrderSummaryShowSubtotal)
        Me.tpOption.Controls.Add(Me.GroupBox7)
        Me.tpOption.Controls.Add(Me.ckOptDoNotShowRemarksOnItemDetail)
        Me.tpOption.Controls.Add(Me.ckPropShowTa)
        Me.tpOption.Controls.Add(Me.txtPropTaName)
        Me.tpOption.Controls.Add(Me.ckOptNoReservation)
        Me.tpOption.Controls.Add(Me.ckOptCatTabDoNotShowAllBtn)
        Me.tpOption.Controls.Add(Me.ckOptFoodCourtMode)
        Me.tpOption.Controls.Add(Me.ckOptScanOrderEnterInfo)
        Me.tpOption.Controls.Add(Me.ckOptAskLogin)
        Me.tpOption.Controls.Add(Me.ckOptNeedPayment)
        Me.tpOption.Location = New System.Drawing.Point(4, 24)
        Me.tpOption.Name = "tpOption"
        Me.tpOption.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOption.Size = New System.Drawing.Size(886, 506)
        Me.tpOption.TabIndex = 3
        Me.tpOption.Text = "Option"
        Me.tpOption.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.ckUseCustomInfo)
        Me.GroupBox7.Controls.Add(Me.ckMemoRequired)
        Me.GroupBox7.Controls.Add(Me.ckShowMemo)
        Me.GroupBox7.Controls.Add(Me.ckPhoneRequired)
        Me.GroupBox7.Controls.Add(Me.ckShowPhone)
        Me.GroupBox7.Controls.Add(Me.ckEmailRequired)
        Me.GroupBox7.Controls.Add(Me.ckShowEmail)
        Me.GroupBox7.Controls.Add(Me.ckNameRequired)
        Me.GroupBox7.Controls.Add(Me.ckShowName)
        Me.GroupBox7.Location = New System.Drawing.Point(423, 15)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(304, 155)
        Me.GroupBox7.TabIndex = 9
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Custom Receiver Info"
        '
        'ckUseCustomInfo
        '
        Me.ckUseCustomInfo.AutoSize = True
        Me.ckUseCustomInfo.Location = New System.Drawing.Point(6, 20)
        Me.ckUseCustomInfo.Name = "ckUseCustomInfo"
        Me.ckUseCustomInfo.Size = New System.Drawing.Size(167, 19)
        Me.ckUseCustomInfo.TabIndex = 0
        Me.ckUseCustomInfo.Text = "Use Custom Receiver Info"
        Me.ckUseCustomInfo.UseVisualStyleBackColor = True
        '
        'ckMemoRequired
        '
        Me.ckMemoRequired.AutoSize = True
        Me.ckMemoRequired.Location = New System.Drawing.Point(134, 120)
        Me.ckMemoRequired.Name = "ckMemoRequired"
        Me.ckMemoRequired.Size = New System.Drawing.Size(116, 19)
        Me.ckMemoRequired.TabIndex = 8
        Me.ckMemoRequired.Text = "Memo Required"
        Me.ckMemoRequired.UseVisualStyleBackColor = True
        '
        'ckShowMemo
        '
        Me.ckShowMemo.AutoSize = True
        Me.ckShowMemo.Location = New System.Drawing.Point(32, 120)
        Me.ckShowMemo.Name = "ckShowMemo"
        Me.ckShowMemo.Size = New System.Drawing.Size(96, 19)
        Me.ckShowMemo.TabIndex = 7
        Me.ckShowMemo.Text = "Show Memo"
        Me.ckShowMemo.UseVisualStyleBackColor = True
        '
        'ckPhoneRequired
        '
        Me.ckPhoneRequired.AutoSize = True
        Me.ckPhoneRequired.Location = New System.Drawing.Point(134, 95)
        Me.ckPhoneRequired.Name = "ckPhoneRequired"
        Me.ckPhoneRequired.Size = New System.Drawing.Size(116, 19)
        Me.ckPhoneRequired.TabIndex = 6
        Me.ckPhoneRequired.Text = "Phone Required"
        Me.ckPhoneRequired.UseVisualStyleBackColor = True
        '
        'ckShowPhone
        '
        Me.ckShowPhone.AutoSize = True
        Me.ckShowPhone.Location = New System.Drawing.Point(32, 95)
        Me.ckShowPhone.Name = "ckShowPhone"
        Me.ckShowPhone.Size = New System.Drawing.Size(96, 19)
        Me.ckShowPhone.TabIndex = 5
        Me.ckShowPhone.Text = "Show Phone"
        Me.ckShowPhone.UseVisualStyleBackColor = True
        '
        'ckEmailRequired
        '
        Me.ckEmailRequired.AutoSize = True
        Me.ckEmailRequired.Location = New System.Drawing.Point(134, 70)
        Me.ckEmailRequired.Name = "ckEmailRequired"
        Me.ckEmailRequired.Size = New System.Drawing.Size(112, 19)
        Me.ckEmailRequired.TabIndex = 4
        Me.ckEmailRequired.Text = "Email Required"
        Me.ckEmailRequired.UseVisualStyleBackColor = True
        '
        'ckShowEmail
        '
        Me.ckShowEmail.AutoSize = True
        Me.ckShowEmail.Location = New System.Drawing.Point(32, 70)
        Me.ckShowEmail.Name = "ckShowEmail"
        Me.ckShowEmail.Size = New System.Drawing.Size(92, 19)
        Me.ckShowEmail.TabIndex = 3
        Me.ckShowEmail.Text = "Show Email"
        Me.ckShowEmail.UseVisualStyleBackColor = True
        '
        'ckNameRequired
        '
        Me.ckNameRequired.AutoSize = True
        Me.ckNameRequired.Location = New System.Drawing.Point(134, 45)
        Me.ckNameRequired.Name = "ckNameRequired"
        Me.ckNameRequired.Size = New System.Drawing.Size(114, 19)
        Me.ckNameRequired.TabIndex = 2
        Me.ckNameRequired.Text = "Name Required"
        Me.ckNameRequired.UseVisualStyleBackColor = True
        '
        'ckShowName
        '
        Me.ckShowName.AutoSize = True
        Me.ckShowName.Location = New System.Drawing.Point(32, 45)
        Me.ckShowName.Name = "ckShowName"
        Me.ckShowName.Size = New System.Drawing.Size(94, 19)
        Me.ckShowName.TabIndex = 1
        Me.ckShowName.Text = "Show Name"
        Me.ckShowName.UseVisualStyleBackColor = True
        '
        'ckOptDoNotShowRemarksOnItemDetail
        '
        Me.ckOptDoNotShowRemarksOnItemDetail.AutoSize = True
        Me.ckOptDoNotShowRemarksOnItemDetail.Location = New System.Drawing.Point(8, 115)
        Me.ckOptDoNotShowRemarksOnItemDetail.Name = "ckOptDoNotShowRemarksOnItemDetail"
        Me.ckOptDoNotShowRemarksOnItemDetail.Size = New System.Drawing.Size(232, 19)
        Me.ckOptDoNotShowRemarksOnItemDetail.TabIndex = 4
        Me.ckOptDoNotShowRemarksOnItemDetail.Text = "Do Not Show Remarks On Item Detail"
        Me.ckOptDoNotShowRemarksOnItemDetail.UseVisualStyleBackColor = True
        '
        'ckPropShowTa
        '
        Me.ckPropShowTa.AutoSize = True
        Me.ckPropShowTa.Location = New System.Drawing.Point(8, 140)
        Me.ckPropShowTa.Name = "ckPropShowTa"
        Me.ckPropShowTa.Size = New System.Drawing.Size(204, 19)
        Me.ckPropShowTa.TabIndex = 5
        Me.ckPropShowTa.Text = "Property Show Take Away Button"
        Me.ckPropShowTa.UseVisualStyleBackColor = True
        '
        'txtPropTaName
        '
        Me.txtPropTaName.Location = New System.Drawing.Point(218, 140)
        Me.txtPropTaName.MaxLength = 50
        Me.txtPropTaName.Name = "txtPropTaName"
        Me.txtPropTaName.Size = New System.Drawing.Size(180, 21)
        Me.txtPropTaName.TabIndex = 6
        '
        'ckOptNoReservation
        '
        Me.ckOptNoReservation.AutoSize = True
        Me.ckOptNoReservation.Location = New System.Drawing.Point(8, 90)
        Me.ckOptNoReservation.Name = "ckOptNoReservation"
        Me.ckOptNoReservation.Size = New System.Drawing.Size(110, 19)
        Me.ckOptNoReservation.TabIndex = 3
        Me.ckOptNoReservation.Text = "No Reservation"
        Me.ckOptNoReservation.UseVisualStyleBackColor = True
        '
        'ckOptCatTabDoNotShowAllBtn
        '
        Me.ckOptCatTabDoNotShowAllBtn.AutoSize = True
        Me.ckOptCatTabDoNotShowAllBtn.Location = New System.Drawing.Point(8, 65)
        Me.ckOptCatTabDoNotShowAllBtn.Name = "ckOptCatTabDoNotShowAllBtn"
        Me.ckOptCatTabDoNotShowAllBtn.Size = New System.Drawing.Size(227, 19)
        Me.ckOptCatTabDoNotShowAllBtn.TabIndex = 2
        Me.ckOptCatTabDoNotShowAllBtn.Text = "Category Tab Do Not Show All Button"
        Me.ckOptCatTabDoNotShowAllBtn.UseVisualStyleBackColor = True
        '
        'ckOptFoodCourtMode
        '
        Me.ckOptFoodCourtMode.AutoSize = True
        Me.ckOptFoodCourtMode.Location = New System.Drawing.Point(744, 447)
        Me.ckOptFoodCourtMode.Name = "ckOptFoodCourtMode"
        Me.ckOptFoodCourtMode.Size = New System.Drawing.Size(121, 19)
        Me.ckOptFoodCourtMode.TabIndex = 7
        Me.ckOptFoodCourtMode.Text = "Food Court Mode"
        Me.ckOptFoodCourtMode.UseVisualStyleBackColor = True
        '
        'ckOptScanOrderEnterInfo
        '
        Me.ckOptScanOrderEnterInfo.AutoSize = True
        Me.ckOptScanOrderEnterInfo.Location = New System.Drawing.Point(8, 40)
        Me.ckOptScanOrderEnterInfo.Name = "ckOptScanOrderEnterInfo"
        Me.ckOptScanOrderEnterInfo.Size = New System.Drawing.Size(173, 19)
        Me.ckOptScanOrderEnterInfo.TabIndex = 1
        Me.ckOptScanOrderEnterInfo.Text = "Scan Order Must Enter Info"
        Me.ckOptScanOrderEnterInfo.UseVisualStyleBackColor = True
        '
        'ckOptAskLogin
        '
        Me.ckOptAskLogin.AutoSize = True
        Me.ckOptAskLogin.Location = New System.Drawing.Point(8, 15)
        Me.ckOptAskLogin.Name = "ckOptAskLogin"
        Me.ckOptAskLogin.Size = New System.Drawing.Size(172, 19)
        Me.ckOptAskLogin.TabIndex = 0
        Me.ckOptAskLogin.Text = "Ask Login Before Checkout"
        Me.ckOptAskLogin.UseVisualStyleBackColor = True
        '
        'ckOptNeedPayment
        '
        Me.ckOptNeedPayment.AutoSize = True
        Me.ckOptNeedPayment.Location = New System.Drawing.Point(744, 472)
        Me.ckOptNeedPayment.Name = "ckOptNeedPayment"
        Me.ckOptNeedPayment.Size = New System.Drawing.Size(107, 19)
        Me.ckOptNeedPayment.TabIndex = 8
        Me.ckOptNeedPayment.Text = "Need Payment"
        Me.ckOptNeedPayment.UseVisualStyleBackColor = True
        '
        'ckOrderSummaryShowSubtotal
        '
        Me.ckOrderSummaryShowSubtotal.AutoSize = True
        Me.ckOrderSummaryShowSubtotal.Location = New System.Drawing.Point(6, 167)
        Me.ckOrderSummaryShowSubtotal.Name = "ckOrderSummaryShowSubtotal"
        Me.ckOrderSummaryShowSubtotal.Size = New System.Drawing.Size(195, 19)
        Me.ckOrderSummaryShowSubtotal.TabIndex = 10
        Me.ckOrderSummaryShowSubtotal.Text = "Order Summary Show Subtotal"
        Me.ckOrderSummaryShowSubtotal.UseVisualStyleBackColor = True
        '
        'dlgEOrder_Setting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(894, 571)
        Me.Controls.Add(Me.tabSetting)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgEOrder_Setting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Setting"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tabSetting.ResumeLayout(False)
        Me.tpGeneral.ResumeLayout(False)
        Me.tpGeneral.PerformLayout()
        CType(Me.updnReminder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tpCmpInfo.ResumeLayout(False)
        Me.tpCmpInfo.PerformLayout()
        CType(Me.pbxCmpBanner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxCmpLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpSchdInfo.ResumeLayout(False)
        Me.tpSchdInfo.PerformLayout()
        Me.tpDelivery.ResumeLayout(False)
        Me.tpDelivery.PerformLayout()
        CType(Me.updnDvPrepareTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPostchat.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.tpOption.ResumeLayout(False)
        Me.tpOption.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ckDineIn As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtOrderRcvPntName As System.Windows.Forms.TextBox
    Friend WithEvents ckTakeAway As System.Windows.Forms.CheckBox
    Friend WithEvents ckDelivery As System.Windows.Forms.CheckBox
    Friend WithEvents ckCanScanAndOrder As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtBtnNameScanOrder As System.Windows.Forms.TextBox
    Friend WithEvents txtBtnNameDelivery As System.Windows.Forms.TextBox
    Friend WithEvents txtBtnNameTakeAway As System.Windows.Forms.TextBox
    Friend WithEvents txtBtnNameDineIn As System.Windows.Forms.TextBox
    Friend WithEvents txtAboutUs As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ckAutoSend As System.Windows.Forms.CheckBox
    Friend WithEvents tabSetting As System.Windows.Forms.TabControl
    Friend WithEvents tpGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tpCmpInfo As System.Windows.Forms.TabPage
    Friend WithEvents tpSchdInfo As System.Windows.Forms.TabPage
    Friend WithEvents txtMinDsptAmtDelivery As System.Windows.Forms.TextBox
    Friend WithEvents txtMinDsptPerDelivery As System.Windows.Forms.TextBox
    Friend WithEvents txtMinDsptAmtTakeAway As System.Windows.Forms.TextBox
    Friend WithEvents txtMinDsptPerTakeAway As System.Windows.Forms.TextBox
    Friend WithEvents txtMinDsptAmtDineIn As System.Windows.Forms.TextBox
    Friend WithEvents txtMinDsptPerDineIn As System.Windows.Forms.TextBox
    Friend WithEvents txtMinDsptAmtScanOrder As System.Windows.Forms.TextBox
    Friend WithEvents txtMinDsptPerScanOrder As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtWebsite As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents tpOption As System.Windows.Forms.TabPage
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtPostcode As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPriceRateMsg As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtWhatappReplyMsg As System.Windows.Forms.TextBox
    Friend WithEvents txtNoItemMsg As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTax As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtSvcChr As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cbRoundAmtType As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents ckOptCatTabDoNotShowAllBtn As System.Windows.Forms.CheckBox
    Friend WithEvents ckOptFoodCourtMode As System.Windows.Forms.CheckBox
    Friend WithEvents ckOptScanOrderEnterInfo As System.Windows.Forms.CheckBox
    Friend WithEvents ckOptAskLogin As System.Windows.Forms.CheckBox
    Friend WithEvents ckOptNeedPayment As System.Windows.Forms.CheckBox
    Friend WithEvents ckOptNoReservation As System.Windows.Forms.CheckBox
    Friend WithEvents ckPropShowTa As System.Windows.Forms.CheckBox
    Friend WithEvents txtPropTaName As System.Windows.Forms.TextBox
    Friend WithEvents ckOptDoNotShowRemarksOnItemDetail As System.Windows.Forms.CheckBox
    Friend WithEvents pbxCmpBanner As System.Windows.Forms.PictureBox
    Friend WithEvents pbxCmpLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents btBannerDel As System.Windows.Forms.Button
    Friend WithEvents btBannerAdd As System.Windows.Forms.Button
    Friend WithEvents btLogoDel As System.Windows.Forms.Button
    Friend WithEvents btLogoAdd As System.Windows.Forms.Button
    Friend WithEvents btCmpLocation As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtSettingPwd As System.Windows.Forms.TextBox
    Friend WithEvents txtSettingConPwd As System.Windows.Forms.TextBox
    Friend WithEvents tpPostchat As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtChatAccTokenDV As System.Windows.Forms.TextBox
    Friend WithEvents txtSenderTokenDV As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtChatAccTokenTA As System.Windows.Forms.TextBox
    Friend WithEvents txtSenderTokenTA As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtChatAccTokenDI As System.Windows.Forms.TextBox
    Friend WithEvents txtSenderTokenDI As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtChatAccTokenSO As System.Windows.Forms.TextBox
    Friend WithEvents txtSenderTokenSO As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btRefundPolicy As System.Windows.Forms.Button
    Friend WithEvents tpDelivery As System.Windows.Forms.TabPage
    Friend WithEvents txtDvMsg As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtTeleportPwd As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtTeleportEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents updnDvPrepareTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtDeliveryCharges As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSchdTimeMsg As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents updnReminder As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents ckOdrRevNoShowAmount As System.Windows.Forms.CheckBox
    Friend WithEvents ckDeliveryNoSvcChg As System.Windows.Forms.CheckBox
    Friend WithEvents ckTakeAwayNoSvcChg As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents ckUseCustomInfo As System.Windows.Forms.CheckBox
    Friend WithEvents ckMemoRequired As System.Windows.Forms.CheckBox
    Friend WithEvents ckShowMemo As System.Windows.Forms.CheckBox
    Friend WithEvents ckPhoneRequired As System.Windows.Forms.CheckBox
    Friend WithEvents ckShowPhone As System.Windows.Forms.CheckBox
    Friend WithEvents ckEmailRequired As System.Windows.Forms.CheckBox
    Friend WithEvents ckShowEmail As System.Windows.Forms.CheckBox
    Friend WithEvents ckNameRequired As System.Windows.Forms.CheckBox
    Friend WithEvents ckShowName As System.Windows.Forms.CheckBox
    Friend WithEvents ckOrderSummaryShowSubtotal As System.Windows.Forms.CheckBox

End Class
