<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgOrder_Price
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
        Me.lbName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lbQty = New System.Windows.Forms.Label()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.lbPrice = New System.Windows.Forms.Label()
        Me.txtPrice = New System.Windows.Forms.TextBox()
        Me.lbListPrice = New System.Windows.Forms.Label()
        Me.CtlPadNum1 = New lorlaVia.ctlPadNum()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbName
        '
        Me.lbName.BackColor = System.Drawing.Color.Transparent
        Me.lbName.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lbName.ForeColor = System.Drawing.Color.White
        Me.lbName.Location = New System.Drawing.Point(12, 12)
        Me.lbName.Name = "lbName"
        Me.lbName.Size = New System.Drawing.Size(90, 26)
        Me.lbName.Text = "Item"
        '
        'txtName
        '
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.txtName.Location = New System.Drawing.Point(100, 9)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(300, 31)
        Me.txtName.TabIndex = 0
        '
        'lbQty
        '
        Me.lbQty.BackColor = System.Drawing.Color.Transparent
        Me.lbQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lbQty.ForeColor = System.Drawing.Color.White
        Me.lbQty.Location = New System.Drawing.Point(12, 52)
        Me.lbQty.Name = "lbQty"
        Me.lbQty.Size = New System.Drawing.Size(90, 26)
        Me.lbQty.Text = "Qty"
        '
        'txtQty
        '
        Me.txtQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.txtQty.Location = New System.Drawing.Point(100, 49)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(140, 31)
        Me.txtQty.TabIndex = 1
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbPrice
        '
        Me.lbPrice.BackColor = System.Drawing.Color.Transparent
        Me.lbPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lbPrice.ForeColor = System.Drawing.Color.White
        Me.lbPrice.Location = New System.Drawing.Point(12, 92)
        Me.lbPrice.Name = "lbPrice"
        Me.lbPrice.Size = New System.Drawing.Size(90, 26)
        Me.lbPrice.Text = "Price"
        '
        'txtPrice
        '
        Me.txtPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.txtPrice.Location = New System.Drawing.Point(100, 89)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(140, 31)
        Me.txtPrice.TabIndex = 2
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbListPrice
        '
        Me.lbListPrice.BackColor = System.Drawing.Color.Transparent
        Me.lbListPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lbListPrice.ForeColor = System.Drawing.Color.Silver
        Me.lbListPrice.Location = New System.Drawing.Point(250, 95)
        Me.lbListPrice.Name = "lbListPrice"
        Me.lbListPrice.Size = New System.Drawing.Size(150, 24)
        '
        'CtlPadNum1
        '
        Me.CtlPadNum1.BackColor = System.Drawing.Color.Transparent
        Me.CtlPadNum1.KeyDot = True
        Me.CtlPadNum1.KeyMinus = False
        Me.CtlPadNum1.Location = New System.Drawing.Point(100, 130)
        Me.CtlPadNum1.Name = "CtlPadNum1"
        Me.CtlPadNum1.Size = New System.Drawing.Size(221, 281)
        Me.CtlPadNum1.TabIndex = 3
        Me.CtlPadNum1.TextBoxControl = Nothing
        '
        'btCancel
        '
        Me.btCancel.BackColor = System.Drawing.Color.Red
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCancel.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold)
        Me.btCancel.ForeColor = System.Drawing.Color.White
        Me.btCancel.Location = New System.Drawing.Point(100, 420)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(100, 70)
        Me.btCancel.TabIndex = 5
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = False
        '
        'btOK
        '
        Me.btOK.BackColor = System.Drawing.Color.SeaGreen
        Me.btOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOK.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold)
        Me.btOK.ForeColor = System.Drawing.Color.White
        Me.btOK.Location = New System.Drawing.Point(221, 420)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(100, 70)
        Me.btOK.TabIndex = 4
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = False
        '
        'dlgOrder_Price
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(420, 505)
        Me.Controls.Add(Me.lbName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lbQty)
        Me.Controls.Add(Me.txtQty)
        Me.Controls.Add(Me.lbPrice)
        Me.Controls.Add(Me.txtPrice)
        Me.Controls.Add(Me.lbListPrice)
        Me.Controls.Add(Me.CtlPadNum1)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btCancel)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgOrder_Price"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgOrder_Price"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lbQty As System.Windows.Forms.Label
    Friend WithEvents txtQty As System.Windows.Forms.TextBox
    Friend WithEvents lbPrice As System.Windows.Forms.Label
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents lbListPrice As System.Windows.Forms.Label
    Friend WithEvents CtlPadNum1 As lorlaVia.ctlPadNum
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents btOK As System.Windows.Forms.Button
End Class
