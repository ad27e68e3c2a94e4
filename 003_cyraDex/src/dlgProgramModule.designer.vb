Partial Class dlgProgramModule
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cbStartupType = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.lbMsg = New DevExpress.XtraEditors.LabelControl()
        Me.ckMultiPricing = New DevExpress.XtraEditors.CheckEdit()
        Me.ckGSTReturn = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.lbTitle = New System.Windows.Forms.Label()
        Me.lbPwd = New DevExpress.XtraEditors.LabelControl()
        Me.ckInvoicing = New DevExpress.XtraEditors.CheckEdit()
        Me.ckDepositPoint = New DevExpress.XtraEditors.CheckEdit()
        Me.ckBOM = New DevExpress.XtraEditors.CheckEdit()
        Me.ckUOM = New DevExpress.XtraEditors.CheckEdit()
        Me.ckDebitCard = New DevExpress.XtraEditors.CheckEdit()
        Me.ckStockDeposit = New DevExpress.XtraEditors.CheckEdit()
        Me.ckDepositSelectItem = New DevExpress.XtraEditors.CheckEdit()
        Me.ckCustomerPoint = New DevExpress.XtraEditors.CheckEdit()
        Me.ckMemberPromotion = New DevExpress.XtraEditors.CheckEdit()
        Me.ckAdvancePromotion = New DevExpress.XtraEditors.CheckEdit()
        Me.ckDepositNoItem = New DevExpress.XtraEditors.CheckEdit()
        Me.ckCstCentralized = New DevExpress.XtraEditors.CheckEdit()
        Me.ckAdvRestFeature = New DevExpress.XtraEditors.CheckEdit()
        Me.ckSST = New DevExpress.XtraEditors.CheckEdit()
        Me.ckStoItmSerialNo = New DevExpress.XtraEditors.CheckEdit()
        Me.ckMultiLocation = New DevExpress.XtraEditors.CheckEdit()
        Me.lbPackage = New DevExpress.XtraEditors.LabelControl()
        Me.cbPackage = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ckAdvanceCombo = New DevExpress.XtraEditors.CheckEdit()
        Me.ckCoupon = New DevExpress.XtraEditors.CheckEdit()
        Me.ckStockAssembly = New DevExpress.XtraEditors.CheckEdit()
        Me.ckEinvScanQR = New DevExpress.XtraEditors.CheckEdit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.cbStartupType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckMultiPricing.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckGSTReturn.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.ckInvoicing.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckDepositPoint.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckBOM.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckUOM.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckDebitCard.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckStockDeposit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckDepositSelectItem.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckCustomerPoint.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckMemberPromotion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckAdvancePromotion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckDepositNoItem.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckCstCentralized.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckAdvRestFeature.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckSST.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckStoItmSerialNo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckMultiLocation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbPackage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckAdvanceCombo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckCoupon.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckStockAssembly.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckEinvScanQR.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(391, 352)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 27
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'cbStartupType
        '
        Me.cbStartupType.Location = New System.Drawing.Point(125, 71)
        Me.cbStartupType.Name = "cbStartupType"
        Me.cbStartupType.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbStartupType.Properties.Appearance.Options.UseFont = True
        Me.cbStartupType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbStartupType.Size = New System.Drawing.Size(377, 20)
        Me.cbStartupType.TabIndex = 3
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(16, 74)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(103, 13)
        Me.LabelControl1.TabIndex = 2
        Me.LabelControl1.Text = "Choose Product Type"
        '
        'lbMsg
        '
        Me.lbMsg.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMsg.Appearance.Options.UseFont = True
        Me.lbMsg.Location = New System.Drawing.Point(16, 55)
        Me.lbMsg.Name = "lbMsg"
        Me.lbMsg.Size = New System.Drawing.Size(66, 13)
        Me.lbMsg.TabIndex = 1
        Me.lbMsg.Text = "LabelControl2"
        '
        'ckMultiPricing
        '
        Me.ckMultiPricing.Location = New System.Drawing.Point(123, 130)
        Me.ckMultiPricing.Name = "ckMultiPricing"
        Me.ckMultiPricing.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckMultiPricing.Properties.Appearance.Options.UseFont = True
        Me.ckMultiPricing.Properties.Caption = "Multi Pricing"
        Me.ckMultiPricing.Size = New System.Drawing.Size(94, 20)
        Me.ckMultiPricing.TabIndex = 7
        '
        'ckGSTReturn
        '
        Me.ckGSTReturn.Location = New System.Drawing.Point(123, 154)
        Me.ckGSTReturn.Name = "ckGSTReturn"
        Me.ckGSTReturn.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckGSTReturn.Properties.Appearance.Options.UseFont = True
        Me.ckGSTReturn.Properties.Caption = "GST Return 03"
        Me.ckGSTReturn.Size = New System.Drawing.Size(94, 20)
        Me.ckGSTReturn.TabIndex = 10
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Location = New System.Drawing.Point(16, 130)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(73, 13)
        Me.LabelControl2.TabIndex = 6
        Me.LabelControl2.Text = "Choose Module"
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.Location = New System.Drawing.Point(12, 249)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(0, 13)
        Me.LabelControl3.TabIndex = 25
        '
        'PanelControl1
        '
        Me.PanelControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelControl1.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PanelControl1.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.PanelControl1.Appearance.BorderColor = System.Drawing.Color.Black
        Me.PanelControl1.Appearance.Options.UseBackColor = True
        Me.PanelControl1.Appearance.Options.UseBorderColor = True
        Me.PanelControl1.Controls.Add(Me.lbTitle)
        Me.PanelControl1.Location = New System.Drawing.Point(-1, 2)
        Me.PanelControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.PanelControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(549, 38)
        Me.PanelControl1.TabIndex = 0
        '
        'lbTitle
        '
        Me.lbTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbTitle.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitle.ForeColor = System.Drawing.Color.White
        Me.lbTitle.Location = New System.Drawing.Point(9, 7)
        Me.lbTitle.Name = "lbTitle"
        Me.lbTitle.Size = New System.Drawing.Size(363, 23)
        Me.lbTitle.TabIndex = 0
        Me.lbTitle.Text = "Program Control"
        Me.lbTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbPwd
        '
        Me.lbPwd.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPwd.Appearance.Options.UseFont = True
        Me.lbPwd.Location = New System.Drawing.Point(16, 332)
        Me.lbPwd.Name = "lbPwd"
        Me.lbPwd.Size = New System.Drawing.Size(149, 13)
        Me.lbPwd.TabIndex = 26
        Me.lbPwd.Text = "Default Login Password is 8888"
        '
        'ckInvoicing
        '
        Me.ckInvoicing.Location = New System.Drawing.Point(123, 228)
        Me.ckInvoicing.Name = "ckInvoicing"
        Me.ckInvoicing.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckInvoicing.Properties.Appearance.Options.UseFont = True
        Me.ckInvoicing.Properties.Caption = "Invoicing"
        Me.ckInvoicing.Size = New System.Drawing.Size(94, 20)
        Me.ckInvoicing.TabIndex = 19
        '
        'ckDepositPoint
        '
        Me.ckDepositPoint.Location = New System.Drawing.Point(223, 178)
        Me.ckDepositPoint.Name = "ckDepositPoint"
        Me.ckDepositPoint.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckDepositPoint.Properties.Appearance.Options.UseFont = True
        Me.ckDepositPoint.Properties.Caption = "Top Up (SMS)"
        Me.ckDepositPoint.Size = New System.Drawing.Size(161, 20)
        Me.ckDepositPoint.TabIndex = 14
        '
        'ckBOM
        '
        Me.ckBOM.Location = New System.Drawing.Point(123, 203)
        Me.ckBOM.Name = "ckBOM"
        Me.ckBOM.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckBOM.Properties.Appearance.Options.UseFont = True
        Me.ckBOM.Properties.Caption = "B.O.M."
        Me.ckBOM.Size = New System.Drawing.Size(94, 20)
        Me.ckBOM.TabIndex = 16
        '
        'ckUOM
        '
        Me.ckUOM.Location = New System.Drawing.Point(123, 178)
        Me.ckUOM.Name = "ckUOM"
        Me.ckUOM.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckUOM.Properties.Appearance.Options.UseFont = True
        Me.ckUOM.Properties.Caption = "U.O.M."
        Me.ckUOM.Size = New System.Drawing.Size(94, 20)
        Me.ckUOM.TabIndex = 13
        '
        'ckDebitCard
        '
        Me.ckDebitCard.Location = New System.Drawing.Point(223, 203)
        Me.ckDebitCard.Name = "ckDebitCard"
        Me.ckDebitCard.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckDebitCard.Properties.Appearance.Options.UseFont = True
        Me.ckDebitCard.Properties.Caption = "Top Up (Card)"
        Me.ckDebitCard.Size = New System.Drawing.Size(92, 20)
        Me.ckDebitCard.TabIndex = 17
        '
        'ckStockDeposit
        '
        Me.ckStockDeposit.Location = New System.Drawing.Point(223, 228)
        Me.ckStockDeposit.Name = "ckStockDeposit"
        Me.ckStockDeposit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckStockDeposit.Properties.Appearance.Options.UseFont = True
        Me.ckStockDeposit.Properties.Caption = "Stock Item Deposit"
        Me.ckStockDeposit.Size = New System.Drawing.Size(161, 20)
        Me.ckStockDeposit.TabIndex = 20
        '
        'ckDepositSelectItem
        '
        Me.ckDepositSelectItem.Location = New System.Drawing.Point(223, 129)
        Me.ckDepositSelectItem.Name = "ckDepositSelectItem"
        Me.ckDepositSelectItem.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckDepositSelectItem.Properties.Appearance.Options.UseFont = True
        Me.ckDepositSelectItem.Properties.Caption = "Deposit - Must Select Item"
        Me.ckDepositSelectItem.Size = New System.Drawing.Size(161, 20)
        Me.ckDepositSelectItem.TabIndex = 8
        '
        'ckCustomerPoint
        '
        Me.ckCustomerPoint.Location = New System.Drawing.Point(390, 179)
        Me.ckCustomerPoint.Name = "ckCustomerPoint"
        Me.ckCustomerPoint.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckCustomerPoint.Properties.Appearance.Options.UseFont = True
        Me.ckCustomerPoint.Properties.Caption = "Customer Point"
        Me.ckCustomerPoint.Size = New System.Drawing.Size(107, 20)
        Me.ckCustomerPoint.TabIndex = 15
        '
        'ckMemberPromotion
        '
        Me.ckMemberPromotion.Location = New System.Drawing.Point(390, 129)
        Me.ckMemberPromotion.Name = "ckMemberPromotion"
        Me.ckMemberPromotion.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckMemberPromotion.Properties.Appearance.Options.UseFont = True
        Me.ckMemberPromotion.Properties.Caption = "Member Promotion"
        Me.ckMemberPromotion.Size = New System.Drawing.Size(117, 20)
        Me.ckMemberPromotion.TabIndex = 9
        '
        'ckAdvancePromotion
        '
        Me.ckAdvancePromotion.Location = New System.Drawing.Point(390, 154)
        Me.ckAdvancePromotion.Name = "ckAdvancePromotion"
        Me.ckAdvancePromotion.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckAdvancePromotion.Properties.Appearance.Options.UseFont = True
        Me.ckAdvancePromotion.Properties.Caption = "Advance Promotion"
        Me.ckAdvancePromotion.Size = New System.Drawing.Size(117, 20)
        Me.ckAdvancePromotion.TabIndex = 12
        '
        'ckDepositNoItem
        '
        Me.ckDepositNoItem.Location = New System.Drawing.Point(223, 154)
        Me.ckDepositNoItem.Name = "ckDepositNoItem"
        Me.ckDepositNoItem.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckDepositNoItem.Properties.Appearance.Options.UseFont = True
        Me.ckDepositNoItem.Properties.Caption = "Deposit - No Select Item"
        Me.ckDepositNoItem.Size = New System.Drawing.Size(161, 20)
        Me.ckDepositNoItem.TabIndex = 11
        '
        'ckCstCentralized
        '
        Me.ckCstCentralized.Location = New System.Drawing.Point(300, 304)
        Me.ckCstCentralized.Name = "ckCstCentralized"
        Me.ckCstCentralized.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckCstCentralized.Properties.Appearance.Options.UseFont = True
        Me.ckCstCentralized.Properties.Caption = "Customer Centralized"
        Me.ckCstCentralized.Size = New System.Drawing.Size(128, 20)
        Me.ckCstCentralized.TabIndex = 23
        '
        'ckAdvRestFeature
        '
        Me.ckAdvRestFeature.Location = New System.Drawing.Point(123, 253)
        Me.ckAdvRestFeature.Name = "ckAdvRestFeature"
        Me.ckAdvRestFeature.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckAdvRestFeature.Properties.Appearance.Options.UseFont = True
        Me.ckAdvRestFeature.Properties.Caption = "Advance Restaurant Feature"
        Me.ckAdvRestFeature.Size = New System.Drawing.Size(171, 20)
        Me.ckAdvRestFeature.TabIndex = 21
        '
        'ckSST
        '
        Me.ckSST.Location = New System.Drawing.Point(390, 203)
        Me.ckSST.Name = "ckSST"
        Me.ckSST.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckSST.Properties.Appearance.Options.UseFont = True
        Me.ckSST.Properties.Caption = "SST"
        Me.ckSST.Size = New System.Drawing.Size(94, 20)
        Me.ckSST.TabIndex = 18
        '
        'ckStoItmSerialNo
        '
        Me.ckStoItmSerialNo.Location = New System.Drawing.Point(390, 278)
        Me.ckStoItmSerialNo.Name = "ckStoItmSerialNo"
        Me.ckStoItmSerialNo.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckStoItmSerialNo.Properties.Appearance.Options.UseFont = True
        Me.ckStoItmSerialNo.Properties.Caption = "Stock Serial No"
        Me.ckStoItmSerialNo.Size = New System.Drawing.Size(107, 20)
        Me.ckStoItmSerialNo.TabIndex = 22
        '
        'ckMultiLocation
        '
        Me.ckMultiLocation.Location = New System.Drawing.Point(300, 278)
        Me.ckMultiLocation.Name = "ckMultiLocation"
        Me.ckMultiLocation.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckMultiLocation.Properties.Appearance.Options.UseFont = True
        Me.ckMultiLocation.Properties.Caption = "Multi Location"
        Me.ckMultiLocation.Size = New System.Drawing.Size(107, 20)
        Me.ckMultiLocation.TabIndex = 24
        '
        'lbPackage
        '
        Me.lbPackage.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPackage.Appearance.Options.UseFont = True
        Me.lbPackage.Location = New System.Drawing.Point(16, 100)
        Me.lbPackage.Name = "lbPackage"
        Me.lbPackage.Size = New System.Drawing.Size(79, 13)
        Me.lbPackage.TabIndex = 4
        Me.lbPackage.Text = "Choose Package"
        '
        'cbPackage
        '
        Me.cbPackage.Location = New System.Drawing.Point(125, 97)
        Me.cbPackage.Name = "cbPackage"
        Me.cbPackage.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPackage.Properties.Appearance.Options.UseFont = True
        Me.cbPackage.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbPackage.Size = New System.Drawing.Size(377, 20)
        Me.cbPackage.TabIndex = 5
        '
        'ckAdvanceCombo
        '
        Me.ckAdvanceCombo.Location = New System.Drawing.Point(390, 228)
        Me.ckAdvanceCombo.Name = "ckAdvanceCombo"
        Me.ckAdvanceCombo.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckAdvanceCombo.Properties.Appearance.Options.UseFont = True
        Me.ckAdvanceCombo.Properties.Caption = "Advance Combo Item"
        Me.ckAdvanceCombo.Size = New System.Drawing.Size(144, 20)
        Me.ckAdvanceCombo.TabIndex = 28
        '
        'ckCoupon
        '
        Me.ckCoupon.Location = New System.Drawing.Point(300, 254)
        Me.ckCoupon.Name = "ckCoupon"
        Me.ckCoupon.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckCoupon.Properties.Appearance.Options.UseFont = True
        Me.ckCoupon.Properties.Caption = "Coupon"
        Me.ckCoupon.Size = New System.Drawing.Size(71, 20)
        Me.ckCoupon.TabIndex = 29
        '
        'ckStockAssembly
        '
        Me.ckStockAssembly.Location = New System.Drawing.Point(390, 253)
        Me.ckStockAssembly.Name = "ckStockAssembly"
        Me.ckStockAssembly.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckStockAssembly.Properties.Appearance.Options.UseFont = True
        Me.ckStockAssembly.Properties.Caption = "Stock Assembly"
        Me.ckStockAssembly.Size = New System.Drawing.Size(144, 20)
        Me.ckStockAssembly.TabIndex = 30
        '
        'ckEinvScanQR
        '
        Me.ckEinvScanQR.Location = New System.Drawing.Point(123, 279)
        Me.ckEinvScanQR.Name = "ckEinvScanQR"
        Me.ckEinvScanQR.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckEinvScanQR.Properties.Appearance.Options.UseFont = True
        Me.ckEinvScanQR.Properties.Caption = "e-Invoice Submission"
        Me.ckEinvScanQR.Size = New System.Drawing.Size(169, 20)
        Me.ckEinvScanQR.TabIndex = 31
        '
        'dlgProgramModule
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(549, 393)
        Me.Controls.Add(Me.ckEinvScanQR)
        Me.Controls.Add(Me.ckStockAssembly)
        Me.Controls.Add(Me.ckCoupon)
        Me.Controls.Add(Me.ckAdvanceCombo)
        Me.Controls.Add(Me.lbPackage)
        Me.Controls.Add(Me.cbPackage)
        Me.Controls.Add(Me.ckSST)
        Me.Controls.Add(Me.ckAdvRestFeature)
        Me.Controls.Add(Me.ckDepositNoItem)
        Me.Controls.Add(Me.ckAdvancePromotion)
        Me.Controls.Add(Me.ckMemberPromotion)
        Me.Controls.Add(Me.ckCustomerPoint)
        Me.Controls.Add(Me.ckMultiLocation)
        Me.Controls.Add(Me.ckStoItmSerialNo)
        Me.Controls.Add(Me.ckDepositSelectItem)
        Me.Controls.Add(Me.ckStockDeposit)
        Me.Controls.Add(Me.ckCstCentralized)
        Me.Controls.Add(Me.ckDebitCard)
        Me.Controls.Add(Me.ckBOM)
        Me.Controls.Add(Me.ckUOM)
        Me.Controls.Add(Me.ckDepositPoint)
        Me.Controls.Add(Me.ckInvoicing)
        Me.Controls.Add(Me.lbPwd)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.ckGSTReturn)
        Me.Controls.Add(Me.ckMultiPricing)
        Me.Controls.Add(Me.lbMsg)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.cbStartupType)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgProgramModule"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgProgramModule"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.cbStartupType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckMultiPricing.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckGSTReturn.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        CType(Me.ckInvoicing.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckDepositPoint.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckBOM.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckUOM.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckDebitCard.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckStockDeposit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckDepositSelectItem.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckCustomerPoint.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckMemberPromotion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckAdvancePromotion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckDepositNoItem.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckCstCentralized.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckAdvRestFeature.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckSST.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckStoItmSerialNo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckMultiLocation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbPackage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckAdvanceCombo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckCoupon.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckStockAssembly.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckEinvScanQR.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
