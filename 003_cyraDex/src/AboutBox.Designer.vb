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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbProduct = New System.Windows.Forms.Label()
        Me.lbVersion = New System.Windows.Forms.Label()
        Me.lbBranch = New System.Windows.Forms.Label()
        Me.lbDatabase = New System.Windows.Forms.Label()
        Me.lbLicence = New System.Windows.Forms.Label()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbProduct
        '
        Me.lbProduct.Location = New System.Drawing.Point(20, 20)
        Me.lbProduct.Name = "lbProduct"
        Me.lbProduct.Size = New System.Drawing.Size(380, 20)
        Me.lbProduct.TabIndex = 0
        '
        'lbVersion
        '
        Me.lbVersion.Location = New System.Drawing.Point(20, 50)
        Me.lbVersion.Name = "lbVersion"
        Me.lbVersion.Size = New System.Drawing.Size(380, 20)
        Me.lbVersion.TabIndex = 1
        '
        'lbBranch
        '
        Me.lbBranch.Location = New System.Drawing.Point(20, 80)
        Me.lbBranch.Name = "lbBranch"
        Me.lbBranch.Size = New System.Drawing.Size(380, 20)
        Me.lbBranch.TabIndex = 2
        '
        'lbDatabase
        '
        Me.lbDatabase.Location = New System.Drawing.Point(20, 110)
        Me.lbDatabase.Name = "lbDatabase"
        Me.lbDatabase.Size = New System.Drawing.Size(380, 20)
        Me.lbDatabase.TabIndex = 3
        '
        'lbLicence
        '
        Me.lbLicence.Location = New System.Drawing.Point(20, 140)
        Me.lbLicence.Name = "lbLicence"
        Me.lbLicence.Size = New System.Drawing.Size(380, 20)
        Me.lbLicence.TabIndex = 4
        '
        'OK_Button
        '
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(325, 180)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 25)
        Me.OK_Button.TabIndex = 5
        Me.OK_Button.Text = "OK"
        '
        'AboutBox
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 220)
        Me.Controls.Add(Me.lbProduct)
        Me.Controls.Add(Me.lbVersion)
        Me.Controls.Add(Me.lbBranch)
        Me.Controls.Add(Me.lbDatabase)
        Me.Controls.Add(Me.lbLicence)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "AboutBox"
        Me.Text = "About"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbProduct As System.Windows.Forms.Label
    Friend WithEvents lbVersion As System.Windows.Forms.Label
    Friend WithEvents lbBranch As System.Windows.Forms.Label
    Friend WithEvents lbDatabase As System.Windows.Forms.Label
    Friend WithEvents lbLicence As System.Windows.Forms.Label
    Friend WithEvents OK_Button As System.Windows.Forms.Button
End Class
