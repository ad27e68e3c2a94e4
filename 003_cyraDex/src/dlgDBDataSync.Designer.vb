<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgDBDataSync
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
        Me.lbMode = New System.Windows.Forms.Label()
        Me.lbMsg = New System.Windows.Forms.Label()
        Me.pbSync = New System.Windows.Forms.ProgressBar()
        Me.lstLog = New System.Windows.Forms.ListBox()
        Me.btCheck = New System.Windows.Forms.Button()
        Me.btSync = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbMode
        '
        Me.lbMode.AutoSize = True
        Me.lbMode.Location = New System.Drawing.Point(12, 12)
        Me.lbMode.Name = "lbMode"
        Me.lbMode.Size = New System.Drawing.Size(60, 13)
        Me.lbMode.TabIndex = 0
        Me.lbMode.Text = "Branch data"
        '
        'lbMsg
        '
        Me.lbMsg.AutoSize = True
        Me.lbMsg.Location = New System.Drawing.Point(12, 34)
        Me.lbMsg.Name = "lbMsg"
        Me.lbMsg.Size = New System.Drawing.Size(40, 13)
        Me.lbMsg.TabIndex = 1
        Me.lbMsg.Text = "Msg"
        '
        'pbSync
        '
        Me.pbSync.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbSync.Location = New System.Drawing.Point(12, 56)
        Me.pbSync.Name = "pbSync"
        Me.pbSync.Size = New System.Drawing.Size(436, 18)
        Me.pbSync.TabIndex = 2
        '
        'lstLog
        '
        Me.lstLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstLog.Location = New System.Drawing.Point(12, 82)
        Me.lstLog.Name = "lstLog"
        Me.lstLog.Size = New System.Drawing.Size(436, 210)
        Me.lstLog.TabIndex = 3
        '
        'btCheck
        '
        Me.btCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btCheck.Location = New System.Drawing.Point(12, 303)
        Me.btCheck.Name = "btCheck"
        Me.btCheck.Size = New System.Drawing.Size(90, 25)
        Me.btCheck.TabIndex = 4
        Me.btCheck.Text = "Check"
        Me.btCheck.UseVisualStyleBackColor = True
        '
        'btSync
        '
        Me.btSync.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btSync.Location = New System.Drawing.Point(108, 303)
        Me.btSync.Name = "btSync"
        Me.btSync.Size = New System.Drawing.Size(90, 25)
        Me.btSync.TabIndex = 5
        Me.btSync.Text = "Sync"
        Me.btSync.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.Location = New System.Drawing.Point(358, 303)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 25)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "Close"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'dlgDBDataSync
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 340)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.btSync)
        Me.Controls.Add(Me.btCheck)
        Me.Controls.Add(Me.lstLog)
        Me.Controls.Add(Me.pbSync)
        Me.Controls.Add(Me.lbMsg)
        Me.Controls.Add(Me.lbMode)
        Me.MinimizeBox = False
        Me.Name = "dlgDBDataSync"
        Me.ShowInTaskbar = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sync Data"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbMode As System.Windows.Forms.Label
    Friend WithEvents lbMsg As System.Windows.Forms.Label
    Friend WithEvents pbSync As System.Windows.Forms.ProgressBar
    Friend WithEvents lstLog As System.Windows.Forms.ListBox
    Friend WithEvents btCheck As System.Windows.Forms.Button
    Friend WithEvents btSync As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
