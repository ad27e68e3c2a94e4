' Declares part of the main Windows Forms window: three menu items whose events other parts of the
' class can handle, plus a private flag and a process reference shared across the partial class.
Imports System.Data.SqlClient
Imports System.ServiceProcess
Imports DevExpress.XtraNavBar
Imports System.Threading
Imports DevExpress.Utils.MVVM.Services
Imports Newtonsoft.Json
Imports System.Net.Http.Headers
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the partial class bind to these menu items'
    ''' events.
    ''' </summary>
    Friend WithEvents MnMainStockControlStockAssemblyList As ToolStripMenuItem
    Friend WithEvents MnMainLastClosingCash As ToolStripMenuItem
    Friend WithEvents ExportMenuStockItemToolStripMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' Dim at class level makes these private instance fields; the Boolean starts False and the
    ''' Process starts Nothing until assigned.
    ''' </summary>
    Dim lcbExit As Boolean
    Dim lchProcess As Process
End Class
