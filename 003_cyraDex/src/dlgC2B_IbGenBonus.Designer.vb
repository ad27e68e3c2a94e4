<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgC2B_IbGenBonus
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
        Me.sluBch = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluBchView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lbFrom = New System.Windows.Forms.Label()
        Me.dpFrom = New System.Windows.Forms.DateTimePicker()
        Me.lbTo = New System.Windows.Forms.Label()
        Me.dpTo = New System.Windows.Forms.DateTimePicker()
        Me.lbPercent = New System.Windows.Forms.Label()
        Me.txtPercent = New System.Windows.Forms.TextBox()
        Me.lbSales = New System.Windows.Forms.Label()
        Me.txtSales = New System.Windows.Forms.TextBox()
        Me.lbBonus = New System.Windows.Forms.Label()
        Me.txtBonus = New System.Windows.Forms.TextBox()
        Me.btCalc = New System.Windows.Forms.Button()
        Me.dgLV = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.sluBch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluBchView, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(262, 337)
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
        Me.OK_Button.Text = "Generate"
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
        Me.lbBch.Size = New System.Drawing.Size(90, 13)
        Me.lbBch.TabIndex = 2
        Me.lbBch.Text = "Branch"
        '
        'sluBch
        '
        Me.sluBch.EditValue = Nothing
        Me.sluBch.Location = New System.Drawing.Point(108, 12)
        Me.sluBch.Name = "sluBch"
        Me.sluBch.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluBch.Properties.PopupView = Me.sluBchView
        Me.sluBch.Size = New System.Drawing.Size(180, 20)
        Me.sluBch.TabIndex = 3
        '
        'sluBchView
        '
        Me.sluBchView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluBchView.Name = "sluBchView"
        Me.sluBchView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluBchView.OptionsView.ShowGroupPanel = False
        '
        'lbFrom
        '
        Me.lbFrom.AutoSize = True
        Me.lbFrom.Location = New System.Drawing.Point(12, 41)
        Me.lbFrom.Name = "lbFrom"
        Me.lbFrom.Size = New System.Drawing.Size(90, 13)
        Me.lbFrom.TabIndex = 4
        Me.lbFrom.Text = "From"
        '
        'dpFrom
        '
        Me.dpFrom.CustomFormat = "dd/MM/yyyy"
        Me.dpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpFrom.Location = New System.Drawing.Point(108, 38)
        Me.dpFrom.Name = "dpFrom"
        Me.dpFrom.Size = New System.Drawing.Size(120, 20)
        Me.dpFrom.TabIndex = 5
        '
        'lbTo
        '
        Me.lbTo.AutoSize = True
        Me.lbTo.Location = New System.Drawing.Point(12, 67)
        Me.lbTo.Name = "lbTo"
        Me.lbTo.Size = New System.Drawing.Size(90, 13)
        Me.lbTo.TabIndex = 6
        Me.lbTo.Text = "To"
        '
        'dpTo
        '
        Me.dpTo.CustomFormat = "dd/MM/yyyy"
        Me.dpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dpTo.Location = New System.Drawing.Point(108, 64)
        Me.dpTo.Name = "dpTo"
        Me.dpTo.Size = New System.Drawing.Size(120, 20)
        Me.dpTo.TabIndex = 7
        '
        'lbPercent
        '
        Me.lbPercent.AutoSize = True
        Me.lbPercent.Location = New System.Drawing.Point(12, 93)
        Me.lbPercent.Name = "lbPercent"
        Me.lbPercent.Size = New System.Drawing.Size(90, 13)
        Me.lbPercent.TabIndex = 8
        Me.lbPercent.Text = "Bonus (%)"
        '
        'txtPercent
        '
        Me.txtPercent.Location = New System.Drawing.Point(108, 90)
        Me.txtPercent.Name = "txtPercent"
        Me.txtPercent.Size = New System.Drawing.Size(80, 20)
        Me.txtPercent.TabIndex = 9
        '
        'lbSales
        '
        Me.lbSales.AutoSize = True
        Me.lbSales.Location = New System.Drawing.Point(12, 119)
        Me.lbSales.Name = "lbSales"
        Me.lbSales.Size = New System.Drawing.Size(90, 13)
        Me.lbSales.TabIndex = 10
        Me.lbSales.Text = "Sales"
        '
        'txtSales
        '
        Me.txtSales.Location = New System.Drawing.Point(108, 116)
        Me.txtSales.Name = "txtSales"
        Me.txtSales.ReadOnly = True
        Me.txtSales.Size = New System.Drawing.Size(120, 20)
        Me.txtSales.TabIndex = 11
        '
        'lbBonus
        '
        Me.lbBonus.AutoSize = True
        Me.lbBonus.Location = New System.Drawing.Point(12, 145)
        Me.lbBonus.Name = "lbBonus"
        Me.lbBonus.Size = New System.Drawing.Size(90, 13)
        Me.lbBonus.TabIndex = 12
        Me.lbBonus.Text = "Bonus Amount"
        '
        'txtBonus
        '
        Me.txtBonus.Location = New System.Drawing.Point(108, 142)
        Me.txtBonus.Name = "txtBonus"
        Me.txtBonus.ReadOnly = True
        Me.txtBonus.Size = New System.Drawing.Size(120, 20)
        Me.txtBonus.TabIndex = 13
        '
        'btCalc
        '
        Me.btCalc.Location = New System.Drawing.Point(318, 89)
        Me.btCalc.Name = "btCalc"
        Me.btCalc.Size = New System.Drawing.Size(90, 23)
        Me.btCalc.TabIndex = 14
        Me.btCalc.Text = "Calculate"
        Me.btCalc.UseVisualStyleBackColor = True
        '
        'dgLV
        '
        Me.dgLV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLV.AllowUserToAddRows = False
        Me.dgLV.AllowUserToDeleteRows = False
        Me.dgLV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLV.Location = New System.Drawing.Point(12, 168)
        Me.dgLV.Name = "dgLV"
        Me.dgLV.Size = New System.Drawing.Size(396, 160)
        Me.dgLV.TabIndex = 15
        '
        'dlgC2B_IbGenBonus
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(420, 378)
        Me.Controls.Add(Me.dgLV)
        Me.Controls.Add(Me.btCalc)
        Me.Controls.Add(Me.txtBonus)
        Me.Controls.Add(Me.lbBonus)
        Me.Controls.Add(Me.txtSales)
        Me.Controls.Add(Me.lbSales)
        Me.Controls.Add(Me.txtPercent)
        Me.Controls.Add(Me.lbPercent)
        Me.Controls.Add(Me.dpTo)
        Me.Controls.Add(Me.lbTo)
        Me.Controls.Add(Me.dpFrom)
        Me.Controls.Add(Me.lbFrom)
        Me.Controls.Add(Me.sluBch)
        Me.Controls.Add(Me.lbBch)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MinimizeBox = False
        Me.Name = "dlgC2B_IbGenBonus"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "IB Generate Bonus"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.sluBch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluBchView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lbBch As System.Windows.Forms.Label
    Friend WithEvents sluBch As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluBchView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lbFrom As System.Windows.Forms.Label
    Friend WithEvents dpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbTo As System.Windows.Forms.Label
    Friend WithEvents dpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbPercent As System.Windows.Forms.Label
    Friend WithEvents txtPercent As System.Windows.Forms.TextBox
    Friend WithEvents lbSales As System.Windows.Forms.Label
    Friend WithEvents txtSales As System.Windows.Forms.TextBox
    Friend WithEvents lbBonus As System.Windows.Forms.Label
    Friend WithEvents txtBonus As System.Windows.Forms.TextBox
    Friend WithEvents btCalc As System.Windows.Forms.Button
    Friend WithEvents dgLV As System.Windows.Forms.DataGridView

End Class
