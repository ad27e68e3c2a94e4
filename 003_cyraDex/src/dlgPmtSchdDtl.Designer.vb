<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgPmtSchdDtl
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
        Me.sluStoitm = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluStoitmView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.cbItemType = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.sluStoCat = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluStoCatView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.sluStoType = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluStoTypeView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.sluStoGroup = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluStoGroupView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.sluMnCat = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluMnCatView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lbMnCat = New System.Windows.Forms.Label()
        Me.sluMnItem = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluMnItemView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lbMnItm = New System.Windows.Forms.Label()
        Me.gpSalePrice = New System.Windows.Forms.GroupBox()
        Me.txtPriceBookQty4 = New DevExpress.XtraEditors.TextEdit()
        Me.txtPriceBookQty3 = New DevExpress.XtraEditors.TextEdit()
        Me.txtPriceBookQty2 = New DevExpress.XtraEditors.TextEdit()
        Me.txtPriceBookPrice4 = New DevExpress.XtraEditors.TextEdit()
        Me.txtPriceBookPrice3 = New DevExpress.XtraEditors.TextEdit()
        Me.txtPriceBookPrice2 = New DevExpress.XtraEditors.TextEdit()
        Me.txtPriceBookPrice1 = New DevExpress.XtraEditors.TextEdit()
        Me.txtPriceBookQty1 = New DevExpress.XtraEditors.TextEdit()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cbPriceBookType = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cbPricingType = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtSinglePrice = New DevExpress.XtraEditors.TextEdit()
        Me.cbSinglePriceType = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.pnlPmtDtl = New System.Windows.Forms.SplitContainer()
        Me.lbNote = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.sluStoitm.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluStoitmView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbItemType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluStoCat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluStoCatView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluStoType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluStoTypeView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluStoGroup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluStoGroupView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluMnCat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluMnCatView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluMnItem.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluMnItemView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpSalePrice.SuspendLayout()
        CType(Me.txtPriceBookQty4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPriceBookQty3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPriceBookQty2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPriceBookPrice4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPriceBookPrice3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPriceBookPrice2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPriceBookPrice1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPriceBookQty1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbPriceBookType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbPricingType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSinglePrice.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSinglePriceType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlPmtDtl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPmtDtl.Panel1.SuspendLayout()
        Me.pnlPmtDtl.Panel2.SuspendLayout()
        Me.pnlPmtDtl.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(262, 431)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 1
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
        'sluStoitm
        '
        Me.sluStoitm.Location = New System.Drawing.Point(116, 111)
        Me.sluStoitm.Name = "sluStoitm"
        Me.sluStoitm.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluStoitm.Properties.View = Me.sluStoitmView
        Me.sluStoitm.Size = New System.Drawing.Size(263, 20)
        Me.sluStoitm.TabIndex = 9
        '
        'sluStoitmView
        '
        Me.sluStoitmView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluStoitmView.Name = "sluStoitmView"
        Me.sluStoitmView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluStoitmView.OptionsView.ShowGroupPanel = False
        '
        'cbItemType
        '
        Me.cbItemType.Location = New System.Drawing.Point(116, 7)
        Me.cbItemType.Name = "cbItemType"
        Me.cbItemType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbItemType.Size = New System.Drawing.Size(263, 20)
        Me.cbItemType.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Item Type"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 114)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Stock Item"
        '
        'sluStoCat
        '
        Me.sluStoCat.Location = New System.Drawing.Point(116, 33)
        Me.sluStoCat.Name = "sluStoCat"
        Me.sluStoCat.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluStoCat.Properties.View = Me.sluStoCatView
        Me.sluStoCat.Size = New System.Drawing.Size(263, 20)
        Me.sluStoCat.TabIndex = 3
        '
        'sluStoCatView
        '
        Me.sluStoCatView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluStoCatView.Name = "sluStoCatView"
        Me.sluStoCatView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluStoCatView.OptionsView.ShowGroupPanel = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Stock Category"
        '
        'sluStoType
        '
        Me.sluStoType.Location = New System.Drawing.Point(116, 59)
        Me.sluStoType.Name = "sluStoType"
        Me.sluStoType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluStoType.Properties.View = Me.sluStoTypeView
        Me.sluStoType.Size = New System.Drawing.Size(263, 20)
        Me.sluStoType.TabIndex = 5
        '
        'sluStoTypeView
        '
        Me.sluStoTypeView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluStoTypeView.Name = "sluStoTypeView"
        Me.sluStoTypeView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluStoTypeView.OptionsView.ShowGroupPanel = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Stock Type"
        '
        'sluStoGroup
        '
        Me.sluStoGroup.Location = New System.Drawing.Point(116, 85)
        Me.sluStoGroup.Name = "sluStoGroup"
        Me.sluStoGroup.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluStoGroup.Properties.View = Me.sluStoGroupView
        Me.sluStoGroup.Size = New System.Drawing.Size(263, 20)
        Me.sluStoGroup.TabIndex = 7
        '
        'sluStoGroupView
        '
        Me.sluStoGroupView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluStoGroupView.Name = "sluStoGroupView"
        Me.sluStoGroupView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluStoGroupView.OptionsView.ShowGroupPanel = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Stock Group"
        '
        'sluMnCat
        '
        Me.sluMnCat.Location = New System.Drawing.Point(116, 137)
        Me.sluMnCat.Name = "sluMnCat"
        Me.sluMnCat.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluMnCat.Properties.View = Me.sluMnCatView
        Me.sluMnCat.Size = New System.Drawing.Size(263, 20)
        Me.sluMnCat.TabIndex = 11
        '
        'sluMnCatView
        '
        Me.sluMnCatView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluMnCatView.Name = "sluMnCatView"
        Me.sluMnCatView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluMnCatView.OptionsView.ShowGroupPanel = False
        '
        'lbMnCat
        '
        Me.lbMnCat.AutoSize = True
        Me.lbMnCat.Location = New System.Drawing.Point(6, 140)
        Me.lbMnCat.Name = "lbMnCat"
        Me.lbMnCat.Size = New System.Drawing.Size(91, 13)
        Me.lbMnCat.TabIndex = 10
        Me.lbMnCat.Text = "Catering Category"
        '
        'sluMnItem
        '
        Me.sluMnItem.Location = New System.Drawing.Point(116, 163)
        Me.sluMnItem.Name = "sluMnItem"
        Me.sluMnItem.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluMnItem.Properties.View = Me.sluMnItemView
        Me.sluMnItem.Size = New System.Drawing.Size(263, 20)
        Me.sluMnItem.TabIndex = 13
        '
        'sluMnItemView
        '
        Me.sluMnItemView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluMnItemView.Name = "sluMnItemView"
        Me.sluMnItemView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluMnItemView.OptionsView.ShowGroupPanel = False
        '
        'lbMnItm
        '
        Me.lbMnItm.AutoSize = True
        Me.lbMnItm.Location = New System.Drawing.Point(6, 166)
        Me.lbMnItm.Name = "lbMnItm"
        Me.lbMnItm.Size = New System.Drawing.Size(69, 13)
        Me.lbMnItm.TabIndex = 12
        Me.lbMnItm.Text = "Catering Item"
        '
        'gpSalePrice
        '
        Me.gpSalePrice.Controls.Add(Me.txtPriceBookQty4)
        Me.gpSalePrice.Controls.Add(Me.txtPriceBookQty3)
        Me.gpSalePrice.Controls.Add(Me.txtPriceBookQty2)
        Me.gpSalePrice.Controls.Add(Me.txtPriceBookPrice4)
        Me.gpSalePrice.Controls.Add(Me.txtPriceBookPrice3)
        Me.gpSalePrice.Controls.Add(Me.txtPriceBookPrice2)
        Me.gpSalePrice.Controls.Add(Me.txtPriceBookPrice1)
        Me.gpSalePrice.Controls.Add(Me.txtPriceBookQty1)
        Me.gpSalePrice.Controls.Add(Me.Label16)
        Me.gpSalePrice.Controls.Add(Me.Label15)
        Me.gpSalePrice.Controls.Add(Me.Label14)
        Me.gpSalePrice.Controls.Add(Me.Label12)
        Me.gpSalePrice.Controls.Add(Me.Label8)
        Me.gpSalePrice.Controls.Add(Me.cbPriceBookType)
        Me.gpSalePrice.Location = New System.Drawing.Point(118, 59)
        Me.gpSalePrice.Name = "gpSalePrice"
        Me.gpSalePrice.Size = New System.Drawing.Size(213, 130)
        Me.gpSalePrice.TabIndex = 3
        Me.gpSalePrice.TabStop = False
        '
        'txtPriceBookQty4
        '
        Me.txtPriceBookQty4.Location = New System.Drawing.Point(17, 102)
        Me.txtPriceBookQty4.Name = "txtPriceBookQty4"
        Me.txtPriceBookQty4.Size = New System.Drawing.Size(42, 20)
        Me.txtPriceBookQty4.TabIndex = 11
        '
        'txtPriceBookQty3
        '
        Me.txtPriceBookQty3.Location = New System.Drawing.Point(17, 80)
        Me.txtPriceBookQty3.Name = "txtPriceBookQty3"
        Me.txtPriceBookQty3.Size = New System.Drawing.Size(42, 20)
        Me.txtPriceBookQty3.TabIndex = 8
        '
        'txtPriceBookQty2
        '
        Me.txtPriceBookQty2.Location = New System.Drawing.Point(17, 58)
        Me.txtPriceBookQty2.Name = "txtPriceBookQty2"
        Me.txtPriceBookQty2.Size = New System.Drawing.Size(42, 20)
        Me.txtPriceBookQty2.TabIndex = 5
        '
        'txtPriceBookPrice4
        '
        Me.txtPriceBookPrice4.Location = New System.Drawing.Point(87, 102)
        Me.txtPriceBookPrice4.Name = "txtPriceBookPrice4"
        Me.txtPriceBookPrice4.Size = New System.Drawing.Size(113, 20)
        Me.txtPriceBookPrice4.TabIndex = 13
        '
        'txtPriceBookPrice3
        '
        Me.txtPriceBookPrice3.Location = New System.Drawing.Point(87, 80)
        Me.txtPriceBookPrice3.Name = "txtPriceBookPrice3"
        Me.txtPriceBookPrice3.Size = New System.Drawing.Size(113, 20)
        Me.txtPriceBookPrice3.TabIndex = 10
        '
        'txtPriceBookPrice2
        '
        Me.txtPriceBookPrice2.Location = New System.Drawing.Point(87, 58)
        Me.txtPriceBookPrice2.Name = "txtPriceBookPrice2"
        Me.txtPriceBookPrice2.Size = New System.Drawing.Size(113, 20)
        Me.txtPriceBookPrice2.TabIndex = 7
        '
        'txtPriceBookPrice1
        '
        Me.txtPriceBookPrice1.Location = New System.Drawing.Point(87, 36)
        Me.txtPriceBookPrice1.Name = "txtPriceBookPrice1"
        Me.txtPriceBookPrice1.Size = New System.Drawing.Size(113, 20)
        Me.txtPriceBookPrice1.TabIndex = 4
        '
        'txtPriceBookQty1
        '
        Me.txtPriceBookQty1.Location = New System.Drawing.Point(17, 36)
        Me.txtPriceBookQty1.Name = "txtPriceBookQty1"
        Me.txtPriceBookQty1.Size = New System.Drawing.Size(42, 20)
        Me.txtPriceBookQty1.TabIndex = 2
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(62, 103)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(29, 18)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = ">="
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(62, 78)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(29, 18)
        Me.Label15.TabIndex = 9
        Me.Label15.Text = ">="
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(62, 56)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 18)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = ">="
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(62, 35)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 18)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = ">="
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(25, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 18)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Qty"
        '
        'cbPriceBookType
        '
        Me.cbPriceBookType.Location = New System.Drawing.Point(87, 12)
        Me.cbPriceBookType.Name = "cbPriceBookType"
        Me.cbPriceBookType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbPriceBookType.Size = New System.Drawing.Size(113, 20)
        Me.cbPriceBookType.TabIndex = 1
        '
        'cbPricingType
        '
        Me.cbPricingType.Location = New System.Drawing.Point(116, 6)
        Me.cbPricingType.Name = "cbPricingType"
        Me.cbPricingType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbPricingType.Size = New System.Drawing.Size(263, 20)
        Me.cbPricingType.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Pricing Type"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 35)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(102, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Fix Pricing/Discount"
        '
        'txtSinglePrice
        '
        Me.txtSinglePrice.Location = New System.Drawing.Point(116, 32)
        Me.txtSinglePrice.Name = "txtSinglePrice"
        Me.txtSinglePrice.Size = New System.Drawing.Size(138, 20)
        Me.txtSinglePrice.TabIndex = 3
        '
        'cbSinglePriceType
        '
        Me.cbSinglePriceType.Location = New System.Drawing.Point(260, 32)
        Me.cbSinglePriceType.Name = "cbSinglePriceType"
        Me.cbSinglePriceType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbSinglePriceType.Size = New System.Drawing.Size(119, 20)
        Me.cbSinglePriceType.TabIndex = 4
        '
        'pnlPmtDtl
        '
        Me.pnlPmtDtl.IsSplitterFixed = True
        Me.pnlPmtDtl.Location = New System.Drawing.Point(12, 12)
        Me.pnlPmtDtl.Name = "pnlPmtDtl"
        Me.pnlPmtDtl.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'pnlPmtDtl.Panel1
        '
        Me.pnlPmtDtl.Panel1.Controls.Add(Me.Label1)
        Me.pnlPmtDtl.Panel1.Controls.Add(Me.Label2)
        Me.pnlPmtDtl.Panel1.Controls.Add(Me.sluStoitm)
        Me.pnlPmtDtl.Panel1.Controls.Add(Me.Label3)
        Me.pnlPmtDtl.Panel1.Controls.Add(Me.cbItemType)
        Me.pnlPmtDtl.Panel1.Controls.Add(Me.sluStoCat)
        Me.pnlPmtDtl.Panel1.Controls.Add(Me.Label4)
        Me.pnlPmtDtl.Panel1.Controls.Add(Me.sluMnItem)
        Me.pnlPmtDtl.Panel1.Controls.Add(Me.sluStoType)
        Me.pnlPmtDtl.Panel1.Controls.Add(Me.Label5)
        Me.pnlPmtDtl.Panel1.Controls.Add(Me.lbMnItm)
        Me.pnlPmtDtl.Panel1.Controls.Add(Me.sluMnCat)
        Me.pnlPmtDtl.Panel1.Controls.Add(Me.sluStoGroup)
        Me.pnlPmtDtl.Panel1.Controls.Add(Me.lbMnCat)
        '
        'pnlPmtDtl.Panel2
        '
        Me.pnlPmtDtl.Panel2.Controls.Add(Me.lbNote)
        Me.pnlPmtDtl.Panel2.Controls.Add(Me.txtSinglePrice)
        Me.pnlPmtDtl.Panel2.Controls.Add(Me.Label10)
        Me.pnlPmtDtl.Panel2.Controls.Add(Me.Label11)
        Me.pnlPmtDtl.Panel2.Controls.Add(Me.cbSinglePriceType)
        Me.pnlPmtDtl.Panel2.Controls.Add(Me.gpSalePrice)
        Me.pnlPmtDtl.Panel2.Controls.Add(Me.cbPricingType)
        Me.pnlPmtDtl.Size = New System.Drawing.Size(397, 408)
        Me.pnlPmtDtl.SplitterDistance = 190
        Me.pnlPmtDtl.TabIndex = 0
        '
        'lbNote
        '
        Me.lbNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbNote.ForeColor = System.Drawing.Color.Red
        Me.lbNote.Location = New System.Drawing.Point(6, 73)
        Me.lbNote.Name = "lbNote"
        Me.lbNote.Size = New System.Drawing.Size(106, 60)
        Me.lbNote.TabIndex = 5
        Me.lbNote.Text = "Note: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Quantity from smller to bigger"
        '
        'dlgPmtSchdDtl
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(420, 472)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.pnlPmtDtl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgPmtSchdDtl"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Promotion Detail"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.sluStoitm.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluStoitmView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbItemType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluStoCat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluStoCatView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluStoType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluStoTypeView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluStoGroup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluStoGroupView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluMnCat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluMnCatView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluMnItem.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluMnItemView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpSalePrice.ResumeLayout(False)
        CType(Me.txtPriceBookQty4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPriceBookQty3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPriceBookQty2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPriceBookPrice4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPriceBookPrice3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPriceBookPrice2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPriceBookPrice1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPriceBookQty1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbPriceBookType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbPricingType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSinglePrice.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSinglePriceType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPmtDtl.Panel1.ResumeLayout(False)
        Me.pnlPmtDtl.Panel1.PerformLayout()
        Me.pnlPmtDtl.Panel2.ResumeLayout(False)
        Me.pnlPmtDtl.Panel2.PerformLayout()
        CType(Me.pnlPmtDtl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPmtDtl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents sluStoitm As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluStoitmView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cbItemType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents sluStoCat As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluStoCatView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Label3 As Label
    Friend WithEvents sluStoType As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluStoTypeView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Label4 As Label
    Friend WithEvents sluStoGroup As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluStoGroupView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Label5 As Label
    Friend WithEvents sluMnCat As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluMnCatView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lbMnCat As Label
    Friend WithEvents sluMnItem As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluMnItemView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lbMnItm As Label
    Friend WithEvents gpSalePrice As GroupBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents cbPricingType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents txtSinglePrice As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPriceBookQty4 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPriceBookQty3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPriceBookQty2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPriceBookPrice4 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPriceBookPrice3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPriceBookPrice2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPriceBookPrice1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPriceBookQty1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents cbPriceBookType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents cbSinglePriceType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents pnlPmtDtl As System.Windows.Forms.SplitContainer
    Friend WithEvents lbNote As Label
End Class
