' Declares the control fields and state fields of a partial WinForms dialog whose layout is built
' by InitializeComponent in the other part of the class. The controls include a grid, memo, date,
' total, quantity, rounding and GST text boxes, lookup editors, and void, lock, print and save
' buttons. Public fields carry a header id, a batch id, a line type, a reference document number
' and a flag into the form. The constructor must build the controls before any field that holds a
' control is used, and Dispose releases the designer's component container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class dlgGdRcvInfo
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents, so handlers that use Handles on these fields bind to
    ''' whatever control is stored in them; storing a new control moves those handlers to it.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents btItmDelete As System.Windows.Forms.Button
    Friend WithEvents btItmAdd As System.Windows.Forms.Button
    Friend WithEvents dpInvDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dgLV As System.Windows.Forms.DataGridView
    Friend WithEvents txtTotalAmt As System.Windows.Forms.TextBox
    Friend WithEvents txtRefNo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbTotalAmt As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btVoid As System.Windows.Forms.Button
    Friend WithEvents lbVoid As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRefid As System.Windows.Forms.TextBox
    Friend WithEvents btPrint As System.Windows.Forms.Button
    Friend WithEvents txtRounding As System.Windows.Forms.TextBox
    Friend WithEvents lbRounding As System.Windows.Forms.Label
    Friend WithEvents lblReturnType As System.Windows.Forms.Label
    Friend WithEvents cbReturnType As System.Windows.Forms.ComboBox
    Friend WithEvents sluSpr As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluSprView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents txtTtlQty As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtInvNo As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btSaveTemp As System.Windows.Forms.Button
    Friend WithEvents btVoidNew As System.Windows.Forms.Button
    Friend WithEvents txtVoidRef As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblVoidRef As System.Windows.Forms.Label
    Friend WithEvents ckLineAmtInclusive As CheckBox
    Friend WithEvents lbGSTAmt As Label
    Friend WithEvents txtGSTAmt As TextBox
    Friend WithEvents ckCostInclusive As CheckBox
    Friend WithEvents cmsTools As ContextMenuStrip
    Friend WithEvents cmsPchHistory As ToolStripMenuItem
    Friend WithEvents btUnlock As Button
    Friend WithEvents btLock As Button
    Friend WithEvents txtLockUser As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lbLockBy As Label
    Friend WithEvents sluBch As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluBchView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lbBch As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btDelete As Button
    Friend WithEvents CtrlItemScan1 As ctrlItemScan

#Region "Constants"

#End Region

#Region "Variables"
    ''' <summary>
    ''' A header id of 0 and a type of Non are the defaults when no other value is assigned.
    ''' </summary>
    Public _gdRcvHdrid As Integer = 0
    Public _bchid As Integer = 0
    Public _Type As mdConst.enumRcvhdrLineType = mdConst.enumRcvhdrLineType.Non
    Public _RefDocNo As String = ""
    Public _bIsBchPur As Boolean = False

    ''' <summary>
    ''' The list table is created along with the form, so it is an empty table rather than Nothing
    ''' until data is loaded into it.
    ''' </summary>
    Dim lcdtList As New DataTable
    Private _bVoid As Boolean = False
    Private _bIsLock As Boolean = False

    Dim _szTempFolder As String = ""
    Private _bLoadXml As Boolean = False
    ''' <summary>
    ''' The GST table starts empty, while _drGST stays Nothing until a row is assigned to it.
    ''' </summary>
    Private _dtGST As New DataTable
    Private _drGST As DataRow

    Private _bInit As Boolean = False

    Dim _bUseUOM As Boolean = False
    Dim _bForceClose As Boolean = False
#End Region

    ''' <summary>
    ''' Every WithEvents control field is Nothing until InitializeComponent has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the container
        ' throws.
        Try
            ' When disposing is False, managed objects are left alone. The container can also be
            ' Nothing, so it is checked before being disposed.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
