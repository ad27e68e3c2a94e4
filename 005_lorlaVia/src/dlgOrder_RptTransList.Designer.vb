<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgOrder_RptTransList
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
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.lbTotalTitle = New System.Windows.Forms.Label()
        Me.lbTotal = New System.Windows.Forms.Label()
        Me.dgHdr = New System.Windows.Forms.DataGridView()
        Me.dgDtl = New System.Windows.Forms.DataGridView()
        Me.btReprint = New System.Windows.Forms.Button()
        Me.btVoid = New System.Windows.Forms.Button()
        Me.btPymEdit = New System.Windows.Forms.Button()
        Me.btExit = New System.Windows.Forms.Button()
        CType(Me.dgHdr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgDtl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dtpDate
        '
        Me.dtpDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpDate.Location = New System.Drawing.Point(12, 12)
        Me.dtpDate.Size = New System.Drawing.Size(180, 29)
        Me.dtpDate.TabIndex = 0
        Me.dtpDate.Name = "dtpDate"
        '
        'lbTotalTitle
        '
        Me.lbTotalTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbTotalTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lbTotalTitle.ForeColor = System.Drawing.Color.White
        Me.lbTotalTitle.Location = New System.Drawing.Point(420, 14)
        Me.lbTotalTitle.Size = New System.Drawing.Size(120, 26)
        Me.lbTotalTitle.Text = "Total"
        Me.lbTotalTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbTotalTitle.Name = "lbTotalTitle"
        '
        'lbTotal
        '
        Me.lbTotal.BackColor = System.Drawing.Color.Transparent
        Me.lbTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lbTotal.ForeColor = System.Drawing.Color.White
        Me.lbTotal.Location = New System.Drawing.Point(545, 14)
        Me.lbTotal.Size = New System.Drawing.Size(140, 26)
        Me.lbTotal.Text = "0.00"
        Me.lbTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbTotal.Name = "lbTotal"
        '
        'dgHdr
        '
        Me.dgHdr.AllowUserToAddRows = False
        Me.dgHdr.AllowUserToDeleteRows = False
        Me.dgHdr.AllowUserToResizeRows = False
        Me.dgHdr.BackgroundColor = System.Drawing.Color.Gray
        Me.dgHdr.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgHdr.Location = New System.Drawing.Point(12, 50)
        Me.dgHdr.MultiSelect = False
        Me.dgHdr.ReadOnly = True
        Me.dgHdr.RowHeadersVisible = False
        Me.dgHdr.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgHdr.Size = New System.Drawing.Size(673, 260)
        Me.dgHdr.TabIndex = 1
        Me.dgHdr.Name = "dgHdr"
        '
        'dgDtl
        '
        Me.dgDtl.AllowUserToAddRows = False
        Me.dgDtl.AllowUserToDeleteRows = False
        Me.dgDtl.AllowUserToResizeRows = False
        Me.dgDtl.BackgroundColor = System.Drawing.Color.Gray
        Me.dgDtl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDtl.Location = New System.Drawing.Point(12, 318)
        Me.dgDtl.MultiSelect = False
        Me.dgDtl.ReadOnly = True
        Me.dgDtl.RowHeadersVisible = False
        Me.dgDtl.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgDtl.Size = New System.Drawing.Size(673, 200)
        Me.dgDtl.TabIndex = 2
        Me.dgDtl.Name = "dgDtl"
        '
        'btReprint
        '
        Me.btReprint.BackColor = System.Drawing.Color.SlateBlue
        Me.btReprint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btReprint.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btReprint.ForeColor = System.Drawing.Color.White
        Me.btReprint.Location = New System.Drawing.Point(464, 528)
        Me.btReprint.Size = New System.Drawing.Size(105, 55)
        Me.btReprint.TabIndex = 3
        Me.btReprint.Text = "Reprint"
        Me.btReprint.UseVisualStyleBackColor = False
        Me.btReprint.Name = "btReprint"
        '
        'btVoid
        '
        Me.btVoid.BackColor = System.Drawing.Color.SlateBlue
        Me.btVoid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btVoid.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btVoid.ForeColor = System.Drawing.Color.White
        Me.btVoid.Location = New System.Drawing.Point(232, 528)
        Me.btVoid.Size = New System.Drawing.Size(105, 55)
        Me.btVoid.TabIndex = 5
        Me.btVoid.Text = "Void"
        Me.btVoid.UseVisualStyleBackColor = False
        Me.btVoid.Name = "btVoid"
        '
        'btPymEdit
        '
        Me.btPymEdit.BackColor = System.Drawing.Color.SlateBlue
        Me.btPymEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPymEdit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btPymEdit.ForeColor = System.Drawing.Color.White
        Me.btPymEdit.Location = New System.Drawing.Point(348, 528)
        Me.btPymEdit.Size = New System.Drawing.Size(105, 55)
        Me.btPymEdit.TabIndex = 6
        Me.btPymEdit.Text = "Payment"
        Me.btPymEdit.UseVisualStyleBackColor = False
        Me.btPymEdit.Name = "btPymEdit"
        '
        'btExit
        '
        Me.btExit.BackColor = System.Drawing.Color.Red
        Me.btExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btExit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btExit.ForeColor = System.Drawing.Color.White
        Me.btExit.Location = New System.Drawing.Point(580, 528)
        Me.btExit.Size = New System.Drawing.Size(105, 55)
        Me.btExit.TabIndex = 4
        Me.btExit.Text = "Exit"
        Me.btExit.UseVisualStyleBackColor = False
        Me.btExit.Name = "btExit"
        '
        'dlgOrder_RptTransList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.CancelButton = Me.btExit
        Me.ClientSize = New System.Drawing.Size(697, 595)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.lbTotalTitle)
        Me.Controls.Add(Me.lbTotal)
        Me.Controls.Add(Me.dgHdr)
        Me.Controls.Add(Me.dgDtl)
        Me.Controls.Add(Me.btReprint)
        Me.Controls.Add(Me.btVoid)
        Me.Controls.Add(Me.btPymEdit)
        Me.Controls.Add(Me.btExit)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgOrder_RptTransList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgOrder_RptTransList"
        CType(Me.dgHdr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgDtl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbTotalTitle As System.Windows.Forms.Label
    Friend WithEvents lbTotal As System.Windows.Forms.Label
    Friend WithEvents dgHdr As System.Windows.Forms.DataGridView
    Friend WithEvents dgDtl As System.Windows.Forms.DataGridView
    Friend WithEvents btReprint As System.Windows.Forms.Button
    Friend WithEvents btVoid As System.Windows.Forms.Button
    Friend WithEvents btPymEdit As System.Windows.Forms.Button
    Friend WithEvents btExit As System.Windows.Forms.Button
End Class
