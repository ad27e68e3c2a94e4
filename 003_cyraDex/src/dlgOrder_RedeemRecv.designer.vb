<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgOrder_RedeemRecv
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgOrder_RedeemRecv))
        Dim CBlend1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker2 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker3 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker4 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbTender = New System.Windows.Forms.Label()
        Me.txtPointBal = New System.Windows.Forms.TextBox()
        Me.txtPointRedeem = New System.Windows.Forms.TextBox()
        Me.pnlPym = New System.Windows.Forms.Panel()
        Me.txtPaymentAmt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAmtRedeem = New System.Windows.Forms.TextBox()
        Me.txtAmtBal = New System.Windows.Forms.TextBox()
        Me.btCancel = New CButtonLib.CButton()
        Me.btOK = New CButtonLib.CButton()
        Me.CtlPadNum1 = New cyraDex.ctlPadNum()
        Me.pnlPym.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(28, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(161, 29)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Point Balance"
        '
        'lbTender
        '
        Me.lbTender.BackColor = System.Drawing.Color.Transparent
        Me.lbTender.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTender.ForeColor = System.Drawing.Color.White
        Me.lbTender.Location = New System.Drawing.Point(12, 121)
        Me.lbTender.Name = "lbTender"
        Me.lbTender.Size = New System.Drawing.Size(177, 29)
        Me.lbTender.TabIndex = 5
        Me.lbTender.Text = "Point Redeem"
        Me.lbTender.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPointBal
        '
        Me.txtPointBal.BackColor = System.Drawing.SystemColors.ControlDark
        Me.txtPointBal.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPointBal.ForeColor = System.Drawing.Color.White
        Me.txtPointBal.Location = New System.Drawing.Point(195, 65)
        Me.txtPointBal.Name = "txtPointBal"
        Me.txtPointBal.ReadOnly = True
        Me.txtPointBal.Size = New System.Drawing.Size(105, 38)
        Me.txtPointBal.TabIndex = 3
        Me.txtPointBal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPointRedeem
        '
        Me.txtPointRedeem.BackColor = System.Drawing.Color.DimGray
        Me.txtPointRedeem.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPointRedeem.ForeColor = System.Drawing.Color.White
        Me.txtPointRedeem.Location = New System.Drawing.Point(195, 115)
        Me.txtPointRedeem.Name = "txtPointRedeem"
        Me.txtPointRedeem.Size = New System.Drawing.Size(105, 38)
        Me.txtPointRedeem.TabIndex = 6
        Me.txtPointRedeem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlPym
        '
        Me.pnlPym.BackColor = System.Drawing.Color.DimGray
        Me.pnlPym.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlPym.Controls.Add(Me.txtPaymentAmt)
        Me.pnlPym.Controls.Add(Me.Label1)
        Me.pnlPym.Controls.Add(Me.txtAmtRedeem)
        Me.pnlPym.Controls.Add(Me.txtAmtBal)
        Me.pnlPym.Controls.Add(Me.btCancel)
        Me.pnlPym.Controls.Add(Me.btOK)
        Me.pnlPym.Controls.Add(Me.txtPointRedeem)
        Me.pnlPym.Controls.Add(Me.txtPointBal)
        Me.pnlPym.Controls.Add(Me.lbTender)
        Me.pnlPym.Controls.Add(Me.Label2)
        Me.pnlPym.Controls.Add(Me.CtlPadNum1)
        Me.pnlPym.Location = New System.Drawing.Point(10, 12)
        Me.pnlPym.Name = "pnlPym"
        Me.pnlPym.Size = New System.Drawing.Size(426, 573)
        Me.pnlPym.TabIndex = 0
        '
        'txtPaymentAmt
        '
        Me.txtPaymentAmt.BackColor = System.Drawing.SystemColors.ControlDark
        Me.txtPaymentAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaymentAmt.ForeColor = System.Drawing.Color.White
        Me.txtPaymentAmt.Location = New System.Drawing.Point(195, 16)
        Me.txtPaymentAmt.Name = "txtPaymentAmt"
        Me.txtPaymentAmt.ReadOnly = True
        Me.txtPaymentAmt.Size = New System.Drawing.Size(216, 38)
        Me.txtPaymentAmt.TabIndex = 1
        Me.txtPaymentAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(36, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 29)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Payment Amt"
        '
        'txtAmtRedeem
        '
        Me.txtAmtRedeem.BackColor = System.Drawing.Color.DimGray
        Me.txtAmtRedeem.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmtRedeem.ForeColor = System.Drawing.Color.White
        Me.txtAmtRedeem.Location = New System.Drawing.Point(306, 115)
        Me.txtAmtRedeem.Name = "txtAmtRedeem"
        Me.txtAmtRedeem.ReadOnly = True
        Me.txtAmtRedeem.Size = New System.Drawing.Size(105, 38)
        Me.txtAmtRedeem.TabIndex = 7
        Me.txtAmtRedeem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAmtBal
        '
        Me.txtAmtBal.BackColor = System.Drawing.SystemColors.ControlDark
        Me.txtAmtBal.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmtBal.ForeColor = System.Drawing.Color.White
        Me.txtAmtBal.Location = New System.Drawing.Point(306, 65)
        Me.txtAmtBal.Name = "txtAmtBal"
        Me.txtAmtBal.ReadOnly = True
        Me.txtAmtBal.Size = New System.Drawing.Size(105, 38)
        Me.txtAmtBal.TabIndex = 4
        Me.txtAmtBal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btCancel
        '
        Me.btCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCancel.BackColor = System.Drawing.Color.Transparent
        Me.btCancel.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker1.IsActive = False
        DesignerRectTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btCancel.CenterPtTracker = DesignerRectTracker1
        CBlend1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        CBlend1.iPoint = New Single() {0.0!, 0.366548!, 1.0!}
        Me.btCancel.ColorFillBlend = CBlend1
        Me.btCancel.Corners.LowerLeft = 8
        Me.btCancel.Corners.LowerRight = 10
        Me.btCancel.Corners.UpperLeft = 8
        Me.btCancel.Corners.UpperRight = 8
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.FocalPoints.CenterPtX = 0.54128438234329224R
        Me.btCancel.FocalPoints.CenterPtY = 0.39655169844627381R
        Me.btCancel.FocalPoints.FocusPtX = 0.0R
        Me.btCancel.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btCancel.FocusPtTracker = DesignerRectTracker2
        Me.btCancel.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btCancel.ImageIndex = 0
        Me.btCancel.ImageSize = New System.Drawing.Size(32, 32)
        Me.btCancel.Location = New System.Drawing.Point(104, 477)
        Me.btCancel.Margin = New System.Windows.Forms.Padding(0)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btCancel.SideImage = My.Resources.Resources.Delete_40
        Me.btCancel.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btCancel.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btCancel.Size = New System.Drawing.Size(109, 79)
        Me.btCancel.TabIndex = 9
        Me.btCancel.Text = "Cancel"
        Me.btCancel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btCancel.TextMargin = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Me.btCancel.TextShadow = System.Drawing.Color.Black
        Me.btCancel.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btOK
        '
        Me.btOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOK.BackColor = System.Drawing.Color.Transparent
        Me.btOK.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker3.IsActive = False
        DesignerRectTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker3.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btOK.CenterPtTracker = DesignerRectTracker3
        CBlend2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer))}
        CBlend2.iPoint = New Single() {0.0!, 1.0!}
        Me.btOK.ColorFillBlend = CBlend2
        Me.btOK.Corners.LowerLeft = 8
        Me.btOK.Corners.LowerRight = 10
        Me.btOK.Corners.UpperLeft = 8
        Me.btOK.Corners.UpperRight = 8
        Me.btOK.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btOK.FocalPoints.CenterPtX = 0.20000000298023224R
        Me.btOK.FocalPoints.CenterPtY = 0.40000000596046448R
        Me.btOK.FocalPoints.FocusPtX = 0.0R
        Me.btOK.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker4.IsActive = False
        DesignerRectTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btOK.FocusPtTracker = DesignerRectTracker4
        Me.btOK.Font = New System.Drawing.Font("Comic Sans MS", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.btOK.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btOK.ImageIndex = 0
        Me.btOK.ImageSize = New System.Drawing.Size(56, 56)
        Me.btOK.Location = New System.Drawing.Point(218, 477)
        Me.btOK.Margin = New System.Windows.Forms.Padding(0)
        Me.btOK.Name = "btOK"
        Me.btOK.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btOK.SideImage = My.Resources.Resources.Ok_56
        Me.btOK.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btOK.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btOK.Size = New System.Drawing.Size(109, 79)
        Me.btOK.TabIndex = 10
        Me.btOK.Text = "OK"
        Me.btOK.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOK.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btOK.TextMargin = New System.Windows.Forms.Padding(40, 0, 0, 0)
        Me.btOK.TextShadow = System.Drawing.Color.Black
        Me.btOK.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'CtlPadNum1
        '
        Me.CtlPadNum1.BackColor = System.Drawing.Color.Transparent
        Me.CtlPadNum1.KeyDot = True
        Me.CtlPadNum1.KeyMinus = False
        Me.CtlPadNum1.Location = New System.Drawing.Point(109, 187)
        Me.CtlPadNum1.Name = "CtlPadNum1"
        Me.CtlPadNum1.Size = New System.Drawing.Size(213, 286)
        Me.CtlPadNum1.TabIndex = 8
        Me.CtlPadNum1.TextBoxControl = Nothing
        '
        'dlgOrder_RedeemRecv
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.DimGray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(448, 597)
        Me.Controls.Add(Me.pnlPym)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "dlgOrder_RedeemRecv"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "dlgOrder_PayCash"
        Me.pnlPym.ResumeLayout(False)
        Me.pnlPym.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtlPadNum1 As ctlPadNum
    Friend WithEvents Label2 As Label
    Friend WithEvents lbTender As Label
    Friend WithEvents txtPointBal As TextBox
    Friend WithEvents txtPointRedeem As TextBox
    Friend WithEvents pnlPym As Panel
    Friend WithEvents btOK As CButtonLib.CButton
    Friend WithEvents btCancel As CButtonLib.CButton
    Friend WithEvents txtAmtRedeem As TextBox
    Friend WithEvents txtAmtBal As TextBox
    Friend WithEvents txtPaymentAmt As TextBox
    Friend WithEvents Label1 As Label
End Class
