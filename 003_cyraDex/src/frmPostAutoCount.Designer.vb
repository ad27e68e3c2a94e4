Partial Class frmPostAutoCount
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dateFrom = New DevExpress.XtraEditors.DateEdit()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.btImport = New DevExpress.XtraEditors.SimpleButton()
        Me.btSetting = New DevExpress.XtraEditors.SimpleButton()
        Me.sluBch = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluBchView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.txtMsg = New DevExpress.XtraEditors.MemoEdit()
        Me.gcARCN = New DevExpress.XtraGrid.GridControl()
        Me.gvARCN = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcCashBook = New DevExpress.XtraGrid.GridControl()
        Me.gvCashBook = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.btExport = New DevExpress.XtraEditors.SimpleButton()
        Me.gcARPayment = New DevExpress.XtraGrid.GridControl()
        Me.gvARPayment = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcARInvoice = New DevExpress.XtraGrid.GridControl()
        Me.gvARInvoice = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.btGenerate = New DevExpress.XtraEditors.SimpleButton()
        Me.dateTo = New DevExpress.XtraEditors.DateEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.TabbedControlGroup1 = New DevExpress.XtraLayout.TabbedControlGroup()
        Me.LayoutControlGroup5 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcExportXml = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.EmptySpaceItem2 = New DevExpress.XtraLayout.EmptySpaceItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcBranch = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcSetting = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lcImport = New DevExpress.XtraLayout.LayoutControlItem()
        CType(Me.dateFrom.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateFrom.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.sluBch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluBchView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMsg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcARCN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvARCN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcCashBook, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvCashBook, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcARPayment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvARPayment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcARInvoice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvARInvoice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateTo.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateTo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabbedControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcExportXml, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcBranch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lcImport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dateFrom
        '
        Me.dateFrom.EditValue = Nothing
        Me.dateFrom.Location = New System.Drawing.Point(75, 12)
        Me.dateFrom.Name = "dateFrom"
        Me.dateFrom.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dateFrom.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dateFrom.Size = New System.Drawing.Size(94, 20)
        Me.dateFrom.StyleController = Me.LayoutControl1
        Me.dateFrom.TabIndex = 0
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.btImport)
        Me.LayoutControl1.Controls.Add(Me.btSetting)
        Me.LayoutControl1.Controls.Add(Me.sluBch)
        Me.LayoutControl1.Controls.Add(Me.txtMsg)
        Me.LayoutControl1.Controls.Add(Me.gcARCN)
        Me.LayoutControl1.Controls.Add(Me.gcCashBook)
        Me.LayoutControl1.Controls.Add(Me.btExport)
        Me.LayoutControl1.Controls.Add(Me.gcARPayment)
        Me.LayoutControl1.Controls.Add(Me.gcARInvoice)
        Me.LayoutControl1.Controls.Add(Me.dateFrom)
        Me.LayoutControl1.Controls.Add(Me.btGenerate)
        Me.LayoutControl1.Controls.Add(Me.dateTo)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(536, 305, 477, 396)
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(830, 461)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'btImport
        '
        Me.btImport.Location = New System.Drawing.Point(655, 12)
        Me.btImport.Name = "btImport"
        Me.btImport.Size = New System.Drawing.Size(80, 22)
        Me.btImport.StyleController = Me.LayoutControl1
        Me.btImport.TabIndex = 4
        Me.btImport.Text = "Import"
        '
        'btSetting
        '
        Me.btSetting.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSetting.Location = New System.Drawing.Point(739, 12)
        Me.btSetting.Name = "btSetting"
        Me.btSetting.Size = New System.Drawing.Size(79, 22)
        Me.btSetting.StyleController = Me.LayoutControl1
        Me.btSetting.TabIndex = 5
        Me.btSetting.Text = "Setting"
        '
        'sluBch
        '
        Me.sluBch.Location = New System.Drawing.Point(389, 12)
        Me.sluBch.Name = "sluBch"
        Me.sluBch.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluBch.Properties.View = Me.sluBchView
        Me.sluBch.Size = New System.Drawing.Size(131, 20)
        Me.sluBch.StyleController = Me.LayoutControl1
        Me.sluBch.TabIndex = 2
        '
        'sluBchView
        '
        Me.sluBchView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluBchView.Name = "sluBchView"
        Me.sluBchView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluBchView.OptionsView.ShowGroupPanel = False
        '
        'txtMsg
        '
        Me.txtMsg.Location = New System.Drawing.Point(75, 373)
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.Size = New System.Drawing.Size(743, 76)
        Me.txtMsg.StyleController = Me.LayoutControl1
        Me.txtMsg.TabIndex = 8
        Me.txtMsg.UseOptimizedRendering = True
        '
        'gcARCN
        '
        Me.gcARCN.Location = New System.Drawing.Point(24, 98)
        Me.gcARCN.MainView = Me.gvARCN
        Me.gcARCN.Name = "gcARCN"
        Me.gcARCN.Size = New System.Drawing.Size(782, 259)
        Me.gcARCN.TabIndex = 7
        Me.gcARCN.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvARCN})
        '
        'gvARCN
        '
        Me.gvARCN.GridControl = Me.gcARCN
        Me.gvARCN.Name = "gvARCN"
        '
        'gcCashBook
        '
        Me.gcCashBook.Location = New System.Drawing.Point(24, 98)
        Me.gcCashBook.MainView = Me.gvCashBook
        Me.gcCashBook.Name = "gcCashBook"
        Me.gcCashBook.Size = New System.Drawing.Size(782, 259)
        Me.gcCashBook.TabIndex = 7
        Me.gcCashBook.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvCashBook})
        '
        'gvCashBook
        '
        Me.gvCashBook.GridControl = Me.gcCashBook
        Me.gvCashBook.Name = "gvCashBook"
        '
        'btExport
        '
        Me.btExport.Location = New System.Drawing.Point(12, 38)
        Me.btExport.Name = "btExport"
        Me.btExport.Size = New System.Drawing.Size(81, 22)
        Me.btExport.StyleController = Me.LayoutControl1
        Me.btExport.TabIndex = 6
        Me.btExport.Text = "Export XML"
        '
        'gcARPayment
        '
        Me.gcARPayment.Location = New System.Drawing.Point(24, 98)
        Me.gcARPayment.MainView = Me.gvARPayment
        Me.gcARPayment.Name = "gcARPayment"
        Me.gcARPayment.Size = New System.Drawing.Size(782, 259)
        Me.gcARPayment.TabIndex = 7
        Me.gcARPayment.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvARPayment})
        '
        'gvARPayment
        '
        Me.gvARPayment.GridControl = Me.gcARPayment
        Me.gvARPayment.Name = "gvARPayment"
        '
        'gcARInvoice
        '
        Me.gcARInvoice.Location = New System.Drawing.Point(24, 98)
        Me.gcARInvoice.MainView = Me.gvARInvoice
        Me.gcARInvoice.Name = "gcARInvoice"
        Me.gcARInvoice.Size = New System.Drawing.Size(782, 259)
        Me.gcARInvoice.TabIndex = 7
        Me.gcARInvoice.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvARInvoice})
        '
        'gvARInvoice
        '
        Me.gvARInvoice.GridControl = Me.gcARInvoice
        Me.gvARInvoice.Name = "gvARInvoice"
        '
        'btGenerate
        '
        Me.btGenerate.Location = New System.Drawing.Point(524, 12)
        Me.btGenerate.Name = "btGenerate"
        Me.btGenerate.Size = New System.Drawing.Size(81, 22)
        Me.btGenerate.StyleController = Me.LayoutControl1
        Me.btGenerate.TabIndex = 3
        Me.btGenerate.Text = "Generate"
        '
        'dateTo
        '
        Me.dateTo.EditValue = Nothing
        Me.dateTo.Location = New System.Drawing.Point(236, 12)
        Me.dateTo.Name = "dateTo"
        Me.dateTo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dateTo.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dateTo.Size = New System.Drawing.Size(86, 20)
        Me.dateTo.StyleController = Me.LayoutControl1
        Me.dateTo.TabIndex = 1
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "Root"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LayoutControlItem3, Me.TabbedControlGroup1, Me.lcExportXml, Me.EmptySpaceItem1, Me.EmptySpaceItem2, Me.LayoutControlItem1, Me.LayoutControlItem9, Me.lcBranch, Me.lcSetting, Me.lcImport})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(830, 461)
        Me.LayoutControlGroup1.Text = "Root"
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.dateTo
        Me.LayoutControlItem2.CustomizationFormText = "From"
        Me.LayoutControlItem2.Location = New System.Drawing.Point(161, 0)
        Me.LayoutControlItem2.MaxSize = New System.Drawing.Size(153, 26)
        Me.LayoutControlItem2.MinSize = New System.Drawing.Size(153, 26)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(153, 26)
        Me.LayoutControlItem2.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem2.Text = "To"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(60, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.btGenerate
        Me.LayoutControlItem3.CustomizationFormText = "LayoutControlItem3"
        Me.LayoutControlItem3.Location = New System.Drawing.Point(512, 0)
        Me.LayoutControlItem3.MaxSize = New System.Drawing.Size(85, 26)
        Me.LayoutControlItem3.MinSize = New System.Drawing.Size(85, 26)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(85, 26)
        Me.LayoutControlItem3.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem3.Text = "LayoutControlItem3"
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextToControlDistance = 0
        Me.LayoutControlItem3.TextVisible = False
        '
        'TabbedControlGroup1
        '
        Me.TabbedControlGroup1.CustomizationFormText = "TabbedControlGroup1"
        Me.TabbedControlGroup1.Location = New System.Drawing.Point(0, 52)
        Me.TabbedControlGroup1.Name = "TabbedControlGroup1"
        Me.TabbedControlGroup1.SelectedTabPage = Me.LayoutControlGroup5
        Me.TabbedControlGroup1.SelectedTabPageIndex = 3
        Me.TabbedControlGroup1.Size = New System.Drawing.Size(810, 309)
        Me.TabbedControlGroup1.TabPages.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup2, Me.LayoutControlGroup3, Me.LayoutControlGroup4, Me.LayoutControlGroup5})
        Me.TabbedControlGroup1.Text = "TabbedControlGroup1"
        '
        'LayoutControlGroup5
        '
        Me.LayoutControlGroup5.CustomizationFormText = "AR CN"
        Me.LayoutControlGroup5.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem8})
        Me.LayoutControlGroup5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup5.Name = "LayoutControlGroup5"
        Me.LayoutControlGroup5.Size = New System.Drawing.Size(786, 263)
        Me.LayoutControlGroup5.Text = "AR CN"
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.gcARCN
        Me.LayoutControlItem8.CustomizationFormText = "LayoutControlItem8"
        Me.LayoutControlItem8.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(786, 263)
        Me.LayoutControlItem8.Text = "LayoutControlItem8"
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextToControlDistance = 0
        Me.LayoutControlItem8.TextVisible = False
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.CustomizationFormText = "ARInvoice"
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem4})
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup2.Name = "LayoutControlGroup2"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(786, 263)
        Me.LayoutControlGroup2.Text = "AR Invoice"
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.gcARInvoice
        Me.LayoutControlItem4.CustomizationFormText = "LayoutControlItem4"
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(786, 263)
        Me.LayoutControlItem4.Text = "LayoutControlItem4"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextToControlDistance = 0
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.CustomizationFormText = "ARPayment"
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem5})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(786, 263)
        Me.LayoutControlGroup3.Text = "AR Payment"
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.gcARPayment
        Me.LayoutControlItem5.CustomizationFormText = "LayoutControlItem5"
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(786, 263)
        Me.LayoutControlItem5.Text = "LayoutControlItem5"
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem5.TextToControlDistance = 0
        Me.LayoutControlItem5.TextVisible = False
        '
        'LayoutControlGroup4
        '
        Me.LayoutControlGroup4.CustomizationFormText = "CashBook"
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem6})
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup4.Name = "LayoutControlGroup4"
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(786, 263)
        Me.LayoutControlGroup4.Text = "Cash Book"
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.gcCashBook
        Me.LayoutControlItem6.CustomizationFormText = "LayoutControlItem6"
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(786, 263)
        Me.LayoutControlItem6.Text = "LayoutControlItem6"
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextToControlDistance = 0
        Me.LayoutControlItem6.TextVisible = False
        '
        'lcExportXml
        '
        Me.lcExportXml.Control = Me.btExport
        Me.lcExportXml.CustomizationFormText = "LayoutControlItem7"
        Me.lcExportXml.Location = New System.Drawing.Point(0, 26)
        Me.lcExportXml.MaxSize = New System.Drawing.Size(85, 26)
        Me.lcExportXml.MinSize = New System.Drawing.Size(85, 26)
        Me.lcExportXml.Name = "lcExportXml"
        Me.lcExportXml.Size = New System.Drawing.Size(85, 26)
        Me.lcExportXml.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lcExportXml.Text = "lcExportXml"
        Me.lcExportXml.TextSize = New System.Drawing.Size(0, 0)
        Me.lcExportXml.TextToControlDistance = 0
        Me.lcExportXml.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.CustomizationFormText = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(597, 0)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(46, 26)
        Me.EmptySpaceItem1.Text = "EmptySpaceItem1"
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'EmptySpaceItem2
        '
        Me.EmptySpaceItem2.AllowHotTrack = False
        Me.EmptySpaceItem2.CustomizationFormText = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Location = New System.Drawing.Point(85, 26)
        Me.EmptySpaceItem2.Name = "EmptySpaceItem2"
        Me.EmptySpaceItem2.Size = New System.Drawing.Size(725, 26)
        Me.EmptySpaceItem2.Text = "EmptySpaceItem2"
        Me.EmptySpaceItem2.TextSize = New System.Drawing.Size(0, 0)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.dateFrom
        Me.LayoutControlItem1.CustomizationFormText = "To"
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.MaxSize = New System.Drawing.Size(161, 26)
        Me.LayoutControlItem1.MinSize = New System.Drawing.Size(161, 26)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(161, 26)
        Me.LayoutControlItem1.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.LayoutControlItem1.Text = "From"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(60, 13)
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.txtMsg
        Me.LayoutControlItem9.CustomizationFormText = "Message"
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 361)
        Me.LayoutControlItem9.Name = "LayoutControlItem9"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(810, 80)
        Me.LayoutControlItem9.Text = "Message      "
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(60, 13)
        '
        'lcBranch
        '
        Me.lcBranch.Control = Me.sluBch
        Me.lcBranch.CustomizationFormText = "Branch"
        Me.lcBranch.Location = New System.Drawing.Point(314, 0)
        Me.lcBranch.MaxSize = New System.Drawing.Size(198, 26)
        Me.lcBranch.MinSize = New System.Drawing.Size(198, 26)
        Me.lcBranch.Name = "lcBranch"
        Me.lcBranch.Size = New System.Drawing.Size(198, 26)
        Me.lcBranch.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lcBranch.Text = "Branch"
        Me.lcBranch.TextSize = New System.Drawing.Size(60, 13)
        '
        'lcSetting
        '
        Me.lcSetting.Control = Me.btSetting
        Me.lcSetting.CustomizationFormText = "LayoutControlItem7"
        Me.lcSetting.Location = New System.Drawing.Point(727, 0)
        Me.lcSetting.MaxSize = New System.Drawing.Size(83, 26)
        Me.lcSetting.MinSize = New System.Drawing.Size(83, 26)
        Me.lcSetting.Name = "lcSetting"
        Me.lcSetting.Size = New System.Drawing.Size(83, 26)
        Me.lcSetting.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lcSetting.Text = "lcSetting"
        Me.lcSetting.TextSize = New System.Drawing.Size(0, 0)
        Me.lcSetting.TextToControlDistance = 0
        Me.lcSetting.TextVisible = False
        '
        'lcImport
        '
        Me.lcImport.Control = Me.btImport
        Me.lcImport.CustomizationFormText = "lcImport"
        Me.lcImport.Location = New System.Drawing.Point(643, 0)
        Me.lcImport.MaxSize = New System.Drawing.Size(84, 26)
        Me.lcImport.MinSize = New System.Drawing.Size(84, 26)
        Me.lcImport.Name = "lcImport"
        Me.lcImport.Size = New System.Drawing.Size(84, 26)
        Me.lcImport.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lcImport.Text = "lcImport"
        Me.lcImport.TextSize = New System.Drawing.Size(0, 0)
        Me.lcImport.TextToControlDistance = 0
        Me.lcImport.TextVisible = False
        '
        'frmPostAutoCount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(830, 461)
        Me.Controls.Add(Me.LayoutControl1)
        Me.Name = "frmPostAutoCount"
        Me.Text = "frmPostAcc"
        CType(Me.dateFrom.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateFrom.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.sluBch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluBchView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMsg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcARCN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvARCN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcCashBook, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvCashBook, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcARPayment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvARPayment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcARInvoice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvARInvoice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateTo.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateTo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabbedControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcExportXml, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcBranch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcSetting, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcImport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
