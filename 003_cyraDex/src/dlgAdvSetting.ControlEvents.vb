' Event handlers and helpers for an advanced settings dialog. They keep dependent controls
' enabled, visible or checked in step with the options they depend on. They also convert between
' stored setting values and what the dialog shows. The retail-button picker and the table-info
' picker each keep a list of clsRetailBtn whose bIsSelect flag decides which of two list boxes
' shows the entry: an Init method builds the list, a Display method applies a pipe-separated saved
' string, the add/remove handlers flip flags, a Get method rebuilds the string, and each of these
' ends by repopulating both boxes. The two report selectors build a DataTable of single-bit
' enumSalesTransRptType values, bind it to a checked list box and convert checks to and from an
' OR-combined value, so the Init call must come before the matching Set or Get. Changing the
' branch lookup offers to save before switching, then reloads the details.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls

Partial Public Class dlgAdvSetting
    Inherits Form

    ''' <summary>
    ''' One handler serves three delete buttons, and the sender decides which grid loses a row. It
    ''' removes the row that holds the first selected cell, and it never tries to remove the
    ''' uncommitted new-row placeholder, which the DataGridView does not allow to be removed.
    ''' </summary>
    Private Sub btPntDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPCKtnDel.Click, btDrwDel.Click, btPntDel.Click
        Dim dg As DataGridView = Nothing

        If sender.equals(btPntDel) Then
            dg = dgRcpPnt
        ElseIf sender.equals(btDrwDel) Then
            dg = dgDrw
        ElseIf sender.equals(btPCKtnDel) Then
            dg = dgPCKtnPnt
        End If

        ' A sender that matches none of the three buttons leaves dg as Nothing.
        If dg Is Nothing Then Exit Sub

        If dg.Rows.Count = 0 Then Exit Sub
        ' A grid whose only row is the new-row placeholder counts as empty.
        If dg.Rows.Count = 1 Then
            If dg.Rows(0).IsNewRow Then
                Exit Sub
            End If
        End If
        If dg.SelectedCells.Count <= 0 Then Exit Sub
        ' Only one row is deleted, even when the selection spans several rows.
        If dg.Rows(dg.SelectedCells(0).RowIndex).IsNewRow Then Exit Sub

        dg.Rows.RemoveAt(dg.SelectedCells(0).RowIndex)
    End Sub

    Private Sub btRetreveMachineName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRetreveMachineName.Click
        txtEmailMachine.Text = Environment.MachineName
    End Sub

    ''' <summary>
    ''' The SMS option needs loyalty to be active and web registration to be checked. Because it
    ''' reads the web-register box's Enabled state, unchecking loyalty disables both boxes without
    ''' changing whether they are checked.
    ''' </summary>
    Private Sub ckLoyaltyActive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckLoyaltyActive.CheckedChanged
        ckLoyaltyAllowWebRegister.Enabled = ckLoyaltyActive.Checked
        ckLoyaltyAllowSMS.Enabled = ckLoyaltyAllowWebRegister.Checked And ckLoyaltyAllowWebRegister.Enabled
    End Sub

    Private Sub ckLoyaltyAllowWebRegister_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckLoyaltyAllowWebRegister.CheckedChanged
        ' Here the SMS box depends only on the web-register box's Checked state.
        ckLoyaltyAllowSMS.Enabled = ckLoyaltyAllowWebRegister.Checked
    End Sub

    Private Sub btRcpRoundingType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRcpRoundingType.Click
        ' The text is wrapped in a CDATA node and read back through Value, which returns it
        ' unchanged. Each type lists which cent fractions fall to 0 and which rise. For example,
        ' under type 1 0.03 becomes 0.05, and under type 11 0.50 becomes 1.
        Dim xnView As New System.Xml.Linq.XElement("a")
        xnView.Add(New System.Xml.Linq.XCData(vbLf & "Rounding Amount Type:" & vbLf &
                            "Type 0: No Rounding" & vbLf &
                            "Type 1: 0.01~0.02=0 | 0.03~0.04=0.05 | 0.06~0.07=0.05 | 0.08~0.09=0.10" & vbLf &
                            "Type 2: 0.01~0.09=0.10" & vbLf &
                            "Type 3: 0.01=0 | 0.02~0.09=0.10" & vbLf &
                            "Type 4: 0.01~0.02=0 | 0.03~0.09=0.10" & vbLf &
                            "Type 5: 0.01~0.03=0 | 0.04~0.09=0.10" & vbLf &
                            "Type 6: 0.01~0.04=0 | 0.05~0.09=0.10" & vbLf &
                            "Type 7: 0.01~0.05=0 | 0.06~0.09=0.10" & vbLf &
                            "Type 8: 0.01~0.06=0 | 0.07~0.09=0.10" & vbLf &
                            "Type 9: 0.01~0.07=0 | 0.08~0.09=0.10" & vbLf &
                            "Type 10: 0.01~0.08=0 | 0.09=0.10" & vbLf &
                            "Type 11: 0.01~0.49=0 | 0.50~0.99=1" & vbLf &
                            "Type 12: 0.01~0.99=1" & vbLf &
                            "     "))
        MsgBox(xnView.Value, MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Spreads the pipe-separated names over the five price-group boxes. When there are fewer than
    ''' five parts, the missing index throws and the catch blanks that box. For example,
    ''' "Retail|Member" fills boxes 1 and 2 and clears boxes 3 to 5. Parts beyond the fifth are
    ''' ignored.
    ''' </summary>
    Private Sub DisplayPricingGroupName(ByVal szValue As String)
        Dim szName() As String = szValue.Split("|")
        Try
            txtPriceGroup1.Text = szName(0)
        Catch ex As Exception
            txtPriceGroup1.Text = ""
        End Try
        Try
            txtPriceGroup2.Text = szName(1)
        Catch ex As Exception
            txtPriceGroup2.Text = ""
        End Try
        Try
            txtPriceGroup3.Text = szName(2)
        Catch ex As Exception
            txtPriceGroup3.Text = ""
        End Try
        Try
            txtPriceGroup4.Text = szName(3)
        Catch ex As Exception
            txtPriceGroup4.Text = ""
        End Try
        Try
            txtPriceGroup5.Text = szName(4)
        Catch ex As Exception
            txtPriceGroup5.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Inverse of DisplayPricingGroupName. It always emits five trimmed fields separated by four
    ''' pipes, even when boxes are empty, so only the first box filled gives "Retail||||".
    ''' </summary>
    Private Function GetPricingGroupName() As String
        Dim szValue As String = txtPriceGroup1.Text.Trim & "|"
        szValue &= txtPriceGroup2.Text.Trim & "|"
        szValue &= txtPriceGroup3.Text.Trim & "|"
        szValue &= txtPriceGroup4.Text.Trim & "|"
        szValue &= txtPriceGroup5.Text.Trim
        GetPricingGroupName = szValue
    End Function

    ''' <summary>
    ''' Builds the master retail-button list in the array's order. It appends to _clsRetailButton
    ''' without clearing it first. nId is the array index, so skipping btInvoice leaves a gap at 1.
    ''' btInvoice is included only when _nModuleType has the Invoicing bit.
    ''' </summary>
    Private Sub InitRetailButtonName()
        Dim sSetBtnName As String() = {"btCash", "btInvoice", "btDelRow", "btAddDiscount", "btOpenDrawer", "btRpt", "btFind", "btOpenItem", "btCstDlg", "btCstList", "btOther", "btStoItmInfo"}
        For i As Integer = 0 To sSetBtnName.Length - 1
            If sSetBtnName(i) = "btInvoice" AndAlso (_nModuleType And enumModuleType.Invoicing) = 0 Then
                Continue For
            End If
            Dim clsBtn As New clsRetailBtn
            clsBtn.nId = i
            clsBtn.szBtnName = sSetBtnName(i)
            ' The add/remove handlers match list-box items against this text, so it also
            ' identifies the entry on screen.
            clsBtn.szBtnText = mdGetButtonName(sSetBtnName(i))
            clsBtn.bIsSelect = False
            _clsRetailButton.Add(clsBtn)
        Next
        Call RefreshListRetailButtonName()
    End Sub

    ''' <summary>
    ''' An empty string leaves the selection as it is. Each name in the pipe list marks the first
    ''' entry with that szBtnName. Flags are only set to True here, never cleared, and unknown names
    ''' are ignored. For example, "btCash|btFind" moves Cash and Find to the selected box.
    ''' </summary>
    Private Sub DisplayRetailButtonName(ByVal szValue As String)
        If szValue = "" Then
            Exit Sub
        End If
        Dim szSelButtonName As String() = szValue.Split("|")
        Try
            For i As Integer = 0 To szSelButtonName.Length - 1
                For j As Integer = 0 To _clsRetailButton.Count - 1
                    If szSelButtonName(i) = _clsRetailButton(j).szBtnName Then
                        _clsRetailButton(j).bIsSelect = True
                        Exit For
                    End If
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Call RefreshListRetailButtonName()
    End Sub

    ''' <summary>
    ''' Clears and refills both boxes so they mirror bIsSelect. Items appear in master-list order,
    ''' not in the order they were picked.
    ''' </summary>
    Private Sub RefreshListRetailButtonName()
        lstBtnList.Items.Clear()
        lstBtnSel.Items.Clear()
        For i As Integer = 0 To _clsRetailButton.Count - 1
            If _clsRetailButton(i).bIsSelect Then
                lstBtnSel.Items.Add(_clsRetailButton(i).szBtnText)
            Else
                lstBtnList.Items.Add(_clsRetailButton(i).szBtnText)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Add sets the flag of the entry chosen in the available box, and Del clears it for the entry
    ''' chosen in the selected box. The refresh then moves the item across. Matching is by display
    ''' text, and only the first entry with that text changes.
    ''' </summary>
    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click, btDel.Click
        If sender.Equals(btAdd) Then
            If lstBtnList.SelectedItem Is Nothing Then Exit Sub
            For i As Integer = 0 To _clsRetailButton.Count - 1
                If lstBtnList.SelectedItem = _clsRetailButton(i).szBtnText Then
                    _clsRetailButton(i).bIsSelect = True
                    Exit For
                End If
            Next
        Else
            If lstBtnSel.SelectedItem Is Nothing Then Exit Sub
            For i As Integer = 0 To _clsRetailButton.Count - 1
                If lstBtnSel.SelectedItem = _clsRetailButton(i).szBtnText Then
                    _clsRetailButton(i).bIsSelect = False
                    Exit For
                End If
            Next
        End If
        Call RefreshListRetailButtonName()
    End Sub

    ''' <summary>
    ''' Joins the szBtnName of selected entries with "|" in master-list order. Cash and Find
    ''' selected gives "btCash|btFind", and no selection gives "". DisplayRetailButtonName reads
    ''' this format back.
    ''' </summary>
    Private Function GetRetailButtonString() As String
        GetRetailButtonString = ""
        For i As Integer = 0 To _clsRetailButton.Count - 1
            If _clsRetailButton(i).bIsSelect Then
                If GetRetailButtonString <> "" Then GetRetailButtonString &= "|"
                GetRetailButtonString &= _clsRetailButton(i).szBtnName
            End If
        Next
    End Function

    ''' <summary>
    ''' Maps the combo text to a style code. Text that matches no branch returns 0, the same as
    ''' "Show Item Price".
    ''' </summary>
    Private Function GetPrintKitchenStyle() As Integer

        GetPrintKitchenStyle = 0
        If cbKitchenStyle.Text = "Show Item Price" Then
            GetPrintKitchenStyle = 0
        ElseIf cbKitchenStyle.Text = "Style A" Then
            GetPrintKitchenStyle = 2
        ElseIf cbKitchenStyle.Text = "Style B" Then
            GetPrintKitchenStyle = 4
        ElseIf cbKitchenStyle.Text = "Style C" Then
            GetPrintKitchenStyle = 8
        ElseIf cbKitchenStyle.Text = "Style D" Then
            GetPrintKitchenStyle = 32

        End If
    End Function

    ''' <summary>
    ''' The two combine options exclude each other. Checking combine-order clears and locks
    ''' combine-after-cash. Unchecking it only re-enables that box and does not restore its earlier
    ''' state.
    ''' </summary>
    Private Sub ckCombineOrderItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckCombineOrderItem.CheckedChanged
        If ckCombineOrderItem.Checked = True Then
            ckCombineItemAfterCash.Checked = False
            ckCombineItemAfterCash.Enabled = False
        Else
            ckCombineItemAfterCash.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The order-print grid can be edited only while table-receipt printing is on.
    ''' </summary>
    Private Sub ckPrintTableReceipt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckPrintTableReceipt.CheckedChanged
        If ckPrintTableReceipt.Checked = True Then
            dgOdrPnt.Enabled = True
        Else
            dgOdrPnt.Enabled = False
        End If
    End Sub

    Private Sub dlgAdvSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

    ''' <summary>
    ''' The stock-adjustment cost option is shown only for cost type index 2. For any other type it
    ''' is hidden and forced to checked.
    ''' </summary>
    Private Sub cbCostType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCostType.SelectedIndexChanged
        If cbCostType.SelectedIndex = 2 Then
            ckCalCostStockAdj.Visible = True
        Else
            ckCalCostStockAdj.Visible = False
            ckCalCostStockAdj.Checked = True
        End If
    End Sub

    Private Sub ckMultiCashier_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckMultiCashier.CheckedChanged
        cbMultiCashierType.Enabled = ckMultiCashier.Checked
    End Sub

    ''' <summary>
    ''' Clears and rebuilds the table-info list from two parallel arrays, _szTblBtnRef for the
    ''' stored key and _szTblBtnName for the display text, both read at the same index. eOrderRefNo
    ''' is skipped while gszEOderMchtCode is empty.
    ''' </summary>
    Private Sub InitTableButtonName()
        _clsTblButton.Clear()
        For i As Integer = 0 To _szTblBtnRef.Length - 1
            If _szTblBtnRef(i) = "eOrderRefNo" AndAlso gszEOderMchtCode = "" Then
                Continue For
            End If

            Dim clsBtn As New clsRetailBtn
            clsBtn.nId = i
            clsBtn.szBtnName = _szTblBtnRef(i)
            clsBtn.szBtnText = _szTblBtnName(i)
            clsBtn.bIsSelect = False
            _clsTblButton.Add(clsBtn)
        Next
        Call RefreshListTableButtonName()
    End Sub

    ''' <summary>
    ''' Same format as GetRetailButtonString: selected keys joined by "|" in list order, or "" when
    ''' none are selected.
    ''' </summary>
    Private Function GetTableButtonString() As String
        GetTableButtonString = ""
        For i As Integer = 0 To _clsTblButton.Count - 1
            If _clsTblButton(i).bIsSelect Then
                If GetTableButtonString <> "" Then GetTableButtonString &= "|"
                GetTableButtonString &= _clsTblButton(i).szBtnName
            End If
        Next
    End Function

    ''' <summary>
    ''' An empty saved value means the defaults, TableNo and OrderTime shown. Any other value first
    ''' clears every flag and then sets the named ones, so the string fully replaces the selection,
    ''' unlike DisplayRetailButtonName. No limit on the count is applied here.
    ''' </summary>
    Private Sub DisplayTableButtonName(ByVal szValue As String)
        If szValue = "" Then
            For i As Integer = 0 To _clsTblButton.Count - 1
                If _clsTblButton(i).szBtnName = "TableNo" OrElse _clsTblButton(i).szBtnName = "OrderTime" Then
                    _clsTblButton(i).bIsSelect = True
                End If
            Next
        Else
            Dim szSelButtonName As String() = szValue.Split("|")
            Try

                For j As Integer = 0 To _clsTblButton.Count - 1
                    _clsTblButton(j).bIsSelect = False
                Next

                For i As Integer = 0 To szSelButtonName.Length - 1
                    For j As Integer = 0 To _clsTblButton.Count - 1
                        If szSelButtonName(i) = _clsTblButton(j).szBtnName Then
                            _clsTblButton(j).bIsSelect = True
                            Exit For
                        End If
                    Next
                Next
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        Call RefreshListTableButtonName()
    End Sub

    Private Sub RefreshListTableButtonName()
        lstTblShow.Items.Clear()
        lstTblHide.Items.Clear()
        For i As Integer = 0 To _clsTblButton.Count - 1
            If _clsTblButton(i).bIsSelect Then
                lstTblShow.Items.Add(_clsTblButton(i).szBtnText)
            Else
                lstTblHide.Items.Add(_clsTblButton(i).szBtnText)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adding is refused when the count of shown entries is exactly three. Otherwise the first
    ''' hidden entry whose text matches the choice is flagged.
    ''' </summary>
    Private Sub btTblDispAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTblDispAdd.Click, btTblDispDel.Click
        If sender.Equals(btTblDispAdd) Then
            If lstTblHide.SelectedItem Is Nothing Then Exit Sub

            Dim nCount = 0

            For i As Integer = 0 To _clsTblButton.Count - 1
                If _clsTblButton(i).bIsSelect = True Then nCount += 1
            Next

            If nCount = 3 Then
                MsgBox("Up to 3 info can be displayed", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            For i As Integer = 0 To _clsTblButton.Count - 1
                If lstTblHide.SelectedItem = _clsTblButton(i).szBtnText Then
                    _clsTblButton(i).bIsSelect = True
                    Exit For
                End If
            Next
        Else
            If lstTblShow.SelectedItem Is Nothing Then Exit Sub
            ' The guard compares display text, not the key, so it applies to whichever entry shows
            ' the text "Table No".
            If lstTblShow.SelectedItem = "Table No" Then
                MsgBox("Table No info cannot be delete.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            For i As Integer = 0 To _clsTblButton.Count - 1
                If lstTblShow.SelectedItem = _clsTblButton(i).szBtnText Then
                    _clsTblButton(i).bIsSelect = False
                    Exit For
                End If
            Next
        End If
        Call RefreshListTableButtonName()
    End Sub

    Private Sub ckDuplicateCopyOnRcp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckDuplicateCopyOnRcp.CheckedChanged
        cbPrintRcpPermission.Enabled = ckDuplicateCopyOnRcp.Checked
    End Sub

    ''' <summary>
    ''' Fills _dtRptSelChr with one row per enumSalesTransRptType flag, starting at AuditTrail and
    ''' shifting one bit left each step. It stops at the first shifted value the enum does not
    ''' define, or after 65 steps. Only consecutive single-bit members from AuditTrail upward are
    ''' listed.
    ''' </summary>
    Private Sub InitSalesTransRptTypeChr()
        Dim drData As DataRow
        Dim lValue As enumSalesTransRptType = enumSalesTransRptType.AuditTrail

        _dtRptSelChr.Columns.Add("rptID", GetType(Int64))
        _dtRptSelChr.Columns.Add("rptName", GetType(String))

        For i As Integer = 0 To 64
            If System.Enum.IsDefined(GetType(enumSalesTransRptType), lValue) = False Then
                Exit For
            End If
            drData = _dtRptSelChr.NewRow
            drData("rptID") = lValue
            ' Puts a space before each capital letter and trims the leading one, so "PaymentType"
            ' becomes "Payment Type" and "TaxFees" becomes "Tax Fees".
            drData("rptName") = String.Concat(lValue.ToString.Select(Function(x) If(Char.IsUpper(x), " " & x, x))).Trim
            _dtRptSelChr.Rows.Add(drData)

            lValue <<= 1
        Next

        _dtRptSelChr.AcceptChanges()

        ' Binding makes each CheckedItems entry a DataRowView, which GetSalesTransRptSelChr casts
        ' back to a row. List item i corresponds to table row i.
        lbxRptSelChr.DataSource = _dtRptSelChr
        lbxRptSelChr.DisplayMember = "rptName"
        lbxRptSelChr.ValueMember = "rptID"
    End Sub

    ''' <summary>
    ''' A value of 0 leaves the current checks untouched. Otherwise each row is checked exactly when
    ''' its bit is in lValue, and the non-zero And result counts as True. For example, AuditTrail Or
    ''' PaymentType checks those two rows and unchecks all the others.
    ''' </summary>
    Private Sub SetSalesTransRptSelChr(ByVal lValue As enumSalesTransRptType)
        If lValue = 0 Then
        Else
            For i As Integer = 0 To _dtRptSelChr.Rows.Count - 1
                lbxRptSelChr.SetItemChecked(i, _dtRptSelChr.Rows(i)("rptID") And lValue)
            Next
        End If
    End Sub

    ''' <summary>
    ''' ORs the rptID of every checked row. With nothing checked the result is 0, which
    ''' SetSalesTransRptSelChr treats as leaving the checks unchanged.
    ''' </summary>
    Private Function GetSalesTransRptSelChr() As enumSalesTransRptType
        Dim drData As DataRow
        Dim lValue As enumSalesTransRptType

        For i As Integer = 0 To lbxRptSelChr.CheckedItems.Count - 1
            drData = CType(lbxRptSelChr.CheckedItems(i), Data.DataRowView).Row
            lValue = lValue Or drData("rptID")
        Next

        GetSalesTransRptSelChr = lValue
    End Function

    ''' <summary>
    ''' Same construction as InitSalesTransRptTypeChr, for the end-of-day list with its own table.
    ''' </summary>
    Private Sub InitSalesTransRptTypeEod()
        Dim drData As DataRow
        Dim lValue As enumSalesTransRptType = enumSalesTransRptType.AuditTrail

        _dtRptSelEod.Columns.Add("rptID", GetType(Int64))
        _dtRptSelEod.Columns.Add("rptName", GetType(String))

        For i As Integer = 0 To 64
            If System.Enum.IsDefined(GetType(enumSalesTransRptType), lValue) = False Then
                Exit For
            End If
            drData = _dtRptSelEod.NewRow
            drData("rptID") = lValue
            drData("rptName") = String.Concat(lValue.ToString.Select(Function(x) If(Char.IsUpper(x), " " & x, x))).Trim
            _dtRptSelEod.Rows.Add(drData)

            lValue <<= 1
        Next

        _dtRptSelEod.AcceptChanges()

        lbxRptSelEod.DataSource = _dtRptSelEod
        lbxRptSelEod.DisplayMember = "rptName"
        lbxRptSelEod.ValueMember = "rptID"
    End Sub

    ''' <summary>
    ''' Same rules as SetSalesTransRptSelChr, applied to the end-of-day list.
    ''' </summary>
    Private Sub SetSalesTransRptSelEod(ByVal lValue As enumSalesTransRptType)
        If lValue = 0 Then
        Else
            For i As Integer = 0 To _dtRptSelEod.Rows.Count - 1
                lbxRptSelEod.SetItemChecked(i, _dtRptSelEod.Rows(i)("rptID") And lValue)
            Next
        End If
    End Sub

    ''' <summary>
    ''' ORs the checked end-of-day rows and returns 0 when none are checked.
    ''' </summary>
    Private Function GetSalesTransRptSelEod() As enumSalesTransRptType
        Dim drData As DataRow
        Dim lValue As enumSalesTransRptType

        For i As Integer = 0 To lbxRptSelEod.CheckedItems.Count - 1
            drData = CType(lbxRptSelEod.CheckedItems(i), Data.DataRowView).Row
            lValue = lValue Or drData("rptID")
        Next

        GetSalesTransRptSelEod = lValue
    End Function

    ''' <summary>
    ''' Turns a preset number into a flag set. Every preset starts from the same six base flags, and
    ''' 0 is treated as 5. Presets 5, 6 and any number without a Case return only the base six.
    ''' Preset 3, for example, adds the four sales-by flags.
    ''' </summary>
    Private Function GetSalesTransRptValue(ByVal nValue As Integer) As Long
        Dim lValue As enumSalesTransRptType

        If nValue = 0 Then
            nValue = 5
        End If

        lValue = lValue Or enumSalesTransRptType.AuditTrail
        lValue = lValue Or enumSalesTransRptType.PaymentType
        lValue = lValue Or enumSalesTransRptType.MachinePaymentSummary
        lValue = lValue Or enumSalesTransRptType.PaymentNumber
        lValue = lValue Or enumSalesTransRptType.KnockOffPayment
        lValue = lValue Or enumSalesTransRptType.CompanyAssets

        Select Case nValue
            Case 1
                lValue = lValue Or enumSalesTransRptType.Sales
                lValue = lValue Or enumSalesTransRptType.Department
                lValue = lValue Or enumSalesTransRptType.Discount
                lValue = lValue Or enumSalesTransRptType.Cashier
                lValue = lValue Or enumSalesTransRptType.TransactionCreateBy
                lValue = lValue Or enumSalesTransRptType.ServiceCharges
                lValue = lValue Or enumSalesTransRptType.TaxFees
                lValue = lValue Or enumSalesTransRptType.Statistics
                lValue = lValue Or enumSalesTransRptType.TransactionListing
                lValue = lValue Or enumSalesTransRptType.KnockOffListing
                lValue = lValue Or enumSalesTransRptType.DiscountListing
                lValue = lValue Or enumSalesTransRptType.ExtraChargesListing
                lValue = lValue Or enumSalesTransRptType.DepositListing
                lValue = lValue Or enumSalesTransRptType.SalesByDepartment
                lValue = lValue Or enumSalesTransRptType.SalesItemByCategory
                lValue = lValue Or enumSalesTransRptType.OnHour
                lValue = lValue Or enumSalesTransRptType.SalesByItemWithPriceName
                lValue = lValue Or enumSalesTransRptType.SalesByItem
            Case 2
                lValue = lValue Or enumSalesTransRptType.SalesByDepartment
                lValue = lValue Or enumSalesTransRptType.SalesItemByCategory
                lValue = lValue Or enumSalesTransRptType.OnHour
                lValue = lValue Or enumSalesTransRptType.SalesByItemWithPriceName
                lValue = lValue Or enumSalesTransRptType.SalesByItem
            Case 3
                lValue = lValue Or enumSalesTransRptType.SalesByDepartment
                lValue = lValue Or enumSalesTransRptType.SalesItemByCategory
                lValue = lValue Or enumSalesTransRptType.SalesByItemWithPriceName
                lValue = lValue Or enumSalesTransRptType.SalesByItem
            Case 4
                lValue = lValue Or enumSalesTransRptType.TransactionListing
                lValue = lValue Or enumSalesTransRptType.KnockOffListing
                lValue = lValue Or enumSalesTransRptType.DiscountListing
                lValue = lValue Or enumSalesTransRptType.ExtraChargesListing
                lValue = lValue Or enumSalesTransRptType.DepositListing
            Case 7
                lValue = lValue Or enumSalesTransRptType.Sales
                lValue = lValue Or enumSalesTransRptType.Department
                lValue = lValue Or enumSalesTransRptType.Discount
                lValue = lValue Or enumSalesTransRptType.Cashier
                lValue = lValue Or enumSalesTransRptType.TransactionCreateBy
                ' KnockOffPayment is already in the base set, so this line does not change the
                ' result.
                lValue = lValue Or enumSalesTransRptType.KnockOffPayment
                lValue = lValue Or enumSalesTransRptType.ServiceCharges
                lValue = lValue Or enumSalesTransRptType.TaxFees
                lValue = lValue Or enumSalesTransRptType.Statistics
            Case 8
                lValue = lValue Or enumSalesTransRptType.SalesByDepartment
                lValue = lValue Or enumSalesTransRptType.SalesItemByCategory
                lValue = lValue Or enumSalesTransRptType.SalesByItemWithPriceName
                lValue = lValue Or enumSalesTransRptType.SalesByItem
        End Select

        GetSalesTransRptValue = lValue
    End Function

    Private Sub cbKitchenStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbKitchenStyle.SelectedIndexChanged
        ' Both font-size controls can be changed only when kitchen style index 4 is selected.
        updnKtnTktFontSizeDtl.Enabled = cbKitchenStyle.SelectedIndex = 4
        updnKtnTktFontSizeHdr.Enabled = cbKitchenStyle.SelectedIndex = 4
    End Sub

    ''' <summary>
    ''' Recomputes the scale-barcode start positions whenever the flag text or any length changes.
    ''' The item code starts after the flag digits, the price after the item code, and the quantity
    ''' after both. A field with length 0 gets start 0. For example, flag "20" with item length 5,
    ''' price length 5 and quantity length 3 gives starts 2, 7 and 12.
    ''' </summary>
    Private Sub txtScaleFlagDigit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtScaleFlagDigit.TextChanged, txtScaleItemCodeLen.ValueChanged, txtScalePriceLen.ValueChanged, txtScaleQtyLen.ValueChanged
        txtScaleItemCodeStart.Value = txtScaleFlagDigit.Text.Length
        ' These lines read txtScaleItemCodeStart after it has just been set, so the assignment
        ' order matters.
        txtScalePriceStart.Value = If(CInt(txtScalePriceLen.Value) = 0, 0, CInt(txtScaleItemCodeStart.Value) + CInt(txtScaleItemCodeLen.Value))
        txtScaleQtyStart.Value = If(CInt(txtScaleQtyLen.Value) = 0, 0, CInt(txtScaleItemCodeStart.Value) + CInt(txtScaleItemCodeLen.Value) + CInt(txtScalePriceLen.Value))
    End Sub

    ''' <summary>
    ''' The hold restriction is available only while the send restriction is checked, and unchecking
    ''' send also clears hold.
    ''' </summary>
    Private Sub ckMobileCannotSend_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckMobileCannotSend.CheckedChanged
        ckMobileCannotHold.Enabled = ckMobileCannotSend.Checked
        If ckMobileCannotSend.Checked = False Then
            ckMobileCannotHold.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Turning Table NFC on is refused when setting 210 was not already true and TOdrHdr still has
    ''' rows with odrhdrFinish=0. Setting Checked to False re-enters this handler through the Else
    ''' branch, which re-enables the reference-number options. While NFC is on, both
    ''' reference-number options are cleared and locked.
    ''' </summary>
    Private Sub ckUseTableNfc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckUseTableNfc.CheckedChanged
        Dim bIsUsedTableNfc = False
        ' DBNull is checked first so that a missing value is never compared with True.
        If GetPrevVal(210, "") IsNot DBNull.Value Then
            If GetPrevVal(210, "") = True Then
                bIsUsedTableNfc = True
            End If
        End If

        If ckUseTableNfc.Checked = True Then
            If Not bIsUsedTableNfc Then
                Dim sql As String

                sql = "SELECT COUNT(*) FROM TOdrHdr WHERE odrhdrFinish=0"
                If CInt(mdSqlComm.mdSQLTransEndRet(sql, False)) > 0 Then
                    MsgBox("Use Table NFC cannot be checked because there is still an orders.", MsgBoxStyle.Exclamation)
                    ckUseTableNfc.Checked = False
                    Exit Sub
                End If
            End If
            ckMustEnterTblRefNo.Checked = False
            ckMustEnterTblRefNo.Enabled = False
            ckTableNumAsTableRefNo.Checked = False
            ckTableNumAsTableRefNo.Enabled = False
        Else
            ckMustEnterTblRefNo.Enabled = True
            ' The table-number option can be enabled only when entering a reference number is
            ' required, matching ckMustEnterTblRefNo_CheckedChanged.
            ckTableNumAsTableRefNo.Enabled = ckMustEnterTblRefNo.Checked
        End If

    End Sub

    Private Sub ckMustEnterTblRefNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckMustEnterTblRefNo.CheckedChanged
        ckTableNumAsTableRefNo.Enabled = ckMustEnterTblRefNo.Checked
    End Sub

    Private Sub cbCustPointRedeemType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCustPointRedeemType.SelectedIndexChanged
        ' Redeem rate, minimum points and the given-point option can be edited only for redeem
        ' type index 0.
        txtCstRedeemRate.Enabled = cbCustPointRedeemType.SelectedIndex = 0
        txtMinRedeemPoint.Enabled = cbCustPointRedeemType.SelectedIndex = 0
        ckRedeemGivenPoint.Enabled = cbCustPointRedeemType.SelectedIndex = 0
    End Sub

    Private Sub cbMenuUIMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMenuUIMode.SelectedIndexChanged
        ' Row height can be edited only in menu mode 0. Setting 36 is read with "comInt32" in mode
        ' 0 and "comInt64" otherwise, so each mode shows its own stored row count.
        updnRowHeight.Enabled = cbMenuUIMode.SelectedIndex = 0
        If cbMenuUIMode.SelectedIndex = 0 Then
            updnCatRowNum.Text = mdVal(GetPrevVal(36, "comInt32"))
        Else
            updnCatRowNum.Text = mdVal(GetPrevVal(36, "comInt64"))
        End If
    End Sub

    ''' <summary>
    ''' Acts only once _bInit is set. When Save(True) returns False, the user is asked whether to
    ''' save. On Yes, a Save(False) that fails cancels the branch change so the edits stay on
    ''' screen. On No, the switch goes ahead.
    ''' </summary>
    Private Sub sluBch_EditValueChanging(sender As Object, e As ChangingEventArgs) Handles sluBch.EditValueChanging
        If _bInit Then
            If Not Save(True) Then
                If MsgBox("Do you want to save the changes?", vbQuestion + vbYesNo) = MsgBoxResult.Yes Then
                    If Not Save(False) Then
                        e.Cancel = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' After the change is committed, stores the new branch id and reloads the details through
    ''' DesplayDetail. Before _bInit is set, the change is ignored.
    ''' </summary>
    Private Sub sluBch_EditValueChanged(sender As Object, e As EventArgs) Handles sluBch.EditValueChanged
        If _bInit Then
            _nBchid = sluBch.EditValue
            DesplayDetail()
        End If
    End Sub
End Class
