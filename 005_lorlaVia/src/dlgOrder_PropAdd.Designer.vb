<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgOrder_PropAdd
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgOrder_PropAdd))
        Dim CBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker2 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker3 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker4 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Me.txtProp = New System.Windows.Forms.TextBox()
        Me.lbProp = New System.Windows.Forms.Label()
        Me.pnlProp = New System.Windows.Forms.Panel()
        Me.lbErr = New System.Windows.Forms.Label()
        Me.CtlPadKeyboard1 = New lorlaVia.ctlPadKeyboard()
        Me.btGovTax = New CButtonLib.CButton()
        Me.btSvcChg = New CButtonLib.CButton()
        Me.pnlPrice = New System.Windows.Forms.Panel()
        Me.lbGSTCode = New System.Windows.Forms.Label()
        Me.cbGSTCode = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtPrice = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CtlPadNum1 = New lorlaVia.ctlPadNum()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.btExtInput = New System.Windows.Forms.Button()
        Me.lbClassificationCode = New System.Windows.Forms.Label()
        Me.cbClassificationCode = New DevExpress.XtraEditors.LookUpEdit()
        Me.pnlProp.SuspendLayout()
        Me.pnlPrice.SuspendLayout()
        CType(Me.cbGSTCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbClassificationCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtProp
        '
        Me.txtProp.AcceptsReturn = True
        Me.txtProp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProp.Location = New System.Drawing.Point(102, 19)
        Me.txtProp.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtProp.MaxLength = 40
        Me.txtProp.Name = "txtProp"
        Me.txtProp.Size = New System.Drawing.Size(548, 26)
        Me.txtProp.TabIndex = 2
        '
        'lbProp
        '
        Me.lbProp.AutoSize = True
        Me.lbProp.BackColor = System.Drawing.Color.Transparent
        Me.lbProp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbProp.ForeColor = System.Drawing.Color.White
        Me.lbProp.Location = New System.Drawing.Point(26, 21)
        Me.lbProp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbProp.Name = "lbProp"
        Me.lbProp.Size = New System.Drawing.Size(68, 20)
        Me.lbProp.TabIndex = 0
        Me.lbProp.Text = "Property"
        '
        'pnlProp
        '
        Me.pnlProp.BackColor = System.Drawing.Color.Transparent
        Me.pnlProp.Controls.Add(Me.lbErr)
        Me.pnlProp.Controls.Add(Me.txtProp)
        Me.pnlProp.Controls.Add(Me.CtlPadKeyboard1)
        Me.pnlProp.Controls.Add(Me.lbProp)
        Me.pnlProp.Location = New System.Drawing.Point(18, 42)
        Me.pnlProp.Name = "pnlProp"
        Me.pnlProp.Size = New System.Drawing.Size(655, 359)
        Me.pnlProp.TabIndex = 0
        '
        'lbErr
        '
        Me.lbErr.AutoSize = True
        Me.lbErr.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbErr.ForeColor = System.Drawing.Color.MistyRose
        Me.lbErr.Location = New System.Drawing.Point(136, 319)
        Me.lbErr.Name = "lbErr"
        Me.lbErr.Size = New System.Drawing.Size(363, 39)
        Me.lbErr.TabIndex = 3
        Me.lbErr.Text = "Property is not unique."
        '
        'CtlPadKeyboard1
        '
        Me.CtlPadKeyboard1.BackColor = System.Drawing.Color.Transparent
        Me.CtlPadKeyboard1.Location = New System.Drawing.Point(7, 63)
        Me.CtlPadKeyboard1.Name = "CtlPadKeyboard1"
        Me.CtlPadKeyboard1.Size = New System.Drawing.Size(643, 260)
        Me.CtlPadKeyboard1.SizeSmall = True
        Me.CtlPadKeyboard1.TabIndex = 1
        Me.CtlPadKeyboard1.TextBoxControl = Nothing
        '
        'btGovTax
        '
        Me.btGovTax.BackColor = System.Drawing.Color.Transparent
        Me.btGovTax.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker1.IsActive = False
        DesignerRectTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btGovTax.CenterPtTracker = DesignerRectTracker1
        CBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        CBlendItems1.iPoint = New Single() {0.0!, 0.2647815!, 1.0!}
        Me.btGovTax.ColorFillBlend = CBlendItems1
        Me.btGovTax.Corners.LowerLeft = 8
        Me.btGovTax.Corners.LowerRight = 10
        Me.btGovTax.Corners.UpperLeft = 10
        Me.btGovTax.Corners.UpperRight = 8
        Me.btGovTax.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btGovTax.FocalPoints.CenterPtX = 0.2!
        Me.btGovTax.FocalPoints.CenterPtY = 0.4!
        Me.btGovTax.FocalPoints.FocusPtX = 0R
        Me.btGovTax.FocalPoints.FocusPtY = 0R
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btGovTax.FocusPtTracker = DesignerRectTracker2
        Me.btGovTax.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btGovTax.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btGovTax.ImageIndex = 0
        Me.btGovTax.ImageSize = New System.Drawing.Size(32, 32)
        Me.btGovTax.Location = New System.Drawing.Point(278, 167)
        Me.btGovTax.Margin = New System.Windows.Forms.Padding(0)
        Me.btGovTax.Name = "btGovTax"
        Me.btGovTax.Padding = New System.Windows.Forms.Padding(0, 13, 0, 0)
        Me.btGovTax.SideImage = Global.lorlaVia.My.Resources.Resources.checkbox_56
        Me.btGovTax.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btGovTax.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btGovTax.Size = New System.Drawing.Size(150, 79)
        Me.btGovTax.TabIndex = 5
        Me.btGovTax.Text = "GST (SR)"
        Me.btGovTax.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btGovTax.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btGovTax.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btGovTax.TextShadow = System.Drawing.Color.Black
        Me.btGovTax.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btSvcChg
        '
        Me.btSvcChg.BackColor = System.Drawing.Color.Transparent
        Me.btSvcChg.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker3.IsActive = False
        DesignerRectTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker3.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btSvcChg.CenterPtTracker = DesignerRectTracker3
        CBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        CBlendItems2.iPoint = New Single() {0.0!, 0.2647815!, 1.0!}
        Me.btSvcChg.ColorFillBlend = CBlendItems2
        Me.btSvcChg.Corners.LowerLeft = 8
        Me.btSvcChg.Corners.LowerRight = 10
        Me.btSvcChg.Corners.UpperLeft = 10
        Me.btSvcChg.Corners.UpperRight = 8
        Me.btSvcChg.FillType = CButtonLib.CButton.eFillType.GradientPath
        Me.btSvcChg.FocalPoints.CenterPtX = 0.2!
        Me.btSvcChg.FocalPoints.CenterPtY = 0.4!
        Me.btSvcChg.FocalPoints.FocusPtX = 0R
        Me.btSvcChg.FocalPoints.FocusPtY = 0R
        DesignerRectTracker4.IsActive = True
        DesignerRectTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btSvcChg.FocusPtTracker = DesignerRectTracker4
        Me.btSvcChg.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSvcChg.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btSvcChg.ImageIndex = 0
        Me.btSvcChg.ImageSize = New System.Drawing.Size(32, 32)
        Me.btSvcChg.Location = New System.Drawing.Point(278, 65)
        Me.btSvcChg.Margin = New System.Windows.Forms.Padding(0)
        Me.btSvcChg.Name = "btSvcChg"
        Me.btSvcChg.Padding = New System.Windows.Forms.Padding(0, 13, 0, 0)
        Me.btSvcChg.SideImage = Global.lorlaVia.My.Resources.Resources.checkbox_56
        Me.btSvcChg.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btSvcChg.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btSvcChg.Size = New System.Drawing.Size(150, 79)
        Me.btSvcChg.TabIndex = 3
        Me.btSvcChg.Text = "Service Charge"
        Me.btSvcChg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSvcChg.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btSvcChg.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btSvcChg.TextShadow = System.Drawing.Color.Black
        Me.btSvcChg.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'pnlPrice
        '
        Me.pnlPrice.BackColor = System.Drawing.Color.Transparent
        Me.pnlPrice.Controls.Add(Me.lbClassificationCode)
        Me.pnlPrice.Controls.Add(Me.btGovTax)
        Me.pnlPrice.Controls.Add(Me.lbGSTCode)
        Me.pnlPrice.Controls.Add(Me.cbGSTCode)
        Me.pnlPrice.Controls.Add(Me.btSvcChg)
        Me.pnlPrice.Controls.Add(Me.txtPrice)
        Me.pnlPrice.Controls.Add(Me.Label1)
        Me.pnlPrice.Controls.Add(Me.CtlPadNum1)
        Me.pnlPrice.Controls.Add(Me.cbClassificationCode)
        Me.pnlPrice.Location = New System.Drawing.Point(119, 37)
        Me.pnlPrice.Name = "pnlPrice"
        Me.pnlPrice.Size = New System.Drawing.Size(534, 347)
        Me.pnlPrice.TabIndex = 1
        '
        'lbGSTCode
        '
        Me.lbGSTCode.AutoSize = True
        Me.lbGSTCode.BackColor = System.Drawing.Color.Transparent
        Me.lbGSTCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbGSTCode.ForeColor = System.Drawing.Color.White
        Me.lbGSTCode.Location = New System.Drawing.Point(273, 164)
        Me.lbGSTCode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbGSTCode.Name = "lbGSTCode"
        Me.lbGSTCode.Size = New System.Drawing.Size(112, 25)
        Me.lbGSTCode.TabIndex = 4
        Me.lbGSTCode.Text = "GST Code"
        '
        'cbGSTCode
        '
        Me.cbGSTCode.Location = New System.Drawing.Point(278, 192)
        Me.cbGSTCode.Name = "cbGSTCode"
        Me.cbGSTCode.Properties.Appearance.BackColor = System.Drawing.Color.Blue
        Me.cbGSTCode.Properties.Appearance.BackColor2 = System.Drawing.Color.Navy
        Me.cbGSTCode.Properties.Appearance.Font = New System.Drawing.Font("Comic Sans MS", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbGSTCode.Properties.Appearance.ForeColor = System.Drawing.Color.White
        Me.cbGSTCode.Properties.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.cbGSTCode.Properties.Appearance.Options.UseBackColor = True
        Me.cbGSTCode.Properties.Appearance.Options.UseFont = True
        Me.cbGSTCode.Properties.Appearance.Options.UseForeColor = True
        Me.cbGSTCode.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Comic Sans MS", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbGSTCode.Properties.AppearanceDropDown.Options.UseFont = True
        Me.cbGSTCode.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.cbGSTCode.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbGSTCode.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbGSTCode.Size = New System.Drawing.Size(219, 44)
        Me.cbGSTCode.TabIndex = 6
        '
        'txtPrice
        '
        Me.txtPrice.AcceptsReturn = True
        Me.txtPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrice.Location = New System.Drawing.Point(111, 12)
        Me.txtPrice.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(103, 31)
        Me.txtPrice.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(34, 15)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Price"
        '
        'CtlPadNum1
        '
        Me.CtlPadNum1.BackColor = System.Drawing.Color.Transparent
        Me.CtlPadNum1.KeyDot = True
        Me.CtlPadNum1.KeyMinus = False
        Me.CtlPadNum1.Location = New System.Drawing.Point(23, 50)
        Me.CtlPadNum1.Name = "CtlPadNum1"
        Me.CtlPadNum1.Size = New System.Drawing.Size(218, 290)
        Me.CtlPadNum1.TabIndex = 2
        Me.CtlPadNum1.TextBoxControl = Nothing
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.BackColor = System.Drawing.Color.Red
        Me.Cancel_Button.BackgroundImage = Global.lorlaVia.My.Resources.Resources.img_bt_6
        Me.Cancel_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Font = New System.Drawing.Font("Wingdings 2", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Cancel_Button.ForeColor = System.Drawing.Color.White
        Me.Cancel_Button.Location = New System.Drawing.Point(31, 409)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(89, 48)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "Ñ"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.Color.Transparent
        Me.OK_Button.BackgroundImage = Global.lorlaVia.My.Resources.Resources.img_bt_2
        Me.OK_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.OK_Button.FlatAppearance.BorderSize = 0
        Me.OK_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OK_Button.ForeColor = System.Drawing.Color.White
        Me.OK_Button.Location = New System.Drawing.Point(573, 409)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(89, 48)
        Me.OK_Button.TabIndex = 4
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'btExtInput
        '
        Me.btExtInput.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btExtInput.BackColor = System.Drawing.Color.Transparent
        Me.btExtInput.BackgroundImage = Global.lorlaVia.My.Resources.Resources.img_bt_2
        Me.btExtInput.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btExtInput.FlatAppearance.BorderSize = 0
        Me.btExtInput.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btExtInput.ForeColor = System.Drawing.Color.White
        Me.btExtInput.Location = New System.Drawing.Point(437, 409)
        Me.btExtInput.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btExtInput.Name = "btExtInput"
        Me.btExtInput.Size = New System.Drawing.Size(110, 48)
        Me.btExtInput.TabIndex = 3
        Me.btExtInput.Text = "Chinese"
        Me.btExtInput.UseVisualStyleBackColor = False
        '
        'lbClassificationCode
        '
        Me.lbClassificationCode.AutoSize = True
        Me.lbClassificationCode.BackColor = System.Drawing.Color.Transparent
        Me.lbClassificationCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbClassificationCode.ForeColor = System.Drawing.Color.White
        Me.lbClassificationCode.Location = New System.Drawing.Point(273, 246)
        Me.lbClassificationCode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbClassificationCode.Name = "lbClassificationCode"
        Me.lbClassificationCode.Size = New System.Drawing.Size(197, 25)
        Me.lbClassificationCode.TabIndex = 7
        Me.lbClassificationCode.Text = "Classification Code"
        '
        'cbClassificationCode
        '
        Me.cbClassificationCode.Location = New System.Drawing.Point(278, 274)
        Me.cbClassificationCode.Name = "cbClassificationCode"
        Me.cbClassificationCode.Properties.Appearance.BackColor = System.Drawing.Color.Blue
        Me.cbClassificationCode.Properties.Appearance.BackColor2 = System.Drawing.Color.Navy
        Me.cbClassificationCode.Properties.Appearance.Font = New System.Drawing.Font("Comic Sans MS", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbClassificationCode.Properties.Appearance.ForeColor = System.Drawing.Color.White
        Me.cbClassificationCode.Properties.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.cbClassificationCode.Properties.Appearance.Options.UseBackColor = True
        Me.cbClassificationCode.Properties.Appearance.Options.UseFont = True
        Me.cbClassificationCode.Properties.Appearance.Options.UseForeColor = True
        Me.cbClassificationCode.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Comic Sans MS", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbClassificationCode.Properties.AppearanceDropDown.Options.UseFont = True
        Me.cbClassificationCode.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.cbClassificationCode.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbClassificationCode.Properties.NullText = ""
        Me.cbClassificationCode.Properties.PopupSizeable = False
        Me.cbClassificationCode.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbClassificationCode.Size = New System.Drawing.Size(219, 44)
        Me.cbClassificationCode.TabIndex = 8
        '
        'dlgOrder_PropAdd
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(688, 483)
        Me.Controls.Add(Me.btExtInput)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.pnlPrice)
        Me.Controls.Add(Me.pnlProp)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "dlgOrder_PropAdd"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmOrder_PropAdd"
        Me.pnlProp.ResumeLayout(False)
        Me.pnlProp.PerformLayout()
        Me.pnlPrice.ResumeLayout(False)
        Me.pnlPrice.PerformLayout()
        CType(Me.cbGSTCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbClassificationCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtlPadKeyboard1 As lorlaVia.ctlPadKeyboard
    Friend WithEvents txtProp As System.Windows.Forms.TextBox
    Friend WithEvents lbProp As System.Windows.Forms.Label
    Friend WithEvents CtlPadNum1 As lorlaVia.ctlPadNum
    Friend WithEvents pnlProp As System.Windows.Forms.Panel
    Friend WithEvents pnlPrice As System.Windows.Forms.Panel
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents lbErr As Label
    Friend WithEvents btExtInput As Button
    Friend WithEvents btGovTax As CButtonLib.CButton
    Friend WithEvents btSvcChg As CButtonLib.CButton
    Friend WithEvents cbGSTCode As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lbGSTCode As Label
    Friend WithEvents lbClassificationCode As Label
    Friend WithEvents cbClassificationCode As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents tmChInput As System.Windows.Forms.Timer = Nothing
End Class
