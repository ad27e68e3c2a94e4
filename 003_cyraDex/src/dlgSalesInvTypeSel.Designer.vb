<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSalesInvTypeSel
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
        Me.btCustomer = New System.Windows.Forms.Button()
        Me.btFranchise = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btCustomer
        '
        Me.btCustomer.Location = New System.Drawing.Point(19, 17)
        Me.btCustomer.Name = "btCustomer"
        Me.btCustomer.Size = New System.Drawing.Size(107, 60)
        Me.btCustomer.TabIndex = 0
        Me.btCustomer.Text = "Customer"
        Me.btCustomer.UseVisualStyleBackColor = True
        '
        'btFranchise
        '
        Me.btFranchise.Location = New System.Drawing.Point(142, 17)
        Me.btFranchise.Name = "btFranchise"
        Me.btFranchise.Size = New System.Drawing.Size(107, 60)
        Me.btFranchise.TabIndex = 1
        Me.btFranchise.Text = "Franchise"
        Me.btFranchise.UseVisualStyleBackColor = True
        '
        'dlgSalesInvTypeSel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(268, 101)
        Me.Controls.Add(Me.btFranchise)
        Me.Controls.Add(Me.btCustomer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSalesInvTypeSel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sales Invoice Type"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btCustomer As System.Windows.Forms.Button
    Friend WithEvents btFranchise As System.Windows.Forms.Button
End Class
