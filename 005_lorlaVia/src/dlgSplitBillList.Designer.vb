<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSplitBillList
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
        Me.lbTable = New System.Windows.Forms.Label()
        Me.lbTotalTitle = New System.Windows.Forms.Label()
        Me.lbTotal = New System.Windows.Forms.Label()
        Me.dgLV = New System.Windows.Forms.DataGridView()
        Me.btQty = New System.Windows.Forms.Button()
        Me.btPay = New System.Windows.Forms.Button()
        Me.btExit = New System.Windows.Forms.Button()
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbTable
        '
        Me.lbTable.BackColor = System.Drawing.Color.Transparent
        Me.lbTable.Font = New System.Drawing.Font("Microsoft Sans Serif", 18!)
        Me.lbTable.ForeColor = System.Drawing.Color.White
        Me.lbTable.Location = New System.Drawing.Point(12, 12)
        Me.lbTable.Size = New System.Drawing.Size(300, 30)
        Me.lbTable.Text = ""
        Me.lbTable.Name = "lbTable"
        '
        'lbTotalTitle
        '
        Me.lbTotalTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbTotalTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lbTotalTitle.ForeColor = System.Drawing.Color.White
        Me.lbTotalTitle.Location = New System.Drawing.Point(380, 12)
        Me.lbTotalTitle.Size = New System.Drawing.Size(120, 30)
        Me.lbTotalTitle.Text = "Total"
        Me.lbTotalTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbTotalTitle.Name = "lbTotalTitle"
        '
        'lbTotal
        '
        Me.lbTotal.BackColor = System.Drawing.Color.Transparent
        Me.lbTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 18!)
        Me.lbTotal.ForeColor = System.Drawing.Color.White
        Me.lbTotal.Location = New System.Drawing.Point(505, 12)
        Me.lbTotal.Size = New System.Drawing.Size(150, 30)
        Me.lbTotal.Text = "0.00"
        Me.lbTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbTotal.Name = "lbTotal"
        '
        'dgLV
        '
        Me.dgLV.AllowUserToAddRows = False
        Me.dgLV.AllowUserToDeleteRows = False
        Me.dgLV.AllowUserToResizeRows = False
        Me.dgLV.BackgroundColor = System.Drawing.Color.Gray
        Me.dgLV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLV.Location = New System.Drawing.Point(12, 50)
        Me.dgLV.MultiSelect = False
        Me.dgLV.ReadOnly = True
        Me.dgLV.RowHeadersVisible = False
        Me.dgLV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgLV.Size = New System.Drawing.Size(643, 380)
        Me.dgLV.TabIndex = 0
        Me.dgLV.Name = "dgLV"
        '
        'btQty
        '
        Me.btQty.BackColor = System.Drawing.Color.SlateBlue
        Me.btQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btQty.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btQty.ForeColor = System.Drawing.Color.White
        Me.btQty.Location = New System.Drawing.Point(12, 440)
        Me.btQty.Size = New System.Drawing.Size(105, 60)
        Me.btQty.TabIndex = 1
        Me.btQty.Text = "Qty"
        Me.btQty.UseVisualStyleBackColor = False
        Me.btQty.Name = "btQty"
        '
        'btPay
        '
        Me.btPay.BackColor = System.Drawing.Color.SeaGreen
        Me.btPay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPay.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btPay.ForeColor = System.Drawing.Color.White
        Me.btPay.Location = New System.Drawing.Point(434, 440)
        Me.btPay.Size = New System.Drawing.Size(105, 60)
        Me.btPay.TabIndex = 2
        Me.btPay.Text = "Pay"
        Me.btPay.UseVisualStyleBackColor = False
        Me.btPay.Name = "btPay"
        '
        'btExit
        '
        Me.btExit.BackColor = System.Drawing.Color.Red
        Me.btExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btExit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btExit.ForeColor = System.Drawing.Color.White
        Me.btExit.Location = New System.Drawing.Point(550, 440)
        Me.btExit.Size = New System.Drawing.Size(105, 60)
        Me.btExit.TabIndex = 3
        Me.btExit.Text = "Close"
        Me.btExit.UseVisualStyleBackColor = False
        Me.btExit.Name = "btExit"
        '
        'dlgSplitBillList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.CancelButton = Me.btExit
        Me.ClientSize = New System.Drawing.Size(667, 512)
        Me.Controls.Add(Me.lbTable)
        Me.Controls.Add(Me.lbTotalTitle)
        Me.Controls.Add(Me.lbTotal)
        Me.Controls.Add(Me.dgLV)
        Me.Controls.Add(Me.btQty)
        Me.Controls.Add(Me.btPay)
        Me.Controls.Add(Me.btExit)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSplitBillList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgSplitBillList"
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbTable As System.Windows.Forms.Label
    Friend WithEvents lbTotalTitle As System.Windows.Forms.Label
    Friend WithEvents lbTotal As System.Windows.Forms.Label
    Friend WithEvents dgLV As System.Windows.Forms.DataGridView
    Friend WithEvents btQty As System.Windows.Forms.Button
    Friend WithEvents btPay As System.Windows.Forms.Button
    Friend WithEvents btExit As System.Windows.Forms.Button
End Class
