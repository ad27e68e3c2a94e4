' Loads one merchant's eOrder configuration from the API, plus two TCommon rows, into the dialog's
' controls, and on OK writes everything back. The two TCommon rows are updated through a SQL
' transaction, the full configuration is posted as JSON to EditMchtConfig, and changed logo or
' banner images are then uploaded. The dataset from DisplayDetail stays in dsMcht: Save reads
' values from it that have no text box, and the refund policy editor writes into it. The image
' buttons set dirty and delete flags and byte arrays that only SaveLogo consumes. Option bits are
' unpacked in DisplayDetail and repacked in Save with the same bit values, so the two must stay in
' step.
Imports System.Net
Imports Newtonsoft.Json.Linq

Public Class dlgEOrder_Setting
    ''' <summary>
    ''' Row 0 of its "ListOfMcht" table fills the form. Save reads it again for "kr" and "tw", and
    ''' btRefundPolicy_Click writes "tw" into it, so it must be loaded before Save runs.
    ''' </summary>
    Dim dsMcht As DataSet
    ''' <summary>
    ''' Placeholder shown in both password boxes. If it is still there at save time, an empty string
    ''' is sent under "on" instead of the placeholder text.
    ''' </summary>
    Const _szDummyPw As String = "~![}{~%*"
    ''' <summary>
    ''' Set by the add and delete buttons. SaveLogo returns without any upload when both are False.
    ''' </summary>
    Dim _bIsLogoDirty As Boolean = False
    Dim _bIsBannerDirty As Boolean = False
    ''' <summary>
    ''' Bytes produced by the crop or resize helpers when an image is picked. They are what SaveLogo
    ''' uploads, together with the matching file name fields.
    ''' </summary>
    Dim _byteImgLogo As Byte()
    Dim _byteImgBanner As Byte()
    Dim _szLogoFileName As String = ""
    Dim _szBannerFileName As String = ""
    ''' <summary>
    ''' Set only by the delete buttons. SaveLogo reports a deletion only if the picture box is also
    ''' still empty at save time.
    ''' </summary>
    Dim _bIsLogoDel As Boolean = False
    Dim _bIsBannerDel As Boolean = False
    ''' <summary>
    ''' Loaded from "bl" and "bm", changed only through the location dialog, and sent back unchanged
    ''' otherwise.
    ''' </summary>
    Dim _dblLocX As Double = 0
    Dim _dblLocY As Double = 0

    Private Sub dlgEOrder_Setting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "eOrder Setting"
        mdUtil.mdEventLogging(Me, True)
        ' Hidden boxes still get their Checked state from bits 1 and 8 and are read again in Save,
        ' so those bits survive a save untouched.
        ckOptNeedPayment.Visible = False
        ckOptFoodCourtMode.Visible = False

        ' The item index is the stored "oy" value, so these twelve entries cover values 0 to 11.
        ' DisplayDetail sets SelectedIndex directly from the data.
        cbRoundAmtType.Items.Add("Type 0")
        cbRoundAmtType.Items.Add("Type 1")
        cbRoundAmtType.Items.Add("Type 2")
        cbRoundAmtType.Items.Add("Type 3")
        cbRoundAmtType.Items.Add("Type 4")
        cbRoundAmtType.Items.Add("Type 5")
        cbRoundAmtType.Items.Add("Type 6")
        cbRoundAmtType.Items.Add("Type 7")
        cbRoundAmtType.Items.Add("Type 8")
        cbRoundAmtType.Items.Add("Type 9")
        cbRoundAmtType.Items.Add("Type 10")
        cbRoundAmtType.Items.Add("Type 11")

        ' Closing from Load when DisplayDetail returns False dismisses the dialog before the user
        ' can edit or save incomplete data.
        If Not DisplayDetail() Then Close()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The dialog closes only when Save returns True. On failure it stays open with the user's
        ' edits intact.
        If Save() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True only when every value has been loaded. Any exception is logged, shown in a
    ''' message box, and leaves the result False. mdWait(True) is paired with mdWait(False) in the
    ''' Finally block.
    ''' </summary>
    Private Function DisplayDetail() As Boolean
        DisplayDetail = False

        mdUtil.mdWait(True)
        Try
            dsMcht = clsApiSvc.GetMchtConfig(gszEOderMchtCode)
            ' Exit Try with no dataset leaves the result False, so Load closes the dialog.
            If dsMcht Is Nothing Then Exit Try

            Dim szSQL As String = ""
            Dim dsEorder As New DataSet

            szSQL = ""
            ' Both SELECTs run in one batch and come back as two tables. Table 0 holds the comid
            ' 176 string and Table 1 the comid 26 number, with ISNULL turning a null into 0. The
            ' same comid and bchid pairs are the WHERE clauses in Save.
            szSQL += " SELECT comString FROM TCommon WHERE comid=" & 176 & " and bchid=" & gnBchid
            szSQL += " SELECT ISNULL(comInt64,0) FROM TCommon WHERE comid=" & 26 & " and bchid=" & gnBchid
            mdSqlComm.mdSQLFillData(szSQL, dsEorder, False, Nothing)

            If dsEorder.Tables(0).Rows.Count > 0 Then
                txtOrderRcvPntName.Text = dsEorder.Tables(0).Rows(0).Item(0)
            End If

            If dsEorder.Tables(1).Rows.Count > 0 Then
                DoEorderSetting(dsEorder.Tables(1).Rows(0).Item(0))
            End If

            ' Every read below assumes ListOfMcht has a row 0 and every named column. A missing
            ' row or column, or a DBNull that cannot convert, throws and ends in the Catch block
            ' with nothing further loaded.
            _dblLocX = dsMcht.Tables("ListOfMcht").Rows(0).Item("bl")
            _dblLocY = dsMcht.Tables("ListOfMcht").Rows(0).Item("bm")

            ' A stored value outside 0 to 11 throws ArgumentOutOfRangeException, which is caught
            ' like any other load error.
            cbRoundAmtType.SelectedIndex = dsMcht.Tables("ListOfMcht").Rows(0).Item("oy")
            ' "##0.#" shows at most one decimal place, so 10 displays as "10" and 6.5 as "6.5".
            txtSvcChr.Text = mdVal(dsMcht.Tables("ListOfMcht").Rows(0).Item("oe")).ToString("##0.#")
            txtTax.Text = mdVal(dsMcht.Tables("ListOfMcht").Rows(0).Item("od")).ToString("##0.#")
            txtWhatappReplyMsg.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("rt")
            txtNoItemMsg.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("sh")
            txtPriceRateMsg.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("ov")
            txtChatAccTokenDI.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("jx")
            txtSenderTokenDI.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("bp")
            txtChatAccTokenTA.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("tn")
            txtSenderTokenTA.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("to")
            txtChatAccTokenDV.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("tp")
            txtSenderTokenDV.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("tq")
            txtChatAccTokenSO.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("tr")
            txtSenderTokenSO.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("ts")

            txtTitle.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("ez")
            txtAboutUs.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("ks")
            txtWebsite.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("sc")
            txtName.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("oz")
            txtEmail.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("ly")
            txtPhone.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("y")
            txtAddress.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("en")
            txtPostcode.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("rj")
            txtCity.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("ri")
            txtState.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("rk")
            txtCountry.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("ho")

            ' Enabled is set explicitly here because assigning Checked raises CheckedChanged only
            ' when the value actually changes. A stored False on an unchecked box would otherwise
            ' leave its text box enabled.
            ckCanScanAndOrder.Checked = dsMcht.Tables("ListOfMcht").Rows(0).Item("ok")
            txtBtnNameScanOrder.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("si")
            txtBtnNameScanOrder.Enabled = ckCanScanAndOrder.Checked

            ckDineIn.Checked = dsMcht.Tables("ListOfMcht").Rows(0).Item("mo")
            txtBtnNameDineIn.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("se")
            txtBtnNameDineIn.Enabled = ckDineIn.Checked

            ckTakeAway.Checked = dsMcht.Tables("ListOfMcht").Rows(0).Item("mp")
            txtBtnNameTakeAway.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("sf")
            txtBtnNameTakeAway.Enabled = ckTakeAway.Checked

            ckDelivery.Checked = dsMcht.Tables("ListOfMcht").Rows(0).Item("mq")
            txtBtnNameDelivery.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("sg")
            txtBtnNameDelivery.Enabled = ckDelivery.Checked

            ' The amount format gives two decimals with grouping, so 1234.5 becomes "1,234.50" and
            ' -3 becomes "-3.00".
            txtMinDsptAmtDineIn.Text = mdVal(dsMcht.Tables("ListOfMcht").Rows(0).Item("ms")).ToString("#,##0.00;-#,##0.00")
            txtMinDsptPerDineIn.Text = mdVal(dsMcht.Tables("ListOfMcht").Rows(0).Item("mt")).ToString("##0.#")
            txtMinDsptAmtTakeAway.Text = mdVal(dsMcht.Tables("ListOfMcht").Rows(0).Item("tc")).ToString("#,##0.00;-#,##0.00")
            txtMinDsptPerTakeAway.Text = mdVal(dsMcht.Tables("ListOfMcht").Rows(0).Item("td")).ToString("##0.#")
            txtMinDsptAmtDelivery.Text = mdVal(dsMcht.Tables("ListOfMcht").Rows(0).Item("te")).ToString("#,##0.00;-#,##0.00")
            txtMinDsptPerDelivery.Text = mdVal(dsMcht.Tables("ListOfMcht").Rows(0).Item("tf")).ToString("##0.#")
            txtMinDsptAmtScanOrder.Text = mdVal(dsMcht.Tables("ListOfMcht").Rows(0).Item("ta")).ToString("#,##0.00;-#,##0.00")
            txtMinDsptPerScanOrder.Text = mdVal(dsMcht.Tables("ListOfMcht").Rows(0).Item("tb")).ToString("##0.#")

            ckPropShowTa.Checked = dsMcht.Tables("ListOfMcht").Rows(0).Item("tj")
            txtPropTaName.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("tk")

            txtTeleportEmail.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("ty")
            txtTeleportPwd.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("tz")
            txtDvMsg.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("rl")

            ' NumericUpDown throws if the stored value lies outside the control's Minimum and
            ' Maximum. The error is caught and the load fails.
            updnDvPrepareTime.Value = dsMcht.Tables("ListOfMcht").Rows(0).Item("tx")

            txtDeliveryCharges.Text = mdVal(dsMcht.Tables("ListOfMcht").Rows(0).Item("rs")).ToString("#,##0.00;-#,##0.00")
            txtSchdTimeMsg.Text = dsMcht.Tables("ListOfMcht").Rows(0).Item("ua")
            updnReminder.Value = dsMcht.Tables("ListOfMcht").Rows(0).Item("ub")

            ' Both boxes show the placeholder so the confirm check in Save passes when the user
            ' leaves the password alone.
            txtSettingPwd.Text = _szDummyPw
            txtSettingConPwd.Text = _szDummyPw

            'ol : option flag
            Dim lFlag As Long = mdVal(dsMcht.Tables("ListOfMcht").Rows(0).Item("ol"))

            ' Each bit maps to one box. For example, 130 is 128 plus 2, so only ckOptAskLogin and
            ' ckTakeAwayNoSvcChg end up checked.
            ckOptNeedPayment.Checked = (lFlag And 1) <> 0
            ckOptAskLogin.Checked = (lFlag And 2) <> 0
            ckOptScanOrderEnterInfo.Checked = (lFlag And 4) <> 0
            ckOptFoodCourtMode.Checked = (lFlag And 8) <> 0
            ckOptCatTabDoNotShowAllBtn.Checked = (lFlag And 16) <> 0
            ckOptNoReservation.Checked = (lFlag And 32) <> 0
            ckOptDoNotShowRemarksOnItemDetail.Checked = (lFlag And 64) <> 0
            ckTakeAwayNoSvcChg.Checked = (lFlag And 128) <> 0
            ckDeliveryNoSvcChg.Checked = (lFlag And 256) <> 0
            ckOrderSummaryShowSubtotal.Checked = (lFlag And 512) <> 0

            'uh : custom info
            Dim lInfoFlag As Long = mdVal(dsMcht.Tables("ListOfMcht").Rows(0).Item("uh"))

            ' Any nonzero value turns custom info on. The individual boxes are set only for a
            ' positive value, and when it is 0 they keep their designer state.
            ckUseCustomInfo.Checked = (lInfoFlag <> 0)
            If lInfoFlag > 0 Then
                ckShowName.Checked = (lInfoFlag And 1) <> 0 'enumShowName
                ckShowEmail.Checked = (lInfoFlag And 2) <> 0 'enumShowEmail
                ckShowPhone.Checked = (lInfoFlag And 4) <> 0 'enumShowPhone
                ckShowMemo.Checked = (lInfoFlag And 8) <> 0 'enumShowMemo
                ckNameRequired.Checked = (lInfoFlag And 16) <> 0 'enumNameRequired
                ckEmailRequired.Checked = (lInfoFlag And 32) <> 0 'enumEmailRequired
                ckPhoneRequired.Checked = (lInfoFlag And 64) <> 0 'enumPhoneRequired
                ckMemoRequired.Checked = (lInfoFlag And 128) <> 0 'enumMemoRequired

            End If
            ' Calling the handler directly applies the Enabled rules even when no Checked value
            ' changed above and no event fired.
            ckUseCustomInfo_CheckedChanged(Nothing, Nothing)

            'Logo
            If dsMcht.Tables("ListOfMcht").Rows(0).Item("mv") <> "" Then
                Dim bitmapImage As Image = Nothing
                If DownloadImage(mdGetImageURL() & dsMcht.Tables("ListOfMcht").Rows(0).Item("mv"), bitmapImage) Then
                    pbxCmpLogo.Image = bitmapImage
                End If
            End If

            'Banner
            If dsMcht.Tables("ListOfMcht").Rows(0).Item("kq") <> "" Then
                Dim bitmapImage As Image = Nothing
                If DownloadImage(mdGetImageURL() & dsMcht.Tables("ListOfMcht").Rows(0).Item("kq"), bitmapImage) Then
                    pbxCmpBanner.Image = bitmapImage
                End If
            End If

            DisplayDetail = True

        Catch ex As Exception
            clsCommon.LogException("dlgEOrder_Setting.DisplayDetail.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Exit Try
        Finally
            mdUtil.mdWait(False)
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the response decodes as an image. Any network or decode error is
    ''' logged and returns False with Image unchanged.
    ''' </summary>
    Private Function DownloadImage(URL As String, ByRef Image As Bitmap) As Boolean
        DownloadImage = False
        Try

            Using Client As WebResponse = WebRequest.Create(URL).GetResponse
                Using ReadStream As IO.Stream = Client.GetResponseStream
                    Using tmpImage As System.Drawing.Image = Bitmap.FromStream(ReadStream)
                        ' Copying into a new Bitmap gives an image that no longer needs the
                        ' response stream. GDI+ requires the stream behind Image.FromStream to
                        ' stay open, and this one is disposed at End Using.
                        Image = New Bitmap(tmpImage)
                    End Using
                    DownloadImage = True
                    Exit Try
                End Using
            End Using
        Catch ex As Exception
            clsCommon.LogException("frmEOrder_ItemList.DownloadImage.Error : ", ex, "")

        End Try

    End Function

    ''' <summary>
    ''' Inverse of GetEorderSetting: bit 1 drives ckAutoSend and bit 2 drives ckOdrRevNoShowAmount.
    ''' A value of 3 checks both boxes.
    ''' </summary>
    Private Sub DoEorderSetting(ByVal lType As Long)
        ''''''''''''''''''''''
        '''     lType    '''
        ''''''''''''''''''''''

        'enumAutoSend = 1
        ckAutoSend.Checked = (lType And &H1)

        'enumNoAmount = 1 << 1 'Order received do not show amount
        ckOdrRevNoShowAmount.Checked = (lType And 2) <> 0
    End Sub

    ''' <summary>
    ''' Packs only bits 1 and 2, so any other bits read from comInt64 are not carried into the saved
    ''' value.
    ''' </summary>
    Private Function GetEorderSetting() As Long
        Dim lType As Long = 0

        'enumAutoSend = 1     '1<<0
        If ckAutoSend.Checked = True Then
            lType = lType Or &H1
        End If

        'enumNoAmount = 1 << 1 'Order received do not show amount
        If ckOdrRevNoShowAmount.Checked Then
            lType = lType Or 2
        End If

        Return lType

    End Function

    Private Function Save() As Boolean
        Save = False

        ' Both the password box and the confirm box must hold the same text after trimming. An
        ' unchanged placeholder in both passes this check.
        If txtSettingPwd.Text = "" Then
            MsgBox("Setting Password Cannot Empty", MsgBoxStyle.Exclamation)
            Exit Function
        End If

        If txtSettingPwd.Text.Trim <> txtSettingConPwd.Text.Trim Then
            MsgBox("Setting Password Verify Error", MsgBoxStyle.Exclamation)
            Exit Function
        End If

        Dim szSetPwd As String = ""

        ' Only a password that differs from the placeholder is sent. Otherwise szSetPwd stays
        ' empty.
        If txtSettingPwd.Text.Trim <> _szDummyPw Then
            szSetPwd = txtSettingPwd.Text
        End If

        Dim szSQL As String = ""

        mdUtil.mdWait(True)

        Try
            ' Bit values mirror those unpacked in DisplayDetail, including the two hidden options.
            Dim lFlag As Long = 0

            If ckOptNeedPayment.Checked Then lFlag = lFlag Or 1
            If ckOptAskLogin.Checked Then lFlag = lFlag Or 2
            If ckOptScanOrderEnterInfo.Checked Then lFlag = lFlag Or 4
            If ckOptFoodCourtMode.Checked Then lFlag = lFlag Or 8
            If ckOptCatTabDoNotShowAllBtn.Checked Then lFlag = lFlag Or 16
            If ckOptNoReservation.Checked Then lFlag = lFlag Or 32
            If ckOptDoNotShowRemarksOnItemDetail.Checked Then lFlag = lFlag Or 64
            If ckTakeAwayNoSvcChg.Checked Then lFlag = lFlag Or 128
            If ckDeliveryNoSvcChg.Checked Then lFlag = lFlag Or 256
            If ckOrderSummaryShowSubtotal.Checked Then lFlag = lFlag Or 512

            Dim lInfoFlag As Long = 0
            ' Only enabled boxes count. The handler disables a Required box whenever its Show box
            ' is unchecked, so Show Name off with Name Required ticked sets neither 1 nor 16. With
            ' custom info off the value is 0, which DisplayDetail reads back as off.
            If ckUseCustomInfo.Checked Then
                If ckShowName.Enabled AndAlso ckShowName.Checked Then lInfoFlag = lInfoFlag Or 1 'enumShowName
                If ckShowEmail.Enabled AndAlso ckShowEmail.Checked Then lInfoFlag = lInfoFlag Or 2 'enumShowEmail
                If ckShowPhone.Enabled AndAlso ckShowPhone.Checked Then lInfoFlag = lInfoFlag Or 4 'enumShowPhone
                If ckShowMemo.Enabled AndAlso ckShowMemo.Checked Then lInfoFlag = lInfoFlag Or 8 'enumShowMemo
                If ckNameRequired.Enabled AndAlso ckNameRequired.Checked Then lInfoFlag = lInfoFlag Or 16 'enumNameRequired
                If ckEmailRequired.Enabled AndAlso ckEmailRequired.Checked Then lInfoFlag = lInfoFlag Or 32 'enumEmailRequired
                If ckPhoneRequired.Enabled AndAlso ckPhoneRequired.Checked Then lInfoFlag = lInfoFlag Or 64 'enumPhoneRequired
                If ckMemoRequired.Enabled AndAlso ckMemoRequired.Checked Then lInfoFlag = lInfoFlag Or 128 'enumMemoRequired
            End If
            ' Both UPDATE statements are appended to szSQL and run together by mdSQLTransEndRet.
            ' The text goes through mdSQLMkStr inside an N'' Unicode literal. This runs before the
            ' API call, so these rows stay updated even if the API call fails and Save returns
            ' False.
            mdSqlTSql.mdSQLTransSet(szSQL, "TCommon", "comString=N'" + mdDBUtil.mdSQLMkStr(txtOrderRcvPntName.Text.Trim) + "'", "comid=" & 176 & " and bchid=" & gnBchid)
            mdSqlTSql.mdSQLTransSet(szSQL, "TCommon", "comInt64=" & GetEorderSetting() & "", "comid=" & 26 & " and bchid=" & gnBchid)

            Dim dr As Object = mdSqlComm.mdSQLTransEndRet(szSQL, False)

            Dim jsonObj As JObject

            ' Keys match those read in DisplayDetail, so each edited value goes back under the key
            ' it was loaded from.
            jsonObj = New JObject
            jsonObj.Add("av", "5000")
            jsonObj.Add("kp", gszEOderMchtCode)
            jsonObj.Add("m", -9999)
            jsonObj.Add("ez", txtTitle.Text.Trim)
            jsonObj.Add("ks", txtAboutUs.Text.Trim)
            ' Taken from the loaded row rather than a control, so it is passed back exactly as
            ' received.
            jsonObj.Add("kr", mdCastVal(dsMcht.Tables("ListOfMcht").Rows(0).Item("kr")))
            jsonObj.Add("ov", txtPriceRateMsg.Text.Trim)
            jsonObj.Add("oe", mdVal(txtSvcChr.Text.Trim))
            jsonObj.Add("od", mdVal(txtTax.Text.Trim))
            jsonObj.Add("jx", txtChatAccTokenDI.Text.Trim)
            jsonObj.Add("bp", txtSenderTokenDI.Text.Trim)
            jsonObj.Add("tn", txtChatAccTokenTA.Text.Trim)
            jsonObj.Add("to", txtSenderTokenTA.Text.Trim)
            jsonObj.Add("tp", txtChatAccTokenDV.Text.Trim)
            jsonObj.Add("tq", txtSenderTokenDV.Text.Trim)
            jsonObj.Add("tr", txtChatAccTokenSO.Text.Trim)
            jsonObj.Add("ts", txtSenderTokenSO.Text.Trim)
            jsonObj.Add("mo", ckDineIn.Checked)
            jsonObj.Add("mp", ckTakeAway.Checked)
            jsonObj.Add("mq", ckDelivery.Checked)

            jsonObj.Add("ok", ckCanScanAndOrder.Checked)

            jsonObj.Add("ms", mdVal(txtMinDsptAmtDineIn.Text.Trim))
            jsonObj.Add("mt", mdVal(txtMinDsptPerDineIn.Text.Trim))

            jsonObj.Add("tc", mdVal(txtMinDsptAmtTakeAway.Text.Trim))
            jsonObj.Add("td", mdVal(txtMinDsptPerTakeAway.Text.Trim))

            jsonObj.Add("te", mdVal(txtMinDsptAmtDelivery.Text.Trim))
            jsonObj.Add("tf", mdVal(txtMinDsptPerDelivery.Text.Trim))

            jsonObj.Add("ta", mdVal(txtMinDsptAmtScanOrder.Text.Trim))
            jsonObj.Add("tb", mdVal(txtMinDsptPerScanOrder.Text.Trim))

            jsonObj.Add("oy", cbRoundAmtType.SelectedIndex)
            jsonObj.Add("ol", lFlag)    'option flag
            jsonObj.Add("rs", mdVal(txtDeliveryCharges.Text.Trim))
            jsonObj.Add("rt", txtWhatappReplyMsg.Text.Trim)

            jsonObj.Add("bl", _dblLocX)
            jsonObj.Add("bm", _dblLocY)

            jsonObj.Add("oz", txtName.Text.Trim)
            jsonObj.Add("sc", txtWebsite.Text.Trim)
            jsonObj.Add("ly", txtEmail.Text.Trim)
            jsonObj.Add("y", txtPhone.Text.Trim)
            jsonObj.Add("en", txtAddress.Text.Trim)
            jsonObj.Add("rj", txtPostcode.Text.Trim)
            jsonObj.Add("ri", txtCity.Text.Trim)
            jsonObj.Add("rk", txtState.Text.Trim)
            jsonObj.Add("ho", txtCountry.Text.Trim)

            jsonObj.Add("se", txtBtnNameDineIn.Text.Trim)
            jsonObj.Add("sf", txtBtnNameTakeAway.Text.Trim)
            jsonObj.Add("sg", txtBtnNameDelivery.Text.Trim)
            jsonObj.Add("si", txtBtnNameScanOrder.Text.Trim)

            jsonObj.Add("sh", txtNoItemMsg.Text.Trim)
            jsonObj.Add("tj", ckPropShowTa.Checked)
            jsonObj.Add("tk", txtPropTaName.Text.Trim)
            jsonObj.Add("on", szSetPwd)

            ' Read from dsMcht, so it carries any HTML edited through btRefundPolicy_Click during
            ' this session.
            jsonObj.Add("tw", mdCastVal(dsMcht.Tables("ListOfMcht").Rows(0).Item("tw")))
            jsonObj.Add("tx", updnDvPrepareTime.Value)

            jsonObj.Add("ty", txtTeleportEmail.Text.Trim)
            jsonObj.Add("tz", txtTeleportPwd.Text.Trim)
            jsonObj.Add("rl", txtDvMsg.Text.Trim)

            jsonObj.Add("ua", txtSchdTimeMsg.Text.Trim)
            jsonObj.Add("ub", updnReminder.Value)

            jsonObj.Add("uh", lInfoFlag)       'info flag

            Dim jsToken As JObject = jsonObj

            ' A JSON array reply is logged as an invalid format. An object reply counts as
            ' success: images are uploaded and Save returns True. Any other reply is logged with
            ' its text. Only the object case returns True, and every failure here is logged
            ' without a message to the user.
            Dim result As Object = clsApiSvc.GetJsonResponse(mdGetEOrderURL() & "/api/Back/EditMchtConfig", jsToken)
            If result.ToString.StartsWith("[") AndAlso result.ToString.EndsWith("]") Then
                clsCommon.LogException("dlgEOrder_Setting.EditMchtConfig.Error : Invalid Return Format", Nothing, "")

            ElseIf result.ToString.StartsWith("{") AndAlso result.ToString.EndsWith("}") Then
                SaveLogo()
                Save = True

            Else
                clsCommon.LogException("dlgEOrder_Setting.EditMchtConfig.Error : " & result.ToString, Nothing, "")

            End If

        Catch ex As Exception
            clsCommon.LogException("dlgEOrder_Setting.Save.Error : ", ex, "")
            Exit Try

        Finally
            mdUtil.mdWait(False)
        End Try
    End Function

    ''' <summary>
    ''' Runs only after the configuration call succeeds. Its errors appear in a message box but do
    ''' not change Save's True result.
    ''' </summary>
    Private Sub SaveLogo()
        Try

            If _bIsLogoDirty = False AndAlso _bIsBannerDirty = False Then
                Exit Try
            End If
            Dim bLogoDel As Boolean = False
            Dim bBannerDel As Boolean = False
            ' A deletion is reported only if the box is still empty. Deleting and then adding a
            ' new image sends False and uploads the new file instead.
            If _bIsLogoDel AndAlso pbxCmpLogo.Image Is Nothing Then
                bLogoDel = True
            End If

            If _bIsBannerDel AndAlso pbxCmpBanner.Image Is Nothing Then
                bBannerDel = True
            End If

            Dim jsToken As Object

            Dim jsonObj As JObject

            jsonObj = New JObject
            jsonObj.Add("av", "5000")
            jsonObj.Add("kp", gszEOderMchtCode)
            jsonObj.Add("bq", bLogoDel)
            jsonObj.Add("br", bBannerDel)
            jsToken = jsonObj


            ' Counts the images to upload so the array can hold them plus the JSON part.
            Dim nCount As Integer = 0
            If _bIsLogoDirty AndAlso pbxCmpLogo.Image IsNot Nothing Then
                nCount += 1
            End If
            If _bIsBannerDirty AndAlso pbxCmpBanner.Image IsNot Nothing Then
                nCount += 1
            End If

            ' A VB array declared with upper bound nCount has nCount + 1 slots. With both images
            ' changed it has three: slot 0 for the JSON and slots 1 and 2 for the files. With only
            ' deletions it has just the JSON slot.
            Dim uploadSpecs(nCount) As clsHttpFileUpload.UploadSpec
            nCount = 0
            uploadSpecs(nCount) = New clsHttpFileUpload.UploadSpec(jsToken, "JsonData")

            If _bIsLogoDirty AndAlso pbxCmpLogo.Image IsNot Nothing Then
                nCount += 1
                uploadSpecs(nCount) = New clsHttpFileUpload.UploadSpec(_byteImgLogo, _szLogoFileName, "logo")
            End If

            If _bIsBannerDirty AndAlso pbxCmpBanner.Image IsNot Nothing Then
                nCount += 1
                uploadSpecs(nCount) = New clsHttpFileUpload.UploadSpec(_byteImgBanner, _szBannerFileName, "banner")
            End If

            clsApiSvc.UpdateMchtImage(uploadSpecs)

            Return
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)

        End Try
    End Sub

    Private Sub ckCanScanAndOrder_CheckedChanged(sender As Object, e As EventArgs) Handles ckDineIn.CheckedChanged, ckCanScanAndOrder.CheckedChanged, ckTakeAway.CheckedChanged, ckDelivery.CheckedChanged, ckPropShowTa.CheckedChanged
        ' One handler serves five checkboxes. The sender decides which text box follows its box's
        ' Checked state.
        If sender.equals(ckCanScanAndOrder) Then
            txtBtnNameScanOrder.Enabled = ckCanScanAndOrder.Checked
        ElseIf sender.equals(ckDineIn) Then
            txtBtnNameDineIn.Enabled = ckDineIn.Checked
        ElseIf sender.equals(ckTakeAway) Then
            txtBtnNameTakeAway.Enabled = ckTakeAway.Checked
        ElseIf sender.equals(ckDelivery) Then
            txtBtnNameDelivery.Enabled = ckDelivery.Checked
        ElseIf sender.equals(ckPropShowTa) Then
            txtPropTaName.Enabled = ckPropShowTa.Checked

        End If

    End Sub

    Private Sub btLogoAdd_Click(sender As Object, e As EventArgs) Handles btLogoAdd.Click, btBannerAdd.Click
        Dim opf As New Windows.Forms.OpenFileDialog
        opf.Filter = "Image files (*.jpg, *.jpeg, *.png, *.jfif) | *.jpg; *.jpeg; *.png; *.jfif"
        opf.Multiselect = False
        ' Cancelling the file dialog changes nothing. After OK, the image loaded from the file is
        ' disposed at End Using, which releases the file once the bytes are made.
        If opf.ShowDialog = DialogResult.OK Then
            Using bitmapImage As Image = Image.FromFile(opf.FileName)
            If sender.Equals(btLogoAdd) Then
                _bIsLogoDirty = True
                _szLogoFileName = IO.Path.GetFileName(opf.FileName)
                ' The logo is cropped to a 50 by 50 square and the banner resized to 1025 by 350.
                ' Each preview is decoded from the same bytes that SaveLogo uploads, so the
                ' preview matches the upload.
                _byteImgLogo = clsCommon.CroppedSquareImage(bitmapImage, 50, 50, "")
                pbxCmpLogo.Image = clsCommon.ConvertByteArrayToImage(_byteImgLogo)

            Else
                _bIsBannerDirty = True
                _szBannerFileName = IO.Path.GetFileName(opf.FileName)
                _byteImgBanner = clsCommon.ResizeImage(bitmapImage, 1025, 350, "")
                pbxCmpBanner.Image = clsCommon.ConvertByteArrayToImage(_byteImgBanner)


            End If
            End Using

        End If
        opf.Dispose()

    End Sub

    Private Sub btLogoDel_Click(sender As Object, e As EventArgs) Handles btLogoDel.Click, btBannerDel.Click
        ' Deletion only clears the preview and sets the flags. Nothing reaches the server until
        ' Save runs SaveLogo.
        If sender.Equals(btLogoDel) Then
            pbxCmpLogo.Image = Nothing
            _bIsLogoDel = True
            _bIsLogoDirty = True
        Else
            pbxCmpBanner.Image = Nothing
            _bIsBannerDel = True
            _bIsBannerDirty = True


        End If

    End Sub

    Private Sub btCmpLocation_Click(sender As Object, e As EventArgs) Handles btCmpLocation.Click
        ' The dialog starts from the current coordinates, which are copied back only when the user
        ' confirms with OK.
        Dim dlg As New dlgEOrder_Location
        dlg._LocX = _dblLocX
        dlg._LocY = _dblLocY
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            _dblLocX = dlg._LocX
            _dblLocY = dlg._LocY

        End If
        dlg.Dispose()

    End Sub

    Private Sub btRefundPolicy_Click(sender As Object, e As EventArgs) Handles btRefundPolicy.Click
        btRefundPolicy.Enabled = False
        mdUtil.mdWait(True)
        Dim dlg As New dlgHtmlEditor
        ' The HTML is edited in place in the dataset row and only sent when Save builds the "tw"
        ' value. Cancelling the editor leaves the row unchanged. The button is disabled while the
        ' editor is open and re-enabled after it closes.
        dlg.txtEditor.HtmlText = dsMcht.Tables("ListOfMcht").Rows(0).Item("tw")

        mdUtil.mdWait(False)

        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            dsMcht.Tables("ListOfMcht").Rows(0).Item("tw") = dlg.txtEditor.HtmlText
        End If

        dlg.Dispose()
        btRefundPolicy.Enabled = True

    End Sub

    ''' <summary>
    ''' Also wired to the four Show boxes, so toggling one enables or disables its Required box. A
    ''' disabled Required box keeps its Checked state, but Save ignores it. Turning custom info off
    ''' disables all eight boxes.
    ''' </summary>
    Private Sub ckUseCustomInfo_CheckedChanged(sender As Object, e As EventArgs) Handles ckUseCustomInfo.CheckedChanged, ckShowName.CheckedChanged, ckShowEmail.CheckedChanged, ckShowPhone.CheckedChanged, ckShowMemo.CheckedChanged
        If ckUseCustomInfo.Checked Then
            ckShowName.Enabled = ckUseCustomInfo.Checked
            ckShowEmail.Enabled = ckUseCustomInfo.Checked
            ckShowPhone.Enabled = ckUseCustomInfo.Checked
            ckShowMemo.Enabled = ckUseCustomInfo.Checked
            ckNameRequired.Enabled = ckShowName.Checked
            ckEmailRequired.Enabled = ckShowEmail.Checked
            ckPhoneRequired.Enabled = ckShowPhone.Checked
            ckMemoRequired.Enabled = ckShowMemo.Checked
        Else
            ckShowName.Enabled = ckUseCustomInfo.Checked
            ckShowEmail.Enabled = ckUseCustomInfo.Checked
            ckShowPhone.Enabled = ckUseCustomInfo.Checked
            ckShowMemo.Enabled = ckUseCustomInfo.Checked
            ckNameRequired.Enabled = ckUseCustomInfo.Checked
            ckEmailRequired.Enabled = ckUseCustomInfo.Checked
            ckPhoneRequired.Enabled = ckUseCustomInfo.Checked
            ckMemoRequired.Enabled = ckUseCustomInfo.Checked

        End If

    End Sub
End Class
