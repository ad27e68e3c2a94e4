<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgCouponCreateAdd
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgCouponCreateAdd))
        Dim cBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker2 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker3 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim cBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker4 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Me.lbName = New System.Windows.Forms.Label()
        Me.btCancel = New CButtonLib.CButton()
        Me.btOK = New CButtonLib.CButton()
        Me.lbValue = New System.Windows.Forms.Label()
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.cbCoupon = New System.Windows.Forms.ComboBox()
        Me.lbSerialNo = New System.Windows.Forms.Label()
        Me.txtSerialNo = New System.Windows.Forms.TextBox()
        Me.lbPrice = New System.Windows.Forms.Label()
        Me.txtPrice = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lbName
        '
        Me.lbName.AutoSize = True
        Me.lbName.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbName.ForeColor = System.Drawing.Color.White
        Me.lbName.Location = New System.Drawing.Point(17, 26)
        Me.lbName.Name = "lbName"
        Me.lbName.Size = New System.Drawing.Size(106, 23)
        Me.lbName.TabIndex = 0
        Me.lbName.Text = "Coupon Name"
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
        cBlendItems1.iPoint = New Single() {0!, 0.366548!, 1!}
        Me.btCancel.ColorFillBlend = cBlendItems1
        Me.btCancel.Corners.LowerLeft = 8
        Me.btCancel.Corners.LowerRight = 10
        Me.btCancel.Corners.UpperLeft = 8
        Me.btCancel.Corners.UpperRight = 8
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.FocalPoints.CenterPtX = 0.54128438234329224R
        Me.btCancel.FocalPoints.CenterPtY = 0.39655169844627379R
        Me.btCancel.FocalPoints.FocusPtX = 0R
        Me.btCancel.FocalPoints.FocusPtY = 0R
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btCancel.FocusPtTracker = DesignerRectTracker2
        Me.btCancel.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btCancel.ImageIndex = 0
        Me.btCancel.ImageSize = New System.Drawing.Size(32, 32)
        Me.btCancel.Location = New System.Drawing.Point(341, 178)
        Me.btCancel.Margin = New System.Windows.Forms.Padding(0)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btCancel.SideImage = My.Resources.Resources.delete_40
        Me.btCancel.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btCancel.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btCancel.Size = New System.Drawing.Size(109, 69)
        Me.btCancel.TabIndex = 7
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
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer))}
        cBlendItems2.iPoint = New Single() {0.0!, 1.0!}
        Me.btOK.ColorFillBlend = cBlendItems2
        Me.btOK.Corners.LowerLeft = 8
        Me.btOK.Corners.LowerRight = 10
        Me.btOK.Corners.UpperLeft = 8
        Me.btOK.Corners.UpperRight = 8
        Me.btOK.FillType = CButtonLib.CButton.eFillType.GradientPath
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
        Me.btOK.Location = New System.Drawing.Point(212, 178)
        Me.btOK.Margin = New System.Windows.Forms.Padding(0)
        Me.btOK.Name = "btOK"
        Me.btOK.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btOK.SideImage = My.Resources.Resources.Ok_56
        Me.btOK.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btOK.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btOK.Size = New System.Drawing.Size(109, 69)
        Me.btOK.TabIndex = 6
        Me.btOK.Text = "OK"
        Me.btOK.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOK.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btOK.TextMargin = New System.Windows.Forms.Padding(40, 0, 0, 0)
        Me.btOK.TextShadow = System.Drawing.Color.Black
        Me.btOK.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'lbValue
        '
        Me.lbValue.AutoSize = True
        Me.lbValue.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbValue.ForeColor = System.Drawing.Color.White
        Me.lbValue.Location = New System.Drawing.Point(17, 64)
        Me.lbValue.Name = "lbValue"
        Me.lbValue.Size = New System.Drawing.Size(105, 23)
        Me.lbValue.TabIndex = 2
        Me.lbValue.Text = "Coupon Value"
        '
        'txtValue
        '
        Me.txtValue.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue.Location = New System.Drawing.Point(139, 61)
        Me.txtValue.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.ReadOnly = True
        Me.txtValue.Size = New System.Drawing.Size(307, 30)
        Me.txtValue.TabIndex = 3
        '
        'cbCoupon
        '
        Me.cbCoupon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCoupon.FormattingEnabled = True
        Me.cbCoupon.Location = New System.Drawing.Point(139, 25)
        Me.cbCoupon.Name = "cbCoupon"
        Me.cbCoupon.Size = New System.Drawing.Size(307, 28)
        Me.cbCoupon.TabIndex = 1
        '
        'lbSerialNo
        '
        Me.lbSerialNo.AutoSize = True
        Me.lbSerialNo.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSerialNo.ForeColor = System.Drawing.Color.White
        Me.lbSerialNo.Location = New System.Drawing.Point(17, 138)
        Me.lbSerialNo.Name = "lbSerialNo"
        Me.lbSerialNo.Size = New System.Drawing.Size(81, 23)
        Me.lbSerialNo.TabIndex = 4
        Me.lbSerialNo.Text = "Serial No"
        '
        'txtSerialNo
        '
        Me.txtSerialNo.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSerialNo.Location = New System.Drawing.Point(139, 135)
        Me.txtSerialNo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtSerialNo.Name = "txtSerialNo"
        Me.txtSerialNo.Size = New System.Drawing.Size(307, 30)
        Me.txtSerialNo.TabIndex = 5
        '
        'lbPrice
        '
        Me.lbPrice.AutoSize = True
        Me.lbPrice.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPrice.ForeColor = System.Drawing.Color.White
        Me.lbPrice.Location = New System.Drawing.Point(17, 101)
        Me.lbPrice.Name = "lbPrice"
        Me.lbPrice.Size = New System.Drawing.Size(102, 23)
        Me.lbPrice.TabIndex = 8
        Me.lbPrice.Text = "Selling Price"
        '
        'txtPrice
        '
        Me.txtPrice.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrice.Location = New System.Drawing.Point(139, 98)
        Me.txtPrice.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.ReadOnly = True
        Me.txtPrice.Size = New System.Drawing.Size(307, 30)
        Me.txtPrice.TabIndex = 9
        '
        'dlgCouponCreateAdd
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(469, 267)
        Me.Controls.Add(Me.lbPrice)
        Me.Controls.Add(Me.txtPrice)
        Me.Controls.Add(Me.lbSerialNo)
        Me.Controls.Add(Me.txtSerialNo)
        Me.Controls.Add(Me.cbCoupon)
        Me.Controls.Add(Me.lbValue)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.lbName)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgCouponCreateAdd"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgOrderCst"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbName As Label
    Friend WithEvents btCancel As CButtonLib.CButton
    Friend WithEvents btOK As CButtonLib.CButton
    Friend WithEvents lbValue As Label
    Friend WithEvents txtValue As TextBox
    Friend WithEvents cbCoupon As ComboBox
    Friend WithEvents lbSerialNo As Label
    Friend WithEvents txtSerialNo As TextBox
    Friend WithEvents lbPrice As Label
    Friend WithEvents txtPrice As TextBox
End Class
