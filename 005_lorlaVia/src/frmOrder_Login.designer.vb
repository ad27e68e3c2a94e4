Partial Class frmOrder_Login
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DesignerRectTracker1 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrder_Login))
        Dim CBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker2 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker3 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker4 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker5 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker6 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker7 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlendItems4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker8 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker9 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlendItems5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker10 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker11 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlendItems6 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker12 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker13 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlendItems7 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker14 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker15 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlendItems8 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker16 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker17 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlendItems9 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker18 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Me.pnlBanner = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPw = New System.Windows.Forms.TextBox()
        Me.lbError = New System.Windows.Forms.Label()
        Me.btOK = New CButtonLib.CButton()
        Me.btShutDown = New CButtonLib.CButton()
        Me.btFormMain = New CButtonLib.CButton()
        Me.btFormOrder = New CButtonLib.CButton()
        Me.txtVersion = New System.Windows.Forms.Label()
        Me.btClockIn = New CButtonLib.CButton()
        Me.btClockOut = New CButtonLib.CButton()
        Me.btFormExit = New CButtonLib.CButton()
        Me.btAbout = New CButtonLib.CButton()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape16 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape15 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape13 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape11 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape9 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape8 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.tmError = New System.Windows.Forms.Timer(Me.components)
        Me.btSync = New CButtonLib.CButton()
        Me.lbDateExpired = New System.Windows.Forms.Label()
        Me.lbClock = New System.Windows.Forms.Label()
        Me.tmClock = New System.Windows.Forms.Timer(Me.components)
        Me.tmFingerPntExit = New System.Windows.Forms.Timer(Me.components)
        Me.lbLastBackup = New System.Windows.Forms.Label()
        Me.tmFlash = New System.Windows.Forms.Timer(Me.components)
        Me.lbSvcStatus = New System.Windows.Forms.Label()
        Me.btRestartSvc = New System.Windows.Forms.Button()
        Me.CtlPadNum1 = New lorlaVia.ctlPadNum()
        Me.lbDemoMode = New System.Windows.Forms.Label()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBanner
        '
        Me.pnlBanner.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlBanner.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlBanner.Location = New System.Drawing.Point(724, 0)
        Me.pnlBanner.Name = "pnlBanner"
        Me.pnlBanner.Size = New System.Drawing.Size(300, 768)
        Me.pnlBanner.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Comic Sans MS", 21.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(264, 155)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(233, 41)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Enter Password"
        '
        'txtPw
        '
        Me.txtPw.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPw.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPw.Location = New System.Drawing.Point(299, 198)
        Me.txtPw.Name = "txtPw"
        Me.txtPw.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPw.Size = New System.Drawing.Size(172, 40)
        Me.txtPw.TabIndex = 12
        '
        'lbError
        '
        Me.lbError.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbError.AutoSize = True
        Me.lbError.BackColor = System.Drawing.Color.Transparent
        Me.lbError.Font = New System.Drawing.Font("Comic Sans MS", 27.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbError.ForeColor = System.Drawing.Color.Maroon
        Me.lbError.Location = New System.Drawing.Point(225, 107)
        Me.lbError.Name = "lbError"
        Me.lbError.Size = New System.Drawing.Size(313, 52)
        Me.lbError.TabIndex = 10
        Me.lbError.Text = "Wrong Password"
        Me.lbError.Visible = False
        '
        'btOK
        '
        Me.btOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOK.BackColor = System.Drawing.Color.Transparent
        Me.btOK.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker1.IsActive = False
        DesignerRectTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btOK.CenterPtTracker = DesignerRectTracker1
        CBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))}
        CBlendItems1.iPoint = New Single() {0!, 0.5954774!, 1!}
        Me.btOK.ColorFillBlend = CBlendItems1
        Me.btOK.Corners.All = CType(10, Short)
        Me.btOK.Corners.LowerLeft = CType(10, Short)
        Me.btOK.Corners.LowerRight = CType(10, Short)
        Me.btOK.Corners.UpperLeft = CType(10, Short)
        Me.btOK.Corners.UpperRight = CType(10, Short)
        Me.btOK.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btOK.FocalPoints.CenterPtX = 0.2238806!
        Me.btOK.FocalPoints.CenterPtY = 0.41666666!
        Me.btOK.FocalPoints.FocusPtX = 0.0R
        Me.btOK.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btOK.FocusPtTracker = DesignerRectTracker2
        Me.btOK.Font = New System.Drawing.Font("Comic Sans MS", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.btOK.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btOK.ImageIndex = 0
        Me.btOK.ImageSize = New System.Drawing.Size(56, 56)
        Me.btOK.Location = New System.Drawing.Point(570, 683)
        Me.btOK.Margin = New System.Windows.Forms.Padding(0)
        Me.btOK.Name = "btOK"
        Me.btOK.Padding = New System.Windows.Forms.Padding(12, 12, 0, 0)
        Me.btOK.SideImage = My.Resources.Resources.Ok_56
        Me.btOK.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btOK.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btOK.Size = New System.Drawing.Size(134, 72)
        Me.btOK.TabIndex = 16
        Me.btOK.Text = "OK"
        Me.btOK.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOK.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btOK.TextMargin = New System.Windows.Forms.Padding(40, 0, 0, 0)
        Me.btOK.TextShadow = System.Drawing.Color.Black
        Me.btOK.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btShutDown
        '
        Me.btShutDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btShutDown.BackColor = System.Drawing.Color.Transparent
        Me.btShutDown.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker3.IsActive = False
        DesignerRectTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker3.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btShutDown.CenterPtTracker = DesignerRectTracker3
        CBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.Maroon, System.Drawing.Color.Red, System.Drawing.Color.White}
        CBlendItems2.iPoint = New Single() {0!, 0.2889447!, 1!}
        Me.btShutDown.ColorFillBlend = CBlendItems2
        Me.btShutDown.Corners.All = CType(10, Short)
        Me.btShutDown.Corners.LowerLeft = CType(10, Short)
        Me.btShutDown.Corners.LowerRight = CType(10, Short)
        Me.btShutDown.Corners.UpperLeft = CType(10, Short)
        Me.btShutDown.Corners.UpperRight = CType(10, Short)
        Me.btShutDown.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btShutDown.FocalPoints.CenterPtX = 0.2!
        Me.btShutDown.FocalPoints.CenterPtY = 0.4!
        Me.btShutDown.FocalPoints.FocusPtX = 0.0R
        Me.btShutDown.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker4.IsActive = False
        DesignerRectTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btShutDown.FocusPtTracker = DesignerRectTracker4
        Me.btShutDown.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btShutDown.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btShutDown.ImageIndex = 0
        Me.btShutDown.ImageSize = New System.Drawing.Size(56, 56)
        Me.btShutDown.Location = New System.Drawing.Point(19, 682)
        Me.btShutDown.Margin = New System.Windows.Forms.Padding(0)
        Me.btShutDown.Name = "btShutDown"
        Me.btShutDown.Padding = New System.Windows.Forms.Padding(12, 12, 0, 0)
        Me.btShutDown.SideImage = My.Resources.Resources.poweroff_64
        Me.btShutDown.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btShutDown.SideImageSize = New System.Drawing.Size(64, 64)
        Me.btShutDown.Size = New System.Drawing.Size(134, 72)
        Me.btShutDown.TabIndex = 8
        Me.btShutDown.Text = "Turn Off"
        Me.btShutDown.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btShutDown.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btShutDown.TextMargin = New System.Windows.Forms.Padding(50, 0, 0, 0)
        Me.btShutDown.TextShadow = System.Drawing.Color.Black
        Me.btShutDown.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btFormMain
        '
        Me.btFormMain.BackColor = System.Drawing.Color.Transparent
        Me.btFormMain.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker5.IsActive = False
        DesignerRectTracker5.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker5.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btFormMain.CenterPtTracker = DesignerRectTracker5
        CBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.Blue, System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        CBlendItems3.iPoint = New Single() {0!, 0.2647815!, 1!}
        Me.btFormMain.ColorFillBlend = CBlendItems3
        Me.btFormMain.Corners.All = CType(10, Short)
        Me.btFormMain.Corners.LowerLeft = CType(10, Short)
        Me.btFormMain.Corners.LowerRight = CType(10, Short)
        Me.btFormMain.Corners.UpperLeft = CType(10, Short)
        Me.btFormMain.Corners.UpperRight = CType(10, Short)
        Me.btFormMain.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btFormMain.FocalPoints.CenterPtX = 0.2!
        Me.btFormMain.FocalPoints.CenterPtY = 0.4!
        Me.btFormMain.FocalPoints.FocusPtX = 0.0R
        Me.btFormMain.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker6.IsActive = False
        DesignerRectTracker6.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker6.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btFormMain.FocusPtTracker = DesignerRectTracker6
        Me.btFormMain.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFormMain.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btFormMain.ImageIndex = 0
        Me.btFormMain.ImageSize = New System.Drawing.Size(32, 32)
        Me.btFormMain.Location = New System.Drawing.Point(12, 105)
        Me.btFormMain.Margin = New System.Windows.Forms.Padding(0)
        Me.btFormMain.Name = "btFormMain"
        Me.btFormMain.Padding = New System.Windows.Forms.Padding(0, 13, 0, 0)
        Me.btFormMain.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btFormMain.SideImageSize = New System.Drawing.Size(40, 40)
        Me.btFormMain.Size = New System.Drawing.Size(134, 72)
        Me.btFormMain.TabIndex = 2
        Me.btFormMain.Text = "Back Office"
        Me.btFormMain.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFormMain.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btFormMain.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btFormMain.TextShadow = System.Drawing.Color.Black
        Me.btFormMain.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btFormOrder
        '
        Me.btFormOrder.BackColor = System.Drawing.Color.Transparent
        Me.btFormOrder.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker7.IsActive = False
        DesignerRectTracker7.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker7.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btFormOrder.CenterPtTracker = DesignerRectTracker7
        CBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        CBlendItems4.iPoint = New Single() {0!, 0.2647815!, 1!}
        Me.btFormOrder.ColorFillBlend = CBlendItems4
        Me.btFormOrder.Corners.LowerLeft = CType(8, Short)
        Me.btFormOrder.Corners.LowerRight = CType(10, Short)
        Me.btFormOrder.Corners.UpperLeft = CType(10, Short)
        Me.btFormOrder.Corners.UpperRight = CType(8, Short)
        Me.btFormOrder.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btFormOrder.FocalPoints.CenterPtX = 0.2!
        Me.btFormOrder.FocalPoints.CenterPtY = 0.4!
        Me.btFormOrder.FocalPoints.FocusPtX = 0.0R
        Me.btFormOrder.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker8.IsActive = False
        DesignerRectTracker8.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker8.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btFormOrder.FocusPtTracker = DesignerRectTracker8
        Me.btFormOrder.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFormOrder.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btFormOrder.ImageIndex = 0
        Me.btFormOrder.ImageSize = New System.Drawing.Size(32, 32)
        Me.btFormOrder.Location = New System.Drawing.Point(12, 25)
        Me.btFormOrder.Margin = New System.Windows.Forms.Padding(0)
        Me.btFormOrder.Name = "btFormOrder"
        Me.btFormOrder.Padding = New System.Windows.Forms.Padding(0, 13, 0, 0)
        Me.btFormOrder.SideImage = My.Resources.Resources.checkbox_56
        Me.btFormOrder.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btFormOrder.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btFormOrder.Size = New System.Drawing.Size(134, 72)
        Me.btFormOrder.TabIndex = 1
        Me.btFormOrder.Text = "POS"
        Me.btFormOrder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFormOrder.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btFormOrder.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btFormOrder.TextShadow = System.Drawing.Color.Black
        Me.btFormOrder.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'txtVersion
        '
        Me.txtVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtVersion.BackColor = System.Drawing.Color.Transparent
        Me.txtVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVersion.ForeColor = System.Drawing.Color.Maroon
        Me.txtVersion.Location = New System.Drawing.Point(165, 657)
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.Size = New System.Drawing.Size(384, 50)
        Me.txtVersion.TabIndex = 15
        Me.txtVersion.Text = "txtVersion" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "txtVersion"
        '
        'btClockIn
        '
        Me.btClockIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btClockIn.BackColor = System.Drawing.Color.Transparent
        Me.btClockIn.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker9.IsActive = False
        DesignerRectTracker9.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker9.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btClockIn.CenterPtTracker = DesignerRectTracker9
        CBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.Green, System.Drawing.Color.Lime, System.Drawing.Color.White}
        CBlendItems5.iPoint = New Single() {0!, 0.5954774!, 1!}
        Me.btClockIn.ColorFillBlend = CBlendItems5
        Me.btClockIn.Corners.All = CType(10, Short)
        Me.btClockIn.Corners.LowerLeft = CType(10, Short)
        Me.btClockIn.Corners.LowerRight = CType(10, Short)
        Me.btClockIn.Corners.UpperLeft = CType(10, Short)
        Me.btClockIn.Corners.UpperRight = CType(10, Short)
        Me.btClockIn.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btClockIn.FocalPoints.CenterPtX = 0.2!
        Me.btClockIn.FocalPoints.CenterPtY = 0.4!
        Me.btClockIn.FocalPoints.FocusPtX = 0.0R
        Me.btClockIn.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker10.IsActive = False
        DesignerRectTracker10.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker10.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btClockIn.FocusPtTracker = DesignerRectTracker10
        Me.btClockIn.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btClockIn.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btClockIn.ImageIndex = 0
        Me.btClockIn.ImageSize = New System.Drawing.Size(56, 56)
        Me.btClockIn.Location = New System.Drawing.Point(19, 501)
        Me.btClockIn.Margin = New System.Windows.Forms.Padding(0)
        Me.btClockIn.Name = "btClockIn"
        Me.btClockIn.Padding = New System.Windows.Forms.Padding(12, 12, 0, 0)
        Me.btClockIn.SideImage = My.Resources.Resources.clock_128
        Me.btClockIn.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btClockIn.SideImageSize = New System.Drawing.Size(64, 64)
        Me.btClockIn.Size = New System.Drawing.Size(134, 72)
        Me.btClockIn.TabIndex = 6
        Me.btClockIn.Text = "Clock In"
        Me.btClockIn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btClockIn.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btClockIn.TextMargin = New System.Windows.Forms.Padding(50, 0, 0, 0)
        Me.btClockIn.TextShadow = System.Drawing.Color.Black
        Me.btClockIn.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btClockOut
        '
        Me.btClockOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btClockOut.BackColor = System.Drawing.Color.Transparent
        Me.btClockOut.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker11.IsActive = False
        DesignerRectTracker11.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker11.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btClockOut.CenterPtTracker = DesignerRectTracker11
        CBlendItems6.iColor = New System.Drawing.Color() {System.Drawing.Color.Green, System.Drawing.Color.Lime, System.Drawing.Color.White}
        CBlendItems6.iPoint = New Single() {0!, 0.5954774!, 1!}
        Me.btClockOut.ColorFillBlend = CBlendItems6
        Me.btClockOut.Corners.All = CType(10, Short)
        Me.btClockOut.Corners.LowerLeft = CType(10, Short)
        Me.btClockOut.Corners.LowerRight = CType(10, Short)
        Me.btClockOut.Corners.UpperLeft = CType(10, Short)
        Me.btClockOut.Corners.UpperRight = CType(10, Short)
        Me.btClockOut.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btClockOut.FocalPoints.CenterPtX = 0.2!
        Me.btClockOut.FocalPoints.CenterPtY = 0.4!
        Me.btClockOut.FocalPoints.FocusPtX = 0.0R
        Me.btClockOut.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker12.IsActive = False
        DesignerRectTracker12.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker12.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btClockOut.FocusPtTracker = DesignerRectTracker12
        Me.btClockOut.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btClockOut.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btClockOut.ImageIndex = 0
        Me.btClockOut.ImageSize = New System.Drawing.Size(56, 56)
        Me.btClockOut.Location = New System.Drawing.Point(19, 588)
        Me.btClockOut.Margin = New System.Windows.Forms.Padding(0)
        Me.btClockOut.Name = "btClockOut"
        Me.btClockOut.Padding = New System.Windows.Forms.Padding(12, 12, 0, 0)
        Me.btClockOut.SideImage = My.Resources.Resources.clock_128
        Me.btClockOut.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btClockOut.SideImageSize = New System.Drawing.Size(64, 64)
        Me.btClockOut.Size = New System.Drawing.Size(134, 72)
        Me.btClockOut.TabIndex = 7
        Me.btClockOut.Text = "Clock Out"
        Me.btClockOut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btClockOut.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btClockOut.TextMargin = New System.Windows.Forms.Padding(50, 0, 0, 0)
        Me.btClockOut.TextShadow = System.Drawing.Color.Black
        Me.btClockOut.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btFormExit
        '
        Me.btFormExit.BackColor = System.Drawing.Color.Transparent
        Me.btFormExit.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker13.IsActive = False
        DesignerRectTracker13.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker13.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btFormExit.CenterPtTracker = DesignerRectTracker13
        CBlendItems7.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.Blue, System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        CBlendItems7.iPoint = New Single() {0!, 0.2647815!, 1!}
        Me.btFormExit.ColorFillBlend = CBlendItems7
        Me.btFormExit.Corners.All = CType(10, Short)
        Me.btFormExit.Corners.LowerLeft = CType(10, Short)
        Me.btFormExit.Corners.LowerRight = CType(10, Short)
        Me.btFormExit.Corners.UpperLeft = CType(10, Short)
        Me.btFormExit.Corners.UpperRight = CType(10, Short)
        Me.btFormExit.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btFormExit.FocalPoints.CenterPtX = 0.2!
        Me.btFormExit.FocalPoints.CenterPtY = 0.4!
        Me.btFormExit.FocalPoints.FocusPtX = 0.0R
        Me.btFormExit.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker14.IsActive = False
        DesignerRectTracker14.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker14.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btFormExit.FocusPtTracker = DesignerRectTracker14
        Me.btFormExit.Font = New System.Drawing.Font("Comic Sans MS", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFormExit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btFormExit.ImageIndex = 0
        Me.btFormExit.ImageSize = New System.Drawing.Size(32, 32)
        Me.btFormExit.Location = New System.Drawing.Point(12, 183)
        Me.btFormExit.Margin = New System.Windows.Forms.Padding(0)
        Me.btFormExit.Name = "btFormExit"
        Me.btFormExit.Padding = New System.Windows.Forms.Padding(0, 13, 0, 0)
        Me.btFormExit.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btFormExit.SideImageSize = New System.Drawing.Size(40, 40)
        Me.btFormExit.Size = New System.Drawing.Size(134, 72)
        Me.btFormExit.TabIndex = 3
        Me.btFormExit.Text = "Exit"
        Me.btFormExit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFormExit.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btFormExit.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btFormExit.TextShadow = System.Drawing.Color.Black
        Me.btFormExit.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btAbout
        '
        Me.btAbout.BackColor = System.Drawing.Color.Transparent
        Me.btAbout.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker15.IsActive = False
        DesignerRectTracker15.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker15.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btAbout.CenterPtTracker = DesignerRectTracker15
        CBlendItems8.iColor = New System.Drawing.Color() {System.Drawing.Color.Green, System.Drawing.Color.LimeGreen, System.Drawing.Color.LimeGreen}
        CBlendItems8.iPoint = New Single() {0!, 0.5954774!, 1!}
        Me.btAbout.ColorFillBlend = CBlendItems8
        Me.btAbout.Corners.All = CType(10, Short)
        Me.btAbout.Corners.LowerLeft = CType(10, Short)
        Me.btAbout.Corners.LowerRight = CType(10, Short)
        Me.btAbout.Corners.UpperLeft = CType(10, Short)
        Me.btAbout.Corners.UpperRight = CType(10, Short)
        Me.btAbout.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btAbout.FocalPoints.CenterPtX = 0.2!
        Me.btAbout.FocalPoints.CenterPtY = 0.4!
        Me.btAbout.FocalPoints.FocusPtX = 0.0R
        Me.btAbout.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker16.IsActive = False
        DesignerRectTracker16.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker16.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btAbout.FocusPtTracker = DesignerRectTracker16
        Me.btAbout.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAbout.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btAbout.ImageIndex = 0
        Me.btAbout.ImageSize = New System.Drawing.Size(56, 56)
        Me.btAbout.Location = New System.Drawing.Point(12, 275)
        Me.btAbout.Margin = New System.Windows.Forms.Padding(0)
        Me.btAbout.Name = "btAbout"
        Me.btAbout.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btAbout.SideImageSize = New System.Drawing.Size(64, 64)
        Me.btAbout.Size = New System.Drawing.Size(63, 33)
        Me.btAbout.TabIndex = 4
        Me.btAbout.Text = "About"
        Me.btAbout.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btAbout.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btAbout.TextShadow = System.Drawing.Color.Black
        Me.btAbout.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape16, Me.LineShape15, Me.LineShape13, Me.LineShape11, Me.LineShape9, Me.LineShape8})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1024, 768)
        Me.ShapeContainer1.TabIndex = 0
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape16
        '
        Me.LineShape16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineShape16.BorderColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.LineShape16.Cursor = System.Windows.Forms.Cursors.Default
        Me.LineShape16.Name = "LineShape16"
        Me.LineShape16.X1 = 247
        Me.LineShape16.X2 = 270
        Me.LineShape16.Y1 = 543
        Me.LineShape16.Y2 = 562
        '
        'LineShape15
        '
        Me.LineShape15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineShape15.BorderWidth = 2
        Me.LineShape15.Name = "LineShape15"
        Me.LineShape15.X1 = 250
        Me.LineShape15.X2 = 274
        Me.LineShape15.Y1 = 543
        Me.LineShape15.Y2 = 563
        '
        'LineShape13
        '
        Me.LineShape13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineShape13.BorderColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.LineShape13.BorderWidth = 2
        Me.LineShape13.Name = "LineShape13"
        Me.LineShape13.X1 = 271
        Me.LineShape13.X2 = 505
        Me.LineShape13.Y1 = 565
        Me.LineShape13.Y2 = 563
        '
        'LineShape11
        '
        Me.LineShape11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineShape11.BorderColor = System.Drawing.Color.Black
        Me.LineShape11.BorderWidth = 2
        Me.LineShape11.Cursor = System.Windows.Forms.Cursors.Default
        Me.LineShape11.Name = "LineShape11"
        Me.LineShape11.X1 = 248
        Me.LineShape11.X2 = 501
        Me.LineShape11.Y1 = 254
        Me.LineShape11.Y2 = 256
        '
        'LineShape9
        '
        Me.LineShape9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineShape9.BorderColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.LineShape9.BorderWidth = 2
        Me.LineShape9.Name = "LineShape9"
        Me.LineShape9.X1 = 505
        Me.LineShape9.X2 = 505
        Me.LineShape9.Y1 = 256
        Me.LineShape9.Y2 = 562
        '
        'LineShape8
        '
        Me.LineShape8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineShape8.BorderColor = System.Drawing.Color.Black
        Me.LineShape8.BorderWidth = 2
        Me.LineShape8.Cursor = System.Windows.Forms.Cursors.Default
        Me.LineShape8.Name = "LineShape8"
        Me.LineShape8.X1 = 248
        Me.LineShape8.X2 = 248
        Me.LineShape8.Y1 = 255
        Me.LineShape8.Y2 = 543
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = My.Resources.Resources.iconMain_128
        Me.PictureBox2.Location = New System.Drawing.Point(570, -6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(165, 144)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 36
        Me.PictureBox2.TabStop = False
        '
        'tmError
        '
        Me.tmError.Interval = 1000
        '
        'btSync
        '
        Me.btSync.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btSync.BackColor = System.Drawing.Color.Transparent
        Me.btSync.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker17.IsActive = False
        DesignerRectTracker17.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker17.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btSync.CenterPtTracker = DesignerRectTracker17
        CBlendItems9.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.Blue, System.Drawing.Color.White}
        CBlendItems9.iPoint = New Single() {0!, 0.5954774!, 1!}
        Me.btSync.ColorFillBlend = CBlendItems9
        Me.btSync.Corners.All = CType(10, Short)
        Me.btSync.Corners.LowerLeft = CType(10, Short)
        Me.btSync.Corners.LowerRight = CType(10, Short)
        Me.btSync.Corners.UpperLeft = CType(10, Short)
        Me.btSync.Corners.UpperRight = CType(10, Short)
        Me.btSync.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btSync.FocalPoints.CenterPtX = 0.2!
        Me.btSync.FocalPoints.CenterPtY = 0.4!
        Me.btSync.FocalPoints.FocusPtX = 0.0R
        Me.btSync.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker18.IsActive = False
        DesignerRectTracker18.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker18.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btSync.FocusPtTracker = DesignerRectTracker18
        Me.btSync.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSync.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btSync.ImageIndex = 0
        Me.btSync.ImageSize = New System.Drawing.Size(56, 56)
        Me.btSync.Location = New System.Drawing.Point(19, 401)
        Me.btSync.Margin = New System.Windows.Forms.Padding(0)
        Me.btSync.Name = "btSync"
        Me.btSync.Padding = New System.Windows.Forms.Padding(12, 12, 0, 0)
        Me.btSync.SideImage = My.Resources.Resources._1436475680_interact
        Me.btSync.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btSync.SideImageSize = New System.Drawing.Size(60, 60)
        Me.btSync.Size = New System.Drawing.Size(134, 72)
        Me.btSync.TabIndex = 5
        Me.btSync.Text = "Sync"
        Me.btSync.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSync.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btSync.TextMargin = New System.Windows.Forms.Padding(50, 0, 0, 0)
        Me.btSync.TextShadow = System.Drawing.Color.Black
        Me.btSync.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'lbDateExpired
        '
        Me.lbDateExpired.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbDateExpired.AutoSize = True
        Me.lbDateExpired.BackColor = System.Drawing.Color.Transparent
        Me.lbDateExpired.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDateExpired.ForeColor = System.Drawing.Color.Maroon
        Me.lbDateExpired.Location = New System.Drawing.Point(165, 607)
        Me.lbDateExpired.Name = "lbDateExpired"
        Me.lbDateExpired.Size = New System.Drawing.Size(66, 24)
        Me.lbDateExpired.TabIndex = 14
        Me.lbDateExpired.Text = "Label2"
        '
        'lbClock
        '
        Me.lbClock.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbClock.BackColor = System.Drawing.Color.Transparent
        Me.lbClock.Font = New System.Drawing.Font("Comic Sans MS", 21.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbClock.ForeColor = System.Drawing.Color.Maroon
        Me.lbClock.Location = New System.Drawing.Point(165, 706)
        Me.lbClock.Name = "lbClock"
        Me.lbClock.Size = New System.Drawing.Size(384, 40)
        Me.lbClock.TabIndex = 9
        Me.lbClock.Tag = ""
        Me.lbClock.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tmClock
        '
        Me.tmClock.Interval = 1000
        '
        'tmFingerPntExit
        '
        Me.tmFingerPntExit.Interval = 300
        '
        'lbLastBackup
        '
        Me.lbLastBackup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbLastBackup.AutoSize = True
        Me.lbLastBackup.BackColor = System.Drawing.Color.Transparent
        Me.lbLastBackup.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLastBackup.ForeColor = System.Drawing.Color.Maroon
        Me.lbLastBackup.Location = New System.Drawing.Point(165, 632)
        Me.lbLastBackup.Name = "lbLastBackup"
        Me.lbLastBackup.Size = New System.Drawing.Size(66, 24)
        Me.lbLastBackup.TabIndex = 37
        Me.lbLastBackup.Text = "Label2"
        '
        'tmFlash
        '
        Me.tmFlash.Interval = 500
        '
        'lbSvcStatus
        '
        Me.lbSvcStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbSvcStatus.AutoSize = True
        Me.lbSvcStatus.BackColor = System.Drawing.Color.Transparent
        Me.lbSvcStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSvcStatus.ForeColor = System.Drawing.Color.Maroon
        Me.lbSvcStatus.Location = New System.Drawing.Point(165, 580)
        Me.lbSvcStatus.Name = "lbSvcStatus"
        Me.lbSvcStatus.Size = New System.Drawing.Size(66, 24)
        Me.lbSvcStatus.TabIndex = 38
        Me.lbSvcStatus.Text = "Label2"
        Me.lbSvcStatus.Visible = False
        '
        'btRestartSvc
        '
        Me.btRestartSvc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btRestartSvc.BackColor = System.Drawing.Color.Maroon
        Me.btRestartSvc.FlatAppearance.BorderSize = 0
        Me.btRestartSvc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btRestartSvc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btRestartSvc.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btRestartSvc.Location = New System.Drawing.Point(376, 580)
        Me.btRestartSvc.Name = "btRestartSvc"
        Me.btRestartSvc.Size = New System.Drawing.Size(111, 28)
        Me.btRestartSvc.TabIndex = 39
        Me.btRestartSvc.Text = "Start Service"
        Me.btRestartSvc.UseVisualStyleBackColor = False
        Me.btRestartSvc.Visible = False
        '
        'CtlPadNum1
        '
        Me.CtlPadNum1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CtlPadNum1.BackColor = System.Drawing.Color.Transparent
        Me.CtlPadNum1.KeyDot = True
        Me.CtlPadNum1.KeyMinus = False
        Me.CtlPadNum1.Location = New System.Drawing.Point(274, 271)
        Me.CtlPadNum1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CtlPadNum1.Name = "CtlPadNum1"
        Me.CtlPadNum1.Size = New System.Drawing.Size(213, 287)
        Me.CtlPadNum1.TabIndex = 13
        Me.CtlPadNum1.TextBoxControl = Nothing
        '
        'lbDemoMode
        '
        Me.lbDemoMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbDemoMode.AutoSize = True
        Me.lbDemoMode.BackColor = System.Drawing.Color.Transparent
        Me.lbDemoMode.Font = New System.Drawing.Font("Comic Sans MS", 27.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDemoMode.ForeColor = System.Drawing.Color.Maroon
        Me.lbDemoMode.Location = New System.Drawing.Point(248, 25)
        Me.lbDemoMode.Name = "lbDemoMode"
        Me.lbDemoMode.Size = New System.Drawing.Size(264, 52)
        Me.lbDemoMode.TabIndex = 40
        Me.lbDemoMode.Text = "DEMO MODE"
        Me.lbDemoMode.Visible = False
        '
        'frmOrder_Login
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbDemoMode)
        Me.Controls.Add(Me.btRestartSvc)
        Me.Controls.Add(Me.lbSvcStatus)
        Me.Controls.Add(Me.lbLastBackup)
        Me.Controls.Add(Me.btShutDown)
        Me.Controls.Add(Me.lbClock)
        Me.Controls.Add(Me.lbDateExpired)
        Me.Controls.Add(Me.btSync)
        Me.Controls.Add(Me.txtPw)
        Me.Controls.Add(Me.lbError)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtVersion)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btAbout)
        Me.Controls.Add(Me.btClockOut)
        Me.Controls.Add(Me.btClockIn)
        Me.Controls.Add(Me.btFormExit)
        Me.Controls.Add(Me.btFormMain)
        Me.Controls.Add(Me.btFormOrder)
        Me.Controls.Add(Me.pnlBanner)
        Me.Controls.Add(Me.CtlPadNum1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOrder_Login"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmOrder"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
