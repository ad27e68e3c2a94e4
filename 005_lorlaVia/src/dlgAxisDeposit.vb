' Declares a Windows Forms dialog with its buttons, text boxes, labels, DataGridView and
' DevExpress lookup, date and text editors, plus fields for transaction tables, amounts, void and
' top-up state. The constructor runs InitializeComponent. Dispose releases the components
' container before the base Form cleans up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class dlgAxisDeposit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Form is disposed even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone and only the base cleanup runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses, and Friend
    ''' access lets other code in the same assembly reach them.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents btPrint As Button
    Friend WithEvents txtMemo As TextBox
    Friend WithEvents btItmDelete As Button
    Friend WithEvents btItmAdd As Button
    Friend WithEvents txtTotalAmt As TextBox
    Friend WithEvents txtRefid As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents lbTitle As Label
    Friend WithEvents sluCst As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluCstView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LabelControl26 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dateDocDate As DevExpress.XtraEditors.DateEdit
    Friend WithEvents txtRefNo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents dgLV As DataGridView
    Friend WithEvents btRefund As Button
    Friend WithEvents txtBalanceAmt As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtDepositAmt As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents lbVoid As Label
    Friend WithEvents lbGST As Label
    Friend WithEvents txtTaxAmt As TextBox
    Friend WithEvents txtItmName As TextBox
    Friend WithEvents txtPrice As TextBox
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtQty As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtItmCode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents dateCollect As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Label9 As Label
    Friend WithEvents btNewCst As Button
    Friend WithEvents btVoid As Button
    Friend WithEvents btTopUp As Button
    Friend WithEvents sluEyesInfo As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluDepositView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lbEyeInfo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btAddEyesInfo As Button

    ''' <summary>
    ''' A fresh empty DataTable is created for each dialog instance, so lists are not shared between
    ''' open dialogs.
    ''' </summary>
    Dim _dtList As New DataTable
    Public _nTrnhdrid As Integer = 0
    Public _bIsVoid As Boolean = False
    Dim _szVoidReason As String
    ''' <summary>
    ''' Has no initializer, so it is Nothing until some code assigns it.
    ''' </summary>
    Public _dtTrnHdr As DataTable
    ''' <summary>
    ''' The literal 0.0 is a Double that is converted to Decimal, which gives exactly zero.
    ''' </summary>
    Private _decGovTaxPercent As Decimal = 0.0
    Dim _decGrossAmt As Decimal = 0.0
    Dim _decTotalAmt As Decimal = 0.0
    Dim _decTaxAmt As Decimal = 0.0
    Dim _szSalesPerson As String = "" 'User that create this product
    Dim _szVerifyPerson As String = "" 'Dispensor
    Dim _bIsTopUp As Boolean = False
    Dim _nVoidtrnhdrId As Integer = 0
    Dim _nRefundPymType As Integer = 0
    Dim _bLVDirtyRow As Integer = 0
    Dim decActualUnitAmt As Decimal = 0.0

    Dim bItemFound As Boolean
    Dim _dtAddItem As New DataTable

    ''' <summary>
    ''' The control fields have no initializers, so they stay Nothing unless a call such as this one
    ''' assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
