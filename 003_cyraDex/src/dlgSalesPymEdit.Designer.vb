<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSalesPymEdit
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
        Me.txtRcpNo = New DevExpress.XtraEditors.TextEdit()
        Me.txtTotalAmt = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtCurPymType = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.txtPymRefNo = New DevExpress.XtraEditors.TextEdit()
        Me.cbNewPymType = New DevExpress.XtraEditors.LookUpEdit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.txtRcpNo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalAmt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCurPymType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPymRefNo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbNewPymType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(172, 169)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 10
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
        'txtRcpNo
        '
        Me.txtRcpNo.Enabled = False
        Me.txtRcpNo.Location = New System.Drawing.Point(146, 21)
        Me.txtRcpNo.Name = "txtRcpNo"
        Me.txtRcpNo.Size = New System.Drawing.Size(154, 20)
        Me.txtRcpNo.TabIndex = 1
        '
        'txtTotalAmt
        '
        Me.txtTotalAmt.Enabled = False
        Me.txtTotalAmt.Location = New System.Drawing.Point(146, 47)
        Me.txtTotalAmt.Name = "txtTotalAmt"
        Me.txtTotalAmt.Size = New System.Drawing.Size(154, 20)
        Me.txtTotalAmt.TabIndex = 3
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.Location = New System.Drawing.Point(31, 24)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(109, 13)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Receipt No"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LabelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl2.Location = New System.Drawing.Point(31, 102)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(109, 13)
        Me.LabelControl2.TabIndex = 6
        Me.LabelControl2.Text = "New Payment Type"
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LabelControl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl3.Location = New System.Drawing.Point(31, 50)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(109, 13)
        Me.LabelControl3.TabIndex = 2
        Me.LabelControl3.Text = "Total Amount"
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LabelControl4.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl4.Location = New System.Drawing.Point(31, 76)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(109, 13)
        Me.LabelControl4.TabIndex = 4
        Me.LabelControl4.Text = "Current Payment Type"
        '
        'txtCurPymType
        '
        Me.txtCurPymType.Enabled = False
        Me.txtCurPymType.Location = New System.Drawing.Point(146, 73)
        Me.txtCurPymType.Name = "txtCurPymType"
        Me.txtCurPymType.Size = New System.Drawing.Size(154, 20)
        Me.txtCurPymType.TabIndex = 5
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LabelControl5.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl5.Location = New System.Drawing.Point(31, 128)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(109, 13)
        Me.LabelControl5.TabIndex = 8
        Me.LabelControl5.Text = "Payment Ref No"
        '
        'txtPymRefNo
        '
        Me.txtPymRefNo.Location = New System.Drawing.Point(146, 125)
        Me.txtPymRefNo.Name = "txtPymRefNo"
        Me.txtPymRefNo.Size = New System.Drawing.Size(154, 20)
        Me.txtPymRefNo.TabIndex = 9
        '
        'cbNewPymType
        '
        Me.cbNewPymType.Location = New System.Drawing.Point(146, 99)
        Me.cbNewPymType.Name = "cbNewPymType"
        Me.cbNewPymType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbNewPymType.Properties.NullText = ""
        Me.cbNewPymType.Properties.PopupSizeable = False
        Me.cbNewPymType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.cbNewPymType.Size = New System.Drawing.Size(154, 20)
        Me.cbNewPymType.TabIndex = 7
        '
        'dlgSalesPymEdit
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(330, 210)
        Me.Controls.Add(Me.LabelControl5)
        Me.Controls.Add(Me.txtPymRefNo)
        Me.Controls.Add(Me.LabelControl4)
        Me.Controls.Add(Me.txtCurPymType)
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.txtTotalAmt)
        Me.Controls.Add(Me.txtRcpNo)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.cbNewPymType)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSalesPymEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Sales Payment Type"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.txtRcpNo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalAmt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCurPymType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPymRefNo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbNewPymType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtRcpNo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtTotalAmt As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtCurPymType As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPymRefNo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents cbNewPymType As DevExpress.XtraEditors.LookUpEdit
End Class
