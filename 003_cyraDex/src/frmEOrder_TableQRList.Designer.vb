<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEOrder_TableQRList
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
        Me.btView = New System.Windows.Forms.Button()
        Me.btDelete = New System.Windows.Forms.Button()
        Me.btAdd = New System.Windows.Forms.Button()
        Me.btReportPrint = New DevExpress.XtraEditors.SimpleButton()
        Me.cbExport = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.btReportDesign = New DevExpress.XtraEditors.SimpleButton()
        Me.btExport = New DevExpress.XtraEditors.SimpleButton()
        Me.btReportManage = New DevExpress.XtraEditors.SimpleButton()
        Me.lbExport = New System.Windows.Forms.Label()
        Me.gcList = New DevExpress.XtraGrid.GridControl()
        Me.gvList = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.btSetActive = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cbExport.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btSetActive)
        Me.GroupBox1.Controls.Add(Me.btView)
        Me.GroupBox1.Controls.Add(Me.btDelete)
        Me.GroupBox1.Controls.Add(Me.btAdd)
        Me.GroupBox1.Controls.Add(Me.btReportPrint)
        Me.GroupBox1.Controls.Add(Me.cbExport)
        Me.GroupBox1.Controls.Add(Me.btReportDesign)
        Me.GroupBox1.Controls.Add(Me.btExport)
        Me.GroupBox1.Controls.Add(Me.btReportManage)
        Me.GroupBox1.Controls.Add(Me.lbExport)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(681, 72)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'btView
        '
        Me.btView.Location = New System.Drawing.Point(168, 43)
        Me.btView.Name = "btView"
        Me.btView.Size = New System.Drawing.Size(75, 23)
        Me.btView.TabIndex = 16
        Me.btView.Text = "View"
        Me.btView.UseVisualStyleBackColor = True
        '
        'btDelete
        '
        Me.btDelete.Location = New System.Drawing.Point(249, 43)
        Me.btDelete.Name = "btDelete"
        Me.btDelete.Size = New System.Drawing.Size(75, 23)
        Me.btDelete.TabIndex = 15
        Me.btDelete.Text = "Delete"
        Me.btDelete.UseVisualStyleBackColor = True
        '
        'btAdd
        '
        Me.btAdd.Location = New System.Drawing.Point(87, 43)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(75, 23)
        Me.btAdd.TabIndex = 13
        Me.btAdd.Text = "Add"
        Me.btAdd.UseVisualStyleBackColor = True
        '
        'btReportPrint
        '
        Me.btReportPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportPrint.Location = New System.Drawing.Point(517, 13)
        Me.btReportPrint.Name = "btReportPrint"
        Me.btReportPrint.Size = New System.Drawing.Size(69, 22)
        Me.btReportPrint.TabIndex = 4
        Me.btReportPrint.Text = "Print Report"
        '
        'cbExport
        '
        Me.cbExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbExport.Location = New System.Drawing.Point(456, 42)
        Me.cbExport.Name = "cbExport"
        Me.cbExport.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbExport.Size = New System.Drawing.Size(144, 20)
        Me.cbExport.TabIndex = 4
        '
        'btReportDesign
        '
        Me.btReportDesign.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportDesign.Location = New System.Drawing.Point(401, 13)
        Me.btReportDesign.Name = "btReportDesign"
        Me.btReportDesign.Size = New System.Drawing.Size(112, 22)
        Me.btReportDesign.TabIndex = 3
        Me.btReportDesign.Text = "Design Report"
        '
        'btExport
        '
        Me.btExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btExport.Location = New System.Drawing.Point(606, 41)
        Me.btExport.Name = "btExport"
        Me.btExport.Size = New System.Drawing.Size(69, 22)
        Me.btExport.TabIndex = 5
        Me.btExport.Text = "Export"
        '
        'btReportManage
        '
        Me.btReportManage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportManage.Location = New System.Drawing.Point(590, 13)
        Me.btReportManage.Name = "btReportManage"
        Me.btReportManage.Size = New System.Drawing.Size(85, 22)
        Me.btReportManage.TabIndex = 5
        Me.btReportManage.Text = "Manage Report"
        '
        'lbExport
        '
        Me.lbExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbExport.AutoSize = True
        Me.lbExport.Location = New System.Drawing.Point(399, 47)
        Me.lbExport.Name = "lbExport"
        Me.lbExport.Size = New System.Drawing.Size(49, 13)
        Me.lbExport.TabIndex = 3
        Me.lbExport.Text = "Export to"
        '
        'gcList
        '
        Me.gcList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gcList.Location = New System.Drawing.Point(6, 80)
        Me.gcList.MainView = Me.gvList
        Me.gcList.Name = "gcList"
        Me.gcList.Size = New System.Drawing.Size(681, 366)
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
        'btSetActive
        '
        Me.btSetActive.Location = New System.Drawing.Point(6, 42)
        Me.btSetActive.Name = "btSetActive"
        Me.btSetActive.Size = New System.Drawing.Size(75, 23)
        Me.btSetActive.TabIndex = 17
        Me.btSetActive.Text = "Set Active"
        Me.btSetActive.UseVisualStyleBackColor = True
        '
        'frmEOrder_TableQRList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(694, 450)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gcList)
        Me.Name = "frmEOrder_TableQRList"
        Me.Text = "frmMemberTransactionHistory"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.cbExport.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents cbExport As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents btExport As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lbExport As Label
    Friend WithEvents btReportPrint As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btReportDesign As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btReportManage As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents gcList As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvList As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents btDelete As Button
    Friend WithEvents btAdd As Button
    Friend WithEvents btView As Button
    Friend WithEvents btSetActive As Button
End Class
