<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgOrder_Queue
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
        Dim DesignerRectTracker1 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgOrder_Queue))
        Dim CBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker2 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker3 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker4 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Me.btOK = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.txtNumber = New System.Windows.Forms.TextBox()
        Me.pnlNumPad = New System.Windows.Forms.Panel()
        Me.lbTitle = New System.Windows.Forms.Label()
        Me.btDineIn = New CButtonLib.CButton()
        Me.btTakeAway = New CButtonLib.CButton()
        Me.CtlPadNum1 = New lorlaVia.ctlPadNum()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlNumPad.SuspendLayout()
        Me.SuspendLayout()
        '
        'btOK
        '
        Me.btOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOK.BackColor = System.Drawing.Color.Green
        Me.btOK.BackgroundImage = My.Resources.Resources.img_bt_2
        Me.btOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btOK.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold)
        Me.btOK.ForeColor = System.Drawing.Color.White
        Me.btOK.Location = New System.Drawing.Point(175, 419)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(100, 85)
        Me.btOK.TabIndex = 4
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = False
        '
        'btCancel
        '
        Me.btCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btCancel.BackColor = System.Drawing.Color.Red
        Me.btCancel.BackgroundImage = My.Resources.Resources.img_bt_6
        Me.btCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCancel.Font = New System.Drawing.Font("Wingdings 2", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btCancel.ForeColor = System.Drawing.Color.White
        Me.btCancel.Location = New System.Drawing.Point(0, 419)
        Me.btCancel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(100, 85)
        Me.btCancel.TabIndex = 3
        Me.btCancel.Text = "Ñ"
        Me.btCancel.UseVisualStyleBackColor = False
        '
        'txtNumber
        '
        Me.txtNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumber.Location = New System.Drawing.Point(28, 52)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(219, 49)
        Me.txtNumber.TabIndex = 1
        Me.txtNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pnlNumPad
        '
        Me.pnlNumPad.Controls.Add(Me.lbTitle)
        Me.pnlNumPad.Controls.Add(Me.txtNumber)
        Me.pnlNumPad.Controls.Add(Me.CtlPadNum1)
        Me.pnlNumPad.Controls.Add(Me.btCancel)
        Me.pnlNumPad.Controls.Add(Me.btOK)
        Me.pnlNumPad.Location = New System.Drawing.Point(30, 145)
        Me.pnlNumPad.Name = "pnlNumPad"
        Me.pnlNumPad.Size = New System.Drawing.Size(275, 504)
        Me.pnlNumPad.TabIndex = 5
        '
        'lbTitle
        '
        Me.lbTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitle.ForeColor = System.Drawing.Color.White
        Me.lbTitle.Location = New System.Drawing.Point(28, 9)
        Me.lbTitle.Name = "lbTitle"
        Me.lbTitle.Size = New System.Drawing.Size(219, 37)
        Me.lbTitle.TabIndex = 5
        Me.lbTitle.Text = "Price"
        Me.lbTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btDineIn
        '
        Me.btDineIn.BackColor = System.Drawing.Color.Transparent
        Me.btDineIn.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker1.IsActive = False
        DesignerRectTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDineIn.CenterPtTracker = DesignerRectTracker1
        CBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        CBlendItems1.iPoint = New Single() {0.0!, 0.2647815!, 1.0!}
        Me.btDineIn.ColorFillBlend = CBlendItems1
        Me.btDineIn.Corners.LowerLeft = 8
        Me.btDineIn.Corners.LowerRight = 10
        Me.btDineIn.Corners.UpperLeft = 10
        Me.btDineIn.Corners.UpperRight = 8
        Me.btDineIn.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btDineIn.FocalPoints.CenterPtX = 0.2!
        Me.btDineIn.FocalPoints.CenterPtY = 0.4!
        Me.btDineIn.FocalPoints.FocusPtX = 0R
        Me.btDineIn.FocalPoints.FocusPtY = 0R
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDineIn.FocusPtTracker = DesignerRectTracker2
        Me.btDineIn.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDineIn.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDineIn.ImageIndex = 0
        Me.btDineIn.ImageSize = New System.Drawing.Size(32, 32)
        Me.btDineIn.Location = New System.Drawing.Point(30, 52)
        Me.btDineIn.Margin = New System.Windows.Forms.Padding(0)
        Me.btDineIn.Name = "btDineIn"
        Me.btDineIn.Padding = New System.Windows.Forms.Padding(0, 13, 0, 0)
        Me.btDineIn.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDineIn.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btDineIn.Size = New System.Drawing.Size(131, 78)
        Me.btDineIn.TabIndex = 6
        Me.btDineIn.Text = "Dine In"
        Me.btDineIn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btDineIn.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btDineIn.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btDineIn.TextShadow = System.Drawing.Color.Black
        Me.btDineIn.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btTakeAway
        '
        Me.btTakeAway.BackColor = System.Drawing.Color.Transparent
        Me.btTakeAway.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker3.IsActive = False
        DesignerRectTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker3.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btTakeAway.CenterPtTracker = DesignerRectTracker3
        CBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        CBlendItems2.iPoint = New Single() {0.0!, 0.2647815!, 1.0!}
        Me.btTakeAway.ColorFillBlend = CBlendItems2
        Me.btTakeAway.Corners.LowerLeft = 8
        Me.btTakeAway.Corners.LowerRight = 10
        Me.btTakeAway.Corners.UpperLeft = 10
        Me.btTakeAway.Corners.UpperRight = 8
        Me.btTakeAway.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btTakeAway.FocalPoints.CenterPtX = 0.2!
        Me.btTakeAway.FocalPoints.CenterPtY = 0.4!
        Me.btTakeAway.FocalPoints.FocusPtX = 0R
        Me.btTakeAway.FocalPoints.FocusPtY = 0R
        DesignerRectTracker4.IsActive = False
        DesignerRectTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btTakeAway.FocusPtTracker = DesignerRectTracker4
        Me.btTakeAway.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btTakeAway.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btTakeAway.ImageIndex = 0
        Me.btTakeAway.ImageSize = New System.Drawing.Size(32, 32)
        Me.btTakeAway.Location = New System.Drawing.Point(174, 52)
        Me.btTakeAway.Margin = New System.Windows.Forms.Padding(0)
        Me.btTakeAway.Name = "btTakeAway"
        Me.btTakeAway.Padding = New System.Windows.Forms.Padding(0, 13, 0, 0)
        Me.btTakeAway.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btTakeAway.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btTakeAway.Size = New System.Drawing.Size(131, 78)
        Me.btTakeAway.TabIndex = 7
        Me.btTakeAway.Text = "Take Away"
        Me.btTakeAway.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btTakeAway.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btTakeAway.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btTakeAway.TextShadow = System.Drawing.Color.Black
        Me.btTakeAway.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'CtlPadNum1
        '
        Me.CtlPadNum1.BackColor = System.Drawing.Color.Transparent
        Me.CtlPadNum1.KeyDot = True
        Me.CtlPadNum1.KeyMinus = False
        Me.CtlPadNum1.Location = New System.Drawing.Point(30, 108)
        Me.CtlPadNum1.Margin = New System.Windows.Forms.Padding(4)
        Me.CtlPadNum1.Name = "CtlPadNum1"
        Me.CtlPadNum1.Size = New System.Drawing.Size(217, 287)
        Me.CtlPadNum1.TabIndex = 2
        Me.CtlPadNum1.TextBoxControl = Nothing
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(30, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(275, 37)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Choose One"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dlgOrder_Queue
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(334, 677)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btTakeAway)
        Me.Controls.Add(Me.btDineIn)
        Me.Controls.Add(Me.pnlNumPad)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgOrder_Queue"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgOrder_Queue"
        Me.pnlNumPad.ResumeLayout(False)
        Me.pnlNumPad.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents CtlPadNum1 As lorlaVia.ctlPadNum
    Friend WithEvents pnlNumPad As System.Windows.Forms.Panel
    Friend WithEvents btDineIn As CButtonLib.CButton
    Friend WithEvents btTakeAway As CButtonLib.CButton
    Friend WithEvents lbTitle As System.Windows.Forms.Label
    Friend WithEvents Label1 As Label
End Class
