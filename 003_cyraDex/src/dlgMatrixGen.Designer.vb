<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgMatrixGen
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
        Me.lbStoitm = New System.Windows.Forms.Label()
        Me.sluStoitm = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluStoitmView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lbValueX = New System.Windows.Forms.Label()
        Me.txtValueX = New System.Windows.Forms.TextBox()
        Me.lbValueY = New System.Windows.Forms.Label()
        Me.txtValueY = New System.Windows.Forms.TextBox()
        Me.btGenerate = New System.Windows.Forms.Button()
        Me.dgLV = New System.Windows.Forms.DataGridView()
        Me.pbProgress = New System.Windows.Forms.ProgressBar()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.sluStoitm.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluStoitmView, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(322, 368)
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
        'lbStoitm
        '
        Me.lbStoitm.AutoSize = True
        Me.lbStoitm.Location = New System.Drawing.Point(12, 15)
        Me.lbStoitm.Name = "lbStoitm"
        Me.lbStoitm.Size = New System.Drawing.Size(90, 13)
        Me.lbStoitm.TabIndex = 2
        Me.lbStoitm.Text = "Base Item"
        '
        'sluStoitm
        '
        Me.sluStoitm.EditValue = Nothing
        Me.sluStoitm.Location = New System.Drawing.Point(108, 12)
        Me.sluStoitm.Name = "sluStoitm"
        Me.sluStoitm.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluStoitm.Properties.PopupView = Me.sluStoitmView
        Me.sluStoitm.Size = New System.Drawing.Size(260, 20)
        Me.sluStoitm.TabIndex = 3
        '
        'sluStoitmView
        '
        Me.sluStoitmView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluStoitmView.Name = "sluStoitmView"
        Me.sluStoitmView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluStoitmView.OptionsView.ShowGroupPanel = False
        '
        'lbValueX
        '
        Me.lbValueX.AutoSize = True
        Me.lbValueX.Location = New System.Drawing.Point(12, 41)
        Me.lbValueX.Name = "lbValueX"
        Me.lbValueX.Size = New System.Drawing.Size(90, 13)
        Me.lbValueX.TabIndex = 4
        Me.lbValueX.Text = "Values 1"
        '
        'txtValueX
        '
        Me.txtValueX.Location = New System.Drawing.Point(108, 38)
        Me.txtValueX.Name = "txtValueX"
        Me.txtValueX.Size = New System.Drawing.Size(260, 20)
        Me.txtValueX.TabIndex = 5
        '
        'lbValueY
        '
        Me.lbValueY.AutoSize = True
        Me.lbValueY.Location = New System.Drawing.Point(12, 67)
        Me.lbValueY.Name = "lbValueY"
        Me.lbValueY.Size = New System.Drawing.Size(90, 13)
        Me.lbValueY.TabIndex = 6
        Me.lbValueY.Text = "Values 2"
        '
        'txtValueY
        '
        Me.txtValueY.Location = New System.Drawing.Point(108, 64)
        Me.txtValueY.Name = "txtValueY"
        Me.txtValueY.Size = New System.Drawing.Size(260, 20)
        Me.txtValueY.TabIndex = 7
        '
        'btGenerate
        '
        Me.btGenerate.Location = New System.Drawing.Point(12, 90)
        Me.btGenerate.Name = "btGenerate"
        Me.btGenerate.Size = New System.Drawing.Size(90, 25)
        Me.btGenerate.TabIndex = 8
        Me.btGenerate.Text = "Generate"
        Me.btGenerate.UseVisualStyleBackColor = True
        '
        'dgLV
        '
        Me.dgLV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLV.AllowUserToAddRows = False
        Me.dgLV.AllowUserToDeleteRows = False
        Me.dgLV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLV.Location = New System.Drawing.Point(12, 121)
        Me.dgLV.Name = "dgLV"
        Me.dgLV.Size = New System.Drawing.Size(456, 220)
        Me.dgLV.TabIndex = 9
        '
        'pbProgress
        '
        Me.pbProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbProgress.Location = New System.Drawing.Point(12, 349)
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(300, 18)
        Me.pbProgress.TabIndex = 10
        '
        'dlgMatrixGen
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(480, 409)
        Me.Controls.Add(Me.pbProgress)
        Me.Controls.Add(Me.dgLV)
        Me.Controls.Add(Me.btGenerate)
        Me.Controls.Add(Me.txtValueY)
        Me.Controls.Add(Me.lbValueY)
        Me.Controls.Add(Me.txtValueX)
        Me.Controls.Add(Me.lbValueX)
        Me.Controls.Add(Me.sluStoitm)
        Me.Controls.Add(Me.lbStoitm)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MinimizeBox = False
        Me.Name = "dlgMatrixGen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Generate Stock"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.sluStoitm.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluStoitmView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lbStoitm As System.Windows.Forms.Label
    Friend WithEvents sluStoitm As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluStoitmView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lbValueX As System.Windows.Forms.Label
    Friend WithEvents txtValueX As System.Windows.Forms.TextBox
    Friend WithEvents lbValueY As System.Windows.Forms.Label
    Friend WithEvents txtValueY As System.Windows.Forms.TextBox
    Friend WithEvents btGenerate As System.Windows.Forms.Button
    Friend WithEvents dgLV As System.Windows.Forms.DataGridView
    Friend WithEvents pbProgress As System.Windows.Forms.ProgressBar

End Class
