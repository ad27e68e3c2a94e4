' Defines the fields and lifetime plumbing of a Windows Forms dialog for editing a menu item's
' details. The fields are its WinForms and DevExpress controls, in-memory DataTables, dirty flags
' and a few settings. The constructor builds the controls through InitializeComponent. Dispose
' releases the designer's component container before handing off to the base Form. Several fields
' are Public, so code outside the class can read or set them directly.
Imports DevExpress.XtraRichEdit.Model

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class dlgMnItmInfo
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, any method with a Handles clause naming one of
    ''' them receives that control's events. Assigning a new control to the field moves those
    ''' handlers to the new instance.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lbName As System.Windows.Forms.Label
    Friend WithEvents dgLVItmPrice As System.Windows.Forms.DataGridView
    Friend WithEvents dgLVItmProp As System.Windows.Forms.DataGridView
    Friend WithEvents btAddItmPrice As System.Windows.Forms.Button
    Friend WithEvents btAddItmProp As System.Windows.Forms.Button
    Friend WithEvents txtPLU As System.Windows.Forms.TextBox
    Friend WithEvents lbPLU As System.Windows.Forms.Label
    Friend WithEvents dgLVMnCat As System.Windows.Forms.DataGridView
    Friend WithEvents gpPrice As System.Windows.Forms.GroupBox
    Friend WithEvents gpProperty As System.Windows.Forms.GroupBox
    Friend WithEvents gpCat As System.Windows.Forms.GroupBox
    Friend WithEvents btAddMnCat As System.Windows.Forms.Button
    Friend WithEvents ckActive As System.Windows.Forms.CheckBox
    Friend WithEvents btStock As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtRcpName As System.Windows.Forms.TextBox
    Friend WithEvents lbCommission As System.Windows.Forms.Label
    Friend WithEvents txtCommission As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtKtnName As System.Windows.Forms.TextBox
    Friend WithEvents lbPriceUseRate As System.Windows.Forms.Label
    Friend WithEvents txtPriceUseRate As System.Windows.Forms.TextBox
    Friend WithEvents btColor As System.Windows.Forms.Button
    Friend WithEvents txtStyle As System.Windows.Forms.TextBox
    Friend WithEvents lbPriceUseBase As System.Windows.Forms.Label
    Friend WithEvents txtPriceUseBase As System.Windows.Forms.TextBox
    Friend WithEvents lbPriceUseUnit As System.Windows.Forms.Label
    Friend WithEvents txtPriceUseUnit As System.Windows.Forms.TextBox
    Friend WithEvents lbStyle As System.Windows.Forms.Label
    Friend WithEvents cbTypeCommissionPercent As System.Windows.Forms.ComboBox
    Friend WithEvents cbTypePointPricePercent As System.Windows.Forms.ComboBox
    Friend WithEvents lbLoyaltyPoint As System.Windows.Forms.Label
    Friend WithEvents txtPointPrice As System.Windows.Forms.TextBox
    Friend WithEvents ckGovTax As System.Windows.Forms.CheckBox
    Friend WithEvents ckSvcChg As System.Windows.Forms.CheckBox
    Friend WithEvents btCopyItmProp As System.Windows.Forms.Button
    Friend WithEvents ckHide As System.Windows.Forms.CheckBox
    Friend WithEvents txtDuration As System.Windows.Forms.TextBox
    Friend WithEvents lbDuration As System.Windows.Forms.Label
    Friend WithEvents btSaveAndNew As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lstGrpEdit As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbPriceGrp As System.Windows.Forms.Label
    Friend WithEvents cbPriceGrp As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lbSstCode As System.Windows.Forms.Label
    Friend WithEvents cbSSTCode As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents cbPriceType As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents btWebInfo As Button
    Friend WithEvents btImage As Button
    Friend WithEvents lbClassificationCode As Label
    Friend WithEvents cbClassificationCode As DevExpress.XtraEditors.LookUpEdit

    ''' <summary>
    ''' Each of these DataTables is created by its initializer when the form is constructed, before
    ''' InitializeComponent runs, so they are never Nothing unless reassigned.
    ''' </summary>
    Private _dtItmProp As New DataTable
    Private _dtItmPrice As New DataTable
    Private _dtItmCat As New DataTable
    Private _dtMapMnItmStoItm As New DataTable
    Private _dtMapItmPriceRowVer As New DataTable
    Private _dtMapItmPropRowVer As New DataTable
    Private _dtMapItmCatRowVer As New DataTable
    Private _dtMapMnItmStoItmRowVer As New DataTable
    Private _dtMnPriceRowVer As New DataTable
    Private _dtMnPropRowVer As New DataTable
    Private _dtMnCatRowVer As New DataTable
    Private _dtRowVer2 As New DataTable
    Private _dtMnItem As New DataTable
    ''' <summary>
    ''' Four independent flags track the property, category, price and store areas separately; all
    ''' start False.
    ''' </summary>
    Private _DirtyProp As Boolean = False
    Private _DirtyCat As Boolean = False
    Private _DirtyPrice As Boolean = False
    Private _DirtyStore As Boolean = False
    ''' <summary>
    ''' Public fields default to zero, False or an empty string; _nId starts at 0 until something
    ''' assigns it.
    ''' </summary>
    Public _nId As Integer = 0
    Public _bNewCopy As Boolean = False
    Private _nRefBchid As Integer = 0
    ''' <summary>
    ''' Unlike the other tables, _dtGrpEdit has no New initializer, so it stays Nothing until
    ''' assigned and must be checked before use.
    ''' </summary>
    Private _dtGrpEdit As DataTable
    Public _szGrpEditName As String = ""
    Public _nKtnId As Integer = 0
    Public _nCatId As Integer = 0
    ''' <summary>
    ''' Declared as Long rather than Integer, so it can hold values beyond the Integer range.
    ''' </summary>
    Private _nRowVer As Long = 0
    Private _nPriceType As mdConst.enumMnItmPriceType
    ''' <summary>
    ''' Point and commission defaults come in amount and type pairs: points start at 100 with type
    ''' "%", and commission starts at 0 with type "%".
    ''' </summary>
    Private _decDefaultPointAmt As Decimal = 100
    Private _szDefaultPointType As String = "%"
    Private _decDefaultCommAmt As Decimal = 0
    Private _szDefaultCommType As String = "%"
    Private _bCanUseNewLineInItemName As Boolean = True

    ''' <summary>
    ''' The field initializers above have already run by the time InitializeComponent creates and
    ''' lays out the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs if disposing the component container
        ' throws.
        Try
            ' components can be Nothing when the designer added nothing that needs it. When
            ' disposing is False, the call comes from finalization and managed objects are left
            ' alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
