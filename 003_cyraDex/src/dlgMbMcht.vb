''' <summary>
''' The merchant's dialogs with the member service, one per loyalty menu item: the redeem items
''' members can choose (MMRdmInfoGetList, saved back with MMMchtRdmInfoSet), a message pushed to the
''' members of the given phone numbers (MMMchtSendPushMsg), the receipts of this shop not yet sent
''' (clsMbUploadRcpTrn, MMMchtTrnRcp) and the product activation request (MMActivation), whose answer
''' is shown and not stored.
''' </summary>
Public Class dlgMbMcht

    ''' <summary>
    ''' The caller picks the mode through _DialogType. With TypeNon, only the read-only message box
    ''' shows and OK just closes the dialog.
    ''' </summary>
    Public Enum enumDialogType
        TypeNon
        TypeRdmItem
        TypeSendMsg
        TypeRcpMsg
        TypeActivate
    End Enum

    ''' <summary>
    ''' Must be set before the form loads, because Load and OK both branch on it.
    ''' </summary>
    Public _DialogType As enumDialogType
    ''' <summary>
    ''' Its first table is bound to the grid in redeem mode, and its XML is sent back on OK.
    ''' </summary>
    Private _dsRdm As New dsMMember

    Private Sub dlgMbMcht_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        ' The grid shows only in redeem mode and the phone box only for push messages. Every other
        ' mode shows the message box, which is editable only for push messages.
        dgLV.Visible = (_DialogType = enumDialogType.TypeRdmItem)
        lbPhone.Visible = (_DialogType = enumDialogType.TypeSendMsg)
        txtPhone.Visible = lbPhone.Visible
        lbMsg.Visible = Not dgLV.Visible
        txtMsg.Visible = lbMsg.Visible
        txtMsg.ReadOnly = (_DialogType <> enumDialogType.TypeSendMsg)

        Select Case _DialogType
            Case enumDialogType.TypeRdmItem
                Try
                    Dim ds As DataSet = NewSvc().MMRdmInfoGetList(mdTools.mdGetVersion(), clsCommon.GetMchtCode())
                    ' MissingSchemaAction.Ignore keeps only the columns the typed table already
                    ' defines.
                    If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then _dsRdm.Tables(0).Merge(ds.Tables(0), False, MissingSchemaAction.Ignore)
                Catch ex As Exception
                    clsCommon.LogException("dlgMbMcht.MMRdmInfoGetList : ", ex, "")
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                End Try
                ' Runs even after a failed fetch, so the grid is always bound, with an empty table
                ' in that case.
                _dsRdm.AcceptChanges()
                dgLV.DataSource = _dsRdm.Tables(0)
                dgLV.Columns("mchtrdminfid").Visible = False
            Case enumDialogType.TypeRcpMsg
                txtMsg.Text = mdTools.mdGetLangString(Me.Name, "UploadReceipt", "Send the receipts of this shop that are not yet sent to the member service.")
            Case enumDialogType.TypeActivate
                txtMsg.Text = clsCommon.GetCompName() & vbCrLf & clsCommon.GetMchtCode()
        End Select
    End Sub

    ''' <summary>
    ''' Each call creates a new proxy whose URL comes from mdGetMemberWebSvcURL, which starts from
    ''' the proxy's default URL.
    ''' </summary>
    Private Function NewSvc() As MemberWebSvc.Service1
        Dim wsvc As New MemberWebSvc.Service1
        wsvc.Url = mdGetMemberWebSvcURL(wsvc.Url)
        Return wsvc
    End Function

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Dim szRet As String = ""
        mdUtil.mdWait(True)
        Try
            Select Case _DialogType
                Case enumDialogType.TypeRdmItem
                    dgLV.EndEdit()
                    ' Pushes any pending cell edit into _dsRdm so that GetXml includes it.
                    BindingContext(dgLV.DataSource).EndCurrentEdit()
                    szRet = NewSvc().MMMchtRdmInfoSet(mdTools.mdGetVersion(), clsCommon.GetMchtCode(), _dsRdm.GetXml())
                Case enumDialogType.TypeSendMsg
                    ' An empty message sends nothing and keeps the dialog open.
                    If txtMsg.Text.Trim = "" Then
                        mdUtil.mdWait(False)
                        Exit Sub
                    End If
                    szRet = NewSvc().MMMchtSendPushMsg(mdTools.mdGetVersion(), txtPhone.Text.Trim, "", clsCommon.GetMchtCode(), txtMsg.Text.Trim)
                Case enumDialogType.TypeRcpMsg
                    ' szRet stays empty here, so the dialog closes with OK after the upload.
                    clsMbUploadRcpTrn.Run()
                Case enumDialogType.TypeActivate
                    szRet = NewSvc().MMActivation(mdTools.mdGetVersion(), clsCommon.GetCompName(), clsCommon.GetMchtCode(), clsHWUniqueCode.GetHash, "", 0, "")
                    MsgBox(szRet, MsgBoxStyle.Information)
            End Select
        Catch ex As Exception
            mdUtil.mdWait(False)
            clsCommon.LogException("dlgMbMcht." & _DialogType.ToString & " : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        End Try
        mdUtil.mdWait(False)
        ' Replies are judged by their text: any reply containing "error", in any case, is shown as
        ' a warning and keeps the dialog open.
        If szRet.ToLower.Contains("error") Then
            MsgBox(szRet, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
