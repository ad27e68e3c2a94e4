<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgOrder_DiscountSelect
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgOrder_DiscountSelect))
        Dim cBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker2 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker3 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker4 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker5 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker6 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker7 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker8 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker9 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker10 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker11 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems6 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker12 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker13 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems7 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker14 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker15 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems8 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker16 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker17 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems9 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker18 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker19 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems10 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker20 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker21 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems11 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker22 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker23 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems12 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker24 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Me.btCancel = New CButtonLib.CButton()
        Me.btDiscount1 = New CButtonLib.CButton()
        Me.btDiscount3 = New CButtonLib.CButton()
        Me.btDiscount5 = New CButtonLib.CButton()
        Me.btDiscount7 = New CButtonLib.CButton()
        Me.btDiscount9 = New CButtonLib.CButton()
        Me.btDiscount2 = New CButtonLib.CButton()
        Me.btDiscount4 = New CButtonLib.CButton()
        Me.btDiscount6 = New CButtonLib.CButton()
        Me.btDiscount8 = New CButtonLib.CButton()
        Me.btDiscount10 = New CButtonLib.CButton()
        Me.btClear = New CButtonLib.CButton()
        Me.SuspendLayout()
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
        cBlendItems1.iPoint = New Single() {0!, 0.366548!, 1.0!}
        Me.btCancel.ColorFillBlend = cBlendItems1
        Me.btCancel.Corners.LowerLeft = 8
        Me.btCancel.Corners.LowerRight = 10
        Me.btCancel.Corners.UpperLeft = 8
        Me.btCancel.Corners.UpperRight = 8
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.FocalPoints.CenterPtX = 0.5412844!
        Me.btCancel.FocalPoints.CenterPtY = 0.3965517!
        Me.btCancel.FocalPoints.FocusPtX = 0R
        Me.btCancel.FocalPoints.FocusPtY = 0R
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btCancel.FocusPtTracker = DesignerRectTracker2
        Me.btCancel.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btCancel.ImageIndex = 0
        Me.btCancel.ImageSize = New System.Drawing.Size(32, 32)
        Me.btCancel.Location = New System.Drawing.Point(399, 435)
        Me.btCancel.Margin = New System.Windows.Forms.Padding(0)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btCancel.SideImage = My.Resources.Resources.delete_40
        Me.btCancel.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btCancel.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btCancel.Size = New System.Drawing.Size(109, 79)
        Me.btCancel.TabIndex = 11
        Me.btCancel.Text = "Cancel"
        Me.btCancel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btCancel.TextMargin = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Me.btCancel.TextShadow = System.Drawing.Color.Black
        Me.btCancel.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btDiscount1
        '
        Me.btDiscount1.BackColor = System.Drawing.Color.Transparent
        Me.btDiscount1.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker3.IsActive = False
        DesignerRectTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker3.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount1.CenterPtTracker = DesignerRectTracker3
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.Blue, System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0!, 0.2647815!, 1.0!}
        Me.btDiscount1.ColorFillBlend = cBlendItems2
        Me.btDiscount1.Corners.LowerLeft = 8
        Me.btDiscount1.Corners.LowerRight = 10
        Me.btDiscount1.Corners.UpperLeft = 8
        Me.btDiscount1.Corners.UpperRight = 8
        Me.btDiscount1.FillType = CButtonLib.CButton.eFillType.GradientLinear
        Me.btDiscount1.FocalPoints.CenterPtX = 0.2!
        Me.btDiscount1.FocalPoints.CenterPtY = 0.4000000059604645!
        Me.btDiscount1.FocalPoints.FocusPtX = 0R
        Me.btDiscount1.FocalPoints.FocusPtY = 0R
        DesignerRectTracker4.IsActive = False
        DesignerRectTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount1.FocusPtTracker = DesignerRectTracker4
        Me.btDiscount1.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDiscount1.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount1.ImageIndex = 0
        Me.btDiscount1.ImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount1.Location = New System.Drawing.Point(32, 12)
        Me.btDiscount1.Margin = New System.Windows.Forms.Padding(0)
        Me.btDiscount1.Name = "btDiscount1"
        Me.btDiscount1.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btDiscount1.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount1.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount1.Size = New System.Drawing.Size(209, 79)
        Me.btDiscount1.TabIndex = 0
        Me.btDiscount1.Text = "Discount1"
        Me.btDiscount1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btDiscount1.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btDiscount1.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btDiscount1.TextShadow = System.Drawing.Color.Black
        Me.btDiscount1.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        Me.btDiscount1.Visible = False
        '
        'btDiscount3
        '
        Me.btDiscount3.BackColor = System.Drawing.Color.Transparent
        Me.btDiscount3.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker5.IsActive = False
        DesignerRectTracker5.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker5.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount3.CenterPtTracker = DesignerRectTracker5
        cBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.Blue, System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        cBlendItems3.iPoint = New Single() {0!, 0.2647815!, 1.0!}
        Me.btDiscount3.ColorFillBlend = cBlendItems3
        Me.btDiscount3.Corners.LowerLeft = 8
        Me.btDiscount3.Corners.LowerRight = 10
        Me.btDiscount3.Corners.UpperLeft = 8
        Me.btDiscount3.Corners.UpperRight = 8
        Me.btDiscount3.FillType = CButtonLib.CButton.eFillType.GradientLinear
        Me.btDiscount3.FocalPoints.CenterPtX = 0.2!
        Me.btDiscount3.FocalPoints.CenterPtY = 0.4000000059604645!
        Me.btDiscount3.FocalPoints.FocusPtX = 0R
        Me.btDiscount3.FocalPoints.FocusPtY = 0R
        DesignerRectTracker6.IsActive = False
        DesignerRectTracker6.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker6.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount3.FocusPtTracker = DesignerRectTracker6
        Me.btDiscount3.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDiscount3.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount3.ImageIndex = 0
        Me.btDiscount3.ImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount3.Location = New System.Drawing.Point(32, 91)
        Me.btDiscount3.Margin = New System.Windows.Forms.Padding(0)
        Me.btDiscount3.Name = "btDiscount3"
        Me.btDiscount3.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btDiscount3.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount3.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount3.Size = New System.Drawing.Size(209, 79)
        Me.btDiscount3.TabIndex = 2
        Me.btDiscount3.Text = "Discount3"
        Me.btDiscount3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btDiscount3.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btDiscount3.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btDiscount3.TextShadow = System.Drawing.Color.Black
        Me.btDiscount3.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        Me.btDiscount3.Visible = False
        '
        'btDiscount5
        '
        Me.btDiscount5.BackColor = System.Drawing.Color.Transparent
        Me.btDiscount5.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker7.IsActive = False
        DesignerRectTracker7.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker7.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount5.CenterPtTracker = DesignerRectTracker7
        cBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.Blue, System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        cBlendItems4.iPoint = New Single() {0!, 0.2647815!, 1.0!}
        Me.btDiscount5.ColorFillBlend = cBlendItems4
        Me.btDiscount5.Corners.LowerLeft = 8
        Me.btDiscount5.Corners.LowerRight = 10
        Me.btDiscount5.Corners.UpperLeft = 8
        Me.btDiscount5.Corners.UpperRight = 8
        Me.btDiscount5.FillType = CButtonLib.CButton.eFillType.GradientLinear
        Me.btDiscount5.FocalPoints.CenterPtX = 0.2!
        Me.btDiscount5.FocalPoints.CenterPtY = 0.4000000059604645!
        Me.btDiscount5.FocalPoints.FocusPtX = 0R
        Me.btDiscount5.FocalPoints.FocusPtY = 0R
        DesignerRectTracker8.IsActive = False
        DesignerRectTracker8.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker8.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount5.FocusPtTracker = DesignerRectTracker8
        Me.btDiscount5.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDiscount5.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount5.ImageIndex = 0
        Me.btDiscount5.ImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount5.Location = New System.Drawing.Point(32, 170)
        Me.btDiscount5.Margin = New System.Windows.Forms.Padding(0)
        Me.btDiscount5.Name = "btDiscount5"
        Me.btDiscount5.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btDiscount5.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount5.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount5.Size = New System.Drawing.Size(209, 79)
        Me.btDiscount5.TabIndex = 4
        Me.btDiscount5.Text = "Discount5"
        Me.btDiscount5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btDiscount5.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btDiscount5.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btDiscount5.TextShadow = System.Drawing.Color.Black
        Me.btDiscount5.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        Me.btDiscount5.Visible = False
        '
        'btDiscount7
        '
        Me.btDiscount7.BackColor = System.Drawing.Color.Transparent
        Me.btDiscount7.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker9.IsActive = False
        DesignerRectTracker9.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker9.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount7.CenterPtTracker = DesignerRectTracker9
        cBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.Blue, System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        cBlendItems5.iPoint = New Single() {0!, 0.2647815!, 1.0!}
        Me.btDiscount7.ColorFillBlend = cBlendItems5
        Me.btDiscount7.Corners.LowerLeft = 8
        Me.btDiscount7.Corners.LowerRight = 10
        Me.btDiscount7.Corners.UpperLeft = 8
        Me.btDiscount7.Corners.UpperRight = 8
        Me.btDiscount7.FillType = CButtonLib.CButton.eFillType.GradientLinear
        Me.btDiscount7.FocalPoints.CenterPtX = 0.2!
        Me.btDiscount7.FocalPoints.CenterPtY = 0.4000000059604645!
        Me.btDiscount7.FocalPoints.FocusPtX = 0R
        Me.btDiscount7.FocalPoints.FocusPtY = 0R
        DesignerRectTracker10.IsActive = False
        DesignerRectTracker10.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker10.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount7.FocusPtTracker = DesignerRectTracker10
        Me.btDiscount7.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDiscount7.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount7.ImageIndex = 0
        Me.btDiscount7.ImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount7.Location = New System.Drawing.Point(32, 249)
        Me.btDiscount7.Margin = New System.Windows.Forms.Padding(0)
        Me.btDiscount7.Name = "btDiscount7"
        Me.btDiscount7.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btDiscount7.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount7.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount7.Size = New System.Drawing.Size(209, 79)
        Me.btDiscount7.TabIndex = 6
        Me.btDiscount7.Text = "Discount7"
        Me.btDiscount7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btDiscount7.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btDiscount7.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btDiscount7.TextShadow = System.Drawing.Color.Black
        Me.btDiscount7.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        Me.btDiscount7.Visible = False
        '
        'btDiscount9
        '
        Me.btDiscount9.BackColor = System.Drawing.Color.Transparent
        Me.btDiscount9.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker11.IsActive = False
        DesignerRectTracker11.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker11.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount9.CenterPtTracker = DesignerRectTracker11
        cBlendItems6.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.Blue, System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        cBlendItems6.iPoint = New Single() {0!, 0.2647815!, 1.0!}
        Me.btDiscount9.ColorFillBlend = cBlendItems6
        Me.btDiscount9.Corners.LowerLeft = 8
        Me.btDiscount9.Corners.LowerRight = 10
        Me.btDiscount9.Corners.UpperLeft = 8
        Me.btDiscount9.Corners.UpperRight = 8
        Me.btDiscount9.FillType = CButtonLib.CButton.eFillType.GradientLinear
        Me.btDiscount9.FocalPoints.CenterPtX = 0.2!
        Me.btDiscount9.FocalPoints.CenterPtY = 0.4000000059604645!
        Me.btDiscount9.FocalPoints.FocusPtX = 0R
        Me.btDiscount9.FocalPoints.FocusPtY = 0R
        DesignerRectTracker12.IsActive = False
        DesignerRectTracker12.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker12.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount9.FocusPtTracker = DesignerRectTracker12
        Me.btDiscount9.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDiscount9.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount9.ImageIndex = 0
        Me.btDiscount9.ImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount9.Location = New System.Drawing.Point(32, 328)
        Me.btDiscount9.Margin = New System.Windows.Forms.Padding(0)
        Me.btDiscount9.Name = "btDiscount9"
        Me.btDiscount9.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btDiscount9.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount9.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount9.Size = New System.Drawing.Size(209, 79)
        Me.btDiscount9.TabIndex = 8
        Me.btDiscount9.Text = "Discount9"
        Me.btDiscount9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btDiscount9.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btDiscount9.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btDiscount9.TextShadow = System.Drawing.Color.Black
        Me.btDiscount9.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        Me.btDiscount9.Visible = False
        '
        'btDiscount2
        '
        Me.btDiscount2.BackColor = System.Drawing.Color.Transparent
        Me.btDiscount2.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker13.IsActive = False
        DesignerRectTracker13.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker13.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount2.CenterPtTracker = DesignerRectTracker13
        cBlendItems7.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.Blue, System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        cBlendItems7.iPoint = New Single() {0!, 0.2647815!, 1.0!}
        Me.btDiscount2.ColorFillBlend = cBlendItems7
        Me.btDiscount2.Corners.LowerLeft = 8
        Me.btDiscount2.Corners.LowerRight = 10
        Me.btDiscount2.Corners.UpperLeft = 8
        Me.btDiscount2.Corners.UpperRight = 8
        Me.btDiscount2.FillType = CButtonLib.CButton.eFillType.GradientLinear
        Me.btDiscount2.FocalPoints.CenterPtX = 0.2!
        Me.btDiscount2.FocalPoints.CenterPtY = 0.4000000059604645!
        Me.btDiscount2.FocalPoints.FocusPtX = 0R
        Me.btDiscount2.FocalPoints.FocusPtY = 0R
        DesignerRectTracker14.IsActive = False
        DesignerRectTracker14.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker14.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount2.FocusPtTracker = DesignerRectTracker14
        Me.btDiscount2.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDiscount2.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount2.ImageIndex = 0
        Me.btDiscount2.ImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount2.Location = New System.Drawing.Point(278, 12)
        Me.btDiscount2.Margin = New System.Windows.Forms.Padding(0)
        Me.btDiscount2.Name = "btDiscount2"
        Me.btDiscount2.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btDiscount2.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount2.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount2.Size = New System.Drawing.Size(209, 79)
        Me.btDiscount2.TabIndex = 1
        Me.btDiscount2.Text = "Discount2"
        Me.btDiscount2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btDiscount2.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btDiscount2.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btDiscount2.TextShadow = System.Drawing.Color.Black
        Me.btDiscount2.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        Me.btDiscount2.Visible = False
        '
        'btDiscount4
        '
        Me.btDiscount4.BackColor = System.Drawing.Color.Transparent
        Me.btDiscount4.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker15.IsActive = False
        DesignerRectTracker15.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker15.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount4.CenterPtTracker = DesignerRectTracker15
        cBlendItems8.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.Blue, System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        cBlendItems8.iPoint = New Single() {0!, 0.2647815!, 1.0!}
        Me.btDiscount4.ColorFillBlend = cBlendItems8
        Me.btDiscount4.Corners.LowerLeft = 8
        Me.btDiscount4.Corners.LowerRight = 10
        Me.btDiscount4.Corners.UpperLeft = 8
        Me.btDiscount4.Corners.UpperRight = 8
        Me.btDiscount4.FillType = CButtonLib.CButton.eFillType.GradientLinear
        Me.btDiscount4.FocalPoints.CenterPtX = 0.2!
        Me.btDiscount4.FocalPoints.CenterPtY = 0.4000000059604645!
        Me.btDiscount4.FocalPoints.FocusPtX = 0R
        Me.btDiscount4.FocalPoints.FocusPtY = 0R
        DesignerRectTracker16.IsActive = False
        DesignerRectTracker16.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker16.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount4.FocusPtTracker = DesignerRectTracker16
        Me.btDiscount4.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDiscount4.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount4.ImageIndex = 0
        Me.btDiscount4.ImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount4.Location = New System.Drawing.Point(278, 91)
        Me.btDiscount4.Margin = New System.Windows.Forms.Padding(0)
        Me.btDiscount4.Name = "btDiscount4"
        Me.btDiscount4.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btDiscount4.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount4.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount4.Size = New System.Drawing.Size(209, 79)
        Me.btDiscount4.TabIndex = 3
        Me.btDiscount4.Text = "Discount4"
        Me.btDiscount4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btDiscount4.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btDiscount4.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btDiscount4.TextShadow = System.Drawing.Color.Black
        Me.btDiscount4.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        Me.btDiscount4.Visible = False
        '
        'btDiscount6
        '
        Me.btDiscount6.BackColor = System.Drawing.Color.Transparent
        Me.btDiscount6.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker17.IsActive = False
        DesignerRectTracker17.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker17.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount6.CenterPtTracker = DesignerRectTracker17
        cBlendItems9.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.Blue, System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        cBlendItems9.iPoint = New Single() {0!, 0.2647815!, 1.0!}
        Me.btDiscount6.ColorFillBlend = cBlendItems9
        Me.btDiscount6.Corners.LowerLeft = 8
        Me.btDiscount6.Corners.LowerRight = 10
        Me.btDiscount6.Corners.UpperLeft = 8
        Me.btDiscount6.Corners.UpperRight = 8
        Me.btDiscount6.FillType = CButtonLib.CButton.eFillType.GradientLinear
        Me.btDiscount6.FocalPoints.CenterPtX = 0.2!
        Me.btDiscount6.FocalPoints.CenterPtY = 0.4000000059604645!
        Me.btDiscount6.FocalPoints.FocusPtX = 0R
        Me.btDiscount6.FocalPoints.FocusPtY = 0R
        DesignerRectTracker18.IsActive = False
        DesignerRectTracker18.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker18.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount6.FocusPtTracker = DesignerRectTracker18
        Me.btDiscount6.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDiscount6.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount6.ImageIndex = 0
        Me.btDiscount6.ImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount6.Location = New System.Drawing.Point(278, 170)
        Me.btDiscount6.Margin = New System.Windows.Forms.Padding(0)
        Me.btDiscount6.Name = "btDiscount6"
        Me.btDiscount6.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btDiscount6.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount6.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount6.Size = New System.Drawing.Size(209, 79)
        Me.btDiscount6.TabIndex = 5
        Me.btDiscount6.Text = "Discount6"
        Me.btDiscount6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btDiscount6.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btDiscount6.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btDiscount6.TextShadow = System.Drawing.Color.Black
        Me.btDiscount6.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        Me.btDiscount6.Visible = False
        '
        'btDiscount8
        '
        Me.btDiscount8.BackColor = System.Drawing.Color.Transparent
        Me.btDiscount8.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker19.IsActive = False
        DesignerRectTracker19.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker19.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount8.CenterPtTracker = DesignerRectTracker19
        cBlendItems10.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.Blue, System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        cBlendItems10.iPoint = New Single() {0!, 0.2647815!, 1.0!}
        Me.btDiscount8.ColorFillBlend = cBlendItems10
        Me.btDiscount8.Corners.LowerLeft = 8
        Me.btDiscount8.Corners.LowerRight = 10
        Me.btDiscount8.Corners.UpperLeft = 8
        Me.btDiscount8.Corners.UpperRight = 8
        Me.btDiscount8.FillType = CButtonLib.CButton.eFillType.GradientLinear
        Me.btDiscount8.FocalPoints.CenterPtX = 0.2!
        Me.btDiscount8.FocalPoints.CenterPtY = 0.4000000059604645!
        Me.btDiscount8.FocalPoints.FocusPtX = 0R
        Me.btDiscount8.FocalPoints.FocusPtY = 0R
        DesignerRectTracker20.IsActive = False
        DesignerRectTracker20.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker20.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount8.FocusPtTracker = DesignerRectTracker20
        Me.btDiscount8.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDiscount8.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount8.ImageIndex = 0
        Me.btDiscount8.ImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount8.Location = New System.Drawing.Point(278, 249)
        Me.btDiscount8.Margin = New System.Windows.Forms.Padding(0)
        Me.btDiscount8.Name = "btDiscount8"
        Me.btDiscount8.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btDiscount8.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount8.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount8.Size = New System.Drawing.Size(209, 79)
        Me.btDiscount8.TabIndex = 7
        Me.btDiscount8.Text = "Discount8"
        Me.btDiscount8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btDiscount8.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btDiscount8.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btDiscount8.TextShadow = System.Drawing.Color.Black
        Me.btDiscount8.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        Me.btDiscount8.Visible = False
        '
        'btDiscount10
        '
        Me.btDiscount10.BackColor = System.Drawing.Color.Transparent
        Me.btDiscount10.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker21.IsActive = False
        DesignerRectTracker21.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker21.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount10.CenterPtTracker = DesignerRectTracker21
        cBlendItems11.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.Blue, System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        cBlendItems11.iPoint = New Single() {0!, 0.2647815!, 1.0!}
        Me.btDiscount10.ColorFillBlend = cBlendItems11
        Me.btDiscount10.Corners.LowerLeft = 8
        Me.btDiscount10.Corners.LowerRight = 10
        Me.btDiscount10.Corners.UpperLeft = 8
        Me.btDiscount10.Corners.UpperRight = 8
        Me.btDiscount10.FillType = CButtonLib.CButton.eFillType.GradientLinear
        Me.btDiscount10.FocalPoints.CenterPtX = 0.2!
        Me.btDiscount10.FocalPoints.CenterPtY = 0.4000000059604645!
        Me.btDiscount10.FocalPoints.FocusPtX = 0R
        Me.btDiscount10.FocalPoints.FocusPtY = 0R
        DesignerRectTracker22.IsActive = False
        DesignerRectTracker22.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker22.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount10.FocusPtTracker = DesignerRectTracker22
        Me.btDiscount10.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDiscount10.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount10.ImageIndex = 0
        Me.btDiscount10.ImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount10.Location = New System.Drawing.Point(278, 328)
        Me.btDiscount10.Margin = New System.Windows.Forms.Padding(0)
        Me.btDiscount10.Name = "btDiscount10"
        Me.btDiscount10.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btDiscount10.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount10.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount10.Size = New System.Drawing.Size(209, 79)
        Me.btDiscount10.TabIndex = 9
        Me.btDiscount10.Text = "Discount10"
        Me.btDiscount10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btDiscount10.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btDiscount10.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btDiscount10.TextShadow = System.Drawing.Color.Black
        Me.btDiscount10.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        Me.btDiscount10.Visible = False
        '
        'btClear
        '
        Me.btClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btClear.BackColor = System.Drawing.Color.Transparent
        Me.btClear.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker23.IsActive = False
        DesignerRectTracker23.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker23.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btClear.CenterPtTracker = DesignerRectTracker23
        cBlendItems12.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems12.iPoint = New Single() {0!, 0.366548!, 1.0!}
        Me.btClear.ColorFillBlend = cBlendItems12
        Me.btClear.Corners.LowerLeft = 8
        Me.btClear.Corners.LowerRight = 10
        Me.btClear.Corners.UpperLeft = 8
        Me.btClear.Corners.UpperRight = 8
        Me.btClear.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btClear.FocalPoints.CenterPtX = 0.5412844!
        Me.btClear.FocalPoints.CenterPtY = 0.3965517!
        Me.btClear.FocalPoints.FocusPtX = 0R
        Me.btClear.FocalPoints.FocusPtY = 0R
        DesignerRectTracker24.IsActive = False
        DesignerRectTracker24.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker24.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btClear.FocusPtTracker = DesignerRectTracker24
        Me.btClear.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btClear.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btClear.ImageIndex = 0
        Me.btClear.ImageSize = New System.Drawing.Size(32, 32)
        Me.btClear.Location = New System.Drawing.Point(32, 435)
        Me.btClear.Margin = New System.Windows.Forms.Padding(0)
        Me.btClear.Name = "btClear"
        Me.btClear.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btClear.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btClear.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btClear.Size = New System.Drawing.Size(109, 79)
        Me.btClear.TabIndex = 10
        Me.btClear.Text = "Clear"
        Me.btClear.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btClear.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btClear.TextMargin = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Me.btClear.TextShadow = System.Drawing.Color.Black
        Me.btClear.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'dlgOrder_DiscountSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(532, 533)
        Me.Controls.Add(Me.btClear)
        Me.Controls.Add(Me.btDiscount10)
        Me.Controls.Add(Me.btDiscount8)
        Me.Controls.Add(Me.btDiscount6)
        Me.Controls.Add(Me.btDiscount4)
        Me.Controls.Add(Me.btDiscount2)
        Me.Controls.Add(Me.btDiscount9)
        Me.Controls.Add(Me.btDiscount7)
        Me.Controls.Add(Me.btDiscount5)
        Me.Controls.Add(Me.btDiscount3)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btDiscount1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgOrder_DiscountSelect"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgOrder_Discount"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btCancel As CButtonLib.CButton
    Friend WithEvents btDiscount1 As CButtonLib.CButton
    Friend WithEvents btDiscount3 As CButtonLib.CButton
    Friend WithEvents btDiscount5 As CButtonLib.CButton
    Friend WithEvents btDiscount7 As CButtonLib.CButton
    Friend WithEvents btDiscount9 As CButtonLib.CButton
    Friend WithEvents btDiscount2 As CButtonLib.CButton
    Friend WithEvents btDiscount4 As CButtonLib.CButton
    Friend WithEvents btDiscount6 As CButtonLib.CButton
    Friend WithEvents btDiscount8 As CButtonLib.CButton
    Friend WithEvents btDiscount10 As CButtonLib.CButton
    Friend WithEvents btClear As CButtonLib.CButton
End Class
