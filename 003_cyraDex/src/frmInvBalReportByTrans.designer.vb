<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvBalReportByTrans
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
        Me.lbExport = New System.Windows.Forms.Label
        Me.btReportManage = New DevExpress.XtraEditors.SimpleButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cbExport = New DevExpress.XtraEditors.ComboBoxEdit
        Me.btExport = New DevExpress.XtraEditors.SimpleButton
        Me.sluBch = New DevExpress.XtraEditors.SearchLookUpEdit
        Me.sluBchView = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.lbBch = New DevExpress.XtraEditors.LabelControl
        Me.btSch = New System.Windows.Forms.Button
        Me.btReportPrint = New DevExpress.XtraEditors.SimpleButton
        Me.btReportDesign = New DevExpress.XtraEditors.SimpleButton
        Me.gpDate = New System.Windows.Forms.GroupBox
        Me.lbCustomer = New DevExpress.XtraEditors.LabelControl
        Me.txtCustName = New DevExpress.XtraEditors.TextEdit
        Me.btCustomer = New System.Windows.Forms.Button
        Me.gcList = New DevExpress.XtraGrid.GridControl
        Me.gvList = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.GroupBox1.SuspendLayout()
        CType(Me.cbExport.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluBch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluBchView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpDate.SuspendLayout()
        CType(Me.txtCustName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbExport
        '
        Me.lbExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbExport.AutoSize = True
        Me.lbExport.Location = New System.Drawing.Point(634, 17)
        Me.lbExport.Name = "lbExport"
        Me.lbExport.Size = New System.Drawing.Size(49, 13)
        Me.lbExport.TabIndex = 3
        Me.lbExport.Text = "Export to"
        '
        'btReportManage
        '
        Me.btReportManage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportManage.Location = New System.Drawing.Point(822, 12)
        Me.btReportManage.Name = "btReportManage"
        Me.btReportManage.Size = New System.Drawing.Size(85, 22)
        Me.btReportManage.TabIndex = 5
        Me.btReportManage.Text = "Manage Report"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cbExport)
        Me.GroupBox1.Controls.Add(Me.btExport)
        Me.GroupBox1.Controls.Add(Me.sluBch)
        Me.GroupBox1.Controls.Add(Me.lbBch)
        Me.GroupBox1.Controls.Add(Me.btSch)
        Me.GroupBox1.Controls.Add(Me.lbExport)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 37)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(918, 41)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'cbExport
        '
        Me.cbExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbExport.Location = New System.Drawing.Point(689, 14)
        Me.cbExport.Name = "cbExport"
        Me.cbExport.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbExport.Size = New System.Drawing.Size(144, 20)
        Me.cbExport.TabIndex = 4
        '
        'btExport
        '
        Me.btExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btExport.Location = New System.Drawing.Point(839, 13)
        Me.btExport.Name = "btExport"
        Me.btExport.Size = New System.Drawing.Size(69, 22)
        Me.btExport.TabIndex = 5
        Me.btExport.Text = "Export"
        '
        'sluBch
        '
        Me.sluBch.Location = New System.Drawing.Point(98, 13)
        Me.sluBch.Name = "sluBch"
        Me.sluBch.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluBch.Properties.View = Me.sluBchView
        Me.sluBch.Size = New System.Drawing.Size(162, 20)
        Me.sluBch.TabIndex = 1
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
        Me.lbBch.Location = New System.Drawing.Point(15, 16)
        Me.lbBch.Name = "lbBch"
        Me.lbBch.Size = New System.Drawing.Size(33, 13)
        Me.lbBch.TabIndex = 0
        Me.lbBch.Text = "Branch"
        '
        'btSch
        '
        Me.btSch.Location = New System.Drawing.Point(266, 12)
        Me.btSch.Name = "btSch"
        Me.btSch.Size = New System.Drawing.Size(75, 23)
        Me.btSch.TabIndex = 2
        Me.btSch.Text = "Search"
        Me.btSch.UseVisualStyleBackColor = True
        '
        'btReportPrint
        '
        Me.btReportPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportPrint.Location = New System.Drawing.Point(749, 12)
        Me.btReportPrint.Name = "btReportPrint"
        Me.btReportPrint.Size = New System.Drawing.Size(69, 22)
        Me.btReportPrint.TabIndex = 4
        Me.btReportPrint.Text = "Print Report"
        '
        'btReportDesign
        '
        Me.btReportDesign.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportDesign.Location = New System.Drawing.Point(636, 12)
        Me.btReportDesign.Name = "btReportDesign"
        Me.btReportDesign.Size = New System.Drawing.Size(109, 22)
        Me.btReportDesign.TabIndex = 3
        Me.btReportDesign.Text = "Design Report"
        '
        'gpDate
        '
        Me.gpDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpDate.Controls.Add(Me.lbCustomer)
        Me.gpDate.Controls.Add(Me.txtCustName)
        Me.gpDate.Controls.Add(Me.btReportPrint)
        Me.gpDate.Controls.Add(Me.btCustomer)
        Me.gpDate.Controls.Add(Me.btReportDesign)
        Me.gpDate.Controls.Add(Me.btReportManage)
        Me.gpDate.Location = New System.Drawing.Point(6, 2)
        Me.gpDate.Name = "gpDate"
        Me.gpDate.Size = New System.Drawing.Size(917, 76)
        Me.gpDate.TabIndex = 0
        Me.gpDate.TabStop = False
        '
        'lbCustomer
        '
        Me.lbCustomer.Location = New System.Drawing.Point(14, 16)
        Me.lbCustomer.Name = "lbCustomer"
        Me.lbCustomer.Size = New System.Drawing.Size(77, 13)
        Me.lbCustomer.TabIndex = 0
        Me.lbCustomer.Text = "Search by Cust."
        '
        'txtCustName
        '
        Me.txtCustName.Location = New System.Drawing.Point(97, 13)
        Me.txtCustName.Name = "txtCustName"
        Me.txtCustName.Properties.ReadOnly = True
        Me.txtCustName.Size = New System.Drawing.Size(162, 20)
        Me.txtCustName.TabIndex = 1
        '
        'btCustomer
        '
        Me.btCustomer.Location = New System.Drawing.Point(265, 11)
        Me.btCustomer.Name = "btCustomer"
        Me.btCustomer.Size = New System.Drawing.Size(75, 23)
        Me.btCustomer.TabIndex = 2
        Me.btCustomer.Text = "Customer"
        Me.btCustomer.UseVisualStyleBackColor = True
        '
        'gcList
        '
        Me.gcList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gcList.Location = New System.Drawing.Point(7, 84)
        Me.gcList.MainView = Me.gvList
        Me.gcList.Name = "gcList"
        Me.gcList.Size = New System.Drawing.Size(916, 472)
        Me.gcList.TabIndex = 2
        Me.gcList.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvList})
        '
        'gvList
        '
        Me.gvList.GridControl = Me.gcList
        Me.gvList.Name = "gvList"
        Me.gvList.OptionsBehavior.Editable = False
        Me.gvList.OptionsBehavior.ReadOnly = True
        Me.gvList.OptionsView.ShowFooter = True
        '
        'frmInvBalReportByTrans
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(925, 559)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gpDate)
        Me.Controls.Add(Me.gcList)
        Me.Name = "frmInvBalReportByTrans"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Knock Off List"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.cbExport.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluBch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluBchView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpDate.ResumeLayout(False)
        Me.gpDate.PerformLayout()
        CType(Me.txtCustName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbExport As System.Windows.Forms.Label
    Friend WithEvents btReportManage As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbExport As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents btExport As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btReportPrint As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btReportDesign As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents gpDate As System.Windows.Forms.GroupBox
    Friend WithEvents btSch As System.Windows.Forms.Button
    Friend WithEvents gcList As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvList As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents sluBch As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluBchView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lbBch As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lbCustomer As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtCustName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btCustomer As System.Windows.Forms.Button
End Class
