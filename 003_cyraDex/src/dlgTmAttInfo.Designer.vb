<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgTmAttInfo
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
        Me.lbUser = New System.Windows.Forms.Label()
        Me.cbUser = New System.Windows.Forms.ComboBox()
        Me.lbType = New System.Windows.Forms.Label()
        Me.cbType = New System.Windows.Forms.ComboBox()
        Me.lbDate = New System.Windows.Forms.Label()
        Me.dpDate = New System.Windows.Forms.DateTimePicker()
        Me.lbTime = New System.Windows.Forms.Label()
        Me.dpTime = New System.Windows.Forms.DateTimePicker()
        Me.lbReason = New System.Windows.Forms.Label()
        Me.txtReason = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(202, 153)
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
        'lbUser
        '
        Me.lbUser.AutoSize = True
        Me.lbUser.Location = New System.Drawing.Point(12, 15)
        Me.lbUser.Name = "lbUser"
        Me.lbUser.Size = New System.Drawing.Size(90, 13)
        Me.lbUser.TabIndex = 2
        Me.lbUser.Text = "User"
        '
        'cbUser
        '
        Me.cbUser.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbUser.FormattingEnabled = True
        Me.cbUser.Location = New System.Drawing.Point(108, 12)
        Me.cbUser.Name = "cbUser"
        Me.cbUser.Size = New System.Drawing.Size(240, 21)
        Me.cbUser.TabIndex = 3
        '
        'lbType
        '
        Me.lbType.AutoSize = True
        Me.lbType.Location = New System.Drawing.Point(12, 42)
        Me.lbType.Name = "lbType"
        Me.lbType.Size = New System.Drawing.Size(90, 13)
        Me.lbType.TabIndex = 4
        Me.lbType.Text = "Type"
        '
        'cbType
        '
        Me.cbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbType.FormattingEnabled = True
        Me.cbType.Location = New System.Drawing.Point(108, 39)
        Me.cbType.Name = "cbType"
        Me.cbType.Size = New System.Drawing.Size(140, 21)
        Me.cbType.TabIndex = 5
        '
        'lbDate
        '
        Me.lbDate.AutoSize = True
        Me.lbDate.Location = New System.Drawing.Point(12, 69)
        Me.lbDate.Name = "lbDate"
        Me.lbDate.Size = New System.Drawing.Size(90, 13)
        Me.lbDate.TabIndex = 6
        Me.lbDate.Text = "Date"
        '
        'dpDate
        '
        Me.dpDate.CustomFormat = "dd/MM/yyyy"
        Me.dpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpDate.Location = New System.Drawing.Point(108, 66)
        Me.dpDate.Name = "dpDate"
        Me.dpDate.Size = New System.Drawing.Size(140, 20)
        Me.dpDate.TabIndex = 7
        '
        'lbTime
        '
        Me.lbTime.AutoSize = True
        Me.lbTime.Location = New System.Drawing.Point(12, 95)
        Me.lbTime.Name = "lbTime"
        Me.lbTime.Size = New System.Drawing.Size(90, 13)
        Me.lbTime.TabIndex = 8
        Me.lbTime.Text = "Time"
        '
        'dpTime
        '
        Me.dpTime.CustomFormat = "HH:mm:ss"
        Me.dpTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpTime.ShowUpDown = True
        Me.dpTime.Location = New System.Drawing.Point(108, 92)
        Me.dpTime.Name = "dpTime"
        Me.dpTime.Size = New System.Drawing.Size(140, 20)
        Me.dpTime.TabIndex = 9
        '
        'lbReason
        '
        Me.lbReason.AutoSize = True
        Me.lbReason.Location = New System.Drawing.Point(12, 121)
        Me.lbReason.Name = "lbReason"
        Me.lbReason.Size = New System.Drawing.Size(90, 13)
        Me.lbReason.TabIndex = 10
        Me.lbReason.Text = "Reason"
        '
        'txtReason
        '
        Me.txtReason.Location = New System.Drawing.Point(108, 118)
        Me.txtReason.Name = "txtReason"
        Me.txtReason.Size = New System.Drawing.Size(240, 20)
        Me.txtReason.TabIndex = 11
        '
        'dlgTmAttInfo
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(360, 194)
        Me.Controls.Add(Me.txtReason)
        Me.Controls.Add(Me.lbReason)
        Me.Controls.Add(Me.dpTime)
        Me.Controls.Add(Me.lbTime)
        Me.Controls.Add(Me.dpDate)
        Me.Controls.Add(Me.lbDate)
        Me.Controls.Add(Me.cbType)
        Me.Controls.Add(Me.lbType)
        Me.Controls.Add(Me.cbUser)
        Me.Controls.Add(Me.lbUser)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgTmAttInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Time Attendance Info"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lbUser As System.Windows.Forms.Label
    Friend WithEvents cbUser As System.Windows.Forms.ComboBox
    Friend WithEvents lbType As System.Windows.Forms.Label
    Friend WithEvents cbType As System.Windows.Forms.ComboBox
    Friend WithEvents lbDate As System.Windows.Forms.Label
    Friend WithEvents dpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbTime As System.Windows.Forms.Label
    Friend WithEvents dpTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbReason As System.Windows.Forms.Label
    Friend WithEvents txtReason As System.Windows.Forms.TextBox

End Class
