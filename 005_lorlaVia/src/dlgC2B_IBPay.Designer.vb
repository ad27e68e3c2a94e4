<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgC2B_IBPay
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
        Dim DesignerRectTracker1 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgC2B_IBPay))
        Dim cBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker2 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker3 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker4 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Me.txtTotalAmt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btCancel = New CButtonLib.CButton()
        Me.txtCstName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbMsg = New System.Windows.Forms.Label()
        Me.pbWait = New System.Windows.Forms.PictureBox()
        Me.bgwkPay = New System.ComponentModel.BackgroundWorker()
        Me.txtPointRedeem = New System.Windows.Forms.TextBox()
        Me.lbPointRedeem = New System.Windows.Forms.Label()
        Me.lbTitle = New System.Windows.Forms.Label()
        Me.btRetry = New CButtonLib.CButton()
        CType(Me.pbWait, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtTotalAmt
        '
        Me.txtTotalAmt.BackColor = System.Drawing.SystemColors.ControlDark
        Me.txtTotalAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalAmt.ForeColor = System.Drawing.Color.White
        Me.txtTotalAmt.Location = New System.Drawing.Point(222, 101)
        Me.txtTotalAmt.Name = "txtTotalAmt"
        Me.txtTotalAmt.ReadOnly = True
        Me.txtTotalAmt.Size = New System.Drawing.Size(329, 38)
        Me.txtTotalAmt.TabIndex = 4
        Me.txtTotalAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(61, 107)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 29)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Payment Amt"
        '
        'btCancel
        '
        Me.btCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btCancel.BackColor = System.Drawing.Color.Transparent
        Me.btCancel.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker1.IsActive = False
        DesignerRectTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btCancel.CenterPtTracker = DesignerRectTracker1
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0.0!, 0.366548!, 1.0!}
        Me.btCancel.ColorFillBlend = cBlendItems1
        Me.btCancel.Corners.LowerLeft = 8
        Me.btCancel.Corners.LowerRight = 10
        Me.btCancel.Corners.UpperLeft = 8
        Me.btCancel.Corners.UpperRight = 8
        Me.btCancel.FocalPoints.CenterPtX = 0.5412843823432922R
        Me.btCancel.FocalPoints.CenterPtY = 0.3965516984462738R
        Me.btCancel.FocalPoints.FocusPtX = 0R
        Me.btCancel.FocalPoints.FocusPtY = 0R
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btCancel.FocusPtTracker = DesignerRectTracker2
        Me.btCancel.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btCancel.ImageIndex = 0
        Me.btCancel.ImageSize = New System.Drawing.Size(32, 32)
        Me.btCancel.Location = New System.Drawing.Point(300, 407)
        Me.btCancel.Margin = New System.Windows.Forms.Padding(0)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btCancel.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btCancel.Size = New System.Drawing.Size(109, 58)
        Me.btCancel.TabIndex = 8
        Me.btCancel.Text = "Cancel"
        Me.btCancel.TextShadow = System.Drawing.Color.Black
        Me.btCancel.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'txtCstName
        '
        Me.txtCstName.BackColor = System.Drawing.SystemColors.ControlDark
        Me.txtCstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCstName.ForeColor = System.Drawing.Color.White
        Me.txtCstName.Location = New System.Drawing.Point(222, 57)
        Me.txtCstName.Name = "txtCstName"
        Me.txtCstName.ReadOnly = True
        Me.txtCstName.Size = New System.Drawing.Size(329, 38)
        Me.txtCstName.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(97, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 29)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Customer"
        '
        'lbMsg
        '
        Me.lbMsg.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbMsg.BackColor = System.Drawing.Color.Transparent
        Me.lbMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMsg.ForeColor = System.Drawing.Color.White
        Me.lbMsg.Location = New System.Drawing.Point(34, 306)
        Me.lbMsg.Name = "lbMsg"
        Me.lbMsg.Size = New System.Drawing.Size(641, 63)
        Me.lbMsg.TabIndex = 7
        Me.lbMsg.Text = "teste" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dfsf"
        Me.lbMsg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pbWait
        '
        Me.pbWait.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbWait.Image = My.Resources.Resources.wait_transparent
        Me.pbWait.Location = New System.Drawing.Point(304, 200)
        Me.pbWait.Name = "pbWait"
        Me.pbWait.Size = New System.Drawing.Size(100, 100)
        Me.pbWait.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbWait.TabIndex = 43
        Me.pbWait.TabStop = False
        '
        'txtPointRedeem
        '
        Me.txtPointRedeem.BackColor = System.Drawing.SystemColors.ControlDark
        Me.txtPointRedeem.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPointRedeem.ForeColor = System.Drawing.Color.White
        Me.txtPointRedeem.Location = New System.Drawing.Point(222, 146)
        Me.txtPointRedeem.Name = "txtPointRedeem"
        Me.txtPointRedeem.ReadOnly = True
        Me.txtPointRedeem.Size = New System.Drawing.Size(329, 38)
        Me.txtPointRedeem.TabIndex = 6
        Me.txtPointRedeem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbPointRedeem
        '
        Me.lbPointRedeem.AutoSize = True
        Me.lbPointRedeem.BackColor = System.Drawing.Color.Transparent
        Me.lbPointRedeem.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPointRedeem.ForeColor = System.Drawing.Color.White
        Me.lbPointRedeem.Location = New System.Drawing.Point(47, 152)
        Me.lbPointRedeem.Name = "lbPointRedeem"
        Me.lbPointRedeem.Size = New System.Drawing.Size(167, 29)
        Me.lbPointRedeem.TabIndex = 5
        Me.lbPointRedeem.Text = "Point Redeem"
        '
        'lbTitle
        '
        Me.lbTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbTitle.Font = New System.Drawing.Font("Lucida Bright", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitle.ForeColor = System.Drawing.Color.White
        Me.lbTitle.Location = New System.Drawing.Point(110, 9)
        Me.lbTitle.Name = "lbTitle"
        Me.lbTitle.Size = New System.Drawing.Size(488, 45)
        Me.lbTitle.TabIndex = 0
        Me.lbTitle.Text = "Point Redeem"
        Me.lbTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btRetry
        '
        Me.btRetry.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btRetry.BackColor = System.Drawing.Color.Transparent
        Me.btRetry.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker3.IsActive = False
        DesignerRectTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker3.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btRetry.CenterPtTracker = DesignerRectTracker3
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0.0!, 1.0!}
        Me.btRetry.ColorFillBlend = cBlendItems2
        Me.btRetry.Corners.LowerLeft = 8
        Me.btRetry.Corners.LowerRight = 10
        Me.btRetry.Corners.UpperLeft = 8
        Me.btRetry.Corners.UpperRight = 8
        Me.btRetry.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btRetry.FocalPoints.CenterPtX = 0.20183485746383667R
        Me.btRetry.FocalPoints.CenterPtY = 0.37931033968925476R
        Me.btRetry.FocalPoints.FocusPtX = 0R
        Me.btRetry.FocalPoints.FocusPtY = 0R
        DesignerRectTracker4.IsActive = False
        DesignerRectTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btRetry.FocusPtTracker = DesignerRectTracker4
        Me.btRetry.Font = New System.Drawing.Font("Comic Sans MS", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.btRetry.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btRetry.ImageIndex = 0
        Me.btRetry.ImageSize = New System.Drawing.Size(56, 56)
        Me.btRetry.Location = New System.Drawing.Point(423, 407)
        Me.btRetry.Margin = New System.Windows.Forms.Padding(0)
        Me.btRetry.Name = "btRetry"
        Me.btRetry.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btRetry.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btRetry.Size = New System.Drawing.Size(109, 58)
        Me.btRetry.TabIndex = 9
        Me.btRetry.Text = "Retry"
        Me.btRetry.TextShadow = System.Drawing.Color.Black
        Me.btRetry.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        Me.btRetry.Visible = False
        '
        'dlgC2B_IBPay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(708, 486)
        Me.Controls.Add(Me.lbTitle)
        Me.Controls.Add(Me.txtPointRedeem)
        Me.Controls.Add(Me.lbPointRedeem)
        Me.Controls.Add(Me.lbMsg)
        Me.Controls.Add(Me.pbWait)
        Me.Controls.Add(Me.txtCstName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.txtTotalAmt)
        Me.Controls.Add(Me.btRetry)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "dlgC2B_IBPay"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "dlgOrder_PayCash"
        CType(Me.pbWait, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btCancel As CButtonLib.CButton
    Friend WithEvents txtTotalAmt As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCstName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbMsg As System.Windows.Forms.Label
    Friend WithEvents pbWait As System.Windows.Forms.PictureBox
    Friend WithEvents bgwkPay As System.ComponentModel.BackgroundWorker
    Friend WithEvents txtPointRedeem As TextBox
    Friend WithEvents lbPointRedeem As Label
    Friend WithEvents lbTitle As Label
    Friend WithEvents btRetry As CButtonLib.CButton
End Class
