' Login form class combining a set of control fields (a number pad, password box, several custom
' buttons, labels, timers and line shapes) with private state for two fingerprint objects, a
' fingerprint-exit counter, a last-backup message, a flash flag and a user id. It also imports the
' user32 ExitWindowsEx function with option constants, and its constructor runs
' InitializeComponent before anything else.
Imports SecuGen

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOrder_Login
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form is still disposed even if releasing the
        ' component container throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True); from a
            ' finalizer, the other managed objects may already be gone.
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
    ''' WithEvents lets handler methods in other parts of the class attach to these controls through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents CtlPadNum1 As ctlPadNum
    Friend WithEvents pnlBanner As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbError As System.Windows.Forms.Label
    Friend WithEvents txtPw As System.Windows.Forms.TextBox
    Friend WithEvents btFormOrder As CButtonLib.CButton
    Friend WithEvents btFormMain As CButtonLib.CButton
    Friend WithEvents btOK As CButtonLib.CButton
    Friend WithEvents btShutDown As CButtonLib.CButton
    Friend WithEvents txtVersion As System.Windows.Forms.Label
    Friend WithEvents btClockIn As CButtonLib.CButton
    Friend WithEvents btClockOut As CButtonLib.CButton
    Friend WithEvents btFormExit As CButtonLib.CButton
    Friend WithEvents btAbout As CButtonLib.CButton
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape13 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape11 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape9 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape8 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape16 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape15 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents tmError As System.Windows.Forms.Timer
    Friend WithEvents btSync As CButtonLib.CButton
    Friend WithEvents lbDateExpired As System.Windows.Forms.Label
    Friend WithEvents lbClock As System.Windows.Forms.Label
    Friend WithEvents tmClock As System.Windows.Forms.Timer
    Friend WithEvents tmFingerPntExit As System.Windows.Forms.Timer
    Friend WithEvents lbLastBackup As System.Windows.Forms.Label
    Friend WithEvents tmFlash As System.Windows.Forms.Timer
    Friend WithEvents lbSvcStatus As System.Windows.Forms.Label
    Friend WithEvents btRestartSvc As System.Windows.Forms.Button
    Friend WithEvents lbDemoMode As System.Windows.Forms.Label

    Private nNum As Integer = 1
    Private _FingerPnt As clsFingerPnt
    Private _FingerPntZ As clsFingerPntZ
    Private _bShowClock As Boolean = False
    Private _bAutoSyncErrFlag As Boolean = False

    Private _nFingerPntExit As Integer = 0

    ''' <summary>
    ''' Signature for the user32 call; dwOptions takes one of the constants below and dwReserved is
    ''' passed through unchanged.
    ''' </summary>
    Private Declare Function ExitWindowsEx Lib "user32" ( _
    ByVal dwOptions As Long, ByVal dwReserved As Long) As Long

    ''' <summary>
    ''' Option values for the dwOptions argument of ExitWindowsEx.
    ''' </summary>
    Private Const EWX_LogOff As Long = 0
    Private Const EWX_POWEROFF As Long = 8
    Private Const EWX_SHUTDOWN As Long = 1
    Private Const EWX_FORCE As Long = 3

    Private _szLastBackupMsg As String = ""
    Private _bBackupLastFlash As Boolean = False
    Private _usrid As Integer

    ''' <summary>
    ''' The control fields above stay Nothing until InitializeComponent assigns them, so any setup
    ''' that uses them must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
