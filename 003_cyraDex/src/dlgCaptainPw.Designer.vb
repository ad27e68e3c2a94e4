<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgCaptainPw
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
        Me.txtPw = New System.Windows.Forms.TextBox()
        Me.lbTitle = New System.Windows.Forms.Label()
        Me.CtlPadNum1 = New cyraDex.ctlPadNum()
        Me.SuspendLayout()
        '
        'txtPw
        '
        Me.txtPw.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPw.Location = New System.Drawing.Point(72, 88)
        Me.txtPw.Name = "txtPw"
        Me.txtPw.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPw.Size = New System.Drawing.Size(202, 40)
        Me.txtPw.TabIndex = 1
        '
        'lbTitle
        '
        Me.lbTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbTitle.Font = New System.Drawing.Font("Comic Sans MS", 21.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitle.ForeColor = System.Drawing.Color.White
        Me.lbTitle.Location = New System.Drawing.Point(12, 33)
        Me.lbTitle.Name = "lbTitle"
        Me.lbTitle.Size = New System.Drawing.Size(320, 40)
        Me.lbTitle.TabIndex = 0
        Me.lbTitle.Text = "Captain Identity"
        Me.lbTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CtlPadNum1
        '
        Me.CtlPadNum1.BackColor = System.Drawing.Color.Transparent
        Me.CtlPadNum1.KeyDot = True
        Me.CtlPadNum1.KeyMinus = False
        Me.CtlPadNum1.Location = New System.Drawing.Point(68, 140)
        Me.CtlPadNum1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlPadNum1.Name = "CtlPadNum1"
        Me.CtlPadNum1.Size = New System.Drawing.Size(213, 287)
        Me.CtlPadNum1.TabIndex = 2
        Me.CtlPadNum1.TextBoxControl = Nothing
        '
        'dlgCaptainPw
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(344, 533)
        Me.Controls.Add(Me.txtPw)
        Me.Controls.Add(Me.lbTitle)
        Me.Controls.Add(Me.CtlPadNum1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgCaptainPw"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgUsrPw"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtPw As TextBox
    Friend WithEvents lbTitle As Label
    Friend WithEvents CtlPadNum1 As ctlPadNum
End Class
