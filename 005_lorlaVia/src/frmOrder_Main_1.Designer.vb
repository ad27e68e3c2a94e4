Partial Class frmOrder_Main_1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DesignerRectTracker1 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrder_Main_1))
        Dim CBlend1 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker2 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker3 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend2 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker4 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker5 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend3 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker6 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker7 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend4 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker8 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker9 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend5 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker10 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker11 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend6 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker12 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker13 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend7 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker14 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker15 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend8 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker16 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker17 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend9 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker18 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker19 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend10 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker20 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker21 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend11 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker22 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker23 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend12 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker24 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker25 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend13 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker26 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker27 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend14 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker28 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker29 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend15 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker30 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker31 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend16 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker32 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker33 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend17 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker34 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker35 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend18 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker36 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker37 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend19 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker38 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker39 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend20 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker40 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker41 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend21 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker42 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker43 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend22 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker44 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker45 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend23 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker46 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker47 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend24 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker48 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker49 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend25 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker50 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker51 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend26 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker52 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker53 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend27 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker54 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker55 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend28 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker56 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim DesignerRectTracker57 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        Dim CBlend29 As CButtonLib.cBlendItems = New CButtonLib.cBlendItems()
        Dim DesignerRectTracker58 As CButtonLib.DesignerRectTracker = New CButtonLib.DesignerRectTracker()
        lbHdrTaxFee = New System.Windows.Forms.Label()
        lbTotalPrice = New System.Windows.Forms.Label()
        lbHdrClosed = New System.Windows.Forms.Label()
        lbHdrCreator = New System.Windows.Forms.Label()
        lbItemMsg = New System.Windows.Forms.Label()
        lbTableNo = New System.Windows.Forms.Label()
        dgOrder = New System.Windows.Forms.DataGridView()
        Panel2 = New System.Windows.Forms.Panel()
        lbTblRefNo = New System.Windows.Forms.Label()
        lbCst = New System.Windows.Forms.Label()
        btDtlUp = New System.Windows.Forms.Button()
        btDtlDn = New System.Windows.Forms.Button()
        bgWait = New System.ComponentModel.BackgroundWorker()
        btFormReturn = New System.Windows.Forms.Button()
        btQtyX2 = New System.Windows.Forms.Button()
        btQtyX1 = New System.Windows.Forms.Button()
        btQtyX3 = New System.Windows.Forms.Button()
        pnlBarcode = New System.Windows.Forms.Panel()
        lbBarcodeError = New System.Windows.Forms.Label()
        txtBarcode = New System.Windows.Forms.TextBox()
        pnlOdrList = New System.Windows.Forms.Panel()
        btQty2 = New System.Windows.Forms.Button()
        pnlTileCatMn = New System.Windows.Forms.Panel()
        btDeposit = New CButtonLib.CButton()
        btReplaceCard = New CButtonLib.CButton()
        btPaidDebitCard = New CButtonLib.CButton()
        btDepositPoint = New CButtonLib.CButton()
        btCheckBalance = New CButtonLib.CButton()
        btNewCust = New CButtonLib.CButton()
        btCstList = New CButtonLib.CButton()
        btKnockOff = New CButtonLib.CButton()
        btInvoice = New CButtonLib.CButton()
        lbStatus = New System.Windows.Forms.Label()
        tblpnlCmdDel = New System.Windows.Forms.TableLayoutPanel()
        btDelRowOpt = New CButtonLib.CButton()
        tblpnlCmdCash = New System.Windows.Forms.TableLayoutPanel()
        btCashOpt = New CButtonLib.CButton()
        tblpnlCmdBill = New System.Windows.Forms.TableLayoutPanel()
        pnlBtnCatMn = New System.Windows.Forms.Panel()
        pnlPLU = New System.Windows.Forms.Panel()
        lbPLUError = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        txtPLU = New System.Windows.Forms.TextBox()
        btEdit = New CButtonLib.CButton()
        btPLU = New CButtonLib.CButton()
        btRpt = New CButtonLib.CButton()
        btFinance = New CButtonLib.CButton()
        btBill = New CButtonLib.CButton()
        btCash = New CButtonLib.CButton()
        btCst = New CButtonLib.CButton()
        btMore = New CButtonLib.CButton()
        btHoldBill = New CButtonLib.CButton()
        btTblCtrl = New CButtonLib.CButton()
        btItmSearch = New CButtonLib.CButton()
        btQty = New CButtonLib.CButton()
        btDelRow = New CButtonLib.CButton()
        btAddDiscount = New CButtonLib.CButton()
        btOpenDrawer = New CButtonLib.CButton()
        btSendToKtn = New CButtonLib.CButton()
        btExit = New CButtonLib.CButton()
        btTableSel = New CButtonLib.CButton()
        tblpnlCmd = New System.Windows.Forms.TableLayoutPanel()
        btSvcFeeReset = New System.Windows.Forms.Button()
        btSvcFee01 = New System.Windows.Forms.Button()
        btQtyX4 = New System.Windows.Forms.Button()
        btQtyX5 = New System.Windows.Forms.Button()
        btQtyX6 = New System.Windows.Forms.Button()
        btQtyX7 = New System.Windows.Forms.Button()
        btQtyX8 = New System.Windows.Forms.Button()
        btQtyX9 = New System.Windows.Forms.Button()
        btQtyX10 = New System.Windows.Forms.Button()
        tmLogout = New System.Windows.Forms.Timer(Me.components)
        Panel1 = New System.Windows.Forms.Panel()
        lbTotalTitle = New System.Windows.Forms.Label()
        lbBalTitle = New System.Windows.Forms.Label()
        lbDpstTitle = New System.Windows.Forms.Label()
        lbDpstAmt = New System.Windows.Forms.Label()
        lbBalAmt = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        TextBox1 = New System.Windows.Forms.TextBox()
        lbLoginUser = New System.Windows.Forms.Label()
        lbTime = New System.Windows.Forms.Label()
        tmClock = New System.Windows.Forms.Timer(Me.components)
        tmCst = New System.Windows.Forms.Timer(Me.components)
        tmAlterRcp = New System.Windows.Forms.Timer(Me.components)
        tmMenu = New System.Windows.Forms.Timer(Me.components)
        tmSignalR = New System.Windows.Forms.Timer(Me.components)
        lbSignalrStatus = New System.Windows.Forms.Label()
        tmQueue = New System.Windows.Forms.Timer(Me.components)
        tmRefreshCat = New System.Windows.Forms.Timer(Me.components)
        tmDevBtnDelay = New System.Windows.Forms.Timer(Me.components)
        ctlTileAryItm = New ctrlTileAry()
        ctlTileAryCat = New ctrlTileAry()
        ctlBtnAryCat = New ctrlBtnAry()
        ctlBtnAryItm = New ctrlBtnAry()
        CtlPadNum1 = New ctlPadKeyboard()
        CType(Me.dgOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Panel2.SuspendLayout()
        pnlBarcode.SuspendLayout()
        pnlOdrList.SuspendLayout()
        pnlTileCatMn.SuspendLayout()
        tblpnlCmdDel.SuspendLayout()
        tblpnlCmdCash.SuspendLayout()
        pnlBtnCatMn.SuspendLayout()
        pnlPLU.SuspendLayout()
        Panel1.SuspendLayout()
        SuspendLayout()
        ' 
        ' lbHdrTaxFee
        ' 
        lbHdrTaxFee.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        lbHdrTaxFee.BackColor = System.Drawing.Color.Black
        lbHdrTaxFee.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        lbHdrTaxFee.ForeColor = System.Drawing.Color.White
        lbHdrTaxFee.Location = New System.Drawing.Point(2, 45)
        lbHdrTaxFee.Name = "lbHdrTaxFee"
        lbHdrTaxFee.Size = New System.Drawing.Size(158, 56)
        lbHdrTaxFee.TabIndex = 2
        lbHdrTaxFee.Text = "RM 1,000.00"
        lbHdrTaxFee.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' lbTotalPrice
        ' 
        lbTotalPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lbTotalPrice.BackColor = System.Drawing.Color.Black
        lbTotalPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 18F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        lbTotalPrice.ForeColor = System.Drawing.Color.Aquamarine
        lbTotalPrice.Location = New System.Drawing.Point(168, 18)
        lbTotalPrice.Name = "lbTotalPrice"
        lbTotalPrice.Size = New System.Drawing.Size(131, 32)
        lbTotalPrice.TabIndex = 4
        lbTotalPrice.Text = "1,000.00"
        lbTotalPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' lbHdrClosed
        ' 
        lbHdrClosed.AutoSize = True
        lbHdrClosed.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        lbHdrClosed.ForeColor = System.Drawing.Color.Red
        lbHdrClosed.Location = New System.Drawing.Point(129, 0)
        lbHdrClosed.Name = "lbHdrClosed"
        lbHdrClosed.Size = New System.Drawing.Size(61, 18)
        lbHdrClosed.TabIndex = 3
        lbHdrClosed.Text = "Closed"
        ' 
        ' lbHdrCreator
        ' 
        lbHdrCreator.AutoSize = True
        lbHdrCreator.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        lbHdrCreator.ForeColor = System.Drawing.Color.Black
        lbHdrCreator.Location = New System.Drawing.Point(3, 0)
        lbHdrCreator.Name = "lbHdrCreator"
        lbHdrCreator.Size = New System.Drawing.Size(52, 18)
        lbHdrCreator.TabIndex = 0
        lbHdrCreator.Text = "Owner"
        lbHdrCreator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' lbItemMsg
        ' 
        lbItemMsg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lbItemMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        lbItemMsg.ForeColor = System.Drawing.Color.Black
        lbItemMsg.Location = New System.Drawing.Point(3, 72)
        lbItemMsg.Name = "lbItemMsg"
        lbItemMsg.Size = New System.Drawing.Size(300, 41)
        lbItemMsg.TabIndex = 2
        lbItemMsg.Text = "Change:" & vbCrLf & "dee"
        ' 
        ' lbTableNo
        ' 
        lbTableNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lbTableNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        lbTableNo.ForeColor = System.Drawing.Color.Black
        lbTableNo.Location = New System.Drawing.Point(2, 36)
        lbTableNo.Name = "lbTableNo"
        lbTableNo.Size = New System.Drawing.Size(303, 18)
        lbTableNo.TabIndex = 4
        lbTableNo.Text = "Table No."
        lbTableNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' dgOrder
        ' 
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Thistle
        dgOrder.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        dgOrder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        dgOrder.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        dgOrder.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        dgOrder.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Thistle
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dgOrder.DefaultCellStyle = DataGridViewCellStyle3
        dgOrder.Location = New System.Drawing.Point(0, 198)
        dgOrder.Name = "dgOrder"
        dgOrder.Size = New System.Drawing.Size(306, 441)
        dgOrder.TabIndex = 5
        ' 
        ' Panel2
        ' 
        Panel2.BackColor = System.Drawing.Color.White
        Panel2.Controls.Add(lbItemMsg)
        Panel2.Controls.Add(lbTblRefNo)
        Panel2.Controls.Add(lbHdrClosed)
        Panel2.Controls.Add(lbCst)
        Panel2.Controls.Add(lbTableNo)
        Panel2.Controls.Add(lbHdrCreator)
        Panel2.Location = New System.Drawing.Point(0, 79)
        Panel2.Name = "Panel2"
        Panel2.Size = New System.Drawing.Size(306, 113)
        Panel2.TabIndex = 4
        ' 
        ' lbTblRefNo
        ' 
        lbTblRefNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lbTblRefNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        lbTblRefNo.ForeColor = System.Drawing.Color.Black
        lbTblRefNo.Location = New System.Drawing.Point(3, 54)
        lbTblRefNo.Name = "lbTblRefNo"
        lbTblRefNo.Size = New System.Drawing.Size(302, 18)
        lbTblRefNo.TabIndex = 5
        lbTblRefNo.Text = "Table Ref No."
        lbTblRefNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' lbCst
        ' 
        lbCst.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lbCst.AutoSize = True
        lbCst.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        lbCst.ForeColor = System.Drawing.Color.Black
        lbCst.Location = New System.Drawing.Point(3, 18)
        lbCst.Name = "lbCst"
        lbCst.Size = New System.Drawing.Size(39, 18)
        lbCst.TabIndex = 1
        lbCst.Text = "Cust"
        lbCst.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' btDtlUp
        ' 
        btDtlUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        btDtlUp.BackColor = System.Drawing.Color.MediumPurple
        btDtlUp.Image = My.Resources.Resources.img_CatUp
        btDtlUp.Location = New System.Drawing.Point(2, 628)
        btDtlUp.Name = "btDtlUp"
        btDtlUp.Size = New System.Drawing.Size(50, 50)
        btDtlUp.TabIndex = 13
        btDtlUp.UseVisualStyleBackColor = False
        ' 
        ' btDtlDn
        ' 
        btDtlDn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        btDtlDn.BackColor = System.Drawing.Color.MediumPurple
        btDtlDn.Image = My.Resources.Resources.img_CatDn
        btDtlDn.Location = New System.Drawing.Point(2, 682)
        btDtlDn.Name = "btDtlDn"
        btDtlDn.Size = New System.Drawing.Size(50, 50)
        btDtlDn.TabIndex = 14
        btDtlDn.UseVisualStyleBackColor = False
        ' 
        ' btFormReturn
        ' 
        btFormReturn.Location = New System.Drawing.Point(218, 3)
        btFormReturn.Name = "btFormReturn"
        btFormReturn.Size = New System.Drawing.Size(75, 23)
        btFormReturn.TabIndex = 1
        btFormReturn.Text = "Return"
        btFormReturn.UseVisualStyleBackColor = True
        ' 
        ' btQtyX2
        ' 
        btQtyX2.BackColor = System.Drawing.Color.MediumPurple
        btQtyX2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        btQtyX2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        btQtyX2.ForeColor = System.Drawing.Color.White
        btQtyX2.Location = New System.Drawing.Point(2, 27)
        btQtyX2.Name = "btQtyX2"
        btQtyX2.Size = New System.Drawing.Size(50, 50)
        btQtyX2.TabIndex = 4
        btQtyX2.Tag = "2"
        btQtyX2.Text = "+ 2"
        btQtyX2.UseVisualStyleBackColor = False
        ' 
        ' btQtyX1
        ' 
        btQtyX1.BackColor = System.Drawing.Color.MediumPurple
        btQtyX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        btQtyX1.ForeColor = System.Drawing.Color.White
        btQtyX1.Location = New System.Drawing.Point(2, 1)
        btQtyX1.Name = "btQtyX1"
        btQtyX1.Size = New System.Drawing.Size(50, 50)
        btQtyX1.TabIndex = 0
        btQtyX1.Tag = "1"
        btQtyX1.Text = "+ 1"
        btQtyX1.UseVisualStyleBackColor = False
        ' 
        ' btQtyX3
        ' 
        btQtyX3.BackColor = System.Drawing.Color.MediumPurple
        btQtyX3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        btQtyX3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        btQtyX3.ForeColor = System.Drawing.Color.White
        btQtyX3.Location = New System.Drawing.Point(2, 60)
        btQtyX3.Name = "btQtyX3"
        btQtyX3.Size = New System.Drawing.Size(50, 50)
        btQtyX3.TabIndex = 7
        btQtyX3.Tag = "3"
        btQtyX3.Text = "+ 3"
        btQtyX3.UseVisualStyleBackColor = False
        ' 
        ' pnlBarcode
        ' 
        pnlBarcode.Controls.Add(lbBarcodeError)
        pnlBarcode.Controls.Add(txtBarcode)
        pnlBarcode.Location = New System.Drawing.Point(12, 35)
        pnlBarcode.Name = "pnlBarcode"
        pnlBarcode.Size = New System.Drawing.Size(281, 31)
        pnlBarcode.TabIndex = 3
        ' 
        ' lbBarcodeError
        ' 
        lbBarcodeError.AutoSize = True
        lbBarcodeError.BackColor = System.Drawing.Color.DarkRed
        lbBarcodeError.Font = New System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        lbBarcodeError.ForeColor = System.Drawing.Color.White
        lbBarcodeError.Location = New System.Drawing.Point(113, 15)
        lbBarcodeError.Name = "lbBarcodeError"
        lbBarcodeError.Size = New System.Drawing.Size(65, 20)
        lbBarcodeError.TabIndex = 1
        lbBarcodeError.Text = "No Item"
        ' 
        ' txtBarcode
        ' 
        txtBarcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtBarcode.Location = New System.Drawing.Point(3, 12)
        txtBarcode.Name = "txtBarcode"
        txtBarcode.Size = New System.Drawing.Size(104, 26)
        txtBarcode.TabIndex = 0
        ' 
        ' pnlOdrList
        ' 
        pnlOdrList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        pnlOdrList.BackColor = System.Drawing.Color.DarkSlateGray
        pnlOdrList.Controls.Add(btQty2)
        pnlOdrList.Controls.Add(pnlTileCatMn)
        pnlOdrList.Controls.Add(btDeposit)
        pnlOdrList.Controls.Add(btReplaceCard)
        pnlOdrList.Controls.Add(btPaidDebitCard)
        pnlOdrList.Controls.Add(btDepositPoint)
        pnlOdrList.Controls.Add(btCheckBalance)
        pnlOdrList.Controls.Add(btNewCust)
        pnlOdrList.Controls.Add(btCstList)
        pnlOdrList.Controls.Add(btKnockOff)
        pnlOdrList.Controls.Add(btInvoice)
        pnlOdrList.Controls.Add(lbStatus)
        pnlOdrList.Controls.Add(tblpnlCmdDel)
        pnlOdrList.Controls.Add(tblpnlCmdCash)
        pnlOdrList.Controls.Add(tblpnlCmdBill)
        pnlOdrList.Controls.Add(pnlBtnCatMn)
        pnlOdrList.Controls.Add(pnlPLU)
        pnlOdrList.Controls.Add(btEdit)
        pnlOdrList.Controls.Add(btPLU)
        pnlOdrList.Controls.Add(btRpt)
        pnlOdrList.Controls.Add(btFinance)
        pnlOdrList.Controls.Add(btBill)
        pnlOdrList.Controls.Add(btCash)
        pnlOdrList.Controls.Add(btCst)
        pnlOdrList.Controls.Add(btMore)
        pnlOdrList.Controls.Add(btHoldBill)
        pnlOdrList.Controls.Add(btTblCtrl)
        pnlOdrList.Controls.Add(btItmSearch)
        pnlOdrList.Controls.Add(btQty)
        pnlOdrList.Controls.Add(btDelRow)
        pnlOdrList.Controls.Add(btAddDiscount)
        pnlOdrList.Controls.Add(btOpenDrawer)
        pnlOdrList.Controls.Add(btSendToKtn)
        pnlOdrList.Controls.Add(btExit)
        pnlOdrList.Controls.Add(btTableSel)
        pnlOdrList.Controls.Add(tblpnlCmd)
        pnlOdrList.Controls.Add(btDtlDn)
        pnlOdrList.Controls.Add(btDtlUp)
        pnlOdrList.Controls.Add(btSvcFeeReset)
        pnlOdrList.Controls.Add(btSvcFee01)
        pnlOdrList.Controls.Add(btQtyX1)
        pnlOdrList.Controls.Add(btQtyX2)
        pnlOdrList.Controls.Add(btQtyX3)
        pnlOdrList.Controls.Add(btQtyX4)
        pnlOdrList.Controls.Add(btQtyX5)
        pnlOdrList.Controls.Add(btQtyX6)
        pnlOdrList.Controls.Add(btQtyX7)
        pnlOdrList.Controls.Add(btQtyX8)
        pnlOdrList.Controls.Add(btQtyX9)
        pnlOdrList.Controls.Add(btQtyX10)
        pnlOdrList.ForeColor = System.Drawing.Color.Black
        pnlOdrList.Location = New System.Drawing.Point(307, 30)
        pnlOdrList.Name = "pnlOdrList"
        pnlOdrList.Size = New System.Drawing.Size(713, 735)
        pnlOdrList.TabIndex = 7
        ' 
        ' btQty2
        ' 
        btQty2.BackColor = System.Drawing.Color.Blue
        btQty2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        btQty2.ForeColor = System.Drawing.Color.White
        btQty2.Location = New System.Drawing.Point(0, 446)
        btQty2.Name = "btQty2"
        btQty2.Size = New System.Drawing.Size(50, 50)
        btQty2.TabIndex = 37
        btQty2.Text = "Qty"
        btQty2.UseVisualStyleBackColor = False
        ' 
        ' pnlTileCatMn
        ' 
        pnlTileCatMn.Controls.Add(ctlTileAryItm)
        pnlTileCatMn.Controls.Add(ctlTileAryCat)
        pnlTileCatMn.Location = New System.Drawing.Point(325, 14)
        pnlTileCatMn.Name = "pnlTileCatMn"
        pnlTileCatMn.Size = New System.Drawing.Size(150, 300)
        pnlTileCatMn.TabIndex = 36
        ' 
        ' btDeposit
        ' 
        btDeposit.BackColor = System.Drawing.Color.Transparent
        btDeposit.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker1.IsActive = False
        DesignerRectTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        btDeposit.CenterPtTracker = DesignerRectTracker1
        CBlend1.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend1.iPoint = New Single() {0F, 0.3772242F, 1F}
        btDeposit.ColorFillBlend = CBlend1
        btDeposit.Corners.LowerLeft = 8
        btDeposit.Corners.LowerRight = 10
        btDeposit.Corners.UpperLeft = 50
        btDeposit.Corners.UpperRight = 8
        btDeposit.FocalPoints.CenterPtX = 0.2967033088207245R
        btDeposit.FocalPoints.CenterPtY = 0.568965494632721R
        btDeposit.FocalPoints.FocusPtX = 0R
        btDeposit.FocalPoints.FocusPtY = 0R
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        btDeposit.FocusPtTracker = DesignerRectTracker2
        btDeposit.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btDeposit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btDeposit.ImageIndex = 0
        btDeposit.ImageSize = New System.Drawing.Size(32, 32)
        btDeposit.Location = New System.Drawing.Point(488, 504)
        btDeposit.Margin = New System.Windows.Forms.Padding(0)
        btDeposit.Name = "btDeposit"
        btDeposit.SideImage = My.Resources.Resources.invoice_48
        btDeposit.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btDeposit.SideImageSize = New System.Drawing.Size(40, 40)
        btDeposit.Size = New System.Drawing.Size(109, 58)
        btDeposit.TabIndex = 22
        btDeposit.Text = "Deposit"
        btDeposit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btDeposit.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btDeposit.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btDeposit.TextShadow = System.Drawing.Color.Black
        btDeposit.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btReplaceCard
        ' 
        btReplaceCard.BackColor = System.Drawing.Color.Transparent
        btReplaceCard.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker3.IsActive = False
        DesignerRectTracker3.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker3.TrackerRectangle"), System.Drawing.RectangleF)
        btReplaceCard.CenterPtTracker = DesignerRectTracker3
        CBlend2.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend2.iPoint = New Single() {0F, 0.3772242F, 1F}
        btReplaceCard.ColorFillBlend = CBlend2
        btReplaceCard.Corners.LowerLeft = 8
        btReplaceCard.Corners.LowerRight = 10
        btReplaceCard.Corners.UpperLeft = 50
        btReplaceCard.Corners.UpperRight = 8
        btReplaceCard.FocalPoints.CenterPtX = 0.2857142984867096R
        btReplaceCard.FocalPoints.CenterPtY = 0.568965494632721R
        btReplaceCard.FocalPoints.FocusPtX = 0R
        btReplaceCard.FocalPoints.FocusPtY = 0R
        DesignerRectTracker4.IsActive = False
        DesignerRectTracker4.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker4.TrackerRectangle"), System.Drawing.RectangleF)
        btReplaceCard.FocusPtTracker = DesignerRectTracker4
        btReplaceCard.Font = New System.Drawing.Font("Comic Sans MS", 11.25F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CByte(0))
        btReplaceCard.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btReplaceCard.ImageIndex = 0
        btReplaceCard.ImageSize = New System.Drawing.Size(32, 32)
        btReplaceCard.Location = New System.Drawing.Point(379, 504)
        btReplaceCard.Margin = New System.Windows.Forms.Padding(0)
        btReplaceCard.Name = "btReplaceCard"
        btReplaceCard.SideImage = CType(resources.GetObject("btReplaceCard.SideImage"), System.Drawing.Image)
        btReplaceCard.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btReplaceCard.SideImageSize = New System.Drawing.Size(40, 40)
        btReplaceCard.Size = New System.Drawing.Size(109, 58)
        btReplaceCard.TabIndex = 28
        btReplaceCard.Text = "New/Replace Card"
        btReplaceCard.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btReplaceCard.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btReplaceCard.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btReplaceCard.TextShadow = System.Drawing.Color.Black
        btReplaceCard.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btPaidDebitCard
        ' 
        btPaidDebitCard.BackColor = System.Drawing.Color.Transparent
        btPaidDebitCard.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker5.IsActive = False
        DesignerRectTracker5.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker5.TrackerRectangle"), System.Drawing.RectangleF)
        btPaidDebitCard.CenterPtTracker = DesignerRectTracker5
        CBlend3.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend3.iPoint = New Single() {0F, 0.3772242F, 1F}
        btPaidDebitCard.ColorFillBlend = CBlend3
        btPaidDebitCard.Corners.LowerLeft = 8
        btPaidDebitCard.Corners.LowerRight = 10
        btPaidDebitCard.Corners.UpperLeft = 50
        btPaidDebitCard.Corners.UpperRight = 8
        btPaidDebitCard.FocalPoints.CenterPtX = 0.2967033088207245R
        btPaidDebitCard.FocalPoints.CenterPtY = 0.568965494632721R
        btPaidDebitCard.FocalPoints.FocusPtX = 0R
        btPaidDebitCard.FocalPoints.FocusPtY = 0R
        DesignerRectTracker6.IsActive = False
        DesignerRectTracker6.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker6.TrackerRectangle"), System.Drawing.RectangleF)
        btPaidDebitCard.FocusPtTracker = DesignerRectTracker6
        btPaidDebitCard.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btPaidDebitCard.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btPaidDebitCard.ImageIndex = 0
        btPaidDebitCard.ImageSize = New System.Drawing.Size(32, 32)
        btPaidDebitCard.Location = New System.Drawing.Point(53, 446)
        btPaidDebitCard.Margin = New System.Windows.Forms.Padding(0)
        btPaidDebitCard.Name = "btPaidDebitCard"
        btPaidDebitCard.SideImage = My.Resources.Resources.abacus_48
        btPaidDebitCard.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btPaidDebitCard.SideImageSize = New System.Drawing.Size(40, 40)
        btPaidDebitCard.Size = New System.Drawing.Size(109, 58)
        btPaidDebitCard.TabIndex = 17
        btPaidDebitCard.Text = "Pay by Card"
        btPaidDebitCard.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btPaidDebitCard.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btPaidDebitCard.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btPaidDebitCard.TextShadow = System.Drawing.Color.Black
        btPaidDebitCard.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btDepositPoint
        ' 
        btDepositPoint.BackColor = System.Drawing.Color.Transparent
        btDepositPoint.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker7.IsActive = False
        DesignerRectTracker7.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker7.TrackerRectangle"), System.Drawing.RectangleF)
        btDepositPoint.CenterPtTracker = DesignerRectTracker7
        CBlend4.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend4.iPoint = New Single() {0F, 0.3772242F, 1F}
        btDepositPoint.ColorFillBlend = CBlend4
        btDepositPoint.Corners.LowerLeft = 8
        btDepositPoint.Corners.LowerRight = 10
        btDepositPoint.Corners.UpperLeft = 50
        btDepositPoint.Corners.UpperRight = 8
        btDepositPoint.FocalPoints.CenterPtX = 0.2967033088207245R
        btDepositPoint.FocalPoints.CenterPtY = 0.568965494632721R
        btDepositPoint.FocalPoints.FocusPtX = 0R
        btDepositPoint.FocalPoints.FocusPtY = 0R
        DesignerRectTracker8.IsActive = False
        DesignerRectTracker8.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker8.TrackerRectangle"), System.Drawing.RectangleF)
        btDepositPoint.FocusPtTracker = DesignerRectTracker8
        btDepositPoint.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btDepositPoint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btDepositPoint.ImageIndex = 0
        btDepositPoint.ImageSize = New System.Drawing.Size(32, 32)
        btDepositPoint.Location = New System.Drawing.Point(597, 504)
        btDepositPoint.Margin = New System.Windows.Forms.Padding(0)
        btDepositPoint.Name = "btDepositPoint"
        btDepositPoint.SideImage = My.Resources.Resources.invoice_48
        btDepositPoint.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btDepositPoint.SideImageSize = New System.Drawing.Size(40, 40)
        btDepositPoint.Size = New System.Drawing.Size(109, 58)
        btDepositPoint.TabIndex = 25
        btDepositPoint.Text = "Deposit Point"
        btDepositPoint.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btDepositPoint.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btDepositPoint.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btDepositPoint.TextShadow = System.Drawing.Color.Black
        btDepositPoint.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btCheckBalance
        ' 
        btCheckBalance.BackColor = System.Drawing.Color.Transparent
        btCheckBalance.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker9.IsActive = False
        DesignerRectTracker9.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker9.TrackerRectangle"), System.Drawing.RectangleF)
        btCheckBalance.CenterPtTracker = DesignerRectTracker9
        CBlend5.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend5.iPoint = New Single() {0F, 0.3772242F, 1F}
        btCheckBalance.ColorFillBlend = CBlend5
        btCheckBalance.Corners.LowerLeft = 8
        btCheckBalance.Corners.LowerRight = 10
        btCheckBalance.Corners.UpperLeft = 50
        btCheckBalance.Corners.UpperRight = 8
        btCheckBalance.FocalPoints.CenterPtX = 0R
        btCheckBalance.FocalPoints.CenterPtY = 0.5172414183616638R
        btCheckBalance.FocalPoints.FocusPtX = 0R
        btCheckBalance.FocalPoints.FocusPtY = 0R
        DesignerRectTracker10.IsActive = False
        DesignerRectTracker10.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker10.TrackerRectangle"), System.Drawing.RectangleF)
        btCheckBalance.FocusPtTracker = DesignerRectTracker10
        btCheckBalance.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btCheckBalance.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btCheckBalance.ImageIndex = 0
        btCheckBalance.ImageSize = New System.Drawing.Size(32, 32)
        btCheckBalance.Location = New System.Drawing.Point(488, 562)
        btCheckBalance.Margin = New System.Windows.Forms.Padding(0)
        btCheckBalance.Name = "btCheckBalance"
        btCheckBalance.SideImage = My.Resources.Resources.Drawer_40
        btCheckBalance.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btCheckBalance.SideImageSize = New System.Drawing.Size(40, 40)
        btCheckBalance.Size = New System.Drawing.Size(109, 58)
        btCheckBalance.TabIndex = 20
        btCheckBalance.Text = "Check Balance"
        btCheckBalance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btCheckBalance.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btCheckBalance.TextMargin = New System.Windows.Forms.Padding(38, 0, 0, 0)
        btCheckBalance.TextShadow = System.Drawing.Color.Black
        btCheckBalance.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btNewCust
        ' 
        btNewCust.BackColor = System.Drawing.Color.Transparent
        btNewCust.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker11.IsActive = True
        DesignerRectTracker11.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker11.TrackerRectangle"), System.Drawing.RectangleF)
        btNewCust.CenterPtTracker = DesignerRectTracker11
        CBlend6.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend6.iPoint = New Single() {0F, 0.3772242F, 1F}
        btNewCust.ColorFillBlend = CBlend6
        btNewCust.Corners.LowerLeft = 8
        btNewCust.Corners.LowerRight = 10
        btNewCust.Corners.UpperLeft = 50
        btNewCust.Corners.UpperRight = 8
        btNewCust.FocalPoints.CenterPtX = 0.2967033088207245R
        btNewCust.FocalPoints.CenterPtY = 0.568965494632721R
        btNewCust.FocalPoints.FocusPtX = 0R
        btNewCust.FocalPoints.FocusPtY = 0R
        DesignerRectTracker12.IsActive = False
        DesignerRectTracker12.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker12.TrackerRectangle"), System.Drawing.RectangleF)
        btNewCust.FocusPtTracker = DesignerRectTracker12
        btNewCust.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btNewCust.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btNewCust.ImageIndex = 0
        btNewCust.ImageSize = New System.Drawing.Size(32, 32)
        btNewCust.Location = New System.Drawing.Point(597, 620)
        btNewCust.Margin = New System.Windows.Forms.Padding(0)
        btNewCust.Name = "btNewCust"
        btNewCust.SideImage = My.Resources.Resources.customer_48
        btNewCust.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btNewCust.Size = New System.Drawing.Size(109, 58)
        btNewCust.TabIndex = 34
        btNewCust.Text = "New Customer"
        btNewCust.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btNewCust.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btNewCust.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btNewCust.TextShadow = System.Drawing.Color.Black
        btNewCust.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btCstList
        ' 
        btCstList.BackColor = System.Drawing.Color.Transparent
        btCstList.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker13.IsActive = False
        DesignerRectTracker13.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker13.TrackerRectangle"), System.Drawing.RectangleF)
        btCstList.CenterPtTracker = DesignerRectTracker13
        CBlend7.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend7.iPoint = New Single() {0F, 0.3772242F, 1F}
        btCstList.ColorFillBlend = CBlend7
        btCstList.Corners.LowerLeft = 8
        btCstList.Corners.LowerRight = 10
        btCstList.Corners.UpperLeft = 50
        btCstList.Corners.UpperRight = 8
        btCstList.FocalPoints.CenterPtX = 0.2967033088207245R
        btCstList.FocalPoints.CenterPtY = 0.568965494632721R
        btCstList.FocalPoints.FocusPtX = 0R
        btCstList.FocalPoints.FocusPtY = 0R
        DesignerRectTracker14.IsActive = False
        DesignerRectTracker14.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker14.TrackerRectangle"), System.Drawing.RectangleF)
        btCstList.FocusPtTracker = DesignerRectTracker14
        btCstList.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btCstList.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btCstList.ImageIndex = 0
        btCstList.ImageSize = New System.Drawing.Size(32, 32)
        btCstList.Location = New System.Drawing.Point(52, 504)
        btCstList.Margin = New System.Windows.Forms.Padding(0)
        btCstList.Name = "btCstList"
        btCstList.SideImage = My.Resources.Resources.customer_48
        btCstList.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btCstList.Size = New System.Drawing.Size(109, 58)
        btCstList.TabIndex = 19
        btCstList.Text = "Customer List"
        btCstList.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btCstList.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btCstList.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btCstList.TextShadow = System.Drawing.Color.Black
        btCstList.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btKnockOff
        ' 
        btKnockOff.BackColor = System.Drawing.Color.Transparent
        btKnockOff.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker15.IsActive = False
        DesignerRectTracker15.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker15.TrackerRectangle"), System.Drawing.RectangleF)
        btKnockOff.CenterPtTracker = DesignerRectTracker15
        CBlend8.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend8.iPoint = New Single() {0F, 0.3772242F, 1F}
        btKnockOff.ColorFillBlend = CBlend8
        btKnockOff.Corners.LowerLeft = 8
        btKnockOff.Corners.LowerRight = 10
        btKnockOff.Corners.UpperLeft = 50
        btKnockOff.Corners.UpperRight = 8
        btKnockOff.FocalPoints.CenterPtX = 0.2967033088207245R
        btKnockOff.FocalPoints.CenterPtY = 0.568965494632721R
        btKnockOff.FocalPoints.FocusPtX = 0R
        btKnockOff.FocalPoints.FocusPtY = 0R
        DesignerRectTracker16.IsActive = False
        DesignerRectTracker16.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker16.TrackerRectangle"), System.Drawing.RectangleF)
        btKnockOff.FocusPtTracker = DesignerRectTracker16
        btKnockOff.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btKnockOff.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btKnockOff.ImageIndex = 0
        btKnockOff.ImageSize = New System.Drawing.Size(32, 32)
        btKnockOff.Location = New System.Drawing.Point(488, 446)
        btKnockOff.Margin = New System.Windows.Forms.Padding(0)
        btKnockOff.Name = "btKnockOff"
        btKnockOff.SideImage = My.Resources.Resources.Drawer_40
        btKnockOff.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btKnockOff.SideImageSize = New System.Drawing.Size(40, 40)
        btKnockOff.Size = New System.Drawing.Size(109, 58)
        btKnockOff.TabIndex = 21
        btKnockOff.Text = "Knock Off"
        btKnockOff.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btKnockOff.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btKnockOff.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btKnockOff.TextShadow = System.Drawing.Color.Black
        btKnockOff.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btInvoice
        ' 
        btInvoice.BackColor = System.Drawing.Color.Transparent
        btInvoice.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker17.IsActive = False
        DesignerRectTracker17.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker17.TrackerRectangle"), System.Drawing.RectangleF)
        btInvoice.CenterPtTracker = DesignerRectTracker17
        CBlend9.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend9.iPoint = New Single() {0F, 0.3772242F, 1F}
        btInvoice.ColorFillBlend = CBlend9
        btInvoice.Corners.LowerLeft = 8
        btInvoice.Corners.LowerRight = 10
        btInvoice.Corners.UpperLeft = 50
        btInvoice.Corners.UpperRight = 8
        btInvoice.FocalPoints.CenterPtX = 0.2967033088207245R
        btInvoice.FocalPoints.CenterPtY = 0.568965494632721R
        btInvoice.FocalPoints.FocusPtX = 0R
        btInvoice.FocalPoints.FocusPtY = 0R
        DesignerRectTracker18.IsActive = False
        DesignerRectTracker18.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker18.TrackerRectangle"), System.Drawing.RectangleF)
        btInvoice.FocusPtTracker = DesignerRectTracker18
        btInvoice.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btInvoice.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btInvoice.ImageIndex = 0
        btInvoice.ImageSize = New System.Drawing.Size(32, 32)
        btInvoice.Location = New System.Drawing.Point(379, 446)
        btInvoice.Margin = New System.Windows.Forms.Padding(0)
        btInvoice.Name = "btInvoice"
        btInvoice.SideImage = My.Resources.Resources.invoice_48
        btInvoice.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btInvoice.SideImageSize = New System.Drawing.Size(40, 40)
        btInvoice.Size = New System.Drawing.Size(109, 58)
        btInvoice.TabIndex = 24
        btInvoice.Text = "Invoice"
        btInvoice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btInvoice.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btInvoice.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btInvoice.TextShadow = System.Drawing.Color.Black
        btInvoice.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' lbStatus
        ' 
        lbStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lbStatus.BackColor = System.Drawing.Color.LavenderBlush
        lbStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        lbStatus.ForeColor = System.Drawing.Color.DarkRed
        lbStatus.Location = New System.Drawing.Point(1033, 717)
        lbStatus.Name = "lbStatus"
        lbStatus.Size = New System.Drawing.Size(174, 18)
        lbStatus.TabIndex = 35
        lbStatus.Text = "HQ Online"
        lbStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' tblpnlCmdDel
        ' 
        tblpnlCmdDel.ColumnCount = 2
        tblpnlCmdDel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 80.0F))
        tblpnlCmdDel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0F))
        tblpnlCmdDel.Controls.Add(btDelRowOpt, 1, 0)
        tblpnlCmdDel.Location = New System.Drawing.Point(656, 434)
        tblpnlCmdDel.Name = "tblpnlCmdDel"
        tblpnlCmdDel.RowCount = 1
        tblpnlCmdDel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0F))
        tblpnlCmdDel.Size = New System.Drawing.Size(39, 22)
        tblpnlCmdDel.TabIndex = 34
        tblpnlCmdDel.Visible = False
        ' 
        ' btDelRowOpt
        ' 
        btDelRowOpt.BackColor = System.Drawing.Color.Transparent
        btDelRowOpt.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker19.IsActive = False
        DesignerRectTracker19.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker19.TrackerRectangle"), System.Drawing.RectangleF)
        btDelRowOpt.CenterPtTracker = DesignerRectTracker19
        CBlend10.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend10.iPoint = New Single() {0F, 0.3772242F, 1F}
        btDelRowOpt.ColorFillBlend = CBlend10
        btDelRowOpt.Corners.LowerRight = 10
        btDelRowOpt.Corners.UpperRight = 10
        btDelRowOpt.Dock = System.Windows.Forms.DockStyle.Fill
        btDelRowOpt.FocalPoints.CenterPtX = 0R
        btDelRowOpt.FocalPoints.CenterPtY = 1R
        btDelRowOpt.FocalPoints.FocusPtX = 0R
        btDelRowOpt.FocalPoints.FocusPtY = 0R
        DesignerRectTracker20.IsActive = True
        DesignerRectTracker20.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker20.TrackerRectangle"), System.Drawing.RectangleF)
        btDelRowOpt.FocusPtTracker = DesignerRectTracker20
        btDelRowOpt.Font = New System.Drawing.Font("Wingdings 3", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(2))
        btDelRowOpt.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btDelRowOpt.ImageIndex = 0
        btDelRowOpt.ImageSize = New System.Drawing.Size(32, 32)
        btDelRowOpt.Location = New System.Drawing.Point(31, 0)
        btDelRowOpt.Margin = New System.Windows.Forms.Padding(0)
        btDelRowOpt.Name = "btDelRowOpt"
        btDelRowOpt.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btDelRowOpt.SideImageSize = New System.Drawing.Size(42, 42)
        btDelRowOpt.Size = New System.Drawing.Size(8, 22)
        btDelRowOpt.TabIndex = 35
        btDelRowOpt.Text = "~"
        btDelRowOpt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btDelRowOpt.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btDelRowOpt.TextMargin = New System.Windows.Forms.Padding(0)
        btDelRowOpt.TextShadow = System.Drawing.Color.Black
        btDelRowOpt.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' tblpnlCmdCash
        ' 
        tblpnlCmdCash.ColumnCount = 2
        tblpnlCmdCash.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 80.0F))
        tblpnlCmdCash.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0F))
        tblpnlCmdCash.Controls.Add(btCashOpt, 1, 0)
        tblpnlCmdCash.Location = New System.Drawing.Point(647, 462)
        tblpnlCmdCash.Name = "tblpnlCmdCash"
        tblpnlCmdCash.RowCount = 1
        tblpnlCmdCash.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0F))
        tblpnlCmdCash.Size = New System.Drawing.Size(48, 32)
        tblpnlCmdCash.TabIndex = 34
        tblpnlCmdCash.Visible = False
        ' 
        ' btCashOpt
        ' 
        btCashOpt.BackColor = System.Drawing.Color.Transparent
        btCashOpt.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker21.IsActive = False
        DesignerRectTracker21.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker21.TrackerRectangle"), System.Drawing.RectangleF)
        btCashOpt.CenterPtTracker = DesignerRectTracker21
        CBlend11.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend11.iPoint = New Single() {0F, 0.3772242F, 1F}
        btCashOpt.ColorFillBlend = CBlend11
        btCashOpt.Corners.LowerRight = 10
        btCashOpt.Corners.UpperRight = 10
        btCashOpt.Dock = System.Windows.Forms.DockStyle.Fill
        btCashOpt.FocalPoints.CenterPtX = 0R
        btCashOpt.FocalPoints.CenterPtY = 1R
        btCashOpt.FocalPoints.FocusPtX = 0R
        btCashOpt.FocalPoints.FocusPtY = 0R
        DesignerRectTracker22.IsActive = False
        DesignerRectTracker22.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker22.TrackerRectangle"), System.Drawing.RectangleF)
        btCashOpt.FocusPtTracker = DesignerRectTracker22
        btCashOpt.Font = New System.Drawing.Font("Wingdings 3", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(2))
        btCashOpt.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btCashOpt.ImageIndex = 0
        btCashOpt.ImageSize = New System.Drawing.Size(32, 32)
        btCashOpt.Location = New System.Drawing.Point(38, 0)
        btCashOpt.Margin = New System.Windows.Forms.Padding(0)
        btCashOpt.Name = "btCashOpt"
        btCashOpt.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btCashOpt.SideImageSize = New System.Drawing.Size(42, 42)
        btCashOpt.Size = New System.Drawing.Size(10, 32)
        btCashOpt.TabIndex = 32
        btCashOpt.Text = "~"
        btCashOpt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btCashOpt.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btCashOpt.TextMargin = New System.Windows.Forms.Padding(0)
        btCashOpt.TextShadow = System.Drawing.Color.Black
        btCashOpt.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' tblpnlCmdBill
        ' 
        tblpnlCmdBill.ColumnCount = 1
        tblpnlCmdBill.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 80.0F))
        tblpnlCmdBill.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0F))
        tblpnlCmdBill.Location = New System.Drawing.Point(599, 434)
        tblpnlCmdBill.Name = "tblpnlCmdBill"
        tblpnlCmdBill.RowCount = 1
        tblpnlCmdBill.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0F))
        tblpnlCmdBill.Size = New System.Drawing.Size(39, 23)
        tblpnlCmdBill.TabIndex = 35
        tblpnlCmdBill.Visible = False
        ' 
        ' pnlBtnCatMn
        ' 
        pnlBtnCatMn.Controls.Add(ctlBtnAryCat)
        pnlBtnCatMn.Controls.Add(ctlBtnAryItm)
        pnlBtnCatMn.Location = New System.Drawing.Point(68, 11)
        pnlBtnCatMn.Name = "pnlBtnCatMn"
        pnlBtnCatMn.Size = New System.Drawing.Size(150, 300)
        pnlBtnCatMn.TabIndex = 3
        ' 
        ' pnlPLU
        ' 
        pnlPLU.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        pnlPLU.Controls.Add(CtlPadNum1)
        pnlPLU.Controls.Add(lbPLUError)
        pnlPLU.Controls.Add(Label1)
        pnlPLU.Controls.Add(txtPLU)
        pnlPLU.Location = New System.Drawing.Point(247, 11)
        pnlPLU.Name = "pnlPLU"
        pnlPLU.Size = New System.Drawing.Size(63, 300)
        pnlPLU.TabIndex = 16
        ' 
        ' lbPLUError
        ' 
        lbPLUError.Anchor = System.Windows.Forms.AnchorStyles.None
        lbPLUError.AutoSize = True
        lbPLUError.BackColor = System.Drawing.Color.Transparent
        lbPLUError.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        lbPLUError.ForeColor = System.Drawing.Color.White
        lbPLUError.Location = New System.Drawing.Point(-42, -54)
        lbPLUError.Name = "lbPLUError"
        lbPLUError.Size = New System.Drawing.Size(146, 42)
        lbPLUError.TabIndex = 19
        lbPLUError.Text = "No Item"
        ' 
        ' Label1
        ' 
        Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Label1.AutoSize = True
        Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label1.ForeColor = System.Drawing.Color.Black
        Label1.Location = New System.Drawing.Point(-96, 1)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(101, 42)
        Label1.TabIndex = 0
        Label1.Text = "PLU:"
        ' 
        ' txtPLU
        ' 
        txtPLU.Anchor = System.Windows.Forms.AnchorStyles.None
        txtPLU.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        txtPLU.Location = New System.Drawing.Point(6, -5)
        txtPLU.Name = "txtPLU"
        txtPLU.Size = New System.Drawing.Size(153, 49)
        txtPLU.TabIndex = 1
        ' 
        ' btEdit
        ' 
        btEdit.BackColor = System.Drawing.Color.Transparent
        btEdit.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker23.IsActive = False
        DesignerRectTracker23.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker23.TrackerRectangle"), System.Drawing.RectangleF)
        btEdit.CenterPtTracker = DesignerRectTracker23
        CBlend12.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend12.iPoint = New Single() {0F, 0.3772242F, 1F}
        btEdit.ColorFillBlend = CBlend12
        btEdit.Corners.LowerLeft = 8
        btEdit.Corners.LowerRight = 10
        btEdit.Corners.UpperLeft = 50
        btEdit.Corners.UpperRight = 8
        btEdit.FocalPoints.CenterPtX = 0.2857142984867096R
        btEdit.FocalPoints.CenterPtY = 0.568965494632721R
        btEdit.FocalPoints.FocusPtX = 0R
        btEdit.FocalPoints.FocusPtY = 0R
        DesignerRectTracker24.IsActive = False
        DesignerRectTracker24.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker24.TrackerRectangle"), System.Drawing.RectangleF)
        btEdit.FocusPtTracker = DesignerRectTracker24
        btEdit.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btEdit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btEdit.ImageIndex = 0
        btEdit.ImageSize = New System.Drawing.Size(32, 32)
        btEdit.Location = New System.Drawing.Point(270, 446)
        btEdit.Margin = New System.Windows.Forms.Padding(0)
        btEdit.Name = "btEdit"
        btEdit.SideImage = CType(resources.GetObject("btEdit.SideImage"), System.Drawing.Image)
        btEdit.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btEdit.SideImageSize = New System.Drawing.Size(40, 40)
        btEdit.Size = New System.Drawing.Size(109, 58)
        btEdit.TabIndex = 23
        btEdit.Text = "Property"
        btEdit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btEdit.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btEdit.TextShadow = System.Drawing.Color.Black
        btEdit.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btPLU
        ' 
        btPLU.BackColor = System.Drawing.Color.Transparent
        btPLU.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker25.IsActive = False
        DesignerRectTracker25.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker25.TrackerRectangle"), System.Drawing.RectangleF)
        btPLU.CenterPtTracker = DesignerRectTracker25
        CBlend13.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend13.iPoint = New Single() {0F, 0.3772242F, 1F}
        btPLU.ColorFillBlend = CBlend13
        btPLU.Corners.LowerLeft = 8
        btPLU.Corners.LowerRight = 10
        btPLU.Corners.UpperLeft = 50
        btPLU.Corners.UpperRight = 8
        btPLU.FocalPoints.CenterPtX = 0.2857142984867096R
        btPLU.FocalPoints.CenterPtY = 0.568965494632721R
        btPLU.FocalPoints.FocusPtX = 0R
        btPLU.FocalPoints.FocusPtY = 0R
        DesignerRectTracker26.IsActive = False
        DesignerRectTracker26.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker26.TrackerRectangle"), System.Drawing.RectangleF)
        btPLU.FocusPtTracker = DesignerRectTracker26
        btPLU.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btPLU.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btPLU.ImageIndex = 0
        btPLU.ImageSize = New System.Drawing.Size(32, 32)
        btPLU.Location = New System.Drawing.Point(161, 677)
        btPLU.Margin = New System.Windows.Forms.Padding(0)
        btPLU.Name = "btPLU"
        btPLU.SideImage = My.Resources.Resources.PLU
        btPLU.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btPLU.SideImageSize = New System.Drawing.Size(40, 40)
        btPLU.Size = New System.Drawing.Size(109, 58)
        btPLU.TabIndex = 31
        btPLU.Text = "PLU"
        btPLU.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btPLU.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btPLU.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btPLU.TextShadow = System.Drawing.Color.Black
        btPLU.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btRpt
        ' 
        btRpt.BackColor = System.Drawing.Color.Transparent
        btRpt.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker27.IsActive = False
        DesignerRectTracker27.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker27.TrackerRectangle"), System.Drawing.RectangleF)
        btRpt.CenterPtTracker = DesignerRectTracker27
        CBlend14.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend14.iPoint = New Single() {0F, 0.3772242F, 1F}
        btRpt.ColorFillBlend = CBlend14
        btRpt.Corners.LowerLeft = 8
        btRpt.Corners.LowerRight = 10
        btRpt.Corners.UpperLeft = 50
        btRpt.Corners.UpperRight = 8
        btRpt.FocalPoints.CenterPtX = 0.2857142984867096R
        btRpt.FocalPoints.CenterPtY = 0.568965494632721R
        btRpt.FocalPoints.FocusPtX = 0R
        btRpt.FocalPoints.FocusPtY = 0R
        DesignerRectTracker28.IsActive = False
        DesignerRectTracker28.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker28.TrackerRectangle"), System.Drawing.RectangleF)
        btRpt.FocusPtTracker = DesignerRectTracker28
        btRpt.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btRpt.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btRpt.ImageIndex = 0
        btRpt.ImageSize = New System.Drawing.Size(32, 32)
        btRpt.Location = New System.Drawing.Point(161, 619)
        btRpt.Margin = New System.Windows.Forms.Padding(0)
        btRpt.Name = "btRpt"
        btRpt.SideImage = My.Resources.Resources.chart_48
        btRpt.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btRpt.SideImageSize = New System.Drawing.Size(40, 40)
        btRpt.Size = New System.Drawing.Size(109, 58)
        btRpt.TabIndex = 31
        btRpt.Text = "Report"
        btRpt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btRpt.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btRpt.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btRpt.TextShadow = System.Drawing.Color.Black
        btRpt.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btFinance
        ' 
        btFinance.BackColor = System.Drawing.Color.Transparent
        btFinance.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker29.IsActive = False
        DesignerRectTracker29.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker29.TrackerRectangle"), System.Drawing.RectangleF)
        btFinance.CenterPtTracker = DesignerRectTracker29
        CBlend15.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend15.iPoint = New Single() {0F, 0.3772242F, 1F}
        btFinance.ColorFillBlend = CBlend15
        btFinance.Corners.LowerLeft = 8
        btFinance.Corners.LowerRight = 10
        btFinance.Corners.UpperLeft = 50
        btFinance.Corners.UpperRight = 8
        btFinance.FocalPoints.CenterPtX = 0.2857142984867096R
        btFinance.FocalPoints.CenterPtY = 0.568965494632721R
        btFinance.FocalPoints.FocusPtX = 0R
        btFinance.FocalPoints.FocusPtY = 0R
        DesignerRectTracker30.IsActive = False
        DesignerRectTracker30.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker30.TrackerRectangle"), System.Drawing.RectangleF)
        btFinance.FocusPtTracker = DesignerRectTracker30
        btFinance.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btFinance.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btFinance.ImageIndex = 0
        btFinance.ImageSize = New System.Drawing.Size(32, 32)
        btFinance.Location = New System.Drawing.Point(161, 562)
        btFinance.Margin = New System.Windows.Forms.Padding(0)
        btFinance.Name = "btFinance"
        btFinance.SideImage = My.Resources.Resources.coinstack_48
        btFinance.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btFinance.SideImageSize = New System.Drawing.Size(40, 40)
        btFinance.Size = New System.Drawing.Size(109, 58)
        btFinance.TabIndex = 31
        btFinance.Text = "Finance"
        btFinance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btFinance.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btFinance.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btFinance.TextShadow = System.Drawing.Color.Black
        btFinance.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btBill
        ' 
        btBill.BackColor = System.Drawing.Color.Transparent
        btBill.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker31.IsActive = False
        DesignerRectTracker31.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker31.TrackerRectangle"), System.Drawing.RectangleF)
        btBill.CenterPtTracker = DesignerRectTracker31
        CBlend16.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend16.iPoint = New Single() {0F, 0.3772242F, 1F}
        btBill.ColorFillBlend = CBlend16
        btBill.Corners.LowerLeft = 8
        btBill.Corners.LowerRight = 10
        btBill.Corners.UpperLeft = 50
        btBill.Corners.UpperRight = 8
        btBill.FocalPoints.CenterPtX = 0.2857142984867096R
        btBill.FocalPoints.CenterPtY = 0.568965494632721R
        btBill.FocalPoints.FocusPtX = 0R
        btBill.FocalPoints.FocusPtY = 0R
        DesignerRectTracker32.IsActive = False
        DesignerRectTracker32.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker32.TrackerRectangle"), System.Drawing.RectangleF)
        btBill.FocusPtTracker = DesignerRectTracker32
        btBill.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btBill.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btBill.ImageIndex = 0
        btBill.ImageSize = New System.Drawing.Size(32, 32)
        btBill.Location = New System.Drawing.Point(270, 504)
        btBill.Margin = New System.Windows.Forms.Padding(0)
        btBill.Name = "btBill"
        btBill.SideImage = CType(resources.GetObject("btBill.SideImage"), System.Drawing.Image)
        btBill.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btBill.SideImageSize = New System.Drawing.Size(40, 40)
        btBill.Size = New System.Drawing.Size(109, 58)
        btBill.TabIndex = 27
        btBill.Text = "Bill"
        btBill.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btBill.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btBill.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btBill.TextShadow = System.Drawing.Color.Black
        btBill.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btCash
        ' 
        btCash.BackColor = System.Drawing.Color.Transparent
        btCash.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker33.IsActive = False
        DesignerRectTracker33.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker33.TrackerRectangle"), System.Drawing.RectangleF)
        btCash.CenterPtTracker = DesignerRectTracker33
        CBlend17.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend17.iPoint = New Single() {0F, 0.3772242F, 1F}
        btCash.ColorFillBlend = CBlend17
        btCash.Corners.LowerLeft = 8
        btCash.Corners.LowerRight = 10
        btCash.Corners.UpperLeft = 50
        btCash.Corners.UpperRight = 8
        btCash.FocalPoints.CenterPtX = 0.2857142984867096R
        btCash.FocalPoints.CenterPtY = 0.568965494632721R
        btCash.FocalPoints.FocusPtX = 0R
        btCash.FocalPoints.FocusPtY = 0R
        DesignerRectTracker34.IsActive = False
        DesignerRectTracker34.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker34.TrackerRectangle"), System.Drawing.RectangleF)
        btCash.FocusPtTracker = DesignerRectTracker34
        btCash.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btCash.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btCash.ImageIndex = 0
        btCash.ImageSize = New System.Drawing.Size(32, 32)
        btCash.Location = New System.Drawing.Point(161, 504)
        btCash.Margin = New System.Windows.Forms.Padding(0)
        btCash.Name = "btCash"
        btCash.SideImage = My.Resources.Resources.payment_48
        btCash.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btCash.Size = New System.Drawing.Size(109, 58)
        btCash.TabIndex = 30
        btCash.Text = "Payment"
        btCash.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btCash.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btCash.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btCash.TextShadow = System.Drawing.Color.Black
        btCash.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btCst
        ' 
        btCst.BackColor = System.Drawing.Color.Transparent
        btCst.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker35.IsActive = False
        DesignerRectTracker35.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker35.TrackerRectangle"), System.Drawing.RectangleF)
        btCst.CenterPtTracker = DesignerRectTracker35
        CBlend18.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend18.iPoint = New Single() {0F, 0.3772242F, 1F}
        btCst.ColorFillBlend = CBlend18
        btCst.Corners.LowerLeft = 8
        btCst.Corners.LowerRight = 10
        btCst.Corners.UpperLeft = 50
        btCst.Corners.UpperRight = 8
        btCst.FocalPoints.CenterPtX = 0.2967033088207245R
        btCst.FocalPoints.CenterPtY = 0.568965494632721R
        btCst.FocalPoints.FocusPtX = 0R
        btCst.FocalPoints.FocusPtY = 0R
        DesignerRectTracker36.IsActive = False
        DesignerRectTracker36.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker36.TrackerRectangle"), System.Drawing.RectangleF)
        btCst.FocusPtTracker = DesignerRectTracker36
        btCst.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btCst.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btCst.ImageIndex = 0
        btCst.ImageSize = New System.Drawing.Size(32, 32)
        btCst.Location = New System.Drawing.Point(488, 677)
        btCst.Margin = New System.Windows.Forms.Padding(0)
        btCst.Name = "btCst"
        btCst.SideImage = My.Resources.Resources.customer_48
        btCst.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btCst.Size = New System.Drawing.Size(109, 58)
        btCst.TabIndex = 31
        btCst.Text = "Customer"
        btCst.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btCst.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btCst.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btCst.TextShadow = System.Drawing.Color.Black
        btCst.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btMore
        ' 
        btMore.BackColor = System.Drawing.Color.Transparent
        btMore.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker37.IsActive = False
        DesignerRectTracker37.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker37.TrackerRectangle"), System.Drawing.RectangleF)
        btMore.CenterPtTracker = DesignerRectTracker37
        CBlend19.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend19.iPoint = New Single() {0F, 0.3772242F, 1F}
        btMore.ColorFillBlend = CBlend19
        btMore.Corners.LowerLeft = 8
        btMore.Corners.LowerRight = 10
        btMore.Corners.UpperLeft = 50
        btMore.Corners.UpperRight = 8
        btMore.FocalPoints.CenterPtX = 0.2967033088207245R
        btMore.FocalPoints.CenterPtY = 0.568965494632721R
        btMore.FocalPoints.FocusPtX = 0R
        btMore.FocalPoints.FocusPtY = 0R
        DesignerRectTracker38.IsActive = False
        DesignerRectTracker38.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker38.TrackerRectangle"), System.Drawing.RectangleF)
        btMore.FocusPtTracker = DesignerRectTracker38
        btMore.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btMore.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btMore.ImageIndex = 0
        btMore.ImageSize = New System.Drawing.Size(32, 32)
        btMore.Location = New System.Drawing.Point(379, 677)
        btMore.Margin = New System.Windows.Forms.Padding(0)
        btMore.Name = "btMore"
        btMore.SideImage = My.Resources.Resources.more_40
        btMore.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btMore.SideImageSize = New System.Drawing.Size(40, 40)
        btMore.Size = New System.Drawing.Size(109, 58)
        btMore.TabIndex = 31
        btMore.Text = "More..."
        btMore.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btMore.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btMore.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btMore.TextShadow = System.Drawing.Color.Black
        btMore.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btHoldBill
        ' 
        btHoldBill.BackColor = System.Drawing.Color.Transparent
        btHoldBill.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker39.IsActive = False
        DesignerRectTracker39.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker39.TrackerRectangle"), System.Drawing.RectangleF)
        btHoldBill.CenterPtTracker = DesignerRectTracker39
        CBlend20.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend20.iPoint = New Single() {0F, 0.3772242F, 1F}
        btHoldBill.ColorFillBlend = CBlend20
        btHoldBill.Corners.LowerLeft = 8
        btHoldBill.Corners.LowerRight = 10
        btHoldBill.Corners.UpperLeft = 50
        btHoldBill.Corners.UpperRight = 8
        btHoldBill.FocalPoints.CenterPtX = 0.2967033088207245R
        btHoldBill.FocalPoints.CenterPtY = 0.568965494632721R
        btHoldBill.FocalPoints.FocusPtX = 0R
        btHoldBill.FocalPoints.FocusPtY = 0R
        DesignerRectTracker40.IsActive = False
        DesignerRectTracker40.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker40.TrackerRectangle"), System.Drawing.RectangleF)
        btHoldBill.FocusPtTracker = DesignerRectTracker40
        btHoldBill.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btHoldBill.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btHoldBill.ImageIndex = 0
        btHoldBill.ImageSize = New System.Drawing.Size(32, 32)
        btHoldBill.Location = New System.Drawing.Point(270, 677)
        btHoldBill.Margin = New System.Windows.Forms.Padding(0)
        btHoldBill.Name = "btHoldBill"
        btHoldBill.SideImage = My.Resources.Resources.save_48
        btHoldBill.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btHoldBill.SideImageSize = New System.Drawing.Size(40, 40)
        btHoldBill.Size = New System.Drawing.Size(109, 58)
        btHoldBill.TabIndex = 31
        btHoldBill.Text = "Hold bill"
        btHoldBill.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btHoldBill.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btHoldBill.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btHoldBill.TextShadow = System.Drawing.Color.Black
        btHoldBill.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        btHoldBill.Visible = False
        ' 
        ' btTblCtrl
        ' 
        btTblCtrl.BackColor = System.Drawing.Color.Transparent
        btTblCtrl.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker41.IsActive = False
        DesignerRectTracker41.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker41.TrackerRectangle"), System.Drawing.RectangleF)
        btTblCtrl.CenterPtTracker = DesignerRectTracker41
        CBlend21.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend21.iPoint = New Single() {0F, 0.3772242F, 1F}
        btTblCtrl.ColorFillBlend = CBlend21
        btTblCtrl.Corners.LowerLeft = 8
        btTblCtrl.Corners.LowerRight = 10
        btTblCtrl.Corners.UpperLeft = 50
        btTblCtrl.Corners.UpperRight = 8
        btTblCtrl.FocalPoints.CenterPtX = 0.2967033088207245R
        btTblCtrl.FocalPoints.CenterPtY = 0.568965494632721R
        btTblCtrl.FocalPoints.FocusPtX = 0R
        btTblCtrl.FocalPoints.FocusPtY = 0R
        DesignerRectTracker42.IsActive = False
        DesignerRectTracker42.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker42.TrackerRectangle"), System.Drawing.RectangleF)
        btTblCtrl.FocusPtTracker = DesignerRectTracker42
        btTblCtrl.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btTblCtrl.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btTblCtrl.ImageIndex = 0
        btTblCtrl.ImageSize = New System.Drawing.Size(32, 32)
        btTblCtrl.Location = New System.Drawing.Point(270, 620)
        btTblCtrl.Margin = New System.Windows.Forms.Padding(0)
        btTblCtrl.Name = "btTblCtrl"
        btTblCtrl.SideImage = My.Resources.Resources.Tbl_Ctrl_40
        btTblCtrl.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btTblCtrl.SideImageSize = New System.Drawing.Size(40, 40)
        btTblCtrl.Size = New System.Drawing.Size(109, 58)
        btTblCtrl.TabIndex = 31
        btTblCtrl.Text = "Table control"
        btTblCtrl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btTblCtrl.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btTblCtrl.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btTblCtrl.TextShadow = System.Drawing.Color.Black
        btTblCtrl.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btItmSearch
        ' 
        btItmSearch.BackColor = System.Drawing.Color.Transparent
        btItmSearch.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker43.IsActive = False
        DesignerRectTracker43.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker43.TrackerRectangle"), System.Drawing.RectangleF)
        btItmSearch.CenterPtTracker = DesignerRectTracker43
        CBlend22.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend22.iPoint = New Single() {0F, 0.3772242F, 1F}
        btItmSearch.ColorFillBlend = CBlend22
        btItmSearch.Corners.LowerLeft = 8
        btItmSearch.Corners.LowerRight = 10
        btItmSearch.Corners.UpperLeft = 50
        btItmSearch.Corners.UpperRight = 8
        btItmSearch.FocalPoints.CenterPtX = 0.2967033088207245R
        btItmSearch.FocalPoints.CenterPtY = 0.568965494632721R
        btItmSearch.FocalPoints.FocusPtX = 0R
        btItmSearch.FocalPoints.FocusPtY = 0R
        DesignerRectTracker44.IsActive = False
        DesignerRectTracker44.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker44.TrackerRectangle"), System.Drawing.RectangleF)
        btItmSearch.FocusPtTracker = DesignerRectTracker44
        btItmSearch.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btItmSearch.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btItmSearch.ImageIndex = 0
        btItmSearch.ImageSize = New System.Drawing.Size(32, 32)
        btItmSearch.Location = New System.Drawing.Point(379, 558)
        btItmSearch.Margin = New System.Windows.Forms.Padding(0)
        btItmSearch.Name = "btItmSearch"
        btItmSearch.SideImage = My.Resources.Resources.abacus_48
        btItmSearch.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btItmSearch.SideImageSize = New System.Drawing.Size(40, 40)
        btItmSearch.Size = New System.Drawing.Size(109, 58)
        btItmSearch.TabIndex = 32
        btItmSearch.Text = "Find"
        btItmSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btItmSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btItmSearch.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btItmSearch.TextShadow = System.Drawing.Color.Black
        btItmSearch.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btQty
        ' 
        btQty.BackColor = System.Drawing.Color.Transparent
        btQty.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker45.IsActive = False
        DesignerRectTracker45.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker45.TrackerRectangle"), System.Drawing.RectangleF)
        btQty.CenterPtTracker = DesignerRectTracker45
        CBlend23.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend23.iPoint = New Single() {0F, 0.3772242F, 1F}
        btQty.ColorFillBlend = CBlend23
        btQty.Corners.LowerLeft = 8
        btQty.Corners.LowerRight = 10
        btQty.Corners.UpperLeft = 50
        btQty.Corners.UpperRight = 8
        btQty.FocalPoints.CenterPtX = 0.2967033088207245R
        btQty.FocalPoints.CenterPtY = 0.568965494632721R
        btQty.FocalPoints.FocusPtX = 0R
        btQty.FocalPoints.FocusPtY = 0R
        DesignerRectTracker46.IsActive = False
        DesignerRectTracker46.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker46.TrackerRectangle"), System.Drawing.RectangleF)
        btQty.FocusPtTracker = DesignerRectTracker46
        btQty.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btQty.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btQty.ImageIndex = 0
        btQty.ImageSize = New System.Drawing.Size(32, 32)
        btQty.Location = New System.Drawing.Point(379, 616)
        btQty.Margin = New System.Windows.Forms.Padding(0)
        btQty.Name = "btQty"
        btQty.SideImage = My.Resources.Resources.abacus_48
        btQty.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btQty.SideImageSize = New System.Drawing.Size(40, 40)
        btQty.Size = New System.Drawing.Size(109, 58)
        btQty.TabIndex = 31
        btQty.Text = "Qty"
        btQty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btQty.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btQty.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btQty.TextShadow = System.Drawing.Color.Black
        btQty.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btDelRow
        ' 
        btDelRow.BackColor = System.Drawing.Color.Transparent
        btDelRow.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker47.IsActive = False
        DesignerRectTracker47.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker47.TrackerRectangle"), System.Drawing.RectangleF)
        btDelRow.CenterPtTracker = DesignerRectTracker47
        CBlend24.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend24.iPoint = New Single() {0F, 0.3772242F, 1F}
        btDelRow.ColorFillBlend = CBlend24
        btDelRow.Corners.LowerLeft = 8
        btDelRow.Corners.LowerRight = 10
        btDelRow.Corners.UpperLeft = 50
        btDelRow.Corners.UpperRight = 8
        btDelRow.FocalPoints.CenterPtX = 0.5384616255760193R
        btDelRow.FocalPoints.CenterPtY = 0.6206895709037781R
        btDelRow.FocalPoints.FocusPtX = 0R
        btDelRow.FocalPoints.FocusPtY = 0R
        DesignerRectTracker48.IsActive = False
        DesignerRectTracker48.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker48.TrackerRectangle"), System.Drawing.RectangleF)
        btDelRow.FocusPtTracker = DesignerRectTracker48
        btDelRow.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btDelRow.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btDelRow.ImageIndex = 0
        btDelRow.ImageSize = New System.Drawing.Size(32, 32)
        btDelRow.Location = New System.Drawing.Point(270, 562)
        btDelRow.Margin = New System.Windows.Forms.Padding(0)
        btDelRow.Name = "btDelRow"
        btDelRow.SideImage = My.Resources.Resources.delete_40
        btDelRow.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btDelRow.SideImageSize = New System.Drawing.Size(40, 40)
        btDelRow.Size = New System.Drawing.Size(109, 58)
        btDelRow.TabIndex = 31
        btDelRow.Text = "Delete"
        btDelRow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btDelRow.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btDelRow.TextMargin = New System.Windows.Forms.Padding(32, 0, 0, 0)
        btDelRow.TextShadow = System.Drawing.Color.Black
        btDelRow.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btAddDiscount
        ' 
        btAddDiscount.BackColor = System.Drawing.Color.Transparent
        btAddDiscount.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker49.IsActive = False
        DesignerRectTracker49.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker49.TrackerRectangle"), System.Drawing.RectangleF)
        btAddDiscount.CenterPtTracker = DesignerRectTracker49
        CBlend25.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend25.iPoint = New Single() {0F, 0.3772242F, 1F}
        btAddDiscount.ColorFillBlend = CBlend25
        btAddDiscount.Corners.LowerLeft = 8
        btAddDiscount.Corners.LowerRight = 10
        btAddDiscount.Corners.UpperLeft = 50
        btAddDiscount.Corners.UpperRight = 8
        btAddDiscount.FocalPoints.CenterPtX = 0R
        btAddDiscount.FocalPoints.CenterPtY = 0.29310348629951477R
        btAddDiscount.FocalPoints.FocusPtX = 0R
        btAddDiscount.FocalPoints.FocusPtY = 0R
        DesignerRectTracker50.IsActive = False
        DesignerRectTracker50.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker50.TrackerRectangle"), System.Drawing.RectangleF)
        btAddDiscount.FocusPtTracker = DesignerRectTracker50
        btAddDiscount.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btAddDiscount.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btAddDiscount.ImageIndex = 0
        btAddDiscount.ImageSize = New System.Drawing.Size(32, 32)
        btAddDiscount.Location = New System.Drawing.Point(161, 446)
        btAddDiscount.Margin = New System.Windows.Forms.Padding(0)
        btAddDiscount.Name = "btAddDiscount"
        btAddDiscount.SideImage = My.Resources.Resources.sign_percentage_48
        btAddDiscount.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btAddDiscount.SideImageSize = New System.Drawing.Size(40, 40)
        btAddDiscount.Size = New System.Drawing.Size(109, 58)
        btAddDiscount.TabIndex = 26
        btAddDiscount.Text = "Discount"
        btAddDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btAddDiscount.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btAddDiscount.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btAddDiscount.TextShadow = System.Drawing.Color.Black
        btAddDiscount.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btOpenDrawer
        ' 
        btOpenDrawer.BackColor = System.Drawing.Color.Transparent
        btOpenDrawer.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker51.IsActive = False
        DesignerRectTracker51.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker51.TrackerRectangle"), System.Drawing.RectangleF)
        btOpenDrawer.CenterPtTracker = DesignerRectTracker51
        CBlend26.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend26.iPoint = New Single() {0F, 0.3772242F, 1F}
        btOpenDrawer.ColorFillBlend = CBlend26
        btOpenDrawer.Corners.LowerLeft = 8
        btOpenDrawer.Corners.LowerRight = 10
        btOpenDrawer.Corners.UpperLeft = 50
        btOpenDrawer.Corners.UpperRight = 8
        btOpenDrawer.FocalPoints.CenterPtX = 0R
        btOpenDrawer.FocalPoints.CenterPtY = 0.5172414183616638R
        btOpenDrawer.FocalPoints.FocusPtX = 0R
        btOpenDrawer.FocalPoints.FocusPtY = 0R
        DesignerRectTracker52.IsActive = False
        DesignerRectTracker52.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker52.TrackerRectangle"), System.Drawing.RectangleF)
        btOpenDrawer.FocusPtTracker = DesignerRectTracker52
        btOpenDrawer.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btOpenDrawer.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btOpenDrawer.ImageIndex = 0
        btOpenDrawer.ImageSize = New System.Drawing.Size(32, 32)
        btOpenDrawer.Location = New System.Drawing.Point(597, 677)
        btOpenDrawer.Margin = New System.Windows.Forms.Padding(0)
        btOpenDrawer.Name = "btOpenDrawer"
        btOpenDrawer.SideImage = My.Resources.Resources.Drawer_40
        btOpenDrawer.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btOpenDrawer.SideImageSize = New System.Drawing.Size(40, 40)
        btOpenDrawer.Size = New System.Drawing.Size(109, 58)
        btOpenDrawer.TabIndex = 31
        btOpenDrawer.Text = "Open drawer"
        btOpenDrawer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btOpenDrawer.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btOpenDrawer.TextMargin = New System.Windows.Forms.Padding(38, 0, 0, 0)
        btOpenDrawer.TextShadow = System.Drawing.Color.Black
        btOpenDrawer.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btSendToKtn
        ' 
        btSendToKtn.BackColor = System.Drawing.Color.Transparent
        btSendToKtn.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker53.IsActive = False
        DesignerRectTracker53.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker53.TrackerRectangle"), System.Drawing.RectangleF)
        btSendToKtn.CenterPtTracker = DesignerRectTracker53
        CBlend27.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.Blue, System.Drawing.Color.Black}
        CBlend27.iPoint = New Single() {0F, 0.3772242F, 1F}
        btSendToKtn.ColorFillBlend = CBlend27
        btSendToKtn.Corners.LowerLeft = 8
        btSendToKtn.Corners.LowerRight = 10
        btSendToKtn.Corners.UpperLeft = 50
        btSendToKtn.Corners.UpperRight = 8
        btSendToKtn.FocalPoints.CenterPtX = 0.17582419514656067R
        btSendToKtn.FocalPoints.CenterPtY = 0R
        btSendToKtn.FocalPoints.FocusPtX = 0R
        btSendToKtn.FocalPoints.FocusPtY = 0R
        DesignerRectTracker54.IsActive = False
        DesignerRectTracker54.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker54.TrackerRectangle"), System.Drawing.RectangleF)
        btSendToKtn.FocusPtTracker = DesignerRectTracker54
        btSendToKtn.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btSendToKtn.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btSendToKtn.ImageIndex = 0
        btSendToKtn.ImageSize = New System.Drawing.Size(32, 32)
        btSendToKtn.Location = New System.Drawing.Point(488, 615)
        btSendToKtn.Margin = New System.Windows.Forms.Padding(0)
        btSendToKtn.Name = "btSendToKtn"
        btSendToKtn.SideImage = My.Resources.Resources.sendtoktn_40
        btSendToKtn.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btSendToKtn.SideImageSize = New System.Drawing.Size(40, 40)
        btSendToKtn.Size = New System.Drawing.Size(109, 58)
        btSendToKtn.TabIndex = 33
        btSendToKtn.Text = "Send"
        btSendToKtn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btSendToKtn.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btSendToKtn.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btSendToKtn.TextShadow = System.Drawing.Color.Black
        btSendToKtn.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btExit
        ' 
        btExit.BackColor = System.Drawing.Color.Transparent
        btExit.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker55.IsActive = False
        DesignerRectTracker55.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker55.TrackerRectangle"), System.Drawing.RectangleF)
        btExit.CenterPtTracker = DesignerRectTracker55
        CBlend28.iColor = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255)), System.Drawing.Color.FromArgb(CByte(255), CByte(0), CByte(0)), System.Drawing.Color.FromArgb(CByte(0), CByte(0), CByte(0))}
        CBlend28.iPoint = New Single() {0F, 0.366548F, 1F}
        btExit.ColorFillBlend = CBlend28
        btExit.Corners.LowerLeft = 8
        btExit.Corners.LowerRight = 10
        btExit.Corners.UpperLeft = 50
        btExit.Corners.UpperRight = 8
        btExit.FocalPoints.CenterPtX = 0.5412843823432922R
        btExit.FocalPoints.CenterPtY = 0.3965516984462738R
        btExit.FocalPoints.FocusPtX = 0R
        btExit.FocalPoints.FocusPtY = 0R
        DesignerRectTracker56.IsActive = False
        DesignerRectTracker56.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker56.TrackerRectangle"), System.Drawing.RectangleF)
        btExit.FocusPtTracker = DesignerRectTracker56
        btExit.Font = New System.Drawing.Font("Comic Sans MS", 16F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btExit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btExit.ImageIndex = 0
        btExit.ImageSize = New System.Drawing.Size(32, 32)
        btExit.Location = New System.Drawing.Point(597, 373)
        btExit.Margin = New System.Windows.Forms.Padding(0)
        btExit.Name = "btExit"
        btExit.SideImage = My.Resources.Resources.exit_48
        btExit.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btExit.Size = New System.Drawing.Size(109, 58)
        btExit.TabIndex = 29
        btExit.Text = "Exit"
        btExit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btExit.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btExit.TextMargin = New System.Windows.Forms.Padding(50, 0, 0, 0)
        btExit.TextShadow = System.Drawing.Color.Black
        btExit.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' btTableSel
        ' 
        btTableSel.BackColor = System.Drawing.Color.Transparent
        btTableSel.BorderColor = System.Drawing.Color.DarkBlue
        DesignerRectTracker57.IsActive = False
        DesignerRectTracker57.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker57.TrackerRectangle"), System.Drawing.RectangleF)
        btTableSel.CenterPtTracker = DesignerRectTracker57
        CBlend29.iColor = New System.Drawing.Color() {System.Drawing.Color.White, System.Drawing.Color.FromArgb(CByte(0), CByte(0), CByte(255)), System.Drawing.Color.FromArgb(CByte(0), CByte(0), CByte(0))}
        CBlend29.iPoint = New Single() {0F, 0.3772242F, 1F}
        btTableSel.ColorFillBlend = CBlend29
        btTableSel.Corners.LowerLeft = 8
        btTableSel.Corners.LowerRight = 10
        btTableSel.Corners.UpperLeft = 50
        btTableSel.Corners.UpperRight = 8
        btTableSel.FocalPoints.CenterPtX = 0.49450549483299255R
        btTableSel.FocalPoints.CenterPtY = 0.4482758939266205R
        btTableSel.FocalPoints.FocusPtX = 0R
        btTableSel.FocalPoints.FocusPtY = 0R
        DesignerRectTracker58.IsActive = False
        DesignerRectTracker58.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker58.TrackerRectangle"), System.Drawing.RectangleF)
        btTableSel.FocusPtTracker = DesignerRectTracker58
        btTableSel.Font = New System.Drawing.Font("Comic Sans MS", 12F, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        btTableSel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        btTableSel.ImageIndex = 0
        btTableSel.ImageSize = New System.Drawing.Size(32, 32)
        btTableSel.Location = New System.Drawing.Point(597, 562)
        btTableSel.Margin = New System.Windows.Forms.Padding(0)
        btTableSel.Name = "btTableSel"
        btTableSel.SideImage = My.Resources.Resources.table_40
        btTableSel.SideImageAlign = System.Drawing.ContentAlignment.TopLeft
        btTableSel.SideImageSize = New System.Drawing.Size(40, 40)
        btTableSel.Size = New System.Drawing.Size(109, 58)
        btTableSel.TabIndex = 18
        btTableSel.Text = "Table"
        btTableSel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btTableSel.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        btTableSel.TextMargin = New System.Windows.Forms.Padding(42, 0, 0, 0)
        btTableSel.TextShadow = System.Drawing.Color.Black
        btTableSel.TextSmoothingMode = System.Drawing.Text.TextRenderingHint.SystemDefault
        ' 
        ' tblpnlCmd
        ' 
        tblpnlCmd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        tblpnlCmd.ColumnCount = 1
        tblpnlCmd.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0F))
        tblpnlCmd.Location = New System.Drawing.Point(53, 584)
        tblpnlCmd.Margin = New System.Windows.Forms.Padding(0)
        tblpnlCmd.Name = "tblpnlCmd"
        tblpnlCmd.RowCount = 3
        tblpnlCmd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333F))
        tblpnlCmd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333F))
        tblpnlCmd.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333F))
        tblpnlCmd.Size = New System.Drawing.Size(91, 147)
        tblpnlCmd.TabIndex = 15
        ' 
        ' btSvcFeeReset
        ' 
        btSvcFeeReset.BackColor = System.Drawing.Color.MediumPurple
        btSvcFeeReset.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        btSvcFeeReset.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        btSvcFeeReset.ForeColor = System.Drawing.Color.White
        btSvcFeeReset.Location = New System.Drawing.Point(2, 385)
        btSvcFeeReset.Name = "btSvcFeeReset"
        btSvcFeeReset.Size = New System.Drawing.Size(50, 50)
        btSvcFeeReset.TabIndex = 12
        btSvcFeeReset.Text = "+ 3"
        btSvcFeeReset.UseVisualStyleBackColor = False
        ' 
        ' btSvcFee01
        ' 
        btSvcFee01.BackColor = System.Drawing.Color.MediumPurple
        btSvcFee01.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        btSvcFee01.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        btSvcFee01.ForeColor = System.Drawing.Color.White
        btSvcFee01.Location = New System.Drawing.Point(2, 335)
        btSvcFee01.Name = "btSvcFee01"
        btSvcFee01.Size = New System.Drawing.Size(50, 50)
        btSvcFee01.TabIndex = 10
        btSvcFee01.Text = "+ 3"
        btSvcFee01.UseVisualStyleBackColor = False
        ' 
        ' btQtyX4
        ' 
        btQtyX4.BackColor = System.Drawing.Color.MediumPurple
        btQtyX4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        btQtyX4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        btQtyX4.ForeColor = System.Drawing.Color.White
        btQtyX4.Location = New System.Drawing.Point(2, 96)
        btQtyX4.Name = "btQtyX4"
        btQtyX4.Size = New System.Drawing.Size(50, 50)
        btQtyX4.TabIndex = 1
        btQtyX4.TabStop = False
        btQtyX4.Tag = "4"
        btQtyX4.Text = "+ 4"
        btQtyX4.UseVisualStyleBackColor = False
        ' 
        ' btQtyX5
        ' 
        btQtyX5.BackColor = System.Drawing.Color.MediumPurple
        btQtyX5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        btQtyX5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        btQtyX5.ForeColor = System.Drawing.Color.White
        btQtyX5.Location = New System.Drawing.Point(2, 126)
        btQtyX5.Name = "btQtyX5"
        btQtyX5.Size = New System.Drawing.Size(50, 50)
        btQtyX5.TabIndex = 5
        btQtyX5.Tag = "5"
        btQtyX5.Text = "+ 5"
        btQtyX5.UseVisualStyleBackColor = False
        ' 
        ' btQtyX6
        ' 
        btQtyX6.BackColor = System.Drawing.Color.MediumPurple
        btQtyX6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        btQtyX6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        btQtyX6.ForeColor = System.Drawing.Color.White
        btQtyX6.Location = New System.Drawing.Point(2, 152)
        btQtyX6.Name = "btQtyX6"
        btQtyX6.Size = New System.Drawing.Size(50, 50)
        btQtyX6.TabIndex = 8
        btQtyX6.Tag = "6"
        btQtyX6.Text = "+ 6"
        btQtyX6.UseVisualStyleBackColor = False
        ' 
        ' btQtyX7
        ' 
        btQtyX7.BackColor = System.Drawing.Color.MediumPurple
        btQtyX7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        btQtyX7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        btQtyX7.ForeColor = System.Drawing.Color.White
        btQtyX7.Location = New System.Drawing.Point(2, 184)
        btQtyX7.Name = "btQtyX7"
        btQtyX7.Size = New System.Drawing.Size(50, 50)
        btQtyX7.TabIndex = 2
        btQtyX7.Tag = "7"
        btQtyX7.Text = "+ 7"
        btQtyX7.UseVisualStyleBackColor = False
        ' 
        ' btQtyX8
        ' 
        btQtyX8.BackColor = System.Drawing.Color.MediumPurple
        btQtyX8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        btQtyX8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        btQtyX8.ForeColor = System.Drawing.Color.White
        btQtyX8.Location = New System.Drawing.Point(2, 208)
        btQtyX8.Name = "btQtyX8"
        btQtyX8.Size = New System.Drawing.Size(50, 50)
        btQtyX8.TabIndex = 6
        btQtyX8.Tag = "8"
        btQtyX8.Text = "+ 8"
        btQtyX8.UseVisualStyleBackColor = False
        ' 
        ' btQtyX9
        ' 
        btQtyX9.BackColor = System.Drawing.Color.MediumPurple
        btQtyX9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        btQtyX9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        btQtyX9.ForeColor = System.Drawing.Color.White
        btQtyX9.Location = New System.Drawing.Point(2, 240)
        btQtyX9.Name = "btQtyX9"
        btQtyX9.Size = New System.Drawing.Size(50, 50)
        btQtyX9.TabIndex = 9
        btQtyX9.Tag = "9"
        btQtyX9.Text = "+ 9"
        btQtyX9.UseVisualStyleBackColor = False
        ' 
        ' btQtyX10
        ' 
        btQtyX10.BackColor = System.Drawing.Color.MediumPurple
        btQtyX10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        btQtyX10.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        btQtyX10.ForeColor = System.Drawing.Color.White
        btQtyX10.Location = New System.Drawing.Point(2, 270)
        btQtyX10.Name = "btQtyX10"
        btQtyX10.Size = New System.Drawing.Size(50, 50)
        btQtyX10.TabIndex = 11
        btQtyX10.Tag = "10"
        btQtyX10.Text = "+ 10"
        btQtyX10.UseVisualStyleBackColor = False
        ' 
        ' tmLogout
        ' 
        tmLogout.Interval = 15000
        ' 
        ' Panel1
        ' 
        Panel1.BackColor = System.Drawing.Color.Black
        Panel1.Controls.Add(lbHdrTaxFee)
        Panel1.Controls.Add(lbTotalTitle)
        Panel1.Controls.Add(lbBalTitle)
        Panel1.Controls.Add(lbDpstTitle)
        Panel1.Controls.Add(lbDpstAmt)
        Panel1.Controls.Add(lbBalAmt)
        Panel1.Controls.Add(lbTotalPrice)
        Panel1.Location = New System.Drawing.Point(0, 645)
        Panel1.Name = "Panel1"
        Panel1.Size = New System.Drawing.Size(306, 101)
        Panel1.TabIndex = 6
        ' 
        ' lbTotalTitle
        ' 
        lbTotalTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lbTotalTitle.BackColor = System.Drawing.Color.Black
        lbTotalTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        lbTotalTitle.ForeColor = System.Drawing.Color.Aquamarine
        lbTotalTitle.Location = New System.Drawing.Point(168, 2)
        lbTotalTitle.Name = "lbTotalTitle"
        lbTotalTitle.Size = New System.Drawing.Size(132, 20)
        lbTotalTitle.TabIndex = 3
        lbTotalTitle.Text = "Total (RM)"
        lbTotalTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' lbBalTitle
        ' 
        lbBalTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lbBalTitle.BackColor = System.Drawing.Color.Black
        lbBalTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        lbBalTitle.ForeColor = System.Drawing.Color.Aquamarine
        lbBalTitle.Location = New System.Drawing.Point(166, 52)
        lbBalTitle.Name = "lbBalTitle"
        lbBalTitle.Size = New System.Drawing.Size(133, 20)
        lbBalTitle.TabIndex = 5
        lbBalTitle.Text = "Balances (RM)"
        lbBalTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' lbDpstTitle
        ' 
        lbDpstTitle.BackColor = System.Drawing.Color.Black
        lbDpstTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        lbDpstTitle.ForeColor = System.Drawing.Color.Aquamarine
        lbDpstTitle.Location = New System.Drawing.Point(6, 1)
        lbDpstTitle.Name = "lbDpstTitle"
        lbDpstTitle.Size = New System.Drawing.Size(156, 17)
        lbDpstTitle.TabIndex = 0
        lbDpstTitle.Text = "Deposit (RM)"
        lbDpstTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' lbDpstAmt
        ' 
        lbDpstAmt.BackColor = System.Drawing.Color.Black
        lbDpstAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        lbDpstAmt.ForeColor = System.Drawing.Color.Aquamarine
        lbDpstAmt.Location = New System.Drawing.Point(7, 22)
        lbDpstAmt.Name = "lbDpstAmt"
        lbDpstAmt.Size = New System.Drawing.Size(155, 20)
        lbDpstAmt.TabIndex = 1
        lbDpstAmt.Text = "1,000.00"
        lbDpstAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' lbBalAmt
        ' 
        lbBalAmt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lbBalAmt.BackColor = System.Drawing.Color.Black
        lbBalAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 18F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0))
        lbBalAmt.ForeColor = System.Drawing.Color.Aquamarine
        lbBalAmt.Location = New System.Drawing.Point(166, 71)
        lbBalAmt.Name = "lbBalAmt"
        lbBalAmt.Size = New System.Drawing.Size(133, 27)
        lbBalAmt.TabIndex = 6
        lbBalAmt.Text = "1,000.00"
        lbBalAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' Label2
        ' 
        Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Label2.AutoSize = True
        Label2.BackColor = System.Drawing.Color.Transparent
        Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label2.ForeColor = System.Drawing.Color.Maroon
        Label2.Location = New System.Drawing.Point(52, -66)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(146, 42)
        Label2.TabIndex = 19
        Label2.Text = "No Item"
        ' 
        ' Label5
        ' 
        Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Label5.AutoSize = True
        Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        Label5.ForeColor = System.Drawing.Color.Black
        Label5.Location = New System.Drawing.Point(-77, -6)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(101, 42)
        Label5.TabIndex = 2
        Label5.Text = "PLU:"
        ' 
        ' TextBox1
        ' 
        TextBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        TextBox1.Location = New System.Drawing.Point(52, -17)
        TextBox1.Name = "TextBox1"
        TextBox1.Size = New System.Drawing.Size(171, 49)
        TextBox1.TabIndex = 1
        ' 
        ' lbLoginUser
        ' 
        lbLoginUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        lbLoginUser.ForeColor = System.Drawing.Color.White
        lbLoginUser.Location = New System.Drawing.Point(7, 1)
        lbLoginUser.Name = "lbLoginUser"
        lbLoginUser.Size = New System.Drawing.Size(180, 23)
        lbLoginUser.TabIndex = 0
        lbLoginUser.Text = "lbLoginUser"
        ' 
        ' lbTime
        ' 
        lbTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lbTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        lbTime.ForeColor = System.Drawing.Color.White
        lbTime.Location = New System.Drawing.Point(849, 4)
        lbTime.Name = "lbTime"
        lbTime.Size = New System.Drawing.Size(171, 23)
        lbTime.TabIndex = 2
        lbTime.Text = "lbTime"
        lbTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' tmClock
        ' 
        tmClock.Interval = 1000
        ' 
        ' tmAlterRcp
        ' 
        tmAlterRcp.Interval = 1000
        ' 
        ' tmMenu
        ' 
        tmMenu.Interval = 200
        ' 
        ' tmSignalR
        ' 
        tmSignalR.Interval = 2000
        ' 
        ' lbSignalrStatus
        ' 
        lbSignalrStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lbSignalrStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        lbSignalrStatus.ForeColor = System.Drawing.Color.Lime
        lbSignalrStatus.Location = New System.Drawing.Point(672, 4)
        lbSignalrStatus.Name = "lbSignalrStatus"
        lbSignalrStatus.Size = New System.Drawing.Size(171, 23)
        lbSignalrStatus.TabIndex = 8
        lbSignalrStatus.Text = "SignalR Status"
        lbSignalrStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' tmRefreshCat
        ' 
        tmRefreshCat.Interval = 10000
        ' 
        ' tmDevBtnDelay
        ' 
        tmDevBtnDelay.Interval = 1
        ' 
        ' ctlTileAryItm
        ' 
        ctlTileAryItm.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ctlTileAryItm.AutoScroll = True
        ctlTileAryItm.BackColor = System.Drawing.Color.CadetBlue
        ctlTileAryItm.ctlBackColor = System.Drawing.Color.CadetBlue
        ctlTileAryItm.Location = New System.Drawing.Point(0, 140)
        ctlTileAryItm.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        ctlTileAryItm.Name = "ctlTileAryItm"
        ctlTileAryItm.Size = New System.Drawing.Size(150, 160)
        ctlTileAryItm.TabIndex = 1
        ' 
        ' ctlTileAryCat
        ' 
        ctlTileAryCat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ctlTileAryCat.AutoScroll = True
        ctlTileAryCat.BackColor = System.Drawing.Color.CadetBlue
        ctlTileAryCat.ctlBackColor = System.Drawing.Color.CadetBlue
        ctlTileAryCat.Location = New System.Drawing.Point(0, 0)
        ctlTileAryCat.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        ctlTileAryCat.Name = "ctlTileAryCat"
        ctlTileAryCat.Size = New System.Drawing.Size(150, 90)
        ctlTileAryCat.TabIndex = 0
        ' 
        ' ctlBtnAryCat
        ' 
        ctlBtnAryCat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ctlBtnAryCat.AutoScroll = True
        ctlBtnAryCat.BackColor = System.Drawing.Color.CadetBlue
        ctlBtnAryCat.ctlBackColor = System.Drawing.Color.CadetBlue
        ctlBtnAryCat.Location = New System.Drawing.Point(0, 0)
        ctlBtnAryCat.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        ctlBtnAryCat.Name = "ctlBtnAryCat"
        ctlBtnAryCat.Size = New System.Drawing.Size(150, 90)
        ctlBtnAryCat.TabIndex = 0
        ' 
        ' ctlBtnAryItm
        ' 
        ctlBtnAryItm.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ctlBtnAryItm.AutoScroll = True
        ctlBtnAryItm.BackColor = System.Drawing.Color.CadetBlue
        ctlBtnAryItm.ctlBackColor = System.Drawing.Color.CadetBlue
        ctlBtnAryItm.Location = New System.Drawing.Point(0, 140)
        ctlBtnAryItm.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        ctlBtnAryItm.Name = "ctlBtnAryItm"
        ctlBtnAryItm.Size = New System.Drawing.Size(150, 160)
        ctlBtnAryItm.TabIndex = 1
        ' 
        ' CtlPadNum1
        ' 
        CtlPadNum1.Anchor = System.Windows.Forms.AnchorStyles.None
        CtlPadNum1.BackColor = System.Drawing.Color.Transparent
        CtlPadNum1.Location = New System.Drawing.Point(-286, 58)
        CtlPadNum1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        CtlPadNum1.Name = "CtlPadNum1"
        CtlPadNum1.Size = New System.Drawing.Size(641, 250)
        CtlPadNum1.SizeSmall = True
        CtlPadNum1.TabIndex = 0
        CtlPadNum1.TextBoxControl = Nothing
        ' 
        ' frmOrder_Main_1
        ' 
        AcceptButton = btFormReturn
        AutoScaleDimensions = New System.Drawing.SizeF(6F, 13F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        BackColor = System.Drawing.Color.DarkSlateGray
        ClientSize = New System.Drawing.Size(1024, 768)
        Controls.Add(lbSignalrStatus)
        Controls.Add(lbTime)
        Controls.Add(lbLoginUser)
        Controls.Add(Panel1)
        Controls.Add(Panel2)
        Controls.Add(pnlOdrList)
        Controls.Add(dgOrder)
        Controls.Add(btFormReturn)
        Controls.Add(pnlBarcode)
        Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        KeyPreview = True
        Name = "frmOrder_Main_1"
        ShowIcon = False
        ShowInTaskbar = False
        Text = "frmOrder_Main"
        CType(dgOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Panel2.ResumeLayout(False)
        Panel2.PerformLayout()
        pnlBarcode.ResumeLayout(False)
        pnlBarcode.PerformLayout()
        pnlOdrList.ResumeLayout(False)
        pnlTileCatMn.ResumeLayout(False)
        tblpnlCmdDel.ResumeLayout(False)
        tblpnlCmdCash.ResumeLayout(False)
        pnlBtnCatMn.ResumeLayout(False)
        pnlPLU.ResumeLayout(False)
        pnlPLU.PerformLayout()
        Panel1.ResumeLayout(False)
        ResumeLayout(False)
    End Sub

End Class
