<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgCustPoint_Adjustment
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
        Me.lbCstName = New System.Windows.Forms.Label()
        Me.txtCstName = New System.Windows.Forms.TextBox()
        Me.lbBalance = New System.Windows.Forms.Label()
        Me.txtBalance = New System.Windows.Forms.TextBox()
        Me.lbAdjPoint = New System.Windows.Forms.Label()
        Me.txtAdjPoint = New System.Windows.Forms.TextBox()
        Me.lbRemarks = New System.Windows.Forms.Label()
        Me.txtRemarks = New System.Windows.Forms.TextBox()
        Me.btSelCust = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(214, 125)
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
        Me.OK_Button.Text = "OK"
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
        'lbCstName
        '
        Me.lbCstName.AutoSize = True
        Me.lbCstName.Location = New System.Drawing.Point(12, 15)
        Me.lbCstName.Name = "lbCstName"
        Me.lbCstName.Size = New System.Drawing.Size(100, 13)
        Me.lbCstName.TabIndex = 2
        Me.lbCstName.Text = "Customer"
        '
        'txtCstName
        '
        Me.txtCstName.Location = New System.Drawing.Point(118, 12)
        Me.txtCstName.Name = "txtCstName"
        Me.txtCstName.ReadOnly = True
        Me.txtCstName.Size = New System.Drawing.Size(160, 20)
        Me.txtCstName.TabIndex = 3
        '
        'lbBalance
        '
        Me.lbBalance.AutoSize = True
        Me.lbBalance.Location = New System.Drawing.Point(12, 41)
        Me.lbBalance.Name = "lbBalance"
        Me.lbBalance.Size = New System.Drawing.Size(100, 13)
        Me.lbBalance.TabIndex = 4
        Me.lbBalance.Text = "Point Balance"
        '
        'txtBalance
        '
        Me.txtBalance.Location = New System.Drawing.Point(118, 38)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.ReadOnly = True
        Me.txtBalance.Size = New System.Drawing.Size(120, 20)
        Me.txtBalance.TabIndex = 5
        '
        'lbAdjPoint
        '
        Me.lbAdjPoint.AutoSize = True
        Me.lbAdjPoint.Location = New System.Drawing.Point(12, 67)
        Me.lbAdjPoint.Name = "lbAdjPoint"
        Me.lbAdjPoint.Size = New System.Drawing.Size(100, 13)
        Me.lbAdjPoint.TabIndex = 6
        Me.lbAdjPoint.Text = "Adj. Point (+/-)"
        '
        'txtAdjPoint
        '
        Me.txtAdjPoint.Location = New System.Drawing.Point(118, 64)
        Me.txtAdjPoint.Name = "txtAdjPoint"
        Me.txtAdjPoint.Size = New System.Drawing.Size(120, 20)
        Me.txtAdjPoint.TabIndex = 7
        '
        'lbRemarks
        '
        Me.lbRemarks.AutoSize = True
        Me.lbRemarks.Location = New System.Drawing.Point(12, 93)
        Me.lbRemarks.Name = "lbRemarks"
        Me.lbRemarks.Size = New System.Drawing.Size(100, 13)
        Me.lbRemarks.TabIndex = 8
        Me.lbRemarks.Text = "Remarks"
        '
        'txtRemarks
        '
        Me.txtRemarks.Location = New System.Drawing.Point(118, 90)
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.Size = New System.Drawing.Size(240, 20)
        Me.txtRemarks.TabIndex = 9
        '
        'btSelCust
        '
        Me.btSelCust.Location = New System.Drawing.Point(282, 11)
        Me.btSelCust.Name = "btSelCust"
        Me.btSelCust.Size = New System.Drawing.Size(70, 23)
        Me.btSelCust.TabIndex = 10
        Me.btSelCust.Text = "Customer"
        Me.btSelCust.UseVisualStyleBackColor = True
        '
        'dlgCustPoint_Adjustment
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(372, 166)
        Me.Controls.Add(Me.btSelCust)
        Me.Controls.Add(Me.txtRemarks)
        Me.Controls.Add(Me.lbRemarks)
        Me.Controls.Add(Me.txtAdjPoint)
        Me.Controls.Add(Me.lbAdjPoint)
        Me.Controls.Add(Me.txtBalance)
        Me.Controls.Add(Me.lbBalance)
        Me.Controls.Add(Me.txtCstName)
        Me.Controls.Add(Me.lbCstName)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgCustPoint_Adjustment"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Member Point Adjustment"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lbCstName As System.Windows.Forms.Label
    Friend WithEvents txtCstName As System.Windows.Forms.TextBox
    Friend WithEvents lbBalance As System.Windows.Forms.Label
    Friend WithEvents txtBalance As System.Windows.Forms.TextBox
    Friend WithEvents lbAdjPoint As System.Windows.Forms.Label
    Friend WithEvents txtAdjPoint As System.Windows.Forms.TextBox
    Friend WithEvents lbRemarks As System.Windows.Forms.Label
    Friend WithEvents txtRemarks As System.Windows.Forms.TextBox
    Friend WithEvents btSelCust As System.Windows.Forms.Button

End Class
