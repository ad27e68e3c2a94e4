<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgEOrder_TblQRCode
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
        Me.lbTblNo = New System.Windows.Forms.Label()
        Me.txtTblNo = New System.Windows.Forms.TextBox()
        Me.btGen = New System.Windows.Forms.Button()
        Me.lbToken = New System.Windows.Forms.Label()
        Me.txtToken = New System.Windows.Forms.TextBox()
        Me.picQR = New System.Windows.Forms.PictureBox()
        Me.btPrint = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.picQR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbTblNo
        '
        Me.lbTblNo.AutoSize = True
        Me.lbTblNo.Location = New System.Drawing.Point(12, 15)
        Me.lbTblNo.Name = "lbTblNo"
        Me.lbTblNo.Size = New System.Drawing.Size(50, 13)
        Me.lbTblNo.TabIndex = 0
        Me.lbTblNo.Text = "Table No"
        '
        'txtTblNo
        '
        Me.txtTblNo.Location = New System.Drawing.Point(80, 12)
        Me.txtTblNo.Name = "txtTblNo"
        Me.txtTblNo.Size = New System.Drawing.Size(140, 20)
        Me.txtTblNo.TabIndex = 1
        '
        'btGen
        '
        Me.btGen.Location = New System.Drawing.Point(226, 10)
        Me.btGen.Name = "btGen"
        Me.btGen.Size = New System.Drawing.Size(92, 23)
        Me.btGen.TabIndex = 2
        Me.btGen.Text = "Generate"
        Me.btGen.UseVisualStyleBackColor = True
        '
        'lbToken
        '
        Me.lbToken.AutoSize = True
        Me.lbToken.Location = New System.Drawing.Point(12, 41)
        Me.lbToken.Name = "lbToken"
        Me.lbToken.Size = New System.Drawing.Size(50, 13)
        Me.lbToken.TabIndex = 3
        Me.lbToken.Text = "Code"
        '
        'txtToken
        '
        Me.txtToken.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtToken.Location = New System.Drawing.Point(80, 38)
        Me.txtToken.Name = "txtToken"
        Me.txtToken.Size = New System.Drawing.Size(238, 20)
        Me.txtToken.TabIndex = 4
        '
        'picQR
        '
        Me.picQR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picQR.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picQR.Location = New System.Drawing.Point(80, 64)
        Me.picQR.Name = "picQR"
        Me.picQR.Size = New System.Drawing.Size(238, 238)
        Me.picQR.TabIndex = 5
        '
        'btPrint
        '
        Me.btPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btPrint.Location = New System.Drawing.Point(12, 343)
        Me.btPrint.Name = "btPrint"
        Me.btPrint.Size = New System.Drawing.Size(75, 25)
        Me.btPrint.TabIndex = 6
        Me.btPrint.Text = "Print"
        Me.btPrint.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(243, 343)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 25)
        Me.Cancel_Button.TabIndex = 7
        Me.Cancel_Button.Text = "Close"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'dlgEOrder_TblQRCode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(330, 380)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.btPrint)
        Me.Controls.Add(Me.picQR)
        Me.Controls.Add(Me.txtToken)
        Me.Controls.Add(Me.lbToken)
        Me.Controls.Add(Me.btGen)
        Me.Controls.Add(Me.txtTblNo)
        Me.Controls.Add(Me.lbTblNo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgEOrder_TblQRCode"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Table QR Code"
        CType(Me.picQR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbTblNo As System.Windows.Forms.Label
    Friend WithEvents txtTblNo As System.Windows.Forms.TextBox
    Friend WithEvents btGen As System.Windows.Forms.Button
    Friend WithEvents lbToken As System.Windows.Forms.Label
    Friend WithEvents txtToken As System.Windows.Forms.TextBox
    Friend WithEvents picQR As System.Windows.Forms.PictureBox
    Friend WithEvents btPrint As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
