<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSalesCreditNote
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
        Me.lbInvNo = New System.Windows.Forms.Label()
        Me.txtInvNo = New System.Windows.Forms.TextBox()
        Me.lbCst = New System.Windows.Forms.Label()
        Me.txtCst = New System.Windows.Forms.TextBox()
        Me.lbRemarks = New System.Windows.Forms.Label()
        Me.txtRemarks = New System.Windows.Forms.TextBox()
        Me.lbDocDate = New System.Windows.Forms.Label()
        Me.dpDocDate = New System.Windows.Forms.DateTimePicker()
        Me.lbInvAmt = New System.Windows.Forms.Label()
        Me.txtInvAmt = New System.Windows.Forms.TextBox()
        Me.lbCN = New System.Windows.Forms.Label()
        Me.cbCN = New System.Windows.Forms.ComboBox()
        Me.btFind = New System.Windows.Forms.Button()
        Me.btDelCN = New System.Windows.Forms.Button()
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
        'lbInvNo
        '
        Me.lbInvNo.AutoSize = True
        Me.lbInvNo.Location = New System.Drawing.Point(12, 15)
        Me.lbInvNo.Name = "lbInvNo"
        Me.lbInvNo.Size = New System.Drawing.Size(80, 13)
        Me.lbInvNo.TabIndex = 2
        Me.lbInvNo.Text = "Invoice No"
        '
        'txtInvNo
        '
        Me.txtInvNo.Location = New System.Drawing.Point(98, 12)
        Me.txtInvNo.Name = "txtInvNo"
        Me.txtInvNo.Size = New System.Drawing.Size(150, 20)
        Me.txtInvNo.TabIndex = 3
        '
        'lbCst
        '
        Me.lbCst.AutoSize = True
        Me.lbCst.Location = New System.Drawing.Point(12, 41)
        Me.lbCst.Name = "lbCst"
        Me.lbCst.Size = New System.Drawing.Size(80, 13)
        Me.lbCst.TabIndex = 4
        Me.lbCst.Text = "Customer"
        '
        'txtCst
        '
        Me.txtCst.Location = New System.Drawing.Point(98, 38)
        Me.txtCst.Name = "txtCst"
        Me.txtCst.ReadOnly = True
        Me.txtCst.Size = New System.Drawing.Size(220, 20)
        Me.txtCst.TabIndex = 5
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
        'lbDocDate
        '
        Me.lbDocDate.AutoSize = True
        Me.lbDocDate.Location = New System.Drawing.Point(380, 15)
        Me.lbDocDate.Name = "lbDocDate"
        Me.lbDocDate.Size = New System.Drawing.Size(80, 13)
        Me.lbDocDate.TabIndex = 8
        Me.lbDocDate.Text = "Date"
        '
        'dpDocDate
        '
        Me.dpDocDate.CustomFormat = "dd/MM/yyyy"
        Me.dpDocDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpDocDate.Location = New System.Drawing.Point(466, 12)
        Me.dpDocDate.Name = "dpDocDate"
        Me.dpDocDate.Size = New System.Drawing.Size(140, 20)
        Me.dpDocDate.TabIndex = 9
        '
        'lbInvAmt
        '
        Me.lbInvAmt.AutoSize = True
        Me.lbInvAmt.Location = New System.Drawing.Point(380, 41)
        Me.lbInvAmt.Name = "lbInvAmt"
        Me.lbInvAmt.Size = New System.Drawing.Size(80, 13)
        Me.lbInvAmt.TabIndex = 10
        Me.lbInvAmt.Text = "Invoice Amt"
        '
        'txtInvAmt
        '
        Me.txtInvAmt.Location = New System.Drawing.Point(466, 38)
        Me.txtInvAmt.Name = "txtInvAmt"
        Me.txtInvAmt.ReadOnly = True
        Me.txtInvAmt.Size = New System.Drawing.Size(140, 20)
        Me.txtInvAmt.TabIndex = 11
        '
        'lbCN
        '
        Me.lbCN.AutoSize = True
        Me.lbCN.Location = New System.Drawing.Point(380, 67)
        Me.lbCN.Name = "lbCN"
        Me.lbCN.Size = New System.Drawing.Size(80, 13)
        Me.lbCN.TabIndex = 12
        Me.lbCN.Text = "Credit Note"
        '
        'cbCN
        '
        Me.cbCN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCN.FormattingEnabled = True
        Me.cbCN.Location = New System.Drawing.Point(466, 64)
        Me.cbCN.Name = "cbCN"
        Me.cbCN.Size = New System.Drawing.Size(140, 21)
        Me.cbCN.TabIndex = 13
        '
        'btFind
        '
        Me.btFind.Location = New System.Drawing.Point(254, 11)
        Me.btFind.Name = "btFind"
        Me.btFind.Size = New System.Drawing.Size(64, 23)
        Me.btFind.TabIndex = 14
        Me.btFind.Text = "Find"
        Me.btFind.UseVisualStyleBackColor = True
        '
        'btDelCN
        '
        Me.btDelCN.Location = New System.Drawing.Point(612, 63)
        Me.btDelCN.Name = "btDelCN"
        Me.btDelCN.Size = New System.Drawing.Size(60, 23)
        Me.btDelCN.TabIndex = 15
        Me.btDelCN.Text = "Delete"
        Me.btDelCN.UseVisualStyleBackColor = True
        '
        'dgLV
        '
        Me.dgLV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLV.AllowUserToAddRows = False
        Me.dgLV.AllowUserToDeleteRows = False
        Me.dgLV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLV.Location = New System.Drawing.Point(12, 95)
        Me.dgLV.Name = "dgLV"
        Me.dgLV.Size = New System.Drawing.Size(656, 305)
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
        'dlgSalesCreditNote
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(680, 480)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.lbTotal)
        Me.Controls.Add(Me.dgLV)
        Me.Controls.Add(Me.btDelCN)
        Me.Controls.Add(Me.btFind)
        Me.Controls.Add(Me.cbCN)
        Me.Controls.Add(Me.lbCN)
        Me.Controls.Add(Me.txtInvAmt)
        Me.Controls.Add(Me.lbInvAmt)
        Me.Controls.Add(Me.dpDocDate)
        Me.Controls.Add(Me.lbDocDate)
        Me.Controls.Add(Me.txtRemarks)
        Me.Controls.Add(Me.lbRemarks)
        Me.Controls.Add(Me.txtCst)
        Me.Controls.Add(Me.lbCst)
        Me.Controls.Add(Me.txtInvNo)
        Me.Controls.Add(Me.lbInvNo)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MinimizeBox = False
        Me.Name = "dlgSalesCreditNote"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Invoice - Credit Note"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lbInvNo As System.Windows.Forms.Label
    Friend WithEvents txtInvNo As System.Windows.Forms.TextBox
    Friend WithEvents lbCst As System.Windows.Forms.Label
    Friend WithEvents txtCst As System.Windows.Forms.TextBox
    Friend WithEvents lbRemarks As System.Windows.Forms.Label
    Friend WithEvents txtRemarks As System.Windows.Forms.TextBox
    Friend WithEvents lbDocDate As System.Windows.Forms.Label
    Friend WithEvents dpDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbInvAmt As System.Windows.Forms.Label
    Friend WithEvents txtInvAmt As System.Windows.Forms.TextBox
    Friend WithEvents lbCN As System.Windows.Forms.Label
    Friend WithEvents cbCN As System.Windows.Forms.ComboBox
    Friend WithEvents btFind As System.Windows.Forms.Button
    Friend WithEvents btDelCN As System.Windows.Forms.Button
    Friend WithEvents dgLV As System.Windows.Forms.DataGridView
    Friend WithEvents lbTotal As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox

End Class
