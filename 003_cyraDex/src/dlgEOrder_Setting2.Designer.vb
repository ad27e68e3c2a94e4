<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgEOrder_Setting2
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtOrderRcvPntName = New System.Windows.Forms.TextBox
        Me.ckAutoSend = New System.Windows.Forms.CheckBox
        Me.tabSetting = New System.Windows.Forms.TabControl
        Me.tpGeneral = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ckOrderRcvScanOrder = New System.Windows.Forms.CheckBox
        Me.ckOrderRcvDelivery = New System.Windows.Forms.CheckBox
        Me.ckOrderRcvPickup = New System.Windows.Forms.CheckBox
        Me.ckOrderRcvDineIn = New System.Windows.Forms.CheckBox
        Me.ckPrintRcpWhenFullPayment = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCashierUsername = New System.Windows.Forms.TextBox
        Me.ckSendKtnWhenTableExists = New System.Windows.Forms.CheckBox
        Me.ckPreviewQRCode = New System.Windows.Forms.CheckBox
        Me.ckUseDynamicQRCode = New System.Windows.Forms.CheckBox
        Me.ckOdrRevNoShowAmount = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtSettingPwd = New System.Windows.Forms.TextBox
        Me.txtSettingConPwd = New System.Windows.Forms.TextBox
        Me.ckPlaySoundWhenOrderReceived = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tabSetting.SuspendLayout()
        Me.tpGeneral.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(720, 536)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 33)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 27)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(88, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(78, 27)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 57)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 15)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Printer Name"
        '
        'txtOrderRcvPntName
        '
        Me.txtOrderRcvPntName.Location = New System.Drawing.Point(93, 54)
        Me.txtOrderRcvPntName.MaxLength = 0
        Me.txtOrderRcvPntName.Name = "txtOrderRcvPntName"
        Me.txtOrderRcvPntName.Size = New System.Drawing.Size(225, 21)
        Me.txtOrderRcvPntName.TabIndex = 1
        '
        'ckAutoSend
        '
        Me.ckAutoSend.AutoSize = True
        Me.ckAutoSend.Location = New System.Drawing.Point(15, 130)
        Me.ckAutoSend.Name = "ckAutoSend"
        Me.ckAutoSend.Size = New System.Drawing.Size(285, 19)
        Me.ckAutoSend.TabIndex = 2
        Me.ckAutoSend.Text = "Scan the order and send it directly to the kitchen"
        Me.ckAutoSend.UseVisualStyleBackColor = True
        '
        'tabSetting
        '
        Me.tabSetting.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabSetting.Controls.Add(Me.tpGeneral)
        Me.tabSetting.Location = New System.Drawing.Point(0, -1)
        Me.tabSetting.Name = "tabSetting"
        Me.tabSetting.SelectedIndex = 0
        Me.tabSetting.Size = New System.Drawing.Size(894, 534)
        Me.tabSetting.TabIndex = 1
        '
        'tpGeneral
        '
        Me.tpGeneral.Controls.Add(Me.ckPlaySoundWhenOrderReceived)
        Me.tpGeneral.Controls.Add(Me.GroupBox2)
        Me.tpGeneral.Controls.Add(Me.ckPrintRcpWhenFullPayment)
        Me.tpGeneral.Controls.Add(Me.Label1)
        Me.tpGeneral.Controls.Add(Me.txtCashierUsername)
        Me.tpGeneral.Controls.Add(Me.ckSendKtnWhenTableExists)
        Me.tpGeneral.Controls.Add(Me.ckPreviewQRCode)
        Me.tpGeneral.Controls.Add(Me.ckUseDynamicQRCode)
        Me.tpGeneral.Controls.Add(Me.ckOdrRevNoShowAmount)
        Me.tpGeneral.Controls.Add(Me.GroupBox1)
        Me.tpGeneral.Controls.Add(Me.ckAutoSend)
        Me.tpGeneral.Location = New System.Drawing.Point(4, 24)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGeneral.Size = New System.Drawing.Size(886, 506)
        Me.tpGeneral.TabIndex = 0
        Me.tpGeneral.Text = "General"
        Me.tpGeneral.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ckOrderRcvScanOrder)
        Me.GroupBox2.Controls.Add(Me.ckOrderRcvDelivery)
        Me.GroupBox2.Controls.Add(Me.ckOrderRcvPickup)
        Me.GroupBox2.Controls.Add(Me.ckOrderRcvDineIn)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtOrderRcvPntName)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(333, 87)
        Me.GroupBox2.TabIndex = 33
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Print Order Received"
        '
        'ckOrderRcvScanOrder
        '
        Me.ckOrderRcvScanOrder.AutoSize = True
        Me.ckOrderRcvScanOrder.Location = New System.Drawing.Point(15, 25)
        Me.ckOrderRcvScanOrder.Name = "ckOrderRcvScanOrder"
        Me.ckOrderRcvScanOrder.Size = New System.Drawing.Size(88, 19)
        Me.ckOrderRcvScanOrder.TabIndex = 33
        Me.ckOrderRcvScanOrder.Text = "Scan Order"
        Me.ckOrderRcvScanOrder.UseVisualStyleBackColor = True
        '
        'ckOrderRcvDelivery
        '
        Me.ckOrderRcvDelivery.AutoSize = True
        Me.ckOrderRcvDelivery.Location = New System.Drawing.Point(249, 25)
        Me.ckOrderRcvDelivery.Name = "ckOrderRcvDelivery"
        Me.ckOrderRcvDelivery.Size = New System.Drawing.Size(69, 19)
        Me.ckOrderRcvDelivery.TabIndex = 32
        Me.ckOrderRcvDelivery.Text = "Delivery"
        Me.ckOrderRcvDelivery.UseVisualStyleBackColor = True
        '
        'ckOrderRcvPickup
        '
        Me.ckOrderRcvPickup.AutoSize = True
        Me.ckOrderRcvPickup.Location = New System.Drawing.Point(180, 25)
        Me.ckOrderRcvPickup.Name = "ckOrderRcvPickup"
        Me.ckOrderRcvPickup.Size = New System.Drawing.Size(63, 19)
        Me.ckOrderRcvPickup.TabIndex = 31
        Me.ckOrderRcvPickup.Text = "Pickup"
        Me.ckOrderRcvPickup.UseVisualStyleBackColor = True
        '
        'ckOrderRcvDineIn
        '
        Me.ckOrderRcvDineIn.AutoSize = True
        Me.ckOrderRcvDineIn.Location = New System.Drawing.Point(109, 25)
        Me.ckOrderRcvDineIn.Name = "ckOrderRcvDineIn"
        Me.ckOrderRcvDineIn.Size = New System.Drawing.Size(65, 19)
        Me.ckOrderRcvDineIn.TabIndex = 30
        Me.ckOrderRcvDineIn.Text = "Dine In"
        Me.ckOrderRcvDineIn.UseVisualStyleBackColor = True
        '
        'ckPrintRcpWhenFullPayment
        '
        Me.ckPrintRcpWhenFullPayment.AutoSize = True
        Me.ckPrintRcpWhenFullPayment.Location = New System.Drawing.Point(15, 285)
        Me.ckPrintRcpWhenFullPayment.Name = "ckPrintRcpWhenFullPayment"
        Me.ckPrintRcpWhenFullPayment.Size = New System.Drawing.Size(289, 19)
        Me.ckPrintRcpWhenFullPayment.TabIndex = 32
        Me.ckPrintRcpWhenFullPayment.Text = "Scan order Print Receipt when payment is made"
        Me.ckPrintRcpWhenFullPayment.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 261)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 15)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Cashier Username"
        '
        'txtCashierUsername
        '
        Me.txtCashierUsername.Location = New System.Drawing.Point(128, 258)
        Me.txtCashierUsername.MaxLength = 0
        Me.txtCashierUsername.Name = "txtCashierUsername"
        Me.txtCashierUsername.Size = New System.Drawing.Size(252, 21)
        Me.txtCashierUsername.TabIndex = 30
        '
        'ckSendKtnWhenTableExists
        '
        Me.ckSendKtnWhenTableExists.AutoSize = True
        Me.ckSendKtnWhenTableExists.Location = New System.Drawing.Point(34, 151)
        Me.ckSendKtnWhenTableExists.Name = "ckSendKtnWhenTableExists"
        Me.ckSendKtnWhenTableExists.Size = New System.Drawing.Size(123, 19)
        Me.ckSendKtnWhenTableExists.TabIndex = 29
        Me.ckSendKtnWhenTableExists.Text = "Only if table exists"
        Me.ckSendKtnWhenTableExists.UseVisualStyleBackColor = True
        '
        'ckPreviewQRCode
        '
        Me.ckPreviewQRCode.AutoSize = True
        Me.ckPreviewQRCode.Location = New System.Drawing.Point(34, 226)
        Me.ckPreviewQRCode.Name = "ckPreviewQRCode"
        Me.ckPreviewQRCode.Size = New System.Drawing.Size(131, 19)
        Me.ckPreviewQRCode.TabIndex = 28
        Me.ckPreviewQRCode.Text = "Show Print Preview"
        Me.ckPreviewQRCode.UseVisualStyleBackColor = True
        '
        'ckUseDynamicQRCode
        '
        Me.ckUseDynamicQRCode.AutoSize = True
        Me.ckUseDynamicQRCode.Location = New System.Drawing.Point(15, 201)
        Me.ckUseDynamicQRCode.Name = "ckUseDynamicQRCode"
        Me.ckUseDynamicQRCode.Size = New System.Drawing.Size(150, 19)
        Me.ckUseDynamicQRCode.TabIndex = 27
        Me.ckUseDynamicQRCode.Text = "Use dynamic QR Code"
        Me.ckUseDynamicQRCode.UseVisualStyleBackColor = True
        '
        'ckOdrRevNoShowAmount
        '
        Me.ckOdrRevNoShowAmount.AutoSize = True
        Me.ckOdrRevNoShowAmount.Location = New System.Drawing.Point(15, 176)
        Me.ckOdrRevNoShowAmount.Name = "ckOdrRevNoShowAmount"
        Me.ckOdrRevNoShowAmount.Size = New System.Drawing.Size(225, 19)
        Me.ckOdrRevNoShowAmount.TabIndex = 26
        Me.ckOdrRevNoShowAmount.Text = "Order Received do not show amount"
        Me.ckOdrRevNoShowAmount.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.txtSettingPwd)
        Me.GroupBox1.Controls.Add(Me.txtSettingConPwd)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 400)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(295, 88)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Setting Password"
        Me.GroupBox1.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(13, 32)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(61, 15)
        Me.Label27.TabIndex = 14
        Me.Label27.Text = "Password"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(13, 59)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(107, 15)
        Me.Label28.TabIndex = 16
        Me.Label28.Text = "Confirm Password"
        '
        'txtSettingPwd
        '
        Me.txtSettingPwd.Location = New System.Drawing.Point(126, 29)
        Me.txtSettingPwd.MaxLength = 1000
        Me.txtSettingPwd.Name = "txtSettingPwd"
        Me.txtSettingPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSettingPwd.Size = New System.Drawing.Size(159, 21)
        Me.txtSettingPwd.TabIndex = 13
        '
        'txtSettingConPwd
        '
        Me.txtSettingConPwd.Location = New System.Drawing.Point(126, 56)
        Me.txtSettingConPwd.MaxLength = 1000
        Me.txtSettingConPwd.Name = "txtSettingConPwd"
        Me.txtSettingConPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSettingConPwd.Size = New System.Drawing.Size(159, 21)
        Me.txtSettingConPwd.TabIndex = 15
        '
        'ckPlaySoundWhenOrderReceived
        '
        Me.ckPlaySoundWhenOrderReceived.AutoSize = True
        Me.ckPlaySoundWhenOrderReceived.Location = New System.Drawing.Point(15, 105)
        Me.ckPlaySoundWhenOrderReceived.Name = "ckPlaySoundWhenOrderReceived"
        Me.ckPlaySoundWhenOrderReceived.Size = New System.Drawing.Size(212, 19)
        Me.ckPlaySoundWhenOrderReceived.TabIndex = 34
        Me.ckPlaySoundWhenOrderReceived.Text = "Play sound when order is received"
        Me.ckPlaySoundWhenOrderReceived.UseVisualStyleBackColor = True
        Me.ckPlaySoundWhenOrderReceived.Visible = False
        '
        'dlgEOrder_Setting2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(894, 571)
        Me.Controls.Add(Me.tabSetting)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgEOrder_Setting2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Setting"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tabSetting.ResumeLayout(False)
        Me.tpGeneral.ResumeLayout(False)
        Me.tpGeneral.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtOrderRcvPntName As System.Windows.Forms.TextBox
    Friend WithEvents ckAutoSend As System.Windows.Forms.CheckBox
    Friend WithEvents tabSetting As System.Windows.Forms.TabControl
    Friend WithEvents tpGeneral As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtSettingPwd As System.Windows.Forms.TextBox
    Friend WithEvents txtSettingConPwd As System.Windows.Forms.TextBox
    Friend WithEvents ckOdrRevNoShowAmount As System.Windows.Forms.CheckBox
    Friend WithEvents ckUseDynamicQRCode As System.Windows.Forms.CheckBox
    Friend WithEvents ckPreviewQRCode As System.Windows.Forms.CheckBox
    Friend WithEvents ckSendKtnWhenTableExists As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCashierUsername As System.Windows.Forms.TextBox
    Friend WithEvents ckPrintRcpWhenFullPayment As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ckOrderRcvScanOrder As System.Windows.Forms.CheckBox
    Friend WithEvents ckOrderRcvDelivery As System.Windows.Forms.CheckBox
    Friend WithEvents ckOrderRcvPickup As System.Windows.Forms.CheckBox
    Friend WithEvents ckOrderRcvDineIn As System.Windows.Forms.CheckBox
    Friend WithEvents ckPlaySoundWhenOrderReceived As System.Windows.Forms.CheckBox

End Class
