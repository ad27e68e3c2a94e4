' Lets the user choose a startup type, a package and a set of module options, and either saves
' them or generates a new database, depending on _bGenNewDB. The Load handler fills the two combo
' boxes through InitForm. Outside new-database mode, it also reads two TCommon rows (comid 43 and
' 53) through DispDetail and spreads them over the combo boxes and checkboxes. OK then calls
' GenerateNewDB or Save, and closes with DialogResult.OK only when that call returns True.
' DispDetail keeps the values it read in _nStartupType and _nModuleType, and Save compares against
' them so it writes only the values that changed.
Partial Public Class dlgProgramModule
    Inherits System.Windows.Forms.Form

    'Genenerate New Database

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        'Genenerate New Database
        If _bGenNewDB Then
            ' If GenerateNewDB returns False, the dialog stays open and DialogResult is not set.
            If Not GenerateNewDB(mdConst.mdGetSQLDBName) Then Exit Sub
        Else
            ' If validation fails in Save, the dialog stays open so the user can correct the
            ' input.
            If Not Save() Then Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgProgramModule_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Program Module"
        Call mdTools.mdChgCulture(Me, GetType(dlgProgramModule))
        Call mdUtil.mdEventLogging(Me, True)
        Dim strRegistration As String = ""
        ' New-database mode leaves every option editable and never reads existing settings, so
        ' DispDetail is not called here.
        If (_bGenNewDB) Then
            lbTitle.Text = mdTools.mdGetLangString(Me.Name, "GenerateNewDatabase", "")
            Call ControlReadOnly(False)
            lbMsg.Visible = False
            lbPwd.Visible = True
            Call InitForm()
        Else
            lbTitle.Text = mdTools.mdGetLangString(Me.Name, "ProgramControl", "")
            lbPwd.Visible = False
            ' The registration text examined below comes from the same call that decides
            ' _bRegistered.
            _bRegistered = clsKeyCode.IsRegMatch(strRegistration)

            If (_bRegistered) Then
                ' A trial registration behaves like an unregistered one: options stay editable and
                ' the warning shows. A full registration locks the controls and hides OK, so Save
                ' can't be reached.
                If (strRegistration.Contains("Trial Version")) Then
                    Call ControlReadOnly(False)
                    lbMsg.Visible = True
                    lbMsg.ForeColor = Color.Red
                    lbMsg.Text = mdTools.mdGetLangString(Me.Name, "notyetRegister", "")
                Else
                    Call ControlReadOnly(True)
                    lbMsg.Visible = False
                    OK_Button.Visible = False
                End If
            Else
                Call ControlReadOnly(False)
                lbMsg.Visible = True
                lbMsg.ForeColor = Color.Red
                lbMsg.Text = mdTools.mdGetLangString(Me.Name, "notyetRegister", "")
            End If
            ' InitForm must run before DispDetail, because DispDetail picks combo entries by index
            ' and needs the items to exist.
            Call InitForm()
            Call DispDetail()

        End If


        ' Non-admin users can't see the checkbox, but Save still acts on its Checked state as
        ' DispDetail loaded it.
        If (Not (mdConst.glUsrName.ToLower = "admin")) Then
            ckCstCentralized.Visible = False
        End If

        ckMultiLocation.Visible = False
        ckStoItmSerialNo.Visible = False

        _bInit = True
    End Sub

    Private Sub InitForm()
        ' The order of these items defines the indexes that DispDetail and Save turn into the
        ' stored 1-based startup value.
        cbStartupType.Properties.Items.Add(mdConst.mdStartUpTypeName(mdConst.enumStartUpType.POS_Rtl_PLU))
        cbStartupType.Properties.Items.Add(mdConst.mdStartUpTypeName(mdConst.enumStartUpType.POS_Barcode))
        cbStartupType.Properties.Items.Add(mdConst.mdStartUpTypeName(mdConst.enumStartUpType.POS_Retail))
        cbStartupType.Properties.Items.Add(mdConst.mdStartUpTypeName(mdConst.enumStartUpType.POS_WithProp))
        cbStartupType.Properties.Items.Add(mdConst.mdStartUpTypeName(mdConst.enumStartUpType.POS_RetailBarcode))
        cbStartupType.Properties.Items.Add(mdConst.mdStartUpTypeName(mdConst.enumStartUpType.POS_MSSG))
        cbStartupType.Properties.Items.Add(mdConst.mdStartUpTypeName(mdConst.enumStartUpType.POS_RetailNoInventory))
        cbStartupType.Properties.Items.Add(mdConst.mdStartUpTypeName(mdConst.enumStartUpType.POS_Eyewear))
        cbStartupType.Properties.Items.Add(mdConst.mdStartUpTypeName(mdConst.enumStartUpType.POS_RetailTouchScreen))
        cbStartupType.Properties.Items.Add(mdConst.mdStartUpTypeName(mdConst.enumStartUpType.POS_MSSGWithBarcode))
        cbStartupType.Properties.Items.Add(mdConst.mdStartUpTypeName(mdConst.enumStartUpType.POS_RetailTouchScreenNoInventory))
        cbStartupType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        ' The order here matches the package bits in DispDetail: index 0 goes with 524288, up to
        ' index 6 with 33554432.
        cbPackage.Properties.Items.Add(clsPkgCtrl.GetPkgName(mdConst.enumModuleType.PkgCloudStarter))
        cbPackage.Properties.Items.Add(clsPkgCtrl.GetPkgName(mdConst.enumModuleType.PkgCloudLite))
        cbPackage.Properties.Items.Add(clsPkgCtrl.GetPkgName(mdConst.enumModuleType.PkgCloudStandard))
        cbPackage.Properties.Items.Add(clsPkgCtrl.GetPkgName(mdConst.enumModuleType.PkgCloudPro))
        cbPackage.Properties.Items.Add(clsPkgCtrl.GetPkgName(mdConst.enumModuleType.PkgOfflineLite))
        cbPackage.Properties.Items.Add(clsPkgCtrl.GetPkgName(mdConst.enumModuleType.PkgOfflineStandard))
        cbPackage.Properties.Items.Add(clsPkgCtrl.GetPkgName(mdConst.enumModuleType.PkgOfflinePro))
        cbPackage.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor

    End Sub


    Private Function DispDetail() As Boolean
        DispDetail = False
        Dim strSQL As String
        Dim dsTmp As New DataSet

        ' Both queries run in one batch, so result table 0 holds the comid 43 row and table 1
        ' holds the comid 53 row, each filtered by gnBchid.
        strSQL = " Select comString, comInt32 from TCommon where  comid=" & 43 & " and bchid=" & gnBchid & ";"
        strSQL &= " Select comString, comInt32 from TCommon where  comid=" & 53 & " and bchid=" & gnBchid & ";"

        Call mdSqlComm.mdSQLFillData(strSQL, dsTmp, False, Nothing)
        ' Only the first row of each result is read; the values are kept so Save can detect
        ' changes.
        _nStartupType = CInt(mdUtil.mdVal(dsTmp.Tables(0).AsEnumerable()(0)("comInt32")))
        _nModuleType = CInt(mdUtil.mdVal(dsTmp.Tables(1).AsEnumerable()(0)("comInt32")))
        ' The stored value is 1-based and 0 falls back to the first entry. For example, stored 3
        ' selects index 2, and stored 0 selects index 0, which Save would then write back as 1.
        cbStartupType.SelectedIndex = If(_nStartupType = 0, 0, _nStartupType - 1)
        ' Each checkbox shows one bit of the stored integer. For example, 2097152 + 8 checks
        ' ckInvoicing and, further down, selects package index 2.
        ckMultiPricing.Checked = (_nModuleType And 1) <> 0
        ckGSTReturn.Checked = (_nModuleType And 2) <> 0

        ckInvoicing.Checked = (_nModuleType And 8) <> 0
        ckDepositPoint.Checked = (_nModuleType And 16) <> 0
        ckUOM.Checked = (_nModuleType And 32) <> 0
        ckBOM.Checked = (_nModuleType And 64) <> 0
        ckDebitCard.Checked = (_nModuleType And 128) <> 0
        ckCstCentralized.Checked = (_nModuleType And 4) <> 0
        ckStockDeposit.Checked = (_nModuleType And 256) <> 0
        ckDepositSelectItem.Checked = (_nModuleType And 512) <> 0
        ckStoItmSerialNo.Checked = (_nModuleType And 1024) <> 0
        ckMultiLocation.Checked = (_nModuleType And 2048) <> 0
        ckCustomerPoint.Checked = (_nModuleType And 4096) <> 0
        ckMemberPromotion.Checked = (_nModuleType And 16384) <> 0
        ckAdvancePromotion.Checked = (_nModuleType And 32768) <> 0
        ckDepositNoItem.Checked = (_nModuleType And 65536) <> 0
        ckAdvRestFeature.Checked = (_nModuleType And 131072) <> 0
        ckSST.Checked = (_nModuleType And 262144) <> 0
        ckAdvanceCombo.Checked = (_nModuleType And 67108864) <> 0
        ckCoupon.Checked = (_nModuleType And 134217728) <> 0
        ckStockAssembly.Checked = (_nModuleType And 268435456) <> 0
        ckEinvScanQR.Checked = (_nModuleType And 536870912) <> 0


        ' Only the first four startup types use a package; for other indexes cbPackage keeps
        ' whatever selection it had.
        Select Case cbStartupType.SelectedIndex
            Case 0, 1, 2, 3
                ' Package bits are tested from lowest to highest, so if several are set, the
                ' lowest one wins.
                If (_nModuleType And 524288) <> 0 Then
                    cbPackage.SelectedIndex = 0
                ElseIf (_nModuleType And 1048576) <> 0 Then
                    cbPackage.SelectedIndex = 1
                ElseIf (_nModuleType And 2097152) <> 0 Then
                    cbPackage.SelectedIndex = 2
                ElseIf (_nModuleType And 4194304) <> 0 Then
                    cbPackage.SelectedIndex = 3
                ElseIf (_nModuleType And 8388608) <> 0 Then
                    cbPackage.SelectedIndex = 4
                ElseIf (_nModuleType And 16777216) <> 0 Then
                    cbPackage.SelectedIndex = 5
                ElseIf (_nModuleType And 33554432) <> 0 Then
                    cbPackage.SelectedIndex = 6
                Else
                    ' When no package bit is set, the default depends on whether gnBchid is 0:
                    ' index 5 if it is, otherwise index 2.
                    If (mdConst.gnBchid = 0) Then
                        cbPackage.SelectedIndex = 5
                    Else
                        cbPackage.SelectedIndex = 2
                    End If
                End If
        End Select
        DispDetail = True
    End Function

    Private Function Save() As Boolean
        Save = False
        Dim strUpdCmd As String
        Dim nModuleType As Integer

        ' A startup type is always required; a package is required only for the first four startup
        ' types, the same ones DispDetail handles.
        If (cbStartupType.EditValue Is Nothing) Then
            MsgBox(mdTools.mdGetLangString("Global", "ProductTypeCannotEmpty", ""), vbExclamation)
            Exit Function
        End If

        Select Case cbStartupType.SelectedIndex
            Case 0, 1, 2, 3
                If (cbPackage.EditValue Is Nothing) Then
                    MsgBox(mdTools.mdGetLangString("Global", "PackageCannotEmpty", ""), vbExclamation)
                    Exit Function
                End If
        End Select
        strUpdCmd = ""

        ' The integer built from the current checkboxes and package is compared with the value
        ' DispDetail loaded.
        nModuleType = GetModuleType()

        ' The selection is converted back to the 1-based stored form before comparing. For
        ' example, index 2 writes 3. The global gStartUpType is updated along with the database.
        If _nStartupType <> cbStartupType.SelectedIndex + 1 Then
            strUpdCmd &= " Update TCommon Set comInt32=" & cbStartupType.SelectedIndex + 1 & " where comid=" & 43 & " and bchid=" & gnBchid & "; "
            gStartUpType = cbStartupType.SelectedIndex + 1
        End If

        If (_nModuleType <> nModuleType) Then
            strUpdCmd &= " Update TCommon Set comInt32=" & nModuleType & " where comid=" & 53 & " and bchid=" & gnBchid & "; "
            gModuleType = nModuleType
        End If

        ' This runs on every save. Only TCst and TCstmg rows currently at the opposite syncType
        ' are switched, so repeated saves leave rows already at the target value unchanged.
        If (ckCstCentralized.Checked) Then
            strUpdCmd &= " Update TSyncCtrl Set syncType=1 where syncType=0 AND syncTblName IN ('TCst','TCstmg'); "
        Else
            strUpdCmd &= " Update TSyncCtrl Set syncType=0 where syncType=1 AND syncTblName IN ('TCst','TCstmg'); "
        End If

        If (strUpdCmd <> "") Then
            ' All updates are sent together in one call.
            Call mdSqlComm.mdSQLTransEndRet(strUpdCmd, False)
        End If

        Save = True
    End Function

End Class
