Partial Class dlgAxisCustEyeInfo
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtRSGH = New DevExpress.XtraEditors.TextEdit()
        Me.txtDRCY = New DevExpress.XtraEditors.TextEdit()
        Me.txtRPDH = New DevExpress.XtraEditors.TextEdit()
        Me.txtRNRD = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.txtRPDD = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDRAD = New DevExpress.XtraEditors.TextEdit()
        Me.txtRRAD = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.txtRRPR = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.txtRRVA = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDRPR = New DevExpress.XtraEditors.TextEdit()
        Me.txtRRAX = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDRVA = New DevExpress.XtraEditors.TextEdit()
        Me.txtRRCY = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDRAX = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.txtRRSP = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDRSP = New DevExpress.XtraEditors.TextEdit()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtLSGH = New DevExpress.XtraEditors.TextEdit()
        Me.txtDLCY = New DevExpress.XtraEditors.TextEdit()
        Me.txtLPDH = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.txtLNRD = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        Me.txtLPDD = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl15 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDLAD = New DevExpress.XtraEditors.TextEdit()
        Me.txtRLAD = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl16 = New DevExpress.XtraEditors.LabelControl()
        Me.txtRLPR = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl17 = New DevExpress.XtraEditors.LabelControl()
        Me.txtRLVA = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl18 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDLPR = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl19 = New DevExpress.XtraEditors.LabelControl()
        Me.txtRLAX = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl20 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDLVA = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl21 = New DevExpress.XtraEditors.LabelControl()
        Me.txtRLCY = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl22 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDLAX = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl23 = New DevExpress.XtraEditors.LabelControl()
        Me.txtRLSP = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl24 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDLSP = New DevExpress.XtraEditors.TextEdit()
        Me.cbType = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl25 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.lbTitle = New System.Windows.Forms.Label()
        Me.LabelControl26 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl27 = New DevExpress.XtraEditors.LabelControl()
        Me.txtRxRef = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl28 = New DevExpress.XtraEditors.LabelControl()
        Me.dateDocDate = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl29 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMemo1 = New DevExpress.XtraEditors.TextEdit()
        Me.txtMemo2 = New DevExpress.XtraEditors.TextEdit()
        Me.lbDeposit = New DevExpress.XtraEditors.LabelControl()
        Me.btCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.btOK = New DevExpress.XtraEditors.SimpleButton()
        Me.sluCst = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluCstView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.sluDeposit = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.sluDepositView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LabelControl31 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDocNumber = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.LabelControl37 = New DevExpress.XtraEditors.LabelControl()
        Me.txtKRVC = New DevExpress.XtraEditors.TextEdit()
        Me.txtKRDI = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl35 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl33 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl36 = New DevExpress.XtraEditors.LabelControl()
        Me.txtBRVA = New DevExpress.XtraEditors.TextEdit()
        Me.txtKRBC = New DevExpress.XtraEditors.TextEdit()
        Me.txtBRAX = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl39 = New DevExpress.XtraEditors.LabelControl()
        Me.txtKRTY = New DevExpress.XtraEditors.TextEdit()
        Me.txtBRCY = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl34 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl41 = New DevExpress.XtraEditors.LabelControl()
        Me.txtKRHV = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl42 = New DevExpress.XtraEditors.LabelControl()
        Me.txtBRSP = New DevExpress.XtraEditors.TextEdit()
        Me.txtKRHC = New DevExpress.XtraEditors.TextEdit()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.LabelControl32 = New DevExpress.XtraEditors.LabelControl()
        Me.txtKLVC = New DevExpress.XtraEditors.TextEdit()
        Me.txtKLDI = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl38 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl40 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl43 = New DevExpress.XtraEditors.LabelControl()
        Me.txtBLVA = New DevExpress.XtraEditors.TextEdit()
        Me.txtKLBC = New DevExpress.XtraEditors.TextEdit()
        Me.txtBLAX = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl44 = New DevExpress.XtraEditors.LabelControl()
        Me.txtKLTY = New DevExpress.XtraEditors.TextEdit()
        Me.txtBLCY = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl45 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl46 = New DevExpress.XtraEditors.LabelControl()
        Me.txtKLHV = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl47 = New DevExpress.XtraEditors.LabelControl()
        Me.txtBLSP = New DevExpress.XtraEditors.TextEdit()
        Me.txtKLHC = New DevExpress.XtraEditors.TextEdit()
        Me.txtCstName = New DevExpress.XtraEditors.TextEdit()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtCylR1 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl30 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAddR1 = New DevExpress.XtraEditors.TextEdit()
        Me.txtAddL1 = New DevExpress.XtraEditors.TextEdit()
        Me.txtPrismL1 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl51 = New DevExpress.XtraEditors.LabelControl()
        Me.txtVaL1 = New DevExpress.XtraEditors.TextEdit()
        Me.txtPrismR1 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl53 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAxisL1 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl54 = New DevExpress.XtraEditors.LabelControl()
        Me.txtVaR1 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl55 = New DevExpress.XtraEditors.LabelControl()
        Me.txtCylL1 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl56 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAxisR1 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl57 = New DevExpress.XtraEditors.LabelControl()
        Me.txtSphL1 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl58 = New DevExpress.XtraEditors.LabelControl()
        Me.txtSphR1 = New DevExpress.XtraEditors.TextEdit()
        Me.txtPdL1 = New DevExpress.XtraEditors.TextEdit()
        Me.txtPdR1 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl48 = New DevExpress.XtraEditors.LabelControl()
        Me.txtHtL1 = New DevExpress.XtraEditors.TextEdit()
        Me.txtHtR1 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl49 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.txtHtL2 = New DevExpress.XtraEditors.TextEdit()
        Me.txtHtR2 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl50 = New DevExpress.XtraEditors.LabelControl()
        Me.txtPdL2 = New DevExpress.XtraEditors.TextEdit()
        Me.txtPdR2 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl52 = New DevExpress.XtraEditors.LabelControl()
        Me.txtCylR2 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl59 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAddR2 = New DevExpress.XtraEditors.TextEdit()
        Me.txtAddL2 = New DevExpress.XtraEditors.TextEdit()
        Me.txtPrismL2 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl60 = New DevExpress.XtraEditors.LabelControl()
        Me.txtVaL2 = New DevExpress.XtraEditors.TextEdit()
        Me.txtPrismR2 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl61 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAxisL2 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl62 = New DevExpress.XtraEditors.LabelControl()
        Me.txtVaR2 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl63 = New DevExpress.XtraEditors.LabelControl()
        Me.txtCylL2 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl64 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAxisR2 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl65 = New DevExpress.XtraEditors.LabelControl()
        Me.txtSphL2 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl66 = New DevExpress.XtraEditors.LabelControl()
        Me.txtSphR2 = New DevExpress.XtraEditors.TextEdit()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.txtHtL3 = New DevExpress.XtraEditors.TextEdit()
        Me.txtHtR3 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl67 = New DevExpress.XtraEditors.LabelControl()
        Me.txtPdL3 = New DevExpress.XtraEditors.TextEdit()
        Me.txtPdR3 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl68 = New DevExpress.XtraEditors.LabelControl()
        Me.txtCylR3 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl69 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAddR3 = New DevExpress.XtraEditors.TextEdit()
        Me.txtAddL3 = New DevExpress.XtraEditors.TextEdit()
        Me.txtPrismL3 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl70 = New DevExpress.XtraEditors.LabelControl()
        Me.txtVaL3 = New DevExpress.XtraEditors.TextEdit()
        Me.txtPrismR3 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl71 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAxisL3 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl72 = New DevExpress.XtraEditors.LabelControl()
        Me.txtVaR3 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl73 = New DevExpress.XtraEditors.LabelControl()
        Me.txtCylL3 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl74 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAxisR3 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl75 = New DevExpress.XtraEditors.LabelControl()
        Me.txtSphL3 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl76 = New DevExpress.XtraEditors.LabelControl()
        Me.txtSphR3 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl77 = New DevExpress.XtraEditors.LabelControl()
        Me.txtBinocular = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl78 = New DevExpress.XtraEditors.LabelControl()
        Me.txtSlitLamp = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl79 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMemo = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl80 = New DevExpress.XtraEditors.LabelControl()
        Me.txtExamBy = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl81 = New DevExpress.XtraEditors.LabelControl()
        Me.txtChiefComplain = New DevExpress.XtraEditors.TextEdit()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.txtRSGH.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDRCY.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRPDH.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRNRD.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRPDD.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDRAD.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRRAD.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRRPR.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRRVA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDRPR.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRRAX.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDRVA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRRCY.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDRAX.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRRSP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDRSP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.txtLSGH.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDLCY.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLPDH.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLNRD.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLPDD.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDLAD.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRLAD.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRLPR.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRLVA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDLPR.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRLAX.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDLVA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRLCY.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDLAX.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRLSP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDLSP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.txtRxRef.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateDocDate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateDocDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMemo1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMemo2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluCst.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluCstView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluDeposit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sluDepositView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.txtKRVC.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKRDI.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBRVA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKRBC.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBRAX.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKRTY.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBRCY.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKRHV.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBRSP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKRHC.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.txtKLVC.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKLDI.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBLVA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKLBC.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBLAX.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKLTY.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBLCY.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKLHV.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBLSP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKLHC.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCstName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.txtCylR1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddR1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddL1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrismL1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVaL1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrismR1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAxisL1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVaR1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCylL1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAxisR1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSphL1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSphR1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPdL1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPdR1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHtL1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHtR1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.txtHtL2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHtR2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPdL2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPdR2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCylR2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddR2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddL2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrismL2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVaL2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrismR2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAxisL2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVaR2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCylL2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAxisR2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSphL2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSphR2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        CType(Me.txtHtL3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHtR3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPdL3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPdR3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCylR3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddR3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddL3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrismL3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVaL3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrismR3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAxisL3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVaR3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCylL3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAxisR3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSphL3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSphR3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBinocular.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSlitLamp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMemo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExamBy.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtChiefComplain.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(75, 25)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(18, 13)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Sph"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(131, 25)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(15, 13)
        Me.LabelControl2.TabIndex = 1
        Me.LabelControl2.Text = "Cyl"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(185, 25)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(18, 13)
        Me.LabelControl3.TabIndex = 2
        Me.LabelControl3.Text = "Axs"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtRSGH)
        Me.GroupBox1.Controls.Add(Me.txtDRCY)
        Me.GroupBox1.Controls.Add(Me.txtRPDH)
        Me.GroupBox1.Controls.Add(Me.LabelControl1)
        Me.GroupBox1.Controls.Add(Me.txtRNRD)
        Me.GroupBox1.Controls.Add(Me.LabelControl9)
        Me.GroupBox1.Controls.Add(Me.txtRPDD)
        Me.GroupBox1.Controls.Add(Me.LabelControl10)
        Me.GroupBox1.Controls.Add(Me.txtDRAD)
        Me.GroupBox1.Controls.Add(Me.txtRRAD)
        Me.GroupBox1.Controls.Add(Me.LabelControl11)
        Me.GroupBox1.Controls.Add(Me.txtRRPR)
        Me.GroupBox1.Controls.Add(Me.LabelControl7)
        Me.GroupBox1.Controls.Add(Me.txtRRVA)
        Me.GroupBox1.Controls.Add(Me.LabelControl12)
        Me.GroupBox1.Controls.Add(Me.txtDRPR)
        Me.GroupBox1.Controls.Add(Me.LabelControl2)
        Me.GroupBox1.Controls.Add(Me.txtRRAX)
        Me.GroupBox1.Controls.Add(Me.LabelControl8)
        Me.GroupBox1.Controls.Add(Me.txtDRVA)
        Me.GroupBox1.Controls.Add(Me.LabelControl3)
        Me.GroupBox1.Controls.Add(Me.txtRRCY)
        Me.GroupBox1.Controls.Add(Me.LabelControl4)
        Me.GroupBox1.Controls.Add(Me.txtDRAX)
        Me.GroupBox1.Controls.Add(Me.LabelControl5)
        Me.GroupBox1.Controls.Add(Me.txtRRSP)
        Me.GroupBox1.Controls.Add(Me.LabelControl6)
        Me.GroupBox1.Controls.Add(Me.txtDRSP)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(412, 154)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Right"
        '
        'txtRSGH
        '
        Me.txtRSGH.Location = New System.Drawing.Point(285, 124)
        Me.txtRSGH.Name = "txtRSGH"
        Me.txtRSGH.Properties.MaxLength = 8
        Me.txtRSGH.Size = New System.Drawing.Size(51, 20)
        Me.txtRSGH.TabIndex = 27
        '
        'txtDRCY
        '
        Me.txtDRCY.Location = New System.Drawing.Point(114, 44)
        Me.txtDRCY.Name = "txtDRCY"
        Me.txtDRCY.Properties.MaxLength = 8
        Me.txtDRCY.Size = New System.Drawing.Size(51, 20)
        Me.txtDRCY.TabIndex = 8
        '
        'txtRPDH
        '
        Me.txtRPDH.Location = New System.Drawing.Point(135, 124)
        Me.txtRPDH.Name = "txtRPDH"
        Me.txtRPDH.Properties.MaxLength = 8
        Me.txtRPDH.Size = New System.Drawing.Size(51, 20)
        Me.txtRPDH.TabIndex = 25
        '
        'txtRNRD
        '
        Me.txtRNRD.Location = New System.Drawing.Point(285, 101)
        Me.txtRNRD.Name = "txtRNRD"
        Me.txtRNRD.Properties.MaxLength = 8
        Me.txtRNRD.Size = New System.Drawing.Size(51, 20)
        Me.txtRNRD.TabIndex = 23
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(73, 104)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(34, 13)
        Me.LabelControl9.TabIndex = 20
        Me.LabelControl9.Text = "PD Dist"
        '
        'txtRPDD
        '
        Me.txtRPDD.Location = New System.Drawing.Point(135, 101)
        Me.txtRPDD.Name = "txtRPDD"
        Me.txtRPDD.Properties.MaxLength = 8
        Me.txtRPDD.Size = New System.Drawing.Size(51, 20)
        Me.txtRPDD.TabIndex = 21
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(73, 128)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(44, 13)
        Me.LabelControl10.TabIndex = 24
        Me.LabelControl10.Text = "P. Height"
        '
        'txtDRAD
        '
        Me.txtDRAD.Location = New System.Drawing.Point(340, 44)
        Me.txtDRAD.Name = "txtDRAD"
        Me.txtDRAD.Properties.MaxLength = 8
        Me.txtDRAD.Size = New System.Drawing.Size(51, 20)
        Me.txtDRAD.TabIndex = 12
        '
        'txtRRAD
        '
        Me.txtRRAD.Location = New System.Drawing.Point(340, 68)
        Me.txtRRAD.Name = "txtRRAD"
        Me.txtRRAD.Properties.MaxLength = 8
        Me.txtRRAD.Size = New System.Drawing.Size(51, 20)
        Me.txtRRAD.TabIndex = 19
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(215, 104)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(44, 13)
        Me.LabelControl11.TabIndex = 22
        Me.LabelControl11.Text = "Near Dist"
        '
        'txtRRPR
        '
        Me.txtRRPR.Location = New System.Drawing.Point(285, 68)
        Me.txtRRPR.Name = "txtRRPR"
        Me.txtRRPR.Properties.MaxLength = 8
        Me.txtRRPR.Size = New System.Drawing.Size(51, 20)
        Me.txtRRPR.TabIndex = 18
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(24, 48)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(22, 13)
        Me.LabelControl7.TabIndex = 6
        Me.LabelControl7.Text = "Dist:"
        '
        'txtRRVA
        '
        Me.txtRRVA.Location = New System.Drawing.Point(228, 68)
        Me.txtRRVA.Name = "txtRRVA"
        Me.txtRRVA.Properties.MaxLength = 8
        Me.txtRRVA.Size = New System.Drawing.Size(51, 20)
        Me.txtRRVA.TabIndex = 17
        '
        'LabelControl12
        '
        Me.LabelControl12.Location = New System.Drawing.Point(215, 128)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(56, 13)
        Me.LabelControl12.TabIndex = 26
        Me.LabelControl12.Text = "Seg. Height"
        '
        'txtDRPR
        '
        Me.txtDRPR.Location = New System.Drawing.Point(285, 44)
        Me.txtDRPR.Name = "txtDRPR"
        Me.txtDRPR.Properties.MaxLength = 8
        Me.txtDRPR.Size = New System.Drawing.Size(51, 20)
        Me.txtDRPR.TabIndex = 11
        '
        'txtRRAX
        '
        Me.txtRRAX.Location = New System.Drawing.Point(171, 68)
        Me.txtRRAX.Name = "txtRRAX"
        Me.txtRRAX.Properties.MaxLength = 8
        Me.txtRRAX.Size = New System.Drawing.Size(51, 20)
        Me.txtRRAX.TabIndex = 16
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(20, 72)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(29, 13)
        Me.LabelControl8.TabIndex = 13
        Me.LabelControl8.Text = "Read:"
        '
        'txtDRVA
        '
        Me.txtDRVA.Location = New System.Drawing.Point(228, 44)
        Me.txtDRVA.Name = "txtDRVA"
        Me.txtDRVA.Properties.MaxLength = 8
        Me.txtDRVA.Size = New System.Drawing.Size(51, 20)
        Me.txtDRVA.TabIndex = 10
        '
        'txtRRCY
        '
        Me.txtRRCY.Location = New System.Drawing.Point(114, 68)
        Me.txtRRCY.Name = "txtRRCY"
        Me.txtRRCY.Properties.MaxLength = 8
        Me.txtRRCY.Size = New System.Drawing.Size(51, 20)
        Me.txtRRCY.TabIndex = 15
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(241, 25)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(17, 13)
        Me.LabelControl4.TabIndex = 3
        Me.LabelControl4.Text = "V/A"
        '
        'txtDRAX
        '
        Me.txtDRAX.Location = New System.Drawing.Point(171, 44)
        Me.txtDRAX.Name = "txtDRAX"
        Me.txtDRAX.Properties.MaxLength = 8
        Me.txtDRAX.Size = New System.Drawing.Size(51, 20)
        Me.txtDRAX.TabIndex = 9
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(297, 25)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(25, 13)
        Me.LabelControl5.TabIndex = 4
        Me.LabelControl5.Text = "Prism"
        '
        'txtRRSP
        '
        Me.txtRRSP.Location = New System.Drawing.Point(57, 68)
        Me.txtRRSP.Name = "txtRRSP"
        Me.txtRRSP.Properties.MaxLength = 8
        Me.txtRRSP.Size = New System.Drawing.Size(51, 20)
        Me.txtRRSP.TabIndex = 14
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(356, 25)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(19, 13)
        Me.LabelControl6.TabIndex = 5
        Me.LabelControl6.Text = "Add"
        '
        'txtDRSP
        '
        Me.txtDRSP.Location = New System.Drawing.Point(57, 44)
        Me.txtDRSP.Name = "txtDRSP"
        Me.txtDRSP.Properties.MaxLength = 8
        Me.txtDRSP.Size = New System.Drawing.Size(51, 20)
        Me.txtDRSP.TabIndex = 7
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtLSGH)
        Me.GroupBox2.Controls.Add(Me.txtDLCY)
        Me.GroupBox2.Controls.Add(Me.txtLPDH)
        Me.GroupBox2.Controls.Add(Me.LabelControl13)
        Me.GroupBox2.Controls.Add(Me.txtLNRD)
        Me.GroupBox2.Controls.Add(Me.LabelControl14)
        Me.GroupBox2.Controls.Add(Me.txtLPDD)
        Me.GroupBox2.Controls.Add(Me.LabelControl15)
        Me.GroupBox2.Controls.Add(Me.txtDLAD)
        Me.GroupBox2.Controls.Add(Me.txtRLAD)
        Me.GroupBox2.Controls.Add(Me.LabelControl16)
        Me.GroupBox2.Controls.Add(Me.txtRLPR)
        Me.GroupBox2.Controls.Add(Me.LabelControl17)
        Me.GroupBox2.Controls.Add(Me.txtRLVA)
        Me.GroupBox2.Controls.Add(Me.LabelControl18)
        Me.GroupBox2.Controls.Add(Me.txtDLPR)
        Me.GroupBox2.Controls.Add(Me.LabelControl19)
        Me.GroupBox2.Controls.Add(Me.txtRLAX)
        Me.GroupBox2.Controls.Add(Me.LabelControl20)
        Me.GroupBox2.Controls.Add(Me.txtDLVA)
        Me.GroupBox2.Controls.Add(Me.LabelControl21)
        Me.GroupBox2.Controls.Add(Me.txtRLCY)
        Me.GroupBox2.Controls.Add(Me.LabelControl22)
        Me.GroupBox2.Controls.Add(Me.txtDLAX)
        Me.GroupBox2.Controls.Add(Me.LabelControl23)
        Me.GroupBox2.Controls.Add(Me.txtRLSP)
        Me.GroupBox2.Controls.Add(Me.LabelControl24)
        Me.GroupBox2.Controls.Add(Me.txtDLSP)
        Me.GroupBox2.Location = New System.Drawing.Point(422, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(412, 154)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Left"
        '
        'txtLSGH
        '
        Me.txtLSGH.Location = New System.Drawing.Point(285, 124)
        Me.txtLSGH.Name = "txtLSGH"
        Me.txtLSGH.Properties.MaxLength = 8
        Me.txtLSGH.Size = New System.Drawing.Size(51, 20)
        Me.txtLSGH.TabIndex = 27
        '
        'txtDLCY
        '
        Me.txtDLCY.Location = New System.Drawing.Point(114, 44)
        Me.txtDLCY.Name = "txtDLCY"
        Me.txtDLCY.Properties.MaxLength = 8
        Me.txtDLCY.Size = New System.Drawing.Size(51, 20)
        Me.txtDLCY.TabIndex = 8
        '
        'txtLPDH
        '
        Me.txtLPDH.Location = New System.Drawing.Point(135, 124)
        Me.txtLPDH.Name = "txtLPDH"
        Me.txtLPDH.Properties.MaxLength = 8
        Me.txtLPDH.Size = New System.Drawing.Size(51, 20)
        Me.txtLPDH.TabIndex = 25
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(75, 25)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(18, 13)
        Me.LabelControl13.TabIndex = 0
        Me.LabelControl13.Text = "Sph"
        '
        'txtLNRD
        '
        Me.txtLNRD.Location = New System.Drawing.Point(285, 101)
        Me.txtLNRD.Name = "txtLNRD"
        Me.txtLNRD.Properties.MaxLength = 8
        Me.txtLNRD.Size = New System.Drawing.Size(51, 20)
        Me.txtLNRD.TabIndex = 23
        '
        'LabelControl14
        '
        Me.LabelControl14.Location = New System.Drawing.Point(73, 104)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(34, 13)
        Me.LabelControl14.TabIndex = 20
        Me.LabelControl14.Text = "PD Dist"
        '
        'txtLPDD
        '
        Me.txtLPDD.Location = New System.Drawing.Point(135, 101)
        Me.txtLPDD.Name = "txtLPDD"
        Me.txtLPDD.Properties.MaxLength = 8
        Me.txtLPDD.Size = New System.Drawing.Size(51, 20)
        Me.txtLPDD.TabIndex = 21
        '
        'LabelControl15
        '
        Me.LabelControl15.Location = New System.Drawing.Point(73, 128)
        Me.LabelControl15.Name = "LabelControl15"
        Me.LabelControl15.Size = New System.Drawing.Size(44, 13)
        Me.LabelControl15.TabIndex = 24
        Me.LabelControl15.Text = "P. Height"
        '
        'txtDLAD
        '
        Me.txtDLAD.Location = New System.Drawing.Point(340, 45)
        Me.txtDLAD.Name = "txtDLAD"
        Me.txtDLAD.Properties.MaxLength = 8
        Me.txtDLAD.Size = New System.Drawing.Size(51, 20)
        Me.txtDLAD.TabIndex = 12
        '
        'txtRLAD
        '
        Me.txtRLAD.Location = New System.Drawing.Point(340, 68)
        Me.txtRLAD.Name = "txtRLAD"
        Me.txtRLAD.Properties.MaxLength = 8
        Me.txtRLAD.Size = New System.Drawing.Size(51, 20)
        Me.txtRLAD.TabIndex = 19
        '
        'LabelControl16
        '
        Me.LabelControl16.Location = New System.Drawing.Point(215, 104)
        Me.LabelControl16.Name = "LabelControl16"
        Me.LabelControl16.Size = New System.Drawing.Size(44, 13)
        Me.LabelControl16.TabIndex = 22
        Me.LabelControl16.Text = "Near Dist"
        '
        'txtRLPR
        '
        Me.txtRLPR.Location = New System.Drawing.Point(285, 68)
        Me.txtRLPR.Name = "txtRLPR"
        Me.txtRLPR.Properties.MaxLength = 8
        Me.txtRLPR.Size = New System.Drawing.Size(51, 20)
        Me.txtRLPR.TabIndex = 18
        '
        'LabelControl17
        '
        Me.LabelControl17.Location = New System.Drawing.Point(24, 48)
        Me.LabelControl17.Name = "LabelControl17"
        Me.LabelControl17.Size = New System.Drawing.Size(22, 13)
        Me.LabelControl17.TabIndex = 6
        Me.LabelControl17.Text = "Dist:"
        '
        'txtRLVA
        '
        Me.txtRLVA.Location = New System.Drawing.Point(228, 68)
        Me.txtRLVA.Name = "txtRLVA"
        Me.txtRLVA.Properties.MaxLength = 8
        Me.txtRLVA.Size = New System.Drawing.Size(51, 20)
        Me.txtRLVA.TabIndex = 17
        '
        'LabelControl18
        '
        Me.LabelControl18.Location = New System.Drawing.Point(215, 128)
        Me.LabelControl18.Name = "LabelControl18"
        Me.LabelControl18.Size = New System.Drawing.Size(56, 13)
        Me.LabelControl18.TabIndex = 26
        Me.LabelControl18.Text = "Seg. Height"
        '
        'txtDLPR
        '
        Me.txtDLPR.Location = New System.Drawing.Point(285, 44)
        Me.txtDLPR.Name = "txtDLPR"
        Me.txtDLPR.Properties.MaxLength = 8
        Me.txtDLPR.Size = New System.Drawing.Size(51, 20)
        Me.txtDLPR.TabIndex = 11
        '
        'LabelControl19
        '
        Me.LabelControl19.Location = New System.Drawing.Point(131, 25)
        Me.LabelControl19.Name = "LabelControl19"
        Me.LabelControl19.Size = New System.Drawing.Size(15, 13)
        Me.LabelControl19.TabIndex = 1
        Me.LabelControl19.Text = "Cyl"
        '
        'txtRLAX
        '
        Me.txtRLAX.Location = New System.Drawing.Point(171, 68)
        Me.txtRLAX.Name = "txtRLAX"
        Me.txtRLAX.Properties.MaxLength = 8
        Me.txtRLAX.Size = New System.Drawing.Size(51, 20)
        Me.txtRLAX.TabIndex = 16
        '
        'LabelControl20
        '
        Me.LabelControl20.Location = New System.Drawing.Point(20, 72)
        Me.LabelControl20.Name = "LabelControl20"
        Me.LabelControl20.Size = New System.Drawing.Size(29, 13)
        Me.LabelControl20.TabIndex = 13
        Me.LabelControl20.Text = "Read:"
        '
        'txtDLVA
        '
        Me.txtDLVA.Location = New System.Drawing.Point(228, 44)
        Me.txtDLVA.Name = "txtDLVA"
        Me.txtDLVA.Properties.MaxLength = 8
        Me.txtDLVA.Size = New System.Drawing.Size(51, 20)
        Me.txtDLVA.TabIndex = 10
        '
        'LabelControl21
        '
        Me.LabelControl21.Location = New System.Drawing.Point(185, 25)
        Me.LabelControl21.Name = "LabelControl21"
        Me.LabelControl21.Size = New System.Drawing.Size(18, 13)
        Me.LabelControl21.TabIndex = 2
        Me.LabelControl21.Text = "Axs"
        '
        'txtRLCY
        '
        Me.txtRLCY.Location = New System.Drawing.Point(114, 68)
        Me.txtRLCY.Name = "txtRLCY"
        Me.txtRLCY.Properties.MaxLength = 8
        Me.txtRLCY.Size = New System.Drawing.Size(51, 20)
        Me.txtRLCY.TabIndex = 15
        '
        'LabelControl22
        '
        Me.LabelControl22.Location = New System.Drawing.Point(241, 25)
        Me.LabelControl22.Name = "LabelControl22"
        Me.LabelControl22.Size = New System.Drawing.Size(17, 13)
        Me.LabelControl22.TabIndex = 3
        Me.LabelControl22.Text = "V/A"
        '
        'txtDLAX
        '
        Me.txtDLAX.Location = New System.Drawing.Point(171, 44)
        Me.txtDLAX.Name = "txtDLAX"
        Me.txtDLAX.Properties.MaxLength = 8
        Me.txtDLAX.Size = New System.Drawing.Size(51, 20)
        Me.txtDLAX.TabIndex = 9
        '
        'LabelControl23
        '
        Me.LabelControl23.Location = New System.Drawing.Point(297, 25)
        Me.LabelControl23.Name = "LabelControl23"
        Me.LabelControl23.Size = New System.Drawing.Size(25, 13)
        Me.LabelControl23.TabIndex = 4
        Me.LabelControl23.Text = "Prism"
        '
        'txtRLSP
        '
        Me.txtRLSP.Location = New System.Drawing.Point(57, 68)
        Me.txtRLSP.Name = "txtRLSP"
        Me.txtRLSP.Properties.MaxLength = 8
        Me.txtRLSP.Size = New System.Drawing.Size(51, 20)
        Me.txtRLSP.TabIndex = 14
        '
        'LabelControl24
        '
        Me.LabelControl24.Location = New System.Drawing.Point(356, 25)
        Me.LabelControl24.Name = "LabelControl24"
        Me.LabelControl24.Size = New System.Drawing.Size(19, 13)
        Me.LabelControl24.TabIndex = 5
        Me.LabelControl24.Text = "Add"
        '
        'txtDLSP
        '
        Me.txtDLSP.Location = New System.Drawing.Point(57, 44)
        Me.txtDLSP.Name = "txtDLSP"
        Me.txtDLSP.Properties.MaxLength = 8
        Me.txtDLSP.Size = New System.Drawing.Size(51, 20)
        Me.txtDLSP.TabIndex = 7
        '
        'cbType
        '
        Me.cbType.Location = New System.Drawing.Point(115, 84)
        Me.cbType.Name = "cbType"
        Me.cbType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbType.Size = New System.Drawing.Size(59, 20)
        Me.cbType.TabIndex = 3
        '
        'LabelControl25
        '
        Me.LabelControl25.Location = New System.Drawing.Point(85, 87)
        Me.LabelControl25.Name = "LabelControl25"
        Me.LabelControl25.Size = New System.Drawing.Size(24, 13)
        Me.LabelControl25.TabIndex = 2
        Me.LabelControl25.Text = "Type"
        '
        'PanelControl1
        '
        Me.PanelControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelControl1.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PanelControl1.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PanelControl1.Appearance.BorderColor = System.Drawing.Color.Black
        Me.PanelControl1.Appearance.Options.UseBackColor = True
        Me.PanelControl1.Appearance.Options.UseBorderColor = True
        Me.PanelControl1.Controls.Add(Me.lbTitle)
        Me.PanelControl1.Location = New System.Drawing.Point(-1, 0)
        Me.PanelControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.PanelControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(874, 38)
        Me.PanelControl1.TabIndex = 0
        '
        'lbTitle
        '
        Me.lbTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbTitle.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTitle.ForeColor = System.Drawing.Color.White
        Me.lbTitle.Location = New System.Drawing.Point(22, 7)
        Me.lbTitle.Name = "lbTitle"
        Me.lbTitle.Size = New System.Drawing.Size(332, 23)
        Me.lbTitle.TabIndex = 0
        Me.lbTitle.Text = "Customer Master Setup"
        Me.lbTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelControl26
        '
        Me.LabelControl26.Location = New System.Drawing.Point(29, 61)
        Me.LabelControl26.Name = "LabelControl26"
        Me.LabelControl26.Size = New System.Drawing.Size(80, 13)
        Me.LabelControl26.TabIndex = 0
        Me.LabelControl26.Text = "Customer Name:"
        '
        'LabelControl27
        '
        Me.LabelControl27.Location = New System.Drawing.Point(692, 81)
        Me.LabelControl27.Name = "LabelControl27"
        Me.LabelControl27.Size = New System.Drawing.Size(37, 13)
        Me.LabelControl27.TabIndex = 6
        Me.LabelControl27.Text = "RX Ref:"
        '
        'txtRxRef
        '
        Me.txtRxRef.Location = New System.Drawing.Point(742, 78)
        Me.txtRxRef.Name = "txtRxRef"
        Me.txtRxRef.Properties.MaxLength = 10
        Me.txtRxRef.Size = New System.Drawing.Size(108, 20)
        Me.txtRxRef.TabIndex = 7
        '
        'LabelControl28
        '
        Me.LabelControl28.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LabelControl28.Location = New System.Drawing.Point(4, 255)
        Me.LabelControl28.Name = "LabelControl28"
        Me.LabelControl28.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl28.TabIndex = 4
        Me.LabelControl28.Text = "Memo"
        '
        'dateDocDate
        '
        Me.dateDocDate.EditValue = Nothing
        Me.dateDocDate.Location = New System.Drawing.Point(742, 128)
        Me.dateDocDate.Name = "dateDocDate"
        Me.dateDocDate.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dateDocDate.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dateDocDate.Size = New System.Drawing.Size(108, 20)
        Me.dateDocDate.TabIndex = 11
        '
        'LabelControl29
        '
        Me.LabelControl29.Location = New System.Drawing.Point(692, 132)
        Me.LabelControl29.Name = "LabelControl29"
        Me.LabelControl29.Size = New System.Drawing.Size(27, 13)
        Me.LabelControl29.TabIndex = 10
        Me.LabelControl29.Text = "Date:"
        '
        'txtMemo1
        '
        Me.txtMemo1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtMemo1.Location = New System.Drawing.Point(46, 253)
        Me.txtMemo1.Name = "txtMemo1"
        Me.txtMemo1.Properties.MaxLength = 100
        Me.txtMemo1.Size = New System.Drawing.Size(344, 20)
        Me.txtMemo1.TabIndex = 5
        '
        'txtMemo2
        '
        Me.txtMemo2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtMemo2.Location = New System.Drawing.Point(46, 279)
        Me.txtMemo2.Name = "txtMemo2"
        Me.txtMemo2.Properties.MaxLength = 100
        Me.txtMemo2.Size = New System.Drawing.Size(344, 20)
        Me.txtMemo2.TabIndex = 6
        '
        'lbDeposit
        '
        Me.lbDeposit.Location = New System.Drawing.Point(692, 107)
        Me.lbDeposit.Name = "lbDeposit"
        Me.lbDeposit.Size = New System.Drawing.Size(40, 13)
        Me.lbDeposit.TabIndex = 8
        Me.lbDeposit.Text = "Deposit:"
        '
        'btCancel
        '
        Me.btCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Location = New System.Drawing.Point(775, 647)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 15
        Me.btCancel.Text = "Cancel"
        '
        'btOK
        '
        Me.btOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btOK.Location = New System.Drawing.Point(692, 647)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 23)
        Me.btOK.TabIndex = 14
        Me.btOK.Text = "OK"
        '
        'sluCst
        '
        Me.sluCst.Location = New System.Drawing.Point(115, 58)
        Me.sluCst.Name = "sluCst"
        Me.sluCst.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluCst.Properties.PopupView = Me.sluCstView
        Me.sluCst.Size = New System.Drawing.Size(296, 20)
        Me.sluCst.TabIndex = 0
        '
        'sluCstView
        '
        Me.sluCstView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluCstView.Name = "sluCstView"
        Me.sluCstView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluCstView.OptionsView.ShowGroupPanel = False
        '
        'sluDeposit
        '
        Me.sluDeposit.Location = New System.Drawing.Point(742, 104)
        Me.sluDeposit.Name = "sluDeposit"
        Me.sluDeposit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.sluDeposit.Properties.PopupView = Me.sluDepositView
        Me.sluDeposit.Size = New System.Drawing.Size(108, 20)
        Me.sluDeposit.TabIndex = 9
        '
        'sluDepositView
        '
        Me.sluDepositView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.sluDepositView.Name = "sluDepositView"
        Me.sluDepositView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.sluDepositView.OptionsView.ShowGroupPanel = False
        '
        'LabelControl31
        '
        Me.LabelControl31.Location = New System.Drawing.Point(692, 55)
        Me.LabelControl31.Name = "LabelControl31"
        Me.LabelControl31.Size = New System.Drawing.Size(17, 13)
        Me.LabelControl31.TabIndex = 4
        Me.LabelControl31.Text = "No."
        '
        'txtDocNumber
        '
        Me.txtDocNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDocNumber.Location = New System.Drawing.Point(742, 51)
        Me.txtDocNumber.Name = "txtDocNumber"
        Me.txtDocNumber.ReadOnly = True
        Me.txtDocNumber.Size = New System.Drawing.Size(108, 20)
        Me.txtDocNumber.TabIndex = 5
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LabelControl37)
        Me.GroupBox3.Controls.Add(Me.txtKRVC)
        Me.GroupBox3.Controls.Add(Me.txtKRDI)
        Me.GroupBox3.Controls.Add(Me.LabelControl35)
        Me.GroupBox3.Controls.Add(Me.LabelControl33)
        Me.GroupBox3.Controls.Add(Me.LabelControl36)
        Me.GroupBox3.Controls.Add(Me.txtBRVA)
        Me.GroupBox3.Controls.Add(Me.txtKRBC)
        Me.GroupBox3.Controls.Add(Me.txtBRAX)
        Me.GroupBox3.Controls.Add(Me.LabelControl39)
        Me.GroupBox3.Controls.Add(Me.txtKRTY)
        Me.GroupBox3.Controls.Add(Me.txtBRCY)
        Me.GroupBox3.Controls.Add(Me.LabelControl34)
        Me.GroupBox3.Controls.Add(Me.LabelControl41)
        Me.GroupBox3.Controls.Add(Me.txtKRHV)
        Me.GroupBox3.Controls.Add(Me.LabelControl42)
        Me.GroupBox3.Controls.Add(Me.txtBRSP)
        Me.GroupBox3.Controls.Add(Me.txtKRHC)
        Me.GroupBox3.Location = New System.Drawing.Point(4, 150)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(412, 96)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'LabelControl37
        '
        Me.LabelControl37.Location = New System.Drawing.Point(27, 68)
        Me.LabelControl37.Name = "LabelControl37"
        Me.LabelControl37.Size = New System.Drawing.Size(22, 13)
        Me.LabelControl37.TabIndex = 13
        Me.LabelControl37.Text = "BVP:"
        '
        'txtKRVC
        '
        Me.txtKRVC.Location = New System.Drawing.Point(171, 11)
        Me.txtKRVC.Name = "txtKRVC"
        Me.txtKRVC.Properties.MaxLength = 8
        Me.txtKRVC.Size = New System.Drawing.Size(108, 20)
        Me.txtKRVC.TabIndex = 4
        '
        'txtKRDI
        '
        Me.txtKRDI.Location = New System.Drawing.Point(340, 38)
        Me.txtKRDI.Name = "txtKRDI"
        Me.txtKRDI.Properties.MaxLength = 8
        Me.txtKRDI.Size = New System.Drawing.Size(51, 20)
        Me.txtKRDI.TabIndex = 12
        '
        'LabelControl35
        '
        Me.LabelControl35.Location = New System.Drawing.Point(157, 15)
        Me.LabelControl35.Name = "LabelControl35"
        Me.LabelControl35.Size = New System.Drawing.Size(10, 13)
        Me.LabelControl35.TabIndex = 3
        Me.LabelControl35.Text = "V:"
        '
        'LabelControl33
        '
        Me.LabelControl33.Location = New System.Drawing.Point(41, 15)
        Me.LabelControl33.Name = "LabelControl33"
        Me.LabelControl33.Size = New System.Drawing.Size(11, 13)
        Me.LabelControl33.TabIndex = 1
        Me.LabelControl33.Text = "H:"
        '
        'LabelControl36
        '
        Me.LabelControl36.Location = New System.Drawing.Point(23, 15)
        Me.LabelControl36.Name = "LabelControl36"
        Me.LabelControl36.Size = New System.Drawing.Size(10, 13)
        Me.LabelControl36.TabIndex = 0
        Me.LabelControl36.Text = "K:"
        '
        'txtBRVA
        '
        Me.txtBRVA.Location = New System.Drawing.Point(228, 64)
        Me.txtBRVA.Name = "txtBRVA"
        Me.txtBRVA.Properties.MaxLength = 8
        Me.txtBRVA.Size = New System.Drawing.Size(51, 20)
        Me.txtBRVA.TabIndex = 17
        '
        'txtKRBC
        '
        Me.txtKRBC.Location = New System.Drawing.Point(251, 38)
        Me.txtKRBC.Name = "txtKRBC"
        Me.txtKRBC.Properties.MaxLength = 8
        Me.txtKRBC.Size = New System.Drawing.Size(51, 20)
        Me.txtKRBC.TabIndex = 10
        '
        'txtBRAX
        '
        Me.txtBRAX.Location = New System.Drawing.Point(171, 64)
        Me.txtBRAX.Name = "txtBRAX"
        Me.txtBRAX.Properties.MaxLength = 8
        Me.txtBRAX.Size = New System.Drawing.Size(51, 20)
        Me.txtBRAX.TabIndex = 16
        '
        'LabelControl39
        '
        Me.LabelControl39.Location = New System.Drawing.Point(57, 42)
        Me.LabelControl39.Name = "LabelControl39"
        Me.LabelControl39.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl39.TabIndex = 7
        Me.LabelControl39.Text = "Type:"
        '
        'txtKRTY
        '
        Me.txtKRTY.Location = New System.Drawing.Point(91, 37)
        Me.txtKRTY.Name = "txtKRTY"
        Me.txtKRTY.Properties.MaxLength = 8
        Me.txtKRTY.Size = New System.Drawing.Size(131, 20)
        Me.txtKRTY.TabIndex = 8
        '
        'txtBRCY
        '
        Me.txtBRCY.Location = New System.Drawing.Point(114, 64)
        Me.txtBRCY.Name = "txtBRCY"
        Me.txtBRCY.Properties.MaxLength = 8
        Me.txtBRCY.Size = New System.Drawing.Size(51, 20)
        Me.txtBRCY.TabIndex = 15
        '
        'LabelControl34
        '
        Me.LabelControl34.Location = New System.Drawing.Point(312, 42)
        Me.LabelControl34.Name = "LabelControl34"
        Me.LabelControl34.Size = New System.Drawing.Size(22, 13)
        Me.LabelControl34.TabIndex = 11
        Me.LabelControl34.Text = "DIA:"
        '
        'LabelControl41
        '
        Me.LabelControl41.Location = New System.Drawing.Point(228, 41)
        Me.LabelControl41.Name = "LabelControl41"
        Me.LabelControl41.Size = New System.Drawing.Size(17, 13)
        Me.LabelControl41.TabIndex = 9
        Me.LabelControl41.Text = "BC:"
        '
        'txtKRHV
        '
        Me.txtKRHV.Location = New System.Drawing.Point(340, 12)
        Me.txtKRHV.Name = "txtKRHV"
        Me.txtKRHV.Properties.MaxLength = 8
        Me.txtKRHV.Size = New System.Drawing.Size(51, 20)
        Me.txtKRHV.TabIndex = 6
        '
        'LabelControl42
        '
        Me.LabelControl42.Location = New System.Drawing.Point(305, 15)
        Me.LabelControl42.Name = "LabelControl42"
        Me.LabelControl42.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl42.TabIndex = 5
        Me.LabelControl42.Text = "HVID:"
        '
        'txtBRSP
        '
        Me.txtBRSP.Location = New System.Drawing.Point(57, 64)
        Me.txtBRSP.Name = "txtBRSP"
        Me.txtBRSP.Properties.MaxLength = 8
        Me.txtBRSP.Size = New System.Drawing.Size(51, 20)
        Me.txtBRSP.TabIndex = 14
        '
        'txtKRHC
        '
        Me.txtKRHC.Location = New System.Drawing.Point(57, 11)
        Me.txtKRHC.Name = "txtKRHC"
        Me.txtKRHC.Properties.MaxLength = 8
        Me.txtKRHC.Size = New System.Drawing.Size(89, 20)
        Me.txtKRHC.TabIndex = 2
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.LabelControl32)
        Me.GroupBox4.Controls.Add(Me.txtKLVC)
        Me.GroupBox4.Controls.Add(Me.txtKLDI)
        Me.GroupBox4.Controls.Add(Me.LabelControl38)
        Me.GroupBox4.Controls.Add(Me.LabelControl40)
        Me.GroupBox4.Controls.Add(Me.LabelControl43)
        Me.GroupBox4.Controls.Add(Me.txtBLVA)
        Me.GroupBox4.Controls.Add(Me.txtKLBC)
        Me.GroupBox4.Controls.Add(Me.txtBLAX)
        Me.GroupBox4.Controls.Add(Me.LabelControl44)
        Me.GroupBox4.Controls.Add(Me.txtKLTY)
        Me.GroupBox4.Controls.Add(Me.txtBLCY)
        Me.GroupBox4.Controls.Add(Me.LabelControl45)
        Me.GroupBox4.Controls.Add(Me.LabelControl46)
        Me.GroupBox4.Controls.Add(Me.txtKLHV)
        Me.GroupBox4.Controls.Add(Me.LabelControl47)
        Me.GroupBox4.Controls.Add(Me.txtBLSP)
        Me.GroupBox4.Controls.Add(Me.txtKLHC)
        Me.GroupBox4.Location = New System.Drawing.Point(422, 150)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(412, 96)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        '
        'LabelControl32
        '
        Me.LabelControl32.Location = New System.Drawing.Point(27, 68)
        Me.LabelControl32.Name = "LabelControl32"
        Me.LabelControl32.Size = New System.Drawing.Size(22, 13)
        Me.LabelControl32.TabIndex = 13
        Me.LabelControl32.Text = "BVP:"
        '
        'txtKLVC
        '
        Me.txtKLVC.Location = New System.Drawing.Point(171, 11)
        Me.txtKLVC.Name = "txtKLVC"
        Me.txtKLVC.Properties.MaxLength = 8
        Me.txtKLVC.Size = New System.Drawing.Size(108, 20)
        Me.txtKLVC.TabIndex = 4
        '
        'txtKLDI
        '
        Me.txtKLDI.Location = New System.Drawing.Point(340, 38)
        Me.txtKLDI.Name = "txtKLDI"
        Me.txtKLDI.Properties.MaxLength = 8
        Me.txtKLDI.Size = New System.Drawing.Size(51, 20)
        Me.txtKLDI.TabIndex = 12
        '
        'LabelControl38
        '
        Me.LabelControl38.Location = New System.Drawing.Point(157, 15)
        Me.LabelControl38.Name = "LabelControl38"
        Me.LabelControl38.Size = New System.Drawing.Size(10, 13)
        Me.LabelControl38.TabIndex = 3
        Me.LabelControl38.Text = "V:"
        '
        'LabelControl40
        '
        Me.LabelControl40.Location = New System.Drawing.Point(41, 15)
        Me.LabelControl40.Name = "LabelControl40"
        Me.LabelControl40.Size = New System.Drawing.Size(11, 13)
        Me.LabelControl40.TabIndex = 1
        Me.LabelControl40.Text = "H:"
        '
        'LabelControl43
        '
        Me.LabelControl43.Location = New System.Drawing.Point(23, 15)
        Me.LabelControl43.Name = "LabelControl43"
        Me.LabelControl43.Size = New System.Drawing.Size(10, 13)
        Me.LabelControl43.TabIndex = 0
        Me.LabelControl43.Text = "K:"
        '
        'txtBLVA
        '
        Me.txtBLVA.Location = New System.Drawing.Point(228, 64)
        Me.txtBLVA.Name = "txtBLVA"
        Me.txtBLVA.Properties.MaxLength = 8
        Me.txtBLVA.Size = New System.Drawing.Size(51, 20)
        Me.txtBLVA.TabIndex = 17
        '
        'txtKLBC
        '
        Me.txtKLBC.Location = New System.Drawing.Point(251, 38)
        Me.txtKLBC.Name = "txtKLBC"
        Me.txtKLBC.Properties.MaxLength = 8
        Me.txtKLBC.Size = New System.Drawing.Size(51, 20)
        Me.txtKLBC.TabIndex = 10
        '
        'txtBLAX
        '
        Me.txtBLAX.Location = New System.Drawing.Point(171, 64)
        Me.txtBLAX.Name = "txtBLAX"
        Me.txtBLAX.Properties.MaxLength = 8
        Me.txtBLAX.Size = New System.Drawing.Size(51, 20)
        Me.txtBLAX.TabIndex = 16
        '
        'LabelControl44
        '
        Me.LabelControl44.Location = New System.Drawing.Point(57, 42)
        Me.LabelControl44.Name = "LabelControl44"
        Me.LabelControl44.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl44.TabIndex = 7
        Me.LabelControl44.Text = "Type:"
        '
        'txtKLTY
        '
        Me.txtKLTY.Location = New System.Drawing.Point(91, 37)
        Me.txtKLTY.Name = "txtKLTY"
        Me.txtKLTY.Properties.MaxLength = 8
        Me.txtKLTY.Size = New System.Drawing.Size(131, 20)
        Me.txtKLTY.TabIndex = 8
        '
        'txtBLCY
        '
        Me.txtBLCY.Location = New System.Drawing.Point(114, 64)
        Me.txtBLCY.Name = "txtBLCY"
        Me.txtBLCY.Properties.MaxLength = 8
        Me.txtBLCY.Size = New System.Drawing.Size(51, 20)
        Me.txtBLCY.TabIndex = 15
        '
        'LabelControl45
        '
        Me.LabelControl45.Location = New System.Drawing.Point(312, 42)
        Me.LabelControl45.Name = "LabelControl45"
        Me.LabelControl45.Size = New System.Drawing.Size(22, 13)
        Me.LabelControl45.TabIndex = 11
        Me.LabelControl45.Text = "DIA:"
        '
        'LabelControl46
        '
        Me.LabelControl46.Location = New System.Drawing.Point(228, 41)
        Me.LabelControl46.Name = "LabelControl46"
        Me.LabelControl46.Size = New System.Drawing.Size(17, 13)
        Me.LabelControl46.TabIndex = 9
        Me.LabelControl46.Text = "BC:"
        '
        'txtKLHV
        '
        Me.txtKLHV.Location = New System.Drawing.Point(340, 12)
        Me.txtKLHV.Name = "txtKLHV"
        Me.txtKLHV.Properties.MaxLength = 8
        Me.txtKLHV.Size = New System.Drawing.Size(51, 20)
        Me.txtKLHV.TabIndex = 6
        '
        'LabelControl47
        '
        Me.LabelControl47.Location = New System.Drawing.Point(305, 15)
        Me.LabelControl47.Name = "LabelControl47"
        Me.LabelControl47.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl47.TabIndex = 5
        Me.LabelControl47.Text = "HVID:"
        '
        'txtBLSP
        '
        Me.txtBLSP.Location = New System.Drawing.Point(57, 64)
        Me.txtBLSP.Name = "txtBLSP"
        Me.txtBLSP.Properties.MaxLength = 8
        Me.txtBLSP.Size = New System.Drawing.Size(51, 20)
        Me.txtBLSP.TabIndex = 14
        '
        'txtKLHC
        '
        Me.txtKLHC.Location = New System.Drawing.Point(57, 11)
        Me.txtKLHC.Name = "txtKLHC"
        Me.txtKLHC.Properties.MaxLength = 8
        Me.txtKLHC.Size = New System.Drawing.Size(89, 20)
        Me.txtKLHC.TabIndex = 2
        '
        'txtCstName
        '
        Me.txtCstName.Location = New System.Drawing.Point(115, 58)
        Me.txtCstName.Name = "txtCstName"
        Me.txtCstName.Properties.ReadOnly = True
        Me.txtCstName.Size = New System.Drawing.Size(257, 20)
        Me.txtCstName.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.LabelControl28)
        Me.Panel1.Controls.Add(Me.txtMemo1)
        Me.Panel1.Controls.Add(Me.txtMemo2)
        Me.Panel1.Location = New System.Drawing.Point(10, 163)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(840, 306)
        Me.Panel1.TabIndex = 12
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LabelControl81)
        Me.Panel2.Controls.Add(Me.txtChiefComplain)
        Me.Panel2.Controls.Add(Me.LabelControl80)
        Me.Panel2.Controls.Add(Me.txtExamBy)
        Me.Panel2.Controls.Add(Me.LabelControl79)
        Me.Panel2.Controls.Add(Me.txtMemo)
        Me.Panel2.Controls.Add(Me.LabelControl78)
        Me.Panel2.Controls.Add(Me.txtSlitLamp)
        Me.Panel2.Controls.Add(Me.LabelControl77)
        Me.Panel2.Controls.Add(Me.txtBinocular)
        Me.Panel2.Controls.Add(Me.GroupBox7)
        Me.Panel2.Controls.Add(Me.GroupBox6)
        Me.Panel2.Controls.Add(Me.GroupBox5)
        Me.Panel2.Location = New System.Drawing.Point(10, 159)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(840, 479)
        Me.Panel2.TabIndex = 13
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtHtL1)
        Me.GroupBox5.Controls.Add(Me.txtHtR1)
        Me.GroupBox5.Controls.Add(Me.LabelControl49)
        Me.GroupBox5.Controls.Add(Me.txtPdL1)
        Me.GroupBox5.Controls.Add(Me.txtPdR1)
        Me.GroupBox5.Controls.Add(Me.LabelControl48)
        Me.GroupBox5.Controls.Add(Me.txtCylR1)
        Me.GroupBox5.Controls.Add(Me.LabelControl30)
        Me.GroupBox5.Controls.Add(Me.txtAddR1)
        Me.GroupBox5.Controls.Add(Me.txtAddL1)
        Me.GroupBox5.Controls.Add(Me.txtPrismL1)
        Me.GroupBox5.Controls.Add(Me.LabelControl51)
        Me.GroupBox5.Controls.Add(Me.txtVaL1)
        Me.GroupBox5.Controls.Add(Me.txtPrismR1)
        Me.GroupBox5.Controls.Add(Me.LabelControl53)
        Me.GroupBox5.Controls.Add(Me.txtAxisL1)
        Me.GroupBox5.Controls.Add(Me.LabelControl54)
        Me.GroupBox5.Controls.Add(Me.txtVaR1)
        Me.GroupBox5.Controls.Add(Me.LabelControl55)
        Me.GroupBox5.Controls.Add(Me.txtCylL1)
        Me.GroupBox5.Controls.Add(Me.LabelControl56)
        Me.GroupBox5.Controls.Add(Me.txtAxisR1)
        Me.GroupBox5.Controls.Add(Me.LabelControl57)
        Me.GroupBox5.Controls.Add(Me.txtSphL1)
        Me.GroupBox5.Controls.Add(Me.LabelControl58)
        Me.GroupBox5.Controls.Add(Me.txtSphR1)
        Me.GroupBox5.Location = New System.Drawing.Point(4, 36)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(830, 104)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Previous Rx"
        '
        'txtCylR1
        '
        Me.txtCylR1.Location = New System.Drawing.Point(114, 44)
        Me.txtCylR1.Name = "txtCylR1"
        Me.txtCylR1.Properties.MaxLength = 8
        Me.txtCylR1.Size = New System.Drawing.Size(51, 20)
        Me.txtCylR1.TabIndex = 10
        '
        'LabelControl30
        '
        Me.LabelControl30.Appearance.Options.UseTextOptions = True
        Me.LabelControl30.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl30.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl30.Location = New System.Drawing.Point(57, 25)
        Me.LabelControl30.Name = "LabelControl30"
        Me.LabelControl30.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl30.TabIndex = 0
        Me.LabelControl30.Text = "SPH"
        '
        'txtAddR1
        '
        Me.txtAddR1.Location = New System.Drawing.Point(228, 44)
        Me.txtAddR1.Name = "txtAddR1"
        Me.txtAddR1.Properties.MaxLength = 8
        Me.txtAddR1.Size = New System.Drawing.Size(51, 20)
        Me.txtAddR1.TabIndex = 12
        '
        'txtAddL1
        '
        Me.txtAddL1.Location = New System.Drawing.Point(228, 68)
        Me.txtAddL1.Name = "txtAddL1"
        Me.txtAddL1.Properties.MaxLength = 8
        Me.txtAddL1.Size = New System.Drawing.Size(51, 20)
        Me.txtAddL1.TabIndex = 21
        '
        'txtPrismL1
        '
        Me.txtPrismL1.Location = New System.Drawing.Point(285, 68)
        Me.txtPrismL1.Name = "txtPrismL1"
        Me.txtPrismL1.Properties.MaxLength = 8
        Me.txtPrismL1.Size = New System.Drawing.Size(51, 20)
        Me.txtPrismL1.TabIndex = 22
        '
        'LabelControl51
        '
        Me.LabelControl51.Location = New System.Drawing.Point(24, 48)
        Me.LabelControl51.Name = "LabelControl51"
        Me.LabelControl51.Size = New System.Drawing.Size(25, 13)
        Me.LabelControl51.TabIndex = 8
        Me.LabelControl51.Text = "Right"
        '
        'txtVaL1
        '
        Me.txtVaL1.Location = New System.Drawing.Point(342, 68)
        Me.txtVaL1.Name = "txtVaL1"
        Me.txtVaL1.Properties.MaxLength = 8
        Me.txtVaL1.Size = New System.Drawing.Size(51, 20)
        Me.txtVaL1.TabIndex = 23
        '
        'txtPrismR1
        '
        Me.txtPrismR1.Location = New System.Drawing.Point(285, 44)
        Me.txtPrismR1.Name = "txtPrismR1"
        Me.txtPrismR1.Properties.MaxLength = 8
        Me.txtPrismR1.Size = New System.Drawing.Size(51, 20)
        Me.txtPrismR1.TabIndex = 13
        '
        'LabelControl53
        '
        Me.LabelControl53.Appearance.Options.UseTextOptions = True
        Me.LabelControl53.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl53.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl53.Location = New System.Drawing.Point(114, 25)
        Me.LabelControl53.Name = "LabelControl53"
        Me.LabelControl53.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl53.TabIndex = 1
        Me.LabelControl53.Text = "CYL"
        '
        'txtAxisL1
        '
        Me.txtAxisL1.Location = New System.Drawing.Point(171, 68)
        Me.txtAxisL1.Name = "txtAxisL1"
        Me.txtAxisL1.Properties.MaxLength = 8
        Me.txtAxisL1.Size = New System.Drawing.Size(51, 20)
        Me.txtAxisL1.TabIndex = 20
        '
        'LabelControl54
        '
        Me.LabelControl54.Location = New System.Drawing.Point(23, 71)
        Me.LabelControl54.Name = "LabelControl54"
        Me.LabelControl54.Size = New System.Drawing.Size(19, 13)
        Me.LabelControl54.TabIndex = 17
        Me.LabelControl54.Text = "Left"
        '
        'txtVaR1
        '
        Me.txtVaR1.Location = New System.Drawing.Point(342, 44)
        Me.txtVaR1.Name = "txtVaR1"
        Me.txtVaR1.Properties.MaxLength = 8
        Me.txtVaR1.Size = New System.Drawing.Size(51, 20)
        Me.txtVaR1.TabIndex = 14
        '
        'LabelControl55
        '
        Me.LabelControl55.Appearance.Options.UseTextOptions = True
        Me.LabelControl55.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl55.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl55.Location = New System.Drawing.Point(171, 25)
        Me.LabelControl55.Name = "LabelControl55"
        Me.LabelControl55.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl55.TabIndex = 2
        Me.LabelControl55.Text = "AXIS"
        '
        'txtCylL1
        '
        Me.txtCylL1.Location = New System.Drawing.Point(114, 68)
        Me.txtCylL1.Name = "txtCylL1"
        Me.txtCylL1.Properties.MaxLength = 8
        Me.txtCylL1.Size = New System.Drawing.Size(51, 20)
        Me.txtCylL1.TabIndex = 19
        '
        'LabelControl56
        '
        Me.LabelControl56.Appearance.Options.UseTextOptions = True
        Me.LabelControl56.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl56.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl56.Location = New System.Drawing.Point(342, 25)
        Me.LabelControl56.Name = "LabelControl56"
        Me.LabelControl56.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl56.TabIndex = 5
        Me.LabelControl56.Text = "V/A"
        '
        'txtAxisR1
        '
        Me.txtAxisR1.Location = New System.Drawing.Point(171, 44)
        Me.txtAxisR1.Name = "txtAxisR1"
        Me.txtAxisR1.Properties.MaxLength = 8
        Me.txtAxisR1.Size = New System.Drawing.Size(51, 20)
        Me.txtAxisR1.TabIndex = 11
        '
        'LabelControl57
        '
        Me.LabelControl57.Appearance.Options.UseTextOptions = True
        Me.LabelControl57.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl57.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl57.Location = New System.Drawing.Point(285, 25)
        Me.LabelControl57.Name = "LabelControl57"
        Me.LabelControl57.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl57.TabIndex = 4
        Me.LabelControl57.Text = "PRISM"
        '
        'txtSphL1
        '
        Me.txtSphL1.Location = New System.Drawing.Point(57, 68)
        Me.txtSphL1.Name = "txtSphL1"
        Me.txtSphL1.Properties.MaxLength = 8
        Me.txtSphL1.Size = New System.Drawing.Size(51, 20)
        Me.txtSphL1.TabIndex = 18
        '
        'LabelControl58
        '
        Me.LabelControl58.Appearance.Options.UseTextOptions = True
        Me.LabelControl58.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl58.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl58.Location = New System.Drawing.Point(228, 25)
        Me.LabelControl58.Name = "LabelControl58"
        Me.LabelControl58.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl58.TabIndex = 3
        Me.LabelControl58.Text = "ADD"
        '
        'txtSphR1
        '
        Me.txtSphR1.Location = New System.Drawing.Point(57, 44)
        Me.txtSphR1.Name = "txtSphR1"
        Me.txtSphR1.Properties.MaxLength = 8
        Me.txtSphR1.Size = New System.Drawing.Size(51, 20)
        Me.txtSphR1.TabIndex = 9
        '
        'txtPdL1
        '
        Me.txtPdL1.Location = New System.Drawing.Point(399, 68)
        Me.txtPdL1.Name = "txtPdL1"
        Me.txtPdL1.Properties.MaxLength = 8
        Me.txtPdL1.Size = New System.Drawing.Size(51, 20)
        Me.txtPdL1.TabIndex = 24
        '
        'txtPdR1
        '
        Me.txtPdR1.Location = New System.Drawing.Point(399, 44)
        Me.txtPdR1.Name = "txtPdR1"
        Me.txtPdR1.Properties.MaxLength = 8
        Me.txtPdR1.Size = New System.Drawing.Size(51, 20)
        Me.txtPdR1.TabIndex = 15
        '
        'LabelControl48
        '
        Me.LabelControl48.Appearance.Options.UseTextOptions = True
        Me.LabelControl48.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl48.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl48.Location = New System.Drawing.Point(399, 25)
        Me.LabelControl48.Name = "LabelControl48"
        Me.LabelControl48.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl48.TabIndex = 6
        Me.LabelControl48.Text = "PD"
        '
        'txtHtL1
        '
        Me.txtHtL1.Location = New System.Drawing.Point(456, 68)
        Me.txtHtL1.Name = "txtHtL1"
        Me.txtHtL1.Properties.MaxLength = 8
        Me.txtHtL1.Size = New System.Drawing.Size(51, 20)
        Me.txtHtL1.TabIndex = 25
        '
        'txtHtR1
        '
        Me.txtHtR1.Location = New System.Drawing.Point(456, 44)
        Me.txtHtR1.Name = "txtHtR1"
        Me.txtHtR1.Properties.MaxLength = 8
        Me.txtHtR1.Size = New System.Drawing.Size(51, 20)
        Me.txtHtR1.TabIndex = 16
        '
        'LabelControl49
        '
        Me.LabelControl49.Appearance.Options.UseTextOptions = True
        Me.LabelControl49.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl49.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl49.Location = New System.Drawing.Point(456, 25)
        Me.LabelControl49.Name = "LabelControl49"
        Me.LabelControl49.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl49.TabIndex = 7
        Me.LabelControl49.Text = "HT"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtHtL2)
        Me.GroupBox6.Controls.Add(Me.txtHtR2)
        Me.GroupBox6.Controls.Add(Me.LabelControl50)
        Me.GroupBox6.Controls.Add(Me.txtPdL2)
        Me.GroupBox6.Controls.Add(Me.txtPdR2)
        Me.GroupBox6.Controls.Add(Me.LabelControl52)
        Me.GroupBox6.Controls.Add(Me.txtCylR2)
        Me.GroupBox6.Controls.Add(Me.LabelControl59)
        Me.GroupBox6.Controls.Add(Me.txtAddR2)
        Me.GroupBox6.Controls.Add(Me.txtAddL2)
        Me.GroupBox6.Controls.Add(Me.txtPrismL2)
        Me.GroupBox6.Controls.Add(Me.LabelControl60)
        Me.GroupBox6.Controls.Add(Me.txtVaL2)
        Me.GroupBox6.Controls.Add(Me.txtPrismR2)
        Me.GroupBox6.Controls.Add(Me.LabelControl61)
        Me.GroupBox6.Controls.Add(Me.txtAxisL2)
        Me.GroupBox6.Controls.Add(Me.LabelControl62)
        Me.GroupBox6.Controls.Add(Me.txtVaR2)
        Me.GroupBox6.Controls.Add(Me.LabelControl63)
        Me.GroupBox6.Controls.Add(Me.txtCylL2)
        Me.GroupBox6.Controls.Add(Me.LabelControl64)
        Me.GroupBox6.Controls.Add(Me.txtAxisR2)
        Me.GroupBox6.Controls.Add(Me.LabelControl65)
        Me.GroupBox6.Controls.Add(Me.txtSphL2)
        Me.GroupBox6.Controls.Add(Me.LabelControl66)
        Me.GroupBox6.Controls.Add(Me.txtSphR2)
        Me.GroupBox6.Location = New System.Drawing.Point(4, 146)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(830, 104)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Subjective Refraction"
        '
        'txtHtL2
        '
        Me.txtHtL2.Location = New System.Drawing.Point(456, 68)
        Me.txtHtL2.Name = "txtHtL2"
        Me.txtHtL2.Properties.MaxLength = 8
        Me.txtHtL2.Size = New System.Drawing.Size(51, 20)
        Me.txtHtL2.TabIndex = 25
        '
        'txtHtR2
        '
        Me.txtHtR2.Location = New System.Drawing.Point(456, 44)
        Me.txtHtR2.Name = "txtHtR2"
        Me.txtHtR2.Properties.MaxLength = 8
        Me.txtHtR2.Size = New System.Drawing.Size(51, 20)
        Me.txtHtR2.TabIndex = 16
        '
        'LabelControl50
        '
        Me.LabelControl50.Appearance.Options.UseTextOptions = True
        Me.LabelControl50.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl50.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl50.Location = New System.Drawing.Point(456, 25)
        Me.LabelControl50.Name = "LabelControl50"
        Me.LabelControl50.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl50.TabIndex = 7
        Me.LabelControl50.Text = "HT"
        '
        'txtPdL2
        '
        Me.txtPdL2.Location = New System.Drawing.Point(399, 68)
        Me.txtPdL2.Name = "txtPdL2"
        Me.txtPdL2.Properties.MaxLength = 8
        Me.txtPdL2.Size = New System.Drawing.Size(51, 20)
        Me.txtPdL2.TabIndex = 24
        '
        'txtPdR2
        '
        Me.txtPdR2.Location = New System.Drawing.Point(399, 44)
        Me.txtPdR2.Name = "txtPdR2"
        Me.txtPdR2.Properties.MaxLength = 8
        Me.txtPdR2.Size = New System.Drawing.Size(51, 20)
        Me.txtPdR2.TabIndex = 15
        '
        'LabelControl52
        '
        Me.LabelControl52.Appearance.Options.UseTextOptions = True
        Me.LabelControl52.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl52.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl52.Location = New System.Drawing.Point(399, 25)
        Me.LabelControl52.Name = "LabelControl52"
        Me.LabelControl52.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl52.TabIndex = 6
        Me.LabelControl52.Text = "PD"
        '
        'txtCylR2
        '
        Me.txtCylR2.Location = New System.Drawing.Point(114, 44)
        Me.txtCylR2.Name = "txtCylR2"
        Me.txtCylR2.Properties.MaxLength = 8
        Me.txtCylR2.Size = New System.Drawing.Size(51, 20)
        Me.txtCylR2.TabIndex = 10
        '
        'LabelControl59
        '
        Me.LabelControl59.Appearance.Options.UseTextOptions = True
        Me.LabelControl59.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl59.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl59.Location = New System.Drawing.Point(57, 25)
        Me.LabelControl59.Name = "LabelControl59"
        Me.LabelControl59.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl59.TabIndex = 0
        Me.LabelControl59.Text = "SPH"
        '
        'txtAddR2
        '
        Me.txtAddR2.Location = New System.Drawing.Point(228, 44)
        Me.txtAddR2.Name = "txtAddR2"
        Me.txtAddR2.Properties.MaxLength = 8
        Me.txtAddR2.Size = New System.Drawing.Size(51, 20)
        Me.txtAddR2.TabIndex = 12
        '
        'txtAddL2
        '
        Me.txtAddL2.Location = New System.Drawing.Point(228, 68)
        Me.txtAddL2.Name = "txtAddL2"
        Me.txtAddL2.Properties.MaxLength = 8
        Me.txtAddL2.Size = New System.Drawing.Size(51, 20)
        Me.txtAddL2.TabIndex = 21
        '
        'txtPrismL2
        '
        Me.txtPrismL2.Location = New System.Drawing.Point(285, 68)
        Me.txtPrismL2.Name = "txtPrismL2"
        Me.txtPrismL2.Properties.MaxLength = 8
        Me.txtPrismL2.Size = New System.Drawing.Size(51, 20)
        Me.txtPrismL2.TabIndex = 22
        '
        'LabelControl60
        '
        Me.LabelControl60.Location = New System.Drawing.Point(24, 48)
        Me.LabelControl60.Name = "LabelControl60"
        Me.LabelControl60.Size = New System.Drawing.Size(25, 13)
        Me.LabelControl60.TabIndex = 8
        Me.LabelControl60.Text = "Right"
        '
        'txtVaL2
        '
        Me.txtVaL2.Location = New System.Drawing.Point(342, 68)
        Me.txtVaL2.Name = "txtVaL2"
        Me.txtVaL2.Properties.MaxLength = 8
        Me.txtVaL2.Size = New System.Drawing.Size(51, 20)
        Me.txtVaL2.TabIndex = 23
        '
        'txtPrismR2
        '
        Me.txtPrismR2.Location = New System.Drawing.Point(285, 44)
        Me.txtPrismR2.Name = "txtPrismR2"
        Me.txtPrismR2.Properties.MaxLength = 8
        Me.txtPrismR2.Size = New System.Drawing.Size(51, 20)
        Me.txtPrismR2.TabIndex = 13
        '
        'LabelControl61
        '
        Me.LabelControl61.Appearance.Options.UseTextOptions = True
        Me.LabelControl61.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl61.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl61.Location = New System.Drawing.Point(114, 25)
        Me.LabelControl61.Name = "LabelControl61"
        Me.LabelControl61.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl61.TabIndex = 1
        Me.LabelControl61.Text = "CYL"
        '
        'txtAxisL2
        '
        Me.txtAxisL2.Location = New System.Drawing.Point(171, 68)
        Me.txtAxisL2.Name = "txtAxisL2"
        Me.txtAxisL2.Properties.MaxLength = 8
        Me.txtAxisL2.Size = New System.Drawing.Size(51, 20)
        Me.txtAxisL2.TabIndex = 20
        '
        'LabelControl62
        '
        Me.LabelControl62.Location = New System.Drawing.Point(23, 71)
        Me.LabelControl62.Name = "LabelControl62"
        Me.LabelControl62.Size = New System.Drawing.Size(19, 13)
        Me.LabelControl62.TabIndex = 17
        Me.LabelControl62.Text = "Left"
        '
        'txtVaR2
        '
        Me.txtVaR2.Location = New System.Drawing.Point(342, 44)
        Me.txtVaR2.Name = "txtVaR2"
        Me.txtVaR2.Properties.MaxLength = 8
        Me.txtVaR2.Size = New System.Drawing.Size(51, 20)
        Me.txtVaR2.TabIndex = 14
        '
        'LabelControl63
        '
        Me.LabelControl63.Appearance.Options.UseTextOptions = True
        Me.LabelControl63.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl63.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl63.Location = New System.Drawing.Point(171, 25)
        Me.LabelControl63.Name = "LabelControl63"
        Me.LabelControl63.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl63.TabIndex = 2
        Me.LabelControl63.Text = "AXIS"
        '
        'txtCylL2
        '
        Me.txtCylL2.Location = New System.Drawing.Point(114, 68)
        Me.txtCylL2.Name = "txtCylL2"
        Me.txtCylL2.Properties.MaxLength = 8
        Me.txtCylL2.Size = New System.Drawing.Size(51, 20)
        Me.txtCylL2.TabIndex = 19
        '
        'LabelControl64
        '
        Me.LabelControl64.Appearance.Options.UseTextOptions = True
        Me.LabelControl64.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl64.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl64.Location = New System.Drawing.Point(342, 25)
        Me.LabelControl64.Name = "LabelControl64"
        Me.LabelControl64.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl64.TabIndex = 5
        Me.LabelControl64.Text = "V/A"
        '
        'txtAxisR2
        '
        Me.txtAxisR2.Location = New System.Drawing.Point(171, 44)
        Me.txtAxisR2.Name = "txtAxisR2"
        Me.txtAxisR2.Properties.MaxLength = 8
        Me.txtAxisR2.Size = New System.Drawing.Size(51, 20)
        Me.txtAxisR2.TabIndex = 11
        '
        'LabelControl65
        '
        Me.LabelControl65.Appearance.Options.UseTextOptions = True
        Me.LabelControl65.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl65.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl65.Location = New System.Drawing.Point(285, 25)
        Me.LabelControl65.Name = "LabelControl65"
        Me.LabelControl65.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl65.TabIndex = 4
        Me.LabelControl65.Text = "PRISM"
        '
        'txtSphL2
        '
        Me.txtSphL2.Location = New System.Drawing.Point(57, 68)
        Me.txtSphL2.Name = "txtSphL2"
        Me.txtSphL2.Properties.MaxLength = 8
        Me.txtSphL2.Size = New System.Drawing.Size(51, 20)
        Me.txtSphL2.TabIndex = 18
        '
        'LabelControl66
        '
        Me.LabelControl66.Appearance.Options.UseTextOptions = True
        Me.LabelControl66.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl66.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl66.Location = New System.Drawing.Point(228, 25)
        Me.LabelControl66.Name = "LabelControl66"
        Me.LabelControl66.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl66.TabIndex = 3
        Me.LabelControl66.Text = "ADD"
        '
        'txtSphR2
        '
        Me.txtSphR2.Location = New System.Drawing.Point(57, 44)
        Me.txtSphR2.Name = "txtSphR2"
        Me.txtSphR2.Properties.MaxLength = 8
        Me.txtSphR2.Size = New System.Drawing.Size(51, 20)
        Me.txtSphR2.TabIndex = 9
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtHtL3)
        Me.GroupBox7.Controls.Add(Me.txtHtR3)
        Me.GroupBox7.Controls.Add(Me.LabelControl67)
        Me.GroupBox7.Controls.Add(Me.txtPdL3)
        Me.GroupBox7.Controls.Add(Me.txtPdR3)
        Me.GroupBox7.Controls.Add(Me.LabelControl68)
        Me.GroupBox7.Controls.Add(Me.txtCylR3)
        Me.GroupBox7.Controls.Add(Me.LabelControl69)
        Me.GroupBox7.Controls.Add(Me.txtAddR3)
        Me.GroupBox7.Controls.Add(Me.txtAddL3)
        Me.GroupBox7.Controls.Add(Me.txtPrismL3)
        Me.GroupBox7.Controls.Add(Me.LabelControl70)
        Me.GroupBox7.Controls.Add(Me.txtVaL3)
        Me.GroupBox7.Controls.Add(Me.txtPrismR3)
        Me.GroupBox7.Controls.Add(Me.LabelControl71)
        Me.GroupBox7.Controls.Add(Me.txtAxisL3)
        Me.GroupBox7.Controls.Add(Me.LabelControl72)
        Me.GroupBox7.Controls.Add(Me.txtVaR3)
        Me.GroupBox7.Controls.Add(Me.LabelControl73)
        Me.GroupBox7.Controls.Add(Me.txtCylL3)
        Me.GroupBox7.Controls.Add(Me.LabelControl74)
        Me.GroupBox7.Controls.Add(Me.txtAxisR3)
        Me.GroupBox7.Controls.Add(Me.LabelControl75)
        Me.GroupBox7.Controls.Add(Me.txtSphL3)
        Me.GroupBox7.Controls.Add(Me.LabelControl76)
        Me.GroupBox7.Controls.Add(Me.txtSphR3)
        Me.GroupBox7.Location = New System.Drawing.Point(4, 256)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(830, 104)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Spectacle Rx"
        '
        'txtHtL3
        '
        Me.txtHtL3.Location = New System.Drawing.Point(456, 68)
        Me.txtHtL3.Name = "txtHtL3"
        Me.txtHtL3.Properties.MaxLength = 8
        Me.txtHtL3.Size = New System.Drawing.Size(51, 20)
        Me.txtHtL3.TabIndex = 25
        '
        'txtHtR3
        '
        Me.txtHtR3.Location = New System.Drawing.Point(456, 44)
        Me.txtHtR3.Name = "txtHtR3"
        Me.txtHtR3.Properties.MaxLength = 8
        Me.txtHtR3.Size = New System.Drawing.Size(51, 20)
        Me.txtHtR3.TabIndex = 16
        '
        'LabelControl67
        '
        Me.LabelControl67.Appearance.Options.UseTextOptions = True
        Me.LabelControl67.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl67.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl67.Location = New System.Drawing.Point(456, 25)
        Me.LabelControl67.Name = "LabelControl67"
        Me.LabelControl67.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl67.TabIndex = 7
        Me.LabelControl67.Text = "HT"
        '
        'txtPdL3
        '
        Me.txtPdL3.Location = New System.Drawing.Point(399, 68)
        Me.txtPdL3.Name = "txtPdL3"
        Me.txtPdL3.Properties.MaxLength = 8
        Me.txtPdL3.Size = New System.Drawing.Size(51, 20)
        Me.txtPdL3.TabIndex = 24
        '
        'txtPdR3
        '
        Me.txtPdR3.Location = New System.Drawing.Point(399, 44)
        Me.txtPdR3.Name = "txtPdR3"
        Me.txtPdR3.Properties.MaxLength = 8
        Me.txtPdR3.Size = New System.Drawing.Size(51, 20)
        Me.txtPdR3.TabIndex = 15
        '
        'LabelControl68
        '
        Me.LabelControl68.Appearance.Options.UseTextOptions = True
        Me.LabelControl68.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl68.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl68.Location = New System.Drawing.Point(399, 25)
        Me.LabelControl68.Name = "LabelControl68"
        Me.LabelControl68.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl68.TabIndex = 6
        Me.LabelControl68.Text = "PD"
        '
        'txtCylR3
        '
        Me.txtCylR3.Location = New System.Drawing.Point(114, 44)
        Me.txtCylR3.Name = "txtCylR3"
        Me.txtCylR3.Properties.MaxLength = 8
        Me.txtCylR3.Size = New System.Drawing.Size(51, 20)
        Me.txtCylR3.TabIndex = 10
        '
        'LabelControl69
        '
        Me.LabelControl69.Appearance.Options.UseTextOptions = True
        Me.LabelControl69.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl69.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl69.Location = New System.Drawing.Point(57, 25)
        Me.LabelControl69.Name = "LabelControl69"
        Me.LabelControl69.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl69.TabIndex = 0
        Me.LabelControl69.Text = "SPH"
        '
        'txtAddR3
        '
        Me.txtAddR3.Location = New System.Drawing.Point(228, 44)
        Me.txtAddR3.Name = "txtAddR3"
        Me.txtAddR3.Properties.MaxLength = 8
        Me.txtAddR3.Size = New System.Drawing.Size(51, 20)
        Me.txtAddR3.TabIndex = 12
        '
        'txtAddL3
        '
        Me.txtAddL3.Location = New System.Drawing.Point(228, 68)
        Me.txtAddL3.Name = "txtAddL3"
        Me.txtAddL3.Properties.MaxLength = 8
        Me.txtAddL3.Size = New System.Drawing.Size(51, 20)
        Me.txtAddL3.TabIndex = 21
        '
        'txtPrismL3
        '
        Me.txtPrismL3.Location = New System.Drawing.Point(285, 68)
        Me.txtPrismL3.Name = "txtPrismL3"
        Me.txtPrismL3.Properties.MaxLength = 8
        Me.txtPrismL3.Size = New System.Drawing.Size(51, 20)
        Me.txtPrismL3.TabIndex = 22
        '
        'LabelControl70
        '
        Me.LabelControl70.Location = New System.Drawing.Point(24, 48)
        Me.LabelControl70.Name = "LabelControl70"
        Me.LabelControl70.Size = New System.Drawing.Size(25, 13)
        Me.LabelControl70.TabIndex = 8
        Me.LabelControl70.Text = "Right"
        '
        'txtVaL3
        '
        Me.txtVaL3.Location = New System.Drawing.Point(342, 68)
        Me.txtVaL3.Name = "txtVaL3"
        Me.txtVaL3.Properties.MaxLength = 8
        Me.txtVaL3.Size = New System.Drawing.Size(51, 20)
        Me.txtVaL3.TabIndex = 23
        '
        'txtPrismR3
        '
        Me.txtPrismR3.Location = New System.Drawing.Point(285, 44)
        Me.txtPrismR3.Name = "txtPrismR3"
        Me.txtPrismR3.Properties.MaxLength = 8
        Me.txtPrismR3.Size = New System.Drawing.Size(51, 20)
        Me.txtPrismR3.TabIndex = 13
        '
        'LabelControl71
        '
        Me.LabelControl71.Appearance.Options.UseTextOptions = True
        Me.LabelControl71.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl71.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl71.Location = New System.Drawing.Point(114, 25)
        Me.LabelControl71.Name = "LabelControl71"
        Me.LabelControl71.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl71.TabIndex = 1
        Me.LabelControl71.Text = "CYL"
        '
        'txtAxisL3
        '
        Me.txtAxisL3.Location = New System.Drawing.Point(171, 68)
        Me.txtAxisL3.Name = "txtAxisL3"
        Me.txtAxisL3.Properties.MaxLength = 8
        Me.txtAxisL3.Size = New System.Drawing.Size(51, 20)
        Me.txtAxisL3.TabIndex = 20
        '
        'LabelControl72
        '
        Me.LabelControl72.Location = New System.Drawing.Point(23, 71)
        Me.LabelControl72.Name = "LabelControl72"
        Me.LabelControl72.Size = New System.Drawing.Size(19, 13)
        Me.LabelControl72.TabIndex = 17
        Me.LabelControl72.Text = "Left"
        '
        'txtVaR3
        '
        Me.txtVaR3.Location = New System.Drawing.Point(342, 44)
        Me.txtVaR3.Name = "txtVaR3"
        Me.txtVaR3.Properties.MaxLength = 8
        Me.txtVaR3.Size = New System.Drawing.Size(51, 20)
        Me.txtVaR3.TabIndex = 14
        '
        'LabelControl73
        '
        Me.LabelControl73.Appearance.Options.UseTextOptions = True
        Me.LabelControl73.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl73.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl73.Location = New System.Drawing.Point(171, 25)
        Me.LabelControl73.Name = "LabelControl73"
        Me.LabelControl73.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl73.TabIndex = 2
        Me.LabelControl73.Text = "AXIS"
        '
        'txtCylL3
        '
        Me.txtCylL3.Location = New System.Drawing.Point(114, 68)
        Me.txtCylL3.Name = "txtCylL3"
        Me.txtCylL3.Properties.MaxLength = 8
        Me.txtCylL3.Size = New System.Drawing.Size(51, 20)
        Me.txtCylL3.TabIndex = 19
        '
        'LabelControl74
        '
        Me.LabelControl74.Appearance.Options.UseTextOptions = True
        Me.LabelControl74.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl74.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl74.Location = New System.Drawing.Point(342, 25)
        Me.LabelControl74.Name = "LabelControl74"
        Me.LabelControl74.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl74.TabIndex = 5
        Me.LabelControl74.Text = "V/A"
        '
        'txtAxisR3
        '
        Me.txtAxisR3.Location = New System.Drawing.Point(171, 44)
        Me.txtAxisR3.Name = "txtAxisR3"
        Me.txtAxisR3.Properties.MaxLength = 8
        Me.txtAxisR3.Size = New System.Drawing.Size(51, 20)
        Me.txtAxisR3.TabIndex = 11
        '
        'LabelControl75
        '
        Me.LabelControl75.Appearance.Options.UseTextOptions = True
        Me.LabelControl75.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl75.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl75.Location = New System.Drawing.Point(285, 25)
        Me.LabelControl75.Name = "LabelControl75"
        Me.LabelControl75.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl75.TabIndex = 4
        Me.LabelControl75.Text = "PRISM"
        '
        'txtSphL3
        '
        Me.txtSphL3.Location = New System.Drawing.Point(57, 68)
        Me.txtSphL3.Name = "txtSphL3"
        Me.txtSphL3.Properties.MaxLength = 8
        Me.txtSphL3.Size = New System.Drawing.Size(51, 20)
        Me.txtSphL3.TabIndex = 18
        '
        'LabelControl76
        '
        Me.LabelControl76.Appearance.Options.UseTextOptions = True
        Me.LabelControl76.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl76.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl76.Location = New System.Drawing.Point(228, 25)
        Me.LabelControl76.Name = "LabelControl76"
        Me.LabelControl76.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl76.TabIndex = 3
        Me.LabelControl76.Text = "ADD"
        '
        'txtSphR3
        '
        Me.txtSphR3.Location = New System.Drawing.Point(57, 44)
        Me.txtSphR3.Name = "txtSphR3"
        Me.txtSphR3.Properties.MaxLength = 8
        Me.txtSphR3.Size = New System.Drawing.Size(51, 20)
        Me.txtSphR3.TabIndex = 9
        '
        'LabelControl77
        '
        Me.LabelControl77.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LabelControl77.Location = New System.Drawing.Point(9, 370)
        Me.LabelControl77.Name = "LabelControl77"
        Me.LabelControl77.Size = New System.Drawing.Size(103, 13)
        Me.LabelControl77.TabIndex = 3
        Me.LabelControl77.Text = "Binocular Assessment"
        '
        'txtBinocular
        '
        Me.txtBinocular.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtBinocular.Location = New System.Drawing.Point(118, 367)
        Me.txtBinocular.Name = "txtBinocular"
        Me.txtBinocular.Size = New System.Drawing.Size(716, 20)
        Me.txtBinocular.TabIndex = 4
        '
        'LabelControl78
        '
        Me.LabelControl78.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LabelControl78.Location = New System.Drawing.Point(9, 396)
        Me.LabelControl78.Name = "LabelControl78"
        Me.LabelControl78.Size = New System.Drawing.Size(102, 13)
        Me.LabelControl78.TabIndex = 5
        Me.LabelControl78.Text = "Slit Lamp Assessment"
        '
        'txtSlitLamp
        '
        Me.txtSlitLamp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtSlitLamp.Location = New System.Drawing.Point(118, 393)
        Me.txtSlitLamp.Name = "txtSlitLamp"
        Me.txtSlitLamp.Size = New System.Drawing.Size(716, 20)
        Me.txtSlitLamp.TabIndex = 6
        '
        'LabelControl79
        '
        Me.LabelControl79.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LabelControl79.Location = New System.Drawing.Point(9, 422)
        Me.LabelControl79.Name = "LabelControl79"
        Me.LabelControl79.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl79.TabIndex = 7
        Me.LabelControl79.Text = "Memo"
        '
        'txtMemo
        '
        Me.txtMemo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtMemo.Location = New System.Drawing.Point(118, 419)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(716, 20)
        Me.txtMemo.TabIndex = 8
        '
        'LabelControl80
        '
        Me.LabelControl80.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LabelControl80.Location = New System.Drawing.Point(9, 448)
        Me.LabelControl80.Name = "LabelControl80"
        Me.LabelControl80.Size = New System.Drawing.Size(94, 13)
        Me.LabelControl80.TabIndex = 9
        Me.LabelControl80.Text = "Eye Examination By"
        '
        'txtExamBy
        '
        Me.txtExamBy.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtExamBy.Location = New System.Drawing.Point(118, 445)
        Me.txtExamBy.Name = "txtExamBy"
        Me.txtExamBy.Size = New System.Drawing.Size(716, 20)
        Me.txtExamBy.TabIndex = 10
        '
        'LabelControl81
        '
        Me.LabelControl81.Location = New System.Drawing.Point(9, 9)
        Me.LabelControl81.Name = "LabelControl81"
        Me.LabelControl81.Size = New System.Drawing.Size(71, 13)
        Me.LabelControl81.TabIndex = 11
        Me.LabelControl81.Text = "Chief Complain"
        '
        'txtChiefComplain
        '
        Me.txtChiefComplain.Location = New System.Drawing.Point(118, 6)
        Me.txtChiefComplain.Name = "txtChiefComplain"
        Me.txtChiefComplain.Size = New System.Drawing.Size(716, 20)
        Me.txtChiefComplain.TabIndex = 12
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(10, 126)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 16
        Me.Button1.Text = "Switch"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'dlgAxisCustEyeInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(872, 690)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtCstName)
        Me.Controls.Add(Me.txtDocNumber)
        Me.Controls.Add(Me.sluDeposit)
        Me.Controls.Add(Me.sluCst)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.dateDocDate)
        Me.Controls.Add(Me.txtRxRef)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.cbType)
        Me.Controls.Add(Me.lbDeposit)
        Me.Controls.Add(Me.LabelControl31)
        Me.Controls.Add(Me.LabelControl29)
        Me.Controls.Add(Me.LabelControl27)
        Me.Controls.Add(Me.LabelControl26)
        Me.Controls.Add(Me.LabelControl25)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgAxisCustEyeInfo"
        Me.Text = "frmAxisCustEye"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.txtRSGH.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDRCY.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRPDH.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRNRD.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRPDD.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDRAD.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRRAD.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRRPR.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRRVA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDRPR.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRRAX.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDRVA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRRCY.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDRAX.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRRSP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDRSP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.txtLSGH.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDLCY.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLPDH.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLNRD.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLPDD.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDLAD.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRLAD.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRLPR.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRLVA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDLPR.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRLAX.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDLVA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRLCY.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDLAX.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRLSP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDLSP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        CType(Me.txtRxRef.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateDocDate.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateDocDate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMemo1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMemo2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluCst.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluCstView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluDeposit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sluDepositView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.txtKRVC.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKRDI.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBRVA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKRBC.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBRAX.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKRTY.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBRCY.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKRHV.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBRSP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKRHC.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.txtKLVC.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKLDI.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBLVA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKLBC.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBLAX.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKLTY.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBLCY.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKLHV.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBLSP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKLHC.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCstName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.txtCylR1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddR1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddL1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrismL1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVaL1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrismR1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAxisL1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVaR1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCylL1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAxisR1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSphL1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSphR1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPdL1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPdR1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHtL1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHtR1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.txtHtL2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHtR2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPdL2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPdR2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCylR2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddR2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddL2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrismL2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVaL2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrismR2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAxisL2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVaR2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCylL2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAxisR2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSphL2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSphR2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.txtHtL3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHtR3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPdL3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPdR3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCylR3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddR3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddL3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrismL3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVaL3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrismR3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAxisL3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVaR3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCylL3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAxisR3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSphL3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSphR3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBinocular.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSlitLamp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMemo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExamBy.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtChiefComplain.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
