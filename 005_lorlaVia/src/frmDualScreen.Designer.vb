<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDualScreen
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbHdrTaxFee = New System.Windows.Forms.Label()
        Me.lbTotalRM = New System.Windows.Forms.Label()
        Me.lbTotalPrice = New System.Windows.Forms.Label()
        Me.dgOrder = New System.Windows.Forms.DataGridView()
        Me.picFly = New System.Windows.Forms.PictureBox()
        Me.tmPicture = New System.Windows.Forms.Timer(Me.components)
        Me.lbTitle = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lbItemPrice = New System.Windows.Forms.Label()
        Me.lbItemName = New System.Windows.Forms.Label()
        Me.pnlPymChg = New System.Windows.Forms.Panel()
        Me.lbPym = New System.Windows.Forms.Label()
        Me.lbPymChgTender = New System.Windows.Forms.Label()
        Me.lbChg = New System.Windows.Forms.Label()
        Me.lbPymChgChange = New System.Windows.Forms.Label()
        Me.lbAmt = New System.Windows.Forms.Label()
        Me.lbPymChgAmount = New System.Windows.Forms.Label()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.linePymChg = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.pnlItem = New System.Windows.Forms.Panel()
        Me.lbMember = New System.Windows.Forms.Label()
        Me.btClose = New System.Windows.Forms.Button()
        Me.pnlMultiPym = New System.Windows.Forms.Panel()
        Me.lbPymAmt4 = New System.Windows.Forms.Label()
        Me.lbPymAmt3 = New System.Windows.Forms.Label()
        Me.lbPymAmt2 = New System.Windows.Forms.Label()
        Me.lbPymType4 = New System.Windows.Forms.Label()
        Me.lbPymType3 = New System.Windows.Forms.Label()
        Me.lbPymType2 = New System.Windows.Forms.Label()
        Me.lbTotalAmt = New System.Windows.Forms.Label()
        Me.lbTotal = New System.Windows.Forms.Label()
        Me.lbBalAmt = New System.Windows.Forms.Label()
        Me.lbBalText = New System.Windows.Forms.Label()
        Me.lbPymAmt1 = New System.Windows.Forms.Label()
        Me.lbPymType1 = New System.Windows.Forms.Label()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.lineMultiPym = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.ctrlRoundPnlPymChg = New CtrlRoundPanel.CtrlRoundPanel()
        Me.ctrlRoundPnlDuitNow = New CtrlRoundPanel.CtrlRoundPanel()
        Me.picDuitNow = New System.Windows.Forms.PictureBox()
        Me.pnlDuitNow = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lbDuitNowText = New System.Windows.Forms.Label()
        Me.lbDuitNowAmount = New System.Windows.Forms.Label()
        Me.lbTimeOut = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.dgOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFly, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.pnlPymChg.SuspendLayout()
        Me.pnlItem.SuspendLayout()
        Me.pnlMultiPym.SuspendLayout()
        CType(Me.picDuitNow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDuitNow.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.Controls.Add(Me.lbHdrTaxFee)
        Me.Panel1.Controls.Add(Me.lbTotalRM)
        Me.Panel1.Controls.Add(Me.lbTotalPrice)
        Me.Panel1.Location = New System.Drawing.Point(3, 312)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(123, 62)
        Me.Panel1.TabIndex = 4
        '
        'lbHdrTaxFee
        '
        Me.lbHdrTaxFee.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbHdrTaxFee.BackColor = System.Drawing.Color.Black
        Me.lbHdrTaxFee.ForeColor = System.Drawing.Color.White
        Me.lbHdrTaxFee.Location = New System.Drawing.Point(0, 0)
        Me.lbHdrTaxFee.Name = "lbHdrTaxFee"
        Me.lbHdrTaxFee.Size = New System.Drawing.Size(191, 62)
        Me.lbHdrTaxFee.TabIndex = 0
        Me.lbHdrTaxFee.Text = "RM 1,000.00"
        Me.lbHdrTaxFee.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbTotalRM
        '
        Me.lbTotalRM.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTotalRM.AutoSize = True
        Me.lbTotalRM.BackColor = System.Drawing.Color.Black
        Me.lbTotalRM.ForeColor = System.Drawing.Color.Aquamarine
        Me.lbTotalRM.Location = New System.Drawing.Point(-24, 20)
        Me.lbTotalRM.Name = "lbTotalRM"
        Me.lbTotalRM.Size = New System.Drawing.Size(57, 13)
        Me.lbTotalRM.TabIndex = 1
        Me.lbTotalRM.Text = "Total (RM)"
        Me.lbTotalRM.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbTotalPrice
        '
        Me.lbTotalPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTotalPrice.AutoSize = True
        Me.lbTotalPrice.BackColor = System.Drawing.Color.Black
        Me.lbTotalPrice.ForeColor = System.Drawing.Color.Aquamarine
        Me.lbTotalPrice.Location = New System.Drawing.Point(71, 20)
        Me.lbTotalPrice.Name = "lbTotalPrice"
        Me.lbTotalPrice.Size = New System.Drawing.Size(49, 13)
        Me.lbTotalPrice.TabIndex = 2
        Me.lbTotalPrice.Text = "1,000.00"
        Me.lbTotalPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgOrder
        '
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        Me.dgOrder.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgOrder.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgOrder.BackgroundColor = System.Drawing.Color.White
        Me.dgOrder.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgOrder.Location = New System.Drawing.Point(3, 47)
        Me.dgOrder.Name = "dgOrder"
        Me.dgOrder.Size = New System.Drawing.Size(123, 262)
        Me.dgOrder.TabIndex = 2
        '
        'picFly
        '
        Me.picFly.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picFly.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.picFly.Location = New System.Drawing.Point(901, 52)
        Me.picFly.Name = "picFly"
        Me.picFly.Size = New System.Drawing.Size(118, 609)
        Me.picFly.TabIndex = 29
        Me.picFly.TabStop = False
        '
        'tmPicture
        '
        '
        'lbTitle
        '
        Me.lbTitle.AutoSize = True
        Me.lbTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbTitle.ForeColor = System.Drawing.Color.White
        Me.lbTitle.Location = New System.Drawing.Point(4, 1)
        Me.lbTitle.Name = "lbTitle"
        Me.lbTitle.Size = New System.Drawing.Size(41, 15)
        Me.lbTitle.TabIndex = 0
        Me.lbTitle.Text = "Label1"
        Me.lbTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.lbItemPrice)
        Me.Panel2.Controls.Add(Me.lbItemName)
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(123, 38)
        Me.Panel2.TabIndex = 1
        '
        'lbItemPrice
        '
        Me.lbItemPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbItemPrice.AutoSize = True
        Me.lbItemPrice.ForeColor = System.Drawing.Color.IndianRed
        Me.lbItemPrice.Location = New System.Drawing.Point(53, 13)
        Me.lbItemPrice.Name = "lbItemPrice"
        Me.lbItemPrice.Size = New System.Drawing.Size(69, 13)
        Me.lbItemPrice.TabIndex = 1
        Me.lbItemPrice.Text = "RM 1,000.00"
        Me.lbItemPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbItemName
        '
        Me.lbItemName.AutoSize = True
        Me.lbItemName.ForeColor = System.Drawing.Color.IndianRed
        Me.lbItemName.Location = New System.Drawing.Point(0, 13)
        Me.lbItemName.Name = "lbItemName"
        Me.lbItemName.Size = New System.Drawing.Size(39, 13)
        Me.lbItemName.TabIndex = 0
        Me.lbItemName.Text = "Label1"
        Me.lbItemName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlPymChg
        '
        Me.pnlPymChg.BackColor = System.Drawing.Color.DimGray
        Me.pnlPymChg.Controls.Add(Me.lbPym)
        Me.pnlPymChg.Controls.Add(Me.lbPymChgTender)
        Me.pnlPymChg.Controls.Add(Me.lbChg)
        Me.pnlPymChg.Controls.Add(Me.lbPymChgChange)
        Me.pnlPymChg.Controls.Add(Me.lbAmt)
        Me.pnlPymChg.Controls.Add(Me.lbPymChgAmount)
        Me.pnlPymChg.Controls.Add(Me.ShapeContainer1)
        Me.pnlPymChg.Location = New System.Drawing.Point(406, 34)
        Me.pnlPymChg.Name = "pnlPymChg"
        Me.pnlPymChg.Size = New System.Drawing.Size(489, 314)
        Me.pnlPymChg.TabIndex = 3
        '
        'lbPym
        '
        Me.lbPym.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbPym.AutoSize = True
        Me.lbPym.BackColor = System.Drawing.Color.Transparent
        Me.lbPym.ForeColor = System.Drawing.Color.LightGreen
        Me.lbPym.Location = New System.Drawing.Point(376, 72)
        Me.lbPym.Name = "lbPym"
        Me.lbPym.Size = New System.Drawing.Size(69, 13)
        Me.lbPym.TabIndex = 1
        Me.lbPym.Text = "RM 1,000.00"
        Me.lbPym.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbPymChgTender
        '
        Me.lbPymChgTender.AutoSize = True
        Me.lbPymChgTender.BackColor = System.Drawing.Color.Transparent
        Me.lbPymChgTender.ForeColor = System.Drawing.Color.LightGreen
        Me.lbPymChgTender.Location = New System.Drawing.Point(105, 72)
        Me.lbPymChgTender.Name = "lbPymChgTender"
        Me.lbPymChgTender.Size = New System.Drawing.Size(56, 13)
        Me.lbPymChgTender.TabIndex = 0
        Me.lbPymChgTender.Text = "Tendered:"
        Me.lbPymChgTender.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbChg
        '
        Me.lbChg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbChg.AutoSize = True
        Me.lbChg.BackColor = System.Drawing.Color.Transparent
        Me.lbChg.ForeColor = System.Drawing.Color.White
        Me.lbChg.Location = New System.Drawing.Point(406, 233)
        Me.lbChg.Name = "lbChg"
        Me.lbChg.Size = New System.Drawing.Size(39, 13)
        Me.lbChg.TabIndex = 5
        Me.lbChg.Text = "Label1"
        Me.lbChg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbPymChgChange
        '
        Me.lbPymChgChange.AutoSize = True
        Me.lbPymChgChange.BackColor = System.Drawing.Color.Transparent
        Me.lbPymChgChange.ForeColor = System.Drawing.Color.White
        Me.lbPymChgChange.Location = New System.Drawing.Point(115, 233)
        Me.lbPymChgChange.Name = "lbPymChgChange"
        Me.lbPymChgChange.Size = New System.Drawing.Size(47, 13)
        Me.lbPymChgChange.TabIndex = 4
        Me.lbPymChgChange.Text = "Change:"
        Me.lbPymChgChange.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbAmt
        '
        Me.lbAmt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbAmt.AutoSize = True
        Me.lbAmt.BackColor = System.Drawing.Color.Transparent
        Me.lbAmt.ForeColor = System.Drawing.Color.Bisque
        Me.lbAmt.Location = New System.Drawing.Point(406, 135)
        Me.lbAmt.Name = "lbAmt"
        Me.lbAmt.Size = New System.Drawing.Size(39, 13)
        Me.lbAmt.TabIndex = 3
        Me.lbAmt.Text = "Label1"
        Me.lbAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbPymChgAmount
        '
        Me.lbPymChgAmount.AutoSize = True
        Me.lbPymChgAmount.BackColor = System.Drawing.Color.Transparent
        Me.lbPymChgAmount.ForeColor = System.Drawing.Color.Bisque
        Me.lbPymChgAmount.Location = New System.Drawing.Point(115, 135)
        Me.lbPymChgAmount.Name = "lbPymChgAmount"
        Me.lbPymChgAmount.Size = New System.Drawing.Size(46, 13)
        Me.lbPymChgAmount.TabIndex = 2
        Me.lbPymChgAmount.Text = "Amount:"
        Me.lbPymChgAmount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.linePymChg})
        Me.ShapeContainer1.Size = New System.Drawing.Size(489, 314)
        Me.ShapeContainer1.TabIndex = 6
        Me.ShapeContainer1.TabStop = False
        '
        'linePymChg
        '
        Me.linePymChg.AccessibleRole = System.Windows.Forms.AccessibleRole.Default
        Me.linePymChg.BorderColor = System.Drawing.Color.MistyRose
        Me.linePymChg.BorderWidth = 10
        Me.linePymChg.Name = "LineShape1"
        Me.linePymChg.X1 = 0
        Me.linePymChg.X2 = 633
        Me.linePymChg.Y1 = 220
        Me.linePymChg.Y2 = 220
        '
        'pnlItem
        '
        Me.pnlItem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlItem.Controls.Add(Me.dgOrder)
        Me.pnlItem.Controls.Add(Me.Panel1)
        Me.pnlItem.Controls.Add(Me.Panel2)
        Me.pnlItem.Location = New System.Drawing.Point(1, 284)
        Me.pnlItem.Name = "pnlItem"
        Me.pnlItem.Size = New System.Drawing.Size(129, 377)
        Me.pnlItem.TabIndex = 30
        '
        'lbMember
        '
        Me.lbMember.AutoSize = True
        Me.lbMember.BackColor = System.Drawing.Color.Transparent
        Me.lbMember.ForeColor = System.Drawing.Color.SandyBrown
        Me.lbMember.Location = New System.Drawing.Point(4, 36)
        Me.lbMember.Name = "lbMember"
        Me.lbMember.Size = New System.Drawing.Size(39, 13)
        Me.lbMember.TabIndex = 0
        Me.lbMember.Text = "Label1"
        '
        'btClose
        '
        Me.btClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btClose.FlatAppearance.BorderSize = 0
        Me.btClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btClose.Image = My.Resources.Resources.delete_40
        Me.btClose.Location = New System.Drawing.Point(989, 1)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(30, 30)
        Me.btClose.TabIndex = 31
        Me.btClose.UseVisualStyleBackColor = True
        '
        'pnlMultiPym
        '
        Me.pnlMultiPym.BackColor = System.Drawing.Color.DimGray
        Me.pnlMultiPym.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlMultiPym.Controls.Add(Me.lbPymAmt4)
        Me.pnlMultiPym.Controls.Add(Me.lbPymAmt3)
        Me.pnlMultiPym.Controls.Add(Me.lbPymAmt2)
        Me.pnlMultiPym.Controls.Add(Me.lbPymType4)
        Me.pnlMultiPym.Controls.Add(Me.lbPymType3)
        Me.pnlMultiPym.Controls.Add(Me.lbPymType2)
        Me.pnlMultiPym.Controls.Add(Me.lbTotalAmt)
        Me.pnlMultiPym.Controls.Add(Me.lbTotal)
        Me.pnlMultiPym.Controls.Add(Me.lbBalAmt)
        Me.pnlMultiPym.Controls.Add(Me.lbBalText)
        Me.pnlMultiPym.Controls.Add(Me.lbPymAmt1)
        Me.pnlMultiPym.Controls.Add(Me.lbPymType1)
        Me.pnlMultiPym.Controls.Add(Me.ShapeContainer2)
        Me.pnlMultiPym.Location = New System.Drawing.Point(89, 116)
        Me.pnlMultiPym.Name = "pnlMultiPym"
        Me.pnlMultiPym.Size = New System.Drawing.Size(633, 356)
        Me.pnlMultiPym.TabIndex = 32
        '
        'lbPymAmt4
        '
        Me.lbPymAmt4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbPymAmt4.AutoSize = True
        Me.lbPymAmt4.BackColor = System.Drawing.Color.Transparent
        Me.lbPymAmt4.ForeColor = System.Drawing.Color.Bisque
        Me.lbPymAmt4.Location = New System.Drawing.Point(542, 166)
        Me.lbPymAmt4.Name = "lbPymAmt4"
        Me.lbPymAmt4.Size = New System.Drawing.Size(39, 13)
        Me.lbPymAmt4.TabIndex = 12
        Me.lbPymAmt4.Text = "Label1"
        Me.lbPymAmt4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbPymAmt3
        '
        Me.lbPymAmt3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbPymAmt3.AutoSize = True
        Me.lbPymAmt3.BackColor = System.Drawing.Color.Transparent
        Me.lbPymAmt3.ForeColor = System.Drawing.Color.Bisque
        Me.lbPymAmt3.Location = New System.Drawing.Point(542, 143)
        Me.lbPymAmt3.Name = "lbPymAmt3"
        Me.lbPymAmt3.Size = New System.Drawing.Size(39, 13)
        Me.lbPymAmt3.TabIndex = 11
        Me.lbPymAmt3.Text = "Label1"
        Me.lbPymAmt3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbPymAmt2
        '
        Me.lbPymAmt2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbPymAmt2.AutoSize = True
        Me.lbPymAmt2.BackColor = System.Drawing.Color.Transparent
        Me.lbPymAmt2.ForeColor = System.Drawing.Color.Bisque
        Me.lbPymAmt2.Location = New System.Drawing.Point(542, 121)
        Me.lbPymAmt2.Name = "lbPymAmt2"
        Me.lbPymAmt2.Size = New System.Drawing.Size(39, 13)
        Me.lbPymAmt2.TabIndex = 10
        Me.lbPymAmt2.Text = "Label1"
        Me.lbPymAmt2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbPymType4
        '
        Me.lbPymType4.AutoSize = True
        Me.lbPymType4.BackColor = System.Drawing.Color.Transparent
        Me.lbPymType4.ForeColor = System.Drawing.Color.Bisque
        Me.lbPymType4.Location = New System.Drawing.Point(111, 166)
        Me.lbPymType4.Name = "lbPymType4"
        Me.lbPymType4.Size = New System.Drawing.Size(46, 13)
        Me.lbPymType4.TabIndex = 9
        Me.lbPymType4.Text = "Amount:"
        Me.lbPymType4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbPymType3
        '
        Me.lbPymType3.AutoSize = True
        Me.lbPymType3.BackColor = System.Drawing.Color.Transparent
        Me.lbPymType3.ForeColor = System.Drawing.Color.Bisque
        Me.lbPymType3.Location = New System.Drawing.Point(111, 143)
        Me.lbPymType3.Name = "lbPymType3"
        Me.lbPymType3.Size = New System.Drawing.Size(46, 13)
        Me.lbPymType3.TabIndex = 8
        Me.lbPymType3.Text = "Amount:"
        Me.lbPymType3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbPymType2
        '
        Me.lbPymType2.AutoSize = True
        Me.lbPymType2.BackColor = System.Drawing.Color.Transparent
        Me.lbPymType2.ForeColor = System.Drawing.Color.Bisque
        Me.lbPymType2.Location = New System.Drawing.Point(111, 121)
        Me.lbPymType2.Name = "lbPymType2"
        Me.lbPymType2.Size = New System.Drawing.Size(46, 13)
        Me.lbPymType2.TabIndex = 7
        Me.lbPymType2.Text = "Amount:"
        Me.lbPymType2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbTotalAmt
        '
        Me.lbTotalAmt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTotalAmt.AutoSize = True
        Me.lbTotalAmt.BackColor = System.Drawing.Color.Transparent
        Me.lbTotalAmt.ForeColor = System.Drawing.Color.LightGreen
        Me.lbTotalAmt.Location = New System.Drawing.Point(516, 72)
        Me.lbTotalAmt.Name = "lbTotalAmt"
        Me.lbTotalAmt.Size = New System.Drawing.Size(69, 13)
        Me.lbTotalAmt.TabIndex = 1
        Me.lbTotalAmt.Text = "RM 1,000.00"
        Me.lbTotalAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbTotal
        '
        Me.lbTotal.AutoSize = True
        Me.lbTotal.BackColor = System.Drawing.Color.Transparent
        Me.lbTotal.ForeColor = System.Drawing.Color.LightGreen
        Me.lbTotal.Location = New System.Drawing.Point(105, 72)
        Me.lbTotal.Name = "lbTotal"
        Me.lbTotal.Size = New System.Drawing.Size(73, 13)
        Me.lbTotal.TabIndex = 0
        Me.lbTotal.Text = "Total Amount:"
        Me.lbTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbBalAmt
        '
        Me.lbBalAmt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbBalAmt.AutoSize = True
        Me.lbBalAmt.BackColor = System.Drawing.Color.Transparent
        Me.lbBalAmt.ForeColor = System.Drawing.Color.White
        Me.lbBalAmt.Location = New System.Drawing.Point(542, 233)
        Me.lbBalAmt.Name = "lbBalAmt"
        Me.lbBalAmt.Size = New System.Drawing.Size(39, 13)
        Me.lbBalAmt.TabIndex = 5
        Me.lbBalAmt.Text = "Label1"
        Me.lbBalAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbBalText
        '
        Me.lbBalText.AutoSize = True
        Me.lbBalText.BackColor = System.Drawing.Color.Transparent
        Me.lbBalText.ForeColor = System.Drawing.Color.White
        Me.lbBalText.Location = New System.Drawing.Point(115, 233)
        Me.lbBalText.Name = "lbBalText"
        Me.lbBalText.Size = New System.Drawing.Size(67, 13)
        Me.lbBalText.TabIndex = 4
        Me.lbBalText.Text = "Pay Amount:"
        Me.lbBalText.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbPymAmt1
        '
        Me.lbPymAmt1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbPymAmt1.AutoSize = True
        Me.lbPymAmt1.BackColor = System.Drawing.Color.Transparent
        Me.lbPymAmt1.ForeColor = System.Drawing.Color.Bisque
        Me.lbPymAmt1.Location = New System.Drawing.Point(542, 98)
        Me.lbPymAmt1.Name = "lbPymAmt1"
        Me.lbPymAmt1.Size = New System.Drawing.Size(39, 13)
        Me.lbPymAmt1.TabIndex = 3
        Me.lbPymAmt1.Text = "Label1"
        Me.lbPymAmt1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbPymType1
        '
        Me.lbPymType1.AutoSize = True
        Me.lbPymType1.BackColor = System.Drawing.Color.Transparent
        Me.lbPymType1.ForeColor = System.Drawing.Color.Bisque
        Me.lbPymType1.Location = New System.Drawing.Point(111, 98)
        Me.lbPymType1.Name = "lbPymType1"
        Me.lbPymType1.Size = New System.Drawing.Size(46, 13)
        Me.lbPymType1.TabIndex = 2
        Me.lbPymType1.Text = "Amount:"
        Me.lbPymType1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer2.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShapeContainer2.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.lineMultiPym})
        Me.ShapeContainer2.Size = New System.Drawing.Size(629, 352)
        Me.ShapeContainer2.TabIndex = 6
        Me.ShapeContainer2.TabStop = False
        '
        'lineMultiPym
        '
        Me.lineMultiPym.AccessibleRole = System.Windows.Forms.AccessibleRole.Default
        Me.lineMultiPym.BorderColor = System.Drawing.Color.MistyRose
        Me.lineMultiPym.BorderWidth = 10
        Me.lineMultiPym.Name = "LineShape2"
        Me.lineMultiPym.X1 = 0
        Me.lineMultiPym.X2 = 633
        Me.lineMultiPym.Y1 = 220
        Me.lineMultiPym.Y2 = 220
        '
        'ctrlRoundPnlPymChg
        '
        Me.ctrlRoundPnlPymChg.BackColor = System.Drawing.Color.Transparent
        Me.ctrlRoundPnlPymChg.BackColorPanel = System.Drawing.Color.WhiteSmoke
        Me.ctrlRoundPnlPymChg.ForeColor = System.Drawing.Color.Transparent
        Me.ctrlRoundPnlPymChg.Location = New System.Drawing.Point(121, 78)
        Me.ctrlRoundPnlPymChg.Name = "ctrlRoundPnlPymChg"
        Me.ctrlRoundPnlPymChg.RoundRadius = 50
        Me.ctrlRoundPnlPymChg.Size = New System.Drawing.Size(267, 180)
        Me.ctrlRoundPnlPymChg.TabIndex = 33
        '
        'ctrlRoundPnlDuitNow
        '
        Me.ctrlRoundPnlDuitNow.BackColor = System.Drawing.Color.Transparent
        Me.ctrlRoundPnlDuitNow.BackColorPanel = System.Drawing.Color.WhiteSmoke
        Me.ctrlRoundPnlDuitNow.ForeColor = System.Drawing.Color.Transparent
        Me.ctrlRoundPnlDuitNow.Location = New System.Drawing.Point(651, 516)
        Me.ctrlRoundPnlDuitNow.Name = "ctrlRoundPnlDuitNow"
        Me.ctrlRoundPnlDuitNow.RoundRadius = 50
        Me.ctrlRoundPnlDuitNow.Size = New System.Drawing.Size(121, 62)
        Me.ctrlRoundPnlDuitNow.TabIndex = 34
        '
        'picDuitNow
        '
        Me.picDuitNow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picDuitNow.Location = New System.Drawing.Point(75, 212)
        Me.picDuitNow.Name = "picDuitNow"
        Me.picDuitNow.Size = New System.Drawing.Size(194, 138)
        Me.picDuitNow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picDuitNow.TabIndex = 35
        Me.picDuitNow.TabStop = False
        '
        'pnlDuitNow
        '
        Me.pnlDuitNow.BackColor = System.Drawing.Color.Honeydew
        Me.pnlDuitNow.Controls.Add(Me.PictureBox1)
        Me.pnlDuitNow.Controls.Add(Me.lbTimeOut)
        Me.pnlDuitNow.Controls.Add(Me.lbDuitNowText)
        Me.pnlDuitNow.Controls.Add(Me.lbDuitNowAmount)
        Me.pnlDuitNow.Controls.Add(Me.picDuitNow)
        Me.pnlDuitNow.Location = New System.Drawing.Point(319, 27)
        Me.pnlDuitNow.Name = "pnlDuitNow"
        Me.pnlDuitNow.Size = New System.Drawing.Size(337, 483)
        Me.pnlDuitNow.TabIndex = 36
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = My.Resources.Resources.DuitNowLogo
        Me.PictureBox1.Location = New System.Drawing.Point(121, 74)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(105, 65)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 37
        Me.PictureBox1.TabStop = False
        '
        'lbDuitNowText
        '
        Me.lbDuitNowText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbDuitNowText.ForeColor = System.Drawing.Color.Black
        Me.lbDuitNowText.Location = New System.Drawing.Point(29, 27)
        Me.lbDuitNowText.Name = "lbDuitNowText"
        Me.lbDuitNowText.Size = New System.Drawing.Size(282, 34)
        Me.lbDuitNowText.TabIndex = 36
        Me.lbDuitNowText.Text = "Label1"
        Me.lbDuitNowText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbDuitNowAmount
        '
        Me.lbDuitNowAmount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbDuitNowAmount.ForeColor = System.Drawing.Color.Blue
        Me.lbDuitNowAmount.Location = New System.Drawing.Point(37, 163)
        Me.lbDuitNowAmount.Name = "lbDuitNowAmount"
        Me.lbDuitNowAmount.Size = New System.Drawing.Size(274, 39)
        Me.lbDuitNowAmount.TabIndex = 36
        Me.lbDuitNowAmount.Text = "Label1"
        Me.lbDuitNowAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbTimeOut
        '
        Me.lbTimeOut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbTimeOut.ForeColor = System.Drawing.Color.Red
        Me.lbTimeOut.Location = New System.Drawing.Point(29, 369)
        Me.lbTimeOut.Name = "lbTimeOut"
        Me.lbTimeOut.Size = New System.Drawing.Size(282, 34)
        Me.lbTimeOut.TabIndex = 36
        Me.lbTimeOut.Text = "Label1"
        Me.lbTimeOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmDualScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateGray
        Me.ClientSize = New System.Drawing.Size(1024, 663)
        Me.Controls.Add(Me.pnlDuitNow)
        Me.Controls.Add(Me.ctrlRoundPnlDuitNow)
        Me.Controls.Add(Me.ctrlRoundPnlPymChg)
        Me.Controls.Add(Me.btClose)
        Me.Controls.Add(Me.pnlItem)
        Me.Controls.Add(Me.lbMember)
        Me.Controls.Add(Me.lbTitle)
        Me.Controls.Add(Me.picFly)
        Me.Controls.Add(Me.pnlPymChg)
        Me.Controls.Add(Me.pnlMultiPym)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmDualScreen"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmDualScreen"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFly, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlPymChg.ResumeLayout(False)
        Me.pnlPymChg.PerformLayout()
        Me.pnlItem.ResumeLayout(False)
        Me.pnlMultiPym.ResumeLayout(False)
        Me.pnlMultiPym.PerformLayout()
        CType(Me.picDuitNow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDuitNow.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbHdrTaxFee As System.Windows.Forms.Label
    Friend WithEvents lbTotalRM As System.Windows.Forms.Label
    Friend WithEvents lbTotalPrice As System.Windows.Forms.Label
    Friend WithEvents dgOrder As System.Windows.Forms.DataGridView
    Friend WithEvents picFly As System.Windows.Forms.PictureBox
    Friend WithEvents tmPicture As System.Windows.Forms.Timer
    Friend WithEvents lbTitle As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lbItemPrice As System.Windows.Forms.Label
    Friend WithEvents lbItemName As System.Windows.Forms.Label
    Friend WithEvents pnlPymChg As System.Windows.Forms.Panel
    Friend WithEvents lbAmt As System.Windows.Forms.Label
    Friend WithEvents lbPymChgAmount As System.Windows.Forms.Label
    Friend WithEvents lbChg As System.Windows.Forms.Label
    Friend WithEvents lbPymChgChange As System.Windows.Forms.Label
    Friend WithEvents lbPym As System.Windows.Forms.Label
    Friend WithEvents lbPymChgTender As System.Windows.Forms.Label
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents linePymChg As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents pnlItem As System.Windows.Forms.Panel
    Friend WithEvents lbMember As System.Windows.Forms.Label
    Friend WithEvents btClose As System.Windows.Forms.Button
    Friend WithEvents pnlMultiPym As System.Windows.Forms.Panel
    Friend WithEvents lbPymAmt4 As System.Windows.Forms.Label
    Friend WithEvents lbPymAmt3 As System.Windows.Forms.Label
    Friend WithEvents lbPymAmt2 As System.Windows.Forms.Label
    Friend WithEvents lbPymType4 As System.Windows.Forms.Label
    Friend WithEvents lbPymType3 As System.Windows.Forms.Label
    Friend WithEvents lbPymType2 As System.Windows.Forms.Label
    Friend WithEvents lbTotalAmt As System.Windows.Forms.Label
    Friend WithEvents lbTotal As System.Windows.Forms.Label
    Friend WithEvents lbBalAmt As System.Windows.Forms.Label
    Friend WithEvents lbBalText As System.Windows.Forms.Label
    Friend WithEvents lbPymAmt1 As System.Windows.Forms.Label
    Friend WithEvents lbPymType1 As System.Windows.Forms.Label
    Friend WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents lineMultiPym As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents ctrlRoundPnlPymChg As CtrlRoundPanel.CtrlRoundPanel
    Friend WithEvents ctrlRoundPnlDuitNow As CtrlRoundPanel.CtrlRoundPanel
    Friend WithEvents picDuitNow As System.Windows.Forms.PictureBox
    Friend WithEvents pnlDuitNow As System.Windows.Forms.Panel
    Friend WithEvents lbDuitNowAmount As System.Windows.Forms.Label
    Friend WithEvents lbDuitNowText As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lbTimeOut As Label
End Class
