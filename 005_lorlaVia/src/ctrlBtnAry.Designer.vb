<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlBtnAry
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.pnlItm = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'pnlItm
        '
        Me.pnlItm.AutoScroll = True
        Me.pnlItm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlItm.Location = New System.Drawing.Point(0, 0)
        Me.pnlItm.Name = "pnlItm"
        Me.pnlItm.Size = New System.Drawing.Size(305, 259)
        Me.pnlItm.TabIndex = 0
        '
        'ctrlBtnAry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.pnlItm)
        Me.Name = "ctrlBtnAry"
        Me.Size = New System.Drawing.Size(305, 259)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlItm As System.Windows.Forms.Panel

End Class
