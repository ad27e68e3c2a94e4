<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockItemsReport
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cbExport = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.btExport = New DevExpress.XtraEditors.SimpleButton()
        Me.btReportPrint = New DevExpress.XtraEditors.SimpleButton()
        Me.btReportDesign = New DevExpress.XtraEditors.SimpleButton()
        Me.lbExport = New System.Windows.Forms.Label()
        Me.btReportManage = New DevExpress.XtraEditors.SimpleButton()
        Me.btSch = New System.Windows.Forms.Button()
        Me.gcList = New DevExpress.XtraGrid.GridControl()
        Me.gvList = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.sluCat = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluCatView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.cbType = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.cbGrp = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.cbCat = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.sluBch = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluBchView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lbCat = New System.Windows.Forms.Label()
        Me.lbDept = New System.Windows.Forms.Label()
        Me.lbType = New System.Windows.Forms.Label()
        Me.cbKtn = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lbGrp = New System.Windows.Forms.Label()
        Me.cbSch = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lbBch = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cbExport.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.sluCat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluCatView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbGrp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbCat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluBch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluBchView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbKtn.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cbExport)
        Me.GroupBox1.Controls.Add(Me.btExport)
        Me.GroupBox1.Controls.Add(Me.btReportPrint)
        Me.GroupBox1.Controls.Add(Me.btReportDesign)
        Me.GroupBox1.Controls.Add(Me.lbExport)
        Me.GroupBox1.Controls.Add(Me.btReportManage)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 68)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1005, 41)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'cbExport
        '
        Me.cbExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbExport.Location = New System.Drawing.Point(408, 13)
        Me.cbExport.Name = "cbExport"
        Me.cbExport.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbExport.Size = New System.Drawing.Size(144, 20)
        Me.cbExport.TabIndex = 1
        '
        'btExport
        '
        Me.btExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btExport.Location = New System.Drawing.Point(558, 12)
        Me.btExport.Name = "btExport"
        Me.btExport.Size = New System.Drawing.Size(69, 22)
        Me.btExport.TabIndex = 2
        Me.btExport.Text = "Export"
        '
        'btReportPrint
        '
        Me.btReportPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportPrint.Location = New System.Drawing.Point(838, 12)
        Me.btReportPrint.Name = "btReportPrint"
        Me.btReportPrint.Size = New System.Drawing.Size(69, 22)
        Me.btReportPrint.TabIndex = 4
        Me.btReportPrint.Text = "Print Report"
        '
        'btReportDesign
        '
        Me.btReportDesign.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportDesign.Location = New System.Drawing.Point(685, 12)
        Me.btReportDesign.Name = "btReportDesign"
        Me.btReportDesign.Size = New System.Drawing.Size(149, 22)
        Me.btReportDesign.TabIndex = 3
        Me.btReportDesign.Text = "Design Report"
        '
        'lbExport
        '
        Me.lbExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbExport.AutoSize = True
        Me.lbExport.Location = New System.Drawing.Point(351, 18)
        Me.lbExport.Name = "lbExport"
        Me.lbExport.Size = New System.Drawing.Size(49, 13)
        Me.lbExport.TabIndex = 0
        Me.lbExport.Text = "Export to"
        '
        'btReportManage
        '
        Me.btReportManage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportManage.Location = New System.Drawing.Point(911, 12)
        Me.btReportManage.Name = "btReportManage"
        Me.btReportManage.Size = New System.Drawing.Size(85, 22)
        Me.btReportManage.TabIndex = 5
        Me.btReportManage.Text = "Manage Report"
        '
        'btSch
        '
        Me.btSch.Location = New System.Drawing.Point(671, 43)
        Me.btSch.Name = "btSch"
        Me.btSch.Size = New System.Drawing.Size(75, 23)
        Me.btSch.TabIndex = 13
        Me.btSch.Text = "Search"
        Me.btSch.UseVisualStyleBackColor = True
        '
        'gcList
        '
        Me.gcList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gcList.Location = New System.Drawing.Point(8, 113)
        Me.gcList.MainView = Me.gvList
        Me.gcList.Name = "gcList"
        Me.gcList.Size = New System.Drawing.Size(1005, 321)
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
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.sluCat)
        Me.GroupBox2.Controls.Add(Me.btSch)
        Me.GroupBox2.Controls.Add(Me.cbType)
        Me.GroupBox2.Controls.Add(Me.cbGrp)
        Me.GroupBox2.Controls.Add(Me.cbCat)
        Me.GroupBox2.Controls.Add(Me.sluBch)
        Me.GroupBox2.Controls.Add(Me.lbCat)
        Me.GroupBox2.Controls.Add(Me.lbDept)
        Me.GroupBox2.Controls.Add(Me.lbType)
        Me.GroupBox2.Controls.Add(Me.cbKtn)
        Me.GroupBox2.Controls.Add(Me.lbGrp)
        Me.GroupBox2.Controls.Add(Me.cbSch)
        Me.GroupBox2.Controls.Add(Me.lbBch)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1005, 71)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'sluCat
        '
        Me.sluCat.Location = New System.Drawing.Point(78, 45)
        Me.sluCat.Name = "sluCat"
        Me.sluCat.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluCat.Properties.View = Me.sluCatView
        Me.sluCat.Size = New System.Drawing.Size(113, 20)
        Me.sluCat.TabIndex = 7
        Me.sluCat.Visible = False
        '
        'sluCatView
        '
        Me.sluCatView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluCatView.Name = "sluCatView"
        Me.sluCatView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluCatView.OptionsView.ShowGroupPanel = False
        '
        'cbType
        '
        Me.cbType.Location = New System.Drawing.Point(287, 16)
        Me.cbType.Name = "cbType"
        Me.cbType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbType.Size = New System.Drawing.Size(144, 20)
        Me.cbType.TabIndex = 3
        '
        'cbGrp
        '
        Me.cbGrp.Location = New System.Drawing.Point(287, 45)
        Me.cbGrp.Name = "cbGrp"
        Me.cbGrp.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbGrp.Size = New System.Drawing.Size(144, 20)
        Me.cbGrp.TabIndex = 10
        '
        'cbCat
        '
        Me.cbCat.Location = New System.Drawing.Point(78, 45)
        Me.cbCat.Name = "cbCat"
        Me.cbCat.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbCat.Size = New System.Drawing.Size(152, 20)
        Me.cbCat.TabIndex = 8
        '
        'sluBch
        '
        Me.sluBch.Location = New System.Drawing.Point(504, 16)
        Me.sluBch.Name = "sluBch"
        Me.sluBch.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluBch.Properties.View = Me.sluBchView
        Me.sluBch.Size = New System.Drawing.Size(144, 20)
        Me.sluBch.TabIndex = 5
        '
        'sluBchView
        '
        Me.sluBchView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluBchView.Name = "sluBchView"
        Me.sluBchView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluBchView.OptionsView.ShowGroupPanel = False
        '
        'lbCat
        '
        Me.lbCat.AutoSize = True
        Me.lbCat.Location = New System.Drawing.Point(6, 48)
        Me.lbCat.Name = "lbCat"
        Me.lbCat.Size = New System.Drawing.Size(49, 13)
        Me.lbCat.TabIndex = 6
        Me.lbCat.Text = "Category"
        '
        'lbDept
        '
        Me.lbDept.AutoSize = True
        Me.lbDept.Location = New System.Drawing.Point(7, 19)
        Me.lbDept.Name = "lbDept"
        Me.lbDept.Size = New System.Drawing.Size(62, 13)
        Me.lbDept.TabIndex = 0
        Me.lbDept.Text = "Department"
        '
        'lbType
        '
        Me.lbType.AutoSize = True
        Me.lbType.Location = New System.Drawing.Point(245, 19)
        Me.lbType.Name = "lbType"
        Me.lbType.Size = New System.Drawing.Size(31, 13)
        Me.lbType.TabIndex = 2
        Me.lbType.Text = "Type"
        Me.lbType.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cbKtn
        '
        Me.cbKtn.EditValue = " "
        Me.cbKtn.Location = New System.Drawing.Point(78, 16)
        Me.cbKtn.Name = "cbKtn"
        Me.cbKtn.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbKtn.Size = New System.Drawing.Size(152, 20)
        Me.cbKtn.TabIndex = 1
        '
        'lbGrp
        '
        Me.lbGrp.AutoSize = True
        Me.lbGrp.Location = New System.Drawing.Point(245, 48)
        Me.lbGrp.Name = "lbGrp"
        Me.lbGrp.Size = New System.Drawing.Size(36, 13)
        Me.lbGrp.TabIndex = 9
        Me.lbGrp.Text = "Group"
        Me.lbGrp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cbSch
        '
        Me.cbSch.EditValue = " "
        Me.cbSch.Location = New System.Drawing.Point(504, 45)
        Me.cbSch.Name = "cbSch"
        Me.cbSch.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbSch.Size = New System.Drawing.Size(144, 20)
        Me.cbSch.TabIndex = 12
        '
        'lbBch
        '
        Me.lbBch.AutoSize = True
        Me.lbBch.Location = New System.Drawing.Point(457, 19)
        Me.lbBch.Name = "lbBch"
        Me.lbBch.Size = New System.Drawing.Size(41, 13)
        Me.lbBch.TabIndex = 4
        Me.lbBch.Text = "Branch"
        Me.lbBch.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(457, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Search"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmStockItemsReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1025, 438)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gcList)
        Me.Name = "frmStockItemsReport"
        Me.Text = "frmStockItemsReport"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.cbExport.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.sluCat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluCatView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbGrp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbCat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluBch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluBchView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbKtn.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbExport As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents btExport As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btReportPrint As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btReportDesign As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lbExport As System.Windows.Forms.Label
    Friend WithEvents btReportManage As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btSch As System.Windows.Forms.Button
    Friend WithEvents gcList As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvList As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbType As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents cbGrp As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents cbCat As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents sluBch As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluBchView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lbCat As System.Windows.Forms.Label
    Friend WithEvents lbDept As System.Windows.Forms.Label
    Friend WithEvents lbType As System.Windows.Forms.Label
    Friend WithEvents cbKtn As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lbGrp As System.Windows.Forms.Label
    Friend WithEvents cbSch As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents sluCat As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluCatView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lbBch As System.Windows.Forms.Label
End Class
