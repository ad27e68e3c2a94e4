<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgEOrder_ItemInfo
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
        Me.lbMcht = New System.Windows.Forms.Label()
        Me.txtMcht = New System.Windows.Forms.TextBox()
        Me.dgLV = New System.Windows.Forms.DataGridView()
        Me.lbMsg = New System.Windows.Forms.Label()
        Me.btSetImage = New System.Windows.Forms.Button()
        Me.btRemoveImage = New System.Windows.Forms.Button()
        Me.btDelete = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbMcht
        '
        Me.lbMcht.AutoSize = True
        Me.lbMcht.Location = New System.Drawing.Point(12, 15)
        Me.lbMcht.Name = "lbMcht"
        Me.lbMcht.Size = New System.Drawing.Size(60, 13)
        Me.lbMcht.TabIndex = 0
        Me.lbMcht.Text = "Merchant"
        '
        'txtMcht
        '
        Me.txtMcht.Location = New System.Drawing.Point(80, 12)
        Me.txtMcht.Name = "txtMcht"
        Me.txtMcht.ReadOnly = True
        Me.txtMcht.Size = New System.Drawing.Size(200, 20)
        Me.txtMcht.TabIndex = 1
        '
        'dgLV
        '
        Me.dgLV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLV.AllowUserToAddRows = False
        Me.dgLV.AllowUserToDeleteRows = False
        Me.dgLV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLV.Location = New System.Drawing.Point(12, 40)
        Me.dgLV.Name = "dgLV"
        Me.dgLV.Size = New System.Drawing.Size(436, 270)
        Me.dgLV.TabIndex = 2
        '
        'lbMsg
        '
        Me.lbMsg.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbMsg.AutoSize = True
        Me.lbMsg.Location = New System.Drawing.Point(12, 316)
        Me.lbMsg.Name = "lbMsg"
        Me.lbMsg.Size = New System.Drawing.Size(40, 13)
        Me.lbMsg.TabIndex = 3
        Me.lbMsg.Text = ""
        '
        'btSetImage
        '
        Me.btSetImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btSetImage.Location = New System.Drawing.Point(12, 363)
        Me.btSetImage.Name = "btSetImage"
        Me.btSetImage.Size = New System.Drawing.Size(90, 25)
        Me.btSetImage.TabIndex = 4
        Me.btSetImage.Text = "Set Image"
        Me.btSetImage.UseVisualStyleBackColor = True
        '
        'btRemoveImage
        '
        Me.btRemoveImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btRemoveImage.Location = New System.Drawing.Point(108, 363)
        Me.btRemoveImage.Name = "btRemoveImage"
        Me.btRemoveImage.Size = New System.Drawing.Size(90, 25)
        Me.btRemoveImage.TabIndex = 5
        Me.btRemoveImage.Text = "Remove Image"
        Me.btRemoveImage.UseVisualStyleBackColor = True
        '
        'btDelete
        '
        Me.btDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btDelete.Location = New System.Drawing.Point(204, 363)
        Me.btDelete.Name = "btDelete"
        Me.btDelete.Size = New System.Drawing.Size(90, 25)
        Me.btDelete.TabIndex = 6
        Me.btDelete.Text = "Delete"
        Me.btDelete.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(358, 363)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 25)
        Me.Cancel_Button.TabIndex = 7
        Me.Cancel_Button.Text = "Close"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'dlgEOrder_ItemInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 400)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.btDelete)
        Me.Controls.Add(Me.btRemoveImage)
        Me.Controls.Add(Me.btSetImage)
        Me.Controls.Add(Me.lbMsg)
        Me.Controls.Add(Me.dgLV)
        Me.Controls.Add(Me.txtMcht)
        Me.Controls.Add(Me.lbMcht)
        Me.MinimizeBox = False
        Me.Name = "dlgEOrder_ItemInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Web Item Info"
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbMcht As System.Windows.Forms.Label
    Friend WithEvents txtMcht As System.Windows.Forms.TextBox
    Friend WithEvents dgLV As System.Windows.Forms.DataGridView
    Friend WithEvents lbMsg As System.Windows.Forms.Label
    Friend WithEvents btSetImage As System.Windows.Forms.Button
    Friend WithEvents btRemoveImage As System.Windows.Forms.Button
    Friend WithEvents btDelete As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
