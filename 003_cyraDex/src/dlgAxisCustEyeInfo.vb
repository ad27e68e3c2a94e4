Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTab
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class dlgAxisCustEyeInfo
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend with WithEvents lets any code in the assembly read or replace these controls. Any
    ''' method with a Handles clause on one of them is wired to whichever instance the field holds
    ''' at the time, and setting a field to Nothing detaches those handlers.
    ''' </summary>
    Friend WithEvents LabelControl57 As DevExpress.XtraEditors.LabelControl
    ''' <summary>
    ''' txtSphL1 and txtSphR1 are the only fields in this list with the digit 1 in their names. They
    ''' form the same R and L pair pattern as the groups below, but with a single row.
    ''' </summary>
    Friend WithEvents txtSphL1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl58 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSphR1 As DevExpress.XtraEditors.TextEdit
    ''' <summary>
    ''' GroupBox7 and GroupBox6 are WinForms GroupBox controls, not DevExpress containers. As with
    ''' Button1, DevExpress skins do not style their frames, while the TextEdit and LabelControl
    ''' fields around them do follow the skin.
    ''' </summary>
    Friend WithEvents GroupBox7 As GroupBox
    ''' <summary>
    ''' From here to txtSphR3, each TextEdit comes as a pair whose names differ only by R or L
    ''' before the digit 3. The block from txtHtL2 to txtSphR2 repeats the same names with the digit
    ''' 2, so a change to one group's fields has a same-named counterpart to check in the other.
    ''' </summary>
    Friend WithEvents txtHtL3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtHtR3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl67 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPdL3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPdR3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl68 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtCylR3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl69 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAddR3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtAddL3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPrismL3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl70 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtVaL3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPrismR3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl71 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAxisL3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl72 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtVaR3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl73 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtCylL3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl74 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAxisR3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl75 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSphL3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl76 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSphR3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents txtHtL2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtHtR2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl50 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPdL2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPdR2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl52 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtCylR2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl59 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAddR2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtAddL2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPrismL2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl60 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtVaL2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPrismR2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl61 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAxisL2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl62 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtVaR2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl63 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtCylL2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl64 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAxisR2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl65 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSphL2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl66 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSphR2 As DevExpress.XtraEditors.TextEdit
    ''' <summary>
    ''' The five TextEdit fields from txtExamBy to txtChiefComplain are single boxes with no R or L
    ''' pair. Each comes right after its own LabelControl field.
    ''' </summary>
    Friend WithEvents LabelControl80 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtExamBy As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl79 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMemo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl78 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSlitLamp As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl77 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtBinocular As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl81 As DevExpress.XtraEditors.LabelControl
    ''' <summary>
    ''' Because these controls are reached through Friend fields, other forms in the assembly can
    ''' set or read txtChiefComplain and its neighbours directly, without going through any method
    ''' of this class.
    ''' </summary>
    Friend WithEvents txtChiefComplain As DevExpress.XtraEditors.TextEdit
    ''' <summary>
    ''' Button1 is a WinForms Button, not a SimpleButton like btOK and btCancel, so DevExpress skins
    ''' and appearance settings do not apply to it.
    ''' </summary>
    Friend WithEvents Button1 As Button

    ''' <summary>
    ''' These fields are public and have no validation. Any caller can write them at any time. If no
    ''' caller assigns them, both integers stay at 0, so code that reads them should treat 0 as not
    ''' set.
    ''' </summary>
    Public _axiscsteyeid As Integer
    ''' <summary>
    ''' _nBchid, like _axiscsteyeid, is a plain field, not a property, so assigning it runs no code.
    ''' Nothing in this declaration updates any control on the form when its value changes.
    ''' </summary>
    Public _nBchid As Integer
    ''' <summary>
    ''' A String field that is never assigned is Nothing, not an empty string. Code that reads
    ''' _szCstName should handle Nothing before it calls members on it.
    ''' </summary>
    Public _szCstName As String
End Class
