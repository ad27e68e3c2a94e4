<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgPmtSchdInfo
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
        Me.btDel = New DevExpress.XtraEditors.SimpleButton()
        Me.btAdd = New DevExpress.XtraEditors.SimpleButton()
        Me.gcList = New DevExpress.XtraGrid.GridControl()
        Me.gvList = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.dpTimeFrom = New DevExpress.XtraEditors.TimeEdit()
        Me.dpDateFrom = New DevExpress.XtraEditors.DateEdit()
        Me.dpDateTo = New DevExpress.XtraEditors.DateEdit()
        Me.dpTimeTo = New DevExpress.XtraEditors.TimeEdit()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New DevExpress.XtraEditors.TextEdit()
        Me.ckActive = New DevExpress.XtraEditors.CheckEdit()
        Me.ckDow1 = New DevExpress.XtraEditors.CheckEdit()
        Me.ckDow2 = New DevExpress.XtraEditors.CheckEdit()
        Me.ckDow3 = New DevExpress.XtraEditors.CheckEdit()
        Me.ckDow4 = New DevExpress.XtraEditors.CheckEdit()
        Me.ckDow5 = New DevExpress.XtraEditors.CheckEdit()
        Me.ckDow6 = New DevExpress.XtraEditors.CheckEdit()
        Me.ckDow7 = New DevExpress.XtraEditors.CheckEdit()
        Me.btEdit = New DevExpress.XtraEditors.SimpleButton()
        Me.PnlPmtType1 = New System.Windows.Forms.Panel()
        Me.sluPmtName = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluPmtNameView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lbPmtName = New System.Windows.Forms.Label()
        Me.ckIsMbrPmt = New DevExpress.XtraEditors.CheckEdit()
        Me.sluBch = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluBchView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lbBch = New DevExpress.XtraEditors.LabelControl()
        Me.grpMemberPmt = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ckMale = New DevExpress.XtraEditors.CheckEdit()
        Me.ckFemale = New DevExpress.XtraEditors.CheckEdit()
        Me.ckBirthdayMonth = New DevExpress.XtraEditors.CheckEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dpBirthdateTo = New DevExpress.XtraEditors.DateEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dpBirthdateFrom = New DevExpress.XtraEditors.DateEdit()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.gcList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dpTimeFrom.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dpDateFrom.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dpDateFrom.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dpDateTo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dpDateTo.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dpTimeTo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckActive.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckDow1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckDow2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckDow3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckDow4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckDow5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckDow6.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckDow7.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlPmtType1.SuspendLayout()
        CType(Me.sluPmtName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluPmtNameView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckIsMbrPmt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluBch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluBchView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMemberPmt.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ckMale.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckFemale.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckBirthdayMonth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dpBirthdateTo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dpBirthdateTo.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dpBirthdateFrom.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dpBirthdateFrom.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(626, 525)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 18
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
        'btDel
        '
        Me.btDel.Location = New System.Drawing.Point(140, 3)
        Me.btDel.Name = "btDel"
        Me.btDel.Size = New System.Drawing.Size(61, 22)
        Me.btDel.TabIndex = 2
        Me.btDel.Text = "Delete"
        '
        'btAdd
        '
        Me.btAdd.Location = New System.Drawing.Point(0, 3)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(64, 22)
        Me.btAdd.TabIndex = 0
        Me.btAdd.Text = "Add"
        '
        'gcList
        '
        Me.gcList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gcList.Location = New System.Drawing.Point(0, 31)
        Me.gcList.MainView = Me.gvList
        Me.gcList.Name = "gcList"
        Me.gcList.Size = New System.Drawing.Size(760, 250)
        Me.gcList.TabIndex = 3
        Me.gcList.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvList})
        '
        'gvList
        '
        Me.gvList.GridControl = Me.gcList
        Me.gvList.Name = "gvList"
        Me.gvList.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.gvList.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.gvList.OptionsView.ShowGroupPanel = False
        Me.gvList.OptionsView.ShowIndicator = False
        '
        'dpTimeFrom
        '
        Me.dpTimeFrom.EditValue = New Date(2014, 8, 28, 0, 0, 0, 0)
        Me.dpTimeFrom.Location = New System.Drawing.Point(47, 19)
        Me.dpTimeFrom.Name = "dpTimeFrom"
        Me.dpTimeFrom.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dpTimeFrom.Size = New System.Drawing.Size(150, 20)
        Me.dpTimeFrom.TabIndex = 7
        '
        'dpDateFrom
        '
        Me.dpDateFrom.EditValue = Nothing
        Me.dpDateFrom.Location = New System.Drawing.Point(47, 18)
        Me.dpDateFrom.Name = "dpDateFrom"
        Me.dpDateFrom.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dpDateFrom.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dpDateFrom.Size = New System.Drawing.Size(150, 20)
        Me.dpDateFrom.TabIndex = 3
        '
        'dpDateTo
        '
        Me.dpDateTo.EditValue = Nothing
        Me.dpDateTo.Location = New System.Drawing.Point(228, 18)
        Me.dpDateTo.Name = "dpDateTo"
        Me.dpDateTo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dpDateTo.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dpDateTo.Size = New System.Drawing.Size(150, 20)
        Me.dpDateTo.TabIndex = 5
        '
        'dpTimeTo
        '
        Me.dpTimeTo.EditValue = New Date(2014, 8, 28, 0, 0, 0, 0)
        Me.dpTimeTo.Location = New System.Drawing.Point(228, 19)
        Me.dpTimeTo.Name = "dpTimeTo"
        Me.dpTimeTo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dpTimeTo.Size = New System.Drawing.Size(150, 20)
        Me.dpTimeTo.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(203, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "To"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(203, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "To"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(47, 23)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(186, 20)
        Me.txtName.TabIndex = 1
        '
        'ckActive
        '
        Me.ckActive.Location = New System.Drawing.Point(239, 23)
        Me.ckActive.Name = "ckActive"
        Me.ckActive.Properties.Caption = "Active"
        Me.ckActive.Size = New System.Drawing.Size(62, 20)
        Me.ckActive.TabIndex = 16
        '
        'ckDow1
        '
        Me.ckDow1.Location = New System.Drawing.Point(27, 19)
        Me.ckDow1.Name = "ckDow1"
        Me.ckDow1.Properties.Caption = "Mon"
        Me.ckDow1.Size = New System.Drawing.Size(45, 20)
        Me.ckDow1.TabIndex = 0
        '
        'ckDow2
        '
        Me.ckDow2.Location = New System.Drawing.Point(78, 19)
        Me.ckDow2.Name = "ckDow2"
        Me.ckDow2.Properties.Caption = "Tue"
        Me.ckDow2.Size = New System.Drawing.Size(45, 20)
        Me.ckDow2.TabIndex = 2
        '
        'ckDow3
        '
        Me.ckDow3.Location = New System.Drawing.Point(129, 19)
        Me.ckDow3.Name = "ckDow3"
        Me.ckDow3.Properties.Caption = "Wed"
        Me.ckDow3.Size = New System.Drawing.Size(45, 20)
        Me.ckDow3.TabIndex = 4
        '
        'ckDow4
        '
        Me.ckDow4.Location = New System.Drawing.Point(180, 19)
        Me.ckDow4.Name = "ckDow4"
        Me.ckDow4.Properties.Caption = "Thu"
        Me.ckDow4.Size = New System.Drawing.Size(45, 20)
        Me.ckDow4.TabIndex = 6
        '
        'ckDow5
        '
        Me.ckDow5.Location = New System.Drawing.Point(231, 19)
        Me.ckDow5.Name = "ckDow5"
        Me.ckDow5.Properties.Caption = "Fri"
        Me.ckDow5.Size = New System.Drawing.Size(45, 20)
        Me.ckDow5.TabIndex = 1
        '
        'ckDow6
        '
        Me.ckDow6.Location = New System.Drawing.Point(282, 19)
        Me.ckDow6.Name = "ckDow6"
        Me.ckDow6.Properties.Caption = "Sat"
        Me.ckDow6.Size = New System.Drawing.Size(45, 20)
        Me.ckDow6.TabIndex = 3
        '
        'ckDow7
        '
        Me.ckDow7.Location = New System.Drawing.Point(333, 19)
        Me.ckDow7.Name = "ckDow7"
        Me.ckDow7.Properties.Caption = "Sun"
        Me.ckDow7.Size = New System.Drawing.Size(45, 20)
        Me.ckDow7.TabIndex = 5
        '
        'btEdit
        '
        Me.btEdit.Location = New System.Drawing.Point(70, 3)
        Me.btEdit.Name = "btEdit"
        Me.btEdit.Size = New System.Drawing.Size(64, 22)
        Me.btEdit.TabIndex = 1
        Me.btEdit.Text = "Edit"
        '
        'PnlPmtType1
        '
        Me.PnlPmtType1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlPmtType1.Controls.Add(Me.btAdd)
        Me.PnlPmtType1.Controls.Add(Me.gcList)
        Me.PnlPmtType1.Controls.Add(Me.btEdit)
        Me.PnlPmtType1.Controls.Add(Me.btDel)
        Me.PnlPmtType1.Location = New System.Drawing.Point(12, 238)
        Me.PnlPmtType1.Name = "PnlPmtType1"
        Me.PnlPmtType1.Size = New System.Drawing.Size(760, 284)
        Me.PnlPmtType1.TabIndex = 17
        '
        'sluPmtName
        '
        Me.sluPmtName.Location = New System.Drawing.Point(97, 49)
        Me.sluPmtName.Name = "sluPmtName"
        Me.sluPmtName.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluPmtName.Properties.PopupView = Me.sluPmtNameView
        Me.sluPmtName.Size = New System.Drawing.Size(136, 20)
        Me.sluPmtName.TabIndex = 11
        '
        'sluPmtNameView
        '
        Me.sluPmtNameView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluPmtNameView.Name = "sluPmtNameView"
        Me.sluPmtNameView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluPmtNameView.OptionsView.ShowGroupPanel = False
        '
        'lbPmtName
        '
        Me.lbPmtName.AutoSize = True
        Me.lbPmtName.Location = New System.Drawing.Point(6, 52)
        Me.lbPmtName.Name = "lbPmtName"
        Me.lbPmtName.Size = New System.Drawing.Size(85, 13)
        Me.lbPmtName.TabIndex = 10
        Me.lbPmtName.Text = "Promotion Name"
        '
        'ckIsMbrPmt
        '
        Me.ckIsMbrPmt.Location = New System.Drawing.Point(7, 9)
        Me.ckIsMbrPmt.Name = "ckIsMbrPmt"
        Me.ckIsMbrPmt.Properties.Caption = "For Member Only"
        Me.ckIsMbrPmt.Size = New System.Drawing.Size(108, 20)
        Me.ckIsMbrPmt.TabIndex = 12
        '
        'sluBch
        '
        Me.sluBch.Location = New System.Drawing.Point(281, 49)
        Me.sluBch.Name = "sluBch"
        Me.sluBch.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluBch.Properties.PopupView = Me.sluBchView
        Me.sluBch.Size = New System.Drawing.Size(97, 20)
        Me.sluBch.TabIndex = 14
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
        Me.lbBch.Location = New System.Drawing.Point(239, 52)
        Me.lbBch.Name = "lbBch"
        Me.lbBch.Size = New System.Drawing.Size(36, 13)
        Me.lbBch.TabIndex = 13
        Me.lbBch.Text = "Branch "
        '
        'grpMemberPmt
        '
        Me.grpMemberPmt.Controls.Add(Me.GroupBox2)
        Me.grpMemberPmt.Controls.Add(Me.ckBirthdayMonth)
        Me.grpMemberPmt.Controls.Add(Me.Label2)
        Me.grpMemberPmt.Controls.Add(Me.dpBirthdateTo)
        Me.grpMemberPmt.Controls.Add(Me.Label3)
        Me.grpMemberPmt.Controls.Add(Me.dpBirthdateFrom)
        Me.grpMemberPmt.Controls.Add(Me.ckIsMbrPmt)
        Me.grpMemberPmt.Location = New System.Drawing.Point(410, 12)
        Me.grpMemberPmt.Name = "grpMemberPmt"
        Me.grpMemberPmt.Size = New System.Drawing.Size(362, 118)
        Me.grpMemberPmt.TabIndex = 19
        Me.grpMemberPmt.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ckMale)
        Me.GroupBox2.Controls.Add(Me.ckFemale)
        Me.GroupBox2.Location = New System.Drawing.Point(246, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(95, 94)
        Me.GroupBox2.TabIndex = 20
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Gender"
        '
        'ckMale
        '
        Me.ckMale.EditValue = True
        Me.ckMale.Location = New System.Drawing.Point(15, 19)
        Me.ckMale.Name = "ckMale"
        Me.ckMale.Properties.Caption = "Male"
        Me.ckMale.Size = New System.Drawing.Size(60, 20)
        Me.ckMale.TabIndex = 17
        '
        'ckFemale
        '
        Me.ckFemale.EditValue = True
        Me.ckFemale.Location = New System.Drawing.Point(15, 45)
        Me.ckFemale.Name = "ckFemale"
        Me.ckFemale.Properties.Caption = "Female"
        Me.ckFemale.Size = New System.Drawing.Size(60, 20)
        Me.ckFemale.TabIndex = 18
        '
        'ckBirthdayMonth
        '
        Me.ckBirthdayMonth.Location = New System.Drawing.Point(7, 35)
        Me.ckBirthdayMonth.Name = "ckBirthdayMonth"
        Me.ckBirthdayMonth.Properties.Caption = "Birthday Month"
        Me.ckBirthdayMonth.Size = New System.Drawing.Size(107, 20)
        Me.ckBirthdayMonth.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(29, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Birthdate From"
        '
        'dpBirthdateTo
        '
        Me.dpBirthdateTo.EditValue = Nothing
        Me.dpBirthdateTo.Location = New System.Drawing.Point(110, 86)
        Me.dpBirthdateTo.Name = "dpBirthdateTo"
        Me.dpBirthdateTo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dpBirthdateTo.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dpBirthdateTo.Size = New System.Drawing.Size(121, 20)
        Me.dpBirthdateTo.TabIndex = 16
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(29, 89)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Birthdate To"
        '
        'dpBirthdateFrom
        '
        Me.dpBirthdateFrom.EditValue = Nothing
        Me.dpBirthdateFrom.Location = New System.Drawing.Point(110, 60)
        Me.dpBirthdateFrom.Name = "dpBirthdateFrom"
        Me.dpBirthdateFrom.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dpBirthdateFrom.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dpBirthdateFrom.Size = New System.Drawing.Size(121, 20)
        Me.dpBirthdateFrom.TabIndex = 14
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtName)
        Me.GroupBox3.Controls.Add(Me.sluBch)
        Me.GroupBox3.Controls.Add(Me.ckActive)
        Me.GroupBox3.Controls.Add(Me.lbBch)
        Me.GroupBox3.Controls.Add(Me.lbPmtName)
        Me.GroupBox3.Controls.Add(Me.sluPmtName)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(392, 80)
        Me.GroupBox3.TabIndex = 20
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Promotion Info"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.dpDateFrom)
        Me.GroupBox4.Controls.Add(Me.dpDateTo)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 98)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(391, 134)
        Me.GroupBox4.TabIndex = 17
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Date Range"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.ckDow5)
        Me.GroupBox5.Controls.Add(Me.GroupBox6)
        Me.GroupBox5.Controls.Add(Me.ckDow1)
        Me.GroupBox5.Controls.Add(Me.ckDow7)
        Me.GroupBox5.Controls.Add(Me.ckDow2)
        Me.GroupBox5.Controls.Add(Me.ckDow6)
        Me.GroupBox5.Controls.Add(Me.ckDow3)
        Me.GroupBox5.Controls.Add(Me.ckDow4)
        Me.GroupBox5.Location = New System.Drawing.Point(0, 44)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(391, 90)
        Me.GroupBox5.TabIndex = 21
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Day of Week"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.Controls.Add(Me.dpTimeFrom)
        Me.GroupBox6.Controls.Add(Me.dpTimeTo)
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Location = New System.Drawing.Point(0, 45)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(391, 46)
        Me.GroupBox6.TabIndex = 22
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Time Range"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 13)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "From"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(30, 13)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "From"
        '
        'dlgPmtSchdInfo
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.grpMemberPmt)
        Me.Controls.Add(Me.PnlPmtType1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgPmtSchdInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Promotion Schedule"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.gcList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dpTimeFrom.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dpDateFrom.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dpDateFrom.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dpDateTo.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dpDateTo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dpTimeTo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckActive.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckDow1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckDow2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckDow3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckDow4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckDow5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckDow6.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckDow7.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlPmtType1.ResumeLayout(False)
        CType(Me.sluPmtName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluPmtNameView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckIsMbrPmt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluBch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluBchView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMemberPmt.ResumeLayout(False)
        Me.grpMemberPmt.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.ckMale.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckFemale.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckBirthdayMonth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dpBirthdateTo.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dpBirthdateTo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dpBirthdateFrom.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dpBirthdateFrom.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents btDel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btAdd As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents gcList As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvList As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents dpTimeFrom As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents dpDateFrom As DevExpress.XtraEditors.DateEdit
    Friend WithEvents dpDateTo As DevExpress.XtraEditors.DateEdit
    Friend WithEvents dpTimeTo As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ckActive As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckDow1 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckDow2 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckDow3 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckDow4 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckDow5 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckDow6 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckDow7 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents btEdit As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PnlPmtType1 As System.Windows.Forms.Panel
    Friend WithEvents ckIsMbrPmt As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lbPmtName As System.Windows.Forms.Label
    Friend WithEvents sluPmtName As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluPmtNameView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents sluBch As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluBchView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lbBch As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grpMemberPmt As System.Windows.Forms.GroupBox
    Friend WithEvents ckMale As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckFemale As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dpBirthdateTo As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dpBirthdateFrom As DevExpress.XtraEditors.DateEdit
    Friend WithEvents ckBirthdayMonth As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
