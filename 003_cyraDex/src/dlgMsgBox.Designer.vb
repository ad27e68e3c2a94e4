<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgMsgBox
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgMsgBox))
        Dim CBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker2 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker3 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker4 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker5 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker6 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Me.txtMsg = New System.Windows.Forms.Label()
        Me.btNo = New CButtonLib.CButton()
        Me.btCancel = New CButtonLib.CButton()
        Me.btOK = New CButtonLib.CButton()
        Me.SuspendLayout()
        '
        'txtMsg
        '
        Me.txtMsg.BackColor = System.Drawing.Color.Transparent
        Me.txtMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMsg.ForeColor = System.Drawing.Color.White
        Me.txtMsg.Location = New System.Drawing.Point(12, 9)
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.Size = New System.Drawing.Size(532, 194)
        Me.txtMsg.TabIndex = 0
        Me.txtMsg.Text = "Label1"
        Me.txtMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btNo
        '
        Me.btNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btNo.BackColor = System.Drawing.Color.Transparent
        Me.btNo.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker1.IsActive = False
        DesignerRectTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btNo.CenterPtTracker = DesignerRectTracker1
        CBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))}
        CBlendItems1.iPoint = New Single() {0!, 1.0!}
        Me.btNo.ColorFillBlend = CBlendItems1
        Me.btNo.Corners.All = CType(10, Short)
        Me.btNo.Corners.LowerLeft = CType(10, Short)
        Me.btNo.Corners.LowerRight = CType(10, Short)
        Me.btNo.Corners.UpperLeft = CType(10, Short)
        Me.btNo.Corners.UpperRight = CType(10, Short)
        Me.btNo.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btNo.FocalPoints.CenterPtX = 0.2!
        Me.btNo.FocalPoints.CenterPtY = 0.4!
        Me.btNo.FocalPoints.FocusPtX = 0!
        Me.btNo.FocalPoints.FocusPtY = 0!
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btNo.FocusPtTracker = DesignerRectTracker2
        Me.btNo.Font = New System.Drawing.Font("Comic Sans MS", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btNo.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btNo.ImageIndex = 0
        Me.btNo.ImageSize = New System.Drawing.Size(56, 56)
        Me.btNo.Location = New System.Drawing.Point(197, 203)
        Me.btNo.Margin = New System.Windows.Forms.Padding(0)
        Me.btNo.Name = "btNo"
        Me.btNo.Padding = New System.Windows.Forms.Padding(12, 12, 0, 0)
        Me.btNo.SideImage = My.Resources.Resources.delete_all_40
        Me.btNo.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btNo.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btNo.Size = New System.Drawing.Size(153, 72)
        Me.btNo.TabIndex = 2
        Me.btNo.Text = "No"
        Me.btNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btNo.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btNo.TextMargin = New System.Windows.Forms.Padding(50, 0, 0, 0)
        Me.btNo.TextShadow = System.Drawing.Color.Black
        Me.btNo.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btCancel
        '
        Me.btCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btCancel.BackColor = System.Drawing.Color.Transparent
        Me.btCancel.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker3.IsActive = False
        DesignerRectTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker3.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btCancel.CenterPtTracker = DesignerRectTracker3
        CBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))}
        CBlendItems2.iPoint = New Single() {0!, 1.0!}
        Me.btCancel.ColorFillBlend = CBlendItems2
        Me.btCancel.Corners.All = CType(10, Short)
        Me.btCancel.Corners.LowerLeft = CType(10, Short)
        Me.btCancel.Corners.LowerRight = CType(10, Short)
        Me.btCancel.Corners.UpperLeft = CType(10, Short)
        Me.btCancel.Corners.UpperRight = CType(10, Short)
        Me.btCancel.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btCancel.FocalPoints.CenterPtX = 0.2!
        Me.btCancel.FocalPoints.CenterPtY = 0.4!
        Me.btCancel.FocalPoints.FocusPtX = 0!
        Me.btCancel.FocalPoints.FocusPtY = 0!
        DesignerRectTracker4.IsActive = False
        DesignerRectTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btCancel.FocusPtTracker = DesignerRectTracker4
        Me.btCancel.Font = New System.Drawing.Font("Comic Sans MS", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btCancel.ImageIndex = 0
        Me.btCancel.ImageSize = New System.Drawing.Size(56, 56)
        Me.btCancel.Location = New System.Drawing.Point(354, 203)
        Me.btCancel.Margin = New System.Windows.Forms.Padding(0)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Padding = New System.Windows.Forms.Padding(12, 12, 0, 0)
        Me.btCancel.SideImage = My.Resources.Resources.Delete_40
        Me.btCancel.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btCancel.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btCancel.Size = New System.Drawing.Size(153, 72)
        Me.btCancel.TabIndex = 3
        Me.btCancel.Text = "Cancel"
        Me.btCancel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btCancel.TextMargin = New System.Windows.Forms.Padding(50, 0, 0, 0)
        Me.btCancel.TextShadow = System.Drawing.Color.Black
        Me.btCancel.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btOK
        '
        Me.btOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btOK.BackColor = System.Drawing.Color.Transparent
        Me.btOK.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker5.IsActive = False
        DesignerRectTracker5.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker5.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btOK.CenterPtTracker = DesignerRectTracker5
        CBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer))}
        CBlendItems3.iPoint = New Single() {0!, 1.0!}
        Me.btOK.ColorFillBlend = CBlendItems3
        Me.btOK.Corners.All = CType(10, Short)
        Me.btOK.Corners.LowerLeft = CType(10, Short)
        Me.btOK.Corners.LowerRight = CType(10, Short)
        Me.btOK.Corners.UpperLeft = CType(10, Short)
        Me.btOK.Corners.UpperRight = CType(10, Short)
        Me.btOK.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btOK.FocalPoints.CenterPtX = 0.2!
        Me.btOK.FocalPoints.CenterPtY = 0.4!
        Me.btOK.FocalPoints.FocusPtX = 0!
        Me.btOK.FocalPoints.FocusPtY = 0!
        DesignerRectTracker6.IsActive = False
        DesignerRectTracker6.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker6.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btOK.FocusPtTracker = DesignerRectTracker6
        Me.btOK.Font = New System.Drawing.Font("Comic Sans MS", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.btOK.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btOK.ImageIndex = 0
        Me.btOK.ImageSize = New System.Drawing.Size(56, 56)
        Me.btOK.Location = New System.Drawing.Point(40, 203)
        Me.btOK.Margin = New System.Windows.Forms.Padding(0)
        Me.btOK.Name = "btOK"
        Me.btOK.Padding = New System.Windows.Forms.Padding(12, 12, 0, 0)
        Me.btOK.SideImage = My.Resources.Resources.Ok_56
        Me.btOK.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btOK.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btOK.Size = New System.Drawing.Size(153, 72)
        Me.btOK.TabIndex = 1
        Me.btOK.Text = "OK"
        Me.btOK.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOK.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btOK.TextMargin = New System.Windows.Forms.Padding(40, 0, 0, 0)
        Me.btOK.TextShadow = System.Drawing.Color.Black
        Me.btOK.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'dlgMsgBox
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(556, 297)
        Me.ControlBox = False
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btNo)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.txtMsg)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgMsgBox"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgOrder_MsgBox"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtMsg As Label
    Friend WithEvents btNo As CButtonLib.CButton
    Friend WithEvents btCancel As CButtonLib.CButton
    Friend WithEvents btOK As CButtonLib.CButton
End Class
