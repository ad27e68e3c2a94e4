<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgPymTypeInfo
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
        Me.ckExpenses = New System.Windows.Forms.CheckBox()
        Me.ckSvcFee = New System.Windows.Forms.CheckBox()
        Me.ckGovTax = New System.Windows.Forms.CheckBox()
        Me.ckMultiPym = New System.Windows.Forms.CheckBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ckOpenDrawer = New System.Windows.Forms.CheckBox()
        Me.ckActive = New System.Windows.Forms.CheckBox()
        Me.ckSignBill = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtOthers = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCardPrefixNo = New System.Windows.Forms.TextBox()
        Me.ckShowCardName = New System.Windows.Forms.CheckBox()
        Me.ckEinvSubmission = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(277, 438)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 14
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
        'ckExpenses
        '
        Me.ckExpenses.AutoSize = True
        Me.ckExpenses.Location = New System.Drawing.Point(122, 269)
        Me.ckExpenses.Name = "ckExpenses"
        Me.ckExpenses.Size = New System.Drawing.Size(72, 17)
        Me.ckExpenses.TabIndex = 10
        Me.ckExpenses.Text = "Expenses"
        Me.ckExpenses.UseVisualStyleBackColor = True
        '
        'ckSvcFee
        '
        Me.ckSvcFee.AutoSize = True
        Me.ckSvcFee.Checked = True
        Me.ckSvcFee.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckSvcFee.Location = New System.Drawing.Point(255, 200)
        Me.ckSvcFee.Name = "ckSvcFee"
        Me.ckSvcFee.Size = New System.Drawing.Size(99, 17)
        Me.ckSvcFee.TabIndex = 7
        Me.ckSvcFee.Text = "Service Charge"
        Me.ckSvcFee.UseVisualStyleBackColor = True
        '
        'ckGovTax
        '
        Me.ckGovTax.AutoSize = True
        Me.ckGovTax.Checked = True
        Me.ckGovTax.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckGovTax.Location = New System.Drawing.Point(255, 223)
        Me.ckGovTax.Name = "ckGovTax"
        Me.ckGovTax.Size = New System.Drawing.Size(67, 17)
        Me.ckGovTax.TabIndex = 9
        Me.ckGovTax.Text = "Gov Tax"
        Me.ckGovTax.UseVisualStyleBackColor = True
        '
        'ckMultiPym
        '
        Me.ckMultiPym.AutoSize = True
        Me.ckMultiPym.Location = New System.Drawing.Point(122, 246)
        Me.ckMultiPym.Name = "ckMultiPym"
        Me.ckMultiPym.Size = New System.Drawing.Size(120, 17)
        Me.ckMultiPym.TabIndex = 11
        Me.ckMultiPym.Text = "Allow Multi-Payment"
        Me.ckMultiPym.UseVisualStyleBackColor = True
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(122, 31)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(232, 20)
        Me.txtName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(38, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name"
        '
        'ckOpenDrawer
        '
        Me.ckOpenDrawer.AutoSize = True
        Me.ckOpenDrawer.Location = New System.Drawing.Point(122, 223)
        Me.ckOpenDrawer.Name = "ckOpenDrawer"
        Me.ckOpenDrawer.Size = New System.Drawing.Size(89, 17)
        Me.ckOpenDrawer.TabIndex = 8
        Me.ckOpenDrawer.Text = "Open Drawer"
        Me.ckOpenDrawer.UseVisualStyleBackColor = True
        '
        'ckActive
        '
        Me.ckActive.AutoSize = True
        Me.ckActive.Location = New System.Drawing.Point(122, 200)
        Me.ckActive.Name = "ckActive"
        Me.ckActive.Size = New System.Drawing.Size(56, 17)
        Me.ckActive.TabIndex = 6
        Me.ckActive.Text = "Active"
        Me.ckActive.UseVisualStyleBackColor = True
        '
        'ckSignBill
        '
        Me.ckSignBill.AutoSize = True
        Me.ckSignBill.Location = New System.Drawing.Point(122, 292)
        Me.ckSignBill.Name = "ckSignBill"
        Me.ckSignBill.Size = New System.Drawing.Size(63, 17)
        Me.ckSignBill.TabIndex = 12
        Me.ckSignBill.Text = "Sign Bill"
        Me.ckSignBill.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(38, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Receipt Footer"
        '
        'txtOthers
        '
        Me.txtOthers.AcceptsReturn = True
        Me.txtOthers.Location = New System.Drawing.Point(122, 57)
        Me.txtOthers.MaxLength = 200
        Me.txtOthers.Multiline = True
        Me.txtOthers.Name = "txtOthers"
        Me.txtOthers.Size = New System.Drawing.Size(232, 106)
        Me.txtOthers.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(38, 172)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Card Prefix No."
        '
        'txtCardPrefixNo
        '
        Me.txtCardPrefixNo.Location = New System.Drawing.Point(122, 169)
        Me.txtCardPrefixNo.Name = "txtCardPrefixNo"
        Me.txtCardPrefixNo.Size = New System.Drawing.Size(232, 20)
        Me.txtCardPrefixNo.TabIndex = 5
        '
        'ckShowCardName
        '
        Me.ckShowCardName.AutoSize = True
        Me.ckShowCardName.Location = New System.Drawing.Point(122, 315)
        Me.ckShowCardName.Name = "ckShowCardName"
        Me.ckShowCardName.Size = New System.Drawing.Size(116, 17)
        Me.ckShowCardName.TabIndex = 13
        Me.ckShowCardName.Text = "Display Card Name"
        Me.ckShowCardName.UseVisualStyleBackColor = True
        '
        'ckEinvSubmission
        '
        Me.ckEinvSubmission.AutoSize = True
        Me.ckEinvSubmission.Location = New System.Drawing.Point(122, 338)
        Me.ckEinvSubmission.Name = "ckEinvSubmission"
        Me.ckEinvSubmission.Size = New System.Drawing.Size(126, 17)
        Me.ckEinvSubmission.TabIndex = 15
        Me.ckEinvSubmission.Text = "e-Invoice Submission"
        Me.ckEinvSubmission.UseVisualStyleBackColor = True
        '
        'dlgPymTypeInfo
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 479)
        Me.Controls.Add(Me.ckEinvSubmission)
        Me.Controls.Add(Me.ckShowCardName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtCardPrefixNo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtOthers)
        Me.Controls.Add(Me.ckSignBill)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.ckActive)
        Me.Controls.Add(Me.ckOpenDrawer)
        Me.Controls.Add(Me.ckMultiPym)
        Me.Controls.Add(Me.ckGovTax)
        Me.Controls.Add(Me.ckSvcFee)
        Me.Controls.Add(Me.ckExpenses)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgPymTypeInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Payment Type"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ckExpenses As System.Windows.Forms.CheckBox
    Friend WithEvents ckSvcFee As System.Windows.Forms.CheckBox
    Friend WithEvents ckGovTax As System.Windows.Forms.CheckBox
    Friend WithEvents ckMultiPym As System.Windows.Forms.CheckBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ckOpenDrawer As System.Windows.Forms.CheckBox
    Friend WithEvents ckActive As System.Windows.Forms.CheckBox
    Friend WithEvents ckSignBill As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtOthers As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCardPrefixNo As System.Windows.Forms.TextBox
    Friend WithEvents ckShowCardName As System.Windows.Forms.CheckBox
    Friend WithEvents ckEinvSubmission As System.Windows.Forms.CheckBox
End Class
