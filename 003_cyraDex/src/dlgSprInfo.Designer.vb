<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSprInfo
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
        Me.lbName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lbDisp = New System.Windows.Forms.Label()
        Me.txtDisp = New System.Windows.Forms.TextBox()
        Me.lbRegNo = New System.Windows.Forms.Label()
        Me.txtRegNo = New System.Windows.Forms.TextBox()
        Me.lbGSTNo = New System.Windows.Forms.Label()
        Me.txtGSTNo = New System.Windows.Forms.TextBox()
        Me.lbDebtorCode = New System.Windows.Forms.Label()
        Me.txtDebtorCode = New System.Windows.Forms.TextBox()
        Me.lbTel = New System.Windows.Forms.Label()
        Me.txtTel = New System.Windows.Forms.TextBox()
        Me.lbFax = New System.Windows.Forms.Label()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.lbEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lbAddr1 = New System.Windows.Forms.Label()
        Me.txtAddr1 = New System.Windows.Forms.TextBox()
        Me.txtAddr2 = New System.Windows.Forms.TextBox()
        Me.txtAddr3 = New System.Windows.Forms.TextBox()
        Me.txtAddr4 = New System.Windows.Forms.TextBox()
        Me.txtAddr5 = New System.Windows.Forms.TextBox()
        Me.ckActive = New System.Windows.Forms.CheckBox()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(214, 385)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 90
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
        'lbName
        '
        Me.lbName.AutoSize = True
        Me.lbName.Location = New System.Drawing.Point(12, 15)
        Me.lbName.Name = "lbName"
        Me.lbName.Size = New System.Drawing.Size(90, 13)
        Me.lbName.TabIndex = 2
        Me.lbName.Text = "Name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(108, 12)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(240, 20)
        Me.txtName.TabIndex = 3
        '
        'lbDisp
        '
        Me.lbDisp.AutoSize = True
        Me.lbDisp.Location = New System.Drawing.Point(12, 41)
        Me.lbDisp.Name = "lbDisp"
        Me.lbDisp.Size = New System.Drawing.Size(90, 13)
        Me.lbDisp.TabIndex = 4
        Me.lbDisp.Text = "Display Name"
        '
        'txtDisp
        '
        Me.txtDisp.Location = New System.Drawing.Point(108, 38)
        Me.txtDisp.Name = "txtDisp"
        Me.txtDisp.Size = New System.Drawing.Size(240, 20)
        Me.txtDisp.TabIndex = 5
        '
        'lbRegNo
        '
        Me.lbRegNo.AutoSize = True
        Me.lbRegNo.Location = New System.Drawing.Point(12, 67)
        Me.lbRegNo.Name = "lbRegNo"
        Me.lbRegNo.Size = New System.Drawing.Size(90, 13)
        Me.lbRegNo.TabIndex = 6
        Me.lbRegNo.Text = "Reg. No"
        '
        'txtRegNo
        '
        Me.txtRegNo.Location = New System.Drawing.Point(108, 64)
        Me.txtRegNo.Name = "txtRegNo"
        Me.txtRegNo.Size = New System.Drawing.Size(240, 20)
        Me.txtRegNo.TabIndex = 7
        '
        'lbGSTNo
        '
        Me.lbGSTNo.AutoSize = True
        Me.lbGSTNo.Location = New System.Drawing.Point(12, 93)
        Me.lbGSTNo.Name = "lbGSTNo"
        Me.lbGSTNo.Size = New System.Drawing.Size(90, 13)
        Me.lbGSTNo.TabIndex = 8
        Me.lbGSTNo.Text = "GST No"
        '
        'txtGSTNo
        '
        Me.txtGSTNo.Location = New System.Drawing.Point(108, 90)
        Me.txtGSTNo.Name = "txtGSTNo"
        Me.txtGSTNo.Size = New System.Drawing.Size(240, 20)
        Me.txtGSTNo.TabIndex = 9
        '
        'lbDebtorCode
        '
        Me.lbDebtorCode.AutoSize = True
        Me.lbDebtorCode.Location = New System.Drawing.Point(12, 119)
        Me.lbDebtorCode.Name = "lbDebtorCode"
        Me.lbDebtorCode.Size = New System.Drawing.Size(90, 13)
        Me.lbDebtorCode.TabIndex = 10
        Me.lbDebtorCode.Text = "Debtor Code"
        '
        'txtDebtorCode
        '
        Me.txtDebtorCode.Location = New System.Drawing.Point(108, 116)
        Me.txtDebtorCode.Name = "txtDebtorCode"
        Me.txtDebtorCode.Size = New System.Drawing.Size(240, 20)
        Me.txtDebtorCode.TabIndex = 11
        '
        'lbTel
        '
        Me.lbTel.AutoSize = True
        Me.lbTel.Location = New System.Drawing.Point(12, 145)
        Me.lbTel.Name = "lbTel"
        Me.lbTel.Size = New System.Drawing.Size(90, 13)
        Me.lbTel.TabIndex = 12
        Me.lbTel.Text = "Tel"
        '
        'txtTel
        '
        Me.txtTel.Location = New System.Drawing.Point(108, 142)
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(240, 20)
        Me.txtTel.TabIndex = 13
        '
        'lbFax
        '
        Me.lbFax.AutoSize = True
        Me.lbFax.Location = New System.Drawing.Point(12, 171)
        Me.lbFax.Name = "lbFax"
        Me.lbFax.Size = New System.Drawing.Size(90, 13)
        Me.lbFax.TabIndex = 14
        Me.lbFax.Text = "Fax"
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(108, 168)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(240, 20)
        Me.txtFax.TabIndex = 15
        '
        'lbEmail
        '
        Me.lbEmail.AutoSize = True
        Me.lbEmail.Location = New System.Drawing.Point(12, 197)
        Me.lbEmail.Name = "lbEmail"
        Me.lbEmail.Size = New System.Drawing.Size(90, 13)
        Me.lbEmail.TabIndex = 16
        Me.lbEmail.Text = "Email"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(108, 194)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(240, 20)
        Me.txtEmail.TabIndex = 17
        '
        'lbAddr1
        '
        Me.lbAddr1.AutoSize = True
        Me.lbAddr1.Location = New System.Drawing.Point(12, 223)
        Me.lbAddr1.Name = "lbAddr1"
        Me.lbAddr1.Size = New System.Drawing.Size(90, 13)
        Me.lbAddr1.TabIndex = 18
        Me.lbAddr1.Text = "Address"
        '
        'txtAddr1
        '
        Me.txtAddr1.Location = New System.Drawing.Point(108, 220)
        Me.txtAddr1.Name = "txtAddr1"
        Me.txtAddr1.Size = New System.Drawing.Size(240, 20)
        Me.txtAddr1.TabIndex = 19
        '
        'txtAddr2
        '
        Me.txtAddr2.Location = New System.Drawing.Point(108, 246)
        Me.txtAddr2.Name = "txtAddr2"
        Me.txtAddr2.Size = New System.Drawing.Size(240, 20)
        Me.txtAddr2.TabIndex = 20
        '
        'txtAddr3
        '
        Me.txtAddr3.Location = New System.Drawing.Point(108, 272)
        Me.txtAddr3.Name = "txtAddr3"
        Me.txtAddr3.Size = New System.Drawing.Size(240, 20)
        Me.txtAddr3.TabIndex = 21
        '
        'txtAddr4
        '
        Me.txtAddr4.Location = New System.Drawing.Point(108, 298)
        Me.txtAddr4.Name = "txtAddr4"
        Me.txtAddr4.Size = New System.Drawing.Size(240, 20)
        Me.txtAddr4.TabIndex = 22
        '
        'txtAddr5
        '
        Me.txtAddr5.Location = New System.Drawing.Point(108, 324)
        Me.txtAddr5.Name = "txtAddr5"
        Me.txtAddr5.Size = New System.Drawing.Size(240, 20)
        Me.txtAddr5.TabIndex = 23
        '
        'ckActive
        '
        Me.ckActive.Location = New System.Drawing.Point(108, 350)
        Me.ckActive.Name = "ckActive"
        Me.ckActive.Size = New System.Drawing.Size(240, 20)
        Me.ckActive.TabIndex = 24
        Me.ckActive.Text = "Active"
        Me.ckActive.UseVisualStyleBackColor = True
        '
        'dlgSprInfo
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(372, 426)
        Me.Controls.Add(Me.ckActive)
        Me.Controls.Add(Me.txtAddr5)
        Me.Controls.Add(Me.txtAddr4)
        Me.Controls.Add(Me.txtAddr3)
        Me.Controls.Add(Me.txtAddr2)
        Me.Controls.Add(Me.txtAddr1)
        Me.Controls.Add(Me.lbAddr1)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.lbEmail)
        Me.Controls.Add(Me.txtFax)
        Me.Controls.Add(Me.lbFax)
        Me.Controls.Add(Me.txtTel)
        Me.Controls.Add(Me.lbTel)
        Me.Controls.Add(Me.txtDebtorCode)
        Me.Controls.Add(Me.lbDebtorCode)
        Me.Controls.Add(Me.txtGSTNo)
        Me.Controls.Add(Me.lbGSTNo)
        Me.Controls.Add(Me.txtRegNo)
        Me.Controls.Add(Me.lbRegNo)
        Me.Controls.Add(Me.txtDisp)
        Me.Controls.Add(Me.lbDisp)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lbName)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSprInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Supplier Info"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lbName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lbDisp As System.Windows.Forms.Label
    Friend WithEvents txtDisp As System.Windows.Forms.TextBox
    Friend WithEvents lbRegNo As System.Windows.Forms.Label
    Friend WithEvents txtRegNo As System.Windows.Forms.TextBox
    Friend WithEvents lbGSTNo As System.Windows.Forms.Label
    Friend WithEvents txtGSTNo As System.Windows.Forms.TextBox
    Friend WithEvents lbDebtorCode As System.Windows.Forms.Label
    Friend WithEvents txtDebtorCode As System.Windows.Forms.TextBox
    Friend WithEvents lbTel As System.Windows.Forms.Label
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents lbFax As System.Windows.Forms.Label
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents lbEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lbAddr1 As System.Windows.Forms.Label
    Friend WithEvents txtAddr1 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddr2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddr3 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddr4 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddr5 As System.Windows.Forms.TextBox
    Friend WithEvents ckActive As System.Windows.Forms.CheckBox

End Class
