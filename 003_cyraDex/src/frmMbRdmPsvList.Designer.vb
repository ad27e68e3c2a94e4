<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMbRdmPsvList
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
        Me.dgLV = New System.Windows.Forms.DataGridView
        Me.btAllMsg = New System.Windows.Forms.Button
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.btGO = New System.Windows.Forms.Button
        Me.btMsg = New System.Windows.Forms.Button
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgLV
        '
        Me.dgLV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLV.Location = New System.Drawing.Point(12, 31)
        Me.dgLV.Name = "dgLV"
        Me.dgLV.Size = New System.Drawing.Size(520, 392)
        Me.dgLV.TabIndex = 2
        '
        'btAllMsg
        '
        Me.btAllMsg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAllMsg.Location = New System.Drawing.Point(457, 2)
        Me.btAllMsg.Name = "btAllMsg"
        Me.btAllMsg.Size = New System.Drawing.Size(75, 23)
        Me.btAllMsg.TabIndex = 3
        Me.btAllMsg.Text = "All Message"
        Me.btAllMsg.UseVisualStyleBackColor = True
        '
        'btGO
        '
        Me.btGO.Location = New System.Drawing.Point(184, 2)
        Me.btGO.Name = "btGO"
        Me.btGO.Size = New System.Drawing.Size(75, 23)
        Me.btGO.TabIndex = 22
        Me.btGO.Text = "Search"
        Me.btGO.UseVisualStyleBackColor = True
        '
        'btMsg
        '
        Me.btMsg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btMsg.Location = New System.Drawing.Point(376, 2)
        Me.btMsg.Name = "btMsg"
        Me.btMsg.Size = New System.Drawing.Size(75, 23)
        Me.btMsg.TabIndex = 3
        Me.btMsg.Text = "Message"
        Me.btMsg.UseVisualStyleBackColor = True
        '
        'frmMbRdmPsvList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(544, 454)
        Me.Controls.Add(Me.btGO)
        Me.Controls.Add(Me.btMsg)
        Me.Controls.Add(Me.btAllMsg)
        Me.Controls.Add(Me.dgLV)
        Me.Name = "frmMbRdmPsvList"
        Me.Text = "dlgPsvList"
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgLV As System.Windows.Forms.DataGridView
    Friend WithEvents btAllMsg As System.Windows.Forms.Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents btGO As System.Windows.Forms.Button
    Friend WithEvents btMsg As System.Windows.Forms.Button
End Class
