' Sets up the retail touch form each time it is shown and handles its exit, enabling buttons from
' the logged-in user's permission bits and defaulting the order's customer. An auto-logout timer
' started in PrepareShow is paused, resumed or restarted by window messages in WndProc. RunExit
' releases the serial port and raises the exit flag.
Imports DevExpress.XtraEditors
Imports system.IO
Imports System.Management
Imports System.Net.Mail
Imports System.Net.Mime
Imports Microsoft.VisualBasic.FileIO
Imports SecuGen.FDxSDKPro.Windows
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports System.Net.Sockets
Imports System.Printing
Imports CtrlLlsen.ctrlTileAry
Imports System.Web
Imports System.Web.Services
Imports System.Windows

Partial Public Class frmMainRetailTouch
    Inherits System.Windows.Forms.Form

#Region "DECLARATION"



#End Region

    Private ReadOnly _btCmdAryByIndex As New System.Collections.Generic.Dictionary(Of Integer, System.Windows.Forms.Button)

    ''' <summary>
    ''' The getter returns Nothing for an index never set, because TryGetValue leaves bt at Nothing;
    ''' the setter records the button under its index and also in _btCmdAry.
    ''' </summary>
    Private Property btCmdAry(p1 As Integer) As System.Windows.Forms.Button
        Get
            Dim bt As System.Windows.Forms.Button = Nothing
            _btCmdAryByIndex.TryGetValue(p1, bt)
            Return bt
        End Get
        Set(value As System.Windows.Forms.Button)
            _btCmdAry = value
            _btCmdAryByIndex(p1) = value
        End Set
    End Property

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)


        ' Only runs when auto-logout is on, so tmLogout is never touched otherwise.
        If gnAutoLogoutInterval > 0 Then

            ' Message &HA with WParam 0 pauses the logout countdown and blocks the restart below
            ' until &HA arrives with WParam 1.
            If m.Msg = &HA And m.WParam = 0 Then
                _bWinMsg_EnterMenuLoop = True
                tmLogout.Stop()
            End If

            If m.Msg = &HA And m.WParam = 1 Then
                _bWinMsg_EnterMenuLoop = False
                tmLogout.Start()
            End If

            If Not _bWinMsg_EnterMenuLoop Then
                ' Each message &H21 restarts the countdown from its full interval, so the user is
                ' only logged out after a full interval with no such message.
                If m.Msg = &H21 Then
                    tmLogout.Stop()
                    tmLogout.Start()
                End If
            End If

        End If


        ' Always passed on, so the timer handling never swallows a message.
        MyBase.WndProc(m)

    End Sub

    Public Sub DoActivate()
        Activate()
    End Sub

    Private Sub frmMainRetailTouch_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        If _PopupMenu.Visible Then
            _PopupMenu.Hide()
        End If
    End Sub

    Private Sub frmMainRetailTouch_VisibleChanged(sender As Object, e As System.EventArgs) Handles Me.VisibleChanged
        ' Opens the customer dialog on every show after initialisation, not just the first one.
        If _bInit AndAlso Me.Visible AndAlso _nUIShowCustDlg = 1 Then
            btCstDlg.PerformClick()
        End If
    End Sub

    Public Function RunExit() As Boolean
        ' The port is set to Nothing after closing so a second RunExit does not close it again;
        ' the result is always True.
        If _clsCommPort IsNot Nothing Then
            _clsCommPort.PortClose()
            _clsCommPort = Nothing
        End If
        _bExit = True
        Return True
    End Function

    Public Sub PrepareShow()
        lbBarcodeError.Text = ""

        If (glUsrLevel And enumUsrLevel.LevelCanOpenDrawer) = 0 Then
            btOpenDrawer.Enabled = False
        Else
            btOpenDrawer.Enabled = True
        End If

        If (glUsrLevel And enumUsrLevel.LevelCanPayCash) = 0 Then
            btCash.Enabled = False
        Else
            btCash.Enabled = True
        End If

        ' When the discount button is in use, its enabled state is left as it was.
        If Not _bUseDiscountButton Then
            If (glUsrLevel And enumUsrLevel.LevelCanDoDiscountOverride) = 0 Then
                btAddDiscount.Enabled = False
            Else
                btAddDiscount.Enabled = True
            End If
        End If

        If (glUsrLevel And enumUsrLevel.LevelCanModifySellingPrice) = 0 Then
            btEdit.Enabled = False
        Else
            btEdit.Enabled = True
        End If

        If (glUsrLevel And enumUsrLevel.LevelCanDoSalesInvoice) = 0 Then
            btInvoice.Enabled = False
            btKnockOff.Enabled = False
        Else
            btInvoice.Enabled = True
            btKnockOff.Enabled = True
        End If

        If (gModuleType And enumModuleType.MultiPricing) = 0 Then
            _bMultiPricing = False
        Else
            _bMultiPricing = True
        End If

        If gnAutoLogoutInterval > 0 Then
            ' The setting is in seconds; for example 300 gives 300000 ms.
            tmLogout.Interval = gnAutoLogoutInterval * 1000
            tmLogout.Start()
        End If

        ' Appending "" turns a Nothing name into an empty string.
        lbLoginUser.Text = glUsrName & ""
        Me.Text = gszProjName & " - " & glUsrName

        InitCust()
    End Sub

    Private Sub InitCust()
        ' Needs at least one header row; when no CASH customer exists the header keeps its
        ' customer, but the list is still refreshed.
        If _dtOdrHdr.Rows.Count <> 0 Then
            Dim ds As New System.Data.DataSet
            ' If several customers are named CASH, the one with the lowest cstid is taken.
            mdSQLFillData("select top 1 cstid,cstDispName from TCst  where cstDispName=N'CASH' order by cstid", ds, False, Nothing)
            If ds.Tables(0).Rows.Count > 0 Then
                _dtOdrHdr.Rows(0)("cstid") = ds.Tables(0).Rows(0)("cstid")
                _dtOdrHdr.Rows(0)("cstDispName") = ds.Tables(0).Rows(0)("cstDispName")
                _nCashCstid = CInt(ds.Tables(0).Rows(0)("cstid"))
            End If
            LVRefresh()
        End If
    End Sub

End Class
