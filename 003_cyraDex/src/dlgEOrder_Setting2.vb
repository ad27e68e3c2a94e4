' Loads and saves the branch's eOrder settings, which are kept in three TCommon rows: a printer
' record (JSON, or a bare printer name), a bit-flag integer, and a cashier username. DisplayDetail
' reads all three rows in one batched query and fills the controls from them. Save builds a single
' transactional SQL batch that checks the cashier user, updates the three rows and ends in a
' success marker. The result type tells Save whether the batch succeeded or returned an error
' message.
Imports Newtonsoft.Json

Public Class dlgEOrder_Setting2

    ''' <summary>
    ''' Placeholder put into both password boxes on load.
    ''' </summary>
    Const _szDummyPw = "~![}{~%*"

    Private Sub dlgEOrder_Setting2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = "eOrder Setting"
        mdUtil.mdEventLogging(Me, True)

        ' DisplayDetail has already logged and shown any error, so the dialog closes instead of
        ' showing blank settings.
        If DisplayDetail() = False Then
            Me.Close()
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        If Save() = True Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Function DisplayDetail() As Boolean
        Dim bRet As Boolean = False

        Try

            mdUtil.mdWait(True)

            Dim sSQLCmd As String = ""
            Dim dsDispDetl As New DataSet

            ' The three SELECTs come back as Tables(0), (1) and (2) in this order. ISNULL turns a
            ' NULL column into '' or 0, while a missing row gives an empty table, which the
            ' Rows.Count checks skip.
            sSQLCmd += " SELECT ISNULL(comString,'') FROM TCommon WHERE comid=" & CStr(mdCommonIDRef.eCommonID.eOrderListener) & " and bchid=" & CStr(gnBchid) & vbCrLf
            sSQLCmd += " SELECT ISNULL(comInt64,0) FROM TCommon WHERE comid=" & CStr(mdCommonIDRef.eCommonID.eOrderSetting) & " and bchid=" & CStr(gnBchid) & vbCrLf

            sSQLCmd += " SELECT ISNULL(comString,'') FROM TCommon WHERE comid=" & CStr(mdCommonIDRef.eCommonID.eOrderCashierUsername) & " and bchid=" & CStr(gnBchid) & vbCrLf

            mdSqlComm.mdSQLFillData(sSQLCmd, dsDispDetl, False, Nothing)

            If dsDispDetl.Tables(0).Rows.Count > 0 Then
                DoEorderPrinter(dsDispDetl.Tables(0).Rows(0)(0))
            End If

            If dsDispDetl.Tables(1).Rows.Count > 0 Then
                DoEorderSetting(dsDispDetl.Tables(1).Rows(0)(0))
            End If

            If dsDispDetl.Tables(2).Rows.Count > 0 Then
                txtCashierUsername.Text = dsDispDetl.Tables(2).Rows(0)(0)
            End If

            txtSettingPwd.Text = _szDummyPw
            txtSettingConPwd.Text = _szDummyPw

            ' Setting Checked to the value it already has raises no CheckedChanged event, so the
            ' handlers are called directly to sync the Enabled state of the dependent checkboxes.
            ckUseDynamicQRCode_CheckedChanged(Nothing, Nothing)
            ckAutoSend_CheckedChanged(Nothing, Nothing)

            bRet = True

        Catch ex As Exception
            clsCommon.LogException("dlgEOrder_Setting.DisplayDetail.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            mdUtil.mdWait(False)
        End Try

        Return bRet

    End Function

    Private Sub DoEorderPrinter(Value As String)

        ' A non-JSON value is treated as a bare printer name with every order type enabled. For
        ' example, "Kitchen1" gives name Kitchen1 and all four boxes ticked.
        If clsCommon.IsValidJson(Value) Then
            ' Without a target type Json.NET returns a JObject. Item looks up each key, and the
            ' late-bound assignments convert the tokens to String or Boolean.
            Dim vData = JsonConvert.DeserializeObject(Value)
            txtOrderRcvPntName.Text = vData.Item("printer")
            ckOrderRcvScanOrder.Checked = vData.Item("scanorder")
            ckOrderRcvDineIn.Checked = vData.Item("dinein")
            ckOrderRcvPickup.Checked = vData.Item("pickup")
            ckOrderRcvDelivery.Checked = vData.Item("delivery")
        Else
            txtOrderRcvPntName.Text = Value
            ckOrderRcvScanOrder.Checked = True
            ckOrderRcvDineIn.Checked = True
            ckOrderRcvPickup.Checked = True
            ckOrderRcvDelivery.Checked = True
        End If
    End Sub

    Private Function GetEorderPrinter() As String
        Return JsonConvert.SerializeObject(New With {.printer = txtOrderRcvPntName.Text, .scanorder = ckOrderRcvScanOrder.Checked, .dinein = ckOrderRcvDineIn.Checked, .pickup = ckOrderRcvPickup.Checked, .delivery = ckOrderRcvDelivery.Checked})
    End Function

    ''' <summary>
    ''' Bits: 1 auto-send, 2 hide amount, 4 dynamic QR, 8 preview QR, 16 send to kitchen when table
    ''' exists, 32 print receipt on full payment. For example, 13 (1+4+8) ticks auto-send, dynamic
    ''' QR and preview. GetEorderSetting rebuilds the same value.
    ''' </summary>
    Private Sub DoEorderSetting(lType As Long)

        ckAutoSend.Checked = (lType And &H1) <> 0
        ckOdrRevNoShowAmount.Checked = (lType And &H2) <> 0
        ckUseDynamicQRCode.Checked = (lType And &H4) <> 0
        ckPreviewQRCode.Checked = (lType And &H8) <> 0
        ckSendKtnWhenTableExists.Checked = (lType And &H10) <> 0
        ckPrintRcpWhenFullPayment.Checked = (lType And &H20) <> 0
    End Sub

    Private Function GetEorderSetting() As Long
        Dim nRet As Long = 0
        If ckAutoSend.Checked = True Then nRet = nRet Or &H1
        If ckOdrRevNoShowAmount.Checked = True Then nRet = nRet Or &H2
        If ckUseDynamicQRCode.Checked = True Then nRet = nRet Or &H4
        If ckPreviewQRCode.Checked = True Then nRet = nRet Or &H8
        If ckSendKtnWhenTableExists.Checked = True Then nRet = nRet Or &H10
        If ckPrintRcpWhenFullPayment.Checked = True Then nRet = nRet Or &H20
        Return nRet
    End Function

    Private Function Save() As Boolean
        Dim bRet As Boolean = False
        Dim sSQLCmd As String = ""

        Try

            mdUtil.mdWait(True)

            ' A blank username skips the check and is saved as an empty string.
            If txtCashierUsername.Text.Trim <> "" Then
                ' If the user is missing, the batch selects this message and RETURN stops it
                ' before any update, so the message string becomes objRet.
                sSQLCmd += " IF NOT EXISTS (SELECT * FROM TUser WHERE usrName=N'" & mdDBUtil.mdSQLMkStr(txtCashierUsername.Text.Trim) & "' AND usrActive=1) BEGIN SELECT 'The cashier username you entered is not found in the user account.' RETURN END " & vbCrLf
            End If

            mdSqlTSql.mdSQLTransSet(sSQLCmd, "TCommon", "comString=N'" & mdDBUtil.mdSQLMkStr(GetEorderPrinter) & "'", "comid=" & CStr(mdCommonIDRef.eCommonID.eOrderListener) & " and bchid=" & CStr(gnBchid))
            mdSqlTSql.mdSQLTransSet(sSQLCmd, "TCommon", "comInt64=" & GetEorderSetting() & "", "comid=" & CStr(mdCommonIDRef.eCommonID.eOrderSetting) & " and bchid=" & CStr(gnBchid))
            mdSqlTSql.mdSQLTransSet(sSQLCmd, "TCommon", "comString=N'" & mdDBUtil.mdSQLMkStr(txtCashierUsername.Text.Trim) & "'", "comid=" & CStr(mdCommonIDRef.eCommonID.eOrderCashierUsername) & " and bchid=" & CStr(gnBchid))

            ' Only reached when no earlier RETURN fired, so an integer 1 marks success.
            sSQLCmd += " SELECT 1"

            Dim objRet = mdSqlComm.mdSQLTransEndRet(sSQLCmd, False)

            If TypeOf objRet Is Integer Then

                If gbUseCloudMode Then
                    ' In cloud mode the same batch is run again, with True as the second argument.
                    mdSqlComm.mdSQLTransEndRet(sSQLCmd, True)
                End If

                ' The restart is only triggered after the batch succeeds.
                SharedMemory.TriggerRestartService()
                bRet = True
            Else
                MsgBox(objRet, MsgBoxStyle.Exclamation)
            End If


        Catch ex As Exception
            ' Exceptions are only logged, with no message box. Save returns False, so the dialog
            ' stays open.
            clsCommon.LogException("dlgEOrder_Setting.Save.Error : ", ex, "")
        Finally
            mdUtil.mdWait(False)
        End Try


        Return bRet

    End Function

    Private Sub ckUseDynamicQRCode_CheckedChanged(sender As Object, e As EventArgs) Handles ckUseDynamicQRCode.CheckedChanged
        ckPreviewQRCode.Enabled = ckUseDynamicQRCode.Checked
    End Sub

    Private Sub ckAutoSend_CheckedChanged(sender As Object, e As EventArgs) Handles ckAutoSend.CheckedChanged
        ckSendKtnWhenTableExists.Enabled = ckAutoSend.Checked
    End Sub
End Class
