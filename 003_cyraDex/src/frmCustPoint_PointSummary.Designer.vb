<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustPoint_PointSummary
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
        Me.txtSch = New System.Windows.Forms.TextBox()
        Me.btSch = New System.Windows.Forms.Button()
        Me.btReportPrint = New DevExpress.XtraEditors.SimpleButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cbExport = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btExport = New DevExpress.XtraEditors.SimpleButton()
        Me.lbExport = New System.Windows.Forms.Label()
        Me.gcList = New DevExpress.XtraGrid.GridControl()
        Me.gvList = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gpDate = New System.Windows.Forms.GroupBox()
        Me.cbCompany = New System.Windows.Forms.ComboBox()
        Me.cbStatus = New System.Windows.Forms.ComboBox()
        Me.lbCompany = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbView = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dpTo = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dpFrom = New System.Windows.Forms.DateTimePicker()
        Me.btReportDesign = New DevExpress.XtraEditors.SimpleButton()
        Me.btReportManage = New DevExpress.XtraEditors.SimpleButton()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cbExport.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSch
        '
        Me.txtSch.Location = New System.Drawing.Point(57, 14)
        Me.txtSch.Name = "txtSch"
        Me.txtSch.Size = New System.Drawing.Size(189, 20)
        Me.txtSch.TabIndex = 1
        '
        'btSch
        '
        Me.btSch.Location = New System.Drawing.Point(252, 14)
        Me.btSch.Name = "btSch"
        Me.btSch.Size = New System.Drawing.Size(75, 23)
        Me.btSch.TabIndex = 2
        Me.btSch.Text = "Search"
        Me.btSch.UseVisualStyleBackColor = True
        '
        'btReportPrint
        '
        Me.btReportPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportPrint.Location = New System.Drawing.Point(911, 13)
        Me.btReportPrint.Name = "btReportPrint"
        Me.btReportPrint.Size = New System.Drawing.Size(69, 22)
        Me.btReportPrint.TabIndex = 11
        Me.btReportPrint.Text = "Print Report"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtSch)
        Me.GroupBox1.Controls.Add(Me.cbExport)
        Me.GroupBox1.Controls.Add(Me.btSch)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.btExport)
        Me.GroupBox1.Controls.Add(Me.lbExport)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 35)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1076, 41)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'cbExport
        '
        Me.cbExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbExport.Location = New System.Drawing.Point(850, 14)
        Me.cbExport.Name = "cbExport"
        Me.cbExport.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbExport.Size = New System.Drawing.Size(144, 20)
        Me.cbExport.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Search"
        '
        'btExport
        '
        Me.btExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btExport.Location = New System.Drawing.Point(1000, 13)
        Me.btExport.Name = "btExport"
        Me.btExport.Size = New System.Drawing.Size(69, 22)
        Me.btExport.TabIndex = 5
        Me.btExport.Text = "Export"
        '
        'lbExport
        '
        Me.lbExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbExport.AutoSize = True
        Me.lbExport.Location = New System.Drawing.Point(793, 19)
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
        Me.gcList.Location = New System.Drawing.Point(6, 81)
        Me.gcList.MainView = Me.gvList
        Me.gcList.Name = "gcList"
        Me.gcList.Size = New System.Drawing.Size(1076, 495)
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
        Me.gpDate.Controls.Add(Me.cbCompany)
        Me.gpDate.Controls.Add(Me.cbStatus)
        Me.gpDate.Controls.Add(Me.lbCompany)
        Me.gpDate.Controls.Add(Me.Label1)
        Me.gpDate.Controls.Add(Me.cbView)
        Me.gpDate.Controls.Add(Me.Label5)
        Me.gpDate.Controls.Add(Me.dpTo)
        Me.gpDate.Controls.Add(Me.Label2)
        Me.gpDate.Controls.Add(Me.Label3)
        Me.gpDate.Controls.Add(Me.dpFrom)
        Me.gpDate.Controls.Add(Me.btReportPrint)
        Me.gpDate.Controls.Add(Me.btReportDesign)
        Me.gpDate.Controls.Add(Me.btReportManage)
        Me.gpDate.Location = New System.Drawing.Point(7, 0)
        Me.gpDate.Name = "gpDate"
        Me.gpDate.Size = New System.Drawing.Size(1075, 40)
        Me.gpDate.TabIndex = 0
        Me.gpDate.TabStop = False
        '
        'cbCompany
        '
        Me.cbCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCompany.FormattingEnabled = True
        Me.cbCompany.Location = New System.Drawing.Point(598, 14)
        Me.cbCompany.Name = "cbCompany"
        Me.cbCompany.Size = New System.Drawing.Size(99, 21)
        Me.cbCompany.TabIndex = 9
        '
        'cbStatus
        '
        Me.cbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStatus.FormattingEnabled = True
        Me.cbStatus.Location = New System.Drawing.Point(436, 14)
        Me.cbStatus.Name = "cbStatus"
        Me.cbStatus.Size = New System.Drawing.Size(99, 21)
        Me.cbStatus.TabIndex = 7
        '
        'lbCompany
        '
        Me.lbCompany.AutoSize = True
        Me.lbCompany.Location = New System.Drawing.Point(541, 18)
        Me.lbCompany.Name = "lbCompany"
        Me.lbCompany.Size = New System.Drawing.Size(51, 13)
        Me.lbCompany.TabIndex = 8
        Me.lbCompany.Text = "Company"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(393, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Status"
        '
        'cbView
        '
        Me.cbView.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbView.FormattingEnabled = True
        Me.cbView.Location = New System.Drawing.Point(288, 14)
        Me.cbView.Name = "cbView"
        Me.cbView.Size = New System.Drawing.Size(99, 21)
        Me.cbView.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(252, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(30, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "View"
        '
        'dpTo
        '
        Me.dpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpTo.Location = New System.Drawing.Point(163, 13)
        Me.dpTo.Name = "dpTo"
        Me.dpTo.Size = New System.Drawing.Size(82, 20)
        Me.dpTo.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "From"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(137, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "To"
        '
        'dpFrom
        '
        Me.dpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpFrom.Location = New System.Drawing.Point(45, 13)
        Me.dpFrom.Name = "dpFrom"
        Me.dpFrom.Size = New System.Drawing.Size(81, 20)
        Me.dpFrom.TabIndex = 1
        '
        'btReportDesign
        '
        Me.btReportDesign.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportDesign.Location = New System.Drawing.Point(795, 13)
        Me.btReportDesign.Name = "btReportDesign"
        Me.btReportDesign.Size = New System.Drawing.Size(112, 22)
        Me.btReportDesign.TabIndex = 10
        Me.btReportDesign.Text = "Design Report"
        '
        'btReportManage
        '
        Me.btReportManage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportManage.Location = New System.Drawing.Point(984, 13)
        Me.btReportManage.Name = "btReportManage"
        Me.btReportManage.Size = New System.Drawing.Size(85, 22)
        Me.btReportManage.TabIndex = 12
        Me.btReportManage.Text = "Manage Report"
        '
        'frmCustPoint_PointSummary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1083, 576)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gcList)
        Me.Controls.Add(Me.gpDate)
        Me.Name = "frmCustPoint_PointSummary"
        Me.Text = "frmMemberBalance"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.cbExport.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpDate.ResumeLayout(False)
        Me.gpDate.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txtSch As TextBox
    Friend WithEvents btSch As Button
    Friend WithEvents btReportPrint As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents cbExport As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents btExport As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lbExport As Label
    Friend WithEvents gcList As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvList As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Label4 As Label
    Friend WithEvents gpDate As GroupBox
    Friend WithEvents btReportDesign As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btReportManage As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents dpTo As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents dpFrom As DateTimePicker
    Friend WithEvents cbView As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents cbStatus As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cbCompany As ComboBox
    Friend WithEvents lbCompany As Label
End Class
