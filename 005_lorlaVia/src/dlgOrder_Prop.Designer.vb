<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgOrder_Prop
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
        Me.components = New System.ComponentModel.Container()
        Me.btTakeAway = New System.Windows.Forms.Button()
        Me.btPropAdd = New System.Windows.Forms.Button()
        Me.lbPropPrice = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtProp = New System.Windows.Forms.TextBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.pnlProp = New System.Windows.Forms.Panel()
        Me.pnlTile = New DevExpress.XtraEditors.TileControl()
        Me.tilePrice = New DevExpress.XtraEditors.TileGroup()
        Me.tileProp1 = New DevExpress.XtraEditors.TileGroup()
        Me.txtPropPrice = New System.Windows.Forms.TextBox()
        Me.tmPropKeyPress = New System.Windows.Forms.Timer(Me.components)
        Me.txtLineAmt = New System.Windows.Forms.TextBox()
        Me.lbLineAmt = New System.Windows.Forms.Label()
        Me.btNoSend = New System.Windows.Forms.Button()
        Me.btUsePoint = New System.Windows.Forms.Button()
        Me.btPropBack = New System.Windows.Forms.Button()
        Me.txtItemPrice = New System.Windows.Forms.TextBox()
        Me.lbItemPrice = New System.Windows.Forms.Label()
        Me.pnlProp.SuspendLayout()
        Me.SuspendLayout()
        '
        'btTakeAway
        '
        Me.btTakeAway.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btTakeAway.BackColor = System.Drawing.Color.Snow
        Me.btTakeAway.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btTakeAway.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btTakeAway.ForeColor = System.Drawing.Color.Black
        Me.btTakeAway.Location = New System.Drawing.Point(694, 16)
        Me.btTakeAway.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btTakeAway.Name = "btTakeAway"
        Me.btTakeAway.Size = New System.Drawing.Size(99, 36)
        Me.btTakeAway.TabIndex = 3
        Me.btTakeAway.Text = "Take Away"
        Me.btTakeAway.UseVisualStyleBackColor = False
        '
        'btPropAdd
        '
        Me.btPropAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btPropAdd.BackgroundImage = My.Resources.Resources.img_bt_1
        Me.btPropAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btPropAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPropAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPropAdd.ForeColor = System.Drawing.Color.White
        Me.btPropAdd.Location = New System.Drawing.Point(801, 59)
        Me.btPropAdd.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btPropAdd.Name = "btPropAdd"
        Me.btPropAdd.Size = New System.Drawing.Size(80, 30)
        Me.btPropAdd.TabIndex = 3
        Me.btPropAdd.Text = "Add"
        Me.btPropAdd.UseVisualStyleBackColor = True
        '
        'lbPropPrice
        '
        Me.lbPropPrice.AutoSize = True
        Me.lbPropPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPropPrice.ForeColor = System.Drawing.Color.White
        Me.lbPropPrice.Location = New System.Drawing.Point(13, 74)
        Me.lbPropPrice.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbPropPrice.Name = "lbPropPrice"
        Me.lbPropPrice.Size = New System.Drawing.Size(68, 20)
        Me.lbPropPrice.TabIndex = 0
        Me.lbPropPrice.Text = "Property"
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(183, 20)
        Me.txtName.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(416, 26)
        Me.txtName.TabIndex = 1
        '
        'txtProp
        '
        Me.txtProp.AcceptsReturn = True
        Me.txtProp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProp.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProp.Location = New System.Drawing.Point(183, 59)
        Me.txtProp.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtProp.Multiline = True
        Me.txtProp.Name = "txtProp"
        Me.txtProp.ReadOnly = True
        Me.txtProp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProp.Size = New System.Drawing.Size(610, 70)
        Me.txtProp.TabIndex = 2
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.Color.Transparent
        Me.OK_Button.BackgroundImage = My.Resources.Resources.img_bt_2
        Me.OK_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.OK_Button.FlatAppearance.BorderSize = 0
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OK_Button.ForeColor = System.Drawing.Color.White
        Me.OK_Button.Location = New System.Drawing.Point(796, 485)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(89, 48)
        Me.OK_Button.TabIndex = 11
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.BackColor = System.Drawing.Color.Red
        Me.Cancel_Button.BackgroundImage = My.Resources.Resources.img_bt_6
        Me.Cancel_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Font = New System.Drawing.Font("Wingdings 2", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Cancel_Button.ForeColor = System.Drawing.Color.White
        Me.Cancel_Button.Location = New System.Drawing.Point(694, 485)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(89, 48)
        Me.Cancel_Button.TabIndex = 10
        Me.Cancel_Button.Text = "Ñ"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'pnlProp
        '
        Me.pnlProp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlProp.AutoScroll = True
        Me.pnlProp.AutoScrollMargin = New System.Drawing.Size(5, 5)
        Me.pnlProp.BackColor = System.Drawing.Color.Transparent
        Me.pnlProp.Controls.Add(Me.pnlTile)
        Me.pnlProp.Location = New System.Drawing.Point(12, 142)
        Me.pnlProp.Name = "pnlProp"
        Me.pnlProp.Size = New System.Drawing.Size(873, 328)
        Me.pnlProp.TabIndex = 7
        '
        'pnlTile
        '
        Me.pnlTile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTile.Groups.Add(Me.tilePrice)
        Me.pnlTile.Groups.Add(Me.tileProp1)
        Me.pnlTile.ItemPadding = New System.Windows.Forms.Padding(3)
        Me.pnlTile.Location = New System.Drawing.Point(0, 0)
        Me.pnlTile.Name = "pnlTile"
        Me.pnlTile.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlTile.Size = New System.Drawing.Size(873, 328)
        Me.pnlTile.TabIndex = 2
        Me.pnlTile.Text = "TileControl1"
        '
        'tilePrice
        '
        Me.tilePrice.Name = "tilePrice"
        '
        'tileProp1
        '
        Me.tileProp1.Name = "tileProp1"
        '
        'txtPropPrice
        '
        Me.txtPropPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPropPrice.Location = New System.Drawing.Point(94, 72)
        Me.txtPropPrice.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtPropPrice.Name = "txtPropPrice"
        Me.txtPropPrice.ReadOnly = True
        Me.txtPropPrice.Size = New System.Drawing.Size(81, 24)
        Me.txtPropPrice.TabIndex = 1
        Me.txtPropPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tmPropKeyPress
        '
        Me.tmPropKeyPress.Interval = 300
        '
        'txtLineAmt
        '
        Me.txtLineAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLineAmt.Location = New System.Drawing.Point(94, 103)
        Me.txtLineAmt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtLineAmt.Name = "txtLineAmt"
        Me.txtLineAmt.ReadOnly = True
        Me.txtLineAmt.Size = New System.Drawing.Size(81, 26)
        Me.txtLineAmt.TabIndex = 5
        Me.txtLineAmt.Text = "-10000.00"
        Me.txtLineAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbLineAmt
        '
        Me.lbLineAmt.AutoSize = True
        Me.lbLineAmt.BackColor = System.Drawing.Color.Transparent
        Me.lbLineAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLineAmt.ForeColor = System.Drawing.Color.White
        Me.lbLineAmt.Location = New System.Drawing.Point(13, 106)
        Me.lbLineAmt.Name = "lbLineAmt"
        Me.lbLineAmt.Size = New System.Drawing.Size(44, 20)
        Me.lbLineAmt.TabIndex = 4
        Me.lbLineAmt.Text = "Price"
        '
        'btNoSend
        '
        Me.btNoSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btNoSend.BackColor = System.Drawing.Color.Snow
        Me.btNoSend.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btNoSend.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btNoSend.ForeColor = System.Drawing.Color.Black
        Me.btNoSend.Location = New System.Drawing.Point(607, 16)
        Me.btNoSend.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btNoSend.Name = "btNoSend"
        Me.btNoSend.Size = New System.Drawing.Size(79, 36)
        Me.btNoSend.TabIndex = 2
        Me.btNoSend.Text = "No Send"
        Me.btNoSend.UseVisualStyleBackColor = False
        '
        'btUsePoint
        '
        Me.btUsePoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btUsePoint.BackColor = System.Drawing.Color.Snow
        Me.btUsePoint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btUsePoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btUsePoint.ForeColor = System.Drawing.Color.Black
        Me.btUsePoint.Location = New System.Drawing.Point(801, 16)
        Me.btUsePoint.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btUsePoint.Name = "btUsePoint"
        Me.btUsePoint.Size = New System.Drawing.Size(79, 36)
        Me.btUsePoint.TabIndex = 12
        Me.btUsePoint.Text = "Use Point"
        Me.btUsePoint.UseVisualStyleBackColor = False
        '
        'btPropBack
        '
        Me.btPropBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btPropBack.BackColor = System.Drawing.Color.Red
        Me.btPropBack.BackgroundImage = My.Resources.Resources.img_bt_6
        Me.btPropBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btPropBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPropBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPropBack.ForeColor = System.Drawing.Color.White
        Me.btPropBack.Location = New System.Drawing.Point(801, 99)
        Me.btPropBack.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btPropBack.Name = "btPropBack"
        Me.btPropBack.Size = New System.Drawing.Size(80, 30)
        Me.btPropBack.TabIndex = 13
        Me.btPropBack.Text = "Back"
        Me.btPropBack.UseVisualStyleBackColor = False
        '
        'txtItemPrice
        '
        Me.txtItemPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemPrice.Location = New System.Drawing.Point(94, 41)
        Me.txtItemPrice.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtItemPrice.Name = "txtItemPrice"
        Me.txtItemPrice.ReadOnly = True
        Me.txtItemPrice.Size = New System.Drawing.Size(81, 24)
        Me.txtItemPrice.TabIndex = 15
        Me.txtItemPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbItemPrice
        '
        Me.lbItemPrice.AutoSize = True
        Me.lbItemPrice.BackColor = System.Drawing.Color.Transparent
        Me.lbItemPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbItemPrice.ForeColor = System.Drawing.Color.White
        Me.lbItemPrice.Location = New System.Drawing.Point(12, 43)
        Me.lbItemPrice.Name = "lbItemPrice"
        Me.lbItemPrice.Size = New System.Drawing.Size(44, 20)
        Me.lbItemPrice.TabIndex = 14
        Me.lbItemPrice.Text = "Price"
        '
        'dlgOrder_Prop
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(900, 550)
        Me.Controls.Add(Me.txtItemPrice)
        Me.Controls.Add(Me.lbItemPrice)
        Me.Controls.Add(Me.btPropBack)
        Me.Controls.Add(Me.txtPropPrice)
        Me.Controls.Add(Me.btUsePoint)
        Me.Controls.Add(Me.txtProp)
        Me.Controls.Add(Me.btNoSend)
        Me.Controls.Add(Me.lbPropPrice)
        Me.Controls.Add(Me.btPropAdd)
        Me.Controls.Add(Me.btTakeAway)
        Me.Controls.Add(Me.txtLineAmt)
        Me.Controls.Add(Me.lbLineAmt)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.pnlProp)
        Me.Controls.Add(Me.txtName)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "dlgOrder_Prop"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "dlgOrder_Prop"
        Me.pnlProp.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btTakeAway As System.Windows.Forms.Button
    Friend WithEvents btPropAdd As System.Windows.Forms.Button
    Friend WithEvents lbPropPrice As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtProp As System.Windows.Forms.TextBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents pnlProp As System.Windows.Forms.Panel
    Friend WithEvents tmPropKeyPress As System.Windows.Forms.Timer
    Friend WithEvents txtPropPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtLineAmt As System.Windows.Forms.TextBox
    Friend WithEvents lbLineAmt As System.Windows.Forms.Label
    Friend WithEvents btNoSend As System.Windows.Forms.Button
    Friend WithEvents btUsePoint As System.Windows.Forms.Button
    Friend WithEvents pnlTile As DevExpress.XtraEditors.TileControl
    Friend WithEvents tilePrice As DevExpress.XtraEditors.TileGroup
    Friend WithEvents tileProp1 As DevExpress.XtraEditors.TileGroup
    Friend WithEvents btPropBack As System.Windows.Forms.Button
    Friend WithEvents txtItemPrice As System.Windows.Forms.TextBox
    Friend WithEvents lbItemPrice As System.Windows.Forms.Label
End Class
