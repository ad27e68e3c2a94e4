' Partial Windows Forms form class that declares the designer's controls and the in-memory state
' of a current order. Each control is a WithEvents field, so handlers with Handles clauses attach
' to whatever control the field holds. Order data lives in DataTables for detail rows, the header,
' a transaction header, payments and GST, alongside decimal totals, flags and timers that the
' form's code shares. The constructor builds the controls through InitializeComponent, and Dispose
' releases the components container before the base form cleans up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMainRetail
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend fields can be reached from anywhere in the assembly, and Public ones from other
    ''' assemblies as well. Assigning a new control to a WithEvents field moves its Handles-bound
    ''' event handlers over to that instance.
    ''' </summary>
    Friend WithEvents dgOrder As System.Windows.Forms.DataGridView
    Friend WithEvents btCash As Button
    Friend WithEvents btOther As System.Windows.Forms.Button
    Friend WithEvents btDelRow As System.Windows.Forms.Button
    Friend WithEvents btAddDiscount As System.Windows.Forms.Button
    Friend WithEvents btExit As System.Windows.Forms.Button
    Friend WithEvents btOpenDrawer As System.Windows.Forms.Button
    Public WithEvents btRpt As System.Windows.Forms.Button
    Public WithEvents txtBarcode As System.Windows.Forms.TextBox
    Public WithEvents lbBarcodeError As System.Windows.Forms.Label
    Public WithEvents lbLoginUser As System.Windows.Forms.Label
    Public WithEvents btFormReturn As System.Windows.Forms.Button
    Public WithEvents lbTime As System.Windows.Forms.Label
    Public WithEvents lbTotalPrice As System.Windows.Forms.Label
    Friend WithEvents lbHdrTaxFee As System.Windows.Forms.Label
    Public WithEvents tmLogout As System.Windows.Forms.Timer
    Public WithEvents tmClock As System.Windows.Forms.Timer
    Public WithEvents lbTotalTitle As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents btFind As System.Windows.Forms.Button
    Public WithEvents btOpenItem As System.Windows.Forms.Button
    Public WithEvents lbCst As System.Windows.Forms.Label
    Public WithEvents lbQty As System.Windows.Forms.Label
    Public WithEvents txtRefNo As System.Windows.Forms.TextBox
    Public WithEvents lblRefNo As System.Windows.Forms.Label
    Public WithEvents panelDeposit As System.Windows.Forms.Panel
    Public WithEvents lbDepositTitle As System.Windows.Forms.Label
    Public WithEvents lblDepositAmt As System.Windows.Forms.Label
    Public WithEvents btCstDlg As System.Windows.Forms.Button
    Public WithEvents lbBalanceTitle As System.Windows.Forms.Label
    Public WithEvents lblBalanceAmt As System.Windows.Forms.Label
    Public WithEvents btInvoice As Button
    Public WithEvents tmCst As Timer
    Friend WithEvents btStoItmInfo As Button
    Friend WithEvents btCstList As Button
    Public WithEvents pbxImage As PictureBox
    Public WithEvents imgStoItem As ImageList
    Public WithEvents Panel1 As Panel
    Public WithEvents PnlFooter As Panel
    Public WithEvents btEOrder As Button
    Friend WithEvents tmSignalR As Timer
    Friend WithEvents lbSignalrStatus As Label

    ''' <summary>
    ''' These three tables are given explicit TableName values, while the others are created without
    ''' a name. All tables made with New here are never Nothing, unlike _dtDepositPym and _dtMnCmb,
    ''' which start as Nothing and must be checked before use.
    ''' </summary>
    Public _dtOdrDtl As New DataTable("OdrDtl")       'Current Order Detail
    Public _dtOdrHdr As New DataTable("OdrHdr")       'Current Order Header
    Public _dtTrnHdr As New DataTable("TrnHdr")
    Public _dtOdrDtlRowVer As New DataTable

    Dim _dtPmt As New DataTable    'Payment
    Dim _dtGST As New DataTable    'GST in use
    Dim _bInit As Boolean = False
    Dim _clsCommPort As clsCommPort = Nothing
    Dim _PopupMenu As New dlgPopupMain
    Dim _dlgWait As New dlgOrder_Wait
    Dim _lstShortcutKey As New List(Of clsShortcutKey)
    Dim _clsGelato As clsZGelato

    Public _nUIShowTotalItem As Integer = 0
    Public _nUIShowCustDlg As Integer = 0
    Dim _nItmPriceType As Integer = 0
    Dim _szMenuButton As String

    Dim _nNegativeTotalAmt As mdConst.enumNegativeTotalAmout
    Public _nTrnDtlFormat As mdConst.enumTrnDtlDesp2Format
    Public _bUseDiscountButton As Boolean = False   'To use Discount Button, else use Add Item instead
    Dim _bUseUOM As Boolean = False  'To disable para: UOM
    Dim _bUseGSTCode As Boolean = False  'To disable para: GSTCode
    Dim _nCatPage As Integer = 0
    Dim _sizeWindow As Size
    Dim _bExit As Boolean = False
    Dim _lstCatBtn As New List(Of Button)
    Dim m_ImageWidth As Integer = 40
    Dim m_ImageHeight As Integer = 40

    Dim _dtMnCmb As DataTable = Nothing
    Dim _dtMnCmbOdrDtl As DataTable = Nothing
    Dim _nMnCmbGpLevel As Integer = 0
    Dim _nMnCmbGpID As Integer = 0
    Dim _lbCstDispLine1 As Label
    Dim _lbCstDispLine2 As Label

    ''' <summary>
    ''' The totals start at zero and are Public so that code outside the form can read them. Decimal
    ''' keeps currency sums free of binary floating-point rounding.
    ''' </summary>
    Public _nCashCstid As Integer = 0
    Public _decGrossAmount As Decimal = 0
    Public _decGrossBeforeTaxAmount As Decimal = 0
    Public _decSvcChgAmt As Decimal = 0
    Public _decGovTaxAmt As Decimal = 0
    Public _decGrossAfterTaxAmount As Decimal = 0
    Public _decRoundAmount As Decimal = 0
    Public _bTaxError As Boolean = False
    Public _dtDepositPym As DataTable = Nothing
    Public _decDepositAmt As Decimal = 0

    Dim _dlgItmExtraInfo As dlgStoItmExtraInfo

    Dim _nItmId As Integer = 0
    Dim _decActualUnitAmt As Decimal = 0
    Dim _decActualQty As Decimal = 0

    Dim _bMultiPricing As Boolean = False

    Dim _btCmdAry As Button
    Dim _bIsMember As Boolean = False
    Public _szOpenTableName As String = ""
    Public _bIsAutoLogout As Boolean = False
    Dim _player As System.Media.SoundPlayer

    Dim _bWinMsg_EnterMenuLoop As Boolean = False
    Dim _bLVDirtyRow As Integer = 0
    ''' <summary>
    ''' DateTime.MinValue, the earliest date the type can hold, marks the field as unset so it
    ''' cannot be mistaken for a real timestamp.
    ''' </summary>
    Dim dateDisconnected As Date = System.DateTime.MinValue

    ''' <summary>
    ''' InitializeComponent must run first, so that the declared controls exist before any other
    ''' code in the form touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally ensures that MyBase.Dispose still runs even if releasing the components
        ' container throws.
        Try
            ' Managed components are released only when disposing is True, meaning Dispose was
            ' called explicitly rather than from a finalizer. The Nothing check covers a form that
            ' has no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
