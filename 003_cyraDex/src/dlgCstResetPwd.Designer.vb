<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgCstResetPwd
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
        Me.lbCstName = New System.Windows.Forms.Label()
        Me.txtCstName = New System.Windows.Forms.TextBox()
        Me.lbCardNum = New System.Windows.Forms.Label()
        Me.txtCardNum = New System.Windows.Forms.TextBox()
        Me.lbPw = New System.Windows.Forms.Label()
        Me.txtPw = New System.Windows.Forms.TextBox()
        Me.lbVerPw = New System.Windows.Forms.Label()
        Me.txtVerPw = New System.Windows.Forms.TextBox()
        Me.btSelCust = New System.Windows.Forms.Button()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(198, 125)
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
        'lbCstName
        '
        Me.lbCstName.AutoSize = True
        Me.lbCstName.Location = New System.Drawing.Point(12, 15)
        Me.lbCstName.Name = "lbCstName"
        Me.lbCstName.Size = New System.Drawing.Size(90, 13)
        Me.lbCstName.TabIndex = 2
        Me.lbCstName.Text = "Customer"
        '
        'txtCstName
        '
        Me.txtCstName.Location = New System.Drawing.Point(108, 12)
        Me.txtCstName.Name = "txtCstName"
        Me.txtCstName.ReadOnly = True
        Me.txtCstName.Size = New System.Drawing.Size(160, 20)
        Me.txtCstName.TabIndex = 3
        '
        'lbCardNum
        '
        Me.lbCardNum.AutoSize = True
        Me.lbCardNum.Location = New System.Drawing.Point(12, 41)
        Me.lbCardNum.Name = "lbCardNum"
        Me.lbCardNum.Size = New System.Drawing.Size(90, 13)
        Me.lbCardNum.TabIndex = 4
        Me.lbCardNum.Text = "Card No"
        '
        'txtCardNum
        '
        Me.txtCardNum.Location = New System.Drawing.Point(108, 38)
        Me.txtCardNum.Name = "txtCardNum"
        Me.txtCardNum.ReadOnly = True
        Me.txtCardNum.Size = New System.Drawing.Size(160, 20)
        Me.txtCardNum.TabIndex = 5
        '
        'lbPw
        '
        Me.lbPw.AutoSize = True
        Me.lbPw.Location = New System.Drawing.Point(12, 67)
        Me.lbPw.Name = "lbPw"
        Me.lbPw.Size = New System.Drawing.Size(90, 13)
        Me.lbPw.TabIndex = 6
        Me.lbPw.Text = "New Password"
        '
        'txtPw
        '
        Me.txtPw.Location = New System.Drawing.Point(108, 64)
        Me.txtPw.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPw.Name = "txtPw"
        Me.txtPw.Size = New System.Drawing.Size(160, 20)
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
        Me.txtVerPw.Size = New System.Drawing.Size(160, 20)
        Me.txtVerPw.TabIndex = 9
        '
        'btSelCust
        '
        Me.btSelCust.Location = New System.Drawing.Point(272, 11)
        Me.btSelCust.Name = "btSelCust"
        Me.btSelCust.Size = New System.Drawing.Size(70, 23)
        Me.btSelCust.TabIndex = 10
        Me.btSelCust.Text = "Customer"
        Me.btSelCust.UseVisualStyleBackColor = True
        '
        'dlgCstResetPwd
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(356, 166)
        Me.Controls.Add(Me.btSelCust)
        Me.Controls.Add(Me.txtVerPw)
        Me.Controls.Add(Me.lbVerPw)
        Me.Controls.Add(Me.txtPw)
        Me.Controls.Add(Me.lbPw)
        Me.Controls.Add(Me.txtCardNum)
        Me.Controls.Add(Me.lbCardNum)
        Me.Controls.Add(Me.txtCstName)
        Me.Controls.Add(Me.lbCstName)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgCstResetPwd"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Reset Password"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lbCstName As System.Windows.Forms.Label
    Friend WithEvents txtCstName As System.Windows.Forms.TextBox
    Friend WithEvents lbCardNum As System.Windows.Forms.Label
    Friend WithEvents txtCardNum As System.Windows.Forms.TextBox
    Friend WithEvents lbPw As System.Windows.Forms.Label
    Friend WithEvents txtPw As System.Windows.Forms.TextBox
    Friend WithEvents lbVerPw As System.Windows.Forms.Label
    Friend WithEvents txtVerPw As System.Windows.Forms.TextBox
    Friend WithEvents btSelCust As System.Windows.Forms.Button

End Class
