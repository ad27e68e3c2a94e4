<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockPurchaseHistoryReport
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
        Me.cbSch = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btSch = New System.Windows.Forms.Button()
        Me.gpDate = New System.Windows.Forms.GroupBox()
        Me.sluSpr = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluSprView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.sluCat = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluCatView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lbCat = New System.Windows.Forms.Label()
        Me.lbSpr = New System.Windows.Forms.Label()
        Me.sluBch = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluBchView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lbBch = New DevExpress.XtraEditors.LabelControl()
        Me.dpTo = New System.Windows.Forms.DateTimePicker()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.dpFrom = New System.Windows.Forms.DateTimePicker()
        Me.gcList = New DevExpress.XtraGrid.GridControl()
        Me.gvList = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cbExport.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpDate.SuspendLayout()
        CType(Me.sluSpr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluSprView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluCat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluCatView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluBch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluBchView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvList, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.GroupBox1.Location = New System.Drawing.Point(0, 67)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1005, 41)
        Me.GroupBox1.TabIndex = 13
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
        'cbSch
        '
        Me.cbSch.EditValue = " "
        Me.cbSch.Location = New System.Drawing.Point(408, 41)
        Me.cbSch.Name = "cbSch"
        Me.cbSch.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbSch.Size = New System.Drawing.Size(144, 20)
        Me.cbSch.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(366, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Search"
        '
        'btSch
        '
        Me.btSch.Location = New System.Drawing.Point(559, 39)
        Me.btSch.Name = "btSch"
        Me.btSch.Size = New System.Drawing.Size(75, 23)
        Me.btSch.TabIndex = 12
        Me.btSch.Text = "Search"
        Me.btSch.UseVisualStyleBackColor = True
        '
        'gpDate
        '
        Me.gpDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpDate.Controls.Add(Me.sluSpr)
        Me.gpDate.Controls.Add(Me.sluCat)
        Me.gpDate.Controls.Add(Me.lbCat)
        Me.gpDate.Controls.Add(Me.lbSpr)
        Me.gpDate.Controls.Add(Me.sluBch)
        Me.gpDate.Controls.Add(Me.lbBch)
        Me.gpDate.Controls.Add(Me.dpTo)
        Me.gpDate.Controls.Add(Me.lblTo)
        Me.gpDate.Controls.Add(Me.lblFrom)
        Me.gpDate.Controls.Add(Me.dpFrom)
        Me.gpDate.Controls.Add(Me.GroupBox1)
        Me.gpDate.Controls.Add(Me.cbSch)
        Me.gpDate.Controls.Add(Me.Label2)
        Me.gpDate.Controls.Add(Me.btSch)
        Me.gpDate.Location = New System.Drawing.Point(8, 5)
        Me.gpDate.Name = "gpDate"
        Me.gpDate.Size = New System.Drawing.Size(1004, 113)
        Me.gpDate.TabIndex = 0
        Me.gpDate.TabStop = False
        '
        'sluSpr
        '
        Me.sluSpr.Location = New System.Drawing.Point(202, 15)
        Me.sluSpr.Name = "sluSpr"
        Me.sluSpr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluSpr.Properties.View = Me.sluSprView
        Me.sluSpr.Size = New System.Drawing.Size(152, 20)
        Me.sluSpr.TabIndex = 5
        '
        'sluSprView
        '
        Me.sluSprView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluSprView.Name = "sluSprView"
        Me.sluSprView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluSprView.OptionsView.ShowGroupPanel = False
        '
        'sluCat
        '
        Me.sluCat.Location = New System.Drawing.Point(202, 43)
        Me.sluCat.Name = "sluCat"
        Me.sluCat.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluCat.Properties.View = Me.sluCatView
        Me.sluCat.Size = New System.Drawing.Size(152, 20)
        Me.sluCat.TabIndex = 7
        '
        'sluCatView
        '
        Me.sluCatView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluCatView.Name = "sluCatView"
        Me.sluCatView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluCatView.OptionsView.ShowGroupPanel = False
        '
        'lbCat
        '
        Me.lbCat.AutoSize = True
        Me.lbCat.Location = New System.Drawing.Point(147, 46)
        Me.lbCat.Name = "lbCat"
        Me.lbCat.Size = New System.Drawing.Size(49, 13)
        Me.lbCat.TabIndex = 6
        Me.lbCat.Text = "Category"
        '
        'lbSpr
        '
        Me.lbSpr.AutoSize = True
        Me.lbSpr.Location = New System.Drawing.Point(151, 18)
        Me.lbSpr.Name = "lbSpr"
        Me.lbSpr.Size = New System.Drawing.Size(45, 13)
        Me.lbSpr.TabIndex = 4
        Me.lbSpr.Text = "Supplier"
        '
        'sluBch
        '
        Me.sluBch.Location = New System.Drawing.Point(408, 15)
        Me.sluBch.Name = "sluBch"
        Me.sluBch.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluBch.Properties.View = Me.sluBchView
        Me.sluBch.Size = New System.Drawing.Size(144, 20)
        Me.sluBch.TabIndex = 9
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
        Me.lbBch.Location = New System.Drawing.Point(369, 18)
        Me.lbBch.Name = "lbBch"
        Me.lbBch.Size = New System.Drawing.Size(33, 13)
        Me.lbBch.TabIndex = 8
        Me.lbBch.Text = "Branch"
        '
        'dpTo
        '
        Me.dpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpTo.Location = New System.Drawing.Point(41, 43)
        Me.dpTo.Name = "dpTo"
        Me.dpTo.Size = New System.Drawing.Size(82, 20)
        Me.dpTo.TabIndex = 3
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(15, 47)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(20, 13)
        Me.lblTo.TabIndex = 2
        Me.lblTo.Text = "To"
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(8, 18)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(30, 13)
        Me.lblFrom.TabIndex = 0
        Me.lblFrom.Text = "From"
        '
        'dpFrom
        '
        Me.dpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpFrom.Location = New System.Drawing.Point(42, 14)
        Me.dpFrom.Name = "dpFrom"
        Me.dpFrom.Size = New System.Drawing.Size(81, 20)
        Me.dpFrom.TabIndex = 1
        '
        'gcList
        '
        Me.gcList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gcList.Location = New System.Drawing.Point(8, 119)
        Me.gcList.MainView = Me.gvList
        Me.gcList.Name = "gcList"
        Me.gcList.Size = New System.Drawing.Size(1005, 316)
        Me.gcList.TabIndex = 1
        Me.gcList.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvList})
        '
        'gvList
        '
        Me.gvList.GridControl = Me.gcList
        Me.gvList.Name = "gvList"
        Me.gvList.OptionsBehavior.Editable = False
        Me.gvList.OptionsView.ShowFooter = True
        '
        'frmStockPurchaseHistoryReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1025, 438)
        Me.Controls.Add(Me.gpDate)
        Me.Controls.Add(Me.gcList)
        Me.Name = "frmStockPurchaseHistoryReport"
        Me.Text = "frmStockItemsReport"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.cbExport.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpDate.ResumeLayout(False)
        Me.gpDate.PerformLayout()
        CType(Me.sluSpr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluSprView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluCat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluCatView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluBch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluBchView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents cbExport As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents btExport As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btReportPrint As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btReportDesign As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lbExport As Label
    Friend WithEvents btReportManage As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents gpDate As GroupBox
    Friend WithEvents btSch As Button
    Friend WithEvents gcList As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvList As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cbSch As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label2 As Label
    Friend WithEvents dpTo As DateTimePicker
    Friend WithEvents lblTo As Label
    Friend WithEvents lblFrom As Label
    Friend WithEvents dpFrom As DateTimePicker
    Friend WithEvents sluBch As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluBchView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lbBch As DevExpress.XtraEditors.LabelControl
    Friend WithEvents sluCat As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluCatView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lbCat As Label
    Friend WithEvents lbSpr As Label
    Friend WithEvents sluSpr As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluSprView As DevExpress.XtraGrid.Views.Grid.GridView
End Class
