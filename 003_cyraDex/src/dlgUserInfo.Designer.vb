<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgUserInfo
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
        Me.lbFullName = New System.Windows.Forms.Label()
        Me.txtFullName = New System.Windows.Forms.TextBox()
        Me.lbPw = New System.Windows.Forms.Label()
        Me.txtPw = New System.Windows.Forms.TextBox()
        Me.lbVerPw = New System.Windows.Forms.Label()
        Me.txtVerPw = New System.Windows.Forms.TextBox()
        Me.lbPrinter = New System.Windows.Forms.Label()
        Me.txtPrinter = New System.Windows.Forms.TextBox()
        Me.lbCapFingerCount = New System.Windows.Forms.Label()
        Me.lbFingerCount = New System.Windows.Forms.Label()
        Me.ckActive = New System.Windows.Forms.CheckBox()
        Me.btPrinter = New System.Windows.Forms.Button()
        Me.btFingerPnt = New System.Windows.Forms.Button()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(202, 203)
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
        Me.lbName.Text = "User Name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(108, 12)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(240, 20)
        Me.txtName.TabIndex = 3
        '
        'lbFullName
        '
        Me.lbFullName.AutoSize = True
        Me.lbFullName.Location = New System.Drawing.Point(12, 41)
        Me.lbFullName.Name = "lbFullName"
        Me.lbFullName.Size = New System.Drawing.Size(90, 13)
        Me.lbFullName.TabIndex = 4
        Me.lbFullName.Text = "Full Name"
        '
        'txtFullName
        '
        Me.txtFullName.Location = New System.Drawing.Point(108, 38)
        Me.txtFullName.Name = "txtFullName"
        Me.txtFullName.Size = New System.Drawing.Size(240, 20)
        Me.txtFullName.TabIndex = 5
        '
        'lbPw
        '
        Me.lbPw.AutoSize = True
        Me.lbPw.Location = New System.Drawing.Point(12, 67)
        Me.lbPw.Name = "lbPw"
        Me.lbPw.Size = New System.Drawing.Size(90, 13)
        Me.lbPw.TabIndex = 6
        Me.lbPw.Text = "Password"
        '
        'txtPw
        '
        Me.txtPw.Location = New System.Drawing.Point(108, 64)
        Me.txtPw.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPw.Name = "txtPw"
        Me.txtPw.Size = New System.Drawing.Size(240, 20)
        Me.txtPw.TabIndex = 7
        '
        'lbVerPw
        '
        Me.lbVerPw.AutoSize = True
        Me.lbVerPw.Location = New System.Drawing.Point(12, 93)
        Me.lbVerPw.Name = "lbVerPw"
        Me.lbVerPw.Size = New System.Drawing.Size(90, 13)
        Me.lbVerPw.TabIndex = 8
        Me.lbVerPw.Text = "Verify Password"
        '
        'txtVerPw
        '
        Me.txtVerPw.Location = New System.Drawing.Point(108, 90)
        Me.txtVerPw.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtVerPw.Name = "txtVerPw"
        Me.txtVerPw.Size = New System.Drawing.Size(240, 20)
        Me.txtVerPw.TabIndex = 9
        '
        'lbPrinter
        '
        Me.lbPrinter.AutoSize = True
        Me.lbPrinter.Location = New System.Drawing.Point(12, 119)
        Me.lbPrinter.Name = "lbPrinter"
        Me.lbPrinter.Size = New System.Drawing.Size(90, 13)
        Me.lbPrinter.TabIndex = 10
        Me.lbPrinter.Text = "Order Printer"
        '
        'txtPrinter
        '
        Me.txtPrinter.Location = New System.Drawing.Point(108, 116)
        Me.txtPrinter.Name = "txtPrinter"
        Me.txtPrinter.ReadOnly = True
        Me.txtPrinter.Size = New System.Drawing.Size(170, 20)
        Me.txtPrinter.TabIndex = 11
        '
        'lbCapFingerCount
        '
        Me.lbCapFingerCount.AutoSize = True
        Me.lbCapFingerCount.Location = New System.Drawing.Point(12, 145)
        Me.lbCapFingerCount.Name = "lbCapFingerCount"
        Me.lbCapFingerCount.Size = New System.Drawing.Size(90, 13)
        Me.lbCapFingerCount.TabIndex = 12
        Me.lbCapFingerCount.Text = "Finger Print"
        '
        'lbFingerCount
        '
        Me.lbFingerCount.AutoSize = True
        Me.lbFingerCount.Location = New System.Drawing.Point(108, 142)
        Me.lbFingerCount.Name = "lbFingerCount"
        Me.lbFingerCount.Size = New System.Drawing.Size(40, 13)
        Me.lbFingerCount.TabIndex = 13
        Me.lbFingerCount.Text = "0"
        '
        'ckActive
        '
        Me.ckActive.Location = New System.Drawing.Point(108, 168)
        Me.ckActive.Name = "ckActive"
        Me.ckActive.Size = New System.Drawing.Size(240, 20)
        Me.ckActive.TabIndex = 14
        Me.ckActive.Text = "Active"
        Me.ckActive.UseVisualStyleBackColor = True
        '
        'btPrinter
        '
        Me.btPrinter.Location = New System.Drawing.Point(278, 115)
        Me.btPrinter.Name = "btPrinter"
        Me.btPrinter.Size = New System.Drawing.Size(64, 23)
        Me.btPrinter.TabIndex = 15
        Me.btPrinter.Text = "Printer"
        Me.btPrinter.UseVisualStyleBackColor = True
        '
        'btFingerPnt
        '
        Me.btFingerPnt.Location = New System.Drawing.Point(278, 141)
        Me.btFingerPnt.Name = "btFingerPnt"
        Me.btFingerPnt.Size = New System.Drawing.Size(64, 23)
        Me.btFingerPnt.TabIndex = 16
        Me.btFingerPnt.Text = "Finger"
        Me.btFingerPnt.UseVisualStyleBackColor = True
        '
        'dlgUserInfo
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(360, 244)
        Me.Controls.Add(Me.btFingerPnt)
        Me.Controls.Add(Me.btPrinter)
        Me.Controls.Add(Me.ckActive)
        Me.Controls.Add(Me.lbFingerCount)
        Me.Controls.Add(Me.lbCapFingerCount)
        Me.Controls.Add(Me.txtPrinter)
        Me.Controls.Add(Me.lbPrinter)
        Me.Controls.Add(Me.txtVerPw)
        Me.Controls.Add(Me.lbVerPw)
        Me.Controls.Add(Me.txtPw)
        Me.Controls.Add(Me.lbPw)
        Me.Controls.Add(Me.txtFullName)
        Me.Controls.Add(Me.lbFullName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lbName)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgUserInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "User Info"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lbName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lbFullName As System.Windows.Forms.Label
    Friend WithEvents txtFullName As System.Windows.Forms.TextBox
    Friend WithEvents lbPw As System.Windows.Forms.Label
    Friend WithEvents txtPw As System.Windows.Forms.TextBox
    Friend WithEvents lbVerPw As System.Windows.Forms.Label
    Friend WithEvents txtVerPw As System.Windows.Forms.TextBox
    Friend WithEvents lbPrinter As System.Windows.Forms.Label
    Friend WithEvents txtPrinter As System.Windows.Forms.TextBox
    Friend WithEvents lbCapFingerCount As System.Windows.Forms.Label
    Friend WithEvents lbFingerCount As System.Windows.Forms.Label
    Friend WithEvents ckActive As System.Windows.Forms.CheckBox
    Friend WithEvents btPrinter As System.Windows.Forms.Button
    Friend WithEvents btFingerPnt As System.Windows.Forms.Button

End Class
