' Lets a user record goods received, goods returned or expenses: on load it picks the title, the
' return-type choices and a per-type XML template path, then builds the detail grid and sets each
' control's state. The load order is InitVal, InitListStyle, InitListItem, DispDetail and then
' InitForm, and _bInit is set last so the cancel prompt in FormClosing applies only once the
' dialog is fully built. InitForm chooses one of three states: voided, already saved (_gdRcvHdrid
' above zero), or new. A reference document or the cost-viewing right then narrows what can be
' edited or seen. For unsaved documents, btSaveTemp writes the header and lines to the template
' file, and btPrint saves before printing.
Imports System.Math
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.IO

Partial Public Class dlgGdRcvInfo
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Writes only for unsaved documents, since a header id above zero means the record exists. It
    ''' builds a DataSet with a one-row header table taken from the header controls and a copy of
    ''' the detail list, then writes it to _szTempFolder, the path chosen in Load for this line
    ''' type.
    ''' </summary>
    Private Sub btSaveTemp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btSaveTemp.Click '20140630
        If _gdRcvHdrid > 0 Then Exit Sub

        Dim lcDs As New DataSet("PurchaseInOut")
        Try
            ' Commits pending edits and drops rows marked deleted so the copy holds only current
            ' rows; this also resets row states on the live table bound to the grid.
            lcdtList.AcceptChanges()

            lcDs.Tables.Add("gvRcvHdr")
            ' The header table is added first, so the copied detail table sits at index 1 and is
            ' renamed there; adding them in the other order would rename the wrong table.
            lcDs.Tables.Add(lcdtList.Copy)
            lcDs.Tables(1).TableName = "gvRcvDtl"

            ' These column names and types define the layout of the saved XML header; changing
            ' them changes the shape of every template written from now on.
            lcDs.Tables("gvRcvHdr").Columns.Add("gdRcvhdrDocDate", Type.GetType("System.DateTime"))
            lcDs.Tables("gvRcvHdr").Columns.Add("gdRcvhdrRefNo", Type.GetType("System.String"))
            lcDs.Tables("gvRcvHdr").Columns.Add("Sprid", Type.GetType("System.Int32"))
            lcDs.Tables("gvRcvHdr").Columns.Add("gdRcvhdrMemo", Type.GetType("System.String"))
            lcDs.Tables("gvRcvHdr").Columns.Add("gdRcvhdrLineType", Type.GetType("System.Int32"))
            lcDs.Tables("gvRcvHdr").Columns.Add("gdRcvhdrRetunType", Type.GetType("System.Int32"))
            lcDs.Tables("gvRcvHdr").Columns.Add("gdRcvhdrInvNo", Type.GetType("System.String"))
            lcDs.Tables("gvRcvHdr").Columns.Add("gdRcvhdrGSTInclusive", Type.GetType("System.Boolean"))
            lcDs.Tables("gvRcvHdr").Columns.Add("gdRcvhdrGSTCostInclusive", Type.GetType("System.Boolean"))
            lcDs.Tables("gvRcvHdr").Columns.Add("gdRcvhdrRounding", Type.GetType("System.Decimal"))
            lcDs.Tables("gvRcvHdr").Columns.Add("bchid", Type.GetType("System.Int32"))

            Dim dr As DataRow
            dr = lcDs.Tables("gvRcvHdr").NewRow

            dr("gdRcvhdrDocDate") = dpInvDate.Value
            dr("gdRcvhdrRefNo") = txtRefNo.Text.Trim
            ' With no lookup value the Sprid column stays DBNull rather than holding zero.
            If sluSpr.EditValue IsNot Nothing Then dr("Sprid") = sluSpr.EditValue
            dr("gdRcvhdrMemo") = txtMemo.Text.Trim
            dr("gdRcvhdrLineType") = _Type
            ' Stores the index into the four-entry list filled in Load, so 0 means "Non".
            dr("gdRcvhdrRetunType") = cbReturnType.SelectedIndex
            dr("gdRcvhdrInvNo") = txtInvNo.Text.Trim
            dr("gdRcvhdrGSTInclusive") = ckLineAmtInclusive.Checked
            dr("gdRcvhdrGSTCostInclusive") = ckCostInclusive.Checked
            dr("gdRcvhdrRounding") = mdUtil.mdVal(txtRounding.Text)

            ' Branch purchases take the branch from the sluBch lookup; otherwise the current
            ' gnBchid is used.
            If _bIsBchPur Then
                dr("bchid") = sluBch.EditValue
            Else
                dr("bchid") = gnBchid
            End If


            lcDs.Tables("gvRcvHdr").Rows.Add(dr)
            ' Removes any earlier template first; a failed delete is swallowed and WriteXml below
            ' still runs.
            Try
                If System.IO.File.Exists(_szTempFolder) Then System.IO.File.Delete(_szTempFolder)
            Catch ex As Exception

            End Try

            ' WriteXml with no mode writes data only, without the schema, so column types are not
            ' kept in the file.
            lcDs.WriteXml(_szTempFolder)
            MsgBox(mdTools.mdGetLangString("Global", "SaveTempleteSuccessful", ""), MsgBoxStyle.Information)
        Catch ex As Exception
            ' Any failure is logged through mdExceptionHandler, and the success message is not
            ' shown.
            mdExceptionHandler.mdLogException(ex, True, True, "Error on Purchase In Out - Save Templete ")
        End Try
    End Sub

    ''' <summary>
    ''' For a new document (_gdRcvHdrid = 0), printing happens only if Save() returns True; the
    ''' dialog then closes with OK. If Save fails nothing prints and the dialog stays open. For an
    ''' existing document the click only reprints.
    ''' </summary>
    Private Sub btPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btPrint.Click

        If _gdRcvHdrid = 0 Then
            If Save() = True Then
                ' The template is deleted only when the user chose to load it in Load; a template
                ' saved this session but not loaded is kept.
                If _bLoadXml Then
                    If System.IO.File.Exists(_szTempFolder) Then System.IO.File.Delete(_szTempFolder)
                End If

                PrintInvoice()
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()

            End If
            Exit Sub

        End If
        PrintInvoice()
    End Sub


    ''' <summary>
    ''' Asks for confirmation only after loading finished and when the close was not forced by a
    ''' failed InitVal. It asks only for a Cancel result, so the OK close after printing passes
    ''' without a prompt; answering No keeps the form open.
    ''' </summary>
    Private Sub dlgGdRcvInfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _bInit And Not _bForceClose Then
            If Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
                If MsgBox(mdTools.mdGetLangString("Global", "AreYouSureToCancel", ""), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub dlgGdRcvInfo_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Text = "Purchase In Out Info"
        mdTools.mdChgCulture(Me, GetType(dlgGdRcvInfo))
        mdUtil.mdEventLogging(Me, True)
        ' Bit test on the module flags; any non-zero result turns UOM handling on.
        If gModuleType And enumModuleType.UOM Then
            _bUseUOM = True
        Else
            _bUseUOM = False

        End If

        ' The line type sets the title, whether the return-type controls show, and the template
        ' name; branch purchases use a separate file for each type, so the three types give six
        ' distinct paths. If _Type matches none, _szTempFolder keeps its earlier value.
        If _Type = mdConst.enumRcvhdrLineType.RcvhdrLineRecv Then
            Me.Text = "Good Receive"
            cbReturnType.Visible = False
            lblReturnType.Visible = False

            If _bIsBchPur Then _szTempFolder = clsCommon.GetTmpFolder() & "ReceiveBranchesPurchaseInOut.xml" Else _szTempFolder = clsCommon.GetTmpFolder() & "ReceivePurchaseInOut.xml"

        ElseIf _Type = mdConst.enumRcvhdrLineType.RcvhdrLineReturn Then
            Me.Text = "Good Return"
            cbReturnType.Visible = True
            lblReturnType.Visible = True
            If _bIsBchPur Then _szTempFolder = clsCommon.GetTmpFolder() & "ReturnBranchesPurchaseInOut.xml" Else _szTempFolder = clsCommon.GetTmpFolder() & "ReturnPurchaseInOut.xml"

        ElseIf _Type = mdConst.enumRcvhdrLineType.RcvhdrLineExpenses Then
            Me.Text = "Expenses"
            cbReturnType.Visible = False
            lblReturnType.Visible = False
            If _bIsBchPur Then _szTempFolder = clsCommon.GetTmpFolder() & "BranchesExpenses.xml" Else _szTempFolder = clsCommon.GetTmpFolder() & "Expenses.xml"

        End If

        ' The template is offered only for a new document not created from a reference document,
        ' and only when the file exists. Yes just sets _bLoadXml, which btPrint later uses to
        ' remove the file.
        If _RefDocNo = "" And _gdRcvHdrid = 0 And System.IO.File.Exists(_szTempFolder) Then
            If MsgBox(mdTools.mdGetLangString("Global", "LoadSavedDataFromTemplete", ""), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                _bLoadXml = True
            End If
        End If
        ' Without GST, the inclusive checkboxes and the GST amount are hidden here, and InitForm
        ' does not show them again.
        If gbUseGST = False Then
            ckCostInclusive.Visible = False
            ckLineAmtInclusive.Visible = False
            lbGSTAmt.Visible = False
            txtGSTAmt.Visible = False
        End If


        Dim s() As String
        ' The label set depends on one key-code value or the eyewear start-up type. Both sets have
        ' four entries, so a saved index from 0 to 3 maps to the same position in either.
        If clsKeyCode.GetKeyCode() = "pKhG54" Or gStartUpType = enumStartUpType.POS_Eyewear Then
            s = New String() {"Non", "Good Return", "Damage Lens", "Damage Frames"}
        Else
            s = New String() {"Non", "Good Return", "Damage", "Bad Quality"}
        End If
        cbReturnType.Items.AddRange(s)
        cbReturnType.SelectedIndex = 0

        ' _bForceClose is set before Close so FormClosing skips the cancel prompt; Exit Sub keeps
        ' the grid from being built.
        If Not InitVal() Then
            _bForceClose = True
            Me.Close()
            Exit Sub
        End If
        ' InitListItem needs the style set first, and InitForm runs after DispDetail so its
        ' read-only settings override the ReadOnly = False set in InitListStyle.
        InitListStyle()
        InitListItem()
        DispDetail()

        InitForm()
        _bInit = True

    End Sub


    ''' <summary>
    ''' The state branches are checked in priority order: a voided flag wins over a saved id, which
    ''' wins over a new one. The checks after the branches apply to every state: lock buttons for
    ''' another branch, cost visibility and reference documents.
    ''' </summary>
    Private Sub InitForm()

        ' Lock controls appear only for one key-code value. Each button's visibility comes from
        ' its own user-level bit, and the enabled state follows _bIsLock so only one of Lock and
        ' Unlock can be clicked.
        If clsKeyCode.GetKeyCode = "cD5JP" Then
            lbLockBy.Visible = True
            txtLockUser.Visible = True
            ' The Integer result of And is converted to Boolean, so any set bit makes the button
            ' visible.
            btLock.Visible = (glUsrLevel And enumUsrLevel.LevelCanLockPurchaseInOut)
            btUnlock.Visible = (glUsrLevel And enumUsrLevel.LevelCanUnlockPurchaseInOut)

            If _bIsLock Then
                btLock.Enabled = False
                btUnlock.Enabled = True
            Else
                btLock.Enabled = True
                btUnlock.Enabled = False
            End If
        Else
            lbLockBy.Visible = False
            txtLockUser.Visible = False
            btLock.Visible = False
            btUnlock.Visible = False
        End If

        If _bVoid Then
            btVoid.Visible = False
            btVoidNew.Visible = False
            btSaveTemp.Visible = False
            ' A voided document keeps OK only when gnBchid is not 9999 and a reference document
            ' number is present.
            If gnBchid <> 9999 And _RefDocNo <> "" Then
                OK_Button.Visible = True
            Else
                OK_Button.Visible = False
            End If
            btItmAdd.Visible = False
            btItmDelete.Visible = False
            CtrlItemScan1.Enabled = False
            dgLV.ReadOnly = True
            sluBch.Properties.ReadOnly = True

            sluSpr.Properties.ReadOnly = True
            txtRefNo.ReadOnly = True
            txtInvNo.ReadOnly = True
            ckCostInclusive.Enabled = False
            ckLineAmtInclusive.Enabled = False
            dpInvDate.Enabled = False
            cbReturnType.Enabled = False

            lbVoid.Visible = True
            lblVoidRef.Visible = True
            txtVoidRef.Visible = True

            ' Branch purchases offer Delete instead of Print; otherwise Print is relabelled as a
            ' reprint.
            If _bIsBchPur Then
                btDelete.Visible = True
                btPrint.Visible = False
            Else
                btDelete.Visible = False
                btPrint.Visible = True
                btPrint.Text = mdTools.mdGetLangString(Me.Name, "RePrint", "")

            End If
            btLock.Visible = False
            btUnlock.Visible = False

        ElseIf _gdRcvHdrid > 0 Then
            ' Under that key code a locked document cannot be voided; under other key codes both
            ' void buttons always show.
            If clsKeyCode.GetKeyCode = "cD5JP" Then
                btVoid.Visible = Not (_bIsLock)
                btVoidNew.Visible = Not (_bIsLock)

            Else
                btVoid.Visible = True
                btVoidNew.Visible = True
            End If

            btSaveTemp.Visible = False
            OK_Button.Visible = False
            btItmAdd.Visible = False
            btItmDelete.Visible = False
            CtrlItemScan1.Enabled = False
            dgLV.ReadOnly = True
            sluBch.Properties.ReadOnly = True

            sluSpr.Properties.ReadOnly = True
            txtRefNo.ReadOnly = True
            txtInvNo.ReadOnly = True
            ckCostInclusive.Enabled = False
            ckLineAmtInclusive.Enabled = False
            dpInvDate.Enabled = False
            cbReturnType.Enabled = False

            lbVoid.Visible = False
            lblVoidRef.Visible = False
            txtVoidRef.Visible = False
            If _bIsBchPur Then
                btDelete.Visible = True
                btPrint.Visible = False
            Else
                btDelete.Visible = False
                btPrint.Visible = True
                btPrint.Text = mdTools.mdGetLangString(Me.Name, "RePrint", "")
            End If

        ElseIf _gdRcvHdrid = 0 Then
            btVoid.Visible = False
            btVoidNew.Visible = False
            ' With gnBchid 9999 and a reference document, a new document gets no save, template or
            ' print buttons. Otherwise Print is labelled "SavePrint", which matches btPrint_Click
            ' saving first.
            If gnBchid = 9999 And _RefDocNo <> "" Then '20170502
                OK_Button.Visible = False
                btSaveTemp.Visible = False
                btPrint.Visible = False
            Else
                OK_Button.Visible = True
                btSaveTemp.Visible = True
                If _bIsBchPur Then
                    btPrint.Visible = False
                Else
                    btPrint.Visible = True
                    btPrint.Text = mdTools.mdGetLangString(Me.Name, "SavePrint", "")
                End If
            End If
            btItmAdd.Visible = True
            btItmDelete.Visible = True
            CtrlItemScan1.Enabled = True
            dgLV.ReadOnly = False
            sluBch.Properties.ReadOnly = False

            sluSpr.Properties.ReadOnly = False
            txtRefNo.ReadOnly = False
            txtInvNo.ReadOnly = False
            ckCostInclusive.Enabled = True
            ckLineAmtInclusive.Enabled = True
            cbReturnType.Enabled = True

            lbVoid.Visible = False
            lblVoidRef.Visible = False
            txtVoidRef.Visible = False
            btDelete.Visible = False
            txtRefid.Text = ""

            ' For one key-code value, returns are dated today and the date is locked; every other
            ' case leaves the date editable.
            If clsKeyCode.GetKeyCode = "pKhG54" Then
                If _Type = mdConst.enumRcvhdrLineType.RcvhdrLineReturn Then
                    dpInvDate.Value = DateAndTime.Today
                    dpInvDate.Enabled = False
                Else
                    dpInvDate.Enabled = True
                End If
            Else
                dpInvDate.Enabled = True
            End If
            btLock.Visible = False
            btUnlock.Visible = False
        End If

        ' Runs after the state branches, so lock buttons are hidden for a record from another
        ' branch whatever was set above.
        If gnBchid <> _bchid Then
            btLock.Visible = False
            btUnlock.Visible = False
        End If

        ' Totals and rounding show only when the user has the LevelCanViewPurchaseCost bit.
        lbRounding.Visible = (glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost)
        lbTotalAmt.Visible = (glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost)
        txtTotalAmt.Visible = (glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost)
        txtRounding.Visible = (glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost)

        ' The GST amount is re-evaluated only when GST is in use; without GST it stays hidden from
        ' Load.
        If gbUseGST Then
            lbGSTAmt.Visible = (glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost) '20160330
            txtGSTAmt.Visible = (glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost)

        End If

        ' A reference document locks item editing and the header fields after the state branches,
        ' overriding the editable settings of a new document.
        If _RefDocNo <> "" Then

            btItmAdd.Enabled = False
            btItmDelete.Enabled = False
            CtrlItemScan1.Enabled = False
            dgLV.ReadOnly = True
            sluBch.Properties.ReadOnly = True

            sluSpr.Properties.ReadOnly = True
            txtRefNo.ReadOnly = True
            txtInvNo.ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' These are defaults only; ReadOnly = False here is replaced by InitForm according to the
    ''' document state.
    ''' </summary>
    Private Sub InitListStyle()
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False   '20130617

        '-- Row header --
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False


        '-- Behevior --
        dgLV.AllowUserToResizeRows = False
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False   '20130327
        ' Rows can be removed from the grid, but AllowUserToAddRows is False, so new lines must
        ' come from code rather than a blank grid row.
        dgLV.AllowUserToDeleteRows = True
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = False
        dgLV.AllowUserToOrderColumns = True
    End Sub


    Private Sub InitListItem()

        ' Adding a column name that already exists throws DuplicateNameException, so this method
        ' can run only once per dialog.
        Dim lcview As DataView
        lcview = New DataView(lcdtList)


        ' The view is bound once its columns exist while AutoGenerateColumns is still on, so the
        ' grid creates one column per field. The name lookups below rely on those columns
        ' existing, and turning generation off afterwards keeps them and stops the grid from
        ' rebuilding its column set.
        lcdtList.Columns.Add("gdRcvdtlid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("gdRcvhdrid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("stoitmid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("StoTransid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("gdRcvdtlIndex", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("stoitmCode", Type.GetType("System.String"))
        lcdtList.Columns.Add("gdRcvdtlItemName", Type.GetType("System.String"))
        lcdtList.Columns.Add("gdRcvdtlQty", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("unitName", Type.GetType("System.String"))
        lcdtList.Columns.Add("gdRcvdtlUnitAmt", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("gdRcvdtlUnitInclu", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("gdRcvdtlUomRate", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("ktnid", Type.GetType("System.Int32"))
        lcdtList.Columns.Add("gdRcvdtlGSTCode", Type.GetType("System.String"))
        lcdtList.Columns.Add("gdRcvdtlGSTPercent", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("gdRcvdtlOrgLineAmt", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("gdRcvdtlGSTLineAmt", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("gdRcvdtlGSTAmt", Type.GetType("System.Decimal"))
        lcdtList.Columns.Add("gdRcvdtlLineAmt", Type.GetType("System.Decimal"))
        dgLV.DataSource = lcview

        dgLV.AutoGenerateColumns = False

        ' A combo column bound to the same gdRcvdtlGSTCode field is inserted right after the
        ' generated text column; its items come from InitGSTRef. With GST the text column is
        ' hidden and the combo shown; without GST both are hidden.
        Dim gvGSTColumn As New DataGridViewComboBoxColumn
        gvGSTColumn.HeaderText = mdTools.mdGetLangString(Me.Name, "GSTCode", "")
        gvGSTColumn.Name = "gdRcvdtlGSTCodeCmb"
        gvGSTColumn.DataPropertyName = "gdRcvdtlGSTCode"
        gvGSTColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        InitGSTRef(gvGSTColumn)
        dgLV.Columns.Insert(dgLV.Columns("gdRcvdtlGSTCode").Index + 1, gvGSTColumn)

        If gbUseGST Then
            dgLV.Columns("gdRcvdtlGSTCode").Visible = False
            dgLV.Columns("gdRcvdtlOrgLineAmt").Visible = False
            dgLV.Columns("gdRcvdtlGSTLineAmt").Visible = False
            dgLV.Columns("gdRcvdtlUnitInclu").Visible = False
            dgLV.Columns("gdRcvdtlUnitInclu").HeaderText = mdTools.mdGetLangString(Me.Name, "UnitCostwithGST", "")
            ' Four fixed decimals with a separate negative pattern, e.g. -1234.5 shows as
            ' "-1,234.5000".
            dgLV.Columns("gdRcvdtlUnitInclu").DefaultCellStyle.Format = "#,##0.0000;-#,##0.0000"
            dgLV.Columns("gdRcvdtlUnitInclu").DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
            dgLV.Columns("gdRcvdtlUnitInclu").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

            dgLV.Columns("gdRcvdtlGSTAmt").HeaderText = mdTools.mdGetLangString(Me.Name, "GSTAmt", "")
            dgLV.Columns("gdRcvdtlGSTAmt").DefaultCellStyle.Format = "#,##0.0000;-#,##0.0000"
            dgLV.Columns("gdRcvdtlGSTAmt").DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
            dgLV.Columns("gdRcvdtlGSTAmt").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

            dgLV.Columns("gdRcvdtlGSTPercent").HeaderText = mdTools.mdGetLangString(Me.Name, "GST(%)", "")
            dgLV.Columns("gdRcvdtlGSTPercent").ReadOnly = True
            ' Up to four decimals with no trailing zeros, e.g. 6 shows as "6" and 6.25 as "6.25".
            dgLV.Columns("gdRcvdtlGSTPercent").DefaultCellStyle.Format = "##0.####"
            dgLV.Columns("gdRcvdtlGSTPercent").DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
            dgLV.Columns("gdRcvdtlGSTPercent").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        Else
            dgLV.Columns("gdRcvdtlGSTCodeCmb").Visible = False
            dgLV.Columns("gdRcvdtlGSTCode").Visible = False
            dgLV.Columns("gdRcvdtlGSTPercent").Visible = False
            dgLV.Columns("gdRcvdtlOrgLineAmt").Visible = False
            dgLV.Columns("gdRcvdtlGSTLineAmt").Visible = False
            dgLV.Columns("gdRcvdtlGSTAmt").Visible = False

            dgLV.Columns("gdRcvdtlUnitInclu").Visible = False
        End If

        ' Without the cost-viewing bit every cost and amount column is hidden, whatever the GST
        ' branch set.
        If (glUsrLevel And enumUsrLevel.LevelCanViewPurchaseCost) = False Then
            dgLV.Columns("gdRcvdtlUnitAmt").Visible = False
            dgLV.Columns("gdRcvdtlOrgLineAmt").Visible = False
            dgLV.Columns("gdRcvdtlGSTLineAmt").Visible = False
            dgLV.Columns("gdRcvdtlGSTAmt").Visible = False
            dgLV.Columns("gdRcvdtlUnitInclu").Visible = False
            dgLV.Columns("gdRcvdtlLineAmt").Visible = False
        End If

        ' Id, index, UOM-rate and ktnid columns stay bound but hidden.
        dgLV.Columns("gdRcvdtlid").Visible = False
        dgLV.Columns("gdRcvhdrid").Visible = False
        dgLV.Columns("stoitmid").Visible = False
        dgLV.Columns("StoTransid").Visible = False
        dgLV.Columns("gdRcvdtlIndex").Visible = False
        dgLV.Columns("gdRcvdtlUomRate").Visible = False
        dgLV.Columns("ktnid").Visible = False
        dgLV.Columns("gdRcvdtlItemName").HeaderText = mdTools.mdGetLangString(Me.Name, "ItemName", "")

        dgLV.Columns("stoitmCode").HeaderText = mdTools.mdGetLangString(Me.Name, "Code", "")
        dgLV.Columns("unitName").HeaderText = mdTools.mdGetLangString(Me.Name, "Unit", "")
        dgLV.Columns("unitName").ReadOnly = True
        dgLV.Columns("gdRcvdtlUnitAmt").HeaderText = mdTools.mdGetLangString(Me.Name, "UnitCost", "")
        dgLV.Columns("gdRcvdtlUnitAmt").DefaultCellStyle.Format = "#,##0.0000;-#,##0.0000"
        dgLV.Columns("gdRcvdtlUnitAmt").DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("gdRcvdtlUnitAmt").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLV.Columns("gdRcvdtlQty").HeaderText = mdTools.mdGetLangString(Me.Name, "Qty", "")
        dgLV.Columns("gdRcvdtlQty").DefaultCellStyle.Format = "##0.####"
        dgLV.Columns("gdRcvdtlQty").DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("gdRcvdtlQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLV.Columns("gdRcvdtlLineAmt").HeaderText = mdTools.mdGetLangString(Me.Name, "Total", "")
        dgLV.Columns("gdRcvdtlLineAmt").DefaultCellStyle.Format = "#,##0.0000;-#,##0.0000"
        dgLV.Columns("gdRcvdtlLineAmt").DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("gdRcvdtlLineAmt").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Users cannot type a line total; only code changes it.
        dgLV.Columns("gdRcvdtlLineAmt").ReadOnly = True

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232) '20171025

        ' Sorting is turned off for every column, including the GST combo, under that key code or
        ' eyewear start-up.
        If clsKeyCode.GetKeyCode() = "pKhG54" Or gStartUpType = enumStartUpType.POS_Eyewear Then '20180825
            Dim i As Integer
            For i = 0 To (dgLV.Columns.Count - 1)
                dgLV.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End If

    End Sub


    ''' <summary>
    ''' Loads the purchase GST codes for the current branch, ordered by code. Each code becomes a
    ''' combo item, and the rows are merged into _dtGST. On failure the error is logged and shown,
    ''' and the combo keeps whatever items were added before it.
    ''' </summary>
    Private Sub InitGSTRef(ByVal ColType As DataGridViewComboBoxColumn) '20150303
        Try
            Dim lcCb As New DataSet
            Dim lcdt As DataTable
            Dim i As Integer

            mdSQLFillData(" select gstaccid,gstaccCode,gstaccPercent from TGSTAcc where gstaccIsPurchaseCode=1 and bchid=" & gnBchid & " order by gstaccCode; ", lcCb, False, Nothing)
            lcdt = lcCb.Tables(0)

            ' Cell values must match one of these codes; a DataGridViewComboBoxCell value not in
            ' Items raises the grid's DataError event.
            For i = 0 To lcdt.Rows.Count - 1
                ColType.Items.Add(lcdt(i)("gstaccCode"))
            Next
            ' Merge copies the rows into _dtGST and adds the gstaccid, gstaccCode and
            ' gstaccPercent columns if _dtGST lacks them.
            _dtGST.Merge(lcdt)

        Catch ex As Exception
            clsCommon.LogException("dlgGdRcvInfo.InitGSTRef.Error : ", ex, "")
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

End Class
