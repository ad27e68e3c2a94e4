<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmStockTransList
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
        Me.components = New System.ComponentModel.Container()
        Me.dpTo = New System.Windows.Forms.DateTimePicker()
        Me.dpFrom = New System.Windows.Forms.DateTimePicker()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.dgLV = New System.Windows.Forms.DataGridView()
        Me.cmLV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmLVPrintSales = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmLVPrintList = New System.Windows.Forms.ToolStripMenuItem()
        Me.dgDtl = New System.Windows.Forms.DataGridView()
        Me.gpButton = New System.Windows.Forms.GroupBox()
        Me.dpTimeFrom = New System.Windows.Forms.DateTimePicker()
        Me.dpTimeTo = New System.Windows.Forms.DateTimePicker()
        Me.ckShowCost = New System.Windows.Forms.CheckBox()
        Me.cbFilter = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbKtn = New System.Windows.Forms.ComboBox()
        Me.cbView = New System.Windows.Forms.ComboBox()
        Me.btSch = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmLV.SuspendLayout()
        CType(Me.dgDtl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'dpTo
        '
        Me.dpTo.Location = New System.Drawing.Point(379, 11)
        Me.dpTo.Name = "dpTo"
        Me.dpTo.Size = New System.Drawing.Size(97, 20)
        Me.dpTo.TabIndex = 6
        '
        'dpFrom
        '
        Me.dpFrom.Location = New System.Drawing.Point(247, 11)
        Me.dpFrom.Name = "dpFrom"
        Me.dpFrom.Size = New System.Drawing.Size(92, 20)
        Me.dpFrom.TabIndex = 3
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 76)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgLV)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgDtl)
        Me.SplitContainer1.Size = New System.Drawing.Size(1062, 328)
        Me.SplitContainer1.SplitterDistance = 427
        Me.SplitContainer1.TabIndex = 1
        '
        'dgLV
        '
        Me.dgLV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLV.ContextMenuStrip = Me.cmLV
        Me.dgLV.Location = New System.Drawing.Point(-2, 4)
        Me.dgLV.Name = "dgLV"
        Me.dgLV.Size = New System.Drawing.Size(426, 321)
        Me.dgLV.TabIndex = 0
        '
        'cmLV
        '
        Me.cmLV.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmLV.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmLVPrintSales, Me.cmLVPrintList})
        Me.cmLV.Name = "MncPntCust"
        Me.cmLV.Size = New System.Drawing.Size(129, 48)
        '
        'cmLVPrintSales
        '
        Me.cmLVPrintSales.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmLVPrintSales.ImageTransparentColor = System.Drawing.Color.White
        Me.cmLVPrintSales.Name = "cmLVPrintSales"
        Me.cmLVPrintSales.Size = New System.Drawing.Size(128, 22)
        Me.cmLVPrintSales.Text = "Print Sales"
        '
        'cmLVPrintList
        '
        Me.cmLVPrintList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmLVPrintList.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmLVPrintList.ImageTransparentColor = System.Drawing.Color.White
        Me.cmLVPrintList.Name = "cmLVPrintList"
        Me.cmLVPrintList.Size = New System.Drawing.Size(128, 22)
        Me.cmLVPrintList.Text = "Print List"
        '
        'dgDtl
        '
        Me.dgDtl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgDtl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDtl.Location = New System.Drawing.Point(2, 4)
        Me.dgDtl.Name = "dgDtl"
        Me.dgDtl.Size = New System.Drawing.Size(626, 321)
        Me.dgDtl.TabIndex = 0
        '
        'gpButton
        '
        Me.gpButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpButton.Controls.Add(Me.dpTimeFrom)
        Me.gpButton.Controls.Add(Me.dpTimeTo)
        Me.gpButton.Controls.Add(Me.ckShowCost)
        Me.gpButton.Controls.Add(Me.cbFilter)
        Me.gpButton.Controls.Add(Me.Label5)
        Me.gpButton.Controls.Add(Me.cbKtn)
        Me.gpButton.Controls.Add(Me.cbView)
        Me.gpButton.Controls.Add(Me.btSch)
        Me.gpButton.Controls.Add(Me.dpTo)
        Me.gpButton.Controls.Add(Me.Label4)
        Me.gpButton.Controls.Add(Me.dpFrom)
        Me.gpButton.Controls.Add(Me.Label3)
        Me.gpButton.Controls.Add(Me.Label1)
        Me.gpButton.Controls.Add(Me.Label2)
        Me.gpButton.Location = New System.Drawing.Point(3, 2)
        Me.gpButton.Name = "gpButton"
        Me.gpButton.Size = New System.Drawing.Size(1062, 68)
        Me.gpButton.TabIndex = 0
        Me.gpButton.TabStop = False
        '
        'dpTimeFrom
        '
        Me.dpTimeFrom.Location = New System.Drawing.Point(248, 37)
        Me.dpTimeFrom.Name = "dpTimeFrom"
        Me.dpTimeFrom.ShowUpDown = True
        Me.dpTimeFrom.Size = New System.Drawing.Size(91, 20)
        Me.dpTimeFrom.TabIndex = 4
        '
        'dpTimeTo
        '
        Me.dpTimeTo.Location = New System.Drawing.Point(380, 37)
        Me.dpTimeTo.Name = "dpTimeTo"
        Me.dpTimeTo.ShowUpDown = True
        Me.dpTimeTo.Size = New System.Drawing.Size(96, 20)
        Me.dpTimeTo.TabIndex = 7
        '
        'ckShowCost
        '
        Me.ckShowCost.AutoSize = True
        Me.ckShowCost.Location = New System.Drawing.Point(760, 14)
        Me.ckShowCost.Name = "ckShowCost"
        Me.ckShowCost.Size = New System.Drawing.Size(76, 17)
        Me.ckShowCost.TabIndex = 11
        Me.ckShowCost.Text = "Show cost"
        Me.ckShowCost.UseVisualStyleBackColor = True
        Me.ckShowCost.Visible = False
        '
        'cbFilter
        '
        Me.cbFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFilter.FormattingEnabled = True
        Me.cbFilter.Location = New System.Drawing.Point(944, 11)
        Me.cbFilter.Name = "cbFilter"
        Me.cbFilter.Size = New System.Drawing.Size(111, 21)
        Me.cbFilter.TabIndex = 13
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(907, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Filter"
        '
        'cbKtn
        '
        Me.cbKtn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbKtn.FormattingEnabled = True
        Me.cbKtn.Location = New System.Drawing.Point(79, 10)
        Me.cbKtn.Name = "cbKtn"
        Me.cbKtn.Size = New System.Drawing.Size(126, 21)
        Me.cbKtn.TabIndex = 1
        '
        'cbView
        '
        Me.cbView.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbView.FormattingEnabled = True
        Me.cbView.Location = New System.Drawing.Point(535, 11)
        Me.cbView.Name = "cbView"
        Me.cbView.Size = New System.Drawing.Size(121, 21)
        Me.cbView.TabIndex = 9
        '
        'btSch
        '
        Me.btSch.Location = New System.Drawing.Point(674, 10)
        Me.btSch.Name = "btSch"
        Me.btSch.Size = New System.Drawing.Size(75, 23)
        Me.btSch.TabIndex = 10
        Me.btSch.Text = "Search"
        Me.btSch.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Department"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(497, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "View"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(351, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "To"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(211, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "From"
        '
        'frmStockTransList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1070, 405)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.gpButton)
        Me.Name = "frmStockTransList"
        Me.Text = "frmStockTransList"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmLV.ResumeLayout(False)
        CType(Me.dgDtl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpButton.ResumeLayout(False)
        Me.gpButton.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dpTo As DateTimePicker
    Friend WithEvents dpFrom As DateTimePicker
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents dgLV As DataGridView
    Friend WithEvents dgDtl As DataGridView
    Friend WithEvents gpButton As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents btSch As Button
    Friend WithEvents cbView As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents cbKtn As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents cbFilter As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents ckShowCost As CheckBox
    Friend WithEvents cmLV As ContextMenuStrip
    Friend WithEvents cmLVPrintSales As ToolStripMenuItem
    Friend WithEvents cmLVPrintList As ToolStripMenuItem
    Friend WithEvents dpTimeFrom As DateTimePicker
    Friend WithEvents dpTimeTo As DateTimePicker
End Class
