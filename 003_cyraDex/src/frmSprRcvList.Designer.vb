<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSprRcvList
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
        Me.dgLV = New System.Windows.Forms.DataGridView()
        Me.gpButton = New System.Windows.Forms.GroupBox()
        Me.btDel = New System.Windows.Forms.Button()
        Me.btAdd = New System.Windows.Forms.Button()
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgLV
        '
        Me.dgLV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLV.Location = New System.Drawing.Point(12, 51)
        Me.dgLV.Name = "dgLV"
        Me.dgLV.Size = New System.Drawing.Size(399, 228)
        Me.dgLV.TabIndex = 1
        '
        'gpButton
        '
        Me.gpButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpButton.Controls.Add(Me.btDel)
        Me.gpButton.Controls.Add(Me.btAdd)
        Me.gpButton.Location = New System.Drawing.Point(12, 5)
        Me.gpButton.Name = "gpButton"
        Me.gpButton.Size = New System.Drawing.Size(399, 40)
        Me.gpButton.TabIndex = 0
        Me.gpButton.TabStop = False
        '
        'btDel
        '
        Me.btDel.Location = New System.Drawing.Point(87, 14)
        Me.btDel.Name = "btDel"
        Me.btDel.Size = New System.Drawing.Size(75, 23)
        Me.btDel.TabIndex = 1
        Me.btDel.Text = "Delete"
        Me.btDel.UseVisualStyleBackColor = True
        '
        'btAdd
        '
        Me.btAdd.Location = New System.Drawing.Point(6, 14)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(75, 23)
        Me.btAdd.TabIndex = 0
        Me.btAdd.Text = "Add"
        Me.btAdd.UseVisualStyleBackColor = True
        '
        'frmSprRcvList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(412, 282)
        Me.Controls.Add(Me.dgLV)
        Me.Controls.Add(Me.gpButton)
        Me.Name = "frmSprRcvList"
        Me.Text = "frmSprRcvList"
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dgLV As DataGridView
    Friend WithEvents gpButton As GroupBox
    Friend WithEvents btDel As Button
    Friend WithEvents btAdd As Button
End Class
