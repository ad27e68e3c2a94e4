<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgOrder_RevPay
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgOrder_RevPay))
        Dim CBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker2 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Me.lbMsg = New System.Windows.Forms.Label()
        Me.btCancel = New CButtonLib.CButton()
        Me.tmMifare = New System.Windows.Forms.Timer(Me.components)
        Me.lbTitle = New System.Windows.Forms.Label()
        Me.tmCancel = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lbMsg
        '
        Me.lbMsg.BackColor = System.Drawing.Color.Transparent
        Me.lbMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMsg.ForeColor = System.Drawing.Color.White
        Me.lbMsg.Location = New System.Drawing.Point(31, 63)
        Me.lbMsg.Name = "lbMsg"
        Me.lbMsg.Size = New System.Drawing.Size(506, 64)
        Me.lbMsg.TabIndex = 2
        Me.lbMsg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btCancel
        '
        Me.btCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCancel.BackColor = System.Drawing.Color.Transparent
        Me.btCancel.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker1.IsActive = False
        DesignerRectTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btCancel.CenterPtTracker = DesignerRectTracker1
        CBlendItems1.IColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        CBlendItems1.IPoint = New Single() {0.0!, 0.366548!, 1.0!}
        Me.btCancel.ColorFillBlend = CBlendItems1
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
        Me.btCancel.Location = New System.Drawing.Point(428, 127)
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
        'tmMifare
        '
        Me.tmMifare.Interval = 500
        '
        'lbTitle
        '
        Me.lbTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitle.ForeColor = System.Drawing.Color.White
        Me.lbTitle.Location = New System.Drawing.Point(31, 22)
        Me.lbTitle.Name = "lbTitle"
        Me.lbTitle.Size = New System.Drawing.Size(506, 29)
        Me.lbTitle.TabIndex = 6
        Me.lbTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tmCancel
        '
        Me.tmCancel.Interval = 5000
        '
        'dlgOrder_RevPay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(568, 229)
        Me.Controls.Add(Me.lbTitle)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.lbMsg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgOrder_RevPay"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgRcvCashDebit"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbMsg As System.Windows.Forms.Label
    Friend WithEvents btCancel As CButtonLib.CButton
    Friend WithEvents tmMifare As System.Windows.Forms.Timer
    Friend WithEvents lbTitle As System.Windows.Forms.Label
    Friend WithEvents tmCancel As System.Windows.Forms.Timer
End Class
