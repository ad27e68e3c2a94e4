<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgScheduleBackup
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lbInterval = New System.Windows.Forms.Label()
        Me.nuInterval = New System.Windows.Forms.NumericUpDown()
        Me.lbLastBackup = New System.Windows.Forms.Label()
        Me.txtLastBackup = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nuInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(142, 73)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 90
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'lbInterval
        '
        Me.lbInterval.AutoSize = True
        Me.lbInterval.Location = New System.Drawing.Point(12, 15)
        Me.lbInterval.Name = "lbInterval"
        Me.lbInterval.Size = New System.Drawing.Size(100, 13)
        Me.lbInterval.TabIndex = 2
        Me.lbInterval.Text = "Interval (Hours)"
        '
        'nuInterval
        '
        Me.nuInterval.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.nuInterval.Location = New System.Drawing.Point(118, 12)
        Me.nuInterval.Name = "nuInterval"
        Me.nuInterval.Size = New System.Drawing.Size(80, 20)
        Me.nuInterval.TabIndex = 3
        '
        'lbLastBackup
        '
        Me.lbLastBackup.AutoSize = True
        Me.lbLastBackup.Location = New System.Drawing.Point(12, 41)
        Me.lbLastBackup.Name = "lbLastBackup"
        Me.lbLastBackup.Size = New System.Drawing.Size(100, 13)
        Me.lbLastBackup.TabIndex = 4
        Me.lbLastBackup.Text = "Last Backup"
        '
        'txtLastBackup
        '
        Me.txtLastBackup.Location = New System.Drawing.Point(118, 38)
        Me.txtLastBackup.Name = "txtLastBackup"
        Me.txtLastBackup.ReadOnly = True
        Me.txtLastBackup.Size = New System.Drawing.Size(160, 20)
        Me.txtLastBackup.TabIndex = 5
        '
        'dlgScheduleBackup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(300, 114)
        Me.Controls.Add(Me.txtLastBackup)
        Me.Controls.Add(Me.lbLastBackup)
        Me.Controls.Add(Me.nuInterval)
        Me.Controls.Add(Me.lbInterval)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgScheduleBackup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Schedule Backup"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.nuInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lbInterval As System.Windows.Forms.Label
    Friend WithEvents nuInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbLastBackup As System.Windows.Forms.Label
    Friend WithEvents txtLastBackup As System.Windows.Forms.TextBox

End Class
