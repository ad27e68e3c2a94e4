<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKtnMain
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
        Me.cbKtn = New System.Windows.Forms.ComboBox()
        Me.ckShowAll = New System.Windows.Forms.CheckBox()
        Me.lbInfo = New System.Windows.Forms.Label()
        Me.dgLV = New System.Windows.Forms.DataGridView()
        Me.btTable = New System.Windows.Forms.Button()
        Me.btUndo = New System.Windows.Forms.Button()
        Me.btDoneTable = New System.Windows.Forms.Button()
        Me.btDone = New System.Windows.Forms.Button()
        Me.btExit = New System.Windows.Forms.Button()
        Me.tmRefresh = New System.Windows.Forms.Timer(Me.components)
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cbKtn
        '
        Me.cbKtn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbKtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.cbKtn.Location = New System.Drawing.Point(12, 12)
        Me.cbKtn.Size = New System.Drawing.Size(250, 32)
        Me.cbKtn.TabIndex = 0
        Me.cbKtn.Name = "cbKtn"
        '
        'ckShowAll
        '
        Me.ckShowAll.BackColor = System.Drawing.Color.Transparent
        Me.ckShowAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.ckShowAll.ForeColor = System.Drawing.Color.White
        Me.ckShowAll.Location = New System.Drawing.Point(280, 14)
        Me.ckShowAll.Size = New System.Drawing.Size(160, 30)
        Me.ckShowAll.TabIndex = 1
        Me.ckShowAll.Text = "Show done"
        Me.ckShowAll.Name = "ckShowAll"
        '
        'lbInfo
        '
        Me.lbInfo.BackColor = System.Drawing.Color.Transparent
        Me.lbInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.lbInfo.ForeColor = System.Drawing.Color.White
        Me.lbInfo.Location = New System.Drawing.Point(450, 14)
        Me.lbInfo.Size = New System.Drawing.Size(530, 30)
        Me.lbInfo.Text = ""
        Me.lbInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbInfo.Name = "lbInfo"
        '
        'dgLV
        '
        Me.dgLV.AllowUserToAddRows = False
        Me.dgLV.AllowUserToDeleteRows = False
        Me.dgLV.AllowUserToResizeRows = False
        Me.dgLV.BackgroundColor = System.Drawing.Color.Gray
        Me.dgLV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLV.Location = New System.Drawing.Point(12, 52)
        Me.dgLV.MultiSelect = False
        Me.dgLV.ReadOnly = True
        Me.dgLV.RowHeadersVisible = False
        Me.dgLV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgLV.Size = New System.Drawing.Size(976, 560)
        Me.dgLV.TabIndex = 2
        Me.dgLV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLV.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgLV.Name = "dgLV"
        '
        'btTable
        '
        Me.btTable.BackColor = System.Drawing.Color.SlateBlue
        Me.btTable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btTable.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btTable.ForeColor = System.Drawing.Color.White
        Me.btTable.Location = New System.Drawing.Point(12, 624)
        Me.btTable.Size = New System.Drawing.Size(140, 64)
        Me.btTable.TabIndex = 3
        Me.btTable.Text = "Table"
        Me.btTable.UseVisualStyleBackColor = False
        Me.btTable.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btTable.Name = "btTable"
        '
        'btUndo
        '
        Me.btUndo.BackColor = System.Drawing.Color.SlateBlue
        Me.btUndo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btUndo.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btUndo.ForeColor = System.Drawing.Color.White
        Me.btUndo.Location = New System.Drawing.Point(162, 624)
        Me.btUndo.Size = New System.Drawing.Size(140, 64)
        Me.btUndo.TabIndex = 4
        Me.btUndo.Text = "Undo"
        Me.btUndo.UseVisualStyleBackColor = False
        Me.btUndo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btUndo.Name = "btUndo"
        '
        'btDoneTable
        '
        Me.btDoneTable.BackColor = System.Drawing.Color.SeaGreen
        Me.btDoneTable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btDoneTable.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btDoneTable.ForeColor = System.Drawing.Color.White
        Me.btDoneTable.Location = New System.Drawing.Point(546, 624)
        Me.btDoneTable.Size = New System.Drawing.Size(140, 64)
        Me.btDoneTable.TabIndex = 5
        Me.btDoneTable.Text = "Table Done"
        Me.btDoneTable.UseVisualStyleBackColor = False
        Me.btDoneTable.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btDoneTable.Name = "btDoneTable"
        '
        'btDone
        '
        Me.btDone.BackColor = System.Drawing.Color.SeaGreen
        Me.btDone.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btDone.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btDone.ForeColor = System.Drawing.Color.White
        Me.btDone.Location = New System.Drawing.Point(696, 624)
        Me.btDone.Size = New System.Drawing.Size(140, 64)
        Me.btDone.TabIndex = 6
        Me.btDone.Text = "Done"
        Me.btDone.UseVisualStyleBackColor = False
        Me.btDone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btDone.Name = "btDone"
        '
        'btExit
        '
        Me.btExit.BackColor = System.Drawing.Color.Red
        Me.btExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btExit.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btExit.ForeColor = System.Drawing.Color.White
        Me.btExit.Location = New System.Drawing.Point(848, 624)
        Me.btExit.Size = New System.Drawing.Size(140, 64)
        Me.btExit.TabIndex = 7
        Me.btExit.Text = "Exit"
        Me.btExit.UseVisualStyleBackColor = False
        Me.btExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btExit.Name = "btExit"
        '
        'tmRefresh
        '
        '
        'frmKtnMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.cbKtn)
        Me.Controls.Add(Me.ckShowAll)
        Me.Controls.Add(Me.lbInfo)
        Me.Controls.Add(Me.dgLV)
        Me.Controls.Add(Me.btTable)
        Me.Controls.Add(Me.btUndo)
        Me.Controls.Add(Me.btDoneTable)
        Me.Controls.Add(Me.btDone)
        Me.Controls.Add(Me.btExit)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Name = "frmKtnMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmKtnMain"
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cbKtn As System.Windows.Forms.ComboBox
    Friend WithEvents ckShowAll As System.Windows.Forms.CheckBox
    Friend WithEvents lbInfo As System.Windows.Forms.Label
    Friend WithEvents dgLV As System.Windows.Forms.DataGridView
    Friend WithEvents btTable As System.Windows.Forms.Button
    Friend WithEvents btUndo As System.Windows.Forms.Button
    Friend WithEvents btDoneTable As System.Windows.Forms.Button
    Friend WithEvents btDone As System.Windows.Forms.Button
    Friend WithEvents btExit As System.Windows.Forms.Button
    Friend WithEvents tmRefresh As System.Windows.Forms.Timer
End Class
