' Declares part of a Windows Forms dialog class. It holds the form's controls: search and lookup
' editors, four sell-price text boxes with labels, buttons and a checked list box. It also holds
' public and private state fields with their starting values. The constructor builds the controls,
' and Dispose releases the component container before the base form cleans up.
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraGrid.Views.Grid
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class dlgStoItmInfo
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so methods can attach with Handles; each control field stays Nothing
    ''' until InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents sluGSTSalesCode As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluGSTSpyCodeView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents sluGSTPchCode As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluGSTPchCodeView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lbSellPrice1 As Label
    Friend WithEvents txtSellPrice1 As TextBox
    Friend WithEvents lbSellPrice2 As Label
    Friend WithEvents txtSellPrice2 As TextBox
    Friend WithEvents lbSellPrice3 As Label
    Friend WithEvents txtSellPrice3 As TextBox
    Friend WithEvents lbSellPrice4 As Label
    Friend WithEvents txtSellPrice4 As TextBox
    Friend WithEvents btUOM As Button
    Friend WithEvents btBOM As Button
    Friend WithEvents btColor As Button
    Friend WithEvents lstGrpEdit As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents Label2 As Label
    Friend WithEvents lbSstCode As Label
    Friend WithEvents cbSSTCode As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents btImage As Button
    Friend WithEvents btWebInfo As Button
    Friend WithEvents lbPointRedeem As Label
    Friend WithEvents txtPointRedeem As TextBox
    Friend WithEvents lbClassificationCode As Label
    Friend WithEvents cbClassificationCode As DevExpress.XtraEditors.LookUpEdit

    Public _nId As Integer = 0
    Public _nKtnId As Integer = 0
    Private _nRowVer As Long = 0
    Private _bInit As Boolean = False
    Public _bNewCopy As Boolean = False
    Public _szCatName As String = ""
    Public _bNewItem As Boolean = False
    Public _nNewKtnId As Integer = 0
    Public _bMultiId As Boolean = False
    Public _szSprId As Integer = 0
    Public _bIsPurchaseInOut As Boolean = False
    Public _lstInfo As New List(Of clsStoItmInfo)
    Private _nRefBchid As Integer = 0
    Private _dtGrpEdit As DataTable
    Public _szGrpEditName As String = ""
    ''' <summary>
    ''' Both tables start as Nothing, so any code reading them must handle the unset case.
    ''' </summary>
    Private _dtUOM As DataTable = Nothing
    Private _dtBOM As DataTable = Nothing
    Private _nFormHeight As Integer
    Private _nPanelHeight As Integer
    ''' <summary>
    ''' The point and commission defaults each pair an amount with a type string, and both types
    ''' start as "%".
    ''' </summary>
    Private _decDefaultPointAmt As Decimal = 100
    Private _szDefaultPointType As String = "%"
    Private _decDefaultCommAmt As Decimal = 0
    Private _szDefaultCommType As String = "%"

    ''' <summary>
    ''' InitializeComponent must run before any control field is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' components is released only on an explicit dispose and only when it was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
