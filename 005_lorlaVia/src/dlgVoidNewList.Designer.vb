<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgVoidNewList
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
        Me.btSetAll = New System.Windows.Forms.Button
        Me.btQtyMinus = New System.Windows.Forms.Button
        Me.btQtyPlus = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.btClearAll = New System.Windows.Forms.Button
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgLV
        '
        Me.dgLV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLV.BackgroundColor = System.Drawing.Color.White
        Me.dgLV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLV.Location = New System.Drawing.Point(20, 69)
        Me.dgLV.Name = "dgLV"
        Me.dgLV.Size = New System.Drawing.Size(660, 332)
        Me.dgLV.TabIndex = 6
        '
        'btSetAll
        '
        Me.btSetAll.BackColor = System.Drawing.Color.White
        Me.btSetAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSetAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSetAll.ForeColor = System.Drawing.Color.Black
        Me.btSetAll.Location = New System.Drawing.Point(289, 18)
        Me.btSetAll.Margin = New System.Windows.Forms.Padding(4)
        Me.btSetAll.Name = "btSetAll"
        Me.btSetAll.Size = New System.Drawing.Size(95, 40)
        Me.btSetAll.TabIndex = 3
        Me.btSetAll.Text = "Set All"
        Me.btSetAll.UseVisualStyleBackColor = False
        '
        'btQtyMinus
        '
        Me.btQtyMinus.BackColor = System.Drawing.Color.White
        Me.btQtyMinus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btQtyMinus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btQtyMinus.Image = My.Resources.Resources.btn_minus_24
        Me.btQtyMinus.Location = New System.Drawing.Point(20, 18)
        Me.btQtyMinus.Margin = New System.Windows.Forms.Padding(4)
        Me.btQtyMinus.Name = "btQtyMinus"
        Me.btQtyMinus.Size = New System.Drawing.Size(70, 40)
        Me.btQtyMinus.TabIndex = 0
        Me.btQtyMinus.UseVisualStyleBackColor = False
        '
        'btQtyPlus
        '
        Me.btQtyPlus.BackColor = System.Drawing.Color.White
        Me.btQtyPlus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btQtyPlus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btQtyPlus.Image = My.Resources.Resources.btn_add_24
        Me.btQtyPlus.Location = New System.Drawing.Point(98, 18)
        Me.btQtyPlus.Margin = New System.Windows.Forms.Padding(4)
        Me.btQtyPlus.Name = "btQtyPlus"
        Me.btQtyPlus.Size = New System.Drawing.Size(70, 40)
        Me.btQtyPlus.TabIndex = 1
        Me.btQtyPlus.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cancel_Button.Image = My.Resources.Resources.delete_40
        Me.Cancel_Button.Location = New System.Drawing.Point(422, 12)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(125, 50)
        Me.Cancel_Button.TabIndex = 5
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OK_Button.Image = My.Resources.Resources.ok_42
        Me.OK_Button.Location = New System.Drawing.Point(555, 12)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(125, 50)
        Me.OK_Button.TabIndex = 4
        Me.OK_Button.Text = "OK"
        Me.OK_Button.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'btClearAll
        '
        Me.btClearAll.BackColor = System.Drawing.Color.White
        Me.btClearAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btClearAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btClearAll.ForeColor = System.Drawing.Color.Black
        Me.btClearAll.Location = New System.Drawing.Point(186, 18)
        Me.btClearAll.Margin = New System.Windows.Forms.Padding(4)
        Me.btClearAll.Name = "btClearAll"
        Me.btClearAll.Size = New System.Drawing.Size(95, 40)
        Me.btClearAll.TabIndex = 2
        Me.btClearAll.Text = "Clear All"
        Me.btClearAll.UseVisualStyleBackColor = False
        '
        'dlgVoidNewList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateGray
        Me.ClientSize = New System.Drawing.Size(700, 413)
        Me.Controls.Add(Me.btClearAll)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.btSetAll)
        Me.Controls.Add(Me.btQtyMinus)
        Me.Controls.Add(Me.btQtyPlus)
        Me.Controls.Add(Me.dgLV)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgVoidNewList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Void New List"
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgLV As System.Windows.Forms.DataGridView
    Friend WithEvents btSetAll As System.Windows.Forms.Button
    Friend WithEvents btQtyMinus As System.Windows.Forms.Button
    Friend WithEvents btQtyPlus As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents btClearAll As System.Windows.Forms.Button
End Class
