<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesTransactionReport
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
        Me.btReportManage = New DevExpress.XtraEditors.SimpleButton()
        Me.btReportPrint = New DevExpress.XtraEditors.SimpleButton()
        Me.btReportDesign = New DevExpress.XtraEditors.SimpleButton()
        Me.gcList = New DevExpress.XtraGrid.GridControl()
        Me.gvList = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gpDate = New System.Windows.Forms.GroupBox()
        Me.lbBch = New DevExpress.XtraEditors.LabelControl()
        Me.ckTakeAway = New System.Windows.Forms.CheckBox()
        Me.cbEODTo = New DevExpress.XtraEditors.LookUpEdit()
        Me.cbEODFrom = New DevExpress.XtraEditors.LookUpEdit()
        Me.cbDateType = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ckGSTFormat = New System.Windows.Forms.CheckBox()
        Me.cbCompany = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lbCompany = New System.Windows.Forms.Label()
        Me.txtSch = New System.Windows.Forms.TextBox()
        Me.sluPymMth = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluPymMthView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.tmTo = New DevExpress.XtraEditors.TimeEdit()
        Me.lbCustomer = New DevExpress.XtraEditors.LabelControl()
        Me.sluBch = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluBchView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tmFrom = New DevExpress.XtraEditors.TimeEdit()
        Me.ckSchTime = New DevExpress.XtraEditors.CheckEdit()
        Me.cbType = New System.Windows.Forms.ComboBox()
        Me.lbType = New System.Windows.Forms.Label()
        Me.cbView = New System.Windows.Forms.ComboBox()
        Me.lbView = New System.Windows.Forms.Label()
        Me.btSch = New System.Windows.Forms.Button()
        Me.dpTo = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dpFrom = New System.Windows.Forms.DateTimePicker()
        Me.cbFactory = New DevExpress.XtraEditors.LookUpEdit()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btEditPymType = New System.Windows.Forms.Button()
        Me.btView = New System.Windows.Forms.Button()
        Me.btNewCn = New System.Windows.Forms.Button()
        Me.btPrintRcp = New System.Windows.Forms.Button()
        Me.btExport = New DevExpress.XtraEditors.SimpleButton()
        Me.lbExport = New System.Windows.Forms.Label()
        Me.cbExport = New DevExpress.XtraEditors.ComboBoxEdit()
        CType(Me.gcList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpDate.SuspendLayout()
        CType(Me.cbEODTo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbEODFrom.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbDateType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbCompany.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluPymMth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluPymMthView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmTo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluBch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluBchView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmFrom.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckSchTime.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbFactory.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cbExport.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btReportManage
        '
        Me.btReportManage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportManage.Location = New System.Drawing.Point(720, 89)
        Me.btReportManage.Name = "btReportManage"
        Me.btReportManage.Size = New System.Drawing.Size(85, 22)
        Me.btReportManage.TabIndex = 24
        Me.btReportManage.Text = "Manage Report"
        '
        'btReportPrint
        '
        Me.btReportPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportPrint.Location = New System.Drawing.Point(647, 89)
        Me.btReportPrint.Name = "btReportPrint"
        Me.btReportPrint.Size = New System.Drawing.Size(69, 22)
        Me.btReportPrint.TabIndex = 23
        Me.btReportPrint.Text = "Print Report"
        '
        'btReportDesign
        '
        Me.btReportDesign.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportDesign.Location = New System.Drawing.Point(532, 89)
        Me.btReportDesign.Name = "btReportDesign"
        Me.btReportDesign.Size = New System.Drawing.Size(111, 22)
        Me.btReportDesign.TabIndex = 22
        Me.btReportDesign.Text = "Design Report"
        '
        'gcList
        '
        Me.gcList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gcList.Location = New System.Drawing.Point(1, 154)
        Me.gcList.MainView = Me.gvList
        Me.gcList.Name = "gcList"
        Me.gcList.Size = New System.Drawing.Size(811, 406)
        Me.gcList.TabIndex = 2
        Me.gcList.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvList})
        '
        'gvList
        '
        Me.gvList.GridControl = Me.gcList
        Me.gvList.Name = "gvList"
        Me.gvList.OptionsBehavior.Editable = False
        Me.gvList.OptionsView.ShowFooter = True
        '
        'gpDate
        '
        Me.gpDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpDate.Controls.Add(Me.lbBch)
        Me.gpDate.Controls.Add(Me.ckTakeAway)
        Me.gpDate.Controls.Add(Me.cbEODTo)
        Me.gpDate.Controls.Add(Me.cbEODFrom)
        Me.gpDate.Controls.Add(Me.cbDateType)
        Me.gpDate.Controls.Add(Me.ckGSTFormat)
        Me.gpDate.Controls.Add(Me.cbCompany)
        Me.gpDate.Controls.Add(Me.lbCompany)
        Me.gpDate.Controls.Add(Me.txtSch)
        Me.gpDate.Controls.Add(Me.sluPymMth)
        Me.gpDate.Controls.Add(Me.LabelControl1)
        Me.gpDate.Controls.Add(Me.tmTo)
        Me.gpDate.Controls.Add(Me.lbCustomer)
        Me.gpDate.Controls.Add(Me.sluBch)
        Me.gpDate.Controls.Add(Me.tmFrom)
        Me.gpDate.Controls.Add(Me.ckSchTime)
        Me.gpDate.Controls.Add(Me.cbType)
        Me.gpDate.Controls.Add(Me.lbType)
        Me.gpDate.Controls.Add(Me.cbView)
        Me.gpDate.Controls.Add(Me.lbView)
        Me.gpDate.Controls.Add(Me.btSch)
        Me.gpDate.Controls.Add(Me.dpTo)
        Me.gpDate.Controls.Add(Me.Label2)
        Me.gpDate.Controls.Add(Me.Label3)
        Me.gpDate.Controls.Add(Me.dpFrom)
        Me.gpDate.Controls.Add(Me.btReportPrint)
        Me.gpDate.Controls.Add(Me.btReportDesign)
        Me.gpDate.Controls.Add(Me.btReportManage)
        Me.gpDate.Controls.Add(Me.cbFactory)
        Me.gpDate.Location = New System.Drawing.Point(1, 2)
        Me.gpDate.Name = "gpDate"
        Me.gpDate.Size = New System.Drawing.Size(811, 132)
        Me.gpDate.TabIndex = 0
        Me.gpDate.TabStop = False
        '
        'lbBch
        '
        Me.lbBch.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbBch.Location = New System.Drawing.Point(232, 66)
        Me.lbBch.Name = "lbBch"
        Me.lbBch.Size = New System.Drawing.Size(45, 13)
        Me.lbBch.TabIndex = 12
        Me.lbBch.Text = "Branch"
        '
        'ckTakeAway
        '
        Me.ckTakeAway.AutoSize = True
        Me.ckTakeAway.Location = New System.Drawing.Point(243, 16)
        Me.ckTakeAway.Name = "ckTakeAway"
        Me.ckTakeAway.Size = New System.Drawing.Size(134, 17)
        Me.ckTakeAway.TabIndex = 31
        Me.ckTakeAway.Text = "Show Take Away Only"
        Me.ckTakeAway.UseVisualStyleBackColor = True
        '
        'cbEODTo
        '
        Me.cbEODTo.Location = New System.Drawing.Point(558, 33)
        Me.cbEODTo.Name = "cbEODTo"
        Me.cbEODTo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbEODTo.Size = New System.Drawing.Size(174, 20)
        Me.cbEODTo.TabIndex = 30
        '
        'cbEODFrom
        '
        Me.cbEODFrom.Location = New System.Drawing.Point(558, 10)
        Me.cbEODFrom.Name = "cbEODFrom"
        Me.cbEODFrom.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbEODFrom.Size = New System.Drawing.Size(174, 20)
        Me.cbEODFrom.TabIndex = 29
        '
        'cbDateType
        '
        Me.cbDateType.Location = New System.Drawing.Point(17, 13)
        Me.cbDateType.Name = "cbDateType"
        Me.cbDateType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbDateType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbDateType.Size = New System.Drawing.Size(112, 20)
        Me.cbDateType.TabIndex = 0
        '
        'ckGSTFormat
        '
        Me.ckGSTFormat.AutoSize = True
        Me.ckGSTFormat.Location = New System.Drawing.Point(522, 68)
        Me.ckGSTFormat.Name = "ckGSTFormat"
        Me.ckGSTFormat.Size = New System.Drawing.Size(255, 17)
        Me.ckGSTFormat.TabIndex = 18
        Me.ckGSTFormat.Text = "View GST Inclusive Format (Before 01/09/2018)"
        Me.ckGSTFormat.UseVisualStyleBackColor = True
        '
        'cbCompany
        '
        Me.cbCompany.Location = New System.Drawing.Point(451, 10)
        Me.cbCompany.Name = "cbCompany"
        Me.cbCompany.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbCompany.Size = New System.Drawing.Size(102, 20)
        Me.cbCompany.TabIndex = 15
        '
        'lbCompany
        '
        Me.lbCompany.AutoSize = True
        Me.lbCompany.Location = New System.Drawing.Point(394, 15)
        Me.lbCompany.Name = "lbCompany"
        Me.lbCompany.Size = New System.Drawing.Size(51, 13)
        Me.lbCompany.TabIndex = 14
        Me.lbCompany.Text = "Company"
        '
        'txtSch
        '
        Me.txtSch.Location = New System.Drawing.Point(47, 91)
        Me.txtSch.Name = "txtSch"
        Me.txtSch.Size = New System.Drawing.Size(175, 20)
        Me.txtSch.TabIndex = 20
        '
        'sluPymMth
        '
        Me.sluPymMth.Location = New System.Drawing.Point(451, 36)
        Me.sluPymMth.Name = "sluPymMth"
        Me.sluPymMth.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluPymMth.Properties.PopupView = Me.sluPymMthView
        Me.sluPymMth.Size = New System.Drawing.Size(102, 20)
        Me.sluPymMth.TabIndex = 17
        '
        'sluPymMthView
        '
        Me.sluPymMthView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluPymMthView.Name = "sluPymMthView"
        Me.sluPymMthView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluPymMthView.OptionsView.ShowGroupPanel = False
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(386, 39)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(59, 13)
        Me.LabelControl1.TabIndex = 16
        Me.LabelControl1.Text = "Pym Method"
        '
        'tmTo
        '
        Me.tmTo.EditValue = New Date(2015, 7, 23, 0, 0, 0, 0)
        Me.tmTo.Location = New System.Drawing.Point(135, 65)
        Me.tmTo.Name = "tmTo"
        Me.tmTo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.tmTo.Properties.DisplayFormat.FormatString = "HH:mm"
        Me.tmTo.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.tmTo.Properties.EditFormat.FormatString = "HH:mm"
        Me.tmTo.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.tmTo.Properties.Mask.EditMask = "HH:mm"
        Me.tmTo.Size = New System.Drawing.Size(87, 20)
        Me.tmTo.TabIndex = 7
        '
        'lbCustomer
        '
        Me.lbCustomer.Location = New System.Drawing.Point(8, 94)
        Me.lbCustomer.Name = "lbCustomer"
        Me.lbCustomer.Size = New System.Drawing.Size(33, 13)
        Me.lbCustomer.TabIndex = 19
        Me.lbCustomer.Text = "Search"
        '
        'sluBch
        '
        Me.sluBch.Location = New System.Drawing.Point(283, 64)
        Me.sluBch.Name = "sluBch"
        Me.sluBch.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluBch.Properties.PopupView = Me.sluBchView
        Me.sluBch.Size = New System.Drawing.Size(120, 20)
        Me.sluBch.TabIndex = 13
        '
        'sluBchView
        '
        Me.sluBchView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluBchView.Name = "sluBchView"
        Me.sluBchView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluBchView.OptionsView.ShowGroupPanel = False
        '
        'tmFrom
        '
        Me.tmFrom.EditValue = New Date(2015, 7, 23, 0, 0, 0, 0)
        Me.tmFrom.Location = New System.Drawing.Point(135, 39)
        Me.tmFrom.Name = "tmFrom"
        Me.tmFrom.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.tmFrom.Properties.DisplayFormat.FormatString = "HH:mm"
        Me.tmFrom.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.tmFrom.Properties.EditFormat.FormatString = "HH:mm"
        Me.tmFrom.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.tmFrom.Properties.Mask.EditMask = "HH:mm"
        Me.tmFrom.Size = New System.Drawing.Size(87, 20)
        Me.tmFrom.TabIndex = 4
        '
        'ckSchTime
        '
        Me.ckSchTime.Location = New System.Drawing.Point(135, 14)
        Me.ckSchTime.Name = "ckSchTime"
        Me.ckSchTime.Properties.Caption = "Search by Time"
        Me.ckSchTime.Size = New System.Drawing.Size(102, 20)
        Me.ckSchTime.TabIndex = 1
        '
        'cbType
        '
        Me.cbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbType.FormattingEnabled = True
        Me.cbType.Location = New System.Drawing.Point(283, 11)
        Me.cbType.Name = "cbType"
        Me.cbType.Size = New System.Drawing.Size(96, 21)
        Me.cbType.TabIndex = 9
        '
        'lbType
        '
        Me.lbType.AutoSize = True
        Me.lbType.Location = New System.Drawing.Point(245, 15)
        Me.lbType.Name = "lbType"
        Me.lbType.Size = New System.Drawing.Size(31, 13)
        Me.lbType.TabIndex = 8
        Me.lbType.Text = "Type"
        '
        'cbView
        '
        Me.cbView.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbView.FormattingEnabled = True
        Me.cbView.Items.AddRange(New Object() {"All", "Void"})
        Me.cbView.Location = New System.Drawing.Point(283, 37)
        Me.cbView.Name = "cbView"
        Me.cbView.Size = New System.Drawing.Size(96, 21)
        Me.cbView.TabIndex = 11
        '
        'lbView
        '
        Me.lbView.AutoSize = True
        Me.lbView.Location = New System.Drawing.Point(245, 41)
        Me.lbView.Name = "lbView"
        Me.lbView.Size = New System.Drawing.Size(30, 13)
        Me.lbView.TabIndex = 10
        Me.lbView.Text = "View"
        '
        'btSch
        '
        Me.btSch.Location = New System.Drawing.Point(228, 89)
        Me.btSch.Name = "btSch"
        Me.btSch.Size = New System.Drawing.Size(75, 23)
        Me.btSch.TabIndex = 21
        Me.btSch.Text = "Search"
        Me.btSch.UseVisualStyleBackColor = True
        '
        'dpTo
        '
        Me.dpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpTo.Location = New System.Drawing.Point(47, 65)
        Me.dpTo.Name = "dpTo"
        Me.dpTo.Size = New System.Drawing.Size(82, 20)
        Me.dpTo.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "From"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "To"
        '
        'dpFrom
        '
        Me.dpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpFrom.Location = New System.Drawing.Point(47, 39)
        Me.dpFrom.Name = "dpFrom"
        Me.dpFrom.Size = New System.Drawing.Size(82, 20)
        Me.dpFrom.TabIndex = 3
        '
        'cbFactory
        '
        Me.cbFactory.Location = New System.Drawing.Point(409, 63)
        Me.cbFactory.Name = "cbFactory"
        Me.cbFactory.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbFactory.Size = New System.Drawing.Size(120, 20)
        Me.cbFactory.TabIndex = 32
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btEditPymType)
        Me.GroupBox1.Controls.Add(Me.btView)
        Me.GroupBox1.Controls.Add(Me.btNewCn)
        Me.GroupBox1.Controls.Add(Me.btPrintRcp)
        Me.GroupBox1.Controls.Add(Me.btExport)
        Me.GroupBox1.Controls.Add(Me.lbExport)
        Me.GroupBox1.Controls.Add(Me.cbExport)
        Me.GroupBox1.Location = New System.Drawing.Point(1, 113)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(811, 41)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'btEditPymType
        '
        Me.btEditPymType.Location = New System.Drawing.Point(311, 12)
        Me.btEditPymType.Name = "btEditPymType"
        Me.btEditPymType.Size = New System.Drawing.Size(111, 23)
        Me.btEditPymType.TabIndex = 6
        Me.btEditPymType.Text = "Edit Payment Type"
        Me.btEditPymType.UseVisualStyleBackColor = True
        '
        'btView
        '
        Me.btView.Location = New System.Drawing.Point(117, 12)
        Me.btView.Name = "btView"
        Me.btView.Size = New System.Drawing.Size(83, 23)
        Me.btView.TabIndex = 1
        Me.btView.Text = "View/Delete"
        Me.btView.UseVisualStyleBackColor = True
        '
        'btNewCn
        '
        Me.btNewCn.Location = New System.Drawing.Point(11, 12)
        Me.btNewCn.Name = "btNewCn"
        Me.btNewCn.Size = New System.Drawing.Size(96, 23)
        Me.btNewCn.TabIndex = 0
        Me.btNewCn.Text = "New Credit Note"
        Me.btNewCn.UseVisualStyleBackColor = True
        '
        'btPrintRcp
        '
        Me.btPrintRcp.Location = New System.Drawing.Point(213, 12)
        Me.btPrintRcp.Name = "btPrintRcp"
        Me.btPrintRcp.Size = New System.Drawing.Size(87, 23)
        Me.btPrintRcp.TabIndex = 2
        Me.btPrintRcp.Text = "Print Receipt"
        Me.btPrintRcp.UseVisualStyleBackColor = True
        '
        'btExport
        '
        Me.btExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btExport.Location = New System.Drawing.Point(736, 12)
        Me.btExport.Name = "btExport"
        Me.btExport.Size = New System.Drawing.Size(69, 22)
        Me.btExport.TabIndex = 5
        Me.btExport.Text = "Export"
        '
        'lbExport
        '
        Me.lbExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbExport.AutoSize = True
        Me.lbExport.Location = New System.Drawing.Point(529, 18)
        Me.lbExport.Name = "lbExport"
        Me.lbExport.Size = New System.Drawing.Size(49, 13)
        Me.lbExport.TabIndex = 3
        Me.lbExport.Text = "Export to"
        '
        'cbExport
        '
        Me.cbExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbExport.Location = New System.Drawing.Point(586, 13)
        Me.cbExport.Name = "cbExport"
        Me.cbExport.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbExport.Size = New System.Drawing.Size(144, 20)
        Me.cbExport.TabIndex = 4
        '
        'frmSalesTransactionReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(812, 561)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gpDate)
        Me.Controls.Add(Me.gcList)
        Me.Name = "frmSalesTransactionReport"
        Me.Text = "frmSalesReport"
        CType(Me.gcList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpDate.ResumeLayout(False)
        Me.gpDate.PerformLayout()
        CType(Me.cbEODTo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbEODFrom.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbDateType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbCompany.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluPymMth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluPymMthView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmTo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluBch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluBchView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmFrom.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckSchTime.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbFactory.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.cbExport.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btReportManage As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btReportPrint As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btReportDesign As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents gcList As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvList As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents gpDate As System.Windows.Forms.GroupBox
    Friend WithEvents dpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents btSch As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbExport As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents btExport As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lbExport As System.Windows.Forms.Label
    Friend WithEvents sluBch As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluBchView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lbBch As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cbView As System.Windows.Forms.ComboBox
    Friend WithEvents lbView As System.Windows.Forms.Label
    Friend WithEvents btPrintRcp As System.Windows.Forms.Button
    Friend WithEvents cbType As System.Windows.Forms.ComboBox
    Friend WithEvents lbType As System.Windows.Forms.Label
    Friend WithEvents tmTo As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents tmFrom As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents ckSchTime As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents btNewCn As System.Windows.Forms.Button
    Friend WithEvents btView As System.Windows.Forms.Button
    Friend WithEvents sluPymMth As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluPymMthView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lbCustomer As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSch As System.Windows.Forms.TextBox
    Friend WithEvents cbCompany As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lbCompany As System.Windows.Forms.Label
    Friend WithEvents ckGSTFormat As System.Windows.Forms.CheckBox
    Friend WithEvents cbDateType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents btEditPymType As System.Windows.Forms.Button
    Friend WithEvents cbEODTo As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents cbEODFrom As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents ckTakeAway As System.Windows.Forms.CheckBox
    Friend WithEvents cbFactory As DevExpress.XtraEditors.LookUpEdit
End Class
