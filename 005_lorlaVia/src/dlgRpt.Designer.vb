<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgRpt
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
        Me.dgRpt = New System.Windows.Forms.DataGridView()
        Me.lbVoid = New System.Windows.Forms.Label()
        Me.lbTotalTitle = New System.Windows.Forms.Label()
        Me.lbTotal = New System.Windows.Forms.Label()
        Me.btChoose = New System.Windows.Forms.Button()
        Me.btPrint = New System.Windows.Forms.Button()
        Me.btExit = New System.Windows.Forms.Button()
        CType(Me.dgRpt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbTitle
        '
        Me.lbTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!)
        Me.lbTitle.ForeColor = System.Drawing.Color.White
        Me.lbTitle.Location = New System.Drawing.Point(12, 12)
        Me.lbTitle.Size = New System.Drawing.Size(520, 26)
        Me.lbTitle.Text = ""
        Me.lbTitle.Name = "lbTitle"
        '
        'dgRpt
        '
        Me.dgRpt.AllowUserToAddRows = False
        Me.dgRpt.AllowUserToDeleteRows = False
        Me.dgRpt.AllowUserToResizeRows = False
        Me.dgRpt.BackgroundColor = System.Drawing.Color.Gray
        Me.dgRpt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgRpt.Location = New System.Drawing.Point(12, 44)
        Me.dgRpt.MultiSelect = False
        Me.dgRpt.ReadOnly = True
        Me.dgRpt.RowHeadersVisible = False
        Me.dgRpt.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgRpt.Size = New System.Drawing.Size(520, 300)
        Me.dgRpt.TabIndex = 0
        Me.dgRpt.Name = "dgRpt"
        '
        'lbVoid
        '
        Me.lbVoid.BackColor = System.Drawing.Color.Transparent
        Me.lbVoid.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!)
        Me.lbVoid.ForeColor = System.Drawing.Color.White
        Me.lbVoid.Location = New System.Drawing.Point(12, 352)
        Me.lbVoid.Size = New System.Drawing.Size(300, 26)
        Me.lbVoid.Text = ""
        Me.lbVoid.Name = "lbVoid"
        '
        'lbTotalTitle
        '
        Me.lbTotalTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbTotalTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lbTotalTitle.ForeColor = System.Drawing.Color.White
        Me.lbTotalTitle.Location = New System.Drawing.Point(300, 352)
        Me.lbTotalTitle.Size = New System.Drawing.Size(100, 26)
        Me.lbTotalTitle.Text = "Total"
        Me.lbTotalTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbTotalTitle.Name = "lbTotalTitle"
        '
        'lbTotal
        '
        Me.lbTotal.BackColor = System.Drawing.Color.Transparent
        Me.lbTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lbTotal.ForeColor = System.Drawing.Color.White
        Me.lbTotal.Location = New System.Drawing.Point(402, 352)
        Me.lbTotal.Size = New System.Drawing.Size(130, 26)
        Me.lbTotal.Text = "0.00"
        Me.lbTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbTotal.Name = "lbTotal"
        '
        'btChoose
        '
        Me.btChoose.BackColor = System.Drawing.Color.SlateBlue
        Me.btChoose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btChoose.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btChoose.ForeColor = System.Drawing.Color.White
        Me.btChoose.Location = New System.Drawing.Point(12, 390)
        Me.btChoose.Size = New System.Drawing.Size(105, 55)
        Me.btChoose.TabIndex = 1
        Me.btChoose.Text = "Select"
        Me.btChoose.UseVisualStyleBackColor = False
        Me.btChoose.Name = "btChoose"
        '
        'btPrint
        '
        Me.btPrint.BackColor = System.Drawing.Color.SeaGreen
        Me.btPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPrint.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btPrint.ForeColor = System.Drawing.Color.White
        Me.btPrint.Location = New System.Drawing.Point(311, 390)
        Me.btPrint.Size = New System.Drawing.Size(105, 55)
        Me.btPrint.TabIndex = 2
        Me.btPrint.Text = "Print"
        Me.btPrint.UseVisualStyleBackColor = False
        Me.btPrint.Name = "btPrint"
        '
        'btExit
        '
        Me.btExit.BackColor = System.Drawing.Color.Red
        Me.btExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btExit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btExit.ForeColor = System.Drawing.Color.White
        Me.btExit.Location = New System.Drawing.Point(427, 390)
        Me.btExit.Size = New System.Drawing.Size(105, 55)
        Me.btExit.TabIndex = 3
        Me.btExit.Text = "Exit"
        Me.btExit.UseVisualStyleBackColor = False
        Me.btExit.Name = "btExit"
        '
        'dlgRpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.CancelButton = Me.btExit
        Me.ClientSize = New System.Drawing.Size(544, 457)
        Me.Controls.Add(Me.lbTitle)
        Me.Controls.Add(Me.dgRpt)
        Me.Controls.Add(Me.lbVoid)
        Me.Controls.Add(Me.lbTotalTitle)
        Me.Controls.Add(Me.lbTotal)
        Me.Controls.Add(Me.btChoose)
        Me.Controls.Add(Me.btPrint)
        Me.Controls.Add(Me.btExit)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgRpt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgRpt"
        CType(Me.dgRpt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbTitle As System.Windows.Forms.Label
    Friend WithEvents dgRpt As System.Windows.Forms.DataGridView
    Friend WithEvents lbVoid As System.Windows.Forms.Label
    Friend WithEvents lbTotalTitle As System.Windows.Forms.Label
    Friend WithEvents lbTotal As System.Windows.Forms.Label
    Friend WithEvents btChoose As System.Windows.Forms.Button
    Friend WithEvents btPrint As System.Windows.Forms.Button
    Friend WithEvents btExit As System.Windows.Forms.Button
End Class
