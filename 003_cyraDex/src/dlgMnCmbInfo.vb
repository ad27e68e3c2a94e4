' Declares the controls and form-level state of a Windows Forms dialog marked as
' designer-generated. Two numbered series of text boxes, eight txtCmbDesp boxes and fifteen
' txtMaxPerItem boxes, sit among labels alongside the ckAdvCmbItem check box. WithEvents on each
' lets Handles clauses bind to their events. The fields after the controls keep an item id, a
' DataTable, a name string and clsItem references for as long as the form instance lives.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class dlgMnCmbInfo
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The description boxes are declared from 8 down to 1; declaration order has no effect on
    ''' behaviour, since each is reached by its own field name.
    ''' </summary>
    Friend WithEvents txtCmbDesp8 As System.Windows.Forms.TextBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents txtCmbDesp7 As System.Windows.Forms.TextBox
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents txtCmbDesp6 As System.Windows.Forms.TextBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents txtCmbDesp5 As System.Windows.Forms.TextBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents txtCmbDesp4 As System.Windows.Forms.TextBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents txtCmbDesp3 As System.Windows.Forms.TextBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents txtCmbDesp2 As System.Windows.Forms.TextBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents txtCmbDesp1 As System.Windows.Forms.TextBox
    Friend WithEvents ckAdvCmbItem As System.Windows.Forms.CheckBox
    Friend WithEvents Label91 As System.Windows.Forms.Label
    ''' <summary>
    ''' The per-item boxes likewise run from 15 down to 1, and the number in each name is all that
    ''' tells them apart.
    ''' </summary>
    Friend WithEvents txtMaxPerItem15 As System.Windows.Forms.TextBox
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents txtMaxPerItem14 As System.Windows.Forms.TextBox
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents txtMaxPerItem13 As System.Windows.Forms.TextBox
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents txtMaxPerItem12 As System.Windows.Forms.TextBox
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents txtMaxPerItem11 As System.Windows.Forms.TextBox
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents txtMaxPerItem10 As System.Windows.Forms.TextBox
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents txtMaxPerItem9 As System.Windows.Forms.TextBox
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents txtMaxPerItem8 As System.Windows.Forms.TextBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents txtMaxPerItem7 As System.Windows.Forms.TextBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents txtMaxPerItem6 As System.Windows.Forms.TextBox
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents txtMaxPerItem5 As System.Windows.Forms.TextBox
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents txtMaxPerItem4 As System.Windows.Forms.TextBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents txtMaxPerItem3 As System.Windows.Forms.TextBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents txtMaxPerItem2 As System.Windows.Forms.TextBox
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents txtMaxPerItem1 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Public, so code outside the form can read or set it; it holds 0 until assigned.
    ''' </summary>
    Public _mnitmid As Integer
    ''' <summary>
    ''' Dim at class level makes this field Private.
    ''' </summary>
    Dim _nRefBchid As Integer
    ''' <summary>
    ''' Nothing until assigned, so any use must come after it is set.
    ''' </summary>
    Private _dtGrpEdit As DataTable
    Public _szGrpEditName As String

    Private _cItemActive As clsItem
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until assigned or ReDim'd, and indexing it
    ''' before then throws a NullReferenceException.
    ''' </summary>
    Private _cItem() As clsItem

End Class
