<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStoAdjList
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.dgLV = New System.Windows.Forms.DataGridView
        Me.dgDtl = New System.Windows.Forms.DataGridView
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.dpFrom = New System.Windows.Forms.DateTimePicker
        Me.btPrint = New System.Windows.Forms.Button
        Me.dpTo = New System.Windows.Forms.DateTimePicker
        Me.cbView = New System.Windows.Forms.ComboBox
        Me.gpButton = New System.Windows.Forms.GroupBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btAdd = New System.Windows.Forms.Button
        Me.btVoid = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.btSch = New System.Windows.Forms.Button
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgDtl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpButton.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 41)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgLV)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgDtl)
        Me.SplitContainer1.Size = New System.Drawing.Size(1110, 566)
        Me.SplitContainer1.SplitterDistance = 311
        Me.SplitContainer1.TabIndex = 1
        '
        'dgLV
        '
        Me.dgLV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLV.Location = New System.Drawing.Point(-2, 3)
        Me.dgLV.Name = "dgLV"
        Me.dgLV.Size = New System.Drawing.Size(310, 563)
        Me.dgLV.TabIndex = 0
        '
        'dgDtl
        '
        Me.dgDtl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgDtl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDtl.Location = New System.Drawing.Point(2, 3)
        Me.dgDtl.Name = "dgDtl"
        Me.dgDtl.Size = New System.Drawing.Size(790, 563)
        Me.dgDtl.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(956, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "View"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(5, 7)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(30, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "From"
        '
        'dpFrom
        '
        Me.dpFrom.Location = New System.Drawing.Point(46, 3)
        Me.dpFrom.Name = "dpFrom"
        Me.dpFrom.Size = New System.Drawing.Size(91, 20)
        Me.dpFrom.TabIndex = 1
        '
        'btPrint
        '
        Me.btPrint.Location = New System.Drawing.Point(448, 3)
        Me.btPrint.Name = "btPrint"
        Me.btPrint.Size = New System.Drawing.Size(84, 23)
        Me.btPrint.TabIndex = 6
        Me.btPrint.Text = "Print"
        '
        'dpTo
        '
        Me.dpTo.Location = New System.Drawing.Point(178, 4)
        Me.dpTo.Name = "dpTo"
        Me.dpTo.Size = New System.Drawing.Size(91, 20)
        Me.dpTo.TabIndex = 3
        '
        'cbView
        '
        Me.cbView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbView.FormattingEnabled = True
        Me.cbView.Location = New System.Drawing.Point(993, 11)
        Me.cbView.Name = "cbView"
        Me.cbView.Size = New System.Drawing.Size(111, 21)
        Me.cbView.TabIndex = 2
        '
        'gpButton
        '
        Me.gpButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpButton.Controls.Add(Me.Panel2)
        Me.gpButton.Controls.Add(Me.cbView)
        Me.gpButton.Controls.Add(Me.Label2)
        Me.gpButton.Location = New System.Drawing.Point(3, 1)
        Me.gpButton.Name = "gpButton"
        Me.gpButton.Size = New System.Drawing.Size(1110, 41)
        Me.gpButton.TabIndex = 0
        Me.gpButton.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.dpFrom)
        Me.Panel2.Controls.Add(Me.btPrint)
        Me.Panel2.Controls.Add(Me.btAdd)
        Me.Panel2.Controls.Add(Me.btVoid)
        Me.Panel2.Controls.Add(Me.dpTo)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.btSch)
        Me.Panel2.Location = New System.Drawing.Point(2, 8)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(750, 33)
        Me.Panel2.TabIndex = 0
        '
        'btAdd
        '
        Me.btAdd.Location = New System.Drawing.Point(550, 4)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(84, 23)
        Me.btAdd.TabIndex = 7
        Me.btAdd.Text = "Add"
        Me.btAdd.Visible = False
        '
        'btVoid
        '
        Me.btVoid.Location = New System.Drawing.Point(361, 3)
        Me.btVoid.Name = "btVoid"
        Me.btVoid.Size = New System.Drawing.Size(84, 23)
        Me.btVoid.TabIndex = 5
        Me.btVoid.Text = "Void"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(146, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "To"
        '
        'btSch
        '
        Me.btSch.Location = New System.Drawing.Point(273, 3)
        Me.btSch.Name = "btSch"
        Me.btSch.Size = New System.Drawing.Size(84, 23)
        Me.btSch.TabIndex = 4
        Me.btSch.Text = "Search"
        '
        'frmStoAdjList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1114, 609)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.gpButton)
        Me.Name = "frmStoAdjList"
        Me.Text = "frmStoAdjList"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgDtl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpButton.ResumeLayout(False)
        Me.gpButton.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents dgLV As System.Windows.Forms.DataGridView
    Friend WithEvents dgDtl As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents dpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents btPrint As System.Windows.Forms.Button
    Friend WithEvents dpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents cbView As System.Windows.Forms.ComboBox
    Friend WithEvents gpButton As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btSch As System.Windows.Forms.Button
    Friend WithEvents btVoid As System.Windows.Forms.Button
    Friend WithEvents btAdd As System.Windows.Forms.Button
End Class
