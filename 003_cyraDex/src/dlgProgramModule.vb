' Holds the controls of a dialog form and a few private values: OK and Cancel buttons, DevExpress
' combo boxes for startup type and package, a set of DevExpress check boxes, and labels for title,
' message and password text. Boolean, integer and string fields sit alongside the controls.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class dlgProgramModule
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets any code in the same assembly reach these controls, and lets methods
    ''' bind to their events with Handles clauses; assigning a new control to a field moves those
    ''' bindings to it.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    ''' <summary>
    ''' ComboBoxEdit exposes its current choice through SelectedIndex and EditValue, so code reading
    ''' the startup type or package goes through one of these.
    ''' </summary>
    Friend WithEvents cbStartupType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lbMsg As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ckMultiPricing As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckGSTReturn As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents lbTitle As Label
    Friend WithEvents lbPwd As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ckInvoicing As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckDepositPoint As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckBOM As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckUOM As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckDebitCard As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckStockDeposit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckDepositSelectItem As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckCustomerPoint As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckMemberPromotion As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckAdvancePromotion As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckDepositNoItem As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckCstCentralized As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckAdvRestFeature As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckSST As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckStoItmSerialNo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckMultiLocation As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lbPackage As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cbPackage As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ckAdvanceCombo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckCoupon As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckStockAssembly As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ckEinvScanQR As DevExpress.XtraEditors.CheckEdit

    ''' <summary>
    ''' Private fields are reachable only from inside this class, so any code that sets or reads
    ''' them lives in the class itself.
    ''' </summary>
    Private _bRegistered As Boolean
    Private _nStartupType As Integer
    Private _nModuleType As Integer

    Private _bInit As Boolean
    ''' <summary>
    ''' Unlike their neighbours, these two flags are Public, so code outside the form can set them
    ''' before showing it or read them after it closes.
    ''' </summary>
    Public _bGenNewDB As Boolean
    Public _bCheckDB As Boolean
    Private szGenNewDatabase As String
End Class
