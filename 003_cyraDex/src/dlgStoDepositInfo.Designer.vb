<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgStoDepositInfo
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
        Me.lbCst = New System.Windows.Forms.Label()
        Me.txtCst = New System.Windows.Forms.TextBox()
        Me.lbRefNo = New System.Windows.Forms.Label()
        Me.txtRefNo = New System.Windows.Forms.TextBox()
        Me.lbTblNo = New System.Windows.Forms.Label()
        Me.txtTblNo = New System.Windows.Forms.TextBox()
        Me.lbCaptain = New System.Windows.Forms.Label()
        Me.txtCaptain = New System.Windows.Forms.TextBox()
        Me.lbMemo = New System.Windows.Forms.Label()
        Me.txtMemo = New System.Windows.Forms.TextBox()
        Me.lbDocNo = New System.Windows.Forms.Label()
        Me.txtDocNo = New System.Windows.Forms.TextBox()
        Me.lbDocDate = New System.Windows.Forms.Label()
        Me.dpDocDate = New System.Windows.Forms.DateTimePicker()
        Me.lbExpired = New System.Windows.Forms.Label()
        Me.dpExpired = New System.Windows.Forms.DateTimePicker()
        Me.lbStockType = New System.Windows.Forms.Label()
        Me.cbStockType = New System.Windows.Forms.ComboBox()
        Me.lbStatus = New System.Windows.Forms.Label()
        Me.btSelCst = New System.Windows.Forms.Button()
        Me.btAddItem = New System.Windows.Forms.Button()
        Me.btDelItem = New System.Windows.Forms.Button()
        Me.dgLV = New System.Windows.Forms.DataGridView()
        Me.btRelease = New System.Windows.Forms.Button()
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
        'lbCst
        '
        Me.lbCst.AutoSize = True
        Me.lbCst.Location = New System.Drawing.Point(12, 15)
        Me.lbCst.Name = "lbCst"
        Me.lbCst.Size = New System.Drawing.Size(80, 13)
        Me.lbCst.TabIndex = 2
        Me.lbCst.Text = "Customer"
        '
        'txtCst
        '
        Me.txtCst.Location = New System.Drawing.Point(98, 12)
        Me.txtCst.Name = "txtCst"
        Me.txtCst.ReadOnly = True
        Me.txtCst.Size = New System.Drawing.Size(190, 20)
        Me.txtCst.TabIndex = 3
        '
        'lbRefNo
        '
        Me.lbRefNo.AutoSize = True
        Me.lbRefNo.Location = New System.Drawing.Point(12, 41)
        Me.lbRefNo.Name = "lbRefNo"
        Me.lbRefNo.Size = New System.Drawing.Size(80, 13)
        Me.lbRefNo.TabIndex = 4
        Me.lbRefNo.Text = "Ref No"
        '
        'txtRefNo
        '
        Me.txtRefNo.Location = New System.Drawing.Point(98, 38)
        Me.txtRefNo.Name = "txtRefNo"
        Me.txtRefNo.Size = New System.Drawing.Size(220, 20)
        Me.txtRefNo.TabIndex = 5
        '
        'lbTblNo
        '
        Me.lbTblNo.AutoSize = True
        Me.lbTblNo.Location = New System.Drawing.Point(12, 67)
        Me.lbTblNo.Name = "lbTblNo"
        Me.lbTblNo.Size = New System.Drawing.Size(80, 13)
        Me.lbTblNo.TabIndex = 6
        Me.lbTblNo.Text = "Table No"
        '
        'txtTblNo
        '
        Me.txtTblNo.Location = New System.Drawing.Point(98, 64)
        Me.txtTblNo.Name = "txtTblNo"
        Me.txtTblNo.Size = New System.Drawing.Size(220, 20)
        Me.txtTblNo.TabIndex = 7
        '
        'lbCaptain
        '
        Me.lbCaptain.AutoSize = True
        Me.lbCaptain.Location = New System.Drawing.Point(12, 93)
        Me.lbCaptain.Name = "lbCaptain"
        Me.lbCaptain.Size = New System.Drawing.Size(80, 13)
        Me.lbCaptain.TabIndex = 8
        Me.lbCaptain.Text = "Captain"
        '
        'txtCaptain
        '
        Me.txtCaptain.Location = New System.Drawing.Point(98, 90)
        Me.txtCaptain.Name = "txtCaptain"
        Me.txtCaptain.Size = New System.Drawing.Size(220, 20)
        Me.txtCaptain.TabIndex = 9
        '
        'lbMemo
        '
        Me.lbMemo.AutoSize = True
        Me.lbMemo.Location = New System.Drawing.Point(12, 119)
        Me.lbMemo.Name = "lbMemo"
        Me.lbMemo.Size = New System.Drawing.Size(80, 13)
        Me.lbMemo.TabIndex = 10
        Me.lbMemo.Text = "Memo"
        '
        'txtMemo
        '
        Me.txtMemo.Location = New System.Drawing.Point(98, 116)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(220, 20)
        Me.txtMemo.TabIndex = 11
        '
        'lbDocNo
        '
        Me.lbDocNo.AutoSize = True
        Me.lbDocNo.Location = New System.Drawing.Point(380, 15)
        Me.lbDocNo.Name = "lbDocNo"
        Me.lbDocNo.Size = New System.Drawing.Size(80, 13)
        Me.lbDocNo.TabIndex = 12
        Me.lbDocNo.Text = "Doc No"
        '
        'txtDocNo
        '
        Me.txtDocNo.Location = New System.Drawing.Point(466, 12)
        Me.txtDocNo.Name = "txtDocNo"
        Me.txtDocNo.ReadOnly = True
        Me.txtDocNo.Size = New System.Drawing.Size(140, 20)
        Me.txtDocNo.TabIndex = 13
        '
        'lbDocDate
        '
        Me.lbDocDate.AutoSize = True
        Me.lbDocDate.Location = New System.Drawing.Point(380, 41)
        Me.lbDocDate.Name = "lbDocDate"
        Me.lbDocDate.Size = New System.Drawing.Size(80, 13)
        Me.lbDocDate.TabIndex = 14
        Me.lbDocDate.Text = "Date"
        '
        'dpDocDate
        '
        Me.dpDocDate.CustomFormat = "dd/MM/yyyy"
        Me.dpDocDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpDocDate.Location = New System.Drawing.Point(466, 38)
        Me.dpDocDate.Name = "dpDocDate"
        Me.dpDocDate.Size = New System.Drawing.Size(140, 20)
        Me.dpDocDate.TabIndex = 15
        '
        'lbExpired
        '
        Me.lbExpired.AutoSize = True
        Me.lbExpired.Location = New System.Drawing.Point(380, 67)
        Me.lbExpired.Name = "lbExpired"
        Me.lbExpired.Size = New System.Drawing.Size(80, 13)
        Me.lbExpired.TabIndex = 16
        Me.lbExpired.Text = "Expired"
        '
        'dpExpired
        '
        Me.dpExpired.CustomFormat = "dd/MM/yyyy"
        Me.dpExpired.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpExpired.Location = New System.Drawing.Point(466, 64)
        Me.dpExpired.Name = "dpExpired"
        Me.dpExpired.Size = New System.Drawing.Size(140, 20)
        Me.dpExpired.TabIndex = 17
        '
        'lbStockType
        '
        Me.lbStockType.AutoSize = True
        Me.lbStockType.Location = New System.Drawing.Point(380, 93)
        Me.lbStockType.Name = "lbStockType"
        Me.lbStockType.Size = New System.Drawing.Size(80, 13)
        Me.lbStockType.TabIndex = 18
        Me.lbStockType.Text = "Stock Type"
        '
        'cbStockType
        '
        Me.cbStockType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStockType.FormattingEnabled = True
        Me.cbStockType.Location = New System.Drawing.Point(466, 90)
        Me.cbStockType.Name = "cbStockType"
        Me.cbStockType.Size = New System.Drawing.Size(140, 21)
        Me.cbStockType.TabIndex = 19
        '
        'lbStatus
        '
        Me.lbStatus.AutoSize = True
        Me.lbStatus.Location = New System.Drawing.Point(466, 117)
        Me.lbStatus.Name = "lbStatus"
        Me.lbStatus.Size = New System.Drawing.Size(180, 13)
        Me.lbStatus.TabIndex = 20
        Me.lbStatus.Text = ""
        '
        'btSelCst
        '
        Me.btSelCst.Location = New System.Drawing.Point(290, 11)
        Me.btSelCst.Name = "btSelCst"
        Me.btSelCst.Size = New System.Drawing.Size(30, 23)
        Me.btSelCst.TabIndex = 21
        Me.btSelCst.Text = "..."
        Me.btSelCst.UseVisualStyleBackColor = True
        '
        'btAddItem
        '
        Me.btAddItem.Location = New System.Drawing.Point(12, 147)
        Me.btAddItem.Name = "btAddItem"
        Me.btAddItem.Size = New System.Drawing.Size(90, 25)
        Me.btAddItem.TabIndex = 22
        Me.btAddItem.Text = "Add Item"
        Me.btAddItem.UseVisualStyleBackColor = True
        '
        'btDelItem
        '
        Me.btDelItem.Location = New System.Drawing.Point(108, 147)
        Me.btDelItem.Name = "btDelItem"
        Me.btDelItem.Size = New System.Drawing.Size(90, 25)
        Me.btDelItem.TabIndex = 23
        Me.btDelItem.Text = "Delete Item"
        Me.btDelItem.UseVisualStyleBackColor = True
        '
        'dgLV
        '
        Me.dgLV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLV.AllowUserToAddRows = False
        Me.dgLV.AllowUserToDeleteRows = False
        Me.dgLV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLV.Location = New System.Drawing.Point(12, 178)
        Me.dgLV.Name = "dgLV"
        Me.dgLV.Size = New System.Drawing.Size(656, 222)
        Me.dgLV.TabIndex = 24
        '
        'btRelease
        '
        Me.btRelease.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btRelease.Location = New System.Drawing.Point(12, 443)
        Me.btRelease.Name = "btRelease"
        Me.btRelease.Size = New System.Drawing.Size(90, 25)
        Me.btRelease.TabIndex = 25
        Me.btRelease.Text = "Release"
        Me.btRelease.UseVisualStyleBackColor = True
        '
        'dlgStoDepositInfo
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(680, 480)
        Me.Controls.Add(Me.btRelease)
        Me.Controls.Add(Me.dgLV)
        Me.Controls.Add(Me.btDelItem)
        Me.Controls.Add(Me.btAddItem)
        Me.Controls.Add(Me.btSelCst)
        Me.Controls.Add(Me.lbStatus)
        Me.Controls.Add(Me.cbStockType)
        Me.Controls.Add(Me.lbStockType)
        Me.Controls.Add(Me.dpExpired)
        Me.Controls.Add(Me.lbExpired)
        Me.Controls.Add(Me.dpDocDate)
        Me.Controls.Add(Me.lbDocDate)
        Me.Controls.Add(Me.txtDocNo)
        Me.Controls.Add(Me.lbDocNo)
        Me.Controls.Add(Me.txtMemo)
        Me.Controls.Add(Me.lbMemo)
        Me.Controls.Add(Me.txtCaptain)
        Me.Controls.Add(Me.lbCaptain)
        Me.Controls.Add(Me.txtTblNo)
        Me.Controls.Add(Me.lbTblNo)
        Me.Controls.Add(Me.txtRefNo)
        Me.Controls.Add(Me.lbRefNo)
        Me.Controls.Add(Me.txtCst)
        Me.Controls.Add(Me.lbCst)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MinimizeBox = False
        Me.Name = "dlgStoDepositInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stock Deposit"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lbCst As System.Windows.Forms.Label
    Friend WithEvents txtCst As System.Windows.Forms.TextBox
    Friend WithEvents lbRefNo As System.Windows.Forms.Label
    Friend WithEvents txtRefNo As System.Windows.Forms.TextBox
    Friend WithEvents lbTblNo As System.Windows.Forms.Label
    Friend WithEvents txtTblNo As System.Windows.Forms.TextBox
    Friend WithEvents lbCaptain As System.Windows.Forms.Label
    Friend WithEvents txtCaptain As System.Windows.Forms.TextBox
    Friend WithEvents lbMemo As System.Windows.Forms.Label
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents lbDocNo As System.Windows.Forms.Label
    Friend WithEvents txtDocNo As System.Windows.Forms.TextBox
    Friend WithEvents lbDocDate As System.Windows.Forms.Label
    Friend WithEvents dpDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbExpired As System.Windows.Forms.Label
    Friend WithEvents dpExpired As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbStockType As System.Windows.Forms.Label
    Friend WithEvents cbStockType As System.Windows.Forms.ComboBox
    Friend WithEvents lbStatus As System.Windows.Forms.Label
    Friend WithEvents btSelCst As System.Windows.Forms.Button
    Friend WithEvents btAddItem As System.Windows.Forms.Button
    Friend WithEvents btDelItem As System.Windows.Forms.Button
    Friend WithEvents dgLV As System.Windows.Forms.DataGridView
    Friend WithEvents btRelease As System.Windows.Forms.Button

End Class
