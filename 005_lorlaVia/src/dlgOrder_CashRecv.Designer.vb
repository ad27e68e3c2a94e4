<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgOrder_CashRecv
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
        Me.components = New System.ComponentModel.Container()
        Me.lbTitle = New System.Windows.Forms.Label()
        Me.lbTotal = New System.Windows.Forms.Label()
        Me.txtTotalAmt = New System.Windows.Forms.TextBox()
        Me.lbPaid = New System.Windows.Forms.Label()
        Me.txtPaidAmt = New System.Windows.Forms.TextBox()
        Me.lbBal = New System.Windows.Forms.Label()
        Me.txtBalAmt = New System.Windows.Forms.TextBox()
        Me.lbPymType = New System.Windows.Forms.Label()
        Me.txtPaymentAmt = New System.Windows.Forms.TextBox()
        Me.lbChange = New System.Windows.Forms.Label()
        Me.txtChangeAmt = New System.Windows.Forms.TextBox()
        Me.ckSvcFee = New System.Windows.Forms.CheckBox()
        Me.dgPym = New System.Windows.Forms.DataGridView()
        Me.pnlPymType = New System.Windows.Forms.FlowLayoutPanel()
        Me.CtlPadNum1 = New lorlaVia.ctlPadNum()
        Me.btClearPym = New System.Windows.Forms.Button()
        Me.btCst = New System.Windows.Forms.Button()
        Me.btRevPay = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        CType(Me.dgPym, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbTitle
        '
        Me.lbTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18!)
        Me.lbTitle.ForeColor = System.Drawing.Color.White
        Me.lbTitle.Location = New System.Drawing.Point(12, 9)
        Me.lbTitle.Size = New System.Drawing.Size(560, 30)
        Me.lbTitle.Text = "Payment"
        Me.lbTitle.Name = "lbTitle"
        '
        'lbTotal
        '
        Me.lbTotal.BackColor = System.Drawing.Color.Transparent
        Me.lbTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lbTotal.ForeColor = System.Drawing.Color.White
        Me.lbTotal.Location = New System.Drawing.Point(12, 50)
        Me.lbTotal.Size = New System.Drawing.Size(130, 30)
        Me.lbTotal.Text = "Total"
        Me.lbTotal.Name = "lbTotal"
        '
        'txtTotalAmt
        '
        Me.txtTotalAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.txtTotalAmt.Location = New System.Drawing.Point(145, 47)
        Me.txtTotalAmt.Size = New System.Drawing.Size(170, 31)
        Me.txtTotalAmt.TabIndex = 10
        Me.txtTotalAmt.ReadOnly = True
        Me.txtTotalAmt.BackColor = System.Drawing.SystemColors.ControlDark
        Me.txtTotalAmt.ForeColor = System.Drawing.Color.White
        Me.txtTotalAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotalAmt.Name = "txtTotalAmt"
        '
        'lbPaid
        '
        Me.lbPaid.BackColor = System.Drawing.Color.Transparent
        Me.lbPaid.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lbPaid.ForeColor = System.Drawing.Color.White
        Me.lbPaid.Location = New System.Drawing.Point(12, 88)
        Me.lbPaid.Size = New System.Drawing.Size(130, 30)
        Me.lbPaid.Text = "Paid"
        Me.lbPaid.Name = "lbPaid"
        '
        'txtPaidAmt
        '
        Me.txtPaidAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.txtPaidAmt.Location = New System.Drawing.Point(145, 85)
        Me.txtPaidAmt.Size = New System.Drawing.Size(170, 31)
        Me.txtPaidAmt.TabIndex = 11
        Me.txtPaidAmt.ReadOnly = True
        Me.txtPaidAmt.BackColor = System.Drawing.SystemColors.ControlDark
        Me.txtPaidAmt.ForeColor = System.Drawing.Color.White
        Me.txtPaidAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaidAmt.Name = "txtPaidAmt"
        '
        'lbBal
        '
        Me.lbBal.BackColor = System.Drawing.Color.Transparent
        Me.lbBal.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lbBal.ForeColor = System.Drawing.Color.White
        Me.lbBal.Location = New System.Drawing.Point(12, 126)
        Me.lbBal.Size = New System.Drawing.Size(130, 30)
        Me.lbBal.Text = "Balance"
        Me.lbBal.Name = "lbBal"
        '
        'txtBalAmt
        '
        Me.txtBalAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.txtBalAmt.Location = New System.Drawing.Point(145, 123)
        Me.txtBalAmt.Size = New System.Drawing.Size(170, 31)
        Me.txtBalAmt.TabIndex = 12
        Me.txtBalAmt.ReadOnly = True
        Me.txtBalAmt.BackColor = System.Drawing.SystemColors.ControlDark
        Me.txtBalAmt.ForeColor = System.Drawing.Color.White
        Me.txtBalAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBalAmt.Name = "txtBalAmt"
        '
        'lbPymType
        '
        Me.lbPymType.BackColor = System.Drawing.Color.Transparent
        Me.lbPymType.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lbPymType.ForeColor = System.Drawing.Color.Yellow
        Me.lbPymType.Location = New System.Drawing.Point(12, 170)
        Me.lbPymType.Size = New System.Drawing.Size(130, 30)
        Me.lbPymType.Text = "Cash"
        Me.lbPymType.Name = "lbPymType"
        '
        'txtPaymentAmt
        '
        Me.txtPaymentAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!)
        Me.txtPaymentAmt.Location = New System.Drawing.Point(145, 164)
        Me.txtPaymentAmt.Size = New System.Drawing.Size(170, 38)
        Me.txtPaymentAmt.TabIndex = 0
        Me.txtPaymentAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymentAmt.Name = "txtPaymentAmt"
        '
        'lbChange
        '
        Me.lbChange.BackColor = System.Drawing.Color.Transparent
        Me.lbChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lbChange.ForeColor = System.Drawing.Color.White
        Me.lbChange.Location = New System.Drawing.Point(12, 214)
        Me.lbChange.Size = New System.Drawing.Size(130, 30)
        Me.lbChange.Text = "Change"
        Me.lbChange.Name = "lbChange"
        '
        'txtChangeAmt
        '
        Me.txtChangeAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.txtChangeAmt.Location = New System.Drawing.Point(145, 211)
        Me.txtChangeAmt.Size = New System.Drawing.Size(170, 31)
        Me.txtChangeAmt.TabIndex = 13
        Me.txtChangeAmt.ReadOnly = True
        Me.txtChangeAmt.BackColor = System.Drawing.SystemColors.ControlDark
        Me.txtChangeAmt.ForeColor = System.Drawing.Color.White
        Me.txtChangeAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtChangeAmt.Name = "txtChangeAmt"
        '
        'ckSvcFee
        '
        Me.ckSvcFee.BackColor = System.Drawing.Color.Transparent
        Me.ckSvcFee.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!)
        Me.ckSvcFee.ForeColor = System.Drawing.Color.White
        Me.ckSvcFee.Location = New System.Drawing.Point(12, 252)
        Me.ckSvcFee.Size = New System.Drawing.Size(300, 26)
        Me.ckSvcFee.TabIndex = 14
        Me.ckSvcFee.Name = "ckSvcFee"
        '
        'dgPym
        '
        Me.dgPym.AllowUserToAddRows = False
        Me.dgPym.AllowUserToDeleteRows = False
        Me.dgPym.AllowUserToResizeRows = False
        Me.dgPym.BackgroundColor = System.Drawing.Color.Gray
        Me.dgPym.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPym.Location = New System.Drawing.Point(12, 284)
        Me.dgPym.MultiSelect = False
        Me.dgPym.ReadOnly = True
        Me.dgPym.RowHeadersVisible = False
        Me.dgPym.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgPym.Size = New System.Drawing.Size(303, 150)
        Me.dgPym.TabIndex = 15
        Me.dgPym.Name = "dgPym"
        '
        'pnlPymType
        '
        Me.pnlPymType.AutoScroll = True
        Me.pnlPymType.BackColor = System.Drawing.Color.Transparent
        Me.pnlPymType.Location = New System.Drawing.Point(330, 47)
        Me.pnlPymType.Size = New System.Drawing.Size(260, 200)
        Me.pnlPymType.TabIndex = 2
        Me.pnlPymType.Name = "pnlPymType"
        '
        'CtlPadNum1
        '
        Me.CtlPadNum1.BackColor = System.Drawing.Color.Transparent
        Me.CtlPadNum1.KeyDot = True
        Me.CtlPadNum1.KeyMinus = False
        Me.CtlPadNum1.Location = New System.Drawing.Point(350, 255)
        Me.CtlPadNum1.Size = New System.Drawing.Size(221, 291)
        Me.CtlPadNum1.TabIndex = 1
        Me.CtlPadNum1.Name = "CtlPadNum1"
        '
        'btClearPym
        '
        Me.btClearPym.BackColor = System.Drawing.Color.SlateBlue
        Me.btClearPym.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btClearPym.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btClearPym.ForeColor = System.Drawing.Color.White
        Me.btClearPym.Location = New System.Drawing.Point(12, 440)
        Me.btClearPym.Size = New System.Drawing.Size(95, 55)
        Me.btClearPym.TabIndex = 5
        Me.btClearPym.Text = "Clear"
        Me.btClearPym.UseVisualStyleBackColor = False
        Me.btClearPym.Name = "btClearPym"
        '
        'btCst
        '
        Me.btCst.BackColor = System.Drawing.Color.SlateBlue
        Me.btCst.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCst.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btCst.ForeColor = System.Drawing.Color.White
        Me.btCst.Location = New System.Drawing.Point(112, 440)
        Me.btCst.Size = New System.Drawing.Size(95, 55)
        Me.btCst.TabIndex = 6
        Me.btCst.Text = "Customer"
        Me.btCst.UseVisualStyleBackColor = False
        Me.btCst.Name = "btCst"
        '
        'btRevPay
        '
        Me.btRevPay.BackColor = System.Drawing.Color.SlateBlue
        Me.btRevPay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btRevPay.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btRevPay.ForeColor = System.Drawing.Color.White
        Me.btRevPay.Location = New System.Drawing.Point(212, 440)
        Me.btRevPay.Size = New System.Drawing.Size(103, 55)
        Me.btRevPay.TabIndex = 7
        Me.btRevPay.Text = "Terminal"
        Me.btRevPay.UseVisualStyleBackColor = False
        Me.btRevPay.Name = "btRevPay"
        '
        'btCancel
        '
        Me.btCancel.BackColor = System.Drawing.Color.Red
        Me.btCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCancel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btCancel.ForeColor = System.Drawing.Color.White
        Me.btCancel.Location = New System.Drawing.Point(350, 552)
        Me.btCancel.Size = New System.Drawing.Size(105, 60)
        Me.btCancel.TabIndex = 4
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = False
        Me.btCancel.Name = "btCancel"
        '
        'btOK
        '
        Me.btOK.BackColor = System.Drawing.Color.SeaGreen
        Me.btOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOK.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btOK.ForeColor = System.Drawing.Color.White
        Me.btOK.Location = New System.Drawing.Point(466, 552)
        Me.btOK.Size = New System.Drawing.Size(105, 60)
        Me.btOK.TabIndex = 3
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = False
        Me.btOK.Name = "btOK"
        '
        'dlgOrder_CashRecv
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(600, 625)
        Me.Controls.Add(Me.lbTitle)
        Me.Controls.Add(Me.lbTotal)
        Me.Controls.Add(Me.txtTotalAmt)
        Me.Controls.Add(Me.lbPaid)
        Me.Controls.Add(Me.txtPaidAmt)
        Me.Controls.Add(Me.lbBal)
        Me.Controls.Add(Me.txtBalAmt)
        Me.Controls.Add(Me.lbPymType)
        Me.Controls.Add(Me.txtPaymentAmt)
        Me.Controls.Add(Me.lbChange)
        Me.Controls.Add(Me.txtChangeAmt)
        Me.Controls.Add(Me.ckSvcFee)
        Me.Controls.Add(Me.dgPym)
        Me.Controls.Add(Me.pnlPymType)
        Me.Controls.Add(Me.CtlPadNum1)
        Me.Controls.Add(Me.btClearPym)
        Me.Controls.Add(Me.btCst)
        Me.Controls.Add(Me.btRevPay)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btOK)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgOrder_CashRecv"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgOrder_CashRecv"
        CType(Me.dgPym, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbTitle As System.Windows.Forms.Label
    Friend WithEvents lbTotal As System.Windows.Forms.Label
    Friend WithEvents txtTotalAmt As System.Windows.Forms.TextBox
    Friend WithEvents lbPaid As System.Windows.Forms.Label
    Friend WithEvents txtPaidAmt As System.Windows.Forms.TextBox
    Friend WithEvents lbBal As System.Windows.Forms.Label
    Friend WithEvents txtBalAmt As System.Windows.Forms.TextBox
    Friend WithEvents lbPymType As System.Windows.Forms.Label
    Friend WithEvents txtPaymentAmt As System.Windows.Forms.TextBox
    Friend WithEvents lbChange As System.Windows.Forms.Label
    Friend WithEvents txtChangeAmt As System.Windows.Forms.TextBox
    Friend WithEvents ckSvcFee As System.Windows.Forms.CheckBox
    Friend WithEvents dgPym As System.Windows.Forms.DataGridView
    Friend WithEvents pnlPymType As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CtlPadNum1 As lorlaVia.ctlPadNum
    Friend WithEvents btClearPym As System.Windows.Forms.Button
    Friend WithEvents btCst As System.Windows.Forms.Button
    Friend WithEvents btRevPay As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents btOK As System.Windows.Forms.Button
End Class
