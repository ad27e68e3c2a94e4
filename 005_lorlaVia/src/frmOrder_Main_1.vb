' Declares the designer-generated half of a Windows Forms form: its control fields, its disposal
' and a constructor, plus DataTables, monetary totals and flags kept as form-wide state. Field
' initializers run first, creating the DataTables and the two dialog instances; the constructor
' body then calls InitializeComponent, which creates the controls and attaches their Handles
' clauses. Until that call returns, every WithEvents control field is Nothing. The Public fields
' can be read and replaced from outside the form, while the Private ones are reachable only from
' within the class.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic
Imports System.Drawing
Imports System.Data
Imports System.Threading
Imports System.Windows.Forms
Imports CtrlLlsen.Dialog
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports CtrlLlsen
Imports CtrlLlsen.Utils
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Grid
Imports System.ComponentModel
Imports System.ServiceProcess
Imports Microsoft.Win32
Imports Microsoft.AspNet.SignalR.Client
Imports CtrlLlsen.IniFile

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOrder_Main_1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, where other managed
            ' objects must not be touched. The container is Nothing if the form never created any
            ' container-owned component.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call releases the window handle and disposes the child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new object to such a
    ''' field moves the handlers to it.
    ''' </summary>
    Friend WithEvents btDtlDn As System.Windows.Forms.Button
    Friend WithEvents btDtlUp As System.Windows.Forms.Button
    Friend WithEvents lbHdrTaxFee As System.Windows.Forms.Label
    Friend WithEvents lbTotalPrice As System.Windows.Forms.Label
    Friend WithEvents lbHdrClosed As System.Windows.Forms.Label
    Friend WithEvents lbHdrCreator As System.Windows.Forms.Label
    Friend WithEvents lbItemMsg As System.Windows.Forms.Label
    Friend WithEvents dgOrder As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so controls may only be updated from ProgressChanged,
    ''' RunWorkerCompleted or through Invoke.
    ''' </summary>
    Friend WithEvents bgWait As System.ComponentModel.BackgroundWorker
    Friend WithEvents btFormReturn As System.Windows.Forms.Button
    Friend WithEvents btQtyX2 As System.Windows.Forms.Button
    Friend WithEvents btQtyX1 As System.Windows.Forms.Button
    Friend WithEvents btQtyX3 As System.Windows.Forms.Button
    Friend WithEvents pnlBarcode As System.Windows.Forms.Panel
    Friend WithEvents lbBarcodeError As System.Windows.Forms.Label
    Friend WithEvents txtBarcode As System.Windows.Forms.TextBox
    Friend WithEvents pnlOdrList As System.Windows.Forms.Panel
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler can touch controls
    ''' directly but blocks the interface for as long as it runs.
    ''' </summary>
    Friend WithEvents tmLogout As System.Windows.Forms.Timer
    ''' <summary>
    ''' Unlike most controls here this panel is Private, so other classes in the assembly cannot
    ''' reach it.
    ''' </summary>
    Private WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbTableNo As System.Windows.Forms.Label
    Friend WithEvents tblpnlCmd As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbCst As System.Windows.Forms.Label
    Friend WithEvents btTableSel As CButtonLib.CButton
    Friend WithEvents btExit As CButtonLib.CButton
    Friend WithEvents btSendToKtn As CButtonLib.CButton
    Friend WithEvents btOpenDrawer As CButtonLib.CButton
    Friend WithEvents btAddDiscount As CButtonLib.CButton
    Friend WithEvents btDelRow As CButtonLib.CButton
    Friend WithEvents btCash As CButtonLib.CButton
    Friend WithEvents btBill As CButtonLib.CButton
    Friend WithEvents btRpt As CButtonLib.CButton
    Friend WithEvents btFinance As CButtonLib.CButton
    Friend WithEvents btPLU As CButtonLib.CButton
    Friend WithEvents btEdit As CButtonLib.CButton
    Friend WithEvents btQty As CButtonLib.CButton
    Friend WithEvents btTblCtrl As CButtonLib.CButton
    Friend WithEvents btHoldBill As CButtonLib.CButton
    Friend WithEvents btMore As CButtonLib.CButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents pnlPLU As System.Windows.Forms.Panel
    Friend WithEvents lbPLUError As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPLU As System.Windows.Forms.TextBox
    Friend WithEvents pnlBtnCatMn As System.Windows.Forms.Panel
    Friend WithEvents ctlBtnAryCat As ctrlBtnAry
    Friend WithEvents ctlBtnAryItm As ctrlBtnAry
    Friend WithEvents btCst As CButtonLib.CButton
    Friend WithEvents tblpnlCmdBill As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tblpnlCmdDel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tblpnlCmdCash As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btDelRowOpt As CButtonLib.CButton
    Friend WithEvents btCashOpt As CButtonLib.CButton
    Private WithEvents lbStatus As System.Windows.Forms.Label
    Friend WithEvents lbLoginUser As System.Windows.Forms.Label
    Private WithEvents lbTotalTitle As System.Windows.Forms.Label
    Friend WithEvents CtlPadNum1 As lorlaVia.ctlPadKeyboard
    Private WithEvents lbTime As System.Windows.Forms.Label
    Friend WithEvents tmClock As System.Windows.Forms.Timer
    Private WithEvents btItmSearch As CButtonLib.CButton
    Private WithEvents lbDpstTitle As System.Windows.Forms.Label
    Private WithEvents lbDpstAmt As System.Windows.Forms.Label
    Friend WithEvents tmCst As System.Windows.Forms.Timer
    Private WithEvents btInvoice As CButtonLib.CButton
    Friend WithEvents btKnockOff As CButtonLib.CButton
    Friend WithEvents btCstList As CButtonLib.CButton
    Friend WithEvents btDepositPoint As CButtonLib.CButton
    Friend WithEvents btCheckBalance As CButtonLib.CButton
    Friend WithEvents btNewCust As CButtonLib.CButton
    Private WithEvents btPaidDebitCard As CButtonLib.CButton
    Friend WithEvents btReplaceCard As CButtonLib.CButton
    Private WithEvents lbBalTitle As System.Windows.Forms.Label
    Friend WithEvents lbBalAmt As System.Windows.Forms.Label
    ''' <summary>
    ''' These two buttons are Public, so code in other assemblies can reach them as well.
    ''' </summary>
    Public WithEvents btSvcFee01 As System.Windows.Forms.Button
    Public WithEvents btSvcFeeReset As System.Windows.Forms.Button
    Friend WithEvents btDeposit As CButtonLib.CButton
    Private WithEvents tmAlterRcp As System.Windows.Forms.Timer
    Friend WithEvents lbTblRefNo As System.Windows.Forms.Label
    Friend WithEvents btQtyX9 As System.Windows.Forms.Button
    Friend WithEvents btQtyX8 As System.Windows.Forms.Button
    Friend WithEvents btQtyX7 As System.Windows.Forms.Button
    Friend WithEvents btQtyX6 As System.Windows.Forms.Button
    Friend WithEvents btQtyX5 As System.Windows.Forms.Button
    Friend WithEvents btQtyX4 As System.Windows.Forms.Button
    Friend WithEvents btQtyX10 As System.Windows.Forms.Button
    Friend WithEvents tmMenu As System.Windows.Forms.Timer
    Friend WithEvents tmSignalR As System.Windows.Forms.Timer
    Friend WithEvents lbSignalrStatus As System.Windows.Forms.Label
    Friend WithEvents tmQueue As System.Windows.Forms.Timer
    Friend WithEvents tmRefreshCat As System.Windows.Forms.Timer
    Friend WithEvents pnlTileCatMn As Panel
    Friend WithEvents ctlTileAryCat As ctrlTileAry
    Friend WithEvents ctlTileAryItm As ctrlTileAry
    Friend WithEvents tmDevBtnDelay As System.Windows.Forms.Timer
    Friend WithEvents btQty2 As System.Windows.Forms.Button

    ''' <summary>
    ''' The tables are created with the form and named through the constructor argument. Code
    ''' holding a reference to one of these tables keeps the old instance if the field is later
    ''' replaced.
    ''' </summary>
    Public _dtOdrDtl As New DataTable("OdrDtl")
    Public _dtOdrHdr As New DataTable("OdrHdr")
    Public _dtTrnHdr As New DataTable("TrnHdr")
    ''' <summary>
    ''' Unlike the three tables above, this one is created without a name.
    ''' </summary>
    Public _dtOdrDtlRowVer As New DataTable '20171218 Rowver

    ''' <summary>
    ''' With no As clause these fields are typed Object, and any member access on them is resolved
    ''' late, at run time.
    ''' </summary>
    Private ctlMnCat ' as ctlMnCatBtn
    Private ctlMnItm ' as ctlMnCatItm
    ''' <summary>
    ''' Visual Basic ignores case, so "datatable" is the same DataTable type as elsewhere.
    ''' </summary>
    Private _dtPmt As New datatable
    Private _dtMnCat As new datatable
    Private _dtStoCat As New datatable
    Private _bInit As Boolean = False
    ''' <summary>
    ''' This stays Nothing until something assigns it, so callers must check before use.
    ''' </summary>
    Private _clsCommPort As clsCommPort = Nothing
    ''' <summary>
    ''' Both dialogs are created once per form instance and reused for as long as the form lives.
    ''' </summary>
    Private _PopupMenu As dlgPopupMain = New dlgPopupMain
    Private _dlgWait As dlgOrder_Wait = New dlgOrder_Wait

    Public _nUIShowTotalItem As Integer = 0 ' 1/2/3
    Public _nUIShowCustDlg As Integer = 0 ' 1/2/3
    Private _nItmPriceType As Integer = 0
    Private _szMenuButton As String '20171127
    ''' <summary>
    ''' An enum field with no initializer starts at the enum's zero value.
    ''' </summary>
    Private _nNegativeTotalAmt As enumNegativeTotalAmout
    Public _nTrnDtlFormat As enumTrnDtlDesp2Format ' 20190607

    Public _bUseDiscountButton As Boolean = False ' 20191008
    Private _nCatPage As Integer = 0 ' 20200511
    Private _sizeWindow As Size  ' 20200511
    Private _bExit As Boolean = False ' 20200511
    Private _lstCatBtn As New List(Of Button) ' 202005511
    ''' <summary>
    ''' Image dimensions default to 40 by 40 unless changed later.
    ''' </summary>
    Private m_ImageWidth As Integer = 40
    Private m_ImageHeight As Integer = 40
    ''' <summary>
    ''' Unlike the tables created at construction, these start as Nothing and must be assigned
    ''' before their rows are read.
    ''' </summary>
    Private _dtMnCmb As DataTable = Nothing '20220406
    Private _dtMnCmbOdrDtl As DataTable = Nothing ' 20220406 Saving the original data
    Private _nMnCmbGpLevel As Integer = 0 ' 20220406 saving the original level value
    Private _nMnCmbGpID As Integer = 0  ' 20220406 saving the original GpId value
    Private _lbCstDispLine1 As Windows.Forms.Label
    Private _lbCstDispLine2 As Windows.Forms.Label
    Public _nCashCstid As Integer = 0
    ''' <summary>
    ''' Amounts are held as Decimal so that sums stay exact in base ten; for example 0.1 plus 0.2
    ''' gives exactly 0.3, which Double would not.
    ''' </summary>
    Public _decGrossAmount As Decimal = 0
    Public _decGrossBeforeTaxAmount As Decimal = 0
    Public _decSvcChgAmt As Decimal = 0
    Public _decGovTaxAmt As Decimal = 0
    Public _decGrossAfterTaxAmount As Decimal = 0
    Public _decRoundAmount As Decimal = 0
    ''' <summary>
    ''' This flag starts False and is separate from the amounts, so the totals alone do not show
    ''' whether a tax error occurred.
    ''' </summary>
    Public _bTaxError As Boolean = False
    Public _decDepositAmt As Decimal = 0
    Public _szDepositRcpStr As String = ""
    Private _dlgItmExtraInfo As dlgStoItmExtraInfo ' 20220613
    Private _nItmId As Integer = 0 ' (Protection alteration) 02/08/2023
    Private _decActualUnitAmt As Decimal = 0
    Private _decActualQty As Decimal = 0
    Private _bMultiPricing As Boolean = False
    Private _btCmdAry As Button ' 20220719
    Private _bIsMember As Boolean = False
    Public _szOpenTableName As String = ""
    Public _bIsAutoLogout As Boolean = False ' 20230705
    ''' <summary>
    ''' The sound player is Nothing until created, so playback code must allow for that.
    ''' </summary>
    Private _player As System.Media.SoundPlayer
    Private _bWinMsg_EnterMenuLoop As Boolean = False '20231107
    ''' <summary>
    ''' Assigning Nothing to a DateTime gives DateTime.MinValue, so comparing with Nothing tests for
    ''' that value.
    ''' </summary>
    Private dateMenuLastMod As DateTime = Nothing ' 20240102
    ''' <summary>
    ''' Both fields are declared on one line, hold a sender and EventArgs pair, and start as
    ''' Nothing.
    ''' </summary>
    Private _sender As Object, _e As EventArgs
    Private _bFromEOrder As Boolean = False
    ''' <summary>
    ''' Like the field above, this starts as DateTime.MinValue.
    ''' </summary>
    Private dateDisconnected As DateTime = Nothing

    ''' <summary>
    ''' Field initializers run before this body, so the tables and dialogs already exist when
    ''' InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
