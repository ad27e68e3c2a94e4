<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustPoint_TransHistorySum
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
        Me.lbFrom = New System.Windows.Forms.Label()
        Me.dpFrom = New System.Windows.Forms.DateTimePicker()
        Me.lbTo = New System.Windows.Forms.Label()
        Me.dpTo = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMemberID = New System.Windows.Forms.TextBox()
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
        Me.gpDate.Controls.Add(Me.lbFrom)
        Me.gpDate.Controls.Add(Me.dpFrom)
        Me.gpDate.Controls.Add(Me.lbTo)
        Me.gpDate.Controls.Add(Me.dpTo)
        Me.gpDate.Controls.Add(Me.Label4)
        Me.gpDate.Controls.Add(Me.txtMemberID)
        Me.gpDate.Controls.Add(Me.btSch)
        Me.gpDate.Controls.Add(Me.btReportManage)
        Me.gpDate.Controls.Add(Me.btReportPrint)
        Me.gpDate.Controls.Add(Me.btReportDesign)
        Me.gpDate.Location = New System.Drawing.Point(6, 0)
        Me.gpDate.Name = "gpDate"
        Me.gpDate.Size = New System.Drawing.Size(1171, 40)
        Me.gpDate.TabIndex = 13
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
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        '
        'lbFrom
        '
        Me.lbFrom.AutoSize = True
        Me.lbFrom.Location = New System.Drawing.Point(6, 18)
        Me.lbFrom.Name = "lbFrom"
        Me.lbFrom.Size = New System.Drawing.Size(28, 13)
        Me.lbFrom.TabIndex = 0
        Me.lbFrom.Text = "From"
        '
        'dpFrom
        '
        Me.dpFrom.CustomFormat = "dd/MM/yyyy"
        Me.dpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpFrom.Location = New System.Drawing.Point(40, 15)
        Me.dpFrom.Name = "dpFrom"
        Me.dpFrom.Size = New System.Drawing.Size(90, 20)
        Me.dpFrom.TabIndex = 1
        '
        'lbTo
        '
        Me.lbTo.AutoSize = True
        Me.lbTo.Location = New System.Drawing.Point(136, 18)
        Me.lbTo.Name = "lbTo"
        Me.lbTo.Size = New System.Drawing.Size(16, 13)
        Me.lbTo.TabIndex = 2
        Me.lbTo.Text = "To"
        '
        'dpTo
        '
        Me.dpTo.CustomFormat = "dd/MM/yyyy"
        Me.dpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpTo.Location = New System.Drawing.Point(158, 15)
        Me.dpTo.Name = "dpTo"
        Me.dpTo.Size = New System.Drawing.Size(90, 20)
        Me.dpTo.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(254, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Card Num / Receipt"
        '
        'txtMemberID
        '
        Me.txtMemberID.Location = New System.Drawing.Point(372, 15)
        Me.txtMemberID.Name = "txtMemberID"
        Me.txtMemberID.Size = New System.Drawing.Size(150, 20)
        Me.txtMemberID.TabIndex = 5
        '
        'btSch
        '
        Me.btSch.Location = New System.Drawing.Point(528, 12)
        Me.btSch.Name = "btSch"
        Me.btSch.Size = New System.Drawing.Size(75, 23)
        Me.btSch.TabIndex = 6
        Me.btSch.Text = "Search"
        Me.btSch.UseVisualStyleBackColor = True
        '
        'btReportManage
        '
        Me.btReportManage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportManage.Location = New System.Drawing.Point(1075, 13)
        Me.btReportManage.Name = "btReportManage"
        Me.btReportManage.Size = New System.Drawing.Size(90, 22)
        Me.btReportManage.TabIndex = 7
        Me.btReportManage.Text = "Manage Report"
        '
        'btReportPrint
        '
        Me.btReportPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportPrint.Location = New System.Drawing.Point(989, 13)
        Me.btReportPrint.Name = "btReportPrint"
        Me.btReportPrint.Size = New System.Drawing.Size(80, 22)
        Me.btReportPrint.TabIndex = 8
        Me.btReportPrint.Text = "Print Report"
        '
        'btReportDesign
        '
        Me.btReportDesign.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportDesign.Location = New System.Drawing.Point(893, 13)
        Me.btReportDesign.Name = "btReportDesign"
        Me.btReportDesign.Size = New System.Drawing.Size(90, 22)
        Me.btReportDesign.TabIndex = 9
        Me.btReportDesign.Text = "Design Report"
        '
        'btExport
        '
        Me.btExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btExport.Location = New System.Drawing.Point(1096, 13)
        Me.btExport.Name = "btExport"
        Me.btExport.Size = New System.Drawing.Size(69, 22)
        Me.btExport.TabIndex = 10
        Me.btExport.Text = "Export"
        '
        'cbExport
        '
        Me.cbExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbExport.Location = New System.Drawing.Point(990, 15)
        Me.cbExport.Name = "cbExport"
        Me.cbExport.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbExport.Size = New System.Drawing.Size(100, 20)
        Me.cbExport.TabIndex = 11
        '
        'lbExport
        '
        Me.lbExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbExport.AutoSize = True
        Me.lbExport.Location = New System.Drawing.Point(926, 18)
        Me.lbExport.Name = "lbExport"
        Me.lbExport.Size = New System.Drawing.Size(58, 13)
        Me.lbExport.TabIndex = 12
        Me.lbExport.Text = "Export to"
        '
        'gcList
        '
        Me.gcList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gcList.Location = New System.Drawing.Point(6, 88)
        Me.gcList.MainView = Me.gvList
        Me.gcList.Name = "gcList"
        Me.gcList.Size = New System.Drawing.Size(1171, 506)
        Me.gcList.TabIndex = 15
        Me.gcList.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvList})
        '
        'gvList
        '
        Me.gvList.GridControl = Me.gcList
        Me.gvList.Name = "gvList"
        Me.gvList.OptionsBehavior.Editable = False
        Me.gvList.OptionsView.ShowFooter = True
        '
        'frmCustPoint_TransHistorySum
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1183, 600)
        Me.Controls.Add(Me.gpDate)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gcList)
        Me.Name = "frmCustPoint_TransHistorySum"
        Me.Text = "frmCustPoint_TransHistorySum"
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
    Friend WithEvents lbFrom As System.Windows.Forms.Label
    Friend WithEvents dpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbTo As System.Windows.Forms.Label
    Friend WithEvents dpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMemberID As System.Windows.Forms.TextBox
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
