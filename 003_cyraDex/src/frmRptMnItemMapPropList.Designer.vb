<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptMnItemMapPropList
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
        Me.gpDate = New System.Windows.Forms.GroupBox()
        Me.lbKtn = New System.Windows.Forms.Label()
        Me.cbKtn = New System.Windows.Forms.ComboBox()
        Me.lbSch = New System.Windows.Forms.Label()
        Me.txtSch = New System.Windows.Forms.TextBox()
        Me.ckAllItem = New System.Windows.Forms.CheckBox()
        Me.btSch = New System.Windows.Forms.Button()
        Me.btReportManage = New DevExpress.XtraEditors.SimpleButton()
        Me.btReportPrint = New DevExpress.XtraEditors.SimpleButton()
        Me.btReportDesign = New DevExpress.XtraEditors.SimpleButton()
        Me.btExport = New DevExpress.XtraEditors.SimpleButton()
        Me.cbExport = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lbExport = New System.Windows.Forms.Label()
        Me.gcList = New DevExpress.XtraGrid.GridControl()
        Me.gvList = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gpDate.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cbExport.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gpDate
        '
        Me.gpDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpDate.Controls.Add(Me.lbKtn)
        Me.gpDate.Controls.Add(Me.cbKtn)
        Me.gpDate.Controls.Add(Me.lbSch)
        Me.gpDate.Controls.Add(Me.txtSch)
        Me.gpDate.Controls.Add(Me.ckAllItem)
        Me.gpDate.Controls.Add(Me.btSch)
        Me.gpDate.Controls.Add(Me.btReportManage)
        Me.gpDate.Controls.Add(Me.btReportPrint)
        Me.gpDate.Controls.Add(Me.btReportDesign)
        Me.gpDate.Location = New System.Drawing.Point(6, 0)
        Me.gpDate.Name = "gpDate"
        Me.gpDate.Size = New System.Drawing.Size(1171, 40)
        Me.gpDate.TabIndex = 12
        Me.gpDate.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btExport)
        Me.GroupBox1.Controls.Add(Me.cbExport)
        Me.GroupBox1.Controls.Add(Me.lbExport)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 42)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1171, 40)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        '
        'lbKtn
        '
        Me.lbKtn.AutoSize = True
        Me.lbKtn.Location = New System.Drawing.Point(6, 18)
        Me.lbKtn.Name = "lbKtn"
        Me.lbKtn.Size = New System.Drawing.Size(64, 13)
        Me.lbKtn.TabIndex = 0
        Me.lbKtn.Text = "Department"
        '
        'cbKtn
        '
        Me.cbKtn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbKtn.FormattingEnabled = True
        Me.cbKtn.Location = New System.Drawing.Point(76, 14)
        Me.cbKtn.Name = "cbKtn"
        Me.cbKtn.Size = New System.Drawing.Size(140, 21)
        Me.cbKtn.TabIndex = 1
        '
        'lbSch
        '
        Me.lbSch.AutoSize = True
        Me.lbSch.Location = New System.Drawing.Point(222, 18)
        Me.lbSch.Name = "lbSch"
        Me.lbSch.Size = New System.Drawing.Size(40, 13)
        Me.lbSch.TabIndex = 2
        Me.lbSch.Text = "Search"
        '
        'txtSch
        '
        Me.txtSch.Location = New System.Drawing.Point(268, 15)
        Me.txtSch.Name = "txtSch"
        Me.txtSch.Size = New System.Drawing.Size(130, 20)
        Me.txtSch.TabIndex = 3
        '
        'ckAllItem
        '
        Me.ckAllItem.AutoSize = True
        Me.ckAllItem.Location = New System.Drawing.Point(404, 16)
        Me.ckAllItem.Name = "ckAllItem"
        Me.ckAllItem.Size = New System.Drawing.Size(58, 17)
        Me.ckAllItem.TabIndex = 4
        Me.ckAllItem.Text = "All Items"
        Me.ckAllItem.UseVisualStyleBackColor = True
        '
        'btSch
        '
        Me.btSch.Location = New System.Drawing.Point(468, 12)
        Me.btSch.Name = "btSch"
        Me.btSch.Size = New System.Drawing.Size(75, 23)
        Me.btSch.TabIndex = 5
        Me.btSch.Text = "Search"
        Me.btSch.UseVisualStyleBackColor = True
        '
        'btReportManage
        '
        Me.btReportManage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportManage.Location = New System.Drawing.Point(1075, 13)
        Me.btReportManage.Name = "btReportManage"
        Me.btReportManage.Size = New System.Drawing.Size(90, 22)
        Me.btReportManage.TabIndex = 6
        Me.btReportManage.Text = "Manage Report"
        '
        'btReportPrint
        '
        Me.btReportPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportPrint.Location = New System.Drawing.Point(989, 13)
        Me.btReportPrint.Name = "btReportPrint"
        Me.btReportPrint.Size = New System.Drawing.Size(80, 22)
        Me.btReportPrint.TabIndex = 7
        Me.btReportPrint.Text = "Print Report"
        '
        'btReportDesign
        '
        Me.btReportDesign.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportDesign.Location = New System.Drawing.Point(893, 13)
        Me.btReportDesign.Name = "btReportDesign"
        Me.btReportDesign.Size = New System.Drawing.Size(90, 22)
        Me.btReportDesign.TabIndex = 8
        Me.btReportDesign.Text = "Design Report"
        '
        'btExport
        '
        Me.btExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btExport.Location = New System.Drawing.Point(1096, 13)
        Me.btExport.Name = "btExport"
        Me.btExport.Size = New System.Drawing.Size(69, 22)
        Me.btExport.TabIndex = 9
        Me.btExport.Text = "Export"
        '
        'cbExport
        '
        Me.cbExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbExport.Location = New System.Drawing.Point(990, 15)
        Me.cbExport.Name = "cbExport"
        Me.cbExport.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbExport.Size = New System.Drawing.Size(100, 20)
        Me.cbExport.TabIndex = 10
        '
        'lbExport
        '
        Me.lbExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbExport.AutoSize = True
        Me.lbExport.Location = New System.Drawing.Point(926, 18)
        Me.lbExport.Name = "lbExport"
        Me.lbExport.Size = New System.Drawing.Size(58, 13)
        Me.lbExport.TabIndex = 11
        Me.lbExport.Text = "Export to"
        '
        'gcList
        '
        Me.gcList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gcList.Location = New System.Drawing.Point(6, 88)
        Me.gcList.MainView = Me.gvList
        Me.gcList.Name = "gcList"
        Me.gcList.Size = New System.Drawing.Size(1171, 506)
        Me.gcList.TabIndex = 14
        Me.gcList.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvList})
        '
        'gvList
        '
        Me.gvList.GridControl = Me.gcList
        Me.gvList.Name = "gvList"
        Me.gvList.OptionsBehavior.Editable = False
        Me.gvList.OptionsView.ShowFooter = True
        '
        'frmRptMnItemMapPropList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1183, 600)
        Me.Controls.Add(Me.gpDate)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gcList)
        Me.Name = "frmRptMnItemMapPropList"
        Me.Text = "frmRptMnItemMapPropList"
        Me.gpDate.ResumeLayout(False)
        Me.gpDate.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.cbExport.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents gpDate As System.Windows.Forms.GroupBox
    Friend WithEvents lbKtn As System.Windows.Forms.Label
    Friend WithEvents cbKtn As System.Windows.Forms.ComboBox
    Friend WithEvents lbSch As System.Windows.Forms.Label
    Friend WithEvents txtSch As System.Windows.Forms.TextBox
    Friend WithEvents ckAllItem As System.Windows.Forms.CheckBox
    Friend WithEvents btSch As System.Windows.Forms.Button
    Friend WithEvents btReportManage As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btReportPrint As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btReportDesign As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btExport As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cbExport As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lbExport As System.Windows.Forms.Label
    Friend WithEvents gcList As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvList As DevExpress.XtraGrid.Views.Grid.GridView
End Class
