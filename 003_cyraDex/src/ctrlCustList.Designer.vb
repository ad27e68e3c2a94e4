<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlCustList
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.gpList = New System.Windows.Forms.GroupBox()
        Me.cbCstType = New System.Windows.Forms.ComboBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.dgLV = New System.Windows.Forms.DataGridView()
        Me.cmsdgLV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsdgLVToSMS = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsdgLVExportToExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.lbStatus = New System.Windows.Forms.Label()
        Me.btDel = New System.Windows.Forms.Button()
        Me.btModify = New System.Windows.Forms.Button()
        Me.btSave = New System.Windows.Forms.Button()
        Me.dgEx = New System.Windows.Forms.DataGridView()
        Me.cbView = New System.Windows.Forms.ComboBox()
        Me.btReadMyCard = New System.Windows.Forms.Button()
        Me.pnlSchDate = New System.Windows.Forms.Panel()
        Me.txtDateYear = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDateDay = New System.Windows.Forms.TextBox()
        Me.cbDateMonth = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pnlSchText = New System.Windows.Forms.Panel()
        Me.txtSch = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ckPrvSch = New System.Windows.Forms.CheckBox()
        Me.cbSchCat = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btCustSel = New System.Windows.Forms.Button()
        Me.cmsdgColHdr = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AaaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.gpList.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsdgLV.SuspendLayout()
        CType(Me.dgEx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSchDate.SuspendLayout()
        Me.pnlSchText.SuspendLayout()
        Me.cmsdgColHdr.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpList
        '
        Me.gpList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpList.Controls.Add(Me.cbCstType)
        Me.gpList.Controls.Add(Me.SplitContainer1)
        Me.gpList.Controls.Add(Me.cbView)
        Me.gpList.Controls.Add(Me.btReadMyCard)
        Me.gpList.Controls.Add(Me.pnlSchDate)
        Me.gpList.Controls.Add(Me.pnlSchText)
        Me.gpList.Controls.Add(Me.ckPrvSch)
        Me.gpList.Controls.Add(Me.cbSchCat)
        Me.gpList.Controls.Add(Me.Label2)
        Me.gpList.Controls.Add(Me.btCustSel)
        Me.gpList.Location = New System.Drawing.Point(3, 3)
        Me.gpList.Name = "gpList"
        Me.gpList.Size = New System.Drawing.Size(743, 372)
        Me.gpList.TabIndex = 0
        Me.gpList.TabStop = False
        '
        'cbCstType
        '
        Me.cbCstType.FormattingEnabled = True
        Me.cbCstType.Location = New System.Drawing.Point(378, 14)
        Me.cbCstType.Name = "cbCstType"
        Me.cbCstType.Size = New System.Drawing.Size(125, 21)
        Me.cbCstType.TabIndex = 4
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(12, 130)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgLV)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbStatus)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.btDel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btModify)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btSave)
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgEx)
        Me.SplitContainer1.Size = New System.Drawing.Size(725, 236)
        Me.SplitContainer1.SplitterDistance = 133
        Me.SplitContainer1.TabIndex = 9
        '
        'dgLV
        '
        Me.dgLV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLV.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgLV.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgLV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLV.ContextMenuStrip = Me.cmsdgLV
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgLV.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgLV.Location = New System.Drawing.Point(4, 3)
        Me.dgLV.Name = "dgLV"
        Me.dgLV.Size = New System.Drawing.Size(715, 111)
        Me.dgLV.TabIndex = 0
        '
        'cmsdgLV
        '
        Me.cmsdgLV.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsdgLVToSMS, Me.cmsdgLVExportToExcel})
        Me.cmsdgLV.Name = "cmsdgLV"
        Me.cmsdgLV.Size = New System.Drawing.Size(153, 48)
        '
        'cmsdgLVToSMS
        '
        Me.cmsdgLVToSMS.Name = "cmsdgLVToSMS"
        Me.cmsdgLVToSMS.Size = New System.Drawing.Size(152, 22)
        Me.cmsdgLVToSMS.Text = "To SMS"
        '
        'cmsdgLVExportToExcel
        '
        Me.cmsdgLVExportToExcel.Name = "cmsdgLVExportToExcel"
        Me.cmsdgLVExportToExcel.Size = New System.Drawing.Size(152, 22)
        Me.cmsdgLVExportToExcel.Text = "Export to Excel"
        '
        'lbStatus
        '
        Me.lbStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbStatus.AutoSize = True
        Me.lbStatus.Location = New System.Drawing.Point(3, 118)
        Me.lbStatus.Name = "lbStatus"
        Me.lbStatus.Size = New System.Drawing.Size(38, 13)
        Me.lbStatus.TabIndex = 1
        Me.lbStatus.Text = "Ready"
        '
        'btDel
        '
        Me.btDel.Location = New System.Drawing.Point(9, 5)
        Me.btDel.Name = "btDel"
        Me.btDel.Size = New System.Drawing.Size(75, 23)
        Me.btDel.TabIndex = 0
        Me.btDel.Text = "Delete"
        Me.btDel.UseVisualStyleBackColor = True
        '
        'btModify
        '
        Me.btModify.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btModify.Location = New System.Drawing.Point(563, 5)
        Me.btModify.Name = "btModify"
        Me.btModify.Size = New System.Drawing.Size(75, 23)
        Me.btModify.TabIndex = 2
        Me.btModify.Text = "Edit"
        Me.btModify.UseVisualStyleBackColor = True
        '
        'btSave
        '
        Me.btSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSave.Location = New System.Drawing.Point(644, 5)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(75, 23)
        Me.btSave.TabIndex = 3
        Me.btSave.Text = "Save"
        Me.btSave.UseVisualStyleBackColor = True
        '
        'dgEx
        '
        Me.dgEx.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgEx.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgEx.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dgEx.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgEx.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgEx.Location = New System.Drawing.Point(4, 34)
        Me.dgEx.Name = "dgEx"
        Me.dgEx.Size = New System.Drawing.Size(715, 62)
        Me.dgEx.TabIndex = 1
        '
        'cbView
        '
        Me.cbView.FormattingEnabled = True
        Me.cbView.Location = New System.Drawing.Point(299, 15)
        Me.cbView.Name = "cbView"
        Me.cbView.Size = New System.Drawing.Size(73, 21)
        Me.cbView.TabIndex = 3
        '
        'btReadMyCard
        '
        Me.btReadMyCard.Location = New System.Drawing.Point(198, 14)
        Me.btReadMyCard.Name = "btReadMyCard"
        Me.btReadMyCard.Size = New System.Drawing.Size(94, 23)
        Me.btReadMyCard.TabIndex = 2
        Me.btReadMyCard.Text = "Read MyCard"
        Me.btReadMyCard.UseVisualStyleBackColor = True
        '
        'pnlSchDate
        '
        Me.pnlSchDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSchDate.Controls.Add(Me.txtDateYear)
        Me.pnlSchDate.Controls.Add(Me.Label5)
        Me.pnlSchDate.Controls.Add(Me.Label4)
        Me.pnlSchDate.Controls.Add(Me.txtDateDay)
        Me.pnlSchDate.Controls.Add(Me.cbDateMonth)
        Me.pnlSchDate.Controls.Add(Me.Label3)
        Me.pnlSchDate.Location = New System.Drawing.Point(6, 72)
        Me.pnlSchDate.Name = "pnlSchDate"
        Me.pnlSchDate.Size = New System.Drawing.Size(677, 25)
        Me.pnlSchDate.TabIndex = 8
        '
        'txtDateYear
        '
        Me.txtDateYear.Location = New System.Drawing.Point(248, 3)
        Me.txtDateYear.MaxLength = 4
        Me.txtDateYear.Name = "txtDateYear"
        Me.txtDateYear.Size = New System.Drawing.Size(63, 20)
        Me.txtDateYear.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(204, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Year"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(104, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Month:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDateDay
        '
        Me.txtDateDay.Location = New System.Drawing.Point(50, 3)
        Me.txtDateDay.MaxLength = 2
        Me.txtDateDay.Name = "txtDateDay"
        Me.txtDateDay.Size = New System.Drawing.Size(40, 20)
        Me.txtDateDay.TabIndex = 1
        '
        'cbDateMonth
        '
        Me.cbDateMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDateMonth.FormattingEnabled = True
        Me.cbDateMonth.Items.AddRange(New Object() {"", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.cbDateMonth.Location = New System.Drawing.Point(154, 2)
        Me.cbDateMonth.MaxLength = 2
        Me.cbDateMonth.Name = "cbDateMonth"
        Me.cbDateMonth.Size = New System.Drawing.Size(44, 21)
        Me.cbDateMonth.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(7, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Day:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlSchText
        '
        Me.pnlSchText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSchText.Controls.Add(Me.txtSch)
        Me.pnlSchText.Controls.Add(Me.Label1)
        Me.pnlSchText.Location = New System.Drawing.Point(6, 41)
        Me.pnlSchText.Name = "pnlSchText"
        Me.pnlSchText.Size = New System.Drawing.Size(677, 25)
        Me.pnlSchText.TabIndex = 6
        '
        'txtSch
        '
        Me.txtSch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSch.Location = New System.Drawing.Point(51, 2)
        Me.txtSch.Name = "txtSch"
        Me.txtSch.Size = New System.Drawing.Size(623, 20)
        Me.txtSch.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Text:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ckPrvSch
        '
        Me.ckPrvSch.AutoSize = True
        Me.ckPrvSch.Location = New System.Drawing.Point(510, 18)
        Me.ckPrvSch.Name = "ckPrvSch"
        Me.ckPrvSch.Size = New System.Drawing.Size(152, 17)
        Me.ckPrvSch.TabIndex = 5
        Me.ckPrvSch.Text = "Search in previous contain"
        Me.ckPrvSch.UseVisualStyleBackColor = True
        '
        'cbSchCat
        '
        Me.cbSchCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSchCat.FormattingEnabled = True
        Me.cbSchCat.Items.AddRange(New Object() {"Name", "Tel", "Address", "State", "Birthday", "Race", "Age", "IC", "Memo", "Created User", "Modified User", "Card Number", "Expired Date"})
        Me.cbSchCat.Location = New System.Drawing.Point(57, 15)
        Me.cbSchCat.MaxDropDownItems = 20
        Me.cbSchCat.Name = "cbSchCat"
        Me.cbSchCat.Size = New System.Drawing.Size(135, 21)
        Me.cbSchCat.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Type:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btCustSel
        '
        Me.btCustSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCustSel.Location = New System.Drawing.Point(686, 44)
        Me.btCustSel.Name = "btCustSel"
        Me.btCustSel.Size = New System.Drawing.Size(51, 20)
        Me.btCustSel.TabIndex = 7
        Me.btCustSel.Text = "Go"
        '
        'cmsdgColHdr
        '
        Me.cmsdgColHdr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AaaToolStripMenuItem})
        Me.cmsdgColHdr.Name = "cmsdgColHdr"
        Me.cmsdgColHdr.Size = New System.Drawing.Size(93, 26)
        '
        'AaaToolStripMenuItem
        '
        Me.AaaToolStripMenuItem.Name = "AaaToolStripMenuItem"
        Me.AaaToolStripMenuItem.Size = New System.Drawing.Size(92, 22)
        Me.AaaToolStripMenuItem.Text = "aaa"
        '
        'ctrlCustList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gpList)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrlCustList"
        Me.Size = New System.Drawing.Size(749, 378)
        Me.gpList.ResumeLayout(False)
        Me.gpList.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsdgLV.ResumeLayout(False)
        CType(Me.dgEx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSchDate.ResumeLayout(False)
        Me.pnlSchDate.PerformLayout()
        Me.pnlSchText.ResumeLayout(False)
        Me.pnlSchText.PerformLayout()
        Me.cmsdgColHdr.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gpList As System.Windows.Forms.GroupBox
    Friend WithEvents btReadMyCard As System.Windows.Forms.Button
    Friend WithEvents dgLV As System.Windows.Forms.DataGridView
    Friend WithEvents pnlSchDate As System.Windows.Forms.Panel
    Friend WithEvents txtDateYear As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDateDay As System.Windows.Forms.TextBox
    Friend WithEvents cbDateMonth As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlSchText As System.Windows.Forms.Panel
    Friend WithEvents txtSch As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbStatus As System.Windows.Forms.Label
    Friend WithEvents ckPrvSch As System.Windows.Forms.CheckBox
    Friend WithEvents cbSchCat As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btCustSel As System.Windows.Forms.Button
    Friend WithEvents cmsdgLVToSMS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsdgLV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsdgLVExportToExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbView As System.Windows.Forms.ComboBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents dgEx As System.Windows.Forms.DataGridView
    Friend WithEvents btSave As System.Windows.Forms.Button
    Friend WithEvents btModify As System.Windows.Forms.Button
    Friend WithEvents btDel As System.Windows.Forms.Button
    Friend WithEvents cmsdgColHdr As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AaaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbCstType As System.Windows.Forms.ComboBox

End Class
