' Declares the designer-created controls of a form: a from/to date pair, a branch search lookup,
' four grid controls with their views, a message memo and buttons for generate, export, import and
' settings, all placed by one layout control with a tabbed group. Each control is declared
' WithEvents, so event handlers with Handles clauses can bind to it. The class also holds a date
' format constant and an integer id field.
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports sirCommon.ClsLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPostAutoCount
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The two date editors together bound a date range, one for the start and one for the end.
    ''' </summary>
    Friend WithEvents dateFrom As DevExpress.XtraEditors.DateEdit
    Friend WithEvents dateTo As DevExpress.XtraEditors.DateEdit
    Friend WithEvents btGenerate As DevExpress.XtraEditors.SimpleButton
    ''' <summary>
    ''' Each GridControl is paired with the GridView declared after it, and the view defines how
    ''' that grid's rows and columns appear.
    ''' </summary>
    Friend WithEvents gcARInvoice As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvARInvoice As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents btExport As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents gcCashBook As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvCashBook As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents gcARPayment As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvARPayment As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents TabbedControlGroup1 As DevExpress.XtraLayout.TabbedControlGroup
    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup4 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lcExportXml As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents EmptySpaceItem2 As DevExpress.XtraLayout.EmptySpaceItem
    Friend WithEvents gcARCN As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvARCN As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LayoutControlGroup5 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtMsg As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    ''' <summary>
    ''' The popup of this search lookup displays its candidate rows through the grid view declared
    ''' on the next line.
    ''' </summary>
    Friend WithEvents sluBch As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents sluBchView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lcBranch As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents btSetting As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lcSetting As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents btImport As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lcImport As DevExpress.XtraLayout.LayoutControlItem

    ''' <summary>
    ''' This pattern gives a four-digit year, two-digit month and two-digit day with no separators,
    ''' so a formatted date is always eight digits.
    ''' </summary>
    Private Const DateFormatForSQLAcc As String = "yyyyMMdd"

    ''' <summary>
    ''' As an Integer field this starts at zero until code assigns it.
    ''' </summary>
    Private _nAutoCountId As Integer

End Class
