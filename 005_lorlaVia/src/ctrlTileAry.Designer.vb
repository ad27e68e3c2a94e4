<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlTileAry
    Inherits System.Windows.Forms.UserControl

    'UserControl 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請勿使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlItem = New DevExpress.XtraEditors.TileControl()
        Me.tileItem = New DevExpress.XtraEditors.TileGroup()
        Me.SuspendLayout()
        '
        'pnlItem
        '
        Me.pnlItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlItem.Groups.Add(Me.tileItem)
        Me.pnlItem.ItemPadding = New System.Windows.Forms.Padding(3)
        Me.pnlItem.Location = New System.Drawing.Point(0, 0)
        Me.pnlItem.Name = "pnlItem"
        Me.pnlItem.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlItem.Size = New System.Drawing.Size(250, 250)
        Me.pnlItem.TabIndex = 1
        Me.pnlItem.Text = "TileControl1"
        '
        'tileItem
        '
        Me.tileItem.Name = "tileItem"
        '
        'ctrlTileAry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.pnlItem)
        Me.Name = "ctrlBtnAry"
        Me.Size = New System.Drawing.Size(250, 250)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlItem As DevExpress.XtraEditors.TileControl
    Friend WithEvents tileItem As DevExpress.XtraEditors.TileGroup
End Class
