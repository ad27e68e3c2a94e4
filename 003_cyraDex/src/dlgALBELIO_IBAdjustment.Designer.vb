<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgALBELIO_IBAdjustment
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
        Me.txtCstName = New DevExpress.XtraEditors.TextEdit()
        Me.txtAdjPoint = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.btSelCust = New System.Windows.Forms.Button()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtRemarks = New System.Windows.Forms.TextBox()
        Me.sluBch = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluBchView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lbBch = New DevExpress.XtraEditors.LabelControl()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.txtCstName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAdjPoint.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluBch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluBchView, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(202, 169)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 9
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
        'txtCstName
        '
        Me.txtCstName.Location = New System.Drawing.Point(124, 45)
        Me.txtCstName.Name = "txtCstName"
        Me.txtCstName.Properties.ReadOnly = True
        Me.txtCstName.Size = New System.Drawing.Size(141, 20)
        Me.txtCstName.TabIndex = 3
        '
        'txtAdjPoint
        '
        Me.txtAdjPoint.Location = New System.Drawing.Point(124, 72)
        Me.txtAdjPoint.Name = "txtAdjPoint"
        Me.txtAdjPoint.Size = New System.Drawing.Size(141, 20)
        Me.txtAdjPoint.TabIndex = 6
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(41, 48)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(76, 13)
        Me.LabelControl1.TabIndex = 2
        Me.LabelControl1.Text = "Customer Name"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(30, 75)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(87, 13)
        Me.LabelControl3.TabIndex = 5
        Me.LabelControl3.Text = "Adj. Amount (+/-)"
        '
        'btSelCust
        '
        Me.btSelCust.Location = New System.Drawing.Point(271, 43)
        Me.btSelCust.Name = "btSelCust"
        Me.btSelCust.Size = New System.Drawing.Size(67, 23)
        Me.btSelCust.TabIndex = 4
        Me.btSelCust.Text = "Customer"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(76, 105)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(41, 13)
        Me.LabelControl4.TabIndex = 7
        Me.LabelControl4.Text = "Remarks"
        '
        'txtRemarks
        '
        Me.txtRemarks.AcceptsReturn = True
        Me.txtRemarks.Location = New System.Drawing.Point(124, 102)
        Me.txtRemarks.MaxLength = 100
        Me.txtRemarks.Multiline = True
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.Size = New System.Drawing.Size(141, 46)
        Me.txtRemarks.TabIndex = 8
        '
        'sluBch
        '
        Me.sluBch.Location = New System.Drawing.Point(124, 17)
        Me.sluBch.Name = "sluBch"
        Me.sluBch.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluBch.Properties.View = Me.sluBchView
        Me.sluBch.Size = New System.Drawing.Size(141, 20)
        Me.sluBch.TabIndex = 1
        '
        'sluBchView
        '
        Me.sluBchView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluBchView.Name = "sluBchView"
        Me.sluBchView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluBchView.OptionsView.ShowGroupPanel = False
        '
        'lbBch
        '
        Me.lbBch.Location = New System.Drawing.Point(84, 20)
        Me.lbBch.Name = "lbBch"
        Me.lbBch.Size = New System.Drawing.Size(33, 13)
        Me.lbBch.TabIndex = 0
        Me.lbBch.Text = "Branch"
        '
        'dlgALBELIO_IBAdjustment
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(360, 210)
        Me.Controls.Add(Me.sluBch)
        Me.Controls.Add(Me.lbBch)
        Me.Controls.Add(Me.txtRemarks)
        Me.Controls.Add(Me.LabelControl4)
        Me.Controls.Add(Me.btSelCust)
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.txtAdjPoint)
        Me.Controls.Add(Me.txtCstName)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgALBELIO_IBAdjustment"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgCstPym"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.txtCstName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAdjPoint.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluBch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluBchView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtCstName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtAdjPoint As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btSelCust As System.Windows.Forms.Button
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtRemarks As System.Windows.Forms.TextBox
    Friend WithEvents sluBch As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluBchView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lbBch As DevExpress.XtraEditors.LabelControl

End Class
