<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgCstInfo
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
        Me.lbDispName = New System.Windows.Forms.Label()
        Me.txtDispName = New System.Windows.Forms.TextBox()
        Me.lbIC = New System.Windows.Forms.Label()
        Me.txtIC = New System.Windows.Forms.TextBox()
        Me.lbRegNo = New System.Windows.Forms.Label()
        Me.txtRegNo = New System.Windows.Forms.TextBox()
        Me.lbTel = New System.Windows.Forms.Label()
        Me.txtTel = New System.Windows.Forms.TextBox()
        Me.lbSMS = New System.Windows.Forms.Label()
        Me.txtSMS = New System.Windows.Forms.TextBox()
        Me.lbEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lbGender = New System.Windows.Forms.Label()
        Me.cbGender = New System.Windows.Forms.ComboBox()
        Me.lbBirthday = New System.Windows.Forms.Label()
        Me.dpBirthday = New System.Windows.Forms.DateTimePicker()
        Me.lbCardNum = New System.Windows.Forms.Label()
        Me.txtCardNum = New System.Windows.Forms.TextBox()
        Me.lbAddr1 = New System.Windows.Forms.Label()
        Me.txtAddr1 = New System.Windows.Forms.TextBox()
        Me.txtAddr2 = New System.Windows.Forms.TextBox()
        Me.txtAddr3 = New System.Windows.Forms.TextBox()
        Me.lbMemo = New System.Windows.Forms.Label()
        Me.txtMemo = New System.Windows.Forms.TextBox()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(214, 438)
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
        'lbDispName
        '
        Me.lbDispName.AutoSize = True
        Me.lbDispName.Location = New System.Drawing.Point(12, 41)
        Me.lbDispName.Name = "lbDispName"
        Me.lbDispName.Size = New System.Drawing.Size(90, 13)
        Me.lbDispName.TabIndex = 4
        Me.lbDispName.Text = "Display Name"
        '
        'txtDispName
        '
        Me.txtDispName.Location = New System.Drawing.Point(108, 38)
        Me.txtDispName.Name = "txtDispName"
        Me.txtDispName.Size = New System.Drawing.Size(240, 20)
        Me.txtDispName.TabIndex = 5
        '
        'lbIC
        '
        Me.lbIC.AutoSize = True
        Me.lbIC.Location = New System.Drawing.Point(12, 67)
        Me.lbIC.Name = "lbIC"
        Me.lbIC.Size = New System.Drawing.Size(90, 13)
        Me.lbIC.TabIndex = 6
        Me.lbIC.Text = "IC No"
        '
        'txtIC
        '
        Me.txtIC.Location = New System.Drawing.Point(108, 64)
        Me.txtIC.Name = "txtIC"
        Me.txtIC.Size = New System.Drawing.Size(240, 20)
        Me.txtIC.TabIndex = 7
        '
        'lbRegNo
        '
        Me.lbRegNo.AutoSize = True
        Me.lbRegNo.Location = New System.Drawing.Point(12, 93)
        Me.lbRegNo.Name = "lbRegNo"
        Me.lbRegNo.Size = New System.Drawing.Size(90, 13)
        Me.lbRegNo.TabIndex = 8
        Me.lbRegNo.Text = "Reg. No"
        '
        'txtRegNo
        '
        Me.txtRegNo.Location = New System.Drawing.Point(108, 90)
        Me.txtRegNo.Name = "txtRegNo"
        Me.txtRegNo.Size = New System.Drawing.Size(240, 20)
        Me.txtRegNo.TabIndex = 9
        '
        'lbTel
        '
        Me.lbTel.AutoSize = True
        Me.lbTel.Location = New System.Drawing.Point(12, 119)
        Me.lbTel.Name = "lbTel"
        Me.lbTel.Size = New System.Drawing.Size(90, 13)
        Me.lbTel.TabIndex = 10
        Me.lbTel.Text = "Tel"
        '
        'txtTel
        '
        Me.txtTel.Location = New System.Drawing.Point(108, 116)
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(240, 20)
        Me.txtTel.TabIndex = 11
        '
        'lbSMS
        '
        Me.lbSMS.AutoSize = True
        Me.lbSMS.Location = New System.Drawing.Point(12, 145)
        Me.lbSMS.Name = "lbSMS"
        Me.lbSMS.Size = New System.Drawing.Size(90, 13)
        Me.lbSMS.TabIndex = 12
        Me.lbSMS.Text = "SMS No"
        '
        'txtSMS
        '
        Me.txtSMS.Location = New System.Drawing.Point(108, 142)
        Me.txtSMS.Name = "txtSMS"
        Me.txtSMS.Size = New System.Drawing.Size(240, 20)
        Me.txtSMS.TabIndex = 13
        '
        'lbEmail
        '
        Me.lbEmail.AutoSize = True
        Me.lbEmail.Location = New System.Drawing.Point(12, 171)
        Me.lbEmail.Name = "lbEmail"
        Me.lbEmail.Size = New System.Drawing.Size(90, 13)
        Me.lbEmail.TabIndex = 14
        Me.lbEmail.Text = "Email"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(108, 168)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(240, 20)
        Me.txtEmail.TabIndex = 15
        '
        'lbGender
        '
        Me.lbGender.AutoSize = True
        Me.lbGender.Location = New System.Drawing.Point(12, 197)
        Me.lbGender.Name = "lbGender"
        Me.lbGender.Size = New System.Drawing.Size(90, 13)
        Me.lbGender.TabIndex = 16
        Me.lbGender.Text = "Gender"
        '
        'cbGender
        '
        Me.cbGender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbGender.FormattingEnabled = True
        Me.cbGender.Location = New System.Drawing.Point(108, 194)
        Me.cbGender.Name = "cbGender"
        Me.cbGender.Size = New System.Drawing.Size(120, 21)
        Me.cbGender.TabIndex = 17
        '
        'lbBirthday
        '
        Me.lbBirthday.AutoSize = True
        Me.lbBirthday.Location = New System.Drawing.Point(12, 224)
        Me.lbBirthday.Name = "lbBirthday"
        Me.lbBirthday.Size = New System.Drawing.Size(90, 13)
        Me.lbBirthday.TabIndex = 18
        Me.lbBirthday.Text = "Birthday"
        '
        'dpBirthday
        '
        Me.dpBirthday.CustomFormat = "dd/MM/yyyy"
        Me.dpBirthday.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpBirthday.ShowCheckBox = True
        Me.dpBirthday.Location = New System.Drawing.Point(108, 221)
        Me.dpBirthday.Name = "dpBirthday"
        Me.dpBirthday.Size = New System.Drawing.Size(140, 20)
        Me.dpBirthday.TabIndex = 19
        '
        'lbCardNum
        '
        Me.lbCardNum.AutoSize = True
        Me.lbCardNum.Location = New System.Drawing.Point(12, 250)
        Me.lbCardNum.Name = "lbCardNum"
        Me.lbCardNum.Size = New System.Drawing.Size(90, 13)
        Me.lbCardNum.TabIndex = 20
        Me.lbCardNum.Text = "Card No"
        '
        'txtCardNum
        '
        Me.txtCardNum.Location = New System.Drawing.Point(108, 247)
        Me.txtCardNum.Name = "txtCardNum"
        Me.txtCardNum.Size = New System.Drawing.Size(240, 20)
        Me.txtCardNum.TabIndex = 21
        '
        'lbAddr1
        '
        Me.lbAddr1.AutoSize = True
        Me.lbAddr1.Location = New System.Drawing.Point(12, 276)
        Me.lbAddr1.Name = "lbAddr1"
        Me.lbAddr1.Size = New System.Drawing.Size(90, 13)
        Me.lbAddr1.TabIndex = 22
        Me.lbAddr1.Text = "Address"
        '
        'txtAddr1
        '
        Me.txtAddr1.Location = New System.Drawing.Point(108, 273)
        Me.txtAddr1.Name = "txtAddr1"
        Me.txtAddr1.Size = New System.Drawing.Size(240, 20)
        Me.txtAddr1.TabIndex = 23
        '
        'txtAddr2
        '
        Me.txtAddr2.Location = New System.Drawing.Point(108, 299)
        Me.txtAddr2.Name = "txtAddr2"
        Me.txtAddr2.Size = New System.Drawing.Size(240, 20)
        Me.txtAddr2.TabIndex = 24
        '
        'txtAddr3
        '
        Me.txtAddr3.Location = New System.Drawing.Point(108, 325)
        Me.txtAddr3.Name = "txtAddr3"
        Me.txtAddr3.Size = New System.Drawing.Size(240, 20)
        Me.txtAddr3.TabIndex = 25
        '
        'lbMemo
        '
        Me.lbMemo.AutoSize = True
        Me.lbMemo.Location = New System.Drawing.Point(12, 354)
        Me.lbMemo.Name = "lbMemo"
        Me.lbMemo.Size = New System.Drawing.Size(90, 13)
        Me.lbMemo.TabIndex = 26
        Me.lbMemo.Text = "Memo"
        '
        'txtMemo
        '
        Me.txtMemo.Location = New System.Drawing.Point(108, 351)
        Me.txtMemo.Multiline = True
        Me.txtMemo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(240, 46)
        Me.txtMemo.TabIndex = 27
        '
        'ckActive
        '
        Me.ckActive.Location = New System.Drawing.Point(108, 403)
        Me.ckActive.Name = "ckActive"
        Me.ckActive.Size = New System.Drawing.Size(240, 20)
        Me.ckActive.TabIndex = 28
        Me.ckActive.Text = "Active"
        Me.ckActive.UseVisualStyleBackColor = True
        '
        'dlgCstInfo
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(372, 479)
        Me.Controls.Add(Me.ckActive)
        Me.Controls.Add(Me.txtMemo)
        Me.Controls.Add(Me.lbMemo)
        Me.Controls.Add(Me.txtAddr3)
        Me.Controls.Add(Me.txtAddr2)
        Me.Controls.Add(Me.txtAddr1)
        Me.Controls.Add(Me.lbAddr1)
        Me.Controls.Add(Me.txtCardNum)
        Me.Controls.Add(Me.lbCardNum)
        Me.Controls.Add(Me.dpBirthday)
        Me.Controls.Add(Me.lbBirthday)
        Me.Controls.Add(Me.cbGender)
        Me.Controls.Add(Me.lbGender)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.lbEmail)
        Me.Controls.Add(Me.txtSMS)
        Me.Controls.Add(Me.lbSMS)
        Me.Controls.Add(Me.txtTel)
        Me.Controls.Add(Me.lbTel)
        Me.Controls.Add(Me.txtRegNo)
        Me.Controls.Add(Me.lbRegNo)
        Me.Controls.Add(Me.txtIC)
        Me.Controls.Add(Me.lbIC)
        Me.Controls.Add(Me.txtDispName)
        Me.Controls.Add(Me.lbDispName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lbName)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgCstInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Customer Info"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lbName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lbDispName As System.Windows.Forms.Label
    Friend WithEvents txtDispName As System.Windows.Forms.TextBox
    Friend WithEvents lbIC As System.Windows.Forms.Label
    Friend WithEvents txtIC As System.Windows.Forms.TextBox
    Friend WithEvents lbRegNo As System.Windows.Forms.Label
    Friend WithEvents txtRegNo As System.Windows.Forms.TextBox
    Friend WithEvents lbTel As System.Windows.Forms.Label
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents lbSMS As System.Windows.Forms.Label
    Friend WithEvents txtSMS As System.Windows.Forms.TextBox
    Friend WithEvents lbEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lbGender As System.Windows.Forms.Label
    Friend WithEvents cbGender As System.Windows.Forms.ComboBox
    Friend WithEvents lbBirthday As System.Windows.Forms.Label
    Friend WithEvents dpBirthday As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbCardNum As System.Windows.Forms.Label
    Friend WithEvents txtCardNum As System.Windows.Forms.TextBox
    Friend WithEvents lbAddr1 As System.Windows.Forms.Label
    Friend WithEvents txtAddr1 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddr2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddr3 As System.Windows.Forms.TextBox
    Friend WithEvents lbMemo As System.Windows.Forms.Label
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents ckActive As System.Windows.Forms.CheckBox

End Class
