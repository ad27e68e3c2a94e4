<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgPymRecv_CreditCard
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
        Me.btExit = New System.Windows.Forms.Button()
        Me.btVisa = New System.Windows.Forms.Button()
        Me.btMaster = New System.Windows.Forms.Button()
        Me.btDinersClub = New System.Windows.Forms.Button()
        Me.btAMEX = New System.Windows.Forms.Button()
        Me.btJCB = New System.Windows.Forms.Button()
        Me.btCash = New System.Windows.Forms.Button()
        Me.btCheque = New System.Windows.Forms.Button()
        Me.btVoucher = New System.Windows.Forms.Button()
        Me.btOutlet = New System.Windows.Forms.Button()
        Me.btStaffMeal = New System.Windows.Forms.Button()
        Me.btManagerMeal = New System.Windows.Forms.Button()
        Me.btATM = New System.Windows.Forms.Button()
        Me.btRM20 = New System.Windows.Forms.Button()
        Me.btRM50 = New System.Windows.Forms.Button()
        Me.btEntertainmentMeal = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btExit
        '
        Me.btExit.BackColor = System.Drawing.Color.DarkMagenta
        Me.btExit.BackgroundImage = My.Resources.Resources.img_bt_6
        Me.btExit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btExit.ForeColor = System.Drawing.Color.White
        Me.btExit.Location = New System.Drawing.Point(838, 87)
        Me.btExit.Name = "btExit"
        Me.btExit.Size = New System.Drawing.Size(112, 71)
        Me.btExit.TabIndex = 15
        Me.btExit.Text = "Exit"
        Me.btExit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btExit.UseVisualStyleBackColor = False
        '
        'btVisa
        '
        Me.btVisa.BackColor = System.Drawing.Color.Gainsboro
        Me.btVisa.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btVisa.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btVisa.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btVisa.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btVisa.ForeColor = System.Drawing.Color.Black
        Me.btVisa.Location = New System.Drawing.Point(484, 12)
        Me.btVisa.Name = "btVisa"
        Me.btVisa.Size = New System.Drawing.Size(112, 71)
        Me.btVisa.TabIndex = 4
        Me.btVisa.Text = "Visa"
        Me.btVisa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btVisa.UseVisualStyleBackColor = False
        '
        'btMaster
        '
        Me.btMaster.BackColor = System.Drawing.Color.Gainsboro
        Me.btMaster.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btMaster.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btMaster.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btMaster.ForeColor = System.Drawing.Color.Black
        Me.btMaster.Location = New System.Drawing.Point(130, 12)
        Me.btMaster.Name = "btMaster"
        Me.btMaster.Size = New System.Drawing.Size(112, 71)
        Me.btMaster.TabIndex = 1
        Me.btMaster.Text = "Master"
        Me.btMaster.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btMaster.UseVisualStyleBackColor = False
        '
        'btDinersClub
        '
        Me.btDinersClub.BackColor = System.Drawing.Color.Gainsboro
        Me.btDinersClub.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btDinersClub.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btDinersClub.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btDinersClub.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDinersClub.ForeColor = System.Drawing.Color.Black
        Me.btDinersClub.Location = New System.Drawing.Point(130, 87)
        Me.btDinersClub.Name = "btDinersClub"
        Me.btDinersClub.Size = New System.Drawing.Size(112, 71)
        Me.btDinersClub.TabIndex = 9
        Me.btDinersClub.Text = "Diners Club"
        Me.btDinersClub.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btDinersClub.UseVisualStyleBackColor = False
        '
        'btAMEX
        '
        Me.btAMEX.BackColor = System.Drawing.Color.Gainsboro
        Me.btAMEX.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btAMEX.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btAMEX.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btAMEX.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAMEX.ForeColor = System.Drawing.Color.Black
        Me.btAMEX.Location = New System.Drawing.Point(248, 12)
        Me.btAMEX.Name = "btAMEX"
        Me.btAMEX.Size = New System.Drawing.Size(112, 71)
        Me.btAMEX.TabIndex = 2
        Me.btAMEX.Text = "AMEX"
        Me.btAMEX.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btAMEX.UseVisualStyleBackColor = False
        '
        'btJCB
        '
        Me.btJCB.BackColor = System.Drawing.Color.Gainsboro
        Me.btJCB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btJCB.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btJCB.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btJCB.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btJCB.ForeColor = System.Drawing.Color.Black
        Me.btJCB.Location = New System.Drawing.Point(366, 12)
        Me.btJCB.Name = "btJCB"
        Me.btJCB.Size = New System.Drawing.Size(112, 71)
        Me.btJCB.TabIndex = 3
        Me.btJCB.Text = "JCB"
        Me.btJCB.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btJCB.UseVisualStyleBackColor = False
        '
        'btCash
        '
        Me.btCash.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.btCash.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btCash.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btCash.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btCash.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCash.ForeColor = System.Drawing.Color.Black
        Me.btCash.Location = New System.Drawing.Point(12, 12)
        Me.btCash.Name = "btCash"
        Me.btCash.Size = New System.Drawing.Size(112, 71)
        Me.btCash.TabIndex = 0
        Me.btCash.Text = "Cash"
        Me.btCash.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btCash.UseVisualStyleBackColor = False
        '
        'btCheque
        '
        Me.btCheque.BackColor = System.Drawing.Color.White
        Me.btCheque.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btCheque.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btCheque.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btCheque.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCheque.ForeColor = System.Drawing.Color.Black
        Me.btCheque.Location = New System.Drawing.Point(12, 87)
        Me.btCheque.Name = "btCheque"
        Me.btCheque.Size = New System.Drawing.Size(112, 71)
        Me.btCheque.TabIndex = 8
        Me.btCheque.Text = "Cheque"
        Me.btCheque.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btCheque.UseVisualStyleBackColor = False
        '
        'btVoucher
        '
        Me.btVoucher.BackColor = System.Drawing.Color.Gainsboro
        Me.btVoucher.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btVoucher.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btVoucher.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btVoucher.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btVoucher.ForeColor = System.Drawing.Color.Black
        Me.btVoucher.Location = New System.Drawing.Point(248, 87)
        Me.btVoucher.Name = "btVoucher"
        Me.btVoucher.Size = New System.Drawing.Size(112, 71)
        Me.btVoucher.TabIndex = 10
        Me.btVoucher.Text = "Voucher"
        Me.btVoucher.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btVoucher.UseVisualStyleBackColor = False
        '
        'btOutlet
        '
        Me.btOutlet.BackColor = System.Drawing.Color.Gainsboro
        Me.btOutlet.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btOutlet.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btOutlet.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btOutlet.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btOutlet.ForeColor = System.Drawing.Color.Black
        Me.btOutlet.Location = New System.Drawing.Point(366, 87)
        Me.btOutlet.Name = "btOutlet"
        Me.btOutlet.Size = New System.Drawing.Size(112, 71)
        Me.btOutlet.TabIndex = 11
        Me.btOutlet.Text = "Outlet"
        Me.btOutlet.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btOutlet.UseVisualStyleBackColor = False
        '
        'btStaffMeal
        '
        Me.btStaffMeal.BackColor = System.Drawing.Color.Gainsboro
        Me.btStaffMeal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btStaffMeal.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btStaffMeal.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btStaffMeal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btStaffMeal.ForeColor = System.Drawing.Color.Black
        Me.btStaffMeal.Location = New System.Drawing.Point(484, 87)
        Me.btStaffMeal.Name = "btStaffMeal"
        Me.btStaffMeal.Size = New System.Drawing.Size(112, 71)
        Me.btStaffMeal.TabIndex = 12
        Me.btStaffMeal.Text = "Staff Meal"
        Me.btStaffMeal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btStaffMeal.UseVisualStyleBackColor = False
        '
        'btManagerMeal
        '
        Me.btManagerMeal.BackColor = System.Drawing.Color.Gainsboro
        Me.btManagerMeal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btManagerMeal.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btManagerMeal.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btManagerMeal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btManagerMeal.ForeColor = System.Drawing.Color.Black
        Me.btManagerMeal.Location = New System.Drawing.Point(602, 87)
        Me.btManagerMeal.Name = "btManagerMeal"
        Me.btManagerMeal.Size = New System.Drawing.Size(112, 71)
        Me.btManagerMeal.TabIndex = 13
        Me.btManagerMeal.Text = "Manager Meal"
        Me.btManagerMeal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btManagerMeal.UseVisualStyleBackColor = False
        '
        'btATM
        '
        Me.btATM.BackColor = System.Drawing.Color.Gainsboro
        Me.btATM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btATM.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btATM.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btATM.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btATM.ForeColor = System.Drawing.Color.Black
        Me.btATM.Location = New System.Drawing.Point(602, 10)
        Me.btATM.Name = "btATM"
        Me.btATM.Size = New System.Drawing.Size(112, 71)
        Me.btATM.TabIndex = 5
        Me.btATM.Text = "ATM"
        Me.btATM.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btATM.UseVisualStyleBackColor = False
        '
        'btRM20
        '
        Me.btRM20.BackColor = System.Drawing.Color.Gainsboro
        Me.btRM20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btRM20.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btRM20.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btRM20.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btRM20.ForeColor = System.Drawing.Color.Black
        Me.btRM20.Location = New System.Drawing.Point(720, 10)
        Me.btRM20.Name = "btRM20"
        Me.btRM20.Size = New System.Drawing.Size(112, 71)
        Me.btRM20.TabIndex = 6
        Me.btRM20.Text = "RM20"
        Me.btRM20.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btRM20.UseVisualStyleBackColor = False
        '
        'btRM50
        '
        Me.btRM50.BackColor = System.Drawing.Color.Gainsboro
        Me.btRM50.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btRM50.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btRM50.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btRM50.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btRM50.ForeColor = System.Drawing.Color.Black
        Me.btRM50.Location = New System.Drawing.Point(838, 10)
        Me.btRM50.Name = "btRM50"
        Me.btRM50.Size = New System.Drawing.Size(112, 71)
        Me.btRM50.TabIndex = 7
        Me.btRM50.Text = "RM50"
        Me.btRM50.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btRM50.UseVisualStyleBackColor = False
        '
        'btEntertainmentMeal
        '
        Me.btEntertainmentMeal.BackColor = System.Drawing.Color.Gainsboro
        Me.btEntertainmentMeal.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btEntertainmentMeal.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btEntertainmentMeal.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btEntertainmentMeal.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btEntertainmentMeal.ForeColor = System.Drawing.Color.Black
        Me.btEntertainmentMeal.Location = New System.Drawing.Point(720, 87)
        Me.btEntertainmentMeal.Name = "btEntertainmentMeal"
        Me.btEntertainmentMeal.Size = New System.Drawing.Size(112, 71)
        Me.btEntertainmentMeal.TabIndex = 14
        Me.btEntertainmentMeal.Text = "Entertainment Meal"
        Me.btEntertainmentMeal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btEntertainmentMeal.UseVisualStyleBackColor = False
        '
        'dlgPymRecv_CreditCard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Brown
        Me.ClientSize = New System.Drawing.Size(957, 170)
        Me.Controls.Add(Me.btRM50)
        Me.Controls.Add(Me.btRM20)
        Me.Controls.Add(Me.btATM)
        Me.Controls.Add(Me.btExit)
        Me.Controls.Add(Me.btVoucher)
        Me.Controls.Add(Me.btEntertainmentMeal)
        Me.Controls.Add(Me.btManagerMeal)
        Me.Controls.Add(Me.btStaffMeal)
        Me.Controls.Add(Me.btOutlet)
        Me.Controls.Add(Me.btJCB)
        Me.Controls.Add(Me.btAMEX)
        Me.Controls.Add(Me.btDinersClub)
        Me.Controls.Add(Me.btMaster)
        Me.Controls.Add(Me.btCheque)
        Me.Controls.Add(Me.btCash)
        Me.Controls.Add(Me.btVisa)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgPymRecv_CreditCard"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgPymRecv_CreditCard"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btExit As Button
    Friend WithEvents btVisa As Button
    Friend WithEvents btMaster As Button
    Friend WithEvents btDinersClub As Button
    Friend WithEvents btAMEX As Button
    Friend WithEvents btJCB As Button
    Friend WithEvents btCash As Button
    Friend WithEvents btCheque As Button
    Friend WithEvents btVoucher As Button
    Friend WithEvents btStaffMeal As Button
    Friend WithEvents btOutlet As Button
    Friend WithEvents btManagerMeal As Button
    Friend WithEvents btATM As Button
    Friend WithEvents btRM20 As Button
    Friend WithEvents btRM50 As Button
    Friend WithEvents btEntertainmentMeal As Button
End Class
