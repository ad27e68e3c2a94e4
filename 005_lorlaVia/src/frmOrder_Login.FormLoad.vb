' Prepares the login screen on load, stretching the form over the whole screen that contains
' gptScreenPoint and then setting up its controls from registry values and global flags.
' mdVerifyTime is checked early; when it returns False the form closes and no later step runs.
' After that come initial values, the optional system update, the number pad, logo, clock, version
' text, backup notice and VFD. Then come the fingerprint link, the shutdown and sync buttons, and
' an optional printer monitor and second-screen form. The key code's expiry result decides last
' whether the expiry label shows and what it says.
Partial Public Class frmOrder_Login
    Inherits System.Windows.Forms.Form


#Region "Form Load"
    Private Sub frmOrder_Login_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = "Order Login"
        mdTools.mdChgCulture(Me, GetType(frmOrder_Login))

        'EventLogging
        mdUtil.mdEventLogging(Me, True)

        'Set Form location
        Dim scn As Screen = Screen.FromPoint(gptScreenPoint)
        ' Size comes from the full Bounds, not WorkingArea, so the taskbar strip is covered too;
        ' for example, a screen from Left 1920 to Right 3840 gives a width of 1920.
        Me.SetBounds(scn.Bounds.Left, scn.Bounds.Top, scn.Bounds.Right - scn.Bounds.Left, scn.Bounds.Bottom - scn.Bounds.Top)

        If mdRegistry.mdRegGetLocalMachineString("WindowsMinimum", "0") = "1" Then
            clsShare.MinimizedWindow(Me)
        End If

        'check run mode
        If mdTools.mdVerifyTime() = False Then
            Me.Close()
            ' Exiting right after Close keeps the rest of the setup from running on a form that is
            ' closing.
            Exit Sub
        End If

        'Load Init Value
        LoadInitVal()

        'Auto sync update
        If _bAutoSyncErrFlag Then
            DoSystemUpdate()
        End If

        ' The pad is bound to txtPw before the box is cleared.
        CtlPadNum1.TextBoxControl = txtPw
        CtlPadNum1.KeyDot = False
        Me.txtPw.Text = ""

        ' A relative file name is resolved against the current working directory.
        If System.IO.File.Exists("login_logo.png") Then
            Me.pnlBanner.BackgroundImage = Image.FromFile("login_logo.png")
        End If

        If _bShowClock Then
            lbClock.Visible = True
            tmClock.Start()
        Else
            lbClock.Visible = False
        End If

        Me.Text = gszProjName
        lbDemoMode.Visible = (gProgramMode = enumProgramMode.Demo)

        Dim szVersion As String = "File Version: " & CStr(1468) & vbCrLf
        szVersion &= "Android Version: 1.0.0.18"

        txtVersion.Text = szVersion

        If _bBackupLastFlash Then
            lbLastBackup.Visible = True
            lbLastBackup.Text = _szLastBackupMsg
            tmFlash.Start()
        Else
            lbLastBackup.Visible = False
        End If

        'VFD顯示
        ShowVFD()

        ConnectFingerPnt()

        ' The default of "1" keeps the button; any value that is not numerically 1 hides it, and
        ' "1.0" still counts as 1.
        If CDbl(mdRegistry.mdRegGetLocalMachineString("AllowShutdown", "1")) <> 1 Then
            btShutDown.Visible = False
        End If

        If clsPkgCtrl.ChkPkg(Me, enumSubPkg.PrinterMonitorSupport, False) = True Then
            ' The monitor is created only when the package check passes and the startup type is
            ' one of these four kinds.
            If gStartUpType = enumStartUpType.POS_Rtl_PLU Or gStartUpType = enumStartUpType.POS_Barcode Or gStartUpType = enumStartUpType.POS_Retail Or gStartUpType = enumStartUpType.POS_WithProp Then
                _gcPntMon = New clsPntMon
            End If
        End If

        '雙顯示器連接
        Dim szDualScreen As String = mdRegistry.mdRegGetLocalMachineString("DualScreen", "")

        ' An empty value or "0" turns the second screen off; any other value turns it on.
        If Not (szDualScreen = "" Or szDualScreen = "0") Then
            Dim AllScrs As Screen() = Screen.AllScreens
            Dim Scn1 As Screen = Nothing
            Dim Scn2 As Screen = Nothing

            ' Only exactly two screens are handled, with the primary as Scn1 and the other as
            ' Scn2; one or three screens skip all of this.
            If AllScrs.Length = 2 Then
                For Each ScnItem As Screen In AllScrs
                    If ScnItem.Primary Then     'Scn1 / Notebook
                        Scn1 = ScnItem
                    Else                    'Scn2 / USB Second Monitor
                        Scn2 = ScnItem
                    End If
                Next

                ' The flag is set only when the primary is at least as wide and as tall, so
                ' 1920x1080 against 1366x768 sets it and the reverse does not; the second form
                ' opens either way.
                If Scn1.Bounds.Width >= Scn2.Bounds.Width Then
                    If Scn1.Bounds.Height >= Scn2.Bounds.Height Then
                        gbShowDualScreenBtn = True
                    End If
                End If

                _gfDualScreen = New frmDualScreen
                _gfDualScreen._Scn2 = Scn2.WorkingArea
                _gfDualScreen.Show()
            End If
        End If


        If mdRegistry.mdRegGetLocalMachineString("ShowShortCutKey", "0") = "1" Then
            btFormOrder.Text = "F1 " & btFormOrder.Text
            ' Prefixed captions get smaller fonts, two points less for F1 and three less for F3,
            ' while F2 keeps its size.
            btFormOrder.Font = New Font(btFormOrder.Font.Name, btFormOrder.Font.SizeInPoints - 2, btFormOrder.Font.Style)
            btFormMain.Text = "F2 " & btFormMain.Text
            btFormMain.Font = New Font(btFormMain.Font.Name, btFormMain.Font.SizeInPoints, btFormMain.Font.Style)
            btFormExit.Text = "F3 " & btFormExit.Text
            btFormExit.Font = New Font(btFormExit.Font.Name, btFormExit.Font.SizeInPoints - 3, btFormExit.Font.Style)
        End If


        If mdConst.mdUseSyncMember Then
            btSync.Visible = True
        Else
            If gnBchid = 9999 OrElse gszSyncMchtCode = "" Then   'Data Center
                btSync.Visible = False
            Else
                btSync.Visible = True
            End If
        End If

        'Check Key Code and Display Expired Date
        Dim bIsExp As Boolean
        Dim dtTrailExpDate As DateTime
        Dim nModuleType As Integer

        ' The three locals are read only when this returns True; otherwise the label is hidden.
        If clsKeyCode.GetRegExpDate(bIsExp, dtTrailExpDate, nModuleType) Then
            Dim szPkgName = clsPkgCtrl.GetPkgName(CType(nModuleType, enumModuleType))

            If bIsExp Then
                lbDateExpired.Visible = True

                ' A DateTime equal to Nothing is its default value, so no expiry date means the
                ' trial text.
                If dtTrailExpDate = Nothing Then
                    lbDateExpired.Text = "Trial Version : Max 300 Transactions"
                Else

                    If szPkgName.ToLower.StartsWith("cloud") Then
                        ' Cloud packages show the notice only from 15 days before expiry onward;
                        ' 20 days away hides the label, 10 days shows it.
                        If dtTrailExpDate.AddDays(-15) < Now Then
                            lbDateExpired.Text = "This software will be Expired on " & dtTrailExpDate.ToString("dd/MM/yyyy")
                        Else
                            lbDateExpired.Visible = False
                        End If
                    Else
                        lbDateExpired.Text = "This software will be Expired on " & dtTrailExpDate.ToString("dd/MM/yyyy")
                    End If
                End If
            Else
                lbDateExpired.Visible = False
            End If
        Else
            lbDateExpired.Visible = False
        End If
    End Sub
#End Region

End Class
