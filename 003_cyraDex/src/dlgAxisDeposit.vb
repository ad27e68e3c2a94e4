''' <summary>
''' Lets the user create a deposit transaction, or view a saved one, with a customer, dated line
''' items and a deposit amount against the total. Before showing the dialog, callers set _nTrnhdrid
''' (0 for a new deposit) and _nBchid, and may set _dtTrnHdr. Load reads these, loads lookups,
''' builds the grid's columns, fills the detail and then locks or unlocks controls. In new mode,
''' lines come from the item picker dialog or from typing a code and then a quantity. Grid edits
''' also change lines. Each change reruns CalTotal, which rebuilds gross, tax, rounded total and
''' balance from _dtList. Saved deposits load their header and lines from the views and stay
''' read-only, apart from reprinting.
''' </summary>
Public Class dlgAxisDeposit
    Enum enumDepositType
        Non = 0
        Refund = 1
        Void = 2
        Topup = 3
    End Enum
    ''' <summary>
    ''' Backing table for the grid. InitListItem defines its columns before DispDetail merges saved
    ''' lines in. The merge ignores missing schema, so only the columns defined here survive.
    ''' </summary>
    Dim _dtList As New DataTable
    ''' <summary>
    ''' Zero means a new deposit; any other value is loaded and shown read-only.
    ''' </summary>
    Public _nTrnhdrid As Integer = 0
    ''' <summary>
    ''' Branch for the customer list and the transaction queries; the prefix and tax lookups use
    ''' gnBchid instead.
    ''' </summary>
    Public _nBchid As Integer = 0
    Public _bIsVoid As Boolean = False
    Dim _szVoidReason As String
    ''' <summary>
    ''' In new mode the caller's table gets a trnhdrRounding column if it lacks one; in view mode it
    ''' is replaced by a copy of the loaded header.
    ''' </summary>
    Public _dtTrnHdr As DataTable
    ''' <summary>
    ''' Loaded from TCommon.comFloat on Load and passed to CalGSTAmt.
    ''' </summary>
    Dim _decGovTaxPercent As Decimal = 0 'gov tax percent
    ''' <summary>
    ''' Gross, total and tax are zeroed and rebuilt on every CalTotal call, so they always reflect
    ''' the current lines.
    ''' </summary>
    Dim _decGrossAmt As Decimal = 0
    Dim _decTotalAmt As Decimal = 0
    Dim _decTaxAmt As Decimal = 0
    Dim _szSalesPerson As String = ""
    Dim _szVerifyPerson As String = ""
    Dim _bIsTopUp As Boolean = False
    Dim _nVoidtrnhdrId As Integer = 0
    ''' <summary>
    ''' Edited grid row index plus one, so 0 means nothing is pending; for example, editing row 2
    ''' stores 3. CellValidating sets it and CellEndEdit consumes and resets it.
    ''' </summary>
    Dim _bLVDirtyRow As Integer = 0
    ''' <summary>
    ''' Price held by a cell when price editing starts, captured in CellBeginEdit.
    ''' </summary>
    Dim decActualUnitAmt As Decimal = 0
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' For a modal dialog, setting DialogResult starts closing, which FormClosing can still
        ' veto.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub dlgAxisDeposit_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The Cancel button and the window close box both arrive with Cancel, so both ask;
        ' answering No sets e.Cancel and keeps the dialog open, while OK closes without asking.
        If Me.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
            If MsgBox("Are You Sure to Cancel? ", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub dlgAxisDeposit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdUtil.mdEventLogging(Me, True)
        Dim clsDevEx As New clsDevEx
        clsDevEx.DoSearchLookUpEditViewColumnFilterContain(sluCst, sluCstView)
        Dim dsTmp As New DataSet
        Dim szSQL As String = ""
        ' One batch with three statements; results land in dsTmp.Tables in order: 0 is the active
        ' customers, 1 the document prefix and 2 the comFloat value.
        szSQL = " Select cstid,cstDispName,cstIC,cstTel,cstSMS from TCst where cstActive=1 and bchid=" & _nBchid & "; "
        szSQL = szSQL & " SELECT docPrefix from TDocPrefix where docid=" & 7 & " and bchid=" & gnBchid
        szSQL = szSQL & " Select comFloat from TCommon where  comid=" & 2 & " and bchid=" & gnBchid
        mdSqlComm.mdSQLFillData(szSQL, dsTmp, False, Nothing)

        sluCst.Properties.DataSource = dsTmp.Tables(0)
        sluCst.Properties.ValueMember = "cstid"
        sluCst.Properties.DisplayMember = "cstDispName"
        clsDevEx.SearchlookupeditAddColumn(sluCstView, "cstDispName", "Display name", True, False)
        clsDevEx.SearchlookupeditAddColumn(sluCstView, "cstIC", "IC", True, False)
        clsDevEx.SearchlookupeditAddColumn(sluCstView, "cstTel", "Tel", True, False)
        clsDevEx.SearchlookupeditAddColumn(sluCstView, "cstSMS", "SMS", True, False)
        ' Needs a TCommon row with comid 2 for gnBchid; with none, Rows(0) throws and loading
        ' stops here.
        _decGovTaxPercent = dsTmp.Tables(2)(0)(0)

        dateDocDate.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        dateDocDate.Properties.DisplayFormat.FormatString = "dd/MM/yyyy"
        dateDocDate.Properties.EditMask = "dd/MM/yyyy"

        dateCollect.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        dateCollect.Properties.DisplayFormat.FormatString = "dd/MM/yyyy"
        dateCollect.Properties.EditMask = "dd/MM/yyyy"

        ' Order matters: the grid's columns must exist before DispDetail merges rows, and InitForm
        ' runs last so its visibility settings win over DispDetail's.
        InitListStyle()
        InitListItem()
        DispDetail()
        InitForm()
    End Sub

    Private Function CheckCashierStatus() As Boolean
        CheckCashierStatus = False
    End Function
    ''' <summary>
    ''' Returns True in both branches; view mode also fills the header fields and grid and then
    ''' recalculates.
    ''' </summary>
    Private Function DispDetail() As Boolean
        Dim dsTmp As New DataSet
        If _nTrnhdrid = 0 Then 'new
            If _dtTrnHdr IsNot Nothing Then
                ' Adds the rounding column so later code can set it on a header that did not come
                ' from the database.
                If _dtTrnHdr.Columns.Contains("trnhdrRounding") = False Then
                    _dtTrnHdr.Columns.Add("trnhdrRounding", Type.GetType("System.Decimal"))
                End If
            End If
            ' New deposits default to today for the document and tomorrow for collection.
            dateDocDate.DateTime = Now
            dateCollect.EditValue = Now.AddDays(1)
            DispDetail = True
        Else 'old trn
            Dim contTrn As String = " Select * from VTrnHdr where trnhdrid=" & _nTrnhdrid & " and bchid=" & _nBchid & "; "
            ' Details are ordered by trndtlIndex so the grid shows lines in their saved order.
            contTrn = contTrn & " Select * from VTrnDtl where trnhdrid=" & _nTrnhdrid & " and bchid=" & _nBchid & " order by trndtlIndex; "
            mdSqlComm.mdSQLFillData(contTrn, dsTmp, False, Nothing)
            _dtTrnHdr = New DataTable
            _dtTrnHdr.Merge(dsTmp.Tables(0))
            _dtList.Merge(dsTmp.Tables(1), False, MissingSchemaAction.Ignore)
            ' Assumes the header query returned a row; Rows(0) throws for an unknown id or branch.
            With dsTmp.Tables(0).Rows(0)
                If .Item("trnhdrRemarks") Is DBNull.Value Then
                    txtMemo.Text = ""
                Else
                    txtMemo.Text = .Item("trnhdrRemarks")
                End If

                txtRefid.Text = .Item("trnhdrRcpStr")

                sluCst.EditValue = .Item("cstid")

                If .Item("trnhdrCreateDate") IsNot DBNull.Value Then
                    dateDocDate.DateTime = .Item("trnhdrCreateDate")
                End If

                If .Item("trnhdrCollectDate") IsNot DBNull.Value Then
                    dateCollect.DateTime = .Item("trnhdrCollectDate")
                End If

                ' A null or zero trnhdrDpstRefid means no linked deposit; otherwise lbVoid is
                ' shown. InitForm later hides the three buttons in both modes, so only lbVoid's
                ' setting here persists.
                If .Item("trnhdrDpstRefid") Is DBNull.Value OrElse .Item("trnhdrDpstRefid") = 0 Then
                    lbVoid.Visible = False
                    btRefund.Visible = True
                    btVoid.Visible = True
                    btTopUp.Visible = True
                Else
                    lbVoid.Visible = True
                    btRefund.Visible = False
                    btVoid.Visible = False
                    btTopUp.Visible = False
                End If

                txtTaxAmt.Text = CDec(.Item("trnhdrTaxFee")).ToString("#,##0.00;-#,##0.00")
                ' Shown total is gross plus the stored rounding; for example, 10.02 plus -0.02
                ' displays 10.00.
                txtTotalAmt.Text = CDec(.Item("trnhdrGrossAmt") + .Item("trnhdrRounding")).ToString("#,##0.00;-#,##0.00")
                txtDepositAmt.Text = CDec(.Item("trnhdrRoundAmt")).ToString("#,##0.00;-#,##0.00")
                txtBalanceAmt.Text = CDec(.Item("trnhdrTotalAmt")).ToString("#,##0.00;-#,##0.00")

                If .Item("trnhdrRefNo") Is DBNull.Value Then
                    txtRefNo.Text = ""
                Else
                    txtRefNo.Text = .Item("trnhdrRefNo")
                End If
            End With

            clsLV.LVAutoColumn(dgLV)
            ' Recalculates from the loaded lines, so the tax and total just shown are replaced by
            ' values computed from the lines. The balance is replaced too when the deposit text is
            ' numeric.
            CalTotal()
            DispDetail = True
        End If
    End Function

    Private Sub InitForm()
        ' New mode opens every input for editing; the else branch closes them and shows Re-Print
        ' only when gnBchid is 9999.
        If _nTrnhdrid = 0 Then
            Me.Text = "New Deposit"
            dateCollect.Properties.ReadOnly = False
            btPrint.Visible = False
            txtRefNo.Properties.ReadOnly = False
            btItmAdd.Visible = True
            btItmDelete.Visible = True
            dgLV.ReadOnly = False
            OK_Button.Visible = True
            txtDepositAmt.ReadOnly = False
            txtItmCode.Properties.ReadOnly = False
            txtQty.Properties.ReadOnly = False
            sluCst.Properties.ReadOnly = False

            lbVoid.Visible = False
            btRefund.Visible = False
            btVoid.Visible = False
            btTopUp.Visible = False
        Else 'old trn
            Me.Text = "Deposit"
            dateCollect.Properties.ReadOnly = True
            btPrint.Text = "Re-Print"
            If gnBchid = 9999 Then
                btPrint.Visible = True
            Else
                btPrint.Visible = False
            End If

            txtRefNo.Properties.ReadOnly = True
            btItmAdd.Visible = False
            btItmDelete.Visible = False
            dgLV.ReadOnly = True
            OK_Button.Visible = False
            txtDepositAmt.ReadOnly = True
            txtItmCode.Properties.ReadOnly = True
            txtQty.Properties.ReadOnly = True
            sluCst.Properties.ReadOnly = True

            btRefund.Visible = False
            btVoid.Visible = False
            btTopUp.Visible = False
        End If
        txtRefid.ReadOnly = True
        dateDocDate.Properties.ReadOnly = True
        lbTitle.Text = "Deposit"
    End Sub

    ''' <summary>
    ''' Grid behaviour: whole-row single selection, no user-added rows, and editing starts on a
    ''' keystroke or F2. Rows therefore come only from the two add paths.
    ''' </summary>
    Private Sub InitListStyle()
        dgLV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgLV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.RowHeadersVisible = False
        dgLV.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgLV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        dgLV.RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
        dgLV.AllowUserToResizeRows = False
        dgLV.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgLV.MultiSelect = False
        dgLV.AllowUserToOrderColumns = True
        dgLV.StandardTab = False
        dgLV.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgLV.ShowCellToolTips = False
        dgLV.AllowUserToDeleteRows = True
        dgLV.AllowUserToAddRows = False
        dgLV.ReadOnly = False
    End Sub

    Private Sub InitListItem()
        Dim da As New DataView(_dtList)
        ' The grid is bound once the columns are added (Mono's grid makes no columns for ones added
        ' later). The Columns(...) lookups below rely on the grid having generated a column for each
        ' name added here. Automatic generation is switched off only afterwards.
        _dtList.Columns.Add("trndtlid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("stoitmid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("trndtlIndex", Type.GetType("System.Int32"))
        _dtList.Columns.Add("stoitmCode", Type.GetType("System.String"))
        _dtList.Columns.Add("Desp1", Type.GetType("System.String"))
        _dtList.Columns.Add("unitName", Type.GetType("System.String"))
        _dtList.Columns.Add("trndtlPrice", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("trndtlQty", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("trndtlRcpLineAmt", Type.GetType("System.Decimal"))
        _dtList.Columns.Add("ktnid", Type.GetType("System.Int32"))
        _dtList.Columns.Add("CatName", Type.GetType("System.String"))
        _dtList.Columns.Add("ApprovalUser", Type.GetType("System.String"))
        _dtList.Columns.Add("OrderByUser", Type.GetType("System.String"))
        _dtList.Columns.Add("trndtlVerifyMethod", Type.GetType("System.Int32"))
        dgLV.DataSource = da

        dgLV.AutoGenerateColumns = False
        ' Ids, codes and metadata stay in _dtList for each line but are hidden from the user.
        dgLV.Columns("trndtlid").Visible = False
        dgLV.Columns("stoitmid").Visible = False
        dgLV.Columns("trndtlIndex").Visible = False
        dgLV.Columns("ktnid").Visible = False
        dgLV.Columns("CatName").Visible = False
        dgLV.Columns("stoitmCode").Visible = False
        dgLV.Columns("ApprovalUser").Visible = False
        dgLV.Columns("OrderByUser").Visible = False
        dgLV.Columns("trndtlVerifyMethod").Visible = False

        dgLV.Columns("Desp1").HeaderText = "Item Name"
        dgLV.Columns("unitName").HeaderText = "Unit"
        dgLV.Columns("unitName").ReadOnly = True
        dgLV.Columns("trndtlPrice").HeaderText = "Unit Price"
        ' Prices show up to four decimals and quantities up to four without trailing zeros.
        dgLV.Columns("trndtlPrice").DefaultCellStyle.Format = "#,##0.00##;-#,##0.00##"
        dgLV.Columns("trndtlPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlPrice").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlQty").HeaderText = "Qty"
        dgLV.Columns("trndtlQty").DefaultCellStyle.Format = "##0.####"
        dgLV.Columns("trndtlQty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlQty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        dgLV.Columns("trndtlRcpLineAmt").HeaderText = "Total"
        dgLV.Columns("trndtlRcpLineAmt").DefaultCellStyle.Format = "#,##0.00;-#,##0.00"
        dgLV.Columns("trndtlRcpLineAmt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgLV.Columns("trndtlRcpLineAmt").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Line totals are read-only because CellEndEdit computes them from quantity times price.
        dgLV.Columns("trndtlRcpLineAmt").ReadOnly = True

        dgLV.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(249, 244, 232)
    End Sub

    Private Sub dgLV_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgLV.CellBeginEdit
        ' Runs only when clsKeyCode.GetKeyCode matches the literal here or the startup type is
        ' POS_Eyewear.
        If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            If dgLV.Columns(e.ColumnIndex).Name = "trndtlPrice" Then
                decActualUnitAmt = dgLV.Rows(e.RowIndex).Cells("trndtlPrice").Value
            End If
        End If
        Exit Sub

    End Sub

    Private Sub dgLV_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgLV.CellEndEdit
        If clsKeyCode.GetKeyCode = "pKhG54" OrElse gStartUpType = enumStartUpType.POS_Eyewear Then
            If dgLV.Columns(e.ColumnIndex).Name = "trndtlPrice" Then
                Dim dtStoItm As New DataTable
                Dim nStoItmId As Integer = dgLV.Rows(e.RowIndex).Cells("stoitmid").Value
                ' Reads stoitmMinPrice for the edited row's item.
                mdSqlComm.mdSQLFillData("select stoitmMinPrice from TStoItmAcc where stoitmid=" & nStoItmId, dtStoItm, False, Nothing)
                If IsDBNull(dtStoItm(0)(0)) = False Then
                    If dtStoItm(0)(0) > 0 Then
                        If CDec(dgLV.Rows(e.RowIndex).Cells("trndtlPrice").Value) < dtStoItm(0)(0) Then
                        End If
                    End If
                End If
            End If
        End If

        ' Recomputes the row that CellValidating flagged. For example, qty 3 at price 12.50 gives
        ' a line of 37.50, and the totals follow. The flag is cleared so that ending an edit
        ' elsewhere does not recompute.
        If _bLVDirtyRow > 0 Then
            Dim nRowIndex As Integer = _bLVDirtyRow - 1
            Dim decQty As Decimal = CDec(dgLV.Rows(nRowIndex).Cells("trndtlQty").Value)
            Dim decPrice As Decimal = CDec(dgLV.Rows(nRowIndex).Cells("trndtlPrice").Value)

            dgLV.Rows(nRowIndex).Cells("trndtlRcpLineAmt").Value = decQty * decPrice

            CalTotal()

            _bLVDirtyRow = 0
        End If
    End Sub

    ''' <summary>
    ''' Runs before CellEndEdit, and only while an editor is open. It flags quantity or price edits
    ''' and rewrites input that evaluates to zero.
    ''' </summary>
    Private Sub dgLV_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgLV.CellValidating
        If dgLV.EditingControl IsNot Nothing Then
            If dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name = "trndtlQty" Then
                _bLVDirtyRow = dgLV.CurrentCell.RowIndex + 1
                ' A quantity that is cleared or evaluates to 0 becomes "1", so an edit never
                ' leaves a zero-quantity line.
                If mdUtil.mdVal(dgLV.EditingControl.Text) = 0 Then
                    dgLV.EditingControl.Text = "1"
                End If
            ElseIf dgLV.Columns(dgLV.CurrentCell.ColumnIndex).Name = "trndtlPrice" Then
                _bLVDirtyRow = dgLV.CurrentCell.RowIndex + 1
                ' A blank or zero price becomes "0", so the cell keeps a number that CellEndEdit
                ' can convert.
                If mdUtil.mdVal(dgLV.EditingControl.Text) = 0 Then
                    dgLV.EditingControl.Text = "0"
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the header, details and payments for the given id. The reset of the void fields
    ''' targets the header in _nVoidtrnhdrId, not the argument. All statements are sent in one call.
    ''' </summary>
    Private Sub DeleteVoidedDeposit(trnhdrid As Integer)
        Dim contSql As String = "Delete from TTrnHdr where trnhdrid=" & trnhdrid & ";" & vbNewLine
        contSql = contSql & "Delete from TTrnDtl where trnhdrid=" & trnhdrid & ";" & vbNewLine
        contSql = contSql & "Delete from TTrnPym where trnhdrid=" & trnhdrid & ";" & vbNewLine
        contSql = contSql & "Update TTrnHdr SET trnhdrDpstRefid=NULL, trnhdrVoidDate=NULL,trnhdrVoidUserDocid=0, trnhdrVoidReasonStr=N'' where trnhdrid=" & _nVoidtrnhdrId & ";" & vbNewLine
        mdSqlComm.mdSQLTransEndRet(contSql, False)
    End Sub

    Private Function Save() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Adds one line per row selected in dlgItmListSel, each at qty 1 with the line amount equal to
    ''' the unit price, then recalculates and resizes the columns.
    ''' </summary>
    Private Sub btItmAdd_Click(sender As Object, e As EventArgs) Handles btItmAdd.Click
        Dim dlgLs As New dlgItmListSel
        If dlgLs.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            For i As Integer = 0 To dlgLs.dgLV.SelectedRows.Count - 1
                Dim dr As DataRow = _dtList.NewRow
                dr.Item("CatName") = dlgLs.dgLV.SelectedRows(i).Cells("stoitmCatName").Value
                dr.Item("stoitmid") = dlgLs.dgLV.SelectedRows(i).Cells("stoitmid").Value
                dr.Item("stoitmCode") = dlgLs.dgLV.SelectedRows(i).Cells("stoitmCode").Value
                dr.Item("Desp1") = dlgLs.dgLV.SelectedRows(i).Cells("stoitmName").Value
                dr.Item("unitName") = dlgLs.dgLV.SelectedRows(i).Cells("UnitName").Value
                dr.Item("ktnid") = dlgLs.dgLV.SelectedRows(i).Cells("ktnid").Value
                dr.Item("trndtlQty") = 1
                dr.Item("trndtlPrice") = dlgLs.dgLV.SelectedRows(i).Cells("stoitmPrice").Value
                dr.Item("trndtlRcpLineAmt") = dlgLs.dgLV.SelectedRows(i).Cells("stoitmPrice").Value
                _dtList.Rows.Add(dr)
            Next
            CalTotal()
            clsLV.LVAutoColumn(dgLV)
        End If
    End Sub

    ''' <summary>
    ''' Sums the line amounts into gross, takes tax from CalGSTAmt using gbTaxInclusive, and rounds
    ''' the total with GetRoundAmt. Balance is total minus deposit. For example, if rounding leaves
    ''' 45.55 unchanged and 20 was deposited, the balance is 25.55.
    ''' </summary>
    Private Sub CalTotal()
        _decTotalAmt = 0
        _decTaxAmt = 0
        _decGrossAmt = 0
        Dim decDepositAmt As Decimal = 0
        Dim decBalanceAmt As Decimal = 0
        For i As Integer = 0 To _dtList.Rows.Count - 1
            ' Grid deletions can leave rows marked Deleted, and reading their values would throw,
            ' so they are skipped.
            If _dtList.Rows(i).RowState <> DataRowState.Deleted Then
                _decGrossAmt += _dtList.Rows(i).Item("trndtlRcpLineAmt")
            End If
        Next

        _decTaxAmt = clsCommon.CalGSTAmt(_decGrossAmt, _decGovTaxPercent, gbTaxInclusive)
        txtTaxAmt.Text = _decTaxAmt.ToString("#,##0.00;-#,##0.00")

        _decTotalAmt = clsCommon.GetRoundAmt(_decGrossAmt)
        txtTotalAmt.Text = _decTotalAmt.ToString("#,##0.00;-#,##0.00")

        ' With blank or non-numeric deposit text, the balance box keeps its previous text.
        If txtDepositAmt.Text <> "" AndAlso IsNumeric(txtDepositAmt.Text) Then
            decDepositAmt = txtDepositAmt.Text
            decBalanceAmt = _decTotalAmt - decDepositAmt
            txtBalanceAmt.Text = decBalanceAmt.ToString("#,##0.00;-#,##0.00")
        End If
    End Sub

    Private Sub sluCst_QueryPopUp(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles sluCst.QueryPopUp
        ' Saved deposits keep their customer, matching the read-only lookup set in InitForm.
        If _nTrnhdrid <> 0 Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    Private Sub txtDepositAmt_LostFocus(sender As Object, e As EventArgs) Handles txtDepositAmt.LostFocus
        ' Leaving the deposit box refreshes the balance, since typing there doesn't trigger a
        ' recalculation.
        CalTotal()
    End Sub

    Private Sub btItmDelete_Click(sender As Object, e As EventArgs) Handles btItmDelete.Click
        If dgLV.SelectedRows.Count = 1 Then
            ' Removing a bound row deletes it through the DataView; CalTotal then skips it.
            dgLV.Rows.Remove(dgLV.SelectedRows.Item(0))
            CalTotal()
        End If
    End Sub

    ''' <summary>
    ''' Result of the last code lookup; bItemFound says whether its first row may be added by Enter
    ''' in txtQty.
    ''' </summary>
    Dim _dtAddItem As New DataTable
    Dim bItemFound As Boolean
    Private Sub txtItmCode_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtItmCode.KeyPress
        ' Every keypress clears the name, price, quantity and found flag, so a stale lookup can't
        ' be added after the code changes; only Enter runs a new lookup.
        txtItmName.Text = ""
        txtPrice.Text = ""
        txtQty.Text = ""
        bItemFound = False
        If e.KeyChar = vbCr Then
            If _dtAddItem.Rows.Count > 0 Then _dtAddItem.Clear()
            If txtItmCode.Text <> "" Then
                ' Single quotes are doubled for the N'...' literal. The text matches either the
                ' item code or the barcode, and the first row found is used.
                Dim szItmCode As String = txtItmCode.Text.Replace("'", "''")
                mdSqlComm.mdSQLFillData("SELECT stoitmid,stoitmCode,stoitmName,unitName,stoitmCostPrice,stoitmPrice,ktnid,stoitmMvAvg,stoitmCatName From VStoItmAcc where stoitmActive=1 and (stoitmCode=N'" & szItmCode & "' OR stoitmBarCode=N'" & szItmCode & "');", _dtAddItem, False, Nothing)
                If _dtAddItem.Rows.Count > 0 Then
                    txtItmName.Text = _dtAddItem(0).Item("stoitmName")
                    txtPrice.Text = _dtAddItem(0).Item("stoitmPrice")
                    txtItmName.ForeColor = Color.Black
                    bItemFound = True
                    ' Quantity defaults to 1 and focus moves there, so a second Enter adds the
                    ' line.
                    txtQty.Text = 1
                    txtQty.Focus()
                Else
                    txtItmName.Text = "Item Not Found"
                    txtItmName.ForeColor = Color.Red
                    bItemFound = False
                    txtItmCode.SelectAll()
                End If
            End If
        End If
    End Sub

    Private Sub txtQty_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtQty.KeyPress
        If e.KeyChar = vbCr Then
            If _dtAddItem.Rows.Count > 0 AndAlso bItemFound Then
                Dim dr As DataRow = _dtList.NewRow
                dr.Item("stoitmid") = _dtAddItem(0).Item("stoitmid")
                dr.Item("stoitmCode") = _dtAddItem(0).Item("stoitmCode")
                dr.Item("Desp1") = _dtAddItem(0).Item("stoitmName")
                dr.Item("UnitName") = _dtAddItem(0).Item("UnitName")
                dr.Item("ktnid") = _dtAddItem(0).Item("ktnid")
                dr.Item("trndtlQty") = mdUtil.mdVal(txtQty.Text)
                dr.Item("trndtlPrice") = _dtAddItem(0).Item("stoitmPrice")
                ' Line amount is quantity times the item price; for example, 2 at 4.50 gives 9.00.
                dr.Item("trndtlRcpLineAmt") = mdUtil.mdVal(txtQty.Text) * _dtAddItem(0).Item("stoitmPrice")
                dr.Item("CatName") = _dtAddItem(0).Item("stoitmCatName")

                _dtList.Rows.Add(dr)
                clsLV.LVAutoColumn(dgLV)
                CalTotal()
                ' Clears the entry fields and returns focus to the code box for the next scan.
                txtItmCode.Text = ""
                txtItmName.Text = ""
                txtPrice.Text = ""
                txtQty.Text = ""
                bItemFound = False
                txtItmCode.Focus()
            End If
        End If
    End Sub

    Private Sub btPrint_Click(sender As Object, e As EventArgs) Handles btPrint.Click
        ' Printing needs a saved transaction id; in new mode the button is hidden anyway.
        If _nTrnhdrid <> 0 Then
            clsPrintShare.PrintDepositReceipt(Me, _nTrnhdrid, _nBchid)
        End If
    End Sub
End Class
