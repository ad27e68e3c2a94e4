' Designer half of a popup form. It declares twenty CButton fields, plus public fields that a
' caller sets to pick the popup type and to link back to the button and the parent form that
' opened it. On disposal it releases the designer's component container.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class dlgPopupMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in this partial class bind to these buttons'
    ''' events.
    ''' </summary>
    Friend WithEvents btChkBalPoint As CButtonLib.CButton
    Friend WithEvents btInvoice As CButtonLib.CButton
    Friend WithEvents btKnkOff As CButtonLib.CButton
    Friend WithEvents btTblRefNo As CButtonLib.CButton
    Friend WithEvents btIbPay As CButtonLib.CButton
    Friend WithEvents btPointRedeem As CButtonLib.CButton
    Friend WithEvents btEOderList As CButtonLib.CButton
    Friend WithEvents btCashierStatus As CButtonLib.CButton
    Friend WithEvents btPayByCard As CButtonLib.CButton
    Friend WithEvents btCardReplace As CButtonLib.CButton
    Friend WithEvents btTopUpCard As CButtonLib.CButton
    Friend WithEvents btQueueNo As CButtonLib.CButton
    Friend WithEvents btReleaseBill As CButtonLib.CButton
    Friend WithEvents btPntOrderList As CButtonLib.CButton
    Friend WithEvents btPayByDpst As CButtonLib.CButton
    Friend WithEvents btScnScreen As CButtonLib.CButton
    Friend WithEvents btChkBalDebitCard As CButtonLib.CButton
    Friend WithEvents btCoupon As CButtonLib.CButton
    Friend WithEvents btFinalPrice As CButtonLib.CButton
    Friend WithEvents btStoItmFind As CButtonLib.CButton

    Public _DialogType As enumPopupType
    Public _btParent As CButtonLib.CButton
    ''' <summary>
    ''' Both parent references start as Nothing, so code that reads them must check which one, if
    ''' either, was assigned.
    ''' </summary>
    Public _fFnbParent As frmOrder_Main_1 = Nothing
    Public _fRtlParent As frmMainRetailTouch = Nothing

    ''' <summary>
    ''' InitializeComponent must run before anything else touches the button fields.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form's cleanup still runs even if disposing the
        ' components throws.
        Try
            ' Components are released only on an explicit Dispose call, not from the finalizer,
            ' and only if the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
