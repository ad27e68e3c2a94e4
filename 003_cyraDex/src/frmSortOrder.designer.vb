<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSortOrder
    Inherits System.Windows.Forms.Form

    'Form එක dispose කරන්නේ Windows Form Designer විසින් ජනනය කළ dispose ක්‍රමය භාවිතා කරමිනි.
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

    'Windows Form Designer සඳහා අවශ්‍ය වේ
    Private components As System.ComponentModel.IContainer

    'සටහන: පහත ක්‍රමය Windows Form Designer සඳහා අවශ්‍ය වේ.
    'එය Windows Form Designer භාවිතයෙන් වෙනස් කළ හැක.  
    'කේත සංස්කාරක භාවිතයෙන් එය වෙනස් නොකරන්න.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dgLV = New System.Windows.Forms.DataGridView()
        Me.btDn = New System.Windows.Forms.Button()
        Me.btUp = New System.Windows.Forms.Button()
        Me.btSort = New System.Windows.Forms.Button()
        Me.btUpUp = New System.Windows.Forms.Button()
        Me.btDnDn = New System.Windows.Forms.Button()
        Me.sluBch = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluBchView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lblBch = New System.Windows.Forms.Label()
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluBch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluBchView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgLV
        '
        Me.dgLV.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLV.Location = New System.Drawing.Point(12, 35)
        Me.dgLV.Name = "dgLV"
        Me.dgLV.Size = New System.Drawing.Size(464, 307)
        Me.dgLV.TabIndex = 2
        '
        'btDn
        '
        Me.btDn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btDn.Image = My.Resources.Resources.ico_allow_dn_14
        Me.btDn.Location = New System.Drawing.Point(482, 113)
        Me.btDn.Name = "btDn"
        Me.btDn.Size = New System.Drawing.Size(33, 39)
        Me.btDn.TabIndex = 5
        Me.btDn.UseVisualStyleBackColor = True
        '
        'btUp
        '
        Me.btUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btUp.Image = My.Resources.Resources.ico_allow_up_14
        Me.btUp.Location = New System.Drawing.Point(482, 74)
        Me.btUp.Name = "btUp"
        Me.btUp.Size = New System.Drawing.Size(33, 39)
        Me.btUp.TabIndex = 4
        Me.btUp.UseVisualStyleBackColor = True
        '
        'btSort
        '
        Me.btSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSort.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btSort.Image = My.Resources.Resources.sorting
        Me.btSort.Location = New System.Drawing.Point(482, 203)
        Me.btSort.Name = "btSort"
        Me.btSort.Size = New System.Drawing.Size(33, 39)
        Me.btSort.TabIndex = 7
        Me.btSort.UseVisualStyleBackColor = True
        '
        'btUpUp
        '
        Me.btUpUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btUpUp.Image = My.Resources.Resources.ico_allow_up_up_14
        Me.btUpUp.Location = New System.Drawing.Point(482, 35)
        Me.btUpUp.Name = "btUpUp"
        Me.btUpUp.Size = New System.Drawing.Size(33, 39)
        Me.btUpUp.TabIndex = 3
        Me.btUpUp.UseVisualStyleBackColor = True
        '
        'btDnDn
        '
        Me.btDnDn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btDnDn.Image = My.Resources.Resources.ico_allow_dn_dn_14
        Me.btDnDn.Location = New System.Drawing.Point(482, 152)
        Me.btDnDn.Name = "btDnDn"
        Me.btDnDn.Size = New System.Drawing.Size(33, 39)
        Me.btDnDn.TabIndex = 6
        Me.btDnDn.UseVisualStyleBackColor = True
        '
        'sluBch
        '
        Me.sluBch.Location = New System.Drawing.Point(72, 9)
        Me.sluBch.Name = "sluBch"
        Me.sluBch.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluBch.Properties.View = Me.sluBchView
        Me.sluBch.Size = New System.Drawing.Size(105, 20)
        Me.sluBch.TabIndex = 1
        '
        'sluBchView
        '
        Me.sluBchView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluBchView.Name = "sluBchView"
        Me.sluBchView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluBchView.OptionsView.ShowGroupPanel = False
        '
        'lblBch
        '
        Me.lblBch.AutoSize = True
        Me.lblBch.Location = New System.Drawing.Point(12, 12)
        Me.lblBch.Name = "lblBch"
        Me.lblBch.Size = New System.Drawing.Size(57, 13)
        Me.lblBch.TabIndex = 0
        Me.lblBch.Text = "Edit Group"
        '
        'frmSortOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(517, 354)
        Me.Controls.Add(Me.sluBch)
        Me.Controls.Add(Me.lblBch)
        Me.Controls.Add(Me.btSort)
        Me.Controls.Add(Me.btDnDn)
        Me.Controls.Add(Me.btDn)
        Me.Controls.Add(Me.btUpUp)
        Me.Controls.Add(Me.btUp)
        Me.Controls.Add(Me.dgLV)
        Me.Name = "frmSortOrder"
        Me.ShowInTaskbar = False
        Me.Text = "frmSortOrder"
        CType(Me.dgLV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluBch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluBchView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgLV As Windows.Forms.DataGridView
    Friend WithEvents btDn As Windows.Forms.Button
    Friend WithEvents btUp As Windows.Forms.Button
    Friend WithEvents btSort As Windows.Forms.Button
    Friend WithEvents btUpUp As Windows.Forms.Button
    Friend WithEvents btDnDn As Windows.Forms.Button
    Friend WithEvents sluBch As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluBchView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lblBch As Windows.Forms.Label
End Class
