Partial Class frmStockPriceAdj
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim row As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Me.cbExport = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.btExport = New DevExpress.XtraEditors.SimpleButton()
        Me.lbExport = New System.Windows.Forms.Label()
        Me.gcList = New DevExpress.XtraGrid.GridControl()
        Me.gvList = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btReportPrint = New DevExpress.XtraEditors.SimpleButton()
        Me.btReportDesign = New DevExpress.XtraEditors.SimpleButton()
        Me.btReportManage = New DevExpress.XtraEditors.SimpleButton()
        Me.lbSellPrice = New System.Windows.Forms.Label()
        Me.txtValPrice = New DevExpress.XtraEditors.TextEdit()
        Me.cbTypePrice = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cbSignPrice = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lbMinPrice = New System.Windows.Forms.Label()
        Me.txtValMinPrice = New DevExpress.XtraEditors.TextEdit()
        Me.cbTypeMinPrice = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cbSignMinPrice = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lbNorCom = New System.Windows.Forms.Label()
        Me.txtValNorCom = New DevExpress.XtraEditors.TextEdit()
        Me.cbSignNorCom = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.btGenNewPrice = New System.Windows.Forms.Button()
        Me.lbGroup = New System.Windows.Forms.Label()
        Me.lbSellPrice1 = New System.Windows.Forms.Label()
        Me.cbKtn = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtValPrice1 = New DevExpress.XtraEditors.TextEdit()
        Me.lbType = New System.Windows.Forms.Label()
        Me.cbTypePrice1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lbDept = New System.Windows.Forms.Label()
        Me.cbSignPrice1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lbCat = New System.Windows.Forms.Label()
        Me.lbSellPrice2 = New System.Windows.Forms.Label()
        Me.lbGrpEdit = New DevExpress.XtraEditors.LabelControl()
        Me.txtValPrice2 = New DevExpress.XtraEditors.TextEdit()
        Me.cbTypePrice2 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cbSignPrice2 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cbGrp = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.lbSellPrice3 = New System.Windows.Forms.Label()
        Me.txtValPrice3 = New DevExpress.XtraEditors.TextEdit()
        Me.cbType = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.cbTypePrice3 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cbSignPrice3 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lbSellPrice4 = New System.Windows.Forms.Label()
        Me.txtValPrice4 = New DevExpress.XtraEditors.TextEdit()
        Me.sluCat = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluCatView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.cbTypePrice4 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cbSignPrice4 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lbStokType = New DevExpress.XtraEditors.LabelControl()
        Me.btUpdate = New System.Windows.Forms.Button()
        Me.cbStockType = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cbGrpEdit = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cbNorComPercent = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFromPrice = New DevExpress.XtraEditors.TextEdit()
        Me.txtToPrice = New DevExpress.XtraEditors.TextEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dpFrom = New DevExpress.XtraEditors.DateEdit()
        Me.dpTo = New DevExpress.XtraEditors.DateEdit()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ckDate = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtSch = New DevExpress.XtraEditors.TextEdit()
        Me.btSch = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cbPointPricePercent = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cbSignPointPrice = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cbTypePointPrice = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtValPointPrice = New DevExpress.XtraEditors.TextEdit()
        Me.lbPointPrice = New System.Windows.Forms.Label()
        Me.cbTypeNorCom = New DevExpress.XtraEditors.ComboBoxEdit()
        CType(Me.cbExport.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.txtValPrice.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTypePrice.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSignPrice.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValMinPrice.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTypeMinPrice.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSignMinPrice.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValNorCom.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSignNorCom.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbKtn.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValPrice1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTypePrice1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSignPrice1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValPrice2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTypePrice2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSignPrice2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbGrp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValPrice3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTypePrice3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSignPrice3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValPrice4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluCat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluCatView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTypePrice4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSignPrice4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbStockType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbGrpEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbNorComPercent.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFromPrice.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtToPrice.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dpFrom.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dpFrom.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dpTo.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dpTo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.txtSch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.cbPointPricePercent.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSignPointPrice.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTypePointPrice.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValPointPrice.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbTypeNorCom.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cbExport
        '
        Me.cbExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbExport.Location = New System.Drawing.Point(708, 19)
        Me.cbExport.Name = "cbExport"
        Me.cbExport.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbExport.Size = New System.Drawing.Size(144, 20)
        Me.cbExport.TabIndex = 5
        Me.cbExport.Visible = False
        '
        'btExport
        '
        Me.btExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btExport.Location = New System.Drawing.Point(858, 18)
        Me.btExport.Name = "btExport"
        Me.btExport.Size = New System.Drawing.Size(69, 22)
        Me.btExport.TabIndex = 6
        Me.btExport.Text = "Export"
        Me.btExport.Visible = False
        '
        'lbExport
        '
        Me.lbExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbExport.AutoSize = True
        Me.lbExport.Location = New System.Drawing.Point(651, 22)
        Me.lbExport.Name = "lbExport"
        Me.lbExport.Size = New System.Drawing.Size(49, 13)
        Me.lbExport.TabIndex = 4
        Me.lbExport.Text = "Export to"
        Me.lbExport.Visible = False
        '
        'gcList
        '
        Me.gcList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        row.RelationName = "Level1"
        Me.gcList.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {row})
        Me.gcList.Location = New System.Drawing.Point(5, 290)
        Me.gcList.MainView = Me.gvList
        Me.gcList.Name = "gcList"
        Me.gcList.Size = New System.Drawing.Size(940, 270)
        Me.gcList.TabIndex = 1
        Me.gcList.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvList})
        '
        'gvList
        '
        Me.gvList.GridControl = Me.gcList
        Me.gvList.Name = "gvList"
        Me.gvList.OptionsView.ShowFooter = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.btUpdate)
        Me.GroupBox2.Controls.Add(Me.cbExport)
        Me.GroupBox2.Controls.Add(Me.btExport)
        Me.GroupBox2.Controls.Add(Me.lbExport)
        Me.GroupBox2.Controls.Add(Me.btReportPrint)
        Me.GroupBox2.Controls.Add(Me.btReportDesign)
        Me.GroupBox2.Controls.Add(Me.btReportManage)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 235)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(938, 49)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Step 3 - Update"
        '
        'btReportPrint
        '
        Me.btReportPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportPrint.Location = New System.Drawing.Point(487, 17)
        Me.btReportPrint.Name = "btReportPrint"
        Me.btReportPrint.Size = New System.Drawing.Size(69, 22)
        Me.btReportPrint.TabIndex = 2
        Me.btReportPrint.Text = "Print Report"
        Me.btReportPrint.Visible = False
        '
        'btReportDesign
        '
        Me.btReportDesign.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportDesign.Location = New System.Drawing.Point(379, 17)
        Me.btReportDesign.Name = "btReportDesign"
        Me.btReportDesign.Size = New System.Drawing.Size(104, 22)
        Me.btReportDesign.TabIndex = 1
        Me.btReportDesign.Text = "Design Report"
        Me.btReportDesign.Visible = False
        '
        'btReportManage
        '
        Me.btReportManage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportManage.Location = New System.Drawing.Point(560, 17)
        Me.btReportManage.Name = "btReportManage"
        Me.btReportManage.Size = New System.Drawing.Size(85, 22)
        Me.btReportManage.TabIndex = 3
        Me.btReportManage.Text = "Manage Report"
        Me.btReportManage.Visible = False
        '
        'lbSellPrice
        '
        Me.lbSellPrice.AutoSize = True
        Me.lbSellPrice.Location = New System.Drawing.Point(11, 22)
        Me.lbSellPrice.Name = "lbSellPrice"
        Me.lbSellPrice.Size = New System.Drawing.Size(68, 13)
        Me.lbSellPrice.TabIndex = 0
        Me.lbSellPrice.Text = "Selling Price "
        '
        'txtValPrice
        '
        Me.txtValPrice.Location = New System.Drawing.Point(159, 19)
        Me.txtValPrice.Name = "txtValPrice"
        Me.txtValPrice.Size = New System.Drawing.Size(66, 20)
        Me.txtValPrice.TabIndex = 2
        '
        'cbTypePrice
        '
        Me.cbTypePrice.EditValue = "%"
        Me.cbTypePrice.Location = New System.Drawing.Point(231, 18)
        Me.cbTypePrice.Name = "cbTypePrice"
        Me.cbTypePrice.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbTypePrice.Properties.Items.AddRange(New Object() {"RM", "%"})
        Me.cbTypePrice.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbTypePrice.Size = New System.Drawing.Size(42, 20)
        Me.cbTypePrice.TabIndex = 3
        '
        'cbSignPrice
        '
        Me.cbSignPrice.EditValue = "+"
        Me.cbSignPrice.Location = New System.Drawing.Point(122, 19)
        Me.cbSignPrice.Name = "cbSignPrice"
        Me.cbSignPrice.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbSignPrice.Properties.Items.AddRange(New Object() {"+", "-", "="})
        Me.cbSignPrice.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbSignPrice.Size = New System.Drawing.Size(32, 20)
        Me.cbSignPrice.TabIndex = 1
        '
        'lbMinPrice
        '
        Me.lbMinPrice.AutoSize = True
        Me.lbMinPrice.Location = New System.Drawing.Point(11, 153)
        Me.lbMinPrice.Name = "lbMinPrice"
        Me.lbMinPrice.Size = New System.Drawing.Size(88, 13)
        Me.lbMinPrice.TabIndex = 20
        Me.lbMinPrice.Text = "Min. Selling Price"
        '
        'txtValMinPrice
        '
        Me.txtValMinPrice.Location = New System.Drawing.Point(159, 150)
        Me.txtValMinPrice.Name = "txtValMinPrice"
        Me.txtValMinPrice.Size = New System.Drawing.Size(66, 20)
        Me.txtValMinPrice.TabIndex = 22
        '
        'cbTypeMinPrice
        '
        Me.cbTypeMinPrice.EditValue = "%"
        Me.cbTypeMinPrice.Location = New System.Drawing.Point(231, 149)
        Me.cbTypeMinPrice.Name = "cbTypeMinPrice"
        Me.cbTypeMinPrice.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbTypeMinPrice.Properties.Items.AddRange(New Object() {"RM", "%"})
        Me.cbTypeMinPrice.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbTypeMinPrice.Size = New System.Drawing.Size(42, 20)
        Me.cbTypeMinPrice.TabIndex = 23
        '
        'cbSignMinPrice
        '
        Me.cbSignMinPrice.EditValue = "+"
        Me.cbSignMinPrice.Location = New System.Drawing.Point(122, 150)
        Me.cbSignMinPrice.Name = "cbSignMinPrice"
        Me.cbSignMinPrice.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbSignMinPrice.Properties.Items.AddRange(New Object() {"+", "-", "="})
        Me.cbSignMinPrice.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbSignMinPrice.Size = New System.Drawing.Size(32, 20)
        Me.cbSignMinPrice.TabIndex = 21
        '
        'lbNorCom
        '
        Me.lbNorCom.AutoSize = True
        Me.lbNorCom.Location = New System.Drawing.Point(11, 179)
        Me.lbNorCom.Name = "lbNorCom"
        Me.lbNorCom.Size = New System.Drawing.Size(62, 13)
        Me.lbNorCom.TabIndex = 24
        Me.lbNorCom.Text = "Commission"
        '
        'txtValNorCom
        '
        Me.txtValNorCom.Location = New System.Drawing.Point(159, 176)
        Me.txtValNorCom.Name = "txtValNorCom"
        Me.txtValNorCom.Size = New System.Drawing.Size(66, 20)
        Me.txtValNorCom.TabIndex = 26
        '
        'cbSignNorCom
        '
        Me.cbSignNorCom.EditValue = "+"
        Me.cbSignNorCom.Location = New System.Drawing.Point(122, 176)
        Me.cbSignNorCom.Name = "cbSignNorCom"
        Me.cbSignNorCom.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbSignNorCom.Properties.Items.AddRange(New Object() {"+", "-", "="})
        Me.cbSignNorCom.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbSignNorCom.Size = New System.Drawing.Size(32, 20)
        Me.cbSignNorCom.TabIndex = 25
        '
        'btGenNewPrice
        '
        Me.btGenNewPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btGenNewPrice.Location = New System.Drawing.Point(357, 199)
        Me.btGenNewPrice.Name = "btGenNewPrice"
        Me.btGenNewPrice.Size = New System.Drawing.Size(118, 23)
        Me.btGenNewPrice.TabIndex = 34
        Me.btGenNewPrice.Text = "Generate New Price"
        Me.btGenNewPrice.UseVisualStyleBackColor = True
        '
        'lbGroup
        '
        Me.lbGroup.AutoSize = True
        Me.lbGroup.Location = New System.Drawing.Point(249, 100)
        Me.lbGroup.Name = "lbGroup"
        Me.lbGroup.Size = New System.Drawing.Size(36, 13)
        Me.lbGroup.TabIndex = 14
        Me.lbGroup.Text = "Group"
        '
        'lbSellPrice1
        '
        Me.lbSellPrice1.AutoSize = True
        Me.lbSellPrice1.Location = New System.Drawing.Point(11, 48)
        Me.lbSellPrice1.Name = "lbSellPrice1"
        Me.lbSellPrice1.Size = New System.Drawing.Size(74, 13)
        Me.lbSellPrice1.TabIndex = 4
        Me.lbSellPrice1.Text = "Selling Price 1"
        '
        'cbKtn
        '
        Me.cbKtn.EditValue = " "
        Me.cbKtn.Location = New System.Drawing.Point(101, 97)
        Me.cbKtn.Name = "cbKtn"
        Me.cbKtn.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbKtn.Size = New System.Drawing.Size(139, 20)
        Me.cbKtn.TabIndex = 13
        '
        'txtValPrice1
        '
        Me.txtValPrice1.Location = New System.Drawing.Point(159, 45)
        Me.txtValPrice1.Name = "txtValPrice1"
        Me.txtValPrice1.Size = New System.Drawing.Size(66, 20)
        Me.txtValPrice1.TabIndex = 6
        '
        'lbType
        '
        Me.lbType.AutoSize = True
        Me.lbType.Location = New System.Drawing.Point(249, 74)
        Me.lbType.Name = "lbType"
        Me.lbType.Size = New System.Drawing.Size(31, 13)
        Me.lbType.TabIndex = 10
        Me.lbType.Text = "Type"
        '
        'cbTypePrice1
        '
        Me.cbTypePrice1.EditValue = "%"
        Me.cbTypePrice1.Location = New System.Drawing.Point(231, 44)
        Me.cbTypePrice1.Name = "cbTypePrice1"
        Me.cbTypePrice1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbTypePrice1.Properties.Items.AddRange(New Object() {"RM", "%"})
        Me.cbTypePrice1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbTypePrice1.Size = New System.Drawing.Size(42, 20)
        Me.cbTypePrice1.TabIndex = 7
        '
        'lbDept
        '
        Me.lbDept.AutoSize = True
        Me.lbDept.Location = New System.Drawing.Point(7, 98)
        Me.lbDept.Name = "lbDept"
        Me.lbDept.Size = New System.Drawing.Size(62, 13)
        Me.lbDept.TabIndex = 12
        Me.lbDept.Text = "Department"
        '
        'cbSignPrice1
        '
        Me.cbSignPrice1.EditValue = "+"
        Me.cbSignPrice1.Location = New System.Drawing.Point(122, 45)
        Me.cbSignPrice1.Name = "cbSignPrice1"
        Me.cbSignPrice1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbSignPrice1.Properties.Items.AddRange(New Object() {"+", "-", "="})
        Me.cbSignPrice1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbSignPrice1.Size = New System.Drawing.Size(32, 20)
        Me.cbSignPrice1.TabIndex = 5
        '
        'lbCat
        '
        Me.lbCat.AutoSize = True
        Me.lbCat.Location = New System.Drawing.Point(249, 50)
        Me.lbCat.Name = "lbCat"
        Me.lbCat.Size = New System.Drawing.Size(49, 13)
        Me.lbCat.TabIndex = 6
        Me.lbCat.Text = "Category"
        '
        'lbSellPrice2
        '
        Me.lbSellPrice2.AutoSize = True
        Me.lbSellPrice2.Location = New System.Drawing.Point(11, 74)
        Me.lbSellPrice2.Name = "lbSellPrice2"
        Me.lbSellPrice2.Size = New System.Drawing.Size(74, 13)
        Me.lbSellPrice2.TabIndex = 8
        Me.lbSellPrice2.Text = "Selling Price 2"
        '
        'lbGrpEdit
        '
        Me.lbGrpEdit.Location = New System.Drawing.Point(10, 48)
        Me.lbGrpEdit.Name = "lbGrpEdit"
        Me.lbGrpEdit.Size = New System.Drawing.Size(50, 13)
        Me.lbGrpEdit.TabIndex = 4
        Me.lbGrpEdit.Text = "Group Edit"
        '
        'txtValPrice2
        '
        Me.txtValPrice2.Location = New System.Drawing.Point(159, 71)
        Me.txtValPrice2.Name = "txtValPrice2"
        Me.txtValPrice2.Size = New System.Drawing.Size(66, 20)
        Me.txtValPrice2.TabIndex = 10
        '
        'cbTypePrice2
        '
        Me.cbTypePrice2.EditValue = "%"
        Me.cbTypePrice2.Location = New System.Drawing.Point(231, 70)
        Me.cbTypePrice2.Name = "cbTypePrice2"
        Me.cbTypePrice2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbTypePrice2.Properties.Items.AddRange(New Object() {"RM", "%"})
        Me.cbTypePrice2.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbTypePrice2.Size = New System.Drawing.Size(42, 20)
        Me.cbTypePrice2.TabIndex = 11
        '
        'cbSignPrice2
        '
        Me.cbSignPrice2.EditValue = "+"
        Me.cbSignPrice2.Location = New System.Drawing.Point(122, 71)
        Me.cbSignPrice2.Name = "cbSignPrice2"
        Me.cbSignPrice2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbSignPrice2.Properties.Items.AddRange(New Object() {"+", "-", "="})
        Me.cbSignPrice2.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbSignPrice2.Size = New System.Drawing.Size(32, 20)
        Me.cbSignPrice2.TabIndex = 9
        '
        'cbGrp
        '
        Me.cbGrp.Location = New System.Drawing.Point(304, 97)
        Me.cbGrp.Name = "cbGrp"
        Me.cbGrp.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbGrp.Size = New System.Drawing.Size(139, 20)
        Me.cbGrp.TabIndex = 15
        '
        'lbSellPrice3
        '
        Me.lbSellPrice3.AutoSize = True
        Me.lbSellPrice3.Location = New System.Drawing.Point(11, 101)
        Me.lbSellPrice3.Name = "lbSellPrice3"
        Me.lbSellPrice3.Size = New System.Drawing.Size(74, 13)
        Me.lbSellPrice3.TabIndex = 12
        Me.lbSellPrice3.Text = "Selling Price 3"
        '
        'txtValPrice3
        '
        Me.txtValPrice3.Location = New System.Drawing.Point(159, 98)
        Me.txtValPrice3.Name = "txtValPrice3"
        Me.txtValPrice3.Size = New System.Drawing.Size(66, 20)
        Me.txtValPrice3.TabIndex = 14
        '
        'cbType
        '
        Me.cbType.Location = New System.Drawing.Point(304, 71)
        Me.cbType.Name = "cbType"
        Me.cbType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbType.Size = New System.Drawing.Size(139, 20)
        Me.cbType.TabIndex = 11
        '
        'cbTypePrice3
        '
        Me.cbTypePrice3.EditValue = "%"
        Me.cbTypePrice3.Location = New System.Drawing.Point(231, 97)
        Me.cbTypePrice3.Name = "cbTypePrice3"
        Me.cbTypePrice3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbTypePrice3.Properties.Items.AddRange(New Object() {"RM", "%"})
        Me.cbTypePrice3.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbTypePrice3.Size = New System.Drawing.Size(42, 20)
        Me.cbTypePrice3.TabIndex = 15
        '
        'cbSignPrice3
        '
        Me.cbSignPrice3.EditValue = "+"
        Me.cbSignPrice3.Location = New System.Drawing.Point(122, 98)
        Me.cbSignPrice3.Name = "cbSignPrice3"
        Me.cbSignPrice3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbSignPrice3.Properties.Items.AddRange(New Object() {"+", "-", "="})
        Me.cbSignPrice3.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbSignPrice3.Size = New System.Drawing.Size(32, 20)
        Me.cbSignPrice3.TabIndex = 13
        '
        'lbSellPrice4
        '
        Me.lbSellPrice4.AutoSize = True
        Me.lbSellPrice4.Location = New System.Drawing.Point(11, 127)
        Me.lbSellPrice4.Name = "lbSellPrice4"
        Me.lbSellPrice4.Size = New System.Drawing.Size(74, 13)
        Me.lbSellPrice4.TabIndex = 16
        Me.lbSellPrice4.Text = "Selling Price 4"
        '
        'txtValPrice4
        '
        Me.txtValPrice4.Location = New System.Drawing.Point(159, 124)
        Me.txtValPrice4.Name = "txtValPrice4"
        Me.txtValPrice4.Size = New System.Drawing.Size(66, 20)
        Me.txtValPrice4.TabIndex = 18
        '
        'sluCat
        '
        Me.sluCat.Location = New System.Drawing.Point(304, 45)
        Me.sluCat.Name = "sluCat"
        Me.sluCat.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluCat.Properties.View = Me.sluCatView
        Me.sluCat.Size = New System.Drawing.Size(139, 20)
        Me.sluCat.TabIndex = 7
        '
        'sluCatView
        '
        Me.sluCatView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluCatView.Name = "sluCatView"
        Me.sluCatView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluCatView.OptionsView.ShowGroupPanel = False
        '
        'cbTypePrice4
        '
        Me.cbTypePrice4.EditValue = "%"
        Me.cbTypePrice4.Location = New System.Drawing.Point(231, 123)
        Me.cbTypePrice4.Name = "cbTypePrice4"
        Me.cbTypePrice4.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbTypePrice4.Properties.Items.AddRange(New Object() {"RM", "%"})
        Me.cbTypePrice4.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbTypePrice4.Size = New System.Drawing.Size(42, 20)
        Me.cbTypePrice4.TabIndex = 19
        '
        'cbSignPrice4
        '
        Me.cbSignPrice4.EditValue = "+"
        Me.cbSignPrice4.Location = New System.Drawing.Point(122, 124)
        Me.cbSignPrice4.Name = "cbSignPrice4"
        Me.cbSignPrice4.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbSignPrice4.Properties.Items.AddRange(New Object() {"+", "-", "="})
        Me.cbSignPrice4.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbSignPrice4.Size = New System.Drawing.Size(32, 20)
        Me.cbSignPrice4.TabIndex = 17
        '
        'lbStokType
        '
        Me.lbStokType.Location = New System.Drawing.Point(10, 72)
        Me.lbStokType.Name = "lbStokType"
        Me.lbStokType.Size = New System.Drawing.Size(53, 13)
        Me.lbStokType.TabIndex = 8
        Me.lbStokType.Text = "Stock Type"
        '
        'btUpdate
        '
        Me.btUpdate.Location = New System.Drawing.Point(6, 18)
        Me.btUpdate.Name = "btUpdate"
        Me.btUpdate.Size = New System.Drawing.Size(75, 23)
        Me.btUpdate.TabIndex = 0
        Me.btUpdate.Text = "Update"
        Me.btUpdate.UseVisualStyleBackColor = True
        '
        'cbStockType
        '
        Me.cbStockType.Location = New System.Drawing.Point(101, 71)
        Me.cbStockType.Name = "cbStockType"
        Me.cbStockType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbStockType.Size = New System.Drawing.Size(139, 20)
        Me.cbStockType.TabIndex = 9
        '
        'cbGrpEdit
        '
        Me.cbGrpEdit.Location = New System.Drawing.Point(101, 45)
        Me.cbGrpEdit.Name = "cbGrpEdit"
        Me.cbGrpEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbGrpEdit.Size = New System.Drawing.Size(139, 20)
        Me.cbGrpEdit.TabIndex = 5
        '
        'cbNorComPercent
        '
        Me.cbNorComPercent.EditValue = "No Change"
        Me.cbNorComPercent.Location = New System.Drawing.Point(279, 175)
        Me.cbNorComPercent.Name = "cbNorComPercent"
        Me.cbNorComPercent.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbNorComPercent.Properties.Items.AddRange(New Object() {"RM", "%", "No Change"})
        Me.cbNorComPercent.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbNorComPercent.Size = New System.Drawing.Size(72, 20)
        Me.cbNorComPercent.TabIndex = 28
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 126)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Selling Price "
        '
        'txtFromPrice
        '
        Me.txtFromPrice.Location = New System.Drawing.Point(101, 123)
        Me.txtFromPrice.Name = "txtFromPrice"
        Me.txtFromPrice.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtFromPrice.Properties.Mask.EditMask = "n"
        Me.txtFromPrice.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtFromPrice.Size = New System.Drawing.Size(105, 20)
        Me.txtFromPrice.TabIndex = 17
        '
        'txtToPrice
        '
        Me.txtToPrice.Location = New System.Drawing.Point(238, 123)
        Me.txtToPrice.Name = "txtToPrice"
        Me.txtToPrice.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtToPrice.Properties.Mask.EditMask = "n"
        Me.txtToPrice.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtToPrice.Size = New System.Drawing.Size(105, 20)
        Me.txtToPrice.TabIndex = 19
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(212, 126)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "To"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 152)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 13)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Item Code/Name"
        '
        'dpFrom
        '
        Me.dpFrom.EditValue = Nothing
        Me.dpFrom.Location = New System.Drawing.Point(101, 19)
        Me.dpFrom.Name = "dpFrom"
        Me.dpFrom.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dpFrom.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dpFrom.Size = New System.Drawing.Size(139, 20)
        Me.dpFrom.TabIndex = 1
        '
        'dpTo
        '
        Me.dpTo.EditValue = Nothing
        Me.dpTo.Location = New System.Drawing.Point(304, 19)
        Me.dpTo.Name = "dpTo"
        Me.dpTo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dpTo.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dpTo.Size = New System.Drawing.Size(139, 20)
        Me.dpTo.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(249, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(46, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Date To"
        '
        'ckDate
        '
        Me.ckDate.Location = New System.Drawing.Point(8, 23)
        Me.ckDate.Name = "ckDate"
        Me.ckDate.Properties.Caption = "Date From"
        Me.ckDate.Size = New System.Drawing.Size(75, 19)
        Me.ckDate.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtSch)
        Me.GroupBox1.Controls.Add(Me.btSch)
        Me.GroupBox1.Controls.Add(Me.ckDate)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.dpTo)
        Me.GroupBox1.Controls.Add(Me.dpFrom)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtToPrice)
        Me.GroupBox1.Controls.Add(Me.txtFromPrice)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cbGrpEdit)
        Me.GroupBox1.Controls.Add(Me.cbStockType)
        Me.GroupBox1.Controls.Add(Me.lbStokType)
        Me.GroupBox1.Controls.Add(Me.sluCat)
        Me.GroupBox1.Controls.Add(Me.cbType)
        Me.GroupBox1.Controls.Add(Me.cbGrp)
        Me.GroupBox1.Controls.Add(Me.lbGrpEdit)
        Me.GroupBox1.Controls.Add(Me.lbCat)
        Me.GroupBox1.Controls.Add(Me.lbDept)
        Me.GroupBox1.Controls.Add(Me.lbType)
        Me.GroupBox1.Controls.Add(Me.cbKtn)
        Me.GroupBox1.Controls.Add(Me.lbGroup)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(450, 231)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Step 1 - Searching Item"
        '
        'txtSch
        '
        Me.txtSch.Location = New System.Drawing.Point(101, 150)
        Me.txtSch.Name = "txtSch"
        Me.txtSch.Size = New System.Drawing.Size(242, 20)
        Me.txtSch.TabIndex = 20
        '
        'btSch
        '
        Me.btSch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSch.Location = New System.Drawing.Point(368, 199)
        Me.btSch.Name = "btSch"
        Me.btSch.Size = New System.Drawing.Size(75, 23)
        Me.btSch.TabIndex = 21
        Me.btSch.Text = "Search"
        Me.btSch.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.cbPointPricePercent)
        Me.GroupBox3.Controls.Add(Me.cbSignPointPrice)
        Me.GroupBox3.Controls.Add(Me.cbTypePointPrice)
        Me.GroupBox3.Controls.Add(Me.txtValPointPrice)
        Me.GroupBox3.Controls.Add(Me.lbPointPrice)
        Me.GroupBox3.Controls.Add(Me.cbNorComPercent)
        Me.GroupBox3.Controls.Add(Me.lbSellPrice)
        Me.GroupBox3.Controls.Add(Me.txtValPrice)
        Me.GroupBox3.Controls.Add(Me.cbTypePrice)
        Me.GroupBox3.Controls.Add(Me.cbSignPrice)
        Me.GroupBox3.Controls.Add(Me.lbMinPrice)
        Me.GroupBox3.Controls.Add(Me.txtValMinPrice)
        Me.GroupBox3.Controls.Add(Me.cbTypeMinPrice)
        Me.GroupBox3.Controls.Add(Me.cbSignMinPrice)
        Me.GroupBox3.Controls.Add(Me.lbNorCom)
        Me.GroupBox3.Controls.Add(Me.txtValNorCom)
        Me.GroupBox3.Controls.Add(Me.cbTypeNorCom)
        Me.GroupBox3.Controls.Add(Me.cbSignNorCom)
        Me.GroupBox3.Controls.Add(Me.btGenNewPrice)
        Me.GroupBox3.Controls.Add(Me.lbSellPrice1)
        Me.GroupBox3.Controls.Add(Me.txtValPrice1)
        Me.GroupBox3.Controls.Add(Me.cbTypePrice1)
        Me.GroupBox3.Controls.Add(Me.cbSignPrice1)
        Me.GroupBox3.Controls.Add(Me.lbSellPrice2)
        Me.GroupBox3.Controls.Add(Me.txtValPrice2)
        Me.GroupBox3.Controls.Add(Me.cbTypePrice2)
        Me.GroupBox3.Controls.Add(Me.cbSignPrice2)
        Me.GroupBox3.Controls.Add(Me.lbSellPrice3)
        Me.GroupBox3.Controls.Add(Me.cbSignPrice4)
        Me.GroupBox3.Controls.Add(Me.txtValPrice3)
        Me.GroupBox3.Controls.Add(Me.cbTypePrice4)
        Me.GroupBox3.Controls.Add(Me.cbTypePrice3)
        Me.GroupBox3.Controls.Add(Me.cbSignPrice3)
        Me.GroupBox3.Controls.Add(Me.txtValPrice4)
        Me.GroupBox3.Controls.Add(Me.lbSellPrice4)
        Me.GroupBox3.Location = New System.Drawing.Point(461, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(482, 231)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Step 2 - Generate New Price"
        '
        'cbPointPricePercent
        '
        Me.cbPointPricePercent.EditValue = "No Change"
        Me.cbPointPricePercent.Location = New System.Drawing.Point(279, 201)
        Me.cbPointPricePercent.Name = "cbPointPricePercent"
        Me.cbPointPricePercent.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbPointPricePercent.Properties.Items.AddRange(New Object() {"RM", "%", "No Change"})
        Me.cbPointPricePercent.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbPointPricePercent.Size = New System.Drawing.Size(72, 20)
        Me.cbPointPricePercent.TabIndex = 33
        '
        'cbSignPointPrice
        '
        Me.cbSignPointPrice.EditValue = "+"
        Me.cbSignPointPrice.Location = New System.Drawing.Point(122, 202)
        Me.cbSignPointPrice.Name = "cbSignPointPrice"
        Me.cbSignPointPrice.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbSignPointPrice.Properties.Items.AddRange(New Object() {"+", "-", "="})
        Me.cbSignPointPrice.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbSignPointPrice.Size = New System.Drawing.Size(32, 20)
        Me.cbSignPointPrice.TabIndex = 30
        '
        'cbTypePointPrice
        '
        Me.cbTypePointPrice.EditValue = "%"
        Me.cbTypePointPrice.Location = New System.Drawing.Point(231, 201)
        Me.cbTypePointPrice.Name = "cbTypePointPrice"
        Me.cbTypePointPrice.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbTypePointPrice.Properties.Items.AddRange(New Object() {"RM", "%"})
        Me.cbTypePointPrice.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbTypePointPrice.Size = New System.Drawing.Size(42, 20)
        Me.cbTypePointPrice.TabIndex = 32
        '
        'txtValPointPrice
        '
        Me.txtValPointPrice.Location = New System.Drawing.Point(159, 202)
        Me.txtValPointPrice.Name = "txtValPointPrice"
        Me.txtValPointPrice.Size = New System.Drawing.Size(66, 20)
        Me.txtValPointPrice.TabIndex = 31
        '
        'lbPointPrice
        '
        Me.lbPointPrice.AutoSize = True
        Me.lbPointPrice.Location = New System.Drawing.Point(11, 205)
        Me.lbPointPrice.Name = "lbPointPrice"
        Me.lbPointPrice.Size = New System.Drawing.Size(67, 13)
        Me.lbPointPrice.TabIndex = 29
        Me.lbPointPrice.Text = "Loyalty Point"
        '
        'cbTypeNorCom
        '
        Me.cbTypeNorCom.EditValue = "%"
        Me.cbTypeNorCom.Location = New System.Drawing.Point(231, 175)
        Me.cbTypeNorCom.Name = "cbTypeNorCom"
        Me.cbTypeNorCom.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbTypeNorCom.Properties.Items.AddRange(New Object() {"RM", "%"})
        Me.cbTypeNorCom.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbTypeNorCom.Size = New System.Drawing.Size(42, 20)
        Me.cbTypeNorCom.TabIndex = 27
        '
        'frmStockPriceAdj
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(948, 561)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.gcList)
        Me.Name = "frmStockPriceAdj"
        Me.Text = "frmStockItemsStoBalance"
        CType(Me.cbExport.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.txtValPrice.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTypePrice.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSignPrice.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValMinPrice.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTypeMinPrice.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSignMinPrice.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValNorCom.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSignNorCom.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbKtn.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValPrice1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTypePrice1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSignPrice1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValPrice2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTypePrice2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSignPrice2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbGrp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValPrice3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTypePrice3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSignPrice3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValPrice4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluCat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluCatView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTypePrice4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSignPrice4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbStockType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbGrpEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbNorComPercent.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFromPrice.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtToPrice.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dpFrom.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dpFrom.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dpTo.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dpTo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.txtSch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.cbPointPricePercent.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSignPointPrice.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTypePointPrice.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValPointPrice.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTypeNorCom.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
