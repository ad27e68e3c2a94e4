<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgTmAttDefSchd
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.dpTimeIn = New System.Windows.Forms.DateTimePicker()
        Me.dpTimeOut = New System.Windows.Forms.DateTimePicker()
        Me.ckWorkDay = New System.Windows.Forms.CheckBox()
        Me.txtDOW = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.dpDate = New System.Windows.Forms.DateTimePicker()
        Me.lbDate = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'dpTimeIn
        '
        Me.dpTimeIn.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dpTimeIn.Location = New System.Drawing.Point(83, 70)
        Me.dpTimeIn.Name = "dpTimeIn"
        Me.dpTimeIn.ShowUpDown = True
        Me.dpTimeIn.Size = New System.Drawing.Size(115, 20)
        Me.dpTimeIn.TabIndex = 4
        '
        'dpTimeOut
        '
        Me.dpTimeOut.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dpTimeOut.Location = New System.Drawing.Point(83, 113)
        Me.dpTimeOut.Name = "dpTimeOut"
        Me.dpTimeOut.ShowUpDown = True
        Me.dpTimeOut.Size = New System.Drawing.Size(115, 20)
        Me.dpTimeOut.TabIndex = 6
        '
        'ckWorkDay
        '
        Me.ckWorkDay.AutoSize = True
        Me.ckWorkDay.Location = New System.Drawing.Point(62, 151)
        Me.ckWorkDay.Name = "ckWorkDay"
        Me.ckWorkDay.Size = New System.Drawing.Size(72, 17)
        Me.ckWorkDay.TabIndex = 7
        Me.ckWorkDay.Text = "Work day"
        Me.ckWorkDay.UseVisualStyleBackColor = True
        '
        'txtDOW
        '
        Me.txtDOW.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDOW.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDOW.Location = New System.Drawing.Point(48, 15)
        Me.txtDOW.Name = "txtDOW"
        Me.txtDOW.ReadOnly = True
        Me.txtDOW.Size = New System.Drawing.Size(170, 22)
        Me.txtDOW.TabIndex = 1
        Me.txtDOW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(59, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Time in"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(59, 97)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Time out"
        '
        'btCancel
        '
        Me.btCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Location = New System.Drawing.Point(193, 190)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 9
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'btOK
        '
        Me.btOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOK.Location = New System.Drawing.Point(112, 190)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 23)
        Me.btOK.TabIndex = 8
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'dpDate
        '
        Me.dpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpDate.Location = New System.Drawing.Point(83, 25)
        Me.dpDate.Name = "dpDate"
        Me.dpDate.Size = New System.Drawing.Size(115, 20)
        Me.dpDate.TabIndex = 2
        '
        'lbDate
        '
        Me.lbDate.AutoSize = True
        Me.lbDate.Location = New System.Drawing.Point(59, 9)
        Me.lbDate.Name = "lbDate"
        Me.lbDate.Size = New System.Drawing.Size(41, 13)
        Me.lbDate.TabIndex = 0
        Me.lbDate.Text = "Time in"
        '
        'dlgTmAttDefSchd
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(280, 225)
        Me.ControlBox = False
        Me.Controls.Add(Me.dpDate)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbDate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDOW)
        Me.Controls.Add(Me.ckWorkDay)
        Me.Controls.Add(Me.dpTimeOut)
        Me.Controls.Add(Me.dpTimeIn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "dlgTmAttDefSchd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Time Setting"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dpTimeIn As System.Windows.Forms.DateTimePicker
    Friend WithEvents dpTimeOut As System.Windows.Forms.DateTimePicker
    Friend WithEvents ckWorkDay As System.Windows.Forms.CheckBox
    Friend WithEvents txtDOW As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents dpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbDate As System.Windows.Forms.Label
End Class
