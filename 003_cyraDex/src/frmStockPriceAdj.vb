' Windows Forms designer half of a partial form class, declaring its search, grouping and
' point/price combo and text controls as WithEvents fields alongside private working tables and
' flags. The constructor builds the controls, and Dispose releases the designer's component
' container before the base form's resources.
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraSplashScreen

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmStockPriceAdj
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base form's Dispose run even if releasing the components throws.
        Try
            ' Components are released only on explicit disposal, not from a finalizer, and only
            ' once the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btSch As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSch As DevExpress.XtraEditors.TextEdit
    Friend WithEvents cbTypeNorCom As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents cbPointPricePercent As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents cbSignPointPrice As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents cbTypePointPrice As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtValPointPrice As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lbPointPrice As System.Windows.Forms.Label

    Dim _dtList As DataTable
    Dim _gcClass As clsGcClass
    ''' <summary>
    ''' Created with the form, so it is never Nothing.
    ''' </summary>
    Dim _htDept As Hashtable = New Hashtable
    Dim _bInit As Boolean = False

    Dim _dtGrpEdit As DataTable = New DataTable
    Dim _szGrpEdit As String = ""

    Dim _dtCommLvl As DataTable = New DataTable

    ''' <summary>
    ''' InitializeComponent must run first, since the WithEvents controls stay Nothing until it
    ''' assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
