<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgRcvCashDebit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgRcvCashDebit))
        Dim cBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker2 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker3 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker4 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker5 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker6 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Me.txtTotalAmt = New System.Windows.Forms.TextBox()
        Me.lbTotalAmt = New System.Windows.Forms.Label()
        Me.lbMsg = New System.Windows.Forms.Label()
        Me.btCancel = New CButtonLib.CButton()
        Me.btOK = New CButtonLib.CButton()
        Me.tmMifare = New System.Windows.Forms.Timer(Me.components)
        Me.btDel = New CButtonLib.CButton()
        Me.SuspendLayout()
        '
        'txtTotalAmt
        '
        Me.txtTotalAmt.BackColor = System.Drawing.SystemColors.ControlDark
        Me.txtTotalAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalAmt.ForeColor = System.Drawing.Color.White
        Me.txtTotalAmt.Location = New System.Drawing.Point(321, 30)
        Me.txtTotalAmt.Name = "txtTotalAmt"
        Me.txtTotalAmt.ReadOnly = True
        Me.txtTotalAmt.Size = New System.Drawing.Size(130, 38)
        Me.txtTotalAmt.TabIndex = 1
        Me.txtTotalAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbTotalAmt
        '
        Me.lbTotalAmt.BackColor = System.Drawing.Color.Transparent
        Me.lbTotalAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTotalAmt.ForeColor = System.Drawing.Color.White
        Me.lbTotalAmt.Location = New System.Drawing.Point(117, 35)
        Me.lbTotalAmt.Name = "lbTotalAmt"
        Me.lbTotalAmt.Size = New System.Drawing.Size(198, 29)
        Me.lbTotalAmt.TabIndex = 0
        Me.lbTotalAmt.Text = "Payment Amount"
        '
        'lbMsg
        '
        Me.lbMsg.BackColor = System.Drawing.Color.Transparent
        Me.lbMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMsg.ForeColor = System.Drawing.Color.White
        Me.lbMsg.Location = New System.Drawing.Point(31, 95)
        Me.lbMsg.Name = "lbMsg"
        Me.lbMsg.Size = New System.Drawing.Size(506, 135)
        Me.lbMsg.TabIndex = 2
        Me.lbMsg.Text = "Please Tag Debit Card ..."
        '
        'btCancel
        '
        Me.btCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.btCancel.Location = New System.Drawing.Point(417, 230)
        Me.btCancel.Margin = New System.Windows.Forms.Padding(0)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btCancel.SideImage = My.Resources.Resources.Delete_40
        Me.btCancel.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btCancel.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btCancel.Size = New System.Drawing.Size(109, 79)
        Me.btCancel.TabIndex = 5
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
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.Green, System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0.0!, 1.0!}
        Me.btOK.ColorFillBlend = cBlendItems2
        Me.btOK.Corners.LowerLeft = 8
        Me.btOK.Corners.LowerRight = 10
        Me.btOK.Corners.UpperLeft = 8
        Me.btOK.Corners.UpperRight = 8
        Me.btOK.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btOK.FocalPoints.CenterPtX = 0.2R
        Me.btOK.FocalPoints.CenterPtY = 0.4R
        Me.btOK.FocalPoints.FocusPtX = 0.0R
        Me.btOK.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker4.IsActive = False
        DesignerRectTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btOK.FocusPtTracker = DesignerRectTracker4
        Me.btOK.Font = New System.Drawing.Font("Comic Sans MS", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.btOK.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btOK.ImageIndex = 0
        Me.btOK.ImageSize = New System.Drawing.Size(56, 56)
        Me.btOK.Location = New System.Drawing.Point(277, 230)
        Me.btOK.Margin = New System.Windows.Forms.Padding(0)
        Me.btOK.Name = "btOK"
        Me.btOK.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btOK.SideImage = My.Resources.Resources.Ok_56
        Me.btOK.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btOK.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btOK.Size = New System.Drawing.Size(123, 79)
        Me.btOK.TabIndex = 4
        Me.btOK.Text = "Close"
        Me.btOK.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOK.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btOK.TextMargin = New System.Windows.Forms.Padding(40, 0, 0, 0)
        Me.btOK.TextShadow = System.Drawing.Color.Black
        Me.btOK.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'tmMifare
        '
        Me.tmMifare.Interval = 500
        '
        'btDel
        '
        Me.btDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btDel.BackColor = System.Drawing.Color.Transparent
        Me.btDel.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker5.IsActive = False
        DesignerRectTracker5.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker5.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDel.CenterPtTracker = DesignerRectTracker5
        cBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.Green, System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer))}
        cBlendItems3.iPoint = New Single() {0.0!, 1.0!}
        Me.btDel.ColorFillBlend = cBlendItems3
        Me.btDel.Corners.LowerLeft = 8
        Me.btDel.Corners.LowerRight = 10
        Me.btDel.Corners.UpperLeft = 8
        Me.btDel.Corners.UpperRight = 8
        Me.btDel.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btDel.FocalPoints.CenterPtX = 0.2R
        Me.btDel.FocalPoints.CenterPtY = 0.4R
        Me.btDel.FocalPoints.FocusPtX = 0.0R
        Me.btDel.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker6.IsActive = False
        DesignerRectTracker6.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker6.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDel.FocusPtTracker = DesignerRectTracker6
        Me.btDel.Font = New System.Drawing.Font("Comic Sans MS", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.btDel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDel.ImageIndex = 0
        Me.btDel.ImageSize = New System.Drawing.Size(56, 56)
        Me.btDel.Location = New System.Drawing.Point(43, 230)
        Me.btDel.Margin = New System.Windows.Forms.Padding(0)
        Me.btDel.Name = "btDel"
        Me.btDel.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btDel.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDel.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btDel.Size = New System.Drawing.Size(123, 79)
        Me.btDel.TabIndex = 3
        Me.btDel.Text = "Clear Data"
        Me.btDel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btDel.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btDel.TextMargin = New System.Windows.Forms.Padding(40, 0, 0, 0)
        Me.btDel.TextShadow = System.Drawing.Color.Black
        Me.btDel.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'dlgRcvCashDebit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(568, 339)
        Me.Controls.Add(Me.btDel)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.txtTotalAmt)
        Me.Controls.Add(Me.lbMsg)
        Me.Controls.Add(Me.lbTotalAmt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgRcvCashDebit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgRcvCashDebit"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtTotalAmt As System.Windows.Forms.TextBox
    Friend WithEvents lbTotalAmt As System.Windows.Forms.Label
    Friend WithEvents lbMsg As System.Windows.Forms.Label
    Friend WithEvents btCancel As CButtonLib.CButton
    Friend WithEvents btOK As CButtonLib.CButton
    Friend WithEvents tmMifare As System.Windows.Forms.Timer
    Friend WithEvents btDel As CButtonLib.CButton
End Class
