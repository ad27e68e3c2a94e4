<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgRetailReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgRetailReport))
        Dim CBlendItems1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker2 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker3 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlendItems2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker4 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker5 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlendItems3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker6 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Me.btRptReport = New CButtonLib.CButton()
        Me.btRptTrans = New CButtonLib.CButton()
        Me.btExit = New CButtonLib.CButton()
        Me.SuspendLayout()
        '
        'btRptReport
        '
        Me.btRptReport.BackColor = System.Drawing.Color.Transparent
        Me.btRptReport.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker1.IsActive = False
        DesignerRectTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btRptReport.CenterPtTracker = DesignerRectTracker1
        CBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Purple, System.Drawing.Color.Black}
        CBlendItems1.iPoint = New Single() {0.0!, 0.3772242!, 1.0!}
        Me.btRptReport.ColorFillBlend = CBlendItems1
        Me.btRptReport.Corners.LowerLeft = 8
        Me.btRptReport.Corners.LowerRight = 10
        Me.btRptReport.Corners.UpperLeft = 10
        Me.btRptReport.Corners.UpperRight = 8
        Me.btRptReport.FocalPoints.CenterPtX = 0.29670330882072449R
        Me.btRptReport.FocalPoints.CenterPtY = 0.568965494632721R
        Me.btRptReport.FocalPoints.FocusPtX = 0.0R
        Me.btRptReport.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btRptReport.FocusPtTracker = DesignerRectTracker2
        Me.btRptReport.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btRptReport.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btRptReport.ImageIndex = 0
        Me.btRptReport.ImageSize = New System.Drawing.Size(32, 32)
        Me.btRptReport.Location = New System.Drawing.Point(10, 68)
        Me.btRptReport.Margin = New System.Windows.Forms.Padding(0)
        Me.btRptReport.Name = "btRptReport"
        Me.btRptReport.SideImage = My.Resources.Resources.history_64
        Me.btRptReport.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btRptReport.SideImageSize = New System.Drawing.Size(64, 64)
        Me.btRptReport.Size = New System.Drawing.Size(221, 58)
        Me.btRptReport.TabIndex = 1
        Me.btRptReport.Text = "Report"
        Me.btRptReport.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btRptReport.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btRptReport.TextMargin = New System.Windows.Forms.Padding(65, 0, 0, 0)
        Me.btRptReport.TextShadow = System.Drawing.Color.Black
        Me.btRptReport.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btRptTrans
        '
        Me.btRptTrans.BackColor = System.Drawing.Color.Transparent
        Me.btRptTrans.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker3.IsActive = False
        DesignerRectTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker3.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btRptTrans.CenterPtTracker = DesignerRectTracker3
        CBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Purple, System.Drawing.Color.Black}
        CBlendItems2.iPoint = New Single() {0.0!, 0.3772242!, 1.0!}
        Me.btRptTrans.ColorFillBlend = CBlendItems2
        Me.btRptTrans.Corners.LowerLeft = 8
        Me.btRptTrans.Corners.LowerRight = 10
        Me.btRptTrans.Corners.UpperLeft = 10
        Me.btRptTrans.Corners.UpperRight = 8
        Me.btRptTrans.FocalPoints.CenterPtX = 0.29670330882072449R
        Me.btRptTrans.FocalPoints.CenterPtY = 0.568965494632721R
        Me.btRptTrans.FocalPoints.FocusPtX = 0.0R
        Me.btRptTrans.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker4.IsActive = False
        DesignerRectTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btRptTrans.FocusPtTracker = DesignerRectTracker4
        Me.btRptTrans.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btRptTrans.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btRptTrans.ImageIndex = 0
        Me.btRptTrans.ImageSize = New System.Drawing.Size(32, 32)
        Me.btRptTrans.Location = New System.Drawing.Point(10, 6)
        Me.btRptTrans.Margin = New System.Windows.Forms.Padding(0)
        Me.btRptTrans.Name = "btRptTrans"
        Me.btRptTrans.SideImage = My.Resources.Resources.history_64
        Me.btRptTrans.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btRptTrans.SideImageSize = New System.Drawing.Size(64, 64)
        Me.btRptTrans.Size = New System.Drawing.Size(221, 58)
        Me.btRptTrans.TabIndex = 0
        Me.btRptTrans.Text = "Transaction"
        Me.btRptTrans.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btRptTrans.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btRptTrans.TextMargin = New System.Windows.Forms.Padding(65, 0, 0, 0)
        Me.btRptTrans.TextShadow = System.Drawing.Color.Black
        Me.btRptTrans.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btExit
        '
        Me.btExit.BackColor = System.Drawing.Color.Transparent
        Me.btExit.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker5.IsActive = False
        DesignerRectTracker5.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker5.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btExit.CenterPtTracker = DesignerRectTracker5
        CBlendItems3.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))}
        CBlendItems3.iPoint = New Single() {0.0!, 0.3772242!, 1.0!}
        Me.btExit.ColorFillBlend = CBlendItems3
        Me.btExit.Corners.LowerLeft = 8
        Me.btExit.Corners.LowerRight = 10
        Me.btExit.Corners.UpperLeft = 10
        Me.btExit.Corners.UpperRight = 8
        Me.btExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btExit.FocalPoints.CenterPtX = 0.22018350660800934R
        Me.btExit.FocalPoints.CenterPtY = 0.051724139600992203R
        Me.btExit.FocalPoints.FocusPtX = 0.0R
        Me.btExit.FocalPoints.FocusPtY = 0.0R
        DesignerRectTracker6.IsActive = False
        DesignerRectTracker6.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker6.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btExit.FocusPtTracker = DesignerRectTracker6
        Me.btExit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btExit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btExit.ImageIndex = 0
        Me.btExit.ImageSize = New System.Drawing.Size(32, 32)
        Me.btExit.Location = New System.Drawing.Point(10, 130)
        Me.btExit.Margin = New System.Windows.Forms.Padding(0)
        Me.btExit.Name = "btExit"
        Me.btExit.SideImage = My.Resources.Resources.exit_48
        Me.btExit.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btExit.Size = New System.Drawing.Size(221, 58)
        Me.btExit.TabIndex = 2
        Me.btExit.Text = "Cancel"
        Me.btExit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btExit.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btExit.TextMargin = New System.Windows.Forms.Padding(65, 0, 0, 0)
        Me.btExit.TextShadow = System.Drawing.Color.Black
        Me.btExit.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'dlgRetailReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btExit
        Me.ClientSize = New System.Drawing.Size(240, 197)
        Me.Controls.Add(Me.btExit)
        Me.Controls.Add(Me.btRptReport)
        Me.Controls.Add(Me.btRptTrans)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgRetailReport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Report"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btRptReport As CButtonLib.CButton
    Friend WithEvents btRptTrans As CButtonLib.CButton
    Friend WithEvents btExit As CButtonLib.CButton
End Class
