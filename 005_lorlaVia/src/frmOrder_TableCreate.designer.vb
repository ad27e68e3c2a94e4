<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrder_TableCreate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrder_TableCreate))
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
        Me.cmMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NewRoundTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewSqualTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewRectangleTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableNumberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.btExit = New CButtonLib.CButton()
        Me.btOK = New CButtonLib.CButton()
        Me.tmLogout = New System.Windows.Forms.Timer(Me.components)
        Me.btEOrderList = New CButtonLib.CButton()
        Me.btLoad = New System.Windows.Forms.Button()
        Me.btSave = New System.Windows.Forms.Button()
        Me.btPlanImage = New System.Windows.Forms.Button()
        Me.btClear = New System.Windows.Forms.Button()
        Me.pnlTemplete = New System.Windows.Forms.Panel()
        Me.tmEorder = New System.Windows.Forms.Timer(Me.components)
        Me.btGenQR = New CButtonLib.CButton()
        Me.btNfcTag = New CButtonLib.CButton()
        Me.btTemplete = New CButtonLib.CButton()
        Me.cmMain.SuspendLayout()
        Me.pnlTemplete.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmMain
        '
        Me.cmMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewRoundTableToolStripMenuItem, Me.NewSqualTableToolStripMenuItem, Me.NewRectangleTableToolStripMenuItem, Me.ToolStripSeparator1, Me.DeleteTableToolStripMenuItem, Me.TableNumberToolStripMenuItem})
        Me.cmMain.Name = "cmMain"
        Me.cmMain.Size = New System.Drawing.Size(184, 120)
        '
        'NewRoundTableToolStripMenuItem
        '
        Me.NewRoundTableToolStripMenuItem.Name = "NewRoundTableToolStripMenuItem"
        Me.NewRoundTableToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.NewRoundTableToolStripMenuItem.Text = "New Round Table"
        '
        'NewSqualTableToolStripMenuItem
        '
        Me.NewSqualTableToolStripMenuItem.Name = "NewSqualTableToolStripMenuItem"
        Me.NewSqualTableToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.NewSqualTableToolStripMenuItem.Text = "New Square Table"
        '
        'NewRectangleTableToolStripMenuItem
        '
        Me.NewRectangleTableToolStripMenuItem.Name = "NewRectangleTableToolStripMenuItem"
        Me.NewRectangleTableToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.NewRectangleTableToolStripMenuItem.Text = "New Rectangle Table"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(180, 6)
        '
        'DeleteTableToolStripMenuItem
        '
        Me.DeleteTableToolStripMenuItem.Name = "DeleteTableToolStripMenuItem"
        Me.DeleteTableToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.DeleteTableToolStripMenuItem.Text = "Delete Table"
        '
        'TableNumberToolStripMenuItem
        '
        Me.TableNumberToolStripMenuItem.Name = "TableNumberToolStripMenuItem"
        Me.TableNumberToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.TableNumberToolStripMenuItem.Text = "Property"
        '
        'tmRefresh
        '
        '
        'btExit
        '
        Me.btExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btExit.BackColor = System.Drawing.Color.Transparent
        Me.btExit.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker1.IsActive = False
        DesignerRectTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btExit.CenterPtTracker = DesignerRectTracker1
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0.0!, 0.366548!, 1.0!}
        Me.btExit.ColorFillBlend = cBlendItems1
        Me.btExit.Corners.All = CType(0, Short)
        Me.btExit.FocalPoints.CenterPtX = 0.54128438234329224R
        Me.btExit.FocalPoints.CenterPtY = 0.3965516984462738R
        Me.btExit.FocalPoints.FocusPtX = 0R
        Me.btExit.FocalPoints.FocusPtY = 0R
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btExit.FocusPtTracker = DesignerRectTracker2
        Me.btExit.Font = New System.Drawing.Font("Comic Sans MS", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.btExit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btExit.ImageIndex = 0
        Me.btExit.ImageSize = New System.Drawing.Size(32, 32)
        Me.btExit.Location = New System.Drawing.Point(692, 539)
        Me.btExit.Margin = New System.Windows.Forms.Padding(0)
        Me.btExit.Name = "btExit"
        Me.btExit.SideImage = My.Resources.Resources.exit_48
        Me.btExit.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btExit.Size = New System.Drawing.Size(109, 58)
        Me.btExit.TabIndex = 2
        Me.btExit.Text = "Exit"
        Me.btExit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btExit.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btExit.TextMargin = New System.Windows.Forms.Padding(50, 0, 0, 0)
        Me.btExit.TextShadow = System.Drawing.Color.Black
        Me.btExit.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btOK
        '
        Me.btOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOK.BackColor = System.Drawing.Color.Transparent
        Me.btOK.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker3.IsActive = False
        DesignerRectTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker3.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btOK.CenterPtTracker = DesignerRectTracker3
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0.0!, 1.0!}
        Me.btOK.ColorFillBlend = cBlendItems2
        Me.btOK.Corners.All = CType(0, Short)
        Me.btOK.FillType = CButtonLib.CButton.eFillType.fHorizontal2
        Me.btOK.FocalPoints.CenterPtX = 0.20000000298023224R
        Me.btOK.FocalPoints.CenterPtY = 0.40000000596046448R
        Me.btOK.FocalPoints.FocusPtX = 0R
        Me.btOK.FocalPoints.FocusPtY = 0R
        DesignerRectTracker4.IsActive = False
        DesignerRectTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btOK.FocusPtTracker = DesignerRectTracker4
        Me.btOK.Font = New System.Drawing.Font("Comic Sans MS", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.btOK.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btOK.ImageIndex = 0
        Me.btOK.ImageSize = New System.Drawing.Size(56, 56)
        Me.btOK.Location = New System.Drawing.Point(692, 478)
        Me.btOK.Margin = New System.Windows.Forms.Padding(0)
        Me.btOK.Name = "btOK"
        Me.btOK.SideImage = My.Resources.Resources.Ok_56
        Me.btOK.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btOK.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btOK.Size = New System.Drawing.Size(109, 58)
        Me.btOK.TabIndex = 1
        Me.btOK.Text = "OK"
        Me.btOK.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOK.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btOK.TextMargin = New System.Windows.Forms.Padding(40, 0, 0, 0)
        Me.btOK.TextShadow = System.Drawing.Color.Black
        Me.btOK.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'tmLogout
        '
        '
        'btEOrderList
        '
        Me.btEOrderList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btEOrderList.BackColor = System.Drawing.Color.Transparent
        Me.btEOrderList.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker5.IsActive = False
        DesignerRectTracker5.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker5.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btEOrderList.CenterPtTracker = DesignerRectTracker5
        cBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer))}
        cBlendItems3.iPoint = New Single() {0.0!, 1.0!}
        Me.btEOrderList.ColorFillBlend = cBlendItems3
        Me.btEOrderList.Corners.All = CType(0, Short)
        Me.btEOrderList.FillType = CButtonLib.CButton.eFillType.fHorizontal2
        Me.btEOrderList.FocalPoints.CenterPtX = 0.23239436745643616R
        Me.btEOrderList.FocalPoints.CenterPtY = 0.44827586412429811R
        Me.btEOrderList.FocalPoints.FocusPtX = 0R
        Me.btEOrderList.FocalPoints.FocusPtY = 0R
        DesignerRectTracker6.IsActive = False
        DesignerRectTracker6.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker6.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btEOrderList.FocusPtTracker = DesignerRectTracker6
        Me.btEOrderList.Font = New System.Drawing.Font("Comic Sans MS", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.btEOrderList.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btEOrderList.ImageIndex = 0
        Me.btEOrderList.ImageSize = New System.Drawing.Size(56, 56)
        Me.btEOrderList.Location = New System.Drawing.Point(692, 417)
        Me.btEOrderList.Margin = New System.Windows.Forms.Padding(0)
        Me.btEOrderList.Name = "btEOrderList"
        Me.btEOrderList.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btEOrderList.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btEOrderList.Size = New System.Drawing.Size(109, 58)
        Me.btEOrderList.TabIndex = 0
        Me.btEOrderList.Text = "EOrder"
        Me.btEOrderList.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btEOrderList.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btEOrderList.TextMargin = New System.Windows.Forms.Padding(5)
        Me.btEOrderList.TextShadow = System.Drawing.Color.Black
        Me.btEOrderList.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btLoad
        '
        Me.btLoad.BackColor = System.Drawing.SystemColors.Control
        Me.btLoad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLoad.Location = New System.Drawing.Point(1, 92)
        Me.btLoad.Name = "btLoad"
        Me.btLoad.Size = New System.Drawing.Size(145, 31)
        Me.btLoad.TabIndex = 3
        Me.btLoad.Text = "Load Templete"
        Me.btLoad.UseVisualStyleBackColor = False
        '
        'btSave
        '
        Me.btSave.BackColor = System.Drawing.SystemColors.Control
        Me.btSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSave.Location = New System.Drawing.Point(1, 129)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(145, 31)
        Me.btSave.TabIndex = 4
        Me.btSave.Text = "Save Templete"
        Me.btSave.UseVisualStyleBackColor = False
        '
        'btPlanImage
        '
        Me.btPlanImage.BackColor = System.Drawing.SystemColors.Control
        Me.btPlanImage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPlanImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPlanImage.Location = New System.Drawing.Point(0, 4)
        Me.btPlanImage.Name = "btPlanImage"
        Me.btPlanImage.Size = New System.Drawing.Size(145, 31)
        Me.btPlanImage.TabIndex = 5
        Me.btPlanImage.Text = "Add Plan Image"
        Me.btPlanImage.UseVisualStyleBackColor = False
        '
        'btClear
        '
        Me.btClear.BackColor = System.Drawing.SystemColors.Control
        Me.btClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btClear.Location = New System.Drawing.Point(1, 41)
        Me.btClear.Name = "btClear"
        Me.btClear.Size = New System.Drawing.Size(145, 31)
        Me.btClear.TabIndex = 6
        Me.btClear.Text = "Clear Plan Image"
        Me.btClear.UseVisualStyleBackColor = False
        '
        'pnlTemplete
        '
        Me.pnlTemplete.Controls.Add(Me.btLoad)
        Me.pnlTemplete.Controls.Add(Me.btSave)
        Me.pnlTemplete.Controls.Add(Me.btPlanImage)
        Me.pnlTemplete.Controls.Add(Me.btClear)
        Me.pnlTemplete.Location = New System.Drawing.Point(542, 310)
        Me.pnlTemplete.Name = "pnlTemplete"
        Me.pnlTemplete.Size = New System.Drawing.Size(147, 165)
        Me.pnlTemplete.TabIndex = 8
        Me.pnlTemplete.Visible = False
        '
        'tmEorder
        '
        '
        'btGenQR
        '
        Me.btGenQR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btGenQR.BackColor = System.Drawing.Color.Transparent
        Me.btGenQR.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker7.IsActive = False
        DesignerRectTracker7.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker7.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btGenQR.CenterPtTracker = DesignerRectTracker7
        cBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer))}
        cBlendItems4.iPoint = New Single() {0.0!, 1.0!}
        Me.btGenQR.ColorFillBlend = cBlendItems4
        Me.btGenQR.Corners.All = CType(0, Short)
        Me.btGenQR.FillType = CButtonLib.CButton.eFillType.fHorizontal2
        Me.btGenQR.FocalPoints.CenterPtX = 0.23239436745643616R
        Me.btGenQR.FocalPoints.CenterPtY = 0.44827586412429811R
        Me.btGenQR.FocalPoints.FocusPtX = 0R
        Me.btGenQR.FocalPoints.FocusPtY = 0R
        DesignerRectTracker8.IsActive = False
        DesignerRectTracker8.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker8.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btGenQR.FocusPtTracker = DesignerRectTracker8
        Me.btGenQR.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btGenQR.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btGenQR.ImageIndex = 0
        Me.btGenQR.ImageSize = New System.Drawing.Size(56, 56)
        Me.btGenQR.Location = New System.Drawing.Point(692, 355)
        Me.btGenQR.Margin = New System.Windows.Forms.Padding(0)
        Me.btGenQR.Name = "btGenQR"
        Me.btGenQR.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btGenQR.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btGenQR.Size = New System.Drawing.Size(109, 58)
        Me.btGenQR.TabIndex = 9
        Me.btGenQR.Text = "Gen QR"
        Me.btGenQR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btGenQR.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btGenQR.TextMargin = New System.Windows.Forms.Padding(5)
        Me.btGenQR.TextShadow = System.Drawing.Color.Black
        Me.btGenQR.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btNfcTag
        '
        Me.btNfcTag.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btNfcTag.BackColor = System.Drawing.Color.Transparent
        Me.btNfcTag.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker9.IsActive = False
        DesignerRectTracker9.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker9.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btNfcTag.CenterPtTracker = DesignerRectTracker9
        cBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer))}
        cBlendItems5.iPoint = New Single() {0.0!, 1.0!}
        Me.btNfcTag.ColorFillBlend = cBlendItems5
        Me.btNfcTag.Corners.All = CType(0, Short)
        Me.btNfcTag.FillType = CButtonLib.CButton.eFillType.fHorizontal2
        Me.btNfcTag.FocalPoints.CenterPtX = 0.23239436745643616R
        Me.btNfcTag.FocalPoints.CenterPtY = 0.44827586412429811R
        Me.btNfcTag.FocalPoints.FocusPtX = 0R
        Me.btNfcTag.FocalPoints.FocusPtY = 0R
        DesignerRectTracker10.IsActive = False
        DesignerRectTracker10.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker10.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btNfcTag.FocusPtTracker = DesignerRectTracker10
        Me.btNfcTag.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btNfcTag.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btNfcTag.ImageIndex = 0
        Me.btNfcTag.ImageSize = New System.Drawing.Size(56, 56)
        Me.btNfcTag.Location = New System.Drawing.Point(692, 294)
        Me.btNfcTag.Margin = New System.Windows.Forms.Padding(0)
        Me.btNfcTag.Name = "btNfcTag"
        Me.btNfcTag.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btNfcTag.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btNfcTag.Size = New System.Drawing.Size(109, 58)
        Me.btNfcTag.TabIndex = 10
        Me.btNfcTag.Text = "NFC"
        Me.btNfcTag.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btNfcTag.TextMargin = New System.Windows.Forms.Padding(5)
        Me.btNfcTag.TextShadow = System.Drawing.Color.Black
        Me.btNfcTag.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btTemplete
        '
        Me.btTemplete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btTemplete.BackColor = System.Drawing.SystemColors.Control
        Me.btTemplete.BorderColor = System.Drawing.Color.Black
        DesignerRectTracker11.IsActive = False
        DesignerRectTracker11.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker11.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btTemplete.CenterPtTracker = DesignerRectTracker11
        cBlendItems6.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer))}
        cBlendItems6.iPoint = New Single() {0.0!, 1.0!}
        Me.btTemplete.ColorFillBlend = cBlendItems6
        Me.btTemplete.Corners.All = CType(0, Short)
        Me.btTemplete.FillType = CButtonLib.CButton.eFillType.Solid
        Me.btTemplete.FocalPoints.CenterPtX = 0R
        Me.btTemplete.FocalPoints.CenterPtY = 0R
        Me.btTemplete.FocalPoints.FocusPtX = 0R
        Me.btTemplete.FocalPoints.FocusPtY = 0R
        DesignerRectTracker12.IsActive = False
        DesignerRectTracker12.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker12.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btTemplete.FocusPtTracker = DesignerRectTracker12
        Me.btTemplete.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btTemplete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btTemplete.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btTemplete.ImageIndex = 0
        Me.btTemplete.ImageSize = New System.Drawing.Size(56, 56)
        Me.btTemplete.Location = New System.Drawing.Point(692, 478)
        Me.btTemplete.Margin = New System.Windows.Forms.Padding(0)
        Me.btTemplete.Name = "btTemplete"
        Me.btTemplete.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btTemplete.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btTemplete.Size = New System.Drawing.Size(109, 58)
        Me.btTemplete.TabIndex = 11
        Me.btTemplete.Text = "Table Plan Templete"
        Me.btTemplete.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btTemplete.TextMargin = New System.Windows.Forms.Padding(5)
        Me.btTemplete.TextShadow = System.Drawing.Color.Black
        Me.btTemplete.TextShadowShow = False
        Me.btTemplete.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'frmOrder_TableCreate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.ContextMenuStrip = Me.cmMain
        Me.Controls.Add(Me.btTemplete)
        Me.Controls.Add(Me.btNfcTag)
        Me.Controls.Add(Me.btGenQR)
        Me.Controls.Add(Me.pnlTemplete)
        Me.Controls.Add(Me.btEOrderList)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmOrder_TableCreate"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Exit"
        Me.cmMain.ResumeLayout(False)
        Me.pnlTemplete.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NewRoundTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewSqualTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewRectangleTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TableNumberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmRefresh As System.Windows.Forms.Timer
    Friend WithEvents btExit As CButtonLib.CButton
    Friend WithEvents btOK As CButtonLib.CButton
    Friend WithEvents tmLogout As System.Windows.Forms.Timer
    Friend WithEvents btEOrderList As CButtonLib.CButton
    Friend WithEvents btLoad As System.Windows.Forms.Button
    Friend WithEvents btSave As System.Windows.Forms.Button
    Friend WithEvents btPlanImage As System.Windows.Forms.Button
    Friend WithEvents btClear As System.Windows.Forms.Button
    Friend WithEvents pnlTemplete As System.Windows.Forms.Panel
    Friend WithEvents tmEorder As System.Windows.Forms.Timer
    Friend WithEvents btGenQR As CButtonLib.CButton
    Friend WithEvents btNfcTag As CButtonLib.CButton
    Friend WithEvents btTemplete As CButtonLib.CButton
End Class
