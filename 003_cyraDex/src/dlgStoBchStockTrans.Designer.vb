<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgStoBchStockTrans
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lbBch = New System.Windows.Forms.Label()
        Me.cbBch = New System.Windows.Forms.ComboBox()
        Me.lbRefNo = New System.Windows.Forms.Label()
        Me.txtRefNo = New System.Windows.Forms.TextBox()
        Me.lbRefInvNo = New System.Windows.Forms.Label()
        Me.txtRefInvNo = New System.Windows.Forms.TextBox()
        Me.lbMemo = New System.Windows.Forms.Label()
        Me.txtMemo = New System.Windows.Forms.TextBox()
        Me.lbDocNo = New System.Windows.Forms.Label()
        Me.txtDocNo = New System.Windows.Forms.TextBox()
        Me.lbDocDate = New System.Windows.Forms.Label()
        Me.dpDocDate = New System.Windows.Forms.DateTimePicker()
        Me.btAddItem = New System.Windows.Forms.Button()
        Me.btDelItem = New System.Windows.Forms.Button()
        Me.dgLV = New System.Windows.Forms.DataGridView()
        Me.lbTotal = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(522, 439)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 90
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Save"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'lbBch
        '
        Me.lbBch.AutoSize = True
        Me.lbBch.Location = New System.Drawing.Point(12, 15)
        Me.lbBch.Name = "lbBch"
        Me.lbBch.Size = New System.Drawing.Size(80, 13)
        Me.lbBch.TabIndex = 2
        Me.lbBch.Text = "Branch"
        '
        'cbBch
        '
        Me.cbBch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBch.FormattingEnabled = True
        Me.cbBch.Location = New System.Drawing.Point(98, 12)
        Me.cbBch.Name = "cbBch"
        Me.cbBch.Size = New System.Drawing.Size(160, 21)
        Me.cbBch.TabIndex = 3
        '
        'lbRefNo
        '
        Me.lbRefNo.AutoSize = True
        Me.lbRefNo.Location = New System.Drawing.Point(12, 42)
        Me.lbRefNo.Name = "lbRefNo"
        Me.lbRefNo.Size = New System.Drawing.Size(80, 13)
        Me.lbRefNo.TabIndex = 4
        Me.lbRefNo.Text = "Ref No"
        '
        'txtRefNo
        '
        Me.txtRefNo.Location = New System.Drawing.Point(98, 39)
        Me.txtRefNo.Name = "txtRefNo"
        Me.txtRefNo.Size = New System.Drawing.Size(220, 20)
        Me.txtRefNo.TabIndex = 5
        '
        'lbRefInvNo
        '
        Me.lbRefInvNo.AutoSize = True
        Me.lbRefInvNo.Location = New System.Drawing.Point(12, 68)
        Me.lbRefInvNo.Name = "lbRefInvNo"
        Me.lbRefInvNo.Size = New System.Drawing.Size(80, 13)
        Me.lbRefInvNo.TabIndex = 6
        Me.lbRefInvNo.Text = "Ref Inv No"
        '
        'txtRefInvNo
        '
        Me.txtRefInvNo.Location = New System.Drawing.Point(98, 65)
        Me.txtRefInvNo.Name = "txtRefInvNo"
        Me.txtRefInvNo.Size = New System.Drawing.Size(220, 20)
        Me.txtRefInvNo.TabIndex = 7
        '
        'lbMemo
        '
        Me.lbMemo.AutoSize = True
        Me.lbMemo.Location = New System.Drawing.Point(12, 94)
        Me.lbMemo.Name = "lbMemo"
        Me.lbMemo.Size = New System.Drawing.Size(80, 13)
        Me.lbMemo.TabIndex = 8
        Me.lbMemo.Text = "Memo"
        '
        'txtMemo
        '
        Me.txtMemo.Location = New System.Drawing.Point(98, 91)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(220, 20)
        Me.txtMemo.TabIndex = 9
        '
        'lbDocNo
        '
        Me.lbDocNo.AutoSize = True
        Me.lbDocNo.Location = New System.Drawing.Point(380, 15)
        Me.lbDocNo.Name = "lbDocNo"
        Me.lbDocNo.Size = New System.Drawing.Size(80, 13)
        Me.lbDocNo.TabIndex = 10
        Me.lbDocNo.Text = "Doc No"
        '
        'txtDocNo
        '
        Me.txtDocNo.Location = New System.Drawing.Point(466, 12)
        Me.txtDocNo.Name = "txtDocNo"
        Me.txtDocNo.ReadOnly = True
        Me.txtDocNo.Size = New System.Drawing.Size(140, 20)
        Me.txtDocNo.TabIndex = 11
        '
        'lbDocDate
        '
        Me.lbDocDate.AutoSize = True
        Me.lbDocDate.Location = New System.Drawing.Point(380, 41)
        Me.lbDocDate.Name = "lbDocDate"
        Me.lbDocDate.Size = New System.Drawing.Size(80, 13)
        Me.lbDocDate.TabIndex = 12
        Me.lbDocDate.Text = "Date"
        '
        'dpDocDate
        '
        Me.dpDocDate.CustomFormat = "dd/MM/yyyy"
        Me.dpDocDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpDocDate.Location = New System.Drawing.Point(466, 38)
        Me.dpDocDate.Name = "dpDocDate"
        Me.dpDocDate.Size = New System.Drawing.Size(140, 20)
        Me.dpDocDate.TabIndex = 13
        '
        'btAddItem
        '
        Me.btAddItem.Location = New System.Drawing.Point(12, 121)
        Me.btAddItem.Name = "btAddItem"
        Me.btAddItem.Size = New System.Drawing.Size(90, 25)
        Me.btAddItem.TabIndex = 14
        Me.btAddItem.Text = "Add Item"
        Me.btAddItem.UseVisualStyleBackColor = True
        '
        'btDelItem
        '
        Me.btDelItem.Location = New System.Drawing.Point(108, 121)
        Me.btDelItem.Name = "btDelItem"
        Me.btDelItem.Size = New System.Drawing.Size(90, 25)
        Me.btDelItem.TabIndex = 15
        Me.btDelItem.Text = "Delete Item"
        Me.btDelItem.UseVisualStyleBackColor = True
        '
        'dgLV
        '
        Me.dgLV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLV.AllowUserToAddRows = False
        Me.dgLV.AllowUserToDeleteRows = False
        Me.dgLV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLV.Location = New System.Drawing.Point(12, 152)
        Me.dgLV.Name = "dgLV"
        Me.dgLV.Size = New System.Drawing.Size(656, 248)
        Me.dgLV.TabIndex = 16
        '
        'lbTotal
        '
        Me.lbTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTotal.AutoSize = True
        Me.lbTotal.Location = New System.Drawing.Point(450, 409)
        Me.lbTotal.Name = "lbTotal"
        Me.lbTotal.Size = New System.Drawing.Size(31, 13)
        Me.lbTotal.TabIndex = 17
        Me.lbTotal.Text = "Total"
        '
        'txtTotal
        '
        Me.txtTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotal.Location = New System.Drawing.Point(548, 406)
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(120, 20)
        Me.txtTotal.TabIndex = 18
        '
        'dlgStoBchStockTrans
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(680, 480)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.lbTotal)
        Me.Controls.Add(Me.dgLV)
        Me.Controls.Add(Me.btDelItem)
        Me.Controls.Add(Me.btAddItem)
        Me.Controls.Add(Me.dpDocDate)
        Me.Controls.Add(Me.lbDocDate)
        Me.Controls.Add(Me.txtDocNo)
        Me.Controls.Add(Me.lbDocNo)
        Me.Controls.Add(Me.txtMemo)
        Me.Controls.Add(Me.lbMemo)
        Me.Controls.Add(Me.txtRefInvNo)
        Me.Controls.Add(Me.lbRefInvNo)
        Me.Controls.Add(Me.txtRefNo)
        Me.Controls.Add(Me.lbRefNo)
        Me.Controls.Add(Me.cbBch)
        Me.Controls.Add(Me.lbBch)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MinimizeBox = False
        Me.Name = "dlgStoBchStockTrans"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Branches Stock Transaction"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lbBch As System.Windows.Forms.Label
    Friend WithEvents cbBch As System.Windows.Forms.ComboBox
    Friend WithEvents lbRefNo As System.Windows.Forms.Label
    Friend WithEvents txtRefNo As System.Windows.Forms.TextBox
    Friend WithEvents lbRefInvNo As System.Windows.Forms.Label
    Friend WithEvents txtRefInvNo As System.Windows.Forms.TextBox
    Friend WithEvents lbMemo As System.Windows.Forms.Label
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents lbDocNo As System.Windows.Forms.Label
    Friend WithEvents txtDocNo As System.Windows.Forms.TextBox
    Friend WithEvents lbDocDate As System.Windows.Forms.Label
    Friend WithEvents dpDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btAddItem As System.Windows.Forms.Button
    Friend WithEvents btDelItem As System.Windows.Forms.Button
    Friend WithEvents dgLV As System.Windows.Forms.DataGridView
    Friend WithEvents lbTotal As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox

End Class
