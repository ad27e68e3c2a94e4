<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgOrder_Wait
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbMsg = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lbMsg
        '
        Me.lbMsg.BackColor = System.Drawing.Color.Transparent
        Me.lbMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!)
        Me.lbMsg.ForeColor = System.Drawing.Color.White
        Me.lbMsg.Name = "lbMsg"
        Me.lbMsg.Text = "Please wait ..."
        Me.lbMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dlgOrder_Wait
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(320, 100)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbMsg)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "dlgOrder_Wait"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgOrder_Wait"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lbMsg As System.Windows.Forms.Label
End Class
