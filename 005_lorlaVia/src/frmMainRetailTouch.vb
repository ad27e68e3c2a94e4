' Holds the state of a touch-screen retail sales form: controls declared WithEvents, DataTables
' for order header, order detail and transaction header rows, and running Decimal totals for
' gross, tax, service charge, rounding and deposit amounts. The constructor only calls
' InitializeComponent, and Dispose releases the components container before the base form is
' disposed. Many of these fields are Public or Friend, so other code can read and change the order
' tables and totals directly.
Imports System.ComponentModel
Imports ctrlBtnAry
Imports DevExpress.Utils.Text
Imports DevExpress.XtraPrinting.Native.WebClientUIControl
Imports Newtonsoft.Json
Imports sirPos.mdConst

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMainRetailTouch
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring a control WithEvents lets a Handles clause attach to whichever control is assigned
    ''' to the field and detach when the field is reassigned.
    ''' </summary>
    Friend WithEvents btDtlUp As System.Windows.Forms.Button
    Friend WithEvents btQtyX3 As System.Windows.Forms.Button
    Friend WithEvents btQtyX1 As System.Windows.Forms.Button
    Friend WithEvents btQtyX2 As System.Windows.Forms.Button
    Friend WithEvents btCstDlg As CButtonLib.CButton
    Friend WithEvents btFind As CButtonLib.CButton
    Friend WithEvents btOther As CButtonLib.CButton
    Friend WithEvents btOpenItem As CButtonLib.CButton
    Friend WithEvents btDepositList As CButtonLib.CButton
    Friend WithEvents btDepositInvoice As CButtonLib.CButton
    Friend WithEvents btStoItmInfo As CButtonLib.CButton
    Friend WithEvents btReleaseBill As CButtonLib.CButton
    Friend WithEvents pnlTileCatMn As System.Windows.Forms.Panel
    Friend WithEvents ctlTileAryItm As ctrlTileAry
    Friend WithEvents ctlTileAryCat As ctrlTileAry
    Friend WithEvents tmDevBtnDelay As Timer

    ''' <summary>
    ''' The three order tables get their TableName from the constructor argument, while
    ''' _dtOdrDtlRowVer and the private tables below are created without a name.
    ''' </summary>
    Public _dtOdrDtl As New DataTable("OdrDtl")
    Public _dtOdrHdr As New DataTable("OdrHdr")
    Public _dtTrnHdr As New DataTable("TrnHdr")
    Public _dtOdrDtlRowVer As New DataTable
    Private ctlMnCat As Object
    Private ctlMnItm As Object
    Private _dtPmt As New DataTable
    Private _dtGST As New DataTable
    Private _dtStoCat As New DataTable

    Private _bInit As Boolean = False

    Private _clsCommPort As clsCommPort = Nothing
    ''' <summary>
    ''' The popup menu and wait dialog are created when the form is created, so each form instance
    ''' has one of each from the start.
    ''' </summary>
    Private _PopupMenu As dlgPopupMain = New dlgPopupMain
    Private _dlgWait As New dlgOrder_Wait
    Private _lstShortcutKey As List(Of clsShortcutKey) = New List(Of clsShortcutKey)

    Private _clsGelato As clsZGelato
    Public _nUIShowTotalItem As integer = 0
    Public _nUIShowCustDlg As integer = 0

    Dim _nItmPriceType As integer = 0
    Private _szMenuButton As String
    Private _nNegativeTotalAmt As enumNegativeTotalAmout
    Public _nTrnDtlFormat As enumTrnDtlDesp2Format
    Public _bUseDiscountButton As Boolean = False

    Dim _bUseUOM As Boolean = False
    Dim _bUseGSTCode As Boolean = False
    Dim _nCatPage As Integer = 0
    Private _sizeWindow As Size
    Dim _bExit As Boolean = False
    Dim _lstCatBtn As New List(Of Button)()
    Dim m_ImageWidth As Integer = 40
    Dim m_ImageHeight As Integer = 40
    Dim _dtMnCmb As DataTable = Nothing
    Dim _dtMnCmbOdrDtl As DataTable = Nothing
    Private _nMnCmbGpLevel As Integer = 0
    Private _nMnCmbGpID As Integer = 0
    Private _lbCstDispLine1 As Label
    Private _lbCstDispLine2 As Label

    Public _nCashCstid As Integer = 0
    ''' <summary>
    ''' Each amount starts at zero and is kept as Decimal, so currency sums avoid the binary
    ''' rounding error that Double would bring.
    ''' </summary>
    Public _decGrossAmount As Decimal = 0.00D
    Public _decGrossBeforeTaxAmount As Decimal = 0.00D
    Public _decSvcChgAmt As Decimal = 0.00D
    Public _decGovTaxAmt As Decimal = 0.00D
    Public _decGrossAfterTaxAmount As Decimal = 0.00D
    Public _decRoundAmount As Decimal = 0.00D
    Public _bTaxError As Boolean = False
    Public _dtDepositPym As DataTable = Nothing
    Public _decDepositAmt As Decimal = 0.00D
    Dim _dlgItmExtraInfo As dlgStoItmExtraInfo
    Private _nItmId As Integer = 0
    Private _decActualUnitAmt As Decimal = 0.00D
    Private _decActualQty As Decimal = 0.00D
    Private _bMultiPricing As Boolean = False
    Dim _btCmdAry As Button
    Dim _bIsMember As Boolean = False
    Public _szOpenTableName As String = ""
    Public _bIsAutoLogout As Boolean = False
    Private _player As System.Media.SoundPlayer
    Private _bWinMsg_EnterMenuLoop As Boolean = False
    Private _sender As Object
    Private _e As EventArgs
    Private _bLVDirtyRow As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the components container throws.
        Try
            ' The container is disposed only on an explicit Dispose call, when disposing is True,
            ' and only if one was created; on the finalizer path, other managed objects are left
            ' untouched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
