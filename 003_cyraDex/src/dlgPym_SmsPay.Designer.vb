<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgPym_SmsPay
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DesignerRectTracker1 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgPym_SmsPay))
        Dim cBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker2 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker3 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker4 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker5 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker6 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Me.txtPaymentAmt = New System.Windows.Forms.TextBox()
        Me.lbLine2 = New System.Windows.Forms.Label()
        Me.btCancel = New CButtonLib.CButton()
        Me.txtCstName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbMsg = New System.Windows.Forms.Label()
        Me.txtPointRedeem = New System.Windows.Forms.TextBox()
        Me.lbLine3 = New System.Windows.Forms.Label()
        Me.lbTitle = New System.Windows.Forms.Label()
        Me.btResend = New CButtonLib.CButton()
        Me.txtRedeemCode = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btSubmit = New CButtonLib.CButton()
        Me.txtSmsNo = New System.Windows.Forms.TextBox()
        Me.lbSmsNo = New System.Windows.Forms.Label()
        Me.tmResend = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'txtPaymentAmt
        '
        Me.txtPaymentAmt.BackColor = System.Drawing.SystemColors.ControlDark
        Me.txtPaymentAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymentAmt.ForeColor = System.Drawing.Color.White
        Me.txtPaymentAmt.Location = New System.Drawing.Point(201, 145)
        Me.txtPaymentAmt.Name = "txtPaymentAmt"
        Me.txtPaymentAmt.ReadOnly = True
        Me.txtPaymentAmt.Size = New System.Drawing.Size(329, 38)
        Me.txtPaymentAmt.TabIndex = 4
        Me.txtPaymentAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbLine2
        '
        Me.lbLine2.AutoSize = True
        Me.lbLine2.BackColor = System.Drawing.Color.Transparent
        Me.lbLine2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLine2.ForeColor = System.Drawing.Color.White
        Me.lbLine2.Location = New System.Drawing.Point(42, 151)
        Me.lbLine2.Name = "lbLine2"
        Me.lbLine2.Size = New System.Drawing.Size(153, 29)
        Me.lbLine2.TabIndex = 3
        Me.lbLine2.Text = "Payment Amt"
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
        Me.btCancel.FocalPoints.FocusPtX = 0.0R
        Me.btCancel.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btCancel.FocusPtTracker = DesignerRectTracker2
        Me.btCancel.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btCancel.ImageIndex = 0
        Me.btCancel.ImageSize = New System.Drawing.Size(32, 32)
        Me.btCancel.Location = New System.Drawing.Point(300, 371)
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
        Me.txtCstName.Location = New System.Drawing.Point(201, 57)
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
        Me.Label2.Location = New System.Drawing.Point(78, 63)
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
        Me.lbMsg.Location = New System.Drawing.Point(34, 315)
        Me.lbMsg.Name = "lbMsg"
        Me.lbMsg.Size = New System.Drawing.Size(641, 43)
        Me.lbMsg.TabIndex = 7
        Me.lbMsg.Text = "test"
        Me.lbMsg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lbMsg.Visible = False
        '
        'txtPointRedeem
        '
        Me.txtPointRedeem.BackColor = System.Drawing.SystemColors.ControlDark
        Me.txtPointRedeem.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPointRedeem.ForeColor = System.Drawing.Color.White
        Me.txtPointRedeem.Location = New System.Drawing.Point(201, 189)
        Me.txtPointRedeem.Name = "txtPointRedeem"
        Me.txtPointRedeem.ReadOnly = True
        Me.txtPointRedeem.Size = New System.Drawing.Size(329, 38)
        Me.txtPointRedeem.TabIndex = 6
        Me.txtPointRedeem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbLine3
        '
        Me.lbLine3.AutoSize = True
        Me.lbLine3.BackColor = System.Drawing.Color.Transparent
        Me.lbLine3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLine3.ForeColor = System.Drawing.Color.White
        Me.lbLine3.Location = New System.Drawing.Point(28, 195)
        Me.lbLine3.Name = "lbLine3"
        Me.lbLine3.Size = New System.Drawing.Size(167, 29)
        Me.lbLine3.TabIndex = 5
        Me.lbLine3.Text = "Point Redeem"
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
        'btResend
        '
        Me.btResend.BackColor = System.Drawing.Color.Transparent
        Me.btResend.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker3.IsActive = False
        DesignerRectTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker3.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btResend.CenterPtTracker = DesignerRectTracker3
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0.0!, 1.0!}
        Me.btResend.ColorFillBlend = cBlendItems2
        Me.btResend.Corners.LowerLeft = 8
        Me.btResend.Corners.LowerRight = 10
        Me.btResend.Corners.UpperLeft = 8
        Me.btResend.Corners.UpperRight = 8
        Me.btResend.FillType = CButtonLib.CButton.eFillType.GradientLinear
        Me.btResend.FocalPoints.CenterPtX = 0.20183485746383667R
        Me.btResend.FocalPoints.CenterPtY = 0.37931033968925476R
        Me.btResend.FocalPoints.FocusPtX = 0.0R
        Me.btResend.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker4.IsActive = False
        DesignerRectTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btResend.FocusPtTracker = DesignerRectTracker4
        Me.btResend.Font = New System.Drawing.Font("Comic Sans MS", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.btResend.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btResend.ImageIndex = 0
        Me.btResend.ImageSize = New System.Drawing.Size(56, 56)
        Me.btResend.Location = New System.Drawing.Point(546, 54)
        Me.btResend.Margin = New System.Windows.Forms.Padding(0)
        Me.btResend.Name = "btResend"
        Me.btResend.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btResend.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btResend.Size = New System.Drawing.Size(109, 63)
        Me.btResend.TabIndex = 9
        Me.btResend.Text = "Resend SMS"
        Me.btResend.TextShadow = System.Drawing.Color.Black
        Me.btResend.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'txtRedeemCode
        '
        Me.txtRedeemCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRedeemCode.Location = New System.Drawing.Point(201, 252)
        Me.txtRedeemCode.Name = "txtRedeemCode"
        Me.txtRedeemCode.Size = New System.Drawing.Size(189, 38)
        Me.txtRedeemCode.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(24, 258)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(171, 29)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Redeem Code"
        '
        'btSubmit
        '
        Me.btSubmit.BackColor = System.Drawing.Color.Transparent
        Me.btSubmit.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker5.IsActive = False
        DesignerRectTracker5.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker5.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btSubmit.CenterPtTracker = DesignerRectTracker5
        cBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer))}
        cBlendItems3.iPoint = New Single() {0.0!, 1.0!}
        Me.btSubmit.ColorFillBlend = cBlendItems3
        Me.btSubmit.Corners.LowerLeft = 8
        Me.btSubmit.Corners.LowerRight = 10
        Me.btSubmit.Corners.UpperLeft = 8
        Me.btSubmit.Corners.UpperRight = 8
        Me.btSubmit.FillType = CButtonLib.CButton.eFillType.GradientLinear
        Me.btSubmit.FocalPoints.CenterPtX = 0.20183485746383667R
        Me.btSubmit.FocalPoints.CenterPtY = 0.37931033968925476R
        Me.btSubmit.FocalPoints.FocusPtX = 0.0R
        Me.btSubmit.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker6.IsActive = False
        DesignerRectTracker6.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker6.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btSubmit.FocusPtTracker = DesignerRectTracker6
        Me.btSubmit.Font = New System.Drawing.Font("Comic Sans MS", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.btSubmit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btSubmit.ImageIndex = 0
        Me.btSubmit.ImageSize = New System.Drawing.Size(56, 56)
        Me.btSubmit.Location = New System.Drawing.Point(408, 239)
        Me.btSubmit.Margin = New System.Windows.Forms.Padding(0)
        Me.btSubmit.Name = "btSubmit"
        Me.btSubmit.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btSubmit.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btSubmit.Size = New System.Drawing.Size(122, 63)
        Me.btSubmit.TabIndex = 12
        Me.btSubmit.Text = "Request Code"
        Me.btSubmit.TextShadow = System.Drawing.Color.Black
        Me.btSubmit.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'txtSmsNo
        '
        Me.txtSmsNo.BackColor = System.Drawing.SystemColors.ControlDark
        Me.txtSmsNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSmsNo.ForeColor = System.Drawing.Color.White
        Me.txtSmsNo.Location = New System.Drawing.Point(201, 101)
        Me.txtSmsNo.Name = "txtSmsNo"
        Me.txtSmsNo.ReadOnly = True
        Me.txtSmsNo.Size = New System.Drawing.Size(329, 38)
        Me.txtSmsNo.TabIndex = 14
        '
        'lbSmsNo
        '
        Me.lbSmsNo.AutoSize = True
        Me.lbSmsNo.BackColor = System.Drawing.Color.Transparent
        Me.lbSmsNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSmsNo.ForeColor = System.Drawing.Color.White
        Me.lbSmsNo.Location = New System.Drawing.Point(92, 107)
        Me.lbSmsNo.Name = "lbSmsNo"
        Me.lbSmsNo.Size = New System.Drawing.Size(103, 29)
        Me.lbSmsNo.TabIndex = 13
        Me.lbSmsNo.Text = "SMS No"
        '
        'tmResend
        '
        Me.tmResend.Interval = 10000
        '
        'dlgPym_SmsPay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(708, 450)
        Me.Controls.Add(Me.txtSmsNo)
        Me.Controls.Add(Me.lbSmsNo)
        Me.Controls.Add(Me.btSubmit)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtRedeemCode)
        Me.Controls.Add(Me.lbTitle)
        Me.Controls.Add(Me.txtPointRedeem)
        Me.Controls.Add(Me.lbLine3)
        Me.Controls.Add(Me.lbMsg)
        Me.Controls.Add(Me.txtCstName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.txtPaymentAmt)
        Me.Controls.Add(Me.btResend)
        Me.Controls.Add(Me.lbLine2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "dlgPym_SmsPay"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "wwww"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btCancel As CButtonLib.CButton
    Friend WithEvents txtPaymentAmt As TextBox
    Friend WithEvents lbLine2 As Label
    Friend WithEvents txtCstName As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents lbMsg As Label
    Friend WithEvents txtPointRedeem As TextBox
    Friend WithEvents lbLine3 As Label
    Friend WithEvents lbTitle As Label
    Friend WithEvents btResend As CButtonLib.CButton
    Friend WithEvents txtRedeemCode As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents btSubmit As CButtonLib.CButton
    Friend WithEvents txtSmsNo As TextBox
    Friend WithEvents lbSmsNo As Label
    Friend WithEvents tmResend As Timer
End Class
