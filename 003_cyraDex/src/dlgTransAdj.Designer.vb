<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgTransAdj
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtExpAmt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dpFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dpTo = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNewGrossAmt = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCurrentAmt = New System.Windows.Forms.TextBox()
        Me.btAdjAmt = New System.Windows.Forms.Button()
        Me.btClose = New System.Windows.Forms.Button()
        Me.btCurrentAmt = New System.Windows.Forms.Button()
        Me.btSave = New System.Windows.Forms.Button()
        Me.gbProgress = New System.Windows.Forms.ProgressBar()
        Me.lbWait = New System.Windows.Forms.Label()
        Me.lbSaveComplete = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtRoundAmt = New System.Windows.Forms.TextBox()
        Me.txtNewRoundAmt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtReceiptNo = New System.Windows.Forms.TextBox()
        Me.btReceipt = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ckAllowAdjSto = New System.Windows.Forms.CheckBox()
        Me.ckAllowOtherPym = New System.Windows.Forms.CheckBox()
        Me.ckAdjByPercent = New System.Windows.Forms.CheckBox()
        Me.txtMinAmt = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ckAllowAdjCust = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 279)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Expected Amount:"
        '
        'txtExpAmt
        '
        Me.txtExpAmt.Location = New System.Drawing.Point(118, 276)
        Me.txtExpAmt.Name = "txtExpAmt"
        Me.txtExpAmt.Size = New System.Drawing.Size(106, 20)
        Me.txtExpAmt.TabIndex = 20
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(80, 135)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "From:"
        '
        'dpFrom
        '
        Me.dpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpFrom.Location = New System.Drawing.Point(118, 131)
        Me.dpFrom.Name = "dpFrom"
        Me.dpFrom.Size = New System.Drawing.Size(106, 20)
        Me.dpFrom.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(90, 170)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "To:"
        '
        'dpTo
        '
        Me.dpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpTo.Location = New System.Drawing.Point(118, 166)
        Me.dpTo.Name = "dpTo"
        Me.dpTo.Size = New System.Drawing.Size(106, 20)
        Me.dpTo.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 315)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 13)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Adjusted line amt:"
        '
        'txtNewGrossAmt
        '
        Me.txtNewGrossAmt.Location = New System.Drawing.Point(118, 312)
        Me.txtNewGrossAmt.Name = "txtNewGrossAmt"
        Me.txtNewGrossAmt.ReadOnly = True
        Me.txtNewGrossAmt.Size = New System.Drawing.Size(106, 20)
        Me.txtNewGrossAmt.TabIndex = 23
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 228)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Item Line Amount:"
        '
        'txtCurrentAmt
        '
        Me.txtCurrentAmt.Location = New System.Drawing.Point(118, 225)
        Me.txtCurrentAmt.Name = "txtCurrentAmt"
        Me.txtCurrentAmt.ReadOnly = True
        Me.txtCurrentAmt.Size = New System.Drawing.Size(106, 20)
        Me.txtCurrentAmt.TabIndex = 16
        '
        'btAdjAmt
        '
        Me.btAdjAmt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAdjAmt.Location = New System.Drawing.Point(238, 274)
        Me.btAdjAmt.Name = "btAdjAmt"
        Me.btAdjAmt.Size = New System.Drawing.Size(75, 23)
        Me.btAdjAmt.TabIndex = 21
        Me.btAdjAmt.Text = " Expacted"
        Me.btAdjAmt.UseVisualStyleBackColor = True
        '
        'btClose
        '
        Me.btClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btClose.Location = New System.Drawing.Point(238, 420)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(75, 23)
        Me.btClose.TabIndex = 29
        Me.btClose.Text = "Close"
        Me.btClose.UseVisualStyleBackColor = True
        '
        'btCurrentAmt
        '
        Me.btCurrentAmt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCurrentAmt.Location = New System.Drawing.Point(238, 160)
        Me.btCurrentAmt.Name = "btCurrentAmt"
        Me.btCurrentAmt.Size = New System.Drawing.Size(75, 23)
        Me.btCurrentAmt.TabIndex = 11
        Me.btCurrentAmt.Text = "Get Amount"
        Me.btCurrentAmt.UseVisualStyleBackColor = True
        '
        'btSave
        '
        Me.btSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSave.Location = New System.Drawing.Point(238, 322)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(75, 23)
        Me.btSave.TabIndex = 26
        Me.btSave.Text = "Save"
        Me.btSave.UseVisualStyleBackColor = True
        '
        'gbProgress
        '
        Me.gbProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbProgress.Location = New System.Drawing.Point(21, 419)
        Me.gbProgress.Name = "gbProgress"
        Me.gbProgress.Size = New System.Drawing.Size(203, 23)
        Me.gbProgress.Step = 1
        Me.gbProgress.TabIndex = 28
        '
        'lbWait
        '
        Me.lbWait.AutoSize = True
        Me.lbWait.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbWait.ForeColor = System.Drawing.Color.Teal
        Me.lbWait.Location = New System.Drawing.Point(233, 123)
        Me.lbWait.Name = "lbWait"
        Me.lbWait.Size = New System.Drawing.Size(85, 29)
        Me.lbWait.TabIndex = 8
        Me.lbWait.Text = "Wait..."
        '
        'lbSaveComplete
        '
        Me.lbSaveComplete.AutoSize = True
        Me.lbSaveComplete.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSaveComplete.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lbSaveComplete.Location = New System.Drawing.Point(19, 375)
        Me.lbSaveComplete.Name = "lbSaveComplete"
        Me.lbSaveComplete.Size = New System.Drawing.Size(191, 29)
        Me.lbSaveComplete.TabIndex = 27
        Me.lbSaveComplete.Text = "Save Complete"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 250)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(93, 13)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Rounded Amount:"
        '
        'txtRoundAmt
        '
        Me.txtRoundAmt.Location = New System.Drawing.Point(118, 247)
        Me.txtRoundAmt.Name = "txtRoundAmt"
        Me.txtRoundAmt.ReadOnly = True
        Me.txtRoundAmt.Size = New System.Drawing.Size(106, 20)
        Me.txtRoundAmt.TabIndex = 18
        '
        'txtNewRoundAmt
        '
        Me.txtNewRoundAmt.Location = New System.Drawing.Point(118, 335)
        Me.txtNewRoundAmt.Name = "txtNewRoundAmt"
        Me.txtNewRoundAmt.ReadOnly = True
        Me.txtNewRoundAmt.Size = New System.Drawing.Size(106, 20)
        Me.txtNewRoundAmt.TabIndex = 25
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 338)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 13)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Adjusted round amt:"
        '
        'txtReceiptNo
        '
        Me.txtReceiptNo.Location = New System.Drawing.Point(118, 196)
        Me.txtReceiptNo.Name = "txtReceiptNo"
        Me.txtReceiptNo.Size = New System.Drawing.Size(106, 20)
        Me.txtReceiptNo.TabIndex = 13
        '
        'btReceipt
        '
        Me.btReceipt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReceipt.Location = New System.Drawing.Point(238, 194)
        Me.btReceipt.Name = "btReceipt"
        Me.btReceipt.Size = New System.Drawing.Size(75, 23)
        Me.btReceipt.TabIndex = 14
        Me.btReceipt.Text = "Get Receipt"
        Me.btReceipt.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 199)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(67, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Receipt No :"
        '
        'ckAllowAdjSto
        '
        Me.ckAllowAdjSto.AutoSize = True
        Me.ckAllowAdjSto.Location = New System.Drawing.Point(73, 78)
        Me.ckAllowAdjSto.Name = "ckAllowAdjSto"
        Me.ckAllowAdjSto.Size = New System.Drawing.Size(137, 17)
        Me.ckAllowAdjSto.TabIndex = 4
        Me.ckAllowAdjSto.Text = "Allow Adjust Stock Item"
        Me.ckAllowAdjSto.UseVisualStyleBackColor = True
        '
        'ckAllowOtherPym
        '
        Me.ckAllowOtherPym.AutoSize = True
        Me.ckAllowOtherPym.Location = New System.Drawing.Point(73, 55)
        Me.ckAllowOtherPym.Name = "ckAllowOtherPym"
        Me.ckAllowOtherPym.Size = New System.Drawing.Size(156, 17)
        Me.ckAllowOtherPym.TabIndex = 3
        Me.ckAllowOtherPym.Text = "Allow Adjust Other Payment"
        Me.ckAllowOtherPym.UseVisualStyleBackColor = True
        '
        'ckAdjByPercent
        '
        Me.ckAdjByPercent.AutoSize = True
        Me.ckAdjByPercent.Location = New System.Drawing.Point(73, 31)
        Me.ckAdjByPercent.Name = "ckAdjByPercent"
        Me.ckAdjByPercent.Size = New System.Drawing.Size(128, 17)
        Me.ckAdjByPercent.TabIndex = 0
        Me.ckAdjByPercent.Text = "Adjust By Percentage"
        Me.ckAdjByPercent.UseVisualStyleBackColor = True
        Me.ckAdjByPercent.Visible = False
        '
        'txtMinAmt
        '
        Me.txtMinAmt.Enabled = False
        Me.txtMinAmt.Location = New System.Drawing.Point(207, 29)
        Me.txtMinAmt.Name = "txtMinAmt"
        Me.txtMinAmt.Size = New System.Drawing.Size(106, 20)
        Me.txtMinAmt.TabIndex = 2
        Me.txtMinAmt.Text = "50"
        Me.txtMinAmt.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(206, 11)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(101, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Minimum Adjust Amt"
        Me.Label9.Visible = False
        '
        'ckAllowAdjCust
        '
        Me.ckAllowAdjCust.AutoSize = True
        Me.ckAllowAdjCust.Location = New System.Drawing.Point(73, 101)
        Me.ckAllowAdjCust.Name = "ckAllowAdjCust"
        Me.ckAllowAdjCust.Size = New System.Drawing.Size(130, 17)
        Me.ckAllowAdjCust.TabIndex = 5
        Me.ckAllowAdjCust.Text = "Allow Adjust Customer"
        Me.ckAllowAdjCust.UseVisualStyleBackColor = True
        '
        'dlgTransAdj
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 461)
        Me.Controls.Add(Me.ckAllowAdjCust)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtMinAmt)
        Me.Controls.Add(Me.ckAdjByPercent)
        Me.Controls.Add(Me.ckAllowOtherPym)
        Me.Controls.Add(Me.ckAllowAdjSto)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btReceipt)
        Me.Controls.Add(Me.txtReceiptNo)
        Me.Controls.Add(Me.txtNewRoundAmt)
        Me.Controls.Add(Me.gbProgress)
        Me.Controls.Add(Me.btClose)
        Me.Controls.Add(Me.btCurrentAmt)
        Me.Controls.Add(Me.btSave)
        Me.Controls.Add(Me.btAdjAmt)
        Me.Controls.Add(Me.dpTo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dpFrom)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNewGrossAmt)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtRoundAmt)
        Me.Controls.Add(Me.txtCurrentAmt)
        Me.Controls.Add(Me.lbSaveComplete)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lbWait)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtExpAmt)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgTransAdj"
        Me.Text = "Transaction Ajustment"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents txtExpAmt As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents dpFrom As DateTimePicker
    Friend WithEvents Label3 As Label
    Friend WithEvents dpTo As DateTimePicker
    Friend WithEvents Label4 As Label
    Friend WithEvents txtNewGrossAmt As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtCurrentAmt As TextBox
    Friend WithEvents btAdjAmt As Button
    Friend WithEvents btClose As Button
    Friend WithEvents btCurrentAmt As Button
    Friend WithEvents btSave As Button
    Friend WithEvents gbProgress As ProgressBar
    Friend WithEvents lbWait As Label
    Friend WithEvents lbSaveComplete As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents txtRoundAmt As TextBox
    Friend WithEvents txtNewRoundAmt As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtReceiptNo As TextBox
    Friend WithEvents btReceipt As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents ckAllowAdjSto As CheckBox
    Friend WithEvents ckAllowOtherPym As CheckBox
    Friend WithEvents ckAdjByPercent As CheckBox
    Friend WithEvents txtMinAmt As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents ckAllowAdjCust As CheckBox
End Class
