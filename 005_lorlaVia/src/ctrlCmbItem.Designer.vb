<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlCmbItem
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.pbxImg = New System.Windows.Forms.PictureBox()
        Me.lbDesp1 = New System.Windows.Forms.Label()
        Me.btQtyMinus = New System.Windows.Forms.Button()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.btQtyAdd = New System.Windows.Forms.Button()
        Me.btProp = New System.Windows.Forms.Button()
        Me.lbDesp2 = New System.Windows.Forms.Label()
        Me.lbDesp3 = New System.Windows.Forms.Label()
        Me.lbAmt = New System.Windows.Forms.Label()
        CType(Me.pbxImg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbxImg
        '
        Me.pbxImg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbxImg.BackColor = System.Drawing.Color.White
        Me.pbxImg.Location = New System.Drawing.Point(3, 3)
        Me.pbxImg.Name = "pbxImg"
        Me.pbxImg.Size = New System.Drawing.Size(127, 112)
        Me.pbxImg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxImg.TabIndex = 0
        Me.pbxImg.TabStop = False
        '
        'lbDesp1
        '
        Me.lbDesp1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbDesp1.AutoSize = True
        Me.lbDesp1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDesp1.Location = New System.Drawing.Point(136, 3)
        Me.lbDesp1.Name = "lbDesp1"
        Me.lbDesp1.Size = New System.Drawing.Size(110, 24)
        Me.lbDesp1.TabIndex = 1
        Me.lbDesp1.Text = "Item Name"
        '
        'btQtyMinus
        '
        Me.btQtyMinus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btQtyMinus.BackgroundImage = My.Resources.Resources.btn_minus_24
        Me.btQtyMinus.FlatAppearance.BorderSize = 0
        Me.btQtyMinus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btQtyMinus.Location = New System.Drawing.Point(248, 78)
        Me.btQtyMinus.Name = "btQtyMinus"
        Me.btQtyMinus.Size = New System.Drawing.Size(25, 25)
        Me.btQtyMinus.TabIndex = 2
        Me.btQtyMinus.UseVisualStyleBackColor = True
        '
        'txtQty
        '
        Me.txtQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQty.Location = New System.Drawing.Point(279, 79)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.ReadOnly = True
        Me.txtQty.Size = New System.Drawing.Size(44, 24)
        Me.txtQty.TabIndex = 3
        Me.txtQty.Text = "1"
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btQtyAdd
        '
        Me.btQtyAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btQtyAdd.BackgroundImage = My.Resources.Resources.btn_add_24
        Me.btQtyAdd.FlatAppearance.BorderSize = 0
        Me.btQtyAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btQtyAdd.Location = New System.Drawing.Point(329, 78)
        Me.btQtyAdd.Name = "btQtyAdd"
        Me.btQtyAdd.Size = New System.Drawing.Size(25, 25)
        Me.btQtyAdd.TabIndex = 4
        Me.btQtyAdd.UseVisualStyleBackColor = True
        '
        'btProp
        '
        Me.btProp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btProp.AutoSize = True
        Me.btProp.BackColor = System.Drawing.Color.RoyalBlue
        Me.btProp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btProp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btProp.Location = New System.Drawing.Point(136, 78)
        Me.btProp.Name = "btProp"
        Me.btProp.Size = New System.Drawing.Size(90, 28)
        Me.btProp.TabIndex = 5
        Me.btProp.Text = "Property"
        Me.btProp.UseVisualStyleBackColor = False
        '
        'lbDesp2
        '
        Me.lbDesp2.AutoSize = True
        Me.lbDesp2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDesp2.Location = New System.Drawing.Point(136, 27)
        Me.lbDesp2.Name = "lbDesp2"
        Me.lbDesp2.Size = New System.Drawing.Size(40, 20)
        Me.lbDesp2.TabIndex = 6
        Me.lbDesp2.Text = "Size"
        '
        'lbDesp3
        '
        Me.lbDesp3.AutoSize = True
        Me.lbDesp3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDesp3.Location = New System.Drawing.Point(136, 47)
        Me.lbDesp3.Name = "lbDesp3"
        Me.lbDesp3.Size = New System.Drawing.Size(68, 20)
        Me.lbDesp3.TabIndex = 7
        Me.lbDesp3.Text = "Property"
        '
        'lbAmt
        '
        Me.lbAmt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAmt.Location = New System.Drawing.Point(371, 79)
        Me.lbAmt.Name = "lbAmt"
        Me.lbAmt.Size = New System.Drawing.Size(104, 24)
        Me.lbAmt.TabIndex = 8
        Me.lbAmt.Text = "RM 1000.00"
        Me.lbAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ctrlCmbItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.CadetBlue
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.lbAmt)
        Me.Controls.Add(Me.lbDesp3)
        Me.Controls.Add(Me.lbDesp2)
        Me.Controls.Add(Me.btProp)
        Me.Controls.Add(Me.btQtyAdd)
        Me.Controls.Add(Me.txtQty)
        Me.Controls.Add(Me.btQtyMinus)
        Me.Controls.Add(Me.lbDesp1)
        Me.Controls.Add(Me.pbxImg)
        Me.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.MaximumSize = New System.Drawing.Size(3000, 120)
        Me.MinimumSize = New System.Drawing.Size(480, 120)
        Me.Name = "ctrlCmbItem"
        Me.Size = New System.Drawing.Size(478, 118)
        CType(Me.pbxImg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pbxImg As PictureBox
    Friend WithEvents lbDesp1 As Label
    Friend WithEvents btQtyMinus As Button
    Friend WithEvents txtQty As TextBox
    Friend WithEvents btQtyAdd As Button
    Friend WithEvents btProp As Button
    Friend WithEvents lbDesp2 As Label
    Friend WithEvents lbDesp3 As Label
    Friend WithEvents lbAmt As Label
End Class
