<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgOrder_CreateTableNumber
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
        Me.lbTableNum = New System.Windows.Forms.Label()
        Me.lbLenX = New System.Windows.Forms.Label()
        Me.lbLenY = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTableNum = New System.Windows.Forms.TextBox()
        Me.txtLenX = New System.Windows.Forms.TextBox()
        Me.txtLenY = New System.Windows.Forms.TextBox()
        Me.txtAngle = New System.Windows.Forms.TextBox()
        Me.CtlPadNum1 = New cyraDex.ctlPadNum()
        Me.cbTblGrp = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(9, 529)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(225, 66)
        Me.TableLayoutPanel1.TabIndex = 11
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.Color.Gray
        Me.OK_Button.BackgroundImage = My.Resources.Resources.img_bt_2
        Me.OK_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.OK_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OK_Button.ForeColor = System.Drawing.Color.White
        Me.OK_Button.Location = New System.Drawing.Point(115, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(107, 60)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.BackColor = System.Drawing.Color.Tomato
        Me.Cancel_Button.BackgroundImage = My.Resources.Resources.img_bt_6
        Me.Cancel_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cancel_Button.ForeColor = System.Drawing.Color.White
        Me.Cancel_Button.Location = New System.Drawing.Point(3, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(106, 60)
        Me.Cancel_Button.TabIndex = 0
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'lbTableNum
        '
        Me.lbTableNum.AutoSize = True
        Me.lbTableNum.BackColor = System.Drawing.Color.Transparent
        Me.lbTableNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTableNum.ForeColor = System.Drawing.Color.White
        Me.lbTableNum.Location = New System.Drawing.Point(17, 15)
        Me.lbTableNum.Name = "lbTableNum"
        Me.lbTableNum.Size = New System.Drawing.Size(80, 24)
        Me.lbTableNum.TabIndex = 0
        Me.lbTableNum.Text = "Table #"
        '
        'lbLenX
        '
        Me.lbLenX.AutoSize = True
        Me.lbLenX.BackColor = System.Drawing.Color.Transparent
        Me.lbLenX.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLenX.ForeColor = System.Drawing.Color.White
        Me.lbLenX.Location = New System.Drawing.Point(17, 99)
        Me.lbLenX.Name = "lbLenX"
        Me.lbLenX.Size = New System.Drawing.Size(63, 24)
        Me.lbLenX.TabIndex = 4
        Me.lbLenX.Text = "Width"
        '
        'lbLenY
        '
        Me.lbLenY.AutoSize = True
        Me.lbLenY.BackColor = System.Drawing.Color.Transparent
        Me.lbLenY.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLenY.ForeColor = System.Drawing.Color.White
        Me.lbLenY.Location = New System.Drawing.Point(17, 140)
        Me.lbLenY.Name = "lbLenY"
        Me.lbLenY.Size = New System.Drawing.Size(71, 24)
        Me.lbLenY.TabIndex = 6
        Me.lbLenY.Text = "Height"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(17, 181)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 24)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Angle"
        '
        'txtTableNum
        '
        Me.txtTableNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTableNum.Location = New System.Drawing.Point(108, 10)
        Me.txtTableNum.MaxLength = 7
        Me.txtTableNum.Name = "txtTableNum"
        Me.txtTableNum.Size = New System.Drawing.Size(117, 35)
        Me.txtTableNum.TabIndex = 1
        '
        'txtLenX
        '
        Me.txtLenX.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLenX.Location = New System.Drawing.Point(108, 94)
        Me.txtLenX.Name = "txtLenX"
        Me.txtLenX.Size = New System.Drawing.Size(117, 35)
        Me.txtLenX.TabIndex = 5
        '
        'txtLenY
        '
        Me.txtLenY.BackColor = System.Drawing.Color.Lavender
        Me.txtLenY.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLenY.Location = New System.Drawing.Point(108, 135)
        Me.txtLenY.Name = "txtLenY"
        Me.txtLenY.Size = New System.Drawing.Size(117, 35)
        Me.txtLenY.TabIndex = 7
        '
        'txtAngle
        '
        Me.txtAngle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAngle.Location = New System.Drawing.Point(108, 176)
        Me.txtAngle.Name = "txtAngle"
        Me.txtAngle.Size = New System.Drawing.Size(117, 35)
        Me.txtAngle.TabIndex = 9
        '
        'CtlPadNum1
        '
        Me.CtlPadNum1.BackColor = System.Drawing.Color.Transparent
        Me.CtlPadNum1.KeyDot = False
        Me.CtlPadNum1.KeyMinus = False
        Me.CtlPadNum1.Location = New System.Drawing.Point(13, 219)
        Me.CtlPadNum1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CtlPadNum1.Name = "CtlPadNum1"
        Me.CtlPadNum1.Size = New System.Drawing.Size(217, 286)
        Me.CtlPadNum1.TabIndex = 10
        Me.CtlPadNum1.TextBoxControl = Nothing
        '
        'cbTblGrp
        '
        Me.cbTblGrp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTblGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTblGrp.FormattingEnabled = True
        Me.cbTblGrp.Location = New System.Drawing.Point(108, 51)
        Me.cbTblGrp.Name = "cbTblGrp"
        Me.cbTblGrp.Size = New System.Drawing.Size(117, 37)
        Me.cbTblGrp.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(17, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 24)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Group"
        '
        'dlgOrder_CreateTableNumber
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.OliveDrab
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(239, 591)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbTblGrp)
        Me.Controls.Add(Me.txtAngle)
        Me.Controls.Add(Me.txtLenY)
        Me.Controls.Add(Me.txtLenX)
        Me.Controls.Add(Me.txtTableNum)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbLenY)
        Me.Controls.Add(Me.lbLenX)
        Me.Controls.Add(Me.lbTableNum)
        Me.Controls.Add(Me.CtlPadNum1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgOrder_CreateTableNumber"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Property"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents CtlPadNum1 As cyraDex.ctlPadNum
    Friend WithEvents lbTableNum As System.Windows.Forms.Label
    Friend WithEvents lbLenX As System.Windows.Forms.Label
    Friend WithEvents lbLenY As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTableNum As System.Windows.Forms.TextBox
    Friend WithEvents txtLenX As System.Windows.Forms.TextBox
    Friend WithEvents txtLenY As System.Windows.Forms.TextBox
    Friend WithEvents txtAngle As System.Windows.Forms.TextBox
    Friend WithEvents cbTblGrp As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
