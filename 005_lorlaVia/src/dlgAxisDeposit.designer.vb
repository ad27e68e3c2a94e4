Partial Class dlgAxisDeposit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.btPrint = New System.Windows.Forms.Button()
        Me.txtMemo = New System.Windows.Forms.TextBox()
        Me.btItmDelete = New System.Windows.Forms.Button()
        Me.btItmAdd = New System.Windows.Forms.Button()
        Me.txtTotalAmt = New System.Windows.Forms.TextBox()
        Me.txtRefid = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.lbTitle = New System.Windows.Forms.Label()
        Me.sluCst = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluCstView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LabelControl26 = New DevExpress.XtraEditors.LabelControl()
        Me.dateDocDate = New DevExpress.XtraEditors.DateEdit()
        Me.txtRefNo = New DevExpress.XtraEditors.TextEdit()
        Me.dgLV = New System.Windows.Forms.DataGridView()
        Me.btRefund = New System.Windows.Forms.Button()
        Me.txtBalanceAmt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDepositAmt = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lbVoid = New System.Windows.Forms.Label()
        Me.lbGST = New System.Windows.Forms.Label()
        Me.txtTaxAmt = New System.Windows.Forms.TextBox()
        Me.txtItmName = New System.Windows.Forms.TextBox()
        Me.txtPrice = New System.Windows.Forms.TextBox()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtQty = New DevExpress.XtraEditors.TextEdit()
        Me.txtItmCode = New DevExpress.XtraEditors.TextEdit()
        Me.dateCollect = New DevExpress.XtraEditors.DateEdit()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btNewCst = New System.Windows.Forms.Button()
        Me.btVoid = New System.Windows.Forms.Button()
        Me.btTopUp = New System.Windows.Forms.Button()
        Me.sluEyesInfo = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluDepositView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lbEyeInfo = New DevExpress.XtraEditors.LabelControl()
        Me.btAddEyesInfo = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.sluCst.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluCstView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateDocDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateDocDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefNo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtQty.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItmCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateCollect.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateCollect.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluEyesInfo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluDepositView, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(613, 567)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 41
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
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'btPrint
        '
        Me.btPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btPrint.Location = New System.Drawing.Point(511, 570)
        Me.btPrint.Name = "btPrint"
        Me.btPrint.Size = New System.Drawing.Size(81, 23)
        Me.btPrint.TabIndex = 40
        Me.btPrint.Text = "Print"
        Me.btPrint.UseVisualStyleBackColor = True
        Me.btPrint.Visible = False
        '
        'txtMemo
        '
        Me.txtMemo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMemo.Location = New System.Drawing.Point(56, 472)
        Me.txtMemo.MaxLength = 200
        Me.txtMemo.Multiline = True
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(362, 81)
        Me.txtMemo.TabIndex = 28
        '
        'btItmDelete
        '
        Me.btItmDelete.Location = New System.Drawing.Point(626, 134)
        Me.btItmDelete.Name = "btItmDelete"
        Me.btItmDelete.Size = New System.Drawing.Size(75, 23)
        Me.btItmDelete.TabIndex = 25
        Me.btItmDelete.Text = "Delete"
        Me.btItmDelete.UseVisualStyleBackColor = True
        '
        'btItmAdd
        '
        Me.btItmAdd.Location = New System.Drawing.Point(545, 134)
        Me.btItmAdd.Name = "btItmAdd"
        Me.btItmAdd.Size = New System.Drawing.Size(75, 23)
        Me.btItmAdd.TabIndex = 24
        Me.btItmAdd.Text = "Add"
        Me.btItmAdd.UseVisualStyleBackColor = True
        '
        'txtTotalAmt
        '
        Me.txtTotalAmt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalAmt.Location = New System.Drawing.Point(643, 469)
        Me.txtTotalAmt.Name = "txtTotalAmt"
        Me.txtTotalAmt.ReadOnly = True
        Me.txtTotalAmt.Size = New System.Drawing.Size(116, 24)
        Me.txtTotalAmt.TabIndex = 32
        Me.txtTotalAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRefid
        '
        Me.txtRefid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRefid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRefid.Location = New System.Drawing.Point(643, 56)
        Me.txtRefid.MaxLength = 10
        Me.txtRefid.Name = "txtRefid"
        Me.txtRefid.ReadOnly = True
        Me.txtRefid.Size = New System.Drawing.Size(116, 20)
        Me.txtRefid.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 475)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Memo:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(588, 472)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 18)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Total:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(568, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Receive No."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(605, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Date"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(591, 110)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Ref No."
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PanelControl1
        '
        Me.PanelControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelControl1.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PanelControl1.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PanelControl1.Appearance.BorderColor = System.Drawing.Color.Black
        Me.PanelControl1.Appearance.Options.UseBackColor = True
        Me.PanelControl1.Appearance.Options.UseBorderColor = True
        Me.PanelControl1.Controls.Add(Me.lbTitle)
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.PanelControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(772, 38)
        Me.PanelControl1.TabIndex = 0
        '
        'lbTitle
        '
        Me.lbTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbTitle.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitle.ForeColor = System.Drawing.Color.White
        Me.lbTitle.Location = New System.Drawing.Point(22, 7)
        Me.lbTitle.Name = "lbTitle"
        Me.lbTitle.Size = New System.Drawing.Size(332, 23)
        Me.lbTitle.TabIndex = 0
        Me.lbTitle.Text = "Deposit"
        Me.lbTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sluCst
        '
        Me.sluCst.Location = New System.Drawing.Point(92, 53)
        Me.sluCst.Name = "sluCst"
        Me.sluCst.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluCst.Properties.PopupView = Me.sluCstView
        Me.sluCst.Size = New System.Drawing.Size(287, 20)
        Me.sluCst.TabIndex = 2
        '
        'sluCstView
        '
        Me.sluCstView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluCstView.Name = "sluCstView"
        Me.sluCstView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluCstView.OptionsView.ShowGroupPanel = False
        '
        'LabelControl26
        '
        Me.LabelControl26.Location = New System.Drawing.Point(36, 56)
        Me.LabelControl26.Name = "LabelControl26"
        Me.LabelControl26.Size = New System.Drawing.Size(50, 13)
        Me.LabelControl26.TabIndex = 1
        Me.LabelControl26.Text = "Customer:"
        '
        'dateDocDate
        '
        Me.dateDocDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dateDocDate.EditValue = Nothing
        Me.dateDocDate.Location = New System.Drawing.Point(643, 82)
        Me.dateDocDate.Name = "dateDocDate"
        Me.dateDocDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dateDocDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dateDocDate.Size = New System.Drawing.Size(116, 20)
        Me.dateDocDate.TabIndex = 13
        '
        'txtRefNo
        '
        Me.txtRefNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRefNo.Location = New System.Drawing.Point(643, 108)
        Me.txtRefNo.Name = "txtRefNo"
        Me.txtRefNo.Size = New System.Drawing.Size(116, 20)
        Me.txtRefNo.TabIndex = 15
        '
        'dgLV
        '
        Me.dgLV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLV.Location = New System.Drawing.Point(15, 163)
        Me.dgLV.Name = "dgLV"
        Me.dgLV.Size = New System.Drawing.Size(744, 268)
        Me.dgLV.TabIndex = 26
        '
        'btRefund
        '
        Me.btRefund.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btRefund.Location = New System.Drawing.Point(13, 570)
        Me.btRefund.Name = "btRefund"
        Me.btRefund.Size = New System.Drawing.Size(102, 23)
        Me.btRefund.TabIndex = 37
        Me.btRefund.Text = "Refund Cash"
        Me.btRefund.UseVisualStyleBackColor = True
        '
        'txtBalanceAmt
        '
        Me.txtBalanceAmt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBalanceAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBalanceAmt.Location = New System.Drawing.Point(643, 529)
        Me.txtBalanceAmt.Name = "txtBalanceAmt"
        Me.txtBalanceAmt.ReadOnly = True
        Me.txtBalanceAmt.Size = New System.Drawing.Size(116, 24)
        Me.txtBalanceAmt.TabIndex = 36
        Me.txtBalanceAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(568, 532)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 18)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "Balance:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtDepositAmt
        '
        Me.txtDepositAmt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDepositAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepositAmt.Location = New System.Drawing.Point(643, 499)
        Me.txtDepositAmt.Name = "txtDepositAmt"
        Me.txtDepositAmt.Size = New System.Drawing.Size(116, 24)
        Me.txtDepositAmt.TabIndex = 34
        Me.txtDepositAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(570, 502)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 18)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "Deposit:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbVoid
        '
        Me.lbVoid.AutoSize = True
        Me.lbVoid.Font = New System.Drawing.Font("Courier New", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbVoid.ForeColor = System.Drawing.Color.Red
        Me.lbVoid.Location = New System.Drawing.Point(453, 74)
        Me.lbVoid.Name = "lbVoid"
        Me.lbVoid.Size = New System.Drawing.Size(139, 54)
        Me.lbVoid.TabIndex = 9
        Me.lbVoid.Text = "VOID"
        Me.lbVoid.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbGST
        '
        Me.lbGST.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbGST.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbGST.Location = New System.Drawing.Point(567, 442)
        Me.lbGST.Name = "lbGST"
        Me.lbGST.Size = New System.Drawing.Size(66, 18)
        Me.lbGST.TabIndex = 29
        Me.lbGST.Text = "GST:"
        Me.lbGST.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTaxAmt
        '
        Me.txtTaxAmt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaxAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaxAmt.Location = New System.Drawing.Point(643, 439)
        Me.txtTaxAmt.Name = "txtTaxAmt"
        Me.txtTaxAmt.ReadOnly = True
        Me.txtTaxAmt.Size = New System.Drawing.Size(116, 24)
        Me.txtTaxAmt.TabIndex = 30
        Me.txtTaxAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtItmName
        '
        Me.txtItmName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtItmName.Location = New System.Drawing.Point(121, 136)
        Me.txtItmName.MaxLength = 10
        Me.txtItmName.Name = "txtItmName"
        Me.txtItmName.ReadOnly = True
        Me.txtItmName.Size = New System.Drawing.Size(228, 20)
        Me.txtItmName.TabIndex = 19
        '
        'txtPrice
        '
        Me.txtPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrice.Location = New System.Drawing.Point(449, 136)
        Me.txtPrice.MaxLength = 10
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.ReadOnly = True
        Me.txtPrice.Size = New System.Drawing.Size(79, 20)
        Me.txtPrice.TabIndex = 23
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(449, 120)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(23, 13)
        Me.LabelControl4.TabIndex = 22
        Me.LabelControl4.Text = "Price"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(121, 118)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(52, 13)
        Me.LabelControl3.TabIndex = 18
        Me.LabelControl3.Text = "Item Name"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(355, 118)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(42, 13)
        Me.LabelControl2.TabIndex = 20
        Me.LabelControl2.Text = "Quantity"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(15, 118)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(50, 13)
        Me.LabelControl1.TabIndex = 16
        Me.LabelControl1.Text = "Item Code"
        '
        'txtQty
        '
        Me.txtQty.Location = New System.Drawing.Point(355, 136)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Properties.Mask.EditMask = "d"
        Me.txtQty.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtQty.Size = New System.Drawing.Size(88, 20)
        Me.txtQty.TabIndex = 21
        '
        'txtItmCode
        '
        Me.txtItmCode.EditValue = ""
        Me.txtItmCode.Location = New System.Drawing.Point(15, 136)
        Me.txtItmCode.Name = "txtItmCode"
        Me.txtItmCode.Properties.Appearance.ForeColor = System.Drawing.Color.Black
        Me.txtItmCode.Properties.Appearance.Options.UseForeColor = True
        Me.txtItmCode.Size = New System.Drawing.Size(100, 20)
        Me.txtItmCode.TabIndex = 17
        '
        'dateCollect
        '
        Me.dateCollect.EditValue = Nothing
        Me.dateCollect.Location = New System.Drawing.Point(92, 79)
        Me.dateCollect.Name = "dateCollect"
        Me.dateCollect.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dateCollect.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dateCollect.Size = New System.Drawing.Size(116, 20)
        Me.dateCollect.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 82)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Collection Date:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btNewCst
        '
        Me.btNewCst.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btNewCst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btNewCst.Location = New System.Drawing.Point(385, 50)
        Me.btNewCst.Name = "btNewCst"
        Me.btNewCst.Size = New System.Drawing.Size(94, 23)
        Me.btNewCst.TabIndex = 3
        Me.btNewCst.Text = "New Customer"
        Me.btNewCst.UseVisualStyleBackColor = True
        '
        'btVoid
        '
        Me.btVoid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btVoid.Location = New System.Drawing.Point(121, 570)
        Me.btVoid.Name = "btVoid"
        Me.btVoid.Size = New System.Drawing.Size(96, 23)
        Me.btVoid.TabIndex = 38
        Me.btVoid.Text = "Convert Sales"
        Me.btVoid.UseVisualStyleBackColor = True
        '
        'btTopUp
        '
        Me.btTopUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btTopUp.Location = New System.Drawing.Point(223, 570)
        Me.btTopUp.Name = "btTopUp"
        Me.btTopUp.Size = New System.Drawing.Size(78, 23)
        Me.btTopUp.TabIndex = 39
        Me.btTopUp.Text = "Top Up"
        Me.btTopUp.UseVisualStyleBackColor = True
        '
        'sluEyesInfo
        '
        Me.sluEyesInfo.Location = New System.Drawing.Point(254, 79)
        Me.sluEyesInfo.Name = "sluEyesInfo"
        Me.sluEyesInfo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluEyesInfo.Properties.PopupView = Me.sluDepositView
        Me.sluEyesInfo.Size = New System.Drawing.Size(125, 20)
        Me.sluEyesInfo.TabIndex = 7
        '
        'sluDepositView
        '
        Me.sluDepositView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluDepositView.Name = "sluDepositView"
        Me.sluDepositView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluDepositView.OptionsView.ShowGroupPanel = False
        '
        'lbEyeInfo
        '
        Me.lbEyeInfo.Location = New System.Drawing.Point(221, 82)
        Me.lbEyeInfo.Name = "lbEyeInfo"
        Me.lbEyeInfo.Size = New System.Drawing.Size(27, 13)
        Me.lbEyeInfo.TabIndex = 6
        Me.lbEyeInfo.Text = "Eyes:"
        '
        'btAddEyesInfo
        '
        Me.btAddEyesInfo.Location = New System.Drawing.Point(385, 77)
        Me.btAddEyesInfo.Name = "btAddEyesInfo"
        Me.btAddEyesInfo.Size = New System.Drawing.Size(75, 23)
        Me.btAddEyesInfo.TabIndex = 8
        Me.btAddEyesInfo.Text = "Add Eyes"
        Me.btAddEyesInfo.UseVisualStyleBackColor = True
        '
        'dlgAxisDeposit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(771, 608)
        Me.Controls.Add(Me.sluEyesInfo)
        Me.Controls.Add(Me.lbEyeInfo)
        Me.Controls.Add(Me.btTopUp)
        Me.Controls.Add(Me.btVoid)
        Me.Controls.Add(Me.btNewCst)
        Me.Controls.Add(Me.dateCollect)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtItmName)
        Me.Controls.Add(Me.txtPrice)
        Me.Controls.Add(Me.LabelControl4)
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.txtQty)
        Me.Controls.Add(Me.txtItmCode)
        Me.Controls.Add(Me.txtDepositAmt)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtBalanceAmt)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btRefund)
        Me.Controls.Add(Me.dgLV)
        Me.Controls.Add(Me.txtRefNo)
        Me.Controls.Add(Me.dateDocDate)
        Me.Controls.Add(Me.sluCst)
        Me.Controls.Add(Me.LabelControl26)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.btPrint)
        Me.Controls.Add(Me.txtMemo)
        Me.Controls.Add(Me.btItmDelete)
        Me.Controls.Add(Me.btAddEyesInfo)
        Me.Controls.Add(Me.btItmAdd)
        Me.Controls.Add(Me.txtTaxAmt)
        Me.Controls.Add(Me.txtTotalAmt)
        Me.Controls.Add(Me.txtRefid)
        Me.Controls.Add(Me.lbGST)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.lbVoid)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgAxisDeposit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgBchDOInfo"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        CType(Me.sluCst.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluCstView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateDocDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateDocDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefNo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtQty.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItmCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateCollect.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateCollect.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluEyesInfo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluDepositView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
