<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSalesInvoice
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
        Me.lbRemarks = New System.Windows.Forms.Label()
        Me.txtRemarks = New System.Windows.Forms.TextBox()
        Me.lbDocNo = New System.Windows.Forms.Label()
        Me.txtDocNo = New System.Windows.Forms.TextBox()
        Me.lbDocDate = New System.Windows.Forms.Label()
        Me.dpDocDate = New System.Windows.Forms.DateTimePicker()
        Me.btSelCst = New System.Windows.Forms.Button()
        Me.lbFranchise = New System.Windows.Forms.Label()
        Me.cbFranchise = New System.Windows.Forms.ComboBox()
        Me.lbVoid = New System.Windows.Forms.Label()
        Me.btAddItem = New System.Windows.Forms.Button()
        Me.btDelItem = New System.Windows.Forms.Button()
        Me.dgLV = New System.Windows.Forms.DataGridView()
        Me.lbTotal = New System.Windows.Forms.Label()
        Me.lbTax = New System.Windows.Forms.Label()
        Me.txtTax = New System.Windows.Forms.TextBox()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.btVoid = New System.Windows.Forms.Button()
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
        'lbRemarks
        '
        Me.lbRemarks.AutoSize = True
        Me.lbRemarks.Location = New System.Drawing.Point(12, 67)
        Me.lbRemarks.Name = "lbRemarks"
        Me.lbRemarks.Size = New System.Drawing.Size(80, 13)
        Me.lbRemarks.TabIndex = 6
        Me.lbRemarks.Text = "Remarks"
        '
        'txtRemarks
        '
        Me.txtRemarks.Location = New System.Drawing.Point(98, 64)
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.Size = New System.Drawing.Size(220, 20)
        Me.txtRemarks.TabIndex = 7
        '
        'lbDocNo
        '
        Me.lbDocNo.AutoSize = True
        Me.lbDocNo.Location = New System.Drawing.Point(380, 15)
        Me.lbDocNo.Name = "lbDocNo"
        Me.lbDocNo.Size = New System.Drawing.Size(80, 13)
        Me.lbDocNo.TabIndex = 8
        Me.lbDocNo.Text = "Doc No"
        '
        'txtDocNo
        '
        Me.txtDocNo.Location = New System.Drawing.Point(466, 12)
        Me.txtDocNo.Name = "txtDocNo"
        Me.txtDocNo.ReadOnly = True
        Me.txtDocNo.Size = New System.Drawing.Size(140, 20)
        Me.txtDocNo.TabIndex = 9
        '
        'lbDocDate
        '
        Me.lbDocDate.AutoSize = True
        Me.lbDocDate.Location = New System.Drawing.Point(380, 41)
        Me.lbDocDate.Name = "lbDocDate"
        Me.lbDocDate.Size = New System.Drawing.Size(80, 13)
        Me.lbDocDate.TabIndex = 10
        Me.lbDocDate.Text = "Date"
        '
        'dpDocDate
        '
        Me.dpDocDate.CustomFormat = "dd/MM/yyyy"
        Me.dpDocDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpDocDate.Location = New System.Drawing.Point(466, 38)
        Me.dpDocDate.Name = "dpDocDate"
        Me.dpDocDate.Size = New System.Drawing.Size(140, 20)
        Me.dpDocDate.TabIndex = 11
        '
        'btSelCst
        '
        Me.btSelCst.Location = New System.Drawing.Point(290, 11)
        Me.btSelCst.Name = "btSelCst"
        Me.btSelCst.Size = New System.Drawing.Size(30, 23)
        Me.btSelCst.TabIndex = 12
        Me.btSelCst.Text = "..."
        Me.btSelCst.UseVisualStyleBackColor = True
        '
        'lbFranchise
        '
        Me.lbFranchise.AutoSize = True
        Me.lbFranchise.Location = New System.Drawing.Point(12, 15)
        Me.lbFranchise.Name = "lbFranchise"
        Me.lbFranchise.Size = New System.Drawing.Size(52, 13)
        Me.lbFranchise.TabIndex = 13
        Me.lbFranchise.Text = "Franchise"
        '
        'cbFranchise
        '
        Me.cbFranchise.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFranchise.FormattingEnabled = True
        Me.cbFranchise.Location = New System.Drawing.Point(98, 12)
        Me.cbFranchise.Name = "cbFranchise"
        Me.cbFranchise.Size = New System.Drawing.Size(220, 21)
        Me.cbFranchise.TabIndex = 14
        '
        'lbVoid
        '
        Me.lbVoid.AutoSize = True
        Me.lbVoid.Location = New System.Drawing.Point(380, 66)
        Me.lbVoid.ForeColor = System.Drawing.Color.Red
        Me.lbVoid.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lbVoid.Name = "lbVoid"
        Me.lbVoid.Size = New System.Drawing.Size(60, 20)
        Me.lbVoid.TabIndex = 15
        Me.lbVoid.Text = "VOID"
        '
        'btAddItem
        '
        Me.btAddItem.Location = New System.Drawing.Point(12, 94)
        Me.btAddItem.Name = "btAddItem"
        Me.btAddItem.Size = New System.Drawing.Size(90, 25)
        Me.btAddItem.TabIndex = 16
        Me.btAddItem.Text = "Add Item"
        Me.btAddItem.UseVisualStyleBackColor = True
        '
        'btDelItem
        '
        Me.btDelItem.Location = New System.Drawing.Point(108, 94)
        Me.btDelItem.Name = "btDelItem"
        Me.btDelItem.Size = New System.Drawing.Size(90, 25)
        Me.btDelItem.TabIndex = 17
        Me.btDelItem.Text = "Delete Item"
        Me.btDelItem.UseVisualStyleBackColor = True
        '
        'dgLV
        '
        Me.dgLV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLV.AllowUserToAddRows = False
        Me.dgLV.AllowUserToDeleteRows = False
        Me.dgLV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLV.Location = New System.Drawing.Point(12, 125)
        Me.dgLV.Name = "dgLV"
        Me.dgLV.Size = New System.Drawing.Size(656, 275)
        Me.dgLV.TabIndex = 18
        '
        'lbTotal
        '
        Me.lbTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTotal.AutoSize = True
        Me.lbTotal.Location = New System.Drawing.Point(450, 409)
        Me.lbTotal.Name = "lbTotal"
        Me.lbTotal.Size = New System.Drawing.Size(31, 13)
        Me.lbTotal.TabIndex = 19
        Me.lbTotal.Text = "Total"
        '
        'lbTax
        '
        Me.lbTax.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTax.AutoSize = True
        Me.lbTax.Location = New System.Drawing.Point(250, 409)
        Me.lbTax.Name = "lbTax"
        Me.lbTax.Size = New System.Drawing.Size(25, 13)
        Me.lbTax.Text = "Tax"
        '
        'txtTax
        '
        Me.txtTax.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTax.Location = New System.Drawing.Point(300, 406)
        Me.txtTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTax.Name = "txtTax"
        Me.txtTax.ReadOnly = True
        Me.txtTax.Size = New System.Drawing.Size(100, 20)
        '
        'txtTotal
        '
        Me.txtTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotal.Location = New System.Drawing.Point(548, 406)
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(120, 20)
        Me.txtTotal.TabIndex = 20
        '
        'btVoid
        '
        Me.btVoid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btVoid.Location = New System.Drawing.Point(12, 443)
        Me.btVoid.Name = "btVoid"
        Me.btVoid.Size = New System.Drawing.Size(90, 25)
        Me.btVoid.TabIndex = 21
        Me.btVoid.Text = "Void"
        Me.btVoid.UseVisualStyleBackColor = True
        '
        'dlgSalesInvoice
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(680, 480)
        Me.Controls.Add(Me.btVoid)
        Me.Controls.Add(Me.txtTax)
        Me.Controls.Add(Me.lbTax)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.lbTotal)
        Me.Controls.Add(Me.dgLV)
        Me.Controls.Add(Me.btDelItem)
        Me.Controls.Add(Me.btAddItem)
        Me.Controls.Add(Me.lbVoid)
        Me.Controls.Add(Me.cbFranchise)
        Me.Controls.Add(Me.lbFranchise)
        Me.Controls.Add(Me.btSelCst)
        Me.Controls.Add(Me.dpDocDate)
        Me.Controls.Add(Me.lbDocDate)
        Me.Controls.Add(Me.txtDocNo)
        Me.Controls.Add(Me.lbDocNo)
        Me.Controls.Add(Me.txtRemarks)
        Me.Controls.Add(Me.lbRemarks)
        Me.Controls.Add(Me.txtRefNo)
        Me.Controls.Add(Me.lbRefNo)
        Me.Controls.Add(Me.txtCst)
        Me.Controls.Add(Me.lbCst)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MinimizeBox = False
        Me.Name = "dlgSalesInvoice"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sales Invoice"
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
    Friend WithEvents lbRemarks As System.Windows.Forms.Label
    Friend WithEvents txtRemarks As System.Windows.Forms.TextBox
    Friend WithEvents lbDocNo As System.Windows.Forms.Label
    Friend WithEvents txtDocNo As System.Windows.Forms.TextBox
    Friend WithEvents lbDocDate As System.Windows.Forms.Label
    Friend WithEvents dpDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btSelCst As System.Windows.Forms.Button
    Friend WithEvents lbFranchise As System.Windows.Forms.Label
    Friend WithEvents cbFranchise As System.Windows.Forms.ComboBox
    Friend WithEvents lbVoid As System.Windows.Forms.Label
    Friend WithEvents btAddItem As System.Windows.Forms.Button
    Friend WithEvents btDelItem As System.Windows.Forms.Button
    Friend WithEvents dgLV As System.Windows.Forms.DataGridView
    Friend WithEvents lbTotal As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents lbTax As System.Windows.Forms.Label
    Friend WithEvents txtTax As System.Windows.Forms.TextBox
    Friend WithEvents btVoid As System.Windows.Forms.Button

End Class
