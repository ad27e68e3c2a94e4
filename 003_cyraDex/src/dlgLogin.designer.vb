<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgLogin
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lbPassword As System.Windows.Forms.Label
    Friend WithEvents lbTitle As System.Windows.Forms.Label
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents opEng As System.Windows.Forms.RadioButton
    Friend WithEvents opChs As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgLogin))
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lbPassword = New System.Windows.Forms.Label()
        Me.lbTitle = New System.Windows.Forms.Label()
        Me.btOK = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.opEng = New System.Windows.Forms.RadioButton()
        Me.opChs = New System.Windows.Forms.RadioButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lbMsg = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(256, 75)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(156, 24)
        Me.txtPassword.TabIndex = 2
        '
        'lbPassword
        '
        Me.lbPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPassword.Location = New System.Drawing.Point(159, 79)
        Me.lbPassword.Name = "lbPassword"
        Me.lbPassword.Size = New System.Drawing.Size(91, 20)
        Me.lbPassword.TabIndex = 1
        Me.lbPassword.Text = "Password:"
        '
        'lbTitle
        '
        Me.lbTitle.AutoSize = True
        Me.lbTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitle.Location = New System.Drawing.Point(159, 18)
        Me.lbTitle.Name = "lbTitle"
        Me.lbTitle.Size = New System.Drawing.Size(306, 29)
        Me.lbTitle.TabIndex = 0
        Me.lbTitle.Text = "Log on to SIR POS System."
        '
        'btOK
        '
        Me.btOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btOK.Location = New System.Drawing.Point(254, 141)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 32)
        Me.btOK.TabIndex = 4
        Me.btOK.Text = "OK"
        '
        'btCancel
        '
        Me.btCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCancel.Location = New System.Drawing.Point(335, 141)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 32)
        Me.btCancel.TabIndex = 5
        Me.btCancel.Text = "Cancel"
        '
        'opEng
        '
        Me.opEng.AutoSize = True
        Me.opEng.Location = New System.Drawing.Point(191, 167)
        Me.opEng.Name = "opEng"
        Me.opEng.Size = New System.Drawing.Size(59, 17)
        Me.opEng.TabIndex = 7
        Me.opEng.TabStop = True
        Me.opEng.Text = "English"
        Me.opEng.UseVisualStyleBackColor = True
        Me.opEng.Visible = False
        '
        'opChs
        '
        Me.opChs.AutoSize = True
        Me.opChs.Location = New System.Drawing.Point(152, 167)
        Me.opChs.Name = "opChs"
        Me.opChs.Size = New System.Drawing.Size(51, 17)
        Me.opChs.TabIndex = 6
        Me.opChs.TabStop = True
        Me.opChs.Text = "ÖÐÎÄ"
        Me.opChs.UseVisualStyleBackColor = True
        Me.opChs.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.iconMain_128
        Me.PictureBox1.Location = New System.Drawing.Point(12, 31)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(130, 131)
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'lbMsg
        '
        Me.lbMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMsg.ForeColor = System.Drawing.Color.Red
        Me.lbMsg.Location = New System.Drawing.Point(159, 113)
        Me.lbMsg.Name = "lbMsg"
        Me.lbMsg.Size = New System.Drawing.Size(272, 20)
        Me.lbMsg.TabIndex = 3
        Me.lbMsg.Text = "Password Error"
        Me.lbMsg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'dlgLogin
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(490, 196)
        Me.Controls.Add(Me.opChs)
        Me.Controls.Add(Me.opEng)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.lbMsg)
        Me.Controls.Add(Me.lbPassword)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lbTitle)
        Me.Controls.Add(Me.btCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "dlgLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SIR POS System"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lbMsg As System.Windows.Forms.Label
End Class
