' Holds the form's working state: empty data tables and button lists created when the form is
' constructed, two parallel string arrays that pair table-button field keys with display labels,
' and the dispose logic that releases designer components before the base form cleans up.
Partial Public Class dlgAdvSetting
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _bInit As Boolean = False
    Private _dtRcpPnt As DataTable = New DataTable()
    Private _dtDrw As DataTable = New DataTable()
    Private _dtPCKtn As DataTable = New DataTable()
    Private _dtRptSelChr As DataTable = New DataTable()
    Private _dtRptSelEod As DataTable = New DataTable()
    Private _dtOdrPnt As DataTable = New DataTable()
    Private _clsRetailButton As List(Of clsRetailBtn) = New List(Of clsRetailBtn)()
    Private _clsTblButton As List(Of clsRetailBtn) = New List(Of clsRetailBtn)()
    ''' <summary>
    ''' Each key matches its label in _szTblBtnName by index, so "eOrderRefNo" at index 1 pairs with
    ''' "eOrder Ref No"; both arrays must keep the same length and order.
    ''' </summary>
    Private _szTblBtnRef As String() = {
        "TableNo",
        "eOrderRefNo",
        "TableRefNo",
        "OrderTime",
        "TotalAmount"
    }
    Private _szTblBtnName As String() = {
        "Table No",
        "eOrder Ref No",
        "Table Ref No",
        "Order Time",
        "Total Amount"
    }
    Public _bShowHiddenSetting As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose call, not during finalization,
            ' and only when the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Running in Finally means base cleanup still happens even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
