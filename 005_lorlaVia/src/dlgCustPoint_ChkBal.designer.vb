<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgCustPoint_ChkBal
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
        Dim DesignerRectTracker1 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgCustPoint_ChkBal))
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
        Me.txtCustName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btCancel = New CButtonLib.CButton()
        Me.btOK = New CButtonLib.CButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtBalInPoint = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtBalInAmt = New System.Windows.Forms.TextBox()
        Me.btSelCust = New CButtonLib.CButton()
        Me.btScanCard = New CButtonLib.CButton()
        Me.SuspendLayout()
        '
        'txtCustName
        '
        Me.txtCustName.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustName.Location = New System.Drawing.Point(166, 72)
        Me.txtCustName.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtCustName.Name = "txtCustName"
        Me.txtCustName.ReadOnly = True
        Me.txtCustName.Size = New System.Drawing.Size(271, 30)
        Me.txtCustName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(13, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(122, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Customer Name"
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
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.FocalPoints.CenterPtX = 0.5412844!
        Me.btCancel.FocalPoints.CenterPtY = 0.3965517!
        Me.btCancel.FocalPoints.FocusPtX = 0.0!
        Me.btCancel.FocalPoints.FocusPtY = 0.0!
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btCancel.FocusPtTracker = DesignerRectTracker2
        Me.btCancel.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btCancel.ImageIndex = 0
        Me.btCancel.ImageSize = New System.Drawing.Size(32, 32)
        Me.btCancel.Location = New System.Drawing.Point(511, 276)
        Me.btCancel.Margin = New System.Windows.Forms.Padding(0)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btCancel.SideImage = My.Resources.Resources.delete_40
        Me.btCancel.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btCancel.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btCancel.Size = New System.Drawing.Size(109, 79)
        Me.btCancel.TabIndex = 9
        Me.btCancel.Text = "Close"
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
        Me.btOK.FillType = CButtonLib.CButton.eFillType.LinearGradient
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
        Me.btOK.Location = New System.Drawing.Point(370, 276)
        Me.btOK.Margin = New System.Windows.Forms.Padding(0)
        Me.btOK.Name = "btOK"
        Me.btOK.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btOK.SideImage = My.Resources.Resources.Ok_56
        Me.btOK.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btOK.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btOK.Size = New System.Drawing.Size(109, 79)
        Me.btOK.TabIndex = 8
        Me.btOK.Text = "OK"
        Me.btOK.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOK.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btOK.TextMargin = New System.Windows.Forms.Padding(40, 0, 0, 0)
        Me.btOK.TextShadow = System.Drawing.Color.Black
        Me.btOK.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        Me.btOK.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(13, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 23)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Balance In Point"
        '
        'txtBalInPoint
        '
        Me.txtBalInPoint.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBalInPoint.Location = New System.Drawing.Point(166, 125)
        Me.txtBalInPoint.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtBalInPoint.Name = "txtBalInPoint"
        Me.txtBalInPoint.ReadOnly = True
        Me.txtBalInPoint.Size = New System.Drawing.Size(271, 30)
        Me.txtBalInPoint.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(13, 183)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(146, 23)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Balance In Amount"
        '
        'txtBalInAmt
        '
        Me.txtBalInAmt.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBalInAmt.Location = New System.Drawing.Point(166, 180)
        Me.txtBalInAmt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtBalInAmt.Name = "txtBalInAmt"
        Me.txtBalInAmt.ReadOnly = True
        Me.txtBalInAmt.Size = New System.Drawing.Size(271, 30)
        Me.txtBalInAmt.TabIndex = 5
        '
        'btSelCust
        '
        Me.btSelCust.BackColor = System.Drawing.Color.Transparent
        Me.btSelCust.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker5.IsActive = False
        DesignerRectTracker5.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker5.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btSelCust.CenterPtTracker = DesignerRectTracker5
        cBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.Blue, System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        cBlendItems3.iPoint = New Single() {0.0!, 0.2647815!, 1.0!}
        Me.btSelCust.ColorFillBlend = cBlendItems3
        Me.btSelCust.Corners.LowerLeft = 8
        Me.btSelCust.Corners.LowerRight = 10
        Me.btSelCust.Corners.UpperLeft = 8
        Me.btSelCust.Corners.UpperRight = 8
        Me.btSelCust.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btSelCust.FocalPoints.CenterPtX = 0.2!
        Me.btSelCust.FocalPoints.CenterPtY = 0.4!
        Me.btSelCust.FocalPoints.FocusPtX = 0.0!
        Me.btSelCust.FocalPoints.FocusPtY = 0.0!
        DesignerRectTracker6.IsActive = False
        DesignerRectTracker6.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker6.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btSelCust.FocusPtTracker = DesignerRectTracker6
        Me.btSelCust.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSelCust.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btSelCust.ImageIndex = 0
        Me.btSelCust.ImageSize = New System.Drawing.Size(56, 56)
        Me.btSelCust.Location = New System.Drawing.Point(454, 49)
        Me.btSelCust.Margin = New System.Windows.Forms.Padding(0)
        Me.btSelCust.Name = "btSelCust"
        Me.btSelCust.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btSelCust.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btSelCust.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btSelCust.Size = New System.Drawing.Size(166, 60)
        Me.btSelCust.TabIndex = 6
        Me.btSelCust.Text = "Customer"
        Me.btSelCust.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSelCust.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btSelCust.TextShadow = System.Drawing.Color.Black
        Me.btSelCust.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btScanCard
        '
        Me.btScanCard.BackColor = System.Drawing.Color.Transparent
        Me.btScanCard.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker7.IsActive = False
        DesignerRectTracker7.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker7.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btScanCard.CenterPtTracker = DesignerRectTracker7
        cBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.Navy, System.Drawing.Color.Blue, System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))}
        cBlendItems4.iPoint = New Single() {0.0!, 0.2647815!, 1.0!}
        Me.btScanCard.ColorFillBlend = cBlendItems4
        Me.btScanCard.Corners.LowerLeft = 8
        Me.btScanCard.Corners.LowerRight = 10
        Me.btScanCard.Corners.UpperLeft = 8
        Me.btScanCard.Corners.UpperRight = 8
        Me.btScanCard.FillType = CButtonLib.CButton.eFillType.LinearGradient
        Me.btScanCard.FocalPoints.CenterPtX = 0.2!
        Me.btScanCard.FocalPoints.CenterPtY = 0.4!
        Me.btScanCard.FocalPoints.FocusPtX = 0.0!
        Me.btScanCard.FocalPoints.FocusPtY = 0.0!
        DesignerRectTracker8.IsActive = False
        DesignerRectTracker8.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker8.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btScanCard.FocusPtTracker = DesignerRectTracker8
        Me.btScanCard.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btScanCard.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btScanCard.ImageIndex = 0
        Me.btScanCard.ImageSize = New System.Drawing.Size(56, 56)
        Me.btScanCard.Location = New System.Drawing.Point(454, 101)
        Me.btScanCard.Margin = New System.Windows.Forms.Padding(0)
        Me.btScanCard.Name = "btScanCard"
        Me.btScanCard.Padding = New System.Windows.Forms.Padding(0, 20, 0, 0)
        Me.btScanCard.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btScanCard.SideImageSize = New System.Drawing.Size(56, 56)
        Me.btScanCard.Size = New System.Drawing.Size(166, 60)
        Me.btScanCard.TabIndex = 7
        Me.btScanCard.Text = "Scan Card"
        Me.btScanCard.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btScanCard.TextMargin = New System.Windows.Forms.Padding(48, 0, 0, 0)
        Me.btScanCard.TextShadow = System.Drawing.Color.Black
        Me.btScanCard.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'dlgCustPoint_ChkBal
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DimGray
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(647, 378)
        Me.Controls.Add(Me.btSelCust)
        Me.Controls.Add(Me.btScanCard)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtBalInAmt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtBalInPoint)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCustName)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgCustPoint_ChkBal"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "dlgOrderCst"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtCustName As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents btCancel As CButtonLib.CButton
    Friend WithEvents btOK As CButtonLib.CButton
    Friend WithEvents Label2 As Label
    Friend WithEvents txtBalInPoint As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtBalInAmt As TextBox
    Friend WithEvents btSelCust As CButtonLib.CButton
    Friend WithEvents btScanCard As CButtonLib.CButton
End Class
