<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTmtSchd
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
        Me.dgLVDef = New System.Windows.Forms.DataGridView()
        Me.btAdd = New System.Windows.Forms.Button()
        Me.btDelete = New System.Windows.Forms.Button()
        Me.dgLVSchd = New System.Windows.Forms.DataGridView()
        CType(Me.dgLVDef, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgLVSchd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgLVDef
        '
        Me.dgLVDef.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLVDef.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLVDef.Location = New System.Drawing.Point(12, 12)
        Me.dgLVDef.Name = "dgLVDef"
        Me.dgLVDef.Size = New System.Drawing.Size(735, 117)
        Me.dgLVDef.TabIndex = 0
        '
        'btAdd
        '
        Me.btAdd.Location = New System.Drawing.Point(12, 135)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(75, 23)
        Me.btAdd.TabIndex = 1
        Me.btAdd.Text = "Add"
        Me.btAdd.UseVisualStyleBackColor = True
        '
        'btDelete
        '
        Me.btDelete.Location = New System.Drawing.Point(93, 135)
        Me.btDelete.Name = "btDelete"
        Me.btDelete.Size = New System.Drawing.Size(75, 23)
        Me.btDelete.TabIndex = 2
        Me.btDelete.Text = "Delete"
        Me.btDelete.UseVisualStyleBackColor = True
        '
        'dgLVSchd
        '
        Me.dgLVSchd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLVSchd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLVSchd.Location = New System.Drawing.Point(12, 164)
        Me.dgLVSchd.Name = "dgLVSchd"
        Me.dgLVSchd.Size = New System.Drawing.Size(735, 269)
        Me.dgLVSchd.TabIndex = 3
        '
        'frmTmtSchd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(759, 445)
        Me.Controls.Add(Me.btDelete)
        Me.Controls.Add(Me.btAdd)
        Me.Controls.Add(Me.dgLVSchd)
        Me.Controls.Add(Me.dgLVDef)
        Me.Name = "frmTmtSchd"
        Me.Text = "frmPmtSchd"
        CType(Me.dgLVDef, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgLVSchd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dgLVDef As DataGridView
    Friend WithEvents btAdd As Button
    Friend WithEvents btDelete As Button
    Friend WithEvents dgLVSchd As DataGridView
End Class
