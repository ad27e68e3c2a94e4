' Lets a user browse, create, modify and delete customer records by pairing a list control
' (ctlCustList) with a detail control (ctlCustInfo). The detail control holds the edit mode. After
' each button action the form calls DoMode, which reads that mode back and sets button captions,
' enablement and list visibility. ListSel and ShowInfo are public entry points that refresh the
' form for a selected list row. Saving goes either to a cloud save or a local save depending on
' global configuration, and then adds or replaces the list entry.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Public Class frmCustInfo
    Public Enum enumEditType
        TypeView
        TypeNew
        TypeModify
    End Enum

    Private lcEditType As enumEditType
    ''' <summary>
    ''' This must be set before Load runs, because Load copies it into both controls and SaveInfo
    ''' uses it to choose the save path.
    ''' </summary>
    Public _nViewType As mdConst.enumTCstViewType = mdConst.enumTCstViewType.Cst

    ''' <summary>
    ''' Guards DoMode so it does nothing until Load has run InitVal.
    ''' </summary>
    Private lcInitialized As Boolean = False

    Private Sub frmCustInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(frmCustInfo))

        ctlCustInfo.ViewType = _nViewType
        ctlCustInfo.LoadData()

        ctlCustList._nViewType = _nViewType

        'Block KeyCode
        If clsKeyCode.GetKeyCode() = "BkJ8" Then
            Me.gpButton.Enabled = True
        Else
            If (gModuleType And enumModuleType.CustomerCentralized) Then
            ElseIf (clsKeyCode.GetKeyCode() = "AhF7R4") Then
            ElseIf mdUseSyncMember() Then
            Else
                If clsKeyCode.GetKeyCode() = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
                    If gnBchid = 9999 Then
                        If _nViewType = mdConst.enumTCstViewType.Cst Then
                            Me.gpButton.Enabled = False
                        End If
                    End If
                End If
            End If
        End If
        Call InitVal()
        lcInitialized = True
        Call DoMode()
    End Sub

    Private Sub InitVal()
    End Sub

    Private Sub DoMode()
        Dim lid, idx, nBchid As Integer

        If Not lcInitialized Then Exit Sub

        If ctlCustInfo.GetEditType = enumEditType.TypeView Then
            btShowInfo.Visible = True
            ctlCustList.GetSelItem(lid, idx, nBchid)
            ' A zero id means nothing is selected, so the detail panel is hidden and the record
            ' actions are disabled.
            If lid = 0 Then
                ctlCustInfo.Hide()
                btModify.Enabled = False
                btDel.Enabled = False
                btSavePrint.Enabled = False
            Else
                ' Records from a branch other than gnBchid are view-only. Modify, delete and print
                ' stay disabled for them.
                If gnBchid <> nBchid Then
                    btModify.Enabled = False
                    btDel.Enabled = False
                    btSavePrint.Enabled = False
                Else
                    If Me.gpButton.Visible = False Then
                        ctlCustInfo.Visible = False
                    Else
                        ctlCustInfo.Show()
                    End If
                    btModify.Enabled = True
                    ' When customers are centralized, delete is blocked for ordinary branches. For
                    ' example, gnBchid 5 with the CustomerCentralized bit set disables delete,
                    ' while gnBchid 0 or 9999 still allows it.
                    If gnBchid <> 0 AndAlso gnBchid <> 9999 AndAlso (gModuleType And mdConst.enumModuleType.CustomerCentralized) <> 0 Then
                        btDel.Enabled = False
                    Else

                        btDel.Enabled = True
                    End If
                    btSavePrint.Enabled = True
                End If
            End If
            ctlCustList.Visible = True
            btNew.Enabled = True
            btCancelClose.Text = mdTools.mdGetLangString(Me.Name, "Close", "")
            btSavePrint.Text = mdTools.mdGetLangString(Me.Name, "Print", "")
        ElseIf ctlCustInfo.GetEditType = mdConst.enumEditType.TypeNew Then
            btShowInfo.Visible = False
            ctlCustList.Visible = False
            btNew.Enabled = False
            btModify.Enabled = False
            btDel.Enabled = False
            btCancelClose.Text = mdTools.mdGetLangString(Me.Name, "Cancel", "")
            btSavePrint.Text = mdTools.mdGetLangString(Me.Name, "Save", "")
            btSavePrint.Enabled = True
        ElseIf ctlCustInfo.GetEditType = mdConst.enumEditType.TypeModify Then
            btShowInfo.Visible = False
            ctlCustList.Visible = False
            btNew.Enabled = False
            btModify.Enabled = False
            btDel.Enabled = False
            btCancelClose.Text = mdTools.mdGetLangString(Me.Name, "Cancel", "")
            btSavePrint.Text = mdTools.mdGetLangString(Me.Name, "Save", "")
            btSavePrint.Enabled = True
        End If
    End Sub

    Private Sub btNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNew.Click
        ctlCustInfo.EditNew()
        Call DoMode()
    End Sub

    Private Sub btModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btModify.Click
        ' The permission is a bit in glUsrLevel2. When that bit is clear, the handler stops before
        ' the detail control changes mode.
        If (glUsrLevel2 And enumUsrLevel2.LevelCanEditCustomerInfo) = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoPermission", ""), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ctlCustInfo.Modify()
        Call DoMode()
    End Sub

    Private Sub btDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDel.Click
        If (glUsrLevel2 And enumUsrLevel2.LevelCanEditCustomerInfo) = 0 Then
            MsgBox(mdTools.mdGetLangString("Global", "NoPermission", ""), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Deletion is handed to the list control, and DoMode is not called here.
        ctlCustList.DelSelItem()
    End Sub

    Private Sub btCancelClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancelClose.Click
        ' In view mode this button acts as Close. Otherwise it cancels editing and restores the
        ' view layout through DoMode.
        If ctlCustInfo.GetEditType = enumEditType.TypeView Then
            Me.Close()
            Exit Sub
        End If
        ctlCustInfo.EditCancel()
        Call DoMode()
    End Sub

    Private Sub btSavePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSavePrint.Click
        Dim nCustid As Long

        ' Only the Save role acts. When the caption reads Print in view mode, the click has no
        ' effect.
        If ctlCustInfo.GetEditType <> enumEditType.TypeView Then
            If SaveInfo(nCustid) Then
                Call DoMode()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the chosen save call succeeds and the list has been updated. Any
    ''' failed save jumps to L1 and leaves the result False. nCustid receives the id set by the save
    ''' call.
    ''' </summary>
    Private Function SaveInfo(ByRef nCustid As Long) As Boolean
        Dim lid As Long
        Dim nNewid As Boolean
        Dim bFailed As Boolean = False

        ' The mode is read before saving because the list update afterward depends on whether the
        ' record was new.
        If ctlCustInfo.GetEditType = mdConst.enumEditType.TypeNew Then
            nNewid = True
        Else
            nNewid = False
        End If
        If _nViewType = mdConst.enumTCstViewType.Cst Then
            ' With a sync merchant code at branch 0, the record goes to the cloud with the flag
            ' Not gbRunHQMode. Centralized, key-code or sync-member setups also save to the cloud,
            ' with the flag true except at branch 9999. Everything else, including non-Cst views,
            ' saves locally.
            If gszSyncMchtCode <> "" AndAlso gnBchid = 0 Then
                If Not ctlCustInfo.SaveCustOnCloud(nCustid, Not mdConst.gbRunHQMode) Then
                    GoTo L1
                End If
            ElseIf (gModuleType And enumModuleType.CustomerCentralized) OrElse (clsKeyCode.GetKeyCode = "AhF7R4") OrElse (mdUseSyncMember()) Then
                If Not ctlCustInfo.SaveCustOnCloud(nCustid, gnBchid <> 9999) Then
                    GoTo L1
                End If
            Else
                If Not ctlCustInfo.Save(nCustid) Then
                    GoTo L1
                End If
            End If
        Else
            If Not ctlCustInfo.Save(nCustid) Then
                GoTo L1
            End If
        End If

        ' New records are appended to the list, and modified ones replace their existing entry.
        If nNewid Then
            ctlCustList.AddItem(nCustid)
        Else
            ctlCustList.ReplaceItem(nCustid, lid)
        End If

        bFailed = True
L1:
        SaveInfo = bFailed
    End Function

    Public Sub ListSel(ByVal lid As Integer, ByVal szCustName As String, ByVal nBchid As Integer)
        ' DoMode runs first, so the buttons reflect the selection read through GetSelItem before
        ' the details are shown.
        Call DoMode()
        ctlCustInfo.DispDetail(lid, nBchid)
    End Sub

    Public Sub ListDblClick(ByVal lid As Integer, ByVal szColName As String)

    End Sub
    Public Sub ShowInfo(ByVal bShow As Boolean)
        ' While the button group is collapsed, the detail panel stays hidden whatever bShow is,
        ' but the record buttons still follow bShow.
        If Me.gpButton.Visible = False Then
            ctlCustInfo.Visible = False
        Else
            ctlCustInfo.Visible = bShow
        End If
        btModify.Enabled = bShow
        btDel.Enabled = bShow
        btSavePrint.Enabled = bShow
    End Sub

    Private Sub frmCustInfo_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

    End Sub

    ''' <summary>
    ''' Toggles between the split layout and a full-width list. For example, with ClientSize.Width
    ''' 800, a button width of 20 and a list Left of 5, the collapsed layout puts the button at 780
    ''' and makes the list 772 wide, leaving a 3-pixel gap.
    ''' </summary>
    Private Sub btShowInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btShowInfo.Click
        If Me.gpButton.Visible = False Then
            Me.gpButton.Visible = True
            Me.ctlCustInfo.Visible = True
            btShowInfo.Left = ctlCustInfo.Left - btShowInfo.Width
            btShowInfo.Text = ">"
            ctlCustList.Width = btShowInfo.Left - 3 - ctlCustList.Left
        Else
            Me.gpButton.Visible = False
            Me.ctlCustInfo.Visible = False
            btShowInfo.Left = Me.ClientSize.Width - btShowInfo.Width
            btShowInfo.Text = "<"
            ctlCustList.Width = Me.ClientSize.Width - 3 - ctlCustList.Left - btShowInfo.Width
        End If
    End Sub
End Class
