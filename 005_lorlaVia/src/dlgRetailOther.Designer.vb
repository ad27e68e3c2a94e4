<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgRetailOther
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgRetailOther))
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
        Dim DesignerRectTracker19 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlendItems10 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker20 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker21 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlendItems11 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker22 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Me.btHoldBill = New CButtonLib.CButton()
        Me.btCust = New CButtonLib.CButton()
        Me.btExit = New CButtonLib.CButton()
        Me.btFinancial = New CButtonLib.CButton()
        Me.btNewDeposit = New CButtonLib.CButton()
        Me.btDpstList = New CButtonLib.CButton()
        Me.btClear = New CButtonLib.CButton()
        Me.btKnockOffInv = New CButtonLib.CButton()
        Me.btCheckBal = New CButtonLib.CButton()
        Me.btEyeRecord = New CButtonLib.CButton()
        Me.btReleaseBill = New CButtonLib.CButton()
        Me.SuspendLayout()
        '
        'btHoldBill
        '
        Me.btHoldBill.BackColor = System.Drawing.Color.Transparent
        Me.btHoldBill.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker1.IsActive = False
        DesignerRectTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btHoldBill.CenterPtTracker = DesignerRectTracker1
        CBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Purple, System.Drawing.Color.Black}
        CBlendItems1.iPoint = New Single() {0.0!, 0.3772242!, 1.0!}
        Me.btHoldBill.ColorFillBlend = CBlendItems1
        Me.btHoldBill.Corners.LowerLeft = 8
        Me.btHoldBill.Corners.LowerRight = 10
        Me.btHoldBill.Corners.UpperLeft = 10
        Me.btHoldBill.Corners.UpperRight = 8
        Me.btHoldBill.FocalPoints.CenterPtX = 0.29670330882072449R
        Me.btHoldBill.FocalPoints.CenterPtY = 0.56896549463272095R
        Me.btHoldBill.FocalPoints.FocusPtX = 0R
        Me.btHoldBill.FocalPoints.FocusPtY = 0R
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btHoldBill.FocusPtTracker = DesignerRectTracker2
        Me.btHoldBill.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btHoldBill.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btHoldBill.ImageIndex = 0
        Me.btHoldBill.ImageSize = New System.Drawing.Size(32, 32)
        Me.btHoldBill.Location = New System.Drawing.Point(5, 4)
        Me.btHoldBill.Margin = New System.Windows.Forms.Padding(0)
        Me.btHoldBill.Name = "btHoldBill"
        Me.btHoldBill.SideImage = My.Resources.Resources.open_safetybox_add_48
        Me.btHoldBill.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btHoldBill.Size = New System.Drawing.Size(223, 58)
        Me.btHoldBill.TabIndex = 0
        Me.btHoldBill.Text = "Hold Bill"
        Me.btHoldBill.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btHoldBill.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btHoldBill.TextMargin = New System.Windows.Forms.Padding(60, 0, 0, 0)
        Me.btHoldBill.TextShadow = System.Drawing.Color.Black
        Me.btHoldBill.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btCust
        '
        Me.btCust.BackColor = System.Drawing.Color.Transparent
        Me.btCust.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker3.IsActive = False
        DesignerRectTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker3.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btCust.CenterPtTracker = DesignerRectTracker3
        CBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Purple, System.Drawing.Color.Black}
        CBlendItems2.iPoint = New Single() {0.0!, 0.3772242!, 1.0!}
        Me.btCust.ColorFillBlend = CBlendItems2
        Me.btCust.Corners.LowerLeft = 8
        Me.btCust.Corners.LowerRight = 10
        Me.btCust.Corners.UpperLeft = 10
        Me.btCust.Corners.UpperRight = 8
        Me.btCust.FocalPoints.CenterPtX = 0.32110092043876648R
        Me.btCust.FocalPoints.CenterPtY = 0.56896549463272095R
        Me.btCust.FocalPoints.FocusPtX = 0R
        Me.btCust.FocalPoints.FocusPtY = 0R
        DesignerRectTracker4.IsActive = False
        DesignerRectTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btCust.FocusPtTracker = DesignerRectTracker4
        Me.btCust.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCust.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btCust.ImageIndex = 0
        Me.btCust.ImageSize = New System.Drawing.Size(32, 32)
        Me.btCust.Location = New System.Drawing.Point(5, 120)
        Me.btCust.Margin = New System.Windows.Forms.Padding(0)
        Me.btCust.Name = "btCust"
        Me.btCust.SideImage = My.Resources.Resources.customer_48
        Me.btCust.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btCust.Size = New System.Drawing.Size(223, 58)
        Me.btCust.TabIndex = 1
        Me.btCust.Text = "Customer"
        Me.btCust.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btCust.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btCust.TextMargin = New System.Windows.Forms.Padding(60, 0, 0, 0)
        Me.btCust.TextShadow = System.Drawing.Color.Black
        Me.btCust.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        Me.btCust.Visible = False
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
        Me.btExit.FocalPoints.FocusPtX = 0R
        Me.btExit.FocalPoints.FocusPtY = 0R
        DesignerRectTracker6.IsActive = False
        DesignerRectTracker6.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker6.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btExit.FocusPtTracker = DesignerRectTracker6
        Me.btExit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btExit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btExit.ImageIndex = 0
        Me.btExit.ImageSize = New System.Drawing.Size(32, 32)
        Me.btExit.Location = New System.Drawing.Point(5, 584)
        Me.btExit.Margin = New System.Windows.Forms.Padding(0)
        Me.btExit.Name = "btExit"
        Me.btExit.SideImage = My.Resources.Resources.exit_48
        Me.btExit.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btExit.Size = New System.Drawing.Size(223, 58)
        Me.btExit.TabIndex = 8
        Me.btExit.Text = "Cancel"
        Me.btExit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btExit.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btExit.TextMargin = New System.Windows.Forms.Padding(60, 0, 0, 0)
        Me.btExit.TextShadow = System.Drawing.Color.Black
        Me.btExit.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btFinancial
        '
        Me.btFinancial.BackColor = System.Drawing.Color.Transparent
        Me.btFinancial.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker7.IsActive = False
        DesignerRectTracker7.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker7.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btFinancial.CenterPtTracker = DesignerRectTracker7
        CBlendItems4.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Purple, System.Drawing.Color.Black}
        CBlendItems4.iPoint = New Single() {0.0!, 0.3772242!, 1.0!}
        Me.btFinancial.ColorFillBlend = CBlendItems4
        Me.btFinancial.Corners.LowerLeft = 8
        Me.btFinancial.Corners.LowerRight = 10
        Me.btFinancial.Corners.UpperLeft = 10
        Me.btFinancial.Corners.UpperRight = 8
        Me.btFinancial.FocalPoints.CenterPtX = 0.30941703915596008R
        Me.btFinancial.FocalPoints.CenterPtY = 0.46551725268363953R
        Me.btFinancial.FocalPoints.FocusPtX = 0R
        Me.btFinancial.FocalPoints.FocusPtY = 0R
        DesignerRectTracker8.IsActive = False
        DesignerRectTracker8.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker8.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btFinancial.FocusPtTracker = DesignerRectTracker8
        Me.btFinancial.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFinancial.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btFinancial.ImageIndex = 0
        Me.btFinancial.ImageSize = New System.Drawing.Size(32, 32)
        Me.btFinancial.Location = New System.Drawing.Point(5, 178)
        Me.btFinancial.Margin = New System.Windows.Forms.Padding(0)
        Me.btFinancial.Name = "btFinancial"
        Me.btFinancial.SideImage = My.Resources.Resources.payment_48
        Me.btFinancial.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btFinancial.Size = New System.Drawing.Size(223, 58)
        Me.btFinancial.TabIndex = 2
        Me.btFinancial.Text = "Financial"
        Me.btFinancial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFinancial.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btFinancial.TextMargin = New System.Windows.Forms.Padding(60, 0, 0, 0)
        Me.btFinancial.TextShadow = System.Drawing.Color.Black
        Me.btFinancial.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btNewDeposit
        '
        Me.btNewDeposit.BackColor = System.Drawing.Color.Transparent
        Me.btNewDeposit.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker9.IsActive = False
        DesignerRectTracker9.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker9.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btNewDeposit.CenterPtTracker = DesignerRectTracker9
        CBlendItems5.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Purple, System.Drawing.Color.Black}
        CBlendItems5.iPoint = New Single() {0.0!, 0.3772242!, 1.0!}
        Me.btNewDeposit.ColorFillBlend = CBlendItems5
        Me.btNewDeposit.Corners.LowerLeft = 8
        Me.btNewDeposit.Corners.LowerRight = 10
        Me.btNewDeposit.Corners.UpperLeft = 10
        Me.btNewDeposit.Corners.UpperRight = 8
        Me.btNewDeposit.FocalPoints.CenterPtX = 0.30941703915596008R
        Me.btNewDeposit.FocalPoints.CenterPtY = 0.46551725268363953R
        Me.btNewDeposit.FocalPoints.FocusPtX = 0R
        Me.btNewDeposit.FocalPoints.FocusPtY = 0R
        DesignerRectTracker10.IsActive = False
        DesignerRectTracker10.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker10.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btNewDeposit.FocusPtTracker = DesignerRectTracker10
        Me.btNewDeposit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btNewDeposit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btNewDeposit.ImageIndex = 0
        Me.btNewDeposit.ImageSize = New System.Drawing.Size(32, 32)
        Me.btNewDeposit.Location = New System.Drawing.Point(5, 236)
        Me.btNewDeposit.Margin = New System.Windows.Forms.Padding(0)
        Me.btNewDeposit.Name = "btNewDeposit"
        Me.btNewDeposit.SideImage = My.Resources.Resources.open_safetybox_add_48
        Me.btNewDeposit.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btNewDeposit.Size = New System.Drawing.Size(223, 58)
        Me.btNewDeposit.TabIndex = 3
        Me.btNewDeposit.Text = "New Deposit"
        Me.btNewDeposit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btNewDeposit.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btNewDeposit.TextMargin = New System.Windows.Forms.Padding(60, 0, 0, 0)
        Me.btNewDeposit.TextShadow = System.Drawing.Color.Black
        Me.btNewDeposit.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btDpstList
        '
        Me.btDpstList.BackColor = System.Drawing.Color.Transparent
        Me.btDpstList.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker11.IsActive = False
        DesignerRectTracker11.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker11.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDpstList.CenterPtTracker = DesignerRectTracker11
        CBlendItems6.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Purple, System.Drawing.Color.Black}
        CBlendItems6.iPoint = New Single() {0.0!, 0.3772242!, 1.0!}
        Me.btDpstList.ColorFillBlend = CBlendItems6
        Me.btDpstList.Corners.LowerLeft = 8
        Me.btDpstList.Corners.LowerRight = 10
        Me.btDpstList.Corners.UpperLeft = 10
        Me.btDpstList.Corners.UpperRight = 8
        Me.btDpstList.FocalPoints.CenterPtX = 0.30941703915596008R
        Me.btDpstList.FocalPoints.CenterPtY = 0.46551725268363953R
        Me.btDpstList.FocalPoints.FocusPtX = 0R
        Me.btDpstList.FocalPoints.FocusPtY = 0R
        DesignerRectTracker12.IsActive = False
        DesignerRectTracker12.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker12.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btDpstList.FocusPtTracker = DesignerRectTracker12
        Me.btDpstList.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDpstList.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDpstList.ImageIndex = 0
        Me.btDpstList.ImageSize = New System.Drawing.Size(32, 32)
        Me.btDpstList.Location = New System.Drawing.Point(5, 294)
        Me.btDpstList.Margin = New System.Windows.Forms.Padding(0)
        Me.btDpstList.Name = "btDpstList"
        Me.btDpstList.SideImage = My.Resources.Resources.open_safetybox_back_48
        Me.btDpstList.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btDpstList.Size = New System.Drawing.Size(223, 58)
        Me.btDpstList.TabIndex = 4
        Me.btDpstList.Text = "Deposit List"
        Me.btDpstList.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btDpstList.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btDpstList.TextMargin = New System.Windows.Forms.Padding(60, 0, 0, 0)
        Me.btDpstList.TextShadow = System.Drawing.Color.Black
        Me.btDpstList.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btClear
        '
        Me.btClear.BackColor = System.Drawing.Color.Transparent
        Me.btClear.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker13.IsActive = False
        DesignerRectTracker13.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker13.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btClear.CenterPtTracker = DesignerRectTracker13
        CBlendItems7.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Purple, System.Drawing.Color.Black}
        CBlendItems7.iPoint = New Single() {0.0!, 0.3772242!, 1.0!}
        Me.btClear.ColorFillBlend = CBlendItems7
        Me.btClear.Corners.LowerLeft = 8
        Me.btClear.Corners.LowerRight = 10
        Me.btClear.Corners.UpperLeft = 10
        Me.btClear.Corners.UpperRight = 8
        Me.btClear.FocalPoints.CenterPtX = 0.30941703915596008R
        Me.btClear.FocalPoints.CenterPtY = 0.46551725268363953R
        Me.btClear.FocalPoints.FocusPtX = 0R
        Me.btClear.FocalPoints.FocusPtY = 0R
        DesignerRectTracker14.IsActive = False
        DesignerRectTracker14.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker14.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btClear.FocusPtTracker = DesignerRectTracker14
        Me.btClear.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btClear.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btClear.ImageIndex = 0
        Me.btClear.ImageSize = New System.Drawing.Size(32, 32)
        Me.btClear.Location = New System.Drawing.Point(5, 410)
        Me.btClear.Margin = New System.Windows.Forms.Padding(0)
        Me.btClear.Name = "btClear"
        Me.btClear.SideImage = My.Resources.Resources.open_safetybox_delete_48
        Me.btClear.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btClear.Size = New System.Drawing.Size(223, 58)
        Me.btClear.TabIndex = 6
        Me.btClear.Text = "Clear"
        Me.btClear.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btClear.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btClear.TextMargin = New System.Windows.Forms.Padding(60, 0, 0, 0)
        Me.btClear.TextShadow = System.Drawing.Color.Black
        Me.btClear.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btKnockOffInv
        '
        Me.btKnockOffInv.BackColor = System.Drawing.Color.Transparent
        Me.btKnockOffInv.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker15.IsActive = False
        DesignerRectTracker15.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker15.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btKnockOffInv.CenterPtTracker = DesignerRectTracker15
        CBlendItems8.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Purple, System.Drawing.Color.Black}
        CBlendItems8.iPoint = New Single() {0.0!, 0.3772242!, 1.0!}
        Me.btKnockOffInv.ColorFillBlend = CBlendItems8
        Me.btKnockOffInv.Corners.LowerLeft = 8
        Me.btKnockOffInv.Corners.LowerRight = 10
        Me.btKnockOffInv.Corners.UpperLeft = 10
        Me.btKnockOffInv.Corners.UpperRight = 8
        Me.btKnockOffInv.FocalPoints.CenterPtX = 0.30941703915596008R
        Me.btKnockOffInv.FocalPoints.CenterPtY = 0.46551725268363953R
        Me.btKnockOffInv.FocalPoints.FocusPtX = 0R
        Me.btKnockOffInv.FocalPoints.FocusPtY = 0R
        DesignerRectTracker16.IsActive = False
        DesignerRectTracker16.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker16.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btKnockOffInv.FocusPtTracker = DesignerRectTracker16
        Me.btKnockOffInv.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btKnockOffInv.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btKnockOffInv.ImageIndex = 0
        Me.btKnockOffInv.ImageSize = New System.Drawing.Size(32, 32)
        Me.btKnockOffInv.Location = New System.Drawing.Point(5, 352)
        Me.btKnockOffInv.Margin = New System.Windows.Forms.Padding(0)
        Me.btKnockOffInv.Name = "btKnockOffInv"
        Me.btKnockOffInv.SideImage = My.Resources.Resources.open_safetybox_back_48
        Me.btKnockOffInv.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btKnockOffInv.Size = New System.Drawing.Size(223, 58)
        Me.btKnockOffInv.TabIndex = 5
        Me.btKnockOffInv.Text = "Knock Off Invoice"
        Me.btKnockOffInv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btKnockOffInv.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btKnockOffInv.TextMargin = New System.Windows.Forms.Padding(60, 0, 0, 0)
        Me.btKnockOffInv.TextShadow = System.Drawing.Color.Black
        Me.btKnockOffInv.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btCheckBal
        '
        Me.btCheckBal.BackColor = System.Drawing.Color.Transparent
        Me.btCheckBal.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker17.IsActive = False
        DesignerRectTracker17.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker17.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btCheckBal.CenterPtTracker = DesignerRectTracker17
        CBlendItems9.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Purple, System.Drawing.Color.Black}
        CBlendItems9.iPoint = New Single() {0.0!, 0.3772242!, 1.0!}
        Me.btCheckBal.ColorFillBlend = CBlendItems9
        Me.btCheckBal.Corners.LowerLeft = 8
        Me.btCheckBal.Corners.LowerRight = 10
        Me.btCheckBal.Corners.UpperLeft = 10
        Me.btCheckBal.Corners.UpperRight = 8
        Me.btCheckBal.FocalPoints.CenterPtX = 0.30941703915596008R
        Me.btCheckBal.FocalPoints.CenterPtY = 0.46551725268363953R
        Me.btCheckBal.FocalPoints.FocusPtX = 0R
        Me.btCheckBal.FocalPoints.FocusPtY = 0R
        DesignerRectTracker18.IsActive = False
        DesignerRectTracker18.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker18.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btCheckBal.FocusPtTracker = DesignerRectTracker18
        Me.btCheckBal.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCheckBal.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btCheckBal.ImageIndex = 0
        Me.btCheckBal.ImageSize = New System.Drawing.Size(32, 32)
        Me.btCheckBal.Location = New System.Drawing.Point(5, 468)
        Me.btCheckBal.Margin = New System.Windows.Forms.Padding(0)
        Me.btCheckBal.Name = "btCheckBal"
        Me.btCheckBal.SideImage = My.Resources.Resources.coinstack_48
        Me.btCheckBal.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btCheckBal.Size = New System.Drawing.Size(223, 58)
        Me.btCheckBal.TabIndex = 7
        Me.btCheckBal.Text = "Check Balance"
        Me.btCheckBal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btCheckBal.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btCheckBal.TextMargin = New System.Windows.Forms.Padding(60, 0, 0, 0)
        Me.btCheckBal.TextShadow = System.Drawing.Color.Black
        Me.btCheckBal.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btEyeRecord
        '
        Me.btEyeRecord.BackColor = System.Drawing.Color.Transparent
        Me.btEyeRecord.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker19.IsActive = False
        DesignerRectTracker19.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker19.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btEyeRecord.CenterPtTracker = DesignerRectTracker19
        CBlendItems10.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Purple, System.Drawing.Color.Black}
        CBlendItems10.iPoint = New Single() {0.0!, 0.3772242!, 1.0!}
        Me.btEyeRecord.ColorFillBlend = CBlendItems10
        Me.btEyeRecord.Corners.LowerLeft = 8
        Me.btEyeRecord.Corners.LowerRight = 10
        Me.btEyeRecord.Corners.UpperLeft = 10
        Me.btEyeRecord.Corners.UpperRight = 8
        Me.btEyeRecord.FocalPoints.CenterPtX = 0.30941703915596008R
        Me.btEyeRecord.FocalPoints.CenterPtY = 0.46551725268363953R
        Me.btEyeRecord.FocalPoints.FocusPtX = 0R
        Me.btEyeRecord.FocalPoints.FocusPtY = 0R
        DesignerRectTracker20.IsActive = False
        DesignerRectTracker20.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker20.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btEyeRecord.FocusPtTracker = DesignerRectTracker20
        Me.btEyeRecord.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btEyeRecord.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btEyeRecord.ImageIndex = 0
        Me.btEyeRecord.ImageSize = New System.Drawing.Size(32, 32)
        Me.btEyeRecord.Location = New System.Drawing.Point(5, 526)
        Me.btEyeRecord.Margin = New System.Windows.Forms.Padding(0)
        Me.btEyeRecord.Name = "btEyeRecord"
        Me.btEyeRecord.SideImage = My.Resources.Resources.customer_48
        Me.btEyeRecord.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btEyeRecord.Size = New System.Drawing.Size(223, 58)
        Me.btEyeRecord.TabIndex = 9
        Me.btEyeRecord.TabStop = False
        Me.btEyeRecord.Text = "Customer Prescription Record"
        Me.btEyeRecord.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btEyeRecord.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btEyeRecord.TextMargin = New System.Windows.Forms.Padding(60, 0, 0, 0)
        Me.btEyeRecord.TextShadow = System.Drawing.Color.Black
        Me.btEyeRecord.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'btReleaseBill
        '
        Me.btReleaseBill.BackColor = System.Drawing.Color.Transparent
        Me.btReleaseBill.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker21.IsActive = False
        DesignerRectTracker21.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker21.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btReleaseBill.CenterPtTracker = DesignerRectTracker21
        CBlendItems11.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Purple, System.Drawing.Color.Black}
        CBlendItems11.iPoint = New Single() {0.0!, 0.3772242!, 1.0!}
        Me.btReleaseBill.ColorFillBlend = CBlendItems11
        Me.btReleaseBill.Corners.LowerLeft = 8
        Me.btReleaseBill.Corners.LowerRight = 10
        Me.btReleaseBill.Corners.UpperLeft = 10
        Me.btReleaseBill.Corners.UpperRight = 8
        Me.btReleaseBill.FocalPoints.CenterPtX = 0.29670330882072449R
        Me.btReleaseBill.FocalPoints.CenterPtY = 0.56896549463272095R
        Me.btReleaseBill.FocalPoints.FocusPtX = 0R
        Me.btReleaseBill.FocalPoints.FocusPtY = 0R
        DesignerRectTracker22.IsActive = False
        DesignerRectTracker22.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker22.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btReleaseBill.FocusPtTracker = DesignerRectTracker22
        Me.btReleaseBill.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btReleaseBill.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btReleaseBill.ImageIndex = 0
        Me.btReleaseBill.ImageSize = New System.Drawing.Size(32, 32)
        Me.btReleaseBill.Location = New System.Drawing.Point(5, 62)
        Me.btReleaseBill.Margin = New System.Windows.Forms.Padding(0)
        Me.btReleaseBill.Name = "btReleaseBill"
        Me.btReleaseBill.SideImage = My.Resources.Resources.open_safetybox_back_48
        Me.btReleaseBill.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btReleaseBill.Size = New System.Drawing.Size(223, 58)
        Me.btReleaseBill.TabIndex = 10
        Me.btReleaseBill.Text = "Release Bill"
        Me.btReleaseBill.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btReleaseBill.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btReleaseBill.TextMargin = New System.Windows.Forms.Padding(60, 0, 0, 0)
        Me.btReleaseBill.TextShadow = System.Drawing.Color.Black
        Me.btReleaseBill.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'dlgRetailOther
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btExit
        Me.ClientSize = New System.Drawing.Size(232, 645)
        Me.Controls.Add(Me.btReleaseBill)
        Me.Controls.Add(Me.btEyeRecord)
        Me.Controls.Add(Me.btCheckBal)
        Me.Controls.Add(Me.btKnockOffInv)
        Me.Controls.Add(Me.btExit)
        Me.Controls.Add(Me.btClear)
        Me.Controls.Add(Me.btDpstList)
        Me.Controls.Add(Me.btNewDeposit)
        Me.Controls.Add(Me.btFinancial)
        Me.Controls.Add(Me.btHoldBill)
        Me.Controls.Add(Me.btCust)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgRetailOther"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Other"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btHoldBill As CButtonLib.CButton
    Friend WithEvents btCust As CButtonLib.CButton
    Friend WithEvents btExit As CButtonLib.CButton
    Friend WithEvents btFinancial As CButtonLib.CButton
    Friend WithEvents btNewDeposit As CButtonLib.CButton
    Friend WithEvents btDpstList As CButtonLib.CButton
    Friend WithEvents btClear As CButtonLib.CButton
    Friend WithEvents btKnockOffInv As CButtonLib.CButton
    Friend WithEvents btCheckBal As CButtonLib.CButton
    Friend WithEvents btEyeRecord As CButtonLib.CButton
    Friend WithEvents btReleaseBill As CButtonLib.CButton
End Class
