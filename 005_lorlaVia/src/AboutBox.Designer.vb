<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutBox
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lbProduct = New System.Windows.Forms.Label()
        Me.lbVersion = New System.Windows.Forms.Label()
        Me.lbBranch = New System.Windows.Forms.Label()
        Me.lbDatabase = New System.Windows.Forms.Label()
        Me.lbLicence = New System.Windows.Forms.Label()
        Me.btOK = New CButtonLib.CButton()
        Me.SuspendLayout()
        '
        'lbProduct
        '
        Me.lbProduct.BackColor = System.Drawing.Color.Transparent
        Me.lbProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!)
        Me.lbProduct.ForeColor = System.Drawing.Color.White
        Me.lbProduct.Location = New System.Drawing.Point(20, 20)
        Me.lbProduct.Size = New System.Drawing.Size(380, 34)
        Me.lbProduct.Text = ""
        Me.lbProduct.Name = "lbProduct"
        '
        'lbVersion
        '
        Me.lbVersion.BackColor = System.Drawing.Color.Transparent
        Me.lbVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!)
        Me.lbVersion.ForeColor = System.Drawing.Color.White
        Me.lbVersion.Location = New System.Drawing.Point(20, 62)
        Me.lbVersion.Size = New System.Drawing.Size(380, 26)
        Me.lbVersion.Text = ""
        Me.lbVersion.Name = "lbVersion"
        '
        'lbBranch
        '
        Me.lbBranch.BackColor = System.Drawing.Color.Transparent
        Me.lbBranch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!)
        Me.lbBranch.ForeColor = System.Drawing.Color.White
        Me.lbBranch.Location = New System.Drawing.Point(20, 92)
        Me.lbBranch.Size = New System.Drawing.Size(380, 26)
        Me.lbBranch.Text = ""
        Me.lbBranch.Name = "lbBranch"
        '
        'lbDatabase
        '
        Me.lbDatabase.BackColor = System.Drawing.Color.Transparent
        Me.lbDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!)
        Me.lbDatabase.ForeColor = System.Drawing.Color.White
        Me.lbDatabase.Location = New System.Drawing.Point(20, 122)
        Me.lbDatabase.Size = New System.Drawing.Size(380, 26)
        Me.lbDatabase.Text = ""
        Me.lbDatabase.Name = "lbDatabase"
        '
        'lbLicence
        '
        Me.lbLicence.BackColor = System.Drawing.Color.Transparent
        Me.lbLicence.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!)
        Me.lbLicence.ForeColor = System.Drawing.Color.White
        Me.lbLicence.Location = New System.Drawing.Point(20, 152)
        Me.lbLicence.Size = New System.Drawing.Size(380, 26)
        Me.lbLicence.Text = ""
        Me.lbLicence.Name = "lbLicence"
        '
        'btOK
        '
        Me.btOK.BackColor = System.Drawing.Color.Transparent
        Me.btOK.BorderColor = System.Drawing.Color.DarkBlue
        Me.btOK.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btOK.Location = New System.Drawing.Point(290, 196)
        Me.btOK.Size = New System.Drawing.Size(110, 50)
        Me.btOK.TabIndex = 0
        Me.btOK.Text = "OK"
        Me.btOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btOK.Name = "btOK"
        '
        'AboutBox
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.CancelButton = Me.btOK
        Me.ClientSize = New System.Drawing.Size(420, 260)
        Me.Controls.Add(Me.lbProduct)
        Me.Controls.Add(Me.lbVersion)
        Me.Controls.Add(Me.lbBranch)
        Me.Controls.Add(Me.lbDatabase)
        Me.Controls.Add(Me.lbLicence)
        Me.Controls.Add(Me.btOK)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AboutBox"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbProduct As System.Windows.Forms.Label
    Friend WithEvents lbVersion As System.Windows.Forms.Label
    Friend WithEvents lbBranch As System.Windows.Forms.Label
    Friend WithEvents lbDatabase As System.Windows.Forms.Label
    Friend WithEvents lbLicence As System.Windows.Forms.Label
    Friend WithEvents btOK As CButtonLib.CButton
End Class
