<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgOrder_Discount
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgOrder_Discount))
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
        Me.lbText = New System.Windows.Forms.Label()
        Me.txtAmt = New System.Windows.Forms.TextBox()
        Me.btCancel = New CButtonLib.CButton()
        Me.btOneItem = New CButtonLib.CButton()
        Me.btOK = New CButtonLib.CButton()
        Me.btExtraCharges = New CButtonLib.CButton()
        Me.btDiscount = New CButtonLib.CButton()
        Me.btAmount = New CButtonLib.CButton()
        Me.btExtraDiscount = New CButtonLib.CButton()
        Me.btAfterTax = New CButtonLib.CButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CtlPadNum1 = New lorlaVia.ctlPadNum()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbText
        '
        Me.lbText.BackColor = System.Drawing.Color.Transparent
        Me.lbText.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbText.ForeColor = System.Drawing.Color.White
        Me.lbText.Location = New System.Drawing.Point(11, 22)
        Me.lbText.Name = "lbText"
        Me.lbText.Size = New System.Drawing.Size(271, 42)
        Me.lbText.TabIndex = 0
        Me.lbText.Text = "Discount (%)"
        Me.lbText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAmt
        '
        Me.txtAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmt.Location = New System.Drawing.Point(60, 79)
        Me.txtAmt.Name = "txtAmt"
        Me.txtAmt.Size = New System.Drawing.Size(170, 49)
        Me.txtAmt.TabIndex = 1
        Me.txtAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btCancel
        '
        Me.btCancel.BackColor = System.Drawing.Color.Transparent
        Me.btCancel.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker1.IsActive = False
        DesignerRectTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btCancel.CenterPtTracker = DesignerRectTracker1
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0!, 0.366548!, 1!}
        Me.btCancel.ColorFillBlend = cBlendItems1
        Me.btCancel.Corners.LowerLeft = 8
        Me.btCancel.Corners.LowerRight = 10
        Me.btCancel.Corners.UpperLeft = 8
        Me.btCancel.Corners.UpperRight = 8
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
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
        Me.btCancel.Location = New System.Drawing.Point(9, 429)
        Me.btCancel.Margin = New System.Windows.Forms.Padding(0)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btCancel.SideImage = My.Resources.Resources.delete_40
        Me.btCancel.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btCancel.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btCancel.Size = New System.Drawing.Size(109, 79)
        Me.btCancel.TabIndex = 3
        Me.btCancel.Text = "Cancel"
        Me.btCancel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btCancel.TextMargin = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Me.btCancel.TextShadow = System.Drawing.Color.Black
        Me.btCancel.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btOneItem
        '
        Me.btOneItem.BackColor = System.Drawing.Color.Transparent
        Me.btOneItem.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker3.IsActive = False
        DesignerRectTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker3.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btOneItem.CenterPtTracker = DesignerRectTracker3
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.Blue, System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0!, 0.2647815!, 1!}
        Me.btOneItem.ColorFillBlend = cBlendItems2
        Me.btOneItem.Corners.LowerLeft = 8
        Me.btOneItem.Corners.LowerRight = 10
        Me.btOneItem.Corners.UpperLeft = 8
        Me.btOneItem.Corners.UpperRight = 8
        Me.btOneItem.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btOneItem.FocalPoints.CenterPtX = 0.20000000298023224R
        Me.btOneItem.FocalPoints.CenterPtY = 0.4000000059604645R
        Me.btOneItem.FocalPoints.FocusPtX = 0.0R
        Me.btOneItem.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker4.IsActive = False
        DesignerRectTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btOneItem.FocusPtTracker = DesignerRectTracker4
        Me.btOneItem.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btOneItem.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btOneItem.ImageIndex = 0
        Me.btOneItem.ImageSize = New System.Drawing.Size(56, 56)
        Me.btOneItem.Location = New System.Drawing.Point(32, 204)
        Me.btOneItem.Margin = New System.Windows.Forms.Padding(0)
        Me.btOneItem.Name = "btOneItem"
        Me.btOneItem.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btOneItem.SideImage = My.Resources.Resources.checkbox_56
        Me.btOneItem.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btOneItem.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btOneItem.Size = New System.Drawing.Size(209, 79)
        Me.btOneItem.TabIndex = 2
        Me.btOneItem.Text = "One Item"
        Me.btOneItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOneItem.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btOneItem.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btOneItem.TextShadow = System.Drawing.Color.Black
        Me.btOneItem.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btOK
        '
        Me.btOK.BackColor = System.Drawing.Color.Transparent
        Me.btOK.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker5.IsActive = False
        DesignerRectTracker5.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker5.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btOK.CenterPtTracker = DesignerRectTracker5
        cBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer))}
        cBlendItems3.iPoint = New Single() {0.0!, 1.0!}
        Me.btOK.ColorFillBlend = cBlendItems3
        Me.btOK.Corners.LowerLeft = 8
        Me.btOK.Corners.LowerRight = 10
        Me.btOK.Corners.UpperLeft = 8
        Me.btOK.Corners.UpperRight = 8
        Me.btOK.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btOK.FocalPoints.CenterPtX = 0.20000000298023224R
        Me.btOK.FocalPoints.CenterPtY = 0.4000000059604645R
        Me.btOK.FocalPoints.FocusPtX = 0.0R
        Me.btOK.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker6.IsActive = False
        DesignerRectTracker6.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker6.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btOK.FocusPtTracker = DesignerRectTracker6
        Me.btOK.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btOK.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btOK.ImageIndex = 0
        Me.btOK.ImageSize = New System.Drawing.Size(56, 56)
        Me.btOK.Location = New System.Drawing.Point(138, 429)
        Me.btOK.Margin = New System.Windows.Forms.Padding(0)
        Me.btOK.Name = "btOK"
        Me.btOK.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btOK.SideImage = My.Resources.Resources.Ok_56
        Me.btOK.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btOK.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btOK.Size = New System.Drawing.Size(114, 79)
        Me.btOK.TabIndex = 4
        Me.btOK.Text = "OK"
        Me.btOK.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOK.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btOK.TextMargin = New System.Windows.Forms.Padding(40, 0, 0, 0)
        Me.btOK.TextShadow = System.Drawing.Color.Black
        Me.btOK.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btExtraCharges
        '
        Me.btExtraCharges.BackColor = System.Drawing.Color.Transparent
        Me.btExtraCharges.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker7.IsActive = False
        DesignerRectTracker7.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker7.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btExtraCharges.CenterPtTracker = DesignerRectTracker7
        cBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.Blue, System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        cBlendItems4.iPoint = New Single() {0!, 0.2647815!, 1!}
        Me.btExtraCharges.ColorFillBlend = cBlendItems4
        Me.btExtraCharges.Corners.LowerLeft = 8
        Me.btExtraCharges.Corners.LowerRight = 10
        Me.btExtraCharges.Corners.UpperLeft = 8
        Me.btExtraCharges.Corners.UpperRight = 8
        Me.btExtraCharges.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btExtraCharges.FocalPoints.CenterPtX = 0.20000000298023224R
        Me.btExtraCharges.FocalPoints.CenterPtY = 0.4000000059604645R
        Me.btExtraCharges.FocalPoints.FocusPtX = 0.0R
        Me.btExtraCharges.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker8.IsActive = False
        DesignerRectTracker8.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker8.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btExtraCharges.FocusPtTracker = DesignerRectTracker8
        Me.btExtraCharges.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btExtraCharges.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btExtraCharges.ImageIndex = 0
        Me.btExtraCharges.ImageSize = New System.Drawing.Size(56, 56)
        Me.btExtraCharges.Location = New System.Drawing.Point(32, 283)
        Me.btExtraCharges.Margin = New System.Windows.Forms.Padding(0)
        Me.btExtraCharges.Name = "btExtraCharges"
        Me.btExtraCharges.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btExtraCharges.SideImage = My.Resources.Resources.checkbox_56
        Me.btExtraCharges.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btExtraCharges.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btExtraCharges.Size = New System.Drawing.Size(209, 79)
        Me.btExtraCharges.TabIndex = 3
        Me.btExtraCharges.Text = "Extra Charges"
        Me.btExtraCharges.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btExtraCharges.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btExtraCharges.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btExtraCharges.TextShadow = System.Drawing.Color.Black
        Me.btExtraCharges.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btDiscount
        '
        Me.btDiscount.BackColor = System.Drawing.Color.Transparent
        Me.btDiscount.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker9.IsActive = False
        DesignerRectTracker9.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker9.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount.CenterPtTracker = DesignerRectTracker9
        cBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.Blue, System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        cBlendItems5.iPoint = New Single() {0!, 0.2647815!, 1!}
        Me.btDiscount.ColorFillBlend = cBlendItems5
        Me.btDiscount.Corners.LowerLeft = 8
        Me.btDiscount.Corners.LowerRight = 10
        Me.btDiscount.Corners.UpperLeft = 8
        Me.btDiscount.Corners.UpperRight = 8
        Me.btDiscount.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btDiscount.FocalPoints.CenterPtX = 0.20000000298023224R
        Me.btDiscount.FocalPoints.CenterPtY = 0.4000000059604645R
        Me.btDiscount.FocalPoints.FocusPtX = 0.0R
        Me.btDiscount.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker10.IsActive = False
        DesignerRectTracker10.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker10.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDiscount.FocusPtTracker = DesignerRectTracker10
        Me.btDiscount.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDiscount.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount.ImageIndex = 0
        Me.btDiscount.ImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount.Location = New System.Drawing.Point(32, 12)
        Me.btDiscount.Margin = New System.Windows.Forms.Padding(0)
        Me.btDiscount.Name = "btDiscount"
        Me.btDiscount.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btDiscount.SideImage = My.Resources.Resources.checkbox_56
        Me.btDiscount.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDiscount.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btDiscount.Size = New System.Drawing.Size(209, 79)
        Me.btDiscount.TabIndex = 0
        Me.btDiscount.Text = "Discount"
        Me.btDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btDiscount.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btDiscount.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btDiscount.TextShadow = System.Drawing.Color.Black
        Me.btDiscount.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btAmount
        '
        Me.btAmount.BackColor = System.Drawing.Color.Transparent
        Me.btAmount.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker11.IsActive = False
        DesignerRectTracker11.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker11.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btAmount.CenterPtTracker = DesignerRectTracker11
        cBlendItems6.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.Blue, System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        cBlendItems6.iPoint = New Single() {0!, 0.2647815!, 1!}
        Me.btAmount.ColorFillBlend = cBlendItems6
        Me.btAmount.Corners.LowerLeft = 8
        Me.btAmount.Corners.LowerRight = 10
        Me.btAmount.Corners.UpperLeft = 8
        Me.btAmount.Corners.UpperRight = 8
        Me.btAmount.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btAmount.FocalPoints.CenterPtX = 0.20000000298023224R
        Me.btAmount.FocalPoints.CenterPtY = 0.4000000059604645R
        Me.btAmount.FocalPoints.FocusPtX = 0.0R
        Me.btAmount.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker12.IsActive = False
        DesignerRectTracker12.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker12.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btAmount.FocusPtTracker = DesignerRectTracker12
        Me.btAmount.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAmount.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btAmount.ImageIndex = 0
        Me.btAmount.ImageSize = New System.Drawing.Size(56, 56)
        Me.btAmount.Location = New System.Drawing.Point(32, 91)
        Me.btAmount.Margin = New System.Windows.Forms.Padding(0)
        Me.btAmount.Name = "btAmount"
        Me.btAmount.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btAmount.SideImage = My.Resources.Resources.checkbox_56
        Me.btAmount.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btAmount.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btAmount.Size = New System.Drawing.Size(209, 79)
        Me.btAmount.TabIndex = 1
        Me.btAmount.Text = "Amount"
        Me.btAmount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAmount.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btAmount.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btAmount.TextShadow = System.Drawing.Color.Black
        Me.btAmount.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btExtraDiscount
        '
        Me.btExtraDiscount.BackColor = System.Drawing.Color.Transparent
        Me.btExtraDiscount.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker13.IsActive = False
        DesignerRectTracker13.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker13.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btExtraDiscount.CenterPtTracker = DesignerRectTracker13
        cBlendItems7.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.Blue, System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        cBlendItems7.iPoint = New Single() {0!, 0.2647815!, 1!}
        Me.btExtraDiscount.ColorFillBlend = cBlendItems7
        Me.btExtraDiscount.Corners.LowerLeft = 8
        Me.btExtraDiscount.Corners.LowerRight = 10
        Me.btExtraDiscount.Corners.UpperLeft = 8
        Me.btExtraDiscount.Corners.UpperRight = 8
        Me.btExtraDiscount.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btExtraDiscount.FocalPoints.CenterPtX = 0.20000000298023224R
        Me.btExtraDiscount.FocalPoints.CenterPtY = 0.4000000059604645R
        Me.btExtraDiscount.FocalPoints.FocusPtX = 0.0R
        Me.btExtraDiscount.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker14.IsActive = False
        DesignerRectTracker14.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker14.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btExtraDiscount.FocusPtTracker = DesignerRectTracker14
        Me.btExtraDiscount.Font = New System.Drawing.Font("Comic Sans MS", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btExtraDiscount.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btExtraDiscount.ImageIndex = 0
        Me.btExtraDiscount.ImageSize = New System.Drawing.Size(56, 56)
        Me.btExtraDiscount.Location = New System.Drawing.Point(32, 362)
        Me.btExtraDiscount.Margin = New System.Windows.Forms.Padding(0)
        Me.btExtraDiscount.Name = "btExtraDiscount"
        Me.btExtraDiscount.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btExtraDiscount.SideImage = My.Resources.Resources.checkbox_56
        Me.btExtraDiscount.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btExtraDiscount.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btExtraDiscount.Size = New System.Drawing.Size(209, 79)
        Me.btExtraDiscount.TabIndex = 4
        Me.btExtraDiscount.Text = "Extra Discount"
        Me.btExtraDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btExtraDiscount.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btExtraDiscount.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btExtraDiscount.TextShadow = System.Drawing.Color.Black
        Me.btExtraDiscount.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btAfterTax
        '
        Me.btAfterTax.BackColor = System.Drawing.Color.Transparent
        Me.btAfterTax.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker15.IsActive = False
        DesignerRectTracker15.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker15.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btAfterTax.CenterPtTracker = DesignerRectTracker15
        cBlendItems8.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.Blue, System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        cBlendItems8.iPoint = New Single() {0!, 0.2647815!, 1!}
        Me.btAfterTax.ColorFillBlend = cBlendItems8
        Me.btAfterTax.Corners.LowerLeft = 8
        Me.btAfterTax.Corners.LowerRight = 10
        Me.btAfterTax.Corners.UpperLeft = 8
        Me.btAfterTax.Corners.UpperRight = 8
        Me.btAfterTax.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btAfterTax.FocalPoints.CenterPtX = 0.20000000298023224R
        Me.btAfterTax.FocalPoints.CenterPtY = 0.4000000059604645R
        Me.btAfterTax.FocalPoints.FocusPtX = 0.0R
        Me.btAfterTax.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker16.IsActive = False
        DesignerRectTracker16.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker16.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btAfterTax.FocusPtTracker = DesignerRectTracker16
        Me.btAfterTax.Font = New System.Drawing.Font("Comic Sans MS", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAfterTax.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btAfterTax.ImageIndex = 0
        Me.btAfterTax.ImageSize = New System.Drawing.Size(56, 56)
        Me.btAfterTax.Location = New System.Drawing.Point(32, 441)
        Me.btAfterTax.Margin = New System.Windows.Forms.Padding(0)
        Me.btAfterTax.Name = "btAfterTax"
        Me.btAfterTax.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btAfterTax.SideImage = My.Resources.Resources.checkbox_56
        Me.btAfterTax.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btAfterTax.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btAfterTax.Size = New System.Drawing.Size(209, 79)
        Me.btAfterTax.TabIndex = 5
        Me.btAfterTax.Text = "All After Tax"
        Me.btAfterTax.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAfterTax.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btAfterTax.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btAfterTax.TextShadow = System.Drawing.Color.Black
        Me.btAfterTax.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btOK)
        Me.Panel1.Controls.Add(Me.CtlPadNum1)
        Me.Panel1.Controls.Add(Me.txtAmt)
        Me.Panel1.Controls.Add(Me.lbText)
        Me.Panel1.Controls.Add(Me.btCancel)
        Me.Panel1.Location = New System.Drawing.Point(252, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(266, 535)
        Me.Panel1.TabIndex = 6
        '
        'CtlPadNum1
        '
        Me.CtlPadNum1.BackColor = System.Drawing.Color.Transparent
        Me.CtlPadNum1.KeyDot = True
        Me.CtlPadNum1.KeyMinus = False
        Me.CtlPadNum1.Location = New System.Drawing.Point(36, 141)
        Me.CtlPadNum1.Name = "CtlPadNum1"
        Me.CtlPadNum1.Size = New System.Drawing.Size(216, 292)
        Me.CtlPadNum1.TabIndex = 2
        Me.CtlPadNum1.TextBoxControl = Nothing
        '
        'dlgOrder_Discount
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(526, 559)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btAfterTax)
        Me.Controls.Add(Me.btExtraDiscount)
        Me.Controls.Add(Me.btExtraCharges)
        Me.Controls.Add(Me.btAmount)
        Me.Controls.Add(Me.btDiscount)
        Me.Controls.Add(Me.btOneItem)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgOrder_Discount"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgOrder_Discount"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbText As System.Windows.Forms.Label
    Friend WithEvents txtAmt As System.Windows.Forms.TextBox
    Friend WithEvents CtlPadNum1 As ctlPadNum
    Friend WithEvents btCancel As CButtonLib.CButton
    Friend WithEvents btOneItem As CButtonLib.CButton
    Friend WithEvents btOK As CButtonLib.CButton
    Friend WithEvents btExtraCharges As CButtonLib.CButton
    Friend WithEvents btDiscount As CButtonLib.CButton
    Friend WithEvents btAmount As CButtonLib.CButton
    Friend WithEvents btExtraDiscount As CButtonLib.CButton
    Friend WithEvents btAfterTax As CButtonLib.CButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
