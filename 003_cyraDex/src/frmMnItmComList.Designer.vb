<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMnItmComList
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
        Me.components = New System.ComponentModel.Container()
        Me.gpButton = New System.Windows.Forms.GroupBox()
        Me.cbBch = New System.Windows.Forms.ComboBox()
        Me.cbView = New System.Windows.Forms.ComboBox()
        Me.lblBch = New System.Windows.Forms.Label()
        Me.btDn = New System.Windows.Forms.Button()
        Me.btUp = New System.Windows.Forms.Button()
        Me.cbKitchen = New System.Windows.Forms.ComboBox()
        Me.btDel = New System.Windows.Forms.Button()
        Me.btEdit = New System.Windows.Forms.Button()
        Me.btRcvItem = New System.Windows.Forms.Button()
        Me.btAdd = New System.Windows.Forms.Button()
        Me.lbView = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.dgLV = New System.Windows.Forms.DataGridView()
        Me.cmLVHdr = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmLVHdrNewCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmLVHdrChgKtn = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtTotalCost = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gpButton.SuspendLayout()
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmLVHdr.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpButton
        '
        Me.gpButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpButton.Controls.Add(Me.cbBch)
        Me.gpButton.Controls.Add(Me.cbView)
        Me.gpButton.Controls.Add(Me.lblBch)
        Me.gpButton.Controls.Add(Me.btDn)
        Me.gpButton.Controls.Add(Me.btUp)
        Me.gpButton.Controls.Add(Me.cbKitchen)
        Me.gpButton.Controls.Add(Me.btDel)
        Me.gpButton.Controls.Add(Me.btEdit)
        Me.gpButton.Controls.Add(Me.btRcvItem)
        Me.gpButton.Controls.Add(Me.btAdd)
        Me.gpButton.Controls.Add(Me.lbView)
        Me.gpButton.Controls.Add(Me.Label16)
        Me.gpButton.Location = New System.Drawing.Point(12, 5)
        Me.gpButton.Name = "gpButton"
        Me.gpButton.Size = New System.Drawing.Size(1189, 37)
        Me.gpButton.TabIndex = 0
        Me.gpButton.TabStop = False
        '
        'cbBch
        '
        Me.cbBch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBch.FormattingEnabled = True
        Me.cbBch.Location = New System.Drawing.Point(55, 10)
        Me.cbBch.Name = "cbBch"
        Me.cbBch.Size = New System.Drawing.Size(144, 21)
        Me.cbBch.TabIndex = 1
        '
        'cbView
        '
        Me.cbView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbView.FormattingEnabled = True
        Me.cbView.Location = New System.Drawing.Point(1072, 10)
        Me.cbView.Name = "cbView"
        Me.cbView.Size = New System.Drawing.Size(111, 21)
        Me.cbView.TabIndex = 11
        '
        'lblBch
        '
        Me.lblBch.AutoSize = True
        Me.lblBch.Location = New System.Drawing.Point(6, 13)
        Me.lblBch.Name = "lblBch"
        Me.lblBch.Size = New System.Drawing.Size(47, 13)
        Me.lblBch.TabIndex = 0
        Me.lblBch.Text = "Branch :"
        '
        'btDn
        '
        Me.btDn.Image = My.Resources.Resources.ico_allow_dn_14
        Me.btDn.Location = New System.Drawing.Point(885, 8)
        Me.btDn.Name = "btDn"
        Me.btDn.Size = New System.Drawing.Size(33, 23)
        Me.btDn.TabIndex = 9
        Me.btDn.UseVisualStyleBackColor = True
        '
        'btUp
        '
        Me.btUp.Image = My.Resources.Resources.ico_allow_up_14
        Me.btUp.Location = New System.Drawing.Point(846, 8)
        Me.btUp.Name = "btUp"
        Me.btUp.Size = New System.Drawing.Size(33, 23)
        Me.btUp.TabIndex = 8
        Me.btUp.UseVisualStyleBackColor = True
        '
        'cbKitchen
        '
        Me.cbKitchen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbKitchen.FormattingEnabled = True
        Me.cbKitchen.Location = New System.Drawing.Point(280, 10)
        Me.cbKitchen.Name = "cbKitchen"
        Me.cbKitchen.Size = New System.Drawing.Size(134, 21)
        Me.cbKitchen.TabIndex = 3
        '
        'btDel
        '
        Me.btDel.Location = New System.Drawing.Point(611, 8)
        Me.btDel.Name = "btDel"
        Me.btDel.Size = New System.Drawing.Size(82, 23)
        Me.btDel.TabIndex = 6
        Me.btDel.Text = "Delete"
        '
        'btEdit
        '
        Me.btEdit.Location = New System.Drawing.Point(521, 8)
        Me.btEdit.Name = "btEdit"
        Me.btEdit.Size = New System.Drawing.Size(84, 23)
        Me.btEdit.TabIndex = 5
        Me.btEdit.Text = "Edit"
        '
        'btRcvItem
        '
        Me.btRcvItem.Location = New System.Drawing.Point(726, 8)
        Me.btRcvItem.Name = "btRcvItem"
        Me.btRcvItem.Size = New System.Drawing.Size(85, 23)
        Me.btRcvItem.TabIndex = 7
        Me.btRcvItem.Text = "Receive"
        Me.btRcvItem.Visible = False
        '
        'btAdd
        '
        Me.btAdd.Location = New System.Drawing.Point(435, 8)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(80, 23)
        Me.btAdd.TabIndex = 4
        Me.btAdd.Text = "Add"
        '
        'lbView
        '
        Me.lbView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbView.AutoSize = True
        Me.lbView.Location = New System.Drawing.Point(1035, 13)
        Me.lbView.Name = "lbView"
        Me.lbView.Size = New System.Drawing.Size(30, 13)
        Me.lbView.TabIndex = 10
        Me.lbView.Text = "View"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(211, 13)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(62, 13)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Department"
        '
        'dgLV
        '
        Me.dgLV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLV.ContextMenuStrip = Me.cmLVHdr
        Me.dgLV.Location = New System.Drawing.Point(12, 48)
        Me.dgLV.Name = "dgLV"
        Me.dgLV.Size = New System.Drawing.Size(1189, 295)
        Me.dgLV.TabIndex = 1
        '
        'cmLVHdr
        '
        Me.cmLVHdr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmLVHdrNewCopy, Me.cmLVHdrChgKtn})
        Me.cmLVHdr.Name = "cmLVHdr"
        Me.cmLVHdr.Size = New System.Drawing.Size(159, 48)
        '
        'cmLVHdrNewCopy
        '
        Me.cmLVHdrNewCopy.Name = "cmLVHdrNewCopy"
        Me.cmLVHdrNewCopy.Size = New System.Drawing.Size(158, 22)
        Me.cmLVHdrNewCopy.Text = "New Copy"
        '
        'cmLVHdrChgKtn
        '
        Me.cmLVHdrChgKtn.Name = "cmLVHdrChgKtn"
        Me.cmLVHdrChgKtn.Size = New System.Drawing.Size(158, 22)
        Me.cmLVHdrChgKtn.Text = "Change Kitchen"
        '
        'txtTotalCost
        '
        Me.txtTotalCost.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalCost.Location = New System.Drawing.Point(1084, 349)
        Me.txtTotalCost.Name = "txtTotalCost"
        Me.txtTotalCost.ReadOnly = True
        Me.txtTotalCost.Size = New System.Drawing.Size(117, 20)
        Me.txtTotalCost.TabIndex = 3
        Me.txtTotalCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(1019, 352)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Total Cost:"
        '
        'frmMnItmComList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1213, 378)
        Me.Controls.Add(Me.txtTotalCost)
        Me.Controls.Add(Me.gpButton)
        Me.Controls.Add(Me.dgLV)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmMnItmComList"
        Me.Text = "frmMnItmList"
        Me.gpButton.ResumeLayout(False)
        Me.gpButton.PerformLayout()
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmLVHdr.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gpButton As System.Windows.Forms.GroupBox
    Friend WithEvents cbKitchen As System.Windows.Forms.ComboBox
    Friend WithEvents btDel As System.Windows.Forms.Button
    Friend WithEvents btEdit As System.Windows.Forms.Button
    Friend WithEvents btAdd As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents dgLV As System.Windows.Forms.DataGridView
    Friend WithEvents btRcvItem As System.Windows.Forms.Button
    Friend WithEvents btDn As System.Windows.Forms.Button
    Friend WithEvents btUp As System.Windows.Forms.Button
    Friend WithEvents cbView As System.Windows.Forms.ComboBox
    Friend WithEvents lbView As System.Windows.Forms.Label
    Friend WithEvents cmLVHdr As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmLVHdrChgKtn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmLVHdrNewCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtTotalCost As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbBch As System.Windows.Forms.ComboBox
    Friend WithEvents lblBch As System.Windows.Forms.Label
End Class
