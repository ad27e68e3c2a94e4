<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgGSTAccInfo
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPercentage = New System.Windows.Forms.TextBox()
        Me.btOK = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.lebel = New System.Windows.Forms.Label()
        Me.txtDesp = New System.Windows.Forms.TextBox()
        Me.ckIsPurchase = New System.Windows.Forms.CheckBox()
        Me.txtAccCode = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(46, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "GST Code"
        '
        'txtPercentage
        '
        Me.txtPercentage.Location = New System.Drawing.Point(110, 46)
        Me.txtPercentage.Name = "txtPercentage"
        Me.txtPercentage.Size = New System.Drawing.Size(215, 20)
        Me.txtPercentage.TabIndex = 3
        '
        'btOK
        '
        Me.btOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOK.Location = New System.Drawing.Point(192, 266)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 23)
        Me.btOK.TabIndex = 9
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCancel.Location = New System.Drawing.Point(273, 266)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 10
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Percentage (%)"
        '
        'txtCode
        '
        Me.txtCode.Location = New System.Drawing.Point(110, 20)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(215, 20)
        Me.txtCode.TabIndex = 1
        '
        'lebel
        '
        Me.lebel.AutoSize = True
        Me.lebel.Location = New System.Drawing.Point(43, 124)
        Me.lebel.Name = "lebel"
        Me.lebel.Size = New System.Drawing.Size(60, 13)
        Me.lebel.TabIndex = 7
        Me.lebel.Text = "Description"
        '
        'txtDesp
        '
        Me.txtDesp.Location = New System.Drawing.Point(110, 121)
        Me.txtDesp.Multiline = True
        Me.txtDesp.Name = "txtDesp"
        Me.txtDesp.Size = New System.Drawing.Size(215, 131)
        Me.txtDesp.TabIndex = 8
        '
        'ckIsPurchase
        '
        Me.ckIsPurchase.AutoSize = True
        Me.ckIsPurchase.Location = New System.Drawing.Point(110, 98)
        Me.ckIsPurchase.Name = "ckIsPurchase"
        Me.ckIsPurchase.Size = New System.Drawing.Size(110, 17)
        Me.ckIsPurchase.TabIndex = 6
        Me.ckIsPurchase.Text = "Is Purchase Code"
        Me.ckIsPurchase.UseVisualStyleBackColor = True
        '
        'txtAccCode
        '
        Me.txtAccCode.Location = New System.Drawing.Point(110, 72)
        Me.txtAccCode.Name = "txtAccCode"
        Me.txtAccCode.Size = New System.Drawing.Size(215, 20)
        Me.txtAccCode.TabIndex = 5
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(28, 75)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(75, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Account Code"
        '
        'dlgGSTAccInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(360, 301)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtAccCode)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.ckIsPurchase)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtDesp)
        Me.Controls.Add(Me.lebel)
        Me.Controls.Add(Me.txtPercentage)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "dlgGSTAccInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "GST Account Info"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPercentage As System.Windows.Forms.TextBox
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents lebel As System.Windows.Forms.Label
    Friend WithEvents txtDesp As System.Windows.Forms.TextBox
    Friend WithEvents ckIsPurchase As System.Windows.Forms.CheckBox
    Friend WithEvents txtAccCode As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
