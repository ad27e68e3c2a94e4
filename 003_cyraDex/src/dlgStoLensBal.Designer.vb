<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgStoLensBal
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
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.sluBch = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluBchView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lbBch = New DevExpress.XtraEditors.LabelControl()
        Me.sluStoitm = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluStoitmView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.lbTitle = New System.Windows.Forms.Label()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl19 = New DevExpress.XtraEditors.LabelControl()
        Me.txtSPHPTo = New DevExpress.XtraEditors.TextEdit()
        Me.txtSPHPFrom = New DevExpress.XtraEditors.TextEdit()
        Me.btReportPrint = New DevExpress.XtraEditors.SimpleButton()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.sluBch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluBchView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluStoitm.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluStoitmView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.txtSPHPTo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSPHPFrom.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(276, 199)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Close"
        '
        'sluBch
        '
        Me.sluBch.Location = New System.Drawing.Point(101, 109)
        Me.sluBch.Name = "sluBch"
        Me.sluBch.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluBch.Properties.View = Me.sluBchView
        Me.sluBch.Size = New System.Drawing.Size(144, 20)
        Me.sluBch.TabIndex = 8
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
        Me.lbBch.Location = New System.Drawing.Point(11, 110)
        Me.lbBch.Name = "lbBch"
        Me.lbBch.Size = New System.Drawing.Size(33, 13)
        Me.lbBch.TabIndex = 7
        Me.lbBch.Text = "Branch"
        '
        'sluStoitm
        '
        Me.sluStoitm.Location = New System.Drawing.Point(101, 57)
        Me.sluStoitm.Name = "sluStoitm"
        Me.sluStoitm.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluStoitm.Properties.View = Me.sluStoitmView
        Me.sluStoitm.Size = New System.Drawing.Size(307, 20)
        Me.sluStoitm.TabIndex = 2
        '
        'sluStoitmView
        '
        Me.sluStoitmView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluStoitmView.Name = "sluStoitmView"
        Me.sluStoitmView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluStoitmView.OptionsView.ShowGroupPanel = False
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(11, 58)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(22, 13)
        Me.LabelControl8.TabIndex = 1
        Me.LabelControl8.Text = "Item"
        '
        'PanelControl1
        '
        Me.PanelControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelControl1.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PanelControl1.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PanelControl1.Appearance.BorderColor = System.Drawing.Color.Black
        Me.PanelControl1.Appearance.Options.UseBackColor = True
        Me.PanelControl1.Appearance.Options.UseBorderColor = True
        Me.PanelControl1.Controls.Add(Me.lbTitle)
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.PanelControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(434, 38)
        Me.PanelControl1.TabIndex = 0
        '
        'lbTitle
        '
        Me.lbTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbTitle.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitle.ForeColor = System.Drawing.Color.White
        Me.lbTitle.Location = New System.Drawing.Point(22, 7)
        Me.lbTitle.Name = "lbTitle"
        Me.lbTitle.Size = New System.Drawing.Size(332, 23)
        Me.lbTitle.TabIndex = 0
        Me.lbTitle.Text = "Stock Lens Balance Report"
        Me.lbTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(12, 86)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(83, 13)
        Me.LabelControl2.TabIndex = 3
        Me.LabelControl2.Text = "SPH. Power From"
        '
        'LabelControl19
        '
        Me.LabelControl19.Location = New System.Drawing.Point(159, 87)
        Me.LabelControl19.Name = "LabelControl19"
        Me.LabelControl19.Size = New System.Drawing.Size(10, 13)
        Me.LabelControl19.TabIndex = 5
        Me.LabelControl19.Text = "to"
        '
        'txtSPHPTo
        '
        Me.txtSPHPTo.Location = New System.Drawing.Point(177, 83)
        Me.txtSPHPTo.Name = "txtSPHPTo"
        Me.txtSPHPTo.Properties.MaxLength = 4
        Me.txtSPHPTo.Size = New System.Drawing.Size(51, 20)
        Me.txtSPHPTo.TabIndex = 6
        '
        'txtSPHPFrom
        '
        Me.txtSPHPFrom.Location = New System.Drawing.Point(101, 83)
        Me.txtSPHPFrom.Name = "txtSPHPFrom"
        Me.txtSPHPFrom.Properties.MaxLength = 4
        Me.txtSPHPFrom.Size = New System.Drawing.Size(51, 20)
        Me.txtSPHPFrom.TabIndex = 4
        '
        'btReportPrint
        '
        Me.btReportPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btReportPrint.Location = New System.Drawing.Point(101, 148)
        Me.btReportPrint.Name = "btReportPrint"
        Me.btReportPrint.Size = New System.Drawing.Size(107, 22)
        Me.btReportPrint.TabIndex = 9
        Me.btReportPrint.Text = "Print Report"
        '
        'dlgStoLensBal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(434, 240)
        Me.Controls.Add(Me.btReportPrint)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.LabelControl19)
        Me.Controls.Add(Me.txtSPHPTo)
        Me.Controls.Add(Me.txtSPHPFrom)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.sluStoitm)
        Me.Controls.Add(Me.LabelControl8)
        Me.Controls.Add(Me.sluBch)
        Me.Controls.Add(Me.lbBch)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgStoLensBal"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgStoLensBal"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.sluBch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluBchView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluStoitm.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluStoitmView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        CType(Me.txtSPHPTo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSPHPFrom.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents sluBch As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluBchView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lbBch As DevExpress.XtraEditors.LabelControl
    Friend WithEvents sluStoitm As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluStoitmView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents lbTitle As System.Windows.Forms.Label
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl19 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSPHPTo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtSPHPFrom As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btReportPrint As DevExpress.XtraEditors.SimpleButton
End Class
