' Designer-generated part of the dialog form, holding its component container, a text box and a
' DevExpress lookup editor, and private state fields of integer, enum, DataTable, DataSet and
' string types.
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraPrinting.Native.WebClientUIControl
Imports Newtonsoft.Json
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class dlgAdvSetting
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets code in the same assembly reach these controls and attach event
    ''' handlers with Handles clauses.
    ''' </summary>
    Friend WithEvents txtEinvClientId As System.Windows.Forms.TextBox
    Friend WithEvents cbEinvMsic As DevExpress.XtraEditors.LookUpEdit

    Private _nBchid As Integer
    Private _nStartUpType As mdConst.enumStartUpType
    Private _nModuleType As mdConst.enumModuleType
    ''' <summary>
    ''' These reference fields stay Nothing until code assigns them.
    ''' </summary>
    Private _dtGrpEdit As DataTable
    Private _dsPrev As DataSet
    Private _dtMsic As DataTable
    Private _nPrintRcpStyle As Integer
    Private _nPrintKtnFormat As Integer
    Private _nLoyaltyStyle As Integer
    Private _nWhatsAppStyle As Integer
    Private _xmlScaleWeight As String
End Class
