<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgOrder_CashCount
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
        Me.components = New System.ComponentModel.Container
        Dim DesignerRectTracker1 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgOrder_CashCount))
        Dim cBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems
        Dim DesignerRectTracker2 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker
        Dim DesignerRectTracker3 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker
        Dim cBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems
        Dim DesignerRectTracker4 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtRM100d00 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtRM50d00 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtRM20d00 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtRM10d00 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtRM5d00 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtRM2d00 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtRM1d00 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtRM0d50 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtRM0d20 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtRM0d10 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtRM0d05 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtRM0d01 = New System.Windows.Forms.TextBox
        Me.btCancel = New CButtonLib.CButton
        Me.btOK = New CButtonLib.CButton
        Me.lbTitle = New System.Windows.Forms.Label
        Me.txtTtlCash = New System.Windows.Forms.TextBox
        Me.lbCashRcv = New System.Windows.Forms.Label
        Me.lbTtlCash = New System.Windows.Forms.Label
        Me.txtCashRcv = New System.Windows.Forms.TextBox
        Me.CtlPadNum1 = New ctlPadNum
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(25, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "RM 100.00"
        '
        'txtRM100d00
        '
        Me.txtRM100d00.BackColor = System.Drawing.Color.Gold
        Me.txtRM100d00.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRM100d00.Location = New System.Drawing.Point(129, 51)
        Me.txtRM100d00.MaxLength = 4
        Me.txtRM100d00.Name = "txtRM100d00"
        Me.txtRM100d00.Size = New System.Drawing.Size(85, 26)
        Me.txtRM100d00.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(25, 87)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "RM 50.00"
        '
        'txtRM50d00
        '
        Me.txtRM50d00.BackColor = System.Drawing.Color.LightGray
        Me.txtRM50d00.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRM50d00.Location = New System.Drawing.Point(129, 83)
        Me.txtRM50d00.MaxLength = 4
        Me.txtRM50d00.Name = "txtRM50d00"
        Me.txtRM50d00.Size = New System.Drawing.Size(85, 26)
        Me.txtRM50d00.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(25, 119)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "RM 20.00"
        '
        'txtRM20d00
        '
        Me.txtRM20d00.BackColor = System.Drawing.Color.LightGray
        Me.txtRM20d00.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRM20d00.Location = New System.Drawing.Point(129, 115)
        Me.txtRM20d00.MaxLength = 4
        Me.txtRM20d00.Name = "txtRM20d00"
        Me.txtRM20d00.Size = New System.Drawing.Size(85, 26)
        Me.txtRM20d00.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(25, 151)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 20)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "RM 10.00"
        '
        'txtRM10d00
        '
        Me.txtRM10d00.BackColor = System.Drawing.Color.LightGray
        Me.txtRM10d00.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRM10d00.Location = New System.Drawing.Point(129, 147)
        Me.txtRM10d00.MaxLength = 4
        Me.txtRM10d00.Name = "txtRM10d00"
        Me.txtRM10d00.Size = New System.Drawing.Size(85, 26)
        Me.txtRM10d00.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(25, 183)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 20)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "RM 5.00"
        '
        'txtRM5d00
        '
        Me.txtRM5d00.BackColor = System.Drawing.Color.LightGray
        Me.txtRM5d00.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRM5d00.Location = New System.Drawing.Point(129, 179)
        Me.txtRM5d00.MaxLength = 4
        Me.txtRM5d00.Name = "txtRM5d00"
        Me.txtRM5d00.Size = New System.Drawing.Size(85, 26)
        Me.txtRM5d00.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(25, 215)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 20)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "RM 2.00"
        '
        'txtRM2d00
        '
        Me.txtRM2d00.BackColor = System.Drawing.Color.LightGray
        Me.txtRM2d00.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRM2d00.Location = New System.Drawing.Point(129, 211)
        Me.txtRM2d00.MaxLength = 4
        Me.txtRM2d00.Name = "txtRM2d00"
        Me.txtRM2d00.Size = New System.Drawing.Size(85, 26)
        Me.txtRM2d00.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(25, 247)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 20)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "RM 1.00"
        '
        'txtRM1d00
        '
        Me.txtRM1d00.BackColor = System.Drawing.Color.LightGray
        Me.txtRM1d00.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRM1d00.Location = New System.Drawing.Point(129, 243)
        Me.txtRM1d00.MaxLength = 4
        Me.txtRM1d00.Name = "txtRM1d00"
        Me.txtRM1d00.Size = New System.Drawing.Size(85, 26)
        Me.txtRM1d00.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(25, 280)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(69, 20)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "RM 0.50"
        '
        'txtRM0d50
        '
        Me.txtRM0d50.BackColor = System.Drawing.Color.LightGray
        Me.txtRM0d50.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRM0d50.Location = New System.Drawing.Point(129, 276)
        Me.txtRM0d50.MaxLength = 4
        Me.txtRM0d50.Name = "txtRM0d50"
        Me.txtRM0d50.Size = New System.Drawing.Size(85, 26)
        Me.txtRM0d50.TabIndex = 16
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(25, 312)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(69, 20)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "RM 0.20"
        '
        'txtRM0d20
        '
        Me.txtRM0d20.BackColor = System.Drawing.Color.LightGray
        Me.txtRM0d20.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRM0d20.Location = New System.Drawing.Point(129, 308)
        Me.txtRM0d20.MaxLength = 4
        Me.txtRM0d20.Name = "txtRM0d20"
        Me.txtRM0d20.Size = New System.Drawing.Size(85, 26)
        Me.txtRM0d20.TabIndex = 18
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(25, 344)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(69, 20)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "RM 0.10"
        '
        'txtRM0d10
        '
        Me.txtRM0d10.BackColor = System.Drawing.Color.LightGray
        Me.txtRM0d10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRM0d10.Location = New System.Drawing.Point(129, 340)
        Me.txtRM0d10.MaxLength = 4
        Me.txtRM0d10.Name = "txtRM0d10"
        Me.txtRM0d10.Size = New System.Drawing.Size(85, 26)
        Me.txtRM0d10.TabIndex = 20
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(25, 376)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(69, 20)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "RM 0.05"
        '
        'txtRM0d05
        '
        Me.txtRM0d05.BackColor = System.Drawing.Color.LightGray
        Me.txtRM0d05.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRM0d05.Location = New System.Drawing.Point(129, 372)
        Me.txtRM0d05.MaxLength = 4
        Me.txtRM0d05.Name = "txtRM0d05"
        Me.txtRM0d05.Size = New System.Drawing.Size(85, 26)
        Me.txtRM0d05.TabIndex = 22
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(25, 408)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(69, 20)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "RM 0.01"
        '
        'txtRM0d01
        '
        Me.txtRM0d01.BackColor = System.Drawing.Color.LightGray
        Me.txtRM0d01.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRM0d01.Location = New System.Drawing.Point(129, 404)
        Me.txtRM0d01.MaxLength = 4
        Me.txtRM0d01.Name = "txtRM0d01"
        Me.txtRM0d01.Size = New System.Drawing.Size(85, 26)
        Me.txtRM0d01.TabIndex = 24
        '
        'btCancel
        '
        Me.btCancel.BackColor = System.Drawing.Color.Transparent
        Me.btCancel.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker1.IsActive = False
        DesignerRectTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btCancel.CenterPtTracker = DesignerRectTracker1
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0.0!, 1.0!}
        Me.btCancel.ColorFillBlend = cBlendItems1
        Me.btCancel.Corners.All = CType(10, Short)
        Me.btCancel.Corners.LowerLeft = CType(10, Short)
        Me.btCancel.Corners.LowerRight = CType(10, Short)
        Me.btCancel.Corners.UpperLeft = CType(10, Short)
        Me.btCancel.Corners.UpperRight = CType(10, Short)
        Me.btCancel.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btCancel.FocalPoints.CenterPtX = 0.2!
        Me.btCancel.FocalPoints.CenterPtY = 0.4!
        Me.btCancel.FocalPoints.FocusPtX = 0.0!
        Me.btCancel.FocalPoints.FocusPtY = 0.0!
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btCancel.FocusPtTracker = DesignerRectTracker2
        Me.btCancel.Font = New System.Drawing.Font("Comic Sans MS", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btCancel.ImageIndex = 0
        Me.btCancel.ImageSize = New System.Drawing.Size(56, 56)
        Me.btCancel.Location = New System.Drawing.Point(368, 415)
        Me.btCancel.Margin = New System.Windows.Forms.Padding(0)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Padding = New System.Windows.Forms.Padding(12, 12, 0, 0)
        Me.btCancel.SideImage = My.Resources.Resources.delete_40
        Me.btCancel.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btCancel.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btCancel.Size = New System.Drawing.Size(116, 72)
        Me.btCancel.TabIndex = 31
        Me.btCancel.Text = "Cancel"
        Me.btCancel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btCancel.TextMargin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btCancel.TextShadow = System.Drawing.Color.Black
        Me.btCancel.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btOK
        '
        Me.btOK.BackColor = System.Drawing.Color.Transparent
        Me.btOK.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker3.IsActive = False
        DesignerRectTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker3.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btOK.CenterPtTracker = DesignerRectTracker3
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0.0!, 1.0!}
        Me.btOK.ColorFillBlend = cBlendItems2
        Me.btOK.Corners.All = CType(10, Short)
        Me.btOK.Corners.LowerLeft = CType(10, Short)
        Me.btOK.Corners.LowerRight = CType(10, Short)
        Me.btOK.Corners.UpperLeft = CType(10, Short)
        Me.btOK.Corners.UpperRight = CType(10, Short)
        Me.btOK.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btOK.FocalPoints.CenterPtX = 0.2!
        Me.btOK.FocalPoints.CenterPtY = 0.4!
        Me.btOK.FocalPoints.FocusPtX = 0.0!
        Me.btOK.FocalPoints.FocusPtY = 0.0!
        DesignerRectTracker4.IsActive = False
        DesignerRectTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btOK.FocusPtTracker = DesignerRectTracker4
        Me.btOK.Font = New System.Drawing.Font("Comic Sans MS", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.btOK.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btOK.ImageIndex = 0
        Me.btOK.ImageSize = New System.Drawing.Size(56, 56)
        Me.btOK.Location = New System.Drawing.Point(252, 415)
        Me.btOK.Margin = New System.Windows.Forms.Padding(0)
        Me.btOK.Name = "btOK"
        Me.btOK.Padding = New System.Windows.Forms.Padding(12, 12, 0, 0)
        Me.btOK.SideImage = My.Resources.Resources.Ok_56
        Me.btOK.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btOK.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btOK.Size = New System.Drawing.Size(116, 72)
        Me.btOK.TabIndex = 30
        Me.btOK.Text = "OK"
        Me.btOK.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOK.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btOK.TextMargin = New System.Windows.Forms.Padding(40, 0, 0, 0)
        Me.btOK.TextShadow = System.Drawing.Color.Black
        Me.btOK.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'lbTitle
        '
        Me.lbTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitle.ForeColor = System.Drawing.Color.White
        Me.lbTitle.Location = New System.Drawing.Point(131, 12)
        Me.lbTitle.Name = "lbTitle"
        Me.lbTitle.Size = New System.Drawing.Size(248, 29)
        Me.lbTitle.TabIndex = 0
        Me.lbTitle.Text = "Closing Cash"
        Me.lbTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtTtlCash
        '
        Me.txtTtlCash.BackColor = System.Drawing.SystemColors.ControlDark
        Me.txtTtlCash.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTtlCash.ForeColor = System.Drawing.Color.White
        Me.txtTtlCash.Location = New System.Drawing.Point(354, 51)
        Me.txtTtlCash.Name = "txtTtlCash"
        Me.txtTtlCash.ReadOnly = True
        Me.txtTtlCash.Size = New System.Drawing.Size(130, 26)
        Me.txtTtlCash.TabIndex = 26
        Me.txtTtlCash.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbCashRcv
        '
        Me.lbCashRcv.AutoSize = True
        Me.lbCashRcv.BackColor = System.Drawing.Color.Transparent
        Me.lbCashRcv.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbCashRcv.ForeColor = System.Drawing.Color.White
        Me.lbCashRcv.Location = New System.Drawing.Point(234, 84)
        Me.lbCashRcv.Name = "lbCashRcv"
        Me.lbCashRcv.Size = New System.Drawing.Size(116, 20)
        Me.lbCashRcv.TabIndex = 27
        Me.lbCashRcv.Text = "Cash Received"
        Me.lbCashRcv.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbTtlCash
        '
        Me.lbTtlCash.AutoSize = True
        Me.lbTtlCash.BackColor = System.Drawing.Color.Transparent
        Me.lbTtlCash.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTtlCash.ForeColor = System.Drawing.Color.White
        Me.lbTtlCash.Location = New System.Drawing.Point(221, 54)
        Me.lbTtlCash.Name = "lbTtlCash"
        Me.lbTtlCash.Size = New System.Drawing.Size(129, 20)
        Me.lbTtlCash.TabIndex = 25
        Me.lbTtlCash.Text = "Total Cash Sales"
        '
        'txtCashRcv
        '
        Me.txtCashRcv.BackColor = System.Drawing.SystemColors.ControlDark
        Me.txtCashRcv.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCashRcv.ForeColor = System.Drawing.Color.White
        Me.txtCashRcv.Location = New System.Drawing.Point(354, 81)
        Me.txtCashRcv.Name = "txtCashRcv"
        Me.txtCashRcv.ReadOnly = True
        Me.txtCashRcv.Size = New System.Drawing.Size(130, 26)
        Me.txtCashRcv.TabIndex = 28
        Me.txtCashRcv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CtlPadNum1
        '
        Me.CtlPadNum1.BackColor = System.Drawing.Color.Transparent
        Me.CtlPadNum1.KeyDot = False
        Me.CtlPadNum1.KeyMinus = False
        Me.CtlPadNum1.Location = New System.Drawing.Point(259, 122)
        Me.CtlPadNum1.Name = "CtlPadNum1"
        Me.CtlPadNum1.Size = New System.Drawing.Size(213, 287)
        Me.CtlPadNum1.TabIndex = 29
        Me.CtlPadNum1.TextBoxControl = Nothing
        '
        'dlgOrder_CashCount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.ClientSize = New System.Drawing.Size(510, 503)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtCashRcv)
        Me.Controls.Add(Me.txtTtlCash)
        Me.Controls.Add(Me.lbCashRcv)
        Me.Controls.Add(Me.lbTtlCash)
        Me.Controls.Add(Me.lbTitle)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.CtlPadNum1)
        Me.Controls.Add(Me.txtRM0d01)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtRM0d05)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtRM0d10)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtRM0d20)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtRM0d50)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtRM1d00)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtRM2d00)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtRM5d00)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtRM10d00)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtRM20d00)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtRM50d00)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtRM100d00)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgOrder_CashCount"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cash Count"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtRM100d00 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRM50d00 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtRM20d00 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRM10d00 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtRM5d00 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtRM2d00 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtRM1d00 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtRM0d50 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtRM0d20 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtRM0d10 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtRM0d05 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtRM0d01 As System.Windows.Forms.TextBox
    Friend WithEvents CtlPadNum1 As lorlaVia.ctlPadNum
    Friend WithEvents btCancel As CButtonLib.CButton
    Friend WithEvents btOK As CButtonLib.CButton
    Friend WithEvents lbTitle As System.Windows.Forms.Label
    Friend WithEvents txtTtlCash As System.Windows.Forms.TextBox
    Friend WithEvents lbCashRcv As System.Windows.Forms.Label
    Friend WithEvents lbTtlCash As System.Windows.Forms.Label
    Friend WithEvents txtCashRcv As System.Windows.Forms.TextBox
End Class
